' Holds the program's shared globals and constants, and adds helpers that compare two list-view
' rows through Win32 list-view messages. CompareDates and CompareValues each receive two item
' lParam values and a window handle, pass each lParam to a reader, and rank the pair according to
' sOrder. The readers find the row whose lParam matches with LVM_FINDITEM, then copy the text of
' sub-item colonna_lsw_pub with LVM_GETITEMTEXT. All readers share the module-level objFind and
' objItem buffers, so colonna_lsw_pub and sOrder must be set before any comparison runs.
Option Strict Off
Option Explicit On 

Module VariabiliCostanti

    '********** type objLists (Inizio)
    Public Structure LV_FINDINFO
        Dim flags As Integer
        Dim psz As String
        Dim lParam As Integer
        Dim pt As POINT
        Dim vkDirection As Integer
    End Structure

    ''' <summary>
    ''' Nested inside LV_FINDINFO; the readers here never set it.
    ''' </summary>
    Public Structure POINT
        Dim X As Integer
        Dim Y As Integer
    End Structure

    ''' <summary>
    ''' Receives sub-item text for LVM_GETITEMTEXT; the readers fill mask, iSubItem, pszText and
    ''' cchTextMax, and the control writes into pszText.
    ''' </summary>
    Public Structure LV_ITEM
        Dim mask As Integer
        Dim iItem As Integer
        Dim iSubItem As Integer
        Dim state As Integer
        Dim stateMask As Integer
        Dim pszText As String
        Dim cchTextMax As Integer
        Dim iImage As Integer
        Dim lParam As Integer
        Dim iIndent As Integer
    End Structure

    ''' <summary>
    ''' Three aliases of the same ANSI SendMessageA entry point that differ only in the lParam type,
    ''' so a structure can be passed by reference where the message expects a pointer.
    ''' </summary>
    Public Declare Function SendMessageLong Lib "user32" Alias "SendMessageA" (ByVal hwnd As Integer, ByVal Msg As Integer, ByVal wParam As Integer, ByVal lParam As Integer) As Integer
    Public Declare Function SendMessageAnyFind Lib "user32" Alias "SendMessageA" (ByVal hwnd As Integer, ByVal Msg As Integer, ByVal wParam As Integer, ByRef lParam As LV_FINDINFO) As Integer
    Public Declare Function SendMessageAnyItem Lib "user32" Alias "SendMessageA" (ByVal hwnd As Integer, ByVal Msg As Integer, ByVal wParam As Integer, ByRef lParam As LV_ITEM) As Integer

    ''' <summary>
    ''' Reused by every reader call; each call overwrites only the fields it sets, and the other
    ''' fields keep whatever an earlier call left in them.
    ''' </summary>
    Public objFind As LV_FINDINFO
    Public objItem As LV_ITEM

    ''' <summary>
    ''' Message ids are LVM_FIRST plus an offset, e.g. LVM_GETITEMTEXT = &amp;H1000 + 45 = 4141 and
    ''' LVM_FINDITEM = 4096 + 13 = 4109; the Decimal-typed ones are converted implicitly to Integer
    ''' because Option Strict is off.
    ''' </summary>
    Public Const LVM_FIRST As Integer = &H1000
    Public Const LVFI_PARAM As Short = &H1
    Public Const LVIF_TEXT As Integer = &H1
    Public Const LVM_GETITEMSTATE As Integer = &H1000 + 44
    Public Const LVM_GETITEMTEXT As Integer = LVM_FIRST + 45
    Public Const LVM_SETEXTENDEDLISTVIEWSTYLE As Decimal = LVM_FIRST + 54
    Public Const LVM_GETEXTENDEDLISTVIEWSTYLE As Decimal = LVM_FIRST + 55
    Public Const LVM_GETTEXTCOLOR As Decimal = LVM_FIRST + 35
    Public Const LVM_SETTEXTCOLOR As Decimal = LVM_FIRST + 36
    Public Const LVM_FINDITEM As Decimal = LVM_FIRST + 13
    Public Const LVM_SORTITEMS As Decimal = LVM_FIRST + 48

    ''' <summary>
    ''' Colour values in Win32 COLORREF byte order, lowest byte red, then green, then blue.
    ''' </summary>
    Public Const GIALLINO As Integer = &H80FFFF
    Public Const BIANCO As Integer = &HFFFFFF
    Public Const GRIGIO As Integer = &HC0C0C0
    ''' <summary>
    ''' Sub-item index read by both readers, and the flag that picks the direction of both
    ''' comparisons.
    ''' </summary>
    Public colonna_lsw_pub As Short
    Public sOrder As Boolean

    ''' <summary>
    ''' Returns 0 when the first item ranks ahead, 1 when the dates are equal and 2 otherwise; with
    ''' sOrder True the earlier date ranks ahead, with sOrder False the later one does.
    ''' </summary>
    Public Function CompareDates(ByVal lParam1 As Integer, ByVal lParam2 As Integer, ByVal hwnd As Integer) As Integer
        '-----------------------------------------------------------------
        Dim Date1 As Date
        Dim Date2 As Date

        ' A row whose cell is empty yields the default Date, which is earlier than any real date,
        ' so such rows gather at one end.
        Date1 = ListView_GetItemDate(lParam1, hwnd)
        Date2 = ListView_GetItemDate(lParam2, hwnd)

        If sOrder Then
            If Date1 < Date2 Then
                CompareDates = 0
            ElseIf Date1 = Date2 Then
                CompareDates = 1
            Else
                CompareDates = 2
            End If
        Else
            If Date1 > Date2 Then
                CompareDates = 0
            ElseIf Date1 = Date2 Then
                CompareDates = 1
            Else
                CompareDates = 2
            End If
        End If

    End Function

    ''' <summary>
    ''' Returns the default Date when the control copies no characters or only blanks; any other
    ''' text goes to CDate, which throws if it isn't a date.
    ''' </summary>
    Public Function ListView_GetItemDate(ByRef lParam As Integer, ByRef hwnd As Integer) As Date
        '------------------------------------------------------------------------------------------
        Dim ItemIndex As Integer
        Dim RetVal As Integer

        objFind.flags = LVFI_PARAM
        objFind.lParam = lParam
        ' A wParam of -1 starts the search before the first item, so the whole list is searched.
        ItemIndex = SendMessageAnyFind(hwnd, LVM_FINDITEM, -1, objFind)

        objItem.mask = LVIF_TEXT
        objItem.iSubItem = colonna_lsw_pub
        ' A 32-character buffer whose length is given to the control as cchTextMax; RetVal is the
        ' number of characters copied, so Left cuts off the padding.
        objItem.pszText = Space(32)
        objItem.cchTextMax = Len(objItem.pszText)

        RetVal = SendMessageAnyItem(hwnd, LVM_GETITEMTEXT, ItemIndex, objItem)

        If RetVal > 0 Then
            ' The blank check keeps CDate from ever receiving text that is only spaces.
            If Trim(Left(objItem.pszText, RetVal)) <> "" Then
                ListView_GetItemDate = CDate(Left(objItem.pszText, RetVal))
            End If
        End If

    End Function

    ''' <summary>
    ''' Same lookup as ListView_GetItemDate but with hwnd first; returns 0 when no characters are
    ''' copied, because the function value is then never assigned.
    ''' </summary>
    Public Function ListView_GetItemValueStr(ByRef hwnd As Integer, ByRef lParam As Integer) As Integer
        '-----------------------------------------------------------------
        Dim ItemIndex As Integer
        Dim RetVal As Integer

        objFind.flags = LVFI_PARAM
        objFind.lParam = lParam
        ItemIndex = SendMessageAnyFind(hwnd, LVM_FINDITEM, -1, objFind)

        objItem.mask = LVIF_TEXT
        objItem.iSubItem = colonna_lsw_pub
        objItem.pszText = Space(32)
        objItem.cchTextMax = Len(objItem.pszText)
        RetVal = SendMessageAnyItem(hwnd, LVM_GETITEMTEXT, ItemIndex, objItem)

        If RetVal > 0 Then
            ' Prefixing "0" adds a leading zero that leaves digits unchanged, e.g. "42" becomes
            ' "042" and CInt gives 42.
            ListView_GetItemValueStr = CInt("0" & Left(objItem.pszText, RetVal))
        End If

    End Function

    ''' <summary>
    ''' Same 0/1/2 scheme as CompareDates on integers: with sOrder False, values 7 and 3 give 0, 3
    ''' and 7 give 2, and 3 and 3 give 1.
    ''' </summary>
    Public Function CompareValues(ByVal lParam1 As Integer, ByVal lParam2 As Integer, ByVal hwnd As Integer) As Integer
        '-----------------------------------------------------------------
        Dim Value1 As Integer
        Dim Value2 As Integer

        ' Empty cells read as 0, so they rank with any real zero.
        Value1 = ListView_GetItemValueStr(hwnd, lParam1)
        Value2 = ListView_GetItemValueStr(hwnd, lParam2)

        If sOrder Then
            If Value1 < Value2 Then
                CompareValues = 0
            ElseIf Value1 = Value2 Then
                CompareValues = 1
            Else
                CompareValues = 2
            End If
        Else
            If Value1 > Value2 Then
                CompareValues = 0
            ElseIf Value1 = Value2 Then
                CompareValues = 1
            Else
                CompareValues = 2
            End If
        End If

    End Function
    '********** type objLists (Fine)

    Public VersioneDemo As Boolean
    Public PathDB As String
    Public DataBck As String
    Friend Const MUD_YEAR As Integer = 2025
    Public Const VERSIONE_BETA As Boolean = False
    'Flag per definire se la versione è speciale
    Public Const VersioneSpeciale As Boolean = False
    'Titolo dei messaggi: il titolo dell'applicazione
    Public ReadOnly Property NomeProdotto() As String
        Get
            ' Read from the assembly's title on every access, so it follows the assembly metadata
            ' rather than any stored value.
            Return My.Application.Info.Title
        End Get
    End Property

    'True=Versione Produttore - False=Versione Utilizzatore
    Public VersioneProduttore As Boolean = False
    Public Versione115 As Boolean

    'Modulo: Movimenti
    Public TipoMovSelezionato As Movimento.TipologiaMovimento
    Public RegistroSelezionato As UnitàLocale.TipologiaAttività
    Public RifiutoMovimento As Short

    'Filtro temporaneo per la gestione dei movimenti
    Public FiltroTemporaneo As String

    'Stringa per i moduli aggiuntivi
    Public AP As String
    Public SP As String

    'Caricamento automatico
    Public CaricoAutomatico As Boolean
    Public CodiceAlbo As Integer

    'aggiornamento quantita dei costi aggiuntivi
    Public AggiornaWrkQta As Boolean


    '------------------------------------------------------------------
    '   SEZIONE SISTEMA
    '------------------------------------------------------------------
    Public FileConfigurazione As New FileConfig

    ''' <summary>
    ''' Literal section and key strings; it is their values, not the constant names, that a lookup
    ''' matches on, so changing a value changes which entry is read.
    ''' </summary>
    Public Const SezioneParametri As String = "Parametri"
    Public Const SezioneSISTRI As String = "SISTRI"

    Public Const ParCodiceAttivazione As String = "CodiceAttivazione"   'valore del codice di attivazione
    Public Const ParInizioUtilizzo As String = "InizioUtilizzo" 'data di inizio utilizzo del programma
    Public Const DataBackup As String = "DataBackup"    'data dell'ultimo backup
    Public Const ParVersioneDatabase As String = "VERSIONEDB"
    Public Const ParUltimaAzienda As String = "CAZIENDE"
    Public Const ParUltimaUnità As String = "CUNITA"
    Public Const ParUltimaAutorizzazione As String = "CAUTORIZ"
    Public Const ParUltimoAutomezzo As String = "CAUTOMEZ"
    Public Const ParUltimoAutista As String = "CAUTISTI"
    Public Const ParUltimoRifiuto As String = "CRIFIUTI"
    Public Const ParUltimoMovimento As String = "CMOVRIF"   'ultimo codice movimento disponibile
    Public Const ParUltimoMud As String = "CMUD"    'ultimo codice Mud disponibile
    Public Const ParUltimoRifMud As String = "CRIFMUD"  'ultimo codice pratica mud disponibile
    Public Const ParUltimoAnaMud As String = "CANAMUD"  'ultimo codice record mud disponibile
    Public Const ParAutoUnitaLocale As String = "AUTO_UL_PR"    'se impostato ad 1 l'applicazione permette la gestione della appartenenza dei rifiuti alle unità locali
    Public Const ParAnnoCompetenza As String = "ANNO_COMP"
    Public Const ParUltimoColl As String = "LAST_LOGIN"
    Public Const ParAggWrkQuantita As String = "UPD_WRKQTA"
    Public Const ParAssemblyVersion As String = "VERSIONE_ASSEMBLY"

    Friend Const FULLVERSION_PLUGIN_NAME As String = "Qualaren.Ambiente.Full"
    Friend Const FATTURE_PLUGIN_NAME As String = "Qualaren.Ambiente.Fatturazione"
    Friend Const EOW_PLUGIN_NAME As String = "Qualaren.Ambiente.EOW"

    Friend Const FatturaReportName As String = "BozzaFattura.rpt"
    'variabile per sapere se il programma è in modalità lettura o meno
    Friend READONLY_MODE As Boolean = False

    '------------------------------------------------------------------
    '   SEZIONE DATABASE
    '------------------------------------------------------------------
    Public Sistema As New clsSistema

    '------------------------------------------------------------------
    '   SEZIONE PARAMETRI
    '------------------------------------------------------------------
    Public FunzioniParametri As New FrameParametri

    '------------------------------------------------------------------
    '   SEZIONE DATABASE
    '------------------------------------------------------------------
    Public FunzioniDatabase As New FrameDatabase
    ''' <summary>
    ''' Each New runs once when the module is initialised, giving four separate FrameDatabase
    ''' objects whose state is independent of the main FunzioniDatabase.
    ''' </summary>
    Public FunzioniDBStampe As New FrameDatabase
    Public FunzioniDBMud As New FrameDatabase
    Public FunzioniDBAlbo As New FrameDatabase

    '------------------------------------------------------------------
    '   SEZIONE REPORT
    '------------------------------------------------------------------
    Public FunzioniReports As New FrameReports

    '------------------------------------------------------------------
    '   SEZIONE ARCHIVI
    '------------------------------------------------------------------
    Public FunzioniArchivi As New FrameArchivi

    '------------------------------------------------------------------
    '   VARIABILI ARCHIVI
    '------------------------------------------------------------------
    Public UnitàLocaliAzienda As New Collection          'solo le unità locali dell'azienda scelta
    ''' <summary>
    ''' VB Collection objects are 1-based, so the first element of any of these lists is at index 1.
    ''' </summary>
    Public AutorizzazioniTrasporto As New Collection 'Collection contenente le AUTORIZZAZIONI AL TRANSPORTO (clsAutorizzazione)
    Public AutorizzazioniStoccaggio As New Collection 'Collection contenente le AUTORIZZAZIONI allo STOCCAGGIO (clsAutorizzazione)
    Public AutorizzazioniTrattamento As New Collection 'Collection contenente le AUTORIZZAZIONI al TRATTAMENTO (clsAutorizzazione)
    Public AutorizzazioniSmaltimento As New Collection 'Collection contenente le AUTORIZZAZIONI allo SMALTIMENTO (clsAutorizzazione)

    Public AutomezziUnitàLocale As New Collection       'solo gli automezzi dell'unità locale scelta
    Public AutistiUnitàLocale As New Collection         'solo gli autisti dell'unità locale scelta
    ''' <summary>
    ''' Declaring (4) gives five elements, indices 0 through 4, one for each role listed below.
    ''' </summary>
    Public UnitàLocaleMovimento(4) As Short             'ARRAY DI INTERI CONTENENTE LA KEY DELLE UNITA LOCALI COINVOLTE NEL MOVIMENTO IN GESTIONE PER OGNI SUO RIFIUTO
    '(0) Produttore
    '(1) DestinazioneIniziale
    '(2) DestinazioneFinale
    '(3) Trasportatore
    '(4) Competenza


    'collection contenente gli oggetti RigaMovimento
    Public ListaRigheMovimento As New Collection

End Module
