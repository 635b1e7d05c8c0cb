Imports FarPoint.Win.Spread
Imports FarPointEx.Print

Public Class FarPointExTests
    ''' <summary>Runs Job and waits for the PDF files the CUPS PDF queue writes (in ~/PDF; other print jobs of this machine may
    ''' add theirs).</summary>
    Private Shared Function PdfMoi(ByVal Job As Action) As String()
        Dim ThuMuc As String = IO.Path.Combine(Environment.GetEnvironmentVariable("HOME"), "PDF")
        Dim Cu As String() = If(IO.Directory.Exists(ThuMuc), IO.Directory.GetFiles(ThuMuc), {})
        Job()
        For i As Integer = 1 To 100
            If IO.Directory.Exists(ThuMuc) AndAlso IO.Directory.GetFiles(ThuMuc).Except(Cu).Any() AndAlso HangDoiTrong() Then Threading.Thread.Sleep(500) : Exit For
            Threading.Thread.Sleep(200)
        Next
        Return If(IO.Directory.Exists(ThuMuc), IO.Directory.GetFiles(ThuMuc).Except(Cu).ToArray(), {})
    End Function

    ''' <summary>True when CUPS holds no unfinished job, so the queue reads idle again.</summary>
    Private Shared Function HangDoiTrong() As Boolean
        Dim P As Process = Process.Start(New ProcessStartInfo("lpstat", "-o") With {.UseShellExecute = False, .RedirectStandardOutput = True})
        Dim Ra As String = P.StandardOutput.ReadToEnd()
        P.WaitForExit()
        Return Ra.Trim() = ""
    End Function

    ''' <summary>How each page of a PDF from the queue places its page picture (the matrix "a b c d e f" of ghostscript's
    ''' "q a b c d e f cm /Rn Do" in the page's Flate content stream): upright when b and c are 0.</summary>
    Private Shared Function AnhTrang(ByVal Tep As String) As Double()()
        Dim Latin1 As Text.Encoding = Text.Encoding.GetEncoding(28591)
        Dim Noi As String = Latin1.GetString(IO.File.ReadAllBytes(Tep))
        Dim Kq As New List(Of Double())
        For Each M As Text.RegularExpressions.Match In Text.RegularExpressions.Regex.Matches(Noi, "/FlateDecode>>\s*stream\r?\n")
            Dim Dau As Integer = M.Index + M.Length + 2
            Dim Nen As New IO.MemoryStream(Latin1.GetBytes(Noi.Substring(Dau, Noi.IndexOf("endstream", Dau) - Dau)))
            Using Doc As New IO.StreamReader(New IO.Compression.DeflateStream(Nen, IO.Compression.CompressionMode.Decompress), Latin1)
                Try
                    For Each A As Text.RegularExpressions.Match In Text.RegularExpressions.Regex.Matches(Doc.ReadToEnd(), "q ([-\d. ]+) cm\s*/\w+ Do")
                        Kq.Add(A.Groups(1).Value.Split(" "c).Select(Function(x) Double.Parse(x, Globalization.CultureInfo.InvariantCulture)).ToArray())
                    Next
                Catch ex As IO.InvalidDataException
                End Try
            End Using
        Next
        Return Kq.ToArray()
    End Function

    Private Shared Function O(ByVal F As Form, ByVal Ten As String) As Object
        Return F.Controls.Find(Ten, True)(0)
    End Function

    ''' <summary>Shows F modally through Hien; once it is up, runs Steps on it; rethrows what Steps threw.</summary>
    Private Shared Sub KhiHien(ByVal F As Form, ByVal Steps As Action, ByVal Hien As Action)
        Dim Loi As Exception = Nothing
        AddHandler F.Shown, Sub() F.BeginInvoke(Sub()
                                                    Try
                                                        Steps()
                                                    Catch ex As Exception
                                                        Loi = ex
                                                        F.Close()
                                                    End Try
                                                End Sub)
        Hien()
        If Loi IsNot Nothing Then Runtime.ExceptionServices.ExceptionDispatchInfo.Capture(Loi).Throw()
    End Sub

    ''' <summary>The example's job: cPrint sets the page-number footer and Print sends the two pages to the printer.</summary>
    <Fact>
    Sub Print_SendsTheSheetToThePrinter()
        Dim Grid As FpSpread = Nothing
        Dim Host As Form = FarPointExJobs.CuaSoBangTinh(Grid)
        Dim In_ As New cPrint(Grid)
        Assert.Equal("/c/p/fn""CD Tahoma""/fz""10""", Grid.ActiveSheet.PrintInfo.Footer)
        Assert.Equal(2, Grid.GetPrintPageCount(0))
        Assert.NotEmpty(PdfMoi(AddressOf In_.Print))
        Host.Close()
    End Sub

    ''' <summary>Page setup: the boxes show PrintInfo (no repeat rows as the whole sheet, to its last row); Accept
    ''' writes orientation, fit to one page, the print area (two-letter columns too), repeat rows and the grid flag back.</summary>
    <Fact>
    Sub PageSetup_ShowsAndWritesPrintInfo()
        Dim Grid As FpSpread = Nothing
        Dim Host As Form = FarPointExJobs.CuaSoBangTinh(Grid)
        Dim F As New fPageSetup With {.FpSpread = Grid}
        KhiHien(F, Sub()
                       Assert.Equal("$A$1:$G$64", O(F, "TxtRRows").Text)
                       Assert.True(O(F, "RdoChiemTyLe").Checked)
                       O(F, "RdoNgang").Checked = True
                       O(F, "RadioButton4").Checked = True
                       Grid.ActiveSheet.ColumnCount = 30
                       O(F, "TxtVungIn").Text = "$AB$2:$AC$40"
                       O(F, "TxtRRows").Text = "$A$1:$G$1"
                       O(F, "ChkDuongLuoi").Checked = False
                       O(F, "BtnDongY").PerformClick()
                   End Sub, Sub() F.ShowDialog())
        With Grid.ActiveSheet.PrintInfo
            Assert.Equal({PrintOrientation.Landscape, PrintType.CellRange}, {CObj(.Orientation), .PrintType})
            Assert.Equal({1, 39, 27, 28, 0, 0}, {.RowStart, .RowEnd, .ColStart, .ColEnd, .RepeatRowStart, .RepeatRowEnd})
            Assert.True(.UseSmartPrint)
            Assert.False(.ShowGrid)
        End With
        Assert.Equal(1, Grid.GetPrintPageCount(0))
        Host.Close()
    End Sub

    ''' <summary>Preview keeps none of the dialog's changes; Print keeps them and prints: landscape, both pages upright.</summary>
    <Fact>
    Sub PageSetup_PreviewRestoresPrintInfo_PrintKeepsIt()
        Dim Grid As FpSpread = Nothing
        Dim Host As Form = FarPointExJobs.CuaSoBangTinh(Grid)
        Dim F As New fPageSetup With {.FpSpread = Grid}
        Dim Pdf As String() = PdfMoi(Sub() KhiHien(F, Sub()
                                                          O(F, "RdoNgang").Checked = True
                                                          Dim Dong As New Timer With {.Interval = 200, .Enabled = True}
                                                          AddHandler Dong.Tick, Sub()
                                                                                    For Each P In Application.OpenForms.OfType(Of PrintPreviewDialog).ToArray() : P.Close() : Next
                                                                                End Sub
                                                          O(F, "BtnXemTruoc1").PerformClick()
                                                          Dong.Dispose()
                                                          Assert.Equal(PrintOrientation.Auto, Grid.ActiveSheet.PrintInfo.Orientation)
                                                          O(F, "BtnIn1").PerformClick()
                                                      End Sub, Sub() F.ShowDialog()))
        Assert.Equal(PrintOrientation.Landscape, Grid.ActiveSheet.PrintInfo.Orientation)
        ' Other print jobs of this machine may add their files.
        Assert.Contains(Pdf, Function(Tep) AnhTrang(Tep).Length = 2 AndAlso AnhTrang(Tep).All(Function(a) a(1) = 0 AndAlso a(2) = 0 AndAlso a(0) > a(3)))
        Host.Close()
    End Sub

    ''' <summary>The print-area picker: BtnR opens it, a cell picked on the grid gives its whole row, its button brings
    ''' the dialog back with the row in "Rows to repeat"; Accept writes it.</summary>
    <Fact>
    Sub VungIn_PicksRepeatRowsFromTheGrid()
        Dim Grid As FpSpread = Nothing
        Dim Host As Form = FarPointExJobs.CuaSoBangTinh(Grid)
        Dim F As New fPageSetup With {.FpSpread = Grid, .Owner = Host}
        Dim Buoc As Integer = 0, DongLap As String = Nothing
        Dim Cho As New Timer With {.Interval = 100}
        AddHandler Cho.Tick, Sub()
                                 Dim V As fVungIn = Application.OpenForms.OfType(Of fVungIn).FirstOrDefault(Function(x) x.Visible)
                                 If Buoc = 0 AndAlso F.Visible Then
                                     Buoc = 1 : O(F, "TabControl1").SelectedIndex = 3
                                     O(F, "BtnR").PerformClick()
                                 ElseIf Buoc = 1 AndAlso V IsNot Nothing Then
                                     Buoc = 2
                                     Grid.ActiveSheet.SetActiveCell(2, 4)
                                     Grid.GetType().GetMethod("OnMouseUp", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(Grid, {New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0)})
                                     V.BeginInvoke(Sub() O(V, "BtnChon").PerformClick())
                                 ElseIf Buoc = 2 AndAlso F.Visible Then
                                     Buoc = 3 : DongLap = O(F, "TxtRRows").Text
                                     O(F, "BtnDongY").PerformClick()
                                 End If
                             End Sub
        Cho.Start()
        F.ShowDialog()
        Do While Buoc < 3 OrElse F.Visible
            Application.DoEvents()
        Loop
        Cho.Dispose()
        Assert.Equal("$A$3:$G$3", DongLap)
        Assert.Equal({2, 2}, {Grid.ActiveSheet.PrintInfo.RepeatRowStart, Grid.ActiveSheet.PrintInfo.RepeatRowEnd})
        Host.Close()
    End Sub

    ''' <summary>The header editor: the codes split into the three boxes (/p as the page placeholder); Accept writes
    ''' the boxes that hold text back, the total page count as a number. A /n is a line break in its box and is written
    ''' back as /n, a slash as //; a header ending in "/" still loads.</summary>
    <Fact>
    Sub ChiTietTieuDe_SplitsCodes_WritesPageNumberAndCount()
        Dim Grid As FpSpread = Nothing
        Dim Host As Form = FarPointExJobs.CuaSoBangTinh(Grid)
        Grid.ActiveSheet.PrintInfo.Header = "/l/fn""Arial""/fz""12""Trái/c/p/r/fn""Arial""/fz""8""Phải"
        Dim F As New fChiTietTieuDe(True) With {.FpSpread = Grid, .LaTieuDeTren = True}
        KhiHien(F, Sub()
                       Assert.Equal({"Trái", "&[SoTrang]", "Phải"}, {O(F, "RtxtLeft").Text, O(F, "RtxtCenter").Text, O(F, "RtxtRight").Text})
                       Assert.Equal(12, CInt(O(F, "RtxtLeft").Font.Size))
                       O(F, "RtxtLeft").Text = "Trang "
                       O(F, "RtxtLeft").SelectionStart = 6
                       O(F, "RtxtRight").Text = ""
                       O(F, "Button5").PerformClick()
                       O(F, "Button1").PerformClick()
                   End Sub, Sub() F.ShowDialog())
        Dim TieuDe As String = Grid.ActiveSheet.PrintInfo.Header
        Assert.Matches("^/l/fn""[^""]+""/fz""12""Trang 2/c/fn""[^""]+""/fz""\d+""/p$", TieuDe)
        Grid.ActiveSheet.PrintInfo.Header = "/lTrái/nHai 1//2/"
        F = New fChiTietTieuDe(True) With {.FpSpread = Grid, .LaTieuDeTren = True}
        KhiHien(F, Sub()
                       Assert.Equal("Trái" & vbLf & "Hai 1/2", O(F, "RtxtLeft").Text)
                       O(F, "Button1").PerformClick()
                   End Sub, Sub() F.ShowDialog())
        Assert.EndsWith("Trái/nHai 1//2", Grid.ActiveSheet.PrintInfo.Header)
        Host.Close()
    End Sub

    ''' <summary>The print dialog shows what cPrinterInfomation reads of the chosen printer and prints on it.</summary>
    <Fact>
    Sub PrintDialog_ShowsPrinterInformation_Prints()
        Dim Grid As FpSpread = Nothing
        Dim Host As Form = FarPointExJobs.CuaSoBangTinh(Grid)
        Dim In_ As New cPrint(Grid)
        Dim ThongTin As String = Nothing
        Dim Cho As New Timer With {.Interval = 100}
        AddHandler Cho.Tick, Sub()
                                 Dim F As fPrintDialog = Application.OpenForms.OfType(Of fPrintDialog).FirstOrDefault(Function(x) x.Visible)
                                 If F Is Nothing Then Return
                                 Cho.Stop()
                                 O(F, "CboMayIn").SelectedItem = "PDF"
                                 ThongTin = O(F, "LblThongTin").Text
                                 O(F, "BtnIn").PerformClick()
                             End Sub
        Cho.Start()
        Dim Pdf As String() = PdfMoi(AddressOf In_.ShowPrintDialog)
        Cho.Dispose()
        Assert.StartsWith("Trạng thái: Rảnh rỗi" & vbCrLf & "Loại: Generic CUPS-PDF", ThongTin)
        Assert.Equal("PDF", Grid.ActiveSheet.PrintInfo.Printer)
        Assert.NotEmpty(Pdf)
        Host.Close()
    End Sub

    ''' <summary>The printer lookup answers from this machine's printers: the CUPS PDF queue, idle; an unknown name gives nothing.</summary>
    <Fact>
    Sub PrinterInformation_ReadsThisMachinesPrinter()
        Dim May As cPrinterInfomation.MayIn = New cPrinterInfomation().GetPrinterInformation("pdf")
        Assert.Equal({"PDF", "Rảnh rỗi", "cups-pdf:/"}, {May.Ten, May.TrangThai, May.Cong})
        Assert.Contains("CUPS-PDF", May.Type)
        Assert.Null(New cPrinterInfomation().GetPrinterInformation("KhongCo").Ten)
    End Sub
End Class
