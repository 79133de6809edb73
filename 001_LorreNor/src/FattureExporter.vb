' Exports invoice detail rows to a CSV file that the user picks. Export asks for a destination
' with a save dialog preset to AmbienteFatturazione.csv in My Documents. Only after a confirmed,
' non-empty choice does it call LoadData to query the database, then hand the resulting table to
' FileExporter.ToCSV. LoadData returns one row per Fatture_D detail line, joined to its Fatture_T
' header, to the issuing and client companies and, where one exists, to the RIFIUTI entry.
Imports System.IO
Public Class FattureExporter

    ''' <summary>
    ''' filter is put into the SQL text as it stands, so it must be a whole clause such as a WHERE
    ''' condition, or empty to get every invoice line.
    ''' </summary>
    Public Sub Export(exportList As DataTable, filter As String)
        Dim dataForCSV As DataTable
        Dim expFile As New FileExporter
        Dim save As New SaveFileDialog

        save.DefaultExt = "CSV"
        save.FileName = "AmbienteFatturazione.csv"
        save.Filter = "File CSV (*.csv)|*.csv"
        save.Title = "File di destinazione"
        save.CheckPathExists = True
        save.InitialDirectory = My.Computer.FileSystem.SpecialDirectories.MyDocuments

        ' Cancelling the dialog only shows a notice: the database is not queried and no file is
        ' written. The Boolean from ToCSV is not checked here, because ToCSV shows its own error
        ' messages.
        If (save.ShowDialog() = DialogResult.OK AndAlso Not String.IsNullOrEmpty(save.FileName)) Then
            dataForCSV = LoadData(exportList, filter)
            expFile.ToCSV(dataForCSV, save.FileName)
        Else
            MessageBox.Show("Esportazione annullata", "Export fatture", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If

    End Sub

    Private Function LoadData(exportList As DataTable, filter As String) As DataTable
        Dim Select_Satement As String
        Dim data As DataTable
        Dim result As DataTable

        ' The LEFT JOIN keeps detail lines that have no RIFIUTI match. For those lines
        ' RIFIUTI.CODICE is null and DESCRIZIONE falls back to Fatture_D.Servizio through
        ' IIf(IsNull(...)). Two aliases of UNITA_LOCALI and AZIENDE keep the issuer
        ' (IDUnitaLocale) apart from the client (IDUnitaLocaleCliente).
        Select_Satement = "SELECT Fatture_T.RowID, Fatture_T.Numero, Fatture_T.Anno, Fatture_T.Data, " & _
        " AZIENDE.RAGIONE_SOCIALE AS Azienda, AZIENDE.CODICE_FISCALE AS CF1, AZIENDE.PARTITA_IVA AS PIVA1, " & _
        " AZIENDE_1.RAGIONE_SOCIALE AS Cliente, AZIENDE_1.CODICE_FISCALE AS CF2, AZIENDE_1.PARTITA_IVA AS PIVA2, " & _
        " Fatture_T.Imponibile, Fatture_T.AliquotaIVA, Fatture_T.Totale, Fatture_T.Sconto, " & _
        " UNITA_LOCALI_1.CodiceEsenzioneIVA AS CodiceEsenzioneIVA_T, Fatture_D.RowID AS DetailRowID, RIFIUTI.CODICE, " & _
        "IIf(IsNull([RIFIUTI].[DESCRIZIONE]), " & _
        " [Fatture_D].[Servizio],[RIFIUTI].[DESCRIZIONE]) AS DESCRIZIONE, Fatture_D.NumeroFormulario, Fatture_D.DataFormulario, " & _
        " Fatture_D.QuantitaDestino, Fatture_D.CostoKg, Fatture_D.RicavoKg, Fatture_D.UM_Fatturazione, Fatture_D.CostoForfait, " & _
        " Fatture_D.RicavoForfait, Fatture_D.Sconto, Fatture_D.CodiceEsenzioneIVA " & _
        " FROM (Fatture_D INNER JOIN ((Fatture_T INNER JOIN (UNITA_LOCALI INNER JOIN AZIENDE ON UNITA_LOCALI.AZIENDA = AZIENDE.AZIENDA) " & _
        " ON Fatture_T.IDUnitaLocale = UNITA_LOCALI.RIFERIMENTO) INNER JOIN (UNITA_LOCALI AS UNITA_LOCALI_1 INNER JOIN AZIENDE AS AZIENDE_1 " & _
        " ON UNITA_LOCALI_1.AZIENDA = AZIENDE_1.AZIENDA) ON Fatture_T.IDUnitaLocaleCliente = UNITA_LOCALI_1.RIFERIMENTO) " & _
        " ON Fatture_D.FatturaRowID = Fatture_T.RowID) LEFT JOIN RIFIUTI ON Fatture_D.Rifiuto = RIFIUTI.RIFERIMENTO {0} " & _
        " ORDER BY Fatture_T.Numero DESC"

        ' {0} sits between the joins and ORDER BY, so a filter of " WHERE Fatture_T.Numero > 100"
        ' gives "... WHERE Fatture_T.Numero > 100 ORDER BY Fatture_T.Numero DESC".
        Select_Satement = String.Format(Select_Satement, filter)

        data = VariabiliCostanti.FunzioniDatabase.ExecuteDataTable(Select_Satement)
        result = data

        Return result

    End Function

End Class
