' Loads a real-estate investment workbook into a two-sheet FarPoint Spread grid on frmBDS, finds
' indicator rows by the codes in column 4, grades five indicators against thresholds and writes a
' verdict. Callers set DuongDan, then call Constructor, then TinhBDS. The first TinhBDS loads the
' default workbook under CauHinh and shows the form modally; after that, the toolbar Open, Export
' and Print buttons act on the grid. Edits on the input sheet set ThayDoi, and grading through
' DanhGiaBDS runs only when the results tab is clicked or before an export. Row indexes found by
' TimCacDong are shared fields that every grading method reads.
Imports System.Drawing
Imports System.Windows.Forms

Public Class cBatDongSan
    ''' <summary>
    ''' Dong* fields hold row indexes found by TimCacDong: DongLSNH and DongGiaThue are rows on
    ''' shDauVao (sheet 0), the rest are rows on shBDS (sheet 1). DanhGia* hold the latest grade for
    ''' each indicator and are filled ByRef by DanhGia1ChiTieu. LanDau stays True until the first
    ''' TinhBDS, and ThayDoi marks input edits that have not been graded yet.
    ''' </summary>
    Private LanDau As Boolean, TepExcel As String, KQ As Integer, ThayDoi As Boolean, LaiSuat As Double, DongLSNH, DongGiaThue, DongLS, DongDT, DongTongCPMua, DongGiaMax, DongROI, DongTROI, DongDanhGiaTongThe As Short, DanhGiaLS, DanhGiaDT, DanhGiaGiaMax, DanhGiaROI, DanhGiaTROI As KieuDanhGia, shDauVao, shBDS As FarPoint.Win.Spread.SheetView

    Public DuongDan As String

    Private WithEvents tsMo As ToolStripButton, tsXuatExcel As ToolStripButton, tsInAn As ToolStripButton, grdBDS As FarPoint.Win.Spread.FpSpread
    Private frmBDS As frmBDS
    ''' <summary>
    ''' Column indexes shared by both sheets: column 2 holds ratios, column 3 money amounts, and
    ''' column 4 the row codes that TimCacDong matches.
    ''' </summary>
    Private Const CotTyLe As Byte = 2, CotTien As Byte = 3, CotKyHieu As Byte = 4
    ''' <summary>
    ''' Parallel to MangXepLoai, worst to best: index i is grade i+1. The threshold arrays below are
    ''' sized from MangXepLoai, so both arrays must keep the same length.
    ''' </summary>
    Private MangBac() As Byte = {1, 2, 3, 4, 5}
    Private MangXepLoai() As String = {"Tồi tệ", "Kém", "Trung bình", "Tốt", "Rất tốt"}
    Public Sub New()
        ThayDoi = False : LanDau = True
    End Sub
    ''' <summary>
    ''' Reads DuongDan when it is called, so DuongDan must be set first. Binding the form's controls
    ''' to the WithEvents fields here is what attaches the Click and Change handlers below.
    ''' </summary>
    Public Sub Constructor()
        frmBDS = New frmBDS
        tsMo = frmBDS.tsMo
        tsXuatExcel = frmBDS.tsXuatExcel
        tsInAn = frmBDS.tsInAn
        grdBDS = frmBDS.grdBDS
        TepExcel = DuongDan & "\CauHinh\BDS.xlsx"
    End Sub
    ''' <summary>
    ''' Leaves MangXepLoai as Nothing, so no grading method can run afterwards; this must be the
    ''' last call on the instance.
    ''' </summary>
    Public Sub Destructor()
        DuongDan = Nothing
        TepExcel = Nothing : MangXepLoai = Nothing
        tsMo = Nothing : tsXuatExcel = Nothing : tsInAn = Nothing
        shDauVao = Nothing : shBDS = Nothing
        grdBDS = Nothing
        If frmBDS IsNot Nothing Then
            frmBDS.Close()
            frmBDS = Nothing
        End If
    End Sub
    ''' <summary>
    ''' Only edits on the input sheet (index 0) mark the results stale; edits on the results sheet
    ''' never trigger regrading.
    ''' </summary>
    Private Sub grdBDS_Change(ByVal sender As Object, ByVal e As FarPoint.Win.Spread.ChangeEventArgs) Handles grdBDS.Change
        Select Case grdBDS.ActiveSheetIndex
            Case 0
                ThayDoi = True
        End Select
    End Sub
    ''' <summary>
    ''' Regrades only when the user switches to the results tab and only if the input changed since
    ''' the last grading; the flag is cleared before grading.
    ''' </summary>
    Private Sub grdBDS_SheetTabClick(ByVal sender As Object, ByVal e As FarPoint.Win.Spread.SheetTabClickEventArgs) Handles grdBDS.SheetTabClick
        Select Case e.SheetTabIndex
            Case 1
                If ThayDoi Then
                    ThayDoi = False
                    DanhGiaBDS()
                End If
        End Select
    End Sub
    ''' <summary>
    ''' The formula box is detached while the workbook loads and reattached at the end. A nonzero KQ
    ''' from MoTepExcel aborts. On the first call TepExcel is cleared even if loading failed, so the
    ''' next Open or Export asks for a file name.
    ''' </summary>
    Public Sub TinhBDS()
        frmBDS.txtFormula.Detach()
        KQ = cUtilities.MoTepExcel(grdBDS, TepExcel, True, DuongDan, Nothing)
        If LanDau Then
            TepExcel = Nothing
        End If
        If KQ <> 0 Then Exit Sub
        ' Set so that the first visit to the results tab grades the freshly loaded data.
        ThayDoi = True
        grdBDS.EditModeReplace = True
        grdBDS.ScrollBarMaxAlign = True
        grdBDS.ScrollBarShowMax = False
        grdBDS.ScrollTipPolicy = FarPoint.Win.Spread.ScrollTipPolicy.Vertical
        shDauVao = grdBDS.Sheets(0)
        shBDS = grdBDS.Sheets(1)
        ' Leaves 20 spare rows on the input sheet and 100 on the results sheet, room for data
        ' entry and for the verdict lines written below the DGTT row.
        Dim Dong As Short = shDauVao.GetLastNonEmptyRow(FarPoint.Win.Spread.NonEmptyItemFlag.Data) + 20
        With shDauVao
            .RowCount = Dong : .ColumnCount = 6

        End With
        Dong = shBDS.GetLastNonEmptyRow(FarPoint.Win.Spread.NonEmptyItemFlag.Data) + 100
        With shBDS
            .RowCount = Dong : .ColumnCount = 6

        End With
        grdBDS.ActiveSheetIndex = 0
        With shDauVao
            .ActiveRowIndex = 2 : .ActiveColumnIndex = 5
        End With
        With frmBDS
            .grdBDS_EnterCell(Nothing, Nothing)
            .txtFormula.Attach(grdBDS)
        End With
        ' Must run before any grading, because every DanhGia method reads the row fields it fills.
        TimCacDong()
        ' LanDau is cleared before ShowDialog, so an Open click made while the modal form is up
        ' reloads the grid without showing the form a second time.
        If LanDau Then
            LanDau = False
            KQ = frmBDS.ShowDialog()
        End If
    End Sub
    ''' <summary>
    ''' For both sheets, each column 2 cell whose general cell type has a format string ending in
    ''' "%" receives the same shared percent cell type instance; other cells are left as they are.
    ''' </summary>
    Private Sub DinhDang()
        Dim DongCuoi, Dong As Short
        Dim Cell As FarPoint.Win.Spread.Cell, CG As FarPoint.Win.Spread.CellType.GeneralCellType, CO As FarPoint.Win.Spread.CellType.PercentCellType, sh As FarPoint.Win.Spread.SheetView, CD As String
        CO = cUtilities.TaoPercentCellType(2)

        For I As Byte = 0 To 1
            sh = grdBDS.Sheets(I)
            DongCuoi = sh.GetLastNonEmptyRow(FarPoint.Win.Spread.NonEmptyItemFlag.Data)
            For Dong = 0 To DongCuoi
                Cell = sh.Cells(Dong, CotTyLe)
                If Cell.CellType IsNot Nothing AndAlso TypeOf Cell.CellType Is FarPoint.Win.Spread.CellType.GeneralCellType Then
                    CG = CType(Cell.CellType, FarPoint.Win.Spread.CellType.GeneralCellType)
                    CD = CG.FormatString
                    If CD IsNot Nothing AndAlso CD.Length > 0 Then
                        If CD.Substring(CD.Length - 1, 1) = "%" Then
                            Cell.CellType = CO
                        End If
                    End If
                End If
            Next
        Next
        CD = Nothing : CG = Nothing : CO = Nothing : Cell = Nothing : sh = Nothing
    End Sub
    ''' <summary>
    ''' The input sheet is scanned bottom-up, so the topmost LSNH or RENT row wins; the results
    ''' sheet is scanned top-down, so the bottommost match wins. Codes are compared after trimming
    ''' and upper-casing. A missing code leaves its field at its previous value, which is 0 at
    ''' first. DGTT stores the row after the marker, where the verdict lines start.
    ''' </summary>
    Private Sub TimCacDong()
        Dim Dong As Short, TenDong As String
        Dong = shDauVao.GetLastNonEmptyRow(FarPoint.Win.Spread.NonEmptyItemFlag.Data)
        For Dong = Dong To 0 Step -1
            TenDong = shDauVao.Cells(Dong, CotKyHieu).Text.Trim.ToUpper
            Select Case TenDong
                Case "LSNH"
                    DongLSNH = Dong
                Case "RENT"
                    DongGiaThue = Dong
            End Select
        Next Dong
        Dong = shBDS.GetLastNonEmptyRow(FarPoint.Win.Spread.NonEmptyItemFlag.Data)
        For Dong = 0 To Dong
            TenDong = shBDS.Cells(Dong, CotKyHieu).Text.Trim.ToUpper
            Select Case TenDong
                Case "LS"
                    DongLS = Dong
                Case "DT"
                    DongDT = Dong
                Case "TCPM"
                    DongTongCPMua = Dong
                Case "GIAMAX"
                    DongGiaMax = Dong
                Case "ROI"
                    DongROI = Dong
                Case "TROI"
                    DongTROI = Dong
                Case "DGTT"
                    DongDanhGiaTongThe = Dong + 1
            End Select
        Next Dong
        TenDong = Nothing
    End Sub
    ''' <summary>
    ''' With no LSNH row (row 0 counts as none), LaiSuat keeps its previous value. The order
    ''' matters: DanhGiaTongThe reads the DT and TROI grades set by the calls before it.
    ''' </summary>
    Private Sub DanhGiaBDS()
        If DongLSNH > 0 Then LaiSuat = CDbl(shDauVao.Cells(DongLSNH, CotTyLe).Value)
        DanhGiaChiTieuLoiSuatChoThue()
        DanhGiaChiTieuDongTien()
        DanhGiaChiTieuGiaMuaMax()
        DanhGiaChiTieuROI()
        DanhGiaChiTieuTROI()
        DanhGiaTongThe()
    End Sub
    ''' <summary>
    ''' Thresholds are the bank rate plus 0, 2, 4, 6 and 8 points; SoMax / 2 is floating division,
    ''' so 4 / 2 = 2. With LaiSuat 0.06 they are {0.06, 0.08, 0.10, 0.12, 0.14}.
    ''' </summary>
    Private Sub DanhGiaChiTieuLoiSuatChoThue()
        Dim Dem, SoBac As Short, SoXL() As Double, SoMax As Short, LS As Double
        SoMax = MangXepLoai.Length - 1
        ReDim SoXL(SoMax)
        LS = LaiSuat + 0.04 + SoMax / 2 * 0.02
        For Dem = SoMax To 0 Step -1
            SoXL(Dem) = LS
            LS -= 0.02
        Next Dem
        DanhGia1ChiTieu(DongLS, CotTyLe, SoXL, DanhGiaLS)
        SoXL = Nothing
    End Sub

    ''' <summary>
    ''' Thresholds come from the rent R on the input sheet: {-0.0001, 0, 0.25R, 0.5R, 0.75R}. With R
    ''' = 10,000,000 and a cash flow of 3,000,000, the highest threshold met is 2,500,000, so index
    ''' 2 gives grade 3.
    ''' </summary>
    Private Sub DanhGiaChiTieuDongTien()
        Dim Dong, Truoc, SoMax As Short, SoXL(), TienMin As Double, TienBac As Double
        TienMin = shDauVao.Cells(DongGiaThue, CotTien).Value
        TienBac = TienMin * 0.25
        SoMax = MangXepLoai.Length - 1
        ReDim SoXL(SoMax)
        SoXL(0) = -1 / 10000
        SoXL(1) = 0
        For Dong = 2 To SoMax
            Truoc = Dong - 1
            SoXL(Dong) = SoXL(Truoc) + TienBac
        Next Dong
        DanhGia1ChiTieu(DongDT, CotTien, SoXL, DanhGiaDT)
        SoXL = Nothing
    End Sub

    ''' <summary>
    ''' Same pattern in 10% steps of the total purchase cost C from the results sheet, {-0.0001, 0,
    ''' 0.1C, 0.2C, 0.3C}, compared with the GIAMAX row in column 3.
    ''' </summary>
    Private Sub DanhGiaChiTieuGiaMuaMax()
        Dim Dong, Truoc, SoMax As Short, SoXL(), TienMin As Double, TienBac As Double
        TienMin = shBDS.Cells(DongTongCPMua, CotTien).Value
        TienBac = TienMin * 0.1
        SoMax = MangXepLoai.Length - 1
        ReDim SoXL(SoMax)
        SoXL(0) = -1 / 10000
        SoXL(1) = 0
        For Dong = 2 To SoMax
            Truoc = Dong - 1
            SoXL(Dong) = SoXL(Truoc) + TienBac
        Next Dong
        DanhGia1ChiTieu(DongGiaMax, CotTien, SoXL, DanhGiaGiaMax)
        SoXL = Nothing
    End Sub

    ''' <summary>
    ''' Uses the same thresholds as the rental yield, applied to the ROI row's ratio in column 2.
    ''' </summary>
    Private Sub DanhGiaChiTieuROI()
        Dim Dem, SoBac As Short, SoXL() As Double, SoMax As Short, LS As Double
        SoMax = MangXepLoai.Length - 1
        ReDim SoXL(SoMax)
        LS = LaiSuat + 0.04 + SoMax / 2 * 0.02
        For Dem = SoMax To 0 Step -1
            SoXL(Dem) = LS
            LS -= 0.02
        Next Dem
        DanhGia1ChiTieu(DongROI, CotTyLe, SoXL, DanhGiaROI)
        SoXL = Nothing
    End Sub
    ''' <summary>
    ''' Same thresholds again, applied to the TROI row; this grade also decides the overall verdict.
    ''' </summary>
    Private Sub DanhGiaChiTieuTROI()
        Dim Dem, SoBac As Short, SoXL() As Double, SoMax As Short, LS As Double
        SoMax = MangXepLoai.Length - 1
        ReDim SoXL(SoMax)
        LS = LaiSuat + 0.04 + SoMax / 2 * 0.02
        For Dem = SoMax To 0 Step -1
            SoXL(Dem) = LS
            LS -= 0.02
        Next Dem
        DanhGia1ChiTieu(DongTROI, CotTyLe, SoXL, DanhGiaTROI)
        SoXL = Nothing
    End Sub
    ''' <summary>
    ''' Bac is 1 to 5 and XepLoai is the grade name; DanhGia is never set in this class.
    ''' </summary>
    Friend Structure KieuDanhGia
        Dim Bac As Byte, XepLoai, DanhGia As String
    End Structure
    ''' <summary>
    ''' Walks the thresholds from the highest down and takes the first one the value meets or
    ''' exceeds. With thresholds {0.06, ..., 0.14}, a value of 0.11 gives index 2, grade 3. A value
    ''' below every threshold lets the loop finish with Dong = -1, which gives grade 1. The value is
    ''' always read from shBDS.
    ''' </summary>
    Private Sub DanhGia1ChiTieu(ByRef DongChiTieu As Short, ByRef CotChiTieu As Byte, ByRef MangSo() As Double, ByRef DanhGia As KieuDanhGia)
        Dim GiaTri As Double, Dong As Short, Cell As FarPoint.Win.Spread.Cell
        GiaTri = shBDS.Cells(DongChiTieu, CotChiTieu).Value
        For Dong = MangSo.Length - 1 To 0 Step -1
            If GiaTri >= MangSo(Dong) Then
                DanhGia.Bac = MangBac(Dong)
                DanhGia.XepLoai = MangXepLoai(Dong)
                Exit For
            End If
        Next Dong
        If Dong < 0 Then
            DanhGia.Bac = MangBac(0)
            DanhGia.XepLoai = MangXepLoai(0)
        End If
        ' The grade text goes in column 2 of the row just below the indicator and replaces any
        ' formula there; grades 3 and up show in blue, lower grades in red.
        Dong = DongChiTieu + 1
        Cell = shBDS.Cells(Dong, 2)
        Cell.Formula = Nothing
        If DanhGia.Bac >= 3 Then
            Cell.ForeColor = Color.Blue
        Else
            Cell.ForeColor = Color.Red
        End If
        Cell.Value = DanhGia.XepLoai.ToUpper
        Cell = Nothing
    End Sub

    ''' <summary>
    ''' Clears column 0 from the verdict start to the last data row, so lines from an earlier
    ''' grading don't remain. It then builds one verdict line and a closing note.
    ''' </summary>
    Private Sub DanhGiaTongThe()
        Dim Dong As Short, DongLast As Short, DongGhi As Short
        Dim DanhGia() As String
        Dim DanhGiaSang, DanhGiaToi As Single
        DongLast = shBDS.GetLastNonEmptyRow(FarPoint.Win.Spread.NonEmptyItemFlag.Data)
        For Dong = DongDanhGiaTongThe To DongLast
            shBDS.Cells(Dong, 0).Formula = Nothing
            shBDS.Cells(Dong, 0).Value = Nothing
        Next
        ' -1 means empty; ThemDanhGia increments before writing, so DongLast ends as the index of
        ' the last line.
        DongLast = -1
        ' Grade 1 means negative cash flow, and the property is rejected whatever the return.
        ' Grades 2 and 3 (cash flow from zero to under half the rent) and the grades above them
        ' take the verdict from the total return grade.
        If DanhGiaDT.Bac < 2 Then ' TRA TIEN DE D< 1
            ThemDanhGia(DanhGia, DongLast, "Nếu chỉ dùng BĐS này để cho thuê thì : RẤT TỒI TỆ, KHÔNG MUA vì hàng tháng bạn phải bù lỗ chi phí quản lý vận hành")
        ElseIf DanhGiaDT.Bac <= 3 Then ' TRA TIEN DE D=1
            If DanhGiaTROI.Bac < 3 Then ' TRA TIEN DE D=1 nhung Troi < stk
                ThemDanhGia(DanhGia, DongLast, "Nếu chỉ dùng BĐS này để cho thuê thì : KHÔNG BẰNG GỬI TIẾT KIỆM NGÂN HÀNG")
            ElseIf DanhGiaTROI.Bac = 3 Then ' TRA TIEN DE D=1 nhung Troi = stk
                ThemDanhGia(DanhGia, DongLast, "Nếu chỉ dùng BĐS này để cho thuê thì : HƠN KHÔNG NHIỀU GỬI TIẾT KIỆM NGÂN HÀNG")
            Else                     ' TRA TIEN DE D=1 nhung Troi >stk
                ThemDanhGia(DanhGia, DongLast, "Nếu chỉ dùng BĐS này để cho thuê thì : VẪN HƠN GỬI TIẾT KIỆM NGÂN HÀNG")
            End If
        ElseIf DanhGiaDT.Bac > 3 Then
            If DanhGiaTROI.Bac < 3 Then
                ThemDanhGia(DanhGia, DongLast, "Nếu chỉ dùng BĐS này để cho thuê thì : KHÔNG BẰNG GỬI TIẾT KIỆM NGÂN HÀNG")
            ElseIf DanhGiaTROI.Bac = 3 Then
                ThemDanhGia(DanhGia, DongLast, "Nếu chỉ dùng BĐS này để cho thuê thì : HƠN KHÔNG NHIỀU GỬI TIẾT KIỆM NGÂN HÀNG")
            ElseIf DanhGiaTROI.Bac = 4 Then
                ThemDanhGia(DanhGia, DongLast, "Nếu chỉ dùng BĐS này để cho thuê thì : TỐT, NÊN CÂN NHẮC MUA VÀO")
            Else
                ThemDanhGia(DanhGia, DongLast, "Nếu chỉ dùng BĐS này để cho thuê thì : QUÁ TỐT, MUA NGAY KẺO LỠ")
            End If
        End If

        ThemDanhGia(DanhGia, DongLast, "Tuy nhiên bạn cũng nên cân nhắc kỹ dựa trên kết quả ĐÁNH GIÁ của cả 5 chỉ tiêu ở trên để đưa ra quyết định cuối cùng")
        ' Column 0 is widened for a while to the sum of columns 0 to 3, so GetPreferredRowHeight
        ' measures each line at that width; the original width is restored afterwards. Column 4 is
        ' shown during the writes and hidden again at the end.
        shBDS.Columns(4).Visible = True
        DanhGiaToi = shBDS.Columns(0).Width
        DanhGiaSang = 0
        For Dong = 0 To 3
            DanhGiaSang += shBDS.Columns(Dong).Width
        Next Dong
        shBDS.Columns(0).Width = DanhGiaSang
        DongGhi = DongDanhGiaTongThe
        For Dong = 0 To DongLast
            shBDS.Cells(DongGhi, 0).Value = DanhGia(Dong)
            shBDS.Rows(DongGhi).Height = shBDS.GetPreferredRowHeight(DongGhi, True, False) + 2
            DongGhi = DongGhi + 1
        Next Dong
        shBDS.Columns(4).Visible = False
        shBDS.Columns(0).Width = DanhGiaToi
    End Sub
    ''' <summary>
    ''' Grows the array by one with ReDim Preserve, which also works when the array is still
    ''' Nothing, then stores the text with a "+   " prefix and a closing period.
    ''' </summary>
    Private Sub ThemDanhGia(ByRef Text() As String, ByRef Tong As Short, ByRef NoiDungDanhGia As String)
        Tong = Tong + 1 : ReDim Preserve Text(Tong)
        Text(Tong) = "+   " & NoiDungDanhGia & "."
    End Sub
    ''' <summary>
    ''' TepExcel is non-null only while a path is remembered: the default path before the first
    ''' load, or a file picked earlier. In that case the file reloads with no prompt. Cancelling the
    ''' dialog leaves everything unchanged.
    ''' </summary>
    Private Sub tsMo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsMo.Click
        Dim CoBan As Boolean = True
        If TepExcel Is Nothing Then
            CoBan = False
            With New OpenFileDialog()
                .Title = "Tên tệp đầu tư BĐS cần mở" : .FileName = String.Empty : .Filter = "Tep BDS (*.xlsx)|*.xlsx|Tat ca cac tep ( *.* )|*.*"
                KQ = .ShowDialog
                If KQ = System.Windows.Forms.DialogResult.OK Then
                    TepExcel = .FileName
                    CoBan = True
                End If
            End With
        End If
        If Not CoBan Then Exit Sub
        TinhBDS()
    End Sub
    ''' <summary>
    ''' Saves to the remembered file if there is one, otherwise asks for a name. Pending edits are
    ''' graded first so the exported verdicts match the input. Any existing file is deleted before
    ''' SaveExcel; a False result or a missing file afterwards shows a warning.
    ''' </summary>
    Private Sub tsXuatExcel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsXuatExcel.Click
        Dim KQ1 As Boolean, TenTep As String
        TenTep = TepExcel
        If TenTep Is Nothing Then
            With New SaveFileDialog
                .Title = "Tên tệp đầu tư BĐS cần ghi" : .FileName = String.Empty : .Filter = "Tep BDS (*.xlsx)|*.xlsx|Tat ca cac tep ( *.* )|*.*"
                KQ = .ShowDialog
                If KQ = System.Windows.Forms.DialogResult.OK Then
                    TenTep = .FileName
                End If
            End With
        End If
        If TenTep Is Nothing Then Exit Sub
        If ThayDoi Then
            ThayDoi = False
            DanhGiaBDS()
        End If
        If IO.File.Exists(TenTep) Then IO.File.Delete(TenTep)
        KQ1 = grdBDS.SaveExcel(TenTep, FarPoint.Excel.ExcelSaveFlags.UseOOXMLFormat)
        If Not KQ1 OrElse Not IO.File.Exists(TenTep) Then
            KQ = MessageBox.Show("Chưa xuất được sang Excel, Xin hãy thông báo lỗi này tới nhà sản xuất phần mềm." & vbNewLine & "Tel : (01) 23. 456. 789 hoặc (01) 23. 456. 780.     Mobi : 0900. 000. 001 hoặc 0900. 000. 002", "Cảnh báo !", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If
        TenTep = Nothing
    End Sub


    ''' <summary>
    ''' Prints the active sheet from the first cell to the last row and column with data, with a
    ''' preview first.
    ''' </summary>
    Private Sub tsInAn_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsInAn.Click
        Dim sh As FarPoint.Win.Spread.SheetView, Dong As Short, Cot As Byte
        With grdBDS
            sh = .ActiveSheet
            If sh Is Nothing Then Exit Sub
            Dong = sh.GetLastNonEmptyRow(FarPoint.Win.Spread.NonEmptyItemFlag.Data)
            Cot = sh.GetLastNonEmptyColumn(FarPoint.Win.Spread.NonEmptyItemFlag.Data)
            With sh.PrintInfo
                .RowStart = 0
                .ColStart = 0
                .RowEnd = Dong
                .ColEnd = Cot
                .Preview = True
            End With
            .PrintSheet(sh)
        End With
        sh = Nothing
    End Sub
End Class
