' Stands in for Internet Explorer's automation object (COM ProgId "InternetExplorer.Application", SHDocVw.InternetExplorer).
' CreateObject("InternetExplorer.Application") under Mono makes the class that carries that ProgId. The browser window
' is a plain WinForms window with IE's menu bar, showing no page (the code opens it and does not navigate). Only the
' members 009's cIE sets and reads: Top, Left, MenuBar, Resizable, Visible and Hwnd.
<Runtime.InteropServices.ComVisible(True), Runtime.InteropServices.ProgId("InternetExplorer.Application")>
Public Class InternetExplorer
    Private ReadOnly CuaSo As New Form With {.Text = "about:blank - Internet Explorer", .StartPosition = FormStartPosition.Manual, .Size = New Drawing.Size(800, 600)}
    Private ReadOnly ThanhMenu As New MenuStrip With {.Visible = False}
    Private CoMenu As Boolean

    Public Sub New()
        For Each Ten As String In {"File", "Edit", "View", "Favorites", "Tools", "Help"}
            ThanhMenu.Items.Add(Ten)
        Next
        CuaSo.Controls.Add(ThanhMenu)
        CuaSo.MainMenuStrip = ThanhMenu
    End Sub

    Public Property Top As Integer
        Get
            Return CuaSo.Top
        End Get
        Set(ByVal value As Integer)
            CuaSo.Top = value
        End Set
    End Property

    Public Property Left As Integer
        Get
            Return CuaSo.Left
        End Get
        Set(ByVal value As Integer)
            CuaSo.Left = value
        End Set
    End Property

    Public Property MenuBar As Boolean
        Get
            Return CoMenu
        End Get
        Set(ByVal value As Boolean)
            CoMenu = value
            ThanhMenu.Visible = value
        End Set
    End Property

    Public Property Resizable As Boolean
        Get
            Return CuaSo.FormBorderStyle = FormBorderStyle.Sizable
        End Get
        Set(ByVal value As Boolean)
            CuaSo.FormBorderStyle = If(value, FormBorderStyle.Sizable, FormBorderStyle.FixedSingle)
        End Set
    End Property

    Public Property Visible As Boolean
        Get
            Return CuaSo.Visible
        End Get
        Set(ByVal value As Boolean)
            CuaSo.Visible = value
        End Set
    End Property

    ''' <summary>The window's handle.</summary>
    Public ReadOnly Property Hwnd As Integer
        Get
            Return CuaSo.Handle.ToInt32()
        End Get
    End Property
End Class
