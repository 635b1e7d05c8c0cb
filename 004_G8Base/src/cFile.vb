''' <summary>
''' Shared helpers for file names and files on disk. Four string helpers scan a path from right to
''' left for the last dot or backslash, then return the part before or after it. Each returns an
''' empty string when given Nothing. TaoFileText and XoaFile catch failures with On Error. They
''' return Nothing on success, or a cLoi carrying Err.Number and Err.Description on failure.
''' </summary>
Public Class cFile
    Public Shared Function LayDuoiTep(ByRef TenTep As String) As String
        If Not TenTep Is Nothing Then
            Dim i As Int16
            ' Returns the text after the last dot, for example "a\b.txt" stops at i=5 and returns
            ' "txt". If there is no dot, it returns empty.
            For i = TenTep.Length - 1 To 0 Step -1
                If TenTep.Substring(i, 1) = cHangSo.Cham Then Return (TenTep.Substring(i + 1, TenTep.Length - 1 - i))
            Next
            Return String.Empty
        End If
        Return String.Empty
    End Function
    Public Shared Function BoDuoiTep(ByRef TenTep As String) As String
        If Not TenTep Is Nothing Then
            Dim i As Int16
            ' Returns the text before the last dot, for example "report.v1.doc" gives "report.v1".
            ' With no dot, the whole name comes back trimmed.
            For i = TenTep.Length - 1 To 0 Step -1
                If TenTep.Substring(i, 1) = cHangSo.Cham Then Return TenTep.Substring(0, i)
            Next
            Return TenTep.Trim
        End If
        Return String.Empty
    End Function
    Public Shared Function LayDuongDan(ByRef TenTep As String) As String
        If Not TenTep Is Nothing Then
            Dim i As Int16
            ' Returns the text before the last backslash, so "C:\a\b.txt" gives "C:\a". A name
            ' with no backslash gives empty.
            For i = TenTep.Length - 1 To 0 Step -1
                If TenTep.Substring(i, 1) = "\" Then Return TenTep.Substring(0, i)
            Next
            Return String.Empty
        End If
        Return String.Empty
    End Function
    Public Shared Function LayNguyenTenTep(ByRef TenTep As String) As String
        If Not TenTep Is Nothing Then
            Dim i As Int16
            ' Returns the text after the last backslash. A bare name with no backslash gives empty
            ' rather than the name itself.
            For i = TenTep.Length - 1 To 0 Step -1
                If TenTep.Substring(i, 1) = "\" Then Return TenTep.Substring(i + 1, TenTep.Length - 1 - i)
            Next
            Return String.Empty
        End If
        Return String.Empty
    End Function
    Public Shared Function TaoFileText(ByRef TenTep As String, _
            Optional ByRef SW As IO.StreamWriter = Nothing, Optional ByRef Encoding As System.Text.Encoding = Nothing) As cLoi
        On Error GoTo LoiTaoFileText
        If Encoding Is Nothing Then Encoding = System.Text.Encoding.UTF8
        ' Any writer the caller passed in is closed first, and the new writer is handed back
        ' through the same ByRef argument. The existing file is deleted, so the text file always
        ' starts empty.
        If Not SW Is Nothing Then
            SW.Close()
            SW = Nothing
        End If
        If IO.File.Exists(TenTep) Then IO.File.Delete(TenTep)
        SW = New IO.StreamWriter(TenTep, False, Encoding)
        ' Reaching here without assigning a result returns Nothing, which callers read as success.
        Exit Function
LoiTaoFileText:
        Dim MyLoi As New cLoi
        MyLoi.MaSo = Err.Number
        MyLoi.NoiDung = Err.Description
        Err.Clear()
        Return MyLoi
    End Function
    Public Shared Function XoaFile(ByRef TenTep As String) As cLoi
        On Error GoTo LoiXoaFile
        If IO.File.Exists(TenTep) Then IO.File.Delete(TenTep)
        Exit Function
LoiXoaFile:
        Dim MyLoi As New cLoi
        MyLoi.MaSo = Err.Number
        MyLoi.NoiDung = Err.Description
        Err.Clear()
        Return MyLoi
    End Function
End Class
