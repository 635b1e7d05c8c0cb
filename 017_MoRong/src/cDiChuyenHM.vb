' Lets the user reorder or add categories on a Spread sheet, where each category occupies a block
' of rows from BD(k) to KT(k) and is listed by name in TenHM. The up and down buttons swap
' neighbouring list entries and keep DsHM, the permutation of original indices, in step. After the
' dialog is accepted, HienThi copies every block in the new order to the rows after the data and
' then deletes the old span. The shared ThemHangMuc appends blank categories of ten rows each.
Imports FarPoint.Win.Spread

Public Class cDiChuyenHM
    Inherits frmHienHM
    ''' <summary>
    ''' TenHM, BD and KT run in parallel: entry k is one category's name, first row and last row, in
    ''' sheet order.
    ''' </summary>
    Public TenHM() As String
    Private TongHM As Short
    ''' <summary>
    ''' DsHM(p) holds the original index of the category now shown at list position p.
    ''' </summary>
    Private DsHM() As Short
    Public BD() As Integer, KT() As Integer
    Public Sheet As SheetView
    Public Sub New(ByRef Sheet As SheetView, ByRef TenHM() As String, ByRef BD() As Integer, ByRef KT() As Integer)
        MyBase.New()
        DuocAn = False : KiemTraChon = False
        Text = "Di chuyển hạng mục" : lblHangMuc.Text = Text
        ' TongHM is the last valid index, so it is -1 when TenHM is empty.
        Me.TenHM = TenHM : TongHM = TenHM.Length - 1
        Me.BD = BD : Me.KT = KT : Me.Sheet = Sheet
        ' The list box is narrowed by the width of the move buttons plus a 10-pixel gap, and the
        ' OK and Cancel buttons shift left by the same amount.
        Dim Rong As Short = cmdLen.Width + 10
        With clbHangMuc
            .Width -= Rong : .CheckOnClick = False : MinWidth = .Width
            ChenhRong = Me.Width - .Width
        End With
        With cmdChapNhan : .Left -= Rong : End With
        With cmdHuyBo : .Left -= Rong : End With
        cmdLen.Visible = True : cmdXuong.Visible = True
        cmdChonCa.Visible = False : cmdBoCa.Visible = False
    End Sub
    Public Overrides Sub Destructor()
        TenHM = Nothing : DsHM = Nothing : BD = Nothing : KT = Nothing : Sheet = Nothing
        MyBase.Destructor()
    End Sub
    Private Sub cmdLen_Click(ByVal Sender As Object, ByVal e As System.EventArgs) Handles cmdLen.Click, cmdXuong.Click
        ' Down gives +1 and up gives -1. Moving past either end of the list does nothing.
        Dim i As Short = IIf(Sender Is cmdXuong, 1, -1)
        Dim STT1 As Short = clbHangMuc.SelectedIndex
        If STT1 < 0 Then Exit Sub
        Dim STT2 As Short = STT1 + i
        If STT2 < 0 Then Exit Sub
        If STT2 > TongHM Then Exit Sub
        Call HoanViHM(STT1, STT2)
        Call cmdChonCa_Click(cmdBoCa, Nothing)
        KQ = clbHangMuc.Focus
        clbHangMuc.SelectedIndex = STT2
    End Sub
    ''' <summary>
    ''' Swaps the list items and their DsHM entries together so the permutation still matches what
    ''' the user sees.
    ''' </summary>
    Private Sub HoanViHM(ByRef STT1 As Short, ByRef STT2 As Short)
        If STT1 < 0 OrElse STT2 < 0 Then Exit Sub
        If STT1 > TongHM OrElse STT2 > TongHM Then Exit Sub
        Dim i As Short = DsHM(STT1)
        DsHM(STT1) = DsHM(STT2)
        DsHM(STT2) = i
        Dim s As String = clbHangMuc.Items(STT1)
        With clbHangMuc
            .Items(STT1) = .Items(STT2)
            .Items(STT2) = s
        End With
    End Sub
    Public Overrides Sub HienThi(ByRef tsDiChuyenHM As ToolStripItem)
        clbHangMuc.Items.Clear()
        ' Every category starts at its own position, so DsHM is the identity until the user moves
        ' something.
        ReDim DsHM(TongHM)
        Dim ThayDoi As Short
        For ThayDoi = 0 To TongHM
            KQ = clbHangMuc.Items.Add(TenHM(ThayDoi))
            DsHM(ThayDoi) = ThayDoi
        Next
        If TongHM > -1 Then clbHangMuc.SelectedIndex = 0
        Dim Rong As Integer = cUtilities.CheckedListBoxWidth(clbHangMuc, MinWidth)
        If Rong > MaxWith Then Rong = MaxWith
        Me.Width = Rong + ChenhRong
        DialogResult = Windows.Forms.DialogResult.None
        KQ = ShowDialog()
        If KQ <> 1 Then Exit Sub
        ' ThayDoi stops at the first position that moved. If it ends past TongHM, the order is
        ' unchanged, the sheet is left alone and Abort is returned.
        For ThayDoi = 0 To TongHM
            If DsHM(ThayDoi) <> ThayDoi Then Exit For
        Next
        If ThayDoi > TongHM Then DialogResult = Windows.Forms.DialogResult.Abort : Exit Sub
        ' Ensures free rows after the data for the whole span from BD(0) to KT(TongHM), plus 100
        ' spare rows.
        Dim ToGoc As Integer = KT(TongHM) - BD(0) + 100
        Dim DichDen As Integer = Sheet.GetLastNonEmptyRow(NonEmptyItemFlag.Data) + 1, SoDong As Integer = Sheet.RowCount
        If SoDong - DichDen < ToGoc Then Sheet.RowCount += ToGoc - (SoDong - DichDen)
        Dim CotCuoi As Short = Sheet.GetLastNonEmptyColumn(NonEmptyItemFlag.Data) + 1
        Dim MK As Integer = DichDen, i As Short
        ' Blocks are copied one after another in the new order, starting at row DichDen.
        For ThayDoi = 0 To TongHM
            i = DsHM(ThayDoi) : ToGoc = KT(i) - BD(i) + 1
            Sheet.MoveRange(BD(i), 0, MK, 0, ToGoc, CotCuoi, False)
            MK += ToGoc
        Next
        ' Deleting the original span shifts the copies up. For example, A is rows 5-9, B is rows
        ' 10-14 and row 14 is the last data row. After a swap, B goes to rows 15-19 and A to rows
        ' 20-24. Removing 10 rows from row 5 leaves B at 5-9 and A at 10-14.
        MK = BD(0) : ToGoc = KT(TongHM) - MK + 1
        Sheet.Rows.Remove(MK, ToGoc)
        Sheet.SetActiveCell(MK, 0, True)
    End Sub
    ''' <summary>
    ''' Returns the number of categories added, or 0 when the input is blank.
    ''' </summary>
    Public Shared Function ThemHangMuc(ByRef Sheet As SheetView, ByRef CotMa As Byte, ByRef CotTen As Byte, ByRef FontHM As Font, ByRef MauHM As Color) As Short
        Dim Cell As Cell, iHang As Integer, DenHang As Integer, i As Short
        Dim Tra As String = InputBox("Số hạng mục cần thêm:", "Thêm hạng mục", "1")
        Tra = Tra.Trim : If Tra = String.Empty Then Return 0
        ' Text that is not a number gives 0 from Val, so it becomes 1. The count is capped at 30.
        Dim SoHM As Integer = Val(Tra)
        If SoHM < 1 Then SoHM = 1
        If SoHM > 30 Then SoHM = 30
        Sheet.RowCount += SoHM * 10
        DenHang = Sheet.GetLastNonEmptyRow(NonEmptyItemFlag.Data) + 1
        iHang = DenHang
        For i = 1 To SoHM
            Cell = Sheet.Cells(iHang, CotMa, iHang, CotTen)
            With Cell
                .Font = FontHM : .ForeColor = MauHM
                .HorizontalAlignment = CellHorizontalAlignment.Center
            End With
            Sheet.Cells(iHang, CotMa).Value = "HM"
            Sheet.Cells(iHang, CotTen).Value = "TÊN HẠNG MỤC MỚI " & i
            ' Each category is a header row marked HM, then eight blank rows, then a total row
            ' marked THM nine rows below the header. That makes ten rows in all, matching the rows
            ' added above.
            iHang += 9
            Cell = Sheet.Cells(iHang, CotMa, iHang, CotTen)
            With Cell
                .Font = FontHM : .ForeColor = MauHM
                .HorizontalAlignment = CellHorizontalAlignment.Center
            End With
            Sheet.Cells(iHang, CotMa).Value = "THM"
            Sheet.Cells(iHang, CotTen).Value = "Tổng cộng: TÊN HẠNG MỤC MỚI " & i
            iHang += 1
        Next
        Sheet.SetActiveCell(DenHang, CotTen)
        Return SoHM
    End Function
End Class
