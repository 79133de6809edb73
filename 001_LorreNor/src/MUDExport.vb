#Region "Imports"

Imports System.IO
Imports System.Text

#End Region

Partial Module MUDExport

#Region "Dichiarazioni"

    Public MUD_txtAnno As String

    Public MUD_cboFloppy As String

    Public MUD_txtExportFile As String

    Public MUD_Check1 As CheckState


    Public MUD_txtCodiceFiscale As String

    Public MUD_txtNome As String

    Public MUD_txtVia As String

    Public MUD_txtCivico As String

    Public MUD_txtComune As String

    Public MUD_txtProvincia As String

    Public MUD_txtCAP As String

    Public MUD_txtPrefisso As String

    Public MUD_txtTelefono As String

    Public MUD_txtImporto As String

    Public MUD_txtCC As String

    Public MUD_txtIntestato As String

    Public MUD_txtData As String

    ''' <summary>
    ''' Annulla o sostituisce 
    ''' </summary>
    ''' <remarks></remarks>
    '''<version revision="3.4.11">
    Public MUD_chkAnnullaSostituisce As Boolean

    ''' <summary>
    ''' data comunicazione sostituita da annullare
    ''' </summary>
    ''' <remarks></remarks>
    '''<version revision="3.4.11">
    Public MUD_txtDataComunicazioneSostituita As String

    '<version revision="3.4.13">
    Public MUD_txtEMail As String

    Private CodiceUnitaLocaleAnalisi As Integer

    Private TotAA, TotBA, TotBB, TotBC, TotBD, TotBE, _
    TotCA, TotCB, TotCC, TotDA, TotDB, TotEA, TotFA, _
    TotIA, TotIB, TotIC, TotID, TotIE, TotIF, _
    TotAU, TotRA, TotRB, TotRC, TotRD, TotRE, TotRF, _
    TotRecord As Short

    Private NumDischi As Short

    Private dimFile As Double

    Private dimDischi As Integer

    Private strOut As String

    Private CodiceFiscaleUL, Anno, CodiceUL, Cod_Rifiuto, Classificazione, StatoFisico, ret As String

    Private elencoCerImballaggi As String

    Private elencoCerRAEE As String

#End Region

    ''' <summary>
    ''' Crea i dischi 
    ''' </summary>
    ''' <param name="FormName"></param>
    ''' <param name="TxtAnno"></param>
    ''' <param name="Check1"></param>
    ''' <param name="MudTemp"></param>
    ''' <param name="MudOut"></param>
    ''' <returns></returns>
    ''' <version revision="3.4.11"></version>
    ''' <version revision="3.5.1">Generazione del file senza esecuzione dello shell.execute perchè fallisce con alcuni antivirus</version>
    Function CreaDischi(ByRef FormName As String, ByRef TxtAnno As String, ByRef Check1 As CheckState, ByRef MudTemp As String, ByRef MudOut As String) As Boolean
        ' Imposto il cursore 
        Cursor.Current = Cursors.WaitCursor

        ' A name without extension gets ".000": "C:\Mud\Dich2020" becomes "C:\Mud\Dich2020.000".
        If String.IsNullOrEmpty(Path.GetExtension(MudOut)) Then
            ' File senza estensione aggiungo l'estensione 
            MudOut = Path.Combine(Path.GetDirectoryName(MudOut), Path.GetFileNameWithoutExtension(MudOut)) + ".000"
        End If

        'Disco Unico ---------------------------------------------------
        Dim drive As String
        drive = Path.GetDirectoryName(MudOut)
        ' Only the first character of the folder is checked, in either case, so "a:\" also prompts
        ' for a disk.
        If UCase(Left(drive, 1)) = "A" Or UCase(Left(drive, 1)) = "B" Then
            'inserisci disco
            Cursor.Current = Cursors.Default
            MsgBox("Inserire un disco formattato nel drive " & UCase(Left(drive, 1)))
            Cursor.Current = Cursors.WaitCursor
        End If

        Dim srcFile As StreamReader = Nothing
        Dim destFile As StreamWriter = Nothing

        Try

            ' rimozione del file di output se esistente 
            If My.Computer.FileSystem.FileExists(MudOut) Then
                ' The writer below opens in append mode, so an existing file must be removed first
                ' or the new declaration would follow its old content.
                My.Computer.FileSystem.DeleteFile(MudOut)
            End If

            ' copia del file temporaneo nell'output 
            srcFile = My.Computer.FileSystem.OpenTextFileReader(MudTemp, Encoding.ASCII)
            ' ASCII encoding turns any non-ASCII character, such as accented letters, into "?".
            destFile = My.Computer.FileSystem.OpenTextFileWriter(MudOut, True, Encoding.ASCII)

            Dim roSourceLine As String
            ' Copies line by line; WriteLine always ends the last line with a newline, even if the
            ' temporary file did not.
            While Not srcFile.EndOfStream
                roSourceLine = srcFile.ReadLine()

                destFile.WriteLine(roSourceLine)
            End While

            ' Chiusura dei file
            srcFile.Close()

            ' Flush e chiusura del file
            destFile.Flush()
            destFile.Close()

            ' Ripristino dello stato originale del mouse
            Cursor.Current = Cursors.Default

            ' The success dialog opens only after both files are closed.
            Dim msg As New ExportMUDMsgBox
            msg.ExportFileName = MudOut
            msg.ShowDialog()

            Return True
        Catch ex As IOException
            ' Ripristino dello stato originale del mouse
            Cursor.Current = Cursors.Default

            MsgBox(String.Format("Errore nella creazione del file. " & vbCrLf & " {0}", ex.Message), MsgBoxStyle.Critical, "Esportazione MUD")
            Return False
        Catch ex As Exception
            ' Ripristino dello stato originale del mouse
            Cursor.Current = Cursors.Default

            MsgBox(String.Format("Errore imprevisto. " & vbCrLf & " {0}", ex.Message), MsgBoxStyle.Critical, "Esportazione MUD")
            Return False
        Finally
            ' Ripristino dello stato originale del mouse
            Cursor.Current = Cursors.Default
            If srcFile IsNot Nothing Then srcFile.Close()
            If destFile IsNot Nothing Then
                Try
                    destFile.Close()
                Catch ex As IOException
                End Try
            End If
        End Try

    End Function

    ''' <summary>
    ''' Esportazione dichiarazione MUD in formato testuale
    ''' </summary>
    ''' <param name="lstMudUL"></param>
    ''' <param name="lblMessaggio"></param>
    ''' <remarks></remarks>
    Sub EsportaMUD(ByVal lstMudUL As ListBox, ByRef lblMessaggio As Panel)

        Dim d_Rs As DAO.Recordset
        Dim i As Short
        Dim lSqlHd As Short
        Dim UnitaLocale, ULAttuale As String

        Dim RecOut As String
        Dim MudTmp As String

        ' Impostazione del cursore in attesa
        Cursor.Current = Cursors.WaitCursor

        ' These module-level totals keep their values between calls, so they are zeroed before
        ' each export.
        TotAA = 0
        TotBA = 0
        TotBB = 0
        TotBC = 0
        TotCA = 0
        TotCB = 0
        TotCC = 0
        TotDA = 0
        TotDB = 0
        TotRecord = 0
        strOut = ""

        lSqlHd = 0
        ULAttuale = ""
        UnitaLocale = ""

        elencoCerImballaggi = String.Empty

        ' Builds the quoted list for a SQL IN clause: codes A and B give ' ("A", "B") '. TrimEnd
        ' drops the last ", "; an empty list gives " () ".
        For Each cerImballaggio As String In MUDAutomatico.CERImballaggi
            elencoCerImballaggi = elencoCerImballaggi & String.Format("""{0}"", ", cerImballaggio)
        Next

        elencoCerImballaggi = String.Format(" ({0}) ", elencoCerImballaggi.TrimEnd(New Char() {","c, " "c}))

        elencoCerRAEE = String.Empty
        For Each cerRAEE As String In MUDAutomatico.CERRaee
            elencoCerRAEE = elencoCerRAEE & String.Format("""{0}"", ", cerRAEE)
        Next

        elencoCerRAEE = String.Format(" ({0}) ", elencoCerRAEE.TrimEnd(New Char() {","c, " "c}))

        ' Fixed name in the temp folder, so each export replaces the previous temporary file.
        MudTmp = Path.Combine(Path.GetTempPath(), "MUDTMP.TMP")

        Try
            ' cancellazione del file dei dati temporanei 
            File.Delete(MudTmp)
            ' Apertura del file di stampa
            FileOpen(10, MudTmp, OpenMode.Output, OpenAccess.Default, OpenShare.LockWrite)
        Catch ex As IOException
            MsgBox(ex.Message, MsgBoxStyle.Critical, "Export MUD - Errore di accesso al file")
            Cursor.Current = Cursors.Default
            Exit Sub
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "Export MUD - Errore")
            Cursor.Current = Cursors.Default
            Exit Sub
        End Try

        Try
        ' The header record is written once, before any local unit.
        Print(10, RecordXX("MUD_EXPORT", lstMudUL))

        ' scorrimento degli elementi selezionati nella listbox
        For i = 0 To lstMudUL.Items.Count - 1
            Dim flagSostituisce As Boolean = False
            If lstMudUL.GetSelected(i) Then

                ' The unit code is the text before the first "-": "0012-Sede" gives "0012".
                ' Without a "-" InStr returns 0 and Left gets -1, which throws.
                UnitaLocale = Left(Compatibility.VB6.GetItemString(lstMudUL, i), InStr(Compatibility.VB6.GetItemString(lstMudUL, i), "-") - 1)
                ' An item counts as a replacement only when the box is checked and its unit code
                ' equals that of the previously selected item; the first item in the list never
                ' does.
                If i > 0 And MUD_Check1 = CheckState.Checked And UnitaLocale = ULAttuale Then
                    flagSostituisce = True
                End If

                Dim sqlString As String

                sqlString = "SELECT CodiceUnitaLocale "
                sqlString &= " FROM MUDRiassuntivo "
                sqlString &= " WHERE CodiceMUD = " & Compatibility.VB6.GetItemData(lstMudUL, i)

                d_Rs = FunzioniDBMud.EseguiQuery(sqlString, DAO.RecordsetTypeEnum.dbOpenSnapshot)

                ' With no matching row lSqlHd keeps the value from the previous selected item, or
                ' 0 for the first one.
                If Not d_Rs.EOF Then
                    lSqlHd = FunzioniArchivi.null2Integer(d_Rs.Fields("CodiceUnitaLocale"))
                End If

                ' Chiusura del record del cursore
                d_Rs.Close()

                ' rilascio della variabile cursore
                d_Rs = Nothing

                ' ########################################################################
                ' ### record AA
                ' ########################################################################
                RecOut = RecordAA("MUD_EXPORT", Compatibility.VB6.GetItemData(lstMudUL, i), lSqlHd, flagSostituisce, lstMudUL, lblMessaggio)

                ' Replacement items get only the AA record, plus RA when TotRA is positive; the
                ' RIF, TRA, IA and IMB sections are skipped.
                If Not flagSostituisce Then
                    RecordMA("RIF", lSqlHd, 1, lblMessaggio)
                End If

                '########################################################################
                '# Record RA dei RAEE
                '########################################################################
                If TotRA > 0 Then
                    RecordRA_RAEE("FRMMUD", Compatibility.VB6.GetItemData(lstMudUL, i), lSqlHd, lblMessaggio)
                End If

                '########################################################################
                '# Record TRA - per le unità locali con attività di trattamento
                '########################################################################
                If Not flagSostituisce _
                    AndAlso New UnitàLocale(lSqlHd).TipoAttività = UnitàLocale.TipologiaAttività.AttivitàTrattamento Then

                    RecordMA("TRA", lSqlHd, 1, lblMessaggio)
                End If


                '########################################################################
                '# Record IA - Imballaggi ai fini del CONAI/contributi ambientali e/o IMPORTAZIONE/EXPORT

                ' Il record IA non viene scritto se il record è una sostituzione
                If TotIA > 0 And Not flagSostituisce Then
                    RecOut = RecordIA_IMB("MUD_EXPORT", Compatibility.VB6.GetItemData(lstMudUL, i), lblMessaggio)
                End If
                ' Il record IMB viene scritto anche in assenza di imballaggi
                If flagSostituisce = False Then
                    RecordMA("IMB", lSqlHd, 1, lblMessaggio)
                End If

                'copia la nuova Ul nella vecchia
                ULAttuale = Left(Compatibility.VB6.GetItemString(lstMudUL, i), InStr(Compatibility.VB6.GetItemString(lstMudUL, i), "-") - 1)

            End If  'If .Selected(i) = True
        Next
        Finally
        ' Chiusura del file di stampa
        FileClose(10)
        End Try

        ' Creazione del file di esportazione della dichiarazione MUD
        CreaDischi("Mud_Export", MUD_txtAnno, MUD_Check1, MudTmp, MUD_txtExportFile)

        ' Ripristino dello stato originale del mouse
        Cursor.Current = Cursors.Default

    End Sub

    ''' <summary>
    ''' Esportazione del file XML nel nuovo formato
    ''' </summary>
    ''' <param name="NF"></param>
    ''' <param name="lstMudUL"></param>
    ''' <param name="lblMessaggio"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function EsportaMUD_XML(ByRef NF As String, ByVal lstMudUL As ListBox, ByRef lblMessaggio As Panel) As Boolean
        ' Always throws; the text export is done by EsportaMUD.
        Throw New NotImplementedException("Metodo deprecato")
    End Function

End Module
