Option Strict Off
Option Explicit On

Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Partial Module MUDExport
    
    ' LorreNor 
    ' Modulo: MUDExport.bas
    ' Tipo Modulo: Standard
    ' Descrizione: Funzioni condivise per l'esportazione del MUD
    ' 
    ' Elenco Funzioni:
    '   Nome                                            Descrizione
    '   RecordAU                                        ritorna il record di tipo AU per il MUD
    '   RecordAR                                        ritorna il record di tipo AR per il MUD


    ' Memorizzazione dati globali

    ''' <summary>
    ''' Builds the AU record for one site, appends it to file number 10 and returns the same text.
    ''' File 10 must already be open for output, and rsi must be positioned on the site's
    ''' authorization row.
    ''' </summary>
    Public Function RecordAU(ByRef FormName As String, ByRef idMud As Integer, ByVal lstMudUL As System.Windows.Forms.ListBox, ByRef lblMessaggio As System.Windows.Forms.Panel, ByVal recordCounter As Short, ByRef rsi As DAO.Recordset) As String

        ' Funzione: RecordAU
        ' Ritorna il record di tipo AU per il tracciato del MUD 
        ' - FormName: nome del form chiamante (utilizzato nella UI di Errore)
        ' - idMud: codice MUD
        ' - lstMudUL: control ListBox contenente le Unita Locale
        ' - lblMessaggio: control Panel dove mostrare l'avanzamento
        ' - reocrdCounter: progressivo record file

        Dim Stringa As String
        Dim imp As Comune
        Dim rif As Rifiuto

        imp = New Comune


        ' Cursore d'attesa
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        ' Visualizza avanzamento
        lblMessaggio.Text = "Record AU ..."
        lblMessaggio.Refresh()

        ' Record AU
        '--
        Stringa = "AU;"
        Stringa = Stringa & FormatNumberToLength(Anno, 4) & ";"          'Anno
        Stringa = Stringa & FormatStringToLength(CodiceFiscaleUL, 16) & ";"        'Codice Fiscale Comune
        Stringa = Stringa & FormatStringToLength(CodiceUL, 15) & ";"              'Riferimento UL mud
        Stringa = Stringa & FormatNumberToLength(recordCounter, 4) & ";"    'Progressivo record file
        Stringa = Stringa & FormatStringToLength(CStr(rsi.Fields("NUMERO_AUTORIZZAZIONE").Value), 20) & ";"           'Numero Autorizzazione
        ' The VB6 format string gives an eight-digit year, month, day value with no separators.
        Stringa = Stringa & VB6.Format(rsi.Fields("INIZIO_VALIDITA").Value, "yyyymmdd") & ";"           'Inizio Validita
        Stringa = Stringa & VB6.Format(rsi.Fields("SCADENZA").Value, "yyyymmdd") & ";"           'Scadenza
        Stringa = Stringa & FormatNumberToLength(VariabiliCostanti.FunzioniDatabase.LeggiStringa(rsi.Fields("IdEnteRilascio")), 1) & ";"           'Ente Rilascio
        Stringa = Stringa & FormatNumberToLength(VariabiliCostanti.FunzioniDatabase.LeggiStringa(rsi.Fields("IdTipoAutorizzazioneMUD")), 1) & ";"           'Tipo autorizzazione mud
        ' A DAO Yes/No field reads as True, which converts to -1, so multiplying by -1 writes 1
        ' for yes and 0 for no. The two flags below follow the same rule.
        Stringa = Stringa & rsi.Fields("IsRinnovoAutocertificato").Value * -1 & ";"           'Rinnovo autocertificato
        Stringa = Stringa & FormatStringToLength(VariabiliCostanti.FunzioniDatabase.LeggiStringa(rsi.Fields("OperazioniRecupero")), 50) & ";"           'Operazione recupero
        Stringa = Stringa & FormatStringToLength(VariabiliCostanti.FunzioniDatabase.LeggiStringa(rsi.Fields("OperazioniSmaltimento")), 50) & ";"           'Operazione smaltimento
        Stringa = Stringa & FormatNumberToLength(CStr(0), 1) & ";"          'Tipo Giacenza
        Stringa = Stringa & (rsi.Fields("GestioneRAEE").Value * -1) & ";"           'Gestione RAEE
        Stringa = Stringa & (rsi.Fields("GestioneEOW").Value * -1) & ";"           'Gestione Sottoprodotti

        ' Capacita di stoccaggio recupero
        Dim sqlr As String
        Dim rstr As DAO.Recordset

        sqlr = "SELECT CapacitaAutMax, CapacitaAutRifPericolosi, CapacitaAutRifNonPericolosi FROM Unita_Locali WHERE Riferimento = {0} AND ID_TipologiaImpianto = 3"
        ' Val keeps only the leading numeric part of CodiceUL and CLng rounds it, so a reference
        ' with no leading digits becomes 0 and matches no row.
        sqlr = String.Format(sqlr, CLng(Val(CodiceUL)))
        rstr = VariabiliCostanti.FunzioniDatabase.EseguiQuery(sqlr, 0)

        ' With no type 3 row the flag is 0, but the capacities still come from the first row of
        ' any type other than 5. That row is read without an EOF check, so one must exist for the
        ' site.
        If rstr.EOF = True Then

            Stringa = Stringa & FormatNumberToLength(0, 1) & ";"                'Esiste autorizzazione stoccaggio recupero
            rstr.Close()
            sqlr = "SELECT CapacitaAutMax, CapacitaAutRifPericolosi, CapacitaAutRifNonPericolosi FROM Unita_Locali WHERE Riferimento = {0} AND ID_TipologiaImpianto <> 5"
            sqlr = String.Format(sqlr, CLng(Val(CodiceUL)))
            rstr = VariabiliCostanti.FunzioniDatabase.EseguiQuery(sqlr, 0)
            Stringa = Stringa & FormatNumberToLength(CStr(rstr.Fields("CapacitaAutMax").Value), 9) & ";"        'Capacita stoccaggio recupero max
            Stringa = Stringa & FormatNumberToLength(CStr(rstr.Fields("CapacitaAutRifPericolosi").Value), 9) & ";"        'Capacita stoccaggio recupero max rifiuti pericolosi
            Stringa = Stringa & FormatNumberToLength(CStr(rstr.Fields("CapacitaAutRifNonPericolosi").Value), 9) & ";"        'Capacita stoccaggio recupero max rifiuti non pericolosi
        Else
            Stringa = Stringa & FormatNumberToLength(1, 1) & ";"                'Esiste autorizzazione stoccaggio recupero
            Stringa = Stringa & FormatNumberToLength(CStr(rstr.Fields("CapacitaAutMax").Value), 9) & ";"        'Capacita stoccaggio recupero max
            Stringa = Stringa & FormatNumberToLength(CStr(rstr.Fields("CapacitaAutRifPericolosi").Value), 9) & ";"        'Capacita stoccaggio recupero max rifiuti pericolosi
            Stringa = Stringa & FormatNumberToLength(CStr(rstr.Fields("CapacitaAutRifNonPericolosi").Value), 9) & ";"        'Capacita stoccaggio recupero max rifiuti non pericolosi
        End If

        rstr.Close()

        ' Capacita di stoccaggio smaltimento
        sqlr = "SELECT CapacitaAutMax, CapacitaAutRifPericolosi, CapacitaAutRifNonPericolosi FROM Unita_Locali WHERE Riferimento = {0} AND ID_TipologiaImpianto = 5"
        sqlr = String.Format(sqlr, CLng(Val(CodiceUL)))
        rstr = VariabiliCostanti.FunzioniDatabase.EseguiQuery(sqlr, 0)

        ' Without a type 5 row the disposal flag and all three capacities are written as zero.
        If rstr.EOF = True Then
            Stringa = Stringa & FormatNumberToLength(0, 1) & ";"                'Esiste autorizzazione stoccaggio smaltimento
            Stringa = Stringa & FormatNumberToLength(0, 9) & ";"        'Capacita stoccaggio smaltimento max
            Stringa = Stringa & FormatNumberToLength(0, 9) & ";"        'Capacita stoccaggio smaltimento max rifiuti pericolosi
            Stringa = Stringa & FormatNumberToLength(0, 9) & ";"        'Capacita stoccaggio smaltimento max rifiuti non pericolosi
        Else
            Stringa = Stringa & FormatNumberToLength(1, 1) & ";"                'Esiste autorizzazione stoccaggio smaltimento
            Stringa = Stringa & FormatNumberToLength(CStr(rstr.Fields("CapacitaAutMax").Value), 9) & ";"        'Capacita stoccaggio smaltimento max
            Stringa = Stringa & FormatNumberToLength(CStr(rstr.Fields("CapacitaAutRifPericolosi").Value), 9) & ";"        'Capacita stoccaggio smaltimento max rifiuti pericolosi
            Stringa = Stringa & FormatNumberToLength(CStr(rstr.Fields("CapacitaAutRifNonPericolosi").Value), 9) & ";"        'Capacita stoccaggio smaltimento max rifiuti non pericolosi
        End If

        rstr.Close()

        ' Giacenza
        Dim _GiacenzaRifiuto As Decimal
        Dim rsGiacenza As DAO.Recordset
        Dim sqlGiacenza As String

        _GiacenzaRifiuto = 0
        ' The inner join leaves out stock rows whose waste is not in RIFIUTI.
        sqlGiacenza = "SELECT WRK_QUANTITA.RIFIUTO, WRK_QUANTITA.QTA_FINALE AS Giacenza FROM WRK_QUANTITA INNER JOIN RIFIUTI ON WRK_QUANTITA.RIFIUTO = RIFIUTI.RIFERIMENTO  WHERE WRK_QUANTITA.UNITA_LOCALE={0} "
        sqlGiacenza = String.Format(sqlGiacenza, CLng(Val(CodiceUL)))
        rsGiacenza = VariabiliCostanti.FunzioniDatabase.EseguiQuery(sqlGiacenza, DAO.RecordsetTypeEnum.dbOpenDynaset)
        While rsGiacenza.EOF = False
            rif = New Rifiuto(rsGiacenza.Fields("Rifiuto").Value)
            ' Each waste converts its own kg quantity to Mc before summing, so stocks of different
            ' wastes are added in one unit.
            _GiacenzaRifiuto = _GiacenzaRifiuto + rif.ConvertKgToSpecifiedUM(VariabiliCostanti.FunzioniArchivi.null2Decimal(rsGiacenza.Fields("Giacenza")), Rifiuto.UnitaMisuraEnum.Mc)
            rsGiacenza.MoveNext()
        End While

        rsGiacenza.Close()

        ' Only the type 1 row supplies the maximum capacity. With no such row the capacity is 0,
        ' and the free space written below is 0.
        sqlGiacenza = "SELECT CapacitaAutMax AS Qta FROM UNITA_LOCALI  WHERE RIFERIMENTO={0} AND ID_TipologiaImpianto=1 "
        sqlGiacenza = String.Format(sqlGiacenza, CLng(Val(CodiceUL)))
        rsGiacenza = VariabiliCostanti.FunzioniDatabase.EseguiQuery(sqlGiacenza, 0)

        Dim XGiacenzaStoccaggio As Decimal
        XGiacenzaStoccaggio = 0
        If rsGiacenza.EOF = False Then
            XGiacenzaStoccaggio = rsGiacenza.Fields("Qta").Value
        End If
        rsGiacenza.Close()

        ' Free space is the type 1 capacity minus the summed stock, never below zero. Example:
        ' capacity 500 and stock 120.6 give 379.4, while stock 620 gives -120 and is written as 0.
        XGiacenzaStoccaggio = XGiacenzaStoccaggio - _GiacenzaRifiuto
        If XGiacenzaStoccaggio < 0 Then
            XGiacenzaStoccaggio = 0
        End If

        ' From here to the end of the record every field except the free space is a fixed zero.
        Stringa = Stringa & FormatNumberToLength(CStr(0), 1) & ";"                'Esiste giacenza rifiuto
        ' Convert.ToInt32 rounds a half to the nearest even integer, so 378.5 is written as 378
        ' and 379.5 as 380.
        Stringa = Stringa & FormatNumberToLength(Convert.ToInt32(XGiacenzaStoccaggio), 9) & ";"        'Giacenza rifiuto
        Stringa = Stringa & FormatNumberToLength(CStr(0), 1) & ";"                'Metodo individuazione
        Stringa = Stringa & FormatNumberToLength(CStr(0), 9) & ";"        'Accuratezza metodo individuazione
        Stringa = Stringa & FormatNumberToLength(CStr(0), 1) & ";"                'Esiste analisi merceologica
        Stringa = Stringa & FormatNumberToLength(CStr(0), 9) & ";"        'Peso accuratezza analisi merceologica
        Stringa = Stringa & FormatNumberToLength(CStr(0), 8) & ";"        'Metodo ricondizionamento
        Stringa = Stringa & FormatStringToLength(CStr(0), 9) & ";"        'Accuratezza metodo ricondizionamento
        Stringa = Stringa & FormatNumberToLength(CStr(0), 8) & ";"        'Esito ricondizionamento

        lblMessaggio.Text = ""
        lblMessaggio.Refresh()

        ' Salva record
        Print(10, Stringa & Chr(13))

        RecordAU = Stringa

        Exit Function

    End Function

    ''' <summary>
    ''' Builds and returns the AR record for one waste fraction. Unlike RecordAU it does not write
    ''' to file 10, so the caller must store the returned text.
    ''' </summary>
    Public Function RecordAR(ByRef FormName As String, ByRef idMud As Integer, ByVal lstMudUL As System.Windows.Forms.ListBox, ByRef lblMessaggio As System.Windows.Forms.Panel, ByVal recordCounter As Short, ByRef rsi As DAO.Recordset) As String

        ' Funzione: RecordAR
        ' Ritorna il record di tipo AR per il tracciato del MUD 
        ' - FormName: nome del form chiamante (utilizzato nella UI di Errore)
        ' - idMud: codice MUD
        ' - lstMudUL: control ListBox contenente le Unita Locali
        ' - lblMessaggio: control Panel dove mostrare l'avanzamento
        ' - reocrdCounter: progressivo record file


        Dim databaseErrore As Boolean

        Dim Stringa As String

        Dim qstr As String = ""
        Dim defaultQta As String = ""
        Dim imp As Comune
        Dim UM As Integer

        imp = New Comune

        ' Cursore attesa
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        ' Visualizza avanzamento
        lblMessaggio.Text = "Record AR ..."
        lblMessaggio.Refresh()

        ' Record AR 
        '--
        Stringa = "AR;"
        Stringa = Stringa & FormatNumberToLength(Anno, 4) & ";"                   'Anno
        Stringa = Stringa & FormatStringToLength(CodiceFiscaleUL, 16) & ";"       'Codice Fiscale Comune
        Stringa = Stringa & FormatStringToLength(CodiceUL, 15) & ";"             'Riferimento UL mud
        Stringa = Stringa & FormatNumberToLength(recordCounter, 4) & ";"   'Progressivo record file
        Stringa = Stringa & FormatNumberToLength(VariabiliCostanti.FunzioniDatabase.LeggiStringa(rsi.Fields("IdFrazione")), 2) & ";"          'Codice Ricevimento

        ' These six fields are always written as zero.
        Stringa = Stringa & "0" & ";"   'Percentuale Pericolosita
        Stringa = Stringa & "0" & ";"   'Modalita Individuazione
        Stringa = Stringa & "0" & ";"   'Precisione
        Stringa = Stringa & "0" & ";"   'Metodo Analisi
        Stringa = Stringa & "0" & ";"   'Accuratezza
        Stringa = Stringa & "0" & ";"   'Metodo Ricondizionamento

        ' The stored unit is zero-based while the record expects a one-based code, so a stored 0
        ' is written as 1.
        UM = rsi.Fields("unitamisura").Value + 1

        'Ricezione Kg urbano
        If rsi.Fields("RifiutoTrattatoAnno_Urb").Value > 0 Then
            Dim _valore As Decimal = rsi.Fields("RifiutoTrattatoAnno_Urb").Value
            databaseErrore = FormatQtaToLength(_valore, UM, 7, 3, qstr, defaultQta)
            Stringa = Stringa & qstr & ";"
            Stringa = Stringa & defaultQta & ";"
        Else
            Stringa = Stringa & "0000000,000" & ";" & CStr(UM) & ";"
        End If

        'Prodotto Preliminare Kg urbano
        If rsi.Fields("ScartiPreliminariGenerati_Urb").Value > 0 Then
            Dim _valore As Decimal = rsi.Fields("ScartiPreliminariGenerati_Urb").Value
            databaseErrore = FormatQtaToLength(_valore, UM, 7, 3, qstr, defaultQta)
            Stringa = Stringa & qstr & ";"
            Stringa = Stringa & defaultQta & ";"
        Else
            Stringa = Stringa & "0000000,000" & ";" & CStr(UM) & ";"
        End If

        'Totale Recuperato Kg urbano
        If rsi.Fields("TotaleOperazioneRiciclaggio_Urb").Value > 0 Then
            Dim _valore As Decimal = rsi.Fields("TotaleOperazioneRiciclaggio_Urb").Value
            databaseErrore = FormatQtaToLength(_valore, UM, 7, 3, qstr, defaultQta)
            Stringa = Stringa & qstr & ";"
            Stringa = Stringa & defaultQta & ";"
        Else
            Stringa = Stringa & "0000000,000" & ";" & CStr(UM) & ";"
        End If

        'Scarto su Recupero Kg urbano
        If rsi.Fields("ScartiSuOperazioneRiciclaggio_Urb").Value > 0 Then
            Dim _valore As Decimal = rsi.Fields("ScartiSuOperazioneRiciclaggio_Urb").Value
            databaseErrore = FormatQtaToLength(_valore, UM, 7, 3, qstr, defaultQta)
            Stringa = Stringa & qstr & ";"
            Stringa = Stringa & defaultQta & ";"
        Else
            Stringa = Stringa & "0000000,000" & ";" & CStr(UM) & ";"
        End If

        'Totale Riutilizzo Kg urbano
        If rsi.Fields("TotalePerRiutilizzo_Urb").Value > 0 Then
            Dim _valore As Decimal = rsi.Fields("TotalePerRiutilizzo_Urb").Value
            databaseErrore = FormatQtaToLength(_valore, UM, 7, 3, qstr, defaultQta)
            Stringa = Stringa & qstr & ";"
            Stringa = Stringa & defaultQta & ";"
        Else
            Stringa = Stringa & "0000000,000" & ";" & CStr(UM) & ";"
        End If


        'Ricezione Kg imballaggio
        If rsi.Fields("RifiutoTrattatoAnno_Imb").Value > 0 Then
            Dim _valore As Decimal = rsi.Fields("RifiutoTrattatoAnno_Imb").Value
            databaseErrore = FormatQtaToLength(_valore, UM, 7, 3, qstr, defaultQta)
            Stringa = Stringa & qstr & ";"
            Stringa = Stringa & defaultQta & ";"
        Else
            Stringa = Stringa & "0000000,000" & ";" & CStr(UM) & ";"
        End If

        'Prodotto Preliminare Kg imballaggio
        If rsi.Fields("ScartiPreliminariGenerati_Imb").Value > 0 Then
            Dim _valore As Decimal = rsi.Fields("ScartiPreliminariGenerati_Imb").Value
            databaseErrore = FormatQtaToLength(_valore, UM, 7, 3, qstr, defaultQta)
            Stringa = Stringa & qstr & ";"
            Stringa = Stringa & defaultQta & ";"
        Else
            Stringa = Stringa & "0000000,000" & ";" & CStr(UM) & ";"
        End If

        'Totale Recuperato Kg imballaggio
        If rsi.Fields("TotaleOperazioneRiciclaggio_Imb").Value > 0 Then
            Dim _valore As Decimal = rsi.Fields("TotaleOperazioneRiciclaggio_Imb").Value
            databaseErrore = FormatQtaToLength(_valore, UM, 7, 3, qstr, defaultQta)
            Stringa = Stringa & qstr & ";"
            Stringa = Stringa & defaultQta & ";"
        Else
            Stringa = Stringa & "0000000,000" & ";" & CStr(UM) & ";"
        End If

        'Scarto su Recupero Kg imballaggio
        If rsi.Fields("ScartiSuOperazioneRiciclaggio_Imb").Value > 0 Then
            Dim _valore As Decimal = rsi.Fields("ScartiSuOperazioneRiciclaggio_Imb").Value
            databaseErrore = FormatQtaToLength(_valore, UM, 7, 3, qstr, defaultQta)
            Stringa = Stringa & qstr & ";"
            Stringa = Stringa & defaultQta & ";"
        Else
            Stringa = Stringa & "0000000,000" & ";" & CStr(UM) & ";"
        End If

        'Totale Riutilizzo Kg imballaggio
        If rsi.Fields("TotalePerRiutilizzo_Imb").Value > 0 Then
            Dim _valore As Decimal = rsi.Fields("TotalePerRiutilizzo_Imb").Value
            databaseErrore = FormatQtaToLength(_valore, UM, 7, 3, qstr, defaultQta)
            Stringa = Stringa & qstr & ";"
            Stringa = Stringa & defaultQta & ";"
        Else
            Stringa = Stringa & "0000000,000" & ";" & CStr(UM) & ";"
        End If

        RecordAR = Stringa

        Exit Function


    End Function

End Module
