' Converts a fixed-width text file, one record per line, into an indented XML document: each line
' is read, switched on its first two characters, and cut at fixed character positions into
' elements. XX lines produce a self-contained MOD_MR header, partly filled from the form's text
' boxes. AA lines open a DICH with its SEZ_ANA block. BA lines open an SCH_RIF inside SEZ_RIF and
' RIFIUTI_SPECIALI, and BB lines add RT, DR or TE modules to that SCH_RIF. Two local strings
' remember the last AA and BA lines, so elements still open are closed by the next AA or BA, or
' after the loop. The result is written through the run-time file functions, then read back and
' rewritten as UTF-8; any run-time error is shown in a message box and the function returns False.
Imports Microsoft.VisualBasic.Compatibility

Partial Friend Class frmMUD
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns True only when every input line has been processed and the UTF-8 rewrite has
    ''' finished. On any error it returns the default False, and FileOUT may be left holding a
    ''' partial document. Neither argument is assigned inside the function, although both are passed
    ''' ByRef.
    ''' </summary>
    Public Function ScriviFileXML(ByRef FileIN As String, ByRef FileOUT As String) As Boolean

        ' i is the input file number and k the output file number. Both are declared at function
        ' level so the cleanup at L0 can close them on either path.
        Dim i As Short, k As Short
        Dim strTrasf As String
        ' Holds the last AA line read. Non-empty means a DICH element is open and must be closed
        ' before the next DICH starts or when the input ends.
        Dim SwitchTipoScheda As String = ""
        Dim SwitchCER As String
        ' These three are reset to "00000" at each BA line and overwritten by the BB line of the
        ' matching module type. Each value is printed only inside the BB branch that sets it.
        Dim NumModuliRifRT As String
        Dim NumModuliRifDR As String
        Dim NumModuliRifTE As String
        ' Holds the last BA line of the current DICH. Non-empty means SCH_RIF, RIFIUTI_SPECIALI
        ' and SEZ_RIF are open. An AA line clears it, so the first BA of the next DICH reopens the
        ' two outer elements.
        Dim SwitchTipoModulo As String = ""
        Dim RecordLetto As String

        ' From here on, any run-time error jumps to L1, including a failed open or a read past the
        ' end of the input.
        On Error GoTo L1

        ' SP is concatenated in front of every printed line and set to Space(n) before each group
        ' of lines, giving four spaces per nesting depth. It starts empty for the XML declaration
        ' and the root element.
        VariabiliCostanti.SP = ""

        ' FreeFile is called once before the output is opened and again before the input is
        ' opened, so the two file numbers differ.
        k = FreeFile()

        FileOpen(k, FileOUT, OpenMode.Output)
        PrintLine(k, VariabiliCostanti.SP & "<?xml version=" & VariabiliCostanti.AP & "1.0" & VariabiliCostanti.AP & " encoding=" & VariabiliCostanti.AP & "UTF-8" & VariabiliCostanti.AP & "?>")
        ' The root MUD element stays open for the whole loop and is closed only after the last
        ' record.
        PrintLine(k, VariabiliCostanti.SP & "<MUD xmlns:xs=" & VariabiliCostanti.AP & "http://www.w3.org/2001/XMLSchema" & VariabiliCostanti.AP & " elementFormDefault=" & VariabiliCostanti.AP & "qualified" & VariabiliCostanti.AP & " attributeFormDefault=" & VariabiliCostanti.AP & "unqualified" & VariabiliCostanti.AP & ">")
        i = FreeFile()
        FileOpen(i, FileIN, OpenMode.Input)
        ' Loop Until tests EOF only after each read, so LineInput runs at least once. An empty
        ' input file therefore raises a read error that goes to L1.
        Do
            RecordLetto = LineInput(i)
            ' The first two characters select the record type; a line shorter than two characters
            ' yields itself, so an empty line falls into Case Else. Mid returns an empty string
            ' for positions past the end of a line, so a short record yields empty elements rather
            ' than an error.
            Select Case Strings.Left(RecordLetto, 2)
                ' The XX block is opened and closed here and does not touch either switch
                ' variable. It can appear anywhere in the input, but outside an open DICH its
                ' MOD_MR lands directly under MUD.
                Case "XX"
                    VariabiliCostanti.SP = Space(4)
                    PrintLine(k, VariabiliCostanti.SP & "<MOD_MR>")

                    VariabiliCostanti.SP = Space(8)
                    PrintLine(k, VariabiliCostanti.SP & "<RELEASE>RAC-IT-04.00.00</RELEASE>")
                    ' Creation date and time come from the clock when the line is written, not
                    ' from the record. The Replace turns any period in the formatted time into a
                    ' colon.
                    PrintLine(k, VariabiliCostanti.SP & "<CREAZIONE_FILE_DATA>" & VB6.Format(Now, "YYYY-MM-DD") & "</CREAZIONE_FILE_DATA>")
                    PrintLine(k, VariabiliCostanti.SP & "<CREAZIONE_FILE_ORA>" & Replace(VB6.Format(Now, "HH:MM:SS"), ".", ":") & "</CREAZIONE_FILE_ORA>")
                    ' The two counts come from five-character fields at positions 40 and 58. Val
                    ' followed by Format pads each to nine digits: " 42  " gives 42 and then
                    ' 000000042, and a blank field gives 000000000.
                    strTrasf = Mid(RecordLetto, 40, 5)
                    PrintLine(k, VariabiliCostanti.SP & "<NUM_SEZ_ANAG>" & VB6.Format(Val(strTrasf), "000000000") & "</NUM_SEZ_ANAG>")
                    strTrasf = Mid(RecordLetto, 58, 5)
                    PrintLine(k, VariabiliCostanti.SP & "<NUM_SEZ_RIF>" & VB6.Format(Val(strTrasf), "000000000") & "</NUM_SEZ_RIF>")
                    ' The three remaining section counts are always written as zero, whatever the
                    ' XX line contains.
                    PrintLine(k, VariabiliCostanti.SP & "<NUM_SEZ_VFU>000000000</NUM_SEZ_VFU>")
                    PrintLine(k, VariabiliCostanti.SP & "<NUM_SEZ_RAEE>000000000</NUM_SEZ_RAEE>")
                    PrintLine(k, VariabiliCostanti.SP & "<NUM_SEZ_AEE>000000000</NUM_SEZ_AEE>")
                    PrintLine(k, VariabiliCostanti.SP & "<SOGGETTO_COMPILATORE>")

                    ' The compiling subject comes from the form's text boxes, not from the record,
                    ' so the form must be filled in before this method runs.
                    VariabiliCostanti.SP = Space(12)
                    ' The tax code is trimmed, then padded or cut to exactly 16 characters: "ABC"
                    ' becomes ABC followed by 13 spaces, and a 20-character value loses its last
                    ' 4.
                    strTrasf = Strings.Left(Trim(txtCodiceFiscale.Text) & Space(16), 16)
                    PrintLine(k, VariabiliCostanti.SP & "<CODICE_FISCALE>" & strTrasf & "</CODICE_FISCALE>")
                    strTrasf = PulisciStringaXML(Trim(txtNome.Text))
                    PrintLine(k, VariabiliCostanti.SP & "<RAGIONE_SOCIALE>" & strTrasf & "</RAGIONE_SOCIALE>")
                    ' The remaining boxes are only trimmed; of the boxes, only the name and the
                    ' street go through PulisciStringaXML.
                    strTrasf = Trim(txtISTAT.Text)
                    PrintLine(k, VariabiliCostanti.SP & "<ISTAT_COMUNE>" & strTrasf & "</ISTAT_COMUNE>")
                    strTrasf = PulisciStringaXML(Trim(txtVia.Text))
                    PrintLine(k, VariabiliCostanti.SP & "<INDIRIZZO>" & strTrasf & "</INDIRIZZO>")
                    strTrasf = Trim(txtCivico.Text)
                    PrintLine(k, VariabiliCostanti.SP & "<NUM_CIVICO>" & strTrasf & "</NUM_CIVICO>")
                    strTrasf = Trim(txtCAP.Text)
                    PrintLine(k, VariabiliCostanti.SP & "<CAP>" & strTrasf & "</CAP>")
                    strTrasf = Trim(txtPrefisso.Text)
                    PrintLine(k, VariabiliCostanti.SP & "<PREFISSO_TEL>" & strTrasf & "</PREFISSO_TEL>")
                    strTrasf = Trim(txtTelefono.Text)
                    PrintLine(k, VariabiliCostanti.SP & "<NUMERO_TEL>" & strTrasf & "</NUMERO_TEL>")
                    VariabiliCostanti.SP = Space(8)
                    PrintLine(k, VariabiliCostanti.SP & "</SOGGETTO_COMPILATORE>")
                    VariabiliCostanti.SP = Space(4)
                    PrintLine(k, VariabiliCostanti.SP & "</MOD_MR>")
                ' An AA line starts a new DICH. Anything left open by the previous one is closed
                ' first, innermost element first, so the nesting stays balanced.
                Case "AA"
                    If SwitchTipoModulo <> "" Then
                        VariabiliCostanti.SP = Space(16)
                        PrintLine(k, VariabiliCostanti.SP & "</SCH_RIF>")

                        VariabiliCostanti.SP = Space(12)
                        PrintLine(k, VariabiliCostanti.SP & "</RIFIUTI_SPECIALI>")

                        VariabiliCostanti.SP = Space(8)
                        PrintLine(k, VariabiliCostanti.SP & "</SEZ_RIF>")
                    End If
                    If SwitchTipoScheda <> "" Then
                        VariabiliCostanti.SP = Space(4)
                        PrintLine(k, VariabiliCostanti.SP & "</DICH>")
                    End If
                    ' Storing the line marks DICH as open. Clearing SwitchTipoModulo makes the
                    ' next BA reopen SEZ_RIF and RIFIUTI_SPECIALI inside the new DICH.
                    SwitchTipoScheda = RecordLetto
                    SwitchTipoModulo = ""

                    VariabiliCostanti.SP = Space(4)
                    PrintLine(k, VariabiliCostanti.SP & "<DICH>")
                    VariabiliCostanti.SP = Space(8)
                    ' The year is four characters from position 4 and the tax code sixteen from
                    ' position 9, both written exactly as read.
                    strTrasf = Mid(RecordLetto, 4, 4)
                    PrintLine(k, VariabiliCostanti.SP & "<ANNO_RIF>" & strTrasf & "</ANNO_RIF>")
                    strTrasf = Mid(RecordLetto, 9, 16)
                    PrintLine(k, VariabiliCostanti.SP & "<CODICE_FISCALE>" & strTrasf & "</CODICE_FISCALE>")
                    PrintLine(k, VariabiliCostanti.SP & "<ANNULLA_SOST>")

                    VariabiliCostanti.SP = Space(12)
                    ' The cancel/replace flag is always 1, and the previous-transmission date is
                    ' always left empty.
                    PrintLine(k, VariabiliCostanti.SP & "<FLG_ANNULLA_SOST>1</FLG_ANNULLA_SOST>")
                    PrintLine(k, VariabiliCostanti.SP & "<DATA_PREC_TRASM></DATA_PREC_TRASM>")

                    VariabiliCostanti.SP = Space(8)
                    PrintLine(k, VariabiliCostanti.SP & "</ANNULLA_SOST>")

                    ' The signature date is rebuilt from eight characters starting at 315, with
                    ' slashes after the fourth and sixth: characters 12345678 become 1234/56/78.
                    strTrasf = Mid(RecordLetto, 315, 4) & "/" & Mid(RecordLetto, 319, 2) & "/" & Mid(RecordLetto, 321, 2)
                    PrintLine(k, VariabiliCostanti.SP & "<DATA_FIRMA>" & strTrasf & "</DATA_FIRMA>")
                    PrintLine(k, VariabiliCostanti.SP & "<SEZ_ANA>")

                    VariabiliCostanti.SP = Space(12)
                    PrintLine(k, VariabiliCostanti.SP & "<SA1>")

                    VariabiliCostanti.SP = Space(16)
                    ' Names, addresses and the legal representative go through PulisciStringaXML.
                    ' The other fields are written exactly as read, trailing spaces included.
                    strTrasf = PulisciStringaXML(Mid(RecordLetto, 64, 60))
                    PrintLine(k, VariabiliCostanti.SP & "<RAGIONE_SOCIALE>" & strTrasf & "</RAGIONE_SOCIALE>")
                    PrintLine(k, VariabiliCostanti.SP & "<UNITA_LOCALE>")

                    VariabiliCostanti.SP = Space(20)
                    strTrasf = Mid(RecordLetto, 48, 9)
                    PrintLine(k, VariabiliCostanti.SP & "<NUM_REA>" & strTrasf & "</NUM_REA>")
                    ' The municipality code joins two three-character fields and skips position
                    ' 128 between them, so "012 345" gives 012345. The legal seat (194 and 198)
                    ' and BB subjects (141 and 145) use the same layout.
                    strTrasf = Mid(RecordLetto, 125, 3) & Mid(RecordLetto, 129, 3)
                    PrintLine(k, VariabiliCostanti.SP & "<ISTAT_COMUNE>" & strTrasf & "</ISTAT_COMUNE>")
                    strTrasf = PulisciStringaXML(Mid(RecordLetto, 133, 30))
                    PrintLine(k, VariabiliCostanti.SP & "<INDIRIZZO>" & strTrasf & "</INDIRIZZO>")
                    strTrasf = Mid(RecordLetto, 164, 6)
                    PrintLine(k, VariabiliCostanti.SP & "<NUM_CIVICO>" & strTrasf & "</NUM_CIVICO>")
                    strTrasf = Mid(RecordLetto, 171, 5)
                    PrintLine(k, VariabiliCostanti.SP & "<CAP>" & strTrasf & "</CAP>")
                    strTrasf = Mid(RecordLetto, 177, 5)
                    PrintLine(k, VariabiliCostanti.SP & "<PREFISSO>" & strTrasf & "</PREFISSO>")
                    strTrasf = Mid(RecordLetto, 183, 10)
                    PrintLine(k, VariabiliCostanti.SP & "<NUM_TEL>" & strTrasf & "</NUM_TEL>")
                    ' The activity code and the employee count come from positions 42 and 58,
                    ' ahead of the address block, while the months of activity are always written
                    ' as 12.
                    strTrasf = Mid(RecordLetto, 42, 5)
                    PrintLine(k, VariabiliCostanti.SP & "<ISTAT_ATTIVITA>" & strTrasf & "</ISTAT_ATTIVITA>")
                    strTrasf = Mid(RecordLetto, 58, 5)
                    PrintLine(k, VariabiliCostanti.SP & "<TOT_ADDETTI>" & strTrasf & "</TOT_ADDETTI>")
                    strTrasf = "12"
                    PrintLine(k, VariabiliCostanti.SP & "<MESI_ATTIVITA>" & strTrasf & "</MESI_ATTIVITA>")

                    VariabiliCostanti.SP = Space(16)
                    PrintLine(k, VariabiliCostanti.SP & "</UNITA_LOCALE>")
                    PrintLine(k, VariabiliCostanti.SP & "<SEDE_LEGALE>")

                    VariabiliCostanti.SP = Space(20)
                    strTrasf = Mid(RecordLetto, 194, 3) & Mid(RecordLetto, 198, 3)
                    PrintLine(k, VariabiliCostanti.SP & "<ISTAT_COMUNE>" & strTrasf & "</ISTAT_COMUNE>")
                    strTrasf = PulisciStringaXML(Mid(RecordLetto, 202, 30))
                    PrintLine(k, VariabiliCostanti.SP & "<INDIRIZZO>" & strTrasf & "</INDIRIZZO>")
                    strTrasf = Mid(RecordLetto, 233, 6)
                    PrintLine(k, VariabiliCostanti.SP & "<NUM_CIVICO>" & strTrasf & "</NUM_CIVICO>")
                    strTrasf = Mid(RecordLetto, 240, 5)
                    PrintLine(k, VariabiliCostanti.SP & "<CAP>" & strTrasf & "</CAP>")
                    strTrasf = Mid(RecordLetto, 246, 5)
                    PrintLine(k, VariabiliCostanti.SP & "<PREFISSO>" & strTrasf & "</PREFISSO>")
                    strTrasf = Mid(RecordLetto, 252, 10)
                    PrintLine(k, VariabiliCostanti.SP & "<NUM_TEL>" & strTrasf & "</NUM_TEL>")

                    VariabiliCostanti.SP = Space(16)

                    PrintLine(k, VariabiliCostanti.SP & "</SEDE_LEGALE>")

                    PrintLine(k, VariabiliCostanti.SP & "<RAPP_LEGALE>")

                    VariabiliCostanti.SP = Space(20)
                    strTrasf = PulisciStringaXML(Mid(RecordLetto, 263, 25))
                    PrintLine(k, VariabiliCostanti.SP & "<COGNOME>" & strTrasf & "</COGNOME>")
                    strTrasf = PulisciStringaXML(Mid(RecordLetto, 289, 25))
                    PrintLine(k, VariabiliCostanti.SP & "<NOME>" & strTrasf & "</NOME>")

                    VariabiliCostanti.SP = Space(16)
                    PrintLine(k, VariabiliCostanti.SP & "</RAPP_LEGALE>")

                    VariabiliCostanti.SP = Space(12)
                    PrintLine(k, VariabiliCostanti.SP & "</SA1>")

                    VariabiliCostanti.SP = Space(8)
                    PrintLine(k, VariabiliCostanti.SP & "</SEZ_ANA>")

                ' AB lines are recognised and produce no output, so they do not trigger the
                ' warning in Case Else.
                Case "AB"

                ' A BA line starts a new SCH_RIF. If one is already open it is closed; if none has
                ' been opened since the last AA, SEZ_RIF and RIFIUTI_SPECIALI are opened first.
                ' This way those two wrap every SCH_RIF of one DICH.
                Case "BA"
                    If SwitchTipoModulo <> "" Then
                        VariabiliCostanti.SP = Space(16)
                        PrintLine(k, VariabiliCostanti.SP & "</SCH_RIF>")
                    End If
                    If SwitchTipoModulo = "" Then
                        VariabiliCostanti.SP = Space(8)
                        PrintLine(k, VariabiliCostanti.SP & "<SEZ_RIF>")
                        VariabiliCostanti.SP = Space(12)
                        PrintLine(k, VariabiliCostanti.SP & "<RIFIUTI_SPECIALI>")
                    End If
                    SwitchTipoModulo = RecordLetto
                    NumModuliRifRT = "00000"
                    NumModuliRifDR = "00000"
                    NumModuliRifTE = "00000"
                    ' SCH_RIF is left open here. The BB lines that follow write their modules
                    ' inside it, and it closes at the next BA, at the next AA, or at the end of
                    ' input.
                    VariabiliCostanti.SP = Space(16)
                    PrintLine(k, VariabiliCostanti.SP & "<SCH_RIF>")

                    VariabiliCostanti.SP = Space(20)
                    strTrasf = Mid(RecordLetto, 47, 6)
                    PrintLine(k, VariabiliCostanti.SP & "<CER>" & strTrasf & "</CER>")
                    ' Record quantities get two leading zeros to reach the 13-character width of
                    ' the fixed zero values below. An 11-character field 0001234,567 becomes
                    ' 000001234,567.
                    strTrasf = "00" & Mid(RecordLetto, 64, 11)
                    PrintLine(k, VariabiliCostanti.SP & "<OR_UL_PROD_INIZ_QTA>" & strTrasf & "</OR_UL_PROD_INIZ_QTA>")
                    strTrasf = Mid(RecordLetto, 76, 1)
                    PrintLine(k, VariabiliCostanti.SP & "<OR_UL_PROD_INIZ_UM>" & strTrasf & "</OR_UL_PROD_INIZ_UM>")
                    ' Quantities the record does not carry are written as 000000000,000 with unit
                    ' 1, here and for the transport, stock, recovery and disposal pairs below.
                    strTrasf = "000000000,000"
                    PrintLine(k, VariabiliCostanti.SP & "<OR_UL_OP_GEST_QTA>" & strTrasf & "</OR_UL_OP_GEST_QTA>")
                    strTrasf = "1"
                    PrintLine(k, VariabiliCostanti.SP & "<OR_UL_OP_GEST_UM>" & strTrasf & "</OR_UL_OP_GEST_UM>")
                    ' This field is only 10 characters, so a trailing zero is added as well:
                    ' 0001234,56 becomes 000001234,560, again 13 characters. Its unit is the
                    ' single character at 89.
                    strTrasf = "00" & Mid(RecordLetto, 78, 10) & "0"
                    PrintLine(k, VariabiliCostanti.SP & "<OR_RIC_TERZI_QTA>" & strTrasf & "</OR_RIC_TERZI_QTA>")
                    strTrasf = Mid(RecordLetto, 89, 1)
                    PrintLine(k, VariabiliCostanti.SP & "<OR_RIC_TERZI_UM>" & strTrasf & "</OR_RIC_TERZI_UM>")
                    strTrasf = "000000000,000"
                    PrintLine(k, VariabiliCostanti.SP & "<TR_TRASP_DICH_QTA>" & strTrasf & "</TR_TRASP_DICH_QTA>")
                    strTrasf = "1"
                    PrintLine(k, VariabiliCostanti.SP & "<TR_TRASP_DICH_UM>" & strTrasf & "</TR_TRASP_DICH_UM>")
                    ' The same ten-character widening applies to the quantity at 116, with its
                    ' unit at 127.
                    strTrasf = "00" & Mid(RecordLetto, 116, 10) & "0"
                    PrintLine(k, VariabiliCostanti.SP & "<DE_TERZI_REC_SMALT_QTA>" & strTrasf & "</DE_TERZI_REC_SMALT_QTA>")
                    strTrasf = Mid(RecordLetto, 127, 1)
                    PrintLine(k, VariabiliCostanti.SP & "<DE_TERZI_REC_SMALT_UM>" & strTrasf & "</DE_TERZI_REC_SMALT_UM>")
                    strTrasf = "000000000,000"
                    PrintLine(k, VariabiliCostanti.SP & "<DE_GIAC_PRODUTT_QTA>" & strTrasf & "</DE_GIAC_PRODUTT_QTA>")
                    strTrasf = "1"
                    PrintLine(k, VariabiliCostanti.SP & "<DE_GIAC_PRODUTT_UM>" & strTrasf & "</DE_GIAC_PRODUTT_UM>")
                    strTrasf = "000000000,000"
                    PrintLine(k, VariabiliCostanti.SP & "<RS_RECUPERO_QTA>" & strTrasf & "</RS_RECUPERO_QTA>")
                    strTrasf = "1"
                    PrintLine(k, VariabiliCostanti.SP & "<RS_RECUPERO_UM>" & strTrasf & "</RS_RECUPERO_UM>")
                    strTrasf = "000000000,000"
                    PrintLine(k, VariabiliCostanti.SP & "<RS_SMALTIMENTO_QTA>" & strTrasf & "</RS_SMALTIMENTO_QTA>")
                    strTrasf = "1"
                    PrintLine(k, VariabiliCostanti.SP & "<RS_SMALTIMENTO_UM>" & strTrasf & "</RS_SMALTIMENTO_UM>")
                ' A BB line writes one module into whatever element is open. It must follow a BA
                ' line for the module to nest under SCH_RIF.
                Case "BB"
                    ' The two characters at 54 pick the module type. All three branches read the
                    ' tax code at 63, the name at 80, the quantity at 193 and the unit at 205; RT
                    ' and DR also read the address fields from 141 to 191.
                    SwitchCER = Mid(RecordLetto, 54, 2)
                    Select Case SwitchCER
                        Case "RT"
                            VariabiliCostanti.SP = Space(20)
                            PrintLine(k, VariabiliCostanti.SP & "<MODULI_RT>")
                            VariabiliCostanti.SP = Space(24)
                            ' The module count is copied exactly as read from the five characters
                            ' at 57 and printed only for this module.
                            NumModuliRifRT = Mid(RecordLetto, 57, 5)
                            PrintLine(k, VariabiliCostanti.SP & "<NUM_MODULI>" & NumModuliRifRT & "</NUM_MODULI>")
                            PrintLine(k, VariabiliCostanti.SP & "<MOD_RT_SP>")
                            VariabiliCostanti.SP = Space(28)
                            ' This is the same two-zero widening used for the BA quantities: 11
                            ' characters become 13.
                            strTrasf = "00" & Mid(RecordLetto, 193, 11)
                            PrintLine(k, VariabiliCostanti.SP & "<QUANTITA>" & strTrasf & "</QUANTITA>")
                            strTrasf = Mid(RecordLetto, 205, 1)
                            PrintLine(k, VariabiliCostanti.SP & "<UM>" & strTrasf & "</UM>")
                            PrintLine(k, VariabiliCostanti.SP & "<PROVENIENZA_RIF>")
                            VariabiliCostanti.SP = Space(32)
                            ' A blank country field at 207 selects ITALIA. Any non-blank text
                            ' selects ESTERO, where the same text is written as PAESE_ESTERO.
                            strTrasf = Mid(RecordLetto, 207, 20)
                            If Trim(strTrasf) = "" Then
                                PrintLine(k, VariabiliCostanti.SP & "<ITALIA>")
                                VariabiliCostanti.SP = Space(36)
                                strTrasf = Mid(RecordLetto, 63, 16)
                                ' Only a trimmed value of exactly 16 characters gives the private
                                ' flag, with no subject details. A shorter value, including a
                                ' blank one, gets the full SOGGETTO block.
                                If Len(Trim(strTrasf)) = 16 Then
                                    ' Soggetto Privato
                                    PrintLine(k, VariabiliCostanti.SP & "<FLG_PRIVATO>1</FLG_PRIVATO>")
                                Else
                                    PrintLine(k, VariabiliCostanti.SP & "<SOGGETTO>")
                                    VariabiliCostanti.SP = Space(40)
                                    strTrasf = Mid(RecordLetto, 63, 16)
                                    PrintLine(k, VariabiliCostanti.SP & "<CODICE_FISCALE>" & strTrasf & "</CODICE_FISCALE>")
                                    strTrasf = PulisciStringaXML(Mid(RecordLetto, 80, 60))
                                    PrintLine(k, VariabiliCostanti.SP & "<RAGIONE_SOCIALE>" & strTrasf & "</RAGIONE_SOCIALE>")
                                    strTrasf = Mid(RecordLetto, 141, 3) & Mid(RecordLetto, 145, 3)
                                    PrintLine(k, VariabiliCostanti.SP & "<ISTAT_COMUNE>" & strTrasf & "</ISTAT_COMUNE>")
                                    strTrasf = PulisciStringaXML(Mid(RecordLetto, 149, 30))
                                    PrintLine(k, VariabiliCostanti.SP & "<INDIRIZZO>" & strTrasf & "</INDIRIZZO>")
                                    strTrasf = Mid(RecordLetto, 180, 6)
                                    PrintLine(k, VariabiliCostanti.SP & "<NUM_CIVICO>" & strTrasf & "</NUM_CIVICO>")
                                    strTrasf = Mid(RecordLetto, 187, 5)
                                    PrintLine(k, VariabiliCostanti.SP & "<CAP>" & strTrasf & "</CAP>")

                                    VariabiliCostanti.SP = Space(36)
                                    PrintLine(k, VariabiliCostanti.SP & "</SOGGETTO>")
                                End If
                                VariabiliCostanti.SP = Space(32)
                                PrintLine(k, VariabiliCostanti.SP & "</ITALIA>")

                            Else
                                ' Subjects abroad repeat the Italian fields and add the country
                                ' from 207. The six characters from 232 are written after SOGGETTO
                                ' closes, still inside ESTERO.
                                PrintLine(k, VariabiliCostanti.SP & "<ESTERO>")
                                VariabiliCostanti.SP = Space(36)
                                PrintLine(k, VariabiliCostanti.SP & "<SOGGETTO>")
                                VariabiliCostanti.SP = Space(40)
                                strTrasf = Mid(RecordLetto, 63, 16)
                                PrintLine(k, VariabiliCostanti.SP & "<CODICE_FISCALE>" & strTrasf & "</CODICE_FISCALE>")
                                strTrasf = PulisciStringaXML(Mid(RecordLetto, 80, 60))
                                PrintLine(k, VariabiliCostanti.SP & "<RAGIONE_SOCIALE>" & strTrasf & "</RAGIONE_SOCIALE>")
                                strTrasf = Mid(RecordLetto, 141, 3) & Mid(RecordLetto, 145, 3)
                                PrintLine(k, VariabiliCostanti.SP & "<ISTAT_COMUNE>" & strTrasf & "</ISTAT_COMUNE>")
                                strTrasf = PulisciStringaXML(Mid(RecordLetto, 149, 30))
                                PrintLine(k, VariabiliCostanti.SP & "<INDIRIZZO>" & strTrasf & "</INDIRIZZO>")
                                strTrasf = Mid(RecordLetto, 180, 6)
                                PrintLine(k, VariabiliCostanti.SP & "<NUM_CIVICO>" & strTrasf & "</NUM_CIVICO>")
                                strTrasf = Mid(RecordLetto, 187, 5)
                                PrintLine(k, VariabiliCostanti.SP & "<CAP>" & strTrasf & "</CAP>")
                                strTrasf = PulisciStringaXML(Mid(RecordLetto, 207, 20))
                                PrintLine(k, VariabiliCostanti.SP & "<PAESE_ESTERO>" & strTrasf & "</PAESE_ESTERO>")
                                VariabiliCostanti.SP = Space(36)

                                PrintLine(k, VariabiliCostanti.SP & "</SOGGETTO>")
                                strTrasf = Mid(RecordLetto, 232, 6)
                                PrintLine(k, VariabiliCostanti.SP & "<COD_REG_CE_1013_2006>" & strTrasf & "</COD_REG_CE_1013_2006>")
                                VariabiliCostanti.SP = Space(32)

                                PrintLine(k, VariabiliCostanti.SP & "</ESTERO>")
                            End If

                            ' Each closing tag steps back four spaces, mirroring the opening
                            ' sequence, so the RT block ends at the same depth where it began.
                            VariabiliCostanti.SP = Space(28)
                            PrintLine(k, VariabiliCostanti.SP & "</PROVENIENZA_RIF>")
                            VariabiliCostanti.SP = Space(24)
                            PrintLine(k, VariabiliCostanti.SP & "</MOD_RT_SP>")
                            VariabiliCostanti.SP = Space(20)
                            PrintLine(k, VariabiliCostanti.SP & "</MODULI_RT>")
                        ' DR mirrors RT, with three differences: DESTINAZIONE_RIF replaces
                        ' PROVENIENZA_RIF, the unit tag is QUANTITA_UM rather than UM, and there
                        ' is no private-subject shortcut, so ITALIA always gets a SOGGETTO block.
                        Case "DR"
                            VariabiliCostanti.SP = Space(20)
                            PrintLine(k, VariabiliCostanti.SP & "<MODULI_DR>")
                            VariabiliCostanti.SP = Space(24)
                            NumModuliRifDR = Mid(RecordLetto, 57, 5)
                            PrintLine(k, VariabiliCostanti.SP & "<NUM_MODULI>" & NumModuliRifDR & "</NUM_MODULI>")
                            PrintLine(k, VariabiliCostanti.SP & "<MOD_DR_SP>")
                            VariabiliCostanti.SP = Space(28)
                            strTrasf = "00" & Mid(RecordLetto, 193, 11)
                            PrintLine(k, VariabiliCostanti.SP & "<QUANTITA>" & strTrasf & "</QUANTITA>")
                            strTrasf = Mid(RecordLetto, 205, 1)
                            PrintLine(k, VariabiliCostanti.SP & "<QUANTITA_UM>" & strTrasf & "</QUANTITA_UM>")
                            PrintLine(k, VariabiliCostanti.SP & "<DESTINAZIONE_RIF>")
                            VariabiliCostanti.SP = Space(32)
                            strTrasf = Mid(RecordLetto, 207, 20)
                            If Trim(strTrasf) = "" Then
                                PrintLine(k, VariabiliCostanti.SP & "<ITALIA>")
                                VariabiliCostanti.SP = Space(36)
                                PrintLine(k, VariabiliCostanti.SP & "<SOGGETTO>")
                                VariabiliCostanti.SP = Space(40)
                                strTrasf = Mid(RecordLetto, 63, 16)
                                PrintLine(k, VariabiliCostanti.SP & "<CODICE_FISCALE>" & strTrasf & "</CODICE_FISCALE>")
                                strTrasf = PulisciStringaXML(Mid(RecordLetto, 80, 60))
                                PrintLine(k, VariabiliCostanti.SP & "<RAGIONE_SOCIALE>" & strTrasf & "</RAGIONE_SOCIALE>")
                                strTrasf = Mid(RecordLetto, 141, 3) & Mid(RecordLetto, 145, 3)
                                PrintLine(k, VariabiliCostanti.SP & "<ISTAT_COMUNE>" & strTrasf & "</ISTAT_COMUNE>")
                                strTrasf = PulisciStringaXML(Mid(RecordLetto, 149, 30))
                                PrintLine(k, VariabiliCostanti.SP & "<INDIRIZZO>" & strTrasf & "</INDIRIZZO>")
                                strTrasf = Mid(RecordLetto, 180, 6)
                                PrintLine(k, VariabiliCostanti.SP & "<NUM_CIVICO>" & strTrasf & "</NUM_CIVICO>")
                                strTrasf = Mid(RecordLetto, 187, 5)
                                PrintLine(k, VariabiliCostanti.SP & "<CAP>" & strTrasf & "</CAP>")

                                VariabiliCostanti.SP = Space(36)
                                PrintLine(k, VariabiliCostanti.SP & "</SOGGETTO>")
                                VariabiliCostanti.SP = Space(32)
                                PrintLine(k, VariabiliCostanti.SP & "</ITALIA>")
                            Else
                                PrintLine(k, VariabiliCostanti.SP & "<ESTERO>")
                                VariabiliCostanti.SP = Space(36)
                                PrintLine(k, VariabiliCostanti.SP & "<SOGGETTO>")
                                VariabiliCostanti.SP = Space(40)
                                strTrasf = Mid(RecordLetto, 63, 16)
                                PrintLine(k, VariabiliCostanti.SP & "<CODICE_FISCALE>" & strTrasf & "</CODICE_FISCALE>")
                                strTrasf = PulisciStringaXML(Mid(RecordLetto, 80, 60))
                                PrintLine(k, VariabiliCostanti.SP & "<RAGIONE_SOCIALE>" & strTrasf & "</RAGIONE_SOCIALE>")
                                strTrasf = Mid(RecordLetto, 141, 3) & Mid(RecordLetto, 145, 3)
                                PrintLine(k, VariabiliCostanti.SP & "<ISTAT_COMUNE>" & strTrasf & "</ISTAT_COMUNE>")
                                strTrasf = PulisciStringaXML(Mid(RecordLetto, 149, 30))
                                PrintLine(k, VariabiliCostanti.SP & "<INDIRIZZO>" & strTrasf & "</INDIRIZZO>")
                                strTrasf = Mid(RecordLetto, 180, 6)
                                PrintLine(k, VariabiliCostanti.SP & "<NUM_CIVICO>" & strTrasf & "</NUM_CIVICO>")
                                strTrasf = Mid(RecordLetto, 187, 5)
                                PrintLine(k, VariabiliCostanti.SP & "<CAP>" & strTrasf & "</CAP>")
                                strTrasf = PulisciStringaXML(Mid(RecordLetto, 207, 20))
                                PrintLine(k, VariabiliCostanti.SP & "<PAESE_ESTERO>" & strTrasf & "</PAESE_ESTERO>")
                                VariabiliCostanti.SP = Space(36)
                                PrintLine(k, VariabiliCostanti.SP & "</SOGGETTO>")
                                strTrasf = Mid(RecordLetto, 232, 6)
                                PrintLine(k, VariabiliCostanti.SP & "<COD_REG_CE_1013_2006>" & strTrasf & "</COD_REG_CE_1013_2006>")
                                VariabiliCostanti.SP = Space(32)
                                PrintLine(k, VariabiliCostanti.SP & "</ESTERO>")
                            End If

                            VariabiliCostanti.SP = Space(28)
                            PrintLine(k, VariabiliCostanti.SP & "</DESTINAZIONE_RIF>")

                            VariabiliCostanti.SP = Space(24)
                            PrintLine(k, VariabiliCostanti.SP & "</MOD_DR_SP>")
                            VariabiliCostanti.SP = Space(20)
                            PrintLine(k, VariabiliCostanti.SP & "</MODULI_DR>")
                        ' TE writes the tax code and name directly under MOD_TE_SP, followed by
                        ' quantity and unit. It has no Italy/abroad split and no address fields.
                        Case "TE"
                            VariabiliCostanti.SP = Space(20)
                            PrintLine(k, VariabiliCostanti.SP & "<MODULI_TE>")
                            VariabiliCostanti.SP = Space(24)
                            NumModuliRifTE = Mid(RecordLetto, 57, 5)
                            PrintLine(k, VariabiliCostanti.SP & "<NUM_MODULI>" & NumModuliRifTE & "</NUM_MODULI>")
                            PrintLine(k, VariabiliCostanti.SP & "<MOD_TE_SP>")
                            VariabiliCostanti.SP = Space(28)
                            strTrasf = Mid(RecordLetto, 63, 16)
                            PrintLine(k, VariabiliCostanti.SP & "<CODICE_FISCALE>" & strTrasf & "</CODICE_FISCALE>")
                            strTrasf = PulisciStringaXML(Mid(RecordLetto, 80, 60))
                            PrintLine(k, VariabiliCostanti.SP & "<RAGIONE_SOCIALE>" & strTrasf & "</RAGIONE_SOCIALE>")
                            strTrasf = "00" & Mid(RecordLetto, 193, 11)
                            PrintLine(k, VariabiliCostanti.SP & "<QUANTITA>" & strTrasf & "</QUANTITA>")
                            strTrasf = Mid(RecordLetto, 205, 1)
                            PrintLine(k, VariabiliCostanti.SP & "<QUANTITA_UM>" & strTrasf & "</QUANTITA_UM>")
                            VariabiliCostanti.SP = Space(24)
                            PrintLine(k, VariabiliCostanti.SP & "</MOD_TE_SP>")
                            VariabiliCostanti.SP = Space(20)
                            PrintLine(k, VariabiliCostanti.SP & "</MODULI_TE>")
                        ' Any other module type shows a warning and writes nothing. The loop
                        ' carries on with the next line, so the file is still produced and can
                        ' still return True.
                        Case Else
                            MsgBox("Attenzione! Si è verificato un problema nella generazione della scheda " & Strings.Left(RecordLetto, 2) & "-" & Mid(RecordLetto, 54, 2) & "." & vbCrLf & "Contattare l'assistenza tecnica.", vbExclamation)
                    End Select
                ' BC lines are skipped without output or warning.
                Case "BC"
                ' Unknown record types also show a warning and are skipped without stopping the
                ' conversion.
                Case Else
                    MsgBox("Attenzione! Si è verificato un problema nella generazione della scheda " & Strings.Left(RecordLetto, 2) & "." & vbCrLf & "Contattare l'assistenza tecnica.", vbExclamation)
            End Select
        Loop Until EOF(i)
        ' After the last line, whatever is still open is closed in the same innermost-first order
        ' used at an AA line.
        If SwitchTipoModulo <> "" Then
            VariabiliCostanti.SP = Space(16)
            PrintLine(k, VariabiliCostanti.SP & "</SCH_RIF>")

            VariabiliCostanti.SP = Space(12)
            PrintLine(k, VariabiliCostanti.SP & "</RIFIUTI_SPECIALI>")

            VariabiliCostanti.SP = Space(8)
            PrintLine(k, VariabiliCostanti.SP & "</SEZ_RIF>")
        End If
        If SwitchTipoScheda <> "" Then
            VariabiliCostanti.SP = Space(4)
            PrintLine(k, VariabiliCostanti.SP & "</DICH>")
        End If
        VariabiliCostanti.SP = ""
        PrintLine(k, VariabiliCostanti.SP & "</MUD>")

        ' Both files are closed before the output is reopened for reading below.
        FileClose(i)
        FileClose(k)

        ' PrintLine writes in the run-time's file code page, the system ANSI one on Windows: the
        ' text is read back the same way and written again in the UTF-8 that the header declares.
        Dim TestoXML As New System.Text.StringBuilder
        ' FileClose released k just above, so the same number is reused to read the output back.
        FileOpen(k, FileOUT, OpenMode.Input)
        Do Until EOF(k)
            ' LineInput drops line terminators, so each line gets vbCrLf back, the last one
            ' included.
            TestoXML.Append(LineInput(k)).Append(vbCrLf)
        Loop
        FileClose(k)
        ' UTF8Encoding(False) writes no byte-order mark. The whole file is replaced by the
        ' re-encoded text.
        System.IO.File.WriteAllText(FileOUT, TestoXML.ToString(), New System.Text.UTF8Encoding(False))

        ' True is set only after the rewrite succeeds; every earlier exit leaves the default
        ' False.
        ScriviFileXML = True
' Both the normal and the error path end here. On Error Resume Next lets FileClose run on numbers
' that are already closed or were never opened without raising again.
L0:
        On Error Resume Next
        FileClose(i)
        FileClose(k)
        Exit Function
L1:
        ' The message shows the error number and description. Resume L0 clears the error, closes
        ' any file still open and leaves the function.
        MsgBox("Errore durante la scrittura del file XML." & vbCrLf & Err.Number & " " & Err.Description, MsgBoxStyle.Critical)
        Resume L0
        Resume

    End Function

End Class
