Imports FarPoint.Win.Spread
Imports FarPointEx.Print

''' <summary>
''' 001_FarPointEx: Host InTrang | ThietLapTrang | TieuDe [Duoi] | HopThoaiIn | MayIn NAME — a host window whose grid
''' holds a 60-task estimate; prints it, opens the page-setup dialog, the header/footer editor or the print dialog over
''' it and prints the sheet's PrintInfo afterwards; MayIn prints what cPrinterInfomation reports of a printer.
''' </summary>
Module FarPointExJobs
    ''' <summary>
    ''' Builds a fresh grid and window on every call and returns both, the grid through the ByRef
    ''' argument. Row 0 holds the column titles and rows 1 to 60 hold the tasks, so rows 61 to 63 of
    ''' the 64 stay empty. For example, row 1 gets code AF.11111, quantity 1.5 and price 101000, so
    ''' its amount is 1.5 × 101000 = 151500.
    ''' </summary>
    Function CuaSoBangTinh(ByRef Grid As FpSpread) As Form
        Grid = New FpSpread With {.Dock = DockStyle.Fill}
        Dim Sheet As New SheetView With {.SheetName = "Dự toán", .RowCount = 64, .ColumnCount = 7}
        Grid.Sheets.Add(Sheet)
        Dim Nhan As String() = {"STT", "Mã hiệu", "Tên công tác", "Đơn vị", "Khối lượng", "Đơn giá", "Thành tiền"}
        Dim Rong As Integer() = {40, 80, 260, 60, 80, 90, 110}
        For Cot As Integer = 0 To 6
            Sheet.Cells(0, Cot).Text = Nhan(Cot)
            Sheet.Columns(Cot).Width = Rong(Cot)
        Next
        For Dong As Integer = 1 To 60
            Sheet.Cells(Dong, 0).Value = Dong
            Sheet.Cells(Dong, 1).Text = "AF." & (11110 + Dong)
            Sheet.Cells(Dong, 2).Text = "Công tác số " & Dong
            Sheet.Cells(Dong, 3).Text = "m3"
            Sheet.Cells(Dong, 4).Value = Dong * 1.5
            Sheet.Cells(Dong, 5).Value = 100000 + Dong * 1000
            ' Cell indices start at 0 but A1 references start at 1, so row Dong is referenced as
            ' Dong + 1. Row 60, for example, gets "E61*F61".
            Sheet.Cells(Dong, 6).Formula = "E" & (Dong + 1) & "*F" & (Dong + 1)
        Next
        Dim Host As New Form With {.Text = "Dự toán - Công trình", .StartPosition = FormStartPosition.Manual,
                                   .Location = New Drawing.Point(0, 0), .Size = New Drawing.Size(800, 560)}
        Host.Controls.Add(Grid)
        ' The window is shown modeless, so this returns while it is still open and the caller must
        ' close it, as InAn and LinkExcel do.
        Host.Show()
        Return Host
    End Function

    ''' <summary>
    ''' Runs after the job, so it prints the PrintInfo as the dialog left it, followed by the page
    ''' count of the active sheet.
    ''' </summary>
    Private Sub InPrintInfo(ByVal Grid As FpSpread)
        With Grid.ActiveSheet.PrintInfo
            Console.WriteLine("Orientation " & .Orientation.ToString & ", margins " & .Margin.Left & "/" & .Margin.Top & "/" & .Margin.Right & "/" & .Margin.Bottom &
                              ", zoom " & .ZoomFactor & ", fit " & .UseSmartPrint & " " & .SmartPrintPagesWide & "x" & .SmartPrintPagesTall & ", order " & .PageOrder.ToString)
            Console.WriteLine("Area rows " & .RowStart & "-" & .RowEnd & ", columns " & .ColStart & "-" & .ColEnd & ", repeat rows " & .RepeatRowStart & "-" & .RepeatRowEnd &
                              ", repeat columns " & .RepeatColStart & "-" & .RepeatColEnd & ", grid " & .ShowGrid & ", headers " & .ShowRowHeaders & "/" & .ShowColumnHeaders)
            Console.WriteLine("Header: " & .Header)
            Console.WriteLine("Footer: " & .Footer)
        End With
        Console.WriteLine("Pages: " & Grid.GetPrintPageCount(Grid.ActiveSheetIndex))
    End Sub

    ''' <summary>Waits while the page-setup dialog or the print-area picker it opens is still up.</summary>
    Private Sub ChoDong()
        ' Lets ThietLapTrang wait until no visible fVungIn or fPageSetup is left. DoEvents keeps
        ' pumping messages so those forms still respond. The 20 ms sleep keeps the loop from
        ' spinning.
        Do While Application.OpenForms.Cast(Of Form).Any(Function(F) F.Visible AndAlso (TypeOf F Is fVungIn OrElse TypeOf F Is fPageSetup))
            Application.DoEvents()
            Threading.Thread.Sleep(20)
        Loop
    End Sub

    ''' <summary>
    ''' An unknown job name runs no case and still prints the PrintInfo and closes the window.
    ''' </summary>
    Sub InAn(ByVal Job As String, ByVal args As String())
        Dim Grid As FpSpread = Nothing
        Dim Host As Form = CuaSoBangTinh(Grid)
        Dim In_ As New cPrint(Grid) With {.Owner = Host}
        Select Case Job
            Case "InTrang" : In_.Print()
            Case "ThietLapTrang" : In_.ShowPrintSetup() : ChoDong()
            Case "HopThoaiIn" : In_.ShowPrintDialog()
            Case "TieuDe"
                ' With no further argument this edits the header (LaTieuDeTren is True). Any
                ' argument, such as Duoi, edits the footer.
                Dim F As New fChiTietTieuDe(True) With {.FpSpread = Grid, .LaTieuDeTren = args.Length = 0}
                F.ShowDialog()
        End Select
        ' Reached after every case, so each job reports the sheet's print settings before the
        ' window closes.
        InPrintInfo(Grid)
        Host.Close()
    End Sub

    Sub MayIn(ByVal args As String())
        ' args(0) is the printer name passed to GetPrinterInformation. The returned record's
        ' fields are printed as they come.
        Dim May As cPrinterInfomation.MayIn = New cPrinterInfomation().GetPrinterInformation(args(0))
        Console.WriteLine("Ten: " & May.Ten & ", TrangThai: " & May.TrangThai & ", Cong: " & May.Cong & ", Type: " & May.Type & ", Comment: " & May.Comment)
    End Sub
End Module
