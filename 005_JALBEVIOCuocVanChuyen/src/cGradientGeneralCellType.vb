' Draws FarPoint Spread cells with a vertical colour gradient and centred text. The two colour
' properties default to light and dark system colours and are read each time a cell is painted, so
' a change shows on the next repaint.
Imports FarPoint.Win.Spread.CellType
Imports System.Drawing
Imports System.Drawing.Drawing2D

Public Class cGradientGeneralCellType
    Inherits GeneralCellType

    Dim TopColorValue As Color = SystemColors.ControlLightLight
    Dim BottomColorValue As Color = SystemColors.ControlDark

    ' Properties
    Public Property TopColor() As Color
        Get
            Return TopColorValue
        End Get
        Set(ByVal Value As Color)
            TopColorValue = Value
        End Set
    End Property

    Public Property BottomColor() As Color
        Get
            Return BottomColorValue
        End Get
        Set(ByVal Value As Color)
            BottomColorValue = Value
        End Set
    End Property

    ' Constructors
    Public Sub New()
        ' Do nothing.
    End Sub

    ' Methods
    Public Overrides Sub PaintCell(ByVal g As Graphics, ByVal r As Rectangle, ByVal appearance As FarPoint.Win.Spread.Appearance, ByVal value As Object, ByVal isSelected As Boolean, ByVal isLocked As Boolean, ByVal zoomFactor As Single)
        ' The gradient runs from TopColor at the top edge of the cell rectangle to BottomColor at
        ' the bottom, and the text uses the appearance's foreground colour and font.
        Dim gradientBrush As Brush = New LinearGradientBrush(r, TopColorValue, BottomColorValue, LinearGradientMode.Vertical)
        Dim textBrush As Brush = New SolidBrush(appearance.ForeColor)
        g.FillRectangle(gradientBrush, r)

        ' Draw the text centered in the rectangle.
        If TypeOf value Is String Then
            Dim stringFormat As StringFormat = New StringFormat()
            stringFormat.Alignment = StringAlignment.Center
            stringFormat.LineAlignment = StringAlignment.Center
            g.DrawString(CType(value, String), appearance.Font, textBrush, New RectangleF(r.X, r.Y, r.Width, r.Height), stringFormat)
            stringFormat.Dispose()
        End If
        gradientBrush.Dispose()
        textBrush.Dispose()
    End Sub
End Class
