' Uploads bid unit prices from a FarPoint spreadsheet into the input boxes of a bidding web page
' driven through Selenium, using one spreadsheet row for each fillable input. VanChuyenOto takes
' the rows and columns from the caller, and VanChuyenOtoExcel lets the user pick them on an Excel
' form. Each entry point stores the sheet, row range and columns in fields, wires up the form's
' controls, shows the form modally and runs Destructor once the dialog returns. The upload button
' calls TaiLen, which walks each page of the web table and lets DienDuLieuTrangHienTai consume
' rows, with the field Dong as the cursor shared across pages. A stop request travels through
' DangTai, which is checked between pages.
Imports System.Data.SqlClient
Imports FarPoint.Win.Spread

Public Class cCuocOto : Inherits cPhuongTien
    ''' <summary>
    ''' When True, DienKyHieuXuatXu runs after each page; it is reset to False the first time a page
    ''' has no text area, so later pages skip that step.
    ''' </summary>
    Private LaHangHoa As Boolean
    Private TuExcel As Boolean
    Private DangTai As Boolean
    ''' <summary>
    ''' Zero-based sheet row to upload next; it starts at TuDong and keeps counting across web
    ''' pages.
    ''' </summary>
    Private Dong As Integer
    Private TuDong As Integer
    Private DenDong As Integer
    Private CotKL As Integer
    Private CotTien As Integer
    Private Cell As Cell
    Private Sheet As SheetView
    Private Value As Object
    ''' <summary>
    ''' Text sent to the web input, or "0" when LayGiaTriCell finds nothing usable in the cell.
    ''' </summary>
    Private TextValue As String

    Private lblTrang As Label
    Private lblKQ As Label
    Private prTienTrinh As ProgressBar
    Private WithEvents cmdTaiLen As Button
    Private WithEvents cmdDong As Button
    Private lblThoiGian As Label
    Private Frm As Form
    Private cbCotKL As ComboBox
    Private cbCotTien As ComboBox
    Private txtTuDong As TextBox
    Private txtDenDong As TextBox

    Private Const Website As String = "https://muasamcong.mpi.gov.vn"
    Private Const e_Bidding As String = "E-BIDDING | LCNT"
    Private Const Select_ As String = "select"
    Private Const Input As String = "input"
    Private Const TextArea As String = "textarea"

    Public Sub New()
        DangTai = False
        TuExcel = False
    End Sub

    ''' <summary>
    ''' Releases the control references and closes and disposes the form once the dialog has
    ''' returned.
    ''' </summary>
    Public Overloads Sub Destructor()
        Me.Destructor(False)
        DangTai = False
        TextValue = Nothing
        Value = Nothing
        Cell = Nothing
        Sheet = Nothing

        lblTrang = Nothing
        lblKQ = Nothing
        prTienTrinh = Nothing
        cmdTaiLen = Nothing
        cmdDong = Nothing
        lblThoiGian = Nothing
        cbCotKL = Nothing
        cbCotTien = Nothing
        txtTuDong = Nothing
        txtDenDong = Nothing
        If Frm IsNot Nothing Then
            Frm.Close()
            Frm.Dispose()
            Frm = Nothing
        End If
    End Sub


#Region "Thu Dich Chuyen"
    Public Overloads Function ThuDichChuyen(ByRef PhuongTien As Object) As Boolean
        ' The base overload is reached only after Host points at the bidding site.
        Host = Website
        Return ThuDichChuyen(PhuongTien, True, True)
    End Function
#End Region

#Region "Tai Len"
    Private Sub cmdDong_Click(sender As Object, e As EventArgs) Handles cmdDong.Click
        ' Closing during an upload asks first. Yes clears DangTai, which TaiLen checks after
        ' DoEvents at the start of the next page, so the current page is finished before the loop
        ' stops.
        If DangTai Then
            KQ = MessageBox.Show("Bạn có muốn dừng tải dữ liệu lên không ?", "Xác nhận ?", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
            If KQ = vbNo Then Exit Sub
            DangTai = False
        End If
        ' Hiding the modal form lets ShowDialog return in the entry point, which then calls
        ' Destructor.
        Frm.Hide()
    End Sub

    Private Sub cmdTaiLen_Click(sender As Object, e As EventArgs) Handles cmdTaiLen.Click
        TaiLen()
    End Sub

    Private Sub TaiLen()
        ' A runtime error jumps to Bye, which is also reached on normal completion, on cancel and
        ' when the window search fails; only a nonzero Err.Number shows the error box.
        On Error GoTo Bye
        XoaLoi()

        ' In Excel mode the sheet, columns and row range are read from the form. A nonzero result
        ' returns before the button is disabled, so nothing has to be undone.
        If TuExcel Then
            KQ = XacDinhDuLieuTuExcel()
            If KQ <> 0 Then Exit Sub
        Else
            ' The combo holds the labels of columns 0 to CotTien in order, so its index is the
            ' column number.
            CotTien = cbCotTien.SelectedIndex
        End If

        Dim OTrang As Selenium.SelectElement
        Dim ObjTieu As Selenium.WebElement
        Dim Trang As Integer
        Dim TongTrang As Integer
        Dim i As Integer
        Dim Mode As MessageBoxIcon
        Dim ThoiGian As Double

        MoKhoaControl(False)
        Dong = TuDong

        HienThiBatDau()
        ' One progress step per sheet row, counting rows skipped for zero values; rows 4 to 19
        ' give a maximum of 16.
        prTienTrinh.Maximum = DenDong - TuDong + 1

        TimWebDauThau()
        KQ = SetForegroundWindow(Frm.Handle.ToInt32)

        Dim NoiDung As String
        Dim ChuoiThoiGian As String
        Dim tgBatDau As DateTime
        Dim UpDu As Boolean

        ' A truthy CuLy after the window search ends the upload with the prepared message.
        If CuLy Then
            KQ = MessageBox.Show(NoiDungVC, "Cảnh báo!", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            GoTo Bye
        End If

        KQ = MessageBox.Show("Bạn có chắc chắn Tải dữ liệu đơn giá dự thầu lên website không?", "Xác nhận?", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
        If KQ = vbNo Then GoTo Bye

        tgBatDau = DateTime.Now
        DangTai = True
        LaHangHoa = True

        ' TongTrang is the highest page index, or 0 when the page has no page selector.
        XacDinhSoTrang(OTrang, TongTrang)

        UpDu = True
        ' Runs TongTrang + 1 times, and a page is selected only when a selector exists. Dong past
        ' DenDong ends the loop, and if pages still remain (i < TongTrang) the website has more
        ' rows than the range, which is reported through UpDu.
        For i = 0 To TongTrang
            Trang = Trang + 1
            lblTrang.Text = "Trang " & Trang.ToString
            Application.DoEvents()
            If DangTai = False Then Exit For

            If TongTrang > 0 Then OTrang.SelectByIndex(i)
            DienDuLieuTrangHienTai(ObjTieu, UpDu)
            If UpDu = False Then Exit For
            If Dong > DenDong Then
                If i < TongTrang Then
                    UpDu = False
                End If
                Exit For
            End If
            Application.DoEvents()
        Next

        ' Returns the web table to its first page.
        If TongTrang > 0 Then OTrang.SelectByIndex(0)
        ' A stop from cmdDong skips the summary.
        If DangTai = False Then GoTo Bye
        Dim tgKetThuc As DateTime = DateTime.Now
        ' Duration in minutes to one decimal, at least 0.1, with a comma as separator: 95 seconds
        ' is 1.583 minutes, shown as "1,6".
        ThoiGian = Math.Round((tgKetThuc - tgBatDau).TotalMinutes, 1, MidpointRounding.AwayFromZero)
        If ThoiGian < 0.1 Then ThoiGian = 0.1
        ChuoiThoiGian = ThoiGian.ToString.Replace("."c, ","c)

        lblThoiGian.Text = "Thời gian tải lên: " & ChuoiThoiGian & " phút"
        lblThoiGian.Visible = True

        KQ = SetForegroundWindow(Frm.Handle.ToInt32)
        NoiDung = "Đã tải xong đơn giá dự thầu lên Website" & vbNewLine &
                  "Thời gian tải lên: " & ChuoiThoiGian & " phút"

        Mode = MessageBoxIcon.Information
        ' Dong still inside the range means the web rows ran out first. Dong, the zero-based next
        ' row, equals the one-based number of the last row handled, and it is shown against
        ' DenDong + 1, the one-based last row.
        If Dong <= DenDong Then
            Mode = MessageBoxIcon.Warning
            NoiDung = NoiDung & vbNewLine & vbNewLine & "Tuy nhiên, mới tải lên dòng thứ " & Dong.ToString & "/" & (DenDong + 1).ToString &
                      " thì đã đến dòng cuối trên website." & vbNewLine &
                      "Xin hãy kiểm tra lại: Số lượng công tác và Những dòng phân loại, nhóm công tác, phân hạng mục thì không điền đơn giá."
        ElseIf UpDu = False Then
            ' UpDu False means fillable inputs remained on the website after the range ended.
            Mode = MessageBoxIcon.Warning
            NoiDung = NoiDung & vbNewLine & vbNewLine & "Tuy nhiên vẫn chưa tải dữ liệu lên đủ tất cả các dòng trên website." & vbNewLine &
                "Xin hãy kiểm tra lại: Số lượng công tác và Đơn giá công tác."
        End If

        KQ = MessageBox.Show(NoiDung, "Thông báo !", MessageBoxButtons.OK, Mode)

Bye:
        ' Common exit after locking: the upload button is re-enabled and the form is brought
        ' forward again.
        DangTai = False
        NoiDung = Nothing
        ChuoiThoiGian = Nothing
        ObjTieu = Nothing
        OTrang = Nothing
        MoKhoaControl(True)

        KQ = SetForegroundWindow(Frm.Handle.ToInt32)
        If Err.Number Then
            KQ = MessageBox.Show("Đã xảy ra lỗi trong quá trình tải dữ liệu lên" & vbNewLine & vbNewLine &
                                 "Mã số lỗi: " & Err.Number & vbNewLine &
                                 "Nội dung lỗi: " & Err.Description,
                                 "Cảnh báo !", MessageBoxButtons.OK, MessageBoxIcon.Error)
            GanLoi()
        End If
    End Sub

    ''' <summary>
    ''' Only the upload button is toggled; the close button stays usable so an upload can be
    ''' stopped.
    ''' </summary>
    Private Sub MoKhoaControl(ByRef Mo As Boolean)
        If cmdTaiLen IsNot Nothing Then cmdTaiLen.Enabled = Mo
    End Sub

    ''' <summary>
    ''' Clears the page, row and progress displays before the dialog shows and before each upload.
    ''' </summary>
    Private Sub HienThiBatDau()
        lblTrang.Text = String.Empty
        lblKQ.Text = String.Empty
        prTienTrinh.Value = 0

        lblThoiGian.Visible = False
    End Sub

    ''' <summary>
    ''' Fills the fillable inputs of the current page in order, using one sheet row per input
    ''' starting at Dong. A row whose quantity or price reads as "0" is skipped without using the
    ''' input: i is decremented so the same input gets the next row. With inputs A and B, row 4 of
    ''' quantity 0 and row 5 of quantity 2 and price 1500.4, A is tried with row 4, skipped, then
    ''' receives "1500".
    ''' </summary>
    Private Sub DienDuLieuTrangHienTai(ByRef ODau As Selenium.WebElement,
                                       ByRef UpDu As Boolean)

        DsObj = Browser.FindElementsByTag(Input, 0, 0)
        Dim i As Integer
        Dim j As Integer
        Dim Ob As Selenium.WebElement
        Dim SoObj As Integer = DsObj.Count - 1

        For i = 0 To SoObj
            Obj = DsObj(i)

            ' Inputs rejected by ChoPhepNhap(True) consume no sheet row.
            If ChoPhepNhap(True) = False Then Continue For
            DienTienTrinh()

            LayGiaTriCell(CotKL, False)
            If TextValue = "0" Then
                i = i - 1
            Else
                ' Only the price is rounded to a whole number; the quantity is merely checked for
                ' nonzero.
                LayGiaTriCell(CotTien, True)
                If TextValue = "0" Then
                    i = i - 1
                Else
                    Ob = Obj.SendKeys(TextValue, Nothing)
                End If
            End If

            ' On the last row of the range, any later fillable input on the page marks the upload
            ' as incomplete through UpDu. Dong is then moved past DenDong so TaiLen stops paging.
            If Dong = DenDong Then
                For j = i + 1 To SoObj
                    Obj = DsObj(j)
                    If ChoPhepNhap(True) Then
                        UpDu = False
                        Exit For
                    End If
                Next

                Dong = Dong + 1
                Exit For
            End If
            Dong = Dong + 1
        Next

        ' After the inputs, the page's text areas and choice lists are filled while LaHangHoa is
        ' set.
        If LaHangHoa Then DienKyHieuXuatXu()

        Ob = Nothing
    End Sub

    Private Sub DienTienTrinh()
        prTienTrinh.Value = prTienTrinh.Value + 1
        ' Shows the one-based sheet row number.
        lblKQ.Text = (Dong + 1).ToString
    End Sub

    ''' <summary>
    ''' Reads cell (Dong, Cot) into TextValue, or "0" when the cell is empty, a formula error, blank
    ''' or zero. Commas become dots because Val reads only a dot as decimal point and stops at the
    ''' first non-numeric character, so "12,5 m" gives 12.5. With LamTron, 1234.5 becomes 1235,
    ''' rounding the midpoint away from zero.
    ''' </summary>
    Private Sub LayGiaTriCell(ByRef Cot As Integer, ByRef LamTron As Boolean)
        Cell = Sheet.Cells(Dong, Cot)
        Value = Cell.Value
        If Value Is Nothing Then GoTo Bye
        If TypeOf Value Is FarPoint.CalcEngine.CalcError Then GoTo Bye

        TextValue = Value.ToString
        If TextValue = String.Empty Then GoTo Bye

        TextValue = TextValue.Replace(","c, "."c)
        Dim v As Double = Val(TextValue)
        If v = 0 Then GoTo Bye
        If LamTron Then v = Math.Round(v, 0, MidpointRounding.AwayFromZero)
        TextValue = v.ToString
        GoTo Done

Bye:
        TextValue = "0"
Done:
        ' Both paths clear Value and Cell, so TextValue alone carries the result.
        Value = Nothing
        Cell = Nothing
    End Sub

    Private Function ValK(ByRef Text As String) As Double
        Dim V As Double = 0
        If Text Is Nothing Then Return V
        If Text = String.Empty Then Return V

        Text = Text.Replace(" ", String.Empty)
        Text = Text.Replace(","c, "."c)
        If IsNumeric(Text) Then V = Val(Text)
        Return V
    End Function

    ''' <summary>
    ''' Puts the form at the left edge with its bottom at the primary screen's working-area height;
    ''' it runs before ShowDialog so the manual start position applies.
    ''' </summary>
    Private Sub HienThiFormDuoiCung()
        Dim Screen As Screen = Screen.PrimaryScreen
        Dim Rec As Rectangle = Screen.WorkingArea

        With Frm
            .StartPosition = FormStartPosition.Manual
            .Location = New Point(0, Rec.Height - .Height)
        End With

        Rec = Nothing
        Screen = Nothing
    End Sub


    ''' <summary>
    ''' Entry point with the sheet, zero-based row range and columns given by the caller; it shows
    ''' the upload form modally and tears down after it closes.
    ''' </summary>
    Public Sub VanChuyenOto(ByRef Sheet As SheetView, ByRef TuDong As Integer, ByRef DenDong As Integer, ByRef CotKL As Integer, ByRef CotTien As Integer)
        Me.Sheet = Sheet
        Me.TuDong = TuDong
        Me.DenDong = DenDong

        Me.CotKL = CotKL
        Me.CotTien = CotTien

        Dim FrmTL As frmTaiLen = New frmTaiLen
        Frm = FrmTL
        Dim i As Short
        With FrmTL
            lblTrang = .lblTrang
            lblKQ = .lblKQ
            prTienTrinh = .prTienTrinh
            lblThoiGian = .lblThoiGian

            cmdTaiLen = .cmdTaiLen
            cmdDong = .cmdDong

            cbCotTien = .cbCotTien
            ' Lists the labels of columns 0 through CotTien so the preselected entry is CotTien
            ' itself; the quantity column stays the one passed in.
            For i = 0 To CotTien
                KQ = cbCotTien.Items.Add(Sheet.Columns(i).Label)
            Next
            cbCotTien.SelectedIndex = Me.CotTien
        End With
        FrmTL = Nothing

        HienThiBatDau()
        HienThiFormDuoiCung()

        ' Blocks until the form is hidden or closed; uploads run inside it through the button
        ' handlers.
        KQ = Frm.ShowDialog()
        Destructor()
    End Sub

    ''' <summary>
    ''' TuExcel makes TaiLen take the sheet, columns and rows from this form at click time, so Sheet
    ''' is not set here.
    ''' </summary>
    Public Sub VanChuyenOtoExcel(ByRef DuongDan As String, ByRef TenTepExcel As String)
        TuExcel = True

        Dim FrmExcel As frmTaiExcel = New frmTaiExcel
        Frm = FrmExcel
        With FrmExcel
            lblTrang = .lblTrang
            lblKQ = .lblKQ
            prTienTrinh = .prTienTrinh
            lblThoiGian = .lblThoiGian

            cmdTaiLen = .cmdTaiLen
            cmdDong = .cmdDong

            cbCotKL = .cbCotKL
            cbCotTien = .cbCotTien

            txtTuDong = .txtTuDong
            txtDenDong = .txtDenDong

            .DuongDan = DuongDan
            .TenTepExcel = TenTepExcel
        End With

        HienThiBatDau()
        HienThiFormDuoiCung()

        ' The file is opened after the controls are wired and positioned, and before the dialog
        ' shows.
        FrmExcel.MoTepExcel()
        FrmExcel = Nothing
        KQ = Frm.ShowDialog()
        Destructor()
    End Sub

    ''' <summary>
    ''' Returns 0 when the active sheet, both columns and both rows are valid, otherwise 1, the
    ''' initial return value, after a message. Fields set before the failing check keep their new
    ''' values, and a grid with no sheets returns 1 without a message.
    ''' </summary>
    Private Function XacDinhDuLieuTuExcel() As Integer
        XacDinhDuLieuTuExcel = 1

        With DirectCast(Frm, frmTaiExcel)
            If .Grd.Sheets.Count = 0 Then
                Exit Function
            End If

            Sheet = .Grd.ActiveSheet

            CotKL = cbCotKL.SelectedIndex
            If CotKL < 0 Then
                KQ = MessageBox.Show("Xin hãy kiểm tra lại Cột KL", "Thông báo !", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Function
            End If

            CotTien = cbCotTien.SelectedIndex
            If CotTien < 0 Then
                KQ = MessageBox.Show("Xin hãy kiểm tra lại Cột thành tiền", "Thông báo !", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Function
            End If

            TuDong = XacDinhDong(txtTuDong)
            If TuDong < 0 Then
                KQ = MessageBox.Show("Xin hãy kiểm tra lại Từ dòng", "Thông báo !", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Function
            End If

            DenDong = XacDinhDong(txtDenDong)
            If DenDong < 0 Then
                KQ = MessageBox.Show("Xin hãy kiểm tra lại Đến dòng", "Thông báo !", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Function
            End If

            ' A reversed range is swapped: from row 20 to row 5 becomes TuDong 4, DenDong 19.
            If TuDong > DenDong Then
                Dim V As Integer
                V = TuDong
                TuDong = DenDong
                DenDong = V
            End If
        End With

        Return 0
    End Function

    ''' <summary>
    ''' Turns the one-based row typed in the box into a zero-based index inside the sheet, or -1
    ''' when it is blank, not numeric, below 1 or beyond RowCount; "5" gives 4.
    ''' </summary>
    Private Function XacDinhDong(ByRef TextBox As TextBox) As Integer
        Dim CoLoi As Boolean = True
        Dim sDong As String = TextBox.Text.Trim
        Dim Dong As Integer

        If sDong <> String.Empty Then
            If IsNumeric(sDong) Then
                sDong = sDong.Replace(","c, "."c)
                Dong = Val(sDong) - 1
                If Dong >= 0 Then
                    If Dong <= Sheet.RowCount - 1 Then CoLoi = False
                End If
            End If
        End If

        sDong = Nothing
        If CoLoi = False Then Return Dong
        Return -1
    End Function


    ''' <summary>
    ''' Puts "." into each fillable text area. For each fillable choice list with more than one
    ''' option whose first option is "--Chọn--", it selects the second option; the page selector
    ''' starts with "1" and is left alone. Errors jump to Bye, and GanLoi runs on every exit.
    ''' </summary>
    Private Sub DienKyHieuXuatXu()
        On Error GoTo Bye

        Dim Ob As Selenium.WebElement
        Dim OSel As Selenium.SelectElement

        DsObj = Browser.FindElementsByTag(TextArea, 0, 0)
        ' Dong here is a local loop index and does not move the row cursor field.
        Dim Dong As Integer

        Dim CoTextArea = DsObj.Count - 1
        ' A page without text areas turns this step off for the rest of the upload.
        If CoTextArea < 0 Then
            LaHangHoa = False
            GoTo Bye
        End If

        For Dong = 0 To CoTextArea
            Obj = DsObj(Dong)
            If ChoPhepNhap() Then
                Ob = Obj.Clear()
                Ob = Obj.SendKeys(".", Nothing)
            End If
        Next

        DsObj = Browser.FindElementsByTag(Select_, 0, 0)
        CoTextArea = DsObj.Count - 1
        For Dong = 0 To CoTextArea
            Obj = DsObj(Dong)
            If ChoPhepNhap() = False Then Continue For

            OSel = Obj.AsSelect()
            If OSel.Options.Count > 1 Then
                Obj = OSel.Options.First
                If Obj IsNot Nothing Then
                    If Obj.Text = "--Chọn--" Then OSel.SelectByIndex(1)
                End If
            End If
        Next

Bye:
        Ob = Nothing
        OSel = Nothing
        Obj = Nothing
        DsObj = Nothing

        GanLoi()
    End Sub

    Private Sub TimWebDauThau()
        TimCuaSoWeb(e_Bidding)
        ' The not-found message is stored for TaiLen to show when it checks CuLy.
        If CuLy = KhoatErr Then NoiDungVC = "Không tìm thấy cửa sổ chứa gói thầu." & vbNewLine & "Xin hãy mở gói thầu trên trình duyệt web Google Chrome do G8 đã mở ra trước đó."
    End Sub

    ''' <summary>
    ''' Scans choice lists from the last one backward for the first fillable one whose first option
    ''' reads "1" and whose last option equals its option count. Options "1" to "4" give TongTrang
    ''' 3; when none matches, Trang is Nothing and TongTrang is 0.
    ''' </summary>
    Private Sub XacDinhSoTrang(ByRef Trang As Selenium.SelectElement, ByRef TongTrang As Integer)

        Trang = Nothing
        TongTrang = 0

        DsObj = Browser.FindElementsByTag(Select_, 0, 0)
        Dim i As Integer = DsObj.Count - 1
        Dim sl As Integer
        Dim s As Selenium.SelectElement

        For i = i To 0 Step -1
            Obj = DsObj(i)
            If ChoPhepNhap() = False Then Continue For
            s = Obj.AsSelect()
            sl = s.Options.Count
            If sl = 0 Then Continue For

            Obj = s.Options.First
            If Obj Is Nothing Then Continue For
            If Obj.Text <> "1" Then Continue For

            Obj = s.Options.Last
            If Obj Is Nothing Then Continue For
            If Obj.Text <> sl.ToString Then Continue For

            TongTrang = sl - 1
            Trang = s
            Exit For
        Next

        If TongTrang < 0 Then TongTrang = 0
        s = Nothing
        Obj = Nothing
        DsObj = Nothing
    End Sub

#End Region

End Class
