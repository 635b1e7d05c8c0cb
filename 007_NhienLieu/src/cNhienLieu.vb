' Builds and refreshes a multi-item sheet of machine cost differences in a FarPoint spread view.
' The sheet mostly holds formulas: they point at cells in the same sheet and at other sheets named
' by shTienLuongName, shGiaThangName and shHPVTName. TinhBuGiaNhienLieuLuongTho is the entry
' point. It reads the bound combo boxes and check boxes and turns their selections into wage-rule
' and machine-rule enum values. It then opens connections to LuongCB.mdb and NLMay.mdb and checks
' the rule pair with KiemTraLuatTinhNcMay. Only then does it clear the sheet and, for each item,
' call the title, header, body, border, format and row-height helpers in a fixed order. Each
' helper moves a shared ByRef row cursor forward and records its rows in the DongTieuDe,
' DongDauHM, DongCuoiHM and DongCuoiChinhHM arrays. Later calls such as CapNhatHeSoKMay,
' DienLaiCongThucTinhDGMayHienTai and KeLuoi1HangMuc rely on those arrays. Shared helpers fill
' combo boxes and resolve regions from the ThamChieu table.
Imports DtEngine
Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.CellType
Imports System.Data.OleDb

''' <summary>
''' Holds the settings, the bound UI controls and the per-run row bookkeeping for one sheet. Callers
''' must assign the controls, fonts, cell types, shPTVT, CongTrinh, DuongDan and TenThuMuc before
''' calling TinhBuGiaNhienLieuLuongTho.
''' </summary>
Public Class cNhienLieu
	Public SheetIndex As Byte
	Public Grd As FpSpread
	Private KQ As Integer
	''' <summary>
	''' Stays True until the first full run finishes. While True, column widths are set, the literal
	''' table title is written and the header text is always rewritten.
	''' </summary>
	Public LanDau As Boolean = True
	Public DaTinhToan As Boolean
	Public DangTinhToan As Boolean = False 'Dung de ngan viec khong cho thay doi gia tri HsrMay khi da tinh toan xong
	Public TinhLuongGoc As Boolean
	Public TinhLuongHT As Boolean
	Private TinhMucLuongDauVaoGoc As Boolean
	Private TinhMucLuongDauVaoHT As Boolean
	Private LuongCBTheoThang As Boolean
	Public BuPhanTramLuong As Boolean
	Public TinhLuongPhu As Boolean
	Private BuPhanTramLuongPhu As Boolean
	Private BuNLPhu As Boolean
	Public NhanKLNhom As Boolean
	Public XoaHetSheet As Boolean

	''' <summary>
	''' When DuToan is selected, the percent cell under the wage-difference header takes HsBuLuong
	''' and later items link to the first item's cell. Any other stage writes each item's own
	''' HsBuLuongThoLaiMay.
	''' </summary>
	Public Enum eGiaiDoanTinh As Byte
		None
		DuToan
		QuyetToan
	End Enum

	''' <summary>
	''' The code compares these values with &lt; and &gt;= (for example, "before ThongTu15_2019"),
	''' so new members must keep ascending order. Built-in combo index k &gt; 2 maps to k - 2 + 1:
	''' index 3 gives 2 (ThongTu01_2015), and indices 0 to 2 give NghiDinh205_2004. Values read from
	''' the database are converted with CByte.
	''' </summary>
	Public Enum eLuatTinhLuong As Byte
		None
		NghiDinh205_2004
		ThongTu01_2015
		ThongTu05_2016
		ThongTu15_2019
		ThongTu13_2021
		ThongTu37_2026
		LuongCongBo = 255
		LuatTinhLuongMoiNhat = ThongTu05_2016
	End Enum
	''' <summary>
	''' The first constant is compared with the wage combo index. The others are indexes forced onto
	''' cbTinhMayTheo, whose index plus one becomes LuatTinhMay.
	''' </summary>
	Friend Const SelectedIndexNghiDinh205_2004 As Byte = 2
	Friend Const SelectedIndexThongTu11_2019 As Byte = 2
	Friend Const SelectedIndexThongTu13_2021May As Byte = 3
	Friend Const SelectedIndexThongTu01_2025May As Byte = 4
	Friend Const SelectedIndexThongTu37_2026May As Byte = 5

	''' <summary>
	''' Comes from cbTinhMayTheo.SelectedIndex + 1. It is sent as a byte to the LuatTinhMay table
	''' (as STT) and to the LuatTinhMay column of ThamChieu.
	''' </summary>
	Public Enum eLuatTinhMay As Byte
		None
		ThongTu06_2010
		DinhMuc1134_2015
		LuatTinhMayMoiNhat = DinhMuc1134_2015
	End Enum


	Public UserChanged As Boolean
	''' <summary>
	''' These arrays hold zero-based sheet rows, one slot per item, reset to -1 by GanDongDauCuoi.
	''' Formulas add 1 to them because cell references are one-based.
	''' </summary>
	Public DongTieuDe() As Integer
	Public DongDauHM() As Integer
	Public DongCuoiHM() As Integer
	Public DongCuoiChinhHM() As Integer
	Public DongMayKhac() As Integer
	Public DongCuoi As Integer
	Public Const DongTieuDeDau As Byte = 3
	''' <summary>
	''' Upper bound of the fuel list taken from CongTrinh.CSDL; -1 means no fuels, and then the run
	''' draws nothing.
	''' </summary>
	Private TongNL As Short
	''' <summary>
	''' One slot per fuel position, each collecting "+N&lt;row&gt;" terms for that fuel's quantity
	''' rows within the current item. The slots are cleared at the start of every item and used by
	''' the summary table.
	''' </summary>
	Private CongThucTongKLNL() As String
	''' <summary>
	''' Default value placed in the percent cell of the header when wages are compensated by
	''' percentage during the DuToan stage.
	''' </summary>
	Public HsBuLuong As Double = 0.44
	Private MucLuongMau As cMucLuong
	Private PhuCapMau As cPhuCap
	Public PhuCap() As cPhuCap
	Public MucLuong() As cMucLuong

	Public TongNhienLieuHM As Short
	''' <summary>
	''' Locates one item's fuel price and coefficient cells on an input sheet. TenSheetDauVao is
	''' joined directly before the column letter and the one-based row, so it must already be a
	''' complete sheet-reference prefix. DongGiaNL and DongHeSoNL are zero-based rows indexed by
	''' fuel position (MaSo - 1).
	''' </summary>
	Public Structure KieuNhienLieuHM
		Public SttHM As Short
		Public TenSheetDauVao As String 'Ma Hang muc la ten Sheet
		Public TongLoaiNL As Short
		Public DongGiaNL() As Short
		Public DongHeSoNL() As Short
		Public CotTenNL As Char
		Public CotGiaTri As Char
	End Structure

	''' <summary>
	''' Indexed by STT1_9: slot 0 when TongNhienLieuHM is 0, otherwise the item's STT.
	''' </summary>
	Public NhienLieuHM() As KieuNhienLieuHM

	''' <summary>
	''' One entry per distinct operator code in an item. Dong is the row where that operator first
	''' appears, and its wage cells feed the summary. CongThuc accumulates "+H&lt;machine
	''' row&gt;*H&lt;operator row&gt;" products that the summary sums after dropping the leading
	''' '+'.
	''' </summary>
	Private Structure KieuThoMay
		Public Dong As Integer
		Public MaSo As String
		Public Ten As String
		Public CongThuc As String
	End Structure

	''' <summary>
	''' Decimal places written into the Round(...) formulas and used with Math.Round for values.
	''' </summary>
	Public LamTronHPDM As Short = 6
	Public LamTronKhoiLuong As Short = 4
	Public LamTronGia As Short = 1
	Public LamTronThanhTien As Short = 1
	Public LamTronTongKL As Short = 0
	Public LamTronTongTien As Short = 0
	Public LamTronLuong As Short
	Public LamTronHeSo As Short = 5

	Public DecimalSeparator As Char
	Public Separator As Char

	Public shTienLuongName As String
	Public shGiaThangName As String
	Public shHPVTName As String
	Public CotDmMayText As String
	Public CotHsGiaThangText As String
	Public TenCongTrinh As String
	Public TenBangNhienLieu As String
	Public FontTenCongTrinh As Font
	Public FontTenBang As Font
	Public FontTenHangMuc As Font
	Public FontTieuDeBang As Font
	Public FontNoiDung As Font
	Private FontCaMay As Font
	Public FontTongCong As Font
	Public MauTongCong As Color

	Public GeneralCellType As GeneralCellType
	Public NcHPDM As NumberCellType
	Public NcKL As NumberCellType
	Public NcTKL As NumberCellType
	Public NcGia As NumberCellType
	Public NcTien As NumberCellType
	Public NcTongTien As NumberCellType
	Public NcHeSo As NumberCellType
	Public PcCellType As PercentCellType
	Public TextCellType As TextCellType

	''' <summary>
	''' Column letters on the wage sheet, used to build cross-sheet formulas for code, name, unit
	''' and quantity.
	''' </summary>
	Public TenCotMaCT As Char
	Public TenCotTenCT As Char
	Public TenCotDonViCT As Char
	Public TenCotKLCT As Char

	Friend TenTepLuongCB As String
	Private TenBangLuongGoc As String
	Private TenBangLuongHT As String
	Private VungGoc As String
	Private VungHT As String
	Private LuatTinhLuongGoc As eLuatTinhLuong
	Private LuatTinhLuongHT As eLuatTinhLuong
	Private LuatTinhLuongPhu As eLuatTinhLuong
	Public TongLuatNCTrungUong As Short

	Private LuatTinhMay As eLuatTinhMay
	Public GiaiDoanTinh As eGiaiDoanTinh
	Public TenThuMuc As String
	Public DuongDan As String
	Public MaMayKhac As String
	Public CongTrinh As cCongTrinh

	'Dung cho Tinh Bu Gia Nhien Lieu
	Public shPTVT As SheetView
	''' <summary>
	''' Opened at the start of each run and closed at its end. XacDinhLuatTinhLuong, XacDinhTinhLnc
	''' and XacDinhLuongCBTheoThang return defaults when it is Nothing.
	''' </summary>
	Friend CnLuongCB As OleDbConnection
	Private CnNLMay As OleDbConnection
	Public cbHienBangNL As ComboBox
	Public WithEvents chkBuNLPhu As CheckBox
	Public chkHienCongTac As CheckBox
	Public chkBuNLVaoKmay As CheckBox
	Public chkBuLuongVaoKmay As CheckBox
	Public chkBuNLVaoBu1Ca As CheckBox
	Public chkBuLuongVaoBu1Ca As CheckBox
	Public chkBuPhanTramLuong As CheckBox
	Public chkTinhLuongGoc As CheckBox
	Public cbLuongGoc As ComboBox
	Public cbLuongHT As ComboBox
	Public cbVungGoc As ComboBox
	Public cbVungHT As ComboBox
	Public cbTinhMayTheo As ComboBox

	''' <summary>
	''' Zero-based column indexes. Many formulas hard-code the matching letters (H = CotTongKL, M =
	''' CotDinhMucNL, N = CotKhoiLuongNL, O/P = base/current fuel price, Q = CotHeSo, R = CotBuNL,
	''' S/T/U = base/current/difference wage, V = CotDgGoc, W = CotTienGoc, X = CotBu1Ca, Y =
	''' CotTongChenh, Z = CotDgHT). Renumbering a constant therefore breaks those formulas.
	''' </summary>
	Public Const CotSTT As Byte = 0
	Public Const CotMa As Byte = 1
	Public Const CotTen As Byte = 2
	Public Const CotDonVi As Byte = 3
	Public Const CotHeSoMay As Byte = 4
	Public Const CotKL As Byte = 5
	Public Const CotDM As Byte = 6
	Public Const CotTongKL As Byte = 7
	Public Const CotLuongBqGoc As Byte = 8
	Public Const CotLuongBqHT As Byte = 9
	Public Const CotHsLuongBQ As Byte = 10
	Public Const CotLoaiNL As Byte = 11
	Public Const CotDinhMucNL As Byte = 12
	Public Const CotKhoiLuongNL As Byte = 13
	Public Const CotGiaGocNL As Byte = 14
	Public Const CotGiaHTNL As Byte = 15
	Public Const CotHeSo As Byte = 16
	Public Const CotBuNL As Byte = 17
	Public Const CotLuongGoc As Byte = 18
	Public Const CotLuongHT As Byte = 19
	Public Const CotBuLuong As Byte = 20

	Public Const CotDgGoc As Byte = 21
	Public Const CotTienGoc As Byte = 22
	Public Const CotBu1Ca As Byte = 23
	Public Const CotTongChenh As Byte = 24
	Public Const CotDgHT As Byte = 25
	Public Const CotTienHT As Byte = 26

	''' <summary>
	''' CotCongTac lies past CotCuoi, so spans, borders and header loops never reach it. It only
	''' carries the hidden marker 1 on work-item rows.
	''' </summary>
	Public Const CotKmay As Byte = 27
	Public Const CotMayKhac As Byte = 28
	Private Const CotCongTac As Byte = 29
	''' <summary>
	''' Each header block is two rows, so an item's data starts at DongTieuDe + 2.
	''' </summary>
	Public Const SoDongTieuDe As Integer = 2


''' <summary>
''' Releases every reference and closes both connections if they are open. The function has no
''' Return, so it yields 0.
''' </summary>
Public Function Destructor() As Integer
	TenThuMuc = Nothing
	DuongDan = Nothing
	DongTieuDe = Nothing
	DongDauHM = Nothing
	DongCuoiHM = Nothing
	DongCuoiChinhHM = Nothing
	DongMayKhac = Nothing
	NhienLieuHM = Nothing

	XoaMucLuongPhuCap()

	shTienLuongName = Nothing
	shGiaThangName = Nothing
	shHPVTName = Nothing
	CotDmMayText = Nothing
	CotHsGiaThangText = Nothing
	CongThucTongKLNL = Nothing

	TenCongTrinh = Nothing
	TenBangNhienLieu = Nothing
	TenTepLuongCB = Nothing
	TenBangLuongGoc = Nothing
	TenBangLuongHT = Nothing
	VungGoc = Nothing
	VungHT = Nothing
	MaMayKhac = Nothing

	FontTenCongTrinh = Nothing
	FontTenBang = Nothing
	FontTenHangMuc = Nothing
	FontTieuDeBang = Nothing
	FontNoiDung = Nothing
	FontCaMay = Nothing
	FontTongCong = Nothing

	GeneralCellType = Nothing
	TextCellType = Nothing
	NcHPDM = Nothing
	NcKL = Nothing
	NcTKL = Nothing
	NcGia = Nothing
	NcTien = Nothing
	NcTongTien = Nothing
	NcHeSo = Nothing
	PcCellType = Nothing

	cbHienBangNL = Nothing
	chkBuNLPhu = Nothing
	chkHienCongTac = Nothing
	chkBuPhanTramLuong = Nothing
	chkBuNLVaoKmay = Nothing
	chkBuLuongVaoKmay = Nothing
	chkBuNLVaoBu1Ca = Nothing
	chkBuLuongVaoBu1Ca = Nothing
	chkTinhLuongGoc = Nothing
	cbLuongGoc = Nothing
	cbTinhMayTheo = Nothing
	cbLuongHT = Nothing
	cbVungGoc = Nothing
	cbVungHT = Nothing
	shPTVT = Nothing

	Grd = Nothing
	CongTrinh = Nothing

	If CnLuongCB Is Nothing = False Then CnLuongCB.Close() : CnLuongCB = Nothing
	If CnNLMay Is Nothing = False Then CnNLMay.Close() : CnNLMay = Nothing
End Function

Public ReadOnly Property CoTinhLuong() As Boolean
	Get
		' Wage columns are computed when either the base side or the current side is enabled.
		If TinhLuongGoc = False AndAlso TinhLuongHT = False Then Return False
		Return True
	End Get
End Property

''' <summary>
''' Calls Destructor on each per-item object and on the two templates, then drops them. Arrays or
''' templates that are already Nothing are skipped.
''' </summary>
Public Sub XoaMucLuongPhuCap()
	Dim I As Short
	If MucLuong Is Nothing = False Then
		For I = 0 To MucLuong.GetUpperBound(0)
			MucLuong(I).Destructor()
		Next
		MucLuong = Nothing
	End If
	If PhuCap Is Nothing = False Then
		For I = 0 To PhuCap.GetUpperBound(0)
			PhuCap(I).Destructor()
		Next
		PhuCap = Nothing
	End If
	If MucLuongMau Is Nothing = False Then MucLuongMau.Destructor() : MucLuongMau = Nothing
	If PhuCapMau Is Nothing = False Then PhuCapMau.Destructor() : PhuCapMau = Nothing
End Sub

''' <summary>
''' The last column used for spans, borders and the header copy loop. It is CotMayKhac, not the
''' marker column.
''' </summary>
Public ReadOnly Property CotCuoi() As Byte
	Get
		Return CotMayKhac
	End Get
End Property

''' <summary>
''' Full rebuild entry point. It reads the options, resolves the rules and checks the rule pair.
''' Only if the check passes does it clear the sheet and draw every item. It returns the default 0,
''' and on every path the connections are closed at the end.
''' </summary>
Public Function TinhBuGiaNhienLieuLuongTho() As Integer
	Dim HangMucDau As cHangMuc = Nothing
	Dim HangMuc As cHangMuc
	Dim I As Short
	Dim Dong As Integer
	Dim ChiMuc2 As String
	Dim Tong As Short
	DaTinhToan = False
	' While this flag is set, HienAnCot returns at once, so column visibility is applied only
	' once, after all items are drawn.
	DangTinhToan = True 'de Ngan viec Khong cho thay doi gia tri HsrMay khi da tinh toan xong
	BuNLPhu = chkBuNLPhu.Checked
	BuPhanTramLuong = chkBuPhanTramLuong.Checked
	TinhMucLuongDauVaoGoc = False
	TinhMucLuongDauVaoHT = False
	TinhLuongGoc = chkTinhLuongGoc.Checked
	' In percent mode the current wage is not looked up. Instead, the wage difference comes from
	' the percent cell in each header.
	TinhLuongHT = Not BuPhanTramLuong
	TenTepLuongCB = DuongDan & "\DonGia\" & TenThuMuc & "\LuongCB.mdb"
	cDataProcess.CreateConnection(CnLuongCB, TenTepLuongCB)
	Dim SttCbGoc As Short

	Dim I0 As Short
	' Removes only the entries above TongLuatNCTrungUong. The built-in entries stay, and the
	' table-based names are re-read from ThamChieu and then copied to cbLuongHT.
	For I0 = (cbLuongGoc.Items.Count - 1) To (TongLuatNCTrungUong + 1) Step -1
		cbLuongGoc.Items.RemoveAt(I0)
	Next
	DienVanBanLuongTinhCongBo(CnLuongCB, cbLuongGoc, False, True)
	cUtilities.CopyItems(cbLuongGoc, cbLuongHT)
	TenBangLuongGoc = String.Empty
	cUtilities.NhaySelectedIndex(cbLuongGoc, Nothing)
	SttCbGoc = cbLuongGoc.SelectedIndex
	' An index above the built-in range means a published table. Its text is the table name, and
	' the rule, input-wage flag and region are read for it. XacDinhVung returns "0" when the
	' region is not found; the name is then cleared so no base lookup runs.
	If SttCbGoc > TongLuatNCTrungUong Then
		TenBangLuongGoc = cbLuongGoc.Text 'Boi vi khong nen de dang la Viet In hoa
		XacDinhLuatTinhLuong(TenBangLuongGoc, LuatTinhLuongGoc)
		XacDinhTinhLnc(TenBangLuongGoc, TinhMucLuongDauVaoGoc)
		' An empty base region takes the current region's text before the lookup.
		If cbVungGoc.Text.Trim = String.Empty Then cbVungGoc.Text = cbVungHT.Text.Trim
		VungGoc = XacDinhVung(CnLuongCB, TenBangLuongGoc, cbVungGoc.Text.Trim)
		If VungGoc = "0" Then TenBangLuongGoc = String.Empty
	ElseIf SttCbGoc < 0 Then
		LuatTinhLuongGoc = eLuatTinhLuong.ThongTu05_2016
	ElseIf SttCbGoc > SelectedIndexNghiDinh205_2004 Then
		LuatTinhLuongGoc = SttCbGoc - SelectedIndexNghiDinh205_2004 + 1
	Else
		LuatTinhLuongGoc = eLuatTinhLuong.NghiDinh205_2004
	End If

	LuongCBTheoThang = False
	TenBangLuongHT = String.Empty
	cUtilities.NhaySelectedIndex(cbLuongHT, Nothing)
	Dim SttCbHT As Short
	SttCbHT = cbLuongHT.SelectedIndex
	If SttCbHT > TongLuatNCTrungUong Then
		TenBangLuongHT = cbLuongHT.Text 'Boi vi khong nen de dang la Viet In hoa
		XacDinhLuatTinhLuong(TenBangLuongHT, LuatTinhLuongHT)
		XacDinhTinhLnc(TenBangLuongHT, TinhMucLuongDauVaoHT)
		VungHT = XacDinhVung(CnLuongCB, TenBangLuongHT, cbVungHT.Text.Trim)
		If VungHT = "0" Then TenBangLuongHT = String.Empty
		' Only the current-wage table decides whether current wages are looked up per row
		' (monthly) or per operator code.
		XacDinhLuongCBTheoThang()
		' Forces the machine-rule combo to the index paired with the newer wage rules.
		' ThongTu13_2021 accepts index 3 or 4 and otherwise sets 4. This runs before LuatTinhMay
		' is read, so the forced index takes effect in the same run.
		With cbTinhMayTheo
			Select Case LuatTinhLuongHT
				Case eLuatTinhLuong.ThongTu37_2026
					If .SelectedIndex <> SelectedIndexThongTu37_2026May Then .SelectedIndex = SelectedIndexThongTu37_2026May
				Case eLuatTinhLuong.ThongTu13_2021
					If .SelectedIndex <> SelectedIndexThongTu13_2021May AndAlso .SelectedIndex <> SelectedIndexThongTu01_2025May Then .SelectedIndex = SelectedIndexThongTu01_2025May
				Case eLuatTinhLuong.ThongTu15_2019
					If .SelectedIndex <> SelectedIndexThongTu11_2019 Then .SelectedIndex = SelectedIndexThongTu11_2019
			End Select
		End With
	ElseIf SttCbHT < 0 Then
		LuatTinhLuongHT = eLuatTinhLuong.ThongTu05_2016
	ElseIf SttCbHT > SelectedIndexNghiDinh205_2004 Then
		LuatTinhLuongHT = SttCbHT - SelectedIndexNghiDinh205_2004 + 1
	Else
		LuatTinhLuongHT = eLuatTinhLuong.NghiDinh205_2004
	End If

	' Index plus one; for example, index 5 gives 6.
	LuatTinhMay = cbTinhMayTheo.SelectedIndex + 1

	Dim TenTepNLMay As String
	TenTepNLMay = DuongDan & "\DinhMuc\DinhMuc\NLMay.mdb"
	cDataProcess.CreateConnection(CnNLMay, TenTepNLMay)

	Dim KiemTraOK As Boolean
	' A rejected rule pair leaves the sheet untouched. It also leaves TinhLuongPhu,
	' BuPhanTramLuongPhu and LuatTinhLuongPhu unchanged.
	KiemTraOK = KiemTraLuatTinhNcMay(cbLuongHT, cbTinhMayTheo)
	If KiemTraOK Then
		Dong = 0
		shPTVT.DefaultStyle.Font = FontNoiDung
		FontCaMay = FontNoiDung
		' Must run before GanDongDauCuoi, because it reads DongTieuDe from the previous run to
		' decide how many rows to keep.
		XoaToanBoSheet()

		GanDongDauCuoi()

		' The CSDL uses -1 to mean its fuel system has not been determined yet.
		If CongTrinh.CSDL.TongNhienLieu = -1 Then CongTrinh.CSDL.XacDinhHeThongNhienLieu()
		TongNL = CongTrinh.CSDL.TongNhienLieu

		If TongNL > -1 Then
			ReDim CongThucTongKLNL(TongNL)

			KQ = GanDoRongCacCot()

			Tong = CongTrinh.TongHangMuc
			' Item 0 without its own wage data copies from the template read from the database. A
			' later item without its own data copies from the first item's stored object.
			' Allowance objects follow the same pattern.
			If CoTinhLuong Then
				MucLuongMau = New cMucLuong
				With MucLuongMau
					.TextCellType = TextCellType
					.NcTongTien = NcTongTien
					.PcCellType = PcCellType
					.shPTVT = shPTVT
					KQ = .DocMucLuongToiThieu(DuongDan, CongTrinh.CSDL.TenThuMuc, CongTrinh.CSDL.TenBangDonGia)
				End With
				PhuCapMau = New cPhuCap
				With PhuCapMau
					.TextCellType = TextCellType
					.PcCellType = PcCellType
					.shPTVT = shPTVT
					' The allowance list is read from file only under NghiDinh205_2004. Otherwise
					' the template stays as created.
					If LuatTinhLuongHT = eLuatTinhLuong.NghiDinh205_2004 Then
						KQ = .DocDanhSachPhuCap(DuongDan, CongTrinh, True)
					End If
				End With

				ReDim MucLuong(Tong), PhuCap(Tong)

				For I = 0 To Tong
					HangMuc = CongTrinh.HangMucs(I)
					If I = 0 Then HangMucDau = HangMuc
					MucLuong(I) = New cMucLuong
					If HangMuc.MucLuong Is Nothing = False OrElse I > 0 Then
						With MucLuong(I)
							.TextCellType = TextCellType
							.NcTongTien = NcTongTien
							.PcCellType = PcCellType
							.shPTVT = shPTVT
							If HangMuc.MucLuong Is Nothing = False Then
								.NhanBanFrom(HangMuc.MucLuong)
							Else
								.NhanBanFrom(HangMucDau.MucLuong)
								.NhanBan(HangMuc.MucLuong)
							End If
						End With
					Else
						MucLuongMau.NhanBan(MucLuong(I))
						MucLuong(I).NhanBan(HangMuc.MucLuong)
					End If

					PhuCap(I) = New cPhuCap
					If HangMuc.PhuCap Is Nothing = False OrElse I > 0 Then
						With PhuCap(I)
							.TextCellType = TextCellType
							.PcCellType = PcCellType
							.shPTVT = shPTVT
							If HangMuc.PhuCap Is Nothing = False Then
								.NhanBanFrom(HangMuc.PhuCap)
							Else
								.NhanBanFrom(HangMucDau.PhuCap)
								.NhanBan(HangMuc.PhuCap)
							End If
						End With
					Else
						PhuCapMau.NhanBan(PhuCap(I))
						PhuCap(I).NhanBan(HangMuc.PhuCap)
					End If

				Next
			Else
				XoaMucLuongPhuCap()
			End If
			XacDinhTenBuNL()
			' The order matters: title, project, item name, optional wage and allowance tables,
			' header, body, borders, formats, row heights. Each helper advances Dong by the rows
			' it uses.
			For I = 0 To Tong
				HangMuc = CongTrinh.HangMucs(I)
				KQ = DienTenBang(Dong, I)
				KQ = DienTenCongTrinh(Dong)
				KQ = DienTenHangMuc(Dong, HangMuc)
				If CoTinhLuong Then
					' The wage table is drawn only for rules before ThongTu15_2019 or when an
					' input-wage flag is set. The allowance table's heading index is then "II"
					' instead of "I".
					If LuatTinhLuongHT < eLuatTinhLuong.ThongTu15_2019 OrElse TinhMucLuongDauVaoGoc OrElse TinhMucLuongDauVaoHT Then
						KQ = MucLuong(I).TaoBangMucLuong(I, MucLuong(0), Dong, FontTieuDeBang, GiaiDoanTinh, LuatTinhLuongHT)
						ChiMuc2 = "II"
					Else
						ChiMuc2 = "I"
					End If
					If PhuCap(I).TongPhuCap > -1 Then
						KQ = PhuCap(I).TaoBangTyLePhuCap(I, PhuCap(0), Dong, FontTieuDeBang, GiaiDoanTinh, ChiMuc2)
					End If
				End If

				KQ = DienTieuDe(Dong, HangMuc)
				' Loads the item's fuel system the first time it is needed; a negative count marks
				' it as not loaded.
				If HangMuc.TongNhienLieu < 0 Then HangMuc.NhanHeThongNhienLieuTuCSDL()
				KQ = TinhBuGiaNhienLieuLuong1HangMuc(HangMuc, Dong)
				KQ = KeLuoi1HangMuc(I)
				KQ = DinhDang1HangMuc(I)
				KQ = CoGianDong(I)
			Next

			' The display combo is reset to 0 on the first run or when nothing is selected.
			' Otherwise the user's view choice is kept.
			If cbHienBangNL.SelectedIndex = -1 OrElse LanDau Then cbHienBangNL.SelectedIndex = 0

			' Cleared before HienAnCot, which would otherwise return without doing anything.
			DangTinhToan = False
			KQ = HienAnCot()
			With shPTVT.PrintInfo
				' Repeats the first item's two header rows on every printed page.
				.RepeatRowStart = DongTieuDe(0)
				.RepeatRowEnd = .RepeatRowStart + SoDongTieuDe - 1
			End With
			XoaHetSheet = False
			DaTinhToan = True
			LanDau = False
		End If 'If TongNL > -1 Then
		' Remembers this run's settings. The next run compares against them to decide whether to
		' rewrite header text and how much of the sheet to clear.
		TinhLuongPhu = CoTinhLuong
		BuPhanTramLuongPhu = BuPhanTramLuong
		LuatTinhLuongPhu = LuatTinhLuongHT
	End If

	DangTinhToan = False
	TenTepNLMay = Nothing
	ChiMuc2 = Nothing
	CongThucTongKLNL = Nothing
	FontCaMay = Nothing
	HangMucDau = Nothing
	HangMuc = Nothing
	If CnLuongCB Is Nothing = False Then CnLuongCB.Close() : CnLuongCB = Nothing
	If CnNLMay Is Nothing = False Then CnNLMay.Close() : CnNLMay = Nothing
End Function

''' <summary>
''' Sizes the five row arrays to TongHangMuc + 1, with every slot set to -1. With no items the
''' arrays become Nothing, and code that indexes them must not run.
''' </summary>
Private Sub GanDongDauCuoi()
	Dim STT As Short

	Dim Tong As Short = CongTrinh.TongHangMuc
	If Tong > -1 Then
		ReDim DongTieuDe(Tong), DongDauHM(Tong), DongCuoiHM(Tong), DongCuoiChinhHM(Tong), DongMayKhac(Tong)
		For STT = 0 To Tong
			DongTieuDe(STT) = -1
			DongDauHM(STT) = -1
			DongCuoiHM(STT) = -1
			DongCuoiChinhHM(STT) = -1
			DongMayKhac(STT) = -1
		Next
	Else
		DongTieuDe = Nothing
		DongDauHM = Nothing
		DongCuoiHM = Nothing
		DongCuoiChinhHM = Nothing
		DongMayKhac = Nothing
	End If
End Sub

''' <summary>
''' Widths are set only on the first run, so widths the user changes later survive rebuilds. The
''' function returns the default 0.
''' </summary>
Private Function GanDoRongCacCot() As Integer
	If LanDau Then
		shPTVT.Columns(CotSTT).Width = 35
		shPTVT.Columns(CotMa).Width = 75
		shPTVT.Columns(CotTen).Width = 180
		shPTVT.Columns(CotDonVi).Width = 50
		shPTVT.Columns(CotHeSoMay).Width = 40
		shPTVT.Columns(CotKL).Width = 80
		shPTVT.Columns(CotDM).Width = 70
		shPTVT.Columns(CotTongKL).Width = 65
		shPTVT.Columns(CotLuongBqGoc).Width = 65
		shPTVT.Columns(CotLuongBqHT).Width = 65
		shPTVT.Columns(CotHsLuongBQ).Width = 52
		shPTVT.Columns(CotLoaiNL).Width = 45
		shPTVT.Columns(CotDinhMucNL).Width = 50
		shPTVT.Columns(CotKhoiLuongNL).Width = 60
		shPTVT.Columns(CotGiaGocNL).Width = 50
		shPTVT.Columns(CotGiaHTNL).Width = 50
		shPTVT.Columns(CotHeSo).Width = 52
		shPTVT.Columns(CotBuNL).Width = 60
		shPTVT.Columns(CotLuongGoc).Width = 65
		shPTVT.Columns(CotLuongHT).Width = 65
		shPTVT.Columns(CotBuLuong).Width = 60
		shPTVT.Columns(CotDgGoc).Width = 70
		shPTVT.Columns(CotTienGoc).Width = 80
		shPTVT.Columns(CotBu1Ca).Width = 60
		shPTVT.Columns(CotTongChenh).Width = 80
		shPTVT.Columns(CotDgHT).Width = 70
		shPTVT.Columns(CotTienHT).Width = 80
		shPTVT.Columns(CotKmay).Width = 52
	End If
End Function

''' <summary>
''' Records the item's first row. Item 0 gets the literal title only on the first run and otherwise
''' keeps its existing cell. Later items link to cell A of item 0's title row, so editing that one
''' title updates all items.
''' </summary>
Private Function DienTenBang(ByRef Dong As Integer, ByRef SttHM As Short) As Integer
	DongDauHM(SttHM) = Dong
	Dim CellC1 As Cell = shPTVT.Cells(Dong, CotSTT)

	If SttHM = 0 AndAlso LanDau Then
		CellC1.Value = TenBangNhienLieu
	ElseIf SttHM <> 0 Then
		CellC1.Formula = "A" & (DongDauHM(0) + 1).ToString
	End If
	CellC1.Font = FontTenBang
	CellC1.ColumnSpan = CotCuoi + 1
	CellC1.HorizontalAlignment = CellHorizontalAlignment.Center
	shPTVT.Rows(Dong).Height = 35
	' Each item after the first starts on a new printed page.
	If SttHM > 0 Then shPTVT.Rows(Dong).PageBreak = True
	Dong += 1
	CellC1 = Nothing
End Function

Private Function DienTenCongTrinh(ByRef Dong As Integer) As Integer
	Dim CellC1 As Cell = shPTVT.Cells(Dong, CotSTT)
	CellC1.CellType = GeneralCellType
	CellC1.Font = FontTenCongTrinh
	CellC1.ColumnSpan = CotCuoi + 1
	CellC1.HorizontalAlignment = CellHorizontalAlignment.Center
	' The project name always comes from cell A2 of the wage sheet.
	CellC1.Formula = "'" & shTienLuongName & "'!A2"
	cUtilities.TuDongGianOGopCot(shPTVT, Dong, CotSTT, 40)
	Dong += 1
	CellC1 = Nothing
End Function

Private Function DienTenHangMuc(ByRef Dong As Short, ByRef HM As cHangMuc) As Integer
	Dim FormulaPrefix As String = "'" & shTienLuongName & "'!"

	Dim CellC1 As Cell = shPTVT.Cells(Dong, CotSTT)
	CellC1.CellType = GeneralCellType
	CellC1.Font = FontTenHangMuc
	CellC1.ColumnSpan = CotCuoi + 1
	CellC1.HorizontalAlignment = CellHorizontalAlignment.Center
	' HM.BD is a zero-based row on the wage sheet, so one is added for the reference.
	CellC1.Formula = FormulaPrefix & TenCotTenCT & (HM.BD + 1).ToString
	cUtilities.TuDongGianOGopCot(shPTVT, Dong, CotSTT, 50)

	Dong += 1
	FormulaPrefix = Nothing
	CellC1 = Nothing
End Function

''' <summary>
''' Lays out the two-row header. The merges and row heights depend on whether wages are compensated
''' by percentage. In that mode, the cell below the wage-difference column holds the percent that
''' the body formulas use.
''' </summary>
Private Function DienTieuDe(ByRef Dong As Integer, ByRef HM As cHangMuc) As Integer
	Dim STT As Short = HM.STT
	Dim I As Short
	For I = CotSTT To CotHsLuongBQ
		shPTVT.Cells(Dong, I).RowSpan = 2
	Next
	shPTVT.Cells(Dong, CotLoaiNL).ColumnSpan = 7

	If BuPhanTramLuong Then
		shPTVT.Cells(Dong, CotLuongGoc).ColumnSpan = 1
		shPTVT.Cells(Dong, CotLuongGoc).RowSpan = 2
	Else
		shPTVT.Cells(Dong, CotLuongGoc).ColumnSpan = CotBuLuong - CotLuongGoc + 1
		shPTVT.Cells(Dong, CotLuongGoc).RowSpan = 1
	End If
	shPTVT.Cells(Dong, CotDgGoc).RowSpan = 2
	shPTVT.Cells(Dong, CotTienGoc).RowSpan = 2
	shPTVT.Cells(Dong, CotBu1Ca).RowSpan = 2
	shPTVT.Cells(Dong, CotTongChenh).RowSpan = 2
	shPTVT.Cells(Dong, CotDgHT).RowSpan = 2
	shPTVT.Cells(Dong, CotTienHT).RowSpan = 2
	shPTVT.Cells(Dong, CotKmay).RowSpan = 2
	shPTVT.Cells(Dong, CotMayKhac).RowSpan = 2

	If BuPhanTramLuong Then
		' An example of the percent: a base of 450,000 and a current wage of 1,900,000 give
		' 1,900,000/450,000 - 1 = 3.222, stored as a fraction and shown as 322.2%.
		Dim CellE As Cell = shPTVT.Cells(Dong + 1, CotBuLuong)
		CellE.CellType = PcCellType
		CellE.Note = "Phương pháp tính Tỷ lệ % bù lương :" & vbCrLf & vbCrLf & _
			"Ví dụ :" & vbCrLf & _
			"Nếu mức lương gốc là 450.000 đ/tháng, Hiện tại là 1.900.000 đ/tháng." & vbCrLf & _
			"Thì cách tính Tỷ lệ bù lương như sau :" & vbCrLf & _
			"= 1.900.000/450.000-1" & vbCrLf & _
			"= 4,222 - 1" & vbCrLf & _
			"= 3,222.  Hay tỷ lệ % bù lương là 322,2%"
	End If

	' The label text is rewritten only when something that changes the labels has changed, or on
	' the first run. Otherwise the header rows kept by XoaToanBoSheet already hold the right text.
	Dim VietTieuDe As Boolean = LanDau OrElse _
		CoTinhLuong <> TinhLuongPhu OrElse _
		BuPhanTramLuong <> BuPhanTramLuongPhu OrElse _
		LuatTinhLuongHT <> LuatTinhLuongPhu OrElse _
		XoaHetSheet
	If VietTieuDe AndAlso STT = 0 Then
		shPTVT.Cells(Dong, CotSTT).Value = "STT"
		shPTVT.Cells(Dong, CotMa).Value = "Mã số"
		shPTVT.Cells(Dong, CotTen).Value = "Tên máy thi công / công tác"
		shPTVT.Cells(Dong, CotDonVi).Value = "Đơn vị"
		shPTVT.Cells(Dong, CotHeSoMay).Value = "Hệ số"
		shPTVT.Cells(Dong, CotKL).Value = "Khối lượng"
		shPTVT.Cells(Dong, CotDM).Value = "Định mức (ca)"
		shPTVT.Cells(Dong, CotTongKL).Value = "Tổng KL (ca)"
		shPTVT.Cells(Dong, CotLuongBqGoc).Formula = cUtilities.ThemVND("ĐGNC" & vbCrLf & "bình" & vbCrLf & "quân" & vbCrLf & "gốc", True)
		shPTVT.Cells(Dong, CotLuongBqHT).Formula = cUtilities.ThemVND("ĐGNC" & vbCrLf & "bình" & vbCrLf & "quân" & vbCrLf & "HT", True)
		shPTVT.Cells(Dong, CotHsLuongBQ).Value = "Hệ số" & vbCrLf & "lương" & vbCrLf & "bình" & vbCrLf & "quân"
		shPTVT.Cells(Dong, CotLoaiNL).Value = "Nhiên liệu"
		shPTVT.Cells(Dong + 1, CotLoaiNL).Value = "Loại"
		shPTVT.Cells(Dong + 1, CotDinhMucNL).Value = "Đ.M"
		shPTVT.Cells(Dong + 1, CotKhoiLuongNL).Value = "K.L"
		shPTVT.Cells(Dong + 1, CotGiaGocNL).Formula = cUtilities.ThemVND("Giá" & vbCrLf & "gốc", True)
		shPTVT.Cells(Dong + 1, CotGiaHTNL).Formula = cUtilities.ThemVND("Giá" & vbCrLf & "H.T", True)
		shPTVT.Cells(Dong + 1, CotHeSo).Value = "Hệ số"
		shPTVT.Cells(Dong + 1, CotBuNL).Formula = cUtilities.ThemVND("Bù N.L", True)
		If BuPhanTramLuong Then
			shPTVT.Cells(Dong, CotLuongGoc).Formula = cUtilities.ThemVND("Lương thợ", True)
			shPTVT.Cells(Dong, CotBuLuong).Formula = cUtilities.ThemVND("Bù" & vbCrLf & "lương", True)
			If GiaiDoanTinh = eGiaiDoanTinh.DuToan Then
				shPTVT.Cells(Dong + 1, CotBuLuong).Value = HsBuLuong
			Else
				shPTVT.Cells(Dong + 1, CotBuLuong).Value = HM.HsBuLuongThoLaiMay
			End If
		Else
			shPTVT.Cells(Dong, CotLuongGoc).Formula = cUtilities.ThemVND("Lương thợ lái máy", False)
			shPTVT.Cells(Dong + 1, CotLuongGoc).Value = "Gốc"
			shPTVT.Cells(Dong + 1, CotLuongHT).Value = "Hiện tại"
			shPTVT.Cells(Dong + 1, CotBuLuong).CellType = TextCellType
			shPTVT.Cells(Dong + 1, CotBuLuong).Value = "Bù lương"
		End If
		shPTVT.Cells(Dong, CotDgGoc).Formula = cUtilities.ThemVND("Đơn giá máy gốc", True)
		shPTVT.Cells(Dong, CotTienGoc).Formula = cUtilities.ThemVND("Tiền máy gốc", True)
		shPTVT.Cells(Dong, CotBu1Ca).Formula = cUtilities.ThemVND("Bù 1 ca", True)
		shPTVT.Cells(Dong, CotTongChenh).Formula = cUtilities.ThemVND("Tổng bù", True)
		shPTVT.Cells(Dong, CotDgHT).Formula = cUtilities.ThemVND("Đơn giá máy HT", True)
		shPTVT.Cells(Dong, CotTienHT).Formula = cUtilities.ThemVND("Tiền máy HT", True)
		shPTVT.Cells(Dong, CotKmay).Value = "Hệ số K máy"
		shPTVT.Cells(Dong, CotMayKhac).Formula = cUtilities.ThemVND("Máy khác", True)
	ElseIf STT > 0 Then
		Dim DongDauTieuDe As Integer = DongTieuDe(0) + 1
		If DongDauTieuDe > 0 Then
			Dim DongCuoiTieuDe As String = DongDauTieuDe.ToString()
			Dim DongCuoiTieuDeDuoi As String = (DongDauTieuDe + 1).ToString
			Dim ColumnLabel As String
			For I = CotSTT To CotCuoi
				ColumnLabel = shPTVT.Columns(I).Label
				shPTVT.Cells(Dong, I).Formula = ColumnLabel & DongCuoiTieuDe
				Dim CellE As Cell = shPTVT.Cells(Dong + 1, I)
				If I <> CotBuLuong Then
					CellE.Formula = ColumnLabel & DongCuoiTieuDeDuoi
				ElseIf BuPhanTramLuong Then

					' In percent mode during DuToan, later items link to item 0's percent. In
					' other stages each item keeps its own stored percent.
					If GiaiDoanTinh = eGiaiDoanTinh.DuToan Then
						CellE.Formula = ColumnLabel & DongCuoiTieuDeDuoi
					Else
						CellE.Value = HM.HsBuLuongThoLaiMay
					End If

				Else
					CellE.CellType = TextCellType : CellE.Formula = ColumnLabel & DongCuoiTieuDeDuoi
				End If
			Next
		End If
	End If
	shPTVT.Rows(Dong).Height = IIf(BuPhanTramLuong, 55, 40)
	shPTVT.Rows(Dong + 1).Height = 55
	Dim CellC1 As Cell = shPTVT.Cells(Dong, CotSTT, Dong + SoDongTieuDe - 1, CotCuoi)
	CellC1.BackColor = System.Drawing.Color.WhiteSmoke
	CellC1.Font = FontTieuDeBang
	CellC1.HorizontalAlignment = CellHorizontalAlignment.Center
	CellC1.VerticalAlignment = CellVerticalAlignment.Center
	CellC1.CellType = GeneralCellType
	' Recorded after writing. Later items and the body use this row to find the percent cell and
	' the data start.
	DongTieuDe(STT) = Dong
	Dong += SoDongTieuDe
	CellC1 = Nothing
End Function

'Tinh bu gia Nhien lieu va Luong tho cua 1 Hang muc
Private Function TinhBuGiaNhienLieuLuong1HangMuc(ByRef HM As cHangMuc, ByRef Dong As Integer) As Integer
	Dim IsVoiceHangMuc As Boolean = False
	Dim DuLieuCongTac As cCongTac
	Dim CongThuc1CongTac, CongThuc2CongTac, CongThucNhom, CongThuc1NC, CongThuc2NC As String
	Dim WordCongThuc As String
	Dim KyHieu As String
	Dim vt, DongBoDauNC, DongBoCuoiNC, DongDmMayKhac As Integer
	Dim DongNL() As Integer
	Dim DuLieuCongTacForFix As cHaoPhiDinhMuc
	Dim I As Short
	Dim I0 As Integer
	Dim ICongTac As Integer
	Dim Rng As Short
	Dim Rng2 As Short
	Dim STTNL As Integer
	Dim DuLieuHaoPhi As cHaoPhiDinhMuc
	Dim DuLieuHangMucCu As cHaoPhiDinhMuc
	Dim MayThiCong As cMayThiCong
	Dim NhienLieu As DtEngine.cNhienLieu
	Dim Rs As DataTable
	Dim Dr1 As DataRow
	Dim CellC1 As Cell
	Dim FormulaPreFix, FormulaPreFixGia, FormulaPreFixNL As String
	Dim CauLenh, TenBangNLM As String
	Dim STTFix As Short
	Dim TheoGio As Boolean
	Dim ThoMay() As KieuThoMay
	Dim TongThoMay As Short
	Dim CongThucBuCaMay As String
	Dim ViTriNC As Short
	Dim BuNLVaoBu1Ca, BuLuongVaoBu1Ca, BuNLVaoKMay, BuLuongVaoKMay As Boolean
	Dim NcHang As Short

	Dim STT As Short = HM.STT
	' Items share the first fuel-location record when TongNhienLieuHM is 0.
	Dim STT1_9 As Short = IIf(TongNhienLieuHM = 0, 0, STT)
	Dim Check8 As Boolean = Not chkHienCongTac.Checked 'K Hien Cong tac, An Cong tac

	' An item with no machines still reserves five blank rows and records its end rows, so later
	' items and the formatting steps have valid indexes.
	If HM.TongMay < 0 Then
		Dong += 5
		cUtilities.ThemDong(shPTVT, Dong)
		DongCuoiHM(STT) = Dong
		DongCuoiChinhHM(STT) = Dong
		DongCuoi = Dong
		Dong += 1
	Else
		FormulaPreFix = "'" & shTienLuongName & "'!"
		FormulaPreFixGia = "'" & shGiaThangName & "'!"
		FormulaPreFixNL = "'" & shHPVTName & "'!"

		Dim KieuLv As Short = LuatTinhMay
		' Picks the fuel-norm table that matches the machine rule. The code expects at least one
		' matching row.
		CauLenh = String.Concat("Select Top 1 TenBangNhienLieu From LuatTinhMay Where STT = ", KieuLv.ToString)
		Rs = cDataProcess.CreateMoveAbleTable(CauLenh, Nothing, CnNLMay, False)
		Dr1 = Rs.Rows(0)
		TenBangNLM = Dr1("TenBangNhienLieu").ToString.Trim

		BuNLVaoBu1Ca = chkBuNLVaoBu1Ca.Checked
		BuLuongVaoBu1Ca = chkBuLuongVaoBu1Ca.Checked
		BuNLVaoKMay = chkBuNLVaoKmay.Checked
		BuLuongVaoKMay = chkBuLuongVaoKmay.Checked

		' vt marks the first data row for the totals. Dong steps back one because each new machine
		' row increments it before writing.
		vt = Dong
		Dong -= 1
		' One-based reference to the percent cell (second header row, wage-difference column). For
		' example, a header at zero-based row 10 gives "U12".
		CongThucBuCaMay = "U" & (DongTieuDe(STT) + 2).ToString
		For I = 0 To TongNL
			CongThucTongKLNL(I) = String.Empty
		Next
		If TongNL > -1 Then ReDim DongNL(TongNL)
		TongThoMay = -1
		STTFix = 0
		' A machine with the same code, name and unit as an earlier one reuses that row and is
		' skipped. Each distinct machine is drawn once, and its work rows gather usage from every
		' matching work item.
		For I = 0 To HM.TongMay
			DuLieuHaoPhi = HM.Mays(I)
			For I0 = I - 1 To 0 Step -1
				DuLieuHangMucCu = HM.Mays(I0)
				If DuLieuHaoPhi.CungMaTenDonVi(DuLieuHangMucCu) Then
					DuLieuHaoPhi.DongBuNL = DuLieuHangMucCu.DongBuNL
					GoTo Tiep
				End If
			Next
			STTFix = STTFix + 1
			Dong += 1
			DuLieuHaoPhi.DongBuNL = Dong
			DongBoDauNC = Dong : DongBoCuoiNC = Dong
			MayThiCong = DuLieuHaoPhi.MayThiCong(HM, TenBangNLM)
			WordCongThuc = String.Empty
			' The first fuel shares the machine row. Each further fuel starts a new row after the
			' previous fuel's work rows, and DongBoCuoiNC tracks the current fuel row.
			For Rng = 0 To MayThiCong.TongNhienLieu
				NhienLieu = MayThiCong.NhienLieus(Rng)
				If Rng > 0 Then Dong += 1
				DongBoCuoiNC = Dong
				cUtilities.ThemDong(shPTVT, Dong)
				' Codes 1 to TongNL + 1 map to fuel position MaSo - 1. Any other code is shown in
				' red and gets no price, coefficient or summary links.
				If NhienLieu.MaSo > 0 AndAlso NhienLieu.MaSo <= TongNL + 1 Then
					ViTriNC = NhienLieu.MaSo - 1
				Else
					ViTriNC = -1
					shPTVT.Cells(Dong, CotSTT, Dong, CotBuLuong).ForeColor = Color.Red
				End If
				KyHieu = (Dong + 1).ToString
				shPTVT.Cells(Dong, CotSTT, Dong, CotCuoi).Font = FontCaMay
				' The machine row holds the base unit price V and the base amount H*V. The current
				' unit price Z is V plus R and/or U, depending on the two K-ratio check boxes, and
				' the current amount is H*Z.
				If Rng = 0 Then
					shPTVT.Cells(DongBoDauNC, CotSTT).Value = STTFix
					shPTVT.Cells(DongBoDauNC, CotMa).Value = DuLieuHaoPhi.MaSo
					shPTVT.Cells(DongBoDauNC, CotTen).Value = DuLieuHaoPhi.TenVatTu
					shPTVT.Cells(DongBoDauNC, CotDonVi).Value = DuLieuHaoPhi.DonVi
					TheoGio = TinhTheoGio(DuLieuHaoPhi.DonVi)
					shPTVT.Cells(DongBoDauNC, CotDgGoc).Value = DuLieuHaoPhi.DgGoc
					shPTVT.Cells(DongBoDauNC, CotTienGoc).Formula = "H" & KyHieu & "*V" & KyHieu

					CongThuc1CongTac = "V" & KyHieu
					If BuNLVaoKMay Then CongThuc1CongTac &= "+R" & KyHieu
					If BuLuongVaoKMay Then CongThuc1CongTac &= "+U" & KyHieu
					shPTVT.Cells(DongBoDauNC, CotDgHT).Formula = CongThuc1CongTac
					shPTVT.Cells(DongBoDauNC, CotTienHT).Formula = "H" & KyHieu & "*Z" & KyHieu
				End If

				If ViTriNC > -1 Then
					With NhienLieuHM(STT1_9)
						shPTVT.Cells(Dong, CotLoaiNL).Formula = .TenSheetDauVao & .CotTenNL & (.DongGiaNL(ViTriNC) + 1).ToString
					End With
				End If
				shPTVT.Cells(Dong, CotDinhMucNL).Value = Math.Round(NhienLieu.DinhMuc, LamTronHPDM, MidpointRounding.AwayFromZero)
				For ICongTac = 0 To HM.TongCongTac
					DuLieuCongTac = HM.CongTacs(ICongTac)
					' A grouped work item multiplies its quantity by the group quantity.
					' CongThuc2CongTac tests the group cell for zero, so a zero group falls back
					' to the plain quantity.
					If DuLieuCongTac.Nhom Is Nothing = False Then
						CongThucNhom = FormulaPreFix & TenCotKLCT & (DuLieuCongTac.Nhom.BD + 1).ToString
						CongThuc2CongTac = CongThucNhom & "=0"
					End If
					For Rng2 = 0 To DuLieuCongTac.TongHaoPhiMay
						DuLieuCongTacForFix = DuLieuCongTac.HaoPhiMays(Rng2)
						' Each matching work-item row gets a hidden marker, its code, name and
						' unit from the wage sheet, a coefficient E, a quantity F and a norm G. It
						' also gets shift count H = E*F*G and fuel quantity N = H times the fuel
						' norm M, divided by 8 for hourly units.
						If DuLieuHaoPhi.CungMaTenDonVi(DuLieuCongTacForFix) Then
							Dong += 1
							cUtilities.ThemDong(shPTVT, Dong)
							KyHieu = (DuLieuCongTac.BatDau + 1).ToString
							DuLieuCongTacForFix.DongBuNL = DuLieuHaoPhi.DongBuNL

							shPTVT.Cells(Dong, CotCongTac).Value = CByte(1)
							If Check8 Then shPTVT.Rows(Dong).Visible = False

							shPTVT.Cells(Dong, CotMa).Formula = FormulaPreFix & TenCotMaCT & KyHieu
							shPTVT.Cells(Dong, CotTen).Formula = FormulaPreFix & TenCotTenCT & KyHieu
							shPTVT.Cells(Dong, CotDonVi).Formula = FormulaPreFix & TenCotDonViCT & KyHieu

							shPTVT.Cells(Dong, CotHeSoMay).Formula = FormulaPreFixGia & CotHsGiaThangText & (DuLieuCongTacForFix.DongTB + 1).ToString

							CongThuc1NC = FormulaPreFix & TenCotKLCT & KyHieu

							If DuLieuCongTac.Nhom Is Nothing OrElse NhanKLNhom = False Then
								CongThuc1CongTac = CongThuc1NC
							Else
								CongThuc2NC = CongThucNhom & "*" & CongThuc1NC
								' For example, a group quantity of 3 and a quantity of 2 give 6,
								' while a group quantity of 0 gives 2.
								CongThuc1CongTac = "If(" & CongThuc2CongTac & "," & CongThuc1NC & "," & CongThuc2NC & ")"
							End If
							shPTVT.Cells(Dong, CotKL).Formula = "Round(" & CongThuc1CongTac & "," & LamTronKhoiLuong & ")"

							shPTVT.Cells(Dong, CotDM).Formula = FormulaPreFixNL & CotDmMayText & (DuLieuCongTacForFix.DongDinhMuc + 1).ToString

							KyHieu = (Dong + 1).ToString
							shPTVT.Cells(Dong, CotTongKL).Formula = "Round(E" & KyHieu & "*F" & KyHieu & "*G" & KyHieu & "," & LamTronKhoiLuong & ")"

							CongThuc1CongTac = "H" & KyHieu & "*M" & (DongBoCuoiNC + 1).ToString
							If TheoGio Then CongThuc1CongTac &= "/8"

							shPTVT.Cells(Dong, CotKhoiLuongNL).Formula = "Round(" & CongThuc1CongTac & "," & LamTronKhoiLuong & ")"

							' When the work item has an other-machines entry, AC = H times this
							' machine's per-shift difference X times that norm / 100. The flag
							' then adds an other-machines row after the loop.
							DongDmMayKhac = DongDinhMucMayKhac(DuLieuCongTac)
							If DongDmMayKhac > -1 Then
								IsVoiceHangMuc = True
								shPTVT.Cells(Dong, CotMayKhac).Formula = "Round(H" & KyHieu & "*X" & (DongBoDauNC + 1).ToString & "*" & FormulaPreFixNL & CotDmMayText & (DongDmMayKhac + 1).ToString & "/100," & LamTronThanhTien & ")"
							End If
						End If
					Next
				Next
				' For the first fuel, the machine row's H sums the H cells of the work rows below
				' it. Every fuel row's N sums its own work rows. For example, with a fuel at
				' zero-based row 20, the range starts at H22.
				If Rng = 0 Then shPTVT.Cells(DongBoCuoiNC, CotTongKL).Formula = "Round(Sum(H" & (DongBoCuoiNC + 2).ToString & ":H" & KyHieu & ")," & LamTronKhoiLuong & ")"
				shPTVT.Cells(DongBoCuoiNC, CotKhoiLuongNL).Formula = "Round(Sum(N" & (DongBoCuoiNC + 2).ToString & ":N" & KyHieu & ")," & LamTronKhoiLuong & ")"
				KyHieu = (DongBoCuoiNC + 1).ToString
				If ViTriNC > -1 Then
					' Adds this fuel row to the item's total quantity formula for that fuel. It
					' also remembers the row so the summary can link to its prices.
					CongThucTongKLNL(ViTriNC) = CongThucTongKLNL(ViTriNC) & "+N" & KyHieu
					DongNL(ViTriNC) = DongBoCuoiNC
				End If
				If ViTriNC > -1 Then
					With NhienLieuHM(STT1_9)
						shPTVT.Cells(DongBoCuoiNC, CotHeSo).Formula = .TenSheetDauVao & .CotGiaTri & (.DongHeSoNL(ViTriNC) + 1).ToString
					End With
				End If

				shPTVT.Cells(DongBoCuoiNC, CotGiaGocNL).Value = Math.Round(NhienLieu.DonGiaGoc, LamTronGia, MidpointRounding.AwayFromZero)
				If ViTriNC > -1 Then
					With NhienLieuHM(STT1_9)
						shPTVT.Cells(DongBoCuoiNC, CotGiaHTNL).Formula = .TenSheetDauVao & .CotGiaTri & (.DongGiaNL(ViTriNC) + 1).ToString
					End With
				End If

				' Fuel difference per shift = norm M times (current price P minus base price O),
				' times coefficient Q when that option is on, and divided by 8 for hourly units.
				' For example, 10 × (22,000 − 20,000) = 20,000, or 2,500 when hourly.
				If BuNLPhu = False Then
					CongThuc1CongTac = "M" & KyHieu & "*(P" & KyHieu & "-O" & KyHieu & ")"
				Else
					CongThuc1CongTac = "M" & KyHieu & "*(P" & KyHieu & "-O" & KyHieu & ")*Q" & KyHieu
				End If
				If TheoGio Then CongThuc1CongTac &= "/8"
				shPTVT.Cells(DongBoCuoiNC, CotBuNL).Formula = "Round(" & CongThuc1CongTac & "," & LamTronThanhTien & ")"

				If Rng = 0 Then
					If BuLuongVaoBu1Ca Then
						If TinhLuongGoc = False Then
							If TheoGio = False Then
								shPTVT.Cells(DongBoDauNC, CotLuongGoc).Value = Math.Round(MayThiCong.LuongThoLai, LamTronGia, MidpointRounding.AwayFromZero)
							Else
								' The decimal comma is replaced by a point because the value is
								' written as formula text, not as a number.
								CongThuc1CongTac = Math.Round(MayThiCong.LuongThoLai, LamTronGia, MidpointRounding.AwayFromZero).ToString.Replace(",", ".") & "/8"
								shPTVT.Cells(DongBoDauNC, CotLuongGoc).Formula = CongThuc1CongTac
							End If
						End If

						' TinhLuongTho writes operator rows below the machine and ends by setting
						' U = T − S on the machine row. The percent-mode formula that follows
						' overwrites that U.
						If CoTinhLuong Then KQ = TinhLuongTho(DongBoDauNC, Dong, MayThiCong.MaChuan, STT, ThoMay, TongThoMay, TheoGio, "/8")

						If BuPhanTramLuong Then
							KyHieu = (DongBoDauNC + 1).ToString
							shPTVT.Cells(DongBoDauNC, CotBuLuong).Formula = "Round(" & CongThucBuCaMay & "*S" & KyHieu & "," & LamTronThanhTien & ")"
						End If
					End If
				End If 'If Rng = 0 Then

				If BuNLVaoBu1Ca Then WordCongThuc &= "+R" & (DongBoCuoiNC + 1).ToString
			Next
			' X joins the R cells of all fuel rows and the machine's U. For example, two fuels on
			' one-based rows 21 and 22 give "R21+R22+U21".
			If WordCongThuc <> String.Empty Then
				WordCongThuc = WordCongThuc.Substring(1)
				If BuLuongVaoBu1Ca Then WordCongThuc &= "+"
			End If
			If BuLuongVaoBu1Ca Then WordCongThuc &= "U" & (DongBoDauNC + 1).ToString

			shPTVT.Cells(DongBoDauNC, CotBu1Ca).Formula = "Round(" & WordCongThuc & "," & LamTronThanhTien & ")"
			' Total difference for the machine = shift count H times per-shift difference X.
			shPTVT.Cells(DongBoDauNC, CotTongChenh).Formula = "Round(H" & (DongBoDauNC + 1).ToString & "*X" & (DongBoDauNC + 1).ToString & "," & LamTronThanhTien & ")"
Tiep:
		Next
		If IsVoiceHangMuc Then
			STTFix += 1
			Dong += 1
			DongMayKhac(STT) = Dong
			shPTVT.Cells(Dong, CotSTT).Value = STTFix
			shPTVT.Cells(Dong, CotMa).Value = MaMayKhac
			shPTVT.Cells(Dong, CotTen).Value = "Máy khác"
			' Sums every AC cell from the first data row through the row above this one.
			shPTVT.Cells(Dong, CotTongChenh).Formula = "Round(Sum(" & shPTVT.Columns(CotMayKhac).Label & (vt + 1).ToString & ":" & shPTVT.Columns(CotMayKhac).Label & Dong.ToString & ")," & LamTronThanhTien & ")"
		End If

		Dong += 1
		shPTVT.Cells(Dong, CotSTT, Dong, CotCuoi).Font = FontTongCong
		shPTVT.Cells(Dong, CotTen).HorizontalAlignment = CellHorizontalAlignment.Center
		shPTVT.Cells(Dong, CotTen, Dong, CotCuoi).ForeColor = MauTongCong
		shPTVT.Cells(Dong, CotTen).Value = "TỔNG CỘNG"
		' Totals are taken over the whole data range, including fuel, work and operator rows that
		' have no values in those columns.
		shPTVT.Cells(Dong, CotTongChenh).Formula = "Round(Sum(Y" & (vt + 1) & ":Y" & Dong & ")," & LamTronTongTien & ")"
		shPTVT.Cells(Dong, CotTienGoc).Formula = "Round(Sum(W" & (vt + 1) & ":W" & Dong & ")," & LamTronTongTien & ")"

		shPTVT.Cells(Dong, CotTienHT).Formula = "Round(Sum(" & shPTVT.Columns(CotTienHT).Label & (vt + 1) & ":" & shPTVT.Columns(CotTienHT).Label & Dong & ")," & LamTronTongTien & ")"
		' The K cell at the first data row is merged down to the row just above the totals,
		' leaving the totals row's own K cell free.
		shPTVT.Cells(vt, CotKmay).RowSpan = Dong - vt
		' K = current total / base total. For example, Z 1,100,000 / W 1,000,000 gives 1.1.
		' CapNhatHeSoKMay reads this cell back.
		shPTVT.Cells(Dong, CotKmay).Formula = "Round(" & shPTVT.Columns(CotTienHT).Label & (Dong + 1).ToString & "/W" & (Dong + 1).ToString & "," & LamTronHeSo & ")"

		DongCuoiChinhHM(STT) = Dong
		Dong += 1
		' The summary tables are placed from column 8 with merged spans of 2, 2, 3 and 2 columns,
		' ending at column 17.
		NcHang = 8
		shPTVT.Cells(Dong, CotTen).HorizontalAlignment = CellHorizontalAlignment.Center
		CellC1 = shPTVT.Cells(Dong, CotTen)
		CellC1.ColumnSpan = NcHang + 7 - CotTen + 2
		CellC1.Value = "BẢNG TỔNG HỢP NHIÊN LIỆU"

		Dong += 1
		shPTVT.Cells(Dong, CotMa, Dong, NcHang + 7).HorizontalAlignment = CellHorizontalAlignment.Center
		shPTVT.Cells(Dong, CotMa).Value = "STT"
		shPTVT.Cells(Dong, CotTen).Value = "Tên nhiên liệu"
		CellC1 = shPTVT.Cells(Dong, CotDonVi) : CellC1.ColumnSpan = 2 : CellC1.Value = "Đơn vị"
		shPTVT.Cells(Dong, CotTongKL).Value = "KL"
		CellC1 = shPTVT.Cells(Dong, NcHang) : CellC1.ColumnSpan = 2 : CellC1.Value = "Giá gốc"
		CellC1 = shPTVT.Cells(Dong, NcHang + 2) : CellC1.ColumnSpan = 2 : CellC1.Value = "Giá HT"
		CellC1 = shPTVT.Cells(Dong, NcHang + 4) : CellC1.ColumnSpan = 3 : CellC1.Value = "Tiền gốc"
		CellC1 = shPTVT.Cells(Dong, NcHang + 7) : CellC1.ColumnSpan = 2 : CellC1.Value = "Tiền HT"
		vt = -1
		STTNL = 0

		' Lists only fuels used in this item. Quantities come from the accumulated formula with
		' its leading '+' removed, and prices link to the last row where that fuel appeared.
		For I = 0 To TongNL
			If CongThucTongKLNL(I) <> String.Empty Then
				STTNL += 1
				Dong += 1
				If vt = -1 Then vt = Dong
				shPTVT.Cells(Dong, CotMa).HorizontalAlignment = CellHorizontalAlignment.Center
				shPTVT.Cells(Dong, CotDonVi).HorizontalAlignment = CellHorizontalAlignment.Center
				shPTVT.Cells(Dong, CotMa).Value = STTNL
				shPTVT.Cells(Dong, CotTen).Value = CongTrinh.CSDL.NhienLieus(I).Ten
				CellC1 = shPTVT.Cells(Dong, CotDonVi) : CellC1.ColumnSpan = 2 : CellC1.Value = CongTrinh.CSDL.NhienLieus(I).DonVi
				shPTVT.Cells(Dong, CotTongKL).CellType = NcTKL
				shPTVT.Cells(Dong, CotTongKL).Formula = "Round(" & CongThucTongKLNL(I).Substring(1) & ",0)"
				shPTVT.Cells(Dong, NcHang, Dong, NcHang + 2).CellType = NcGia
				CellC1 = shPTVT.Cells(Dong, NcHang) : CellC1.ColumnSpan = 2
				CellC1.Formula = shPTVT.Columns(CotGiaGocNL).Label & (DongNL(I) + 1)
				CellC1 = shPTVT.Cells(Dong, NcHang + 2) : CellC1.ColumnSpan = 2
				CellC1.Formula = shPTVT.Columns(CotGiaHTNL).Label & (DongNL(I) + 1)
				shPTVT.Cells(Dong, NcHang + 4, Dong, NcHang + 7).CellType = NcTien
				CellC1 = shPTVT.Cells(Dong, NcHang + 4) : CellC1.ColumnSpan = 3
				CellC1.Formula = "Round(" & shPTVT.Columns(CotTongKL).Label & (Dong + 1) & "*" & shPTVT.Columns(NcHang).Label & (Dong + 1) & ",0)"
				CellC1 = shPTVT.Cells(Dong, NcHang + 7) : CellC1.ColumnSpan = 2
				CellC1.Formula = "Round(" & shPTVT.Columns(CotTongKL).Label & (Dong + 1) & "*" & shPTVT.Columns(NcHang + 2).Label & (Dong + 1) & ",0)"
			End If
		Next
		If vt > -1 Then
			Dong += 1
			CellC1 = shPTVT.Cells(Dong, CotTen)
			CellC1.HorizontalAlignment = CellHorizontalAlignment.Center
			CellC1.Value = "TỔNG CỘNG"
			CellC1 = shPTVT.Cells(Dong, CotDonVi) : CellC1.ColumnSpan = NcHang + 1 - CotTen + 2
			CellC1 = shPTVT.Cells(Dong, NcHang + 4, Dong, NcHang + 7)
			CellC1.CellType = NcTongTien
			CellC1.Font = FontTongCong
			CellC1 = shPTVT.Cells(Dong, NcHang + 4) : CellC1.ColumnSpan = 3
			CellC1.Formula = "Round(Sum(" & shPTVT.Columns(NcHang + 4).Label & (vt + 1).ToString & ":" & shPTVT.Columns(NcHang + 4).Label & Dong.ToString & "),0)"
			CellC1 = shPTVT.Cells(Dong, NcHang + 7) : CellC1.ColumnSpan = 2
			CellC1.Formula = "Round(Sum(" & shPTVT.Columns(NcHang + 7).Label & (vt + 1).ToString & ":" & shPTVT.Columns(NcHang + 7).Label & Dong.ToString & "),0)"
		End If

		' Appears only when TinhLuongTho registered at least one operator. In percent mode the
		' current wage is (1 + percent) × base; for example, 300,000 with 0.5 gives 450,000.
		If TongThoMay > -1 Then
			Dong += 1
			shPTVT.Cells(Dong, CotTen).HorizontalAlignment = CellHorizontalAlignment.Center
			CellC1 = shPTVT.Cells(Dong, CotTen) : CellC1.ColumnSpan = NcHang + 7 - CotTen + 2 : CellC1.Value = "BẢNG TỔNG HỢP THỢ MÁY"
			Dong += 1
			shPTVT.Cells(Dong, CotMa, Dong, NcHang + 7).HorizontalAlignment = CellHorizontalAlignment.Center
			shPTVT.Cells(Dong, CotMa).Value = "STT"
			shPTVT.Cells(Dong, CotTen).Value = "Tên thợ máy"
			CellC1 = shPTVT.Cells(Dong, CotDonVi) : CellC1.ColumnSpan = 2 : CellC1.Value = "Đơn vị"
			shPTVT.Cells(Dong, CotTongKL).Value = "Số ca"
			CellC1 = shPTVT.Cells(Dong, NcHang) : CellC1.ColumnSpan = 2 : CellC1.Value = "Lương gốc"
			CellC1 = shPTVT.Cells(Dong, NcHang + 2) : CellC1.ColumnSpan = 2 : CellC1.Value = "Lương HT"
			CellC1 = shPTVT.Cells(Dong, NcHang + 4) : CellC1.ColumnSpan = 3 : CellC1.Value = "Tiền gốc"
			CellC1 = shPTVT.Cells(Dong, NcHang + 7) : CellC1.ColumnSpan = 2 : CellC1.Value = "Tiền HT"
			STTNL = 0
			vt = Dong + 1
			For I = 0 To TongThoMay
				STTNL += 1
				Dong += 1
				shPTVT.Cells(Dong, CotMa).HorizontalAlignment = CellHorizontalAlignment.Center
				shPTVT.Cells(Dong, CotDonVi).HorizontalAlignment = CellHorizontalAlignment.Center
				shPTVT.Cells(Dong, CotMa).Value = STTNL
				shPTVT.Cells(Dong, CotTen).Value = ThoMay(I).Ten
				CellC1 = shPTVT.Cells(Dong, CotDonVi) : CellC1.ColumnSpan = 2 : CellC1.Value = "ca"
				shPTVT.Cells(Dong, CotTongKL).CellType = NcTKL
				shPTVT.Cells(Dong, CotTongKL).Formula = "Round(" & ThoMay(I).CongThuc.Substring(1) & ",0)"
				shPTVT.Cells(Dong, NcHang, Dong, NcHang + 2).CellType = NcGia
				CellC1 = shPTVT.Cells(Dong, NcHang) : CellC1.ColumnSpan = 2
				CellC1.Formula = shPTVT.Columns(CotLuongGoc).Label & (ThoMay(I).Dong + 1)
				CellC1 = shPTVT.Cells(Dong, NcHang + 2) : CellC1.ColumnSpan = 2
				If BuPhanTramLuong Then
					CellC1.Formula = "Round((1+" & CongThucBuCaMay & ")*" & shPTVT.Columns(NcHang).Label & (Dong + 1).ToString & "," & LamTronGia.ToString & ")"
				Else
					CellC1.Formula = shPTVT.Columns(CotLuongHT).Label & (ThoMay(I).Dong + 1).ToString
				End If
				shPTVT.Cells(Dong, NcHang + 4, Dong, NcHang + 7).CellType = NcTien
				CellC1 = shPTVT.Cells(Dong, NcHang + 4) : CellC1.ColumnSpan = 3
				CellC1.Formula = "Round(" & shPTVT.Columns(CotTongKL).Label & (Dong + 1) & "*" & shPTVT.Columns(NcHang).Label & (Dong + 1) & ",0)"
				CellC1 = shPTVT.Cells(Dong, NcHang + 7) : CellC1.ColumnSpan = 2
				CellC1.Formula = "Round(" & shPTVT.Columns(CotTongKL).Label & (Dong + 1) & "*" & shPTVT.Columns(NcHang + 2).Label & (Dong + 1) & ",0)"
			Next
			Dong += 1
			CellC1 = shPTVT.Cells(Dong, CotTen)
			CellC1.HorizontalAlignment = CellHorizontalAlignment.Center
			CellC1.Value = "TỔNG CỘNG"
			CellC1 = shPTVT.Cells(Dong, CotDonVi) : CellC1.ColumnSpan = NcHang + 1 - CotTen + 2
			CellC1 = shPTVT.Cells(Dong, NcHang + 4, Dong, NcHang + 7)
			CellC1.CellType = NcTongTien
			CellC1.Font = FontTongCong
			CellC1 = shPTVT.Cells(Dong, NcHang + 4) : CellC1.ColumnSpan = 3
			CellC1.Formula = "Round(Sum(" & shPTVT.Columns(NcHang + 4).Label & (vt + 1).ToString & ":" & shPTVT.Columns(NcHang + 4).Label & Dong.ToString & "),0)"
			CellC1 = shPTVT.Cells(Dong, NcHang + 7) : CellC1.ColumnSpan = 2
			CellC1.Formula = "Round(Sum(" & shPTVT.Columns(NcHang + 7).Label & (vt + 1).ToString & ":" & shPTVT.Columns(NcHang + 7).Label & Dong.ToString & "),0)"
		End If

		' The item's final row, used for borders and row heights. One extra row is inserted as a
		' gap before the next item.
		DongCuoiHM(STT) = Dong
		DongCuoi = Dong
		Dong += 1
		cUtilities.ThemDong(shPTVT, Dong)

		DongNL = Nothing
		CongThucBuCaMay = Nothing
		WordCongThuc = Nothing
		KyHieu = Nothing
		CongThucNhom = Nothing
		CongThuc1CongTac = Nothing
		CongThuc1NC = Nothing
		CongThuc2NC = Nothing
		CongThuc2CongTac = Nothing
		TenBangNLM = Nothing
		FormulaPreFix = Nothing
		FormulaPreFixNL = Nothing
		CauLenh = Nothing
		DuLieuCongTacForFix = Nothing
		ThoMay = Nothing
		NhienLieu = Nothing
		MayThiCong = Nothing
		DuLieuHaoPhi = Nothing
		DuLieuHangMucCu = Nothing
		DuLieuCongTac = Nothing
		CellC1 = Nothing
		Dr1 = Nothing
		Rs = Nothing
	End If
End Function

''' <summary>
''' Draws header borders over the two header rows and content borders from the data start through
''' the item's last row. The function returns the default 0.
''' </summary>
Private Function KeLuoi1HangMuc(ByRef SttHm As Short) As Integer
	Dim VtDf As cVungDinhDang
	VtDf = New cVungDinhDang

	VtDf.DongDau = DongTieuDe(SttHm)
	VtDf.DongCuoi = VtDf.DongDau + SoDongTieuDe - 1
	VtDf.CotDau = CotSTT
	VtDf.CotCuoi = CotCuoi
	KQ = VtDf.KeLuoiTieuDe(shPTVT)

	VtDf.DongDau = DongTieuDe(SttHm) + 2
	VtDf.DongCuoi = DongCuoiHM(SttHm)
	KQ = VtDf.KeLuoiNoiDung(shPTVT)
	VtDf = Nothing
End Function

''' <summary>
''' Applies number formats from the data start to the main totals row, then stronger total formats
''' on that row. The summary tables below keep the types set when they were written.
''' </summary>
Private Function DinhDang1HangMuc(ByRef SttHm As Short) As Integer
	Dim vt, DongChinhCuoi As Integer

	vt = DongTieuDe(SttHm) + 2
	DongChinhCuoi = DongCuoiChinhHM(SttHm)

	shPTVT.Cells(vt, CotSTT, DongChinhCuoi, CotSTT).HorizontalAlignment = CellHorizontalAlignment.Center

	shPTVT.Cells(vt, CotMa, DongChinhCuoi, CotMa).HorizontalAlignment = CellHorizontalAlignment.Center
	shPTVT.Cells(vt, CotDonVi, DongChinhCuoi, CotDonVi).HorizontalAlignment = CellHorizontalAlignment.Center
	shPTVT.Cells(vt, CotHeSoMay, DongChinhCuoi, CotHeSoMay).HorizontalAlignment = CellHorizontalAlignment.Center
	shPTVT.Cells(vt, CotKL, DongChinhCuoi, CotKL).CellType = NcKL
	shPTVT.Cells(vt, CotDM, DongChinhCuoi, CotDM).CellType = NcHPDM
	shPTVT.Cells(vt, CotTongKL, DongChinhCuoi, CotTongKL).CellType = NcKL
	shPTVT.Cells(vt, CotLuongBqGoc, DongChinhCuoi, CotLuongBqHT).CellType = NcTien
	shPTVT.Cells(vt, CotHsLuongBQ, DongChinhCuoi, CotHsLuongBQ).CellType = NcHeSo
	shPTVT.Cells(vt, CotDinhMucNL, DongChinhCuoi, CotDinhMucNL).CellType = NcHPDM
	shPTVT.Cells(vt, CotKhoiLuongNL, DongChinhCuoi, CotKhoiLuongNL).CellType = NcKL
	shPTVT.Cells(vt, CotHeSo, DongChinhCuoi, CotHeSo).CellType = NcHeSo
	shPTVT.Cells(vt, CotHeSo, DongChinhCuoi, CotHeSo).HorizontalAlignment = CellHorizontalAlignment.Center
	shPTVT.Cells(vt, CotHeSoMay, DongChinhCuoi, CotHeSoMay).CellType = NcHeSo
	shPTVT.Cells(vt, CotGiaGocNL, DongChinhCuoi, CotGiaGocNL).CellType = NcGia
	shPTVT.Cells(vt, CotGiaHTNL, DongChinhCuoi, CotGiaHTNL).CellType = NcGia
	shPTVT.Cells(vt, CotBuNL, DongChinhCuoi, CotBuNL).CellType = NcTien
	shPTVT.Cells(vt, CotLuongGoc, DongChinhCuoi, CotTongChenh).CellType = NcTien
	shPTVT.Cells(vt, CotMayKhac, DongChinhCuoi, CotMayKhac).CellType = NcTien

	shPTVT.Cells(DongChinhCuoi, CotKhoiLuongNL).CellType = NcTKL
	shPTVT.Cells(DongChinhCuoi, CotTienGoc).CellType = NcTongTien
	shPTVT.Cells(DongChinhCuoi, CotTongChenh, DongChinhCuoi, CotTienHT).CellType = NcTongTien
	shPTVT.Cells(DongChinhCuoi, CotKmay).CellType = NcHeSo
End Function

Private Function CoGianDong(ByRef SttHm As Short) As Integer
	cUtilities.TuDongGianDong(shPTVT, DongTieuDe(SttHm) + 2, DongCuoiHM(SttHm), CotTen, FontNoiDung, TextCellType)
End Function

''' <summary>
''' Changes only the print margin for the new option state (10/0.254 versus 22/0.254). Existing
''' formulas change only on the next rebuild.
''' </summary>
Private Sub chkBuNLPhu_Click(ByVal sender As Object, _
	ByVal e As System.EventArgs) Handles chkBuNLPhu.Click
	BuNLPhu = chkBuNLPhu.Checked
	shPTVT.PrintInfo.Margin.Left = IIf(BuNLPhu, 10 / 0.254, 22 / 0.254)
End Sub

''' <summary>
''' Builds a percent cell type with the caller's decimal places and the class's separators, limited
''' to ±999,999,999,999.
''' </summary>
Public Function TaoPercentCellType(ByRef DecimalPlaces As Short) As PercentCellType
	Dim ThaoTacCell As PercentCellType
	ThaoTacCell = New PercentCellType
	ThaoTacCell.DecimalPlaces = DecimalPlaces
	ThaoTacCell.DecimalSeparator = DecimalSeparator
	ThaoTacCell.Separator = Separator
	ThaoTacCell.WordWrap = True
	ThaoTacCell.LeadingZero = LeadingZero.Yes
	ThaoTacCell.FixedPoint = False
	ThaoTacCell.ShowSeparator = True
	ThaoTacCell.MaximumValue = 999999999999.0
	ThaoTacCell.MinimumValue = -999999999999.0
	Return ThaoTacCell
End Function

''' <summary>
''' Cuts the row count and then restores it, which drops the content of the cut rows but keeps the
''' sheet size. The cut keeps item 0's title and header rows when the wage settings are unchanged.
''' It keeps only three rows when they changed or when a full clear was requested. Nothing happens
''' before the first run.
''' </summary>
Public Sub XoaToanBoSheet()
	If DongTieuDe Is Nothing = False Then
		Dim RC As Integer = shPTVT.RowCount
		If CoTinhLuong <> TinhLuongPhu OrElse _
			LuatTinhLuongHT <> LuatTinhLuongPhu OrElse _
			XoaHetSheet Then
			shPTVT.RowCount = 3 'Dong tieu de
		Else
			shPTVT.RowCount = DongTieuDe(0) + 2
		End If
		shPTVT.RowCount = RC 'Trong Sheet con nhung Dong An, Can giu lai
	End If
	System.GC.Collect()
End Sub

''' <summary>
''' Returns 9999 when no file is given or it does not exist. Otherwise it shows the price dialog and
''' returns 0, with DaSua reporting whether the dialog changed anything.
''' </summary>
Public Shared Function NhapGiaNhienLieu(ByRef TenTepNL As String, ByRef CongTrinh As cCongTrinh, ByRef GiaiDoanTinh As eGiaiDoanTinh, ByRef SttGiaiDoanHT As Short, ByRef DaSua As Boolean) As Integer
	DaSua = False
	If TenTepNL Is Nothing OrElse TenTepNL = String.Empty OrElse IO.File.Exists(TenTepNL) = False Then Return 9999
	Dim frmNhapGiaNl As New frmGiaNL
	frmNhapGiaNl.TenTepNL = TenTepNL
	frmNhapGiaNl.GiaiDoanTinh = GiaiDoanTinh
	frmNhapGiaNl.CongTrinh = CongTrinh
	frmNhapGiaNl.SttHmHT = SttGiaiDoanHT
	frmNhapGiaNl.ShowDialog()
	DaSua = frmNhapGiaNl.DaSua
	frmNhapGiaNl.CongTrinh = Nothing
	frmNhapGiaNl = Nothing
End Function

''' <summary>
''' Shows the allowance dialog and returns 0, with DaSua reporting whether it changed anything.
''' </summary>
Public Shared Function NhapTyLePhuCap(ByRef DuongDan As String, ByRef CongTrinh As cCongTrinh, ByRef GiaiDoanTinh As eGiaiDoanTinh, ByRef SttGiaiDoanHT As Short, ByRef DaSua As Boolean) As Integer
	DaSua = False
	Dim frmhc As New frmPhuCap
	frmhc.GiaiDoanTinh = GiaiDoanTinh
	frmhc.CongTrinh = CongTrinh
	frmhc.SttHmHT = SttGiaiDoanHT
	frmhc.DuongDan = DuongDan
	frmhc.ShowDialog()
	DaSua = frmhc.DaSua
	frmhc.CongTrinh = Nothing
	frmhc = Nothing
End Function

'Tinh de dung chung cho bang luong Cu va Moi
Private Function TinhLuongTho(ByRef DongMay As Integer, ByRef Dong As Integer, ByRef MaChuan As String, ByRef SttHM As Short, ByRef ThoMay() As KieuThoMay, ByRef TongThoMay As Short, ByRef TheoGio As Boolean, ByRef Chia8 As String) As Integer
	Dim TinhLuongVaoMay As Boolean = CoTinhLuong
	Dim SelectedIndexLuongHT As Short = cbLuongHT.SelectedIndex
	Dim CachLaySoDaNgay As cPhuCap.eCachTinhNC = cPhuCap.eCachTinhNC.LuongToiThieuVung
	Dim LayLuongHTTheoMaNC As Boolean
	Dim TenBangNC As String
	Dim TenBangHeSo As String
	Dim TongPhuCap As Short
	Dim MucLuongHM As cMucLuong
	Dim CotNhom As String
	Dim NgayGoc As String
	Dim DsTong As String
	Dim NgayHT As String
	Dim CauLenh As String
	Dim DrThuong As OleDbDataReader
	Dim CongThucChiaGoc, CongThucChiaHT As String
	Dim SttNC As Short
	Dim LuongToanBo, LuongToanBoHT As String
	Dim vt, DsLuC As Integer
	Dim MaNC, MaNCHoa, NhomNC As String
	Dim FindChuoiLuong, IRng As Short
	Dim Them0, TinhHT As Boolean
	Dim Cthuc As String
	Dim CotLuong, SoCot As Byte
	Dim Rs As DataTable
	Dim Dr1 As DataRow
	Dim RqTho As Cell
	Dim StartDien, Dis As Boolean
	Dim PhuongPhap, Loai As String
	Dim ChiMuc As String
	Dim CongThucPhuCap As String
	Dim CongThuc1 As String

	' Current wages are looked up by operator code only for published tables under rules before
	' ThongTu15_2019.
	If LuatTinhLuongHT >= eLuatTinhLuong.ThongTu15_2019 OrElse TenBangLuongHT = String.Empty Then
		LayLuongHTTheoMaNC = False
	Else
		LayLuongHTTheoMaNC = True
	End If

	' Older rules are raised to ThongTu05_2016 under DinhMuc1134_2015. This changes the class
	' fields, so the change holds for the rest of the run.
	If LuatTinhMay = eLuatTinhMay.DinhMuc1134_2015 AndAlso SelectedIndexLuongHT >= 2 Then
		If LuatTinhLuongGoc <= eLuatTinhLuong.NghiDinh205_2004 Then LuatTinhLuongGoc = eLuatTinhLuong.ThongTu05_2016
		If LuatTinhLuongHT <= eLuatTinhLuong.NghiDinh205_2004 Then LuatTinhLuongHT = eLuatTinhLuong.ThongTu05_2016
	End If

	XacDinhTenBangLuongHeSoLuong(CnNLMay, TongLuatNCTrungUong, SelectedIndexLuongHT, LuatTinhLuongHT, LuatTinhMay, TenBangNC, TenBangHeSo)

	If TinhLuongVaoMay Then TongPhuCap = PhuCap(SttHM).TongPhuCap Else TongPhuCap = -1
	If TinhLuongVaoMay Then
		MucLuongHM = MucLuong(SttHM)
		' References into the item's wage table: column D serves the base side and column H the
		' current side, on the region, general and day-count rows.
		CotNhom = "D" & (MucLuongHM.DongLuongVung + 1).ToString
		NgayGoc = "H" & (MucLuongHM.DongLuongVung + 1).ToString
		DsTong = "D" & (MucLuongHM.DongLuongChung + 1).ToString
		NgayHT = "H" & (MucLuongHM.DongLuongChung + 1).ToString
	End If

	' The selected columns depend on the rule: no coefficient columns from ThongTu37_2026 on, and
	' an extra average coefficient from ThongTu15_2019 on. Rows come back in the operator table's
	' STT order.
	CauLenh = "Select " & TenBangNC & ".MaNC, " & TenBangNC & ".SoCong, " & TenBangHeSo & ".TenNC"
	If LuatTinhLuongHT < eLuatTinhLuong.ThongTu37_2026 Then
		CauLenh = CauLenh & ", " & TenBangHeSo & ".HeSoLuong"
		If LuatTinhLuongHT >= eLuatTinhLuong.ThongTu15_2019 Then CauLenh = CauLenh & ", " & TenBangHeSo & ".HeSoLuongBQ"
	End If
	CauLenh = CauLenh & " From " & TenBangNC & " Inner Join " & TenBangHeSo & " On " & TenBangNC & ".MaNC = " & TenBangHeSo & ".MaNC Where " & TenBangNC & ".MaChuan = '" & ChuoiSql(MaChuan) & "'Order By " & TenBangNC & ".STT"
	KQ = cDataProcess.CreateReadOnlyTable(Nothing, DrThuong, CnNLMay, CauLenh, False)
	If DrThuong.HasRows Then
		If TinhLuongVaoMay Then
			' Per-day divisors for older rules, with an extra /8 for hourly machines.
			CongThucChiaGoc = "/D" & (MucLuongHM.DongSoNgay + 1).ToString
			CongThucChiaHT = "/H" & (MucLuongHM.DongSoNgay + 1).ToString
			If TheoGio Then CongThucChiaGoc &= Chia8 : CongThucChiaHT &= Chia8
		End If
		Dong += 1
		shPTVT.Cells(Dong, CotTen).HorizontalAlignment = CellHorizontalAlignment.Center
		shPTVT.Cells(Dong, CotTen).Value = "* Nhân công lái máy:"
		SttNC = -1
		LuongToanBo = String.Empty
		LuongToanBoHT = String.Empty
		While DrThuong.Read
			SttNC += 1
			Dong += 1
			vt = Dong
			If TinhLuongGoc Then
				' Builds the machine row's wage as the sum of count H times wage S (or T) over its
				' operators. For example, two operators at 300,000 and 350,000 give 650,000.
				LuongToanBo = LuongToanBo & "+H" & (Dong + 1).ToString & "*S" & (Dong + 1).ToString
			End If
			If TinhLuongHT Then
				LuongToanBoHT = LuongToanBoHT & "+H" & (Dong + 1).ToString & "*T" & (Dong + 1).ToString
			End If

			MaNC = DrThuong("MaNC")
			shPTVT.Cells(Dong, CotTen).Value = (SttNC + 1).ToString & ". " & DrThuong("TenNC")

			If LuatTinhLuongHT < eLuatTinhLuong.ThongTu37_2026 Then
				shPTVT.Cells(Dong, CotHeSoMay).Value = DrThuong("HeSoLuong")
				If LuatTinhLuongHT >= eLuatTinhLuong.ThongTu15_2019 Then shPTVT.Cells(Dong, CotHsLuongBQ).Value = DrThuong("HeSoLuongBQ")
			End If
			shPTVT.Cells(Dong, CotTongKL).Value = DrThuong("SoCong")
			MaNCHoa = DrThuong("MaNC").ToUpper()

			' Operators are matched by code, ignoring case. A new code gets a ThoMay entry
			' pointing at this row, and every occurrence adds machine shifts × operator count.
			FindChuoiLuong = -1
			For IRng = 0 To TongThoMay
				If MaNCHoa = ThoMay(IRng).MaSo.ToUpper Then FindChuoiLuong = IRng : Exit For
			Next
			If FindChuoiLuong = -1 Then
				TongThoMay += 1
				ReDim Preserve ThoMay(TongThoMay)
				FindChuoiLuong = TongThoMay
				With ThoMay(FindChuoiLuong)
					.Dong = Dong
					.MaSo = DrThuong("MaNC")
					.Ten = DrThuong("TenNC")
					.CongThuc = String.Empty
				End With
			End If
			With ThoMay(FindChuoiLuong)
				.CongThuc = .CongThuc & "+H" & (DongMay + 1).ToString & "*H" & (Dong + 1).ToString
			End With

			' For per-code lookups that are not monthly, the current wage is written directly into
			' the operator row. When found, the current-side breakdown is skipped.
			Them0 = False
			If TinhLuongHT Then
				If LayLuongHTTheoMaNC AndAlso Not LuongCBTheoThang Then ApDatLuongHT(vt, MaNCHoa, CnLuongCB, Them0)
			End If
			If TinhLuongHT = False OrElse Them0 Then
				TinhHT = False
			Else
				TinhHT = True
			End If

			' The row after the operator holds the base-wage label and values, and allowance rows
			' follow it.
			If TinhLuongGoc OrElse TinhHT Then
				Dong += 1
				DsLuC = Dong
				Select Case LuatTinhLuongHT
					Case eLuatTinhLuong.ThongTu37_2026
						Cthuc = "+ Lương cơ bản (LCB)"
					Case eLuatTinhLuong.ThongTu15_2019, eLuatTinhLuong.ThongTu13_2021
						Cthuc = """+ Lương cơ bản (LCB) = GNCXD x ""&E" & Dong.ToString & "&"" / ""&K" & Dong.ToString
					Case eLuatTinhLuong.ThongTu01_2015, eLuatTinhLuong.ThongTu05_2016
						Cthuc = """+ Lương cơ bản (LCB) = LNC x ""&E" & Dong.ToString
					Case eLuatTinhLuong.NghiDinh205_2004
						Cthuc = """+ Lương cơ bản (LCB) = LTV x ""&E" & Dong.ToString
				End Select
				If LuatTinhLuongHT >= eLuatTinhLuong.ThongTu37_2026 Then
					shPTVT.Cells(Dong, CotTen).Value = Cthuc
				Else
					shPTVT.Cells(Dong, CotTen).Formula = Cthuc
				End If

				If TinhLuongGoc Then
					' Newer rules fetch a grouped wage by the code's prefix (or by the full code
					' under ThongTu37_2026) for the region, or compute it from the input wage × K
					' / 26. S is then E × I / K; for example, 2.5 × 300,000 / 2.0 = 375,000.
					If LuatTinhLuongGoc >= eLuatTinhLuong.ThongTu15_2019 Then
						If TinhMucLuongDauVaoGoc = False Then
							If TenBangLuongGoc <> String.Empty Then
								If LuatTinhLuongGoc >= eLuatTinhLuong.ThongTu37_2026 Then
									NhomNC = MaNC
									CotLuong = CotLuongGoc
								Else
									NhomNC = XacDinhNhomNC(MaNC)
									CotLuong = CotLuongBqGoc
								End If
								CauLenh = "Select Top 1 Luong From [" & TenBangLuongGoc & "] Where NhomNC = '" & ChuoiSql(NhomNC) & "' And Vung = " & VungGoc
								Rs = cDataProcess.CreateMoveAbleTable(CauLenh, TenTepLuongCB, CnLuongCB, False)

								If Rs.Rows.Count > 0 Then
									Dr1 = Rs.Rows(0)
									shPTVT.Cells(Dong, CotLuong).Value = Dr1("Luong")
								End If
							End If
						Else
							shPTVT.Cells(Dong, CotLuongBqGoc).Formula = "Round(" & CotNhom & "*K" & Dong.ToString & "/26," & LamTronGia & ")"
						End If
						If LuatTinhLuongGoc < eLuatTinhLuong.ThongTu37_2026 Then
							shPTVT.Cells(Dong, CotLuongGoc).Formula = "Round(E" & Dong.ToString & "*I" & (Dong + 1).ToString & "/K" & Dong.ToString & "," & LamTronLuong & ")"
						End If
					Else
						shPTVT.Cells(Dong, CotLuongGoc).Formula = "Round(" & CotNhom & "*E" & Dong.ToString & "," & LamTronGia & ")"
					End If
				End If

				If TinhHT Then
					If LayLuongHTTheoMaNC Then
						Them0 = False
						' For monthly tables the lookup writes into this row's T. When found, the
						' label names the table and the remaining current-side steps are skipped.
						If LuongCBTheoThang Then ApDatLuongHT(Dong, MaNCHoa, CnLuongCB, Them0)
						If Them0 Then
							RqTho = shPTVT.Cells(Dong, CotTen)
							RqTho.Formula = Nothing
							RqTho.Value = "Lương cơ bản (hiện tại theo " & TenBangLuongHT & ")"
							GoTo TiepTho
						End If
					End If
					If LuatTinhLuongHT >= eLuatTinhLuong.ThongTu15_2019 Then
						If TinhMucLuongDauVaoHT = False Then
							If TenBangLuongHT <> String.Empty Then
								If LuatTinhLuongHT >= eLuatTinhLuong.ThongTu37_2026 Then
									NhomNC = MaNC
									CotLuong = CotLuongHT
								Else
									NhomNC = XacDinhNhomNC(MaNC)
									CotLuong = CotLuongBqHT
								End If
								CauLenh = "Select Top 1 Luong From [" & TenBangLuongHT & "] Where NhomNC = '" & ChuoiSql(NhomNC) & "' And Vung = " & VungHT
								Rs = cDataProcess.CreateMoveAbleTable(CauLenh, TenTepLuongCB, CnLuongCB, False)

								If Rs.Rows.Count > 0 Then
									Dr1 = Rs.Rows(0)
									shPTVT.Cells(Dong, CotLuong).Value = Dr1("Luong")
								End If
							End If
						Else
							shPTVT.Cells(Dong, CotLuongBqHT).Formula = "Round(" & NgayGoc & "*K" & Dong.ToString & "/26," & LamTronGia & ")"
						End If
						If LuatTinhLuongHT < eLuatTinhLuong.ThongTu37_2026 Then
							shPTVT.Cells(Dong, CotLuongHT).Formula = "Round(E" & Dong.ToString & "*J" & (Dong + 1).ToString & "/K" & Dong.ToString & "," & LamTronLuong & ")"
						End If
					Else
						shPTVT.Cells(Dong, CotLuongHT).Formula = "Round(" & NgayGoc & "*E" & Dong.ToString & "," & LamTronGia & ")"
					End If
				End If
			End If
TiepTho:
			'Phu cap
			StartDien = False
			Dis = TinhLuongGoc
			CotLuong = CotLuongGoc
			SoCot = 3
			PhuongPhap = DsTong
			Loai = CotNhom

			' Runs at most twice: first for the base side (S, source column D), then for the
			' current side (T, source column H). The second pass resets Dong to the same rows, so
			' both sides share the same allowance rows.
			While True
				If Dis Then
					For IRng = 0 To TongPhuCap
						With PhuCap(SttHM).DsPhuCap(IRng)
							' Skips allowances whose values are 0 on both sides (columns D and H
							' of the allowance row).
							If shPTVT.Cells(.Dong, 3).Value = 0 AndAlso shPTVT.Cells(.Dong, 7).Value = 0 Then Continue For
							Dong += 1
							ChiMuc = Chr(65 + SoCot) & (.Dong + 1).ToString()
							' Without an allowance-specific method (built-in index below 2) every
							' allowance uses the regional minimum.
							If SelectedIndexLuongHT >= 2 Then CachLaySoDaNgay = .TinhTheo
							CongThucPhuCap = Nothing
							Select Case CachLaySoDaNgay
								Case cPhuCap.eCachTinhNC.LuongCoBan
									' For example, an allowance of 0.2 on a base-wage row of
									' 5,000,000 gives 1,000,000.
									shPTVT.Cells(Dong, CotLuong).Formula = "Round(" & ChiMuc & "*" & Chr(65 + CotLuong) & (DsLuC + 1).ToString & "," & LamTronGia & ")"
									CongThucPhuCap = """+ " & .TenPhuCap & " ( LCB x ""&" & ChiMuc & "*100&""% )"""
								Case cPhuCap.eCachTinhNC.LuongToiThieuChung
									If LuatTinhLuongHT < eLuatTinhLuong.ThongTu15_2019 Then
										shPTVT.Cells(Dong, CotLuong).Formula = "Round(" & ChiMuc & "*" & PhuongPhap & "," & LamTronGia & ")"
										CongThucPhuCap = """+ " & .TenPhuCap & " ( LTC x ""&" & ChiMuc & "*100&""% )"""
									End If
								Case cPhuCap.eCachTinhNC.LuongToiThieuVung
									If LuatTinhLuongHT < eLuatTinhLuong.ThongTu15_2019 Then
										shPTVT.Cells(Dong, CotLuong).Formula = "Round(" & ChiMuc & "*" & Loai & "," & LamTronGia & ")"
										CongThucPhuCap = """+ " & .TenPhuCap & " ( LTV x ""&" & ChiMuc & "*100&""% )"""
									End If
							End Select
							' Labels are written only on the first pass that runs, so the
							' current-side pass does not overwrite them.
							If StartDien = False AndAlso CongThucPhuCap IsNot Nothing Then shPTVT.Cells(Dong, CotTen).Formula = CongThucPhuCap
						End With
					Next
					StartDien = True
				End If
				Dis = TinhHT
				If CotLuong <> CotLuongGoc OrElse Not Dis Then Exit While
				Dong = DsLuC
				CotLuong = CotLuongHT
				SoCot = 7
				PhuongPhap = NgayHT
				Loai = NgayGoc
			End While

			If TinhLuongGoc Then
				' The operator's wage is the sum from the base-wage row through the last allowance
				' row. Rules before ThongTu15_2019 then divide it by the day count to get a
				' per-shift figure.
				CongThuc1 = "Sum(S" & (DsLuC + 1).ToString & ":S" & (Dong + 1).ToString & ")"
				If LuatTinhLuongGoc < eLuatTinhLuong.ThongTu15_2019 Then CongThuc1 &= CongThucChiaGoc
				shPTVT.Cells(vt, CotLuongGoc).Formula = "Round(" & CongThuc1 & "," & LamTronTongTien & ")"
			End If
			If TinhHT Then
				CongThuc1 = "Sum(T" & (DsLuC + 1).ToString & ":T" & (Dong + 1).ToString & ")"
				If LuatTinhLuongHT < eLuatTinhLuong.ThongTu15_2019 Then CongThuc1 &= CongThucChiaHT
				shPTVT.Cells(vt, CotLuongHT).Formula = "Round(" & CongThuc1 & "," & LamTronTongTien & ")"
			End If
		End While

		If LuongToanBo <> String.Empty Then
			LuongToanBo = LuongToanBo.Substring(1)
			shPTVT.Cells(DongMay, CotLuongGoc).Formula = "Round(" & LuongToanBo & "," & LamTronTongTien & ")"
		End If

		If LuongToanBoHT <> String.Empty Then
			LuongToanBoHT = LuongToanBoHT.Substring(1)
			shPTVT.Cells(DongMay, CotLuongHT).Formula = "Round(" & LuongToanBoHT & "," & LamTronTongTien & ")"
		End If
	End If

	' Always written. In percent mode the caller replaces it afterwards.
	shPTVT.Cells(DongMay, CotBuLuong).Formula = "Round(T" & (DongMay + 1).ToString & "-S" & (DongMay + 1).ToString & "," & LamTronGia & ")"

	CauLenh = Nothing
	CongThuc1 = Nothing
	Loai = Nothing
	CotNhom = Nothing
	NgayGoc = Nothing
	PhuongPhap = Nothing
	DsTong = Nothing
	NgayHT = Nothing
	ChiMuc = Nothing
	LuongToanBo = Nothing
	LuongToanBoHT = Nothing
	CongThucChiaGoc = Nothing
	CongThucChiaHT = Nothing
	CongThucPhuCap = Nothing
	MaNCHoa = Nothing
	Cthuc = Nothing
	TenBangHeSo = Nothing
	TenBangNC = Nothing
	MaNC = Nothing
	NhomNC = Nothing
	MucLuongHM = Nothing
	RqTho = Nothing
	Dr1 = Nothing
	If DrThuong Is Nothing = False Then DrThuong.Close() : DrThuong = Nothing
	Rs = Nothing
End Function

''' <summary>
''' Shows all columns, then hides a set chosen by the display combo and the shift-difference check
''' boxes, and finally re-shows some columns for specific options. Index 5 keeps everything visible.
''' </summary>
Public Function HienAnCot() As Integer
	If DangTinhToan Then Exit Function
	Dim ArrayColumnToHide() As Byte
	Dim I As Byte
	shPTVT.Columns(CotSTT, CotCuoi).Visible = True
	Select Case cbHienBangNL.SelectedIndex
		Case 0 'Khong
			If chkBuNLVaoBu1Ca.Checked = False Then
				ArrayColumnToHide = New Byte() {CotKL, CotDM, CotLuongBqGoc, CotLuongBqHT, CotHsLuongBQ, CotLoaiNL, CotDinhMucNL, CotKhoiLuongNL, CotGiaGocNL, CotGiaHTNL, CotHeSo, CotBuNL, CotLuongHT, CotDgGoc, CotTienGoc, CotDgHT, CotTienHT, CotKmay, CotMayKhac}
			ElseIf chkBuLuongVaoBu1Ca.Checked = False Then
				ArrayColumnToHide = New Byte() {CotKL, CotDM, CotLuongBqGoc, CotLuongBqHT, CotHsLuongBQ, CotHeSo, CotLuongGoc, CotLuongHT, CotBuLuong, CotDgGoc, CotTienGoc, CotDgHT, CotTienHT, CotKmay, CotMayKhac}
			Else
				ArrayColumnToHide = New Byte() {CotKL, CotDM, CotLuongBqGoc, CotLuongBqHT, CotHsLuongBQ, CotHeSo, CotLuongHT, CotDgGoc, CotTienGoc, CotDgHT, CotTienHT, CotKmay, CotMayKhac}
			End If

		Case 1 'Full
			If chkBuNLVaoBu1Ca.Checked = False Then
				ArrayColumnToHide = New Byte() {CotKL, CotDM, CotLoaiNL, CotDinhMucNL, CotKhoiLuongNL, CotGiaGocNL, CotGiaHTNL, CotHeSo, CotBuNL, CotLuongHT, CotDgGoc, CotTienGoc, CotDgHT, CotTienHT, CotKmay, CotMayKhac}
			ElseIf chkBuLuongVaoBu1Ca.Checked = False Then
				ArrayColumnToHide = New Byte() {CotKL, CotDM, CotHeSo, CotLuongGoc, CotLuongHT, CotBuLuong, CotDgGoc, CotTienGoc, CotDgHT, CotTienHT, CotKmay, CotMayKhac}
			Else
				ArrayColumnToHide = New Byte() {CotKL, CotDM, CotHeSo, CotLuongHT, CotDgGoc, CotTienGoc, CotDgHT, CotTienHT, CotKmay, CotMayKhac}
			End If

		Case 2 'Gia Goc tong So
			ArrayColumnToHide = New Byte() {CotKL, CotDM, CotLuongBqGoc, CotLuongBqHT, CotHsLuongBQ, CotLoaiNL, CotDinhMucNL, CotKhoiLuongNL, CotGiaGocNL, CotGiaHTNL, CotHeSo, CotBuNL, CotLuongHT, CotTongChenh, CotMayKhac}

		Case 3 'Gia Goc tu Chinh
			ArrayColumnToHide = New Byte() {CotKL, CotDM, CotLuongBqGoc, CotLuongBqHT, CotHsLuongBQ, CotHeSo, CotLuongGoc, CotLuongHT, CotBuLuong, CotTongChenh, CotMayKhac}
		Case 4 'Gia Goc lay tu phu luc
			ArrayColumnToHide = New Byte() {CotKL, CotDM, CotLuongBqGoc, CotLuongBqHT, CotHsLuongBQ, CotHeSo, CotLuongHT, CotTongChenh, CotMayKhac}

		Case 5
			Exit Function
	End Select
	For I = 0 To ArrayColumnToHide.Length - 1
		shPTVT.Columns(ArrayColumnToHide(I)).Visible = False
	Next
	' The marker column is always hidden, and the coefficient column appears when work rows or
	' wages are shown.
	shPTVT.Columns(CotCongTac).Visible = False
	shPTVT.Columns(CotHeSoMay).Visible = chkHienCongTac.Checked OrElse CoTinhLuong
	If chkBuNLPhu.Checked Then If chkBuNLVaoBu1Ca.Checked OrElse chkBuNLVaoKmay.Checked Then shPTVT.Columns(CotHeSo).Visible = True
	If chkBuPhanTramLuong.Checked = False AndAlso chkBuLuongVaoBu1Ca.Checked Then shPTVT.Columns(CotLuongHT).Visible = True
	ArrayColumnToHide = Nothing
End Function

''' <summary>
''' Copies each item's K ratio from its totals row into the item and stores a comma-decimal text
''' copy. Items with a row of 0 or -1 are skipped.
''' </summary>
Public Sub CapNhatHeSoKMay()
	Dim HangMuc As cHangMuc
	Dim Dong As Integer
	Dim I As Short
	For I = 0 To CongTrinh.TongHangMuc
		HangMuc = CongTrinh.HangMucs(I)
		Dong = DongCuoiChinhHM(I)
		If Dong > 0 Then
			HangMuc.HsrMay = shPTVT.Cells(Dong, CotKmay).Value
			HangMuc.HsrMayText = HangMuc.HsrMay.ToString.Replace(".", ",")
			HangMuc.HsrMayShow = HangMuc.HsrMayText
		End If
	Next
	HangMuc = Nothing
End Sub

''' <summary>
''' Makes every row from row 5 to the last data row visible, then hides the rows marked 1 in the
''' marker column when work items are not to be shown.
''' </summary>
Public Sub HienAnCongTac()
	Dim Check8 As Boolean
	Dim I As Integer

	Dim Dong As Integer = 5
	Dim DongCuoi As Integer = shPTVT.GetLastNonEmptyRow(NonEmptyItemFlag.Data)
	If DongCuoi <= Dong Then Exit Sub

	shPTVT.Rows(Dong, DongCuoi).Visible = True
	Check8 = chkHienCongTac.Checked = False
	If Check8 Then
		For I = Dong To DongCuoi
			If shPTVT.Cells(I, CotCongTac).Value = CByte(1) Then shPTVT.Rows(I).Visible = False
		Next
	End If
End Sub

''' <summary>
''' Rewrites only the current-unit-price formulas (Z = V + optional R + optional U) on rows that
''' already have one, between each item's data start and the row above its totals. The rest of the
''' sheet is not rebuilt.
''' </summary>
Private Sub DienLaiCongThucTinhDGMayHienTai()
	Dim Dong As Integer
	Dim CongThuc As String
	Dim BuNLVaoKMay As Boolean = chkBuNLVaoKmay.Checked
	Dim BuLuongVaoKMay As Boolean = chkBuLuongVaoKmay.Checked

	' Lam Lai Cong Thuc Tinh Gia May, k can goi KQ = TinhBuGiaNhienLieuLuongTho()
	Dim TenCotChia, TenCotBuTen, TenCotThuong, KyTu1 As String
	TenCotChia = shPTVT.Columns(CotDgGoc).Label
	TenCotBuTen = shPTVT.Columns(CotBuNL).Label
	TenCotThuong = shPTVT.Columns(CotBuLuong).Label

	Dim I As Short
	Dim sDong, eDong As Integer
	Dim Rng As Cell
	For I = 0 To CongTrinh.TongHangMuc
		sDong = DongTieuDe(I) + 2
		eDong = DongCuoiChinhHM(I) - 1
		For Dong = sDong To eDong
			Rng = shPTVT.Cells(Dong, CotDgHT)
			If Rng.Formula <> String.Empty Then
				KyTu1 = (Dong + 1).ToString
				CongThuc = TenCotChia & KyTu1
				If BuNLVaoKMay Then CongThuc = CongThuc & "+" & TenCotBuTen & KyTu1
				If BuLuongVaoKMay Then CongThuc = CongThuc & "+" & TenCotThuong & KyTu1
				Rng.Formula = CongThuc
			End If
		Next
	Next
	TenCotChia = Nothing
	TenCotBuTen = Nothing
	TenCotThuong = Nothing
	KyTu1 = Nothing
	CongThuc = Nothing
	Rng = Nothing
End Sub

''' <summary>
''' Takes a snapshot of the options, shows the options dialog, and compares again afterwards. If
''' only the K-ratio check boxes changed, it rewrites the Z formulas; if any other compared setting
''' changed, it rebuilds everything and sets DaTinhLai. Any answer other than Yes leaves the sheet
''' unchanged.
''' </summary>
Public Sub NhapTuyChonKhac(ByRef DaTinhLai As Boolean)
	DaTinhLai = False

	Dim BuNLVaoKMay, BuLuongVaoKMay, BuNLVaoBu1Ca, BuLuongVaoBu1Ca As Boolean
	BuNLVaoKMay = chkBuNLVaoKmay.Checked
	BuLuongVaoKMay = chkBuLuongVaoKmay.Checked
	BuNLVaoBu1Ca = chkBuNLVaoBu1Ca.Checked
	BuLuongVaoBu1Ca = chkBuLuongVaoBu1Ca.Checked
	TenBangLuongGoc = cbLuongGoc.Text.Trim.ToUpper
	TenBangLuongHT = cbLuongHT.Text.Trim.ToUpper
	Dim FmTuyChon As frmTuyChon
	Dim LuongGoc As String = cbVungGoc.Text.Trim.ToUpper
	Dim LuongHT As String = cbVungHT.Text.Trim.ToUpper
	FmTuyChon = New frmTuyChon

	With FmTuyChon
		.NhienLieu = Me
		' The dialog gets its own connection to the file path remembered from the last run,
		' because that run closed the class's connection.
		cDataProcess.CreateConnection(.CnLuongCB, TenTepLuongCB)

		.NhapTuyChon(cbLuongGoc, cbLuongHT, cbTinhMayTheo, chkBuNLVaoKmay, chkBuLuongVaoKmay, chkBuNLVaoBu1Ca, chkBuLuongVaoBu1Ca, cbVungGoc, cbVungHT)
		If .DialogResult <> Windows.Forms.DialogResult.Yes Then GoTo L
	End With

	If LuatTinhLuongHT = cbLuongGoc.SelectedIndex + 1 AndAlso LuatTinhMay = cbTinhMayTheo.SelectedIndex + 1 AndAlso _
		chkBuNLVaoBu1Ca.Checked = BuNLVaoBu1Ca AndAlso chkBuLuongVaoBu1Ca.Checked = BuLuongVaoBu1Ca AndAlso _
		TenBangLuongGoc = cbLuongGoc.Text.Trim.ToUpper AndAlso TenBangLuongHT = cbLuongHT.Text.Trim.ToUpper AndAlso _
		LuongGoc = cbVungGoc.Text.Trim.ToUpper AndAlso LuongHT = cbVungHT.Text.Trim.ToUpper Then
		If chkBuNLVaoKmay.Checked <> BuNLVaoKMay OrElse chkBuLuongVaoKmay.Checked <> BuLuongVaoKMay Then
			DienLaiCongThucTinhDGMayHienTai()
		End If
	Else
		KQ = TinhBuGiaNhienLieuLuongTho()
		DaTinhLai = True
	End If
L:
	LuongGoc = Nothing
	LuongHT = Nothing
	If FmTuyChon.CnLuongCB Is Nothing = False Then FmTuyChon.CnLuongCB.Close() : FmTuyChon.CnLuongCB = Nothing
	FmTuyChon.NhienLieu = Nothing
	FmTuyChon.Close()
	FmTuyChon = Nothing
End Sub

''' <summary>
''' Sets each item's caption for the difference it includes. Fuel and wage together, fuel only, or
''' otherwise wage only. In percent mode an item whose percent is 0 counts as having no wage
''' difference.
''' </summary>
Public Sub XacDinhTenBuNL()
	Dim I As Short
	Dim BuLuongVaoMay As Boolean

	Dim BuGiaVaoMay As Boolean = chkBuNLVaoBu1Ca.Checked
	Dim HangMuc As cHangMuc
	For I = 0 To CongTrinh.TongHangMuc
		HangMuc = CongTrinh.HangMucs(I)
		BuLuongVaoMay = chkBuLuongVaoBu1Ca.Checked
		If BuPhanTramLuong AndAlso HangMuc.HsBuLuongThoLaiMay = 0 Then BuLuongVaoMay = False
		If BuGiaVaoMay AndAlso BuLuongVaoMay Then
			HangMuc.TextBuNL = "Bù giá Nhiên liệu và Lương thợ lái máy"
		ElseIf BuGiaVaoMay AndAlso BuLuongVaoMay = False Then
			HangMuc.TextBuNL = "Bù giá Nhiên liệu"
		Else
			HangMuc.TextBuNL = "Bù lương thợ lái máy"
		End If
	Next
	HangMuc = Nothing
End Sub

''' <summary>
''' Looks up the current wage by operator code, with "N2." replaced by "N1.", and by region. A match
''' is written to T of the given row, rounded to 1 decimal, and sets TimThay.
''' </summary>
Private Sub ApDatLuongHT(ByRef Dong As Integer, ByRef MaChuanNC As String, ByRef CnLuongCB As OleDbConnection, ByRef TimThay As Boolean)
	Dim MaNC As String = MaChuanNC.Replace("N2.", "N1.")

	Dim Rng As OleDbDataReader
	Dim Luong As Double
	Dim CongThuc As String
	CongThuc = "Select Top 1 Luong From [" & TenBangLuongHT & "] Where MaNC = '" & ChuoiSql(MaNC) & "' And Vung = " & VungHT
	KQ = cDataProcess.CreateReadOnlyTable(TenTepLuongCB, Rng, CnLuongCB, CongThuc, False)

	If Rng IsNot Nothing AndAlso Rng.Read Then
		TimThay = True
		Luong = Rng("Luong")
		shPTVT.Cells(Dong, CotLuongHT).Value = Math.Round(Luong, 1, MidpointRounding.AwayFromZero)
	Else
		TimThay = False
	End If
	CongThuc = Nothing
	MaNC = Nothing
	If Rng Is Nothing = False Then Rng.Close() : Rng = Nothing
End Sub

''' <summary>
''' Adds one entry per ThamChieu row in STT order. When asked, and when the TinhMucLuongDauVao
''' column exists, it skips input-wage tables under rules before ThongTu15_2019. With no connection
''' it only resizes the combo.
''' </summary>
Public Shared Sub DienVanBanLuongTinhCongBo(ByRef CnLuongCB As OleDbConnection, ByRef cbLuong As ComboBox, ByRef XoaDsCu As Boolean, ByRef KiemTraCotTinhMucLuongDauVao As Boolean)
	Dim Rng As OleDbDataReader
	Dim Lenh As String
	If XoaDsCu Then cbLuong.Items.Clear()
	If CnLuongCB Is Nothing Then
	Else
		If KiemTraCotTinhMucLuongDauVao Then
			Lenh = "Select * From ThamChieu Order By STT"
		Else
			Lenh = "Select TenBangLuong From ThamChieu Order By STT"
		End If
		Dim Dr As Integer
		Dim I As Short
		Dr = cDataProcess.CreateReadOnlyTable(Nothing, Rng, CnLuongCB, Lenh, False)
		Dim OK As Boolean = False
		If KiemTraCotTinhMucLuongDauVao Then
			For I = 0 To Rng.FieldCount - 1
				If Rng.GetName(I).ToUpper = "TINHMUCLUONGDAUVAO" Then OK = True : Exit For
			Next
		End If
		While Rng.Read
			If OK AndAlso Rng("TinhMucLuongDauVao") = True AndAlso Rng("LuatTinhLuong") < eLuatTinhLuong.ThongTu15_2019 Then Continue While
			Dr = cbLuong.Items.Add(Rng("TenBangLuong").ToString.Trim)
		End While
	End If
	cUtilities.AutosizeComboBox(cbLuong)
	Lenh = Nothing
	If Rng Is Nothing = False Then Rng.Close() : Rng = Nothing
End Sub

''' <summary>
''' Opens and closes its own connection. A missing or null path leaves the combo empty apart from
''' resizing.
''' </summary>
Public Shared Sub DienVanBanLuongTinhCongBo(ByRef TenTepLuongCB As String, ByRef cbLuong As ComboBox, ByRef XoaDsCu As Boolean, ByRef KiemTraCotTinhMucLuongDauVao As Boolean)
	If XoaDsCu Then cbLuong.Items.Clear()
	If TenTepLuongCB Is Nothing OrElse IO.File.Exists(TenTepLuongCB) = False Then
		cUtilities.AutosizeComboBox(cbLuong)
	Else
		Dim CnLuongCB As OleDbConnection = Nothing
		cDataProcess.CreateConnection(CnLuongCB, TenTepLuongCB)
		DienVanBanLuongTinhCongBo(CnLuongCB, cbLuong, XoaDsCu, KiemTraCotTinhMucLuongDauVao)
		If CnLuongCB Is Nothing = False Then CnLuongCB.Close() : CnLuongCB = Nothing
	End If
End Sub

''' <summary>
''' Lists the districts of the region table linked to the given wage table. With ThemSttVung, the
''' plain names go to DsVung and each display text has the region appended after ". Vùng " or the
''' table's own label. For example, district X in region 2 shows as "X. Vùng 2".
''' </summary>
Public Shared Sub DienVungLuongTinhCongBo(ByRef CnLuongCB As OleDbConnection, ByRef TenBangLuongCB As String, ByRef cbVung As ComboBox, Optional ByRef ThemSttVung As Boolean = False, Optional ByRef DsVung() As String = Nothing)
	Dim Rng As OleDbDataReader
	cbVung.Items.Clear()
	If TenBangLuongCB = String.Empty Then Exit Sub
	If CnLuongCB Is Nothing Then Exit Sub

	Dim TimThayVungTrongHay As Boolean
	Dim TenBangVungCB As String
	Dim ThemHayKhong As String
	Dim ThemTenHuyen As String
	Dim DanhSachCot() As cOleDbField = cDataProcess.ListFieldsInTable("ThamChieu", CnLuongCB)
	Dim I As Short
	For I = DanhSachCot.Length - 1 To 0 Step -1
		If DanhSachCot(I).Name.ToUpper = "VUNG_KHUVUC" Then Exit For
	Next
	TimThayVungTrongHay = I >= 0

	Dim Lenh As String = "Select Top 1 TenBangVung"
	If TimThayVungTrongHay Then Lenh &= ", Vung_KhuVuc"

	Lenh = Lenh & " From ThamChieu Where TenBangLuong = '" & ChuoiSql(TenBangLuongCB) & "'"
	Dim Dr As Integer = cDataProcess.CreateReadOnlyTable(Nothing, Rng, CnLuongCB, Lenh, False)
	If Rng.Read Then

		TenBangVungCB = Rng("TenBangVung").ToString.Trim
		ThemHayKhong = ". Vùng "
		If TimThayVungTrongHay AndAlso Rng.IsDBNull(1) = False Then ThemHayKhong = ". " & Rng("Vung_KhuVuc") & " "
		Rng.Close() : Rng = Nothing

		Lenh = "Select Huyen, Vung From [" & TenBangVungCB & "] Order By Huyen"

		Dr = cDataProcess.CreateReadOnlyTable(Nothing, Rng, CnLuongCB, Lenh, False)

		If ThemSttVung Then
			DsVung = Nothing
			I = -1
		End If

		While Rng.Read
			ThemTenHuyen = Rng("Huyen").ToString.Trim
			If ThemSttVung Then
				I = I + 1
				ReDim Preserve DsVung(I)
				DsVung(I) = ThemTenHuyen
				ThemTenHuyen = ThemTenHuyen & (ThemHayKhong & Rng("Vung"))
			End If
			Dr = cbVung.Items.Add(ThemTenHuyen)
		End While

		If cbVung.Items.Count > 0 Then
			cbVung.SelectedIndex = 0
			cUtilities.AutosizeComboBox(cbVung)
		End If

	End If
	Lenh = Nothing
	TenBangVungCB = Nothing
	ThemTenHuyen = Nothing
	ThemHayKhong = Nothing
	DanhSachCot = Nothing
	If Rng Is Nothing = False Then Rng.Close() : Rng = Nothing

End Sub

''' <summary>
''' Opens its own connection, always asks for region text and the name list, and returns early with
''' an empty combo and a Nothing list for an empty table name or a missing file.
''' </summary>
Public Shared Sub DienVungLuongTinhCongBo(ByRef TenTepLuongCB As String, ByRef TenBangLuongCB As String, ByRef cbVung As ComboBox, ByRef DsVung() As String)
	Dim CnLuongCB As OleDbConnection = Nothing
	cbVung.Items.Clear()
	DsVung = Nothing
	If TenBangLuongCB = String.Empty Then Exit Sub
	If TenTepLuongCB Is Nothing = False Then
		If IO.File.Exists(TenTepLuongCB) = False Then Exit Sub
		cDataProcess.CreateConnection(CnLuongCB, TenTepLuongCB)

		DienVungLuongTinhCongBo(CnLuongCB, TenBangLuongCB, cbVung, True, DsVung)
		If CnLuongCB Is Nothing = False Then CnLuongCB.Close() : CnLuongCB = Nothing
	End If
End Sub

''' <summary>
''' Returns the region as text, or "0" when there is no connection, no ThamChieu row or no matching
''' district. Callers treat "0" as not found.
''' </summary>
Public Shared Function XacDinhVung(ByRef CnLuongCB As OleDbConnection, ByRef TenBangLuongCB As String, ByRef Huyen As String) As String
	If CnLuongCB Is Nothing Then Return "0"
	Dim I As Integer
	Dim Rng As OleDbDataReader
	Dim Lenh As String = "Select Top 1 TenBangVung From ThamChieu Where TenBangLuong = '" & ChuoiSql(TenBangLuongCB) & "'"
	Dim TenBangVungCB As String
	Dim CS As String
	I = cDataProcess.CreateReadOnlyTable(Nothing, Rng, CnLuongCB, Lenh, False)

	If Rng.Read Then
		TenBangVungCB = Rng("TenBangVung").ToString.Trim
	Else
		Rng.Close() : Rng = Nothing
		Return "0"
	End If
	Rng.Close() : Rng = Nothing

	Lenh = "Select Top 1 Vung From [" & TenBangVungCB & "] Where Huyen = '" & ChuoiSql(Huyen) & "'"

	I = cDataProcess.CreateReadOnlyTable(Nothing, Rng, CnLuongCB, Lenh, False)

	If Rng.Read Then
		CS = Rng("Vung").ToString.Trim
	Else
		CS = "0"
	End If

	Lenh = Nothing
	TenBangVungCB = Nothing
	If Rng Is Nothing = False Then Rng.Close() : Rng = Nothing
	Return CS
End Function

Public Shared Function XacDinhVung(ByRef TenTepLuongCB As String, ByRef TenBangLuongCB As String, ByRef Huyen As String) As String
	If TenTepLuongCB Is Nothing OrElse IO.File.Exists(TenTepLuongCB) = False Then Return "0"
	Dim CnLuongCB As OleDbConnection = Nothing
	cDataProcess.CreateConnection(CnLuongCB, TenTepLuongCB)
	XacDinhVung = XacDinhVung(CnLuongCB, TenBangLuongCB, Huyen)
	If CnLuongCB Is Nothing = False Then CnLuongCB.Close() : CnLuongCB = Nothing
End Function

''' <summary>
''' Reads the monthly flag for the current-wage table only when ThamChieu has that column. Otherwise
''' it stays False.
''' </summary>
Private Sub XacDinhLuongCBTheoThang()
	LuongCBTheoThang = False
	Dim I As Short
	Dim DanhSachCot() As cOleDbField = cDataProcess.ListFieldsInTable("ThamChieu", CnLuongCB)
	Dim Dt As DataTable
	Dim Lenh As String
	Dim Rng As DataRow

	For I = DanhSachCot.Length - 1 To 0 Step -1
		If DanhSachCot(I).Name.ToUpper = "LUONGTHEOTHANG" Then
			Lenh = "Select Top 1 LuongTheoThang From ThamChieu Where TenBangLuong = '" & ChuoiSql(TenBangLuongHT) & "'"
			Dt = cDataProcess.CreateMoveAbleTable(Lenh, TenTepLuongCB, CnLuongCB, False)
			If Dt.Rows.Count > 0 Then
				Rng = Dt.Rows(0)
				LuongCBTheoThang = Rng("LuongTheoThang")
			End If
			Exit For
		End If
	Next
	Lenh = Nothing
	DanhSachCot = Nothing
	Rng = Nothing
	Dt = Nothing
End Sub

''' <summary>
''' Removes spaces and uppercases the text, then checks for the hour word with or without its
''' diacritic. For example, "1 giờ" becomes "1GIỜ" and returns True. Nothing returns False.
''' </summary>
Public Shared Function TinhTheoGio(ByRef DonVi As String) As Boolean
	If DonVi Is Nothing Then Return False
	Dim ChuoiDonVi As String = DonVi.Replace(" ", String.Empty).ToUpper
	If ChuoiDonVi.IndexOf("GIỜ") > -1 OrElse ChuoiDonVi.IndexOf("GIO") > -1 Then
		Return True
	Else
		Return False
	End If
End Function

''' <summary>
''' Searches from the end, so the last other-machines entry wins. Returns its zero-based norm row,
''' or -1 when there is none.
''' </summary>
Private Function DongDinhMucMayKhac(ByRef CongTac As cCongTac) As Integer
	Dim IHP As Short
	Dim DuLieuHaoPhi As cHaoPhiDinhMuc
	Dim DongMayKhac As Integer = -1
	For IHP = CongTac.TongHaoPhiMay To 0 Step -1
		DuLieuHaoPhi = CongTac.HaoPhiMays(IHP)
		If DuLieuHaoPhi.LaVatTuKhac Then Return DuLieuHaoPhi.DongDinhMuc
	Next
	Return DongMayKhac
End Function

''' <summary>
''' Returns the part before the first dot, for example "AB.12" gives "AB". Without a dot it returns
''' an empty string.
''' </summary>
Public Shared Function XacDinhNhomNC(ByRef MaChuan As String) As String
	Dim PosMuoi As Short = MaChuan.IndexOf("."c)
	If PosMuoi > -1 Then
		Return MaChuan.Substring(0, PosMuoi)
	Else
		Return String.Empty
	End If
End Function

''' <summary>
''' Defaults to ThongTu01_2015 and is overwritten only when ThamChieu has the column and a row for
''' the table.
''' </summary>
Friend Sub XacDinhLuatTinhLuong(ByRef TenBangLuong As String, ByRef Luat As eLuatTinhLuong)
	Luat = eLuatTinhLuong.ThongTu01_2015
	If CnLuongCB Is Nothing Then Exit Sub
	Dim I As Short
	Dim DanhSachCot() As cOleDbField = cDataProcess.ListFieldsInTable("ThamChieu", CnLuongCB)
	Dim Dt As DataTable
	Dim Cau As String
	Dim Dr As DataRow

	For I = DanhSachCot.Length - 1 To 0 Step -1
		If DanhSachCot(I).Name.ToUpper = "LUATTINHLUONG" Then
			Cau = "Select Top 1 LuatTinhLuong From ThamChieu Where TenBangLuong = '" & ChuoiSql(TenBangLuong) & "'"
			Dt = cDataProcess.CreateMoveAbleTable(Cau, TenTepLuongCB, CnLuongCB, False)
			If Dt.Rows.Count > 0 Then
				Dr = Dt.Rows(0)
				Luat = CByte(Dr("LuatTinhLuong"))
			End If
			Exit For
		End If
	Next
	Cau = Nothing
	DanhSachCot = Nothing
	Dr = Nothing
	Dt = Nothing
End Sub

''' <summary>
''' False unless ThamChieu has the column and a row for the table says otherwise.
''' </summary>
Private Sub XacDinhTinhLnc(ByRef TenBangLuong As String, ByRef TinhLnc As Boolean)
	TinhLnc = False
	If CnLuongCB Is Nothing Then Exit Sub
	Dim I As Short
	Dim DanhSachCot() As cOleDbField = cDataProcess.ListFieldsInTable("ThamChieu", CnLuongCB)
	Dim Dt As DataTable
	Dim Cau As String
	Dim Dr As DataRow

	For I = DanhSachCot.Length - 1 To 0 Step -1
		If DanhSachCot(I).Name.ToUpper = "TINHMUCLUONGDAUVAO" Then
			Cau = "Select Top 1 TinhMucLuongDauVao From ThamChieu Where TenBangLuong = '" & ChuoiSql(TenBangLuong) & "'"
			Dt = cDataProcess.CreateMoveAbleTable(Cau, TenTepLuongCB, CnLuongCB, False)
			If Dt.Rows.Count > 0 Then
				Dr = Dt.Rows(0)
				TinhLnc = Dr("TinhMucLuongDauVao")
			End If
			Exit For
		End If
	Next
	Cau = Nothing
	DanhSachCot = Nothing
	Dr = Nothing
	Dt = Nothing
End Sub

''' <summary>
''' Finds the operator and coefficient table names for a rule pair. For built-in combo entries it
''' also matches the stored combo index. Both names are empty when nothing matches.
''' </summary>
Public Shared Sub XacDinhTenBangLuongHeSoLuong(ByRef CnNLMay As OleDbConnection, ByRef TongLuatNCTrungUong As Short, ByRef SelectedIndexLuong As Short, ByRef LuatTinhLuong As eLuatTinhLuong, ByRef LuatTinhMay As eLuatTinhMay, ByRef TenBangLuong As String, ByRef TenBangHeSoLuong As String)
	Dim Cau As String
	Dim Dt As DataTable
	Dim Dr As DataRow
	Dim Luat As Byte = LuatTinhLuong
	Dim KieuMay As Byte = LuatTinhMay
	Cau = "Select Top 1 TenBangLuong, TenBangHeSoLuong From ThamChieu Where LuatTinhLuong = " & Luat & " And LuatTinhMay = " & KieuMay
	' Published tables (index above the built-in range) are matched by rules alone.
	If SelectedIndexLuong <= TongLuatNCTrungUong Then Cau = Cau & " And SelectedIndexLuong = " & SelectedIndexLuong
	Dt = cDataProcess.CreateMoveAbleTable(Cau, Nothing, CnNLMay, False)
	If Dt.Rows.Count > 0 Then
		Dr = Dt.Rows(0)
		TenBangLuong = Dr("TenBangLuong").ToString.Trim
		TenBangHeSoLuong = Dr("TenBangHeSoLuong").ToString.Trim
	Else
		TenBangLuong = String.Empty
		TenBangHeSoLuong = String.Empty
	End If
	Cau = Nothing
	Dr = Nothing
	Dt = Nothing
End Sub

''' <summary>
''' Resolves the wage rule from the combo the same way the main run does, and checks that NLMay.mdb
''' has a ThamChieu row for that rule and the machine rule. A missing row shows a message and
''' returns False. Any runtime error jumps to the exit and returns the value held so far.
''' </summary>
Friend Function KiemTraLuatTinhNcMay(ByRef cbTinhLuongTheo As ComboBox, ByRef cbTinhMayTheo As ComboBox) As Boolean
	Dim CnKiemTra As OleDbConnection = Nothing
	Dim LuatTinhLuong As eLuatTinhLuong
	On Error GoTo L0

	Dim KiemTra As Boolean = True
	Dim SoCai As Short = cbTinhLuongTheo.SelectedIndex
	Dim TenTenLuong As String
	If SoCai > TongLuatNCTrungUong Then
		TenTenLuong = cbTinhLuongTheo.Text
		XacDinhLuatTinhLuong(TenTenLuong, LuatTinhLuong)
	ElseIf SoCai < 0 Then
		LuatTinhLuong = eLuatTinhLuong.ThongTu05_2016
	ElseIf SoCai > SelectedIndexNghiDinh205_2004 Then
		LuatTinhLuong = SoCai - SelectedIndexNghiDinh205_2004 + 1
	Else
		LuatTinhLuong = eLuatTinhLuong.NghiDinh205_2004
	End If
	Dim LuatTinhMay As eLuatTinhMay = cbTinhMayTheo.SelectedIndex + 1
	Dim LT, LM As Byte
	LT = LuatTinhLuong
	LM = LuatTinhMay
	Dim TenTepNLMay As String = DuongDan & "\DinhMuc\DinhMuc\NLMay.mdb"
	Dim Cau As String = "Select Top 1 TenBangLuong From ThamChieu Where LuatTinhLuong = " & LT.ToString & " And LuatTinhMay = " & LM.ToString
	Dim Dt As DataTable = cDataProcess.CreateMoveAbleTable(Cau, TenTepNLMay, CnKiemTra, True)
	If Dt.Rows.Count <= 0 Then
		KiemTra = False
		MessageBox.Show("Ban chon sai he thong cac Luat :" & vbCrLf & _
			"Tinh may theo: " & cbTinhMayTheo.Text & vbCrLf & _
			"Tinh luong theo: " & cbTinhLuongTheo.Text & vbCrLf & vbCrLf & _
			"Xin hay sang sheet NhienLieu, Click vao muc Tuy chon khac de dat lai cho dung Luat.", "Thong bao!", _
			MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
	End If
L0:
	KiemTraLuatTinhNcMay = KiemTra
	Cau = Nothing
	TenTenLuong = Nothing
	TenTepNLMay = Nothing
	Dt = Nothing
	If CnKiemTra Is Nothing = False Then CnKiemTra.Close() : CnKiemTra = Nothing
End Function

''' <summary>
''' Doubles single quotes so a value can sit inside a quoted SQL literal; for example, O'Ha becomes
''' O''Ha. Nothing is returned unchanged.
''' </summary>
Private Shared Function ChuoiSql(ByVal GiaTri As String) As String
	If GiaTri Is Nothing Then Return GiaTri
	Return GiaTri.Replace("'", "''")
End Function

End Class
