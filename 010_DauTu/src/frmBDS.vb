Friend Class frmBDS
    ''' <summary>Shows the address of the active cell (e.g. C3) beside the formula box.</summary>
    Friend Sub grdBDS_EnterCell(ByVal sender As Object, ByVal e As FarPoint.Win.Spread.EnterCellEventArgs) Handles grdBDS.EnterCell
        Dim sh As FarPoint.Win.Spread.SheetView = grdBDS.ActiveSheet
        If sh Is Nothing Then lblO.Text = String.Empty : Exit Sub
        lblO.Text = sh.Columns(sh.ActiveColumnIndex).Label & (sh.ActiveRowIndex + 1).ToString
    End Sub
End Class
