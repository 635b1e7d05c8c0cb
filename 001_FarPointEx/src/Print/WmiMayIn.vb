Imports System.Drawing.Printing
Namespace Print
''' <summary>
''' Stands in for the WMI moniker GetObject("winmgmts://localhost") that cPrinterInfomation binds to (no WMI under
''' Mono): InstancesOf("win32_Printer") lists this machine's printers, read from CUPS (lpoptions -p NAME), with the
''' win32_Printer members the class reads.
''' </summary>
Friend Module WmiMayIn
    Friend Function GetObject(ByVal Moniker As String) As Object
        Return New DichVuWmi
    End Function

    Friend Class DichVuWmi
        Public Function InstancesOf(ByVal Lop As String) As Object
            Dim Ds As New List(Of Win32Printer)
            For Each Ten As String In PrinterSettings.InstalledPrinters
                Ds.Add(New Win32Printer(Ten))
            Next
            Return Ds
        End Function
    End Class

    Friend Class Win32Printer
        Public Name, PortName, DriverName As String, Comment As Object, PrinterStatus As Integer

        ''' <summary>CUPS printer-state 3 idle, 4 processing, 5 stopped give the WMI PrinterStatus 3, 4 and 6.</summary>
        Public Sub New(ByVal Ten As String)
            Name = Ten
            Dim ThuocTinh As New Dictionary(Of String, String)
            Dim Lenh As New ProcessStartInfo("lpoptions", "-p """ & Ten & """") With {.UseShellExecute = False, .RedirectStandardOutput = True, .RedirectStandardError = True}
            Using P As Process = Process.Start(Lenh)
                For Each M As Text.RegularExpressions.Match In Text.RegularExpressions.Regex.Matches(P.StandardOutput.ReadToEnd(), "([\w-]+)(?:=('[^']*'|\S*))?")
                    ThuocTinh(M.Groups(1).Value) = M.Groups(2).Value.Trim("'"c)
                Next
                P.WaitForExit()
            End Using
            PortName = If(ThuocTinh.ContainsKey("device-uri"), ThuocTinh("device-uri"), Nothing)
            DriverName = If(ThuocTinh.ContainsKey("printer-make-and-model"), ThuocTinh("printer-make-and-model"), Nothing)
            Comment = If(ThuocTinh.ContainsKey("printer-info") AndAlso ThuocTinh("printer-info") <> "", ThuocTinh("printer-info"), DBNull.Value)
            Select Case If(ThuocTinh.ContainsKey("printer-state"), ThuocTinh("printer-state"), "")
                Case "3" : PrinterStatus = 3
                Case "4" : PrinterStatus = 4
                Case "5" : PrinterStatus = 6
                Case Else : PrinterStatus = 2
            End Select
        End Sub
    End Class
End Module
End Namespace
