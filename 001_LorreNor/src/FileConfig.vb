' Wraps one INI configuration file. The FileINI property must be set first, because it normalises
' the path. Apri then checks that path and creates an empty file if none exists. Leggi, LeggiBool
' and Scrivi read and write section/key values in that file through the Windows private-profile
' functions. SezioneConfigurazione returns the section name Configurazione, and the other
' constants are key names.
Option Strict Off
Option Explicit On 
Class FileConfig
    Friend Const DicConfigurazione As String = "Configurazione"
    Friend Const REGISTRO_STAMPA_CONTROLLO_OVERRIDE_COMMENTS = "StampaControlloOverrideComments"
    Friend Const REGISTRO_STAMPA_AVANZATA = "StampaRegistroAvanzata"
    Friend Const REGISTRO_DISATTIVA_STAMPA_DATI_INTERMEDIARIO = "DisattivaStampaDatiIntermediario"
    Friend Const REGISTRO_ABILITA_MANUTENZIONE = "AbilitaManutenzione"
    Friend Const DISABILITA_CONTROLLO_GIACENZA = "DisabilitaControlloGiacenza"
    Friend Const READONLY_MODE As String = "ReadOnlyMode"

    ''' <summary>
    ''' Full path of the INI file. It stays empty until FileINI is set, and every read and write
    ''' uses it.
    ''' </summary>
    Private m_FileINI As String

    Public Function Apri() As Boolean
        ' Without a path there is nothing to open, so the user is warned and False is returned.
        If m_FileINI = "" Then
            Beep()
            MsgBox("Il nome e la locazione del file di configurazione è un dato obbligatorio e deve essere indicato !", MsgBoxStyle.Critical, "Locazione File di Configurazione")
            Apri = False
            Exit Function
        End If

        On Error Resume Next

        Dim Res As String

        ' Dir returns an empty string when the file is missing. An invalid or unreachable location
        ' raises an error instead, which On Error Resume Next lets this test catch.
        Res = Dir(m_FileINI)
        If Err.Number <> 0 Then
            Beep()
            MsgBox("La locazione del file di configurazione non esiste oppure non è accessibile !" & vbCr & Str(Err.Number) & " " & Err.Description & vbCr & m_FileINI, MsgBoxStyle.Critical, "Locazione File di Configurazione")
            Apri = False
            Exit Function
        End If

        If Res = "" Then
            ' Opening for Output creates the missing file empty, and it is closed at once, so
            ' later profile calls find an existing file. File number 1 is used for this.
            FileOpen(1, m_FileINI, OpenMode.Output)
            If Err.Number <> 0 Then
                Beep()
                MsgBox("La locazione del file di configurazione non esiste oppure non è accessibile !" & vbCr & Str(Err.Number) & " " & Err.Description & vbCr & m_FileINI, MsgBoxStyle.Critical, "Locazione File di Configurazione")
                Apri = False
                Exit Function
            End If
            FileClose(1)
        End If

        On Error GoTo 0

        Apri = True

    End Function

    Public Function LeggiBool(ByRef Sezione As String, ByRef NomeParametro As String) As Boolean
        Dim valueString As String = Leggi(Sezione, NomeParametro)
        Dim returnValue As Boolean
        ' Boolean.TryParse accepts only True or False, ignoring case and surrounding spaces. A
        ' missing key, 1 or yes all give False.
        If Boolean.TryParse(valueString, returnValue) Then
            Return returnValue
        Else
            Return False
        End If
    End Function

    Public Function Leggi(ByRef Sezione As String, ByRef NomeParametro As String, Optional defaultValue As String = "") As String

        Dim ReturnString As String = ""
        Dim NewString As String
        Dim Size As Integer

        ' Uses a buffer of 512 spaces. Size is the number of characters copied, so Left drops the
        ' padding. Longer values are cut to fit the buffer.
        NewString = New String(Chr(32), 512)
        Size = GetPrivateProfileString(Sezione, NomeParametro, ReturnString, NewString, NewString.Length, m_FileINI)

        ' Size is 0 both for a missing key and for a key with an empty value, so both cases return
        ' defaultValue.
        If Size > 0 Then
            Leggi = Left(NewString, Size)
        Else
            Leggi = defaultValue
        End If

    End Function

    Public Sub Scrivi(ByRef Sezione As String, ByRef NomeParametro As String, ByRef ValoreParametro As String)
        ' The API result is discarded, so a failed write is not reported.
        Dim DummyReturn As Integer = WritePrivateProfileString(Sezione, NomeParametro, ValoreParametro, m_FileINI)
    End Sub

    Public Property FileINI() As String
        Get
            FileINI = m_FileINI
        End Get
        Set(ByVal NewValue As String)
            Dim TempValue As String

            ' An empty value is refused with a message, and the previous path is kept.
            If NewValue = "" Then
                Beep()
                MsgBox("Il nome e la locazione del file di configurazione è un dato obbligatorio e deve essere indicato !", MsgBoxStyle.Critical, "Controlli file di configurazione")
                Exit Property
            End If

            TempValue = CStr(NewValue)
            m_FileINI = TempValue

            ' A name without a backslash goes in the application folder, and a name without any
            ' dot gets .ini, so Config becomes <app folder>\Config.ini. The dot test looks at the
            ' whole path, so C:\dati.v1\config gets no extension.
            If InStr(1, m_FileINI, "\") = 0 Then
                m_FileINI = My.Application.Info.DirectoryPath + "\" + m_FileINI
            End If

            If InStr(1, m_FileINI, ".") = 0 Then
                m_FileINI += ".ini"
            End If

        End Set
    End Property

    ReadOnly Property SezioneConfigurazione As String
        Get
            Return DicConfigurazione
        End Get
    End Property


End Class
