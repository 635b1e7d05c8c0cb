' Lets the user pick work items from a norm table, give each a coefficient, and merge their
' resource consumption into the VL, NC and May arrays. GopDinhMuc refreshes the source grid when
' needed, shows the form modally, and waits for Tag to become "OK". It then reads each chosen
' item's rows for the common and current province, scales them, filters duplicates and sums them.
' GopDinhMuc expects the connection, table and province fields and ErrHdObject to be set, and
' Constructor to have run. The form only hides until Destructor permits a real close.
Option Strict Off
Option Explicit On
Imports G8Data.cDataProcess
Imports G8Data.cUtilities
Public Class frmGopDM
	Inherits System.Windows.Forms.Form
	' Nội dung :
	'	Gộp định mức
	' Ngày tạo lập :
	' 	Tuesday, August 31, 2004

	Friend ChoPhepDong As Boolean
	
	Private KQ As Integer 'Kết quả
	''' <summary>
	''' When True, GopDinhMuc reloads the source grid even if the province and table are unchanged.
	''' </summary>
	Friend ThayDoi As Boolean 'Có bảng Công tác định mức để gộp hay không
	
	' Nội dung cho phép tìm chuỗi trong bảng Công tác định mức
	Private FieldName() As String 'Các tên cột trong mảng FieldName có thể dùng để lọc
	Private IDFieldName As String 'Tên cột làm trường ID
	Private SQLChuan As String 'Chuỗi SQL chuẩn
	
	''' <summary>
	''' A one-shot column override for LocTheoCot; -1 means use the source grid's active column.
	''' </summary>
	Friend CotCanLoc As Short
	
	''' <summary>
	''' One flag per row of shDmGoc, marking rows whose height has already been fitted; it is
	''' reallocated on each reload.
	''' </summary>
	Private ReSizeRows() As Boolean
	
	' Nội dung bảng công tác định mức
	Private BangCvDmTruoc As String
	Friend BangCvDmHienTai As String
	Friend TepCvDmHienTai As String
	Friend CnCvDm As OleDb.OleDbConnection
	
	' Nội dung bảng đơn giá
	Friend BangDmHienTai As String
	Friend CnDm As OleDb.OleDbConnection
	Friend TinhHienTai As String
	Private TinhTruoc As String
	
	''' <summary>
	''' VL, NC and May are filled up to index TongVL, TongNC and TongMay; a total of -1 means that
	''' group is empty.
	''' </summary>
	Friend VL() As clsDinhMuc.KieuVT 'Các mảng chứa thông tin vật tư
	Friend NC() As clsDinhMuc.KieuVT 'Các mảng chứa thông tin nhân công
	Friend May() As clsDinhMuc.KieuVT 'Các mảng chứa thông tin máy thi công
	Friend TongVL, TongNC, TongMay As Integer
	
	' Nội dung Resize
	Private TextCellType As FarPoint.Win.Spread.CellType.TextCellType
	Private NumberCellType As FarPoint.Win.Spread.CellType.NumberCellType
	
	Friend ErrHdObject As velvaDor.cErrHandler
	Const TinhChung As String = "Chung"
	''' <summary>
	''' FieldName is indexed by source grid column (0 code, 1 name, 2 unit), so LocTheoCot can turn
	''' a column index straight into a field name.
	''' </summary>
	Friend Sub Constructor()
		ChoPhepDong = False
		
		Me.Tag = String.Empty
		
		' Thiết lập giao diện
		' Thiết lập TextCellType
		TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
		TextCellType.WordWrap = True
		NumberCellType = TaoNumberCellType(4, ",", ".", True)
		
		' Nội dung cho phép tìm chuỗi trong bảng Công tác định mức
		IDFieldName = "MSCV"
		
		ReDim FieldName(2)
		FieldName(0) = "MSCV"
		FieldName(1) = "TenCV"
		FieldName(2) = "DvTinh"

		' Callers append their own From, Where and Order By clauses to this select prefix.
		SQLChuan = "Select MSCV, TenCV, DvTinh"
	End Sub
	
	Friend Sub Destructor()
		' Set before Close so FormClosing lets the form actually close.
		ChoPhepDong = True
		
		ReSizeRows = Nothing
		IDFieldName = Nothing
		FieldName = Nothing
		SQLChuan = Nothing
		BangCvDmTruoc = Nothing
		BangCvDmHienTai = Nothing
		TepCvDmHienTai = Nothing
		CnCvDm = Nothing
		BangDmHienTai = Nothing
		CnDm = Nothing
		TinhHienTai = Nothing
		TinhTruoc = Nothing
		VL = Nothing
		NC = Nothing
		May = Nothing
		TextCellType = Nothing
		NumberCellType = Nothing
		ErrHdObject = Nothing

		Me.Tag = Nothing
		
		Me.Close()
	End Sub
	
	Private Sub frmGopDM_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
		If Not ChoPhepDong Then
			e.Cancel = True
			Me.Hide()
		End If
	End Sub
	
	''' <summary>
	''' The merged result is left in VL, NC and May with their totals.
	''' </summary>
	Friend Sub GopDinhMuc()
		On Error GoTo ExitFunction
		Dim HeSo As Double
		Dim ColID, SQL As String
		Dim MaUb As OleDb.OleDbDataReader
		Dim ChuaCo As Boolean
		Dim RowGopDM As Short
		Dim Tinh As String
		Dim VLTam(), NCTam(), MayTam() As clsDinhMuc.KieuVT
		Dim TongVLTam, TongNCTam, TongMayTam As Short
		
		' Reset first so a cancelled dialog, or items with no rows, leave the caller with empty
		' groups.
		TongVL = -1
		TongNC = -1
		TongMay = -1
		
		' Kiểm tra
		If Not ThayDoi Then
			' Jumps into the Else branch to reload the source grid only when the province or table
			' changed since the last call.
			If TinhHienTai <> TinhTruoc OrElse BangCvDmHienTai <> BangCvDmTruoc Then GoTo HienDinhMucGoc
		Else
HienDinhMucGoc:
			TinhTruoc = TinhHienTai
			BangCvDmTruoc = BangCvDmHienTai
			' An existing filter text is reapplied so the user keeps the same filtered view.
			If txtLocTheoCot.Text <> String.Empty Then
				Call LocTheoCot()
			Else
				cmdShowAll_Click(Nothing, Nothing)
			End If
		End If
		
		' Cleared so only cmdChapNhan's "OK" counts as acceptance; cancel or close leaves it
		' empty.
		Me.Tag = String.Empty
		
		' Xóa bảng gộp
		shGop.ClearRange(0, 0, shGop.RowCount, shGop.ColumnCount, True)
		
		KQ = Me.ShowDialog
		
		If Me.Tag = "OK" Then
			
			Tinh = TinhHienTai
			' The first item that has rows becomes the base arrays; later items are added onto it
			' with CongHaoPhi.
			ChuaCo = True
			For RowGopDM = 0 To shGop.RowCount - 1
				ColID = shGop.Cells(RowGopDM, 0).Text.Trim
				If ColID <> String.Empty Then
					' Rows for both the common province and the current one are fetched, so
					' LocHaoPhi can later prefer the province-specific row.
					SQL = "Select * From [" & BangDmHienTai & "] Where (MSCV = '" & Replace(ColID, "'", "''") & "') And (MaTinh = 'Chung' Or MaTinh = '" & Replace(Tinh, "'", "''") & "') " & "Order By STT"
					
					KQ = CreateReadOnlyTable(vbNullString, MaUb, CnDm, SQL, False)
					
					' A non-zero result means the query failed, so the merge stops and changes nothing.
					If KQ Then Me.Tag = String.Empty : GoTo ExitFunction
					If MaUb.HasRows Then
						' An empty or zero coefficient counts as 1; a coefficient of 2 turns a
						' row's KL of 0.5 into 1.0.
						HeSo = shGop.Cells(RowGopDM, 3).Value
						If HeSo = 0 Then HeSo = 1
						
						KQ = LayHaoPhi(MaUb, VLTam, NCTam, MayTam, TongVLTam, TongNCTam, TongMayTam, HeSo)
						' Each group is filtered separately, and each step runs only if all
						' earlier ones returned 0.
						If KQ = 0 Then KQ = LocHaoPhi(VLTam, TongVLTam)
						If KQ = 0 Then KQ = LocHaoPhi(NCTam, TongNCTam)
						If KQ = 0 Then KQ = LocHaoPhi(MayTam, TongMayTam)
						' A failed read or filter clears Tag, so the caller keeps its norms unchanged.
						If KQ Then Me.Tag = String.Empty : GoTo ExitFunction
						
						If ChuaCo Then
							ChuaCo = False
							
							TongVL = TongVLTam
							TongNC = TongNCTam
							TongMay = TongMayTam
							
							VL = VLTam
							NC = NCTam
							May = MayTam
						Else
							KQ = CongHaoPhi(VLTam, TongVLTam, VL, TongVL)
							KQ = CongHaoPhi(NCTam, TongNCTam, NC, TongNC)
							KQ = CongHaoPhi(MayTam, TongMayTam, May, TongMay)
						End If
						
						' Cleared so the next item's LayHaoPhi builds new arrays instead of
						' starting from the previous item's.
						VLTam = Nothing
						NCTam = Nothing
						MayTam = Nothing
					End If
				End If
			Next RowGopDM
		End If
' Reached on success and on error alike, so the reader is always closed and any error is reported.
ExitFunction: 
		SQL = Nothing
		ColID = Nothing
		Tinh = Nothing
		VLTam = Nothing
		NCTam = Nothing
		MayTam = Nothing
		
		CloseTable(MaUb, True)
		
		If Err.Number <> 0 Then
			ErrHdObject.Trap(Err.Number, Err.Description, "Dòng : " & Erl() & ". Module : frmGopDM.GopDinhMuc")
			Err.Clear()
		End If
	End Sub
	
	''' <summary>
	''' Adds HP1 into HP2: a code that matches case-insensitively adds its KL, and any other code is
	''' appended. Example: HP2 holds V01 with 2; HP1 holds v01 with 1.5 and V02 with 3. HP2 ends
	''' with V01 3.5 and V02 3, and TongHP2 goes up by one.
	''' </summary>
	Private Function CongHaoPhi(ByRef HP1() As clsDinhMuc.KieuVT, ByRef TongHP1 As Short, ByRef HP2() As clsDinhMuc.KieuVT, ByRef TongHP2 As Short) As Integer
		On Error GoTo ExitFunction
		Dim i, j As Short
		Dim Chua As Boolean
		
		For i = 0 To TongHP1
			Chua = False
			For j = 0 To TongHP2
				If HP1(i).MaVT.ToUpper = HP2(j).MaVT.ToUpper Then
					Chua = True
					Exit For
				End If
			Next j
			
			' Exit For leaves j on the matching index, which is why j is still valid after the
			' loop.
			If Chua Then
				HP2(j).KL = HP2(j).KL + HP1(i).KL
			Else
				TongHP2 = TongHP2 + 1
				ReDim Preserve HP2(TongHP2)
				HP2(TongHP2) = HP1(i)
			End If
		Next i
		
ExitFunction: 
		If Err.Number <> 0 Then
			CongHaoPhi = Err.Number
			ErrHdObject.Trap(Err.Number, Err.Description, "Dòng : " & Erl() & ". Module : frmGopDM.CongHaoPhi")
			Err.Clear()
		End If
	End Function
	
	''' <summary>
	''' Sorts each row by the first letter of MSVT: N into labour, M into machines, anything else
	''' into materials. KL is multiplied by HS. Rieng is set when the row's MaTinh equals the
	''' current province, ignoring case. LVL defaults to "C" when empty.
	''' </summary>
	Private Function LayHaoPhi(ByRef Rs As OleDb.OleDbDataReader, ByRef VL() As clsDinhMuc.KieuVT, ByRef NC() As clsDinhMuc.KieuVT, ByRef M() As clsDinhMuc.KieuVT, ByRef TongVL As Short, ByRef TongNC As Short, ByRef TongMay As Short, ByRef HS As Double) As Integer
		On Error GoTo ExitFunction
		
		TongVL = -1
		TongNC = -1
		TongMay = -1
		
		Dim MaVT, Ky_Tu_Dau, TinhNay As String
		TinhNay = TinhHienTai.ToUpper
		
		Do While Rs.Read
			
			' Lấy ký tự đầu mã vat tư
			MaVT = Rs("MSVT").Trim
			' An empty MSVT makes Substring raise, so the error is trapped and its number is
			' returned.
			Ky_Tu_Dau = MaVT.Substring(0, 1).ToUpper
			
			Select Case Ky_Tu_Dau
				Case "N" ' Nhân công
					TongNC = TongNC + 1
					ReDim Preserve NC(TongNC)
					
					NC(TongNC).MaVT = MaVT
					NC(TongNC).KL = Rs("KL") * HS
					NC(TongNC).Rieng = IIf(Rs("MaTinh").ToUpper = TinhNay, True, False)
					NC(TongNC).LVL = IIf(Rs("LVL") <> String.Empty, Rs("LVL").ToUpper, "C")
					
				Case "M" 'Máy
					TongMay = TongMay + 1
					ReDim Preserve M(TongMay)
					
					M(TongMay).MaVT = MaVT
					M(TongMay).KL = Rs("KL") * HS
					M(TongMay).Rieng = IIf(Rs("MaTinh").ToUpper = TinhNay, True, False)
					M(TongMay).LVL = IIf(Rs("LVL") <> String.Empty, Rs("LVL").ToUpper, "C")
					
				Case Else
					TongVL = TongVL + 1
					ReDim Preserve VL(TongVL)
					
					VL(TongVL).MaVT = MaVT
					VL(TongVL).KL = Rs("KL") * HS
					VL(TongVL).Rieng = IIf(Rs("MaTinh").ToUpper = TinhNay, True, False)
					VL(TongVL).LVL = IIf(Rs("LVL") <> String.Empty, Rs("LVL").ToUpper, "C")
					
			End Select
			
		Loop
ExitFunction: 
		MaVT = Nothing
		TinhNay = Nothing
		
		If Err.Number <> 0 Then
			LayHaoPhi = Err.Number
			ErrHdObject.Trap(Err.Number, Err.Description, "Dòng : " & Erl() & ". Module : frmGopDM.LayHaoPhi")
			Err.Clear()
		End If
	End Function
	
	''' <summary>
	''' An entry is kept only if its code appears nowhere else in the list or it is itself
	''' province-specific. For example, a common N01 and a province N01 leave just the province one.
	''' </summary>
	Private Function LocHaoPhi(ByRef HP() As clsDinhMuc.KieuVT, ByRef TongHP As Short) As Integer
		On Error GoTo ExitFunction
		Dim MaVT As String
		Dim Giu As Boolean
		Dim I, J, Tong As Short
		Dim VT() As clsDinhMuc.KieuVT
		
		If TongHP > -1 Then
			' Cho phép lọc mã hao phí nên phải lưu tổng hao phí
			Tong = TongHP
			' The input is moved to VT and HP is emptied, so the kept entries can be rebuilt into
			' HP in their original order.
			VT = HP
			TongHP = -1
			HP = Nothing
			For I = 0 To Tong
				MaVT = VT(I).MaVT.ToUpper
				Giu = True
				For J = 0 To Tong
					If MaVT = VT(J).MaVT.ToUpper Then
						If J <> I Then
							If Not VT(I).Rieng Then
								Giu = False
								Exit For
							End If
						End If
					End If
				Next J
				
				If Giu Then
					TongHP = TongHP + 1
					ReDim Preserve HP(TongHP)
					HP(TongHP) = VT(I)
				End If
			Next I
		End If
ExitFunction: 
		MaVT = Nothing
		VT = Nothing
		
		If Err.Number <> 0 Then
			LocHaoPhi = Err.Number
			ErrHdObject.Trap(Err.Number, Err.Description, "Dòng : " & Erl() & ". Module : frmGopDM.LocHaoPhi")
			Err.Clear()
		End If
	End Function
	
	''' <summary>
	''' Copies the active source row into the first free row after the merge grid's last data row,
	''' with coefficient 1. A code already in the grid, in any case, is rejected.
	''' </summary>
	Private Sub cmdChon_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdChon.Click
		Dim RowGoc As Short = shDmGoc.ActiveRowIndex
		If RowGoc <= -1 OrElse RowGoc >= shDmGoc.RowCount Then Exit Sub
		
		Dim MaCV As String = shDmGoc.Cells(RowGoc, 0).Text.Trim.ToUpper
		
		' Kiểm tra xem đó đã có hay chưa
		Dim MaUb, LastRow, RowCong As Short
		LastRow = shGop.GetLastNonEmptyRow((FarPoint.Win.Spread.NonEmptyItemFlag.Data))
		For MaUb = 0 To LastRow
			If shGop.Cells(MaUb, 0).Text.Trim.ToUpper = MaCV Then
				KQ = MessageBox.Show("Đã chọn mã số " & MaCV & " rồi. Xin hãy chọn mã khác.", "Thông báo !", MessageBoxButtons.OK, MessageBoxIcon.Information)
				MaCV = Nothing
				Exit Sub
			End If
		Next MaUb
		
		' A full grid gains one row at the end; otherwise the row after the last data row is
		' reused.
		If LastRow = (shGop.RowCount - 1) Then
			RowCong = shGop.RowCount
			shGop.Rows.Add(RowCong, 1)
		Else
			RowCong = LastRow + 1
		End If
		
		' Hiện trong bảng gộp
		shGop.Cells(RowCong, 0, RowCong, 2).CellType = TextCellType
		shGop.Cells(RowCong, 3).CellType = NumberCellType
		
		For MaUb = 0 To 2
			shGop.Cells(RowCong, MaUb).Text = shDmGoc.Cells(RowGoc, MaUb).Text
		Next MaUb
		
		shGop.Cells(RowCong, 3).Value = 1
		
		' The extra 2 leaves a small margin under wrapped text.
		shGop.Rows(RowCong).Height = shGop.GetPreferredRowHeight(RowCong, True, False) + 2
		
		If grdGop.Enabled And grdGop.Visible Then
			KQ = grdGop.Focus()
			shGop.SetActiveCell(RowCong, shGop.ColumnCount - 1)
		End If
		
	End Sub
	
	''' <summary>
	''' Removes the active merge row, if one is selected.
	''' </summary>
	Private Sub cmdBo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdBo.Click
		Dim RowGoc As Short = shGop.ActiveRowIndex
		If RowGoc <= -1 OrElse RowGoc >= shGop.RowCount Then Exit Sub
		
		shGop.Rows.Remove(RowGoc, 1)
		
	End Sub
	
	''' <summary>
	''' Needs at least one non-blank code. Setting Tag and hiding ends ShowDialog in GopDinhMuc as
	''' accepted.
	''' </summary>
	Private Sub cmdChapNhan_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdChapNhan.Click
		Dim ChuaCo As Boolean = False
		Dim MaUb, LastRow As Short
		
		LastRow = shGop.GetLastNonEmptyRow((FarPoint.Win.Spread.NonEmptyItemFlag.Data))
		For MaUb = 0 To LastRow
			If shGop.Cells(MaUb, 0).Text <> String.Empty Then
				ChuaCo = True
				Exit For
			End If
		Next MaUb
		
		If ChuaCo Then
			Me.Tag = "OK"
			Me.Hide()
		Else
			KQ = MessageBox.Show("Chưa có công tác nào được chọn để gộp", "Thông báo !", MessageBoxButtons.OK, MessageBoxIcon.Warning)
		End If
	End Sub
	
	''' <summary>
	''' Hiding with Tag still empty makes GopDinhMuc skip the merge.
	''' </summary>
	Private Sub cmdHuyBo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdHuyBo.Click
		Me.Hide()
	End Sub
	
	''' <summary>
	''' Lists every row ordered by MSCV and clears the filter text, so GopDinhMuc's next refresh
	''' shows the full list.
	''' </summary>
	Private Sub cmdShowAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdShowAll.Click
		On Error GoTo ExitFunction
		Dim SQL As String
		SQL = SQLChuan & " From [" & BangCvDmHienTai & "] Order By MSCV"
		Call HienDinhMuc(SQL)
		txtLocTheoCot.Text = String.Empty
		
ExitFunction: 
		SQL = Nothing
		
		If Err.Number <> 0 Then
			ErrHdObject.Trap(Err.Number, Err.Description, "Dòng : " & Erl() & ". Module : frmGopDM.CmdShowAllGop_Click")
			Err.Clear()
		End If
	End Sub
	
	Private Sub txtLocTheoCot_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtLocTheoCot.KeyDown
		If e.KeyCode = Keys.Enter Then Call LocTheoCot()
	End Sub
	
	''' <summary>
	''' Comma-separated terms each become a LIKE test on the chosen column, joined by And when
	''' chkTuTrongTu is checked, otherwise by Or. For example, "ab, cd" on column 1 gives Where
	''' ([TenCV] Like '%ab%' Or [TenCV] Like '%cd%') Order By [MSCV].
	''' </summary>
	Private Sub LocTheoCot()
		On Error GoTo ExitFunction
		Dim TxtFind, SQL, TimChuoi As String
		Dim MaxID As Short
		Dim TempTextBoxType, MasterField As Short
		Dim TimMang() As String
		
		TxtFind = txtLocTheoCot.Text.Trim
		MaxID = CotCanLoc
		' The override is used once and reset to -1.
		If CotCanLoc = -1 Then
			MasterField = shDmGoc.ActiveColumnIndex
		Else
			MasterField = CotCanLoc
			CotCanLoc = -1
		End If
		' For the code column, some characters are rewritten as letter pairs and
		' ThemDauChamVaoMaSo adjusts the code. The result is written back to the box so the user
		' sees what is searched.
		If MasterField = 0 Then
			TxtFind = Replace(TxtFind, "µ", "AF")
			TxtFind = Replace(TxtFind, "à", "AF")
			TxtFind = Replace(TxtFind, "À", "AF")
			TxtFind = Replace(TxtFind, "©", "AA")
			TxtFind = Replace(TxtFind, "¢", "AA")
			TxtFind = Replace(TxtFind, "â", "AA")
			TxtFind = Replace(TxtFind, "Â", "AA")
			Call clsDonGia.ThemDauChamVaoMaSo(TxtFind)
			' Xuất ra để người dùng biết
			txtLocTheoCot.Text = TxtFind
		End If
		
		If TxtFind <> String.Empty AndAlso MasterField > -1 AndAlso MasterField <= shDmGoc.ColumnCount - 1 Then
			
			' Apostrophes are removed because the terms are placed directly inside SQL string
			' literals.
			TxtFind = TxtFind.Replace("'", String.Empty)
			If MasterField = 0 Then TxtFind = TxtFind.ToUpper
			txtLocTheoCot.Text = TxtFind
			
			TimMang = Split(TxtFind, ",")
			
			Dim CheckMax As Short = TimMang.GetUpperBound(0)
			SQL = SQLChuan & " From [" & BangCvDmHienTai & "] Where ("
			TimChuoi = IIf(chkTuTrongTu.Checked, "And", "Or")
			For TempTextBoxType = 0 To CheckMax
				If TempTextBoxType < CheckMax Then
					SQL = SQL & "[" & FieldName(MasterField) & "] Like '%" & TimMang(TempTextBoxType).Trim & "%' " & TimChuoi & " "
				Else
					' Order By ở cuối cùng, ở giữa TimChuoi
					SQL = SQL & "[" & FieldName(MasterField) & "] Like '%" & TimMang(TempTextBoxType).Trim & "%') Order By [" & IDFieldName & "]"
				End If
			Next TempTextBoxType
			
			Call HienDinhMuc(SQL)
			
			' When nothing matched, the override is restored so the next attempt filters the same
			' column.
			If shDmGoc.RowCount = 0 Then CotCanLoc = MaxID
		End If
		
ExitFunction: 
		TxtFind = Nothing
		TimMang = Nothing
		SQL = Nothing
		TimChuoi = Nothing
		
		If Err.Number <> 0 Then
			ErrHdObject.Trap(Err.Number, Err.Description, "Dòng : " & Erl() & ". Module : frmGopDM.LocTheoCot")
			Err.Clear()
		End If
	End Sub
	
	
	''' <summary>
	''' Column widths are saved before binding and restored after, so a reload keeps the user's
	''' widths.
	''' </summary>
	Private Sub HienDinhMuc(ByRef SQL As String)
		On Error GoTo ExitFunction
		Dim I As Byte
		Dim MaxCol As Short = shDmGoc.ColumnCount - 1
		Dim WidthCols(MaxCol) As Double
		Dim MaxRow As Integer
		Dim MoveAbleTable As DataTable
		
		For I = 0 To MaxCol
			WidthCols(I) = shDmGoc.Columns(I).Width
		Next I
		
		' Tạo bảng có thể định chuyển được
		MoveAbleTable = CreateMoveAbleTable(CnCvDm, SQL)

		' Đưa vào Spread để thao tác trên đó
		shDmGoc.DataSource = MoveAbleTable
		
		' ReSizeRows gets one flag per loaded row, so each row is fitted only once.
		MaxRow = shDmGoc.RowCount - 1
		If MaxRow > -1 Then
			ReDim ReSizeRows(MaxRow)
		Else
			ReSizeRows = Nothing
		End If
		
		For I = 0 To MaxCol
			shDmGoc.Columns(I).Width = WidthCols(I)
		Next I
		
		' Thiết lập kiểu dữ liệu
		If MaxRow > -1 Then
			shDmGoc.Cells(0, 0, MaxRow, 2).CellType = TextCellType
			Call TuDongCoGianDong()
		End If
		
ExitFunction: 
		WidthCols = Nothing
		MoveAbleTable = Nothing
		
		If Err.Number <> 0 Then
			ErrHdObject.Trap(Err.Number, Err.Description, "Dòng : " & Erl() & ". Module : frmGopDM.CmdShowAllGop_Click")
			Err.Clear()
		End If
	End Sub
	
	''' <summary>
	''' Fits row heights only for unfitted visible rows in the current viewport, clamped to the last
	''' row. Scrolling triggers it again through TopChange.
	''' </summary>
	Private Sub TuDongCoGianDong()
		Dim MaxCh, TopRow, BottomRow, I As Integer
		
		MaxCh = shDmGoc.Rows.Count - 1
		If MaxCh < 0 Then Exit Sub
		
		TopRow = grdDmGoc.GetViewportTopRow(0)
		BottomRow = grdDmGoc.GetViewportBottomRow(0)
		If BottomRow > MaxCh Then BottomRow = MaxCh
		
		For I = TopRow To BottomRow
			If Not ReSizeRows(I) AndAlso shDmGoc.Rows(I).Visible Then
				ReSizeRows(I) = True
				shDmGoc.Rows(I).Height = shDmGoc.GetPreferredRowHeight(I, True, False) + 2
			End If
		Next I
	End Sub
	
	''' <summary>
	''' Rows that scroll into view get their heights fitted on demand.
	''' </summary>
	Private Sub grdDmGoc_TopChange(ByVal sender As System.Object, ByVal e As FarPoint.Win.Spread.TopChangeEventArgs) Handles grdDmGoc.TopChange
		Call TuDongCoGianDong()
	End Sub
End Class
