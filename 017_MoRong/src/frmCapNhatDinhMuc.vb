' A form that replaces the norm rows of a project's work items with those of a norm edition read
' from an Access database, then writes the results back to the estimate sheet. CapNhatDinhMuc
' reads the sheet, project, path, price kind, colour and column fields, so these must be set
' before it runs. For each item it calls DocCongTacMoi to build the edition's version. It then
' calls CapNhatDinhMucGiaVT once each for materials, labour and machines. That method carries
' prices from old rows to matching new rows, swaps the rows in, and can recompute the unit prices.
' The OK and Cancel buttons only set DialogResult and hide the form; neither one runs the update.
Imports System.Data.OleDb
Imports FarPoint.Win.Spread
Partial Public Class frmCapNhatDinhMuc
    Public TongThayDoi As Integer
    ''' <summary>
    ''' Holds the return values of the fills, deletes and recalculations; nothing in this form reads
    ''' it.
    ''' </summary>
    Dim KQ As Integer
    ''' <summary>
    ''' Sheet the results are written to. Each item's cells are on its first row, BatDau, in the
    ''' Cot* columns below, which are Byte and so limited to 0–255.
    ''' </summary>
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
    ''' <summary>
    ''' Drops the references to the path, sheet and project; it releases nothing else.
    ''' </summary>
    Public Sub Destructor()
        DuongDan = Nothing
        shTL = Nothing
        CongTrinh = Nothing
    End Sub
    Private Sub frmCapNhatDinhMuc_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        TongThayDoi = 0
        ' Defaults to the last edition in cbDinhMuc and to the first scope, the whole project.
        ' Selections made in an earlier showing of the form are kept.
        If cbDinhMuc.SelectedIndex < 0 Then
            cbDinhMuc.SelectedIndex = cbDinhMuc.Items.Count - 1
        End If
        If cbDoiCho.SelectedIndex < 0 Then
            cbDoiCho.SelectedIndex = 0
        End If

    End Sub
    Private Sub cmdChapNhan_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdChapNhan.Click
        ' Setting DialogResult ends a modal ShowDialog, and Hide leaves the form and its choices
        ' in place for the caller to read.
        Dialogresult = Windows.Forms.DialogResult.OK
        Me.Hide()
    End Sub

    Private Sub cmdHuyBo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdHuyBo.Click
        'Khong hoan tac thay doi tarif
        Dialogresult = Windows.Forms.DialogResult.Cancel
        Me.Hide()
    End Sub
    ''' <summary>
    ''' Gives every work item of the project, or only those inside the sheet selection when the second
    ''' scope is chosen, the norms of the item of the same code in the edition chosen (DinhMucMoi.mdb in
    ''' DuongDan\DinhMuc\DinhMuc); with the boxes ticked also its name and unit. Items the edition
    ''' lacks stay as they are; TongThayDoi counts the others.
    ''' </summary>
    Public Sub CapNhatDinhMuc()
        TongThayDoi = 0

        Dim CongTac As DtEngine.cCongTac, CongTacMoi As DtEngine.cCongTac
        Dim c1 As Integer, c2 As Integer
        Dim DoiCho As Boolean = False
        ' Index 1 of cbDoiCho limits the update to items inside the sheet selection.
        If cbDoiCho.SelectedIndex = 1 Then DoiCho = True
        Dim iRowBegin As Integer, iRowEnd As Integer

        ' Only the row range of the selection is used here. The column bounds c1 and c2 are not
        ' used.
        Call cUtilities.XacDinhVungChon(shTL, iRowBegin, iRowEnd, c1, c2)

        Dim i As Short, j As Integer
        Dim HangMuc As DtEngine.cHangMuc
        ' The database file sits under DuongDan, and one connection is shared by all the
        ' DocCongTacMoi calls.
        Dim Cn As New OleDbConnection(cDataProcess.OleDbCnString & DuongDan & "\DinhMuc\DinhMuc\DinhMucMoi.mdb'")
        Cn.Open()
        ' The bounds are inclusive, so TongHangMuc and TongCongTac serve as last indices.
        For i = 0 To CongTrinh.TongHangMuc
            HangMuc = CongTrinh.HangMucs(i)
            For j = 0 To HangMuc.TongCongTac
                CongTac = HangMuc.CongTacs(j)
                If DoiCho = True Then
                    If cUtilities.TrongVungChon(CongTac.BatDau, CongTac.KetThuc, iRowBegin, iRowEnd) = False Then Continue For
                End If
                CongTacMoi = DocCongTacMoi(Cn, CongTac.MaDonGia)
                If CongTacMoi Is Nothing Then
                    ' Black marks an item code that the edition lacks, and blue at the end of the
                    ' loop marks an updated one. Items skipped by the selection keep their colour.
                    shTL.Cells(CongTac.BatDau, CotMaDonGia).ForeColor = Color.Black
                    Continue For
                End If

                ' The order matters little, because each call takes from the recalculation only
                ' the price of its own kind.
                Call CapNhatDinhMucGiaVT(CongTac, CongTacMoi, DtEngine.LoaiVatTu.VatLieu)
                Call CapNhatDinhMucGiaVT(CongTac, CongTacMoi, DtEngine.LoaiVatTu.NhanCong)
                Call CapNhatDinhMucGiaVT(CongTac, CongTacMoi, DtEngine.LoaiVatTu.Mtc)
                If chkThayTen.Checked Then
                    CongTac.TenCongTac = CongTacMoi.TenCongTac
                    shTL.Cells(CongTac.BatDau, CotTen).Value = CongTac.TenCongTac
                End If
                If chkThayDonVi.Checked Then
                    CongTac.DonVi = CongTacMoi.DonVi
                    shTL.Cells(CongTac.BatDau, CotDonVi).Value = CongTac.DonVi
                End If
                TongThayDoi += 1
                shTL.Cells(CongTac.BatDau, CotMaDonGia).ForeColor = Color.Blue
            Next
        Next
        Cn.Close()

        Cn = Nothing
        CongTac = Nothing
        CongTacMoi = Nothing
        HangMuc = Nothing
    End Sub

    ''' <summary>
    ''' The chosen edition's work item of code Ma (table CongTacDM) with its norm rows (table HaoPhiDM,
    ''' Loai 0 materials, 1 labour, 2 machines, in STT order); Nothing when the edition has no such item.
    ''' </summary>
    Private Function DocCongTacMoi(ByRef Cn As OleDbConnection, ByRef Ma As String) As DtEngine.cCongTac
        Dim dt As New DataTable, dr As DataRow
        Dim HaoPhi As DtEngine.cHaoPhiDinhMuc
        Dim Lenh As New OleDbCommand("Select TenCV, DonVi From CongTacDM Where DinhMuc = ? And MaCV = ?", Cn)
        ' OleDb binds ? placeholders by position, so the parameters must be added in query order.
        ' The edition is identified by its index in cbDinhMuc.
        Lenh.Parameters.AddWithValue("DinhMuc", cbDinhMuc.SelectedIndex)
        Lenh.Parameters.AddWithValue("MaCV", Ma)
        KQ = New OleDbDataAdapter(Lenh).Fill(dt)
        If dt.Rows.Count = 0 Then Return Nothing
        dr = dt.Rows(0)
        DocCongTacMoi = New DtEngine.cCongTac
        With DocCongTacMoi
            .MaDonGia = Ma : .TenCongTac = dr("TenCV") : .DonVi = dr("DonVi")
        End With

        ' The command is reused with the same two parameters, so the norm rows are filtered by the
        ' same edition and code.
        Lenh.CommandText = "Select Loai, MaVT, TenVT, DonVi, MaChuan, KhoiLuong From HaoPhiDM Where DinhMuc = ? And MaCV = ? Order By STT"
        dt = New DataTable
        KQ = New OleDbDataAdapter(Lenh).Fill(dt)
        For Each dr In dt.Rows
            HaoPhi = New DtEngine.cHaoPhiDinhMuc
            With HaoPhi
                ' CapNhatDinhMucGiaVT matches on the name and the standard code, so neither may be Nothing.
                .MaSo = dr("MaVT") & "" : .TenVatTu = dr("TenVT") & "" : .DonVi = dr("DonVi") & ""
                ' KhoiLuongGoc keeps the quantity as read, alongside KhoiLuong.
                .MaChuan = dr("MaChuan") & "" : .KhoiLuong = dr("KhoiLuong") : .KhoiLuongGoc = .KhoiLuong
            End With
            ' Rows whose Loai is none of the three kinds are dropped.
            Select Case CInt(dr("Loai"))
                Case DtEngine.LoaiVatTu.VatLieu : DocCongTacMoi.ThemHaoPhiVL(HaoPhi)
                Case DtEngine.LoaiVatTu.NhanCong : DocCongTacMoi.ThemHaoPhiNC(HaoPhi)
                Case DtEngine.LoaiVatTu.Mtc : DocCongTacMoi.ThemHaoPhiMay(HaoPhi)
            End Select
        Next

        HaoPhi = Nothing
        dr = Nothing
        dt = Nothing
        Lenh = Nothing
    End Function
    'Thay tin hieu Vatlieu
    Private Sub CapNhatDinhMucGiaVT(ByRef CongTacCu As DtEngine.cCongTac, ByRef CongTacMoi As DtEngine.cCongTac, ByRef Loai As DtEngine.LoaiVatTu)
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
            ' When no row matches, the loop ends with j one past SoVTCu. For example, with SoVTCu
            ' = 2 an unmatched name leaves j = 3, which is what the test below detects.
            For j = 0 To SoVTCu
                HaoPhiCu = CongTacCu.HaoPhiVatTu(Loai, j)
                If KiHieuMa = HaoPhiCu.TenVatTu.ToUpper Then
                    Exit For
                End If
            Next
            If j > SoVTCu Then
                KiHieuMa = HaoPhiMoi.MaChuan.ToUpper
                ' An empty standard code is never matched, so such a row keeps only what
                ' DocCongTacMoi read.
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
            HaoPhiMoi.MaChuan = HaoPhiCu.MaChuan
        Next
        TinhLaiDonGia = chkTinhLaiDonGia.Checked
        ViTri = CongTacCu.BatDau
        Select Case Loai
            Case DtEngine.LoaiVatTu.VatLieu
                ' All old rows of this kind are deleted before the new ones are added, including
                ' rows that had no counterpart in the edition.
                KQ = CongTacCu.XoaToanBoHaoPhiDinhMucVL
                For i = 0 To SoVTMoi
                    HaoPhiMoi = CongTacMoi.HaoPhiVLs(i)
                    CongTacCu.ThemHaoPhiVL(HaoPhiMoi)
                Next
                If TinhLaiDonGia Then
                    ' The recalculation runs on the edition's item, whose rows now carry the
                    ' copied prices. Its result is rounded to whole units, away from zero, so
                    ' 1234.5 becomes 1235 and −2.5 becomes −3.
                    KQ = CongTacMoi.TinhLaiDonGia(LoaiGia)
                    CongTacCu.DgVL = Math.Round(CongTacMoi.DgVL, 0, MidpointRounding.AwayFromZero)
                    CongTacCu.DgVLP = Math.Round(CongTacMoi.DgVLP, 0, MidpointRounding.AwayFromZero)
                    shTL.Cells(ViTri, CotDgVL).Value = CongTacCu.DgVL
                    shTL.Cells(ViTri, CotDgVLP).Value = CongTacCu.DgVLP
                    ' The colour marks the unit prices this update changed.
                    shTL.Cells(ViTri, CotDgVL).ForeColor = MauCongTacSuaDonGia
                    shTL.Cells(ViTri, CotDgVLP).ForeColor = MauCongTacSuaDonGia

                End If
                ' The cell is refreshed from the rebuilt rows whether or not the prices were
                ' recomputed.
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
