' Stand-in for DAO's TableDef, Index and QueryDef objects and their collections. New objects are
' filled in and appended (TableDefs.Append creates the table with its fields and indexes); a TableDef
' taken from Database.TableDefs is bound to its table, so Fields.Append adds the column at once,
' Fields.Delete drops it and Indexes.Append creates the index. QueryDefs are views.
Imports Microsoft.VisualBasic.CompilerServices

Namespace DAO

    Public Class TableDef
        Private m_Name As String
        Private ReadOnly m_Fields As New Fields()
        Private ReadOnly m_Indexes As New Indexes()
        Friend Db As Database
        Private FieldsLoaded As Boolean

        Public Sub New()
            m_Fields.Owner = Me
            m_Indexes.Owner = Me
        End Sub

        Friend Sub New(ByVal Db As Database, ByVal Name As String)
            Me.New()
            Me.Db = Db
            m_Name = Name
        End Sub

        Friend ReadOnly Property IsBound() As Boolean
            Get
                Return Db IsNot Nothing
            End Get
        End Property

        Public Property Name() As String
            Get
                Return m_Name
            End Get
            Set(ByVal value As String)
                ' Setting Name on a TableDef that is bound to an existing table throws error 3219
                ' in this stub, whereas DAO renames the table.
                If IsBound Then Throw JetErrors.Make(3219)
                m_Name = value
            End Set
        End Property

        Public ReadOnly Property Fields() As Fields
            Get
                Return m_Fields
            End Get
        End Property

        Public ReadOnly Property Indexes() As Indexes
            Get
                Return m_Indexes
            End Get
        End Property

        Friend Sub LoadFields()
            If Not IsBound OrElse FieldsLoaded Then Return
            ReloadFields()
        End Sub

        Friend Sub ReloadFields()
            If Not IsBound Then Return
            m_Fields.List.Clear()
            Dim ti As TableInfo = Db.Jet.Table(m_Name)
            If ti Is Nothing Then Throw JetErrors.Make(3265)
            For Each c As ColumnInfo In ti.Columns
                m_Fields.List.Add(New Field(Me, c))
            Next
            FieldsLoaded = True
        End Sub

        Friend Sub AppendField(ByVal f As Field)
            Db.Jet.Atomic(Function()
                              Db.Jet.AddColumn(m_Name, f.ToColumnDef(), 3191)
                              Return 0
                          End Function)
            ReloadFields()
        End Sub

        Friend Sub DeleteField(ByVal name As String)
            Db.Jet.Atomic(Function()
                              Db.Jet.DropColumn(m_Name, name)
                              Return 0
                          End Function)
            ReloadFields()
        End Sub

        Friend Sub RenameField(ByVal oldName As String, ByVal newName As String)
            Db.Jet.Atomic(Function()
                              Db.Jet.RenameColumn(m_Name, oldName, newName)
                              Return 0
                          End Function)
        End Sub

        Friend Sub AppendIndex(ByVal ix As Index)
            Db.Jet.Atomic(Function()
                              ' Only Unique and Primary reach the created index, and they are
                              ' merged into one flag; Required and IgnoreNulls are stored on the
                              ' Index but have no effect here, while DAO applies all four.
                              Db.Jet.CreateIndex(m_Name, ix.Name, ix.Unique OrElse ix.Primary, ix.ColumnsSql())
                              Return 0
                          End Function)
        End Sub
    End Class

    Public Class TableDefClass
        Inherits TableDef
    End Class

    Public Class TableDefs
        Implements IEnumerable

        Private ReadOnly Db As Database

        Friend Sub New(ByVal Db As Database)
            Me.Db = Db
        End Sub

        Default Public ReadOnly Property Item(ByVal Index As Object) As TableDef
            Get
                Index = Field.Unwrap(Index)
                Db.CheckOpen()
                If TypeOf Index Is String Then
                    Dim ti As TableInfo = Db.Jet.Table(JetConnection.BareName(CStr(Index)))
                    If ti Is Nothing OrElse ti.IsView Then Throw JetErrors.Make(3265)
                    Return New TableDef(Db, ti.Name)
                End If
                Dim names As List(Of String) = Db.Jet.ObjectNames(False)
                Dim i As Integer = Conversions.ToInteger(Index)
                If i < 0 OrElse i >= names.Count Then Throw JetErrors.Make(3265)
                Return New TableDef(Db, names(i))
            End Get
        End Property

        Public ReadOnly Property Count() As Integer
            Get
                Db.CheckOpen()
                Return Db.Jet.ObjectNames(False).Count
            End Get
        End Property

        Public Sub Append(ByVal [Object] As Object)
            Dim td As TableDef = TryCast([Object], TableDef)
            If td Is Nothing OrElse td.IsBound Then Throw JetErrors.Make(3219)
            Db.CheckOpen()
            Db.Jet.Atomic(Function()
                              Db.Jet.CreateTableFromDef(td)
                              Return 0
                          End Function)
            td.Db = Db
            td.ReloadFields()
        End Sub

        Public Sub Delete(ByVal Name As String)
            Db.CheckOpen()
            Db.Jet.Atomic(Function()
                              Db.Jet.DropTable(JetConnection.BareName(Name), 3265)
                              Return 0
                          End Function)
        End Sub

        Public Sub Refresh()
            Db.CheckOpen()
            Db.Jet.SchemaChanged()
        End Sub

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Db.CheckOpen()
            Dim res As New List(Of TableDef)
            For Each n As String In Db.Jet.ObjectNames(False)
                res.Add(New TableDef(Db, n))
            Next
            Return res.GetEnumerator()
        End Function
    End Class

    Public Class Index
        Private m_Name As String
        Private m_Fields As Object
        Private m_Primary As Boolean
        Private m_Unique As Boolean
        Private m_Required As Boolean
        Private m_IgnoreNulls As Boolean

        Public Property Name() As String
            Get
                Return m_Name
            End Get
            Set(ByVal value As String)
                m_Name = value
            End Set
        End Property

        ''' <summary>
        ''' The key, set as DAO allows it: a text such as "+UNITA_LOCALE;-RIFIUTO".
        ''' </summary>
        Public Property Fields() As Object
            Get
                Return m_Fields
            End Get
            Set(ByVal value As Object)
                m_Fields = value
            End Set
        End Property

        Public Property Primary() As Boolean
            Get
                Return m_Primary
            End Get
            Set(ByVal value As Boolean)
                m_Primary = value
            End Set
        End Property

        Public Property Unique() As Boolean
            Get
                Return m_Unique
            End Get
            Set(ByVal value As Boolean)
                m_Unique = value
            End Set
        End Property

        Public Property Required() As Boolean
            Get
                Return m_Required
            End Get
            Set(ByVal value As Boolean)
                m_Required = value
            End Set
        End Property

        Public Property IgnoreNulls() As Boolean
            Get
                Return m_IgnoreNulls
            End Get
            Set(ByVal value As Boolean)
                m_IgnoreNulls = value
            End Set
        End Property

        ''' <summary>
        ''' "+A;-B" as the column list "[A], [B] DESC".
        ''' </summary>
        Friend Function ColumnsSql() As String
            Dim parts As New List(Of String)
            For Each p As String In CStr(If(m_Fields, "")).Split(";"c)
                Dim s As String = p.Trim()
                If s = "" Then Continue For
                Dim desc As Boolean = s.StartsWith("-")
                If s.StartsWith("+") OrElse s.StartsWith("-") Then s = s.Substring(1).Trim()
                parts.Add(JetConnection.Quote(JetConnection.BareName(s)) & If(desc, " DESC", ""))
            Next
            If parts.Count = 0 Then Throw JetErrors.Make(3264)
            Return String.Join(", ", parts)
        End Function
    End Class

    Public Class IndexClass
        Inherits Index
    End Class

    Public Class Indexes
        Implements IEnumerable

        ''' <summary>
        ''' This list holds only the indexes appended before the TableDef is bound. A TableDef taken
        ''' from Database.TableDefs therefore shows a Count of 0 and enumerates nothing, unlike DAO,
        ''' which lists the table's existing indexes.
        ''' </summary>
        Friend ReadOnly List As New List(Of Index)
        Friend Owner As TableDef

        Friend Sub New()
        End Sub

        Public Sub Append(ByVal [Object] As Object)
            Dim ix As Index = TryCast([Object], Index)
            If ix Is Nothing OrElse String.IsNullOrEmpty(ix.Name) Then Throw JetErrors.Make(3219)
            If Owner IsNot Nothing AndAlso Owner.IsBound Then
                Owner.AppendIndex(ix)
            Else
                List.Add(ix)
            End If
        End Sub

        Public ReadOnly Property Count() As Integer
            Get
                Return List.Count
            End Get
        End Property

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return List.ToArray().GetEnumerator()
        End Function
    End Class

    Public Class QueryDef
        Private m_Name As String
        Private m_SQL As String
        Private ReadOnly m_Parameters As New Parameters()
        Friend Db As Database

        ''' <summary>
        ''' The values for the names in the SQL that are not columns ([pAnno] ...).
        ''' </summary>
        Public ReadOnly Property Parameters() As Parameters
            Get
                Return m_Parameters
            End Get
        End Property

        ''' <summary>
        ''' Options and LockEdit are ignored in this stub, unlike DAO, which applies them to the
        ''' Recordset it opens.
        ''' </summary>
        Public Function OpenRecordset(Optional ByVal Type As Object = Nothing, Optional ByVal Options As Object = Nothing, Optional ByVal LockEdit As Object = Nothing) As Recordset
            If Db Is Nothing Then Throw JetErrors.Make(3219)
            Return Db.OpenParameterQuery(m_SQL, Type, m_Parameters.Values())
        End Function

        Public Property Name() As String
            Get
                Return m_Name
            End Get
            Set(ByVal value As String)
                m_Name = value
            End Set
        End Property

        Public Property SQL() As String
            Get
                Return m_SQL
            End Get
            Set(ByVal value As String)
                m_SQL = value
            End Set
        End Property

        ''' <summary>
        ''' Close has an empty body in this stub, while in DAO it closes the QueryDef.
        ''' </summary>
        Public Sub Close()
        End Sub
    End Class

    Public Class QueryDefClass
        Inherits QueryDef
    End Class

    Public Class Parameter
        Private ReadOnly m_Name As String
        Private m_Value As Object

        Friend Sub New(ByVal Name As String)
            m_Name = Name
        End Sub

        Public ReadOnly Property Name() As String
            Get
                Return m_Name
            End Get
        End Property

        Public Property Value() As Object
            Get
                Return m_Value
            End Get
            Set(ByVal value As Object)
                m_Value = Field.Unwrap(value)
            End Set
        End Property
    End Class

    Public Class Parameters
        Implements IEnumerable

        Private ReadOnly List As New List(Of Parameter)

        Friend Sub New()
        End Sub

        Default Public ReadOnly Property Item(ByVal Index As Object) As Parameter
            Get
                Dim name As String = JetConnection.BareName(CStr(Field.Unwrap(Index)))
                For Each p As Parameter In List
                    If String.Equals(p.Name, name, StringComparison.OrdinalIgnoreCase) Then Return p
                Next
                ' An unknown name adds a new Parameter here instead of failing, whereas DAO raises
                ' error 3265 for a name the query does not declare.
                Dim np As New Parameter(name)
                List.Add(np)
                Return np
            End Get
        End Property

        Public ReadOnly Property Count() As Integer
            Get
                Return List.Count
            End Get
        End Property

        Friend Function Values() As Dictionary(Of String, Object)
            Dim d As New Dictionary(Of String, Object)(StringComparer.OrdinalIgnoreCase)
            For Each p As Parameter In List
                d(p.Name) = p.Value
            Next
            Return d
        End Function

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return List.ToArray().GetEnumerator()
        End Function
    End Class

    Public Class QueryDefs
        Implements IEnumerable

        Private ReadOnly Db As Database

        Friend Sub New(ByVal Db As Database)
            Me.Db = Db
        End Sub

        Default Public ReadOnly Property Item(ByVal Index As Object) As QueryDef
            Get
                Db.CheckOpen()
                Dim ti As TableInfo = Db.Jet.Table(JetConnection.BareName(CStr(Field.Unwrap(Index))))
                If ti Is Nothing OrElse Not ti.IsView Then Throw JetErrors.Make(3265)
                ' The QueryDef returned here has no Database set, so calling OpenRecordset on it
                ' throws error 3219. In DAO, a QueryDef taken from the collection can be opened
                ' directly.
                Return New QueryDef() With {.Name = ti.Name, .SQL = ti.Sql}
            End Get
        End Property

        Public ReadOnly Property Count() As Integer
            Get
                Db.CheckOpen()
                Return Db.Jet.ObjectNames(True).Count
            End Get
        End Property

        Public Sub Append(ByVal [Object] As Object)
            Dim qd As QueryDef = TryCast([Object], QueryDef)
            If qd Is Nothing OrElse String.IsNullOrEmpty(qd.Name) Then Throw JetErrors.Make(3219)
            Db.CheckOpen()
            Db.Jet.Atomic(Function()
                              Db.Jet.CreateView(qd.Name, qd.SQL)
                              Return 0
                          End Function)
        End Sub

        Public Sub Delete(ByVal Name As String)
            Db.CheckOpen()
            Db.Jet.Atomic(Function()
                              Db.Jet.DropView(JetConnection.BareName(Name))
                              Return 0
                          End Function)
        End Sub

        Public Sub Refresh()
            Db.CheckOpen()
            Db.Jet.SchemaChanged()
        End Sub

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Db.CheckOpen()
            Dim res As New List(Of QueryDef)
            For Each n As String In Db.Jet.ObjectNames(True)
                res.Add(Item(n))
            Next
            Return res.GetEnumerator()
        End Function
    End Class

End Namespace
