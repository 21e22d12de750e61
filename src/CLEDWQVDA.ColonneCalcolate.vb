' CLEDWQVDA: calculated columns (DWCAMCAL). FRMDWCALC adds or edits one (AggioCalc) and accepts it
' (CalcSalva); the columns are part of the statistic in memory and reach the database with it (AggiornaDoc).
' In the pivot a calculated column is a field named cc_alias computed by the expression of FormulaColonnaCalc.

Partial Public Class CLEDWQVDA

    ''' <summary>Calculated columns of statistic lCoddwim (DWCAMCAL); xx_tipocalcolo shows cc_perc.</summary>
    Public Overridable Sub CaricaCalc(ByRef ds As DataSet)
        Try
            Dim dt As DataTable = dsDwcamcalShared.Tables("DWCAMCAL")
            LeggiStatistica(dt, "dwcamcal", "cc_coddwim", lCoddwim, "cc_progr")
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

    ''' <summary>The name of a new calculated column: only letters and "_", and not the name of another calculated
    ''' column or of a fact/dimension of the scenario (the pivot does not tell capitals apart).</summary>
    Public Overridable Function CheckAlias(ByVal strAlias As String) As Boolean
        Try
            For Each c As Char In CLN__STD.NTSCStr(strAlias)
                If Not ((c >= "A"c And c <= "Z"c) Or (c >= "a"c And c <= "z"c) Or c = "_"c) Then
                    MsgErr(130900000000000401, "Nome campo risultato non e' valido. Inserire solo lettere maiuscole o minuscole.")
                    Return False
                End If
            Next
            Dim bUsato As Boolean = False
            For Each dr As DataRow In dsDwcamcalShared.Tables("DWCAMCAL").Select("", "", DataViewRowState.CurrentRows)
                If nCalcEditmode = 1 AndAlso CLN__STD.NTSCInt(dr("cc_progr")) = lCalcProgr Then Continue For
                If String.Equals(CLN__STD.NTSCStr(dr("cc_alias")), strAlias, StringComparison.OrdinalIgnoreCase) Then bUsato = True
            Next
            For Each dr As DataRow In dsTabdimeShared.Tables("TABDIME").Select("", "", DataViewRowState.CurrentRows)
                If String.Equals(CLN__STD.NTSCStr(dr("tb_alias")), strAlias, StringComparison.OrdinalIgnoreCase) Then bUsato = True
            Next
            If bUsato Then
                MsgErr(130900000000000402, "Il nome campo risultato |" & strAlias & "| e' gia' utilizzato.")
                Return False
            End If
            Return True
        Catch ex As Exception
            GestErrore(ex)
            Return False
        End Try
    End Function

    ''' <summary>The column chosen in FRMDWCALC: a new row (nCalcEditmode 2) or the row cc_progr = lCalcProgr (1).
    ''' strFieldname1/2 are the operands' tb_coddimd, strAlias1/2 their aliases.</summary>
    Public Overridable Sub AggioCalc(ByVal strFieldname1 As String, ByVal strFieldname2 As String, ByVal strTipoop As String, ByVal strPerc As String, ByVal strSuisubt As String, ByVal strAlias1 As String, ByVal strAlias2 As String, ByVal strAlias As String, ByVal strFormulaCalc As String, ByVal strTipoCalc As String, ByVal strNdec As String)
        Try
            Dim dt As DataTable = dsDwcamcalShared.Tables("DWCAMCAL")
            Dim dr As DataRow = Nothing
            If nCalcEditmode = 1 Then
                For Each drTmp As DataRow In dt.Select("cc_progr = " & lCalcProgr)
                    dr = drTmp
                Next
            End If
            If dr Is Nothing Then
                dr = dt.NewRow()
                dr("codditt") = strDittaCorrente
                dr("cc_coddwim") = lCoddwim
                dt.Rows.Add(dr)
                NumeraProgr(dt, "cc_progr")
            End If
            dr("cc_alias") = CLN__STD.NTSCStr(strAlias)
            dr("cc_alias1") = CLN__STD.NTSCStr(strAlias1)
            dr("cc_alias2") = CLN__STD.NTSCStr(strAlias2)
            dr("cc_fieldname1") = CLN__STD.NTSCStr(strFieldname1)
            dr("cc_fieldname2") = CLN__STD.NTSCStr(strFieldname2)
            dr("cc_tipoop") = CLN__STD.NTSCStr(strTipoop)
            dr("cc_perc") = CLN__STD.NTSCStr(strPerc)
            dr("cc_suisubt") = IIf(CLN__STD.NTSCStr(strSuisubt) = "S", "S", "N")
            dr("cc_formula") = CLN__STD.NTSCStr(strFormulaCalc).Trim
            dr("cc_tipo") = CLN__STD.NTSCStr(strTipoCalc)
            dr("cc_ndec") = CLN__STD.NTSCInt(strNdec)
            dr("xx_tipocalcolo") = dr("cc_perc")
        Catch ex As Exception
            GestErrore(ex)
        End Try
    End Sub

    ''' <summary>Accepts the edits of the calculated columns (a new or changed column, a deleted row) into the statistic
    ''' in memory: the statistic is then changed (bHasChanges) and its next save writes them.</summary>
    Public Overridable Function CalcSalva(Optional ByVal bDelete As Boolean = False) As Boolean
        Try
            Dim dt As DataTable = dsDwcamcalShared.Tables("DWCAMCAL")
            If dt.GetChanges() IsNot Nothing Then
                dt.AcceptChanges()
                bHasChanges = True
            End If
            CheckCalc()
            Return True
        Catch ex As Exception
            GestErrore(ex)
            Return False
        End Try
    End Function

    ''' <summary>Discards the edits of the row at position nPos (as the window's binding shows it).</summary>
    Public Overridable Sub CalcRipristina(ByVal nPos As Integer, ByVal strFilter As String)
        Try
            RipristinaRiga(dsDwcamcalShared.Tables("DWCAMCAL"), nPos, strFilter)
        Catch ex As Exception
            GestErrore(ex)
        End Try
    End Sub

    Public Overridable ReadOnly Property CalcRecordIsChanged As Boolean
        Get
            Return dsDwcamcalShared.HasChanges
        End Get
    End Property

    ''' <summary>After FRMDWCALC: the kind of calculation shown (xx_tipocalcolo) follows cc_perc and bColonneCalcolate
    ''' tells whether there are columns.</summary>
    Public Overridable Sub AggiornaCalc()
        Try
            For Each dr As DataRow In dsDwcamcalShared.Tables("DWCAMCAL").Select("", "", DataViewRowState.CurrentRows)
                CopiaSenzaModifica(dr, "xx_tipocalcolo", dr("cc_perc"))
            Next
            CheckCalc()
        Catch ex As Exception
            GestErrore(ex)
        End Try
    End Sub

    ''' <summary>bColonneCalcolate: the statistic has calculated columns.</summary>
    Public Overridable Sub CheckCalc()
        Try
            bColonneCalcolate = dsDwcamcalShared.Tables("DWCAMCAL").Select("", "", DataViewRowState.CurrentRows).Length > 0
        Catch ex As Exception
            GestErrore(ex)
        End Try
    End Sub

    ''' <summary>The pivot expression of a calculated column: its formula ([alias] arithmetic) or else
    ''' "[alias1] op [alias2]" (op "x" is "*"); kind S is that value as a percentage. The kinds on one field give
    ''' the pivot's summary of [alias1]: R PercentOfRow, C PercentOfColumn, T PercentVariation, V AbsoluteVariation.</summary>
    Public Overridable Function FormulaColonnaCalc(ByVal dr As DataRow) As String
        Dim strAlias1 As String = "[" & CLN__STD.NTSCStr(dr("cc_alias1")).Trim.ToLower & "]"
        Select Case CLN__STD.NTSCStr(dr("cc_perc"))
            Case "R" : Return "PercentOfRow(" & strAlias1 & ")"
            Case "C" : Return "PercentOfColumn(" & strAlias1 & ")"
            Case "T" : Return "PercentVariation(" & strAlias1 & ")"
            Case "V" : Return "AbsoluteVariation(" & strAlias1 & ")"
        End Select
        Dim strFormula As String = CLN__STD.NTSCStr(dr("cc_formula")).Trim
        If strFormula = "" Then
            Dim strOp As String = CLN__STD.NTSCStr(dr("cc_tipoop")).Trim
            If strOp = "x" Then strOp = "*"
            strFormula = strAlias1 & " " & strOp & " [" & CLN__STD.NTSCStr(dr("cc_alias2")).Trim.ToLower & "]"
        End If
        If CLN__STD.NTSCStr(dr("cc_perc")) = "S" Then strFormula = "(" & strFormula & ") * 100"
        Return strFormula
    End Function

End Class
