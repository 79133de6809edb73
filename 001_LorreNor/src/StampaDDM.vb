' Builds and prints a one-row report for a movement record held in RigaMov. PreparaTabellaDB
' defines a DAO table named DDM, PopulateReportTable fills one row of it, and Print drives both.
' Print first shows StampaDDMForm modally. Only when that dialog is not cancelled does it pass the
' chosen organiser unit and five contact IDs to PopulateReportTable, and then ask MenuPrincipale
' to render StampaDDM.rpt against FunzioniDBStampe.NomeDatabase. The row is written inside a DAO
' transaction that is rolled back on any exception, and the VB6 compatibility import supplies the
' VB6.Format calls that turn dates into dd/mm/yyyy text.
Imports Microsoft.VisualBasic.Compatibility

Friend Class StampaDDM
    ''' <summary>
    ''' Supplies almost every value written by PopulateReportTable: its date, text boxes and combo
    ''' boxes (DataFormulario, CodiceRecupero, cboAutTras, Quantità and the rest) are read directly
    ''' while the row is built, and Print also hands it to StampaDDMForm.
    ''' </summary>
    Private RigaMov As RigheMovimento
    Private WithEvents CRP As AxCrystal.AxCrystalReport

    ''' <summary>
    ''' Only stores the movement; no table or database work happens until Print is called.
    ''' </summary>
    Friend Sub New(ByVal RigheMovimento As RigheMovimento)

        MyBase.New()

        RigaMov = RigheMovimento

    End Sub

    ''' <summary>
    ''' Describes the DDM table column by column in a DAO TableDef, then hands it to
    ''' FunzioniDBStampe.CreaTabella after EnsureDatabase. Almost every column is text, including
    ''' numeric ones such as Peso, Quantita and NumContenitori, because PopulateReportTable writes
    ''' them as already formatted strings. The column names here must match the bracketed names used
    ''' in PopulateReportTable's rsDDM.Fields lookups, and the sizes bound what each of those
    ''' assignments may hold.
    ''' </summary>
    Private Sub PreparaTabellaDB()

        ' One TableDef with a reused fldFld variable: after each Append the variable is pointed at
        ' a new Field, so every column is a distinct object and none is appended twice.
        Dim dtbTab As New DAO.TableDef
        Dim fldFld As DAO.Field

        ' This is the name PopulateReportTable passes to ApriTabella, so renaming the table here
        ' requires changing that call too.
        dtbTab.Name = "DDM"

        ' Dati movimento
        fldFld = New DAO.Field
        fldFld.Name = "Data"
        ' Declared as a date column, although PopulateReportTable assigns it day/month/year text
        ' and leaves the conversion to DAO.
        fldFld.Type = DAO.DataTypeEnum.dbDate
        dtbTab.Fields.Append(fldFld)

        ' Dati delle altre unità locali

        ' Organizzatore
        fldFld = New DAO.Field
        fldFld.Name = "NomeOrganizzatore"
        fldFld.Type = DAO.DataTypeEnum.dbText
        ' Company names get 60 characters here and in the matching producer, transporter,
        ' destination and intermediary columns.
        fldFld.Size = 60
        ' AllowZeroLength lets PopulateReportTable store an empty string for blank inputs; without
        ' it Jet rejects zero-length strings in text columns.
        fldFld.AllowZeroLength = True
        dtbTab.Fields.Append(fldFld)

        fldFld = New DAO.Field
        fldFld.Name = "SedeLegaleO"
        fldFld.Type = DAO.DataTypeEnum.dbText
        ' 255 characters hold the composed street, number, postcode, town and province line built
        ' in PopulateReportTable.
        fldFld.Size = 255
        fldFld.AllowZeroLength = True
        dtbTab.Fields.Append(fldFld)

        fldFld = New DAO.Field
        fldFld.Name = "NomeContattoO"
        fldFld.Type = DAO.DataTypeEnum.dbText
        fldFld.Size = 80
        fldFld.AllowZeroLength = True
        dtbTab.Fields.Append(fldFld)

        fldFld = New DAO.Field
        fldFld.Name = "RuoloO"
        fldFld.Type = DAO.DataTypeEnum.dbText
        fldFld.Size = 50
        fldFld.AllowZeroLength = True
        dtbTab.Fields.Append(fldFld)

        fldFld = New DAO.Field
        fldFld.Name = "TelefonoO"
        fldFld.Type = DAO.DataTypeEnum.dbText
        fldFld.Size = 50
        fldFld.AllowZeroLength = True
        dtbTab.Fields.Append(fldFld)

        fldFld = New DAO.Field
        fldFld.Name = "FaxO"
        fldFld.Type = DAO.DataTypeEnum.dbText
        fldFld.Size = 50
        fldFld.AllowZeroLength = True
        dtbTab.Fields.Append(fldFld)

        fldFld = New DAO.Field
        fldFld.Name = "EmailO"
        fldFld.Type = DAO.DataTypeEnum.dbText
        fldFld.Size = 100
        fldFld.AllowZeroLength = True
        dtbTab.Fields.Append(fldFld)

        ' Produttore
        fldFld = New DAO.Field
        ' Producer columns come in two sets: the plain P columns, mostly filled from the producer
        ' unit itself, and the Sede columns, filled from that unit's company; CodiceFiscaleP and
        ' PartitaIvaP receive the same company values as their Sede counterparts.
        fldFld.Name = "NomeProduttore"
        fldFld.Type = DAO.DataTypeEnum.dbText
        fldFld.Size = 60
        fldFld.AllowZeroLength = True
        dtbTab.Fields.Append(fldFld)

        fldFld = New DAO.Field
        fldFld.Name = "CodiceFiscaleP"
        fldFld.Type = DAO.DataTypeEnum.dbText
        fldFld.Size = 30
        fldFld.AllowZeroLength = True
        dtbTab.Fields.Append(fldFld)

        fldFld = New DAO.Field
        fldFld.Name = "PartitaIvaP"
        fldFld.Type = DAO.DataTypeEnum.dbText
        fldFld.Size = 30
        fldFld.AllowZeroLength = True
        dtbTab.Fields.Append(fldFld)

        fldFld = New DAO.Field
        fldFld.Name = "LuogoP"
        fldFld.Type = DAO.DataTypeEnum.dbText
        fldFld.Size = 255
        fldFld.AllowZeroLength = True
        dtbTab.Fields.Append(fldFld)

        fldFld = New DAO.Field
        fldFld.Name = "TelefonoP"
        fldFld.Type = DAO.DataTypeEnum.dbText
        fldFld.Size = 50
        fldFld.AllowZeroLength = True
        dtbTab.Fields.Append(fldFld)

        fldFld = New DAO.Field
        fldFld.Name = "FaxP"
        fldFld.Type = DAO.DataTypeEnum.dbText
        fldFld.Size = 50
        fldFld.AllowZeroLength = True
        dtbTab.Fields.Append(fldFld)

        fldFld = New DAO.Field
        fldFld.Name = "EmailP"
        fldFld.Type = DAO.DataTypeEnum.dbText
        fldFld.Size = 100
        fldFld.AllowZeroLength = True
        dtbTab.Fields.Append(fldFld)

        fldFld = New DAO.Field
        fldFld.Name = "AutorizzazioneP"
        fldFld.Type = DAO.DataTypeEnum.dbText
        fldFld.Size = 32
        fldFld.AllowZeroLength = True
        dtbTab.Fields.Append(fldFld)

        fldFld = New DAO.Field
        fldFld.Name = "DataAutorizP"
        fldFld.Type = DAO.DataTypeEnum.dbText
        fldFld.Size = 30
        fldFld.AllowZeroLength = True
        dtbTab.Fields.Append(fldFld)

        fldFld = New DAO.Field
        fldFld.Name = "NAlboSmaltitoriP"
        fldFld.Type = DAO.DataTypeEnum.dbText
        fldFld.Size = 32
        fldFld.AllowZeroLength = True
        dtbTab.Fields.Append(fldFld)

        fldFld = New DAO.Field
        fldFld.Name = "NomeProduttoreSede"
        fldFld.Type = DAO.DataTypeEnum.dbText
        fldFld.Size = 60
        fldFld.AllowZeroLength = True
        dtbTab.Fields.Append(fldFld)

        fldFld = New DAO.Field
        fldFld.Name = "NomeContattoP"
        fldFld.Type = DAO.DataTypeEnum.dbText
        fldFld.Size = 80
        fldFld.AllowZeroLength = True
        dtbTab.Fields.Append(fldFld)

        fldFld = New DAO.Field
        fldFld.Name = "RuoloP"
        fldFld.Type = DAO.DataTypeEnum.dbText
        fldFld.Size = 50
        fldFld.AllowZeroLength = True
        dtbTab.Fields.Append(fldFld)

        fldFld = New DAO.Field
        fldFld.Name = "CodiceFiscaleSedeP"
        fldFld.Type = DAO.DataTypeEnum.dbText
        fldFld.Size = 30
        fldFld.AllowZeroLength = True
        dtbTab.Fields.Append(fldFld)

        fldFld = New DAO.Field
        fldFld.Name = "PartitaIvaSedeP"
        fldFld.Type = DAO.DataTypeEnum.dbText
        fldFld.Size = 30
        fldFld.AllowZeroLength = True
        dtbTab.Fields.Append(fldFld)

        fldFld = New DAO.Field
        fldFld.Name = "SedeLegaleP"
        fldFld.Type = DAO.DataTypeEnum.dbText
        fldFld.Size = 255
        fldFld.AllowZeroLength = True
        dtbTab.Fields.Append(fldFld)

        fldFld = New DAO.Field
        fldFld.Name = "TelefonoSedeP"
        fldFld.Type = DAO.DataTypeEnum.dbText
        fldFld.Size = 50
        fldFld.AllowZeroLength = True
        dtbTab.Fields.Append(fldFld)

        fldFld = New DAO.Field
        fldFld.Name = "FaxSedeP"
        fldFld.Type = DAO.DataTypeEnum.dbText
        fldFld.Size = 50
        fldFld.AllowZeroLength = True
        dtbTab.Fields.Append(fldFld)

        fldFld = New DAO.Field
        fldFld.Name = "EmailSedeP"
        fldFld.Type = DAO.DataTypeEnum.dbText
        fldFld.Size = 100
        fldFld.AllowZeroLength = True
        dtbTab.Fields.Append(fldFld)

        ' Trasportatore
        fldFld = New DAO.Field
        ' Transporter columns; AlboAutoTrasportatori receives the unit's AlboTrasporto value, and
        ' the authorisation pair comes from the cboAutTras selection.
        fldFld.Name = "NomeTrasportatore"
        fldFld.Type = DAO.DataTypeEnum.dbText
        fldFld.Size = 60
        fldFld.AllowZeroLength = True
        dtbTab.Fields.Append(fldFld)

        fldFld = New DAO.Field
        fldFld.Name = "NomeContattoT"
        fldFld.Type = DAO.DataTypeEnum.dbText
        fldFld.Size = 80
        fldFld.AllowZeroLength = True
        dtbTab.Fields.Append(fldFld)

        fldFld = New DAO.Field
        fldFld.Name = "RuoloT"
        fldFld.Type = DAO.DataTypeEnum.dbText
        fldFld.Size = 50
        fldFld.AllowZeroLength = True
        dtbTab.Fields.Append(fldFld)

        fldFld = New DAO.Field
        fldFld.Name = "CodiceFiscaleT"
        fldFld.Type = DAO.DataTypeEnum.dbText
        fldFld.Size = 30
        fldFld.AllowZeroLength = True
        dtbTab.Fields.Append(fldFld)

        fldFld = New DAO.Field
        fldFld.Name = "PartitaIvaT"
        fldFld.Type = DAO.DataTypeEnum.dbText
        fldFld.Size = 30
        fldFld.AllowZeroLength = True
        dtbTab.Fields.Append(fldFld)

        fldFld = New DAO.Field
        fldFld.Name = "SedeLegaleT"
        fldFld.Type = DAO.DataTypeEnum.dbText
        fldFld.Size = 255
        fldFld.AllowZeroLength = True
        dtbTab.Fields.Append(fldFld)

        fldFld = New DAO.Field
        fldFld.Name = "TelefonoT"
        fldFld.Type = DAO.DataTypeEnum.dbText
        fldFld.Size = 50
        fldFld.AllowZeroLength = True
        dtbTab.Fields.Append(fldFld)

        fldFld = New DAO.Field
        fldFld.Name = "FaxT"
        fldFld.Type = DAO.DataTypeEnum.dbText
        fldFld.Size = 50
        fldFld.AllowZeroLength = True
        dtbTab.Fields.Append(fldFld)

        fldFld = New DAO.Field
        fldFld.Name = "EmailT"
        fldFld.Type = DAO.DataTypeEnum.dbText
        fldFld.Size = 100
        fldFld.AllowZeroLength = True
        dtbTab.Fields.Append(fldFld)

        fldFld = New DAO.Field
        fldFld.Name = "AutorizzazioneT"
        fldFld.Type = DAO.DataTypeEnum.dbText
        fldFld.Size = 32
        fldFld.AllowZeroLength = True
        dtbTab.Fields.Append(fldFld)

        fldFld = New DAO.Field
        fldFld.Name = "DataAutorizT"
        fldFld.Type = DAO.DataTypeEnum.dbText
        fldFld.Size = 30
        fldFld.AllowZeroLength = True
        dtbTab.Fields.Append(fldFld)

        fldFld = New DAO.Field
        fldFld.Name = "AlboAutoTrasportatori"
        fldFld.Type = DAO.DataTypeEnum.dbText
        fldFld.Size = 32
        fldFld.AllowZeroLength = True
        dtbTab.Fields.Append(fldFld)

        ' Destinatario
        fldFld = New DAO.Field
        ' Destination columns: the unsuffixed set is filled from the company, the UL/ULD set from
        ' the destination unit itself.
        fldFld.Name = "NomeDestinatario"
        fldFld.Type = DAO.DataTypeEnum.dbText
        fldFld.Size = 60
        fldFld.AllowZeroLength = True
        dtbTab.Fields.Append(fldFld)

        fldFld = New DAO.Field
        fldFld.Name = "NomeContattoD"
        fldFld.Type = DAO.DataTypeEnum.dbText
        fldFld.Size = 80
        fldFld.AllowZeroLength = True
        dtbTab.Fields.Append(fldFld)

        fldFld = New DAO.Field
        fldFld.Name = "RuoloD"
        fldFld.Type = DAO.DataTypeEnum.dbText
        fldFld.Size = 50
        fldFld.AllowZeroLength = True
        dtbTab.Fields.Append(fldFld)

        fldFld = New DAO.Field
        fldFld.Name = "CodiceFiscaleD"
        fldFld.Type = DAO.DataTypeEnum.dbText
        fldFld.Size = 30
        fldFld.AllowZeroLength = True
        dtbTab.Fields.Append(fldFld)

        fldFld = New DAO.Field
        fldFld.Name = "PartitaIvaD"
        fldFld.Type = DAO.DataTypeEnum.dbText
        fldFld.Size = 30
        fldFld.AllowZeroLength = True
        dtbTab.Fields.Append(fldFld)

        fldFld = New DAO.Field
        fldFld.Name = "LuogoD"
        fldFld.Type = DAO.DataTypeEnum.dbText
        fldFld.Size = 255
        fldFld.AllowZeroLength = True
        dtbTab.Fields.Append(fldFld)

        fldFld = New DAO.Field
        fldFld.Name = "TelefonoD"
        fldFld.Type = DAO.DataTypeEnum.dbText
        fldFld.Size = 50
        fldFld.AllowZeroLength = True
        dtbTab.Fields.Append(fldFld)

        fldFld = New DAO.Field
        fldFld.Name = "FaxD"
        fldFld.Type = DAO.DataTypeEnum.dbText
        fldFld.Size = 50
        fldFld.AllowZeroLength = True
        dtbTab.Fields.Append(fldFld)

        fldFld = New DAO.Field
        fldFld.Name = "EmailD"
        fldFld.Type = DAO.DataTypeEnum.dbText
        fldFld.Size = 100
        fldFld.AllowZeroLength = True
        dtbTab.Fields.Append(fldFld)

        fldFld = New DAO.Field
        fldFld.Name = "NomeDestinatarioUL"
        fldFld.Type = DAO.DataTypeEnum.dbText
        fldFld.Size = 60
        fldFld.AllowZeroLength = True
        dtbTab.Fields.Append(fldFld)

        fldFld = New DAO.Field
        fldFld.Name = "CodiceFiscaleULD"
        fldFld.Type = DAO.DataTypeEnum.dbText
        fldFld.Size = 30
        fldFld.AllowZeroLength = True
        dtbTab.Fields.Append(fldFld)

        fldFld = New DAO.Field
        fldFld.Name = "PartitaIvaULD"
        fldFld.Type = DAO.DataTypeEnum.dbText
        fldFld.Size = 30
        fldFld.AllowZeroLength = True
        dtbTab.Fields.Append(fldFld)

        fldFld = New DAO.Field
        fldFld.Name = "LuogoULD"
        fldFld.Type = DAO.DataTypeEnum.dbText
        fldFld.Size = 255
        fldFld.AllowZeroLength = True
        dtbTab.Fields.Append(fldFld)

        fldFld = New DAO.Field
        fldFld.Name = "TelefonoULD"
        fldFld.Type = DAO.DataTypeEnum.dbText
        fldFld.Size = 50
        fldFld.AllowZeroLength = True
        dtbTab.Fields.Append(fldFld)

        fldFld = New DAO.Field
        fldFld.Name = "FaxULD"
        fldFld.Type = DAO.DataTypeEnum.dbText
        fldFld.Size = 50
        fldFld.AllowZeroLength = True
        dtbTab.Fields.Append(fldFld)

        fldFld = New DAO.Field
        fldFld.Name = "EmailULD"
        fldFld.Type = DAO.DataTypeEnum.dbText
        fldFld.Size = 100
        fldFld.AllowZeroLength = True
        dtbTab.Fields.Append(fldFld)

        fldFld = New DAO.Field
        fldFld.Name = "AutorizzazioneD"
        fldFld.Type = DAO.DataTypeEnum.dbText
        fldFld.Size = 32
        fldFld.AllowZeroLength = True
        dtbTab.Fields.Append(fldFld)

        fldFld = New DAO.Field
        fldFld.Name = "DataAutorizD"
        fldFld.Type = DAO.DataTypeEnum.dbText
        fldFld.Size = 30
        fldFld.AllowZeroLength = True
        dtbTab.Fields.Append(fldFld)

        fldFld = New DAO.Field
        fldFld.Name = "NAlboSmaltitoriD"
        fldFld.Type = DAO.DataTypeEnum.dbText
        fldFld.Size = 32
        fldFld.AllowZeroLength = True
        dtbTab.Fields.Append(fldFld)

        ' Intermediario
        fldFld = New DAO.Field
        ' Intermediary columns take company data only; there are no unit-level or authorisation
        ' columns for this party.
        fldFld.Name = "NomeIntermediario"
        fldFld.Type = DAO.DataTypeEnum.dbText
        fldFld.Size = 60
        fldFld.AllowZeroLength = True
        dtbTab.Fields.Append(fldFld)

        fldFld = New DAO.Field
        fldFld.Name = "NomeContattoI"
        fldFld.Type = DAO.DataTypeEnum.dbText
        fldFld.Size = 80
        fldFld.AllowZeroLength = True
        dtbTab.Fields.Append(fldFld)

        fldFld = New DAO.Field
        fldFld.Name = "RuoloI"
        fldFld.Type = DAO.DataTypeEnum.dbText
        fldFld.Size = 50
        fldFld.AllowZeroLength = True
        dtbTab.Fields.Append(fldFld)

        fldFld = New DAO.Field
        fldFld.Name = "CodiceFiscaleI"
        fldFld.Type = DAO.DataTypeEnum.dbText
        fldFld.Size = 30
        fldFld.AllowZeroLength = True
        dtbTab.Fields.Append(fldFld)

        fldFld = New DAO.Field
        fldFld.Name = "PartitaIvaI"
        fldFld.Type = DAO.DataTypeEnum.dbText
        fldFld.Size = 30
        fldFld.AllowZeroLength = True
        dtbTab.Fields.Append(fldFld)

        fldFld = New DAO.Field
        fldFld.Name = "SedeLegaleI"
        fldFld.Type = DAO.DataTypeEnum.dbText
        fldFld.Size = 255
        fldFld.AllowZeroLength = True
        dtbTab.Fields.Append(fldFld)

        fldFld = New DAO.Field
        fldFld.Name = "TelefonoI"
        fldFld.Type = DAO.DataTypeEnum.dbText
        fldFld.Size = 50
        fldFld.AllowZeroLength = True
        dtbTab.Fields.Append(fldFld)

        fldFld = New DAO.Field
        fldFld.Name = "FaxI"
        fldFld.Type = DAO.DataTypeEnum.dbText
        fldFld.Size = 50
        fldFld.AllowZeroLength = True
        dtbTab.Fields.Append(fldFld)

        fldFld = New DAO.Field
        fldFld.Name = "EmailI"
        fldFld.Type = DAO.DataTypeEnum.dbText
        fldFld.Size = 100
        fldFld.AllowZeroLength = True
        dtbTab.Fields.Append(fldFld)

        ' Dati del rifiuto
        fldFld = New DAO.Field
        ' Volume and Peso are text; Peso receives the verified weight already formatted with four
        ' decimals.
        fldFld.Name = "Volume"
        fldFld.Type = DAO.DataTypeEnum.dbText
        fldFld.Size = 32
        fldFld.AllowZeroLength = True
        dtbTab.Fields.Append(fldFld)

        fldFld = New DAO.Field
        fldFld.Name = "Peso"
        fldFld.Type = DAO.DataTypeEnum.dbText
        fldFld.Size = 32
        fldFld.AllowZeroLength = True
        dtbTab.Fields.Append(fldFld)

        fldFld = New DAO.Field
        fldFld.Name = "NomeRifiuto"
        fldFld.Type = DAO.DataTypeEnum.dbText
        ' Size 200 matches the SafeSubString(0, 200) length applied to the waste description
        ' before it is stored.
        fldFld.Size = 200
        fldFld.AllowZeroLength = True
        dtbTab.Fields.Append(fldFld)

        fldFld = New DAO.Field
        fldFld.Name = "DataInizio"
        fldFld.Type = DAO.DataTypeEnum.dbDate
        dtbTab.Fields.Append(fldFld)

        fldFld = New DAO.Field
        fldFld.Name = "OraInizio"
        fldFld.Type = DAO.DataTypeEnum.dbText
        fldFld.Size = 16
        fldFld.AllowZeroLength = True
        dtbTab.Fields.Append(fldFld)

        fldFld = New DAO.Field
        fldFld.Name = "NumContenitori"
        fldFld.Type = DAO.DataTypeEnum.dbText
        ' Text rather than a number: the count is copied straight from the NumeroColli text box.
        fldFld.Size = 10
        fldFld.AllowZeroLength = True
        dtbTab.Fields.Append(fldFld)

        fldFld = New DAO.Field
        fldFld.Name = "Targa"
        fldFld.Type = DAO.DataTypeEnum.dbText
        fldFld.Size = 32
        fldFld.AllowZeroLength = True
        dtbTab.Fields.Append(fldFld)

        fldFld = New DAO.Field
        fldFld.Name = "TargaRimorchio"
        fldFld.Type = DAO.DataTypeEnum.dbText
        fldFld.Size = 32
        fldFld.AllowZeroLength = True
        dtbTab.Fields.Append(fldFld)

        fldFld = New DAO.Field
        fldFld.Name = "NomeAutista"
        fldFld.Type = DAO.DataTypeEnum.dbText
        fldFld.Size = 64
        fldFld.AllowZeroLength = True
        dtbTab.Fields.Append(fldFld)

        fldFld = New DAO.Field
        fldFld.Name = "Percorso"
        fldFld.Type = DAO.DataTypeEnum.dbText
        fldFld.Size = 255
        fldFld.AllowZeroLength = True
        dtbTab.Fields.Append(fldFld)

        fldFld = New DAO.Field
        fldFld.Name = "Annotazioni"
        ' Memo type, so the notes are not bound by the 255-character limit of Jet text columns.
        fldFld.Type = DAO.DataTypeEnum.dbMemo
        dtbTab.Fields.Append(fldFld)

        fldFld = New DAO.Field
        fldFld.Name = "FlagRecupero"
        fldFld.Type = DAO.DataTypeEnum.dbText
        ' One character: PopulateReportTable writes either "X" or a single space into each flag.
        fldFld.Size = 1
        fldFld.AllowZeroLength = True
        dtbTab.Fields.Append(fldFld)

        fldFld = New DAO.Field
        fldFld.Name = "FlagSmaltimento"
        fldFld.Type = DAO.DataTypeEnum.dbText
        fldFld.Size = 1
        fldFld.AllowZeroLength = True
        dtbTab.Fields.Append(fldFld)

        fldFld = New DAO.Field
        ' Holds the first three characters of the recovery or disposal code.
        fldFld.Name = "Tipologia"
        fldFld.Type = DAO.DataTypeEnum.dbText
        fldFld.Size = 50
        fldFld.AllowZeroLength = True
        dtbTab.Fields.Append(fldFld)

        fldFld = New DAO.Field
        fldFld.Name = "StatFis"
        fldFld.Type = DAO.DataTypeEnum.dbText
        fldFld.Size = 30
        fldFld.AllowZeroLength = True
        dtbTab.Fields.Append(fldFld)

        fldFld = New DAO.Field
        fldFld.Name = "CodiceEuropeo"
        fldFld.Type = DAO.DataTypeEnum.dbText
        fldFld.Size = 50
        fldFld.AllowZeroLength = True
        dtbTab.Fields.Append(fldFld)

        fldFld = New DAO.Field
        fldFld.Name = "EuroDescrizioneRif"
        fldFld.Type = DAO.DataTypeEnum.dbText
        ' 185 matches the SafeSubString(0, 185) length applied to the European description.
        fldFld.Size = 185
        fldFld.AllowZeroLength = True
        dtbTab.Fields.Append(fldFld)

        fldFld = New DAO.Field
        fldFld.Name = "CaratteristichePericolo"
        fldFld.Type = DAO.DataTypeEnum.dbText
        fldFld.Size = 70
        fldFld.AllowZeroLength = True
        dtbTab.Fields.Append(fldFld)

        fldFld = New DAO.Field
        fldFld.Name = "VerificaPeso"
        fldFld.Type = DAO.DataTypeEnum.dbText
        ' Receives "X" when the verified weight is missing, zero or negative, and a space
        ' otherwise.
        fldFld.Size = 1
        fldFld.AllowZeroLength = True
        dtbTab.Fields.Append(fldFld)

        fldFld = New DAO.Field
        ' Holds the selected quantity after GetQuantitaAsKg, formatted with four decimals.
        fldFld.Name = "Quantita"
        fldFld.Type = DAO.DataTypeEnum.dbText
        fldFld.Size = 32
        fldFld.AllowZeroLength = True
        dtbTab.Fields.Append(fldFld)

        fldFld = New DAO.Field
        fldFld.Name = "UnitaMisura"
        fldFld.Type = DAO.DataTypeEnum.dbText
        fldFld.Size = 5
        fldFld.AllowZeroLength = True
        dtbTab.Fields.Append(fldFld)

        fldFld = New DAO.Field
        fldFld.Name = "NumeroFormulario"
        fldFld.Type = DAO.DataTypeEnum.dbText
        fldFld.Size = 20
        fldFld.AllowZeroLength = True
        dtbTab.Fields.Append(fldFld)

        fldFld = New DAO.Field
        fldFld.Name = "Stabilimento"
        fldFld.Type = DAO.DataTypeEnum.dbText
        fldFld.Size = 255
        fldFld.AllowZeroLength = True
        dtbTab.Fields.Append(fldFld)

        fldFld = New DAO.Field
        fldFld.Name = "NumeroSerieSpedizione"
        fldFld.Type = DAO.DataTypeEnum.dbText
        fldFld.Size = 15
        fldFld.AllowZeroLength = True
        dtbTab.Fields.Append(fldFld)

        ' Dati nuovi
        fldFld = New DAO.Field
        fldFld.Name = "CodiceOperazione"
        fldFld.Type = DAO.DataTypeEnum.dbText
        ' Four characters hold the trimmed code of at most three characters built from the
        ' disposal or recovery field.
        fldFld.Size = 4
        fldFld.AllowZeroLength = True
        dtbTab.Fields.Append(fldFld)

        fldFld = New DAO.Field
        ' StatoSpedizione and StatoDestinazione receive the Nazione of the producer unit and of
        ' the destination unit.
        fldFld.Name = "StatoSpedizione"
        fldFld.Type = DAO.DataTypeEnum.dbText
        fldFld.Size = 50
        fldFld.AllowZeroLength = True
        dtbTab.Fields.Append(fldFld)

        fldFld = New DAO.Field
        fldFld.Name = "StatoTransito"
        fldFld.Type = DAO.DataTypeEnum.dbText
        fldFld.Size = 50
        fldFld.AllowZeroLength = True
        dtbTab.Fields.Append(fldFld)

        fldFld = New DAO.Field
        fldFld.Name = "StatoDestinazione"
        fldFld.Type = DAO.DataTypeEnum.dbText
        fldFld.Size = 50
        fldFld.AllowZeroLength = True
        dtbTab.Fields.Append(fldFld)


        ' Ora il database!
        FunzioniDBStampe.EnsureDatabase()

        ' Crea la tabella
        FunzioniDBStampe.CreaTabella(dtbTab)

    End Sub

    ''' <summary>
    ''' Writes exactly one row into DDM. The organiser comes from the caller; producer, transporter,
    ''' destination and intermediary come from UnitàLocaleMovimento indices 0 to 3; the remaining
    ''' columns come from RigaMov's controls. Each contact ID picks a person by ID from the matching
    ''' unit's PersoneDaContattare. The transporter, destination and intermediary sections are
    ''' skipped when their unit does not exist, which leaves their columns null.
    ''' </summary>
    Private Sub PopulateReportTable(ByVal ULOrganizzatore As UnitàLocale, _
                                    ByVal IDContattoO As Integer, _
                                    ByVal IDContattoP As Integer, _
                                    ByVal IDContattoT As Integer, _
                                    ByVal IDContattoD As Integer, _
                                    ByVal IDContattoI As Integer)

        Dim ULSelezionata As New UnitàLocale
        ' A single Azienda instance serves every party: each section reassigns its aa member and
        ' checks Esiste again before reading, so the values read inside a section belong to that
        ' section's company.
        Dim Azienda As New Azienda
        ' Starts as the movement's own waste, set through Riferimento below, and is later replaced
        ' by the waste selected in the RigaMov.Rifiuto combo for the quantity conversion.
        Dim Rifiuto As New Rifiuto
        Dim v As New Collection
        ' Remains the instance created here when the producer's activity type matches none of the
        ' Select Case branches, so the NumeroAutorizzazione test then decides whether anything is
        ' written.
        Dim AutorizSelezionata As New Autorizzazione
        ' Starts as Nothing so the Catch block can tell whether the recordset was ever opened.
        Dim rsDDM As DAO.Recordset = Nothing

        ' The wait cursor is set back to the default after the commit at the end, or when an error
        ' rolls the row back.
        Cursor.Current = Cursors.WaitCursor

        ' Prepara la tabella temporanea
        PreparaTabellaDB()

        'Prepara il database
        FunzioniDatabase.EnsureDatabase()

        ' Ora apre una transazione e ci scrive i dati
        DAODBEngine_definst.BeginTrans()
        ' Everything from opening the recordset to CommitTrans is guarded: any exception closes
        ' the recordset if it was opened, rolls back, restores the cursor and is rethrown to the
        ' caller of Print. PreparaTabellaDB runs before BeginTrans, so a rollback discards only
        ' this row and not the table definition.
        Try

        rsDDM = FunzioniDBStampe.ApriTabella("DDM")

        ' AddNew starts a single new row; every assignment below fills it, and nothing is saved
        ' until Update.
        rsDDM.AddNew()

        ' Solo la data al momento! La eliminiamo per problemi di compatibilità
        rsDDM.Fields("[Data]").Value = VB6.Format(RigaMov.DataFormulario.Value, "dd/mm/yyyy")

        With Rifiuto
            ' Looks up the movement's waste by reference; when it does not exist, the three waste
            ' columns stay null.
            .Riferimento = RifiutoMovimento
            If .Esiste Then
                ' The lengths 200 and 185 match the NomeRifiuto and EuroDescrizioneRif column
                ' sizes declared in PreparaTabellaDB.
                rsDDM.Fields("[NomeRifiuto]").Value = .Descrizione.SafeSubString(0, 200)
                rsDDM.Fields("[CodiceEuropeo]").Value = .CodiceAsterisco
                rsDDM.Fields("[EuroDescrizioneRif]").Value = .EuroDescrizioneRif.SafeSubString(0, 185)
            End If
        End With

        ' Codice organizzatore
        ULSelezionata = ULOrganizzatore
        ' The organiser unit comes from StampaDDMForm, not from UnitàLocaleMovimento. Its company
        ' supplies the name and address, while phone, fax and email are taken from the unit
        ' itself.
        With Azienda
            .aa = ULSelezionata.Azienda
            If .Esiste Then
                rsDDM.Fields("[NomeOrganizzatore]").Value = .RagioneSociale
                ' And here combines a Boolean with the Integer ID, so the contact name is written
                ' when the list is non-empty and IDContattoO is any non-zero value; the
                ' destination and intermediary sections instead require an ID greater than zero.
                If ULOrganizzatore.PersoneDaContattare.Count > 0 And IDContattoO Then
                    rsDDM.Fields("[NomeContattoO]").Value = _
                        ULOrganizzatore.PersoneDaContattare.Find( _
                            Function(persona) persona.ID = IDContattoO).DisplayName
                End If
                ' Address pattern shared by every party: with Indirizzo "A", NumeroCivico "1", Cap
                ' "2", Comune "B" and Provincia "C" the result is "A, 1 2 B (C)". When every part
                ' is empty the separators remain, giving a comma, three spaces and "()".
                rsDDM.Fields("[SedeLegaleO]").Value = Trim(.Indirizzo) & ", " & Trim(.NumeroCivico) & " " & Trim(.Cap) & " " & Trim(.Comune) & " (" & Trim(.Provincia) & ")"
                rsDDM.Fields("[TelefonoO]").Value = Trim(ULSelezionata.Telefono)
                rsDDM.Fields("[FaxO]").Value = Trim(ULSelezionata.Fax)
                rsDDM.Fields("[EmailO]").Value = Trim(ULSelezionata.Email)
            End If
        End With

        ' Dati dell'unità locale produttore
        ULSelezionata = New UnitàLocale(UnitàLocaleMovimento(0))
        With Azienda
            .aa = ULSelezionata.Azienda
            If .Esiste Then
                rsDDM.Fields("[NomeProduttoreSede]").Value = .RagioneSociale
                rsDDM.Fields("[CodiceFiscaleSedeP]").Value = .CodiceFiscale
                ' The company's tax code and VAT number go into both the Sede and the plain
                ' producer columns.
                rsDDM.Fields("[PartitaIvaSedeP]").Value = .PartitaIVA
                rsDDM.Fields("[CodiceFiscaleP]").Value = .CodiceFiscale
                rsDDM.Fields("[PartitaIvaP]").Value = .PartitaIVA
                If ULSelezionata.PersoneDaContattare.Count > 0 And IDContattoP Then
                    rsDDM.Fields("[NomeContattoP]").Value = _
                        ULSelezionata.PersoneDaContattare.Find( _
                            Function(persona) persona.ID = IDContattoP).DisplayName
                End If
                ' SedeLegaleP uses the company address; LuogoP below applies the same pattern to
                ' the unit's own address.
                rsDDM.Fields("[SedeLegaleP]").Value = Trim(.Indirizzo) & ", " & Trim(.NumeroCivico) & " " & Trim(.Cap) & " " & Trim(.Comune) & " (" & Trim(.Provincia) & ")"
                rsDDM.Fields("[TelefonoSedeP]").Value = Trim(ULSelezionata.Telefono)
                rsDDM.Fields("[FaxSedeP]").Value = Trim(ULSelezionata.Fax)
                rsDDM.Fields("[EmailSedeP]").Value = Trim(ULSelezionata.Email)
            End If
        End With
        ' From here on the producer columns come from the unit, not the company: its settlement
        ' name, site address, contact details, and its country written as StatoSpedizione.
        rsDDM.Fields("[NomeProduttore]").Value = ULSelezionata.NomeInsediamento
        ' Questa parte serve ad inserire i dati relativi all'unità locale associata come produttore
        rsDDM.Fields("[LuogoP]").Value = Trim(ULSelezionata.Indirizzo) & ", " & Trim(ULSelezionata.NumeroCivico) & " " & Trim(ULSelezionata.Cap) & " " & Trim(ULSelezionata.Comune) & " (" & Trim(ULSelezionata.Provincia) & ")"
        rsDDM.Fields("[TelefonoP]").Value = Trim(ULSelezionata.Telefono)
        rsDDM.Fields("[FaxP]").Value = Trim(ULSelezionata.Fax)
        rsDDM.Fields("[EmailP]").Value = Trim(ULSelezionata.Email)
        rsDDM.Fields("[StatoSpedizione]").Value = Trim(ULSelezionata.Nazione)

        ' Dati delle autorizzazioni selezionate
        ' Inneschiamo una briciola di polimorfismo qui
        Select Case ULSelezionata.TipoAttività
            Case UnitàLocale.TipologiaAttività.AttivitàSmaltimento
                ' Usa l'ultima autorizzazione valida alla data della selezione
                AutorizSelezionata = Rifiuto.GetAutorizzazioneForRifiuto(ULSelezionata.AutorizzazioniSmaltimento, RigaMov.DataFormulario.Value)
            Case UnitàLocale.TipologiaAttività.AttivitàStoccaggio
                AutorizSelezionata = Rifiuto.GetAutorizzazioneForRifiuto(ULSelezionata.AutorizzazioniStoccaggio, RigaMov.DataFormulario.Value)
            Case UnitàLocale.TipologiaAttività.AttivitàTrattamento
                AutorizSelezionata = Rifiuto.GetAutorizzazioneForRifiuto(ULSelezionata.AutorizzazioniTrattamento, RigaMov.DataFormulario.Value)
        End Select

        ' Number and start date are written as a pair, and only when a number is present; the date
        ' becomes dd/mm/yyyy text in a 30-character column.
        If Not AutorizSelezionata.NumeroAutorizzazione Is Nothing Then
            rsDDM.Fields("[AutorizzazioneP]").Value = AutorizSelezionata.NumeroAutorizzazione
            rsDDM.Fields("[DataAutorizP]").Value = VB6.Format(AutorizSelezionata.InizioValidità, "dd/mm/yyyy")
        End If

        ''''''''''''''''''''''''''''''''''
        ' Dati del trasportatore
        ULSelezionata = New UnitàLocale
        ' Index 1 is the transporter. Riferimento loads it and Esiste gates the whole section, so
        ' a missing transporter leaves every T column null.
        ULSelezionata.Riferimento = UnitàLocaleMovimento(1)
        If ULSelezionata.Esiste Then
            With Azienda
                ' Only the name, tax code and VAT number depend on the company; SedeLegaleT and
                ' the contact details are built from the unit's own fields even when the company
                ' is missing.
                .aa = ULSelezionata.Azienda
                If .Esiste Then
                    rsDDM.Fields("[NomeTrasportatore]").Value = .RagioneSociale
                    rsDDM.Fields("[CodiceFiscaleT]").Value = .CodiceFiscale
                    rsDDM.Fields("[PartitaIvaT]").Value = .PartitaIVA
                End If
                rsDDM.Fields("[SedeLegaleT]").Value = Trim(ULSelezionata.Indirizzo) & ", " & Trim(ULSelezionata.NumeroCivico) & " " & Trim(ULSelezionata.Cap) & " " & Trim(ULSelezionata.Comune) & " (" & Trim(ULSelezionata.Provincia) & ")"
                rsDDM.Fields("[TelefonoT]").Value = Trim(ULSelezionata.Telefono)
                rsDDM.Fields("[FaxT]").Value = Trim(ULSelezionata.Fax)
                rsDDM.Fields("[EmailT]").Value = Trim(ULSelezionata.Email)
                rsDDM.Fields("[AlboAutoTrasportatori]").Value = ULSelezionata.AlboTrasporto
                ' Same Boolean-And-Integer test as for the organiser: any non-zero IDContattoT
                ' qualifies.
                If ULSelezionata.PersoneDaContattare.Count > 0 And IDContattoT Then
                    rsDDM.Fields("[NomeContattoT]").Value = _
                        ULSelezionata.PersoneDaContattare.Find( _
                            Function(persona) persona.ID = IDContattoT).DisplayName
                End If
            End With


            ' The unit's transport authorisations are only counted; the authorisation actually
            ' written is the one selected in RigaMov's cboAutTras combo. When the unit has no
            ' authorisations, AutorizzazioneT and DataAutorizT stay null whatever the combo shows.
            v = ULSelezionata.AutorizzazioniTrasporto

            ' Dati della autorizzazione selezionata
            If v.Count > 0 Then
                AutorizSelezionata = RigaMov.cboAutTras.SelectedItem
                If Not AutorizSelezionata.NumeroAutorizzazione Is Nothing Then
                    rsDDM.Fields("[AutorizzazioneT]").Value = AutorizSelezionata.NumeroAutorizzazione
                    rsDDM.Fields("[DataAutorizT]").Value = VB6.Format(AutorizSelezionata.InizioValidità, "dd/mm/yyyy")
                End If
            End If
        End If

        ''''''''''''''''''''''''''''''''
        ' Dati del Destinatario
        ULSelezionata = New UnitàLocale
        ' Index 2 is the destination; as with the transporter, a missing unit leaves every D and
        ' ULD column null.
        ULSelezionata.Riferimento = UnitàLocaleMovimento(2)

        If ULSelezionata.Esiste Then
            With Azienda
                ' Unlike the organiser and transporter sections, phone, fax and email in the D
                ' columns come from the company, while the ULD columns take them from the unit.
                .aa = ULSelezionata.Azienda
                If .Esiste Then
                    rsDDM.Fields("[NomeDestinatario]").Value = .RagioneSociale
                    rsDDM.Fields("[CodiceFiscaleD]").Value = .CodiceFiscale
                    rsDDM.Fields("[PartitaIvaD]").Value = .PartitaIVA
                    rsDDM.Fields("[LuogoD]").Value = Trim(.Indirizzo) & ", " & Trim(.NumeroCivico) & " " & Trim(.Cap) & " " & Trim(.Comune) & " (" & Trim(.Provincia) & ")"
                    rsDDM.Fields("[TelefonoD]").Value = Trim(.Telefono)
                    rsDDM.Fields("[FaxD]").Value = Trim(.Fax)
                    rsDDM.Fields("[EmailD]").Value = Trim(.Email)
                    ' Requires a positive IDContattoD, so a zero or negative ID writes no contact
                    ' name.
                    If ULSelezionata.PersoneDaContattare.Count > 0 And IDContattoD > 0 Then
                        rsDDM.Fields("[NomeContattoD]").Value = _
                            ULSelezionata.PersoneDaContattare.Find( _
                                Function(persona) persona.ID = IDContattoD).DisplayName
                    End If
                End If
                ' Written whenever the unit exists, even if its company lookup failed.
                rsDDM.Fields("[NomeDestinatarioUL]").Value = ULSelezionata.NomeInsediamento()
                rsDDM.Fields("[LuogoULD]").Value = Trim(ULSelezionata.Indirizzo) & ", " & Trim(ULSelezionata.NumeroCivico) & " " & Trim(ULSelezionata.Cap) & " " & Trim(ULSelezionata.Comune) & " (" & Trim(ULSelezionata.Provincia) & ")"
                rsDDM.Fields("[TelefonoULD]").Value = Trim(ULSelezionata.Telefono)
                rsDDM.Fields("[FaxULD]").Value = Trim(ULSelezionata.Fax)
                rsDDM.Fields("[EmailULD]").Value = Trim(ULSelezionata.Email)
                rsDDM.Fields("[StatoDestinazione]").Value = Trim(ULSelezionata.Nazione)

            End With
            ' The destination authorisation comes from cboAutDest. Unlike the transporter section,
            ' there is no count check on the unit's authorisation collections first.
            AutorizSelezionata = RigaMov.cboAutDest.SelectedItem
            If Not AutorizSelezionata.NumeroAutorizzazione Is Nothing Then
                rsDDM.Fields("[AutorizzazioneD]").Value = AutorizSelezionata.NumeroAutorizzazione
                rsDDM.Fields("[DataAutorizD]").Value = VB6.Format(AutorizSelezionata.InizioValidità, "dd/mm/yyyy")
            End If
        End If

        ''''''''''''''''''''''''''''''''
        ' Dati dell'Intermediario
        ULSelezionata = New UnitàLocale
        ULSelezionata.Riferimento = UnitàLocaleMovimento(3)

        If ULSelezionata.Esiste Then
            With Azienda
                .aa = ULSelezionata.Azienda
                If .Esiste Then
                    rsDDM.Fields("[NomeIntermediario]").Value = .RagioneSociale
                    rsDDM.Fields("[CodiceFiscaleI]").Value = .CodiceFiscale
                    rsDDM.Fields("[PartitaIvaI]").Value = .PartitaIVA
                    rsDDM.Fields("[SedeLegaleI]").Value = Trim(.Indirizzo) & ", " & Trim(.NumeroCivico) & " " & Trim(.Cap) & " " & Trim(.Comune) & " (" & Trim(.Provincia) & ")"
                    rsDDM.Fields("[TelefonoI]").Value = Trim(.Telefono)
                    rsDDM.Fields("[FaxI]").Value = Trim(.Fax)
                    rsDDM.Fields("[EmailI]").Value = Trim(.Email)
                    If ULSelezionata.PersoneDaContattare.Count > 0 And IDContattoI > 0 Then
                        rsDDM.Fields("[NomeContattoI]").Value = _
                            ULSelezionata.PersoneDaContattare.Find( _
                                Function(persona) persona.ID = IDContattoI).DisplayName
                    End If
                End If
            End With
        End If

        ''''''''''''''''''''''''''''''''''''
        ' Calcola il flag di recupero o smaltimento
        If RigaMov.CodiceRecupero.Text <> "" Then
            ' Recovery is evaluated first and disposal second, so when both codes are filled
            ' disposal wins. Recovery "ABCD" with disposal "EFGH" leaves Tipologia "EFG",
            ' FlagRecupero " " and FlagSmaltimento "X". With both codes empty, Tipologia and the
            ' two flags remain null.
            rsDDM.Fields("[Tipologia]").Value = RigaMov.CodiceRecupero.Text.SafeSubString(0, 3)
            rsDDM.Fields("FlagRecupero").Value = "X"
            rsDDM.Fields("FlagSmaltimento").Value = " "
        End If
        If RigaMov.CodiceSmaltimento.Text <> "" Then
            rsDDM.Fields("[Tipologia]").Value = RigaMov.CodiceSmaltimento.Text.SafeSubString(0, 3)
            rsDDM.Fields("FlagRecupero").Value = " "
            rsDDM.Fields("FlagSmaltimento").Value = "X"
        End If

        ''''''''''''''''''''''''''''''''
        If RigaMov.NumeroColli.Text <> "0" Then rsDDM.Fields("[NumContenitori]").Value = RigaMov.NumeroColli.Text

        ' Stringhe. Copia il testo se presente.
        rsDDM.Fields("[Targa]").Value = FunzioniDatabase.ScriviStringa(RigaMov.TargaAutomezzo.Text)
        rsDDM.Fields("[TargaRimorchio]").Value = FunzioniDatabase.ScriviStringa(RigaMov.TargaRimorchio.Text)
        rsDDM.Fields("[NomeAutista]").Value = FunzioniDatabase.ScriviStringa(RigaMov.Autista.Text)
        rsDDM.Fields("[Percorso]").Value = FunzioniDatabase.ScriviStringa(RigaMov.Percorso.Text)
        rsDDM.Fields("[Annotazioni]").Value = FunzioniDatabase.ScriviStringa(RigaMov.NoteFormulario.Text)
        rsDDM.Fields("[StatFis]").Value = FunzioniDatabase.ScriviStringa(RigaMov.StatoFisico.Text)


        ' Ottiene i dati per rifiuto.
        ' Poiché il verificato di peso coincide con la quantità destino
        ' utilizziamo quella. Il verificato di peso che serve a noi sembrerebbe
        ' essere invece il QTD_VER, verificato da rifiuto.
        Rifiuto = New Rifiuto(CType(RigaMov.Rifiuto.SelectedItem, KeyValuePair(Of Integer, String)).Key)
        Dim dblVerificatoDestino As Decimal
        ' Decimal.TryParse uses the current culture. On failure the value is set to Nothing, which
        ' for a Decimal is zero, so unparsable text prints as "0.0000" and marks VerificaPeso with
        ' "X".
        If Not Decimal.TryParse(RigaMov.PesoVerificaDestino.Text, dblVerificatoDestino) Then
            dblVerificatoDestino = Nothing
        End If
        Dim dblQuantitàSelezionata As Decimal
        ' Only the first element of the Quantità control array is read. A parsed value is passed
        ' through GetQuantitaAsKg of the combo-selected waste, and unparsable text becomes zero.
        If Decimal.TryParse(RigaMov.Quantità.Item(0).Text, dblQuantitàSelezionata) Then
            dblQuantitàSelezionata = Rifiuto.GetQuantitaAsKg(dblQuantitàSelezionata)
        Else
            dblQuantitàSelezionata = Nothing
        End If

        ''''''''''''''''''''''''''''''''''''''''''
        rsDDM.Fields("[Peso]").Value = FunzioniDatabase.ScriviStringa(dblVerificatoDestino.ToString("0.0000"))
        rsDDM.Fields("[Quantita]").Value = FunzioniDatabase.ScriviStringa(dblQuantitàSelezionata.ToString("0.0000"))
        rsDDM.Fields("[CaratteristichePericolo]").Value = FunzioniDatabase.ScriviStringa(RigaMov.ClassePericolo.Text)
        ' Takes the trimmed first three characters of the disposal code, or of the recovery code
        ' when the disposal code is empty, as for Tipologia. With only the recovery code
        ' "AB12" filled and the disposal code empty, the result is "AB1".
        rsDDM.Fields("[CodiceOperazione]").Value = FunzioniDatabase.ScriviStringa(Trim(Left(If(RigaMov.CodiceSmaltimento.Text <> "", RigaMov.CodiceSmaltimento.Text, RigaMov.CodiceRecupero.Text), 3)))
        ' The weight parsed above with the current culture is used, the same value Peso shows.
        ' "X" therefore marks a missing, zero or negative
        ' verified weight, and a blank marks a positive one.
        If dblVerificatoDestino > 0 Then
            rsDDM.Fields("[VerificaPeso]").Value = " "
        Else
            rsDDM.Fields("[VerificaPeso]").Value = "X"
        End If
        ' The serial and form numbers are copied last; their columns hold 15 and 20 characters.
        rsDDM.Fields("[NumeroSerieSpedizione]").Value = FunzioniDatabase.ScriviStringa(RigaMov.txtNumSerieSpedizione.Text)
        rsDDM.Fields("[NumeroFormulario]").Value = FunzioniDatabase.ScriviStringa(RigaMov.NumeroFormulario.Text)

        ' Aggiorna!
        rsDDM.Update()
        rsDDM.Close()
        rsDDM = Nothing

        ' Commit della tabella!
        DAODBEngine_definst.CommitTrans()
        Catch
            If rsDDM IsNot Nothing Then rsDDM.Close()
            DAODBEngine_definst.Rollback()
            Cursor.Current = Cursors.Default
            Throw
        End Try

        ' Reached only on success; the error path resets the cursor itself before rethrowing.
        Cursor.Current = Cursors.Default

    End Sub


    ''' <summary>
    ''' Entry point: asks the user for the organiser unit and contacts, fills DDM from those choices
    ''' and the movement, then sends StampaDDM.rpt to MenuPrincipale. Nothing is written when the
    ''' dialog is cancelled, and an exception from PopulateReportTable propagates before
    ''' InvokePrint, so no report is requested for a failed row.
    ''' </summary>
    Friend Sub Print()

        Dim PercorsoReport As String

        ' In primo luogo, chiede alla persona che stampa che unità locale
        ' vuole mandare in stampa, nonché la revisione a cui fare riferimento!
        Dim Form As New StampaDDMForm
        ' Set before ShowDialog, so the form already has the movement while it is shown modally.
        Form.RigaMovimento = RigaMov
        Form.ShowDialog()

        ' Closing a modal form with its close box also yields Cancel; any other result, not just
        ' OK, continues to the printing steps.
        If Form.DialogResult = DialogResult.Cancel Then
            Exit Sub
        End If

        ' Popola la tabella con i valori per la stampa
        PopulateReportTable(Form.ULOrganizzatore, Form.IDContattoO, Form.IDContattoP, _
                            Form.IDContattoT, Form.IDContattoD, Form.IDContattoI)

        'invia il report
        PercorsoReport = String.Empty
        ' PercorsoReport is passed empty. The report file name and FunzioniDBStampe.NomeDatabase,
        ' from the same module whose ApriTabella opened DDM, tell InvokePrint what to render.
        MenuPrincipale.GetInstance.InvokePrint("StampaDDM.rpt", PercorsoReport, FunzioniDBStampe.NomeDatabase)

    End Sub

End Class
