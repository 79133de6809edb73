' Stand-in for DAO's Errors collection and Error object, and for the way the Jet engine reports a
' failure: a COMException whose HRESULT is &H800A0000 + the Jet error number, so that Err.Number
' gives the Jet number and COMException.ErrorCode the value the program tests.
Imports System.Runtime.InteropServices

Namespace DAO

    Public Class [Error]
        Private ReadOnly m_Number As Integer
        Private ReadOnly m_Description As String
        Private ReadOnly m_Source As String

        Friend Sub New(ByVal Number As Integer, ByVal Description As String, ByVal Source As String)
            m_Number = Number
            m_Description = Description
            m_Source = Source
        End Sub

        Public ReadOnly Property Number() As Integer
            Get
                Return m_Number
            End Get
        End Property

        Public ReadOnly Property Description() As String
            Get
                Return m_Description
            End Get
        End Property

        Public ReadOnly Property Source() As String
            Get
                Return m_Source
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Holds the errors of the last failed operation, as DAO does; a later success leaves them.
    ''' </summary>
    Public Class Errors
        Implements IEnumerable

        Public ReadOnly Property Count() As Integer
            Get
                SyncLock JetErrors.Last
                    Return JetErrors.Last.Count
                End SyncLock
            End Get
        End Property

        Default Public ReadOnly Property Item(ByVal Index As Object) As [Error]
            Get
                SyncLock JetErrors.Last
                    Dim i As Integer = CInt(Index)
                    If i < 0 OrElse i >= JetErrors.Last.Count Then Throw JetErrors.Make(3265)
                    Return JetErrors.Last(i)
                End SyncLock
            End Get
        End Property

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            SyncLock JetErrors.Last
                Return JetErrors.Last.ToArray().GetEnumerator()
            End SyncLock
        End Function
    End Class

    Friend Module JetErrors
        Friend ReadOnly Last As New List(Of [Error])

        Private Function Text(ByVal Number As Integer) As String
            Select Case Number
                Case 3001 : Return "Invalid argument."
                Case 3010 : Return "Table '{0}' already exists."
                Case 3012 : Return "Object '{0}' already exists."
                Case 3020 : Return "Update or CancelUpdate without AddNew or Edit."
                Case 3021 : Return "No current record."
                Case 3022 : Return "The changes you requested to the table were not successful because they would create duplicate values in the index, primary key, or relationship."
                Case 3024 : Return "Could not find file '{0}'."
                Case 3027 : Return "Cannot update. Database or object is read-only."
                Case 3034 : Return "You tried to commit or rollback a transaction without first beginning a transaction."
                Case 3043 : Return "Disk or network error."
                ' The count in this text is always 1, with the missing name after it in
                ' parentheses; DAO states how many parameters the query actually expects.
                Case 3061 : Return "Too few parameters. Expected 1. ({0})"
                Case 3065 : Return "Cannot execute a select query."
                Case 3075 : Return "Syntax error in query expression '{0}'."
                Case 3078 : Return "The Microsoft Jet database engine cannot find the input table or query '{0}'. Make sure it exists and that its name is spelled correctly."
                Case 3085 : Return "Undefined function '{0}' in expression."
                Case 3129 : Return "Invalid SQL statement; expected 'DELETE', 'INSERT', 'PROCEDURE', 'SELECT', or 'UPDATE'."
                Case 3127 : Return "The INSERT INTO statement contains the following unknown field name: '{0}'."
                Case 3163 : Return "The field is too small to accept the amount of data you attempted to add."
                Case 3167 : Return "Record is deleted."
                Case 3191 : Return "Cannot define field more than once."
                Case 3204 : Return "Database already exists."
                Case 3218 : Return "Could not update; currently locked."
                Case 3219 : Return "Invalid operation."
                Case 3251 : Return "Operation is not supported for this type of object."
                Case 3264 : Return "No field defined--cannot append TableDef or Index."
                Case 3265 : Return "Item not found in this collection."
                Case 3314 : Return "The field '{0}' cannot contain a Null value because the Required property for this field is set to True."
                Case 3343 : Return "Unrecognized database format '{0}'."
                Case 3349 : Return "Numeric field overflow."
                Case 3375 : Return "Table '{0}' already has an index named '{1}'."
                Case 3376 : Return "Table '{0}' does not exist."
                Case 3380 : Return "Field '{0}' already exists in table '{1}'."
                Case 3420 : Return "Object invalid or no longer set."
                Case 3421 : Return "Data type conversion error."
                Case 3800 : Return "'{0}' is not an index in this table."
                Case Else : Return "{0}"
            End Select
        End Function

        ''' <summary>
        ''' Builds the exception for Jet error Number and records it as the engine's last error.
        ''' </summary>
        Friend Function Make(ByVal Number As Integer, ByVal ParamArray Args() As Object) As COMException
            Dim desc As String = Text(Number)
            Try
                desc = String.Format(desc, If(Args, New Object() {}).Concat(New Object() {"", ""}).ToArray())
            Catch ex As FormatException
            End Try
            Dim failure As New COMException(desc, &H800A0000 Or Number)
            ' Source is always DAO.Database, whatever object failed; in DAO it names the object
            ' that raised the error, such as DAO.Recordset or DAO.Field.
            failure.Source = "DAO.Database"
            SyncLock Last
                ' Each failure leaves exactly one Error here, while DAO's Errors collection can
                ' hold several for a single failure, as with ODBC sources.
                Last.Clear()
                Last.Add(New [Error](Number, desc, "DAO.Database"))
            End SyncLock
            Return failure
        End Function

        ''' <summary>
        ''' Turns an SQLite failure into the Jet error Jet gives for the same cause. Exceptions
        ''' that already carry a Jet number pass through unchanged.
        ''' </summary>
        Friend Function FromException(ByVal ex As Exception) As Exception
            If TypeOf ex Is COMException Then Return ex
            If Not TypeOf ex Is SqliteException Then Return ex
            Dim msg As String = ex.Message
            Dim low As String = msg.ToLowerInvariant()
            Dim detail As String = msg
            Dim colon As Integer = msg.LastIndexOf(":"c)
            If colon >= 0 Then detail = msg.Substring(colon + 1).Trim()
            If low.Contains("unique constraint") OrElse low.Contains("is not unique") Then Return Make(3022)
            If low.Contains("not null constraint") OrElse low.Contains("may not be null") Then Return Make(3314, detail)
            If low.Contains("no such table") Then Return Make(3078, detail)
            If low.Contains("has no column named") Then Return Make(3127, detail)
            If low.Contains("no such column") Then Return Make(3061, detail)
            If low.Contains("no such function") Then Return Make(3085, detail)
            ' The table name is passed as an empty string, so the message reads "in table ''"; DAO
            ' names the table.
            If low.Contains("duplicate column") Then Return Make(3380, detail, "")
            If low.Contains("already exists") Then Return Make(3010, detail)
            If low.Contains("locked") OrElse low.Contains("busy") Then Return Make(3218)
            If low.Contains("not a database") OrElse low.Contains("encrypted") Then Return Make(3343, detail)
            If low.Contains("readonly") OrElse low.Contains("read-only") Then Return Make(3027)
            If low.Contains("i/o") OrElse low.Contains("unable to open") OrElse low.Contains("disk") Then Return Make(3043)
            If low.Contains("syntax") OrElse low.Contains("unrecognized token") OrElse low.Contains("incomplete input") Then Return Make(3075, msg.Replace(vbLf, " "))
            Return Make(3000, msg.Replace(vbLf, " "))
        End Function
    End Module

End Namespace
