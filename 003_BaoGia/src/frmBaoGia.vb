Imports G8Data.cDataProcess
Imports G8Data.cUtilities
Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.Model
Imports System.Data.OleDb
Imports System.Data
Imports System.IO

''' <summary>
''' Shows a downloaded price list in a FarPoint grid, lets the user filter it by material type, item
''' name, supplier and province, and returns the chosen row to the caller. HienThi drives the
''' sequence: download the quote file, open a connection to it, fill the filter lists, load and
''' format the grid, then show the form modally. Filter choices become a SQL Where clause in
''' NapDuLieu. Selecting a row shows its supplier details. The form hides instead of closing until
''' Destructor runs, so its data, connection and parallel code arrays stay alive between calls.
''' </summary>
Public Class frmBaoGia
    ''' <summary>
    ''' Result handed back to the caller through VatTuChon when the user confirms a row with
    ''' cmdChon.
    ''' </summary>
    Structure KieuVatTu
        Dim MaSo As String
        Dim Ten As String
        Dim DonVi As String
        Dim DonGia As Double
    End Structure

    ''' <summary>
    ''' The numeric values go straight into SQL as the ChungLoai column value, so they must match
    ''' the codes stored in the BaoGia table.
    ''' </summary>
    Private Enum eLoaiVatTu As Byte
        None = 0
        VatLieu = 1
        MayXD = 2
    End Enum

    ''' <summary>
    ''' When True, HienThi skips downloading and reloading and just reshows the grid as last loaded.
    ''' </summary>
    Public ChiHienThi As Boolean
    ''' <summary>
    ''' FormClosing cancels the close while this is False; only Destructor sets it True so the form
    ''' can really unload.
    ''' </summary>
    Private ChoPhepUnLoad As Boolean = False
    Private TenTep As String
    ''' <summary>
    ''' One flag per grid row, marking rows whose height has already been fitted, so
    ''' TuDongCoGianDong measures each row at most once.
    ''' </summary>
    Private ReSized() As Boolean
    Private KQ As Integer
    Public DuongDan As String
    ''' <summary>
    ''' Column widths saved before the grid is rebound, so DinhDang can restore them afterwards.
    ''' </summary>
    Private RongCot() As Single
    ''' <summary>
    ''' Parallel to lstNhaSX: entry i holds the supplier code for list item i, so checked indexes
    ''' can be turned into codes.
    ''' </summary>
    Private MaNhaCungCap() As String
    ''' <summary>
    ''' Parallel to lstTinh in the same way, mapping list index to province code and back.
    ''' </summary>
    Private MaTinh() As String
    Public FormChu As Form

    Private Cn As OleDbConnection
    Private TextCellType As FarPoint.Win.Spread.CellType.TextCellType
    Private NcKL As FarPoint.Win.Spread.CellType.NumberCellType
    Private NcDG As FarPoint.Win.Spread.CellType.NumberCellType
    Private DateCellType As FarPoint.Win.Spread.CellType.DateTimeCellType
    Private SelectedColor As Color
    Public VatTuChon As KieuVatTu

    ''' <summary>
    ''' Column indexes follow the field order of the Select in NapDuLieu (STT, TenVT, DvTinh,
    ''' SoLuong, DonGia, NgayBaoGia, NhaCungCap); reordering that query means renumbering these.
    ''' </summary>
    Private CotSTT As Byte = 0
    Private CotTen As Byte = 1
    Private CotDV As Byte = 2
    Private CotSL As Byte = 3
    Private CotDG As Byte = 4
    Private CotNgay As Byte = 5
    Private CotMaNhaSX As Byte = 6

    ''' <summary>
    ''' Releases the form's state and closes the connection, then sets ChoPhepUnLoad before Close so
    ''' FormClosing lets the form unload instead of hiding it.
    ''' </summary>
    Public Sub Destructor()
        DuongDan = Nothing
        TenTep = Nothing
        MaNhaCungCap = Nothing
        MaTinh = Nothing

        TextCellType = Nothing
        NcKL = Nothing
        NcDG = Nothing
        DateCellType = Nothing

        CloseConnection(Cn, True)
        FormChu = Nothing
        ChoPhepUnLoad = True
        Me.Close()
    End Sub

    ''' <summary>
    ''' Returns 0 on success, or the code from the first failing step or runtime error; the parent
    ''' form's caption is borrowed as a progress message and put back at L1 on every path.
    ''' </summary>
    Public Function HienThi() As Integer
        On Error GoTo L1
        Dim Caption As String

        Cursor.Current = Cursors.WaitCursor
        Caption = FormChu.Text
        If ChiHienThi = False Then
            ' A result of 9999 (old file could not be deleted) is not fatal: the run carries on
            ' and opens whatever local file is already there.
            KQ = DownloadBaoGia()
            If KQ <> 0 AndAlso KQ <> 9999 Then
                HienThi = KQ
                GoTo L1
            End If

            FormChu.Text = "Đang nạp dữ liệu. Xin hãy đợi ..."

            'Ket noi data8.mdb
            KQ = KetNoiBaoGia()
            If KQ <> 0 Then
                HienThi = KQ
                GoTo L1
            End If

            NapCacDanhSach(False)

            ' Light blue background used by grdBaoGia_LeaveCell to highlight the active row.
            SelectedColor = Color.FromArgb(255, 216, 228, 248)

            'Do du lieu Bao gia
            NapDuLieu()
            DinhDang()
        End If

        FormChu.Text = Caption

        Cursor.Current = Cursors.Default

        ' The dialog result is stored only in KQ; the caller reads the outcome from Tag and
        ' VatTuChon instead.
        KQ = Me.ShowDialog
L1:
        FormChu.Text = Caption
        Caption = Nothing
        Cursor.Current = Cursors.Default
        If Err.Number <> 0 Then
            HienThi = Err.Number
            Err.Clear()
        End If
    End Function

    ''' <summary>
    ''' Returns 1 when no network is available, 9999 when the previous local copy cannot be deleted,
    ''' the error number when the download fails, and 0 otherwise.
    ''' </summary>
    Private Function DownloadBaoGia() As Integer
        On Error GoTo L0
        Dim DiaChiFTP As String

        FormChu.Text = "Dang kiem tra ket noi Internet. Xin hay doi ..."
        If My.Computer.Network.IsAvailable = False Then
            DownloadBaoGia = 1

            Cursor.Current = Cursors.Default
            KQ = MessageBox.Show("May tinh chua ket noi voi mang Internet." & vbCrLf & _
                                 "Xin hay kiem tra lai ket noi Internet", "Thong bao !", _
                                 MessageBoxButtons.OK, MessageBoxIcon.Warning)
        Else
            FormChu.Text = "Dang tai ve tep Bao gia. Xin hay doi ..."
            DiaChiFTP = "http://www.quotes-vendor.example/BaoGia/BaoGia.zip"
            ' The download is saved as a .vtu file under the program's Templates folder, and
            ' KetNoiBaoGia later opens that same path.
            TenTep = DuongDan & "\Templates\BaoGia.vtu"

            ' The old copy is deleted first so a stale file cannot be mistaken for a fresh
            ' download.
            KQ = XoaTep(TenTep)
            If KQ <> 0 Then
                DownloadBaoGia = 9999
            Else
                ' Empty user name and password, no progress UI, a 100000 ms timeout and overwrite
                ' enabled; any failure raises an error that is handled at L0.
                My.Computer.Network.DownloadFile(DiaChiFTP, TenTep, "", "", False, 100000, True)
            End If
        End If
L0:
        DiaChiFTP = Nothing

        If Err.Number <> 0 Then
            DownloadBaoGia = Err.Number

            Cursor.Current = Cursors.Default
            KQ = MessageBox.Show("Không tải được tệp Báo giá từ máy chủ. " & _
                                 "Xin kiểm tra lại kết nối Internet", "Cảnh báo !", _
                                 MessageBoxButtons.OK, MessageBoxIcon.Warning)

            Err.Clear()
        End If
    End Function

    ''' <summary>
    ''' Returns 0 when the file is absent or was deleted, otherwise the runtime error number; the
    ''' parameter shadows the field of the same name.
    ''' </summary>
    Private Function XoaTep(ByRef TenTep As String) As Integer
        On Error GoTo L0
        If File.Exists(TenTep) = True Then File.Delete(TenTep)

        Return 0
L0:
        If Err.Number <> 0 Then
            XoaTep = Err.Number
            Err.Clear()
        End If
    End Function

    ''' <summary>
    ''' Returns 9999 when the quote file is missing or no connection object results; success falls
    ''' through to L0 and returns the default 0.
    ''' </summary>
    Private Function KetNoiBaoGia() As Integer
        On Error GoTo L0
        If File.Exists(TenTep) = True Then
            CreateConnection(Cn, TenTep)
            If Cn Is Nothing Then Return 9999
        Else
            Return 9999
        End If
L0:
        If Err.Number <> 0 Then
            KetNoiBaoGia = Err.Number
            Err.Clear()
        End If
    End Function

    ''' <summary>
    ''' With ChiNapDsVatTu True, only the item-name list is refilled, filtered to the selected type;
    ''' this is what the option-button handlers do, leaving the supplier and province lists
    ''' untouched.
    ''' </summary>
    Private Sub NapCacDanhSach(ByRef ChiNapDsVatTu As Boolean)

        Dim iLoaiVatTu As eLoaiVatTu = eLoaiVatTu.None
        Dim Rd As OleDbDataReader
        Dim SqlRead As String
        Dim i As Integer

        ' Select Case True takes the first option button that is checked; if neither is, every
        ' type is listed.
        Select Case True
            Case optVL.Checked
                iLoaiVatTu = eLoaiVatTu.VatLieu

            Case optMay.Checked
                iLoaiVatTu = eLoaiVatTu.MayXD

        End Select

        lstTenVT.Items.Clear()
        SqlRead = "Select Distinct TenVT From BaoGia"
        If iLoaiVatTu <> eLoaiVatTu.None Then SqlRead = SqlRead & " Where ChungLoai = " & iLoaiVatTu
        SqlRead = SqlRead & " Order By TenVT"

        KQ = CreateReadOnlyTable(TenTep, Rd, Cn, SqlRead, False)

        ' A non-zero result or an empty reader leaves the list empty instead of failing.
        If KQ = 0 AndAlso Rd.HasRows = True Then
            Do While Rd.Read
                KQ = lstTenVT.Items.Add(Rd("TenVT"))
            Loop
        End If

        If ChiNapDsVatTu = True Then GoTo L0

        'Nap danh sach nha cung cap
        SqlRead = "Select MaSo, TenDonVi From NhaCungCap Order By TenDonVi"
        KQ = CreateReadOnlyTable(TenTep, Rd, Cn, SqlRead, False)
        If KQ = 0 AndAlso Rd.HasRows = True Then
            ' i starts at -1 so the first row lands at index 0, keeping array index equal to the
            ' list item index.
            i = -1
            Do While Rd.Read
                i += 1
                ReDim Preserve MaNhaCungCap(i)
                MaNhaCungCap(i) = Rd("MaSo")

                KQ = lstNhaSX.Items.Add(Rd("TenDonVi"))
            Loop
        End If

        'Nap danh sach tinh thanh
        SqlRead = "Select MaSo, TenTinh From Tinh Order By TenTinh"
        KQ = CreateReadOnlyTable(TenTep, Rd, Cn, SqlRead, False)
        If KQ = 0 AndAlso Rd.HasRows = True Then
            i = -1
            Do While Rd.Read
                i += 1
                ReDim Preserve MaTinh(i)
                MaTinh(i) = Rd("MaSo")

                KQ = lstTinh.Items.Add(Rd("TenTinh"))
            Loop
        End If

' Every path, including the early jump, closes the reader here.
L0:
        SqlRead = Nothing
        CloseTable(Rd, True)
    End Sub

    ''' <summary>
    ''' Builds the grid query from the current filters, rebinds the grid, numbers the rows and
    ''' resets the row-height flags.
    ''' </summary>
    Private Sub NapDuLieu()
        Dim SqlRead As String
        Dim Tb As DataTable
        Dim LoaiVT As eLoaiVatTu
        Dim FirstWhere As Boolean
        Dim c As Short
        Dim i As Integer

        ' Widths are captured before the DataSource is replaced, because DinhDang puts them back
        ' after rebinding.
        i = shBaoGia.Columns.Count - 1
        If RongCot Is Nothing Then ReDim RongCot(i)
        For c = 0 To i
            RongCot(c) = shBaoGia.Columns(c).Width
        Next

        LoaiVT = eLoaiVatTu.None
        Select Case True
            Case optVL.Checked
                LoaiVT = eLoaiVatTu.VatLieu
                shBaoGia.Columns(CotTen).Label = "Tên / chủng loại Vật liệu"

            Case optMay.Checked
                LoaiVT = eLoaiVatTu.MayXD
                shBaoGia.Columns(CotTen).Label = "Tên / chủng loại Máy xây dựng"

            Case Else
                shBaoGia.Columns(CotTen).Label = "Tên / chủng loại vật tư"
        End Select

        'Dang lenh Select
        SqlRead = "Select STT, TenVT, DvTinh, SoLuong, DonGia, NgayBaoGia, NhaCungCap " & _
                  "From BaoGia Where"

        ' With no type chosen, ChungLoai <> 0 matches every typed row, so the Where clause always
        ' has a first condition that the And parts can follow.
        If LoaiVT <> eLoaiVatTu.None Then
            SqlRead = SqlRead & " ChungLoai = " & LoaiVT
        Else
            SqlRead = SqlRead & " ChungLoai <> " & LoaiVT
        End If

        ' Each checked list adds one bracketed Or group joined by And; for example, with Materials
        ' and names A and B checked: Where ChungLoai = 1 And (TenVT = 'A' Or TenVT = 'B') Order By
        ' ....
        If lstTenVT.CheckedItems.Count > 0 Then
            FirstWhere = True
            For c = 0 To lstTenVT.Items.Count - 1
                If lstTenVT.GetItemChecked(c) = True Then
                    If FirstWhere Then
                        FirstWhere = False
                        SqlRead = SqlRead & " And (" & _
                                  "TenVT = '" & Replace(lstTenVT.Items.Item(c).ToString(), "'", "''") & "'"
                    Else
                        SqlRead = SqlRead & " Or TenVT = '" & Replace(lstTenVT.Items.Item(c).ToString(), "'", "''") & "'"
                    End If
                End If
            Next

            SqlRead = SqlRead & ")"
        End If

        If lstNhaSX.CheckedItems.Count > 0 Then
            FirstWhere = True
            ' Index c is used on MaNhaCungCap as well, which depends on the array and lstNhaSX
            ' being filled in the same order.
            For c = 0 To lstNhaSX.Items.Count - 1
                If lstNhaSX.GetItemChecked(c) = True Then
                    If FirstWhere = True Then
                        FirstWhere = False
                        SqlRead = SqlRead & " And (NhaCungCap = '" & Replace(MaNhaCungCap(c), "'", "''") & "'"
                    Else
                        SqlRead = SqlRead & " Or NhaCungCap = '" & Replace(MaNhaCungCap(c), "'", "''") & "'"
                    End If
                End If
            Next

            SqlRead = SqlRead & ")"
        End If

        If lstTinh.CheckedItems.Count > 0 Then
            FirstWhere = True
            For c = 0 To lstTinh.Items.Count - 1
                If lstTinh.GetItemChecked(c) = True Then
                    If FirstWhere = True Then
                        FirstWhere = False
                        SqlRead = SqlRead & " And (Tinh = '" & Replace(MaTinh(c), "'", "''") & "'"
                    Else
                        SqlRead = SqlRead & " Or Tinh = '" & Replace(MaTinh(c), "'", "''") & "'"
                    End If
                End If
            Next

            SqlRead = SqlRead & ")"
        End If

        SqlRead = SqlRead & " Order By TenVT, NgayBaoGia, NhaCungCap"

        Tb = CreateMoveAbleTable(Cn, SqlRead)
        shBaoGia.DataSource = Tb

        i = shBaoGia.Rows.Count - 1

        If i > -1 Then
            For c = 0 To i
                ' The STT column is overwritten with 1..n in display order, replacing the stored
                ' values.
                shBaoGia.Cells(c, CotSTT).Value = c + 1
            Next

            ' One height flag per row; all start False so each row is fitted the first time it
            ' scrolls into view.
            ReDim ReSized(i)

            'Hien thi thong tin nha san xuat
            HienThiThongTinNhaSX(shBaoGia.ActiveRowIndex)
        Else
            ReSized = Nothing
            rtThongTin.Text = String.Empty
        End If

        SqlRead = Nothing
        Tb = Nothing
    End Sub

    ''' <summary>
    ''' Fills rtThongTin with contact details for the supplier whose code is in the given row's
    ''' supplier column, and clears it for a negative row or an empty code.
    ''' </summary>
    Private Sub HienThiThongTinNhaSX(ByRef Dong As Integer)
        If shBaoGia.Rows.Count < 0 Then
            rtThongTin.Text = String.Empty
            Exit Sub
        End If

        If Dong < 0 Then
            rtThongTin.Text = String.Empty
            Exit Sub
        End If

        Dim Tb As DataTable
        Dim ChiSo As Short
        Dim MaSoNhaSX As String
        Dim MaSoTinh As String
        Dim Rd As OleDbDataReader
        Dim SqlRead As String
        Dim TenTinh As String
        Dim ThongTin As String

        MaSoNhaSX = shBaoGia.Cells(Dong, CotMaNhaSX).Text
        If MaSoNhaSX = String.Empty Then
            rtThongTin.Text = String.Empty
            Exit Sub
        End If

        SqlRead = "Select * From NhaCungCap Where MaSo = '" & Replace(MaSoNhaSX, "'", "''") & "'"
        KQ = CreateReadOnlyTable(TenTep, Rd, Cn, SqlRead, False)
        If KQ = 0 AndAlso Rd.HasRows = True Then
            KQ = Rd.Read

            ThongTin = "Nhà sản xuất / cung cấp : " & Rd("TenDonVi") & vbCrLf
            ThongTin = ThongTin & "Địa chỉ : " & Rd("DiaChiGiaoDich") & vbCrLf
            ThongTin = ThongTin & "Tel 1 : " & Rd("DienThoai1") & vbCrLf
            ThongTin = ThongTin & "Tel 2 : " & Rd("DienThoai2") & vbCrLf
            ThongTin = ThongTin & "Tel 3 : " & Rd("DienThoai3") & vbCrLf
            ThongTin = ThongTin & "Fax : " & Rd("Fax") & vbCrLf
            ThongTin = ThongTin & "Người liên hệ 1 : " & Rd("NguoiLienHe1") & ".  Mobi : " & Rd("Mobile1") & vbCrLf
            ThongTin = ThongTin & "Người liên hệ 2 : " & Rd("NguoiLienHe2") & ".  Mobi : " & Rd("Mobile2") & vbCrLf
            ThongTin = ThongTin & "Người liên hệ 3 : " & Rd("NguoiLienHe3") & ".  Mobi : " & Rd("Mobile3") & vbCrLf
            ThongTin = ThongTin & "Email : " & Rd("Email") & vbCrLf
            ThongTin = ThongTin & "Website : " & Rd("WebSite") & vbCrLf

            ' The province code is turned into its name by finding it in MaTinh and reading the
            ' lstTinh item at the same index; if it is not found, the name is left blank.
            MaSoTinh = Rd("Tinh").ToString()
            For ChiSo = 0 To If(MaTinh Is Nothing, -1, MaTinh.GetUpperBound(0))
                If MaSoTinh = MaTinh(ChiSo) Then
                    TenTinh = lstTinh.Items.Item(ChiSo)
                    Exit For
                End If
            Next
            ThongTin = ThongTin & "Tại tỉnh : " & TenTinh & vbCrLf

            ThongTin = ThongTin & "Thành phố : " & Rd("ThanhPho")

            rtThongTin.Text = ThongTin
        Else
            rtThongTin.Text = String.Empty
        End If

        SqlRead = Nothing
        ThongTin = Nothing
        MaSoTinh = Nothing
        TenTinh = Nothing
        Tb = Nothing
        CloseTable(Rd, True)
    End Sub

    ''' <summary>
    ''' Locks every column so the grid is read-only, restores the saved widths, then gives each
    ''' column range its cell type and alignment.
    ''' </summary>
    Private Sub DinhDang()
        Dim Kieu As Short
        Dim i As Integer
        Dim c As Byte

        For c = 0 To shBaoGia.Columns.Count - 1
            shBaoGia.Columns(c).Locked = True
            shBaoGia.Columns(c).Width = RongCot(c)
        Next

        i = shBaoGia.Rows.Count - 1
        If i < 0 Then Exit Sub

        TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        TextCellType.WordWrap = True

        ' Kieu 0 and 1 ask TaoNumberCellType for two different number styles, one for the row
        ' number and quantity, one for the unit price, both using comma and period as separators.
        Kieu = 0
        NcKL = TaoNumberCellType(Kieu, ",", ".")
        Kieu = 1
        NcDG = TaoNumberCellType(Kieu, ",", ".")

        DateCellType = New FarPoint.Win.Spread.CellType.DateTimeCellType
        DateCellType.DateSeparator = "/"
        DateCellType.DateTimeFormat = FarPoint.Win.Spread.CellType.DateTimeFormat.ShortDate
        DateCellType.UserDefinedFormat = "dd/MM/yyyy"

        shBaoGia.Cells(0, CotSTT, i, CotSTT).CellType = NcKL
        shBaoGia.Cells(0, CotTen, i, CotDV).CellType = TextCellType
        shBaoGia.Cells(0, CotSL, i, CotSL).CellType = NcKL
        shBaoGia.Cells(0, CotDG, i, CotDG).CellType = NcDG
        shBaoGia.Cells(0, CotNgay, i, CotNgay).CellType = DateCellType

        shBaoGia.Cells(0, CotSTT, i, CotSTT).HorizontalAlignment = CellHorizontalAlignment.Center
        shBaoGia.Cells(0, CotDV, i, CotSL).HorizontalAlignment = CellHorizontalAlignment.Center
        shBaoGia.Cells(0, CotNgay, i, CotMaNhaSX).HorizontalAlignment = CellHorizontalAlignment.Center

        ' Fits the heights of the rows that are visible now; rows further down are fitted on
        ' scrolling via grdBaoGia_TopChange.
        TuDongCoGianDong()
    End Sub

    Private Sub grdBaoGia_LeaveCell( _
            ByVal sender As Object, ByVal e As FarPoint.Win.Spread.LeaveCellEventArgs) _
            Handles grdBaoGia.LeaveCell

        Dim RowOld As Integer
        Dim ColOld As Integer
        Dim RowNew As Integer
        Dim ColNew As Integer

        RowOld = e.Row
        ColOld = e.Column
        RowNew = e.NewRow
        ColNew = e.NewColumn

        ' Index -1 means no row on that side, so only real rows are recoloured; the whole row is
        ' painted, not just the cell.
        If RowOld > -1 Then shBaoGia.Cells(RowOld, 0, RowOld, shBaoGia.ColumnCount - 1).BackColor = Color.White
        If RowNew > -1 Then shBaoGia.Cells(RowNew, 0, RowNew, shBaoGia.ColumnCount - 1).BackColor = SelectedColor

        HienThiThongTinNhaSX(RowNew)
    End Sub

    Private Sub grdBaoGia_TopChange( _
            ByVal sender As Object, ByVal e As FarPoint.Win.Spread.TopChangeEventArgs) _
            Handles grdBaoGia.TopChange
        TuDongCoGianDong()
    End Sub

    ''' <summary>
    ''' Fits word-wrapped rows only inside the visible viewport, with 2 pixels of padding. For
    ''' example, a viewport of rows 10 to 30 over 25 rows is clamped to 10..24, and rows already
    ''' flagged are skipped.
    ''' </summary>
    Private Sub TuDongCoGianDong()
        Dim top As Integer
        Dim bottom As Integer
        Dim i As Integer
        Dim j As Integer

        j = shBaoGia.Rows.Count - 1
        If j < 0 Then Exit Sub

        top = grdBaoGia.GetViewportTopRow(0)
        bottom = grdBaoGia.GetViewportBottomRow(0)

        If bottom > j Then bottom = j

        For i = top To bottom
            If ReSized(i) = False Then
                ReSized(i) = True
                shBaoGia.Rows(i).Height = shBaoGia.GetPreferredRowHeight(i, True, False) + 2
            End If
        Next
    End Sub

    ''' <summary>
    ''' Reapplies the current filters; DinhDang must follow NapDuLieu because rebinding drops the
    ''' cell types and widths.
    ''' </summary>
    Private Sub cmdCapNhat_Click( _
            ByVal sender As Object, ByVal e As EventArgs) Handles cmdCapNhat.Click
        NapDuLieu()
        DinhDang()
    End Sub

    ''' <summary>
    ''' Copies the active row into VatTuChon, or blanks it when there is no valid row, then sets Tag
    ''' to "OK" and hides the form so the caller can tell a confirmed choice from cmdDong.
    ''' </summary>
    Private Sub cmdChon_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdChon.Click
        Dim Chon As Boolean = False
        Dim i As Integer
        Dim Rd As OleDbDataReader
        Dim SqlRead As String

        If shBaoGia.Rows.Count > 0 Then
            i = shBaoGia.ActiveRowIndex
            If i > -1 AndAlso i < shBaoGia.Rows.Count Then
                Chon = True

                VatTuChon.Ten = shBaoGia.Cells(i, CotTen).Text
                ' The code is not one of the grid's columns, so it is read from the first BaoGia
                ' row with the same name.
                SqlRead = "Select Top 1 MSVT From BaoGia Where TenVT = '" & Replace(VatTuChon.Ten, "'", "''") & "'"
                KQ = CreateReadOnlyTable(TenTep, Rd, Cn, SqlRead, False)
                If KQ = 0 AndAlso Rd.HasRows = True Then
                    KQ = Rd.Read
                    VatTuChon.MaSo = Rd("MSVT")
                End If

                VatTuChon.DonVi = shBaoGia.Cells(i, CotDV).Text
                VatTuChon.DonGia = shBaoGia.Cells(i, CotDG).Value
            End If
        End If

        If Chon = False Then
            VatTuChon.MaSo = String.Empty
            VatTuChon.Ten = String.Empty
            VatTuChon.DonVi = String.Empty
            VatTuChon.DonGia = 0
        End If

        Me.Tag = "OK"
        Me.Hide()

        SqlRead = Nothing
        CloseTable(Rd, True)
    End Sub

    Private Sub cmdDong_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdDong.Click
        Me.Hide()
    End Sub

    ''' <summary>
    ''' Hiding instead of closing keeps the loaded data for a later HienThi with ChiHienThi set.
    ''' </summary>
    Private Sub frmBaoGia_FormClosing( _
            ByVal sender As Object, ByVal e As FormClosingEventArgs) Handles Me.FormClosing
        If ChoPhepUnLoad = False Then
            e.Cancel = True
            Me.Hide()
        End If
    End Sub

    ''' <summary>
    ''' Only the newly checked button reacts, so switching types reloads the name list once rather
    ''' than twice.
    ''' </summary>
    Private Sub optVL_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) _
            Handles optVL.CheckedChanged
        If optVL.Checked = True Then
            lblTenVT.Text = "Chủng loại Vật liệu"
            NapCacDanhSach(True)
        End If
    End Sub

    Private Sub optMay_CheckedChanged( _
            ByVal sender As Object, ByVal e As EventArgs) Handles optMay.CheckedChanged
        If optMay.Checked = True Then
            lblTenVT.Text = "Chủng loại Máy xây dựng"
            NapCacDanhSach(True)
        End If
    End Sub
End Class
