Imports DuToanEx60

''' <summary>
''' 008_DuToanEx60, the price and norm editors: Host VatLieu|NhanCong|May|DinhMuc|DonGia APPFOLDER [Chon] — opens the
''' editor on Hà Nội's tables as the host does (error log TepTinLoi.text in APPFOLDER); with Chon it opens in select
''' mode and prints the rows chosen.
''' </summary>
Module DuToanEx60Jobs
    Sub VatLieu(ByVal args As String())
        MoTrinhSua(New clsVatLieu, "VL_HaNoi_2023", args)
    End Sub

    Sub NhanCong(ByVal args As String())
        MoTrinhSua(New clsNhanCong, "NC_HaNoi_2023", args)
    End Sub

    Sub May(ByVal args As String())
        MoTrinhSua(New clsMay, "M_HaNoi_2023", args)
    End Sub

    Sub DinhMuc(ByVal args As String())
        MoTrinhSua(New clsDinhMuc, "DM_1776", args)
    End Sub

    Sub DonGia(ByVal args As String())
        MoTrinhSua(New clsDonGia, "DG_HaNoi_2023", args)
    End Sub

    Private Sub MoTrinhSua(ByVal TrinhSua As clsVatLieu, ByVal Bang As String, ByVal args As String())
        TrinhSua.pErrFileName = args(0) & "\TepTinLoi.text"
        TrinhSua.pTinhHT = "Hà Nội"
        TrinhSua.ThuMuc = "HaNoi"
        TrinhSua.pBangVTHT = Bang
        TrinhSua.pAppPath = args(0)
        If args.Length > 1 AndAlso args(1) = "Chon" Then TrinhSua.HienThiNutChon()
        Console.WriteLine("NhapSua: " & TrinhSua.NhapSua())
        For i As Integer = 0 To TrinhSua.TongVatTuChon
            With TrinhSua.VatTuChon(i)
                Console.WriteLine("Chon: " & .MaSo & " | " & .TenVatTu & " | " & .DonVi & " | " & .DgGoc & " | " & .DgSauVAT & " | " & .MaChuan & " | " & .CuocVC)
            End With
        Next
        TrinhSua.Destructor()
    End Sub
End Module
