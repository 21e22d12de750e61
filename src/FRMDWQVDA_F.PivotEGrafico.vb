' Drives the pivot grid and the chart of the analysis form, and keeps both in step with the
' settings held on oCleQvda. The pivot helpers apply width, scrolling and background choices,
' check the field names used in the formula, and turn a double-clicked cell into a filtered detail
' query shown in a modal form. On the chart side, the pivot's cell values are read into a DataSet,
' one series is built per value column, and the pie and label options are applied last. Column
' settings pass through shared fields on oCleQvda: SetLogicaProprietaColonne fills them and the
' following RidefinisciSetVar call reads them, so that order must hold. Each method sends
' exceptions to GestError, and a Boolean function then returns its default False.
Imports DevExpress.XtraBars
Imports SytaVan.CLN__STD
Imports SytaVan.CLN__STR
Imports SytaVan.CLE__CLDP
Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.Controls
Imports DevExpress.XtraEditors.DXErrorProvider
Imports SytaVan.CLN__STD.SortOrder
Imports System.Text.RegularExpressions
Imports System.text
Imports DevExpress.XtraGrid
Imports DevExpress.Utils
Imports DevExpress.XtraBars.Docking
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraCharts
Imports System.Data
Imports System.Math
Imports SytaVan.CLNFRMWCHIL
Imports SytaVan.CLN__MENU
Imports SytaVan.CLE__APP
Imports SytaVan.CLN__IMG
Imports SytaVan.CLN_XML

Partial Public Class FRMDWQVDA_F
    Inherits FRM__CHIL


    ''' <summary>
    ''' Returns True only when ControlloDati passes, all five hide columns are visible and
    ''' strAlimSolofsel is "S". If ControlloDati fails, it returns False without this method showing
    ''' a message. Otherwise, when any condition is missing, it explains the needed settings and
    ''' returns False.
    ''' </summary>
    Public Overridable Function CheckVisNascondi() As Boolean
        Try
            If Not ControlloDati() Then Return False
            If xx_datnascondi.Visible And xx_pernascondi.Visible And xx_clinascondi.Visible And xx_pronascondi.Visible And xx_docnascondi.Visible And oCleQvda.strAlimSolofsel = "S" Then Return True
            oApp.MsgBoxErr(oApp.Tr(Me, 129203875337411955, "Per abilitare la possibilità di nascondere fact e dimensioni non utilizzati" & vbCrLf & "Rendere visibili le colonne 'Nascondi' delle griglie fact e dimensioni" & vbCrLf & "Altre impostazioni statistiche -> Selezionare il flag 'Estrai solo dati selezionati'"))
            Return False
        Catch ex As Exception
            Dim strMsgErr As String = GestError(ex, Me, , oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Function

    ''' <summary>
    ''' Clears the entity's own change state, then the pivot and dashboard change flags, so that no
    ''' pending-change state survives a save or reload.
    ''' </summary>
    Public Overridable Function ResetHasChanges() As Boolean
        Try
            oCleQvda.ResetHasChanges()
            cePivt.bPivotHasChanges = False
            oCleQvda.bCruscottiHasChanges = False
            Return True
        Catch ex As Exception
            Dim strMsgErr As String = GestError(ex, Me, , oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Function

    ''' <summary>
    ''' Splits the formula on "[" and keeps the trimmed text before the next "]". For example,
    ''' "[Qta]*[Prezzo]" yields "", "Qta]*" and "Prezzo]", which gives the names Qta and Prezzo.
    ''' Each name that NTSIsExistDataField leaves with bTrovato False is appended, with a leading
    ''' space, to strCampiNonPresenti. That string is never cleared here, and the method returns
    ''' True whatever it finds.
    ''' </summary>
    Public Overridable Function CheckColonneFormulaPivot() As Boolean
        Dim bTrovato As Boolean = False
        Dim result As Boolean = False
        Dim intPos As Integer
        Dim strcampostmp As String = ""
        Try
            Dim sep() As Char = {"["c}
            ' A piece with no "]" (text before the first "[" or an unclosed bracket) has intPos 0
            ' and is ignored.
            Dim mySplit() As String = oCleQvda.strFormula.Split(sep)
            For intIndex As Integer = 0 To mySplit.Length - 1
                If mySplit(intIndex) <> "" Then
                    intPos = InStr(mySplit(intIndex), "]")
                    If intPos > 0 Then
                        strcampostmp = Mid(mySplit(intIndex), 1, intPos - 1).Trim
                        If strcampostmp <> "" Then
                            result = cePivt.NTSIsExistDataField(strcampostmp, bTrovato)
                            If Not result Or (result And Not bTrovato) Then
                                If Not bTrovato Then
                                    oCleQvda.strCampiNonPresenti = oCleQvda.strCampiNonPresenti & " " & strcampostmp
                                End If
                            End If
                        End If
                    End If
                End If
            Next
            Return True
        Catch ex As Exception
            Dim strMsgErr As String = GestError(ex, Me, , oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Function

    ''' <summary>
    ''' Builds the filter for the detail view of the focused pivot cell. Each row/column dimension
    ''' value becomes a WHERE fragment, and these fragments replace the GROUP BY part of the query
    ''' from CreaQueryCellDblClick.
    ''' </summary>
    Public Overridable Function pivtCellDblClick() As Boolean
        Dim frmDWDETT_ As FRMDWDETT = Nothing
        Dim nIndexColV As Integer
        Dim nIndexTrattino As Integer
        Dim nIndex As Integer
        Dim cleEventArgs As New CLE__CLDP
        Dim strWhereFat As String = ""
        Dim strValueColonnaSort As String = ""
        Dim strHelp As String = ""
        Dim strSort As String = ""
        Dim dsTabDime As DataSet = Nothing
        Dim strPrefixConH As String = ""
        Dim strValueColonna As String = ""
        Try
            If Not pivtCellDblClickTestStoricizzati() Then Return False
            Cursor = System.Windows.Forms.Cursors.WaitCursor
            ' Only a numeric cell value can be drilled into. An empty cell stops here with a
            ' message.
            If Not IsNumeric(cePivt.NTSGetFocusedCellValue) Then
                strHelp = oApp.Tr(Me, 130427365621339034, "Attenzione!" & vbCrLf & "Il valore della cella è nullo." & vbCrLf & "Visualizzazione dettaglio movimenti non possibile.")
                oApp.MsgBoxErr(strHelp)
                Return False
            End If
            ' For a value field other than the three count fields, its tb_fieldname is kept so the
            ' detail later excludes rows where that field is 0.
            If LCase(cePivt.NTSGetFocusedCellDataField) <> "numero" And LCase(cePivt.NTSGetFocusedCellDataField) <> "numero_mov" And LCase(cePivt.NTSGetFocusedCellDataField) <> "numero_rec" Then
                If oCleQvda.RicercaTabdimeFromAlias(cePivt.NTSGetFocusedCellDataField, dsTabDime) Then
                    If dsTabDime.Tables("TABDIME").Rows.Count > 0 Then strPrefixConH = NTSCStr(dsTabDime.Tables("TABDIME").Rows(0).Item("tb_fieldname"))
                End If
            End If
            ' This call fills dsDoubleClick, and each TABELLA row gives one dimension's alias and
            ' value to filter on.
            cePivt.NTSCellDoubleClick()
            For nIndex = 0 To cePivt.dsDoubleClick.Tables("TABELLA").Rows.Count - 1
                If oCleQvda.RicercaTabdimeFromAlias(NTSCStr(cePivt.dsDoubleClick.Tables("TABELLA").Rows(nIndex).Item("alias")), dsTabDime) Then
                    oCleQvda.SetLogicaProprietaColonne(dsTabDime.Tables("TABDIME").Rows(0))
                Else
                    oCleQvda.strTipo = ""
                    oCleQvda.strCaption = ""
                    oCleQvda.strFormat = ""
                    oCleQvda.strVisible = ""
                End If
                oCleQvda.RidefinisciSetVarNTSGridColumn()
                If dsTabDime.Tables("TABDIME").Rows.Count > 0 Then
                    With dsTabDime.Tables("TABDIME").Rows(0)
                        ' Dimensions of group 5 add no filter.
                        If NTSCInt(.Item("tb_gruppo")) <> 5 Then
                            strValueColonna = NTSCStr(cePivt.dsDoubleClick.Tables("TABELLA").Rows(nIndex).Item("value"))
                            oCleQvda.bTabdimeCustom = oCleQvda.IsTabdimeCustom(NTSCStr(.Item("tb_coddimd")))
                            ' xx_valcombo tells how the value is displayed: C is the code alone, D
                            ' is description only (which cannot be filtered, so it aborts), E is
                            ' "code - description", and F or a blank is "description - code".
                            Select Case NTSCStr(.Item("xx_valcombo"))
                                Case "C"
                                    ' The value "***" is filtered with GetStringSqlDefault for the
                                    ' field instead of an equality on the value.
                                    If strValueColonna <> "***" Then
                                        strWhereFat = strWhereFat & oCleQvda.SFilter(NTSCStr(.Item("tb_fieldname")), strValueColonna, NTSCStr(oCleQvda.strTipo))
                                    Else
                                        strWhereFat = strWhereFat & oCleQvda.GetStringSqlDefault(NTSCStr(.Item("tb_fieldname")), NTSCStr(oCleQvda.strTipo))
                                    End If
                                Case "D"
                                    oApp.MsgBoxErr(oApp.Tr(Me, 129212432245864414, "Il dettaglio non puo' essere visualizzato se i campi contengono solo la descrizione."))
                                    Return False
                                Case "E"
                                    ' A trailing double space becomes " .", so "AB  " turns into
                                    ' "AB .". The code part before " - " is then taken. For
                                    ' example, "A01 - Rossi" has " - " at 4, and Left(...,4)
                                    ' trimmed gives "A01".
                                    If Right(strValueColonna, 2) = "  " Then strValueColonna = Mid(strValueColonna, 1, Len(strValueColonna) - 1) & "."
                                    If Trim(strValueColonna) <> "***" Then
                                        nIndexTrattino = InStr(1, strValueColonna, " - ")
                                        strValueColonnaSort = Trim(Left(strValueColonna, nIndexTrattino))
                                        strWhereFat = strWhereFat & oCleQvda.SFilter(NTSCStr(.Item("tb_fieldname")), Trim(strValueColonnaSort), NTSCStr(oCleQvda.strTipo))
                                    Else
                                        strWhereFat = strWhereFat & oCleQvda.GetStringSqlDefault(NTSCStr(.Item("tb_fieldname")), NTSCStr(oCleQvda.strTipo))
                                    End If
                                Case "F", " "
                                    ' A leading double space is turned into ". ", so the value
                                    ' does not start with two blanks.
                                    If Left(strValueColonna, 2) = "  " Then strValueColonna = "." & Mid(strValueColonna, 2)
                                    ' Scans the trimmed value backwards for the last " - " and
                                    ' stops on its second space. For example, in "Rossi - A01"
                                    ' (length 11) it stops at 8, and Right takes 11-8 chars,
                                    ' "A01". With no separator the loop ends at 0 and the whole
                                    ' value is used.
                                    For nIndexColV = Len(Trim(strValueColonna)) To 1 Step -1
                                        If Mid(Trim(strValueColonna), nIndexColV, 1) = " " Then
                                            If Mid(Trim(strValueColonna), nIndexColV - 1, 1) = "-" Then
                                                If Mid(Trim(strValueColonna), nIndexColV - 2, 1) = " " Then Exit For
                                            End If
                                        End If
                                    Next
                                    nIndexTrattino = nIndexColV
                                    strValueColonnaSort = Right(strValueColonna, Len(strValueColonna) - nIndexTrattino)
                                    If Trim(strValueColonnaSort) <> "***" Then
                                        ' The document key is fixed width: 1 char tipork, 4 chars
                                        ' anno, 1 char serie, then up to 9 chars numdoc.
                                        ' "A2023B000000123" splits into A / 2023 / B / 000000123.
                                        If NTSCStr(cePivt.dsDoubleClick.Tables("TABELLA").Rows(nIndex).Item("alias")) = "ID_documento" Then
                                            strWhereFat = strWhereFat & oCleQvda.SFilter("dw_tipork", Left(strValueColonnaSort, 1), NTSCStr(oCleQvda.strTipo)) _
                                                          & oCleQvda.SFilter("dw_anno", Mid(strValueColonnaSort, 2, 4), NTSCStr(oCleQvda.strTipo)) _
                                                          & oCleQvda.SFilter("dw_serie", Mid(strValueColonnaSort, 6, 1), NTSCStr(oCleQvda.strTipo)) _
                                                          & oCleQvda.SFilter("dw_numdoc", Mid(strValueColonnaSort, 7, 9), NTSCStr(oCleQvda.strTipo))
                                        ElseIf NTSCStr(oCleQvda.strTipo) = "D" Then
                                            ' Date dimensions compare directly against the value
                                            ' converted by CDataSQL rather than going through
                                            ' SFilter.
                                            strWhereFat = strWhereFat & " AND " & NTSCStr(.Item("tb_fieldname")) & " = " & CDataSQL(Trim(strValueColonnaSort)) & " "
                                        Else
                                            strWhereFat = strWhereFat & oCleQvda.SFilter(NTSCStr(.Item("tb_fieldname")), Trim(strValueColonnaSort), NTSCStr(oCleQvda.strTipo))
                                        End If
                                    Else
                                        strWhereFat = strWhereFat & oCleQvda.GetStringSqlDefault(NTSCStr(.Item("tb_fieldname")), NTSCStr(oCleQvda.strTipo))
                                    End If
                            End Select
                        End If
                    End With
                End If
            Next
            oCleQvda.CreaQueryCellDblClick()
            ' Keeps everything before "WHERE" and the text from "WHERE" up to "GROUP BY", drops
            ' the grouping, and appends the dimension filters. For example, "SELECT .. FROM t
            ' WHERE a=1 GROUP BY x" becomes "SELECT .. FROM t " & "WHERE a=1 " & strWhereFat.
            ' strSQLV must contain both keywords in that order.
            Dim nIndexFrom As Integer = InStr(1, oCleQvda.strSQLV, "WHERE")
            strHelp = Right(oCleQvda.strSQLV, Len(oCleQvda.strSQLV) - (nIndexFrom - 1))
            Dim nIndexGroup As Integer = InStr(1, strHelp, "GROUP BY")
            strSort = Left(strHelp, nIndexGroup - 1)
            oCleQvda.strSQLV = Left(oCleQvda.strSQLV, nIndexFrom - 1) & strSort & strWhereFat
            If strPrefixConH <> "" Then
                oCleQvda.strSQLV = oCleQvda.strSQLV & " AND " & strPrefixConH & " <> 0"
            End If
            ' The detail form receives the whole oCleQvda entity, including the rewritten strSQLV.
            ' The Finally block disposes it and restores the cursor on every exit, including the
            ' early returns.
            frmDWDETT_ = CType(NTSNewFormModal("FRMDWDETT"), FRMDWDETT)
            frmDWDETT_.Init(oMenu, cleEventArgs, DittaCorrente, Nothing)
            frmDWDETT_.InitEntity(oCleQvda)
            frmDWDETT_.ShowDialog()
            Return True
        Catch ex As Exception
            Dim strMsgErr As String = GestError(ex, Me, , oApp.InfoError, oApp.ErrorLogFile, True)
        Finally
            If Not frmDWDETT_ Is Nothing Then frmDWDETT_.Dispose()
            frmDWDETT_ = Nothing
            Me.Cursor = Cursors.Default
        End Try
    End Function

    ''' <summary>
    ''' Without the color option, the pivot takes the hosting form's back color (the form must be an
    ''' XtraForm for the cast). With it, the pivot is white.
    ''' </summary>
    Public Overridable Sub PivotSetBackColor()
        Try
            If Not oCleQvda.bColor Then
                cePivt.NTSSetBackColor(CType(Me.FindForm(), DevExpress.XtraEditors.XtraForm).BackColor)
            Else
                cePivt.NTSSetBackColor(Drawing.Color.White)
            End If
        Catch ex As Exception
            Dim strMsgErr As String = GestError(ex, Me, , oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Sub

    Public Overridable Function PivotTestCaricata() As Boolean
        Try
            Return cePivt.NTSIsPivotCaricata()
        Catch ex As Exception
            Dim strMsgErr As String = GestError(ex, Me, , oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Function

    ''' <summary>
    ''' bAdattaLarghezza chooses between fitting the columns to their content and the default
    ''' widths.
    ''' </summary>
    Public Overridable Function AdattaLarghezza() As Boolean
        Try
            If oCleQvda.bAdattaLarghezza Then
                cePivt.NTSBestFit()
            Else
                cePivt.NTSWidthDefault()
            End If
            Return True
        Catch ex As Exception
            Dim strMsgErr As String = GestError(ex, Me, , oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Function

    ''' <summary>
    ''' Applies bFissaDimensioniRighePivot to the pivot's horizontal scrolling.
    ''' </summary>
    Public Overridable Function HScrolling() As Boolean
        Try
            cePivt.NTSHorizontalScrolling(oCleQvda.bFissaDimensioniRighePivot)
            Return True
        Catch ex As Exception
            Dim strMsgErr As String = GestError(ex, Me, , oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Function

    ''' <summary>
    ''' After the facts are assigned, the toolbar check states are first aligned with the stored
    ''' settings, then the width, scrolling and totals are applied from those same settings.
    ''' </summary>
    Public Overridable Function CreaFactsPostAssegnaDati() As Boolean
        Try
            If oCleQvda.bAdattaLarghezza Then tlbAdattaLarghezza.Checked = True Else tlbAdattaLarghezza.Checked = False
            AdattaLarghezza()
            tlbFissaDimensioniRighePivot.Checked = oCleQvda.bFissaDimensioniRighePivot
            HScrolling()
            RefreshDisattivaTotali()
            Return True
        Catch ex As Exception
            Dim strMsgErr As String = GestError(ex, Me, , oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Function

    ''' <summary>
    ''' Rebuilds the chart from the current pivot. The first RIGHE column gives the series argument
    ''' field, and each PIVOT0 column becomes one series named by RitornaNomeGrafico. The loop stops
    ''' at the first series that cannot be created, but the post-series settings are still applied.
    ''' </summary>
    Public Overridable Function CreaSeries() As Boolean
        Dim dsTabDime As DataSet = Nothing
        Dim nIndexCol As Integer
        Dim dsPivot As DataSet = Nothing
        Dim strHelpName As String = ""
        Dim strHelpCaption As String = ""
        Try
            SvuotaChar()
            dsPivot = Nothing
            cePivt.NTSGetCellsValue(dsPivot)
            strHelpName = dsPivot.Tables("RIGHE").Columns(0).ColumnName
            For nIndexCol = 0 To dsPivot.Tables("PIVOT0").Columns.Count - 1
                If oCleQvda.RicercaTabdimeFromAlias(NTSCStr(dsPivot.Tables("PIVOT0").Columns(nIndexCol).ColumnName), dsTabDime) Then
                    oCleQvda.SetLogicaProprietaColonne(dsTabDime.Tables("TABDIME").Rows(0))
                Else
                    ' As in the double-click loop, unknown aliases clear the column properties,
                    ' here including strPosColonna, before RidefinisciSetVarNTSChart reads them.
                    oCleQvda.strTipo = ""
                    oCleQvda.strCaption = ""
                    oCleQvda.strFormat = ""
                    oCleQvda.strPosColonna = ""
                    oCleQvda.strVisible = ""
                End If
                oCleQvda.RidefinisciSetVarNTSChart()
                strHelpCaption = dsPivot.Tables("PIVOT0").Columns(nIndexCol).ColumnName
                If Not ceChar.NTSCreaColonnaChartSeries(oCleQvda.strCaptionColumn, strHelpCaption, strHelpName, RitornaNomeGrafico(), dsPivot) Then
                    Exit For
                End If
            Next
            CreaSeriesPostAssegnaSeries()
            Return True
        Catch ex As Exception
            Dim strMsgErr As String = GestError(ex, Me, , oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Function

    Public Overridable Function SvuotaChar() As Boolean
        Try
            ceChar.NTSSvuotaListaChart()
            ceChar.NTSSvuotaChartSeries()
            Return True
        Catch ex As Exception
            Dim strMsgErr As String = GestError(ex, Me, , oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Function

    ''' <summary>
    ''' The chart type code is strViewType, with "D" appended for 3D, so "0" becomes "0D". On error
    ''' it falls back to "0".
    ''' </summary>
    Public Overridable Function RitornaNomeGrafico() As String
        Try
            If oCleQvda.b3D Then
                Return oCleQvda.strViewType & "D"
            Else
                Return oCleQvda.strViewType
            End If
        Catch ex As Exception
            Dim strMsgErr As String = GestError(ex, Me, , oApp.InfoError, oApp.ErrorLogFile, True)
            Return "0"
        End Try
    End Function

    ''' <summary>
    ''' Changes the view type, and re-applies the pie and label options only when tab page 6 is
    ''' selected.
    ''' </summary>
    Public Overridable Function CambiaGrafico() As Boolean
        Try
            ceChar.NTSSetViewType(RitornaNomeGrafico)
            If tsQvda.SelectedTabPageIndex = 6 Then
                CreaSeriesPostAssegnaSeries()
            End If
            Return True
        Catch ex As Exception
            Dim strMsgErr As String = GestError(ex, Me, , oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Function

    ''' <summary>
    ''' Releases all six type buttons and then presses the one for strViewType "0" to "5". Any other
    ''' value leaves none pressed.
    ''' </summary>
    Public Overridable Function ResettaPulsantiGrafico() As Boolean
        Try
            tlbBarre.Down = False
            tlbLinee.Down = False
            tlbStep.Down = False
            tlbPila.Down = False
            tlbTorta.Down = False
            tlbBarreManhattan.Down = False
            If oCleQvda.strViewType = "0" Then
                tlbBarre.Down = True
            ElseIf oCleQvda.strViewType = "1" Then
                tlbLinee.Down = True
            ElseIf oCleQvda.strViewType = "2" Then
                tlbStep.Down = True
            ElseIf oCleQvda.strViewType = "3" Then
                tlbPila.Down = True
            ElseIf oCleQvda.strViewType = "4" Then
                tlbTorta.Down = True
            ElseIf oCleQvda.strViewType = "5" Then
                tlbBarreManhattan.Down = True
            End If
            Return True
        Catch ex As Exception
            Dim strMsgErr As String = GestError(ex, Me, , oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Function

    ''' <summary>
    ''' Same color rule as PivotSetBackColor, applied to the chart.
    ''' </summary>
    Public Overridable Sub ChartSetBackColor()
        Try
            If Not oCleQvda.bColor Then
                ceChar.NTSSetBackColor(CType(Me.FindForm(), DevExpress.XtraEditors.XtraForm).BackColor)
            Else
                ceChar.NTSSetBackColor(Drawing.Color.White)
            End If
        Catch ex As Exception
            Dim strMsgErr As String = GestError(ex, Me, , oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Sub

    ''' <summary>
    ''' Must follow series creation, because the pie percentage and non-overlapping label options
    ''' act on the series just built.
    ''' </summary>
    Public Overridable Sub CreaSeriesPostAssegnaSeries()
        Try
            ceChar.NTSCreaSeriesPostAssegnaSeries()
            ceChar.NTSPiePercentuale(oCleQvda.bPiePercentuale)
            ceChar.NTSResolveOverlappingMode(oCleQvda.bEtichetteNonSovrapposte)
        Catch ex As Exception
            Dim strMsgErr As String = GestError(ex, Me, , oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Sub

    ''' <summary>
    ''' Replaces listFactAlias with the names of the visible pivot fields in area 1 that
    ''' RicercaSelezDimeColCalcFromAlias finds. Hidden fields or fields in other areas are skipped.
    ''' </summary>
    Public Overridable Function OttieniListaFactPerCruscotti() As Boolean
        Dim bTrovato As Boolean
        Dim nIndex As Integer
        Dim strFactAlias As String = ""
        Try
            oCleQvda.listFactAlias = New List(Of String)
            For nIndex = 0 To cePivt.NTSGetlistPivotCount - 1
                If cePivt.NTSGetVisible(nIndex) Then
                    If cePivt.NTSGetArea(nIndex) = 1 Then
                        strFactAlias = cePivt.NTSGetName(nIndex)
                        bTrovato = oCleQvda.RicercaSelezDimeColCalcFromAlias(strFactAlias)
                        If bTrovato Then
                            oCleQvda.listFactAlias.Add(strFactAlias)
                        End If
                    End If
                End If
            Next
            Return True
        Catch ex As Exception
            Dim strMsgErr As String = GestError(ex, Me, , oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Function

End Class
