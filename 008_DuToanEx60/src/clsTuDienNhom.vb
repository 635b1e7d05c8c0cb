' Runs the frmTDN dialog over tables kept in Access .mdb files. The Tinh list comes from
' Templates\Tinh.mdb, cbTDN lists the tables for the chosen Tinh, and each table holds Chuong, Muc
' and Nhom rows told apart by the Loai column. Setting pAppPath wires the form. NhapSuaTuDienNhom
' then loads, in order, the Tinh list, an optional preselected table, the table names, the file
' and connection, the Chuong and Muc lists and the Nhom rows, and shows the dialog. Combo events
' rerun later parts of that chain, with DangTinhToan and LanDau stopping cascades while code sets
' SelectedIndex. Nhom edits go to the file through CnTDN and are then copied into the BangTDN
' DataTable bound to the grid; Chuong and Muc editing is handed to a clsChuongMuc instance.
Option Strict Off
Option Explicit On

Imports System.Windows.Forms
Imports velvaDor
Imports G8Data
Imports System.Drawing
Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.CellType

Public Class clsTuDienNhom
    ''' <summary>
    ''' While True, the combo SelectedIndexChanged handlers do nothing, so SelectedIndex values set
    ''' during Constructor and NhapSuaTuDienNhom do not start reloads.
    ''' </summary>
    Dim DangTinhToan As Boolean 'Bien dang tinh toan. Neu co dang tinh thi ta khong nen Duyet qua cac hanh dong khac.
    ''' <summary>
    ''' Shared scratch value for call results and MessageBox answers. Several load chains test it
    ''' for 0 before running their next step, so it is reset or overwritten before each chain.
    ''' </summary>
    Dim KQ As Integer
    ''' <summary>
    ''' Stays False until Destructor runs. While it is False, FormClosing cancels the close and
    ''' hides the form, so the same frmTDN instance can be shown again.
    ''' </summary>
    Dim ChoPhepUnload As Boolean 'Bien de cho phep Dong Form hay khong. Mac true(Cho phep).Khi nao muon cho phep thi ta moi thay doi bien nay la false.
    Dim DuongDan As String 'Luu duong dan cua chuong trinh, vi tri cua tep chi so Cong Tac.mdb
    Dim ErrFileName As String 'Bien chua ten tep Log file de ghi loi.
    ''' <summary>
    ''' Every handled runtime error is passed to Trap with a text built from Erl() and the method
    ''' name; pErrFileName sets its file.
    ''' </summary>
    Dim ErrHdObject As New cErrHandler
    ''' <summary>
    ''' Returned when a step stops without a runtime error, such as an empty list, a missing table
    ''' or a cancelled dialog. Callers chained on KQ = 0 then skip their remaining steps.
    ''' </summary>
    Const KhoatErr = 9999
    ''' <summary>
    ''' Receives the current table name, file, connection and grid formatting before each
    ''' NhapSuaChuongMuc call. Its font settings and path are copied once, in the pAppPath setter.
    ''' </summary>
    Dim CMObj As New clsChuongMuc

    'Tags cua tinh gop tu nhieu file.
    Dim TongTinh As Integer 'Tong so tinh gop lai
    ''' <summary>
    ''' Parallel to cbTinh.Items: TinhTag(i) holds the ThuMuc value for item i, and TongTinh is its
    ''' last index (-1 when empty).
    ''' </summary>
    Dim TinhTag() As String 'Mang chua tags (Thu muc)cua tung tinh
    'Them de Load truoc tu dien nhom cua mot Tinh.
    Dim LanDau As Boolean
    ''' <summary>
    ''' Parallel to cbTDN.Items. True means the table is in the shared file under DinhMuc\DinhMuc;
    ''' False means it is in DonGia\&lt;TinhHT&gt;. Every place that adds or removes cbTDN items
    ''' updates this array too.
    ''' </summary>
    Dim TdNhomChung() As Boolean 'Mang chi nhom trong cac tinh la chung hay rieng.
    Dim TinhHT As String 'Thu muc cua tinh hien hanh
    ''' <summary>
    ''' Parallel to cbChuong.Items; each Ma is read back through cbChuong.SelectedIndex.
    ''' </summary>
    Dim MaChuong() As String 'Ma cac chuong cua tinh hien hanh
    ''' <summary>
    ''' Parallel to cbMuc.Items, with TongMaMuc as its last index.
    ''' </summary>
    Dim MaMuc() As String 'Ma cac muc cua tinh hien hanh
    ''' <summary>
    ''' Set True once Nhom rows are bound to the grid. ThemSuaTDN does nothing while it is False,
    ''' and LayChuong clears it when a table has no Chuong rows.
    ''' </summary>
    Dim DaNapTDN As Boolean 'True => da nap tu dien nhom (lan 1). False => Chua nap tu dien nhom.
    ''' <summary>
    ''' Is -1 when the current Chuong has no Muc rows. ThemSuaTDN then stores an empty MaMuc.
    ''' </summary>
    Dim TongMaMuc As Integer 'Bien dem so Muc

    ''' <summary>
    ''' Filled through pBangTDNHT. When both this and TinhHTNgoai are non-empty, NhayDenTDNBenNgoai
    ''' preselects this table on the next NhapSuaTuDienNhom.
    ''' </summary>
    Dim BangTDNHTNgoai As String 'Ten bang Tu dien nhom hien hanh lay tu phan mem khac. Moi tinh se co 1 bang TDN rieng biet, chua nhom rieng va nhom chung, CSDG rieng biet...
    Dim TinhHTNgoai As String 'Thu muc cua tinh hien hanh lay tu phan mem khac.

    ''' <summary>
    ''' Full path of the .mdb that holds BangTDNHT. It is passed with CnTDN to every read made
    ''' through cDataProcess.
    ''' </summary>
    Dim TepTDNHT As String 'Tep Tu dien nhom hien hanh
    ''' <summary>
    ''' Table name used in every SQL statement here. It is emptied when cbTDN has no items, and
    ''' NapTuDienNhom then shows a message instead of querying.
    ''' </summary>
    Dim BangTDNHT As String 'Bang Tu dien nhom hien hanh
    ''' <summary>
    ''' Bound to grdTDN. Inserts, updates and deletes are run against the file first and then
    ''' repeated on this table, so the grid is not requeried after each edit.
    ''' </summary>
    Dim BangTDN As DataTable 'Bang du lieu Tu dien nhom dang hien hanh. Dung de hien thi
    ''' <summary>
    ''' Closed and reopened by LayTenTepTDN whenever the table changes, and closed in Destructor.
    ''' </summary>
    Dim CnTDN As OleDb.OleDbConnection 'Connection sang Bang TDN hien hanh. Dung de insert, delete ket noi truc tiep voi bang hien thi ma trong BangTDN
    Dim Adapter As OleDb.OleDbDataAdapter
    Dim pDetailFontName As String
    Dim pHeaderFontName As String
    Dim pDetailFontSize As Integer
    Dim pHeaderFontSize As Integer
    Dim pTableWidth As Integer
    ''' <summary>
    ''' Must be assigned before pAppPath, because pAppPath runs Constructor and NapFont reads this
    ''' collection. It is also handed on to CMObj.
    ''' </summary>
    Public DsFonts As ComboBox.ObjectCollection
    Dim shTDN As FarPoint.Win.Spread.SheetView
    ''' <summary>
    ''' Applied with TextCellType to the first two grid columns after every load, and passed to
    ''' CMObj.
    ''' </summary>
    Dim grdFont As Font
    Dim TextCellType As TextCellType

    'Ket hop voi frmTuDienNhom
    WithEvents frmTDN As frmTDN
    WithEvents cmdNew As Button
    WithEvents cmdXoaBang As Button
    WithEvents cbTinh As ComboBox
    WithEvents cbTDN As ComboBox
    WithEvents CmdThemChuong As Button
    WithEvents CmdThemMuc As Button
    WithEvents cmdDong As Button
    WithEvents cmdThem As Button
    WithEvents cmdSua As Button
    WithEvents cmdXoa As Button
    WithEvents cbChuong As ComboBox
    WithEvents cbMuc As ComboBox
    WithEvents cmdBold As Button
    WithEvents cmdItalic As Button
    WithEvents cmdUnderline As Button
    Dim txtMa As TextBox
    Dim txtTen As TextBox
    WithEvents txtTPCV As RichTextBox
    WithEvents grdTDN As FpSpread
    Dim lblChung As Label
    WithEvents cbFont As ComboBox
    WithEvents txtSize As TextBox

    ''' <summary>
    ''' Creates a fresh frmTDN and copies its controls into the WithEvents fields. Returns 0, or the
    ''' error number after trapping it. DangTinhToan is held True meanwhile, but cbFont's handler
    ''' does not check it and still runs when NapFont selects a font.
    ''' </summary>
    Private Function Constructor() As Integer
        On Error GoTo ErrHandle
        DangTinhToan = True
        ChoPhepUnload = False
        DaNapTDN = False

        frmTDN = New frmTDN
        cmdNew = frmTDN.cmdNew
        cmdXoaBang = frmTDN.cmdXoaBang
        cbTinh = frmTDN.cbTinh
        cbTDN = frmTDN.cbTDN
        CmdThemChuong = frmTDN.cmdThemChuong
        CmdThemMuc = frmTDN.CmdThemMuc
        cmdDong = frmTDN.cmdDong
        cmdThem = frmTDN.cmdThem
        cmdSua = frmTDN.cmdSua
        cmdXoa = frmTDN.cmdXoa
        cbChuong = frmTDN.cbChuong
        cbMuc = frmTDN.cbMuc
        cmdBold = frmTDN.cmdBold
        cmdItalic = frmTDN.cmdItalic
        cmdUnderline = frmTDN.cmdUnderline
        txtMa = frmTDN.txtMa
        txtTen = frmTDN.txtTen
        txtTPCV = frmTDN.txtTPCV
        grdTDN = frmTDN.grdTDN
        shTDN = grdTDN.ActiveSheet
        lblChung = frmTDN.lblChung

        cbFont = frmTDN.cbFont
        txtSize = frmTDN.txtSize
        ' NapFont traps its own errors. If DsFonts was not set, its Count fails inside NapFont's
        ' handler and the error number lands in KQ.
        KQ = NapFont()

        ' Same family and size as txtTen, with the style forced to Regular.
        grdFont = New Font(txtTen.Font, FontStyle.Regular)
        TextCellType = New TextCellType()
        TextCellType.WordWrap = True
        DangTinhToan = False
        Exit Function
ErrHandle:
        Constructor = Err.Number
        ErrHdObject.Trap(Err.Number, Err.Description, "Dòng : " & Erl() & ". Module : ClsTuDienNhom.Constructor")
        Err.Clear()
    End Function

    ''' <summary>
    ''' ChoPhepUnload is set first so that frmTDN.Close below really closes the form instead of
    ''' being turned into Hide by FormClosing. The connection is closed and CMObj is torn down
    ''' before the form.
    ''' </summary>
    Public Function Destructor() As Integer
        On Error GoTo ErrHandle
        ChoPhepUnload = True
        TinhTag = Nothing
        TdNhomChung = Nothing
        MaChuong = Nothing
        MaMuc = Nothing
        grdTDN.DataSource = Nothing
        BangTDN = Nothing
        cDataProcess.CloseConnection(CnTDN, True)

        cmdNew = Nothing
        cmdXoaBang = Nothing
        cbTinh = Nothing
        cbTDN = Nothing
        CmdThemChuong = Nothing
        CmdThemMuc = Nothing
        cmdDong = Nothing
        cmdThem = Nothing
        cmdSua = Nothing
        cmdXoa = Nothing
        cbChuong = Nothing
        cbMuc = Nothing
        cmdBold = Nothing
        cmdItalic = Nothing
        cmdUnderline = Nothing
        txtMa = Nothing
        txtTen = Nothing
        txtTPCV = Nothing
        shTDN = Nothing
        grdTDN = Nothing
        lblChung = Nothing
        cbFont = Nothing
        txtSize = Nothing
        KQ = CMObj.Destructor()
        CMObj = Nothing
        frmTDN.Close()
        frmTDN = Nothing
        DuongDan = Nothing
        ErrFileName = Nothing
        TinhHT = Nothing
        BangTDNHTNgoai = Nothing
        TinhHTNgoai = Nothing
        TepTDNHT = Nothing
        BangTDNHT = Nothing

        pDetailFontName = Nothing
        pHeaderFontName = Nothing
        DsFonts = Nothing
        grdFont = Nothing
        TextCellType = Nothing
ErrHandle:
        If Err.Number Then
            Destructor = Err.Number
            ErrHdObject.Trap(Err.Number, Err.Description, "Dòng : " & Erl() & ". Module : ClsTuDienNhom.Destructor")
            Err.Clear()
        End If
        ErrHdObject = Nothing
    End Function

    ''' <summary>
    ''' Trims the value and strips one trailing backslash, so "C:\App\" becomes "C:\App" and later
    ''' paths built as DuongDan &amp; "\Templates\..." get a single separator. The value must be
    ''' non-empty, because its last character is read.
    ''' </summary>
    Public WriteOnly Property pAppPath() As String
        Set(ByVal Value As String)
            DuongDan = Value.Trim
            If DuongDan.Substring(DuongDan.Length - 1, 1) = "\" Then DuongDan = DuongDan.Substring(0, DuongDan.Length - 1)
            ' Setting this property builds the form. It must therefore come before
            ' NhapSuaTuDienNhom, and after the font properties and DsFonts, which are copied into
            ' CMObj only here.
            KQ = Constructor()
            CMObj.HeaderFontName = pHeaderFontName
            CMObj.DetailFontName = pDetailFontName
            CMObj.HeaderFontSize = pHeaderFontSize
            CMObj.DetailFontSize = pDetailFontSize
            CMObj.TableWidth = pTableWidth
            CMObj.DsFonts = DsFonts
            CMObj.pAppPath = DuongDan
        End Set
    End Property

    ''' <summary>
    ''' Forwards the log file name to ErrHdObject and to CMObj.
    ''' </summary>
    Public WriteOnly Property pErrFileName() As String
        Set(ByVal Value As String)
            ErrFileName = Value
            ErrHdObject.pFileName = ErrFileName
            CMObj.pErrFileName = ErrFileName
        End Set
    End Property

    Public WriteOnly Property pTinhHT() As String
        Set(ByVal Value As String)
            ' Stored trimmed and read only when NhapSuaTuDienNhom next runs NhayDenTDNBenNgoai.
            TinhHTNgoai = Value.Trim
        End Set
    End Property

    Public WriteOnly Property pBangTDNHT() As String
        Set(ByVal Value As String)
            BangTDNHTNgoai = Value.Trim
        End Set
    End Property

    ''' <summary>
    ''' These font properties only hold values. They reach CMObj once, in the pAppPath setter, so
    ''' changing them later does not update CMObj.
    ''' </summary>
    Public Property HeaderFontName() As String
        Get
            HeaderFontName = pHeaderFontName
        End Get
        Set(ByVal Value As String)
            pHeaderFontName = Value

        End Set
    End Property

    Public Property DetailFontName() As String
        Get
            DetailFontName = pDetailFontName
        End Get
        Set(ByVal Value As String)
            pDetailFontName = Value

        End Set
    End Property

    Public Property HeaderFontSize() As Integer
        Get
            HeaderFontSize = pHeaderFontSize
        End Get
        Set(ByVal Value As Integer)
            pHeaderFontSize = Value

        End Set
    End Property

    Public Property DetailFontSize() As Integer
        Get
            DetailFontSize = pDetailFontSize
        End Get
        Set(ByVal Value As Integer)
            pDetailFontSize = Value

        End Set
    End Property

    Public Property TableWidth() As Integer
        Get
            TableWidth = pTableWidth
        End Get
        Set(ByVal Value As Integer)
            pTableWidth = Value
        End Set
    End Property

    ''' <summary>
    ''' Fills cbFont from DsFonts and sets txtSize to 12. It picks the entry whose upper-cased name
    ''' is TIMES NEW ROMAN; if there is none, it picks the first entry.
    ''' </summary>
    Private Function NapFont() As Integer
        On Error GoTo ketthuc
        cbFont.Items.Clear()
        ' Option Strict is Off, so the integer becomes the text "12".
        txtSize.Text = 12
        Dim i As Short
        Dim N As String
        For i = 0 To DsFonts.Count - 1
            N = DsFonts(i).ToString
            KQ = cbFont.Items.Add(N)
            ' When several entries match, the last match stays selected. Each selection also
            ' raises cbFont_SelectedIndexChanged.
            If N.ToUpper = "TIMES NEW ROMAN" Then cbFont.SelectedIndex = i
        Next
        If cbFont.Text.Trim = String.Empty AndAlso cbFont.Items.Count > 0 Then cbFont.SelectedIndex = 0
ketthuc:
        N = Nothing
        If Err.Number Then
            NapFont = Err.Number
            ErrHdObject.Trap(Err.Number, Err.Description, "Dòng : " & Erl() & ". Module : ClsTuDienNhom.NapFont")
            Err.Clear()
        End If
    End Function

    Private Sub cbFont_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbFont.SelectedIndexChanged
        Dim Fo As Font
        If Not cbFont.Text.Trim = String.Empty Then
            ' Only the face changes. The size, style and unit of the current selection are kept;
            ' a selection of several fonts has no SelectionFont and takes the box's own font.
            Dim Cu As Font = If(txtTPCV.SelectionFont, txtTPCV.Font)
            Fo = New Font(cbFont.Text.Trim, Cu.Size, Cu.Style, Cu.Unit)
            txtTPCV.SelectionFont = Fo
        End If
        Fo = Nothing
    End Sub

    ''' <summary>
    ''' Applies the size only on Enter. Text that is not numeric falls back to 12. Val's result is
    ''' converted to Int16 with rounding to even, so "10.5" gives 10 and "11.5" gives 12. The unit
    ''' is always points, unlike cbFont's handler, which keeps the current unit.
    ''' </summary>
    Private Sub txtSize_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtSize.KeyUp
        If e.KeyCode = Keys.Return Then
            Dim str2 As String = txtSize.Text.Trim
            If Not IsNumeric(str2) Then str2 = "12"
            Dim i As Int16 = Val(str2)
            Dim Cu As Font = If(txtTPCV.SelectionFont, txtTPCV.Font)
            Dim Fo As New Font(Cu.Name, i, Cu.Style, GraphicsUnit.Point)
            txtTPCV.SelectionFont = Fo
            str2 = Nothing
            Fo = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Toggles Bold on the selection and keeps its other style flags. For an Italic and Underline
    ''' selection that is not bold, the result is Italic + Underline + Bold. With a mixed selection,
    ''' SelectionFont is Nothing, and the font comes from cbFont and txtSize with Bold only.
    ''' </summary>
    Private Sub cmdBold_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdBold.Click
        Dim Fo As Font = txtTPCV.SelectionFont
        Dim newFo As Font
        Dim fName As String
        Dim fSize As Int16
        Dim fStyle As FontStyle
        Dim TmpStr As String
        Dim b As Boolean
        Dim fUnit As GraphicsUnit

        If Not Fo Is Nothing Then
            fName = Fo.Name
            ' Fo.Size is a Single stored into Int16, so a 10.5 point selection becomes 10 in the
            ' rebuilt font.
            fSize = Fo.Size
            fStyle = FontStyle.Regular
            If Fo.Italic Then fStyle = FontStyle.Italic
            ' FontStyle values are single bit flags and each is added at most once, so + gives the
            ' same result as Or here.
            If Fo.Underline Then fStyle = fStyle + FontStyle.Underline
            If Fo.Strikeout Then fStyle = fStyle + FontStyle.Strikeout
            b = Not Fo.Bold
            If b Then fStyle = fStyle + FontStyle.Bold
            fUnit = Fo.Unit
        Else
            fName = cbFont.Text.Trim
            TmpStr = txtSize.Text.Trim
            If Not IsNumeric(TmpStr) Then TmpStr = "12"
            fSize = Val(TmpStr)
            fStyle = FontStyle.Bold
            fUnit = GraphicsUnit.Point
        End If
        newFo = New Font(fName, fSize, fStyle, fUnit)
        txtTPCV.SelectionFont = newFo
        TmpStr = Nothing
        fName = Nothing
        newFo = Nothing
        Fo = Nothing
    End Sub

    ''' <summary>
    ''' Same rebuild as cmdBold_Click, with Italic as the flag that is toggled.
    ''' </summary>
    Private Sub cmdItalic_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdItalic.Click
        Dim Fo As Font = txtTPCV.SelectionFont
        Dim newFo As Font
        Dim fName As String
        Dim fSize As Int16
        Dim fStyle As FontStyle
        Dim TmpStr As String
        Dim b As Boolean
        Dim fUnit As GraphicsUnit
        If Not Fo Is Nothing Then
            fName = Fo.Name
            fSize = Fo.Size
            fStyle = FontStyle.Regular
            If Fo.Bold Then fStyle = FontStyle.Bold
            If Fo.Underline Then fStyle = fStyle + FontStyle.Underline
            If Fo.Strikeout Then fStyle = fStyle + FontStyle.Strikeout
            b = Not Fo.Italic
            If b Then fStyle = fStyle + FontStyle.Italic
            fUnit = Fo.Unit
        Else
            fName = cbFont.Text.Trim
            TmpStr = txtSize.Text.Trim
            If Not IsNumeric(TmpStr) Then TmpStr = "12"
            fSize = Val(TmpStr)
            fStyle = FontStyle.Italic
            fUnit = GraphicsUnit.Point
        End If
        newFo = New Font(fName, fSize, fStyle, fUnit)
        txtTPCV.SelectionFont = newFo
        TmpStr = Nothing
        fName = Nothing
        newFo = Nothing
        Fo = Nothing
    End Sub

    ''' <summary>
    ''' Same rebuild as cmdBold_Click, with Underline as the flag that is toggled.
    ''' </summary>
    Private Sub cmdUnderline_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdUnderline.Click
        Dim Fo As Font = txtTPCV.SelectionFont
        Dim newFo As Font
        Dim fName As String
        Dim fSize As Int16
        Dim fStyle As FontStyle
        Dim TmpStr As String
        Dim b As Boolean
        Dim fUnit As GraphicsUnit
        If Not Fo Is Nothing Then
            fName = Fo.Name
            fSize = Fo.Size
            fStyle = FontStyle.Regular
            If Fo.Italic Then fStyle = FontStyle.Italic
            If Fo.Bold Then fStyle = fStyle + FontStyle.Bold
            If Fo.Strikeout Then fStyle = fStyle + FontStyle.Strikeout
            b = Not Fo.Underline
            If b Then fStyle = fStyle + FontStyle.Underline
            fUnit = Fo.Unit
        Else
            fName = cbFont.Text.Trim
            TmpStr = txtSize.Text.Trim
            If Not IsNumeric(TmpStr) Then TmpStr = "12"
            fSize = Val(TmpStr)
            fStyle = FontStyle.Underline
            fUnit = GraphicsUnit.Point
        End If
        newFo = New Font(fName, fSize, fStyle, fUnit)
        txtTPCV.SelectionFont = newFo
        TmpStr = Nothing
        fName = Nothing
        newFo = Nothing
        Fo = Nothing
    End Sub

    ''' <summary>
    ''' LayMuc refills cbMuc and selects its first item, and that selection reaches cbMuc's handler
    ''' and reloads the grid. This handler checks only DangTinhToan, so it also runs during
    ''' ComBoChange, which is how ComBoChange gets Muc and Nhom rows reloaded without calling
    ''' LayMuc.
    ''' </summary>
    Private Sub cbChuong_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbChuong.SelectedIndexChanged
        If Not DangTinhToan Then
            KQ = LayMuc()
        End If
    End Sub

    Private Sub cbMuc_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbMuc.SelectedIndexChanged
        If Not DangTinhToan Then
            KQ = NapTuDienNhom()
        End If
    End Sub

    ''' <summary>
    ''' Only a cbTinh change reloads the table names; both cbTinh and cbTDN changes reload the file
    ''' and the Chuong list.
    ''' </summary>
    Private Sub cbTinh_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbTinh.SelectedIndexChanged
        If Not DangTinhToan Then
            KQ = ComBoChange("cbTinh")
        End If
    End Sub

    Private Sub cbTDN_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbTDN.SelectedIndexChanged
        If Not DangTinhToan Then
            KQ = ComBoChange("cbTDN")
        End If
    End Sub

    Private Sub cmdNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNew.Click
        KQ = TaoBangTuDienNhomMoi()
    End Sub

    Private Sub cmdSua_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSua.Click
        KQ = ThemSuaTDN(False)
    End Sub

    Private Sub cmdThem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdThem.Click
        KQ = ThemSuaTDN(True)
    End Sub

    ''' <summary>
    ''' Entry point that loads the whole dialog and shows it modally. Each step from
    ''' NhayDenTDNBenNgoai to LayMuc runs only while KQ is still 0. DangTinhToan suppresses combo
    ''' events for the whole chain, so each reload is called explicitly.
    ''' </summary>
    Public Function NhapSuaTuDienNhom() As Integer
        On Error GoTo ErrHandle
        Dim DaCo As Boolean

        DangTinhToan = True
        LanDau = True
        DaNapTDN = False
        KQ = NapCacThanhPho() 'Nap ten cac tinh co trong phan mem.
        If KQ = 0 Then KQ = NhayDenTDNBenNgoai(DaCo) 'Nhay den bang TDN set truoc
        If KQ = 0 Then KQ = NapTenBangTdNhom(DaCo) 'Nap ten cac bang TDN cua tinh hien hanh
        If KQ = 0 Then KQ = LayTenTepTDN() 'Lay ten tep cua Bang TDN hien hanh.
        If KQ = 0 Then KQ = LayChuong()
        If KQ = 0 Then KQ = LayMuc()
        ' Runs whatever KQ holds. If LayMuc found Muc rows, the selection it made was suppressed
        ' and the grid is still empty, so it loads here. If there were no Muc rows, LayMuc already
        ' loaded the grid and DaNapTDN stops a second load.
        If Not DaNapTDN Then KQ = NapTuDienNhom()
        LanDau = False
        DangTinhToan = False
        ' ShowDialog returns when the form is hidden by cmdDong or by the cancelled close. Its
        ' DialogResult goes to KQ, not to this function's result.
        KQ = frmTDN.ShowDialog
        Exit Function
ErrHandle:
        NhapSuaTuDienNhom = Err.Number
        ErrHdObject.Trap(Err.Number, Err.Description, "Dòng : " & Erl() & ". Module : NhapSuaTuDienNhom")
        Err.Clear()
    End Function

    ''' <summary>
    ''' When LanDau is set, another chain is already running, and the call does nothing. This blocks
    ''' the cbTDN event that NapTenBangTdNhom raises when it selects an item. KQ is reset first
    ''' because it is shared and may hold an older failure.
    ''' </summary>
    Private Function ComBoChange(ByRef ComboBoxName As String) As Integer
        On Error GoTo ErrHandle
        Dim DaCo As Boolean
        KQ = 0
        If Not LanDau Then
            LanDau = True
            If ComboBoxName = "cbTinh" Then KQ = NapTenBangTdNhom(DaCo)
            If KQ = 0 Then KQ = LayTenTepTDN()
            If KQ = 0 Then KQ = LayChuong()
            LanDau = False
        End If
        Exit Function
ErrHandle:
        ComBoChange = Err.Number
        ErrHdObject.Trap(Err.Number, Err.Description, "Dòng : " & Erl() & ". Module : ComBoChange")
        Err.Clear()
    End Function

    'Ham nay nap ten bang Tu dien nhom cua tinh hien hanh
    Private Function NapTenBangTdNhom(ByRef DaCo As Boolean) As Integer
        On Error GoTo ketthuc
        Dim Rs As OleDb.OleDbDataReader
        Dim Cn As OleDb.OleDbConnection
        Dim i As Integer
        Dim Tinh As String
        Dim TDNs As String
        Dim TepTT As String
        Dim TenNhom As String
        Dim ChuaCo As Boolean
        Dim Chung As Boolean
        cbTDN.Items.Clear()
        If cbTinh.Items.Count > 0 Then
            i = cbTinh.SelectedIndex
            ' cbTinh.SelectedIndex must be a valid TinhTag index. At -1 the read fails, and the
            ' error is trapped at ketthuc.
            TinhHT = TinhTag(i).Trim
            TepTT = DuongDan & "\Templates\Tinh.mdb"
            TDNs = "Select TdNhom, sPath From Tinh Where ThuMuc = '" & TinhHT & "' And Chon = True And Status = True"
            KQ = cDataProcess.CreateReadOnlyTable(TepTT, Rs, Cn, TDNs, True)
            If Rs.HasRows Then
                Dim j As Integer = -1
                Do While Rs.Read
                    If Not Rs.IsDBNull(0) Then
                        TenNhom = Rs("TdNhom").ToString.Trim
                    Else : TenNhom = String.Empty
                    End If
                    If Not Rs.IsDBNull(1) Then
                        Tinh = Rs("sPath").ToString.Trim
                    Else : Tinh = String.Empty
                    End If
                    If Not Tinh = String.Empty AndAlso Not TenNhom = String.Empty Then
                        Chung = clsVatLieu.DungChung(Tinh, clsVatLieu.eLoaiCSDL.TdNhom)
                        ChuaCo = False
                        ' ChuaCo becomes True when TenNhom is already among the listed items.
                        For k As Integer = 0 To cbTDN.Items.Count - 1
                            If TenNhom = cbTDN.Items(k) Then
                                ChuaCo = True
                                Exit For
                            End If
                        Next
                        If Not ChuaCo Then
                            j = j + 1
                            ' j starts at -1 and grows with each added item, so TdNhomChung(j)
                            ' lines up with the cbTDN index of the name added next.
                            ReDim Preserve TdNhomChung(j)
                            TdNhomChung(j) = Chung
                            KQ = cbTDN.Items.Add(TenNhom)

                        End If
                    End If
                Loop
            End If
            If cbTDN.Items.Count > 0 Then
                If Not DaCo Then
                    cbTDN.SelectedIndex = 0
                Else
                    For i = 0 To cbTDN.Items.Count - 1
                        If cbTDN.Items(i).ToString.ToUpper = BangTDNHT.ToUpper Then
                            cbTDN.SelectedIndex = i
                            Exit For
                        End If
                    Next
                    ' With no match the For loop leaves i equal to Items.Count. For example, with
                    ' 3 items and no match, i = 3 and the first table is selected.
                    If i >= cbTDN.Items.Count Then cbTDN.SelectedIndex = 0
                End If
            End If
        End If
ketthuc:
        TepTT = Nothing
        TDNs = Nothing
        TenNhom = Nothing
        Tinh = String.Empty
        ' The reader and connection are closed on both the normal path and the error path.
        cDataProcess.CloseTable(Rs, True)
        cDataProcess.CloseConnection(Cn, True)
        If Err.Number Then
            NapTenBangTdNhom = Err.Number
            ErrHdObject.Trap(Err.Number, Err.Description, "Dòng : " & Erl() & ". Module : ClsTuDienNhom.NapTenBangTdNhom")
            Err.Clear()
        End If
    End Function

    'Nap tu dien nhom, tu bang Tu Dien Nhom Hien Hanh. ChiTiet chinh trong phan vat tu duoc hien len form, va len luu tru o dang
    'Moi mot tinh thi bang Tu dien nhom rieng biet
    Private Function NapTuDienNhom() As Integer
        Dim SQL As String
        Dim itCot() As Single
        Dim i As Short

        On Error GoTo ketthuc
        ReDim itCot(1)
        If Not BangTDNHT = String.Empty Then
            SQL = "Select Ma As [Mã nhóm], Ten As [Tên nhóm], NoiDung As [Thành phần công việc] From [" & BangTDNHT & "] Where Loai = " & eChungLoai.Nhom
            If Not cbChuong.Text.Trim = String.Empty Then
                i = cbChuong.SelectedIndex
                SQL = SQL & " And MaChuong = '" & MaChuong(i) & "'"
            End If
            If Not cbMuc.Text.Trim = String.Empty Then
                i = cbMuc.SelectedIndex
                SQL = SQL & " And MaMuc = '" & MaMuc(i) & "'"
            End If
            SQL = SQL & " Order By Ma"
            txtMa.Text = String.Empty
            txtTen.Text = String.Empty
            txtTPCV.Text = String.Empty
            BangTDN = cDataProcess.CreateMoveAbleTable(CnTDN, SQL)
            ' The widths of the first two columns are saved here and put back after the rebinding,
            ' so the widths in place before the reload are kept.
            itCot(0) = shTDN.Columns(0).Width
            itCot(1) = shTDN.Columns(1).Width
            grdTDN.DataSource = BangTDN
            shTDN.Columns(0).Width = itCot(0)
            shTDN.Columns(1).Width = itCot(1)
            ' i is the last row index. It is -1 for an empty result, and then formatting and
            ' showing the first row are skipped.
            i = shTDN.RowCount - 1
            If i > -1 Then
                shTDN.Cells(0, 0, i, 1).Font = grdFont
                shTDN.Cells(0, 0, i, 1).CellType = TextCellType
                cUtilities.TuDongGianDong(shTDN, 0, i)
                shTDN.ActiveRowIndex = 0
                grdTDN.ShowActiveCell(VerticalPosition.Nearest, HorizontalPosition.Nearest)
                i = shTDN.ActiveRowIndex
                HienVatTuTuSheetLenTxt(i)
            End If
            ' Column 2 holds the RTF NoiDung. It is hidden in the grid and shown in txtTPCV
            ' instead.
            shTDN.Columns(2).Visible = False
            DaNapTDN = True
            CmdThemChuong.Enabled = True
            CmdThemMuc.Enabled = True
        Else
            ' Without a current table the grid is left as it was, and DaNapTDN is not set.
            NapTuDienNhom = KhoatErr
            KQ = MessageBox.Show("Không có bảng Từ điển nhóm của tỉnh : " & cbTinh.Text, "Thông báo !", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
ketthuc:
        SQL = Nothing
        itCot = Nothing
        If Err.Number Then
            NapTuDienNhom = Err.Number
            ErrHdObject.Trap(Err.Number, Err.Description, "Dòng : " & Erl() & ". Module : ClsTuDienNhom.NapTuDienNhom")
            Err.Clear()
        End If
    End Function

    'Lay ve ten va duong dan cua Bang Tu dien nhom hien tai, dung de len Form sua
    Private Function LayTenTepTDN() As Integer
        On Error GoTo ketthuc
        Dim i As Integer
        cDataProcess.CloseConnection(CnTDN, True)
        If cbTDN.Items.Count > 0 Then
            BangTDNHT = cbTDN.Text
            i = cbTDN.SelectedIndex
            ' This index needs TdNhomChung to stay parallel with cbTDN.Items.
            If TdNhomChung(i) Then
                TepTDNHT = DuongDan & "\DinhMuc\DinhMuc\TdNhom.mdb"
                lblChung.Text = "Từ điển nhóm dùng chung trong : " & DuongDan & "\DinhMuc\DinhMuc"
            Else
                TepTDNHT = DuongDan & "\DonGia\" & TinhHT & "\TdNhom.mdb"
                lblChung.Text = "Từ điển nhóm dùng riêng cho tỉnh " & cbTinh.Text
            End If
            cDataProcess.CreateConnection(CnTDN, TepTDNHT)
        Else
            LayTenTepTDN = KhoatErr
            BangTDNHT = String.Empty
        End If
        Exit Function
ketthuc:
        LayTenTepTDN = Err.Number
        ErrHdObject.Trap(Err.Number, Err.Description, "Dòng : " & Erl() & ". Module : ClsTuDienNhom.LayTenTepTDN")
        Err.Clear()
    End Function

    'Lay Chuong de phuc vu cho truyen du lieu vao form sua
    Private Function LayChuong() As Integer
        On Error GoTo ketthuc
        Dim Rs As OleDb.OleDbDataReader
        Dim i As Integer
        Dim SQL As String = "Select Ma, Ten From [" & BangTDNHT & "] Where Loai = " & eChungLoai.Chuong
        KQ = cDataProcess.CreateReadOnlyTable(TepTDNHT, Rs, CnTDN, SQL, False)
        cbChuong.Items.Clear()
        cbMuc.Items.Clear()
        If Rs.HasRows Then
            i = -1
            ' MaChuong is reset only when rows exist. Old entries left otherwise are not read,
            ' because every read goes through an index of the now empty cbChuong.
            MaChuong = Nothing
            Do While Rs.Read
                i = i + 1
                ReDim Preserve MaChuong(i)
                MaChuong(i) = Rs("Ma")
                KQ = cbChuong.Items.Add(MaChuong(i) & " - " & Rs("Ten"))
            Loop
        End If
        If cbChuong.Items.Count > 0 Then
            cbChuong.SelectedIndex = 0
        Else
            txtMa.Text = String.Empty
            txtTen.Text = String.Empty
            txtTPCV.Text = String.Empty
            grdTDN.DataSource = Nothing
            DaNapTDN = False
        End If
ketthuc:
        SQL = Nothing
        cDataProcess.CloseTable(Rs, True)
        If Err.Number Then
            LayChuong = Err.Number
            ErrHdObject.Trap(Err.Number, Err.Description, "Dòng : " & Erl() & ". Module : ClsTuDienNhom.LayChuong")
            Err.Clear()
        End If
    End Function

    'Lay Muc de phuc vu cho truyen du lieu vao form sua
    Private Function LayMuc() As Integer
        On Error GoTo ketthuc
        Dim Rs As OleDb.OleDbDataReader
        Dim SQL As String
        Dim i As Integer
        cbMuc.Items.Clear()
        MaMuc = Nothing
        TongMaMuc = -1
        If cbChuong.Items.Count > 0 Then
            i = cbChuong.SelectedIndex
            SQL = "Select Ma, Ten From [" & BangTDNHT & "] Where Loai = " & eChungLoai.Muc & " And MaChuong = '" & MaChuong(i) & "'"
            KQ = cDataProcess.CreateReadOnlyTable(TepTDNHT, Rs, CnTDN, SQL, False)
            If Rs.HasRows Then
                Do While Rs.Read
                    TongMaMuc = TongMaMuc + 1
                    ReDim Preserve MaMuc(TongMaMuc)
                    MaMuc(TongMaMuc) = Rs("Ma")
                    KQ = cbMuc.Items.Add(Rs("Ma") & " - " & Rs("Ten"))
                Loop
            End If
            If cbMuc.Items.Count > 0 Then
                cbMuc.SelectedIndex = 0
            Else
                ' With no Muc rows, cbMuc has no text, so NapTuDienNhom filters by Chuong only.
                KQ = NapTuDienNhom()
            End If
        End If
ketthuc:
        SQL = Nothing
        cDataProcess.CloseTable(Rs, True)
        If Err.Number Then
            LayMuc = Err.Number
            ErrHdObject.Trap(Err.Number, Err.Description, "Dòng : " & Erl() & ". Module : ClsTuDienNhom.LayMuc")
            Err.Clear()
        End If
    End Function

    'Ham nay tra ve True neu da nhay toi Tu Dien Nhom cua Ben Ngoai. False (Ben trong) neu khong tim thay Nhom
    Private Function NhayDenTDNBenNgoai(ByRef DaCo As Boolean) As Integer
        Dim i As Integer
        Dim SQL As String
        Dim TepTT As String
        Dim Dat As String
        Dim Rs As OleDb.OleDbDataReader
        Dim Cn As OleDb.OleDbConnection

        On Error GoTo GiaiPhong
        DaCo = False
        If Not BangTDNHTNgoai = String.Empty AndAlso Not TinhHTNgoai = String.Empty Then
            For i = 0 To cbTinh.Items.Count - 1
                If cbTinh.Items(i).ToString.ToUpper = TinhHTNgoai.ToUpper Then
                    cbTinh.SelectedIndex = i
                    DaCo = True
                    ' TinhTag has entries only when NapCacThanhPho read at least one row.
                    If TongTinh >= 0 Then TinhHT = TinhTag(i)
                    'Tim vi tri cua Tu Dien Nhom nay
                    SQL = "Select sPath From Tinh Where ThuMuc = '" & TinhHT & "' And TdNhom = '" & BangTDNHTNgoai & "' And Status =True And Chon = True"
                    TepTT = DuongDan & "\Templates\Tinh.mdb"
                    KQ = cDataProcess.CreateReadOnlyTable(TepTT, Rs, Cn, SQL, True)
                    If Not KQ = 0 Then NhayDenTDNBenNgoai = KQ : GoTo GiaiPhong
                    If Rs.HasRows Then
                        KQ = Rs.Read = True
                        Dat = Rs("sPath").ToString.Trim
                        If clsVatLieu.DungChung(Dat, clsVatLieu.eLoaiCSDL.TdNhom) Then
                            TepTDNHT = DuongDan & "\DinhMuc\DinhMuc\TdNhom.mdb"
                        Else
                            TepTDNHT = DuongDan & "\DonGia\" & TinhHT & "\TdNhom.mdb"
                        End If
                    End If
                    ' Set even when no Tinh.mdb row matched, so the name is still searched for in
                    ' cbTDN afterwards.
                    BangTDNHT = BangTDNHTNgoai
                    Exit For
                End If
            Next
        End If
GiaiPhong:
        SQL = Nothing
        TepTT = Nothing
        Dat = Nothing
        cDataProcess.CloseTable(Rs, True)
        cDataProcess.CloseConnection(Cn, True)
        If Err.Number Then
            NhayDenTDNBenNgoai = Err.Number
            ErrHdObject.Trap(Err.Number, Err.Description, "Dòng : " & Erl() & ". Module : ClsVatLieu.NhayDenTDNBenNgoai")
            Err.Clear()
        End If
    End Function

    ''' <summary>
    ''' Hides the form instead of closing it, so ShowDialog returns and the same form and connection
    ''' stay ready for the next NhapSuaTuDienNhom.
    ''' </summary>
    Private Sub CmdDong_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDong.Click
        frmTDN.Hide()
    End Sub

    ''' <summary>
    ''' Records the current Chuong and Muc codes and hands the table, file, connection and
    ''' formatting to CMObj for Chuong editing, with Me as TuDienNhom. TroLaiViTriCu then reloads
    ''' the lists and reselects those codes where they still exist.
    ''' </summary>
    Private Sub CmdThemChuong_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdThemChuong.Click
        Dim CuChuong As String
        Dim CuMuc As String
        Dim i As Short
        On Error GoTo KetThuc
        If cbTDN.Text.Trim = String.Empty Then GoTo KetThuc
        If cbChuong.Items.Count > 0 Then
            i = cbChuong.SelectedIndex
            CuChuong = MaChuong(i)
            If cbMuc.Items.Count > 0 Then
                i = cbMuc.SelectedIndex
                CuMuc = MaMuc(i)
            End If
        End If
        CMObj.Loai = eChungLoai.Chuong
        CMObj.TenBangTDN = BangTDNHT
        CMObj.TenTepTDN = TepTDNHT
        CMObj.CnTDN = CnTDN
        CMObj.TextCellType = TextCellType
        CMObj.grdFont = grdFont
        CMObj.TuDienNhom = Me
        KQ = CMObj.NhapSuaChuongMuc
        KQ = TroLaiViTriCu(CuChuong, CuMuc)
KetThuc:
        CuChuong = Nothing
        CuMuc = Nothing
        If Err.Number Then
            ErrHdObject.Trap(Err.Number, Err.Description, "Dòng : " & Erl() & ". Module : ClsTuDienNhom.CmdTC_Click")
            Err.Clear()
        End If
    End Sub

    ''' <summary>
    ''' Same as CmdThemChuong_Click with Loai set to Muc. It also passes the Ma of the selected
    ''' Chuong, so CMObj works under that Chuong.
    ''' </summary>
    Private Sub CmdThemMuc_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdThemMuc.Click
        Dim CuChuong As String
        Dim CuMuc As String
        On Error GoTo KetThuc
        If cbTDN.Text.Trim = String.Empty Then GoTo KetThuc
        Dim i As Short
        If cbChuong.Items.Count > 0 Then
            i = cbChuong.SelectedIndex
            CuChuong = MaChuong(i)
            If cbMuc.Items.Count > 0 Then
                i = cbMuc.SelectedIndex
                CuMuc = MaMuc(i)
            End If
        End If
        CMObj.Loai = eChungLoai.Muc
        CMObj.TenBangTDN = BangTDNHT
        CMObj.TenTepTDN = TepTDNHT
        CMObj.CnTDN = CnTDN
        If cbChuong.Items.Count > 0 Then
            i = cbChuong.SelectedIndex
            CMObj.MaChuong = MaChuong(i)
        End If
        CMObj.TextCellType = TextCellType
        CMObj.grdFont = grdFont
        CMObj.TuDienNhom = Me
        KQ = CMObj.NhapSuaChuongMuc
        KQ = TroLaiViTriCu(CuChuong, CuMuc)
KetThuc:
        CuChuong = Nothing
        CuMuc = Nothing
        If Err.Number Then
            ErrHdObject.Trap(Err.Number, Err.Description, "Dòng : " & Erl() & ". Module : ClsTuDienNhom.CmdTM_Click")
            Err.Clear()
        End If
    End Sub

    ''' <summary>
    ''' Reloads the Chuong list, which selects the first Chuong, then reselects ChuongCu by code.
    ''' Setting cbChuong.SelectedIndex reloads cbMuc and MaMuc through the event before the inner
    ''' loop searches for MucCu. For example, an old Chuong at index 2 triggers LayMuc for that
    ''' Chuong, and then MucCu is looked up among its Muc rows. Codes that no longer exist leave the
    ''' first items selected.
    ''' </summary>
    Private Function TroLaiViTriCu(ByRef ChuongCu As String, ByRef MucCu As String) As Integer
        Dim i As Short
        Dim j As Short

        On Error GoTo ketthuc
        KQ = LayChuong()
        If Not ChuongCu = String.Empty Then

            If cbChuong.Items.Count > 0 Then
                For i = 0 To cbChuong.Items.Count - 1
                    If MaChuong(i) = ChuongCu Then
                        cbChuong.SelectedIndex = i
                        If MucCu = String.Empty Then Exit For
                        If cbMuc.Items.Count > 0 Then
                            For j = 0 To cbMuc.Items.Count - 1 'Chi truy van them cac muc khi co muc duoc only dau
                                If MaMuc(j) = MucCu Then
                                    cbMuc.SelectedIndex = j
                                    Exit For
                                End If
                            Next
                        End If
                        Exit For
                    End If
                Next
            End If
        End If

ketthuc:
        If Err.Number Then
            TroLaiViTriCu = Err.Number
            ErrHdObject.Trap(Err.Number, Err.Description, "Dòng : " & Erl() & ". Module : ClsTuDienNhom.TroLaiViTriCu")
            Err.Clear()
        End If
    End Function

    ''' <summary>
    ''' Inserts (Them True) or updates the active grid row (Them False) as a Nhom row. It refuses
    ''' when no grid is loaded, when there is no Chuong, or when there is no row to edit. The file
    ''' is written first and BangTDN is changed only after ExecuteNonQuery succeeds; an error skips
    ''' to KetThuc and leaves the grid unchanged.
    ''' </summary>
    Private Function ThemSuaTDN(ByRef Them As Boolean) As Integer
        On Error GoTo KetThuc
        If Not DaNapTDN Then GoTo KetThuc
        If cbChuong.Items.Count = 0 Then
            ThemSuaTDN = KhoatErr
            KQ = MessageBox.Show("Chưa có chương hiện hành để thêm / sửa nhóm.", "Cảnh báo !", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            GoTo KetThuc
        ElseIf BangTDN.Rows.Count = 0 AndAlso Not Them Then
            ThemSuaTDN = KhoatErr
            KQ = MessageBox.Show("Chưa có dữ liệu Từ điển nhóm cũ để sửa.", "Cảnh báo !", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            GoTo KetThuc
        End If
        ' Quotes are removed and the text is upper-cased, so " ab'c " becomes "ABC". An empty
        ' result is refused.
        Dim Ma As String = txtMa.Text.Trim.Replace("'", String.Empty).ToUpper
        If Ma = String.Empty Then
            KQ = MessageBox.Show("Mã Từ điển nhóm không được rỗng", "Cảnh báo !", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            GoTo KetThuc
        End If
        ' STT is always written as 0, and GhiChu as an empty string.
        Dim SoThuTu As Int16 = 0
        Dim Ten As String = txtTen.Text.Trim.Replace("'", String.Empty)
        Dim NoiDung As String = RtfDeLuu(txtTPCV)
        Dim GhiChu As String = String.Empty
        Dim ViTri As Int16 = cbChuong.SelectedIndex
        Dim MaC = MaChuong(ViTri) 'Ma chuong
        Dim MaM As String = String.Empty 'Ma muc
        ' Both statements after Then belong to the If, so MaM stays empty when the current Chuong
        ' has no Muc rows.
        If TongMaMuc >= 0 Then ViTri = cbMuc.SelectedIndex : MaM = MaMuc(ViTri)
        Dim DaCo As Boolean
        Dim Lenh As String
        Dim DaBam As Int16
        Dim Dong As DataRow
        If Them Then
            ' Only inserts are checked. KiemTraDaCoBanGhi looks at every Loai, so a Chuong or Muc
            ' row with the same Ma also blocks the insert.
            DaCo = KiemTraDaCoBanGhi(Ma)
            If DaCo Then
                KQ = MessageBox.Show("Đã tồn tại mã số " & Ma & " này rồi.", "Thông báo !", MessageBoxButtons.OK, MessageBoxIcon.Information)
                ThemSuaTDN = KhoatErr
                GoTo KetThuc
            End If
            Dong = BangTDN.NewRow
            Lenh = "Insert Into [" & BangTDNHT & "] (STT, Ma, Ten, NoiDung, GhiChu, Loai, MaChuong, MaMuc) Values (" & _
                    SoThuTu & ", ?, ?, ?, ?, " & eChungLoai.Nhom & ", ?, ?)"
        Else
            DaBam = shTDN.ActiveRowIndex
            Dong = BangTDN.Rows.Item(DaBam)
            Lenh = "Update [" & BangTDNHT & "] Set STT = " & SoThuTu & ", Ma = ?, Ten = ?, NoiDung = ?, GhiChu = ?" & _
                    ", Loai = " & eChungLoai.Nhom & ", MaChuong = ?, MaMuc = ? Where Ma = ? And Ten = ? And Loai = " & eChungLoai.Nhom
        End If
        ' OleDb binds ? markers by position, not by name. The Add calls below must follow the
        ' order of the markers in Lenh: Ma, Ten, NoiDung, GhiChu, MaChuong, MaMuc, then the old Ma
        ' and Ten for the Update's Where clause.
        Dim Cm As New OleDb.OleDbCommand(Lenh, CnTDN)
        Cm.Parameters.AddWithValue("@Ma", Ma)
        Cm.Parameters.AddWithValue("@Ten", Ten)
        ' Typed as LongVarWChar so that the RTF text is sent as a long text value.
        Cm.Parameters.Add("@NoiDung", OleDb.OleDbType.LongVarWChar).Value = NoiDung
        Cm.Parameters.AddWithValue("@GhiChu", GhiChu)
        Cm.Parameters.AddWithValue("@MaChuong", MaC)
        Cm.Parameters.AddWithValue("@MaMuc", MaM)
        If Not Them Then
            ' The old Ma and Ten are read from the DataRow before they are overwritten below, so
            ' the Where clause finds the row as it was stored.
            Cm.Parameters.AddWithValue("@MaCu", Dong(0).ToString)
            Cm.Parameters.AddWithValue("@TenCu", Dong(1).ToString)
        End If
        KQ = Cm.ExecuteNonQuery
        Dong(0) = Ma
        Dong(1) = Ten
        Dong(2) = NoiDung

        If Them Then
            ' The new row goes to the end of BangTDN and is made the active row. It is not
            ' re-sorted by Ma until the next NapTuDienNhom.
            BangTDN.Rows.Add(Dong)
            shTDN.ActiveRowIndex = shTDN.Rows.Count - 1
            grdTDN.ShowActiveCell(VerticalPosition.Nearest, HorizontalPosition.Nearest)
        End If
        If grdTDN.Enabled AndAlso grdTDN.Visible Then KQ = grdTDN.Focus
KetThuc:
        Ma = Nothing
        Ten = Nothing
        NoiDung = Nothing
        GhiChu = Nothing
        MaC = Nothing
        MaM = Nothing
        Lenh = Nothing
        Dong = Nothing
        Cm = Nothing
        If Err.Number Then
            ThemSuaTDN = Err.Number
            ErrHdObject.Trap(Err.Number, Err.Description, "Dòng : " & Erl() & ". Module : ClsTuDienNhom.ThemSuaTDN")
            Err.Clear()
        End If
    End Function

    Private Sub CmdXoa_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdXoa.Click
        Dim DaBam As Short
        Dim Lenh As String
        Dim Cm As OleDb.OleDbCommand
        Dim Ma As String
        Dim Ten As String
        On Error GoTo ketthuc
        ' ActiveRowIndex is -1 when the sheet has no rows, and the method then returns without
        ' asking.
        DaBam = shTDN.ActiveRowIndex
        If DaBam < 0 Then Exit Sub
        KQ = MessageBox.Show("Có chắc chắn xóa Nhóm hiện tại không ?", "Xác nhận ?", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
        If KQ = vbNo Then Exit Sub
        Ma = shTDN.Cells(DaBam, 0).Text
        Ten = shTDN.Cells(DaBam, 1).Text
        ' Ma and Ten are read from the grid before RemoveAt shifts the rows. The database row is
        ' deleted by Ma, Ten and Loai = Nhom, and the grid row is removed after that succeeds.
        Lenh = "Delete * From [" & BangTDNHT & "] Where Ma = ? And Ten = ? And Loai = " & eChungLoai.Nhom
        Cm = New OleDb.OleDbCommand(Lenh, CnTDN)
        Cm.Parameters.AddWithValue("@Ma", Ma)
        Cm.Parameters.AddWithValue("@Ten", Ten)
        KQ = Cm.ExecuteNonQuery
        BangTDN.Rows.RemoveAt(DaBam)
        ' The active index is read again after the removal, so the edit boxes show whichever row
        ' the sheet now marks active.
        DaBam = shTDN.ActiveRowIndex
        HienVatTuTuSheetLenTxt(DaBam)
ketthuc:
        Lenh = Nothing
        Ma = Nothing
        Ten = Nothing
        Cm = Nothing
        If Err.Number Then
            ErrHdObject.Trap(Err.Number, Err.Description, "Dòng : " & Erl() & ". Module : ClsTuDienNhom.CmdXoa_Click")
            Err.Clear()
        End If
    End Sub

    ''' <summary>
    ''' After confirmation, it clears the lists, boxes and BangTDN, closes CMObj's view, drops
    ''' BangTDNHT from the open file, and removes the name from cbTDN. grdTDN is enabled again at
    ''' ketthuc on every path, including a No answer.
    ''' </summary>
    Private Sub CmdXoaBang_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdXoaBang.Click
        Dim i As Int16
        Dim NhomChunga() As Boolean
        Dim j As Int16
        Dim k As Int16

        On Error GoTo ketthuc
        KQ = MessageBox.Show("Bạn có chắc chắn xoá toàn bộ bảng Từ điển nhóm """ & BangTDNHT & """ không ?", "Xác nhận ?", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
        If KQ = vbYes Then
            grdTDN.Enabled = False
            grdTDN.DataSource = Nothing
            cbChuong.Items.Clear()
            cbMuc.Items.Clear()
            txtMa.Text = String.Empty
            txtTen.Text = String.Empty
            txtTPCV.Text = String.Empty
            BangTDN = Nothing
            KQ = CMObj.DongChuongMuc
            cDataProcess.DeleteTableInAccessFile(CnTDN, BangTDNHT)
            i = cbTDN.SelectedIndex
            ' TdNhomChung is rebuilt without index i so it stays parallel with cbTDN after
            ' RemoveAt. For items A, B, C with flags T, F, T, removing B gives flags T, T for
            ' items A, C; the extra last slot stays False.
            ReDim NhomChunga(cbTDN.Items.Count - 1)
            k = -1
            For j = 0 To cbTDN.Items.Count - 1
                If Not j = i Then
                    k = k + 1
                    NhomChunga(k) = TdNhomChung(j)
                End If
            Next
            TdNhomChung = Nothing
            TdNhomChung = NhomChunga
            NhomChunga = Nothing
            cbTDN.Items.RemoveAt(i)
            CmdThemChuong.Enabled = False
            CmdThemMuc.Enabled = False
        End If
ketthuc:
        grdTDN.Enabled = True
        NhomChunga = Nothing
        If Err.Number Then
            ErrHdObject.Trap(Err.Number, Err.Description, "Dòng : " & Erl() & ". Module : ClsTuDienNhom.CmdXoaBang_Click")
            Err.Clear()
        End If
    End Sub

    ''' <summary>
    ''' Destructor sets ChoPhepUnload before it closes the form, so only that close gets through
    ''' this handler.
    ''' </summary>
    Private Sub frmTDN_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles frmTDN.FormClosing
        If Not ChoPhepUnload Then
            e.Cancel = True 'Ngan ko cho Unload Form ma minh Go
            frmTDN.Hide() 'Thay vao do chi An Form di.
        End If
    End Sub

    ''' <summary>
    ''' Fills cbTinh and TinhTag in step from the distinct Ten_Tinh and ThuMuc pairs of chosen,
    ''' active rows in Templates\Tinh.mdb, ordered by ThuMuc. A missing file or no rows shows a
    ''' warning and returns KhoatErr, which stops NhapSuaTuDienNhom's chain. Selecting index 0
    ''' raises no load, because DangTinhToan is True during that chain.
    ''' </summary>
    Private Function NapCacThanhPho() As Integer
        On Error GoTo ketthuc
        Dim Rs As OleDb.OleDbDataReader
        Dim Cn As OleDb.OleDbConnection
        Dim SQL As String
        Dim Tinh As String
        Dim TepTT As String = DuongDan & "\Templates\Tinh.mdb"
        If System.IO.File.Exists(TepTT) Then
            SQL = "Select Distinct Ten_Tinh, ThuMuc From Tinh Where Chon = True And Status = True Order By ThuMuc"
            KQ = cDataProcess.CreateReadOnlyTable(TepTT, Rs, Cn, SQL, True)
            If Not KQ = 0 Then
                NapCacThanhPho = KQ
                GoTo ketthuc
            End If
            cbTinh.Items.Clear()
            TongTinh = -1
            If Rs.HasRows Then
                Do While Rs.Read
                    Tinh = Rs("Ten_Tinh").ToString.Trim
                    KQ = cbTinh.Items.Add(Tinh)
                    TongTinh = TongTinh + 1
                    ReDim Preserve TinhTag(TongTinh)
                    TinhTag(TongTinh) = Rs("ThuMuc")
                Loop
                If cbTinh.Items.Count > 0 Then
                    cbTinh.SelectedIndex = 0
                End If
            Else
                KQ = MessageBox.Show("Chưa có tỉnh nào được chọn lựa !", "Cảnh báo !", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                NapCacThanhPho = KhoatErr
            End If
        Else
            KQ = MessageBox.Show("Không tìm thấy tệp : """ & TepTT & """" & vbCrLf & "Bạn phải copy lại tệp này hoặc cài đặt lại phần mềm.", "Cảnh báo !", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            NapCacThanhPho = KhoatErr
        End If
ketthuc:
        Tinh = Nothing
        SQL = Nothing
        TepTT = Nothing
        cDataProcess.CloseTable(Rs, True)
        cDataProcess.CloseConnection(Cn, True)
        If Err.Number Then
            NapCacThanhPho = Err.Number
            ErrHdObject.Trap(Err.Number, Err.Description, "Dòng : " & Erl() & ". Module : ClsTuDienNhom.NapCacThanhPho")
            Err.Clear()
        End If
    End Function

    ''' <summary>
    ''' e.NewRow is the row being entered, so the edit boxes follow the new position.
    ''' </summary>
    Private Sub grdTDN_LeaveCell(ByVal sender As Object, ByVal e As FarPoint.Win.Spread.LeaveCellEventArgs) Handles grdTDN.LeaveCell
        Dim i As Short
        On Error GoTo ketthuc
        i = e.NewRow
        HienVatTuTuSheetLenTxt(i)
ketthuc:
        If Err.Number Then
            ErrHdObject.Trap(Err.Number, Err.Description, "Dòng : " & Erl() & ". Module : clsTuDienNhom.grdTDN_LeaveCell")
            Err.Clear()
        End If
    End Sub

    ''' <summary>
    ''' Copies Ma, Ten and the RTF NoiDung of BangTDN row Dong into the edit boxes. It does nothing
    ''' unless clsVatLieu.KiemTraBang sets Kt, or when Dong is negative. Sheet row numbers are used
    ''' directly as DataTable indexes. A row past the end raises an error that is trapped below.
    ''' </summary>
    Friend Sub HienVatTuTuSheetLenTxt(ByRef Dong As Short)
        Dim Kt As Boolean
        Dim Dr As DataRow
        On Error GoTo ketthuc
        KQ = clsVatLieu.KiemTraBang(BangTDN, Kt)
        If Kt Then
            If Dong >= 0 Then
                Dr = BangTDN.Rows(Dong)
                txtMa.Text = Dr(0)
                txtTen.Text = Dr(1)
                txtTPCV.Rtf = Dr(2)
            End If
        End If
ketthuc:
        Dr = Nothing
        If Err.Number Then
            ErrHdObject.Trap(Err.Number, Err.Description, "Dòng : " & Erl() & ". Module : clsTuDienNhom.HienVatTuTuSheetLenTxt")
            Err.Clear()
        End If
    End Sub

    'Ham nay tao mot bang TDN moi.
    Private Function TaoBangTuDienNhomMoi() As Integer
        On Error GoTo kethuc
        Dim frmT As New frmTen
        Dim Tim As Boolean
        With frmT
            .Text = "Tạo bảng Từ điển nhóm mới"
            .LblDG.Text = "Tên bảng từ điển nhóm"
            .OptBang.Text = "Tạo bảng từ điển nhóm mới"
            .OptBangKT.Text = "Tạo bảng từ điển nhóm mới - kế thừa bảng hiện hành"
        End With
        Dim TD As String
        Dim Lenh As String
        Dim Cm As OleDb.OleDbCommand
        Do
            KQ = frmT.ShowDialog
            TD = frmT.TxtDG.Text.Trim
            If frmT.Tag <> "OK" Then TaoBangTuDienNhomMoi = KhoatErr : GoTo kethuc
            If Not TD = String.Empty Then
                Tim = cDataProcess.CheckExistATableInAccessFile(CnTDN, TD)
                If Tim Then
                    KQ = MessageBox.Show("Đã tồn tại bảng " & TD & " trong tep " & TepTDNHT & "." & vbCrLf & "Xin bạn hãy đặt tên khác.", "Cảnh báo !", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                End If
                frmT.Tag = String.Empty
            Else
                Tim = True
                frmT.Tag = String.Empty
                KQ = MessageBox.Show("Bạn chưa điền tên Từ điển nhóm mới cần tạo !", "Cảnh báo !", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End If
        Loop Until Tim = False
        Me.frmTDN.Refresh()
        If Not BangTDNHT = String.Empty Then
            ' Select Into copies the current table's columns into TD. For the OptBang choice the
            ' following Delete empties TD; otherwise TD keeps a full copy of the rows.
            If frmT.OptBang.Checked Then
                Lenh = "Select * Into [" & TD & "] From [" & BangTDNHT & "] Where Ma = 'ƯĂÂ~'"
            Else
                Lenh = "Select * Into [" & TD & "] From [" & BangTDNHT & "]"
            End If
            Cm = New OleDb.OleDbCommand(Lenh, CnTDN)
            KQ = Cm.ExecuteNonQuery
            If frmT.OptBang.Checked Then
                Lenh = "Delete * From [" & TD & "]"
                Cm.CommandText = Lenh
                KQ = Cm.ExecuteNonQuery
            End If
        Else    'Chua co bang thi ko the sao chep tu bang nao duoc
            TaoBangTuDienNhomMoi = KhoatErr
            KQ = MessageBox.Show("Chưa có bảng Từ điển nhóm hiện hành !", "Cảnh báo !", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            GoTo kethuc
        End If
        ' The new table lives in the same file as the current one, so it gets the current table's
        ' shared flag. Selecting it raises cbTDN's event, which connects to it and loads its
        ' Chuong rows.
        Dim i As Int16 = cbTDN.SelectedIndex
        KQ = cbTDN.Items.Add(TD)
        Dim j As Int16 = cbTDN.Items.Count - 1
        ReDim Preserve TdNhomChung(j)
        TdNhomChung(j) = TdNhomChung(i)
        cbTDN.SelectedIndex = j
kethuc:
        Lenh = Nothing
        TD = Nothing
        frmT.Close()
        frmT = Nothing
        Cm = Nothing
        If Err.Number Then
            TaoBangTuDienNhomMoi = Err.Number
            ErrHdObject.Trap(Err.Number, Err.Description, "Dòng : " & Erl() & ". Module : ClsTuDienNhom.TaoBangTuDienNhomMoi")
            Err.Clear()
        End If
    End Function

    'Ham nay kiem tra Ma So Vat Lieu da ton tai trong CSDL hi chua.
    Friend Function KiemTraDaCoBanGhi(ByRef MaSo As String) As Boolean
        Dim SQL As String
        Dim Rs As OleDb.OleDbDataReader
        KiemTraDaCoBanGhi = False
        SQL = "Select Top 1 Ma From [" & BangTDNHT & "] Where Ma = '" & MaSo & "'"
        KQ = cDataProcess.CreateReadOnlyTable(TepTDNHT, Rs, CnTDN, SQL, False)
        If KQ = 0 Then
            If Rs.HasRows Then
                KiemTraDaCoBanGhi = True
            End If
        End If
        SQL = Nothing
        cDataProcess.CloseTable(Rs, True)
    End Function

    ''' <summary>
    ''' Loai values stored in every table row. Each query here filters on one of them to keep
    ''' Chuong, Muc and Nhom rows apart within the same table.
    ''' </summary>
    Friend Enum eChungLoai As Byte
        Chuong = 1
        Muc = 2 'Ten khac la Co
        Nhom = 3
    End Enum
End Class
