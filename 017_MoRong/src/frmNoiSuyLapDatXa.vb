' Turns a crossarm weight, a pole type and a regional coefficient into a labour figure by linear
' interpolation in a fixed weight table, then writes it back to the caller's sheet. Every edit to
' the weight, the pole option or the coefficient reruns NoiSuy, which rebuilds the table,
' recomputes SoCong and the formula text, and shows them in txtKetQua. HienThi shows the form
' modally and, on OK, writes both results into the active row of shTL and raises ThayDoiDinhMuc,
' so shTL and the column indices must be set first.
Imports System.Math

Public Class frmNoiSuyLapDatXa

    Private KQ As Integer
    ''' <summary>
    ''' One column of the table: eleven labour values, one per weight row, for a single pole type; a
    ''' zero entry means the table gives no value at that weight.
    ''' </summary>
    Private Structure KieuDinhMuc
        ' Mảng định mức cho từng kích thước cột
        Public MangDM() As Double
    End Structure

    Enum eLoaiNoiSuy As Byte
        LapDatXa = 1
        ThayXa = 2
    End Enum

    ' Loại nội suy
    Public LoaiNoiSuy As eLoaiNoiSuy

    ' Đã có sự thay đổi giá trị trong ô định mức
    Public ThayDoi As Boolean
    ' Công lao động
    Private SoCong As Double
    ' Nhóm nhân công lao động
    Private Nhom As String

    ' Chuỗi mô tả công thức nội suy
    Private CongThucNoiSuy As String
    ' Cửa sổ bảng tính
    Friend shTL As FarPoint.Win.Spread.SheetView

    ' Cac cot
    Friend CotMaDG As Byte

    Friend CotGhiChu As Byte

    ' Cot hao phi nhan cong
    Friend CotHaoPhiNC As Byte

    ''' <summary>
    ''' Raised only by HienThi after an accepted result, carrying the active row index, the rounded
    ''' labour value and the formula text already written to shTL.
    ''' </summary>
    Public Event ThayDoiDinhMuc(ByVal Dong As Integer, ByVal SoCong As Double, ByVal CongThucNoiSuy As String)

    Sub Destructor()
        shTL = Nothing
    End Sub

    ' Kết quả nội suy ghi vào ô hao phí nhân công và ô ghi chú của dòng đang chọn trên shTL
    Sub HienThi()
        ' Any close other than OK leaves the sheet and ThayDoi untouched; otherwise SoCong and the
        ' formula are those from the last NoiSuy run.
        If ShowDialog() <> System.Windows.Forms.DialogResult.OK Then Exit Sub
        Dim Dong As Integer = shTL.ActiveRowIndex
        shTL.Cells(Dong, CotHaoPhiNC).Value = SoCong
        shTL.Cells(Dong, CotGhiChu).Value = CongThucNoiSuy
        ThayDoi = True
        RaiseEvent ThayDoiDinhMuc(Dong, SoCong, CongThucNoiSuy)
    End Sub

    Private Sub frmNoiSuyLapDatXa_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        With txtTrongLuong
            KQ = .Focus()
            If .Text <> String.Empty Then
                .SelectionStart = 0
                .SelectionLength = .Text.Length
            End If
        End With
    End Sub

    Private Sub frmNoiSuyLapDatXa_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If cbHeSo.SelectedIndex = -1 Then cbHeSo.SelectedIndex = 0
    End Sub

    Private Sub cmdChapNhan_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdChapNhan.Click
        ' SoCong stays zero whenever NoiSuy finds no value, such as an empty weight or one past
        ' the end of the chosen column, so those cases show the warning instead of closing.
        If SoCong > 0 Then
            DialogResult = System.Windows.Forms.DialogResult.OK
            Hide()
        Else
            KQ = MessageBox.Show("Xin hãy điền Trọng lượng xà để nội suy định mức nhân công", _
                "Thông báo!", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If
    End Sub

    Private Sub cmdHuyBo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdHuyBo.Click
        DialogResult = System.Windows.Forms.DialogResult.Cancel
        Hide()
    End Sub

    ''' <summary>
    ''' One handler for the weight text, every pole option and the coefficient list, so SoCong is
    ''' current whenever the accept button is pressed.
    ''' </summary>
    Private Sub txtTrongLuong_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTrongLuong.TextChanged, optCotDo.Click, optCotNeo.Click, optCotDup.Click, optCotHinh.Click, cbHeSo.SelectedIndexChanged
        NoiSuy()
    End Sub

    Private Sub NoiSuy()
        ' Mảng các trọng lượng
        Dim Khoang(10) As Double, Khoa(10) As String, TaiTrongChuoi() As String
        Dim Mang() As KieuDinhMuc = New KieuDinhMuc(3) {}
        Dim GiaTriNS As String, TaiTrongLuong As Double, HeSoKhuVuc As Double
        Dim Index As Short, j As Short, KhoangNS As Short, TanSuat As Short, Gach As Short
        Dim MangDM() As Double, KieuVuong As Boolean, NoiSuyHanDau As Boolean, TrongLuong As String
        SoCong = 0 : CongThucNoiSuy = String.Empty : txtKetQua.Text = String.Empty
        ' Các kiểu trọng lượng dây dẫn
        TrongLuong = txtTrongLuong.Text.Trim
        TrongLuong = TrongLuong.Replace(" ", String.Empty)
        ' Val reads only a dot as the decimal separator and stops at the first character it cannot
        ' parse, so '1 20,5' becomes '120.5', giving 120.5.
        TrongLuong = TrongLuong.Replace(",", ".")
        TaiTrongLuong = Val(TrongLuong)
        If TaiTrongLuong <= 0 Then Exit Sub

        ' Lấy các trị theo mức giá
        If LoaiNoiSuy = eLoaiNoiSuy.LapDatXa Then
            ' Trọng lượng xà!Th-LapDatXa
            Khoa(0) = "15;0.51;0.678;0.58;0"
            Khoa(1) = "25;0.85;1.13;0.96;0"
            Khoa(2) = "50;1.15;1.53;1.3;1.44"
            Khoa(3) = "100;1.55;2.06;1.75;1.94"
            Khoa(4) = "140;1.86;2.47;2.1;2.33"
            Khoa(5) = "230;2.57;3.41;2.99;3.33"
            Khoa(6) = "320;3.28;4.36;3.75;4.17"
            Khoa(7) = "410;3.87;5.14;4.14;4.6"
            Khoa(8) = "500;4.57;6.07;4.52;5.02"
            Khoa(9) = "750;0;0;5.79;6.43"
            Khoa(10) = "1000;0;0;6.83;7.59"
        Else
            ' Trọng lượng xà!Th-ThayXa
            Khoa(0) = "15;0.75;1;0;0"
            Khoa(1) = "25;1.26;1.67;0;0"
            Khoa(2) = "50;1.7;2.26;0;0"
            Khoa(3) = "100;2.29;3.04;0;0"
            Khoa(4) = "140;2.75;3.65;3.1;3.44"
            Khoa(5) = "230;3.8;5.04;4.42;4.92"
            Khoa(6) = "320;4.85;6.44;5.54;6.16"
            Khoa(7) = "410;5.72;7.6;6.12;6.8"
            Khoa(8) = "500;6.75;8.97;6.68;7.42"
            Khoa(9) = "750;0;0;8.56;9.5"
            Khoa(10) = "1000;0;0;10.09;11.22"
        End If

        ' Định nghĩa mảng định mức
        For j = 0 To 3
            Mang(j).MangDM = New Double(10) {}
        Next
        ' Lấy các giá trị 
        For Index = 0 To 10
            ' Each row holds a weight, rising from 15 to 1000, then four labour values in the
            ' order of the pole-type Index chosen below.
            TaiTrongChuoi = Khoa(Index).Split(";")
            Khoang(Index) = Val(TaiTrongChuoi(0))
            For j = 0 To 3
                Mang(j).MangDM(Index) = Val(TaiTrongChuoi(j + 1))
            Next
        Next

        If optCotDo.Checked Then
            ' Cột đỡ
            Index = 0
        ElseIf optCotNeo.Checked Then
            ' Cột neo
            Index = 1
        ElseIf optCotDup.Checked Then
            ' Cột đúp
            Index = 2
        Else
            Index = 3
        End If

        MangDM = Mang(Index).MangDM

        ' Lấy hệ số hảo phí khu vực
        TrongLuong = cbHeSo.Text.Trim
        TaiTrongChuoi = TrongLuong.Split(":")
        ' Only the text after the last colon is read, with a decimal comma allowed; an item ending
        ' in ': 1,2' gives 1.2.
        TrongLuong = TaiTrongChuoi(TaiTrongChuoi.Length - 1).Replace(",", ".")
        HeSoKhuVuc = Val(TrongLuong)

        KieuVuong = False

        CongThucNoiSuy = "Nội suy định mức Nhân công nhóm " & Nhom & ": "

        ' Kiểm tra giá trị giới hạn
        If (TaiTrongLuong <= Khoang(0)) AndAlso (MangDM(0) = 0) Then
            ' This column starts with zero, so the full table is searched and interpolation runs
            ' from weight zero up to the first non-zero entry.
            NoiSuyHanDau = True
            KhoangNS = 10
        ElseIf (TaiTrongLuong < Khoang(0)) Then
            NoiSuyHanDau = False
            ' Rows 1 and 2 are overwritten with the origin and the first point so the loop
            ' interpolates from zero; for the first table, pole type 0 and weight 10 this gives
            ' 0.51 / 15 x 10 = 0.34.
            KhoangNS = 2 : Khoang(1) = 0 : Khoang(2) = Khoang(0)
            MangDM(1) = 0 : MangDM(2) = MangDM(0)
        ElseIf (TaiTrongLuong = Khoang(0)) Then
            ' An exact first-row weight and any weight at or above the last row take the row value
            ' directly; in the first table pole types 0 and 1 hold zero in the last row, so SoCong
            ' stays zero there.
            SoCong = MangDM(0)
            GiaTriNS = SoCong.ToString : GoTo CoKetQua
        ElseIf (TaiTrongLuong >= Khoang(10)) Then
            SoCong = MangDM(10)
            GiaTriNS = SoCong.ToString : GoTo CoKetQua
        Else
            NoiSuyHanDau = True
            KhoangNS = 10
        End If

        ' Tìm kiếm điểm nội suy
        GiaTriNS = Nothing
GiaTriHopLe:
        For TanSuat = 1 To KhoangNS
            If TaiTrongLuong < Khoang(TanSuat) Then
                Gach = TanSuat - 1
                If NoiSuyHanDau Then
                    ' Zeros at both ends mean the column has not started yet, so the search moves
                    ' on; a zero only at the upper end means the weight is past the column's last
                    ' value, e.g. the first table, pole type 0, weight 600 stops at the 750 row
                    ' with no result.
                    If MangDM(TanSuat) = 0 AndAlso MangDM(Gach) = 0 Then
                        Continue For
                    ElseIf MangDM(TanSuat) = 0 Then
                        GoTo KhongCoKetQua
                    ElseIf (MangDM(TanSuat) <> 0 AndAlso MangDM(Gach) = 0) Then
                        ' The zero lower end is moved to weight zero; for the second table, pole
                        ' type 2 and weight 10 this gives 3.1 / 140 x 10, about 0.22143 after
                        ' rounding.
                        Khoang(Gach) = 0
                    End If
                End If

                ' Tìm thấy khoảng nội suy
                KieuVuong = True
                ' For the first table, pole type 0 and weight 75 the interval is 50 to 100, giving
                ' 1.15 + (1.55 - 1.15) / 50 x 25 = 1.35.
                SoCong = MangDM(Gach) + (MangDM(TanSuat) - MangDM(Gach)) / (Khoang(TanSuat) - Khoang(Gach)) * (TaiTrongLuong - Khoang(Gach))
                GiaTriNS = MangDM(Gach) & " + (" & MangDM(TanSuat) & " - " & MangDM(Gach) & ") / (" & Khoang(TanSuat) & " - " & Khoang(Gach) & ") x (" & TaiTrongLuong & " - " & Khoang(Gach) & ")"
                Exit For
            End If
        Next
CoKetQua:
        If GiaTriNS Is Nothing Then GoTo KhongCoKetQua

        GiaTriNS = GiaTriNS.Replace(".", ",")

        ' Định dạng kết quả nội suy
        If HeSoKhuVuc <> 1 Then
            SoCong *= HeSoKhuVuc
            ' An interpolation formula is wrapped in parentheses so the product with the
            ' coefficient reads correctly, while a direct row value is not.
            CongThucNoiSuy &= (HeSoKhuVuc.ToString.Replace(".", ",") & " x " & IIf(KieuVuong, "(" & GiaTriNS & ")", GiaTriNS))
        Else
            CongThucNoiSuy &= GiaTriNS
        End If
        SoCong = Math.Round(SoCong, 5, MidpointRounding.AwayFromZero)
        CongThucNoiSuy &= " = " & SoCong.ToString.Replace(".", ",") & " (công)"
        txtKetQua.Text = CongThucNoiSuy

' Every path without a result jumps here, leaving SoCong at zero and the result box empty from the
' reset at the top.
KhongCoKetQua:
        Khoang = Nothing : MangDM = Nothing : TrongLuong = Nothing : TaiTrongChuoi = Nothing
        Khoa = Nothing : GiaTriNS = Nothing : Mang = Nothing
    End Sub

End Class
