' CLEDWQVDA, part 4: calculated columns (DWCAMCAL).

Partial Public Class CLEDWQVDA

    ''' <summary>Calculated columns of statistic lCoddwim (DWCAMCAL); xx_tipocalcolo shows cc_perc.</summary>
    Public Overridable Sub CaricaCalc(ByRef ds As DataSet)
        Try
            Dim dt As DataTable = dsDwcamcalShared.Tables("DWCAMCAL")
            oCldQvda.Leggi(dt, "SELECT * FROM dwcamcal WHERE codditt = @p0 AND cc_coddwim = @p1 ORDER BY cc_progr", strDittaCorrente, lCoddwim)
            For Each dr As DataRow In dt.Rows
                dr("xx_tipocalcolo") = dr("cc_perc")
            Next
            dt.AcceptChanges()
            bColonneCalcolate = dt.Rows.Count > 0
            ds = dsDwcamcalShared
        Catch ex As Exception
            GestErrore(ex)
        End Try
    End Sub

    Public Overridable Function CheckAlias(ByVal strAlias As String) As Boolean
        Throw New NotImplementedException("CLEDWQVDA.CheckAlias")
    End Function

    Public Overridable Sub AggioCalc(ByVal strFieldname1 As String, ByVal strFieldname2 As String, ByVal strTipoop As String, ByVal strPerc As String, ByVal strSuisubt As String, ByVal strAlias1 As String, ByVal strAlias2 As String, ByVal strAlias As String, ByVal strFormulaCalc As String, ByVal strTipoCalc As String, ByVal strNdec As String)
        Throw New NotImplementedException("CLEDWQVDA.AggioCalc")
    End Sub

    Public Overridable Function CalcSalva(Optional ByVal bDelete As Boolean = False) As Boolean
        Throw New NotImplementedException("CLEDWQVDA.CalcSalva")
    End Function

    Public Overridable Sub CalcRipristina(ByVal nPos As Integer, ByVal strFilter As String)
        Throw New NotImplementedException("CLEDWQVDA.CalcRipristina")
    End Sub

    Public Overridable ReadOnly Property CalcRecordIsChanged As Boolean
        Get
            Return dsDwcamcalShared.HasChanges
        End Get
    End Property

    Public Overridable Sub AggiornaCalc()
        Throw New NotImplementedException("CLEDWQVDA.AggiornaCalc")
    End Sub

    Public Overridable Sub CheckCalc()
        Throw New NotImplementedException("CLEDWQVDA.CheckCalc")
    End Sub

End Class
