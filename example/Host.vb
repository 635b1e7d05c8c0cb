''' <summary>
''' Starts one job of a part as the host estimate program would: Host.exe JOB [arguments].
''' </summary>
Module Host
    Function Main(ByVal args As String()) As Integer
        If args.Length = 0 Then
            Console.WriteLine("Host.exe JOB [arguments]; see README.md for the jobs")
            Return 1
        End If
        Dim Rest As String() = args.Skip(1).ToArray()
        MonoDialogs.Install()
        Select Case args(0)
            Case "ErrHandler" : VelvaDorJobs.ErrHandler(Rest)
            Case "TaiFile" : G8BaseJobs.TaiFile(Rest)
            Case "G8Data" : G8DataJobs.G8Data(Rest)
            Case "DoiMa" : G8DataJobs.DoiMa(Rest)
            Case "TimCongTac" : TimCongTacJobs.TimCongTac(Rest)
            Case "LocDuLieu" : TimCongTacJobs.LocDuLieu(Rest)
            Case "PhanTichVatTu" : G8LenCaoJobs.PhanTichVatTu(Rest)
            Case "ThongKeLenCao" : G8LenCaoJobs.ThongKeLenCao(Rest)
            Case "VatLieuNgang" : G8LenCaoJobs.VatLieuNgang(Rest)
            Case "ThongKeThep" : BrivaLiaJobs.ThongKeThep(Rest)
            Case "TuDienNhom" : DuToanTuDienJobs.TuDienNhom(Rest)
            Case "ThamChieu" : DuToanTuDienJobs.ThamChieu(Rest)
            Case "PhuLucVua" : DuToanTuDienJobs.PhuLucVua(Rest)
            Case "TuDienVatTu" : DuToanTuDienJobs.TuDienVatTu(Rest)
            Case "ChonMaChuan" : DuToanTuDienJobs.ChonMaChuan(Rest)
            Case "MucLuc" : DuToanTuDienJobs.MucLuc(Rest)
            Case "ChietTinh" : MoRongJobs.ChietTinh(Rest)
            Case "NoiSuyXa" : MoRongJobs.NoiSuyXa(Rest)
            Case "HienHM" : MoRongJobs.HienHM(Rest)
            Case "XoaHangMuc" : MoRongJobs.XoaHangMuc(Rest)
            Case "DiChuyenHM" : MoRongJobs.DiChuyenHM(Rest)
            Case "ThemHangMuc" : MoRongJobs.ThemHangMuc(Rest)
            Case "DoiXiCatDat" : MoRongJobs.DoiXiCatDat(Rest)
            Case "CapNhatDinhMuc" : MoRongJobs.CapNhatDinhMuc(Rest)
            Case "TachVT" : MoRongJobs.TachVT(Rest)
            Case "MatKhau" : MoRongJobs.MatKhau(Rest)
            Case "MatKhauMoi" : MoRongJobs.MatKhauMoi(Rest)
            Case "AutoUpdate" : MoRongJobs.AutoUpdate(Rest)
            Case "CuocVanChuyen" : CuocVanChuyenJobs.CuocVanChuyen(Rest)
            Case "CuocDacBiet" : CuocVanChuyenJobs.CuocDacBiet(Rest)
            Case "ChonCuocDB" : CuocVanChuyenJobs.ChonCuocDB(Rest)
            Case "CauKien" : CauKienJobs.CauKien(Rest)
            Case "ListCauKien" : CauKienJobs.ListCauKien(Rest)
            Case "ThemCauKien" : CauKienJobs.ThemCauKien(Rest)
            Case "BuGiaNhienLieu" : NhienLieuJobs.BuGiaNhienLieu(Rest)
            Case "HienAnCot" : NhienLieuJobs.HienAnCot(Rest)
            Case "TuyChonKhac" : NhienLieuJobs.TuyChonKhac(Rest)
            Case "GiaNhienLieu" : NhienLieuJobs.GiaNhienLieu(Rest)
            Case "PhuCap" : NhienLieuJobs.PhuCap(Rest)
            Case "LuongCongBo" : NhienLieuJobs.LuongCongBo(Rest)
            Case "BDS" : DauTuJobs.BDS(Rest)
            Case "BaoGia" : BaoGiaJobs.BaoGia(Rest)
            Case "InTrang", "ThietLapTrang", "TieuDe", "HopThoaiIn" : FarPointExJobs.InAn(args(0), Rest)
            Case "MayIn" : FarPointExJobs.MayIn(Rest)
            Case "GiaNL" : CuocVCJobs.GiaNL(Rest)
            Case "MoIE" : CuocVCJobs.MoIE(Rest)
            Case "LinkExcel" : LinkExcelJobs.LinkExcel(Rest)
            Case "NhanCongThuc" : LinkExcelJobs.NhanCongThuc(Rest)
            Case Else
                Console.WriteLine("Unknown job: " & args(0))
                Return 1
        End Select
        Return 0
    End Function
End Module
