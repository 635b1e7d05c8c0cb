''' <summary>
''' Modal progress form that cWebClient fills and shows during downloads.
''' </summary>
Public Class frmTienTrinh
End Class
