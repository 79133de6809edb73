Option Strict Off
Option Explicit On

''' <summary>
''' Master record of one recovered material (table MATERIALI). An empty Sistema.ScambioDati at
''' load means a new material, otherwise it holds the Id_Materiale to edit. A material is either
''' recovered (Tipo_Materiale "R") or non-sortable ("N").
''' </summary>
Friend Class Materiali
    Inherits System.Windows.Forms.Form

    Private SavIdMateriale As Integer
    ''' <summary>
    ''' The ID of each TipologiaMateriali row, in the order of the TipologiaMateriale items.
    ''' </summary>
    Private IdTipologie As New List(Of Integer)
    ''' <summary>
    ''' The waste reference of each RifiutoEOW item; item 0 is "no waste" and holds 0.
    ''' </summary>
    Private IdRifiuti As New List(Of Integer)

    Private Sub Materiali_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Dim Rs As DAO.Recordset

        Cursor.Current = Cursors.WaitCursor
        Sistema.PosizionaFinestra(Me, 0, 0, clsSistema.PosizioneForm.Centro)

        Rs = FunzioniDatabase.EseguiQuery("SELECT ID, Descrizione FROM TipologiaMateriali ORDER BY ID")
        Do While Not Rs.EOF
            IdTipologie.Add(INullo(Rs.Fields("ID")))
            TipologiaMateriale.Items.Add(TNullo(Rs.Fields("Descrizione")))
            Rs.MoveNext()
        Loop
        Rs.Close()

        IdRifiuti.Add(0)
        RifiutoEOW.Items.Add("(nessuno)")
        For Each R As Rifiuto In FunzioniArchivi.ListaRifiuti().Values
            IdRifiuti.Add(R.Riferimento)
            RifiutoEOW.Items.Add(R.CodiceAsterisco & " - " & R.Descrizione)
        Next
        RifiutoEOW.SelectedIndex = 0

        If Sistema.ScambioDati = "" Then
            SavIdMateriale = -1
            optRecuperabile.Checked = True
        Else
            SavIdMateriale = CInt(Sistema.ScambioDati)
            LeggiMateriale()
        End If

        Cursor.Current = Cursors.Default
    End Sub

    Private Sub LeggiMateriale()
        Dim Rs As DAO.Recordset

        Rs = FunzioniArchivi.LeggiMateriale(CShort(SavIdMateriale))
        If Not Rs.EOF Then
            CodiceMateriale.Text = FunzioniDatabase.LeggiStringa(Rs.Fields("Cod_Materiale"))
            DescrizioneMateriale.Text = FunzioniDatabase.LeggiStringa(Rs.Fields("Des_Materiale"))
            ' Only "R" is recovered, as in the materials list.
            If TNullo(Rs.Fields("Tipo_Materiale")) = "R" Then
                optRecuperabile.Checked = True
            Else
                optNonCernibile.Checked = True
            End If
            If Not IsDBNull(Rs.Fields("ID_TipologiaMateriale").Value) Then
                TipologiaMateriale.SelectedIndex = IdTipologie.IndexOf(INullo(Rs.Fields("ID_TipologiaMateriale")))
            End If
            If IdRifiuti.IndexOf(INullo(Rs.Fields("IdRifiuto"))) > 0 Then
                RifiutoEOW.SelectedIndex = IdRifiuti.IndexOf(INullo(Rs.Fields("IdRifiuto")))
            End If
            Note.Text = FunzioniDatabase.LeggiStringa(Rs.Fields("Note"))
        End If
        Rs.Close()
    End Sub

    Private Function DatiObbligatori() As Boolean
        DatiObbligatori = False
        If Trim(CodiceMateriale.Text) = "" Then
            MsgBox("Il codice materiale è obbligatorio.", MsgBoxStyle.Exclamation)
            Exit Function
        End If
        If Trim(DescrizioneMateriale.Text) = "" Then
            MsgBox("La descrizione del materiale è obbligatoria.", MsgBoxStyle.Exclamation)
            Exit Function
        End If
        ' The MUD export joins materials to their type, so a material without one would be left
        ' out of it.
        If TipologiaMateriale.SelectedIndex < 0 Then
            MsgBox("La tipologia del materiale è obbligatoria.", MsgBoxStyle.Exclamation)
            Exit Function
        End If
        DatiObbligatori = True
    End Function

    ''' <summary>
    ''' Writes the record and returns True. A new material takes the highest Id_Materiale plus one
    ''' unless the table numbers it by itself.
    ''' </summary>
    Private Function SalvaMateriale() As Boolean
        Dim Rs As DAO.Recordset

        Try
            FunzioniDatabase.EnsureDatabase()
            FunzioniDatabase.InizioTransazione()

            Rs = FunzioniDatabase.ApriTabella("MATERIALI")
            Rs.Index = "PrimaryKey"
            Rs.Seek("=", SavIdMateriale)
            If Rs.NoMatch Then
                Dim NuovoId As Integer = CInt(Val(FunzioniDatabase.ExecuteScalar("SELECT MAX(Id_Materiale) FROM MATERIALI"))) + 1
                Rs.AddNew()
                If IsDBNull(Rs.Fields("Id_Materiale").Value) Then
                    Rs.Fields("Id_Materiale").Value = NuovoId
                End If
            Else
                Rs.Edit()
            End If
            SavIdMateriale = CInt(Rs.Fields("Id_Materiale").Value)

            Rs.Fields("Cod_Materiale").Value = FunzioniDatabase.ScriviStringa(Trim(CodiceMateriale.Text))
            Rs.Fields("Des_Materiale").Value = FunzioniDatabase.ScriviStringa(Trim(DescrizioneMateriale.Text))
            Rs.Fields("Tipo_Materiale").Value = IIf(optRecuperabile.Checked, "R", "N")
            Rs.Fields("ID_TipologiaMateriale").Value = IdTipologie(TipologiaMateriale.SelectedIndex)
            If RifiutoEOW.SelectedIndex > 0 Then
                Rs.Fields("IdRifiuto").Value = IdRifiuti(RifiutoEOW.SelectedIndex)
            Else
                Rs.Fields("IdRifiuto").Value = System.DBNull.Value
            End If
            Rs.Fields("Note").Value = FunzioniDatabase.ScriviStringa(Note.Text)
            Rs.Update()
            Rs.Close()

            FunzioniDatabase.FineTransazione(False)
            Return True
        Catch ex As Exception
            FunzioniDatabase.GestioneErrore(False)
            MsgBox("Errore durante il salvataggio del materiale." & vbCrLf & ex.Message, MsgBoxStyle.Critical)
            Return False
        End Try
    End Function

    Private Sub Conferma_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Conferma.Click
        If Not DatiObbligatori() Then Exit Sub
        If SalvaMateriale() Then
            Me.DialogResult = System.Windows.Forms.DialogResult.OK
            Me.Close()
        End If
    End Sub

    Private Sub Annulla_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Annulla.Click
        Me.Close()
    End Sub

    Private Sub Codice_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles CodiceMateriale.KeyPress
        Dim KeyAscii As Short = CShort(Asc(e.KeyChar))
        ' Codes: no spaces, upper case, as for equipment codes.
        KeyAscii = Sistema.CarattereAlfanumerico(KeyAscii, 0, -1)
        e.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            e.Handled = True
        End If
    End Sub
End Class
