' Drives automatic MUD generation for one local unit and the declaration year. The user picks a
' unit through the search dialog, which sets SavRiferimento and clears UnitaLocaliChecked. The OK
' handler then checks the year, the active year, the unit, destination weights, company data and
' local-unit data, in that order, before calling AutoMUD. CaricaMUD separately finds or creates
' the MUDRiassuntivo row for a unit and year and leaves its key in CodiceMud.
Option Strict Off
Option Explicit On
Friend Class Mud_Automatico
	Inherits System.Windows.Forms.Form
	
	Dim Riga As Short
	Dim Tasto As Short
	Dim Colonna As Short
	Dim Risp As Boolean
	Dim Modifica(10) As Boolean
	Dim UnitaCorrente As String
	Dim AnnoPrec As Short
	Dim AnnoDich As Short
	''' <summary>
	''' Set only by CaricaMUD; it keeps its previous value when CaricaMUD is given an empty year or
	''' a zero unit.
	''' </summary>
	Public CodiceMud As Integer
	Public scheda As String
	
	Dim m_DirMud As Object
	Dim m_DBMud As dao.Database
	
	''' <summary>
	''' Zero means no unit has been selected yet, and the OK handler refuses to continue.
	''' </summary>
	Dim SavRiferimento As Short
	Dim UnitaLocaliChecked As Boolean
	
	''' <summary>
	''' For a new row, the key is the CMUD parameter plus one (a stored 41 gives 42). The parameter
	''' is written back only after Update returns, so an exception from Update leaves the counter
	''' unchanged.
	''' </summary>
	Public Sub CaricaMUD(ByRef Anno As String, ByRef idUL As Integer)
		
		Dim m_w As dao.Recordset
		
		If Anno <> "" And idUL <> 0 Then
			' Apostrophes in the year are doubled so it can sit inside the quoted SQL literal. A
			' dynaset is opened so that AddNew can insert into it.
			m_w = VariabiliCostanti.FunzioniDBMud.EseguiQuery("SELECT * FROM MUDRiassuntivo WHERE CodiceUnitaLocale=" & CStr(idUL) & " AND Anno='" & Replace(Anno, "'", "''") & "'", DAO.RecordsetTypeEnum.dbOpenDynaset)
			If m_w.EOF Then
				m_w.AddNew()
                CodiceMud = VariabiliCostanti.FunzioniParametri.LeggiParametro("CMUD") + 1
                m_w.Fields("CodiceMud").Value = CodiceMud
                m_w.Fields("CodiceUnitaLocale").Value = idUL
				m_w.Fields("Anno").Value = Anno
				m_w.Fields("data").Value = Today
				m_w.Update
				VariabiliCostanti.FunzioniParametri.ScriviParametro("CMUD", CodiceMud, False)
			Else
                ' The existing row for this unit and year is reused rather than duplicated.
                CodiceMud = VariabiliCostanti.FunzioniArchivi.null2Integer(m_w.Fields("Codicemud"))
			End If
			m_w.Close
			m_w = Nothing
		End If
	End Sub
	
	Private Sub CercaUnitàLocale_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CercaUnitàLocale.Click
		Dim tmpUnitàLocale As UnitàLocale
		tmpUnitàLocale = New UnitàLocale
		
        ' These flags are raised only for the modal search and restored afterwards. The chosen
        ' reference comes back through Sistema.ScambioDati, where an empty string means nothing
        ' was picked.
        RicercaUnitàLocali.FlagMud = True
        VariabiliCostanti.FunzioniArchivi.FiltroCessate = True
        RicercaUnitàLocali.Nuova = False
        RicercaUnitàLocali.ShowDialog()
        VariabiliCostanti.FunzioniArchivi.FiltroCessate = False
        RicercaUnitàLocali.FlagMud = False
        If VariabiliCostanti.Sistema.ScambioDati <> "" Then
            tmpUnitàLocale.Riferimento = VariabiliCostanti.Sistema.ScambioDati
            ' Only a unit that exists replaces the current selection. Clearing UnitaLocaliChecked
            ' makes the next OK rerun the site check for the new unit.
            If tmpUnitàLocale.Esiste() Then
                SavRiferimento = tmpUnitàLocale.Riferimento
                UnitaLocaliChecked = False
                UnitàLocale.Text = tmpUnitàLocale.NomeInsediamento
            End If
        End If
		tmpUnitàLocale = Nothing
		
	End Sub
	
	Private Sub cmdesci_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdEsci.Click
		Me.Close()
	End Sub
	
	Private Sub cmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOk.Click
        Dim Messaggio As String 'NON SPOSTARE IL SETTAGGIO, oeprazione di +=

        If Not IsNumeric(txtAnno.Text) Then
            MsgBox("Anno di compilazione del MUD non valido!", MsgBoxStyle.Critical)
            Exit Sub
        End If
        ' Years after 2025 are rejected, so for example 2026 stops here.
        If Val(txtAnno.Text) > 2025 Then
            MsgBox("Con questa versione non è possibile elaborare il MUD " & txtAnno.Text & "." & _
                        vbCrLf & vbCrLf & "E' obbligatorio aggiornare la versione del software.", _
                        vbExclamation)
            Exit Sub
        End If
        ' Both sides go through Val, so the comparison is numeric rather than textual.
        If Val(txtAnno.Text) <> Val(VariabiliCostanti.FunzioniParametri.LeggiParametro("ANNO_COMP")) Then
            MsgBox("L'anno dichiarazione è diverso dall'anno attivo." & vbCrLf & vbCrLf & _
                      "Modificare l'anno attivo.", vbExclamation)
            Exit Sub
        End If
        If SavRiferimento = 0 Then
            MsgBox("Selezionare una unità locale!", MsgBoxStyle.Critical)
            Exit Sub
        End If
        If EsistePesoDestinoaZero(SavRiferimento, txtAnno.Text) Then
            Messaggio = "Trovati movimenti con 'Peso Verificato a Destino' non valorizzato." & vbCrLf
            Messaggio += "La creazione dell'archivio MUD potrebbe non essere corretta." & vbCrLf & vbCrLf
            Messaggio += "Vuoi che il programma li valorizzi in automatico con la quantità del movimento ?" & vbCrLf
            Messaggio += "Premi SI per aggiornare il peso, NO per generare il MUD senza aggiornare il peso."
            ' No is the default button. Yes fills in the missing destination weights before
            ' generation.
            If MsgBox(Messaggio, MsgBoxStyle.YesNo Or MsgBoxStyle.DefaultButton2) = MsgBoxResult.Yes Then
                Call VariabiliCostanti.FunzioniDatabase.AggiornaPesoDestino(SavRiferimento, txtAnno.text)
            End If
        End If
        ' EnsureDatabase is called here, before the company check, and again just before AutoMUD.
        Call VariabiliCostanti.FunzioniDatabase.EnsureDatabase()

        If AziendaNonCorretta(SavRiferimento, txtAnno.text) Then
            Messaggio = "Il codice ISTAT attività della azienda e/o il numero addetti non sono valorizzati." & vbCrLf
            Messaggio += "NON E' POSSIBILE eseguire la creazione dell'archivio MUD." & vbCrLf & vbCrLf
            MsgBox(Messaggio, MsgBoxStyle.Critical)
            Exit Sub
        End If
        ' Once the site check passes, later confirms on this dialog instance skip it until
        ' another site is chosen.
        If Not UnitaLocaliChecked Then
            ' On failure, the flag stays False, so the check repeats on the next click.
            If UnitaLocaliNonCorrette(SavRiferimento, False) Then
                UnitaLocaliChecked = False
                Exit Sub
            Else
                UnitaLocaliChecked = True
            End If
        End If

        Call VariabiliCostanti.FunzioniDatabase.EnsureDatabase()
        ' The success message appears only when AutoMUD returns True.
        Cursor.Current = Windows.Forms.Cursors.WaitCursor
        If AutoMUD(SavRiferimento, txtAnno.text) Then MsgBox("Compilazione automatica completata con successo")
        Cursor.Current = Windows.Forms.Cursors.Default
	End Sub
	
    Private Sub Mud_Automatico_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Shown

    End Sub

    Private Sub Mud_Automatico_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

        Cursor.Current = Windows.Forms.Cursors.WaitCursor
        ' The year is fixed at 2025 and the box is disabled. The Leave handler can therefore act
        ' only if the box is enabled again elsewhere.
        txtAnno.text = 2025
        txtAnno.Enabled = False
        Cursor.Current = Windows.Forms.Cursors.Default
    End Sub
	
	Private Sub txtAnno_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtAnno.Leave
		If Not IsNumeric(txtAnno.Text) Then
			MsgBox("Inserire l'anno di dichiarazione del MUD!", MsgBoxStyle.Critical)
			txtAnno.Focus()
		Else
			' Round-tripping through CShort normalises the text, so "02025" becomes "2025". A
			' value above 32767 makes CShort raise an exception.
			txtAnno.Text = CStr(CShort(txtAnno.Text))
		End If
	End Sub
	
End Class
