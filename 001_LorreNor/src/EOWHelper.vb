' Keeps per-year End Of Waste stock in tEndOfWaste, one row per material and year, and the links
' between internal movements (tRegMovInt) and warehouse loads (MAGAZZINO_T/MAGAZZINO_D). Every
' query is built as a string and run through FunzioniDatabase, and most are restricted to the year
' from Libreria.GetAnnoCompetenza. Undoing a sorting load first unlinks its movements and
' subtracts the loaded quantities from stock, and only then deletes the warehouse rows, because
' the subtraction reads MAGAZZINO_D. The delete methods, the existence check and CambioAnno catch
' exceptions and report failure as False. CambioAnno copies one year's stock rows into a later
' year.
Imports DAO

Friend Class EOWHelper
    Friend Const GIACENZA_AL_30_04_2017 As String = "Giacenza al 30-04-2017"

#Region "MovimentoCernita"

    ''' <summary>
    ''' Nothing is deleted and False is returned unless force is set and a current-year row of this
    ''' movement is linked to a load. The ID_Magazzino &gt; 0 filter means only linked rows qualify.
    ''' The stock is restored before MAGAZZINO_D is deleted, because the restoring join needs those
    ''' detail rows.
    ''' </summary>
    Friend Function DeleteEOWData(ID_Movimento As Integer, force As Boolean) As Boolean
        Try
            Dim query As String = "SELECT ID_Magazzino FROM tRegMovInt " &
                " WHERE ID_Movimento=" & ID_Movimento & " AND Anno=" & Libreria.GetAnnoCompetenza() & " AND ID_Magazzino >0"
            Dim IdMagazzino As Integer = FunzioniDatabase.ExecuteScalar(query)

            If IdMagazzino > 0 And force Then
                DeleteMovimentoCernita(IdMagazzino)

                ' These deletes select rows by ID_Movimento and year, not by the IdMagazzino found
                ' above.
                query = "DELETE * FROM Magazzino_D " &
                " WHERE ID_Movimento=" & ID_Movimento & " AND Anno=" & Libreria.GetAnnoCompetenza()
                FunzioniDatabase.EseguiQueryNoRs(query)

                query = "DELETE * FROM MAGAZZINO_T " &
                " WHERE ID_Movimento=" & ID_Movimento & " AND Anno=" & Libreria.GetAnnoCompetenza()
                FunzioniDatabase.EseguiQueryNoRs(query)

                query = "DELETE * FROM tRegMovInt " &
                " WHERE ID_Movimento=" & ID_Movimento & " AND Anno=" & Libreria.GetAnnoCompetenza()
                FunzioniDatabase.EseguiQueryNoRs(query)

                Return True
            Else
                Return False
            End If

        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Clears the load link and the IsScaricato flag on every current-year movement tied to this
    ''' load. It then subtracts each MAGAZZINO_D quantity from the stock of the same material and
    ''' year. For example, stock 500 and a detail line with Qta 120 leave 380.
    ''' </summary>
    Friend Function DeleteMovimentoCernita(ID_Magazzino As Integer) As Boolean
        Try
            Dim query As String
            query = "UPDATE tRegMovInt " &
                " SET ID_Magazzino = 0, IsScaricato=0 " &
                " WHERE ID_Magazzino=" & ID_Magazzino & " AND Anno=" & Libreria.GetAnnoCompetenza()
            FunzioniDatabase.EseguiQueryNoRs(query)

            'Ripristino gicenze EOW
            query = "UPDATE tEndOfWaste as E" &
                " INNER JOIN MAGAZZINO_D as M " &
                " ON E.ID_Materiale = M.ID_Materiale " &
                " AND E.Anno = M.Anno " &
                " SET E.Quantita = E.Quantita - M.Qta " &
                " WHERE M.ID_Magazzino=" & ID_Magazzino & " AND M.Anno=" & Libreria.GetAnnoCompetenza()
            FunzioniDatabase.EseguiQueryNoRs(query)
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Takes the year as a parameter rather than using the current year, so it can remove a row
    ''' from any year.
    ''' </summary>
    Friend Shared Function DeleteGiacenzaEOW(idMateriale As Integer, anno As Integer) As Boolean
        Dim query As String = String.Format("DELETE * FROM tEndOfWaste WHERE ID_Materiale={0} AND Anno={1}", idMateriale, anno)
        Try
            FunzioniDatabase.EseguiQueryNoRs(query)
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' True only when the scalar, the ID_Movimento of a linked current-year row, is positive.
    ''' </summary>
    Friend Shared Function ExistsMovimentoCernitaForMovimento(ID_Movimento As Integer) As Boolean
        Try
            Dim query As String = "SELECT ID_Movimento FROM tRegMovInt " &
                " WHERE ID_Movimento = " & ID_Movimento & " AND ID_Magazzino > 0 AND Anno=" & Libreria.GetAnnoCompetenza()
            Dim result As Integer = FunzioniDatabase.ExecuteScalar(query)
            Return (result > 0) And result <> 0
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Returns one MovimentoCernita per load detail line. It includes only lines whose movement is
    ''' flagged as discharged (IsScaricato=-1, Access True) and whose material belongs to idRifiuto.
    ''' idRifiuto goes into the SQL unquoted, so it must be numeric text.
    ''' </summary>
    Friend Shared Function GetMovimentiCernitaByIdRifiuto(idRifiuto As String) As List(Of MovimentoCernita)
        Dim r As New List(Of MovimentoCernita)
        Dim query As String = String.Format("SELECT R.ID_Movimento, M.Cod_Materiale, MD.Id_Materiale, M.Tipo_Materiale, MD.Qta " &
                              " FROM (tRegMovInt AS R " &
                              " INNER JOIN MAGAZZINO_D AS MD " &
                              " ON R.ID_Magazzino=MD.ID_Magazzino AND R.Anno=MD.Anno) " &
                              " INNER JOIN Materiali AS M " &
                              " ON MD.Id_Materiale=M.Id_Materiale " &
                              " WHERE R.Anno={0} AND IsScaricato=-1 AND M.IdRifiuto={1}", Libreria.GetAnnoCompetenza(), idRifiuto)
        Dim dt As DataTable = FunzioniDatabase.ExecuteDataTable(query)

        For Each row As DataRow In dt.Rows
            r.Add(New MovimentoCernita(CInt(row("ID_Movimento")), CInt(row("ID_Materiale")), CStr(row("Cod_Materiale")), CStr(row("Tipo_Materiale")), CDec(row("Qta"))))
        Next
        dt.Dispose()
        Return r
    End Function

#End Region

#Region "MovimentoScarico"

    ''' <summary>
    ''' Adds a signed quantity to the current-year stock of every material that matches both the
    ''' code and the waste id. The parentheses keep a negative amount valid, as in E.Quantita+(-50),
    ''' which takes 200 down to 150. Embedded double quotes are doubled so the code stays inside its
    ''' quoted literal.
    ''' </summary>
    Friend Shared Function UpdateGiacenzaCER_ByCodMateriale(codMateriale As String, idRifiuto As Integer, quantitaKg As Decimal) As Boolean
        Dim query As String = String.Format("UPDATE tEndOfWaste AS E " &
                                            "INNER JOIN Materiali AS M " &
                                            "ON E.ID_Materiale=M.ID_Materiale " &
                                            " SET E.Quantita=E.Quantita+({0}) " &
                                            " WHERE M.Cod_Materiale=""{1}"" AND M.IdRifiuto={2} AND E.Anno={3} ",
                                            dbHelper.DecimalToDbNumberString(quantitaKg), Replace(codMateriale, """", """"""), idRifiuto, Libreria.GetAnnoCompetenza())
        Return FunzioniDatabase.EseguiQueryNoRs(query)
    End Function

#End Region

#Region "Materiali"
    ''' <summary>
    ''' Works as an upsert. When no current-year row exists, one is inserted with quantitaKg as the
    ''' opening stock. Otherwise the amount is added to the existing row. For example, a first call
    ''' with 30 creates 30, and a second call with 20 brings it to 50.
    ''' </summary>
    Friend Shared Function UpdateGiacenzaMateriale(idMateriale As String, quantitaKg As Decimal) As Boolean
        Dim query As String = String.Format("SELECT count(*) as C FROM tEndOfWaste WHERE ID_Materiale={0} AND Anno={1}", idMateriale, Libreria.GetAnnoCompetenza())
        Dim i As Integer = FunzioniDatabase.ExecuteScalar(query)

        If i = 0 Then
            query = String.Format("INSERT INTO tEndOfWaste (ID_Materiale, Quantita, Anno)" &
                                  " VALUES({0}, {1}, {2}) ", idMateriale, dbHelper.DecimalToDbNumberString(quantitaKg), Libreria.GetAnnoCompetenza())
        Else
            query = String.Format("UPDATE tEndOfWaste AS E " &
                                  " SET E.Quantita=E.Quantita+({0}) " &
                                  " WHERE E.ID_Materiale={1} AND E.Anno={2} ", dbHelper.DecimalToDbNumberString(quantitaKg), idMateriale, Libreria.GetAnnoCompetenza())
        End If

        Return FunzioniDatabase.EseguiQueryNoRs(query)
    End Function

    ''' <summary>
    ''' The argument is compared with ID_Materiale, not with a material code.
    ''' </summary>
    Friend Shared Function GetGiacenzaMateriale(codMateriale As String) As Decimal
        Dim query As String = String.Format("SELECT Quantita FROM tEndOfWaste WHERE Anno={0} AND ID_Materiale={1}", Libreria.GetAnnoCompetenza(), codMateriale)
        Dim r As Decimal = FunzioniDatabase.ExecuteScalar(query)
        Return r
    End Function

    ''' <summary>
    ''' Takes the ID_Materiale of the first material with this waste id. A result of 0 counts as no
    ''' material and raises ArgumentException before any stock is read.
    ''' </summary>
    Friend Shared Function GetGiacenzaMaterialeByIdRifiuto(idRifiuto As Integer) As Decimal
        Dim query As String = "SELECT Id_Materiale FROM MATERIALI WHERE IdRifiuto=" & idRifiuto
        Dim idMateriale As Integer = FunzioniDatabase.ExecuteScalar(query)
        If idMateriale = 0 Then
            Throw New ArgumentException("End Of Waste: impossibile ottenere Codice Materiale in base a ID Rifiuto." & vbCrLf &
                                        "Verificare le anagrafiche dei materiali.")
        End If
        Return GetGiacenzaMateriale(CStr(idMateriale))
    End Function

    ''' <summary>
    ''' Lists only materials with positive stock in the current year, ordered by code. The LEFT JOIN
    ''' keeps materials that have no typology, and TipologiaMateriale is null for them.
    ''' </summary>
    Friend Shared Function GetMateriali() As Recordset
        Dim query As String = "SELECT MATERIALI.Id_Materiale, MATERIALI.Cod_Materiale, MATERIALI.Des_Materiale, " &
            " MATERIALI.Tipo_Materiale, MATERIALI.Note, TipologiaMateriali.Descrizione AS TipologiaMateriale " &
            " FROM (MATERIALI LEFT JOIN TipologiaMateriali ON MATERIALI.ID_TipologiaMateriale = TipologiaMateriali.ID) " &
            " INNER JOIN tEndOfWaste ON MATERIALI.Id_Materiale = tEndOfWaste.ID_Materiale " &
            " WHERE tEndOfWaste.Quantita>0 and tEndOfWaste.Anno=" & Libreria.GetAnnoCompetenza() &
            " ORDER BY Cod_Materiale"
        Return FunzioniDatabase.EseguiQuery(query, CType(0, RecordsetTypeEnum))
    End Function
#End Region

#Region "Cambio Anno"
    ''' <summary>
    ''' Copies every stock row of currentYear into targetYear with the same material and quantity. A
    ''' target year earlier than the current one is a no-op that reports True. Without forceUpdate,
    ''' the copy runs only while the target year has no rows, so repeating the change of year does
    ''' not duplicate stock. With forceUpdate, the target year is emptied first, so the copy always
    ''' runs again. On any error a message box is shown and False is returned.
    ''' </summary>
    Friend Shared Function CambioAnno(currentYear As Integer, targetYear As Integer, forceUpdate As Boolean) As Boolean
        Try
            If targetYear < currentYear Then
                Return True
            End If

            If forceUpdate Then
                Dim q As String = "DELETE * FROM tEndOfWaste WHERE Anno = " & targetYear
                FunzioniDatabase.EseguiQueryNoRs(q)
            End If

            Dim query As String = "SELECT count(*) as C FROM tEndOfWaste" & " WHERE " & "Anno = " & targetYear
            Dim c As Integer = FunzioniDatabase.ExecuteScalar(query)

            If c = 0 Then 'Eseguo l'aggiornamento delle giacenze solamente se il cambio anno non è mai stato fatto prima
                query = String.Format("INSERT INTO tEndOfWaste(ID_Materiale, Quantita, Anno) " &
                                      "SELECT [ID_Materiale], [Quantita], {1} " &
                                      "FROM tEndOfWaste WHERE Anno = {0} ", currentYear, targetYear)
                FunzioniDatabase.EseguiQueryNoRs(query)
            End If
            Return True
        Catch ex As Exception
            MsgBox("Si è verificato un errore durante l'aggiornamento delle giacenze in End Of Waste." & vbCrLf _
                   & "Contattare l'assistenza.", MsgBoxStyle.Critical, "EOW - Errore cambio anno")
            Return False
        End Try
    End Function
#End Region

End Class
