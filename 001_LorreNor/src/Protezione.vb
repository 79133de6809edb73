' Stores and reads settings through GetSetting and SaveSetting under an application name made from
' KEY_REG plus "P" or "O", chosen by VersioneProduttore, in section "Register". Value names and
' values both pass through Code, which shifts each character up by 120, and reads reverse the
' shift with DeCode. RestoreLicence works directly on those two registry paths, moving values K1
' and K2 to new value names and deleting the originals.
Option Strict Off
Option Explicit On

Module Protezione

    Structure APK
        Dim RgK1 As String
        Dim RgK2 As String
        Dim RgK3 As String
    End Structure

    'Global Var Pubbliche della Sicurezza
    Public AgP As APK
    Public Const K1 As String = "DAYOFINSTALLATION"
    Public Const K2 As String = "IDSTATION"
    Public Const K3 As String = "ACTIVATIONCODE"
    Public Const KEY_REG As String = "ANT21X"


    ''' <summary>
    ''' Replaces each character in place through the Mid statement; for example "A" (code 65)
    ''' becomes Chr(185). An empty string comes back unchanged.
    ''' </summary>
    Public Function Code(ByVal MyString As String) As String
        Dim i As Short

        For i = 1 To Len(MyString)
            Mid(MyString, i, 1) = Chr(Asc(Mid(MyString, i, 1)) + 120)
        Next i
        Code = MyString

    End Function

    ''' <summary>
    ''' Reverses Code by subtracting 120 per character, so Chr(185) goes back to "A". A code below
    ''' 120 would go negative and is clamped to Chr(0).
    ''' </summary>
    Public Function DeCode(ByVal MyString As String) As String
        Dim i As Short
        Dim NChar As Short

        For i = 1 To Len(MyString)
            NChar = Asc(Mid(MyString, i, 1)) - 120
            If NChar < 0 Then
                NChar = 0
            End If
            Mid(MyString, i, 1) = Chr(NChar)
        Next i

        DeCode = MyString

    End Function

    Public Function Registro_Leggi(ByRef Chiave As String) As String

        Dim ver As String
        Dim Valore As String

        ' This must make the same choice as Registro_Scrivi, or the value is looked up under the
        ' other application name.
        ver = IIf(VersioneProduttore = True, "P", "O")

        ' The name is bracketed and encoded exactly as it was when written. A missing value
        ' returns the default "", which decodes and trims to "".
        Valore = Trim(DeCode(GetSetting(KEY_REG & ver, "Register", Code("[" & Chiave & "]"), "")))

        Registro_Leggi = Valore

    End Function

    Public Function Registro_Scrivi(ByRef Chiave As String, ByRef Valore As String) As Boolean
        Dim ver As String


        Registro_Scrivi = False

        ver = IIf(VersioneProduttore = True, "P", "O")
        SaveSetting(KEY_REG & ver, "Register", Code("[" & Chiave & "]"), Code(Valore))
        ' True is set only after SaveSetting returns; an exception from SaveSetting goes to the
        ' caller instead of producing False.
        Registro_Scrivi = True

    End Function
    ''' <summary>
    ''' Descrizione codice: Recupera K1 e K2 dal registry (che non sono ri-generabili), 
    ''' li copia sotto nomi alternativi ed elimina le vecchie chiavi
    ''' </summary>
    Friend Sub RestoreLicence()
        ' These paths are where SaveSetting keeps the "O" and "P" application names built from
        ' KEY_REG.
        RestoreRegistryKey("Software\\VB and VBA Program Settings\\ANT21XO\\Register")
        RestoreRegistryKey("Software\\VB and VBA Program Settings\\ANT21XP\\Register")
    End Sub

    Private Sub RestoreRegistryKey(ByVal registryKeyPath As String)

        Dim dayOfInstallationStr As String = String.Empty
        Dim stationIdStr As String = String.Empty

        Try
            ' If the key is absent, OpenSubKey returns Nothing and this call raises
            ' NullReferenceException, which is handled below as a silent return.
            dayOfInstallationStr = My.Computer.Registry.CurrentUser.OpenSubKey(registryKeyPath, True).GetValue("K1")
            stationIdStr = My.Computer.Registry.CurrentUser.OpenSubKey(registryKeyPath, True).GetValue("K2")

            ' Values move only when K1 has content. A missing value gives Nothing, which Trim
            ' turns into "", so a run after the deletes changes nothing.
            If Not String.IsNullOrEmpty(Trim(dayOfInstallationStr)) Then
                My.Computer.Registry.CurrentUser.OpenSubKey(registryKeyPath, True).SetValue("Ó¹»ÌÁÎ¹ÌÁÇÆ»Ç¼½Õ", dayOfInstallationStr)
                My.Computer.Registry.CurrentUser.OpenSubKey(registryKeyPath, True).SetValue("Ó¼¹ÑÇ¾ÁÆËÌ¹ÄÄ¹ÌÁÇÆÕ", stationIdStr)
                My.Computer.Registry.CurrentUser.OpenSubKey(registryKeyPath, True).DeleteValue("K1")
                My.Computer.Registry.CurrentUser.OpenSubKey(registryKeyPath, True).DeleteValue("K2")
            End If

        Catch ex As NullReferenceException
            ' Il programma è stato eseguito in versione un utente (Master) - non esiste la versione dell'amministratore
            Return
        Catch ex As Exception
            MessageBox.Show(ex.Message & vbNewLine & ex.StackTrace, "Recupero licenza")
        End Try
    End Sub

End Module
