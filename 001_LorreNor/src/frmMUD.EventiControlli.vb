' Runs the MUD export form. It lists the local units recorded for the declaration year, lets the
' user add or remove units and edit the declarant, and on confirmation validates and exports them
' to XML. Each list item stores a unit reference as its ItemData. During export, AggiornaLista
' swaps these for MUD codes and cmdOK_Click puts the references back afterwards. The search
' dialogs return their choice through the shared VariabiliCostanti.Sistema.ScambioDati, so each
' caller reads it right after the dialog closes.
Option Strict Off
Option Explicit On
Partial Friend Class frmMUD
	Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Replaces the ItemData of every selected item with the CodiceMud of the MudRiassuntivo row
    ''' for that unit and year. Items with no matching row keep their unit reference. The caller
    ''' must save and restore the original references.
    ''' </summary>
    Public Sub AggiornaLista(ByRef Anno As String)
        Dim Riassunto As DAO.Recordset
        Dim i As Short

        Riassunto = FunzioniDBMud.EseguiQuery("SELECT * FROM MudRiassuntivo WHERE Anno = '" & Replace(Anno, "'", "''") & "'", DAO.RecordsetTypeEnum.dbOpenSnapshot)

        For i = 0 To lstUL.Items.Count - 1
            If lstUL.GetSelected(i) Then
                ' Each search starts again from the first row, because FindFirst is given the
                ' position to start from.
                Riassunto.MoveFirst()
                Riassunto.FindFirst("CodiceUnitaLocale = " & CStr(Microsoft.VisualBasic.Compatibility.VB6.GetItemData(lstUL, i)))
                If Not Riassunto.NoMatch Then
                    Microsoft.VisualBasic.Compatibility.VB6.SetItemData(lstUL, i, CInt(Riassunto.Fields("CodiceMud").Value))
                End If
            End If
        Next

        Riassunto.Close()
        ' clear object variables/collections
        Riassunto = Nothing
    End Sub

    ''' <summary>
    ''' Rebuilds lstUL from the MudRiassuntivo rows of the given year. Each row is looked up in the
    ''' full unit/company join and added with the unit reference as ItemData. Rows whose unit is not
    ''' found are skipped.
    ''' </summary>
    Public Sub CaricaLista(ByRef Anno As String)
        Dim NCount As Integer
        Dim ULAziende As DAO.Recordset
        Dim mysql As String
        Dim Riassunto As DAO.Recordset

        ' Single quotes in the year are doubled so the value stays inside the SQL string literal.
        Riassunto = FunzioniDBMud.EseguiQuery("Select * from MudRiassuntivo  WHERE Anno='" & Replace(Anno, "'", "''") & "'", DAO.RecordsetTypeEnum.dbOpenDynaset)

        mysql = "SELECT DISTINCTROW UNITA_LOCALI.*, AZIENDE.* FROM AZIENDE INNER JOIN UNITA_LOCALI ON AZIENDE.Azienda = UNITA_LOCALI.Azienda"
        ' The whole join is loaded once and searched with FindFirst per summary row, rather than
        ' queried again for each row.
        ULAziende = FunzioniDatabase.EseguiQuery(mysql, DAO.RecordsetTypeEnum.dbOpenDynaset)

        lstUL.Items.Clear()

        While Not Riassunto.EOF
            ULAziende.FindFirst("RIFERIMENTO = " & Riassunto.Fields("CodiceUnitaLocale").Value)
            If Not ULAziende.NoMatch Then
                ' Company and settlement names are padded with spaces and cut to exactly 25
                ' characters so the " ~ " separators line up. For example, "Rossi" becomes "Rossi"
                ' followed by 20 spaces.
                NCount = lstUL.Items.Add(New Microsoft.VisualBasic.Compatibility.VB6.ListBoxItem(Strings.Left(FunzioniArchivi.null2String(ULAziende.Fields("RAGIONE_SOCIALE")) & Space(25), 25) & "  ~  " & Strings.Left(FunzioniArchivi.null2String(ULAziende.Fields("NOME_INSEDIAMENTO")) & Space(25), 25) & "  ~  " & FunzioniArchivi.null2String(ULAziende.Fields("UNITA_LOCALI.PROVINCIA")), CInt(Riassunto.Fields("CodiceUnitaLocale").Value)))

                ' Only the first item added fills the declarant, and only while the tax code box
                ' is still blank, so values already loaded are not overwritten.
                If lstUL.Items.Count = 1 And Trim(txtCodiceFiscale.Text) = "" Then Me.CaricaSoggettoDichiarante(Microsoft.VisualBasic.Compatibility.VB6.GetItemData(lstUL, NCount))
            End If
            Riassunto.MoveNext()
        End While

        ULAziende.Close()
        ULAziende = Nothing
        Riassunto.Close()
        Riassunto = Nothing
    End Sub

    ''' <summary>
    ''' Fills the declarant fields from the unit with reference idUL and its company. If no row
    ''' matches, the fields are left as they were.
    ''' </summary>
    Public Sub CaricaSoggettoDichiarante(ByRef idUL As Integer)
        Dim mysql As String
        Dim rs As DAO.Recordset

        mysql = "SELECT DISTINCTROW UNITA_LOCALI.*, AZIENDE.RAGIONE_SOCIALE, AZIENDE.CODICE_FISCALE, AZIENDE.TELEFONO FROM AZIENDE INNER JOIN UNITA_LOCALI ON AZIENDE.Azienda = UNITA_LOCALI.Azienda"
        mysql = mysql & " WHERE UNITA_LOCALI.RIFERIMENTO = " & CStr(idUL)

        rs = FunzioniDatabase.EseguiQuery(mysql, DAO.RecordsetTypeEnum.dbOpenDynaset)

        If Not rs.EOF Then
            txtCodiceFiscale.Text = FunzioniArchivi.null2String(rs.Fields("CODICE_FISCALE"))
            txtNome.Text = FunzioniArchivi.null2String(rs.Fields("RAGIONE_SOCIALE"))
            txtVia.Text = FunzioniArchivi.null2String(rs.Fields("INDIRIZZO"))
            txtCivico.Text = FunzioniArchivi.null2String(rs.Fields("NUMERO_CIVICO"))
            txtCAP.Text = FunzioniArchivi.null2String(rs.Fields("CAP"))
            txtComune.Text = FunzioniArchivi.null2String(rs.Fields("COMUNE"))
            txtISTAT.Text = FunzioniArchivi.null2String(rs.Fields("ISTAT_COMUNE"))
            txtProvincia.Text = FunzioniArchivi.null2String(rs.Fields("PROVINCIA"))

            ' The unit's own phone number is preferred, and the company's phone is used when the
            ' unit's is blank.
            txtTelefono.Text = IIf(FunzioniArchivi.null2String(rs.Fields("UNITA_LOCALI.TELEFONO")) <> "", FunzioniArchivi.null2String(rs.Fields("UNITA_LOCALI.TELEFONO")), FunzioniArchivi.null2String(rs.Fields("AZIENDE.TELEFONO")))
        End If

        rs.Close()
        rs = Nothing
    End Sub

    ''' <summary>
    ''' Opens the municipality search dialog and, if a code that exists comes back, copies its
    ''' postcode, name, province and ISTAT code into the declarant fields.
    ''' </summary>
    Private Sub CercaComuneAzienda_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CercaComuneAzienda.Click
        Dim Codice As Comune
        Dim fRicercaComuni As RicercaComuni

        Codice = New Comune
        fRicercaComuni = New RicercaComuni
        fRicercaComuni.ShowDialog()
        fRicercaComuni.Dispose()

        ' An empty ScambioDati means the dialog returned no selection.
        If VariabiliCostanti.Sistema.ScambioDati <> "" Then
            Codice.Codice = VariabiliCostanti.Sistema.ScambioDati
            If Codice.Esiste() Then
                txtCAP.Text = Codice.CAP
                txtComune.Text = Codice.Descrizione
                txtProvincia.Text = Codice.SiglaProvincia
                txtISTAT.Text = Codice.Codice
            End If
        End If

        Codice = Nothing
    End Sub

    ''' <summary>
    ''' Opens the local unit search and appends the chosen unit to lstUL, refusing duplicates, then
    ''' refreshes the counters.
    ''' </summary>
    Private Sub CercaUnitàLocale_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CercaUnitàLocale.Click
        Dim ULocale As UnitàLocale
        Dim Azi As Azienda
        Dim Cont As Integer
        Dim i As Short

        ULocale = New UnitàLocale
        Azi = New Azienda

        ' These flags steer RicercaUnitàLocali only while it is shown, so they are reset right
        ' after ShowDialog returns.
        RicercaUnitàLocali.FlagMud = True
        VariabiliCostanti.FunzioniArchivi.FiltroCessate = True

        RicercaUnitàLocali.Nuova = False
        RicercaUnitàLocali.ShowDialog()
        VariabiliCostanti.FunzioniArchivi.FiltroCessate = False
        RicercaUnitàLocali.FlagMud = False

        If VariabiliCostanti.Sistema.ScambioDati <> "" Then
            ULocale.Riferimento = VariabiliCostanti.Sistema.ScambioDati

            ' Controllo se la ricerca dell'unità locale è stata fatta in precedenza.
            For i = 0 To lstUL.Items.Count - 1
                ' A reference already in the list is rejected, and the jump to Luscita still
                ' refreshes the counters.
                If ULocale.Riferimento = Microsoft.VisualBasic.Compatibility.VB6.GetItemData(lstUL, i) Then
                    MsgBox("Unità locale già selezionata.", MsgBoxStyle.Exclamation)
                    GoTo Luscita
                End If
            Next

            If ULocale.Esiste = True Then
                Azi.aa = ULocale.Azienda
                If Azi.Esiste Then
                    Cont = lstUL.Items.Add(Strings.Left(Azi.RagioneSociale & Space(25), 25) & "  ~  " & Strings.Left(ULocale.NomeInsediamento & Space(25), 25) & "  ~  " & ULocale.Provincia)
                Else
                    ' Without a matching company, the settlement name goes in the first column and
                    ' the second column is blank.
                    Cont = lstUL.Items.Add(Strings.Left(ULocale.NomeInsediamento & Space(25), 25) & "     " & Space(25) & "  ~  " & ULocale.Provincia)
                End If

                ' The unit reference is stored as ItemData, which the export and duplicate checks
                ' read later.
                Microsoft.VisualBasic.Compatibility.VB6.SetItemData(lstUL, Cont, ULocale.Riferimento)

                If lstUL.Items.Count = 1 And Trim(txtCodiceFiscale.Text) = "" Then Me.CaricaSoggettoDichiarante(Microsoft.VisualBasic.Compatibility.VB6.GetItemData(lstUL, Cont))
            End If
        End If

' Every path ends here, so the pending-units message and both count boxes always match the final
' list size.
Luscita:
        ULocale = Nothing

        MessUnitàDaElaborare()
        txtAttestati.Text = CStr(lstUL.Items.Count)
        TextAnagrafica.Text = CStr(lstUL.Items.Count)
    End Sub

    Private Sub cmdesci_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdEsci.Click
        ' A blank year is set to "0" so the saved declarant never carries an empty year.
        If Trim(txtAnno.Text) = "" Then
            txtAnno.Text = "0"
        End If
        SalvaDichiarante()
        Me.Close()
    End Sub

    ''' <summary>
    ''' Validates the data, then runs every listed unit through the weight and company checks,
    ''' per-unit XML generation, export and final file writing. Any failure jumps to LuscitaError
    ''' and marks the run as failed.
    ''' </summary>
    Private Sub cmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOk.Click
        Dim i As Short
        Dim Controlli As Short
        Dim strMessaggio As String
        Dim strErrore As String

        strMessaggio = ""

        ' When ControllaDati fails, nothing is processed and the exit goes through LuscitaNoError,
        ' so the result label is left unchanged.
        If Not ControllaDati() Then
        Else
            ' All items are selected because the loops below and AggiornaLista act only on
            ' selected items.
            For i = 0 To lstUL.Items.Count - 1
                lstUL.SetSelected(i, True)
            Next

            g_XMLMud = Me.txtExportFile.Text

            System.Windows.Forms.Cursor.Current = Windows.Forms.Cursors.WaitCursor
            For i = 0 To lstUL.Items.Count - 1
                If Not lstUL.GetSelected(i) Then Continue For
                Me.SavRiferimento = Microsoft.VisualBasic.Compatibility.VB6.GetItemData(lstUL, i)
                If EsistePesoDestinoaZero(Me.SavRiferimento, txtAnno.Text) Then
                    ' The question is asked only for the first unit with zero destination weight.
                    ' Later units reuse the same answer kept in Controlli.
                    If strMessaggio = "" Then
                        strMessaggio = "Trovati movimenti con 'Peso Verificato a Destino' non valorizzato." & vbCrLf
                        strMessaggio = strMessaggio & "La creazione dell'archivio MUD potrebbe non essere corretta." & vbCrLf & vbCrLf
                        strMessaggio = strMessaggio & "Vuoi che il programma li valorizzi in automatico con la quantità del movimento ?" & vbCrLf
                        strMessaggio = strMessaggio & "Premi SI per aggiornare il peso, NO per generare il MUD senza aggiornare il peso."

                        Controlli = MsgBox(strMessaggio, MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2)
                    End If
                    If Controlli = MsgBoxResult.Yes Then
                        FunzioniDatabase.AggiornaPesoDestino(Me.SavRiferimento, txtAnno.Text)
                    End If
                End If
                ' One company that fails this check aborts the whole run, before any XML is
                ' produced.
                If AziendaNonCorretta(Me.SavRiferimento, txtAnno.Text) Then
                    strErrore = "Il codice ISTAT ATTIVITA' delle aziende selezionate e/o il loro numero addetti non sono valorizzati." & vbCrLf
                    strErrore = strErrore & "NON E' POSSIBILE eseguire la creazione dell'archivio MUD." & vbCrLf & vbCrLf
                    MsgBox(strErrore, MsgBoxStyle.Critical)
                    GoTo LuscitaError
                End If
            Next

            If UnitaLocaliNonCorrette() Then GoTo LuscitaError

            For i = 0 To lstUL.Items.Count - 1
                If lstUL.GetSelected(i) Then
                    Me.SavRiferimento = Microsoft.VisualBasic.Compatibility.VB6.GetItemData(lstUL, i)
                    ' The progress label shows the 1-based position, and DoEvents lets it repaint
                    ' during the long loop.
                    Label2(1).Text = CStr(i + 1)
                    Label2(1).Refresh()
                    System.Windows.Forms.Application.DoEvents()

                    If AutoMUD_XML(Me.SavRiferimento, txtAnno.Text) = False Then
                        GoTo LuscitaError
                    Else
                        System.Windows.Forms.Cursor.Current = Windows.Forms.Cursors.WaitCursor
                    End If
                End If
            Next

            ' Saves the unit references before AggiornaLista replaces them with MUD codes. With an
            ' empty list this is a zero-length array.
            Dim Riferimenti(lstUL.Items.Count - 1) As Integer
            For i = 0 To lstUL.Items.Count - 1
                Riferimenti(i) = Microsoft.VisualBasic.Compatibility.VB6.GetItemData(lstUL, i)
            Next
            AggiornaLista(txtAnno.Text)

            ' The unit references are put back once EsportaMUD_XML returns or fails.
            Try
                If EsportaMUD_XML(g_XMLMud, lstUL, lblMessaggio) = False Then GoTo LuscitaError
            Finally
                For i = 0 To lstUL.Items.Count - 1
                    Microsoft.VisualBasic.Compatibility.VB6.SetItemData(lstUL, i, Riferimenti(i))
                Next
            End Try

            System.Windows.Forms.Cursor.Current = Windows.Forms.Cursors.WaitCursor
            ' The final file is written under the export path with ".001" appended. For example,
            ' C:\Dati\Mud2019.xml gives C:\Dati\Mud2019.xml.001.
            If ScriviFileXML(g_XMLMud & ".001", g_XMLMud) = False Then
                GoTo LuscitaError
            End If

            Label2(3).ForeColor = System.Drawing.Color.Lime
            Label2(3).Text = "POSITIVO"

            ' The export path is saved in the configuration so later sessions start from it.
            VariabiliCostanti.FileConfigurazione.Scrivi("Configurazione", "XMLMud", g_XMLMud)
            ' A failed backup is only logged and does not change the positive result.
            Try
                BackupHelper.SaveCompressedBackup("MUD")
            Catch ex As Exception
                Logger.WriteLog("Errore nel salvataggio del backup.", "frmMUD.cmdOK_Click", True)
            End Try

            MsgBox("Elaborazione completata.", MsgBoxStyle.Information)
            System.Windows.Forms.Cursor.Current = Windows.Forms.Cursors.Default
        End If

LuscitaNoError:
        Exit Sub

LuscitaError:
        Label2(3).ForeColor = System.Drawing.Color.Red
        Label2(3).Text = "Elaborazione interrotta per presenza di ERRORI."
        System.Windows.Forms.Cursor.Current = Windows.Forms.Cursors.Default
        Exit Sub
    End Sub

    ''' <summary>
    ''' Opens the save dialog, starting in the folder of the last export path with the name "Mud"
    ''' plus the year plus ".xml" (Mud2019.xml for 2019). The chosen file goes into txtExportFile
    ''' only when the user confirms.
    ''' </summary>
    Private Sub ComExportFile_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ComExportFile.Click
        Dim Percorso As String
        Dim Risposta As System.Windows.Forms.DialogResult
        Percorso = ""

        On Error Resume Next

        If Trim(g_XMLMud) <> "" Then
            ' The folder is everything before the last backslash. "C:\Dati\Mud2019.xml" gives
            ' "C:\Dati".
            Percorso = Strings.Left(g_XMLMud, InStrRev(g_XMLMud, "\") - 1)
        End If

        dlgExportSave.InitialDirectory = Percorso
        dlgExportSave.FileName = "Mud" & txtAnno.Text & ".xml"

        Risposta = dlgExportSave.ShowDialog()
        If Err.Number > 0 Then GoTo stop_errors
        On Error GoTo 0
        If Risposta <> System.Windows.Forms.DialogResult.OK Then GoTo stop_errors

        txtExportFile.Text = dlgExportSave.FileName

stop_errors:
        Exit Sub
    End Sub

    ''' <summary>
    ''' Loads the saved compiler data first, then the province choices and the unit list. Because of
    ''' this order, CaricaLista fills the declarant from the first unit only when no saved tax code
    ''' was found.
    ''' </summary>
    Private Sub frmMUD_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Dim RsTemp As DAO.Recordset

        System.Windows.Forms.Cursor.Current = Windows.Forms.Cursors.WaitCursor

        VariabiliCostanti.Sistema.PosizionaFinestra(Me, 0, 0, clsSistema.PosizioneForm.Centro)

        RsTemp = FunzioniDBMud.EseguiQuery("Mudcompilatore", DAO.RecordsetTypeEnum.dbOpenDynaset)

        If Not RsTemp.EOF Then
            txtCodiceFiscale.Text = FunzioniArchivi.null2String(RsTemp.Fields("CodiceFiscale"))
            txtNome.Text = FunzioniArchivi.null2String(RsTemp.Fields("RagioneSociale"))
            txtVia.Text = FunzioniArchivi.null2String(RsTemp.Fields("via"))
            txtCivico.Text = FunzioniArchivi.null2String(RsTemp.Fields("civico"))
            txtCAP.Text = FunzioniArchivi.null2String(RsTemp.Fields("Cap"))
            txtComune.Text = FunzioniArchivi.null2String(RsTemp.Fields("Comune"))
            txtISTAT.Text = FunzioniArchivi.null2String(RsTemp.Fields("ISTAT_COMUNE"))
            txtProvincia.Text = FunzioniArchivi.null2String(RsTemp.Fields("Provincia"))
            txtPrefisso.Text = FunzioniArchivi.null2String(RsTemp.Fields("prefisso"))
            txtTelefono.Text = FunzioniArchivi.null2String(RsTemp.Fields("Telefono"))
            txtImporto.Text = FunzioniArchivi.null2String(RsTemp.Fields("importoversato"))
            txtCC.Text = FunzioniArchivi.null2String(RsTemp.Fields("nccpostale"))
            txtIntestato.Text = FunzioniArchivi.null2String(RsTemp.Fields("intestatario"))
            txtData.Text = FunzioniArchivi.null2String(RsTemp.Fields("dataversamento"))
        End If
        RsTemp.Close()
        RsTemp = Nothing

        ' The declaration year is fixed and the box is disabled, so every list and export uses
        ' this year.
        txtAnno.Text = (2019).ToString
        txtAnno.Enabled = False
        txtAttestati.Text = "0"
        cboFloppy.SelectedIndex = 0

        cboProvincia.Items.Clear()
        ' "<Tutte>" is inserted ahead of the provinces and then selected as the default.
        cboProvincia.Items.Add("<Tutte>")
        RsTemp = FunzioniDatabase.EseguiQuery("Select provincia from provincie order by provincia", 0)
        While Not RsTemp.EOF
            cboProvincia.Items.Add(RsTemp.Fields("Provincia").Value)
            RsTemp.MoveNext()
        End While
        cboProvincia.Text = "<Tutte>"
        RsTemp.Close()
        RsTemp = Nothing
        CaricaLista(txtAnno.Text)

        txtExportFile.Text = g_XMLMud
        MessUnitàDaElaborare()

        SSTab1.SelectedIndex = 0
        ' The third tab is both disabled and hidden, so the user cannot reach it.
        SSTab1.TabPages(2).Enabled = False
        SSTab1.TabPages(2).Visible = False

        System.Windows.Forms.Cursor.Current = Windows.Forms.Cursors.Default
    End Sub

    Private Sub lstUL_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles lstUL.KeyDown
        Dim KeyCode As Short = eventArgs.KeyCode
        Dim Shift As Short = eventArgs.KeyData \ &H10000
        ' Only the item at SelectedIndex is removed, even when several are
        ' selected.
        If KeyCode = System.Windows.Forms.Keys.Delete Then
            If lstUL.SelectedItems.Count > 0 Then
                lstUL.Items.RemoveAt(lstUL.SelectedIndex)
                MessUnitàDaElaborare()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Toggles the two frames from a static index. The static index starts as the tab selected on
    ''' the first call and afterwards holds the index stored at the end of the previous call.
    ''' </summary>
    Private Sub SSTab1_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles SSTab1.SelectedIndexChanged
        ' Static locals are initialised only once, so later calls see the value assigned on the
        ' last line of this handler.
        Static i As Short = CShort(Me.SSTab1.SelectedIndex)
        ' The company frame is enabled and the declarant frame disabled whenever i is not 0, and
        ' the reverse when i is 0.
        Me.fraAzienda.Enabled = Not (i = 0)
        Me.fraSoggetto.Enabled = (i = 0)
        i = Me.SSTab1.SelectedIndex
    End Sub

    ''' <summary>
    ''' Lets only backspace (8), enter (13) and the digits 0-9 (48-57) through. Any other key is
    ''' replaced by Chr(0) and marked handled.
    ''' </summary>
    Private Sub txtAnno_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtAnno.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        Select Case KeyAscii
            Case 8, 13
            Case 48 To 57
            Case Else
                KeyAscii = 0
        End Select
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub

    Private Sub txtAnno_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtAnno.Leave
        ' A non-numeric year shows a message and returns focus to the box.
        If Not IsNumeric(txtAnno.Text) Then
            MsgBox("Inserire l'anno di dichiarazione del MUD!", MsgBoxStyle.Critical)
            txtAnno.Focus()
        Else
            ' Converting to Short and back normalises the text. For example, "02019" becomes
            ' "2019".
            Me.txtAnno.Text = CStr(CShort(Me.txtAnno.Text))
        End If
    End Sub
End Class
