''' <summary>
''' A selection dialog that lists components from the CauKien table in a FarPoint grid, showing each
''' one's picture from an image folder, and lets the user add, edit or delete them through
''' FThemCauKien. On load, StyleFP lays out the columns and LoadCauKien queries the database through
''' cDataProvider, fills the grid and records the real row count in SoDong. LeaveCell, the delete
''' handler and ChapNhan rely on SoDong to keep the active row among the real rows and out of the
''' blank padding rows. Accepting copies the active row into the public fields Ten, ThamSo, DienGiai
''' and Anh, which the caller reads after the dialog closes. The caller must set DDFileCSDL and
''' DDThuMucChuaAnh before the form loads.
''' </summary>
Public Class FListCauKien
    ''' <summary>
    ''' Database path handed to Dt.Connect on every load and delete, and passed on to FThemCauKien.
    ''' </summary>
    Public DDFileCSDL As String = String.Empty
    ''' <summary>
    ''' Picture file names from the Anh column are joined to this folder with a backslash, and then
    ''' every backslash is turned into a forward slash before loading.
    ''' </summary>
    Public DDThuMucChuaAnh As String = String.Empty
    Private ImgCellType As FarPoint.Win.Spread.CellType.ImageCellType
    Dim WithEvents Dt As cDataProvider
    Dim DefaultCellType As cGradientGeneralCellType
    Dim ActiveCellType As cGradientGeneralCellType
    ''' <summary>
    ''' Number of real data rows from the last load; any grid rows beyond it are empty padding. It
    ''' is zero when the query fails.
    ''' </summary>
    Dim SoDong As Int16

    ''' <summary>
    ''' Output fields, filled only by ChapNhan from the active row.
    ''' </summary>
    Public Ten As String = String.Empty
    Public ThamSo As String = String.Empty
    Public DienGiai As String = String.Empty
    Public Anh As String = String.Empty

    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        ImgCellType = New FarPoint.Win.Spread.CellType.ImageCellType
        Dt = New cDataProvider
        DefaultCellType = New cGradientGeneralCellType
        ActiveCellType = New cGradientGeneralCellType

        ' Header gradients: the default runs from white to light blue, and the active row or
        ' column runs from lemon chiffon to orange.
        DefaultCellType.TopColor = Color.White
        DefaultCellType.BottomColor = Color.FromArgb(255, 234, 242, 251)
        ActiveCellType.TopColor = Color.LemonChiffon
        ActiveCellType.BottomColor = Color.Orange
    End Sub
    Public Sub Destructer()
        ImgCellType = Nothing
        Dt = Nothing
    End Sub
#Region "ThuTuc"
    Private Sub LoadCauKien()
        Dim DoiTuong As FarPoint.Win.Spread.SheetView = ShCauKien
        ' xóa mọi dữ liệu
        For ViTri As Integer = 0 To SoDong - 1
            If TypeOf DoiTuong.Cells(ViTri, 0).Value Is Image Then
                CType(DoiTuong.Cells(ViTri, 0).Value, Image).Dispose()
            End If
        Next
        ' Reset also wipes the column layout, so StyleFP has to run again here.
        DoiTuong.Reset()
        StyleFP()
       
        DoiTuong.Rows.Default.Height = 22
        DoiTuong.SheetCornerStyle.CellType = DefaultCellType

        DoiTuong.RowCount = 30
        DoiTuong = Nothing
        ' Set to zero before querying, so a failed connection leaves no rows counted as real.
        SoDong = 0
        ' Hides the error panel; if connecting fails, Dt.Errors shows it again.
        FormStyle(False)
        ' The code below reads these columns by position: 0 for the picture, 1 for the name, 2 for
        ' the description, 3 for the parameters and 4 for the key Ma.
        Dim TruyVan As String = "SELECT Anh,TenCauKien,DienGiai,ThamSo,Ma FROM [CauKien] ORDER By Ma"
        Dim DuLieu As New DataSet
        Dim I As Int16
        Dim Dong As DataRow
        Dim Anh As Image
        Dim TongDong As Int16 = 0

        If Dt.Connect(DDFileCSDL) Then

            If Dt.OpenDataset(DuLieu, TruyVan) Then
                ' The row count must fit in Int16.
                TongDong = CType(DuLieu.Tables(0).Rows.Count, Int16)
                SoDong = TongDong
                NutBam(TongDong)
                ' The grid always shows at least 30 rows: 12 results give 30 rows with 18 blank,
                ' while 45 results give 45 rows.
                If TongDong < 30 Then
                    ShCauKien.RowCount = 30
                Else
                    ShCauKien.RowCount = TongDong
                End If

                For I = 0 To TongDong - 1
                    ShCauKien.Cells(I, 0).CellType = ImgCellType
                    Dong = DuLieu.Tables(0).Rows(I)
                    Try
                        ' A missing or unreadable file leaves the cell empty; the file name is
                        ' still kept in the Tag.
                        Anh = Image.FromFile(Replace(DDThuMucChuaAnh & "\" & Dong(0).ToString, "\", "/"))
                    ShCauKien.Cells(I, 0).Value = Anh
                    Catch ex As System.Exception
                    ShCauKien.Cells(I, 0).Value = Nothing
                    End Try

                    ' The picture name and Ma live in cell tags. The delete and edit handlers and
                    ' ChapNhan read them from there.
                    ShCauKien.Cells(I, 0).Tag = Dong(0).ToString
                    ShCauKien.Cells(I, 1).Text = Dong(1).ToString
                    ShCauKien.Cells(I, 1).Tag = Dong(4).ToString
                    ShCauKien.Cells(I, 2).Text = Dong(2).ToString
                    ShCauKien.Cells(I, 3).Text = Dong(3).ToString
                    ' Grows the row to fit wrapped text, plus 5 pixels of margin.
                    If ShCauKien.Rows(I).GetPreferredHeight > ShCauKien.Rows(I).Height Then
                        ShCauKien.Rows(I).Height = ShCauKien.Rows(I).GetPreferredHeight + 5
                    End If
                Next I
            End If

        End If

        ' Clears every header cell first, then highlights the header of the active row and column.
        ShCauKien.RowHeader.Cells(0, 0, ShCauKien.RowCount - 1, 0).CellType = DefaultCellType
        ShCauKien.ColumnHeader.Cells(0, 0, 0, ShCauKien.ColumnCount - 1).CellType = DefaultCellType


        ShCauKien.RowHeader.Cells(ShCauKien.ActiveRowIndex, 0).CellType = ActiveCellType
        ShCauKien.ColumnHeader.Cells(0, ShCauKien.ActiveColumnIndex).CellType = ActiveCellType

        Anh = Nothing
        Dong = Nothing
        DuLieu.Dispose()
        DuLieu = Nothing
        Dt.CloseConnect()
    End Sub
    Private Sub NutBam(ByVal TongDong As Int16)
        ' Add is always enabled; edit, delete and accept are enabled only when data rows exist.
        If TongDong > 0 Then
            LnkThem.Enabled = True
            LnkSua.Enabled = True
            LnkXoa.Enabled = True
            BtnChapNhan.Enabled = True
        Else
            LnkThem.Enabled = True
            LnkSua.Enabled = False
            LnkXoa.Enabled = False
            BtnChapNhan.Enabled = False
        End If
    End Sub
    Private Sub ChapNhan()
        Dim DoiTuong As FarPoint.Win.Spread.SheetView = ShCauKien
        ' With no data rows, the output fields keep their previous values.
        If SoDong > 0 Then
            Anh = CType(DoiTuong.Cells(DoiTuong.ActiveRowIndex, 0).Tag, String)
            Ten = DoiTuong.Cells(DoiTuong.ActiveRowIndex, 1).Text
            DienGiai = DoiTuong.Cells(DoiTuong.ActiveRowIndex, 2).Text
            ThamSo = DoiTuong.Cells(DoiTuong.ActiveRowIndex, 3).Text
        End If

        DoiTuong = Nothing
    End Sub
    Private Sub FormStyle(ByVal IsLoi As Boolean, Optional ByVal Messenger As String = "")
        If IsLoi Then
            PLoi.BringToFront()
            PLoi.Visible = True
            LLoi.Text = Messenger
            ' While the error panel is shown, only Add remains available.
            NutBam(0)
        Else
            PLoi.Visible = False
        End If
    End Sub
    Private Sub FCauKien_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Select Case e.KeyCode
            Case Keys.F5
                LoadCauKien()
            Case Keys.Enter
                ' Enter accepts only when the accept button is enabled, and setting DialogResult
                ' closes the modal dialog.
                If BtnChapNhan.Enabled Then
                    ChapNhan()
                    Me.DialogResult = Windows.Forms.DialogResult.OK
                End If
            Case Keys.Delete
                ' Delete key reuses the delete link handler, which does not use its arguments.
                LnkXoa_LinkClicked(Nothing, Nothing)
        End Select
    End Sub
    Private Sub FCauKien_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        StyleFP()
        LoadCauKien()
    End Sub
    Private Sub Dt_Errors(ByVal err As Integer) Handles Dt.Errors
        ' Codes 1 and 3 show the same connection message; any other code shows nothing.
        Select Case err
            Case 1
                FormStyle(True, "Không thể kết nối đến cơ sở dữ liệu")
            Case 3
                FormStyle(True, "Không thể kết nối đến cơ sở dữ liệu")
        End Select

    End Sub

#End Region
#Region "ThaoTac"
    Private Sub LinkThuLai_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkThuLai.LinkClicked
        LoadCauKien()
    End Sub
    Private Sub BtnChapNhan_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnChapNhan.Click
        ChapNhan()
        Me.Close()
    End Sub
    Private Sub BtnHuy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnHuy.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub
    ''' <summary>
    ''' Opens the editor in add mode and reloads the list only when it returns OK.
    ''' </summary>
    Private Sub LinkLabel2_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LnkThem.LinkClicked
        Dim ThemCauKien As New FThemCauKien
        ThemCauKien.Kieu = FThemCauKien.KieuChon.ThemMoi
        ThemCauKien.DDFileCSDL = DDFileCSDL
        ThemCauKien.DDThuMucChuaAnh = DDThuMucChuaAnh
        If ThemCauKien.ShowDialog = Windows.Forms.DialogResult.OK Then
            LoadCauKien()
        End If
        ThemCauKien.Dispose()
        ThemCauKien = Nothing
    End Sub

    ''' <summary>
    ''' Returns False on cancel, an empty key, a failed connection or a failed statement. The key
    ''' goes through CInt, so only numeric text builds a query, for example "12" gives DELETE FROM
    ''' [CauKien] WHERE Ma=12.
    ''' </summary>
    Private Function LoaiBoCauKien(ByVal Ma As String) As Boolean

        If MessageBox.Show("Có chắc chắn xóa cấu kiện này không ?", "Xác nhận", MessageBoxButtons.OKCancel, MessageBoxIcon.Question) = Windows.Forms.DialogResult.OK Then
            If Ma = String.Empty Then Return False
            Dim Id As UInteger = CInt(Ma)

            Dim TruyVan As String = "DELETE FROM [CauKien] WHERE Ma=" & Id
            If Dt.Connect(DDFileCSDL) Then

                If Dt.RunSql(TruyVan) Then
                    Return True
                End If
            End If
        End If
        Return False
    End Function
    Private Sub LnkXoa_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LnkXoa.LinkClicked
        ' A padding row has no tag, which compares equal to String.Empty, so no delete is
        ' attempted.
        Dim Id As String = CType(ShCauKien.Cells(ShCauKien.ActiveRowIndex, 1).Tag, String)
        If LoaiBoCauKien(Id) Then

            LoadCauKien()
            ' If the active row now lies past the data, for example after deleting the last of 5
            ' rows (index 4, SoDong 4), the selection and highlight move to row 3.
            If SoDong > 0 AndAlso ShCauKien.ActiveRowIndex > SoDong - 1 Then
                ShCauKien.RowHeader.Cells(ShCauKien.ActiveRowIndex, 0).CellType = DefaultCellType
                ShCauKien.SetActiveCell(SoDong - 1, ShCauKien.ActiveColumnIndex)
                ShCauKien.RowHeader.Cells(ShCauKien.ActiveRowIndex, 0).CellType = ActiveCellType
            End If
        End If
    End Sub
    Private Sub LnkSua_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LnkSua.LinkClicked
        Dim Id As String = CType(ShCauKien.Cells(ShCauKien.ActiveRowIndex, 1).Tag, String)
        Dim ThemCauKien As New FThemCauKien
        ThemCauKien.Kieu = FThemCauKien.KieuChon.Sua
        ThemCauKien.DDFileCSDL = DDFileCSDL
        ThemCauKien.DDThuMucChuaAnh = DDThuMucChuaAnh
        ' The key tag must be numeric text for this conversion.
        ThemCauKien.Ma = CType(Id, Integer)
        ThemCauKien.Ten = ShCauKien.Cells(ShCauKien.ActiveRowIndex, 1).Text
        ThemCauKien.DienGiai = ShCauKien.Cells(ShCauKien.ActiveRowIndex, 2).Text
        ThemCauKien.Anh = CType(ShCauKien.Cells(ShCauKien.ActiveRowIndex, 0).Tag, String)
        Dim Anh As Image
        ' The existence check uses the backslash path, while loading uses the forward-slash form,
        ' as in LoadCauKien.
        If System.IO.File.Exists(DDThuMucChuaAnh & "\" & ThemCauKien.Anh) Then
            Anh = Image.FromFile(Replace(DDThuMucChuaAnh & "\" & ThemCauKien.Anh, "\", "/"))
            ' The editor's picture box receives the image, and the local reference is dropped.
            ThemCauKien.PicAnh.Image = Anh
            Anh = Nothing
        End If
        

        If ThemCauKien.ShowDialog = Windows.Forms.DialogResult.OK Then
            LoadCauKien()
        End If
        ThemCauKien.Dispose()
        ThemCauKien = Nothing

    End Sub
#End Region
    Private Sub StyleFP()

        Dim DoiTuong As FarPoint.Win.Spread.SheetView = ShCauKien

        ' Row mode with locked rows makes the grid read-only and selects whole rows.
        DoiTuong.OperationMode = FarPoint.Win.Spread.OperationMode.RowMode
        DoiTuong.Rows.Default.Locked = True
        DoiTuong.Rows.Default.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        DoiTuong.ColumnHeader.Cells(0, 0).Text = "Ảnh"
        DoiTuong.ColumnHeader.Cells(0, 1).Text = "Tên cấu kiên"
        DoiTuong.ColumnHeader.Cells(0, 2).Text = "Diễn giải"
        DoiTuong.ColumnHeader.Cells(0, 3).Text = "Tham số"
        DoiTuong.Columns(0).Width = 460
        DoiTuong.Columns(1).Width = 300
        ' Column 3 is hidden but still holds ThamSo for ChapNhan.
        DoiTuong.Columns(3).Width = 10
        DoiTuong.Columns(3).Visible = False

        ' Gives the description column the width that is left. With a spread width of 1000, a row
        ' header of 40 and a current column 2 width of 100: 1000-40-17-460-300-100-10+50 = 123.
        DoiTuong.Columns(2).Width = FpSpread2.Width - DoiTuong.RowHeader.Columns(0).Width - 17 - DoiTuong.Columns(0).Width - DoiTuong.Columns(1).Width - DoiTuong.Columns(2).Width - DoiTuong.Columns(3).Width + 50
        ' Set after the widths, so columns 4 to 7 keep their default layout.
        DoiTuong.ColumnCount = 8
        DoiTuong = Nothing
    End Sub
   
    ''' <summary>
    ''' Double-click accepts the active row and closes with OK.
    ''' </summary>
    Private Sub FpSpread2_CellDoubleClick(ByVal sender As Object, ByVal e As FarPoint.Win.Spread.CellClickEventArgs) Handles FpSpread2.CellDoubleClick
        ChapNhan()
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub FpSpread2_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles FpSpread2.KeyDown
        ' Unlike the form-level Enter key, this does not check whether accepting is enabled.
        If e.KeyCode = Keys.Enter Then
            ChapNhan()
            Me.Close()
        End If

    End Sub

    Private Sub FpSpread2_LeaveCell(ByVal sender As Object, ByVal e As FarPoint.Win.Spread.LeaveCellEventArgs) Handles FpSpread2.LeaveCell
        Dim DoiTuong As FarPoint.Win.Spread.SheetView = ShCauKien

        ' Moves the header highlight from the old column and row to the new ones.
        DoiTuong.ColumnHeader.Cells(0, e.Column).CellType = DefaultCellType
        DoiTuong.ColumnHeader.Cells(0, e.NewColumn).CellType = ActiveCellType

        DoiTuong.RowHeader.Cells(e.Row, 0).CellType = DefaultCellType
        ' A move onto a padding row is cancelled and redirected to the last data row; for example,
        ' with SoDong 12, clicking row 20 activates row 11. When there is no data, any row is
        ' allowed.
        If e.NewRow < SoDong OrElse SoDong = 0 Then
            DoiTuong.RowHeader.Cells(e.NewRow, 0).CellType = ActiveCellType
        Else
            e.Cancel = True
            DoiTuong.SetActiveCell(SoDong - 1, e.NewColumn)
            DoiTuong.RowHeader.Cells(DoiTuong.ActiveRowIndex, 0).CellType = ActiveCellType

        End If

        DoiTuong = Nothing
    End Sub
End Class
