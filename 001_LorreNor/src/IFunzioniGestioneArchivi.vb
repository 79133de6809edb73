''' <summary>
''' Archive functions used by the register printouts; FrameArchivi implements them.
''' </summary>
Friend Interface IFunzioniGestioneArchivi

    Function ListaDatiRegistroV3(ByRef NumUnità As Short, ByRef InizioRegistro As Integer, ByRef DataInizio As Object, ByRef DataFine As Object, ByRef NonStampati As Boolean, ByRef Stampati As Boolean) As Dictionary(Of Integer, Registro)

End Interface
