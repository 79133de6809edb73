''' <summary>
''' Small status window shown through its default instance while the database is upgraded or
''' the stock is recalculated at start-up. The caller writes the progress or the outcome into
''' Label1 (text and colour) and closes the window; the callers pump messages (Libreria.Ritardo,
''' Application.DoEvents) so the label gets painted.
''' </summary>
Friend Class Aggiornamento
    Inherits System.Windows.Forms.Form
End Class
