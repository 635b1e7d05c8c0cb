Namespace RENLABEXControl
Public Class TextBoxValidate : Inherits System.Windows.Forms.TextBox

    Public Enum Validates
        All = 0
        OnlyNumeric = 1
        Character = 2
        Email = 3
        KhongRong = 4
        DauChamDong = 5
    End Enum

    ''' <summary>
    ''' Selected validation kind, read through Kieu by the key filter, IsError and OnValidating. It
    ''' defaults to All, which applies no checks.
    ''' </summary>
    Private vali As Validates
    ''' <summary>
    ''' Normal colour that ShowError restores when the error clears. It is set through the shadowed
    ''' BackColor property.
    ''' </summary>
    Private Bcolor As System.Drawing.Color = New System.Drawing.Color()
    Private BcolorErr As System.Drawing.Color = New System.Drawing.Color()
    Private IsBall As Boolean = True
    Private PointToolTip As System.Drawing.Point = New System.Drawing.Point
    Private MsgErr As String = " "
    ''' <summary>
    ''' Passed to ToolTip.Show as the display duration in milliseconds, so by default the error
    ''' balloon closes after 1.5 seconds.
    ''' </summary>
    Private DTooltip As Short = 1500
    Private WithEvents ToolTips As New System.Windows.Forms.ToolTip()
    Private _ChoPhepSoAm As Boolean = False
	' Required by the Control Designer
    Private components As System.ComponentModel.Container = New System.ComponentModel.Container()

    Public Sub New()
        MyBase.New()
        ' Creating the tooltip with the components container lets Dispose release it together with
        ' the container.
        ToolTips = New System.Windows.Forms.ToolTip(components)
        ' The default balloon position uses the width at construction time, which places it at the
        ' right edge. Later resizing does not move it unless ViTriHienLoi is set.
        PointToolTip.X = Me.Width
        PointToolTip.Y = 10
        ToolTips.IsBalloon = True
    End Sub
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    <System.ComponentModel.Category("New"), _
    System.ComponentModel.DefaultValue(False), _
   System.ComponentModel.Description("Các kiểu của TextBox")> _
    Public Property Kieu() As Validates
        Get
            Kieu = vali
        End Get
        Set(ByVal Valu As Validates)
            vali = Valu
        End Set
    End Property

    <System.ComponentModel.Category("Thuộc Tính Của ToolTip"), _
    System.ComponentModel.DefaultValue(True), _
    System.ComponentModel.Description("Dạng của ToolTip")> _
    Public Property IsBalloon() As Boolean
        Get
            IsBalloon = IsBall
        End Get
        Set(ByVal IsB As Boolean)
            IsBall = IsB
            ToolTips.IsBalloon = IsB
        End Set
    End Property

    <System.ComponentModel.Category("Thuộc Tính Của ToolTip"), _
     System.ComponentModel.DefaultValue(False), _
         System.ComponentModel.Description("Vị Trí của ToolTip")> _
    Public Property ViTriHienLoi() As System.Drawing.Point
        Get
            ViTriHienLoi = PointToolTip
        End Get
        Set(ByVal p As System.Drawing.Point)
            PointToolTip = p
        End Set
    End Property

    ''' <summary>
    ''' Shadows the base property, so setting it only records the normal colour. The visible colour
    ''' changes only when ShowError(False, ...) writes it to MyBase.BackColor.
    ''' </summary>
    Public Shadows Property BackColor() As System.Drawing.Color
        Get
            BackColor = Bcolor
        End Get
        Set(ByVal co As System.Drawing.Color)
            Bcolor = co
        End Set
    End Property

    Public Property BackColorError() As System.Drawing.Color
        Get
            BackColorError = BcolorErr
        End Get
        Set(ByVal co As System.Drawing.Color)
            BcolorErr = co
        End Set
    End Property

    Public Property MessengerErr() As String
        Get
            MessengerErr = MsgErr
        End Get
        Set(ByVal mess As String)
            MsgErr = mess
        End Set
    End Property

    Public Property DelayTooltip() As Short
        Get
            DelayTooltip = DTooltip
        End Get
        Set(ByVal delay As Short)
            DTooltip = delay
        End Set
    End Property

    Public Property ChoPhepSoAm() As Boolean
        Get
            Return _ChoPhepSoAm
        End Get
        Set(ByVal value As Boolean)
            _ChoPhepSoAm = value
        End Set
    End Property

    ''' <summary>
    ''' When err is True, the message balloon appears at ViTriHienLoi, the box turns BackColorError
    ''' and takes focus. When err is False, all tooltips are removed, ReadOnly is cleared and the
    ''' stored normal colour is restored.
    ''' </summary>
    Public Sub ShowError(ByVal err As Boolean, ByVal mess As String)
        If (err) Then
            ToolTips.Show(mess, Me, PointToolTip.X, PointToolTip.Y, Me.DTooltip)
            ToolTips.Show(mess, Me, PointToolTip.X, PointToolTip.Y, Me.DTooltip)
            MyBase.BackColor = BcolorErr
            Me.Focus()
        Else
            ToolTips.RemoveAll()
            Me.ReadOnly = False
            MyBase.BackColor = Bcolor
        End If
    End Sub

    ''' <summary>
    ''' Only OnlyNumeric and KhongRong are checked, and both only for empty text. Any other kind
    ''' matches no Case, so the function returns the Boolean default, False, without touching the
    ''' display.
    ''' </summary>
    Public Function IsError() As Boolean
        Select Case Me.Kieu
            Case 1 'OnlyNumeric
                If (Me.Text = String.Empty) Then
                    Me.ShowError(True, MsgErr)
                    Return True
                Else
                    Me.ShowError(False, "")
                    Return False
                End If

            Case 4 'KhongRong
                If (Me.Text = String.Empty) Then
                    Me.ShowError(True, MsgErr)
                    Return True
                Else
                    Me.ShowError(False, "")
                    Return False
                End If
        End Select
    End Function

    ''' <summary>
    ''' Returns True to reject a key, because the caller assigns the result to e.Handled. The Asc
    ''' code arrives as a string and is converted back to a number for the comparison. For example,
    ''' '7' gives 55, which is inside 48–57, so the result is False and the key is kept. Code 8 lets
    ''' Backspace through.
    ''' </summary>
    Private Function OnlyNumeric(ByVal Key As String) As Boolean
        If Key >= 48 And Key <= 57 Or Key = 8 Then
            OnlyNumeric = False
        Else
            OnlyNumeric = True
        End If
    End Function

    Private Function isEmail(ByVal EmailCheck As String) As Boolean
        EmailCheck = EmailCheck + ""
        Dim Pattern As String = "^([a-zA-Z0-9_\-\.]+)@((\[[0-9]{1,3}\.[0-9]{1,3}\.[0-9]{1,3}\.)|(([a-zA-Z0-9\-]+\.)+))([a-zA-Z]{2,4}|[0-9]{1,3})(\]?)$"
        Dim Ex As New System.Text.RegularExpressions.Regex(Pattern)
        If Ex.IsMatch(EmailCheck) Then Return True
        Return False
    End Function

    ''' <summary>
    ''' Keeps only ASCII A–Z, a–z and Backspace, so accented letters and digits are rejected. As
    ''' elsewhere, True means the key is handled and dropped.
    ''' </summary>
    Public Function OnlyCharacter(ByVal key As String) As Boolean
        If (key >= 65 And key <= 90) Or (key >= 97 And key <= 122) Or (key = 8) Then
            Return False
        Else
            Return True
        End If
    End Function

    ''' <summary>
    ''' Accepts digits, Backspace and a single '.', plus '-' when ChoPhepSoAm is True. A '.' is
    ''' rejected if Text already holds one, so typing '.' into "3.1" returns True.
    ''' </summary>
    Private Function FloatingPoint(ByVal Key As Integer) As Boolean
        If _ChoPhepSoAm Then
            If Key >= 48 And Key <= 57 Or Key = 8 Or Key = 45 Or Key = 46 Then
                Select Case Key
                    Case 45  'Dau Tru
                        ' The minus sign is accepted only with the caret at position 0, so it can
                        ' only lead the number.
                        If Me.SelectionStart <> 0 Then
                            Return True
                        End If
                    Case 46 'Dau Cham Dong
                        For j As Integer = 0 To (Me.Text.Length - 1)
                            If Asc(Text(j)) = 46 Then
                                Return True
                            End If
                        Next
                End Select
                ' Digits, Backspace and a first '.' or leading '-' all reach this line and are
                ' accepted.
                Return False
            Else
                Return True
            End If
        Else
            If Key >= 48 And Key <= 57 Or Key = 8 Or Key = 46 Then
                If Key = 46 Then
                    For j As Integer = 0 To (Me.Text.Length - 1)
                        If Asc(Text(j)) = 46 Then
                            Return True
                        End If
                    Next
                End If
                Return False
            Else
                Return True
            End If
        End If
    End Function

    Private Sub NewTextBox_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        ' Kieu is compared as a number. All, Email and KhongRong get no key filtering, and 5
        ' (DauChamDong) uses FloatingPoint.
        Select Case Me.Kieu
            Case 1 'OnlyNumeric
                e.Handled = Me.OnlyNumeric(Asc(e.KeyChar))
            Case 2 'Character
                e.Handled = Me.OnlyCharacter(Asc(e.KeyChar))
            Case 0 'All

            Case 5 'FloatingPoint
                e.Handled = Me.FloatingPoint(Asc(e.KeyChar))
        End Select
    End Sub

    Protected Overrides Sub OnValidating(ByVal e As System.ComponentModel.CancelEventArgs)
        ' The base call raises the Validating handlers before the empty-text substitution below.
        MyBase.OnValidating(e)

        If Me.Kieu = 1 Or (Me.Kieu = 5) Then
            If Me.Text = String.Empty Then
                ' For the numeric kinds, an empty box is filled with 0, converted to the string
                ' "0", when validation runs.
                Me.Text = 0
            End If
        End If
    End Sub

End Class
End Namespace
