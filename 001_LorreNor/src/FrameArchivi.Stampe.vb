' Supplies the data behind the archive's prints and reports as part of FrameArchivi, reading an
' Access-style database through DAO via VariabiliCostanti.FunzioniDatabase. ListaDatiMagazzino
' builds a stock summary for every local unit and waste pair from initial stocks and movements,
' and AggiornaRegistro numbers register records inside a transaction. ListaAziende and
' ListaULInRegistro fill dictionaries of objects. The remaining functions build a query and return
' the open recordset, which the caller must read and close. Several queries depend on shared class
' state: GetAnnoCompetenza for the year, and FiltroAttività, FiltroCessate and FiltroStampaReg for
' company selection.
#Region "Imports"

Imports Microsoft.VisualBasic.Compatibility

#End Region

Partial Friend Class FrameArchivi


#Region "Dati a livello di classe"

#End Region


#Region "Funzioni di editing magazzino"

    ''' <summary>
    ''' Works in three passes over one list. It first creates a zero row for every local unit and
    ''' waste pair, then fills Esistenza from the initial stocks of the competence year, then adds
    ''' up Carico and Scarico from the movements. For example, 3 units and 4 wastes give 12 rows. No
    ''' balance is computed here; each row holds its initial stock and the two totals separately.
    ''' </summary>
    Public Function ListaDatiMagazzino() As List(Of EsistenzaMagazzino)

        Dim sqlquery As String
        Dim RS As DAO.Recordset
        Dim Lista As New List(Of EsistenzaMagazzino)
        Dim riga As New EsistenzaMagazzino
        Dim DatiRifiuto As New Rifiuto
        Dim DizRifiuti As New Dictionary(Of Integer, Rifiuto)


        ' The waste dictionary comes from ListaRifiuti. It is also passed to ConvertiQuantità for
        ' every movement, so it must hold every waste a movement can refer to.
        DizRifiuti = ListaRifiuti()

        'metto nella lista tutte le combinazioni possibili con le UL
        sqlquery = "SELECT RIFERIMENTO "
        sqlquery = sqlquery & "FROM UNITA_LOCALI "
        ' Rows come out grouped by company and then by unit. Within each unit, the wastes follow
        ' the dictionary's enumeration order.
        sqlquery = sqlquery & "ORDER BY AZIENDA, RIFERIMENTO;"

        RS = VariabiliCostanti.FunzioniDatabase.EseguiQuery(sqlquery)

        ' Do...Loop Until runs its body once before testing, so this EOF guard stops fields from
        ' being read on an empty recordset. The same pattern repeats below.
        If Not RS.EOF Then
            Do
                For Each DatiRifiuto In DizRifiuti.Values

                    riga = New EsistenzaMagazzino
                    riga.UnitàLocale = null2Short(RS.Fields("[RIFERIMENTO]"))
                    riga.Rifiuto = DatiRifiuto.Riferimento
                    riga.Esistenza = 0
                    riga.Carico = 0
                    riga.Scarico = 0
                    Lista.Add(riga)

                Next

                RS.MoveNext()

            Loop Until RS.EOF = True
        End If

        RS.Close()

        'leggo le esistenze iniziali
        sqlquery = "SELECT * "
        sqlquery = sqlquery & "FROM ESISTENZE_INIZIALI "
        sqlquery = sqlquery & "WHERE ANNO = " & GetAnnoCompetenza()

        RS = VariabiliCostanti.FunzioniDatabase.EseguiQuery(sqlquery)

        If Not RS.EOF Then
            Do
                ' The search is linear, and Exit For stops at the first matching row. A stock
                ' record whose unit and waste pair has no row is ignored. If two records share a
                ' pair, the later one overwrites the earlier because the value is assigned, not
                ' added.
                For Each riga In Lista
                    If riga.UnitàLocale = null2Short(RS.Fields("[UNITA_LOCALE]")) And riga.Rifiuto = null2Integer(RS.Fields("[RIFIUTO]")) Then
                        riga.Esistenza = null2Decimal(RS.Fields("[QUANTITA]"))
                        Exit For
                    End If
                Next

                RS.MoveNext()

            Loop Until RS.EOF = True

        End If

        RS.Close()

        'scorrimento movimenti registri
        sqlquery = "SELECT TESTATA_MOVIMENTI.TIPO_MOVIMENTO, TESTATA_MOVIMENTI.DETENTORE, TESTATA_MOVIMENTI.DESTINATARIO, RIGHE_MOVIMENTI.RIFIUTO, QUANTITA, QUANTITA_1, QUANTITA_2, PESO_VERIFICA_DESTINO "
        sqlquery = sqlquery & "FROM TESTATA_MOVIMENTI INNER JOIN RIGHE_MOVIMENTI ON TESTATA_MOVIMENTI.NUMERO_MOVIMENTO = RIGHE_MOVIMENTI.NUMERO_MOVIMENTO"
        sqlquery = sqlquery & " WHERE RIGHE_MOVIMENTI.FormularioAnnullato=0 "

        RS = VariabiliCostanti.FunzioniDatabase.EseguiQuery(sqlquery)
        ' These working variables are reused for every match. ConvertiQuantità receives all four
        ' raw values and decides which of them counts for the given waste.
        Dim Rif As Short ' nuovo per conversione quantità
        Dim Peso As Decimal ' nuovo per conversione quantità
        Dim Quantita As Decimal ' nuovo per conversione quantità
        Dim Quantita1 As Decimal ' nuovo per conversione quantità
        Dim Quantita2 As Decimal ' nuovo per conversione quantità

        If Not RS.EOF Then
            Do
                ' Movement type decides where the quantity goes. Type 0 loads the holder
                ' (DETENTORE), type 5 unloads the holder, and every other type moves the quantity
                ' from holder to recipient. For example, a type 1 line of waste 12 from unit 3 to
                ' unit 7 adds to Scarico of (3,12) and to Carico of (7,12).
                Select Case null2Integer(RS.Fields("[TIPO_MOVIMENTO]"))

                    Case 0 'carico
                        For Each riga In Lista
                            If riga.UnitàLocale = null2Short(RS.Fields("[DETENTORE]")) And riga.Rifiuto = null2Short(RS.Fields("[RIFIUTO]")) Then
                                Rif = riga.Rifiuto
                                Quantita = null2Decimal(RS.Fields("[QUANTITA]"))
                                Quantita1 = null2Decimal(RS.Fields("[QUANTITA_1]"))
                                Quantita2 = null2Decimal(RS.Fields("[QUANTITA_2]"))
                                Peso = null2Decimal(RS.Fields("[PESO_VERIFICA_DESTINO]"))
                                riga.Carico += ConvertiQuantità(DizRifiuti, Rif, Quantita, Quantita1, Quantita2, Peso)
                                Exit For
                            End If
                        Next

                    Case 5 'sversamento
                        For Each riga In Lista
                            If riga.UnitàLocale = null2Short(RS.Fields("[DETENTORE]")) And riga.Rifiuto = null2Short(RS.Fields("[RIFIUTO]")) Then
                                Rif = riga.Rifiuto
                                Quantita = null2Decimal(RS.Fields("[QUANTITA]"))
                                Quantita1 = null2Decimal(RS.Fields("[QUANTITA_1]"))
                                Quantita2 = null2Decimal(RS.Fields("[QUANTITA_2]"))
                                Peso = null2Decimal(RS.Fields("[PESO_VERIFICA_DESTINO]"))
                                riga.Scarico += ConvertiQuantità(DizRifiuti, Rif, Quantita, Quantita1, Quantita2, Peso)
                                Exit For
                            End If
                        Next

                    Case Else
                        ' The holder and the recipient are different rows, so two separate
                        ' searches are needed. If either unit has no row, only that side is
                        ' skipped.
                        For Each riga In Lista ' scarichiamo il detentore
                            If riga.UnitàLocale = null2Short(RS.Fields("[DETENTORE]")) And riga.Rifiuto = null2Short(RS.Fields("[RIFIUTO]")) Then
                                Rif = riga.Rifiuto
                                Quantita = null2Decimal(RS.Fields("[QUANTITA]"))
                                Quantita1 = null2Decimal(RS.Fields("[QUANTITA_1]"))
                                Quantita2 = null2Decimal(RS.Fields("[QUANTITA_2]"))
                                Peso = null2Decimal(RS.Fields("[PESO_VERIFICA_DESTINO]"))
                                riga.Scarico += ConvertiQuantità(DizRifiuti, Rif, Quantita, Quantita1, Quantita2, Peso)
                                Exit For
                            End If

                        Next

                        For Each riga In Lista ' carichiamo il destinatario
                            If riga.UnitàLocale = null2Short(RS.Fields("[DESTINATARIO]")) And riga.Rifiuto = null2Short(RS.Fields("[RIFIUTO]")) Then
                                Rif = riga.Rifiuto
                                Quantita = null2Decimal(RS.Fields("[QUANTITA]"))
                                Quantita1 = null2Decimal(RS.Fields("[QUANTITA_1]"))
                                Quantita2 = null2Decimal(RS.Fields("[QUANTITA_2]"))
                                Peso = null2Decimal(RS.Fields("[PESO_VERIFICA_DESTINO]"))
                                ' Carico receives the converted amount here too, which matches the
                                ' += used for type 0.
                                riga.Carico = riga.Carico + ConvertiQuantità(DizRifiuti, Rif, Quantita, Quantita1, Quantita2, Peso)
                                Exit For
                            End If
                        Next

                End Select

                RS.MoveNext()

            Loop Until RS.EOF = True
        End If

        RS.Close()

        Return Lista

    End Function

#End Region


#Region "Funzioni vecchio archivio registri"

    ''' <summary>
    ''' Numbers, in index order, the register records of one local unit whose DATA_MOVIMENTO lies
    ''' between DataInizio and DataFine inclusive and whose NUMERO_REGISTRO is still null.
    ''' NumRegistro is ByRef and is used as a running counter. For example, if it enters as 5 and
    ''' three records qualify, they get 6, 7 and 8, and the caller gets back 8. Records that already
    ''' have a number are left as they are, so a second run does not renumber them.
    ''' </summary>
    Public Function AggiornaRegistro(ByRef NumUnità As Short, ByRef DataInizio As Object, ByRef DataFine As Object, ByRef NumRegistro As Integer) As Boolean

        'lo aggiorna nel senso che trova un registro specifico e vi assegna un numero
        Dim RS As DAO.Recordset

        ' Any runtime error jumps to errore. That path calls only GestioneErrore and returns
        ' False; it skips RS.Close and FineTransazione.
        On Error GoTo errore

        VariabiliCostanti.FunzioniDatabase.InizioTransazione()

        RS = VariabiliCostanti.FunzioniDatabase.ApriTabella("REGISTRI")
        ' Seek needs a table-type recordset opened with ApriTabella and an index set on it. The
        ' walk below relies on this index keeping a unit's records next to each other.
        RS.Index = "RiferimentoRegistro"

        RS.Seek(">", NumUnità) 'vado al primo regitro di quella UL

        If RS.NoMatch = False Then
            Do
                ' The loop stops at the first record of another unit, so only the contiguous block
                ' of this unit's records is examined.
                If RS.Fields("[UNITA_LOCALE]").Value <> NumUnità Then Exit Do 'se ho esaurito tutti i registri di quella UL esco

                ' The dates are Object and are compared late-bound. Both bounds are inclusive.
                If RS.Fields("[DATA_MOVIMENTO]").Value >= DataInizio And RS.Fields("[DATA_MOVIMENTO]").Value <= DataFine Then
                    If IsDBNull(RS.Fields("[NUMERO_REGISTRO]").Value) Then
                        NumRegistro = NumRegistro + 1
                        RS.Edit()
                        RS.Fields("[NUMERO_REGISTRO]").Value = NumRegistro
                        RS.Update()
                    End If
                End If

                RS.MoveNext()

            Loop Until RS.EOF

        End If

        RS.Close()

        VariabiliCostanti.FunzioniDatabase.FineTransazione()

        ' The return comes before the label, so a successful run never falls into the error code.
        Return True

errore:

        VariabiliCostanti.FunzioniDatabase.GestioneErrore()
        Return False

    End Function

#End Region

#Region "Funzioni di preparazione report"

    ''' <summary>
    ''' Both branches build the same query, except that a non-empty FiltroAttività adds a condition
    ''' on the company's local units. ST_REG is -1 when the company has at least one local unit with
    ''' StampaRegistro=-1, otherwise 0. The dictionary is keyed by the value aa that LeggiDati sets.
    ''' </summary>
    Public Function ListaAziende() As Dictionary(Of Integer, Azienda)

        'restituisce una collezione di aziende

        Dim RS As DAO.Recordset
        Dim NuovaAzienda As Azienda
        Dim SqlQuery As String
        Dim Dizionario As New Dictionary(Of Integer, Azienda)

        ' FiltroAttività is pasted into the SQL as raw text. When it is not empty, it must be a
        ' fragment that can follow WHERE 1=1, such as a clause starting with AND.
        If FiltroAttività = "" Then
            'leggo tutte le aziende
            SqlQuery = "SELECT DISTINCT  A.AZIENDA, A.RAGIONE_SOCIALE, A.INDIRIZZO, A.NUMERO_CIVICO, A.CAP, A.COMUNE, A.PROVINCIA, A.NAZIONE, A.TELEFONO, A.FAX, A.CODICE_FISCALE, A.PARTITA_IVA, " & _
            " A.ISCRIZIONE_REGISTRO_IMPRESE, A.CODICE_ATTIVITA, A.ISCRIZIONE_REGISTRO_SMALTITORI, A.DATA_AUTORIZZAZIONE, A.TOTALE_ADDETTI, A.MUD, A.TIPO_AZIENDA, " & _
            " A.ADDETTI_UTENZE_ORDINARIE, A.ADDETTI_UTENZE_DIVERSE, A.TITOLARE_COGNOME, A.TITOLARE_NOME, A.TITOLARE_INDIRIZZO, A.TITOLARE_NUMERO_CIVICO, A.TITOLARE_CAP, " & _
            " A.TITOLARE_COMUNE_RESIDENZA, A.TITOLARE_PROVINCIA, A.TITOLARE_NAZIONALITA, A.TITOLARE_TELEFONO, A.TITOLARE_FAX, A.RAPPRESENTANTE_COGNOME, A.RAPPRESENTANTE_NOME, " & _
            " A.RAPPRESENTANTE_INDIRIZZO, A.RAPPRESENTANTE_NUMERO_CIVICO, A.RAPPRESENTANTE_CAP, A.RAPPRESENTANTE_COMUNE_RESIDENZA, A.RAPPRESENTANTE_PROVINCIA, " & _
            " A.RAPPRESENTANTE_NAZIONALITA, A.RAPPRESENTANTE_TELEFONO, A.RAPPRESENTANTE_FAX, A.NOTE, A.IDAlbo, A.AUTO_CALC, A.CESSATA, A.MesiAttivita, A.IBAN, A.EMAIL, A.PEC, " & _
            " A.CodiceEsenzioneIVA, A.Comm_Cognome, A.Comm_Nome, A.Comm_Indirizzo, A.Comm_Civico, A.Comm_CAP, A.Comm_Comune, A.Comm_Provincia, A.Comm_Nazionalita, " & _
            " A.Comm_Telefono, A.Comm_FAX, " & _
            " iif(U.Azienda is null, 0, -1) as ST_REG"
            ' The subquery returns each company at most once thanks to DISTINCT, so the LEFT JOIN
            ' cannot duplicate company rows. Companies with no unit to print get a null U.Azienda.
            SqlQuery &= " FROM AZIENDE AS A LEFT JOIN ( " & _
                                vbTab & "SELECT DISTINCT Azienda " & _
                                vbTab & "FROM UNITA_LOCALI  " & _
                                vbTab & "WHERE StampaRegistro=-1 " & _
                                    ") AS U  " & _
                    " ON A.AZIENDA = U.AZIENDA "

            ' Company 0 is always excluded. Every fragment appended after this one ends with a
            ' space so that the clauses stay separated.
            SqlQuery &= " WHERE A.AZIENDA <> 0 "

            If Me.FiltroCessate Then
                SqlQuery &= "AND CESSATA = False "
            End If

            ' This keeps only companies with ST_REG = -1, repeating the expression because the
            ' alias cannot be used in WHERE.
            If Me.FiltroStampaReg Then
                SqlQuery &= "AND iif(U.Azienda is null, 0, -1) = -1 "
            End If

            SqlQuery &= "ORDER BY RAGIONE_SOCIALE"

        Else
            'leggo le aziende collegate alle Ul determinate dai filtri impostati nel frame
            SqlQuery = "SELECT DISTINCT  A.AZIENDA, A.RAGIONE_SOCIALE, A.INDIRIZZO, A.NUMERO_CIVICO, A.CAP, A.COMUNE, A.PROVINCIA, A.NAZIONE, A.TELEFONO, A.FAX, A.CODICE_FISCALE, A.PARTITA_IVA, " & _
            " A.ISCRIZIONE_REGISTRO_IMPRESE, A.CODICE_ATTIVITA, A.ISCRIZIONE_REGISTRO_SMALTITORI, A.DATA_AUTORIZZAZIONE, A.TOTALE_ADDETTI, A.MUD, A.TIPO_AZIENDA, " & _
            " A.ADDETTI_UTENZE_ORDINARIE, A.ADDETTI_UTENZE_DIVERSE, A.TITOLARE_COGNOME, A.TITOLARE_NOME, A.TITOLARE_INDIRIZZO, A.TITOLARE_NUMERO_CIVICO, A.TITOLARE_CAP, " & _
            " A.TITOLARE_COMUNE_RESIDENZA, A.TITOLARE_PROVINCIA, A.TITOLARE_NAZIONALITA, A.TITOLARE_TELEFONO, A.TITOLARE_FAX, A.RAPPRESENTANTE_COGNOME, A.RAPPRESENTANTE_NOME, " & _
            " A.RAPPRESENTANTE_INDIRIZZO, A.RAPPRESENTANTE_NUMERO_CIVICO, A.RAPPRESENTANTE_CAP, A.RAPPRESENTANTE_COMUNE_RESIDENZA, A.RAPPRESENTANTE_PROVINCIA, " & _
            " A.RAPPRESENTANTE_NAZIONALITA, A.RAPPRESENTANTE_TELEFONO, A.RAPPRESENTANTE_FAX, A.NOTE, A.IDAlbo, A.AUTO_CALC, A.CESSATA, A.MesiAttivita, A.IBAN, A.EMAIL, A.PEC, " & _
            " A.CodiceEsenzioneIVA, A.Comm_Cognome, A.Comm_Nome, A.Comm_Indirizzo, A.Comm_Civico, A.Comm_CAP, A.Comm_Comune, A.Comm_Provincia, A.Comm_Nazionalita, " & _
            " A.Comm_Telefono, A.Comm_FAX, " & _
            " iif(U.Azienda is null, 0, -1) as ST_REG"
            SqlQuery &= " FROM AZIENDE AS A LEFT JOIN ( " & _
                                vbTab & "SELECT DISTINCT Azienda " & _
                                vbTab & "FROM UNITA_LOCALI  " & _
                                vbTab & "WHERE StampaRegistro=-1 " & _
                                    ") AS U  " & _
                    " ON A.AZIENDA = U.AZIENDA "

            SqlQuery &= " WHERE A.AZIENDA <> 0 "

            If Me.FiltroCessate Then
                SqlQuery &= "AND CESSATA = False "
            End If

            If Me.FiltroStampaReg Then
                SqlQuery &= "AND iif(U.Azienda is null, 0, -1) = -1 "
            End If

            ' WHERE 1=1 gives the filter text a valid clause to attach its AND conditions to.
            SqlQuery = SqlQuery & " AND A.AZIENDA IN (SELECT Azienda FROM UNITA_LOCALI WHERE 1=1 " & Me.FiltroAttività & " ) "

            SqlQuery &= "ORDER BY RAGIONE_SOCIALE"

        End If

        RS = VariabiliCostanti.FunzioniDatabase.EseguiQuery(SqlQuery)

        If Not RS.EOF Then
            Do
                NuovaAzienda = New Azienda
                NuovaAzienda.LeggiDati(RS)
                ' Dictionary.Add throws on a duplicate key, so every company read must give a
                ' distinct aa.
                Dizionario.Add(NuovaAzienda.aa, NuovaAzienda)
                NuovaAzienda = Nothing
                RS.MoveNext()
            Loop Until RS.EOF = True
        End If

        RS.Close()

        Return Dizionario

    End Function


    ''' <summary>
    ''' Ricerca Circoscrizioni censite su registri
    ''' </summary>
    ''' <returns>Elenco (non up-to-date) delle Ul utilizzate nei registri selezionati per la stampa</returns>
    Public Function ListaULInRegistro(ByVal sqlRegQueryBlock As String) As Dictionary(Of Integer, UnitàLocale)

        ' sqlRegQueryBlock replaces {0} in all five SELECTs. It must therefore supply FROM and any
        ' WHERE clause for a source that has the DETENTORE, TRASPORTATORE, DESTINATARIO,
        ' INTERMEDIARIO and INTERMEDIARIO_2 columns. UNION drops duplicates, so a line with holder
        ' 3, carrier 8 and recipient 3 gives the IDs 3 and 8 only once each.
        Dim Dizionario As New Dictionary(Of Integer, UnitàLocale)

        Dim sqlQuery As String = "SELECT DETENTORE AS ID {0} " & _
                    " UNION SELECT TRASPORTATORE {0} " & _
                    " UNION SELECT DESTINATARIO {0} " & _
                    " UNION SELECT INTERMEDIARIO {0} " & _
                    " UNION SELECT [INTERMEDIARIO_2] {0} "

        Dim RS As DAO.Recordset
        sqlQuery = String.Format(sqlQuery, sqlRegQueryBlock)
        RS = VariabiliCostanti.FunzioniDatabase.EseguiQuery(sqlQuery)

        Do While Not RS.EOF
            ' Null IDs, such as a missing second intermediary, are skipped. Each remaining ID is
            ' parsed to Integer and used to build a UnitàLocale, which is keyed by its
            ' Riferimento.
            If Not IsDBNull(RS.Fields("ID").Value) Then
                Dim Ul As New UnitàLocale(Integer.Parse(RS.Fields("ID").Value))

                Dizionario.Add(Ul.Riferimento, Ul)
                Ul = Nothing
            End If
            RS.MoveNext()
        Loop

        RS.Close()

        Return Dizionario

    End Function

#End Region

#Region "Funzioni di preparazione Stampe Standard"

    ''' <summary>
    ''' Restituisce un Recordset dei Contratti
    ''' </summary>
    ''' <param name="filter">Query string da aggiungere alla query base</param>
    ''' <returns>Recordset dei Contratti</returns>
    Public Function ListaContratti(Optional ByVal filter As String = "") As DAO.Recordset

        Dim SqlQuery As String

        ' Without a filter, the query joins qUltimiRitiri and returns one row per contract with
        ' its latest pickup as UltimoRitiro. With a filter, it joins ScadenzarioRitiri, so a
        ' contract repeats once for each scheduled pickup. The filter replaces {0} as raw text and
        ' must be a complete clause such as WHERE.
        If String.IsNullOrEmpty(filter) Then
            SqlQuery = "SELECT CONTRATTI_T.*, UNITA_LOCALI.NOME_INSEDIAMENTO, qUltimiRitiri.MaxDiDataRitiro AS UltimoRitiro " & _
                        " FROM (CONTRATTI_T INNER JOIN UNITA_LOCALI " & _
                        " ON CONTRATTI_T.ID_Unita_Locale = UNITA_LOCALI.RIFERIMENTO) " & _
                        " LEFT JOIN qUltimiRitiri ON Contratti_T.ID_Contratto = qUltimiRitiri.ID_Contratto " & _
                        " {0} " & _
                        " ORDER BY Contratti_T.ID_Contratto DESC;"

        Else
            SqlQuery = "SELECT CONTRATTI_T.*, UNITA_LOCALI.NOME_INSEDIAMENTO, ScadenzarioRitiri.DataScadenzaRitiro, " & _
                        " ScadenzarioRitiri.DataRitiro  " & _
                        " FROM (CONTRATTI_T INNER JOIN UNITA_LOCALI " & _
                        " ON CONTRATTI_T.ID_Unita_Locale = UNITA_LOCALI.RIFERIMENTO) " & _
                        " LEFT JOIN ScadenzarioRitiri ON CONTRATTI_T.ID_Contratto=ScadenzarioRitiri.ID_Contratto " & _
                        " {0} " & _
                        " ORDER BY CONTRATTI_T.ID_Contratto DESC, ScadenzarioRitiri.DataScadenzaRitiro, ScadenzarioRitiri.DataRitiro;"


        End If

        SqlQuery = String.Format(SqlQuery, filter)

        Dim Rs As DAO.Recordset = VariabiliCostanti.FunzioniDatabase.EseguiQuery(SqlQuery)

        Return Rs

    End Function

    ''' <summary>
    ''' Restituisce un Recordset delle Offerte
    ''' </summary>
    ''' <param name="filter">Query string da aggiungere alla query base</param>
    ''' <returns>Recordset delle Offerte</returns>
    Public Function ListaOfferte(Optional ByVal filter As String = "") As DAO.Recordset

        ' filter replaces {0} as raw text, so it must be empty or a complete clause. The inner
        ' join drops offers whose unit is missing from UNITA_LOCALI.
        Dim SqlQuery As String = "SELECT OFFERTE_T.*, UNITA_LOCALI.NOME_INSEDIAMENTO " & _
                    " FROM OFFERTE_T INNER JOIN UNITA_LOCALI " & _
                    " ON OFFERTE_T.ID_Unita_Locale = UNITA_LOCALI.RIFERIMENTO " & _
                    " {0} " & _
                    " ORDER BY ID_Contratto DESC;"

        SqlQuery = String.Format(SqlQuery, filter)

        Dim Rs As DAO.Recordset = VariabiliCostanti.FunzioniDatabase.EseguiQuery(SqlQuery)

        Return Rs

    End Function

    ''' <summary>
    ''' Ottiene una lista di Magazzino
    ''' </summary>
    Public Function ListaMagazzino(ByVal UseGestioneSeparata As Boolean) As DAO.Recordset

        ' Returns one row per document line for the competence year. Header and detail are joined
        ' on both ID_Magazzino and Anno, since an ID is matched together with its year.
        ' UseGestioneSeparata is turned into a bit literal by dbHelper.BoolToDbBitString and
        ' selects on IsMovimentoInterno. The inner joins drop lines whose unit, waste or material
        ' is not found.
        Dim SqlQuery As String = String.Format("SELECT MAGAZZINO_T.*, MAGAZZINO_D.*, UNITA_LOCALI.NOME_INSEDIAMENTO, " & _
                                                "RIFIUTI.CODICE, RIFIUTI.DESCRIZIONE, MATERIALI.Des_Materiale, MATERIALI.Tipo_Materiale " & _
                " FROM (((MAGAZZINO_T INNER JOIN MAGAZZINO_D ON MAGAZZINO_T.ID_Magazzino = MAGAZZINO_D.ID_Magazzino " & _
                "AND MAGAZZINO_T.Anno = MAGAZZINO_D.Anno)  " & _
                " INNER JOIN UNITA_LOCALI ON MAGAZZINO_T.ID_Unita_Locale = UNITA_LOCALI.RIFERIMENTO)  " & _
                " INNER JOIN RIFIUTI ON MAGAZZINO_T.Id_Rifiuto = RIFIUTI.RIFERIMENTO)  " & _
                " INNER JOIN MATERIALI ON MAGAZZINO_D.Id_Materiale = MATERIALI.Id_Materiale  " & _
                " WHERE MAGAZZINO_T.ANNO = {0} AND MAGAZZINO_T.IsMovimentoInterno = {1} " & _
                " ORDER BY MAGAZZINO_T.ID_Magazzino DESC, MAGAZZINO_D.Riga",
                                                    GetAnnoCompetenza(),
                                                    dbHelper.BoolToDbBitString(UseGestioneSeparata))

        Dim RS As DAO.Recordset = VariabiliCostanti.FunzioniDatabase.EseguiQuery(SqlQuery)

        Return RS

    End Function

    ''' <summary>
    ''' Lista dei Materiali
    ''' </summary>
    ''' <returns>Recordset dei Materiali</returns>
    Public Function ListaMateriali() As DAO.Recordset

        ' The LEFT JOIN keeps materials that have no type, in which case TipologiaMateriale is
        ' null.
        Dim SqlQuery As String = "SELECT MATERIALI.Id_Materiale, MATERIALI.Cod_Materiale, MATERIALI.Des_Materiale, " & _
                            " MATERIALI.Tipo_Materiale, MATERIALI.Note, TipologiaMateriali.Descrizione AS TipologiaMateriale " & _
                            " FROM MATERIALI LEFT JOIN TipologiaMateriali ON MATERIALI.ID_TipologiaMateriale = TipologiaMateriali.ID " & _
                            " ORDER BY Cod_Materiale"

        Dim RS As DAO.Recordset = VariabiliCostanti.FunzioniDatabase.EseguiQuery(SqlQuery)

        Return RS

    End Function

    ''' <summary>
    ''' Lista delle Attrezzature
    ''' </summary>
    ''' <returns>Recordset delle Attrezzature</returns>
    Public Function ListaAttrezzature() As DAO.Recordset

        ' Both joins are LEFT, so equipment with no unit or no type code is still listed, with
        ' null names.
        Dim SqlQuery As String = "SELECT ATTREZZATURE.*, UNITA_LOCALI.NOME_INSEDIAMENTO, TIPO_ATTREZZATURE.Descrizione "
        SqlQuery &= "FROM (ATTREZZATURE LEFT JOIN UNITA_LOCALI ON ATTREZZATURE.ID_Unita_Locale = UNITA_LOCALI.RIFERIMENTO) "
        SqlQuery &= "LEFT JOIN TIPO_ATTREZZATURE ON ATTREZZATURE.Tipo_Attrezzatura = TIPO_ATTREZZATURE.Codice "
        SqlQuery &= "ORDER BY Tipo_Attrezzatura, Cod_Attrezzatura;"

        Dim RS As DAO.Recordset = VariabiliCostanti.FunzioniDatabase.EseguiQuery(SqlQuery)

        Return RS

    End Function

    ''' <summary>
    ''' Controlla se ci sono scadenze entro un numero di giorni prescelto
    ''' </summary>
    ''' <param name="NG">Numero di giorni richiesto</param>
    ''' <returns>True se ci sono scadenze nell'arco del numero di giorni richiesto</returns>
    Public Function TestCalendario(ByRef NG As Double) As Boolean

        'questa funzione controlla se ci sono impegni nell'arco di n giorni
        Dim RS As DAO.Recordset
        ' The cutoff is today plus NG days, written as a "YYYY/MM/DD" text literal. Any agenda
        ' entry with Stato 'C' dated up to that cutoff, including past ones, makes the result
        ' True. For example, NG = 7 means anything still in state 'C' within the next week.
        Dim Res As Boolean = False
        Dim SqlQuery As String

        SqlQuery = "SELECT * FROM AGENDA "
        SqlQuery &= "WHERE Stato = 'C' "
        SqlQuery &= "AND Data <= '" & VB6.Format(DateAdd(DateInterval.Day, NG, Today), "YYYY/MM/DD") & "' "

        RS = VariabiliCostanti.FunzioniDatabase.EseguiQuery(SqlQuery)

        If Not RS.EOF Then
            Res = True
        End If

        RS.Close()

        Return Res

    End Function

    ''' <summary>
    ''' Lista delle scadenze del calendario
    ''' </summary>
    ''' <returns>Recordset delle scadenze ancora attive sull'Agenda</returns>
    Public Function ListaCalendario() As DAO.Recordset

        Dim SqlQuery As String

        ' Uses the same Stato 'C' condition as TestCalendario but has no date limit. The inner
        ' join leaves out entries whose unit is not found, and the rows are sorted by date and
        ' then time.
        SqlQuery = "SELECT AGENDA.*, UNITA_LOCALI.NOME_INSEDIAMENTO "
        SqlQuery &= "FROM AGENDA INNER JOIN UNITA_LOCALI ON AGENDA.ID_Unita_Locale = UNITA_LOCALI.RIFERIMENTO "
        SqlQuery &= "WHERE Stato = 'C' "
        SqlQuery &= "ORDER BY Data, Ora;"

        Dim RS As DAO.Recordset = VariabiliCostanti.FunzioniDatabase.EseguiQuery(SqlQuery)

        Return RS

    End Function

    ''' <summary>
    ''' Lista delle forniture di un documento di Magazzino
    ''' </summary>
    ''' <param name="ID_Magazzino">Identificativo del documento di cui leggere le righe articolo</param>
    ''' <returns>Recordset delle righe articolo</returns>
    Public Function LeggiRigheMagazzino(ByRef ID_Magazzino As Short) As DAO.Recordset

        Dim SqlQuery As String

        ' The lines of a warehouse document are selected by both Id_Magazzino and the competence
        ' year, the same pair ListaMagazzino joins on. The inner join drops lines whose material
        ' is missing.
        SqlQuery = "SELECT MAGAZZINO_D.*, MATERIALI.Cod_Materiale, MATERIALI.Des_Materiale, MATERIALI.Tipo_Materiale " & _
            " FROM MAGAZZINO_D INNER JOIN MATERIALI ON MAGAZZINO_D.Id_Materiale = MATERIALI.Id_Materiale  " & _
            " WHERE Id_Magazzino = " & ID_Magazzino & " AND ANNO = " & GetAnnoCompetenza() & " ORDER BY Riga"

        Dim RS As DAO.Recordset = VariabiliCostanti.FunzioniDatabase.EseguiQuery(SqlQuery)

        Return RS

    End Function

    ''' <summary>
    ''' Lista delle forniture di un Contratto
    ''' </summary>
    ''' <param name="Id_Contratto">Identificativo del Contratto di cui leggere le righe articolo</param>
    ''' <returns>Recordset delle righe articolo</returns>
    Public Function LeggiRigheContratto(ByRef Id_Contratto As Short) As DAO.Recordset

        Dim SqlQuery As String

        ' The LEFT JOIN keeps contract lines without a waste, in which case STATO_FISICO is null.
        ' Lines are ordered by Riga and then UsoInterno.
        SqlQuery = "SELECT CONTRATTI_D.*, RIFIUTI.STATO_FISICO " & _
                     " FROM CONTRATTI_D LEFT JOIN RIFIUTI " & _
                     " ON CONTRATTI_D.Id_Rifiuto = RIFIUTI.RIFERIMENTO " & _
                     " WHERE ID_Contratto = " & Id_Contratto & " ORDER BY Riga, UsoInterno"

        Dim RS As DAO.Recordset = VariabiliCostanti.FunzioniDatabase.EseguiQuery(SqlQuery)

        Return RS

    End Function

#End Region

End Class
