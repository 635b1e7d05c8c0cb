' Stands in for the FarPoint Spread for Windows Forms control: a sheet's print settings (kept here; the
' printing itself reads them).
Namespace FarPoint.Win.Spread
    Public Enum PrintOrientation
        Auto = 0 : Portrait = 1 : Landscape = 2
    End Enum
    Public Enum PrintType
        All = 0 : CellRange = 1 : CurrentPage = 2 : PageRange = 3
    End Enum
    Public Enum PrintPageOrder
        Auto = 0 : DownThenOver = 1 : OverThenDown = 2
    End Enum
    Public Enum Centering
        None = 0 : Horizontal = 1 : Vertical = 2 : Both = 3
    End Enum

    ''' <summary>Page margins in hundredths of an inch.</summary>
    Public Class PrintMargin
        Public Property Left As Integer
        Public Property Right As Integer
        Public Property Top As Integer
        Public Property Bottom As Integer
        Public Property Header As Integer
        Public Property Footer As Integer

        Friend Function Copy() As PrintMargin
            Return DirectCast(MemberwiseClone(), PrintMargin)
        End Function
    End Class

    Public Class PrintInfo
        Implements ICloneable
        Public Property Header As String = ""
        Public Property Footer As String = ""
        Public Property Margin As New PrintMargin
        Public Property Orientation As PrintOrientation
        Public Property PrintType As PrintType
        Public Property PageOrder As PrintPageOrder
        Public Property Centering As Centering
        Public Property RowStart As Integer = -1
        Public Property RowEnd As Integer = -1
        Public Property ColStart As Integer = -1
        Public Property ColEnd As Integer = -1
        Public Property RepeatRowStart As Integer = -1
        Public Property RepeatRowEnd As Integer = -1
        Public Property RepeatColStart As Integer = -1
        Public Property RepeatColEnd As Integer = -1
        Public Property PageStart As Integer = 1
        Public Property PageEnd As Integer = -1
        Public Property FirstPageNumber As Integer = 1
        Public Property ZoomFactor As Single = 1
        Public Property SmartPrintPagesWide As Integer = 1
        Public Property SmartPrintPagesTall As Integer = 1
        Public Property ShowRowHeaders As Boolean = True
        Public Property ShowColumnHeaders As Boolean = True
        Public Property ShowGrid As Boolean = True
        Public Property ShowBorder As Boolean = True
        Public Property ShowShadows As Boolean
        Public Property ShowColor As Boolean = True
        Public Property ShowPrintDialog As Boolean
        Public Property UseMax As Boolean = True
        Public Property BestFitCols As Boolean
        Public Property BestFitRows As Boolean
        Public Property Preview As Boolean
        Public Property Printer As String
        Public Property PaperSize As Drawing.Printing.PaperSize
        Public Property JobName As String = ""

        Public Function Clone() As Object Implements ICloneable.Clone
            Dim p = DirectCast(MemberwiseClone(), PrintInfo)
            p.Margin = Margin.Copy
            Return p
        End Function

        Public Sub CopyFrom(Other As PrintInfo)
            For Each p In GetType(PrintInfo).GetProperties
                If p.CanWrite Then p.SetValue(Me, p.GetValue(Other))
            Next
            Margin = Other.Margin.Copy
        End Sub
    End Class
End Namespace
