' Edits fuel prices for a construction project in a grid, reading them from the current stage
' (hạng mục) or from the GiaGoc and GiaHienTai tables of the fuel database. On load,
' NapBangGiaNhienLieu fills and formats the grid. Save writes the grid back to both tables through
' LuuGiaNhienLieu and leaves the form open. Accept rebuilds the fuel list of one stage or of every
' stage from the grid, closes Cn and sets DaSua; Cancel only closes Cn and clears DaSua.
Imports DtEngine

Public Class frmGiaNL
    ''' <summary>
    ''' Set to True only by Accept and to False by Cancel, so the caller can tell whether the stages
    ''' were changed.
    ''' </summary>
    Friend DaSua As Boolean = False
    Friend GiaiDoanTinh As cNhienLieu.eGiaiDoanTinh
    Friend CongTrinh As cCongTrinh
    ''' <summary>
    ''' Index of the current stage in CongTrinh.HangMucs; -1 means no stage, which makes Accept with
    ''' the current-stage option do nothing.
    ''' </summary>
    Friend SttHmHT As Short
    Private KQ As Integer
    ''' <summary>
    ''' Selects the table and grid column in the save loop: GiaGoc takes column 3, GiaHT takes
    ''' column 4 into GiaHienTai.
    ''' </summary>
    Private Enum eLoaiGia As Byte
        GiaGoc = 1
        GiaHT = 2
    End Enum
    Friend TenTepNL As String
    Private Cn As OleDb.OleDbConnection

    Private Function NapBangGiaNhienLieu() As Integer
        Dim O_Thu As DataTable
        Dim fpdbTypeString As New FarPoint.Win.Spread.CellType.NumberCellType
        Dim HM As cHangMuc = If(SttHmHT > -1, CongTrinh.HangMucs(SttHmHT), Nothing)
        Dim SQL As String

        ' With no current stage (SttHmHT -1), or a stage with no fuels (TongNhienLieu = -1), the
        ' list loads from the database; only codes present in both GiaGoc and GiaHienTai appear,
        ' ordered by MaSo.
        If HM Is Nothing OrElse HM.TongNhienLieu = -1 Then
            SQL = "Select GiaGoc.MaSo, GiaGoc.Ten, GiaGoc.DonVi, GiaGoc.DonGia, " & _
                    "GiaHienTai.DonGia AS [DonGiaHT] From GiaGoc Inner Join GiaHienTai " & _
                    "On GiaGoc.MaSo = GiaHienTai.MaSo " & _
                    "Order By GiaGoc.MaSo"
            O_Thu = CreateMoveAbleTable(SQL, TenTepNL, Cn, True)
            shGiaNL.DataSource = O_Thu
        End If


        ' Padding to 20 rows and 6 columns keeps the column indexes 0 to 4 used below valid even
        ' when nothing was loaded.
        If shGiaNL.RowCount < 20 Then shGiaNL.RowCount = 20
        If shGiaNL.ColumnCount < 6 Then shGiaNL.ColumnCount = 6
        With shGiaNL.ColumnHeader
            .Columns(0).Label = "STT"
            .Columns(1).Label = "Tên nhiên liệu"
            .Columns(2).Label = "Đơn vị"
            .Columns(3).Label = "Đơn giá gốc"
            .Columns(4).Label = "Đơn giá H.T"
        End With


        'Dat lai  do rong cua cac cot
        shGiaNL.Columns(0).Width = 40
        shGiaNL.Columns(1).Width = 100
        shGiaNL.Columns(2).Width = 50
        shGiaNL.Columns(3).Width = 75
        shGiaNL.Columns(4).Width = 75

        shGiaNL.Columns(0, 2).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        ' Comma for decimals and dot for thousands, so 12345.67 shows as 12.345,67.
        fpdbTypeString.DecimalSeparator = ","
        fpdbTypeString.Separator = "."
        fpdbTypeString.DecimalPlaces = 2
        fpdbTypeString.WordWrap = True
        fpdbTypeString.LeadingZero = FarPoint.Win.Spread.CellType.LeadingZero.Yes
        fpdbTypeString.FixedPoint = False
        fpdbTypeString.ShowSeparator = True
        shGiaNL.Columns(3, 4).CellType = fpdbTypeString
        ' Formatting runs first, so the stage's own fuels are written into cells that already have
        ' the number type.
        If HM IsNot Nothing AndAlso HM.TongNhienLieu > -1 Then Call HienThiNhienLieuHienTai(HM)

        SQL = Nothing
        HM = Nothing
        fpdbTypeString = Nothing
        O_Thu = Nothing
    End Function

    Private Sub HienThiNhienLieuHienTai(ByRef HM As cHangMuc)
        Dim NL As DtEngine.cNhienLieu
        Dim SttNl As Short

        ' TongNhienLieu is the last index, not a count, so a stage with 3 fuels has TongNhienLieu
        ' 2 and fills rows 0 to 2.
        For SttNl = 0 To HM.TongNhienLieu
            NL = HM.NhienLieus(SttNl)
            shGiaNL.Cells(SttNl, 0).Value = NL.MaSo
            shGiaNL.Cells(SttNl, 1).Value = NL.Ten
            shGiaNL.Cells(SttNl, 2).Value = NL.DonVi
            shGiaNL.Cells(SttNl, 3).Value = NL.DonGiaGoc
            shGiaNL.Cells(SttNl, 4).Value = NL.DonGiaHT
        Next SttNl
        NL = Nothing
    End Sub

    Private Function LuuGiaNhienLieu() As Integer
        Dim Da As OleDb.OleDbDataAdapter
        Dim MoRongCot As Byte
        Dim O_Thu As DataTable
        ' One layout is used for both tables: MaSo as a one-byte key plus Ten, DonVi and DonGia.
        Dim CauTrucBang(2) As cOleDbField
        Dim Kieu As eLoaiGia
        Dim PK As New cOleDbField
        Dim TableName As String
        Dim SoDong As Short
        Dim SttDong As Short

        PK.Name = "MaSo"
        PK.OleDbType = OleDb.OleDbType.UnsignedTinyInt
        PK.Size = 1
        CauTrucBang(0) = New cOleDbField
        CauTrucBang(0).Name = "Ten"
        CauTrucBang(0).OleDbType = OleDb.OleDbType.WChar
        CauTrucBang(0).Size = 15
        CauTrucBang(0).AllowDbNull = True

        CauTrucBang(1) = New cOleDbField
        CauTrucBang(1).Name = "DonVi"
        CauTrucBang(1).OleDbType = OleDb.OleDbType.WChar
        CauTrucBang(1).Size = 5
        CauTrucBang(1).AllowDbNull = True

        CauTrucBang(2) = New cOleDbField
        CauTrucBang(2).Name = "DonGia"
        CauTrucBang(2).OleDbType = OleDb.OleDbType.Double
        CauTrucBang(2).Size = 8

        ' The same grid rows are written twice; only the table name and the price column change
        ' between passes.
        For Kieu = eLoaiGia.GiaGoc To eLoaiGia.GiaHT
            If Kieu = eLoaiGia.GiaGoc Then
                TableName = "GiaGoc"
                MoRongCot = 3
            Else
                TableName = "GiaHienTai"
                MoRongCot = 4
            End If

            O_Thu = CreateEditableTable(TableName, TenTepNL, CauTrucBang, Da, Cn, PK, False)
            SoDong = shGiaNL.GetLastNonEmptyRow(FarPoint.Win.Spread.NonEmptyItemFlag.Data)

            ' Rows are matched by MaSo, so each fuel of the grid must already be in the table.
            For SttDong = 0 To SoDong
                ' The filter is built from the grid's first column, so a cell holding 3 selects
                ' "MaSo = 3".
                Dim Hang As DataRow = O_Thu.Select("MaSo = " & CInt(shGiaNL.Cells(SttDong, 0).Value))(0)
                Hang.Item("Ten") = shGiaNL.Cells(SttDong, 1).Text
                Hang.Item("DonVi") = shGiaNL.Cells(SttDong, 2).Text
                Hang.Item("DonGia") = shGiaNL.Cells(SttDong, MoRongCot).Value
            Next SttDong

            ' Each table is sent back through its own adapter before the next pass replaces O_Thu
            ' and Da.
            KQ = Da.Update(O_Thu)
            O_Thu = Nothing
        Next Kieu

        KQ = MessageBox.Show("Đã lưu đơn giá Nhiên liệu hiện hành vào CSDL", "Thông báo !", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)

        TableName = Nothing
        PK = Nothing
        CauTrucBang = Nothing
        O_Thu = Nothing
        Da = Nothing
    End Function

 
    Private Sub frmGiaNL_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim inputMap As FarPoint.Win.Spread.InputMap

        inputMap = grdGiaNL.GetInputMap(FarPoint.Win.Spread.InputMapMode.WhenFocused)
        ' F2 starts editing the focused cell of the grid.
        inputMap.Put(New FarPoint.Win.Spread.Keystroke(Keys.F2, Keys.None), FarPoint.Win.Spread.SpreadActions.StartEditing)
        inputMap = Nothing

        KQ = NapBangGiaNhienLieu()
        ' In the DuToan stage the current-stage option is disabled and every stage is updated.
        If GiaiDoanTinh = cNhienLieu.eGiaiDoanTinh.DuToan Then
            optCapNhatHmHienHanh.Enabled = False
            optCapNhatHmHienHanh.Text = "Cập nhật hạng mục hiện hành"
            optCapNhatTatCaHM.Text = "Cập nhật tất cả các hạng mục"
            optCapNhatTatCaHM.Checked = True
        End If
    End Sub

    Private Sub cmdChapNhan_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdChapNhan.Click
        Dim sttHM_Start As Short
        Dim sttHM_Last As Short
        Dim SttNLat As Short
        Dim SttNLorg As Short
        Dim SttHm As Short
        Dim NhienLieuHienTai() As DtEngine.cNhienLieu
        Dim NhienLieuGoc() As DtEngine.cNhienLieu
        Dim SoNhienLieu As Short = shGiaNL.GetLastNonEmptyRow(FarPoint.Win.Spread.NonEmptyItemFlag.Data)

        ' Grid rows 0 to the last row holding data become one fuel object each; an empty grid
        ' gives a loop that never runs.
        ReDim NhienLieuHienTai(SoNhienLieu)
        For SttNLat = 0 To SoNhienLieu
            NhienLieuHienTai(SttNLat) = New DtEngine.cNhienLieuClass
            NhienLieuHienTai(SttNLat).MaSo = shGiaNL.Cells(SttNLat, 0).Value
            NhienLieuHienTai(SttNLat).Ten = shGiaNL.Cells(SttNLat, 1).Text
            NhienLieuHienTai(SttNLat).DonVi = shGiaNL.Cells(SttNLat, 2).Text
            NhienLieuHienTai(SttNLat).DonGiaGoc = shGiaNL.Cells(SttNLat, 3).Value
            NhienLieuHienTai(SttNLat).DonGiaHT = shGiaNL.Cells(SttNLat, 4).Value
            ' Runs only once all five values of the fuel are set from the row.
            NhienLieuHienTai(SttNLat).XacDinhHeSo()
        Next SttNLat

        ' With the current-stage option and no current stage, the sub returns without changing any
        ' stage and without closing the form.
        If optCapNhatHmHienHanh.Checked = True Then
            If SttHmHT = -1 Then
                NhienLieuHienTai = Nothing
                Exit Sub
            Else
                sttHM_Start = SttHmHT
                sttHM_Last = sttHM_Start
            End If
        Else
            sttHM_Start = 0
            ' For all stages the range is 0 to TongHangMuc inclusive, e.g. TongHangMuc 2 updates
            ' stages 0, 1 and 2.
            sttHM_Last = CongTrinh.TongHangMuc
        End If

        For SttHm = sttHM_Start To sttHM_Last
            Dim HM As cHangMuc = CongTrinh.HangMucs(SttHm)
            Dim SoNhienLieuGoc As Short = HM.TongNhienLieu

            ' The stage's old fuels are kept here before XoaNhienLieu empties its list, so their
            ' HeSo can still be read below. With no old fuels the array stays Nothing and the
            ' inner loop from 0 to -1 never touches it.
            If SoNhienLieuGoc > -1 Then
                ReDim NhienLieuGoc(SoNhienLieuGoc)
                For SttNLorg = 0 To SoNhienLieuGoc
                    NhienLieuGoc(SttNLorg) = HM.NhienLieus(SttNLorg)
                Next SttNLorg
            Else
                NhienLieuGoc = Nothing
            End If
            HM.XoaNhienLieu()
            For SttNLat = 0 To SoNhienLieu
                ' Each later stage gets fuels of its own, so the HeSo copied below stays that stage's.
                If SttHm > sttHM_Start Then
                    NhienLieuHienTai(SttNLat) = New DtEngine.cNhienLieuClass With {.MaSo = NhienLieuHienTai(SttNLat).MaSo, .Ten = NhienLieuHienTai(SttNLat).Ten, .DonVi = NhienLieuHienTai(SttNLat).DonVi, .DonGiaGoc = NhienLieuHienTai(SttNLat).DonGiaGoc, .DonGiaHT = NhienLieuHienTai(SttNLat).DonGiaHT}
                    NhienLieuHienTai(SttNLat).XacDinhHeSo()
                End If
                ' The first stage in the range receives the very objects built from the grid.
                HM.ThemNhienLieu(NhienLieuHienTai(SttNLat))
                ' The first old fuel with the same MaSo gives its HeSo, e.g. an old MaSo 5 with
                ' HeSo 1.2 keeps 1.2; a code new to the stage keeps the value set by XacDinhHeSo.
                For SttNLorg = 0 To SoNhienLieuGoc
                    If NhienLieuHienTai(SttNLat).MaSo = NhienLieuGoc(SttNLorg).MaSo Then
                        '-- Xac dinh he so
                        NhienLieuHienTai(SttNLat).HeSo = NhienLieuGoc(SttNLorg).HeSo
                        Exit For
                    End If
                Next SttNLorg

            Next SttNLat
            HM = Nothing
        Next SttHm 'Ket thuc vong lap cap nhat du lieu cua cac hang muc 

        NhienLieuHienTai = Nothing
        NhienLieuGoc = Nothing
        ' The connection is closed on both Accept and Cancel, so the form holds no open connection
        ' after it closes.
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
        ' Cancel leaves the stages untouched, but any Save already done stays in the database.
        DaSua = False
        Me.Close()
    End Sub

    Private Sub cmdLuu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdLuu.Click
        ' Saving only writes the database; the stages are changed only by Accept.
        KQ = LuuGiaNhienLieu()
    End Sub
End Class
