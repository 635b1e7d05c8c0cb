' Lets the user edit the print settings of the active sheet of a FarPoint spread and then print or
' preview it. The form reads those settings into its controls on Load through Int, and writes them
' back through BinDingPrinInfo when the user confirms, prints or previews. Preview clones the
' settings first and restores them afterwards, so only Print and the confirm button keep the
' changes. The header and footer preview parses the sheet's Header and Footer code strings. Range
' text boxes are edited on a separate fVungIn form that reopens this one through a callback.
Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.Data
Imports FarPoint.Win.Spread.Model
Namespace Print
Public Class fPageSetup
    ''' <summary>
    ''' Spread whose ActiveSheet.PrintInfo is read and written everywhere. It must be set through
    ''' FpSpread before the form loads, because the Load handler reads it at once.
    ''' </summary>
    Private Fp As FarPoint.Win.Spread.FpSpread
    ''' <summary>
    ''' Scale between the margin boxes and PrintInfo.Margin. Writing multiplies by it and CInt
    ''' rounds, so a box value of 10 is stored as 39 (from 39.37); reading divides, so 39 shows
    ''' again as about 9.906.
    ''' </summary>
    Private QuyDoi As Double = 3.937007874015748
    Public Property FpSpread() As FarPoint.Win.Spread.FpSpread
        Get
            Return Fp
        End Get
        Set(ByVal value As FarPoint.Win.Spread.FpSpread)
            Fp = value
        End Set
    End Property
    Public Sub New()

        InitializeComponent()

    End Sub
    ''' <summary>
    ''' Chooses the page picture from the two centering boxes, which map to Centering in
    ''' BinDingPrinInfo: both checked gives HV, only ChkDoc gives V, only ChkNgang gives H, and
    ''' neither gives D.
    ''' </summary>
    Private Sub ChkNgang_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChkNgang.CheckedChanged
        If ChkNgang.Checked And ChkDoc.Checked Then
            PicLeTrang.Image = My.Resources.HV
        ElseIf ChkDoc.Checked Then
            PicLeTrang.Image = My.Resources.V
        ElseIf ChkNgang.Checked Then
            PicLeTrang.Image = My.Resources.H
        Else
            PicLeTrang.Image = My.Resources.D
        End If
    End Sub
    ''' <summary>
    ''' Uses the same four-way choice as ChkNgang_CheckedChanged, so the picture is right whichever
    ''' box changed last.
    ''' </summary>
    Private Sub ChkDoc_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChkDoc.CheckedChanged
        If ChkNgang.Checked And ChkDoc.Checked Then
            PicLeTrang.Image = My.Resources.HV
        ElseIf ChkDoc.Checked Then
            PicLeTrang.Image = My.Resources.V
        ElseIf ChkNgang.Checked Then
            PicLeTrang.Image = My.Resources.H
        Else
            PicLeTrang.Image = My.Resources.D
        End If
    End Sub
    ''' <summary>
    ''' Clicking a margin box shows the page picture with that margin marked. The same centering
    ''' choice picks the prefix (HV, V, H, D), and each margin box adds its own suffix.
    ''' </summary>
    Private Sub NumericUpDown9_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles NumHe.Click
        If ChkNgang.Checked And ChkDoc.Checked Then
            PicLeTrang.Image = My.Resources.HVHeader
        ElseIf ChkDoc.Checked Then
            PicLeTrang.Image = My.Resources.VHeader
        ElseIf ChkNgang.Checked Then
            PicLeTrang.Image = My.Resources.HHeader
        Else
            PicLeTrang.Image = My.Resources.DHeader
        End If

    End Sub
    Private Sub NumericUpDown5_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles NumTren.Click
        If ChkNgang.Checked And ChkDoc.Checked Then
            PicLeTrang.Image = My.Resources.HVT
        ElseIf ChkDoc.Checked Then
            PicLeTrang.Image = My.Resources.VT
        ElseIf ChkNgang.Checked Then
            PicLeTrang.Image = My.Resources.HT
        Else
            PicLeTrang.Image = My.Resources.DT
        End If
    End Sub
    Private Sub NumericUpDown6_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles NumTrai.Click
        If ChkNgang.Checked And ChkDoc.Checked Then
            PicLeTrang.Image = My.Resources.HVL
        ElseIf ChkDoc.Checked Then
            PicLeTrang.Image = My.Resources.VL
        ElseIf ChkNgang.Checked Then
            PicLeTrang.Image = My.Resources.HL
        Else
            PicLeTrang.Image = My.Resources.DL
        End If
    End Sub
    Private Sub NumericUpDown7_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles NumDuoi.Click
        If ChkNgang.Checked And ChkDoc.Checked Then
            PicLeTrang.Image = My.Resources.HVB
        ElseIf ChkDoc.Checked Then
            PicLeTrang.Image = My.Resources.VB
        ElseIf ChkNgang.Checked Then
            PicLeTrang.Image = My.Resources.HB
        Else
            PicLeTrang.Image = My.Resources.DB
        End If
    End Sub
    Private Sub NumPhai_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles NumPhai.Click
        If ChkNgang.Checked And ChkDoc.Checked Then
            PicLeTrang.Image = My.Resources.HVR
        ElseIf ChkDoc.Checked Then
            PicLeTrang.Image = My.Resources.VR
        ElseIf ChkNgang.Checked Then
            PicLeTrang.Image = My.Resources.HR
        Else
            PicLeTrang.Image = My.Resources.DR
        End If
    End Sub
    Private Sub NumFo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles NumFo.Click
        If ChkNgang.Checked And ChkDoc.Checked Then
            PicLeTrang.Image = My.Resources.HVFoo
        ElseIf ChkDoc.Checked Then
            PicLeTrang.Image = My.Resources.VFoo
        ElseIf ChkNgang.Checked Then
            PicLeTrang.Image = My.Resources.HFoo
        Else
            PicLeTrang.Image = My.Resources.DFoo
        End If
    End Sub
    ''' <summary>
    ''' Shows the page-order picture. The branch matches the PageOrder chosen in BinDingPrinInfo.
    ''' </summary>
    Private Sub RdoDown_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RdoDown.CheckedChanged
        If RdoDown.Checked Then
            PicSapXep.Image = My.Resources.Down
        Else
            PicSapXep.Image = My.Resources.Over
        End If
    End Sub
    ''' <summary>
    ''' Copies every control into the active sheet's PrintInfo. It leaves Preview, Header and Footer
    ''' alone, so callers set Preview themselves and header and footer are edited on another form.
    ''' </summary>
    Private Sub BinDingPrinInfo()
        '----- Khai bao bien -----
        Dim PrInfo As PrintInfo = Fp.ActiveSheet.PrintInfo
        Dim Vung As cCommon.Vung
        '----- Bat dau thao tac -----
        With PrInfo
            ' Orientation comes from RdoDoc, so portrait is chosen only when that button is
            ' checked, and any other state means landscape.
            If RdoDoc.Checked Then .Orientation = PrintOrientation.Portrait Else .Orientation = PrintOrientation.Landscape
            If IsNumeric(NumSoTrangDT.Value) Then .FirstPageNumber = CInt(NumSoTrangDT.Value) Else .FirstPageNumber = 1
            ' Margins are scaled by QuyDoi and rounded to whole units. For example, 12.5 becomes
            ' CInt(49.21) = 49.
            .Margin.Left = CInt(CDbl(NumTrai.Value) * QuyDoi)
            .Margin.Right = CInt(CDbl(NumPhai.Value) * QuyDoi)
            .Margin.Top = CInt(CDbl(NumTren.Value) * QuyDoi)
            .Margin.Bottom = CInt(CDbl(NumDuoi.Value) * QuyDoi)
            .Margin.Header = CInt(CDbl(NumHe.Value) * QuyDoi)
            .Margin.Footer = CInt(CDbl(NumFo.Value) * QuyDoi)
            If ChkNgang.Checked And ChkDoc.Checked Then
                .Centering = Centering.Both
            ElseIf ChkNgang.Checked Then
                .Centering = Centering.Horizontal
            ElseIf ChkDoc.Checked Then
                .Centering = Centering.Vertical
            Else
                .Centering = Centering.None
            End If
            ' ChkLamVuaDongCot drives both BestFitCols and BestFitRows below. Int reads it back
            ' from BestFitCols alone.
            .ShowRowHeaders = ChkDongTieuDe.Checked
            .ShowColumnHeaders = ChkCotDieuDe.Checked
            .ShowGrid = ChkDuongLuoi.Checked
            .ShowBorder = ChkDuongVien.Checked
            .ShowShadows = ChkDoBong.Checked
            .ShowColor = ChkMau.Checked
            .UseMax = ChkoCoDuLieu.Checked
            .BestFitCols = ChkLamVuaDongCot.Checked
            .BestFitRows = ChkLamVuaDongCot.Checked
            ' Zoom and smart print exclude each other. With the zoom radio button checked, a
            ' percentage of 150 gives ZoomFactor 1.5. Otherwise the page counts wide and tall are
            ' used, and the zoom factor already stored is kept.
            .UseSmartPrint = Not RdoChiemTyLe.Checked
            If RdoChiemTyLe.Checked Then
                .ZoomFactor = CSng(NumTyle.Value / 100)
            Else
                .SmartPrintPagesWide = CInt(NumLamVua.Value)
                .SmartPrintPagesTall = CInt(NumMoRong.Value)
            End If
            If RdoDown.Checked Then .PageOrder = PrintPageOrder.DownThenOver Else .PageOrder = PrintPageOrder.OverThenDown
            ' The range text is parsed by cCommon.PhanTichString into start and end rows and
            ' columns. PrintType is set to CellRange so the printout uses those bounds instead of
            ' the whole sheet.
            Vung = cCommon.PhanTichString(TxtVungIn.Text, Fp)
            .RowStart = Vung.RowStart
            .RowEnd = Vung.RowEnd
            .ColStart = Vung.ColumnStart
            .ColEnd = Vung.ColumnEnd
            .PrintType = PrintType.CellRange
            ' Only the row bounds of the repeat-rows text and only the column bounds of the
            ' repeat-columns text are used. This mirrors the -1 placeholders that Int passes to
            ' StringVung.
            Vung = cCommon.PhanTichString(TxtRRows.Text, Fp)
            .RepeatRowStart = Vung.RowStart
            .RepeatRowEnd = Vung.RowEnd
            Vung = cCommon.PhanTichString(TxtRColumns.Text, Fp)
            .RepeatColStart = Vung.ColumnStart
            .RepeatColEnd = Vung.ColumnEnd

        End With
    End Sub
    ''' <summary>
    ''' Shared by Print and Preview. isPreview must go in before BinDingPrinInfo, which does not
    ''' touch Preview.
    ''' </summary>
    Private Sub BasePrint(Optional ByVal isPreview As Boolean = True)
        '----- Khai bao bien -----
        Dim PrInfo As PrintInfo = Fp.ActiveSheet.PrintInfo

        '----- Bat dau thao tac -----
        With PrInfo
            If isPreview Then .Preview = True Else .Preview = False
        End With
        BinDingPrinInfo()
        ' When the print range starts after the first column or row, that column or row is hidden
        ' while the sheet prints. Afterwards both are set visible, whatever state they had before.
        If Fp.ActiveSheet.PrintInfo.ColStart > 0 Then
            Fp.ActiveSheet.Columns(0).Visible = False
        End If
        If Fp.ActiveSheet.PrintInfo.RowStart > 0 Then
            Fp.ActiveSheet.Rows(0).Visible = False
        End If
        Fp.PrintSheet(Fp.ActiveSheet)
        Fp.ActiveSheet.Columns(0).Visible = True
        Fp.ActiveSheet.Rows(0).Visible = True
    End Sub
    ''' <summary>
    ''' Fills the controls from PrintInfo when the form loads. Setting the check boxes and radio
    ''' buttons fires their CheckedChanged handlers, which also refreshes the pictures.
    ''' </summary>
    Private Sub Int()
        '----- Khai bao bien -----
        Dim PrInfo As PrintInfo = Fp.ActiveSheet.PrintInfo
        '----- Bat dau thao tac -----
        With PrInfo
            If .Orientation = PrintOrientation.Landscape Then RdoNgang.Checked = True Else RdoDoc.Checked = True
            ' A zoom factor below 0.1 shows as 100 percent. Otherwise a factor of 0.75 shows as
            ' 75.
            If .ZoomFactor >= 0.1 Then NumTyle.Value = CDec(.ZoomFactor * 100) Else NumTyle.Value = 100
            If .UseSmartPrint Then RadioButton4.Checked = True
            NumLamVua.Value = .SmartPrintPagesWide
            NumMoRong.Value = .SmartPrintPagesTall
            NumSoTrangDT.Value = .FirstPageNumber

            ' Divides by QuyDoi, the reverse of BinDingPrinInfo. A stored 39 shows as about 9.906,
            ' not the 10 that was typed.
            NumTrai.Value = CDec(.Margin.Left / QuyDoi)
            NumPhai.Value = CDec(.Margin.Right / QuyDoi)
            NumTren.Value = CDec(.Margin.Top / QuyDoi)
            NumDuoi.Value = CDec(.Margin.Bottom / QuyDoi)
            NumHe.Value = CDec(.Margin.Header / QuyDoi)
            NumFo.Value = CDec(.Margin.Footer / QuyDoi)

            ' For Horizontal or Vertical only one box is set to checked, and the other keeps
            ' whatever state it already had. Only None clears both.
            If .Centering = Centering.Both Then
                ChkNgang.Checked = True
                ChkDoc.Checked = True
            ElseIf .Centering = Centering.Horizontal Then
                ChkNgang.Checked = True
            ElseIf .Centering = Centering.Vertical Then
                ChkDoc.Checked = True
            Else
                ChkDoc.Checked = False
                ChkNgang.Checked = False
            End If

            PreviewHeaderFooter()

            ' StringVung takes a start and a count for each dimension, so each count is End -
            ' Start + 1. Rows 2 to 5 give a count of 4. A -1 start and count drop that dimension
            ' from the text.
            TxtVungIn.Text = cCommon.StringVung(.RowStart, .RowEnd - .RowStart + 1, .ColStart, .ColEnd - .ColStart + 1, Fp)
            TxtRRows.Text = cCommon.StringVung(.RepeatRowStart, .RepeatRowEnd - .RepeatRowStart + 1, -1, -1, Fp)
            TxtRColumns.Text = cCommon.StringVung(-1, -1, .RepeatColStart, .RepeatColEnd - .RepeatColStart + 1, Fp)


            ChkDongTieuDe.Checked = .ShowRowHeaders
            ChkCotDieuDe.Checked = .ShowColumnHeaders
            ChkDuongLuoi.Checked = .ShowGrid
            ChkDuongVien.Checked = .ShowBorder
            ChkDoBong.Checked = .ShowShadows
            ChkMau.Checked = .ShowColor
            ChkoCoDuLieu.Checked = .UseMax
            ' Only BestFitCols is read back here, although the box writes both fit flags.
            ChkLamVuaDongCot.Checked = .BestFitCols
            If .PageOrder = PrintPageOrder.OverThenDown Then RdoOver.Checked = True Else RdoDown.Checked = True
        End With

    End Sub
    ''' <summary>
    ''' Prints with the dialog's settings and closes the form. The settings stay on the sheet's
    ''' PrintInfo.
    ''' </summary>
    Private Sub Print()
        BasePrint(False)
        Close()
    End Sub
    ''' <summary>
    ''' Previews using the dialog's settings, then copies the cloned settings back. Closing the
    ''' preview leaves PrintInfo, including Preview, as it was before.
    ''' </summary>
    Private Sub Preview()
        Dim PrInfo As PrintInfo = CType(Fp.ActiveSheet.PrintInfo.Clone, PrintInfo)
        BasePrint()
        Fp.ActiveSheet.PrintInfo.CopyFrom(PrInfo)
    End Sub
    ''' <summary>
    ''' Parses a header or footer code string into left, center and right text and fonts. Text goes
    ''' to the current section, which starts as left. /l, /c and /r switch the section, /n adds a
    ''' carriage return, and /p adds FirstPageNumber. /fn"name" and /fz"size" set the font name and
    ''' size, and /fb, /fi, /fu and /fk followed by 0 or another character turn bold, italic,
    ''' underline and strike-out off or on. Font settings carry over between sections. Every /f code
    ''' builds a new font for the current section, disposing the one it replaces. For example,
    ''' "/lPage /p/cTitle" with first page 1 gives left "Page 1" and center "Title".
    ''' </summary>
    Private Sub GetStringTieuDe(ByVal StrTieuDe As String, ByRef TextLeft As String, ByRef TextCenter As String, ByRef TextRight As String, ByRef FontLeft As Font, ByRef FontCenter As Font, ByRef FontRight As Font)
        Dim Mode As Byte = 1
        Dim StrKq As String = String.Empty
        Dim i As Int16 = 0
        Dim FontName As String = String.Empty
        Dim FontSize As Int16 = 2
        Dim Bold As Boolean = False
        Dim Italic As Boolean = False
        Dim Underline As Boolean = False
        Dim StrikeThru As Boolean = False
        ' In VB a Nothing string compares equal to String.Empty, so an unset header also returns
        ' here and leaves the outputs unchanged.
        If StrTieuDe = String.Empty Then Exit Sub
        Do
            ' Every slash must be followed by a code letter, and /f by a second letter, because
            ' each step reads the next character without checking the length.
            If StrTieuDe.Substring(i, 1) = "/" Then
                i += 1
                Select Case StrTieuDe.Substring(i, 1)
                    Case "n"
                        Select Case Mode
                            Case 1
                                TextLeft &= ControlChars.Cr
                            Case 2
                                TextCenter &= ControlChars.Cr
                            Case 3
                                TextRight &= ControlChars.Cr
                        End Select
                    Case "l"
                        Mode = 1
                    Case "c"
                        Mode = 2
                    Case "r"
                        Mode = 3
                    Case "p"
                        Select Case Mode
                            Case 1
                                TextLeft &= Fp.ActiveSheet.PrintInfo.FirstPageNumber
                            Case 2
                                TextCenter &= Fp.ActiveSheet.PrintInfo.FirstPageNumber
                            Case 3
                                TextRight &= Fp.ActiveSheet.PrintInfo.FirstPageNumber
                        End Select
                        'Thêm vào mấy cái font page
                    Case "f"
                        i += 1
                        Dim TMP As Int16
                        Select Case StrTieuDe.Substring(i, 1)
                            Case "n"   '/ FontName -------------------------------------------------------------------
                                ' Skips the code letter and the opening quote, then reads up to
                                ' the closing quote. In /fn"Arial" this yields Arial, with i left
                                ' on the closing quote so the i += 1 at the end of the loop moves
                                ' past it.
                                i += 2
                                TMP = i
                                Do While StrTieuDe.Substring(i, 1) <> """"
                                    i += 1
                                Loop
                                FontName = StrTieuDe.Substring(TMP, i - TMP)
                            Case "z"   '/ FontSize -------------------------------------------------------------------
                                i += 2
                                TMP = i
                                Do While StrTieuDe.Substring(i, 1) <> """"
                                    i += 1
                                Loop
                                FontSize = CShort(StrTieuDe.Substring(TMP, i - TMP))
                            Case "b"   '/ Bold -------------------------------------------------------------------
                                i += 1
                                If StrTieuDe.Substring(i, 1) = "0" Then Bold = False Else Bold = True
                            Case "i"   '/ Italic -------------------------------------------------------------------
                                i += 1
                                If StrTieuDe.Substring(i, 1) = "0" Then Italic = False Else Italic = True
                            Case "u"   '/ Underline -------------------------------------------------------------------
                                i += 1
                                If StrTieuDe.Substring(i, 1) = "0" Then Underline = False Else Underline = True
                            Case "k"   '/ StrikeThru -------------------------------------------------------------------
                                i += 1
                                If StrTieuDe.Substring(i, 1) = "0" Then StrikeThru = False Else StrikeThru = True
                        End Select
                        Dim Style As FontStyle = FontStyle.Regular
                        If Bold Then Style = Style Or FontStyle.Bold
                        If Italic Then Style = Style Or FontStyle.Italic
                        If Underline Then Style = Style Or FontStyle.Underline
                        If StrikeThru Then Style = Style Or FontStyle.Strikeout
                        ' The font starts from FontName empty and FontSize 2 until codes set them,
                        ' so a lone /fb1 builds a bold 2-point font with that empty name.
                        Dim Fo As New Font(FontName, FontSize, Style, GraphicsUnit.Point)
                        Select Case Mode
                            Case 1
                                If FontLeft IsNot Nothing Then FontLeft.Dispose()
                                FontLeft = Fo
                            Case 2
                                If FontCenter IsNot Nothing Then FontCenter.Dispose()
                                FontCenter = Fo
                            Case 3
                                If FontRight IsNot Nothing Then FontRight.Dispose()
                                FontRight = Fo
                        End Select
                        Fo = Nothing
                End Select
            Else 'Không có chữ / hệ thống sẽ tự hiểu chữ đó là chữ thường
                ' Plain text runs up to the next slash. The scan also stops one character before
                ' the end, and the next pass then picks up the last character. For "ab", the first
                ' pass takes "a" and the second takes "b".
                Dim Tmp2 As Int16 = i
                Do While StrTieuDe.Substring(i, 1) <> "/"
                    i += 1
                    If i >= StrTieuDe.Length - 1 Then Exit Do
                Loop
                Dim TMP3 As String = StrTieuDe.Substring(Tmp2, i - Tmp2)
                Select Case Mode
                    Case 1
                        TextLeft &= TMP3
                    Case 2
                        TextCenter &= TMP3
                    Case 3
                        TextRight &= TMP3
                End Select
                ' Steps back one because the i += 1 below would otherwise skip the slash that
                ' stopped the scan.
                i -= 1
            End If
            i += 1
        Loop Until i >= Len(StrTieuDe)
    End Sub

    ''' <summary>
    ''' Shows the sheet's current header and footer in the two preview controls.
    ''' </summary>
    Private Sub PreviewHeaderFooter()
        Dim TextLeft As String = String.Empty
        Dim TextCenter As String = String.Empty
        Dim TextRight As String = String.Empty
        Dim PFontLeft As Font = Nothing
        Dim PFontCenter As Font = Nothing
        Dim PFontRight As Font = Nothing
        GetStringTieuDe(Fp.ActiveSheet.PrintInfo.Header, TextLeft, TextCenter, TextRight, PFontLeft, PFontCenter, PFontRight)
        PreviewHeader.StringLeft = TextLeft
        PreviewHeader.StringCenter = TextCenter
        PreviewHeader.StringRight = TextRight
        PreviewHeader.FontLeft = PFontLeft
        PreviewHeader.FontCenter = PFontCenter
        PreviewHeader.FontRight = PFontRight
        ' The locals are reset to Nothing before parsing the footer, because GetStringTieuDe
        ' disposes any font already in its ByRef arguments, and those fonts now belong to
        ' PreviewHeader.
        TextLeft = String.Empty
        TextCenter = String.Empty
        TextRight = String.Empty
        PFontLeft = Nothing
        PFontCenter = Nothing
        PFontRight = Nothing
        GetStringTieuDe(Fp.ActiveSheet.PrintInfo.Footer, TextLeft, TextCenter, TextRight, PFontLeft, PFontCenter, PFontRight)
        PreviewFooter.StringLeft = TextLeft
        PreviewFooter.StringCenter = TextCenter
        PreviewFooter.StringRight = TextRight
        PreviewFooter.FontLeft = PFontLeft
        PreviewFooter.FontCenter = PFontCenter
        PreviewFooter.FontRight = PFontRight
        PFontLeft = Nothing
        PFontCenter = Nothing
        PFontRight = Nothing
    End Sub

    ''' <summary>
    ''' Writes the settings to PrintInfo without printing and without closing the form.
    ''' </summary>
    Private Sub BtnDongY_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BtnDongY.Click
        BinDingPrinInfo()
    End Sub

#Region "Button In và xem trước"
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnIn1.Click
        Print()
    End Sub
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnXemTruoc1.Click
        Preview()
    End Sub
    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnIn2.Click
        Print()
    End Sub
    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnXemTruoc2.Click
        Preview()
    End Sub
    Private Sub Button12_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnIn3.Click
        Print()
    End Sub
    Private Sub Button10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnXemTruoc3.Click
        Preview()
    End Sub
    Private Sub Button9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnIn4.Click
        Print()
    End Sub
    Private Sub Button7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnXemTruoc4.Click
        Preview()
    End Sub
#End Region

    ''' <summary>
    ''' Closes this form and opens fVungIn to pick a range. Kieu 1, 2 and 3 stand for print range,
    ''' repeat rows and repeat columns, the same codes that Button1__Click uses to pick the text box
    ''' it fills. The new form opens at this form's position.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnP.Click, BtnR.Click, BtnC.Click
        Me.Close()
        Dim f As New fVungIn
        AddHandler f.ButtonClick, AddressOf Button1__Click
        f.fp = Me.Fp
        Select Case CType(sender, Button).Name
            Case "BtnP"
                f.Kieu = 1
                f.Vung = TxtVungIn.Text
            Case "BtnR"
                f.Kieu = 2
                f.Vung = TxtRRows.Text
            Case "BtnC"
                f.Kieu = 3
                f.Vung = TxtRColumns.Text
        End Select
        f.StartPosition = FormStartPosition.Manual
        f.Top = Me.Top
        f.Left = Me.Left
        f.Show()
    End Sub
    ''' <summary>
    ''' Handles fVungIn's ButtonClick. It puts this form where fVungIn was, writes the chosen range
    ''' into the text box matching Kieu, and shows this form modally again. Controls were not reset
    ''' in between, so earlier edits survive.
    ''' </summary>
    Private Sub Button1__Click(ByVal Top As Integer, ByVal Left As Integer, ByVal Value As String, ByVal Kieu As Byte)
        Me.StartPosition = FormStartPosition.Manual
        Me.Top = Top
        Me.Left = Left
        Select Case Kieu
            Case 1
                TxtVungIn.Text = Value
            Case 2
                TxtRRows.Text = Value
            Case 3
                TxtRColumns.Text = Value
        End Select
        Me.ShowDialog(Owner)
    End Sub
    ''' <summary>
    ''' Edits the header on fChiTietTieuDe, then refreshes the preview from PrintInfo after the
    ''' modal form closes and before disposing it.
    ''' </summary>
    Private Sub Button13_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnTieuDeTren.Click
        Dim Fm As New fChiTietTieuDe(True)
        Fm.FpSpread = Fp
        Fm.LaTieuDeTren = True
        Fm.ShowDialog()
        PreviewHeaderFooter()
        Fm.Dispose()
        Fm = Nothing
    End Sub
    ''' <summary>
    ''' Same as the header button, with LaTieuDeTren False so the footer is edited.
    ''' </summary>
    Private Sub BtnTieuDeDuoi_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BtnTieuDeDuoi.Click
        Dim Fm As New fChiTietTieuDe(True)
        Fm.FpSpread = Fp
        Fm.LaTieuDeTren = False
        Fm.ShowDialog()
        PreviewHeaderFooter()
        Fm.Dispose()
        Fm = Nothing
    End Sub
    ''' <summary>
    ''' Draws light separator lines at fixed pixel positions that match the tab page's layout.
    ''' </summary>
    Private Sub TabPage1_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles TabPage1.Paint
        Dim g As Graphics = e.Graphics
        g.DrawLine(Pens.LightGray, 73, 16, 392, 16)
        g.DrawLine(Pens.LightGray, 38, 84, 392, 84)
        g.DrawLine(Pens.LightGray, 8, 160, 392, 160)
        g = Nothing
    End Sub
    Private Sub TabPage2_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles TabPage2.Paint
        Dim g As Graphics = e.Graphics
        g.DrawLine(Pens.LightGray, 87, 246, 392, 246)
        g = Nothing
    End Sub
    Private Sub TabPage3_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles TabPage3.Paint
        Dim g As Graphics = e.Graphics
        g.DrawLine(Pens.LightGray, 60, 45, 392, 45)
        g.DrawLine(Pens.LightGray, 48, 118, 392, 118)
        g.DrawLine(Pens.LightGray, 93, 234, 392, 234)
        g = Nothing
    End Sub
    ''' <summary>
    ''' Int reads Fp at once, so FpSpread must be set before the form is shown.
    ''' </summary>
    Private Sub fPageSetup_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Int()
    End Sub
End Class
End Namespace
