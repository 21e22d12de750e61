' Builds and persists the pivot view of the data form. RendiVisibiliFrameDimensioni shows or hides
' selection frames by scenario type. CreaFacts empties the pivot and adds one field per DWAREHE
' column, then adds the calculated columns and reapplies the saved layout before binding the data.
' Layout and dashboard settings are saved as rows of (object type, object name, property, value)
' through oCleQvda.AggioLayoute and read back through the GetLayoute* calls. The bFactsCreati flag
' lets CreaFacts skip rebuilding, and every calculated-column action clears it. Each method passes
' exceptions to GestError, and a Function then returns False.
Option Strict Off
Option Explicit On


Partial Public Class FRMDWQVDA_F
    Inherits FRM__CHIL

#Region "Original Methods"
    ''' <summary>
    ''' The period and customer/supplier frames are always shown. The product frame is hidden for
    ''' Documenti, Movimenti_di_magazzino, Control_Room, Scadenzario and Budget. The document frame
    ''' is hidden only for Documenti. Case Else shows both frames, so a scenario type not listed
    ''' here sees every frame. Hiding sets Visible directly rather than calling GctlSetVisEnab, so
    ''' the enabled state of a hidden frame is left as it was.
    ''' </summary>
    Public Overridable Function RendiVisibiliFrameDimensioni() As Boolean
        Try

            GctlSetVisEnab(Me.fmPeriodo, True)
            GctlSetVisEnab(Me.fmCliFor, True)

            Select Case Me.oCleQvda.nTipoScenario
                Case enumQdvTipoScenario.Ordini, enumQdvTipoScenario.Storico, enumQdvTipoScenario.Riga_Contabile, _
                     enumQdvTipoScenario.Piano_dei_Conti, enumQdvTipoScenario.Personalizzato
                    GctlSetVisEnab(Me.fmProdotto, True)
                Case enumQdvTipoScenario.Documenti, enumQdvTipoScenario.Movimenti_di_magazzino, enumQdvTipoScenario.Control_Room, _
                     enumQdvTipoScenario.Scadenzario, enumQdvTipoScenario.Budget
                    Me.fmProdotto.Visible = False
                Case Else
                    GctlSetVisEnab(Me.fmProdotto, True)
            End Select

            Select Case Me.oCleQvda.nTipoScenario
                Case enumQdvTipoScenario.Ordini, enumQdvTipoScenario.Storico, enumQdvTipoScenario.Riga_Contabile, _
                    enumQdvTipoScenario.Movimenti_di_magazzino, enumQdvTipoScenario.Control_Room, enumQdvTipoScenario.Scadenzario, _
                    enumQdvTipoScenario.Piano_dei_Conti, enumQdvTipoScenario.Personalizzato, enumQdvTipoScenario.Budget
                    GctlSetVisEnab(Me.fmDocumento, True)
                Case enumQdvTipoScenario.Documenti
                    Me.fmDocumento.Visible = False
                Case Else
                    GctlSetVisEnab(Me.fmDocumento, True)
            End Select

            Return True
        Catch ex As Exception
            Dim sTmp As String = GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Function
    ''' <summary>
    ''' Forwards to oCleQvda.SetMaxlOrder. It returns True once that call returns without raising.
    ''' </summary>
    Public Overridable Function SetMaxlOrder() As Boolean
        Try
            'chiamo le query sui warehouse per settare lo sperMaxOrderLoad
            Me.oCleQvda.SetMaxlOrder()

            Return True
        Catch ex As Exception
            Dim sTmp As String = GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Function

    Public Overridable Function SettaNomeScenario() As Boolean
        Try
            ' The caption joins the translated "Dati:" label with the description that oCleQvda
            ' gives for the current nTipoScenario.
            Me.fmDati.Text = oApp.Tr(Me, 129869053696065899, "Dati:") & " " & Me.oCleQvda.GetDescrTabscen(Me.oCleQvda.nTipoScenario)
            Return True
        Catch ex As Exception
            Dim sTmp As String = GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Function

    Public Overridable Function ClearLayoute() As Boolean
        Try
            ' Clear removes every DWLAYOUTE row of dsDwlayoute, whatever its dl_tipoogg, so any
            ' Cruscotti rows held there go too. AcceptChanges then marks the table unchanged.
            Me.dsDwlayoute.Tables("DWLAYOUTE").Clear()
            Me.dsDwlayoute.AcceptChanges()
            Return True
        Catch ex As Exception
            Dim sTmp As String = GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Function

    ''' <summary>
    ''' Rewrites the pivot layout from scratch. Only fields for which
    ''' RicercaSelezDimeColCalcFromAlias returns True are stored. A visible field stores its area,
    ''' its position in the area, its descending sort and its filters. A hidden field stores only
    ''' Visible "0".
    ''' </summary>
    Public Overridable Function SalvaLayoute() As Boolean
        Dim sNomeOgg As String = ""
        Dim sVal As String = ""
        Dim nIdxCol As Integer
        Dim nIdxFilter As Integer
        Dim arrFilters As New List(Of String)
        Dim bT As Boolean
        Try
            Me.ClearLayoute()

            For nIdxCol = 0 To Me.cePivt.NTSGetlistPivotCount - 1
                sNomeOgg = Me.cePivt.NTSGetName(nIdxCol)
                sVal = Me.cePivt.NTSGetVisible(nIdxCol)

                ' NTSGetVisible returns text. CBool accepts "True"/"False" or numeric text. Any
                ' other value raises and ends the save through the handler.
                If CBool(sVal) = True Then
                    bT = Me.oCleQvda.RicercaSelezDimeColCalcFromAlias(sNomeOgg)
                    If bT = True Then
                        sVal = NTSCStr(Me.cePivt.NTSGetArea(nIdxCol))
                        Me.oCleQvda.AggioLayoute("DimFact", sNomeOgg, "Axis", sVal)

                        sVal = NTSCStr(Me.cePivt.NTSGetAreaIndex(nIdxCol))
                        Me.oCleQvda.AggioLayoute("DimFact", sNomeOgg, "Pos", sVal)

                        sVal = NTSCStr(Me.cePivt.NTSGetSortOrder(nIdxCol))
                        ' A Descending row is written only when the sort order converts to True.
                        ' An ascending field therefore has no row, and CaricaLayoute leaves its
                        ' order as it is.
                        If CBool(sVal) = True Then
                            Me.oCleQvda.AggioLayoute("DimFact", sNomeOgg, "Descending", sVal)
                        End If

                        If Me.cePivt.NTSGetFilterValuesHasFilter(nIdxCol) = True Then
                            ' The "-1" follows the VB numeric form of True. CBool("-1") gives
                            ' True, which is how CaricaLayoute reads it back.
                            If Me.cePivt.NTSGetFilterValuesLenghtIncluded(nIdxCol) = True Then
                                Me.oCleQvda.AggioLayoute("DimFact", sNomeOgg, "InvertFilterSelection", "-1")
                            End If

                            ' Each filter value becomes its own Filter row under the same field
                            ' name. CaricaLayoute later reads them back as one array through
                            ' GetLayouteProprietaRange.
                            arrFilters = Me.cePivt.NTSGetFilterValuesValues(nIdxCol)
                            For nIdxFilter = 0 To arrFilters.Count - 1
                                Me.oCleQvda.AggioLayoute("DimFact", sNomeOgg, "Filter", arrFilters(nIdxFilter))
                            Next
                        End If
                    End If
                Else
                    ' For a hidden field, the area, position and filters are not stored. Only the
                    ' visibility is kept.
                    bT = Me.oCleQvda.RicercaSelezDimeColCalcFromAlias(sNomeOgg)
                    If bT = True Then
                        Me.oCleQvda.AggioLayoute("DimFact", sNomeOgg, "Visible", "0")
                    End If
                End If
            Next

            'salvo flag auto resize 
            If Me.oCleQvda.bAdattaLarghezza = True Then
                ' The object name is a single space, which marks this as a pivot-wide property.
                ' CaricaLayoute looks it up with the same " " name and tests for "-1".
                Me.oCleQvda.AggioLayoute("Pivot", " ", "AdattaLarghezza", "-1")
            Else
                Me.oCleQvda.AggioLayoute("Pivot", " ", "AdattaLarghezza", "0")
            End If

            Return True
        Catch ex As Exception
            Dim sTmp As String = GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Function

    ''' <summary>
    ''' Reapplies the stored layout to fields that already exist in cePivt, so it must run after the
    ''' fields are created. Fields are matched by name, and only names that
    ''' RicercaSelezDimeColCalcFromAlias accepts are used. sNomeOgg serves as the output buffer for
    ''' every property value, not as a name.
    ''' </summary>
    Public Overridable Function CaricaLayoute() As Boolean
        Dim sNomeOgg As String = ""
        Dim dsLayoute As DataSet = Nothing
        Dim drLayoute() As DataRow = Nothing
        Dim m_tipocampo As String = ""
        Dim nIdxCol As Integer
        Dim bT As Boolean
        Try

            ' dsLayoute starts as Nothing and must be filled by this call. If it is not, reading
            ' its table on the next line raises and the method returns False.
            Me.oCleQvda.GetLayouteAxisOrder(dsLayoute)

            Dim nIdxRow As Integer
            Dim datarowLayoute As DataRow

            For nIdxRow = 0 To dsLayoute.Tables("DWLAYOUTE").Rows.Count - 1
                datarowLayoute = dsLayoute.Tables("DWLAYOUTE").Rows(nIdxRow)
                bT = Me.oCleQvda.RicercaSelezDimeColCalcFromAlias(NTSCStr(datarowLayoute("dl_nomeogg")))
                If bT = True Then
                    ' The Pos value comes back as text and is converted with NTSCInt. dl_valprop
                    ' of the current axis row is passed as the area.
                    bT = Me.oCleQvda.GetLayouteProprietaValore("DimFact", NTSCStr(datarowLayoute("dl_nomeogg")), "Pos", sNomeOgg)
                    If bT = True Then
                        Me.cePivt.NTSSetAreaPosition(NTSCStr(datarowLayoute("dl_nomeogg")), NTSCStr(datarowLayoute("dl_valprop")), NTSCInt(sNomeOgg))
                    End If

                    bT = Me.oCleQvda.GetLayouteProprietaValore("DimFact", NTSCStr(datarowLayoute("dl_nomeogg")), "Descending", sNomeOgg)
                    If bT = True Then
                        ' Only a True value is applied, which matches the save side, where only a
                        ' descending sort is stored.
                        If CBool(sNomeOgg) = True Then
                            Me.cePivt.NTSSetSortOrder(NTSCStr(datarowLayoute("dl_nomeogg")), CBool(sNomeOgg))
                        End If
                    End If

                    bT = Me.oCleQvda.GetLayouteProprietaValore("DimFact", NTSCStr(datarowLayoute("dl_nomeogg")), "InvertFilterSelection", sNomeOgg)
                    If bT = True Then
                        If CBool(sNomeOgg) = True Then
                            Me.cePivt.NTSSetFilterValuesFilterTypeIncluded(NTSCStr(datarowLayoute("dl_nomeogg")), True)
                        End If
                    End If

                    bT = Me.oCleQvda.GetLayouteProprietaRange("DimFact", NTSCStr(datarowLayoute("dl_nomeogg")), "Filter", drLayoute)
                    If bT = True Then
                        ' Filter values are passed with the field's data type from the dataset. If
                        ' the type lookup fails, that field's filters are not restored.
                        bT = Me.oCleQvda.GetDataTypeNameInDataSet(NTSCStr(datarowLayoute("dl_nomeogg")), m_tipocampo)
                        If bT = True Then
                            For nIdxCol = 0 To drLayoute.Length - 1
                                Me.cePivt.NTSSetFilterValuesValues(NTSCStr(datarowLayoute("dl_nomeogg")), NTSCStr(drLayoute(nIdxCol)("dl_valprop")), m_tipocampo)
                            Next
                        End If
                    End If
                End If
                datarowLayoute = Nothing
            Next

            ' Only Visible rows whose value converts to False are applied. For example, a stored
            ' "0" gives CBool("0") = False, so the field is hidden. Every other field keeps its
            ' current visibility.
            bT = Me.oCleQvda.GetLayouteProprietaListAlias("DimFact", "Visible", drLayoute)
            If bT = True Then
                For nIdxCol = 0 To drLayoute.Length - 1
                    Dim m_datarow As DataRow = drLayoute(nIdxCol)
                    bT = Me.oCleQvda.RicercaSelezDimeColCalcFromAlias(NTSCStr(m_datarow("dl_nomeogg")))
                    If bT = True Then
                        Dim m_visible As Boolean = CBool(m_datarow("dl_valprop"))
                        If m_visible = False Then
                            Me.cePivt.NTSSetVisible(NTSCStr(m_datarow("dl_nomeogg")), m_visible)
                        End If
                    End If
                    m_datarow = Nothing
                Next
            End If

            ' A missing AdattaLarghezza row, or any value other than "-1", sets bAdattaLarghezza
            ' to False.
            bT = Me.oCleQvda.GetLayouteProprietaValore("Pivot", " ", "AdattaLarghezza", sNomeOgg)
            If bT = True Then
                If sNomeOgg = "-1" Then
                    Me.oCleQvda.bAdattaLarghezza = True
                Else
                    Me.oCleQvda.bAdattaLarghezza = False
                End If
            Else
                Me.oCleQvda.bAdattaLarghezza = False
            End If

            'forzo prefilter vuoto
            Me.cePivt.NTSSetPrefilter("")

            Return True
        Catch ex As Exception
            Dim sTmp As String = GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Function


    ''' <summary>
    ''' Removes only the rows with dl_tipoogg = 'Cruscotti' and leaves the pivot layout rows alone.
    ''' Select returns a detached array, so deleting inside the loop does not shift the indexes.
    ''' AcceptChanges then drops the rows that Delete marked as Deleted.
    ''' </summary>
    Public Overridable Function ClearLayouteCruscotti() As Boolean
        Dim nIdxRow As Integer
        Dim drLayoute() As DataRow
        Try
            drLayoute = Me.dsDwlayoute.Tables("DWLAYOUTE").Select("dl_tipoogg = 'Cruscotti'", "dl_progr DESC")

            For nIdxRow = 0 To drLayoute.Length - 1
                drLayoute(nIdxRow).Delete()
            Next
            Me.dsDwlayoute.AcceptChanges()
            Return True
        Catch ex As Exception
            Dim sTmp As String = GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Function

    ''' <summary>
    ''' Stores the font size of each of the four dashboard panels. A size of 0 writes no row, and
    ''' CaricaLayouteCruscotti maps a missing row back to 0, so both sides treat 0 as "not set".
    ''' </summary>
    Public Overridable Function SalvaLayouteCruscotti() As Boolean
        Try
            Me.ClearLayouteCruscotti()

            If Me.nFontSizeSxUp <> 0 Then
                Me.oCleQvda.AggioLayoute("Cruscotti", "ceCrusSxUp", "FontSize", NTSCStr(Me.nFontSizeSxUp))
            End If
            If Me.nFontSizeDxUp <> 0 Then
                Me.oCleQvda.AggioLayoute("Cruscotti", "ceCrusDxUp", "FontSize", NTSCStr(Me.nFontSizeDxUp))
            End If
            If Me.nFontSizeSxDw <> 0 Then
                Me.oCleQvda.AggioLayoute("Cruscotti", "ceCrusSxDw", "FontSize", NTSCStr(Me.nFontSizeSxDw))
            End If
            If Me.nFontSizeDxDw <> 0 Then
                Me.oCleQvda.AggioLayoute("Cruscotti", "ceCrusDxDw", "FontSize", NTSCStr(Me.nFontSizeDxDw))
            End If

            Return True
        Catch ex As Exception
            Dim sTmp As String = GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Function

    ''' <summary>
    ''' For each panel, a missing row or a stored "0" gives 0, and any other value is converted with
    ''' NTSCInt. sVal is reused between lookups, but it is read only when the lookup returned True.
    ''' </summary>
    Public Overridable Function CaricaLayouteCruscotti() As Boolean
        Dim sVal As String = ""
        Dim bT As Boolean
        Try
            bT = Me.oCleQvda.GetLayouteProprietaValore("Cruscotti", "ceCrusSxUp", "FontSize", sVal)
            If bT = True Then
                If sVal <> "0" Then
                    Me.nFontSizeSxUp = NTSCInt(sVal)
                Else
                    Me.nFontSizeSxUp = 0
                End If
            Else
                Me.nFontSizeSxUp = 0
            End If

            bT = Me.oCleQvda.GetLayouteProprietaValore("Cruscotti", "ceCrusDxUp", "FontSize", sVal)
            If bT = True Then
                If sVal <> "0" Then
                    Me.nFontSizeDxUp = NTSCInt(sVal)
                Else
                    Me.nFontSizeDxUp = 0
                End If
            Else
                Me.nFontSizeDxUp = 0
            End If
            bT = Me.oCleQvda.GetLayouteProprietaValore("Cruscotti", "ceCrusSxDw", "FontSize", sVal)
            If bT = True Then
                If sVal <> "0" Then
                    Me.nFontSizeSxDw = NTSCInt(sVal)
                Else
                    Me.nFontSizeSxDw = 0
                End If
            Else
                Me.nFontSizeSxDw = 0
            End If

            bT = Me.oCleQvda.GetLayouteProprietaValore("Cruscotti", "ceCrusDxDw", "FontSize", sVal)
            If bT = True Then
                If sVal <> "0" Then
                    Me.nFontSizeDxDw = NTSCInt(sVal)
                Else
                    Me.nFontSizeDxDw = 0
                End If
            Else
                Me.nFontSizeDxDw = 0
            End If

            Return True
        Catch ex As Exception
            Dim sTmp As String = GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Function
#End Region

#Region "Original Methods"
    ''' <summary>
    ''' Does nothing while bFactsCreati is True, so callers can run it repeatedly. Otherwise it
    ''' rebuilds the whole pivot in this order: clear memory and the pivot, create the base fields,
    ''' add the calculated columns, reapply the layout, bind and assign the data, expand all, then
    ''' run CreaFactsPostAssegnaDati. The Finally block resets bPivotHasChanges after both success
    ''' and failure, so the rebuild itself is never left marked as a change.
    ''' </summary>
    Public Overridable Function CreaFacts() As Boolean
        Dim dsTabdime As DataSet = Nothing
        Try
            If Me.bFactsCreati = True Then
                Return True
            End If

            'svuoto in memoria i dati pivot
            Me.oCleQvda.SvuotaMemoria()

            'svuoto la lista della pivot, gli areaplace e tutti i dati
            Me.SvuotaPivot()

            'questa funzione aggiunge gli oggetti controls
            'recordset in memoria
            'e la lista di setting della pivot
            Dim nIdxCol As Integer
            Dim bT As Boolean
            ' One pivot field is created per DWAREHE column. If any create, add or set call
            ' returns False, the loop stops and later columns get no field, but the calculated
            ' columns and the layout are still loaded.
            For nIdxCol = 0 To Me.oCleQvda.dsDwarehe.Tables("DWAREHE").Columns.Count - 1
                'devo reperire il datarow di tabdime in base all'alias
                bT = Me.oCleQvda.RicercaTabdimeFromAlias(NTSCStr(Me.oCleQvda.dsDwarehe.Tables("DWAREHE").Columns(nIdxCol).ColumnName), dsTabdime)

                If bT = True Then
                    ' Only the first TABDIME row that matches the alias is used to set the column
                    ' properties.
                    Me.oCleQvda.SetLogicaProprietaColonne(dsTabdime.Tables("TABDIME").Rows(0))
                Else
                    ' The dataorastorico column has no TABDIME row, so it gets fixed properties:
                    ' date type, position "0" and visible "S". Any other unmatched column has all
                    ' of these properties blanked.
                    If NTSCStr(Me.oCleQvda.dsDwarehe.Tables("DWAREHE").Columns(nIdxCol).ColumnName) = "dataorastorico" Then
                        Me.oCleQvda.strTipo = "D"
                        Me.oCleQvda.strCaption = "DataOra Storico"
                        Me.oCleQvda.strFormat = ""
                        Me.oCleQvda.strPosColonna = "0"
                        Me.oCleQvda.strVisible = "S"
                    Else
                        Me.oCleQvda.strTipo = ""
                        Me.oCleQvda.strCaption = ""
                        Me.oCleQvda.strFormat = ""
                        Me.oCleQvda.strPosColonna = ""
                        Me.oCleQvda.strVisible = ""
                    End If
                End If

                ' The strTipo/strCaption/strFormat/strPosColonna/strVisible members of oCleQvda
                ' are scratch state shared between calls. They are set just above and read by the
                ' calls below, so this order must be kept.
                Me.oCleQvda.RidefinisciSetVarNTSPivot()
                With Me.oCleQvda.dsDwarehe.Tables("DWAREHE").Columns(nIdxCol)
                    ' For base columns, the DWAREHE column name is passed as both the field name
                    ' and the alias.
                    bT = Me.cePivt.NTSCreaColonnaPivotGridField(Me.oCleQvda.strCaption, NTSCStr(.ColumnName), NTSCStr(.ColumnName), Me.oCleQvda.strPosColonna, Me.oCleQvda.strVisible, Me.oCleQvda.strTipo)
                End With
                If bT = False Then
                    Exit For
                End If
                'aggiungo il controllo alla variabile di outer
                bT = Me.cePivt.NTSAddGridControlPivotGridField(Me.cePivt.NTSGetlistPivotCount - 1)
                ' Index NTSGetlistPivotCount - 1 assumes that the field just created is the last
                ' one in the pivot list.
                If bT = False Then
                    Exit For
                End If


                ' Base columns get an empty formula. Only calculated columns pass strFormula.
                bT = Me.cePivt.NTSSetVarPivotGridField(Me.cePivt.NTSGetlistPivotCount - 1, Me.oCleQvda.strTipo, Me.oCleQvda.strFormat, "", Me.oCleQvda.dttComboColo, Me.oCleQvda.strCaptionColumn)
                If bT = False Then
                    Exit For
                End If
            Next

            ' Calculated columns are added after the base fields, and the layout is loaded after
            ' both. This is because the layout is applied by field name to fields that must
            ' already exist.
            Me.CaricaColonneCalc()

            Me.CaricaLayoute()

            'assegno dataset alla pivot
            Me.cePivt.dsPivt = Me.oCleQvda.dsDwarehe

            'assegno i dati alla pivot
            Me.cePivt.NTSAssegnaDatiAPivot()

            'expand all
            Me.cePivt.NTSExpandAll()

            'creazione facts post assegnazione dati
            Me.CreaFactsPostAssegnaDati()

            ' The flag is set only when the whole sequence succeeds. An exception leaves it False,
            ' so the next call tries again.
            Me.bFactsCreati = True

            Return True
        Catch ex As Exception
            Dim sTmp As String = GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        Finally
            Me.cePivt.bPivotHasChanges = False
        End Try
    End Function

    ''' <summary>
    ''' Clears the pivot list, the grid fields and the assigned data, in that order. Each step runs
    ''' only if the one before it did not raise.
    ''' </summary>
    Public Overridable Function SvuotaPivot() As Boolean
        Try
            Me.cePivt.NTSSvuotaListaPivot()
            Me.cePivt.NTSSvuotaPivotGridField()
            Me.cePivt.NTSRimuoviDatiAPivot()
            Return True
        Catch ex As Exception
            Dim sTmp As String = GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Function


    ''' <summary>
    ''' Opens FRMDWCALC modally to create a calculated column. The dialog shares the oCleQvda entity
    ''' with this form. AggiornaCalc runs whatever the dialog returns, and the Finally block
    ''' disposes the dialog even if an error occurs.
    ''' </summary>
    Public Overridable Sub NuovoCalc()
        Dim frmDwCalc As FRMDWCALC = Nothing
        Dim objeCld As New CLE__CLDP
        Try
            frmDwCalc = CType(Me.NTSNewFormModal("FRMDWCALC"), FRMDWCALC)
            ' The edit mode is set on the shared entity before the dialog is initialised and
            ' shown.
            Me.oCleQvda.nCalcEditmode = enumQDWEditModalitaCalc.NuovaCalc
            frmDwCalc.Init(Me.oMenu, objeCld, Me.DittaCorrente)
            frmDwCalc.InitEntity(Me.oCleQvda)
            frmDwCalc.ShowDialog()
            Me.AggiornaCalc()
        Catch ex As Exception
            Dim sTmp As String = GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        Finally
            If Not frmDwCalc Is Nothing Then
                frmDwCalc.Dispose()
            End If
            frmDwCalc = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' Does nothing when the shared DWCAMCAL table is empty. Otherwise the current grid row's
    ''' cc_progr tells the dialog which calculated column to show.
    ''' </summary>
    Public Overridable Sub ApriCalc()
        Dim frmDwCalc As FRMDWCALC = Nothing
        Dim objeCld As New CLE__CLDP
        Try
            If Me.oCleQvda.dsDwcamcalShared.Tables("DWCAMCAL").Rows.Count > 0 Then
                frmDwCalc = CType(Me.NTSNewFormModal("FRMDWCALC"), FRMDWCALC)
                Me.oCleQvda.nCalcEditmode = enumQDWEditModalitaCalc.VisualizzaCalc
                Me.oCleQvda.lCalcProgr = NTSCInt(Me.grvCalc.NTSGetCurrentDataRow.Item("cc_progr"))
                frmDwCalc.Init(Me.oMenu, objeCld, Me.DittaCorrente)
                frmDwCalc.InitEntity(Me.oCleQvda)
                frmDwCalc.ShowDialog()
                Me.AggiornaCalc()
            End If
        Catch ex As Exception
            Dim sTmp As String = GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        Finally
            If Not frmDwCalc Is Nothing Then
                frmDwCalc.Dispose()
            End If
            frmDwCalc = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' Deletes the current calculated column and its stored layout. The alias is read first, from
    ''' the row at dcDwcamcal.Position, because the row is gone once the delete succeeds. Clearing
    ''' bFactsCreati makes the next CreaFacts rebuild without that column.
    ''' </summary>
    Public Overridable Sub CancellaCalc()
        Dim sAlias As String = ""
        Try
            If Me.grvCalc.NTSGetCurrentDataRow Is Nothing Then Return
            sAlias = NTSCStr(Me.dsDwcamcal.Tables("DWCAMCAL").Rows(Me.dcDwcamcal.Position).Item("cc_alias"))
            If Me.grvCalc.NTSDeleteRigaCorrente(Me.dcDwcamcal, True) = False Then Return

            Me.oCleQvda.CalcSalva(True)
            Me.bFactsCreati = False

            If sAlias <> "" Then
                ' An empty alias skips removing the layout properties, so no property rows are
                ' removed by name for it.
                Me.oCleQvda.LayouteProprietaDeleteAll(sAlias, True)
            End If
            Me.grCalc.Focus()
        Catch ex As Exception
            Dim sTmp As String = GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Sub

    ''' <summary>
    ''' Forwards to oCleQvda.AggiornaCalc, then clears bFactsCreati so that the next CreaFacts
    ''' rebuilds the pivot with the current calculated columns.
    ''' </summary>
    Public Overridable Function AggiornaCalc() As Boolean
        Try
            Me.oCleQvda.AggiornaCalc()
            Me.bFactsCreati = False
            Return True
        Catch ex As Exception
            Dim sTmp As String = GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Function

    ''' <summary>
    ''' Adds one pivot field per row of the shared DWCAMCAL table. Each row first loads its
    ''' properties into the oCleQvda scratch members, then creates the field from the lowercased
    ''' cc_alias1 and cc_alias. The load is all-or-nothing: if strCampiNonPresenti is not empty
    ''' after the loop, the user sees the list of missing fields and every calculated column is
    ''' removed again. Like CreaFacts, it leaves bPivotHasChanges False.
    ''' </summary>
    Public Overridable Sub CaricaColonneCalc()
        Dim nIdxRow As Integer
        Dim bT As Boolean
        Try
            'svuoto le colonne calcolate della pivot
            Me.SvuotaColonneCalc()

            For nIdxRow = 0 To Me.oCleQvda.dsDwcamcalShared.Tables("DWCAMCAL").Rows.Count - 1
                Me.oCleQvda.SetLogicaProprietaColonnePivotCalc(Me.oCleQvda.dsDwcamcalShared.Tables("DWCAMCAL").Rows(nIdxRow))

                ''settaggio di tutte le colonne calcolate x la pivot field
                Me.oCleQvda.RidefinisciSetVarNTSPivot()


                With Me.oCleQvda.dsDwcamcalShared.Tables("DWCAMCAL").Rows(nIdxRow)
                    'definisco e salvo campi colonne
                    bT = Me.cePivt.NTSCreaColonnaPivotGridField(Me.oCleQvda.strCaption, NTSCStr(.Item("cc_alias1")).ToLower, NTSCStr(.Item("cc_alias")).ToLower, Me.oCleQvda.strPosColonna, Me.oCleQvda.strVisible, Me.oCleQvda.strTipo)

                    If bT = False Then
                        Exit For
                    End If
                End With

                ' As with the base fields, the new field is assumed to be last in the pivot list.
                bT = Me.cePivt.NTSAddGridControlPivotGridField(Me.cePivt.NTSGetlistPivotCount - 1)
                If bT = False Then
                    Exit For
                End If

                ' CheckColonneFormulaPivot runs between adding the field and setting its
                ' variables. The call that follows reads strFormula.
                Me.CheckColonneFormulaPivot()

                'aggiungo il controllo alla variabile di outer
                bT = Me.cePivt.NTSSetVarPivotGridField(Me.cePivt.NTSGetlistPivotCount - 1, Me.oCleQvda.strTipo, Me.oCleQvda.strFormat, Me.oCleQvda.strFormula, Me.oCleQvda.dttComboColo, Me.oCleQvda.strCaptionColumn)
                If bT = False Then
                    Exit For
                End If
            Next

            ' The missing names are shown between "|" marks. Then SvuotaColonneCalc drops all
            ' calculated columns, not only the ones that failed.
            If Me.oCleQvda.strCampiNonPresenti <> "" Then
                Me.oApp.MsgBoxInfo(Me.oApp.Tr(Me, 129240072323302003, "Attenzione! colonne calcolate non caricate. " & vbNewLine & " Nelle formule delle colonne calcolate ci sono fact e dimensioni non selezionati nel tab '1 - Dati'. Selezionare tali campi: " & vbNewLine & "|" & Me.oCleQvda.strCampiNonPresenti & "|"))
                Me.SvuotaColonneCalc()
            End If
        Catch ex As Exception
            Dim sTmp As String = GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        Finally
            Me.cePivt.bPivotHasChanges = False
        End Try
    End Sub

    ''' <summary>
    ''' Removes only the calculated columns from the pivot list and grid fields. It also resets
    ''' strCampiNonPresenti, so each CaricaColonneCalc starts with an empty list of missing fields.
    ''' </summary>
    Public Overridable Function SvuotaColonneCalc() As Boolean
        Try
            Me.cePivt.NTSSvuotaListaPivotColonneCalc()
            Me.cePivt.NTSSvuotaPivotGridFieldColonneCalc()
            Me.oCleQvda.strCampiNonPresenti = ""
            Return True
        Catch ex As Exception
            Dim sTmp As String = GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Function

#End Region

End Class
