Imports System.Data.OleDb
Imports G8Data

''' <summary>
''' 016_G8Data: Host G8Data APPFOLDER — lists the tables of Templates\Tinh.mdb, changes a row through an editable table
''' and prints the row read back; Host DoiMa TEXT — prints the text in TCVN3, in VNI and without diacritics.
''' </summary>
Module G8DataJobs
    Sub G8Data(ByVal args As String())
        Dim File As String = args(0) & "\Templates\Tinh.mdb"
        Console.WriteLine("Tables: " & String.Join(", ", cDataProcess.ListTablesInAccessFile(File)))
        Dim Adapter As OleDbDataAdapter = Nothing, Cn As OleDbConnection = Nothing
        Dim Tinh As DataTable = cDataProcess.CreateEditableTable("Tinh", File, Adapter, Cn, "ID", "Where ID = 1")
        Dim Row As DataRow = Tinh.Rows(0)
        Console.WriteLine("Before: " & Row("Ten_Tinh") & " LuongVung " & Row("LuongVung"))
        Row("LuongVung") = CDbl(Row("LuongVung")) + 100000
        Console.WriteLine("Rows updated: " & Adapter.Update(Tinh))
        cDataProcess.CloseConnection(Cn)
        Row = cDataProcess.CreateMoveAbleTable(File, "Select Ten_Tinh, LuongVung From Tinh Where ID = 1").Rows(0)
        Console.WriteLine("Read back: " & Row("Ten_Tinh") & " LuongVung " & Row("LuongVung"))
    End Sub

    Sub DoiMa(ByVal args As String())
        Dim Text As String = args(0)
        Dim TCVN3 As String = cUtilities.DoiUniCodeSangTCVN3(Text), VNI As String = cUtilities.DoiUnicodeSangVNI(Text)
        Console.WriteLine("TCVN3: " & TCVN3 & " -> " & cUtilities.DoiTCVN3SangUniCode(TCVN3))
        Console.WriteLine("VNI: " & VNI & " -> " & cUtilities.DoiVNISangUnicode(VNI))
        Console.WriteLine("Khong dau: " & cUtilities.DoiUnicodeSangKhongDau(Text))
    End Sub
End Module
