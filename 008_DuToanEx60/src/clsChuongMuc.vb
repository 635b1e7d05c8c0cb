''' <summary>
''' Runs a modal editor for chapter or section records in a group dictionary table. It lists the
''' records in a spreadsheet grid and edits each one's code, name and two rich-text notes. Setting
''' pAppPath builds the form and wires its controls, so DsFonts must be assigned before it, and Loai
''' after it, since the Loai setter retitles the form. NhapSuaChuongMuc then loads the rows and
''' shows the dialog. BangTDN is filled from the database and bound to the grid, and add, edit and
''' delete change both that table and the database through CnTDN, so grid row n stays BangTDN row n.
''' Closing the window only hides it until Destructor lets it unload.
''' </summary>
Public Class clsChuongMuc
    ''' <summary>
    ''' Holds the return code of the last call made inside the class; it is overwritten constantly
    ''' and only read where a dialog answer is checked.
    ''' </summary>
    Private KQ As Integer
    ''' <summary>
    ''' While False, the FormClosing handler cancels the close and hides the form instead, so the
    ''' same form object can be shown again; Destructor sets it True before closing.
    ''' </summary>
    Private ChoPhepUnload As Boolean
    Private DuongDan, ErrFileName As String
    ''' <summary>
    ''' Set True only after NapTuDienNhom finishes without error; the add, edit and delete handlers
    ''' do nothing while it is False.
    ''' </summary>
    Private DaNapTDN As Boolean
    ''' <summary>
    ''' Returned by the load and add/edit routines when input or state checks fail, as distinct from
    ''' 0 for success and runtime error numbers.
    ''' </summary>
    Private Const KhoatErr As Integer = 9999
    Private ErrHdObject As New velvaDor.cErrHandler
    ''' <summary>
    ''' Bound to the grid as its data source, so its row order is the grid's row order and row
    ''' indexes from the sheet are used directly on it.
    ''' </summary>
    Private BangTDN As DataTable
    ''' <summary>
    ''' Supplied by the caller; commands here run on it without opening it, so it must already be
    ''' open before loading or saving.
    ''' </summary>
    Friend CnTDN As OleDb.OleDbConnection
    Private pDetailFontName, pHeaderFontName As String
    Private pDetailFontSize, pHeaderFontSize, pTableWidth As Integer
    Private LanDauDinhDangBang As Boolean
    Private SelText As String
    ''' <summary>
    ''' Font names for the font combo box; NapFont reads it during construction, so it must be set
    ''' before pAppPath.
    ''' </summary>
    Public DsFonts As ComboBox.ObjectCollection
    Private shTDN As FarPoint.Win.Spread.SheetView
    ''' <summary>
    ''' Applied with TextCellType to the code and name columns of every loaded row in NapTuDienNhom.
    ''' </summary>
    Friend grdFont As System.Drawing.Font
    Friend TextCellType As FarPoint.Win.Spread.CellType.TextCellType
    ''' <summary>
    ''' Used to check whether a code already exists before a new record is inserted.
    ''' </summary>
    Friend TuDienNhom As clsTuDienNhom
    Private WithEvents FrmChuongMuc As frmCM
    Private WithEvents CmdThem, CmdXoa, CmdSua, CmdBold, CmdItalic, cmdUnderline As System.Windows.Forms.Button
    Private txtMa, txtTen As TextBox
    Private WithEvents TxtQD, TxtGC As RichTextBox
    Private WithEvents GrdCM As FarPoint.Win.Spread.FpSpread
    Private LblMa, LblTen As Label
    Private WithEvents CmdDong As Button
    Private WithEvents CbFont As ComboBox
    Private WithEvents txtSize As TextBox

#Region "Mac Dinh"
#Region "Font Chu"
    ''' <summary>
    ''' Restores regular style on both rich-text boxes while keeping their family and size, for the
    ''' box font and for the current selection font, so text typed next starts plain; called just
    ''' before the dialog is shown.
    ''' </summary>
    Private Sub DinhDangMacDinh()
        Dim FontChu As Font

        FontChu = New Font(TxtQD.Font, FontStyle.Regular)
        TxtQD.Font = FontChu
        TxtQD.SelectionFont = FontChu

        FontChu = New Font(TxtGC.Font, FontStyle.Regular)
        TxtGC.Font = FontChu
        TxtGC.SelectionFont = FontChu

        FontChu = Nothing
    End Sub
#End Region
#End Region
#Region "Properties"
    Public WriteOnly Property pAppPath As String
        Set(ByVal Value As String)
            ' Trims the path and drops one trailing backslash, e.g. "C:\App\" becomes "C:\App";
            ' assigning the path then builds the form, so this setter doubles as the initializer.
            DuongDan = Value.Trim
            If DuongDan.Substring(DuongDan.Length - 1, 1) = "\" Then DuongDan = DuongDan.Substring(0, DuongDan.Length - 1)
            KQ = Constructor()
        End Set
    End Property
    Public WriteOnly Property pErrFileName() As String
        Set(ByVal Value As String)
            ErrFileName = Value
            ErrHdObject.pFileName = ErrFileName
        End Set
    End Property
    Private pTenTepTDN, pTenBangTDN As String
    Private pLoai As clsTuDienNhom.eChungLoai
    Private pMaChuong As String
    Public Property TenTepTDN() As String
        Get
            Return pTenTepTDN
        End Get
        Set(ByVal Value As String)
            pTenTepTDN = Value.Trim
        End Set
    End Property
    Public Property TenBangTDN() As String
        Get
            Return pTenBangTDN
        End Get
        Set(ByVal Value As String)
            pTenBangTDN = Value.Trim
        End Set
    End Property
    Friend Property Loai() As clsTuDienNhom.eChungLoai
        Get
            Return pLoai
        End Get
        Set(ByVal Value As clsTuDienNhom.eChungLoai)
            pLoai = Value

            ' The setter writes to the form and its labels, so it needs the form created by
            ' Constructor and must be assigned after pAppPath; values other than chapter or
            ' section leave the captions unchanged.
            If pLoai = clsTuDienNhom.eChungLoai.Chuong Then
                FrmChuongMuc.Text = "Thêm sửa chương"
                LblMa.Text = "Mã chương"
                LblTen.Text = "Tên chương"
            ElseIf pLoai = clsTuDienNhom.eChungLoai.Muc Then
                FrmChuongMuc.Text = "Thêm sửa mục"
                LblMa.Text = "Mã mục"
                LblTen.Text = "Tên mục"
            End If
        End Set
    End Property
    ''' <summary>
    ''' Parent chapter code; when editing sections it filters the loaded rows and is stored in the
    ''' MaChuong column of new or edited section records.
    ''' </summary>
    Friend Property MaChuong() As String
        Get
            Return pMaChuong
        End Get
        Set(ByVal Value As String)
            pMaChuong = Value.Trim
        End Set
    End Property
    Public Property HeaderFontName() As String
        Get
            Return Me.pHeaderFontName
        End Get
        Set(ByVal Value As String)
            Me.pHeaderFontName = Value
        End Set
    End Property
    Public Property DetailFontName() As String
        Get
            Return Me.pDetailFontName
        End Get
        Set(ByVal Value As String)
            Me.pDetailFontName = Value
        End Set
    End Property
    Public Property HeaderFontSize() As Integer
        Get
            Return Me.pHeaderFontSize
        End Get
        Set(ByVal Value As Integer)
            Me.pHeaderFontSize = Value
        End Set
    End Property
    Public Property DetailFontSize() As Integer
        Get
            Return Me.pDetailFontSize
        End Get
        Set(ByVal Value As Integer)
            Me.pDetailFontSize = Value
        End Set
    End Property
    Public Property TableWidth() As Integer
        Get
            Return Me.pTableWidth
        End Get
        Set(ByVal Value As Integer)
            Me.pTableWidth = Value
        End Set
    End Property
#End Region
#Region "Khoi tao Huy dong"
    Private Function Constructor() As Integer
        '---------------------------------------------------------------
        'Y nghia: Khoi tao Mng On Grid
        'Tra ve: 0 neu thanh cong
        'Cac bien cuc bo:
        'Loi khac:
        'Ngay tao:          /     /2002
        'Ngay cap nhat cuoi:29/09/2002
        '---------------------------------------------------------------
        On Error GoTo ErrorHandler
        ' Module name passed to the error trap together with Erl so a logged error can be located.
        Dim TenModule As String = "ClsChuongMuc.Constructor"
        ' Fresh state: unloading blocked, nothing loaded, first-format flag set.
        ChoPhepUnload = False
        DaNapTDN = False
        LanDauDinhDangBang = True
        FrmChuongMuc = New frmCM
        ' Keeps references to the form's controls in WithEvents fields so the handlers in this
        ' class receive their events instead of the form.
        CmdThem = FrmChuongMuc.cmdThem
        CmdXoa = FrmChuongMuc.cmdXoa
        CmdSua = FrmChuongMuc.cmdSua
        CmdBold = FrmChuongMuc.cmdBold
        CmdItalic = FrmChuongMuc.cmdItalic
        cmdUnderline = FrmChuongMuc.cmdUnderline

        txtMa = FrmChuongMuc.txtMa
        txtTen = FrmChuongMuc.txtTen
        TxtQD = FrmChuongMuc.txtQD
        TxtGC = FrmChuongMuc.txtGC
        GrdCM = FrmChuongMuc.grdCM
        ' The grid's active sheet is cached once; all row-index reads and writes below go through
        ' it.
        shTDN = GrdCM.ActiveSheet
        LblMa = FrmChuongMuc.lblMa
        LblTen = FrmChuongMuc.lblTen

        CmdDong = FrmChuongMuc.cmdDong

        CbFont = FrmChuongMuc.cbFont
        txtSize = FrmChuongMuc.txtSize

        ' Fills the font list last, after CbFont and txtSize have been assigned, since NapFont
        ' uses both.
        KQ = NapFont()

        Constructor = 0
        Exit Function

ErrorHandler:
        ' Any runtime error becomes the return value and is logged; the form may be only partly
        ' wired in that case.
        Constructor = Err.Number
        ErrHdObject.Trap(Err.Number, Err.Description, "Dòng : " & Erl() & ". Module : " & TenModule)
        Err.Clear()
    End Function

    Friend Function Destructor() As Integer
        '---------------------------------------------------------------
        'Y nghia: Giai phong bo nho khi dong
        'Tra ve: 0 neu thanh cong
        'Cac bien cuc bo:
        'Loi khac:
        'Ngay tao:          /     /2002
        'Ngay cap nhat cuoi:09/10/2002
        '---------------------------------------------------------------
        On Error GoTo ErrorHandler
        Dim TenModule As String = "ClsChuongMuc.Destructor"
        ' Must precede Close below so FormClosing lets the form really close instead of hiding it.
        ChoPhepUnload = True

        '---Giai phong bo nho
        GrdCM.DataSource = Nothing
        BangTDN = Nothing

        CmdThem = Nothing
        CmdXoa = Nothing
        CmdSua = Nothing
        CmdBold = Nothing
        CmdItalic = Nothing
        cmdUnderline = Nothing

        txtMa = Nothing
        txtTen = Nothing
        TxtQD = Nothing
        TxtGC = Nothing

        shTDN = Nothing
        GrdCM = Nothing
        LblMa = Nothing
        LblTen = Nothing

        CmdDong = Nothing

        CbFont = Nothing
        txtSize = Nothing

        ' Closes the form through its reference before that reference is cleared.
        FrmChuongMuc.Close()
        FrmChuongMuc = Nothing
        DsFonts = Nothing
        TextCellType = Nothing
        grdFont = Nothing
        TuDienNhom = Nothing

        DuongDan = Nothing
        ErrFileName = Nothing
        pTenTepTDN = Nothing
        pTenBangTDN = Nothing
        pDetailFontName = Nothing
        pHeaderFontName = Nothing

        SelText = Nothing
        pMaChuong = Nothing
        Destructor = 0
        Exit Function

ErrorHandler:
        Destructor = Err.Number
        ErrHdObject.Trap(Err.Number, Err.Description, "Dòng : " & Erl() & ". Module : " & TenModule)
        Err.Clear()

        ErrHdObject = Nothing
    End Function
#End Region
    Private Function NapFont() As Integer
        '---------------------------------------------------------------
        'Y nghia: Nap font vao cb
        'Tra ve: 0 neu thanh cong
        'Cac bien cuc bo:
        'Loi khac:
        'Ngay tao:          /     /2002
        'Ngay cap nhat cuoi:  /10/2002
        '---------------------------------------------------------------
        On Error GoTo ErrorHandler
        Dim I As Short, FontName As String
        Dim TenModule As String = "clsChuongMuc.NapFont"

        'Nap danh sach font
        CbFont.Items.Clear()
        ' Default size 12, matching the fallback used by the size box's Enter handler.
        txtSize.Text = 12
        For I = 0 To DsFonts.Count - 1
            FontName = DsFonts(I).ToString
            KQ = CbFont.Items.Add(FontName)
            ' Preselects Times New Roman by a case-insensitive name match; the index is the same
            ' in the combo and in DsFonts because items are added in order from an emptied list.
            If FontName.ToUpper = "TIMES NEW ROMAN" Then CbFont.SelectedIndex = I
        Next
        ' When no font matched, falls back to the first entry; an empty DsFonts leaves nothing
        ' selected.
        If CbFont.Text.Trim = String.Empty AndAlso CbFont.Items.Count > 0 Then
            CbFont.SelectedIndex = 0
        End If

Thoat:
        FontName = Nothing
        Return 0
ErrorHandler:
        NapFont = Err.Number
        ErrHdObject.Trap(Err.Number, Err.Description, "Dòng : " & Erl() & ". Module : " & TenModule)
        Err.Clear()
    End Function
#Region "Font Chu"
    Private Sub CbFont_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CbFont.SelectedIndexChanged
        Dim F As System.Drawing.Font, TxtBox As RichTextBox, I As Byte

        ' Each of the font, size and style handlers looks at both rich-text boxes in turn, first
        ' TxtQD and then TxtGC, and changes only a box that has a selection. The GotFocus handlers
        ' clear the other box's selection, so normally just the box last used is changed.
        If CbFont.Text.Trim <> String.Empty Then
            For I = 1 To 2
                TxtBox = Nothing
                If I = 1 AndAlso TxtQD.SelectionLength > 0 Then TxtBox = TxtQD
                If I = 2 AndAlso TxtGC.SelectionLength > 0 Then TxtBox = TxtGC
                If TxtBox IsNot Nothing Then
                    ' Only the font name changes. Size, style and unit come from the current
                    ' selection; a selection of several fonts has no SelectionFont and takes the box's own font.
                    F = If(TxtBox.SelectionFont, TxtBox.Font)
                    F = New Font(CbFont.Text.Trim, F.Size, F.Style, F.Unit)
                    TxtBox.SelectionFont = F
                End If
            Next
        End If
        ' Releasing the locals has no effect beyond this sub.
        F = Nothing : TxtBox = Nothing
    End Sub

    Private Sub txtSize_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtSize.KeyUp
        Dim S As String, F As System.Drawing.Font, TxtBox As RichTextBox, I As Byte
        Dim intS As Short

        ' The size is applied only when Enter is released, not on each keystroke.
        If Not e.KeyCode = Keys.Enter Then Exit Sub

        ' Non-numeric text or values outside 1 to 1000 become 12; e.g. "abc", "0" and "1500" all
        ' give 12, and "14" gives 14.
        S = txtSize.Text.Trim : If Not IsNumeric(S) OrElse Val(S) < 1 OrElse Val(S) > 1000 Then S = "12"
        ' Val returns a Double and assigning it to a Short rounds, so "14.6" becomes 15.
        intS = Val(S)
        For I = 1 To 2
            TxtBox = Nothing
            If I = 1 AndAlso TxtQD.SelectionLength > 0 Then TxtBox = TxtQD
            If I = 2 AndAlso TxtGC.SelectionLength > 0 Then TxtBox = TxtGC
            If TxtBox IsNot Nothing Then
                F = If(TxtBox.SelectionFont, TxtBox.Font)
                ' Keeps the selection's font family and style but sets the size in points,
                ' whatever unit the old font used.
                F = New Font(F.Name, intS, F.Style, GraphicsUnit.Point)
                TxtBox.SelectionFont = F
            End If
        Next
        S = Nothing : F = Nothing : TxtBox = Nothing
    End Sub

    Private Sub CmdBold_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CmdBold.Click
        Dim FontChu As Font, FontStyle As FontStyle, I As Byte, TxtBox As RichTextBox

        For I = 1 To 2
            TxtBox = Nothing
            If I = 1 AndAlso TxtQD.SelectionLength > 0 Then TxtBox = TxtQD
            If I = 2 AndAlso TxtGC.SelectionLength > 0 Then TxtBox = TxtGC
            If TxtBox IsNot Nothing Then
                FontChu = If(TxtBox.SelectionFont, TxtBox.Font)
                ' Toggles by replacing the whole style, not just the bold flag: bold text becomes
                ' Regular and non-bold text becomes Bold only, so italic or underline on that
                ' selection is dropped either way. The italic and underline handlers below work
                ' the same way.
                If FontChu.Bold Then FontStyle = FontStyle.Regular Else FontStyle = FontStyle.Bold
                ' Builds from the selection's font, so family and size are kept and only the style
                ' changes.
                FontChu = New Font(FontChu, FontStyle)
                TxtBox.SelectionFont = FontChu
            End If
        Next

        FontStyle = Nothing : FontChu = Nothing : TxtBox = Nothing
    End Sub

    Private Sub CmdItalic_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CmdItalic.Click
        Dim FontChu As Font, FontStyle As FontStyle, I As Byte, TxtBox As RichTextBox

        For I = 1 To 2
            TxtBox = Nothing
            If I = 1 AndAlso TxtQD.SelectionLength > 0 Then TxtBox = TxtQD
            If I = 2 AndAlso TxtGC.SelectionLength > 0 Then TxtBox = TxtGC
            If TxtBox IsNot Nothing Then
                FontChu = If(TxtBox.SelectionFont, TxtBox.Font)
                If FontChu.Italic Then FontStyle = FontStyle.Regular Else FontStyle = FontStyle.Italic
                FontChu = New Font(FontChu, FontStyle)
                TxtBox.SelectionFont = FontChu
            End If
        Next

        FontStyle = Nothing : FontChu = Nothing : TxtBox = Nothing
    End Sub

    Private Sub cmdUnderline_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdUnderline.Click
        Dim FontChu As Font, FontStyle As FontStyle, I As Byte, TxtBox As RichTextBox

        For I = 1 To 2
            TxtBox = Nothing
            If I = 1 AndAlso TxtQD.SelectionLength > 0 Then TxtBox = TxtQD
            If I = 2 AndAlso TxtGC.SelectionLength > 0 Then TxtBox = TxtGC
            If TxtBox IsNot Nothing Then
                FontChu = If(TxtBox.SelectionFont, TxtBox.Font)
                If FontChu.Underline Then FontStyle = FontStyle.Regular Else FontStyle = FontStyle.Underline
                FontChu = New Font(FontChu, FontStyle)
                TxtBox.SelectionFont = FontChu
            End If
        Next

        FontStyle = Nothing : FontChu = Nothing : TxtBox = Nothing
    End Sub

    Private Sub TxtQD_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtQD.GotFocus
        ' Clearing the other box's selection keeps the formatting buttons from also changing text
        ' selected earlier in that box.
        TxtGC.SelectionLength = 0
    End Sub

    Private Sub TxtGC_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtGC.GotFocus
        TxtQD.SelectionLength = 0
    End Sub
#End Region
    Public Function NhapSuaChuongMuc() As Integer
        '---------------------------------------------------------------
        'Tra ve: 0 neu thanh cong
        'Cac bien cuc bo:
        'Loi khac:
        'Ngay tao:          /     /2002
        'Ngay cap nhat cuoi:  /08/2002
        '---------------------------------------------------------------
        On Error GoTo ErrorHandler
        Dim TenModule As String = "ClsChuongMuc.NhapSuaChuongMuc"

        '---Nap Nhom Chuong Muc
        KQ = NapTuDienNhom()


        DinhDangMacDinh()
        ' Blocks until the form is hidden by the close button or by a cancelled close; the dialog
        ' result is not checked and 0 is returned.
        KQ = FrmChuongMuc.ShowDialog
Thoat:
        Return 0
ErrorHandler:
        NhapSuaChuongMuc = Err.Number
        ErrHdObject.Trap(Err.Number, Err.Description, "Dòng : " & Erl() & ". Module : " & TenModule)
        Err.Clear()
    End Function

    Private Sub CmdDong_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CmdDong.Click
        ' Hiding ends the modal ShowDialog call in NhapSuaChuongMuc while keeping the form for the
        ' next use.
        FrmChuongMuc.Hide()
    End Sub

    Private Sub CmdThem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CmdThem.Click
        ' True selects the insert path, False the update path of the same routine; the handlers
        ' ignore the result.
        Me.KQ = ThemSuaChuongMuc(True)
    End Sub

    Private Sub CmdSua_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CmdSua.Click
        Me.KQ = ThemSuaChuongMuc(False)
    End Sub

    Private Sub FrmCM_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles FrmChuongMuc.FormClosing
        ' Unless Destructor has allowed unloading, the close is cancelled and the form only
        ' hidden.
        If Me.ChoPhepUnload = False Then
            e.Cancel = True
            FrmChuongMuc.Hide()
        End If
    End Sub

    Public Function DongChuongMuc() As Integer
        '---------------------------------------------------------------
        'Tra ve: 0 neu thanh cong
        'Cac bien cuc bo:
        'Loi khac:
        'Ngay tao:          /     /2002
        'Ngay cap nhat cuoi:  /08/2002
        '---------------------------------------------------------------
        BangTDN = Nothing
        Return 0
    End Function

    Private Sub grdCM_LeaveCell(ByVal sender As Object, ByVal e As FarPoint.Win.Spread.LeaveCellEventArgs) Handles GrdCM.LeaveCell
        '---------------------------------------------------------------
        'Y nghia: Hien thi noi dung VL trong Sheet len cac cot khac
        'Cac bien cuc bo:
        'Loi khac:
        'Ngay tao:          /     /2002
        'Ngay cap nhat cuoi: 05/9/2002
        '---------------------------------------------------------------
        On Error GoTo ErrorHandler
        Dim TenModule As String = "clsChuongMuc.grdCM_LeaveCell"

        ' Shows the row being entered rather than the one being left, so moving through the grid
        ' updates the edit boxes.
        HienVatTuTuSheetLenTxt(e.NewRow)

Thoat:
        Exit Sub
ErrorHandler:
        ErrHdObject.Trap(Err.Number, Err.Description, "Dòng : " & Erl() & ". Module : " & TenModule)
        Err.Clear()
    End Sub

    Private Sub HienVatTuTuSheetLenTxt(ByRef Dong As Short)
        '---------------------------------------------------------------
        'Y nghia: Hien thi noi dung VL trong Sheet len cac cot khac
        'Cac bien cuc bo:
        'Loi khac:
        'Ngay tao:          /     /2002
        'Ngay cap nhat cuoi: 05/9/2002
        '---------------------------------------------------------------
        On Error GoTo ErrorHandler
        Dim TenModule As String = "clsChuongMuc.HienVatTuTuSheetLenTxt"
        Dim Row As DataRow, DaNapBang As Boolean

        ' Rows are copied only when this check reports a loaded table and the row index is not
        ' negative, so a negative index leaves the boxes as they are.
        KQ = clsVatLieu.KiemTraBang(BangTDN, DaNapBang)

        If DaNapBang AndAlso Dong >= 0 Then
            Row = BangTDN.Rows(Dong)
            ' Column order follows the SELECT in NapTuDienNhom: code, name, then the two RTF
            ' columns that the grid hides. Assigning Rtf expects valid RTF text in the stored
            ' columns.
            txtMa.Text = Row.Item(0)
            txtTen.Text = Row.Item(1)
            TxtQD.Rtf = Row.Item(2)
            TxtGC.Rtf = Row.Item(3)
        End If


Thoat:
        Row = Nothing
        Exit Sub
ErrorHandler:
        ErrHdObject.Trap(Err.Number, Err.Description, "Dòng : " & Erl() & ". Module : " & TenModule)
        Err.Clear()
    End Sub

    Private Sub CmdXoa_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CmdXoa.Click
        '--------------------------------------------------------------------------
        'Y nghia: Xoa nhom vat tu
        'Ngay tao: 06/2006
        '--------------------------------------------------------------------------
        On Error GoTo ErrorHandler
        Dim TenModule As String = "ClsChuongMuc.CmdXoa_Click"
        Dim Loi As Long, Dong As Integer, command1 As OleDb.OleDbCommand, sSQL, MaCX As String

        ' Nothing is deleted until a load has completed.
        If Me.DaNapTDN = False Then Exit Sub

        Dong = shTDN.ActiveRowIndex
        If Dong < 0 Then Exit Sub

        ' The code is read from the data table before the row is removed, since it is needed for
        ' the database delete afterwards.
        MaCX = CType(BangTDN.Rows(Dong)(0), String)

        '---Xoa QHVK trong bang TDN
        If Loai = clsTuDienNhom.eChungLoai.Chuong Then
            KQ = CType(MessageBox.Show("Bạn có chắc chắn xoá chương " & MaCX & " và toàn bộ mục, nhóm đi kèm không ?", "Xác nhận ?", MessageBoxButtons.YesNo, MessageBoxIcon.Question), Short)
        ElseIf Loai = clsTuDienNhom.eChungLoai.Muc Then
            KQ = CType(MessageBox.Show("Bạn có chắc chắn xoá mục " & MaCX & " và toàn bộ nhóm đi kèm không ?", "Xác nhận ?", MessageBoxButtons.YesNo, MessageBoxIcon.Question), Short)
        End If
        ' A Yes answer continues; the row is then removed from the table first, which also removes
        ' it from the bound grid, before the database is changed.
        If KQ = System.Windows.Forms.DialogResult.No Then Exit Sub

        BangTDN.Rows.RemoveAt(Dong)


        '---Cap nhat CSDL
        If Loai = clsTuDienNhom.eChungLoai.Chuong Then
            ' Chapter rows keep their code in MaChuong and section rows keep theirs in MaMuc (see
            ' ThemSuaChuongMuc), so matching that column also takes the rows filed under them.
            sSQL = "Delete * From " & TenBangTDN & " Where MaChuong = ?"
        ElseIf Loai = clsTuDienNhom.eChungLoai.Muc Then
            ' Section records keep their own code in MaMuc, so this removes that section's record
            ' together with the rows filed under it.
            sSQL = "Delete * From " & TenBangTDN & " Where MaMuc = ?"
        End If
        command1 = New OleDb.OleDbCommand(sSQL, CnTDN)
        ' OleDb placeholders are positional; the single ? takes this one value, and the parameter
        ' name is not used for matching.
        command1.Parameters.AddWithValue("@Ma", If(MaCX, String.Empty))
        Loi = command1.ExecuteNonQuery

        '---HienVatLieuTuSheetLenTXT
        Dong = shTDN.ActiveRowIndex
        HienVatTuTuSheetLenTxt(Dong)

Thoat:
        sSQL = Nothing
        GoTo BoNho
ErrorHandler:
        ErrHdObject.Trap(Err.Number, Err.Description, "Dòng : " & Erl() & ". Module : " & TenModule)
        Err.Clear()
BoNho:
        ' Reached on both the normal and the error path, since Thoat jumps here and the error
        ' handler falls through.
        command1 = Nothing
    End Sub

    Private Function NapTuDienNhom() As Integer
        '---------------------------------------------------------------
        'Y nghia: Nap Tu Dien Nhom vat tu
        'Tra ve: 0 neu thanh cong
        'Cac bien cuc bo:
        'Loi khac:
        'Ngay tao:          /     /2002
        'Ngay cap nhat cuoi:09/10/2002
        '---------------------------------------------------------------
        On Error GoTo ErrorHandler
        Dim TenModule As String = "ClsChuongMuc.NapTuDienNhom", sSQL As String, CW(0 To 3) As Single
        Dim I As Short

        ' Clears the edit boxes first so stale values never stay visible if the table turns out
        ' empty.
        txtMa.Text = String.Empty : txtTen.Text = String.Empty : TxtQD.Text = String.Empty : TxtGC.Text = String.Empty
        If Me.TenTepTDN = String.Empty Then
            NapTuDienNhom = KhoatErr
            KQ = MessageBox.Show("Không có tệp Từ điển nhóm", "Cảnh báo !", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End If

        ' Reset before loading; it becomes True again only if every step below succeeds, because
        ' an error jumps past the assignment at the end.
        Me.DaNapTDN = False
        If Loai = clsTuDienNhom.eChungLoai.Chuong Then
            ' Column aliases become the grid headers; the numeric value of Loai selects chapter or
            ' section rows.
            sSQL = "Select Ma As [Mã chương], Ten As [Tên chương], NoiDung As [Quy định], GhiChu As [Ghi chú] " & _
                   " From [" & Me.TenBangTDN & "] Where Loai = " & CType(Loai, Byte)
        ElseIf Loai = clsTuDienNhom.eChungLoai.Muc Then
            sSQL = "Select Ma As [Mã mục], Ten As [Tên mục], NoiDung As [Quy định], GhiChu As [Ghi chú] " & _
                   " From [" & Me.TenBangTDN & "] Where Loai = " & CType(Loai, Byte)
            ' For sections only, an optional chapter filter, with quotes doubled so that "A'B"
            ' becomes 'A''B' inside the literal.
            If MaChuong <> String.Empty Then
                sSQL = sSQL & " And MaChuong = '" & MaChuong.Replace("'", "''") & "'"
            End If
        End If
        ' Ordering by code fixes the row order that the grid, the data table and the row-index
        ' lookups all share.
        sSQL = sSQL & " Order By Ma"

        BangTDN = G8Data.cDataProcess.CreateMoveAbleTable(CnTDN, sSQL)

        ' Rebinding the data source resets the grid's columns, so the widths of the code and name
        ' columns are saved here and put back after binding.
        CW(0) = shTDN.Columns(0).Width : CW(1) = shTDN.Columns(1).Width
        GrdCM.DataSource = BangTDN
        shTDN.Columns(0).Width = CW(0) : shTDN.Columns(1).Width = CW(1)

        With shTDN
            ' Last row index; with no rows it is -1 and the formatting and selection steps are
            ' skipped.
            I = shTDN.RowCount - 1
            If I > -1 Then
                .Cells(0, 0, I, 1).Font = Me.grdFont
                .Cells(0, 0, I, 1).CellType = Me.TextCellType
                G8Data.cUtilities.TuDongGianDong(shTDN, 0, I)
                ' Makes the first row active and scrolls it into view, then shows that row's
                ' values in the edit boxes.
                .ActiveRowIndex = 0 : GrdCM.ShowActiveCell(FarPoint.Win.Spread.VerticalPosition.Nearest, FarPoint.Win.Spread.HorizontalPosition.Nearest)
                I = shTDN.ActiveRowIndex
                HienVatTuTuSheetLenTxt(I)
            End If
            ' The two RTF columns stay in the table for the edit boxes but are hidden in the grid;
            ' this runs even when the table is empty.
            .Columns(2, 3).Visible = False
        End With
        Me.DaNapTDN = True

Thoat:
        sSQL = Nothing
        CW = Nothing
        Exit Function
ErrorHandler:
        NapTuDienNhom = Err.Number
        ErrHdObject.Trap(Err.Number, Err.Description, "Dòng : " & Erl() & ". Module : " & TenModule)
        Err.Clear()
    End Function

    Private Function ThemSuaChuongMuc(ByRef Them As Boolean) As Integer
        '--------------------------------------------------------------------------
        'Y nghia: Them, sua nhom vat tu
        'Ngay tao: 06/2006
        '--------------------------------------------------------------------------
        On Error GoTo ErrorHandler
        Dim TenModule As String = "ClsChuongMuc.ThemSuaChuongMuc", STT As Short, Row As DataRow
        Dim sSQL As String, command1 As OleDb.OleDbCommand, Loi As Long, Ma, Ten As String
        Dim MaChuong, MaMuc, QuyDinh, GhiChu As String

        ' Add and edit only work on a loaded table; editing also needs at least one existing row.
        If Me.DaNapTDN = False Then Exit Function

        If BangTDN.Rows.Count = 0 And Them = False Then
            ThemSuaChuongMuc = KhoatErr
            KQ = MessageBox.Show("Chưa có dữ liệu chương / mục cũ để sửa.", "Thông báo !", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Function
        End If

        ' The code is trimmed, stripped of single quotes and upper-cased, e.g. " ab'c " becomes
        ' "ABC"; the name is trimmed and stripped of quotes but keeps its case.
        Ma = txtMa.Text.Trim.Replace("'", String.Empty).ToUpper
        If Ma = String.Empty Then
            KQ = MessageBox.Show("Mã chương / mục không được rỗng", "Thông báo !", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Function
        End If

        STT = 0
        Ten = txtTen.Text.Trim.Replace("'", String.Empty)

        ' Both note boxes are converted to text for storage before any database call.
        QuyDinh = RtfDeLuu(TxtQD) : GhiChu = RtfDeLuu(TxtGC)


        ' A chapter stores its own code as MaChuong with an empty MaMuc; a section stores the
        ' parent chapter from the MaChuong property and its own code as MaMuc. The local MaChuong
        ' hides the property, hence Me.MaChuong.
        If Loai = clsTuDienNhom.eChungLoai.Chuong Then
            MaChuong = Ma : MaMuc = String.Empty
        ElseIf Loai = clsTuDienNhom.eChungLoai.Muc Then
            MaChuong = Me.MaChuong : MaMuc = Ma
        End If

        If Them Then
            ' A new code already known to TuDienNhom is refused before anything is written.
            If TuDienNhom.KiemTraDaCoBanGhi(Ma) Then
                KQ = MessageBox.Show("Đã tồn tại mã số " & Ma & " này rồi.", "Thông báo !", MessageBoxButtons.OK, MessageBoxIcon.Information)
                ThemSuaChuongMuc = KhoatErr
                Exit Function
            End If
            ' New records get STT 0 and a detached row that is added to the table only after the
            ' insert runs.
            Row = BangTDN.NewRow
            sSQL = "Insert Into [" & TenBangTDN & "] (STT, Ma, Ten, NoiDung, GhiChu, Loai, MaChuong, MaMuc)" & _
                   " Values (" & STT & ", ?, ?, ?, ?, " & CType(Loai, Byte) & ", ?, ?)"
        Else
            ' When editing, the active sheet row picks both the data table row and the STT value
            ' written back.
            STT = shTDN.ActiveRowIndex
            Row = BangTDN.Rows(STT)
            ' The record is found by its old code and name, which are taken from the data table
            ' row before that row is overwritten below.
            sSQL = "Update [" & TenBangTDN & "] Set STT = " & STT & ", Ma = ?, Ten = ?" & _
                    ", NoiDung = ?, GhiChu = ?, Loai = " & CType(Loai, Byte) & _
                    ", MaChuong = ?, MaMuc = ?" & _
                    " Where Ma = ? And Ten = ? And Loai = " & Loai
        End If
        command1 = New OleDb.OleDbCommand(sSQL, CnTDN)
        ' Parameters are added in the exact order of the ? marks in both statements: code, name,
        ' note, remark, chapter, section, then for updates the old code and old name. Names are
        ' ignored by OleDb, so reordering these lines would swap columns.
        command1.Parameters.AddWithValue("@Ma", Ma)
        ' Empty strings replace Nothing so no parameter is sent without a value.
        command1.Parameters.AddWithValue("@Ten", If(Ten, String.Empty))
        command1.Parameters.AddWithValue("@NoiDung", If(QuyDinh, String.Empty))
        command1.Parameters.AddWithValue("@GhiChu", If(GhiChu, String.Empty))
        command1.Parameters.AddWithValue("@MaChuong", If(MaChuong, String.Empty))
        command1.Parameters.AddWithValue("@MaMuc", If(MaMuc, String.Empty))
        If Not Them Then
            command1.Parameters.AddWithValue("@MaCu", Row.Item(0))
            command1.Parameters.AddWithValue("@TenCu", Row.Item(1))
        End If
        Loi = command1.ExecuteNonQuery

        ' The data table is updated only after the database command succeeds; an error skips to
        ' the handler and leaves the row unchanged.
        Row.Item(0) = Ma : Row.Item(1) = Ten : Row.Item(2) = QuyDinh : Row.Item(3) = GhiChu
        If Them Then
            BangTDN.Rows.Add(Row)
            ' A new row is appended at the end, made active and scrolled into view; it is not
            ' re-sorted by code until the next load.
            shTDN.ActiveRowIndex = shTDN.Rows.Count - 1
            GrdCM.ShowActiveCell(FarPoint.Win.Spread.VerticalPosition.Nearest, FarPoint.Win.Spread.HorizontalPosition.Nearest)
        End If
        ' Moves focus back to the grid only when it can take focus.
        If GrdCM.Enabled AndAlso GrdCM.Visible Then KQ = GrdCM.Focus()

Thoat:
        Ma = Nothing : Ten = Nothing : QuyDinh = Nothing : GhiChu = Nothing : MaChuong = Nothing : MaMuc = Nothing : sSQL = Nothing
        Row = Nothing
        GoTo BoNho
ErrorHandler:
        ThemSuaChuongMuc = Err.Number
        ErrHdObject.Trap(Err.Number, Err.Description, "Dòng : " & Erl() & ". Module : " & TenModule)
        Err.Clear()
BoNho:
        ' Reached on both paths: normal exit via Thoat and after the error handler.
        command1 = Nothing
    End Function
End Class
