Imports FarPoint.Win.Spread
Imports JALBEVIO.CuocVanChuyen

''' <summary>
''' 005_JALBEVIOCuocVanChuyen: Host CuocVanChuyen APP [TINH [BIEUCUOC]] — the transport-rate tables of the provinces
''' under APP\DonGia; Host CuocDacBiet APP THUMUC BIEUCUOC — a special-rate table; Host ChonCuocDB APP THUMUC BIEUCUOC —
''' picks a special rate for the active row of the host's grid and prints what comes back.
''' </summary>
Module CuocVanChuyenJobs
    Sub CuocVanChuyen(ByVal args As String())
        Dim Form As New cEditCuocVanChuyen
        Form.FileDBTemblates = args(0) & "\Templates\Tinh.mdb"
        Form.DDDenDonGiaCacTinh = args(0) & "\DonGia"
        If args.Length > 1 Then Form.TinhHienTai = args(1)
        If args.Length > 2 Then Form.TenBcHienTai = args(2)
        Form.ShowDialog()
        Form.Destructor()
    End Sub

    Sub CuocDacBiet(ByVal args As String())
        Dim Form As New cEditCuocDacBiet
        Form.DDDenDonGiaCacTinh = args(0) & "\DonGia"
        Form.TenThuMuc = args(1)
        Form.TenBieuCuoc = args(2)
        Form.ShowDialog()
    End Sub

    Sub ChonCuocDB(ByVal args As String())
        Dim Grid As New FpSpread With {.Dock = DockStyle.Fill}, Sheet As New SheetView
        Grid.Sheets.AddRange(New SheetView() {Sheet})
        Sheet.ColumnCount = 14
        Sheet.RowCount = 5
        Sheet.Cells(0, 0).Value = "Vận chuyển cát vàng"
        Sheet.Cells(1, 0).Value = "Vận chuyển xi măng"
        Sheet.SetActiveCell(1, 0)
        Dim Host As New Form With {.Text = "Dự toán - Cước vận chuyển", .Size = New Drawing.Size(560, 200)}
        Host.Controls.Add(Grid)
        Host.Show()
        Dim Chon As New cChonCuocDB
        Chon.PathDb = args(0) & "\DonGia\" & args(1) & "\Cuocvc.mdb"
        Chon.TenBieuCuocDB = args(2)
        Chon.FpSpread = Grid
        Chon.ShowDialog()
        Console.WriteLine("DaChon: " & Chon.DaChon & ", Value: " & Chon.Value)
        Console.WriteLine("Host row 1, column 13: " & Convert.ToString(Sheet.Cells(1, 13).Value))
        Host.Close()
    End Sub
End Module
