' Extends the Windows Forms text box with input filtering and error display chosen by the Kieu
' mode. KeyPress rejects keys for the current mode by setting Handled, and OnValidating turns an
' empty numeric box into 0. IsError checks for empty text and calls ShowError, which shows a
' balloon tooltip and swaps the painted background between BackColorError and the stored normal
' colour. The tooltip is registered in the components container, so it is disposed with the
' control.
Imports System.ComponentModel
Imports System.Drawing.Text
Imports System.Text.RegularExpressions

Friend Class cNewTextBox
    Inherits System.Windows.Forms.TextBox
    '-------------------------------------------------------------------------
    '-Khai bao kieu du lieu cua TextBox
    '-------------------------------------------------------------------------
    Enum Validates
        All = 0
        OnlyNumeric = 1
        Character = 2
        Email = 3
        KhongRong = 4
        ''' <summary>
        ''' Takes the value 5 implicitly. Keys are filtered only in OnlyNumeric, Character and
        ''' DauChamDong modes; keys typed in Email and KhongRong modes pass unfiltered.
        ''' </summary>
        DauChamDong
    End Enum
    Private WithEvents ToolTips As New ToolTip()
    Private vali As Validates
    Private Bcolor As System.Drawing.Color = New System.Drawing.Color
    Private BcolorErr As System.Drawing.Color = New System.Drawing.Color
    Private IsBall As Boolean = True
    Private PointToolTip As New System.Drawing.Point
    Private MsgErr As String = " "
    ''' <summary>
    ''' Tooltip display time in milliseconds, passed to ToolTip.Show.
    ''' </summary>
    Private DTooltip As Short = 1500
    ''' <summary>
    ''' Read only in DauChamDong mode, where it allows a leading minus sign.
    ''' </summary>
    Private _ChoPhepSoAm As Boolean = False
    Private components As New System.ComponentModel.Container

    Public Sub New()
        ' Replaces the field-initialised tooltip with one registered in components, so Dispose
        ' releases it. X takes the width at construction time, and a later resize does not move
        ' the tooltip unless ViTriHienLoi is set.
        ToolTips = New ToolTip(components)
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
#Region " Properties "
    'Thuoc tinh cua TextBox

    <Category("New"), _
    DefaultValue(False), _
    Description("Các kiểu của TextBox")> _
    Public Property Kieu() As Validates
        Get
            Return vali
        End Get
        Set(ByVal Value As Validates)
            vali = Value
        End Set
    End Property

    <Category("Thuộc Tính Của ToolTip"), _
       DefaultValue(True), _
       Description("Dạng của ToolTip")> _
    Public Property IsBalloon() As Boolean
        Get
            Return IsBall
        End Get
        Set(ByVal Value As Boolean)
            IsBall = Value
            ToolTips.IsBalloon = Value
        End Set
    End Property
    <Category("Thuộc Tính Của ToolTip"), _
    DefaultValue(False), _
    Description("Vị Trí của ToolTip")> _
    Public Property ViTriHienLoi() As System.Drawing.Point
        Get
            Return PointToolTip
        End Get
        Set(ByVal Value As System.Drawing.Point)
            PointToolTip = Value
        End Set
    End Property
    ''' <summary>
    ''' Shadows the base BackColor: it only stores the normal colour, and the painted colour changes
    ''' to it only when ShowError(False, ...) runs.
    ''' </summary>
    Public Overloads Property BackColor() As System.Drawing.Color
        Get
            Return Bcolor
        End Get
        Set(ByVal Value As System.Drawing.Color)
            Bcolor = Value
        End Set
    End Property
    Public Property BackColorError() As System.Drawing.Color
        Get
            Return BcolorErr
        End Get
        Set(ByVal Value As System.Drawing.Color)
            BcolorErr = Value
        End Set
    End Property
    Public Property MessengerErr() As String
        Get
            Return MsgErr
        End Get
        Set(ByVal Value As String)
            MsgErr = Value
        End Set
    End Property
    Public Property DelayTooltip() As Short
        Get
            Return DTooltip
        End Get
        Set(ByVal Value As Short)
            DTooltip = Value
        End Set
    End Property
    Public Property ChoPhepSoAm() As Boolean
        Get
            Return _ChoPhepSoAm
        End Get
        Set(ByVal Value As Boolean)
            _ChoPhepSoAm = Value
        End Set
    End Property
#End Region

#Region " Function "
    ''' <summary>
    ''' With err True, shows mess at ViTriHienLoi for DelayTooltip milliseconds, paints the error
    ''' colour and moves focus back to the box. With err False, removes all tooltips, clears
    ''' ReadOnly and restores the stored normal colour.
    ''' </summary>
    Public Sub ShowError(ByVal err As Boolean, ByVal mess As String)
        If err = True Then
            ToolTips.Show(mess, Me, PointToolTip.X, PointToolTip.Y, DTooltip)
            ToolTips.Show(mess, Me, PointToolTip.X, PointToolTip.Y, DTooltip)
            MyBase.BackColor = BcolorErr
            Me.Focus()
        Else
            ToolTips.RemoveAll()
            Me.ReadOnly = False
            MyBase.BackColor = Bcolor
        End If
    End Sub
    Public Function IsError() As Boolean
        ' OnlyNumeric and KhongRong report an empty Text as an error with MessengerErr and clear
        ' the error otherwise. Every other mode reaches End Function and returns the Boolean
        ' default, False.
        Select Case Kieu
            Case Validates.OnlyNumeric
                ' Kiem tra xem day co phai la chu so hay khong
                If Text = String.Empty Then
                    ' Neu rong
                    ShowError(True, MsgErr)
                    Return True
                Else
                    ShowError(False, String.Empty)
                    Return False
                End If
            Case Validates.Character
                ' Tuong tu voi chac cai
            Case Validates.All
            Case Validates.DauChamDong
            Case Validates.KhongRong
                If Text = String.Empty Then
                    ShowError(True, MsgErr)
                    Return True
                Else
                    ShowError(False, String.Empty)
                    Return False
                End If
        End Select

    End Function
#End Region
#Region " Ham ho tro "
    Private Function OnlyNumeric(ByVal Key As String) As Boolean
        ' Receives a key code as a string, which is compared numerically, and And binds tighter
        ' than Or. Returns True to reject: '5' is code 53, which is inside 48 to 57, so the result
        ' is False and the key is accepted; backspace (8) is accepted too.
        If Key >= 48 And Key <= 57 Or Key = 8 Then
            Return False
        Else
            Return True
        End If
    End Function
    Private Function isEmail(ByVal EmailCheck As String) As Boolean
        ' Appending an empty string turns Nothing into an empty string, so IsMatch always receives
        ' a string.
        EmailCheck &= ""
        ' 4 don vi dau tien ^([a-zA-Z0-9_\-\.]+)@
        Const sBieuThuc As String = "^([a-zA-Z0-9_\-\.]+)@" _
        & "((\[[0-9]{1,3}\.[0-9]{1,3}\.[0-9]{1,3}\.)|(([a-zA-Z0-9\-]+\.)+))" _
        & "([a-zA-Z]{2,4}|[0-9]{1,3})(\]?)$"
        ' The pattern allows letters, digits, underscores, dots or hyphens before @. After @ comes
        ' either a bracketed start of a numeric address or one or more dotted labels, and it ends
        ' in 2 to 4 letters or 1 to 3 digits plus an optional closing bracket.
        Dim oReg As New Regex(sBieuThuc)
        If oReg.IsMatch(EmailCheck) Then
            Return True
        Else
            Return False
        End If
    End Function
    Public Function OnlyCharacter(ByVal key As String) As Boolean
        ' Accepts only ASCII A to Z (65 to 90), a to z (97 to 122) and backspace; a True result
        ' rejects the key.
        If (key >= 65 And key <= 90) Or (key >= 97 And key <= 122) Or key = 8 Then
            Return False
        Else
            Return True
        End If
    End Function

    ''' <summary>
    ''' Returns True to reject. Digits, backspace (8) and '.' (46) are allowed, plus '-' (45) when
    ''' ChoPhepSoAm is set.
    ''' </summary>
    Private Function FloatingPoint(ByVal Key As Integer) As Boolean
        If _ChoPhepSoAm Then
            If ((Key >= 48 And Key <= 57) Or Key = 8 Or Key = 45 Or Key = 46) Then 'byte(0) & byte(9),  Backspace  ,-,.
                Select Case Key
                    Case 45 'neu - thi khong duoc vao o giua
                        ' A minus is accepted only with the caret at position 0, so typing it
                        ' after '12' is rejected.
                        If Me.SelectionStart <> 0 Then
                            Return True
                        End If
                    Case 46 'neu . thi khong duoc phep vao nua
                        ' A second dot is rejected by scanning the current text: with Text '3.5',
                        ' typing '.' finds code 46 and returns True.
                        For i As Integer = 0 To Text.Length - 1
                            If Asc(Text.Chars(i)) = 46 Then Return True
                        Next
                End Select
                Return False
            Else
                Return True
            End If
        Else
            If ((Key >= 48 And Key <= 57) Or Key = 8 Or Key = 46) Then 'byte(0) & byte(9),  Backspace,.
                If Key = 46 Then
                    For i As Integer = 0 To Text.Length - 1
                        If Asc(Text.Chars(i)) = 46 Then Return True
                    Next
                End If
                Return False
            Else
                Return True
            End If
        End If
    End Function

#End Region

    Private Sub NewTextBox_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
        Select Case Kieu
            Case Validates.OnlyNumeric
                ' Handled True discards the key before it reaches the text.
                e.Handled = OnlyNumeric(Asc(e.KeyChar))
            Case Validates.Character
                e.Handled = OnlyCharacter(Asc(e.KeyChar))
            Case Validates.All
                ' Chac cai va cac ky tu dac biet nhu: @, ^, *, #...
            Case Validates.DauChamDong
                e.Handled = FloatingPoint(Asc(e.KeyChar))
        End Select

    End Sub

    Protected Overrides Sub OnValidating(ByVal e As System.ComponentModel.CancelEventArgs)
        MyBase.OnValidating(e)
        If (Me.Kieu = Validates.OnlyNumeric) Or (Me.Kieu = Validates.DauChamDong) Then
            If Me.Text = String.Empty Then
                ' After the base Validating handlers run, an empty box in either numeric mode is
                ' set to 0, which becomes the text 0.
                Me.Text = 0
            End If
        End If
    End Sub

End Class
