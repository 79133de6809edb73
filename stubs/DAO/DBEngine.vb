' Stand-in for DAO's DBEngine (its default workspace) and Database. A database is one SQLite file
' at the path the program gives; the ";PWD=..." connect string and locale arguments do not apply to
' it. BeginTrans/CommitTrans/Rollback nest and span every open database, as the workspace
' transaction does: each level is an SQLite savepoint on each open file. A file closed while a
' transaction is pending keeps its changes in the workspace until the transaction ends; opening
' it again meanwhile goes on with them.
Imports System.IO
Imports Microsoft.VisualBasic.CompilerServices

Namespace DAO

    Public Class DBEngine
        Friend ReadOnly OpenDatabases As New List(Of Database)
        Friend Level As Integer
        Friend ReadOnly Held As New List(Of JetConnection)
        Private ReadOnly m_Errors As New Errors()
        Private ReadOnly m_Workspaces As New Workspaces()

        Public ReadOnly Property Errors() As Errors
            Get
                Return m_Errors
            End Get
        End Property

        Public ReadOnly Property Workspaces() As Workspaces
            Get
                Return m_Workspaces
            End Get
        End Property

        Public Function OpenDatabase(ByVal Name As String, Optional ByVal Options As Object = Nothing, Optional ByVal [ReadOnly] As Object = Nothing, Optional ByVal Connect As Object = Nothing) As Database
            Dim p As String = JetConnection.ResolvePath(Name)
            Dim jc As JetConnection = Held.Find(Function(j) String.Equals(j.Path, p, StringComparison.OrdinalIgnoreCase))
            If jc IsNot Nothing Then
                Held.Remove(jc)
                Dim db As New Database(Me, jc, Name)
                OpenDatabases.Add(db)
                Return db
            End If
            Return Register(New Database(Me, JetConnection.Open(Name), Name))
        End Function

        Public Function CreateDatabase(ByVal Name As String, ByVal Locale As String, Optional ByVal Options As Object = Nothing) As Database
            Return Register(New Database(Me, JetConnection.Create(Name), Name))
        End Function

        Private Function Register(ByVal db As Database) As Database
            For l As Integer = 1 To Level
                db.Jet.Savepoint("jet_tr" & l)
            Next
            OpenDatabases.Add(db)
            Return db
        End Function

        ''' <summary>
        ''' Writes a compacted copy of SrcName to DstName (which must not exist yet).
        ''' </summary>
        Public Sub CompactDatabase(ByVal SrcName As String, ByVal DstName As String, Optional ByVal DstLocale As Object = Nothing, Optional ByVal Options As Object = Nothing, Optional ByVal SrcLocale As Object = Nothing)
            Dim dst As String = JetConnection.ResolvePath(DstName)
            If File.Exists(dst) Then Throw JetErrors.Make(3204)
            Using src As JetConnection = JetConnection.Open(SrcName)
                Try
                    src.NonQuery("VACUUM INTO @p0", dst)
                Catch ex As SqliteException
                    Throw JetErrors.FromException(ex)
                End Try
            End Using
        End Sub

        ''' <summary>
        ''' The files the workspace's transactions span: the open ones and the held ones.
        ''' </summary>
        Private Function Files() As List(Of JetConnection)
            Return OpenDatabases.Select(Function(db) db.Jet).Concat(Held).ToList()
        End Function

        ''' <summary>
        ''' At the end of the outermost transaction the held files are closed.
        ''' </summary>
        Private Sub Ended()
            If Level > 0 Then Return
            For Each jc As JetConnection In Held
                jc.Close()
            Next
            Held.Clear()
        End Sub

        Public Sub BeginTrans()
            For Each jc As JetConnection In Files()
                jc.Savepoint("jet_tr" & (Level + 1))
            Next
            Level += 1
        End Sub

        Public Sub CommitTrans(Optional ByVal Options As Integer = 0)
            If Level = 0 Then Throw JetErrors.Make(3034)
            For Each jc As JetConnection In Files()
                Try
                    jc.Release("jet_tr" & Level)
                Catch ex As SqliteException
                    If Not ex.Message.ToLowerInvariant().Contains("no such savepoint") Then Throw JetErrors.FromException(ex)
                End Try
            Next
            Level -= 1
            Ended()
        End Sub

        Public Sub Rollback()
            If Level = 0 Then Throw JetErrors.Make(3034)
            For Each jc As JetConnection In Files()
                Try
                    jc.RollbackTo("jet_tr" & Level)
                Catch ex As SqliteException
                End Try
            Next
            Level -= 1
            Ended()
        End Sub

        ''' <summary>
        ''' Nothing is cached outside SQLite, so there is nothing to refresh or free.
        ''' </summary>
        Public Sub Idle(Optional ByVal Action As Object = Nothing)
        End Sub
    End Class

    Public Class DBEngineClass
        Inherits DBEngine
    End Class

    ''' <summary>
    ''' The engine's one default workspace.
    ''' </summary>
    Public Class Workspaces
        Public ReadOnly Property Count() As Integer
            Get
                Return 1
            End Get
        End Property
    End Class

    Public Class Database
        Friend Jet As JetConnection
        Private ReadOnly Engine As DBEngine
        Private ReadOnly m_Name As String
        Private ReadOnly m_TableDefs As TableDefs
        Private ReadOnly m_QueryDefs As QueryDefs
        Private m_RecordsAffected As Integer
        Private m_Closed As Boolean

        Friend Sub New(ByVal Engine As DBEngine, ByVal Jet As JetConnection, ByVal Name As String)
            Me.Engine = Engine
            Me.Jet = Jet
            m_Name = Name
            m_TableDefs = New TableDefs(Me)
            m_QueryDefs = New QueryDefs(Me)
        End Sub

        Friend Sub CheckOpen()
            If m_Closed OrElse Jet Is Nothing OrElse Not Jet.IsOpen Then Throw JetErrors.Make(3420)
        End Sub

        Public ReadOnly Property Name() As String
            Get
                Return m_Name
            End Get
        End Property

        Public ReadOnly Property TableDefs() As TableDefs
            Get
                CheckOpen()
                Return m_TableDefs
            End Get
        End Property

        Public ReadOnly Property QueryDefs() As QueryDefs
            Get
                CheckOpen()
                Return m_QueryDefs
            End Get
        End Property

        Public ReadOnly Property RecordsAffected() As Integer
            Get
                Return m_RecordsAffected
            End Get
        End Property

        ''' <summary>
        ''' Type is a RecordsetTypeEnum value; without it a table name opens as a table, anything
        ''' else as a dynaset.
        ''' </summary>
        Public Function OpenRecordset(ByVal Name As String, Optional ByVal Type As Object = Nothing, Optional ByVal Options As Object = Nothing, Optional ByVal LockEdit As Object = Nothing) As Recordset
            CheckOpen()
            Dim ti As TableInfo = Jet.NamedObject(Name)
            Dim t As Integer
            If Type Is Nothing OrElse TypeOf Type Is Reflection.Missing Then
                t = If(ti IsNot Nothing AndAlso Not ti.IsView, RecordsetTypeEnum.dbOpenTable, RecordsetTypeEnum.dbOpenDynaset)
            Else
                t = Conversions.ToInteger(Type)
            End If
            If t = RecordsetTypeEnum.dbOpenTable Then
                If ti Is Nothing Then
                    If JetConnection.IsBareName(Name) Then Throw JetErrors.Make(3078, JetConnection.BareName(Name))
                    Throw JetErrors.Make(3219)
                End If
                If ti.IsView Then Throw JetErrors.Make(3219)
                Dim sql As String = "SELECT * FROM " & JetConnection.Quote(ti.Name)
                Return New Recordset(Me, t, Jet.Query(sql, Nothing, True, 0), Function(order) Jet.Query(sql & order, Nothing, True))
            End If
            Return New Recordset(Me, t, Jet.Query(Name, Nothing, t = RecordsetTypeEnum.dbOpenDynaset))
        End Function

        ''' <summary>
        ''' A QueryDef's SQL opened with its parameter values.
        ''' </summary>
        Friend Function OpenParameterQuery(ByVal sql As String, ByVal Type As Object, ByVal values As Dictionary(Of String, Object)) As Recordset
            CheckOpen()
            Dim t As Integer = RecordsetTypeEnum.dbOpenDynaset
            If Type IsNot Nothing AndAlso Not TypeOf Type Is Reflection.Missing Then t = Conversions.ToInteger(Type)
            If t = RecordsetTypeEnum.dbOpenTable Then Throw JetErrors.Make(3219)
            Return New Recordset(Me, t, Jet.Query(sql, Nothing, t = RecordsetTypeEnum.dbOpenDynaset, -1, values))
        End Function

        ''' <summary>
        ''' Runs an action query or DDL statement. Without dbFailOnError, rows that break a key or
        ''' a required field are left out without an error, as in Jet.
        ''' </summary>
        Public Sub Execute(ByVal Query As String, Optional ByVal Options As Object = Nothing)
            CheckOpen()
            Dim opt As Integer = 0
            If Options IsNot Nothing AndAlso Not TypeOf Options Is Reflection.Missing Then opt = Conversions.ToInteger(Options)
            m_RecordsAffected = Jet.Execute(Query, (opt And RecordsetOptionEnum.dbFailOnError) <> 0)
        End Sub

        ''' <summary>
        ''' With a name, the query is saved at once (as a view).
        ''' </summary>
        Public Function CreateQueryDef(Optional ByVal Name As Object = Nothing, Optional ByVal SQLText As Object = Nothing) As QueryDef
            CheckOpen()
            Dim qd As New QueryDef()
            qd.Db = Me
            If Name IsNot Nothing AndAlso Not TypeOf Name Is Reflection.Missing Then qd.Name = CStr(Name)
            If SQLText IsNot Nothing AndAlso Not TypeOf SQLText Is Reflection.Missing Then qd.SQL = CStr(SQLText)
            If Not String.IsNullOrEmpty(qd.Name) Then m_QueryDefs.Append(qd)
            Return qd
        End Function

        Public Sub Close()
            CheckOpen()
            Engine.OpenDatabases.Remove(Me)
            m_Closed = True
            If Engine.Level > 0 Then
                Engine.Held.Add(Jet)
            Else
                Jet.Close()
            End If
        End Sub
    End Class

End Namespace
