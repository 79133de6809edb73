' Stand-in for the System.Data.OleDb types the program uses with the Jet OLE DB provider
' (Provider=Microsoft.Jet.OLEDB.4.0), which does not exist here. Compiled into the program, so these
' types are taken before System.Data's. "Data Source" names the same SQLite file the DAO stand-in
' opens, and the SQL goes through the same Jet translation (DAO.JetConnection), outside any DAO
' transaction, as a separate OLE DB connection is.
Namespace Global.System.Data.OleDb

    Public Class OleDbConnection
        Implements IDisposable

        Private ReadOnly m_ConnectionString As String
        Friend Jet As Global.DAO.JetConnection

        Public Sub New(ByVal connectionString As String)
            m_ConnectionString = connectionString
        End Sub

        Public ReadOnly Property ConnectionString() As String
            Get
                Return m_ConnectionString
            End Get
        End Property

        Public ReadOnly Property State() As ConnectionState
            Get
                Return If(Jet Is Nothing, ConnectionState.Closed, ConnectionState.Open)
            End Get
        End Property

        ''' <summary>
        ''' The value of Data Source in the connection string, quotes removed.
        ''' </summary>
        Private Function DataSource() As String
            For Each part As String In m_ConnectionString.Split(";"c)
                Dim eq As Integer = part.IndexOf("="c)
                If eq < 0 Then Continue For
                If String.Equals(part.Substring(0, eq).Trim(), "Data Source", StringComparison.OrdinalIgnoreCase) Then
                    Return part.Substring(eq + 1).Trim().Trim(""""c, "'"c)
                End If
            Next
            Throw New InvalidOperationException("The ConnectionString property has not been initialized.")
        End Function

        Public Sub Open()
            If Jet IsNot Nothing Then Throw New InvalidOperationException("The connection is already open.")
            Jet = Global.DAO.JetConnection.Open(DataSource())
        End Sub

        Public Sub Close()
            If Jet IsNot Nothing Then Jet.Close()
            Jet = Nothing
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            Close()
        End Sub
    End Class

    Public Class OleDbParameter
        Private ReadOnly m_ParameterName As String
        Private m_Value As Object

        Friend Sub New(ByVal parameterName As String, ByVal value As Object)
            m_ParameterName = parameterName
            m_Value = value
        End Sub

        Public ReadOnly Property ParameterName() As String
            Get
                Return m_ParameterName
            End Get
        End Property

        Public Property Value() As Object
            Get
                Return m_Value
            End Get
            Set(ByVal value As Object)
                m_Value = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Parameters bind to the ? placeholders by position, as with OLE DB.
    ''' </summary>
    Public Class OleDbParameterCollection
        Friend ReadOnly List As New List(Of OleDbParameter)

        Public Function AddWithValue(ByVal parameterName As String, ByVal value As Object) As OleDbParameter
            Dim p As New OleDbParameter(parameterName, value)
            List.Add(p)
            Return p
        End Function

        Public ReadOnly Property Count() As Integer
            Get
                Return List.Count
            End Get
        End Property

        Friend Function Values() As List(Of Object)
            Return List.Select(Function(p) p.Value).ToList()
        End Function
    End Class

    Public Class OleDbCommand
        Implements IDisposable

        Private m_CommandText As String
        Private m_Connection As OleDbConnection
        Private ReadOnly m_Parameters As New OleDbParameterCollection()

        Public Sub New()
        End Sub

        Public Sub New(ByVal cmdText As String, ByVal connection As OleDbConnection)
            m_CommandText = cmdText
            m_Connection = connection
        End Sub

        Public Property CommandText() As String
            Get
                Return m_CommandText
            End Get
            Set(ByVal value As String)
                m_CommandText = value
            End Set
        End Property

        Public Property Connection() As OleDbConnection
            Get
                Return m_Connection
            End Get
            Set(ByVal value As OleDbConnection)
                m_Connection = value
            End Set
        End Property

        Public ReadOnly Property Parameters() As OleDbParameterCollection
            Get
                Return m_Parameters
            End Get
        End Property

        Friend Function OpenJet() As Global.DAO.JetConnection
            If m_Connection Is Nothing OrElse m_Connection.Jet Is Nothing Then
                Throw New InvalidOperationException("ExecuteReader requires an open and available Connection.")
            End If
            Return m_Connection.Jet
        End Function

        ''' <summary>
        ''' The first column of the first row, Nothing when the query gives no row.
        ''' </summary>
        Public Function ExecuteScalar() As Object
            Return OpenJet().ExecuteScalar(m_CommandText, m_Parameters.Values())
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub
    End Class

    Public Class OleDbDataAdapter
        Implements IDisposable

        Private ReadOnly m_SelectCommand As OleDbCommand

        Public Sub New(ByVal selectCommand As OleDbCommand)
            m_SelectCommand = selectCommand
        End Sub

        ''' <summary>
        ''' Adds the rows of the select command to dataTable, with Jet's column names and types.
        ''' </summary>
        Public Function Fill(ByVal dataTable As DataTable) As Integer
            Return m_SelectCommand.OpenJet().FillDataTable(m_SelectCommand.CommandText, m_SelectCommand.Parameters.Values(), dataTable)
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub
    End Class

End Namespace
