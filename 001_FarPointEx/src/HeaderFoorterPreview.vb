Namespace Print
''' <summary>
''' Previews a header or footer line in three parts (left, centred and right), each with its own
''' text and font.
''' </summary>
Public Class HeaderFoorterPreview
    Inherits Panel
    ''' <summary>
    ''' The texts start empty and the fonts start as Nothing, so VeLai draws nothing for a part
    ''' until both its text and its font are set.
    ''' </summary>
    Private StrLeft As String = String.Empty
    Private StrCenter As String = String.Empty
    Private StrRight As String = String.Empty
    Private FLeft, FCenter, FRight As Font
    Friend Property StringLeft() As String
        Get
            Return (StrLeft)
        End Get
        Set(ByVal Value As String)
            StrLeft = Value
            ' Each setter repaints at once, so the preview follows every change.
            Me.Refresh()
        End Set
    End Property
    Friend Property StringCenter() As String
        Get
            Return StrCenter
        End Get
        Set(ByVal Value As String)
            StrCenter = Value
            Me.Refresh()
        End Set
    End Property
    Friend Property StringRight() As String
        Get
            Return StrRight
        End Get
        Set(ByVal Value As String)
            StrRight = Value
            Me.Refresh()
        End Set
    End Property
    Friend Property FontLeft() As Font
        Get
            Return FLeft
        End Get
        Set(ByVal Value As Font)
            FLeft = Value
            Me.Refresh()
        End Set
    End Property
    Friend Property FontCenter() As Font
        Get
            Return FCenter
        End Get
        Set(ByVal Value As Font)
            FCenter = Value
            Me.Refresh()
        End Set
    End Property
    Friend Property FontRight() As Font
        Get
            Return FRight
        End Get
        Set(ByVal Value As Font)
            FRight = Value
            Me.Refresh()
        End Set
    End Property

    Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
        MyBase.OnPaint(e)
        ' The rectangle is drawn at Width - 1 and Height - 1 so the right and bottom edges stay
        ' inside the panel; a 200-pixel-wide panel gets a border across pixels 0 to 199.
        e.Graphics.DrawRectangle(Pens.LightSteelBlue, _
                                    0, _
                                    0, _
                                    Me.Width - 1, _
                                    Me.Height - 1)
        ' VeLai draws on its own Graphics from CreateGraphics, not on e.Graphics.
        VeLai()
        e.Dispose()
        e = Nothing
    End Sub

    ''' <summary>
    ''' Draws the three parts in order on one shared Graphics, each with its own StringFormat
    ''' alignment, and centres each part vertically on the panel.
    ''' </summary>
    Public Sub VeLai()
        Dim g As Graphics
        g = Me.CreateGraphics
        Dim F As StringFormat = New StringFormat()
        F.Alignment = StringAlignment.Near
        ' Each part is drawn only when both its font and its text are set.
        If FLeft IsNot Nothing AndAlso StrLeft <> String.Empty Then
            ' The top edge is half the panel height minus half the font height; for a 40-pixel
            ' panel and a 14-pixel font, y = 20 - 7 = 13.
            g.DrawString(StrLeft, _
            FLeft, _
            Brushes.Black, _
            0, _
            CSng(Me.Height / 2 - FLeft.Height / 2), _
            F)
        End If

        Dim Ft As StringFormat = New StringFormat()
        Ft.Alignment = StringAlignment.Center
        If FCenter IsNot Nothing AndAlso StrCenter <> String.Empty Then
            ' Centre alignment places the text around x, so with a 300-pixel panel the text is
            ' centred on x = 150.
            g.DrawString(StrCenter, _
            FCenter, _
            Brushes.Black, _
            CSng(Me.Width / 2), _
            CSng(Me.Height / 2 - FCenter.Height / 2), _
            Ft)
        End If

        Dim Fr As StringFormat = New StringFormat()
        Fr.Alignment = StringAlignment.Far
        If FRight IsNot Nothing AndAlso StrRight <> String.Empty Then
            ' Far alignment with x set to Width makes the text end at the panel's right edge.
            g.DrawString(StrRight, _
                    FRight, _
                    Brushes.Black, _
                    Me.Width, _
                    CSng(Me.Height / 2 - FRight.Height / 2), _
                    Fr)
        End If
        ' The formats and the Graphics are created on every call, so each call disposes of them
        ' before it returns.
        F.Dispose()
        Ft.Dispose()
        Fr.Dispose()
        F = Nothing
        Ft = Nothing
        Fr = Nothing
        g.Dispose()
        g = Nothing

    End Sub

    Public Sub New()
        ' The border stays off because OnPaint draws its own light steel blue frame.
        Me.BackColor = Color.White
        BorderStyle = BorderStyle.None
    End Sub
    ''' <summary>
    ''' The fields are set directly here, so no setter Refresh runs. Drawing is done by a single
    ''' VeLai call.
    ''' </summary>
    Public Sub New(ByVal TextLeft As String, ByVal TextCenter As String, ByVal TextRight As String, ByVal FontLeft As Font, ByVal FontCenter As Font, ByVal FontRight As Font)
        StrLeft = TextLeft
        StrCenter = TextCenter
        StrRight = TextRight
        FLeft = FontLeft
        FCenter = FontCenter
        FRight = FontRight
        VeLai()
    End Sub
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Only the base cleanup runs here, and this override does not dispose the three font
        ' fields.
        MyBase.Dispose(disposing)
    End Sub
End Class
End Namespace
