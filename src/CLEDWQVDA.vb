' CLEDWQVDA: entity of the data-warehouse analysis (BNDWQVDA/BEDWQVDA). It holds the statistic being worked on
' in shared DataSets that the windows bind to (ds*Shared: every Get*/Carica*(ByRef ds) hands back the entity's own
' instance), reports to the windows through RemoteEvent, and reads and writes the database through CLDDWQVDA.
' Files: CLEDWQVDA.vb (state, life cycle of the statistic), CLEDWQVDA.Dimensioni.vb (facts and dimensions), .Filtri.vb
' filters, .ColonneCalcolate.vb calculated columns, .Layout.vb pivot layout, .CruscottiEStorico.vb dashboards and chart,
' .QueryEDettaglio.vb query, columns and detail, .ListeSelezione.vb selection lists, .VisteELimitazioni.vb hidden
' facts/dimensions and usage limits.

''' <summary>Edit mode of the filter dialog (FRMDWINFI): an existing filter or a new one.</summary>
Public Enum enInfiEditMode
    nEm_editfiltro = 1
    nEm_newfiltro = 2
End Enum

''' <summary>Scenario codes (TABSCEN.tb_codscen) that the code treats in a particular way.</summary>
Public Enum enTipoScenario
    nts_preventivo = 12
    nts_ordinearticoli = 13
End Enum

Partial Public Class CLEDWQVDA

    ''' <summary>Kind of scenario: DWI is the standard data-warehouse scenario (code 1).</summary>
    Public Enum TIPO_SCENARIO
        DWI = 1
    End Enum

    Public Event RemoteEvent As NTSEventHandler

#Region "Variabili"
    Public oApp As CLE__APP
    ''' <summary>Data access.</summary>
    Public oCldQvda As CLDDWQVDA
    ''' <summary>Company of the statistic (oApp.Ditta, or the one handed to Apri).</summary>
    Public strDittaCorrente As String = ""

    'stato della statistica
    Public lCoddwim As Integer
    Public lCoddwimLast As Integer
    Public lAggNumord As Integer
    Public nAggTipoAggiornamento As Integer
    Public bAggopStatistica0 As Boolean
    Public bAggopStatistica1 As Boolean
    Public bProponiedNumord As Boolean
    Public bNew As Boolean
    Public bFileSalva As Boolean
    Public bHasChanges As Boolean
    Public bDaGest As Boolean
    Public bStoricoCaricato As Boolean
    Public bInCaricamentoStorico As Boolean
    Public bRiporta As Boolean
    Public strUtenteStoricoCarica As String = ""
    Public strDataoraStoricoCarica As String = ""
    Public nTipoScenario As Integer = 1
    Public stredStatistica As String = ""
    Public nLastTab As Integer
    Public bCreaQuery As Boolean
    Public bAlimHasChanges As Boolean
    Public bCruscottiHasChanges As Boolean
    Public bColonneCalcolate As Boolean
    Public strAlimSolofsel As String = "N"
    Public strAlimMultid As String = "N"
    Public strAlimDwimnote As String = ""
    Public strAlimSelwherem As String = ""

    'licenze e opzioni (impostate dalla finestra al caricamento)
    Public bModSupDWE As Boolean
    Public bModuloCRM As Boolean
    Public bModuloCI As Boolean
    Public bModuloCG As Boolean
    Public bModuloCGE As Boolean
    Public bSsceModuloAS As Boolean
    Public bModSupCAE As Boolean
    Public bModSupTEN As Boolean
    Public bTrattaCG As Boolean
    Public bTrattaSC As Boolean
    Public bGestJoinMov As Boolean
    Public bGestJoinMov2 As Boolean
    Public bLikeNonOttimistico As Boolean
    Public bExportExcelXLSX As Boolean
    Public bFissaDimensioniRighePivot As Boolean
    Public bUsaDescrizioneCampiInCaption As Boolean
    Public bVistaEstesa As Boolean

    'stato di pivot, grafico e cruscotti
    Public bAdattaLarghezza As Boolean
    Public bUnisciRighe As Boolean
    Public bDisattivaTotali As Boolean
    Public bDisattivaTotaliRiga As Boolean
    Public bDisattivaTotaliColonna As Boolean
    Public bDisTotGen As Boolean
    Public bDisattivaTotaliGeneraliGr As Boolean = True
    Public bEscludiValZero As Boolean
    Public bColor As Boolean
    Public b3D As Boolean
    Public bLegenda As Boolean = True
    Public bPiePercentuale As Boolean
    Public bEtichetteNonSovrapposte As Boolean
    Public strViewType As String = "0"
    Public bceCrusSxUp As Boolean
    Public bceCrusDxUp As Boolean
    Public bceCrusSxDw As Boolean
    Public bceCrusDxDw As Boolean
    Public listFactAlias As New List(Of String)

    'proprieta' della colonna (scritte da SetLogicaProprieta*, lette dalla finestra subito dopo)
    Public strTipo As String = ""
    Public strCaption As String = ""
    Public strCaptionColumn As String = ""
    Public strFormat As String = ""
    Public strVisible As String = ""
    Public strPosColonna As String = ""
    Public strFormula As String = ""
    Public dttComboColo As DataTable

    'editor dei filtri
    Public strDesdimd As String = ""
    Public lCoddimd As Integer
    Public strTipodimd As String = ""
    Public bNullVisible As Boolean
    Public bSelezionato As Boolean
    Public nInfiEditmode As Integer
    Public lInfiProgr As Integer
    Public lInfiCoddimd As Integer
    Public strInfiTipoCampo As String = ""
    Public strFieldnamd As String = ""
    Public strTabellad As String = ""
    Public strNomeZoom As String = ""
    Public strCodpcon As String = ""
    Public bTabdimeCustom As Boolean

    'editor delle colonne calcolate
    Public nCalcEditmode As Integer
    Public lCalcProgr As Integer
    Public strCampiNonPresenti As String = ""

    'query
    Public strSQLH As String = ""
    Public strSQLV As String = ""
    Public strCTRLALT As String = ""
    ''' <summary>FROM clause and fixed condition of the scenario (TABSCEN), set by CheckOpzioneFrom.</summary>
    Public strSQLFrom As String = ""
    Public strSQLWhereScen As String = ""
    ''' <summary>Highest order (xx_*order) given to a selected dimension, set by SetMaxlOrder.</summary>
    Public lMaxOrder As Integer
    ''' <summary>True while the hide settings (DWSELVIS) are applied to the fact/dimension grids.</summary>
    Public bApplicaVisFactDim As Boolean
    ''' <summary>View i holds the facts/dimensions of the current TABDIME (set by CaricaVista, cleared by GetTabdime).</summary>
    Public bVistaCaricata() As Boolean = New Boolean(4) {}

    'DataSet condivisi con le finestre
    Public dsQvdaShared As DataSet
    Public dsTabScen As DataSet
    Public dsTabdimeShared As DataSet
    Public dsDatiShared As DataSet
    Public dsPerShared As DataSet
    Public dsCliForShared As DataSet
    Public dsProShared As DataSet
    Public dsDocuShared As DataSet
    Public dsDwfiltShared As DataSet
    Public dsDwcamcalShared As DataSet
    Public dsDwlayouteShared As DataSet
    Public dsTabdwimShared As DataSet
    Public dsDwselvisShared As DataSet
    Public dsDwcrusShared As DataSet
    Public dsDwesclShared As DataSet
    Public dsDwarehe As DataSet
#End Region

#Region "Init e messaggi"
    Public Sub New()
        CreaDataSet()
    End Sub

    Public Overridable Function Init(ByVal App As CLE__APP, ByVal Script As Object, ByVal CleComm As Object, ByVal strTabella As String,
                                     ByVal bRemot As Boolean, ByVal strServer As String, ByVal strPort As String) As Boolean
        Try
            oApp = App
            strDittaCorrente = oApp.Ditta
            oCldQvda = New CLDDWQVDA
            oCldQvda.strConnessione = oApp.Db.Connessione
            Return True
        Catch ex As Exception
            CLN__STD.GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
            Return False
        End Try
    End Function

    ''' <summary>Raises RemoteEvent towards the windows and returns their answer (RetValue).</summary>
    Public Overridable Function ThrowRemoteEvent(ByVal e As NTSEventArgs) As String
        RaiseEvent RemoteEvent(Me, e)
        Return e.RetValue
    End Function

    ''' <summary>Error message to the window.</summary>
    Public Overridable Sub MsgErr(ByVal lId As Long, ByVal strTesto As String)
        ThrowRemoteEvent(New NTSEventArgs("ERR", oApp.Tr(Me, lId, strTesto)))
    End Sub

    ''' <summary>Information message to the window.</summary>
    Public Overridable Sub MsgInfo(ByVal lId As Long, ByVal strTesto As String)
        ThrowRemoteEvent(New NTSEventArgs("", oApp.Tr(Me, lId, strTesto)))
    End Sub

    Protected Overridable Function GestErrore(ByVal ex As Exception) As String
        Return CLN__STD.GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
    End Function
#End Region

#Region "Strutture dei DataSet"
    ''' <summary>Adds table strTabella to ds, when missing, with the columns of strColonne ("name:type,...";
    ''' types I Integer, N Decimal, D Date, S String). String columns default to "".</summary>
    Public Overridable Function CreaTabella(ByVal ds As DataSet, ByVal strTabella As String, ByVal strColonne As String) As DataTable
        If ds.Tables.Contains(strTabella) Then Return ds.Tables(strTabella)
        Dim dt As New DataTable(strTabella)
        For Each strCol As String In strColonne.Split(","c)
            Dim a() As String = strCol.Trim.Split(":"c)
            Dim dc As DataColumn
            Select Case a(1)
                Case "I" : dc = dt.Columns.Add(a(0), GetType(Integer)) : dc.DefaultValue = 0
                Case "N" : dc = dt.Columns.Add(a(0), GetType(Decimal)) : dc.DefaultValue = 0D
                Case "D" : dc = dt.Columns.Add(a(0), GetType(Date))
                Case Else : dc = dt.Columns.Add(a(0), GetType(String)) : dc.DefaultValue = ""
            End Select
        Next
        ds.Tables.Add(dt)
        Return dt
    End Function

    Public Const COLONNE_TABDIME As String = "tb_dwscenario:I,tb_coddimd:I,tb_alias:S,tb_desdimd:S,tb_fieldname:S,tb_fieldnamd:S,tb_tipo:S," &
        "tb_flcombo:S,tb_valtipo:S,tb_gruppo:I,tb_custom:S,tb_visdet:S,xx_selez:S,xx_valcombo:S,xx_order:S,xx_nascondi:S,xx_visdet:S"
    Public Const COLONNE_DWFILT As String = "codditt:S,fi_coddwim:I,fi_progr:I,fi_coddimd:I,fi_alias:S,fi_not:S,fi_null:S,fi_tipocond:S," &
        "fi_val1:S,fi_val2:S,fi_descrval1:S,fi_readonly:S,xx_valore:S,xx_alias:S"
    Public Const COLONNE_DWCAMCAL As String = "codditt:S,cc_coddwim:I,cc_progr:I,cc_alias:S,cc_alias1:S,cc_alias2:S,cc_fieldname1:S," &
        "cc_fieldname2:S,cc_tipoop:S,cc_perc:S,cc_suisubt:S,cc_formula:S,cc_tipo:S,cc_ndec:I,xx_tipocalcolo:S"
    Public Const COLONNE_DWLAYOUTE As String = "codditt:S,dl_coddwim:I,dl_progr:I,dl_tipoogg:S,dl_nomeogg:S,dl_nomeprop:S,dl_valprop:S"
    Public Const COLONNE_DWCRUS As String = "codditt:S,dd_coddwim:I,dd_progr:I,dd_alias:S,dd_minimo:N,dd_massimo:N,dd_range1fin:N," &
        "dd_range2fin:N,dd_reverse:S,dd_descr:S,dd_descr2:S,dd_control:S,dd_layout:S"
    Public Const COLONNE_TABDWIM As String = "codditt:S,tb_coddwim:I,tb_desdwim:S,tb_dwscenario:I,tb_solofsel:S,tb_multid:S,tb_dwimnote:S,tb_selwherem:S"
    Public Const COLONNE_DWSELVIS As String = "codditt:S,sv_coddwim:I,sv_coddimd:I,sv_nascondi:S"
    Public Const COLONNE_DWESCL As String = "codditt:S,dw_progr:I,dw_opnome:S,dw_ruolo:S,dw_escludi:S"
    Public Const COLONNE_TABSCEN As String = "tb_codscen:I,tb_desscen:S,tb_attivo:S,tb_sqlfrom:S,tb_sqlwhere:S"

    ''' <summary>Prefixes of the five fact/dimension views, in the order of TABDIME.tb_gruppo (0 facts,
    ''' 1 period, 2 customer/supplier, 3 product, 4 and 5 document).</summary>
    Public Shared ReadOnly PREFISSI() As String = {"dat", "per", "cli", "pro", "doc"}

    ''' <summary>Columns of a fact/dimension view (table TABDIME of dsDatiShared, dsPerShared ...).</summary>
    Public Overridable Function ColonneVista(ByVal p As String) As String
        Return p & "_coddimd:I," & p & "_desdimd:S," & p & "_alias:S," & p & "_fieldname:S," & p & "_fieldnamd:S," & p & "_tipo:S," &
            p & "_flcombo:S," & p & "_valtipo:S,xx_" & p & "selez:S,xx_" & p & "valcombo:S,xx_" & p & "order:S,xx_" & p & "nascondi:S"
    End Function

    ''' <summary>Creates the shared DataSets with their (empty) tables.</summary>
    Public Overridable Sub CreaDataSet()
        dsQvdaShared = New DataSet("DWQVDA")
        CreaTabella(dsQvdaShared, "DWQVDA", "codditt:S,xx_coddwim:I,xx_statistica:S")
        dsTabScen = New DataSet("TABSCEN")
        CreaTabella(dsTabScen, "TABSCEN", COLONNE_TABSCEN)
        dsTabdimeShared = New DataSet("TABDIME")
        CreaTabella(dsTabdimeShared, "TABDIME", COLONNE_TABDIME)
        dsDatiShared = New DataSet("DATI")
        dsPerShared = New DataSet("PER")
        dsCliForShared = New DataSet("CLIFOR")
        dsProShared = New DataSet("PRO")
        dsDocuShared = New DataSet("DOCU")
        For i As Integer = 0 To PREFISSI.Length - 1
            CreaTabella(DsVista(i), "TABDIME", ColonneVista(PREFISSI(i)))
        Next
        dsDwfiltShared = New DataSet("DWFILT")
        CreaTabella(dsDwfiltShared, "DWFILT", COLONNE_DWFILT)
        dsDwcamcalShared = New DataSet("DWCAMCAL")
        CreaTabella(dsDwcamcalShared, "DWCAMCAL", COLONNE_DWCAMCAL)
        dsDwlayouteShared = New DataSet("DWLAYOUTE")
        CreaTabella(dsDwlayouteShared, "DWLAYOUTE", COLONNE_DWLAYOUTE)
        dsTabdwimShared = New DataSet("TABDWIM")
        CreaTabella(dsTabdwimShared, "TABDWIM", COLONNE_TABDWIM)
        dsDwselvisShared = New DataSet("DWSELVIS")
        CreaTabella(dsDwselvisShared, "DWSELVIS", COLONNE_DWSELVIS)
        dsDwcrusShared = New DataSet("DWCRUS")
        CreaTabella(dsDwcrusShared, "DWCRUS", COLONNE_DWCRUS)
        dsDwesclShared = New DataSet("DWESCL")
        CreaTabella(dsDwesclShared, "DWESCL", COLONNE_DWESCL).Columns("dw_escludi").DefaultValue = "S"
        dsDwarehe = New DataSet("DWAREHE")
        dsDwarehe.Tables.Add(New DataTable("DWAREHE"))
    End Sub

    ''' <summary>The shared DataSet of view i (0 facts, 1 period, 2 customer/supplier, 3 product, 4 document).</summary>
    Public Overridable Function DsVista(ByVal i As Integer) As DataSet
        Select Case i
            Case 0 : Return dsDatiShared
            Case 1 : Return dsPerShared
            Case 2 : Return dsCliForShared
            Case 3 : Return dsProShared
            Case Else : Return dsDocuShared
        End Select
    End Function
#End Region

#Region "Ciclo di vita della statistica"
    ''' <summary>Prepares the working tables when the window loads: every shared table exists, empty.</summary>
    Public Overridable Sub CreaTabdime()
        Try
            dsTabdimeShared.Tables("TABDIME").Clear()
            For i As Integer = 0 To PREFISSI.Length - 1
                DsVista(i).Tables("TABDIME").Clear()
            Next
            ImpostaTestata(0, ".")
        Catch ex As Exception
            GestErrore(ex)
        End Try
    End Sub

    ''' <summary>The header (DWQVDA) holds one row: company, statistic number and description.</summary>
    Public Overridable Sub ImpostaTestata(ByVal nCoddwim As Integer, ByVal strDescr As String)
        Dim dt As DataTable = dsQvdaShared.Tables("DWQVDA")
        If dt.Rows.Count = 0 Then dt.Rows.Add(dt.NewRow())
        dt.Rows(0)("codditt") = strDittaCorrente
        dt.Rows(0)("xx_coddwim") = nCoddwim
        dt.Rows(0)("xx_statistica") = strDescr
        dsQvdaShared.AcceptChanges()
    End Sub

    ''' <summary>Empties the detail tables of the statistic (filters, calculated columns, layout, dashboards ...).</summary>
    Public Overridable Sub SvuotaDettagli()
        For Each ds As DataSet In New DataSet() {dsDwfiltShared, dsDwcamcalShared, dsDwlayouteShared, dsDwcrusShared, dsDwselvisShared, dsTabdwimShared}
            For Each dt As DataTable In ds.Tables
                dt.Clear()
            Next
            ds.AcceptChanges()
        Next
        dsDwarehe.Tables("DWAREHE").Clear()
    End Sub

    ''' <summary>The chart's options as the window's buttons start (bars, legend, values, no 3D, grand totals off).</summary>
    Public Overridable Sub OpzioniGraficoPredefinite()
        strViewType = "0"
        b3D = False
        bLegenda = True
        bPiePercentuale = False
        bEtichetteNonSovrapposte = False
        bDisattivaTotaliGeneraliGr = True
    End Sub

    ''' <summary>New statistic of scenario nTipoScenario (lCoddwim 0): empty header and options.</summary>
    Public Overridable Sub Nuovo(ByRef ds As DataSet)
        Try
            bStoricoCaricato = False
            bCreaQuery = False
            bApplicaVisFactDim = False
            strAlimSolofsel = "N"
            strAlimMultid = "N"
            strAlimDwimnote = ""
            strAlimSelwherem = ""
            SvuotaDettagli()
            OpzioniGraficoPredefinite()
            ImpostaTestata(lCoddwim, ".")
            ds = dsQvdaShared
        Catch ex As Exception
            GestErrore(ex)
        End Try
    End Sub

    ''' <summary>Opens statistic lCoddwim of company strDitta: its header and options (TABDWIM) and its scenario.</summary>
    Public Overridable Sub Apri(ByVal strDitta As String, ByRef ds As DataSet)
        Dim dsTmp As DataSet = Nothing
        Try
            If strDitta <> "" Then strDittaCorrente = strDitta
            bCreaQuery = False
            bApplicaVisFactDim = False
            SvuotaDettagli()
            OpzioniGraficoPredefinite()
            GetTabdwim(CLN__STD.NTSCStr(lCoddwim), dsTmp)
            If dsTabdwimShared.Tables("TABDWIM").Rows.Count > 0 Then
                With dsTabdwimShared.Tables("TABDWIM").Rows(0)
                    nTipoScenario = CLN__STD.NTSCInt(.Item("tb_dwscenario"))
                    strAlimSolofsel = CLN__STD.NTSCStr(.Item("tb_solofsel"))
                    strAlimMultid = CLN__STD.NTSCStr(.Item("tb_multid"))
                    strAlimDwimnote = CLN__STD.NTSCStr(.Item("tb_dwimnote"))
                    strAlimSelwherem = CLN__STD.NTSCStr(.Item("tb_selwherem"))
                    ImpostaTestata(lCoddwim, CLN__STD.NTSCStr(.Item("tb_desdwim")))
                End With
            Else
                ImpostaTestata(lCoddwim, ".")
            End If
            ds = dsQvdaShared
        Catch ex As Exception
            GestErrore(ex)
        End Try
    End Sub

    ''' <summary>Accepts the header's changes (the header is written to the database by AggiornaDoc).</summary>
    Public Overridable Function Salva(ByVal bDelete As Boolean) As Boolean
        Try
            dsQvdaShared.AcceptChanges()
            Return True
        Catch ex As Exception
            GestErrore(ex)
            Return False
        End Try
    End Function

    ''' <summary>Discards the pending changes of the header (DWQVDA).</summary>
    Public Overridable Sub Ripristina(ByVal nPos As Integer, ByVal strFilter As String)
        Try
            dsQvdaShared.RejectChanges()
        Catch ex As Exception
            GestErrore(ex)
        End Try
    End Sub

    ''' <summary>The header (also while its description is being edited through the window's binding) or the choice of
    ''' facts/dimensions has changed, or the statistic is new (bHasChanges).</summary>
    Public Overridable ReadOnly Property RecordIsChanged As Boolean
        Get
            Return bHasChanges OrElse dsQvdaShared.HasChanges OrElse dsTabdimeShared.HasChanges OrElse TestataInModifica()
        End Get
    End Property

    ''' <summary>The header row holds an edit not yet ended (a proposed value) that differs from its value.</summary>
    Protected Overridable Function TestataInModifica() As Boolean
        For Each dr As DataRow In dsQvdaShared.Tables("DWQVDA").Rows
            If Not dr.HasVersion(DataRowVersion.Proposed) OrElse Not dr.HasVersion(DataRowVersion.Current) Then Continue For
            For Each dc As DataColumn In dr.Table.Columns
                If Not Object.Equals(dr(dc, DataRowVersion.Proposed), dr(dc, DataRowVersion.Current)) Then Return True
            Next
        Next
        Return False
    End Function

    ''' <summary>After a save: nothing is pending any more.</summary>
    Public Overridable Sub ResetHasChanges()
        Try
            SincronizzaTabdime()
            For Each ds As DataSet In New DataSet() {dsQvdaShared, dsTabdimeShared, dsDatiShared, dsPerShared, dsCliForShared, dsProShared,
                                                     dsDocuShared, dsDwfiltShared, dsDwcamcalShared, dsDwlayouteShared, dsDwselvisShared,
                                                     dsDwcrusShared, dsTabdwimShared}
                ds.AcceptChanges()
            Next
            bHasChanges = False
            bAlimHasChanges = False
            bCruscottiHasChanges = False
        Catch ex As Exception
            GestErrore(ex)
        End Try
    End Sub

    ''' <summary>Tables of a statistic and the column holding its number.</summary>
    Public Shared ReadOnly TABELLE_STATISTICA(,) As String = {{"tabdwim", "tb_coddwim"}, {"dwimdim", "dm_coddwim"}, {"dwfilt", "fi_coddwim"},
        {"dwcamcal", "cc_coddwim"}, {"dwlayoute", "dl_coddwim"}, {"dwcrus", "dd_coddwim"}, {"dwselvis", "sv_coddwim"}}

    ''' <summary>The deletion of statistic lCoddwim of the company from every table of the statistic.</summary>
    Protected Overridable Function ComandiCancellazione() As List(Of CLDDWQVDAComando)
        Dim lista As New List(Of CLDDWQVDAComando)
        For i As Integer = 0 To TABELLE_STATISTICA.GetLength(0) - 1
            lista.Add(New CLDDWQVDAComando("DELETE FROM " & TABELLE_STATISTICA(i, 0) & " WHERE codditt = @p0 AND " & TABELLE_STATISTICA(i, 1) & " = @p1", strDittaCorrente, lCoddwim))
        Next
        Return lista
    End Function

    ''' <summary>Gives the rows whose number (strColonna) is 0 the next numbers.</summary>
    Public Overridable Sub NumeraProgr(ByVal dt As DataTable, ByVal strColonna As String)
        Dim nMax As Integer = 0
        For Each dr As DataRow In dt.Rows
            If dr.RowState <> DataRowState.Deleted Then nMax = Math.Max(nMax, CLN__STD.NTSCInt(dr(strColonna)))
        Next
        For Each dr As DataRow In dt.Rows
            If dr.RowState <> DataRowState.Deleted AndAlso CLN__STD.NTSCInt(dr(strColonna)) = 0 Then
                nMax += 1
                dr(strColonna) = nMax
            End If
        Next
    End Sub

    ''' <summary>Reads into dt the rows of statistic nCoddwim of the company from strTabella (its number in strColonna),
    ''' ordered by strOrdine when given.</summary>
    Protected Overridable Sub LeggiStatistica(ByVal dt As DataTable, ByVal strTabella As String, ByVal strColonna As String, ByVal nCoddwim As Integer,
                                              Optional ByVal strOrdine As String = "")
        oCldQvda.Leggi(dt, "SELECT * FROM " & strTabella & " WHERE codditt = @p0 AND " & strColonna & " = @p1" &
                       IIf(strOrdine <> "", " ORDER BY " & strOrdine, "").ToString, strDittaCorrente, nCoddwim)
    End Sub

    ''' <summary>Discards the edits of the row of dt at position nPos (as the window's binding shows it, with strFilter).</summary>
    Protected Overridable Sub RipristinaRiga(ByVal dt As DataTable, ByVal nPos As Integer, ByVal strFilter As String)
        Dim dv As New DataView(dt, CLN__STD.NTSCStr(strFilter), "", DataViewRowState.CurrentRows)
        If nPos >= 0 And nPos < dv.Count Then dv(nPos).Row.RejectChanges()
    End Sub

    ''' <summary>Writes the whole statistic under number lCoddwim (a new one, an update, or a copy under a new
    ''' number): header and options (TABDWIM), facts/dimensions chosen (DWIMDIM), filters, calculated columns,
    ''' layout, dashboards, hidden facts/dimensions. One transaction; an error reaches the caller.</summary>
    Public Overridable Sub AggiornaDoc()
        Dim d As String = strDittaCorrente
        Dim n As Integer = lCoddwim

        SincronizzaTabdime()
        Dim lista As List(Of CLDDWQVDAComando) = ComandiCancellazione()
        lista.Add(New CLDDWQVDAComando("INSERT INTO tabdwim (codditt, tb_coddwim, tb_desdwim, tb_dwscenario, tb_solofsel, tb_multid, tb_dwimnote, tb_selwherem) " &
                                       "VALUES (@p0, @p1, @p2, @p3, @p4, @p5, @p6, @p7)",
                                       d, n, Strings.Left(stredStatistica.Trim, 40), nTipoScenario, IIf(strAlimSolofsel = "S", "S", "N"),
                                       IIf(strAlimMultid = "S", "S", "N"), CLN__STD.NTSCStr(strAlimDwimnote), CLN__STD.NTSCStr(strAlimSelwherem)))
        For Each dr As DataRow In dsTabdimeShared.Tables("TABDIME").Rows
            If dr.RowState = DataRowState.Deleted Then Continue For
            If CLN__STD.NTSCStr(dr("xx_selez")) = "S" OrElse CLN__STD.NTSCStr(dr("xx_order")) <> "" OrElse
               CLN__STD.NTSCStr(dr("xx_valcombo")) <> ValcomboPredefinito(dr) Then
                lista.Add(New CLDDWQVDAComando("INSERT INTO dwimdim (codditt, dm_coddwim, dm_coddimd, dm_selez, dm_valcombo, dm_order) VALUES (@p0, @p1, @p2, @p3, @p4, @p5)",
                                               d, n, CLN__STD.NTSCInt(dr("tb_coddimd")), IIf(CLN__STD.NTSCStr(dr("xx_selez")) = "S", "S", "N"),
                                               CLN__STD.NTSCStr(dr("xx_valcombo")), CLN__STD.NTSCStr(dr("xx_order"))))
            End If
            If CLN__STD.NTSCStr(dr("xx_nascondi")) = "S" Then
                lista.Add(New CLDDWQVDAComando("INSERT INTO dwselvis (codditt, sv_coddwim, sv_coddimd, sv_nascondi) VALUES (@p0, @p1, @p2, 'S')",
                                               d, n, CLN__STD.NTSCInt(dr("tb_coddimd"))))
            End If
        Next
        NumeraProgr(dsDwfiltShared.Tables("DWFILT"), "fi_progr")
        NumeraProgr(dsDwcamcalShared.Tables("DWCAMCAL"), "cc_progr")
        NumeraProgr(dsDwlayouteShared.Tables("DWLAYOUTE"), "dl_progr")
        NumeraProgr(dsDwcrusShared.Tables("DWCRUS"), "dd_progr")
        oCldQvda.AggiungiInsert(lista, "dwfilt", dsDwfiltShared.Tables("DWFILT"), New Dictionary(Of String, Object) From {{"codditt", d}, {"fi_coddwim", n}})
        oCldQvda.AggiungiInsert(lista, "dwcamcal", dsDwcamcalShared.Tables("DWCAMCAL"), New Dictionary(Of String, Object) From {{"codditt", d}, {"cc_coddwim", n}})
        oCldQvda.AggiungiInsert(lista, "dwlayoute", dsDwlayouteShared.Tables("DWLAYOUTE"), New Dictionary(Of String, Object) From {{"codditt", d}, {"dl_coddwim", n}})
        oCldQvda.AggiungiInsert(lista, "dwcrus", dsDwcrusShared.Tables("DWCRUS"), New Dictionary(Of String, Object) From {{"codditt", d}, {"dd_coddwim", n}})
        oCldQvda.EseguiTransazione(lista)

        'la copia in memoria prende il numero con cui e' stata scritta
        AssegnaNumero(dsDwfiltShared.Tables("DWFILT"), "fi_coddwim", n)
        AssegnaNumero(dsDwcamcalShared.Tables("DWCAMCAL"), "cc_coddwim", n)
        AssegnaNumero(dsDwlayouteShared.Tables("DWLAYOUTE"), "dl_coddwim", n)
        AssegnaNumero(dsDwcrusShared.Tables("DWCRUS"), "dd_coddwim", n)
        With dsQvdaShared.Tables("DWQVDA").Rows(0)
            .Item("codditt") = d
            .Item("xx_coddwim") = n
            .Item("xx_statistica") = Strings.Left(stredStatistica.Trim, 40)
        End With
        Dim dsTmp As DataSet = Nothing
        GetTabdwim(CLN__STD.NTSCStr(n), dsTmp)
        LeggiStatistica(dsDwselvisShared.Tables("DWSELVIS"), "dwselvis", "sv_coddwim", n)
        bFileSalva = True
    End Sub

    Protected Overridable Sub AssegnaNumero(ByVal dt As DataTable, ByVal strColonna As String, ByVal n As Integer)
        For Each dr As DataRow In dt.Rows
            If dr.RowState <> DataRowState.Deleted Then
                dr("codditt") = strDittaCorrente
                dr(strColonna) = n
            End If
        Next
    End Sub

    ''' <summary>Deletes statistic lCoddwim with all its details and history.</summary>
    Public Overridable Sub DeleteDoc()
        If lCoddwim = 0 Then Return
        Dim lista As List(Of CLDDWQVDAComando) = ComandiCancellazione()
        lista.Add(New CLDDWQVDAComando("DELETE FROM dwimsto WHERE codditt = @p0 AND ds_coddwim = @p1", strDittaCorrente, lCoddwim))
        oCldQvda.EseguiTransazione(lista)
        bHasChanges = False
    End Sub

    ''' <summary>The description of the statistic is required.</summary>
    Public Overridable Function CheckStatistica(ByVal strDes As String) As Boolean
        Try
            If CLN__STD.NTSCStr(strDes).Trim = "" Then
                MsgErr(130900000000000004, "Attenzione!" & vbCrLf & "Descrizione statistica obbligatoria.")
                Return False
            End If
            Return True
        Catch ex As Exception
            GestErrore(ex)
            Return False
        End Try
    End Function

    ''' <summary>Before writing: the description is required (the number was checked by FRMDWAGGG).</summary>
    Public Overridable Function CheckStatisticaPreSalva(ByVal strDes As String) As Boolean
        Return CheckStatistica(strDes)
    End Function

    ''' <summary>Choice of FRMDWAGGG: update the statistic (type 0, its own number) or create a new one (type 1) with
    ''' number strNumord (1-9999, as FRMDWCRUS takes a statistic code), which must be free.</summary>
    Public Overridable Function CheckAggg(ByVal strNumord As String, ByVal bAggiorna As Boolean, ByVal bCrea As Boolean) As Boolean
        Try
            If bAggiorna Then
                nAggTipoAggiornamento = 0
                lAggNumord = lCoddwim
                Return True
            End If
            Dim n As Integer = CLN__STD.NTSCInt(strNumord)
            If n < 1 Or n > 9999 Then
                MsgErr(130900000000000005, "Attenzione!" & vbCrLf & "Indicare un codice statistica valido.")
                Return False
            End If
            If CLN__STD.NTSCInt(oCldQvda.Scalare("SELECT COUNT(*) FROM tabdwim WHERE codditt = @p0 AND tb_coddwim = @p1", strDittaCorrente, n)) > 0 Then
                MsgErr(130900000000000007, "Il codice statistica |" & n & "| e' gia' utilizzato.")
                Return False
            End If
            nAggTipoAggiornamento = 1
            lAggNumord = n
            Return True
        Catch ex As Exception
            GestErrore(ex)
            Return False
        End Try
    End Function

    ''' <summary>Numbers 1-999 are the standard statistics: they cannot be overwritten.</summary>
    Public Overridable Function CheckNumStatisticaStandardNTS(ByVal strNum As String) As Boolean
        Dim n As Integer = CLN__STD.NTSCInt(strNum)
        If n >= 1 And n <= 999 Then
            MsgErr(130900000000000008, "La statistica |" & n & "| e' una statistica standard: non puo' essere modificata." & vbCrLf &
                   "Salvarla come nuova statistica con un numero da 1000 in su.")
            Return False
        End If
        Return True
    End Function

    ''' <summary>Proposes the next free number of a user statistic (from 1000); ds receives the company's statistics.</summary>
    Public Overridable Sub GetMaxTabdwim(ByRef ds As DataSet, ByRef nMax As Integer)
        Try
            ds = New DataSet
            ds.Tables.Add(oCldQvda.LeggiTabella("TABDWIM", "SELECT * FROM tabdwim WHERE codditt = @p0 ORDER BY tb_coddwim", strDittaCorrente))
            nMax = 1000
            For Each dr As DataRow In ds.Tables("TABDWIM").Rows
                If CLN__STD.NTSCInt(dr("tb_coddwim")) >= nMax Then nMax = CLN__STD.NTSCInt(dr("tb_coddwim")) + 1
            Next
        Catch ex As Exception
            GestErrore(ex)
        End Try
    End Sub

    ''' <summary>Loads the scenarios (TABSCEN) into dsTabScen, once.</summary>
    Public Overridable Function CheckTabscen() As Boolean
        Try
            If dsTabScen.Tables("TABSCEN").Rows.Count > 0 Then Return True
            oCldQvda.Leggi(dsTabScen.Tables("TABSCEN"), "SELECT * FROM tabscen ORDER BY tb_codscen")
            Return True
        Catch ex As Exception
            GestErrore(ex)
            Return False
        End Try
    End Function

    ''' <summary>The TABSCEN row of a scenario, or Nothing.</summary>
    Public Overridable Function RigaTabscen(ByVal nScenario As Integer) As DataRow
        If Not CheckTabscen() Then Return Nothing
        Dim righe() As DataRow = dsTabScen.Tables("TABSCEN").Select("tb_codscen = " & nScenario)
        If righe.Length = 0 Then Return Nothing
        Return righe(0)
    End Function

    ''' <summary>The scenario chosen in a combo (its code, or "code ...") can be used: it is not an inactive one.</summary>
    Public Overridable Function CheckScenarioAttivo(ByVal oScenario As Object) As Boolean
        Try
            If TypeOf oScenario Is DataRowView Then oScenario = CType(oScenario, DataRowView)(0)
            Dim strScen As String = CLN__STD.NTSCStr(oScenario).Trim
            If strScen = "" Then Return True
            Dim dr As DataRow = RigaTabscen(CLN__STD.NTSCInt(strScen.Split(" "c)(0)))
            If dr IsNot Nothing AndAlso CLN__STD.NTSCStr(dr("tb_attivo")) <> "S" Then
                MsgErr(130900000000000010, "Lo scenario |" & CLN__STD.NTSCStr(dr("tb_codscen")) & " - " & CLN__STD.NTSCStr(dr("tb_desscen")) & "| non e' attivo.")
                Return False
            End If
            Return True
        Catch ex As Exception
            GestErrore(ex)
            Return False
        End Try
    End Function

    Public Overridable Function GetDescrTabscen(ByVal nScenario As Integer) As String
        Try
            Dim dr As DataRow = RigaTabscen(nScenario)
            If dr Is Nothing Then Return ""
            Return CLN__STD.NTSCStr(dr("tb_desscen"))
        Catch ex As Exception
            GestErrore(ex)
            Return ""
        End Try
    End Function

    ''' <summary>History and dashboards need the Data Warehouse Enterprise module.</summary>
    Public Overridable Function CheckDWE() As Boolean
        If bModSupDWE Then Return True
        MsgErr(130900000000000011, "Funzione disponibile solo con il modulo Data Warehouse Enterprise.")
        Return False
    End Function

    ''' <summary>Statistic strCoddwim (TABDWIM) of the company into dsTabdwimShared.</summary>
    Public Overridable Sub GetTabdwim(ByVal strCoddwim As String, ByRef ds As DataSet)
        Try
            LeggiStatistica(dsTabdwimShared.Tables("TABDWIM"), "tabdwim", "tb_coddwim", CLN__STD.NTSCInt(strCoddwim))
            ds = dsTabdwimShared
        Catch ex As Exception
            GestErrore(ex)
        End Try
    End Sub

    ''' <summary>The statistics of a scenario as a (cod, val) list for a combo, ordered by number or description.</summary>
    Public Overridable Function GetTabdwim(ByVal nScenario As Integer, ByRef dt As DataTable, ByVal strOrderBy As String) As Boolean
        Try
            If dt Is Nothing Then dt = New DataTable("TABDWIM")
            If Not dt.Columns.Contains("cod") Then dt.Columns.Add("cod", GetType(String))
            If Not dt.Columns.Contains("val") Then dt.Columns.Add("val", GetType(String))
            dt.Clear()
            Dim strOrdine As String = IIf(strOrderBy = "tb_desdwim", "tb_desdwim, tb_coddwim", "tb_coddwim").ToString
            Dim dtTmp As DataTable = oCldQvda.LeggiTabella("TABDWIM", "SELECT tb_coddwim, tb_desdwim FROM tabdwim WHERE codditt = @p0 AND tb_dwscenario = @p1 ORDER BY " & strOrdine,
                                                           strDittaCorrente, nScenario)
            For Each dr As DataRow In dtTmp.Rows
                dt.Rows.Add(CLN__STD.NTSCStr(dr("tb_coddwim")), CLN__STD.NTSCStr(dr("tb_coddwim")) & " - " & CLN__STD.NTSCStr(dr("tb_desdwim")))
            Next
            dt.AcceptChanges()
            Return True
        Catch ex As Exception
            GestErrore(ex)
            Return False
        End Try
    End Function

    ''' <summary>Header and options (TABDWIM) of statistic lCoddwim.</summary>
    Public Overridable Sub GetTabdwimScenario(ByRef ds As DataSet)
        GetTabdwim(CLN__STD.NTSCStr(lCoddwim), ds)
    End Sub
#End Region

End Class
