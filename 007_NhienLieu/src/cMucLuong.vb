' Holds wage figures, each with a Goc and an HT value: general wage, regional wage and working
' days per month. DocMucLuongToiThieu loads them from an Access database, the NhanBan overloads
' and NhanBanFrom copy them to and from DtEngine.cMucLuong, and TaoBangMucLuong draws them as a
' table on shPTVT. The cell types and shPTVT must be assigned before the table is drawn.
' TaoBangMucLuong stores the row indices it writes, so a later table can link to those rows by
' formula.
Imports DtEngine
Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.CellType
Imports FarPoint.Win
Imports System.Drawing
Imports System.Data.OleDb
Public Class cMucLuong
    Public DaCoLuong As Boolean
    Public LuongChungGoc As Double
    Public LuongVungGoc As Double
    Public SoNgayGoc As Short
    Public LuongChungHT As Double
    Public LuongVungHT As Double
    Public SoNgayHT As Short
    ''' <summary>
    ''' Sheet rows of the three data lines, set by TaoBangMucLuong. Another instance's table reads
    ''' them to build cell references.
    ''' </summary>
    Public DongLuongChung As Integer
    Public DongLuongVung As Integer
    Public DongSoNgay As Integer
    Public DongDau As Integer
    Public DongCuoi As Integer
    Friend NcTongTien As NumberCellType
    Friend TextCellType As TextCellType
    Friend PcCellType As PercentCellType
    Friend shPTVT As SheetView
    ''' <summary>
    ''' Column indices on shPTVT. CotLuongGoc and CotLuongHT each span two columns (3–4 and 7–8),
    ''' and the title row spans all eight columns from CotSTT.
    ''' </summary>
    Public Const CotSTT As Byte = 1
    Public Const CotLoaiLuong As Byte = 2
    Public Const CotLuongGoc As Byte = 3
    Public Const CotLuongHT As Byte = 7
    Public Sub New()
        DaCoLuong = False
    End Sub
    ''' <summary>
    ''' Only releases references to the shared formatting objects and the sheet; the wage values are
    ''' left as they are.
    ''' </summary>
    Friend Sub Destructor()
        NcTongTien = Nothing
        TextCellType = Nothing
        PcCellType = Nothing
        shPTVT = Nothing
    End Sub
    ''' <summary>
    ''' Creates the target if it is Nothing, then marks it as loaded. The target shares the same
    ''' cell-type objects and sheet rather than copies of them. Row indices are not copied, so they
    ''' stay zero until the target draws its own table.
    ''' </summary>
    Public Sub NhanBan(ByRef MucLuong As cMucLuong)
        If MucLuong Is Nothing Then MucLuong = New cMucLuong
        MucLuong.DaCoLuong = True
        MucLuong.TextCellType = TextCellType
        MucLuong.NcTongTien = NcTongTien
        MucLuong.PcCellType = PcCellType
        MucLuong.shPTVT = shPTVT
        MucLuong.LuongChungGoc = LuongChungGoc
        MucLuong.LuongVungGoc = LuongVungGoc
        MucLuong.SoNgayGoc = SoNgayGoc
        MucLuong.LuongChungHT = LuongChungHT
        MucLuong.LuongVungHT = LuongVungHT
        MucLuong.SoNgayHT = SoNgayHT
    End Sub
    ''' <summary>
    ''' Copies only the six wage values to the engine object. Formatting and row indices have no
    ''' counterpart there.
    ''' </summary>
    Public Sub NhanBan(ByRef MucLuong As DtEngine.cMucLuong)
        If MucLuong Is Nothing Then MucLuong = New DtEngine.cMucLuong
        With MucLuong
            .LuongChungGoc = LuongChungGoc
            .LuongVungGoc = LuongVungGoc
            .SoNgayGoc = SoNgayGoc
            .LuongChungHT = LuongChungHT
            .LuongVungHT = LuongVungHT
            .SoNgayHT = SoNgayHT
        End With
    End Sub
    ''' <summary>
    ''' The reverse of the engine copy. MucLuong must not be Nothing, and the instance is marked as
    ''' loaded even if all the values are zero.
    ''' </summary>
    Public Sub NhanBanFrom(ByRef MucLuong As DtEngine.cMucLuong)
        With MucLuong
            DaCoLuong = True
            LuongChungGoc = .LuongChungGoc
            LuongVungGoc = .LuongVungGoc
            SoNgayGoc = .SoNgayGoc
            LuongChungHT = .LuongChungHT
            LuongVungHT = .LuongVungHT
            SoNgayHT = .SoNgayHT
        End With
    End Sub
    ''' <summary>
    ''' Draws a title row and a four-row block: one header row plus three data rows. Dong is passed
    ''' ByRef and is left two rows past the last data row, so the caller continues below a spacer
    ''' row.
    ''' </summary>
    Friend Function TaoBangMucLuong(ByRef SttHm As Short, ByRef MucLuongDau As cMucLuong, ByRef Dong As Integer, ByRef Font As Font, ByRef GiaiDoanTinh As cNhienLieu.eGiaiDoanTinh, ByRef LuatTinhLuong As cNhienLieu.eLuatTinhLuong) As Integer
        DongDau = Dong

        With shPTVT.Cells(Dong, CotSTT)
            .ColumnSpan = 8
            .HorizontalAlignment = CellHorizontalAlignment.Center
            .VerticalAlignment = CellVerticalAlignment.Center
            shPTVT.Rows(Dong).Height = 35
            .Font = Font
            .Value = "BẢNG I.)  MỨC LƯƠNG, SỐ NGÀY LÀM VIỆC"
        End With
        Dong += 1
        ' With the title on row 9, the block runs from row 10 (header) to row 13.
        Dim DongCuoiBang As Integer = Dong + 3
        Dim DongDauBang As Integer = Dong
        Dim i As Integer
        For i = DongDauBang To DongCuoiBang
            With shPTVT
                .Cells(i, CotLuongGoc).ColumnSpan = 2
                .Cells(i, CotLuongHT).ColumnSpan = 2
            End With
        Next i
        With New cVungDinhDang(Dong, CotSTT, DongCuoiBang, CotLuongHT)
            i = .KeLuoiNoiDung(shPTVT)
            .DongCuoi = Dong
            i = .KeLuoiTieuDe(shPTVT)
        End With
        shPTVT.Rows(Dong).Height = 25
        With shPTVT.Cells(Dong, 1, Dong, 7)
            .HorizontalAlignment = CellHorizontalAlignment.Center
            .VerticalAlignment = CellVerticalAlignment.Center
        End With

        With shPTVT
            .Cells(Dong, CotSTT).Value = "STT"
            .Cells(Dong, CotLoaiLuong).Value = "LOẠI LƯƠNG"
            .Cells(Dong, CotLuongGoc).Value = "GỐC"
            .Cells(Dong, CotLuongHT).Value = "HIỆN TẠI"
        End With

        ' Stored before Dong moves. With the header on row 10, these are rows 11, 12 and 13.
        DongLuongChung = Dong + 1
        DongLuongVung = Dong + 2
        DongSoNgay = Dong + 3

        Dong += 1
        With shPTVT
            .Cells(Dong, CotSTT, DongCuoiBang, CotSTT).HorizontalAlignment = CellHorizontalAlignment.Center
            .Cells(Dong, CotLuongGoc, DongCuoiBang, CotLuongGoc).HorizontalAlignment = CellHorizontalAlignment.Center
            .Cells(Dong, CotLuongHT, DongCuoiBang, CotLuongHT).HorizontalAlignment = CellHorizontalAlignment.Center
            .Cells(Dong, CotSTT, DongCuoiBang, CotLoaiLuong).CellType = TextCellType
            .Cells(Dong, CotLuongGoc, DongCuoiBang, CotLuongGoc).CellType = NcTongTien
            .Cells(Dong, CotLuongHT, DongCuoiBang, CotLuongHT).CellType = NcTongTien

            ' The first table, or any table in the QuyetToan stage, shows literal values. Later
            ' tables link each cell to MucLuongDau's rows, so editing the first table updates
            ' them.
            If SttHm = 0 OrElse GiaiDoanTinh = cNhienLieu.eGiaiDoanTinh.QuyetToan Then
                .Cells(Dong, CotSTT).Value = "1.)"
                .Cells(Dong, CotLoaiLuong).Value = "Lương tối thiểu chung ( LTC )"
                .Cells(Dong, CotLuongGoc).Value = LuongChungGoc
                .Cells(Dong, CotLuongHT).Value = LuongChungHT

                Dong += 1
                .Cells(Dong, CotSTT).Value = "2.)"
                ' Only the row label depends on the wage rule; the value written is
                ' LuongVungGoc/LuongVungHT either way. A rule not listed leaves the label empty.
                Select Case LuatTinhLuong
                    Case cNhienLieu.eLuatTinhLuong.NghiDinh205_2004
                        .Cells(Dong, CotLoaiLuong).Value = "Lương tối thiểu vùng ( LTV )"
                    Case cNhienLieu.eLuatTinhLuong.ThongTu01_2015, cNhienLieu.eLuatTinhLuong.ThongTu05_2016, cNhienLieu.eLuatTinhLuong.ThongTu15_2019, cNhienLieu.eLuatTinhLuong.ThongTu13_2021
                        .Cells(Dong, CotLoaiLuong).Value = "Mức lương đầu vào ( LNC )"
                End Select
                .Cells(Dong, CotLuongGoc).Value = LuongVungGoc
                .Cells(Dong, CotLuongHT).Value = LuongVungHT

                Dong += 1
                .Cells(Dong, CotSTT).Value = "3.)"
                .Cells(Dong, CotLoaiLuong).Value = "Số ngày làm việc / tháng"
                .Cells(Dong, CotLuongGoc).Value = SoNgayGoc
                .Cells(Dong, CotLuongHT).Value = SoNgayHT

            Else
                Dim DongNguon() As Integer = {MucLuongDau.DongLuongChung, MucLuongDau.DongLuongVung, MucLuongDau.DongSoNgay}
                Dim DongDich() As Integer = {DongLuongChung, DongLuongVung, DongSoNgay}
                For i = 0 To 2
                    ' A row index of -1 on either side skips that row.
                    If DongDich(i) > -1 AndAlso DongNguon(i) > -1 Then
                        Dim j As Short
                        For j = CotSTT To CotLuongHT
                            ' Empty source cells, such as the hidden halves of spanned columns,
                            ' get no formula.
                            If .Cells(DongNguon(i), j).Value IsNot Nothing Then
                                ' Builds an A1 reference from zero-based indices: the column
                                ' letter is 'A' plus the column index, and the row number is one
                                ' more than the row index. Source row 11, column 3 gives "D12".
                                .Cells(DongDich(i), j).Formula = Chr(65 + j) & (DongNguon(i) + 1).ToString
                            End If
                        Next j
                    End If
                Next i
                DongNguon = Nothing
                DongDich = Nothing
            End If
            ' A spacer row follows the last data row and spans the full table width.
            DongCuoi = DongSoNgay
            Dong = DongCuoi + 1
            .Rows(Dong).Height = 25
            .Cells(Dong, CotSTT).ColumnSpan = 8
            Dong += 1
        End With
    End Function
    ''' <summary>
    ''' Returns 0 on success, or the nonzero code from CreateReadOnlyTable for the query that
    ''' failed. On failure, the values that query would set keep whatever they held before.
    ''' </summary>
    Public Function DocMucLuongToiThieu(ByRef DuongDan As String, ByRef TenThuMuc As String, ByRef TenBangDonGia As String) As Integer
        Dim cnnDatabase As OleDbConnection
        Dim rsData As OleDbDataReader
        Dim ErrNum As Integer
        Dim KetQua As Integer
        Dim MaTruyVan As String
        Dim TenDatabase As String

        TenDatabase = DuongDan & "\Templates\Tinh.mdb"

        MaTruyVan = "Select * From MucLuong"
        ' A nonzero result is treated as True in the If below and means the query failed.
        KetQua = cDataProcess.CreateReadOnlyTable(TenDatabase, rsData, cnnDatabase, MaTruyVan, True)
        If KetQua Then
            ErrNum = KetQua
        Else
            ' Only the first row of MucLuong is used. An empty table falls back to built-in HT
            ' values.
            If rsData.Read Then
                LuongChungHT = rsData("LuongChung")
                LuongVungHT = rsData("LuongVung")
                SoNgayHT = rsData("SoNgay")
            Else
                LuongChungHT = 1050000
                LuongVungHT = 2000000
                SoNgayHT = 26
            End If
            ' The Goc day count always follows the HT value; the database provides no separate
            ' value for it.
            SoNgayGoc = SoNgayHT
            ' Single quotes are doubled so that folder or table names containing apostrophes stay
            ' inside the SQL string literals.
            MaTruyVan = "Select Top 1 LuongChung, LuongVung From Tinh " & _
                        "Where ThuMuc = '" & Replace(TenThuMuc, "'", "''") & "' And TenDG = '" & Replace(TenBangDonGia, "'", "''") & "'"
            KetQua = cDataProcess.CreateReadOnlyTable(TenDatabase, rsData, cnnDatabase, MaTruyVan, False)
            If KetQua Then
                ErrNum = KetQua
            Else
                If rsData.Read Then
                    ' A NULL column yields 0 for that Goc value instead of an exception from the
                    ' cast.
                    If rsData.IsDBNull(0) Then
                        LuongChungGoc = 0
                    Else
                        LuongChungGoc = rsData("LuongChung")
                    End If
                    If rsData.IsDBNull(1) Then
                        LuongVungGoc = 0
                    Else
                        LuongVungGoc = rsData("LuongVung")
                    End If
                Else
                    ' No matching row for this folder and price table gives the same fallback to
                    ' both Goc values.
                    LuongChungGoc = 450000
                    LuongVungGoc = 450000
                End If
                ' The instance is marked as loaded only when both queries succeed.
                DaCoLuong = True
            End If
        End If
        MaTruyVan = Nothing
        TenDatabase = Nothing
        ' Runs on every path, including failures, so the reader and connection are closed before
        ' returning.
        If Not rsData Is Nothing Then
            rsData.Close()
            rsData = Nothing
        End If
        If Not cnnDatabase Is Nothing Then
            cnnDatabase.Close()
            cnnDatabase = Nothing
        End If
        Return ErrNum
    End Function

End Class
