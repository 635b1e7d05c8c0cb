' Edits the work items of the DinhMuc database and their consumption lines in frmDM. The inherited
' clsVatLieu code handles the list grid and the MSCV, TenCV and DvTinh fields, while this class
' fills, edits and saves grdHP for the current code. Constructor must run first to wire the form's
' controls and cell types into shared base fields. NhapSua then loads data, opens four OleDb
' connections through KetNoiCSDLVatTu and shows the form modally. Lines are grouped into VatLieu,
' NhanCong and May sections by a code's first letter, and each section starts with a heading row
' whose type sits in hidden column CotLoaiVT; saving rewrites all lines of the code in grid order.
Option Strict Off
Option Explicit On
Imports G8Data.cDataProcess
Imports G8Data.cUtilities
Imports FarPoint.Win
Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.CellType
Imports System.Runtime.InteropServices
Imports System.Data.OleDb
Imports System.Reflection
Imports System.Windows.Forms
''' <summary>
''' Base members such as Txt, FieldName, shVT, KQ, MaGoc and DangTinhToan are shared with the
''' inherited logic, so Constructor must assign the form-related ones before any inherited method
''' runs.
''' </summary>
Public Class clsDinhMuc
	Inherits clsVatLieu
	''' <summary>
	''' Minimum row count of the consumption grid. It is taken from the designer row count of grdHP
	''' in Constructor and replaced by 20 when that is zero or less. Refills never shrink the grid
	''' below it, so empty rows remain for typing.
	''' </summary>
	Dim SoDongHaoPhiMacDinh As SByte
    Public Const CV = "CV"
    Public Const TenTepDinhMucChuan = "DinhMuc.mdb"
    Public Const TenTepCVDMChuan = "CVDM.mdb"
    ''' <summary>
    ''' Hidden grdHP column where each section heading row stores its eLoaiVT value as a byte.
    ''' XacDinhLoaiVT walks upward through it to find the section of a row with an empty code.
    ''' </summary>
    Friend Const CotLoaiVT As Byte = 5
	''' <summary>
	''' File, table and connection for each of the four sources (DinhMuc, VatLieu, NhanCong, May).
	''' KetNoiCSDLVatTu resolves them and Destructor closes the connections.
	''' </summary>
	Dim TenTepDinhMuc, TenTepVatLieu, TenTepNhanCong, TenTepMay As String
	Dim TenBangDinhMuc, TenBangVatLieu, TenBangNhanCong, TenBangMay As String
	Dim CnDinhMuc, CnVatLieu, CnNhanCong, CnMay As OleDbConnection
    ''' <summary>
    ''' Number cell type for the quantity column 3 of grdHP. It is reapplied to every row the code
    ''' fills or inserts.
    ''' </summary>
    Dim NcHPDM As NumberCellType
    Dim CheckBoxCellType As CheckBoxCellType

    ''' <summary>
    ''' Hosts every control referenced below; Constructor creates it and NhapSua shows it modally.
    ''' </summary>
    Private WithEvents frmVT As frmDM

    ''' <summary>
    ''' Assigning these WithEvents fields in Constructor attaches the Handles clauses further down.
    ''' Destructor sets them to Nothing, which detaches them.
    ''' </summary>
    Private WithEvents cmdXoaHP As Windows.Forms.Button
    Private WithEvents cmdVatTu As Windows.Forms.Button
    Private WithEvents tsTraVL As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents tsTraNC As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents tsTraMay As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents cmdChenDong As Windows.Forms.Button
    Private WithEvents cmdGopDM As System.Windows.Forms.Button
    Private WithEvents grdHP As FarPoint.Win.Spread.FpSpread

    ''' <summary>
    ''' First sheet of grdHP. Columns 0 to 4 hold code, name, unit, quantity KL and a checkbox
    ''' mapped to LVL, and column 5 holds the hidden section type.
    ''' </summary>
    Dim shHP As SheetView
    ''' <summary>
    ''' Bold underlined font that marks section heading rows.
    ''' </summary>
    Dim FontPhanLoai As Font
    ''' <summary>
    ''' One consumption line as read from the DinhMuc table or received from frmGopDM: code,
    ''' quantity KL and the LVL flag.
    ''' </summary>
    Friend Structure KieuVT
        Friend MaVT As String
        Friend KL As Double
        Friend Rieng As Boolean
        Friend LVL As String
    End Structure
    ''' <summary>
    ''' Values 1 to 3 index DanhSachLoaiVT after subtracting 1 and are written to column CotLoaiVT.
    ''' None means no section has been started yet.
    ''' </summary>
    Enum eLoaiVT As Byte
        None = 0
        VatLieu
        NhanCong
        May
    End Enum
    ''' <summary>
    ''' Must run before NhapSua: it creates frmDM, copies its controls into base fields and prepares
    ''' cell types and fonts. On normal completion control falls through to ErrHandler with
    ''' Err.Number 0, so the function returns 0. Any error returns its number after being trapped.
    ''' </summary>
    Friend Overrides Function Constructor() As Integer 'cmd_ConstructorCode
        On Error GoTo ErrHandler
        Dim Col As Byte

        '----Thiết lập thông số cho các biến toàn cục của Class
        ChoPhepUnload = False
        ' These settings tell the inherited code which database kind and which key and name fields
        ' to use. CotCanLoc and CotVuaLoc start at -1, the same value cmdGopDM passes when there
        ' is no filter text.
        LoaiCSDL = eLoaiCSDL.DinhMuc
        TongTinh = -1
        DaSuaDoi = False
        IDFieldName = "MSCV"
        TenTruongTen = "TenCV"
        CotTen = 1
        CotCanLoc = -1
        CotVuaLoc = -1

        '----Lưu thông số các control trên form Nhập để sử dụng chung
        frmVT = New frmDM
        frmThat = frmVT
        ChkTiep = frmVT.ChkTiep
        txtDV = frmVT.txtDV
        txtTen = frmVT.txtTen
        txtMS = frmVT.txtMS
        txtLocTheoCot = frmVT.txtLocTheoCot
        cbTinh = frmVT.CbTinh
        cbVT = frmVT.CbVL
        grdVT = frmVT.grdVT
        With grdVT
            .EditModeReplace = True
            .AutoClipboard = False
            .ScrollTipPolicy = FarPoint.Win.Spread.ScrollTipPolicy.Vertical
            shVT = .Sheets(0)
        End With
        grdHP = frmVT.grdHP
        grdHP.EditModeReplace = True
        shHP = grdHP.Sheets(0)
        ' Column 5 only carries the section type of heading rows, so the user never sees it.
        shHP.Columns(CotLoaiVT).Visible = False
        shVT.DisplayZero = False
        grdHP.Sheets(0).DisplayZero = False
        SoDongHaoPhiMacDinh = grdHP.Sheets(0).Rows.Count

        If SoDongHaoPhiMacDinh <= 0 Then SoDongHaoPhiMacDinh = 20

        CmdBack = frmVT.cmdBack
        CmdNext = frmVT.cmdNext
        CmdThem = frmVT.cmdThem
        CmdXoa = frmVT.cmdXoa
        CmdSua = frmVT.cmdSua
        CmdNew = frmVT.CmdNew
        CmdShowAll = frmVT.CmdShowAll
        CmdDong = frmVT.CmdDong
        chkTuTrongTu = frmVT.chkTuTrongTu
        CmdXoaBangVT = frmVT.CmdXoaBangVL
        CmdChon = frmVT.cmdChon
        cmdChenDong = frmVT.cmdChenDong
        cmdXoaHP = frmVT.cmdXoaHP
        cmdVatTu = frmVT.cmdVatTu
        tsTraVL = frmVT.tsTraVL
        tsTraNC = frmVT.tsTraNC
        tsTraMay = frmVT.tsTraMay
        cmdGopDM = frmVT.cmdGopDM

        ' Tạo mảng các Textbox có kiểu Text. tương ứng với các Field được lập chỉ mục
        TongField = 2
        ReDim Txt(TongField)
        For Col = 0 To 2
            Txt(Col) = New clsNewTextBox(clsNewTextBox.eKieuDuLieu.KieuText)
        Next
        Txt(0).pTextBox = txtMS
        Txt(1).pTextBox = txtTen
        Txt(2).pTextBox = txtDV

        ReDim FieldName(TongField)
        FieldName(0) = "MSCV"
        FieldName(1) = "TenCV"
        FieldName(2) = "DvTinh"

        '----Thiết lập mảng chứa chiều rộng cột
        LayDoRongCot()
        TextCellType = New TextCellType
        With TextCellType
            .WordWrap = True
        End With
        NcHPDM = TaoNumberCellType(8, ",", ".", True)
        CheckBoxCellType = New FarPoint.Win.Spread.CellType.CheckBoxCellType

        '----Thiết lập chuỗi SQL cơ sở
        SQLChuan = "Select MSCV, TenCV, DvTinh"

        FontPhanLoai = New Font("Microsoft Sans Serif", 8.25!, CType((FontStyle.Bold Or FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point)

ErrHandler:
        If Err.Number Then
            Constructor = Err.Number
            Call ErrHdObject.Trap(Err.Number, Err.Description, "Dòng : " & Erl() & ". Module : clsDinhMuc.Constructor")
            Err.Clear()
        End If
    End Function

    ''' <summary>
    ''' Runs the base Destructor first, then closes the four connections opened by KetNoiCSDLVatTu
    ''' and drops control references. ErrHdObject is cleared after any trapping, so nothing can be
    ''' reported through it afterwards.
    ''' </summary>
    Function Destructor() As Integer 'cmd_DestructorCode
        On Error GoTo ErrHandler
        KQ = MyBase.Destructor()

        TenBangDinhMuc = Nothing
        TenBangVatLieu = Nothing : TenBangNhanCong = Nothing : TenBangMay = Nothing
        TenTepDinhMuc = Nothing
        TenTepVatLieu = Nothing : TenTepNhanCong = Nothing : TenTepMay = Nothing
        CloseConnection(CnDinhMuc, True)
        CloseConnection(CnVatLieu, True) : CloseConnection(CnNhanCong, True) : CloseConnection(CnMay, True)
        NcHPDM = Nothing
        CheckBoxCellType = Nothing
        cmdXoaHP = Nothing : cmdVatTu = Nothing
        tsTraVL = Nothing : tsTraNC = Nothing : tsTraMay = Nothing
        cmdChenDong = Nothing : cmdGopDM = Nothing
        shHP = Nothing : grdHP = Nothing
        frmVT = Nothing
ErrHandler:
        If Err.Number Then
            Destructor = Err.Number
            Call ErrHdObject.Trap(Err.Number, Err.Description, "Dòng : " & Erl() & ". Module : " & "Destructor")
            Err.Clear()
        End If
        ErrHdObject = Nothing
    End Function
    ''' <summary>
    ''' Order matters. NapDuLieuLenForm fills the fields, including txtMS, which TraDinhMuc reads.
    ''' KetNoiCSDLVatTu then sets TenBangDinhMuc and the connections TraDinhMuc needs, the grid is
    ''' filled, and the form is shown modally. A nonzero result from either step skips the dialog.
    ''' The return value is 0 unless an error is trapped; the dialog result only goes to KQ.
    ''' </summary>
    Public Overrides Function NhapSua() As Integer  'cmd_MainCode
        On Error GoTo ErrHandler
        Dim Col As Byte
        ' Centres the code, unit and checkbox columns on every sheet of grdHP.
        For Col = 0 To grdHP.Sheets.Count - 1
            With grdHP.Sheets(Col)
                .Columns(0).HorizontalAlignment = CellHorizontalAlignment.Center
                .Columns(2).HorizontalAlignment = CellHorizontalAlignment.Center
                .Columns(4).HorizontalAlignment = CellHorizontalAlignment.Center
            End With
        Next

        KQ = NapDuLieuLenForm()
        If KQ = 0 Then
            KQ = KetNoiCSDLVatTu()
            If KQ = 0 Then
                If txtLocTheoCot.Text.Trim <> String.Empty Then
                    'Nếu lần nhập trước có sử dụng LỌC thì lọc lại bảng công tác theo dữ liệu trong ô LỌC, để nếu có sự tự động tra ở trên
                    'thì trường hợp đó sẽ nằm trong kết quả công việc nhận được sau khi Lọc
                    Call LocTheoCot(True)
                Else
                    'Nếu lần nhập trước không LỌC thì cũng tra định mức cho dòng đầu tiên
                    Call TraDinhMuc()
                End If
                KQ = frmVT.ShowDialog()
            End If
        End If

ErrHandler:
        If Err.Number Then
            NhapSua = Err.Number
            Call ErrHdObject.Trap(Err.Number, Err.Description, "Dòng : " & Erl() & ". Module : clsDinhMuc.NhapSua")
            Err.Clear()
        End If
    End Function
    ''' <summary>
    ''' Sets headings on every sheet of grdHP; column 5 gets no label because it is hidden.
    ''' </summary>
    Friend Overrides Sub GanTieuDeCot()
        Dim Sh As Byte
        MyBase.GanTieuDeCot()
        shVT.Columns(1).Label = "Tên công tác"
        For Sh = 0 To grdHP.Sheets.Count - 1
            grdHP.Sheets(Sh).Columns(0).Label = "Mã số"
            grdHP.Sheets(Sh).Columns(1).Label = "Tên vật tư"
            grdHP.Sheets(Sh).Columns(2).Label = "Đơn vị"
            grdHP.Sheets(Sh).Columns(3).Label = "Định mức"
            grdHP.Sheets(Sh).Columns(4).Label = "Chính"
        Next
    End Sub
    ''' <summary>
    ''' Rebuilds grdHP for the code in Txt(0). It reads the code's lines ordered by STT, regroups
    ''' them with SapXepVatTu, and writes a heading row per section followed by one row per line,
    ''' with name and unit from TraVatTu. Example: lines V01, N01, M01 give TongVT 2, so 7 rows are
    ''' requested and raised to SoDongHaoPhiMacDinh. Rows 0 to 5 become heading VatLieu, V01,
    ''' heading NhanCong, N01, heading May, M01.
    ''' </summary>
    Friend Overrides Sub TraDinhMuc()
        On Error GoTo ErrHandler
        ' Exits while no table is resolved, which is the case before KetNoiCSDLVatTu has run and
        ' while ComBoChange is switching tables.
        If TenBangDinhMuc Is Nothing OrElse TenBangDinhMuc = String.Empty Then Exit Sub
        Dim MaSo, TenVT, DonVi As String
        Dim KL As Double
        Dim RsDinhMuc As OleDbDataReader
        Dim LVL As Char
        Dim LoaiVT, LoaiVTTruoc As eLoaiVT
        Dim ShCell As Cell
        Dim LoaiVTTrongBang As Byte
        Dim SQL As String
        Dim UBDinhMuc, Dong, TongVT As Short
        Dim TimThay As Boolean
        Dim DanhSachLoaiVT() As String = {"1.) Vật liệu", "2.) Nhân công", "3.) Máy thi công"}
        Dim DanhMuc() As KieuVT

        MaSo = Txt(0).Text.Trim
        ' Single quotes are doubled so a code containing one stays inside the literal. STT
        ' restores the saved order of lines.
        SQL = "Select MSVT, KL, LVL From [" & TenBangDinhMuc & "] " _
            & "Where MSCV = '" & Replace(MaSo, "'", "''") & "' Order By STT"
        KQ = CreateReadOnlyTable(TenTepDinhMuc, RsDinhMuc, CnDinhMuc, SQL, False)
        ' TongVT is the upper index of DanhMuc. At -1 the code has no lines, DanhMuc stays
        ' unallocated and the fill loop below does not run.
        TongVT = -1
        With RsDinhMuc
            While .Read
                TongVT += 1
                ReDim Preserve DanhMuc(TongVT)
                With DanhMuc(TongVT)
                    .MaVT = RsDinhMuc.Item("MSVT").Trim
                    .KL = CType(RsDinhMuc.Item("KL"), Double)
                    ' LVL (ordinal 2) may be null in the table; it is then kept as an empty
                    ' string.
                    If Not RsDinhMuc.IsDBNull(2) Then
                        .LVL = RsDinhMuc.Item("LVL").Trim.ToUpper
                    Else
                        .LVL = String.Empty
                    End If
                End With
            End While
        End With
        If TongVT > -1 Then
            Call SapXepVatTu(DanhMuc, TongVT)
        End If

        shHP.ClearRange(0, 0, shHP.Rows.Count, shHP.Columns.Count, False)
        ' Makes room for every line plus headings. With at most three headings, TongVT + 5 leaves
        ' at least one spare row.
        shHP.Rows.Count = TongVT + 5
        If shHP.Rows.Count < SoDongHaoPhiMacDinh Then
            'Chỉ sau này mới có code cho thêm dòng nên cần dòng này để đảm bảo ngay cả khi những công việc ít Hao phí nhất cũng có đường thêm dòng
            shHP.Rows.Count = SoDongHaoPhiMacDinh
        End If
        ' Cell types are set over the whole range first, so spare rows also accept text, numbers
        ' and ticks.
        shHP.Cells(0, 0, shHP.Rows.Count - 1, 2).CellType = TextCellType
        shHP.Cells(0, 3, shHP.Rows.Count - 1, 3).CellType = NcHPDM
        shHP.Cells(0, 4, shHP.Rows.Count - 1, 4).CellType = CheckBoxCellType

        'Chép dữ liệu từ bảng Vật tư vào mảng
        LoaiVTTruoc = eLoaiVT.None : UBDinhMuc = -1
        With RsDinhMuc
            For Dong = 0 To TongVT
                With DanhMuc(Dong)
                    MaSo = .MaVT
                    ' Empty codes are skipped because the first-letter test below would fail on
                    ' them.
                    If MaSo = String.Empty Then Continue For
                    KL = .KL
                    LVL = .LVL
                    Select Case CChar(MaSo.Substring(0, 1).ToUpper)
                        Case "N"c : LoaiVT = eLoaiVT.NhanCong
                        Case "M"c : LoaiVT = eLoaiVT.May
                        Case Else : LoaiVT = eLoaiVT.VatLieu
                    End Select

                    'Thêm dòng tiêu đề mỗi khi Qua Loại VT mới
                    If LoaiVTTruoc <> LoaiVT Then
                        LoaiVTTruoc = LoaiVT
                        UBDinhMuc += 1
                        ShCell = shHP.Cells(UBDinhMuc, 1)
                        With ShCell
                            .Font = FontPhanLoai
                            .ForeColor = Color.Blue
                            ' LoaiVT - 1 maps 1..3 to indices 0..2. The heading row gets no
                            ' checkbox and keeps its type in column 5 for XacDinhLoaiVT.
                            .Value = DanhSachLoaiVT(LoaiVT - 1)
                        End With
                        shHP.Cells(UBDinhMuc, 4).CellType = Nothing
                        LoaiVTTrongBang = LoaiVT
                        shHP.Cells(UBDinhMuc, 5).Value = LoaiVTTrongBang
                    End If

                    ' When the code is not found, name and unit come back empty. The row is still
                    ' written, so the stored line is not lost from the grid.
                    Call TraVatTu(MaSo, LoaiVT, TenVT, DonVi, TimThay)
                    UBDinhMuc = UBDinhMuc + 1
                    shHP.Cells(UBDinhMuc, 0).Value = MaSo
                    shHP.Cells(UBDinhMuc, 1).Value = TenVT
                    shHP.Cells(UBDinhMuc, 2).Value = DonVi
                    shHP.Cells(UBDinhMuc, 3).CellType = NcHPDM
                    shHP.Cells(UBDinhMuc, 3).Value = KL
                    shHP.Cells(UBDinhMuc, 4).CellType = CheckBoxCellType
                    ' The box is ticked unless LVL is P. ThemSuaHaoPhiDinhMuc writes C for ticked
                    ' rows and P for unticked ones.
                    shHP.Cells(UBDinhMuc, 4).Value = Not (LVL = "P"c)
                End With
            Next
        End With

' Also reached on success, so the reader is closed and the arrays are released in both cases.
' Errors are trapped and cleared without a return value.
ErrHandler:
        MaSo = Nothing : TenVT = Nothing : DonVi = Nothing : SQL = Nothing
        Erase DanhSachLoaiVT : Erase DanhMuc
        ShCell = Nothing
        CloseTable(RsDinhMuc, True)
        If Err.Number Then
            Call ErrHdObject.Trap(Err.Number, Err.Description, "Dòng : " & Erl() & ". Module : clsDinhMuc.TraDinhMuc")
            Err.Clear()
        End If
    End Sub
    ''' <summary>
    ''' Stable grouping of VT into VatLieu, then NhanCong, then May by a code's first letter,
    ''' keeping read order inside each group. SX marks entries already moved, so each is copied once
    ''' across the three passes. Example: N1, V1, M1, V2 becomes V1, V2, N1, M1. Tong must be at
    ''' least 0, which TraDinhMuc ensures before calling.
    ''' </summary>
    Private Sub SapXepVatTu(ByRef VT() As KieuVT, ByVal Tong As Short)
        Dim SX(0 To Tong) As Boolean
        Dim I As Short
        Dim Ubound As Short = -1

        Dim LoaiVatTu, LoaiVatTuTruoc As eLoaiVT
        Dim VT1() As KieuVT

        For LoaiVatTuTruoc = eLoaiVT.VatLieu To eLoaiVT.May
            For I = 0 To Tong
                If SX(I) Then Continue For
                ' Appending a space lets an empty code be classified as VatLieu instead of failing
                ' on Substring.
                Select Case CChar((VT(I).MaVT & " ").Substring(0, 1).ToUpper)
                    Case "N"c : LoaiVatTu = eLoaiVT.NhanCong
                    Case "M"c : LoaiVatTu = eLoaiVT.May
                    Case Else : LoaiVatTu = eLoaiVT.VatLieu
                End Select

                If LoaiVatTuTruoc = LoaiVatTu Then
                    Ubound += 1
                    ReDim Preserve VT1(Ubound)
                    VT1(Ubound) = VT(I)
                    SX(I) = True
                End If
            Next
        Next
        ' The caller's array is replaced by the regrouped copy. Its length is unchanged, since
        ' every entry falls into one of the three groups.
        VT = VT1
        Erase VT1
    End Sub
    ''' <summary>
    ''' Looks up name and unit of MaSo in the table matching LoaiVT, using the file and connection
    ''' set by KetNoiCSDLVatTu. Outputs are reset first, so a miss leaves TenVT and DonVi empty and
    ''' TimThay False. None falls into the May branch. A VatLieu code missing from its table is
    ''' still accepted when LaVua returns true, with a fixed name and unit.
    ''' </summary>
    Private Sub TraVatTu(ByRef MaSo As String, ByRef LoaiVT As eLoaiVT, ByRef TenVT As String, ByRef DonVi As String, ByRef TimThay As Boolean)
        Dim RsVatTu As OleDbDataReader
        Dim SQL, TenBangVT, TenTep As String
        Dim Cn As OleDbConnection
        TimThay = False
        TenVT = String.Empty : DonVi = String.Empty
        Select Case LoaiVT
            Case eLoaiVT.VatLieu : TenBangVT = TenBangVatLieu : TenTep = TenTepVatLieu : Cn = CnVatLieu
            Case eLoaiVT.NhanCong : TenBangVT = TenBangNhanCong : TenTep = TenTepNhanCong : Cn = CnNhanCong
            Case Else : TenBangVT = TenBangMay : TenTep = TenTepMay : Cn = CnMay
        End Select
        ' A Nothing table name skips the lookup, and an empty one jumps straight to cleanup.
        If Not TenBangVT Is Nothing Then
            If TenBangVT = String.Empty Then GoTo ErrHandler
            SQL = "Select Top 1 TenVT, DvTinh From [" & TenBangVT & "] Where MSVT = '" & Replace(MaSo, "'", "''") & "'"
            KQ = CreateReadOnlyTable(TenTep, RsVatTu, Cn, SQL, False)
            ' HasRows is tested before Read. Top 1 means only the first match counts when a code
            ' repeats.
            If RsVatTu.HasRows Then
                TimThay = True
                KQ = RsVatTu.Read()
                TenVT = RsVatTu.Item("TenVT").Trim()
                DonVi = RsVatTu.Item("DvTinh").Trim()
            ElseIf LoaiVT = eLoaiVT.VatLieu Then
                If LaVua(MaSo) Then
                    TimThay = True
                    TenVT = "Vữa" : DonVi = "m3"
                End If
            End If
        End If
ErrHandler:
        SQL = Nothing : TenBangVT = Nothing : TenTep = Nothing : CloseTable(RsVatTu, True) : Cn = Nothing
    End Sub

    ''' <summary>
    ''' Resolves table and file for DinhMuc, VatLieu, NhanCong and May in that order, opens a
    ''' connection to each and checks that its table exists. The first missing table returns
    ''' KhoatErr and leaves the later sources untouched; success returns 0. The local Boolean KQ
    ''' hides the class member KQ inside this function.
    ''' </summary>
    Private Function KetNoiCSDLVatTu() As Integer
        Dim ThamChieuLoaiGia As Boolean, KQ As Boolean

        ' XacDinhTenBangTrongThamChieu returns the table name and ThamChieuLoaiGia through its
        ' ByRef arguments, and that flag then selects the file in XacDinhTenTep.
        XacDinhTenBangTrongThamChieu(eLoaiCSDL.DinhMuc, eLoaiCSDL.DinhMuc, TenBangDinhMuc, ThamChieuLoaiGia)
        TenTepDinhMuc = XacDinhTenTep(ThamChieuLoaiGia, eLoaiCSDL.DinhMuc)
        CreateConnection(CnDinhMuc, TenTepDinhMuc)
        KQ = CheckExistATableInAccessFile(CnDinhMuc, TenBangDinhMuc)
        If Not KQ Then
            KetNoiCSDLVatTu = KhoatErr
            Exit Function
        End If

        XacDinhTenBangTrongThamChieu(eLoaiCSDL.DinhMuc, eLoaiCSDL.VatLieu, TenBangVatLieu, ThamChieuLoaiGia)
        TenTepVatLieu = XacDinhTenTep(ThamChieuLoaiGia, eLoaiCSDL.VatLieu)
        CreateConnection(CnVatLieu, TenTepVatLieu)
        KQ = CheckExistATableInAccessFile(CnVatLieu, TenBangVatLieu)
        If Not KQ Then
            KetNoiCSDLVatTu = KhoatErr
            Exit Function
        End If

        XacDinhTenBangTrongThamChieu(eLoaiCSDL.DinhMuc, eLoaiCSDL.NhanCong, TenBangNhanCong, ThamChieuLoaiGia)
        TenTepNhanCong = XacDinhTenTep(ThamChieuLoaiGia, eLoaiCSDL.NhanCong)
        CreateConnection(CnNhanCong, TenTepNhanCong)
        KQ = CheckExistATableInAccessFile(CnNhanCong, TenBangNhanCong)
        If Not KQ Then
            KetNoiCSDLVatTu = KhoatErr
            Exit Function
        End If

        XacDinhTenBangTrongThamChieu(eLoaiCSDL.DinhMuc, eLoaiCSDL.May, TenBangMay, ThamChieuLoaiGia)
        TenTepMay = XacDinhTenTep(ThamChieuLoaiGia, eLoaiCSDL.May)
        CreateConnection(CnMay, TenTepMay)
        KQ = CheckExistATableInAccessFile(CnMay, TenBangMay)
        If Not KQ Then
            KetNoiCSDLVatTu = KhoatErr
            Exit Function
        End If
    End Function
    ''' <summary>
    ''' The code is stripped of spaces and upper-cased before the base saves the header fields.
    ''' Lines are written only if that save returned 0, so they carry the same normalised MSCV.
    ''' Example: " ab 12" is saved as AB12.
    ''' </summary>
    Friend Overrides Function ThemSuaBanGhi(ByRef Them As Boolean) As Integer
        On Error GoTo ErrHandler
        txtMS.Text = txtMS.Text.Replace(" ", String.Empty).ToUpper
        KQ = MyBase.ThemSuaBanGhi(Them)
        If KQ = 0 Then
            Call ThemSuaHaoPhiDinhMuc(Them)
        End If

ErrHandler:
        If Err.Number Then
            ThemSuaBanGhi = Err.Number
            Call ErrHdObject.Trap(Err.Number, Err.Description, "Dòng : " & Erl() & ". Module : clsDinhMuc.ThemSuaBanGhi")
            Err.Clear()
        End If
    End Function

    ''' <summary>
    ''' Replaces a code's lines. When editing, every row whose MSCV equals MaGoc is deleted first;
    ''' then one row is added per grid row that has a code. STT is renumbered from 1 in grid order,
    ''' so heading and empty rows leave no gaps. Example: heading, V01, heading, N01 are saved as
    ''' STT 1 V01 and STT 2 N01.
    ''' </summary>
    Private Sub ThemSuaHaoPhiDinhMuc(ByRef Them As Boolean)
        On Error GoTo ErrHandler
        Dim Dong As Short
        Dim GiaTri As Double
        Dim MaCV As String = txtMS.Text.Trim.ToUpper
        Dim MaVT As String
        Dim DongMoi As DataRow
        Dim RowsDinhMuc() As DataRow
        Dim TableDinhMuc As DataTable
        Dim SQLChuoi As String
        Dim tuSTT, DenSTT As Short
        Dim AdaptDinhMuc As OleDbDataAdapter

        'Xóa hết các hao phí của công tác cần Sửa theo MSCV
        If Not Them Then
            SQLChuoi = "Delete * From [" & TenBangDinhMuc & "] Where MSCV = '" & Replace(MaGoc, "'", "''") & "'"
            Dim Cm As OleDbCommand
            Cm = New OleDbCommand(SQLChuoi, CnDinhMuc)
            KQ = Cm.ExecuteNonQuery
            Cm = Nothing
        End If

        ' Top 1 only supplies the schema for the editable table. Rows are added locally, and only
        ' those collected in RowsDinhMuc are sent by Update.
        SQLChuoi = "Select Top 1 * From [" & TenBangDinhMuc & "]"
        TableDinhMuc = CreateEditableTable(SQLChuoi, TenBangDinhMuc, TenTepDinhMuc, AdaptDinhMuc, CnDinhMuc, IDFieldName, False)

        tuSTT = 0 : DenSTT = -1
        ' GetLastNonEmptyRow bounds the loop. Heading rows have nothing in column 0 and are
        ' skipped.
        For Dong = 0 To shHP.GetLastNonEmptyRow(NonEmptyItemFlag.Data)
            MaVT = shHP.Cells(Dong, 0).Text.Trim.ToUpper
            If MaVT <> String.Empty Then
                DongMoi = TableDinhMuc.NewRow()
                tuSTT += 1
                DongMoi.Item("STT") = tuSTT
                DongMoi.Item("MSCV") = MaCV
                DongMoi.Item("MSVT") = MaVT
                GiaTri = CDbl(shHP.Cells(Dong, 3).Value)
                DongMoi.Item("KL") = GiaTri
                ' A ticked box stores C and an unticked one P; MaTinh is always written as Chung.
                Dim NoCoKhoan As Boolean = CBool(shHP.Cells(Dong, 4).Value)
                DongMoi.Item("LVL") = IIf(NoCoKhoan, "C"c, "P"c)
                DongMoi.Item("MaTinh") = "Chung"
                TableDinhMuc.Rows.Add(DongMoi)

                DenSTT += 1
                ReDim Preserve RowsDinhMuc(DenSTT)
                RowsDinhMuc(DenSTT) = DongMoi
            End If
        Next
        ' Update runs only when at least one line was added. When editing, a grid without codes
        ' therefore leaves the code with no lines.
        If DenSTT > -1 Then
            KQ = AdaptDinhMuc.Update(RowsDinhMuc)
        End If

ErrHandler:
        SQLChuoi = Nothing : MaCV = Nothing : MaVT = Nothing : DongMoi = Nothing : RowsDinhMuc = Nothing
        TableDinhMuc = Nothing : AdaptDinhMuc = Nothing
        If Err.Number Then
            Call ErrHdObject.Trap(Err.Number, Err.Description, "Dòng : " & Erl() & ". Module : clsPLV.ThemSuaHaoPhiDinhMuc")
            Err.Clear()
        End If
    End Sub
    ''' <summary>
    ''' Toadocot stays at its default (0,0), so cmsTraVT opens at the button's top-left corner.
    ''' </summary>
    Private Sub cmdVatTu_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdVatTu.Click
        Dim Toadocot As System.Drawing.Point
        frmVT.cmsTraVT.Show(cmdVatTu, Toadocot)
    End Sub
    ''' <summary>
    ''' Opens the picker class matching LoaiVT on the table resolved for that type. The picker is
    ''' pre-filtered by MaSo on column 0, or else by TenVT on column 1. Chosen items are inserted
    ''' above the row that was active on entry. Example: with row 4 active and two items chosen
    ''' (TongVatTuChon 1), rows 4 and 5 are filled and the old row 4 moves to 6. The picker's
    ''' Destructor runs at the end whenever one was created.
    ''' </summary>
    Private Sub ChonVatTu(ByRef MaSo As String, ByRef TenVT As String, ByRef LoaiVT As eLoaiVT)
        On Error GoTo ErrHandler
        'Số hiệu dòng tối thiểu mà tại đó Chèn Vật Tư lựa Chọn
        Dim vhRow As Short = shHP.ActiveRowIndex
        Dim iRow As Short
        Dim vhVT As clsVatLieu
        Dim vhVTtemp As cHaoPhiDinhMuc
        ' An empty table name means no table is resolved for this type, and nothing is opened.
        Dim TenBangVatTuTuongUng As String = XacDinhTenBangVatTuTuongUng(LoaiVT)

        If TenBangVatTuTuongUng <> String.Empty Then
            Select Case LoaiVT
                Case eLoaiVT.VatLieu : vhVT = New clsVatLieu
                Case eLoaiVT.NhanCong : vhVT = New clsNhanCong
                Case eLoaiVT.May : vhVT = New clsMay
            End Select
            vhVT.pErrFileName = ErrFileName
            vhVT.pBangVTHT = TenBangVatTuTuongUng
            vhVT.pTinhHT = cbTinh.Text
            vhVT.pAppPath = DuongDan
            If Not MaSo Is Nothing AndAlso MaSo <> String.Empty Then
                vhVT.txtLocTheoCot.Text = MaSo
                vhVT.CotCanLoc = 0
            ElseIf Not TenVT Is Nothing AndAlso TenVT <> String.Empty Then
                vhVT.txtLocTheoCot.Text = TenVT
                vhVT.CotCanLoc = 1
            End If
            vhVT.HienThiNutChon()
            KQ = vhVT.NhapSua()
            ' TongVatTuChon is an upper index and is -1 when nothing was chosen.
            If vhVT.TongVatTuChon > -1 Then
                'Chèn thêm dòng để mở chỗ cho vật tư lựa chọn hiển thị
                shHP.Rows.Add(vhRow, vhVT.TongVatTuChon + 1)

                'Duyệt qua mọi VT mà đã được lựa chọn
                For iRow = 0 To vhVT.TongVatTuChon
                    vhVTtemp = vhVT.VatTuChon(iRow)
                    With vhVTtemp
                        shHP.Cells(vhRow, 0).Value = .MaSo
                        shHP.Cells(vhRow, 1).Value = .TenVatTu
                        shHP.Cells(vhRow, 2).Value = .DonVi
                    End With
                    ' New rows get fresh cell types and a ticked box. The quantity is left for the
                    ' user, whose cursor lands in column 3.
                    shHP.Cells(vhRow, 3).CellType = NcHPDM
                    shHP.Cells(vhRow, 4).CellType = CheckBoxCellType
                    shHP.Cells(vhRow, 4).Value = True
                    vhRow += 1
                Next
                shHP.ActiveColumnIndex = 3
            End If
            KQ = grdHP.Focus()
        End If

ErrHandler:
        TenBangVatTuTuongUng = Nothing
        vhVTtemp = Nothing
        If Not vhVT Is Nothing Then
            KQ = vhVT.Destructor()
            vhVT = Nothing
        End If
        If Err.Number Then
            Call ErrHdObject.Trap(Err.Number, Err.Description, "Dòng : " & Erl() & vbCrLf & "clsDinhMuc.ChonVatTu")
            Err.Clear()
        End If
    End Sub

    ''' <summary>
    ''' Only the first selection range is removed. The same number of rows is appended so the grid
    ''' keeps its size, and the appended rows get their cell types. Example: with 20 rows and rows 3
    ''' to 5 selected, three rows are removed, three are appended, and rows 17 to 19 are retyped.
    ''' </summary>
    Private Sub cmdXoaHP_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdXoaHP.Click
        If shHP.SelectionCount <= 0 OrElse shHP.Rows.Count <= 0 Then Exit Sub
        'Xóa dữ liệu trong các dòng được chọn. Thêm nhiêu dòng nếu cần
        Dim Dong, TongDongXoa, DongCuoi As Short

        With shHP.GetSelection(0)
            Dong = .Row
            TongDongXoa = .RowCount
        End With
        shHP.RemoveRows(Dong, TongDongXoa)
        shHP.Rows.Add(shHP.Rows.Count, TongDongXoa)
        'Thiết lập lại CellType cho mấy dòng cuối cùng vì sẽ bị mất do Xóa mấy dòng đầu: shHP.RemoveRows (Dong, TongDongXoa)
        DongCuoi = shHP.Rows.Count - 1
        Dong = DongCuoi - (TongDongXoa - 1)
        shHP.Cells(Dong, 0, DongCuoi, 2).CellType = TextCellType
        shHP.Cells(Dong, 3, DongCuoi, 3).CellType = NcHPDM
        shHP.Cells(Dong, 4, DongCuoi, 4).CellType = CheckBoxCellType
    End Sub

    ''' <summary>
    ''' Maps eLoaiVT to the matching eLoaiCSDL. XacDinhTenBangTrongThamChieu writes the table name
    ''' straight into this function's return variable.
    ''' </summary>
    Private Function XacDinhTenBangVatTuTuongUng(ByRef LoaiVT As eLoaiVT) As String
        Dim ThamChieuLoaiGia As Boolean
        Dim LoaiCSDL As eLoaiCSDL
        Select Case LoaiVT
            Case eLoaiVT.VatLieu : LoaiCSDL = eLoaiCSDL.VatLieu
            Case eLoaiVT.NhanCong : LoaiCSDL = eLoaiCSDL.NhanCong
            Case eLoaiVT.May : LoaiCSDL = eLoaiCSDL.May
        End Select
        XacDinhTenBangTrongThamChieu(eLoaiCSDL.DinhMuc, LoaiCSDL, XacDinhTenBangVatTuTuongUng, ThamChieuLoaiGia)
    End Function
    ''' <summary>
    ''' Inserts one blank, ticked row above the active row, or at row 0 on an empty grid, then
    ''' returns focus to the grid.
    ''' </summary>
    Private Sub cmdChenDong_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdChenDong.Click
        Dim Dong As Short
        If shHP.Rows.Count > 0 Then
            Dong = shHP.ActiveRowIndex
        Else
            Dong = 0
        End If

        shHP.Rows.Add(Dong, 1)
        shHP.Cells(Dong, 0, Dong, 2).CellType = TextCellType
        shHP.Cells(Dong, 3).CellType = NcHPDM
        shHP.Cells(Dong, 4).CellType = CheckBoxCellType
        shHP.Cells(Dong, 4).Value = True

        KQ = grdHP.Focus()
    End Sub

    ''' <summary>
    ''' Insert and F8 in the grid act like the insert-row and delete-selection buttons.
    ''' </summary>
    Private Sub grdHP_PreviewKeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.PreviewKeyDownEventArgs) Handles grdHP.PreviewKeyDown
        Select Case e.KeyCode
            Case Keys.Insert : Call cmdChenDong_Click(Nothing, Nothing)
            Case Keys.F8 : Call cmdXoaHP_Click(Nothing, Nothing)
        End Select
    End Sub
    ''' <summary>
    ''' DangTinhToan blocks reentry. TenBangDinhMuc is cleared before the base handler runs, so any
    ''' TraDinhMuc reached during it exits at its first check. Afterwards the sources are resolved
    ''' again and the grid is refilled from the new tables. The function returns 0 on every path
    ''' shown.
    ''' </summary>
    Friend Overrides Function ComBoChange(ByRef DoiTinh As Boolean) As Integer
        If DangTinhToan Then Exit Function
        TenBangDinhMuc = Nothing
        KQ = MyBase.ComBoChange(DoiTinh)
        DangTinhToan = True

        'Kiểm tra sự tồn tại của  CSDL Vật tư, sau đó kết nối đến và Thay tên Bảng Vật tư ứng với tên Tỉnh mới đ/c chọn
        KQ = KetNoiCSDLVatTu()
        Call TraDinhMuc()

        DangTinhToan = False
    End Function
    ''' <summary>
    ''' Enter looks up the code in the active row. A hit fills name and unit, ticks the row and
    ''' moves to the quantity column. An empty or unknown code opens the picker, filtered by that
    ''' code, or by the name in column 1 when the code is empty. The type comes from the code's
    ''' first letter, or from the section the row sits in.
    ''' </summary>
    Private Sub grdHP_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles grdHP.KeyUp
        If e.KeyCode <> Keys.Enter Then Exit Sub
        Dim TimThay As Boolean = False
        Dim DonVi, TenVT As String
        Dim Dong As Short = shHP.ActiveRowIndex
        Dim MaSo As String = shHP.Cells(Dong, 0).Text.Trim
        Dim LoaiVT As eLoaiVT = XacDinhLoaiVT(Dong, MaSo)
        If Not MaSo = String.Empty Then
            Call TraVatTu(MaSo, LoaiVT, TenVT, DonVi, TimThay)
            If TimThay Then
                shHP.Cells(Dong, 1).Text = TenVT
                shHP.Cells(Dong, 2).Text = DonVi
                shHP.Cells(Dong, 4).Value = True
                shHP.SetActiveCell(Dong, 3)
            End If
        End If
        If Not TimThay Then
            TenVT = shHP.Cells(Dong, 1).Text.Trim
            Call ChonVatTu(MaSo, TenVT, LoaiVT)
        End If
        MaSo = Nothing : TenVT = Nothing : DonVi = Nothing
    End Sub
    ''' <summary>
    ''' Return the resolved DinhMuc table, file and connection. These stay Nothing until
    ''' KetNoiCSDLVatTu has run.
    ''' </summary>
    Friend Overrides Function LayTenBangDinhMuc() As String
        Return TenBangDinhMuc
    End Function
    Friend Overrides Function LayTenTepDinhMuc() As String
        Return TenTepDinhMuc
    End Function
    Friend Overrides Function LayCnDinhMuc() As OleDbConnection
        Return CnDinhMuc
    End Function
    ''' <summary>
    ''' Passes the current CV table, file and connection (base TenBangVT, TenTepVT, CnVT) to
    ''' frmGopDM, along with the DinhMuc table and connection, cbTinh and the filter, then runs
    ''' GopDinhMuc. Only when its Tag is OK is the grid replaced by the merged VL, NC and May lists,
    ''' each preceded by a heading row when it has items. The dialog's Destructor runs whether or
    ''' not the merge was accepted.
    ''' </summary>
    Private Sub cmdGopDM_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdGopDM.Click
        Dim ShGopDM As frmGopDM
        Dim Dong As Short
        Dim ShCell As Cell
        Dim LoaiVTTrenLuoi As eLoaiVT
        Dim VT As KieuVT
        Dim DanhSachLoaiVT() As String = {"1.) Vật liệu", "2.) Nhân công", "3.) Máy thi công"}
        Dim TongVT As Short
        Dim I As Short
        Dim CacVatTuCuaGop() As KieuVT
        Dim TenVT, DonVi As String
        Dim TimThay As Boolean

        ShGopDM = New frmGopDM
        ShGopDM.BangCvDmHienTai = TenBangVT
        ShGopDM.TepCvDmHienTai = TenTepVT
        ShGopDM.CnCvDm = CnVT
        ShGopDM.BangDmHienTai = TenBangDinhMuc
        ShGopDM.CnDm = CnDinhMuc
        ShGopDM.TinhHienTai = cbTinh.Text
        ShGopDM.ErrHdObject = ErrHdObject

        ShGopDM.txtLocTheoCot.Text = txtLocTheoCot.Text.Trim
        If ShGopDM.txtLocTheoCot.Text <> String.Empty Then
            ShGopDM.CotCanLoc = shVT.ActiveColumnIndex
        Else
            ShGopDM.CotCanLoc = -1
        End If

        ShGopDM.Constructor()
        ShGopDM.GopDinhMuc()
        If ShGopDM.Tag = "OK" Then
            shHP.ClearRange(0, 0, shHP.RowCount, shHP.ColumnCount, False)
            ' Each Tong is an upper index, so each type has Tong+1 lines. With three headings that
            ' totals the sum plus 6, so +7 leaves one spare row; the total is raised to
            ' SoDongHaoPhiMacDinh if smaller.
            TongVT = ShGopDM.TongVL + ShGopDM.TongNC + ShGopDM.TongMay + 7
            If TongVT < SoDongHaoPhiMacDinh Then TongVT = SoDongHaoPhiMacDinh
            shHP.Rows.Count = TongVT

            'Chép dữ liệu của 3 Bảng vào lưới Hao phí để hiển thị
            Dong = -1
            'Lần lượt duyệt 3 kiểu vật tư: VL (1), NC (2), Máy (3)
            For LoaiVTTrenLuoi = eLoaiVT.VatLieu To eLoaiVT.May
                Select Case LoaiVTTrenLuoi
                    Case eLoaiVT.VatLieu : TongVT = ShGopDM.TongVL : CacVatTuCuaGop = ShGopDM.VL
                    Case eLoaiVT.NhanCong : TongVT = ShGopDM.TongNC : CacVatTuCuaGop = ShGopDM.NC
                    Case eLoaiVT.May : TongVT = ShGopDM.TongMay : CacVatTuCuaGop = ShGopDM.May
                End Select
                ' A type whose Tong is -1 gets no heading, and its inner loop does not run.
                If TongVT > -1 Then
                    Dong += 1
                    ShCell = shHP.Cells(Dong, 1)
                    With ShCell
                        .Font = FontPhanLoai
                        .ForeColor = Color.Blue
                        .Value = DanhSachLoaiVT(LoaiVTTrenLuoi - 1)
                    End With
                    shHP.Cells(Dong, 5).Value = CByte(LoaiVTTrenLuoi)
                End If

                For I = 0 To TongVT
                    VT = CacVatTuCuaGop(I)
                    Dong += 1
                    shHP.Cells(Dong, 0).Value = VT.MaVT
                    shHP.Cells(Dong, 3).CellType = NcHPDM
                    shHP.Cells(Dong, 3).Value = VT.KL
                    shHP.Cells(Dong, 4).CellType = CheckBoxCellType
                    ' Here the box is ticked only for LVL C, whereas TraDinhMuc ticks anything but
                    ' P.
                    shHP.Cells(Dong, 4).Value = (VT.LVL = "C")

                    'Tra Tên và Đơn vị của Mã số tương ứng nếu tìm thấy
                    Call TraVatTu(VT.MaVT, LoaiVTTrenLuoi, TenVT, DonVi, TimThay)
                    ' On a miss the name and unit cells stay blank, because the grid was cleared
                    ' above.
                    If TimThay Then
                        shHP.Cells(Dong, 1).Value = TenVT
                        shHP.Cells(Dong, 2).Value = DonVi
                    End If
                Next
            Next
        End If
        TenVT = Nothing : DonVi = Nothing
        Erase CacVatTuCuaGop : Erase DanhSachLoaiVT

        ShCell = Nothing
        Call ShGopDM.Destructor()
        ShGopDM = Nothing
    End Sub
    ''' <summary>
    ''' Classifies by first letter: N is NhanCong, M is May, anything else is VatLieu. MaVT must be
    ''' non-empty, since Substring(0, 1) throws on an empty string; the two-argument overload checks
    ''' this.
    ''' </summary>
    Friend Shared Function XacDinhLoaiVT(ByRef MaVT As String) As eLoaiVT
        Select Case CChar(MaVT.Substring(0, 1).ToUpper)
            Case "N"c : Return eLoaiVT.NhanCong
            Case "M"c : Return eLoaiVT.May
            Case Else : Return eLoaiVT.VatLieu
        End Select
    End Function
    ''' <summary>
    ''' For an empty code, walks up from Dong to row 0 and takes the type stored in column 5 of the
    ''' nearest heading row, defaulting to VatLieu. Example: an empty row 7 below a NhanCong heading
    ''' at row 4 returns NhanCong.
    ''' </summary>
    Private Function XacDinhLoaiVT(ByRef Dong As Short, ByRef MaVT As String) As eLoaiVT
        If Not MaVT Is Nothing AndAlso (MaVT <> String.Empty) Then
            Return XacDinhLoaiVT(MaVT)
        End If

        Dim ShCell As Cell
        Dim D As Short
        XacDinhLoaiVT = eLoaiVT.VatLieu
        For D = Dong To 0 Step -1
            ShCell = shHP.Cells(D, 5)
            If Not ShCell.Value Is Nothing Then
                XacDinhLoaiVT = CType(ShCell.Value, eLoaiVT)
                Exit For
            End If
        Next D
        ShCell = Nothing
    End Function

    ''' <summary>
    ''' Each of the three menu handlers opens the picker unfiltered for one type.
    ''' </summary>
    Private Sub tsTraVL_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsTraVL.Click
        Call ChonVatTu(Nothing, Nothing, eLoaiVT.VatLieu)
    End Sub

    Private Sub tsTraNC_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsTraNC.Click
        Call ChonVatTu(Nothing, Nothing, eLoaiVT.NhanCong)
    End Sub

    Private Sub tsTraMay_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsTraMay.Click
        Call ChonVatTu(Nothing, Nothing, eLoaiVT.May)
    End Sub

End Class
