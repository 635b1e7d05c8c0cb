' Converts between range strings such as $A$1:$C$5 and zero-based row and column bounds on the
' active sheet of an FpSpread, and wraps printing of that sheet. cCommon parses a range by
' splitting on the colon, matching the letters against column labels and reading the digits as
' one-based rows. StringVung builds the reverse string, where -1 stands for a whole dimension.
' cPrint holds the spread and owner form, sets a page footer when constructed, and hands the
' spread to the print or page setup forms. cPrinterInfomation looks up a printer by name through
' WMI on the local machine.
Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.Model
Imports FarPoint.Win.Spread.CellType
Imports System.Text.RegularExpressions

Namespace Print
Friend Class cCommon
    ''' <summary>
    ''' Bounds are inclusive and zero-based; any field left unset stays 0.
    ''' </summary>
    Public Structure Vung
        Dim RowStart, RowEnd, ColumnStart, ColumnEnd As Integer
    End Structure

    Public Shared Function PhanTichString(ByVal Str As String, ByVal Fp As FpSpread) As Vung
        Dim VungToaDo As Vung
        ' For empty input, three fields are set to -1 while ColumnEnd keeps its default of 0.
        If Str = String.Empty Then VungToaDo.RowStart = -1 : VungToaDo.RowEnd = -1 : VungToaDo.ColumnStart = -1 : Return VungToaDo
        ' Each end is a dollar sign, letters and 1 to 8 digits, as in $A$1, $A$1:$C$5 or $A$1:$AB$5.
        ' Lowercase letters also match and are upper-cased before they are compared with the
        ' column labels.
        Dim Pt As String = "^(\" & Chr(36) & "([a-zA-Z]+)\" & Chr(36) & "([0-9]{1,8}))|(\" & Chr(36) & "([a-zA-Z]+)\" & Chr(36) & "([0-9]{1,8}):\" & Chr(36) & "([a-zA-Z]+)\" & Chr(36) & "([0-9]{1,8}))$"
        Dim R As New Regex(Pt)
        Dim i, c, Dong1, Dong2 As Integer
        ' Input that does not match leaves all four fields at 0.
        If R.IsMatch(Str) = True Then
            Dim strnew = Str
            Dim strstring() As String = strnew.Split(":")
            If strstring.Length <= 1 Then
                Dim str1 = strstring(0)
                For i = 0 To Fp.ActiveSheet.ColumnCount - 1
                    ' The column is the index whose label equals the upper-cased letters. If no
                    ' label matches, both column fields stay 0. Example: with labels A, B, C,
                    ' "$B$3" gives column 1 and row 2.
                    If Fp.ActiveSheet.Columns(i).Label = UCase(GetString(str1)) Then VungToaDo.ColumnEnd = i : VungToaDo.ColumnStart = i : Exit For
                Next
                ' Converts the one-based row in the string to a zero-based row index.
                Dong2 = CInt(GetNumber(str1)) - 1
                VungToaDo.RowStart = Dong2
                VungToaDo.RowEnd = Dong2
            Else
                ' Start bounds come from the left part and end bounds from the right. They are not
                ' reordered, so "$C$5:$A$1" gives a start after the end.
                Dim str1 = strstring(0), str2 = strstring(1)
                For i = 0 To Fp.ActiveSheet.ColumnCount - 1
                    If Fp.ActiveSheet.Columns(i).Label = UCase(GetString(str1)) Then VungToaDo.ColumnStart = i : Exit For
                Next
                Dong1 = CInt(GetNumber(str1)) - 1
                VungToaDo.RowStart = Dong1
                For i = 0 To Fp.ActiveSheet.ColumnCount - 1
                    Dim dsf = GetString(str2)
                    If Fp.ActiveSheet.Columns(i).Label = UCase(dsf) Then VungToaDo.ColumnEnd = i : Exit For
                Next
                Dong2 = CInt(GetNumber(str2)) - 1
                VungToaDo.RowEnd = Dong2
            End If
        End If
        Return VungToaDo
    End Function
    Public Shared Function GetString(ByVal str As String) As String
        Dim OutString As String = String.Empty, i As UInteger
        ' Keeps every character that is neither a digit nor "$", so "$AB$12" gives "AB".
        For i = 0 To str.Length - 1
            If IsNumeric(str.Chars(i)) = False And str.Chars(i) <> "$" Then OutString = OutString & str.Chars(i).ToString
        Next
        Return OutString
    End Function
    ''' <summary>
    ''' Joins every digit in order, so "$AB$12" gives 12; a string with no digits gives 0.
    ''' </summary>
    Public Shared Function GetNumber(ByVal str As String) As UInteger
        Dim OutString As String = String.Empty, i As UInteger
        For i = 0 To str.Length - 1
            If IsNumeric(str.Chars(i)) = True Then OutString = OutString & str.Chars(i).ToString
        Next
        If OutString = String.Empty Then Return 0
        Return CInt(OutString)
    End Function
    ''' <summary>
    ''' Row and Column are zero-based starts with counts; -1 means the whole dimension. Example: Row
    ''' 2, RowCount 3, Column 1, ColumCount 2 with labels A, B, C gives "$B$3:$C$5". Whole-dimension
    ''' cases write "A" and "1" literally as the start.
    ''' </summary>
    Public Shared Function StringVung(ByVal Row As Integer, ByVal RowCount As Integer, ByVal Column As Integer, ByVal ColumCount As Integer, ByVal Fp As FpSpread) As String
        Dim StrVung As String = String.Empty
        If Row = -1 And Column = -1 Then
            StrVung = "$A$1:$" & Fp.ActiveSheet.Columns(Fp.ActiveSheet.ColumnCount - 1).Label & "$" & Fp.ActiveSheet.RowCount
        ElseIf Row = -1 Then
            StrVung = "$" & Fp.ActiveSheet.Columns(Column).Label & "$1:$" & Fp.ActiveSheet.Columns(Column + ColumCount - 1).Label & "$" & Fp.ActiveSheet.RowCount
        ElseIf Column = -1 Then
            StrVung = "$A$" & Row + 1 & ":$" & Fp.ActiveSheet.Columns(Fp.ActiveSheet.ColumnCount - 1).Label & "$" & Row + RowCount
        Else
            ' A single cell is written without a colon, so PhanTichString takes its one-part
            ' branch.
            If ColumCount = 1 And RowCount = 1 Then
                StrVung = "$" & Fp.ActiveSheet.Columns(Column).Label & "$" & Row + 1
            Else
                StrVung = "$" & Fp.ActiveSheet.Columns(Column).Label & "$" & Row + 1 & ":$" & Fp.ActiveSheet.Columns(Column + ColumCount - 1).Label & "$" & Row + RowCount
            End If
        End If
        Return StrVung
    End Function
End Class

Public Class cPrint

#Region "Proper"

    Private Fp As FpSpread
    Private _Owner As Form
    Public Property FpSpread() As FpSpread
        Get
            Return Fp
        End Get
        Set(ByVal value As FpSpread)
            Fp = value
        End Set
    End Property
    Public Property Owner() As Form
        Get
            Return _Owner
        End Get
        Set(ByVal value As Form)
            _Owner = value
        End Set
    End Property

#End Region

#Region "Method"

    ''' <summary>
    ''' The owner form is not passed to the print dialog, unlike the page setup form.
    ''' </summary>
    Public Sub ShowPrintDialog()
        Dim frmPrintDialog As New fPrintDialog
        frmPrintDialog.FpSpread = Fp
        frmPrintDialog.ShowDialog()
        frmPrintDialog = Nothing
    End Sub
    Public Sub ShowPrintSetup()
        Dim fPageSetup As New fPageSetup
        fPageSetup.FpSpread = Fp
        fPageSetup.Owner = _Owner
        fPageSetup.ShowDialog()
        fPageSetup = Nothing
    End Sub
    Public Sub Print()
        ' Turning preview off makes PrintSheet print the active sheet directly instead of showing
        ' a preview.
        Fp.ActiveSheet.PrintInfo.Preview = False
        Fp.PrintSheet(Fp.ActiveSheetIndex)
    End Sub

#End Region

#Region "Contructor"

    Public Sub New(ByVal FpSpread As FpSpread)
        Fp = FpSpread
        ' Uses Spread footer codes: /c centers, /p inserts the page number, /fn sets the font name
        ' and /fz the font size. This runs only here, so a spread assigned later through the
        ' FpSpread property gets no footer.
        Fp.ActiveSheet.PrintInfo.Footer = "/c/p/fn" & Chr(34) & "CD Tahoma" & Chr(34) & "/fz" & Chr(34) & "10" & Chr(34)
    End Sub

#End Region

End Class

Public Class cPrinterInfomation

#Region "Struct"

    Public Structure MayIn
        Dim Ten As String
        Dim TrangThai As String
        Dim Cong As String
        Dim Comment As String
        Dim Type As String
    End Structure

    ''' <summary>
    ''' Values follow the PrinterStatus codes of the WMI Win32_Printer class.
    ''' </summary>
    Private Enum PrinterStatus
        PrinterOther = 1
        PrinterUnknown = 2
        PrinterIdle = 3
        PrinterPrinting = 4
        PrinterWarmingUp = 5
        PrinterStoppedPrinting = 6
        PrinterOffline = 7
    End Enum

#End Region

#Region "Method"

    ''' <summary>
    ''' Maps each code from 1 to 7 to a display label; any other value gets the same label as
    ''' PrinterUnknown.
    ''' </summary>
    Private Function PrinterStatusToString(ByVal ps As PrinterStatus) As String
        Dim s As String
        Select Case ps
            Case PrinterStatus.PrinterOther : s = "Tất cả"
            Case PrinterStatus.PrinterUnknown : s = "Không rõ trạng thái"
            Case PrinterStatus.PrinterIdle : s = "Rảnh rỗi"
            Case PrinterStatus.PrinterPrinting : s = "Đang in"
            Case PrinterStatus.PrinterWarmingUp : s = "Khởi động"
            Case PrinterStatus.PrinterStoppedPrinting : s = "Tạm dừng in"
            Case PrinterStatus.PrinterOffline : s = "Máy in chưa kết nối"
            Case Else : s = "Không rõ trạng thái"
        End Select
        Return s
    End Function

#End Region

#Region "Function"

    Public Function GetPrinterInformation(ByVal PrintName As String) As MayIn

        Dim may As MayIn
        Dim PrintSet As Object, Printer As Object
        Dim PrintConfg As Object, Count As Object
        Dim nodeName As String = "localhost"

        Dim wmiString As String = String.Format("winmgmts://{0}", nodeName)
        ' Late-bound call to the WMI moniker. InstancesOf then enumerates every Win32_Printer on
        ' the machine.
        PrintSet = GetObject(wmiString)
        PrintConfg = PrintSet.InstancesOf("win32_Printer")

        For Each Printer In PrintConfg
            ' The name match ignores case, and the first match ends the loop. If no printer
            ' matches, every field of the result stays Nothing.
            If UCase(Printer.Name) = UCase(PrintName) Then

                may.Ten = Printer.Name
                may.TrangThai = PrinterStatusToString(Printer.PrinterStatus)
                may.Cong = Printer.PortName
                ' A DBNull comment is skipped, leaving Comment as Nothing.
                If IsDBNull(Printer.Comment) = False Then may.Comment = Printer.Comment
                may.Type = Printer.DriverName
                Exit For
            End If
        Next
        PrintConfg = Nothing
        Printer = Nothing

        Return may

    End Function

#End Region

End Class
End Namespace
