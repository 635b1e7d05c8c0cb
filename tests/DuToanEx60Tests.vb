Imports DuToanEx60
Imports FarPoint.Win.Spread
Imports G8Data

Public Class DuToanEx60Tests
    ''' <summary>Opens the editor on Hà Nội's table Bang as the host does (select mode when Chon); once its form FormName
    ''' is up, runs Steps on it, then presses Đóng if it is still shown, and ends it (not in select mode: the caller reads
    ''' the choice first). Khac answers the other forms: "caption|button" presses that button of a message box, a
    ''' Tuple (form name, steps) runs the steps on that form.</summary>
    Private Shared Sub Mo(ByVal TrinhSua As clsVatLieu, ByVal Bang As String, ByVal App As String, ByVal Chon As Boolean,
                          ByVal FormName As String, ByVal Steps As Action(Of Form), ParamArray Khac As Object())
        TrinhSua.pErrFileName = App & "\TepTinLoi.text"
        TrinhSua.pTinhHT = "Hà Nội"
        TrinhSua.ThuMuc = "HaNoi"
        TrinhSua.pBangVTHT = Bang
        TrinhSua.pAppPath = App
        If Chon Then TrinhSua.HienThiNutChon()
        Chay(Sub() Assert.Equal(0, TrinhSua.NhapSua()), FormName, Steps, Khac)
        If Not Chon Then TrinhSua.Destructor()
    End Sub

    ''' <summary>Runs Job; runs Steps on the form FormName when it is shown, then presses its Đóng; answers the forms of
    ''' Khac (see Mo) each time they are shown, also while Steps waits on them.</summary>
    Private Shared Sub Chay(ByVal Job As Action, ByVal FormName As String, ByVal Steps As Action(Of Form), ByVal Khac As Object())
        HopThoaiMono.CaiDat()
        Dim Buoc As New Dictionary(Of String, Action(Of Form))
        Dim DaChay As Boolean
        Buoc(FormName) = Sub(F)
                             DaChay = True
                             Try
                                 Steps(F)
                             Finally
                                 If F.Visible Then NutTrenForm(F, "CmdDong").PerformClick()
                             End Try
                         End Sub
        For Each K As Object In Khac
            If TypeOf K Is String Then
                Dim Nut As String() = K.Split("|"c)
                Buoc(Nut(0)) = Sub(F) Dialogs.FindButton(F, Nut(1)).PerformClick()
            Else
                Buoc(K.Item1) = K.Item2
            End If
        Next
        Dim Loi As Exception = Nothing, DangChay As New HashSet(Of Form), DaHien As New HashSet(Of Form)
        Dim Poll As New Timer With {.Interval = 100}
        AddHandler Poll.Tick,
            Sub()
                DangChay.RemoveWhere(Function(F) Not F.Visible)
                For Each F As Form In Application.OpenForms.Cast(Of Form).ToArray()
                    Dim B As Action(Of Form) = Nothing
                    If Not F.Visible OrElse Not F.Enabled OrElse DangChay.Contains(F) Then Continue For
                    If Not Buoc.TryGetValue(F.Name, B) AndAlso Not Buoc.TryGetValue(F.Text, B) Then Continue For
                    DangChay.Add(F)
                    If F.Name <> FormName Then DaHien.Add(F)
                    F.BeginInvoke(Sub()
                                      Try
                                          B(F)
                                      Catch ex As Exception
                                          If Loi Is Nothing Then Loi = ex
                                      End Try
                                  End Sub)
                Next
            End Sub
        Poll.Start()
        Try
            Job()
        Finally
            Poll.Dispose()
            ' Mono leaves the dialogs that hid themselves to the finalizer: they are disposed here.
            For Each F As Form In DaHien
                F.Dispose()
            Next
        End Try
        If Loi IsNot Nothing Then Runtime.ExceptionServices.ExceptionDispatchInfo.Capture(Loi).Throw()
        Assert.True(DaChay)
    End Sub

    Private Shared Function NutTrenForm(ByVal F As Form, ByVal Ten As String) As Object
        Return F.Controls.Find(Ten, True)(0)
    End Function

    Private Shared Sub Go(ByVal F As Form, ByVal Ten As String, ByVal Chu As String)
        NutTrenForm(F, Ten).Text = Chu
    End Sub

    Private Shared Function Luoi(ByVal F As Form, Optional ByVal Ten As String = "grdVT") As SheetView
        Return CType(NutTrenForm(F, Ten), FpSpread).Sheets(0)
    End Function

    Private Shared Function Doc(ByVal File As String, ByVal Sql As String) As DataTable
        Return cDataProcess.CreateMoveAbleTable(File, Sql)
    End Function

    ''' <summary>The material editor adds a row (code upper-cased, runs of spaces made one), edits it and deletes it;
    ''' each change is in GiaVL.mdb at once.</summary>
    <Fact>
    Sub VatLieu_ThemSuaXoaDong()
        Dim App As String = JetFiles.App(), Tep As String = App & "\DonGia\HaNoi\GiaVL.mdb"
        Dim Dong As Func(Of DataRow) = Function() Doc(Tep, "Select TenVT, DGG From VL_HaNoi_2023 Where MSVT = 'V00008'").Rows.Cast(Of DataRow).FirstOrDefault()
        Mo(New clsVatLieu, "VL_HaNoi_2023", App, False, "frmVL",
           Sub(F)
               Assert.Equal(7, Luoi(F).RowCount)
               Go(F, "txtMS", "v00008") : Go(F, "txtTen", "Thép  tròn D10") : Go(F, "txtDV", "kg") : Go(F, "txtDG", "15000")
               NutTrenForm(F, "cmdThem").PerformClick()
               Assert.Equal({"Thép tròn D10", 15000.0}, Dong().ItemArray)
               Go(F, "txtDG", "16000")
               NutTrenForm(F, "cmdSua").PerformClick()
               Assert.Equal(16000.0, Dong()("DGG"))
               NutTrenForm(F, "cmdXoa").PerformClick()
           End Sub, "Xác nhận ?|Yes")
        Assert.Null(Dong())
        Assert.Equal(7L, Doc(Tep, "Select Count(*) From VL_HaNoi_2023").Rows(0)(0))
    End Sub

    ''' <summary>Select mode returns the ticked rows (price after VAT ×1.1); shown again with ShowOnly and nothing ticked,
    ''' it returns the active row.</summary>
    <Fact>
    Sub VatLieu_ChonCacDongDanhDau()
        Dim VL As New clsVatLieu
        Mo(VL, "VL_HaNoi_2023", JetFiles.App(), True, "frmVL",
           Sub(F)
               Luoi(F).Cells(1, 5).Value = True
               Luoi(F).Cells(5, 5).Value = True
               NutTrenForm(F, "cmdChon").PerformClick()
           End Sub)
        Assert.Equal(1, VL.TongVatTuChon)
        Assert.Equal({"V00002", "Cát vàng", "m3"}, {VL.VatTuChon(0).MaSo, VL.VatTuChon(0).TenVatTu, VL.VatTuChon(0).DonVi})
        Assert.Equal(350000.0, VL.VatTuChon(0).DgGoc)
        Assert.Equal(385000.0, VL.VatTuChon(0).DgSauVAT, 6)
        Assert.Equal("V00006", VL.VatTuChon(1).MaSo)
        Chay(Sub() VL.ShowOnly(), "frmVL",
             Sub(F)
                 Luoi(F).Cells(1, 5).Value = False
                 Luoi(F).Cells(5, 5).Value = False
                 Luoi(F).ActiveRowIndex = 3
                 NutTrenForm(F, "cmdChon").PerformClick()
             End Sub, New Object() {})
        Assert.Equal(0, VL.TongVatTuChon)
        Assert.Equal("V00004", VL.VatTuChon(0).MaSo)
        VL.Destructor()
    End Sub

    ''' <summary>The filter box keeps the rows whose active column holds any comma-separated term, or all of them with
    ''' "Tìm từ trong từ".</summary>
    <Fact>
    Sub VatLieu_LocTheoCot()
        Mo(New clsVatLieu, "VL_HaNoi_2023", JetFiles.App(), False, "frmVL",
           Sub(F)
               Luoi(F).ActiveColumnIndex = 1
               Dim TuTrongTu As CheckBox = NutTrenForm(F, "chkTuTrongTu")
               TuTrongTu.Checked = True
               Go(F, "txtLocTheoCot", "xi, 1x2")
               TuTrongTu.Checked = False
               Assert.Equal(2, Luoi(F).RowCount)
               Assert.Equal({"V00001", "V00004"}, {Luoi(F).Cells(0, 0).Text, Luoi(F).Cells(1, 0).Text})
               TuTrongTu.Checked = True
               Assert.Equal(0, Luoi(F).RowCount)
               Go(F, "txtLocTheoCot", "xi, pc30")
               TuTrongTu.Checked = False : TuTrongTu.Checked = True
               Assert.Equal(1, Luoi(F).RowCount)
           End Sub)
    End Sub

    ''' <summary>"Xóa VL" drops the table made by "Tạo bảng VL" (a copy) and goes on with the remaining table, with no error.</summary>
    <Fact>
    Sub VatLieu_XoaBangVL()
        Dim App As String = JetFiles.App()
        Mo(New clsVatLieu, "VL_HaNoi_2023", App, False, "frmVL",
           Sub(F)
               NutTrenForm(F, "CmdNew").PerformClick()
               Assert.Equal("VL_Moi", NutTrenForm(F, "CbVL").Text)
               F.Enabled = True
               NutTrenForm(F, "CmdXoaBangVL").PerformClick()
               Assert.Equal({"VL_HaNoi_2023"}, CType(NutTrenForm(F, "CbVL"), ComboBox).Items.Cast(Of String))
               Assert.Equal("VL_HaNoi_2023", NutTrenForm(F, "CbVL").Text)
               Assert.Equal({7, "V00001"}, {Luoi(F).RowCount, NutTrenForm(F, "txtMS").Text})
           End Sub, "Xác nhận ?|Yes", "Canh bao !|OK",
           Tuple.Create("frmTen", CType(Sub(F)
                                            NutTrenForm(F, "TxtDG").Text = "VL_Moi"
                                            NutTrenForm(F, "CmdCN").PerformClick()
                                        End Sub, Action(Of Form))))
        Assert.Equal({"VL_HaNoi_2023"}, cDataProcess.ListTablesInAccessFile(App & "\DonGia\HaNoi\GiaVL.mdb"))
        Assert.False(IO.File.Exists(App & "/TepTinLoi.text"))
    End Sub

    ''' <summary>A province change that fails (no province chosen) does not block the next one: it loads.</summary>
    <Fact>
    Sub VatLieu_DoiTinhLoi_TinhSauVanNap()
        Mo(New clsVatLieu, "VL_HaNoi_2023", JetFiles.App(), False, "frmVL",
           Sub(F)
               Dim Tinh As ComboBox = NutTrenForm(F, "cbTinh")
               Tinh.SelectedIndex = -1
               Tinh.SelectedIndex = Tinh.Items.Cast(Of Object).ToList().FindIndex(Function(x) x.ToString() = "Đà Nẵng")
               Assert.Equal({"VL_DaNang_2023", "V00001"}, {NutTrenForm(F, "CbVL").Text, NutTrenForm(F, "txtMS").Text})
           End Sub, "Canh bao !|OK")
    End Sub

    ''' <summary>The labour editor adds a rate to the province's own GiaNC.mdb (sPath part 4 "C").</summary>
    <Fact>
    Sub NhanCong_ThemDong()
        Dim App As String = JetFiles.App()
        Mo(New clsNhanCong, "NC_HaNoi_2023", App, False, "frmNC",
           Sub(F)
               Assert.Equal(2, Luoi(F).RowCount)
               Go(F, "txtMS", "N1407") : Go(F, "txtTen", "Nhân công bậc 4,0/7") : Go(F, "txtDV", "công")
               Go(F, "txtDG", "270000") : Go(F, "txtMaChuan", "")
               NutTrenForm(F, "cmdThem").PerformClick()
           End Sub)
        Assert.Equal(270000.0, Doc(App & "\DonGia\HaNoi\GiaNC.mdb", "Select DGG From NC_HaNoi_2023 Where MSVT = 'N1407'").Rows(0)(0))
    End Sub

    ''' <summary>"Cập nhật từ giá ca máy tính toán" takes the wage (column 13) and the shift price (column 17, a formula)
    ''' of the workbook's third sheet by standard code; a machine without a standard code gets 0.</summary>
    <Fact>
    Sub May_CapNhatTuBangTinh()
        Dim App As String = JetFiles.App()
        Mo(New clsMay, "M_HaNoi_2023", App, False, "frmMay",
           Sub(F) NutTrenForm(F, "cmdCapNhatTuGiaCaMayTinh").PerformClick(), "Xác nhận ?|Yes", "Thông báo !|OK")
        Dim Bang As DataTable = Doc(App & "\DonGia\HaNoi\GiaM.mdb", "Select MSVT, LuongTho, DGG From M_HaNoi_2023 Order By MSVT")
        Assert.Equal({"M0101", 280000.0, 420000.0}, Bang.Rows(0).ItemArray)
        Assert.Equal({"M0201", 250000.0, 320000.0}, Bang.Rows(1).ItemArray)
        Assert.Equal({"M0301", 0.0, 0.0}, Bang.Rows(2).ItemArray)
    End Sub

    ''' <summary>sPath gives one letter a kind ("D" shared); materials and unit prices are always the province's own, and
    ''' shared labour and machine prices have folders of their own.</summary>
    <Fact>
    Sub DungChung_XacDinhTenTep()
        Assert.True(clsVatLieu.DungChung("C, D ,C", clsVatLieu.eLoaiCSDL.PLVua))
        Assert.False(clsVatLieu.DungChung("C,D,C", clsVatLieu.eLoaiCSDL.TDVT))
        Assert.False(clsVatLieu.DungChung("D,D,D,D,D,D,D,D", clsVatLieu.eLoaiCSDL.VatLieu))
        Dim VL As New clsVatLieu With {.DuongDan = "C:\App", .ThuMuc = "HaNoi"}
        Assert.Equal("C:\App\DinhMuc\GiaNC\GiaNC.mdb", VL.XacDinhTenTep(True, clsVatLieu.eLoaiCSDL.NhanCong))
        Assert.Equal("C:\App\DonGia\HaNoi\GiaNC.mdb", VL.XacDinhTenTep(False, clsVatLieu.eLoaiCSDL.NhanCong))
        Assert.Equal("C:\App\DinhMuc\DinhMuc\DinhMuc.mdb", VL.XacDinhTenTep(True, clsVatLieu.eLoaiCSDL.DinhMuc))
        Assert.Equal("C:\App\DonGia\HaNoi\GiaVL.mdb", VL.XacDinhTenTep(True, clsVatLieu.eLoaiCSDL.VatLieu))
    End Sub

    ''' <summary>A code gets a dot after its two-letter prefix (three for MT and TN), unless it has one already.</summary>
    <Fact>
    Sub ThemDauChamVaoMaSo()
        For Each Ma As String() In {({"AB1234", "AB.1234"}), ({"mta123", "mta.123"}), ({"AF.111", "AF.111"}), ({"TN1", "TN1"}), ({"AB", "AB"})}
            Dim MaSo As String = Ma(0)
            clsDonGia.ThemDauChamVaoMaSo(MaSo)
            Assert.Equal(Ma(1), MaSo)
        Next
    End Sub

    Private Shared Function DonGiaLuu(ByVal App As String) As Dictionary(Of String, Object())
        Return Doc(App & "\DonGia\HaNoi\DonGia.mdb", "Select MSCV, DgVL, DgVLP, DgNC, DgMXD From DG_HaNoi_2023").Rows.Cast(Of DataRow).ToDictionary(Function(r) CStr(r(0)), Function(r) r.ItemArray.Skip(1).ToArray())
    End Function

    ''' <summary>"Tính lại toàn bộ ĐG" with "Lấy cả mã Định mức" writes norms × prices into every row: the mortar appendix
    ''' line × the mortar volume on materials, Z999 % of the materials, M999 % of the machines, "P" lines on auxiliary
    ''' materials; the norm item with no unit price is appended.</summary>
    <Fact>
    Sub DonGia_TinhLaiToanBo()
        Dim App As String = JetFiles.App()
        Mo(New clsDonGia, "DG_HaNoi_2023", App, False, "frmDG",
           Sub(F) NutTrenForm(F, "cmdTinhLaiToanBoDG").PerformClick(), "Xác nhận ?|Yes", "Thông báo !|OK",
           Tuple.Create("frmMaDG", CType(Sub(F)
                                             CType(NutTrenForm(F, "chkLayDM"), CheckBox).Checked = True
                                             NutTrenForm(F, "cmdCN").PerformClick()
                                         End Sub, Action(Of Form))))
        Dim Gia = DonGiaLuu(App)
        Assert.Equal({1092551.0, 0.0, 326600.0, 47226.0}, Gia("AF.11111"))
        Assert.Equal({843643.0, 0.0, 492500.0, 10800.0}, Gia("AE.22111"))
        Assert.Equal({10765.0, 200.0, 65000.0, 0.0}, Gia("AK.21224"))
        Assert.Equal({0.0, 0.0, 138000.0, 0.0}, Gia("AM.11111"))
    End Sub

    ''' <summary>A code range (given in either order) recalculates only its rows; "Kiểm tra đơn giá" then marks the rows
    ''' still wrong, with a note of the computed value, and "Chỉ hiện sai ĐG" shows only them.</summary>
    <Fact>
    Sub DonGia_KhoangMa_KiemTra()
        Dim App As String = JetFiles.App()
        Mo(New clsDonGia, "DG_HaNoi_2023", App, False, "frmDG",
           Sub(F)
               NutTrenForm(F, "cmdTinhLaiToanBoDG").PerformClick()
               NutTrenForm(F, "cmdKiemTra").PerformClick()
               Dim DG As SheetView = Luoi(F)
               Assert.Equal(Drawing.Color.Red, DG.Cells(1, 3).ForeColor)
               Assert.Equal("843643. Tăng 43643", DG.Cells(1, 5).Note)
               Assert.Equal("492500. Tăng 12500", DG.Cells(1, 7).Note)
               Assert.Null(DG.Cells(1, 8).Note)
               CType(NutTrenForm(F, "chkHienCongTacSai"), CheckBox).Checked = True
               Assert.Equal({False, True, False, False, False}, Enumerable.Range(0, 5).Select(Function(i) DG.Rows(i).Visible))
           End Sub, "Xác nhận ?|Yes", "Xác nhận|Yes", "Thông báo !|OK", "Cảnh báo !|OK",
           Tuple.Create("frmMaDG", CType(Sub(F)
                                             NutTrenForm(F, "txtTuMa").Text = "ak.21224"
                                             NutTrenForm(F, "txtDenMa").Text = "AF.11111"
                                             NutTrenForm(F, "cmdCN").PerformClick()
                                         End Sub, Action(Of Form))))
        Dim Gia = DonGiaLuu(App)
        Assert.Equal({1092551.0, 0.0, 326600.0, 47226.0}, Gia("AF.11111"))
        Assert.Equal({800000.0, 0.0, 480000.0, 10800.0}, Gia("AE.22111"))
    End Sub

    ''' <summary>"Đổi vữa" to 2 x 4 stone moves a concrete mix to the mix of the same grade and slump (clsPLV's conversion
    ''' table) when the mortar appendix has it, and renames the work and its unaccented name.</summary>
    <Fact>
    Sub DonGia_DoiVua()
        Dim App As String = JetFiles.App()
        Mo(New clsDonGia, "DG_HaNoi_2023", App, False, "frmDG",
           Sub(F) NutTrenForm(F, "cmdDoiVua").PerformClick(), "Thông báo !|OK",
           Tuple.Create("frmChuyenDoiDoSut", CType(Sub(F)
                                                       CType(NutTrenForm(F, "chkChuyenDoSut"), CheckBox).Checked = False
                                                       CType(NutTrenForm(F, "chkChuyenCat"), CheckBox).Checked = False
                                                       CType(NutTrenForm(F, "cbKtDa"), ComboBox).SelectedIndex = 2
                                                       NutTrenForm(F, "cmdChapNhan").PerformClick()
                                                   End Sub, Action(Of Form))))
        Dim Dong As DataRow = Doc(App & "\DonGia\HaNoi\DonGia.mdb", "Select PLV, TenCV, TenCV_KD From DG_HaNoi_2023 Where MSCV = 'AF.11111'").Rows(0)
        Assert.Equal({"C1244", "Bê tông lót móng, đá 2 x 4, mác 200", "Be tong lot mong, da 2 x 4, mac 200"}, Dong.ItemArray)
        Assert.Equal("B1213", Doc(App & "\DonGia\HaNoi\DonGia.mdb", "Select PLV From DG_HaNoi_2023 Where MSCV = 'AE.22111'").Rows(0)(0))
    End Sub
End Class
