' Gathers shared helpers for backups, hazard-class filters and SQL literal text. BackupHelper gets
' one backup folder from EnsureBackupPath, gzips the database into it through SaveCompressedFile
' and prunes it by creation year. It can also have 7za.exe pack a temp copy of the database with
' recent logs into a zip in the user's Personal folder. ClassiPericoloHelper turns lists of HP
' codes into comma-joined text and back, and reads a filter setting that holds an AND/OR choice
' and a code list. It then builds SQL conditions that test each code against
' RIGHE_MOVIMENTI.CLASSE_PERICOLO, while dbHelper formats decimals, dates and booleans as text for
' SQL statements.
Imports System.Collections.Generic
Imports System.Data.OleDb
Imports dv.Plugin.Connector
Imports System.Linq
Imports System.IO
Imports System.IO.Compression

''' <summary>
''' Backups go to CommonApplicationData\LorreNor\Backup, and CleanUpBackupFolder deletes by age
''' from that same folder.
''' </summary>
Public Class BackupHelper
    ''' <summary>
    ''' Backup name suffixes: a suffix given to SaveCompressedBackup goes between the timestamp and
    ''' "_Ambiente2000.gzip".
    ''' </summary>
    Friend Const KEY_BKP_NAME_SUFFIX_PRESTAMPA_REGISTRO = "PreStampaRegistro"
    Friend Const KEY_BKP_NAME_SUFFIX_STAMPA_REGISTRO = "StampaRegistro"
    Friend Const KEY_BKP_NAME_SUFFIX_CHIUSURA_ANNO = "ChiusuraAnno"
    Friend Const KEY_BKP_NAME_SUFFIX_MUD = "MUD"
    ''' <summary>
    ''' Configuration key that CleanUpBackupFolder reads for the number of years of backups to keep.
    ''' </summary>
    Friend Const KEY_BKP_ANNI_SCADENZA = "AnniScadenzaBackup"

    ''' <summary>
    ''' Saves a compressed backup version of the current LorreNor database
    ''' </summary>
    ''' <returns>True if successfully performed</returns>
    ''' <remarks></remarks>
    Public Shared Function SaveCompressedBackup(Optional nameSuffix As String = "") As Boolean
        Dim backupFolder As String
        Dim currentDateTime As DateTime = Date.Now
        ' Path of the live database file, which is the source of the backup.
        Dim dbFullFileName As String = CStr(VariabiliCostanti.FunzioniDatabase.NomeDatabase)

        ' This call is outside the Try, so a failure creating the folder reaches the caller
        ' instead of returning False.
        backupFolder = EnsureBackupPath()
        ' With suffix MUD the name is the 14-digit timestamp, then MUD_Ambiente2000.gzip. HH is
        ' the 24-hour clock.
        Dim backupFileName As String = currentDateTime.ToString("yyyyMMddHHmmss") & nameSuffix & "_Ambiente2000.gzip"
        ' Two backups with the same suffix in the same second get the same name, and File.Create
        ' in SaveCompressedFile replaces the first.
        Dim zipFileName As String = Path.Combine(backupFolder, backupFileName)

        Try
            ' Runs in safe mode, so the compressed bytes come from a temp copy and the live file
            ' is only copied. SaveCompressedFile already turns its own errors into False.
            Return SaveCompressedFile(dbFullFileName, zipFileName, True)
        Catch ex As Exception
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Creates CommonApplicationData\LorreNor and then its Backup subfolder when they are missing,
    ''' and returns the Backup path. Calling it again changes nothing.
    ''' </summary>
    Public Shared Function EnsureBackupPath() As String
        Dim backupFolder As String
        backupFolder = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData), "LorreNor")
        If Not Directory.Exists(backupFolder) Then
            Directory.CreateDirectory(backupFolder)
        End If

        backupFolder = Path.Combine(backupFolder, "Backup")
        If Not Directory.Exists(backupFolder) Then
            Directory.CreateDirectory(backupFolder)
        End If

        Return backupFolder
    End Function

    ''' <summary>
    ''' Writes sourceFileName as one gzip stream to zipFileName and replaces any existing file. In
    ''' safeMode the source is copied to a new temp file, read from there, and the copy is deleted
    ''' in Finally; otherwise the source is read directly. Any exception yields False.
    ''' </summary>
    Public Shared Function SaveCompressedFile(sourceFileName As String, zipFileName As String, safeMode As Boolean) As Boolean
        Dim tempFileName As String = String.Empty
        Try
            If safeMode Then
                tempFileName = Path.GetTempFileName
                File.Copy(sourceFileName, tempFileName, True)
            Else
                tempFileName = sourceFileName
            End If

            Using fs As Stream = File.Create(zipFileName), zs As New GZipStream(fs, CompressionMode.Compress)

            Dim Buffer() As Byte 'declare a buffer
            ' The whole file is held in memory and written in one call, so memory use grows with
            ' the database size.
            Buffer = File.ReadAllBytes(tempFileName) 'write the file to the buffer 

            zs.Write(Buffer, 0, Buffer.Length)

            zs.Close()
            zs.Dispose() 'dispose the stream object
            End Using

            ' Checked after the Using block has closed the streams, when the gzip data is
            ' complete. True only means the file exists; its content is not verified.
            Return File.Exists(zipFileName)
        Catch ex As Exception
            Return False
        Finally
            ' The safeMode test matters: without safe mode tempFileName holds the caller's source
            ' path, which must not be deleted.
            If (safeMode AndAlso
                Not String.IsNullOrEmpty(tempFileName) AndAlso
                File.Exists(tempFileName)) Then
                File.Delete(tempFileName)
            End If
        End Try
    End Function

    ''' <summary>
    ''' Delete backup files older than n years
    ''' </summary>
    ''' <remarks></remarks>
    Friend Shared Sub CleanUpBackupFolder()
        ' Every file in the backup folder is a candidate, not only .gzip backups. Age is compared
        ' by calendar year of creation. With 1 year kept, in year N files from N-2 or earlier are
        ' deleted and all of N-1 stays. The default is 1, also used for an unparsable setting.
        Dim backupFolder As New IO.DirectoryInfo(EnsureBackupPath())
        ' The file list is taken once, before any deletion.
        Dim allFiles = backupFolder.GetFiles
        Dim bkpMaxYears As Integer
        If Not Integer.TryParse(VariabiliCostanti.FileConfigurazione.Leggi(VariabiliCostanti.FileConfigurazione.SezioneConfigurazione, KEY_BKP_ANNI_SCADENZA, 1), bkpMaxYears) Then
            bkpMaxYears = 1
        End If

        For Each fi As IO.FileInfo In allFiles
            Dim fileModified As DateTime = fi.CreationTime
            ' With a setting of 0, every file not created in the current calendar year is deleted.
            If fileModified.Year < Date.Now.Year - bkpMaxYears Then
                ' There is no Try here, so a failed delete ends the loop and reaches the caller,
                ' and later files stay.
                fi.Delete()
            End If
        Next

    End Sub

    ''' <summary>
    ''' Save the actual debuglog and current DB in a zip file for general backup purposes. Does not compress the packaged file.
    ''' </summary>
    ''' <returns>True if successfully saved</returns>
    ''' <remarks></remarks>
    Public Shared Function SaveLogPackage() As Boolean
        ' The first two entries are exact file names; the third is a wildcard pattern for
        ' GetFiles.
        Dim logFilesToPack As String() = {"AmbienteDebug.log",
                                      "dv.Plugin.Connector.txt",
                                      "*CaricoScarico.log"}
        Try
            Dim fileToPack As New List(Of FileInfo)
            Dim tempFolder As DirectoryInfo
            Dim zipFileNamePath As String
            Dim zip7ExtFile As String
            Dim tempBackupFilename As String
            Dim tmpDbDestinationFilename As String

            ' Logs are looked for in the folder named by the TEMP environment variable.
            tempFolder = New IO.DirectoryInfo(Environment.GetEnvironmentVariable("Temp"))

            ' "hh" is the 12-hour clock, so copies made twelve hours apart share a name, and Copy
            ' with True overwrites.
            tmpDbDestinationFilename = Path.Combine(Path.GetTempPath, Date.Now.ToString("yyyyMMdd-hhmm") & "_Ambiente2000.mdb")
            File.Copy(CStr(VariabiliCostanti.FunzioniDatabase.NomeDatabase), tmpDbDestinationFilename, True)

            fileToPack.Add(New FileInfo(tmpDbDestinationFilename))

            If IO.File.Exists(IO.Path.Combine(tempFolder.FullName, logFilesToPack(0))) Then
                ' GetFiles with the exact name as its pattern returns that file, and the first
                ' match is taken.
                fileToPack.Add(tempFolder.GetFiles(logFilesToPack(0))(0))
            End If

            If IO.File.Exists(IO.Path.Combine(tempFolder.FullName, logFilesToPack(1))) Then
                fileToPack.Add(tempFolder.GetFiles(logFilesToPack(1))(0))
            End If

            ' Adds at most the four most recently written matching logs, fewer if fewer exist, and
            ' nothing if none match.
            fileToPack.AddRange(From fi In tempFolder.GetFiles(logFilesToPack(2)) Order By fi.LastWriteTime Descending Take 4)

            ' Pack it using 7za.exe
            zipFileNamePath = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.Personal),
                                           "LorreNor_Logpack.zip")
            ' Removed first so that the 7za "a" command builds a fresh archive instead of adding
            ' to an old one.
            If File.Exists(zipFileNamePath) Then
                File.Delete(zipFileNamePath)
            End If

            ' 7za.exe is expected in the folder of the running assembly. If it is absent,
            ' Process.Start throws and the function returns False.
            zip7ExtFile = Path.Combine(Path.GetDirectoryName(System.Reflection.Assembly.GetExecutingAssembly().Location),
                                            "7za.exe")

            Dim sb1 As New Text.StringBuilder
            For Each fileToZip As FileInfo In fileToPack
                ' Each path is quoted and followed by a space, so paths that contain spaces stay
                ' single arguments.
                sb1.AppendFormat("""{0}"" ", fileToZip.FullName)
            Next
            Dim psi As New ProcessStartInfo(zip7ExtFile)
            ' Command line: the "a" command, the quoted archive path, then the quoted list of
            ' files.
            psi.Arguments = " a """ & zipFileNamePath & """ " & sb1.ToString
            psi.WindowStyle = ProcessWindowStyle.Hidden
            ' After 30 seconds 7za is stopped, then the temp DB copy is deleted. True means 7za
            ' exited with code 0.
            Dim packed As Boolean
            Using p As System.Diagnostics.Process = System.Diagnostics.Process.Start(psi)
                If Not p.WaitForExit(30000) Then 'add a timeout to prevent indefinite waiting for 7za.exe shutdown
                    p.Kill()
                    p.WaitForExit()
                End If
                packed = (p.ExitCode = 0)
            End Using

            If File.Exists(tmpDbDestinationFilename) Then
                File.Delete(tmpDbDestinationFilename)
            End If

            Return packed


        Catch ex As Exception
            Return False
        End Try


    End Function


End Class

''' <summary>
''' Stores, restores and applies a filter on hazard classes HP1 to HP15. Codes are kept as
''' comma-joined text and matched with a trailing comma.
''' </summary>
Friend Class ClassiPericoloHelper
    Public Enum FilterLogicalOperator As Integer
        LogicalAND
        LogicalOR
    End Enum
    Friend Const KEY_FILTRO_MAG_CLASSI_PERICOLO As String = "FiltroMagClassiPericolo"
    Friend Const SEPARATOR_CHAR As String = ","

    ''' <summary>
    ''' The fifteen selectable codes. The comma matching in GetAsComparableString keeps HP1 from
    ''' matching inside HP10 to HP15.
    ''' </summary>
    Friend Shared CLASSI_PERICOLO As String() = {"HP1", "HP2", "HP3", "HP4", "HP5", "HP6", "HP7", "HP8", "HP9", "HP10", "HP11", "HP12", "HP13", "HP14", "HP15"}

    Private bc As CheckBox

    ''' <summary>
    ''' Example: items "HP1" and "HP3" give "HP1,HP3", and an empty list gives "". Each item is
    ''' converted to String.
    ''' </summary>
    Friend Shared Function SerializeClassiPericolo(checkedItemsList As Object) As String
        Dim sb As New Text.StringBuilder
        Dim singleChecked As String

        For Each singleChecked In CType(checkedItemsList, System.Collections.IEnumerable)
            sb.AppendFormat("{0}{1}", singleChecked, ",")
        Next
        Return sb.ToString.TrimEnd(","c)
    End Function

    ''' <summary>
    ''' Inverse of SerializeClassiPericolo. An empty string gives a one-element array holding "".
    ''' </summary>
    Friend Shared Function DeserializeClassiPericolo(serializedData As String) As String()
        Dim retArr As String()
        retArr = serializedData.Split(","c)
        Return retArr
    End Function

    ''' <summary>
    ''' The trailing comma makes "HP1" search for "HP1,", which does not occur in "HP10,".
    ''' </summary>
    Friend Shared Function GetAsComparableString(classePericolo As String) As String
        Return classePericolo & ","
    End Function

    Friend Shared Sub InitializeCheckedListBoxControl(ByRef checkedListBoxControl As CheckedListBox)
    End Sub

    ''' <summary>
    ''' Unchecks every item, then checks the items named in the serialized text.
    ''' </summary>
    Friend Shared Sub PopulateCheckedListBox(ByRef checkedListBoxControl As CheckedListBox, serializedClassiPericolo As String)
        Dim checkedItemsArr As String()
        Dim singleCheckedListBoxItem As String

        checkedItemsArr = DeserializeClassiPericolo(serializedClassiPericolo)

        Dim indx As Integer
        ' ToArray takes a copy, because unchecking items changes CheckedIndices while the loop
        ' runs.
        For Each indx In checkedListBoxControl.CheckedIndices.Cast(Of Integer)().ToArray()
            checkedListBoxControl.SetItemChecked(indx, False)
        Next

        For Each singleCheckedListBoxItem In checkedItemsArr
            Try
                ' For unknown or empty text FindStringExact gives -1, SetItemChecked(-1) throws
                ' ArgumentOutOfRangeException, and the catch skips that entry.
                checkedListBoxControl.SetItemChecked(checkedListBoxControl.FindStringExact(singleCheckedListBoxItem), True)
            Catch ex As ArgumentOutOfRangeException
            End Try
        Next
    End Sub

    ''' <summary>
    ''' The setting is split on "|". The first section is "label:value", and a value of "AND" gives
    ''' LogicalAND while any other value gives LogicalOR.
    ''' </summary>
    Friend Shared Function ConfigGetLogicalOperator() As FilterLogicalOperator
        Dim retLO As FilterLogicalOperator
        Dim configSplit As String()
        Dim sectionSplit As String()
        Dim serialized As String

        serialized = VariabiliCostanti.FileConfigurazione.Leggi(VariabiliCostanti.FileConfigurazione.SezioneConfigurazione, KEY_FILTRO_MAG_CLASSI_PERICOLO, "")
        configSplit = serialized.Split("|"c)
        ' A missing setting or one without "|" exits early and returns the default 0, which is
        ' LogicalAND.
        If configSplit.Length = 1 Then
            ' serialization error
            Exit Function
        End If

        sectionSplit = configSplit(0).Split(":"c)
        If sectionSplit(1) = "AND" Then
            retLO = FilterLogicalOperator.LogicalAND
        Else
            retLO = FilterLogicalOperator.LogicalOR
        End If

        Return retLO
    End Function

    ''' <summary>
    ''' Returns the value after ":" in the second "|" section, or "" when there is no "|". Example:
    ''' "a:OR|b:HP4,HP7" gives "HP4,HP7".
    ''' </summary>
    Friend Shared Function ConfigGetSerializedClassiPericolo() As String
        Dim retSer As String
        Dim configSplit As String()
        Dim sectionSplit As String()
        Dim serialized As String

        serialized = VariabiliCostanti.FileConfigurazione.Leggi(VariabiliCostanti.FileConfigurazione.SezioneConfigurazione, KEY_FILTRO_MAG_CLASSI_PERICOLO, "")
        configSplit = serialized.Split("|"c)
        If configSplit.Length = 1 Then
            Return String.Empty
        End If

        sectionSplit = configSplit(1).Split(":"c)
        retSer = sectionSplit(1)

        Return retSer
    End Function

    ''' <summary>
    ''' Example: items "HP1" and "HP10" with "OR" give " Instr(... &amp; ",", "HP1,") &gt; 0 OR
    ''' Instr(... &amp; ",", "HP10,") &gt; 0 ". The final trim removes only one trailing operator,
    ''' so at least one item is expected.
    ''' </summary>
    Friend Shared Function GetSqlFilter(logicalOperator As String, checkedItemsList As Object) As String
        Dim retFlt As String = ""
        Dim singleChecked As String

        For Each singleChecked In CType(checkedItemsList, System.Collections.IEnumerable)
            ' A comma is appended to the column value, so its last code also ends in a comma:
            ' "HP3,HP1" becomes "HP3,HP1,", which contains "HP1,".
            retFlt &= String.Format(" Instr(RIGHE_MOVIMENTI.CLASSE_PERICOLO & ""{0}"", ""{1}"") > 0 {2}", ",", GetAsComparableString(singleChecked), logicalOperator)
        Next
        ' pulisci l'ultimo AND/OR
        retFlt = retFlt.Substring(0, retFlt.Length - logicalOperator.Length)
        Return retFlt
    End Function

    ''' <summary>
    ''' Same condition as GetSqlFilter, built from the saved setting. AND requires every saved code
    ''' to be present and OR requires any one; with no saved codes it returns "".
    ''' </summary>
    Friend Shared Function ConfigGetSqlFilter() As String
        Dim retSqlFlt As String = ""
        Dim serializedClassiPericolo As String
        Dim delimitatorCmp As String
        Dim singleClassePericolo As String

        ' The operator and the code list are each read from the configuration by separate calls.
        If ConfigGetLogicalOperator() = FilterLogicalOperator.LogicalAND Then
            delimitatorCmp = "AND"
        Else
            delimitatorCmp = "OR"
        End If

        serializedClassiPericolo = ConfigGetSerializedClassiPericolo()
        If String.IsNullOrEmpty(serializedClassiPericolo) Then
            Return String.Empty
        End If

        For Each singleClassePericolo In serializedClassiPericolo.Split(","c)
            retSqlFlt &= String.Format(" Instr(RIGHE_MOVIMENTI.CLASSE_PERICOLO & ""{0}"", ""{1}"") > 0 {2}",
                                       ",",
                                       GetAsComparableString(singleClassePericolo),
                                       delimitatorCmp)
        Next
        ' pulisci l'ultimo AND/OR
        retSqlFlt = retSqlFlt.Substring(0, retSqlFlt.Length - delimitatorCmp.Length)
        Return retSqlFlt
    End Function


End Class

''' <summary>
''' Formats values as text for SQL statements built by string concatenation.
''' </summary>
Public Class dbHelper

    Public Shared Function DecimalToDbNumberString(number As Decimal) As String
        ' "0.0000" always gives four decimals with rounding; the culture's comma separator is
        ' replaced by a dot. Example: 3.14159 gives "3.1416", or "3,1416" before the replace under
        ' a comma culture.
        DecimalToDbNumberString = number.ToString("0.0000").Replace(",", ".")
    End Function

    Public Shared Function DateToDbDateString(value As DateTime) As String
        ' The invariant culture keeps "/" literal. The result is zero-padded year/month/day, and
        ' the time part is dropped.
        DateToDbDateString = value.ToString("yyyy/MM/dd", Globalization.CultureInfo.InvariantCulture)
    End Function

    Public Shared Function BoolToDbBitString(value As Boolean) As String
        ' -1 is the numeric value of True in VB and in Access Yes/No fields, and 0 is False.
        BoolToDbBitString = "0"
        If value Then BoolToDbBitString = "-1"
    End Function

    Public Shared Function DbBitStringToBool(value As String) As Boolean
        DbBitStringToBool = False
        ' Only exactly "-1" gives True; "1" or "True" give False.
        If value = "-1" Then DbBitStringToBool = True
    End Function
End Class
