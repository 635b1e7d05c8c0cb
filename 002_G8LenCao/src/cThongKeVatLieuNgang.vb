' Builds a horizontal material analysis table on the FarPoint sheet shVatLieuNgang from the
' project in CongTrinh. ThongKeVatLieuNgang drives it: for each HangMuc, TongCot gathers the
' distinct materials into three shared parallel arrays. The HangMuc is then written as one or more
' page blocks, each listing every CongTac (code, name, unit and quantity pulled by formula from
' the 'Công trình' sheet) beside up to MaxColVatLieu material columns filled through
' KhoiLuongTungVatLieu, and ending in a totals row. TieuDeBanDau formats the fixed header in rows
' 0–4, VeTieuDe repeats it for later blocks, and KeDuongVien draws the borders. The caller must
' set shVatLieuNgang, CongTrinh and the Cot column letters before the run, and NhayHangMuc relies
' on the DongBDHMuc rows that run records.
Option Explicit On
Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.CellType
Imports DtEngine


''' <summary>
''' The flags below carry state from one call of ThongKeVatLieuNgang to the next, so the same
''' instance can rebuild the sheet without redrawing the fixed header.
''' </summary>
Public Class cThongKeVatLieuNgang

    ''' <summary>
    ''' True until the first run has cleared all columns and formatted rows 0–4 through
    ''' TieuDeBanDau; later runs keep that header and only restore the row spans and unit-row
    ''' formatting.
    ''' </summary>
    Public LanDauTien As Boolean
    ''' <summary>
    ''' Once True, ThongKeVatLieuNgang jumps straight to its exit, so the caller must set it back to
    ''' False to force a rebuild.
    ''' </summary>
    Public DaTinhToan As Boolean
    ''' <summary>
    ''' Set True at the start of a run and back to False at its exit, on both success and error.
    ''' </summary>
    Public DangTinhToan As Boolean
    ''' <summary>
    ''' Material columns per page block; the HangMuc is split into as many blocks as needed to show
    ''' all its materials.
    ''' </summary>
    Public MaxColVatLieu As Byte = 5

    ''' <summary>
    ''' Index of the last sheet column, set to 4 + MaxColVatLieu before any header is drawn. With
    ''' MaxColVatLieu 5 it is 9, so materials occupy columns 5 to 9.
    ''' </summary>
    Private TongSoCot As Integer

    Private Const SoDongTieuDe As Integer = 5
    'Dong Tieu de cua tung hang muc

    Public LamTronKhoiLuongVLieu As Integer = 6
    ''' <summary>
    ''' Decimal places of the task quantity column; LamTronKhoiLuongVLieu above sets both the
    ''' totals-row decimals and the ROUND digits of its formula.
    ''' </summary>
    Public LamTronKhoiLuongCTac As Integer = 4
    ''' <summary>
    ''' Decimal places of the per-task material cells.
    ''' </summary>
    Public LamTronHaoPhiDinhMuc As Integer = 5

    ''' <summary>
    ''' Per HangMuc (same index as CongTrinh.HangMucs), the sheet row of the first block's title and
    ''' the row of the last block's totals row.
    ''' </summary>
    Public DongBDHMuc() As Integer
    Public DongKTHMuc() As Integer

    ''' <summary>
    ''' Column letters on the 'Công trình' sheet from which each task's code, name, unit and
    ''' quantity are read by formula.
    ''' </summary>
    Public CotMaDonGia As Char
    Public CotTenCongTac As Char
    Public CotDonVi As Char
    Public CotKhoiLuong As Char

    ''' <summary>
    ''' Material code that TongCot leaves out of the columns; the match is made after trimming and
    ''' upper-casing.
    ''' </summary>
    Private Const MaVLK As String = "Z999"

    ''' <summary>
    ''' Sheet name wrapped in quotes because it contains a space, giving formulas of the form 'Công
    ''' trình'!B10.
    ''' </summary>
    Dim shcongtrinhName As String = "'" & "Công trình" & "'!"

    ''' <summary>
    ''' Parallel arrays of the current HangMuc's distinct materials: the same index gives code, name
    ''' and unit. TongCot rebuilds them for each HangMuc.
    ''' </summary>
    Dim MaVatLieuALL() As String
    Dim TenVatLieuAll() As String
    Dim DonViAll() As String

    Public TenBang As String = "BẢNG PHÂN TÍCH VẬT LIỆU NGANG"
    Public TenCongTrinh As String = "CÔNG TRÌNH"
    ''' <summary>
    ''' Source data; its HangMucs, their CongTacs and each CongTac's HaoPhiVLs are read, never
    ''' modified.
    ''' </summary>
    Public CongTrinh As cCongTrinh

    Public FontTenBang As System.Drawing.Font
    Public FontCongTrinh As System.Drawing.Font
    Public FontHangMuc As System.Drawing.Font
    Public FontTieuDe As System.Drawing.Font
    Public FontNoiDung As System.Drawing.Font
    Public FontTongKhoiLuong As System.Drawing.Font

    ''' <summary>
    ''' Logs any error trapped in the methods below into the file "TepTinLoi.text".
    ''' </summary>
    Private ErrHdObject As New velvaDor.cErrHandler
    ''' <summary>
    ''' Shared multiline, word-wrapping text cell type used for headers and text columns.
    ''' </summary>
    Private txtCellType As New TextCellType()

    ''' <summary>
    ''' Target sheet; every method writes to it, so it must be assigned before ThongKeVatLieuNgang
    ''' or NhayHangMuc is called.
    ''' </summary>
    Public shVatLieuNgang As FarPoint.Win.Spread.SheetView

    ''' <summary>
    ''' Fixed column indices; material columns start right after KhoiLuong at index 5.
    ''' </summary>
    Enum clnCot
        STT = 0
        MaCT = 1
        TenCT = 2
        DonVi = 3
        KhoiLuong = 4
    End Enum

    ''' <summary>
    ''' Starts in the "not yet drawn, not yet computed" state and gives the shared text cell type
    ''' wrapping.
    ''' </summary>
    Public Sub New()
        LanDauTien = True
        DaTinhToan = False
        DangTinhToan = False
        txtCellType.Multiline = True
        txtCellType.WordWrap = True
    End Sub

    ''' <summary>
    ''' Drops every reference the instance holds; a later call that touches the sheet, fonts or
    ''' arrays would find Nothing.
    ''' </summary>
    Public Sub Destructor()
        DongBDHMuc = Nothing
        DongKTHMuc = Nothing

        shcongtrinhName = Nothing

        MaVatLieuALL = Nothing
        TenVatLieuAll = Nothing
        DonViAll = Nothing

        TenBang = Nothing
        TenCongTrinh = Nothing

        FontTenBang = Nothing
        FontCongTrinh = Nothing
        FontHangMuc = Nothing
        FontTieuDe = Nothing
        FontNoiDung = Nothing
        FontTongKhoiLuong = Nothing

        ErrHdObject = Nothing
        shVatLieuNgang = Nothing

        CongTrinh = Nothing
        txtCellType = Nothing
    End Sub

    ''' <summary>
    ''' Formats the fixed header of the first block: rows 0–2 are merged across all columns for
    ''' table title, project and HangMuc, and rows 3–4 hold the column headings. TongSoCot must
    ''' already be set, since the merges use it. Fonts are created only where the caller has not
    ''' supplied one.
    ''' </summary>
    Private Function TieuDeBanDau() As Integer
        Dim i As Integer
        Dim sht As FarPoint.Win.Spread.SheetView
        Dim txtTieuDe1 As New FarPoint.Win.Spread.CellType.TextCellType()
        If FontTenBang Is Nothing Then
            FontTenBang = New System.Drawing.Font("Times New Roman", 14, System.Drawing.FontStyle.Bold, GraphicsUnit.Point)
        End If
        If FontCongTrinh Is Nothing Then
            FontCongTrinh = New System.Drawing.Font("Times New Roman", 12, System.Drawing.FontStyle.Regular, GraphicsUnit.Point)
        End If
        If FontHangMuc Is Nothing Then
            FontHangMuc = New System.Drawing.Font("Times New Roman", 11, System.Drawing.FontStyle.Regular, GraphicsUnit.Point)
        End If
        If FontTieuDe Is Nothing Then
            FontTieuDe = New System.Drawing.Font("Times New Roman", 10, System.Drawing.FontStyle.Bold, GraphicsUnit.Point)
        End If
        If FontNoiDung Is Nothing Then
            FontNoiDung = New System.Drawing.Font("Arial Narrow", 11, System.Drawing.FontStyle.Regular, GraphicsUnit.Point)
        End If
        If FontTongKhoiLuong Is Nothing Then
            FontTongKhoiLuong = New System.Drawing.Font("Arial Narrow", 11, System.Drawing.FontStyle.Bold, GraphicsUnit.Point)
        End If

        sht = shVatLieuNgang
        txtTieuDe1.Multiline = True
        txtTieuDe1.WordWrap = True
        '-----
        sht.Cells.Get(0, 0).Font = FontTenBang
        ' Rows 0 to 2 span TongSoCot + 1 columns, for example 10 columns when MaxColVatLieu is 5.
        For i = 0 To 2
            sht.Cells.Get(i, 0).CellType = txtTieuDe1
            sht.Cells.Get(i, 0).ColumnSpan = TongSoCot + 1
            sht.Cells.Get(i, 0).HorizontalAlignment = CellHorizontalAlignment.Center
        Next i
        sht.Cells(0, 0).VerticalAlignment = CellVerticalAlignment.Center
        sht.Cells(1, 0).VerticalAlignment = CellVerticalAlignment.Center
        sht.Cells(2, 0).VerticalAlignment = CellVerticalAlignment.Top

        sht.Cells.Get(0, 0).Text = TenBang
        sht.Cells.Get(1, 0).Font = FontCongTrinh


        sht.Cells.Get(2, 0).Font = FontHangMuc

        '-------
        For i = 0 To TongSoCot
            sht.Cells.Get(3, i).CellType = txtTieuDe1
            sht.Cells.Get(3, i).Font = FontTieuDe
            sht.Cells.Get(3, i).HorizontalAlignment = CellHorizontalAlignment.Center
            sht.Cells.Get(3, i).VerticalAlignment = CellVerticalAlignment.Center

            shVatLieuNgang.Cells(3, i).BackColor = Color.WhiteSmoke
            ' The five fixed columns merge rows 3 and 4 into one heading cell; material columns
            ' keep two cells, the name in row 3 and the unit in row 4, filled later by
            ' ThongKeVatLieuNgang.
            If i <= clnCot.KhoiLuong Then
                sht.Cells.Get(3, i).RowSpan = 2
            Else
                sht.Cells.Get(4, i).CellType = txtTieuDe1
                sht.Cells.Get(4, i).Font = FontTieuDe
                sht.Cells.Get(4, i).HorizontalAlignment = CellHorizontalAlignment.Center
                sht.Cells.Get(4, i).VerticalAlignment = CellVerticalAlignment.Center
                shVatLieuNgang.Cells(4, i).BackColor = Color.WhiteSmoke
            End If

        Next i
        '-----
        sht.Cells.Get(3, clnCot.STT).Value = "TT"
        sht.Cells.Get(3, clnCot.MaCT).Value = "Mã số"
        sht.Cells.Get(3, clnCot.TenCT).Value = "Tên công tác"
        sht.Cells.Get(3, clnCot.DonVi).Value = "Đơn vị"
        sht.Cells.Get(3, clnCot.KhoiLuong).Value = "Khối lượng"

        '------------
        sht.Rows.Get(0).Height = 35
        sht.Rows.Get(1).Height = 25
        sht.Rows.Get(2).Height = 50
        sht.Rows.Get(3).Height = 40
        sht.Rows.Get(4).Height = 25

        sht.Columns(clnCot.STT).Width = 40
        sht.Columns(clnCot.MaCT).Width = 70
        sht.Columns(clnCot.TenCT).Width = 350
        sht.Columns(clnCot.DonVi).Width = 50
        sht.Columns(clnCot.KhoiLuong).Width = 100

        txtTieuDe1 = Nothing
        sht = Nothing
    End Function

    ''' <summary>
    ''' Repeats the header at row TuDong for a later page block, copying fonts and heights from rows
    ''' 0–4. The title, project and fixed column headings are formulas pointing back to the first
    ''' block, so editing those cells updates every block; only the HangMuc name is written as a
    ''' value.
    ''' </summary>
    Private Function VeTieuDe(ByVal TuDong As Integer, ByVal TenHangMuc As String) As Boolean
        '-----------
        Dim i As Integer
        Dim J As Integer
        '-----------
        For i = 0 To 2
            shVatLieuNgang.Cells(TuDong + i, 0).CellType = txtCellType
            shVatLieuNgang.Cells(TuDong + i, 0).ColumnSpan = TongSoCot + 1
            shVatLieuNgang.Cells(TuDong + i, 0).HorizontalAlignment = CellHorizontalAlignment.Center
            ' Rows 0–2 of the first block are the source of fonts and heights, so TieuDeBanDau
            ' must have run before this.
            shVatLieuNgang.Cells(TuDong + i, 0).Font = shVatLieuNgang.Cells(i, 0).Font
            shVatLieuNgang.Rows(TuDong + i).Height = shVatLieuNgang.Rows(i).Height
            If i < 2 Then
                shVatLieuNgang.Cells(TuDong + i, 0).VerticalAlignment = CellVerticalAlignment.Center
            End If
            If i = 2 Then
                shVatLieuNgang.Cells(TuDong + i, 0).VerticalAlignment = CellVerticalAlignment.Top
            End If
        Next i
        ' Column 0's header label plus a 1-based row number forms a reference; with a label "A"
        ' this gives A1 for the title and A2 for the project name.
        shVatLieuNgang.Cells(TuDong, 0).Formula = shVatLieuNgang.ColumnHeader.Columns(0).Label & "1"
        shVatLieuNgang.Cells(TuDong + 1, 0).Formula = shVatLieuNgang.ColumnHeader.Columns(0).Label & "2"
        shVatLieuNgang.Cells(TuDong + 2, 0).Value = "HẠNG MỤC : " & TenHangMuc

        ' Rows TuDong + 3 and + 4 mirror the two heading rows 3 and 4.
        shVatLieuNgang.Rows(TuDong + 3).Height = shVatLieuNgang.Rows(3).Height
        shVatLieuNgang.Rows(TuDong + 4).Height = shVatLieuNgang.Rows(4).Height

        For i = 0 To TongSoCot
            shVatLieuNgang.Cells(TuDong + 3, i).BackColor = Color.WhiteSmoke
            shVatLieuNgang.Cells(TuDong + 3, i).Font = shVatLieuNgang.Cells(3, i).Font
            shVatLieuNgang.Cells(TuDong + 3, i).CellType = txtCellType
            shVatLieuNgang.Cells(TuDong + 3, i).VerticalAlignment = CellVerticalAlignment.Center
            shVatLieuNgang.Cells(TuDong + 3, i).HorizontalAlignment = CellHorizontalAlignment.Center
            ' Material columns keep two separate cells and only get formatting here; their name
            ' and unit are already written by the caller, so no value is set.
            If i > 4 Then
                shVatLieuNgang.Cells(TuDong + 4, i).BackColor = Color.WhiteSmoke
                shVatLieuNgang.Cells(TuDong + 4, i).Font = shVatLieuNgang.Cells(4, i).Font
                shVatLieuNgang.Cells(TuDong + 4, i).CellType = txtCellType
                shVatLieuNgang.Cells(TuDong + 4, i).VerticalAlignment = CellVerticalAlignment.Center
                shVatLieuNgang.Cells(TuDong + 4, i).HorizontalAlignment = CellHorizontalAlignment.Center
            Else
                shVatLieuNgang.Cells.Get(TuDong + 3, i).RowSpan = 2
                ' Row "4" in 1-based terms is sheet row 3, where the fixed headings "TT", "Mã số"
                ' and the others sit.
                shVatLieuNgang.Cells(TuDong + 3, i).Formula = shVatLieuNgang.ColumnHeader.Columns(i).Label & "4"
            End If
        Next i
        '----
    End Function

    ''' <summary>
    ''' Collects the distinct materials of one HangMuc, scanning every CongTac's HaoPhiVLs in order.
    ''' Two entries count as one material when code, name and unit all match after trimming and
    ''' upper-casing. The first spelling seen is kept, trimmed. Returns the last filled index, so 3
    ''' materials give 2, none gives -1, and an error also gives -1.
    ''' </summary>
    Private Function TongCot(ByVal HangMuc As cHangMuc) As Integer
        On Error GoTo ExitErr

        Dim CongTac As cCongTac
        Dim HPDM As cHaoPhiDinhMuc
        Dim bVatLieuDaCo As Boolean = False

        ' Cleared first so the previous HangMuc's materials cannot leak into this one.
        MaVatLieuALL = Nothing
        TenVatLieuAll = Nothing
        DonViAll = Nothing

        Dim j As Integer = -1
        Dim i, k As Integer
        With HangMuc
            For i = 0 To .TongCongTac
                CongTac = .CongTacs(i)
                With CongTac
                    For k = 0 To .TongHaoPhiVL
                        HPDM = CongTac.HaoPhiVLs(k)
                        ' Entries with code Z999 never get a column.
                        If HPDM.MaSo.Trim.ToUpper <> MaVLK Then
                            ' With j at -1 the loop is skipped, so the first material is always
                            ' added.
                            For X As Integer = 0 To j
                                If ((HPDM.MaSo.Trim.ToUpper = MaVatLieuALL(X).Trim.ToUpper) AndAlso _
                                        (HPDM.TenVatTu.Trim.ToUpper = TenVatLieuAll(X).Trim.ToUpper) AndAlso _
                                        (HPDM.DonVi.Trim.ToUpper = DonViAll(X).Trim.ToUpper)) Then
                                    bVatLieuDaCo = True
                                    Exit For
                                End If
                            Next X
                            ' The flag is reset here so the next entry starts its search as "not
                            ' found".
                            If bVatLieuDaCo = True Then
                                bVatLieuDaCo = False
                            Else
                                j = j + 1
                                ' Arrays grow by one for each new material, keeping the three
                                ' lists aligned on the same index.
                                ReDim Preserve MaVatLieuALL(0 To j)
                                ReDim Preserve TenVatLieuAll(0 To j)
                                ReDim Preserve DonViAll(0 To j)
                                MaVatLieuALL(j) = HPDM.MaSo.Trim
                                TenVatLieuAll(j) = HPDM.TenVatTu.Trim
                                DonViAll(j) = HPDM.DonVi.Trim
                            End If
                        End If
                    Next
                End With
            Next i
        End With

        ' j is the highest index, one less than the count of materials.
        TongCot = j
ExitErr:
        HPDM = Nothing
        CongTac = Nothing

        ' On error the result is forced to -1, which ThongKeVatLieuNgang treats like "no
        ' materials".
        If Err.Number <> 0 Then
            TongCot = -1
            ErrHdObject.pFileName = "TepTinLoi.text"
            ErrHdObject.Trap(Err.Number, Err.Description, "Dßng : " & Erl() & ". Module : cThongKeVatLieuNgang.TongCot")
            Err.Clear()
        End If
    End Function

    ''' <summary>
    ''' Sums the KhoiLuong of every HaoPhiVL of the task that matches material STT on trimmed,
    ''' upper-cased code, name and unit. Repeated entries of the same material in one task therefore
    ''' add up, and a task without it yields 0, as does an error.
    ''' </summary>
    Private Function KhoiLuongTungVatLieu(ByVal CongTac As cCongTac, ByVal STT As Integer) As Double
        Dim KhoiLuong As Double
        On Error GoTo ExitFunction
        Dim i As Integer
        Dim HPDM As cHaoPhiDinhMuc

        With CongTac
            For i = 0 To .TongHaoPhiVL
                HPDM = CongTac.HaoPhiVLs(i)
                If (MaVatLieuALL(STT).Trim.ToUpper = HPDM.MaSo.Trim.ToUpper) AndAlso _
                        (TenVatLieuAll(STT).Trim.ToUpper = HPDM.TenVatTu.Trim.ToUpper) AndAlso _
                        (DonViAll(STT).Trim.ToUpper = HPDM.DonVi.Trim.ToUpper) Then
                    KhoiLuong = KhoiLuong + HPDM.KhoiLuong
                End If
            Next
        End With

        KhoiLuongTungVatLieu = KhoiLuong
ExitFunction:
        HPDM = Nothing
        If Err.Number <> 0 Then
            KhoiLuongTungVatLieu = 0
            ErrHdObject.pFileName = "TepTinLoi.text"
            ErrHdObject.Trap(Err.Number, Err.Description, "Dßng : " & Erl() & ". Module : cThongKeVatLieuNgang.KhoiLuongTungVatLieu")
            Err.Clear()
        End If
    End Function

    ''' <summary>
    ''' Builds the whole sheet and returns 0, or the error number if an error is trapped. Per
    ''' HangMuc, the distinct materials are split into blocks of MaxColVatLieu columns. Each block
    ''' holds a header pair, one row per CongTac and a totals row. A block starting its data at row
    ''' C puts material names at C - 2, units at C - 1, totals at C + TongCongTac + 1, and the next
    ''' block's title right after the totals, with a page break there.
    ''' </summary>
    Public Function ThongKeVatLieuNgang() As Integer
        On Error GoTo ExitFunction
        Dim KetQua As Integer
        Dim CongTac As cCongTac
        Dim Ct_Damping As String
        Dim CongThucString As String
        Dim SoDongVatLieu, SoDongVatLieuToiDaTrenMotTrang As Integer
        Dim TongDongVatLieu As Integer
        Dim SoNhomVatLieu As Integer
        Dim sPage As Integer

        Dim ChiSoDongTrangHienTai As Integer
        Dim ChiSoCot As Integer
        Dim ChiSoCongTac As Integer
        Dim SoCot As Integer
        Dim CongTacCo1VatLieu As Integer
        Dim DongHangMucTotNhat As Integer
        Dim DongPhanLoan As Integer
        Dim DongTongCong As Integer
        Dim J As Integer
        Dim KhoiLuongTungVL As Double
        Dim TongKhoiLuongVL As Double
        Dim CellType_CongTac, CellType_HaoPhiDinhMuc, CellType_VL As FarPoint.Win.Spread.CellType.NumberCellType
        CellType_CongTac = New FarPoint.Win.Spread.CellType.NumberCellType
        CellType_HaoPhiDinhMuc = New FarPoint.Win.Spread.CellType.NumberCellType
        CellType_VL = New FarPoint.Win.Spread.CellType.NumberCellType

        Dim HangMuc As cHangMuc
        Dim HPDM As cHaoPhiDinhMuc

        Dim DaVeTieuDe As Boolean = True

        ' An already computed sheet is left as is; the jump still passes through the cleanup that
        ' resets DangTinhToan.
        If DaTinhToan = True Then
            GoTo ExitFunction
        End If
        Me.DangTinhToan = True

        ' Each number cell type takes its decimal places from the matching LamTron field.
        CellType_CongTac = TaoNumberCellType(LamTronKhoiLuongCTac, True)
        CellType_HaoPhiDinhMuc = TaoNumberCellType(LamTronHaoPhiDinhMuc, True)
        CellType_VL = TaoNumberCellType(LamTronKhoiLuongVLieu, True)

        ' TongSoCot must be set before TieuDeBanDau or VeTieuDe runs, because both merge across
        ' TongSoCot + 1 columns.
        TongSoCot = 4 + Me.MaxColVatLieu

        '--------------
        SoDongVatLieuToiDaTrenMotTrang = shVatLieuNgang.RowCount
        ' Shrinking to 4 rows and restoring the count discards everything from row 4 down while
        ' keeping the sheet's size, so earlier results do not mix with the new ones.
        shVatLieuNgang.RowCount = 4
        shVatLieuNgang.RowCount = SoDongVatLieuToiDaTrenMotTrang

        ' The first run resets all columns and draws the full header. Later runs keep rows 0–3 but
        ' must rebuild the row-3 merges and the row-4 unit cells lost with the row reset.
        If LanDauTien = True Then
            SoCot = shVatLieuNgang.ColumnCount
            shVatLieuNgang.ColumnCount = 0
            shVatLieuNgang.ColumnCount = SoCot
            Call TieuDeBanDau()
            shVatLieuNgang.Cells(1, 0).Text = TenCongTrinh
            LanDauTien = False
        Else
            ' These rows are 0-based sheet rows, not the 1-based numbers used in formulas.
            For X As Integer = 0 To 4
                shVatLieuNgang.Cells(3, X).RowSpan = 2
            Next
            For X As Integer = 5 To TongSoCot
                shVatLieuNgang.Cells(4, X).CellType = txtCellType
                shVatLieuNgang.Cells(4, X).Font = FontTieuDe
                shVatLieuNgang.Cells(4, X).HorizontalAlignment = CellHorizontalAlignment.Center
                shVatLieuNgang.Cells(4, X).VerticalAlignment = CellVerticalAlignment.Center
                shVatLieuNgang.Cells(4, X).BackColor = Color.WhiteSmoke
            Next
            shVatLieuNgang.Rows(4).Height = 25
        End If
        ' Material names and units from the previous run are blanked; the current HangMuc writes
        ' its own.
        For i As Integer = 5 To MaxColVatLieu + 4
            shVatLieuNgang.Cells(3, i).Text = String.Empty
            shVatLieuNgang.Cells(4, i).Text = String.Empty
        Next

        '-------------------------------
        ChiSoDongTrangHienTai = 5
        ' ChiSoCot here indexes HangMucs, not columns.
        For ChiSoCot = 0 To CongTrinh.TongHangMuc
            HangMuc = CongTrinh.HangMucs(ChiSoCot)

            ' Both arrays grow with each HangMuc so NhayHangMuc can find its row by the same
            ' index.
            ReDim Preserve DongBDHMuc(0 To ChiSoCot)
            ReDim Preserve DongKTHMuc(0 To ChiSoCot)

            ' The block's title row sits five rows above its first data row.
            DongBDHMuc(ChiSoCot) = ChiSoDongTrangHienTai - 5
            With HangMuc
                SoDongVatLieu = .TongCongTac
                SoNhomVatLieu = TongCot(HangMuc)
            End With

            ' Number of blocks is the material count divided by MaxColVatLieu, rounded up: 12
            ' materials with 5 columns give 12 mod 5 = 2, so 12 \ 5 + 1 = 3 blocks. With no
            ' materials the count is 0 and the HangMuc writes nothing.
            TongDongVatLieu = SoNhomVatLieu + 1
            'Có bao nhiu trang

            If TongDongVatLieu Mod MaxColVatLieu > 0 Then
                ' Integer division plus one rounds up when a remainder exists.
                TongDongVatLieu = TongDongVatLieu \ MaxColVatLieu + 1
            Else
                TongDongVatLieu = TongDongVatLieu \ MaxColVatLieu
            End If

            ' Running index into the material arrays across all blocks of this HangMuc; each block
            ' consumes up to MaxColVatLieu materials.
            CongTacCo1VatLieu = 0

            ' Every block repeats all tasks; only the material columns change from block to block.
            For sPage = 1 To TongDongVatLieu
                For ChiSoCongTac = 0 To SoDongVatLieu
                    CongTac = HangMuc.CongTacs(ChiSoCongTac)

                    ' Text columns are centered except the task name; KhoiLuong and material
                    ' columns get number formats with their own decimals.
                    For J = 0 To TongSoCot
                        shVatLieuNgang.Cells(ChiSoDongTrangHienTai + ChiSoCongTac, J).Font = FontNoiDung
                        If (J < clnCot.KhoiLuong) Then
                            If J <> clnCot.TenCT Then
                                shVatLieuNgang.Cells(ChiSoDongTrangHienTai + ChiSoCongTac, J).HorizontalAlignment = CellHorizontalAlignment.Center
                            End If
                            shVatLieuNgang.Cells(ChiSoDongTrangHienTai + ChiSoCongTac, J).CellType = txtCellType
                        End If
                        If J = clnCot.KhoiLuong Then
                            shVatLieuNgang.Cells(ChiSoDongTrangHienTai + ChiSoCongTac, J).CellType = CellType_CongTac
                        End If
                        If J > clnCot.KhoiLuong Then
                            shVatLieuNgang.Cells(ChiSoDongTrangHienTai + ChiSoCongTac, J).CellType = CellType_HaoPhiDinhMuc
                        End If
                    Next

                    ' BatDau + 1 is used as the formula's row number; with BatDau 9 and
                    ' CotMaDonGia "B" the code cell becomes 'Công trình'!B10.
                    DongHangMucTotNhat = CongTac.BatDau + 1
                    shVatLieuNgang.Cells(ChiSoDongTrangHienTai + ChiSoCongTac, clnCot.MaCT).CellType = txtCellType
                    shVatLieuNgang.Cells(ChiSoDongTrangHienTai + ChiSoCongTac, clnCot.TenCT).CellType = txtCellType
                    shVatLieuNgang.Cells(ChiSoDongTrangHienTai + ChiSoCongTac, clnCot.DonVi).CellType = txtCellType

                    shVatLieuNgang.Cells(ChiSoDongTrangHienTai + ChiSoCongTac, clnCot.STT).Text = ChiSoCongTac + 1
                    ' Code, name, unit and quantity stay linked to the source sheet, so they
                    ' follow edits there.
                    shVatLieuNgang.Cells(ChiSoDongTrangHienTai + ChiSoCongTac, clnCot.MaCT).Formula = shcongtrinhName & CotMaDonGia & DongHangMucTotNhat
                    shVatLieuNgang.Cells(ChiSoDongTrangHienTai + ChiSoCongTac, clnCot.TenCT).Formula = shcongtrinhName & CotTenCongTac & DongHangMucTotNhat
                    shVatLieuNgang.Cells(ChiSoDongTrangHienTai + ChiSoCongTac, clnCot.DonVi).Formula = shcongtrinhName & CotDonVi & DongHangMucTotNhat
                    shVatLieuNgang.Cells(ChiSoDongTrangHienTai + ChiSoCongTac, clnCot.KhoiLuong).Formula = shcongtrinhName & CotKhoiLuong & DongHangMucTotNhat

                Next
                ' First of the two heading rows of this block, also the top row passed to the
                ' border and layout calls below.
                DongPhanLoan = ChiSoDongTrangHienTai - 2
                For J = clnCot.KhoiLuong + 1 To TongSoCot
                    ' Stops once every material has a column, so the last block may leave some
                    ' material columns empty.
                    If CongTacCo1VatLieu > SoNhomVatLieu Then Exit For
                    shVatLieuNgang.Cells.Get(DongPhanLoan, J).Value = TenVatLieuAll(CongTacCo1VatLieu)
                    shVatLieuNgang.Cells.Get(DongPhanLoan + 1, J).Value = DonViAll(CongTacCo1VatLieu)

                    'Tinh tong khoi luong vat tu
                    For ChiSoCongTac = 0 To SoDongVatLieu
                        CongTac = HangMuc.CongTacs(ChiSoCongTac)
                        KhoiLuongTungVL = KhoiLuongTungVatLieu(CongTac, CongTacCo1VatLieu)
                        ' DongPhanLoan + 2 + task index lands on the task's data row,
                        ' ChiSoDongTrangHienTai + task index.
                        shVatLieuNgang.Cells(DongPhanLoan + ChiSoCongTac + 2, J).Value = KhoiLuongTungVL
                    Next
                    CongTacCo1VatLieu = CongTacCo1VatLieu + 1
                Next
                ' One row below the last task row.
                DongTongCong = ChiSoDongTrangHienTai + SoDongVatLieu + 1

                shVatLieuNgang.Rows(DongTongCong).Height = 25
                shVatLieuNgang.Cells.Get(DongTongCong, 0).Value = "TỔNG CỘNG :"
                For J = 0 To TongSoCot

                    If J = clnCot.STT Then
                        ' The label spans the five fixed columns and is right-aligned against the
                        ' first material column.
                        shVatLieuNgang.Cells.Get(DongTongCong, J).ColumnSpan = 5
                        shVatLieuNgang.Cells.Get(DongTongCong, clnCot.STT).HorizontalAlignment = CellHorizontalAlignment.Right
                    End If

                    shVatLieuNgang.Cells.Get(DongTongCong, J).Font = FontTongKhoiLuong
                    shVatLieuNgang.Cells.Get(DongTongCong, J).VerticalAlignment = CellVerticalAlignment.Center
                    If J > clnCot.KhoiLuong Then
                        shVatLieuNgang.Cells.Get(DongTongCong, J).CellType = CellType_VL
                        Ct_Damping = String.Empty
                        ' i runs one ahead of the data row, since the 0-based row i - 1 is row i
                        ' in formula terms. Rows whose task quantity or material value is zero are
                        ' left out.
                        For i As Integer = ChiSoDongTrangHienTai + 1 To DongTongCong
                            If (ConVertDouble(shVatLieuNgang.Cells(i - 1, clnCot.KhoiLuong).Value) <> 0) _
                                    AndAlso (ConVertDouble(shVatLieuNgang.Cells(i - 1, J).Value) <> 0) Then
                                ' Each kept row adds a product term; for data rows 5 and 6 with
                                ' labels E and F this builds "E6*F6+E7*F7+".
                                Ct_Damping = Ct_Damping & shVatLieuNgang.ColumnHeader.Columns(clnCot.KhoiLuong).Label _
                                            & i & "*" & shVatLieuNgang.ColumnHeader.Columns(J).Label & i & "+"
                            End If
                        Next
                        If Ct_Damping <> String.Empty Then
                            ' The trailing "+" is cut and the sum wrapped in ROUND, for example
                            ' ROUND(E6*F6+E7*F7,6). If no row qualifies, the cell gets no formula.
                            Ct_Damping = "ROUND(" & Left(Ct_Damping, Ct_Damping.Length - 1) & "," & LamTronKhoiLuongVLieu & ")"
                        End If
                        If Ct_Damping <> String.Empty Then
                            shVatLieuNgang.Cells.Get(DongTongCong, J).Formula = Ct_Damping
                        End If
                    End If
                Next

                ' Borders run from the block's heading rows down to its totals row.
                KetQua = KeDuongVien(DongPhanLoan, DongTongCong)
                Call MaterialAnalysis.TuDongGianDong(shVatLieuNgang, DongPhanLoan, DongTongCong, shVatLieuNgang.Cells(DongPhanLoan, clnCot.MaCT).Font)

                ' DaVeTieuDe is True only for the very first block, which reuses the fixed header
                ' at rows 0–4. Every later block, including those of later HangMucs, draws its own
                ' header five rows above its data.
                If (DaVeTieuDe = False) Then
                    Call VeTieuDe(ChiSoDongTrangHienTai - 5, HangMuc.Ten)
                Else
                    shVatLieuNgang.Cells(2, 0).Value = "HẠNG MỤC : " & HangMuc.Ten

                    DaVeTieuDe = False
                End If
                ' The row after the totals is the next block's title, so each block starts a new
                ' printed page.
                shVatLieuNgang.Rows(DongTongCong + 1).PageBreak = True

                ' Advances past this block's tasks, totals row and the next five header rows.
                ChiSoDongTrangHienTai = ChiSoDongTrangHienTai + SoDongVatLieu + 7
            Next
            ' Six rows back from the next block's first data row is this HangMuc's last totals
            ' row. With no blocks it lands one row above DongBDHMuc.
            DongKTHMuc(ChiSoCot) = ChiSoDongTrangHienTai - 6
        Next
        Me.DaTinhToan = True
ExitFunction:
        Me.DangTinhToan = False
        Ct_Damping = Nothing
        CellType_CongTac = Nothing
        CellType_HaoPhiDinhMuc = Nothing
        CellType_VL = Nothing
        HangMuc = Nothing
        CongTac = Nothing
        HPDM = Nothing

        ' The returned error number is the only signal to the caller; the error is also logged and
        ' cleared.
        If Err.Number <> 0 Then
            ThongKeVatLieuNgang = Err.Number
            ErrHdObject.pFileName = "TepTinLoi.text"
            ErrHdObject.Trap(Err.Number, Err.Description, "Dßng : " & Erl() & ". Module : cThongKeVatLieuNgang.ThongKeVatLieuNgang")
            Err.Clear()
        End If
    End Function

    ''' <summary>
    ''' Empty cells (Nothing) and non-numeric text both count as 0, so the totals formula skips
    ''' them.
    ''' </summary>
    Private Function ConVertDouble(ByVal So As String) As Double
        If So Is Nothing OrElse Not IsNumeric(So.Trim) Then
            ConVertDouble = 0.0
        Else
            ConVertDouble = CDbl(So)
        End If
    End Function

    ''' <summary>
    ''' Number format with comma as decimal separator and dot as thousands separator, non-fixed
    ''' decimals and a range of ±999999999999.
    ''' </summary>
    Private Function TaoNumberCellType(ByRef DecimalPlaces As Short, ByRef ShowSeparator As Boolean) As FarPoint.Win.Spread.CellType.NumberCellType
        Dim numCellType As FarPoint.Win.Spread.CellType.NumberCellType = New FarPoint.Win.Spread.CellType.NumberCellType()

        numCellType.DecimalPlaces = DecimalPlaces
        numCellType.DecimalSeparator = ","
        numCellType.Separator = "."
        numCellType.WordWrap = True

        numCellType.LeadingZero = FarPoint.Win.Spread.CellType.LeadingZero.Yes
        numCellType.FixedPoint = False
        numCellType.ShowSeparator = ShowSeparator

        numCellType.MaximumValue = 999999999999.0
        numCellType.MinimumValue = -999999999999.0
        TaoNumberCellType = numCellType
    End Function

#Region "Chia DuongKe"
    ''' <summary>
    ''' These overloads apply the header-style grid (KeLuoiTieuDe), the body-style grid
    ''' (KeLuoiNoiDung), or both, to regions of shVatLieuNgang.
    ''' </summary>
    Private Function SetGridBorder(ByRef TieuDe As cVungDinhDang) As Integer
        Dim ketqua As Integer
        Dim sht As FarPoint.Win.Spread.SheetView = shVatLieuNgang
        ketqua = TieuDe.KeLuoiTieuDe(sht)
        sht = Nothing
    End Function
    Private Function SetGridBorder(ByRef NoiDung As cVungDinhDang, ByRef DinhDangNoiDung As Boolean) As Integer
        Dim ketqua As Integer
        Dim sht As FarPoint.Win.Spread.SheetView = shVatLieuNgang
        ketqua = NoiDung.KeLuoiNoiDung(sht)
        sht = Nothing
    End Function
    Private Function SetGridBorder(ByRef TieuDe As cVungDinhDang, ByRef NoiDung As cVungDinhDang) As Integer
        Dim ketqua As Integer
        Dim sht As FarPoint.Win.Spread.SheetView = shVatLieuNgang
        ketqua = TieuDe.KeLuoiTieuDe(sht)
        ketqua = NoiDung.KeLuoiNoiDung(sht)
        sht = Nothing
    End Function
    ''' <summary>
    ''' Splits a block into border regions by its height. A gap of 2 rows gets header-style lines. A
    ''' gap of 3 gets header-style lines on both the heading pair and the single data row. A larger
    ''' gap gets header-style lines on the headings and body-style lines on the data rows. The
    ''' totals row at DongKT always gets header-style lines. With three tasks, DongBD 3 and DongKT
    ''' 8, rows 3–4 are header-style, 5–7 body-style and 8 header-style.
    ''' </summary>
    Private Function KeNoiDungVaTieuDe(ByVal DongBD As Integer, _
            ByVal CotBD As Integer, _
            ByVal DongKT As Integer, _
            ByVal MaxCol As UShort) As Integer

        Dim VungDN As cVungDinhDang
        Dim VungDN2 As cVungDinhDang
        Dim ketqua As Integer

        If (DongKT - DongBD = 2) Then
            VungDN = New cVungDinhDang(DongBD, CotBD, DongKT - 1, MaxCol)
            ketqua = SetGridBorder(VungDN)

        ElseIf (DongKT - DongBD = 3) Then
            VungDN = New cVungDinhDang(DongBD, CotBD, DongBD + 1, MaxCol)
            VungDN2 = New cVungDinhDang(DongBD + 2, CotBD, DongKT - 1, MaxCol)
            ketqua = SetGridBorder(VungDN)
            ketqua = SetGridBorder(VungDN2)

        ElseIf (DongKT - DongBD > 3) Then
            VungDN = New cVungDinhDang(DongBD, CotBD, DongBD + 1, MaxCol)
            VungDN2 = New cVungDinhDang(DongBD + 2, CotBD, DongKT - 1, MaxCol)
            ketqua = SetGridBorder(VungDN, VungDN2)
        End If
        VungDN = New cVungDinhDang(DongKT, CotBD, DongKT, MaxCol)
        ketqua = SetGridBorder(VungDN)

        VungDN = Nothing
        VungDN2 = Nothing
    End Function
    ''' <summary>
    ''' Borders span from column 0 to TongSoCot, the last material column.
    ''' </summary>
    Private Function KeDuongVien(ByVal DongBD As Integer, ByVal DongKT As Integer) As Integer
        Dim CotBD As Integer = 0
        Dim MaxCol As UShort = TongSoCot
        Call KeNoiDungVaTieuDe(DongBD, CotBD, DongKT, MaxCol)
    End Function

#End Region
#Region "Nhay Den VL/NC  Hang Muc"
    ''' <summary>
    ''' Selects column 0 of the HangMuc's first title row, scrolls it to the top left of grdCT and
    ''' gives grdCT focus. Indexes above TongHangMuc and rows below 0 are ignored.
    ''' </summary>
    Public Function NhayHangMuc(ByRef HM As Integer, ByRef grdCT As FarPoint.Win.Spread.FpSpread) As Integer
        Dim DongChon As Integer
        If HM <= CongTrinh.TongHangMuc Then
            DongChon = DongBDHMuc(HM)
            If DongChon > -1 Then
                shVatLieuNgang.ClearSelection()
                shVatLieuNgang.AddSelection(DongChon, 0, 1, 1)
                shVatLieuNgang.SetActiveCell(DongChon, 0, False)
                grdCT.ShowActiveCell(VerticalPosition.Top, HorizontalPosition.Left)
                DongChon = grdCT.Focus()
            End If
        End If
    End Function
#End Region

End Class
