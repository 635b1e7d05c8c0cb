Imports FarPoint.Win.Spread
Imports LinkExcel

Public Class LinkExcelTests
    Private Shared ReadOnly M As String = cLinkExcel.FExcel

    ''' <summary>A workbook Gia.xlsx in Folder whose sheet "Gia" holds GiaTri in B5.</summary>
    Private Shared Function TaoTep(ByVal Folder As String, ByVal GiaTri As Double) As String
        Dim Grid As New FpSpread
        Dim Sheet As New SheetView With {.SheetName = "Gia", .RowCount = 6, .ColumnCount = 3}
        Grid.Sheets.Add(Sheet)
        Sheet.Cells(4, 1).Value = GiaTri
        TaoTep = IO.Path.Combine(Folder, "Gia.xlsx")
        Assert.True(Grid.SaveExcel(TaoTep, FarPoint.Excel.ExcelSaveFlags.UseOOXMLFormat))
    End Function

    ''' <summary>Runs Hien; once frmLinkExcel is up, picks the cell (Row, Col) of its grid and presses the button Nut.</summary>
    Private Shared Sub ChonO(ByVal Row As Integer, ByVal Col As Integer, ByVal Nut As String, ByVal Hien As Action)
        Dim Cho As New Timer With {.Interval = 100}
        AddHandler Cho.Tick, Sub()
                                 Dim F As Form = Application.OpenForms.Cast(Of Form).FirstOrDefault(Function(x) x.Name = "frmLinkExcel" AndAlso x.Visible)
                                 If F Is Nothing Then Return
                                 Cho.Stop()
                                 CType(F.Controls.Find("Grd", True)(0), FpSpread).ActiveSheet.SetActiveCell(Row, Col)
                                 CType(F.Controls.Find(Nut, True)(0), Button).PerformClick()
                             End Sub
        Cho.Start()
        Hien()
        Cho.Dispose()
    End Sub

    ''' <summary>The example's job: the host's active cell gets the picked workbook cell's value and the link in its Tag;
    ''' Cancel leaves it as it is.</summary>
    <Fact>
    Sub LinkDuLieuTuExcel_HostCellGetsValueAndLink_CancelKeepsIt()
        Dim Tep As String = TaoTep(JetFiles.NewFolder(), 12.5)
        Dim Grid As FpSpread = Nothing
        Dim Host As Form = FarPointExJobs.CuaSoBangTinh(Grid)
        Grid.ActiveSheet.SetActiveCell(1, 5)
        Dim Link As New cLinkExcel
        Link.NhanCongThuc(M & Tep & ".'Gia'!A1" & M & "0")
        Dim KQ As Integer
        ChonO(4, 1, "cmdChapNhan", Sub() KQ = Link.LinkDuLieuTuExcel(Grid.ActiveSheet))
        Assert.Equal(0, KQ)
        Dim O As Cell = Grid.ActiveSheet.Cells(1, 5)
        Assert.Equal(12.5, O.Value)
        Assert.Equal(M & Tep & ".'Gia'!B5" & M & "12.5", O.Tag)
        Grid.ActiveSheet.SetActiveCell(2, 5)
        ChonO(0, 0, "cmdHuyBo", Sub() KQ = Link.LinkDuLieuTuExcel(Grid.ActiveSheet))
        Assert.Equal(1, KQ)
        Assert.Equal(102000.0, Grid.ActiveSheet.Cells(2, 5).Value)
        Assert.Null(Grid.ActiveSheet.Cells(2, 5).Tag)
        Link.Destructor()
        Host.Close()
    End Sub

    ''' <summary>NhanCongThuc: the link's parts; with DocLaiFileExcel the value read again, from the project folder when the
    ''' workbook has moved; error 1 for a link without its marker, a missing sheet or a workbook found nowhere.</summary>
    <Fact>
    Sub NhanCongThuc_ParsesLink_ReadsAgainFromMovedWorkbook_FlagsErrors()
        Dim ThuMuc As String = JetFiles.NewFolder()
        TaoTep(ThuMuc, 20)
        Dim Link As New cLinkExcel
        Link.NhanCongThuc(M & "C:\cu\Gia.xlsx.'Gia'!B5" & M & "12,5")
        With Link.Cell
            Assert.Equal({"C:\cu\Gia.xlsx", "'Gia'!B5", "Gia", "B5"}, {.TenTep, .DiaChiNoiBo, .TenSheet, .CotDong})
            Assert.Equal({0.0, 12.5}, {CDbl(.MaSoLoi), CDbl(.GiaTri)})
        End With
        Link.NhanCongThuc(M & "C:\cu\Gia.xlsx.'Gia'!B5" & M & "12,5", True)
        Assert.Equal(1, Link.Cell.MaSoLoi)
        Link.ThuMucCongTrinh = ThuMuc
        Link.NhanCongThuc(M & "C:\cu\Gia.xlsx.'Gia'!B5" & M & "12,5", True)
        With Link.Cell
            Assert.Equal({0.0, 20.0}, {CDbl(.MaSoLoi), CDbl(.GiaTri)})
            Assert.Equal(M & ThuMuc & "\Gia.xlsx.'Gia'!B5" & M & "20", .CongThuc)
        End With
        Link.NhanCongThuc(M & "C:\cu\Gia.xlsx.'Khac'!B5" & M & "1", True)
        Assert.Equal(1, Link.Cell.MaSoLoi)
        Link.NhanCongThuc("C:\cu\Gia.xlsx.'Gia'!B5", True)
        Assert.Equal(1, Link.Cell.MaSoLoi)
        Link.Destructor()
    End Sub
End Class
