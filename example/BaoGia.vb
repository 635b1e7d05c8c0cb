Imports BaoGia

''' <summary>
''' 003_BaoGia: Host BaoGia APPFOLDER — a host main window, then the quote form (frmBaoGia.HienThi), which downloads the
''' quote database into APPFOLDER\Templates\BaoGia.vtu; prints the return code and the item chosen with "Chọn".
''' </summary>
Module BaoGiaJobs
    Sub BaoGia(ByVal args As String())
        Dim Host As New Form With {.Text = "Dự toán - Công trình", .StartPosition = FormStartPosition.Manual,
                                   .Location = New Drawing.Point(0, 0), .Size = New Drawing.Size(560, 120)}
        Host.Show()
        Dim BaoGia As New frmBaoGia
        BaoGia.DuongDan = args(0)
        BaoGia.FormChu = Host
        Console.WriteLine("HienThi: " & BaoGia.HienThi())
        Console.WriteLine("Tag: " & BaoGia.Tag)
        With BaoGia.VatTuChon
            Console.WriteLine("VatTuChon: " & .MaSo & " | " & .Ten & " | " & .DonVi & " | " & .DonGia)
        End With
        BaoGia.Destructor()
        Host.Close()
    End Sub
End Module
