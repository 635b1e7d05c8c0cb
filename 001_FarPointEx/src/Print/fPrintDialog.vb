Imports FarPoint.Win.Spread
Namespace Print
''' <summary>
''' Hộp thoại in: chọn máy in (trạng thái, loại, cổng và ghi chú lấy từ cPrinterInfomation) rồi in trang tính
''' hiện hành của FpSpread trên máy in đó.
''' </summary>
Public Class fPrintDialog
    Inherits Form
    ''' <summary>
    ''' Must be set through FpSpread before the form is shown: Load, the combo handler and the print
    ''' click all read Fp.ActiveSheet.
    ''' </summary>
    Private Fp As FpSpread
    ''' <summary>
    ''' DropDownList limits the choice to the installed printers that Load puts in the list;
    ''' WithEvents lets its SelectedIndexChanged handler run.
    ''' </summary>
    Private WithEvents CboMayIn As New ComboBox With {.Location = New Point(90, 12), .Width = 250, .DropDownStyle = ComboBoxStyle.DropDownList, .Name = "CboMayIn"}
    Private LblThongTin As New Label With {.Location = New Point(12, 44), .Size = New Size(330, 80), .Name = "LblThongTin"}
    Private WithEvents BtnIn As New Button With {.Text = "In", .Location = New Point(186, 132), .Name = "BtnIn"}
    ''' <summary>
    ''' With DialogResult Cancel and CancelButton set to this button, pressing it or Esc closes the
    ''' dialog as Cancel without a click handler.
    ''' </summary>
    Private BtnHuy As New Button With {.Text = "Hủy bỏ", .Location = New Point(267, 132), .DialogResult = DialogResult.Cancel}
    Public Property FpSpread() As FpSpread
        Get
            Return Fp
        End Get
        Set(ByVal value As FpSpread)
            Fp = value
        End Set
    End Property

    Public Sub New()
        Text = "In"
        FormBorderStyle = FormBorderStyle.FixedDialog
        MaximizeBox = False : MinimizeBox = False
        StartPosition = FormStartPosition.CenterParent
        ClientSize = New Size(354, 166)
        CancelButton = BtnHuy
        Controls.AddRange({New Label With {.Text = "Máy in:", .Location = New Point(12, 15), .AutoSize = True}, CboMayIn, LblThongTin, BtnIn, BtnHuy})
    End Sub

    Private Sub fPrintDialog_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' A fresh PrinterSettings holds the system default printer, which is used unless the
        ' active sheet's PrintInfo already names a printer.
        Dim MacDinh As String = New Drawing.Printing.PrinterSettings().PrinterName
        For Each Ten As String In Drawing.Printing.PrinterSettings.InstalledPrinters
            CboMayIn.Items.Add(Ten)
        Next
        If Not String.IsNullOrEmpty(Fp.ActiveSheet.PrintInfo.Printer) Then MacDinh = Fp.ActiveSheet.PrintInfo.Printer
        ' A name not in the list leaves SelectedIndex at -1, so the next line falls back to the
        ' first printer; with no printers the In button stays disabled.
        CboMayIn.SelectedItem = MacDinh
        If CboMayIn.SelectedIndex < 0 AndAlso CboMayIn.Items.Count > 0 Then CboMayIn.SelectedIndex = 0
        BtnIn.Enabled = CboMayIn.Items.Count > 0
    End Sub

    Private Sub CboMayIn_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CboMayIn.SelectedIndexChanged
        ' Each change of selection builds a new cPrinterInfomation and looks the printer up by
        ' name; its status, type, port and comment are shown one per line.
        Dim May As cPrinterInfomation.MayIn = New cPrinterInfomation().GetPrinterInformation(CStr(CboMayIn.SelectedItem))
        LblThongTin.Text = "Trạng thái: " & May.TrangThai & vbCrLf & "Loại: " & May.Type & vbCrLf & "Cổng: " & May.Cong & vbCrLf & "Ghi chú: " & May.Comment
    End Sub

    Private Sub BtnIn_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BtnIn.Click
        With Fp.ActiveSheet.PrintInfo
            ' The choice is stored on the sheet's PrintInfo, so the next Load selects it again;
            ' Preview False sends the sheet straight to the printer.
            .Printer = CStr(CboMayIn.SelectedItem)
            .Preview = False
        End With
        Fp.PrintSheet(Fp.ActiveSheetIndex)
        ' Setting DialogResult closes the modal dialog with OK once PrintSheet has been called.
        DialogResult = DialogResult.OK
    End Sub
End Class
End Namespace
