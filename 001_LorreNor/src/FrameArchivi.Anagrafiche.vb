' Reads and lists records for contracts, offers, materials, equipment, the warehouse, local units,
' municipalities and waste categories, using two database helpers: FunzioniDatabase for the main
' archive and FunzioniDBAlbo for the register tables. Each query is built as an SQL string, with
' numeric ids joined in directly and text values passed through StringaSQL. Single lookups return
' the open DAO recordset. List methods instead walk the recordset, fill one object per row through
' its LeggiDati method, and close the recordset before returning. Every warehouse query, including
' the next warehouse number, is limited to the year from GetAnnoCompetenza, so a warehouse id
' names a record only together with that year. The final region turns waste quantities into
' kilograms according to each waste's unit of measure.
Option Strict Off
Option Explicit On

Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Partial Friend Class FrameArchivi

    ' *****************************************************************************************
    ' CONTRATTI-OFFERTE
    ' *****************************************************************************************
    Public Function LeggiRigheOfferta(ByRef Id_Contratto As Short) As DAO.Recordset
        ' Returns the offer detail rows of one contract. The LEFT JOIN keeps rows whose Id_Rifiuto
        ' has no match in RIFIUTI, and STATO_FISICO is then null. Rows are ordered by Riga and
        ' then UsoInterno.
        Dim Sql As String
        Sql = "SELECT OFFERTE_D.*, RIFIUTI.STATO_FISICO " & _
            " FROM OFFERTE_D LEFT JOIN RIFIUTI " & _
            " ON OFFERTE_D.Id_Rifiuto = RIFIUTI.RIFERIMENTO " & _
            " WHERE ID_Contratto = " & Id_Contratto & _
            " ORDER BY Riga, UsoInterno"
        ' The recordset is returned open, so the caller reads it and must close it; the same holds
        ' for every other Leggi function here.
        LeggiRigheOfferta = VariabiliCostanti.FunzioniDatabase.EseguiQuery(Sql, 0)
    End Function

    ' *****************************************************************************************
    ' MATERIALI
    ' *****************************************************************************************
    Public Function LeggiMateriale(ByRef Id_Materiale As Short) As DAO.Recordset
        ' Returns the material with this id, with all of its columns.
        Dim Sql As String
        Sql = "SELECT * "
        Sql = Sql & "FROM MATERIALI "
        Sql = Sql & "WHERE Id_Materiale = " & Id_Materiale
        LeggiMateriale = VariabiliCostanti.FunzioniDatabase.EseguiQuery(Sql, 0)
    End Function

    ' *****************************************************************************************
    ' ATTREZZATURE
    ' *****************************************************************************************
    Public Function LeggiAttrezzatura(ByRef Id_Attrezzatura As Short) As DAO.Recordset
        Dim Sql As String
        ' The INNER JOIN drops equipment whose Tipo_Attrezzatura has no matching Codice, so that
        ' id gives an empty recordset. The LEFT JOIN keeps equipment with no local unit and leaves
        ' RIFERIMENTO null.
        Sql = "SELECT ATTREZZATURE.*, UNITA_LOCALI.RIFERIMENTO, TIPO_ATTREZZATURE.Descrizione " & _
            " FROM (ATTREZZATURE INNER JOIN TIPO_ATTREZZATURE ON ATTREZZATURE.Tipo_Attrezzatura = TIPO_ATTREZZATURE.Codice) " & _
            " LEFT JOIN UNITA_LOCALI ON ATTREZZATURE.ID_Unita_Locale = UNITA_LOCALI.RIFERIMENTO " & _
            " WHERE Id_Attrezzatura = " & Id_Attrezzatura
        LeggiAttrezzatura = VariabiliCostanti.FunzioniDatabase.EseguiQuery(Sql, 0)
    End Function


    ' *****************************************************************************************
    ' UNITà DI MISURA ATTREZZATURE
    ' *****************************************************************************************
    Public Function ListaTipiAttrezzature() As DAO.Recordset
        Dim Sql As String
        ' Returns every equipment type, ordered by Codice.
        Sql = "SELECT * FROM TIPO_ATTREZZATURE ORDER BY Codice "
        ListaTipiAttrezzature = VariabiliCostanti.FunzioniDatabase.EseguiQuery(Sql, 0)
    End Function


    ' *****************************************************************************************
    ' CONTRATTI-0FFERTE
    ' *****************************************************************************************
    Public Function LeggiContratto(ByRef Id_Contratto As Short) As DAO.Recordset
        Dim Sql As String
        ' The INNER JOIN means a contract whose ID_Unita_Locale has no matching UNITA_LOCALI row
        ' comes back as an empty recordset.
        Sql = "SELECT CONTRATTI_T.*, UNITA_LOCALI.NOME_INSEDIAMENTO "
        Sql = Sql & "FROM CONTRATTI_T INNER JOIN UNITA_LOCALI ON CONTRATTI_T.ID_Unita_Locale = UNITA_LOCALI.RIFERIMENTO "
        Sql = Sql & "WHERE ID_Contratto = " & Id_Contratto
        LeggiContratto = VariabiliCostanti.FunzioniDatabase.EseguiQuery(Sql, 0)
    End Function

    Public Function LeggiOfferta(ByRef Id_Contratto As Short) As DAO.Recordset
        Dim Sql As String
        ' Works like LeggiContratto but reads the offer header table, which is also keyed by
        ' ID_Contratto.
        Sql = "SELECT OFFERTE_T.*, UNITA_LOCALI.NOME_INSEDIAMENTO FROM OFFERTE_T INNER JOIN UNITA_LOCALI ON OFFERTE_T.ID_Unita_Locale = UNITA_LOCALI.RIFERIMENTO WHERE ID_Contratto = " & Id_Contratto
        LeggiOfferta = VariabiliCostanti.FunzioniDatabase.EseguiQuery(Sql, 0)
    End Function

    ' *****************************************************************************************
    ' MAGAZZINO
    ' *****************************************************************************************
    Public Function LeggiMagazzino(ByRef ID_Magazzino As Short) As DAO.Recordset
        Dim Sql As String
        ' Both joins are inner joins, so a warehouse header without a matching local unit or waste
        ' gives no row. The year filter means that an id saved under another year is not found
        ' either.
        Sql = "SELECT MAGAZZINO_T.*, UNITA_LOCALI.NOME_INSEDIAMENTO, RIFIUTI.CODICE, RIFIUTI.DESCRIZIONE " & _
              " FROM ((MAGAZZINO_T INNER JOIN UNITA_LOCALI ON MAGAZZINO_T.ID_Unita_Locale = UNITA_LOCALI.RIFERIMENTO) " & _
              "  INNER JOIN RIFIUTI ON MAGAZZINO_T.Id_Rifiuto = RIFIUTI.RIFERIMENTO) " & _
              "  WHERE Id_Magazzino = " & ID_Magazzino & " AND   ANNO = " & GetAnnoCompetenza() & " "
        LeggiMagazzino = VariabiliCostanti.FunzioniDatabase.EseguiQuery(Sql, 0)
    End Function

    Public Function GetIdMovimentoMagazzinoForMovimento(ByVal IdMovimento As Integer) As Integer
        Dim query As String
        ' Looks up the warehouse record of the current year whose ID_MovimentoPadre is this
        ' movement, and converts the scalar result with CInt.
        query = "SELECT ID_Magazzino " & _
                " FROM MAGAZZINO_T " & _
                " WHERE ID_MovimentoPadre = " & IdMovimento & " AND ANNO = " & GetAnnoCompetenza() & " "
        Return CInt(FunzioniDatabase.ExecuteScalar(query))
    End Function

    Public Function ExistsMagazzinoForMovimento(ByVal IdMovimento As Integer) As Boolean
        ' A record counts as present only when the id found is greater than zero.
        Return (GetIdMovimentoMagazzinoForMovimento(IdMovimento) > 0)
    End Function

    Public Function DeleteMovimentoMagazzino(ByVal IdMovimentoMagazzino As Integer) As Boolean
        Dim query As String
        Dim str As String
        ' Both deletes share this clause, so they hit the same id and year pair.
        str = String.Format("WHERE ID_Magazzino = {0} AND ANNO = {1}", IdMovimentoMagazzino, GetAnnoCompetenza())
        ' Detail rows in MAGAZZINO_D are removed first, and the header in MAGAZZINO_T after them.
        ' The DELETE * form is Access SQL.
        query = String.Format("DELETE * FROM MAGAZZINO_D {0}", str)
        FunzioniDatabase.EseguiQueryNoRs(query)
        query = String.Format("DELETE * FROM MAGAZZINO_T {0}", str)
        FunzioniDatabase.EseguiQueryNoRs(query)
        ' True is returned however many rows the two deletes removed.
        Return True

    End Function


    ' *****************************************************************************************
    ' PROGRESSIVI
    ' *****************************************************************************************
    Public Function ProgressivoContratto() As String
        Dim Sql As String
        Dim R As DAO.Recordset
        Dim Tmp As String
        Tmp = ""
        ' The descending text sort puts the highest code first. Codes take the form year, dash,
        ' four digits.
        Sql = "SELECT Cod_Contratto FROM CONTRATTI_T ORDER BY Cod_Contratto DESC"

        R = VariabiliCostanti.FunzioniDatabase.EseguiQuery(Sql, 0)
        If Not R.EOF Then
            Tmp = FunzioniArchivi.null2String(R.Fields("Cod_Contratto"))
        End If
        R.Close()
        ' The last code is reused only when its first four characters equal the current year. For
        ' example, with a last code of "YYYY-0041" in year YYYY, Mid(Tmp, 6, 4) gives "0041", and
        ' 41 + 1 formats to "YYYY-0042". An empty table leaves Tmp empty, and Val of an empty
        ' string is 0.
        If Val(Strings.Left(Tmp, 4)) = Year(Now) Then
            Tmp = Strings.Left(Tmp, 4) & "-" & VB6.Format(Val(Mid(Tmp, 6, 4)) + 1, "0000")
        Else
            ' A new year or an empty table starts the count again at number 0001.
            Tmp = Year(Now) & "-" & VB6.Format("1", "0000")
        End If
        ProgressivoContratto = Tmp
    End Function

    ''' <summary>
    ''' Same rule as ProgressivoContratto, applied to the offer codes, which are also stored in
    ''' Cod_Contratto.
    ''' </summary>
    Public Function ProgressivoOfferta() As String
        Dim Sql As String
        Dim R As DAO.Recordset
        Dim Tmp As String
        Tmp = ""
        Sql = "SELECT Cod_Contratto FROM OFFERTE_T ORDER BY Cod_Contratto DESC"

        R = VariabiliCostanti.FunzioniDatabase.EseguiQuery(Sql, 0)
        If Not R.EOF Then
            Tmp = FunzioniArchivi.null2String(R.Fields("Cod_Contratto"))
        End If
        R.Close()
        If Val(Strings.Left(Tmp, 4)) = Year(Now) Then
            Tmp = Strings.Left(Tmp, 4) & "-" & VB6.Format(Val(Mid(Tmp, 6, 4)) + 1, "0000")
        Else
            Tmp = Year(Now) & "-" & VB6.Format("1", "0000")
        End If
        ProgressivoOfferta = Tmp

    End Function

    Public Function ProgressivoMagazzino() As String
        Dim Sql As String
        Dim R As DAO.Recordset
        ' MAX is taken only over the current year, so each year's numbering starts again on its
        ' own.
        Sql = "SELECT MAX(ID_Magazzino) AS MAX_ID " & _
              " FROM MAGAZZINO_T " & _
              " WHERE ANNO = " & GetAnnoCompetenza() & " "
        R = VariabiliCostanti.FunzioniDatabase.EseguiQuery(Sql, 0)
        If Not R.EOF Then
            ' With the highest id at 57, Val gives 57 and the result is "58". Str puts a leading
            ' space before positive numbers, and Trim removes it.
            ProgressivoMagazzino = Trim(Str(Val(TNullo(R.Fields("MAX_ID"))) + 1))
        Else
            ' The integer 1 is converted to the String return value, "1".
            ProgressivoMagazzino = 1
        End If
        R.Close()

    End Function

    ' *****************************************************************************************
    ' ALBO AZIENDE-AUTORIZZAZIONI-MEZZI
    ' *****************************************************************************************
    Public Function ListaAlboAziende() As Collection
        ' Reads every row of anagrafica through the register helper, ordered by RAGIONESOCIALE,
        ' and wraps each row in an AlboAzienda. The rows go into an unkeyed, one-based Collection.
        Dim Aziende As New Collection
        Dim Sql As String
        Dim R As DAO.Recordset
        Dim Az As AlboAzienda
        Sql = "SELECT * "
        Sql = Sql & "FROM anagrafica "
        Sql = Sql & "ORDER BY RAGIONESOCIALE;"
        R = VariabiliCostanti.FunzioniDBAlbo.EseguiQuery(Sql, 0)
        ' An empty result returns an empty Collection, not Nothing.
        If Not R.EOF Then
            Do While Not R.EOF
                Az = New AlboAzienda
                Az.LeggiDati(R)
                Aziende.Add(Az)
                ' This clears only the local variable. The object stays in the collection, and the
                ' next loop pass creates a fresh instance.
                Az = Nothing
                R.MoveNext()
            Loop
        End If
        R.Close()
        ListaAlboAziende = Aziende
        ' The return value already holds the collection, so clearing the local variable does not
        ' affect what the caller receives.
        Aziende = Nothing
    End Function

    Public Function ListaAlboAutorizzazioni() As Collection
        Dim Autorizzazioni As New Collection
        Dim Sql As String
        Dim R As DAO.Recordset
        Dim Autz As AlboAutorizzazione
        Sql = "SELECT * "
        Sql = Sql & "FROM categorie "
        ' Register categories are read in IDCATCLA order, one AlboAutorizzazione for each row.
        Sql = Sql & "ORDER BY IDCATCLA;"
        R = VariabiliCostanti.FunzioniDBAlbo.EseguiQuery(Sql, 0)
        If Not R.EOF Then
            Do While Not R.EOF
                Autz = New AlboAutorizzazione
                Autz.LeggiDati(R)
                Autorizzazioni.Add(Autz)
                Autz = Nothing
                R.MoveNext()
            Loop
        End If
        R.Close()
        ListaAlboAutorizzazioni = Autorizzazioni
        Autorizzazioni = Nothing
    End Function

    Public Function ListaAlboAziendeMezzi(ByRef IDImpresa As Double) As Collection
        Dim Aziende As New Collection
        Dim Sql As String
        Dim R As DAO.Recordset
        Dim Az As AlboAzienda
        ' Same as ListaAlboAziende, filtered by one IDImpresa. The Double value is joined into the
        ' SQL as text.
        Sql = "SELECT * FROM anagrafica WHERE IDImpresa =" & IDImpresa & " ORDER BY RAGIONESOCIALE;"
        R = VariabiliCostanti.FunzioniDBAlbo.EseguiQuery(Sql, 0)
        If Not R.EOF Then
            Do While Not R.EOF
                Az = New AlboAzienda
                Az.LeggiDati(R)
                Aziende.Add(Az)
                Az = Nothing
                R.MoveNext()
            Loop
        End If
        R.Close()
        ListaAlboAziendeMezzi = Aziende
        Aziende = Nothing
    End Function

    Public Function ListaAlboMezzi(ByRef IDImpresa As Double) As Collection
        Dim Mezzi As New Collection
        Dim Sql As String
        Dim R As DAO.Recordset
        Dim Mz As AlboMezzo
        ' Vehicles of one company, ordered by Targa, one AlboMezzo for each row.
        Sql = "SELECT * FROM Mezzi WHERE IDImpresa =" & IDImpresa & " ORDER BY Targa;"

        R = VariabiliCostanti.FunzioniDBAlbo.EseguiQuery(Sql, 0)

        If Not R.EOF Then
            Do While Not R.EOF
                Mz = New AlboMezzo
                Mz.LeggiDati(R)
                Mezzi.Add(Mz)
                Mz = Nothing
                R.MoveNext()
            Loop
        End If
        R.Close()
        ListaAlboMezzi = Mezzi
        Mezzi = Nothing
    End Function

    ' *****************************************************************************************
    ' UNITà LOCALI-AZIENDE-Rifiuti
    ' *****************************************************************************************

    Public Function ListaAziendeMud() As Dictionary(Of Integer, Azienda)
        Dim ElencoAziende As New Dictionary(Of Integer, Azienda)
        Dim Sql As String
        Dim R As DAO.Recordset
        Dim az As Azienda
        ' Only companies with MUD = -1 are read, which is how Access stores True.
        Sql = "SELECT DISTINCT A.*  FROM AZIENDE AS A " & _
            " WHERE A.MUD = -1 " & _
            " ORDER BY A.RAGIONE_SOCIALE;"


        R = VariabiliCostanti.FunzioniDatabase.EseguiQuery(Sql, 0)
        If Not R.EOF Then
            Do While Not R.EOF
                az = New Azienda
                az.LeggiDati(R)
                ' Each company is keyed by its AA value, which must be unique across the selected
                ' rows. Dictionary.Add throws on a duplicate key.
                ElencoAziende.Add(az.AA, az)
                az = Nothing
                R.MoveNext()
            Loop
        End If
        R.Close()
        ListaAziendeMud = ElencoAziende
    End Function

    Public Function ListaUnitàLocali(ByRef TipoUnità As UnitàLocale.TipologiaAttività) As List(Of UnitàLocale)

        Dim ElencoUnitàLocali As New List(Of UnitàLocale)
        Dim Sql As String
        Dim R As DAO.Recordset
        Dim ul As UnitàLocale

        ' The comma join with a WHERE condition behaves as an inner join, so units without a
        ' matching company are left out. Only units with StampaRegistro set are read.
        Sql = "SELECT UNITA_LOCALI.* " & _
              "FROM UNITA_LOCALI, AZIENDE " & _
              "WHERE UNITA_LOCALI.AZIENDA = AZIENDE.AZIENDA " & _
              "AND UNITA_LOCALI.StampaRegistro = TRUE "
        ' When the setting is "SI", temporary units are also excluded.
        If VariabiliCostanti.FiltroTemporaneo = "SI" Then
            Sql = Sql & "AND TEMPORANEO <> TRUE "
        End If
        Sql = Sql & "ORDER BY RIFERIMENTO"
        R = VariabiliCostanti.FunzioniDatabase.EseguiQuery(Sql, 0)
        If Not R.EOF Then
            Do While Not R.EOF
                ul = New UnitàLocale
                ul.LeggiDati(R)
                ' The activity type is compared in code after LeggiDati, not in SQL. Every
                ' printable unit is read, and only the matching ones are kept.
                If TipoUnità = ul.TipoAttività Then

                    ElencoUnitàLocali.Add(ul)
                End If
                ul = Nothing
                R.MoveNext()
            Loop
        End If
        R.Close()
        ListaUnitàLocali = ElencoUnitàLocali
    End Function

    Public Function ListaUnitàLocaliPreferite() As List(Of UnitàLocale)

        Dim ElencoUnitàLocali As New List(Of UnitàLocale)
        Dim Sql As String
        Dim R As DAO.Recordset
        Dim ul As UnitàLocale

        Sql = "SELECT UNITA_LOCALI.* "
        Sql = Sql & "FROM UNITA_LOCALI "
        Sql = Sql & "WHERE PREFERITA = TRUE "

        ' The filter text is appended unchanged between "PREFERITA = TRUE " and "ORDER BY". It
        ' must therefore start with its own connector, such as AND, and end with a space.
        If FiltroAttività <> "" Then
            Sql += VariabiliCostanti.FunzioniArchivi.FiltroAttività
        End If

        Sql = Sql & "ORDER BY NOME_INSEDIAMENTO"
        R = VariabiliCostanti.FunzioniDatabase.EseguiQuery(Sql, 0)

        If Not R.EOF Then
            Do While Not R.EOF
                ul = New UnitàLocale
                ul.LeggiDati(R)
                ElencoUnitàLocali.Add(ul)
                ul = Nothing
                R.MoveNext()
            Loop
        End If
        R.Close()
        ListaUnitàLocaliPreferite = ElencoUnitàLocali
    End Function

    ' *****************************************************************************************
    ' COMUNI
    ' *****************************************************************************************
    Public Function ListaComuni(Optional ByRef CodProvincia As String = "", Optional ByRef StringaRicerca As String = "") As Collection
        Dim Sql As String
        Dim Comuni As New Collection
        Dim R As DAO.Recordset
        Dim c As Comune
        Sql = "SELECT * "
        Sql = Sql & "FROM COMUNI "
        ' A province code takes priority, and when one is given the search string is ignored. With
        ' both empty, every municipality is returned. LIKE uses the search text exactly as quoted,
        ' so any wildcards must already be in StringaRicerca.
        If CodProvincia = "" Then
            If StringaRicerca <> "" Then
                Sql = Sql & "WHERE DESCRIZIONE LIKE " & VariabiliCostanti.FunzioniDatabase.StringaSQL(StringaRicerca) & " "
            End If
        Else
            Sql = Sql & "WHERE PROVINCIA = " & VariabiliCostanti.FunzioniDatabase.StringaSQL(CodProvincia) & " "
        End If
        Sql = Sql & "ORDER BY DESCRIZIONE;"
        R = VariabiliCostanti.FunzioniDatabase.EseguiQuery(Sql, 0)
        If Not R.EOF Then
            Do While Not R.EOF
                c = New Comune
                c.LeggiDati(R)
                Comuni.Add(c)
                c = Nothing
                R.MoveNext()
            Loop
        End If
        R.Close()
        ListaComuni = Comuni
        Comuni = Nothing

    End Function


    Public Function GetCategorieRAEE() As Dictionary(Of Integer, String)
        ' Builds an id-to-description map for a selection list.
        Dim Categorie As New Dictionary(Of Integer, String)
        Dim Sql As String
        Dim R As DAO.Recordset
        Sql = "SELECT *  FROM tCategorieRAEE " & _
            " ORDER BY MudCode;"
        R = VariabiliCostanti.FunzioniDatabase.EseguiQuery(Sql, 0)
        ' Entry 0, "Nessuna", is added before the table rows. A table row with ID 0 would
        ' therefore make Add throw.
        Categorie.Add(0, "Nessuna")
        Do While Not R.EOF()
            ' Rows arrive in MudCode order but are keyed by ID. String.Format turns each
            ' description value into text.
            Categorie.Add(R.Fields("ID").Value, String.Format("{0}", R.Fields("Descrizione").Value))
            R.MoveNext()
        Loop
        R.Close()
        GetCategorieRAEE = Categorie
    End Function

    Public Function GetCategoriaRAEE_MUD(ByVal idCategoriaRAEE As Integer) As String
        Dim Categorie As New Dictionary(Of Integer, String)
        Dim Sql As String
        Dim res As String
        Sql = "SELECT MudCode " & _
            " FROM tCategorieRAEE " & _
            " WHERE ID = " & idCategoriaRAEE
        ' Returns the MudCode of one category. With Option Strict Off, the scalar result is
        ' converted to String on assignment.
        res = VariabiliCostanti.FunzioniDatabase.ExecuteScalar(Sql)
        GetCategoriaRAEE_MUD = res
    End Function

    ''' <summary>
    ''' Returns the Codice of the first municipality, in alphabetical order, that matches the
    ''' search. An empty search takes the first municipality of the whole table, and no match
    ''' returns an empty string.
    ''' </summary>
    Public Function IstatComuni(ByRef StringaRicerca As String) As String
        Dim C As New Comune
        Dim R As DAO.Recordset
        Dim Sql As String
        Dim Codice As String

        Codice = ""
        Sql = "SELECT * "
        Sql = Sql & "FROM COMUNI "
        If StringaRicerca <> "" Then
            Sql = Sql & "WHERE DESCRIZIONE LIKE " & VariabiliCostanti.FunzioniDatabase.StringaSQL(StringaRicerca) & " "
        End If
        Sql = Sql & "ORDER BY DESCRIZIONE;"
        R = VariabiliCostanti.FunzioniDatabase.EseguiQuery(Sql, 0)
        If Not R.EOF Then
            C.LeggiDati(R)
            Codice = C.Codice
            C = Nothing
        End If
        R.Close()
        IstatComuni = Codice
        C = Nothing
    End Function

#Region "Conversione in kg per carico/scarico rifiuto"

    ''' <summary>
    ''' Converts a quantity to kilograms using the waste's UNITA_MISURA. Examples: unit 2 turns 1.5
    ''' into 1500; unit 3 with FATTORE_LT_KG 0.8 turns 100 into 80. A zero factor, an idRif below 1,
    ''' or a waste id that is not found returns Qta unchanged.
    ''' </summary>
    Public Function ConvertiInKg(idRif As Integer, Qta As Decimal) As Decimal

        Dim Kg As Decimal = Qta

        If idRif < 1 Then
            Return Kg
        End If

        Dim query As String = ""
        query += "SELECT DISTINCTROW * "
        query += "FROM Rifiuti "
        query += "WHERE (Rifiuti.RIFERIMENTO = " & idRif & ")"

        ' The waste row is opened as a snapshot, a read-only static DAO recordset.
        Dim rec As DAO.Recordset = FunzioniDatabase.EseguiQuery(query, DAO.RecordsetTypeEnum.dbOpenSnapshot)

        If rec.EOF Then
        Else

            ' Option Strict Off allows the field value to be compared directly with these integer
            ' cases.
            Select Case rec.Fields("UNITA_MISURA").Value

                Case 1 ' Peso netto in kg
                    Kg = Qta
                Case 2 ' tonnellate
                    Kg = Qta * 1000
                Case 3 ' densità in litri
                    If rec.Fields("FATTORE_LT_KG").Value <> 0 Then
                        Kg = Qta * rec.Fields("FATTORE_LT_KG").Value
                    End If
                Case 4 ' volume in m3
                    If rec.Fields("FATTORE_MC_KG").Value <> 0 Then
                        Kg = Qta * rec.Fields("FATTORE_MC_KG").Value
                    End If
                Case Else
                    Kg = Qta
            End Select

        End If
        rec.Close()
        rec = Nothing
        Return Kg
    End Function

    ''' <summary>
    ''' Restituisce D se Parametro vale "" o Nothing, Parametro in tutti gli altri casi.
    ''' </summary>
    ''' <param name="P">Parametro da validare</param>
    ''' <param name="D">Valore di Default</param>
    ''' <returns>Se Parametro vale "" o Nullo, restituisce D, in qualsiasoi altro caso restituisce Parametro.</returns>
    ''' <remarks>Non controllo Date sono passate ad Object (non posso lavorare con date su "")</remarks>
    Public Function Null2Default(ByRef P As String, ByRef D As String) As Object

        ' Concatenating with "" turns Nothing into an empty string. Trim then makes
        ' whitespace-only text count as empty too. Any other value of P is returned untrimmed.
        If Trim([String].Concat(P, "")) = "" Then
            Return D
        Else
            Return P
        End If
    End Function

    ''' <summary>
    ''' A non-zero PesoVerificaDestino wins over every unit rule. For example, 250 returns 250
    ''' whatever the unit. With no weight, unit 2 turns a Quantità of 3 into 3000.
    ''' </summary>
    Private Function ConvertiQuantità(ByRef ElencoRifiuti As Dictionary(Of Integer, Rifiuto), ByRef CodRifiuto As Int16, ByRef Quantità As Decimal, ByRef Quantità1 As Decimal, ByRef Quantità2 As Decimal, ByRef PesoVerificaDestino As Decimal) As Decimal
        Dim Rifiuto As Rifiuto
        Dim PeSo As Decimal
        Rifiuto = New Rifiuto
        If IsNumeric(PesoVerificaDestino) Then
            PeSo = PesoVerificaDestino
        End If
        ' The waste must already be in ElencoRifiuti, because Item throws when CodRifiuto is not a
        ' key.
        Rifiuto = ElencoRifiuti.Item(CodRifiuto)
        If PeSo = 0 Then
            ' Units 3 and 4 use Quantità1 when it is non-zero, and otherwise the waste's
            ' QuantitàAlternativa1 of Quantità. Any other unit assigns nothing, so the function
            ' returns the Decimal default of 0.
            Select Case Rifiuto.UnitàMisura
                Case 1 ' Peso netto in kg
                    ConvertiQuantità = Quantità
                Case 2 ' tonnellate
                    ConvertiQuantità = Quantità * 1000
                Case 3, 4 ' densità in litri
                    If Quantità1 = 0 Then
                        ConvertiQuantità = Rifiuto.QuantitàAlternativa1(Quantità)
                    Else
                        ConvertiQuantità = Quantità1
                    End If
            End Select
        Else
            ConvertiQuantità = PeSo
        End If
        Rifiuto = Nothing
    End Function

#End Region

End Class
