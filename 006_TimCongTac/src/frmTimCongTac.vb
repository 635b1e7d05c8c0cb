' Provides a find-and-replace dialog over a FarPoint Spread grid that a caller assigns to grdCT
' before calling TimCongTac. TimCongTac captures the grid's active sheet, works out the row and
' column bounds to scan, resets the replacement record and shows the form, either modal or
' topmost. The buttons, Enter in the search box and F3 all run TimKiemThayThe. It walks the bounds
' row by row from just after the last matched row, DongHienHanh, and stops at the first hit, or
' for replace all continues to the end. Closing only hides the form, so it keeps its state between
' uses until Destructor is called.
Imports FarPoint.Win.Spread
Imports System.Data
Public Class frmTimCongTac
    ''' <summary>
    ''' Receives return values that are not otherwise used.
    ''' </summary>
    Dim KQ As Integer
    ''' <summary>
    ''' Stays False so FormClosing cancels the close and hides the form; Destructor sets it True so
    ''' the form can really close.
    ''' </summary>
    Dim ChoPhepUnload As Boolean = False
    ''' <summary>
    ''' Row of the last match; the next scan starts one row below it, and -1 (or anything below
    ''' DongDau) makes the scan restart at DongDau.
    ''' </summary>
    Dim DongHienHanh As Integer
    ''' <summary>
    ''' When True, XacDinhVungTimKiem recomputes the bounds from the option buttons; when False the
    ''' bounds set by the caller are used unchanged.
    ''' </summary>
    Dim TuDongXacDinhDauCuoi As Boolean

    Public Enum VungTimKiem
        CotHienHanh = 1
        ToanBang = 2
        VungChon = 3
    End Enum

#Region "Khai báo"
    Public VungTim As VungTimKiem
    ''' <summary>
    ''' Inclusive scan bounds: rows DongDau to DongCuoi and columns CotDau to CotCuoi.
    ''' </summary>
    Public DongDau As Integer
    Public DongCuoi As Integer
    Public CotDau As Integer
    Public CotCuoi As Integer
    ''' <summary>
    ''' Cells in this column must equal the search text as a whole, ignoring case, instead of merely
    ''' containing it; searching 1 matches 1 here but also 12 in other columns.
    ''' </summary>
    Public CotSTT As Int16
    ''' <summary>
    ''' Index of the last entry in DongThayDoi; TimCongTac sets it to -1, so after replacements in
    ''' rows 5 and 7 it is 1 and DongThayDoi holds {5, 7}. A row is stored once per replaced cell,
    ''' so it can repeat.
    ''' </summary>
    Public TongDongThayDoi As Integer
    Public DongThayDoi() As Integer
    Public ThayDoi As Boolean
    Public grdCT As FpSpread
    Dim ActiveSheet As FarPoint.Win.Spread.SheetView
#End Region

#Region "Sự kiện Event"
    ''' <summary>
    ''' Raised after each replacement with the sheet and the changed cell.
    ''' </summary>
    Public Event VuaThayThe(ByRef Sheet As SheetView, ByRef Cell As Cell)
#End Region

#Region "Procedure Public"
    ''' <summary>
    ''' Clears the held references and sets ChoPhepUnload so the following Close is not cancelled by
    ''' FormClosing.
    ''' </summary>
    Public Function Destructor() As Long
        ChoPhepUnload = True
        DongThayDoi = Nothing
        ActiveSheet = Nothing
        grdCT = Nothing
        Me.Close()
    End Function
#End Region

    ''' <summary>
    ''' Any change of scope or of the start-at-current-row box restarts the scan and recomputes the
    ''' bounds; setting the option buttons in Activated also lands here.
    ''' </summary>
    Private Sub optTimCotHT_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optTimCotHT.CheckedChanged, optTimTatCacCot.CheckedChanged, optTimVungChon.CheckedChanged, chkTimDongHT.Click
        DongHienHanh = -1
        Select Case True
            Case optTimCotHT.Checked
                VungTim = VungTimKiem.CotHienHanh
            Case optTimTatCacCot.Checked
                VungTim = VungTimKiem.ToanBang
            Case optTimVungChon.Checked
                VungTim = VungTimKiem.VungChon
        End Select
        XacDinhVungTimKiem()
    End Sub

    Private Sub cmdDong_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDong.Click
        ' Hiding keeps the found position and the combo histories, and it ends a ShowDialog call
        ' made in TimCongTac.
        Me.Hide()
    End Sub

    Private Sub cmdTimKiem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdTimKiem.Click
        TimKiemThayThe(False, False)
    End Sub

    Private Sub cmdThayThe_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdThayThe.Click
        TimKiemThayThe(True, False)
    End Sub

    Private Sub cmdThayToanBo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdThayToanBo.Click
        TimKiemThayThe(True, True)
    End Sub

    Private Sub cbTim_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cbTim.KeyDown
        If e.KeyCode = Keys.Enter Then TimKiemThayThe(False, False)
    End Sub

    ''' <summary>
    ''' Choosing a history entry in either box restarts the scan at DongDau and restores the plain
    ''' button captions.
    ''' </summary>
    Private Sub cbTim_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbTim.SelectedIndexChanged, cbThay.SelectedIndexChanged
        DongHienHanh = -1
        DatCaptionNutChuan()
    End Sub

    Private Sub frmTimCongTac_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.F3 Then TimKiemThayThe(False, False)
    End Sub

    Private Sub frmTimCongTac_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        DongHienHanh = -1
    End Sub

    Private Sub frmTimCongTac_Activated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Activated
        ' Syncs the option buttons with VungTim as the caller set it; each change fires the
        ' CheckedChanged handler, which recomputes the bounds.
        Select Case VungTim
            Case VungTimKiem.CotHienHanh
                optTimCotHT.Checked = True
            Case VungTimKiem.ToanBang
                optTimTatCacCot.Checked = True
            Case VungTimKiem.VungChon
                optTimVungChon.Checked = True
        End Select
        If cbTim.Enabled And cbTim.Visible Then KQ = cbTim.Focus
    End Sub

    Private Sub frmTimCongTac_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If Not ChoPhepUnload Then
            Me.Hide()
            e.Cancel = True
        End If
    End Sub

    ''' <summary>
    ''' ThayThe replaces the text at each hit in an unlocked cell of an unlocked column; ThayToanBo
    ''' keeps scanning after a hit instead of stopping there.
    ''' </summary>
    Private Sub TimKiemThayThe(ByRef ThayThe As Boolean, ByVal ThayToanBo As Boolean)
        Dim TinhTrangThayDoi As Boolean
        Dim TuongTacDuLieu As DataTable
        If ThayThe Then
            ' A DataTable source is kept so that each replaced row's edit can be committed to it.
            If Not ActiveSheet.DataSource Is Nothing Then
                TinhTrangThayDoi = True
                TuongTacDuLieu = CType(ActiveSheet.DataSource, DataTable)
            End If
        End If
        Dim DongDauCuaHamTim As Integer
        Dim Cell As Cell
        Dim Dong, Cot As Integer
        Dim CanThayDoi As Boolean
        Dim NoiDungDangTim, NoiDungThay, NoiDung As String
        NoiDungDangTim = cbTim.Text
        Dim KiemTraNoiDungTimKiem As String = NoiDungDangTim.Trim.ToUpper
        ' Blank or whitespace-only search text does nothing and is not added to the history.
        If KiemTraNoiDungTimKiem = String.Empty Then Exit Sub
        ThemDanhMucVaoComboBox(cbTim, NoiDungDangTim)
        NoiDungThay = cbThay.Text
        If NoiDungThay.Trim <> String.Empty Then ThemDanhMucVaoComboBox(cbThay, NoiDungThay)

        ' With DongDau 3 and DongHienHanh -1 the scan starts at row 3; after a hit in row 5 the
        ' next scan starts at row 6, so later matches in row 5 are not revisited.
        If DongHienHanh < DongDau Then DongHienHanh = DongDau - 1
        DongDauCuaHamTim = DongHienHanh + 1
        Dim XuLyThayToanBo As Boolean = False
        CanThayDoi = False
        For Dong = DongDauCuaHamTim To DongCuoi
            ' Hidden rows are skipped.
            If ActiveSheet.Rows(Dong).Visible Then
                For Cot = CotDau To CotCuoi
                    Cell = ActiveSheet.Cells(Dong, Cot)
                    NoiDung = Cell.Text.ToUpper
                    CanThayDoi = False
                    ' Comparing to Nothing is also True for an empty string, so empty cells are
                    ' skipped.
                    If NoiDung = Nothing Then Continue For
                    If Cot = CotSTT Then
                        If KiemTraNoiDungTimKiem = NoiDung Then CanThayDoi = True
                    Else
                        ' InStr returns the 1-based position of the match, or 0 when it is absent.
                        If InStr(NoiDung, KiemTraNoiDungTimKiem, CompareMethod.Text) <> 0 Then CanThayDoi = True
                    End If
                    If CanThayDoi Then
                        DongHienHanh = Dong
                        ActiveSheet.SetActiveCell(Dong, Cot)
                        If Not ThayToanBo Then
                            grdCT.ShowActiveCell(VerticalPosition.Top, HorizontalPosition.Nearest)
                        Else
                            XuLyThayToanBo = True
                        End If
                        If ThayThe Then
                            If Cell.Locked <> True Then
                                If ActiveSheet.Columns(Cot).Locked <> True Then
                                    NoiDung = Cell.Text
                                    ' Replaces every occurrence in the cell, ignoring case, using
                                    ' the trimmed search text that matched.
                                    NoiDung = Replace(NoiDung, NoiDungDangTim.Trim, NoiDungThay, 1, , CompareMethod.Text)
                                    ' Clears any formula first so the cell keeps the literal
                                    ' replaced text rather than a recalculated result.
                                    Cell.Formula = Nothing
                                    Cell.Value = NoiDung
                                    ThayDoi = True
                                    ' Commits the edit on the DataRow at the same index as the
                                    ' sheet row.
                                    If TinhTrangThayDoi Then TuongTacDuLieu.Rows(Dong).EndEdit()
                                    TongDongThayDoi = TongDongThayDoi + 1
                                    ' ReDim Preserve grows the array by one slot and keeps the
                                    ' rows already stored.
                                    ReDim Preserve DongThayDoi(TongDongThayDoi)
                                    DongThayDoi(TongDongThayDoi) = Dong
                                    RaiseEvent VuaThayThe(ActiveSheet, Cell)
                                End If
                            End If
                        End If
                        cmdTimKiem.Text = "Tìm tiếp"
                        cmdThayThe.Text = "Thay tiếp"
                        ' Find and single replace stop at the first hit, so the next click
                        ' continues from DongHienHanh + 1.
                        If ThayToanBo = False Then Exit Sub
                    End If
                Next
            End If
        Next
        ' Replace all moves the view only once, to the last hit, rather than scrolling at each
        ' one.
        If XuLyThayToanBo Then grdCT.ShowActiveCell(VerticalPosition.Top, HorizontalPosition.Nearest)
        ' CanThayDoi reflects only the last cell examined; in find mode reaching here means no hit
        ' remained, so the position rewinds and the next search wraps to DongDau.
        If CanThayDoi = False Then
            DongHienHanh = DongDau - 1
            DatCaptionNutChuan()
            KQ = MessageBox.Show("Đã tìm hết toàn bộ bảng.", "Thông báo !", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
        NoiDungDangTim = Nothing
        NoiDungThay = Nothing
        KiemTraNoiDungTimKiem = Nothing
        NoiDung = Nothing
        Cell = Nothing
        TuongTacDuLieu = Nothing
    End Sub

    ''' <summary>
    ''' grdCT must be set before this is called; ActiveSheet is taken first because
    ''' XacDinhVungTimKiem reads it.
    ''' </summary>
    Public Sub TimCongTac(ByRef TuDongXacDinhDauCuoi As Boolean, Optional ByRef ShowDialog As Boolean = True)
        Me.TuDongXacDinhDauCuoi = TuDongXacDinhDauCuoi
        ActiveSheet = grdCT.ActiveSheet

        XacDinhVungTimKiem()
        ' Starting at -1 makes the first replacement store its row at index 0.
        TongDongThayDoi = -1
        DongThayDoi = Nothing
        ThayDoi = False
        DatCaptionNutChuan()

        Dim ActiveCell As Cell = ActiveSheet.ActiveCell
        If Not ActiveCell Is Nothing Then
            ' Prefills the search box with the active cell's text when it is not blank;
            ' SelectedIndex is cleared first so that no history item stays selected.
            If Not ActiveCell.Value Is Nothing Then
                Dim KiemTraNoiDungTimKiem As String = ActiveCell.Text.Trim
                If KiemTraNoiDungTimKiem <> String.Empty Then
                    cbTim.SelectedIndex = -1
                    cbTim.Text = ActiveCell.Text
                End If
                KiemTraNoiDungTimKiem = Nothing
            End If
        End If
        ActiveCell = Nothing

        ' ShowDialog blocks until the form is hidden; otherwise the form stays above other windows
        ' while the caller keeps running.
        If ShowDialog Then
            KQ = Me.ShowDialog
        Else
            Me.TopMost = True
            Me.Show()
        End If
    End Sub

    ''' <summary>
    ''' Adds Text to the combo's items only if no existing item equals it, which keeps the history
    ''' free of duplicates.
    ''' </summary>
    Friend Shared Sub ThemDanhMucVaoComboBox(ByRef ComboBox As ComboBox, ByRef Text As String)
        Dim TonTai As Boolean
        Dim Dem As Integer
        Dim NoiDung As String
        Dim DemMax As Integer = ComboBox.Items.Count - 1
        TonTai = False
        For Dem = 0 To DemMax
            NoiDung = CStr(ComboBox.Items(Dem))
            If Text = NoiDung Then
                TonTai = True
                Exit For
            End If
        Next
        If Not TonTai Then Dem = ComboBox.Items.Add(Text)
        NoiDung = Nothing
    End Sub

    Private Sub DatCaptionNutChuan()
        cmdTimKiem.Text = "Tìm kiếm"
        cmdThayThe.Text = "Thay thế"
    End Sub

    Private Sub XacDinhVungTimKiem()
        ' Without TuDongXacDinhDauCuoi nothing changes and the caller's bounds stay.
        If TuDongXacDinhDauCuoi Then
            Select Case True
                Case optTimCotHT.Checked
                    ' Starts at the active row when the box is checked, else at row 0;
                    ' ActiveRowIndex can be -1, which the next line lifts to 0. The end is the
                    ' last row holding data.
                    DongDau = IIf(chkTimDongHT.Checked, ActiveSheet.ActiveRowIndex, 0)
                    If DongDau < 0 Then DongDau = 0
                    DongCuoi = ActiveSheet.GetLastNonEmptyRow(NonEmptyItemFlag.Data)
                    CotDau = ActiveSheet.ActiveColumnIndex
                    CotCuoi = CotDau
                Case optTimTatCacCot.Checked
' This label is the fallback target when the selection scope has no selection.
get_default:        DongDau = IIf(chkTimDongHT.Checked, ActiveSheet.ActiveRowIndex, 0)
                    If DongDau < 0 Then DongDau = 0
                    DongCuoi = ActiveSheet.GetLastNonEmptyRow(NonEmptyItemFlag.Data)
                    CotDau = 0
                    CotCuoi = ActiveSheet.ColumnCount - 1
                Case optTimVungChon.Checked
                    ' Only the first selection range is used: Row 2 with RowCount 4 gives rows 2
                    ' to 5, and a -1 row or column spans from 0 to the last row or column holding
                    ' data.
                    If ActiveSheet.SelectionCount > 0 Then
                        Dim SelectionRange As FarPoint.Win.Spread.Model.CellRange = ActiveSheet.GetSelection(0)
                        DongDau = SelectionRange.Row
                        CotDau = SelectionRange.Column
                        If DongDau <> -1 Then
                            DongCuoi = DongDau + SelectionRange.RowCount - 1
                        Else
                            DongDau = 0
                            DongCuoi = ActiveSheet.GetLastNonEmptyRow(NonEmptyItemFlag.Data)
                        End If
                        If CotDau <> -1 Then
                            CotCuoi = CotDau + SelectionRange.ColumnCount - 1
                        Else
                            CotDau = 0
                            CotCuoi = ActiveSheet.GetLastNonEmptyColumn(NonEmptyItemFlag.Data)
                        End If
                        chkTimDongHT.Checked = False
                        SelectionRange = Nothing
                    Else
                        GoTo get_default
                    End If
            End Select
        End If
    End Sub

End Class
