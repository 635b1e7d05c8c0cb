' Stands in for the FarPoint Spread for Windows Forms control: formula engine.
' Placeholder, replaced by the calc branch.
Namespace FarPoint.CalcEngine
    Public Class CalcError
    End Class

    Friend Module Evaluator
        Friend Function Evaluate(Sheet As FarPoint.Win.Spread.SheetView, Row As Integer, Column As Integer, Formula As String) As Object
            Return Nothing
        End Function
    End Module
End Namespace
