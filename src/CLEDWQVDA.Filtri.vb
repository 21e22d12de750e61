' CLEDWQVDA: filters (DWFILT) and the look-ups they use.

Partial Public Class CLEDWQVDA

    ''' <summary>Filters of statistic lCoddwim (DWFILT), with the value as shown (xx_valore) and the field's alias (xx_alias).</summary>
    Public Overridable Sub CaricaFiltri(ByRef ds As DataSet)
        Try
            Dim dt As DataTable = dsDwfiltShared.Tables("DWFILT")
            LeggiStatistica(dt, "dwfilt", "fi_coddwim", lCoddwim, "fi_progr")
            For Each dr As DataRow In dt.Rows
                CompletaFiltro(dr)
            Next
            dt.AcceptChanges()
            ds = dsDwfiltShared
        Catch ex As Exception
            GestErrore(ex)
        End Try
    End Sub

    ''' <summary>Working columns of a filter row: the value as shown and the alias of its field (each set only when it
    ''' differs, so that a row shown again does not count as changed).</summary>
    Public Overridable Sub CompletaFiltro(ByVal dr As DataRow)
        Dim strValore As String = CLN__STD.NTSCStr(dr("fi_val1"))
        If CLN__STD.NTSCStr(dr("fi_tipocond")).Trim = "Compreso" Then strValore &= " - " & CLN__STD.NTSCStr(dr("fi_val2"))
        If CLN__STD.NTSCStr(dr("fi_descrval1")).Trim <> "" Then strValore &= " (" & CLN__STD.NTSCStr(dr("fi_descrval1")).Trim & ")"
        CopiaSeDiverso(dr, "xx_valore", strValore)
        Dim righe() As DataRow = dsTabdimeShared.Tables("TABDIME").Select("tb_coddimd = " & CLN__STD.NTSCInt(dr("fi_coddimd")))
        CopiaSeDiverso(dr, "xx_alias", IIf(righe.Length > 0, CLN__STD.NTSCStr(If(righe.Length > 0, righe(0)("tb_alias"), "")), CLN__STD.NTSCStr(dr("fi_alias"))))
    End Sub

    ''' <summary>Operations of a filter: the code of the filter dialog (FRMDWINFI.cbTipo) and the condition stored in
    ''' fi_tipocond (the codes of the filter grid's list, spaces included).</summary>
    Public Shared ReadOnly OPERAZIONI_FILTRO(,) As String = {{"U", " = "}, {"Z", " <> "}, {"A", " > "}, {"B", " < "}, {"C", " >= "},
        {"D", " <= "}, {"L", " Like "}, {"T", " Compreso "}}

    ''' <summary>Shows the filters again after a change: the value as shown and the alias of each row.</summary>
    Public Overridable Sub AggiornaFiltri()
        Try
            For Each dr As DataRow In dsDwfiltShared.Tables("DWFILT").Rows
                If dr.RowState <> DataRowState.Deleted Then CompletaFiltro(dr)
            Next
        Catch ex As Exception
            GestErrore(ex)
        End Try
    End Sub

    ''' <summary>ds receives table DWFILT with the filter being opened (fi_progr = lInfiProgr).</summary>
    Public Overridable Function RicercaDwfilt(ByRef ds As DataSet) As Boolean
        Try
            Dim dt As DataTable = dsDwfiltShared.Tables("DWFILT").Clone()
            For Each dr As DataRow In dsDwfiltShared.Tables("DWFILT").Select("fi_progr = " & lInfiProgr)
                dt.ImportRow(dr)
            Next
            dt.AcceptChanges()
            ds = New DataSet
            ds.Tables.Add(dt)
            Return dt.Rows.Count > 0
        Catch ex As Exception
            GestErrore(ex)
            Return False
        End Try
    End Function

    ''' <summary>The values typed in the filter dialog in their stored form: on a date field (strInfiTipoCampo "D") a
    ''' date becomes yyyy-MM-dd, which reads the same whatever the language of the machine; any other value stays as
    ''' typed. Returns value 1; strVal2 is turned in place.</summary>
    Public Overridable Function FiltriAppo(ByVal strVal1 As String, ByRef strVal2 As String) As String
        If strInfiTipoCampo = "D" Then
            If IsDate(strVal1) Then strVal1 = CDate(strVal1).ToString("yyyy-MM-dd")
            If IsDate(strVal2) Then strVal2 = CDate(strVal2).ToString("yyyy-MM-dd")
        End If
        Return strVal1
    End Function

    ''' <summary>Stores the filter of the dialog: a new row on field lInfiCoddimd (nInfiEditmode new), or filter lInfiProgr.
    ''' strFiTipoCond is the dialog's code (U, Z ... T); a relative date (bData1, bData2) is stored as its label (strData1,
    ''' strData2), resolved when the query runs; value 2 is kept only for "Compreso". bModificabile: the values can be
    ''' edited in the filter grid (fi_readonly "N"). An error reaches the dialog, which stays open.</summary>
    Public Overridable Sub AggioFiltri(ByVal strFiNot As String, ByVal strFiNull As String, ByVal strFiTipoCond As String, ByVal strTesto1 As String, ByVal strTesto2 As String, ByVal strFiVal1 As String, ByVal strFiVal2 As String, ByVal bData1 As Boolean, ByVal bData2 As Boolean, ByVal strData1 As String, ByVal strData2 As String, ByVal bModificabile As Boolean)
        Dim dt As DataTable = dsDwfiltShared.Tables("DWFILT")
        Dim dr As DataRow
        If nInfiEditmode = enInfiEditMode.nEm_newfiltro Then
            dr = dt.NewRow()
            dr("codditt") = strDittaCorrente
            dr("fi_coddwim") = lCoddwim
            dr("fi_coddimd") = lInfiCoddimd
            dr("fi_alias") = strDesdimd
            dt.Rows.Add(dr)
            NumeraProgr(dt, "fi_progr")
        Else
            dr = dt.Select("fi_progr = " & lInfiProgr)(0)
        End If

        Dim strTipoCond As String = ""
        For i As Integer = 0 To OPERAZIONI_FILTRO.GetLength(0) - 1
            If OPERAZIONI_FILTRO(i, 0) = strFiTipoCond Then strTipoCond = OPERAZIONI_FILTRO(i, 1)
        Next
        Dim strVal1 As String = IIf(bData1, strData1, strFiVal1).ToString
        Dim strVal2 As String = ""
        If strTipoCond.Trim = "Compreso" Then
            If bData2 Then
                strVal2 = strData2
            Else
                strVal2 = IIf(strFiVal2 <> "", strFiVal2, strTesto2).ToString
                FiltriAppo("", strVal2)
            End If
        End If
        CopiaSeDiverso(dr, "fi_not", strFiNot)
        CopiaSeDiverso(dr, "fi_null", strFiNull)
        CopiaSeDiverso(dr, "fi_tipocond", strTipoCond)
        CopiaSeDiverso(dr, "fi_val1", strVal1)
        CopiaSeDiverso(dr, "fi_val2", strVal2)
        CopiaSeDiverso(dr, "fi_readonly", IIf(bModificabile, "N", "S"))
        CompletaFiltro(dr)
    End Sub

    ''' <summary>Accepts the filters as edited (dialog, grid, deletion): they are written with the statistic
    ''' (AggiornaDoc), and the query runs again with them.</summary>
    Public Overridable Function FiltriSalva(Optional ByVal bDelete As Boolean = False) As Boolean
        Try
            For Each dr As DataRow In dsDwfiltShared.Tables("DWFILT").Rows
                If dr.RowState = DataRowState.Added OrElse dr.RowState = DataRowState.Modified Then CompletaFiltro(dr)
            Next
            bCreaQuery = False
            Return True
        Catch ex As Exception
            GestErrore(ex)
            Return False
        End Try
    End Function

    ''' <summary>Discards the edits of the filter at position nPos (as the window's binding shows it).</summary>
    Public Overridable Sub FiltriRipristina(ByVal nPos As Integer, ByVal strFilter As String)
        Try
            RipristinaRiga(dsDwfiltShared.Tables("DWFILT"), nPos, strFilter)
        Catch ex As Exception
            GestErrore(ex)
        End Try
    End Sub

    Public Overridable ReadOnly Property FiltriRecordIsChanged As Boolean
        Get
            Return dsDwfiltShared.HasChanges
        End Get
    End Property

    ''' <summary>Keeps only filter nProgr: the others are removed.</summary>
    Public Overridable Sub SelezionaFiltro(ByVal nProgr As Integer)
        Try
            For Each dr As DataRow In dsDwfiltShared.Tables("DWFILT").Select("fi_progr <> " & nProgr)
                dr.Delete()
            Next
            bCreaQuery = False
        Catch ex As Exception
            GestErrore(ex)
        End Try
    End Sub

    ''' <summary>After a new filter: when its field (lInfiCoddimd) has other filters too, the user is told that the data
    ''' must meet all of them (the query joins the filters with AND).</summary>
    Public Overridable Sub CheckFiltriMultipli()
        Try
            Dim n As Integer = dsDwfiltShared.Tables("DWFILT").Select("fi_coddimd = " & lInfiCoddimd).Length
            If n > 1 Then MsgInfo(130900000000000301, "Sul campo |" & strDesdimd & "| sono impostati |" & n & "| filtri: i dati devono rispettarli tutti.")
        Catch ex As Exception
            GestErrore(ex)
        End Try
    End Sub

    ''' <summary>The dialog's code (U, Z, A, B, C, D, L, T) of a stored condition ("" when it is none of them).</summary>
    Public Overridable Function GetCodFromVal(ByVal strTipoCond As String) As String
        For i As Integer = 0 To OPERAZIONI_FILTRO.GetLength(0) - 1
            If OPERAZIONI_FILTRO(i, 1).Trim = CLN__STD.NTSCStr(strTipoCond).Trim Then Return OPERAZIONI_FILTRO(i, 0)
        Next
        Return ""
    End Function

    ''' <summary>Look-ups whose table the description's expression does not name as "table.column" (strOut1 the field,
    ''' strOut2 its table). The dimensions of the shipped scenarios have none: each names its own look-up table.</summary>
    Public Overridable Function GestisciEccezioniStandardFiltri(ByVal nCoddimd As Integer, ByVal strFieldnamdDime As String, ByRef strOut1 As String, ByRef strOut2 As String) As Boolean
        Return False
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
