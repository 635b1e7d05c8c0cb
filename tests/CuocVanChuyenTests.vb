Imports System.Data.OleDb
Imports System.Reflection
Imports FarPoint.Win.Spread
Imports JALBEVIO.CuocVanChuyen

''' <summary>Drives the forms of 005 and 013: controls by name, links, keys, grid edits, modal dialogs.</summary>
Module HopThoai
    Function Ctl(ByVal F As Control, ByVal Ten As String) As Object
        Return F.Controls.Find(Ten, True)(0)
    End Function

    ''' <summary>Clicks a link label, as the mouse does.</summary>
    Sub Lien(ByVal F As Control, ByVal Ten As String)
        Dim L As LinkLabel = Ctl(F, Ten)
        GetType(LinkLabel).GetMethod("OnLinkClicked", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(L, {New LinkLabelLinkClickedEventArgs(L.Links(0))})
    End Sub

    ''' <summary>Presses a key in a control (its KeyDown, as the keyboard raises it).</summary>
    Sub Phim(ByVal C As Control, ByVal K As Keys)
        GetType(Control).GetMethod("OnKeyDown", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(C, {New KeyEventArgs(K)})
    End Sub

    ''' <summary>Types Text into cell (Row, Col) of the grid's active sheet through its editor, as the user does.</summary>
    Sub Go(ByVal G As FpSpread, ByVal Row As Integer, ByVal Col As Integer, ByVal Text As String)
        G.ActiveSheet.SetActiveCell(Row, Col)
        G.EditMode = True
        G.Controls.OfType(Of TextBox).First(Function(t) t.Visible).Text = Text
        G.EditMode = False
    End Sub

    ''' <summary>Runs Job; the first time a form named Ten is shown, runs Viec on it; rethrows what Viec threw.</summary>
    Sub KhiMo(ByVal Ten As String, ByVal Viec As Action(Of Form), ByVal Job As Action)
        Dim Loi As Exception = Nothing, Xong As Boolean
        Dim T As New Timer With {.Interval = 100}
        AddHandler T.Tick, Sub()
                               Dim F = Application.OpenForms.Cast(Of Form).FirstOrDefault(Function(x) x.Visible AndAlso x.Name = Ten)
                               If F Is Nothing OrElse Xong Then Return
                               Xong = True
                               Try
                                   Viec(F)
                               Catch ex As Exception
                                   Loi = ex : F.Close()
                               End Try
                           End Sub
        T.Start()
        Try
            Job()
        Finally
            T.Stop() : T.Dispose()
        End Try
        If Loi IsNot Nothing Then Runtime.ExceptionServices.ExceptionDispatchInfo.Capture(Loi).Throw()
    End Sub

    Function Doc(ByVal File As String, ByVal Sql As String) As String()
        Dim Bang As New DataTable
        Using Cn As New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & File)
            Dim A As New OleDbDataAdapter(Sql, Cn)
            A.Fill(Bang)
        End Using
        Return Bang.Rows.Cast(Of DataRow).Select(Function(r) String.Join("|", r.ItemArray)).ToArray()
    End Function

    Sub Chay(ByVal File As String, ByVal Sql As String)
        Using Cn As New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & File)
            Cn.Open()
            Dim K As New OleDbCommand(Sql, Cn)
            K.ExecuteNonQuery()
        End Using
    End Sub
End Module

Public Class CuocVanChuyenTests
    Private Shared Function MoBieuCuoc(ByVal App As String) As cEditCuocVanChuyen
        MoBieuCuoc = New cEditCuocVanChuyen With {.FileDBTemblates = App & "\Templates\Tinh.mdb", .DDDenDonGiaCacTinh = App & "\DonGia"}
        MoBieuCuoc.Show()
    End Function

    Private Shared Sub Nhap(ByVal F As Form, ParamArray GiaTri As String())
        Dim Ten = {"TxtPTVC", "TxtCuLy", "TxtLoaiDuong", "TxtCuoc"}
        For i = 0 To 3
            Ctl(F, Ten(i)).Text = GiaTri(i)
        Next
    End Sub

    ''' <summary>The example's job: provinces with a Cuocvc.mdb, the table's rows; add, edit (box and grid), delete, search.</summary>
    <Fact>
    Sub CuocVanChuyen_ListsProvincesAndRows_AddsEditsDeletesSearches()
        Dim App = JetFiles.App(), File = App & "\DonGia\HaNoi\Cuocvc.mdb"
        Dim F = MoBieuCuoc(App)
        Dim Sheet = CType(Ctl(F, "FpSpread1"), FpSpread).ActiveSheet
        Assert.Equal(2, CType(Ctl(F, "Cbtinh"), ComboBox).Items.Count)
        Assert.Equal("DuongBo_CVC", Ctl(F, "CbBieuCuoc").Text)
        Assert.Equal({"Ô tô 10T", "1", "1", "6.200"}, Enumerable.Range(0, 4).Select(Function(c) Sheet.Cells(0, c).Text))
        Go(Ctl(F, "FpSpread1"), 0, 3, "6300")
        Nhap(F, "Xe ben", "7", "Đồi", "1500") ' a road type in words
        CType(Ctl(F, "BtThem"), Button).PerformClick()
        Nhap(F, "Xe ben", "7", "Đồi", "1500") ' the same vehicle, distance and road: refused
        CType(Ctl(F, "BtThem"), Button).PerformClick()
        Assert.Equal({"7|Đồi"}, Doc(File, "Select CuLy, LoaiDuong From DuongBo_CVC Where PTVC = 'Xe ben'"))
        Sheet.SetActiveCell(Enumerable.Range(0, 6).First(Function(r) Sheet.Cells(r, 0).Text = "Xe ben"), 0)
        Nhap(F, "Xe ben", "8", "2", "1750")
        CType(Ctl(F, "BtSua"), Button).PerformClick()
        Assert.Equal({"Ô tô 10T|1|1|6300", "Xe ben|8|2|1750"}, Doc(File, "Select * From DuongBo_CVC Where Cuoc In (6300, 1750)"))
        Sheet.SetActiveCell(0, 0) ' the new row, sorted first
        PressWhenShown("Thông báo !", "Yes", Sub() CType(Ctl(F, "BtXoa"), Button).PerformClick())
        Assert.Equal({"5|0"}, Doc(File, "Select Count(*), Sum(PTVC = 'Xe ben') From DuongBo_CVC"))
        Ctl(F, "TextBox1").Text = "5T"
        Phim(Ctl(F, "TextBox1"), Keys.Enter)
        Assert.Equal({"Ô tô 5T", "Ô tô 5T", "Ô tô 5T"}, Enumerable.Range(0, 3).Select(Function(r) Sheet.Cells(r, 0).Text))
        Dim Dong = Sheet.ActiveRowIndex ' an edit in the grid after a search changes the row it is made in
        Go(Ctl(F, "FpSpread1"), Dong, 3, "6400")
        Assert.Equal({Sheet.Cells(Dong, 0).Text & "|" & Sheet.Cells(Dong, 1).Text & "|6400", "Ô tô 10T|1|6300"}, Doc(File, "Select PTVC, CuLy, Cuoc From DuongBo_CVC Where Cuoc In (6300, 6400) Order By Cuoc Desc"))
        Ctl(F, "TextBox2").Text = "10"
        Phim(Ctl(F, "TextBox2"), Keys.Enter)
        Assert.Equal({"Ô tô 5T", "Ô tô 5T"}, {Sheet.Cells(0, 0).Text, Sheet.Cells(1, 0).Text})
        ' The vehicle search finds the names that contain the text.
        Ctl(F, "TextBox1").Text = "tô 10"
        Phim(Ctl(F, "TextBox1"), Keys.Enter)
        Assert.Equal({"Ô tô 10T", "Ô tô 10T", ""}, Enumerable.Range(0, 3).Select(Function(r) Sheet.Cells(r, 0).Text))
        Nhap(F, "Xe tải", "2.5", "1", "900") ' a fractional distance is kept
        CType(Ctl(F, "BtThem"), Button).PerformClick()
        Assert.Equal({"2.5"}, Doc(File, "Select CuLy From DuongBo_CVC Where PTVC = 'Xe tải'"))
        F.Close()
    End Sub

    ''' <summary>Them: a copy of the current table in another province, registered in its ThamChieu after the last STT with
    ''' the settings of the copied table's row there (none: 0 and 10); then the table and its _DB companion dropped, its
    ''' ThamChieu row deleted and the list without it.</summary>
    <Fact>
    Sub ThemBieuCuoc_CopiesIntoAnotherProvince_RegistersIt_XoaDropsBoth()
        Dim App = JetFiles.App(), File = App & "\DonGia\DaNang\Cuocvc.mdb"
        Dim F = MoBieuCuoc(App)
        KhiMo("Them", Sub(T)
                          CType(Ctl(T, "Combotinh"), ComboBox).SelectedValue = "DaNang"
                          Ctl(T, "txtTenbc").Text = "Moi_CVC"
                          CType(Ctl(T, "BtnDongY"), Button).PerformClick()
                      End Sub, Sub() Lien(F, "LinkLabel1"))
        Assert.Equal("Đà Nẵng", Ctl(F, "Cbtinh").Text)
        Assert.Equal("Moi_CVC", Ctl(F, "CbBieuCuoc").Text)
        Assert.Equal({"5"}, Doc(File, "Select Count(*) From Moi_CVC"))
        Assert.Equal({"2|Moi_CVC||1|0||10"}, Doc(File, "Select * From ThamChieu Where STT = 2"))
        Chay(File, "Create Table Moi_DB (Ma Text)")
        PressWhenShown("Xác nhận thông tin", "Yes", Sub() Lien(F, "LinkXoaBieuCuoc"))
        Assert.Equal({"DaNang_CVC", "ThamChieu"}, Doc(File, "Select name From sqlite_master Order By name"))
        Assert.Equal({"DaNang_CVC"}, Doc(File, "Select TenBangCuocVC From ThamChieu"))
        Assert.Equal({"DaNang_CVC"}, CType(Ctl(F, "CbBieuCuoc"), ComboBox).Items.Cast(Of String))
        F.Close()
    End Sub

    ''' <summary>A table listed in ThamChieu but missing from the file, chosen after another: the grid and the boxes show
    ''' none of the other table's rows.</summary>
    <Fact>
    Sub BieuCuocKhongCoTrongTep_ShowsNoRowsOfTheTableBefore()
        Dim App = JetFiles.App()
        Chay(App & "\DonGia\HaNoi\Cuocvc.mdb", "Insert Into ThamChieu (STT, TenBangCuocVC, Loai) Values (2, 'Cu_CVC', 1)")
        Dim F = MoBieuCuoc(App)
        Dim Bc As ComboBox = Ctl(F, "CbBieuCuoc"), Sheet = CType(Ctl(F, "FpSpread1"), FpSpread).ActiveSheet
        Bc.SelectedIndex = 1
        Assert.Equal({"DuongBo_CVC", "Ô tô 10T"}, {Bc.Text, Sheet.Cells(0, 0).Text})
        Bc.SelectedIndex = 0
        Assert.Equal({"Cu_CVC", "", ""}, {Bc.Text, Sheet.Cells(0, 0).Text, CStr(Ctl(F, "TxtPTVC").Text)})
        F.Close()
    End Sub

    ''' <summary>The example's job: special rates opened by the host; add, edit (box and grid), search, delete, drop, create.</summary>
    <Fact>
    Sub CuocDacBiet_AddsEditsSearchesDeletes_DropsAndCreatesTable()
        Dim App = JetFiles.App(), File = App & "\DonGia\HaNoi\Cuocvc.mdb"
        Dim F As New cEditCuocDacBiet With {.DDDenDonGiaCacTinh = App & "\DonGia", .TenThuMuc = "HaNoi", .TenBieuCuoc = "DuongBo_DB"}
        F.Show()
        Dim G As FpSpread = Ctl(F, "FpSpread1")
        Assert.Equal({"B1", "B2", "C1"}, Enumerable.Range(0, 3).Select(Function(r) G.ActiveSheet.Cells(r, 0).Text))
        Go(G, 0, 1, "Bốc xếp")
        Ctl(F, "Txtma").Text = "D1" : Ctl(F, "TxtTen").Text = "Cước đêm" : Ctl(F, "TxtGiaTri").Text = "20"
        CType(Ctl(F, "BtnThem"), Button).PerformClick()
        G.ActiveSheet.SetActiveCell(1, 0)
        Ctl(F, "Txtma").Text = "B3" : Ctl(F, "TxtTen").Text = "Vận chuyển" : Ctl(F, "TxtGiaTri").Text = "40"
        CType(Ctl(F, "BtnSua"), Button).PerformClick()
        Assert.Equal({"B1|Bốc xếp|15|%", "B3|Vận chuyển|40|%", "C1|Phí qua cầu phà|25000|®ång", "D1|Cước đêm|20|%"},
                     Doc(File, "Select * From DuongBo_DB Order By Ma"))
        Ctl(F, "TextBox1").Text = "B"
        Phim(Ctl(F, "TextBox1"), Keys.Enter)
        Assert.Equal({"B1", "B3", ""}, Enumerable.Range(0, 3).Select(Function(r) G.ActiveSheet.Cells(r, 0).Text))
        Ctl(F, "TextBox1").Text = "1"
        Phim(Ctl(F, "TextBox1"), Keys.Enter)
        Assert.Equal({"B1", "C1", "D1"}, Enumerable.Range(0, 3).Select(Function(r) G.ActiveSheet.Cells(r, 0).Text))
        Dim Dong = G.ActiveSheet.ActiveRowIndex ' an edit in the grid after a search changes the row it is made in
        Go(G, Dong, 1, "Phí cân")
        Assert.Equal({"B1|Bốc xếp", "B3|Vận chuyển", "C1|Phí cân", "D1|Cước đêm"}, Doc(File, "Select Ma, Ten From DuongBo_DB Order By Ma"))
        Ctl(F, "Txtma").Text = "C1"
        PressWhenShown("Xác nhận thông tin", "Yes", Sub() CType(Ctl(F, "BtnXoa"), Button).PerformClick())
        Assert.Equal({"B1", "B3", "D1"}, Doc(File, "Select Ma From DuongBo_DB Order By Ma"))
        PressWhenShown("Xác nhận thông tin", "Yes", Sub() Lien(F, "LinkXoaBieuCuoc"))
        Assert.Empty(Doc(File, "Select name From sqlite_master Where name = 'DuongBo_DB'"))
        Assert.True(CType(Ctl(F, "LinkTaoBieuCuoc"), Control).Visible)
        PressWhenShown("Xác nhận thông tin", "Yes", Sub() Lien(F, "LinkTaoBieuCuoc"))
        Assert.Equal({"0"}, Doc(File, "Select Count(*) From DuongBo_DB"))
        Ctl(F, "Txtma").Text = "E1" : Ctl(F, "TxtTen").Text = "Phí cân" : Ctl(F, "TxtGiaTri").Text = "2.5"
        CType(Ctl(F, "BtnThem"), Button).PerformClick()
        Assert.Equal({"E1|2.5"}, Doc(File, "Select Ma, GiaTri From DuongBo_DB"))
        F.Close()
    End Sub

    ''' <summary>The example's job: the picker opens the file the host names in PathDb, gives back the rate's name and marks
    ''' the host's active row in column 13.</summary>
    <Fact>
    Sub ChonCuocDB_ReturnsChosenRate_MarksHostRow()
        Dim App = JetFiles.App()
        Dim Host As New FpSpread, Sheet As New SheetView With {.ColumnCount = 14, .RowCount = 3}
        Host.Sheets.Add(Sheet)
        Sheet.SetActiveCell(2, 0)
        Dim Chon As New cChonCuocDB With {.PathDb = App & "\DonGia\HaNoi\Cuocvc.mdb", .TenBieuCuocDB = "DuongBo_DB", .FpSpread = Host}
        KhiMo("cChonCuocDB", Sub(F)
                                 Dim G As FpSpread = Ctl(F, "FpSpread1")
                                 G.ActiveSheet.SetActiveCell(2, 0)
                                 CType(Ctl(F, "Button1"), Button).PerformClick()
                             End Sub, Sub() Chon.ShowDialog())
        Assert.True(Chon.DaChon)
        Assert.Equal("Phí qua cầu phà", Chon.Value)
        Assert.Equal(1, Sheet.Cells(2, 13).Value)
        Assert.Null(Sheet.Cells(1, 13).Value)
    End Sub
End Class
