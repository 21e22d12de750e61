' Configures the FRMDWQVDA form's controls in one pass: toolbar glyphs and tooltips, small
' in-memory code/label tables for the combo columns, and the column parameters of the grids
' labelled Dati, Periodo, Prodotto, Clienti/Fornitori, Documento, Filtri, Griglia and Colonne
' Calcolate. It then sets up the pivot control, the four ceCrus controls and the chart, and
' finally decides which grids accept inserts, updates or deletes and which are enabled. All of
' this runs between InitControlsBeginEndInit(Me, False) and InitControlsBeginEndInit(Me, True).
' Exceptions from the main body go to GestError, while glyph errors are swallowed locally. Script
' customisation runs last, through NTSScriptExec.
Imports SytaVan.CLN__STD
Imports SytaVan.CLE__CLDP
Partial Public Class FRMDWQVDA
    Inherits SytaVan.FRM__CHIL

    ''' <summary>
    ''' Overridable, so a derived form can replace the whole sequence; an override that skips the
    ''' paired InitControlsBeginEndInit calls would leave the form between the False and True
    ''' states.
    ''' </summary>
    Public Overridable Sub InitControls()
        ' Opening half of a pair with the call at the end of the method, passed False here and
        ' True there; everything in between configures controls.
        InitControlsBeginEndInit(Me, False)

        ' The eight tables are local and are filled with fixed rows below. Each has a string
        ' column cod and a string column val, and every NTSSetParamCMB call below names val first
        ' and cod second.
        Dim dtValcomboDimensioni As New DataTable
        Dim dtCliFor As New DataTable
        Dim dtDocu As New DataTable
        Dim dtPro As New DataTable
        Dim dtOperazioniColcalc As New DataTable
        Dim dtTipitpcl As New DataTable
        Dim dtTipcalc As New DataTable
        Dim dtTipcamp As New DataTable

        ' The outer Try covers all configuration, so an exception anywhere from the tooltip load
        ' to the script call skips the remaining steps and goes to GestError.
        Try
            ' Glyph assignment has its own Try with an empty Catch. An exception while setting any
            ' GlyphPath is dropped, and initialization continues with the tooltips and grids, but
            ' the buttons after the failing one keep whatever glyph they had.
            Try
                ' Each path is ChildImageDir plus a backslash plus a file name, e.g. a directory
                ' "<dir>" gives "<dir>\new.gif"; ChildImageDir therefore must not already end with
                ' a backslash, or the path gets a doubled separator.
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

            '------------------------------------ load tooltip -----------------------------------
            tlbMain.NTSSetToolTip()

            ' The four dimension tables (this one, dtPro, dtCliFor and dtDocu) hold the same four
            ' codes C, D, E and F. They are separate DataTable instances, so each combo below gets
            ' its own rows rather than a shared table.
            dtValcomboDimensioni.Columns.Add("cod", GetType(String))
            dtValcomboDimensioni.Columns.Add("val", GetType(String))
            dtValcomboDimensioni.Rows.Add(New Object() {"C", "Codice"})
            dtValcomboDimensioni.Rows.Add(New Object() {"D", "Descrizione"})
            dtValcomboDimensioni.Rows.Add(New Object() {"E", "Codice+Descrizione"})
            dtValcomboDimensioni.Rows.Add(New Object() {"F", "Descrizione+Codice"})
            ' AcceptChanges moves the added rows from Added to Unchanged, so the tables start with
            ' no pending changes.
            dtValcomboDimensioni.AcceptChanges()

            dtPro.Columns.Add("cod", GetType(String))
            dtPro.Columns.Add("val", GetType(String))
            dtPro.Rows.Add(New Object() {"C", "Codice"})
            dtPro.Rows.Add(New Object() {"D", "Descrizione"})
            dtPro.Rows.Add(New Object() {"E", "Codice+Descrizione"})
            dtPro.Rows.Add(New Object() {"F", "Descrizione+Codice"})
            dtPro.AcceptChanges()

            dtCliFor.Columns.Add("cod", GetType(String))
            dtCliFor.Columns.Add("val", GetType(String))
            dtCliFor.Rows.Add(New Object() {"C", "Codice"})
            dtCliFor.Rows.Add(New Object() {"D", "Descrizione"})
            dtCliFor.Rows.Add(New Object() {"E", "Codice+Descrizione"})
            dtCliFor.Rows.Add(New Object() {"F", "Descrizione+Codice"})
            dtCliFor.AcceptChanges()

            dtDocu.Columns.Add("cod", GetType(String))
            dtDocu.Columns.Add("val", GetType(String))
            dtDocu.Rows.Add(New Object() {"C", "Codice"})
            dtDocu.Rows.Add(New Object() {"D", "Descrizione"})
            dtDocu.Rows.Add(New Object() {"E", "Codice+Descrizione"})
            dtDocu.Rows.Add(New Object() {"F", "Descrizione+Codice"})
            dtDocu.AcceptChanges()

            ' Each operator code carries a leading and a trailing space, for example " = " and "
            ' Like ". Any code that compares a selected value against these rows must include the
            ' spaces, or the match fails.
            dtOperazioniColcalc.Columns.Add("cod", GetType(String))
            dtOperazioniColcalc.Columns.Add("val", GetType(String))
            dtOperazioniColcalc.Rows.Add(New Object() {" = ", "Uguale"})
            dtOperazioniColcalc.Rows.Add(New Object() {" <> ", "Diverso"})
            dtOperazioniColcalc.Rows.Add(New Object() {" > ", "Maggiore"})
            dtOperazioniColcalc.Rows.Add(New Object() {" < ", "Minore"})
            dtOperazioniColcalc.Rows.Add(New Object() {" >= ", "Maggiore o uguale"})
            dtOperazioniColcalc.Rows.Add(New Object() {" <= ", "Minore o uguale"})
            dtOperazioniColcalc.Rows.Add(New Object() {" Like ", "Like"})
            ' Compreso is the only operator in the list that takes two bounds, which lines up with
            ' the separate fi_val1 and fi_val2 columns set up for the filter grid.
            dtOperazioniColcalc.Rows.Add(New Object() {" Compreso ", "Compreso"})
            dtOperazioniColcalc.AcceptChanges()

            dtTipitpcl.Columns.Add("cod", GetType(String))
            dtTipitpcl.Columns.Add("val", GetType(String))
            ' Code and label are identical for all four arithmetic entries, and multiplication is
            ' stored as the letter x rather than an asterisk, so consumers of cc_tipoop must
            ' expect "x".
            dtTipitpcl.Rows.Add(New Object() {"+", "+"})
            dtTipitpcl.Rows.Add(New Object() {"-", "-"})
            dtTipitpcl.Rows.Add(New Object() {"x", "x"})
            dtTipitpcl.Rows.Add(New Object() {"/", "/"})
            dtTipitpcl.AcceptChanges()

            ' Calculation types are single letters. C means "Perc. di colonna" here, whereas in
            ' the dimension tables C means Codice, so a code is only meaningful together with the
            ' table it came from.
            dtTipcalc.Columns.Add("cod", GetType(String))
            dtTipcalc.Columns.Add("val", GetType(String))
            dtTipcalc.Rows.Add(New Object() {"N", "Valore"})
            dtTipcalc.Rows.Add(New Object() {"S", "Percentuale"})
            dtTipcalc.Rows.Add(New Object() {"T", "Trend %"})
            dtTipcalc.Rows.Add(New Object() {"V", "Trend valore"})
            dtTipcalc.Rows.Add(New Object() {"R", "Perc. di riga"})
            dtTipcalc.Rows.Add(New Object() {"C", "Perc. di colonna"})
            dtTipcalc.AcceptChanges()

            ' Field-type codes for cc_tipo; cc_ndec below takes decimals only where this table's N
            ' (Numero) applies, according to its label.
            dtTipcamp.Columns.Add("cod", GetType(String))
            dtTipcamp.Columns.Add("val", GetType(String))
            dtTipcamp.Rows.Add(New Object() {"S", "Stringa"})
            dtTipcamp.Rows.Add(New Object() {"N", "Numero"})
            dtTipcamp.Rows.Add(New Object() {"D", "Data"})
            dtTipcamp.Rows.Add(New Object() {"Q", "Quantità"})
            dtTipcamp.Rows.Add(New Object() {"P", "Prezzo"})
            dtTipcamp.Rows.Add(New Object() {"I", "Importo"})
            dtTipcamp.Rows.Add(New Object() {"V", "Prezzo in valuta"})
            dtTipcamp.Rows.Add(New Object() {"L", "Importo in valuta"})
            dtTipcamp.AcceptChanges()


            'GRIDVIEW DATI-------------------------------------------------------------------------------------------------
            grvDati.NTSSetParam(oMenu, oApp.Tr(Me, 129137525230506702, "Dati"))
            'SELEZIONA -----------------------------------------------------
            xx_datselez.NTSSetParamCHK(oMenu, oApp.Tr(Me, 129138140317986381, "Seleziona"), "S", "N")
            'DESCRIZIONE COLONNA 
            dat_desdimd.NTSSetParamSTR(oMenu, oApp.Tr(Me, 129138138667652757, "Descrizione Fact"), , True)
            'FIELDNAME 
            dat_fieldname.NTSSetParamSTR(oMenu, oApp.Tr(Me, 129138138667809009, "DataField"), , True)
            'RIMUOVI ------------------------------------------------------
            xx_datnascondi.NTSSetParamCHK(oMenu, oApp.Tr(Me, 129204553518380206, "Nascondi"), "S", "N")


            'GRIDVIEW PERIODO --------------------------------------------------------------------------------------------
            grvPer.NTSSetParam(oMenu, oApp.Tr(Me, 129137525224725637, "Periodo"))
            'CODICE PERIODO 
            per_coddimd.NTSSetParamNUM(oMenu, oApp.Tr(Me, 129138102685645444, "Progressivo"), "0", 4, 0, 9999)
            'SELEZIONA
            xx_perselez.NTSSetParamCHK(oMenu, oApp.Tr(Me, 129138102685801685, "Selezione"), "S", "N")
            'DESCRIZIONE PERIODO 
            per_desdimd.NTSSetParamSTR(oMenu, oApp.Tr(Me, 129138102685957926, "Descrizione"), , True)
            'COMBO CODICE/DESCRIZIONE 
            xx_pervalcombo.NTSSetParamCMB(oMenu, oApp.Tr(Me, 129138102686114167, "Codice/Descr"), dtValcomboDimensioni, "val", "cod")
            ' per_flcombo is configured as a string column next to the xx_pervalcombo combo; the
            ' same pair (flcombo plus valcombo) repeats for the product, customer/supplier and
            ' document grids.
            per_flcombo.NTSSetParamSTR(oMenu, oApp.Tr(Me, 129138102686270408, "combo S combo N"), , True)
            'ORDINE 
            xx_perorder.NTSSetParamSTR(oMenu, oApp.Tr(Me, 129138102686426649, "Ordine"), , True)
            'TIPO 
            per_tipo.NTSSetParamSTR(oMenu, oApp.Tr(Me, 129138102686582890, "Tipo"), , True)
            ' Like every NTSSetParamCHK call in this method, the hide checkbox is given S and N as
            ' its two values, so stored flags are the letters S/N rather than booleans.
            xx_pernascondi.NTSSetParamCHK(oMenu, oApp.Tr(Me, 129204553517286771, "Nascondi"), "S", "N")


            'GRIDVIEW PRODOTTO --------------------------------------------------------------------------------------------
            grvPro.NTSSetParam(oMenu, oApp.Tr(Me, 129137525180195812, "Prodotto"))
            'CODICE PRODOTTO 
            pro_coddimd.NTSSetParamNUM(oMenu, oApp.Tr(Me, 129138102680958214, "Progressivo"), "0", 4, 0, 9999)
            ' The same progressive/selection/description/combo/order/type/hide sequence used for
            ' Periodo is repeated here with the pro_ and xx_pro prefixes; keep the four dimension
            ' grids in step when adding a column to one of them.
            xx_proselez.NTSSetParamCHK(oMenu, oApp.Tr(Me, 129138102681114455, "Selezione"), "S", "N")
            'DESCRIZIONE PRODOTTO 
            pro_desdimd.NTSSetParamSTR(oMenu, oApp.Tr(Me, 129138102681270696, "Descrizione"), , True)
            'COMBO CODICE/DESCRIZIONE 
            xx_provalcombo.NTSSetParamCMB(oMenu, oApp.Tr(Me, 129138102681426937, "Codice/Descr"), dtPro, "val", "cod")
            pro_flcombo.NTSSetParamSTR(oMenu, oApp.Tr(Me, 129138102681583178, "combo S combo N"), , True)
            'ORDINE 
            xx_proorder.NTSSetParamSTR(oMenu, oApp.Tr(Me, 129138102681739419, "Ordine"), , True)
            'TIPO 
            pro_tipo.NTSSetParamSTR(oMenu, oApp.Tr(Me, 129138102681895660, "Tipo"), , True)
            xx_pronascondi.NTSSetParamCHK(oMenu, oApp.Tr(Me, 129204553512132006, "Nascondi"), "S", "N")


            'GRIDVIEW CLIENTI/FORNITORI ----------------------------------------------------------------------------------
            grvCliFor.NTSSetParam(oMenu, oApp.Tr(Me, 129137525210819832, "Clienti/Fornitori"))
            'CODICE CLIENTE/FORNITORE 
            cli_coddimd.NTSSetParamNUM(oMenu, oApp.Tr(Me, 129138102682520624, "Progressivo"), "0", 4, 0, 9999)
            ' Customer/supplier grid selection flag, again S/N.
            xx_cliselez.NTSSetParamCHK(oMenu, oApp.Tr(Me, 129138102682676865, "Selezione"), "S", "N")
            'DESCRIZIONE CLIENTE/FORNITORE 
            cli_desdimd.NTSSetParamSTR(oMenu, oApp.Tr(Me, 129138102682833106, "Descrizione"), , True)
            'COMBO CODICE/DESCRIZIONE 
            xx_clivalcombo.NTSSetParamCMB(oMenu, oApp.Tr(Me, 129138102682989347, "Codice/Descr"), dtCliFor, "val", "cod")
            cli_flcombo.NTSSetParamSTR(oMenu, oApp.Tr(Me, 129138102683145588, "combo S combo N"), , True)
            'ORDINE CLIENTE/FORNITORE 
            xx_cliorder.NTSSetParamSTR(oMenu, oApp.Tr(Me, 129138102683301829, "Ordine"), , True)
            'TIPO CLIENTE/FORNITORE
            cli_tipo.NTSSetParamSTR(oMenu, oApp.Tr(Me, 129138102683458070, "Tipo"), , True)
            xx_clinascondi.NTSSetParamCHK(oMenu, oApp.Tr(Me, 129204553513850261, "Nascondi"), "S", "N")

            'GRIDVIEW DOCUMENTO ------------------------------------------------------------------------------------------
            grvDocu.NTSSetParam(oMenu, oApp.Tr(Me, 129137525218163347, "Documento"))
            'CODICE DOCUMENTO 
            doc_coddimd.NTSSetParamNUM(oMenu, oApp.Tr(Me, 129138102684083034, "Progressivo"), "0", 4, 0, 9999)
            ' Document grid selection flag, again S/N.
            xx_docselez.NTSSetParamCHK(oMenu, oApp.Tr(Me, 129138102684239275, "Selezione"), "S", "N")
            'DESCRIZIONE DOCUMENTO 
            doc_desdimd.NTSSetParamSTR(oMenu, oApp.Tr(Me, 129138102684395516, "Descrizione"), , True)
            'COMBO CODICE/DESCRIZIONE 
            xx_docvalcombo.NTSSetParamCMB(oMenu, oApp.Tr(Me, 129138102684551757, "Codice/Descr"), dtDocu, "val", "cod")
            doc_flcombo.NTSSetParamSTR(oMenu, oApp.Tr(Me, 129138102684707998, "combo S combo N"), , True)
            'ORDINE 
            xx_docorder.NTSSetParamSTR(oMenu, oApp.Tr(Me, 129138102684864239, "Ordine"), , True)
            'TIPO 
            doc_tipo.NTSSetParamSTR(oMenu, oApp.Tr(Me, 129138102685020480, "Tipo"), , True)
            xx_docnascondi.NTSSetParamCHK(oMenu, oApp.Tr(Me, 129204553515568516, "Nascondi"), "S", "N")

            'GRIDVIEW FILTRI--------------------------------------------------------------------------------------
            grvFiltri.NTSSetParam(oMenu, oApp.Tr(Me, 129137525238943932, "Filtri"))
            ' The numeric setup passes a default "0", a digit count and a range whose maximum has
            ' exactly that many digits: 9 digits allow up to 999999999, while the coddimd columns
            ' use 4 digits and 9999.
            fi_progr.NTSSetParamNUM(oMenu, oApp.Tr(Me, 129138249324895203, "Progressivo"), "0", 9, 0, 999999999)
            fi_coddimd.NTSSetParamNUM(oMenu, oApp.Tr(Me, 129138249325051421, "Coddimd"), "0", 4, 0, 9999)
            ' xx_alias and fi_alias both default to the label Campo but use different translation
            ' ids, so they can be relabelled independently.
            xx_alias.NTSSetParamSTR(oMenu, oApp.Tr(Me, 130226662021216504, "Campo"), , True)
            fi_alias.NTSSetParamSTR(oMenu, oApp.Tr(Me, 129138249325207639, "Campo"), , True)
            fi_not.NTSSetParamCHK(oMenu, oApp.Tr(Me, 129138249325363857, "Not"), "S", "N")
            fi_null.NTSSetParamCHK(oMenu, oApp.Tr(Me, 129138249325520075, "Includi Nulli"), "S", "N")

            ' The filter operation combo is bound to the operator table above, so its stored
            ' values are the space-padded codes.
            fi_tipocond.NTSSetParamCMB(oMenu, oApp.Tr(Me, 129138249325676293, "Operazione"), dtOperazioniColcalc, "val", "cod")
            ' xx_valore sits alongside fi_val1, fi_val2 and fi_descrval1, giving four
            ' value-related string columns in the filter grid.
            xx_valore.NTSSetParamSTR(oMenu, oApp.Tr(Me, 129138249325832511, "Valore"), , True)
            fi_val1.NTSSetParamSTR(oMenu, oApp.Tr(Me, 129882966937998265, "Valore 1"), , True)
            fi_val2.NTSSetParamSTR(oMenu, oApp.Tr(Me, 129882966951430303, "Valore 2"), , True)
            fi_descrval1.NTSSetParamSTR(oMenu, oApp.Tr(Me, 129138249325988729, "Descrizione Valore"), , True)

            'GRIDVIEW GRIGLIA --------------------------------------------------------------------------------------------
            grvGriglia.NTSSetParam(oMenu, oApp.Tr(Me, 129137525247381162, "Griglia"))

            'GRIDVIEW COLONNE CALCOLATE -----------------------------------------------------------------------------------
            grvCalc.NTSSetParam(oMenu, oApp.Tr(Me, 129137525253162227, "Colonne Calcolate"))
            ' Calculated-column grid: the progressive uses the same 9-digit range as fi_progr.
            cc_progr.NTSSetParamNUM(oMenu, oApp.Tr(Me, 129191688142551710, "progressivo"), "0", 9, 0, 999999999)
            ' Field names for both operands and for the result (cc_alias) are given 50 as the
            ' third argument, and cc_formula gets 255.
            cc_alias1.NTSSetParamSTR(oMenu, oApp.Tr(Me, 129191688142709837, "Campo 1"), 50, True)
            cc_alias2.NTSSetParamSTR(oMenu, oApp.Tr(Me, 129191688142867964, "Campo 2"), 50, True)
            cc_tipoop.NTSSetParamCMB(oMenu, oApp.Tr(Me, 129191688143026091, "Operazione"), dtTipitpcl, "val", "cod")
            ' cc_perc is the only string column here that receives 1 as its third argument and
            ' omits the trailing True passed to the others.
            cc_perc.NTSSetParamSTR(oMenu, oApp.Tr(Me, 129191688143184218, "Percentuale"), 1)
            cc_suisubt.NTSSetParamCHK(oMenu, oApp.Tr(Me, 129191688143342345, "Calc. Subtotali"), "S", "N")
            ' xx_tipocalcolo draws on the calculation-type table, while cc_tipoop uses the
            ' arithmetic table; both are combos on the same grid.
            xx_tipocalcolo.NTSSetParamCMB(oMenu, oApp.Tr(Me, 129191690623564340, "Tipo Calcolo"), dtTipcalc, "val", "cod")
            cc_alias.NTSSetParamSTR(oMenu, oApp.Tr(Me, 129191688143658599, "Nome Campo Risultato"), 50, True)
            cc_formula.NTSSetParamSTR(oMenu, oApp.Tr(Me, 129191688143816726, "Formula"), 255, True)
            cc_tipo.NTSSetParamCMB(oMenu, oApp.Tr(Me, 129091630900968630, "Tipo campo"), dtTipcamp, "val", "cod")
            ' Decimals are limited to one digit with range 0 to 6, so a value of 7 or more falls
            ' outside the configured range.
            cc_ndec.NTSSetParamNUM(oMenu, oApp.Tr(Me, 129091630956124903, "Decimali (Tipo campo=Numero)"), "0", 1, 0, 6)


            ' The statistic description editor gets 40 as its third argument, the only
            ' editor-level length given in this method; edFiltro leaves it out.
            edStatistica.NTSSetParam(oMenu, oApp.Tr(Me, 129137525260974477, "Descrizione statistica"), 40, True)
            edFiltro.NTSSetParam(oMenu, oApp.Tr(Me, 130897298397411016, "Filtro"), , True)

            '-------- inizializzazione pivoting ------------------------------------------------
            cePivt.NTSSetParam(oMenu, "Pivoting", "BNDWQVDA", Nothing)
            ' The pivot's data set is cleared right after NTSSetParam, so the pivot starts with no
            ' data; PivotSetBackColor runs only after both steps.
            cePivt.dsPivt = Nothing
            PivotSetBackColor()
            '-------- inizializzazione croci utente --------------------------------------------
            ceCrusSxUp.NTSSetParam(oMenu, "ceCrusSxUp", "BNDWQVDA", Nothing)
            ' The four ceCrus controls are set up identically except for the name string, which
            ' matches each control's own name; all of them, like the pivot and chart, pass
            ' BNDWQVDA and Nothing.
            ceCrusDxUp.NTSSetParam(oMenu, "ceCrusDxUp", "BNDWQVDA", Nothing)
            ceCrusSxDw.NTSSetParam(oMenu, "ceCrusSxDw", "BNDWQVDA", Nothing)
            ceCrusDxDw.NTSSetParam(oMenu, "ceCrusDxDw", "BNDWQVDA", Nothing)
            '-------- inizializzazione grafico--------------------------------------------
            ceChar.NTSSetParam(oMenu, "ceChar", "BNDWQVDA", Nothing)
            ' The chart's background colour is applied after its NTSSetParam call, mirroring the
            ' pivot order above.
            ChartSetBackColor()

            ' Read-only data grids: no inserts or deletes on Dati and the four dimension grids,
            ' while updates are not restricted here, so their checkbox columns stay editable.
            grvDati.NTSAllowInsert() = False
            grvDati.NTSAllowDelete() = False
            grvPer.NTSAllowInsert() = False
            grvPer.NTSAllowDelete() = False
            grvCliFor.NTSAllowInsert() = False
            grvCliFor.NTSAllowDelete() = False
            grvPro.NTSAllowInsert() = False
            grvPro.NTSAllowDelete() = False
            grvDocu.NTSAllowInsert() = False
            grvDocu.NTSAllowDelete() = False
            ' The filter grid blocks inserts but has updates explicitly allowed, and its delete
            ' setting is left untouched by this method.
            grvFiltri.NTSAllowInsert() = False
            grvFiltri.NTSAllowUpdate() = True
            ' Griglia is the only grid with insert, update and delete all disabled, and it is also
            ' disabled below.
            grvGriglia.NTSAllowInsert() = False
            grvGriglia.NTSAllowUpdate() = False
            grvGriglia.NTSAllowDelete() = False
            ' The calculated-column grid blocks inserts and updates but its delete setting is not
            ' changed here.
            grvCalc.NTSAllowInsert() = False
            grvCalc.NTSAllowUpdate() = False

            ' Only the filter grid is enabled at start; Griglia and Colonne Calcolate begin
            ' disabled.
            grvFiltri.Enabled = True
            grvGriglia.Enabled = False
            grvCalc.Enabled = False

            ' Case sensitivity is switched off on the pivot.
            cePivt.NTSCaseSensitive(False)
            ' The toolbar button's pressed state is read once, at initialization, and passed to
            ' the pivot; a later toggle of tlbEseguiSommaTotaliColonneCalcolate reaches the pivot
            ' only if some other code repeats this call.
            cePivt.NTSUnboundExpression(Me.tlbEseguiSommaTotaliColonneCalcolate.Down)

            ' Script customisation runs last inside the Try, so it sees the controls as configured
            ' above, and any exception it raises reaches the same GestError handler.
            NTSScriptExec("InitControls", Me, Nothing)

        Catch ex As Exception
            ' GestError receives the exception, the form, an empty string, oApp.InfoError,
            ' oApp.ErrorLogFile and True; the method then falls through to the closing
            ' InitControlsBeginEndInit call instead of rethrowing.
            Dim strErr As String = SytaVan.CLN__STD.GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try

        ' Closing half of the pair opened at the start. It sits after the Try, so it runs whether
        ' or not the body completed, as long as the handler itself does not throw.
        InitControlsBeginEndInit(Me, True)
    End Sub

End Class
