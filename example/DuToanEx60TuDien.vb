Imports DuToanEx60

''' <summary>
''' 008_DuToanEx60, the dictionaries and references (the editors are in DuToanEx60.vb): each job takes the host
''' program's folder APP (built by data/build.sh), sets what the host sets, opens the editor or picker and prints what
''' the caller reads back. Errors are logged to APP\TepTinLoi.text and shown.
''' </summary>
Module DuToanTuDienJobs
    ''' <summary>Host TuDienNhom APP [PROVINCE [TABLE]]: the group dictionary (chapters, sections, groups).</summary>
    Sub TuDienNhom(ByVal args As String())
        Dim Fonts As New ComboBox
        For Each F As Drawing.FontFamily In Drawing.FontFamily.Families
            Fonts.Items.Add(F.Name)
        Next
        Dim TDN As New clsTuDienNhom
        TDN.DsFonts = Fonts.Items
        TDN.pErrFileName = args(0) & "\TepTinLoi.text"
        TDN.pTinhHT = If(args.Length > 1, args(1), "Hà Nội")
        TDN.pBangTDNHT = If(args.Length > 2, args(2), "TDN_1776")
        TDN.pAppPath = args(0)
        Console.WriteLine("NhapSuaTuDienNhom: " & TDN.NhapSuaTuDienNhom())
        TDN.Destructor()
    End Sub

    ''' <summary>Host ThamChieu APP: the province reference table Tinh of Templates\Tinh.mdb.</summary>
    Sub ThamChieu(ByVal args As String())
        Dim TC As New clsReferences
        TC.pErrFileName = args(0) & "\TepTinLoi.text"
        TC.pTinhHT = If(args.Length > 1, args(1), "Hà Nội")
        TC.pAppPath = args(0)
        Console.WriteLine("NhapSua: " & TC.NhapSua())
        TC.Destructor()
    End Sub

    ''' <summary>Host PhuLucVua APP [Chon]: the mortar appendix; with Chon, a picker that returns the chosen code.</summary>
    Sub PhuLucVua(ByVal args As String())
        Dim PLV As New clsPLV
        PLV.pErrFileName = args(0) & "\TepTinLoi.text"
        PLV.pBangVTHT = "PLV_1776"
        PLV.pTinhHT = "Hà Nội"
        PLV.MaPLVHienTai = "B1213"
        PLV.pAppPath = args(0)
        If args.Length > 1 AndAlso args(1) = "Chon" Then PLV.HienThiNutChon()
        Console.WriteLine("NhapSua: " & PLV.NhapSua())
        Console.WriteLine("TongVatTuChon: " & PLV.TongVatTuChon)
        If PLV.TongVatTuChon > -1 Then Console.WriteLine("VatTuChon(0): " & PLV.VatTuChon(0).MaSo & " " & PLV.VatTuChon(0).TenVatTu)
        PLV.Destructor()
    End Sub

    ''' <summary>Host TuDienVatTu APP: the material dictionary (code, name, unit, density, grade, group).</summary>
    Sub TuDienVatTu(ByVal args As String())
        Dim TDVT As New clsTDVT
        TDVT.pErrFileName = args(0) & "\TepTinLoi.text"
        TDVT.pBangVTHT = "TDVT"
        TDVT.pTinhHT = "Hà Nội"
        TDVT.pAppPath = args(0)
        Console.WriteLine("NhapSua: " & TDVT.NhapSua())
        TDVT.Destructor()
    End Sub

    ''' <summary>Host ChonMaChuan APP NhanCong|May [MACHUAN [LUAT]]: picks a standard labour or machine code.</summary>
    Sub ChonMaChuan(ByVal args As String())
        Dim Chon As New cChonMaChuan
        Chon.DuongDan = args(0)
        Chon.LoaiVT = If(args.Length > 1 AndAlso args(1) = "May", clsDinhMuc.eLoaiVT.May, clsDinhMuc.eLoaiVT.NhanCong)
        If args.Length > 2 Then Chon.MaChuan = args(2)
        If args.Length > 3 Then Chon.Luat = CShort(args(3))
        Chon.ChonMaChuan()
        Console.WriteLine("Chon: " & Chon.Chon & ", MaChuan: " & Chon.MaChuan & ", TenVT: " & Chon.TenVT & ", ThayTen: " & Chon.ThayTen)
        Chon.Destructor()
    End Sub

    ''' <summary>Host MucLuc APP [FILE TABLE]: the group tree picker over a TdNhom table; prints the chosen code.</summary>
    Sub MucLuc(ByVal args As String())
        Dim ML As New frmMucLuc
        ML.Constructor()
        ML.TenTepTdNhom = If(args.Length > 2, args(1), args(0) & "\DinhMuc\DinhMuc\TdNhom.mdb")
        ML.TenBangTdNhom = If(args.Length > 2, args(2), "TDN_1776")
        ML.pAppPath = args(0)
        Console.WriteLine("HienThi: " & ML.HienThi())
        Console.WriteLine("MaSo: " & ML.MaSo)
        ML.XoaSo0CuoiMaSo()
        Console.WriteLine("MaSo (no trailing 0): " & ML.MaSo)
        ML.Destructor()
    End Sub
End Module
