Imports System.Data.SqlClient
Partial Public Class frmTDVT
End Class
