Imports System.Collections
Imports System.Reflection

''' <summary>
''' Mono's Windows Forms disables the other forms while a dialog is shown and enables them again only when the dialog is
''' closed (Form.OnFormClosed); the parts end most dialogs with Hide, as Windows allows, which under Mono leaves the
''' calling form disabled. Installed once, this enables again, when the program is idle, each visible form that no
''' shown dialog holds disabled.
''' </summary>
Module MonoDialogs
    Private Installed As Boolean
    Private ReadOnly DisabledBy As FieldInfo = GetType(Form).GetField("disabled_by_showdialog", BindingFlags.NonPublic Or BindingFlags.Instance)

    Sub Install()
        If Installed OrElse DisabledBy Is Nothing Then Return
        Installed = True
        AddHandler Application.Idle, AddressOf EnableForms
    End Sub

    Sub EnableForms(ByVal sender As Object, ByVal e As EventArgs)
        Dim Held As New ArrayList
        For Each F As Form In Application.OpenForms
            Dim List As ArrayList = TryCast(DisabledBy.GetValue(F), ArrayList)
            If List IsNot Nothing Then Held.AddRange(List)
        Next
        For Each F As Form In Application.OpenForms.Cast(Of Form).ToArray()
            If F.Visible AndAlso Not F.Enabled AndAlso Not Held.Contains(F) Then F.Enabled = True
        Next
    End Sub
End Module
