' CLEDWQVDA, part 3: filters (DWFILT) and the look-ups they use.

Partial Public Class CLEDWQVDA

    ''' <summary>Filters of statistic lCoddwim (DWFILT), with the value as shown (xx_valore) and the field's alias (xx_alias).</summary>
    Public Overridable Sub CaricaFiltri(ByRef ds As DataSet)
        Try
            Dim dt As DataTable = dsDwfiltShared.Tables("DWFILT")
            oCldQvda.Leggi(dt, "SELECT * FROM dwfilt WHERE codditt = @p0 AND fi_coddwim = @p1 ORDER BY fi_progr", strDittaCorrente, lCoddwim)
            For Each dr As DataRow In dt.Rows
                CompletaFiltro(dr)
            Next
            dt.AcceptChanges()
            ds = dsDwfiltShared
        Catch ex As Exception
            GestErrore(ex)
        End Try
    End Sub

    ''' <summary>Working columns of a filter row: the value as shown and the alias of its field.</summary>
    Public Overridable Sub CompletaFiltro(ByVal dr As DataRow)
        Dim strValore As String = CLN__STD.NTSCStr(dr("fi_val1"))
        If CLN__STD.NTSCStr(dr("fi_tipocond")).Trim = "Compreso" Then strValore &= " - " & CLN__STD.NTSCStr(dr("fi_val2"))
        If CLN__STD.NTSCStr(dr("fi_descrval1")).Trim <> "" Then strValore &= " (" & CLN__STD.NTSCStr(dr("fi_descrval1")).Trim & ")"
        dr("xx_valore") = strValore
        Dim righe() As DataRow = dsTabdimeShared.Tables("TABDIME").Select("tb_coddimd = " & CLN__STD.NTSCInt(dr("fi_coddimd")))
        dr("xx_alias") = IIf(righe.Length > 0, CLN__STD.NTSCStr(If(righe.Length > 0, righe(0)("tb_alias"), "")), CLN__STD.NTSCStr(dr("fi_alias")))
    End Sub

    Public Overridable Sub AggiornaFiltri()
        Throw New NotImplementedException("CLEDWQVDA.AggiornaFiltri")
    End Sub

    Public Overridable Function RicercaDwfilt(ByRef ds As DataSet) As Boolean
        Throw New NotImplementedException("CLEDWQVDA.RicercaDwfilt")
    End Function

    Public Overridable Function FiltriAppo(ByVal strVal1 As String, ByRef strVal2 As String) As String
        Throw New NotImplementedException("CLEDWQVDA.FiltriAppo")
    End Function

    Public Overridable Sub AggioFiltri(ByVal strFiNot As String, ByVal strFiNull As String, ByVal strFiTipoCond As String, ByVal strTesto1 As String, ByVal strTesto2 As String, ByVal strFiVal1 As String, ByVal strFiVal2 As String, ByVal bData1 As Boolean, ByVal bData2 As Boolean, ByVal strData1 As String, ByVal strData2 As String, ByVal bModificabile As Boolean)
        Throw New NotImplementedException("CLEDWQVDA.AggioFiltri")
    End Sub

    Public Overridable Function FiltriSalva(Optional ByVal bDelete As Boolean = False) As Boolean
        Throw New NotImplementedException("CLEDWQVDA.FiltriSalva")
    End Function

    Public Overridable Sub FiltriRipristina(ByVal nPos As Integer, ByVal strFilter As String)
        Throw New NotImplementedException("CLEDWQVDA.FiltriRipristina")
    End Sub

    Public Overridable ReadOnly Property FiltriRecordIsChanged As Boolean
        Get
            Return dsDwfiltShared.HasChanges
        End Get
    End Property

    Public Overridable Sub SelezionaFiltro(ByVal nProgr As Integer)
        Throw New NotImplementedException("CLEDWQVDA.SelezionaFiltro")
    End Sub

    Public Overridable Sub CheckFiltriMultipli()
        Throw New NotImplementedException("CLEDWQVDA.CheckFiltriMultipli")
    End Sub

    Public Overridable Function GetCodFromVal(ByVal strTipoCond As String) As String
        Throw New NotImplementedException("CLEDWQVDA.GetCodFromVal")
    End Function

    Public Overridable Function GestisciEccezioniStandardFiltri(ByVal nCoddimd As Integer, ByVal strFieldnamdDime As String, ByRef strOut1 As String, ByRef strOut2 As String) As Boolean
        Throw New NotImplementedException("CLEDWQVDA.GestisciEccezioniStandardFiltri")
    End Function

    ''' <summary>Descriptions of the extended fields (TABAEXT).</summary>
    Public Overridable Function GetTabaext(ByRef ds As DataSet) As Boolean
        Try
            ds = New DataSet
            ds.Tables.Add(oCldQvda.LeggiTabella("TABAEXT", "SELECT * FROM tabaext ORDER BY tb_codaext"))
            Return ds.Tables("TABAEXT").Rows.Count > 0
        Catch ex As Exception
            GestErrore(ex)
            Return False
        End Try
    End Function

    ''' <summary>Company data (TABANAZ) of the current company.</summary>
    Public Overridable Function GetTabanaz(ByRef ds As DataSet) As Boolean
        Try
            ds = New DataSet
            ds.Tables.Add(oCldQvda.LeggiTabella("TABANAZ", "SELECT * FROM tabanaz WHERE codditt = @p0", strDittaCorrente))
            Return ds.Tables("TABANAZ").Rows.Count > 0
        Catch ex As Exception
            GestErrore(ex)
            Return False
        End Try
    End Function

    ''' <summary>Customisation hooks: nothing to do in the standard module.</summary>
    Public Overridable Sub RidefinisciNomeZoom()
    End Sub

End Class
