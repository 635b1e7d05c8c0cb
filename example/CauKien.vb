Imports CauKien

''' <summary>
''' 013_CauKien: Host CauKien APP — choose components from APP\CauKien\CauKien.mdb, fill their parameters and print the
''' explanation lines the work item receives; Host ListCauKien APP — the template list (add, edit, delete, F5), prints
''' the pick; Host ThemCauKien APP — a new template.
''' </summary>
Module CauKienJobs
    Sub CauKien(ByVal args As String())
        Dim Form As New FCauKien
        Form.DDFileCSDL = args(0) & "\CauKien\CauKien.mdb"
        Form.DDThuMucChuaAnh = args(0) & "\CauKien\Img"
        Console.WriteLine("DialogResult: " & Form.ShowDialog().ToString())
        For i As Integer = 0 To Form.CongTac.TongDienGiai
            Console.WriteLine("DienGiai " & i & ": " & Form.CongTac.DienGiais(i).DienGiai)
        Next
    End Sub

    Sub ListCauKien(ByVal args As String())
        Dim Form As New FListCauKien
        Form.DDFileCSDL = args(0) & "\CauKien\CauKien.mdb"
        Form.DDThuMucChuaAnh = args(0) & "\CauKien\Img"
        Console.WriteLine("DialogResult: " & Form.ShowDialog().ToString())
        Console.WriteLine("Ten: " & Form.Ten & " | ThamSo: " & Form.ThamSo & " | Anh: " & Form.Anh)
        Console.WriteLine("DienGiai: " & Form.DienGiai)
        Form.Destructer()
    End Sub

    Sub ThemCauKien(ByVal args As String())
        Dim Form As New FThemCauKien
        Form.DDFileCSDL = args(0) & "\CauKien\CauKien.mdb"
        Form.DDThuMucChuaAnh = args(0) & "\CauKien\Img"
        Console.WriteLine("DialogResult: " & Form.ShowDialog().ToString())
    End Sub
End Module
