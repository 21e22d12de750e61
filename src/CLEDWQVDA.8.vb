' CLEDWQVDA, part 8: selection lists.

Partial Public Class CLEDWQVDA

    Public Overridable Function CreaListaSelez(ByVal bArticoli As Boolean, ByVal nLista As Integer, ByVal strDescr As String) As Boolean
        Throw New NotImplementedException("CLEDWQVDA.CreaListaSelez")
    End Function

End Class
