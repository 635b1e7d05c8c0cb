' Scales the cement and sand quantities of a project's construction tasks by percentages the user
' enters, and can offset the stone quantity to match. The caller sets the public fields before
' showing the form: the project, the sheet, the column indexes, the rounding and SangCatMin. Load
' applies the fine-sand wording when SangCatMin is set; OK stores both percentages, requires one
' to be non-zero, and hides the form with DialogResult OK. The caller then runs DieuChinhXiCatDa,
' which rewrites quantities, optionally reprices each changed task, refreshes its row in shTL and
' counts changed tasks in TongThayDoi.
Imports System.Data.OleDb
Imports FarPoint.Win.Spread
Public Class frmDoiXiCatDat

    ''' <summary>
    ''' Number of tasks whose cement or sand changed in the last DieuChinhXiCatDa run, for the
    ''' caller to read.
    ''' </summary>
    Public TongThayDoi As Integer
    Private KQ As Integer
    ''' <summary>
    ''' Filled only when OK is pressed, so DieuChinhXiCatDa must run after the dialog is accepted.
    ''' </summary>
    Private TyLeXi As Double, TyLeCat As Double
    ''' <summary>
    ''' Must be set before the form loads; it changes the labels and, in DieuChinhXiCatDa, turns
    ''' sand into fine sand and switches the stone formula.
    ''' </summary>
    Public SangCatMin As Boolean
    Public shTL As SheetView

    Public CongTrinh As DtEngine.cCongTrinh
    ''' <summary>
    ''' Decimal places for rounding quantities, always rounded half away from zero.
    ''' </summary>
    Public TronHaoPhi As Byte
    Public LoaiGia As Byte, CotMaDonGia As Byte, CotDgVL As Byte, CotDgVLP As Byte, CotHaoPhiVL As Byte
    Public MauCongTacSuaDonGia As Color

    Private Sub frmDoiXiCatDat_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        TongThayDoi = 0
        ' Defaults to the first option, which applies no selected-row limit.
        If cbDoiCho.SelectedIndex < 0 Then cbDoiCho.SelectedIndex = 0

        If SangCatMin = True Then Call ChuyenSangCheDoDungCatMin()
    End Sub

    Private Sub cmdChapNhan_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdChapNhan.Click
        ' Val only reads a period as decimal point, so a comma is swapped first: "-12,5" gives
        ' -12.5, and non-numeric text gives 0.
        TyLeXi = Val(txtTyLeXi.Text.Trim.Replace(","c, "."c))
        TyLeCat = Val(txtTyLeCat.Text.Trim.Replace(","c, "."c))
        ' With both at zero nothing would change, so the form stays open.
        If TyLeXi = 0 And TyLeCat = 0 Then
            KQ = MessageBox.Show("Xin hãy nhập Tỷ lệ % điều chỉnh xi măng, cát", "Thông báo !", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        Me.DialogResult = Windows.Forms.DialogResult.OK
        ' Hidden rather than closed, so the caller can still run DieuChinhXiCatDa on this
        ' instance.
        Me.Hide()


    End Sub

    Private Sub cmdHuyBo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdHuyBo.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Hide()
    End Sub
    Public Sub DieuChinhXiCatDa()
        TongThayDoi = 0

        Dim CongTac As DtEngine.cCongTac
        Dim r1 As Integer, r2 As Integer, c1 As Integer, c2 As Integer
        Dim CoDoiNuocMua As Boolean = False
        Dim DgGoc As Double, DgTB As Double

        Dim DoiCho As Boolean = False
        If cbDoiCho.SelectedIndex = 1 Then DoiCho = True
        Dim iRowBegin As Integer, iRowEnd As Integer

        ' Selected row bounds of shTL, checked below against each task's BatDau and KetThuc when
        ' DoiCho is on.
        Call cUtilities.XacDinhVungChon(shTL, iRowBegin, iRowEnd, c1, c2)

        Dim i As Short, j As Integer, k As Short
        Dim HangMuc As DtEngine.cHangMuc
        Dim HaoPhiDinhMuc As DtEngine.cHaoPhiDinhMuc
        Dim HaoPhiDa As DtEngine.cHaoPhiDinhMuc
        Dim Ma As String
        Dim KhoiLuongXi As Double, KhoiLuongCat As Double, TongKhoiLuongXi As Double, TongKhoiLuongCat As Double
        Dim DieuChinhXi As Double, DieuChinhCat As Double
        Dim CoThayDoi As Boolean
        Dim HeSoVDa As Short

        For i = 0 To CongTrinh.TongHangMuc
            HangMuc = CongTrinh.HangMucs(i)
            For j = 0 To HangMuc.TongCongTac
                CongTac = HangMuc.CongTacs(j)
                If CongTac.MaPLV.StartsWith("C") = False Then Continue For
                'Chỉ xem xét công tác xây lắp (CXL hay CXLTT)
                If DoiCho = True Then
                    If cUtilities.TrongVungChon(CongTac.BatDau, CongTac.KetThuc, iRowBegin, iRowEnd) = False Then Continue For
                End If

                CoThayDoi = False

                DieuChinhXi = 0
                DieuChinhCat = 0
                TongKhoiLuongXi = 0
                TongKhoiLuongCat = 0
                For k = 0 To CongTac.TongHaoPhiVL
                    HaoPhiDinhMuc = CongTac.HaoPhiVLs(k)
                    Ma = HaoPhiDinhMuc.MaChuan.ToUpper
                    If Ma = String.Empty Then Continue For
                    If Ma.StartsWith("XI") = True Then
                        ' Always computed from KhoiLuongGoc, so a rerun replaces the earlier
                        ' adjustment rather than stacking: base 300 at 10% adds 30, giving 330.
                        KhoiLuongXi = HaoPhiDinhMuc.KhoiLuongGoc * TyLeXi / 100
                        DieuChinhXi += KhoiLuongXi
                        HaoPhiDinhMuc.KhoiLuong = Math.Round(HaoPhiDinhMuc.KhoiLuongGoc + KhoiLuongXi, TronHaoPhi, MidpointRounding.AwayFromZero)
                        CoThayDoi = True
                    ElseIf Ma.StartsWith("CAT") = True Then
                        KhoiLuongCat = HaoPhiDinhMuc.KhoiLuongGoc * TyLeCat / 100
                        DieuChinhCat += KhoiLuongCat
                        HaoPhiDinhMuc.KhoiLuong = Math.Round(HaoPhiDinhMuc.KhoiLuongGoc + KhoiLuongCat, TronHaoPhi, MidpointRounding.AwayFromZero)

                        If SangCatMin = True Then
                            ' Feeds the fine-sand stone formula: TongKhoiLuongXi gathers the
                            ' sand's base quantity and TongKhoiLuongCat its reduced quantity.
                            TongKhoiLuongXi += HaoPhiDinhMuc.KhoiLuongGoc
                            TongKhoiLuongCat += HaoPhiDinhMuc.KhoiLuong
                            With HaoPhiDinhMuc
                                .TenVatTu = "Cát mịn ML = 1,5 - 2"
                                .MaChuan = "CatMin"

                                ' CoDoiNuocMua spans the whole run, so prices are looked up on the
                                ' first sand item and reused for every later one.
                                If CoDoiNuocMua = False Then
                                    CoDoiNuocMua = True
                                    Call TimDonGiaCatMin(DgGoc, DgTB)
                                End If
                                ' Zero means no price row was found, so the item keeps its
                                ' existing price.
                                If DgGoc <> 0 Then .DgGoc = DgGoc
                                ' In a single-line If both statements after Then are conditional;
                                ' the after-tax price is 10% above DgTB.
                                If DgTB <> 0 Then .DgTB = DgTB : .DgSauVAT = 1.1 * DgTB
                            End With
                        End If
                        CoThayDoi = True

                    ElseIf Ma.StartsWith("DA") = True Then
                        ' If a task has several stone items, only the last is kept.
                        HaoPhiDa = HaoPhiDinhMuc

                    End If
                Next

                If chkGiamDa.Checked Then
                    If Not HaoPhiDa Is Nothing Then
                        HeSoVDa = 1500
                        Ma = HaoPhiDa.MaChuan.ToUpper
                        ' Divisor is 1500, or 1550 for codes starting DA0 or DA1.
                        If Ma.StartsWith("DA0") = True Or Ma.StartsWith("DA1") = True Then HeSoVDa = 1550

                        If SangCatMin = True Then
                            ' Stone rises by (sand base × 1450 − reduced sand × 1380 − cement
                            ' change) divided by the divisor.
                            HaoPhiDa.KhoiLuong = Math.Round(HaoPhiDa.KhoiLuongGoc + (TongKhoiLuongXi * 1450 - TongKhoiLuongCat * 1380 - DieuChinhXi) / HeSoVDa, TronHaoPhi, MidpointRounding.AwayFromZero)
                        Else
                            ' Example: cement +30, sand −0.06, divisor 1500, stone base 0.9 gives
                            ' 0.9 − (30 − 87)/1500 = 0.938.
                            HaoPhiDa.KhoiLuong = Math.Round(HaoPhiDa.KhoiLuongGoc - (DieuChinhXi + DieuChinhCat * 1450) / HeSoVDa, TronHaoPhi, MidpointRounding.AwayFromZero)
                        End If
                        ' A large increase in cement could drive stone negative; it is clamped to
                        ' zero.
                        If HaoPhiDa.KhoiLuong < 0 Then HaoPhiDa.KhoiLuong = 0
                        ' Cleared so the next task, if it has no stone, does not adjust this
                        ' task's stone.
                        HaoPhiDa = Nothing

                    End If
                End If

                ' Only cement or sand edits count; a stone change alone does not mark the task.
                If CoThayDoi Then
                    TongThayDoi += 1
                    If chkTinhLaiDonGiaVL.Checked Then
                        KQ = CongTac.TinhLaiDonGia(LoaiGia)
                        ' Prices are rounded to whole units before being written to the task's
                        ' first row.
                        CongTac.DgVL = Math.Round(CongTac.DgVL, 0, MidpointRounding.AwayFromZero)
                        CongTac.DgVLP = Math.Round(CongTac.DgVLP, 0, MidpointRounding.AwayFromZero)

                        shTL.Cells(CongTac.BatDau, CotDgVL).Value = CongTac.DgVL
                        shTL.Cells(CongTac.BatDau, CotDgVLP).Value = CongTac.DgVLP

                        shTL.Cells(CongTac.BatDau, CotDgVL).ForeColor = MauCongTacSuaDonGia
                        shTL.Cells(CongTac.BatDau, CotDgVLP).ForeColor = MauCongTacSuaDonGia
                    End If

                    shTL.Cells(CongTac.BatDau, CotMaDonGia).ForeColor = Color.Blue
                    ' Writes the updated material list back into the task's row.
                    shTL.Cells(CongTac.BatDau, CotHaoPhiVL).Value = CongTac.ChuoiHaoPhiVL
                Else
                    ' Tasks in scope without cement or sand lose any earlier blue mark.
                    shTL.Cells(CongTac.BatDau, CotMaDonGia).ForeColor = Color.Black
                End If
            Next
        Next

        Ma = Nothing
        HaoPhiDinhMuc = Nothing
        HaoPhiDa = Nothing
        CongTac = Nothing
        HangMuc = Nothing

    End Sub
    Private Sub ChuyenSangCheDoDungCatMin()
        lblChucNang.Text = "Chuyển đổi bê tông sang dùng Cát mịn ML = 1,5 - 2"
        Me.Text = "Bê tông cát mịn"
        lblTyLeCat.Text = "Sang cát mịn, giảm đi (%)"
        ' Suggested 12% reduction for fine sand; the user can edit it before OK.
        txtTyLeCat.Text = "-12"
        chkGiamDa.Text = "Tăng đá tương ứng với khối lượng điều chỉnh xi măng và cát"
    End Sub


    ''' <summary>
    ''' Both outputs stay 0 when no 'CatMin' row with "2" in its name is found.
    ''' </summary>
    Private Sub TimDonGiaCatMin(ByRef DgGoc As Double, ByRef DgTB As Double)
        DgGoc = 0
        DgTB = 0

        With CongTrinh.CSDL
            Dim dt As DataTable, dr As DataRow, sTenTep As String, sSQL As String

            sTenTep = .TenTepGiaVL
            sSQL = "Select DGG From [" & .TenBangGiaVLGoc & "] Where MaChuan = 'CatMin' And TenVT Like '%2%'"
            dt = cDataProcess.CreateMoveAbleTable(sTenTep, sSQL)
            If dt.Rows.Count > 0 Then
                dr = dt.Rows(0)
                DgGoc = CDbl(dr("DGG"))
                ' DgTB defaults to the base price.
                DgTB = DgGoc
            End If
            ' The average-price table is read from the same file, only when named and different
            ' from the base table; its first match replaces DgTB.
            If .TenBangGiaVLGoc <> .TenBangGiaVLTb And .TenBangGiaVLTb <> String.Empty Then
                sSQL = "Select DGG From [" & .TenBangGiaVLTb & "] Where MaChuan = 'CatMin' And TenVT Like '%2%'"
                dt = cDataProcess.CreateMoveAbleTable(sTenTep, sSQL)
                If dt.Rows.Count > 0 Then
                    dr = dt.Rows(0)
                    DgTB = CDbl(dr("DGG"))
                End If
            End If

            sSQL = Nothing
            sTenTep = Nothing
            dr = Nothing
            dt = Nothing

        End With
    End Sub

End Class
