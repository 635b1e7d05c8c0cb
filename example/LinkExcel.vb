Imports FarPoint.Win.Spread
Imports LinkExcel

''' <summary>
''' 012_LinkExcel: Host LinkExcel — the host's grid (the 001 example's) with its active cell linked to a workbook cell
''' picked in frmLinkExcel; Host NhanCongThuc LINK [PROJECT FOLDER] — reads a link again (| stands for the marker
''' U+0083 in LINK) and prints the parsed cell and the fresh value.
''' </summary>
Module LinkExcelJobs
    Sub LinkExcel(ByVal args As String())
        Dim Grid As FpSpread = Nothing
        Dim Host As Form = FarPointExJobs.CuaSoBangTinh(Grid)
        Grid.ActiveSheet.SetActiveCell(1, 5)
        Dim Link As New cLinkExcel With {.DuongDan = AppDomain.CurrentDomain.BaseDirectory}
        Console.WriteLine("LinkDuLieuTuExcel: " & Link.LinkDuLieuTuExcel(Grid.ActiveSheet))
        Dim O As Cell = Grid.ActiveSheet.Cells(1, 5)
        Console.WriteLine("F2 = " & O.Text & ", Tag: " & Replace(CStr(O.Tag), cLinkExcel.FExcel, "|"))
        Link.Destructor()
        Host.Close()
    End Sub

    Sub NhanCongThuc(ByVal args As String())
        Dim Link As New cLinkExcel With {.ThuMucCongTrinh = If(args.Length > 1, args(1), "")}
        Link.NhanCongThuc(args(0).Replace("|", cLinkExcel.FExcel), True)
        With Link.Cell
            Console.WriteLine("MaSoLoi: " & .MaSoLoi & ", TenTep: " & .TenTep & ", TenSheet: " & .TenSheet & ", CotDong: " & .CotDong)
            Console.WriteLine("GiaTri: " & CStr(.GiaTri) & ", CongThuc: " & Replace(.CongThuc, cLinkExcel.FExcel, "|"))
        End With
        Link.Destructor()
    End Sub
End Module
