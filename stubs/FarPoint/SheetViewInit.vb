' Stands in for FarPoint.Win.Spread.SheetView's ISupportInitialize (FarPoint Spread for Windows Forms): the designers
' of the forms call BeginInit and EndInit around their settings; the stand-in applies each setting as it comes.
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
