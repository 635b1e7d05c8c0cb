' Runs the SQL through a SqlDataAdapter on the given connection and returns the filled DataTable,
' ignoring Fill's row count.
Imports System.Data.SqlClient

Friend Class cDataProcess

    Friend Shared Function CreateMoveAbleTable(ByRef Cn As SqlConnection, ByRef SQL As String) As DataTable
        Dim Da As New SqlDataAdapter(SQL, Cn)
        Dim SoDong As Integer
        Dim Tb As New DataTable
        SoDong = Da.Fill(Tb)
        Da = Nothing
        Return Tb
    End Function

End Class
