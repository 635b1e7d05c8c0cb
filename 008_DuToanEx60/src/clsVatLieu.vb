' Edits a catalog table of items with a code, name, unit, unit price and standard code, shown in a
' FarPoint spread on a form that hides instead of closing until Destructor runs. Access files are
' found through Tinh.mdb, and LoaiCSDL picks the kind of catalog. Setting pAppPath runs
' Constructor, which wires the form's controls and fixes the five bound fields. NhapSua or
' NapDuLieuLenForm then fills provinces into cbTinh, picks ThuMuc, lists tables into cbVT with the
' parallel Chung flags (shared folder or province folder), opens CnVT and binds the chosen table
' into BangVT. Edits from the text boxes or grid cells go into BangVT rows and are written back
' through Adapter. DangTinhToan stops the combo handlers from reloading while the lists are being
' rebuilt, and ReSize records which rows already had their height fitted.
Imports G8Data

Partial Public Class clsVatLieu
    Inherits AbstractClass

    ''' <summary>
    ''' Kind of catalog this instance edits; Constructor sets VatLieu. It decides the file path, the
    ''' Tinh.mdb column that names tables, the cell formatting and which extra steps run after loads
    ''' and edits.
    ''' </summary>
    Friend LoaiCSDL As eLoaiCSDL
    ''' <summary>
    ''' Values run 1 to 9. DungChung and XacDinhTenBangTrongThamChieu subtract 1 from a value to
    ''' index the comma-separated sPath flags and a fixed reader column list, so the member order
    ''' must keep matching both.
    ''' </summary>
    Public Enum eLoaiCSDL As Short
        DinhMuc = 1
        PLVua = 2
        TDVT = 3
        NhanCong = 4
        May = 5
        TdNhom = 6
        VatLieu = 7
        DonGia = 8
        ThamChieu = 9
    End Enum

    ' Xác định thông tin từ Tinh.mdb
    Protected Friend KQ As Integer
    ''' <summary>
    ''' Stays False until Destructor. While False, FrmThat_FormClosing cancels the close and hides
    ''' the form, so the same form and its state can be shown again.
    ''' </summary>
    Protected Friend ChoPhepUnload As Boolean

    ''' <summary>
    ''' One flag per cbVT item at the same index. True means the table sits in the shared file from
    ''' XacDinhTenTep(True, ...), False means the province file. Every code path that adds or
    ''' removes cbVT items resizes this array to match.
    ''' </summary>
    Private Chung() As Boolean
    ''' <summary>
    ''' Upper index of TinhTag, or -1 when no province was loaded; ComBoChange and XacDinhTinh test
    ''' it before indexing TinhTag.
    ''' </summary>
    Protected Friend TongTinh As Integer
    ''' <summary>
    ''' Folder name for each cbTinh item, at the same index as the item, filled by NapCacThanhPho.
    ''' </summary>
    Protected Friend TinhTag() As String
    ''' <summary>
    ''' True while lists or tables are being reloaded. ComBoChange returns at once while it is set,
    ''' so SelectedIndex changes made in code do not start a second load.
    ''' </summary>
    Friend DangTinhToan As Boolean
    ''' <summary>
    ''' Set after any write to the table. ShowOnly resets it, so after the dialog it tells the
    ''' caller whether anything was saved.
    ''' </summary>
    Protected Friend DaSuaDoi As Boolean
    ''' <summary>
    ''' One flag per grid row, True once TuDongCoGianDong has fitted that row's height. Adds,
    ''' deletes and rebinds must keep its length equal to the row count.
    ''' </summary>
    Friend ReSize() As Boolean
    ''' <summary>
    ''' Makes sure TraVeDoRongCot narrows the name column by the check column's width only once.
    ''' </summary>
    Private DaTruCotChon As Boolean = False
    ''' <summary>
    ''' Code of the row being edited, read from the grid before ThemSuaBanGhi overwrites it; reset
    ''' to Nothing at the start of each add or edit.
    ''' </summary>
    Friend MaGoc As String

    ' Xác định đường dẫn đến tệp *.MDB
    ' DuongDan sẽ được xác định trước thông qua thuộc tính pAppPath
    Public ThuMuc As String
    ''' <summary>
    ''' Full path of the Access file that holds TenBangVT; for DinhMuc it is changed to the CVDM.mdb
    ''' file.
    ''' </summary>
    Friend TenTepVT As String
    ''' <summary>
    ''' Table shown in the grid; for DinhMuc it carries a "CV" prefix that the cbVT item does not.
    ''' </summary>
    Friend TenBangVT As String
    Public TenBangDonGia As String

    ' Bảng vật tư và Data Adapter
    Protected Friend ErrHdObject As New velvaDor.cErrHandler
    Protected Friend BangVT As DataTable
    Protected Friend CnVT As OleDb.OleDbConnection
    Friend Adapter As OleDb.OleDbDataAdapter
    ''' <summary>
    ''' Filled by ChonMucHienHanh. TongVatTuChon is its upper index, with -1 meaning nothing was
    ''' chosen; CoCotChon makes GanDataTableChoSheet add a check-box column.
    ''' </summary>
    Public VatTuChon() As cHaoPhiDinhMuc
    Public TongVatTuChon As Short = -1
    Public CoCotChon As Boolean = False

    ' Dùng cho Công tác Sics
    Friend BangTdVua As DataTable

    ' Khai báo để thêm mới bản ghi
    Protected Friend IDFieldName As String
    Protected Friend TenTruongTen As String
    Friend CotTen As Byte

    ' Câu lệnh SQL để hiện bảng giá chuẩn 
    Protected Friend SQLChuan As String
    ''' <summary>
    ''' Upper index of the field arrays, so 4 means five fields, at indices 0 to 4.
    ''' </summary>
    Protected Friend TongField As Byte
    Protected Friend FieldName() As String
    Protected Friend Fields() As cOleDbField
    ''' <summary>
    ''' Saved column widths, one per field, kept across rebinds by LayDoRongCot and TraVeDoRongCot.
    ''' </summary>
    Protected Friend BeRongCot() As Single
    ''' <summary>
    ''' Column that the next LocTheoCot call filters on; -1 means use the active column. LocTheoCot
    ''' resets it after use. CotVuaLoc remembers the column last filtered.
    ''' </summary>
    Friend CotCanLoc As Short
    Friend CotVuaLoc As Short

    ''' <summary>
    ''' Saved width of the row-header column, restored only when it is above zero.
    ''' </summary>
    Protected Friend BeRongCotGoc As Single
    Protected Friend NcDonGia As FarPoint.Win.Spread.CellType.NumberCellType
    Protected Friend TextCellType As FarPoint.Win.Spread.CellType.TextCellType

    ''' <summary>
    ''' Colour of the active row; set in pAppPath, applied in grdVT_LeaveCell, CmdXoa_Click and
    ''' grdVT_PreviewKeyDown.
    ''' </summary>
    Private SelectedColor As Color
    Private TimKiemObj As TimCongTac.frmTimCongTac

    ''' <summary>
    ''' Failure code that this class's functions return for checks that fail, as opposed to runtime
    ''' error numbers.
    ''' </summary>
    Protected Friend Const KhoatErr As Integer = 9999
    ''' <summary>
    ''' Literal already wrapped in single quotes, so TaoBangGiaVatTuMoi appends it straight after
    ''' "=" in its Where clause to copy only the rows whose key equals it.
    ''' </summary>
    Friend Const MaSoKhongCo As String = "'ƯĂÂ~'"

    ''' <summary>
    ''' Application root, stored without a trailing backslash by pAppPath; every file path is built
    ''' as DuongDan followed by "\...".
    ''' </summary>
    Public DuongDan As String
    Friend ErrFileName As String

    ''' <summary>
    ''' Input wrappers indexed like FieldName: position i of Txt, FieldName, the BangVT columns and
    ''' the grid columns all refer to the same field.
    ''' </summary>
    Protected Friend Txt() As clsNewTextBox

    ''' <summary>
    ''' frmThat and frmVT point to the same frmVL instance. frmThat is the plain Form used for
    ''' showing, hiding and events; frmVT gives typed access to the controls.
    ''' </summary>
    Protected Friend WithEvents frmThat As System.Windows.Forms.Form

    Private WithEvents frmVT As frmVL

    Protected Friend WithEvents cbTinh As System.Windows.Forms.ComboBox
    Protected Friend WithEvents cbVT As System.Windows.Forms.ComboBox

    Protected Friend txtMS As System.Windows.Forms.TextBox
    Protected Friend txtTen As System.Windows.Forms.TextBox
    Protected Friend txtDV As System.Windows.Forms.TextBox
    Protected Friend txtDG As System.Windows.Forms.TextBox
    Protected Friend WithEvents CmdThem As System.Windows.Forms.Button
    Protected Friend WithEvents CmdXoa As System.Windows.Forms.Button
    Protected Friend WithEvents CmdSua As System.Windows.Forms.Button
    Protected Friend WithEvents shVT As FarPoint.Win.Spread.SheetView
    Protected Friend WithEvents grdVT As FarPoint.Win.Spread.FpSpread

    Public WithEvents txtLocTheoCot As System.Windows.Forms.TextBox

    ''' <summary>
    ''' Filter history combo, created on demand by ThemCbDsTuLoc; it stays Nothing until the first
    ''' filter is entered.
    ''' </summary>
    Friend WithEvents cbDsTuLoc As System.Windows.Forms.ComboBox

    Protected Friend WithEvents CmdShowAll As System.Windows.Forms.Button
    Protected Friend WithEvents CmdBack As System.Windows.Forms.Button
    Protected Friend WithEvents CmdNext As System.Windows.Forms.Button
    Protected Friend WithEvents CmdNew As System.Windows.Forms.Button
    Protected Friend WithEvents CmdXoaBangVT As System.Windows.Forms.Button
    Protected Friend ChkTiep As System.Windows.Forms.CheckBox
    Protected Friend WithEvents CmdChon As System.Windows.Forms.Button
    Protected Friend WithEvents CmdDong As System.Windows.Forms.Button
    Protected Friend WithEvents chkTuTrongTu As System.Windows.Forms.CheckBox

    ''' <summary>
    ''' Stores the log file name and passes it to the error handler object used by every Trap call
    ''' in this class.
    ''' </summary>
    Public WriteOnly Property pErrFileName() As String
        Set(ByVal Value As String)
            ErrFileName = Value
            ErrHdObject.pFileName = ErrFileName
        End Set
    End Property

    ''' <summary>
    ''' Trims the path and drops one trailing backslash, e.g. "C:\App\ " becomes "C:\App". The value
    ''' must not be empty after trimming, because the check reads the character at Length - 1.
    ''' Setting this property is what runs Constructor and builds the form, with the result left in
    ''' KQ.
    ''' </summary>
    Public WriteOnly Property pAppPath() As String
        Set(ByVal Value As String)
            DuongDan = Value.Trim
            If DuongDan.Substring(DuongDan.Length - 1, 1) = "\" Then
                DuongDan = DuongDan.Substring(0, DuongDan.Length - 1)
            End If
            KQ = Constructor()
            SelectedColor = Color.FromArgb(255, 216, 228, 248)
        End Set
    End Property

    Private pBangVatLieuGoc As String
    Public Property BangVatLieuGoc() As String
        Get
            Return pBangVatLieuGoc
        End Get
        Set(ByVal Value As String)
            pBangVatLieuGoc = Value.Trim
        End Set
    End Property

    Private pBangVatLieuTB As String
    Public Property BangVatLieuTB() As String
        Get
            Return pBangVatLieuTB
        End Get
        Set(ByVal Value As String)
            pBangVatLieuTB = Value.Trim
        End Set
    End Property

    Private pTepTienLuong As String
    Public Property TepTienLuong() As String
        Get
            Return pTepTienLuong
        End Get
        Set(ByVal Value As String)
            pTepTienLuong = Value.Trim
        End Set
    End Property

    ''' <summary>
    ''' Table name that XacDinhBang tries to select in cbVT when the editor opens; compared
    ''' case-insensitively.
    ''' </summary>
    Private BangVTHTNgoai As String
    Public Property pBangVTHT() As String
        Get
            Return BangVTHTNgoai
        End Get
        Set(ByVal Value As String)
            BangVTHTNgoai = Value.Trim
        End Set
    End Property
    ''' <summary>
    ''' Province name that XacDinhTinh tries to select in cbTinh when the editor opens; compared
    ''' case-insensitively.
    ''' </summary>
    Private TinhHTNgoai As String
    Public Property pTinhHT() As String
        Get
            Return TinhHTNgoai
        End Get
        Set(ByVal Value As String)
            TinhHTNgoai = Value.Trim
        End Set
    End Property

    ''' <summary>
    ''' Sets the defaults for the VatLieu catalog, creates the form, maps its controls onto the
    ''' class fields and sets up the five field wrappers, names and cell types. Subclasses override
    ''' it for other catalogs. Returns 0, or the runtime error number after logging it.
    ''' </summary>
    Friend Overridable Function Constructor() As Integer

        On Error GoTo ErrorHandler

        ChoPhepUnload = False
        LoaiCSDL = eLoaiCSDL.VatLieu
        TongTinh = -1
        DaSuaDoi = False

        IDFieldName = "MSVT"
        TenTruongTen = "TenVT"
        CotTen = 1
        CotCanLoc = -1
        CotVuaLoc = -1

        ' Ánh xạ Form thực.
        frmVT = New frmVL
        frmThat = frmVT

        ' Ánh xạ các điều khiển trên Form Vật liệu
        ChkTiep = frmVT.ChkTiep
        txtDG = frmVT.txtDG
        txtDV = frmVT.txtDV
        txtTen = frmVT.txtTen
        txtMS = frmVT.txtMS
        txtLocTheoCot = frmVT.txtLocTheoCot
        cbTinh = frmVT.cbTinh
        cbVT = frmVT.CbVL
        grdVT = frmVT.grdVT
        ' Typing replaces the cell text. Clipboard keys stay off outside edit mode, so
        ' grdVT_PreviewKeyDown handles them and writes pasted rows back. Zeros are shown as blank
        ' cells.
        grdVT.EditModeReplace = True
        grdVT.AutoClipboard = False
        grdVT.ScrollTipPolicy = FarPoint.Win.Spread.ScrollTipPolicy.Vertical
        shVT = grdVT.Sheets(0)
        shVT.DisplayZero = False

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


        ' Số cột + 1.
        TongField = 4
        ' TongField 4 gives five wrappers, at indices 0 to 4.
        ReDim Txt(TongField)

        Dim i As Byte
        ' Code, name and unit are text; index 3 (DGG) is numeric, which decides how ThemSuaBanGhi,
        ' HienVatTuTuSheetLenTxt and the normalising loops treat it.
        For i = 0 To 2
            Txt(i) = New clsNewTextBox(clsNewTextBox.eKieuDuLieu.KieuText)
        Next i
        Txt(3) = New clsNewTextBox(clsNewTextBox.eKieuDuLieu.KieuNumber)
        Txt(4) = New clsNewTextBox(clsNewTextBox.eKieuDuLieu.KieuText)
        Txt(0).pTextBox = txtMS
        Txt(1).pTextBox = txtTen
        Txt(2).pTextBox = txtDV
        Txt(3).pTextBox = txtDG
        Txt(4).pTextBox = frmVT.txtMaChuan

        ReDim FieldName(TongField)
        FieldName(0) = "MSVT"
        FieldName(1) = "TenVT"
        FieldName(2) = "DvTinh"
        FieldName(3) = "DGG"
        FieldName(4) = "MaChuan"
        ' BeRongCot is still Nothing here, so LayDoRongCot allocates it and reads the form's
        ' initial column widths even though the sheet has no rows yet.
        LayDoRongCot()

        ' Word-wrapping text for the code, name and unit columns; NcDonGia is the number cell type
        ' that DinhDang puts on the price column.
        TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        TextCellType.WordWrap = True
        NcDonGia = cUtilities.TaoNumberCellType(1, ",", ".", True)

        ' Same column order as FieldName, so BangVT column i matches Txt(i) and FieldName(i).
        SQLChuan = "Select MSVT, TenVT, DvTinh, DGG, MaChuan"

' Normal flow also reaches this label with Err.Number 0; in that case the function keeps its
' default return of 0.
ErrorHandler:
        If Err.Number <> 0 Then
            Constructor = Err.Number
            ErrHdObject.Trap(Err.Number, Err.Description, "Dòng : " & CStr(Erl()) & ". Module : clsVatLieu.Constructor")
            Err.Clear()
        End If
        Exit Function
    End Function

    ''' <summary>
    ''' Frees the editor. ChoPhepUnload is set first, so the frmThat.Close call near the end really
    ''' closes the form instead of hiding it. The grid is unbound before BangVT is dropped, and CnVT
    ''' is closed through cDataProcess. Returns 0 or the error number.
    ''' </summary>
    Public Function Destructor() As Integer

        On Error GoTo ErrorHandler

        ChoPhepUnload = True
        TinhTag = Nothing
        ReSize = Nothing
        Dim iField As Short
        For iField = 0 To Txt.GetUpperBound(0)
            Txt(iField).Destructor()
            Txt(iField) = Nothing
        Next iField
        Txt = Nothing
        MaGoc = Nothing
        SQLChuan = Nothing
        BeRongCot = Nothing
        Fields = Nothing
        shVT.DataSource = Nothing
        BangVT = Nothing

        cDataProcess.CloseConnection(CnVT, True)
        Adapter = Nothing

        VatTuChon = Nothing
        BangTdVua = Nothing

        ChkTiep = Nothing
        CmdBack = Nothing
        CmdNext = Nothing
        txtDG = Nothing
        txtDV = Nothing
        txtTen = Nothing
        txtMS = Nothing
        CmdThem = Nothing
        CmdXoa = Nothing
        CmdSua = Nothing
        txtLocTheoCot = Nothing
        cbDsTuLoc = Nothing
        cbTinh = Nothing
        cbVT = Nothing
        shVT = Nothing
        grdVT = Nothing
        CmdNew = Nothing
        CmdShowAll = Nothing
        CmdDong = Nothing
        chkTuTrongTu = Nothing
        CmdXoaBangVT = Nothing
        CmdChon = Nothing

        TextCellType = Nothing
        NcDonGia = Nothing
        ErrHdObject = Nothing
        IDFieldName = Nothing
        TenTruongTen = Nothing
        TenBangDonGia = Nothing
        ' The search form exists only if Ctrl+F or Ctrl+H was used, so it is freed only in that
        ' case.
        If TimKiemObj IsNot Nothing Then
            KQ = TimKiemObj.Destructor
            TimKiemObj = Nothing
        End If

        ' Giải phóng ánh xạ
        frmThat.Close()
        frmThat = Nothing
        frmVT = Nothing

ErrorHandler:
        If Err.Number <> 0 Then
            Destructor = Err.Number
            ErrHdObject.Trap(Err.Number, Err.Description, "Dòng : " & CStr(Erl()) & ". Module : Destructor")
            Err.Clear()
        End If
        ErrHdObject = Nothing
    End Function

    ''' <summary>
    ''' Saves the current widths into BeRongCot and BeRongCotGoc. On the first call it allocates the
    ''' array and always reads. Later calls read only while the sheet has rows, so an empty filter
    ''' result does not overwrite the saved widths.
    ''' </summary>
    Friend Sub LayDoRongCot()
        Dim iCot As Short
        Dim FlagKhoiTao As Boolean
        If BeRongCot Is Nothing Then
            FlagKhoiTao = True
            ReDim BeRongCot(TongField)
        Else
            FlagKhoiTao = False
        End If
        If shVT.Rows.Count > 0 OrElse FlagKhoiTao Then
            BeRongCotGoc = shVT.SheetCorner.Columns(0).Width
            For iCot = 0 To TongField
                BeRongCot(iCot) = shVT.Columns(iCot).Width
            Next
        End If
    End Sub

    ''' <summary>
    ''' Puts back the saved widths, skipping zero entries. When the check column is present, it
    ''' narrows the name column once by that column's width, e.g. 300 minus 40 gives 260, so the
    ''' total width stays the same.
    ''' </summary>
    Private Sub TraVeDoRongCot()

        Dim iCot As Short
        If BeRongCotGoc > 0 Then shVT.SheetCorner.Columns(0).Width = BeRongCotGoc
        For iCot = 0 To BeRongCot.GetUpperBound(0)
            If BeRongCot(iCot) > 0 Then shVT.Columns(iCot).Width = BeRongCot(iCot)
        Next
        If CoCotChon AndAlso Not DaTruCotChon Then
            DaTruCotChon = True
            iCot = TongField + 1
            shVT.Columns(CotTen).Width -= shVT.Columns(iCot).Width
        End If
    End Sub

    ''' <summary>
    ''' Tells whether table kind VT lives in the shared folder. Spaces are removed from sPath, the
    ''' text is split on commas and entry VT - 1 is read; only "D", in either case, gives True. For
    ''' example, "C, D, C" with PLVua (2) reads index 1, "D", so the result is True. VatLieu and
    ''' DonGia always give False. An index out of range shows a warning and returns False.
    ''' </summary>
    Public Shared Function DungChung( _
                ByRef sPath As String, _
                ByRef VT As eLoaiCSDL _
                ) As Boolean

        DungChung = False
        If VT = eLoaiCSDL.VatLieu OrElse VT = eLoaiCSDL.DonGia Then
            Exit Function
        End If
        Dim sP As String
        Dim Chung() As String
        Dim Eloai As eLoaiCSDL
        Eloai = VT - 1
        sP = sPath.Replace(" ", String.Empty)
        Chung = Split(sP, ",")

        If Eloai >= 0 AndAlso Eloai <= Chung.GetUpperBound(0) Then
            ' Người ta đánh chữ C để ám chỉ riêng thư mục,
            ' chữ D ám chỉ dùng chung.
            ' Tuy nhiên, Phần ĐƠn giá và Vật liệu, thì thư mục luôn mang tên là Dựa trên đơn giá.
            Return Chung(Eloai).ToUpper = "D"
        Else
            Eloai = MessageBox.Show("Định nghĩa sPath trong tệp Tinh.mdb không hợp lý.", _
                    "Cảnh báo !", _
                    MessageBoxButtons.OK, _
                    MessageBoxIcon.Exclamation _
                    )
        End If
        sP = Nothing
        Chung = Nothing
    End Function

    ''' <summary>
    ''' Runs the loading steps in order: provinces, current province, table list, current table,
    ''' file path, connection, data, column titles. Each step runs only if the previous one left KQ
    ''' at 0. DangTinhToan is held for the whole chain, so the SelectedIndex changes made along the
    ''' way do not trigger ComBoChange.
    ''' </summary>
    Friend Overridable Function NapDuLieuLenForm() As Integer

        On Error GoTo ErrorHandler

        DangTinhToan = True
        KQ = NapCacThanhPho()
        If KQ = 0 Then
            KQ = XacDinhTinh()
            If KQ = 0 Then
                KQ = NapCacBang()
                If KQ = 0 Then
                    KQ = XacDinhBang()
                    If KQ = 0 Then
                        ' The Chung flag of the selected table decides between the shared file and
                        ' the province file.
                        TenTepVT = XacDinhTenTep(Chung(cbVT.SelectedIndex), LoaiCSDL)
                        If KQ = 0 Then
                            ' For DinhMuc, the grid shows the companion CVDM.mdb file instead of
                            ' DinhMuc.mdb.
                            If LoaiCSDL = eLoaiCSDL.DinhMuc Then XacDinhTenTepCVDM()
                            cDataProcess.CreateConnection(CnVT, TenTepVT)
                            KQ = HienToanBoVT(True)
                            GanTieuDeCot()
                        End If
                    End If
                End If
            End If
        End If

ErrorHandler:
        DangTinhToan = False
        If Err.Number <> 0 Then
            NapDuLieuLenForm = Err.Number
            ErrHdObject.Trap(Err.Number, Err.Description, "Dòng : " & CStr(Erl()) & ". Module : clsVatLieu.NapDuLieuLenForm")
            Err.Clear()
        End If
    End Function

    ''' <summary>
    ''' Loads the editor and, if filter text is left from an earlier showing (the form is hidden,
    ''' not closed), filters again before showing the form modally. Returns the dialog result or an
    ''' error number.
    ''' </summary>
    Public Overrides Function NhapSua() As Integer

        On Error GoTo ErrorHandler

        KQ = NapDuLieuLenForm()
        If KQ = 0 Then
            If txtLocTheoCot IsNot Nothing AndAlso txtLocTheoCot.Text.Trim <> String.Empty Then
                LocTheoCot(True)
            End If
            KQ = frmThat.ShowDialog()
        End If

ErrorHandler:
        If Err.Number <> 0 Then
            NhapSua = Err.Number
            ErrHdObject.Trap(Err.Number, Err.Description, "Dòng : " & CStr(Erl()) & ". Module : clsVatLieu.NhapSua")
            Err.Clear()
        End If

    End Function

    ''' <summary>
    ''' Shows the whole current table ordered by key, e.g. "Select MSVT, TenVT, DvTinh, DGG, MaChuan
    ''' From [T] Order By [MSVT]". Returns KhoatErr when no file or table is set. When TimCacTruong
    ''' is True, the field metadata is read again first; for NhanCong, May and VatLieu,
    ''' clsMay.ThemTruongThieu may add fields and, if it reports so, the metadata is read once more.
    ''' </summary>
    Friend Function HienToanBoVT(ByRef TimCacTruong As Boolean) As Integer

        On Error GoTo ErrorHandler

        Dim SQL As String

        If TenTepVT = String.Empty Or TenBangVT = String.Empty Then
            HienToanBoVT = KhoatErr
            Exit Function
        End If
        '-----------------------------------------------------------
        ' Hiện dòng dữ liệu có mã số '' lên đầu
        '-----------------------------------------------------------
        If TimCacTruong Then
            Fields = cDataProcess.FindOleDbFields(CnVT, TenBangVT, FieldName)
            Select Case LoaiCSDL
                Case eLoaiCSDL.NhanCong, eLoaiCSDL.May, eLoaiCSDL.VatLieu
                    Dim CoTheFixType As Boolean
                    KQ = clsMay.ThemTruongThieu(Fields, CnVT, TenBangVT, CoTheFixType, LoaiCSDL)
                    If CoTheFixType Then
                        Fields = Nothing
                        Fields = cDataProcess.FindOleDbFields(CnVT, TenBangVT, FieldName)
                    End If
            End Select
        End If
        SQL = SQLChuan & " From [" & TenBangVT & "] Order By [" & IDFieldName & "]"

        HienToanBoVT = GanDataTableChoSheet(SQL, True, True)

ErrorHandler:
        SQL = Nothing

        If Err.Number <> 0 Then
            HienToanBoVT = Err.Number
            ErrHdObject.Trap(Err.Number, Err.Description, "Dòng : " & CStr(Erl()) & ". Module : HienToanBoVT")
            Err.Clear()
        End If
    End Function

    ''' <summary>
    ''' Rebuilds cbVT and Chung for the current ThuMuc. Step 1 reads the table names for this
    ''' catalog kind from Tinh.mdb in STT order, works out each name's shared flag from sPath,
    ''' removes duplicate (name, flag) pairs, and keeps only names that exist in the matching file.
    ''' Step 2 adds every other table of the province file except THAMCHIEU, flagged as not shared.
    ''' Returns KhoatErr when nothing was listed.
    ''' </summary>
    Private Function NapCacBang() As Integer

        On Error GoTo ErrorHandler

        Dim vDM As Boolean
        Dim ChungMoi() As Boolean
        Dim TenMoi() As String
        Dim Cn As OleDb.OleDbConnection
        Dim j As Short
        Dim Tong As Short
        Dim SQL As String
        Dim TenCoBan As String
        Dim BangPhu() As String
        Dim BangToanBo() As String
        Dim Dr As OleDb.OleDbDataReader
        Dim Loai As String
        Dim TrongFile As String
        Dim TenTruong As String
        Const Bang As String = "THAMCHIEU"

        cbVT.Items.Clear()
        ' Cleared so that the ReDim Preserve calls below rebuild it in step with the freshly
        ' cleared cbVT items.
        Chung = Nothing

        TrongFile = DuongDan & "\Templates\Tinh.mdb"
        TenTruong = XacDinhTenTruongThamChieu(LoaiCSDL)
        ' The selected column is the one that names tables for this catalog kind; quotes in ThuMuc
        ' are doubled so the literal stays valid.
        SQL = "Select " & TenTruong & _
                ", sPath From Tinh Where ThuMuc = '" & _
                Replace(ThuMuc, "'", "''") & "' Order By STT"
        cDataProcess.CreateReadOnlyTable(TrongFile, Dr, Cn, SQL, True)
        Tong = -1
        Dim k As Short
        Dim FileBang As String
        Dim Kieu As Boolean
        '===========================================================================
        ' 1. Thống kê tất cả các bảng DM, DGVL, GNC, GM và theo đơn giá
        '===========================================================================
        If Dr.HasRows Then
            Do While Dr.Read
                Loai = Dr("sPath")
                Kieu = DungChung(Loai, LoaiCSDL)
                FileBang = XacDinhTenTep(Kieu, LoaiCSDL)
                If Kieu Then
                    ' Each file's table list is read only once, the first time a row needs it, and
                    ' reused for the remaining rows.
                    If BangPhu Is Nothing Then BangPhu = cDataProcess.ListTablesInAccessFile(FileBang)
                Else
                    If BangToanBo Is Nothing Then BangToanBo = cDataProcess.ListTablesInAccessFile(FileBang)
                End If
                ' Column 0 is the TenTruong column chosen above.
                TenCoBan = CStr(Dr(0).Trim)
                vDM = True
                ' Skips a name already collected with the same flag, comparing without case; with
                ' Tong at -1 the first row skips the loop.
                For j = 0 To Tong
                    If TenCoBan.ToUpper = TenMoi(j).ToUpper AndAlso Kieu = ChungMoi(j) Then
                        vDM = False
                        Exit For
                    End If
                Next
                If vDM Then
                    Tong += 1
                    ReDim Preserve TenMoi(Tong), ChungMoi(Tong)
                    TenMoi(Tong) = TenCoBan
                    ChungMoi(Tong) = Kieu
                End If
            Loop

            If Tong > -1 Then
                For j = 0 To Tong
                    If ChungMoi(j) = False Then ' File GiaVL
                        If BangToanBo IsNot Nothing Then
                            For k = 0 To BangToanBo.GetUpperBound(0)
                                If TenMoi(j).ToUpper = BangToanBo(k).ToUpper Then
                                    KQ = cbVT.Items.Add(TenMoi(j))
                                    ' k now holds the new item's index so Chung can grow to match;
                                    ' Exit For ends the scan, so changing k inside the loop has no
                                    ' further effect.
                                    k = cbVT.Items.Count - 1
                                    ReDim Preserve Chung(k)
                                    Chung(k) = ChungMoi(j)
                                    Exit For
                                End If
                            Next
                        End If
                    Else ' Là file chung
                        If BangPhu IsNot Nothing Then
                            For k = 0 To BangPhu.GetUpperBound(0)
                                If TenMoi(j).ToUpper = BangPhu(k).ToUpper Then
                                    KQ = cbVT.Items.Add(TenMoi(j))
                                    k = cbVT.Items.Count - 1
                                    ReDim Preserve Chung(k)
                                    Chung(k) = ChungMoi(j)
                                    Exit For
                                End If
                            Next
                        End If
                    End If
                Next
            End If
        End If
        ' Makes sure the province file's table list exists for step 2, even when Tinh.mdb had no
        ' rows or only shared ones.
        If BangToanBo Is Nothing Then
            Kieu = False
            FileBang = XacDinhTenTep(Kieu, LoaiCSDL)
            BangToanBo = cDataProcess.ListTablesInAccessFile(FileBang)
        End If
        ' Only the items listed in step 1 are checked for duplicates in step 2.
        Tong = cbVT.Items.Count - 1
        '===========================================================================
        ' 2. Thống kê bảng có phần giá ở File giá vật liệu. Lưu ý sử dụng bảng toàn bộ
        '===========================================================================
        For j = 0 To BangToanBo.GetUpperBound(0)
            If BangToanBo(j).ToUpper = Bang Then Continue For
            For k = 0 To Tong
                ' When nothing matches, the loop ends with k = Tong + 1, e.g. 3 when Tong is 2,
                ' which the next test reads as "not yet listed".
                If BangToanBo(j).ToUpper = cbVT.Items(k).ToUpper Then Exit For
            Next
            If k > Tong Then
                KQ = cbVT.Items.Add(BangToanBo(j))
                k = cbVT.Items.Count - 1
                ReDim Preserve Chung(k)
                Chung(k) = False
            End If
        Next

        If cbVT.Items.Count = 0 Then
            NapCacBang = KhoatErr
        End If

ErrorHandler:
        ChungMoi = Nothing
        SQL = Nothing
        TenMoi = Nothing
        BangPhu = Nothing
        BangToanBo = Nothing
        TenCoBan = Nothing
        TrongFile = Nothing
        Loai = Nothing
        FileBang = Nothing
        TenTruong = Nothing
        cDataProcess.CloseTable(Dr, True)
        cDataProcess.CloseConnection(Cn, True)

        If Err.Number <> 0 Then
            NapCacBang = Err.Number
            ErrHdObject.Trap(Err.Number, Err.Description, "Dòng : " & CStr(Erl()) & ". Module : clsVatLieu.NapCacBang")
            Err.Clear()
        End If
    End Function

    ''' <summary>
    ''' Builds the Access file path for a catalog kind. In shared mode most files are under
    ''' DuongDan\DinhMuc\DinhMuc, GiaNC and GiaM have their own folders, and VatLieu and DonGia
    ''' still use the province folder. Otherwise every file is
    ''' DuongDan\DonGia\ThuMuc\&lt;name&gt;.mdb, e.g. "C:\App" and "HN" with VatLieu give
    ''' "C:\App\DonGia\HN\GiaVL.mdb". A kind with no case here (ThamChieu) returns Nothing.
    ''' </summary>
    Public Function XacDinhTenTep( _
            ByRef Chung As Boolean, _
            ByRef LoaiCSDL As eLoaiCSDL _
            ) As String
        Dim DuongDanNoiBo As String
        If Chung Then
            DuongDanNoiBo = DuongDan & "\DinhMuc\DinhMuc"
            Select Case LoaiCSDL
                Case eLoaiCSDL.DinhMuc
                    XacDinhTenTep = DuongDanNoiBo & "\DinhMuc.mdb"
                Case eLoaiCSDL.PLVua
                    XacDinhTenTep = DuongDanNoiBo & "\PLVua.mdb"
                Case eLoaiCSDL.TDVT
                    XacDinhTenTep = DuongDanNoiBo & "\TDVT.mdb"
                Case eLoaiCSDL.NhanCong
                    XacDinhTenTep = DuongDan & "\DinhMuc\GiaNC\GiaNC.mdb"
                Case eLoaiCSDL.May
                    XacDinhTenTep = DuongDan & "\DinhMuc\GiaM\GiaM.mdb"
                Case eLoaiCSDL.TdNhom
                    XacDinhTenTep = DuongDanNoiBo & "\TdNhom.mdb"
                Case eLoaiCSDL.VatLieu
                    XacDinhTenTep = DuongDan & "\DonGia\" & ThuMuc & "\GiaVL.mdb"
                Case eLoaiCSDL.DonGia
                    XacDinhTenTep = DuongDan & "\DonGia\" & ThuMuc & "\DonGia.mdb"
            End Select
        Else
            DuongDanNoiBo = DuongDan & "\DonGia\" & ThuMuc
            Select Case LoaiCSDL
                Case eLoaiCSDL.DinhMuc
                    XacDinhTenTep = DuongDanNoiBo & "\DinhMuc.mdb"
                Case eLoaiCSDL.PLVua
                    XacDinhTenTep = DuongDanNoiBo & "\PLVua.mdb"
                Case eLoaiCSDL.TDVT
                    XacDinhTenTep = DuongDanNoiBo & "\TDVT.mdb"
                Case eLoaiCSDL.NhanCong
                    XacDinhTenTep = DuongDanNoiBo & "\GiaNC.mdb"
                Case eLoaiCSDL.May
                    XacDinhTenTep = DuongDanNoiBo & "\GiaM.mdb"
                Case eLoaiCSDL.TdNhom
                    XacDinhTenTep = DuongDanNoiBo & "\TdNhom.mdb"
                Case eLoaiCSDL.VatLieu
                    XacDinhTenTep = DuongDanNoiBo & "\GiaVL.mdb"
                Case eLoaiCSDL.DonGia
                    XacDinhTenTep = DuongDanNoiBo & "\DonGia.mdb"
            End Select
        End If
        DuongDanNoiBo = Nothing
    End Function

    Private Sub CbVT_SelectedIndexChanged( _
            ByVal sender As Object, _
            ByVal e As System.EventArgs _
            ) Handles cbVT.SelectedIndexChanged

        KQ = ComBoChange(False)

    End Sub

    Private Sub CbTinh_SelectedIndexChanged( _
            ByVal sender As Object, _
            ByVal e As System.EventArgs _
            ) Handles cbTinh.SelectedIndexChanged

        KQ = ComBoChange(True)

    End Sub

    ''' <summary>
    ''' Reacts to a new province (DoiTinh True) or a new table. A province change sets ThuMuc from
    ''' TinhTag, rebuilds cbVT and selects its first item; the nested event this raises returns
    ''' early because of DangTinhToan. The grid is unbound and the connection rebuilt only when the
    ''' file path differs from the previous one. The table is then reloaded with field discovery,
    ''' and the filter text and TenBangDonGia are cleared.
    ''' </summary>
    Friend Overridable Function ComBoChange(ByRef DoiTinh As Boolean) As Integer

        On Error GoTo ErrorHandler

        Dim IndexTinh As Integer
        Dim TamTenFile As String

        If DangTinhToan Then Exit Function

        DangTinhToan = True
        TenBangDonGia = String.Empty

        ' The previous path is kept so the connection is replaced only when the file really
        ' changes.
        TamTenFile = TenTepVT
        txtLocTheoCot.Text = String.Empty

        If DoiTinh Then
            IndexTinh = cbTinh.SelectedIndex
            If TongTinh >= 0 Then ThuMuc = TinhTag(IndexTinh).Trim
            KQ = NapCacBang()
            If cbVT.Items.Count > 0 Then cbVT.SelectedIndex = 0
        End If

        TenTepVT = XacDinhTenTep(Chung(cbVT.SelectedIndex), LoaiCSDL)
        ' For DinhMuc, the file becomes the CVDM.mdb companion, as in NapDuLieuLenForm.
        If LoaiCSDL = eLoaiCSDL.DinhMuc Then XacDinhTenTepCVDM()
        If TenTepVT <> TamTenFile Then
            shVT.DataSource = Nothing
            BangVT = Nothing
            cDataProcess.CreateConnection(CnVT, TenTepVT)
        End If

        TenBangVT = cbVT.Text.Trim
        If LoaiCSDL = eLoaiCSDL.DinhMuc Then XacDinhTenBangCVDM()

        KQ = HienToanBoVT(True)
        DangTinhToan = False

ErrorHandler:
        TamTenFile = Nothing

        If Err.Number <> 0 Then
            ComBoChange = Err.Number
            ' The guard is released, so the next province or table change loads again.
            DangTinhToan = False
            ErrHdObject.Trap(Err.Number, Err.Description, "Dòng : " & CStr(Erl()) & ". Module : clsVatLieu.ComboChange")
            Err.Clear()
        End If
    End Function

    ''' <summary>
    ''' Moves the active row up by one, scrolls it into view and copies it into the text boxes; does
    ''' nothing on the first row or when the table is empty or missing.
    ''' </summary>
    Private Sub CmdBack_Click( _
            ByVal sender As Object, _
            ByVal e As System.EventArgs _
            ) Handles CmdBack.Click

        Dim TonTai As Boolean

        KQ = KiemTraBang(BangVT, TonTai)
        If TonTai Then
            If shVT.ActiveRowIndex > 0 Then
                shVT.ActiveRowIndex -= 1
                grdVT.ShowActiveCell( _
                        FarPoint.Win.Spread.VerticalPosition.Nearest, _
                        FarPoint.Win.Spread.HorizontalPosition.Nearest _
                        )
                HienVatTuTuSheetLenTxt(shVT.ActiveRowIndex)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Moves the active row down by one, up to the last row; CmdSua_Click also calls it to step
    ''' ahead after saving when ChkTiep is checked.
    ''' </summary>
    Private Sub CmdNext_Click( _
            ByVal sender As Object, _
            ByVal e As System.EventArgs _
            ) Handles CmdNext.Click

        Dim TonTai As Boolean

        KQ = KiemTraBang(BangVT, TonTai)
        If TonTai Then
            If shVT.ActiveRowIndex < shVT.Rows.Count - 1 Then
                shVT.ActiveRowIndex += 1
                grdVT.ShowActiveCell( _
                        FarPoint.Win.Spread.VerticalPosition.Nearest, _
                        FarPoint.Win.Spread.HorizontalPosition.Nearest _
                        )
                HienVatTuTuSheetLenTxt(shVT.ActiveRowIndex)
            End If
        End If
    End Sub

    Private Sub CmdNew_Click( _
            ByVal sender As Object, _
            ByVal e As System.EventArgs _
            ) Handles CmdNew.Click

        KQ = TaoBangGiaVatTuMoi()
    End Sub

    ''' <summary>
    ''' Saves the widths, then shows the full table again without rediscovering fields, and clears
    ''' the filter box and CotVuaLoc. For DonGia it also reloads and shows the related work items.
    ''' </summary>
    Private Sub CmdShowAll_Click( _
            ByVal sender As Object, _
            ByVal e As System.EventArgs _
            ) Handles CmdShowAll.Click

        LayDoRongCot()
        KQ = HienToanBoVT(False)
        txtLocTheoCot.Text = String.Empty
        CotVuaLoc = -1
        Select Case LoaiCSDL
            Case eLoaiCSDL.DonGia
                KQ = NapCongViecDinhMuc()
                TraDinhMuc()
        End Select
    End Sub

    ''' <summary>
    ''' Saves the text boxes into the active row. On success it can move to the next row and focus
    ''' the price box, ready for fast entry down a column of prices.
    ''' </summary>
    Private Sub CmdSua_Click( _
            ByVal sender As Object, _
            ByVal e As System.EventArgs _
            ) Handles CmdSua.Click

        On Error GoTo ErrorHandler

        KQ = ThemSuaBanGhi(False)
        If KQ = 0 Then
            If ChkTiep IsNot Nothing AndAlso ChkTiep.Checked Then CmdNext_Click(Nothing, Nothing)
            If txtDG IsNot Nothing AndAlso txtDG.Enabled AndAlso txtDG.Visible Then KQ = txtDG.Focus()
        End If

ErrorHandler:
        If Err.Number <> 0 Then
            ErrHdObject.Trap(Err.Number, Err.Description, "Dòng : " & CStr(Erl()) & ". Module : clsVatLieu.CmdSua_Click")
            Err.Clear()
        End If
    End Sub

    Private Sub CmdThem_Click( _
        ByVal sender As System.Object, _
        ByVal e As System.EventArgs _
    ) Handles CmdThem.Click

        KQ = ThemSuaBanGhi(True)
    End Sub

    ''' <summary>
    ''' Adds a row (Them True) or overwrites the active row from the text boxes, then writes that
    ''' single row through Adapter.Update. The trimmed, upper-cased MaSo is used only for the
    ''' empty-code and duplicate checks; the stored values come from the loop below. Returns 0,
    ''' KhoatErr when a check fails, or an error number.
    ''' </summary>
    Friend Overridable Function ThemSuaBanGhi(ByRef Them As Boolean) As Integer

        On Error GoTo ErrorHandler

        Dim i As Short
        Dim MaSo As String
        Dim m As Integer
        Dim MoiBG As System.Data.DataRow
        Dim ListBG(0) As System.Data.DataRow
        Dim GiaTriVB As String

        MaGoc = Nothing
        If Not Them Then
            ' An edit needs an active row in a non-empty sheet.
            If shVT.Rows.Count = 0 OrElse shVT.ActiveRowIndex < 0 Then
                ThemSuaBanGhi = KhoatErr
                Exit Function
            End If
        End If

        MaSo = Txt(0).Text.Trim.ToUpper
        If MaSo = String.Empty Then
            KQ = MessageBox.Show( _
                    "Chưa có Mã số. Xin hãy nhập vào trước khi Thêm / Sửa", _
                    "Thông báo !", _
                    MessageBoxButtons.OK, _
                    System.Windows.Forms.MessageBoxIcon.Exclamation _
                    )
            ThemSuaBanGhi = KhoatErr
            Exit Function
        End If
        '----------------------------------------------------
        'Kiểm tra xem đã tồn tại bản ghi có khóa này chưa
        '----------------------------------------------------
        If Them Then
            If KiemTraDaCoBanGhi(MaSo) Then
                ThemSuaBanGhi = KhoatErr
                KQ = MessageBox.Show( _
                        "Đã tồn tại Mã số : " & MaSo, _
                        "Thông báo !", _
                        MessageBoxButtons.OK, _
                        MessageBoxIcon.Information _
                        )
                Exit Function
            End If
            MoiBG = BangVT.NewRow
        Else
            ' DataRow index and sheet row index are taken as the same, which holds while the sheet
            ' is bound to BangVT. ReSize(m) is cleared so the row height is fitted again after its
            ' text changes.
            m = shVT.ActiveRowIndex
            MoiBG = BangVT.Rows(m)
            MaGoc = shVT.Cells(m, 0).Text
            ReSize(m) = False
        End If
        '----------------------------------------------------
        ' Thêm (sửa) bản ghi này vào bảng
        '----------------------------------------------------
        For i = 0 To TongField
            ' Text fields are trimmed and space runs shortened: "a" followed by four spaces and
            ' "b" becomes "a  b" after the three-space pass, then "a b". The cleaned text is also
            ' written back to the text box.
            If Txt(i).KieuDuLieu = clsNewTextBox.eKieuDuLieu.KieuText Then
                GiaTriVB = Txt(i).Text.Trim
                GiaTriVB = GiaTriVB.Replace("   ", " ")
                GiaTriVB = GiaTriVB.Replace("  ", " ")
                Txt(i).Text = GiaTriVB
                MoiBG(i) = GiaTriVB
            Else
                MoiBG(i) = Txt(i).Number
            End If
        Next
        If Them Then
            ' ReSize grows by one entry before the new row is added, keeping one flag per row; a
            ' Nothing array starts at one entry.
            If ReSize IsNot Nothing Then
                ReDim Preserve ReSize(ReSize.GetUpperBound(0) + 1)
            Else
                ReDim ReSize(0)
            End If
            BangVT.Rows.Add(MoiBG)
            shVT.ActiveRowIndex = shVT.Rows.Count - 1
            grdVT.ShowActiveCell( _
                    FarPoint.Win.Spread.VerticalPosition.Nearest, _
                    FarPoint.Win.Spread.HorizontalPosition.Nearest _
                    )
        End If
        ListBG(0) = MoiBG
        ' Only this one row is sent, so other pending changes in BangVT are not written here.
        KQ = Adapter.Update(ListBG)
        DaSuaDoi = True
        If grdVT.Enabled And grdVT.Visible Then KQ = grdVT.Focus()

ErrorHandler:
        MaSo = Nothing
        GiaTriVB = Nothing
        ListBG = Nothing
        MoiBG = Nothing
        If Err.Number <> 0 Then
            ThemSuaBanGhi = Err.Number
            ErrHdObject.Trap(Err.Number, Err.Description, "Dòng : " & CStr(Erl()) & ". Module : clsVatLieu.ThemSuaBanGhi")
            Err.Clear()
        End If
    End Function

    ''' <summary>
    ''' After a Yes answer, removes the active row: its ReSize entry and sheet row are dropped and
    ''' the DataRow at that index is passed to Adapter.Update. Then the new active row is shown and
    ''' highlighted, and the related work items are reloaded for DinhMuc, PLVua and DonGia; an empty
    ''' sheet clears the text boxes instead.
    ''' </summary>
    Private Sub CmdXoa_Click( _
        ByVal sender As System.Object, _
        ByVal e As System.EventArgs _
    ) Handles CmdXoa.Click

        Dim ViTriVat As Integer
        Dim ListBG(0) As System.Data.DataRow

        If shVT.Rows.Count <= 0 Then Exit Sub
        KQ = MessageBox.Show( _
                "Có chắc chắn xóa mục hiện hành không ?", _
                "Xác nhận ?", _
                MessageBoxButtons.YesNo, _
                MessageBoxIcon.Question _
                )
        If KQ = DialogResult.No Then Exit Sub

        ViTriVat = shVT.ActiveRowIndex
        cUtilities.XoaPhanTu(ReSize, ViTriVat)
        shVT.Rows.Remove(ViTriVat, 1)

        ListBG(0) = BangVT.Rows(ViTriVat)
        KQ = Adapter.Update(ListBG)

        If shVT.Rows.Count > 0 Then
            ViTriVat = shVT.ActiveRowIndex
            HienVatTuTuSheetLenTxt(ViTriVat)
            shVT.Cells(ViTriVat, 0, ViTriVat, shVT.ColumnCount - 1).BackColor = SelectedColor
            Select Case LoaiCSDL
                Case eLoaiCSDL.DinhMuc, eLoaiCSDL.PLVua, eLoaiCSDL.DonGia
                    TraDinhMuc()
            End Select
        Else
            XoaCacTextBox()
        End If
        DaSuaDoi = True

        ListBG = Nothing
    End Sub

    ''' <summary>
    ''' Fills cbTinh from Tinh.mdb with distinct provinces where Chon and Status are True, ordered
    ''' by name. A province is kept only if its DuongDan\DonGia\&lt;folder&gt; exists, except that
    ''' ThamChieu keeps all of them. TinhTag gets each kept folder at the same index. A missing file
    ''' or no rows shows a warning and returns KhoatErr; rows that all lack a folder leave cbTinh
    ''' empty and TongTinh at -1.
    ''' </summary>
    Friend Function NapCacThanhPho() As Integer

        On Error GoTo ErrorHandler

        Dim TenFile As String
        Dim Dr As OleDb.OleDbDataReader
        Dim Cn As OleDb.OleDbConnection
        Dim SQL As String
        Dim ThuMucTinh As String
        Dim TenTinh As String

        TenFile = DuongDan & "\Templates\Tinh.mdb"
        If System.IO.File.Exists(TenFile) Then
            SQL = "Select Distinct Ten_Tinh, ThuMuc From Tinh" & _
                    " Where Chon = True And Status = True" & _
                    " Order By Ten_Tinh"
            KQ = cDataProcess.CreateReadOnlyTable(TenFile, Dr, Cn, SQL, False)
            If KQ <> 0 Then
                NapCacThanhPho = KQ
            Else
                If Dr.HasRows Then
                    cbTinh.Items.Clear()
                    TongTinh = -1
                    Do While Dr.Read
                        ThuMucTinh = Dr("ThuMuc").Trim

                        If System.IO.Directory.Exists(DuongDan & "\DonGia\" & ThuMucTinh) _
                                OrElse LoaiCSDL = eLoaiCSDL.ThamChieu Then
                            TenTinh = Dr("Ten_Tinh").Trim
                            KQ = cbTinh.Items.Add(TenTinh)
                            TongTinh += 1
                            ReDim Preserve TinhTag(TongTinh)
                            TinhTag(TongTinh) = ThuMucTinh
                        End If
                    Loop
                    ' Called inside NapDuLieuLenForm while DangTinhToan is True, so this selection
                    ' does not run ComBoChange.
                    If cbTinh.Items.Count > 0 Then cbTinh.SelectedIndex = 0
                Else
                    KQ = MessageBox.Show( _
                            "Chưa có tỉnh nào được chọn lựa !", _
                            "Cảnh báo !", _
                            MessageBoxButtons.OK, _
                            MessageBoxIcon.Exclamation _
                            )
                    NapCacThanhPho = KhoatErr
                End If
            End If
        Else
            KQ = MessageBox.Show( _
                "Không tìm thấy tệp : " & Chr(34) & TenFile & Chr(34) & vbCrLf & _
                "Bạn phải copy lại tệp này hoặc cài đặt lại phần mềm.", _
                "Cảnh báo !", _
                MessageBoxButtons.OK, _
                MessageBoxIcon.Exclamation _
                )
            NapCacThanhPho = KhoatErr
        End If

ErrorHandler:
        ThuMucTinh = Nothing
        TenTinh = Nothing
        SQL = Nothing
        TenFile = Nothing
        cDataProcess.CloseTable(Dr, True)
        cDataProcess.CloseConnection(Cn, True)
        If Err.Number <> 0 Then
            NapCacThanhPho = Err.Number
            ErrHdObject.Trap(Err.Number, Err.Description, "Dòng : " & CStr(Erl()) & ". Module : clsVatLieu.NapCacThanhPho")
            Err.Clear()
        End If
    End Function

    ''' <summary>
    ''' Maps F2 to start editing the focused cell.
    ''' </summary>
    Private Sub frmThat_Load( _
            ByVal sender As Object, _
            ByVal e As System.EventArgs _
            ) Handles frmThat.Load

        grdVT.GetInputMap(FarPoint.Win.Spread.InputMapMode.WhenFocused).Put _
            (New FarPoint.Win.Spread.Keystroke(Keys.F2, Keys.None), FarPoint.Win.Spread.SpreadActions.StartEditing)
    End Sub

    ''' <summary>
    ''' Turns the close button into a hide while ChoPhepUnload is False, so NhapSua or ShowOnly can
    ''' show the same form again.
    ''' </summary>
    Private Sub FrmThat_FormClosing( _
        ByVal sender As Object, _
        ByVal e As System.Windows.Forms.FormClosingEventArgs _
        ) Handles frmThat.FormClosing

        If ChoPhepUnload = False Then
            e.Cancel = True
            frmThat.Hide()
        End If
    End Sub

    ''' <summary>
    ''' Runs after a cell edit is committed, only when there is an active row and column.
    ''' </summary>
    Private Sub grdVT_Change( _
        ByVal sender As System.Object, _
        ByVal e As FarPoint.Win.Spread.ChangeEventArgs _
    ) Handles grdVT.Change

        Dim Dong As Integer
        Dim Cot As Short
        Dong = shVT.ActiveRowIndex
        Cot = shVT.ActiveColumnIndex

        If Dong < 0 OrElse Cot < 0 Then Exit Sub
        XuLySuKien_grdVTChange(Dong, Cot)
    End Sub

    ' Xảy ra khi có phím gõ tác động tới ô lưới khi thay đổi.
    Friend Overridable Sub XuLySuKien_grdVTChange(ByRef Dong As Integer, ByRef Cot As Short)
        Dim ListBG(0) As System.Data.DataRow
        Dim TuVT As String

        DaSuaDoi = True
        ListBG(0) = BangVT.Rows(Dong)

        If Cot <= TongField Then
            Select Case Txt(Cot).KieuDuLieu
                Case clsNewTextBox.eKieuDuLieu.KieuText
                    If ListBG(0).IsNull(Cot) Then ListBG(0)(Cot) = String.Empty
                    TuVT = ListBG(0)(Cot).ToString().Trim
                    TuVT = TuVT.Replace("   ", " ")
                    TuVT = TuVT.Replace("  ", " ")
                    ListBG(0)(Cot) = TuVT
                    Txt(Cot).Text = TuVT
                    TuVT = Nothing
                Case clsNewTextBox.eKieuDuLieu.KieuNumber
                    If ListBG(0).IsNull(Cot) Then ListBG(0)(Cot) = 0
            End Select
        End If
        ListBG(0).EndEdit()
        KQ = Adapter.Update(ListBG)

        ListBG = Nothing
    End Sub

    ''' <summary>
    ''' Clipboard keys work only while a cell is being edited; outside edit mode, Ctrl+C, Ctrl+V and
    ''' Ctrl+X reach grdVT_PreviewKeyDown, whose Paste also writes the rows back.
    ''' </summary>
    Private Sub grdVT_EditModeOff( _
        ByVal sender As Object, _
        ByVal e As System.EventArgs _
    ) Handles grdVT.EditModeOff
        grdVT.AutoClipboard = False
    End Sub

    Private Sub grdVT_EditModeOn( _
        ByVal sender As Object, _
        ByVal e As System.EventArgs _
    ) Handles grdVT.EditModeOn
        grdVT.AutoClipboard = True
    End Sub

    ''' <summary>
    ''' Moves the highlight from the old row to the new one and fills the text boxes from the new
    ''' row; a new row of -1 only removes the old highlight. For DinhMuc, PLVua and DonGia, the
    ''' related work items are reloaded each time.
    ''' </summary>
    Friend Sub grdVT_LeaveCell( _
        ByVal sender As System.Object, _
        ByVal e As FarPoint.Win.Spread.LeaveCellEventArgs _
    ) Handles grdVT.LeaveCell

        Dim DongCu As Integer
        Dim CotCu As Integer
        Dim DongMoi As Integer
        Dim CotMoi As Integer

        Dim TonTai As Boolean
        On Error GoTo ErrorHandler

        KQ = KiemTraBang(BangVT, TonTai)
        If TonTai Then
            DongCu = e.Row
            CotCu = e.Column
            DongMoi = e.NewRow
            CotMoi = e.NewColumn
            If DongCu > -1 Then
                shVT.Cells(DongCu, 0, DongCu, shVT.ColumnCount - 1).BackColor = Color.White
            End If
            If DongMoi > -1 Then
                shVT.Cells(DongMoi, 0, DongMoi, shVT.ColumnCount - 1).BackColor = SelectedColor
            End If
            HienVatTuTuSheetLenTxt(DongMoi)
        End If
        Select Case LoaiCSDL
            Case eLoaiCSDL.DinhMuc, eLoaiCSDL.PLVua, eLoaiCSDL.DonGia
                TraDinhMuc()
        End Select

ErrorHandler:
        If Err.Number <> 0 Then
            ErrHdObject.Trap(Err.Number, Err.Description, "Dòng : " & CStr(Erl()) & ". Module : clsVatLieu.grdVT_RowColChange")
            Err.Clear()
        End If

    End Sub

    ''' <summary>
    ''' Ctrl+F and Ctrl+H open the search form, Ctrl+C, Ctrl+V and Ctrl+X use the clipboard, and
    ''' Delete clears the selected cells and saves them. Around the search, the highlight is taken
    ''' off the old active row and put on whichever row is active afterwards, since the search can
    ''' move it.
    ''' </summary>
    Private Sub grdVT_PreviewKeyDown( _
        ByVal sender As Object, _
        ByVal e As System.Windows.Forms.PreviewKeyDownEventArgs _
    ) Handles grdVT.PreviewKeyDown

        Dim Dong As Integer
        If e.Control Then
            Select Case e.KeyCode
                Case Keys.F, Keys.H
                    Dong = shVT.ActiveRowIndex
                    shVT.Cells(Dong, 0, Dong, shVT.ColumnCount - 1).BackColor = Color.White
                    TimKiem()
                    System.Windows.Forms.SendKeys.Send("{ESC}")
                    Dong = shVT.ActiveRowIndex
                    shVT.Cells(Dong, 0, Dong, shVT.ColumnCount - 1).BackColor = SelectedColor
                Case Keys.C
                    Copy()
                Case Keys.V
                    Paste()
                Case Keys.X
                    Cut()
                Case Keys.D
                Case Keys.E
                Case Keys.G
                Case Keys.I
                Case Keys.J
                Case Keys.K
                Case Keys.L
                Case Keys.M
                Case Keys.N
                Case Keys.O
                Case Keys.P
                Case Keys.Q
                Case Keys.R
                Case Keys.S
                Case Keys.T
                Case Keys.U
                Case Keys.W
            End Select
        Else
            Select Case e.KeyCode
                Case Keys.Delete
                    DeleteContains()
                Case Keys.F8
            End Select
        End If
    End Sub

    ''' <summary>
    ''' Rows scrolled into view get their heights fitted, so only visible rows are measured.
    ''' </summary>
    Private Sub grdVT_TopChange( _
        ByVal sender As System.Object, _
        ByVal e As FarPoint.Win.Spread.TopChangeEventArgs _
        ) Handles grdVT.TopChange

        TuDongCoGianDong()
    End Sub

    Private Sub Copy()
        grdVT.ActiveSheet.ClipboardCopy()
    End Sub

    Private Sub Cut()
        grdVT.ActiveSheet.ClipboardCut()
    End Sub

    ''' <summary>
    ''' Pastes the clipboard into the sheet and then writes the rows of the current selection back
    ''' through CapNhatSauKhiThayDoi.
    ''' </summary>
    Private Sub Paste()
        Dim iCotCuoi As Short
        Dim iCotDau As Short
        Dim Dong1 As Integer
        Dim Dong2 As Integer

        shVT.ClipboardPaste(FarPoint.Win.Spread.ClipboardPasteOptions.All)
        XacDinhVungChon(shVT, Dong1, Dong2, iCotDau, iCotCuoi)
        If Dong1 > -1 AndAlso Dong2 > -1 Then
            CapNhatSauKhiThayDoi(Dong1, Dong2)
        End If
    End Sub

    ''' <summary>
    ''' Returns the bounds of the first selection. A row of -1 (whole columns selected) means every
    ''' row, and a column of -1 means every column; with no selection, the active cell is used. For
    ''' example, a selection starting at row 3 with 4 rows gives 3 to 6.
    ''' </summary>
    Public Shared Sub XacDinhVungChon( _
            ByRef Sheet As FarPoint.Win.Spread.SheetView, _
            ByRef DongDau As Integer, _
            ByRef DongCuoi As Integer, _
            ByRef CotDau As Integer, _
            ByRef CotCuoi As Integer _
        )
        Dim ThaoTac As FarPoint.Win.Spread.Model.CellRange

        If Sheet.SelectionCount > 0 Then
            ThaoTac = Sheet.GetSelection(0)
            DongDau = ThaoTac.Row
            CotDau = ThaoTac.Column
            If DongDau <> -1 Then
                DongCuoi = DongDau + ThaoTac.RowCount - 1
            Else
                DongDau = 0
                DongCuoi = Sheet.RowCount - 1
            End If

            If CotDau <> -1 Then
                CotCuoi = CotDau + ThaoTac.ColumnCount - 1
            Else
                CotDau = 0
                CotCuoi = Sheet.ColumnCount - 1
            End If
        Else
            DongDau = Sheet.ActiveRowIndex
            DongCuoi = DongDau
            CotDau = Sheet.ActiveColumnIndex
            CotCuoi = CotDau
        End If
        ThaoTac = Nothing
    End Sub

    ''' <summary>
    ''' Cleans and saves rows. With a range, every row from DongDau to DongCuoi is processed.
    ''' Without one, all rows are scanned, only Modified rows are processed, and the ByRef arguments
    ''' are set to 0 and the last index. Nulls become empty text or 0, text is trimmed and
    ''' shortened, each row is committed, and all collected rows go out in one Adapter.Update. For
    ''' example, rows 2 to 4 give three rows in one update.
    ''' </summary>
    Friend Overridable Sub CapNhatSauKhiThayDoi( _
            Optional ByRef DongDau As Integer = -1, _
            Optional ByRef DongCuoi As Integer = -1 _
        )
        Dim i As Integer
        Dim j As Short
        Dim moi_dong As DataRow
        Dim list_dong() As DataRow
        Dim TuVT As String

        On Error GoTo ErrorHandler

        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        Dim d1, d2 As Integer
        Dim fConTinh As Boolean

        If DongDau > -1 AndAlso DongCuoi > -1 Then
            d1 = DongDau
            d2 = DongCuoi
            fConTinh = False
        Else
            d1 = 0
            d2 = BangVT.Rows.Count - 1
            fConTinh = True
            DongDau = d1
            DongCuoi = d2
        End If
        ' Leaves edit mode so the value being typed reaches the DataRow before the rows are read.
        grdVT.EditMode = False
        Dim n As Integer = -1

        For i = d1 To d2
            moi_dong = BangVT.Rows(i)
            If fConTinh AndAlso moi_dong.RowState <> DataRowState.Modified Then Continue For

            For j = 0 To TongField
                If moi_dong.IsNull(j) Then
                    Select Case Txt(j).KieuDuLieu
                        Case clsNewTextBox.eKieuDuLieu.KieuText
                            moi_dong(j) = String.Empty
                        Case clsNewTextBox.eKieuDuLieu.KieuNumber
                            moi_dong(j) = 0
                    End Select
                End If
                If Txt(j).KieuDuLieu = clsNewTextBox.eKieuDuLieu.KieuText Then
                    TuVT = moi_dong(j).ToString.Trim
                    TuVT = TuVT.Replace("   ", " ")
                    TuVT = TuVT.Replace("  ", " ")
                    moi_dong(j) = TuVT
                End If
            Next j
            moi_dong.EndEdit()
            n += 1
            ReDim Preserve list_dong(n)
            list_dong(n) = moi_dong
        Next i
        moi_dong = Nothing
        ' No update is issued when no row qualified.
        If n > -1 Then KQ = Adapter.Update(list_dong)

ErrorHandler:
        TuVT = Nothing
        moi_dong = Nothing
        list_dong = Nothing
        Windows.Forms.Cursor.Current = Cursors.Default

        If Err.Number <> 0 Then
            ErrHdObject.Trap(Err.Number, Err.Description, "Dòng : " & CStr(Erl()) & ". Module : clsVatLieu.CapNhatSauKhiThayDoi")
            Err.Clear()
        End If
    End Sub

    ' Phải kiểm tra Bảng còn tồn tại
    Friend Shared Function KiemTraBang( _
            ByRef Bang As DataTable, _
            ByRef TonTai As Boolean _
        ) As Integer

        On Error GoTo ErrorHandler

        TonTai = False
        If Bang IsNot Nothing Then TonTai = Bang.Rows.Count > 0

ErrorHandler:
        If Err.Number Then
            KiemTraBang = Err.Number
            Err.Clear()
        End If
    End Function

    ''' <summary>
    ''' Creates a new table from the current one. The dialog repeats until the name is non-empty and
    ''' not already in CnVT's file (compared without case), or until it is cancelled, which returns
    ''' KhoatErr. The "new table" option copies only rows whose key equals MaSoKhongCo, and the
    ''' other option copies every row. The new name is added to cbVT with the current Chung flag,
    ''' Tinh.mdb gets a reference row for DinhMuc, PLVua and DonGia, and the new table is then
    ''' selected.
    ''' </summary>
    Private Function TaoBangGiaVatTuMoi() As Integer

        On Error GoTo ErrorHandler

        Dim List As frmTen
        Dim SQL As String
        Dim MauCheBan As String
        Dim DaCo As Boolean
        Dim i As Short
        Dim Bang As String
        Dim SQL_1 As OleDb.OleDbCommand
        Dim Cn As OleDb.OleDbConnection
        Dim BangMy() As String

        List = New frmTen
        List.Text = "Tạo bảng mới"
        List.LblDG.Text = "Tên bảng mới"
        List.OptBang.Text = "Tạo bảng mới"
        List.OptBangKT.Text = "Tạo bảng mới - kế thừa bảng giá hiện hành"

        Do
            DaCo = False
            KQ = List.ShowDialog()
            Bang = List.TxtDG.Text.Trim
            ' Any Tag other than "OK" after the dialog closes ends the method with KhoatErr.
            If List.Tag <> "OK" Then
                TaoBangGiaVatTuMoi = KhoatErr
                GoTo ErrorHandler
            End If
            If Bang <> String.Empty Then
                BangMy = cDataProcess.ListTablesInAccessFile(CnVT)
                For i = 0 To BangMy.GetUpperBound(0)
                    If BangMy(i).ToUpper = Bang.ToUpper Then
                        DaCo = True
                        KQ = MessageBox.Show( _
                                "Đã tồn tại bảng " & Bang & " trong tep " & TenTepVT & "." & vbCrLf & _
                                "Xin bạn hãy đặt tên khác.", _
                                "Cảnh báo !", _
                                MessageBoxButtons.OK, _
                                MessageBoxIcon.Exclamation _
                                )
                        Exit For
                    End If
                Next
                ' Tag is cleared so the next pass through the loop needs the dialog to set it
                ' again.
                List.Tag = Nothing
            Else
                DaCo = True
                List.Tag = Nothing
                KQ = MessageBox.Show( _
                        "Bạn chưa điền tên bảng mới cần tạo !", _
                        "Thông báo !", _
                        MessageBoxButtons.OK, _
                        MessageBoxIcon.Exclamation _
                        )
            End If
        Loop While DaCo
        '-------------------------------------------------------------------
        ' Bắt đầu tạo bảng từ
        '        - Bảng định mức nếu là Định mức
        '        - Sao chép bảng giá hiện hành.
        '------------------------------------------------------------------
        frmThat.Refresh()

        If TenBangVT <> String.Empty Then
            MauCheBan = TenBangVT
            '==========================================================================================
            ' TẠO BẢNG ĐỊNH MỨC VÀ ĐƠN GIÁ - BAO GỒM BẢNG GIÁ
            '==========================================================================================
            If LoaiCSDL = eLoaiCSDL.DinhMuc Then
                ' For DinhMuc the table is first created in the DinhMuc file from
                ' LayTenBangDinhMuc's table; the CVDM table below then gets the "CV" prefix.
                MauCheBan = LayTenBangDinhMuc()
                If List.OptBang.Checked Then
                    SQL = "Select * Into [" & Bang & _
                        "] From [" & MauCheBan & "] Where " & _
                        IDFieldName & " = " & MaSoKhongCo
                Else
                    SQL = "Select * Into [" & Bang & "] From [" & MauCheBan & "]"
                End If

                ' Thiết lập câu lệnh tạo bảng Công việc định mức.
                Cn = LayCnDinhMuc()
                SQL_1 = New OleDb.OleDbCommand(SQL, Cn)
                KQ = SQL_1.ExecuteNonQuery()
                Bang = "CV" & Bang
                Cn = Nothing
            End If
            '================================================================================
            ' TẠO BẢNG VẬT LIỆU - HOẶC BẢNG ĐƠN GIÁ
            '================================================================================
            If List.OptBang.Checked Then
                SQL = "Select * Into [" & Bang & _
                        "] From [" & TenBangVT & "] Where " & _
                        IDFieldName & " = " & MaSoKhongCo
            Else
                SQL = "Select * Into [" & Bang & "] From [" & TenBangVT & "]"
            End If
            SQL_1 = New OleDb.OleDbCommand(SQL, CnVT)
            KQ = SQL_1.ExecuteNonQuery()
            ' The "CV" prefix is removed again so the cbVT item matches the other names;
            ' XacDinhTenBangCVDM adds it back when the table loads.
            If LoaiCSDL = eLoaiCSDL.DinhMuc Then Bang = Bang.Substring("CV".Length)
            cbVT.Items.Add(Bang)
            i = cbVT.Items.Count - 1
            ReDim Preserve Chung(i)
            ' The copy was made in the same file as the selected table, so the new item inherits
            ' that table's shared flag.
            Chung(i) = Chung(cbVT.SelectedIndex)

            Select Case LoaiCSDL
                Case eLoaiCSDL.DinhMuc, eLoaiCSDL.PLVua, eLoaiCSDL.DonGia
                    ThemThamChieu(MauCheBan, Bang)
            End Select

            ' Selecting the item raises ComBoChange(False), which loads the new table into the
            ' grid.
            cbVT.SelectedIndex = i

            If List.OptBang.Checked Then
                XoaCacTextBox()
            End If
        Else
            TaoBangGiaVatTuMoi = KhoatErr
            KQ = MessageBox.Show( _
                    "Chưa có bảng hiện hành !", _
                    "Cảnh báo !", _
                    MessageBoxButtons.OK, _
                    MessageBoxIcon.Exclamation _
                    )
        End If

ErrorHandler:
        Bang = Nothing
        SQL = Nothing
        BangMy = Nothing
        SQL_1 = Nothing
        List.Close()
        List = Nothing
        If Err.Number <> 0 Then
            TaoBangGiaVatTuMoi = Err.Number
            ErrHdObject.Trap(Err.Number, Err.Description, "Dòng : " & CStr(Erl()) & ". Module : TaoBangGiaVatTuMoi")
            Err.Clear()
        End If
    End Function

    ''' <summary>
    ''' Shows the form as it stands, without reloading, and resets DaSuaDoi so the caller can tell
    ''' whether this showing saved anything.
    ''' </summary>
    Public Function ShowOnly() As Integer

        On Error GoTo ErrorHandler

        DaSuaDoi = False
        KQ = frmThat.ShowDialog()

ErrorHandler:
        If Err.Number <> 0 Then
            ShowOnly = Err.Number
            ErrHdObject.Trap(Err.Number, Err.Description, "Dòng : " & CStr(Erl()) & ". Module : clsVatLieu.ShowOnly")
            Err.Clear()
        End If
    End Function

    ''' <summary>
    ''' After a Yes answer, unbinds and empties the grid, clears the text boxes and filter, and
    ''' drops TenBangVT from CnVT's file; for DinhMuc it also drops the table of the same name
    ''' without the "CV" prefix from the DinhMuc file. The item is then removed, the flags after it
    ''' move down, and the first remaining table is selected.
    ''' </summary>
    Private Sub CmdXoaBangVT_Click( _
        ByVal sender As System.Object, _
        ByVal e As System.EventArgs _
    ) Handles CmdXoaBangVT.Click

        Dim TenVT As String
        Dim SoCot As Short

        On Error GoTo ErrorHandler

        TenVT = TenBangVT
        If LoaiCSDL = eLoaiCSDL.DinhMuc Then TenVT = LayTenBangDinhMuc()
        KQ = MessageBox.Show( _
                "Bạn có chắc chắn xoá toàn bộ bảng Vật tư " & Chr(34) & TenVT & Chr(34) & " không ?", _
                "Xác nhận ?", _
                MessageBoxButtons.YesNo, _
                MessageBoxIcon.Question _
            )
        If KQ = DialogResult.Yes Then
            grdVT.Enabled = False

            ' Sau đó là xử lý
            shVT.DataSource = Nothing
            shVT.Rows.Count = 0
            BangVT = Nothing

            ' Xóa Textbox
            Call XoaCacTextBox()
            txtLocTheoCot.Text = String.Empty

            ' Lets the emptied grid repaint before the table is dropped.
            System.Windows.Forms.Application.DoEvents()

            cDataProcess.DeleteTableInAccessFile(CnVT, TenBangVT)
            If LoaiCSDL = eLoaiCSDL.DinhMuc Then
                Dim Cn As OleDb.OleDbConnection
                Cn = LayCnDinhMuc()
                cDataProcess.DeleteTableInAccessFile(Cn, TenVT)
                Cn = Nothing
            End If
            SoCot = cbVT.SelectedIndex
            ' Mono raises SelectedIndexChanged (index -1) on the removal, which must not load a table.
            DangTinhToan = True
            cbVT.Items.RemoveAt(SoCot)
            DangTinhToan = False
            ' Chung stays in step with the items, and the editor goes on with the first remaining table.
            Array.Copy(Chung, SoCot + 1, Chung, SoCot, cbVT.Items.Count - SoCot)
            If cbVT.Items.Count > 0 Then cbVT.SelectedIndex = 0
        End If

ErrorHandler:
        TenVT = Nothing
        grdVT.Enabled = True
        ErrHdObject.Trap(Err.Number, Err.Description, "Dòng : " & CStr(Erl()) & ". Module : CmdXoaBangVT_Click")
        Err.Clear()
    End Sub

    ''' <summary>
    ''' Selects the province named by pTinhHT (compared without case) and takes its folder from
    ''' TinhTag. With no name set, the first province and folder are used. A name with no match
    ''' leaves the selection made by NapCacThanhPho and leaves ThuMuc unchanged.
    ''' </summary>
    Friend Function XacDinhTinh() As Integer

        On Error GoTo ErrorHandler

        Dim i As Short

        If TinhHTNgoai <> String.Empty Then
            For i = 0 To cbTinh.Items.Count - 1
                If cbTinh.Items(i).ToString.ToUpper = TinhHTNgoai.ToUpper Then
                    cbTinh.SelectedIndex = i
                    If TongTinh < 0 Then
                        ' Ở đây mã tinh giống với tên tỉnh
                    Else
                        ThuMuc = TinhTag(i)
                    End If
                    Exit For
                End If
            Next
        Else
            cbTinh.SelectedIndex = 0
            ThuMuc = TinhTag(0)
        End If

ErrorHandler:
        If Err.Number Then
            XacDinhTinh = Err.Number
            ErrHdObject.Trap(Err.Number, Err.Description, "Dòng : " & CStr(Erl()) & ". Module : ClsVatLieu.XacDinhTinh")
            Err.Clear()
        End If
    End Function

    ''' <summary>
    ''' Selects the table named by pBangVTHT (compared without case), or the first table when no
    ''' name is set, and copies the combo text into TenBangVT, adding the "CV" prefix for DinhMuc.
    ''' </summary>
    Private Function XacDinhBang() As Integer

        On Error GoTo ErrorHandler

        Dim i As Short

        If BangVTHTNgoai <> String.Empty Then
            For i = 0 To cbVT.Items.Count - 1
                If cbVT.Items(i).ToString.ToUpper = BangVTHTNgoai.ToUpper Then
                    cbVT.SelectedIndex = i
                    Exit For
                End If
            Next
        Else
            cbVT.SelectedIndex = 0
        End If
        TenBangVT = cbVT.Text
        If LoaiCSDL = eLoaiCSDL.DinhMuc Then XacDinhTenBangCVDM()

ErrorHandler:
        If Err.Number Then
            XacDinhBang = Err.Number
            ErrHdObject.Trap(Err.Number, Err.Description, "Dòng : " & CStr(Erl()) & ". Module : ClsVatLieu. XacDinhBang")
            Err.Clear()
        End If
    End Function

    ''' <summary>
    ''' While the filter box has focus, Enter must run the filter through txtLocTheoCot_KeyDown
    ''' rather than the choose button, so the accept button is removed and put back on leaving.
    ''' </summary>
    Private Sub txtLocTheoCot_GotFocus( _
            ByVal sender As Object, _
            ByVal e As System.EventArgs _
        ) Handles txtLocTheoCot.GotFocus

        If CmdChon.Visible Then frmThat.AcceptButton = Nothing
    End Sub

    Private Sub txtLocTheoCot_LostFocus( _
            ByVal sender As Object, _
            ByVal e As System.EventArgs _
        ) Handles txtLocTheoCot.LostFocus

        If CmdChon.Visible Then frmThat.AcceptButton = CmdChon
    End Sub

    ''' <summary>
    ''' Enter stores the text in the filter history and then filters.
    ''' </summary>
    Private Sub txtLocTheoCot_KeyDown( _
            ByVal sender As Object, _
            ByVal e As System.Windows.Forms.KeyEventArgs _
            ) Handles txtLocTheoCot.KeyDown

        If e.KeyCode = Keys.Enter Then
            ThemTuDaLoc()
            LocTheoCot(True)
        End If
    End Sub

    ''' <summary>
    ''' Filters the grid on one column with a Like query. The column is CotCanLoc if it is set (it
    ''' is reset after use), otherwise the active column. Single quotes are removed, and text in the
    ''' code column is upper-cased. Comma-separated terms are joined with And when chkTuTrongTu is
    ''' checked, else Or. For example, "ab, cd" on column 1 with Or gives "Where ([TenVT] Like
    ''' '%ab%' Or [TenVT] Like '%cd%') Order By [MSVT]".
    ''' </summary>
    Friend Overridable Sub LocTheoCot( _
            ByRef NhayDong As Boolean _
        )

        On Error GoTo ErrorHandler

        Dim strKey As String
        Dim Mang() As String
        Dim strSQL As String
        Dim Cot As Short
        Dim TamCot As Short
        Dim j As Short
        Dim Tong As Short
        Dim PhamVi As String

        LayDoRongCot()

        strKey = txtLocTheoCot.Text.Trim
        TamCot = CotCanLoc
        If CotCanLoc = -1 Then
            Cot = shVT.ActiveColumnIndex
        Else
            Cot = CotCanLoc
            CotCanLoc = -1
        End If

        Select Case LoaiCSDL
            Case eLoaiCSDL.DonGia, eLoaiCSDL.DinhMuc
                Dim FlagThayDau As Boolean
                FlagThayDau = False
                ' Code-type columns (0 and 1 for DonGia, 0 for DinhMuc) have the listed characters
                ' replaced by the letter pairs shown before clsDonGia.ThemDauChamVaoMaSo adjusts
                ' the key, and the adjusted key is shown back in the box.
                If LoaiCSDL = eLoaiCSDL.DonGia Then
                    If Cot = 0 OrElse Cot = 1 Then
                        FlagThayDau = True
                    End If
                Else
                    If Cot = 0 Then
                        FlagThayDau = True
                    End If
                End If
                If FlagThayDau Then
                    strKey = Replace(strKey, ChrW(&HB5), "AF")
                    strKey = Replace(strKey, ChrW(&HE0), "AF")
                    strKey = Replace(strKey, ChrW(&HC0), "AF")
                    strKey = Replace(strKey, ChrW(&HA9), "AA")
                    strKey = Replace(strKey, ChrW(&HA2), "AA")
                    strKey = Replace(strKey, ChrW(&HE2), "AA")
                    strKey = Replace(strKey, ChrW(&HC2), "AA")
                    clsDonGia.ThemDauChamVaoMaSo(strKey)
                    txtLocTheoCot.Text = strKey
                End If
        End Select

        If strKey <> String.Empty AndAlso _
            Cot > -1 AndAlso Cot <= TongField Then
            CotVuaLoc = Cot
            strKey = strKey.Replace("'", String.Empty)
            If Cot = 0 Then strKey = strKey.ToUpper
            txtLocTheoCot.Text = strKey
            '---------------------------------------------------
            Mang = Split(strKey, ",")
            Tong = Mang.GetUpperBound(0)
            strSQL = SQLChuan & " From [" & TenBangVT & "] Where ("

            ' IIf returns Object; the result becomes the "And" or "Or" text between the terms.
            PhamVi = IIf(chkTuTrongTu.Checked, "And", "Or")
            For j = 0 To Tong
                If j < Tong Then
                    strSQL &= "[" & FieldName(Cot) & "] Like '%" & Mang(j).Trim & "%' " & PhamVi & " "
                Else
                    strSQL &= "[" & FieldName(Cot) & "] Like '%" & Mang(j).Trim & "%') " & _
                            "Order By [" & IDFieldName & "]"
                End If
            Next
            KQ = GanDataTableChoSheet(strSQL, NhayDong, False)
            ' An empty result restores the column saved at the start, so the next try targets the
            ' same column.
            If shVT.RowCount = 0 Then CotCanLoc = TamCot
        End If


ErrorHandler:
        strKey = Nothing
        Mang = Nothing
        strSQL = Nothing
        PhamVi = Nothing

        If Err.Number Then
            ErrHdObject.Trap(Err.Number, Err.Description, "Dòng : " & CStr(Erl()) & ". Module : LocTheoCot")
            Err.Clear()
        End If
    End Sub

    ''' <summary>
    ''' Builds VatTuChon from the grid. With the check column, the first pass takes every checked
    ''' row; if none is checked, a second pass takes the active row only. Without it, only the
    ''' active row is taken. The price fills DgGoc and DgTB, and DgSauVAT is DgTB times 1.1, so 200
    ''' gives 220. Column 4 is read as MaChuan for NhanCong and VatLieu, and as CuocVC for May,
    ''' which takes MaChuan from column 5 when it exists.
    ''' </summary>
    Protected Friend Sub ChonMucHienHanh()

        Dim i As Integer
        Dim n As Integer
        Dim m As Short
        Dim AutoCheck As Boolean
        Dim ChiSoCol As Byte
        Dim j As Boolean
        Dim DungDau As Integer
        Dim DungCuoi As Integer
        Dim HaoPhiTmp As cHaoPhiDinhMuc


        On Error GoTo ErrorHandler

        TongVatTuChon = -1
        VatTuChon = Nothing
        n = shVT.RowCount - 1
        If n < 0 Then Exit Sub

        ' Upper index of Txt, 4 here; the m >= checks read only the columns that this catalog has.
        m = Txt.Length - 1
        If CoCotChon Then
            DungDau = 0
            DungCuoi = n
            ChiSoCol = TongField + 1
            AutoCheck = False
            j = True
        Else
            DungDau = shVT.ActiveRowIndex
            DungCuoi = DungDau
            AutoCheck = True
            j = False
        End If

        Do
            For i = DungDau To DungCuoi
                If j AndAlso shVT.Cells(i, ChiSoCol).Value = False Then Continue For
                HaoPhiTmp = New cHaoPhiDinhMuc()
                ' Lưu Vật tư chọn vào mảng
                TongVatTuChon += 1
                ReDim Preserve VatTuChon(TongVatTuChon)
                VatTuChon(TongVatTuChon) = HaoPhiTmp

                HaoPhiTmp.MaSo = shVT.Cells(i, 0).Text.Trim
                If m >= 1 Then HaoPhiTmp.TenVatTu = shVT.Cells(i, 1).Text.Trim
                If m >= 2 Then HaoPhiTmp.DonVi = shVT.Cells(i, 2).Text.Trim
                If m >= 3 Then
                    ' Tránh trường hợp giá trị Giá vật tư bằng Null.
                    HaoPhiTmp.DgGoc = CDbl(shVT.Cells(i, 3).Value)
                    HaoPhiTmp.DgTB = HaoPhiTmp.DgGoc
                    HaoPhiTmp.DgSauVAT = HaoPhiTmp.DgTB * 1.1
                End If
                If m >= 4 Then
                    Select Case LoaiCSDL
                        Case eLoaiCSDL.NhanCong, _
                                eLoaiCSDL.VatLieu
                            HaoPhiTmp.CuocVC = 0
                            HaoPhiTmp.MaChuan = shVT.Cells(i, 4).Text.Trim
                        Case eLoaiCSDL.May
                            HaoPhiTmp.CuocVC = CDbl(shVT.Cells(i, 4).Value)
                            If m >= 5 Then HaoPhiTmp.MaChuan = shVT.Cells(i, 5).Text.Trim
                    End Select
                End If
            Next i
            ' After the first pass AutoCheck becomes True, so the loop can make at most one
            ' fallback pass, and only when the check column gave nothing.
            If AutoCheck Then Exit Do
            AutoCheck = True
            If TongVatTuChon <> -1 Then Exit Do
            DungDau = shVT.ActiveRowIndex
            DungCuoi = DungDau
            j = False
        Loop

ErrorHandler:
        HaoPhiTmp = Nothing
        If Err.Number <> 0 Then
            ErrHdObject.Trap(Err.Number, Err.Description, "Dòng : " & CStr(Erl()) & ". Module : ClsVatLieu.ChonMucHienHanh")
            Err.Clear()
        End If
    End Sub

    ''' <summary>
    ''' Collects the chosen rows and hides the form, so the ShowDialog call in NhapSua or ShowOnly
    ''' returns and the caller can read VatTuChon.
    ''' </summary>
    Private Sub CmdChon_Click( _
            ByVal sender As System.Object, _
            ByVal e As System.EventArgs _
        ) Handles CmdChon.Click

        On Error GoTo ErrorHandler
        ChonMucHienHanh()
        frmThat.Hide()

ErrorHandler:
        If Err.Number <> 0 Then
            ErrHdObject.Trap(Err.Number, Err.Description, "Dòng : " & CStr(Erl()) & ". Module : ClsVatLieu.CmdChon_Click")
            Err.Clear()
        End If
    End Sub

    Private Sub CmdDong_Click( _
        ByVal sender As System.Object, _
        ByVal e As System.EventArgs _
    ) Handles CmdDong.Click

        frmThat.Hide()
    End Sub

    ''' <summary>
    ''' Turns the editor into a picker: the choose button shows, Enter chooses and Esc hides. For
    ''' NhanCong, May and VatLieu, CoCotChon makes the next GanDataTableChoSheet add the check
    ''' column.
    ''' </summary>
    Public Sub HienThiNutChon()
        CmdChon.Visible = True
        Select Case LoaiCSDL
            Case eLoaiCSDL.NhanCong, _
                    eLoaiCSDL.May, _
                    eLoaiCSDL.VatLieu
                Me.CoCotChon = True
        End Select
        frmThat.AcceptButton = CmdChon
        frmThat.CancelButton = CmdDong
    End Sub

    Friend Function KiemTraDaCoBanGhi_Xoa_9999(ByRef MaSo As String) As Boolean

    End Function

    ''' <summary>
    ''' Returns True when TenBangVT already holds a row whose key equals GiaTriKiemTra; quotes are
    ''' doubled and only one row is read.
    ''' </summary>
    Friend Overridable Function KiemTraDaCoBanGhi(ByRef GiaTriKiemTra As String) As Boolean

        Dim SQL As String
        Dim DocDuoc As OleDb.OleDbDataReader

        SQL = "Select Top 1 [" & IDFieldName & "] From [" & _
                TenBangVT & "] Where [" & IDFieldName & _
                "] = '" & Replace(GiaTriKiemTra, "'", "''") & "'"

        KQ = cDataProcess.CreateReadOnlyTable(TenTepVT, DocDuoc, CnVT, SQL, False)
        KiemTraDaCoBanGhi = DocDuoc.HasRows
        SQL = Nothing
        cDataProcess.CloseTable(DocDuoc, True)
    End Function

    ''' <summary>
    ''' Binds BangVT to the grid. ReSize is sized to the new row count with all flags False before
    ''' DinhDang runs, since rebinding drops the fitted row heights and DinhDang calls
    ''' TuDongCoGianDong, which indexes ReSize.
    ''' </summary>
    Friend Sub GanBangVTLenLuoi()
        ' Binding the sheet replaces its rows with BangVT's, so the grid rows and DataRows share
        ' indices from here on.
        shVT.DataSource = BangVT
        If shVT.Rows.Count > 0 Then
            ReDim ReSize(shVT.Rows.Count - 1)
        Else
            ReSize = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Rebinds the grid to a new query. The grid and BangVT are emptied first, BangVT is built
    ''' again from SQL with Fields, Adapter and CnVT, and then the check column, formatting and row
    ''' heights are applied. With NhayDong, the first row becomes active (and the first column too
    ''' with NhayCot) and is copied into the text boxes; DinhMuc and PLVua then reload the related
    ''' work items.
    ''' </summary>
    Friend Function GanDataTableChoSheet( _
            ByRef SQL As String, _
            ByRef NhayDong As Boolean, _
            ByRef NhayCot As Boolean _
        ) As Integer

        On Error GoTo ErrorHandler

        shVT.DataSource = Nothing
        shVT.Rows.Count = 0
        BangVT = Nothing

        BangVT = cDataProcess.CreateEditableTable( _
                            SQL, TenBangVT, TenTepVT, Fields, _
                            Adapter, CnVT, _
                            IDFieldName, False)

        GanBangVTLenLuoi()

        If CoCotChon Then
            Select Case LoaiCSDL
                Case eLoaiCSDL.NhanCong, eLoaiCSDL.May, eLoaiCSDL.VatLieu
                    ThemCotChon()
            End Select
        End If

        DinhDang()

        If NhayDong AndAlso shVT.Rows.Count > 0 Then
            shVT.ActiveRowIndex = 0
            If NhayCot Then shVT.ActiveColumnIndex = 0
            HienVatTuTuSheetLenTxt(shVT.ActiveRowIndex)

            Select Case LoaiCSDL
                Case eLoaiCSDL.DinhMuc, eLoaiCSDL.PLVua
                    TraDinhMuc()
            End Select
        End If
        If grdVT.Enabled And grdVT.Visible Then KQ = grdVT.Focus()

ErrorHandler:
        If Err.Number <> 0 Then
            ErrHdObject.Trap(Err.Number, Err.Description, "Dòng : " & CStr(Erl()) & ". Module : clsVatLieu.GanDataTableChoSheet")
            Err.Clear()
        End If
    End Function

    ''' <summary>
    ''' Empties every text box, including the standard-code box at index 4.
    ''' </summary>
    Private Sub XoaCacTextBox()
        Dim Cot As Short
        If Txt IsNot Nothing Then
            For Cot = 0 To Txt.GetUpperBound(0)
                Txt(Cot).Text = String.Empty
            Next
        End If
    End Sub

    ''' <summary>
    ''' Formats the bound sheet; it does nothing when the sheet is empty. Widths are restored, code
    ''' and unit are centred, and the first three columns get wrapping text. The price column gets
    ''' the number type, except for DonGia, where columns 3 and 4 are text and columns 5 onward are
    ''' numbers. NhanCong and VatLieu show column 4 as centred text. ThamChieu keeps only the
    ''' widths, and row heights are fitted last.
    ''' </summary>
    Friend Overridable Sub DinhDang()

        If shVT.Rows.Count = 0 Then Exit Sub
        TraVeDoRongCot()

        If LoaiCSDL <> eLoaiCSDL.ThamChieu Then
            shVT.Columns(0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
            shVT.Columns(2).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
            shVT.Cells(0, 0, shVT.Rows.Count - 1, 2).CellType = TextCellType

            If TongField >= 3 AndAlso shVT.Columns.Count >= 4 Then
                If LoaiCSDL <> eLoaiCSDL.DonGia Then
                    shVT.Cells(0, 3, shVT.Rows.Count - 1, 3).CellType = NcDonGia
                End If
            End If

            If LoaiCSDL = eLoaiCSDL.DonGia Then
                shVT.Cells(0, 3, shVT.Rows.Count - 1, 4).CellType = TextCellType
                shVT.Cells(0, 5, shVT.Rows.Count - 1, shVT.Columns.Count - 1).CellType = NcDonGia
            End If

            Select Case LoaiCSDL
                Case eLoaiCSDL.NhanCong, eLoaiCSDL.VatLieu
                    shVT.Cells(0, 4, shVT.Rows.Count - 1, 4).CellType = TextCellType
                    shVT.Cells(0, 4, shVT.Rows.Count - 1, 4).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
            End Select
        End If
        TuDongCoGianDong()
    End Sub

    ''' <summary>
    ''' Copies DataRow Dong of BangVT into the text boxes; a negative index does nothing. Number
    ''' boxes go through CDbl, which relies on the null-to-0 cleaning done when rows are saved.
    ''' </summary>
    Friend Overridable Sub HienVatTuTuSheetLenTxt(ByRef Dong As Integer)

        Dim j As Short
        Dim MuiTen As DataRow

        If Dong >= 0 Then
            MuiTen = BangVT.Rows(Dong)
            For j = 0 To Txt.GetUpperBound(0)
                If Txt(j).KieuDuLieu = clsNewTextBox.eKieuDuLieu.KieuText Then
                    Txt(j).Text = MuiTen(j).ToString
                Else
                    Txt(j).Number = CDbl(MuiTen(j))
                End If
            Next j
        End If
        MuiTen = Nothing
    End Sub

    ''' <summary>
    ''' Reverse of HienVatTuTuSheetLenTxt: writes the text boxes into the grid cells of row Dong,
    ''' for row indices of 0 or more.
    ''' </summary>
    Friend Overridable Sub HienVatTuTuTxtXuongSheet(ByRef Dong As Integer)
        Dim j As Short
        If Dong >= 0 Then
            For j = 0 To Txt.GetUpperBound(0)
                If Txt(j).KieuDuLieu = clsNewTextBox.eKieuDuLieu.KieuText Then
                    shVT.Cells(Dong, j).Value = Txt(j).Text
                Else
                    shVT.Cells(Dong, j).Value = Txt(j).Number
                End If
            Next j
        End If
    End Sub

    ''' <summary>
    ''' Sets the Vietnamese column titles. The price title is set only when the sheet has at least
    ''' four columns, and the "Mã chuẩn" title only for NhanCong and VatLieu.
    ''' </summary>
    Friend Overridable Sub GanTieuDeCot()

        shVT.Columns(0).Label = "Mã số"
        shVT.Columns(1).Label = "Tên vật tư"
        shVT.Columns(2).Label = "Đơn vị"
        If TongField >= 3 AndAlso shVT.Columns.Count >= 4 Then
            shVT.Columns(3).Label = "Đơn giá"
        End If
        Select Case LoaiCSDL
            Case eLoaiCSDL.NhanCong, eLoaiCSDL.VatLieu
                shVT.Columns(4).Label = "Mã chuẩn"
        End Select
    End Sub

    ''' <summary>
    ''' Finds, in Tinh.mdb, the row for ThuMuc whose LoaiCSDLSoSanh column equals the current table,
    ''' also matching TenDG when TenBangDonGia is set and this is not DonGia. It returns that row's
    ''' table name of kind LoaiCSDLXacDinh and its shared flag. The column index is the enum value
    ''' minus 1 in the fixed select list, e.g. VatLieu (7) reads column 6, TenGiaVL. Only the first
    ''' row is used; no row gives an empty name and False.
    ''' </summary>
    Friend Sub XacDinhTenBangTrongThamChieu( _
        ByRef LoaiCSDLSoSanh As eLoaiCSDL, _
        ByRef LoaiCSDLXacDinh As eLoaiCSDL, _
        ByRef TenBangXacDinh As String, _
        ByRef Chung As Boolean _
        )

        Dim SQL As String
        Dim Cn As OleDb.OleDbConnection
        Dim DuocDoc As OleDb.OleDbDataReader
        Dim TrongFile As String
        Dim BangCongViec As String
        Dim TenTruong As String
        TenTruong = XacDinhTenTruongThamChieu(LoaiCSDLSoSanh)
        BangCongViec = TenBangVT

        If LoaiCSDLSoSanh = eLoaiCSDL.DinhMuc Then
            ' Drops the two-character "CV" prefix, e.g. "CVABC" becomes "ABC", to match the names
            ' stored in Tinh.mdb.
            BangCongViec = BangCongViec.Substring("CV".Length, BangCongViec.Length - ("CV").Length)
        End If

        If TenBangDonGia IsNot Nothing AndAlso TenBangDonGia <> String.Empty AndAlso LoaiCSDL <> eLoaiCSDL.DonGia Then
            SQL = "Select TenDM, TenPLV, TenTDVT, TenGiaNC, TenGiaM, TdNhom, TenGiaVL, TenDG, sPath From Tinh Where ThuMuc = '" & _
                Replace(ThuMuc, "'", "''") & "' And " & TenTruong & _
                " = '" & Replace(BangCongViec, "'", "''") & "' And TenDG = '" & Replace(TenBangDonGia, "'", "''") & "'"
        Else
            SQL = "Select TenDM, TenPLV, TenTDVT, TenGiaNC, TenGiaM, TdNhom, TenGiaVL, TenDG, sPath From Tinh Where ThuMuc = '" & _
                Replace(ThuMuc, "'", "''") & "' And " & TenTruong & _
                " = '" & Replace(BangCongViec, "'", "''") & "'"
        End If
        TrongFile = DuongDan & "\Templates\Tinh.mdb"
        cDataProcess.CreateReadOnlyTable(TrongFile, DuocDoc, Cn, SQL, True)
        If DuocDoc.HasRows Then
            KQ = DuocDoc.Read
            TenBangXacDinh = DuocDoc(LoaiCSDLXacDinh - 1).ToString.Trim
            Chung = DungChung(DuocDoc("sPath"), LoaiCSDLXacDinh)
        Else
            TenBangXacDinh = String.Empty
            Chung = False
        End If

        SQL = Nothing
        TenTruong = Nothing
        TrongFile = Nothing
        BangCongViec = Nothing
        cDataProcess.CloseTable(DuocDoc, True)
        cDataProcess.CloseConnection(Cn, True)
    End Sub

    Private Sub XacDinhTenBangCVDM()
        TenBangVT = "CV" & TenBangVT
    End Sub

    ''' <summary>
    ''' Replaces the trailing "DinhMuc.mdb" (11 characters) with "CVDM.mdb" in the same folder, e.g.
    ''' "...\HN\DinhMuc.mdb" becomes "...\HN\CVDM.mdb". XacDinhTenTep gives a name with that ending
    ''' for DinhMuc.
    ''' </summary>
    Private Sub XacDinhTenTepCVDM()
        TenTepVT = TenTepVT.Substring(0, TenTepVT.Length - "DinhMuc.mdb".Length) & _
                    "CVDM.mdb"
    End Sub

    ''' <summary>
    ''' Maps a catalog kind to the Tinh.mdb column that names its tables; ThamChieu has no case and
    ''' returns Nothing.
    ''' </summary>
    Private Function XacDinhTenTruongThamChieu( _
                    ByRef LoaiCSDL As eLoaiCSDL _
                    ) As String

        Select Case LoaiCSDL
            Case eLoaiCSDL.DinhMuc
                XacDinhTenTruongThamChieu = "TenDM"
            Case eLoaiCSDL.PLVua
                XacDinhTenTruongThamChieu = "TenPLV"
            Case eLoaiCSDL.TDVT
                XacDinhTenTruongThamChieu = "TenTDVT"
            Case eLoaiCSDL.NhanCong
                XacDinhTenTruongThamChieu = "TenGiaNC"
            Case eLoaiCSDL.May
                XacDinhTenTruongThamChieu = "TenGiaM"
            Case eLoaiCSDL.TdNhom
                XacDinhTenTruongThamChieu = "TdNhom"
            Case eLoaiCSDL.VatLieu
                XacDinhTenTruongThamChieu = "TenGiaVL"
            Case eLoaiCSDL.DonGia
                XacDinhTenTruongThamChieu = "TenDG"
        End Select
    End Function

    ''' <summary>
    ''' Makes the first row whose code cell text equals MaSo exactly (case matters) active and
    ''' scrolls to it; with no match, the active row stays as it was.
    ''' </summary>
    Friend Sub NhayVeViTriCu(ByRef MaSo As String)
        Dim Dong As Integer
        For Dong = 0 To shVT.Rows.Count - 1
            If shVT.Cells(Dong, 0).Text = MaSo Then
                shVT.ActiveRowIndex = Dong
                grdVT.ShowActiveCell( _
                    FarPoint.Win.Spread.VerticalPosition.Nearest, _
                    FarPoint.Win.Spread.HorizontalPosition.Nearest _
                    )
                Exit For
            End If
        Next
    End Sub

    ''' <summary>
    ''' Toggling between all-terms and any-term matching reapplies a filter that is already in
    ''' place.
    ''' </summary>
    Private Sub chkTuTrongTu_CheckedChanged( _
        ByVal sender As System.Object, _
        ByVal e As System.EventArgs _
    ) Handles chkTuTrongTu.CheckedChanged
        If txtLocTheoCot.Text.Trim <> String.Empty Then LocTheoCot(True)
    End Sub

    ''' <summary>
    ''' Returns True when MaSo is among the TdVua codes. The codes are loaded once from
    ''' DuongDan\DinhMuc\DinhMuc\TdVua.mdb and then searched in memory with DataTable.Select, with
    ''' quotes doubled.
    ''' </summary>
    Friend Function LaVua(ByRef MaSo As String) As Boolean
        Dim Chuoi As String
        Dim TapTin As String
        Dim HangVu() As System.Data.DataRow
        Dim Sqlc As String

        LaVua = False
        If BangTdVua Is Nothing Then
            TapTin = DuongDan & "\DinhMuc\DinhMuc\TdVua.mdb"
            Sqlc = "Select MSVT From TdVua"
            BangTdVua = cDataProcess.CreateMoveAbleTable(TapTin, Sqlc)
            TapTin = Nothing
        End If

        ' Bắt đầu truy tìm mã số đó
        If BangTdVua.Rows.Count > 0 Then
            Chuoi = "MSVT = '" & Replace(MaSo, "'", "''") & "'"
            HangVu = BangTdVua.Select(Chuoi)
            If HangVu IsNot Nothing AndAlso HangVu.Length > 0 Then
                LaVua = True
            End If
        End If

        Chuoi = Nothing
        HangVu = Nothing
        Sqlc = Nothing
    End Function

    ''' <summary>
    ''' Copies the Tinh.mdb row that names TenBangCu in this ThuMuc (and TenBangDonGia when set),
    ''' puts TenBangMoi in the column for this catalog kind and inserts the copy. Only DonGia,
    ''' DinhMuc and PLVua set TruongTen, which matches the kinds TaoBangGiaVatTuMoi calls this for.
    ''' With no matching row, nothing is inserted.
    ''' </summary>
    Private Sub ThemThamChieu( _
                ByRef TenBangCu As String, _
                ByRef TenBangMoi As String _
            )

        Dim Tinh() As String
        Dim Cn As OleDb.OleDbConnection
        Dim Adapter As OleDb.OleDbDataAdapter
        Dim Dr As OleDb.OleDbDataReader
        Dim Bang As DataTable
        Dim FieldsNew() As cOleDbField
        Dim i As Short
        Dim Loai As String
        Dim BangNew As DataRow
        Dim ListBG(0) As System.Data.DataRow
        Dim SQL As String
        Dim TrongFile As String

        TrongFile = DuongDan & "\Templates\Tinh.mdb"
        Tinh = New String() _
            {"STT", "Loai", "TenDG", "TenDM", "TenGiaVL", "TenGiaNC", "TenLuongCB", "TenNhomNC", _
                 "TenGiaM", "TenPLV", "TenTDVT", "TdNhom", _
             "LoaiDinhMuc", "So_BH", "ThuMuc", "Ten_Tinh", "sPath", "Chon", "Status", _
                "LuongChung", "LuongVung", "LanPhuCap", "Dot", "LinkDG"}

        cDataProcess.CreateConnection(Cn, TrongFile)
        FieldsNew = cDataProcess.FindOleDbFields(Cn, "Tinh", Tinh)

        Dim TruongTen As String
        Select Case LoaiCSDL
            Case eLoaiCSDL.DonGia
                TruongTen = "TenDG"
            Case eLoaiCSDL.DinhMuc
                TruongTen = "TenDM"
            Case eLoaiCSDL.PLVua
                TruongTen = "TenPLV"
        End Select

        SQL = "Select STT, Loai, TenDG, TenDM, TenGiaVL, TenGiaNC, " & _
            "TenLuongCB, TenNhomNC, " & _
            "TenGiaM, TenPLV, TenTDVT, TdNhom, " & _
                            "LoaiDinhMuc, So_BH, ThuMuc, Ten_Tinh, sPath, Chon, Status, " & _
            "LuongChung, LuongVung, LanPhuCap, Dot, LinkDG, ID From Tinh Where " & TruongTen & _
            " = '" & Replace(TenBangCu, "'", "''") & "' And ThuMuc = '" & _
                Replace(ThuMuc, "'", "''") & "'"

        If TenBangDonGia IsNot Nothing AndAlso TenBangDonGia <> String.Empty Then
            SQL &= " And TenDG = '" & Replace(TenBangDonGia, "'", "''") & "'"
        End If
        KQ = cDataProcess.CreateReadOnlyTable(TrongFile, Dr, Cn, SQL, False)
        If Dr.HasRows Then
            KQ = Dr.Read
            ' This query only gives the editable table its schema and an adapter for the insert;
            ' the row it returns is not changed.
            SQL = "Select Top 1 STT, Loai, TenDG, TenDM, TenGiaVL, TenGiaNC, " & _
            "TenLuongCB, TenNhomNC, " & _
            "TenGiaM, TenPLV, TenTDVT, TdNhom, " & _
                            "LoaiDinhMuc, So_BH, ThuMuc, Ten_Tinh, sPath, Chon, Status, " & _
            "LuongChung, LuongVung, LanPhuCap, Dot, LinkDG, ID From Tinh"
            Bang = cDataProcess.CreateEditableTable( _
                                SQL, "Tinh", TrongFile, FieldsNew, _
                                Adapter, Cn, "ID", False _
                                )
            BangNew = Bang.NewRow
            ' Reader column i and table column i line up because both queries list the same
            ' columns in the same order. Nulls become False, empty text or 0 according to the
            ' column type.
            For i = 0 To Bang.Columns.Count - 2 ' Bỏ qua cột ID với DataType là Counter
                If Not Dr.IsDBNull(i) Then
                    BangNew(i) = Dr(i)
                Else
                    Loai = Bang.Columns(i).DataType.Name.ToUpper
                    Select Case Loai
                        Case "BOOLEAN"
                            BangNew(i) = False
                        Case "STRING"
                            BangNew(i) = String.Empty
                        Case Else
                            BangNew(i) = 0
                    End Select
                End If
            Next
            ' The reader is closed before the insert is sent through Adapter.
            cDataProcess.CloseTable(Dr, True)
            BangNew(TruongTen) = TenBangMoi
            Bang.Rows.Add(BangNew)
            ListBG(0) = BangNew
            KQ = Adapter.Update(ListBG)
        End If

        Loai = Nothing
        TruongTen = Nothing
        SQL = Nothing
        TrongFile = Nothing
        Tinh = Nothing
        FieldsNew = Nothing
        BangNew = Nothing
        ListBG = Nothing

        Bang = Nothing
        cDataProcess.CloseTable(Dr, True)
        Adapter = Nothing
        cDataProcess.CloseConnection(Cn, True)
    End Sub

    ''' <summary>
    ''' Fits the height of each visible row in the viewport that has not been fitted yet, to the
    ''' preferred height plus 2, and marks it in ReSize. The range is cut at the last row, e.g. a
    ''' viewport from 10 to 30 over 21 rows fits rows 10 to 20. ReSize must have an entry for every
    ''' row.
    ''' </summary>
    Friend Sub TuDongCoGianDong()

        Dim RowMin As Integer
        Dim RowMax As Integer
        Dim iRow As Integer
        Dim N As Integer

        N = shVT.Rows.Count - 1
        If N < 0 Then Exit Sub

        RowMin = grdVT.GetViewportTopRow(0)
        RowMax = grdVT.GetViewportBottomRow(0)
        If RowMax > N Then RowMax = N
        For iRow = RowMin To RowMax
            If ReSize(iRow) = False AndAlso shVT.Rows(iRow).Visible Then
                ReSize(iRow) = True
                shVT.Rows(iRow).Height = shVT.GetPreferredRowHeight(iRow, True, False) + 2
            End If
        Next iRow
    End Sub

    ''' <summary>
    ''' Creates the search form once and reuses it, points it at the grid, titles it by catalog kind
    ''' and runs it. If it reports changes, every modified row is saved through
    ''' CapNhatSauKhiThayDoi.
    ''' </summary>
    Private Sub TimKiem()

        If TimKiemObj Is Nothing Then
            TimKiemObj = New TimCongTac.frmTimCongTac
        End If

        With TimKiemObj
            .grdCT = grdVT
            .CotSTT = -1
            Select Case LoaiCSDL
                Case eLoaiCSDL.TDVT
                    .Text = "Tìm kiếm Vật tư"
                Case eLoaiCSDL.VatLieu
                    .Text = "Tìm kiếm Vật liệu"
                Case eLoaiCSDL.NhanCong
                    .Text = "Tìm kiếm Nhân công"
                Case eLoaiCSDL.May
                    .Text = "Tìm kiếm Máy thi công"
                Case eLoaiCSDL.PLVua
                    .Text = "Tìm kiếm PL vữa"
                Case eLoaiCSDL.DinhMuc, eLoaiCSDL.DonGia
                    .Text = "Tìm kiếm Công tác"
                Case Else
                    .Text = "Tìm kiếm"
            End Select
            .TimCongTac(True, True)
            If TimKiemObj.ThayDoi Then
                CapNhatSauKhiThayDoi()
            End If
        End With
    End Sub

    ''' <summary>
    ''' Adds the current filter text to the history combo unless the same text, compared exactly, is
    ''' already there; blank text is ignored.
    ''' </summary>
    Private Sub ThemTuDaLoc()
        Dim j As Short
        Dim strKey As String

        strKey = txtLocTheoCot.Text
        If strKey.Trim <> String.Empty Then
            ThemCbDsTuLoc()
            Dim N As Short = cbDsTuLoc.Items.Count - 1
            For j = 0 To N
                If strKey = cbDsTuLoc.Items(j).ToString Then Exit For
            Next
            If j > N Then
                KQ = cbDsTuLoc.Items.Add(strKey)
            End If
        End If
        strKey = Nothing
    End Sub

    ''' <summary>
    ''' Creates the history combo the first time: 50 pixels are taken from the right of the filter
    ''' box, the font size is set, the colours match cbTinh and the combo is added to the form.
    ''' Because it is declared WithEvents, choosing an item filters again.
    ''' </summary>
    Private Sub ThemCbDsTuLoc()
        If cbDsTuLoc Is Nothing Then
            cbDsTuLoc = New ComboBox
            With cbDsTuLoc
                .Width = 50
                txtLocTheoCot.Width -= .Width
                .Left = txtLocTheoCot.Left + txtLocTheoCot.Width
                .Top = txtLocTheoCot.Top
                .Height = txtLocTheoCot.Height
                txtLocTheoCot.Font = New Drawing.Font(txtLocTheoCot.Font.Name, 9)
                .DropDownWidth = 300
                .BackColor = cbTinh.BackColor
                .ForeColor = cbTinh.ForeColor
            End With
            frmThat.Controls.Add(cbDsTuLoc)
        End If
    End Sub

    Private Sub cbDsTuLoc_SelectedIndexChanged( _
        ByVal sender As System.Object, _
        ByVal e As System.EventArgs _
        ) Handles cbDsTuLoc.SelectedIndexChanged

        txtLocTheoCot.Text = cbDsTuLoc.Text
        LocTheoCot(True)
    End Sub

    ''' <summary>
    ''' Opens the standard-code picker with the text box's current value and writes the picked code
    ''' back only when a choice was made; the picker is freed afterwards.
    ''' </summary>
    Friend Shared Sub ThayMaChuan( _
                ByRef LoaiVT As clsDinhMuc.eLoaiVT, _
                ByRef DuongDan As String, _
                ByRef TextBox As System.Windows.Forms.TextBox _
            )

        Dim MaChuanObj As cChonMaChuan
        MaChuanObj = New cChonMaChuan()
        With MaChuanObj
            .DuongDan = DuongDan
            .LoaiVT = LoaiVT
            .MaChuan = TextBox.Text.Trim
            .ChonMaChuan()
            If .Chon Then
                TextBox.Text = .MaChuan
            End If
        End With
        MaChuanObj.Destructor()
        MaChuanObj = Nothing
    End Sub

    ''' <summary>
    ''' Clears the values in the selected block and saves the affected rows. For example, rows 2 to
    ''' 4 and columns 1 to 3 clear three rows by three columns, then save rows 2 to 4, where nulls
    ''' become empty text or 0.
    ''' </summary>
    Private Sub DeleteContains()

        Dim iCot As Short
        Dim Hang As Integer

        Dim Dong1 As Integer
        Dim Dong2 As Integer

        Dim iCotCuoi As Short
        Dim iCotDau As Short

        Dim TongHang As Integer
        Dim TongCot As Short

        XacDinhVungChon(shVT, Dong1, Dong2, iCotDau, iCotCuoi)

        If Dong1 > -1 AndAlso Dong2 > -1 Then
            TongHang = Dong2 - Dong1 + 1
            TongCot = iCotCuoi - iCotDau + 1

            shVT.ClearRange(Dong1, iCotDau, TongHang, TongCot, True)
            CapNhatSauKhiThayDoi(Dong1, Dong2)
        End If
    End Sub

    ''' <summary>
    ''' Adds a centred check-box column "Chọn" at index TongField + 1, which is index 5 here;
    ''' TraVeDoRongCot and ChonMucHienHanh use that same index.
    ''' </summary>
    Private Sub ThemCotChon()
        Dim CotObj As FarPoint.Win.Spread.Column
        Dim ChiSo As Byte

        With shVT
            .ColumnCount += 1
            ChiSo = TongField + 1
            CotObj = shVT.Columns(ChiSo)
            With CotObj
                .Label = "Chọn"
                .HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
                .VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
                .CellType = New FarPoint.Win.Spread.CellType.CheckBoxCellType()
            End With
        End With
        CotObj = Nothing
    End Sub

End Class
