' Manages mortar appendix records in two grids. One grid lists codes with their names and units.
' The other lists, for the selected code, each material's code, name, unit and amount.
' Construction wires the form's controls into the inherited fields. NhapSua loads the records,
' opens a second connection to the reference material table and shows the dialog. TraDinhMuc
' refills the consumption grid whenever a record is shown or saved, and saving goes through
' ThemSuaBanGhi, which validates the code and has ThemSuaHaoPhiDinhMuc rewrite that code's rows in
' one transaction.
Imports G8Data.cDataProcess

''' <summary>
''' Reuses the inherited material form logic, swapping in the mortar appendix table type, field
''' names and dialog.
''' </summary>
Public Class clsPLV
    Inherits DuToanEx60.clsVatLieu

    ''' <summary>
    ''' Row count the consumption grid is reset to before each fill and after each delete. It comes
    ''' from the designer's row count, or is 20 when the sheet has none.
    ''' </summary>
    Private SoDongHaoPhiMacDinh As SByte
    ''' <summary>
    ''' Code of the record shown last; NhapSua jumps back to it when it is set and not empty.
    ''' </summary>
    Public MaPLVHienTai As String
    ''' <summary>
    ''' Material table and its file in the reference setup, resolved by KetNoiCSDLVatTu and used
    ''' only to look up material names and units.
    ''' </summary>
    Private TenBangVatLieu As String, TenTepVatLieu As String
    ''' <summary>
    ''' Connection to the material file, kept apart from the appendix connection CnVT; opened in
    ''' KetNoiCSDLVatTu and closed in Destructor.
    ''' </summary>
    Private CnVatLieu As OleDb.OleDbConnection
    ''' <summary>
    ''' Number cell type with 6 decimals for the amount column, column 3.
    ''' </summary>
    Private NcHPDM As FarPoint.Win.Spread.CellType.NumberCellType
    Private WithEvents frmVT As DuToanEx60.frmPLV
    Private WithEvents cmdXoaHP As Button
    Private WithEvents cmdVatLieu As Button
    Private WithEvents cmdChenDong As Button
    Private WithEvents grdHP As FarPoint.Win.Spread.FpSpread
    Private shHP As FarPoint.Win.Spread.SheetView

    ''' <summary>
    ''' Returns 0, or the trapped error number. Order matters: shVT and shHP must exist before
    ''' SoDongHaoPhiMacDinh is read, and Txt must be sized from TongField before its boxes are
    ''' bound.
    ''' </summary>
    Friend Overrides Function Constructor() As Integer
        On Error GoTo Thoat
        ChoPhepUnload = False
        LoaiCSDL = clsVatLieu.eLoaiCSDL.PLVua
        TongTinh = -1
        DaSuaDoi = False
        IDFieldName = "MSPLV"
        TenTruongTen = "TenPLV"
        CotTen = 1
        CotCanLoc = -1
        CotVuaLoc = -1

        frmVT = New DuToanEx60.frmPLV
        frmThat = frmVT
        ChkTiep = frmVT.ChkTiep
        txtDV = frmVT.txtDV
        txtTen = frmVT.txtTen
        txtMS = frmVT.txtMS
        txtLocTheoCot = frmVT.txtLocTheoCot
        cbTinh = frmVT.CbTinh
        cbVT = frmVT.CbVL

        'Các đối tượng Spread
        grdVT = frmVT.grdVT
        grdVT.EditModeReplace = True
        shVT = grdVT.Sheets(0)
        grdHP = frmVT.grdHP
        grdHP.EditModeReplace = True

        grdVT.AutoClipboard = False
        grdVT.ScrollTipPolicy = FarPoint.Win.Spread.ScrollTipPolicy.Vertical

        'Hao phí
        shHP = grdHP.Sheets(0)

        'Bỏ không hiện các ô có giá trị 0
        shVT.DisplayZero = False
        shHP.DisplayZero = False

        SoDongHaoPhiMacDinh = shHP.Rows.Count
        If SoDongHaoPhiMacDinh <= 0 Then SoDongHaoPhiMacDinh = 20

        CmdBack = frmVT.cmdBack
        CmdNext = frmVT.cmdNext
        CmdThem = frmVT.cmdThem
        CmdXoa = frmVT.cmdXoa
        CmdSua = frmVT.cmdSua
        CmdNew = frmVT.CmdNew
        CmdShowAll = frmVT.CmdShowAll
        CmdDong = frmVT.CmdDong
        chkTuTrongTu = frmVT.chkTuTrongTu
        CmdXoaBangVT = frmVT.CmdXoaBangVL
        CmdChon = frmVT.cmdChon

        cmdChenDong = frmVT.cmdChenDong
        cmdXoaHP = frmVT.cmdXoaHP
        cmdVatLieu = frmVT.cmdVatLieu

        TongField = 2
        ' With TongField at 2 this gives three slots, 0 to 2, for code, name and unit, in the same
        ' order as FieldName.
        ReDim Txt(TongField)
        For i As Byte = 0 To 2
            Txt(i) = New DuToanEx60.clsNewTextBox(clsNewTextBox.eKieuDuLieu.KieuText)
        Next
        Txt(0).pTextBox = txtMS
        Txt(1).pTextBox = txtTen
        Txt(2).pTextBox = txtDV

        ReDim FieldName(TongField)
        FieldName(0) = "MsPlv"
        FieldName(1) = "TenPLV"
        FieldName(2) = "DonVi"

        LayDoRongCot()

        TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        TextCellType.WordWrap = True
        ' Every place that adds or retypes consumption rows reapplies this type to column 3 and
        ' TextCellType to columns 0 to 2.
        NcHPDM = G8Data.cUtilities.TaoNumberCellType(6, ",", ".", True)
        ' Distinct is needed because the table stores one row per material of a code, and each row
        ' repeats the code, name and unit.
        SQLChuan = "Select Distinct MsPlv, TenPLV, DonVi"

        Exit Function
Thoat:
        Constructor = Err.Number
        ErrHdObject.Trap(Err.Number, Err.Description, "Dòng : " & Erl() & ". Module : clsPLV.Constructor")
        Err.Clear()

    End Function

    ''' <summary>
    ''' Releases the base objects first, then this class's connection and controls. The success path
    ''' falls into Thoat with no error set, so only errors are reported, and ErrHdObject is cleared
    ''' either way.
    ''' </summary>
    Public Function Destructor() As Integer

        On Error GoTo Thoat
        KQ = MyBase.Destructor()
        MaPLVHienTai = Nothing
        TenBangVatLieu = Nothing
        TenTepVatLieu = Nothing
        CloseConnection(CnVatLieu, True)
        NcHPDM = Nothing

        cmdXoaHP = Nothing
        cmdVatLieu = Nothing
        cmdChenDong = Nothing

        shHP = Nothing

        grdHP = Nothing

        frmVT = Nothing
Thoat:
        If Err.Number Then
            Destructor = Err.Number
            ErrHdObject.Trap(Err.Number, Err.Description, "Dòng : " & Erl() & ". Module : Destructor")
            Err.Clear()
        End If
        ErrHdObject = Nothing
    End Function

    ''' <summary>
    ''' Returns the first nonzero code from loading or connecting and then skips the dialog.
    ''' Otherwise it returns 0 after the dialog closes, since the ShowDialog result stays in KQ.
    ''' </summary>
    Public Overrides Function NhapSua() As Integer

        On Error GoTo Thoat

        'Canh giữa tiêu đề hỗ phí
        shHP.Columns(0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        shHP.Columns(2).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center

        'Hiện hữu toàn bộ các vật tư vào grdVT & Text
        KQ = NapDuLieuLenForm()

        If KQ <> 0 Then NhapSua = KQ : Exit Function

        'Kết nối cơ sở dữ liệu vật tư tham chiếu, mở cho nhập từ điển vật tư
        KQ = KetNoiCSDLVatTu()
        If KQ <> 0 Then NhapSua = KQ : Exit Function

        If MaPLVHienTai IsNot Nothing AndAlso MaPLVHienTai <> gcRong Then
            NhayVeViTriCu(MaPLVHienTai)
            ' A leave-cell event for the current cell is built by hand, so the handler that runs
            ' when the user leaves a cell also runs for the row NhayVeViTriCu selected.
            Dim ArgsTam As New FarPoint.Win.Spread.LeaveCellEventArgs(Nothing, shVT.ActiveRowIndex, shVT.ActiveColumnIndex, shVT.ActiveRowIndex, shVT.ActiveColumnIndex)
            grdVT_LeaveCell(Nothing, ArgsTam)
            ArgsTam = Nothing
        Else
            ' The first load ran before the material connection existed, so its rows are shown now.
            TraDinhMuc()
        End If

        'Hiện form nhập sửa
        KQ = frmVT.ShowDialog()

        Exit Function
Thoat:
        NhapSua = Err.Number
        ErrHdObject.Trap(Err.Number, Err.Description, "Dòng : " & Erl() & ". Module : clsPLV.NhapSua")
        Err.Clear()
    End Function

    Friend Overrides Sub GanTieuDeCot()
        MyBase.GanTieuDeCot()
        shVT.Columns(1).Label = "Tên phụ lục vữa"
    End Sub

    ''' <summary>
    ''' Rebuilds the consumption grid for the code in the code box, reading rows in STT order so
    ''' they show in their saved order. It exits at once until KetNoiCSDLVatTu has set a material
    ''' table and connection, since every row needs a name and unit from there. Example: with 20
    ''' default rows and 23 stored materials, rows 0 to 19 are filled in place, and the grid grows
    ''' by one row for each of the last three, ending at 23.
    ''' </summary>
    Friend Overrides Sub TraDinhMuc()
        On Error GoTo Thoat

        If TenBangVatLieu Is Nothing OrElse TenBangVatLieu = gcRong OrElse CnVatLieu Is Nothing Then Exit Sub
        Dim rsADO As OleDb.OleDbDataReader
        Dim sSQL As String, MaPLV As String
        Dim StrTam As String, DonVi As String, HP As Double
        Dim STT As Short, TimThay As Boolean

        ' MaPLV holds the record code for the query and is then reused for each material code
        ' read.
        MaPLV = Txt(0).Text.Trim

        sSQL = "Select MaVT, HP From [" & TenBangVT & "] Where MSPLV = '" & Replace(MaPLV, "'", "''") & "' Order By STT"
        KQ = CreateReadOnlyTable(TenTepVT, rsADO, CnVT, sSQL, False)

        'Xoá các giá trị của bảng Hao Phí cho chắc
        shHP.ClearRange(0, 0, shHP.Rows.Count, shHP.Columns.Count, True)

        'Xé dòng cho vừa định mức
        shHP.Rows.Count = SoDongHaoPhiMacDinh
        shHP.Cells(0, 0, shHP.Rows.Count - 1, 2).CellType = TextCellType
        shHP.Cells(0, 3, shHP.Rows.Count - 1, 3).CellType = NcHPDM

        STT = -1

        While rsADO.Read
            MaPLV = rsADO("MaVT").Trim

            ' Rows with a blank material code are skipped and use up no grid row, so STT counts
            ' only shown rows.
            If MaPLV <> gcRong Then
                ' An unknown code comes back with an empty name and unit, and its row still shows
                ' the code and amount.
                TraTenVatLieu(MaPLV, StrTam, DonVi, TimThay)

                HP = rsADO("HP")

                STT = STT + 1

                If shHP.Rows.Count < STT + 1 Then
                    shHP.Rows.Count += 1
                End If
                shHP.Cells(STT, 0).Text = MaPLV
                shHP.Cells(STT, 1).Text = StrTam
                shHP.Cells(STT, 2).Text = DonVi
                shHP.Cells(STT, 3).Value = HP
            End If
        End While

Thoat:
        MaPLV = Nothing
        StrTam = Nothing
        DonVi = Nothing
        sSQL = Nothing

        CloseTable(rsADO, True)

        If Err.Number Then
            ErrHdObject.Trap(Err.Number, Err.Description, "Dòng : " & Erl() & ". Module : ClsPLV.TraDinhMuc")
            Err.Clear()
        End If
    End Sub

    ''' <summary>
    ''' Looks up a material code's name and unit in the reference material table. On a hit it sets
    ''' TimThay to True and jumps past the blanking. On a miss, or with no table set, it empties Ten
    ''' and DV and leaves TimThay as passed, so callers start it at False.
    ''' </summary>
    Private Sub TraTenVatLieu(ByRef MaSo As String, ByRef Ten As String, ByRef DV As String, ByRef TimThay As Boolean)
        Dim rsADO As OleDb.OleDbDataReader, sSQL As String

        If TenBangVatLieu IsNot Nothing Then
            If TenBangVatLieu <> gcRong Then
                sSQL = "Select TenVT, DvTinh From [" & TenBangVatLieu & "] Where MSVT = '" & Replace(MaSo, "'", "''") & "'"

                KQ = CreateReadOnlyTable(TenTepVatLieu, rsADO, CnVatLieu, sSQL, False)

                If rsADO.HasRows Then
                    KQ = rsADO.Read
                    Ten = rsADO("TenVT").Trim
                    DV = rsADO("DvTinh").Trim
                    TimThay = True

                    GoTo Thoat
                End If
            End If
        End If

        Ten = gcRong
        DV = gcRong

Thoat:
        sSQL = Nothing
        CloseTable(rsADO, True)
    End Sub

    ''' <summary>
    ''' Resolves which material table the appendix type points to in the reference setup, and which
    ''' file holds it, then opens CnVatLieu on that file. Returns KhoatErr when the table is not in
    ''' that file, else 0. It runs on entry and after each combo change, so lookups follow the
    ''' current choice.
    ''' </summary>
    Private Function KetNoiCSDLVatTu() As Integer
        Dim TepHienTai As Boolean
        XacDinhTenBangTrongThamChieu(clsVatLieu.eLoaiCSDL.PLVua, clsVatLieu.eLoaiCSDL.VatLieu, TenBangVatLieu, TepHienTai)
        TenTepVatLieu = XacDinhTenTep(TepHienTai, clsVatLieu.eLoaiCSDL.VatLieu)

        Call CreateConnection(CnVatLieu, TenTepVatLieu)

        Dim BangCoTonTai As Boolean = CheckExistATableInAccessFile(CnVatLieu, TenBangVatLieu)
        If Not BangCoTonTai Then KetNoiCSDLVatTu = KhoatErr
    End Function

    ''' <summary>
    ''' Saves the text boxes and the consumption grid as a new or edited record, reloads the record
    ''' grid and shows the saved record again. Returns KhoatErr for no selected row, an empty code
    ''' or a duplicate, or the trapped error number.
    ''' </summary>
    Friend Overrides Function ThemSuaBanGhi(ByRef Them As Boolean) As Integer
        'Chép dữ liệu từ điều khiển lên sheet

        On Error GoTo Thoat

        ' Editing needs a selected row; adding does not. Duplicate codes are rejected when adding
        ' or when an edit changes the code.
        If Not Them Then
            If shVT.Rows.Count = gCSDLRong OrElse shVT.ActiveRowIndex < 0 Then
                ThemSuaBanGhi = KhoatErr
                GoTo Thoat
            End If
        End If


        ' Codes are normalized by removing every space and upper-casing, e.g. " c 12a" becomes
        ' "C12A". The grid code below gets the same rule, so an edit that changes only spacing or
        ' case is not taken as a new code.
        Txt(0).Text = Txt(0).Text.Replace(" ", gcRong).ToUpper

        Dim MaxStr As String = Txt(0).Text
        If MaxStr = gcRong Then
            KQ = MessageBox.Show("Chưa có mã số PLV. Xin hãy nhập vào trước khi Thêm / Sửa", "Thông báo !", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            ThemSuaBanGhi = KhoatErr
            GoTo Thoat
        End If

        ' Without the Them test, an edit would always find its own code and be rejected.
        If Them OrElse MaxStr <> shVT.Cells(shVT.ActiveRowIndex, 0).Text.Replace(" ", gcRong).ToUpper Then
            If KiemTraDaCoBanGhi(MaxStr) Then
                ThemSuaBanGhi = KhoatErr
                KQ = MessageBox.Show("Đã có mã số PLV " & MaxStr & " rồi.", "Thông báo !", MessageBoxButtons.OK, MessageBoxIcon.Information)
                GoTo Thoat
            End If
        End If

        'Lấy số cột đang Active
        Dim i As Byte
        ' The active column is kept so it can be restored after the grid is reloaded.
        i = shVT.ActiveColumnIndex

        'Thêm sửa hao phí định mức
        ThemSuaHaoPhiDinhMuc(Them)

        'Hiện toàn bộ các vật tư vào Focus
        If txtLocTheoCot.Text.Trim = gcRong Then
            ' The reload keeps any filter the user has typed.
            KQ = HienToanBoVT(False)
        Else
            LocTheoCot(False)
        End If


        'Chép các giá trị lại
        shVT.ActiveColumnIndex = i

        ' The saved code is found in the reloaded grid, its row is copied to the boxes, and its
        ' consumption rows are read back from the database.
        NhayVeViTriCu(MaxStr)

        HienVatTuTuSheetLenTxt(shVT.ActiveRowIndex)

        TraDinhMuc()

Thoat:
        MaxStr = Nothing

        If Err.Number Then
            ThemSuaBanGhi = Err.Number
            ErrHdObject.Trap(Err.Number, Err.Description, "Dòng : " & Erl() & ". Module : ClsPLV.ThemSuaBanGhi")
            Err.Clear()
        End If
    End Function


    ''' <summary>
    ''' Writes the consumption grid as table rows for the code in the box. When editing, every row
    ''' of the original code from the grid is deleted first, so renaming a code moves its rows. Each
    ''' nonblank material row becomes one table row that repeats code, name and unit, numbered by
    ''' STT from 51 upward in grid order: three materials get 51, 52 and 53. If no material rows
    ''' remain, only the delete runs and is committed.
    ''' </summary>
    Private Sub ThemSuaHaoPhiDinhMuc(ByRef Them As Boolean)
        Dim rsADO As OleDb.OleDbDataAdapter, TBladoADO As DataTable
        Dim sSQL As String, STT As Short, i As Short
        Dim MaVT As String, HaoPhi As Double
        Dim rw As DataRow

        On Error GoTo Thoat

        MaGoc = Nothing
        Dim MaPLV As String = Txt(0).Text.Trim.ToUpper, Ten As String = Txt(1).Text.Trim, DonVi As String = Txt(2).Text.Trim


        Dim rsChon() As DataRow, STTChon As Short
        Dim rd As OleDb.OleDbCommand, DongHienTai As Integer, GiaoDich As OleDb.OleDbTransaction

        ' The table for the new rows is read first. The delete and the insert then run in one
        ' transaction, so a failed insert leaves the code's old rows in place.
        sSQL = "Select Top 1 * From [" & TenBangVT & "]"
        ' The Top 1 select only provides a DataTable with the table's columns and an adapter with
        ' an insert command; new rows are added to it.
        TBladoADO = CreateEditableTable(sSQL, TenBangVT, TenTepVT, rsADO, CnVT, IDFieldName, False)
        GiaoDich = CnVT.BeginTransaction()
        rsADO.InsertCommand.Transaction = GiaoDich

        If Them Then
            ' The record grid is unbound and its table dropped before writing; ThemSuaBanGhi
            ' reloads it afterward.
            shVT.DataSource = Nothing : BangVT = Nothing
        Else
            DongHienTai = shVT.ActiveRowIndex
            ' MaGoc is the code as it appears in the selected grid row, and the delete matches on
            ' it.
            MaGoc = shVT.Cells(DongHienTai, 0).Text
            shVT.DataSource = Nothing : BangVT = Nothing

            sSQL = "Delete * From [" & TenBangVT & "] Where MSPLV = '" & Replace(MaGoc, "'", "''") & "'"
            rd = New OleDb.OleDbCommand(sSQL, CnVT, GiaoDich)
            KQ = rd.ExecuteNonQuery()
            rd = Nothing
        End If

        STT = 50
        STTChon = -1

        ' Loops only up to the last row holding data, so trailing empty rows are never visited;
        ' blank rows in between are skipped below.
        For i = 0 To shHP.GetLastNonEmptyRow(FarPoint.Win.Spread.NonEmptyItemFlag.Data)
            MaVT = shHP.Cells(i, 0).Text.Trim.ToUpper
            If MaVT <> gcRong Then
                rw = TBladoADO.NewRow
                STT = STT + 1
                rw("STT") = STT
                rw("MSPLV") = MaPLV
                rw("TenPLV") = Ten
                rw("DonVi") = DonVi
                rw("MaVT") = MaVT

                HaoPhi = shHP.Cells(i, 3).Value

                rw("HP") = HaoPhi
                rw("TinhTP") = "Chung"

                TBladoADO.Rows.Add(rw)
                STTChon = STTChon + 1
                ' rsChon collects only the rows added here, so Update sends just these inserts.
                ReDim Preserve rsChon(STTChon)

                rsChon(STTChon) = rw
            End If
        Next

        If STTChon > -1 Then
            KQ = rsADO.Update(rsChon)
        End If
        GiaoDich.Commit()

Thoat:
        ' After any trapped error once the transaction has begun, the delete and the inserts are
        ' rolled back together.
        If Err.Number <> 0 AndAlso GiaoDich IsNot Nothing Then GiaoDich.Rollback()
        sSQL = Nothing
        MaPLV = Nothing
        Ten = Nothing
        DonVi = Nothing
        MaVT = Nothing
        rw = Nothing
        rsChon = Nothing

        TBladoADO = Nothing
        rsADO = Nothing

        If Err.Number Then
            ErrHdObject.Trap(Err.Number, Err.Description, "Dòng : " & Erl() & ". Module : clsPLV.ThemSuaHaoPhiDinhMuc")
            Err.Clear()
        End If
    End Sub

    '=========================================================
    Private Sub cmdVatLieu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdVatLieu.Click
        ' With no code or name given, the picker opens unfiltered.
        ChonVatTu(Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' Opens a material picker on the matching material table, filtered by MaSo when given, else by
    ''' TenVT. The chosen materials are inserted as new rows at the active consumption row. Example:
    ''' at active row 4 with three chosen (TongVatTuChon 2), rows 4 to 6 get code, name and unit,
    ''' the old row 4 moves to 7, and the active column moves to the amount. Thoat destroys the
    ''' picker whenever it was created.
    ''' </summary>
    Private Sub ChonVatTu(ByRef MaSo As String, ByRef TenVT As String)
        On Error GoTo Thoat

        Dim VatTu As cHaoPhiDinhMuc
        Dim ChungPres As String = XacDinhTenBangVatTuTuongUng()
        ' With no matching table, no picker is created.
        If ChungPres = gcRong Then GoTo Thoat
        Dim i As Short, DongHienTai As Short = shHP.ActiveRowIndex

        Dim fVatLieu As DuToanEx60.clsVatLieu

        fVatLieu = New DuToanEx60.clsVatLieu

        fVatLieu.pErrFileName = ErrFileName
        fVatLieu.pBangVTHT = ChungPres
        fVatLieu.pTinhHT = cbTinh.Text
        fVatLieu.pAppPath = DuongDan

        If MaSo IsNot Nothing AndAlso MaSo <> gcRong Then
            fVatLieu.txtLocTheoCot.Text = MaSo
            fVatLieu.CotCanLoc = 0
        ElseIf TenVT IsNot Nothing AndAlso TenVT <> gcRong Then
            fVatLieu.txtLocTheoCot.Text = TenVT
            fVatLieu.CotCanLoc = 1
        End If

        fVatLieu.HienThiNutChon()

        KQ = fVatLieu.NhapSua()

        If fVatLieu.TongVatTuChon > -1 Then
            shHP.Rows.Add(DongHienTai, fVatLieu.TongVatTuChon + 1)
            For i = 0 To fVatLieu.TongVatTuChon
                VatTu = fVatLieu.VatTuChon(i)
                With VatTu
                    shHP.Cells(DongHienTai, 0).Value = .MaSo
                    shHP.Cells(DongHienTai, 1).Value = .TenVatTu
                    shHP.Cells(DongHienTai, 2).Value = .DonVi
                End With
                DongHienTai = DongHienTai + 1
            Next
            shHP.ActiveColumnIndex = 3
        End If

        KQ = grdHP.Focus

Thoat:
        ChungPres = Nothing
        VatTu = Nothing

        If fVatLieu IsNot Nothing Then
            KQ = fVatLieu.Destructor
            fVatLieu = Nothing
        End If

        If Err.Number Then
            ErrHdObject.Trap(Err.Number, Err.Description, "Dòng : " & Erl() & vbCrLf & "clsPLV.ChonVatTu")
            Err.Clear()
        End If
    End Sub

    ''' <summary>
    ''' Deletes the rows of the first selected range and appends as many empty rows at the end, so
    ''' the grid keeps its size. Example: with 20 rows and rows 3 to 5 selected (Row 3, RowCount 3),
    ''' the grid drops to 17 rows, three are added at 17, and rows 17 to 19 get the text and number
    ''' cell types.
    ''' </summary>
    Private Sub cmdXoaHP_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdXoaHP.Click
        If shHP.SelectionCount > 0 AndAlso shHP.Rows.Count > 0 Then
            Dim cellRange1 As FarPoint.Win.Spread.Model.CellRange = shHP.GetSelection(0)
            Dim Tu As Short = CType(cellRange1.Row, Short)
            Dim Den As Short = cellRange1.RowCount
            cellRange1 = Nothing
            shHP.RemoveRows(Tu, Den)
            shHP.Rows.Add(shHP.Rows.Count, Den)
            Dim Cuoi As Short = shHP.Rows.Count - 1
            Tu = Cuoi - (Den - 1)

            shHP.Cells(Tu, 0, Cuoi, 2).CellType = TextCellType
            shHP.Cells(Tu, 3, Cuoi, 3).CellType = NcHPDM
        End If

    End Sub

    ''' <summary>
    ''' Returns the material table name the way KetNoiCSDLVatTu finds it, without opening a
    ''' connection; the function's own result is passed by reference to receive it.
    ''' </summary>
    Private Function XacDinhTenBangVatTuTuongUng() As String
        Dim TepHienTai As Boolean
        XacDinhTenBangTrongThamChieu(clsVatLieu.eLoaiCSDL.PLVua, clsVatLieu.eLoaiCSDL.VatLieu, XacDinhTenBangVatTuTuongUng, TepHienTai)
    End Function

    ''' <summary>
    ''' Inserts one empty row at the active row, or at row 0 when the grid is empty, pushing later
    ''' rows down. It gets the same cell types as the other rows.
    ''' </summary>
    Private Sub cmdChenDong_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdChenDong.Click
        Dim DongHienTai As Short

        If shHP.Rows.Count > 0 Then
            DongHienTai = shHP.ActiveRowIndex
        Else
            DongHienTai = 0
        End If

        shHP.Rows.Add(DongHienTai, 1)

        shHP.Cells(DongHienTai, 0, DongHienTai, 2).CellType = TextCellType
        shHP.Cells(DongHienTai, 3).CellType = NcHPDM
    End Sub
    ''' <summary>
    ''' Insert adds a row and F8 removes the selected rows, as the two buttons do.
    ''' </summary>
    Private Sub grdHP_PreviewKeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.PreviewKeyDownEventArgs) Handles grdHP.PreviewKeyDown
        With e
            Select Case .KeyCode
                Case Keys.Insert
                    cmdChenDong_Click(Nothing, Nothing)
                Case Keys.F8
                    cmdXoaHP_Click(Nothing, Nothing)
            End Select
        End With
    End Sub

    ''' <summary>
    ''' Enter looks up the code in the current row. A known code fills the name and unit and moves
    ''' to the amount cell. An empty or unknown code opens the picker, filtered by the typed code,
    ''' or by the name in column 1 when no code was typed.
    ''' </summary>
    Private Sub grdHP_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles grdHP.KeyUp
        If e.KeyCode = Keys.Enter Then
            Dim NhayTiepTheo As Boolean = False
            Dim DongHienTai As Short = shHP.ActiveRowIndex
            Dim MaVT As String = shHP.Cells(DongHienTai, 0).Text.Trim
            Dim Ten As String, DonVi As String

            If MaVT <> gcRong Then
                TraTenVatLieu(MaVT, Ten, DonVi, NhayTiepTheo)
                If NhayTiepTheo Then
                    shHP.Cells(DongHienTai, 1).Text = Ten
                    shHP.Cells(DongHienTai, 2).Text = DonVi
                    shHP.SetActiveCell(DongHienTai, 3)
                End If
            End If

            If Not NhayTiepTheo Then
                Ten = shHP.Cells(DongHienTai, 1).Text.Trim
                ChonVatTu(MaVT, Ten)
            End If

            MaVT = Nothing : Ten = Nothing : DonVi = Nothing
        End If

    End Sub

    ''' <summary>
    ''' After the base handling, the material connection is rebuilt for the new choice. DangTinhToan
    ''' is set around the rebuild, so a combo change raised meanwhile returns at once.
    ''' </summary>
    Friend Overrides Function ComBoChange(ByRef DoiTinh As Boolean) As Integer
        If DangTinhToan Then Exit Function

        KQ = MyBase.ComBoChange(DoiTinh)

        DangTinhToan = True
        KQ = KetNoiCSDLVatTu()
        DangTinhToan = False

    End Function

    ''' <summary>
    ''' Maps MaPLV to the code with the same PC40 flag and grade and the requested aggregate index.
    ''' When LaBT is set, the code must start with C and have the given slump; otherwise it must
    ''' start with B and match the TamHop flag. On success MaPLV and TenCT change in place and True
    ''' is returned. An empty code or a failed lookup returns False and leaves both unchanged. There
    ''' is no error handler, so database errors reach the caller.
    ''' </summary>
    Public Shared Function ChuyenDoiDoSutVua(ByRef cnVua As OleDb.OleDbConnection, ByRef LoaiDM As Byte, ByRef MaPLV As String, ByRef TenCT As String, ByRef DoSut As Byte, ByRef KtHat As Byte, ByRef LaBT As Boolean) As Boolean
        Dim cnvtADO As DataTable, DaoHienHuu As Byte, DaoThayThe As Byte, i As Byte
        Dim SoPC40 As Boolean, MacVua As Short
        Dim dr As DataRow, SQL As String, TamHop As Boolean
        Dim sTablePLV As String
        Dim SoPhanTu As Byte, ViTriThayThe As Byte

        ChuyenDoiDoSutVua = False

        If MaPLV = gcRong Then Exit Function

        'Xác định SoPC40 và MacVua của vữa cần chuyển đổi
        DaoHienHuu = DoSut : DaoThayThe = KtHat

        ' Each entry has a compact and a spaced spelling at the same index; both spellings are
        ' searched and the spaced one is written.
        Dim DietMaoHiCoHT() As String = New String() {"0,5x1", "1x2", "2x4", "4x6", "4x7"}
        Dim DietMaoHienThi() As String = New String() {"0,5 x 1", "1 x 2", "2 x 4", "4 x 6", "4 x 7"}

        Dim DoSutHTBT() As String = New String() {"ML>2", "1,5-2,0", "0,7-1,4"}
        Dim DoSutHTBTHienThi() As String = New String() {"ML > 2", "1,5 - 2,0", "0,7 - 1,4"}

        ' LoaiDM of 2 or more selects the first conversion table, lower values the second; both
        ' are read with the same columns.
        If LoaiDM >= 2 Then
            sTablePLV = "ChuyenDoiDoSut10_2019"
        Else
            sTablePLV = "ChuyenDoiDoSut1776_2007"
        End If

        SQL = "Select Top 1 PC40, MacVua, DoSut, DaCat, TamHop From [" & sTablePLV & "] Where MaPLV = '" & Replace(MaPLV, "'", "''") & "'"
        cnvtADO = CreateMoveAbleTable(cnVua, SQL)

        If cnvtADO.Rows.Count = gCSDLRong Then Exit Function

        dr = cnvtADO.Rows(0)

        SoPC40 = CBool(dr("PC40"))
        MacVua = dr("MacVua")
        If LaBT Then
            ' A zero slump or aggregate argument means the current code's own value is kept.
            If DaoHienHuu = 0 Then DaoHienHuu = dr("DoSut")
            If DaoThayThe = 0 Then DaoThayThe = dr("DaCat")
        Else
            TamHop = CBool(dr("TamHop"))
        End If

        'Nếu cả hai đều là vữa hiện hữu hoặc cả hai đều là vữa tổng quát (Mác, độ sụt) thì không đổi:
        'Chỉ cho đổi khi có một vữa là vữa hiện hữu, vữa kia là mác vữa, độ sụt
        '
        'Nếu 10001-2019 cho cả hai loại vữa, vẫn ưu tiên hơn, tức là cứ cho đổi

        'Tìm con số tương đương 
        SQL = "Select Top 1 MaPLV From [" & sTablePLV & "] Where PC40 = " & SoPC40 & " And " & "MacVua = " & MacVua & " And " & "DaCat = " & DaoThayThe
        If LaBT Then
            SQL = SQL & " And Left(MaPLV,1) = 'C' And DoSut = " & DaoHienHuu
        Else
            SQL = SQL & " And Left(MaPLV,1) = 'B' And TamHop = " & TamHop
        End If
        cnvtADO = CreateMoveAbleTable(cnVua, SQL)
        If cnvtADO.Rows.Count = gCSDLRong Then Exit Function

        dr = cnvtADO.Rows(0)
        MaPLV = dr("MaPLV").ToString.Trim

        'Bắt đầu đổi trên cơ sở tên hiện tại
        ViTriThayThe = DaoThayThe - 1

        If LaBT Then
            SoPhanTu = DietMaoHiCoHT.Length - 1

            ' Example: DaoThayThe 2 gives index 1, so every other size in TenCT, whether written
            ' "0,5x1" or "0,5 x 1" and so on, becomes "1 x 2", while the target's own spellings
            ' are skipped.
            For i = 0 To SoPhanTu
                If i <> ViTriThayThe Then
                    TenCT = TenCT.Replace(DietMaoHiCoHT(i), DietMaoHienThi(ViTriThayThe))
                    TenCT = TenCT.Replace(DietMaoHienThi(i), DietMaoHienThi(ViTriThayThe))

                End If
            Next
        Else
            SoPhanTu = DoSutHTBT.Length - 1

            ' Without LaBT the same index picks among the three slump texts, and the other two are
            ' replaced by its spaced form.
            For i = 0 To SoPhanTu
                If i <> ViTriThayThe Then
                    TenCT = TenCT.Replace(DoSutHTBT(i), DoSutHTBTHienThi(ViTriThayThe))
                    TenCT = TenCT.Replace(DoSutHTBTHienThi(i), DoSutHTBTHienThi(ViTriThayThe))

                End If
            Next

        End If

        ChuyenDoiDoSutVua = True

        SQL = Nothing : sTablePLV = Nothing
        DietMaoHiCoHT = Nothing : DietMaoHienThi = Nothing
        DoSutHTBT = Nothing
        DoSutHTBTHienThi = Nothing
        dr = Nothing : cnvtADO = Nothing

    End Function

End Class
