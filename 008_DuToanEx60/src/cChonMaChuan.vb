' A caller sets DuongDan, LoaiVT, Luat and optionally MaChuan, then calls ChonMaChuan, which
' builds the dialog, loads the rule list and shows the form modally. Filling the rule combo box
' raises SelectedIndexChanged, which runs HienVatTu to query the chosen rule's list table into the
' grid and highlight the current MaChuan. A double-click or the button copies code and name from
' the active row into MaChuan and TenVT, sets Chon and hides the form, which ends ShowDialog. Rows
' get word-wrapped heights lazily as they scroll into view, tracked by ReSize. Destructor releases
' the form, its search object and the connection Cn that NapLuatTinh opened.
Option Strict On

Imports System.Data.OleDb
Imports G8Data.cDataProcess
Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.CellType
Imports System.Windows.Forms

Public Class cChonMaChuan
    '
    Public Chon As Boolean, ThayTen As Boolean
    ''' <summary>
    ''' MaChuan is the code to preselect on entry and the chosen code on return; LoaiVT decides
    ''' which query branch runs in NapLuatTinh and HienVatTu.
    ''' </summary>
    Public MaChuan As String, TenVT As String, LoaiVT As clsDinhMuc.eLoaiVT
    ''' <summary>
    ''' STT of the rule to preselect; when no rule matches, NapLuatTinh overwrites it.
    ''' </summary>
    Public Luat As Short
    '
    Private TongLuat As Short
    Private Structure KieuLuat
        Public STT As Byte
        Public TenLuat As String
        Public TenBangDanhSach As String
    End Structure
    ''' <summary>
    ''' Filled in the same order as cbLuat items, so the combo's SelectedIndex indexes this array
    ''' directly.
    ''' </summary>
    Private DsLuat() As KieuLuat
    '
    Public DuongDan As String
    Private KQ As Integer
    ''' <summary>
    ''' One flag per grid row marking rows whose height was already recalculated.
    ''' </summary>
    Private ReSize() As Boolean
    Private TextCellType As TextCellType
    Private SelectedColor As Color

    ''' <summary>
    ''' Opened in NapLuatTinh, reused by every HienVatTu query, closed in Destructor.
    ''' </summary>
    Private Cn As OleDb.OleDbConnection


#Region "Objects"
    Private WithEvents cmdChon As System.Windows.Forms.Button
    Private WithEvents cbLuat As System.Windows.Forms.ComboBox
    Private frmMaChuan As frmMaChuan
    ' 
    Private Sheet As SheetView
    Private WithEvents grdVT As FpSpread
#End Region
    '
    Private Const CotMa As Byte = 0
    Private Const CotTen As Byte = 1
    '
    Private Sub Constructor()
        '
        Chon = False
        '
        Me.frmMaChuan = New frmMaChuan()
        ' The form's controls are taken over so the WithEvents handlers below receive their
        ' events.
        Me.cmdChon = Me.frmMaChuan.cmdChon
        Me.cbLuat = Me.frmMaChuan.cbLuat
        '
        Me.Sheet = Me.frmMaChuan.shVT
        '
        Me.grdVT = Me.frmMaChuan.grdVT
        With Me.grdVT
            .ScrollBarShowMax = False
            .ScrollTipPolicy = ScrollTipPolicy.Vertical
        End With
        With Sheet
            ' Protection plus locked columns keeps the grid read-only.
            .Protect = True
            .Columns(CotMa, CotTen).Locked = True
            .DataAutoSizeColumns = False
        End With
        '
        TextCellType = New TextCellType()
        With TextCellType
            ' Wrapping lets long names grow the row height computed in TuDongCoGianDong.
            .WordWrap = True
        End With
        '
        SelectedColor = Color.FromArgb(255, 216, 228, 248)
    End Sub
    '
    Public Sub Destructor()

        MaChuan = Nothing
        TenVT = Nothing
        '
        DuongDan = Nothing
        '
        ReSize = Nothing
        '
        TextCellType = Nothing

        '
        cmdChon = Nothing
        cbLuat = Nothing
        '
        If Me.frmMaChuan.TimKiemObj IsNot Nothing Then
            KQ = CInt(Me.frmMaChuan.TimKiemObj.Destructor())
            Me.frmMaChuan.TimKiemObj = Nothing
        End If
        '
        Sheet = Nothing
        grdVT = Nothing

        ' The connection is closed before the form is disposed.
        CloseConnection(Cn, True)
        Me.frmMaChuan.Dispose()
        Me.frmMaChuan = Nothing
        '
    End Sub
    '
    Public Sub ChonMaChuan()
        '
        Constructor()
        '
        NapLuatTinh()
        '
        KQ = CInt(Me.frmMaChuan.ShowDialog())
        '
        ThayTen = Me.frmMaChuan.chkThayTen.Checked
    End Sub
    Private Sub HienVatTu()

        ' Reset so a reload never reports an earlier pick.
        Chon = False
        '
        Dim Cau As String, dt As DataTable, DaHienThi As Boolean

        Dim I As Integer = Me.cbLuat.SelectedIndex
        ' Nothing is selected, for example while the combo is being refilled.
        If I < 0 Then Exit Sub
        '
        Select Case Me.LoaiVT
            Case clsDinhMuc.eLoaiVT.VatLieu

            Case clsDinhMuc.eLoaiVT.NhanCong
                Cau = "Select MaNC, TenNC From [" & Me.DsLuat(I).TenBangDanhSach & "]"
                ' Codes beginning with B are left out while the chosen rule's STT is below 6.
                If Me.DsLuat(I).STT < 6 Then
                    Cau = Cau & " Where Left(MaNC,1) <> 'B'"
                End If
                Cau = Cau & " Order By TenNC"

            Case clsDinhMuc.eLoaiVT.May
                Cau = "Select MaChuan, TenMay From [" & Me.DsLuat(I).TenBangDanhSach & "] Order By TenMay"
        End Select
        '
        Sheet.DataSource = Nothing
        ' Clearing the old binding and rows before rebinding avoids mixing the previous rule's
        ' rows with the new ones.
        Sheet.Rows.Count = 0
        '
        dt = CreateMoveAbleTable(Cn, Cau)
        Sheet.DataSource = dt
        '
        Dim DongCuoi As Integer
        DongCuoi = dt.Rows.Count - 1
        '
        If DongCuoi > -1 Then
            '
            ReDim Me.ReSize(Sheet.Rows.Count - 1)
            '
            DaHienThi = False
            '
            If Me.MaChuan IsNot Nothing AndAlso Me.MaChuan <> "" Then
                ' Trimmed, upper-cased comparison: an input of "ab1 " matches a cell reading
                ' "AB1".
                Cau = Me.MaChuan.Trim.ToUpper()
                For I = 0 To DongCuoi
                    If Cau = Sheet.Cells(I, CotMa).Text.Trim.ToUpper() Then
                        DaHienThi = True
                        Sheet.SetActiveCell(I, CotMa)
                        ' The whole row is tinted; grdVT_LeaveCell moves the tint as the active
                        ' row changes.
                        Sheet.Cells(I, CotMa, I, Sheet.ColumnCount - 1).BackColor = Selectedcolor
                        Me.grdVT.ShowActiveCell(VerticalPosition.Center, HorizontalPosition.Nearest)
                        Exit For
                    End If
                Next
            End If
            '
            If DaHienThi = False Then
                ' Without a match the first row becomes active.
                Sheet.SetActiveCell(0, CotMa)
            End If
            '
            KQ = -CInt(Me.grdVT.Focus())
            '
            TuDongCoGianDong()
            '
        Else
            ReSize = Nothing
        End If
        '
        Cau = Nothing
        dt = Nothing
        '
    End Sub

    ''' <summary>
    ''' Only rows between the viewport top and bottom are resized, clamped to the last row: a
    ''' viewport of rows 10 to 30 on a 25-row sheet handles rows 10 to 24. ReSize makes each row
    ''' resize once.
    ''' </summary>
    Private Sub TuDongCoGianDong()
        Dim DongCuoi As Short, Dong As Short, DongDau As Short
        '
        DongCuoi = CShort(Sheet.Rows.Count - 1)
        If DongCuoi < 0 Then Exit Sub
        '
        DongDau = CShort(Me.grdVT.GetViewportTopRow(0))
        DongCuoi = CShort(Me.grdVT.GetViewportBottomRow(0))
        If DongCuoi > Sheet.Rows.Count - 1 Then DongCuoi = CShort(Sheet.Rows.Count - 1)
        '
        For Dong = DongDau To DongCuoi
            If Not ReSize(Dong) Then
                ReSize(Dong) = True
                With Sheet
                    .Cells(Dong, CotTen).CellType = TextCellType
                    ' Two is added to the preferred height as padding.
                    .Rows(Dong).Height = .GetPreferredRowHeight(Dong, True, False) + 2
                End With
            End If
        Next
    End Sub
    Private Sub grdVT_CellDoubleClick(ByVal sender As Object, ByVal e As FarPoint.Win.Spread.CellClickEventArgs) Handles grdVT.CellDoubleClick
        ChonVatTu()
    End Sub
    ''' <summary>
    ''' Moves the highlight from the row being left to the new row, skipping -1 indexes.
    ''' </summary>
    Private Sub grdVT_LeaveCell(ByVal sender As Object, ByVal e As FarPoint.Win.Spread.LeaveCellEventArgs) Handles grdVT.LeaveCell
        With Sheet
            If e.Row > -1 Then
                .Cells(e.Row, CotMa, e.Row, .ColumnCount - 1).BackColor = Color.White
            End If
            If e.NewRow > -1 Then
                .Cells(e.NewRow, CotMa, e.NewRow, .ColumnCount - 1).BackColor = Me.SelectedColor
            End If
        End With
    End Sub
    ''' <summary>
    ''' Scrolling exposes new rows, so their heights are computed now.
    ''' </summary>
    Private Sub grdVT_TopChange(ByVal sender As Object, ByVal e As FarPoint.Win.Spread.TopChangeEventArgs) Handles grdVT.TopChange
        TuDongCoGianDong()
    End Sub
    Private Sub cmdChon_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdChon.Click
        ChonVatTu()
    End Sub
    Private Sub ChonVatTu()

        ' With no active row, Chon stays False and MaChuan keeps its input value.
        Dim Dong As Integer = Sheet.ActiveRowIndex

        If Dong >= 0 Then
            Chon = True
            MaChuan = Sheet.Cells(Dong, CotMa).Text.Trim
            TenVT = Sheet.Cells(Dong, CotTen).Text.Trim
        End If
        '
        Me.frmMaChuan.Hide()
    End Sub
    Private Sub NapLuatTinh()
        '
        TongLuat = -1
        '
        Dim MangTen As String, dt As DataTable, dr As DataRow, I As Short
        Dim Cau As String
        '
        MangTen = DuongDan & "\DinhMuc\DinhMuc\NLMay.mdb"
        ' Both rule tables and the list tables they name are read through this one connection.
        CreateConnection(Cn, MangTen)
        '
        Select Case Me.LoaiVT
            Case clsDinhMuc.eLoaiVT.VatLieu


            Case clsDinhMuc.eLoaiVT.NhanCong

                Cau = "Select STT, Luat, TenBangDanhSachNC As TenBangDanhSach From LuatTinhLuong Order By STT"
                Me.frmMaChuan.lblLuat.Text = "Luật tính lương"

            Case clsDinhMuc.eLoaiVT.May

                Cau = "Select STT, Luat, TenBangDanhSachMay As TenBangDanhSach From LuatTinhMay Order By STT"
                Me.frmMaChuan.lblLuat.Text = "Luật tính máy"

        End Select
        '
        dt = CreateMoveAbleTable(Cn, Cau)
        With dt
            '
            cbLuat.Items.Clear()
            '
            TongLuat = CShort(.Rows.Count - 1)
            ReDim DsLuat(TongLuat)
            For I = 0 To TongLuat
                dr = .Rows(I)
                DsLuat(I).STT = CType(dr("STT"), Byte)
                DsLuat(I).TenLuat = CStr(dr("Luat"))
                DsLuat(I).TenBangDanhSach = CStr(dr("TenBangDanhSach"))
                KQ = cbLuat.Items.Add(DsLuat(I).TenLuat)
                ' Setting SelectedIndex raises SelectedIndexChanged, so the grid loads here;
                ' DsLuat(I) is already filled when HienVatTu reads it.
                If Me.Luat = DsLuat(I).STT Then
                    cbLuat.SelectedIndex = I
                End If
            Next
            ' No STT matched: the last rule is selected and Luat is set to the rule count, e.g. 4
            ' rules and Luat 9 give index 3 and Luat 4.
            If cbLuat.SelectedIndex < 0 Then
                Me.Luat = CShort(TongLuat + 1)
                cbLuat.SelectedIndex = CInt(TongLuat)
            End If
            '
            dr = Nothing
        End With
        '
        dt = Nothing
        '
    End Sub

    ''' <summary>
    ''' Each new rule selection reloads the grid from that rule's list table.
    ''' </summary>
    Private Sub cbLuat_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbLuat.SelectedIndexChanged
        HienVatTu()
    End Sub

End Class
