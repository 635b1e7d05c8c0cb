' Adapts the inherited materials screen to machine records and adds a small text box wrapper used
' for its input fields. Constructor binds the controls of frmMay to the inherited fields and pairs
' six wrappers with FieldName by index, in the same column order as SQLChuan. DinhDang and
' GanTieuDeCot extend the base grid formatting for the extra columns. ThemTruongThieu adds a
' missing MaChuan column to a table. The update button copies LuongTho and DGG from a
' configuration workbook into BangVT by matching MaChuan, then saves through Adapter.
' clsNewTextBox exposes typed access to one TextBox and moves focus on arrow and Enter keys.
Option Strict Off
Option Explicit On

Imports FarPoint.Win.Spread
Imports VB = Microsoft.VisualBasic
Imports System.Data.OleDb
Imports FarPoint.Win.Spread.CellType
Imports G8Data.cUtilities
Imports G8Data.cOleDbField
Imports G8Data.cBaseField
Imports velvaDor.cErrHandler
Imports System.IO.Path
Imports System.Data.SqlTypes
Imports System.Math
Imports System.IO.File
Imports DuToanEx60.eModule
Imports FarPoint.Excel

Public Class clsMay
    Inherits clsVatLieu

    ''' <summary>
    ''' Workbook name, joined with DuongDan and ThuMucCauHinh to locate the price sheet read by the
    ''' update button.
    ''' </summary>
    Public TepMau As String = "TinhNcMay1134_2015.xls"
    Public ThuMucCauHinh As String = "CauHinh"

    Private WithEvents frmVT As frmMay

    ''' <summary>
    ''' Lương thợ box, which only this class has; it is bound to Txt(4).
    ''' </summary>
    Private TxtLuong As TextBox

    ''' <summary>
    ''' Declared WithEvents so the Handles clauses below bind their Click handlers once the form's
    ''' buttons are assigned in Constructor.
    ''' </summary>
    Private WithEvents cmdMaChuan As Button
    Private WithEvents cmdCapNhatTuGiaCaMayTinh As Button

    ''' <summary>
    ''' Returns 0 on success or the trapped error number; the same frmMay instance is held both here
    ''' and in the base field frmThat.
    ''' </summary>
    Friend Overrides Function Constructor() As Integer
        On Error GoTo ErrorHandler
        ChoPhepUnload = False
        LoaiCSDL = eLoaiCSDL.May

        TongTinh = -1
        DaSuaDoi = False
        IDFieldName = "MSVT"
        TenTruongTen = "TenVT"
        CotTen = 1
        CotCanLoc = -1
        CotVuaLoc = -1

        frmVT = New frmMay

        frmThat = frmVT

        ChkTiep = frmVT.ChkTiep
        txtDG = frmVT.txtDG
        txtDV = frmVT.txtDV
        txtTen = frmVT.txtTen
        txtMS = frmVT.txtMS
        TxtLuong = frmVT.txtLuong
        txtLocTheoCot = frmVT.txtLocTheoCot
        cbTinh = frmVT.CbTinh
        cbVT = frmVT.CbVL
        grdVT = frmVT.grdVT
        grdVT.EditModeReplace = True
        grdVT.AutoClipboard = False
        grdVT.ScrollTipPolicy = CType(1, FarPoint.Win.Spread.ScrollTipPolicy)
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
        cmdMaChuan = frmVT.cmdMaChuan
        cmdCapNhatTuGiaCaMayTinh = frmVT.cmdCapNhatTuGiaCaMayTinh


        ' TongField is the upper bound, so six slots 0 to 5; Txt(i), FieldName(i) and the SQLChuan
        ' column at position i describe the same field.
        TongField = 5
        ReDim Txt(TongField)
        Dim i As Byte
        For i = 0 To 2
            Txt(i) = New clsNewTextBox(clsNewTextBox.eKieuDuLieu.KieuText)
        Next
        For i = 3 To 4
            Txt(i) = New clsNewTextBox(clsNewTextBox.eKieuDuLieu.KieuNumber)
        Next
        Txt(TongField) = New clsNewTextBox(clsNewTextBox.eKieuDuLieu.KieuText)

        Txt(0).pTextBox = txtMS ' Ma so vat lieu
        Txt(1).pTextBox = txtTen ' Ten vat lieu
        Txt(2).pTextBox = txtDV ' Don vi
        Txt(3).pTextBox = txtDG ' Don gia
        Txt(4).pTextBox = TxtLuong ' Luong tho
        Txt(5).pTextBox = frmVT.txtMaChuan ' Ma chuan

        ReDim FieldName(TongField)
        FieldName(0) = "MSVT"
        FieldName(1) = "TenVT"
        FieldName(2) = "DvTinh"
        FieldName(3) = "DGG"
        FieldName(4) = "LuongTho"
        FieldName(5) = "MaChuan"

        ' Lay do rong cot
        LayDoRongCot()

        TextCellType = New TextCellType
        TextCellType.WordWrap = True
        NcDonGia = TaoNumberCellType(1, ",", ".", True)
        SQLChuan = "Select MSVT, TenVT, DvTinh, DGG, LuongTho, MaChuan"
' Reached on success as well; Err.Number is then zero and the result stays 0.
ErrorHandler:
        If Err.Number Then
            Constructor = Err.Number
            ErrHdObject.Trap(Err.Number, Err.Description, "Dòng : " & CStr(Erl()) & ". Module : clsMay.Constructor")
            Err.Clear()
        End If
    End Function

    ''' <summary>
    ''' Runs the base cleanup first, then releases the references owned here; ExitHandler runs on
    ''' both the success and error paths.
    ''' </summary>
    Public Function Destructor() As Integer
        On Error GoTo ErrorHandler
        KQ = MyBase.Destructor()

        TepMau = Nothing
        ThuMucCauHinh = Nothing

        TxtLuong = Nothing

        cmdMaChuan = Nothing
        cmdCapNhatTuGiaCaMayTinh = Nothing

        frmVT = Nothing

        GoTo ExitHandler
ErrorHandler:
        Destructor = Err.Number
        ErrHdObject.Trap(Err.Number, Err.Description, "Dòng : " & CStr(Erl()) & ". Module : Destructor")
        Err.Clear()
ExitHandler:
        ErrHdObject = Nothing
    End Function


    ''' <summary>
    ''' Needs at least one row, because the cell range runs to Rows.Count - 1; columns 3 and 4 (DGG,
    ''' LuongTho) get the numeric cell type and column 5 (MaChuan) is centred.
    ''' </summary>
    Friend Overrides Sub DinhDang()
        If shVT.Rows.Count = 0 Then Exit Sub
        MyBase.DinhDang()
        shVT.Cells(0, 3, shVT.Rows.Count - 1, 4).CellType = NcDonGia
        shVT.Columns(5).HorizontalAlignment = CellHorizontalAlignment.Center
    End Sub

    ''' <summary>
    ''' Base labels are set first, then the two columns only machines have.
    ''' </summary>
    Friend Overrides Sub GanTieuDeCot()
        MyBase.GanTieuDeCot()

        shVT.Columns(4).Label = "Lương thợ"
        shVT.Columns(5).Label = "Mã chuẩn"
    End Sub

    ''' <summary>
    ''' Scans Fields case-insensitively for MACHUAN; if absent, adds a text column 50 wide for
    ''' VatLieu tables and 10 wide otherwise, then sets CoThem True. Returns 0 or the error number.
    ''' When Fields is Nothing, nothing runs and CoThem stays False.
    ''' </summary>
    Friend Shared Function ThemTruongThieu(ByRef Fields() As cOleDbField, ByRef Cn As OleDbConnection, ByRef TenBang As String, ByRef CoThem As Boolean, ByRef Loai As eLoaiCSDL) As Integer
        On Error GoTo ErrorHandler
        Dim CmD As OleDbCommand
        Dim Found As Boolean
        Dim SQL As String
        Dim TK As Integer
        Dim KetQua As Integer
        CoThem = False
        If Not Fields Is Nothing Then
            CmD = New OleDbCommand
            CmD.Connection = Cn
            Found = False
            For TK = 0 To Fields.GetUpperBound(0)
                If CType(Fields(TK), cBaseField).Name.ToUpper = "MACHUAN" Then
                    Found = True
                    Exit For
                End If
            Next
            If Not Found Then
                Dim Cot As String = VB.IIf(Loai = eLoaiCSDL.VatLieu, "50", "10")
                SQL = "Alter Table [" & TenBang & "]  Add Column MaChuan Text (" & Cot & ")"
                CmD.CommandText = SQL
                KetQua = CmD.ExecuteNonQuery
                ' Fills existing rows with an empty string so the new column holds no nulls.
                SQL = "Update [" & TenBang & "]  Set MaChuan = ''"
                CmD.CommandText = SQL
                KetQua = CmD.ExecuteNonQuery
                CoThem = True
                Cot = Nothing
            End If
        End If

' Shared exit for both paths; the error number is returned only when one was raised.
ErrorHandler:
        SQL = Nothing
        CmD = Nothing
        If Err.Number Then
            ThemTruongThieu = Err.Number
            Err.Clear()
        End If
    End Function

    Private Sub cmdCapNhatTuGiaCaMayTinh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCapNhatTuGiaCaMayTinh.Click
        ' Link đến bảng tính giá NC, ca máy

        On Error GoTo ErrHandler
        ' For example, DuongDan "C:\DT" gives "C:\DT\CauHinh\TinhNcMay1134_2015.xls".
        Dim TepMayTinh As String = DuongDan & "\" & ThuMucCauHinh & "\" & TepMau
        If Not Exists(TepMayTinh) Then
            KQ = MessageBox.Show("Không tìm thấy tệp : " & TepMayTinh, "Cảnh báo !", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            ' ErrHandler is the common exit; with no error raised it only resets the cursor and
            ' releases locals.
            GoTo ErrHandler
        End If

        KQ = MessageBox.Show("Có chắc chắn cập nhật Lương thợ và Đơn giá ca máy từ Bảng tính giá NC, Ca máy không ?", "Xác nhận ?", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
        ' Answering No leaves BangVT untouched.
        If KQ = MsgBoxResult.No Then GoTo ErrHandler

        Cursor.Current = Cursors.WaitCursor
        frmVT.Refresh()

        Dim MayTinh As New FpSpread
        If Not MayTinh.OpenExcel(TepMayTinh, CType(3, ExcelOpenFlags)) Then
            Cursor.Current = Cursors.Default
            KQ = MessageBox.Show("Không mở được tệp : " & TepMayTinh, "Cảnh báo !", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            GoTo ErrHandler
        End If
        ' Only the third sheet (index 2) is searched.
        Dim shMay As SheetView = MayTinh.Sheets(2)

        ' The last row holding data bounds the search inclusively.
        Dim RowMaxMayTinh As Short = shMay.GetLastNonEmptyRow(NonEmptyItemFlag.Data)

        Dim MaVl As String
        Dim s As String
        Dim r As System.Data.DataRow
        Dim i As Integer
        Dim k As Short

        ' Each row ends in one of three cases: null, blank or unmatched MaChuan sets both prices
        ' to 0; a match copies sheet column 13 to LuongTho and column 17 to DGG, each only when
        ' its cell text is not blank, otherwise keeping the old value. For example, "m12" becomes
        ' "M12" and matches the sheet row whose column 1, trimmed and upper-cased, is "M12".
        For i = 0 To BangVT.Rows.Count - 1
            r = BangVT.Rows(i)
            If Not r.IsNull("MaChuan") Then
                MaVl = r.Item("MaChuan").ToUpper
                If MaVl.Trim = String.Empty Then
                    GoTo NextRow
                Else
                    For k = 0 To RowMaxMayTinh
                        If MaVl = shMay.Cells(k, 1).Text.Trim.ToUpper Then
                            Exit For
                        End If
                    Next
                    ' When no row matched, the loop leaves k at RowMaxMayTinh + 1.
                    If k > RowMaxMayTinh Then
                        GoTo NextRow
                    Else
                        s = shMay.Cells(k, 13).Text.Trim
                        If s <> String.Empty Then
                            r("LuongTho") = shMay.Cells(k, 13).Value
                        End If
                        s = shMay.Cells(k, 17).Text.Trim
                        If s <> String.Empty Then
                            r("DGG") = shMay.Cells(k, 17).Value
                        End If
                    End If
                End If
            Else
' Shared target for the null, blank and unmatched cases.
NextRow:
                r("LuongTho") = 0
                r("DGG") = 0
            End If
        Next
        r = Nothing

        ' Writes every changed row of BangVT back to the database in one call.
        KQ = Adapter.Update(BangVT)


        Cursor.Current = Cursors.Default
        KQ = MessageBox.Show("Đã cập nhật xong !", "Thông báo !", MessageBoxButtons.OK, MessageBoxIcon.Information)

ErrHandler:
        Cursor.Current = Cursors.Default
        TepMayTinh = Nothing
        MaVl = Nothing
        s = Nothing
        r = Nothing
        shMay = Nothing
        MayTinh = Nothing
        If Err.Number Then
            ErrHdObject.Trap(Err.Number, Err.Description, "Dòng : " & CStr(Erl()) & ". Module : cmdCapNhatTuGiaCaMayTinh.Click")
            Err.Clear()
        End If
    End Sub
    ''' <summary>
    ''' Hands the machine type, the base path and the MaChuan box to ThayMaChuan.
    ''' </summary>
    Private Sub cmdMaChuan_Click(ByVal sender As Object, _
                                 ByVal e As EventArgs) Handles cmdMaChuan.Click
        ThayMaChuan(clsDinhMuc.eLoaiVT.May, DuongDan, frmVT.txtMaChuan)
    End Sub
End Class

''' <summary>
''' Wraps one TextBox set through pTextBox; KieuDuLieu records whether the field is text, number or
''' date.
''' </summary>
Public Class clsNewTextBox
    Public KieuDuLieu As eKieuDuLieu
    Enum eKieuDuLieu As Byte
        KieuText = 1
        KieuNumber = 2
        KieuDate = 3
    End Enum

    Private WithEvents TextBox As TextBox

    Sub New()
    End Sub

    Sub New(ByRef KieuDuLieu As eKieuDuLieu)
        Me.KieuDuLieu = KieuDuLieu
    End Sub

    ''' <summary>
    ''' Target tab index is the current one plus 1 (forward) or minus 1, e.g. 4 becomes 5 on Down.
    ''' The scan stops at the first sibling with that TabIndex that is enabled and visible and
    ''' accepts focus. The return value is left at 0.
    ''' </summary>
    Private Function ChuyenDoiTuong(ByRef Cong As Boolean) As Integer
        Dim N As Integer = CInt(VB.IIf(Cong, TextBox.TabIndex + 1, TextBox.TabIndex - 1))
        ' Typed as Object so TabIndex and Focus are late-bound on each control.
        Dim P As Object = TextBox.Parent
        Dim rC As Integer
        Dim i As Integer
        rC = CInt(P.Controls.Count - 1)
        For i = 0 To rC
            If HasTabIndex(P.Controls(i)) Then
                If P.Controls(i).TabIndex = N Then
                    If P.Controls(i).Enabled And P.Controls(i).Visible Then
                        If HasFocus(P.Controls(i)) Then
                            Exit For
                        End If
                    End If
                End If
            End If
        Next
        P = Nothing
    End Function

    Property pTextBox() As TextBox
        Get
            pTextBox = TextBox
        End Get
        Set(ByVal Value As TextBox)
            TextBox = Value
        End Set
    End Property

    Property Text() As String
        Get
            Text = TextBox.Text
        End Get
        Set(ByVal Value As String)
            TextBox.Text = Value
        End Set
    End Property

    ''' <summary>
    ''' Reading converts the text with CDblK. Writing shows 0 as an empty box; other values have "."
    ''' replaced by ",", so 1.5 is shown as "1,5".
    ''' </summary>
    Property Number() As Double
        Get
            Number = CDblK(TextBox.Text)
        End Get
        Set(ByVal Value As Double)
            If Value <> 0 Then
                Dim ch As String
                ch = Value.ToString
                ch = ch.Replace("."c, ","c)
                TextBox.Text = ch
                ch = Nothing
            Else
                TextBox.Text = String.Empty
            End If

        End Set
    End Property

    Property ForeColor() As Color
        Get
            ForeColor = TextBox.ForeColor
        End Get
        Set(ByVal Value As Color)
            TextBox.ForeColor = Value
        End Set
    End Property

    Property BackColor() As Color
        Get
            BackColor = TextBox.BackColor
        End Get
        Set(ByVal Value As Color)
            TextBox.BackColor = Value
        End Set
    End Property

    ''' <summary>
    ''' Up moves to the previous tab stop; Down and Enter move to the next.
    ''' </summary>
    Private Sub TextBox_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TextBox.KeyDown
        If e.KeyCode = Keys.Up OrElse e.KeyCode = Keys.Down OrElse e.KeyCode = Keys.Enter Then
            Application.DoEvents()
            Dim r As Integer = ChuyenDoiTuong(VB.IIf(e.KeyCode = Keys.Up, False, True))
        End If
    End Sub

    ''' <summary>
    ''' Reads TabIndex late-bound; a raised error means the object has no such member and the result
    ''' is False.
    ''' </summary>
    Private Function HasTabIndex(ByRef Obj As Object) As Boolean
        Dim TB As Short
        On Error Resume Next
        TB = Obj.TabIndex
        If Err.Number = 0 Then
            HasTabIndex = True
            Exit Function
        End If
        HasTabIndex = False
        Err.Clear()
    End Function

    ''' <summary>
    ''' True only when the Focus call raises no error and returns True.
    ''' </summary>
    Private Function HasFocus(ByRef Obj As Object) As Boolean
        Dim F As Boolean
        On Error Resume Next
        F = Obj.Focus
        If Err.Number = 0 Then
            If F Then
                HasFocus = True
                Exit Function
            End If
        End If
        HasFocus = False
        Err.Clear()
    End Function

    ''' <summary>
    ''' Clearing the WithEvents field also detaches the KeyDown handler.
    ''' </summary>
    Sub Destructor()
        TextBox = Nothing
    End Sub
End Class
