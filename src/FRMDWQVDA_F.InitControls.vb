' Prepares the form's controls before use: toolbar icons and tooltips, small code/label tables for
' combo columns, and column parameters for each grid. The grids covered are data, periods,
' products, customers/suppliers, documents, filters, grid and calculated columns. It then
' configures the pivot and chart controls, sets which grids allow insert, update or delete and
' which are enabled, and finally runs the "InitControls" script hook. All of this sits between two
' InitControlsBeginEndInit calls, and errors are logged through GestError rather than propagated,
' so the closing call always runs.
Imports System
Imports System.Data
Imports SytaVan.CLN__STD
Imports SytaVan.CLS__STD
Imports SytaVan.CLS__STD.CLN__APP
Imports DevExpress.XtraEditors.Repository
Imports DevExpress.XtraPrinting.Scripts
Imports RowColors
Imports DevExpress.XtraCharts
Imports System.Drawing.Imaging
Imports DevExpress.Xpo.DB
Imports DevExpress.Data.Filtering
Imports DevExpress.Data.Filtering.Helpers
Imports DevExpress.Xpo
Imports SytaVan.FRMDWQVDA_F

Partial Public Class FRMDWQVDA_F
  Inherits SytaVan.FRM__CHIL

  ''' <summary>
  ''' Overridable so a derived form can replace or extend the setup; the required order is
  ''' begin-init, build lookup tables, configure grids, pivot and chart, set permissions, run the
  ''' script, end-init.
  ''' </summary>
  Overridable Sub InitControls()
    ' Paired with the True call at the end of the method; because the outer Try/Catch swallows
    ' every exception after logging it, the closing call is reached even when a configuration step
    ' fails.
    InitControlsBeginEndInit(Me, False)

    ' Eight local tables with columns "cod" and "val"; the four Codice/Descrizione tables hold
    ' identical rows but are separate instances, so each combo column below receives its own table
    ' object.
    Dim vComboCod As DataTable = New DataTable
    Dim vComboCodP As DataTable = New DataTable
    Dim vComboCodC As DataTable = New DataTable
    Dim vComboCodD As DataTable = New DataTable
    Dim vComboCodOp As DataTable = New DataTable
    Dim vComboCodAct As DataTable = New DataTable
    Dim vComboCodO As DataTable = New DataTable
    Dim vComboCodCmp As DataTable = New DataTable

    Try
      ' Icon assignments have their own Try: if any one throws, the remaining glyphs are skipped
      ' silently and setup continues with the tooltips and grids.
      Try
        tlbNuovo.GlyphPath = oApp.ChildImageDir & "\new.gif"
        tlbApri.GlyphPath = oApp.ChildImageDir & "\open.gif"
        tlbCaricaDaStorico.GlyphPath = oApp.ChildImageDir & "\open2.gif"
        tlbSalva.GlyphPath = oApp.ChildImageDir & "\save.gif"
        tlbCancella.GlyphPath = oApp.ChildImageDir & "\delete.gif"
        tlbRipristina.GlyphPath = oApp.ChildImageDir & "\restore.gif"
        tlbZoom.GlyphPath = oApp.ChildImageDir & "\zoom.gif"
        tlbNuovoFiltro.GlyphPath = oApp.ChildImageDir & "\add_filter.gif"
        tlbApriFiltro.GlyphPath = oApp.ChildImageDir & "\open_filter.gif"
        tlbEliminaFiltro.GlyphPath = oApp.ChildImageDir & "\del_filter.gif"
        tlbFiltroSelezionato.GlyphPath = oApp.ChildImageDir & "\del_filter_Nb.gif"
        tlbGrafico.GlyphPath = oApp.ChildImageDir & "\graph.gif"
        tlbNuovaCol.GlyphPath = oApp.ChildImageDir & "\recnew.gif"
        tlbApriCol.GlyphPath = oApp.ChildImageDir & "\ordini.gif"
        tlbEliminaCol.GlyphPath = oApp.ChildImageDir & "\recdelete.gif"
        tlbStrumenti.GlyphPath = oApp.ChildImageDir & "\options.gif"
        tlbStampaVideo.GlyphPath = oApp.ChildImageDir & "\prnscreen.gif"
        tlbStampa.GlyphPath = oApp.ChildImageDir & "\print.gif"
        tlbStampaExcel.GlyphPath = oApp.ChildImageDir & "\excel.gif"
        tlbStampaWord.GlyphPath = oApp.ChildImageDir & "\word.gif"
        tlbGuida.GlyphPath = oApp.ChildImageDir & "\help.gif"
        tlbEsci.GlyphPath = oApp.ChildImageDir & "\exit.gif"
      Catch ex As Exception

      End Try

      ' Runs after the glyph block whether or not that block failed.
      tlbMain.NTSSetToolTip()

#Region "Combo Value"
      ' "cod" holds the short stored code and "val" the Italian label; both column names are
      ' passed to NTSSetParamCMB later, "val" first and "cod" second.
      vComboCod.Columns.Add("cod", GetType(String))
      vComboCod.Columns.Add("val", GetType(String))
      vComboCod.Rows.Add("C", "Codice")
      vComboCod.Rows.Add("D", "Descrizione")
      vComboCod.Rows.Add("E", "Codice+Descrizione")
      vComboCod.Rows.Add("F", "Descrizione+Codice")
      ' AcceptChanges sets every added row to the Unchanged state, so each lookup table starts
      ' with no pending changes.
      vComboCod.AcceptChanges()

      vComboCodP.Columns.Add("cod", GetType(String))
      vComboCodP.Columns.Add("val", GetType(String))
      vComboCodP.Rows.Add("C", "Codice")
      vComboCodP.Rows.Add("D", "Descrizione")
      vComboCodP.Rows.Add("E", "Codice+Descrizione")
      vComboCodP.Rows.Add("F", "Descrizione+Codice")
      vComboCodP.AcceptChanges()

      vComboCodC.Columns.Add("cod", GetType(String))
      vComboCodC.Columns.Add("val", GetType(String))
      vComboCodC.Rows.Add("C", "Codice")
      vComboCodC.Rows.Add("D", "Descrizione")
      vComboCodC.Rows.Add("E", "Codice+Descrizione")
      vComboCodC.Rows.Add("F", "Descrizione+Codice")
      vComboCodC.AcceptChanges()

      vComboCodD.Columns.Add("cod", GetType(String))
      vComboCodD.Columns.Add("val", GetType(String))
      vComboCodD.Rows.Add("C", "Codice")
      vComboCodD.Rows.Add("D", "Descrizione")
      vComboCodD.Rows.Add("E", "Codice+Descrizione")
      vComboCodD.Rows.Add("F", "Descrizione+Codice")
      vComboCodD.AcceptChanges()

      vComboCodOp.Columns.Add("cod", GetType(String))
      vComboCodOp.Columns.Add("val", GetType(String))
      ' Operator codes keep a leading and trailing space, e.g. " >= " rather than ">=", so any
      ' code that compares or concatenates a stored fi_tipocond value must keep those spaces.
      vComboCodOp.Rows.Add(" = ", "Uguale")
      vComboCodOp.Rows.Add(" <> ", "Diverso")
      vComboCodOp.Rows.Add(" > ", "Maggiore")
      vComboCodOp.Rows.Add(" < ", "Minore")
      vComboCodOp.Rows.Add(" >= ", "Maggiore o uguale")
      vComboCodOp.Rows.Add(" <= ", "Minore o uguale")
      vComboCodOp.Rows.Add(" Like ", "Like")
      vComboCodOp.Rows.Add(" Compreso ", "Compreso")
      vComboCodOp.AcceptChanges()

      vComboCodAct.Columns.Add("cod", GetType(String))
      vComboCodAct.Columns.Add("val", GetType(String))
      ' Each symbol is both code and label; multiplication is the letter "x", not "*".
      vComboCodAct.Rows.Add("+", "+")
      vComboCodAct.Rows.Add("-", "-")
      vComboCodAct.Rows.Add("x", "x")
      vComboCodAct.Rows.Add("/", "/")
      vComboCodAct.AcceptChanges()

      vComboCodO.Columns.Add("cod", GetType(String))
      vComboCodO.Columns.Add("val", GetType(String))
      ' These codes are only meaningful inside their own combo: "C" here is "Perc. di colonna",
      ' while in the Codice/Descrizione tables "C" is "Codice".
      vComboCodO.Rows.Add("N", "Valore")
      vComboCodO.Rows.Add("S", "Percentuale")
      vComboCodO.Rows.Add("T", "Trend %")
      vComboCodO.Rows.Add("V", "Trend valore")
      vComboCodO.Rows.Add("R", "Perc. di riga")
      vComboCodO.Rows.Add("C", "Perc. di colonna")
      vComboCodO.AcceptChanges()

      vComboCodCmp.Columns.Add("cod", GetType(String))
      vComboCodCmp.Columns.Add("val", GetType(String))
      ' Field-type codes for cc_tipo; the cc_ndec column set up below is labelled as applying when
      ' this type is "N" (Numero).
      vComboCodCmp.Rows.Add("S", "Stringa")
      vComboCodCmp.Rows.Add("N", "Numero")
      vComboCodCmp.Rows.Add("D", "Data")
      vComboCodCmp.Rows.Add("Q", "Quantità")
      vComboCodCmp.Rows.Add("P", "Prezzo")
      vComboCodCmp.Rows.Add("I", "Importo")
      vComboCodCmp.Rows.Add("V", "Prezzo in valuta")
      vComboCodCmp.Rows.Add("L", "Importo in valuta")
      vComboCodCmp.AcceptChanges()
#End Region

      'DATI
      grvDati.NTSSetParam(oMenu, oApp.Tr(Me, 129137525230506702, "Dati"))
      ' Checkbox columns in this method all receive the pair "S"/"N" as their two values.
      xx_datselez.NTSSetParamCHK(oMenu, oApp.Tr(Me, 129138140317986381, "Seleziona"), "S", "N")
      Me.dat_desdimd.NTSSetParamSTR(oMenu, oApp.Tr(Me, 129138138667652757, "Descrizione Fact"), 0, True)
      Me.dat_fieldname.NTSSetParamSTR(oMenu, oApp.Tr(Me, 129138138667809009, "DataField"), 0, True)
      Me.xx_datnascondi.NTSSetParamCHK(oMenu, oApp.Tr(Me, 129204553518380206, "Nascondi"), "S", "N")

      'PERIODI
      grvPer.NTSSetParam(oMenu, oApp.Tr(Me, 129137525224725637, "Periodo"))
      ' Numeric columns get a default of "0", a width and a range; for the progressive codes the
      ' width 4 matches the maximum 9999, since 0 to 9999 needs at most four digits.
      Me.per_coddimd.NTSSetParamNUM(oMenu, oApp.Tr(Me, 129138102685645444, "Progressivo"), "0", 4, 0, 9999)
      Me.xx_perselez.NTSSetParamCHK(oMenu, oApp.Tr(Me, 129138102685801685, "Selezione"), "S", "N")
      Me.per_desdimd.NTSSetParamSTR(oMenu, oApp.Tr(Me, 129138102685957926, "Descrizione"), 0, True)
      Me.xx_pervalcombo.NTSSetParamCMB(oMenu, oApp.Tr(Me, 129138102686114167, "Codice/Descr"), vComboCod, "val", "cod")
      Me.per_flcombo.NTSSetParamSTR(oMenu, oApp.Tr(Me, 129138102686270408, "combo S combo N"), 0, True)
      Me.xx_perorder.NTSSetParamSTR(oMenu, oApp.Tr(Me, 129138102686426649, "Ordine"), 0, True)
      Me.per_tipo.NTSSetParamSTR(oMenu, oApp.Tr(Me, 129138102686582890, "Tipo"), 0, True)
      Me.xx_pernascondi.NTSSetParamCHK(oMenu, oApp.Tr(Me, 129204553517286771, "Nascondi"), "S", "N")

      'PRODOTTI
      grvPro.NTSSetParam(oMenu, oApp.Tr(Me, 129137525180195812, "Prodotto"))
      ' Same column layout as the period grid, bound to the product table vComboCodP.
      Me.pro_coddimd.NTSSetParamNUM(oMenu, oApp.Tr(Me, 129138102680958214, "Progressivo"), "0", 4, 0, 9999)
      Me.xx_proselez.NTSSetParamCHK(oMenu, oApp.Tr(Me, 129138102681114455, "Selezione"), "S", "N")
      Me.pro_desdimd.NTSSetParamSTR(oMenu, oApp.Tr(Me, 129138102681270696, "Descrizione"), 0, True)
      Me.xx_provalcombo.NTSSetParamCMB(oMenu, oApp.Tr(Me, 129138102681426937, "Codice/Descr"), vComboCodP, "val", "cod")
      Me.pro_flcombo.NTSSetParamSTR(oMenu, oApp.Tr(Me, 129138102681583178, "combo S combo N"), 0, True)
      Me.xx_proorder.NTSSetParamSTR(oMenu, oApp.Tr(Me, 129138102681739419, "Ordine"), 0, True)
      Me.pro_tipo.NTSSetParamSTR(oMenu, oApp.Tr(Me, 129138102681895660, "Tipo"), 0, True)
      Me.xx_pronascondi.NTSSetParamCHK(oMenu, oApp.Tr(Me, 129204553512132006, "Nascondi"), "S", "N")

      'CLIENTI
      grvCliFor.NTSSetParam(oMenu, oApp.Tr(Me, 129137525210819832, "Clienti/Fornitori"))
      ' Same layout again for customers/suppliers, using vComboCodC.
      Me.cli_coddimd.NTSSetParamNUM(oMenu, oApp.Tr(Me, 129138102682520624, "Progressivo"), "0", 4, 0, 9999)
      Me.xx_cliselez.NTSSetParamCHK(oMenu, oApp.Tr(Me, 129138102682676865, "Selezione"), "S", "N")
      Me.cli_desdimd.NTSSetParamSTR(oMenu, oApp.Tr(Me, 129138102682833106, "Descrizione"), 0, True)
      Me.xx_clivalcombo.NTSSetParamCMB(oMenu, oApp.Tr(Me, 129138102682989347, "Codice/Descr"), vComboCodC, "val", "cod")
      Me.cli_flcombo.NTSSetParamSTR(oMenu, oApp.Tr(Me, 129138102683145588, "combo S combo N"), 0, True)
      Me.xx_cliorder.NTSSetParamSTR(oMenu, oApp.Tr(Me, 129138102683301829, "Ordine"), 0, True)
      Me.cli_tipo.NTSSetParamSTR(oMenu, oApp.Tr(Me, 129138102683458070, "Tipo"), 0, True)
      Me.xx_clinascondi.NTSSetParamCHK(oMenu, oApp.Tr(Me, 129204553513850261, "Nascondi"), "S", "N")

      'DOCUMENTI
      grvDocu.NTSSetParam(oMenu, oApp.Tr(Me, 129137525218163347, "Documento"))
      ' Same layout again for documents, using vComboCodD.
      Me.doc_coddimd.NTSSetParamNUM(oMenu, oApp.Tr(Me, 129138102684083034, "Progressivo"), "0", 4, 0, 9999)
      Me.xx_docselez.NTSSetParamCHK(oMenu, oApp.Tr(Me, 129138102684239275, "Selezione"), "S", "N")
      Me.doc_desdimd.NTSSetParamSTR(oMenu, oApp.Tr(Me, 129138102684395516, "Descrizione"), 0, True)
      Me.xx_docvalcombo.NTSSetParamCMB(oMenu, oApp.Tr(Me, 129138102684551757, "Codice/Descr"), vComboCodD, "val", "cod")
      Me.doc_flcombo.NTSSetParamSTR(oMenu, oApp.Tr(Me, 129138102684707998, "combo S combo N"), 0, True)
      Me.xx_docorder.NTSSetParamSTR(oMenu, oApp.Tr(Me, 129138102684864239, "Ordine"), 0, True)
      Me.doc_tipo.NTSSetParamSTR(oMenu, oApp.Tr(Me, 129138102685020480, "Tipo"), 0, True)
      Me.xx_docnascondi.NTSSetParamCHK(oMenu, oApp.Tr(Me, 129204553515568516, "Nascondi"), "S", "N")

      'FILTRI
      grvFiltri.NTSSetParam(oMenu, oApp.Tr(Me, 129137525238943932, "Filtri"))
      ' Filter and calculated-column progressives allow 9 digits, up to 999999999, which still
      ' fits in a 32-bit Integer (maximum 2147483647).
      Me.fi_progr.NTSSetParamNUM(oMenu, oApp.Tr(Me, 129138249324895203, "Progressivo"), "0", 9, 0, 999999999)
      Me.fi_coddimd.NTSSetParamNUM(oMenu, oApp.Tr(Me, 129138249325051421, "Coddimd"), "0", 4, 0, 9999)
      Me.fi_alias.NTSSetParamSTR(oMenu, oApp.Tr(Me, 129138249325207639, "Campo"), 0, True)
      Me.fi_not.NTSSetParamCHK(oMenu, oApp.Tr(Me, 129138249325363857, "Not"), "S", "N")
      Me.fi_null.NTSSetParamCHK(oMenu, oApp.Tr(Me, 129138249325520075, "Includi Nulli"), "S", "N")
      ' The operator combo uses vComboCodOp, so the stored value is one of the space-padded codes
      ' above.
      Me.fi_tipocond.NTSSetParamCMB(oMenu, oApp.Tr(Me, 129138249325676293, "Operazione"), vComboCodOp, "val", "cod")
      Me.xx_valore.NTSSetParamSTR(oMenu, oApp.Tr(Me, 129138249325832511, "Valore"), 0, True)
      Me.fi_val1.NTSSetParamSTR(oMenu, oApp.Tr(Me, 129882966937998265, "Valore 1"), 0, True)
      Me.fi_val2.NTSSetParamSTR(oMenu, oApp.Tr(Me, 129882966951430303, "Valore 2"), 0, True)
      Me.fi_descrval1.NTSSetParamSTR(oMenu, oApp.Tr(Me, 129138249325988729, "Descrizione Valore"), 0, True)

      'GRIGLIA
      grvGriglia.NTSSetParam(oMenu, oApp.Tr(Me, 129137525247381162, "Griglia"))

      'COLONNE CALCOLATE
      grvCalc.NTSSetParam(oMenu, oApp.Tr(Me, 129137525253162227, "Colonne Calcolate"))
      cc_progr.NTSSetParamNUM(oMenu, oApp.Tr(Me, 129191688142551710, "progressivo"), "0", 9, 0, 999999999)
      ' Unlike most string columns here, which pass 0, the field-name columns pass 50 and the
      ' formula column passes 255.
      cc_alias1.NTSSetParamSTR(oMenu, oApp.Tr(Me, 129191688142709837, "Campo 1"), 50, True)
      cc_alias2.NTSSetParamSTR(oMenu, oApp.Tr(Me, 129191688142867964, "Campo 2"), 50, True)
      cc_tipoop.NTSSetParamCMB(oMenu, oApp.Tr(Me, 129191688143026091, "Operazione"), vComboCodAct, "val", "cod")
      cc_perc.NTSSetParamSTR(oMenu, oApp.Tr(Me, 129191688143184218, "Percentuale"), 1, False)
      cc_suisubt.NTSSetParamCHK(oMenu, oApp.Tr(Me, 129191688143342345, "Calc. Subtotali"), "S", "N")
      ' The calculation type uses vComboCodO (Valore, Percentuale, trend and row/column
      ' percentages), while cc_tipoop uses the arithmetic symbols.
      xx_tipocalcolo.NTSSetParamCMB(oMenu, oApp.Tr(Me, 129191690623564340, "Tipo Calcolo"), vComboCodO, "val", "cod")
      cc_alias.NTSSetParamSTR(oMenu, oApp.Tr(Me, 129191688143658599, "Nome Campo Risultato"), 50, True)
      cc_formula.NTSSetParamSTR(oMenu, oApp.Tr(Me, 129191688143816726, "Formula"), 255, True)

      cc_tipo.NTSSetParamCMB(oMenu, oApp.Tr(Me, 130420492622191994, "Tipo campo"), vComboCodCmp, "val", "cod")
      ' Width 1 and range 0 to 6 allow a single digit for the number of decimals.
      cc_ndec.NTSSetParamNUM(oMenu, oApp.Tr(Me, 130421305184857795, "Decimali (Tipo campo=Numero)"), "0", 1, 0, 6)

      'COMUNI
      edStatistica.NTSSetParam(oMenu, oApp.Tr(Me, 129137525260974477, "Descrizione statistica"), 40, True)

      'IMPOSTAZIONI DEL PIVOT
      cePivt.NTSSetParam(oMenu, "Pivoting", "BNDWQVDA", Nothing)
      ' Clears the pivot's data set right after configuring it, so the pivot starts with no data
      ' until other code assigns dsPivt.
      cePivt.dsPivt = Nothing
      ' Back colours are applied only after NTSSetParam has configured each control.
      PivotSetBackColor()

      'IMPOSTAZIONI DEL CHARTCONTROL
      ceChar.NTSSetParam(oMenu, "ceChar", "BNDWQVDA", Nothing)
      ChartSetBackColor()

      ' The dimension grids (data, periods, customers, products, documents) block insert and
      ' delete; their update flag is not touched here, so it keeps whatever value the grid already
      ' has.
      Me.grvDati.NTSAllowInsert = False
      Me.grvDati.NTSAllowDelete = False

      Me.grvPer.NTSAllowInsert = False
      Me.grvPer.NTSAllowDelete = False

      Me.grvCliFor.NTSAllowInsert = False
      Me.grvCliFor.NTSAllowDelete = False

      Me.grvPro.NTSAllowInsert = False
      Me.grvPro.NTSAllowDelete = False

      Me.grvDocu.NTSAllowInsert = False
      Me.grvDocu.NTSAllowDelete = False

      ' The filter grid is the one grid that explicitly allows update at this point; its delete
      ' flag is left unchanged.
      Me.grvFiltri.NTSAllowInsert = False
      Me.grvFiltri.NTSAllowUpdate = True

      ' The result grid is made fully read-only.
      Me.grvGriglia.NTSAllowInsert = False
      Me.grvGriglia.NTSAllowUpdate = False
      Me.grvGriglia.NTSAllowDelete = False

      ' Calculated columns allow neither insert nor update here; delete is left as is.
      Me.grvCalc.NTSAllowInsert = False
      Me.grvCalc.NTSAllowUpdate = False

      ' Only the filter grid starts enabled; the result grid and calculated-column grid start
      ' disabled.
      grvFiltri.Enabled = True
      grvGriglia.Enabled = False
      grvCalc.Enabled = False

      ' Called on the pivot after its parameters and colours are set: first
      ' NTSCaseSensitive(False), then NTSUnboundExpression.
      Me.cePivt.NTSCaseSensitive(False)
      Me.cePivt.NTSUnboundExpression()

      ' The script hook runs last inside the Try, so it sees every control already configured; an
      ' exception it raises is caught and logged like any other step.
      NTSScriptExec("InitControls", Me, Nothing)
    Catch ex As Exception
      ' Any exception from the steps after the glyph block ends up here and is passed to GestError
      ' with the form and oApp's error settings; the remaining steps are skipped, but end-init
      ' below still runs.
      Dim strErr As String = CLN__STD.GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
    End Try

    ' Closes the init bracket opened at the start; it sits outside the Try so it runs on both the
    ' success path and the logged-error path.
    InitControlsBeginEndInit(Me, True)
  End Sub

End Class
