' Holds one company's register data from the Anagrafica table and lazily loads two child lists for
' it: its CATEGORIE rows as AlboAutorizzazione objects and its CODICICER rows as AlboCER objects.
' IDImpresa must be set first, because Esiste and both list getters build their WHERE clause from
' m_IDImpresa. Esiste fetches the Anagrafica row and passes the open recordset to LeggiDati, which
' copies its fields into the private members. The list getters do the same for each row, using the
' child classes' LeggiDati. Each method closes the recordset it opened.
Option Strict Off
Option Explicit On

Friend Class AlboAzienda

	Public Sub New()
		Class_Initialize_Renamed()
	End Sub
	''' <summary>
	''' Runs the termination routine before the base finalizer, which drops the reference to the
	''' ListaUnitàLocali collection.
	''' </summary>
	Protected Overrides Sub Finalize()
		Class_Terminate_Renamed()
		MyBase.Finalize()
	End Sub

    Private m_IDImpresa As Double
    Private m_RagioneSociale As String
    Private m_Indirizzo As String
    Private m_CAP As String
    Private m_Comune As String
    Private m_SiglaProvincia As String
    Private m_CodiceFiscale As String
    Private m_IscrizioneRegistroSmaltitori As String
    ''' <summary>
    ''' Set to True once the CATEGORIE query has run, even when it returned no rows, so an empty
    ''' result is not queried again.
    ''' </summary>
    Private UnitàLocaliLette As Boolean
    Private m_ListaUnitàLocali As New Microsoft.VisualBasic.Collection
    Private m_ListaCer As New Microsoft.VisualBasic.Collection

    Public Property RagioneSociale() As String
        Get
            Return m_RagioneSociale
        End Get
        Set(ByVal Value As String)
            m_RagioneSociale = Value
        End Set
    End Property

    Public Property Indirizzo() As String
        Get
            Return m_Indirizzo
        End Get
        Set(ByVal Value As String)
            m_Indirizzo = Value
        End Set
    End Property

    Public Property Cap() As String
        Get
            Return m_CAP
        End Get
        Set(ByVal Value As String)
            m_CAP = Value
        End Set
    End Property

    Public Property Comune() As String
        Get
            Return m_Comune
        End Get
        Set(ByVal Value As String)
            m_Comune = Value
        End Set
    End Property

    Public Property CodiceFiscale() As String
        Get
            Return m_CodiceFiscale
        End Get
        Set(ByVal Value As String)
            m_CodiceFiscale = Value
        End Set
    End Property

    Public Property Provincia() As String
        Get
            Return m_SiglaProvincia
        End Get
        Set(ByVal Value As String)
            m_SiglaProvincia = Value
        End Set
    End Property

    Public Property IscrizioneRegistroSmaltitori() As String
        Get
            Return m_IscrizioneRegistroSmaltitori
        End Get
        Set(ByVal Value As String)
            m_IscrizioneRegistroSmaltitori = Value
        End Set
    End Property

    Public Property IDImpresa() As Double
        Get
            Return m_IDImpresa
        End Get
        Set(ByVal Value As Double)
            m_IDImpresa = Value
        End Set
    End Property

    Public Property ListaUnitàLocali() As Microsoft.VisualBasic.Collection
        Get

            Dim sql As String
            Dim RS As DAO.Recordset

            ' The query runs only while the flag is still False and the collection is empty. A
            ' collection with items, assigned through the setter before the first read, is
            ' returned as it is, and the flag stays False.
            If Not UnitàLocaliLette And m_ListaUnitàLocali.Count = 0 Then

                sql = "SELECT * "
                sql = sql & "FROM CATEGORIE "
                sql = sql & "WHERE IDImpresa = " & VariabiliCostanti.FunzioniDatabase.NumeroSQL(m_IDImpresa) & " "
                sql = sql & "ORDER BY CATEGORIA, CLASSE;"

                RS = VariabiliCostanti.FunzioniDBAlbo.EseguiQuery(sql, CType(0, DAO.RecordsetTypeEnum))

                ' This guard is needed because the Do...Loop Until body runs once before it tests
                ' EOF. On an empty recordset it would call LeggiDati with no current row.
                If Not RS.EOF Then
                    Dim AuthOperator As AlboAutorizzazione
                    Do
                        AuthOperator = New AlboAutorizzazione
                        AuthOperator.LeggiDati(RS)
                        m_ListaUnitàLocali.Add(AuthOperator)
                        AuthOperator = Nothing
                        RS.MoveNext()
                    Loop Until RS.EOF
                End If
                RS.Close()

                UnitàLocaliLette = True

            End If

            ' The field itself is returned, so items a caller adds or removes change the cached
            ' list that later reads see.
            ListaUnitàLocali = m_ListaUnitàLocali
        End Get
        Set(ByVal Value As Microsoft.VisualBasic.Collection)
            m_ListaUnitàLocali = Value
        End Set
    End Property

    ''' <summary>
    ''' Unlike ListaUnitàLocali there is no loaded flag. A read runs the query only while m_ListaCer
    ''' is empty and adds its rows to it, one AlboCER per row, ordered by code.
    ''' </summary>
    Public Property ListaCer() As Microsoft.VisualBasic.Collection
        Get
            Dim sql As String
            Dim RS As DAO.Recordset

            ' A company with no CODICICER rows leaves m_ListaCer empty, so every read of this
            ' property repeats the query.
            If m_ListaCer.Count = 0 Then
                sql = "SELECT * "
                sql = sql & "FROM CODICICER "
                sql = sql & "WHERE IDImpresa = " & VariabiliCostanti.FunzioniDatabase.NumeroSQL(m_IDImpresa) & " "
                sql = sql & "ORDER BY CODICECER;"

                RS = VariabiliCostanti.FunzioniDBAlbo.EseguiQuery(sql, CType(0, DAO.RecordsetTypeEnum))

                If Not RS.EOF Then
                    Dim c As AlboCER
                    Do
                        c = New AlboCER
                        c.LeggiDati(RS)
                        m_ListaCer.Add(c)
                        c = Nothing
                        RS.MoveNext()
                    Loop Until RS.EOF
                End If
                RS.Close()
            End If

            ListaCer = m_ListaCer
        End Get
        Set(ByVal Value As Microsoft.VisualBasic.Collection)
            m_ListaCer = Value
        End Set
    End Property

    ''' <summary>
    ''' Looks up the Anagrafica row for the current m_IDImpresa. On a match it loads every field
    ''' through LeggiDati, overwriting values set through the properties, and returns True.
    ''' Otherwise it leaves the fields untouched and returns False.
    ''' </summary>
    Public Function Esiste() As Boolean

        Dim sql As String
        Dim RS As DAO.Recordset

        sql = "SELECT * "
        sql = sql & "FROM Anagrafica "
        sql = sql & "WHERE IDImpresa = " & VariabiliCostanti.FunzioniDatabase.NumeroSQL(Me.m_IDImpresa) & ";"

        RS = VariabiliCostanti.FunzioniDBAlbo.EseguiQuery(sql, CType(0, DAO.RecordsetTypeEnum))

        If RS.EOF Then
            Esiste = False
        Else
            LeggiDati(RS)
            Esiste = True
        End If
        RS.Close()

    End Function

    Public Sub LeggiDati(ByRef DATIDB As DAO.Recordset)
        ' m_IDImpresa is a Double, so the value that LeggiStringa returns is converted implicitly
        ' under Option Strict Off. A non-numeric value makes that conversion throw.
        m_IDImpresa = VariabiliCostanti.FunzioniDatabase.LeggiStringa(DATIDB.Fields("[IDImpresa]"))
        m_RagioneSociale = VariabiliCostanti.FunzioniDatabase.LeggiStringa(DATIDB.Fields("[RagioneSociale]"))
        m_Indirizzo = VariabiliCostanti.FunzioniDatabase.LeggiStringa(DATIDB.Fields("[Indirizzo]"))
        m_CAP = VariabiliCostanti.FunzioniDatabase.LeggiStringa(DATIDB.Fields("[Cap]"))
        m_Comune = VariabiliCostanti.FunzioniDatabase.LeggiStringa(DATIDB.Fields("[Comune]"))
        m_SiglaProvincia = VariabiliCostanti.FunzioniDatabase.LeggiStringa(DATIDB.Fields("[SiglaProv]"))
        m_CodiceFiscale = VariabiliCostanti.FunzioniDatabase.LeggiStringa(DATIDB.Fields("[CodiceFiscale]"))
        m_IscrizioneRegistroSmaltitori = VariabiliCostanti.FunzioniDatabase.LeggiStringa(DATIDB.Fields("[NumeroIscr]"))
    End Sub
    ''' <summary>
    ''' Only clears the loaded flag, so the first read of ListaUnitàLocali goes to the database.
    ''' </summary>
    Private Sub Class_Initialize_Renamed()

        UnitàLocaliLette = False

    End Sub
    Private Sub Class_Terminate_Renamed()
        m_ListaUnitàLocali = Nothing
    End Sub

End Class
