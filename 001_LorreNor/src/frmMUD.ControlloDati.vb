' Checks and stores the data needed to produce the MUD XML file. ControllaDati validates the year,
' the selected local units and the export path before generation, showing a message and returning
' False at the first failure. PulisciStringaXML rewrites text for the XML output,
' MessUnitàDaElaborare shows how many units are selected, and SalvaDichiarante writes the
' declarant fields into the Mudcompilatore table.
#Region "Imports"

Imports System.IO
Imports System.Data.OleDb
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6
#End Region
Partial Friend Class frmMUD
    Inherits System.Windows.Forms.Form

    Private i As Short

    Function ControllaDati() As Boolean
        Dim Passo As Short
        Dim Stringa, Provincia As String
        Dim i As Short

        On Error GoTo ErrElaboraMud

        ControllaDati = False

        ' The year must be numeric, between 2019 and next year, and equal to the ANNO_COMP
        ' parameter; otherwise the function leaves with False.
        If IsNumeric(txtAnno.Text) = False Then
            MsgBox("Anno di compilazione del MUD non valido!", MsgBoxStyle.Critical)
            Exit Function
        Else
            If Val(txtAnno.Text) < 2019 Or Val(txtAnno.Text) > Year(Today) + 1 Then
                MsgBox("Anno di compilazione del MUD non valido!", MsgBoxStyle.Critical)
                Exit Function
            End If
        End If

        If Val(txtAnno.Text) <> Val(VariabiliCostanti.FunzioniParametri.LeggiParametro("ANNO_COMP")) Then
            MsgBox("Per generare il MUD " & txtAnno.Text & vbCrLf & " occorre impostare l'anno attivo " & CStr(Val(txtAnno.Text)), MsgBoxStyle.Critical)
            Exit Function
        End If
        If lstUL.Items.Count = 0 Then
            MsgBox("Selezionare una unità locale!", MsgBoxStyle.Critical)
            Exit Function
        ElseIf lstUL.Items.Count > 1 Then

            ' The two characters at position 61 of each entry are collected once each as "XX~", so
            ' one province gives length 3 and a second distinct code gives 6, which is rejected.
            For i = 0 To lstUL.Items.Count - 1
                If InStr(Stringa, Mid(VB6.GetItemString(lstUL, i), 61, 2)) = 0 Then
                    Stringa = Stringa & Mid(VB6.GetItemString(lstUL, i), 61, 2) & "~"
                End If
                If Len(Stringa) > 3 Then
                    MsgBox("Le unità locali da elaborare devono essere tutte nella stessa provincia.", MsgBoxStyle.Critical)
                    Exit Function
                End If
            Next
        End If


        If Trim(txtExportFile.Text) = "" Then
            MsgBox("E' obbligatorio indicare il nome del file XML da creare.", MsgBoxStyle.Exclamation)
            Exit Function
        Else
            ' Passo tells the error handler which step failed; before this point it is 0, so an
            ' error there shows no message but still returns False.
            Passo = 3
            ' Creating and at once closing an empty file checks that the path can be written; an
            ' existing file is left untouched.
            If EsisteFile(txtExportFile.Text) = False Then FileOpen(101, txtExportFile.Text, OpenMode.Output) : FileClose(101)
        End If
        ControllaDati = True
FineControllo:
        Exit Function
ErrElaboraMud:
        Select Case Passo
            Case 3
                MsgBox("Il percorso di destinazione del file XML non è valido." & vbCrLf & Err.Number & " " & Err.Description, MsgBoxStyle.Exclamation)

        End Select
        Resume FineControllo
    End Function

    Public Sub MessUnitàDaElaborare()
        Label2(0).Text = lstUL.Items.Count

    End Sub

    ''' <summary>
    ''' Accented lowercase vowels become the vowel plus an apostrophe and "&amp;" becomes "e"; for
    ''' example "Società &amp; C." gives "Societa' e C.". T itself is not changed.
    ''' </summary>
    Public Function PulisciStringaXML(ByRef T As String) As String

        Dim Str As String
        Str = T
        PulisciStringaXML = ""

        Str = Replace(Str, "à", "a'")
        Str = Replace(Str, "è", "e'")
        Str = Replace(Str, "ì", "i'")
        Str = Replace(Str, "ò", "o'")
        Str = Replace(Str, "ù", "u'")

        Str = Replace(Str, "&", "e")

        PulisciStringaXML = Str
    End Function

    Private Sub SalvaDichiarante()
        Dim Rs As DAO.Recordset
        Rs = VariabiliCostanti.FunzioniDBMud.EseguiQuery("Mudcompilatore", DAO.RecordsetTypeEnum.dbOpenDynaset)
        ' The table holds one declarant row: it is added when the table is empty, otherwise the
        ' current row is overwritten with the form's values.
        If Rs.EOF Then
            Rs.AddNew()
        Else
            Rs.Edit()
        End If
        Rs.Fields("CodiceFiscale").Value = txtCodiceFiscale.Text
        Rs.Fields("RagioneSociale").Value = txtNome.Text
        Rs.Fields("via").Value = txtVia.Text
        Rs.Fields("civico").Value = txtCivico.Text
        Rs.Fields("Cap").Value = txtCAP.Text
        Rs.Fields("Comune").Value = txtComune.Text
        Rs.Fields("ISTAT_COMUNE").Value = txtISTAT.Text
        Rs.Fields("Provincia").Value = txtProvincia.Text
        Rs.Fields("prefisso").Value = txtPrefisso.Text
        Rs.Fields("Telefono").Value = txtTelefono.Text
        Rs.Fields("importoversato").Value = txtImporto.Text
        Rs.Fields("nccpostale").Value = txtCC.Text
        Rs.Fields("intestatario").Value = txtIntestato.Text
        Rs.Fields("dataversamento").Value = txtData.Text
        Rs.Update()
        Rs.Close()
        Rs = Nothing
    End Sub

End Class
