Imports BrivaLia

''' <summary>
''' 015_BrivaLia: Host ThongKeThep FOLDER [Kg] — steel by diameter of the sample project (DuAnMau), in tonnes
''' or kg; FOLDER holds DKThep.bin (made when missing). The unit box above the workbook rebuilds the table.
''' </summary>
Module BrivaLiaJobs
    Sub ThongKeThep(ByVal args As String())
        Dim CongTrinh = DuAnMau.TaoCongTrinh()
        Dim Spread = DuAnMau.TaoBangTinh(CongTrinh, "Thống kê thép")
        Dim DonVi As New ComboBox With {.DropDownStyle = ComboBoxStyle.DropDownList}
        DonVi.Items.AddRange({"Tấn", "Kg"})
        DonVi.SelectedIndex = If(args.Length > 1 AndAlso args(1) = "Kg", 1, 0)
        Dim Job As New cThongKeThep With {.shtThongKeThep = Spread.Sheets(1), .CongTrinh = CongTrinh, .DuongDan = args(0), .TenCongTrinh = DuAnMau.TenCongTrinh}
        Job.cmbDonVi = DonVi
        Job.TieuDeBanDau()
        Console.WriteLine("ThongKeThep (True = error): " & Job.ThongKeThep())
        G8LenCaoJobs.InBang(Spread.Sheets(1), Job.DongKTHMuc(CongTrinh.TongHangMuc), 4)
        DuAnMau.HienThi(Spread, "Host ThongKeThep", DonVi)
    End Sub
End Module
