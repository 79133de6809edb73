Friend Class SearchHelper

    ''' <summary>
    ''' The chosen unit comes back through VariabiliCostanti.Sistema.ScambioDati. An empty value
    ''' means no selection and returns Nothing. Any other value must convert to Short. FiltroCessate
    ''' stays True only while the dialog is open.
    ''' </summary>
    Friend Function SelectUL() As UnitàLocale
        'NEW 22/02/2010 - La ricerca delle Unità Locali è centralizzata usando il classic form RicercaUnitàLocali
        Dim f As New RicercaUnitàLocali
        VariabiliCostanti.FunzioniArchivi.FiltroCessate = True
        f.Nuova = False
        f.ShowDialog()
        f.Dispose()

        VariabiliCostanti.FunzioniArchivi.FiltroCessate = False
        Dim ul As UnitàLocale
        If VariabiliCostanti.Sistema.ScambioDati <> "" Then
            ul = New UnitàLocale(CShort(VariabiliCostanti.Sistema.ScambioDati))
        Else
            ul = Nothing
        End If
        Return ul
    End Function
End Class
