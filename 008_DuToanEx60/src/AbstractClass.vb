''' <summary>
''' Declares overridable hooks for editing, returning and loading norm data, and for giving a norm
''' table name, file name and OleDb connection. Every base body is empty, so each function returns
''' its type's default.
''' </summary>
Public MustInherit Class AbstractClass
    Public Overridable Function NhapSua() As Integer

    End Function
    Friend Overridable Sub TraDinhMuc()

    End Sub
    Friend Overridable Function ComBoChange(ByRef DoiTinh As Boolean) As Integer

    End Function
    Friend Overridable Function NapCongViecDinhMuc() As Integer

    End Function
    Friend Overridable Function LayTenBangDinhMuc() As String

    End Function
    Friend Overridable Function LayTenTepDinhMuc() As String

    End Function
    Friend Overridable Function LayCnDinhMuc() As OleDb.OleDbConnection

    End Function
End Class
