' Shared helpers for a Windows Forms program that uses FarPoint Spread. They split file paths,
' detect the regional number and date layout, parse numbers and dates leniently, write amounts in
' Vietnamese words, and size spreadsheet rows and combo-box drop-downs. The one-argument CDateK
' depends on WindowsDateFormat. ChuyenSoThanhChu cuts a number into three-digit groups and calls
' TINHTOAN once per group, and both read the three constant word lists. The sheet-sizing routines
' change widths, spans or visibility only for a moment and restore them before returning.
Imports FarPoint.Win.Spread.CellType
Imports FarPoint.Win.Spread
Imports System.Windows.Forms
Imports System.Drawing
Public Class cUtilities
    ''' <summary>
    ''' Scale words for three-digit groups, led by an empty slot. TINHTOAN puts the currency label
    ''' in front, so after splitting, index 0 is the currency label and index i is the scale word
    ''' for group i, counted from the right.
    ''' </summary>
    Private Const TienLoai As String = "|nghìn|triệu|tỷ|nghìn|triệu|tỷ|tỷ tỷ|nghìn tỷ"
    ''' <summary>
    ''' Currency labels, picked by the zero-based Loai/k argument in ChuyenSoThanhChu and TINHTOAN;
    ''' the default 0 picks the first.
    ''' </summary>
    Private Const LoaiTien As String = "đồng chẵn|đô la chẵn|mác chẵn|fran chẵn|yên chẵn|Euro chẵn|rup chẵn|tệ chẵn"
    ''' <summary>
    ''' Digit words indexed by digit value, 0 through 9.
    ''' </summary>
    Private Const SODOI As String = "không|một|hai|ba|bốn|năm|sáu|bảy|tám|chín"
    ''' <summary>
    ''' Scans backward for the last dot and returns everything after it, so "a.b.txt" gives "txt".
    ''' With no dot, or with null, the result is empty.
    ''' </summary>
    Friend Shared Function LayDuoiTep(ByRef TenTep As String) As String
        If TenTep Is Nothing = True Then Return String.Empty
        Dim i, Max As Short
        Max = TenTep.Length - 1
        For i = Max To 0 Step -1
            If TenTep.Substring(i, 1) = "." Then
                Return TenTep.Substring(i + 1, Max - i)
            End If
        Next i
        Return String.Empty
    End Function
    ''' <summary>
    ''' Returns everything before the last dot, e.g. "C:\x\rep.xls" gives "C:\x\rep". With no dot
    ''' the whole name is returned trimmed, while the dotted case is not trimmed.
    ''' </summary>
    Friend Shared Function BoDuoiTep(ByRef TenTep As String) As String
        If TenTep Is Nothing = True Then Return String.Empty
        Dim i, Max As Short
        Max = TenTep.Length - 1
        For i = Max To 0 Step -1
            If TenTep.Substring(i, 1) = "." Then
                Return TenTep.Substring(0, i)
            End If
        Next i
        Return TenTep.Trim
    End Function
    ''' <summary>
    ''' Returns the folder part before the last backslash, without the backslash: "C:\a\b.txt" gives
    ''' "C:\a". A name with no backslash gives an empty string, not the name.
    ''' </summary>
    Friend Shared Function LayDuongDan(ByRef TenTep As String) As String
        If TenTep Is Nothing = True Then Return String.Empty
        Dim i, Max As Short
        Max = TenTep.Length - 1
        For i = Max To 0 Step -1
            If TenTep.Substring(i, 1) = "\" Then
                Return TenTep.Substring(0, i)
            End If
        Next i
        Return String.Empty
    End Function
    ''' <summary>
    ''' Returns the part after the last backslash, e.g. "b.txt" from "C:\a\b.txt". With no backslash
    ''' the result is empty rather than the input.
    ''' </summary>
    Friend Shared Function LayNguyenTenTep(ByRef TenTep As String) As String
        If TenTep Is Nothing = True Then Return String.Empty
        Dim i, Max As Short
        Max = TenTep.Length - 1
        For i = Max To 0 Step -1
            If TenTep.Substring(i, 1) = "\" Then
                Return TenTep.Substring(i + 1, Max - i)
            End If
        Next i
        Return String.Empty
    End Function
    ''' <summary>
    ''' Formats 1.1 with the current culture and takes the character after the leading 1, which is
    ''' the culture's decimal separator: "1,1" gives a comma.
    ''' </summary>
    Friend Shared Function WindowsDecimalSymbol() As Char
        Dim Chuoi As String = (1.1).ToString
        Return CChar(Chuoi.Substring(1, 1))
    End Function
    ''' <summary>
    ''' Takes the group separator to be whichever of dot and comma is not the decimal symbol; no
    ''' other separator can be returned.
    ''' </summary>
    Friend Shared Function WindowsSeparatorSymbol() As Char
        Dim Chuoi As String = (1.1).ToString
        Chuoi = Chuoi.Substring(1, 1)
        If Chuoi = "." Then Return ","c
        Return "."c
    End Function
    ''' <summary>
    ''' Formats 13 December 2001 with the current culture and checks where "12", "13" and "2001"
    ''' land, since 13 cannot be a month. "13/12/2001 ..." gives DD/MM/YYYY, and when characters 6
    ''' to 9 are not "2001" the two-digit-year variant is returned.
    ''' </summary>
    Friend Shared Function WindowsDateFormat() As String
        Dim Chuoi, Nam As String
        Dim Ngay As Date = #12/13/2001#
        Chuoi = Ngay.ToString
        Nam = Chuoi.Substring(6, 4)
        If Chuoi.Substring(0, 2) = "12" Then
            If Nam = "2001" Then Return "MM/DD/YYYY"
            Return "MM/DD/YY"
        ElseIf Chuoi.Substring(0, 2) = "13" Then
            If Nam = "2001" Then Return "DD/MM/YYYY"
            Return "DD/MM/YY"
        ElseIf Chuoi.Substring(0, 4) = "2001" Then
            If Chuoi.Substring(5, 2) = "12" Then Return "YYYY/MM/DD"
            If Chuoi.Substring(5, 2) = "13" Then Return "YYYY/DD/MM"
        End If
        ' Returns Nothing when the system layout matches none of these patterns.
        Return Nothing
    End Function
    ''' <summary>
    ''' Null or blank gives 0. Commas become dots, so either decimal mark works, and Val reads only
    ''' the leading numeric part, so "12,5kg" gives 12.5.
    ''' </summary>
    Public Shared Function CDblK(ByVal Chuoi As String) As Double 'Chỉ chuyển không kiểm tra
        If Chuoi Is Nothing = True Then Return 0
        Chuoi = Chuoi.Trim
        If Chuoi = String.Empty Then Return 0
        Chuoi = Chuoi.Replace(",", ".")
        Return Val(Chuoi)
    End Function
    ''' <summary>
    ''' Splits the text at the first two slashes into three parts, always read as day/month/year,
    ''' and rewrites them in the order WindowsDateFormat reports before calling CDate. On an
    ''' MM-first system "13/12/2001" becomes "12/13/2001"; on a year-first system it becomes
    ''' "2001/12/13". Null, blank, fewer than three parts or an unrecognised system layout return
    ''' the default Date.
    ''' </summary>
    Public Shared Function CDateK(ByVal Chuoi As String) As Date
        If Chuoi Is Nothing = True Then Return Nothing
        Chuoi = Chuoi.Trim
        If Chuoi = String.Empty Then Return Nothing
        Dim i, Pos, Max As Byte
        Dim Format As String
        Dim CTY, THANG, NAM As String
        Max = Chuoi.Length - 1
        'Tách tháng năm ngày ở đây
        For i = 0 To Max
            If Chuoi.Substring(i, 1) = "/" Then
                NAM = Chuoi.Substring(0, i)
                Exit For
            End If
        Next i
        ' Each later search starts one past the slash found before it; i still holds that slash
        ' position because Exit For left it there.
        If NAM Is Nothing = False Then
            Pos = i + 1
            For i = Pos To Max
                If Chuoi.Substring(i, 1) = "/" Then
                    THANG = Chuoi.Substring(Pos, i - Pos)
                    Exit For
                End If
            Next i
        End If
        If THANG Is Nothing = False Then
            Pos = i + 1
            For i = Pos To Max
                If Chuoi.Substring(i, 1) = "/" Then
                    CTY = Chuoi.Substring(Pos, i - Pos)
                    Exit For
                End If
            Next i
            ' With no third slash, the rest of the string is the last part, but only if something
            ' follows the second slash, so "13/12/" still fails.
            If CTY Is Nothing AndAlso Pos <= Max Then CTY = Chuoi.Substring(Pos)
        End If
        If NAM Is Nothing = False AndAlso THANG Is Nothing = False AndAlso CTY Is Nothing = False Then
            Format = WindowsDateFormat()
            If Format Is Nothing Then Return Nothing
            Format = Format.Substring(0, 2)
            If Format = "MM" Then
                NAM = THANG & "/" & NAM & "/" & CTY
            ElseIf Format = "DD" Then
                NAM = NAM & "/" & THANG & "/" & CTY
            Else
                ' Neither MM nor DD comes first, so the first four characters are checked for a
                ' year-first layout.
                Format = WindowsDateFormat() : Format = Format.Substring(0, 4)
                If Format = "YYYY" Then
                    NAM = CTY & "/" & THANG & "/" & NAM
                Else
                    Return Nothing
                End If
            End If
            Return CDate(NAM)
        Else
            Return Nothing
        End If
    End Function
    ''' <summary>
    ''' Takes the input order from the caller instead of the system. The text is split into the
    ''' first part, the second part and everything after the second slash. "MM/DD/YYYY" swaps the
    ''' first two parts, "YYYY/MM/DD" reverses all three, and "DD/MM/YYYY" or any other value keeps
    ''' them as typed. CDate then reads the result with the current culture; Format itself is left
    ''' unchanged.
    ''' </summary>
    Public Shared Function CDateK(ByVal Chuoi As String, ByRef Format As String) As Date
        If Chuoi Is Nothing = True Then Return Nothing
        Chuoi = Chuoi.Trim
        If Chuoi = String.Empty Then Return Nothing
        Dim i, Pos, Max As Byte
        Dim CTY, THANG, NAM As String
        Max = Chuoi.Length - 1
        'Tách tháng năm ngày ở đây
        For i = 0 To Max
            If Chuoi.Substring(i, 1) = "/" Then
                CTY = Chuoi.Substring(0, i)
                Exit For
            End If
        Next i
        If CTY Is Nothing = False Then
            Pos = i + 1
            For i = Pos To Max
                If Chuoi.Substring(i, 1) = "/" Then
                    THANG = Chuoi.Substring(Pos, i - Pos)
                    ' The third part takes all remaining text, so a later slash stays inside it.
                    NAM = Chuoi.Substring(i + 1)
                    Exit For
                End If
            Next i
        End If
        If CTY Is Nothing = False AndAlso THANG Is Nothing = False AndAlso NAM Is Nothing = False Then
            If Format = "MM/DD/YYYY" Then
                CTY = THANG & "/" & CTY & "/" & NAM
            ElseIf Format = "DD/MM/YYYY" Then
                CTY = CTY & "/" & THANG & "/" & NAM
            ElseIf Format = "YYYY/MM/DD" Then
                CTY = NAM & "/" & THANG & "/" & CTY
            End If
            Return CDate(CTY)
        Else
            Return Nothing
        End If
    End Function
    ''' <summary>
    ''' Fits the heights of rows DongDau to DongCuoi to the text in column Cot. Hidden columns are
    ''' shown while measuring and hidden again afterwards from the saved flags. The column is
    ''' measured 10 units narrower than it is shown, so each height (preferred plus 2) keeps some
    ''' slack once the width is restored.
    ''' </summary>
    Public Shared Sub TuDongGianDong(ByRef Sheet As SheetView, ByVal DongDau As Integer, ByVal DongCuoi As Integer, ByVal Cot As Integer, ByRef Font As Font, ByRef TextCellType As TextCellType)
        Dim i, Max As Integer
        Max = Sheet.ColumnCount - 1
        Dim visibilities(Max) As Boolean
        For i = 0 To Max
            visibilities(i) = Sheet.Columns(i).Visible
        Next i
        With Sheet.Columns(Cot)
            .Width = .Width - 10
        End With
        Sheet.Columns(0, Max).Visible = True
        Sheet.Cells(DongDau, Cot, DongCuoi, Cot).CellType = TextCellType
        For i = DongDau To DongCuoi
            Sheet.Rows(i).Height = Sheet.Rows(i).GetPreferredHeight() + 2
        Next i
        For i = 0 To Max
            ' Only columns that were hidden at the start are touched here; columns that were
            ' visible stay visible.
            If visibilities(i) = False Then Sheet.Columns(i).Visible = visibilities(i)
        Next i
        With Sheet.Columns(Cot)
            .Width = .Width + 10
        End With
        Erase visibilities
    End Sub
    ''' <summary>
    ''' Fits row Dong to a merged cell starting at column Cot. The cell is briefly unmerged, and its
    ''' first column is widened to the summed width of the visible spanned columns, so the height is
    ''' measured as for the merged area. For example, a span of three with widths 100, 50 (hidden)
    ''' and 80 is measured at 180. The height is preferred plus 5 but never below CaoMin, and then
    ''' the span and width are restored.
    ''' </summary>
    Friend Shared Sub TuDongGianOGopCot(ByRef Sheet As SheetView, ByRef Dong As Integer, ByRef Cot As Byte, ByRef CaoMin As Byte)
        Dim Cao As Single
        Dim ColSpan, b, c As Byte
        Dim ChieuRongCot, ChieuRongGop As Single
        Dim Cell As Cell
        Cell = Sheet.Cells(Dong, Cot)
        ColSpan = Cell.ColumnSpan
        ChieuRongCot = Sheet.Columns(Cot).Width
        ChieuRongGop = 0
        c = Cot
        For b = 1 To ColSpan
            If Sheet.Columns(c).Visible = True Then ChieuRongGop = ChieuRongGop + Sheet.Columns(c).Width
            c = c + 1
        Next b
        Cell.ColumnSpan = 1
        Sheet.Columns(Cot).Width = ChieuRongGop
        Cao = Sheet.Rows(Dong).GetPreferredHeight() + 5 'Lấy chiều cao 1 cột ko gộp
        If Cao < CaoMin Then Cao = CaoMin
        Sheet.Rows(Dong).Height = Cao
        Sheet.Columns(Cot).Width = ChieuRongCot
        Cell.ColumnSpan = ColSpan
        Cell = Nothing
    End Sub
    ''' <summary>
    ''' Writes a rounded amount in Vietnamese words ending in "./.". Leading zeros are stripped, and
    ''' zero gives "Không" plus the currency label. The digits are reversed and cut into three-digit
    ''' groups, TINHTOAN renders each group, and the groups are joined highest first and patched by
    ''' text replacement. For 1500 the groups "500" and "1" render as "năm trăm  đồng chẵn" and
    ''' "không trăm linh một nghìn"; joining them and dropping the leading "Không trăm linh" gives
    ''' "Một nghìn năm trăm đồng chẵn./.".
    ''' </summary>
    Friend Shared Function ChuyenSoThanhChu(ByVal So As Double, Optional ByVal Loai As Byte = 0) As [String]
        Dim i, Max As Short
        Dim Doan As Integer
        Dim strSoAm, s, Kq As [String]
        Dim HangLon() As String
        Dim SoTam() As String
        strSoAm = Math.Round(So, 0).ToString
        HangLon = Split(LoaiTien, "|")
        Doan = strSoAm.Length
        For i = 1 To Doan
            If strSoAm.Substring(0, 1) = "0" Then
                strSoAm = strSoAm.Substring(1)
                If strSoAm = "" Then Return ("Không " & HangLon(Loai) & "./.")
            Else
                Exit For
            End If
        Next i
        s = StrReverse(strSoAm)
        ' The group count comes from the digit count, and the Double is converted to Short on
        ' assignment: 4 digits give 4/3+1 = 2.33, stored as 2.
        Max = IIf((Doan Mod 3) = 0, Doan / 3, Doan / 3 + 1)
        ReDim SoTam(Max)
        For i = 0 To Max - 1
            SoTam(i) = Mid(s, (i * 3) + 1, 3)
            SoTam(i) = TINHTOAN(StrReverse(SoTam(i)), Loai, i)
        Next i
        ' SoTam(Max) is never filled and joins as a blank, which the Trim and double-space
        ' replacements below remove.
        Kq = "" : For i = Max To 0 Step -1 : Kq = Kq & SoTam(i) & " " : Next i
        ' Group 0 already ends with the currency label, so appending the label again and then
        ' collapsing the doubled label leaves one at the end.
        Kq = Kq.Trim & " " & HangLon(Loai) : Kq = Kq.Replace(HangLon(Loai) & " " & HangLon(Loai), HangLon(Loai))
        ' Spoken-form changes for four and five after a tens word. The lines after this remove the
        ' empty hundreds prefixes that fixed-width groups produce, and re-capitalise each time a
        ' removal may expose a new first word.
        Kq = Kq.Replace("mươi bốn", "mươi tư")
        Kq = Kq.Replace("mươi năm", "mươi lăm")
        Kq = Left(Kq, 1).ToUpper & Right(Kq, Kq.Length - 1)
        Kq = Kq.Replace("Không trăm linh", String.Empty).Trim : Kq = Left(Kq, 1).ToUpper & Right(Kq, Kq.Length - 1)
        Kq = Kq.Replace("Không trăm", String.Empty).Trim : Kq = Left(Kq, 1).ToUpper & Right(Kq, Kq.Length - 1)
        Kq = Kq.Replace("  ", " ")
        ' Removes whole zero groups together with their scale word, but keeps the currency label
        ' when the units group is all zeros.
        Kq = Kq.Replace("không trăm triệu", String.Empty).Trim : Kq = Kq.Replace("  ", " ")
        Kq = Kq.Replace("không trăm nghìn", String.Empty).Trim : Kq = Kq.Replace("  ", " ")
        Kq = Kq.Replace("không trăm đồng", "đồng").Trim : Kq = Kq.Replace("  ", " ")
        Kq = Kq.Replace("không trăm tỷ", String.Empty).Trim : Kq = Kq.Replace("  ", " ")
        Kq = Kq.Replace("không trăm đô", "đô").Trim : Kq = Kq.Replace("  ", " ")
        ' If nothing but the label survived, the amount is written as zero.
        If Kq = HangLon(Loai) Then : Kq = "Không " & HangLon(Loai) & "./." : Else : Kq = Kq & "./." : End If
        Return (Kq)
    End Function
    ''' <summary>
    ''' Renders one three-digit group. Adding 1000 and taking the last three characters pads short
    ''' groups, so "5" becomes "005". Hundreds are always spoken, even as "không trăm", and a zero
    ''' tens digit before a non-zero unit inserts "linh". The word TienLoaiActive(i) is appended; it
    ''' is the currency label when i is 0. Non-numeric input returns Nothing.
    ''' </summary>
    Friend Shared Function TINHTOAN(ByVal s As String, Optional ByVal k As Byte = 0, Optional ByVal i As Byte = 0) As String
        Dim So As Integer
        Dim SoBlock() As Double = New Double(2) {}
        Dim NamText As String
        Dim TienLoaiActive() As String
        Dim TienTu() As String
        Dim chulSoDoi() As String
        Dim Result As String
        TienTu = Split(LoaiTien, "|")
        NamText = TienTu(k)
        NamText = NamText & TienLoai
        TienLoaiActive = Split(NamText, "|")
        chulSoDoi = Split(SODOI, "|")
        NamText = String.Empty
        ' Setting the upper bound to i keeps entries 0 to i; a larger i extends the array with
        ' empty entries.
        ReDim Preserve TienLoaiActive(i)
        If IsNumeric(s) Then
            So = CLng(s)
            So = So + 1000
            s = Right(So, 3)
            SoBlock(0) = CLng(Left(s, 1))
            SoBlock(1) = CLng(Mid(s, 2, 1))
            SoBlock(2) = CLng(Right(s, 1))
            If SoBlock(0) > 0 Then
                NamText = chulSoDoi(CInt(SoBlock(0))) & " trăm "
            Else
                NamText = chulSoDoi(CInt(SoBlock(0))) & " trăm "
            End If
            If SoBlock(1) > 0 Then
                NamText = NamText & chulSoDoi(CInt(SoBlock(1))) & " mươi "
            ElseIf NamText & "" <> "" And SoBlock(2) > 0 Then
                NamText = Trim(NamText) & " linh "
            End If
            If SoBlock(2) > 0 Then
                NamText = NamText & chulSoDoi(CInt(SoBlock(2)))
            End If
            Erase SoBlock
            If NamText & "" <> "" Then
                NamText = NamText & " " & TienLoaiActive(i)
            End If
            NamText = NamText.Replace(chulSoDoi(1) & " mươi", "mười").Trim
            NamText = NamText.Replace("mươi " & chulSoDoi(1), "mươi mốt").Trim
            NamText = NamText.Replace("mươi " & chulSoDoi(5), "mươi lăm").Trim
            ' Above group 0, "không" followed by the scale word is removed outright; in group 0
            ' only the currency label is kept.
            If i > 0 Then
                NamText = NamText.Replace(chulSoDoi(0) & " " & TienLoaiActive(i), "").Trim
            Else : NamText = NamText.Replace(chulSoDoi(0) & " " & TienLoaiActive(i), TienLoaiActive(i)).Trim
            End If
            Return NamText
        Else
            Return Result
        End If
    End Function
    ''' <summary>
    ''' Keeps at least 200 rows below row Dong. k counts the rows after it, and when k is 200 or
    ''' fewer the sheet grows to exactly 200. For example, 50 rows with Dong 10 gives k = 39, so 161
    ''' rows are added.
    ''' </summary>
    Public Shared Sub ThemDong(ByRef Sheet As SheetView, ByRef Dong As Integer)
        Dim k As Integer
        k = Sheet.RowCount - 1 - Dong
        If k <= 200 Then
            Sheet.RowCount = Sheet.RowCount + (200 - k)
        End If
    End Sub
    ''' <summary>
    ''' Selects the item whose trimmed upper-case text equals the target, scanning from the last
    ''' item, so the highest index wins among duplicates; with no match the selection becomes -1. A
    ''' supplied TextCanTim is compared as given, so it must already be trimmed and upper case to
    ''' match.
    ''' </summary>
    Public Shared Sub NhaySelectedIndex(ByRef ComboBox As ComboBox, Optional ByRef TextCanTim As String = Nothing)
        Dim i As Short
        Dim Ok As Boolean
        Dim Text As String
        If TextCanTim Is Nothing Then
            Text = ComboBox.Text.Trim.ToUpper
        Else
            Text = TextCanTim
        End If
        For i = ComboBox.Items.Count - 1 To 0 Step -1
            If Text = ComboBox.Items.Item(i).ToString.Trim.ToUpper Then
                Ok = True
                ComboBox.SelectedIndex = i : Exit For
            End If
        Next i
        If Ok = False Then ComboBox.SelectedIndex = -1
        Text = Nothing
    End Sub
    ''' <summary>
    ''' Replaces the destination list with the source items, keeping their order.
    ''' </summary>
    Public Shared Sub CopyItems(ByRef ComboBoxNguon As ComboBox, ByRef ComboBoxDich As ComboBox)
        Dim i As Short
        Dim Dong As Integer
        ComboBoxDich.Items.Clear()
        For i = 0 To ComboBoxNguon.Items.Count - 1
            Dong = ComboBoxDich.Items.Add(ComboBoxNguon.Items(i))
        Next i
    End Sub
    ''' <summary>
    ''' Builds formula text that joins a quoted title to cell AL1 of the 'Công trình' sheet. The
    ''' title "Tổng" without a line break gives "Tổng "&amp;'Công trình'!AL1, with the quotes. The
    ''' separator, a new line or a space, sits inside the quotes and so becomes part of the text.
    ''' </summary>
    Friend Shared Function ThemVND(ByRef TieuDe As String, Optional ByRef XuongDong As Boolean = True) As String
        Dim KiTuXuongDong, KiTuThem As String
        If XuongDong = True Then KiTuXuongDong = vbNewLine Else KiTuXuongDong = " "
        KiTuThem = Chr(34) & TieuDe & KiTuXuongDong & Chr(34) & "&'Công trình'!AL1"
        KiTuXuongDong = Nothing
        Return KiTuThem
    End Function
    ''' <summary>
    ''' Widens the drop-down list to the widest item text plus one vertical scroll bar width, but
    ''' never below the box width. DropDownWidth is assigned only when the value changes, and items
    ''' are read as strings.
    ''' </summary>
    Public Shared Sub AutosizeComboBox(ByRef ComboBox As ComboBox)
        Dim Font As Font
        Font = ComboBox.Font
        Dim i As Short
        Dim VerticalScrollBarWidth = SystemInformation.VerticalScrollBarWidth
        Dim MaxWidth As Integer = 0

        Dim Text As String
        Dim Size As Size
        Dim ItemWidth As Integer
        For i = 0 To ComboBox.Items.Count - 1
            Text = ComboBox.Items(i)
            Size = TextRenderer.MeasureText(Text, Font)
            ItemWidth = Size.Width + VerticalScrollBarWidth
            If MaxWidth < ItemWidth Then MaxWidth = ItemWidth
        Next i
        If MaxWidth < ComboBox.Width Then MaxWidth = ComboBox.Width
        If MaxWidth <> ComboBox.DropDownWidth Then ComboBox.DropDownWidth = MaxWidth
        Text = Nothing
        Size = Nothing
        Font = Nothing
    End Sub
    ''' <summary>
    ''' The same sizing for a ToolStripComboBox, which needs its own overload because it is a
    ''' different type from ComboBox.
    ''' </summary>
    Public Shared Sub AutosizeComboBox(ByRef ComboBox As ToolStripComboBox)
        Dim Font As Font
        Font = ComboBox.Font
        Dim MaxWidth As Integer = 0
        Dim VerticalScrollBarWidth As Integer = SystemInformation.VerticalScrollBarWidth
        Dim i As Short
        Dim Text As String
        Dim Size As Size
        Dim ItemWidth As Integer
        For i = 0 To ComboBox.Items.Count - 1
            Text = ComboBox.Items.Item(i)
            Size = TextRenderer.MeasureText(Text, Font)
            ItemWidth = Size.Width + VerticalScrollBarWidth
            If MaxWidth < ItemWidth Then MaxWidth = ItemWidth
        Next i
        If MaxWidth < ComboBox.Width Then MaxWidth = ComboBox.Width
        If MaxWidth <> ComboBox.DropDownWidth Then ComboBox.DropDownWidth = MaxWidth
        Text = Nothing
        Size = Nothing
        Font = Nothing
    End Sub
End Class
