' Stands in for System.Data.OleDb.OleDbParameter, OleDbParameterCollection and OleDbType (the Jet 4.0 provider):
' a value with the column it is taken from; the collection's order is the binding order, whatever the names.
Namespace System.Data.OleDb
    ''' <summary>The OLE DB type codes (values of the OLE DB specification) that the parts and the schema table use.</summary>
    Public Enum OleDbType
        Empty = 0
        SmallInt = 2
        [Integer] = 3
        [Single] = 4
        [Double] = 5
        Currency = 6
        [Date] = 7
        [Boolean] = 11
        [Decimal] = 14
        UnsignedTinyInt = 17
        BigInt = 20
        Guid = 72
        Binary = 128
        WChar = 130
        VarWChar = 202
        LongVarWChar = 203
        LongVarBinary = 205
    End Enum

    Public NotInheritable Class OleDbParameter
        Inherits DbParameter

        Public Sub New()
        End Sub

        Public Sub New(ByVal Name As String, ByVal Value As Object)
            ParameterName = Name
            Me.Value = Value
        End Sub

        Public Sub New(ByVal Name As String, ByVal DataType As OleDbType, Optional ByVal Size As Integer = 0, Optional ByVal SourceColumn As String = "")
            ParameterName = Name
            OleDbType = DataType
            Me.Size = Size
            Me.SourceColumn = SourceColumn
        End Sub

        Public Property OleDbType As OleDbType = OleDbType.VarWChar
        Public Overrides Property Direction As ParameterDirection = ParameterDirection.Input
        Public Overrides Property IsNullable As Boolean
        Public Overrides Property ParameterName As String = ""
        Public Overrides Property Size As Integer
        Public Overrides Property SourceColumn As String = ""
        Public Overrides Property SourceColumnNullMapping As Boolean
        Public Overrides Property SourceVersion As DataRowVersion = DataRowVersion.Current
        Public Overrides Property Value As Object

        ''' <summary>The framework's type of each Jet type this stand-in knows; others are text.</summary>
        Private Shared ReadOnly DbTypes As New Dictionary(Of OleDbType, DbType) From {
            {OleDbType.SmallInt, DbType.Int16}, {OleDbType.Integer, DbType.Int32}, {OleDbType.BigInt, DbType.Int64},
            {OleDbType.Single, DbType.Single}, {OleDbType.Double, DbType.Double}, {OleDbType.Currency, DbType.Currency},
            {OleDbType.Decimal, DbType.Decimal}, {OleDbType.Date, DbType.DateTime}, {OleDbType.Boolean, DbType.Boolean},
            {OleDbType.UnsignedTinyInt, DbType.Byte}, {OleDbType.Guid, DbType.Guid}, {OleDbType.LongVarBinary, DbType.Binary},
            {OleDbType.VarWChar, DbType.String}}

        Public Overrides Property DbType As DbType
            Get
                ' OleDbTypes with no entry, such as WChar and Binary, read back as String, unlike
                ' the real class, which gives StringFixedLength and Binary.
                Return If(DbTypes.ContainsKey(OleDbType), DbTypes(OleDbType), DbType.String)
            End Get
            Set(ByVal value As DbType)
                ' A DbType with no entry, such as AnsiString, becomes VarWChar, where the real
                ' class gives VarChar.
                OleDbType = DbTypes.Where(Function(P) P.Value = value).Select(Function(P) P.Key).DefaultIfEmpty(OleDbType.VarWChar).First()
            End Set
        End Property

        Public Overrides Sub ResetDbType()
            OleDbType = OleDbType.VarWChar
        End Sub

        ''' <summary>The Jet type of a column of this .NET type (text past 255 characters is a Memo).</summary>
        Friend Shared Function JetType(ByVal ClrType As Type, ByVal Size As Integer) As OleDbType
            Select Case Type.GetTypeCode(ClrType)
                Case TypeCode.Int16 : Return OleDbType.SmallInt
                Case TypeCode.Int32, TypeCode.Int64 : Return OleDbType.Integer
                Case TypeCode.Single : Return OleDbType.Single
                Case TypeCode.Double : Return OleDbType.Double
                Case TypeCode.Decimal : Return OleDbType.Currency
                Case TypeCode.DateTime : Return OleDbType.Date
                Case TypeCode.Boolean : Return OleDbType.Boolean
                Case TypeCode.Byte : Return OleDbType.UnsignedTinyInt
                Case TypeCode.String : Return If(Size > 255, OleDbType.LongVarWChar, OleDbType.WChar)
            End Select
            If ClrType Is GetType(Guid) Then Return OleDbType.Guid
            If ClrType Is GetType(Byte()) Then Return OleDbType.LongVarBinary
            Return OleDbType.VarWChar
        End Function
    End Class
End Namespace
