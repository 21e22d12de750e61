' CLEDWQVDA: the fact query (DWAREHE), its columns and the detail with its look-ups.
' The query groups the rows of the scenario's FROM (TABSCEN.tb_sqlfrom) by the chosen dimensions and sums the facts;
' its values travel as parameters @p0, @p1 ...: those of the WHERE first (listParWhere, kept for the detail), then
' those of the SELECT. The detail (strSQLV) takes the same WHERE, then the conditions of the clicked cell (SFilter,
' whose values follow in listParDett).
Imports System.Text.RegularExpressions

Partial Public Class CLEDWQVDA

    ''' <summary>Values of @p0, @p1 ... of the WHERE of the last query (strSQLWhereH), reused by the detail.</summary>
    Protected listParWhere As New List(Of Object)
    ''' <summary>Values of the parameters the detail's conditions (SFilter) add after those of the WHERE.</summary>
    Protected listParDett As New List(Of Object)
    ''' <summary>WHERE of the last query (without the keyword).</summary>
    Protected strSQLWhereH As String = ""
    ''' <summary>Columns of the detail query built by CreaQueryCellDblClick.</summary>
    Protected nColonneDett As Integer

#Region "Query dei fatti"
    ''' <summary>Builds the query of the statistic and fills dsDwarehe.Tables("DWAREHE"): one row per combination of the
    ''' chosen dimensions (in their order, shown as xx_valcombo asks), the facts summed, every column named by its alias.
    ''' The facts are the chosen ones when strAlimSolofsel is "S", else all those of the scenario.</summary>
    Public Overridable Sub CreaQuery()
        Dim dt As DataTable = dsDwarehe.Tables("DWAREHE")
        Try
            SincronizzaTabdime()
            listParWhere.Clear()
            listParDett.Clear()
            strSQLH = ""
            strSQLV = ""
            strSQLWhereH = ""
            dt.Clear()
            dt.Columns.Clear()

            strSQLWhereH = CreaWhere()
            Dim valori As New List(Of Object)(listParWhere)
            Dim colonne As New List(Of String)
            Dim posizioni As New List(Of String)
            For Each dr As DataRow In DimensioniScelte()
                colonne.Add(EspressioneDimensione(dr, valori) & " AS " & NomeColonna(dr))
                posizioni.Add(CStr(colonne.Count))
            Next
            For Each dr As DataRow In FattiEstratti()
                colonne.Add("SUM(" & CLN__STD.NTSCStr(dr("tb_fieldname")) & ") AS " & NomeColonna(dr))
            Next

            strSQLH = "SELECT " & String.Join(", ", colonne) & vbCrLf & "FROM " & strSQLFrom & vbCrLf & "WHERE " & strSQLWhereH & vbCrLf &
                "GROUP BY " & String.Join(", ", posizioni) & vbCrLf & "ORDER BY " & String.Join(", ", posizioni)
            oCldQvda.Leggi(dt, strSQLH, valori.ToArray())
            dt.AcceptChanges()
            'il testo mostrato da "Visualizza SQL" riporta anche i valori dei parametri
            For i As Integer = 0 To valori.Count - 1
                strSQLH &= vbCrLf & "-- @p" & i & " = " & CLN__STD.NTSCStr(valori(i))
            Next
        Catch ex As Exception
            GestErrore(ex)
        End Try
    End Sub

    ''' <summary>The chosen dimensions, in their order (xx_order; those without one after, by group and code).</summary>
    Public Overridable Function DimensioniScelte() As List(Of DataRow)
        Return dsTabdimeShared.Tables("TABDIME").Select("xx_selez = 'S' AND tb_gruppo > 0", "tb_gruppo, tb_coddimd").
            OrderBy(Function(r) If(IsNumeric(CLN__STD.NTSCStr(r("xx_order"))), CLN__STD.NTSCInt(r("xx_order")), Integer.MaxValue)).ToList()
    End Function

    ''' <summary>The facts the query sums: the chosen ones, or all those of the scenario when strAlimSolofsel is not "S".</summary>
    Public Overridable Function FattiEstratti() As DataRow()
        Return dsTabdimeShared.Tables("TABDIME").Select("tb_gruppo = 0" & IIf(strAlimSolofsel = "S", " AND xx_selez = 'S'", "").ToString, "tb_coddimd")
    End Function

    ''' <summary>The alias of a TABDIME row as a quoted column name (the case of the alias is kept).</summary>
    Protected Overridable Function NomeColonna(ByVal dr As DataRow) As String
        Return """" & CLN__STD.NTSCStr(dr("tb_alias")).Replace("""", """""") & """"
    End Function

    ''' <summary>Adds a value to the parameters of the WHERE and returns its name.</summary>
    Protected Overridable Function ParWhere(ByVal oValore As Object) As String
        listParWhere.Add(oValore)
        Return "@p" & (listParWhere.Count - 1)
    End Function

    ''' <summary>The table of the facts: the first one of the scenario's FROM.</summary>
    Public Overridable Function TabellaFatti() As String
        Return strSQLFrom.Trim.Split(" "c)(0)
    End Function

    ''' <summary>WHERE of the statistic: the company (unless multi-company), the scenario's condition, the filters (DWFILT),
    ''' the rows with every chosen fact at zero left out (bEscludiValZero) and the extra condition (strAlimSelwherem).</summary>
    Public Overridable Function CreaWhere() As String
        Dim parti As New List(Of String)
        If strAlimMultid <> "S" Then parti.Add(TabellaFatti() & ".codditt = " & ParWhere(strDittaCorrente))
        If strSQLWhereScen.Trim <> "" Then parti.Add("(" & strSQLWhereScen & ")")
        For Each drFiltro As DataRow In dsDwfiltShared.Tables("DWFILT").Select("", "fi_progr")
            Dim strCond As String = CondizioneFiltro(drFiltro)
            If strCond <> "" Then parti.Add(strCond)
        Next
        If bEscludiValZero Then
            Dim zeri As New List(Of String)
            For Each dr As DataRow In dsTabdimeShared.Tables("TABDIME").Select("tb_gruppo = 0 AND xx_selez = 'S'", "tb_coddimd")
                zeri.Add("COALESCE(" & CLN__STD.NTSCStr(dr("tb_fieldname")) & ", 0) = 0")
            Next
            If zeri.Count > 0 Then parti.Add("NOT (" & String.Join(" AND ", zeri) & ")")
        End If
        If strAlimSelwherem.Trim <> "" Then parti.Add("(" & strAlimSelwherem & ")")
        If parti.Count = 0 Then parti.Add("1 = 1")
        Return String.Join(vbCrLf & "  AND ", parti)
    End Function

    ''' <summary>The condition of a filter: fi_tipocond (" = ", " <> ", " > ", " < ", " >= ", " <= ", " Like ", " Compreso ") on the field of
    ''' fi_coddimd with fi_val1 (and fi_val2), negated when fi_not is "S", with the empty values too when fi_null is "S".
    ''' A filter on a field the scenario does not have is left out.</summary>
    Public Overridable Function CondizioneFiltro(ByVal drFiltro As DataRow) As String
        Dim righe() As DataRow = dsTabdimeShared.Tables("TABDIME").Select("tb_coddimd = " & CLN__STD.NTSCInt(drFiltro("fi_coddimd")))
        If righe.Length = 0 Then Return ""
        Dim strCampo As String = CLN__STD.NTSCStr(righe(0)("tb_fieldname"))
        Dim strTipoCampo As String = CLN__STD.NTSCStr(righe(0)("tb_tipo"))
        Dim strVal1 As String = CLN__STD.NTSCStr(drFiltro("fi_val1"))
        Dim strCond As String
        Select Case CLN__STD.NTSCStr(drFiltro("fi_tipocond")).Trim.ToUpper
            Case "=" : strCond = strCampo & " = " & ParWhere(ValoreFiltro(strVal1, strTipoCampo))
            Case "<>" : strCond = strCampo & " <> " & ParWhere(ValoreFiltro(strVal1, strTipoCampo))
            Case ">" : strCond = strCampo & " > " & ParWhere(ValoreFiltro(strVal1, strTipoCampo))
            Case "<" : strCond = strCampo & " < " & ParWhere(ValoreFiltro(strVal1, strTipoCampo))
            Case ">=" : strCond = strCampo & " >= " & ParWhere(ValoreFiltro(strVal1, strTipoCampo))
            Case "<=" : strCond = strCampo & " <= " & ParWhere(ValoreFiltro(strVal1, strTipoCampo))
            Case "LIKE" : strCond = "CAST(" & strCampo & " AS text) LIKE " & ParWhere(ValoreLike(strVal1))
            Case "COMPRESO"
                strCond = strCampo & " BETWEEN " & ParWhere(ValoreFiltro(strVal1, strTipoCampo)) & " AND " &
                    ParWhere(ValoreFiltro(CLN__STD.NTSCStr(drFiltro("fi_val2")), strTipoCampo))
            Case Else
                Throw New Exception(oApp.Tr(Me, 130900000000000702, "Condizione |" & CLN__STD.NTSCStr(drFiltro("fi_tipocond")) & "| del filtro su |" &
                                                                       CLN__STD.NTSCStr(drFiltro("fi_alias")) & "| non riconosciuta."))
        End Select
        If CLN__STD.NTSCStr(drFiltro("fi_not")) = "S" Then strCond = "NOT (" & strCond & ")"
        If CLN__STD.NTSCStr(drFiltro("fi_null")) = "S" Then strCond = strCond & " OR " & CondizioneMancante(strCampo, strTipoCampo)
        Return "(" & strCond & ")"
    End Function

    ''' <summary>A value of a filter as the field's type: N number, D date (a relative date, as FRMDWINFI stores it, is
    ''' worked out from today), S text.</summary>
    Public Overridable Function ValoreFiltro(ByVal strValore As String, ByVal strTipoCampo As String) As Object
        Select Case strTipoCampo
            Case "N" : Return CDec(strValore)
            Case "D"
                Dim dt As Date
                If DataRelativa(strValore, dt) Then Return dt
                Return CDate(strValore)
            Case Else : Return strValore
        End Select
    End Function

    ''' <summary>A relative date of the filter editor ("Data odierna", "+1 giorno", "-2 mesi", "+1 anno" ...) as a date.</summary>
    Public Overridable Function DataRelativa(ByVal strValore As String, ByRef dtData As Date) As Boolean
        If strValore.Trim.ToLower = "data odierna" Then
            dtData = Date.Today
            Return True
        End If
        Dim m As Match = Regex.Match(strValore.Trim.ToLower, "^([+-]\d+)\s+(giorn|mes|ann)")
        If Not m.Success Then Return False
        Dim n As Integer = CInt(m.Groups(1).Value)
        Select Case m.Groups(2).Value
            Case "giorn" : dtData = Date.Today.AddDays(n)
            Case "mes" : dtData = Date.Today.AddMonths(n)
            Case Else : dtData = Date.Today.AddYears(n)
        End Select
        Return True
    End Function

    ''' <summary>The pattern of a Like filter. A value without wildcards (% _) matches the fields that start with it, or
    ''' that contain it when the option LikeNonOttimistico is on.</summary>
    Public Overridable Function ValoreLike(ByVal strValore As String) As String
        If strValore.Contains("%") OrElse strValore.Contains("_") Then Return strValore
        If bLikeNonOttimistico Then Return "%" & strValore & "%"
        Return strValore & "%"
    End Function

    ''' <summary>The field has no value: NULL (and, for a text, blank). Such a value is shown as "***".</summary>
    Public Overridable Function CondizioneMancante(ByVal strField As String, ByVal strTipoCampo As String) As String
        If strTipoCampo = "S" Then Return "(" & strField & " IS NULL OR TRIM(CAST(" & strField & " AS text)) = '')"
        Return "(" & strField & " IS NULL)"
    End Function

    ''' <summary>The expression of a chosen dimension as xx_valcombo asks: C code, D description, E "code - description",
    ''' F "description - code"; a missing value is "***" (a missing numeric or date code stays empty in mode C, as the
    ''' column keeps the field's type). Without a description (tb_fieldnamd or the list tb_valtipo) the code is shown.</summary>
    Public Overridable Function EspressioneDimensione(ByVal dr As DataRow, ByVal valori As List(Of Object)) As String
        Dim strCodice As String = CLN__STD.NTSCStr(dr("tb_fieldname"))
        Dim strTipoCampo As String = CLN__STD.NTSCStr(dr("tb_tipo"))
        Dim strTesto As String = "CAST(" & strCodice & " AS text)"
        Dim strMancante As String = CondizioneMancante(strCodice, strTipoCampo)
        Dim strValcombo As String = CLN__STD.NTSCStr(dr("xx_valcombo")).Trim
        Dim strDescr As String = ""
        If strValcombo <> "C" Then strDescr = EspressioneDescrizione(dr, valori)
        If strDescr = "" Then strValcombo = "C"
        Dim strDescrTesto As String = "COALESCE(NULLIF(TRIM(CAST(" & strDescr & " AS text)), ''), '***')"
        Select Case strValcombo
            Case "D" : Return "CASE WHEN " & strMancante & " THEN '***' ELSE " & strDescrTesto & " END"
            Case "E" : Return "CASE WHEN " & strMancante & " THEN '***' ELSE " & strTesto & " || ' - ' || " & strDescrTesto & " END"
            Case "F" : Return "CASE WHEN " & strMancante & " THEN '***' ELSE " & strDescrTesto & " || ' - ' || " & strTesto & " END"
            Case Else
                If strTipoCampo = "S" Then Return "CASE WHEN " & strMancante & " THEN '***' ELSE " & strTesto & " END"
                Return strCodice
        End Select
    End Function

    ''' <summary>The description of a dimension: tb_fieldnamd, or the list tb_valtipo ("code;description" lines) as a CASE
    ''' whose values go to valori; "" when it has neither.</summary>
    Public Overridable Function EspressioneDescrizione(ByVal dr As DataRow, ByVal valori As List(Of Object)) As String
        If CLN__STD.NTSCStr(dr("tb_fieldnamd")).Trim <> "" Then Return CLN__STD.NTSCStr(dr("tb_fieldnamd"))
        Dim casi As New List(Of String)
        For Each strRiga As String In CLN__STD.NTSCStr(dr("tb_valtipo")).Split({vbCrLf, vbLf}, StringSplitOptions.RemoveEmptyEntries)
            Dim n As Integer = strRiga.IndexOf(";"c)
            If n <= 0 Then Continue For
            valori.Add(ValoreFiltro(strRiga.Substring(0, n).Trim, CLN__STD.NTSCStr(dr("tb_tipo"))))
            valori.Add(strRiga.Substring(n + 1).Trim)
            casi.Add("WHEN @p" & (valori.Count - 2) & " THEN @p" & (valori.Count - 1))
        Next
        If casi.Count = 0 Then Return ""
        Return "CASE " & CLN__STD.NTSCStr(dr("tb_fieldname")) & " " & String.Join(" ", casi) & " END"
    End Function

    ''' <summary>Nothing is kept for the pivot between two loads but the properties of the last column: they are cleared.</summary>
    Public Overridable Sub SvuotaMemoria()
        strTipo = ""
        strCaption = ""
        strCaptionColumn = ""
        strFormat = ""
        strVisible = ""
        strPosColonna = ""
        strFormula = ""
        dttComboColo = Nothing
    End Sub
#End Region

#Region "Proprieta' delle colonne"
    ''' <summary>Properties of the column of a fact or dimension (a TABDIME row) for the grid, the pivot, the chart and the
    ''' detail: type, captions (the alias, or the description with bUsaDescrizioneCampiInCaption), number format, visibility
    ''' (a chosen fact or dimension, or a dimension shown in the detail), pivot area (dimensions in the rows, facts in
    ''' the data). The values are shown as the query gives them: no value list.</summary>
    Public Overridable Sub SetLogicaProprietaColonne(ByVal dr As DataRow)
        Try
            Dim bFatto As Boolean = (CLN__STD.NTSCInt(dr("tb_gruppo")) = 0)
            Dim strAlias As String = CLN__STD.NTSCStr(dr("tb_alias"))
            strTipo = IIf(bFatto, "N", CLN__STD.NTSCStr(dr("tb_tipo"))).ToString
            strCaption = CLN__STD.NTSCStr(dr("tb_desdimd"))
            strCaptionColumn = IIf(bUsaDescrizioneCampiInCaption, strCaption, strAlias).ToString
            strFormat = ""
            If bFatto Then
                Dim strTipoCol As String = ""
                If GetDataTypeNameInDataSet(strAlias, strTipoCol) AndAlso {"Int16", "Int32", "Int64"}.Contains(strTipoCol) Then
                    strFormat = "#,##0"
                Else
                    strFormat = "#,##0.00"
                End If
            End If
            strVisible = IIf(CLN__STD.NTSCStr(dr("xx_selez")) = "S" OrElse (Not bFatto AndAlso CLN__STD.NTSCStr(dr("xx_visdet")) = "S"), "S", "N").ToString
            strPosColonna = CStr(CInt(IIf(bFatto, CLE__XXPIVT.AreaCampo.colonna, CLE__XXPIVT.AreaCampo.riga)))
            strFormula = ""
            dttComboColo = Nothing
        Catch ex As Exception
            GestErrore(ex)
        End Try
    End Sub

    ''' <summary>Properties of a calculated column (a DWCAMCAL row) in the pivot's data: its expression (FormulaColonnaCalc),
    ''' type and decimals.</summary>
    Public Overridable Sub SetLogicaProprietaColonnePivotCalc(ByVal dr As DataRow)
        Try
            Dim nDec As Integer = CLN__STD.NTSCInt(dr("cc_ndec"))
            strTipo = IIf(CLN__STD.NTSCStr(dr("cc_tipo")).Trim = "", "N", CLN__STD.NTSCStr(dr("cc_tipo")).Trim).ToString
            strCaption = CLN__STD.NTSCStr(dr("cc_alias"))
            strCaptionColumn = strCaption
            strFormat = "#,##0" & IIf(nDec > 0, "." & New String("0"c, nDec), "").ToString
            strVisible = "S"
            strPosColonna = CStr(CInt(CLE__XXPIVT.AreaCampo.colonna))
            strFormula = FormulaColonnaCalc(dr)
            dttComboColo = Nothing
        Catch ex As Exception
            GestErrore(ex)
        End Try
    End Sub
#End Region

#Region "Dettaglio"
    ''' <summary>Condition of the detail on a value of the clicked cell: " AND field = value" (the value as the field's
    ''' type, as a parameter). An empty value (a missing code) is the condition of the missing values. The field of a
    ''' customer's dimension (bTabdimeCustom) is an expression of its own: it goes in brackets. A value that is not of the
    ''' field's type is an error for the caller (no detail rather than a detail without that condition).</summary>
    Public Overridable Function SFilter(ByVal strField As String, ByVal strValue As String, ByVal strTipoCampo As String) As String
        If strValue.Trim = "" Then Return GetStringSqlDefault(strField, strTipoCampo)
        If bTabdimeCustom Then strField = "(" & strField & ")"
        listParDett.Add(ValoreFiltro(strValue, strTipoCampo))
        Return " AND " & strField & " = @p" & (listParWhere.Count + listParDett.Count - 1)
    End Function

    ''' <summary>Condition of the detail on the value "***": the field has no value.</summary>
    Public Overridable Function GetStringSqlDefault(ByVal strField As String, ByVal strTipoCampo As String) As String
        If bTabdimeCustom Then strField = "(" & strField & ")"
        Return " AND " & CondizioneMancante(strField, strTipoCampo)
    End Function

    ''' <summary>strSQLV: the rows of the scenario under the statistic's WHERE, with the dimensions shown in the detail
    ''' (xx_visdet) or chosen, the document's key (CampiChiaveDettaglio) and the facts of the query, then a GROUP BY that the form
    ''' cuts off before adding the cell's conditions.</summary>
    Public Overridable Sub CreaQueryCellDblClick()
        Try
            Dim colonne As New List(Of String)
            Dim listAlias As New List(Of String)
            For Each dr As DataRow In dsTabdimeShared.Tables("TABDIME").Select("tb_gruppo > 0 AND (xx_visdet = 'S' OR xx_selez = 'S')", "tb_gruppo, tb_coddimd")
                colonne.Add(CLN__STD.NTSCStr(dr("tb_fieldname")) & " AS " & NomeColonna(dr))
                listAlias.Add(CLN__STD.NTSCStr(dr("tb_alias")).ToLower)
            Next
            For Each strCampo As String In CampiChiaveDettaglio()
                Dim strNome As String = strCampo.Substring(strCampo.LastIndexOf(" AS ") + 4).Trim
                If listAlias.Contains(strNome.ToLower) Then Continue For
                colonne.Add(strCampo)
                listAlias.Add(strNome.ToLower)
            Next
            For Each dr As DataRow In FattiEstratti()
                colonne.Add(CLN__STD.NTSCStr(dr("tb_fieldname")) & " AS " & NomeColonna(dr))
            Next
            nColonneDett = colonne.Count
            strSQLV = "SELECT " & String.Join(", ", colonne) & " FROM " & strSQLFrom & " WHERE " & strSQLWhereH & " GROUP BY 1"
        Catch ex As Exception
            GestErrore(ex)
        End Try
    End Sub

    ''' <summary>The columns of the document a detail row comes from, read by the buttons of FRMDWDETT (company, type,
    ''' year, series, number, line, date, year of the order), for the document lines of the data warehouse (DWMOVI).</summary>
    Public Overridable Function CampiChiaveDettaglio() As List(Of String)
        Dim campi As New List(Of String)
        If TabellaFatti().ToLower = "dwmovi" Then
            campi.AddRange({"dwmovi.codditt AS ditta", "dwmovi.dw_tipork AS tipo_record", "dwmovi.dw_anno AS anno", "dwmovi.dw_serie AS serie_doc",
                            "dwmovi.dw_numdoc AS numero_doc", "dwmovi.dw_riga AS riga", "dwmovi.dw_datdoc AS data", "dwmovi.dw_anno AS anno_ord"})
        End If
        Return campi
    End Function

    ''' <summary>Runs the detail query (strSQLV) into table TABELLA of ds, ordered by its columns (descending when the
    ''' detail grid's order setting strCTRLALT says DESC). False when it gives no rows.</summary>
    Public Overridable Function DettApri(ByRef ds As DataSet) As Boolean
        Try
            If ds Is Nothing Then ds = New DataSet
            If Not ds.Tables.Contains("TABELLA") Then ds.Tables.Add("TABELLA")
            Dim dt As DataTable = ds.Tables("TABELLA")
            dt.Clear()
            dt.Columns.Clear()
            Dim ordine As New List(Of String)
            Dim strVerso As String = IIf(strCTRLALT.Trim.ToUpper = "DESC", " DESC", "").ToString
            For i As Integer = 1 To nColonneDett
                ordine.Add(i & strVerso)
            Next
            Dim valori As New List(Of Object)(listParWhere)
            valori.AddRange(listParDett)
            oCldQvda.Leggi(dt, strSQLV & IIf(ordine.Count > 0, " ORDER BY " & String.Join(", ", ordine), "").ToString, valori.ToArray())
            dt.AcceptChanges()
            Return dt.Rows.Count > 0
        Catch ex As Exception
            GestErrore(ex)
            Return False
        Finally
            listParDett.Clear()
        End Try
    End Function

    ''' <summary>The document is a retail (point of sale) one (TESTDOC.td_retail).</summary>
    Public Overridable Function IsDocRetail(ByVal strDitta As String, ByVal strTipork As String, ByVal nAnno As Integer, ByVal strSerie As String, ByVal nNumdoc As Integer) As Boolean
        Try
            Return CLN__STD.NTSCInt(oCldQvda.Scalare("SELECT COUNT(*) FROM testdoc WHERE codditt = @p0 AND td_tipork = @p1 AND td_anno = @p2 AND td_serie = @p3 " &
                                                    "AND td_numdoc = @p4 AND td_retail = 'S'", strDitta, strTipork, nAnno, strSerie, nNumdoc)) > 0
        Catch ex As Exception
            GestErrore(ex)
            Return False
        End Try
    End Function

    ''' <summary>Table TABCAUC of ds: the reason (causale) of journal entry strNumreg of date strData.</summary>
    Public Overridable Function GetCausaleIva(ByVal strDitta As String, ByVal strData As String, ByVal strNumreg As String, ByRef ds As DataSet) As Boolean
        Return LeggiCausale(strDitta, strData, strNumreg, ds)
    End Function

    Public Overridable Function GetCausaleIvaJoin(ByVal strDitta As String, ByVal strDataReg As String, ByVal strNumreg As String, ByRef ds As DataSet) As Boolean
        Return LeggiCausale(strDitta, strDataReg, strNumreg, ds)
    End Function

    Protected Overridable Function LeggiCausale(ByVal strDitta As String, ByVal strData As String, ByVal strNumreg As String, ByRef ds As DataSet) As Boolean
        Try
            ds = New DataSet
            ds.Tables.Add(oCldQvda.LeggiTabella("TABCAUC", "SELECT DISTINCT tabcauc.* FROM prinot JOIN tabcauc ON tabcauc.tb_codcauc = prinot.pn_codcaus " &
                                                "WHERE prinot.codditt = @p0 AND prinot.pn_datreg = @p1 AND prinot.pn_numreg = @p2",
                                                strDitta, CDate(strData), CLN__STD.NTSCInt(strNumreg)))
            Return ds.Tables("TABCAUC").Rows.Count > 0
        Catch ex As Exception
            GestErrore(ex)
            Return False
        End Try
    End Function

    ''' <summary>Table PRINOT of ds: the rows of journal entry number strRigaoff (the entry a detail row comes from).</summary>
    Public Overridable Function GetPrinot(ByVal strDitta As String, ByVal strRigaoff As String, ByRef ds As DataSet) As Boolean
        Return LeggiPrinot(strDitta, strRigaoff, ds)
    End Function

    ''' <summary>Table PRINOT of ds: the rows of journal entry number strNumeroReg.</summary>
    Public Overridable Function GetPrinotCADC(ByVal strDitta As String, ByVal strNumeroReg As String, ByRef ds As DataSet) As Boolean
        Return LeggiPrinot(strDitta, strNumeroReg, ds)
    End Function

    Protected Overridable Function LeggiPrinot(ByVal strDitta As String, ByVal strNumreg As String, ByRef ds As DataSet) As Boolean
        Try
            ds = New DataSet
            ds.Tables.Add(oCldQvda.LeggiTabella("PRINOT", "SELECT * FROM prinot WHERE codditt = @p0 AND pn_numreg = @p1 ORDER BY pn_datreg, pn_riga",
                                                strDitta, CLN__STD.NTSCInt(strNumreg)))
            Return ds.Tables("PRINOT").Rows.Count > 0
        Catch ex As Exception
            GestErrore(ex)
            Return False
        End Try
    End Function
#End Region

    ''' <summary>Customisation hooks: called by the windows right after the column properties are set; nothing to do in
    ''' the standard module.</summary>
    Public Overridable Sub RidefinisciSetVarNTSGridColumn()
    End Sub

    Public Overridable Sub RidefinisciSetVarNTSPivot()
    End Sub

    Public Overridable Sub RidefinisciSetVarNTSChart()
    End Sub

End Class
