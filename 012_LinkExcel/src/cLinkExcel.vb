''' <summary>
''' Links grid cells to cells of Excel files and refreshes their values. NhanCongThuc parses a link
''' into Cell and, on reload, opens the file through a cache of loaded grids (NapThemFileExcel,
''' ThemFileExcel), reads the cell with LayGiaTri1Cell and rebuilds the link text with the new
''' value. LinkDuLieuTuExcel lets the user pick a value in a reused frmLinkExcel dialog and writes
''' it into the active cell. Destructor empties the cache and closes the dialog.
''' </summary>
Public Class cLinkExcel
Public Cell As cCell   'Phải LinkSheet ==> Link Cell
Public DuongDan As String
Public ThuMucCongTrinh As String

'Top#####################################################################
'                   NHÂN CÔNG THỨC VÀ NẠP GIÁ TRỊ
'#########################################################################
Public Const FExcel As Char = ChrW(&H83)
Private TenTepExcel As String
Private Grd As FarPoint.Win.Spread.FpSpread
Private DsTepExcel() As String
Private DsGrd() As FarPoint.Win.Spread.FpSpread
Private TongTepExcel As Short = -1
Private frm As frmLinkExcel
Private KQ As Integer

Public Sub New()
	Cell = New cCell
End Sub
Public Sub Destructor()
	DuongDan = Nothing
	XoaDsFileExcel()
	Cell = Nothing
	If frm Is Nothing = False Then frm.Close() : frm = Nothing
End Sub
''' <summary>
''' Empties the cache; with TongTepExcel at -1 (empty) the loop does not run.
''' </summary>
Public Sub XoaDsFileExcel()
	TenTepExcel = Nothing
	Grd = Nothing
    Dim i As Short
    For i = 0 To TongTepExcel
        DsTepExcel(i) = Nothing : DsGrd(i) = Nothing
    Next
    TongTepExcel = -1 : DsTepExcel = Nothing : DsGrd = Nothing
End Sub
Public Sub NhanCongThuc(ByRef CongThuc As String, Optional ByRef DocLaiFileExcel As Boolean = False)
Dim TenTep As String 'Tạm lưu file excel
'////////////////////////////////////////////////////////////////////////////////////////////////////////

	Cell.NhanCongThuc(CongThuc)

	If DocLaiFileExcel = True Then ' Đọc lại giá trị của Cell
        ' A nonzero code means the link did not parse; otherwise the code is reset to 1 so a
        ' missing file, failed load or unknown sheet all leave it as a failure.
        If Cell.MaSoLoi Then Exit Sub
        Cell.MaSoLoi = 1
		Dim MatHangVuaThayDoiThuMuc, CoFileExcelTrenCan As Boolean
		TenTep = Cell.TenTep
		CoFileExcelTrenCan = System.IO.File.Exists(TenTep)
		If CoFileExcelTrenCan = False Then
            MatHangVuaThayDoiThuMuc = True
            ' When the stored path is gone, look for the same file name in ThuMucCongTrinh, e.g.
            ' D:\old\a.xls becomes ThuMucCongTrinh & "\a.xls".
            TenTep = ThuMucCongTrinh & "\" & cUtilities.LayNguyenTenTep(TenTep)
            CoFileExcelTrenCan = CBool(ThuMucCongTrinh <> String.Empty AndAlso System.IO.File.Exists(TenTep))
		Else
			MatHangVuaThayDoiThuMuc = False
		End If
        If CoFileExcelTrenCan Then
            KQ = NapThemFileExcel(TenTep)
            If KQ = 0 Then
                LayGiaTri1Cell()
                If Cell.MaSoLoi = 0 Then
                    ' Both statements run only for a relocated file, so the link is rewritten to
                    ' the new path before the value is appended.
                    If MatHangVuaThayDoiThuMuc Then Cell.TenTep = TenTep : Cell.DiaChiDayDu = TenTep & "." & Cell.DiaChiNoiBo
                    Cell.CongThuc = FExcel & Cell.DiaChiDayDu & FExcel & Cell.GiaTri
                End If
            End If
        End If
    Else
        ' Without reloading, only the file name is remembered so LinkDuLieuTuExcel can preselect
        ' it.
        If Cell.TenTep Is Nothing = False Then TenTepExcel = Cell.TenTep
	End If
	TenTep = Nothing
'////////////////////////////////////////////////////////////////////////////////////////////////////////
End Sub
''' <summary>
''' Returns 0 with TenTepExcel and Grd set, taken from the cache by case-insensitive name or newly
''' loaded; a nonzero code from MoTepExcel clears both and leaves the cache unchanged.
''' </summary>
Private Function NapThemFileExcel(ByRef TenTep As String) As Integer
	TenTepExcel = Nothing
	Grd = Nothing
'////////////////////////////////////////////////////////////////////////////////////////////////////////
Dim i As Integer
Dim TenTepHoa As String = TenTep.ToUpper

	For i = 0 To TongTepExcel
        If TenTepHoa = DsTepExcel(i).ToUpper Then TenTepExcel = DsTepExcel(i) : Grd = DsGrd(i) : Return 0
	Next

	Grd = New FarPoint.Win.Spread.FpSpread
	TenTepExcel = TenTep 'Tạm lưu để Nạp file chính thức
	NapThemFileExcel = DauTu.cUtilities.MoTepExcel(Grd, TenTepExcel, False, DuongDan, Nothing)
	If NapThemFileExcel Then TenTepExcel = Nothing : Grd = Nothing Else ThemFileExcel()
	TenTepHoa = Nothing

	'Trả về KQ
	Return NapThemFileExcel
'////////////////////////////////////////////////////////////////////////////////////////////////////////
End Function
Private Sub ThemFileExcel()
'Thêm File Excel Vào Danh Sách nếu chưa nó ==> Đảm bảo dữ liệu được nạp đúng nhất
'////////////////////////////////////////////////////////////////////////////////////////////////////////
	TongTepExcel += 1
	' Both arrays grow together by one slot so one index pairs a file name with its grid.
	ReDim Preserve DsTepExcel(TongTepExcel), DsGrd(TongTepExcel)
	DsTepExcel(TongTepExcel) = TenTepExcel
	DsGrd(TongTepExcel) = Grd
'////////////////////////////////////////////////////////////////////////////////////////////////////////	
End Sub
Private Sub LayGiaTri1Cell()
'////////////////////////////////////////////////////////////////////////////////////////////////////////
Dim Sheet As FarPoint.Win.Spread.SheetView
Dim i As Short
Dim TenSheetHoa As String = Cell.TenSheet.ToUpper
Dim OCell As FarPoint.Win.Spread.Cell
' Any runtime error jumps to L1, where its number becomes Cell.MaSoLoi.
On Error GoTo L1
	' Sheet names compare case-insensitively; if none matches, the sub exits and the caller's code
	' 1 stays.
	For i = 0 To Grd.Sheets.Count - 1
        If TenSheetHoa = Grd.Sheets(i).SheetName.ToUpper Then Sheet = Grd.Sheets(i) : Exit For
    Next

    'Impossible sheet not found ==> in the same system
    If Sheet Is Nothing Then Exit Sub

    'Lay GiaTri1Cell
    OCell = Sheet.Cells(Cell.CotDong)

    'Possible Imccomplettd Formula
    'impossible not formula
	If TypeOf OCell.Value Is FarPoint.CalcEngine.CalcError Then
		Cell.GiaTri = Nothing
        Cell.MaSoLoi = 1
	Else
		Cell.GiaTri = OCell.Value
        Cell.MaSoLoi = 0
    End If

L1:
	TenSheetHoa = Nothing : OCell = Nothing : Sheet = Nothing
	' Err.Number is 0 on the normal path, so only a trapped error overwrites the code set above.
	If Err.Number Then Cell.MaSoLoi = Err.Number : Err.Clear()
'/////////////////////////////////////////////////////////////////////////////////////////////////////////
End Sub

Public Function LinkDuLieuTuExcel(ByRef Sheet As FarPoint.Win.Spread.SheetView) As Integer
Dim ActiveCell As FarPoint.Win.Spread.Cell = Sheet.ActiveCell

	LinkDuLieuTuExcel = 1
	If ActiveCell Is Nothing Then MessageBox.Show("Xin hãy chỉ ra ô để được link dữ liệu từ Excel", "Thông báo !", MessageBoxButtons.OK, MessageBoxIcon.Information) : LinkDuLieuTuExcel = 1 : Exit Function

    ' The dialog is created once and reused, keeping its open file across calls.
    If frm Is Nothing Then frm = New frmLinkExcel : frm.DuongDan = DuongDan
    With frm
        If .TenTepExcel Is Nothing Then
            ' Preselect the most recently cached file, otherwise the name NhanCongThuc remembered,
            ' dropping it if it no longer exists on disk.
            If TongTepExcel > -1 Then .TenTepExcel = DsTepExcel(TongTepExcel) Else .TenTepExcel = TenTepExcel
            If .TenTepExcel Is Nothing = False Then If System.IO.File.Exists(.TenTepExcel) = False Then .TenTepExcel = Nothing
            .MoTepExcel()
        End If

        If .TenTepExcel Is Nothing Then LinkDuLieuTuExcel = 1 : Exit Function

        LinkDuLieuTuExcel = .ShowDialog()
        ' On OK the formula is removed, the picked value written and the link text kept in Tag;
        ' the result becomes 0, else 1.
        If LinkDuLieuTuExcel = Windows.Forms.DialogResult.OK Then ActiveCell.Formula = Nothing : ActiveCell.Value = .GiaTri : ActiveCell.Tag = .CongThuc : LinkDuLieuTuExcel = 0 Else LinkDuLieuTuExcel = 1
    End With

	ActiveCell = Nothing
	Return LinkDuLieuTuExcel
'//////////////////////////////////////////////////////////////////////////////
End Function
End Class
