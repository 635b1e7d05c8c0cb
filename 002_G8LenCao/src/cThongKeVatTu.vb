' Builds a printable spreadsheet that totals, for each work category of a project, the materials
' used by the tasks whose price code ends with a marker suffix. ThongKeVatLieuCongTrinh does the
' work: it prepares the sheet, draws the first title block once through TieuDeBanDau, and then
' writes one block per category. Each later block repeats the title through VeTieuDe, gets its
' borders through KeDuongVien and the KeTieuDe/KeNoiDung helpers, and ends with a page break. The
' first and last row of each block are kept in DongBDHMuc and DongKTHMuc, and DaTinhToan stops the
' table from being built a second time.
Option Strict Off
Option Explicit On
Imports FarPoint.Win
Imports FarPoint.Win.Spread
Imports DtEngine

Public Class cThongKeVatTu
    ''' <summary>
    ''' Number of decimal places for the quantities. It sets both the numeric cell format and the
    ''' Round formula written in each quantity cell.
    ''' </summary>
    Public LamTronKhoiLuong As Integer
    ''' <summary>
    ''' True until the first title block (rows 0 to 3) has been drawn. After that the block is only
    ''' used as the template that later blocks copy.
    ''' </summary>
    Public LanDauTien As Boolean = True

    ''' <summary>
    ''' Set only after a run finishes without error. While it is True, ThongKeVatLieuCongTrinh does
    ''' nothing and returns 0.
    ''' </summary>
    Public DaTinhToan As Boolean = False
    ''' <summary>
    ''' True only while ThongKeVatLieuCongTrinh is running. It is reset at the shared exit label
    ''' whether the run succeeds or fails.
    ''' </summary>
    Public DangTinhToan As Boolean = False
    ''' <summary>
    ''' Indexed by category. DongBDHMuc holds the first row of each category's block and DongKTHMuc
    ''' holds its last row.
    ''' </summary>
    Public DongBDHMuc() As Integer
    Public DongKTHMuc() As Integer

    ''' <summary>
    ''' Each block has four heading rows (table title, project, category, column headings) before
    ''' its data rows.
    ''' </summary>
    Private Const SoDongTieuDe As Integer = 4

    ''' <summary>
    ''' Gives names to the column indexes 0 to 4, in the order the headings are written.
    ''' </summary>
    Public Enum ColumnKind
        SeqNo
        MaterialCode
        MaterialName
        Unit
        KhoiLuong
    End Enum


    ' Phong Chu Bai Bang
    Public TenTieuDeBang As String = "BẢNG THỐNG KÊ VẬT LIỆU VẬN CHUYỂN LÊN CAO"
    Public TenCongTrinh As String

    Public FontTenBang As Font
    Public FontCongTrinh As Font
    Public FontHangMuc As Font
    Public FontTieuDe As Font
    Public FontNoiDung As Font

    Private ErrHdObject As New velvaDor.cErrHandler

    Public shtThep As FarPoint.Win.Spread.SheetView

    Private TxtCellType As FarPoint.Win.Spread.CellType.TextCellType

    ''' <summary>
    ''' Price-code suffix that marks a task for counting. It is uppercased before use, and its
    ''' length sets how many trailing characters are compared.
    ''' </summary>
    Public MaNhanBietDV As String = "*"

    Public CongTrinh As cCongTrinh
    ''' <summary>
    ''' Sets every reference field to Nothing. After this the instance can no longer build a table,
    ''' because the sheet, project and cell type references are gone.
    ''' </summary>
    Public Sub Destructor()
        DongBDHMuc = Nothing
        DongKTHMuc = Nothing
        TenTieuDeBang = Nothing
        TenCongTrinh = Nothing

        shtThep = Nothing
        MaNhanBietDV = Nothing
        ErrHdObject = Nothing

        FontTenBang = Nothing
        FontCongTrinh = Nothing
        FontHangMuc = Nothing
        FontTieuDe = Nothing
        FontNoiDung = Nothing

        CongTrinh = Nothing
        TxtCellType = Nothing

    End Sub

    ''' <summary>
    ''' Formats the template block in rows 0 to 3, which VeTieuDe later copies. Fonts are created
    ''' only when the caller has not already assigned them. Rows 0 to 2 are merged across the five
    ''' columns, and row 3 holds the column headings. TxtCellType must already exist, so the
    ''' constructor has to run first.
    ''' </summary>
    Private Sub TieuDeBanDau()
        Dim i As Integer
        ' Khoi tao Font
        If FontTenBang Is Nothing Then FontTenBang = New Font("Times New Roman", 14, FontStyle.Bold, GraphicsUnit.Point)
        If FontCongTrinh Is Nothing Then FontCongTrinh = New Font("Times New Roman", 12, FontStyle.Regular, GraphicsUnit.Point)
        If FontHangMuc Is Nothing Then FontHangMuc = New Font("Times New Roman", 11, FontStyle.Regular, GraphicsUnit.Point)
        If FontTieuDe Is Nothing Then FontTieuDe = New Font("Times New Roman", 10, FontStyle.Bold, GraphicsUnit.Point)
        If FontNoiDung Is Nothing Then FontNoiDung = New Font("Arial Narrow", 11, FontStyle.Regular, GraphicsUnit.Point)


        ' Only the title cell gets its text here. The caller fills the project line in row 1 and
        ' the category line in row 2.
        shtThep.Cells.Get(0, 0).Font = FontTenBang
        For i = 0 To 2
            shtThep.Cells.Get(i, 0).CellType = TxtCellType
            shtThep.Cells.Get(i, 0).ColumnSpan = 5
            shtThep.Cells.Get(i, 0).HorizontalAlignment = CellHorizontalAlignment.Center
        Next

        shtThep.Cells(0, 0).VerticalAlignment = CellVerticalAlignment.Center
        shtThep.Cells(1, 0).VerticalAlignment = CellVerticalAlignment.Center
        shtThep.Cells(2, 0).VerticalAlignment = CellVerticalAlignment.Top

        shtThep.Cells.Get(0, 0).Text = TenTieuDeBang
        shtThep.Cells.Get(1, 0).Font = FontCongTrinh
        shtThep.Cells.Get(2, 0).Font = FontHangMuc

        shtThep.Cells.Get(3, 0).Text = "STT"
        shtThep.Cells.Get(3, 1).Text = "Mã vật liệu"
        shtThep.Cells.Get(3, 2).Text = "Tên vật liệu"
        shtThep.Cells.Get(3, 3).Text = "Đơn vị"
        shtThep.Cells.Get(3, 4).Text = "Khối lượng"

        For i = 0 To 4
            shtThep.Cells.Get(3, i).Font = FontTieuDe
            shtThep.Cells.Get(3, i).HorizontalAlignment = CellHorizontalAlignment.Center
            shtThep.Cells.Get(3, i).VerticalAlignment = CellVerticalAlignment.Center
            shtThep.Cells(3, i).BackColor = Color.WhiteSmoke
        Next

        ' These row heights and column widths set the layout that VeTieuDe copies for every later
        ' block.
        shtThep.Rows.Get(0).Height = 35
        shtThep.Rows.Get(1).Height = 25
        shtThep.Rows.Get(2).Height = 50
        shtThep.Rows.Get(3).Height = 35

        shtThep.Columns.Get(0).Width = 50
        shtThep.Columns.Get(1).Width = 90
        shtThep.Columns.Get(2).Width = 350
        shtThep.Columns.Get(3).Width = 90
        shtThep.Columns.Get(4).Width = 130

    End Sub

    ''' <summary>
    ''' Draws a block's four heading rows starting at row TuDong, copying fonts and row heights from
    ''' template rows 0 to 3. The title, project and column-heading cells get formulas that point
    ''' back to the template cells, so they show the same text. The category row gets its own text.
    ''' </summary>
    Private Function VeTieuDe(ByVal TuDong As Integer, ByVal TenHangMuc As String) As Boolean
        Dim i As Integer
        '----------------------------------------------------------------
        'Mục đích : Đặt các đầu đề bảng
        '----------------------------------------------------------------

        For i = 0 To 2
            shtThep.Cells(TuDong + i, 0).CellType = TxtCellType
            shtThep.Cells(TuDong + i, 0).ColumnSpan = 5
            shtThep.Cells(TuDong + i, 0).HorizontalAlignment = CellHorizontalAlignment.Center
            shtThep.Cells(TuDong + i, 0).Font = shtThep.Cells(i, 0).Font
            shtThep.Rows.Get(TuDong + i).Height = shtThep.Rows.Get(i).Height
        Next

        shtThep.Cells(TuDong, 0).VerticalAlignment = CellVerticalAlignment.Center
        shtThep.Cells(TuDong + 1, 0).VerticalAlignment = CellVerticalAlignment.Center
        shtThep.Cells(TuDong + 2, 0).VerticalAlignment = CellVerticalAlignment.Top

        ' Builds a cell reference from the column header label plus the template row number, so
        ' the cell shows the template's text. For example, if column 0 is labelled A, the formula
        ' is A1.
        shtThep.Cells(TuDong, 0).Formula = shtThep.ColumnHeader.Columns(0).Label & "1"
        shtThep.Cells(TuDong + 1, 0).Formula = shtThep.ColumnHeader.Columns(0).Label & "2"
        shtThep.Cells(TuDong + 2, 0).Value = "HẠNG MỤC : " & TenHangMuc

        shtThep.Rows.Get(TuDong + 3).Height = shtThep.Rows.Get(3).Height
        For i = 0 To 4
            ' Each column heading points to the same column in template row 4 (index 3), so
            ' editing a heading in the first block updates every block.
            shtThep.Cells(TuDong + 3, i).Formula = shtThep.ColumnHeader.Columns(i).Label & "4"
            shtThep.Cells(TuDong + 3, i).BackColor = Color.WhiteSmoke
            shtThep.Cells(TuDong + 3, i).Font = shtThep.Cells(3, i).Font
            shtThep.Cells(TuDong + 3, i).CellType = TxtCellType
            shtThep.Cells(TuDong + 3, i).VerticalAlignment = CellVerticalAlignment.Center
            shtThep.Cells(TuDong + 3, i).HorizontalAlignment = CellHorizontalAlignment.Center

        Next

    End Function

    ''' <summary>
    ''' Returns 0 on success or when the table was already built. On failure it returns the VB error
    ''' number. Blocks are stacked one after another. Worked example: a first category with 3
    ''' materials gets headings in rows 0 to 3, data in rows 4 to 6, and a page break at row 7. The
    ''' next category then starts at row 7.
    ''' </summary>
    Public Function ThongKeVatLieuCongTrinh() As Integer
' Both errors and normal completion reach the same cleanup label, so DangTinhToan is always reset.
On Error GoTo ThongKeMonXacLap_Error

        Dim CongTac As cCongTac
        Dim TongCongTac As Integer
        Dim IndexVT As Integer
        Dim HangMuc As cHangMuc
        Dim TL As Double, HS As Double
        Dim JJ As Integer, KK As Integer, LL As Integer
        Dim KhoiLuong As Double
        Dim MaSo() As String
        Dim HeSo() As Double
        Dim TenVatTu() As String, DonVi() As String
        Dim MaDonGia As String
        Dim DatLen As Boolean
        Dim SoCot As Integer
        Dim DaGhiHangMuc As Integer
        Dim JJSheet As Integer
        Dim NumberCellType20 As FarPoint.Win.Spread.CellType.NumberCellType
        Dim ITem As Integer
        Dim ChuoiSo As String
        Dim TongCongThuc As Integer
        Dim HaoPhiVatLieu As cHaoPhiDinhMuc
        Dim SoHaoPhi As Integer
        Dim TongHaoPhi As Integer
        Dim CongThucBD As Integer

        If Not DaTinhToan Then
            DangTinhToan = True

            MaNhanBietDV = UCase(MaNhanBietDV)
            SoHaoPhi = Len(MaNhanBietDV)

            ' Shrinking the sheet to 5 columns and 4 rows, then restoring the old counts, clears
            ' everything after the template area so a fresh run does not keep old data.
            TongCongThuc = shtThep.ColumnCount
            shtThep.ColumnCount = 5
            shtThep.ColumnCount = TongCongThuc

            JJSheet = shtThep.RowCount
            shtThep.RowCount = 4
            shtThep.RowCount = JJSheet

            ' The template block is drawn only on the first run. Later runs reuse the existing
            ' template rows.
            If LanDauTien Then
                TieuDeBanDau()
                shtThep.Cells(1, 0).Value = "CÔNG TRÌNH : " & TenCongTrinh
                LanDauTien = False
            End If

            NumberCellType20 = New FarPoint.Win.Spread.CellType.NumberCellType
            With Me
                NumberCellType20 = .TaoNumberCellType(CShort(.LamTronKhoiLuong), True)
            End With

            ' Empty arrays to start with. They grow with ReDim Preserve as new materials appear.
            ReDim MaSo(-1)
            ReDim TenVatTu(-1)
            ReDim DonVi(-1)
            ReDim HeSo(-1)

            With CongTrinh
                ' TongHangMuc is used as the last index, so the loop covers categories 0 through
                ' TongHangMuc.
                For JJ = 0 To .TongHangMuc
                    ' The row-tracking arrays grow by one slot per category, keeping the values
                    ' already stored.
                    ReDim Preserve DongBDHMuc(JJ)
                    ReDim Preserve DongKTHMuc(JJ)
                    HangMuc = .HangMucs(CShort(JJ))
                    ' The material list restarts for each category. TongHaoPhi is the last used
                    ' index, and the arrays are cut back when the first new material is added.
                    TongHaoPhi = -1
                    For KK = 0 To HangMuc.TongCongTac
                        CongTac = HangMuc.CongTacs(KK)
                        MaDonGia = CongTac.MaDonGia
                        ' Val turns a blank or non-numeric factor into 0, which is then treated as
                        ' 1 so the quantity is not wiped out.
                        HS = Val(CongTac.HsVl)
                        If HS = 0 Then HS = 1

                        KhoiLuong = Val(CongTac.KhoiLuong) * HS
                        ' Compares the last Len(MaNhanBietDV) characters, ignoring case. With the
                        ' marker "*", only price codes ending in * are counted, and other tasks
                        ' add nothing.
                        If UCase(Microsoft.VisualBasic.Right(MaDonGia, SoHaoPhi)) = MaNhanBietDV Then
                            For LL = 0 To CongTac.TongHaoPhiVL
                                HaoPhiVatLieu = CongTac.HaoPhiVLs(CShort(LL))
                                DatLen = False
                                ' Two entries are the same material only if code, name and unit
                                ' all match after trimming and uppercasing. A difference in any
                                ' one of them starts a new row.
                                For IndexVT = 0 To TongHaoPhi
                                    If Trim(UCase(HaoPhiVatLieu.MaSo)) = Trim(UCase(MaSo(IndexVT))) Then
                                        If Trim(UCase(HaoPhiVatLieu.TenVatTu)) = Trim(UCase(TenVatTu(IndexVT))) Then
                                            If Trim(UCase(HaoPhiVatLieu.DonVi)) = Trim(UCase(DonVi(IndexVT))) Then
                                                DatLen = True
                                                Exit For
                                            End If
                                        End If
                                    End If
                                Next

                                If DatLen Then
                                    'Tim duoc ma,Nang tong khoi luong len
                                    TL = HaoPhiVatLieu.HeSo
                                    If TL = 0 Then TL = 1
                                    ' Adds to the existing row. The amount is material quantity
                                    ' times factor (0 becomes 1) times task quantity. Example:
                                    ' task 2 with factor 1.5 gives 3. A material quantity of 0.5
                                    ' with factor 0 then adds 1.5.
                                    HeSo(IndexVT) = Val(HeSo(IndexVT)) + Val(HaoPhiVatLieu.KhoiLuong) * Val(TL) * Val(KhoiLuong)
                                    DatLen = False
                                Else
                                    ' New material: the last index moves up by one and all four
                                    ' arrays grow together, so the same index always refers to the
                                    ' same material.
                                    TongHaoPhi = TongHaoPhi + 1
                                    'Them ma moi
                                    ReDim Preserve MaSo(TongHaoPhi)
                                    ReDim Preserve TenVatTu(TongHaoPhi)
                                    ReDim Preserve DonVi(TongHaoPhi)
                                    ReDim Preserve HeSo(TongHaoPhi)

                                    MaSo(TongHaoPhi) = HaoPhiVatLieu.MaSo
                                    TenVatTu(TongHaoPhi) = HaoPhiVatLieu.TenVatTu
                                    DonVi(TongHaoPhi) = HaoPhiVatLieu.DonVi

                                    TL = HaoPhiVatLieu.HeSo
                                    If TL = 0 Then TL = 1

                                    HeSo(TongHaoPhi) = Val(HaoPhiVatLieu.KhoiLuong) * Val(TL) * Val(KhoiLuong)
                                End If
                            Next
                        End If

                    Next

                    ' The previous block's height is added to get this block's first row. Both
                    ' values start at 0, so the first block starts at row 0.
                    CongThucBD = CongThucBD + TongCongTac
                    DongBDHMuc(JJ) = CongThucBD
                    ' A category with no counted materials still gets a block with 5 empty data
                    ' rows.
                    If TongHaoPhi = -1 Then
                        SoCot = 5
                    Else
                        SoCot = TongHaoPhi + 1
                        'Ve bang du lieu
                        For KK = 0 To TongHaoPhi
                            ' Data rows start right after the four heading rows of this block.
                            ITem = CongThucBD + 4 + KK
                            For LL = 0 To 4
                                shtThep.Cells(ITem, LL).Font = FontNoiDung

                                If LL <> 4 Or LL <> 0 Then
                                    shtThep.Cells(ITem, LL).CellType = TxtCellType
                                End If
                                ' Material names and quantities keep their default alignment. The
                                ' other columns are centered.
                                Select Case LL
                                    Case ColumnKind.MaterialName
                                    Case ColumnKind.KhoiLuong
                                    Case Else
                                        shtThep.Cells(ITem, LL).HorizontalAlignment = CellHorizontalAlignment.Center
                                End Select

                            Next
                            ' The quantity column uses the numeric format with LamTronKhoiLuong
                            ' decimals, replacing the text type set just above.
                            shtThep.Cells(ITem, 4).CellType = NumberCellType20
                            shtThep.Cells(ITem, 0).Value = KK + 1
                            shtThep.Cells(ITem, 1).Value = MaSo(KK)
                            shtThep.Cells(ITem, 2).Value = TenVatTu(KK)
                            shtThep.Cells(ITem, 3).Value = DonVi(KK)

                            ' CStr follows the current culture, so a comma decimal is changed to a
                            ' point for the formula. For example, 12,3456 with 2 decimals becomes
                            ' Round(12.3456,2).
                            ChuoiSo = CStr(HeSo(KK))
                            ChuoiSo = Replace(ChuoiSo, ",", ".")
                            shtThep.Cells(ITem, 4).Formula = "Round(" & ChuoiSo & "," & CStr(LamTronKhoiLuong) & ")"
                        Next
                    End If

                    ' Block height is the data rows plus the four heading rows. The next block's
                    ' start row is moved on by this amount.
                    TongCongTac = SoCot + SoDongTieuDe
                    ' The first category writes into the template's category row. Every later
                    ' category first draws a copy of the headings at its own start row.
                    If DaGhiHangMuc = 0 Then
                        shtThep.Cells(2, 0).Value = "HẠNG MỤC : " & HangMuc.Ten
                        DaGhiHangMuc = 1
                    Else
                        VeTieuDe(CongThucBD, HangMuc.Ten)
                    End If
                    ITem = CongThucBD + TongCongTac
                    DongKTHMuc(JJ) = ITem - 1

                    ' Borders run from the column-heading row to the block's last row, and both
                    ' title and content styles are applied.
                    KeDuongVien(CongThucBD + 3, ITem - 1, True, True)
                    'And Then sua tat ca nhung dong co chiu cao khong phu hop.
                    Call MaterialAnalysis.TuDongGianDong(shtThep, CongThucBD + 3, ITem - 1, shtThep.Cells(CongThucBD + 3, 1).Font)
                    ' The page break is placed on the first row after this block, so each category
                    ' prints on its own page.
                    shtThep.Rows.Get(ITem).PageBreak = True

                Next

            End With
            ' Set only when the run finishes normally. After an error, a later call will try the
            ' full build again.
            DaTinhToan = True
        End If

ThongKeMonXacLap_Error:
        DangTinhToan = False
        ChuoiSo = Nothing
        MaDonGia = Nothing
        MaSo = Nothing
        TenVatTu = Nothing
        DonVi = Nothing
        HeSo = Nothing
        NumberCellType20 = Nothing
        HaoPhiVatLieu = Nothing
        CongTac = Nothing
        HangMuc = Nothing

        ' Error path: returns the error number, logs it with its location and the module name,
        ' then clears the error so the caller only sees the return code.
        If Err.Number <> 0 Then
            ThongKeVatLieuCongTrinh = Err.Number
            ErrHdObject.pFileName = "TepTinLoi.text"
            ErrHdObject.Trap(Err.Number, Err.Description, "Dòng : " & Erl() & ". Module : cThongKeVatTu.ThongKeVatLieuCongTrinh")
            Err.Clear()
        End If
    End Function

    ''' <summary>
    ''' Builds the quantity cell format. It uses a comma as the decimal separator and a point as the
    ''' digit-group separator, and values are limited to plus or minus 999999999999.
    ''' </summary>
    Private Function TaoNumberCellType(ByRef DecimalPlaces As Short, ByRef ShowSeparator As Boolean) As FarPoint.Win.Spread.CellType.NumberCellType
        Dim Character As New FarPoint.Win.Spread.CellType.NumberCellType
        With Character
            .DecimalPlaces = CInt(DecimalPlaces)
            .DecimalSeparator = ","
            .Separator = "."
            .WordWrap = True
            .LeadingZero = CellType.LeadingZero.No
            .FixedPoint = False
            .ShowSeparator = ShowSeparator
            .MaximumValue = 999999999999
            .MinimumValue = -999999999999
        End With
        TaoNumberCellType = Character
    End Function

    ''' <summary>
    ''' Applies the title grid of the given region to the sheet.
    ''' </summary>
    Private Function SetGridBorder(ByRef G1 As FarPoint.Win.Spread.SheetView, ByRef TieuDe As cVungDinhDang) As Integer
        Dim DialogTitle As Integer

        With G1

            DialogTitle = TieuDe.KeLuoiTieuDe(G1)

        End With
    End Function

    ''' <summary>
    ''' Applies the content grid. The Boolean argument only picks this overload; its value is not
    ''' used.
    ''' </summary>
    Private Function SetGridBorder(ByRef G1 As FarPoint.Win.Spread.SheetView, ByRef NoiDung As cVungDinhDang, ByRef DinhDangNoiDung As Boolean) As Integer
        Dim DialogDetails As Integer

        With G1

            DialogDetails = NoiDung.KeLuoiNoiDung(G1)

        End With
    End Function

    ''' <summary>
    ''' Applies the title grid for one region and then the content grid for the other.
    ''' </summary>
    Private Function SetGridBorder(ByRef G1 As FarPoint.Win.Spread.SheetView, ByRef TieuDe As cVungDinhDang, ByRef NoiDung As cVungDinhDang) As Integer

        Dim DialogTitle As Integer
        Dim DialogDetails As Integer

        With G1

            DialogTitle = TieuDe.KeLuoiTieuDe(G1)
            DialogDetails = NoiDung.KeLuoiNoiDung(G1)

        End With
    End Function


    ''' <summary>
    ''' Draws a title grid over the given rows. Nothing is drawn when the end row comes before the
    ''' start row.
    ''' </summary>
    Private Function KeTieuDe(ByVal DongBD As Integer, ByVal CotBD As Integer, ByVal DongKT As Integer, ByVal MaxCol As UInt16) As Integer
        Dim SoDong As Integer
        Dim ErrValue As Integer
        Dim TieuDe As cVungDinhDang

        TieuDe = New cVungDinhDang(DongBD, CotBD, DongKT, MaxCol)

        SoDong = DongKT - DongBD
        If SoDong < 0 Then Exit Function
        ErrValue = SetGridBorder(shtThep, TieuDe)

    End Function

    ''' <summary>
    ''' A one-row span goes through the two-argument overload, which uses the title grid. Two or
    ''' more rows use the content grid. A span of zero or less draws nothing.
    ''' </summary>
    Private Function KeNoiDung(ByVal DongBD As Integer, ByVal CotBD As Integer, ByVal DongKT As Integer, ByVal MaxCol As UInt16) As Integer
        Dim SoDong As Integer
        Dim NoiDung As cVungDinhDang
        Dim ErrValue As Integer


        SoDong = DongKT - DongBD
        'Chi viet duong viec ke duong vien cho chi tieu neu co tu hai chi tieu tro len.
        If SoDong = 1 Then
            NoiDung = New cVungDinhDang(DongBD, CotBD, DongKT, MaxCol)
            ErrValue = SetGridBorder(shtThep, NoiDung)
        ElseIf SoDong > 1 Then
            NoiDung = New cVungDinhDang(DongBD, CotBD, DongKT, MaxCol)
            ErrValue = SetGridBorder(shtThep, NoiDung, True)
        End If

    End Function

    Private Function KeNoiDungVaTieuDe(ByVal DongBD As Integer, ByVal CotBD As Integer, ByVal DongKT As Integer, ByVal MaxCol As UInt16) As Integer
        Dim SoDong As Integer
        Dim TieuDe As cVungDinhDang
        Dim NoiDung As cVungDinhDang
        Dim ErrValue As Integer


        SoDong = DongKT - DongBD
        'Chi viet duong viec ke duong vien cho chi tieu neu co tu hai chi tieu tro len.
        If SoDong = 1 Then
            NoiDung = New cVungDinhDang(DongBD, CotBD, DongKT, MaxCol)
            ErrValue = SetGridBorder(shtThep, NoiDung)
        ElseIf SoDong > 1 Then
            ' The first row of the span gets the title grid, and the content grid starts on that
            ' same row and runs to the end. Example: rows 3 to 6 give a title span of 3 to 4 and a
            ' content span of 4 to 6.
            TieuDe = New cVungDinhDang(DongBD, CotBD, DongBD + 1, MaxCol)
            NoiDung = New cVungDinhDang(DongBD + 1, CotBD, DongKT, MaxCol)
            ErrValue = SetGridBorder(shtThep, TieuDe, NoiDung)
        End If

    End Function

    ''' <summary>
    ''' Borders always cover columns 0 to 4. The two flags pick title only, content only or both,
    ''' and when both are False nothing is drawn.
    ''' </summary>
    Private Function KeDuongVien(ByVal DongBD As Integer, ByVal DongKT As Integer, ByVal blnKeTieuDe As Boolean, ByVal blnKeNoiDung As Boolean) As Integer

        Const CotBD = 0
        Const MaxCol = 4
        If blnKeTieuDe And Not blnKeNoiDung Then
            KeTieuDe(DongBD, CotBD, DongKT, MaxCol)
        ElseIf Not blnKeTieuDe And blnKeNoiDung Then
            KeNoiDung(DongBD, CotBD, DongKT, MaxCol)
        ElseIf blnKeTieuDe And blnKeNoiDung Then
            KeNoiDungVaTieuDe(DongBD, CotBD, DongKT, MaxCol)
        End If
    End Function

    Public Sub New()

        ' One shared multiline, word-wrapping text cell type, created here because every text cell
        ' in the sheet uses it.
        TxtCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        TxtCellType.Multiline = True
        TxtCellType.WordWrap = True

    End Sub
End Class
