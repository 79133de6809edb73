' Transfers company records from an older .MDB database, chosen by the user, into the current
' application. The browse button fills the path text box through an open-file dialog. The confirm
' handler opens that file with DAO and walks the Azienda table. For each row it builds an Azienda
' with its owner, its representative and its local units, read from ULGenerale and
' ULRappresentanteTitolare, and inserts it through Aggiorna. Empty fields get placeholder values
' before saving, and a failure after the database opens closes the DAO objects before the error is
' rethrown.
Option Strict Off
Option Explicit On
Friend Class ConversioneDati
	Inherits System.Windows.Forms.Form
    
    ''' <summary>
    ''' Only sets up the dialog and copies the chosen path into DatabasePrecedente; nothing is
    ''' opened here, so Conferma_Click does the real check that the file opens.
    ''' </summary>
    Private Sub CercaDatabasePrecedente_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CercaDatabasePrecedente.Click

        Me.ListaRicercheOpen.Title = "Selezione Database Precedente"
        Me.ListaRicercheOpen.ShowReadOnly = False
        Me.ListaRicercheOpen.CheckFileExists = True
        Me.ListaRicercheOpen.CheckPathExists = True
        Me.ListaRicercheOpen.Filter = "Data Base (*.MDB)|*.MDB|Tutti i Files (*.*)|*.*"
        Me.ListaRicercheOpen.DefaultExt = "MDB"
        ' Any dialog error is swallowed so that the test below can leave the text box unchanged.
        On Error Resume Next
        Me.ListaRicercheOpen.ShowDialog()
        ' A cancelled dialog returns an empty FileName, so the previous path stays in place.
        If Err.Number Or (Me.ListaRicercheOpen.FileName = "") Then Exit Sub

        Me.DatabasePrecedente.Text = Me.ListaRicercheOpen.FileName

    End Sub

    Private Sub Uscita_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Uscita.Click

        Me.Close()

    End Sub

    Private Sub ConversioneDati_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

        ' Positions the form through the shared Sistema helper, using its Centro option.
        Call VariabiliCostanti.Sistema.PosizionaFinestra(Me, 0, 0, clsSistema.PosizioneForm.Centro)
        System.Windows.Forms.Cursor.Current = Cursors.Default

    End Sub

    ''' <summary>
    ''' Runs the whole transfer in one pass. Any error after opening the database closes it and
    ''' its recordsets, restores the cursor and is then passed on to the caller.
    ''' </summary>
    Private Sub Conferma_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Conferma.Click
        Dim DbAmbiente As DAO.Database
        Dim TsAziende As DAO.Recordset
        Dim RsUl As DAO.Recordset
        Dim RsRappresentanti As DAO.Recordset
        Dim SQL As String
        Dim ClsUnità As New UnitàLocale
        Dim ClsAzienda As New Azienda

        ' An empty path stops the transfer before any database work, so there is nothing to clean
        ' up yet.
        If Me.DatabasePrecedente.Text = "" Then
            Beep()
            MsgBox("selezionare il database da cui trasferire i dati !", MsgBoxStyle.Critical, Me.Text)
            Exit Sub
        End If

        ' Inline error checking covers only OpenDatabase, so a bad file gives a specific message
        ' instead of reaching the cleanup handler.
        On Error Resume Next
        DbAmbiente = UpgradeSupport.DAODBEngine_definst.OpenDatabase(Me.DatabasePrecedente.Text)
        If Err.Number <> 0 Then
            MsgBox("Non è possibile aprire il database selezionato, l'operazione di trasferimento dati verrà interrotta !", MsgBoxStyle.Critical, Me.Text)
            Exit Sub
        End If
        ' From here on, every failure jumps to ErroreTrasferimento, which closes whatever DAO
        ' objects are open.
        On Error GoTo ErroreTrasferimento

        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

        TsAziende = DbAmbiente.OpenRecordset("Azienda", DAO.RecordsetTypeEnum.dbOpenTable)
        ' On a table-type recordset, setting Index makes MoveNext visit companies in PrimaryKey
        ' order.
        TsAziende.Index = "PrimaryKey"
        ' Do...Loop Until runs its body at least once, so this guard keeps an empty Azienda table
        ' from reading a record that does not exist.
        If TsAziende.RecordCount > 0 Then
            Do
                ClsAzienda = New Azienda

                ' Truncates to 50 characters; a longer name keeps only its first 50.
                ClsAzienda.RagioneSociale = Strings.Left(TsAziende.Fields("[RagioneSociale]").Value, 50)
                ClsAzienda.Indirizzo = TsAziende.Fields("[Via]").Value
                If Not IsDBNull(TsAziende.Fields("[Civico]").Value) Then ClsAzienda.NumeroCivico = TsAziende.Fields("[Civico]").Value
                ClsAzienda.Cap = TsAziende.Fields("[CAP]").Value
                ClsAzienda.Comune = TsAziende.Fields("[Comune]").Value
                ClsAzienda.Provincia = TsAziende.Fields("[Provincia]").Value
                ClsAzienda.Nazione = TsAziende.Fields("[Nazione]").Value
                ' Prefix and number are joined with no separator, so "02" and "1234" become
                ' "021234".
                ClsAzienda.Telefono = TsAziende.Fields("[Prefisso]").Value & TsAziende.Fields("[Telefono]").Value
                ClsAzienda.Fax = TsAziende.Fields("[PrefissoFax]").Value & TsAziende.Fields("[Fax]").Value
                ClsAzienda.CodiceFiscale = TsAziende.Fields("[CodiceFiscale]").Value
                ClsAzienda.PartitaIVA = TsAziende.Fields("[PartitaIVA]").Value
                ' A missing tax code borrows the VAT number when there is one; when both are empty
                ' it becomes ".".
                If ClsAzienda.CodiceFiscale = "" Then
                    If ClsAzienda.PartitaIVA = "" Then
                        ClsAzienda.CodiceFiscale = "."
                    Else
                        ClsAzienda.CodiceFiscale = ClsAzienda.PartitaIVA
                    End If
                End If
                ClsAzienda.IscrizioneRegistroImprese = TsAziende.Fields("[RegistroImprese]").Value
                If TsAziende.Fields("[MUD]").Value = "S" Then
                    ClsAzienda.Mud = True
                Else
                    ClsAzienda.Mud = False
                End If
                ' The stored type is shifted by one, so a source value of 0 becomes 1.
                ClsAzienda.TipoAzienda = TsAziende.Fields("[Tipo]").Value + 1
                ClsAzienda.AddettiUtenzeOrdinarie = TsAziende.Fields("[UtenzeOrdinarie]").Value
                ClsAzienda.AddettiUtenzeDiverse = TsAziende.Fields("[UtenzeDiverse]").Value
                ' Every imported company gets the day of the transfer as its authorisation date,
                ' because no source field is read for it.
                ClsAzienda.DataAutorizzazione = Today

                ' Each required text field still empty gets "." as a placeholder, except the
                ' country, which falls back to "ITALIA".
                If ClsAzienda.RagioneSociale = "" Then ClsAzienda.RagioneSociale = "."
                If ClsAzienda.Indirizzo = "" Then ClsAzienda.Indirizzo = "."
                If ClsAzienda.NumeroCivico = "" Then ClsAzienda.NumeroCivico = "."
                If ClsAzienda.Cap = "" Then ClsAzienda.Cap = "."
                If ClsAzienda.Comune = "" Then ClsAzienda.Comune = "."
                If ClsAzienda.Provincia = "" Then ClsAzienda.Provincia = "."
                If ClsAzienda.Nazione = "" Then ClsAzienda.Nazione = "ITALIA"
                If ClsAzienda.Telefono = "" Then ClsAzienda.Telefono = "."
                If ClsAzienda.Fax = "" Then ClsAzienda.Fax = "."

                ' Local units are linked to the company by IdAzienda, which is inserted into the
                ' SQL as it stands.
                SQL = "SELECT * FROM ULGenerale WHERE IdAzienda = " & TsAziende.Fields("[IdAzienda]").Value

                RsUl = DbAmbiente.OpenRecordset(SQL, DAO.RecordsetTypeEnum.dbOpenForwardOnly)
                ' Owner, representative and units are read only when the company has at least one
                ' ULGenerale row, and the owner and representative codes come from the first of
                ' them.
                If RsUl.RecordCount > 0 Then

                    If IsDBNull(RsUl.Fields("[CodiceTitolare]").Value) Then
                        ' A null owner code is looked up as 0; if no row has that code, the owner
                        ' fields stay unset.
                        SQL = "SELECT * FROM ULRappresentanteTitolare WHERE CodiceRappresentanteTitolare = 0"
                    Else
                        SQL = "SELECT * FROM ULRappresentanteTitolare WHERE CodiceRappresentanteTitolare = " & RsUl.Fields("[CodiceTitolare]").Value
                    End If
                    RsRappresentanti = DbAmbiente.OpenRecordset(SQL, DAO.RecordsetTypeEnum.dbOpenForwardOnly)
                    If RsRappresentanti.RecordCount > 0 Then
                        ClsAzienda.TitolareCognome = RsRappresentanti.Fields("[Cognome]").Value
                        ClsAzienda.TitolareNome = RsRappresentanti.Fields("[Nome]").Value
                        ClsAzienda.TitolareIndirizzo = RsRappresentanti.Fields("[Via]").Value
                        ClsAzienda.TitolareNumeroCivico = RsRappresentanti.Fields("[nCivico]").Value
                        ClsAzienda.TitolareCap = RsRappresentanti.Fields("[CAP]").Value
                        ClsAzienda.TitolareComuneResidenza = RsRappresentanti.Fields("[Comune]").Value
                        ClsAzienda.TitolareProvincia = RsRappresentanti.Fields("[Provincia]").Value
                        ClsAzienda.TitolareNazionalità = RsRappresentanti.Fields("[Nazione]").Value
                        ClsAzienda.TitolareTelefono = RsRappresentanti.Fields("[Prefisso]").Value & RsRappresentanti.Fields("[Telefono]").Value
                        ClsAzienda.TitolareFax = RsRappresentanti.Fields("[PrefissoFax]").Value & RsRappresentanti.Fields("[Fax]").Value
                    End If
                    ' Closed before the variable is reused for the representative query, so the
                    ' first recordset is not left open.
                    RsRappresentanti.Close()

                    If IsDBNull(RsUl.Fields("[CodiceRappresentante]").Value) Then
                        SQL = "SELECT * FROM ULRappresentanteTitolare WHERE CodiceRappresentanteTitolare = 0"
                    Else
                        SQL = "SELECT * FROM ULRappresentanteTitolare WHERE CodiceRappresentanteTitolare = " & RsUl.Fields("[CodiceRappresentante]").Value
                    End If
                    RsRappresentanti = DbAmbiente.OpenRecordset(SQL, DAO.RecordsetTypeEnum.dbOpenForwardOnly)
                    If RsRappresentanti.RecordCount > 0 Then
                        ClsAzienda.RappresentanteCognome = RsRappresentanti.Fields("[Cognome]").Value
                        ClsAzienda.RappresentanteNome = RsRappresentanti.Fields("[Nome]").Value
                        ClsAzienda.RappresentanteIndirizzo = RsRappresentanti.Fields("[Via]").Value
                        ClsAzienda.RappresentanteNumeroCivico = RsRappresentanti.Fields("[nCivico]").Value
                        ClsAzienda.RappresentanteCap = RsRappresentanti.Fields("[CAP]").Value
                        ClsAzienda.RappresentanteComuneResidenza = RsRappresentanti.Fields("[Comune]").Value
                        ClsAzienda.RappresentanteProvincia = RsRappresentanti.Fields("[Provincia]").Value
                        ClsAzienda.RappresentanteNazionalità = RsRappresentanti.Fields("[Nazione]").Value
                        ClsAzienda.RappresentanteTelefono = RsRappresentanti.Fields("[Prefisso]").Value & RsRappresentanti.Fields("[Telefono]").Value
                        ClsAzienda.RappresentanteFax = RsRappresentanti.Fields("[PrefissoFax]").Value & RsRappresentanti.Fields("[Fax]").Value
                    End If
                    RsRappresentanti.Close()

                    Do
                        ClsUnità = New UnitàLocale

                        ' Every imported unit starts with Riferimento = -1.
                        ClsUnità.Riferimento = -1
                        ' Producer is the default type; only the exact AreaAttivita values 2, 4,
                        ' 8, 16 and 32 replace it, so a value such as 6 leaves the unit as
                        ' producer.
                        ClsUnità.TipoAttività = UnitàLocale.TipologiaAttività.AttivitàProduttore
                        If RsUl.Fields("[AreaAttivita]").Value = 2 Then ClsUnità.TipoAttività = UnitàLocale.TipologiaAttività.AttivitàTrasporto
                        If RsUl.Fields("[AreaAttivita]").Value = 4 Then ClsUnità.TipoAttività = UnitàLocale.TipologiaAttività.AttivitàStoccaggio
                        If RsUl.Fields("[AreaAttivita]").Value = 8 Then ClsUnità.TipoAttività = UnitàLocale.TipologiaAttività.AttivitàTrattamento
                        If RsUl.Fields("[AreaAttivita]").Value = 16 Then ClsUnità.TipoAttività = UnitàLocale.TipologiaAttività.AttivitàSmaltimento
                        If RsUl.Fields("[AreaAttivita]").Value = 32 Then ClsUnità.TipoAttività = UnitàLocale.TipologiaAttività.AttivitàIntermediario
                        ClsUnità.NomeInsediamento = Strings.Left(RsUl.Fields("[Nome]").Value, 50)
                        If Not IsDBNull(RsUl.Fields("[Via]").Value) Then ClsUnità.Indirizzo = RsUl.Fields("[Via]").Value
                        If Not IsDBNull(RsUl.Fields("[Civico]").Value) Then ClsUnità.NumeroCivico = RsUl.Fields("[Civico]").Value
                        If Not IsDBNull(RsUl.Fields("[CAP]").Value) Then ClsUnità.Cap = RsUl.Fields("[CAP]").Value
                        If Not IsDBNull(RsUl.Fields("[Comune]").Value) Then ClsUnità.Comune = RsUl.Fields("[Comune]").Value
                        ' The province is cut to two characters, and the recovery and disposal
                        ' codes below are cut to three.
                        If Not IsDBNull(RsUl.Fields("[Provincia]").Value) Then ClsUnità.Provincia = Strings.Left(RsUl.Fields("[Provincia]").Value, 2)
                        If Not IsDBNull(RsUl.Fields("[CodiceIstatComune]").Value) Then ClsUnità.IstatComune = RsUl.Fields("[CodiceIstatComune]").Value
                        If Not IsDBNull(RsUl.Fields("[Nazione]").Value) Then ClsUnità.Nazione = RsUl.Fields("[Nazione]").Value
                        ' Unlike the address fields, the phone and fax parts are joined without a
                        ' null check.
                        ClsUnità.Telefono = RsUl.Fields("[Prefisso]").Value & RsUl.Fields("[Telefono]").Value
                        ClsUnità.Fax = RsUl.Fields("[PrefissoFax]").Value & RsUl.Fields("[Fax]").Value
                        If Not IsDBNull(RsUl.Fields("[CodRecupero]").Value) Then ClsUnità.CodiceRecupero = Strings.Left(RsUl.Fields("[CodRecupero]").Value, 3)
                        If Not IsDBNull(RsUl.Fields("[CodSmaltimento]").Value) Then ClsUnità.CodiceSmaltimento = Strings.Left(RsUl.Fields("[CodSmaltimento]").Value, 3)

                        ' The same "." placeholder rule as for the company, applied after the
                        ' null-guarded copies, so null and empty source values end the same way.
                        If ClsUnità.NomeInsediamento = "" Then ClsUnità.NomeInsediamento = "."
                        If ClsUnità.Indirizzo = "" Then ClsUnità.Indirizzo = "."
                        If ClsUnità.Comune = "" Then ClsUnità.Comune = "."
                        If ClsUnità.IstatComune = "" Then ClsUnità.IstatComune = "."
                        If ClsUnità.Cap = "" Then ClsUnità.Cap = "."
                        If ClsUnità.Provincia = "" Then ClsUnità.Provincia = "."
                        If ClsUnità.Nazione = "" Then ClsUnità.Nazione = "."

                        ' Each unit gets its own empty collections, so later code finds lists
                        ' instead of Nothing even though none of them is filled here.
                        ClsUnità.AutorizzazioniTrasporto = New Collection
                        ClsUnità.AutorizzazioniStoccaggio = New Collection
                        ClsUnità.AutorizzazioniTrattamento = New Collection
                        ClsUnità.AutorizzazioniSmaltimento = New Collection
                        ClsUnità.ListaAutomezzi = New Collection
                        ClsUnità.ListaAutisti = New Collection

                        ' Units are appended in the order ULGenerale returns them.
                        ClsAzienda.ListaUnitàLocali.Add(ClsUnità)

                        RsUl.MoveNext()
                    Loop Until RsUl.EOF
                End If
                RsUl.Close()
                ' The company is inserted only once per source row, after all its units have been
                ' attached, so it is saved together with them; the Boolean result is not acted on.
                If ClsAzienda.Aggiorna(FrameDatabase.TipoAggiornamento.Inserimento) Then
                End If
                TsAziende.MoveNext()
            Loop Until TsAziende.EOF
        End If
        ' Reached on success or when the Azienda table is empty; both cases show the success
        ' message and close the form.
        TsAziende.Close()
        DbAmbiente.Close()

        MsgBox("Il trasferimento dei dati si è concluso con successo !", MsgBoxStyle.Exclamation, Me.Text)
        System.Windows.Forms.Cursor.Current = Cursors.Default
        Me.Close()
        Exit Sub

ErroreTrasferimento:
        ' The exception is captured first, because On Error GoTo -1 clears Err.
        Dim ErroreOriginale As System.Exception = Err.GetException()
        ' Clears the active error, so that the Resume Next below takes effect inside the handler.
        On Error GoTo -1
        ' Close calls may fail here, for example on a recordset already closed earlier in the
        ' loop, and those failures are ignored so the remaining objects still get closed.
        On Error Resume Next
        If Not RsRappresentanti Is Nothing Then RsRappresentanti.Close()
        If Not RsUl Is Nothing Then RsUl.Close()
        If Not TsAziende Is Nothing Then TsAziende.Close()
        If Not DbAmbiente Is Nothing Then DbAmbiente.Close()
        System.Windows.Forms.Cursor.Current = Cursors.Default
        ' Error handling is switched off so that Throw passes the original exception to the
        ' caller.
        On Error GoTo 0
        Throw ErroreOriginale
    End Sub

End Class
