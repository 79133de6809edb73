' Copies waste records from an older Access (.MDB) database into the current one. The browse
' button fills the path textbox through a file dialog. The confirm handler opens that file with
' DAO, walks the Rifiuti table in primary-key order, maps each row onto a new Rifiuto and inserts
' it through Rifiuto.Aggiorna. The Stato string starts as "OK", is handed to every insert, and is
' read afterwards to choose between the success message and the one pointing to the log.
Option Strict Off
Option Explicit On

Friend Class ConversioneDati2
	Inherits System.Windows.Forms.Form
	
	Private Sub CercaDatabasePrecedente_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles CercaDatabasePrecedente.Click
		
		With ListaRicercheOpen
			.Title = "Selezione Database Precedente"
			.ShowReadOnly = False
			.CheckFileExists = True
			.CheckPathExists = True
			.Filter = "Data Base (*.MDB)|*.MDB|Tutti i Files (*.*)|*.*"
			.DefaultExt = "MDB"
			
			' A dialog error or a cancelled dialog (empty FileName) jumps past the assignment, so
			' the textbox keeps its previous path.
			On Error Resume Next
			.ShowDialog() 
			If Err().Number Or (.FileName = "") Then GoTo 2
			
		End With 
		
		DatabasePrecedente.Text = ListaRicercheOpen.FileName 
2:		
		Exit Sub 
	End Sub
	
	Private Sub Conferma_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles Conferma.Click
		Dim DbInUso As DAO.Database
		Dim TbRifiuti As DAO.Recordset
		Dim Integritaselect As String
		Dim IntegritaTB As DAO.Recordset
		Dim Rifiuto As New LorreNor.Rifiuto
		Dim Stato As String
		Dim Resto As Integer
		Dim n As Short
		Dim NumeroRecord As Integer
		
		If DatabasePrecedente.Text = "" Then
			Beep()
			MsgBox("Selezionare il database da cui trasferire i dati !", MsgBoxStyle.Critical, Me.Text)
			Exit Sub
		End If
		
		On Error Resume Next
		Stato = ""
		' Opening errors are caught inline so the user gets a specific message; the
		' ErroreTrasferimento handler only takes over once the database is open.
		DbInUso = UpgradeSupport.DAODBEngine_definst.OpenDatabase(DatabasePrecedente.Text)
		If Err.Number Then
			MsgBox("Non è possibile aprire il database selezionato, l'operazione di trasferimento dati verrà interrotta !", MsgBoxStyle.Critical, Me.Text)
			Exit Sub
		End If
		
		On Error GoTo ErroreTrasferimento
		System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
		
		TbRifiuti = DbInUso.OpenRecordset("Rifiuti", DAO.RecordsetTypeEnum.dbOpenTable)
        ' Setting the index on a table-type recordset makes the loop visit rows in PrimaryKey
        ' order.
        TbRifiuti.Index = "PrimaryKey"
		NumeroRecord = TbRifiuti.RecordCount
		
		
		' The Do…Loop Until reads fields before testing EOF, so an empty table must skip the loop
		' entirely.
		If NumeroRecord > 0 Then
			Stato = "OK"
			' Opening for Output and closing at once creates or empties the log, so it holds only
			' entries from this run.
			FileOpen(255, My.Application.Info.DirectoryPath & "\" & "Conversionedati.log", OpenMode.Output)
			FileClose(255)
			Do 
				Rifiuto = New LorreNor.Rifiuto
				Rifiuto.Riferimento = TbRifiuti.Fields("[CodiceRifiuto]").Value
				Rifiuto.Codice = Strings.Left(TbRifiuti.Fields("[CodiceEuropeo]").Value, 6)
				
				Rifiuto.Descrizione = ""
				If Not IsDBNull(TbRifiuti.Fields("[Nome]").Value) Then
					Rifiuto.Descrizione = TbRifiuti.Fields("[Nome]").Value
				End If 
				
				
				Rifiuto.Classificazione = TbRifiuti.Fields("[Classificazione]").Value
				
				Rifiuto.StatoFisico = ""
				If Not IsDBNull(TbRifiuti.Fields("[StatoFisico]").Value) Then
					Rifiuto.StatoFisico = TbRifiuti.Fields("[StatoFisico]").Value
				End If 
				
				Rifiuto.Caratteristiche = ""
				If Not IsDBNull(TbRifiuti.Fields("[CaratteristicheOrganolettiche]").Value) Then
					Rifiuto.Caratteristiche = TbRifiuti.Fields("[CaratteristicheOrganolettiche]").Value
				End If 
				
				' The old unit code is stored one lower than the new one; an old 0 becomes 1 and
				' lands in the first case below.
				Rifiuto.UnitàMisura = TbRifiuti.Fields("[UnitaMisura]").Value + 1
				
				Rifiuto.FattoreKGLT = 0
				Rifiuto.FattoreKGMC = 0
				Rifiuto.FattoreLTKG = 0
				Rifiuto.FattoreLTMC = 0
				Rifiuto.FattoreMCKG = 0
				Rifiuto.FattoreMCLT = 0
				
				' Only one pair of factors is set; for example, unit 4 gives MCKG = 1000 and MCLT
				' = 1 while the other four stay 0. Units outside 1–4 keep every factor at 0.
				Select Case Rifiuto.UnitàMisura
					Case 1, 2
						Rifiuto.FattoreKGLT = 1
						Rifiuto.FattoreKGMC = 0.001
					Case 3
						Rifiuto.FattoreLTKG = 1
						Rifiuto.FattoreLTMC = 0.001
					Case 4
						Rifiuto.FattoreMCKG = 1000
						Rifiuto.FattoreMCLT = 1
				End Select 
				
				Rifiuto.ClassePericolo = ""
				Dim FDecod As Integer
				
				' FattoreRischio is read as a bit mask, and each set bit among the lowest 16 is
				' used as its own IdClasse. For example, 5 has bits 1 and 4 set, so classes 1 and
				' 4 are looked up and their Sigla values are joined as "x,y".
				FDecod = (TbRifiuti.Fields("[FattoreRischio]").Value)
				Rifiuto.Note = ""
				If FDecod > 0 Then
					For n = 0 To 15
						Resto = FDecod And 2 ^ n
						If Resto > 0 Then
							Integritaselect = "SELECT * FROM ClassiPericolo WHERE IdClasse = " & Resto
							
							IntegritaTB = DbInUso.OpenRecordset(Integritaselect, DAO.RecordsetTypeEnum.dbOpenForwardOnly)
							If IntegritaTB.RecordCount > 0 Then
                                If Not IsDBNull(IntegritaTB.Fields("[Sigla]").Value) Then
                                    Rifiuto.ClassePericolo = Rifiuto.ClassePericolo & IntegritaTB.Fields("[Sigla]").Value & ","
                                End If
								If Not IsDBNull (IntegritaTB.Fields("[Descrizione]").Value) Then
									Rifiuto.Note = Rifiuto.Note & IntegritaTB.Fields("[Descrizione]").Value & ","
								End If 
							End If 
							IntegritaTB.Close()
						End If 
					Next 
					' Each appended value ends with a comma, so the last one is trimmed before
					' both strings are cut to 30 and 250 characters.
					If Strings.Right(Rifiuto.ClassePericolo, 1) = "," Then
						Rifiuto.ClassePericolo = Strings.Left(Rifiuto.ClassePericolo, Len(Rifiuto.ClassePericolo) - 1)
					End If 
					If Strings.Right(Rifiuto.Note, 1) = "," Then
						Rifiuto.Note = Strings.Left(Rifiuto.Note, Len(Rifiuto.Note) - 1)
					End If 
					Rifiuto.ClassePericolo = Strings.Left(Rifiuto.ClassePericolo, 30)
					Rifiuto.Note = Strings.Left(Rifiuto.Note, 250)
				End If 
				Rifiuto.Aggiorna(FrameDatabase.TipoAggiornamento.Inserimento, Stato)
				
				TbRifiuti.MoveNext()
			Loop Until TbRifiuti.EOF
			
		End If 
		
		TbRifiuti.Close()
		DbInUso.Close()
		
		If NumeroRecord > 0 Then
			If Stato = "OK" Then
				MsgBox("Il trasferimento dei dati si è concluso con successo !", MsgBoxStyle.Exclamation + MsgBoxStyle.OKOnly, Me.Text)
			Else
				MsgBox("Il trasferimento dei dati si è concluso, ma alcuni rifiuti devo essere controllati." & Chr(13) & Chr(10) & "Per maggiori informazioni aprire il file: " & Chr(13) & Chr(10) & Chr(13) & Chr(10) & My.Application.Info.DirectoryPath & "\" & "ConversioneDati.log", MsgBoxStyle.Exclamation + MsgBoxStyle.OKOnly, Me.Text)
			End If 
		Else
			MsgBox("Nessun dato da trasferire.", MsgBoxStyle.Information + MsgBoxStyle.OKOnly, Me.Text)
		End If 
		
		
		System.Windows.Forms.Cursor.Current = Cursors.Default
		Me.Close()
		Exit Sub
		
ErroreTrasferimento:
		' The description is saved first because On Error Resume Next clears the Err object.
		Dim DescrizioneErrore As String = Err.Description
		On Error Resume Next
		If Not IntegritaTB Is Nothing Then IntegritaTB.Close()
		If Not TbRifiuti Is Nothing Then TbRifiuti.Close()
		' DbInUso is always open here, since this handler is only active after the open succeeded.
		DbInUso.Close()
		System.Windows.Forms.Cursor.Current = Cursors.Default
		MsgBox("Il trasferimento dei dati è stato interrotto: " & DescrizioneErrore, MsgBoxStyle.Critical, Me.Text)
	End Sub
	
	Private Sub ConversioneDati2_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
			
		' Centres the form on screen when it loads.
		VariabiliCostanti.Sistema.PosizionaFinestra(Me, 0, 0, clsSistema.PosizioneForm.Centro)
		System.Windows.Forms.Cursor.Current = Cursors.Default
		
	End Sub
	
	Private Sub Uscita_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles Uscita.Click
		Me.Close()
	End Sub
End Class
