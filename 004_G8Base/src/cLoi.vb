''' <summary>
''' Carries an error number and message. XoaLoi resets both.
''' </summary>
Public Class cLoi
    Public MaSo As Int32
    Public NoiDung As String
    Public Sub XoaLoi()
        MaSo = 0
        NoiDung = Nothing
    End Sub
End Class
