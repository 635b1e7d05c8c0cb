Imports FarPoint.Win.Spread
Partial Public Class frmCapNhatDinhMuc
    Public TongThayDoi As Integer
    Dim KQ As Integer
    Public shTL As SheetView
    Public CongTrinh As DtEngine.cCongTrinh
    Public DuongDan As String

    Public TraVua As Boolean
    Public TronHaoPhi As Byte
    Public LoaiGia As Byte
    Public CotMaDonGia As Byte
    Public CotTen As Byte
    Public CotDonVi As Byte
    Public CotDgVL As Byte
    Public CotDgVLP As Byte
    Public CotDgNC As Byte
    Public CotDgMay As Byte
    Public CotHaoPhiVL As Byte
    Public CotHaoPhiNC As Byte
    Public CotHaoPhiMay As Byte
    Public CotBangDonGia As Byte
    Public CotTinh As Byte
    Public MauCongTacSuaDonGia As Color
    Public Sub Destructor()
        DuongDan = Nothing
        shTL = Nothing
        CongTrinh = Nothing
    End Sub
    Private Sub frmCapNhatDinhMuc_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        TongThayDoi = 0
        If cbDinhMuc.SelectedIndex < 0 Then
            ' Defaults to the last edition in the list and to the whole project.
            cbDinhMuc.SelectedIndex = cbDinhMuc.Items.Count - 1
        End If
        If cbDoiCho.SelectedIndex < 0 Then
            cbDoiCho.SelectedIndex = 0
        End If

    End Sub
    Private Sub cmdChapNhan_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdChapNhan.Click
        Dialogresult = Windows.Forms.DialogResult.OK
        Me.Hide()
    End Sub

    Private Sub cmdHuyBo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdHuyBo.Click
        'Khong hoan tac thay doi tarif
        Dialogresult = Windows.Forms.DialogResult.Cancel
        Me.Hide()
    End Sub
    'Thay tin hieu Vatlieu
    Private Sub CapNhatDinhMucGiaVT(ByRef CongTacCu As DtEngine.cCongTac, ByRef CongTacMoi As DtEngine.cCongTac, ByRef Loai As DtEngine.LoaiVatTu)
        ' Replaces the old item's norms of one kind (material, labour or machine) with the new
        ' item's, keeping the prices already known for matching entries.
        Dim i, j, SoVTCu, SoVTMoi As Int16
        Dim HaoPhiCu, HaoPhiMoi As DtEngine.cHaoPhiDinhMuc
        Dim ViTri As Integer
        Dim KiHieuMa As String

        Dim TinhLaiDonGia As Boolean
        SoVTCu = CongTacCu.TongHaoPhiVatTu(Loai)
        SoVTMoi = CongTacMoi.TongHaoPhiVatTu(Loai)
        'Chuyen Hao phi dinh muc
        For i = 0 To SoVTMoi
            HaoPhiMoi = CongTacMoi.HaoPhiVatTu(Loai, i)
            KiHieuMa = HaoPhiMoi.TenVatTu.ToUpper
            ' Matches on name first, ignoring case; when the loop ends without a match, j is
            ' SoVTCu + 1.
            For j = 0 To SoVTCu
                HaoPhiCu = CongTacCu.HaoPhiVatTu(Loai, j)
                If KiHieuMa = HaoPhiCu.TenVatTu.ToUpper Then
                    Exit For
                End If
            Next
            If j > SoVTCu Then
                ' Falls back to the standard code. A blank code is skipped so that two entries
                ' without codes never match each other.
                KiHieuMa = HaoPhiMoi.MaChuan.ToUpper
                If KiHieuMa = String.Empty Then
                    Continue For
                End If
                For j = 0 To SoVTCu
                    HaoPhiCu = CongTacCu.HaoPhiVatTu(Loai, j)
                    If KiHieuMa = HaoPhiCu.MaChuan.ToUpper Then
                        Exit For
                    End If
                Next
                If j > SoVTCu Then
                    Continue For
                End If
            End If
            'Giong hao phi tu dinh
            HaoPhiMoi.DgGoc = HaoPhiCu.DgGoc
            HaoPhiMoi.DgTB = HaoPhiCu.DgTB
            HaoPhiMoi.DgSauVAT = HaoPhiCu.DgSauVAT

            HaoPhiMoi.CuocVc = HaoPhiCu.CuocVc
            HaoPhiMoi.CuocBo = HaoPhiCu.CuocBo
            HaoPhiMoi.BenACap = HaoPhiCu.BenACap
            HaoPhiMoi.GhiChu = HaoPhiCu.GhiChu
            HaoPhiMoi.HeSo = HaoPhiCu.HeSo
            ' On a match the old standard code is kept.
            HaoPhiMoi.MaChuan = HaoPhiCu.MaChuan
        Next
        TinhLaiDonGia = chkTinhLaiDonGia.Checked
        ' The item's spreadsheet row is its BatDau position.
        ViTri = CongTacCu.BatDau
        Select Case Loai
            Case DtEngine.LoaiVatTu.VatLieu
                ' The old list is emptied before the new entries are added, so the result holds
                ' only the new norms.
                KQ = CongTacCu.XoaToanBoHaoPhiDinhMucVL
                For i = 0 To SoVTMoi
                    HaoPhiMoi = CongTacMoi.HaoPhiVLs(i)
                    CongTacCu.ThemHaoPhiVL(HaoPhiMoi)
                Next
                If TinhLaiDonGia Then
                    ' Recalculated on the new item, which now carries the old prices, then rounded
                    ' to whole units away from zero (12345.5 becomes 12346).
                    KQ = CongTacMoi.TinhLaiDonGia(LoaiGia)
                    CongTacCu.DgVL = Math.Round(CongTacMoi.DgVL, 0, MidpointRounding.AwayFromZero)
                    CongTacCu.DgVLP = Math.Round(CongTacMoi.DgVLP, 0, MidpointRounding.AwayFromZero)
                    shTL.Cells(ViTri, CotDgVL).Value = CongTacCu.DgVL
                    shTL.Cells(ViTri, CotDgVLP).Value = CongTacCu.DgVLP
                    ' Recalculated price cells are coloured so edited items stand out.
                    shTL.Cells(ViTri, CotDgVL).ForeColor = MauCongTacSuaDonGia

                End If
                shTL.Cells(ViTri, CotHaoPhiVL).Value = CongTacCu.ChuoiHaoPhiVL

            Case DtEngine.LoaiVatTu.NhanCong
                'Chuyen Hao phi
                KQ = CongTacCu.XoaToanBoHaoPhiDinhMucNC
                For i = 0 To SoVTMoi
                    HaoPhiMoi = CongTacMoi.HaoPhiNCs(i)
                    CongTacCu.ThemHaoPhiNC(HaoPhiMoi)
                Next
                If TinhLaiDonGia Then
                    KQ = CongTacMoi.TinhLaiDonGia(LoaiGia)
                    CongTacCu.DgNC = Math.Round(CongTacMoi.DgNC, 0, MidpointRounding.AwayFromZero)
                    shTL.Cells(ViTri, CotDgNC).Value = CongTacCu.DgNC
                    shTL.Cells(ViTri, CotDgNC).ForeColor = MauCongTacSuaDonGia
                End If
                shTL.Cells(ViTri, CotHaoPhiNC).Value = CongTacCu.ChuoiHaoPhiNC
            Case DtEngine.LoaiVatTu.Mtc
                'Chuyen Hao phi
                KQ = CongTacCu.XoaToanBoHaoPhiDinhMucMay
                For i = 0 To SoVTMoi
                    HaoPhiMoi = CongTacMoi.HaoPhiMays(i)
                    CongTacCu.ThemHaoPhiMay(HaoPhiMoi)
                Next
                If TinhLaiDonGia Then
                    KQ = CongTacMoi.TinhLaiDonGia(LoaiGia)
                    CongTacCu.DgMay = Math.Round(CongTacMoi.DgMay, 0, MidpointRounding.AwayFromZero)
                    shTL.Cells(ViTri, CotDgMay).Value = CongTacCu.DgMay
                    shTL.Cells(ViTri, CotDgMay).ForeColor = MauCongTacSuaDonGia
                End If
                shTL.Cells(ViTri, CotHaoPhiMay).Value = CongTacCu.ChuoiHaoPhiMay
        End Select
        KiHieuMa = Nothing
        HaoPhiCu = Nothing
        HaoPhiMoi = Nothing
    End Sub
End Class
