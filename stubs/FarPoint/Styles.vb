' Stands in for the FarPoint Spread for Windows Forms control: borders, styles and the enumerations
' of its settings.
Imports System.Drawing.Drawing2D

Namespace FarPoint.Win
    ''' <summary>A cell border: four sides, each Nothing when not drawn.</summary>
    Public MustInherit Class Border
        ''' <summary>Side 0 left, 1 top, 2 right, 3 bottom.</summary>
        Public MustOverride Function GetSide(Index As Integer) As ComplexBorderSide
    End Class

    Public Class ComplexBorderSide
        Public Property Color As Color
        Public Property Width As Integer = 1
        Public Property DashStyle As DashStyle = DashStyle.Solid
        Public Property DashOffset As Single
        Public Property DashPattern As Single()
        Public Property Visible As Boolean = True

        Public Sub New(Color As Color, Optional Width As Integer = 1, Optional DashStyle As DashStyle = DashStyle.Solid, Optional DashOffset As Single = 0, Optional DashPattern As Single() = Nothing)
            Me.Color = Color : Me.Width = Width : Me.DashStyle = DashStyle : Me.DashOffset = DashOffset : Me.DashPattern = DashPattern
        End Sub

        Public Sub New(Visible As Boolean)
            Me.Visible = Visible
        End Sub

        ''' <summary>A custom dashed side: the compound array (parallel lines) is not drawn, the dash pattern is.</summary>
        Public Sub New(Color As Color, Width As Integer, DashStyle As DashStyle, CompoundArray As Single(), CustomDashPattern As Single())
            Me.New(Color, Width, DashStyle, 0, CustomDashPattern)
        End Sub
    End Class

    Public Class ComplexBorder
        Inherits Border
        Public ReadOnly Property Left As ComplexBorderSide
        Public ReadOnly Property Top As ComplexBorderSide
        Public ReadOnly Property Right As ComplexBorderSide
        Public ReadOnly Property Bottom As ComplexBorderSide

        Public Sub New(Side As ComplexBorderSide)
            Me.New(Side, Side, Side, Side)
        End Sub

        Public Sub New(Left As ComplexBorderSide, Top As ComplexBorderSide, Right As ComplexBorderSide, Bottom As ComplexBorderSide)
            Me.Left = Left : Me.Top = Top : Me.Right = Right : Me.Bottom = Bottom
        End Sub

        Public Overrides Function GetSide(Index As Integer) As ComplexBorderSide
            Dim s = {Left, Top, Right, Bottom}(Index)
            Return If(s IsNot Nothing AndAlso s.Visible, s, Nothing)
        End Function
    End Class

    Public Class LineBorder
        Inherits Border
        Public ReadOnly Property Color As Color
        Public ReadOnly Property Thickness As Integer
        Public ReadOnly Property Left As Boolean
        Public ReadOnly Property Top As Boolean
        Public ReadOnly Property Right As Boolean
        Public ReadOnly Property Bottom As Boolean

        Public Sub New(Color As Color, Optional Thickness As Integer = 1, Optional Left As Boolean = True, Optional Top As Boolean = True, Optional Right As Boolean = True, Optional Bottom As Boolean = True)
            Me.Color = Color : Me.Thickness = Thickness : Me.Left = Left : Me.Top = Top : Me.Right = Right : Me.Bottom = Bottom
        End Sub

        Public Overrides Function GetSide(Index As Integer) As ComplexBorderSide
            Return If({Left, Top, Right, Bottom}(Index), New ComplexBorderSide(Color, Thickness), Nothing)
        End Function
    End Class
End Namespace

Namespace FarPoint.Win.Spread
    Public Enum CellHorizontalAlignment
        General = 0 : Left = 1 : Center = 2 : Right = 3 : Justify = 4 : Distributed = 5
    End Enum
    Public Enum CellVerticalAlignment
        General = 0 : Top = 1 : Center = 2 : Bottom = 3 : Justify = 4 : Distributed = 5
    End Enum
    Public Enum NonEmptyItemFlag
        Data = 1 : Style = 2 : Tag = 4 : Comment = 8 : Formula = 16 : Sparkline = 32 : Shape = 64
    End Enum
    Public Enum VerticalPosition
        Nearest = 0 : Top = 1 : Center = 2 : Bottom = 3
    End Enum
    Public Enum HorizontalPosition
        Nearest = 0 : Left = 1 : Center = 2 : Right = 3
    End Enum
    Public Enum ScrollBarPolicy
        AsNeeded = 0 : Never = 1 : Always = 2
    End Enum
    Public Enum ScrollTipPolicy
        Off = 0 : Horizontal = 1 : Vertical = 2 : Both = 3
    End Enum
    Public Enum TabStripPolicy
        AsNeeded = 0 : Always = 1 : Never = 2
    End Enum
    Public Enum TabStripButtonPolicy
        AsNeeded = 0 : Always = 1 : Never = 2 : ScrollBar = 3
    End Enum
    Public Enum OperationMode
        Normal = 0 : [ReadOnly] = 1 : RowMode = 2 : SingleSelect = 3 : MultiSelect = 4 : ExtendedSelect = 5
    End Enum
    Public Enum HeaderAutoText
        Blank = 0 : Numbers = 1 : Letters = 2
    End Enum
    Public Enum ClipboardPasteOptions
        All = 0 : Values = 1 : Formatting = 2 : Formulas = 3 : AsString = 4
    End Enum

    ''' <summary>The appearance of a cell, row, column or sheet; a property left unset is taken from the level below.</summary>
    Public Class StyleInfo
        Friend mBackColor As Color = Color.Empty, mForeColor As Color = Color.Empty
        Friend mFont As Font, mBorder As FarPoint.Win.Border, mCellType As CellType.BaseCellType
        Friend mHAlign As CellHorizontalAlignment?, mVAlign As CellVerticalAlignment?, mLocked As Boolean?
        Friend mNote As String, mNoteIndicatorColor As Color = Color.Empty

        Public Property Name As String
        Public Property Parent As String
        Public Property BackColor As Color
            Get
                Return mBackColor
            End Get
            Set(value As Color)
                mBackColor = value
            End Set
        End Property
        Public Property ForeColor As Color
            Get
                Return mForeColor
            End Get
            Set(value As Color)
                mForeColor = value
            End Set
        End Property
        Public Property Font As Font
            Get
                Return mFont
            End Get
            Set(value As Font)
                mFont = value
            End Set
        End Property
        Public Property Border As FarPoint.Win.Border
            Get
                Return mBorder
            End Get
            Set(value As FarPoint.Win.Border)
                mBorder = value
            End Set
        End Property
        Public Property CellType As CellType.BaseCellType
            Get
                Return mCellType
            End Get
            Set(value As CellType.BaseCellType)
                mCellType = value
            End Set
        End Property
        Public Property HorizontalAlignment As CellHorizontalAlignment
            Get
                Return mHAlign.GetValueOrDefault
            End Get
            Set(value As CellHorizontalAlignment)
                mHAlign = value
            End Set
        End Property
        Public Property VerticalAlignment As CellVerticalAlignment
            Get
                Return mVAlign.GetValueOrDefault
            End Get
            Set(value As CellVerticalAlignment)
                mVAlign = value
            End Set
        End Property
        Public Property Locked As Boolean
            Get
                Return mLocked.GetValueOrDefault
            End Get
            Set(value As Boolean)
                mLocked = value
            End Set
        End Property
        Public Property Note As String
            Get
                Return mNote
            End Get
            Set(value As String)
                mNote = value
            End Set
        End Property

        Public Property NoteIndicatorColor As Color
            Get
                Return mNoteIndicatorColor
            End Get
            Set(value As Color)
                mNoteIndicatorColor = value
            End Set
        End Property

        Public Sub New()
        End Sub

        Public Sub New(Name As String)
            Me.Name = Name
        End Sub

        ''' <summary>Fills what this style leaves unset from Other.</summary>
        Friend Sub Inherit(Other As StyleInfo)
            If Other Is Nothing Then Return
            If mBackColor.IsEmpty Then mBackColor = Other.mBackColor
            If mForeColor.IsEmpty Then mForeColor = Other.mForeColor
            If mFont Is Nothing Then mFont = Other.mFont
            If mBorder Is Nothing Then mBorder = Other.mBorder
            If mCellType Is Nothing Then mCellType = Other.mCellType
            If Not mHAlign.HasValue Then mHAlign = Other.mHAlign
            If Not mVAlign.HasValue Then mVAlign = Other.mVAlign
            If Not mLocked.HasValue Then mLocked = Other.mLocked
            If mNote Is Nothing Then mNote = Other.mNote
            If mNoteIndicatorColor.IsEmpty Then mNoteIndicatorColor = Other.mNoteIndicatorColor
        End Sub

        Friend Function Copy() As StyleInfo
            Return DirectCast(MemberwiseClone(), StyleInfo)
        End Function

        Friend ReadOnly Property IsEmpty As Boolean
            Get
                Return mBackColor.IsEmpty AndAlso mForeColor.IsEmpty AndAlso mFont Is Nothing AndAlso mBorder Is Nothing AndAlso mCellType Is Nothing AndAlso
                    Not mHAlign.HasValue AndAlso Not mVAlign.HasValue AndAlso Not mLocked.HasValue
            End Get
        End Property
    End Class

    Public Class NamedStyle
        Inherits StyleInfo
        Public Sub New()
        End Sub
        Public Sub New(Name As String)
            MyBase.New(Name)
        End Sub
        Public Sub New(Name As String, Parent As String)
            MyBase.New(Name)
            Me.Parent = Parent
        End Sub
    End Class

    ''' <summary>The look of the text tips shown over the grid.</summary>
    Public Class TipAppearance
        Public Property BackColor As Color = SystemColors.Info
        Public Property ForeColor As Color = SystemColors.InfoText
        Public Property Font As Font = SystemFonts.DefaultFont
        Public Sub New()
        End Sub
        Public Sub New(BackColor As Color, ForeColor As Color, Font As Font)
            Me.BackColor = BackColor : Me.ForeColor = ForeColor : Me.Font = Font
        End Sub
    End Class
End Namespace
