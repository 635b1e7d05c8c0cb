Imports System.Reflection

''' <summary>
''' Stand-in for a Windows Forms behaviour that Mono lacks: a dialog shown with ShowDialog and ended by Hide() (the parts'
''' dialogs hide themselves so the caller can read their fields) leaves the forms that ShowDialog disabled disabled under
''' Mono, which enables them again only when the dialog is closed. When the application is idle, an open form that is
''' shown but disabled though no visible modal dialog disabled it is enabled again, as Windows does.
''' </summary>
Module HopThoaiMono
    Private ReadOnly DanhSachKhoa As FieldInfo = GetType(Form).GetField("disabled_by_showdialog", BindingFlags.Instance Or BindingFlags.NonPublic)
    Private DaCaiDat As Boolean

    Sub CaiDat()
        If DaCaiDat OrElse DanhSachKhoa Is Nothing Then Return
        DaCaiDat = True
        AddHandler Application.Idle, AddressOf MoLaiCacForm
    End Sub

    Private Sub MoLaiCacForm(ByVal sender As Object, ByVal e As EventArgs)
        Dim CacForm As Form() = Application.OpenForms.Cast(Of Form).ToArray()
        Dim DangKhoa As New ArrayList
        For Each F As Form In CacForm
            If F.Visible AndAlso F.Modal Then DangKhoa.AddRange(DanhSachKhoa.GetValue(F))
        Next
        For Each F As Form In CacForm
            If F.Visible AndAlso Not F.IsDisposed AndAlso Not F.Enabled AndAlso Not DangKhoa.Contains(F) Then F.Enabled = True
        Next
    End Sub
End Module
