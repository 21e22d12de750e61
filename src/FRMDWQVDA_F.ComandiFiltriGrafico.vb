' Handles the toolbar commands of the FRMDWQVDA_F form: filters, calculated columns, pivot layout
' and totals, chart type and appearance, colours, printing and export. Every handler except the
' printer-setup one wraps its work in Try and passes any exception to CLN__STD.GestError with the
' form and oApp's error settings. Toggle handlers keep a Boolean in oCleQvda as the state of
' record. They invert it, set the matching BarCheckItem's Down to agree, then push the value to
' the pivot control cePivt or the chart control ceChar. Chart-type buttons store a code in
' oCleQvda.strViewType before calling ResettaPulsantiGrafico and then CambiaGrafico, and some
' option groups exclude each other.
Imports SytaVan.CLN__STD
Imports DevExpress.XtraBars
Imports DevExpress.XtraPivotGrid
Imports DevExpress.XtraEditors
Imports DevExpress.XtraTreeList
Imports SytaVan.CLE__CLN_UTIL
Imports DevExpress.XtraCharts
Imports DevExpress.XtraPivotGrid.Data
Partial Public Class FRMDWQVDA_F
    Inherits FRM__CHIL

    ''' <summary>
    ''' The new, open, delete and select filter buttons each forward to one form method
    ''' (NuovoFiltro, ApriFiltro, CancellaFiltro, SelezionaFiltro), so the filter logic lives there
    ''' and these handlers add only error routing.
    ''' </summary>
    Public Overridable Sub tlbNuovoFiltro_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles tlbNuovoFiltro.ItemClick
        Try
            NuovoFiltro()

        Catch EX As Exception
            ' GestError receives the exception, this form, oApp.InfoError and oApp.ErrorLogFile;
            ' the same call closes every handler in this file except
            ' tlbImpostaStampante_ItemClick.
            Dim strErrore As String = CLN__STD.GestError(EX, Me, , oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Sub
    Public Overridable Sub tlbApriFiltro_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles tlbApriFiltro.ItemClick
        Try
            ApriFiltro()

        Catch EX As Exception
            Dim strErrore As String = CLN__STD.GestError(EX, Me, , oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Sub
    Public Overridable Sub tlbEliminaFiltro_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles tlbEliminaFiltro.ItemClick
        Try
            CancellaFiltro()

        Catch EX As Exception
            Dim strErrore As String = CLN__STD.GestError(EX, Me, , oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Sub
    Public Overridable Sub tlbFiltroSelezionato_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles tlbFiltroSelezionato.ItemClick
        Try
            SelezionaFiltro()

        Catch EX As Exception
            Dim strErrore As String = CLN__STD.GestError(EX, Me, , oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Sub
    ''' <summary>
    ''' The new legend state comes from inverting oCleQvda.bLegenda, not from the button, and Down
    ''' is then set explicitly so the button always mirrors the flag. Example: bLegenda True gives
    ''' button up, flag False and ceChar.SOLNONEXLegendVisible(False).
    ''' </summary>
    Public Overridable Sub tlbLegenda_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles tlbLegenda.ItemClick
        Try
            If oCleQvda.bLegenda = True Then
                CType(tlbLegenda, BarCheckItem).Down = False
                oCleQvda.bLegenda = False
            Else
                CType(tlbLegenda, BarCheckItem).Down = True
                oCleQvda.bLegenda = True
            End If
            ' Called after both branches, so the chart always receives the value just stored in
            ' bLegenda.
            ceChar.SOLNONEXLegendVisible(oCleQvda.bLegenda)
        Catch ex As Exception
            Dim strErrore As String = CLN__STD.GestError(ex, Me, , oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Sub
    ''' <summary>
    ''' Chart-type buttons each store their own code in strViewType: "0" here, then "1" to "5" in
    ''' tlbLinee, tlbStep, tlbPila, tlbTorta and tlbBarreManhattan.
    ''' </summary>
    Public Overridable Sub tlbBarre_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles tlbBarre.ItemClick
        Try
            oCleQvda.strViewType = "0"
            ' strViewType is written before these two calls, so any read of it by
            ' ResettaPulsantiGrafico or CambiaGrafico gets the new code; the same order is
            ' repeated in every chart-type handler.
            ResettaPulsantiGrafico()
            CambiaGrafico()
        Catch ex As Exception
            Dim strErrore As String = CLN__STD.GestError(ex, Me, , oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Sub
    Public Overridable Sub tlbLinee_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles tlbLinee.ItemClick
        Try
            oCleQvda.strViewType = "1"
            ResettaPulsantiGrafico()
            CambiaGrafico()
        Catch ex As Exception
            Dim strErrore As String = CLN__STD.GestError(ex, Me, , oApp.InfoError, oApp.ErrorLogFile, True)

        End Try
    End Sub
    Public Overridable Sub tlbStep_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles tlbStep.ItemClick
        Try
            oCleQvda.strViewType = "2"
            ResettaPulsantiGrafico()
            CambiaGrafico()
        Catch ex As Exception
            Dim strErrore As String = CLN__STD.GestError(ex, Me, , oApp.InfoError, oApp.ErrorLogFile, True)

        End Try
    End Sub
    Public Overridable Sub tlbPila_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles tlbPila.ItemClick
        Try
            oCleQvda.strViewType = "3"
            ResettaPulsantiGrafico()
            CambiaGrafico()
        Catch ex As Exception
            Dim strErrore As String = CLN__STD.GestError(ex, Me, , oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Sub
    Public Overridable Sub tlbTorta_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles tlbTorta.ItemClick
        Try
            oCleQvda.strViewType = "4"
            ResettaPulsantiGrafico()
            CambiaGrafico()
        Catch ex As Exception
            Dim strErrore As String = CLN__STD.GestError(ex, Me, , oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Sub
    ''' <summary>
    ''' While strViewType is "5", 3D cannot be switched off: the button is forced down, b3D is set
    ''' True and no reset or redraw runs in that branch. For any other code the flag flips and the
    ''' chart is rebuilt. Example: code "1" with b3D False gives b3D True, button down, then reset
    ''' and redraw.
    ''' </summary>
    Public Overridable Sub tlb3D_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles tlb3D.ItemClick
        Try
            If oCleQvda.strViewType = "5" Then
                ' Down is set back to True so the button keeps showing 3D as on for code "5".
                CType(tlb3D, BarCheckItem).Down = True
                oCleQvda.b3D = True

            Else
                If oCleQvda.b3D = True Then
                    CType(tlb3D, BarCheckItem).Down = False
                    oCleQvda.b3D = False

                Else
                    CType(tlb3D, BarCheckItem).Down = True
                    oCleQvda.b3D = True

                End If
                ResettaPulsantiGrafico()
                CambiaGrafico()
            End If
        Catch ex As Exception
            Dim strErrore As String = CLN__STD.GestError(ex, Me, , oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Sub
    ''' <summary>
    ''' The value and percentage buttons form an exclusive pair driven by oCleQvda.bPiePercentuale.
    ''' This one acts only when percentage is active: it presses itself, releases the other and
    ''' tells ceChar to stop showing percentages. A click while values are already shown leaves the
    ''' flag and the chart alone.
    ''' </summary>
    Public Overridable Sub tlbTortaValore_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles tlbTortaValore.ItemClick
        Try
            If oCleQvda.bPiePercentuale = True Then
                CType(Me.tlbTortaValore, BarCheckItem).Down = True
                CType(Me.tlbTortaPercentuale, BarCheckItem).Down = False
                oCleQvda.bPiePercentuale = False
                ceChar.SOLNONEXPiePercentuale(False)
            End If
        Catch ex As Exception
            Dim strErrore As String = CLN__STD.GestError(ex, Me, , oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Sub
    ''' <summary>
    ''' Mirror of the value handler: it acts only when bPiePercentuale is False, so repeated clicks
    ''' do not call ceChar again.
    ''' </summary>
    Public Overridable Sub tlbTortaPercentuale_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles tlbTortaPercentuale.ItemClick
        Try
            If oCleQvda.bPiePercentuale = False Then
                CType(Me.tlbTortaValore, BarCheckItem).Down = False
                CType(Me.tlbTortaPercentuale, BarCheckItem).Down = True
                oCleQvda.bPiePercentuale = True
                ceChar.SOLNONEXPiePercentuale(True)
            End If
        Catch ex As Exception
            Dim strErrore As String = CLN__STD.GestError(ex, Me, , oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Sub
    ''' <summary>
    ''' Inverts bEtichetteNonSovrapposte and passes the result to
    ''' ceChar.SOLNONEXResolveOverlappingMode. As with the legend, the flag in oCleQvda decides the
    ''' new state, not the button.
    ''' </summary>
    Public Overridable Sub tlbEtichetteNonSovrapposte_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles tlbEtichetteNonSovrapposte.ItemClick
        Try
            If oCleQvda.bEtichetteNonSovrapposte Then
                CType(Me.tlbEtichetteNonSovrapposte, BarCheckItem).Down = False
                oCleQvda.bEtichetteNonSovrapposte = False
            Else
                CType(Me.tlbEtichetteNonSovrapposte, BarCheckItem).Down = True
                oCleQvda.bEtichetteNonSovrapposte = True
            End If
            ceChar.SOLNONEXResolveOverlappingMode(oCleQvda.bEtichetteNonSovrapposte)
        Catch ex As Exception
            Dim strErrore As String = CLN__STD.GestError(ex, Me, , oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Sub
    ''' <summary>
    ''' Code "5" always comes with 3D. b3D and the tlb3D button are forced on here, and
    ''' tlb3D_ItemClick refuses to turn 3D off while this code is selected.
    ''' </summary>
    Public Overridable Sub tlbBarreManhattan_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles tlbBarreManhattan.ItemClick
        Try
            oCleQvda.strViewType = "5"
            CType(Me.tlb3D, BarCheckItem).Down = True
            oCleQvda.b3D = True
            ResettaPulsantiGrafico()
            CambiaGrafico()
        Catch ex As Exception
            Dim strErrore As String = CLN__STD.GestError(ex, Me, , oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Sub
    ''' <summary>
    ''' Unlike the other chart toggles, the new bDisattivaTotaliGeneraliGr value takes effect
    ''' through a full CaricaGrafici call after the flag is stored, not through a single ceChar
    ''' setter.
    ''' </summary>
    Public Overridable Sub tlbDisattivaTotaliGeneraliGr_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles tlbDisattivaTotaliGeneraliGr.ItemClick
        Try
            If oCleQvda.bDisattivaTotaliGeneraliGr Then
                CType(Me.tlbDisattivaTotaliGeneraliGr, BarCheckItem).Down = False
                oCleQvda.bDisattivaTotaliGeneraliGr = False
            Else
                CType(Me.tlbDisattivaTotaliGeneraliGr, BarCheckItem).Down = True
                oCleQvda.bDisattivaTotaliGeneraliGr = True
            End If
            ' The flag must already hold its new value here, because this reload is the only step
            ' that follows the toggle.
            CaricaGrafici()
        Catch ex As Exception
            Dim strErrore As String = CLN__STD.GestError(ex, Me, , oApp.InfoError, oApp.ErrorLogFile, True)

        End Try
    End Sub
    ''' <summary>
    ''' Forwards to CopiaNegliAppunti. The three calculated-column buttons that follow likewise
    ''' delegate to NuovoCalc, ApriCalc and CancellaCalc.
    ''' </summary>
    Public Overridable Sub tlbCopiaNegliAppunti_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles tlbCopiaNegliAppunti.ItemClick
        Try
            CopiaNegliAppunti()

        Catch EX As Exception
            Dim strErrore As String = CLN__STD.GestError(EX, Me, , oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Sub
    Public Overridable Sub tlbNuovaCol_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles tlbNuovaCol.ItemClick
        Try
            NuovoCalc()

        Catch EX As Exception
            Dim strErrore As String = CLN__STD.GestError(EX, Me, , oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Sub
    Public Overridable Sub tlbApriCol_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles tlbApriCol.ItemClick
        Try
            ApriCalc()

        Catch EX As Exception
            Dim strErrore As String = CLN__STD.GestError(EX, Me, , oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Sub
    Public Overridable Sub tlbEliminaCol_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles tlbEliminaCol.ItemClick
        Try
            CancellaCalc()

        Catch EX As Exception
            Dim strErrore As String = CLN__STD.GestError(EX, Me, , oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Sub
    ''' <summary>
    ''' Delegates printer setup to oMenu.ReportImposta, passing this form.
    ''' </summary>
    Public Overridable Sub tlbImpostaStampante_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles tlbImpostaStampante.ItemClick
        oMenu.ReportImposta(Me)
    End Sub
    ''' <summary>
    ''' Collapse and expand are passed straight to cePivt with no state kept in oCleQvda.
    ''' </summary>
    Public Overridable Sub tlbComprimi_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles tlbComprimi.ItemClick
        Try
            cePivt.SOLNONEXCollapseAll()

        Catch ex As Exception
            Dim strErrore As String = CLN__STD.GestError(ex, Me, , oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Sub
    Public Overridable Sub tlbEspandi_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles tlbEspandi.ItemClick
        Try
            cePivt.SOLNONEXExpandAll()
        Catch ex As Exception
            Dim strErrore As String = CLN__STD.GestError(ex, Me, , oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Sub
    ''' <summary>
    ''' Unlike the toggles above, the new state is read from the button's Checked value instead of
    ''' being inverted from oCleQvda. It is copied into bAdattaLarghezza before AdattaLarghezza
    ''' runs.
    ''' </summary>
    Public Overridable Sub tlbAdattaLarghezza_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles tlbAdattaLarghezza.ItemClick
        Try
            If CType(tlbAdattaLarghezza, BarCheckItem).Checked = True Then
                oCleQvda.bAdattaLarghezza = True
            Else
                oCleQvda.bAdattaLarghezza = False
            End If
            AdattaLarghezza()

        Catch ex As Exception
            Dim strErrore As String = CLN__STD.GestError(ex, Me, , oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Sub
    ''' <summary>
    ''' Calculated columns are emptied before the pivot swaps rows and columns, then loaded again
    ''' afterwards. These three calls must stay in this order so the calculated columns are rebuilt
    ''' against the swapped layout.
    ''' </summary>
    Public Overridable Sub tlbInvertiRigCol_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles tlbInvertiRigCol.ItemClick
        Try
            SvuotaColonneCalc()
            cePivt.SOLNONEXInvertiRigCol()
            CaricaColonneCalc()
        Catch ex As Exception
            Dim strErrore As String = CLN__STD.GestError(ex, Me, , oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Sub
    ''' <summary>
    ''' Only records the button's Down state in oCleQvda.bEscludiValZero; nothing is reloaded or
    ''' redrawn in this handler.
    ''' </summary>
    Public Overridable Sub tlbEscludiMovZero_CheckedChanged(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles tlbEscludiMovZero.CheckedChanged
        Try
            If CType(tlbEscludiMovZero, BarCheckItem).Down = True Then
                oCleQvda.bEscludiValZero = True
            Else
                oCleQvda.bEscludiValZero = False
            End If

        Catch ex As Exception
            Dim strErrore As String = CLN__STD.GestError(ex, Me, , oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Sub
    ''' <summary>
    ''' Copies Checked into bFissaDimensioniRighePivot and then calls HScrolling, so the scrolling
    ''' setup is redone with the new value.
    ''' </summary>
    Public Overridable Sub tlbFissaDimensioniRighePivot_CheckedChanged(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles tlbFissaDimensioniRighePivot.CheckedChanged
        Try
            If CType(tlbFissaDimensioniRighePivot, BarCheckItem).Checked = True Then
                oCleQvda.bFissaDimensioniRighePivot = True
            Else
                oCleQvda.bFissaDimensioniRighePivot = False
            End If
            HScrolling()
        Catch ex As Exception
            Dim strErrore As String = CLN__STD.GestError(ex, Me, , oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Sub
    ''' <summary>
    ''' Overall totals cannot be combined with row or column totals. If bDisattivaTotaliRiga or
    ''' bDisattivaTotaliColonna is True, the user gets a translated error, the button is raised and
    ''' the handler exits. In that case neither bDisattivaTotali nor cePivt is touched.
    ''' </summary>
    Public Overridable Sub tlbDisattivaTotali_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles tlbDisattivaTotali.ItemClick
        Try
            If oCleQvda.bDisattivaTotaliRiga = True Then
                ' oApp.Tr receives the form, a numeric key and the Italian fallback text; the
                ' result goes to oApp.MsgBoxErr.
                oApp.MsgBoxErr(oApp.Tr(Me, 129217510090468750, "Per utilizzare la funzione Disattiva Totali despuntare la scelta Disattiva Totali Riga"))
                CType(tlbDisattivaTotali, BarCheckItem).Down = False
                Exit Sub
            End If
            If oCleQvda.bDisattivaTotaliColonna = True Then
                oApp.MsgBoxErr(oApp.Tr(Me, 129217510109531250, "Per utilizzare la funzione Disattiva Totali despuntare la scelta Disattiva Totali Colonna"))
                CType(tlbDisattivaTotali, BarCheckItem).Down = False
                Exit Sub
            End If
            ' Past both checks the flag flips. Example: row and column flags both False and
            ' bDisattivaTotali False gives button down, flag True and
            ' cePivt.SOLNONEXDisattivaTotali(True).
            If oCleQvda.bDisattivaTotali = True Then
                CType(tlbDisattivaTotali, BarCheckItem).Down = False
                oCleQvda.bDisattivaTotali = False
            Else
                CType(tlbDisattivaTotali, BarCheckItem).Down = True
                oCleQvda.bDisattivaTotali = True
            End If
            cePivt.SOLNONEXDisattivaTotali(oCleQvda.bDisattivaTotali)
        Catch ex As Exception
            Dim strErrore As String = CLN__STD.GestError(ex, Me, , oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Sub
    ''' <summary>
    ''' Row totals are blocked while overall totals are disabled, the reverse of the check in
    ''' tlbDisattivaTotali_ItemClick. The row and column options do not block each other, so both
    ''' can be on at once.
    ''' </summary>
    Public Overridable Sub tlbDisattivaTotaliRiga_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles tlbDisattivaTotaliRiga.ItemClick
        Try
            If oCleQvda.bDisattivaTotali = True Then
                oApp.MsgBoxErr(oApp.Tr(Me, 129217495168125000, "Per utilizzare la funzione Disattiva Totali Riga despuntare la scelta di Disattiva Totali"))
                CType(tlbDisattivaTotaliRiga, BarCheckItem).Down = False
                Exit Sub
            End If
            If oCleQvda.bDisattivaTotaliRiga = True Then
                CType(tlbDisattivaTotaliRiga, BarCheckItem).Down = False
                oCleQvda.bDisattivaTotaliRiga = False
            Else
                CType(tlbDisattivaTotaliRiga, BarCheckItem).Down = True
                oCleQvda.bDisattivaTotaliRiga = True
            End If
            cePivt.SOLNONEXDisattivaTotaliRiga(oCleQvda.bDisattivaTotaliRiga)
        Catch ex As Exception
            Dim strErrore As String = CLN__STD.GestError(ex, Me, , oApp.InfoError, oApp.ErrorLogFile, True)
        End Try

    End Sub
    ''' <summary>
    ''' Same guard as the row variant, checked against bDisattivaTotali. It then inverts
    ''' bDisattivaTotaliColonna and hands the new value to cePivt.
    ''' </summary>
    Public Overridable Sub tlbDisattivaTotaliColonna_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles tlbDisattivaTotaliColonna.ItemClick
        Try
            If oCleQvda.bDisattivaTotali = True Then
                oApp.MsgBoxErr(oApp.Tr(Me, 129217495349843750, "Per utilizzare la funzione Disattiva Totali Colonna despuntare la scelta di Disattiva Totali"))
                CType(tlbDisattivaTotaliColonna, BarCheckItem).Down = False
                Exit Sub
            End If
            If oCleQvda.bDisattivaTotaliColonna = True Then
                CType(tlbDisattivaTotaliColonna, BarCheckItem).Down = False
                oCleQvda.bDisattivaTotaliColonna = False
            Else
                CType(tlbDisattivaTotaliColonna, BarCheckItem).Down = True
                oCleQvda.bDisattivaTotaliColonna = True
            End If
            cePivt.SOLNONEXDisattivaTotaliColonna(oCleQvda.bDisattivaTotaliColonna)
        Catch ex As Exception
            Dim strErrore As String = CLN__STD.GestError(ex, Me, , oApp.InfoError, oApp.ErrorLogFile, True)
        End Try

    End Sub
    ''' <summary>
    ''' bDisTotGen stores the disabled state, while SOLNONEXSetGrandTotals receives its negation, so
    ''' bDisTotGen True passes False to the pivot. RefreshDisattivaTotali runs only after the pivot
    ''' has been updated.
    ''' </summary>
    Public Overridable Sub tlbDisTotGen_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles tlbDisTotGen.ItemClick
        Try
            If oCleQvda.bDisTotGen = True Then
                CType(tlbDisTotGen, BarCheckItem).Down = False
                oCleQvda.bDisTotGen = False
            Else
                CType(tlbDisTotGen, BarCheckItem).Down = True
                oCleQvda.bDisTotGen = True
            End If
            cePivt.SOLNONEXSetGrandTotals(Not oCleQvda.bDisTotGen)
            RefreshDisattivaTotali()
        Catch ex As Exception
            Dim strErrore As String = CLN__STD.GestError(ex, Me, , oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Sub
    ''' <summary>
    ''' One colour flag drives both views: after bColor flips, PivotSetBackColor and
    ''' ChartSetBackColor are both called, so the pivot and the chart follow the same setting.
    ''' </summary>
    Public Overridable Sub tlbOpzioniColori_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles tlbOpzioniColori.ItemClick
        Try
            If oCleQvda.bColor = True Then
                oCleQvda.bColor = False
                CType(tlbOpzioniColori, BarCheckItem).Down = False
            Else
                oCleQvda.bColor = True
                CType(tlbOpzioniColori, BarCheckItem).Down = True
            End If
            PivotSetBackColor()
            ChartSetBackColor()
        Catch ex As Exception
            Dim strErrore As String = CLN__STD.GestError(ex, Me, , oApp.InfoError, oApp.ErrorLogFile, True)
        End Try

    End Sub
    ''' <summary>
    ''' Each export button calls its own Esporta method with an empty string argument, so the output
    ''' format depends only on which method is called.
    ''' </summary>
    Public Overridable Sub tlbEsportaPdf_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles tlbEsportaPdf.ItemClick

        Try
            EsportaPdf("")
        Catch EX As Exception
            Dim strErrore As String = CLN__STD.GestError(EX, Me, , oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Sub
    Public Overridable Sub tlbEsportaExcel_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles tlbEsportaExcel.ItemClick

        Try
            EsportaExcel("")
        Catch EX As Exception
            Dim strErrore As String = CLN__STD.GestError(EX, Me, , oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Sub
    Public Overridable Sub tlbEsportaExcel2007_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles tlbEsportaExcel2007.ItemClick

        Try
            EsportaExcel2007("")
        Catch EX As Exception
            Dim strErrore As String = CLN__STD.GestError(EX, Me, , oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Sub
    Public Overridable Sub tlbEsportaRtf_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles tlbEsportaRtf.ItemClick

        Try
            EsportaRtf("")
        Catch EX As Exception
            Dim strErrore As String = CLN__STD.GestError(EX, Me, , oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Sub
    Public Overridable Sub tlbEsportaHtml_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles tlbEsportaHtml.ItemClick

        Try
            EsportaHtml("")
        Catch EX As Exception
            Dim strErrore As String = CLN__STD.GestError(EX, Me, , oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Sub
    Public Overridable Sub tlbEsportaText_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles tlbEsportaText.ItemClick

        Try
            EsportaText("")
        Catch EX As Exception
            Dim strErrore As String = CLN__STD.GestError(EX, Me, , oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Sub
    ''' <summary>
    ''' Both list buttons share GeneraListaSelez and differ only in the Boolean they pass: False
    ''' here, True in tlbEsportaListsar_ItemClick.
    ''' </summary>
    Public Overridable Sub tlbEsportaListsel_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles tlbEsportaListsel.ItemClick
        Try
            GeneraListaSelez(False)
        Catch EX As Exception
            Dim strErrore As String = CLN__STD.GestError(EX, Me, , oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Sub
    Public Overridable Sub tlbEsportaListsar_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles tlbEsportaListsar.ItemClick
        Try
            GeneraListaSelez(True)
        Catch EX As Exception
            Dim strErrore As String = CLN__STD.GestError(EX, Me, , oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Sub
End Class
