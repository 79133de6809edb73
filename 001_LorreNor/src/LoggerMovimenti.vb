''' <summary>
''' Writes a per-run text log of unload and load quantities, in a file whose name starts with the
''' process start time to the second. LogDatiScarico opens a block with a separator and the unload's
''' register, date, movement, total quantity and waste code. Each LogDatiCarico line is tab-indented
''' and ends without a newline, so a LogOperazioneScarico call must follow to add the residual
''' amounts and finish that line.
''' </summary>
Friend Class LoggerMovimenti

    Friend Shared fileName As String

    Shared Sub New()
        Dim tempFileName As String = DateTime.Now.ToString("yyyyMMddHHmmss")
        fileName = tempFileName & "CaricoScarico.log"
        fileName = IO.Path.Combine(Environment.GetEnvironmentVariable("temp"), fileName)
        If (IO.File.Exists(fileName)) Then
            IO.File.Delete(fileName)
        End If
    End Sub

    Public Shared Sub LogDatiScarico(ByRef datiScarico As EsistenzaMagazzino)
        IO.File.AppendAllText(fileName, "-----------------------------------------------------------------" & Environment.NewLine)
        IO.File.AppendAllText(fileName, String.Format("Scarico: {0} del {1} (mov: {2}) qta tot: {3} - CER {4} ", New Object() {datiScarico.NumeroRegistro, datiScarico.DataMovimento.ToShortDateString, datiScarico.NumeroMovimento, datiScarico.Scarico.ToString(), New Rifiuto(datiScarico.Rifiuto).Codice}) & Environment.NewLine)
    End Sub

    Public Shared Sub LogDatiCarico(ByRef datiCarico As EsistenzaMagazzino)
        ' No newline here; the following LogOperazioneScarico completes the line.
        IO.File.AppendAllText(fileName, vbTab & String.Format("Carico: {0} (mov: {1}) qta: {2}", datiCarico.NumeroRegistro, datiCarico.NumeroMovimento, datiCarico.Carico))
    End Sub

    Public Shared Sub LogOperazioneScarico(ByRef datiCarico As EsistenzaMagazzino, ByRef datiScarico As EsistenzaMagazzino)
        IO.File.AppendAllText(fileName, vbTab & String.Format(" -> Scarico residuo: {0} Carico residuo: {1}", datiScarico.Scarico, datiCarico.Carico) & Environment.NewLine)
    End Sub
    ''' <summary>
    ''' Takes carico first but prints scarico first, matching the order of the overload above.
    ''' </summary>
    Public Shared Sub LogOperazioneScarico(ByVal carico As Decimal, ByVal scarico As Decimal)
        IO.File.AppendAllText(fileName, vbTab & String.Format(" -> Scarico residuo: {0} Carico residuo: {1}", scarico, carico) & Environment.NewLine)
    End Sub
End Class
