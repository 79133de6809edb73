' Lets the user pick a day and preview or print the daily sheet report for it. Both buttons go
' through PreparaReport, which first queries AGENDA for that day and only sets up the shared
' report engine on MenuPrincipale.Modulo when at least one row exists. The day is formatted the
' same way in the SQL text and in the report selection formula, so both filter the same day.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6
Friend Class StampaFoglioGiornaliero
    Inherits System.Windows.Forms.Form

    Dim ListaRifiuti As New Collection
    Dim CodUnitàLocale(3) As Short

    Private Sub Anteprima_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Anteprima.Click

        PreparaReport(False)

    End Sub

    Private Sub Chiudi_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Chiudi.Click

        Me.Close()

    End Sub

    Private Sub StampaFoglioGiornaliero_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

        Dim Rif As New Rifiuto

        Cursor.Current = Cursors.WaitCursor

        Sistema.PosizionaFinestra(Me, 0, 0, clsSistema.PosizioneForm.Centro)

        DataSelezione.Value = Today

        ' Demo versions can only preview; the print button stays disabled.
        Stampa.Enabled = Not (VersioneDemo)

        Cursor.Current = Cursors.Default

    End Sub

    ''' <summary>
    ''' The flag is passed straight to CostruisciReport; Stampa_Click passes True and
    ''' Anteprima_Click passes False.
    ''' </summary>
    Private Sub PreparaReport(ByRef Stampante As Boolean)

        Cursor.Current = Cursors.WaitCursor

        Dim Rs As DAO.Recordset

        ' The recordset only serves as an existence check; its rows are never read.
        Rs = FunzioniDatabase.EseguiQuery("SELECT * FROM AGENDA WHERE DATA = '" & VB6.Format(DataSelezione.Value, "YYYY/MM/DD") & "'", DAO.RecordsetTypeEnum.dbOpenSnapshot)

        If Rs.EOF Then

            MsgBox("Non ci sono attività programmate per il giorno selezionato.", MsgBoxStyle.Information)

        Else

            Dim Formula As String

            Formula = ""
            Formula = Formula & "{AGENDA.Data} = '" & VB6.Format(DataSelezione.Value, "YYYY/MM/DD") & "'"

            ' Reset clears settings left on the shared engine by earlier reports before this
            ' report's printer, data file, formula and file name are applied.
            MenuPrincipale.Modulo.Reset()
            Libreria.ImpostaStampante(g_StampanteP, MenuPrincipale.Modulo)

            MenuPrincipale.Modulo.CopiesToPrinter = 1
            MenuPrincipale.Modulo.set_DataFiles(0, CStr(FunzioniDatabase.NomeDatabase))
            MenuPrincipale.Modulo.SelectionFormula = Formula
            MenuPrincipale.Modulo.ReportFileName = FunzioniReports.DirectoryReports & "\FoglioGiornaliero.rpt"

            FunzioniReports.CostruisciReport(MenuPrincipale.Modulo, Stampante)

        End If

        Cursor.Current = Cursors.Default

        ' Runs in both branches, so the recordset is closed whether or not the report was built.
        Rs.Close()

    End Sub

    Private Sub Stampa_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Stampa.Click

        PreparaReport(True)

    End Sub

End Class
