Imports FarPoint.Win.Spread
Namespace Print
''' <summary>
''' Chọn vùng trên bảng tính cho fPageSetup: Kieu 1 = vùng in, 2 = dòng lặp lại, 3 = cột lặp lại. Form không
''' modal; chọn ô trên lưới thì vùng hiện trong ô chữ, nút trả vùng về qua sự kiện ButtonClick rồi đóng form.
''' </summary>
Public Class fVungIn
    Inherits Form
    Public fp As FpSpread
    Public Kieu As Byte
    Public Vung As String
    Public Event ButtonClick(ByVal Top As Integer, ByVal Left As Integer, ByVal Value As String, ByVal Kieu As Byte)
    Private WithEvents Grid As FpSpread
    Private TxtVung As New TextBox With {.Location = New Point(8, 8), .Width = 330}
    Private WithEvents BtnChon As New Button With {.Location = New Point(344, 6), .Size = New Size(32, 24), .Image = My.Resources.VungInMo, .Name = "BtnChon"}

    Public Sub New()
        Text = "Chọn vùng"
        FormBorderStyle = FormBorderStyle.FixedToolWindow
        ClientSize = New Size(384, 38)
        TopMost = True
        ShowInTaskbar = False
        Controls.AddRange({TxtVung, BtnChon})
    End Sub

    Private Sub fVungIn_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Text = Choose(Kieu, "Vùng in", "Dòng lặp lại ở đầu trang", "Cột lặp lại bên trái")
        TxtVung.Text = Vung
        Grid = fp
    End Sub

    ''' <summary>Vùng đang chọn trên lưới (hoặc ô hiện hành), theo Kieu: cả vùng, cả dòng hay cả cột.</summary>
    Private Sub Grid_MouseUp(ByVal sender As Object, ByVal e As System.EventArgs) Handles Grid.MouseUp, Grid.KeyUp
        Dim Sh As SheetView = fp.ActiveSheet
        Dim Dong As Integer = Sh.ActiveRowIndex, Cot As Integer = Sh.ActiveColumnIndex, SoDong As Integer = 1, SoCot As Integer = 1
        If Sh.SelectionCount > 0 Then
            With Sh.GetSelection(0)
                If .Row >= 0 Then Dong = .Row : SoDong = .RowCount
                If .Column >= 0 Then Cot = .Column : SoCot = .ColumnCount
            End With
        End If
        Select Case Kieu
            Case 2 : TxtVung.Text = cCommon.StringVung(Dong, SoDong, -1, -1, fp)
            Case 3 : TxtVung.Text = cCommon.StringVung(-1, -1, Cot, SoCot, fp)
            Case Else : TxtVung.Text = cCommon.StringVung(Dong, SoDong, Cot, SoCot, fp)
        End Select
    End Sub

    Private Sub BtnChon_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BtnChon.Click
        Grid = Nothing
        Hide()
        ' Mono loads a dialog again each time it is shown, and fPageSetup's Load refills its boxes from PrintInfo:
        ' the chosen range is put back after that load.
        For Each D As [Delegate] In ButtonClickEvent.GetInvocationList()
            HopThoai = TryCast(D.Target, Form)
            If HopThoai IsNot Nothing Then AddHandler HopThoai.Load, AddressOf HopThoai_Load
        Next
        RaiseEvent ButtonClick(Top, Left, TxtVung.Text, Kieu)
        Close()
    End Sub

    Private HopThoai As Form
    Private Sub HopThoai_Load(ByVal sender As Object, ByVal e As System.EventArgs)
        RemoveHandler HopThoai.Load, AddressOf HopThoai_Load
        HopThoai.Controls.Find({"TxtVungIn", "TxtRRows", "TxtRColumns"}(Kieu - 1), True)(0).Text = TxtVung.Text
    End Sub
End Class
End Namespace
