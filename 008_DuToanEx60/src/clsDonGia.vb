' Keeps a table of work-item prices, where each row holds a price code, a norm code, a
' mortar-appendix code, a name, a unit and four price components, and recomputes those components
' from a norm database, its norm list, the appendix and the material, labour and machine price
' lists. Constructor binds inherited members to a frmDG. NhapSua connects through KetNoiCSDLVatTu,
' loads the norm list and the selected norm's items, then shows the form. TinhDonGia1CongTac
' prices a row from tables cached by NapCacBangCSDL, either for one row, for every row when
' checking, or for a range or all rows when saving.
Option Explicit On

Imports System.Data.OleDb
Imports System.IO
Imports FarPoint.Win.Spread
Imports G8Data

Public Class clsDonGia
    Inherits clsVatLieu
    ''' <summary>
    ''' True only after KetNoiCSDLVatTu has found the appendix table named in the reference
    ''' settings. It gates the appendix pricing in TinhDonGia1CongTac, the loading of BangPLV in
    ''' NapCacBangCSDL, and the three appendix handlers, which otherwise only show a message.
    ''' </summary>
    Private DungPLV As Boolean
    Friend Enum eLoaiDinhMuc As Byte
        Nam2005 = 1
        Nam2019 = 2
    End Enum
    ''' <summary>
    ''' Set by XacDinhLoaiDinhMuc on every connect. For Nam2019, cmdChuyenDoiPLV_Click uses the
    ''' lookup table; for any other value it uses the two-letter prefix swap. cmdDoiVua_Click passes
    ''' the value on as the old appendix type.
    ''' </summary>
    Private LoaiDinhMuc As eLoaiDinhMuc
    ''' <summary>
    ''' When True, TraDinhMuc first moves the norm list to the row whose code matches the current
    ''' price row. grdDM_EnterCell clears it for one call so that a click in the norm list is not
    ''' pulled back, and TraDinhMuc's exit path sets it True again.
    ''' </summary>
    Private CoNhayDM As Boolean
    ''' <summary>
    ''' The row count the item grid is reset to before each fill. Constructor takes it from the
    ''' designer row count, or uses 20 when that count is zero. HienThiDinhMuc adds rows beyond it
    ''' one at a time.
    ''' </summary>
    Private SoDongHaoPhiMacDinh As SByte
    Private TenTepCVDM, TenTepDinhMuc As String
    Private TenTepPLV As String
    Private TenTepVatLieu, TenTepNhanCong, TenTepMay As String
    Private TenBangDinhMuc, TenBangPLV, TenBangCVDM As String
    Private TenBangVatLieu, TenBangNhanCong, TenBangMay As String
    ''' <summary>
    ''' Holds one flag per norm-list row, marking rows whose height TuDongCoGianDongDinhMuc has
    ''' already fitted. It is reallocated on every reload, so each row is measured once, when it
    ''' first scrolls into view.
    ''' </summary>
    Private ReSizeDM() As Boolean
    ''' <summary>
    ''' The tolerance for price checks: a recomputed component counts as different only when it
    ''' differs from the stored one by more than this amount. It is read from txtSoGiaSoSanh at
    ''' construction and again whenever that box loses focus.
    ''' </summary>
    Private SoGiaSoSanh As Double
    ''' <summary>
    ''' The default sheet colours captured in Constructor. cmdKiemTra_Click uses them to clear
    ''' earlier red marks before running a new check.
    ''' </summary>
    Private ForeColorGoc As System.Drawing.Color
    Private BackColorGoc As System.Drawing.Color
    ''' <summary>
    ''' Cached copies of the reference tables, filled by NapCacBangCSDL and read by
    ''' TinhDonGia1CongTac through DataTable.Select. Handlers that may change the underlying data
    ''' set them to Nothing, so they must be reloaded before the next calculation.
    ''' </summary>
    Private BangDM As DataTable
    Private BangPLV As DataTable
    Private BangVL, BangNC, BangMay As DataTable
    Private BangCVDM As DataTable
    ''' <summary>
    ''' Connections kept open for the life of the form and closed in Destructor. After each child
    ''' editor opened from the price and norm buttons, CreateConnection is called on the matching
    ''' connection before it is used again.
    ''' </summary>
    Private CnDinhMuc, CnCVDM As OleDbConnection
    Private CnVatLieu, CnNhanCong, CnMay, CnPLV As OleDbConnection
    Private NcHPDM, NcGiaVatTu As FarPoint.Win.Spread.CellType.NumberCellType
    Private CheckBoxCellType As FarPoint.Win.Spread.CellType.CheckBoxCellType
    Private FontPhanLoai As System.Drawing.Font
    Private WithEvents frmVT As frmDG
    Private WithEvents grdHP As FpSpread
    Private shHP As SheetView
    Private WithEvents cmdGiaVL As System.Windows.Forms.Button
    Private WithEvents cmdGiaNC As System.Windows.Forms.Button
    Private WithEvents cmdGiaMay As System.Windows.Forms.Button
    Private WithEvents cmdDinhMuc As System.Windows.Forms.Button
    Private WithEvents cmdTinhLaiToanBoDG As System.Windows.Forms.Button
    Private WithEvents cmdChuyenDoiPLV As System.Windows.Forms.Button
    Private WithEvents cmdDoiVua As Button
    Private cbLoaiVua As ComboBox
    Private txtVatLieu, txtNhanCong As TextBox
    Private txtMay, txtDinhMuc As TextBox
    Private txtMsDM As TextBox
    Private txtMsPLV As TextBox
    Private txtDgVLP As TextBox
    Private txtDgNC, txtDgMay As TextBox
    Private WithEvents cmdPLV As Button
    Private WithEvents cmdPLV1 As Button
    Private WithEvents cmdTinhLaiDG As Button
    Private WithEvents cmdKiemTra As Button
    Private WithEvents cmdTuDienNhom As Button
    Private WithEvents cmdHide As Button
    Private WithEvents grdDM As FpSpread
    Private shDM As SheetView
    Private WithEvents chkHienVLP As CheckBox
    Private WithEvents chkHienCongTacSai As CheckBox
    Private WithEvents txtSoGiaSoSanh As TextBox
    ''' <summary>
    ''' One norm item as used by TinhDonGia1CongTac: the item code in upper case, the quantity, and
    ''' Chinh, which is False only when LVL starts with P.
    ''' </summary>
    Private Structure KieuHaoPhi
        Dim MSVT As String
        Dim KL As Double
        Dim Chinh As Boolean
    End Structure
    ''' <summary>
    ''' Column indexes in the price grid shVT for the price code, the appendix code and the work
    ''' name. Column 1 holds the norm code, and columns 5 to 8 hold the four price components.
    ''' </summary>
    Private Const CotMaDG As Byte = 0
    Private Const CotMaPLV As Byte = 2
    Private Const CotTenCV As Byte = 3
    ''' <summary>
    ''' Column indexes in the item grid shHP. Column 3 (CotDonGiaVT - 1) holds the norm quantity,
    ''' and column 5 (CotDonGiaVT + 1) holds the Chinh check box.
    ''' </summary>
    Private Const CotMaVT As Byte = 0
    Private Const CotTenVT As Byte = 1
    Private Const CotDonViVT As Byte = 2
    Private Const CotDonGiaVT As Byte = 4

    ''' <summary>
    ''' Binds the inherited members to the controls of a new frmDG and prepares the cell types. It
    ''' returns 0, or the error number after reporting it through ErrHdObject. It must run before
    ''' NhapSua, because every other member reads the controls and arrays it sets.
    ''' </summary>
    Friend Overrides Function Constructor() As Integer
        On Error GoTo ErrorHandler
        ChoPhepUnload = False
        CoNhayDM = True
        LoaiCSDL = eLoaiCSDL.DonGia
        TongTinh = -1
        DaSuaDoi = False
        IDFieldName = "MSCV"
        TenTruongTen = "TenCV"
        CotTen = CotTenCV
        CotCanLoc = -1
        CotVuaLoc = -1
        frmVT = New frmDG
        frmThat = frmVT
        ChkTiep = frmVT.chkTiep
        txtDV = frmVT.txtDV
        txtTen = frmVT.txtTen
        txtMS = frmVT.txtMsDG

        txtLocTheoCot = frmVT.txtLocTheoCot
        cbTinh = frmVT.cbTinh
        cbVT = frmVT.cbDonGia
        grdVT = frmVT.grdVT
        grdVT.EditModeReplace = True
        grdVT.AutoClipboard = False
        grdVT.ScrollTipPolicy = FarPoint.Win.Spread.ScrollTipPolicy.Horizontal

        shVT = grdVT.Sheets(0)
        shVT.DisplayZero = False
        ForeColorGoc = shVT.DefaultStyle.ForeColor
        BackColorGoc = shVT.DefaultStyle.BackColor

        grdHP = frmVT.grdHP
        grdHP.EditModeReplace = True
        shHP = grdHP.Sheets(0)
        shHP.DisplayZero = False
        ' Only the name, unit and price columns stay editable in the item grid. These are exactly
        ' the columns that LuuSauKhiThayDoiVatTu writes back to the price lists.
        For I As Byte = 0 To shHP.Columns.Count - 1
            Select Case I
                Case CotTenVT, CotDonViVT, CotDonGiaVT
                Case Else
                    shHP.Columns(I).Locked = True
            End Select

        Next

        grdDM = frmVT.grdDM
        grdDM.EditModeReplace = True
        shDM = grdDM.Sheets(0)
        shDM.DisplayZero = False
        ' Every norm-list column is locked; norms are edited through cmdDinhMuc_Click instead.
        For I As Byte = 0 To shDM.Columns.Count - 1
            shDM.Columns(I).Locked = True
        Next

        SoDongHaoPhiMacDinh = grdHP.Sheets(0).Rows.Count
        If SoDongHaoPhiMacDinh <= 0 Then SoDongHaoPhiMacDinh = 20

        CmdBack = frmVT.cmdBack
        CmdNext = frmVT.cmdNext
        CmdThem = frmVT.cmdThem
        CmdXoa = frmVT.cmdXoa
        CmdSua = frmVT.cmdSua
        CmdNew = frmVT.cmdNew
        CmdShowAll = frmVT.cmdShowAll

        CmdDong = frmVT.cmdDong
        chkTuTrongTu = frmVT.chkTuTrongTu
        CmdXoaBangVT = frmVT.cmdXoaBangVL
        CmdChon = frmVT.cmdChon

        cmdGiaVL = frmVT.cmdGiaVL
        cmdGiaNC = frmVT.cmdGiaNC
        cmdGiaMay = frmVT.cmdGiaMay
        cmdDinhMuc = frmVT.cmdDinhMuc
        cmdTinhLaiToanBoDG = frmVT.cmdTinhLaiToanBoDG
        cmdChuyenDoiPLV = frmVT.cmdChuyenDoiPLV
        cmdDoiVua = frmVT.cmdDoiVua
        cbLoaiVua = frmVT.cbLoaiVua
        cbLoaiVua.SelectedIndex = 1

        txtVatLieu = frmVT.txtVatLieu
        txtNhanCong = frmVT.txtNhanCong
        txtMay = frmVT.txtMay
        txtDinhMuc = frmVT.txtDinhMuc
        txtMsDM = frmVT.txtMsDM
        txtMsPLV = frmVT.txtMsPLV
        txtDG = frmVT.txtDgVL
        txtDgVLP = frmVT.txtDgVLP
        txtDgNC = frmVT.txtDgNC
        txtDgMay = frmVT.txtDgMay
        cmdPLV = frmVT.cmdPLV
        cmdPLV1 = frmVT.cmdPLV1
        cmdTinhLaiDG = frmVT.cmdTinhLaiDG    'Tinh lại đơn giá bằng Visual Basic
        cmdKiemTra = frmVT.cmdKiemTra   'Kiểm tra lại đơn giá VL, NC và máy bằng VB
        cmdTuDienNhom = frmVT.cmdTuDienNhom
        cmdHide = frmVT.cmdHide
        chkHienVLP = frmVT.chkHienVLP
        chkHienCongTacSai = frmVT.chkHienCongTacSai
        txtSoGiaSoSanh = frmVT.txtSoGiaSoSanh
        SoGiaSoSanh = cUtilities.CDblK(txtSoGiaSoSanh.Text.Trim)

        ' TongField is the upper index, so there are nine boxes, numbered 0 to 8. Txt(i) is bound
        ' to column FieldName(i), and that field order matches SQLChuan, so the three lists must
        ' be changed together.
        TongField = 8
        ReDim Txt(TongField)
        For I As Byte = 0 To 8
            Txt(I) = New clsNewTextBox(clsNewTextBox.eKieuDuLieu.KieuText)
        Next

        Txt(0).pTextBox = txtMS
        Txt(1).pTextBox = txtMsDM
        Txt(2).pTextBox = txtMsPLV
        Txt(3).pTextBox = txtTen
        Txt(4).pTextBox = txtDV
        Txt(5).pTextBox = txtDG
        Txt(6).pTextBox = txtDgVLP
        Txt(7).pTextBox = txtDgNC
        Txt(8).pTextBox = txtDgMay

        ' Boxes 5 to 8 carry the four price components and are read and written through Number.
        ' cmdTinhLaiDG_Click, grdDM_EnterCell and HienVatTuTuSheetLenTxt all rely on these
        ' indexes.
        For I As Byte = 5 To 8
            Txt(I).KieuDuLieu = clsNewTextBox.eKieuDuLieu.KieuNumber
        Next

        ReDim FieldName(TongField)
        FieldName(0) = "MSCV"
        FieldName(1) = "MSDM"
        FieldName(2) = "PLV"
        FieldName(3) = "TenCV"
        FieldName(4) = "DvTinh"
        FieldName(5) = "DgVL"
        FieldName(6) = "DgVLP"
        FieldName(7) = "DgNC"
        FieldName(8) = "DgMXD"

        LayDoRongCot()
        TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        TextCellType.WordWrap = True
        ' Price cells show 0 decimals, norm quantities show 8, and item prices in the item grid
        ' show 1.
        NcDonGia = cUtilities.TaoNumberCellType(0, ",", ".", True)
        NcHPDM = cUtilities.TaoNumberCellType(8, ",", ".", True)
        NcGiaVatTu = cUtilities.TaoNumberCellType(1, ",", ".", True)
        CheckBoxCellType = New FarPoint.Win.Spread.CellType.CheckBoxCellType
        FontPhanLoai = New Font("Microsoft Sans Serif", 8.25!, FontStyle.Bold Or FontStyle.Underline, GraphicsUnit.Point)
        SQLChuan = "Select MSCV, MSDM, PLV, TenCV, DvTinh, DgVL, DgVLP, DgNC, DgMXD"
        Exit Function
ErrorHandler:
        Constructor = Err.Number
        ErrHdObject.Trap(Err.Number, Err.Description, "Dòng : " & Erl() & ". Module : clsDonGia.Constructor")
        Err.Clear()
    End Function
    ''' <summary>
    ''' Releases the base class first, then the caches, the six connections and the control
    ''' references. ErrHdObject is set to Nothing at the very end, so this must be the last call
    ''' made on the object.
    ''' </summary>
    Public Function Destructor() As Integer
        On Error GoTo ErrorHandler
        KQ = MyBase.Destructor
        ReSizeDM = Nothing
        TenBangCVDM = Nothing
        TenBangDinhMuc = Nothing
        TenBangPLV = Nothing
        TenBangVatLieu = Nothing
        TenBangNhanCong = Nothing
        TenBangMay = Nothing
        TenTepDinhMuc = Nothing
        TenTepPLV = Nothing
        TenTepCVDM = Nothing
        TenTepVatLieu = Nothing
        TenTepNhanCong = Nothing
        TenTepMay = Nothing

        BangDM = Nothing
        BangPLV = Nothing
        BangVL = Nothing
        BangNC = Nothing
        BangMay = Nothing
        BangCVDM = Nothing

        cDataProcess.CloseConnection(CnCVDM, True)
        cDataProcess.CloseConnection(CnDinhMuc, True)
        cDataProcess.CloseConnection(CnVatLieu, True)
        cDataProcess.CloseConnection(CnNhanCong, True)
        cDataProcess.CloseConnection(CnMay, True)
        cDataProcess.CloseConnection(CnPLV, True)

        NcHPDM = Nothing
        NcGiaVatTu = Nothing
        CheckBoxCellType = Nothing
        FontPhanLoai = Nothing

        shHP = Nothing
        grdHP = Nothing

        cmdGiaVL = Nothing
        cmdGiaNC = Nothing
        cmdGiaMay = Nothing
        cmdDinhMuc = Nothing
        cmdTinhLaiToanBoDG = Nothing

        txtVatLieu = Nothing
        txtNhanCong = Nothing
        txtMay = Nothing
        txtDinhMuc = Nothing
        txtMsDM = Nothing
        txtMsPLV = Nothing
        txtDgVLP = Nothing
        txtDgNC = Nothing
        txtDgMay = Nothing
        cmdPLV = Nothing
        cmdPLV1 = Nothing
        cmdTinhLaiDG = Nothing
        cmdKiemTra = Nothing
        cmdChuyenDoiPLV = Nothing
        cmdDoiVua = Nothing
        cbLoaiVua = Nothing
        cmdTuDienNhom = Nothing
        cmdHide = Nothing

        shDM = Nothing
        grdDM = Nothing

        chkHienVLP = Nothing
        chkHienCongTacSai = Nothing
        txtSoGiaSoSanh = Nothing

        frmVT = Nothing
ErrorHandler:
        If Err.Number Then
            Destructor = Err.Number
            ErrHdObject.Trap(Err.Number, Err.Description, "Dòng : " & Erl() & ". Module : Destructor")
            Err.Clear()
        End If
        ErrHdObject = Nothing
    End Function
    ''' <summary>
    ''' Sets column alignments, loads data in a fixed order, then shows the form modally. A nonzero
    ''' result from any of the first three loading steps is returned without showing the form. On
    ''' success the dialog result is left in KQ and 0 is returned.
    ''' </summary>
    Public Overrides Function NhapSua() As Integer
        On Error GoTo ErrorHandler
        With shHP
            .Columns(0).HorizontalAlignment = CellHorizontalAlignment.Center
            .Columns(2).HorizontalAlignment = CellHorizontalAlignment.Center
            .Columns(5).HorizontalAlignment = CellHorizontalAlignment.Center
        End With

        With shDM
            .Columns(0).HorizontalAlignment = CellHorizontalAlignment.Center
            .Columns(2).HorizontalAlignment = CellHorizontalAlignment.Center
        End With

        With shVT
            .Columns(0, 2).HorizontalAlignment = CellHorizontalAlignment.Center
            .Columns(4).HorizontalAlignment = CellHorizontalAlignment.Center
        End With

        ' KetNoiCSDLVatTu must come before NapCongViecDinhMuc, because that method queries
        ' TenBangCVDM over CnCVDM, both of which are set by KetNoiCSDLVatTu. TraDinhMuc then needs
        ' the loaded norm list.
        KQ = NapDuLieuLenForm()
        If KQ Then Return KQ
        KQ = KetNoiCSDLVatTu()
        If KQ Then Return KQ
        KQ = NapCongViecDinhMuc()
        If KQ Then Return KQ
        TraDinhMuc()
        KQ = frmVT.ShowDialog()
        Exit Function
ErrorHandler:
        NhapSua = Err.Number
        ErrHdObject.Trap(Err.Number, Err.Description, "Dòng : " & Erl() & ". Module : clsDonGia.NhapSua")
        Err.Clear()
    End Function
    ''' <summary>
    ''' Column captions. In the item grid, the column before the price holds the norm quantity and
    ''' the column after it holds the Chinh flag.
    ''' </summary>
    Friend Overrides Sub GanTieuDeCot()
        MyBase.GanTieuDeCot()
        With shVT
            .Columns(CotMaDG).Label = "Mã Đ.G"
            .Columns(1).Label = "Mã Đ.M"
            .Columns(CotMaPLV).Label = "Mã PLV"
            .Columns(CotTenCV).Label = "Tên công tác"
            .Columns(4).Label = "Đơn vị"
            .Columns(5).Label = "Vật liệu"
            .Columns(6).Label = "V.L Phụ"
            .Columns(7).Label = "N. Công"
            .Columns(8).Label = "Máy"
        End With
        With shHP
            .Columns(CotMaVT).Label = "Mã V.T"
            .Columns(CotTenVT).Label = "Tên vật tư"
            .Columns(CotDonViVT).Label = "Đơn vị"
            .Columns(CotDonGiaVT - 1).Label = "Định mức"
            .Columns(CotDonGiaVT).Label = "Đơn giá"
            .Columns(CotDonGiaVT + 1).Label = "Chính"
        End With
    End Sub
    ''' <summary>
    ''' Reloads the norm list in grdDM from the CVDM table, applying the price grid's keyword filter
    ''' when one is active. Price-grid columns map onto norm-list columns: 0 and 1 (price and norm
    ''' code) both filter MSCV, 3 filters TenCV and 4 filters DvTinh; any other filtered column
    ''' loads the whole list. Errors are reported, not returned.
    ''' </summary>
    Friend Overrides Function NapCongViecDinhMuc() As Integer
        On Error GoTo ErrorHandler
        Dim SQLCVDM, TenCol As String
        Dim StTuKhoa As String
        Dim TuKhoa() As String
        Dim SoTuKhoa As Short
        Dim Noi As String
        Dim DoRongCotND(2) As Single
        SQLCVDM = "Select MSCV As [Mã ĐM], TenCV As [Tên công tác], DvTinh As [Đơn vị] From [" & TenBangCVDM & "]"
        If txtLocTheoCot.Text.Trim <> String.Empty AndAlso CotVuaLoc > -1 Then
            Select Case CotVuaLoc
                Case 0, 1
                    TenCol = "MSCV"
                Case 3
                    TenCol = "TenCV"
                Case 4
                    TenCol = "DvTinh"
            End Select
            If Not TenCol Is Nothing AndAlso TenCol <> String.Empty Then
                StTuKhoa = txtLocTheoCot.Text.Trim
                ' Keywords are separated by commas and joined with And when chkTuTrongTu is
                ' checked, otherwise with Or. For 'bê tông, móng' on column 3 with the box
                ' checked, the clause is Where (TenCV Like '%bê tông%' And TenCV Like '%móng%'). A
                ' single keyword gives one Like and no joiner.
                TuKhoa = Split(StTuKhoa, ",")
                SoTuKhoa = TuKhoa.GetUpperBound(0)
                Noi = IIf(chkTuTrongTu.Checked, "And", "Or")
                SQLCVDM &= " Where ("
                For I As Short = 0 To SoTuKhoa
                    If I < SoTuKhoa Then
                        SQLCVDM &= TenCol & " Like '%" & Replace(TuKhoa(I).Trim, "'", "''") & "%' " & Noi & " "
                    Else
                        SQLCVDM &= TenCol & " Like '%" & Replace(TuKhoa(I).Trim, "'", "''") & "%')"
                    End If
                Next
            End If
        End If
        SQLCVDM &= " Order By MSCV"
        BangCVDM = cDataProcess.CreateMoveAbleTable(CnCVDM, SQLCVDM)

        ' Binding a new DataSource resets the column widths, so the row-header width and the three
        ' content widths are saved here and restored after the bind.
        Dim DoRongCot As Single = shDM.SheetCorner.Columns(0).Width
        For I As Short = 0 To DoRongCotND.GetUpperBound(0)
            DoRongCotND(I) = shDM.Columns(I).Width
        Next
        shDM.DataSource = BangCVDM
        shDM.SheetCorner.Columns(0).Width = DoRongCot
        For I As Short = 0 To DoRongCotND.GetUpperBound(0)
            shDM.Columns(I).Width = DoRongCotND(I)
        Next
        ' Every cell gets the word-wrapping text type. The resize flags are reallocated so that
        ' rows are refitted lazily as they scroll into view; an empty list leaves no flags.
        If shDM.Rows.Count > 0 Then
            shDM.Cells(0, 0, shDM.Rows.Count - 1, shDM.Columns.Count - 1).CellType = TextCellType
            ReDim ReSizeDM(shDM.Rows.Count - 1)
            TuDongCoGianDongDinhMuc()
        Else
            ReSizeDM = Nothing
        End If
ErrorHandler:
        DoRongCotND = Nothing
        SQLCVDM = Nothing
        StTuKhoa = Nothing
        TuKhoa = Nothing
        Noi = Nothing
        TenCol = Nothing
        If Err.Number Then
            ErrHdObject.Trap(Err.Number, Err.Description, "Dòng : " & Erl() & ". Module : clsDonGia.NapCongViecDinhMuc")
            Err.Clear()
        End If
    End Function
    ''' <summary>
    ''' Looks up the name, unit and price of one item code in the list chosen by its first letter: N
    ''' for labour, M for machine, anything else for material. A hit fills all three outputs from
    ''' TenVT, DvTinh and Dgg. On a miss, or when that list has no table name, the price is 0 and
    ''' the name and unit are empty. The exception is a material code accepted by LaVua, which
    ''' becomes Vữa in m3. The code must be non-empty; TraDinhMuc skips empty codes before calling.
    ''' </summary>
    Private Sub TraVatTu(ByRef MaSo As String, ByRef Ten As String, ByRef DV As String, ByRef DonGia As Double)
        Dim LoaiVT As Char = CChar(MaSo.Substring(0, 1).ToUpper)
        Dim MaLoaiVT As Byte
        Dim SQLVT As String
        Dim Rd As OleDbDataReader
        Dim TenBang, TenTepHT As String
        Dim Cn As OleDbConnection
        Select Case LoaiVT
            Case "N"c
                MaLoaiVT = 2
                TenBang = TenBangNhanCong
                TenTepHT = TenTepNhanCong
                Cn = CnNhanCong
            Case "M"c
                MaLoaiVT = 3
                TenBang = TenBangMay
                TenTepHT = TenTepMay
                Cn = CnMay
            Case Else
                MaLoaiVT = 1
                TenBang = TenBangVatLieu
                TenTepHT = TenTepVatLieu
                Cn = CnVatLieu
        End Select
        If Not TenBang Is Nothing AndAlso TenBang <> String.Empty Then
            SQLVT = "Select TenVT, DvTinh, Dgg From [" & TenBang & "] Where MSVT = '" & Replace(MaSo, "'", "''") & "'"
            KQ = cDataProcess.CreateReadOnlyTable(TenTepHT, Rd, Cn, SQLVT, False)
            ' Only the first matching row is used, so a code listed twice in a price list gives
            ' the first row's values.
            If Rd.HasRows Then
                KQ = Rd.Read
                Ten = Rd("TenVT").Trim
                DV = Rd("DvTinh").Trim
                DonGia = Rd("Dgg")
                GoTo Thoat
            End If
        End If
        If MaLoaiVT = 1 AndAlso LaVua(MaSo) Then
            Ten = "Vữa"
            DV = "m3"
        Else
            Ten = String.Empty
            DV = String.Empty
        End If
        DonGia = 0
Thoat:
        SQLVT = Nothing
        TenBang = Nothing
        TenTepHT = Nothing
        cDataProcess.CloseTable(Rd, True)
        Cn = Nothing
    End Sub
    ''' <summary>
    ''' Resolves and opens, in this order, the norm database, its norm list file, the optional
    ''' mortar appendix and the three price lists. The norm type is read first because the
    ''' mortar code conversions depend on it. Returns KhoatErr at the first missing table,
    ''' leaving the later names and connections as they were. Returns 0 when all tables exist.
    ''' </summary>
    Private Function KetNoiCSDLVatTu() As Integer
        XacDinhLoaiDinhMuc()
        Dim KetNoiSD As Boolean
        XacDinhTenBangTrongThamChieu(eLoaiCSDL.DonGia, eLoaiCSDL.DinhMuc, TenBangDinhMuc, KetNoiSD)
        TenTepDinhMuc = XacDinhTenTep(KetNoiSD, eLoaiCSDL.DinhMuc)
        cDataProcess.CreateConnection(CnDinhMuc, TenTepDinhMuc)
        Dim CoBang As Boolean
        CoBang = cDataProcess.CheckExistATableInAccessFile(CnDinhMuc, TenBangDinhMuc)
        If Not CoBang Then Return KhoatErr
        txtDinhMuc.Text = TenBangDinhMuc
        TenBangCVDM = "CV" & TenBangDinhMuc
        ' The norm-list file must sit beside the norm file, whose name must end in DinhMuc.mdb;
        ' those last 11 characters are replaced. For example, X\DinhMuc.mdb gives X\CVDM.mdb, and
        ' table DM1 gives table CVDM1.
        TenTepCVDM = TenTepDinhMuc.Substring(0, TenTepDinhMuc.Length - "DinhMuc.mdb".Length) & "CVDM.mdb"
        cDataProcess.CreateConnection(CnCVDM, TenTepCVDM)
        CoBang = cDataProcess.CheckExistATableInAccessFile(CnCVDM, TenBangCVDM)
        If Not CoBang Then Return KhoatErr
        DungPLV = False
        XacDinhTenBangTrongThamChieu(eLoaiCSDL.DonGia, eLoaiCSDL.PLVua, TenBangPLV, KetNoiSD)
        ' A missing appendix table does not abort like the norm and price tables do: it only
        ' clears TenBangPLV and leaves DungPLV False, and the appendix file gets no connection
        ' here.
        If TenBangPLV <> String.Empty Then
            TenTepPLV = XacDinhTenTep(KetNoiSD, eLoaiCSDL.PLVua)
            CoBang = cDataProcess.CheckExistATableInAccessFile(TenTepPLV, TenBangPLV)
            If CoBang Then
                DungPLV = True
            Else
                TenBangPLV = String.Empty
            End If
        End If

        XacDinhTenBangTrongThamChieu(eLoaiCSDL.DonGia, eLoaiCSDL.VatLieu, TenBangVatLieu, KetNoiSD)
        TenTepVatLieu = XacDinhTenTep(KetNoiSD, eLoaiCSDL.VatLieu)
        cDataProcess.CreateConnection(CnVatLieu, TenTepVatLieu)
        CoBang = cDataProcess.CheckExistATableInAccessFile(CnVatLieu, TenBangVatLieu)
        If Not CoBang Then Return KhoatErr
        txtVatLieu.Text = TenBangVatLieu

        XacDinhTenBangTrongThamChieu(eLoaiCSDL.DonGia, eLoaiCSDL.NhanCong, TenBangNhanCong, KetNoiSD)
        TenTepNhanCong = XacDinhTenTep(KetNoiSD, eLoaiCSDL.NhanCong)
        cDataProcess.CreateConnection(CnNhanCong, TenTepNhanCong)
        CoBang = cDataProcess.CheckExistATableInAccessFile(CnNhanCong, TenBangNhanCong)
        If Not CoBang Then Return KhoatErr
        txtNhanCong.Text = TenBangNhanCong

        XacDinhTenBangTrongThamChieu(eLoaiCSDL.DonGia, eLoaiCSDL.May, TenBangMay, KetNoiSD)
        TenTepMay = XacDinhTenTep(KetNoiSD, eLoaiCSDL.May)
        cDataProcess.CreateConnection(CnMay, TenTepMay)
        CoBang = cDataProcess.CheckExistATableInAccessFile(CnMay, TenBangMay)
        If Not CoBang Then Return KhoatErr
        txtMay.Text = TenBangMay
    End Function
    ''' <summary>
    ''' Fills the item grid with the items of the norm selected in grdDM, read in STT order and
    ''' priced by TraVatTu. Items are grouped as material (any code not starting N or M), labour (N)
    ''' and machine (M), and shown in that order under numbered headings. If there is no selection
    ''' or the list is empty, the grid is cleared; an empty norm code leaves the grid unchanged.
    ''' </summary>
    Friend Overrides Sub TraDinhMuc()
        On Error GoTo ErrorHandler
        If TenBangDinhMuc Is Nothing OrElse TenBangDinhMuc = String.Empty Then Exit Sub
        If CoNhayDM Then NhayDinhMuc()
        Dim Dong As Short = shDM.ActiveRowIndex
        Dim MaCV As String
        Dim SQL As String
        Dim Rd As OleDbDataReader
        Dim MaSo, TenVT, DV As String
        Dim DonGia As Double
        Dim KL As Double
        Dim LVL As Char
        Dim TenPhanLoai As String
        Dim VL() As cHaoPhiDinhMuc = Nothing
        Dim NC() As cHaoPhiDinhMuc = Nothing
        Dim May() As cHaoPhiDinhMuc = Nothing
        ' ClearRange keeps the current row count here; only a real fill resets it to
        ' SoDongHaoPhiMacDinh.
        If Dong < 0 OrElse shDM.Rows.Count = 0 Then
            shHP.ClearRange(0, 0, shHP.Rows.Count, shHP.Columns.Count, False)
            GoTo ErrorHandler
        End If

        MaCV = shDM.Cells(Dong, 0).Text.Trim
        If MaCV = String.Empty Then GoTo ErrorHandler

        SQL = "Select MSVT, KL, LVL From [" & TenBangDinhMuc & "] Where MSCV = '" & Replace(MaCV, "'", "''") & "' Order By STT"
        KQ = cDataProcess.CreateReadOnlyTable(TenTepDinhMuc, Rd, CnDinhMuc, SQL, False)

        shHP.ClearRange(0, 0, shHP.Rows.Count, shHP.Columns.Count, False)
        shHP.Rows.Count = SoDongHaoPhiMacDinh

        Dong = -1
        Dim TongVL As Short = -1
        Dim TongNC As Short = -1
        Dim TongMay As Short = -1

        Do While Rd.Read
            MaSo = Rd("MSVT").Trim
            If MaSo <> String.Empty Then
                TraVatTu(MaSo, TenVT, DV, DonGia)
                KL = Rd("KL")
                ' Only the first character of LVL counts, so P or PX marks an item as not main. A
                ' null or empty LVL counts as main, like any other letter.
                If Not Rd.IsDBNull(2) Then
                    LVL = CChar(Rd("LVL").Trim.ToUpper)
                Else
                    LVL = CChar(String.Empty)
                End If

                Dim LoaiVT As Char = MaSo.Substring(0, 1).ToUpper
                Select Case LoaiVT
                    Case "N"c
                        TongNC += 1
                        ReDim Preserve NC(TongNC)
                        NC(TongNC) = New cHaoPhiDinhMuc
                        With NC(TongNC)
                            .MaSo = MaSo
                            .TenVatTu = TenVT
                            .DonVi = DV
                            .KhoiLuong = KL
                            .DgGoc = DonGia
                            .Chinh = Not (LVL = "P"c)
                        End With

                    Case "M"c
                        TongMay += 1
                        ReDim Preserve May(TongMay)
                        May(TongMay) = New cHaoPhiDinhMuc
                        With May(TongMay)
                            .MaSo = MaSo
                            .TenVatTu = TenVT
                            .DonVi = DV
                            .KhoiLuong = KL
                            .DgGoc = DonGia
                            .Chinh = Not (LVL = "P"c)
                        End With

                    Case Else
                        TongVL += 1
                        ReDim Preserve VL(TongVL)
                        VL(TongVL) = New cHaoPhiDinhMuc
                        With VL(TongVL)
                            .MaSo = MaSo
                            .TenVatTu = TenVT
                            .DonVi = DV
                            .KhoiLuong = KL
                            .DgGoc = DonGia
                            .Chinh = Not (LVL = "P"c)
                        End With
                End Select

            End If

        Loop

        ' Headings are numbered only for groups that have items. A norm with material and machine
        ' items but no labour therefore shows 1.) Vật liệu and 2.) Máy thi công.
        Dong = -1
        Dim SttPhanLoai As Byte = 0
        If TongVL > -1 Then
            SttPhanLoai += 1
            TenPhanLoai = SttPhanLoai.ToString & ".)  Vật liệu"
            HienThiDinhMuc(VL, TongVL, Dong, TenPhanLoai)
        End If

        If TongNC > -1 Then
            SttPhanLoai += 1
            TenPhanLoai = SttPhanLoai.ToString & ".)  Nhân công"
            HienThiDinhMuc(NC, TongNC, Dong, TenPhanLoai)
        End If

        If TongMay > -1 Then
            SttPhanLoai += 1
            TenPhanLoai = SttPhanLoai.ToString & ".)  Máy thi công"
            HienThiDinhMuc(May, TongMay, Dong, TenPhanLoai)
        End If

        ' Row heights are fitted once, after all groups have been written.
        cUtilities.TuDongGianDong(shHP, 0, shHP.Rows.Count - 1)
' Reached on normal completion as well as on errors and early exits after the table-name check. It
' restores CoNhayDM and closes the reader.
ErrorHandler:
        CoNhayDM = True
        MaCV = Nothing
        TenVT = Nothing
        DV = Nothing
        SQL = Nothing
        TenPhanLoai = Nothing
        VL = Nothing
        NC = Nothing
        May = Nothing
        cDataProcess.CloseTable(Rd, True)
        If Err.Number Then
            ErrHdObject.Trap(Err.Number, Err.Description, "Dòng : " & Erl() & ". Module : clsDonGia.TraDinhMuc")
            Err.Clear()
        End If
    End Sub
    ''' <summary>
    ''' Writes one group into the item grid starting after row Dong: a bold, underlined blue heading
    ''' in the name column, then one row per item with text, quantity, price and check-box cell
    ''' types. Dong is passed ByRef and ends on the last row written, so the next group continues
    ''' below it. A row is added whenever the fill passes the current row count.
    ''' </summary>
    Private Sub HienThiDinhMuc(ByRef VatTu() As cHaoPhiDinhMuc, ByRef TongVatTu As Short, ByRef Dong As Short, ByRef TenLoai As String)
        If TongVatTu <= -1 Then Exit Sub
        Dong += 1
        If shHP.Rows.Count < Dong + 1 Then shHP.Rows.Count += 1
        shHP.Cells(Dong, CotTenVT).Font = FontPhanLoai
        shHP.Cells(Dong, CotTenVT).ForeColor = System.Drawing.Color.Blue
        shHP.Cells(Dong, CotTenVT).Text = TenLoai

        For I As Short = 0 To TongVatTu
            Dong += 1
            If shHP.Rows.Count < Dong + 1 Then shHP.Rows.Count += 1
            shHP.Cells(Dong, CotMaVT, Dong, CotDonViVT).CellType = TextCellType
            With VatTu(I)
                shHP.Cells(Dong, CotMaVT).Text = .MaSo
                shHP.Cells(Dong, CotTenVT).Text = .TenVatTu
                shHP.Cells(Dong, CotDonViVT).Text = .DonVi
                shHP.Cells(Dong, CotDonGiaVT - 1).CellType = NcHPDM
                shHP.Cells(Dong, CotDonGiaVT - 1).Value = .KhoiLuong
                shHP.Cells(Dong, CotDonGiaVT).CellType = NcGiaVatTu
                shHP.Cells(Dong, CotDonGiaVT).Value = .DgGoc
                shHP.Cells(Dong, CotDonGiaVT + 1).CellType = CheckBoxCellType
                shHP.Cells(Dong, CotDonGiaVT + 1).Value = .Chinh
            End With
        Next
    End Sub
    ''' <summary>
    ''' Selects and scrolls to the first norm-list row whose code equals the norm code box Txt(1),
    ''' comparing trimmed, upper-cased text. It does nothing when the price grid has no active row
    ''' or no code matches.
    ''' </summary>
    Private Sub NhayDinhMuc()
        Dim Dong As Short = shVT.ActiveRowIndex
        Dim MaDM As String
        Dim I As Short
        Dim DG As String
        Dim MaSo As String
        If Dong >= 0 AndAlso shVT.Rows.Count <> 0 Then
            MaSo = Txt(1).Text.Trim.ToUpper
            For I = 0 To shDM.Rows.Count - 1
                DG = shDM.Cells(I, 0).Text()
                MaDM = DG.Trim.ToUpper
                If MaSo = MaDM Then
                    shDM.ActiveRowIndex = I
                    grdDM.ShowActiveCell(VerticalPosition.Nearest, HorizontalPosition.Nearest)
                    Exit For
                End If
            Next I
        End If
        MaSo = Nothing
        MaDM = Nothing
    End Sub
    ''' <summary>
    ''' Toggles the second panel of the split container. Panel2.Enabled doubles as the flag that
    ''' says whether the panel is visible.
    ''' </summary>
    Private Sub cmdHide_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdHide.Click
        With frmVT.spcDG
            If .Panel2.Enabled Then
                .Panel2.Hide()
                .Panel2Collapsed = True
            Else
                .Panel2.Show()
                .Panel2Collapsed = False
            End If
            .Panel2.Enabled = Not .Panel2.Enabled
        End With
    End Sub
    ''' <summary>
    ''' Opens the material price editor on the current material table, then reconnects CnVatLieu and
    ''' refreshes the item grid so edited prices show. BangVL is cleared so stale prices are not
    ''' reused; NapCacBangCSDL reloads every cache before pricing anyway.
    ''' </summary>
    Private Sub cmdGiaVL_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdGiaVL.Click
        On Error GoTo ErrorHandler
        BangVL = Nothing
        Dim Gia As New clsVatLieu
        Gia.pErrFileName = ErrFileName
        Gia.pBangVTHT = TenBangVatLieu
        Gia.TenBangDonGia = TenBangVT
        Gia.pTinhHT = cbTinh.Text
        Gia.pAppPath = DuongDan
        KQ = Gia.NhapSua()
        KQ = Gia.Destructor
        cDataProcess.CreateConnection(CnVatLieu, TenTepVatLieu)
        TraDinhMuc()
ErrorHandler:
        Gia = Nothing
        If Err.Number Then
            ErrHdObject.Trap(Err.Number, Err.Description, "Dòng : " & Erl() & ". Module : clsDonGia.cmdGiaVL_Click")
            Err.Clear()
        End If
    End Sub

    ''' <summary>
    ''' Follows the same sequence as cmdGiaVL_Click, for the labour list and CnNhanCong.
    ''' </summary>
    Private Sub cmdGiaNC_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdGiaNC.Click
        On Error GoTo ErrorHandler
        BangNC = Nothing
        Dim Gia As New clsNhanCong
        Gia.pErrFileName = ErrFileName
        Gia.pBangVTHT = TenBangNhanCong
        Gia.TenBangDonGia = TenBangVT
        Gia.pTinhHT = cbTinh.Text
        Gia.pAppPath = DuongDan
        KQ = Gia.NhapSua()
        KQ = Gia.Destructor
        cDataProcess.CreateConnection(CnNhanCong, TenTepNhanCong)
        TraDinhMuc()
ErrorHandler:
        Gia = Nothing
        If Err.Number Then
            ErrHdObject.Trap(Err.Number, Err.Description, "Dòng : " & Erl() & ". Module : clsDonGia.cmdGiaNC_Click")
            Err.Clear()
        End If
    End Sub

    ''' <summary>
    ''' Follows the same sequence as cmdGiaVL_Click, for the machine list and CnMay.
    ''' </summary>
    Private Sub cmdGiaMay_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdGiaMay.Click
        On Error GoTo ErrorHandler
        BangMay = Nothing
        Dim Gia As New clsMay
        Gia.pErrFileName = ErrFileName
        Gia.pBangVTHT = TenBangMay
        Gia.TenBangDonGia = TenBangVT
        Gia.pTinhHT = cbTinh.Text
        Gia.pAppPath = DuongDan
        KQ = Gia.NhapSua
        KQ = Gia.Destructor
        cDataProcess.CreateConnection(CnMay, TenTepMay)
        TraDinhMuc()
ErrorHandler:
        Gia = Nothing
        If Err.Number Then
            ErrHdObject.Trap(Err.Number, Err.Description, "Dòng : " & Erl() & ". Module : clsDonGia.cmdGiaMay_Click")
            Err.Clear()
        End If
    End Sub

    ''' <summary>
    ''' Handles both appendix buttons. It opens the appendix editor in selection mode, positioned on
    ''' the current appendix code. If the user picks at least one entry, the first pick's code goes
    ''' into txtMsPLV. CnPLV, if open, is closed while the editor runs and reopened afterwards; an
    ''' unopened one stays closed.
    ''' </summary>
    Private Sub cmdPLV_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdPLV.Click, cmdPLV1.Click
        On Error GoTo ErrorHandler
        Dim KetNoiHienTai As Boolean
        Dim PLV As clsPLV
        If DungPLV Then
            If Not CnPLV Is Nothing Then
                KetNoiHienTai = True
                cDataProcess.CloseConnection(CnPLV, True)
            Else
                KetNoiHienTai = False
            End If
            PLV = New clsPLV
            PLV.pErrFileName = ErrFileName
            PLV.pBangVTHT = TenBangPLV
            PLV.TenBangDonGia = TenBangVT
            PLV.pTinhHT = cbTinh.Text
            PLV.MaPLVHienTai = txtMsPLV.Text.Trim.ToUpper
            PLV.pAppPath = DuongDan
            PLV.HienThiNutChon()
            KQ = PLV.NhapSua()
            If PLV.TongVatTuChon > -1 Then
                txtMsPLV.Text = PLV.VatTuChon(0).MaSo.Trim.ToUpper
            End If
            KQ = PLV.Destructor
            If KetNoiHienTai Then
                cDataProcess.CreateConnection(CnPLV, TenTepPLV)
            End If
        Else
            KQ = MessageBox.Show("Đơn giá hiện hành không có tham chiếu sử dụng Phụ lục vữa.", "Thông báo !", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
ErrorHandler:
        PLV = Nothing
        If Err.Number Then
            ErrHdObject.Trap(Err.Number, Err.Description, "Dòng : " & Erl() & ". Module : clsDonGia.cmdPLV_Click")
            Err.Clear()
        End If
    End Sub

    ''' <summary>
    ''' Opens the norm editor with the price grid's filter carried over. Afterwards it drops the
    ''' caches, reconnects the norm file and reloads both norm grids, since norms may have changed.
    ''' Price column 0 or 1 maps to editor column 0, column 3 to 1 and column 4 to 2; any other
    ''' filtered column clears the filter.
    ''' </summary>
    Private Sub cmdDinhMuc_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdDinhMuc.Click
        On Error GoTo ErrorHandler
        Dim DM As New clsDinhMuc
        DM.pErrFileName = ErrFileName
        DM.pBangVTHT = TenBangDinhMuc
        DM.TenBangDonGia = TenBangVT
        DM.pTinhHT = cbTinh.Text
        DM.pAppPath = DuongDan
        If txtLocTheoCot.Text.Trim <> String.Empty AndAlso CotVuaLoc > -1 Then
            DM.txtLocTheoCot.Text = txtLocTheoCot.Text
            Select Case CotVuaLoc
                Case 0, 1
                    DM.CotCanLoc = 0
                Case 3
                    DM.CotCanLoc = 1
                Case 4
                    DM.CotCanLoc = 2
                Case Else
                    DM.CotCanLoc = -1
                    DM.txtLocTheoCot.Text = String.Empty
            End Select
        End If
        KQ = DM.NhapSua()
        KQ = DM.Destructor
        BangDM = Nothing
        BangVL = Nothing
        BangNC = Nothing
        BangMay = Nothing
        cDataProcess.CreateConnection(CnDinhMuc, TenTepDinhMuc)
        KQ = NapCongViecDinhMuc()
        TraDinhMuc()
ErrorHandler:
        DM = Nothing
        If Err.Number Then
            ErrHdObject.Trap(Err.Number, Err.Description, "Dòng : " & Erl() & ". Module : clsDonGia.cmdDinhMuc_Click")
            Err.Clear()
        End If
    End Sub
    ''' <summary>
    ''' Shows the clicked norm's items and copies its code, name and unit into the entry boxes as a
    ''' template for a new price row. The price code and appendix code are cleared and the four
    ''' prices set to 0. CoNhayDM is cleared for this one call so that TraDinhMuc does not jump back
    ''' to the current price row's norm.
    ''' </summary>
    Private Sub grdDM_EnterCell(ByVal sender As Object, ByVal e As FarPoint.Win.Spread.EnterCellEventArgs) Handles grdDM.EnterCell
        CoNhayDM = False
        TraDinhMuc()
        CoNhayDM = True
        Dim Dong As Integer = e.Row
        Txt(0).Text = String.Empty
        Txt(1).Text = shDM.Cells(Dong, 0).Text.Trim
        Txt(2).Text = String.Empty
        Txt(3).Text = shDM.Cells(Dong, 1).Text.Trim
        Txt(4).Text = shDM.Cells(Dong, 2).Text.Trim
        For I As Byte = 5 To Txt.GetUpperBound(0)
            Txt(I).Number = 0
        Next
    End Sub
    ''' <summary>
    ''' Fits the rows that have become visible after scrolling.
    ''' </summary>
    Private Sub grdDM_TopChange(ByVal sender As Object, ByVal e As FarPoint.Win.Spread.TopChangeEventArgs) Handles grdDM.TopChange
        TuDongCoGianDongDinhMuc()
    End Sub

    ''' <summary>
    ''' Computes the four price components of one work item from the cached tables, so
    ''' NapCacBangCSDL must have run first. Each item of norm MSDM adds quantity × Dgg to NC for N
    ''' codes, to May for M codes, and otherwise to VL when the item is main or VLP when it is not.
    ''' Codes missing from a price list add nothing. Results are rounded to whole units, with
    ''' midpoints rounded away from zero. Returns 0, or the error number after reporting it.
    ''' </summary>
    Private Function TinhDonGia1CongTac(ByVal MSDM As String, ByVal MSPLV As String, ByRef TenCV As String, ByRef DV As String, ByRef VL As Double, ByRef VLP As Double, ByRef NC As Double, ByRef May As Double, ByVal TraTenCongTac As Boolean) As Integer
        On Error GoTo ErrorHandler
        VL = 0
        VLP = 0
        NC = 0
        May = 0
        TenCV = String.Empty
        DV = String.Empty

        Dim Vua, May2, Phu, VuaPhu1, VuaChinh As Boolean
        Dim DonGiaVT As Double

        Dim RowDMTanSu() As DataRow
        Dim RowTanSu As DataRow
        Dim RowCV() As DataRow

        Dim HoSoTinhToan() As KieuHaoPhi
        Dim TopHS As Integer = -1
        ' The code is put into the filter exactly as given. An unknown norm code gives no rows,
        ' leaving all four components 0.
        If BangDM.Rows.Count > 0 Then
            RowCV = BangDM.Select("MSCV = '" & MSDM & "'")
            If Not RowCV Is Nothing Then
                TopHS = RowCV.Length - 1
            End If
        End If
        If TopHS > -1 Then
            ReDim HoSoTinhToan(TopHS)
            For I As Integer = 0 To TopHS
                RowTanSu = RowCV(I)
                HoSoTinhToan(I).MSVT = RowTanSu("MSVT").Trim.ToUpper
                HoSoTinhToan(I).KL = RowTanSu("KL")
                Dim LVL As Char = RowTanSu("LVL").ToString.Trim.ToUpper
                HoSoTinhToan(I).Chinh = Not (LVL = "P"c)
            Next
        End If

        Vua = False
        May2 = False
        Dim TongVuaDM As Double = 0
        Phu = False
        VuaPhu1 = False

        Dim MSVT As String
        Dim KL, KLM, KLTS, KLTSMay As Double
        Dim Chinh As Boolean
        Dim VatTuPhu1 As Boolean

        For I As Integer = 0 To TopHS
            MSVT = HoSoTinhToan(I).MSVT
            KL = HoSoTinhToan(I).KL
            KLM = KL
            Chinh = HoSoTinhToan(I).Chinh
            ' Z999 holds the material surcharge percentage and M999 the machine surcharge
            ' percentage. Neither is priced as an item, and if either appears more than once, only
            ' its last row counts.
            Select Case MSVT
                Case "Z999"
                    Vua = True
                    KLTS = KLM
                    VuaChinh = Chinh
                Case "M999"
                    May2 = True
                    KLTSMay = KLM
                Case Else
                    Select Case MSVT.Substring(0, 1)
                        Case "N"
                            If BangNC.Rows.Count > 0 Then
                                RowCV = BangNC.Select("MSVT = '" & MSVT & "'")
                                If Not RowCV Is Nothing AndAlso RowCV.Length > 0 Then
                                    DonGiaVT = RowCV(0)("DGG")
                                    NC = NC + DonGiaVT * KLM
                                End If
                            End If
                        Case "M"
                            If BangMay.Rows.Count > 0 Then
                                RowCV = BangMay.Select("MSVT = '" & MSVT & "'")
                                If Not RowCV Is Nothing AndAlso RowCV.Length > 0 Then
                                    DonGiaVT = RowCV(0)("DGG")
                                    May = May + DonGiaVT * KLM
                                End If
                            End If
                        Case Else
                            VatTuPhu1 = False
                            ' When an appendix is in use, the first material code accepted by
                            ' LaVua is treated as the mortar volume: its quantity is kept in
                            ' TongVuaDM and it is not priced from the material list. Later mortar
                            ' codes in the same norm are priced as ordinary materials.
                            If DungPLV AndAlso Not Phu AndAlso LaVua(MSVT) Then
                                Phu = True
                                VatTuPhu1 = True
                                TongVuaDM = KL
                            End If
                            If Not VatTuPhu1 Then
                                If BangVL.Rows.Count > 0 Then
                                    RowCV = BangVL.Select("MSVT = '" & MSVT & "'")
                                    If Not RowCV Is Nothing AndAlso RowCV.Length > 0 Then
                                        DonGiaVT = RowCV(0)("DGG")
                                        If Chinh Then
                                            VL = VL + DonGiaVT * KLM
                                        Else
                                            VLP = VLP + DonGiaVT * KLM
                                            ' VuaPhu1 records that at least one priced material is
                                            ' not main. It decides which total the Z999 surcharge
                                            ' is applied to.
                                            VuaPhu1 = True
                                        End If
                                    End If
                                End If
                            End If
                    End Select
            End Select
        Next

        ' Breaks the mortar volume into ingredients through appendix entry MSPLV: each entry adds
        ' HP × TongVuaDM × ingredient price to VL, whatever the mortar item's Chinh flag. For
        ' example, volume 0.5, HP 300 and price 1000 add 150000. With no appendix code the mortar
        ' adds nothing. TongVuaDM can only be nonzero when DungPLV, which is also the only case in
        ' which BangPLV is loaded.
        If MSPLV <> String.Empty AndAlso TongVuaDM <> 0 Then
            TopHS = -1
            If BangPLV.Rows.Count > 0 Then
                RowDMTanSu = BangPLV.Select("MSPLV = '" & MSPLV & "'")
                If Not RowDMTanSu Is Nothing Then
                    TopHS = RowDMTanSu.Length - 1
                End If
            End If
            For I As Integer = 0 To TopHS
                RowTanSu = RowDMTanSu(I)
                MSVT = RowTanSu("MaVT").Trim
                KL = RowTanSu("HP") * TongVuaDM
                If MSVT <> String.Empty AndAlso BangVL.Rows.Count > 0 Then
                    RowCV = BangVL.Select("MSVT = '" & MSVT & "'")
                    If Not RowCV Is Nothing AndAlso RowCV.Length > 0 Then
                        DonGiaVT = RowCV(0)("DGG")
                        VL = VL + DonGiaVT * KL
                    End If
                End If
            Next
        End If

        ' For norm codes starting A, B, C, D, S, X, M or T, the surcharge goes to VL when no
        ' non-main material was priced, and otherwise to VLP, based on VL + VLP. Other prefixes
        ' follow the Z999 row's own Chinh flag. Example: VL 1000 with Z999 at 2 gives 1020; with
        ' VLP 200 from a non-main item, VLP becomes 200 + 2 × 1200 / 100 = 224.
        If Vua Then
            Dim MaLoai As String = MSDM.Substring(0, 1).ToUpper
            Dim NhanDinhMuc As Boolean = False
            If MaLoai = "A" OrElse MaLoai = "B" OrElse MaLoai = "C" OrElse _
                MaLoai = "D" OrElse MaLoai = "S" OrElse MaLoai = "X" OrElse MaLoai = "M" OrElse MaLoai = "T" Then
                NhanDinhMuc = True
            End If
            If NhanDinhMuc Then
                If Not VuaPhu1 Then
                    VL = VL + KLTS * VL / 100
                Else
                    VLP = VLP + KLTS * (VL + VLP) / 100
                End If
            Else
                If VuaChinh Then
                    VL = VL + KLTS * VL / 100
                Else
                    VLP = VLP + KLTS * VLP / 100
                End If
            End If
        End If

        ' The machine surcharge works the same way: May 5000 with M999 at 3 becomes 5150.
        If May2 Then May = May + KLTSMay * May / 100

        ' Values are rounded before return, so 1234.5 becomes 1235.
        VL = Math.Round(VL, 0, MidpointRounding.AwayFromZero)
        VLP = Math.Round(VLP, 0, MidpointRounding.AwayFromZero)
        NC = Math.Round(NC, 0, MidpointRounding.AwayFromZero)
        May = Math.Round(May, 0, MidpointRounding.AwayFromZero)

        ' The norm list is read through the display aliases NapCongViecDinhMuc gives it. A name is
        ' therefore found only when that norm is in the currently loaded, possibly filtered, list.
        If TraTenCongTac AndAlso BangCVDM.Rows.Count > 0 Then
            RowCV = BangCVDM.Select("[Mã ĐM] = '" & MSDM & "'")
            If Not RowCV Is Nothing AndAlso RowCV.Length > 0 Then
                TenCV = RowCV(0)("Tên công tác")
                DV = RowCV(0)("Đơn vị")
            End If
        End If

ErrorHandler:
        MSVT = Nothing
        HoSoTinhToan = Nothing
        RowTanSu = Nothing
        RowCV = Nothing
        RowDMTanSu = Nothing
        If Err.Number Then
            TinhDonGia1CongTac = Err.Number
            ErrHdObject.Trap(Err.Number, Err.Description, "Dòng : " & Erl() & ". Module : TinhDonGia1CongTac")
            Err.Clear()
        End If
    End Function
    ''' <summary>
    ''' Runs when the selected price table changes. It clears the caches, lets the base switch
    ''' tables, then reconnects the reference databases and reloads the norm grids. DangTinhToan
    ''' guards against re-entry while this runs; a failed connect releases the guard and returns its
    ''' code.
    ''' </summary>
    Friend Overrides Function ComBoChange(ByRef DoiTinh As Boolean) As Integer
        If DangTinhToan Then Exit Function
        BangDM = Nothing
        BangPLV = Nothing
        BangVL = Nothing
        BangNC = Nothing
        BangMay = Nothing
        KQ = MyBase.ComBoChange(DoiTinh)
        DangTinhToan = True
        KQ = KetNoiCSDLVatTu()
        If KQ Then
            DangTinhToan = False
            Return KQ
        End If
        KQ = NapCongViecDinhMuc()
        TraDinhMuc()
        DangTinhToan = False
    End Function
    ''' <summary>
    ''' After the base shows a row, restores the normal colours of the four price boxes, which
    ''' cmdTinhLaiDG_Click may have marked red.
    ''' </summary>
    Friend Overloads Overrides Sub HienVatTuTuSheetLenTxt(ByRef Dong As Integer)
        MyBase.HienVatTuTuSheetLenTxt(Dong)
        For I As Byte = 5 To 8
            Txt(I).BackColor = txtLocTheoCot.BackColor
            Txt(I).ForeColor = txtLocTheoCot.ForeColor
        Next
    End Sub
    ''' <summary>
    ''' After the base has filtered the price grid, the norm list is reloaded with the same filter
    ''' text and column, and its selected norm is shown.
    ''' </summary>
    Friend Overloads Overrides Sub LocTheoCot(ByRef NhayDong As Boolean)
        MyBase.LocTheoCot(NhayDong)
        KQ = NapCongViecDinhMuc()
        TraDinhMuc()
    End Sub

    ''' <summary>
    ''' Recomputes the price components for the norm and appendix codes in the entry boxes. Each
    ''' component that differs from the value shown before by more than SoGiaSoSanh is flagged: red
    ''' text when the new value is nonzero, red background when it is zero. For example, tolerance
    ''' 1, shown 1000 and computed 1003 gives a red 1003. The boxes are cleared first so zero
    ''' results show blank. Nothing is saved.
    ''' </summary>
    Private Sub cmdTinhLaiDG_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdTinhLaiDG.Click
        On Error GoTo ErrorHandler
        Dim MSDM As String = txtMsDM.Text.Trim.ToUpper
        Dim MSPLV As String = txtMsPLV.Text.Trim.ToUpper
        Dim TenCV, DV As String, VL, VLP, NC, May As Double
        ' The shown values must be captured here, before the boxes are overwritten below.
        Dim DonGiaVL As Double = Txt(5).Number
        Dim DonGiaVLP As Double = Txt(6).Number
        Dim DonGiaNC As Double = Txt(7).Number
        Dim DonGiaMay As Double = Txt(8).Number
        NapCacBangCSDL()
        KQ = TinhDonGia1CongTac(MSDM, MSPLV, TenCV, DV, VL, VLP, NC, May, False)
        If KQ Then GoTo ErrorHandler
        For I As Integer = 5 To 8
            Txt(I).Text = String.Empty
        Next
        If VL <> 0 Then Txt(5).Number = Math.Round(VL, 0, MidpointRounding.AwayFromZero)
        If VLP <> 0 Then Txt(6).Number = Math.Round(VLP, 0, MidpointRounding.AwayFromZero)
        If NC <> 0 Then Txt(7).Number = Math.Round(NC, 0, MidpointRounding.AwayFromZero)
        If May <> 0 Then Txt(8).Number = Math.Round(May, 0, MidpointRounding.AwayFromZero)
        If Math.Abs(DonGiaVL - VL) > SoGiaSoSanh Then
            If VL <> 0 Then
                Txt(5).ForeColor = System.Drawing.Color.Red
            Else
                Txt(5).BackColor = System.Drawing.Color.Red
            End If
        Else
            Txt(5).BackColor = txtLocTheoCot.BackColor
            Txt(5).ForeColor = txtLocTheoCot.ForeColor
        End If
        If Math.Abs(DonGiaVLP - VLP) > SoGiaSoSanh Then
            If VLP <> 0 Then
                Txt(6).ForeColor = System.Drawing.Color.Red
            Else
                Txt(6).BackColor = System.Drawing.Color.Red
            End If
        Else
            Txt(6).BackColor = txtLocTheoCot.BackColor
            Txt(6).ForeColor = txtLocTheoCot.ForeColor
        End If
        If Math.Abs(DonGiaNC - NC) > SoGiaSoSanh Then
            If NC <> 0 Then
                Txt(7).ForeColor = System.Drawing.Color.Red
            Else
                Txt(7).BackColor = System.Drawing.Color.Red
            End If
        Else
            Txt(7).BackColor = txtLocTheoCot.BackColor
            Txt(7).ForeColor = txtLocTheoCot.ForeColor
        End If
        If Math.Abs(DonGiaMay - May) > SoGiaSoSanh Then
            If May <> 0 Then
                Txt(8).ForeColor = System.Drawing.Color.Red
            Else
                Txt(8).BackColor = System.Drawing.Color.Red
            End If
        Else
            Txt(8).BackColor = txtLocTheoCot.BackColor
            Txt(8).ForeColor = txtLocTheoCot.ForeColor
        End If
ErrorHandler:
        MSDM = Nothing
        MSPLV = Nothing
        TenCV = Nothing
        DV = Nothing
        If Err.Number Then
            ErrHdObject.Trap(Err.Number, Err.Description, "Dòng : " & Erl() & ". Module : cmdTinhLaiDG_Click")
            Err.Clear()
        End If
    End Sub

    ''' <summary>
    ''' Recomputes and saves the price components of every row, or of a code range, after
    ''' confirmation. frmMaDG is shown repeatedly until it returns Tag OK with valid input; in range
    ''' mode both codes must exist in the price table. DaTinh becomes True once work starts. If
    ''' chkLayDM is checked, norms not yet used by any row are appended first. Returns 0 or an error
    ''' code.
    ''' </summary>
    Private Function TinhDonGiaNhieuCongTac(ByRef DaTinh As Boolean) As Integer
        On Error GoTo ErrorHandler
        DaTinh = False
        Dim frmMa As frmMaDG
        Dim I As Integer
        Dim TuMa As String
        Dim DenMa As String
        Dim Cn As OleDbConnection
        Dim GhiCSDL, GanDM, ChiGanDM As Boolean
        Dim TenTepTam, Sql As String
        Dim Rd As OleDbDataReader
        Dim MaCV, MaPLV, TenCV, DV As String
        Dim VL, VLP, NC, May As Double
        Dim CurentText As String
        Dim RowsTinh() As DataRow
        Dim TopCV As Integer
        Dim ChuoiTop As String
        Dim TenTinh As String = cbTinh.Text.Trim
        NapCacBangCSDL()
        KQ = MessageBox.Show("Bạn có chắc chắn tính toán lại toàn bộ đơn giá hiện tại ( " & TenBangVT & _
         " ) của tỉnh " & TenTinh & " dựa trên : " & vbCrLf & _
         "Định mức : " & TenBangDinhMuc & vbCrLf & _
         "Bảng giá VL : " & TenBangVatLieu & vbCrLf & _
         "Bảng giá NC : " & TenBangNhanCong & vbCrLf & _
         "Bảng giá ca máy : " & TenBangMay, "Xác nhận ?", MessageBoxButtons.YesNo, MessageBoxIcon.Question)

        ' 6 is the Yes result of the message box.
        If KQ <> 6 Then GoTo ErrorHandler

        frmMa = New frmMaDG
        frmMa.ChoPhepUnload = False
        Do
            GhiCSDL = False
            frmMa.Tag = String.Empty
            KQ = frmMa.ShowDialog()
            ' Closing the form without OK ends the method with nothing changed. DaTinh is still
            ' False at that point, so the cleanup does not rebind the grid.
            If frmMa.Tag <> "OK" Then
                frmMa.ChoPhepUnload = True
                frmMa.Tag = Nothing
                frmMa.Close()
                frmMa = Nothing
                GoTo ErrorHandler
            End If
            If frmMa.optGH.Checked Then
                TuMa = frmMa.txtTuMa.Text.Trim.ToUpper
                DenMa = frmMa.txtDenMa.Text.Trim.ToUpper
                If TuMa <> String.Empty AndAlso DenMa <> String.Empty Then
                    GhiCSDL = True
                    ChiGanDM = True
                    Sql = "Select * From [" & TenBangVT & _
                    "] Where MSCV = '" & Replace(TuMa, "'", "''") & "'"
                    KQ = cDataProcess.CreateReadOnlyTable(TenTepVT, Rd, CnVT, Sql, False)
                    If Rd.HasRows Then
                        cDataProcess.CloseTable(Rd, True)
                        Sql = "Select * From [" & TenBangVT & _
                        "] Where MSCV = '" & Replace(DenMa, "'", "''") & "'"
                        KQ = cDataProcess.CreateReadOnlyTable(TenTepVT, Rd, CnVT, Sql, False)
                        If Not Rd.HasRows Then
                            GhiCSDL = False
                            KQ = MessageBox.Show("Không có mã công tác " & DenMa & vbCrLf & _
                            "Xin hãy nhập lại mã khác !", "Thông báo !", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        End If
                        cDataProcess.CloseTable(Rd, True)
                    Else
                        GhiCSDL = False
                        cDataProcess.CloseTable(Rd, True)
                        KQ = MessageBox.Show("Không có mã công tác " & TuMa & vbCrLf & _
                        "Xin hãy nhập lại mã khác !", "Thông báo !", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    End If
                Else
                    GhiCSDL = False
                    TuMa = Nothing
                    DenMa = Nothing
                    KQ = MessageBox.Show("Xin hãy nhập mã bắt đầu và mã kết thúc !", "Thông báo !", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
            Else
                GhiCSDL = True
                ChiGanDM = False
            End If
        Loop While Not GhiCSDL
        ' frmMa is only closed for good once input is accepted, because ChoPhepUnload stays False
        ' while the loop may need to show it again.
        GanDM = frmMa.chkLayDM.Checked
        frmMa.ChoPhepUnload = True
        frmMa.Tag = Nothing
        frmMa.Close()
        frmMa = Nothing
        DaTinh = True
        Cursor.Current = Cursors.WaitCursor
        CurentText = frmVT.Text
        frmVT.Text = "Đang tính lại đơn giá. Xin hãy đợi ...."
        frmVT.Refresh()
        frmVT.Enabled = False
        ' Unbinding stops the grid from following every row change. The grid is rebound after
        ' formatting, or in the cleanup if the method stops early.
        shVT.DataSource = Nothing
        ' The scratch database is a fresh copy of the template, overwriting any old one,
        ' placed beside the price file. Its name is the price file path without its last four
        ' characters plus a fixed suffix: "X\DonGia.mdb" gives
        ' "X\DonGiaJaldevanData_Temp987XYZ.mdb". The cleanup under ErrorHandler deletes it on
        ' every exit path.
        If GanDM Then
            TenTepTam = TenTepVT.Substring(0, TenTepVT.Length - 4) & _
            "JaldevanData_Temp987XYZ.mdb"
            File.Copy(DuongDan & "\Templates\TienLuong.mdb", TenTepTam, True)
            cDataProcess.CreateConnection(Cn, TenTepTam)
            KQ = LayCongTacTuDinhMuc(Cn)
            If KQ Then
                TinhDonGiaNhieuCongTac = KQ
                GoTo ErrorHandler
            End If
            cDataProcess.CloseConnection(Cn, True)
        End If
        ' In range mode, reversed bounds are swapped and the codes are compared as strings, so
        ' B200 to A100 becomes A100 to B200. Appended rows are included only if their codes fall
        ' inside the range.
        If Not ChiGanDM Then
            RowsTinh = BangVT.Select
        Else
            Dim Tam As String
            If TuMa > DenMa Then
                Tam = TuMa
                TuMa = DenMa
                DenMa = Tam
            End If
            Sql = "MSCV >= '" & Replace(TuMa, "'", "''") & "' And MSCV <= '" & Replace(DenMa, "'", "''") & "'"
            RowsTinh = BangVT.Select(Sql)
        End If
        If Not RowsTinh Is Nothing AndAlso RowsTinh.Length > 0 Then
            TopCV = RowsTinh.Length - 1
            ChuoiTop = (TopCV + 1).ToString
            For I = 0 To TopCV
                frmVT.Text = (I + 1).ToString & " / " & ChuoiTop
                ' Each row is priced from its norm code MSDM and appendix code PLV. A row whose
                ' calculation fails keeps its old prices but is still passed to the update.
                MaCV = RowsTinh(I)("MSDM").Trim.ToUpper
                MaPLV = RowsTinh(I)("PLV").Trim.ToUpper
                KQ = TinhDonGia1CongTac(MaCV, MaPLV, TenCV, DV, VL, VLP, NC, May, False)
                If KQ Then Continue For
                RowsTinh(I)("DgVL") = VL
                RowsTinh(I)("DgVLP") = VLP
                RowsTinh(I)("DgNC") = NC
                RowsTinh(I)("DgMXD") = May

            Next

            frmVT.Text = "Đang update. Xin hãy đợi ..."
            ' A single adapter update saves the recomputed and appended rows. After that, when
            ' norms were appended, TenCV_KD is refreshed for every processed row, with one command
            ' per row.
            KQ = Adapter.Update(RowsTinh)
            If GanDM Then
                For I = 0 To TopCV
                    MaCV = RowsTinh(I)("MSCV")
                    TenCV = RowsTinh(I)("TenCV").ToString.Trim
                    CapNhatTenCV_KD(MaCV, TenCV)
                Next
            End If
        End If
        RowsTinh = Nothing
        frmVT.Text = "Đang định dạng. Xin hãy đợi ..."
        GanBangVTLenLuoi()
        DinhDang()
        TraDinhMuc()
        frmVT.Text = CurentText
        frmVT.Enabled = True
        Cursor.Current = Cursors.Default

        KQ = MessageBox.Show("Đã tính lại xong toàn bộ đơn giá !", "Thông báo !", MessageBoxButtons.OK, MessageBoxIcon.Information)

' Reached on success, cancel and error alike. It rebinds the grid if needed, closes the reader and
' the scratch connection, and re-enables the form.
ErrorHandler:
        If DaTinh AndAlso shVT.DataSource Is Nothing Then
            GanBangVTLenLuoi()
            frmVT.Text = CurentText
        End If

        CurentText = Nothing
        Sql = Nothing
        TenTinh = Nothing
        TuMa = Nothing
        DenMa = Nothing
        MaCV = Nothing
        MaPLV = Nothing
        TenCV = Nothing
        DV = Nothing
        ChuoiTop = Nothing
        cDataProcess.CloseTable(Rd, True)
        RowsTinh = Nothing
        frmMa = Nothing
        If GanDM AndAlso Not TenTepTam Is Nothing AndAlso TenTepTam <> String.Empty Then
            cDataProcess.CloseConnection(Cn, True)
            If File.Exists(TenTepTam) Then
                File.Delete(TenTepTam)
            End If
        End If
        TenTepTam = Nothing
        Cursor.Current = Cursors.Default
        frmVT.Enabled = True
        If Err.Number Then
            TinhDonGiaNhieuCongTac = Err.Number
            ErrHdObject.Trap(Err.Number, Err.Description, "Dòng : " & Erl() & ". Module : TinhDonGiaNhieuCongTac")
            Err.Clear()
        End If
    End Function
    ''' <summary>
    ''' Reloads the five caches used by TinhDonGia1CongTac over the current connections. Callers run
    ''' it just before pricing, so edits made in the child editors are seen. The norm table is read
    ''' in MSCV, STT order, and the appendix cache stays Nothing unless DungPLV is set.
    ''' </summary>
    Private Sub NapCacBangCSDL()
        BangDM = Nothing
        BangPLV = Nothing
        BangVL = Nothing
        BangNC = Nothing
        BangMay = Nothing

        Dim SQL As String

        SQL = "Select MSCV, MSVT, KL, LVL From [" & TenBangDinhMuc & "] Order By MSCV, STT"
        BangDM = cDataProcess.CreateMoveAbleTable(CnDinhMuc, SQL)

        If DungPLV Then
            SQL = "Select MSPLV, MaVT, HP From [" & TenBangPLV & "]"
            BangPLV = cDataProcess.CreateMoveAbleTable(TenTepPLV, SQL)
        End If

        SQL = "Select MSVT, Dgg From [" & TenBangVatLieu & "]"
        BangVL = cDataProcess.CreateMoveAbleTable(CnVatLieu, SQL)

        SQL = "Select MSVT, Dgg From [" & TenBangNhanCong & "]"
        BangNC = cDataProcess.CreateMoveAbleTable(CnNhanCong, SQL)

        SQL = "Select MSVT, Dgg From [" & TenBangMay & "]"
        BangMay = cDataProcess.CreateMoveAbleTable(CnMay, SQL)
        SQL = Nothing
    End Sub
    ''' <summary>
    ''' Appends a price row for each norm-list entry that no row uses yet, working in the scratch
    ''' database Cn. Access SELECT ... INTO ... IN copies the distinct norm codes into DG and the
    ''' whole norm list into CVDM, then entries whose code is in DG are deleted. Each remaining
    ''' entry becomes a row whose price and norm codes are both the entry's code, with no appendix
    ''' and zero prices. Exceptions go to the caller's ErrorHandler.
    ''' </summary>
    Private Function LayCongTacTuDinhMuc(ByRef Cn As OleDbConnection) As Integer
        Dim GanDM As String = "Select Distinct MSDM Into DG From [" & TenBangVT & _
        "] In '" & TenTepVT & "'"
        Dim CmdGhi As OleDbCommand = New OleDbCommand(GanDM, Cn)
        KQ = CmdGhi.ExecuteNonQuery()
        GanDM = "Select * Into CVDM From [" & TenBangCVDM & "] In '" & TenTepCVDM & "'"
        CmdGhi.CommandText = GanDM
        KQ = CmdGhi.ExecuteNonQuery()
        GanDM = "Delete CVDM.* From CVDM, DG Where CVDM.MSCV = DG.MSDM"
        CmdGhi.CommandText = GanDM
        KQ = CmdGhi.ExecuteNonQuery()
        CmdGhi = Nothing
        GanDM = "Select * From CVDM"
        Dim Rd As OleDbDataReader
        KQ = cDataProcess.CreateReadOnlyTable(Nothing, Rd, Cn, GanDM, False)

        Dim DvTinhCV As String
        Dim Row As DataRow
        Do While Rd.Read
            Row = BangVT.NewRow
            Row("MSCV") = Rd("MSCV").Trim.ToUpper
            Row("MSDM") = Rd("MSCV").Trim.ToUpper
            Row("PLV") = String.Empty
            Row("TenCV") = Rd("TenCV").Trim
            DvTinhCV = Rd("DvTinh").Trim
            ' A unit longer than 20 characters is cut to its first 20.
            If DvTinhCV.Length <= 20 Then
                Row("DvTinh") = DvTinhCV
            Else
                Row("DvTinh") = DvTinhCV.Substring(0, 20)
            End If
            Row("DgVL") = 0
            Row("DgVLP") = 0
            Row("DgNC") = 0
            Row("DgMXD") = 0
            ' Rows are only added to BangVT here; the caller prices them and saves them in its
            ' batch update.
            BangVT.Rows.Add(Row)
        Loop
        GanDM = Nothing
        DvTinhCV = Nothing
        Row = Nothing
        CmdGhi = Nothing
        cDataProcess.CloseTable(Rd, True)
    End Function

    Private Sub cmdTinhLaiToanBoDG_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdTinhLaiToanBoDG.Click
        Dim DaTinh As Boolean
        KQ = TinhDonGiaNhieuCongTac(DaTinh)
    End Sub

    ''' <summary>
    ''' Shows or hides price column 6 (V.L Phụ) and enables its entry box and label to match.
    ''' </summary>
    Private Sub chkHienVLP_CheckedChanged(sender As Object, e As EventArgs) Handles chkHienVLP.CheckedChanged
        shVT.Columns(6).Visible = chkHienVLP.Checked
        txtDgVLP.Enabled = chkHienVLP.Checked
        frmVT.lblDgVLP.Enabled = chkHienVLP.Checked
    End Sub

    ''' <summary>
    ''' Filters the price grid to the rows whose name cell (column 3) cmdKiemTra_Click marked red,
    ''' or shows all rows again when unchecked. It is skipped while DangTinhToan is set, because
    ''' cmdKiemTra_Click unchecks the box in mid-run.
    ''' </summary>
    Private Sub chkHienCongTacSai_CheckedChanged(sender As Object, e As EventArgs) Handles chkHienCongTacSai.CheckedChanged
        If DangTinhToan Then Exit Sub
        Dim Hien As Boolean
        Dim I As Integer
        Dim TopCV As Integer = shVT.Rows.Count - 1
        Dim TopDonGia As Byte = shVT.Columns.Count - 1
        Hien = chkHienCongTacSai.Checked
        If Hien Then
            shVT.Rows(0, TopCV).Visible = False
            For I = 0 To TopCV
                If shVT.Cells(I, 3).ForeColor = Drawing.Color.Red OrElse _
                    shVT.Cells(I, 3).BackColor = Drawing.Color.Red Then
                    shVT.Rows(I).Visible = True
                End If
            Next
        Else
            shVT.Rows(0, TopCV).Visible = True
        End If
        TuDongCoGianDong()
    End Sub

    ''' <summary>
    ''' Lets the user pick a code from the group dictionary named in the reference settings, then
    ''' filters the price grid's code column 0 with it. A missing table, file or name only shows a
    ''' message. Once the dictionary form has been created, it is released through Destructor on
    ''' every exit.
    ''' </summary>
    Private Sub cmdTuDienNhom_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdTuDienNhom.Click
        On Error GoTo ErrorHandler
        Dim KetNoiSD As Boolean
        Dim TuDien As frmMucLuc
        Dim TenBangTdNhom As String
        Dim TenTepTdNhom As String
        XacDinhTenBangTrongThamChieu(eLoaiCSDL.DonGia, eLoaiCSDL.TdNhom, TenBangTdNhom, KetNoiSD)
        TenTepTdNhom = XacDinhTenTep(KetNoiSD, eLoaiCSDL.TdNhom)
        If Not cDataProcess.CheckExistATableInAccessFile(TenTepTdNhom, TenBangTdNhom) OrElse TenBangTdNhom = String.Empty OrElse TenTepTdNhom = String.Empty Then
            KQ = MessageBox.Show("Cơ sở dữ liệu hiện hành không có Từ điển nhóm !.", "Thông báo !", MessageBoxButtons.OK, MessageBoxIcon.Information)
            GoTo ErrorHandler
        End If
        TuDien = New frmMucLuc
        With TuDien
            .Constructor()
            .TenBangTdNhom = TenBangTdNhom
            .TenTepTdNhom = TenTepTdNhom
            .pAppPath = DuongDan
            KQ = .HienThi
            If KQ Then GoTo ErrorHandler
            .XoaSo0CuoiMaSo()
            If .MaSo <> String.Empty Then
                txtLocTheoCot.Text = .MaSo
                CotCanLoc = 0
                LocTheoCot(True)
            End If
        End With
ErrorHandler:
        TenBangTdNhom = Nothing
        TenTepTdNhom = Nothing
        If Not TuDien Is Nothing Then
            KQ = TuDien.Destructor()
        End If
        TuDien = Nothing
        If Err.Number Then
            ErrHdObject.Trap(Err.Number, Err.Description, "Dòng : " & Erl() & ". Module : clsDonGia.cmdTuDienNhom_Click")
            Err.Clear()
        End If
    End Sub

    ''' <summary>
    ''' Switches the appendix codes of all price rows between the two cement grades chosen in
    ''' cbLoaiVua: index 1 sets direction 1, and any other index sets 2. A row changes only when the
    ''' new code exists in the appendix table and differs from the old one; it is then saved at
    ''' once, coloured blue and counted. Grid row I1 must correspond to BangVT row I1.
    ''' </summary>
    Private Sub cmdChuyenDoiPLV_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdChuyenDoiPLV.Click
        Dim Rd As OleDbDataReader
        Dim PLVHT As Byte
        Dim SoChuyenDoi As Integer
        Dim MaPLV, Sql, CapNhatHT As String
        Dim TopRowChuyenPLV(0) As DataRow
        CapNhatHT = frmVT.Text
        If DungPLV Then
            KQ = MessageBox.Show("Bạn có chắc chắn chuyển đổi Phụ lục vữa sang sử dụng xi măng PC " & cbLoaiVua.Text & " cho các công tác hiện hành không ?", "Xác nhận ?", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
            If KQ = vbNo Then Exit Sub
            Cursor.Current = Cursors.WaitCursor
            If cbLoaiVua.SelectedIndex = 1 Then
                PLVHT = 1
            Else
                PLVHT = 2
            End If
            SoChuyenDoi = 0
            Dim TopDonGia, I1 As Integer
            TopDonGia = shVT.Rows.Count
            For I1 = 0 To TopDonGia - 1
                frmVT.Text = "Đang chuyển PLV công tác thứ " & (I1 + 1).ToString & "/" & TopDonGia.ToString
                MaPLV = shVT.Cells(I1, 2).Text.Trim
                ' Codes of two characters or fewer are skipped, which also keeps Substring(2)
                ' valid in the prefix swap.
                If MaPLV <> String.Empty AndAlso MaPLV.Length > 2 Then
                    MaPLV = MaPLV.ToUpper
                    If LoaiDinhMuc = eLoaiDinhMuc.Nam2019 Then
                        DoiPhuLucVuaPC30_PC40DinhMuc10(MaPLV, PLVHT)
                        ' The 2019 lookup clears the code only when the table holds an empty
                        ' value; such rows are skipped.
                        If MaPLV = String.Empty Then GoTo NextI
                    Else
                        If PLVHT = 1 Then
                            DoiPhuLucVuaPC30SangPC40(MaPLV)
                        Else
                            DoiPhuLucVuaPC40SangPC30(MaPLV)
                        End If
                    End If
                    Sql = "Select Top 1 MSPLV From [" & TenBangPLV & "] Where MSPLV = '" & Replace(MaPLV, "'", "''") & "'"
                    KQ = cDataProcess.CreateReadOnlyTable(TenTepPLV, Rd, CnPLV, Sql, False)
                    If Rd.HasRows AndAlso MaPLV <> shVT.Cells(I1, 2).Text.Trim.ToUpper Then
                        shVT.Cells(I1, 2).Value = MaPLV
                        BangVT.Rows(I1).EndEdit()
                        TopRowChuyenPLV(0) = BangVT.Rows(I1)
                        KQ = Adapter.Update(TopRowChuyenPLV)
                        shVT.Cells(I1, 2).ForeColor = Drawing.Color.Blue
                        SoChuyenDoi += 1
                    End If
                End If
NextI:
            Next I1
            HienVatTuTuSheetLenTxt(shVT.ActiveRowIndex)
            KQ = MessageBox.Show("Đã chuyển đổi Phụ lục vữa " & SoChuyenDoi & " công tác sang sử dụng xi măng PC " & cbLoaiVua.Text & _
                        vbCrLf & "Công tác nào được đổi thì Mã PLV chuyển sang màu xanh" _
                      , "Thông báo !", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Else
            KQ = MessageBox.Show("Đơn giá hiện hành không có tham chiếu sử dụng Phụ lục vữa.", "Thông báo !", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
        frmVT.Text = CapNhatHT
        MaPLV = Nothing
        TopRowChuyenPLV = Nothing
        CapNhatHT = Nothing
        Sql = Nothing
        cDataProcess.CloseTable(Rd, True)
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Replaces prefix B1 with B2 and C2 with C3 while keeping the rest of the code, so B1.1234
    ''' becomes B2.1234. Other prefixes are left unchanged. MaPLV must have at least two characters.
    ''' </summary>
    Private Sub DoiPhuLucVuaPC30SangPC40(ByRef MaPLV As String)
        Dim MaCu As String = MaPLV.Substring(0, 2)
        Select Case MaCu
            Case "B1"
                MaCu = "B2"
            Case "C2"
                MaCu = "C3"
        End Select
        MaPLV = MaCu & MaPLV.Substring(2)
        MaCu = Nothing
    End Sub
    ''' <summary>
    ''' The inverse of DoiPhuLucVuaPC30SangPC40: B2 becomes B1 and C3 becomes C2, and other prefixes
    ''' are kept.
    ''' </summary>
    Private Sub DoiPhuLucVuaPC40SangPC30(ByRef MaPLV As String)
        Dim MaCu As String = MaPLV.Substring(0, 2)
        Select Case MaCu
            Case "B2"
                MaCu = "B1"
            Case "C3"
                MaCu = "C2"
        End Select
        MaPLV = MaCu & MaPLV.Substring(2)
        MaCu = Nothing
    End Sub
    ''' <summary>
    ''' Fits the height of each visible norm-list row not fitted since the last reload, adding 2 to
    ''' its preferred height. ReSizeDM must hold one flag per row, as NapCongViecDinhMuc allocates
    ''' it; with no rows, nothing is done.
    ''' </summary>
    Friend Sub TuDongCoGianDongDinhMuc()
        Dim Top As Integer = shDM.Rows.Count - 1
        If Top < 0 Then Exit Sub
        Dim TopRow, BottomRow As Integer
        TopRow = grdDM.GetViewportTopRow(0)
        BottomRow = grdDM.GetViewportBottomRow(0)
        If BottomRow > Top Then BottomRow = Top
        For I As Integer = TopRow To BottomRow
            If Not ReSizeDM(I) Then
                ReSizeDM(I) = True
                shDM.Rows(I).Height = shDM.GetPreferredRowHeight(I, True, False) + 2
            End If
        Next
    End Sub

    ''' <summary>
    ''' An empty or non-numeric entry keeps the previous tolerance.
    ''' </summary>
    Private Sub txtSoGiaSoSanh_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSoGiaSoSanh.LostFocus
        Dim SG As String = txtSoGiaSoSanh.Text.Trim
        If SG <> String.Empty AndAlso IsNumeric(SG) Then SoGiaSoSanh = cUtilities.CDblK(SG)
        SG = Nothing
    End Sub

    ''' <summary>
    ''' Checks every price row against a fresh calculation without saving anything. Previous marks
    ''' are cleared first. Each component that differs by more than SoGiaSoSanh gets a note with the
    ''' new value and the change, plus red text, or a red background when the new value is 0. The
    ''' row's name cell is marked red as well. For example, stored VL 1000 and computed 1020 gives
    ''' the note 1020. Tăng 20. Any marked row enables chkHienCongTacSai.
    ''' </summary>
    Private Sub cmdKiemTra_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdKiemTra.Click
        On Error GoTo ErrorHandler
        Dim StartTime, FinishTime As Date
        Dim TenCV, DV As String, VL, VLP, NC, May As Double
        Dim TonSai As Boolean
        Dim SoChech As Double
        Dim MSCV, MSPLV As String
        Dim ChuoiCurentText As String = frmVT.Text
        Dim ChuoiChenh As String

        If shVT.Rows.Count = 0 Then GoTo ErrorHandler
        NapCacBangCSDL()
        KQ = MessageBox.Show("Bạn có chắc chắn kiểm tra lại đơn giá VL, NC và Máy của các công tác hiện hành không ?", "Xác nhận", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
        If KQ = vbNo Then GoTo ErrorHandler
        StartTime = Now
        ' DangTinhToan stops chkHienCongTacSai_CheckedChanged from acting when the box is
        ' unchecked below.
        DangTinhToan = True
        Cursor.Current = Cursors.WaitCursor

        frmVT.Text = "Đang kiểm tra lại đơn giá. Xin hãy đợi ..."

        Dim TopDonGia As Integer
        TopDonGia = shVT.Rows.Count - 1
        Dim TopDong As Short = shVT.Columns.Count - 1
        shVT.Rows(0, TopDonGia).Visible = True
        chkHienCongTacSai.Checked = False
        shVT.Cells(0, 3, TopDonGia, TopDong).ForeColor = ForeColorGoc
        shVT.Cells(0, 3, TopDonGia, TopDong).BackColor = BackColorGoc
        shVT.Cells(0, 3, TopDonGia, TopDong).Note = Nothing
        frmVT.Refresh()
        Dim ConSai As Short = 0
        Dim DonGiaVL, DonGiaVLP, DonGiaNC, DonGiaMay As Double
        Dim I As Integer
        ' Columns 1 and 2 supply the norm and appendix codes, and columns 5 to 8 the stored prices
        ' being checked.
        For I = 0 To TopDonGia
            MSCV = shVT.Cells(I, 1).Text.Trim.ToUpper
            MSPLV = shVT.Cells(I, 2).Text.Trim.ToUpper
            DonGiaVL = shVT.Cells(I, 5).Value
            DonGiaVLP = shVT.Cells(I, 6).Value
            DonGiaNC = shVT.Cells(I, 7).Value
            DonGiaMay = shVT.Cells(I, 8).Value
            KQ = TinhDonGia1CongTac(MSCV, MSPLV, TenCV, DV, VL, VLP, NC, May, False)
            If KQ Then Continue For
            VL = Math.Round(VL, 0, MidpointRounding.AwayFromZero)
            VLP = Math.Round(VLP, 0, MidpointRounding.AwayFromZero)
            NC = Math.Round(NC, 0, MidpointRounding.AwayFromZero)
            May = Math.Round(May, 0, MidpointRounding.AwayFromZero)
            TonSai = False
            SoChech = VL - DonGiaVL
            If Math.Abs(SoChech) > SoGiaSoSanh Then
                TonSai = True
                shVT.Cells(I, 5).NoteIndicatorColor = Color.Blue
                ChuoiChenh = IIf(SoChech > 0, ". Tăng ", ". Giảm ")
                shVT.Cells(I, 5).Note = VL.ToString & ChuoiChenh & Math.Abs(SoChech).ToString
                If VL <> 0 Then
                    shVT.Cells(I, 5).ForeColor = System.Drawing.Color.Red
                Else
                    shVT.Cells(I, 5).BackColor = System.Drawing.Color.Red
                End If
            End If
            SoChech = VLP - DonGiaVLP
            If Math.Abs(SoChech) > SoGiaSoSanh Then
                TonSai = True
                shVT.Cells(I, 6).NoteIndicatorColor = Color.Blue
                ChuoiChenh = IIf(SoChech > 0, ". Tăng ", ". Giảm ")
                shVT.Cells(I, 6).Note = VLP.ToString & ChuoiChenh & Math.Abs(SoChech).ToString
                If VLP <> 0 Then
                    shVT.Cells(I, 6).ForeColor = System.Drawing.Color.Red
                Else
                    shVT.Cells(I, 6).BackColor = System.Drawing.Color.Red
                End If
            End If
            SoChech = NC - DonGiaNC
            If Math.Abs(SoChech) > SoGiaSoSanh Then
                TonSai = True
                shVT.Cells(I, 7).NoteIndicatorColor = Color.Blue
                ChuoiChenh = IIf(SoChech > 0, ". Tăng ", ". Giảm ")
                shVT.Cells(I, 7).Note = NC.ToString & ChuoiChenh & Math.Abs(SoChech).ToString
                If NC <> 0 Then
                    shVT.Cells(I, 7).ForeColor = System.Drawing.Color.Red
                Else
                    shVT.Cells(I, 7).BackColor = System.Drawing.Color.Red
                End If
            End If
            SoChech = May - DonGiaMay
            If Math.Abs(SoChech) > SoGiaSoSanh Then
                TonSai = True
                shVT.Cells(I, 8).NoteIndicatorColor = Color.Blue
                ChuoiChenh = IIf(SoChech > 0, ". Tăng ", ". Giảm ")
                shVT.Cells(I, 8).Note = May.ToString & ChuoiChenh & Math.Abs(SoChech).ToString
                If May <> 0 Then
                    shVT.Cells(I, 8).ForeColor = System.Drawing.Color.Red
                Else
                    shVT.Cells(I, 8).BackColor = System.Drawing.Color.Red
                End If
            End If
            If TonSai Then
                ConSai += 1
                If shVT.Cells(I, 3).Text.Trim <> String.Empty Then
                    shVT.Cells(I, 3).ForeColor = System.Drawing.Color.Red
                Else
                    shVT.Cells(I, 3).BackColor = System.Drawing.Color.Red
                End If
            End If
        Next I
        FinishTime = Now
        ' KQ is reused to hold the elapsed time in seconds, which the message then shows.
        KQ = (FinishTime - StartTime).TotalSeconds
        If ConSai > 0 Then
            chkHienCongTacSai.Enabled = True
            KQ = MessageBox.Show("Đã kiểm tra xong. Tổng số công tác bị sai đơn giá là " & _
                                 ConSai & vbCrLf & vbCrLf & _
                                 "Thời gian kiểm tra: " & KQ & " giây" _
                               , "Cảnh báo !", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        Else
            chkHienCongTacSai.Enabled = False
            KQ = MessageBox.Show("Không có công tác nào bị sai đơn giá" & vbCrLf & vbCrLf & _
                                 "Thời gian kiểm tra: " & KQ & " giây" _
                               , "Thông báo !", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
ErrorHandler:
        DangTinhToan = False
        MSCV = Nothing
        MSPLV = Nothing
        TenCV = Nothing
        DV = Nothing
        ChuoiChenh = Nothing
        frmVT.Text = ChuoiCurentText
        ChuoiCurentText = Nothing
        Cursor.Current = Cursors.Default
        If Err.Number Then
            ErrHdObject.Trap(Err.Number, Err.Description, "Dòng : " & Erl() & ". Module : cmdKiemTra_Click")
            Err.Clear()
        End If
    End Sub

    ''' <summary>
    ''' Lists every norm that uses the double-clicked item code, with names and units from the
    ''' norm-list file, in a frmDsDinhMuc dialog. If none is found, a message is shown instead. Norm
    ''' codes come from the norm table in code order, and a code missing from the norm list is left
    ''' out.
    ''' </summary>
    Private Sub grdHP_CellDoubleClick(ByVal sender As Object, ByVal e As FarPoint.Win.Spread.CellClickEventArgs) Handles grdHP.CellDoubleClick
        On Error GoTo ErrorHandler
        Dim Frm As frmDsDinhMuc
        Dim Rd, Rd1 As OleDbDataReader
        Dim MaVT, MaCV, Sql As String
        Dim shgrd As SheetView
        Dim I As Short = 0
        Dim Dong As Short = shHP.ActiveRowIndex
        If Dong >= 0 Then
            MaVT = shHP.Cells(Dong, CotMaVT).Text.Trim
            If MaVT = String.Empty Then GoTo ErrorHandler
            Sql = "Select Distinct MSCV From [" & TenBangDinhMuc & "] Where MSVT = '" & Replace(MaVT, "'", "''") & "' Order By MSCV"
            KQ = cDataProcess.CreateReadOnlyTable(TenTepDinhMuc, Rd, CnDinhMuc, Sql, False)
            If KQ = 0 AndAlso Rd.HasRows Then
                Frm = New frmDsDinhMuc
                With Frm
                    shgrd = .grdDsDM.Sheets(0)
                    .lblVatTu.Text = MaVT & " - " & shHP.Cells(Dong, CotTenVT).Text & " - " & shHP.Cells(Dong, CotDonViVT).Text
                    Do While Rd.Read
                        MaCV = CStr(Rd("MSCV"))
                        MaCV = MaCV.Trim
                        If MaCV = String.Empty Then Continue Do
                        Sql = "Select * From [" & TenBangCVDM & "] Where MSCV = '" & Replace(MaCV, "'", "''") & "'"
                        KQ = cDataProcess.CreateReadOnlyTable(TenTepCVDM, Rd1, CnCVDM, Sql, False)
                        If KQ = 0 AndAlso Rd1.HasRows Then
                            Do While Rd1.Read
                                shgrd.Rows.Add(I, 1)
                                shgrd.Cells(I, 0).Text = MaCV
                                shgrd.Cells(I, 1).Text = Rd1("TenCV")
                                shgrd.Cells(I, 2).Text = Rd1("DvTinh")
                                I += 1
                            Loop
                        End If
                    Loop
                End With
            End If
            If I > 0 Then
                Frm.lblTongSo.Text = "Tổng số : " & I & " công tác."
                KQ = Frm.ShowDialog()
            Else
                KQ = MessageBox.Show("Không có công tác nào sử dụng mã số vật tư " & MaVT, "Thông báo !", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End If
        End If
ErrorHandler:
        cDataProcess.CloseTable(Rd, True)
        cDataProcess.CloseTable(Rd1, True)
        MaVT = Nothing
        MaCV = Nothing
        Sql = Nothing
        shgrd = Nothing
        Frm = Nothing
        If Err.Number Then
            ErrHdObject.Trap(Err.Number, Err.Description, "Dòng : " & Erl() & ". Module : grdHP_CellDoubleClick")
            Err.Clear()
        End If
    End Sub

    ''' <summary>
    ''' Each edit in the item grid is written at once to the price list the item belongs to.
    ''' </summary>
    Private Sub grdHP_Change(ByVal sender As Object, ByVal e As FarPoint.Win.Spread.ChangeEventArgs) Handles grdHP.Change
        Dim Cot As Short
        Dim Dong As Short = shHP.ActiveRowIndex
        Cot = shHP.ActiveColumnIndex
        LuuSauKhiThayDoiVatTu(Dong, Cot)
    End Sub

    ''' <summary>
    ''' Ctrl+C copies the item grid selection. Ctrl+V pastes values and writes every pasted cell
    ''' back to the price lists.
    ''' </summary>
    Private Sub grdHP_PreviewKeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.PreviewKeyDownEventArgs) Handles grdHP.PreviewKeyDown
        If e.Control Then
            Select Case e.KeyCode
                Case Keys.C
                    CopyHaoPhiDM()
                Case Keys.V
                    PasteHaoPhiDM()
            End Select
        End If
    End Sub
    ''' <summary>
    ''' Writes one edited item-grid cell to the price list chosen by clsDinhMuc.XacDinhLoaiVT for
    ''' the row's code: the name goes to TenVT, the unit to DvTinh and the price to Dgg. The
    ''' quantity and other columns are ignored, as are rows without a code. An update that matches
    ''' no row shows a message.
    ''' </summary>
    Private Sub LuuSauKhiThayDoiVatTu(ByRef Dong As Short, ByRef Cot As Short)
        On Error GoTo ErrorHandler
        Dim MSVT As String, LoaiVT As clsDinhMuc.eLoaiVT, CotCSDL As String, CSDL As String
        Dim CSDL1 As String
        Dim Cn As OleDbConnection
        Dim Sql As String
        Dim Cell As Cell
        Dim CmdVT As OleDbCommand
        If Dong < 0 OrElse Cot < 0 Then GoTo ErrorHandler

        MSVT = shHP.Cells(Dong, CotMaVT).Text.Trim
        If MSVT = String.Empty Then GoTo ErrorHandler
        Cell = shHP.Cells(Dong, Cot)
        Select Case Cot
            Case CotTenVT
                CotCSDL = "TenVT"
                CSDL = "'" & Replace(Cell.Text.Trim, "'", "''") & "'"
            Case CotDonViVT
                CotCSDL = "DvTinh"
                CSDL = "'" & Replace(Cell.Text.Trim, "'", "''") & "'"
            Case CotDonGiaVT
                CotCSDL = "Dgg"
                ' An empty price is stored as 0. A decimal comma becomes a dot so the literal is
                ' valid SQL; for example, 1234,5 becomes 1234.5.
                If Cell.Value Is Nothing OrElse Cell.Text = String.Empty Then Cell.Value = 0
                CSDL = Cell.Value.ToString.Replace(",", ".")
            Case CotDonGiaVT - 1
                GoTo ErrorHandler
            Case Else
                GoTo ErrorHandler
        End Select
        LoaiVT = clsDinhMuc.XacDinhLoaiVT(MSVT)
        Select Case LoaiVT
            Case clsDinhMuc.eLoaiVT.VatLieu
                Cn = CnVatLieu
                CSDL1 = TenBangVatLieu
            Case clsDinhMuc.eLoaiVT.NhanCong
                Cn = CnNhanCong
                CSDL1 = TenBangNhanCong
            Case clsDinhMuc.eLoaiVT.May
                Cn = CnMay
                CSDL1 = TenBangMay
        End Select

        Sql = "Update [" & CSDL1 & "] Set [" & CotCSDL & "] = " & CSDL & " Where MSVT = '" & Replace(MSVT, "'", "''") & "'"
        CmdVT = New OleDbCommand(Sql, Cn)
        KQ = CmdVT.ExecuteNonQuery()
        If KQ = 0 Then
            KQ = MessageBox.Show("Chưa cập nhật được vật tư", "Cảnh báo!", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
ErrorHandler:
        Sql = Nothing
        MSVT = Nothing
        CSDL1 = Nothing
        CotCSDL = Nothing
        CSDL = Nothing
        Cell = Nothing
        CmdVT = Nothing
        Cn = Nothing
        If Err.Number Then
            ErrHdObject.Trap(Err.Number, Err.Description, "Dòng : " & Erl() & ". Module : LuuSauKhiThayDoiVatTu")
            Err.Clear()
        End If
    End Sub

    Private Sub CopyHaoPhiDM()
        shHP.ClipboardCopy()
    End Sub
    ''' <summary>
    ''' The pasted area is taken from XacDinhVungChon after the paste. Each cell in it goes through
    ''' LuuSauKhiThayDoiVatTu, which skips the columns it does not store.
    ''' </summary>
    Private Sub PasteHaoPhiDM()
        shHP.ClipboardPaste(ClipboardPasteOptions.Values)
        Dim Cot1, Cot2 As Short
        Dim Dong1, Dong2 As Integer
        Call XacDinhVungChon(shHP, Dong1, Dong2, Cot1, Cot2)
        Dim I, J As Short
        For I = Dong1 To Dong2
            For J = Cot1 To Cot2
                LuuSauKhiThayDoiVatTu(I, J)
            Next
        Next
    End Sub
    ''' <summary>
    ''' Inserts a dot into a code that has none: after the third character for codes starting MT or
    ''' TN, otherwise after the second. AB1234 becomes AB.1234 and MT12345 becomes MT1.2345. Codes
    ''' of two characters or fewer, three-character MT or TN codes, and codes already holding a dot
    ''' are left unchanged. Prefix matching ignores case.
    ''' </summary>
    Public Shared Sub ThemDauChamVaoMaSo(ByRef MaSo As String)
        If MaSo.Length <= 2 OrElse MaSo.IndexOf("."c) >= 0 Then Exit Sub
        Dim MaLoai As String = MaSo.Substring(0, 2).ToUpper
        Select Case MaLoai
            Case "MT", "TN"
                If MaSo.Length > 3 Then
                    MaSo = MaSo.Insert(3, ".")
                End If
            Case Else
                MaSo = MaSo.Insert(2, ".")
        End Select
        MaLoai = Nothing
    End Sub
    ''' <summary>
    ''' Stores cUtilities.DoiUnicodeSangKhongDau of the name in TenCV_KD of the price row with code
    ''' MaSo, running a command on CnVT rather than going through the adapter. It is called after
    ''' each name change so the two columns stay in step.
    ''' </summary>
    Private Sub CapNhatTenCV_KD(ByRef MaSo As String, ByRef TenCV As String)
        Dim TenCV_KD As String = cUtilities.DoiUnicodeSangKhongDau(TenCV)
        Dim Sql As String = "Update [" & TenBangVT & "] Set TenCV_KD = '" & Replace(TenCV_KD, "'", "''") & "' Where MSCV = '" & Replace(MaSo, "'", "''") & "'"
        Dim Cmd As OleDbCommand = New OleDbCommand(Sql, CnVT)
        KQ = Cmd.ExecuteNonQuery()
        TenCV_KD = Nothing
        Sql = Nothing
        Cmd = Nothing
    End Sub
    ''' <summary>
    ''' Removes every space from the price, norm and appendix codes and upper-cases them before the
    ''' base saves, so ' ab 12 ' becomes AB12. TenCV_KD is updated only when the base returns 0.
    ''' </summary>
    Friend Overrides Function ThemSuaBanGhi(ByRef Them As Boolean) As Integer
        On Error GoTo ErrorHandler
        Dim MaCV As String = txtMS.Text.Replace(" ", String.Empty).ToUpper
        Dim TenCV As String
        txtMS.Text = MaCV
        txtMsDM.Text = txtMsDM.Text.Replace(" ", String.Empty).ToUpper
        txtMsPLV.Text = txtMsPLV.Text.Replace(" ", String.Empty).ToUpper
        KQ = MyBase.ThemSuaBanGhi(Them)
        TenCV = txtTen.Text.Trim
        If KQ = 0 Then
            CapNhatTenCV_KD(MaCV, TenCV)
        End If
ErrorHandler:
        MaCV = Nothing
        TenCV = Nothing
        If Err.Number Then
            ThemSuaBanGhi = Err.Number
            ErrHdObject.Trap(Err.Number, Err.Description, "Dòng : " & Erl() & ". Module : clsDonGia.ThemSuaBanGhi")
            Err.Clear()
        End If
    End Function
    ''' <summary>
    ''' A name edit in the price grid also refreshes TenCV_KD for that row.
    ''' </summary>
    Friend Overrides Sub XuLySuKien_grdVTChange(ByRef Dong As Integer, ByRef Cot As Short)
        MyBase.XuLySuKien_grdVTChange(Dong, Cot)
        If Cot = CotTenCV Then
            Dim MaCV As String = shVT.Cells(Dong, CotMaDG).Text.Trim
            Dim TenCV As String = shVT.Cells(Dong, CotTenCV).Text.Trim
            CapNhatTenCV_KD(MaCV, TenCV)
            MaCV = Nothing
            TenCV = Nothing
        End If
    End Sub
    ''' <summary>
    ''' After a multi-row change, TenCV_KD is refreshed for each row from DongDau to DongCuoi. If
    ''' either bound is left at -1, nothing is refreshed.
    ''' </summary>
    Friend Overrides Sub CapNhatSauKhiThayDoi(Optional ByRef DongDau As Int32 = -1, Optional ByRef DongCuoi As Int32 = -1)
        MyBase.CapNhatSauKhiThayDoi(DongDau, DongCuoi)
        Dim I As Integer
        Dim MaDG, TenCV As String
        If DongDau > -1 AndAlso DongCuoi > -1 Then
            For I = DongDau To DongCuoi
                MaDG = shVT.Cells(I, CotMaDG).Text.Trim
                TenCV = shVT.Cells(I, CotTenCV).Text.Trim
                CapNhatTenCV_KD(MaDG, TenCV)
            Next
        End If
        MaDG = Nothing
        TenCV = Nothing
    End Sub

    ''' <summary>
    ''' Translates one appendix code through table ChuyenDoiVua10_2019 in ChuyenDoiVua.mdb under the
    ''' program folder. Direction 1 finds the code in column PCB30 and returns column PC40; any
    ''' other direction does the reverse. A code not in the table is returned trimmed but otherwise
    ''' unchanged, and an empty code returns at once.
    ''' </summary>
    Private Sub DoiPhuLucVuaPC30_PC40DinhMuc10(ByRef MaPLV As String, ByRef ChieuDoi As Byte)
        Dim dt As DataTable
        Dim Sql, TenTepTra, Tu, Den As String
        MaPLV = MaPLV.Trim
        If MaPLV = String.Empty Then Exit Sub
        TenTepTra = DuongDan & "\DinhMuc\DinhMuc\ChuyenDoiVua.mdb"
        If ChieuDoi = 1 Then
            Tu = "PCB30"
            Den = "PC40"
        Else
            Tu = "PC40"
            Den = "PCB30"
        End If
        Sql = "Select Top 1 " & Den & " From ChuyenDoiVua10_2019 Where " & Tu & " = '" & Replace(MaPLV, "'", "''") & "'"
        dt = cDataProcess.CreateMoveAbleTable(TenTepTra, Sql)
        If dt.Rows.Count > 0 Then MaPLV = dt.Rows(0)(0).ToString.Trim
        Sql = Nothing
        TenTepTra = Nothing
        Tu = Nothing
        Den = Nothing
        dt = Nothing
    End Sub
    ''' <summary>
    ''' Reads the norm type for the current price table and folder from table Tinh in
    ''' Templates\Tinh.mdb. If no row matches, Nam2005 is assumed.
    ''' </summary>
    Private Sub XacDinhLoaiDinhMuc()
        Dim dt As DataTable
        Dim Sql, TenTepTra As String
        TenTepTra = DuongDan & "\Templates\Tinh.mdb"
        Sql = "Select Top 1 LoaiDinhMuc From Tinh" & _
              " Where TenDG = '" & Replace(TenBangVT, "'", "''") & "' And ThuMuc = '" & Replace(ThuMuc, "'", "''") & "'"
        dt = cDataProcess.CreateMoveAbleTable(TenTepTra, Sql)
        If dt.Rows.Count > 0 Then
            LoaiDinhMuc = CByte(dt.Rows(0)(0))
        Else
            LoaiDinhMuc = eLoaiDinhMuc.Nam2005
        End If
        Sql = Nothing
        TenTepTra = Nothing
        dt = Nothing
    End Sub

    ''' <summary>
    ''' Converts appendix codes and work names using the options of frmChuyenDoiDoSut and
    ''' clsPLV.ChuyenDoiDoSutVua against ChuyenDoiVua.mdb. Each chosen option becomes its list index
    ''' plus one; unchosen options become 0. Codes starting C need the first or second option and
    ''' use the second option's value. Codes starting B need the third option and use its value. Any
    ''' other code is skipped.
    ''' </summary>
    Private Sub cmdDoiVua_Click(sender As Object, e As EventArgs) Handles cmdDoiVua.Click
        Dim Rd As OleDbDataReader
        Dim Cn As OleDbConnection
        Dim ChuyenSut, ChuyenDa, ChuyenCat, DoiDa As Boolean
        Dim DoSutTu, DaHat, CatHat As Byte
        Dim frm As frmChuyenDoiDoSut
        Dim MaPLV As String
        Dim CatDa As Char
        Dim TenCong, Sql, DuongDanVua As String
        Dim PLVCu As Byte
        Dim HoanChinhDa As Boolean
        Dim TopRowChuyenPLV(0) As DataRow
        Dim CapNhatHT As String = frmVT.Text
        Dim ChuyenDoiThanhCong As Boolean

        If DungPLV Then
            frm = New frmChuyenDoiDoSut
            With frm
                KQ = .ShowDialog()
                ' 1 is the OK dialog result; anything else leaves without changes.
                If KQ <> 1 Then GoTo Err1
                Cursor.Current = Cursors.WaitCursor
                ChuyenSut = .chkChuyenDoSut.Checked
                ChuyenDa = .chkChuyenDa.Checked
                ChuyenCat = .chkChuyenCat.Checked
                DoSutTu = IIf(ChuyenSut, .cbDoSut.SelectedIndex + 1, 0)
                DaHat = IIf(ChuyenDa, .cbKtDa.SelectedIndex + 1, 0)
                CatHat = IIf(ChuyenCat, .cbKtCat.SelectedIndex + 1, 0)
            End With
            DoiDa = ChuyenSut OrElse ChuyenDa
            DuongDanVua = DuongDan & "\DinhMuc\DinhMuc\ChuyenDoiVua.mdb"
            cDataProcess.CreateConnection(Cn, DuongDanVua)
            PLVCu = LoaiDinhMuc
            Dim SoChuyenDoi As Integer = 0
            Dim TopDonGia, I1 As Integer
            TopDonGia = shVT.Rows.Count
            For I1 = 0 To TopDonGia - 1
                frmVT.Text = "Đang chuyển PLV công tác thứ " & (I1 + 1).ToString & "/" & TopDonGia.ToString
                MaPLV = shVT.Cells(I1, 2).Text.Trim
                If MaPLV = String.Empty Then GoTo loop1
                MaPLV = MaPLV.ToUpper
                CatDa = MaPLV.Substring(0, 1)
                If Not DoiDa AndAlso CatDa = "C"c Then GoTo loop1
                If Not ChuyenCat AndAlso CatDa = "B"c Then GoTo loop1

                Dim DoChuyen As Byte
                If CatDa = "C"c Then
                    DoChuyen = DaHat
                    HoanChinhDa = True
                ElseIf CatDa = "B"c Then
                    DoChuyen = CatHat
                    HoanChinhDa = False
                Else
                    Continue For
                End If
                TenCong = shVT.Cells(I1, CotTen).Text.Trim
                ChuyenDoiThanhCong = clsPLV.ChuyenDoiDoSutVua(Cn, PLVCu, MaPLV, TenCong, DoSutTu, DoChuyen, HoanChinhDa)
                If Not ChuyenDoiThanhCong Then GoTo loop1

                Sql = "Select Top 1 MSPLV From [" & TenBangPLV & "] Where MSPLV = '" & Replace(MaPLV, "'", "''") & "'"
                KQ = cDataProcess.CreateReadOnlyTable(TenTepPLV, Rd, CnPLV, Sql, False)
                ' The converted code is saved only if it exists in the appendix table. The new
                ' name is saved with it, TenCV_KD is refreshed, and the code is coloured blue.
                If Rd.HasRows Then
                    shVT.Cells(I1, 2).Value = MaPLV
                    shVT.Cells(I1, CotTen).Value = TenCong
                    BangVT.Rows(I1).EndEdit()
                    TopRowChuyenPLV(0) = BangVT.Rows(I1)
                    KQ = Adapter.Update(TopRowChuyenPLV)
                    CapNhatTenCV_KD(shVT.Cells(I1, CotMaDG).Text.Trim, TenCong)
                    shVT.Cells(I1, 2).ForeColor = Drawing.Color.Blue
                    SoChuyenDoi += 1
                End If
loop1:
            Next I1
            HienVatTuTuSheetLenTxt(shVT.ActiveRowIndex)
            KQ = MessageBox.Show("Đã chuyển đổi Độ sụt, Kích thước hạt trong vữa cho " & SoChuyenDoi & " công tác" & _
                        vbCrLf & "Công tác nào được đổi thì Mã PLV chuyển sang màu xanh" _
                      , "Thông báo !", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Else
            KQ = MessageBox.Show("Đơn giá hiện hành không có tham chiếu sử dụng Phụ lục vữa.", "Thông báo !", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
' This is also the cancel path. It restores the title and closes the conversion connection and the
' dialog.
Err1:
        frmVT.Text = CapNhatHT
        Cursor.Current = Cursors.Default
        DuongDanVua = Nothing
        MaPLV = Nothing
        TenCong = Nothing
        CapNhatHT = Nothing
        Sql = Nothing
        TopRowChuyenPLV = Nothing
        cDataProcess.CloseTable(Rd, True)
        cDataProcess.CloseConnection(Cn, True)
        If Not frm Is Nothing Then
            frm.Close()
            frm = Nothing
        End If
    End Sub
End Class
