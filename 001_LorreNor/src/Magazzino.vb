Option Strict Off
Option Explicit On

''' <summary>
''' One sorting/recovery warehouse movement of the competence year: a header (MAGAZZINO_T: date,
''' site, treated waste) and its lines (MAGAZZINO_D: material and quantity in Kg; the material's
''' type says whether the quantity is recovered or non-sortable). An empty Sistema.ScambioDati at
''' load means a new movement, otherwise it holds the ID_Magazzino to edit.
''' With UseGestioneSeparata the movement is an internal (End of Waste) treatment: its quantities
''' are added to the EoW stock and the treatment movement is marked as sorted in tRegMovInt.
''' </summary>
Friend Class Magazzino
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Set by the treatment movement that opens the form: site and waste come from it and cannot
    ''' be changed, and the new movement is linked to IDMovimentoTrattamento.
    ''' </summary>
    Public PreloadMode As Boolean
    Public UseGestioneSeparata As Boolean
    Public IDMovimentoTrattamento As Integer
    Public CodUnitàLocale As Integer
    Public CodiceRifiuto As Short
    ''' <summary>
    ''' Quantity in Kg of the treated waste; the lines are checked against it when it is not 0.
    ''' </summary>
    Public Giacenza As Decimal

    Private SavIdMagazzino As Integer
    ' Links of the header to the treatment movement (MAGAZZINO_T.ID_Movimento and
    ' ID_MovimentoPadre); Null for a movement entered by hand.
    Private IdMovimento As Object = System.DBNull.Value
    Private IdMovimentoPadre As Object = System.DBNull.Value
    ' Values behind the items of the Rifiuto and Materiale lists, in the same order.
    Private IdRifiuti As New List(Of Integer)
    Private IdMateriali As New List(Of Integer)
    Private TipiMateriali As New List(Of String)

    Private Sub Magazzino_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Dim Rs As DAO.Recordset

        Cursor.Current = Cursors.WaitCursor
        Sistema.PosizionaFinestra(Me, 0, 0, clsSistema.PosizioneForm.Centro)

        For Each R As Rifiuto In FunzioniArchivi.ListaRifiuti().Values
            IdRifiuti.Add(R.Riferimento)
            Rifiuto.Items.Add(R.CodiceAsterisco & " - " & R.Descrizione)
        Next

        Rs = FunzioniArchivi.ListaMateriali()
        Do While Not Rs.EOF
            IdMateriali.Add(INullo(Rs.Fields("Id_Materiale")))
            TipiMateriali.Add(TNullo(Rs.Fields("Tipo_Materiale")))
            Materiale.Items.Add(Trim(TNullo(Rs.Fields("Cod_Materiale"))) & " - " & Trim(TNullo(Rs.Fields("Des_Materiale"))))
            Rs.MoveNext()
        Loop
        Rs.Close()

        If Sistema.ScambioDati = "" Then
            SavIdMagazzino = -1
            NumeroMovimento.Text = "(nuovo)"
            DataMovimento.Value = Today
            If PreloadMode Then
                IdMovimento = IDMovimentoTrattamento
                IdMovimentoPadre = IDMovimentoTrattamento
            End If
            If CodUnitàLocale <> 0 Then MostraUnitàLocale()
            If CodiceRifiuto <> 0 Then Rifiuto.SelectedIndex = IdRifiuti.IndexOf(CInt(CodiceRifiuto))
        Else
            SavIdMagazzino = CInt(Sistema.ScambioDati)
            LeggiMagazzino()
        End If

        ' A movement made from a treatment keeps that treatment's site and waste.
        If PreloadMode Or Not IsDBNull(IdMovimentoPadre) Or Not IsDBNull(IdMovimento) Then
            CercaUnitàLocale.Enabled = False
            Rifiuto.Enabled = False
        End If

        If Giacenza <> 0 Then
            lblGiacenza.Text = "Quantità trattata: " & CStr(Giacenza) & " Kg"
        End If
        If UseGestioneSeparata Then
            Me.Text = "Movimento di Cernita - Trattamento Interno"
        End If

        Cursor.Current = Cursors.Default
    End Sub

    Private Sub MostraUnitàLocale()
        Dim UL As New UnitàLocale
        UL.Riferimento = CodUnitàLocale
        If UL.Esiste Then
            UnitàLocale.Text = UL.NomeInsediamento
        End If
        UL = Nothing
    End Sub

    Private Sub LeggiMagazzino()
        Dim Rs As DAO.Recordset

        ' Both reads look in the current competence year only.
        Rs = FunzioniArchivi.LeggiMagazzino(CShort(SavIdMagazzino))
        If Not Rs.EOF Then
            NumeroMovimento.Text = CStr(SavIdMagazzino)
            If Not IsDBNull(Rs.Fields("DATA_MOVIMENTO").Value) Then
                DataMovimento.Value = CDate(Rs.Fields("DATA_MOVIMENTO").Value)
            End If
            CodUnitàLocale = INullo(Rs.Fields("ID_Unita_Locale"))
            UnitàLocale.Text = TNullo(Rs.Fields("NOME_INSEDIAMENTO"))
            CodiceRifiuto = CShort(INullo(Rs.Fields("Id_Rifiuto")))
            Rifiuto.SelectedIndex = IdRifiuti.IndexOf(CInt(CodiceRifiuto))
            IdMovimento = Rs.Fields("ID_Movimento").Value
            IdMovimentoPadre = Rs.Fields("ID_MovimentoPadre").Value
            ' The stored movement decides whether it belongs to the separate (EoW) management.
            UseGestioneSeparata = Not IsDBNull(Rs.Fields("IsMovimentoInterno").Value) AndAlso CBool(Rs.Fields("IsMovimentoInterno").Value)
        End If
        Rs.Close()

        Rs = FunzioniArchivi.LeggiRigheMagazzino(CShort(SavIdMagazzino))
        Do While Not Rs.EOF
            AggiungiRiga(INullo(Rs.Fields("Id_Materiale")), Trim(TNullo(Rs.Fields("Cod_Materiale"))) & " - " & Trim(TNullo(Rs.Fields("Des_Materiale"))), TNullo(Rs.Fields("Tipo_Materiale")), DNullo(Rs.Fields("Qta")))
            Rs.MoveNext()
        Loop
        Rs.Close()
    End Sub

    ''' <summary>
    ''' One list row per line: the material in the row text, its id in Tag, the type and the
    ''' quantity in the sub-items.
    ''' </summary>
    Private Sub AggiungiRiga(ByVal IdMateriale As Integer, ByVal Descrizione As String, ByVal Tipo As String, ByVal Qta As Decimal)
        Dim LI As ListViewItem = Righe.Items.Add(Descrizione)
        LI.Tag = IdMateriale
        LI.SubItems.Add(IIf(Tipo = "R", "Recuperato", "Non cernibile"))
        LI.SubItems.Add(CStr(Qta))
    End Sub

    Private Sub CercaUnitàLocale_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CercaUnitàLocale.Click
        FunzioniArchivi.FiltroCessate = True
        RicercaUnitàLocali.Nuova = False
        RicercaUnitàLocali.ShowDialog()
        FunzioniArchivi.FiltroCessate = False
        ' An empty ScambioDati means no site was picked and the current one stays.
        If Sistema.ScambioDati <> "" Then
            Dim UL As New UnitàLocale
            UL.Riferimento = CInt(Sistema.ScambioDati)
            If UL.Esiste Then
                CodUnitàLocale = UL.Riferimento
                UnitàLocale.Text = UL.NomeInsediamento
            End If
            UL = Nothing
        End If
    End Sub

    Private Sub cmdAggiungi_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdAggiungi.Click
        If Materiale.SelectedIndex < 0 Then
            MsgBox("Selezionare il materiale.", MsgBoxStyle.Exclamation)
            Exit Sub
        End If
        If Not IsNumeric(Quantita.Text) OrElse CDec(Quantita.Text) <= 0 Then
            MsgBox("Indicare una quantità maggiore di zero.", MsgBoxStyle.Exclamation)
            Exit Sub
        End If
        AggiungiRiga(IdMateriali(Materiale.SelectedIndex), Materiale.Text, TipiMateriali(Materiale.SelectedIndex), CDec(Quantita.Text))
        Quantita.Text = ""
        Materiale.SelectedIndex = -1
    End Sub

    Private Sub cmdRimuovi_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdRimuovi.Click
        For Each LI As ListViewItem In Righe.SelectedItems
            LI.Remove()
        Next
    End Sub

    Private Sub Quantita_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Quantita.KeyPress
        Dim KeyAscii As Short = CShort(Asc(e.KeyChar))
        KeyAscii = Sistema.CarattereNumerico(Quantita.Text, KeyAscii, -1)
        e.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            e.Handled = True
        End If
    End Sub

    Private Function DatiObbligatori() As Boolean
        Dim Totale As Decimal

        DatiObbligatori = False
        If CodUnitàLocale = 0 Then
            MsgBox("L'unità locale è obbligatoria.", MsgBoxStyle.Exclamation)
            Exit Function
        End If
        If Rifiuto.SelectedIndex < 0 Then
            MsgBox("Il rifiuto trattato è obbligatorio.", MsgBoxStyle.Exclamation)
            Exit Function
        End If
        If Righe.Items.Count = 0 Then
            MsgBox("Indicare almeno un materiale recuperato o non cernibile.", MsgBoxStyle.Exclamation)
            Exit Function
        End If
        For Each LI As ListViewItem In Righe.Items
            Totale += CDec(LI.SubItems(2).Text)
        Next
        If Giacenza > 0 And Totale > Giacenza Then
            If MsgBox("Le quantità indicate (" & CStr(Totale) & " Kg) superano la quantità trattata (" & CStr(Giacenza) & " Kg)." & vbCrLf & "Salvare ugualmente?", MsgBoxStyle.Question Or MsgBoxStyle.YesNo) = MsgBoxResult.No Then
                Exit Function
            End If
        End If
        DatiObbligatori = True
    End Function

    ''' <summary>
    ''' An edited movement is deleted and written again under the same number; a new one takes
    ''' the next number of the year. Everything runs in one transaction.
    ''' </summary>
    Private Function SalvaMagazzino() As Boolean
        Dim Rs As DAO.Recordset
        Dim IdMagazzino As Integer
        Dim Anno As Integer = GetAnnoCompetenza()
        Dim I As Short

        Try
            FunzioniDatabase.EnsureDatabase()
            FunzioniDatabase.InizioTransazione()

            If SavIdMagazzino <> -1 Then
                IdMagazzino = SavIdMagazzino
                If UseGestioneSeparata Then
                    ' Takes the old quantities off the EoW stock and releases the treatment;
                    ' this reads the old lines, so it comes before they are deleted.
                    Dim Helper As New EOWHelper
                    Helper.DeleteMovimentoCernita(IdMagazzino)
                End If
                FunzioniArchivi.DeleteMovimentoMagazzino(IdMagazzino)
            Else
                IdMagazzino = CInt(FunzioniArchivi.ProgressivoMagazzino())
            End If

            Rs = FunzioniDatabase.ApriTabella("MAGAZZINO_T")
            Rs.AddNew()
            Rs.Fields("ID_Magazzino").Value = IdMagazzino
            Rs.Fields("Anno").Value = Anno
            Rs.Fields("DATA_MOVIMENTO").Value = DataMovimento.Value.Date
            Rs.Fields("ID_Unita_Locale").Value = CodUnitàLocale
            Rs.Fields("Id_Rifiuto").Value = IdRifiuti(Rifiuto.SelectedIndex)
            Rs.Fields("ID_Movimento").Value = IdMovimento
            Rs.Fields("ID_MovimentoPadre").Value = IdMovimentoPadre
            Rs.Fields("IsMovimentoInterno").Value = dbHelper.BoolToDbBitString(UseGestioneSeparata)
            Rs.Update()
            Rs.Close()

            ' Lines are numbered from 0: the materials list shows date, site and waste on line 0.
            Rs = FunzioniDatabase.ApriTabella("MAGAZZINO_D")
            For I = 0 To CShort(Righe.Items.Count - 1)
                Rs.AddNew()
                Rs.Fields("ID_Magazzino").Value = IdMagazzino
                Rs.Fields("Anno").Value = Anno
                Rs.Fields("Riga").Value = I
                Rs.Fields("Id_Materiale").Value = CInt(Righe.Items(I).Tag)
                Rs.Fields("Qta").Value = CDec(Righe.Items(I).SubItems(2).Text)
                Rs.Fields("ID_Movimento").Value = IdMovimento
                Rs.Update()
            Next
            Rs.Close()

            If UseGestioneSeparata Then
                For I = 0 To CShort(Righe.Items.Count - 1)
                    If Not EOWHelper.UpdateGiacenzaMateriale(CStr(Righe.Items(I).Tag), CDec(Righe.Items(I).SubItems(2).Text)) Then
                        Throw New Exception("Aggiornamento della giacenza End Of Waste non riuscito.")
                    End If
                Next
                If Not IsDBNull(IdMovimento) Then
                    ' The internal treatment is now sorted: it points at this movement and
                    ' counts as unloaded.
                    Dim Qd As DAO.QueryDef = FunzioniDatabase.CurrentDB.CreateQueryDef("", "SELECT * FROM tRegMovInt WHERE ID_Movimento = [pMovimento] AND Anno = [pAnno]")
                    Qd.Parameters("pMovimento").Value = IdMovimento
                    Qd.Parameters("pAnno").Value = Anno
                    Rs = Qd.OpenRecordset(DAO.RecordsetTypeEnum.dbOpenDynaset)
                    Do While Not Rs.EOF
                        Rs.Edit()
                        Rs.Fields("ID_Magazzino").Value = IdMagazzino
                        Rs.Fields("IsScaricato").Value = dbHelper.BoolToDbBitString(True)
                        Rs.Update()
                        Rs.MoveNext()
                    Loop
                    Rs.Close()
                End If
            End If

            FunzioniDatabase.FineTransazione(False)
            SavIdMagazzino = IdMagazzino
            Return True
        Catch ex As Exception
            FunzioniDatabase.GestioneErrore(False)
            MsgBox("Errore durante il salvataggio del movimento di magazzino." & vbCrLf & ex.Message, MsgBoxStyle.Critical)
            Return False
        End Try
    End Function

    Private Sub Conferma_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Conferma.Click
        If Not DatiObbligatori() Then Exit Sub
        If SalvaMagazzino() Then
            Me.DialogResult = System.Windows.Forms.DialogResult.OK
            Me.Close()
        End If
    End Sub

    Private Sub Annulla_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Annulla.Click
        Me.Close()
    End Sub
End Class
