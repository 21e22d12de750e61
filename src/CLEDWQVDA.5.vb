' CLEDWQVDA, part 5: pivot layout (DWLAYOUTE).

Partial Public Class CLEDWQVDA

    Public Overridable Sub LayouteProprietaDeleteAll(ByVal strAlias As String, ByVal bSalva As Boolean)
        Throw New NotImplementedException("CLEDWQVDA.LayouteProprietaDeleteAll")
    End Sub

    ''' <summary>Layout of statistic lCoddwim (DWLAYOUTE), in the order it was written.</summary>
    Public Overridable Sub GetDwlayoute(ByRef ds As DataSet)
        Try
            oCldQvda.Leggi(dsDwlayouteShared.Tables("DWLAYOUTE"), "SELECT * FROM dwlayoute WHERE codditt = @p0 AND dl_coddwim = @p1 ORDER BY dl_progr",
                           strDittaCorrente, lCoddwim)
            ds = dsDwlayouteShared
        Catch ex As Exception
            GestErrore(ex)
        End Try
    End Sub

    Public Overridable Sub AggioLayoute(ByVal strTipoOgg As String, ByVal strNomeOgg As String, ByVal strNomeProp As String, ByVal strValore As String)
        Throw New NotImplementedException("CLEDWQVDA.AggioLayoute")
    End Sub

    Public Overridable Sub GetLayouteAxisOrder(ByRef ds As DataSet)
        Throw New NotImplementedException("CLEDWQVDA.GetLayouteAxisOrder")
    End Sub

    Public Overridable Function GetLayouteProprietaValore(ByVal strTipoOgg As String, ByVal strNomeOgg As String, ByVal strNomeProp As String, ByRef strValore As String) As Boolean
        Throw New NotImplementedException("CLEDWQVDA.GetLayouteProprietaValore")
    End Function

    Public Overridable Function GetLayouteProprietaRange(ByVal strTipoOgg As String, ByVal strNomeOgg As String, ByVal strNomeProp As String, ByRef righe() As DataRow) As Boolean
        Throw New NotImplementedException("CLEDWQVDA.GetLayouteProprietaRange")
    End Function

    Public Overridable Function GetLayouteProprietaListAlias(ByVal strTipoOgg As String, ByVal strNomeProp As String, ByRef righe() As DataRow) As Boolean
        Throw New NotImplementedException("CLEDWQVDA.GetLayouteProprietaListAlias")
    End Function

End Class
