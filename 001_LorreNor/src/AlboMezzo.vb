' Represents one vehicle row of the mezzi table, keyed by IDMezzo and linked to a company through
' IDImpresa. Riferimento must hold the vehicle ID before Esiste is called. Esiste queries by that
' ID and, on a match, fills every field through LeggiDati, closing the recordset either way.
Option Strict Off
Option Explicit On

Friend Class AlboMezzo

	Public Sub New()
	End Sub

	Private m_Riferimento As Integer
	Private m_RiferimentoAzienda As Integer
	Private m_Targa As String

	Private m_TipoAlboMezzo As String
    Public Property Targa() As String
        Get
            Return m_Targa
        End Get
        Set(ByVal Value As String)
            m_Targa = Value
        End Set
    End Property


    Public Property MezzoTipo() As String
        Get
            Return m_TipoAlboMezzo
        End Get
        Set(ByVal Value As String)
            m_TipoAlboMezzo = Value
        End Set
    End Property



    Public Property RiferimentoAzienda() As Integer
        Get
            Return m_RiferimentoAzienda
        End Get
        Set(ByVal Value As Integer)
            m_RiferimentoAzienda = Value
        End Set
    End Property

    Public Property Riferimento() As Integer
        Get
            Return m_Riferimento
        End Get
        Set(ByVal Value As Integer)
            m_Riferimento = Value
        End Set
    End Property


	Public Function Esiste() As Boolean

			Dim sql As String
            Dim RS As DAO.Recordset
            sql = "SELECT * FROM mezzi WHERE IDMezzo = "
            sql = sql & VariabiliCostanti.FunzioniDBAlbo.NumeroSQL(m_Riferimento) & ";"

			RS = VariabiliCostanti.FunzioniDBAlbo.EseguiQuery(sql, CType(0, DAO.RecordsetTypeEnum))
			
			' When no row matches, the method returns False and leaves the current field values
			' unchanged.
			If RS.EOF Then
				Esiste = False
			Else
				LeggiDati(RS)
				Esiste = True
			End If
			RS.Close()

	End Function

	Public Sub LeggiDati(ByRef DATIDB As DAO.Recordset)
        ' IDMezzo and IDImpresa are assigned directly from Field.Value into Integer fields, so a
        ' Null in either makes the implicit conversion throw. TARGA and MezzoTipo go through
        ' LeggiStringa.
        m_Riferimento = DATIDB.Fields("[IDMezzo]").Value
        m_RiferimentoAzienda = DATIDB.Fields("[IDImpresa]").Value
        Me.m_Targa = VariabiliCostanti.FunzioniDatabase.LeggiStringa(DATIDB.Fields("[TARGA]"))
        Me.m_TipoAlboMezzo = VariabiliCostanti.FunzioniDatabase.LeggiStringa(DATIDB.Fields("[MezzoTipo]"))
	End Sub
End Class
