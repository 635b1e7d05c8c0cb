''' <summary>
''' Returns the text after a path's last backslash, e.g. C:\a\b.xls gives b.xls; empty for Nothing
''' or no backslash.
''' </summary>
Friend Class cUtilities
Friend Shared Function LayNguyenTenTep(ByRef TenTep As String) As String
    If TenTep Is Nothing Then Return String.Empty
Dim i As Short

	For i = TenTep.Length - 1 To 0 Step -1
		If TenTep.Substring(i, 1) = "\" Then Return TenTep.Substring(i + 1, TenTep.Length - 1 - i)
    Next

	Return String.Empty
End Function
End Class
