' Entry point of a command-line exporter: passes the text file, Excel file and save flags from the
' arguments to cXuatExcel and keeps its result in KQ.
Option Strict Off
Option Explicit On
Imports System.IO
Imports FarPoint.Excel
Imports FarPoint.Win.Spread
Module mdlXuatExcel
    Friend KQ As Integer

    <STAThread()> _
    Public Sub Main()

        Dim Lh_args As String() = System.Environment.GetCommandLineArgs()
        Dim oXuatExcel As cXuatExcel

        ' Index 0 is the program path, so three further arguments are required.
        If Not Lh_args Is Nothing AndAlso Lh_args.Length > 3 Then
            oXuatExcel = New cXuatExcel()
            With oXuatExcel
                .TenTepTXT = Lh_args(1)
                .TenTepXLS = Lh_args(2)
                .Flag = CInt(Lh_args(3))
                If Not .TenTepTXT = String.Empty AndAlso File.Exists(.TenTepTXT) Then
                    KQ = .XuatSangExcel()
                End If
            End With
        End If

        Lh_args = Nothing
        oXuatExcel = Nothing
        End

    End Sub

End Module
