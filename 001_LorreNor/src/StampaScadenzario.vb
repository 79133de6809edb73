' Prints the Scadenzario report for the date range on the form, optionally only rows with no
' payment date whose due date is before today. Load presets the range to the current month, and
' the print button builds the selection formula. PreparaReport then configures the shared
' MenuPrincipale.Modulo object and builds the report.
Imports System.Windows.Forms

Public Class StampaScadenzario

  Private Sub PreparaReport(ByVal filter As String)
    Dim ssql As String

    Cursor.Current = Cursors.WaitCursor

    ssql = VariabiliCostanti.FunzioniReports.DirectoryReports & "\Scadenzario.rpt"
    MenuPrincipale.Modulo.Reset()
    Libreria.ImpostaStampante(Libreria.g_StampanteP, MenuPrincipale.Modulo)
    MenuPrincipale.Modulo.CopiesToPrinter = 1
    MenuPrincipale.Modulo.DataFiles(0) = VariabiliCostanti.FunzioniDatabase.NomeDatabase
    MenuPrincipale.Modulo.SelectionFormula = filter
    MenuPrincipale.Modulo.ReportFileName = ssql

    ' These formulas only carry the dates as dd/MM/yyyy text, while the selection formula built in
    ' Stampa_Click filters the rows.
    MenuPrincipale.Modulo.Formulas(0) = "StartDate = """ & dtpStartDate.Value.ToString("dd/MM/yyyy") & """"
    MenuPrincipale.Modulo.Formulas(1) = "EndDate = """ & dtpEndDate.Value.ToString("dd/MM/yyyy") & """"

    If chkMostraSoloInsoluti.Checked Then
      MenuPrincipale.Modulo.Formulas(2) = "TitleComment = ""(Insoluti)"""
    End If

    VariabiliCostanti.FunzioniReports.CostruisciReport(MenuPrincipale.Modulo, False)
    Cursor.Current = Cursors.Default
  End Sub

  Private Sub Stampa_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdStampa.Click
    Dim scriteria As String

    ' InvariantCulture keeps "/" literal, doubled braces escape String.Format, and .Date drops the
    ' time so both ends are inclusive.
    scriteria = String.Format(System.Globalization.CultureInfo.InvariantCulture, "{{qScadenzario.Data}} >= #{0:yyyy/MM/dd}# AND {{qScadenzario.Data}} <= #{1:yyyy/MM/dd}#", dtpStartDate.Value.Date, dtpEndDate.Value.Date)

    If chkMostraSoloInsoluti.Checked Then
      scriteria &= " AND isnull({qScadenzario.DataPagamento}) AND {qScadenzario.DataScadenza}<CurrentDate()"
    End If

    PreparaReport(scriteria)
  End Sub

  Private Sub StampaScadenzario_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
    Dim iMonth, iYear As Integer

    iYear = Date.Now.Year
    iMonth = Date.Now.Month

    dtpStartDate.Value = New Date(iYear, iMonth, 1)
    ' DaysInMonth gives the month's last day, for example 28 or 29 for February.
    dtpEndDate.Value = New Date(iYear, iMonth, Date.DaysInMonth(iYear, iMonth))
  End Sub
End Class
