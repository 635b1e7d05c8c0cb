' Stands in for the FarPoint Spread for Windows Forms control: a sheet takes the designer's BeginInit/EndInit pair.
Imports System.ComponentModel

Namespace FarPoint.Win.Spread
    Partial Public Class SheetView
        Implements ISupportInitialize

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class
End Namespace
