Imports FarPoint.Win.Spread
Namespace Print
''' <summary>
''' Dialog for one sheet's print header or footer, split into left, centre and right boxes. The text
''' is parsed from PrintInfo on load and rebuilt on accept.
''' </summary>
Public Class fChiTietTieuDe
    ''' <summary>
    ''' The box the toolbar buttons act on: 1 = left, 2 = centre, 3 = right. Starts at left.
    ''' </summary>
    Private Active As Integer = 1
    Private Fp As FpSpread

    ''' <summary>
    ''' True edits PrintInfo.Header, False edits PrintInfo.Footer.
    ''' </summary>
    Private ishe As Boolean = True
    ''' <summary>
    ''' Truyền giá trị FpSpread
    ''' </summary>
    Public Property FpSpread() As FpSpread
        Get
            Return Fp
        End Get
        Set(ByVal value As FpSpread)
            Fp = value

        End Set
    End Property
    ''' <summary>
    ''' Trả về/Gán giá trị đầu trang, cuối trang
    ''' </summary>
    Public Property LaTieuDeTren() As Boolean
        Get
            Return ishe
        End Get
        Set(ByVal value As Boolean)
            ishe = value

        End Set
    End Property

    ''' <summary>
    ''' Clicking a toolbar button takes focus from the box, so this runs first and the button acts
    ''' on the box that was last left.
    ''' </summary>
    Private Sub RtxtLeft_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles RtxtLeft.LostFocus
        Active = 1
    End Sub

    Private Sub RtxtCenter_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles RtxtCenter.LostFocus
        Active = 2
    End Sub

    Private Sub RtxtRight_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles RtxtRight.LostFocus
        Active = 3
    End Sub

    ''' <summary>
    ''' Alt+T/G/P match the label mnemonics. KeyPreview lets the form see these keys before the
    ''' boxes. Escape closes without writing anything.
    ''' </summary>
    Private Sub fChiTietTieuDe_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.Alt Then
            Select Case e.KeyCode
                Case Keys.T
                    RtxtLeft.Focus()
                Case Keys.G
                    RtxtCenter.Focus()
                Case Keys.P
                    RtxtRight.Focus()
            End Select

        End If
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' FpSpread must be set before the form loads, because the active sheet is read here.
    ''' </summary>
    Private Sub fChiTietTieuDe_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        RtxtLeft.SelectionAlignment = HorizontalAlignment.Left
        RtxtCenter.SelectionAlignment = HorizontalAlignment.Center
        RtxtRight.SelectionAlignment = HorizontalAlignment.Right

        If ishe Then
            GetStringTieuDe(Fp.ActiveSheet.PrintInfo.Header)
            Me.TabPage1.Text = "Đầu trang"
        Else
            GetStringTieuDe(Fp.ActiveSheet.PrintInfo.Footer)
            Me.TabPage1.Text = "Cuối trang"
        End If


    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        ' The dialog starts from the target box's current font. The chosen font applies to the
        ' whole box, not to the selection.
        Select Case Active
            Case 1
                FontDialog1.Font = RtxtLeft.Font
            Case 2
                FontDialog1.Font = RtxtCenter.Font
            Case 3
                FontDialog1.Font = RtxtRight.Font
        End Select
        If FontDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            Select Case Active
                Case 1
                    RtxtLeft.Font = FontDialog1.Font
                Case 2
                    RtxtCenter.Font = FontDialog1.Font
                Case 3
                    RtxtRight.Font = FontDialog1.Font
            End Select
        End If
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Only Accept writes to PrintInfo. Cancel and Escape leave it unchanged.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        SetHeaderorFooter()
        Me.Close()
    End Sub

    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        Select Case Active
            Case 1
                ' Placeholder that SetHeaderorFooter turns into the "/p" page-number code.
                InsertTextToRichTextBox(RtxtLeft, "&[SoTrang]")
            Case 2
                InsertTextToRichTextBox(RtxtCenter, "&[SoTrang]")
            Case 3
                InsertTextToRichTextBox(RtxtRight, "&[SoTrang]")
        End Select

    End Sub

    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        Select Case Active
            Case 1
                ' Placeholder that is replaced by a fixed page count when saving.
                InsertTextToRichTextBox(RtxtLeft, "&[TongSoTrang]")
            Case 2
                InsertTextToRichTextBox(RtxtCenter, "&[TongSoTrang]")
            Case 3
                InsertTextToRichTextBox(RtxtRight, "&[TongSoTrang]")
        End Select

    End Sub

    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click
        Select Case Active
            Case 1
                ' "HH" is a 24-hour clock, so 14:05:07 gives "14:05:07". This is fixed
                ' text, not a field filled in at print time.
                InsertTextToRichTextBox(RtxtLeft, Format(Now, "HH:mm:ss"))
            Case 2
                InsertTextToRichTextBox(RtxtCenter, Format(Now, "HH:mm:ss"))
            Case 3
                InsertTextToRichTextBox(RtxtRight, Format(Now, "HH:mm:ss"))
        End Select
    End Sub

    Private Sub Button7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button7.Click

        Select Case Active
            Case 1
                ' In this pattern "/" becomes the current culture's date separator.
                InsertTextToRichTextBox(RtxtLeft, Format(Now, "dd/MM/yyyy"))
            Case 2
                InsertTextToRichTextBox(RtxtCenter, Format(Now, "dd/MM/yyyy"))
            Case 3
                InsertTextToRichTextBox(RtxtRight, Format(Now, "dd/MM/yyyy"))
        End Select

    End Sub


    Private Sub Button8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button8.Click

        Select Case Active
            Case 1
                ' The sheet name is copied as plain text, so a later rename is not followed.
                InsertTextToRichTextBox(RtxtLeft, Fp.ActiveSheet.SheetName)
            Case 2
                InsertTextToRichTextBox(RtxtCenter, Fp.ActiveSheet.SheetName)
            Case 3
                InsertTextToRichTextBox(RtxtRight, Fp.ActiveSheet.SheetName)
        End Select
    End Sub
    ''' <summary>
    ''' Thiết lập TieuDeTrên=True là mặc định, TieuDeTren=False là hiển thị tiêu đề cuối.
    ''' </summary>
    Sub New(Optional isHeader As Boolean = True)

        ' This call is required by the designer.
        InitializeComponent()


        ' Add any initialization after the InitializeComponent() call.
        ishe = isHeader

    End Sub
    ''' <summary>
    ''' Lấy Font chữ có trong chuỗi tiêu đề
    ''' </summary>
    ''' <param name="Str">Chuỗi tiêu đề truyền vào</param>
    ''' <remarks>Hàm được gọi bên trong sự kiện Form_Load</remarks>
    Private Sub GetStringTieuDe(ByVal Str As String)
        ' Same 1/2/3 numbering as Active.
        Dim IsAlignment As Byte = 1 'Mac dinh la can trai
        Dim Strings As String = String.Empty
        Dim j As Int16 = 0
        Dim FontName As String = String.Empty
        ' Name and size defaults stay in force until a /fn or /fz code sets them.
        Dim FontSize As Int16 = 10
        Dim CharStart As Int16
        Dim IsBold, IsItalic, IsStrikeThrough, IsUnderline As Boolean
        IsBold = False
        IsItalic = False
        IsUnderline = False
        IsStrikeThrough = False

        ' An empty header leaves all three boxes empty.
        If Str = String.Empty Then Return 'Không có dữ liệu nào, hàm kết thúc, không có xử lý gì trong hàm
        Do 'Lặp cho đến hết chuỗi
            ' Codes are "/" plus a letter: l, c, r pick the box; p is the page number; f plus n,
            ' z, b, i, u or k sets the font.
            If Str.Substring(j, 1) = "/" Then
                j += 1 'Lấy ký tự đằng sau dấu "/"
                If j >= Str.Length Then Exit Do
                Select Case Str.Substring(j, 1)
                    Case "n" 'Là dấu xuống hàng
                        AppendTextBox(IsAlignment, vbLf)
                    Case "/" ' "//" is a slash of the text, as SetHeaderorFooter writes it
                        AppendTextBox(IsAlignment, "/")
                    Case "l" 'Trái, mặc định lúc đầu
                        IsAlignment = 1
                    Case "c" 'Đặt chữ giữa
                        IsAlignment = 2
                    Case "r" 'Đặt chữ phải
                        IsAlignment = 3
                    Case "p" 'Đặt chữ số trang
                        ' Turns the stored code back into the placeholder used while editing.
                        AppendTextBox(IsAlignment, "&[SoTrang]")
                    Case "f" 'Đặt kiểu font
                        j += 1
                        Select Case Str.Substring(j, 1)
                            Case "n" 'Lấy tên font

                                ' For /fn"Arial", j lands on "A" and the loop stops at the closing
                                ' quote, giving "Arial".
                                j += 2 'Bỏ qua ký tự "n" và dấu nháy kép, chỉ đến kí tự đầu của chuỗi cần lấy
                                CharStart = j 'Giá trị ban đầu trước khi chạy vòng lặp
                                Do Until Str.Substring(j, 1) = Chr(34)
                                    'Lặp cho đến kết thúc
                                    j += 1
                                Loop
                                FontName = Str.Substring(CharStart, j - CharStart)
                            Case "z" ' Lay kich co chu
                                j += 2
                                CharStart = j
                                Do Until Str.Substring(j, 1) = Chr(34)
                                    'Lặp cho đến kết thúc
                                    j += 1
                                Loop
                                FontSize = Str.Substring(CharStart, j - CharStart)
                            Case "b" ' tieu de dam
                                j += 1
                                If Str.Substring(j, 1) = "0" Then
                                    IsBold = False
                                Else
                                    IsBold = True
                                End If
                            Case "i" 'xac dinh in nghieng
                                j += 1
                                If Str.Substring(j, 1) = "0" Then
                                    IsItalic = False
                                Else
                                    IsItalic = True
                                End If
                            Case "u" 'Xac dinh cam gach duoi
                                j += 1
                                If Str.Substring(j, 1) = "0" Then
                                    IsUnderline = False
                                Else
                                    IsUnderline = True
                                End If
                            Case "k" 'Xac dinh gach ngang
                                j += 1
                                If Str.Substring(j, 1) = "0" Then
                                    IsStrikeThrough = False
                                Else
                                    IsStrikeThrough = True
                                End If
                        End Select
                        ' After every /f code the whole font is rebuilt from the accumulated state
                        ' and replaces the box font. For /fn"Arial"/fz"12", Arial 10 is applied,
                        ' then Arial 12, and the last one wins. Style flags are never reset, so
                        ' they carry over into later boxes.
                        Dim NewFont As Font = New System.Drawing.Font(FontName, FontSize, If(IsBold, FontStyle.Bold, FontStyle.Regular) Or If(IsItalic, FontStyle.Italic, FontStyle.Regular) Or If(IsUnderline, FontStyle.Underline, FontStyle.Regular) Or If(IsStrikeThrough, FontStyle.Strikeout, FontStyle.Regular), System.Drawing.GraphicsUnit.Point)
                        AppendFontToTextBox(IsAlignment, NewFont)


                End Select
            Else
                'Nếu không phải kí tự "/" thì lấy chuỗi đến kí tự "/"
                'Lấy chuỗi cần lấy, và lưu lại đến khi nào gặp "/" thì in ra.
                CharStart = j
                ' Plain text runs until the next "/" or the end of the string.
                Do Until Str.Substring(j, 1) = "/"
                    'Lặp cho đến kết thúc
                    j += 1
                    If j >= Str.Length Then Exit Do 'Lặp đến cuối chuỗi là ngừng
                Loop
                'In ra đoạn chuỗi tìm được
                AppendTextBox(IsAlignment, Str.Substring(CharStart, j - CharStart))
                j -= 1 'Giảm lại 1 đơn vị, để tăng lại bên dưới
            End If
            j += 1
        Loop Until j >= Len(Str) 'Kết thúc khi lặp đến cuối chuỗi
    End Sub

    ''' <summary>
    ''' Tạo chuỗi tiêu đề từ ba RichTextBox và gán vào đầu trang hoặc cuối trang
    ''' </summary>
    Private Sub SetHeaderorFooter()
        Dim StrLeft As String = RtxtLeft.Text.Replace("/", "//").Replace("&[SoTrang]", "/p").Replace(vbLf, "/n")
        ' The page count is taken now, so it is stored as digits. Reloading shows the number, not
        ' the placeholder.
        StrLeft = StrLeft.Replace("&[TongSoTrang]", CStr(Fp.GetPrintPageCount(Fp.ActiveSheetIndex)))
        Dim StrCenter As String
        StrCenter = RtxtCenter.Text.Replace("/", "//").Replace("&[SoTrang]", "/p").Replace(vbLf, "/n")
        StrCenter = StrCenter.Replace("&[TongSoTrang]", CStr(Fp.GetPrintPageCount(Fp.ActiveSheetIndex)))
        Dim StrRight As String = RtxtRight.Text.Replace("/", "//").Replace("&[SoTrang]", "/p").Replace(vbLf, "/n")
        StrRight = StrRight.Replace("&[TongSoTrang]", CStr(Fp.GetPrintPageCount(Fp.ActiveSheetIndex)))
        Dim Result As String = ""
        If RtxtLeft.Text <> "" Then
            ' Only the font name and size are written, and the size goes through CInt, so 9.75
            ' becomes 10. A box with no text writes no section at all.
            Result = Result & "/l/fn""" & RtxtLeft.Font.Name & """/fz""" & CStr(CInt(RtxtLeft.Font.Size)) & """" & StrLeft
        End If
        If RtxtCenter.Text <> "" Then
            Result = Result & "/c/fn""" & RtxtCenter.Font.Name & """/fz""" & CStr(CInt(RtxtCenter.Font.Size)) & """" & StrCenter
        End If
        If RtxtRight.Text <> "" Then
            Result = Result & "/r/fn""" & RtxtRight.Font.Name & """/fz""" & CStr(CInt(RtxtRight.Font.Size)) & """" & StrRight
        End If
        If ishe Then
            Fp.ActiveSheet.PrintInfo.Header = Result
        Else
            Fp.ActiveSheet.PrintInfo.Footer = Result
        End If
    End Sub

    ''' <summary>
    ''' Nối chuỗi và đưa vào RichTextBox tương ứng theo vị trí
    ''' </summary>
    ''' <param name="TextBoxIndex">Giá trị = 1 tức la dong goc trai, = 2 là dòng giữa, = 3 là dòng bên phải trong RichTextBox</param>
    ''' <param name="Strings">Biến kiểu Strings được thêm vào</param>
    ''' <remarks>Ghi chú: Hàm thành phần (private), được gọi trong hàm GetStringTieuDe.</remarks>
    Private Sub AppendTextBox(ByVal TextBoxIndex As Byte, ByVal Strings As String)
        '1 là bên trái, 2 là bên giữa, 3 bên phải
        Dim rtxt As RichTextBox
        ' Any index outside 1–3 is ignored.
        Select Case TextBoxIndex
            Case 1
                rtxt = RtxtLeft
                rtxt.Text += Strings
            Case 2
                rtxt = RtxtCenter
                rtxt.Text += Strings
            Case 3
                rtxt = RtxtRight
                rtxt.Text += Strings
        End Select
    End Sub

    ''' <summary>
    ''' Gán kiểu font trong hàm GetStringTieuDe
    ''' </summary>
    ''' <param name="TextBoxIndex">Giá trị =1 là bên trái, =2 là bên giữa, = 3 là
    ''' phải, dùng cho chèn font của đoạn tương ứng</param>
    ''' <param name="oFont">Font chữ trích xuât được trong chuỗi tiêu đề</param>
    ''' <remarks>Ghi chú: Hàm thành phần  (private), được gọi trong hàm GetStringTieuDe</remarks>
    Private Sub AppendFontToTextBox(ByVal TextBoxIndex As Byte, ByVal oFont As Font)
        '1 là bên trái, 2 là bên giữa, 3 bên phải
        Select Case TextBoxIndex
            Case 1
                RtxtLeft.Font = oFont
            Case 2
                RtxtCenter.Font = oFont
            Case 3
                RtxtRight.Font = oFont
        End Select
    End Sub

    Private Sub InsertTextToRichTextBox(ByVal RichTextBox As RichTextBox, ByVal Text As String)
        ' Replaces the selection, or inserts at the caret. Focus returns to the box so the next
        ' button click still targets it.
        RichTextBox.SelectedText = Text
        RichTextBox.Focus()
    End Sub
End Class
End Namespace
