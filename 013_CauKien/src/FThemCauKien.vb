' Adds a new component record to the CauKien table or edits an existing one, chosen by Kieu, and
' shows as a modal dialog. Before showing the form, the caller sets Kieu, the database file path
' and the image folder, and for editing also Ma, Ten, DienGiai and Anh. Picking a picture copies
' it into the image folder and keeps its full path in PathFileImage. On OK, TachThamSo pulls
' parameter names out of the description lines. They are written with the name, the full
' description text and the image file name through INSERT or UPDATE, and the dialog closes only
' when that write succeeds.
Imports System.IO
Public Class FThemCauKien
#Region "Khai báo biến"
    ''' <summary>
    ''' Mode chosen by the caller. ThemMoi, the default, runs INSERT on OK. Sua runs UPDATE on the
    ''' row whose Ma equals Ma and pre-fills the text boxes in Load.
    ''' </summary>
    Public Kieu As KieuChon = KieuChon.ThemMoi
    Public Ma As Integer
    Public Ten As String
    Public DienGiai As String
    Public Anh As String
    Public DDFileCSDL As String = String.Empty
    Public DDThuMucChuaAnh As String = String.Empty
    ''' <summary>
    ''' Full path of the current image; only its file name part goes to the Anh column. It stays
    ''' empty in add mode until a picture is copied.
    ''' </summary>
    Private PathFileImage As String = String.Empty
#End Region

#Region "Enum"
    Public Enum KieuChon
        ThemMoi = 0
        Sua = 1
    End Enum
#End Region

#Region "Xử lý sự kiện các Control"

    Private Sub BtnHuyBo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnHuyBo.Click
        Me.Close()
    End Sub

    Private Sub LnkAnh_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LnkAnh.LinkClicked
        Dim _
            OFDChon As New OpenFileDialog, _
            ImgAnh As Image
        OFDChon.Title = "Chọn ảnh đại diện cho cấu kiện"
        OFDChon.Multiselect = False
        OFDChon.Filter = "JPEG(*.JPG,*.JPEG,*.JPE,*.JFIF)|*.JPG;*.JPEG;*.JPE;*.JFIF|Bitmap File(*.bmp)|*.bmp|GIF(*.GIF)|*.GIF|TIFF(*.TIF,*.TIFF)|*.TIF;*.TIFF|PNG(*.PNG)|*.PNG|ICO(*.ICO)|*.ICO|All Picture Files|*.bmp;*.JPG;*.JPEG;*.JPE;*.JFIF;*.GIF;*.TIF;*.TIFF;*.PNG;*.ICO"
        If OFDChon.ShowDialog = Windows.Forms.DialogResult.OK Then
            ' CopyAnh writes through ByRef into PathFileImage. On success it holds the copied
            ' file's path; on a failed copy it is cleared, so a later save stores an empty image
            ' name.
            If CopyAnh(OFDChon.FileName, DDThuMucChuaAnh, PathFileImage) = True Then
                ImgAnh = Image.FromFile(Replace(PathFileImage, "\", "/"))
                PicAnh.Image = ImgAnh
            End If
        End If
        ' PicAnh still references the loaded Image, so clearing ImgAnh only drops the local
        ' reference and the picture stays on screen.
        ImgAnh = Nothing
        OFDChon.Dispose()
        OFDChon = Nothing
    End Sub

    Private Sub BtnChapNhan_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnChapNhan.Click
        Dim _
            StrTen As String, _
            StrDienGiai() As String, _
            StrThamSo As String, _
            DaLuu As Boolean

        ' When the name box's own check reports an error, nothing is saved and the dialog stays
        ' open.
        If TxtTen.IsError() Then Exit Sub
        StrTen = TxtTen.Text
        StrDienGiai = TxtDienGiai.Lines
        ' StrThamSo comes back as a sorted comma list of parameter names, e.g. "a,b,c"; the stored
        ' description is the full text rather than the lines.
        Call TachThamSo(StrDienGiai, StrThamSo)
        If Kieu = KieuChon.ThemMoi Then
            ' Only the image's file name is stored; Path.GetFileName of an empty PathFileImage
            ' gives an empty string.
            DaLuu = Me.ThemCauKien(StrTen, TxtDienGiai.Text, StrThamSo, Path.GetFileName(PathFileImage))
        Else
            DaLuu = Me.SuaCauKien(Ma, StrTen, TxtDienGiai.Text, StrThamSo, Path.GetFileName(PathFileImage))
        End If

        StrThamSo = Nothing
        StrDienGiai = Nothing

        ' The OK button has no DialogResult of its own; setting it here is what closes the modal
        ' dialog, once the record is saved.
        If DaLuu Then Me.DialogResult = Windows.Forms.DialogResult.OK
    End Sub
#End Region

#Region "Sub, Function con dùng trong cả form"
    Private Function ThemCauKien(ByVal Ten As String, ByVal DienGiai As String, ByVal ThamSo As String, ByVal Anh As String) As Boolean
        Dim _
            CtDBCauKien As New cDataProvider, _
            BlnKQ As Boolean = False, _
            StrSQL As String
        ' Each value is embedded in a SQL literal with single quotes doubled, so a name such as
        ' O'Neil becomes 'O''Neil'.
        StrSQL = "INSERT INTO CauKien(TenCauKien,ThamSo,DienGiai,Anh) VALUES('" & Replace(Ten, "'", "''") & "','" & Replace(ThamSo, "'", "''") & "','" & Replace(DienGiai, "'", "''") & "','" & Replace(Anh, "'", "''") & "')"
        ' AndAlso skips RunSql when Connect fails. CloseConnect runs in either case, and the
        ' result is True only when both calls succeed.
        If CtDBCauKien.Connect(DDFileCSDL) AndAlso CtDBCauKien.RunSql(StrSQL) Then
            BlnKQ = True
        End If
        CtDBCauKien.CloseConnect()
        CtDBCauKien = Nothing
        ThemCauKien = BlnKQ
    End Function

    Private Function SuaCauKien(ByVal Ma As Integer, ByVal Ten As String, ByVal DienGiai As String, ByVal ThamSo As String, ByVal Anh As String) As Boolean
        Dim _
            CtDBCauKien As New cDataProvider, _
            BlnKQ As Boolean = False, _
            StrSQL As String
        ' Quoting works as in ThemCauKien; Ma is an Integer and is appended unquoted.
        StrSQL = "UPDATE CauKien SET TenCauKien='" & Replace(Ten, "'", "''") & "',ThamSo='" & Replace(ThamSo, "'", "''") & "',DienGiai='" & Replace(DienGiai, "'", "''") & "',Anh='" & Replace(Anh, "'", "''") & "' WHERE Ma=" & Ma & ""
        If CtDBCauKien.Connect(DDFileCSDL) AndAlso CtDBCauKien.RunSql(StrSQL) Then
            BlnKQ = True
        End If
        CtDBCauKien.CloseConnect()
        CtDBCauKien = Nothing
        SuaCauKien = BlnKQ
    End Function

    ''' <summary>
    ''' Copies SourcePath into DirectoryPath without overwriting and returns the new path through
    ''' PathTarget. It returns False when the folder or source is empty or when the copy throws.
    ''' </summary>
    Private Function CopyAnh(ByVal SourcePath As String, ByVal DirectoryPath As String, _
                             ByRef PathTarget As String) As Boolean
        Dim _
            ShortFileName As String, _
            FileName As String, _
            Temp As String, _
            Extension As String, _
            TargetPath As String, _
            RandomObj As Random, _
            BlnKQ As Boolean = False

        ' A picture already inside the image folder is used in place. This is an exact string
        ' match, made before any trailing backslash is removed from DirectoryPath.
        If Path.GetDirectoryName(SourcePath) = DirectoryPath Then
            PathTarget = SourcePath
            Return True
        End If
        ShortFileName = Path.GetFileName(SourcePath)
        If DirectoryPath.EndsWith("\") Then DirectoryPath = DirectoryPath.Remove(DirectoryPath.Length - 1, 1)
        If DirectoryPath = String.Empty OrElse SourcePath = String.Empty Then
            Return False
        End If
        TargetPath = DirectoryPath & "\" & ShortFileName
        Temp = String.Empty : FileName = String.Empty : Extension = String.Empty
        RandomObj = New Random
        ' While the name is taken, a random non-negative number is appended before the extension.
        ' The name is re-read from TargetPath each round, so suffixes pile up: if photo.jpg is
        ' taken it tries photo123.jpg, and if that is taken too, photo123456.jpg.
        While File.Exists(TargetPath)
            Randomize()
            Temp = RandomObj.Next.ToString
            FileName = System.IO.Path.GetFileNameWithoutExtension(TargetPath)
            Extension = System.IO.Path.GetExtension(TargetPath)
            ShortFileName = FileName & Temp & Extension
            TargetPath = DirectoryPath & "\" & ShortFileName
        End While
        Try
            ' Overwrite is False, so an existing target raises an exception; the Catch turns it
            ' into a False result with PathTarget cleared.
            IO.File.Copy(SourcePath, TargetPath, False)
            PathTarget = TargetPath
            BlnKQ = True
        Catch ex As Exception
            PathTarget = String.Empty
            BlnKQ = False
        End Try
        RandomObj = Nothing
        CopyAnh = BlnKQ
    End Function

    ''' <summary>
    ''' Passes the expression to cMathParser.Evaluate, which takes ThamSo and ViTriLoi by reference.
    ''' True means Evaluate returned without throwing; otherwise the exception message is shown and
    ''' False is returned.
    ''' </summary>
    Private Function KiemTraBieuThuc(ByVal Str As String, ByRef ThamSo As String, ByRef ViTriLoi As String) As Boolean
        'Dùng kiểm tra xem biểu thực nhập vào có chính xác hay không. Nếu kết quả trả về là true thì chương trình đúng (biểu thức đó có thế parse lên từng tham số). Còn ngược lại thì Biểu thực đó không đúng cú pháp toán học vì vậy không thể parse lên thành tham số
        Dim _Parser As New cMathParser
        Dim Exp As Exception
        Try
            _Parser.Evaluate(Str, ThamSo, ViTriLoi)
            Return True
        Catch Exp
            MsgBox(Exp.Message)
            Return False
        End Try
    End Function

    Private Function KiemTraDienGiai(ByVal Str() As String, ByRef ThamSo As String, ByRef DongLoi As Short, ByRef ViTriLoi As String) As Boolean
        Dim _
            StrTemp As String, _
            BlnKoCoThamSoGiongNhau As Boolean, _
            IntViTriBatDauBieuThuc() As String, _
            Temp As Short, _
            TempStr As String, _
            Dong As Short, _
            I As Integer, _
            J As Integer, _
            K As Integer, _
            L As Integer
        Dim StrCacThuTuTheoDong() As String
        Dim StrTemp2() As String
        Dim Offset As Integer = 0
        ' For each line this builds "start,length|expression". The expression is the text after
        ' the first colon, or the whole line, and start is its offset in the whole text counting
        ' one character between lines. Example: lines "a: x+y" and "z*2" give "2,4| x+y" and
        ' "7,3|z*2".
        ReDim IntViTriBatDauBieuThuc(Str.Length - 1)
        For Dong = 0 To Str.Length - 1
            Temp = Str(Dong).IndexOf(":")
            If Temp <> -1 Then
                IntViTriBatDauBieuThuc(Dong) = (Temp + 1 + Offset) & "," & (Str(Dong).Length - Temp - 1) & "|" & Str(Dong).Substring(Temp + 1)
            Else
                IntViTriBatDauBieuThuc(Dong) = (Temp + 1 + Offset) & "," & (Str(Dong).Length - Temp - 1) & "|" & Str(Dong)
            End If
            Offset += (Str(Dong).Length + 1)
        Next
        StrTemp = String.Empty
        For Dong = 0 To IntViTriBatDauBieuThuc.Length - 1
            ' The first line that fails stops the scan, and its zero-based index goes to DongLoi.
            If KiemTraBieuThuc(IntViTriBatDauBieuThuc(Dong), ThamSo, ViTriLoi) = False Then
                DongLoi = Dong
                Return False
            Else
                If Dong = 0 Then
                    StrTemp &= ThamSo
                Else
                    If ThamSo <> String.Empty Then StrTemp &= "," & ThamSo
                End If
            End If
        Next
        BlnKoCoThamSoGiongNhau = True
        TempStr = String.Empty
        If StrTemp <> String.Empty Then
            StrCacThuTuTheoDong = StrTemp.Split(",")
            ReDim StrTemp2(StrCacThuTuTheoDong.Length - 1)
            ' Removes duplicates ignoring case, keeping the first spelling and the order:
            ' "a,B,b,c" becomes "a,B,c". K counts the kept names and starts at 0 by default.
            For I = 0 To StrCacThuTuTheoDong.Length - 1
                For J = 0 To StrTemp2.Length - 1
                    If StrTemp2(J) IsNot Nothing Then
                        If StrCacThuTuTheoDong(I).ToLower = StrTemp2(J).ToLower Then
                            BlnKoCoThamSoGiongNhau = False
                            Exit For
                        End If
                    End If
                Next
                If BlnKoCoThamSoGiongNhau = True Then
                    If K = 0 Then
                        StrTemp2(0) = StrCacThuTuTheoDong(I)
                    Else
                        StrTemp2(K) = StrCacThuTuTheoDong(I)
                    End If
                    K += 1
                End If
                BlnKoCoThamSoGiongNhau = True
            Next
            ' Unused slots of StrTemp2 are Nothing, which VB string comparison treats as equal to
            ' String.Empty, so they are skipped when joining.
            For L = 0 To StrTemp2.Length - 1
                If L = 0 Then
                    TempStr = StrTemp2(L)
                ElseIf StrTemp2(L) <> String.Empty Then
                    TempStr &= "," & StrTemp2(L)
                End If
            Next
        End If
        ThamSo = TempStr
        Return True
    End Function
#End Region

    Private Sub FThemCauKien_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        ' Alt+T moves focus to the name box and Alt+D to the description box.
        If e.Alt Then
            Select Case e.KeyCode
                Case Keys.T
                    Me.TxtTen.Focus()
                Case Keys.D
                    Me.TxtDienGiai.Focus()
            End Select
        End If
    End Sub

    Private Sub FThemCauKien_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        If Kieu = KieuChon.Sua Then
            ' Rebuilds the full image path from the stored file name, so saving without picking a
            ' new picture writes the same Anh value back.
            PathFileImage = DDThuMucChuaAnh & "\" & Me.Anh
            Me.TxtTen.Text = Me.Ten
            Me.TxtDienGiai.Text = Me.DienGiai
        End If
    End Sub

    ''' <summary>
    ''' Each line loses its spaces and keeps only the text after its last colon. Every operator,
    ''' bracket and function name in it becomes ";", and the line is split into tokens.
    ''' </summary>
    Private Sub TachThamSo(ByRef DienGiai() As String, ByRef ThamSo As String)
        Dim _
            StrDongBieuThuc As String, _
            I As Short, _
            J As Short, _
            K As Short, _
            BlnFlag As Boolean

        Dim CharCachBieuThuc() As Char = {";"c}
        Dim StrKiTuToanHoc() As String = New String(10) {"+", "-", "*", "/", "SIN", "COS", "TG", "TAN", "SQRT", "(", ")"}
        Dim StrCacThuTuTheoDong() As String

        ThamSo = String.Empty
        For I = 0 To DienGiai.GetLength(0) - 1
            StrDongBieuThuc = DienGiai(I)
            StrDongBieuThuc = StrDongBieuThuc.Replace(Space(1), String.Empty)
            If StrDongBieuThuc <> String.Empty Then
                ' Scanning from the end finds the last colon. A line ending in a colon yields
                ' nothing, and a line with no colon is used whole.
                For J = StrDongBieuThuc.Length - 1 To 0 Step -1
                    If StrDongBieuThuc.Substring(J, 1) = ":" Then
                        If J < (StrDongBieuThuc.Length - 1) Then
                            StrDongBieuThuc = StrDongBieuThuc.Substring(J + 1)
                            Exit For
                        Else
                            StrDongBieuThuc = String.Empty
                            Exit For
                        End If
                    End If
                Next
                If StrDongBieuThuc <> String.Empty Then
                    For J = 0 To StrKiTuToanHoc.GetLength(0) - 1
                        ' CompareMethod.Text makes the match case-insensitive, so "sin" and "Sin"
                        ' also act as separators.
                        StrDongBieuThuc = Replace(StrDongBieuThuc, StrKiTuToanHoc(J), ";", 1, -1, CompareMethod.Text)
                    Next
                    StrCacThuTuTheoDong = StrDongBieuThuc.Split(CharCachBieuThuc)
                    For J = 0 To StrCacThuTuTheoDong.GetLength(0) - 1
                        'Kiểm tra xem năm đầu có phải là số không? 
                        'Nếu là số -> Biểu thức đó ko phải là tham số
                        'Nếu không -> Biểu thức đó là Tham số của cấu kiện đang nhập dữ liệu
                        BlnFlag = False
                        For K = 0 To StrCacThuTuTheoDong(J).Length - 1
                            ' A token counts as a parameter when any of its characters has a code
                            ' above 64. This excludes numbers such as "2" or "3.5", and the empty
                            ' tokens left between adjacent separators.
                            If Asc(StrCacThuTuTheoDong(J).Substring(K, 1)) > 64 Then
                                BlnFlag = True
                                Exit For
                            End If
                        Next
                        If BlnFlag = True Then
                            ' Wrapping both sides in ";" makes the duplicate test match whole
                            ' names only, so "a" is not found inside "ab". The test is
                            ' case-sensitive.
                            If (ThamSo & ";").IndexOf(";" & StrCacThuTuTheoDong(J) & ";") <= -1 Then
                                ThamSo &= ";" & StrCacThuTuTheoDong(J)
                            End If
                        End If

                    Next
                End If
            End If
        Next 'Vòng lặp i
        ' Example: lines "S: a*b+2" and "b/c" give tokens a, b, 2 and then b, c. ThamSo becomes
        ' ";a;b;c" and finally "a,b,c".
        If ThamSo <> String.Empty Then
            'Loại bỏ kí tự ; ở vị trí đầu tiên
            ThamSo = ThamSo.Substring(1)
            'Tách các tham số này thành mảng và xếp tăng dần
            StrCacThuTuTheoDong = ThamSo.Split(CharCachBieuThuc)
            Array.Sort(StrCacThuTuTheoDong)
            'Ghép các tham số đã được sắp xếp vào trong ThamSo
            ThamSo = String.Empty
            For I = 0 To StrCacThuTuTheoDong.GetLength(0) - 1
                ThamSo &= "," & StrCacThuTuTheoDong(I)
            Next
            ThamSo = ThamSo.Substring(1)
        End If

        StrDongBieuThuc = Nothing
        StrKiTuToanHoc = Nothing
        StrCacThuTuTheoDong = Nothing
        CharCachBieuThuc = Nothing
    End Sub
End Class
