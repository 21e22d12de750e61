' Builds and configures grid columns, shows or hides filter frames by scenario number, and saves
' and restores the layout of the pivot control cePivt and four dashboard font sizes as property
' rows written through oCleQvda.AggioLayoute. Grid columns take two steps: CreaColonnaGriglia
' builds a locked column and stores it in listGriglia, then AddGridControlNTSGridColumn adds the
' stored column at the same index to grvGriglia, and SetVarNTSGridColumn reformats it from the
' current oCleQvda fields. CreaFacts drives the pivot: it empties it, creates one field per
' DWAREHE column, then loads calculated columns and the saved layout before binding data, and it
' returns at once once bFactsCreati is set. Each save first clears the stored rows, so it fully
' replaces the previous one. Every method catches exceptions and passes them to GestError.
Imports SytaVan.CLN__STD
Imports SytaVan.CLE__STD
Imports SytaVan.CLVB_GLOB
Imports SytaVan.CLN_STAMPA
Imports SytaVan.CLE_STAMPA
Imports SytaVan.CLN_PREN
Imports SytaVan.CLE_PREN
Imports SytaVan.CLNUT_GLOB
Imports SytaVan.CLEUT_GLOB
Imports SytaVan.CLVA__STD
Imports SytaVan.CLDP__STD
Imports SytaVan.CLT__STD
Imports SytaVan.CLU__STD
Imports SytaVan.CLI__STD
Imports SytaVan.CLX__STD

Partial Public Class FRMDWQVDA
    Inherits FRM__CHIL

#Region " Declarations  "

    'Gestione griglia

    'Gestione layoute

    'Gestione layoute cruscotti

    'variabili per gestire se i facts sono gia' stati creati

#End Region

#Region "Creazione colonne griglia \ Assegnazione proprieta' colonne"

    'funzione per la creazione di una colonna per la griglia
    'specificare le due caption, la caption che si vedra' e' quella tradotta
    Public Overridable Function CreaColonnaGriglia(ByVal i As Integer, ByVal strCaption As String, ByVal strFieldName As String) As Boolean
        Try
            col = Nothing
            ' col is not a local, so each call replaces the shared reference; the column survives
            ' only because SetControlNTSGridColumn stores it in listGriglia.
            col = New NTSGridColumn
            With col
                .AppearanceCell.Options.UseBackColor = True
                .AppearanceCell.Options.UseTextOptions = True
                .AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.NoWrap
                .Caption = strCaption
                .Enabled = False
                .FieldName = strFieldName
                .FilterMode = DevExpress.XtraGrid.ColumnFilterMode.DisplayText
                .Name = strFieldName
                .NTSRepositoryComboBox = Nothing
                .NTSRepositoryItemCheck = Nothing
                .NTSRepositoryItemMemo = Nothing
                .NTSRepositoryItemText = Nothing
                ' Together with Enabled, ReadOnly, AllowSort and AllowFilter, this leaves the
                ' column display-only; SetVarNTSGridColumn later changes format, caption and
                ' visibility but not these options.
                .OptionsColumn.AllowEdit = False
                .OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.False
                .OptionsColumn.ReadOnly = True
                .OptionsFilter.AllowFilter = False
                .Visible = True
                ' VisibleIndex is i, but the list position is the call order, so both match only
                ' when columns are created as 0, 1, 2, … on an empty listGriglia.
                .VisibleIndex = i
            End With
            ' A failure to store the column makes the whole creation report False.
            If Not Me.SetControlNTSGridColumn(i, col) Then
                Return False
            End If
            Return True
        Catch ex As Exception
            Dim strErrore As String = GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
            Return False
        End Try
    End Function

    'funzione che setta le variabili d'appoggio dell'entity CONTROLLO
    Public Overridable Function SetControlNTSGridColumn(ByVal i As Integer, ByRef col As NTSGridColumn) As Boolean
        Try
            ' The index i is not used; the column is appended, so its position in listGriglia is
            ' the number of columns stored before it.
            Me.listGriglia.Add(col)
            Return True
        Catch ex As Exception
            Dim strErrore As String = GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
            Return False
        End Try
    End Function

    'funzione che aggiunge alla grid control le colonne precedentemente create con la 
    '"CreaColonnaGriglia" e settate con le variabili d'appoggio dell'entity contentute CONTROLLO
    'richiamare all'inizio dell'init
    Public Overridable Function AddGridControlNTSGridColumn(ByVal i As Integer) As Boolean
        Try
            ' The column must already be in listGriglia; an i at or past its count raises an
            ' exception, which is logged and gives False.
            Me.grvGriglia.Columns.Add(Me.listGriglia(i))
            Return True
        Catch ex As Exception
            Dim strErrore As String = GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
            Return False
        End Try
    End Function

    'Carica le nuove variabili da cleQvda
    Public Overridable Function SetVarNTSGridColumn(ByVal i As Integer) As Boolean
        Try
            ' strTipo picks the formatting: "N" numeric, "S" text or combo, "D" date; any other
            ' value, including an empty one, skips formatting and only sets caption and
            ' visibility.
            If oCleQvda.strTipo = "N" Then
                Me.listGriglia(i).NTSSetParamNUM(oMenu, oCleQvda.strCaptionColumn, oCleQvda.strFormat, 0)
            ElseIf oCleQvda.strTipo = "S" Then
                ' Example: strFormat "C" with a filled dttComboColo still gives a plain text
                ' column; a combo is built only when the table exists and strFormat is not "C".
                If oCleQvda.dttComboColo Is Nothing Or oCleQvda.strFormat = "C" Then
                    Me.listGriglia(i).NTSSetParamSTR(oMenu, oCleQvda.strCaptionColumn, 0, True)
                Else
                    ' The combo shows the "val" column of dttComboColo and stores the matching
                    ' "cod" value.
                    Me.listGriglia(i).NTSSetParamCMB(oMenu, oCleQvda.strCaptionColumn, oCleQvda.dttComboColo, "val", "cod")
                End If
            ElseIf oCleQvda.strTipo = "D" Then
                Me.listGriglia(i).NTSSetParamDATA(oMenu, oCleQvda.strCaptionColumn, True)
            End If
            ' The caption is assigned after the type-specific setup, so the column always ends up
            ' showing strCaptionColumn.
            Me.listGriglia(i).Caption = oCleQvda.strCaptionColumn

            ' Only the exact value "S" makes the column visible; "", "N" or a lowercase "s" hide
            ' it.
            If oCleQvda.strVisible = "S" Then
                Me.listGriglia(i).Visible = True
            Else
                Me.listGriglia(i).Visible = False
            End If
            Return True
        Catch ex As Exception
            ' No Return here, so on an exception the function yields the Boolean default, False.
            Dim strErrore As String = GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Function

#End Region

#Region " Gestione Rendi visibili le frames secondo criteri "

    Public Overridable Function RendiVisibiliFrameDimensioni() As Boolean
        Try

            ' The period and customer/supplier frames are shown for every scenario.
            GctlSetVisEnab(fmPeriodo, True)
            GctlSetVisEnab(fmCliFor, True)

            ' Example: scenario 6 has no case and falls to Case Else, so fmProdotto is shown;
            ' scenarios 2, 4, 5, 8 and 11 only set Visible to False and leave the enabled state as
            ' it was.
            Select Case oCleQvda.nTipoScenario
                Case 2 'STOCK
                    fmProdotto.Visible = False
                Case 1 '"ORDINATO ACQUISTO"
                    GctlSetVisEnab(fmProdotto, True)
                Case 3 'ORDINATOVALSOSP
                    GctlSetVisEnab(fmProdotto, True)
                Case 4 'tempi medi lavorazione
                    fmProdotto.Visible = False
                Case 7 'STORICO PREZZI
                    GctlSetVisEnab(fmProdotto, True)
                Case 5 ' STORICO LISTINO ACQUISTO
                    fmProdotto.Visible = False
                Case 8 'STORICO VENDITA
                    fmProdotto.Visible = False
                Case 11 'PRODOTTI VENDIBILI
                    fmProdotto.Visible = False
                Case Else
                    GctlSetVisEnab(fmProdotto, True)
            End Select

            ' Only scenario 2 hides fmDocumento; every other value, listed or not, shows and
            ' enables it.
            Select Case oCleQvda.nTipoScenario
                Case 1 '"ORDINATO ACQUISTO"
                    GctlSetVisEnab(fmDocumento, True)
                Case 2 'STOCK
                    fmDocumento.Visible = False
                Case 3 'ORDINATOVALSOSP
                    GctlSetVisEnab(fmDocumento, True)
                Case 4 'tempi medi lavorazione
                    GctlSetVisEnab(fmDocumento, True)
                Case 5 ' STORICO LISTINO ACQUISTO
                    GctlSetVisEnab(fmDocumento, True)
                Case 6 'STORICO ACQUISTO
                    GctlSetVisEnab(fmDocumento, True)
                Case 7 'STORICO PREZZI
                    GctlSetVisEnab(fmDocumento, True)
                Case 8 'STORICO VENDITA
                    GctlSetVisEnab(fmDocumento, True)
                Case 9 '"STORICO MOVIMENTI"
                    GctlSetVisEnab(fmDocumento, True)
                Case 10 'ANALISI REDDITIVITA
                    GctlSetVisEnab(fmDocumento, True)
                Case 11 'PRODOTTI VENDIBILI
                    GctlSetVisEnab(fmDocumento, True)
                Case Else
                    GctlSetVisEnab(fmDocumento, True)
            End Select


            Return True
        Catch ex As Exception
            Dim strErrore As String = GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Function

#End Region

#Region "Gestione proprieta layoute"

    Public Overridable Function SetMaxlOrder() As Boolean
        Try
            oCleQvda.SetMaxlOrder()
            Return True
        Catch ex As Exception
            Dim strErrore As String = GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Function

    'caricare il nome del tabscen nel disegno
    Public Overridable Function SettaNomeScenario() As Boolean
        Try
            ' The frame title is the translated "Dati:" label, a space, and the description
            ' oCleQvda returns for the current scenario number.
            fmDati.Text = oApp.Tr(Me, 129869053696065899, "Dati:") & " " & oCleQvda.GetDescrTabscen(oCleQvda.nTipoScenario)
            Return True
        Catch ex As Exception
            Dim strErrore As String = GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Function

#End Region

#Region "Gestione salvataggio/Reset/caricamento layoute"

    'Cancellazione tutti i dati di layoute esistenti 
    Public Overridable Function ClearLayoute() As Boolean
        Try
            ' Clear followed by AcceptChanges leaves the table empty with no pending row states,
            ' so a later save starts from nothing.
            dsDwlayoute.Tables("DWLAYOUTE").Clear()
            dsDwlayoute.AcceptChanges()
            Return True
        Catch ex As Exception
            Dim strErrore As String = GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Function

    'Salvataggio layoute
    Public Overridable Function SalvaLayoute() As Boolean
        Dim strDimeName As String = ""
        Dim strDimeValue As String = ""
        Dim bHasFilter As Boolean
        Dim listValues As New List(Of String)
        Dim bIsOkValue As Boolean = True
        Try

            ' ClearLayoute empties the whole DWLAYOUTE table of dsDwlayoute, including any
            ' "Cruscotti" rows held there, so settings of fields no longer present do not survive
            ' a save.
            ClearLayoute()

            For i As Integer = 0 To cePivt.NTSGetlistPivotCount - 1
                strDimeName = cePivt.NTSGetName(i)
                ' The visibility comes back as text and is read with CBool, so it must be a
                ' Boolean string such as "True" or "False".
                strDimeValue = cePivt.NTSGetVisible(i)
                If CBool(strDimeValue) = True Then

                    ' Only names that RicercaSelezDimeColCalcFromAlias accepts are written; any
                    ' other pivot field leaves no layout rows.
                    bHasFilter = oCleQvda.RicercaSelezDimeColCalcFromAlias(strDimeName)
                    If bHasFilter = True Then
                        ' A visible field stores its area as "Axis" and its index in that area as
                        ' "Pos"; CaricaLayoute reads them back to place the field.
                        strDimeValue = NTSCStr(cePivt.NTSGetArea(i))
                        oCleQvda.AggioLayoute("DimFact", strDimeName, "Axis", strDimeValue)

                        strDimeValue = NTSCStr(cePivt.NTSGetAreaIndex(i))
                        oCleQvda.AggioLayoute("DimFact", strDimeName, "Pos", strDimeValue)

                        strDimeValue = NTSCStr(cePivt.NTSGetSortOrder(i))
                        ' "Descending" is written only when true, so on load a missing row simply
                        ' leaves the field's current order.
                        If CBool(strDimeValue) = True Then
                            oCleQvda.AggioLayoute("DimFact", strDimeName, "Descending", strDimeValue)
                        End If

                        If cePivt.NTSGetFilterValuesHasFilter(i) = True Then
                            ' bIsOkValue is reset for each filtered field and becomes True only
                            ' for an included-values filter, which is also marked by
                            ' InvertFilterSelection "-1"; the flag is then passed to
                            ' NTSGetFilterValuesValuesEx.
                            bIsOkValue = False
                            If cePivt.NTSGetFilterValuesLenghtIncluded(i) = True Then
                                bIsOkValue = True
                                oCleQvda.AggioLayoute("DimFact", strDimeName, "InvertFilterSelection", "-1")
                            End If

                            listValues = cePivt.NTSGetFilterValuesValuesEx(i, bIsOkValue)
                            For z As Integer = 0 To listValues.Count - 1
                                ' One "Filter" row is written per value, so a filter on three
                                ' values produces three rows for the same field.
                                oCleQvda.AggioLayoute("DimFact", strDimeName, "Filter", listValues(z))
                            Next
                        End If

                    End If
                Else

                    bHasFilter = oCleQvda.RicercaSelezDimeColCalcFromAlias(strDimeName)
                    If bHasFilter = True Then
                        ' A hidden field stores only Visible "0"; its axis, position, order and
                        ' filters are not saved.
                        oCleQvda.AggioLayoute("DimFact", strDimeName, "Visible", "0")
                    End If
                End If
            Next

            ' Pivot-wide options use the object name " " (a single space) and store booleans as
            ' "-1" or "0"; CaricaLayoute reads them back with those same keys.
            If oCleQvda.bAdattaLarghezza = True Then
                oCleQvda.AggioLayoute("Pivot", " ", "AdattaLarghezza", "-1")
            Else
                oCleQvda.AggioLayoute("Pivot", " ", "AdattaLarghezza", "0")
            End If

            If oCleQvda.bUnisciRighe = True Then
                oCleQvda.AggioLayoute("Pivot", " ", "UnisciRighe", "-1")
            Else
                oCleQvda.AggioLayoute("Pivot", " ", "UnisciRighe", "0")
            End If
            
            Return True

        Catch ex As Exception
            Dim strErrore As String = GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Function

    'caricamento layoute
    Public Overridable Function CaricaLayoute() As Boolean
        Dim dsTmp As DataSet = Nothing
        Dim arrTmp() As DataRow = Nothing
        Dim t As Integer
        Dim strTipo As String = ""
        Dim bHasNomeogg As Boolean
        Dim bIsColumnVisible As Boolean
        Dim strPosIndex As String = ""

        Try


            'prendo ordinate in base axis e position in modo da poterle ricreare con l'aggiorna init
            oCleQvda.GetLayouteAxisOrder(dsTmp)

            'Carica le dimensioni delle dimfact
            For Each rItem As DataRow In dsTmp.Tables("DWLAYOUTE").Rows
                ' Each row gives a field name in dl_nomeogg and its saved axis in dl_valprop;
                ' strPosIndex is reused for every property read below and holds only the last
                ' value fetched.
                With rItem
                    ' Rows for names that are not recognised are skipped, so stale layout rows are
                    ' ignored rather than applied.
                    bHasNomeogg = oCleQvda.RicercaSelezDimeColCalcFromAlias((NTSCStr(.Item("dl_nomeogg"))))

                    If bHasNomeogg = True Then
                        'riposizionamento
                        If oCleQvda.GetLayouteProprietaValore("DimFact", NTSCStr(.Item("dl_nomeogg")), "Pos", strPosIndex) = True Then
                            ' The field is moved to the area from dl_valprop at the index stored
                            ' under "Pos"; without a "Pos" row it stays where it was created.
                            cePivt.NTSSetAreaPosition(NTSCStr(.Item("dl_nomeogg")), NTSCStr(.Item("dl_valprop")), NTSCInt(strPosIndex))
                        End If

                        'ordinamento
                        If oCleQvda.GetLayouteProprietaValore("DimFact", NTSCStr(.Item("dl_nomeogg")), "Descending", strPosIndex) = True Then
                            ' Only a true value is applied, matching the save side, which writes
                            ' "Descending" only when it is true.
                            If CBool(strPosIndex) = True Then
                                cePivt.NTSSetSortOrder(NTSCStr(.Item("dl_nomeogg")), CBool(strPosIndex))
                            End If
                        End If

                        If oCleQvda.GetLayouteProprietaValore("DimFact", NTSCStr(.Item("dl_nomeogg")), "InvertFilterSelection", strPosIndex) = True Then
                            If CBool(strPosIndex) = True Then
                                cePivt.NTSSetFilterValuesFilterTypeIncluded(NTSCStr(.Item("dl_nomeogg")), True)
                            End If
                        End If

                        'caricamento filtri
                        If oCleQvda.GetLayouteProprietaRange("DimFact", NTSCStr(.Item("dl_nomeogg")), "Filter", arrTmp) = True Then
                            ' Filter values are stored as text and are passed with the column's
                            ' data type; if no type is found, none of that field's filters are
                            ' restored.
                            If oCleQvda.GetDataTypeNameInDataSet(NTSCStr(.Item("dl_nomeogg")), strTipo) = True Then
                                For t = 0 To arrTmp.Length - 1
                                    cePivt.NTSSetFilterValuesValues(NTSCStr(.Item("dl_nomeogg")), NTSCStr(arrTmp(t).Item("dl_valprop")), strTipo)
                                Next
                            End If
                        End If
                    End If
                End With
            Next

            ' A second pass reads all "Visible" rows; only a false value is applied, so the fields
            ' listed there are hidden and all others keep their visibility.
            If oCleQvda.GetLayouteProprietaListAlias("DimFact", "Visible", arrTmp) = True Then
                For Each rItem As DataRow In arrTmp
                    With rItem
                        bHasNomeogg = oCleQvda.RicercaSelezDimeColCalcFromAlias(NTSCStr(.Item("dl_nomeogg")))
                        If bHasNomeogg = True Then
                            bIsColumnVisible = CBool(.Item("dl_valprop"))
                            If bIsColumnVisible = False Then
                                cePivt.NTSSetVisible(NTSCStr(.Item("dl_nomeogg")), bIsColumnVisible)
                            End If
                        End If
                    End With
                Next
            End If

            'carica proprieta pivot
            If oCleQvda.GetLayouteProprietaValore("Pivot", " ", "AdattaLarghezza", strPosIndex) = True Then
                ' Only the exact text "-1" enables AdattaLarghezza; a missing row or any other
                ' value disables it.
                If strPosIndex = "-1" Then
                    oCleQvda.bAdattaLarghezza = True
                Else
                    oCleQvda.bAdattaLarghezza = False
                End If
            Else
                oCleQvda.bAdattaLarghezza = False
            End If

            'Unisci righe
            If oCleQvda.GetLayouteProprietaValore("Pivot", " ", "UnisciRighe", strPosIndex) = True Then
                If strPosIndex = "-1" Then
                    tlbUnisciRighe.Checked = True
                Else
                    tlbUnisciRighe.Checked = False
                End If
            Else
                ' A missing UnisciRighe row defaults to checked, unlike AdattaLarghezza, which
                ' defaults to off.
                tlbUnisciRighe.Checked = True
            End If
            ' The click handler is called directly, with Nothing as event data, so the restored
            ' check state is applied to the pivot.
            tlbUniscirighe_ItemClick(Me, Nothing)

            cePivt.NTSSetPrefilter("")

            Return True
        Catch ex As Exception
            Dim strErrore As String = GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Function

#End Region

#Region "Gestione layoute cruscotto"

    Public Overridable Function ClearLayouteCruscotti() As Boolean
        Dim arrTmp As DataRow()
        Try
            ' Only rows of type "Cruscotti" are selected; Delete marks them and AcceptChanges then
            ' removes them, leaving every other layout row as it is.
            arrTmp = dsDwlayoute.Tables("DWLAYOUTE").Select("dl_tipoogg = 'Cruscotti'", "dl_progr DESC")
            For t As Integer = 0 To arrTmp.Length - 1
                arrTmp(t).Delete()
            Next
            dsDwlayoute.AcceptChanges()
            Return True
        Catch ex As Exception
            Dim strErrore As String = GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Function

    'Salvataggio layoute cruscotti nella griglia
    Public Overridable Function SalvaLayouteCruscotti() As Boolean
        Try

            ClearLayouteCruscotti()

            ' A size of 0 means "not set" and is not stored; the load side turns a missing row
            ' back into 0, so a save followed by a load gives the same values.
            If nFontSizeSxUp <> 0 Then
                oCleQvda.AggioLayoute("Cruscotti", "ceCrusSxUp", "FontSize", NTSCStr(nFontSizeSxUp))
            End If
            If nFontSizeDxUp <> 0 Then
                oCleQvda.AggioLayoute("Cruscotti", "ceCrusDxUp", "FontSize", NTSCStr(nFontSizeDxUp))
            End If
            If nFontSizeSxDw <> 0 Then
                oCleQvda.AggioLayoute("Cruscotti", "ceCrusSxDw", "FontSize", NTSCStr(nFontSizeSxDw))
            End If
            If nFontSizeDxDw <> 0 Then
                oCleQvda.AggioLayoute("Cruscotti", "ceCrusDxDw", "FontSize", NTSCStr(nFontSizeDxDw))
            End If

            Return True

        Catch ex As Exception
            Dim strErrore As String = GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Function

    'funzione per caricare le proprieta layoute
    Public Overridable Function CaricaLayouteCruscotti() As Boolean
        Dim strAppo As String = ""

        Try
            'LETTURA dimensioni fontsize

            If oCleQvda.GetLayouteProprietaValore("Cruscotti", "ceCrusSxUp", "FontSize", strAppo) = True Then
                ' Both a stored "0" and a missing row give 0; any other text is converted with
                ' NTSCInt.
                If strAppo <> "0" Then
                    nFontSizeSxUp = NTSCInt(strAppo)
                Else
                    nFontSizeSxUp = 0
                End If
            Else
                nFontSizeSxUp = 0
            End If

            If oCleQvda.GetLayouteProprietaValore("Cruscotti", "ceCrusDxUp", "FontSize", strAppo) = True Then
                If strAppo <> "0" Then
                    nFontSizeDxUp = NTSCInt(strAppo)
                Else
                    nFontSizeDxUp = 0
                End If
            Else
                nFontSizeDxUp = 0
            End If

            If oCleQvda.GetLayouteProprietaValore("Cruscotti", "ceCrusSxDw", "FontSize", strAppo) = True Then
                If strAppo <> "0" Then
                    nFontSizeSxDw = NTSCInt(strAppo)
                Else
                    nFontSizeSxDw = 0
                End If
            Else
                nFontSizeSxDw = 0
            End If
            If oCleQvda.GetLayouteProprietaValore("Cruscotti", "ceCrusDxDw", "FontSize", strAppo) = True Then
                If strAppo <> "0" Then
                    nFontSizeDxDw = NTSCInt(strAppo)
                Else
                    nFontSizeDxDw = 0
                End If
            Else
                nFontSizeDxDw = 0
            End If

            Return True
        Catch ex As Exception
            Dim strErrore As String = GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Function

#End Region

#Region "Gestione facts"

    'Creazione dei fatti in base alle dimensioni
    Public Overridable Function CreaFacts() As Boolean
        Dim dsTmp As DataSet = Nothing

        Try
            ' Once the facts are built, later calls do nothing; the Finally block still resets
            ' bPivotHasChanges on this early return.
            If bFactsCreati = True Then
                Return True
            End If

            ' Data held by oCleQvda and the pivot fields and data are cleared before the rebuild,
            ' so fields are not duplicated.
            oCleQvda.SvuotaMemoria()
            SvuotaPivot()

            ' One pivot field is made per DWAREHE column, in column order, so the field index
            ' matches the column's order.
            For Each ColCorrente As DataColumn In oCleQvda.dsDwarehe.Tables("DWAREHE").Columns
                ' When the column is found in TABDIME, its properties come from the first row
                ' found; otherwise "dataorastorico" gets fixed date settings and any other column
                ' gets empty strings, which gives no type and hides it.
                If oCleQvda.RicercaTabdimeFromAlias(NTSCStr(ColCorrente.ColumnName), dsTmp) = True Then
                    oCleQvda.SetLogicaProprietaColonne(dsTmp.Tables("TABDIME").Rows(0))
                Else
                    If NTSCStr(ColCorrente.ColumnName) = "dataorastorico" Then
                        oCleQvda.strTipo = "D"
                        oCleQvda.strCaption = "DataOra Storico"
                        oCleQvda.strFormat = ""
                        oCleQvda.strPosColonna = "0"
                        oCleQvda.strVisible = "S"
                    Else
                        oCleQvda.strTipo = ""
                        oCleQvda.strCaption = ""
                        oCleQvda.strFormat = ""
                        oCleQvda.strPosColonna = ""
                        oCleQvda.strVisible = ""
                    End If
                End If
                oCleQvda.RidefinisciSetVarNTSPivot()

                ' Each field is created, added at the last index, and then configured; a failure
                ' at any step stops adding further columns, but the steps after the loop still run
                ' with the fields made so far.
                If cePivt.NTSCreaColonnaPivotGridField(oCleQvda.strCaption, NTSCStr(ColCorrente.ColumnName), NTSCStr(ColCorrente.ColumnName), oCleQvda.strPosColonna, oCleQvda.strVisible, oCleQvda.strTipo) = False Then
                    Exit For
                End If

                If cePivt.NTSAddGridControlPivotGridField(cePivt.NTSGetlistPivotCount - 1) = False Then
                    Exit For
                End If

                If cePivt.NTSSetVarPivotGridField(cePivt.NTSGetlistPivotCount - 1, oCleQvda.strTipo, oCleQvda.strFormat, "", oCleQvda.dttComboColo, oCleQvda.strCaptionColumn) = False Then
                    Exit For
                End If

            Next

            ' The order is fixed: fields, calculated columns, saved layout, then data binding and
            ' full expansion.
            CaricaColonneCalc()
            CaricaLayoute()
            cePivt.dsPivt = oCleQvda.dsDwarehe
            cePivt.NTSAssegnaDatiAPivot()
            cePivt.NTSExpandAll()
            CreaFactsPostAssegnaDati()
            ' The flag is set only after every step succeeds; after an exception it stays False,
            ' so the next call rebuilds.
            bFactsCreati = True
            Return True

        Catch ex As Exception
            Dim strErrore As String = GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        Finally
            ' Finally runs on every path, including the early Return and the exception path, so
            ' the change flag is always cleared on exit.
            cePivt.bPivotHasChanges = False
        End Try
    End Function

    'funzione per svuotare il pivot delle dimensioni
    Public Overridable Function SvuotaPivot() As Boolean
        Try
            ' The field list, the pivot grid fields and the bound data are removed in that order.
            cePivt.NTSSvuotaListaPivot()
            cePivt.NTSSvuotaPivotGridField()
            cePivt.NTSRimuoviDatiAPivot()
            Return True
        Catch ex As Exception
            Dim strErrore As String = GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Function
#End Region

#Region "Gestione calcolate"

    'funzione per inserire una nuova calcolata
    Public Overridable Sub NuovoCalc()
        Dim frmCalc As FRMDWCALC = Nothing
        Dim oCleDpCalc As New CLE__CLDP

        Try
            ' The calculation form opens modally; nCalcEditmode 2 is set before Init so the form
            ' starts in insert mode.
            frmCalc = Me.NTSNewFormModal("FRMDWCALC")
            oCleQvda.nCalcEditmode = 2 'INSERT
            frmCalc.Init(oMenu, oCleDpCalc, DittaCorrente, Nothing)
            'caricare nella cleQvda i datatable per poter utilizzare le rispettive funzioni 
            '(anche perche' visto che sei in inserimento in pratica prendi quelle base e dove devi aggiungere niente (e' nothing) le aggiorni(es: lista stampanti)
            frmCalc.InitEntity(oCleQvda)
            frmCalc.ShowDialog()
            ' AggiornaCalc runs as soon as the dialog closes, however the user closed it.
            AggiornaCalc()
        Catch ex As Exception
            Dim strErrore As String = GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        Finally
            ' The form is disposed in Finally, so it is released even when Init or ShowDialog
            ' throws.
            If Not frmCalc Is Nothing Then
                frmCalc.Dispose()
            End If
            frmCalc = Nothing
        End Try
    End Sub

#End Region

End Class
