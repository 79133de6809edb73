''' <summary>
''' One company's authorisation in the register: the company and category references, the category
''' and class codes, and their descriptions, filled from a single record by LeggiDati.
''' </summary>
Friend Class AlboAutorizzazione
	
	'Variabili locali alle proprietà della classe
	Private m_RiferimentoAzienda As Integer
	Private m_RiferimentoCategoria As Integer
	Private m_Categoria As String
	Private m_Classe As String
	Private m_DescrizioneCategoria As String
	Private m_DescrizioneClasse As String
	
	
	''' <summary>Proprietà che definisce il riferimento dell'azienda</summary>
	''' <value>Riferimento dell'azienda </value>
	''' <returns>Riferimento all'azienda </returns>
	Public Property RiferimentoAzienda() As Integer
		Get
			Return m_RiferimentoAzienda
		End Get
		Set(ByVal Value As Integer)
			m_RiferimentoAzienda = Value
		End Set
	End Property
	
	
	
	''' <summary> Proprietà che verifica la descrizione della categoria </summary>
	''' <value> Descrizione della Categoria autorizzata </value>
	''' <returns> Descrizione della Categoria</returns>
	Public Property DescrizioneCategoria() As String
		Get
			Return m_DescrizioneCategoria
		End Get
		Set(ByVal Value As String)
			m_DescrizioneCategoria = Value
		End Set
	End Property
	
	
	
	
	''' <summary> Proprietà che verifica la classe del'Autorizzazione </summary>
	''' <value> Codice identificativo della Classe </value>
	''' <returns> Codice identificativo della Classe </returns>
	Public Property Classe() As String
		Get
			Return m_Classe
		End Get
		Set(ByVal Value As String)
			m_Classe = Value
		End Set
	End Property
	
	
	
	''' <summary> Proprietà che verifica il riferimenta alla tabella delle categorie Albo </summary>
	''' <value> Numero identificativo della categoria albo</value>
	''' <returns>Numero identificativo della categoria albo</returns>
	Public Property RiferimentoCategoria() As Integer
		Get
			Return m_RiferimentoCategoria
		End Get
		Set(ByVal Value As Integer)
			m_RiferimentoCategoria = Value
		End Set
	End Property
	
	
	
	
	''' <summary> Proprietà che verifica la Descrizione della classe d'Albo </summary>
	''' <value> Descrizione della Classe </value>
	''' <returns> Descrizione della Classe </returns>
	Public Property DescrizioneClasse() As String
		Get
			Return m_DescrizioneClasse
		End Get
		Set(ByVal Value As String)
			m_DescrizioneClasse = Value
		End Set
	End Property
	
	
	Public Property Categoria() As String
		Get
			Return m_Categoria
		End Get
		Set(ByVal Value As String)
			m_Categoria = Value
		End Set
	End Property
	
	
	
	''' <summary>
	''' Reads only the current record of DATIDB and never moves the cursor, so the caller must
	''' position it on a record before the call and advance it afterwards.
	''' </summary>
	Public Sub LeggiDati(ByRef DATIDB As DAO.Recordset)
		
		
		' Both references are assigned from Value straight into Integer fields, so the record must
		' hold numeric values there.
		m_RiferimentoAzienda = DATIDB.Fields("[IDImpresa]").Value
		m_RiferimentoCategoria = DATIDB.Fields("[IDCatCla]").Value
		' Only the two codes go through LeggiStringa; the descriptions below are taken from Value
		' directly.
		m_Categoria = VariabiliCostanti.FunzioniDatabase.LeggiStringa(DATIDB.Fields("[Categoria]"))
		m_Classe = VariabiliCostanti.FunzioniDatabase.LeggiStringa(DATIDB.Fields("[Classe]"))
		m_DescrizioneCategoria = DATIDB.Fields("[DescrizioneCategoria]").Value
		m_DescrizioneClasse = DATIDB.Fields("[DescrizioneClasse]").Value
		
	End Sub
	
End Class
