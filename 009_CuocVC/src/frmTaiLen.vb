' Switches the upload form into download mode by changing its titles, button text, help text and
' icon while keeping the result label's spacing.
Partial Friend Class frmTaiLen
    Dim SoGiay As Integer
    Friend Sub DoiSangTaiVe()
        ' khoảng giữa tiêu đề và dòng
        Dim lngKhoang As Integer
        lngKhoang = lblKQ.Left - (lblTieuDeDong.Left + lblTieuDeDong.Width)
        lblTieuDeChinh.Text = "Tải về Tiên lượng mời thầu từ website đấu thầu của Bộ KHĐT"
        lblTieuDeDong.Text = "Dòng trên sheet Công trình của G8"
        cmdTaiLen.Text = "Tải dữ liệu về"
        lblKQ.Left = lblTieuDeDong.Left + lblTieuDeDong.Width + lngKhoang
        ' Keeps the page label aligned with the result label.
        lblTrang.Left = lblKQ.Left
        txtHD.Text = "HƯỚNG DẪN" & vbCrLf & vbCrLf & _
                    "1. Xin hãy mở: ""Mẫu số 18. Bảng tổng hợp giá dự thầu"" trên website của Bộ KHĐT" & vbCrLf & "" & _
                    "    tại link: http://muasamcong.mpi.gov.vn" & vbCrLf & _
                    "2. Click nút: Tải dữ liệu về"
        cmdTaiLen.Image = My.Resources.Down()
    End Sub
End Class
