Option Strict Off
Option Explicit On

''' <summary>
''' General-purpose routines and the global settings read from the configuration file at
''' start-up (MenuPrincipale.Avvio.vb). The *Nullo functions turn a DAO field, or a plain value, into
''' a usable value when it is Null; the *_Utilizzat* functions refuse deleting an archive entry
''' that other tables still reference; the MUD checks run before the MUD archives are built.
''' </summary>
Module Libreria

    '------------------------------------------------------------------
    '   VARIABILI GLOBALI (lette da Ambiente2000.ini in MenuPrincipale.Avvio)
    '------------------------------------------------------------------
    Public g_StampanteP As String = ""      'stampante per i report del programma
    Public g_StampanteF As String = ""      'stampante per i formulari
    Public g_Formulario As String = ""      'modello di formulario in uso
    Public g_FormularioS As String = ""     '"S" oppure "" (suffisso del nome del report)
    Public g_FiltroULP As Integer
    Public g_FiltroULT As Integer
    Public g_FiltroULD As Integer
    Public g_Avviso As String = ""
    Public g_Compatta As String = ""
    Public g_DbARPA As String = ""
    Public g_XMLOrso As String = ""
    Public g_XMLMud As String = ""
    Public g_SIS_PresenzaToKen As String = ""
    Public g_SIS_NomeFileCRT As String = ""
    Public g_SIS_UserIdCRT As String = ""
    Public g_SIS_NomeCRT As String = ""

    'filtri della situazione magazzino
    Public g_FiltroMag As String = ""       'unità locale
    Public g_FiltroMagD As String = ""      'periodo "dal - al"
    Public g_FiltroMagGiacenza As Boolean
    Public g_FiltroMagClassiPericolo As String = ""

    ''' <summary>
    ''' While True, clsListviewSorter leaves the list unsorted.
    ''' </summary>
    Public SaltaSortListView As Boolean

    'colonne di TESTATA_MOVIMENTI che fanno riferimento a una unità locale
    Private ReadOnly RuoliMovimento() As String = {"DETENTORE", "TRASPORTATORE", "DESTINATARIO", "INTERMEDIARIO", "INTERMEDIARIO_2"}

#Region "Conversioni dei valori Null"

    ''' <summary>
    ''' A DAO field is read through its Value; any other argument is used as it is.
    ''' </summary>
    Private Function ValoreDi(ByVal Valore As Object) As Object
        If TypeOf Valore Is DAO.Field Then Return CType(Valore, DAO.Field).Value
        Return Valore
    End Function

    Private Function IsNullo(ByVal Valore As Object) As Boolean
        Return Valore Is Nothing OrElse IsDBNull(Valore)
    End Function

    ''' <summary>
    ''' Null gives ""; any other value is converted to text as it is, without trimming.
    ''' </summary>
    Public Function TNullo(ByVal Valore As Object) As String
        Valore = ValoreDi(Valore)
        If IsNullo(Valore) Then Return ""
        Return CStr(Valore)
    End Function

    ''' <summary>
    ''' Null gives Predefinito (0 unless given, e.g. INullo(campo, -1)). The whole number comes back
    ''' as Object, so a caller may also use it where text is expected (a list item's text).
    ''' </summary>
    Public Function INullo(ByVal Valore As Object, Optional ByVal Predefinito As Integer = 0) As Object
        Valore = ValoreDi(Valore)
        If IsNullo(Valore) Then Return Predefinito
        Return CInt(Valore)
    End Function

    ''' <summary>
    ''' Null gives 0.
    ''' </summary>
    Public Function DNullo(ByVal Valore As Object) As Decimal
        Valore = ValoreDi(Valore)
        If IsNullo(Valore) Then Return 0
        Return CDec(Valore)
    End Function

    ''' <summary>
    ''' Time text "HH:mm" of a time value (Calendario reads AGENDA.Ora with it); Null gives "".
    ''' </summary>
    Public Function ONullo(ByVal Valore As Object) As String
        Valore = ValoreDi(Valore)
        If IsNullo(Valore) Then Return ""
        If IsDate(Valore) Then Return CDate(Valore).ToString("HH:mm")
        Return CStr(Valore)
    End Function

    ''' <summary>
    ''' Date text in the current culture's short format, which CDate reads back (AGENDA.Data is
    ''' stored as "YYYY/MM/DD" text); Null gives "".
    ''' </summary>
    Public Function DTNullo(ByVal Valore As Object) As String
        Valore = ValoreDi(Valore)
        If IsNullo(Valore) Then Return ""
        If IsDate(Valore) Then Return CDate(Valore).ToShortDateString()
        Return CStr(Valore)
    End Function

#End Region

#Region "Anno di competenza"

    ''' <summary>
    ''' The active year: system parameter ANNO_COMP (0 when it is not set).
    ''' </summary>
    Public Function GetAnnoCompetenza() As Integer
        Return CInt(Val(VariabiliCostanti.FunzioniParametri.LeggiParametro(VariabiliCostanti.ParAnnoCompetenza)))
    End Function

    ''' <summary>
    ''' Shows the active year in the main window's toolbar (AnnoC).
    ''' </summary>
    Public Sub VisualizzaAnno(ByVal Anno As String)
        If MenuPrincipale.Instance Is Nothing Then Exit Sub
        MenuPrincipale.Instance.AnnoC.Text = Trim(Anno)
    End Sub

#End Region

#Region "Utilità"

    ''' <summary>
    ''' Points the Crystal control at the printer named in the configuration; an empty name
    ''' leaves the control's printer as it is (the system default).
    ''' </summary>
    Public Sub ImpostaStampante(ByVal NomeStampante As String, ByVal Report As AxCrystal.AxCrystalReport)
        If Report Is Nothing Then Exit Sub
        If Trim(NomeStampante) <> "" Then Report.PrinterName = Trim(NomeStampante)
    End Sub

    ''' <summary>
    ''' Waits the given seconds while the window keeps processing its messages.
    ''' </summary>
    Public Sub Ritardo(ByVal Secondi As Integer)
        Dim Tempo As Stopwatch = Stopwatch.StartNew()
        Do While Tempo.Elapsed.TotalSeconds < Secondi
            Application.DoEvents()
            System.Threading.Thread.Sleep(50)
        Loop
    End Sub

    Public Function EsisteFile(ByVal Percorso As String) As Boolean
        Return System.IO.File.Exists(Percorso)
    End Function

    ''' <summary>
    ''' Opens a document with the program the desktop associates with it (on Linux, xdg-open).
    ''' Proprietario was the parent window of the shell call and is not needed here.
    ''' </summary>
    Public Sub RunFile(ByVal Proprietario As Form, ByVal Percorso As String, ByVal Parametri As Object, ByVal Cartella As Object, ByVal Stile As AppWinStyle)
        Dim Avvio As New ProcessStartInfo

        ' Programs outside Mono do not understand "\" as a separator.
        If System.IO.Path.DirectorySeparatorChar <> "\"c Then Percorso = Percorso.Replace("\"c, System.IO.Path.DirectorySeparatorChar)

        If Not System.IO.File.Exists(Percorso) Then
            MsgBox("File " & Percorso & " non trovato.", MsgBoxStyle.Exclamation)
            Exit Sub
        End If

        Avvio.FileName = Percorso
        Avvio.UseShellExecute = True
        If Not IsNullo(Parametri) Then Avvio.Arguments = CStr(Parametri)
        If Not IsNullo(Cartella) Then Avvio.WorkingDirectory = CStr(Cartella)
        Select Case Stile
            Case AppWinStyle.Hide
                Avvio.WindowStyle = ProcessWindowStyle.Hidden
            Case AppWinStyle.MinimizedFocus, AppWinStyle.MinimizedNoFocus
                Avvio.WindowStyle = ProcessWindowStyle.Minimized
            Case AppWinStyle.MaximizedFocus
                Avvio.WindowStyle = ProcessWindowStyle.Maximized
            Case Else
                Avvio.WindowStyle = ProcessWindowStyle.Normal
        End Select

        Try
            Process.Start(Avvio)
        Catch ex As Exception
            MsgBox("Impossibile aprire il file " & Percorso & "." & vbCrLf & ex.Message, MsgBoxStyle.Exclamation)
        End Try
    End Sub

    Public Function LastDayInMonth(ByVal Data As Date) As Integer
        Return Date.DaysInMonth(Data.Year, Data.Month)
    End Function

    ''' <summary>
    ''' Position of the separator before the house number: the last comma followed by a number
    ''' ("VIA ROMA, 12" gives 9), otherwise the last space when the last word starts with a digit
    ''' ("VIA ROMA 12/A" gives 9); 0 when the address has no house number.
    ''' </summary>
    Public Function Estrai_NumCivico(ByVal Indirizzo As String) As Short
        Dim Testo As String = RTrim(Indirizzo & "")
        Dim i As Integer

        i = InStrRev(Testo, ",")
        If i > 1 AndAlso Trim(Mid(Testo, i + 1)) Like "#*" Then Return i

        i = InStrRev(Testo, " ")
        If i > 1 AndAlso Mid(Testo, i + 1) Like "#*" Then Return i

        Return 0
    End Function

    ''' <summary>
    ''' Text of an AGENDA.Periodicità code (1-based, the order of the Calendario combo).
    ''' </summary>
    Public Function DecodificaPeriodicita(ByVal Codice As Integer) As String
        Select Case Codice
            Case 1 : Return "Giornaliera"
            Case 2 : Return "Settimanale"
            Case 3 : Return "Quindicinale"
            Case 4 : Return "Mensile"
            Case 5 : Return "Bimestrale"
            Case 6 : Return "Trimestrale"
            Case 7 : Return "Quadrimestrale"
            Case 8 : Return "Semestrale"
            Case 9 : Return "Annuale"
            Case Else : Return ""
        End Select
    End Function

#End Region

#Region "Controlli prima della cancellazione"

    ''' <summary>
    ''' True when Tabella has a row where one of Campi equals Valore.
    ''' </summary>
    Private Function EsisteRiferimento(ByVal Tabella As String, ByVal Campi() As String, ByVal Valore As Integer) As Boolean
        Dim Condizione As String = ""

        For Each Campo As String In Campi
            If Condizione <> "" Then Condizione &= " OR "
            Condizione &= Campo & " = " & CStr(Valore)
        Next

        Return Val(VariabiliCostanti.FunzioniDatabase.ExecuteScalar("SELECT COUNT(*) AS C FROM " & Tabella & " WHERE " & Condizione)) > 0
    End Function

    ''' <summary>
    ''' True when one of the company's local units is in use.
    ''' </summary>
    Public Function Azienda_Utilizzata(ByVal Azienda As Integer) As Boolean
        Dim Rs As DAO.Recordset
        Dim Unita As New List(Of Integer)

        Rs = VariabiliCostanti.FunzioniDatabase.EseguiQuery("SELECT RIFERIMENTO FROM UNITA_LOCALI WHERE AZIENDA = " & CStr(Azienda), DAO.RecordsetTypeEnum.dbOpenSnapshot)
        Do While Not Rs.EOF
            Unita.Add(INullo(Rs.Fields("RIFERIMENTO")))
            Rs.MoveNext()
        Loop
        Rs.Close()

        For Each Riferimento As Integer In Unita
            If UnitaLocale_Utilizzata(Riferimento) Then Return True
        Next
        Return False
    End Function

    ''' <summary>
    ''' True when the unit appears in a movement (current or past years), in the register, in
    ''' the initial stock, in a warehouse movement, in a contract, in the agenda or with a piece of
    ''' equipment. A unit not saved yet (reference 0) is used nowhere.
    ''' </summary>
    Public Function UnitaLocale_Utilizzata(ByVal Riferimento As Integer) As Boolean
        If Riferimento <= 0 Then Return False

        Return EsisteRiferimento("TESTATA_MOVIMENTI", RuoliMovimento, Riferimento) _
            OrElse EsisteRiferimento("TESTATA_MOVIMENTI_STORICO", RuoliMovimento, Riferimento) _
            OrElse EsisteRiferimento("REGISTRI", {"UNITA_LOCALE"}, Riferimento) _
            OrElse EsisteRiferimento("ESISTENZE_INIZIALI", {"UNITA_LOCALE"}, Riferimento) _
            OrElse EsisteRiferimento("MAGAZZINO_T", {"ID_Unita_Locale"}, Riferimento) _
            OrElse EsisteRiferimento("CONTRATTI_T", {"ID_Unita_Locale", "ID_UnitaLocaleTitolare"}, Riferimento) _
            OrElse EsisteRiferimento("AGENDA", {"ID_Unita_Locale"}, Riferimento) _
            OrElse EsisteRiferimento("ATTREZZATURE", {"ID_Unita_Locale"}, Riferimento)
    End Function

    ''' <summary>
    ''' True when the waste (RIFIUTI.RIFERIMENTO) appears in a movement row (current or past
    ''' years), in the initial stock, in a warehouse movement or in a contract.
    ''' </summary>
    Public Function Rifiuto_Utilizzato(ByVal Riferimento As Integer) As Boolean
        If Riferimento <= 0 Then Return False

        Return EsisteRiferimento("RIGHE_MOVIMENTI", {"RIFIUTO"}, Riferimento) _
            OrElse EsisteRiferimento("RIGHE_MOVIMENTI_STORICO", {"RIFIUTO"}, Riferimento) _
            OrElse EsisteRiferimento("ESISTENZE_INIZIALI", {"RIFIUTO"}, Riferimento) _
            OrElse EsisteRiferimento("MAGAZZINO_T", {"Id_Rifiuto"}, Riferimento) _
            OrElse EsisteRiferimento("CONTRATTI_D", {"Id_Rifiuto"}, Riferimento)
    End Function

    ''' <summary>
    ''' True when the recovered material appears in a warehouse movement, in a DDT or in the
    ''' End Of Waste stock.
    ''' </summary>
    Public Function Materiale_Utilizzato(ByVal IdMateriale As Integer) As Boolean
        Return EsisteRiferimento("MAGAZZINO_D", {"Id_Materiale"}, IdMateriale) _
            OrElse EsisteRiferimento("DDT_D", {"ID_Materiale"}, IdMateriale) _
            OrElse EsisteRiferimento("tEndOfWaste", {"ID_Materiale"}, IdMateriale)
    End Function

#End Region

#Region "Controlli MUD"

    ''' <summary>
    ''' True when a movement row of the year that involves the unit has no 'peso verificato a
    ''' destino': the same rows FrameDatabase.AggiornaPesoDestino fills in.
    ''' </summary>
    Public Function EsistePesoDestinoaZero(ByVal idUnita As Integer, ByVal Anno As String) As Boolean
        Dim SQL As String

        SQL = "SELECT COUNT(*) AS C "
        SQL &= "FROM (TESTATA_MOVIMENTI INNER JOIN RIGHE_MOVIMENTI ON (TESTATA_MOVIMENTI.ANNO = RIGHE_MOVIMENTI.ANNO AND TESTATA_MOVIMENTI.NUMERO_MOVIMENTO = RIGHE_MOVIMENTI.NUMERO_MOVIMENTO)) "
        SQL &= "INNER JOIN RIFIUTI ON RIGHE_MOVIMENTI.RIFIUTO = RIFIUTI.RIFERIMENTO "
        SQL &= "WHERE (RIGHE_MOVIMENTI.PESO_VERIFICA_DESTINO IS NULL OR RIGHE_MOVIMENTI.PESO_VERIFICA_DESTINO <= 0) "
        SQL &= "AND TESTATA_MOVIMENTI.TIPO_MOVIMENTO NOT IN (0,5) "
        SQL &= "AND YEAR(TESTATA_MOVIMENTI.DATA_MOVIMENTO) = " & CStr(CInt(Val(Anno))) & " "
        SQL &= "AND (TESTATA_MOVIMENTI.DETENTORE = " & CStr(idUnita)
        SQL &= " OR TESTATA_MOVIMENTI.TRASPORTATORE = " & CStr(idUnita)
        SQL &= " OR TESTATA_MOVIMENTI.DESTINATARIO = " & CStr(idUnita)
        SQL &= " OR TESTATA_MOVIMENTI.INTERMEDIARIO = " & CStr(idUnita) & ") "
        SQL &= "AND (RIGHE_MOVIMENTI.FormularioAnnullato = 0 OR RIGHE_MOVIMENTI.FormularioAnnullato IS NULL)"

        Return Val(VariabiliCostanti.FunzioniDatabase.ExecuteScalar(SQL)) > 0
    End Function

    ''' <summary>
    ''' True when the company of the declaring unit has no ISTAT activity code or no employees.
    ''' Azienda.Aggiorna stores a blank activity code as "0", so "0" counts as missing too. The
    ''' company data do not depend on Anno.
    ''' </summary>
    Public Function AziendaNonCorretta(ByVal idUnita As Integer, ByVal Anno As String) As Boolean
        Dim Rs As DAO.Recordset
        Dim Risultato As Boolean

        Rs = VariabiliCostanti.FunzioniDatabase.EseguiQuery("SELECT AZIENDE.CODICE_ATTIVITA, AZIENDE.TOTALE_ADDETTI FROM AZIENDE INNER JOIN UNITA_LOCALI ON AZIENDE.AZIENDA = UNITA_LOCALI.AZIENDA WHERE UNITA_LOCALI.RIFERIMENTO = " & CStr(idUnita), DAO.RecordsetTypeEnum.dbOpenSnapshot)
        If Rs.EOF Then
            Risultato = True
        Else
            Risultato = Val(TNullo(Rs.Fields("CODICE_ATTIVITA"))) = 0 OrElse INullo(Rs.Fields("TOTALE_ADDETTI")) <= 0
        End If
        Rs.Close()

        Return Risultato
    End Function

    ''' <summary>
    ''' Checks the local units that the MUD of the competence year names: the declaring unit and
    ''' every unit that shares a movement with it (with idUnita 0, every unit in the year's
    ''' movements). A unit is wrong when its ISTAT comune code is not six digits, and the
    ''' declaring unit also when the months of activity of its company (AZIENDE.MesiAttivita, the
    ''' value the Aziende form saves and the MUD export writes) are not 1 to 12. The wrong units are
    ''' listed in ControlloMud (unless Silenzioso) and the function returns True.
    ''' </summary>
    Public Function UnitaLocaliNonCorrette(Optional ByVal idUnita As Integer = 0, Optional ByVal Silenzioso As Boolean = False) As Boolean
        Dim Rs As DAO.Recordset
        Dim SQL As String
        Dim Filtro As String
        Dim Condizione As String = ""
        Dim Elenco As New List(Of KeyValuePair(Of String, String))

        'movimenti dell'anno (della sola unità dichiarante, se indicata)
        Filtro = "YEAR(DATA_MOVIMENTO) = " & CStr(GetAnnoCompetenza())
        If idUnita > 0 Then
            For Each Ruolo As String In RuoliMovimento
                If Condizione <> "" Then Condizione &= " OR "
                Condizione &= Ruolo & " = " & CStr(idUnita)
            Next
            Filtro &= " AND (" & Condizione & ")"
        End If

        SQL = "SELECT U.RIFERIMENTO, U.AZIENDA, U.NOME_INSEDIAMENTO, U.ISTAT_COMUNE, A.MesiAttivita, A.RAGIONE_SOCIALE "
        SQL &= "FROM UNITA_LOCALI AS U LEFT JOIN AZIENDE AS A ON U.AZIENDA = A.AZIENDA "
        SQL &= "WHERE U.RIFERIMENTO = " & CStr(idUnita)
        For Each Ruolo As String In RuoliMovimento
            SQL &= " OR U.RIFERIMENTO IN (SELECT " & Ruolo & " FROM TESTATA_MOVIMENTI WHERE " & Filtro & ")"
        Next
        SQL &= " ORDER BY A.RAGIONE_SOCIALE, U.NOME_INSEDIAMENTO"

        Rs = VariabiliCostanti.FunzioniDatabase.EseguiQuery(SQL, DAO.RecordsetTypeEnum.dbOpenSnapshot)
        Do While Not Rs.EOF
            Dim Riferimento As Integer = INullo(Rs.Fields("RIFERIMENTO"))
            Dim Motivo As String = ""
            Dim Mesi As Integer

            If Not (Trim(TNullo(Rs.Fields("ISTAT_COMUNE"))) Like "######") Then Motivo = "codice ISTAT comune"
            If Riferimento = idUnita Then
                Mesi = INullo(Rs.Fields("MesiAttivita"))
                If Mesi < 1 Or Mesi > 12 Then Motivo = IIf(Motivo = "", "", Motivo & ", ") & "mesi di attività"
            End If

            If Motivo <> "" Then
                'chiave "azienda:unità locale", letta da ControlloMud al doppio click
                Elenco.Add(New KeyValuePair(Of String, String)(CStr(INullo(Rs.Fields("AZIENDA"))) & ":" & CStr(Riferimento), _
                           Left(TNullo(Rs.Fields("RAGIONE_SOCIALE")) & Space(36), 36) & _
                           Left(TNullo(Rs.Fields("NOME_INSEDIAMENTO")) & Space(38), 38) & _
                           Left(CStr(Riferimento) & Space(10), 10) & Motivo))
            End If
            Rs.MoveNext()
        Loop
        Rs.Close()

        If Elenco.Count = 0 Then Return False

        If Not Silenzioso Then
            Dim Risultati As New ControlloMud
            Risultati.List1.DisplayMember = "Value"
            For Each Voce As KeyValuePair(Of String, String) In Elenco
                Risultati.List1.Items.Add(Voce)
            Next
            Risultati.ShowDialog()
        End If
        Return True
    End Function

#End Region

End Module
