' Writes semicolon-separated lines of the MUD export to file number 10: "CC" lines for a
' municipal-waste form and a "DA" line for a waste form held as intermediary. Each line opens with
' the shared header of year, fiscal code and local-unit code taken from module state, followed by
' fields padded to fixed widths by FormatStringToLength and FormatNumberToLength. Form rows are
' read through FunzioniDBMud, while company, local-unit and waste master data come from
' FunzioniDatabase. RecordDA writes its own line first and then calls RecordDB for each linked UO
' row and then each UD row, so those detail lines follow it in the file. The passed panel shows a
' progress text while a record is built and is cleared afterwards.
Option Strict Off
Option Explicit On
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6
Partial Module MUDExport
	
    ''' <summary>
    ''' Builds one CC segment for each MUDSchedaRSUComune row of the given form and appends every
    ''' segment to valCC, which is written by a single Print after the loop; Index fills the
    ''' four-digit sequence field of every segment.
    ''' </summary>
    Public Function RecordCC(ByRef FormName As String, ByRef idSchedeRSUComune As Integer, ByRef Index As Short, ByRef lblMessaggio As System.Windows.Forms.Panel) As String
		Dim valCC As String
        Dim Comune As New Comune
        Dim UnitaMisura As String

        valCC = ""
        UnitaMisura = ""

		If FormName = "FRMMUD" Then
			lblMessaggio.Text = "Record CC ..."
			lblMessaggio.Refresh()
		Else
			lblMessaggio.Text = "Record CC ..."
			lblMessaggio.Refresh()
		End If

        Dim rsCC As DAO.Recordset


        Dim strQuery As String
        ' The form id is concatenated unquoted, as a numeric key.
        strQuery = "SELECT * FROM MUDSchedaRSUComune WHERE CodiceSchedeRSUComune=" & idSchedeRSUComune

        ' A snapshot recordset is enough because the rows are only read and walked forward.
        rsCC = VariabiliCostanti.FunzioniDBMud.EseguiQuery(strQuery, DAO.RecordsetTypeEnum.dbOpenSnapshot)

        While Not rsCC.EOF

            Dim rsUO As DAO.Recordset

            valCC = valCC & "CC;"
            valCC = valCC & FormatNumberToLength(Anno, 4) & ";"
            valCC = valCC & FormatStringToLength(CodiceFiscaleUL, 16) & ";"
            valCC = valCC & FormatStringToLength(CodiceUL, 15) & ";"
            valCC = valCC & FormatStringToLength(rsCC.Fields("Scheda").Value, 3) & ";"

            valCC = valCC & FormatNumberToLength(Index, 4) & ";"

            ' Joining AziendE to UNITA_LOCALI on Azienda returns the company's fiscal code and
            ' business name together with the unit's own address; Unitalocale is matched to
            ' RIFERIMENTO unquoted, so it has to hold a numeric value.
            strQuery = "SELECT DISTINCTROW UNITA_LOCALI.*, AziendE.*"
            strQuery = strQuery & " FROM (AziendE INNER JOIN UNITA_LOCALI ON "
            strQuery = strQuery & "AziendE.Azienda = UNITA_LOCALI.Azienda) "
            strQuery = strQuery & " where UNITA_LOCALI.RIFERIMENTO = " & rsCC.Fields("Unitalocale").Value

            ' This lookup goes to the master database through FunzioniDatabase, not to the MUD
            ' database used for the form rows.
            rsUO = VariabiliCostanti.FunzioniDatabase.EseguiQuery(strQuery, DAO.RecordsetTypeEnum.dbOpenSnapshot)
            If Not rsUO.EOF Then
                'Codice fiscale (da 11 a 16 alfanumerico senza blank finali)
                valCC = valCC & FormatStringToLength(rsUO.Fields("CodiceFiscale").Value, 16) & ";"
                'Ragione Sociale
                valCC = valCC & FormatStringToLength(rsUO.Fields("Ragionesociale").Value, 60) & ";"

                'Comune dell'unità
                Comune.Descrizione = VariabiliCostanti.FunzioniArchivi.null2String(rsUO.Fields("UNITA_LOCALI.comune"))


                ' The code is split into its first and last three characters, so "015146" gives
                ' "015" and "146"; null2String turns a null into text before Left and Right run.
                Comune.Codice = VariabiliCostanti.FunzioniArchivi.null2String(rsUO.Fields("ISTAT_COMUNE"))
                'Valori numerici
                valCC = valCC & FormatNumberToLength(Left(Comune.Codice, 3), 3) & ";"
                valCC = valCC & FormatNumberToLength(Right(Comune.Codice, 3), 3) & ";"

                'Indirizzo
                valCC = valCC & FormatStringToLength(VariabiliCostanti.FunzioniArchivi.null2String(rsUO.Fields("UNITA_LOCALI.Indirizzo")), 30) & ";"
                valCC = valCC & FormatStringToLength(VariabiliCostanti.FunzioniArchivi.null2String(rsUO.Fields("UNITA_LOCALI.Numero_Civico")), 6) & ";"
                valCC = valCC & FormatStringToLength(VariabiliCostanti.FunzioniArchivi.null2String(rsUO.Fields("UNITA_LOCALI.CAP")), 5) & ";"
            Else
                ' Without a matching unit the same seven fields are written as blanks and zeros,
                ' so every CC segment keeps the same field count and widths.
                valCC = valCC & FormatStringToLength(" ", 16) & ";"
                valCC = valCC & FormatStringToLength(" ", 60) & ";"
                valCC = valCC & FormatNumberToLength("0", 3) & ";"
                valCC = valCC & FormatNumberToLength("0", 3) & ";"
                valCC = valCC & FormatStringToLength(" ", 30) & ";"
                valCC = valCC & FormatStringToLength(" ", 6) & ";"
                valCC = valCC & FormatStringToLength(" ", 5) & ";"
            End If
            ' rsUO is opened anew for each CC row, so it is closed inside the loop before the next
            ' row.
            rsUO.Close()
            rsUO = Nothing

            ' The mask gives seven integer positions and two decimals, so a quantity of 12.5
            ' becomes "0000012.50".
            valCC = valCC & VB6.Format(rsCC.Fields("Quantita").Value, "000000#.00") & ";"

            rsCC.MoveNext()
        End While

        rsCC.Close()
        rsCC = Nothing

		If FormName = "FRMMUD" Then
			lblMessaggio.Text = ""
			lblMessaggio.Refresh()
		Else
			lblMessaggio.Text = ""
			lblMessaggio.Refresh()
		End If


        ' File number 10 must already be open for output; the line ends with a carriage return
        ' only.
        Print(10, valCC & vbCr)


        RecordCC = UnitaMisura

	End Function
	
    ''' <summary>
    ''' Writes the DA line for a form only when it is flagged as intermediary, then emits the detail
    ''' records of its UO and UD analytic rows through RecordDB.
    ''' </summary>
    Public Function RecordDA(ByRef FormName As String, ByRef idSchedaRif As Integer, ByRef lblMessaggio As System.Windows.Forms.Panel) As String
        Dim valDA As String
        Dim valUO As String
        Dim codeuro As String
        Dim indice As Short
        Dim UnitaMisura As String
        Dim Ok As Boolean
        Dim rs As DAO.Recordset
        Dim rs1 As DAO.Recordset
        Dim strQuery As String
        Dim conta As Short
        valDA = ""
        valUO = ""
        Cursor.Current = Cursors.WaitCursor

        ' Only a row with intermediario set qualifies; for any other form the Else branch just
        ' closes the recordset and nothing is printed.
        strQuery = "Select * from mudSchedaRif " & "WHERE MUDSchedaRif.CodiceSchedaRif=" & idSchedaRif & " and intermediario=true"

        rs = VariabiliCostanti.FunzioniDBMud.EseguiQuery(strQuery, 0)

        Dim CodUl As String

        CodUl = ""
        UnitaMisura = ""
        If Not rs.EOF Then
            If FormName = "FRMMUD" Then
                lblMessaggio.Text = "Record DA ..."
                lblMessaggio.Refresh()
            Else
                lblMessaggio.Text = "Record DA ..."
                lblMessaggio.Refresh()
            End If
            valDA = "DA;"
            valDA = valDA & FormatNumberToLength(Anno, 4) & ";"
            valDA = valDA & FormatStringToLength(CodiceFiscaleUL, 16) & ";"
            valDA = valDA & FormatStringToLength(CodiceUL, 15) & ";"

            ' The progressive number and the six-character European waste code follow the shared
            ' header.
            valDA = valDA & FormatNumberToLength(rs.Fields("progr").Value, 4) & ";"
            valDA = valDA & FormatStringToLength(rs.Fields("CodiceEuropeorifiuto").Value, 6) & ";"
            ' codeuro is kept in a variable because rs is closed and reopened before the RecordDB
            ' calls that need it.
            codeuro = rs.Fields("CodiceEuropeorifiuto").Value

            ' Single quotes are doubled so the code can sit inside the quoted SQL literal; a match
            ' stores Codice in the module-level Cod_Rifiuto.
            strQuery = "SELECT Rifiuti.*  FROM Rifiuti  WHERE codice = '" & Replace(codeuro, "'", "''") & "'"
            rs1 = VariabiliCostanti.FunzioniDatabase.EseguiQuery(strQuery, 0)

            '-- ricerco il codice ministeriale tramite il codice europeo
            If Not rs1.EOF Then
                Cod_Rifiuto = rs1.Fields("Codice").Value
            End If

            ' Seven flags follow, one per StatoFisico value "1" to "7"; a value of "3" gives
            ' "0;0;1;0;0;0;0;", and a value outside that range leaves all seven at 0.
            If Libreria.TNullo(rs.Fields("StatoFisico")) = "1" Then
                valDA = valDA & "1;"
            Else
                valDA = valDA & "0;"
            End If
            If Libreria.TNullo(rs.Fields("StatoFisico")) = "2" Then
                valDA = valDA & "1;"
            Else
                valDA = valDA & "0;"
            End If
            If Libreria.TNullo(rs.Fields("StatoFisico")) = "3" Then
                valDA = valDA & "1;"
            Else
                valDA = valDA & "0;"
            End If
            If Libreria.TNullo(rs.Fields("StatoFisico")) = "4" Then
                valDA = valDA & "1;"
            Else
                valDA = valDA & "0;"
            End If
            If Libreria.TNullo(rs.Fields("StatoFisico")) = "5" Then
                valDA = valDA & "1;"
            Else
                valDA = valDA & "0;"
            End If
            If Libreria.TNullo(rs.Fields("StatoFisico")) = "6" Then
                valDA = valDA & "1;"
            Else
                valDA = valDA & "0;"
            End If
            If Libreria.TNullo(rs.Fields("StatoFisico")) = "7" Then
                valDA = valDA & "1;"
            Else
                valDA = valDA & "0;"
            End If

            rs1.Close()
            rs1 = Nothing

            ' The stored unit of measure is shifted by one, so a stored 0 is written and passed on
            ' as 1.
            indice = rs.Fields("unitamisura").Value + 1

            ' A positive quantity is formatted with seven integer and three decimal digits, and
            ' CodUl and UnitaMisura, as left after the call, become the quantity and unit fields.
            If rs.Fields("RifiutoProdotto").Value > 0 Then
                Ok = FormatQtaToLength(rs.Fields("RifiutoProdotto").Value, indice, 7, 3, CodUl, UnitaMisura)
                valDA = valDA & CodUl & ";"
                valDA = valDA & UnitaMisura & ";"
            Else
                ' A zero or negative quantity is written as the literal zero in the same 7,3
                ' layout, followed by indice.
                valDA = valDA & "0000000,000;" & indice & ";"
            End If

            ' A COUNT query always returns one row, so the value written is the number of UO rows
            ' linked to this form, in five digits.
            strQuery = "SELECT count(Scheda) as tot from MUDAnaliticoRIF WHERE CodiceSchedaRif=" & idSchedaRif
            strQuery = strQuery & " and Scheda = 'UO'"
            rs1 = VariabiliCostanti.FunzioniDBMud.EseguiQuery(strQuery, DAO.RecordsetTypeEnum.dbOpenSnapshot)

            If rs1.EOF Then
                valDA = valDA & FormatNumberToLength(0, 5) & ";"
            Else
                ' INullo turns a null total into -1.
                rs1.MoveLast(0)
                valDA = valDA & FormatNumberToLength(Libreria.INullo(rs1.Fields("tot"), -1), 5) & ";"
            End If
            rs1.Close()
            rs1 = Nothing


            ' Same count for the UD rows.
            strQuery = "SELECT count(Scheda) as tot from MUDAnaliticoRIF WHERE CodiceSchedaRif=" & idSchedaRif
            strQuery = strQuery & " and Scheda = 'UD'"
            rs1 = VariabiliCostanti.FunzioniDBMud.EseguiQuery(strQuery, DAO.RecordsetTypeEnum.dbOpenSnapshot)

            If rs1.EOF Then
                valDA = valDA & FormatNumberToLength(0, 5) & ";"
            Else

                rs1.MoveLast(0)
                valDA = valDA & FormatNumberToLength(Libreria.INullo(rs1.Fields("tot"), -1), 5) & ";"
            End If
            rs1.Close()
            rs1 = Nothing

            If FormName = "FRMMUD" Then
                lblMessaggio.Text = ""
                lblMessaggio.Refresh()
            Else
                lblMessaggio.Text = ""
                lblMessaggio.Refresh()
            End If

            ' The DA line is printed before any RecordDB output so the detail lines follow it;
            ' valDA is then emptied.
            If valDA <> "" Then
                Print(10, valDA & vbCr)
            End If
            valDA = ""

            'Lettura Comunicarali Da associati al Record del Eml     1 M
            conta = 1
            strQuery = "SELECT * FROM MUDAnaliticoRif WHERE CodiceSchedaRif=" & idSchedaRif
            strQuery = strQuery & " AND (SCHEDA='UO')"
            ' All fields of the form row were read above, so the recordset can be closed and
            ' reused for the analytic rows.
            rs.Close()

            rs = VariabiliCostanti.FunzioniDBMud.EseguiQuery(strQuery, DAO.RecordsetTypeEnum.dbOpenSnapshot)
            While Not rs.EOF
                ret = RecordDB(FormName, codeuro, rs.Fields("CodiceMudAnal").Value, conta, indice, lblMessaggio)
                rs.MoveNext()
                conta = conta + 1
            End While
            rs.Close()
            rs = Nothing
            strQuery = "SELECT * FROM MUDAnaliticoRif WHERE CodiceSchedaRif=" & idSchedaRif
            strQuery = strQuery & " AND (SCHEDA='UD')"

            ' UD rows are read only after every UO row has been handed to RecordDB, which keeps UO
            ' details ahead of UD details in the file.
            rs = VariabiliCostanti.FunzioniDBMud.EseguiQuery(strQuery, DAO.RecordsetTypeEnum.dbOpenSnapshot)
            While Not rs.EOF
                ret = RecordDB(FormName, codeuro, rs.Fields("CodiceMudAnal").Value, conta, indice, lblMessaggio)

                rs.MoveNext()
                conta = conta + 1
            End While
            rs.Close()
            rs = Nothing
        Else
            rs.Close()
            rs = Nothing
        End If

        If FormName = "FRMMUD" Then
            lblMessaggio.Text = ""
            lblMessaggio.Refresh()
        Else
            lblMessaggio.Text = ""
            lblMessaggio.Refresh()
        End If
        If valDA <> "" Then
            Print(10, valDA & vbCr)
        End If
        RecordDA = valUO
    End Function
	
End Module
