' Exports the cost breakdown sheet to a CSV file with one line per work item, followed by one line
' per resource component under it. HoiTenTep must set TenTep before XuatSangTepCSV runs.
' NhanDongDuThau must also be called once per category, in order from 0. The export reads work
' items from the CongTrinh object and their quantities and prices from the tender sheet, using the
' stored row map; component norms and prices come from the breakdown sheet. Whether the export
' succeeds or fails, it clears TenTep and the row map, so both setup calls must be repeated before
' the next export.
Imports DtEngine
Imports FarPoint.Win.Spread

Public Class cChietTinh

    Private Structure KieuDongDuThauHangMuc
        Dim DongDuThau() As Integer
    End Structure

    ''' <summary>
    ''' Holds the last dialog result; HoiTenTep compares it with 1, the value of DialogResult.OK.
    ''' </summary>
    Private KQ As Integer
    ''' <summary>
    ''' Output path, set by HoiTenTep (empty when the dialog is cancelled) and reset to Nothing at
    ''' the end of every export.
    ''' </summary>
    Public TenTep As String

    ''' <summary>
    ''' One entry per category, indexed by category number; each entry maps a work item's zero-based
    ''' index to its row on the tender sheet.
    ''' </summary>
    Private DongDuThauHM() As KieuDongDuThauHangMuc
    ''' <summary>
    ''' Breakdown-sheet column positions, copied from the export parameters and then adjusted by
    ''' TangSttCot.
    ''' </summary>
    Private CotSTT As Byte, CotMaDG As Byte, CotMaVT As Byte, CotTen As Byte, CotDonVi As Byte
    Private CotDinhMuc As Byte, CotDonGia As Byte, CotHeSo As Byte, CotTien As Byte

    ''' <summary>
    ''' Culture-formatted numbers have any comma replaced by a dot, so a decimal comma cannot split
    ''' a CSV field.
    ''' </summary>
    Const Cham As Char = "."c
    Const Phay As Char = ","c
    Const NhayDon As Char = "'"c
    Const NhayKep As Char = """"c

    ''' <summary>
    ''' When the unit-price code column and the material code column differ, the six columns from
    ''' name through amount each have their index raised by one; with equal code columns the indexes
    ''' are used as passed. Must run only once per export, after the fields are loaded.
    ''' </summary>
    Private Sub TangSttCot()

        If CotMaDG = CotMaVT Then Exit Sub

        CotTen = CotTen + 1
        CotDonVi = CotDonVi + 1
        CotDinhMuc = CotDinhMuc + 1
        CotDonGia = CotDonGia + 1
        CotHeSo = CotHeSo + 1
        CotTien = CotTien + 1
    End Sub

    Public Sub XuatSangTepCSV(ByRef CongTrinhCOM As Object, ByRef shTL As SheetView, ByRef shChietTinh As SheetView, ByRef shDuThau As SheetView, ByRef SoDongTieuDe As Byte, _
        ByRef DongTieuDeHM() As Integer, ByRef DongCuoiHM() As Integer, ByRef NhanKLNhom As Boolean, ByRef LamTronKL As Byte, ByRef LamTronDG As Byte, ByRef LamTronTien As Byte, _
        ByRef CotKyHieuCT As Byte, ByRef CotKLCT As Byte, ByRef CotGhiChuCT As Byte, _
        ByRef CotSTT As Byte, ByRef CotMaDG As Byte, ByRef CotMaVT As Byte, ByRef CotTen As Byte, ByRef CotDonVi As Byte, ByRef CotDinhMuc As Byte, _
        ByRef CotDonGia As Byte, ByRef CotHeSo As Byte, ByRef CotTien As Byte, _
        ByRef CotKLDT As Byte, ByRef CotDGDT As Byte, ByRef CotTienDT As Byte)

        ' Both success and failure end at L0, so the cleanup below always runs; on failure Err
        ' still holds the error for the closing message.
        On Error GoTo L0

        Dim CT As Cell
        Dim c As cCongTac
        Dim CongTrinh As cCongTrinh

        Dim iDong As Integer, iHM As Short
        Dim cHM As cHangMuc
        Dim i As Integer, j As Integer, k As Integer
        Dim DongDT As Integer, SttCT As Integer
        Dim TL As Double, KLDong As Double, KLDongDT As Double, DGDong As Double, DGDongDT As Double, HeSo As Double
        Dim GhiChu As String, MaDonGia As String, TenCongTac As String, DonVi As String, HeSoDG As String
        Dim TienDong As Double, TienDongDT As Double
        Dim KyHieuBanVe As String
        Dim SoThuTu As String

        Dim ngay As DateTime, ngayd As DateTime
        Dim kc As Integer
        Dim songay As String
        Dim ddcode As Integer

        Dim ReportString As String

        Dim w As System.IO.StreamWriter

        Dim HP As cHaoPhiDinhMuc

        Dim Count As Integer

        Dim TongHangMuc As Short

        HP = New cHaoPhiDinhMuc

        ' The parameters shadow the fields of the same name, so Me. is needed to copy them in.
        Me.CotSTT = CotSTT
        Me.CotMaDG = CotMaDG
        Me.CotMaVT = CotMaVT
        Me.CotTen = CotTen
        Me.CotDonVi = CotDonVi
        Me.CotDinhMuc = CotDinhMuc
        Me.CotDonGia = CotDonGia
        Me.CotHeSo = CotHeSo
        Me.CotTien = CotTien
        Call TangSttCot()

        ' Any existing file is replaced; UTF-8 keeps the Vietnamese header and names intact.
        If IO.File.Exists(TenTep) Then
            IO.File.Delete(TenTep)
        End If
        w = New IO.StreamWriter(TenTep, False, System.Text.Encoding.UTF8)

        ReportString = "STT, Mã số, Thành phần hao phí, Đơn vị, Khối lượng, Đơn giá, Hệ số, Thành tiền, Ngày BĐ, Số ngày, Ngày KT, Ký hiệu bản vẽ, Ghi chú/ Nguồn gốc xuất xứ"
        w.WriteLine(ReportString)

        CongTrinh = CType(CongTrinhCOM, cCongTrinh)
        TongHangMuc = CongTrinh.TongHangMuc
        ' TL stays 1 for every row unless NhanKLNhom is set.
        TL = 1
        ' TongHangMuc is the last category index, so the loop is inclusive; DongTieuDeHM,
        ' DongCuoiHM and DongDuThauHM must all have entries up to it.
        For iHM = 0 To TongHangMuc
            cHM = CongTrinh.HangMucs(iHM)

            ' Rows start after the category's title row plus SoDongTieuDe header rows and run
            ' through its last row.
            For iDong = DongTieuDeHM(iHM) + SoDongTieuDe To DongCuoiHM(iHM)
                CT = shChietTinh.Cells(iDong, Me.CotSTT)
                ' Work-item rows are recognised by an STT formula pointing at column A of the
                ' 'Công trình' sheet; the cell's value is the one-based item number, hence the
                ' minus one.
                If CT.Formula.StartsWith("'Công trình'!A") Then  'nếu là công tác
                    SttCT = CT.Value - 1
                    c = cHM.CongTacs(SttCT)

                    'giới hạn các nhóm hao phí vật liệu, nhân công, máy
                    Count = 0
                    ' Cumulative upper bounds of the component counter for materials, labour and
                    ' machines; each TongHaoPhi is one less than its group's size, with -1 meaning
                    ' empty. For VL=2, NC=0, May=1 this gives k=3, j=4, i=6, so components 1-3 get
                    ' code 10, component 4 gets 20, components 5-6 get 30, and any further ones
                    ' are skipped.
                    k = c.TongHaoPhiVL + 1
                    j = k + c.TongHaoPhiNC + 1
                    i = j + c.TongHaoPhiMay + 1
                    ' An empty group's bound is zeroed only after the later bounds were computed
                    ' from it, so its range test never matches and the counter falls through to
                    ' the next group.
                    If c.TongHaoPhiVL = -1 Then k = 0
                    If c.TongHaoPhiNC = -1 Then j = 0
                    If c.TongHaoPhiMay = -1 Then i = 0

                    'khối lượng nhóm
                    If NhanKLNhom Then
                        If Not c.Nhom Is Nothing Then
                            ' The group multiplier is the quantity on the group's first row of
                            ' shTL; a zero or blank cell gives 0, which is treated as 1.
                            TL = shTL.Cells(c.Nhom.BD, CotKLCT).Value
                            If TL = 0 Then TL = 1
                        Else
                            TL = 1
                        End If
                    End If

                    ' Row of this work item on the tender sheet, taken from the map supplied
                    ' through NhanDongDuThau.
                    DongDT = DongDuThauHM(iHM).DongDuThau(SttCT)

                    'ngày bắt đầu thi công
                    ngayd = c.NgayDau
                    ' Dates before 1900 are treated as unset by replacing them with
                    ' DateTime.MinValue, which leaves the day count empty.
                    If ngayd <> System.DateTime.MinValue AndAlso ngayd.Year < 1900 Then ngayd = New Date
                    ' ngày kết thúc thi công
                    ngay = c.NgayCuoi
                    If ngay <> System.DateTime.MinValue AndAlso ngay.Year < 1900 Then ngay = New Date

                    'tính số ngày thi công dự kiến 
                    If ngayd <> System.DateTime.MinValue AndAlso ngay <> System.DateTime.MinValue Then
                        ' Whole days between start and end, e.g. 1 March to 11 March gives 10; the
                        ' Double is rounded to Integer.
                        Dim ts As TimeSpan = ngay - ngayd
                        kc = ts.TotalDays
                        songay = kc.ToString
                    Else
                        songay = String.Empty
                    End If

                    ' The work-item quantity comes from the tender sheet times the group factor;
                    ' it also drives every component line that follows until the next work item.
                    KLDongDT = shDuThau.Cells(DongDT, CotKLDT).Value
                    KLDongDT *= TL
                    DGDongDT = shDuThau.Cells(DongDT, CotDGDT).Value
                    ' Prices and amounts are rounded half away from zero to the given number of
                    ' decimals.
                    DGDongDT = Math.Round(DGDongDT, LamTronDG, MidpointRounding.AwayFromZero)
                    TienDongDT = shDuThau.Cells(DongDT, CotTienDT).Value
                    TienDongDT = Math.Round(TienDongDT, LamTronTien, MidpointRounding.AwayFromZero)

                    With c 'lấy mã đơn giá, tên công tác, đơn vị, ký hiệu bản vẽ, ghi chú
                        MaDonGia = .MaDonGia
                        Call ThemNhayKep(MaDonGia)
                        ' Line breaks in the name and unit become '. ' so each record stays on one
                        ' CSV line.
                        TenCongTac = .TenCongTac.Replace(vbCrLf, ". ")
                        Call ThemNhayKep(TenCongTac)
                        DonVi = .DonVi.Replace(vbCrLf, ". ")
                        Call ThemNhayKep(DonVi)
                        ' The drawing symbol and note are read from the row of shTL where the work
                        ' item begins.
                        KyHieuBanVe = shTL.Cells(.BatDau, CotKyHieuCT).Text.Trim()
                        Call ThemNhayKep(KyHieuBanVe)
                        GhiChu = shTL.Cells(.BatDau, CotGhiChuCT).Text.Trim()
                        Call ThemNhayKep(GhiChu)
                    End With

                    'ghi STT, mã số, tên công tác, đơn vị, khối lượng, đơn giá, thành tiền, ngày thi công, ký hiệu bản vẽ, ghi chú
                    SoThuTu = (iHM + 1).ToString & "." & (SttCT + 1).ToString
                    ' STT is category.item, both one-based, so the third item of the first
                    ' category gives 1.3. The coefficient column is left empty on work-item lines.
                    ReportString = SoThuTu & _
                        "," & MaDonGia & "," & TenCongTac & "," & DonVi & "," & Math.Round(KLDongDT, LamTronKL, MidpointRounding.AwayFromZero).ToString.Replace(Phay, Cham) & "," & DGDongDT.ToString.Replace(Phay, Cham) & ",," & TienDongDT.ToString.Replace(Phay, Cham) & "," _
                        & cUtilities.CDateK(ngayd) & "," & songay & "," & _
                        cUtilities.CDateK(ngay) & "," & KyHieuBanVe & "," & GhiChu
                    w.WriteLine(ReportString)

                Else    'hao phí định mức
                    ' Component rows with no code in the material code column are skipped and do
                    ' not advance the counter.
                    MaDonGia = shChietTinh.Cells(iDong, Me.CotMaVT).Text
                    If MaDonGia.Trim = String.Empty Then Continue For
                    Count += 1

                    ' The counter's position decides the component kind code written last on the
                    ' line; rows beyond the machine bound are dropped.
                    If Count <= k Then
                        ddcode = 10
                    ElseIf Count <= j Then
                        ddcode = 20
                    ElseIf Count <= i Then
                        ddcode = 30
                    Else
                        Continue For
                    End If

                    ' HP receives the raw code, before quoting, so LaVatTuKhac below is evaluated
                    ' for this component.
                    HP.MaSo = MaDonGia
                    Call ThemNhayKep(MaDonGia)

                    TenCongTac = shChietTinh.Cells(iDong, Me.CotTen).Text()
                    Call ThemNhayKep(TenCongTac)

                    DonVi = shChietTinh.Cells(iDong, Me.CotDonVi).Text()
                    Call ThemNhayKep(DonVi)

                    ' Norm quantity, unit price and coefficient per unit of the work item; a
                    ' coefficient of 0 counts as 1, and a coefficient of 1 is written as an empty
                    ' field.
                    KLDong = shChietTinh.Cells(iDong, Me.CotDinhMuc).Value
                    DGDong = shChietTinh.Cells(iDong, Me.CotDonGia).Value
                    HeSo = shChietTinh.Cells(iDong, Me.CotHeSo).Value
                    If HeSo = 0 Then HeSo = 1
                    If HeSo <> 1 Then
                        HeSoDG = HeSo.ToString.Replace(Phay, Cham)
                    Else
                        HeSoDG = String.Empty
                    End If

                    ' Component quantity is work quantity times norm, and its amount is quantity
                    ' times price times coefficient: quantity 5, norm 0.2, price 1000 and
                    ' coefficient 1.5 give 1 and 1500.
                    TienDong = KLDongDT * KLDong
                    TienDongDT = TienDong * DGDong * HeSo

                    ' For components that HP flags as LaVatTuKhac, the amount is divided by 100.
                    If HP.LaVatTuKhac Then
                        TienDongDT /= 100
                    End If

                    TienDongDT = Math.Round(TienDongDT, LamTronTien, MidpointRounding.AwayFromZero)

                    'ghi mã số, tên hao phí, đơn vị, khối lượng, đơn giá, hệ số, thành tiền, mã loại hao phí
                    ReportString = _
                        "," & MaDonGia & "," & _
                        TenCongTac & "," & DonVi & "," & _
                        TienDong.ToString.Replace(Phay, Cham) & "," & _
                        DGDong.ToString.Replace(Phay, Cham) & "," & _
                        HeSoDG & "," & TienDongDT.ToString.Replace(Phay, Cham) & "," & ddcode
                    ' Component lines start with an empty STT field and end with the kind code 10,
                    ' 20 or 30; their quantity is written unrounded.
                    w.WriteLine(ReportString)

                End If
            Next
        Next

        ' Shown only when every row was written without error.
        KQ = MessageBox.Show("Đã xuất xong sang tệp Excel dạng CSV", "Thông báo!", _
      MessageBoxButtons.OK, MessageBoxIcon.Information)

L0:
        ' TenTep and the row map are cleared even after success, so the next export needs a new
        ' file name and new NhanDongDuThau calls.
        TenTep = Nothing
        DongDuThauHM = Nothing
        ReportString = Nothing
        SoThuTu = Nothing
        MaDonGia = Nothing
        TenCongTac = Nothing
        DonVi = Nothing
        songay = Nothing
        HeSoDG = Nothing
        HP = Nothing

        c = Nothing
        cHM = Nothing
        CongTrinh = Nothing
        CT = Nothing

        ' The writer is still Nothing if the failure came before it was opened; closing it flushes
        ' the lines written so far.
        If Not w Is Nothing Then
            w.Close()
            w = Nothing
        End If

        ' A nonzero Err.Number means the jump to L0 came from an error; its number and text are
        ' shown, then the error is cleared.
        If Err.Number Then
            KQ = MessageBox.Show("Đã xảy ra lỗi trong quá trình xuất tệp CSV!" & vbCrLf & vbCrLf & "Mã số lỗi: " & Err.Number & vbCrLf & "Nội dung lỗi: " & Err.Description, _
                    "Cảnh báo!", _
                    MessageBoxButtons.OK, MessageBoxIcon.Error)
            Err.Clear()
        End If

    End Sub

    ''' <summary>
    ''' Double quotes become single quotes, and the value is wrapped in double quotes only when it
    ''' holds a comma or a line break: Ống "PVC", D20 becomes "Ống 'PVC', D20".
    ''' </summary>
    Private Sub ThemNhayKep(ByRef Text As String)
        Text = Text.Replace(NhayKep, NhayDon)
        If Text.Contains(Phay) OrElse Text.Contains(vbCr) OrElse Text.Contains(vbLf) Then Text = """" & Text & """"
    End Sub

    ''' <summary>
    ''' Suggests the source name with a .csv suffix and opens a save dialog. The chosen path is
    ''' passed through cUtilities.BoDuoiTep, suffixed .csv and stored; a cancelled dialog leaves an
    ''' empty string.
    ''' </summary>
    Public Sub HoiTenTep(ByRef TenTepGoc As String)
        If TenTepGoc <> String.Empty Then
            TenTep = cUtilities.BoDuoiTep(TenTepGoc) & ".csv"
        Else
            TenTep = String.Empty
        End If
        Dim dlgLuu As New SaveFileDialog
        With dlgLuu
            .Title = "Tên tệp CSV cần ghi"
            .FileName = TenTep
            .Filter = "Tep CSV (*.csv)|*.csv|Tat ca cac tep ( *.* )|*.*"
            KQ = .ShowDialog
            ' Any result other than 1, such as Cancel, leaves TenTep empty.
            If KQ = 1 Then
                TenTep = .FileName
                TenTep = cUtilities.BoDuoiTep(TenTep) & ".csv"
            Else
                TenTep = String.Empty
            End If
        End With
        dlgLuu = Nothing
    End Sub

    ''' <summary>
    ''' Records the tender-row array for one category. Calls must run in category order starting at
    ''' 0: index 0 discards the previous map, and ReDim Preserve grows the array to SttHM while
    ''' keeping earlier entries. The caller's array is stored by reference, not copied.
    ''' </summary>
    Public Sub NhanDongDuThau(ByRef SttHM As Short, ByRef DongDuThau() As Integer)

        If SttHM = 0 Then DongDuThauHM = Nothing
        ReDim Preserve DongDuThauHM(SttHM)
        DongDuThauHM(SttHM).DongDuThau = DongDuThau

    End Sub

End Class
