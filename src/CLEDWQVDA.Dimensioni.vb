' CLEDWQVDA: the facts and dimensions of the scenario (TABDIME, dsTabdimeShared, with the statistic's choices
' in xx_selez, xx_valcombo, xx_order, xx_nascondi) and the five views the window edits (dsDatiShared, dsPerShared,
' dsCliForShared, dsProShared, dsDocuShared: the same rows split by tb_gruppo, columns renamed by prefix).
' The views are copied back into TABDIME by SincronizzaTabdime.

Partial Public Class CLEDWQVDA

#Region "TABDIME"
    ''' <summary>Index of the view a TABDIME row goes in (tb_gruppo 0 facts ... 4 and 5 document).</summary>
    Public Overridable Function IndiceVista(ByVal nGruppo As Integer) As Integer
        If nGruppo <= 0 Then Return 0
        If nGruppo >= 4 Then Return 4
        Return nGruppo
    End Function

    ''' <summary>How a dimension is shown when the statistic does not say: code only when it has no description.</summary>
    Public Overridable Function ValcomboPredefinito(ByVal dr As DataRow) As String
        If CLN__STD.NTSCInt(dr("tb_gruppo")) = 0 OrElse CLN__STD.NTSCStr(dr("tb_flcombo")) = "N" Then Return "C"
        Return "E"
    End Function

    ''' <summary>Facts and dimensions of scenario nTipoScenario, none chosen yet.</summary>
    Public Overridable Sub GetTabdime(ByRef ds As DataSet)
        Try
            Dim dt As DataTable = dsTabdimeShared.Tables("TABDIME")
            'le viste sono della statistica precedente: non vanno ricopiate in TABDIME finche' non sono ricaricate
            bVistaCaricata = New Boolean(PREFISSI.Length - 1) {}
            oCldQvda.Leggi(dt, "SELECT * FROM tabdime WHERE tb_dwscenario = @p0 ORDER BY tb_gruppo, tb_coddimd", nTipoScenario)
            For Each dr As DataRow In dt.Rows
                dr("xx_selez") = "N"
                dr("xx_valcombo") = ValcomboPredefinito(dr)
                dr("xx_order") = ""
                dr("xx_nascondi") = "N"
                dr("xx_visdet") = CLN__STD.NTSCStr(dr("tb_visdet"))
            Next
            dt.AcceptChanges()
            ds = dsTabdimeShared
        Catch ex As Exception
            GestErrore(ex)
        End Try
    End Sub

    ''' <summary>Facts/dimensions hidden in the grids for statistic lCoddwim (DWSELVIS), marked in TABDIME.</summary>
    Public Overridable Sub GetDwselvis(ByRef ds As DataSet)
        Try
            LeggiStatistica(dsDwselvisShared.Tables("DWSELVIS"), "dwselvis", "sv_coddwim", lCoddwim)
            For Each drVis As DataRow In dsDwselvisShared.Tables("DWSELVIS").Rows
                For Each dr As DataRow In dsTabdimeShared.Tables("TABDIME").Select("tb_coddimd = " & CLN__STD.NTSCInt(drVis("sv_coddimd")))
                    dr("xx_nascondi") = IIf(CLN__STD.NTSCStr(drVis("sv_nascondi")) = "S", "S", "N")
                Next
            Next
            dsTabdimeShared.AcceptChanges()
            ds = dsDwselvisShared
        Catch ex As Exception
            GestErrore(ex)
        End Try
    End Sub

    ''' <summary>FROM clause and fixed condition of the query, from the scenario (TABSCEN).</summary>
    Public Overridable Sub CheckOpzioneFrom()
        Try
            Dim dr As DataRow = RigaTabscen(nTipoScenario)
            If dr Is Nothing Then
                strSQLFrom = ""
                strSQLWhereScen = ""
            Else
                strSQLFrom = CLN__STD.NTSCStr(dr("tb_sqlfrom"))
                strSQLWhereScen = CLN__STD.NTSCStr(dr("tb_sqlwhere"))
            End If
        Catch ex As Exception
            GestErrore(ex)
        End Try
    End Sub

    ''' <summary>Existing statistic: its choices (DWIMDIM) go into TABDIME. Facts/dimensions added to the scenario
    ''' since it was saved simply appear unchosen.</summary>
    Public Overridable Sub CaricaUpdateDimensioni()
        Try
            Dim dtDim As DataTable = oCldQvda.LeggiTabella("DWIMDIM", "SELECT * FROM dwimdim WHERE codditt = @p0 AND dm_coddwim = @p1",
                                                           strDittaCorrente, lCoddwim)
            For Each drDim As DataRow In dtDim.Rows
                For Each dr As DataRow In dsTabdimeShared.Tables("TABDIME").Select("tb_coddimd = " & CLN__STD.NTSCInt(drDim("dm_coddimd")))
                    dr("xx_selez") = IIf(CLN__STD.NTSCStr(drDim("dm_selez")) = "S", "S", "N")
                    dr("xx_valcombo") = IIf(CLN__STD.NTSCStr(dr("tb_flcombo")) = "N" Or CLN__STD.NTSCStr(drDim("dm_valcombo")).Trim = "", "C", CLN__STD.NTSCStr(drDim("dm_valcombo")).Trim)
                    dr("xx_order") = CLN__STD.NTSCStr(drDim("dm_order")).Trim
                Next
            Next
            dsTabdimeShared.AcceptChanges()
        Catch ex As Exception
            GestErrore(ex)
        End Try
    End Sub

    ''' <summary>Extended fields of customers (94-96) and articles (170-172): their values and descriptions come
    ''' from TABAEXT (tb_helpcom1_X, 2_X, 3_X), written as the dimension's value list when it has none.</summary>
    Public Overridable Sub AggiornaTabdimeAnaExt()
        AggiornaTabdimeExt(94)
    End Sub

    Public Overridable Sub AggiornaTabdimeArtExt()
        AggiornaTabdimeExt(170)
    End Sub

    Public Shared ReadOnly LETTERE_EXT() As String = {"ABCDEFGHIL", "ABCDE", "ABCDEFGHILMNOPQRSTUV"}

    Protected Overridable Sub AggiornaTabdimeExt(ByVal nPrimo As Integer)
        Try
            Dim dsExt As DataSet = Nothing
            If Not GetTabaext(dsExt) OrElse dsExt.Tables("TABAEXT").Rows.Count = 0 Then Return
            Dim drExt As DataRow = dsExt.Tables("TABAEXT").Rows(0)
            For k As Integer = 0 To 2
                For Each dr As DataRow In dsTabdimeShared.Tables("TABDIME").Select("tb_coddimd = " & (nPrimo + k))
                    If CLN__STD.NTSCStr(dr("tb_valtipo")).Trim <> "" Then Continue For
                    Dim righe As New List(Of String)
                    For Each c As Char In LETTERE_EXT(k)
                        Dim strCol As String = "tb_helpcom" & (k + 1) & "_" & c
                        If drExt.Table.Columns.Contains(strCol) AndAlso CLN__STD.NTSCStr(drExt(strCol)).Trim <> "" Then
                            righe.Add(c & ";" & CLN__STD.NTSCStr(drExt(strCol)).Trim)
                        End If
                    Next
                    dr("tb_valtipo") = String.Join(vbCrLf, righe)
                    dr.AcceptChanges()
                Next
            Next
        Catch ex As Exception
            GestErrore(ex)
        End Try
    End Sub

    ''' <summary>Shown in the detail window: the dimensions marked for it (tb_visdet) and the chosen ones.</summary>
    Public Overridable Sub AggiornaTabdimeVisDet()
        Try
            For Each dr As DataRow In dsTabdimeShared.Tables("TABDIME").Rows
                If dr.RowState = DataRowState.Deleted Then Continue For
                CopiaSenzaModifica(dr, "xx_visdet", IIf(CLN__STD.NTSCStr(dr("tb_visdet")) = "S" Or CLN__STD.NTSCStr(dr("xx_selez")) = "S", "S", "N"))
            Next
        Catch ex As Exception
            GestErrore(ex)
        End Try
    End Sub
#End Region

#Region "Viste dati, periodo, clienti/fornitori, prodotto, documento"
    ''' <summary>Fills view i from TABDIME (without the hidden rows while the hide settings are applied).</summary>
    Public Overridable Sub CaricaVista(ByVal i As Integer)
        Dim p As String = PREFISSI(i)
        Dim dtVista As DataTable = DsVista(i).Tables("TABDIME")
        dtVista.Clear()
        For Each dr As DataRow In dsTabdimeShared.Tables("TABDIME").Rows
            If dr.RowState = DataRowState.Deleted Then Continue For
            If IndiceVista(CLN__STD.NTSCInt(dr("tb_gruppo"))) <> i Then Continue For
            If bApplicaVisFactDim AndAlso CLN__STD.NTSCStr(dr("xx_nascondi")) = "S" Then Continue For
            Dim drV As DataRow = dtVista.NewRow()
            drV(p & "_coddimd") = dr("tb_coddimd")
            drV(p & "_desdimd") = dr("tb_desdimd")
            drV(p & "_alias") = dr("tb_alias")
            drV(p & "_fieldname") = dr("tb_fieldname")
            drV(p & "_fieldnamd") = dr("tb_fieldnamd")
            drV(p & "_tipo") = dr("tb_tipo")
            drV(p & "_flcombo") = dr("tb_flcombo")
            drV(p & "_valtipo") = dr("tb_valtipo")
            drV("xx_" & p & "selez") = IIf(CLN__STD.NTSCStr(dr("xx_selez")) = "S", "S", "N")
            drV("xx_" & p & "valcombo") = dr("xx_valcombo")
            drV("xx_" & p & "order") = dr("xx_order")
            drV("xx_" & p & "nascondi") = IIf(CLN__STD.NTSCStr(dr("xx_nascondi")) = "S", "S", "N")
            dtVista.Rows.Add(drV)
        Next
        dtVista.AcceptChanges()
        bVistaCaricata(i) = True
    End Sub

    Public Overridable Sub CaricaGriDati(ByRef ds As DataSet)
        CaricaGri(0, ds)
    End Sub

    Public Overridable Sub CaricaGriPer(ByRef ds As DataSet)
        CaricaGri(1, ds)
    End Sub

    Public Overridable Sub CaricaGriCliFor(ByRef ds As DataSet)
        CaricaGri(2, ds)
    End Sub

    Public Overridable Sub CaricaGriPro(ByRef ds As DataSet)
        CaricaGri(3, ds)
    End Sub

    Public Overridable Sub CaricaGriDocu(ByRef ds As DataSet)
        CaricaGri(4, ds)
    End Sub

    Protected Overridable Sub CaricaGri(ByVal i As Integer, ByRef ds As DataSet)
        Try
            SincronizzaTabdime()
            CaricaVista(i)
            ds = DsVista(i)
        Catch ex As Exception
            GestErrore(ex)
        End Try
    End Sub

    ''' <summary>A dimension with no description (tb_flcombo "N") can only be shown by its code.</summary>
    Public Overridable Sub CaricaTabdimeBlock()
        Try
            For i As Integer = 1 To PREFISSI.Length - 1
                Dim p As String = PREFISSI(i)
                For Each drV As DataRow In DsVista(i).Tables("TABDIME").Rows
                    If drV.RowState = DataRowState.Deleted Then Continue For
                    If CLN__STD.NTSCStr(drV(p & "_flcombo")) = "N" Then CopiaSenzaModifica(drV, "xx_" & p & "valcombo", "C")
                Next
            Next
        Catch ex As Exception
            GestErrore(ex)
        End Try
    End Sub

    ''' <summary>Copies the choices made in the five views into TABDIME (only the values that differ).</summary>
    Public Overridable Sub SincronizzaTabdime()
        Dim dtTabdime As DataTable = dsTabdimeShared.Tables("TABDIME")
        For i As Integer = 0 To PREFISSI.Length - 1
            If Not bVistaCaricata(i) Then Continue For
            Dim p As String = PREFISSI(i)
            For Each drV As DataRow In DsVista(i).Tables("TABDIME").Rows
                If drV.RowState = DataRowState.Deleted Then Continue For
                For Each dr As DataRow In dtTabdime.Select("tb_coddimd = " & CLN__STD.NTSCInt(drV(p & "_coddimd")))
                    CopiaSeDiverso(dr, "xx_selez", drV("xx_" & p & "selez"))
                    CopiaSeDiverso(dr, "xx_valcombo", drV("xx_" & p & "valcombo"))
                    CopiaSeDiverso(dr, "xx_order", drV("xx_" & p & "order"))
                    CopiaSeDiverso(dr, "xx_nascondi", drV("xx_" & p & "nascondi"))
                Next
            Next
        Next
    End Sub

    Protected Overridable Sub CopiaSeDiverso(ByVal dr As DataRow, ByVal strColonna As String, ByVal oValore As Object)
        If CLN__STD.NTSCStr(dr(strColonna)) <> CLN__STD.NTSCStr(oValore) Then dr(strColonna) = CLN__STD.NTSCStr(oValore)
    End Sub

    ''' <summary>As CopiaSeDiverso, but a row that had no pending edit does not count as changed afterwards.</summary>
    Protected Overridable Sub CopiaSenzaModifica(ByVal dr As DataRow, ByVal strColonna As String, ByVal oValore As Object)
        Dim bInvariata As Boolean = (dr.RowState = DataRowState.Unchanged)
        CopiaSeDiverso(dr, strColonna, oValore)
        If bInvariata Then dr.AcceptChanges()
    End Sub

    ''' <summary>Accepts the edits of view i: a dimension just chosen gets the next order, one no longer chosen loses
    ''' it; a dimension without description is shown by code. The choices go into TABDIME.</summary>
    Public Overridable Function SalvaVista(ByVal i As Integer) As Boolean
        Try
            Dim p As String = PREFISSI(i)
            SetMaxlOrder()
            For Each drV As DataRow In DsVista(i).Tables("TABDIME").Rows
                If drV.RowState <> DataRowState.Modified AndAlso drV.RowState <> DataRowState.Added Then Continue For
                Dim strOrder As String = CLN__STD.NTSCStr(drV("xx_" & p & "order")).Trim
                If CLN__STD.NTSCStr(drV("xx_" & p & "selez")) <> "S" Then drV("xx_" & p & "selez") = "N"
                If CLN__STD.NTSCStr(drV("xx_" & p & "nascondi")) <> "S" Then drV("xx_" & p & "nascondi") = "N"
                If i > 0 Then
                    If CLN__STD.NTSCStr(drV("xx_" & p & "selez")) = "S" Then
                        If strOrder = "" Then
                            lMaxOrder += 1
                            drV("xx_" & p & "order") = CLN__STD.NTSCStr(lMaxOrder)
                        End If
                    ElseIf strOrder <> "" Then
                        drV("xx_" & p & "order") = ""
                    End If
                    If CLN__STD.NTSCStr(drV(p & "_flcombo")) = "N" Then drV("xx_" & p & "valcombo") = "C"
                    If CLN__STD.NTSCStr(drV("xx_" & p & "valcombo")).Trim = "" Then drV("xx_" & p & "valcombo") = "C"
                End If
            Next
            SincronizzaTabdime()
            bCreaQuery = False
            Return True
        Catch ex As Exception
            GestErrore(ex)
            Return False
        End Try
    End Function

    ''' <summary>Discards the edits of the row at position nPos of view i (as the window's binding shows it).</summary>
    Public Overridable Sub RipristinaVista(ByVal i As Integer, ByVal nPos As Integer, ByVal strFilter As String)
        Try
            RipristinaRiga(DsVista(i).Tables("TABDIME"), nPos, strFilter)
            SincronizzaTabdime()
        Catch ex As Exception
            GestErrore(ex)
        End Try
    End Sub

    Public Overridable Function DatiSalva(Optional ByVal bDelete As Boolean = False) As Boolean
        Return SalvaVista(0)
    End Function

    Public Overridable Function PerSalva(Optional ByVal bDelete As Boolean = False) As Boolean
        Return SalvaVista(1)
    End Function

    Public Overridable Function CliForSalva(Optional ByVal bDelete As Boolean = False) As Boolean
        Return SalvaVista(2)
    End Function

    Public Overridable Function ProSalva(Optional ByVal bDelete As Boolean = False) As Boolean
        Return SalvaVista(3)
    End Function

    Public Overridable Function DocuSalva(Optional ByVal bDelete As Boolean = False) As Boolean
        Return SalvaVista(4)
    End Function

    Public Overridable Sub DatiRipristina(ByVal nPos As Integer, ByVal strFilter As String)
        RipristinaVista(0, nPos, strFilter)
    End Sub

    Public Overridable Sub PerRipristina(ByVal nPos As Integer, ByVal strFilter As String)
        RipristinaVista(1, nPos, strFilter)
    End Sub

    Public Overridable Sub CliForRipristina(ByVal nPos As Integer, ByVal strFilter As String)
        RipristinaVista(2, nPos, strFilter)
    End Sub

    Public Overridable Sub ProRipristina(ByVal nPos As Integer, ByVal strFilter As String)
        RipristinaVista(3, nPos, strFilter)
    End Sub

    Public Overridable Sub DocuRipristina(ByVal nPos As Integer, ByVal strFilter As String)
        RipristinaVista(4, nPos, strFilter)
    End Sub

    Public Overridable ReadOnly Property DatiRecordIsChanged As Boolean
        Get
            Return dsDatiShared.HasChanges
        End Get
    End Property

    Public Overridable ReadOnly Property PerRecordIsChanged As Boolean
        Get
            Return dsPerShared.HasChanges
        End Get
    End Property

    Public Overridable ReadOnly Property CliForRecordIsChanged As Boolean
        Get
            Return dsCliForShared.HasChanges
        End Get
    End Property

    Public Overridable ReadOnly Property ProRecordIsChanged As Boolean
        Get
            Return dsProShared.HasChanges
        End Get
    End Property

    Public Overridable ReadOnly Property DocuRecordIsChanged As Boolean
        Get
            Return dsDocuShared.HasChanges
        End Get
    End Property

    ''' <summary>The options of FRMDWALIM (tb_solofsel, tb_multid, notes, extra condition) were edited.</summary>
    Public Overridable ReadOnly Property AlimRecordIsChanged As Boolean
        Get
            Return bAlimHasChanges
        End Get
    End Property

    ''' <summary>Highest order given to a chosen dimension (the next one chosen gets the one after).</summary>
    Public Overridable Sub SetMaxlOrder()
        Try
            lMaxOrder = 0
            For i As Integer = 1 To PREFISSI.Length - 1
                Dim p As String = PREFISSI(i)
                For Each drV As DataRow In DsVista(i).Tables("TABDIME").Rows
                    If drV.RowState = DataRowState.Deleted Then Continue For
                    Dim strOrder As String = CLN__STD.NTSCStr(drV("xx_" & p & "order")).Trim
                    If IsNumeric(strOrder) Then lMaxOrder = Math.Max(lMaxOrder, CLN__STD.NTSCInt(strOrder))
                Next
            Next
        Catch ex As Exception
            GestErrore(ex)
        End Try
    End Sub
#End Region

#Region "Ricerche su TABDIME"
    ''' <summary>ds receives table TABDIME with the rows of TABDIME (with the statistic's choices) that match strFiltro.</summary>
    Protected Overridable Function RicercaTabdimeFiltro(ByVal strFiltro As String, ByRef ds As DataSet) As Boolean
        SincronizzaTabdime()
        Dim dt As DataTable = dsTabdimeShared.Tables("TABDIME").Clone()
        For Each dr As DataRow In dsTabdimeShared.Tables("TABDIME").Select(strFiltro)
            dt.ImportRow(dr)
        Next
        dt.AcceptChanges()
        ds = New DataSet
        ds.Tables.Add(dt)
        Return dt.Rows.Count > 0
    End Function

    Public Overridable Function RicercaTabdime(ByVal nCoddimd As Integer, ByRef ds As DataSet) As Boolean
        Try
            Return RicercaTabdimeFiltro("tb_coddimd = " & nCoddimd, ds)
        Catch ex As Exception
            GestErrore(ex)
            Return False
        End Try
    End Function

    ''' <summary>The TABDIME row of an alias (a column name of DWAREHE, any case).</summary>
    Public Overridable Function RicercaTabdimeFromAlias(ByVal strAlias As String, ByRef ds As DataSet) As Boolean
        Try
            Return RicercaTabdimeFiltro("tb_alias = " & CLN__STD.CStrSQL(strAlias), ds)
        Catch ex As Exception
            GestErrore(ex)
            Return False
        End Try
    End Function

    ''' <summary>The alias is a chosen fact/dimension or a calculated column of the statistic.</summary>
    Public Overridable Function RicercaSelezDimeColCalcFromAlias(ByVal strAlias As String) As Boolean
        Try
            SincronizzaTabdime()
            If dsTabdimeShared.Tables("TABDIME").Select("tb_alias = " & CLN__STD.CStrSQL(strAlias) & " AND xx_selez = 'S'").Length > 0 Then Return True
            Return dsDwcamcalShared.Tables("DWCAMCAL").Select("cc_alias = " & CLN__STD.CStrSQL(strAlias)).Length > 0
        Catch ex As Exception
            GestErrore(ex)
            Return False
        End Try
    End Function

    ''' <summary>The dimension was added by the customer (tb_custom "S").</summary>
    Public Overridable Function IsTabdimeCustom(ByVal strCoddimd As String) As Boolean
        Try
            Return dsTabdimeShared.Tables("TABDIME").Select("tb_coddimd = " & CLN__STD.NTSCInt(strCoddimd) & " AND tb_custom = 'S'").Length > 0
        Catch ex As Exception
            GestErrore(ex)
            Return False
        End Try
    End Function

    ''' <summary>Dimension lCoddimd is a "record" one (tb_gruppo 5): a filter on it works only when it is chosen.</summary>
    Public Overridable Function ControlloPresenzaCodiciTabdime() As Boolean
        Try
            Return dsTabdimeShared.Tables("TABDIME").Select("tb_coddimd = " & lCoddimd & " AND tb_gruppo = 5").Length > 0
        Catch ex As Exception
            GestErrore(ex)
            Return False
        End Try
    End Function

    ''' <summary>The chosen numeric facts and dimensions (tb_coddimd, tb_alias), for the operands of a calculated column.</summary>
    Public Overridable Function GetColonneCalc(ByRef dt As DataTable) As Boolean
        Try
            SincronizzaTabdime()
            If dt Is Nothing Then dt = New DataTable
            If Not dt.Columns.Contains("tb_coddimd") Then dt.Columns.Add("tb_coddimd", GetType(String))
            If Not dt.Columns.Contains("tb_alias") Then dt.Columns.Add("tb_alias", GetType(String))
            dt.Clear()
            For Each dr As DataRow In dsTabdimeShared.Tables("TABDIME").Select("xx_selez = 'S' AND tb_tipo = 'N'", "tb_gruppo, tb_coddimd")
                dt.Rows.Add(CLN__STD.NTSCStr(dr("tb_coddimd")), CLN__STD.NTSCStr(dr("tb_alias")))
            Next
            dt.AcceptChanges()
            Return True
        Catch ex As Exception
            GestErrore(ex)
            Return False
        End Try
    End Function

    ''' <summary>Type name (as .NET names it) of a column of the fact data (DWAREHE).</summary>
    Public Overridable Function GetDataTypeNameInDataSet(ByVal strAlias As String, ByRef strTipoCol As String) As Boolean
        Try
            Dim dt As DataTable = dsDwarehe.Tables("DWAREHE")
            If Not dt.Columns.Contains(strAlias) Then Return False
            strTipoCol = dt.Columns(strAlias).DataType.Name
            Return True
        Catch ex As Exception
            GestErrore(ex)
            Return False
        End Try
    End Function

    ''' <summary>At least one fact is chosen.</summary>
    Public Overridable Function CheckFact() As Boolean
        Return ContaSelezionati(0, 0) > 0
    End Function

    ''' <summary>At least one dimension is chosen.</summary>
    Public Overridable Function CheckDimensioni() As Boolean
        Return ContaSelezionati(1, PREFISSI.Length - 1) > 0
    End Function

    ''' <summary>Chosen facts/dimensions whose view index is between nDa and nA.</summary>
    Protected Overridable Function ContaSelezionati(ByVal nDa As Integer, ByVal nA As Integer) As Integer
        Try
            SincronizzaTabdime()
            Dim n As Integer = 0
            For Each dr As DataRow In dsTabdimeShared.Tables("TABDIME").Select("xx_selez = 'S'")
                Dim i As Integer = IndiceVista(CLN__STD.NTSCInt(dr("tb_gruppo")))
                If i >= nDa And i <= nA Then n += 1
            Next
            Return n
        Catch ex As Exception
            GestErrore(ex)
            Return 0
        End Try
    End Function
#End Region

End Class
