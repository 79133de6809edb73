' Lets the user pick a day and, optionally, a local unit, then prints or previews the
' ModuloServizio report for movements of type 3 on that day. The unit chosen through the search
' dialog is kept in CodUnitàLocale, and the reset button clears it. PreparaReport reads
' CodUnitàLocale, runs a DAO query only to check that matching movements exist, and then sets up
' the shared report object MenuPrincipale.Modulo with a selection formula built from the same
' conditions.
Option Strict Off
Option Explicit On



Imports VB = Microsoft.VisualBasic
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Friend Class StampaModuloServizio
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Zero means no unit filter, so the query and the report formula cover every holder.
    ''' </summary>
    Public CodUnitàLocale As Short

    Private Sub StampaModuloServizio_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        System.Windows.Forms.Cursor.Current = Windows.Forms.Cursors.WaitCursor

        ' Imposta dimensioni della form 
        Sistema.PosizionaFinestra(Me, 0, 0, clsSistema.PosizioneForm.Centro)

        DataSelezione.Value = Today

        ' In demo mode only the preview button stays usable.
        Stampa.Enabled = Not VersioneDemo

        System.Windows.Forms.Cursor.Current = Windows.Forms.Cursors.Default
    End Sub


    Private Sub CercaUnitàLocale_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CercaUnitàLocale.Click
        Dim UnitàLoc As New UnitàLocale
        RicercaUnitàLocali.Nuova = False
        RicercaUnitàLocali.ShowDialog()
        ' The search dialog hands back its choice through Sistema.ScambioDati. An empty value
        ' means nothing was chosen, so the previous selection stays.
        If Sistema.ScambioDati = "" Then Exit Sub
        UnitàLoc.Riferimento = Sistema.ScambioDati
        If UnitàLoc.Esiste() = True Then
            Me.UnitàLocale.Text = UnitàLoc.NomeInsediamento
            CodUnitàLocale = UnitàLoc.Riferimento
            ' Str gives a leading space to positive numbers and Trim removes it, so code 12 is
            ' stored as "12".
            g_FiltroMag = Trim(Str(CodUnitàLocale))
        End If
        UnitàLoc = Nothing
    End Sub

    Private Sub AzzeraUnitàLocale_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles AzzeraUnitàLocale.Click
        Me.UnitàLocale.Text = ""
        CodUnitàLocale = 0
    End Sub

    Private Sub Stampa_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Stampa.Click
        Me.PreparaReport(True)
    End Sub
    Private Sub Anteprima_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Anteprima.Click
        Me.PreparaReport(False)
    End Sub
    Private Sub Chiudi_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Chiudi.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' True sends the report straight to the printer and False shows a preview. The value is passed
    ''' on unchanged to CostruisciReport.
    ''' </summary>
    Private Sub PreparaReport(ByRef Stampante As Boolean)
        System.Windows.Forms.Cursor.Current = Windows.Forms.Cursors.WaitCursor
        Dim rs As DAO.Recordset = Nothing
        Try
            ' Prima le singole condizioni che costituiscono la Sql, e poi la formula per report
            Dim StringaSQL As String = ""
            StringaSQL += "SELECT * FROM TESTATA_MOVIMENTI "
            ' The movement type, date and holder conditions here are repeated in the report
            ' formula below, so a change to one must be made to the other as well.
            StringaSQL += "WHERE TIPO_MOVIMENTO = " & 3 & " "
            StringaSQL += "AND DATA_MOVIMENTO = " & FunzioniDatabase.DataSQL(DataSelezione.Value) & " "
            If CodUnitàLocale > 0 Then
                StringaSQL += "AND DETENTORE = " & CodUnitàLocale
            End If

            rs = FunzioniDatabase.EseguiQuery(StringaSQL, DAO.RecordsetTypeEnum.dbOpenSnapshot)
            If rs.EOF = True Then
                If CodUnitàLocale > 0 Then
                    MsgBox("Non ci sono movimenti per questa Unità Locale nel giorno selezionato.", MsgBoxStyle.Information)
                Else
                    MsgBox("Non ci sono movimenti nel giorno selezionato.", MsgBoxStyle.Information)
                End If
            Else

                ' Formula per il Report
                Dim StringaWhere As String = ""
                StringaWhere += "{TESTATA_MOVIMENTI.TIPO_MOVIMENTO} = " & 3 & " "
                ' The date goes into the formula as DD/MM/YYYY text converted by cdate, while the
                ' SQL query uses DataSQL's format.
                StringaWhere += "AND {TESTATA_MOVIMENTI.DATA_MOVIMENTO} = cdate('" & VB6.Format(DataSelezione.Value, "DD/MM/YYYY") & "') "
                If CodUnitàLocale > 0 Then
                    StringaWhere += "AND {TESTATA_MOVIMENTI.DETENTORE} = " & CodUnitàLocale
                End If

                ' Pulizia delle variabili istanziate
                MenuPrincipale.Modulo.Reset()
                ' Modulo is shared through MenuPrincipale, so the Reset above clears settings left
                ' by earlier reports before the printer and parameters are set.
                ImpostaStampante(g_StampanteP, MenuPrincipale.Modulo)
                MenuPrincipale.Modulo.CopiesToPrinter = 1

                ' Passaggio dei parametri al Report
                MenuPrincipale.Modulo.set_DataFiles(0, FunzioniDatabase.NomeDatabase)
                MenuPrincipale.Modulo.SelectionFormula = StringaWhere
                MenuPrincipale.Modulo.ReportFileName = FunzioniReports.DirectoryReports & "\ModuloServizio.rpt"

                ' Costruzione del Report
                FunzioniReports.CostruisciReport(MenuPrincipale.Modulo, Stampante)
            End If
        Catch ex As Exception
            ' Inside Catch, Err reflects the caught exception, so its number and description are
            ' shown.
            MsgBox(Err.Number & " " & Err.Description)
        Finally
            System.Windows.Forms.Cursor.Current = Windows.Forms.Cursors.Default
            ' rs is still Nothing if EseguiQuery failed, which is why it is checked before being
            ' closed.
            If rs IsNot Nothing Then rs.Close()
        End Try
    End Sub
End Class
