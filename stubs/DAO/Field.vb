' Stand-in for DAO's Field and Fields. A Field is either a column of a recordset (Value reads and
' writes the current record) or a column of a TableDef (Name, Type, Size, AllowZeroLength ...).
' Where the program uses a Field itself as a value (TNullo(rs("X")), VB6.Format(field), a Seek key,
' field = 3 under late binding), the Field stands for its Value: it converts through IConvertible
' and CType, and its operators work on the Value.
Imports Microsoft.VisualBasic.CompilerServices

Namespace DAO

    Public Class Field
        Implements IConvertible

        Private m_Name As String
        Private m_Type As Short = DataTypeEnum.dbText
        Private m_Size As Integer
        Private m_AllowZeroLength As Boolean
        Private m_Required As Boolean
        Private m_DefaultValue As Object
        Friend Rs As Recordset
        Friend Ordinal As Integer
        Friend Owner As TableDef
        Friend Column As ColumnInfo

        Public Sub New()
        End Sub

        Friend Sub New(ByVal Rs As Recordset, ByVal Ordinal As Integer)
            Me.Rs = Rs
            Me.Ordinal = Ordinal
        End Sub

        Friend Sub New(ByVal Owner As TableDef, ByVal Column As ColumnInfo)
            Me.Owner = Owner
            Me.Column = Column
            m_Name = Column.Name
            m_Type = DaoType(Column.Kind)
            m_Size = Column.Size
            m_Required = Column.NotNull
            ' Every field read from an existing table reports AllowZeroLength as True and
            ' DefaultValue as Nothing, whatever the table holds; in DAO both come from the
            ' column's stored definition.
            m_AllowZeroLength = True
        End Sub

        Public Property Name() As String
            Get
                If Rs IsNot Nothing Then Return Rs.Column(Ordinal).Name
                Return m_Name
            End Get
            Set(ByVal value As String)
                If Rs IsNot Nothing Then Throw JetErrors.Make(3219)
                If Column IsNot Nothing AndAlso Owner IsNot Nothing AndAlso Owner.IsBound AndAlso Not String.Equals(value, m_Name, StringComparison.Ordinal) Then
                    Owner.RenameField(m_Name, value)
                    Column.Name = value
                End If
                m_Name = value
            End Set
        End Property

        Public Property Type() As Short
            Get
                If Rs IsNot Nothing Then Return DaoType(Rs.Column(Ordinal).Kind)
                Return m_Type
            End Get
            Set(ByVal value As Short)
                If Rs IsNot Nothing OrElse Column IsNot Nothing Then Throw JetErrors.Make(3219)
                m_Type = value
            End Set
        End Property

        Public Property Size() As Integer
            Get
                If Rs IsNot Nothing Then
                    Dim c As JetColumn = Rs.Column(Ordinal)
                    If c.Kind = JetKind.Text AndAlso c.Size > 0 Then Return c.Size
                    Return SizeOf(If(String.IsNullOrEmpty(c.DeclType), JetConnection.DaoTypeName(DaoType(c.Kind), 255), c.DeclType))
                End If
                If m_Size = 0 AndAlso Column Is Nothing Then Return SizeOf(JetConnection.DaoTypeName(m_Type, 0))
                Return m_Size
            End Get
            Set(ByVal value As Integer)
                If Rs IsNot Nothing OrElse Column IsNot Nothing Then Throw JetErrors.Make(3219)
                m_Size = value
            End Set
        End Property

        Public Property AllowZeroLength() As Boolean
            Get
                Return m_AllowZeroLength
            End Get
            Set(ByVal value As Boolean)
                ' This only changes the in-memory value and reaches the file only through
                ' ToColumnDef when the field is appended; on a field already in a table DAO alters
                ' the table's definition, this stub does not. A recordset field always reports
                ' False here, where DAO gives the column's setting.
                m_AllowZeroLength = value
            End Set
        End Property

        Public Property Required() As Boolean
            Get
                Return m_Required
            End Get
            Set(ByVal value As Boolean)
                ' As with AllowZeroLength, setting this on a field already in a table leaves the
                ' table unchanged, unlike DAO; a recordset field always reports False here, where
                ' DAO gives the column's Required setting.
                m_Required = value
            End Set
        End Property

        Public Property DefaultValue() As Object
            Get
                Return m_DefaultValue
            End Get
            Set(ByVal value As Object)
                ' The value is only stored for ToColumnDef; on a field already in a table DAO
                ' changes the column's default, this stub does not.
                m_DefaultValue = value
            End Set
        End Property

        ''' <summary>
        ''' The value in the current record (or in the record being edited or added).
        ''' </summary>
        Public Property Value() As Object
            Get
                If Rs Is Nothing Then Throw JetErrors.Make(3219)
                Return Rs.GetValue(Ordinal)
            End Get
            Set(ByVal value As Object)
                If Rs Is Nothing Then Throw JetErrors.Make(3219)
                Rs.SetValue(Ordinal, value)
            End Set
        End Property

        ''' <summary>
        ''' The column this Field creates when appended to a TableDef.
        ''' </summary>
        Friend Function ToColumnDef() As ColumnDef
            Dim cd As New ColumnDef()
            cd.Name = m_Name
            cd.TypeName = JetConnection.DaoTypeName(m_Type, m_Size)
            cd.NotNull = m_Required
            If m_DefaultValue IsNot Nothing AndAlso Not TypeOf m_DefaultValue Is DBNull AndAlso CStr(m_DefaultValue) <> "" Then
                Dim t As List(Of Tok) = JetSql.Tokenize(CStr(m_DefaultValue))
                JetSql.ExprPass(t, Nothing)
                cd.DefaultSql = "(" & JetSql.Emit(t) & ")"
            End If
            Return cd
        End Function

        Private Function V() As Object
            Return Value
        End Function

        Private Function C() As IConvertible
            Dim o As Object = Value
            If TypeOf o Is IConvertible Then Return CType(o, IConvertible)
            Throw New InvalidCastException()
        End Function

        Friend Shared Function Unwrap(ByVal o As Object) As Object
            If TypeOf o Is Field Then Return CType(o, Field).Value
            Return o
        End Function

        Public Overrides Function ToString() As String
            If Rs Is Nothing Then Return m_Name
            Dim o As Object = Value
            If o Is Nothing OrElse TypeOf o Is DBNull Then Return ""
            Return Conversions.ToString(o)
        End Function

        Public Overrides Function Equals(ByVal obj As Object) As Boolean
            If Rs Is Nothing Then Return MyBase.Equals(obj)
            Return Object.Equals(Value, Unwrap(obj))
        End Function

        Public Overrides Function GetHashCode() As Integer
            Return MyBase.GetHashCode()
        End Function

        ' ---- IConvertible: the Field converts as its Value does

        Public Function GetTypeCode() As TypeCode Implements IConvertible.GetTypeCode
            Dim o As Object = Value
            If o Is Nothing OrElse TypeOf o Is DBNull Then Return TypeCode.DBNull
            If TypeOf o Is IConvertible Then Return CType(o, IConvertible).GetTypeCode()
            Return TypeCode.Object
        End Function

        Public Function ToBoolean(ByVal provider As IFormatProvider) As Boolean Implements IConvertible.ToBoolean
            Return Conversions.ToBoolean(V())
        End Function

        Public Function ToByte(ByVal provider As IFormatProvider) As Byte Implements IConvertible.ToByte
            Return Conversions.ToByte(V())
        End Function

        Public Function ToChar(ByVal provider As IFormatProvider) As Char Implements IConvertible.ToChar
            Return Conversions.ToChar(V())
        End Function

        Public Function ToDateTime(ByVal provider As IFormatProvider) As Date Implements IConvertible.ToDateTime
            Return Conversions.ToDate(V())
        End Function

        Public Function ToDecimal(ByVal provider As IFormatProvider) As Decimal Implements IConvertible.ToDecimal
            Return Conversions.ToDecimal(V())
        End Function

        Public Function ToDouble(ByVal provider As IFormatProvider) As Double Implements IConvertible.ToDouble
            Return Conversions.ToDouble(V())
        End Function

        Public Function ToInt16(ByVal provider As IFormatProvider) As Short Implements IConvertible.ToInt16
            Return Conversions.ToShort(V())
        End Function

        Public Function ToInt32(ByVal provider As IFormatProvider) As Integer Implements IConvertible.ToInt32
            Return Conversions.ToInteger(V())
        End Function

        Public Function ToInt64(ByVal provider As IFormatProvider) As Long Implements IConvertible.ToInt64
            Return Conversions.ToLong(V())
        End Function

        Public Function ToSByte(ByVal provider As IFormatProvider) As SByte Implements IConvertible.ToSByte
            Return C().ToSByte(provider)
        End Function

        Public Function ToSingle(ByVal provider As IFormatProvider) As Single Implements IConvertible.ToSingle
            Return Conversions.ToSingle(V())
        End Function

        Public Overloads Function ToString(ByVal provider As IFormatProvider) As String Implements IConvertible.ToString
            Dim o As Object = V()
            If TypeOf o Is IConvertible Then Return CType(o, IConvertible).ToString(provider)
            Return Conversions.ToString(o)
        End Function

        Public Function ToType(ByVal conversionType As Type, ByVal provider As IFormatProvider) As Object Implements IConvertible.ToType
            If conversionType Is GetType(Field) OrElse conversionType Is GetType(Object) Then Return Me
            Return Convert.ChangeType(V(), conversionType, provider)
        End Function

        Public Function ToUInt16(ByVal provider As IFormatProvider) As UShort Implements IConvertible.ToUInt16
            Return C().ToUInt16(provider)
        End Function

        Public Function ToUInt32(ByVal provider As IFormatProvider) As UInteger Implements IConvertible.ToUInt32
            Return C().ToUInt32(provider)
        End Function

        Public Function ToUInt64(ByVal provider As IFormatProvider) As ULong Implements IConvertible.ToUInt64
            Return C().ToUInt64(provider)
        End Function

        ' ---- conversions where a Field is written in place of its Value

        Public Shared Narrowing Operator CType(ByVal f As Field) As String
            Return Conversions.ToString(f.Value)
        End Operator

        Public Shared Narrowing Operator CType(ByVal f As Field) As Boolean
            Return Conversions.ToBoolean(f.Value)
        End Operator

        Public Shared Narrowing Operator CType(ByVal f As Field) As Byte
            Return Conversions.ToByte(f.Value)
        End Operator

        Public Shared Narrowing Operator CType(ByVal f As Field) As Short
            Return Conversions.ToShort(f.Value)
        End Operator

        Public Shared Narrowing Operator CType(ByVal f As Field) As Integer
            Return Conversions.ToInteger(f.Value)
        End Operator

        Public Shared Narrowing Operator CType(ByVal f As Field) As Long
            Return Conversions.ToLong(f.Value)
        End Operator

        Public Shared Narrowing Operator CType(ByVal f As Field) As Single
            Return Conversions.ToSingle(f.Value)
        End Operator

        Public Shared Narrowing Operator CType(ByVal f As Field) As Double
            Return Conversions.ToDouble(f.Value)
        End Operator

        Public Shared Narrowing Operator CType(ByVal f As Field) As Decimal
            Return Conversions.ToDecimal(f.Value)
        End Operator

        Public Shared Narrowing Operator CType(ByVal f As Field) As Date
            Return Conversions.ToDate(f.Value)
        End Operator

        ' ---- operators on the Value (also found by late binding on Object operands)

        Public Shared Operator =(ByVal a As Field, ByVal b As Field) As Object
            Return Operators.CompareObjectEqual(a.Value, b.Value, False)
        End Operator

        Public Shared Operator <>(ByVal a As Field, ByVal b As Field) As Object
            Return Operators.CompareObjectNotEqual(a.Value, b.Value, False)
        End Operator

        Public Shared Operator =(ByVal a As Field, ByVal b As Object) As Object
            Return Operators.CompareObjectEqual(a.Value, Unwrap(b), False)
        End Operator

        Public Shared Operator <>(ByVal a As Field, ByVal b As Object) As Object
            Return Operators.CompareObjectNotEqual(a.Value, Unwrap(b), False)
        End Operator

        Public Shared Operator =(ByVal a As Object, ByVal b As Field) As Object
            Return Operators.CompareObjectEqual(Unwrap(a), b.Value, False)
        End Operator

        Public Shared Operator <>(ByVal a As Object, ByVal b As Field) As Object
            Return Operators.CompareObjectNotEqual(Unwrap(a), b.Value, False)
        End Operator

        Public Shared Operator <(ByVal a As Field, ByVal b As Object) As Object
            Return Operators.CompareObjectLess(a.Value, Unwrap(b), False)
        End Operator

        Public Shared Operator >(ByVal a As Field, ByVal b As Object) As Object
            Return Operators.CompareObjectGreater(a.Value, Unwrap(b), False)
        End Operator

        Public Shared Operator <(ByVal a As Object, ByVal b As Field) As Object
            Return Operators.CompareObjectLess(Unwrap(a), b.Value, False)
        End Operator

        Public Shared Operator >(ByVal a As Object, ByVal b As Field) As Object
            Return Operators.CompareObjectGreater(Unwrap(a), b.Value, False)
        End Operator

        Public Shared Operator <=(ByVal a As Field, ByVal b As Object) As Object
            Return Operators.CompareObjectLessEqual(a.Value, Unwrap(b), False)
        End Operator

        Public Shared Operator >=(ByVal a As Field, ByVal b As Object) As Object
            Return Operators.CompareObjectGreaterEqual(a.Value, Unwrap(b), False)
        End Operator

        Public Shared Operator <=(ByVal a As Object, ByVal b As Field) As Object
            Return Operators.CompareObjectLessEqual(Unwrap(a), b.Value, False)
        End Operator

        Public Shared Operator >=(ByVal a As Object, ByVal b As Field) As Object
            Return Operators.CompareObjectGreaterEqual(Unwrap(a), b.Value, False)
        End Operator

        Public Shared Operator +(ByVal a As Field, ByVal b As Object) As Object
            Return Operators.AddObject(a.Value, Unwrap(b))
        End Operator

        Public Shared Operator +(ByVal a As Object, ByVal b As Field) As Object
            Return Operators.AddObject(Unwrap(a), b.Value)
        End Operator

        Public Shared Operator -(ByVal a As Field, ByVal b As Object) As Object
            Return Operators.SubtractObject(a.Value, Unwrap(b))
        End Operator

        Public Shared Operator -(ByVal a As Object, ByVal b As Field) As Object
            Return Operators.SubtractObject(Unwrap(a), b.Value)
        End Operator

        Public Shared Operator *(ByVal a As Field, ByVal b As Object) As Object
            Return Operators.MultiplyObject(a.Value, Unwrap(b))
        End Operator

        Public Shared Operator *(ByVal a As Object, ByVal b As Field) As Object
            Return Operators.MultiplyObject(Unwrap(a), b.Value)
        End Operator

        Public Shared Operator /(ByVal a As Field, ByVal b As Object) As Object
            Return Operators.DivideObject(a.Value, Unwrap(b))
        End Operator

        Public Shared Operator /(ByVal a As Object, ByVal b As Field) As Object
            Return Operators.DivideObject(Unwrap(a), b.Value)
        End Operator

        Public Shared Operator &(ByVal a As Field, ByVal b As Object) As Object
            Return Operators.ConcatenateObject(a.Value, Unwrap(b))
        End Operator

        Public Shared Operator &(ByVal a As Object, ByVal b As Field) As Object
            Return Operators.ConcatenateObject(Unwrap(a), b.Value)
        End Operator
    End Class

    Public Class FieldClass
        Inherits Field
    End Class

    ''' <summary>
    ''' The Fields of a recordset (by name, "[name]", "TABLE.name" or position) or of a TableDef.
    ''' </summary>
    Public Class Fields
        Implements IEnumerable

        Friend ReadOnly List As New List(Of Field)
        Friend Rs As Recordset
        Friend Owner As TableDef

        Friend Sub New()
        End Sub

        Default Public ReadOnly Property Item(ByVal Index As Object) As Field
            Get
                Index = Field.Unwrap(Index)
                If Owner IsNot Nothing Then Owner.LoadFields()
                If TypeOf Index Is String Then
                    If Rs IsNot Nothing Then
                        Dim k As Integer = Rs.ColumnIndex(CStr(Index))
                        If k < 0 Then Throw JetErrors.Make(3265)
                        Return List(k)
                    End If
                    Dim nm As String = JetConnection.BareName(CStr(Index))
                    For Each f As Field In List
                        If String.Equals(f.Name, nm, StringComparison.OrdinalIgnoreCase) Then Return f
                    Next
                    Throw JetErrors.Make(3265)
                End If
                Dim i As Integer = Conversions.ToInteger(Index)
                If i < 0 OrElse i >= List.Count Then Throw JetErrors.Make(3265)
                Return List(i)
            End Get
        End Property

        Public ReadOnly Property Count() As Integer
            Get
                If Owner IsNot Nothing Then Owner.LoadFields()
                Return List.Count
            End Get
        End Property

        Public Sub Append(ByVal [Object] As Object)
            Dim f As Field = TryCast([Object], Field)
            If f Is Nothing OrElse Rs IsNot Nothing Then Throw JetErrors.Make(3219)
            If Owner IsNot Nothing AndAlso Owner.IsBound Then
                Owner.AppendField(f)
                Return
            End If
            For Each x As Field In List
                If String.Equals(x.Name, f.Name, StringComparison.OrdinalIgnoreCase) Then Throw JetErrors.Make(3191)
            Next
            List.Add(f)
        End Sub

        Public Sub Delete(ByVal Name As String)
            If Rs IsNot Nothing Then Throw JetErrors.Make(3219)
            If Owner IsNot Nothing AndAlso Owner.IsBound Then
                Owner.DeleteField(Name)
                Return
            End If
            Dim i As Integer = List.FindIndex(Function(x) String.Equals(x.Name, Name, StringComparison.OrdinalIgnoreCase))
            If i < 0 Then Throw JetErrors.Make(3265)
            List.RemoveAt(i)
        End Sub

        Public Sub Refresh()
            If Owner IsNot Nothing AndAlso Owner.IsBound Then Owner.ReloadFields()
        End Sub

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            If Owner IsNot Nothing Then Owner.LoadFields()
            Return List.ToArray().GetEnumerator()
        End Function
    End Class

End Namespace
