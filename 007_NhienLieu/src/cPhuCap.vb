' Keeps a list of KieuPhuCap entries in DsPhuCap, with TongPhuCap as its highest used index and -1
' meaning empty. DocDanhSachPhuCap fills the list from an Access file, ThemPhuCap appends to it,
' and the NhanBan methods copy it to another cPhuCap or to and from a DtEngine.cPhuCap.
' TaoBangTyLePhuCap writes the list as a table on shPTVT and stores each entry's sheet row in
' Dong. A later table reads those rows through its PhuCapDau argument to build linking formulas.
' shPTVT must be set before that call.
Imports DtEngine.cUtilities


Public Class cPhuCap
    ''' <summary>
    ''' Dong is the sheet row TaoBangTyLePhuCap wrote the entry to, and 0 for entries loaded or
    ''' copied but not yet written.
    ''' </summary>
    Public Structure KieuPhuCap
        Public Dong As Integer
        Public TenPhuCap As String              'Tên đầy đủ của phụ cấp
        Public TyLeGoc As Double                'Tỹ lệ phụ cấp khi hợp đồng ký ban đầu
        Public TyLeHT As Double                 'Tỹ lệ phụ cấp hiện tại
        Public TinhTheo As eCachTinhNC          'Tính theo % LTTC (1) hay % LCB (2)
        Public LoaiPhuCap As eLoaiPhuCap        'Loại phụ cấp theo quyết định 80 của thủ tướng
    End Structure

    ''' <summary>
    ''' DocDanhSachPhuCap maps TinhTheo codes "C", "CB" and "V" to 1, 2 and 3; any other code leaves
    ''' None.
    ''' </summary>
    Public Enum eCachTinhNC As Byte
        None = 0
        LuongToiThieuChung = 1
        LuongCoBan = 2
        LuongToiThieuVung = 3
    End Enum

    Public Enum eLoaiPhuCap As Byte
        None = 0
        LuuDong = 1
        KhongOnDinhSX = 2
        NghiLeTet = 3
        KhoanTrucTiepLD = 4
        KhuVuc = 5       'Áp dụng cho khu vực đặc thù
        DocHai = 6       'Áp dụng cho khu vực đặc thù
        ThuHut = 7       'Áp dụng cho khu vực đặc thù
        TrachNhiem = 8   'Áp dụng cho khu vực đặc thù
        BaoHiem = 9      'Áp dụng cho khu vực đặc thù
        VungSau = 10     'Áp dụng cho khu vực đặc thù
    End Enum

    ''' <summary>
    ''' A nonzero status from CreateReadOnlyTable means failure, and DocDanhSachPhuCap returns it.
    ''' </summary>
    Private KQ As Integer

    ''' <summary>
    ''' DongDau is the table's title row and DongCuoi its last entry row, both set by
    ''' TaoBangTyLePhuCap.
    ''' </summary>
    Public DongDau As Integer
    Public DongCuoi As Integer
    Public DsPhuCap() As KieuPhuCap    'Theo quyết định 80 của thủ tướng chính phủ

    'Tổng số phụ cấp
    Public TongPhuCap As Short = -1

    'Kiểu dữ liệu cho ô trong worksheet
    Friend TextCellType As FarPoint.Win.Spread.CellType.TextCellType
    ''' <summary>
    ''' TaoBangTyLePhuCap applies this to both rate columns and TextCellType to the number and name
    ''' columns.
    ''' </summary>
    Friend PcCellType As FarPoint.Win.Spread.CellType.PercentCellType

    'Vị tri bảng trace dự toán
    Friend shPTVT As FarPoint.Win.Spread.SheetView

    'Các cột trong bảng
    Public Const CotSTT As Byte = 1
    Public Const CotLoaiPhuCap As Byte = 2
    ''' <summary>
    ''' Each rate column is merged two columns wide, so its values span columns 3-4 and 7-8.
    ''' </summary>
    Public Const CotTyLeGoc As Byte = 3
    Public Const CotTyLeHT As Byte = 7

    Friend Sub Destructor()
        Erase DsPhuCap
        TextCellType = Nothing
        PcCellType = Nothing
        shPTVT = Nothing
    End Sub

    ''' <summary>
    ''' Creates PhuCap when Nothing is passed, and the caller's variable receives it because the
    ''' parameter is ByRef. The sheet and cell types are shared by reference, entries are copied
    ''' field by field, and an empty source empties the target.
    ''' </summary>
    Public Sub NhanBan(ByRef PhuCap As cPhuCap)
        Dim i As Short

        If PhuCap Is Nothing Then
            PhuCap = New cPhuCap()
        End If

        PhuCap.shPTVT = shPTVT
        PhuCap.TextCellType = TextCellType
        PhuCap.PcCellType = PcCellType

        PhuCap.TongPhuCap = TongPhuCap
        If TongPhuCap > -1 Then
            ReDim PhuCap.DsPhuCap(TongPhuCap)
            For i = 0 To TongPhuCap
                PhuCap.DsPhuCap(i).TenPhuCap = DsPhuCap(i).TenPhuCap
                PhuCap.DsPhuCap(i).TyLeGoc = DsPhuCap(i).TyLeGoc
                PhuCap.DsPhuCap(i).TyLeHT = DsPhuCap(i).TyLeHT
                PhuCap.DsPhuCap(i).TinhTheo = DsPhuCap(i).TinhTheo
                PhuCap.DsPhuCap(i).LoaiPhuCap = DsPhuCap(i).LoaiPhuCap
                ' The copy holds no sheet row until its own table is written.
                PhuCap.DsPhuCap(i).Dong = 0
            Next i
        Else
            Erase PhuCap.DsPhuCap
        End If
    End Sub

    ''' <summary>
    ''' Appends every entry through the target's ThemPhuCap without clearing what it already holds;
    ''' enums are passed as Byte and Dong is not passed.
    ''' </summary>
    Public Sub NhanBan(ByRef PhuCap As DtEngine.cPhuCap)
        Dim i As Short
        Dim KhoaPhuCap As DtEngine.KieuPhuCap

        If PhuCap Is Nothing Then
            PhuCap = New DtEngine.cPhuCapClass()
        End If

        If TongPhuCap > -1 Then
            For i = 0 To TongPhuCap
                'Them vao 1 phu cap
                KhoaPhuCap.TenPhuCap = DsPhuCap(i).TenPhuCap
                KhoaPhuCap.TyLeGoc = DsPhuCap(i).TyLeGoc
                KhoaPhuCap.TyLeHT = DsPhuCap(i).TyLeHT
                KhoaPhuCap.TinhTheo = CByte(DsPhuCap(i).TinhTheo)
                KhoaPhuCap.LoaiPhuCap = CByte(DsPhuCap(i).LoaiPhuCap)

                PhuCap.ThemPhuCap(KhoaPhuCap)
            Next i
        End If
    End Sub

    ''' <summary>
    ''' Replaces this list from PhuCap, which must not be Nothing; the fresh array leaves every Dong
    ''' at 0.
    ''' </summary>
    Public Sub NhanBanFrom(ByRef PhuCap As DtEngine.cPhuCap)
        Dim i As Short

        TongPhuCap = PhuCap.TongPhuCap
        If TongPhuCap > -1 Then
            ReDim DsPhuCap(TongPhuCap)
            For i = 0 To TongPhuCap
                DsPhuCap(i).TenPhuCap = PhuCap.DsPhuCaps(i).TenPhuCap
                DsPhuCap(i).TyLeGoc = PhuCap.DsPhuCaps(i).TyLeGoc
                DsPhuCap(i).TyLeHT = PhuCap.DsPhuCaps(i).TyLeHT
                DsPhuCap(i).TinhTheo = PhuCap.DsPhuCaps(i).TinhTheo
                DsPhuCap(i).LoaiPhuCap = PhuCap.DsPhuCaps(i).LoaiPhuCap
            Next i
        Else
            Erase DsPhuCap
        End If
    End Sub

    ''' <summary>
    ''' TongPhuCap goes from -1 to 0 on the first call; ReDim Preserve grows the array by one
    ''' element and keeps the earlier entries.
    ''' </summary>
    Public Sub ThemPhuCap(ByRef MotPhuCap As cPhuCap.KieuPhuCap)

        'Cap nhat tong so phu cap
        TongPhuCap = TongPhuCap + 1

        'Nap phu cap moi tu
        ReDim Preserve DsPhuCap(TongPhuCap)
        With DsPhuCap(TongPhuCap)
            .TenPhuCap = MotPhuCap.TenPhuCap
            .TyLeGoc = MotPhuCap.TyLeGoc
            .TyLeHT = MotPhuCap.TyLeHT
            .TinhTheo = MotPhuCap.TinhTheo
            .LoaiPhuCap = MotPhuCap.LoaiPhuCap
            .Dong = MotPhuCap.Dong
        End With
    End Sub

    'ham nay thiet ke de la cho Cong trinh. Neu thiet ke cho Don gia can kiem tra lai
    Public Function DocDanhSachPhuCap(ByRef DuongDan As String, _
                                      ByRef CongTrinh As DtEngine.cCongTrinh, _
                                      Optional ByRef KiemTraTyLe As Boolean = True) As Integer
        ' With KiemTraTyLe, loads nonzero rates from TyLePhuCap for the project's folder and the
        ' LanPhuCap found in Tinh; otherwise loads all of PhuCapChuan. Returns a failed open's
        ' nonzero status, or 0, the default result, on success.
        Dim Cnn As OleDb.OleDbConnection
        Dim Rst As OleDb.OleDbDataReader
        Dim CauSQL As String
        Dim TepCSDL As String
        Dim CachTinh As String
        Dim KetNoiLai As Boolean
        Dim BangPhuCap As String
        Dim LanPhuCap As Short

        ' The list is cleared first, so a failed open leaves it empty.
        TongPhuCap = -1
        Erase DsPhuCap

        If KiemTraTyLe = True Then
            'CAU SQL NAY CHI CHO RA NHUNG PHU CAP CO TY LE NE
            'XU LY TY LE 0 O DAY MOT LAN NUA
            TepCSDL = DuongDan & "\Templates\Tinh.mdb"
            ' This value is kept when Tinh has no matching row or its LanPhuCap is null.
            LanPhuCap = 1

            ' Single quotes are doubled so the names stay inside the SQL literals.
            CauSQL = "Select LanPhuCap From Tinh Where ThuMuc = '" & _
                               Replace(CongTrinh.CSDL.TenThuMuc, "'", "''") & "' And " & _
                                   "TenDG = '" & Replace(CongTrinh.CSDL.TenBangDonGia, "'", "''") & "'"
            KQ = cDataProcess.CreateReadOnlyTable(TepCSDL, Rst, Cnn, CauSQL, True)
            If KQ Then
                DocDanhSachPhuCap = KQ
                GoTo KetThucThoi
            End If

            If Rst.Read Then
                If Not Rst.IsDBNull(0) Then LanPhuCap = Rst("LanPhuCap")
            End If
            Rst.Close()
            Rst = Nothing


            KetNoiLai = False
            CauSQL = "Select * From TyLePhuCap Where Tinh = '" & _
                        Replace(CongTrinh.CSDL.TenThuMuc, "'", "''") & "' And TyLe <> 0 And " & _
                                        "LanPhuCap = " & LanPhuCap.ToString & _
                                                 " Order By STT"
        Else
            TepCSDL = DuongDan & "\DinhMuc\DinhMuc\NLMay.mdb"
            CauSQL = "Select * From PhuCapChuan Order By STT"
            KetNoiLai = True
        End If

        'Cau nay cua bang don gia
        KQ = cDataProcess.CreateReadOnlyTable(TepCSDL, Rst, Cnn, CauSQL, KetNoiLai)

        If KQ Then
            DocDanhSachPhuCap = KQ
            GoTo KetThucThoi
        End If

        Do While Rst.Read
            TongPhuCap = TongPhuCap + 1
            'Gian mang phu cap
            ReDim Preserve DsPhuCap(TongPhuCap)
            With DsPhuCap(TongPhuCap)
                'Tinh va cac loai phu cap khac
                .TenPhuCap = Rst("TenPhuCap")
                .TyLeGoc = Rst("TyLe")
                ' TyLe is a percentage number, so 20 becomes 0.2, and TyLeHT starts equal to it.
                .TyLeGoc = .TyLeGoc / 100
                .TyLeHT = .TyLeGoc

                CachTinh = Rst("TinhTheo")
                ' The code is trimmed and upper-cased, so " cb " matches "CB"; an unmatched code
                ' leaves TinhTheo as None because new array elements start zeroed.
                CachTinh = CachTinh.Trim.ToUpper

                Select Case CachTinh
                    Case "C"
                        .TinhTheo = eCachTinhNC.LuongToiThieuChung
                    Case "CB"
                        .TinhTheo = eCachTinhNC.LuongCoBan
                    Case "V"
                        .TinhTheo = eCachTinhNC.LuongToiThieuVung
                End Select

                .LoaiPhuCap = Rst("STT")
            End With
        Loop

' Reached after success and after either failed open; the reader is closed before its connection.
KetThucThoi:
        TepCSDL = Nothing
        CauSQL = Nothing
        CachTinh = Nothing
        If Not Rst Is Nothing Then Rst.Close() : Rst = Nothing
        If Not Cnn Is Nothing Then Cnn.Close() : Cnn = Nothing
    End Function


    ''' <summary>
    ''' Writes a title row, a header row, one row per entry and a spacer row, starting at Dong, and
    ''' advances Dong past them. From Dong = 10 with three entries, the entries land on rows 12-14,
    ''' the spacer on 15, and Dong returns as 16.
    ''' </summary>
    Friend Function TaoBangTyLePhuCap(ByRef SttHm As Short, _
                                      ByRef PhuCapDau As cPhuCap, _
                                      ByRef Dong As Integer, _
                                      ByRef Font As System.Drawing.Font, _
                                      ByRef GiaiDoanTinh As cNhienLieu.eGiaiDoanTinh, _
                                      ByRef SttBang As String) As Integer

        Dim Cll As FarPoint.Win.Spread.Cell
        Dim Dc As Integer
        Dim i As Integer, j As Short, PhuCapDaug As Integer
        Dim Vung As cVungDinhDang

        DongDau = Dong

        Cll = shPTVT.Cells(Dong, 1)
        Cll.ColumnSpan = 8
        Cll.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Cll.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        shPTVT.Rows(Dong).Height = 35
        Cll.Font = Font
        Cll.Value = "BẢNG " & SttBang & ".)  CÁC TỶ LỆ PHỤ CẤP"
        Dong = Dong + 1
        ' Dc is the last row of the table body. With no entries it equals the header row, so three
        ' empty rows are added to the table.
        Dc = Dong + TongPhuCap + 1
        If Dc = Dong Then
            Dc = Dc + 3
        End If
        For i = Dong To Dc
            shPTVT.Cells(i, CotTyLeGoc).ColumnSpan = 2
            shPTVT.Cells(i, CotTyLeHT).ColumnSpan = 2
        Next i
        Vung = New cVungDinhDang(CUShort(Dong), 1, Dc, 7)
        'Ke luoi bieu tinh
        Call Vung.KeLuoiNoiDung(shPTVT)
        Vung.DongCuoi = Dong
        Call Vung.KeLuoiTieuDe(shPTVT)
        shPTVT.Rows(Dong).Height = 25
        Cll = shPTVT.Cells(Dong, 1, Dong, 7)
        Cll.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Cll.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center

        shPTVT.Cells(Dong, CotSTT).Value = "STT"
        shPTVT.Cells(Dong, CotLoaiPhuCap).Value = "LOẠI PHỤ CẤP"
        shPTVT.Cells(Dong, CotTyLeGoc).Value = "GỐC"
        shPTVT.Cells(Dong, CotTyLeHT).Value = "HIỆN TẠI"

        Dong = Dong + 1
        Cll = shPTVT.Cells(Dong, 1, Dc, 1)
        Cll.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Cll.CellType = TextCellType
        shPTVT.Cells(Dong, 2, Dc, 2).CellType = TextCellType
        '
        Cll = shPTVT.Cells(Dong, 3, Dc, 3)
        Cll.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Cll.CellType = PcCellType

        Cll = shPTVT.Cells(Dong, 7, Dc, 7)
        Cll.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Cll.CellType = PcCellType

        'Lay % phu cap dua vao ben du toan chu khong lay theo bang phu cap
        'Viec nay dung trong qua trinh tinh toan va ca quyet toan

        If SttHm = 0 OrElse GiaiDoanTinh = cNhienLieu.eGiaiDoanTinh.QuyetToan Then
            ' Literal values are written when SttHm is 0 or in QuyetToan, and each entry records
            ' its row for later tables.
            For i = 0 To TongPhuCap
                j = CShort(i)
                shPTVT.Cells(Dong, CotSTT).Value = (i + 1).ToString & ".)"
                shPTVT.Cells(Dong, CotLoaiPhuCap).Value = DsPhuCap(j).TenPhuCap
                shPTVT.Cells(Dong, CotTyLeGoc).Value = DsPhuCap(j).TyLeGoc
                shPTVT.Cells(Dong, CotTyLeHT).Value = DsPhuCap(j).TyLeHT
                DsPhuCap(j).Dong = Dong

                Dong = Dong + 1
            Next i
        Else

            ' Otherwise each row links to the row at the same position in PhuCapDau's table,
            ' starting from its first entry's row.
            If PhuCapDau.TongPhuCap > -1 Then 'Gan cho no ton tai
                PhuCapDaug = PhuCapDau.DsPhuCap(0).Dong
            End If
            For i = 0 To TongPhuCap
                DsPhuCap(i).Dong = Dong
                For j = CotSTT To CotTyLeHT
                    If shPTVT.Cells(PhuCapDaug, j).Value Is Nothing = False Then
                        ' Sheet indexes are zero-based, so column j is letter Chr(65 + j) and row
                        ' r is A1 row r + 1. Source row 12 with j = 3 gives "D13", which is that
                        ' same cell. Empty source cells get no formula.
                        shPTVT.Cells(Dong, j).Formula = Chr(65 + j) & (PhuCapDaug + 1).ToString
                    End If
                Next j
                Dong = Dong + 1
                PhuCapDaug = PhuCapDaug + 1
            Next i
        End If

        ' With no entries this is the header row.
        DongCuoi = Dong - 1

        'Tu gian dong
        Call TuDongGianDong(shPTVT, DongDau + 1, Dc, CotLoaiPhuCap, Nothing, TextCellType)

        ' With no entries Dong sits on the first empty row, so it jumps past all three to Dc + 1.
        If TongPhuCap = -1 Then
            Dong = Dc + 1
        End If

        ' The spacer row spans all eight columns, and Dong then points below it.
        shPTVT.Rows(Dong).Height = 25
        shPTVT.Cells(Dong, 1).ColumnSpan = 8
        Dong = Dong + 1
        Vung = Nothing
        Cll = Nothing
    End Function

    ''' <summary>
    ''' Does nothing when the list is empty, since the loop runs 0 To -1.
    ''' </summary>
    Public Sub DuaTyLePhuCapVe0PhanTram()
        Dim i As Short

        For i = 0 To TongPhuCap
            DsPhuCap(i).TyLeGoc = 0
            DsPhuCap(i).TyLeHT = 0
        Next i

    End Sub

    Public Sub XoaPhuCap()
        TongPhuCap = -1
        Erase DsPhuCap
    End Sub
End Class
