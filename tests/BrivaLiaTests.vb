Imports BrivaLia
Imports DtEngine

''' <summary>015's steel summary over the example's sample project (DuAnMau).</summary>
Public Class BrivaLiaTests
    Implements IDisposable
    ''' <summary>
    ''' xUnit creates a new instance for each test, so each test gets its own temp folder; Dispose
    ''' deletes it with its contents.
    ''' </summary>
    Private ReadOnly Folder As String = IO.Directory.CreateDirectory(IO.Path.Combine(IO.Path.GetTempPath(), "briva-" & Guid.NewGuid.ToString("N"))).FullName

    Private Function Job(ByVal CongTrinh As cCongTrinh, ByVal DonVi As ComboBox) As cThongKeThep
        Job = New cThongKeThep With {.shtThongKeThep = DuAnMau.TaoBangTinh(CongTrinh, "Thép").Sheets(1), .CongTrinh = CongTrinh, .DuongDan = Folder}
        ' Items must exist before SelectedIndex is set; index 0 ("Tấn") is selected before the
        ' combo is handed to the job.
        DonVi.Items.AddRange({"Tấn", "Kg"})
        DonVi.SelectedIndex = 0
        Job.cmbDonVi = DonVi
        ' TieuDeBanDau runs last, after the sheet, project, folder and combo are all set on the
        ' job.
        Job.TieuDeBanDau()
    End Function

    Sub Dispose() Implements IDisposable.Dispose
        IO.Directory.Delete(Folder, True)
    End Sub

    <Fact>
    Sub ThongKeThep_SumsByDiameterInTonnesThenRebuildsInKg()
        Dim DonVi As New ComboBox
        Dim Thep = Job(DuAnMau.TaoCongTrinh(), DonVi)
        Dim Sh = Thep.shtThongKeThep
        Assert.False(Thep.ThongKeThep())
        ' The run writes DKThep.bin into Folder, which it receives through DuongDan.
        Assert.Equal(17, IO.File.ReadAllLines(IO.Path.Combine(Folder, "DKThep.bin")).Length)
        ' "D12: 0.5*1.2" and "D16: 0.6" of a task in tonnes; "Dầm: 3" has no diameter.
        Assert.Equal({12.0, 0.6, 16.0, 0.6}, {CDbl(Sh.Cells(4, 1).Value), CDbl(Sh.Cells(4, 2).Value), CDbl(Sh.Cells(5, 1).Value), CDbl(Sh.Cells(5, 2).Value)})
        Assert.Equal(675.8, CDbl(Sh.Cells(4, 3).Value))
        Assert.Equal(58.0, CDbl(Sh.Cells(4, 4).Value))
        ' Two entries each, one per category: rows 0 to 5 and rows 6 to 11.
        Assert.Equal({0, 6}, Thep.DongBDHMuc)
        Assert.Equal({5, 11}, Thep.DongKTHMuc)
        ' Switching to Kg rebuilds the sheet: the D12 total of 0.6 tonnes becomes 600.
        DonVi.SelectedIndex = 1
        ' Category 2's task is in kg: "D8: 120", "D12: 2*60".
        Assert.Equal({600.0, 120.0, 120.0}, {CDbl(Sh.Cells(4, 2).Value), CDbl(Sh.Cells(10, 2).Value), CDbl(Sh.Cells(11, 2).Value)})
        Assert.Equal(675.8, CDbl(Sh.Cells(4, 3).Value))
        Assert.Equal("Khối lượng (Kg)", Sh.Cells(3, 2).Text)
    End Sub

    <Fact>
    Sub ThongKeThep_TakesOnlyListedDiametersWrittenAsDn()
        ' Only the diameters listed in this file count; D16 is not listed.
        IO.File.WriteAllLines(IO.Path.Combine(Folder, "DKThep.bin"), {"12", "0", "x"})
        Dim CongTrinh As New cCongTrinh
        Dim HangMuc As New cHangMuc With {.Ten = "A"}
        Dim CongTac As New cCongTac With {.DonVi = "KG"}
        ' In kg, 0 + 10 (lowercase d12) + 5 (2*2.5) = 15 kg, which is 0.015 tonnes; "12: 7" has no
        ' D and adds nothing.
        For Each d In {"D12: 0", "d12: 10", "D12: 2*2.5", "12: 7", "D0: 5", "D16: 9"}
            CongTac.ThemDienGiaiKhoiLong(New cDienGiaiKhoiLuongClass With {.DienGiai = d})
        Next
        HangMuc.ThemCongTac(CongTac)
        CongTrinh.ThemHangMuc(HangMuc)
        Dim DonVi As New ComboBox
        Dim Thep = Job(CongTrinh, DonVi)
        Assert.False(Thep.ThongKeThep())
        ' D12's first match weighs 0, and its later matches still add to the same one row.
        Assert.Equal(0.015, CDbl(Thep.shtThongKeThep.Cells(4, 2).Value), 9)
        ' Only one row is written; neither "D0: 5" nor "D16: 9" gets a row.
        Assert.Null(Thep.shtThongKeThep.Cells(5, 1).Value)
        ' With one category the kg heading is set too.
        DonVi.SelectedIndex = 1
        Assert.Equal("Khối lượng (Kg)", Thep.shtThongKeThep.Cells(3, 2).Text)
    End Sub
End Class
