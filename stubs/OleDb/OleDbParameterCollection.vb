' Stands in for System.Data.OleDb.OleDbParameterCollection (the Jet 4.0 provider): the parameters of a command in
' binding order.
Namespace System.Data.OleDb
    Public NotInheritable Class OleDbParameterCollection
        Inherits DbParameterCollection

        Private ReadOnly Items As New List(Of OleDbParameter)

        Public Overloads Function Add(ByVal Parameter As OleDbParameter) As OleDbParameter
            Items.Add(Parameter)
            Return Parameter
        End Function

        Public Overloads Function Add(ByVal Name As String, ByVal DataType As OleDbType, Optional ByVal Size As Integer = 0, Optional ByVal SourceColumn As String = "") As OleDbParameter
            Return Add(New OleDbParameter(Name, DataType, Size, SourceColumn))
        End Function

        Public Function AddWithValue(ByVal Name As String, ByVal Value As Object) As OleDbParameter
            Return Add(New OleDbParameter(Name, Value))
        End Function

        Default Public Shadows Property Item(ByVal Index As Integer) As OleDbParameter
            Get
                Return Items(Index)
            End Get
            Set(ByVal value As OleDbParameter)
                Items(Index) = value
            End Set
        End Property

        Default Public Shadows Property Item(ByVal Name As String) As OleDbParameter
            Get
                ' A name that is not held makes IndexOf give -1, so this throws
                ' ArgumentOutOfRangeException, where the real collection throws
                ' IndexOutOfRangeException naming the parameter.
                Return Items(IndexOf(Name))
            End Get
            Set(ByVal value As OleDbParameter)
                Items(IndexOf(Name)) = value
            End Set
        End Property

        Public Overrides ReadOnly Property Count As Integer
            Get
                Return Items.Count
            End Get
        End Property

        Public Overrides ReadOnly Property SyncRoot As Object
            Get
                Return Items
            End Get
        End Property

        Public Overloads Overrides Function Add(ByVal value As Object) As Integer
            ' Nothing, and a parameter already held by another collection, are added as given,
            ' unlike the real collection, which throws in each case.
            Items.Add(DirectCast(value, OleDbParameter))
            Return Items.Count - 1
        End Function

        Public Overrides Sub AddRange(ByVal values As Array)
            For Each P As OleDbParameter In values
                Items.Add(P)
            Next
        End Sub

        Public Overrides Sub Clear()
            Items.Clear()
        End Sub

        Public Overrides Function Contains(ByVal value As Object) As Boolean
            Return Items.Contains(TryCast(value, OleDbParameter))
        End Function

        Public Overrides Function Contains(ByVal value As String) As Boolean
            Return IndexOf(value) >= 0
        End Function

        Public Overrides Sub CopyTo(ByVal array As Array, ByVal index As Integer)
            CType(Items, ICollection).CopyTo(array, index)
        End Sub

        Public Overrides Function GetEnumerator() As IEnumerator
            Return Items.GetEnumerator()
        End Function

        Public Overrides Function IndexOf(ByVal value As Object) As Integer
            Return Items.IndexOf(TryCast(value, OleDbParameter))
        End Function

        Public Overrides Function IndexOf(ByVal parameterName As String) As Integer
            Return Items.FindIndex(Function(P) String.Equals(P.ParameterName, parameterName, StringComparison.OrdinalIgnoreCase))
        End Function

        Public Overrides Sub Insert(ByVal index As Integer, ByVal value As Object)
            Items.Insert(index, DirectCast(value, OleDbParameter))
        End Sub

        Public Overrides Sub Remove(ByVal value As Object)
            ' A parameter that is not held is silently ignored, unlike the real collection, which
            ' throws ArgumentException.
            Items.Remove(DirectCast(value, OleDbParameter))
        End Sub

        Public Overrides Sub RemoveAt(ByVal index As Integer)
            Items.RemoveAt(index)
        End Sub

        Public Overrides Sub RemoveAt(ByVal parameterName As String)
            Items.RemoveAt(IndexOf(parameterName))
        End Sub

        Protected Overrides Function GetParameter(ByVal index As Integer) As DbParameter
            Return Items(index)
        End Function

        Protected Overrides Function GetParameter(ByVal parameterName As String) As DbParameter
            Return Items(IndexOf(parameterName))
        End Function

        Protected Overrides Sub SetParameter(ByVal index As Integer, ByVal value As DbParameter)
            Items(index) = DirectCast(value, OleDbParameter)
        End Sub

        Protected Overrides Sub SetParameter(ByVal parameterName As String, ByVal value As DbParameter)
            Items(IndexOf(parameterName)) = DirectCast(value, OleDbParameter)
        End Sub
    End Class
End Namespace
