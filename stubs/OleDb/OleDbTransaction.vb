' Stands in for System.Data.OleDb.OleDbTransaction (the Jet 4.0 provider): the SQLite transaction of its connection,
' which every statement on that connection joins until Commit or Rollback.
Namespace System.Data.OleDb
    Public NotInheritable Class OleDbTransaction
        Inherits DbTransaction

        Private ReadOnly Cn As OleDbConnection
        Private ReadOnly T As SqliteTransaction

        Friend Sub New(ByVal Connection As OleDbConnection, ByVal Transaction As SqliteTransaction)
            Cn = Connection
            T = Transaction
        End Sub

        Public Overrides Sub Commit()
            T.Commit()
        End Sub

        Public Overrides Sub Rollback()
            T.Rollback()
        End Sub

        Public Overrides ReadOnly Property IsolationLevel As IsolationLevel
            Get
                Return T.IsolationLevel
            End Get
        End Property

        Protected Overrides ReadOnly Property DbConnection As DbConnection
            Get
                Return Cn
            End Get
        End Property
    End Class
End Namespace
