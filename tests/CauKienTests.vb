Imports CauKien
Imports FarPoint.Win.Spread

Public Class CauKienTests
    Private Shared Function ChonDong(ByVal Dong As Integer) As Action(Of Form)
        Return Sub(L)
                   CType(Ctl(L, "FpSpread2"), FpSpread).ActiveSheet.SetActiveCell(Dong, 1)
                   CType(Ctl(L, "BtnChapNhan"), Button).PerformClick()
               End Sub
    End Function

    ''' <summary>The example's job: a component picked, its parameters filled (live preview), added; on Chấp nhận the work
    ''' item gets one line per line of each component, the text after the last ':' with the values, an empty value as 0.</summary>
    <Fact>
    Sub CauKien_PickFillAccept_GivesOneExplanationLinePerLine()
        Dim App = JetFiles.App()
        Dim F As New FCauKien With {.DDFileCSDL = App & "\CauKien\CauKien.mdb", .DDThuMucChuaAnh = App & "\CauKien\Img"}
        KhiMo("FListCauKien", ChonDong(1), Sub() F.Show())
        Assert.NotNull(CType(Ctl(F, "PicAnh"), PictureBox).Image)
        Dim ThamSo As FpSpread = Ctl(F, "FpThamSo")
        Assert.Equal({"d", "h"}, {ThamSo.ActiveSheet.Cells(0, 0).Text, ThamSo.ActiveSheet.Cells(1, 0).Text})
        Go(ThamSo, 0, 1, "0,5")
        Assert.Equal("Diện tích đáy: 3.14*0.5*0.5/4" & vbLf & "Thể tích: 3.14*0.5*0.5/4*h", Ctl(F, "TxtDienGiai").Text)
        Lien(F, "LnkThem")
        KhiMo("FListCauKien", ChonDong(0), Sub() Lien(F, "LinkChonCauKien"))
        ThamSo.ActiveSheet.Cells(0, 1).Value = 2 : ThamSo.ActiveSheet.Cells(1, 1).Value = 3 : ThamSo.ActiveSheet.Cells(2, 1).Value = 4
        Lien(F, "LnkThem")
        CType(Ctl(F, "BtnChapNhan"), Button).PerformClick()
        Assert.Equal({"Diện tích đáy: 3.14*0.5*0.5/4", "Thể tích: 3.14*0.5*0.5/4*0", "Thể tích: 2*3*4"},
                     Enumerable.Range(0, F.CongTac.TongDienGiai + 1).Select(Function(i) F.CongTac.DienGiais(i).DienGiai))
    End Sub

    ''' <summary>The rows of chosen components: with none a move in the grid does nothing; a move below the last one keeps
    ''' that one in the editors; an empty entry in a parameter list is skipped in the preview.</summary>
    <Fact>
    Sub CauKien_MoveBelowRowsKeepsLastOne_SkipsEmptyParameter()
        Dim App = JetFiles.App(), File = App & "\CauKien\CauKien.mdb"
        Chay(File, "Insert Into CauKien (TenCauKien, DienGiai, ThamSo, Anh) Values ('Tấm', 'S: a*b', 'a,,b', '')")
        Dim F As New FCauKien With {.DDFileCSDL = File, .DDThuMucChuaAnh = App & "\CauKien\Img"}
        KhiMo("FListCauKien", ChonDong(1), Sub() F.Show())
        Dim G As FpSpread = Ctl(F, "FpSpread1"), ThamSo As FpSpread = Ctl(F, "FpThamSo")
        Phim(G, Keys.Down)
        Lien(F, "LnkThem")
        KhiMo("FListCauKien", ChonDong(0), Sub() Lien(F, "LinkChonCauKien"))
        Lien(F, "LnkThem")
        G.ActiveSheet.SetActiveCell(1, 0)
        Phim(G, Keys.Down)
        Assert.Equal({"1", "Khối hộp chữ nhật"}, {G.ActiveSheet.ActiveRowIndex.ToString, CStr(Ctl(F, "LabTen").Text)})
        KhiMo("FListCauKien", ChonDong(2), Sub() Lien(F, "LinkChonCauKien"))
        ThamSo.ActiveSheet.Cells(0, 1).Value = 2
        Go(ThamSo, 1, 1, "3")
        Assert.Equal("S: 2*3", Ctl(F, "TxtDienGiai").Text)
        F.Close()
    End Sub

    ''' <summary>The example's job: the template list, its parameter column titled and hidden; F5 reloads, Del deletes after
    ''' the confirmation, Chấp nhận hands back the active template.</summary>
    <Fact>
    Sub ListCauKien_ReloadsDeletesAndReturnsPick()
        Dim App = JetFiles.App(), File = App & "\CauKien\CauKien.mdb"
        Dim L As New FListCauKien With {.DDFileCSDL = File, .DDThuMucChuaAnh = App & "\CauKien\Img"}
        KhiMo("FListCauKien", Sub(F)
                                  Dim Sheet = CType(Ctl(F, "FpSpread2"), FpSpread).ActiveSheet
                                  Assert.Equal("Cột tròn", Sheet.Cells(1, 1).Text)
                                  Assert.IsAssignableFrom(Of Drawing.Image)(Sheet.Cells(1, 0).Value)
                                  Assert.Equal({"Ảnh", "Tên cấu kiên", "Diễn giải", "Tham số"}, Enumerable.Range(0, 4).Select(Function(c) Sheet.ColumnHeader.Cells(0, c).Text))
                                  Assert.False(Sheet.Columns(3).Visible)
                                  Chay(File, "Insert Into CauKien (TenCauKien, DienGiai, ThamSo, Anh) Values ('Tấm', 'S: a*b', 'a,b', '')")
                                  Phim(F, Keys.F5)
                                  Assert.Equal("Tấm", Sheet.Cells(2, 1).Text)
                                  Sheet.SetActiveCell(0, 1)
                                  PressWhenShown("Xác nhận", "OK", Sub() Phim(F, Keys.Delete))
                                  Assert.Equal("Cột tròn", Sheet.Cells(0, 1).Text)
                                  CType(Ctl(F, "BtnChapNhan"), Button).PerformClick()
                              End Sub, Sub() L.ShowDialog())
        Assert.Equal({"Cột tròn", "d,h", "cot.png", "Diện tích đáy: 3.14*d*d/4" & vbLf & "Thể tích: 3.14*d*d/4*h"}, {L.Ten, L.ThamSo, L.Anh, L.DienGiai})
        Assert.Equal({"2", "3"}, Doc(File, "Select Ma From CauKien"))
    End Sub

    ''' <summary>The example's job: a new template (refused with no name) saved with its parameter list taken from the text
    ''' after the last ':' of each line, split on operators and functions (any case), numbers dropped, sorted; Sửa rewrites
    ''' the row.</summary>
    <Fact>
    Sub ThemCauKien_DerivesParameterList_SuaUpdates()
        Dim App = JetFiles.App(), File = App & "\CauKien\CauKien.mdb"
        Dim DienGiai = "Dài: 2*a+b" & vbLf & "Diện tích: SIN(alpha) * Sqrt(S)/(c-1)" & vbLf & "Ghi chú:" & vbLf & "b*3"
        Dim T As New FThemCauKien With {.DDFileCSDL = File, .DDThuMucChuaAnh = App & "\CauKien\Img"}
        KhiMo("FThemCauKien", Sub(F)
                                  Ctl(F, "TxtDienGiai").Text = DienGiai
                                  CType(Ctl(F, "BtnChapNhan"), Button).PerformClick()
                                  Assert.True(F.Visible)
                                  Assert.Empty(Doc(File, "Select Ma From CauKien Where Ma = 3"))
                                  Ctl(F, "TxtTen").Text = "Dầm"
                                  T.DDFileCSDL = App & "\CauKien\x.mdb" ' a failed save keeps the dialog open
                                  CType(Ctl(F, "BtnChapNhan"), Button).PerformClick()
                                  Assert.Equal(DialogResult.None, F.DialogResult)
                                  T.DDFileCSDL = File
                                  CType(Ctl(F, "BtnChapNhan"), Button).PerformClick()
                              End Sub, Sub() T.ShowDialog())
        Assert.Equal({"3|Dầm|a,alpha,b,c,S|"}, Doc(File, "Select Ma, TenCauKien, ThamSo, Anh From CauKien Where Ma = 3"))
        Assert.Equal({DienGiai}, Doc(File, "Select DienGiai From CauKien Where Ma = 3"))
        Dim S As New FThemCauKien With {.DDFileCSDL = File, .DDThuMucChuaAnh = App & "\CauKien\Img", .Kieu = FThemCauKien.KieuChon.Sua,
                                        .Ma = 1, .Ten = "Hộp", .DienGiai = "V: x*y", .Anh = "hop.png"}
        KhiMo("FThemCauKien", Sub(F) CType(Ctl(F, "BtnChapNhan"), Button).PerformClick(), Sub() S.ShowDialog())
        Assert.Equal({"1|Hộp|V: x*y|x,y|hop.png"}, Doc(File, "Select * From CauKien Where Ma = 1"))
    End Sub
End Class
