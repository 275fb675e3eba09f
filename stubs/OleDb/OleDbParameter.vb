' Stand-in for System.Data.OleDb.OleDbParameter, OleDbParameterCollection and OleDbType (Jet 4.0): values bound by position to the ? of the command.
Imports System.Collections
Imports System.Collections.Generic
Imports System.Data.Common

Namespace System.Data.OleDb

    Public Enum OleDbType
        [Integer] = 3
        Currency = 6
        [Date] = 7
        WChar = 130
        LongVarWChar = 203
        LongVarBinary = 205
    End Enum

    Public NotInheritable Class OleDbParameter
        Inherits DbParameter

        Private _name As String = ""
        Private _value As Object
        Private _oleDbType As OleDbType = OleDbType.WChar
        Private _sourceColumn As String = ""

        Public Sub New()
        End Sub

        Public Sub New(ByVal name As String, ByVal value As Object)
            _name = If(name, "")
            ' The type is not inferred from the value: New("x", 5) keeps WChar, and so DbType
            ' String, where the real parameter takes Integer from an Integer value.
            _value = value
        End Sub

        Public Sub New(ByVal name As String, ByVal dataType As OleDbType)
            _name = If(name, "")
            _oleDbType = dataType
        End Sub

        Public Sub New(ByVal name As String, ByVal dataType As OleDbType, ByVal size As Integer, ByVal sourceColumn As String)
            _name = If(name, "")
            _oleDbType = dataType
            Me.Size = size
            _sourceColumn = If(sourceColumn, "")
        End Sub

        Public Property OleDbType() As OleDbType
            Get
                Return _oleDbType
            End Get
            Set(ByVal value As OleDbType)
                _oleDbType = value
            End Set
        End Property

        Public Overrides Property DbType() As DbType
            Get
                ' WChar and LongVarWChar both read back as String, where the real class reports
                ' WChar as StringFixedLength.
                Select Case _oleDbType
                    Case OleDbType.Date : Return DbType.DateTime
                    Case OleDbType.Integer : Return DbType.Int32
                    Case OleDbType.Currency : Return DbType.Currency
                    Case OleDbType.LongVarBinary : Return DbType.Binary
                    Case Else : Return DbType.String
                End Select
            End Get
            Set(ByVal value As DbType)
                ' Decimal becomes Currency and Date becomes Date here, where the real parameter
                ' picks Decimal and DBDate; every other DbType, Int64 and Boolean included,
                ' becomes WChar.
                Select Case value
                    Case DbType.Date, DbType.DateTime : _oleDbType = OleDbType.Date
                    Case DbType.Int32 : _oleDbType = OleDbType.Integer
                    Case DbType.Decimal, DbType.Currency : _oleDbType = OleDbType.Currency
                    Case DbType.Binary : _oleDbType = OleDbType.LongVarBinary
                    Case Else : _oleDbType = OleDbType.WChar
                End Select
            End Set
        End Property

        Public Overrides Sub ResetDbType()
            _oleDbType = OleDbType.WChar
        End Sub

        Public Overrides Property Direction() As ParameterDirection = ParameterDirection.Input

        Public Overrides Property IsNullable() As Boolean

        Public Overrides Property ParameterName() As String
            Get
                Return _name
            End Get
            Set(ByVal value As String)
                _name = If(value, "")
            End Set
        End Property

        Public Overrides Property Size() As Integer

        Public Overrides Property SourceColumn() As String
            Get
                Return _sourceColumn
            End Get
            Set(ByVal value As String)
                _sourceColumn = If(value, "")
            End Set
        End Property

        Public Overrides Property SourceColumnNullMapping() As Boolean

        Public Overrides Property SourceVersion() As DataRowVersion = DataRowVersion.Current

        Public Overrides Property Value() As Object
            Get
                Return _value
            End Get
            Set(ByVal value As Object)
                _value = value
            End Set
        End Property
    End Class

    Public NotInheritable Class OleDbParameterCollection
        Inherits DbParameterCollection

        Private ReadOnly _items As New List(Of OleDbParameter)()

        Public Overloads Function Add(ByVal value As OleDbParameter) As OleDbParameter
            ' Nothing, or a parameter already held by this or another collection, is added as is;
            ' the real collection throws ArgumentNullException or ArgumentException for these.
            _items.Add(value)
            Return value
        End Function

        Public Overloads Overrides Function Add(ByVal value As Object) As Integer
            _items.Add(CType(value, OleDbParameter))
            Return _items.Count - 1
        End Function

        Public Overloads Function Add(ByVal parameterName As String, ByVal oleDbType As OleDbType) As OleDbParameter
            Return Add(New OleDbParameter(parameterName, oleDbType))
        End Function

        Public Function AddWithValue(ByVal parameterName As String, ByVal value As Object) As OleDbParameter
            Return Add(New OleDbParameter(parameterName, value))
        End Function

        Public Overrides Sub AddRange(ByVal values As Array)
            For Each value As Object In values
                Add(value)
            Next
        End Sub

        Public Overrides Sub Clear()
            _items.Clear()
        End Sub

        Public Overrides Function Contains(ByVal value As Object) As Boolean
            Return _items.Contains(TryCast(value, OleDbParameter))
        End Function

        Public Overrides Function Contains(ByVal value As String) As Boolean
            Return IndexOf(value) >= 0
        End Function

        Public Overrides Sub CopyTo(ByVal array As Array, ByVal index As Integer)
            CType(_items, ICollection).CopyTo(array, index)
        End Sub

        Public Overrides ReadOnly Property Count() As Integer
            Get
                Return _items.Count
            End Get
        End Property

        Public Overrides Function GetEnumerator() As IEnumerator
            Return _items.GetEnumerator()
        End Function

        Public Overrides Function IndexOf(ByVal value As Object) As Integer
            Return _items.IndexOf(TryCast(value, OleDbParameter))
        End Function

        Public Overrides Function IndexOf(ByVal parameterName As String) As Integer
            Return _items.FindIndex(Function(p) String.Equals(p.ParameterName, parameterName, StringComparison.OrdinalIgnoreCase))
        End Function

        Public Overrides Sub Insert(ByVal index As Integer, ByVal value As Object)
            _items.Insert(index, CType(value, OleDbParameter))
        End Sub

        Public Overrides ReadOnly Property IsFixedSize() As Boolean
            Get
                Return False
            End Get
        End Property

        Public Overrides ReadOnly Property IsReadOnly() As Boolean
            Get
                Return False
            End Get
        End Property

        Public Overrides ReadOnly Property IsSynchronized() As Boolean
            Get
                Return False
            End Get
        End Property

        Public Overrides Sub Remove(ByVal value As Object)
            _items.Remove(CType(value, OleDbParameter))
        End Sub

        Public Overrides Sub RemoveAt(ByVal index As Integer)
            _items.RemoveAt(index)
        End Sub

        Public Overrides Sub RemoveAt(ByVal parameterName As String)
            ' A name not in the collection gives index -1 and so ArgumentOutOfRangeException from
            ' the list, where the real collection throws IndexOutOfRangeException.
            _items.RemoveAt(IndexOf(parameterName))
        End Sub

        Public Overrides ReadOnly Property SyncRoot() As Object
            Get
                Return _items
            End Get
        End Property

        Default Public Shadows Property Item(ByVal index As Integer) As OleDbParameter
            Get
                Return _items(index)
            End Get
            Set(ByVal value As OleDbParameter)
                _items(index) = value
            End Set
        End Property

        Protected Overrides Function GetParameter(ByVal index As Integer) As DbParameter
            Return _items(index)
        End Function

        Protected Overrides Function GetParameter(ByVal parameterName As String) As DbParameter
            Return _items(IndexOf(parameterName))
        End Function

        Protected Overrides Sub SetParameter(ByVal index As Integer, ByVal value As DbParameter)
            _items(index) = CType(value, OleDbParameter)
        End Sub

        Protected Overrides Sub SetParameter(ByVal parameterName As String, ByVal value As DbParameter)
            _items(IndexOf(parameterName)) = CType(value, OleDbParameter)
        End Sub
    End Class

End Namespace
