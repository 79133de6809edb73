' Writes the RA and RB lines for the electrical and electronic waste categories of one MUD
' declaration to the file open as number 10. Each line is semicolon-separated text ended by vbCr.
' RecordRA_RAEE reads the distinct categories of non-intermediary sheets whose CER is in
' elencoCerRAEE, and builds one RA summary per category from counts and quantity sums over the
' joined MUD tables. After printing that summary it walks the category's sheets, calling
' RecordRB_RAEE, the RC and RD writers and, when MG-RAEE rows exist, the RE and RF writers. Both
' routines read the module-level Anno, CodiceFiscaleUL, CodiceUL and elencoCerRAEE, and file 10
' must already be open.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports System.IO
Imports DAO

Partial Module MUDExport

    Private Function RecordRA_RAEE(ByVal FormName As String, _
                               ByVal idMud As Integer, _
                               ByVal idUL As Short, _
                                ByVal lblMessaggio As Panel) As String


        Dim idCategoriaRAEE As Short
        Dim idScheda As String
        Dim RecordRA As String = ""

        Dim rsMovimenti As Recordset 'Per definire le schede del MUD
        Dim rsStoccaggi As Recordset
        Dim rsDestino As Recordset 'Per specificare il tipo rifiuto nelle schede

        Dim QtaS As String
        Dim UnitàMisuraS As String

        Dim idRifiuto As Integer
        Dim CodiceCer As String
        Dim RecordOK As Boolean

        Dim ProgressivoRecord As Integer
        Dim SorgenteScheda As String

        ' Quantita1 sums recovery and Quantita2 disposal over a category's wastes; Quantita4 holds
        ' the DR-RAEE quantity total.
        Dim Quantita1 As Decimal, Quantita2 As Decimal
        Dim Quantita4 As Decimal
        Dim NumeroErrori As Integer
        SorgenteScheda = "TRA"
        Dim QtaRecRAEE As Short
        Dim sql As String
        Dim giac As Decimal
        ' Per-category counts of analytic rows: RT, DR and TE by sheet type, and recMG for
        ' MG-RAEE. All are reset at the top of each category pass, so no count carries over from
        ' the previous category.
        Dim recMG, RT, DR, TE As Integer

        QtaS = ""
        UnitàMisuraS = ""

        NumeroErrori = 0
        ProgressivoRecord = 0

        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

        'elenco delle categorie RAEE presenti nel MUD
        rsMovimenti = FunzioniDBMud.EseguiQuery("SELECT DISTINCT S.IDCategoriaRAEE FROM mudRiassuntivo as M " _
           & "INNER JOIN mudSchedaRif AS S ON M.CodiceMUD = S.CodiceMUD  WHERE M.CodiceMUD =" & idMud & " AND intermediario=false AND CodiceEuropeoRifiuto IN " & elencoCerRAEE _
            & " ORDER BY S.IDCategoriaRAEE ")

        ' One pass per category; ProgressivoRecord numbers the categories only for the progress
        ' message on the panel.
        While Not rsMovimenti.EOF

            ProgressivoRecord = ProgressivoRecord + 1
            lblMessaggio.Text = "Record RA " & ProgressivoRecord & " ..."
            lblMessaggio.Refresh()

            ' A null category becomes 0, which matches the iif(..., 0) used in every per-category
            ' query, so sheets without a category are grouped and counted together as category 0.
            idCategoriaRAEE = If(IsDBNull(rsMovimenti.Fields("IDCategoriaRAEE").Value), 0S, CShort(rsMovimenti.Fields("IDCategoriaRAEE").Value))

            RT = 0
            DR = 0
            TE = 0
            recMG = 0
            QtaRecRAEE = 0

            ' CLS conta i record di: RT-RAEE, DR-RAEE, TE-RAEE, MG-RAEE, una sola volta (...) 
            RecordRA = "RA" & ";"
            RecordRA = RecordRA & FormatNumberToLength(Anno, 4) & ";"
            RecordRA = RecordRA & FormatStringToLength(CodiceFiscaleUL, 16) & ";"
            RecordRA = RecordRA & FormatStringToLength(CodiceUL, 15) & ";"

            ' The source code depends only on the local unit named by the module-level CodiceUL,
            ' so it is the same for every category: CRR for a storage activity, TRA otherwise. It
            ' decides the MG indicator, whether disposal and recovery are filled in, and the
            ' layout of the RB lines.
            Dim UdL As New UnitàLocale(CInt(CodiceUL))
            If UdL.TipoAttività = UnitàLocale.TipologiaAttività.AttivitàStoccaggio Then
                SorgenteScheda = "CRR"
            Else
                SorgenteScheda = "TRA"
            End If

            RecordRA = RecordRA & SorgenteScheda & ";"

            RecordRA = RecordRA & FormatNumberToLength(FunzioniArchivi.GetCategoriaRAEE_MUD(idCategoriaRAEE), 2) & ";"

            ' Counts analytic rows per sheet type for this category; a type with no rows returns
            ' no group, so its counter stays 0.
            sql = "SELECT Scheda, count(*) as tot " _
                      & " FROM (mudRiassuntivo as M " _
                      & " INNER JOIN mudSchedaRif AS S ON M.CodiceMUD = S.CodiceMUD) " _
                      & " INNER JOIN MudAnaliticoRif AS A ON S.CodiceSchedaRif = A.CodiceSchedaRif " _
                      & " WHERE M.CodiceMUD = " & idMud _
                      & " AND intermediario=false AND S.CodiceEuropeoRifiuto IN " & elencoCerRAEE _
                      & " AND iif(S.IDCategoriaRAEE is not null, S.IDCategoriaRAEE, 0) " _
                      & " = " & idCategoriaRAEE _
                      & " AND A.Scheda IN (""RT-RAEE"", ""DR-RAEE"", ""TE-RAEE"")" _
                      & " GROUP BY Scheda "

            'RT-RAEE, DR-RAEE, TE-RAEE
            rsStoccaggi = FunzioniDBMud.EseguiQuery(sql, DAO.RecordsetTypeEnum.dbOpenSnapshot)
            Do While Not rsStoccaggi.EOF
                Select Case rsStoccaggi.Fields("Scheda").Value
                    Case "RT-RAEE"
                        RT = CInt(rsStoccaggi.Fields("tot").Value)
                    Case "DR-RAEE"
                        DR = CInt(rsStoccaggi.Fields("tot").Value)
                    Case "TE-RAEE"
                        TE = CInt(rsStoccaggi.Fields("tot").Value)
                End Select
                rsStoccaggi.MoveNext()
            Loop
            rsStoccaggi.Close()
            rsStoccaggi = Nothing

            'MG-RAEE
            sql = "SELECT Scheda, count(*) as tot" _
                       & " FROM (SELECT DISTINCT A.Scheda, A.CodiceSchedaRif, left(A.Destino,1) AS TipoDestino  " _
                       & " FROM (mudRiassuntivo as M " _
                       & " INNER JOIN mudSchedaRif AS S ON M.CodiceMUD = S.CodiceMUD) " _
                       & " INNER JOIN MudAnaliticoRif AS A ON S.CodiceSchedaRif = A.CodiceSchedaRif " _
                       & " WHERE M.CodiceMUD = " & idMud _
                       & " AND intermediario=false AND S.CodiceEuropeoRifiuto IN " & elencoCerRAEE _
                       & " AND iif(S.IDCategoriaRAEE is not null, S.IDCategoriaRAEE, 0) " _
                       & " = " & idCategoriaRAEE _
                       & " AND Scheda = ""MG-RAEE"" ) GROUP BY Scheda "

            ' The count runs over the inner DISTINCT, so it counts distinct combinations of sheet
            ' and first character of Destino rather than raw rows. For example, two MG-RAEE rows
            ' of one sheet with destinations starting R and D count as 2, while two starting with
            ' R count as 1. An empty result leaves recMG at 0.
            rsStoccaggi = FunzioniDBMud.EseguiQuery(sql, DAO.RecordsetTypeEnum.dbOpenSnapshot)
            If Not rsStoccaggi.EOF Then
                recMG = CInt(rsStoccaggi.Fields("tot").Value)
            End If
            rsStoccaggi.Close()
            rsStoccaggi = Nothing

            ' The RB flag is written as 1 for every category. QtaRecRAEE is set to 1 right after,
            ' so every quantity field of this record uses 1 as its unit argument and in the zero
            ' fallbacks.
            RecordRA = RecordRA & "1;" 'record RB per categoria

            RecordRA = RecordRA & FormatNumberToLength(CStr(RT), 5) & ";"
            QtaRecRAEE = 1

            sql = "SELECT sum(A.Quantita) AS Qta " _
        & " FROM (mudRiassuntivo as M " _
        & " INNER JOIN mudSchedaRif AS S ON M.CodiceMUD = S.CodiceMUD) " _
        & " INNER JOIN MudAnaliticoRif AS A ON S.CodiceSchedaRif = A.CodiceSchedaRif " _
        & " WHERE M.CodiceMUD = " & idMud _
        & " AND intermediario=false AND S.CodiceEuropeoRifiuto IN " & elencoCerRAEE _
        & " AND iif(S.IDCategoriaRAEE is not null, S.IDCategoriaRAEE, 0) " _
        & " = " & idCategoriaRAEE _
        & " AND A.Scheda = ""DR-RAEE"" " _
        & " GROUP BY A.Scheda "


            ' If the scalar result does not parse as a decimal, TryParse sets Quantita4 to zero,
            ' so the previous category's value is never reused.
            Decimal.TryParse(FunzioniDBMud.ExecuteScalar(sql), Quantita4)
            ' FormatQtaToLength fills QtaS with the quantity in a 7-integer, 3-decimal layout and
            ' UnitàMisuraS with the unit. Its Boolean result goes to RecordOK but does not change
            ' what is written.
            RecordOK = FormatQtaToLength(Quantita4, QtaRecRAEE, 7, 3, QtaS, UnitàMisuraS)
            RecordRA = RecordRA & QtaS & ";"
            RecordRA = RecordRA & UnitàMisuraS & ";"

            RecordRA = RecordRA & FormatNumberToLength(CStr(DR), 5) & ";" 'DR
            RecordRA = RecordRA & FormatNumberToLength(CStr(TE), 5) & ";" 'TE

            ' The MG flag is 1 only for a CRR source with at least one MG-RAEE combination; the MG
            ' count itself is written in either case.
            If SorgenteScheda = "CRR" And recMG > 0 Then
                RecordRA = RecordRA & "1;" 'setta l'indicatore MG-RAEE
            Else
                RecordRA = RecordRA & "0;"
            End If

            RecordRA = RecordRA & FormatNumberToLength(CStr(recMG), 5) & ";" 'MG-RAEE

            'MUD Quadro A
            rsDestino = FunzioniDBMud.EseguiQuery _
              ("SELECT DISTINCT S.CodiceSchedaRif, S.CodiceEuropeoRifiuto" _
               & " FROM mudRiassuntivo as M " _
               & "INNER JOIN mudSchedaRif AS S ON M.CodiceMUD = S.CodiceMUD " _
               & " WHERE M.CodiceMUD =" & idMud _
                & " AND intermediario=false " _
                & " AND S.CodiceEuropeoRifiuto IN " & elencoCerRAEE _
                & " AND iif(S.IDCategoriaRAEE is not null, S.IDCategoriaRAEE, 0)" _
                & " =" & idCategoriaRAEE, DAO.RecordsetTypeEnum.dbOpenSnapshot)

            'giacenza iniziale
            ' Stock, disposal and recovery of the category are the sums over the wastes of its
            ' sheets; the sheets are then read again from the first for their own records.
            giac = 0
            Quantita2 = 0
            Quantita1 = 0
            While Not rsDestino.EOF
                ' Each sheet's CER is mapped to a waste id, and three values are added to the
                ' category totals. These are the opening stock, limited to movements dated up to
                ' 31 December of Anno, and the disposal and recovery quantities for the local
                ' unit.
                idRifiuto = Rifiuto.GetIDFromCER(rsDestino.Fields("CodiceEuropeoRifiuto").Value)
                giac = giac + CalcoloGiacenzaIniziale(idRifiuto, " AND DATA_MOVIMENTO <= #31/12/" & Anno & "#", CodiceUL, "")
                Quantita2 = Quantita2 + Rifiuto.QuantitaASmaltimento(idRifiuto, CInt(CodiceUL))
                Quantita1 = Quantita1 + Rifiuto.QuantitaARecupero(idRifiuto, CInt(CodiceUL))
                rsDestino.MoveNext()
            End While
            ' The same recordset is reused below for the per-sheet records, so it is rewound. On
            ' an empty recordset BOF is true and MoveFirst, which would fail there, is skipped,
            ' leaving the per-sheet loop with nothing to do.
            If Not rsDestino.BOF Then rsDestino.MoveFirst()
            RecordOK = FormatQtaToLength(giac, QtaRecRAEE, 7, 3, QtaS, UnitàMisuraS)
            RecordRA = RecordRA & QtaS & ";"
            RecordRA = RecordRA & UnitàMisuraS & ";"

            'quantita a smaltimento
            ' Disposal and recovery quantities are written only for TRA sheets with a positive
            ' amount. Otherwise the field is a zero in the 7.3 layout followed by unit 1, as
            ' "0000000,000;1;".
            If Quantita2 > 0 And SorgenteScheda = "TRA" Then
                RecordOK = FormatQtaToLength(Quantita2, QtaRecRAEE, 7, 3, QtaS, UnitàMisuraS)
                RecordRA = RecordRA & QtaS & ";"
                RecordRA = RecordRA & UnitàMisuraS & ";"
            Else
                RecordRA = RecordRA & "0000000,000;" & QtaRecRAEE & ";"
            End If

            'quantita a recupero
            If Quantita1 > 0 And SorgenteScheda = "TRA" Then
                RecordOK = FormatQtaToLength(Quantita1, QtaRecRAEE, 7, 3, QtaS, UnitàMisuraS)
                RecordRA = RecordRA & QtaS & ";"
                RecordRA = RecordRA & UnitàMisuraS & ";"
            Else
                RecordRA = RecordRA & "0000000,000;" & QtaRecRAEE & ";"
            End If

            'annullato campo ricevuto
            RecordRA = RecordRA & "0000000,000;" & QtaRecRAEE & ";"
            'annullato campo prodotto
            RecordRA = RecordRA & "0000000,000;" & QtaRecRAEE & ";"

            ' The RA line is printed before any detail line of its category, so in the file each
            ' summary always precedes its own details.
            lblMessaggio.Text = ""
            lblMessaggio.Refresh()
            'stampa il record su file
            If RecordRA <> "" Then Print(10, RecordRA & vbCr)

            ' Detail records per sheet come in a fixed order: RB, RC for RT, RC for TE, RD, then
            ' RE and RF only when the sheet has MG-RAEE analytic rows.
            While Not rsDestino.EOF
                idScheda = rsDestino.Fields("CodiceSchedaRif").Value
                CodiceCer = rsDestino.Fields("CodiceEuropeoRifiuto").Value
                RecordRB_RAEE(FormName, CInt(idScheda), SorgenteScheda, idCategoriaRAEE, lblMessaggio)

                RecordRC_RAEE_RT(CInt(idScheda), SorgenteScheda, idCategoriaRAEE, lblMessaggio)

                RecordRC_RAEE_TE(CInt(idScheda), SorgenteScheda, idCategoriaRAEE, lblMessaggio)

                RecordRD_RAEE(CInt(idScheda), SorgenteScheda, idCategoriaRAEE, lblMessaggio)

                ' Only the existence of MG-RAEE rows is tested; the recordset is closed right
                ' after without reading any field.
                sql = "SELECT * FROM MUDAnaliticoRif WHERE CodiceSchedaRif=" & idScheda & " AND SCHEDA='MG-RAEE'"
                rsStoccaggi = FunzioniDBMud.EseguiQuery(sql, DAO.RecordsetTypeEnum.dbOpenSnapshot)

                If Not rsStoccaggi.EOF Then
                    RecordRE_RAEE(CInt(idScheda), SorgenteScheda, idCategoriaRAEE, lblMessaggio)

                    RecordRF_RAEE(CInt(idScheda), SorgenteScheda, idCategoriaRAEE, lblMessaggio)
                End If

                rsStoccaggi.Close()
                rsStoccaggi = Nothing

                rsDestino.MoveNext()
            End While
            rsDestino.Close()
            rsDestino = Nothing


            rsMovimenti.MoveNext()
        End While

        rsMovimenti.Close()
        rsMovimenti = Nothing

    End Function

    ''' <summary>
    ''' Writes one RB line per waste row of a single sheet. Each line repeats the leading fields of
    ''' the RA line (year, fiscal code, unit code, sheet code and mapped category), so it stands
    ''' alone in the file.
    ''' </summary>
    Private Sub RecordRB_RAEE(ByVal FormName As String, _
                           ByVal idSchedaRif As Integer, _
                           ByVal tipoScheda As String, _
                           ByVal idCategoriaRAEE As Integer, _
                           ByVal lblMessaggio As Panel)

        Dim RecordRB As String
        Dim ProgressivoRecord As Integer
        Dim rsDestino As Recordset
        Dim QtaDestino As Decimal
        Dim UnitàMisuraS As String
        Dim UnitàMisuraDestinoS As String
        Dim SQL As String

        ProgressivoRecord = 0

        'crea l'elenco dei rifiuti della scheda

        If tipoScheda = "TRA" Then
            ' For TRA, received and produced amounts become separate rows labelled Ricevuto and
            ' Prodotto, each only when positive. UNION ALL takes column names from the first
            ' SELECT, so both rows are read through Qta. For example, received 5 and produced 0
            ' give a single Ricevuto row.
            SQL = "SELECT ""Ricevuto"" AS TipoRifiuto, CodiceEuropeoRifiuto, RifiutoRicevuto AS Qta" _
                & " FROM MUDSchedaRif" _
                & " WHERE CodiceSchedaRif=" & idSchedaRif _
                & " AND RifiutoRicevuto > 0" _
                & " UNION ALL " _
                & " SELECT ""Prodotto"" AS TipoRifiuto, CodiceEuropeoRifiuto, RifiutoProdotto" _
                & " FROM MUDSchedaRif" _
                & " WHERE CodiceSchedaRif=" & idSchedaRif _
                & " AND RifiutoProdotto > 0"
        Else
            ' For other sources a single row carries received plus produced and is present when
            ' either is positive; received 3 and produced 2 give one row with Qta 5.
            SQL = "SELECT CodiceEuropeoRifiuto, (RifiutoRicevuto + RifiutoProdotto) AS Qta" _
                & " FROM MUDSchedaRif" _
                & " WHERE CodiceSchedaRif=" & idSchedaRif _
                & " AND (RifiutoRicevuto > 0 OR RifiutoProdotto > 0)"
        End If

        rsDestino = FunzioniDBMud.EseguiQuery(SQL, DAO.RecordsetTypeEnum.dbOpenSnapshot)
        While Not rsDestino.EOF
            ' ProgressivoRecord restarts at zero for each sheet and only drives the panel message.
            ProgressivoRecord = ProgressivoRecord + 1
            lblMessaggio.Text = "Record RB " & ProgressivoRecord & " ..."
            lblMessaggio.Refresh()

            RecordRB = "RB" & ";"
            RecordRB = RecordRB & FormatNumberToLength(Anno, 4) & ";"
            RecordRB = RecordRB & FormatStringToLength(CodiceFiscaleUL, 16) & ";"
            RecordRB = RecordRB & FormatStringToLength(CodiceUL, 15) & ";"

            'codice scheda
            RecordRB = RecordRB & tipoScheda & ";"

            RecordRB = RecordRB & FormatNumberToLength(FunzioniArchivi.GetCategoriaRAEE_MUD(idCategoriaRAEE), 2) & ";"

            'CER specifico
            RecordRB = RecordRB & FormatStringToLength(FunzioniArchivi.null2String(rsDestino.Fields("CodiceEuropeoRifiuto")), 6) & ";"

            'tipo rifiuto
            If tipoScheda = "TRA" Then
                ' Received waste is coded PR and produced waste PP; non-TRA rows get two blanks
                ' because they combine both amounts.
                If rsDestino.Fields("TipoRifiuto").Value = "Ricevuto" Then
                    RecordRB = RecordRB & "PR" & ";"
                Else
                    RecordRB = RecordRB & "PP" & ";"
                End If
            Else
                RecordRB = RecordRB & "  " & ";"
            End If

            UnitàMisuraS = ""
            UnitàMisuraDestinoS = ""

            ' FormatQtaToLength gets 1 as its unit argument. When it returns True, its fifth and
            ' sixth arguments hold the formatted quantity and unit; otherwise a zero quantity with
            ' unit 1 is written.
            QtaDestino = Decimal.Parse(CStr(rsDestino.Fields("Qta").Value))
            'controlla se la quantità specificata ha le caratteristiche richieste
            If FormatQtaToLength(QtaDestino, 1, 7, 3, UnitàMisuraS, UnitàMisuraDestinoS) Then
                'inserisce quantità e unità di misura del singolo produttore 
                RecordRB = RecordRB & UnitàMisuraS & ";" & UnitàMisuraDestinoS & ";"
            Else
                'inserisce quantità 0 e unità di misura 1 per forzare il caricamento
                RecordRB = RecordRB & "0000000,000" & ";1" & ";"
            End If

            'stampa il record su file
            If RecordRB <> "" Then Print(10, RecordRB & vbCr)

            rsDestino.MoveNext()
        End While
        rsDestino.Close()
        rsDestino = Nothing

    End Sub

End Module
