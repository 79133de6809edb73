' Builds a temporary DAO table named "Formulario" with one record for each line of every movement
' of the chosen type inside the chosen date range, and then hands that table to the report object
' CRP for printing or preview. The Stampa and Anteprima buttons run ValidateForm and then
' PreparaReport. PreparaReport recreates the table through PreparaTabellaDB, reads the distinct
' movement headers, and walks each movement's lines. For each line it looks up producer, carrier,
' destination, waste and intermediaries through three per-form caches, and writes every record
' inside one DBEngine transaction that is committed before the report is built. StampaFacSimile
' sets the PrintFacSimile flag around a preview call so that a different report file is picked.
' The Load handler fills the module combo, restores the last chosen module and limits both date
' pickers to the competence year.
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Friend Class StampaFormulari
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' True only while StampaFacSimile is running its PreparaReport call; PreparaReport reads it to
    ''' choose between the facsimile report file and the module-specific report file.
    ''' </summary>
    Private PrintFacSimile As Boolean = False

    ''' <summary>
    ''' The three caches live as long as the form instance and are never cleared, so repeated prints
    ''' from the same open form reuse objects built on an earlier run instead of reading them again.
    ''' </summary>
    Private CacheRifiuti As Dictionary(Of Integer, Rifiuto) = New Dictionary(Of Integer, Rifiuto)()
    Private CacheUL As Dictionary(Of Integer, UnitàLocale) = New Dictionary(Of Integer, UnitàLocale)()
    Private CacheAziende As Dictionary(Of Integer, Azienda) = New Dictionary(Of Integer, Azienda)()


    ''' <summary>
    ''' Returns the Rifiuto for key, constructing New Rifiuto(key) only on the first request and
    ''' storing it, so every later call with the same key returns that same instance, e.g. two lines
    ''' with waste 7 share one object.
    ''' </summary>
    Private Function GetRifiutoFromCache(ByVal key As Integer) As Rifiuto
        Dim UnItem As Object

        If CacheRifiuti.ContainsKey(key) Then
            UnItem = CacheRifiuti.Item(key)
        Else
            UnItem = New Rifiuto(key)
            CacheRifiuti.Add(key, UnItem)
        End If

        Return UnItem
    End Function


    ''' <summary>
    ''' Same lookup-or-create pattern as GetRifiutoFromCache, used for producer, carrier,
    ''' destination and intermediary units alike, so one unit playing several roles is built once.
    ''' </summary>
    Private Function GetULFromCache(ByVal key As Integer) As UnitàLocale
        Dim UnItem As Object

        If CacheUL.ContainsKey(key) Then
            UnItem = CacheUL.Item(key)
        Else
            UnItem = New UnitàLocale(key)
            CacheUL.Add(key, UnItem)
        End If

        Return UnItem
    End Function


    ''' <summary>
    ''' Same lookup-or-create pattern for companies, keyed by the Azienda id held by a UnitàLocale.
    ''' </summary>
    Private Function GetAziendaFromCache(ByVal key As Integer) As Azienda
        Dim UnItem As Object

        If CacheAziende.ContainsKey(key) Then
            UnItem = CacheAziende.Item(key)
        Else
            UnItem = New Azienda(key)
            CacheAziende.Add(key, UnItem)
        End If

        Return UnItem
    End Function

    ''' <summary>
    ''' Defines the layout of the "Formulario" table field by field and passes it to CreaTabella;
    ''' every name here must match the names PreparaReport writes through Fields.Item, or that
    ''' lookup fails while records are being filled.
    ''' </summary>
    Public Sub PreparaTabellaDB()

        Dim ctlTable As DAO.TableDef
        Dim ctlField As DAO.Field

        ctlTable = New DAO.TableDef

        ctlTable.Name = "Formulario"

        ctlField = New DAO.Field
        ' Stored as a real date, taken from the line's DataFormulario.
        ctlField.Name = "Data"
        ctlField.Type = DAO.DataTypeEnum.dbDate
        ctlTable.Fields.Append(ctlField)

        ' Clearing the variable only drops this reference; the field already appended stays in the
        ' TableDef's Fields collection, so the same variable can be reused for the next field.
        ctlField = Nothing

        ctlField = New DAO.Field
        ctlField.Name = "NomeProduttore"
        ctlField.Type = DAO.DataTypeEnum.dbText
        ctlField.Size = 60
        ' Zero-length strings are allowed on text fields so that trimmed empty values, such as a
        ' blank phone number, can be stored instead of failing.
        ctlField.AllowZeroLength = True
        ctlTable.Fields.Append(ctlField)

        ctlField = Nothing

        ctlField = New DAO.Field
        ctlField.Name = "CodiceFiscaleP"
        ctlField.Type = DAO.DataTypeEnum.dbText
        ctlField.Size = 30
        ctlField.AllowZeroLength = True
        ctlTable.Fields.Append(ctlField)

        ctlField = Nothing

        ctlField = New DAO.Field
        ctlField.Name = "PartitaIvaP"
        ctlField.Type = DAO.DataTypeEnum.dbText
        ctlField.Size = 30
        ctlField.AllowZeroLength = True
        ctlTable.Fields.Append(ctlField)

        ctlField = Nothing

        ctlField = New DAO.Field
        ctlField.Name = "LuogoP"
        ctlField.Type = DAO.DataTypeEnum.dbText
        ' 255 characters because PreparaReport stores the whole address line (street, number,
        ' postal code, town and province) in this one field.
        ctlField.Size = 255
        ctlField.AllowZeroLength = True
        ctlTable.Fields.Append(ctlField)

        ctlField = Nothing

        ctlField = New DAO.Field
        ctlField.Name = "TelefonoP"
        ctlField.Type = DAO.DataTypeEnum.dbText
        ctlField.Size = 50
        ctlField.AllowZeroLength = True
        ctlTable.Fields.Append(ctlField)

        ctlField = Nothing

        ctlField = New DAO.Field
        ctlField.Name = "FaxP"
        ctlField.Type = DAO.DataTypeEnum.dbText
        ctlField.Size = 50
        ctlField.AllowZeroLength = True
        ctlTable.Fields.Append(ctlField)

        ctlField = Nothing

        ctlField = New DAO.Field
        ctlField.Name = "EmailP"
        ctlField.Type = DAO.DataTypeEnum.dbText
        ctlField.Size = 100
        ctlField.AllowZeroLength = True
        ctlTable.Fields.Append(ctlField)

        ctlField = Nothing

        ctlField = New DAO.Field
        ctlField.Name = "AutorizzazioneP"
        ctlField.Type = DAO.DataTypeEnum.dbText
        ctlField.Size = 32
        ctlField.AllowZeroLength = True
        ctlTable.Fields.Append(ctlField)

        ctlField = Nothing

        ctlField = New DAO.Field
        ' Text rather than date: PreparaReport stores an already formatted "dd/mm/yyyy" string
        ' here.
        ctlField.Name = "DataAutorizP"
        ctlField.Type = DAO.DataTypeEnum.dbText
        ctlField.Size = 30
        ctlField.AllowZeroLength = True
        ctlTable.Fields.Append(ctlField)

        ctlField = Nothing

        ctlField = New DAO.Field
        ctlField.Name = "NAlboSmaltitoriP"
        ctlField.Type = DAO.DataTypeEnum.dbText
        ctlField.Size = 32
        ctlField.AllowZeroLength = True
        ctlTable.Fields.Append(ctlField)

        ctlField = Nothing

        ctlField = New DAO.Field
        ctlField.Name = "NomeTrasportatore"
        ctlField.Type = DAO.DataTypeEnum.dbText
        ctlField.Size = 60
        ctlField.AllowZeroLength = True
        ctlTable.Fields.Append(ctlField)

        ctlField = Nothing

        ctlField = New DAO.Field
        ctlField.Name = "CodiceFiscaleT"
        ctlField.Type = DAO.DataTypeEnum.dbText
        ctlField.Size = 30
        ctlField.AllowZeroLength = True
        ctlTable.Fields.Append(ctlField)

        ctlField = Nothing

        ctlField = New DAO.Field
        ctlField.Name = "PartitaIvaT"
        ctlField.Type = DAO.DataTypeEnum.dbText
        ctlField.Size = 30
        ctlField.AllowZeroLength = True
        ctlTable.Fields.Append(ctlField)

        ctlField = Nothing

        ctlField = New DAO.Field
        ctlField.Name = "SedeLegaleT"
        ctlField.Type = DAO.DataTypeEnum.dbText
        ctlField.Size = 255
        ctlField.AllowZeroLength = True
        ctlTable.Fields.Append(ctlField)

        ctlField = Nothing

        ctlField = New DAO.Field
        ctlField.Name = "TelefonoT"
        ctlField.Type = DAO.DataTypeEnum.dbText
        ctlField.Size = 50
        ctlField.AllowZeroLength = True
        ctlTable.Fields.Append(ctlField)

        ctlField = Nothing

        ctlField = New DAO.Field
        ctlField.Name = "FaxT"
        ctlField.Type = DAO.DataTypeEnum.dbText
        ctlField.Size = 50
        ctlField.AllowZeroLength = True
        ctlTable.Fields.Append(ctlField)

        ctlField = Nothing

        ctlField = New DAO.Field
        ctlField.Name = "EmailT"
        ctlField.Type = DAO.DataTypeEnum.dbText
        ctlField.Size = 100
        ctlField.AllowZeroLength = True
        ctlTable.Fields.Append(ctlField)

        ctlField = Nothing

        ctlField = New DAO.Field
        ctlField.Name = "AutorizzazioneT"
        ctlField.Type = DAO.DataTypeEnum.dbText
        ctlField.Size = 32
        ctlField.AllowZeroLength = True
        ctlTable.Fields.Append(ctlField)

        ctlField = Nothing

        ctlField = New DAO.Field
        ctlField.Name = "DataAutorizT"
        ctlField.Type = DAO.DataTypeEnum.dbText
        ctlField.Size = 30
        ctlField.AllowZeroLength = True
        ctlTable.Fields.Append(ctlField)

        ctlField = Nothing

        ctlField = New DAO.Field
        ctlField.Name = "AlboAutoTrasportatori"
        ctlField.Type = DAO.DataTypeEnum.dbText
        ctlField.Size = 32
        ctlField.AllowZeroLength = True
        ctlTable.Fields.Append(ctlField)

        ctlField = Nothing

        ctlField = New DAO.Field
        ctlField.Name = "NomeDestinatario"
        ctlField.Type = DAO.DataTypeEnum.dbText
        ctlField.Size = 60
        ctlField.AllowZeroLength = True
        ctlTable.Fields.Append(ctlField)

        ctlField = Nothing

        ctlField = New DAO.Field
        ctlField.Name = "CodiceFiscaleD"
        ctlField.Type = DAO.DataTypeEnum.dbText
        ctlField.Size = 30
        ctlField.AllowZeroLength = True
        ctlTable.Fields.Append(ctlField)

        ctlField = Nothing

        ctlField = New DAO.Field
        ctlField.Name = "PartitaIvaD"
        ctlField.Type = DAO.DataTypeEnum.dbText
        ctlField.Size = 30
        ctlField.AllowZeroLength = True
        ctlTable.Fields.Append(ctlField)

        ctlField = Nothing

        ctlField = New DAO.Field
        ctlField.Name = "LuogoD"
        ctlField.Type = DAO.DataTypeEnum.dbText
        ctlField.Size = 255
        ctlField.AllowZeroLength = True
        ctlTable.Fields.Append(ctlField)

        ctlField = Nothing

        ctlField = New DAO.Field
        ctlField.Name = "TelefonoD"
        ctlField.Type = DAO.DataTypeEnum.dbText
        ctlField.Size = 50
        ctlField.AllowZeroLength = True
        ctlTable.Fields.Append(ctlField)

        ctlField = Nothing

        ctlField = New DAO.Field
        ctlField.Name = "FaxD"
        ctlField.Type = DAO.DataTypeEnum.dbText
        ctlField.Size = 50
        ctlField.AllowZeroLength = True
        ctlTable.Fields.Append(ctlField)

        ctlField = Nothing

        ctlField = New DAO.Field
        ctlField.Name = "EmailD"
        ctlField.Type = DAO.DataTypeEnum.dbText
        ctlField.Size = 100
        ctlField.AllowZeroLength = True
        ctlTable.Fields.Append(ctlField)

        ctlField = Nothing

        ctlField = New DAO.Field
        ctlField.Name = "AutorizzazioneD"
        ctlField.Type = DAO.DataTypeEnum.dbText
        ctlField.Size = 32
        ctlField.AllowZeroLength = True
        ctlTable.Fields.Append(ctlField)

        ctlField = Nothing

        ctlField = New DAO.Field
        ctlField.Name = "DataAutorizD"
        ctlField.Type = DAO.DataTypeEnum.dbText
        ctlField.Size = 30
        ctlField.AllowZeroLength = True
        ctlTable.Fields.Append(ctlField)

        ctlField = Nothing

        ctlField = New DAO.Field
        ctlField.Name = "NAlboSmaltitoriD"
        ctlField.Type = DAO.DataTypeEnum.dbText
        ctlField.Size = 32
        ctlField.AllowZeroLength = True
        ctlTable.Fields.Append(ctlField)

        ctlField = Nothing

        ctlField = New DAO.Field
        ctlField.Name = "Volume"
        ctlField.Type = DAO.DataTypeEnum.dbText
        ctlField.Size = 32
        ctlField.AllowZeroLength = True
        ctlTable.Fields.Append(ctlField)

        ctlField = Nothing

        ctlField = New DAO.Field
        ctlField.Name = "Peso"
        ctlField.Type = DAO.DataTypeEnum.dbText
        ctlField.Size = 32
        ctlField.AllowZeroLength = True
        ctlTable.Fields.Append(ctlField)

        ctlField = Nothing

        ctlField = New DAO.Field
        ' Size 200 matches the Left(..., 200) cut applied to the waste description in
        ' PreparaReport.
        ctlField.Name = "NomeRifiuto"
        ctlField.Type = DAO.DataTypeEnum.dbText
        ctlField.Size = 200
        ctlField.AllowZeroLength = True
        ctlTable.Fields.Append(ctlField)

        ctlField = Nothing

        ctlField = New DAO.Field
        ctlField.Name = "DataInizio"
        ctlField.Type = DAO.DataTypeEnum.dbDate
        ctlTable.Fields.Append(ctlField)

        ctlField = Nothing

        ctlField = New DAO.Field
        ctlField.Name = "OraInizio"
        ctlField.Type = DAO.DataTypeEnum.dbText
        ctlField.Size = 16
        ctlField.AllowZeroLength = True
        ctlTable.Fields.Append(ctlField)

        ctlField = Nothing

        ctlField = New DAO.Field
        ctlField.Name = "NumContenitori"
        ctlField.Type = DAO.DataTypeEnum.dbText
        ctlField.Size = 10
        ctlField.AllowZeroLength = True
        ctlTable.Fields.Append(ctlField)

        ctlField = Nothing

        ctlField = New DAO.Field
        ctlField.Name = "Targa"
        ctlField.Type = DAO.DataTypeEnum.dbText
        ctlField.Size = 32
        ctlField.AllowZeroLength = True
        ctlTable.Fields.Append(ctlField)

        ctlField = Nothing

        ctlField = New DAO.Field
        ctlField.Name = "TargaRimorchio"
        ctlField.Type = DAO.DataTypeEnum.dbText
        ctlField.Size = 32
        ctlField.AllowZeroLength = True
        ctlTable.Fields.Append(ctlField)

        ctlField = Nothing

        ctlField = New DAO.Field
        ctlField.Name = "NomeAutista"
        ctlField.Type = DAO.DataTypeEnum.dbText
        ctlField.Size = 64
        ctlField.AllowZeroLength = True
        ctlTable.Fields.Append(ctlField)

        ctlField = Nothing

        ctlField = New DAO.Field
        ctlField.Name = "Percorso"
        ctlField.Type = DAO.DataTypeEnum.dbText
        ctlField.Size = 255
        ctlField.AllowZeroLength = True
        ctlTable.Fields.Append(ctlField)

        ctlField = Nothing

        ctlField = New DAO.Field
        ctlField.Name = "Annotazioni"
        ' Memo type, because Annotazioni can hold the line notes plus up to two intermediary lines
        ' joined with new lines, which can run past the 255-character text limit.
        ctlField.Type = DAO.DataTypeEnum.dbMemo
        ctlTable.Fields.Append(ctlField)

        ctlField = Nothing

        ctlField = New DAO.Field
        ' One-character flags like this one hold either "X" or a single space, as PreparaReport
        ' writes them.
        ctlField.Name = "FlagRecupero"
        ctlField.Type = DAO.DataTypeEnum.dbText
        ctlField.Size = 1
        ctlField.AllowZeroLength = True
        ctlTable.Fields.Append(ctlField)

        ctlField = Nothing


        ctlField = New DAO.Field
        ctlField.Name = "FlagSmaltimento"
        ctlField.Type = DAO.DataTypeEnum.dbText
        ctlField.Size = 1
        ctlField.AllowZeroLength = True
        ctlTable.Fields.Append(ctlField)

        ctlField = Nothing

        ctlField = New DAO.Field
        ctlField.Name = "Tipologia"
        ctlField.Type = DAO.DataTypeEnum.dbText
        ctlField.Size = 50
        ctlField.AllowZeroLength = True
        ctlTable.Fields.Append(ctlField)

        ctlField = Nothing

        ctlField = New DAO.Field
        ctlField.Name = "StatFis"
        ctlField.Type = DAO.DataTypeEnum.dbText
        ctlField.Size = 30
        ctlField.AllowZeroLength = True
        ctlTable.Fields.Append(ctlField)

        ctlField = Nothing

        ctlField = New DAO.Field
        ' The four SF fields receive "X" for the physical state that matches StatoFisico and a
        ' space for the others.
        ctlField.Name = "SFSolidoPulverulento"
        ctlField.Type = DAO.DataTypeEnum.dbText
        ctlField.Size = 1
        ctlField.AllowZeroLength = True
        ctlTable.Fields.Append(ctlField)

        ctlField = Nothing

        ctlField = New DAO.Field
        ctlField.Name = "SFSolidoNonPulverulento"
        ctlField.Type = DAO.DataTypeEnum.dbText
        ctlField.Size = 1
        ctlField.AllowZeroLength = True
        ctlTable.Fields.Append(ctlField)

        ctlField = Nothing

        ctlField = New DAO.Field
        ctlField.Name = "SFFangoso"
        ctlField.Type = DAO.DataTypeEnum.dbText
        ctlField.Size = 1
        ctlField.AllowZeroLength = True
        ctlTable.Fields.Append(ctlField)

        ctlField = Nothing

        ctlField = New DAO.Field
        ctlField.Name = "SFLiquido"
        ctlField.Type = DAO.DataTypeEnum.dbText
        ctlField.Size = 1
        ctlField.AllowZeroLength = True
        ctlTable.Fields.Append(ctlField)

        ctlField = Nothing

        ctlField = New DAO.Field
        ctlField.Name = "CodiceEuropeo"
        ctlField.Type = DAO.DataTypeEnum.dbText
        ctlField.Size = 50
        ctlField.AllowZeroLength = True
        ctlTable.Fields.Append(ctlField)

        ctlField = Nothing

        ctlField = New DAO.Field
        ctlField.Name = "EuroDescrizioneRif"
        ctlField.Type = DAO.DataTypeEnum.dbText
        ' Size 185 matches the Left(..., 185) cut applied to EuroDescrizioneRif in PreparaReport.
        ctlField.Size = 185
        ctlField.AllowZeroLength = True
        ctlTable.Fields.Append(ctlField)

        ctlField = Nothing

        ctlField = New DAO.Field
        ctlField.Name = "CaratteristichePericolo"
        ctlField.Type = DAO.DataTypeEnum.dbText
        ctlField.Size = 70
        ctlField.AllowZeroLength = True
        ctlTable.Fields.Append(ctlField)

        ctlField = Nothing

        ctlField = New DAO.Field
        ctlField.Name = "FlagKG"
        ctlField.Type = DAO.DataTypeEnum.dbText
        ctlField.Size = 1
        ctlField.AllowZeroLength = True
        ctlTable.Fields.Append(ctlField)

        ctlField = Nothing

        ctlField = New DAO.Field
        ctlField.Name = "FlagLitri"
        ctlField.Type = DAO.DataTypeEnum.dbText
        ctlField.Size = 1
        ctlField.AllowZeroLength = True
        ctlTable.Fields.Append(ctlField)

        ctlField = Nothing


        ctlField = New DAO.Field
        ctlField.Name = "VerificaPeso"
        ctlField.Type = DAO.DataTypeEnum.dbText
        ctlField.Size = 1
        ctlField.AllowZeroLength = True
        ctlTable.Fields.Append(ctlField)

        ctlField = Nothing


        ctlField = New DAO.Field
        ctlField.Name = "Quantità"
        ctlField.Type = DAO.DataTypeEnum.dbText
        ctlField.Size = 1
        ctlField.AllowZeroLength = True
        ctlTable.Fields.Append(ctlField)

        ctlField = Nothing


        ctlField = New DAO.Field
        ctlField.Name = "UnitaMisura"
        ctlField.Type = DAO.DataTypeEnum.dbText
        ' Holds the unit abbreviation returned by SiglaUnitàMisura, which also drives FlagKG and
        ' FlagLitri.
        ctlField.Size = 5
        ctlField.AllowZeroLength = True
        ctlTable.Fields.Append(ctlField)

        ctlField = Nothing

        ctlField = New DAO.Field
        ctlField.Name = "NumeroRegistro"
        ctlField.Type = DAO.DataTypeEnum.dbText
        ctlField.Size = 10
        ctlField.AllowZeroLength = True
        ctlTable.Fields.Append(ctlField)

        ctlField = Nothing

        ctlField = New DAO.Field
        ctlField.Name = "Stabilimento"
        ctlField.Type = DAO.DataTypeEnum.dbText
        ctlField.Size = 255
        ctlField.AllowZeroLength = True
        ctlTable.Fields.Append(ctlField)

        ctlField = Nothing

        ctlField = New DAO.Field
        ctlField.Name = "CaratteristicheChimicoFisiche"
        ctlField.Type = DAO.DataTypeEnum.dbText
        ctlField.Size = 255
        ctlField.AllowZeroLength = True
        ctlTable.Fields.Append(ctlField)

        ctlField = Nothing
        'FIR viaggiante
        ctlField = New DAO.Field
        ' AdrRidSi and AdrRidNo are filled as an exclusive pair from the line's NormativaADR_RID.
        ctlField.Name = "AdrRidSi"
        ctlField.Type = DAO.DataTypeEnum.dbText
        ctlField.Size = 1
        ctlField.AllowZeroLength = True
        ctlTable.Fields.Append(ctlField)

        ctlField = Nothing
        'FIR viaggiante
        ctlField = New DAO.Field
        ctlField.Name = "AdrRidNo"
        ctlField.Type = DAO.DataTypeEnum.dbText
        ctlField.Size = 1
        ctlField.AllowZeroLength = True
        ctlTable.Fields.Append(ctlField)

        ctlField = Nothing

        ' CreaTabella receives the finished definition; the name "Formulario" set above is the one
        ' PreparaReport passes to ApriTabella afterwards.
        VariabiliCostanti.FunzioniDBStampe.CreaTabella(ctlTable)

        ctlTable = Nothing

    End Sub


    ''' <summary>
    ''' Stampante is forwarded unchanged to CostruisciReport: True from the Stampa button, False
    ''' from Anteprima and from StampaFacSimile.
    ''' </summary>
    Private Sub PreparaReport(ByRef Stampante As Boolean)

        Dim Lingua As FileConfig
        Dim PrintDatiIntermediario As Boolean

        Dim NumeroMovimento As Integer
        Dim RegistriCounter As Integer
        Dim WhereClause As String
        Dim SQL As String
        Dim SQLCount As String
        Dim TableFormulari As DAO.Recordset
        Dim TableFirTestate As DAO.Recordset
        Dim TipoMovimento As Short
        Dim Movimenti As Integer
        Dim UnMovimento As Movimento
        Dim MovementNotes As String
        Dim UnaRigaMovimento As RigaMovimento
        Dim UnitàMisura As String

        Dim DatiRifiuto As Rifiuto
        Dim ULIntermediario As UnitàLocale
        Dim DatiUnità As UnitàLocale
        Dim DatiAzienda As Azienda
        Dim DatiAutorizzazione As Autorizzazione
        Dim DatiAutorizzazioneTrasporto As New Collection

        Lingua = VariabiliCostanti.FileConfigurazione
        ' Despite the variable name, a True value here (the "Disattiva..." setting) means the
        ' intermediary lines are left out of Annotazioni; False means they are added.
        PrintDatiIntermediario = Lingua.LeggiBool("Configurazione", "DisattivaStampaDatiIntermediario")

        ' Starting with fresh objects keeps these variables non-Nothing before the loop; inside
        ' the loop they are replaced by objects taken from the caches.
        ULIntermediario = New UnitàLocale
        DatiUnità = New UnitàLocale
        DatiAzienda = New Azienda
        DatiRifiuto = New Rifiuto
        DatiAutorizzazione = New Autorizzazione


        Cursor.Current = Windows.Forms.Cursors.WaitCursor


        lblStatus.Text = "Preparazione DB"
        ' The bar first shows the two-step table preparation and is then reset to zero and given
        ' the row count as its maximum.
        ToolStripProgressBar1.Maximum = 2
        ToolStripProgressBar1.Value = 1
        ' DoEvents lets the status label and progress bar repaint before the long, blocking work
        ' that follows.
        Application.DoEvents()

        ' *******************************************
        ' Preparo la tabella temporanea del database
        ' *******************************************
        PreparaTabellaDB()
        ToolStripProgressBar1.Value = 2


        lblStatus.Text = "Elaborazione"
        ToolStripProgressBar1.Value = 0
        Application.DoEvents()

        ' *******************************************
        ' Preparazione della tabella temporanea
        ' con tutti i dati richiesti
        ' *******************************************

        VariabiliCostanti.FunzioniDatabase.EnsureDatabase()

        ' Opened after PreparaTabellaDB so the recordset sees the freshly created, empty table.
        TableFormulari = VariabiliCostanti.FunzioniDBStampe.ApriTabella("Formulario")

        ' Maps the combo text, compared in lower case, to the numeric TIPO_MOVIMENTO code 1 to 6;
        ' text matching none of the cases leaves TipoMovimento at 0.
        Select Case cmbTipoMovimento.SelectedItem.ToString.ToLower
            Case "carico"
                TipoMovimento = 1
            Case "scarico"
                TipoMovimento = 2
            Case "trasporto"
                TipoMovimento = 3
            Case "trasferimento"
                TipoMovimento = 4
            Case "trattamento"
                TipoMovimento = 5
            Case "intermediazione"
                TipoMovimento = 6
        End Select


        ' Shared FROM/WHERE tail used by both queries: {0} is the movement type, {1} and {2} are
        ' the start and end dates placed inside # delimiters as Jet date literals, and both bounds
        ' are inclusive.
        WhereClause = " FROM TESTATA_MOVIMENTI AS T INNER JOIN RIGHE_MOVIMENTI AS R " & _
                " ON T.NUMERO_MOVIMENTO = R.NUMERO_MOVIMENTO " & _
                " WHERE T.TIPO_MOVIMENTO = {0} " & _
                " AND T.DATA_MOVIMENTO >= #{1}# AND T.DATA_MOVIMENTO <= #{2}#"

        ' Only the date part of each picker is formatted, as year/month/day, so any time of day
        ' held by the pickers plays no part in the filter.
        SQL = String.Format(WhereClause, TipoMovimento, _
                            dtpStartDate.Value.ToString("yyyy/MM/dd"), dtpEndDate.Value.ToString("yyyy/MM/dd"))


        ' The count runs over the joined rows, one per movement line, while the main query keeps
        ' only distinct headers; e.g. two movements with 3 and 1 lines give Movimenti = 4 and one
        ' pass per header, and the bar reaches 4 because it steps once per line written.
        SQLCount = "SELECT count(T.NUMERO_MOVIMENTO) as RecordCount " & SQL
        SQL = "SELECT DISTINCT T.NUMERO_MOVIMENTO " & SQL


        Movimenti = VariabiliCostanti.FunzioniDatabase.ExecuteScalar(SQLCount)

        TableFirTestate = VariabiliCostanti.FunzioniDatabase.EseguiQuery(SQL, 0)

        ToolStripProgressBar1.Maximum = Movimenti
        ToolStripProgressBar1.Step = 1

        ' Every AddNew/Update below happens inside this transaction, so the table ends up either
        ' with all the records or, through the Rollback in the Catch, with none of them.
        UpgradeSupport.DAODBEngine_definst.BeginTrans()

        ' An exception ends the loop: the records written so far are rolled back, the user is told
        ' and no report is built.
        Try

            Logger.WriteLog("Inizio ciclo while", "Stampa Formulari Massiva - Start", True)
            While Not TableFirTestate.EOF
                ' INullo gives -1 when the header field is null, and that value is passed to the
                ' Movimento constructor as it is.
                NumeroMovimento = Libreria.INullo(TableFirTestate.Fields.Item("NUMERO_MOVIMENTO"), -1)
                UnMovimento = New Movimento(NumeroMovimento)

                ' One table record is written for each line in ListaRighe; header data such as
                ' producer, carrier and destination is repeated on every record of the same
                ' movement.
                For Each UnaRigaMovimento In UnMovimento.ListaRighe

                    RegistriCounter = RegistriCounter + 1

                    ' *******************************************
                    ' Preparo il file per il CrystalReport
                    ' *******************************************
                    TableFormulari.AddNew()
                    ' AddNew starts a blank record; any field not assigned below, e.g. the
                    ' producer fields when no unit is found, keeps its empty value.
                    TableFormulari.Fields.Item("[Data]").Value = UnaRigaMovimento.DataFormulario

                    ' The holder (Detentore) of the movement fills the producer section, the
                    ' fields ending in P.
                    DatiUnità = GetULFromCache(UnMovimento.Detentore)
                    DatiRifiuto = GetRifiutoFromCache(UnaRigaMovimento.Rifiuto)
                    TableFormulari.Fields.Item("[NomeRifiuto]").Value = Microsoft.VisualBasic.Left(DatiRifiuto.Descrizione, 200)
                    TableFormulari.Fields.Item("[CodiceEuropeo]").Value = DatiRifiuto.CodiceAsterisco
                    TableFormulari.Fields.Item("[EuroDescrizioneRif]").Value = Microsoft.VisualBasic.Left(DatiRifiuto.EuroDescrizioneRif, 185)


                    ' Riferimento > 0 is the test that a unit was found; otherwise the whole
                    ' producer section, authorization included, stays blank.
                    If DatiUnità.Riferimento > 0 Then
                        DatiAzienda = GetAziendaFromCache(DatiUnità.Azienda)
                        ' The company fields are written only when DatiAzienda.aa is positive; the
                        ' address and contact fields below depend only on the unit.
                        If DatiAzienda.aa > 0 Then
                            TableFormulari.Fields.Item("[NomeProduttore]").Value = DatiAzienda.RagioneSociale
                            TableFormulari.Fields.Item("[CodiceFiscaleP]").Value = DatiAzienda.CodiceFiscale
                            TableFormulari.Fields.Item("[PartitaIvaP]").Value = DatiAzienda.PartitaIVA
                        End If
                        ' The address is composed as "Indirizzo, NumeroCivico Cap Comune
                        ' (Provincia)"; with parts A, 1, C, D, E it becomes "A, 1 C D (E)", and
                        ' empty parts still leave their separators in place.
                        TableFormulari.Fields.Item("[LuogoP]").Value = Trim(DatiUnità.Indirizzo) & ", " & Trim(DatiUnità.NumeroCivico) & " " & Trim(DatiUnità.Cap) & " " & Trim(DatiUnità.Comune) & " (" & Trim(DatiUnità.Provincia) & ")"
                        TableFormulari.Fields.Item("[TelefonoP]").Value = Trim(DatiUnità.Telefono)
                        TableFormulari.Fields.Item("[FaxP]").Value = Trim(DatiUnità.Fax)
                        TableFormulari.Fields.Item("[EmailP]").Value = Trim(DatiUnità.Email)

                        ' Cleared so an authorization from the previous line cannot be printed
                        ' when this unit's activity type matches none of the three cases below.
                        DatiAutorizzazione = Nothing
                        Select Case DatiUnità.TipoAttività
                            Case UnitàLocale.TipologiaAttività.AttivitàSmaltimento
                                DatiAutorizzazione = GetAutorizzazioneForRifiuto(UnaRigaMovimento, DatiUnità.AutorizzazioniSmaltimento, DatiRifiuto)
                            Case UnitàLocale.TipologiaAttività.AttivitàStoccaggio
                                DatiAutorizzazione = GetAutorizzazioneForRifiuto(UnaRigaMovimento, DatiUnità.AutorizzazioniStoccaggio, DatiRifiuto)
                            Case UnitàLocale.TipologiaAttività.AttivitàTrattamento
                                DatiAutorizzazione = GetAutorizzazioneForRifiuto(UnaRigaMovimento, DatiUnità.AutorizzazioniTrattamento, DatiRifiuto)
                        End Select


                        ' Both checks are needed: the lookup may return Nothing, and an
                        ' authorization object may exist without a number.
                        If Not DatiAutorizzazione Is Nothing AndAlso (Not DatiAutorizzazione.NumeroAutorizzazione Is Nothing) Then
                            TableFormulari.Fields.Item("[AutorizzazioneP]").Value = DatiAutorizzazione.NumeroAutorizzazione
                            ' VB6.Format writes the validity start as day/month/year text into the
                            ' text field DataAutorizP.
                            TableFormulari.Fields.Item("[DataAutorizP]").Value = VB6.Format(DatiAutorizzazione.InizioValidità, "dd/mm/yyyy", FirstDayOfWeek.Sunday, FirstWeekOfYear.Jan1)
                        End If
                    End If

                    ' The carrier fills the T section; its authorization number comes from the
                    ' line (AutTrasporto), while the carrier's own collection only decides whether
                    ' it is printed.
                    DatiUnità = GetULFromCache(UnMovimento.Trasportatore)
                    If DatiUnità.Riferimento > 0 Then
                        DatiAzienda = GetAziendaFromCache(DatiUnità.Azienda)
                        If DatiAzienda.aa > 0 Then
                            TableFormulari.Fields.Item("[NomeTrasportatore]").Value = DatiAzienda.RagioneSociale
                            TableFormulari.Fields.Item("[CodiceFiscaleT]").Value = DatiAzienda.CodiceFiscale
                            TableFormulari.Fields.Item("[PartitaIvaT]").Value = DatiAzienda.PartitaIVA
                        End If
                        TableFormulari.Fields.Item("[SedeLegaleT]").Value = Trim(DatiUnità.Indirizzo) & ", " & Trim(DatiUnità.NumeroCivico) & " " & Trim(DatiUnità.Cap) & " " & Trim(DatiUnità.Comune) & " (" & Trim(DatiUnità.Provincia) & ")"
                        TableFormulari.Fields.Item("[TelefonoT]").Value = Trim(DatiUnità.Telefono)
                        TableFormulari.Fields.Item("[FaxT]").Value = Trim(DatiUnità.Fax)
                        TableFormulari.Fields.Item("[EmailT]").Value = Trim(DatiUnità.Email)
                        TableFormulari.Fields.Item("[AlboAutoTrasportatori]").Value = DatiUnità.AlboTrasporto

                        DatiAutorizzazioneTrasporto = DatiUnità.AutorizzazioniTrasporto

                        ' If the carrier unit has no transport authorizations, AutorizzazioneT
                        ' stays blank even when the line carries one.
                        If DatiAutorizzazioneTrasporto.Count > 0 Then
                            DatiAutorizzazione = UnaRigaMovimento.AutTrasporto
                            If Not DatiAutorizzazione Is Nothing AndAlso (Not DatiAutorizzazione.NumeroAutorizzazione Is Nothing) Then
                                TableFormulari.Fields.Item("[AutorizzazioneT]").Value = DatiAutorizzazione.NumeroAutorizzazione
                                TableFormulari.Fields.Item("[DataAutorizT]").Value = VB6.Format(DatiAutorizzazione.InizioValidità, "dd/mm/yyyy", FirstDayOfWeek.Sunday, FirstWeekOfYear.Jan1)
                            End If
                        End If
                    End If

                    ' The destination fills the D section.
                    DatiUnità = GetULFromCache(UnMovimento.Destinatario)
                    DatiAutorizzazioneTrasporto = New Collection

                    If DatiUnità.Riferimento > 0 Then
                        DatiAzienda = GetAziendaFromCache(DatiUnità.Azienda)
                        If DatiAzienda.aa > 0 Then
                            TableFormulari.Fields.Item("[NomeDestinatario]").Value = DatiAzienda.RagioneSociale
                            TableFormulari.Fields.Item("[CodiceFiscaleD]").Value = DatiAzienda.CodiceFiscale
                            TableFormulari.Fields.Item("[PartitaIvaD]").Value = DatiAzienda.PartitaIVA
                        End If
                        TableFormulari.Fields.Item("[LuogoD]").Value = Trim(DatiUnità.Indirizzo) & ", " & Trim(DatiUnità.NumeroCivico) & " " & Trim(DatiUnità.Cap) & " " & Trim(DatiUnità.Comune) & " (" & Trim(DatiUnità.Provincia) & ")"
                        TableFormulari.Fields.Item("[TelefonoD]").Value = Trim(DatiUnità.Telefono)
                        TableFormulari.Fields.Item("[FaxD]").Value = Trim(DatiUnità.Fax)
                        TableFormulari.Fields.Item("[EmailD]").Value = Trim(DatiUnità.Email)

                        If DatiUnità.TipoAttività = UnitàLocale.TipologiaAttività.AttivitàTrattamento Then
                            DatiAutorizzazioneTrasporto = DatiUnità.AutorizzazioniTrattamento
                        End If

                        If DatiUnità.TipoAttività = UnitàLocale.TipologiaAttività.AttivitàSmaltimento Then
                            DatiAutorizzazioneTrasporto = DatiUnità.AutorizzazioniSmaltimento
                        End If

                        If DatiUnità.TipoAttività = UnitàLocale.TipologiaAttività.AttivitàStoccaggio Then
                            DatiAutorizzazioneTrasporto = DatiUnità.AutorizzazioniStoccaggio
                        End If

                        ' The destination authorization is taken from the line (AutDestinatario),
                        ' not looked up in the unit's collections.
                        DatiAutorizzazione = UnaRigaMovimento.AutDestinatario
                        If Not DatiAutorizzazione Is Nothing AndAlso (Not DatiAutorizzazione.NumeroAutorizzazione Is Nothing) Then
                            TableFormulari.Fields.Item("[AutorizzazioneD]").Value = DatiAutorizzazione.NumeroAutorizzazione
                            TableFormulari.Fields.Item("[DataAutorizD]").Value = VB6.Format(DatiAutorizzazione.InizioValidità, "dd/mm/yyyy", FirstDayOfWeek.Sunday, FirstWeekOfYear.Jan1)
                        End If
                    End If

                    ' When both a recovery and a disposal code are set, the disposal block below
                    ' runs second and its values win; Tipologia keeps the first three characters
                    ' of the code, e.g. "ABCD" becomes "ABC".
                    If UnaRigaMovimento.CodiceRecupero <> "" Then
                        TableFormulari.Fields.Item("[Tipologia]").Value = Microsoft.VisualBasic.Left(UnaRigaMovimento.CodiceRecupero, 3)
                        TableFormulari.Fields.Item("FlagRecupero").Value = "X"
                        TableFormulari.Fields.Item("FlagSmaltimento").Value = " "
                    End If

                    If UnaRigaMovimento.CodiceSmaltimento <> "" Then
                        TableFormulari.Fields.Item("[Tipologia]").Value = Microsoft.VisualBasic.Left(UnaRigaMovimento.CodiceSmaltimento, 3)
                        TableFormulari.Fields.Item("FlagRecupero").Value = " "
                        TableFormulari.Fields.Item("FlagSmaltimento").Value = "X"
                    End If

                    ' A zero package count leaves NumContenitori empty instead of printing 0.
                    If UnaRigaMovimento.NumeroColli <> 0 Then
                        TableFormulari.Fields.Item("[NumContenitori]").Value = UnaRigaMovimento.NumeroColli
                    End If

                    TableFormulari.Fields.Item("[Targa]").Value = VariabiliCostanti.FunzioniDatabase.ScriviStringa(UnaRigaMovimento.TargaAutomezzo)
                    TableFormulari.Fields.Item("[TargaRimorchio]").Value = VariabiliCostanti.FunzioniDatabase.ScriviStringa(UnaRigaMovimento.TargaRimorchio)
                    TableFormulari.Fields.Item("[NomeAutista]").Value = VariabiliCostanti.FunzioniDatabase.ScriviStringa(UnaRigaMovimento.Autista)
                    TableFormulari.Fields.Item("[Percorso]").Value = VariabiliCostanti.FunzioniDatabase.ScriviStringa(UnaRigaMovimento.Percorso)

                    ' Reset for every line so intermediary text from an earlier line is never
                    ' carried over.
                    MovementNotes = String.Empty
                    If PrintDatiIntermediario = False Then   ' Inserisco i dati dell'intermediario nella stampa
                        If UnMovimento.Intermediario <> 0 Then
                            ULIntermediario = GetULFromCache(UnMovimento.Intermediario)
                            MovementNotes = "1° intermediario: " & ULIntermediario.GetDescription(False) & " " & ULIntermediario.GetCFandPIVA() & " Aut. N. " & ULIntermediario.AlboTrasporto
                        End If

                        ' The second intermediary is appended after a new line; if only
                        ' Intermediario2 is set, MovementNotes starts with that new line followed
                        ' by "2° intermediario: ...".
                        If UnMovimento.Intermediario2 <> 0 Then
                            ULIntermediario = GetULFromCache(UnMovimento.Intermediario2)
                            MovementNotes = String.Format("{0}{1}2° intermediario: {2} {3} Aut. N. {4}", MovementNotes, ControlChars.NewLine, ULIntermediario.GetDescription(False), ULIntermediario.GetCFandPIVA(), ULIntermediario.AlboTrasporto)
                        End If
                    End If

                    ' With no intermediary text, or with intermediaries turned off, only the line
                    ' notes are stored; otherwise the intermediary lines come first, then a new
                    ' line, then the line notes.
                    If String.IsNullOrEmpty(MovementNotes) Or PrintDatiIntermediario = True Then
                        TableFormulari.Fields.Item("[Annotazioni]").Value = VariabiliCostanti.FunzioniDatabase.ScriviStringa(UnaRigaMovimento.NoteFormulario)
                    Else
                        MovementNotes = String.Format("{0}{1}{2}", MovementNotes, ControlChars.NewLine, UnaRigaMovimento.NoteFormulario)
                        TableFormulari.Fields.Item("[Annotazioni]").Value = VariabiliCostanti.FunzioniDatabase.ScriviStringa(MovementNotes)
                    End If

                    TableFormulari.Fields.Item("[StatFis]").Value = VariabiliCostanti.FunzioniDatabase.ScriviStringa(UnaRigaMovimento.StatoFisico)

                    ' All four state flags are first reset to a space and then at most one is
                    ' marked, so a StatoFisico outside the listed texts leaves all four blank.
                    TableFormulari.Fields.Item("[SFSolidoPulverulento]").Value = " "
                    TableFormulari.Fields.Item("[SFSolidoNonPulverulento]").Value = " "
                    TableFormulari.Fields.Item("[SFFangoso]").Value = " "
                    TableFormulari.Fields.Item("[SFLiquido]").Value = " "

                    ' The match is exact and case-sensitive: each state accepts two spellings
                    ' except "Liquido", which has only one.
                    Select Case UnaRigaMovimento.StatoFisico
                        Case "Solido Polverulento", "In polvere o polverulento"
                            TableFormulari.Fields.Item("[SFSolidoPulverulento]").Value = "X"
                        Case "Solido non Polverulento", "Solido"
                            TableFormulari.Fields.Item("[SFSolidoNonPulverulento]").Value = "X"
                        Case "Fangoso Palabile", "Fangoso"
                            TableFormulari.Fields.Item("[SFFangoso]").Value = "X"
                        Case "Liquido"
                            TableFormulari.Fields.Item("[SFLiquido]").Value = "X"
                    End Select

                    ' The abbreviation derived here feeds both the printed unit and the KG/litre
                    ' flags below.
                    UnitàMisura = DatiRifiuto.SiglaUnitàMisura(UnaRigaMovimento.UnitàMisura)

                    TableFormulari.Fields.Item("[UnitaMisura]").Value = VariabiliCostanti.FunzioniDatabase.ScriviStringa(UnitàMisura)

                    TableFormulari.Fields.Item("[Peso]").Value = VariabiliCostanti.FunzioniDatabase.ScriviStringa(UnaRigaMovimento.Quantità)
                    TableFormulari.Fields.Item("[CaratteristichePericolo]").Value = VariabiliCostanti.FunzioniDatabase.ScriviStringa(UnaRigaMovimento.ClassePericolo)

                    If UnaRigaMovimento.NormativaADR_RID = True Then
                        TableFormulari.Fields.Item("[AdrRidSi]").Value = "X"
                        TableFormulari.Fields.Item("[AdrRidNo]").Value = " "
                    Else
                        TableFormulari.Fields.Item("[AdrRidSi]").Value = " "
                        TableFormulari.Fields.Item("[AdrRidNo]").Value = "X"
                    End If

                    ' VerificaPeso is marked "X" only when no positive destination weight is
                    ' recorded for the line.
                    If UnaRigaMovimento.PesoVerificaDestino > 0 Then
                        TableFormulari.Fields.Item("[VerificaPeso]").Value = " "
                    Else
                        TableFormulari.Fields.Item("[VerificaPeso]").Value = "X"
                    End If

                    ' "KG" sets FlagKG, "LT" or "MC" sets FlagLitri, and any other abbreviation
                    ' leaves both flags unassigned.
                    If UnitàMisura = "KG" Then
                        TableFormulari.Fields.Item("[FlagKG]").Value = "X"
                        TableFormulari.Fields.Item("[FlagLitri]").Value = " "
                    ElseIf UnitàMisura = "LT" Or UnitàMisura = "MC" Then
                        TableFormulari.Fields.Item("[FlagKG]").Value = " "
                        TableFormulari.Fields.Item("[FlagLitri]").Value = "X"
                    End If

                    ' Saves the record inside the open transaction and advances the bar by one
                    ' line.
                    TableFormulari.Update(DAO.UpdateTypeEnum.dbUpdateRegular, False)
                    ToolStripProgressBar1.PerformStep()
                Next UnaRigaMovimento

                ' The header moves forward only after all of its lines are written.
                TableFirTestate.MoveNext()
            End While
            Logger.WriteLog("Fine ciclo while", "Stampa Formulari Massiva - End", True)


        Catch exc As Exception
            ' The cursor is reset here because Exit Sub skips the reset at the end of the method.
            Cursor.Current = Windows.Forms.Cursors.Default
            Logger.WriteLog(exc.Message, "Stampa Formulari Massiva", True)
            TableFormulari.Close()
            TableFirTestate.Close()
            UpgradeSupport.DAODBEngine_definst.Rollback()
            MsgBox(exc.Message, MsgBoxStyle.Critical, "Stampa Formulari Massiva")
            Exit Sub
        End Try

        ' Both recordsets are closed before the commit.
        TableFormulari.Close()
        TableFirTestate.Close()

        UpgradeSupport.DAODBEngine_definst.CommitTrans()

        ' RegistriCounter counts the records actually written; when it is zero the report is not
        ' built and only the status text changes.
        If RegistriCounter > 0 Then

            lblStatus.Text = String.Format("Trovati {0} record", RegistriCounter)

            ' *******************************************
            ' Costruisco il Report e stampo il formulario
            ' *******************************************

            CRP.Reset()

            ' Applies the printer setting held in g_StampanteF to CRP before the report file is
            ' assigned.
            Libreria.ImpostaStampante(g_StampanteF, CRP)

            ' Numero di copie
            CRP.CopiesToPrinter = 1

            ' Cambio il percorso dove cercare il database
            CRP.DataFiles(0) = VariabiliCostanti.FunzioniDBStampe.NomeDatabase

            If PrintFacSimile = False Then
                ' The report file follows the selected module: index 2 gives "Formulario3"
                ' followed by g_FormularioS and ".rpt"; the facsimile branch ignores the selected
                ' module.
                CRP.ReportFileName = VariabiliCostanti.FunzioniReports.DirectoryReports & "\" & "Formulario" & VB6.Format(ModuloStampa.SelectedIndex + 1, "0") & g_FormularioS & ".rpt"
            Else
                CRP.ReportFileName = VariabiliCostanti.FunzioniReports.DirectoryReports & "\" & "FacSimileFormulario" & ".rpt"
            End If

            ' Stampante decides whether CostruisciReport sends the report to the printer or to a
            ' preview.
            VariabiliCostanti.FunzioniReports.CostruisciReport(CRP, Stampante)

        Else
            lblStatus.Text = "Nessun record trovato"
        End If

        Cursor.Current = Windows.Forms.Cursors.Default

    End Sub


    ''' <summary>
    ''' Stacks the module pictures, fills the module combo, restores the last chosen module and
    ''' limits the date pickers to the competence year.
    ''' </summary>
    Private Sub StampaFormulario_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

        Dim k As Integer
        Dim UltimoFormulario As String
        Dim Anno As Integer


        Cursor.Current = Windows.Forms.Cursors.WaitCursor

        ' Centro il form sullo schermo
        ' ----------------------------
        With VariabiliCostanti.Sistema : .PosizionaFinestra(Me, 0, 0, clsSistema.PosizioneForm.Centro) : End With

        ' Indico a visual basic che i controlli sono posizionati in
        ' esatta sovrapposizione e stanno occupando il posto della picturebox 0:
        For k = 1 To 6
            Modulo(k).Top = Modulo(0).Top
            Modulo(k).Left = Modulo(0).Left
        Next

        ' Inserisco il nome di ogni modulo nella combo
        ' contenuta sulla mia finestra.
        ' --------------------------------------------
        ModuloStampa.Items.Add("Grafiche Maspero Fontana")
        ModuloStampa.Items.Add("ModulSnap")
        ModuloStampa.Items.Add("Data Ufficio - Panfra")
        ModuloStampa.Items.Add("Buffetti")
        ModuloStampa.Items.Add("3M Italia")
        ModuloStampa.Items.Add("Data Ufficio - Panfra versione 2000")
        ModuloStampa.Items.Add("viviFir")


        ' Imposto come modulo preferito
        ' l'ultimo se selezionato dall'utente
        UltimoFormulario = g_Formulario
        ' An unknown or empty g_Formulario falls back to index 0.
        Select Case (UltimoFormulario)
            Case "Grafiche Maspero Fontana"
                k = 0
            Case "ModulSnap"
                k = 1
            Case "Data Ufficio - Panfra"
                k = 2
            Case "Buffetti"
                k = 3
            Case "3M Italia"
                k = 4
            Case "Data Ufficio - Panfra versione 2000"
                k = 5
            Case "viviFir"
                k = 6
                'FIR viaggiante
            Case Else
                k = 0
        End Select

        ' Setting SelectedIndex raises SelectedIndexChanged, which shows the picture for the
        ' restored module.
        ModuloStampa.SelectedIndex = k

        ' In the demo version only the preview button stays usable.
        Stampa.Enabled = Not (VariabiliCostanti.VersioneDemo)
        Cursor.Current = Windows.Forms.Cursors.Default

        Anno = GetAnnoCompetenza()
        ' The start picker cannot go before the first day of the competence year and the end
        ' picker cannot go past its last day.
        dtpStartDate.MinDate = New Date(Anno, 1, 1)
        dtpEndDate.MaxDate = New Date(Anno, 12, 31)
    End Sub


    ''' <summary>
    ''' Hides pictures 1 to 6 and shows the one for the selected module; index 5 reuses picture 2,
    ''' and picture 0 is not touched by the loop.
    ''' </summary>
    Private Sub ModuloStampa_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ModuloStampa.SelectedIndexChanged
        Dim i As Short

        For i = 1 To 6
            Modulo(i).Visible = False
        Next i
        If ModuloStampa.SelectedIndex = 5 Then
            Modulo((2)).Visible = True
        Else
            Modulo((ModuloStampa.SelectedIndex)).Visible = True
        End If
    End Sub


    Private Sub Stampa_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Stampa.Click
        ' ValidateForm shows its own message on failure, so nothing else is done here when it
        ' returns False.
        If ValidateForm() = True Then PreparaReport(True)
    End Sub


    Private Sub Anteprima_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Anteprima.Click
        If ValidateForm() = True Then PreparaReport(False)
    End Sub

    ''' <summary>
    ''' Fails when no movement type is selected or when the start date is later than the end date,
    ''' and shows one shared message for either case.
    ''' </summary>
    Private Function ValidateForm() As Boolean
        Dim Success As Boolean = True

        If cmbTipoMovimento.SelectedIndex < 0 Then
            Success = False
        End If

        If dtpStartDate.Value > dtpEndDate.Value Then
            Success = False
        End If

        If Not Success Then
            MessageBox.Show("Verificare i parametri di ricerca", "Errore")
        End If

        Return Success
    End Function


    ''' <summary>
    ''' Returns the first authorization whose TipoRifiuto equals the waste's Classificazione and
    ''' that is valid on the line's DataFormulario; otherwise the first item of the collection
    ''' (Collection is 1-based); with an empty collection, a new empty Autorizzazione. E.g. items A
    ''' (matching type, expired) and B (matching type, valid) return B; if neither were valid, A
    ''' would be returned.
    ''' </summary>
    Private Function GetAutorizzazioneForRifiuto(ByVal riga As RigaMovimento, _
                                                 ByVal datiAutorizzazioni As Collection, _
                                                 ByVal datiRifiuto As Rifiuto) As Autorizzazione

        Dim DatiAutorizzazione As New Autorizzazione
        Dim UnAutorizzazione As Autorizzazione
        Dim valutaDefault As Boolean = True

        Try

            For Each UnAutorizzazione In datiAutorizzazioni
                'Seleziono l'autorizzazione relativa alla tipologia del rifiuto e
                'che sia valida alla data della riga formulario.
                If UnAutorizzazione.TipoRifiuto = datiRifiuto.Classificazione And UnAutorizzazione.IsValidAllaData(riga.DataFormulario) Then
                    DatiAutorizzazione = UnAutorizzazione
                    valutaDefault = False
                    Exit For
                End If
            Next
            'Se non trovo nessuna autorizzazione valida alla data e per la classificazione.
            'valuto se esiste una autorizzazione di default e la seleziono se esiste
            If valutaDefault AndAlso datiAutorizzazioni.Count > 0 Then
                DatiAutorizzazione = datiAutorizzazioni(1)
            End If

        Catch ex As Exception
            torrirex.Log.Logger.WriteLog(ex)
            'In caso di eccezione recupero la prima autorizzazione nella collection
            If datiAutorizzazioni.Count > 0 Then
                DatiAutorizzazione = datiAutorizzazioni(1)
            End If
        End Try

        Return DatiAutorizzazione

    End Function

    ''' <summary>
    ''' Runs a preview with the facsimile report; the flag is switched off again right after, so the
    ''' next normal print uses the module report. No ValidateForm call is made, so the form's
    ''' current type and dates are used as they are.
    ''' </summary>
    Friend Sub StampaFacSimile()

        PrintFacSimile = True
        PreparaReport(False)
        PrintFacSimile = False

    End Sub

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        Me.Close()
    End Sub

    Private Sub dtpStartDate_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtpStartDate.ValueChanged
        ' The two pickers constrain each other so the start can never be set after the end;
        ' ValidateForm still checks the pair before printing.
        dtpEndDate.MinDate = dtpStartDate.Value
    End Sub


    Private Sub dtpEndDate_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtpEndDate.ValueChanged
        ' Mirrors the previous handler: the end value becomes the start picker's upper limit.
        dtpStartDate.MaxDate = dtpEndDate.Value
    End Sub
End Class
