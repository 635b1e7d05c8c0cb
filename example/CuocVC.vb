Imports System.Data.SqlClient
Imports CuocVC

''' <summary>
''' 009_CuocVC: Host GiaNL APPFOLDER [PORT] — opens the SqlConnection to the SQL Server stand-in on 127.0.0.1 (port
''' 11433 unless given), hands it to the fuel and electricity price picker and prints the prices it returns;
''' Host MoIE — opens the browser window (the Internet Explorer stand-in) and prints MoIE's result.
''' </summary>
Module CuocVCJobs
    Sub GiaNL(ByVal args As String())
        Dim Cong As String = If(args.Length > 1, args(1), "11433")
        Dim Cn As New SqlConnection("Data Source=127.0.0.1," & Cong & ";Initial Catalog=CuocVC;User ID=sa;Password=sa")
        Cn.Open()
        Dim Frm As New frmGiaNL With {.DuongDan = args(0)}
        Frm.NapDuLieu(Cn)
        Console.WriteLine("DialogResult: " & Frm.ShowDialog().ToString())
        Console.WriteLine("GiaDiezel " & Frm.GiaDiezel & ", GiaMazut " & Frm.GiaMazut & ", GiaDien " & Frm.GiaDien & ", GiaXang " & Frm.GiaXang)
        Frm.Destructor()
        Cn.Close()
    End Sub

    Sub MoIE(ByVal args As String())
        Console.WriteLine("MoIE: " & cIE.MoIE())
        ' The browser window stays until it is closed.
        Do While Application.OpenForms.Count > 0
            Application.DoEvents()
            Threading.Thread.Sleep(50)
        Loop
    End Sub
End Module
