' CLEDWQVDA, part 6: dashboards (DWCRUS), chart and history (DWIMSTO).

Partial Public Class CLEDWQVDA

    ''' <summary>Dashboards of statistic lCoddwim (DWCRUS).</summary>
    Public Overridable Sub GetDwcrus(ByRef ds As DataSet)
        Try
            oCldQvda.Leggi(dsDwcrusShared.Tables("DWCRUS"), "SELECT * FROM dwcrus WHERE codditt = @p0 AND dd_coddwim = @p1 ORDER BY dd_progr",
                           strDittaCorrente, lCoddwim)
            ds = dsDwcrusShared
        Catch ex As Exception
            GestErrore(ex)
        End Try
    End Sub

    Public Overridable Function CrusSalva(Optional ByVal bDelete As Boolean = False) As Boolean
        Throw New NotImplementedException("CLEDWQVDA.CrusSalva")
    End Function

    Public Overridable Sub CrusRipristina(ByVal nPos As Integer, ByVal strFilter As String)
        Throw New NotImplementedException("CLEDWQVDA.CrusRipristina")
    End Sub

    Public Overridable ReadOnly Property CrusRecordIsChanged As Boolean
        Get
            Return dsDwcrusShared.HasChanges
        End Get
    End Property

    Public Overridable Sub DatiCruscotti(ByRef dr As DataRow, ByVal strControl As String)
        Throw New NotImplementedException("CLEDWQVDA.DatiCruscotti")
    End Sub

    Public Overridable Function CaricaValoreCruscotto(ByVal dr As DataRow, ByRef dValore As Decimal) As Boolean
        Throw New NotImplementedException("CLEDWQVDA.CaricaValoreCruscotto")
    End Function

    Public Overridable Function CheckImpostazioneCruscotti(ByVal strField As String) As Boolean
        Throw New NotImplementedException("CLEDWQVDA.CheckImpostazioneCruscotti")
    End Function

    Public Overridable Function CheckGrafico() As Boolean
        Throw New NotImplementedException("CLEDWQVDA.CheckGrafico")
    End Function

    Public Overridable Function SalvaStorico() As Boolean
        Throw New NotImplementedException("CLEDWQVDA.SalvaStorico")
    End Function

    Public Overridable Function CheckDwimsto(ByRef ds As DataSet) As Boolean
        Throw New NotImplementedException("CLEDWQVDA.CheckDwimsto")
    End Function

End Class
