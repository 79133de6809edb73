''' <summary>
''' Configures the CRP report control for AnagraficheAttive.rpt, with the printer from g_StampanteF,
''' one copy and the application database as data file, then hands it to CostruisciReport without
''' the Stampante flag.
''' </summary>
Public Class StampaAnagrafiche

    Private Function PreparaTabellaDB() As Boolean


    End Function

    Private Sub cmdStampa_Click( _
        ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdStampa.Click

        'Imposta proprietà del report da stampare.
        CRP.Reset()
        ' Setta la stampante
        Libreria.ImpostaStampante(g_StampanteF, CRP)
        CRP.CopiesToPrinter = 1
        CRP.DataFiles(0) = VariabiliCostanti.FunzioniDatabase.NomeDatabase

        CRP.ReportFileName = VariabiliCostanti.FunzioniReports.DirectoryReports & _
                            "\AnagraficheAttive.rpt"

        VariabiliCostanti.FunzioniReports.CostruisciReport(CRP, False)

    End Sub


End Class
