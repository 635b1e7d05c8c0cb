' Presents a dialog that lets the user pick one fuel price and one electricity price per energy
' type from price lists in SQL Server and hands the chosen prices back through public fields.
' NapDuLieu must be called first: it stores the connection, prepares the grid and fills the year
' and electricity list combos. Their selection events then cascade: the year loads that year's
' fuel lists, and a fuel list or region rebuilds the fuel block at the top of the grid. The
' electricity list writes its block below it, starting at the row kept in DongDienDau. Checking a
' row unchecks other rows of the same type, and accepting reads the checked before-VAT prices.
Option Explicit On
Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.CellType

Public Class frmGiaNL
#Region " Khai báo "
    '===============================================================================================
    Public GiaDiezel, GiaMazut, GiaDien, GiaXang As Double
    ''' <summary>
    ''' Base folder; MoWebsite opens the Access file Templates\Tinh.mdb under it.
    ''' </summary>
    Public DuongDan As String

    Private KQ As Integer
    ''' <summary>
    ''' Row cursor shared by NapGiaNL and cbGiaDien_SelectedIndexChanged while they write the grid.
    ''' </summary>
    Private Dong As Int16
    ''' <summary>
    ''' First row of the electricity block; every row above it belongs to the fuel block, which
    ''' NapGiaNL removes and rebuilds without touching the rows below.
    ''' </summary>
    Private DongDienDau As Int16
    ''' <summary>
    ''' Parallel to the combo items: index i of cbGiaDien or cbGiaNL holds the STT key of the list
    ''' shown at position i.
    ''' </summary>
    Private DsBangGiaDien(), DsBangGiaNL() As Int16
    ''' <summary>
    ''' VAT percent of each fuel price list, parallel to DsBangGiaNL and cbGiaNL items.
    ''' </summary>
    Private DsVatNL() As Byte
    Private Cn As SqlClient.SqlConnection
    Private NcCellTypeGia As FarPoint.Win.Spread.CellType.NumberCellType 'Kiểu số
    Private CheckBoxCellType As FarPoint.Win.Spread.CellType.CheckBoxCellType
    Private GeneralCellType As FarPoint.Win.Spread.CellType.GeneralCellType
    Private FontNhom As Font
    Private MauChon, MauDen As System.Drawing.Color

    ''' <summary>
    ''' Type codes kept in the hidden CotMa column; rows without a type (group headers, the note
    ''' row, unknown items) read as 0 and are ignored.
    ''' </summary>
    Private Const MaDiezel As Byte = 1
    Private Const MaMazut As Byte = 2
    Private Const MaDien As Byte = 3
    Private Const MaXang As Byte = 4
    ''' <summary>
    ''' Mazut density in kg per litre, used to turn a per-kg price into a per-litre price.
    ''' </summary>
    Private Const TyTrongDau As Double = 0.87

    ''' <summary>
    ''' Grid column indexes; CotMa is hidden and CotChon is the only editable column.
    ''' </summary>
    Private Const CotTen As Byte = 0
    Private Const CotDonVi As Byte = 1
    Private Const CotGiaTruocVAT As Byte = 2
    Private Const CotGiaSauVAT As Byte = 3
    Private Const CotChon As Byte = 4
    Private Const CotMa As Byte = 5
    '===============================================================================================
#End Region

    '===============================================================================================
    Private Sub Constructor()
        ' Called only from NapDuLieu, before any list is loaded.
        Dong = 0
        MauChon = System.Drawing.Color.Blue
        MauDen = System.Drawing.Color.Black
        FontNhom = New Font(grdGiaNL.Font, FontStyle.Bold)

        NcCellTypeGia = New FarPoint.Win.Spread.CellType.NumberCellType
        With NcCellTypeGia
            .DecimalPlaces = 2
            .DecimalSeparator = ","
            .Separator = "."
            .WordWrap = True
            .LeadingZero = LeadingZero.Yes
            .FixedPoint = False
            .ShowSeparator = True
        End With

        CheckBoxCellType = New FarPoint.Win.Spread.CellType.CheckBoxCellType
        GeneralCellType = New FarPoint.Win.Spread.CellType.GeneralCellType
        GeneralCellType.WordWrap = True

        ' With the sheet protected and every column but CotChon locked, the user can only toggle
        ' the check boxes.
        With Sheet
            .RowCount = 0
            .Protect = True 'Bảo vệ trang tính
            .Columns(CotMa).Visible = False
            'Khoá các cột
            .Columns(0, .ColumnCount - 1).Locked = True
            .Columns(CotChon).Locked = False
            'Canh cột
            .Columns(CotDonVi).HorizontalAlignment = CellHorizontalAlignment.Center
            .Columns(CotChon).HorizontalAlignment = CellHorizontalAlignment.Center
        End With

        ' This raises cbVung_SelectedIndexChanged, which returns without loading while cbNam or
        ' cbGiaNL has no selection.
        cbVung.SelectedIndex = 0
    End Sub


    '===============================================================================================
    Public Sub Destructor()
        ' Drops references and closes the form; the caller reads the price fields before this,
        ' since cmdChapNhan_Click only hides it.
        DsBangGiaDien = Nothing
        DsBangGiaNL = Nothing
        DsVatNL = Nothing
        NcCellTypeGia = Nothing
        CheckBoxCellType = Nothing
        GeneralCellType = Nothing
        FontNhom = Nothing
        Cn = Nothing
        Me.Close()
    End Sub


    '===============================================================================================
    Private Sub cmdChapNhan_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdChapNhan.Click
        ' Reset so that a type with no checked row comes back as 0.
        GiaDiezel = 0
        GiaMazut = 0
        GiaDien = 0
        GiaXang = 0

        Dim I As Int16
        Dim Gia As Double
        Dim LoaiNL As Byte

        I = Sheet.GetLastNonEmptyRow(FarPoint.Win.Spread.NonEmptyItemFlag.Data)

        For j As Int16 = 0 To I
            ' Header and note rows have no value in CotMa, which converts to 0 and is skipped.
            LoaiNL = CType(Sheet.Cells(j, CotMa).Value, Byte)

            If LoaiNL <> 0 Then
                ' Unchecked rows are passed over.
                If Sheet.Cells(j, CotChon).Value = False Then
                    GoTo TiepTuc
                End If

                ' The before-VAT price is returned; for mazut it is already converted to a
                ' per-litre value, and for electricity it is the only price stored.
                Gia = CType(Sheet.Cells(j, CotGiaTruocVAT).Value, Double)

                ' Should two rows of one type be checked, the later row wins; grdGiaNL_Change
                ' keeps only one checked per type.
                Select Case LoaiNL
                    Case MaDiezel
                        GiaDiezel = Gia
                    Case MaMazut
                        GiaMazut = Gia
                    Case MaDien
                        GiaDien = Gia
                    Case MaXang
                        GiaXang = Gia
                End Select
            End If

TiepTuc:
        Next

        ' OK needs at least one positive price; with nothing checked the caller gets Cancel.
        If GiaDiezel > 0 OrElse GiaMazut > 0 _
                OrElse GiaDien > 0 OrElse GiaXang > 0 Then
            Me.DialogResult = Windows.Forms.DialogResult.OK
        Else
            Me.DialogResult = Windows.Forms.DialogResult.Cancel
        End If

        ' Hidden, not closed, so the caller can still read the public prices.
        Me.Hide()
    End Sub


    Private Sub cmdHuyBo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdHuyBo.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Hide()
    End Sub


    '===============================================================================================
    Public Sub NapDuLieu(ByRef Cn As SqlClient.SqlConnection)
        ' With no connection the form stays empty and nothing is loaded.
        If Cn Is Nothing Then
            Exit Sub
        End If
        ' Kept for the selection handlers, which query through it later.
        Me.Cn = Cn
        Constructor()

        Dim CauLenh As String
        ' A single adapter is reused; only its command text changes between queries.
        Dim Da As New SqlClient.SqlDataAdapter(CType(Nothing, String), Cn)
        Dim Dt As DataTable
        Dim Dr As DataRow
        Dim I As Integer


        'Nạp danh sách các năm của Giá nguyên liệu 
        '--------------------------------------------------------------------------------------
        cbNam.Items.Clear()

        ' Distinct years of the fuel lists, newest first.
        CauLenh = "Select Distinct(Year(NgayBanHanh)) As Nam From ThamChieuNL Order By Nam DESC"
        Da.SelectCommand.CommandText = CauLenh

        Dt = New DataTable
        KQ = Da.Fill(Dt)

        Dim NgayBH As Date
        Dim Ngay, Thang As String

        Dim N As Integer = Dt.Rows.Count - 1
        ' Without any fuel list the method stops here, so the electricity combo is not filled
        ' either.
        If N < 0 Then Exit Sub

        For I = 0 To N
            Dr = Dt.Rows.Item(I)
            ' Item text is "Năm " followed by the year; cbNam_SelectedIndexChanged removes that
            ' 4-character prefix with Substring(4).
            KQ = cbNam.Items.Add("Năm " & Dr.Item("Nam"))
        Next
        ' Selecting the newest year raises cbNam_SelectedIndexChanged, which fills cbGiaNL and
        ' through it builds the fuel block.
        cbNam.SelectedIndex = 0


        'Nạp danh sách bảng giá điện
        '--------------------------------------------------------------------------------------
        cbGiaDien.Items.Clear()

        CauLenh = "Select STT, SoBanHanh, NgayBanHanh, CoQuanBanHanh " & _
            "From ThamChieuDien Order By NgayBanHanh DESC"
        Da.SelectCommand.CommandText = CauLenh

        Dt = New DataTable
        KQ = Da.Fill(Dt)

        N = Dt.Rows.Count - 1
        If N < 0 Then Exit Sub

        ' Sized to the row count so index i matches combo item i.
        ReDim DsBangGiaDien(N)

        For I = 0 To N
            Dr = Dt.Rows.Item(I)
            DsBangGiaDien(I) = CType(Dr.Item("STT"), Int16)
            NgayBH = CType(Dr.Item("NgayBanHanh"), Date)

            ' Day and month are padded to two digits, e.g. day 5 becomes "05".
            Ngay = CType(NgayBH.Day, String)
            If Ngay.Length = 1 Then
                Ngay = "0" & Ngay
            End If

            Thang = CType(NgayBH.Month, String)
            If Thang.Length = 1 Then
                Thang = "0" & Thang
            End If

            KQ = cbGiaDien.Items.Add("Quyết định " & Dr.Item("SoBanHanh") & " ngày " _
                                     & Ngay & "/" & Thang & "/" & NgayBH.Year)
        Next
        ' Raises cbGiaDien_SelectedIndexChanged; the fuel block is already built by now, so
        ' DongDienDau tells where the electricity rows start.
        cbGiaDien.SelectedIndex = 0

        NgayBH = Nothing
        CauLenh = Nothing
        Ngay = Nothing
        Thang = Nothing
        Dr = Nothing
        Dt = Nothing
        Da = Nothing
    End Sub


    '===============================================================================================
    Private Sub cbNam_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbNam.SelectedIndexChanged
        Dim CauLenh As String
        Dim Da As New SqlClient.SqlDataAdapter(CType(Nothing, String), Cn)
        Dim Dt As DataTable
        Dim Dr As DataRow
        Dim I As Integer
        Dim Nam As Integer


        'Lấy năm
        '--------------------------------------------------------------------------------------
        Nam = CType(cbNam.Text.Substring(4), Integer)


        'Nạp danh sách bảng giá nguyên liệu theo năm
        '--------------------------------------------------------------------------------------
        cbGiaNL.Items.Clear()

        ' The year parsed from the combo text is placed as a number in the query.
        CauLenh = "Select STT, NgayBanHanh, ThueVAT " & _
            "From ThamChieuNL Where Year(NgayBanHanh) = " & Nam & " " & _
            "Order By NgayBanHanh DESC"
        Da.SelectCommand.CommandText = CauLenh

        Dt = New DataTable
        KQ = Da.Fill(Dt)

        Dim NgayBH As Date
        Dim Ngay, Thang As String

        Dim N As Integer = Dt.Rows.Count - 1
        ' A year with no lists leaves cbGiaNL empty and the grid unchanged.
        If N < 0 Then Exit Sub

        ' Both arrays stay index-aligned with cbGiaNL items.
        ReDim DsBangGiaNL(N), DsVatNL(N)

        For I = 0 To N
            Dr = Dt.Rows.Item(I)
            DsBangGiaNL(I) = CType(Dr.Item("STT"), Int16)
            ' ThueVAT is a percent that must fit in a Byte.
            DsVatNL(I) = CType(Dr.Item("ThueVAT"), Byte)

            NgayBH = CType(Dr.Item("NgayBanHanh"), Date)

            Ngay = CType(NgayBH.Day, String)
            If Ngay.Length = 1 Then
                Ngay = "0" & Ngay
            End If

            Thang = CType(NgayBH.Month, String)
            If Thang.Length = 1 Then
                Thang = "0" & Thang
            End If

            KQ = cbGiaNL.Items.Add("Công bố của Petrolimex ngày " & Ngay & "/" & Thang & "/" & NgayBH.Year)
        Next

        ' Raises cbGiaNL_SelectedIndexChanged, which rebuilds the fuel block through NapGiaNL.
        cbGiaNL.SelectedIndex = 0

        NgayBH = Nothing
        CauLenh = Nothing
        Ngay = Nothing
        Thang = Nothing
        Dr = Nothing
        Dt = Nothing
        Da = Nothing
    End Sub


    '===============================================================================================
    Private Sub cbVung_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbVung.SelectedIndexChanged
        ' NapGiaNL indexes DsBangGiaNL with cbGiaNL.SelectedIndex, so both combos need a selection
        ' first.
        If cbNam.SelectedIndex < 0 Then Exit Sub
        If cbGiaNL.SelectedIndex < 0 Then Exit Sub

        NapGiaNL()
    End Sub


    '===============================================================================================
    Private Sub cbGiaNL_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbGiaNL.SelectedIndexChanged
        ' Rebuilds the fuel block for the newly chosen list.
        NapGiaNL()
    End Sub


    '===============================================================================================
    Private Sub NapGiaNL()

        'Khai báo
        '--------------------------------------------------------------------------------------
        Dong = 0
        Dim CauLenh As String
        Dim Da As SqlClient.SqlDataAdapter
        Dim Dt As DataTable
        Dim Cell As FarPoint.Win.Spread.Cell
        Dim CoDienDau As Boolean
        Dim Gia, GiaVAT As Double
        Dim Chon, DienDau As Boolean
        Dim Vung As Byte
        Dim STT, Loai As Int16
        Dim StringTenNL As String
        Dim LoaiNL As Byte
        Dim Dr As DataRow


        'Lấy thông tin bảng giá
        '--------------------------------------------------------------------------------------
        Vung = cbVung.SelectedIndex + 1
        ' STT is the combo index here; it picks the list key in Loai and the VAT rate.
        STT = cbGiaNL.SelectedIndex
        Loai = DsBangGiaNL(STT)

        ' Multiplier for removing VAT, e.g. a rate of 10 gives 1.1.
        GiaVAT = 1 + DsVatNL(STT) / 100


        'Nạp dữ liệu xăng, dầu
        '--------------------------------------------------------------------------------------
        CauLenh = "Select STT, DonGia From GiaNL " & _
            "Where BangGia = " & Loai & " And Vung = " & Vung & " " & _
            "Order By STT"
        Da = New SqlClient.SqlDataAdapter(CauLenh, Cn)
        Dt = New DataTable
        KQ = Da.Fill(Dt)

        ' N is the last row index, -1 when the list has no prices for this region.
        Dim N As Int16 = Dt.Rows.Count - 1

        ' On the first build the empty sheet gets N + 2 rows, one header plus N + 1 items. Later,
        ' the old fuel rows 0 to DongDienDau - 1 are removed and fresh rows are inserted at the
        ' top, so the electricity rows below shift but keep their content.
        If Sheet.RowCount = 0 Then
            'Chưa có dòng chứa tên điện 
            Sheet.RowCount = N + 2
        Else
            'Đã có dòng chứa tên điện 
            If DongDienDau > 0 Then
                Sheet.Rows.Remove(0, DongDienDau)
            End If
            If N >= 0 Then
                Sheet.Rows.Add(0, N + 2)
            End If
        End If


        If N >= 0 Then
            ' The after-VAT column heading shows the rate of the chosen list.
            Sheet.Columns(CotGiaSauVAT).Label = "Đơn giá sau thuế GTGT" & vbCrLf & DsVatNL(STT).ToString & "%"

            'Tên nhóm
            Cell = Sheet.Cells(Dong, CotTen)
            Cell.HorizontalAlignment = CellHorizontalAlignment.Center
            Cell.VerticalAlignment = CellVerticalAlignment.Center
            Cell.Font = FontNhom
            Cell.Value = "1. XĂNG DẦU (VÙNG " & Vung & ")"

            ' Set when any mazut row appears, so that an explanatory note row is added.
            CoDienDau = False

            For I As Int16 = 0 To N
                Dr = Dt.Rows.Item(I)
                Loai = CType(Dr.Item("STT"), Int16)
                Chon = False
                DienDau = False

                ' Maps the item code to a fuel type and display name. Chon marks the row checked
                ' by default for its type, and DienDau marks mazut rows that are priced per kg.
                Select Case Loai
                    Case 1
                        LoaiNL = MaXang
                        StringTenNL = "Xăng RON 95-V"

                    Case 2
                        LoaiNL = MaXang
                        StringTenNL = "Xăng RON 95-III"

                    Case 3
                        LoaiNL = MaXang
                        StringTenNL = "Xăng E5 RON 92-II"
                        Chon = True

                    Case 4
                        LoaiNL = MaXang
                        StringTenNL = "Xăng E10 RON 95-III"

                    Case 5
                        LoaiNL = MaXang
                        StringTenNL = "Xăng E10 RON 95-V"

                    Case 11
                        LoaiNL = MaDiezel
                        StringTenNL = "Dầu diezel 0,001S-V"

                    Case 12
                        LoaiNL = MaDiezel
                        StringTenNL = "Dầu diezel 0,05S-II"
                        Chon = True

                    Case 21
                        LoaiNL = MaMazut
                        StringTenNL = "Dầu mazut N0 2B (3,0S)"
                        DienDau = True
                        CoDienDau = True

                    Case 22
                        LoaiNL = MaMazut
                        StringTenNL = "Dầu mazut N0 2B (3,5S)"
                        DienDau = True
                        CoDienDau = True
                        Chon = True

                    Case 23
                        LoaiNL = MaMazut
                        StringTenNL = "Dầu mazut 180cst - 0,5S"
                        DienDau = True
                        CoDienDau = True

                    ' Unknown codes get type 0 and an empty name; the row is shown but ignored by
                    ' accepting and by the check logic.
                    Case Else
                        LoaiNL = 0
                        StringTenNL = String.Empty
                End Select

                Gia = CDbl(Dr.Item("DonGia"))
                ' Incremented before writing, so the first item lands on row 1 below the header.
                Dong += 1

                Sheet.Cells(Dong, CotTen).Value = StringTenNL
                Sheet.Cells(Dong, CotDonVi).Value = "lít"

                'Giá đã có VAT
                Sheet.Cells(Dong, CotGiaSauVAT).Value = Gia

                'Giá chưa có VAT
                If Not DienDau Then
                    ' Before-VAT price = after-VAT / GiaVAT, rounded to 2 decimals. E.g. 22000 at
                    ' 10% gives 20000. For mazut it is also multiplied by 0.87, so 15000 at 10%
                    ' gives 13636.36… × 0.87 = 11863.64, while the after-VAT column keeps the
                    ' original per-kg value.
                    Gia = Math.Round(Gia / GiaVAT, 2, MidpointRounding.AwayFromZero)
                Else
                    Gia = Math.Round(Gia / GiaVAT * TyTrongDau, 2, MidpointRounding.AwayFromZero)
                End If
                Sheet.Cells(Dong, CotGiaTruocVAT).Value = Gia

                Sheet.Cells(Dong, CotMa).Value = LoaiNL
                Cell = Sheet.Cells(Dong, CotChon)
                Cell.CellType = CheckBoxCellType
                Cell.Value = Chon

                If Chon Then
                    Sheet.Rows(Dong).ForeColor = MauChon
                Else
                    Sheet.Rows(Dong).ForeColor = MauDen
                End If

            Next


            ' Number format covers both price columns from the header down to the last fuel row.
            Sheet.Cells(0, CotGiaTruocVAT, Dong, CotGiaSauVAT).CellType = NcCellTypeGia


            'Ghi chú
            '--------------------------------------------------------------------------------------
            If CoDienDau Then
                ' The note is inserted as a new row after the last fuel row, pushing the
                ' electricity rows down by one.
                Sheet.Rows.Add(Dong + 1, 1)
                Dong += 1
                Sheet.Rows(Dong).Height = 40
                Sheet.Rows(Dong).VerticalAlignment = CellVerticalAlignment.Bottom

                Cell = Sheet.Cells(Dong, 0)
                ' Spanning 5 columns lets the note text use the full visible width.
                Cell.ColumnSpan = 5
                Cell.ForeColor = System.Drawing.Color.Brown
                Cell.CellType = GeneralCellType
                Cell.Value = "LƯU Ý:" & vbCrLf & _
                    "Đơn giá dầu mazut trước thuế đã được nhân với Tỷ trọng 0,87 (kg/lít) để đổi đơn vị từ kg sang lít"
            End If
        End If


        'Xác định dòng đầu tiên chứa Giá điện
        '--------------------------------------------------------------------------------------
        If Dong > 0 Then
            ' Electricity starts right after the last fuel or note row. E.g. header plus 5 items
            ' ends at row 5, giving 6, or 7 with the note. With no fuel rows it starts at row 0.
            DongDienDau = CInt(Dong) + 1
        Else
            DongDienDau = Dong
        End If


        'Giải phóng các biến
        '--------------------------------------------------------------------------------------
        CauLenh = Nothing
        StringTenNL = Nothing
        Dr = Nothing
        Dt = Nothing
        Da = Nothing
        Cell = Nothing
    End Sub


    '===============================================================================================
    Private Sub cbGiaDien_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbGiaDien.SelectedIndexChanged
        Dim CauLenh As String
        Dim Da As SqlClient.SqlDataAdapter
        Dim Dt As DataTable
        Dim Cell As FarPoint.Win.Spread.Cell
        Dim Gia As Double
        Dim Chon As Boolean
        Dim Loai, STT As Int16
        Dim Dr As DataRow
        Dim StringTenDien As String


        'Lấy thông tin bảng giá
        '--------------------------------------------------------------------------------------
        STT = cbGiaDien.SelectedIndex
        Loai = DsBangGiaDien(STT)


        'Nạp dữ liệu điện
        '--------------------------------------------------------------------------------------                
        CauLenh = "Select STT, DonGia From GiaDien " & _
            "Where BangGia = " & Loai & " Order By STT"
        Da = New SqlClient.SqlDataAdapter(CauLenh, Cn)
        Dt = New DataTable
        KQ = Da.Fill(Dt)

        Dim N As Int16 = Dt.Rows.Count - 1

        ' An empty electricity list leaves the grid as it is.
        If N >= 0 Then
            'Chèn 1 dòng cho Điện
            Dong = DongDienDau
            ' Sized to header + N + 1 items + one spare row; this also cuts off any older
            ' electricity rows below.
            Sheet.RowCount = Dong + N + 3

            'Tên nhóm
            Cell = Sheet.Cells(Dong, 0)
            Cell.HorizontalAlignment = CellHorizontalAlignment.Center
            Cell.VerticalAlignment = CellVerticalAlignment.Center
            Cell.Font = FontNhom
            Cell.Value = "2. ĐIỆN"


            ' One merged cell in the after-VAT column covers all electricity item rows, since
            ' electricity has only a before-VAT price.
            Cell = Sheet.Cells(Dong + 1, 3)
            Cell.RowSpan = N + 1
            Cell.HorizontalAlignment = CellHorizontalAlignment.Center
            Cell.VerticalAlignment = CellVerticalAlignment.Center
            Cell.Value = "Không cần" & vbCrLf & "giá" & vbCrLf & "sau VAT"

            For I As Int16 = 0 To N
                Dr = Dt.Rows.Item(I)
                Loai = CType(Dr.Item("STT"), Int16)
                ' Electricity prices are stored directly as before-VAT values with no conversion.
                Gia = CDbl(Dr.Item("DonGia"))
                Dong += 1
                Chon = False

                ' Item code 4 is the default checked row.
                Select Case Loai
                    Case 0
                        StringTenDien = "Giá bán lẻ điện bình quân"
                    Case 1
                        StringTenDien = "Cấp điện áp từ 110 KV trở lên, giờ bình thường"
                    Case 2
                        StringTenDien = "Cấp điện áp từ 22 KV đến dưới 110 KV, giờ bình thường"
                    Case 3
                        StringTenDien = "Cấp điện áp từ 6 KV đến dưới 22 KV, giờ bình thường"
                    Case 4
                        StringTenDien = "Cấp điện áp dưới 6 KV, giờ bình thường"
                        Chon = True
                    Case Else
                        StringTenDien = String.Empty
                End Select

                Sheet.Cells(Dong, CotTen).Value = StringTenDien
                Sheet.Cells(Dong, CotDonVi).Value = "kwh"
                Sheet.Cells(Dong, CotGiaTruocVAT).Value = Gia
                ' Every electricity row shares MaDien, so only one of them can stay checked.
                Sheet.Cells(Dong, CotMa).Value = MaDien
                Cell = Sheet.Cells(Dong, CotChon)
                Cell.CellType = CheckBoxCellType
                Cell.Value = Chon

                If Chon Then
                    Sheet.Rows(Dong).ForeColor = MauChon
                Else
                    Sheet.Rows(Dong).ForeColor = MauDen
                End If

            Next

            ' Number format is applied only to the before-VAT column of the electricity items.
            Sheet.Cells(DongDienDau + 1, CotGiaTruocVAT, Dong, CotGiaTruocVAT).CellType = NcCellTypeGia
        End If


        'Giải phóng các biến
        '--------------------------------------------------------------------------------------
        CauLenh = Nothing
        StringTenDien = Nothing
        Dr = Nothing
        Dt = Nothing
        Da = Nothing
        Cell = Nothing
    End Sub


    '===============================================================================================
    Private Sub grdGiaNL_Change(ByVal sender As Object, ByVal e As _
    FarPoint.Win.Spread.ChangeEventArgs) Handles grdGiaNL.Change
        Dim LoaiNL0 As Byte
        Dim DongTiepThoi As Int16
        Dim DongCanBo, I As Int16


        'Lấy loại của dòng thiết bị hiện tại
        '--------------------------------------------------------------------------------------
        DongCanBo = CType(Sheet.ActiveRowIndex, Int16)

        If DongCanBo < 0 Then Exit Sub

        LoaiNL0 = CType(Sheet.Cells(DongCanBo, CotMa).Value, Byte)
        ' Rows without a type, such as headers and the note, are not part of the one-per-type
        ' selection.
        If LoaiNL0 = 0 Then Exit Sub


        'Bỏ chọn toàn bộ các dòng khác có cùng loại nguyên liệu
        '--------------------------------------------------------------------------------------
        DongTiepThoi = Sheet.GetLastNonEmptyRow(FarPoint.Win.Spread.NonEmptyItemFlag.Data)

        For I = 0 To DongTiepThoi
            If I = DongCanBo Then GoTo TiepTheo
            ' Only rows of the same type are unchecked, so each type keeps at most one checked row
            ' for cmdChapNhan_Click to read.
            If Sheet.Cells(I, CotMa).Value <> LoaiNL0 Then GoTo TiepTheo

            Sheet.Cells(I, CotChon).Value = False
            Sheet.Rows(I).ForeColor = MauDen
TiepTheo:
        Next

        ' The edited row turns blue when checked and black otherwise.
        Sheet.Rows(DongCanBo).ForeColor = IIf(Sheet.Cells(DongCanBo, CotChon).Value = True, MauChon, MauDen)
        ' The merged electricity note cell sits in the first electricity item row at the after-VAT
        ' column; its colour is set back to black after the row is recoloured.
        Sheet.Cells(DongDienDau + 1, CotGiaSauVAT).ForeColor = MauDen
    End Sub


    '===============================================================================================
    Private Sub lblWebsiteNL_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblWebsiteNL.Click
        MoWebsite(True)
    End Sub


    '===============================================================================================
    Private Sub lblWebsiteDien_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblWebsiteDien.Click
        MoWebsite(False)
    End Sub


    '===============================================================================================
    Private Sub MoWebsite(ByRef XangDau As Boolean)
        ' Any error jumps to L0, which releases the objects and clears the error without telling
        ' the user.
        On Error GoTo L0

        Dim CauLenh, DuongDanCSDL, Website As String

        ' Links come from a separate Access database under DuongDan, opened through the JET OLE DB
        ' provider.
        DuongDanCSDL = "Provider = Microsoft.JET.OLEDB.4.0; Data Source = '" & DuongDan & "\Templates\Tinh.mdb'"
        Dim Cn_Tinh As New System.Data.OleDb.OleDbConnection(DuongDanCSDL)


        ' Up to two links with STT above 1, in STT order: the first is used for fuel, the second
        ' for electricity.
        CauLenh = "Select Top 2 Website From Links Where STT > 1 Order By STT"
        Dim Da As New System.Data.OleDb.OleDbDataAdapter(CauLenh, Cn_Tinh)
        Dim Dt As New DataTable
        KQ = Da.Fill(Dt)
        If Dt.Rows.Count = 0 Then GoTo L0

        ' True selects row 0 and False row 1; if only one row exists, row 1 raises an error and
        ' control goes to L0.
        Dim SoDong As Byte = CType(IIf(XangDau = True, 0, 1), Byte)
        Dim Dr As DataRow = Dt.Rows.Item(SoDong)
        Website = Dr.Item("Website").ToString.Trim
        ChayUngDungKhac(Website)

' Reached both after a normal run and after an error, so the cleanup always runs.
L0:     CauLenh = Nothing
        DuongDanCSDL = Nothing
        Website = Nothing
        Dr = Nothing
        Dt = Nothing
        Da = Nothing

        If Cn_Tinh IsNot Nothing Then
            Cn_Tinh.Close()
            Cn_Tinh = Nothing
        End If

        ' The error is cleared so it does not reach later code in the caller.
        If Err.Number <> 0 Then
            Err.Clear()
        End If
    End Sub


    '===============================================================================================
    Friend Shared Sub ChayUngDungKhac(ByRef CauLenhMoUngDung As String)
        ' Process.Start hands the text to the shell, so a web address opens in the default
        ' handler; a failure jumps to L0.
        On Error GoTo L0
        Dim sh = Process.Start(CauLenhMoUngDung)
L0:     sh = Nothing

        ' Err is set only when Process.Start failed; the user then sees the text that could not be
        ' opened.
        If Err.Number <> 0 Then
            Dim TraLoi As Integer = MessageBox.Show("Không mở được: " & vbCrLf & CauLenhMoUngDung, _
            "Thông báo !", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Err.Clear()
        End If
    End Sub
End Class
