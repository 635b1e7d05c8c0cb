Imports FarPoint.Win.Spread.CellType
Imports FarPoint.Win.Spread.Model
Imports FarPoint.Win.Spread.DrawingSpace
Imports FarPoint.Win.Spread
Public Class frmMaChuan
    Dim SelectedColor As Color
    Friend TimKiemObj As TimCongTac.frmTimCongTac
    Private Sub frmMaChuan_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        ' The grid takes focus on every activation so that Ctrl+F and Ctrl+H reach its
        ' PreviewKeyDown handler.
        grdVT.Focus()
    End Sub
    '********************************************************************************************
    '-- Sự kiện bấm phím -----------
    '********************************************************************************************
    Private Sub grdVT_PreviewKeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.PreviewKeyDownEventArgs) Handles grdVT.PreviewKeyDown

        If e.Control Then
            ' Ctrl+F and Ctrl+H both start the same keyword search.
            If e.KeyCode = Keys.F OrElse e.KeyCode = Keys.H Then
                '-- Tìm kiếm theo từ khóa
                TimKiem()
                Return
            End If
        End If
    End Sub
    '********************************************************************************************
    '-- Hàm xử lý sự kiện bấm vào nút Tìm kiếm --------
    '********************************************************************************************

    Private Sub lbTimKiem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lbTimKiem.Click
        '-- Tìm kiếm theo từ khóa
        TimKiem()
    End Sub
    '********************************************************************************************
    '-- Tìm kiếm theo từ khóa -----------------
    '********************************************************************************************
    Private Sub TimKiem()
        ' The active row is taken before searching, and every column of it is painted white first.
        Dim Row As Integer
        '-- Nếu chưa tạo form Tìm kiếm thì tạo
        If TimKiemObj Is Nothing Then
            '-- Mặc định màu dòng được chọn lúc tìm kiếm
            SelectedColor = Color.FromArgb(255, 216, 228, 248)
            ' The search window is created only on the first call and kept, so later searches
            ' reuse it bound to grdVT.
            TimKiemObj = New TimCongTac.frmTimCongTac
            With TimKiemObj
                .grdCT = grdVT
                .CotSTT = -1
                .Text = "Tìm kiếm Vật tư"
            End With
        End If
        '-- Hàng hiện hành
        Row = shVT.ActiveRowIndex

        '-- Tô trắng Row hiện hành
        shVT.Cells(Row, 0, Row, shVT.ColumnCount - 1).BackColor = Color.White
        '-- Kiếm tiếp
        TimKiemObj.TimCongTac(True, False)
    End Sub

    Private Sub cmdDong_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDong.Click
        ' Hiding instead of closing keeps this instance alive. Its grid contents and search window
        ' stay with it, so the dialog can be shown again unchanged.
        Me.Hide()
    End Sub
End Class
