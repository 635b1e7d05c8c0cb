' Shared helpers for a Windows Forms app that uses FarPoint Spread. They format a date as
' dd/MM/yyyy text, strip a file name's extension, read the bounds of a sheet's current selection,
' test whether two integer ranges overlap, and size a CheckedListBox to its widest item. The
' methods share no state and can be called in any order. The row or column bounds from
' XacDinhVungChon can be compared with TrongVungChon.
Imports FarPoint.Win.Spread
Friend Class cUtilities
    Friend Shared Function CDateK(ByRef Ngay As Date) As String
        Dim strNgay As String
        ' CDate(Nothing) is Date's default value, midnight on 1 January of year 1, and it is
        ' treated as "no date", giving an empty string.
        If Ngay = CDate(Nothing) Then
            Return String.Empty
        Else
            strNgay = Ngay.Day
            If strNgay.Length = 1 Then strNgay = "0" & strNgay
            Dim Thang As String = Ngay.Month
            If Thang.Length = 1 Then Thang = "0" & Thang
            ' Day and month are zero-padded but the year is not, so 5 March 2021 gives
            ' "05/03/2021".
            strNgay = strNgay & "/" & Thang & "/" & Ngay.Year.ToString
            Thang = Nothing
        End If
        Return strNgay
    End Function

    Friend Shared Function BoDuoiTep(ByRef TenTep As String) As String
        'Bỏ phần đuôi của tên file
        Dim i As Int16
        Dim k As Int16
        If TenTep IsNot Nothing Then
            k = TenTep.Length - 1
            ' Scanning from the end means only the last dot counts: "a.b.txt" gives "a.b". A name
            ' with no dot comes back trimmed, while a cut name is not trimmed.
            For i = k To 0 Step -1
                If TenTep.Substring(i, 1) = "." Then
                    Return TenTep.Substring(0, i)
                End If
            Next
            Return TenTep.Trim
        Else
            Return String.Empty
        End If
    End Function
    Public Shared Sub XacDinhVungChon(ByRef Sheet As SheetView, ByRef DongDau As Integer, ByRef DongCuoi As Integer, ByRef CotDau As Integer, ByRef CotCuoi As Integer)
        Dim Vung As Model.CellRange
        If Sheet.SelectionCount > 0 Then
            ' When several ranges are selected, only the first one is used.
            Vung = Sheet.GetSelection(0)
            DongDau = Vung.Row
            CotDau = Vung.Column
            ' A Row of -1 means whole columns are selected, so the rows span the entire sheet. In
            ' this single-line If, both assignments after Else belong to the Else branch.
            If DongDau <> -1 Then DongCuoi = DongDau + Vung.RowCount - 1 Else DongDau = 0 : DongCuoi = Sheet.RowCount - 1
            If CotDau <> -1 Then CotCuoi = CotDau + Vung.ColumnCount - 1 Else CotDau = 0 : CotCuoi = Sheet.ColumnCount - 1
        Else
            ' With no selection, the active cell gives a one-cell region.
            DongDau = Sheet.ActiveRowIndex
            DongCuoi = DongDau
            CotDau = Sheet.ActiveColumnIndex
            CotCuoi = CotDau
        End If
        Vung = Nothing
    End Sub

    Friend Shared Function TrongVungChon(ByVal BD As Integer, ByVal KT As Integer, ByRef VungDau As Integer, ByRef VungCuoi As Integer) As Boolean
        ' Returns False only when neither end of BD..KT lies in VungDau..VungCuoi and neither end
        ' of that range lies in BD..KT. For BD=5 and KT=8, the range 1..4 gives False and 7..10
        ' gives True.
        If (BD < VungDau OrElse BD > VungCuoi) AndAlso (KT < VungDau OrElse KT > VungCuoi) AndAlso (VungDau < BD OrElse VungDau > KT) AndAlso (VungCuoi < BD OrElse VungCuoi > KT) Then Return 0 Else Return 1
    End Function

    Public Shared Function CheckedListBoxWidth(ByRef CheckedListBox As CheckedListBox, Optional ByRef MinWidth As Integer = 0) As Integer
        ' source URL: http://stackoverflow.com/questions/267463/how-can-i-get-the-width-of-my-list-box-to-fit-its-content/3271644#3271644
        Dim width As Integer
        Dim TenChiTieu As String
        Dim TamWidth As Integer
        Dim VungTen As System.Drawing.Size
        Dim Font As Font = CheckedListBox.Font
        Dim j As Int16
        ' Each item's text width plus three vertical scroll bar widths is compared, and the widest
        ' result is returned, or MinWidth if that is larger.
        Dim Pading As Integer = 3 * SystemInformation.VerticalScrollBarWidth
        TamWidth = MinWidth
        For j = 0 To CheckedListBox.Items.Count - 1
            ' Each item is converted to String implicitly, so every item must be convertible.
            TenChiTieu = CheckedListBox.Items(j)
            VungTen = TextRenderer.MeasureText(TenChiTieu, Font)
            width = VungTen.Width + Pading
            If TamWidth < width Then TamWidth = width
        Next
        width = TamWidth
        TenChiTieu = Nothing
        VungTen = Nothing
        Font = Nothing
        Return width
    End Function
End Class
