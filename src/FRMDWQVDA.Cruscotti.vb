' Fills four gauge controls and a chart on the data analysis form, tracks which gauge is selected,
' and lets the user set that gauge's font size. CaricaCruscotti hides the gauges and loads the
' saved layout. It then loads each gauge through CaricaCruscotto2 and applies a stored font size
' only to gauges that loaded. FocusCruscottoCorrente sets one of the four selection flags on
' oCleQvda, and two sets of handlers read those flags: the panel Paint handlers draw a green
' border around the selected gauge, and the font toolbar handlers resize that gauge. The font
' handlers also record the size in the matching nFontSize field and set bCruscottiHasChanges.
Imports System.Drawing.Drawing2D
Imports DevExpress.Utils.Drawing
Imports DevExpress.Utils.Menu
Imports DevExpress.XtraBars
Imports DevExpress.XtraEditors
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraPivotGrid

Partial Public Class FRMDWQVDA
    Inherits FRM__CHIL

    Public Overridable Sub CaricaCruscotti()
        Try
            ' Each gauge is hidden and its label shows a loading text, so a stale value is not on
            ' screen while the loads run.
            Me.Cursor = Cursors.WaitCursor
            ceCrusSxUp.Visible = False
            lbCrusSxUp.Text = oApp.Tr(Me, 129235911193943932, "#CARICAMENTO IN CORSO#")
            ceCrusDxUp.Visible = False
            lbCrusDxUp.Text = oApp.Tr(Me, 129235913172820572, "#CARICAMENTO IN CORSO#")
            ceCrusSxDw.Visible = False
            lbCrusSxDw.Text = oApp.Tr(Me, 129235913189540392, "#CARICAMENTO IN CORSO#")
            ceCrusDxDw.Visible = False
            lbCrusDxDw.Text = oApp.Tr(Me, 129235913207822812, "#CARICAMENTO IN CORSO#")
            ' Refresh repaints the form now, so the loading text appears before the data loads run
            ' on this same thread.
            Me.Refresh()

            'carica impostazioni personalizzate l'utente corrente
            CaricaLayouteCruscotti()

            ' CaricaCruscotto2 catches its own exceptions and returns False, so a failing gauge
            ' does not stop the next ones. A zero nFontSize means no size is stored, and the
            ' control keeps its own font. bCaricato records a successful load, and
            ' FocusCruscottoCorrente reads it later to decide how to treat the font toolbar.
            If CaricaCruscotto2(ceCrusSxUp, lbCrusSxUp) Then
                bCaricatoSxUp = True
                If nFontSizeSxUp <> 0 Then
                    ceCrusSxUp.FontSize(nFontSizeSxUp)
                End If
            End If
            If CaricaCruscotto2(ceCrusDxUp, lbCrusDxUp) Then
                bCaricatoDxUp = True
                If nFontSizeDxUp <> 0 Then
                    ceCrusDxUp.FontSize(nFontSizeDxUp)
                End If
            End If
            If CaricaCruscotto2(ceCrusSxDw, lbCrusSxDw) Then
                bCaricatoSxDw = True
                If nFontSizeSxDw <> 0 Then
                    ceCrusSxDw.FontSize(nFontSizeSxDw)
                End If
            End If
            If CaricaCruscotto2(ceCrusDxDw, lbCrusDxDw) Then
                bCaricatoDxDw = True
                If nFontSizeDxDw <> 0 Then
                    ceCrusDxDw.FontSize(nFontSizeDxDw)
                End If
            End If

        Catch ex As Exception
            CLN__STD.GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile)
        Finally
            ' This runs in Finally, so the wait cursor is removed even when an error escapes.
            Me.Cursor = Cursors.[Default]
        End Try
    End Sub
    ''' <summary>
    ''' Loads one gauge and discards the result. Unlike CaricaCruscotti, it neither sets the
    ''' bCaricato flag nor reapplies a stored font size.
    ''' </summary>
    Public Overridable Sub CaricaCruscotto(ByRef ceControl As SytaVan.NTSXXCRUS, ByRef lbLabel As SytaVan.NTSLabel)
        Try

            CaricaCruscotto2(ceControl, lbLabel)
        Catch ex As Exception
            CLN__STD.GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile)
        End Try
    End Sub
    ''' <summary>
    ''' Gets the gauge's configuration row by control name and resets the gauge. The value comes
    ''' from CaricaValoreCruscotto or, if that fails, from a child analysis form. Returns True only
    ''' when a value was obtained; on an exception the result keeps its default of False.
    ''' </summary>
    Public Overridable Function CaricaCruscotto2(ByRef ceControl As SytaVan.NTSXXCRUS, ByRef lbLabel As SytaVan.NTSLabel) As Boolean
        Dim drRow As DataRow = Nothing
        Dim dcCruscotto As Decimal
        Dim bCarica As Boolean
        Dim cleDldp As New CLE__CLDP
        Dim sFiltro As String = ""
        Try
            ' drRow is filled by reference and stays Nothing when no gauge is configured for this
            ' control name.
            oCleQvda.DatiCruscotti(drRow, CLN__STD.NTSCStr(ceControl.Name))

            ' SVUOTA ED INIZIALIZZA
            ceControl.NTSCreaCruscotto(" ")
            ceControl.NTSSetMin(0)
            ceControl.NTSSetMax(0)
            ceControl.NTSSetRange(0, 0, False)
            ceControl.NTSSetValue(0)

            If Not drRow Is Nothing Then
                With drRow
                    If oCleQvda.CaricaValoreCruscotto(drRow, dcCruscotto) Then
                        bCarica = True
                    Else
                        ' The filter is built as "APRI;code;alias" from the row. For example,
                        ' dd_coddwim "A1" and dd_alias "X" give "APRI;A1;X".
                        sFiltro = "APRI;" & CLN__STD.NTSCStr(.Item("dd_coddwim")) & ";" & CLN__STD.NTSCStr(.Item("dd_alias"))
                        ' The child form receives cleDldp, and its strPar1 is read as soon as
                        ' RunChild returns. An empty strPar1 counts as a failed load and shows the
                        ' configuration error.
                        oMenu.RunChild("SytaVan", "FRMDWQVDA", oApp.Tr(Me, 129236589352717805, "Analisi dati datawarehouse"), DittaCorrente, "", "BNDWQVDA", cleDldp, sFiltro)
                        If cleDldp.strPar1 = "" Then
                            bCarica = False
                            dcCruscotto = 0
                        Else
                            bCarica = True
                            ' With a strPar1 of "125.5", the gauge value becomes 125.5.
                            dcCruscotto = CLN__STD.NTSCDec(cleDldp.strPar1)
                        End If
                    End If
                    If bCarica Then
                        ceControl.NTSCreaCruscotto(CLN__STD.NTSCStr(.Item("dd_layout")))
                        ceControl.NTSSetMin(CLN__STD.NTSCDec(.Item("dd_minimo")))
                        ceControl.NTSSetMax(CLN__STD.NTSCDec(.Item("dd_massimo")))
                        ' Range bounds come from dd_range1fin and dd_range2fin. Only a dd_reverse
                        ' of exactly "S" passes True for the reverse flag.
                        ceControl.NTSSetRange(CLN__STD.NTSCDec(.Item("dd_range1fin")), CLN__STD.NTSCDec(.Item("dd_range2fin")), IIf(.Item("dd_reverse").ToString = "S", True, False))
                        ceControl.NTSSetValue(dcCruscotto)
                        ' The label text is dd_descr, and its background setting is derived from
                        ' the same dd_layout used to build the gauge.
                        ceControl.NTSSetLabel("", CLN__STD.NTSCStr(.Item("dd_descr")), ceControl.NTSRitornaFontBackground(CLN__STD.NTSCStr(.Item("dd_layout"))))
                        lbLabel.Text = CLN__STD.NTSCStr(.Item("dd_descr2"))
                    Else
                        ' Errore filtro cruscotto
                        ceControl.NTSSetLabel("", "##########", False)
                        lbLabel.Text = "#ERRORE IN CONFIGURAZIONE#"
                    End If
                End With
            Else
                'Cruscotto non impostato
                ceControl.NTSSetLabel("", "##########", False)
                lbLabel.Text = "#NON IMPOSTATO#"
            End If
            ' Making the gauge visible here undoes the hiding done by CaricaCruscotti on every
            ' path that reaches this line, whatever the outcome.
            ceControl.Visible = True
            Me.Refresh()
            CaricaCruscotto2 = bCarica
        Catch ex As Exception
            ' If an exception occurs, the function returns False and the gauge may stay hidden,
            ' because the line making it visible is skipped.
            CLN__STD.GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile)
        Finally

        End Try
    End Function

    'cambia lo sfondo e il colore del testo del cruscotto
    Public Overridable Function FocusCruscottoCorrente(ByVal strNomeControllo As String) As Boolean
        Try
            ' Sets exactly one of the four selection flags for a known control name. Any other
            ' name leaves the flags and the toolbar unchanged. A gauge that did not load has its
            ' font toolbar disabled; a loaded one goes through GctlSetVisEnab instead.
            Select Case strNomeControllo
                Case "ceCrusSxUp"
                    oCleQvda.bceCrusSxUp = True
                    oCleQvda.bceCrusDxUp = False
                    oCleQvda.bceCrusSxDw = False
                    oCleQvda.bceCrusDxDw = False
                    If bCaricatoSxUp Then
                        GctlSetVisEnab(tlbFontCruscotti, False)
                    Else
                        tlbFontCruscotti.Enabled = False
                    End If

                Case "ceCrusDxUp"
                    oCleQvda.bceCrusSxUp = False
                    oCleQvda.bceCrusDxUp = True
                    oCleQvda.bceCrusSxDw = False
                    oCleQvda.bceCrusDxDw = False
                    If bCaricatoDxUp Then
                        GctlSetVisEnab(tlbFontCruscotti, False)
                    Else
                        tlbFontCruscotti.Enabled = False
                    End If

                Case "ceCrusSxDw"
                    oCleQvda.bceCrusSxUp = False
                    oCleQvda.bceCrusDxUp = False
                    oCleQvda.bceCrusSxDw = True
                    oCleQvda.bceCrusDxDw = False
                    If bCaricatoSxDw Then
                        GctlSetVisEnab(tlbFontCruscotti, False)
                    Else
                        tlbFontCruscotti.Enabled = False
                    End If

                Case "ceCrusDxDw"
                    oCleQvda.bceCrusSxUp = False
                    oCleQvda.bceCrusDxUp = False
                    oCleQvda.bceCrusSxDw = False
                    oCleQvda.bceCrusDxDw = True
                    If bCaricatoDxDw Then
                        GctlSetVisEnab(tlbFontCruscotti, False)
                    Else
                        tlbFontCruscotti.Enabled = False
                    End If

            End Select

            ' Refreshing repaints the four panels, so their Paint handlers move the green border
            ' to the newly selected gauge.
            Me.Refresh()
            FocusCruscottoCorrente = True
        Catch ex As Exception
            CLN__STD.GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile)
        End Try
    End Function

    Public Overridable Sub pnCruscottiSxUp_Paint(ByVal sender As Object, ByVal e As PaintEventArgs) Handles pnCruscottiSxUp.Paint
        Try
            If oCleQvda.bceCrusSxUp Then
                ' A 2-pixel pen with inset alignment keeps the border inside the panel's client
                ' area. The pen is disposed right after drawing.
                Dim aPen As Pen = New Pen(Color.Green, 2)
                aPen.Alignment = PenAlignment.Inset
                e.Graphics.DrawRectangle(aPen, pnCruscottiSxUp.ClientRectangle)
                aPen.Dispose()
            End If
        Catch ex As Exception
            CLN__STD.GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile)
        End Try
    End Sub
    Public Overridable Sub pnCruscottiDxUp_Paint(ByVal sender As Object, ByVal e As PaintEventArgs) Handles pnCruscottiDxUp.Paint
        Try
            If oCleQvda.bceCrusDxUp Then
                Dim aPen As Pen = New Pen(Color.Green, 2)
                aPen.Alignment = PenAlignment.Inset
                e.Graphics.DrawRectangle(aPen, pnCruscottiDxUp.ClientRectangle)
                aPen.Dispose()
            End If
        Catch ex As Exception
            CLN__STD.GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile)
        End Try
    End Sub
    Public Overridable Sub pnCruscottiSxDw_Paint(ByVal sender As Object, ByVal e As PaintEventArgs) Handles pnCruscottiSxDw.Paint
        Try
            If oCleQvda.bceCrusSxDw Then
                Dim aPen As Pen = New Pen(Color.Green, 2)
                aPen.Alignment = PenAlignment.Inset
                e.Graphics.DrawRectangle(aPen, pnCruscottiSxDw.ClientRectangle)
                aPen.Dispose()
            End If
        Catch ex As Exception
            CLN__STD.GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile)
        End Try
    End Sub
    Public Overridable Sub pnCruscottiDxDw_Paint(ByVal sender As Object, ByVal e As PaintEventArgs) Handles pnCruscottiDxDw.Paint
        Try
            If oCleQvda.bceCrusDxDw Then
                Dim aPen As Pen = New Pen(Color.Green, 2)
                aPen.Alignment = PenAlignment.Inset
                e.Graphics.DrawRectangle(aPen, pnCruscottiDxDw.ClientRectangle)
                aPen.Dispose()
            End If
        Catch ex As Exception
            CLN__STD.GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile)
        End Try
    End Sub
    ''' <summary>
    ''' Only the first selection flag that is True is used. The size is saved in nFontSize, so
    ''' CaricaCruscotti reapplies it after a reload. bCruscottiHasChanges is set even when no gauge
    ''' is selected.
    ''' </summary>
    Public Overridable Sub tlbCinque_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles tlbCinque.ItemClick
        Try
            If oCleQvda.bceCrusSxUp Then
                ceCrusSxUp.FontSize(5)
                nFontSizeSxUp = 5
            ElseIf oCleQvda.bceCrusDxUp Then
                ceCrusDxUp.FontSize(5)
                nFontSizeDxUp = 5
            ElseIf oCleQvda.bceCrusSxDw Then
                ceCrusSxDw.FontSize(5)
                nFontSizeSxDw = 5
            ElseIf oCleQvda.bceCrusDxDw Then
                ceCrusDxDw.FontSize(5)
                nFontSizeDxDw = 5
            End If
            oCleQvda.bCruscottiHasChanges = True
        Catch ex As Exception
            CLN__STD.GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile)
        End Try
    End Sub

    ''' <summary>
    ''' Same pattern as the size 5 handler, applying size 6.
    ''' </summary>
    Public Overridable Sub tlbSei_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles tlbSei.ItemClick
        Try
            If oCleQvda.bceCrusSxUp Then
                ceCrusSxUp.FontSize(6)
                nFontSizeSxUp = 6
            ElseIf oCleQvda.bceCrusDxUp Then
                ceCrusDxUp.FontSize(6)
                nFontSizeDxUp = 6
            ElseIf oCleQvda.bceCrusSxDw Then
                ceCrusSxDw.FontSize(6)
                nFontSizeSxDw = 6
            ElseIf oCleQvda.bceCrusDxDw Then
                ceCrusDxDw.FontSize(6)
                nFontSizeDxDw = 6
            End If
            oCleQvda.bCruscottiHasChanges = True
        Catch ex As Exception
            CLN__STD.GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile)
        End Try
    End Sub

    ''' <summary>
    ''' Same pattern, applying size 7.
    ''' </summary>
    Public Overridable Sub tlbSette_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles tlbSette.ItemClick
        Try
            If oCleQvda.bceCrusSxUp Then
                ceCrusSxUp.FontSize(7)
                nFontSizeSxUp = 7
            ElseIf oCleQvda.bceCrusDxUp Then
                ceCrusDxUp.FontSize(7)
                nFontSizeDxUp = 7
            ElseIf oCleQvda.bceCrusSxDw Then
                ceCrusSxDw.FontSize(7)
                nFontSizeSxDw = 7
            ElseIf oCleQvda.bceCrusDxDw Then
                ceCrusDxDw.FontSize(7)
                nFontSizeDxDw = 7
            End If
            oCleQvda.bCruscottiHasChanges = True
        Catch ex As Exception
            CLN__STD.GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile)
        End Try
    End Sub

    ''' <summary>
    ''' Same pattern, applying size 8.
    ''' </summary>
    Public Overridable Sub tlbOtto_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles tlbOtto.ItemClick
        Try
            If oCleQvda.bceCrusSxUp Then
                ceCrusSxUp.FontSize(8)
                nFontSizeSxUp = 8
            ElseIf oCleQvda.bceCrusDxUp Then
                ceCrusDxUp.FontSize(8)
                nFontSizeDxUp = 8
            ElseIf oCleQvda.bceCrusSxDw Then
                ceCrusSxDw.FontSize(8)
                nFontSizeSxDw = 8
            ElseIf oCleQvda.bceCrusDxDw Then
                ceCrusDxDw.FontSize(8)
                nFontSizeDxDw = 8
            End If
            oCleQvda.bCruscottiHasChanges = True
        Catch ex As Exception
            CLN__STD.GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile)
        End Try
    End Sub

    ''' <summary>
    ''' Same pattern, applying size 9.
    ''' </summary>
    Public Overridable Sub tlbNove_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles tlbNove.ItemClick
        Try
            If oCleQvda.bceCrusSxUp Then
                ceCrusSxUp.FontSize(9)
                nFontSizeSxUp = 9
            ElseIf oCleQvda.bceCrusDxUp Then
                ceCrusDxUp.FontSize(9)
                nFontSizeDxUp = 9
            ElseIf oCleQvda.bceCrusSxDw Then
                ceCrusSxDw.FontSize(9)
                nFontSizeSxDw = 9
            ElseIf oCleQvda.bceCrusDxDw Then
                ceCrusDxDw.FontSize(9)
                nFontSizeDxDw = 9
            End If
            oCleQvda.bCruscottiHasChanges = True
        Catch ex As Exception
            CLN__STD.GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile)
        End Try
    End Sub

    ''' <summary>
    ''' The default size is 10. It is stored like any other size, so it is also reapplied after a
    ''' reload.
    ''' </summary>
    Public Overridable Sub tlbDefault_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles tlbDefault.ItemClick
        Try
            If oCleQvda.bceCrusSxUp Then
                ceCrusSxUp.FontSize(10)
                nFontSizeSxUp = 10
            ElseIf oCleQvda.bceCrusDxUp Then
                ceCrusDxUp.FontSize(10)
                nFontSizeDxUp = 10
            ElseIf oCleQvda.bceCrusSxDw Then
                ceCrusSxDw.FontSize(10)
                nFontSizeSxDw = 10
            ElseIf oCleQvda.bceCrusDxDw Then
                ceCrusDxDw.FontSize(10)
                nFontSizeDxDw = 10
            End If
            oCleQvda.bCruscottiHasChanges = True
        Catch ex As Exception
            CLN__STD.GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile)
        End Try
    End Sub
    Public Overridable Sub CaricaGrafici()
        Try
            Me.Cursor = Cursors.WaitCursor
            ' Only the single chart control ceChar is loaded.
            CaricaGrafico(ceChar, lbChar)
        Catch ex As Exception
            CLN__STD.GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile)
        Finally
            Me.Cursor = Cursors.[Default]
        End Try
    End Sub
    Public Overridable Sub CaricaGrafico(ByRef ceControl As SytaVan.NTSXXCHAR, ByRef lbLabel As SytaVan.NTSLabel)
        Try
            ' When the configuration check fails, the error display replaces the chart and the
            ' method exits, so no series are created.
            InizioCaricamentoChart()
            If Not oCleQvda.CheckGrafico Then
                ErroreConfigurazioneChart()
                Exit Sub
            End If
            ' The option for disabling grand totals is copied to the chart before the series are
            ' created.
            ceControl.bDisattivaTotaliGeneraliGr = oCleQvda.bDisattivaTotaliGeneraliGr

            CreaSeries()
            ChartSetBackColor()
            FineCaricamentoChart()
        Catch ex As Exception

            CLN__STD.GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile)
        Finally

        End Try
    End Sub

    Public Overridable Sub cePivt_NTSFieldUnboundExpressionChanged(ByVal strColonnaCalc As String, ByVal strExpressioncalc As String) Handles cePivt.NTSFieldUnboundExpressionChanged
        Try
            ' An empty previous formula means no earlier formula exists for this column, so
            ' nothing is asked or saved.
            If cePivt.strFormulaPrecedente = "" Then Exit Sub
            If oApp.MsgBoxInfoYesNo_DefYes("E' stata variata la formula della colonna calcolata in visualizzazione, memorizzarla anche sulle impostazioni colonne calcolate?") <> DialogResult.Yes Then Exit Sub
            ' If no DWCAMCAL row has this alias, the edited formula stays in the view only and
            ' nothing is saved.
            If oCleQvda.dsDwcamcalShared.Tables("DWCAMCAL").Select("cc_alias=" & CLN__STD.CStrSQL(strColonnaCalc), "").Length = 0 Then Exit Sub
            ' Only the first matching row receives the new expression. CalcSalva then saves the
            ' calculated-column settings.
            oCleQvda.dsDwcamcalShared.Tables("DWCAMCAL").Select("cc_alias=" & CLN__STD.CStrSQL(strColonnaCalc), "")(0)("cc_formula") = strExpressioncalc
            oCleQvda.CalcSalva()
        Catch ex As Exception
            CLN__STD.GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile)
        Finally
        End Try
    End Sub

    Public Overridable Sub tlbUsaDescrizioneCampiInCaption_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles tlbUsaDescrizioneCampiInCaption.ItemClick
        Try
            ' The option follows the toggle button's pressed state.
            oCleQvda.bUsaDescrizioneCampiInCaption = tlbUsaDescrizioneCampiInCaption.Down
        Catch ex As Exception
            CLN__STD.GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile)
        Finally
        End Try
    End Sub


    Public Overridable Function RidefinisciFiltri(ByRef oParam As CLE__PATB) As Boolean
        'funzione necessaria al momento in cui il menu va a modificare dei valori qvd..
        Try
            ' Always returns True and leaves oParam unchanged.
            RidefinisciFiltri = True
        Catch ex As Exception
            CLN__STD.GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile)
        Finally

        End Try
    End Function

    Public Overridable Sub tlbEseguiSommaTotaliColonneCalcolate_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles tlbEseguiSommaTotaliColonneCalcolate.ItemClick
        Try
            ' The toggle's pressed state switches the pivot's unbound-expression mode.
            cePivt.NTSUnboundExpression(tlbEseguiSommaTotaliColonneCalcolate.Down)
            ' When the tab page named like NtsTabPage4 is showing, bCreaQuery is cleared first.
            ' The page-change handler is then rerun with Nothing arguments to refresh that page.
            If tsQvda.SelectedTabPage.Name = NtsTabPage4.Name Then
                oCleQvda.bCreaQuery = False
                tsQvda_SelectedPageChanged(Nothing, Nothing)
            End If
        Catch ex As Exception
            CLN__STD.GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile)
        End Try
    End Sub

End Class
