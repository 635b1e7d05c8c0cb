' Stands in for the FarPoint Spread for Windows Forms control: cell types, which turn a cell's value
' into the text shown and typed text back into a value.
Imports System.Globalization

Namespace FarPoint.Win.Spread.CellType
    Public Enum LeadingZero
        UseRegional = 0 : Yes = 1 : No = 2
    End Enum
    Public Enum DateTimeFormat
        ShortDate = 0 : LongDate = 1 : ShortDateWithTime = 2 : TimeOnly = 3 : UserDefined = 4
    End Enum

    Public MustInherit Class BaseCellType
        Implements ICloneable
        Public Property WordWrap As Boolean
        Public Property [ReadOnly] As Boolean

        ''' <summary>The text shown for Value.</summary>
        Public Overridable Function Format(Value As Object) As String
            If Value Is Nothing OrElse TypeOf Value Is DBNull Then Return ""
            If TypeOf Value Is Double OrElse TypeOf Value Is Single OrElse TypeOf Value Is Decimal Then Return CDbl(Value).ToString("0.##########", CultureInfo.CurrentCulture)
            Return Convert.ToString(Value, CultureInfo.CurrentCulture)
        End Function

        ''' <summary>The value typed Text stands for: a number where the number shows as the same text ("12.5", not "007"), else the text.</summary>
        Public Overridable Function Parse(Text As String) As Object
            If String.IsNullOrEmpty(Text) Then Return Nothing
            Dim d As Double
            If Double.TryParse(Text, NumberStyles.Float, CultureInfo.CurrentCulture, d) AndAlso Format(d) = Text Then Return d
            Return Text
        End Function

        Public Function Clone() As Object Implements ICloneable.Clone
            Return MemberwiseClone()
        End Function

        Public Sub Dispose()
        End Sub

        Friend Shared Function ToDouble(Value As Object, ByRef Result As Double) As Boolean
            If Value Is Nothing OrElse TypeOf Value Is DBNull OrElse TypeOf Value Is Boolean Then Return False
            If TypeOf Value Is String Then Return Double.TryParse(CStr(Value), NumberStyles.Float, CultureInfo.CurrentCulture, Result)
            If Not TypeOf Value Is IConvertible OrElse TypeOf Value Is Date Then Return False
            Result = Convert.ToDouble(Value, CultureInfo.InvariantCulture)
            Return True
        End Function
    End Class

    Public Class GeneralCellType
        Inherits BaseCellType
        ''' <summary>A .NET format string for numbers and dates, e.g. "0.00%".</summary>
        Public Property FormatString As String

        Public Overrides Function Format(Value As Object) As String
            If Not String.IsNullOrEmpty(FormatString) AndAlso (TypeOf Value Is Date OrElse (TypeOf Value IsNot String AndAlso TypeOf Value Is IConvertible AndAlso ToDouble(Value, 0))) Then
                Return DirectCast(Value, IFormattable).ToString(FormatString, CultureInfo.CurrentCulture)
            End If
            Return MyBase.Format(Value)
        End Function
    End Class

    Public MustInherit Class EditBaseCellType
        Inherits BaseCellType
        Public Property MaxLength As Integer = 255
        Public Property CharacterCasing As CharacterCasing
    End Class

    Public Class TextCellType
        Inherits EditBaseCellType
        Public Property Multiline As Boolean
        Public Property PasswordChar As Char

        Public Overrides Function Format(Value As Object) As String
            If Value Is Nothing OrElse TypeOf Value Is DBNull Then Return ""
            Return Convert.ToString(Value, CultureInfo.CurrentCulture)
        End Function

        Public Overrides Function Parse(Text As String) As Object
            Return If(String.IsNullOrEmpty(Text), Nothing, Text)
        End Function
    End Class

    Public Class NumberCellType
        Inherits EditBaseCellType
        Public Property DecimalPlaces As Integer = 2
        Public Property DecimalSeparator As String = CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator
        Public Property Separator As String = CultureInfo.CurrentCulture.NumberFormat.NumberGroupSeparator
        Public Property ShowSeparator As Boolean
        Public Property FixedPoint As Boolean = True
        Public Property LeadingZero As LeadingZero
        Public Property MinimumValue As Double = -99999999999999.0
        Public Property MaximumValue As Double = 99999999999999.0
        Public Property NegativeRed As Boolean

        Public Overrides Function Format(Value As Object) As String
            Dim d As Double
            If Not ToDouble(Value, d) Then Return MyBase.Format(Value)
            Dim nf As New NumberFormatInfo With {.NumberDecimalSeparator = DecimalSeparator, .NumberGroupSeparator = Separator}
            Dim pattern = If(ShowSeparator, "#,##0", "0")
            If DecimalPlaces > 0 Then pattern &= "." & New String(If(FixedPoint, "0"c, "#"c), DecimalPlaces)
            Dim s = Math.Round(d, DecimalPlaces, MidpointRounding.AwayFromZero).ToString(pattern, nf)
            If s.EndsWith(DecimalSeparator) AndAlso DecimalSeparator <> "" Then s = s.Substring(0, s.Length - DecimalSeparator.Length)
            If s = "-0" Then s = "0"
            If LeadingZero = LeadingZero.No AndAlso Math.Abs(d) < 1 AndAlso s.Replace("-", "").StartsWith("0" & DecimalSeparator) Then s = s.Replace("0" & DecimalSeparator, DecimalSeparator)
            Return s
        End Function

        ''' <summary>
        ''' Parse in this stub ignores MinimumValue and MaximumValue, so a typed number outside that
        ''' range comes back unchanged, whereas FarPoint's NumberCellType keeps entered values
        ''' within those limits.
        ''' </summary>
        Public Overrides Function Parse(Text As String) As Object
            If String.IsNullOrEmpty(Text) OrElse Text.Trim = "" Then Return Nothing
            Dim t = Text.Trim
            If ShowSeparator AndAlso Separator <> "" Then t = t.Replace(Separator, "")
            If DecimalSeparator <> "" Then t = t.Replace(DecimalSeparator, ".")
            Dim d As Double
            If Double.TryParse(t, NumberStyles.Float, CultureInfo.InvariantCulture, d) Then Return d
            Return Text
        End Function
    End Class

    Public Class PercentCellType
        Inherits NumberCellType
        Public Sub New()
            DecimalPlaces = 0
        End Sub

        Public Overrides Function Format(Value As Object) As String
            Dim d As Double
            If Not ToDouble(Value, d) Then Return MyBase.Format(Value)
            Return MyBase.Format(d * 100) & "%"
        End Function

        Public Overrides Function Parse(Text As String) As Object
            Dim v = MyBase.Parse(If(Text, "").Replace("%", ""))
            Return If(TypeOf v Is Double, CDbl(v) / 100, v)
        End Function
    End Class

    Public Class CheckBoxCellType
        Inherits BaseCellType
        Public Property Caption As String = ""
        Public Property ThreeState As Boolean

        ''' <summary>True, 1 and "True" read as checked.</summary>
        Friend Shared Function IsChecked(Value As Object) As Boolean
            If Value Is Nothing OrElse TypeOf Value Is DBNull Then Return False
            If TypeOf Value Is Boolean Then Return CBool(Value)
            Dim d As Double
            If ToDouble(Value, d) Then Return d <> 0
            Return String.Equals(CStr(Value), "True", StringComparison.OrdinalIgnoreCase)
        End Function

        Public Overrides Function Format(Value As Object) As String
            If Value Is Nothing OrElse TypeOf Value Is DBNull Then Return ""
            Return If(IsChecked(Value), "True", "False")
        End Function

        Public Overrides Function Parse(Text As String) As Object
            If String.IsNullOrEmpty(Text) Then Return Nothing
            Return IsChecked(Text)
        End Function
    End Class

    Public Enum ComboBoxEditorValue
        ItemData = 0 : Index = 1 : [String] = 2
    End Enum

    Public Class ComboBoxCellType
        Inherits BaseCellType
        Public Property Items As String() = {}
        Public Property ItemData As String()
        Public Property Editable As Boolean
        Public Property MaxDrop As Integer = 8
        Public Property EditorValue As ComboBoxEditorValue = ComboBoxEditorValue.String
        Public Property AutoSearch As Integer

        Public Sub Clear()
            Items = {}
            ItemData = Nothing
        End Sub
    End Class

    Public Class DateTimeCellType
        Inherits BaseCellType
        Public Property DateTimeFormat As DateTimeFormat
        Public Property UserDefinedFormat As String = ""
        Public Property DateSeparator As String = CultureInfo.CurrentCulture.DateTimeFormat.DateSeparator
        Public Property TimeSeparator As String = CultureInfo.CurrentCulture.DateTimeFormat.TimeSeparator

        Public Overrides Function Format(Value As Object) As String
            If TypeOf Value Is Date Then
                Dim d = CDate(Value)
                Select Case DateTimeFormat
                    Case DateTimeFormat.LongDate : Return d.ToLongDateString
                    Case DateTimeFormat.ShortDateWithTime : Return d.ToShortDateString & " " & d.ToShortTimeString
                    Case DateTimeFormat.TimeOnly : Return d.ToLongTimeString
                    Case DateTimeFormat.UserDefined : Return d.ToString(UserDefinedFormat)
                    Case Else : Return d.ToString(CultureInfo.CurrentCulture.DateTimeFormat.ShortDatePattern.Replace("/", "'" & DateSeparator & "'"))
                End Select
            End If
            Return MyBase.Format(Value)
        End Function

        Public Overrides Function Parse(Text As String) As Object
            If String.IsNullOrEmpty(Text) Then Return Nothing
            Dim d As Date
            If Date.TryParse(Text, CultureInfo.CurrentCulture, DateTimeStyles.None, d) Then Return d
            Return Text
        End Function
    End Class

    Public Class RichTextCellType
        Inherits TextCellType
    End Class

    Public Enum RenderStyle
        Normal = 0 : Stretch = 1 : StretchAndScale = 2 : Tile = 3
    End Enum

    Public Class ImageCellType
        Inherits BaseCellType
        Public Property Style As RenderStyle
        Public Property TransparencyColor As Color

        Public Overrides Function Format(Value As Object) As String
            Return If(TypeOf Value Is Image, "", MyBase.Format(Value))
        End Function

        Public Overrides Function Parse(Text As String) As Object
            Return Nothing
        End Function
    End Class
End Namespace
