' Loads an Excel workbook into the spread grid Grd and lets the user pick two of its columns, one
' for quantity and one for price. The click handler clears the current file name so that
' MoTepExcel asks for a file. MoTepExcel then loads it through DauTu.cUtilities.MoTepExcel and, on
' success, passes the active sheet to XacDinhDongCot. XacDinhDongCot trims spare rows and fills
' both combo boxes with the sheet's column labels. Clicking a sheet tab runs the same step for
' that sheet.
Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.Model
Imports FarPoint.Win.Spread.CellType

Imports DauTu
Public Class frmTaiExcel
    Friend DuongDan As String
    Private KQ As Integer
    Friend TenTepExcel As String
    Private TenTepCu As String

    '----------------------------------------------------------------------------------------------------'
#Region " Thao tác trên Grid"
    '----------------------------------------------------------------------------------------------------'
    Friend Sub MoTepExcel()
        'Mở tệp excel
        If Me.TenTepExcel Is Nothing Then
            ' The dialog returns Nothing when cancelled, which ends the load without touching the
            ' grid.
            TenTepExcel = frmTaiExcel.HoiTenTepExcel
            If TenTepExcel Is Nothing Then Exit Sub
        End If

        ' A result of zero is taken as success; any other value clears the remembered names and
        ' removes every sheet from the grid.
        KQ = DauTu.cUtilities.MoTepExcel(Grd, Me.TenTepExcel, False, Me.DuongDan, Nothing)
        If Me.KQ = 0 Then
            Me.Grd.ScrollTipPolicy = ScrollTipPolicy.Vertical
            Me.XacDinhDongCot(Me.Grd.ActiveSheet)
        Else
            Me.TenTepExcel = Nothing
            Me.TenTepCu = Nothing
            Me.Grd.Sheets.Count = 0
        End If
    End Sub

    Public Shared Function HoiTenTepExcel() As String
        'Tìm tên tệp excel
        Dim Dlg As New OpenFileDialog
        With Dlg
            .Title = "Tên tệp Excel cần lấy dữ liệu"
            .FileName = String.Empty
            .Filter = "Tep Excel (*.xls; *.xlsx; *.xlsm)|*.xls;*.xlsx;*.xlsm|" & _
                      "Tat ca cac tep ( *.* )|*.*"
            Dim KQ As Integer = .ShowDialog

            If KQ = DialogResult.OK Then
                ' The result is set only on OK, so any other dialog outcome leaves the String
                ' function returning Nothing.
                HoiTenTepExcel = .FileName
            End If
        End With
        Dlg = Nothing
    End Function

    Private Sub cmdMoFileExcel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdMoFileExcel.Click
        ' The old name is kept and the current one cleared so MoTepExcel always prompts; the old
        ' name is put back if no new file ends up set.
        TenTepCu = TenTepExcel
        TenTepExcel = Nothing
        MoTepExcel()

        If TenTepExcel Is Nothing Then TenTepExcel = TenTepCu
        TenTepCu = Nothing
    End Sub

    Private Sub XacDinhDongCot(ByRef Sheet As SheetView)
        'Xác định dòng cột cần tải lên
        Dim LastRow As Integer
        Dim LastCol As Short
        Dim KhoiLuong As Short
        Dim DonGia As Short

        ' Keeps four spare rows past the last data row, e.g. data ending at row 120 gives 124
        ' rows. Integer holds the row count of any sheet.
        LastRow = Sheet.GetLastNonEmptyRow(NonEmptyItemFlag.Data) + 4
        If Sheet.RowCount > LastRow Then Sheet.RowCount = LastRow

        ' The old selections are read before the lists are cleared. They are restored only while
        ' the index still fits, so index 5 on a sheet whose last column is 3 is dropped.
        KhoiLuong = Me.cbCotKL.SelectedIndex
        DonGia = Me.cbCotTien.SelectedIndex
        cbCotKL.Items.Clear()
        cbCotTien.Items.Clear()
        LastCol = Sheet.GetLastNonEmptyColumn(NonEmptyItemFlag.Data)

        Dim TieuDeCot As String
        ' Items are added from column 0 upward, so a combo index equals the sheet's column index.
        For I As Short = 0 To LastCol
            TieuDeCot = Sheet.Columns(I).Label
            KQ = Me.cbCotKL.Items.Add(TieuDeCot)
            KQ = Me.cbCotTien.Items.Add(TieuDeCot)
        Next

        If KhoiLuong <= LastCol Then _
        Me.cbCotKL.SelectedIndex = KhoiLuong
        If DonGia <= LastCol Then _
        Me.cbCotTien.SelectedIndex = DonGia
        TieuDeCot = Nothing
    End Sub
    '----------------------------------------------------------------------------------------------------'
#End Region
    '----------------------------------------------------------------------------------------------------'

    Private Sub Grd_SheetTabClick(ByVal sender As Object, ByVal e As SheetTabClickEventArgs) Handles Grd.SheetTabClick
        ' Re-reads the column labels and row trim for the clicked sheet, so the selections follow
        ' the sheet shown.
        Dim Sheet As SheetView = Me.Grd.Sheets(e.SheetTabIndex)
        XacDinhDongCot(Sheet)
        Sheet = Nothing
    End Sub
End Class
