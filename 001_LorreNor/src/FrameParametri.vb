' Stores and retrieves system parameters as text in the PARAMETRI__SISTEMA table, keyed by CHIAVE.
' TipologiaParametro is the one map from a key to its type. LeggiParametro and ScriviParametro
' both branch on that map, so a value written as text is converted back to the same kind of value
' when read. StrutturaParametri and PreparaParametro build the collection of sections and
' parameter descriptors from the same keys, and each descriptor takes its type from that map.
Imports Microsoft.VisualBasic.Compatibility

Class FrameParametri

#Region "Funzioni Esterne"

    ''' <summary>
    ''' Returns an Object whose runtime type depends on the key's type. A missing row or a null
    ''' VALORE gives 0, False, DBNull.Value or an empty string instead of an error. For a counter
    ''' key such as CAZIENDE stored as "17", the result is the Integer 17.
    ''' </summary>
    Public Function LeggiParametro(ByRef ChiaveParametro As String) As Object

        Dim Parametri As DAO.Recordset
        Dim SQL As String

        SQL = "SELECT VALORE "
        SQL = SQL & "FROM PARAMETRI__SISTEMA "
        SQL = SQL & "WHERE CHIAVE = " & FunzioniDatabase.StringaSQL(ChiaveParametro) & ";"

        Parametri = FunzioniDatabase.EseguiQuery(SQL, 0)

        Select Case TipologiaParametro(ChiaveParametro)
            Case Parametro.TipoParametro.Contatore, Parametro.TipoParametro.Numerico
                If Parametri.EOF Then
                    LeggiParametro = 0
                ElseIf IsDBNull(Parametri.Fields("[VALORE]").Value) Then
                    LeggiParametro = 0
                Else
                    LeggiParametro = CInt(Parametri.Fields("[VALORE]").Value)
                End If
            Case Parametro.TipoParametro.Percentuale
                If Parametri.EOF Then
                    LeggiParametro = 0
                ElseIf IsDBNull(Parametri.Fields("[VALORE]").Value) Then
                    LeggiParametro = 0
                Else
                    LeggiParametro = CSng(Parametri.Fields("[VALORE]").Value)
                End If
            Case Parametro.TipoParametro.SiNo
                If Parametri.EOF Then
                    LeggiParametro = False
                ElseIf IsDBNull(Parametri.Fields("[VALORE]").Value) Then
                    LeggiParametro = False
                ElseIf Parametri.Fields("[VALORE]").Value = "S" Then
                    LeggiParametro = True
                Else
                    LeggiParametro = False
                End If
            Case Parametro.TipoParametro.Data, Parametro.TipoParametro.Mese
                If Parametri.EOF Then
                    LeggiParametro = DBNull.Value
                ElseIf IsDBNull(Parametri.Fields("[VALORE]").Value) Then
                    LeggiParametro = DBNull.Value
                Else
                    LeggiParametro = CDate(Parametri.Fields("[VALORE]").Value)
                End If
            Case Else
                If Parametri.EOF Then
                    LeggiParametro = ""
                ElseIf IsDBNull(Parametri.Fields("[VALORE]").Value) Then
                    LeggiParametro = ""
                Else
                    LeggiParametro = Parametri.Fields("[VALORE]").Value
                End If
        End Select

        ' Each branch only assigns the result, so the recordset is closed whichever branch ran.
        Parametri.Close()

    End Function

    ''' <summary>
    ''' Each of the ten counter keys maps to Numerico. Any other key, including one not listed,
    ''' falls to AlfaNumerico and is read and written as plain text.
    ''' </summary>
    Public Function TipologiaParametro(ByRef ChiaveParametro As String) As Parametro.TipoParametro

        Select Case ChiaveParametro
            Case "CAZIENDE", "CUNITA", "CAUTORIZ", "CAUTOMEZ", "CAUTISTI", _
                 "CRIFIUTI", "CMOVRIF", "CMUD", "CRIFMUD", "CANAMUD"
                Return Parametro.TipoParametro.Numerico
            Case Else
                Return Parametro.TipoParametro.AlfaNumerico
        End Select

    End Function

    ''' <summary>
    ''' Builds a Collection of sections keyed by their description, so adding a second section with
    ''' the same description would raise an error. Each parameter goes into the section added most
    ''' recently.
    ''' </summary>
    Public Function StrutturaParametri() As Collection

        Dim CollezParametri As Collection
        Dim Sezione As Sezione

        CollezParametri = New Collection

        'Questa prima Fase serve per caricare le chiavi relative ai Contatori
        'da utilizzare per la gestione procedurale
        Sezione = New Sezione
        Sezione.Descrizione = "Contatori per Documenti"
        CollezParametri.Add(Sezione, Sezione.Descrizione)

        ' Collection indexes start at 1, so Item(Count) is the section added just above; each of
        ' the ten counters gets length 5 and the Tempi icon.
        CollezParametri.Item(CollezParametri.Count).Parametri.Add(Me.PreparaParametro("Ultimo Codice Azienda", "CAZIENDE", 5, "Tempi"))
        CollezParametri.Item(CollezParametri.Count).Parametri.Add(Me.PreparaParametro("Ultimo Codice Unità Locale", "CUNITA", 5, "Tempi"))
        CollezParametri.Item(CollezParametri.Count).Parametri.Add(Me.PreparaParametro("Ultimo Codice Autorizzazione", "CAUTORIZ", 5, "Tempi"))
        CollezParametri.Item(CollezParametri.Count).Parametri.Add(Me.PreparaParametro("Ultimo Codice Automezzo", "CAUTOMEZ", 5, "Tempi"))
        CollezParametri.Item(CollezParametri.Count).Parametri.Add(Me.PreparaParametro("Ultimo Codice Autista", "CAUTISTI", 5, "Tempi"))
        CollezParametri.Item(CollezParametri.Count).Parametri.Add(Me.PreparaParametro("Ultimo Codice Rifiuto", "CRIFIUTI", 5, "Tempi"))
        CollezParametri.Item(CollezParametri.Count).Parametri.Add(Me.PreparaParametro("Ultimo Movimento Carico/Scarico", "CMOVRIF", 5, "Tempi"))
        CollezParametri.Item(CollezParametri.Count).Parametri.Add(Me.PreparaParametro("Ultimo Mud", "CMUD", 5, "Tempi"))
        CollezParametri.Item(CollezParametri.Count).Parametri.Add(Me.PreparaParametro("Ultimo Rifiuto Mud", "CRIFMUD", 5, "Tempi"))
        CollezParametri.Item(CollezParametri.Count).Parametri.Add(Me.PreparaParametro("Ultimo Mud Analitico", "CANAMUD", 5, "Tempi"))

        StrutturaParametri = CollezParametri
        Sezione = Nothing

    End Function
    ''' <summary>
    ''' Fills a descriptor whose Tipo comes from TipologiaParametro, keeping the declared type in
    ''' step with the conversions used when the same key is read and written.
    ''' </summary>
    Private Function PreparaParametro(ByRef Descrizione As String, ByRef Codice As String, ByRef Lunghezza As Short, ByRef Icona As String) As Parametro

        Dim NuovoParametro As Parametro

        NuovoParametro = New Parametro

        With NuovoParametro
            .Parametro = Descrizione
            .Tipo = TipologiaParametro(Codice)
            .Lunghezza = Lunghezza
            .Icona = Icona
            .Chiave = Codice
        End With

        PreparaParametro = NuovoParametro
        NuovoParametro = Nothing

    End Function

    ''' <summary>
    ''' Converts the value to the text form LeggiParametro expects, then inserts or updates the row
    ''' for the key. With GestioneTransazione set, the write runs inside a transaction and a failure
    ''' goes to FunzioniDatabase.GestioneErrore instead of being thrown; without it, the error is
    ''' rethrown to the caller.
    ''' </summary>
    Public Sub ScriviParametro(ByRef ChiaveParametro As String, ByRef ValoreParametro As Object, Optional ByRef GestioneTransazione As Boolean = False)

        Dim Parametri As DAO.Recordset
        Dim Valore As String

        If GestioneTransazione Then
            On Error GoTo EtichettaErrore
            FunzioniDatabase.InizioTransazione()
        End If

        Select Case TipologiaParametro(ChiaveParametro)
            Case Parametro.TipoParametro.Contatore, Parametro.TipoParametro.Numerico
                ' Format "0" rounds to a whole number, so 42.7 is stored as 43.
                Valore = VB6.Format(ValoreParametro, "0")
            Case Parametro.TipoParametro.Percentuale
                Valore = VB6.Format(ValoreParametro, "0.00")
            Case Parametro.TipoParametro.SiNo
                If ValoreParametro = True Then
                    Valore = "S"
                Else
                    Valore = "N"
                End If
            Case Parametro.TipoParametro.Data, Parametro.TipoParametro.Mese
                If IsDBNull(ValoreParametro) Then
                    ' A null date is stored as an empty string.
                    Valore = ""
                Else
                    Valore = VB6.Format(ValoreParametro, "dd/mm/yyyy")
                End If
            Case Else
                Valore = CStr(ValoreParametro)
        End Select

        Parametri = FunzioniDatabase.ApriTabella("PARAMETRI__SISTEMA")
        On Error GoTo EtichettaErrore
        With Parametri

            ' Seek needs the table's PrimaryKey index; a key with no row gets a new row, and an
            ' existing row is edited in place.
            .Index = "PrimaryKey"
            .Seek("=", ChiaveParametro)
            If .NoMatch Then
                .AddNew()
                .Fields("[CHIAVE]").Value = ChiaveParametro
                .Fields("[VALORE]").Value = Valore
                .Update()
            Else
                .Edit()
                .Fields("[VALORE]").Value = Valore
                .Update()
            End If
            .Close()

        End With
        Parametri = Nothing

        If GestioneTransazione Then
            ' The transaction ends only after the row is updated and the table is closed.
            FunzioniDatabase.FineTransazione(False)
            On Error GoTo 0
        End If

        Exit Sub

' Reached from any error once the transaction starts, or without it from the open table.
EtichettaErrore:
        If GestioneTransazione Then
            FunzioniDatabase.GestioneErrore(False)
            ' The table is closed only if it was opened, since the error may come before
            ' ApriTabella.
            If Not Parametri Is Nothing Then Parametri.Close()
        Else
            ' The exception is taken before Close, so it is kept even if closing the table changes
            ' Err.
            Dim Eccezione As Exception = Err.GetException()
            If Not Parametri Is Nothing Then Parametri.Close()
            Throw Eccezione
        End If

    End Sub

#End Region

End Class
