Imports FarPoint.Win.Spread
Imports TimCongTac

''' <summary>
''' 006_TimCongTac: Host TimCongTac | Host LocDuLieu — a host window whose grid grdCT holds a dozen tasks (STT, code,
''' name, unit, quantity), with the find-and-replace or the column-filter dialog over it; prints what the job reports.
''' </summary>
Module TimCongTacJobs
    Private ReadOnly CongTac As String(,) = {
        {"AB.11213", "Đào móng băng, đất cấp II", "m3", "45.6"},
        {"AF.11111", "Bê tông lót móng", "m3", "3.2"},
        {"AF.61120", "Cốt thép móng", "tấn", "1.25"},
        {"AF.81111", "Ván khuôn móng", "100m2", "0.36"},
        {"AE.22110", "Xây tường gạch", "m3", "18.4"},
        {"AK.21120", "Trát tường trong", "m2", "120"},
        {"AK.84114", "Sơn tường", "m2", "240"},
        {"AH.11112", "Lắp cửa đi", "m2", "12.6"},
        {"AK.51250", "Lát nền gạch", "m2", "86"},
        {"AB.13111", "Đắp đất nền", "100m3", "0.3"},
        {"AI.11121", "Lắp dựng xà gồ thép", "tấn", "0.85"},
        {"AK.12220", "Lợp mái tôn", "m2", "95"}}

    ''' <summary>The host's window with its grid grdCT: STT (locked), Mã hiệu, Tên công tác, Đơn vị, Khối lượng.</summary>
    Private Function CuaSoChu(ByRef grdCT As FpSpread) As Form
        Dim Sheet As New SheetView
        grdCT = New FpSpread With {.Dock = DockStyle.Fill}
        grdCT.Sheets.AddRange(New SheetView() {Sheet})
        Sheet.ColumnCount = 5
        Sheet.RowCount = 15
        Dim Nhan As String() = {"STT", "Mã hiệu", "Tên công tác", "Đơn vị", "Khối lượng"}
        Dim Rong As Integer() = {40, 80, 220, 60, 80}
        For Cot As Integer = 0 To 4
            Sheet.ColumnHeader.Cells(0, Cot).Text = Nhan(Cot)
            Sheet.Columns(Cot).Width = Rong(Cot)
        Next
        For Dong As Integer = 0 To 11
            Sheet.Cells(Dong, 0).Value = Dong + 1
            For Cot As Integer = 0 To 3
                Sheet.Cells(Dong, Cot + 1).Value = CongTac(Dong, Cot)
            Next
        Next
        Sheet.Columns(0).Locked = True
        Dim Host As New Form With {.Text = "Dự toán - Công trình", .StartPosition = FormStartPosition.Manual,
                                   .Location = New Drawing.Point(0, 0), .Size = New Drawing.Size(560, 420)}
        Host.Controls.Add(grdCT)
        Host.Show()
        Return Host
    End Function

    Private Function DongHien(ByVal Sheet As SheetView) As String
        DongHien = ""
        For Dong As Integer = 0 To Sheet.RowCount - 1
            If Sheet.Rows(Dong).Visible AndAlso Sheet.Cells(Dong, 0).Text <> "" Then DongHien &= " " & Sheet.Cells(Dong, 0).Text
        Next
    End Function

    ''' <summary>Find and replace over grdCT; the search box starts with the active cell's text (the unit m3).</summary>
    Sub TimCongTac(ByVal args As String())
        Dim grdCT As FpSpread = Nothing
        Dim Host As Form = CuaSoChu(grdCT)
        grdCT.ActiveSheet.SetActiveCell(0, 3)
        Dim Tim As New frmTimCongTac
        Tim.grdCT = grdCT
        Tim.CotSTT = 0
        AddHandler Tim.VuaThayThe, Sub(ByRef Sheet As SheetView, ByRef Cell As Cell) Console.WriteLine(
            "VuaThayThe: row " & Sheet.ActiveRowIndex & ", column " & Sheet.ActiveColumnIndex & " = " & Cell.Text)
        Tim.TimCongTac(True)
        Console.WriteLine("Active cell: row " & grdCT.ActiveSheet.ActiveRowIndex & ", column " & grdCT.ActiveSheet.ActiveColumnIndex)
        Console.WriteLine("ThayDoi: " & Tim.ThayDoi & ", TongDongThayDoi: " & Tim.TongDongThayDoi)
        If Tim.DongThayDoi IsNot Nothing Then Console.WriteLine("DongThayDoi: " & String.Join(" ", Tim.DongThayDoi))
        Tim.Destructor()
        Host.Close()
    End Sub

    ''' <summary>Filters the active column (Tên công tác) of grdCT; prints CoLocDuLieu and the rows left visible.</summary>
    Sub LocDuLieu(ByVal args As String())
        Dim grdCT As FpSpread = Nothing
        Dim Host As Form = CuaSoChu(grdCT)
        grdCT.ActiveSheet.SetActiveCell(0, 2)
        Dim Loc As New frmLocDuLieu
        Loc.grdCT = grdCT
        Loc.HienThi()
        Console.WriteLine("CoLocDuLieu: " & Loc.CoLocDuLieu)
        Console.WriteLine("Visible rows (STT):" & DongHien(grdCT.ActiveSheet))
        Loc.Destructor()
        Host.Close()
    End Sub
End Module
