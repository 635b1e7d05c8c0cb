Imports System.Data.OleDb

''' <summary>Jet files for the tests: the data/ databases built by data/build.sh, or a small one made from SQL.</summary>
Module JetFiles
    Function NewFolder() As String
        NewFolder = IO.Path.Combine(IO.Path.GetTempPath(), "jet-" & Guid.NewGuid.ToString("N"))
        IO.Directory.CreateDirectory(NewFolder)
    End Function

    ''' <summary>The repository's folder: the first above the tests' own that holds data/build.sh.</summary>
    Function Root() As String
        Root = AppDomain.CurrentDomain.BaseDirectory
        Do Until IO.File.Exists(IO.Path.Combine(Root, "data", "build.sh"))
            Root = IO.Path.GetDirectoryName(Root.TrimEnd("/"c))
        Loop
    End Function

    ''' <summary>The host program's folder built from data/ by its script.</summary>
    Function App() As String
        App = NewFolder()
        Run("bash", """" & IO.Path.Combine(Root(), "data", "build.sh") & """ """ & App & """", "")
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
