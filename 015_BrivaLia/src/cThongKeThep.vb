' Builds a steel quantity table on a FarPoint Spread sheet. For every work item of the project, it
' sums the component masses for each bar diameter, using only descriptions that start with that
' diameter. It then writes one row per diameter, with formulas that derive length and bar count
' from the mass. The diameter list comes from cDocFile, which reads DKThep.bin from DuongDan and
' creates the file with defaults when it is absent. TieuDeBanDau must lay out the first four
' header rows before ThongKeThep runs, because the header of every later item block copies fonts,
' heights and formulas from those rows. ThongKeThep stacks the item blocks down the sheet, records
' each block's first and last row, draws borders through KeDuongVien, and runs again whenever the
' unit combo box changes.
Imports System.Drawing
Imports System.Windows.Forms
Imports FarPoint.Win
Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.CellType
Imports DtEngine
Imports velvaDor

Public Class cThongKeThep
    ''' <summary>
    ''' Number of header rows at the top of each item block: three title rows and one column-title
    ''' row. Data rows start right after them.
    ''' </summary>
    Private TieuDe As Integer = 4
    ''' <summary>
    ''' Column indexes of the table; the code below uses the literal numbers 0 to 4 in this same
    ''' order.
    ''' </summary>
    Public Enum clnCot
        STT = 0
        DuongKinh = 1
        KhoiLuong = 2
        ChieuDai = 3
        SoThanh = 4
    End Enum
    ''' <summary>
    ''' First (title) row and last row of each work item's block, indexed like CongTrinh.HangMucs
    ''' and filled by ThongKeThep.
    ''' </summary>
    Public DongBDHMuc() As Integer
    Public DongKTHMuc() As Integer
    ''' <summary>
    ''' Its text picks the unit: the first item gives a tonnes header, the second gives kilograms.
    ''' Changing the selection recomputes the table.
    ''' </summary>
    Public WithEvents cmbDonVi As ComboBox
    Public CongTrinh As DtEngine.cCongTrinh
    Private TenCT As String = String.Empty
    Public TenTieuDeBang As String = "BẢNG THỐNG KÊ THÉP HẠNG MỤC CÔNG TRÌNH"
    Private shtThep As SheetView
    Private ErrHdObject As New cErrHandler
    Private DonVi As String
    Private DonViCongTac As String
    ''' <summary>
    ''' Folder holding DKThep.bin, the diameter list read by cDocFile.
    ''' </summary>
    Public DuongDan As String
    ''' <summary>
    ''' DaTinhToan becomes True only after a run ends without error; DangTinhToan is True only while
    ''' ThongKeThep is running.
    ''' </summary>
    Public DaTinhToan As Boolean = False
    Public DangTinhToan As Boolean = False
    ''' <summary>
    ''' Becomes False after the first successful run, so later runs clear the old data rows first.
    ''' </summary>
    Private LanDauTien As Boolean = True
    Private fontBangTKT As Font
    Private fontCT As Font
    Private fontHM As Font
    Private fontTD As Font
    Private fontND As Font
    ''' <summary>
    ''' One shared text cell type: VeTieuDe makes it multiline and wrapping and assigns it to the
    ''' title and column-title cells of every block after the first.
    ''' </summary>
    Private TxtCellType As New TextCellType

    ''' <summary>
    ''' Drops the references to the arrays, fonts and project; the sheet, the combo box and DuongDan
    ''' are left as they are.
    ''' </summary>
    Public Sub Destructor()
        DongBDHMuc = Nothing
        DongKTHMuc = Nothing
        TxtCellType = Nothing
        ErrHdObject = Nothing
        DonVi = Nothing
        CongTrinh = Nothing
        TenCT = Nothing
        fontBangTKT = Nothing
        fontCT = Nothing
        fontHM = Nothing
        fontTD = Nothing
        fontND = Nothing
    End Sub
    ''' <summary>
    ''' Set these fonts before calling TieuDeBanDau; any font still Nothing at that point gets a
    ''' default there.
    ''' </summary>
    Public Property FontBangTKThep() As Font
        Get
            Return fontBangTKT
        End Get
        Set(ByVal Value As Font)
            fontBangTKT = Value
        End Set
    End Property
    Public Property FontCongTrinh() As Font
        Get
            Return fontCT
        End Get
        Set(ByVal Value As Font)
            fontCT = Value
        End Set
    End Property
    Public Property FontHangMuc() As Font
        Get
            Return fontHM
        End Get
        Set(ByVal Value As Font)
            fontHM = Value
        End Set
    End Property
    Public Property FontTieuDe() As Font
        Get
            Return fontTD
        End Get
        Set(ByVal Value As Font)
            fontTD = Value
        End Set
    End Property
    Public Property FontNoiDung() As Font
        Get
            Return fontND
        End Get
        Set(ByVal Value As Font)
            fontND = Value
        End Set
    End Property
    Public Property TenCongTrinh() As String
        Get
            Return TenCT
        End Get
        Set(ByVal Value As String)
            TenCT = Value
        End Set
    End Property
    Public Property shtThongKeThep() As SheetView
        Get
            Return Me.shtThep
        End Get
        Set(ByVal Value As SheetView)
            Me.shtThep = Value
        End Set
    End Property
    ''' <summary>
    ''' Recomputes with the new unit; the returned error flag is not looked at here.
    ''' </summary>
    Private Sub cmbDonVi_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbDonVi.SelectedIndexChanged
        ThongKeThep()
    End Sub

    ''' <summary>
    ''' Returns True when an error was trapped and logged, False on success; DaTinhToan reports the
    ''' same result to outside code.
    ''' </summary>
    Public Function ThongKeThep() As Boolean
        Dim TongSoThanh As Integer
        Dim DongTemp As Integer
        Dim SoThanh As Integer
        Dim blnLoi As Boolean

        On Error GoTo ErrHandler
        DangTinhToan = True
        DaTinhToan = False
        Me.DonVi = cmbDonVi.Text.Trim
        Dim mCongTac As DtEngine.cCongTac
        Dim mDienGiai As DtEngine.cDienGiaiKhoiLuong
        Dim mDocFile As cDocFile
        Dim STT As Integer
        Dim KhoiLuong As Double
        Dim DaMoDong As Boolean
        Dim i As Integer
        Dim mHangMuc As cHangMuc
        Dim HangMuc As Integer
        Dim TongCongTac As Integer
        Dim DienGiai As Integer
        Dim Duongkinh As Integer
        Dim NumberCellTypeInt As NumberCellType
        Dim NumberCellTypeDouble As NumberCellType
        Dim TenFile As String = Me.DuongDan & "\DKThep.bin"
        mDocFile = New cDocFile(TenFile)
        ' On reruns, shrinking RowCount to the four header rows and then restoring it drops every
        ' row below the header and re-adds them empty. This keeps rows from a longer previous
        ' table from surviving.
        If LanDauTien = False Then
            Dim SoDong As Double = shtThep.RowCount
            shtThep.RowCount = Me.TieuDe
            shtThep.RowCount = SoDong
        End If

        ' Integer format for the mass and bar-count cells, one decimal place for length.
        NumberCellTypeInt = TaoNumberCellType(0, True)
        NumberCellTypeDouble = TaoNumberCellType(1, True)
        For HangMuc = 0 To Me.CongTrinh.TongHangMuc
            ReDim Preserve Me.DongBDHMuc(HangMuc)
            ReDim Preserve Me.DongKTHMuc(HangMuc)
            mHangMuc = Me.CongTrinh.HangMucs(HangMuc)
            ' SoThanh still holds the previous block's row count, so DongTemp becomes this block's
            ' first row. Example: item 0 with three diameters uses rows 0–6 (SoThanh 7), so item 1
            ' starts at row 7.
            DongTemp += SoThanh
            ' Only the first item reuses rows 0–3 laid out by TieuDeBanDau; each later item gets a
            ' copy of that header, built by VeTieuDe at DongTemp.
            If TongSoThanh = 0 Then
                Me.shtThep.Cells.Get(1, 0).Value = "CÔNG TRÌNH : " & Me.TenCT
                Me.shtThep.Cells.Get(2, 0).Value = "HẠNG MỤC : " & mHangMuc.Ten
                If UCase(DonVi) = UCase(cmbDonVi.Items(0)) Then shtThep.Cells(3, 2).Text = "Khối lượng (Tấn)"
                If UCase(DonVi) = UCase(Me.cmbDonVi.Items(1)) Then shtThep.Cells(3, 2).Text = "Khối lượng (Kg)"
            Else
                VeTieuDe(DongTemp, mHangMuc.Ten)
            End If
            TongSoThanh += 1
            ' Row count of this block: it starts at the four header rows and grows by one for each
            ' diameter with at least one match.
            SoThanh = TieuDe
            STT = 0

            ' Diameters are visited in file order, so STT numbering follows DKThep.bin, and a
            ' diameter with no matching description gets no row.
            For Duongkinh = 0 To mDocFile.TongDuongKinh
                ' Mass is summed in kilograms over all tasks of the item for this one diameter.
                KhoiLuong = 0
                DaMoDong = False
                For TongCongTac = 0 To mHangMuc.TongCongTac
                    mCongTac = mHangMuc.CongTacs(TongCongTac)
                    If IsNumeric(mDocFile.DuongKinhs(Duongkinh).ToString) AndAlso
                        CDbl(mDocFile.DuongKinhs(Duongkinh).ToString) > 0 Then
                        For DienGiai = 0 To mCongTac.TongDienGiai
                            mDienGiai = mCongTac.DienGiais(DienGiai)
                            ' A task without a unit falls into the non-KG branch below.
                            If mCongTac.DonVi Is Nothing Then
                                DonViCongTac = String.Empty
                            Else
                                DonViCongTac = mCongTac.DonVi
                            End If
                            If Not mDienGiai Is Nothing Then
                                ' LayDuongKinh returns -1 for any description not of the form
                                ' D<number>, and -1 never equals a file diameter because cDocFile
                                ' keeps only positive values.
                                If mDocFile.DuongKinhs(Duongkinh).ToString = LayDuongKinh(mDienGiai.DienGiai).ToString Then
                                    ' A new row is opened and numbered only for this
                                    ' diameter's first match. Later matches
                                    ' rewrite the same row with the growing total.
                                    If Not DaMoDong Then
                                        SoThanh += 1
                                        STT += 1
                                        DaMoDong = True
                                    End If
                                    ' Task masses in KG are added as they are; any other unit is
                                    ' multiplied by 1000, treating the value as tonnes.
                                    If UCase(DonViCongTac) = "KG" Then
                                        KhoiLuong += mDienGiai.KhoiLuongCauKien(4)
                                    Else
                                        KhoiLuong += mDienGiai.KhoiLuongCauKien(4) * 1000
                                    End If
                                    ' Row index = block start + four header rows + STT − 1, so
                                    ' item 0 with STT 1 lands on row 4. Formatting and values are
                                    ' rewritten for every matching description, so only the final
                                    ' total remains.
                                    For i = 0 To 4
                                        shtThep.Cells(DongTemp + Me.TieuDe + STT - 1, i).Font = Me.fontND
                                    Next
                                    shtThep.Cells(DongTemp + Me.TieuDe + STT - 1, 0).HorizontalAlignment = CellHorizontalAlignment.Center
                                    shtThep.Cells(DongTemp + Me.TieuDe + STT - 1, 1).HorizontalAlignment = CellHorizontalAlignment.Center
                                    shtThep.Cells(DongTemp + Me.TieuDe + STT - 1, 2).CellType = NumberCellTypeInt
                                    shtThep.Cells(DongTemp + Me.TieuDe + STT - 1, 3).CellType = NumberCellTypeDouble
                                    shtThep.Cells(DongTemp + Me.TieuDe + STT - 1, 4).CellType = NumberCellTypeInt
                                    shtThep.Cells(DongTemp + Me.TieuDe + STT - 1, 0).Value = STT
                                    shtThep.Cells(DongTemp + Me.TieuDe + STT - 1, 1).Value = mDocFile.DuongKinhs(Duongkinh)

                                    ' The formulas use 1-based A1 references, hence DongTemp + 4 +
                                    ' STT for the same row (sheet row 4 is C5). Length in metres
                                    ' is mass divided by mass per metre: 7850 per cubic metre
                                    ' times the bar area π·d²/4, with d converted from mm to m.
                                    ' Example: d = 10 and 61.65 kg gives 61.65 / 0.6165 ≈ 100.0 m.
                                    If DonVi = cmbDonVi.Items(1) Then
                                        shtThep.Cells(DongTemp + Me.TieuDe + STT - 1, 2).Value = KhoiLuong
                                        shtThep.Cells(DongTemp + Me.TieuDe + STT - 1, 3).Formula = " ROUND(C" & DongTemp + 4 + STT & "/(7850*3.14159*(B" & DongTemp + 4 + STT & "/1000)^2/4),1)"
                                    Else
                                        shtThep.Cells(DongTemp + Me.TieuDe + STT - 1, 2).Value = KhoiLuong / 1000
                                        shtThep.Cells(DongTemp + Me.TieuDe + STT - 1, 3).Formula = " ROUND(C" & DongTemp + Me.TieuDe + STT & "/(7850/1000*3.14159*(B" & DongTemp + 4 + STT & "/1000)^2/4),1)"
                                    End If
                                    ' Bar count is the length divided by 11.7 m, rounded to whole
                                    ' bars; 100 m gives 100 / 11.7 ≈ 8.55, shown as 9.
                                    shtThep.Cells(DongTemp + Me.TieuDe + STT - 1, 4).Formula = " ROUND(D" & DongTemp + Me.TieuDe + STT & "/11.7 ,0)"
                                End If
                            End If
                        Next
                    End If
                Next
            Next
            ' An item with no diameter rows still reserves five empty rows below its header,
            ' giving a nine-row block.
            If SoThanh <= Me.TieuDe Then SoThanh = Me.TieuDe + 5
            Me.DongBDHMuc(HangMuc) = DongTemp
            ' Last row of the block; item 0 with three diameters ends at row 6.
            Me.DongKTHMuc(HangMuc) = SoThanh + DongTemp - 1
            ' Borders run from the column-title row to the last row, with the column-title row
            ' drawn as header.
            KeDuongVien(DongTemp + Me.TieuDe - 1, SoThanh + DongTemp - 1, True, True)
            ' The page break sits on the next block's first row, so each item starts a new printed
            ' page.
            shtThep.Rows(SoThanh + DongTemp).PageBreak = True
        Next

        ' Reached only when no error jumped out of the loop. The label below is also the normal
        ' exit, so the cleanup runs on both paths.
        LanDauTien = False
        DaTinhToan = True
ErrHandler:
        DangTinhToan = False
        TenFile = Nothing
        mDienGiai = Nothing
        mCongTac = Nothing
        mHangMuc = Nothing
        NumberCellTypeInt = Nothing
        NumberCellTypeDouble = Nothing
        If Not mDocFile Is Nothing Then mDocFile.Destructor()
        mDocFile = Nothing
        ' The error is logged to TepTinLoi.text with the location from Erl and the function name,
        ' then cleared, so blnLoi is the only trace the caller gets.
        If Err.Number <> 0 Then
            blnLoi = Err.Number <> 0
            ErrHdObject.pFileName = "TepTinLoi.text"
            ErrHdObject.Trap(Err.Number, Err.Description, "Dòng : " & Erl() & ". Hàm lỗi : cThongKeThep.ThongKeThep")
            Err.Clear()
        End If
        Return blnLoi
    End Function
    ''' <summary>
    ''' Fonts already assigned through the properties are kept; only the missing ones get the
    ''' defaults below.
    ''' </summary>
    Public Sub TieuDeBanDau()
        If fontBangTKT Is Nothing Then
            fontBangTKT = New Font("Times New Roman", 14, FontStyle.Bold, GraphicsUnit.Point)
        End If
        If fontCT Is Nothing Then
            fontCT = New Font("Times New Roman", 12, FontStyle.Regular, GraphicsUnit.Point)
        End If
        If fontHM Is Nothing Then
            fontHM = New Font("Times New Roman", 11, FontStyle.Regular, GraphicsUnit.Point)
        End If
        If fontTD Is Nothing Then
            fontTD = New Font("Times New Roman", 10, FontStyle.Bold, GraphicsUnit.Point)
        End If
        If fontND Is Nothing Then
            fontND = New Font("Arial Narrow", 11, FontStyle.Regular, GraphicsUnit.Point)
        End If
        Dim i As Integer
        shtThep.Cells.Get(0, 0).Font = Me.fontBangTKT
        ' Rows 0–2 each span all five columns: table title, project name and item name.
        For i = 0 To 2
            shtThep.Cells.Get(i, 0).ColumnSpan = 5
            shtThep.Cells.Get(i, 0).HorizontalAlignment = CellHorizontalAlignment.Center
        Next
        shtThep.Cells(0, 0).VerticalAlignment = CellVerticalAlignment.Center
        shtThep.Cells(1, 0).VerticalAlignment = CellVerticalAlignment.Center
        shtThep.Cells(2, 0).VerticalAlignment = CellVerticalAlignment.Top

        shtThep.Cells.Get(0, 0).Text = Me.TenTieuDeBang
        shtThep.Cells.Get(1, 0).Font = Me.fontCT
        shtThep.Cells.Get(2, 0).Font = Me.fontHM

        shtThep.Cells.Get(3, 0).Text = "STT"
        shtThep.Cells.Get(3, 1).Text = "Đường kính (mm)"
        ' Tonnes label by default; ThongKeThep and VeTieuDe overwrite it with the kg label when
        ' the second unit is chosen.
        shtThep.Cells.Get(3, 2).Text = "Khối lượng (Tấn)"
        shtThep.Cells.Get(3, 3).Text = "Chiều dài (m)"
        shtThep.Cells.Get(3, 4).Text = "Số thanh"

        For i = 0 To 4
            shtThep.Cells.Get(3, i).Font = Me.fontTD
            shtThep.Cells.Get(3, i).BackColor = Color.WhiteSmoke
            shtThep.Cells.Get(3, i).HorizontalAlignment = CellHorizontalAlignment.Center
            shtThep.Cells.Get(3, i).VerticalAlignment = CellVerticalAlignment.Center
        Next

        ' VeTieuDe copies these heights into every later block.
        shtThep.Rows.Get(0).Height = 35
        shtThep.Rows.Get(1).Height = 25
        shtThep.Rows.Get(2).Height = 50
        shtThep.Rows.Get(3).Height = 35

        shtThep.Columns(0).Width = 70
        shtThep.Columns(1).Width = 150
        shtThep.Columns(2).Width = 130
        shtThep.Columns(3).Width = 130
        shtThep.Columns(4).Width = 130
    End Sub
    ''' <summary>
    ''' Builds the four header rows of a later item at TuDong, copying the layout of rows 0–3. The
    ''' table title, project name and column titles are formulas that point back at the first block,
    ''' so they follow it, unit label included; only the item name is written as text.
    ''' </summary>
    Private Function VeTieuDe(ByVal TuDong As Integer, ByVal TenHangMuc As String) As Boolean
        TxtCellType.Multiline = True
        TxtCellType.WordWrap = True
        For i As Integer = 0 To 2
            shtThep.Cells(TuDong + i, 0).CellType = Me.TxtCellType
            shtThep.Cells(TuDong + i, 0).ColumnSpan = 5
            shtThep.Cells(TuDong + i, 0).HorizontalAlignment = CellHorizontalAlignment.Center
            shtThep.Cells(TuDong + i, 0).Font = Me.shtThep.Cells(i, 0).Font
            shtThep.Rows(TuDong + i).Height = shtThep.Rows(i).Height
        Next
        shtThep.Cells(TuDong, 0).VerticalAlignment = CellVerticalAlignment.Center
        shtThep.Cells(TuDong + 1, 0).VerticalAlignment = CellVerticalAlignment.Center
        shtThep.Cells(TuDong + 2, 0).VerticalAlignment = CellVerticalAlignment.Top
        ' With the default column labels, these become references to A1 and A2, and the loop below
        ' references A4 to E4.
        shtThep.Cells(TuDong, 0).Formula = shtThep.ColumnHeader.Columns(0).Label & "1"
        shtThep.Cells(TuDong + 1, 0).Formula = shtThep.ColumnHeader.Columns(0).Label & "2"
        shtThep.Cells(TuDong + 2, 0).Value = "HẠNG MỤC : " & TenHangMuc
        shtThep.Rows(TuDong + 3).Height = shtThep.Rows(3).Height
        For i As Integer = 0 To 4
            shtThep.Cells(TuDong + 3, i).Formula = shtThep.ColumnHeader.Columns(i).Label & "4"
            shtThep.Cells(TuDong + 3, i).Font = shtThep.Cells(3, i).Font
            shtThep.Cells.Get(TuDong + 3, i).BackColor = Color.WhiteSmoke
            shtThep.Cells(TuDong + 3, i).CellType = Me.TxtCellType
            shtThep.Cells(TuDong + 3, i).VerticalAlignment = CellVerticalAlignment.Center
            shtThep.Cells(TuDong + 3, i).HorizontalAlignment = CellHorizontalAlignment.Center
        Next
        ' Changing the first block's unit cell also changes every copied header, since each one
        ' references it.
        If UCase(DonVi) = UCase(cmbDonVi.Items(0)) Then shtThep.Cells(3, 2).Text = "Khối lượng (Tấn)"
        If UCase(DonVi) = UCase(Me.cmbDonVi.Items(1)) Then shtThep.Cells(3, 2).Text = "Khối lượng (Kg)"
    End Function

    ''' <summary>
    ''' Returns the text before the first colon, or the whole string when there is none; Nothing
    ''' gives an empty string.
    ''' </summary>
    Private Function LayDuongKinhTuDienGiai(ByVal DienGiai As String) As String
        If DienGiai Is Nothing Then DienGiai = String.Empty
        Dim Duongkinh() As String = DienGiai.Split(":")
        Dim DuongKinhSo As String = Duongkinh(0).ToString
        Duongkinh = Nothing
        Return DuongKinhSo
    End Function

    ''' <summary>
    ''' Parses a description such as "D16: dầm" into 16. It takes the text before the first colon,
    ''' requires a leading D in either case, then requires a positive number. Anything else, such as
    ''' "Φ16" or "D0", returns -1.
    ''' </summary>
    Private Function LayDuongKinh(ByVal DienGiai As String) As Integer
        If DienGiai Is Nothing Then DienGiai = String.Empty
        Dim Duongkinh() As String = DienGiai.Split(":")
        Dim DuongKinhChuoi As String = LayDuongKinhTuDienGiai(Duongkinh(0))
        Dim ChuDuongKinh As String = Microsoft.VisualBasic.Left(DuongKinhChuoi, 1)
        Dim SoDuongKinh As String
        ' An empty prefix sets the digits to "0", so the positivity check below rejects it.
        If (DuongKinhChuoi Is Nothing) OrElse (DuongKinhChuoi = String.Empty) Then
            SoDuongKinh = 0
        Else
            SoDuongKinh = Microsoft.VisualBasic.Right(DuongKinhChuoi, DuongKinhChuoi.Length - 1)
        End If
        Dim DuongKinhInt As Integer
        ' IsNumeric is checked first so that CInt only ever sees numeric text.
        If (UCase(ChuDuongKinh.Trim) = "D") AndAlso IsNumeric(SoDuongKinh) AndAlso CInt(SoDuongKinh.Trim) > 0 Then
            DuongKinhInt = CInt(SoDuongKinh)
        Else
            DuongKinhInt = -1
        End If
        Duongkinh = Nothing
        ChuDuongKinh = Nothing
        DuongKinhChuoi = Nothing
        SoDuongKinh = Nothing
        Return DuongKinhInt
    End Function

    ''' <summary>
    ''' Vietnamese-style number format: comma as decimal mark, dot as thousands separator, and
    ''' values limited to ±999999999999. The arguments are passed by reference but only read.
    ''' </summary>
    Private Shared Function TaoNumberCellType(ByRef DecimalPlaces As Short, ByRef ShowSeparator As Boolean) As NumberCellType
        Dim NumberCellType As New NumberCellType
        NumberCellType.DecimalPlaces = DecimalPlaces
        NumberCellType.DecimalSeparator = ","
        NumberCellType.Separator = "."
        NumberCellType.WordWrap = True
        NumberCellType.LeadingZero = LeadingZero.Yes
        NumberCellType.FixedPoint = False
        NumberCellType.ShowSeparator = ShowSeparator
        NumberCellType.MaximumValue = 999999999999.0
        NumberCellType.MinimumValue = -999999999999.0
        Return NumberCellType
    End Function

    ''' <summary>
    ''' Writes 1, 2, 3… into the given column from DongBatDau to DongKetThuc; for example, rows 5 to
    ''' 7 get 1, 2 and 3.
    ''' </summary>
    Private Sub DanhSoThuTu(ByVal grd As SheetView, ByVal CotDanhSoThuTu As Integer, _
                            ByVal DongBatDau As Integer, ByVal DongKetThuc As Integer)
        Dim i As Integer
        For i = DongBatDau To DongKetThuc
            grd.Cells(i, CotDanhSoThuTu).Text = CStr(i - (DongBatDau - 1))
        Next
    End Sub
    ''' <summary>
    ''' Three overloads draw grid lines through cVungDinhDang: header only, content only, or header
    ''' then content. The Boolean of the content overload only serves to select that overload.
    ''' </summary>
    Private Function SetGridBorder(ByRef G1 As FarPoint.Win.Spread.SheetView, _
     ByRef TieuDe As cVungDinhDang) As Integer
        Dim CotSoCot As Integer
        Dim grd As FarPoint.Win.Spread.SheetView = G1

        CotSoCot = TieuDe.KeLuoiTieuDe(grd)
        grd = Nothing

    End Function
    Private Function SetGridBorder(ByRef G1 As FarPoint.Win.Spread.SheetView, _
                                    ByRef NoiDung As cVungDinhDang, _
                                    ByRef DinhDangNoiDung As Boolean) As Integer

        Dim CotSoCot As Integer
        Dim grd As FarPoint.Win.Spread.SheetView = G1
        CotSoCot = NoiDung.KeLuoiNoiDung(grd)
        grd = Nothing

    End Function
    Private Function SetGridBorder(ByRef G1 As FarPoint.Win.Spread.SheetView, _
                                    ByRef TieuDe As cVungDinhDang, _
                                    ByRef NoiDung As cVungDinhDang) As Integer

        Dim CotSoCot As Integer
        Dim grd As FarPoint.Win.Spread.SheetView = G1
        CotSoCot = TieuDe.KeLuoiTieuDe(grd)
        CotSoCot = NoiDung.KeLuoiNoiDung(grd)
        grd = Nothing

    End Function
    ''' <summary>
    ''' Draws a header-style grid only when DongKT is not below DongBD.
    ''' </summary>
    Private Function KeTieuDe(ByVal DongBD As Integer, ByVal CotBD As Integer, _
    ByVal DongKT As Integer, ByVal MaxCol As System.UInt16) As Integer

        Dim KetQua As Integer

        Dim TieuDe1 As cVungDinhDang = New cVungDinhDang(DongBD, CotBD, DongKT, MaxCol)

        If (DongKT - DongBD) >= 0 Then
            KetQua = SetGridBorder(shtThep, TieuDe1)
        End If

    End Function
    ''' <summary>
    ''' A range whose ends differ by one resolves to the two-argument overload and gets the
    ''' header-style grid. Wider ranges get the content grid; equal or reversed ends draw nothing.
    ''' </summary>
    Private Function KeNoiDung(ByVal DongBD As Integer, ByVal CotBD As Integer, _
    ByVal DongKT As Integer, ByVal MaxCol As System.UInt16) As Integer


        If (DongKT - DongBD) = 1 Then
            Dim ND1 As cVungDinhDang = New cVungDinhDang(DongBD, CotBD, DongKT, MaxCol)
            Dim KetQua As Integer
            KetQua = SetGridBorder(shtThep, ND1)
        ElseIf (DongKT - DongBD) > 1 Then
            Dim ND1 As cVungDinhDang = New cVungDinhDang(DongBD, CotBD, DongKT, MaxCol)
            Dim KetQua As Integer
            KetQua = SetGridBorder(shtThep, ND1, True)
        End If

    End Function
    ''' <summary>
    ''' For a wider range, the header region spans DongBD to DongBD+1 and the content region spans
    ''' DongBD+1 to DongKT; rows 3 to 6 give header 3–4 and content 4–6.
    ''' </summary>
    Private Function KeNoiDungVaTieuDe(ByVal DongBD As Integer, ByVal CotBD As Integer, _
    ByVal DongKT As Integer, ByVal MaxCol As System.UInt16) As Integer

        If (DongKT - DongBD) = 1 Then
            Dim ND1 As cVungDinhDang = New cVungDinhDang(DongBD, CotBD, DongKT, MaxCol)
            Dim KetQua As Integer
            KetQua = SetGridBorder(shtThep, ND1)
        ElseIf (DongKT - DongBD) > 1 Then
            Dim ND1 As cVungDinhDang = New cVungDinhDang(DongBD, CotBD, DongBD + 1, MaxCol)
            Dim ND As cVungDinhDang = New cVungDinhDang(DongBD + 1, CotBD, DongKT, MaxCol)
            Dim KetQua As Integer
            KetQua = SetGridBorder(shtThep, ND1, ND)
        End If

    End Function
    ''' <summary>
    ''' Columns are fixed at 0 to 4, matching the five table columns; when both flags are False
    ''' nothing is drawn.
    ''' </summary>
    Private Function KeDuongVien(ByVal DongBD As Integer, ByVal DongKT As Integer, _
                                ByVal blnKeTieuDe As Boolean, ByVal blnKeNoiDung As Boolean) As Integer
        Dim CotBD As Integer = 0
        Dim MaxCol As System.UInt16 = 4
        If blnKeTieuDe = True And blnKeNoiDung = False Then
            KeTieuDe(DongBD, CotBD, DongKT, MaxCol)
        ElseIf blnKeTieuDe = False And blnKeNoiDung = True Then
            KeNoiDung(DongBD, CotBD, DongKT, MaxCol)
        ElseIf blnKeTieuDe = True And blnKeNoiDung = True Then
            KeNoiDungVaTieuDe(DongBD, CotBD, DongKT, MaxCol)
        End If

    End Function


End Class

''' <summary>
''' Loads the list of bar diameters from the given file, one per line, creating the file with
''' defaults if it does not exist.
''' </summary>
Friend Class cDocFile
    Friend DuongKinhs() As Short
    ''' <summary>
    ''' Index of the last stored diameter; -1 means none, so the diameter loop in ThongKeThep does
    ''' not run.
    ''' </summary>
    Friend TongDuongKinh As Short = -1
    Public Sub New(ByRef TenTep As String)
        TongDuongKinh = -1
        DuongKinhs = Nothing
        If System.IO.File.Exists(TenTep) = False Then
            TaoFileThongKeThep(TenTep)
        End If
        Dim DuongKinh As Short
        Dim DocTep As System.IO.StreamReader = New System.IO.StreamReader(TenTep)
        Dim DongDuongKinh As Object
        Do Until DocTep.EndOfStream
            DongDuongKinh = DocTep.ReadLine.Trim
            ' Val reads the leading number and gives 0 for text, so blank or non-numeric lines and
            ' values of zero or below are skipped.
            DuongKinh = Val(DongDuongKinh)
            If DuongKinh > 0 Then
                TongDuongKinh += 1
                ReDim Preserve DuongKinhs(TongDuongKinh)
                DuongKinhs(TongDuongKinh) = DuongKinh
            End If
        Loop
        If Not DocTep Is Nothing Then
            DocTep.Close()
            DocTep = Nothing
        End If
        DongDuongKinh = Nothing
        ' Because TenTep is passed ByRef, this also clears the caller's variable.
        TenTep = Nothing
    End Sub

    ''' <summary>
    ''' Writes the default diameters 6 to 40, one per line. The file is opened in append mode, but
    ''' this is only called when the file does not yet exist.
    ''' </summary>
    Private Function TaoFileThongKeThep(ByRef TenTep As String) As Integer
        Dim DuongKinh As String = _
        "6,8,10,12,14,16,18,20,22,25,28,30,32,34,36,38,40"
        Dim GhiTep As System.IO.StreamWriter = New System.IO.StreamWriter(TenTep, True)
        Dim DuongKinhs() As String
        Dim i As Short
        DuongKinhs = DuongKinh.Split(",")
        For i = 0 To DuongKinhs.Length - 1
            GhiTep.WriteLine(DuongKinhs(i))
        Next
        GhiTep.Close()
        DuongKinh = Nothing
        DuongKinhs = Nothing
        GhiTep = Nothing
    End Function
    Public Function Destructor() As Boolean
        DuongKinhs = Nothing
    End Function
End Class
