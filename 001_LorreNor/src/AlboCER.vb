' Holds one CODICICER row for a company: its company ID, code ID, code and description. LeggiDati
' fills it from a recordset already positioned on that row, as AlboAzienda.ListaCer does for each
' row it reads.
Option Strict Off
Option Explicit On

Friend Class AlboCER

    Public Sub New()
    End Sub

    Private m_RiferimentoAzienda As Integer
    Public Property RiferimentoAzienda() As Integer
        Get
            Return m_RiferimentoAzienda
        End Get
        Set(ByVal Value As Integer)
            m_RiferimentoAzienda = Value
        End Set
    End Property
    Private m_IDCodiceCer As Integer
    Private m_CodiceCer As String
    Public Property CodiceCER() As String
        Get
            Return m_CodiceCer
        End Get
        Set(ByVal Value As String)
            m_CodiceCer = Value
        End Set
    End Property
    Private m_DescrizioneCer As String
    Public Property DescrizioneCer() As String
        Get
            Return m_DescrizioneCer
        End Get
        Set(ByVal Value As String)
            m_DescrizioneCer = Value
        End Set
    End Property

    Public Property IDCodiceCer() As Integer
        Get
            Return m_IDCodiceCer
        End Get
        Set(ByVal Value As Integer)
            m_IDCodiceCer = Value
        End Set
    End Property

    Public Sub LeggiDati(ByRef DATIDB As DAO.Recordset)
        ' The two IDs are assigned straight from Field.Value with implicit conversion to Integer,
        ' so a Null in either field makes the assignment throw. The two text fields go through
        ' LeggiStringa instead.
        m_RiferimentoAzienda = DATIDB.Fields("[IDImpresa]").Value
        m_IDCodiceCer = DATIDB.Fields("[IDCodiceCer]").Value
        '
        ' Legge il codice del CER
        '
        m_CodiceCer = VariabiliCostanti.FunzioniDatabase.LeggiStringa(DATIDB.Fields("[CodiceCer]"))
        '
        ' Legge la descrizione del Codice CER
        ' 
        m_DescrizioneCer = VariabiliCostanti.FunzioniDatabase.LeggiStringa(DATIDB.Fields("[DescrizioneCer]"))
    End Sub

End Class
