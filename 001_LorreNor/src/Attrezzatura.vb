''' <summary>
''' Holds one equipment record: codes, description, type, location, notes, local-unit id, and
''' delivery and pickup dates with their flags. It is either filled by hand through its properties,
''' or loaded from the row that LeggiAttrezzatura returns when it is constructed with an integer id.
''' The shared Exists method runs the same query but only reports whether any row came back.
''' </summary>
Public Class Attrezzatura

	Private m_id As String
	Private m_Codice As String
	Private m_Descrizione As String
	Private m_Tipo As String
	Private m_Collocazione As String
	Private m_Note As String
	''' <summary>
	''' Stays 0 when the loaded row has a null ID_Unita_Locale.
	''' </summary>
	Private m_idUL As Integer
	''' <summary>
	''' Like m_DataRitiro, keeps the Date default (Date.MinValue) when the column is null, so check
	''' the matching flag or that default before using it.
	''' </summary>
	Private m_DataConsegna As Date
	Private m_IsConsegnata As Boolean
	Private m_DataRitiro As Date
	Private m_IsRitirata As Boolean

	Public Property ID() As String
		Get
			Return m_id
		End Get
		Set(value As String)
			m_id = value
		End Set
	End Property

	Public Property Codice() As String
		Get
			Return m_Codice
		End Get
		Set(value As String)
			m_Codice = value
		End Set
	End Property

	Public Property Descrizione() As String
		Get
			Return m_Descrizione
		End Get
		Set(value As String)
			m_Descrizione = value
		End Set
	End Property

	Public Property Tipo() As String
		Get
			Return m_Tipo
		End Get
		Set(value As String)
			m_Tipo = value
		End Set
	End Property

	Public Property Collocazione() As String
		Get
			Return m_Collocazione
		End Get
		Set(value As String)
			m_Collocazione = value
		End Set
	End Property

	Public Property Note() As String
		Get
			Return m_Note
		End Get
		Set(value As String)
			m_Note = value
		End Set
	End Property

	Public Property idUL() As Integer
		Get
			Return m_idUL
		End Get
		Set(value As Integer)
			m_idUL = value
		End Set
	End Property

	Public Property DataConsegna() As Date
		Get
			Return m_DataConsegna
		End Get
		Set(value As Date)
			m_DataConsegna = value
		End Set
	End Property

	Public Property IsConsegnata() As Boolean
		Get
			Return m_IsConsegnata
		End Get
		Set(value As Boolean)
			m_IsConsegnata = value
		End Set
	End Property

	Public Property DataRitiro() As Date
		Get
			Return m_DataRitiro
		End Get
		Set(value As Date)
			m_DataRitiro = value
		End Set
	End Property

	Public Property IsRitirata() As Boolean
		Get
			Return m_IsRitirata
		End Get
		Set(value As Boolean)
			m_IsRitirata = value
		End Set
	End Property

	Public Sub New()
	End Sub

	''' <summary>
	''' If no row matches id, every field keeps its default and nothing signals the miss; call
	''' Exists first to tell the cases apart.
	''' </summary>
	Public Sub New(id As Integer)
		LoadFromDB(id)
	End Sub

	Private Sub LoadFromDB(id As Integer)
		Dim ul As New UnitàLocale
		With VariabiliCostanti.FunzioniArchivi
			With .LeggiAttrezzatura(id)
				' Only the first returned row is read.
				If .EOF = False Then
					m_Codice = TNullo(.Fields("Cod_Attrezzatura"))
					m_Descrizione = TNullo(.Fields("Des_Attrezzatura"))
					m_Tipo = TNullo(.Fields("Tipo_Attrezzatura"))
					m_Note = TNullo(.Fields("Note"))
					m_Collocazione = TNullo(.Fields("Collocazione"))
					If IsDBNull(.Fields("ID_Unita_Locale").Value) = False Then m_idUL = TNullo(.Fields("ID_Unita_Locale"))
					' The value is parsed from text, so the current culture's date format applies.
					If IsDBNull(.Fields("Data_Consegna").Value) = False Then m_DataConsegna = Date.Parse(TNullo(.Fields("Data_Consegna")))
					' True only when the column text is exactly "S"; "s", "N" or any other text
					' gives False.
					m_IsConsegnata = TNullo(.Fields("Consegnata")) = "S"
					If IsDBNull(.Fields("Data_Ritiro").Value) = False Then m_DataRitiro = Date.Parse(TNullo(.Fields("Data_Ritiro")))
					m_IsRitirata = TNullo(.Fields("Ritirata")) = "S"
				End If
				.Close()
			End With
		End With
	End Sub

	Public Shared Function Exists(id As Integer) As Boolean
		With VariabiliCostanti.FunzioniArchivi
			With .LeggiAttrezzatura(id)
				' Captured before Close, because the recordset is closed before the result is
				' returned.
				Dim trovato As Boolean = .EOF = False
				.Close()
				Return trovato
			End With
		End With
	End Function
End Class
