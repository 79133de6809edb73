Partial Friend Class FrameArchivi

#Region "Dichiarazioni"
    ' Ammontare dei rifiuti in giacenza all'inizio del periodo di carico
    Friend Const ESISTENZA_INIZIALE_RIF_CARICO As String = "Es. iniziale"

    'Dichiarazioni
    Public FiltroAttività As String
    Public FiltroCessate As Boolean
    Public FiltroStampaReg As Boolean

#End Region

#Region "Codice"
    'Gestione valori NULL 
    '
    'null2empty: definisce stringhe come "" se identificata NULL 
    Function null2empty(ByVal P As Object) As String
        ' Only Nothing maps to ""; any other value goes through a String conversion and is not
        ' trimmed, unlike null2String.
        If IsNothing(P) Then
            null2empty = ""
        Else
            null2empty = CType(P, String)
        End If
    End Function
    ''' <summary>
    ''' A NULL field gives "" and any other value is trimmed; the same NULL-to-default rule
    ''' gives 0 or False in the functions below.
    ''' </summary>
    Function null2String(ByRef P As DAO.Field) As String
        'DAO 3.5 Compatibility Library
        If IsDBNull(P.Value) Then
            null2String = ""
        Else
            ' Trimming means a field holding only spaces comes back as "", the same as a NULL
            ' field.
            null2String = CStr(P.Value).Trim
        End If
    End Function
    Function null2Short(ByRef P As DAO.Field) As Short
        'DAO 3.5 Compatibility Library
        If IsDBNull(P.Value) Then
            null2Short = 0
        Else
            ' CShort rounds to even and throws OverflowException outside -32768 to 32767; 2.5
            ' gives 2, 3.5 gives 4, 40000 throws.
            null2Short = CShort(P.Value)
        End If
    End Function
    Function null2Integer(ByRef P As DAO.Field) As Integer
        'DAO 3.5 Compatibility Library
        If IsDBNull(P.Value) Then
            null2Integer = 0
        Else
            ' CInt rounds to even like CShort, so 2.5 gives 2; values beyond the Integer range
            ' throw OverflowException.
            null2Integer = CInt(P.Value)
        End If
    End Function
    Function null2Double(ByRef P As DAO.Field) As Double
        'DAO 3.5 Compatibility Library
        If IsDBNull(P.Value) Then
            null2Double = 0
        Else
            null2Double = CDbl(P.Value)
        End If
    End Function
    Function null2Decimal(ByRef P As DAO.Field) As Decimal
        'DAO 3.5 Compatibility Library
        If IsDBNull(P.Value) Then
            null2Decimal = 0
        Else
            null2Decimal = CDec(P.Value)
        End If
    End Function
    Function null2Boolean(ByRef P As DAO.Field) As Boolean
        'DAO 3.5 Compatibility Library
        If IsDBNull(P.Value) Then
            null2Boolean = False
        Else
            ' Any nonzero numeric value gives True, so -1 and 1 both read as True.
            null2Boolean = CBool(P.Value)
        End If
    End Function

    ''' <summary>
    ''' Returns all provinces as Comune objects in a 1-based Collection, grouped by region and
    ''' alphabetical within each region. An empty table gives an empty Collection, never
    ''' Nothing.
    ''' </summary>
    Public Function ListaProvincie() As Collection
        Dim Rs As DAO.Recordset
        Dim strSQL As String
        Dim objProvincia As Comune
        Dim objCollection As New Collection

        'Preparazione della sequenza SQL
        strSQL = "SELECT * "
        strSQL = strSQL + "FROM PROVINCIE "
        strSQL = strSQL + "ORDER BY REGIONE, DESCRIZIONE;"

        'Esecuzione della query
        Rs = VariabiliCostanti.FunzioniDatabase.EseguiQuery(strSQL)

        'Controllo sulla presenza di records
        If Rs.EOF = False Then
            ' The EOF test above is needed because this loop body runs once before its
            ' condition is checked.
            Do
                objProvincia = New Comune
                With objProvincia
                    .Regione = Me.null2String(Rs.Fields("[REGIONE]"))
                    .SiglaProvincia = Me.null2String(Rs.Fields("[PROVINCIA]"))
                    .DescrizioneProvincia = Me.null2String(Rs.Fields("[DESCRIZIONE]"))
                    ' Items are added without a key, so duplicate rows are all kept and their
                    ' order follows the query's ORDER BY.
                    objCollection.Add(objProvincia)
                End With
                objProvincia = Nothing
                Rs.MoveNext()
            Loop Until Rs.EOF
        End If

        'Chiusura del Recordset
        Rs.Close()


        'Poulamento valore di Ritorno
        ListaProvincie = objCollection

        'Libera risorse di sistema
        objCollection = Nothing

    End Function

    ''' <summary>
    ''' Returns the waste classification codes in code order. Each item fills itself from the
    ''' current record, so the recordset must stay open and positioned until LeggiDati returns.
    ''' </summary>
    Public Function ListaClassificazioneRifiuti() As Collection
        Dim Rs As DAO.Recordset
        Dim strSQL As String
        Dim objClassificazione As ClassificazioneRifiuto
        Dim objCollection As New Collection

        'Preparazione della sequenza SQL
        strSQL = "SELECT * "
        strSQL = strSQL + "FROM CLASSIFICAZIONE_RIFIUTI "
        strSQL = strSQL + "ORDER BY CODICE;"

        'Esecuzione della Query
        Rs = VariabiliCostanti.FunzioniDatabase.EseguiQuery(strSQL)

        'Controllo sulla presenza di records
        If Rs.EOF = False Then
            Do
                objClassificazione = New ClassificazioneRifiuto
                objClassificazione.LeggiDati(Rs)

                objCollection.Add(objClassificazione)
                objClassificazione = Nothing
                Rs.MoveNext()
            Loop Until Rs.EOF
        End If

        'Chiusura del RecordSet
        Rs.Close()

        'Caricamento valore di ritorno
        ListaClassificazioneRifiuti = objCollection

        'Liberazione risorse di sistema
        objCollection = Nothing

    End Function

    ''' <summary>
    ''' Returns the waste types ordered by TIPOLOGIA, each read from the current record by
    ''' LeggiDati.
    ''' </summary>
    Public Function ListaTipologieRifiuti() As Collection
        Dim Rs As DAO.Recordset
        Dim strSQL As String
        Dim objTipologiaRifiuti As TipologiaRifiuti
        Dim objCollection As New Collection

        'Preparazione della sequenza SQL
        strSQL = "SELECT * "
        strSQL = strSQL + "FROM TIPOLOGIE_RIFIUTI "
        strSQL = strSQL + "ORDER BY TIPOLOGIA;"

        'Esecuzione della Query
        Rs = VariabiliCostanti.FunzioniDatabase.EseguiQuery(strSQL)

        'Controllo sulla presenza di records
        If Rs.EOF = False Then
            Do
                objTipologiaRifiuti = New TipologiaRifiuti
                objTipologiaRifiuti.LeggiDati(Rs)

                objCollection.Add(objTipologiaRifiuti)
                objTipologiaRifiuti = Nothing
                Rs.MoveNext()
            Loop Until Rs.EOF
        End If

        'Chiusura del RecordSet
        Rs.Close()

        'Caricamento valore di ritorno
        ListaTipologieRifiuti = objCollection

        'Liberazione risorse di sistema
        objCollection = Nothing

    End Function

    ''' <summary>
    ''' Returns the recovery codes in the order set by the table's SEQUENZA column, not by the
    ''' code text.
    ''' </summary>
    Public Function ListaCodiciRecupero() As Collection
        Dim Rs As DAO.Recordset
        Dim strSQL As String
        Dim objCodici As CodRiferimento
        Dim objCollection As New Collection

        'Preparazione della sequenza SQL
        strSQL = "SELECT * "
        strSQL = strSQL + "FROM CODICI_RECUPERO "
        strSQL = strSQL + "ORDER BY SEQUENZA;"

        'Esecuzione della Query
        Rs = VariabiliCostanti.FunzioniDatabase.EseguiQuery(strSQL)

        'Controllo sulla presenza di records
        If Rs.EOF = False Then
            Do
                objCodici = New CodRiferimento
                With objCodici
                    ' NULL code or description fields come back as "", so an entry may have an
                    ' empty Codice.
                    .Codice = Me.null2String(Rs.Fields("[CODICE]"))
                    .Descrizione = Me.null2String(Rs.Fields("[DESCRIZIONE]"))

                    objCollection.Add(objCodici)
                End With
                objCodici = Nothing
                Rs.MoveNext()
            Loop Until Rs.EOF
        End If

        'Chiusura del RecordSet
        Rs.Close()

        'Caricamento valore di ritorno
        ListaCodiciRecupero = objCollection

        'Liberazione risorse di sistema
        objCollection = Nothing

    End Function

    ''' <summary>
    ''' Returns the Basel codes ordered by the code column BasCod, which is mapped to Codice,
    ''' with BasDesc mapped to Descrizione.
    ''' </summary>
    Public Function ListaCodiciBasilea() As Collection
        Dim Rs As DAO.Recordset
        Dim strSQL As String
        Dim objCodici As CodRiferimento
        Dim objCollection As New Collection

        'Preparazione della sequenza SQL
        strSQL = "SELECT * "
        strSQL = strSQL + "FROM BASILEA "
        strSQL = strSQL + "ORDER BY BasCod;"

        'Esecuzione della Query
        Rs = VariabiliCostanti.FunzioniDatabase.EseguiQuery(strSQL)

        'Controllo sulla presenza di records
        If Rs.EOF = False Then
            Do
                objCodici = New CodRiferimento
                With objCodici
                    .Codice = Me.null2String(Rs.Fields("[BasCod]"))
                    .Descrizione = Me.null2String(Rs.Fields("[BasDesc]"))

                    objCollection.Add(objCodici)
                End With
                objCodici = Nothing
                Rs.MoveNext()
            Loop Until Rs.EOF
        End If

        'Chiusura del RecordSet
        Rs.Close()

        'Caricamento valore di ritorno
        ListaCodiciBasilea = objCollection

        'Liberazione risorse di sistema
        objCollection = Nothing

    End Function

    ''' <summary>
    ''' Returns the EEC codes ordered by CeeCod, mapped to Codice, with CeeDesc mapped to
    ''' Descrizione.
    ''' </summary>
    Public Function ListaCodiciCEE() As Collection
        Dim Rs As DAO.Recordset
        Dim strSQL As String
        Dim objCodici As CodRiferimento
        Dim objCollection As New Collection

        'Preparazione della sequenza SQL
        strSQL = "SELECT * "
        strSQL = strSQL + "FROM CEE "
        strSQL = strSQL + "ORDER BY CeeCod;"

        'Esecuzione della Query
        Rs = VariabiliCostanti.FunzioniDatabase.EseguiQuery(strSQL)

        'Controllo sulla presenza di records
        If Rs.EOF = False Then
            Do
                objCodici = New CodRiferimento
                With objCodici
                    .Codice = Me.null2String(Rs.Fields("[CeeCod]"))
                    .Descrizione = Me.null2String(Rs.Fields("[CeeDesc]"))

                    objCollection.Add(objCodici)
                End With
                objCodici = Nothing
                Rs.MoveNext()
            Loop Until Rs.EOF
        End If

        'Chiusura del RecordSet
        Rs.Close()

        'Caricamento valore di ritorno
        ListaCodiciCEE = objCollection

        'Liberazione risorse di sistema
        objCollection = Nothing

    End Function

    ''' <summary>
    ''' Returns the hazard classes as ClassePericolo objects in SEQUENZA order rather than code
    ''' order.
    ''' </summary>
    Public Function ListaClassiPericolo() As Collection
        Dim Rs As DAO.Recordset
        Dim strSQL As String
        Dim objCodici As ClassePericolo
        Dim objCollection As New Collection

        'Preparazione della sequenza SQL
        strSQL = "SELECT * FROM CLASSI_PERICOLO ORDER BY SEQUENZA;"

        'Esecuzione della Query
        Rs = VariabiliCostanti.FunzioniDatabase.EseguiQuery(strSQL)

        'Controllo sulla presenza di records
        If Rs.EOF = False Then
            Do
                objCodici = New ClassePericolo
                With objCodici
                    .Codice = Me.null2String(Rs.Fields("[CODICE]"))
                    .Descrizione = Me.null2String(Rs.Fields("[DESCRIZIONE]"))

                    objCollection.Add(objCodici)
                End With
                objCodici = Nothing
                Rs.MoveNext()
            Loop Until Rs.EOF
        End If

        'Chiusura del RecordSet
        Rs.Close()

        'Caricamento valore di ritorno
        ListaClassiPericolo = objCollection

        'Liberazione risorse di sistema
        objCollection = Nothing

    End Function

    ''' <summary>
    ''' Returns the disposal codes in SEQUENZA order, with the same field mapping as the
    ''' recovery codes.
    ''' </summary>
    Public Function ListaCodiciSmaltimento() As Collection
        Dim Rs As DAO.Recordset
        Dim strSQL As String
        Dim objCodici As CodRiferimento
        Dim objCollection As New Collection

        'Preparazione della sequenza SQL
        strSQL = "SELECT * "
        strSQL = strSQL + "FROM CODICI_SMALTIMENTO "
        strSQL = strSQL + "ORDER BY SEQUENZA;"

        'Esecuzione della Query
        Rs = VariabiliCostanti.FunzioniDatabase.EseguiQuery(strSQL)

        'Controllo sulla presenza di records
        If Rs.EOF = False Then
            Do
                objCodici = New CodRiferimento
                With objCodici
                    .Codice = Me.null2String(Rs.Fields("[CODICE]"))
                    .Descrizione = Me.null2String(Rs.Fields("[DESCRIZIONE]"))

                    objCollection.Add(objCodici)
                End With
                objCodici = Nothing
                Rs.MoveNext()
            Loop Until Rs.EOF
        End If

        'Chiusura del RecordSet
        Rs.Close()

        'Caricamento valore di ritorno
        ListaCodiciSmaltimento = objCollection

        'Liberazione risorse di sistema
        objCollection = Nothing

    End Function

    ''' <summary>
    ''' The physical states are fixed in code rather than read from the database. Codes 0 to 3
    ''' are returned in ascending order, so the Collection position is always the code plus one.
    ''' </summary>
    Public Function ListaStatiFisici() As Collection
        Dim intRif As Integer
        Dim objCodici As CodRiferimento
        Dim objCollection As New Collection

        'Inserimento delle descrizioni 
        '0 --> In polvere o polverulento
        '1 --> Solido
        '2 --> Fangoso
        '3 --> Liquido
        For intRif = 0 To 3
            objCodici = New CodRiferimento
            ' The loop counter is the code itself; changing the range or its start shifts
            ' every code stored with this list.
            objCodici.Codice = intRif
            ' Each value in the loop range needs a Case here, or its entry is added with no
            ' description.
            Select Case intRif
                Case 0
                    objCodici.Descrizione = "In polvere o polverulento"
                Case 1
                    objCodici.Descrizione = "Solido"
                Case 2
                    objCodici.Descrizione = "Fangoso"
                Case 3
                    objCodici.Descrizione = "Liquido"
            End Select

            objCollection.Add(objCodici)
            objCodici = Nothing
        Next

        'Caricamento valore di ritorno
        ListaStatiFisici = objCollection

        'Liberazione risorse di sistema
        objCollection = Nothing

    End Function

    ''' <summary>
    ''' Returns every registered waste, keyed by Riferimento, in ascending code order.
    ''' </summary>
    Public Function ListaRifiuti() As Dictionary(Of Integer, Rifiuto)
        ' Nothing concatenates as an empty string, so no filter is added to the query.
        ListaRifiuti = ListaRifiuti(Nothing)
    End Function

    ''' <summary>
    ''' The filter text goes between the join and ORDER BY, so it must be a complete clause such
    ''' as "WHERE ...". Nothing or "" returns every waste.
    ''' </summary>
    Public Function ListaRifiuti(ByVal filter As String) As Dictionary(Of Integer, Rifiuto)
        Dim Rs As DAO.Recordset
        Dim strSQL As String
        Dim objRifiuto As Rifiuto
        Dim objDictionary As New Dictionary(Of Integer, Rifiuto)

        'Preparazione della sequenza SQL
        strSQL = "SELECT RIFIUTI.*, CLASSIFICAZIONE_RIFIUTI.DESCRIZIONE AS EuroDescrizioneRif  FROM RIFIUTI LEFT JOIN CLASSIFICAZIONE_RIFIUTI  ON RIFIUTI.CODICE = CLASSIFICAZIONE_RIFIUTI.CODICE " & filter & " ORDER BY RIFIUTI.CODICE "

        'Esecuzione della Query
        Rs = VariabiliCostanti.FunzioniDatabase.EseguiQuery(strSQL)

        'Controllo sulla presenza di records
        If Rs.EOF = False Then
            Do
                objRifiuto = New Rifiuto
                objRifiuto.LeggiDati(Rs)

                ' The dictionary is keyed by Riferimento converted with CInt. A second waste
                ' with the same Riferimento makes Add throw ArgumentException and ends the
                ' load. A non-numeric Riferimento makes CInt throw.
                objDictionary.Add(CInt(objRifiuto.Riferimento), objRifiuto)
                objRifiuto = Nothing
                Rs.MoveNext()
            Loop Until Rs.EOF
        End If

        'Chiusura del RecordSet
        Rs.Close()

        'Caricamento valore di ritorno
        ListaRifiuti = objDictionary

    End Function

    ''' <summary>
    ''' Returns one Comune per distinct region with only Regione filled; the other members keep
    ''' their defaults.
    ''' </summary>
    Public Function ListaRegioni() As Collection
        Dim Rs As DAO.Recordset
        Dim strSQL As String
        Dim objProvincia As Comune
        Dim objCollection As New Collection

        'Preparazione della sequenza SQL
        strSQL = "SELECT REGIONE "
        strSQL = strSQL + "FROM PROVINCIE "
        strSQL = strSQL + "GROUP BY REGIONE "
        ' GROUP BY gives one row per region value. A NULL region becomes a single entry with
        ' an empty Regione.
        strSQL = strSQL + "ORDER BY REGIONE;"

        'Esecuzione della query
        Rs = VariabiliCostanti.FunzioniDatabase.EseguiQuery(strSQL)

        'Controllo sulla presenza di records
        If Rs.EOF = False Then
            Do
                objProvincia = New Comune
                With objProvincia
                    .Regione = Me.null2String(Rs.Fields("[REGIONE]"))
                    objCollection.Add(objProvincia)
                End With
                objProvincia = Nothing
                Rs.MoveNext()
            Loop Until Rs.EOF
        End If

        'Chiusura del Recordset
        Rs.Close()

        'Caricamento valore di ritorno
        ListaRegioni = objCollection

        'Liberazione risorse di sistema
        objCollection = Nothing

    End Function
#End Region

End Class
