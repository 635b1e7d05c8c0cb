' Builds a material summary on a Spread SheetView: one block per cHangMuc of CongTrinh, holding a
' three-row title, a column-header row, one row per distinct material, and a total row.
' PhanTichVatTuTheoVatLieu drives the work. For each cHangMuc it calls TongVatLieus to fill
' parallel arrays of distinct materials, then calls CTacTrongTungVLieu once per material to write
' that material's row and its cCongTac detail rows. Row positions carry over from block to block,
' and each block's first and total rows are stored in DongBDHMuc/DongKTHMuc. Cell values are
' mostly spreadsheet formulas, so the sheet recalculates totals. The flags LanDauTien and
' DaTinhToan make the header draw once and the whole analysis run once.
Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.CellType
Imports DtEngine
Public Class MaterialAnalysis
    ''' <summary>
    ''' Column indexes 0 to 10 of every block. The loops "For i = 0 To 10" and the ColumnSpan of 11
    ''' depend on there being exactly eleven columns.
    ''' </summary>
    Private Enum ColumnKind As Short
        Ordinal = 0
        MaterialCode = 1
        MaterialName = 2
        Unit = 3
        KhoiLuong = 4
        DinhMuc = 5
        TongKL = 6
        BasePrice = 7
        AveragePrice = 8
        ChenhLech = 9
        ThanhTien = 10
    End Enum
    ''' <summary>
    ''' Number of rows at the top of each block: three title rows plus the column-header row. The
    ''' header row index is DongTieuDe - 1, so 3 in the first block, and material rows start at
    ''' block start + DongTieuDe.
    ''' </summary>
    Private DongTieuDe As Short = 4
    '
    ' CongTrinh
    '
    Public LanDauTien As Boolean
    Public DaTinhToan As Boolean
    Public DangTinhToan As Boolean
    ''' <summary>
    ''' Decimal places used in Math.Round and in the ROUND formulas for norms, quantities, unit
    ''' prices, row amounts and block totals.
    ''' </summary>
    Public LamTronHaoPhiDinhMuc As Integer = 5
    Public LamTronKhoiLuong As Integer = 4
    Public LamTronDonGia As Integer = 1
    Public LamTronThanhTien As Integer = 1
    Public LamTronTongThanhTien As Integer = 0
    ''' <summary>
    ''' Column reference on the 'Công trình' sheet. Detail rows read their KhoiLuong from it.
    ''' </summary>
    Public CotKhoiLuong As Char
    Private KQ As Integer
    ''' <summary>
    ''' Indexed by cHangMuc position. DongBDHMuc holds the block's first (title) row and DongKTHMuc
    ''' its total row, both 0-based sheet rows.
    ''' </summary>
    Public DongBDHMuc() As Integer
    Public DongKTHMuc() As Integer
    Public TenBang As String = "BẢNG TỔNG HỢP VẬT TƯ"
    Public TenCongTrinh As String
    ''' <summary>
    ''' Parallel arrays indexed by distinct-material position, rebuilt by TongVatLieus for each
    ''' cHangMuc. CTacTrongTungVLieu reads them by the same index.
    ''' </summary>
    Private MaVLieuALL() As String
    Private TenVLieuALL() As String
    Private DonViALL() As String
    Private GiaGocALL() As Double
    Private GiaTBALL() As Double
    Private KLVLieuALL() As Double 'Tổng khối lượng của vật liệu ..
    '
    'Report Object
    '
    Public shTongHopVL As SheetView
    '
    'Cách ghi dữ liệu vào 1 hàng
    '
    Public FontTenBang As Font = New Font("Times New Roman", 14, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
    Public FontCongTrinh As Font = New Font("Arial", 10, FontStyle.Bold)
    Public FontHangMuc As Font = New Font("Arial", 10, FontStyle.Bold)
    Public FontTieuDe As Font = New Font("Arial", 10, FontStyle.Bold)

    Public FontNoiDungVL As Font = New Font("Arial Narrow", 12, FontStyle.Bold)
    Public FontNoiDungCT As Font = New Font("Arial Narrow", 12, FontStyle.Regular)

    Private txtCellType As TextCellType
    ''' <summary>
    ''' Number formats built fresh on each analysis run from the LamTron fields by
    ''' TaoNumberCellType.
    ''' </summary>
    Private nCellTypeTongKL As NumberCellType
    Private nCellTypeDM As NumberCellType
    Private nCellTypeKLCT As NumberCellType
    Private nCellTypeTien As NumberCellType
    Private nCellTypeTongTien As NumberCellType
    Private nCellTypeDonGia As NumberCellType
    Public CongTrinh As cCongTrinh

    Private ErrHdObject As velvaDor.cErrHandler = New velvaDor.cErrHandler

    ''' <summary>
    ''' The result of Contructor is kept in KQ. It only sets the starting flags and the shared
    ''' multiline text cell type.
    ''' </summary>
    Public Sub New()
        KQ = Contructor()
    End Sub

    '
    'Constructor
    '
    Private Function Contructor() As Integer
        Me.LanDauTien = True
        Me.DaTinhToan = False
        Me.DangTinhToan = False
        '
        'The sheet cell type
        '
        Me.txtCellType = New TextCellType()
        Me.txtCellType.Multiline = True
        Me.txtCellType.WordWrap = True
    End Function

    '
    'Destructor
    '
    Public Function Destructor() As Integer
        Me.DongBDHMuc = Nothing
        Me.DongKTHMuc = Nothing
        Me.TenBang = Nothing
        Me.TenCongTrinh = Nothing
        Me.MaVLieuALL = Nothing
        Me.TenVLieuALL = Nothing
        Me.DonViALL = Nothing
        Me.GiaTBALL = Nothing
        Me.GiaGocALL = Nothing
        Me.KLVLieuALL = Nothing
        Me.shTongHopVL = Nothing
        Me.FontTenBang = Nothing
        Me.FontCongTrinh = Nothing
        Me.FontHangMuc = Nothing
        Me.FontTieuDe = Nothing
        Me.FontNoiDungVL = Nothing
        Me.FontNoiDungCT = Nothing
        Me.txtCellType = Nothing
        Me.CongTrinh = Nothing
        Me.nCellTypeTongKL = Nothing
        Me.nCellTypeKLCT = Nothing
        Me.nCellTypeDM = Nothing
        Me.nCellTypeTien = Nothing
        Me.nCellTypeTongTien = Nothing
        Me.nCellTypeDonGia = Nothing
    End Function

    '
    'VeTieuDe
    '
    Private Function VeTieuDeBanDau() As Integer
        Dim i As Integer = 0

        ' Rows 0 to 2. Row 2 (the cHangMuc line) keeps the default vertical alignment.
        Do Until i > 2
            Me.shTongHopVL.Cells(i, 0).CellType = Me.txtCellType
            Me.shTongHopVL.Cells(i, 0).ColumnSpan = 11
            Me.shTongHopVL.Cells(i, 0).HorizontalAlignment = CellHorizontalAlignment.Center
            If i <> 2 Then _
            Me.shTongHopVL.Cells(i, 0).VerticalAlignment = CellVerticalAlignment.Center
            i += 1
        Loop

        Me.shTongHopVL.Cells(0, 0).Font = Me.FontTenBang
        Me.shTongHopVL.Cells(1, 0).Font = Me.FontCongTrinh
        Me.shTongHopVL.Cells(2, 0).Font = Me.FontHangMuc

        Me.shTongHopVL.Cells(0, 0).Value = Me.TenBang
        Me.shTongHopVL.Cells(1, 0).Value = "CÔNG TRÌNH : " & Me.TenCongTrinh

        ' Formats all 11 header cells the same way before the labels are written.
        For i = 0 To 10
            Me.shTongHopVL.Cells(DongTieuDe - 1, i).CellType = Me.txtCellType
            Me.shTongHopVL.Cells(DongTieuDe - 1, i).Font = Me.FontTieuDe
            Me.shTongHopVL.Cells(DongTieuDe - 1, i).HorizontalAlignment = CellHorizontalAlignment.Center
            Me.shTongHopVL.Cells(DongTieuDe - 1, i).VerticalAlignment = CellVerticalAlignment.Center
            Me.shTongHopVL.Cells(DongTieuDe - 1, i).BackColor = System.Drawing.Color.WhiteSmoke
        Next

        Me.shTongHopVL.Cells(DongTieuDe - 1, ColumnKind.Ordinal).Value = "STT"
        Me.shTongHopVL.Cells(DongTieuDe - 1, ColumnKind.MaterialCode).Value = "Mã số"
        Me.shTongHopVL.Cells(DongTieuDe - 1, ColumnKind.MaterialName).Value = "Tên vật liệu"
        Me.shTongHopVL.Cells(DongTieuDe - 1, ColumnKind.Unit).Value = "Đơn vị"
        Me.shTongHopVL.Cells(DongTieuDe - 1, ColumnKind.KhoiLuong).Value = "Khối lượng"
        Me.shTongHopVL.Cells(DongTieuDe - 1, ColumnKind.DinhMuc).Value = "Định mức"
        Me.shTongHopVL.Cells(DongTieuDe - 1, ColumnKind.TongKL).Value = "Tổng K.L"
        Me.shTongHopVL.Cells(DongTieuDe - 1, ColumnKind.BasePrice).Value = "Giá gốc"
        Me.shTongHopVL.Cells(DongTieuDe - 1, ColumnKind.AveragePrice).Value = "Giá TB"
        Me.shTongHopVL.Cells(DongTieuDe - 1, ColumnKind.ChenhLech).Value = "C. lệch"
        Me.shTongHopVL.Cells(DongTieuDe - 1, ColumnKind.ThanhTien).Value = "Thành tiền"
        'resize Rows, Columns , Font
        '
        ' Độ rộng của các cột
        '
        Me.shTongHopVL.Columns(ColumnKind.Ordinal).Width = 40
        Me.shTongHopVL.Columns(ColumnKind.MaterialCode).Width = 70
        Me.shTongHopVL.Columns(ColumnKind.MaterialName).Width = 300
        Me.shTongHopVL.Columns(ColumnKind.Unit).Width = 50
        Me.shTongHopVL.Columns(ColumnKind.KhoiLuong).Width = 90
        Me.shTongHopVL.Columns(ColumnKind.DinhMuc).Width = 80
        Me.shTongHopVL.Columns(ColumnKind.TongKL).Width = 90
        Me.shTongHopVL.Columns(ColumnKind.BasePrice).Width = 80
        Me.shTongHopVL.Columns(ColumnKind.AveragePrice).Width = 80
        Me.shTongHopVL.Columns(ColumnKind.ChenhLech).Width = 70
        Me.shTongHopVL.Columns(ColumnKind.ThanhTien).Width = 93
        '
        ' Độ cao của các dòng
        '
        Me.shTongHopVL.Rows(0).Height = 38
        Me.shTongHopVL.Rows(1).Height = 29
        Me.shTongHopVL.Rows(2).Height = 35
        Me.shTongHopVL.Rows(DongTieuDe - 1).Height = 35
    End Function

    ''' <summary>
    ''' Draws the heading of a later block starting at row TuDong by mirroring the first block's
    ''' rows 0 to 3. It copies their fonts and heights, and it fills the title and header cells with
    ''' formulas that point back at the first block. Editing the first heading therefore updates
    ''' every later one.
    ''' </summary>
    Private Function VeTieuDe(ByVal TuDong As Integer, ByVal TenHangMuc As String) As Boolean
        Dim i As Integer
        For i = 0 To 2
            Me.shTongHopVL.Cells(TuDong + i, 0).CellType = Me.txtCellType
            Me.shTongHopVL.Cells(TuDong + i, 0).ColumnSpan = 11
            Me.shTongHopVL.Cells(TuDong + i, 0).HorizontalAlignment = CellHorizontalAlignment.Center
            ' Uses the font of row i in the first block, so VeTieuDeBanDau must already have
            ' formatted rows 0 to 2.
            Me.shTongHopVL.Cells(TuDong + i, 0).Font = Me.shTongHopVL.Cells(i, 0).Font
            Me.shTongHopVL.Rows(TuDong + i).Height = Me.shTongHopVL.Rows(i).Height
            If i < 2 Then _
            Me.shTongHopVL.Cells(TuDong + i, 0).VerticalAlignment = CellVerticalAlignment.Center
        Next i
        ' Formula of column 0's header label plus a 1-based row number. This makes the copy show
        ' the table name (row 0) and project name (row 1) of the first block.
        Me.shTongHopVL.Cells(TuDong, 0).Formula = Me.shTongHopVL.ColumnHeader.Columns(0).Label & "1"
        Me.shTongHopVL.Cells(TuDong + 1, 0).Formula = Me.shTongHopVL.ColumnHeader.Columns(0).Label & "2"
        Me.shTongHopVL.Cells(TuDong + 2, 0).Value = "HẠNG MỤC : " & TenHangMuc

        ' Row TuDong + 3 is this block's header row (DongTieuDe is 4). It takes the height of row
        ' 3.
        Me.shTongHopVL.Rows(TuDong + 3).Height = Me.shTongHopVL.Rows(3).Height

        For i = 0 To 10

            Me.shTongHopVL.Cells((TuDong + DongTieuDe - 1), i).BackColor = System.Drawing.Color.WhiteSmoke
            Me.shTongHopVL.Cells((TuDong + DongTieuDe - 1), i).Font = Me.shTongHopVL.Cells((DongTieuDe - 1), i).Font
            Me.shTongHopVL.Cells((TuDong + DongTieuDe - 1), i).CellType = Me.txtCellType
            Me.shTongHopVL.Cells((TuDong + DongTieuDe - 1), i).VerticalAlignment = CellVerticalAlignment.Center
            Me.shTongHopVL.Cells((TuDong + DongTieuDe - 1), i).HorizontalAlignment = CellHorizontalAlignment.Center
            ' Each header cell refers to the same column in 1-based row 4, the first block's
            ' header row.
            Me.shTongHopVL.Cells((TuDong + DongTieuDe - 1), i).Formula = Me.shTongHopVL.ColumnHeader.Columns(i).Label & "4"
        Next i
    End Function

    '
    'Phân tích vật tư theo vật liệu
    '
    ' Tim tat ca cac vat lieu co trong hang muc neu trung nhau chi lay 1 cai
    'Return la tong vat lieu
    Private Function TongVatLieus(ByVal HangMuc As cHangMuc) As Integer
        Dim i As Integer
        Dim j As Integer
        Dim vl As DtEngine.cHaoPhiDinhMuc
        Dim TongVL As Integer
        Dim ghinhan As Boolean
        ghinhan = False
        '
        ' Đặt tất cả về rỗng ..
        '
        Erase Me.MaVLieuALL
        Erase Me.TenVLieuALL
        Erase Me.DonViALL
        Erase Me.GiaTBALL
        Erase Me.GiaGocALL
        Erase Me.KLVLieuALL
        ' With -1, the inner loop is skipped for the first material, so that material is always
        ' added.
        TongVL = -1
        '
        'Tong hop tat ca vat lieu
        '
        For i = 0 To HangMuc.TongVatLieu
            vl = HangMuc.VatLieus(i)
            ' Linear search over the materials collected so far. Work grows with the square of the
            ' material count.
            For j = 0 To TongVL
                If vl.MaSo.Trim.ToUpper _
                    = Me.MaVLieuALL(j).Trim.ToUpper _
                    AndAlso vl.TenVatTu.Trim.ToUpper _
                    = Me.TenVLieuALL(j).Trim.ToUpper _
                    AndAlso vl.DonVi.Trim.ToUpper _
                    = Me.DonViALL(j).Trim.ToUpper Then

                    'Neu da co vat lieu nay thi bo di ..
                    ghinhan = True
                    Exit For
                End If
            Next j
            ' The flag is cleared here so that the next material starts unmarked.
            If ghinhan Then
                ghinhan = False
            Else
                'Chua co thi them vao ..
                TongVL = TongVL + 1
                ReDim Preserve Me.MaVLieuALL(TongVL)
                ReDim Preserve Me.TenVLieuALL(TongVL)
                ReDim Preserve Me.DonViALL(TongVL)
                ReDim Preserve Me.GiaTBALL(TongVL)
                ReDim Preserve Me.GiaGocALL(TongVL)
                Me.MaVLieuALL(TongVL) = vl.MaSo
                Me.TenVLieuALL(TongVL) = vl.TenVatTu
                Me.DonViALL(TongVL) = vl.DonVi
                Me.GiaTBALL(TongVL) = vl.DgTB
                Me.GiaGocALL(TongVL) = vl.DgGoc
            End If
        Next
        ' For example, three entries where two match on all three fields give two materials, and
        ' the function returns 1.
        TongVatLieus = TongVL
        vl = Nothing
    End Function

    '
    'Phân chi tiết VT theo vật liệu
    '
    Public Function PhanTichVatTuTheoVatLieu() As Integer
        '
        ' Danh dau de ve tieu de lan dau tien
        '
        On Error GoTo errTrap
        ' Runs the whole analysis, handling each cHangMuc in order. It returns 0 when it succeeds
        ' or when it is skipped, and the error number when it fails. RowIndex, SoDongVL and
        ' DongKetThuc carry row positions from one block to the next, so the blocks sit back to
        ' back.
        Dim CongTac As DtEngine.cCongTac
        Dim vl As DtEngine.cHaoPhiDinhMuc
        Dim HangMuc As cHangMuc
        Dim Ghinhan As Boolean
        Dim ThemTieuDe As Boolean
        Dim dgContent As NumberCellType
        Dim SoCot As Integer
        Dim ExchangeRowCount As Integer
        Dim SoDongVL As Integer
        Dim RowIndex As Integer
        Dim DongKetThuc As Integer
        Dim i As Integer
        Dim j As Integer
        Dim tongVL As Integer

        Ghinhan = True
        ThemTieuDe = False
        ' After a successful run it jumps straight to cleanup. Err.Number is 0 there, so the
        ' function returns 0 without redrawing.
        If DaTinhToan Then GoTo errTrap
        DangTinhToan = True
        '
        'Khởi tạo tất cả các Cell image
        '
        Me.nCellTypeTongKL = Me.TaoNumberCellType(Me.LamTronKhoiLuong, True)
        Me.nCellTypeKLCT = Me.TaoNumberCellType(Me.LamTronKhoiLuong, True)
        Me.nCellTypeDM = Me.TaoNumberCellType(Me.LamTronHaoPhiDinhMuc, True)
        Me.nCellTypeTien = Me.TaoNumberCellType(Me.LamTronThanhTien, True)
        Me.nCellTypeTongTien = Me.TaoNumberCellType(Me.LamTronTongThanhTien, True)
        Me.nCellTypeDonGia = Me.TaoNumberCellType(Me.LamTronDonGia, True)
        dgContent = New NumberCellType
        dgContent = Me.TaoNumberCellType(0, True)

        '
        ' Ve tieu de cho lan dau tien ..
        '
        If Me.LanDauTien = True Then
            ' Only on the first run: it drops the existing columns, then sets at least 11, then
            ' draws the first heading.
            SoCot = Me.shTongHopVL.ColumnCount
            Me.shTongHopVL.ColumnCount = 0
            If SoCot < 11 Then SoCot = 11
            Me.shTongHopVL.ColumnCount = SoCot
            Me.VeTieuDeBanDau()

            Me.shTongHopVL.Cells(DongTieuDe - 3, 0).Text = "CÔNG TRÌNH : " & Me.TenCongTrinh
            Me.LanDauTien = False
        End If
        ' Shrinking the row count to DongTieuDe and restoring it discards everything below the
        ' first header row, so the blocks are written onto empty rows.
        ExchangeRowCount = Me.shTongHopVL.RowCount
        Me.shTongHopVL.RowCount = Me.DongTieuDe
        Me.shTongHopVL.RowCount = ExchangeRowCount
        '
        ' Cho cong trinh
        '
        For i = 0 To CongTrinh.TongHangMuc
            HangMuc = CongTrinh.HangMucs(i)
            ReDim Preserve Me.DongBDHMuc(i)
            ReDim Preserve Me.DongKTHMuc(i)

            '
            ' Tong so vat lieu
            '
            tongVL = Me.TongVatLieus(HangMuc)

            '
            ' Vong lap cho tung hang muc
            '
            Me.DongBDHMuc(i) = DongKetThuc
            ' RowIndex + SoDongVL always equals the next free row. At the first block this is 0 +
            ' 4 + 0 = 4, the first material row. At later blocks RowIndex + 4 + SoDongVL =
            ' DongKetThuc + 4.
            RowIndex = RowIndex + Me.DongTieuDe
            For j = 0 To tongVL
                ' Adds the rows used by the previous material (its row plus its detail rows)
                ' before asking for the next one.
                RowIndex = RowIndex + SoDongVL
                SoDongVL = Me.CTacTrongTungVLieu(RowIndex, j, HangMuc)
            Next j

            ' Example: material rows at 4 (details 5 and 6, returns 3) and 7 (detail 8, returns
            ' 2). RowIndex ends at 7, becomes 8, and DongKetThuc = 8 + 2 = 10. The total goes in
            ' row 9, and the next block starts at 10.
            RowIndex = RowIndex + 1
            'Luu tru vi tri ket thuc
            DongKetThuc = RowIndex + SoDongVL
            '
            ' Dong nay cho phan tong lai vat lieu
            '
            Me.DongKTHMuc(i) = DongKetThuc - 1

            ' The first block reuses the heading from VeTieuDeBanDau and only replaces its
            ' cHangMuc line. Later blocks get a copied heading at their first row.
            If Ghinhan Then
                Me.shTongHopVL.Cells(2, 0).Value = "HẠNG MỤC : " & HangMuc.Ten
                Ghinhan = False
            Else
                Me.VeTieuDe(Me.DongBDHMuc(i), HangMuc.Ten)
            End If

            ' The total row merges the first 7 columns for its label and shows the sum in
            ' ThanhTien.
            Me.shTongHopVL.Cells(DongKetThuc - 1, 0).ColumnSpan = 7
            Me.shTongHopVL.Cells(DongKetThuc - 1, 0).HorizontalAlignment = CellHorizontalAlignment.Right
            Me.shTongHopVL.Cells(DongKetThuc - 1, ColumnKind.ThanhTien).CellType = dgContent

            For j = 0 To 10
                Me.shTongHopVL.Cells(DongKetThuc - 1, j).Font = Me.FontNoiDungVL
                Me.shTongHopVL.Cells(DongKetThuc - 1, j).VerticalAlignment = CellVerticalAlignment.Center
            Next
            Me.shTongHopVL.Cells(DongKetThuc - 1, 0).Text = "TỔNG CỘNG : "

            ' Sums ThanhTien from the first material row (1-based block start + DongTieuDe + 1) to
            ' the row just above the total. In the example above that is 1-based rows 5 to 9. Only
            ' material rows hold ThanhTien formulas.
            Me.shTongHopVL.Cells(DongKetThuc - 1, ColumnKind.ThanhTien).Formula() _
                    = "ROUND(SUM(" & _
                    Me.shTongHopVL.ColumnHeader.Columns(ColumnKind.ThanhTien).Label & _
                    (Me.DongBDHMuc(i) + DongTieuDe + 1) & ":" & _
                    Me.shTongHopVL.ColumnHeader.Columns(ColumnKind.ThanhTien).Label & _
                    (DongKetThuc - 1) & _
                    ")," & LamTronTongThanhTien & _
                    ")"

            '
            'Ke giua bang noi dung vats tu
            '
            Me.KQ = Me.KeDuongVien(Me.DongBDHMuc(i) + DongTieuDe - 1, DongKetThuc - 1)
            ' Borders run from the header row to the total row. Row heights are then fitted, using
            ' the font of the header row's column 1 for the padding.
            TuDongGianDong(Me.shTongHopVL, Me.DongBDHMuc(i) + DongTieuDe - 1, DongKetThuc - 1, Me.shTongHopVL.Cells(Me.DongBDHMuc(i) + DongTieuDe - 1, 1).Font)
        Next i
        ' Set only after every block has been drawn. An error jumps past it, so the next call runs
        ' the analysis again.
        DaTinhToan = True
' Reached on success, on the skip, and on error, so DangTinhToan is always cleared.
errTrap:
        DangTinhToan = False
        dgContent = Nothing
        vl = Nothing
        CongTac = Nothing
        HangMuc = Nothing
        ' Returns the error number and logs it through cErrHandler to "TepTinLoi.text", then
        ' clears Err.
        If Err.Number Then
            PhanTichVatTuTheoVatLieu = Err.Number
            ErrHdObject.pFileName = "TepTinLoi.text"
            ErrHdObject.Trap(Err.Number, Err.Description, "Dßng : " & Erl() & ". Module : cPtvtTheoVL.PhanTichVatTuTheoVatLieu")
            Err.Clear()
        End If
    End Function

    ''' <summary>
    ''' Writes the material row at DongVL for material index STTVLieu. Below it, it writes one
    ''' detail row for each cCongTac of the cHangMuc that uses this material, with ChenhLech holding
    ''' the detail row index. It returns the number of rows used, which is the material row plus the
    ''' detail rows, and the caller advances RowIndex by that amount.
    ''' </summary>
    Private Function CTacTrongTungVLieu(ByVal DongVL As Integer, ByVal STTVLieu As Integer, ByVal HangMuc As cHangMuc) As Integer
        Dim CongTac As DtEngine.cCongTac
        Dim KLVL As Double    'khoi luong vat lieu trong cong tac
        Dim GhiNhan As Boolean
        'Hham de lay khoi luong trong cong trinh ..
        Dim CtLamKhoiLuong As String
        Dim HaoPhiDm As cHaoPhiDinhMuc
        Dim GhiDC, Dc, ChenhLech As Integer
        Dim i As Integer
        Dim j As Integer
        GhiNhan = False
        ' Cross-sheet prefix. Adding a 1-based row number gives a reference to the cCongTac's row
        ' on the 'Công trình' sheet.
        CtLamKhoiLuong = "'Công trình'!" & Me.CotKhoiLuong
        ' Columns 0 to 3 are text. TongKL uses the quantity format, and columns after TongKL use
        ' the money format.
        For i = 0 To 10
            Me.shTongHopVL.Cells(DongVL, i).Font = Me.FontNoiDungVL
            If i <= 3 Then _
            Me.shTongHopVL.Cells(DongVL, i).CellType = Me.txtCellType
            If i = ColumnKind.TongKL Then _
            Me.shTongHopVL.Cells(DongVL, i).CellType = Me.nCellTypeTongKL
            If i > ColumnKind.TongKL Then _
            Me.shTongHopVL.Cells(DongVL, i).CellType = Me.nCellTypeTien
        Next

        '
        'ghi dong thu nhat
        '
        Me.shTongHopVL.Cells(DongVL, ColumnKind.Ordinal).HorizontalAlignment = CellHorizontalAlignment.Center
        Me.shTongHopVL.Cells(DongVL, ColumnKind.Unit).HorizontalAlignment = CellHorizontalAlignment.Center
        Me.shTongHopVL.Cells(DongVL, ColumnKind.Ordinal).Value = STTVLieu + 1
        Me.shTongHopVL.Cells(DongVL, ColumnKind.MaterialCode).Value = Me.MaVLieuALL(STTVLieu)
        Me.shTongHopVL.Cells(DongVL, ColumnKind.MaterialName).Value = Me.TenVLieuALL(STTVLieu)
        Me.shTongHopVL.Cells(DongVL, ColumnKind.Unit).Value = Me.DonViALL(STTVLieu)
        ' Prices are rounded in code, away from zero, to LamTronDonGia places. For example, 12.35
        ' with 1 place becomes 12.4.
        Me.shTongHopVL.Cells(DongVL, ColumnKind.BasePrice).Value = Math.Round(Me.GiaGocALL(STTVLieu), Me.LamTronDonGia, MidpointRounding.AwayFromZero)
        Me.shTongHopVL.Cells(DongVL, ColumnKind.AveragePrice).Value = Math.Round(Me.GiaTBALL(STTVLieu), Me.LamTronDonGia, MidpointRounding.AwayFromZero)
        ' ChenhLech = ROUND(average price - base price). Formula row numbers are 1-based, hence
        ' DongVL + 1.
        Me.shTongHopVL.Cells(DongVL, ColumnKind.ChenhLech).Formula() = _
        "ROUND(" & _
        Me.shTongHopVL.ColumnHeader.Columns(ColumnKind.AveragePrice).Label & (DongVL + 1) & _
        "-" & Me.shTongHopVL.ColumnHeader.Columns(ColumnKind.BasePrice).Label & (DongVL + 1) & _
        "," & Me.LamTronDonGia & _
        ")"

        '
        ' Cong thuc tong khoi luong
        '
        GhiDC = 0

        ' Inclusive loops over the cCongTac list and each cCongTac's HaoPhiVLs.
        For Dc = 0 To HangMuc.TongCongTac
            CongTac = HangMuc.CongTacs(Dc)
            ' A cCongTac that lists the same material more than once gets one detail row, with the
            ' KhoiLuong of those entries added together.
            KLVL = 0
            For j = 0 To CongTac.TongHaoPhiVL
                HaoPhiDm = CongTac.HaoPhiVLs(j)
                If Me.MaVLieuALL(STTVLieu).Trim.ToUpper _
                    = HaoPhiDm.MaSo.Trim.ToUpper _
                    AndAlso Me.TenVLieuALL(STTVLieu).Trim.ToUpper _
                    = HaoPhiDm.TenVatTu.Trim.ToUpper _
                    AndAlso Me.DonViALL(STTVLieu).Trim.ToUpper _
                    = HaoPhiDm.DonVi.Trim.ToUpper Then
                    KLVL += HaoPhiDm.KhoiLuong
                    GhiNhan = True
                End If
            Next j
            ' A detail row is written only when this cCongTac matched the material. GhiDC counts
            ' the rows written so far.
            If GhiNhan Then
                ChenhLech = DongVL + GhiDC + 1
                For i = 0 To 10
                    Me.shTongHopVL.Cells(ChenhLech, i).Font = Me.FontNoiDungCT
                    If i <= 3 Then _
                    Me.shTongHopVL.Cells(ChenhLech, i).CellType = Me.txtCellType
                Next
                Me.shTongHopVL.Cells(ChenhLech, ColumnKind.KhoiLuong).CellType = Me.nCellTypeKLCT
                Me.shTongHopVL.Cells(ChenhLech, ColumnKind.DinhMuc).CellType = Me.nCellTypeDM
                Me.shTongHopVL.Cells(ChenhLech, ColumnKind.TongKL).CellType = Me.nCellTypeTongKL
                Me.shTongHopVL.Cells(ChenhLech, ColumnKind.Unit).HorizontalAlignment = CellHorizontalAlignment.Center
                Me.shTongHopVL.Cells(ChenhLech, ColumnKind.MaterialCode).HorizontalAlignment = CellHorizontalAlignment.Right
                Me.shTongHopVL.Cells(ChenhLech, ColumnKind.MaterialCode).Value = CongTac.MaDonGia
                Me.shTongHopVL.Cells(ChenhLech, ColumnKind.MaterialName).Value = CongTac.TenCongTac
                Me.shTongHopVL.Cells(ChenhLech, ColumnKind.Unit).Value = CongTac.DonVi
                ' KhoiLuong is a live reference to the 'Công trình' sheet row BatDau + 1, which is
                ' 1-based.
                Me.shTongHopVL.Cells(ChenhLech, ColumnKind.KhoiLuong).Formula() = CtLamKhoiLuong & (CongTac.BatDau + 1).ToString
                Me.shTongHopVL.Cells(ChenhLech, ColumnKind.DinhMuc).Value = Math.Round(KLVL, Me.LamTronHaoPhiDinhMuc, MidpointRounding.AwayFromZero)
                ' Detail TongKL = ROUND(KhoiLuong * DinhMuc, LamTronKhoiLuong) on the same row.
                Me.shTongHopVL.Cells(ChenhLech, ColumnKind.TongKL).Formula() = _
                "Round(" & _
                Me.shTongHopVL.ColumnHeader.Columns(ColumnKind.KhoiLuong).Label & (ChenhLech + 1) & _
                "*" & _
                Me.shTongHopVL.ColumnHeader.Columns(ColumnKind.DinhMuc).Label & (ChenhLech + 1) & _
                "," & Me.LamTronKhoiLuong & _
                ")"
                GhiDC = GhiDC + 1
                GhiNhan = False
            End If
        Next

        'Tong hop lai vat tu cua cot Tong khoi luong
        Me.shTongHopVL.Cells(DongVL, ColumnKind.TongKL).Formula() = _
        "ROUND(SUM(" & _
        Me.shTongHopVL.ColumnHeader.Columns(ColumnKind.TongKL).Label & (DongVL + 2) & ":" & _
        Me.shTongHopVL.ColumnHeader.Columns(ColumnKind.TongKL).Label & (DongVL + GhiDC + 1) & ")," & _
        Me.LamTronKhoiLuong & " )"

        ' The TongKL formula just above sums the detail rows, 1-based DongVL + 2 through DongVL +
        ' GhiDC + 1. For example, with DongVL 4 and two detail rows it sums rows 6 to 7. ThanhTien
        ' is ROUND(TongKL * ChenhLech) on the material row.
        Me.shTongHopVL.Cells(DongVL, ColumnKind.ThanhTien).Formula() = _
        "ROUND(" & _
        Me.shTongHopVL.ColumnHeader.Columns(ColumnKind.TongKL).Label & (DongVL + 1) & _
        "*" & _
        Me.shTongHopVL.ColumnHeader.Columns(ColumnKind.ChenhLech).Label & (DongVL + 1) & _
        "," & Me.LamTronThanhTien & " )"
        ' Example: two matching cCongTac rows give 3.
        CTacTrongTungVLieu = GhiDC + 1
        'Giai phong bo nho
        CtLamKhoiLuong = Nothing
        HaoPhiDm = Nothing
        CongTac = Nothing
    End Function

    '
    ' Cách tạo ra các kiểu CellType
    '
    Private Function TaoNumberCellType(ByRef DecimalPlaces As Short, ByRef ShowSeparator As Boolean) As NumberCellType
        ' Builds a number format with the given decimal places and separator flag, a comma as the
        ' decimal mark, and a period as the group mark.
        Dim NumberCellType As NumberCellType = New NumberCellType
        NumberCellType.DecimalPlaces = DecimalPlaces
        NumberCellType.DecimalSeparator = ","
        NumberCellType.Separator = "."
        NumberCellType.WordWrap = True
        NumberCellType.LeadingZero = LeadingZero.Yes
        NumberCellType.FixedPoint = False
        NumberCellType.ShowSeparator = ShowSeparator
        ' Values outside ±999999999999 fall outside the cell type's range.
        NumberCellType.MaximumValue = 999999999999
        NumberCellType.MinimumValue = 0 - 999999999999
        TaoNumberCellType = NumberCellType
    End Function

    ''' <summary>
    ''' One-region overload: draws the region with KeLuoiTieuDe.
    ''' </summary>
    Private Function SetGridBorder( _
                                ByRef TieuDe As cVungDinhDang) _
                            As Integer

        '
        Dim KQ As Integer
        Dim Sheet As SheetView = Me.shTongHopVL

        KQ = TieuDe.KeLuoiTieuDe(Sheet)
        Sheet = Nothing
    End Function

    ''' <summary>
    ''' The Boolean only selects this overload. The region is drawn with KeLuoiNoiDung.
    ''' </summary>
    Private Function SetGridBorder(ByRef NoiDung As cVungDinhDang, _
                                    ByRef DinhDangNoiDung As Boolean) As Integer
        Dim KQ As Integer
        Dim Sheet As SheetView = Me.shTongHopVL
        KQ = NoiDung.KeLuoiNoiDung(Sheet)
        Sheet = Nothing
    End Function

    ''' <summary>
    ''' Two-region overload: draws TieuDe with KeLuoiTieuDe first, then NoiDung with KeLuoiNoiDung.
    ''' </summary>
    Private Function SetGridBorder(ByRef TieuDe As cVungDinhDang, _
                                ByRef NoiDung As cVungDinhDang) _
                            As Integer

        '
        Dim KQ As Integer
        Dim Sheet As SheetView = Me.shTongHopVL
        KQ = TieuDe.KeLuoiTieuDe(Sheet)
        KQ = NoiDung.KeLuoiNoiDung(Sheet)
        Sheet = Nothing
    End Function

    ''' <summary>
    ''' Chooses the border style by the number of rows between DongBD and DongKT, across columns
    ''' CotBD to MaxCol. Row DongKT is always drawn on its own at the end with the one-region
    ''' overload.
    ''' </summary>
    Private Function KeNoiDungVaTieuDe( _
                        ByVal DongBD As Integer, _
                        ByVal CotBD As Integer, _
                        ByVal DongKT As Integer, _
                        ByVal MaxCol As UShort) As Integer
        Dim KQ As Integer
        Dim NoiDung As cVungDinhDang
        Dim TieuDe As cVungDinhDang
        ' Difference of 2: the two rows above DongKT get the one-region (KeLuoiTieuDe) style.
        ' Difference of 3: row DongBD gets the heading style and the rows between get the content
        ' style.
        If DongKT - DongBD = 2 Then
            NoiDung = New cVungDinhDang( _
                                                DongBD, _
                                                CotBD, _
                                                DongKT - 1, _
                                                MaxCol)
            KQ = SetGridBorder(NoiDung)
        ElseIf DongKT - DongBD = 3 Then
            TieuDe = New cVungDinhDang(DongBD, _
                                       CotBD, _
                                       DongBD, _
                                       MaxCol)
            NoiDung = New cVungDinhDang(DongBD + 1, _
                                        CotBD, _
                                        DongKT - 1, _
                                        MaxCol)
            KQ = SetGridBorder(TieuDe)
            KQ = SetGridBorder(NoiDung, True)
        ElseIf DongKT - DongBD > 3 Then
            ' More than 3, for example header 3 and total 9: the heading style covers rows 3 to 4,
            ' and the content style covers rows 4 to 8.
            TieuDe = New cVungDinhDang(DongBD, _
                                       CotBD, _
                                       DongBD + 1, _
                                       MaxCol)
            NoiDung = New cVungDinhDang(DongBD + 1, _
                                        CotBD, _
                                        DongKT - 1, _
                                        MaxCol)
            KQ = SetGridBorder(TieuDe, NoiDung)
        End If
        ' The last row, the block total when called from KeDuongVien, gets its own border.
        NoiDung = New cVungDinhDang( _
                                         DongKT, _
                                         CotBD, _
                                         DongKT, _
                                         MaxCol)
        KQ = SetGridBorder(NoiDung)
        '
        'Giải phóng bộ nhớ ..
        '
        NoiDung = Nothing
        TieuDe = Nothing
    End Function

    ''' <summary>
    ''' Borders one block from its header row DongBD to its total row DongKT, across all 11 columns.
    ''' </summary>
    Private Function KeDuongVien( _
                        ByVal DongBD As Integer, _
                        ByVal DongKT As Integer) As Integer
        Dim CotBD As Integer
        Dim MaxCol As UShort
        CotBD = 0
        ' The enum value 10 is the last column index, so the range covers columns 0 to 10.
        MaxCol = ColumnKind.ThanhTien
        KeNoiDungVaTieuDe(DongBD, _
                                CotBD, _
                                DongKT, _
                                MaxCol)
    End Function

    ''' <summary>
    ''' Sets each row from DongDau to DongCuoi, inclusive, to its preferred height plus padding.
    ''' </summary>
    Public Shared Sub TuDongGianDong(ByRef Sheet As SheetView, ByVal DongDau As Integer, ByVal DongCuoi As Integer, ByRef Font As System.Drawing.Font)
        Dim i As Integer
        Dim mHeight As Double
        For i = DongDau To DongCuoi
            If Not Font Is Nothing Then
                ' The padding is a third of the font size, for example about 3.3 for a 10 pt font.
                ' With no font it is 4.
                mHeight = Sheet.Rows(i).GetPreferredHeight + Font.Size / 3
            Else
                mHeight = Sheet.Rows(i).GetPreferredHeight + 4
            End If
            Sheet.Rows(i).Height = CType(mHeight, Single)
        Next
    End Sub
End Class
