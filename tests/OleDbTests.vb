Imports System.Data.OleDb

''' <summary>Jet files for the tests: the data/ databases built by data/build.sh, or a small one made from SQL.</summary>
Module JetFiles
    Function NewFolder() As String
        NewFolder = IO.Path.Combine(IO.Path.GetTempPath(), "jet-" & Guid.NewGuid.ToString("N"))
        IO.Directory.CreateDirectory(NewFolder)
    End Function

    ''' <summary>The host program's folder built from data/ by its script.</summary>
    Function App() As String
        Dim Root As String = AppDomain.CurrentDomain.BaseDirectory
        Do Until IO.File.Exists(IO.Path.Combine(Root, "data", "build.sh"))
            Root = IO.Path.GetDirectoryName(Root.TrimEnd("/"c))
        Loop
        App = NewFolder()
        Run("bash", """" & IO.Path.Combine(Root, "data", "build.sh") & """ """ & App & """", "")
    End Function

    ''' <summary>A SQLite file made by sqlite3 from Sql.</summary>
    Function Make(ByVal Sql As String, Optional ByVal Name As String = "Data.mdb") As String
        Make = IO.Path.Combine(NewFolder(), Name)
        Run("sqlite3", "-bail """ & Make & """", Sql)
    End Function

    Private Sub Run(ByVal Program As String, ByVal Args As String, ByVal Input As String)
        Dim P As Process = Process.Start(New ProcessStartInfo(Program, Args) With {.UseShellExecute = False, .RedirectStandardInput = True, .RedirectStandardOutput = True})
        P.StandardInput.Write(Input)
        P.StandardInput.Close()
        P.StandardOutput.ReadToEnd()
        P.WaitForExit()
        Assert.Equal(0, P.ExitCode)
    End Sub
End Module

''' <summary>The rules of the Jet stand-in (stubs/OleDb) that the parts rest on.</summary>
Public Class OleDbTests
    Private Shared Function Open(ByVal File As String) As OleDbConnection
        Open = New OleDbConnection("Provider = Microsoft.JET.OLEDB.4.0; Data Source = '" & File & "'")
        Open.Open()
    End Function

    ''' <summary>The rows of Sql as "a|b;c|d".</summary>
    Private Shared Function Query(ByVal Cn As OleDbConnection, ByVal Sql As String) As String
        Dim T As New DataTable
        Call New OleDbDataAdapter(Sql, Cn).Fill(T)
        Return String.Join(";", T.Rows.Cast(Of DataRow).Select(Function(R) String.Join("|", R.ItemArray)))
    End Function

    Private Shared Function Execute(ByVal Cn As OleDbConnection, ByVal Sql As String, ParamArray Values As Object()) As Integer
        Dim Cm As New OleDbCommand(Sql, Cn)
        For i As Integer = 0 To Values.Length - 1
            Cm.Parameters.AddWithValue("@P" & i, Values(i))
        Next
        Return Cm.ExecuteNonQuery()
    End Function

    <Fact>
    Sub JetForms_TopLeftDeleteStarAlterTable_LiteralsUntouched()
        Using Cn As OleDbConnection = Open(JetFiles.Make("Create Table [Nhan Cong] (MaNC Text(10), TenNC Text(50), STT Int);" &
            "Insert Into [Nhan Cong] Values ('N1', 'Nề', 3), ('B2', 'Bê tông', 1), ('N3', '@x ? Top 1', 2);"))
            Assert.Equal("B2;N3", Query(Cn, "Select Top 2 MaNC From [Nhan Cong] Order By STT"))
            Assert.Equal("N1;N3", Query(Cn, "Select MaNC From [Nhan Cong] Where Left(MaNC,1) <> 'B' Order By MaNC"))
            Assert.Equal("N3", Query(Cn, "Select MaNC From [Nhan Cong] Where TenNC = '@x ? Top 1'"))
            Assert.Equal(1, Execute(Cn, "Delete * From [Nhan Cong] Where MaNC = 'N1'"))
            Execute(Cn, "Alter Table [Nhan Cong]  Add Column MaChuan Text (10)")
            Assert.Equal(2, Execute(Cn, "Update [Nhan Cong] Set MaChuan=''"))
            Assert.Equal("B2|Bê tông|1|;N3|@x ? Top 1|2|", Query(Cn, "Select * From [Nhan Cong] Order By STT"))
        End Using
    End Sub

    ''' <summary>008's sequence on a scratch file: make-table queries from two other files, then the two-table delete.</summary>
    <Fact>
    Sub SelectInto_InOtherFiles_ThenMultiTableDelete()
        Dim DonGia As String = JetFiles.Make("Create Table DG1 (MSDM Text(20)); Insert Into DG1 Values ('A'), ('A'), ('C');")
        Dim CVDM As String = JetFiles.Make("Create Table CV1 (MSCV Text(20), TenCV Text(100), Gia Double);" &
            "Insert Into CV1 Values ('A', 'Đào đất', 1.5), ('B', 'Đắp cát', 2), ('C', 'Xây', 3);")
        Using Cn As OleDbConnection = Open(JetFiles.Make("Create Table Tmp (X Int);"))
            Execute(Cn, "Select Distinct MSDM Into DG From [DG1] In '" & DonGia.Replace("/", "\") & "'")
            Execute(Cn, "Select * Into CVDM From [CV1] In '" & CVDM.ToUpper() & "'")
            Execute(Cn, "Delete CVDM.* From CVDM, DG Where CVDM.MSCV = DG.MSDM")
            Assert.Equal("B|Đắp cát|2", Query(Cn, "Select * From CVDM"))
            Execute(Cn, "Select * Into [Bang Moi] From [CVDM] Where MSCV = 'ƯĂÂ~'")
            Using R As OleDbDataReader = New OleDbCommand("Select * From [Bang Moi]", Cn).ExecuteReader()
                Assert.False(R.Read())
                Assert.Equal({GetType(String), GetType(String), GetType(Double)}, Enumerable.Range(0, 3).Select(Function(i) R.GetFieldType(i)))
            End Using
            Assert.Throws(Of OleDbException)(Function() Execute(Cn, "Select * Into X From [CV1] In '/none/CVDM.mdb'"))
        End Using
    End Sub

    <Fact>
    Sub Parameters_BindByPosition_WhateverTheirNames()
        Using Cn As OleDbConnection = Open(JetFiles.Make("Create Table T (A Text(10), B Int);"))
            Execute(Cn, "Insert Into T (A, B) Values (@B, @A)", "x", 1)
            Execute(Cn, "Insert Into T (A, B) Values (?, ?)", "y", 2)
            Assert.Equal("x|1;y|2", Query(Cn, "Select A, B From T Order By A"))
            Dim Cm As New OleDbCommand("Select Count(*) From T Where A = @ID_Goc Or A = @ID_Goc", Cn)
            Cm.Parameters.Add("@ID_Goc", OleDbType.WChar).Value = "z"
            Cm.Parameters.Add("@ID_Goc", OleDbType.WChar).Value = "y"
            Assert.Equal(1L, Cm.ExecuteScalar())
            Assert.Equal(1, Execute(Cn, "Delete * From T Where A = ? And B = @ID_Goc", "x", 1))
        End Using
    End Sub

    ''' <summary>The path as Jet reads it on Windows, the other spelling of the connection string, the table list, a missing file.</summary>
    <Fact>
    Sub Paths_TableList_MissingFile()
        Dim File As String = JetFiles.Make("Create Table Tinh (X Int); Create Table Links (STT Int); Create View V As Select * From Tinh;")
        Using Cn As New OleDbConnection("Provider=Microsoft.jet.OLEDB.4.0; DaTa Source=" & File.Replace("/", "\").ToUpper())
            Cn.Open()
            Assert.Equal("Links|TABLE;Tinh|TABLE", String.Join(";", Cn.GetOleDbSchemaTable(OleDbSchemaGuid.Tables, {Nothing, Nothing, Nothing, "TABLE"}).
                Rows.Cast(Of DataRow).Select(Function(R) R("TABLE_NAME") & "|" & R("Table_Type"))))
            Assert.Equal(1, Cn.GetOleDbSchemaTable(OleDbSchemaGuid.Tables, {Nothing, Nothing, "v", Nothing}).Rows.Count)
        End Using
        Dim Missing As New OleDbConnection("Provider = Microsoft.JET.OLEDB.4.0; Data Source = '" & File & ".bak'")
        Assert.Contains(".mdb.bak", Assert.Throws(Of OleDbException)(Sub() Missing.Open()).Message)
        Assert.Equal(ConnectionState.Closed, Missing.State)
    End Sub
End Class
