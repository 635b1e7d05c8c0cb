Option Strict Off
Option Explicit On
Partial Public Class frmMay
	Inherits System.Windows.Forms.Form

	''' <summary>
	''' Controls are Nothing until InitializeComponent runs; touch none before it.
	''' </summary>
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		'This call is required by the Windows Form Designer.
		InitializeComponent()
	End Sub
End Class
