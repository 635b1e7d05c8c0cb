' Lets the user pick construction components from a chooser dialog, fill in their parameter values
' and collect the resulting explanation lines into CongTac. Picking a component loads its image,
' name, explanation template (kept in TxtTam) and comma-separated parameter names into the
' editors, and the grid shThamSo holds one name and one value per row. Each value edit re-runs
' ThayDienGiai to show the template with values put in. The add and edit links write the finished
' text, plus the names, template, image name and ';'-joined values, into a row of shCauKienDaChon,
' whose hidden cells let LeaveCell and LoaiBoCauKien load that row back. The accept button hands
' every line of every filled row to CongTac.
Imports FarPoint.Win.Spread.CellType

Public Class FCauKien

    Private GaGCelltype As cGradientGeneralCellType
    Private GaGCelltypeActive As cGradientGeneralCellType
    ''' <summary>
    ''' Database file handed to the chooser dialog. It and the image folder below must be set before
    ''' the form loads, because Load opens the chooser at once.
    ''' </summary>
    Public DDFileCSDL As String = "D:\UserA\CauKien\Data\CauKien.mdb"
    Public DDThuMucChuaAnh As String = "D:\UserA\CauKien\Data\Img"
    ''' <summary>
    ''' Image file name of the last component picked in the chooser; add and edit store it in hidden
    ''' column 2.
    ''' </summary>
    Public FileImg As String = String.Empty

    ''' <summary>
    ''' Number of filled rows in shCauKienDaChon. Filled rows are 0 to TongCK-1, so TongCK is also
    ''' the index of the next free row.
    ''' </summary>
    Private TongCK As Integer = 0
    Private DienGiaiCu As String
    ''' <summary>
    ''' Comma-separated parameter names of the component currently in the editors. Add stores it in
    ''' column 0's Tag, and ThayDienGiai reads it to find the names to replace.
    ''' </summary>
    Private ThamSo As String
    Private ActiveCellType As cGradientGeneralCellType
    Private DefaultCellType As cGradientGeneralCellType
    ''' <summary>
    ''' Formatting for the value column of the parameter grid. These are read only in
    ''' StyleSheetThamSo, so any change must happen before the form loads.
    ''' </summary>
    Public Separator As String = "."
    Public DecimalSeparator As String = ","
    Private DecimalPlaces As Integer = 3

    ''' <summary>
    ''' Receives the explanation lines when the accept button is pressed.
    ''' </summary>
    Public CongTac As New DtEngine.cCongTac
    Private TextCellType As FarPoint.Win.Spread.CellType.RichTextCellType

    ''' <summary>
    ''' Builds the header gradients: DefaultCellType (white to light blue) for ordinary headers, and
    ''' ActiveCellType (lemon to orange) for the active row and column header.
    ''' </summary>
    Public Sub New()
        Constructor()

        DefaultCellType = New cGradientGeneralCellType
        ActiveCellType = New cGradientGeneralCellType

        DefaultCellType.TopColor = Drawing.Color.White
        DefaultCellType.BottomColor = Drawing.Color.FromArgb(255, 234, 242, 251)

        ActiveCellType.TopColor = Drawing.Color.LemonChiffon
        ActiveCellType.BottomColor = Drawing.Color.Orange
    End Sub
    Public Sub Constructor()
        InitializeComponent()
        GaGCelltype = New cGradientGeneralCellType
        GaGCelltypeActive = New cGradientGeneralCellType
        GaGCelltype.TopColor = Drawing.Color.White
        GaGCelltype.BottomColor = Drawing.Color.FromArgb(255, 234, 242, 251)

        GaGCelltypeActive.TopColor = Drawing.Color.LemonChiffon
        GaGCelltypeActive.BottomColor = Drawing.Color.Orange
        ' Rich text cell type for the name and explanation cells, so multi-line explanations wrap.
        TextCellType = New FarPoint.Win.Spread.CellType.RichTextCellType
        TextCellType.Multiline = True
        TextCellType.WordWrap = True
    End Sub
    Public Sub Destructor()
        GaGCelltype = Nothing
        GaGCelltypeActive = Nothing
        TextCellType = Nothing
    End Sub
    ''' <summary>
    ''' Column 0 is locked through a named style, so parameter names can't be edited. Column 1 takes
    ''' numbers with the form's separators, DecimalPlaces digits and no fixed point.
    ''' </summary>
    Private Sub StyleSheetThamSo()
        Dim styleColumn0 As New FarPoint.Win.Spread.NamedStyle("StyleColumn0")
        Me.FpThamSo.NamedStyles.Add(styleColumn0)
        styleColumn0.Locked = True
        styleColumn0 = Nothing

        Dim NumberCellType As New FarPoint.Win.Spread.CellType.NumberCellType
        NumberCellType.Separator = Me.Separator
        NumberCellType.DecimalPlaces = Me.DecimalPlaces
        NumberCellType.DecimalSeparator = Me.DecimalSeparator
        NumberCellType.FixedPoint = False
        NumberCellType.ShowSeparator = True

        With shThamSo
            .ColumnHeader.Cells.Item(0, 0).Text = "Tham số"
            .ColumnHeader.Cells.Item(0, 1).Text = "Giá trị"

            .Columns.Item(1).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Right

            .Columns.Item(0).StyleName = "StyleColumn0"
            .ColumnHeader.Columns(0, shThamSo.ColumnCount - 1).CellType = GaGCelltype
            .RowHeader.Rows(0, shThamSo.RowCount - 1).CellType = GaGCelltype
            .SheetCornerStyle.CellType = GaGCelltype
            .Columns(1).CellType = NumberCellType
        End With
    End Sub
    ''' <summary>
    ''' Column 2 is hidden: its Text holds the row's image file name and its Tag the ';'-joined
    ''' parameter values. Every cell is locked by default, so rows change only through add, edit and
    ''' remove.
    ''' </summary>
    Private Sub StyleSheetCauKienDaChon()
        With shCauKienDaChon
            .RowCount = 20

            .ColumnHeader.Cells.Item(0, 0).Text = "Tên cấu kiên"
            .ColumnHeader.Cells.Item(0, 1).Text = "Diễn giải"

            .ColumnHeader.Cells.Item(0, 2).Text = " aaa"
            .Columns.Item(0).Width = 250
            .Columns.Item(1).Width = 300
            .Columns.Item(2).Width = 0
            .Columns.Item(3).Width = 200
            .Columns.Item(2).Visible = False


            .ColumnHeader.Columns(0, .ColumnCount - 1).CellType = GaGCelltype
            .RowHeader.Rows(0, .RowCount - 1).CellType = GaGCelltype
            .SheetCornerStyle.CellType = GaGCelltype
            .DefaultStyle.Locked = True
            .RowHeader.Cells(0, 0, .RowCount - 1, 0).CellType = DefaultCellType
            .ColumnHeader.Cells(0, 0, 0, .ColumnCount - 1).CellType = DefaultCellType

            ' Highlights the headers of the current active row and column; LeaveCell moves this
            ' highlight later.
            .RowHeader.Cells(.ActiveRowIndex, 0).CellType = ActiveCellType
            .ColumnHeader.Cells(0, .ActiveColumnIndex).CellType = ActiveCellType
        End With
    End Sub
    ''' <summary>
    ''' Styling must run before the chooser opens, because loading a component fills shThamSo.
    ''' </summary>
    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        StyleSheetThamSo()
        StyleSheetCauKienDaChon()
        LinkChonCauKien_LinkClicked(Nothing, Nothing)


    End Sub
    ''' <summary>
    ''' Shown at load and on double-clicking the image. On OK the chosen component fills the
    ''' editors, and the cursor moves to row TongCK, the first free row. The dialog is disposed
    ''' whatever the result.
    ''' </summary>
    Private Sub LinkChonCauKien_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkChonCauKien.LinkClicked
        Dim frmListCauKien As New FListCauKien
        frmListCauKien.DDFileCSDL = Me.DDFileCSDL
        frmListCauKien.DDThuMucChuaAnh = Me.DDThuMucChuaAnh

        If frmListCauKien.ShowDialog = Windows.Forms.DialogResult.OK Then
            LoadCauKien(frmListCauKien.Anh, frmListCauKien.Ten, frmListCauKien.DienGiai, frmListCauKien.DienGiai, frmListCauKien.ThamSo)
            FileImg = frmListCauKien.Anh
            shCauKienDaChon.SetActiveCell(TongCK, shCauKienDaChon.ActiveColumnIndex)

            ' Moves the header highlight down one row: with TongCK = 2 it leaves header row 1 and
            ' goes to row 2.
            If TongCK <> 0 Then
                shCauKienDaChon.RowHeader.Cells(TongCK - 1, 0).CellType = DefaultCellType
                shCauKienDaChon.RowHeader.Cells(TongCK, 0).CellType = ActiveCellType
            End If
        End If

        frmListCauKien.Destructer()
        frmListCauKien.Dispose()
        frmListCauKien = Nothing
    End Sub

    Private Sub BtnHuyBo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnHuyBo.Click
        DialogResult = Windows.Forms.DialogResult.Cancel
        Close()
    End Sub

    Private Sub LnkLoaiBo_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LnkLoaiBo.LinkClicked
        LoaiBoCauKien()
    End Sub

    Private Sub BtnChapNhan_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnChapNhan.Click
        CongTac.Destructor()

        '''''''''''''''''''''''''''''''''''''''''''''''
        ' - Tạo biến tạm tiếp nhận thông số '''''''''''
        '''''''''''''''''''''''''''''''''''''''''''''''
        Dim mangDienGiai As DtEngine.cDienGiaiKhoiLuong

        '''''''''''''''''''''''''''''''''''''''''''''''
        ' - Xác lập thông số đầu vào ''''''''''''''''''
        '''''''''''''''''''''''''''''''''''''''''''''''
        Dim Mangdg() As String
        Dim dienGia As String

        Dim I As Integer
        Dim J As Integer
        ' Only rows 0 to TongCK-1 are read, and rows with an empty name are skipped.
        For I = 0 To TongCK - 1
            If shCauKienDaChon.Cells(I, 0).Text <> String.Empty Then
                dienGia = shCauKienDaChon.Cells(I, 1).Text


                ' Each line becomes its own entry, in order: "Dài: 2*3" Lf "Rộng: 4" adds two
                ' entries.
                Mangdg = dienGia.Split(ControlChars.Lf)

                For J = 0 To Mangdg.Length - 1
                    mangDienGiai = New DtEngine.cDienGiaiKhoiLuongClass
                    mangDienGiai.DienGiai = Mangdg(J).ToString

                    CongTac.ThemDienGiaiKhoiLong(mangDienGiai)
                Next

            End If
        Next

        DialogResult = Windows.Forms.DialogResult.OK
        Close()
    End Sub
    Private Sub LoadCauKien(ByVal FileNameAnh As String, ByVal Ten As String, ByVal DienGiaiHienTai As String, ByVal DienGiaiCu As String, ByVal Thamso As String, Optional ByVal GiaTri As String = "")
        Try
            ' The path joins the image folder and the file name, then turns every backslash into a
            ' forward slash. A missing or unreadable file, including an empty name, lands in the
            ' Catch and clears the picture.
            Dim MyImage As Image = Image.FromFile(Replace(DDThuMucChuaAnh & "\" & FileNameAnh, "\", "/"))
            PicAnh.Image = MyImage
        Catch
            PicAnh.Image = Nothing
        End Try

        Me.LabTen.Text = Ten
        ' TxtDienGiai shows the text with values put in. TxtTam keeps the template with parameter
        ' names, which every later substitution starts from.
        Me.TxtDienGiai.Text = DienGiaiHienTai
        TxtTam.Text = DienGiaiCu
        LoadThamSo(Thamso, GiaTri)

        DienGiaiCu = DienGiaiHienTai
        Me.ThamSo = Thamso
    End Sub
    Private Sub LoadThamSo(ByVal ThamSo As String, Optional ByVal GiaTri As String = "")
        ' An empty name list returns at once and leaves the grid as it was.
        If ThamSo = String.Empty Then Exit Sub

        ' Names are split on commas and values on semicolons, the format that ThemCauKien and
        ' SuaCauKien store in column 2's Tag. With the default empty GiaTri the split gives one
        ' empty value, so no value is written.
        Dim MangTS() As String = ThamSo.Split(","c)
        Dim MangGT() As String = GiaTri.Split(";"c)
        Dim i As Integer = MangTS.Length

        Dim J As Integer
        Dim K As Integer
        shThamSo.ClearRange(0, 0, shThamSo.RowCount, shThamSo.ColumnCount, True)

        ' The grid always shows at least 15 rows, even when there are fewer parameters.
        If i < 15 Then
            shThamSo.RowCount = 15
        Else
            shThamSo.RowCount = i
        End If

        ' K counts only non-empty names, so row K and value K stay paired after empties are
        ' dropped. For example, names "a,,b" with values "2;3" give row 0 a=2 and row 1 b=3.
        K = 0
        For J = 0 To i - 1
            If Not MangTS(J) = String.Empty Then
                shThamSo.Cells(K, 0).Text = MangTS(J)
                If MangGT.Length > K AndAlso Not MangGT(K) = String.Empty Then
                    shThamSo.Cells(K, 1).Value = MangGT(K)
                End If
                K = K + 1
            End If
        Next

        ' Puts the cursor on the first value cell, scrolls it into view and focuses the grid; the
        ' Boolean returned by Focus is not used afterwards.
        shThamSo.SetActiveCell(0, 1)
        FpThamSo.ShowActiveCell(FarPoint.Win.Spread.VerticalPosition.Center, FarPoint.Win.Spread.HorizontalPosition.Right)

        J = CInt(FpThamSo.Focus)

        MangTS = Nothing
        MangGT = Nothing
    End Sub
    ''' <summary>
    ''' Appends the component in the editors as row TongCK, and exits when no component has been
    ''' loaded (empty name label).
    ''' </summary>
    Private Sub ThemCauKien()
        If LabTen.Text = "" Then Exit Sub

        ' When the free row lies past the end of the sheet, one row is inserted and given the
        ' header style.
        If TongCK >= shCauKienDaChon.RowCount Then
            shCauKienDaChon.Rows.Add(TongCK, 1)
            shCauKienDaChon.RowHeader.Rows(TongCK).CellType = GaGCelltype
        End If


        ' Any exception in this block is swallowed and skips TongCK += 1, so a failed add leaves
        ' the row uncounted; a Nothing ThamSo, for instance, throws at Split.
        Try
            ' Values come from as many grid rows as there are comma-separated names, joined with
            ' ';'. For example, values 2, 3 and empty give "2;3;", the string LoadThamSo later
            ' splits again.
            Dim MangThamSo() As String = ThamSo.Split(","c)
            Dim i As Integer
            Dim GiaTri As String = String.Empty
            For i = 0 To MangThamSo.Length - 1
                If i = 0 Then
                    GiaTri = CStr(FpThamSo.ActiveSheet.Cells(i, 1).Value)
                Else
                    GiaTri &= ";" & FpThamSo.ActiveSheet.Cells(i, 1).Value
                End If
            Next

            TxtDienGiai.Visible = True
            ' HoanChinh True puts "0" for any parameter left empty, so the stored text contains no
            ' bare names.
            TxtDienGiai.Text = ThayDienGiai(TxtTam.Lines, ThamSo, True)

            shCauKienDaChon.Cells(TongCK, 0, TongCK, 1).CellType = TextCellType

            shCauKienDaChon.Cells(TongCK, 0).Text = LabTen.Text
            ' The row's Tags keep what LoadCauKien needs to reload it: the names in column 0, the
            ' template in column 1 and the values in column 2.
            shCauKienDaChon.Cells(TongCK, 0).Tag = ThamSo

            shCauKienDaChon.Cells(TongCK, 1).Text = TxtDienGiai.Text
            TxtDienGiai.Visible = False
            shCauKienDaChon.Cells(TongCK, 1).Tag = TxtTam.Text

            shCauKienDaChon.Cells(TongCK, 2).Text = FileImg
            shCauKienDaChon.Cells(TongCK, 2).Tag = GiaTri

            ' Sizes the row to its wrapped content plus 3.
            shCauKienDaChon.Rows(TongCK).Height = shCauKienDaChon.Rows(TongCK).GetPreferredHeight + 3
            TongCK += 1
        Catch ex As Exception
        End Try

    End Sub
    ''' <summary>
    ''' Overwrites the active row with the editors' content, rebuilt as in ThemCauKien, but only
    ''' when the active row is a filled one. Column 0's Tag is left as it was.
    ''' </summary>
    Private Sub SuaCauKien()
        If LabTen.Text = String.Empty Then Exit Sub

        Dim MangThamSo() As String = ThamSo.Split(","c)
        Dim i As Integer
        Dim GiaTri As String = String.Empty

        For i = 0 To MangThamSo.Length - 1
            If i = 0 Then
                GiaTri = CStr(FpThamSo.ActiveSheet.Cells(i, 1).Value)
            Else
                GiaTri &= ";" & FpThamSo.ActiveSheet.Cells(i, 1).Value
            End If
        Next

        TxtDienGiai.Visible = True
        TxtDienGiai.Text = ThayDienGiai(TxtTam.Lines, ThamSo, True)


        With shCauKienDaChon
            If .ActiveRowIndex < TongCK Then
                .Cells(.ActiveRowIndex, 0, .ActiveRowIndex, 1).CellType = TextCellType
                .Cells(.ActiveRowIndex, 0).Text = LabTen.Text
                .Cells(.ActiveRowIndex, 1).Text = TxtDienGiai.Text
                .Cells(.ActiveRowIndex, 1).Tag = TxtTam.Text
                .Cells(.ActiveRowIndex, 2).Text = FileImg
                .Cells(.ActiveRowIndex, 2).Tag = GiaTri
                .Rows(.ActiveRowIndex).Height = .Rows(.ActiveRowIndex).GetPreferredHeight + 3
            End If
        End With

        TxtDienGiai.Visible = False

    End Sub
    ''' <summary>
    ''' Removes the active row only if it is filled. To keep at least 20 rows, a blank row with
    ''' header style is added at TongCK, just past the filled ones. The row that moved into the
    ''' active position is then loaded; after removing the last filled row this is a blank row,
    ''' whose empty name list leaves the parameter grid untouched.
    ''' </summary>
    Private Sub LoaiBoCauKien()
        With shCauKienDaChon
            If .ActiveRowIndex < TongCK Then
                .Rows.Remove(.ActiveRowIndex, 1)
                TongCK -= 1

                If .RowCount < 20 Then
                    shCauKienDaChon.Rows.Add(TongCK, 1)
                    shCauKienDaChon.RowHeader.Rows(TongCK).CellType = GaGCelltype
                End If

                DienGiaiCu = CStr(.Cells(.ActiveRowIndex, 1).Tag)
                LoadCauKien(.Cells(.ActiveRowIndex, 2).Text, .Cells(.ActiveRowIndex, 0).Text, .Cells(.ActiveRowIndex, 1).Text, CStr(.Cells(.ActiveRowIndex, 1).Tag), CStr(.Cells(.ActiveRowIndex, 0).Tag), CStr(.Cells(.ActiveRowIndex, 2).Tag))
            End If
        End With
    End Sub

    Private Sub LnkThem_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LnkThem.LinkClicked
        ThemCauKien()
    End Sub
    Private Sub LnkSua_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LnkSua.LinkClicked
        SuaCauKien()
    End Sub

    ''' <summary>
    ''' Moves the header highlight with the cursor. A move to a row at or past TongCK is cancelled
    ''' and goes to the last filled row instead: with TongCK = 3 and a click on row 10, row 2
    ''' becomes active and Dong = Math.Min(10, 2) = 2 is loaded.
    ''' </summary>
    Private Sub FpSpread1_LeaveCell(ByVal sender As Object, ByVal e As FarPoint.Win.Spread.LeaveCellEventArgs) Handles FpSpread1.LeaveCell
        With shCauKienDaChon
            .ColumnHeader.Cells(0, e.Column).CellType = DefaultCellType
            .ColumnHeader.Cells(0, e.NewColumn).CellType = ActiveCellType

            .RowHeader.Cells(e.Row, 0).CellType = DefaultCellType
            If e.NewRow < TongCK Then
                .RowHeader.Cells(e.NewRow, 0).CellType = ActiveCellType
            Else
                e.Cancel = True
                ' With no components there is no row to select and nothing to load into the editors.
                If TongCK = 0 Then Exit Sub
                .SetActiveCell(TongCK - 1, e.NewColumn)
                .RowHeader.Cells(.ActiveRowIndex, 0).CellType = ActiveCellType
            End If

            Dim Dong As Integer = Math.Min(e.NewRow, TongCK - 1)
            LoadCauKien(.Cells(Dong, 2).Text, .Cells(Dong, 0).Text, .Cells(Dong, 1).Text, CStr(.Cells(Dong, 1).Tag), CStr(.Cells(Dong, 0).Tag), CStr(.Cells(Dong, 2).Tag))
        End With
    End Sub
    ''' <summary>
    ''' Each value edit refreshes the shown text; HoanChinh False leaves the names of empty
    ''' parameters unreplaced.
    ''' </summary>
    Private Sub FpThamSo_Change(ByVal sender As Object, ByVal e As FarPoint.Win.Spread.ChangeEventArgs) Handles FpThamSo.Change
        TxtDienGiai.Text = ThayDienGiai(TxtTam.Lines, ThamSo, False)
    End Sub
    ''' <summary>
    ''' Rebuilds the explanation text from the template lines. Each line is split at its last colon:
    ''' the part up to and including the colon is kept as written, and only the part after it gets
    ''' parameter values. A line without a colon is substituted whole. Result lines are joined with
    ''' Lf, the separator Chấp nhận splits on. Example: "Dài: a*b" with a=2, b=3 gives "Dài: 2*3".
    ''' </summary>
    Private Function ThayDienGiai(ByRef MangDG() As String, ByRef ThamSo As String, ByRef HoanChinh As Boolean) As String
        ' The counters are Int16, so the template must have fewer than 32768 lines. An empty line
        ' array gives zero-length arrays, both loops are skipped, and Nothing is returned. ChuDG
        ' holds the part to substitute and GiaTriDG the prefix kept as written.
        Dim i As Int16
        Dim ChuDG() As String = New String(CShort(MangDG.Length - 1)) {}
        Dim GiaTriDG() As String = New String(CShort(MangDG.Length - 1)) {}
        Dim KVT As Int16

        For i = 0 To CShort(MangDG.Length - 1)
            KVT = CShort(MangDG(i).LastIndexOf(":"c))
            If KVT > -1 Then
                ' A colon at the end of the line leaves nothing to substitute, so the whole line
                ' is kept.
                If KVT < MangDG(i).Length - 1 Then
                    ChuDG(i) = MangDG(i).Substring(KVT + 1)
                    GiaTriDG(i) = MangDG(i).Substring(0, KVT + 1)
                Else
                    ChuDG(i) = String.Empty
                    GiaTriDG(i) = MangDG(i)
                End If
            Else
                GiaTriDG(i) = String.Empty
                ChuDG(i) = MangDG(i)
            End If

        Next

        Dim MangThamSo() As String
        Dim MangGiaTriThamSo() As String

        ' Without parameter names both arrays stay Nothing, and ThayThamSoVaoCongThuc returns each
        ' part unchanged.
        If Not ThamSo Is Nothing AndAlso ThamSo <> String.Empty Then
            ' Empty names are dropped, as LoadThamSo skips them, so name i matches grid row i.
            MangThamSo = ThamSo.Split(New Char() {","c}, StringSplitOptions.RemoveEmptyEntries)
            MangGiaTriThamSo = New String(MangThamSo.Length - 1) {}

            For i = 0 To CShort(MangGiaTriThamSo.Length - 1)
                ' Values are read live from grid rows 0 to n-1. An empty cell may give Nothing,
                ' which VB's = comparison later treats as equal to String.Empty.
                MangGiaTriThamSo(i) = CStr(shThamSo.Cells(i, 1).Value)
            Next
        End If

        Dim C As String
        For i = 0 To CShort(MangDG.Length - 1)
            If i = 0 Then
                C = GiaTriDG(i) & ThayThamSoVaoCongThuc(ChuDG(i), MangThamSo, MangGiaTriThamSo, HoanChinh)
            Else
                C = C & ControlChars.Lf & GiaTriDG(i) & ThayThamSoVaoCongThuc(ChuDG(i), MangThamSo, MangGiaTriThamSo, HoanChinh)
            End If
        Next
        ChuDG = Nothing
        GiaTriDG = Nothing
        MangThamSo = Nothing
        MangGiaTriThamSo = Nothing

        Return C
    End Function
    ''' <summary>
    ''' Replaces names by plain substring matching, from the last name to the first. The order
    ''' matters when a later name contains an earlier one: with names a and ab, where a=2 and ab=5,
    ''' "ab*a" becomes "5*2", whereas first-to-last would give "2b*2". For an empty value, HoanChinh
    ''' True writes "0" and False keeps the name: "a*b" with a=2 gives "2*0" or "2*b".
    ''' </summary>
    Private Function ThayThamSoVaoCongThuc(ByRef CongThuc As String, ByRef ThamSo() As String, ByRef GiaTri() As String, ByRef HoanChinh As Boolean) As String
        Dim C1 As String = CongThuc
        If ThamSo Is Nothing Then

            Return C1
        End If

        Dim i As Short
        Dim j As Short = CShort(ThamSo.Length - 1)
        If HoanChinh = True Then
            For i = j To 0 Step -1
                If Not GiaTri(i) = String.Empty Then
                    C1 = C1.Replace(ThamSo(i), GiaTri(i))
                Else
                    C1 = C1.Replace(ThamSo(i), "0")
                End If
            Next
        Else
            For i = j To 0 Step -1
                If Not GiaTri(i) = String.Empty Then
                    C1 = C1.Replace(ThamSo(i), GiaTri(i))
                End If
            Next
        End If

        Return C1
    End Function

    ''' <summary>
    ''' Double-clicking the picture reopens the chooser, just as the choose link does.
    ''' </summary>
    Private Sub PicAnh_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles PicAnh.DoubleClick
        LinkChonCauKien_LinkClicked(Nothing, Nothing)
    End Sub
End Class
