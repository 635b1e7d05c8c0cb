' Loads rate rows from the TyLePhuCap table of the Tinh.mdb template, shows them in a grid where
' only the rate can be edited, and then either saves the edited rates back or applies them to the
' project's work items. On load, NapBangPhuCap first reads LanPhuCap from the Tinh table for the
' project's folder and price table, then loads the TyLePhuCap rows for that value. If there is a
' current item that already has a list, HienThiPhuCapHienTai replaces the grid's rates with that
' item's rates. cmdLuu writes the grid back through LuuPhuCap. cmdChapNhan copies the nonzero rows
' into the items' lists. The connection field Cn is passed to every cDataProcess call and is
' closed when the form is accepted or cancelled.
Imports DtEngine
Imports FarPoint.Win.Spread.CellType
Imports FarPoint.Win.Spread
Imports System.Data.OleDb

Public Class frmPhuCap
    ''' <summary>
    ''' Set to True only after cmdChapNhan has rewritten the items' lists, and to False on cancel.
    ''' </summary>
    Friend DaSua As Boolean = False
    Friend GiaiDoanTinh As cNhienLieu.eGiaiDoanTinh
    Friend CongTrinh As cCongTrinh
    ''' <summary>
    ''' A value of -1 means there is no current item: the load step then skips the overlay, and
    ''' cmdChapNhan exits early in current-item mode.
    ''' </summary>
    Friend SttHmHT As Short
    Private KQ As Integer
    ''' <summary>
    ''' Reset to 1 on every load and then replaced by the stored LanPhuCap. The same value filters
    ''' TyLePhuCap both when loading and when saving.
    ''' </summary>
    Private LanPC As Short

    Friend TenTepTinh As String
    Friend DuongDan As String
    '============================
    Private Cn As OleDbConnection
    '============================
    Private Const CotSTT As Byte = 0
    ''' <summary>
    ''' These indexes follow the SELECT column order (STT, TenPhuCap, TyLe1, TinhTheo), because the
    ''' grid is bound directly to the query's DataTable.
    ''' </summary>
    Private Const CotTenPC As Byte = 1
    Private Const CotTyLePC As Byte = 2
    Private Const CotTinhTheo As Byte = 3



    ''' <summary>
    ''' Returns the nonzero code from CreateReadOnlyTable if the first query fails; otherwise it
    ''' returns 0.
    ''' </summary>
    Private Function NapBangPhuCap() As Integer
        TenTepTinh = DuongDan & "\Templates\Tinh.mdb"
        LanPC = 1
        Dim Tinh_DT As DataTable
        Dim HM As cHangMuc
        Dim KieuPhanTram As PercentCellType
        Dim RdTinh As OleDbDataReader

        ' Single quotes are doubled so that folder or table names containing an apostrophe still
        ' form valid SQL literals.
        Dim CauSQL As String = _
        "Select LanPhuCap " & _
        "From Tinh " & _
        "Where ThuMuc = '" & Replace(CongTrinh.CSDL.TenThuMuc, "'", "''") & "' And " & _
            "TenDG = '" & Replace(CongTrinh.CSDL.TenBangDonGia, "'", "''") & "'"
        KQ = cDataProcess.CreateReadOnlyTable(TenTepTinh, RdTinh, Cn, CauSQL, True)
        If KQ <> 0 Then
            NapBangPhuCap = KQ
        Else
            ' If there is no matching Tinh row, or its value is null, LanPC stays 1.
            If RdTinh.Read AndAlso Not RdTinh.IsDBNull(0) Then
                LanPC = RdTinh("LanPhuCap")
            End If
            RdTinh.Close()
            RdTinh = Nothing

            ' Stored rates are divided by 100 because the percent cell type shows a fraction, so a
            ' stored 15 becomes 0.15 and displays as 15%.
            CauSQL = _
            "Select STT, TenPhuCap, TyLe/100 As TyLe1, TinhTheo " & _
            "From TyLePhuCap " & _
            "Where Tinh = '" & Replace(CongTrinh.CSDL.TenThuMuc, "'", "''") & "' And LanPhuCap = " & LanPC.ToString & " Order By STT"
            Tinh_DT = cDataProcess.CreateMoveAbleTable(CauSQL, TenTepTinh, Cn, False)
            With shPhuCap
                .DataSource = Tinh_DT
                ' Sheet protection together with the locked STT, name and TinhTheo columns leaves
                ' the rate column editable.
                .Protect = True
                .Columns(CotSTT, CotTenPC).Locked = True
                .Columns(CotTinhTheo).Locked = True

                If .ColumnCount < 5 Then .ColumnCount = 5
                .ColumnHeader.Columns(CotSTT).Label = "STT"
                .ColumnHeader.Columns(CotTenPC).Label = "Tên phụ cấp"
                .ColumnHeader.Columns(CotTyLePC).Label = "Tỷ lệ"
                .ColumnHeader.Columns(CotTinhTheo).Label = "Tính theo"
                .Columns(CotSTT).Width = 40
                .Columns(CotTenPC).Width = 300
                .Columns(CotTyLePC).Width = 50
                .Columns(CotTinhTheo).Width = 75
                .Columns(CotSTT).HorizontalAlignment = CellHorizontalAlignment.Center
                .Columns(CotTyLePC, CotTinhTheo).HorizontalAlignment = CellHorizontalAlignment.Center
            End With
            KieuPhanTram = New PercentCellType
            ' Uses a comma as the decimal mark and a dot as the thousands separator.
            KieuPhanTram.DecimalSeparator = ","
            KieuPhanTram.Separator = "."
            KieuPhanTram.DecimalPlaces = 2
            KieuPhanTram.WordWrap = True
            KieuPhanTram.LeadingZero = LeadingZero.No
            KieuPhanTram.FixedPoint = False
            KieuPhanTram.ShowSeparator = True
            shPhuCap.Columns(CotTyLePC).CellType = KieuPhanTram

            If SttHmHT > -1 Then
                HM = CongTrinh.HangMucs(SttHmHT)
                If Not HM.PhuCap Is Nothing Then
                    HienThiPhuCapHienTai(HM)
                End If
            End If
        End If
        CauSQL = Nothing
        HM = Nothing
        KieuPhanTram = Nothing
        Tinh_DT = Nothing
        ' On the success path the reader has already been closed and set to Nothing; this check
        ' covers the path where the first query failed.
        If Not RdTinh Is Nothing Then
            RdTinh.Close()
            RdTinh = Nothing
        End If
    End Function


    ''' <summary>
    ''' For each grid row, the rate is cleared to 0 and then matched against the item's list by
    ''' trimmed, case-insensitive name, with TongPhuCap used as an inclusive last index. Names the
    ''' item lacks end up at 0, which cmdChapNhan then drops.
    ''' </summary>
    Private Sub HienThiPhuCapHienTai(ByRef HM As cHangMuc)
        Dim Cell As Cell
        Dim I As Short, J As Short
        Dim PhuCap As KieuPhuCap
        Dim TenPC As String
        Dim LastRow As Short = shPhuCap.GetLastNonEmptyRow(NonEmptyItemFlag.Data)

        For I = 0 To LastRow
            Cell = shPhuCap.Cells(I, CotTyLePC)
            Cell.Value = 0.0
            TenPC = shPhuCap.Cells(I, CotTenPC).Text.Trim.ToUpper
            For J = 0 To HM.PhuCap.TongPhuCap
                PhuCap = HM.PhuCap.DsPhuCaps(J)
                If TenPC = PhuCap.TenPhuCap.Trim.ToUpper Then
                    Cell.Value = PhuCap.TyLeHT
                    Exit For
                End If
            Next
        Next
        TenPC = Nothing
        PhuCap = Nothing
        Cell = Nothing
    End Sub
    ''' <summary>
    ''' Pairs nonblank grid rows with existing TyLePhuCap rows by position in STT order: the n-th
    ''' nonblank row overwrites the n-th stored row, and rows beyond the stored count are appended.
    ''' </summary>
    Private Function LuuPhuCap() As Integer
        'Hàm này lưu tỷ lệ phụ cấp vào bảng TyLePhuCap
        Dim DaChinh As OleDbDataAdapter
        Dim Tinh_DT As DataTable

        ' AutoID is the key field that CreateEditableTable receives alongside the column
        ' definitions.
        Dim PriKey As New cOleDbField
        PriKey.Name = "AutoID"
        PriKey.OleDbType = OleDbType.Integer
        PriKey.Size = 4
        PriKey.IsKey = True

        Dim MangTruongDL(5) As cOleDbField
        MangTruongDL(0) = New cOleDbField
        MangTruongDL(0).Name = "STT"
        MangTruongDL(0).OleDbType = OleDbType.UnsignedTinyInt
        MangTruongDL(0).Size = 1
        MangTruongDL(0).AllowDbNull = True
        MangTruongDL(1) = New cOleDbField
        MangTruongDL(1).Name = "Tinh"
        MangTruongDL(1).OleDbType = OleDbType.WChar
        MangTruongDL(1).Size = 15
        MangTruongDL(1).AllowDbNull = True
        MangTruongDL(2) = New cOleDbField
        MangTruongDL(2).Name = "TenPhuCap"
        MangTruongDL(2).OleDbType = OleDbType.WChar
        MangTruongDL(2).Size = 50
        MangTruongDL(3) = New cOleDbField
        MangTruongDL(3).Name = "TyLe"
        MangTruongDL(3).OleDbType = OleDbType.Double
        MangTruongDL(3).Size = 8
        MangTruongDL(4) = New cOleDbField
        MangTruongDL(4).Name = "TinhTheo"
        MangTruongDL(4).OleDbType = OleDbType.WChar
        MangTruongDL(4).Size = 2
        MangTruongDL(5) = New cOleDbField
        MangTruongDL(5).Name = "LanPhuCap"
        MangTruongDL(5).OleDbType = OleDbType.UnsignedTinyInt
        MangTruongDL(5).Size = 1

        Dim Lan As Short = LanPC
        If Lan < 0 Then Lan = 1

        Dim I As Short
        Dim RowView As DataRow
        Dim TyLe As Double
        Dim CauSQL As String
        Dim TenBang As String = "TyLePhuCap"
        Dim TenPC As String

        CauSQL = _
            "Select STT, Tinh, TenPhuCap, TyLe, TinhTheo, LanPhuCap, AutoID " & _
            "From TyLePhuCap " & _
            "Where Tinh = '" & Replace(CongTrinh.CSDL.TenThuMuc, "'", "''") & "'"
        ' LanPhuCap is added to the filter only when LanPC is non-negative.
        If LanPC > -1 Then CauSQL &= " And LanPhuCap = " & LanPC.ToString
        CauSQL &= " Order By STT"

        Tinh_DT = cDataProcess.CreateEditableTable(CauSQL, TenBang, TenTepTinh, MangTruongDL, DaChinh, Cn, PriKey, False)
        Dim LastRowInView As Short = Tinh_DT.Rows.Count - 1
        Dim LastRow As Short = shPhuCap.GetLastNonEmptyRow(NonEmptyItemFlag.Data)
        Dim ThuTu As Short = -1
        For I = 0 To LastRow
            TenPC = shPhuCap.Cells(I, CotTenPC).Text.Trim
            If TenPC = String.Empty Then Continue For
            ' ThuTu counts only nonblank rows, so gaps close up. For example, if grid rows 0, 1
            ' and 3 have names and row 2 is blank, they get ThuTu 0, 1, 2 and STT 1, 2, 3.
            ThuTu += 1
            If ThuTu <= LastRowInView Then
                RowView = Tinh_DT.Rows(ThuTu)
            Else
                RowView = Tinh_DT.NewRow
            End If

            RowView("STT") = ThuTu + 1
            RowView("Tinh") = CongTrinh.CSDL.TenThuMuc
            RowView("TenPhuCap") = TenPC
            TyLe = shPhuCap.Cells(I, CotTyLePC).Value
            ' Reverses the load's division: a grid value of 0.15 is stored as 15.
            RowView("TyLe") = TyLe * 100
            RowView("TinhTheo") = shPhuCap.Cells(I, CotTinhTheo).Text.Trim.ToUpper
            RowView("LanPhuCap") = Lan
            ' Only rows created by NewRow are added; reused rows were edited in place.
            If ThuTu > LastRowInView Then Tinh_DT.Rows.Add(RowView)
        Next
        ' The adapter sends both the edits and the inserts to the database in one call.
        KQ = DaChinh.Update(Tinh_DT)
        Tinh_DT = Nothing
        KQ = MessageBox.Show("Đã lưu tỷ lệ Phụ cấp hiện hành vào CSDL", "Thông báo !", _
                        MessageBoxButtons.OK, MessageBoxIcon.Information)

        CauSQL = Nothing
        TenBang = Nothing
        TenPC = Nothing
        PriKey = Nothing
        MangTruongDL = Nothing
        RowView = Nothing
        Tinh_DT = Nothing
        DaChinh = Nothing
    End Function

   
    Private Sub frmPhuCap_Load(ByVal sender As System.Object, _
        ByVal e As System.EventArgs) Handles MyBase.Load
        Dim IP As InputMap = grdPhuCap.GetInputMap(InputMapMode.WhenFocused)
        ' Maps F2 to start editing the focused cell.
        IP.Put(New Keystroke(Keys.F2, Keys.None), SpreadActions.StartEditing)
        IP = Nothing

        KQ = NapBangPhuCap()

        ' In the DuToan stage the rates must go to all items, so current-item mode is disabled.
        If GiaiDoanTinh = cNhienLieu.eGiaiDoanTinh.DuToan Then
            optCapNhatHmHienHanh.Text = "Cập nhật hạng mục hiện hành"
            optCapNhatTatCaHM.Text = "Cập nhật tất cả các hạng mục"
            optCapNhatTatCaHM.Checked = True
            optCapNhatHmHienHanh.Enabled = False
        End If
    End Sub

    Private Sub cmdChapNhan_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdChapNhan.Click
        Dim TTLapPhuCap As Short
        Dim TinhTheo As String
        Dim I, R As Short
        Dim TT As Short
        Dim ArrPhuCap() As KieuPhuCap
        Dim TyLe As Double

        Dim LastRow As Short = shPhuCap.GetLastNonEmptyRow(NonEmptyItemFlag.Data)
        Dim N As Short = -1
        For I = 0 To LastRow
            TyLe = shPhuCap.Cells(I, CotTyLePC).Value
            ' Rows with a zero rate are skipped, so setting a rate to 0 removes that entry from
            ' the updated items.
            If TyLe = 0 Then Continue For

            N += 1
            ' The array grows by one for each kept row. If every rate is 0, N stays -1, the copy
            ' loop below never runs, and the items' lists are simply cleared.
            ReDim Preserve ArrPhuCap(N)
            With ArrPhuCap(N)
                .TenPhuCap = shPhuCap.Cells(I, CotTenPC).Text.Trim
                .TyLeGoc = TyLe
                .TyLeHT = TyLe

                TinhTheo = shPhuCap.Cells(I, CotTinhTheo).Text.Trim.ToUpper
                ' Only the codes C, CB and V are mapped; any other code leaves TinhTheo at its
                ' default.
                Select Case TinhTheo
                    Case "C" : .TinhTheo = eTinhTheo.ChiPhiNhanCong
                    Case "CB" : .TinhTheo = eTinhTheo.ChiPhiVatLieuMayMoc
                    Case "V" : .TinhTheo = eTinhTheo.ChiPhiMayMoc
                End Select
                ' LoaiPhuCap is taken from the row's STT value.
                .LoaiPhuCap = shPhuCap.Cells(I, CotSTT).Value
            End With
        Next

        If optCapNhatHmHienHanh.Checked Then
            ' With no current item, the handler returns without closing the form or setting DaSua.
            If SttHmHT = -1 Then
                ArrPhuCap = Nothing
                Exit Sub
            End If
            TTLapPhuCap = SttHmHT
            R = TTLapPhuCap
        Else
            TTLapPhuCap = 0
            ' TongHangMuc is used as an inclusive last index, so the loop runs from item 0 through
            ' TongHangMuc.
            R = CongTrinh.TongHangMuc
        End If
        For TT = TTLapPhuCap To R
            If CongTrinh.HangMucs(TT).PhuCap Is Nothing Then
                CongTrinh.HangMucs(TT).PhuCap = New cPhuCapClass
            End If
            With CongTrinh.HangMucs(TT).PhuCap
                ' Clearing first means ThemPhuCap rebuilds the list from scratch rather than
                ' appending to old entries.
                .XoaPhuCap()
                For I = 0 To N
                    .ThemPhuCap(ArrPhuCap(I))
                Next
            End With
        Next
        TinhTheo = Nothing
        ArrPhuCap = Nothing
        ' The shared connection is released before closing, because the form is done with the
        ' template database.
        If Not Cn Is Nothing Then
            Cn.Close()
            Cn = Nothing
        End If
        DaSua = True
        Me.Close()
    End Sub

    Private Sub cmdHuyBo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdHuyBo.Click
        If Not Cn Is Nothing Then
            Cn.Close()
            Cn = Nothing
        End If
        DaSua = False
        Me.Close()
    End Sub

    Private Sub cmdLuu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdLuu.Click
        ' The result is stored but not checked; LuuPhuCap shows its own confirmation message.
        KQ = LuuPhuCap()
    End Sub
End Class
