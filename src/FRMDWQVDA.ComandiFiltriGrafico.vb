' Toolbar and menu handlers for a form that combines a pivot grid (cePivt) with a chart (ceChar),
' covering saved filters, chart type and style, calculated columns, printing, pivot layout,
' totals, colours and export. Every handler but the printer-setup one wraps its work in Try/Catch
' and sends any exception to GestError along with this form, oApp.InfoError and oApp.ErrorLogFile,
' so a failing action is logged instead of escaping the bar event. Settings live as fields of
' oCleQvda. Toggle handlers flip a flag there, set the matching BarCheckItem's Down state to
' agree, and then push the flag to the chart or pivot. Chart-type buttons write a string code to
' oCleQvda.strViewType and always call ResettaPulsantiGrafico before CambiaGrafico. The three
' "disable totals" options check each other's flags before they change.
Imports System.IO
Imports DevExpress.XtraPivotGrid
Imports DevExpress.XtraPrinting
Imports System.Drawing.Printing
Imports DevExpress.XtraCharts
Imports DevExpress.XtraBars

Partial Public Class FRMDWQVDA
    Inherits FRM__CHIL


#Region " Gestione Menu' "

    '******************** MENU' ********************************************************
    '***************** SOTTO-MENU DI FILE **********************************************

    Public Overridable Sub tlbNuovoFiltro_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles tlbNuovoFiltro.ItemClick
        ' Creating a new filter is handled entirely by NuovoFiltro. This handler only adds the
        ' shared error trap around it.
        Try
            NuovoFiltro()
        Catch ex As Exception
            ' Reports the failure through the common GestError path used by all the guarded
            ' handlers in this region. The click then ends without rethrowing.
            Dim strNameSub As String = GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try

    End Sub
    '********************
    Public Overridable Sub tlbApriFiltro_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles tlbApriFiltro.ItemClick
        Try
            ' Opening a saved filter is left to ApriFiltro. Any exception it raises is caught just
            ' below.
            ApriFiltro()
        Catch ex As Exception
            Dim strNameSub As String = GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try

    End Sub
    '********************
    Public Overridable Sub tlbEliminaFiltro_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles tlbEliminaFiltro.ItemClick
        Try
            ' Deleting the current filter is left to CancellaFiltro, under the same error trap.
            CancellaFiltro()
        Catch ex As Exception
            Dim strNameSub As String = GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try

    End Sub
    '********************
    Public Overridable Sub tlbFiltroSelezionato_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles tlbFiltroSelezionato.ItemClick
        Try
            ' Applying the selected filter is left to SelezionaFiltro, under the same error trap.
            SelezionaFiltro()
        Catch ex As Exception
            Dim strNameSub As String = GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try

    End Sub

    '***************** SOTTO-MENU DI GRAFICI *******************************************
    '********************
    Public Overridable Sub tlbLegenda_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles tlbLegenda.ItemClick
        Try
            ' Flips the legend setting by reading the stored flag rather than the check item, then
            ' brings the item's Down state into line. For example, if bLegenda is True, Down
            ' becomes False, the flag becomes False and the legend is hidden.
            If oCleQvda.bLegenda = True Then
                CType(tlbLegenda, DevExpress.XtraBars.BarCheckItem).Down = False
                oCleQvda.bLegenda = False
            Else
                CType(tlbLegenda, DevExpress.XtraBars.BarCheckItem).Down = True
                oCleQvda.bLegenda = True
            End If
            ' Runs after either branch, so the chart's legend always ends up matching
            ' oCleQvda.bLegenda.
            ceChar.NTSLegendVisible(oCleQvda.bLegenda)
        Catch exErr As Exception
            Dim FncName As String = GestError(exErr, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Sub
    '********************
    Public Overridable Sub tlbBarre_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles tlbBarre.ItemClick
        Try
            ' Each chart-type button stores its own code: bars "0", lines "1", step "2", stacked
            ' "3", pie "4", and the Manhattan handler "5". The button state is reset before
            ' CambiaGrafico so that the chart is rebuilt after the new code is stored.
            oCleQvda.strViewType = "0"
            ResettaPulsantiGrafico()
            CambiaGrafico()
        Catch ex As Exception
            Dim strNameSub As String = GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Sub
    '********************
    Public Overridable Sub tlbLinee_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles tlbLinee.ItemClick
        Try
            ' Same sequence as the bar button, with code "1".
            oCleQvda.strViewType = "1"
            ResettaPulsantiGrafico()
            CambiaGrafico()
        Catch ex As Exception
            Dim strNameSub As String = GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Sub
    '********************
    Public Overridable Sub tlbStep_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles tlbStep.ItemClick
        Try
            ' Same sequence, with code "2".
            oCleQvda.strViewType = "2"
            ResettaPulsantiGrafico()
            CambiaGrafico()
        Catch ex As Exception
            Dim strNameSub As String = GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Sub
    '********************
    Public Overridable Sub tlbPila_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles tlbPila.ItemClick
        Try
            ' Same sequence, with code "3".
            oCleQvda.strViewType = "3"
            ResettaPulsantiGrafico()
            CambiaGrafico()
        Catch ex As Exception
            Dim strNameSub As String = GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Sub
    '********************
    Public Overridable Sub tlbTorta_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles tlbTorta.ItemClick
        Try
            ' Same sequence, with code "4". The pie label options below change how this chart type
            ' shows its values.
            oCleQvda.strViewType = "4"
            ResettaPulsantiGrafico()
            CambiaGrafico()
        Catch ex As Exception
            Dim strNameSub As String = GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Sub
    '********************
    Public Overridable Sub tlb3D_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles tlb3D.ItemClick
        Try
            ' While code "5" is current, clicking 3D cannot turn it off. The item is forced Down,
            ' b3D stays True and the chart is not rebuilt. For example, after choosing Manhattan
            ' bars, pressing 3D leaves both the flag and the chart as they were.
            If oCleQvda.strViewType = "5" Then
                CType(tlb3D, DevExpress.XtraBars.BarCheckItem).Down = True
                oCleQvda.b3D = True
            Else
                ' For every other chart type, 3D is a plain toggle of b3D. It is followed by the
                ' same reset-then-rebuild order used by the chart-type buttons.
                If oCleQvda.b3D = True Then
                    CType(tlb3D, DevExpress.XtraBars.BarCheckItem).Down = False
                    oCleQvda.b3D = False
                Else
                    CType(tlb3D, DevExpress.XtraBars.BarCheckItem).Down = True
                    oCleQvda.b3D = True
                End If
                ResettaPulsantiGrafico()
                CambiaGrafico()
            End If
        Catch ex As Exception
            Dim strNameSub As String = GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Sub
    '********************
    Public Overridable Sub tlbTortaValore_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles tlbTortaValore.ItemClick
        Try
            ' The value and percentage items act as a two-state pair. This branch runs only when
            ' percentage labels are active, so clicking value while already in value mode changes
            ' nothing.
            If oCleQvda.bPiePercentuale = True Then
                CType(tlbTortaValore, DevExpress.XtraBars.BarCheckItem).Down = True
                CType(tlbTortaPercentuale, DevExpress.XtraBars.BarCheckItem).Down = False
                oCleQvda.bPiePercentuale = False
                ceChar.NTSPiePercentuale(False)
            End If
        Catch exErr As Exception
            Dim FncName As String = GestError(exErr, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Sub
    '********************
    Public Overridable Sub tlbTortaPercentuale_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles tlbTortaPercentuale.ItemClick
        Try
            ' Mirrors the value handler. It acts only when bPiePercentuale is False, switches both
            ' check items, and tells the chart to show percentages.
            If oCleQvda.bPiePercentuale = False Then
                CType(tlbTortaValore, DevExpress.XtraBars.BarCheckItem).Down = False
                CType(tlbTortaPercentuale, DevExpress.XtraBars.BarCheckItem).Down = True
                oCleQvda.bPiePercentuale = True
                ceChar.NTSPiePercentuale(True)
            End If
        Catch exErr As Exception
            Dim FncName As String = GestError(exErr, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Sub
    '********************
    Public Overridable Sub tlbEtichetteNonSovrapposte_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles tlbEtichetteNonSovrapposte.ItemClick
        Try
            ' Toggles label overlap resolution in the same way as the legend: the flag decides,
            ' the check item follows, and the chart is updated after either branch.
            If oCleQvda.bEtichetteNonSovrapposte = True Then
                CType(tlbEtichetteNonSovrapposte, DevExpress.XtraBars.BarCheckItem).Down = False
                oCleQvda.bEtichetteNonSovrapposte = False
            Else
                CType(tlbEtichetteNonSovrapposte, DevExpress.XtraBars.BarCheckItem).Down = True
                oCleQvda.bEtichetteNonSovrapposte = True
            End If
            ceChar.NTSResolveOverlappingMode(oCleQvda.bEtichetteNonSovrapposte)
        Catch ex As Exception
            Dim strNameSub As String = GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Sub
    '********************
    Public Overridable Sub tlbBarreManhattan_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles tlbBarreManhattan.ItemClick
        Try
            ' Manhattan bars force 3D on. They set the code to "5", press tlb3D and set b3D before
            ' the reset and rebuild, so CambiaGrafico sees 3D already enabled. From then on the 3D
            ' handler keeps it on.
            oCleQvda.strViewType = "5"
            CType(tlb3D, DevExpress.XtraBars.BarCheckItem).Down = True
            oCleQvda.b3D = True
            ResettaPulsantiGrafico()
            CambiaGrafico()
        Catch ex As Exception
            Dim strNameSub As String = GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Sub
    '********************
    Public Overridable Sub tlbDisattivaTotaliGeneraliGr_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles tlbDisattivaTotaliGeneraliGr.ItemClick
        Try
            ' Toggles the chart's grand-total setting. Unlike the other chart options, the new
            ' flag is not passed to ceChar directly. Instead, the charts are reloaded through
            ' CaricaGrafici.
            If oCleQvda.bDisattivaTotaliGeneraliGr = True Then
                CType(tlbDisattivaTotaliGeneraliGr, DevExpress.XtraBars.BarCheckItem).Down = False
                oCleQvda.bDisattivaTotaliGeneraliGr = False
            Else
                CType(tlbDisattivaTotaliGeneraliGr, DevExpress.XtraBars.BarCheckItem).Down = True
                oCleQvda.bDisattivaTotaliGeneraliGr = True
            End If
            CaricaGrafici()
        Catch ex As Exception
            Dim strNameSub As String = GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try

    End Sub
    '********************
    Public Overridable Sub tlbCopiaNegliAppunti_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles tlbCopiaNegliAppunti.ItemClick
        ' Copying to the clipboard is left to CopiaNegliAppunti, under the common error trap.
        Try
            CopiaNegliAppunti()
        Catch ex As Exception
            Dim strNameSub As String = GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Sub
    ''******************* SOTTO-MENU' DI CALCOLATA ***************************************
    Public Overridable Sub tlbNuovaCol_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles tlbNuovaCol.ItemClick
        ' Creates a calculated column through NuovoCalc.
        Try
            NuovoCalc()
        Catch ex As Exception
            Dim strNameSub As String = GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Sub
    '********************
    Public Overridable Sub tlbApriCol_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles tlbApriCol.ItemClick
        ' Opens an existing calculated column through ApriCalc.
        Try
            ApriCalc()
        Catch ex As Exception
            Dim strNameSub As String = GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Sub
    '********************
    Public Overridable Sub tlbEliminaCol_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles tlbEliminaCol.ItemClick
        ' Removes a calculated column through CancellaCalc.
        Try
            CancellaCalc()
        Catch ex As Exception
            Dim strNameSub As String = GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Sub

    '************************************ IMPOSTAZIONI STAMPANTE *********************************
    Public Overridable Sub tlbImpostaStampante_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles tlbImpostaStampante.ItemClick
        ' This handler has no Try/Catch of its own, so any exception from ReportImposta leaves the
        ' handler instead of going through GestError.
        oMenu.ReportImposta(Me)
    End Sub

    '******************* SOTTO-MENU' STAMPA ********************************************************
    '********************
    Public Overridable Sub tlbComprimi_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles tlbComprimi.ItemClick
        Try
            ' Collapses every pivot group.
            cePivt.NTSCollapseAll()
        Catch ex As Exception
            Dim strNameSub As String = GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Sub
    '********************
    Public Overridable Sub tlbEspandi_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles tlbEspandi.ItemClick
        Try
            ' Expands every pivot group.
            cePivt.NTSExpandAll()
        Catch ex As Exception
            Dim strNameSub As String = GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Sub
    '********************
    Public Overridable Sub tlbAdattaLarghezza_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles tlbAdattaLarghezza.ItemClick
        Try
            ' Reads Checked from the bar item, which the bar has already switched by the time
            ' ItemClick runs, instead of flipping the flag itself. AdattaLarghezza is then applied
            ' in both cases.
            If CType(tlbAdattaLarghezza, DevExpress.XtraBars.BarCheckItem).Checked = True Then
                oCleQvda.bAdattaLarghezza = True
            Else
                oCleQvda.bAdattaLarghezza = False
            End If
            AdattaLarghezza()
        Catch exErr As Exception
            Dim FncName As String = GestError(exErr, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Sub
    '********************
    Public Overridable Sub tlbUniscirighe_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles tlbUnisciRighe.ItemClick
        Try
            ' Only the flag is stored here. Nothing in this handler applies it to the pivot
            ' straight away.
            If CType(tlbUnisciRighe, DevExpress.XtraBars.BarCheckItem).Checked = True Then
                oCleQvda.bUnisciRighe = True
            Else
                oCleQvda.bUnisciRighe = False
            End If
        Catch exErr As Exception
            Dim FncName As String = GestError(exErr, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Sub
    '********************
    Public Overridable Sub tlbInvertiRigCol_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles tlbInvertiRigCol.ItemClick
        Try
            ' Calculated columns are cleared before the rows and columns are swapped, and reloaded
            ' afterwards. This way they are rebuilt against the inverted layout rather than
            ' carried through the swap.
            SvuotaColonneCalc()
            cePivt.NTSInvertiRigCol()
            CaricaColonneCalc()
        Catch ex As Exception
            Dim strNameSub As String = GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Sub
    '********************
    Public Overridable Sub tlbEscludiMovZero_CheckedChanged(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles tlbEscludiMovZero.CheckedChanged
        Try
            ' Handles CheckedChanged rather than ItemClick and copies the item's Down state into
            ' bEscludiValZero. As with row merging, nothing is refreshed here.
            If CType(tlbEscludiMovZero, DevExpress.XtraBars.BarCheckItem).Down Then
                oCleQvda.bEscludiValZero = True
            Else
                oCleQvda.bEscludiValZero = False
            End If
        Catch exErr As Exception
            Dim FncName As String = GestError(exErr, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Sub
    '********************
    Public Overridable Sub tlbFissaDimensioniRighePivot_CheckedChanged(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles tlbFissaDimensioniRighePivot.CheckedChanged
        Try
            ' Stores the fixed-row-size choice from Checked, then calls HScrolling so the pivot's
            ' scrolling behaviour reflects the new flag.
            If CType(tlbFissaDimensioniRighePivot, DevExpress.XtraBars.BarCheckItem).Checked = True Then
                oCleQvda.bFissaDimensioniRighePivot = True
            Else
                oCleQvda.bFissaDimensioniRighePivot = False
            End If
            HScrolling()
        Catch exErr As Exception
            Dim FncName As String = GestError(exErr, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Sub
    '********************
    Public Overridable Sub tlbDisattivaTotali_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles tlbDisattivaTotali.ItemClick
        Try
            ' General totals and the per-row or per-column options exclude each other. If row
            ' totals are already disabled, the user is told to untick that first, the item is
            ' released, and the method exits with bDisattivaTotali unchanged.
            If oCleQvda.bDisattivaTotaliRiga = True Then
                oApp.MsgBoxErr(oApp.Tr(Me, 129217510090468750, "Per utilizzare la funzione Disattiva Totali despuntare la scelta Disattiva Totali Riga"))
                CType(tlbDisattivaTotali, DevExpress.XtraBars.BarCheckItem).Down = False
                Exit Sub
            End If
            ' Same guard for the column option. Both guards must pass before the general flag can
            ' change.
            If oCleQvda.bDisattivaTotaliColonna = True Then
                oApp.MsgBoxErr(oApp.Tr(Me, 129217510109531250, "Per utilizzare la funzione Disattiva Totali despuntare la scelta Disattiva Totali Colonna"))
                CType(tlbDisattivaTotali, DevExpress.XtraBars.BarCheckItem).Down = False
                Exit Sub
            End If
            ' Once the guards pass, the general flag is toggled and applied to the pivot. For
            ' example, if the flag is False and neither row nor column totals are disabled, it
            ' becomes True and NTSDisattivaTotali(True) runs.
            If oCleQvda.bDisattivaTotali = True Then
                CType(tlbDisattivaTotali, DevExpress.XtraBars.BarCheckItem).Down = False
                oCleQvda.bDisattivaTotali = False
            Else
                CType(tlbDisattivaTotali, DevExpress.XtraBars.BarCheckItem).Down = True
                oCleQvda.bDisattivaTotali = True
            End If
            cePivt.NTSDisattivaTotali(oCleQvda.bDisattivaTotali)
        Catch ex As Exception
            Dim strNameSub As String = GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Sub
    '********************
    Public Overridable Sub tlbDisattivaTotaliRiga_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles tlbDisattivaTotaliRiga.ItemClick
        Try
            ' Row totals can be disabled only while the general option is off. Otherwise a message
            ' is shown, the item is released, and bDisattivaTotaliRiga is left as it was.
            If oCleQvda.bDisattivaTotali = True Then
                oApp.MsgBoxErr(oApp.Tr(Me, 129217495168125000, "Per utilizzare la funzione Disattiva Totali Riga despuntare la scelta di Disattiva Totali"))
                CType(tlbDisattivaTotaliRiga, DevExpress.XtraBars.BarCheckItem).Down = False
                Exit Sub
            End If
            ' Plain toggle of the row flag, followed by applying it to the pivot.
            If oCleQvda.bDisattivaTotaliRiga = True Then
                CType(tlbDisattivaTotaliRiga, DevExpress.XtraBars.BarCheckItem).Down = False
                oCleQvda.bDisattivaTotaliRiga = False
            Else
                CType(tlbDisattivaTotaliRiga, DevExpress.XtraBars.BarCheckItem).Down = True
                oCleQvda.bDisattivaTotaliRiga = True
            End If
            cePivt.NTSDisattivaTotaliRiga(oCleQvda.bDisattivaTotaliRiga)
        Catch ex As Exception
            Dim strNameSub As String = GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Sub
    '********************
    Public Overridable Sub tlbDisattivaTotaliColonna_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles tlbDisattivaTotaliColonna.ItemClick
        Try
            ' Same rule for columns: the general option must be off first.
            If oCleQvda.bDisattivaTotali = True Then
                oApp.MsgBoxErr(oApp.Tr(Me, 129217495349843750, "Per utilizzare la funzione Disattiva Totali Colonna despuntare la scelta di Disattiva Totali"))
                CType(tlbDisattivaTotaliColonna, DevExpress.XtraBars.BarCheckItem).Down = False
                Exit Sub
            End If
            ' Plain toggle of the column flag, followed by applying it to the pivot.
            If oCleQvda.bDisattivaTotaliColonna = True Then
                CType(tlbDisattivaTotaliColonna, DevExpress.XtraBars.BarCheckItem).Down = False
                oCleQvda.bDisattivaTotaliColonna = False
            Else
                CType(tlbDisattivaTotaliColonna, DevExpress.XtraBars.BarCheckItem).Down = True
                oCleQvda.bDisattivaTotaliColonna = True
            End If
            cePivt.NTSDisattivaTotaliColonna(oCleQvda.bDisattivaTotaliColonna)
        Catch ex As Exception
            Dim strNameSub As String = GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Sub
    '********************
    Public Overridable Sub tlbDisTotGen_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles tlbDisTotGen.ItemClick
        Try
            ' bDisTotGen records that grand totals are disabled, so it is negated when passed to
            ' the pivot. If the flag becomes True, NTSSetGrandTotals(False) is called.
            If oCleQvda.bDisTotGen = True Then
                CType(tlbDisTotGen, DevExpress.XtraBars.BarCheckItem).Down = False
                oCleQvda.bDisTotGen = False
            Else
                CType(tlbDisTotGen, DevExpress.XtraBars.BarCheckItem).Down = True
                oCleQvda.bDisTotGen = True
            End If
            cePivt.NTSSetGrandTotals(Not oCleQvda.bDisTotGen)
            ' Runs after the grand-total change, so the disable-totals options are refreshed
            ' against the new state.
            RefreshDisattivaTotali()
        Catch exErr As Exception
            Dim FncName As String = GestError(exErr, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Sub
    '********************
    Public Overridable Sub tlbOpzioniColori_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles tlbOpzioniColori.ItemClick
        Try
            ' One colour flag drives both controls. After it is flipped, the pivot background is
            ' set first and then the chart background.
            If oCleQvda.bColor = True Then
                oCleQvda.bColor = False
                CType(tlbOpzioniColori, DevExpress.XtraBars.BarCheckItem).Down = False
            Else
                oCleQvda.bColor = True
                CType(tlbOpzioniColori, DevExpress.XtraBars.BarCheckItem).Down = True
            End If
            PivotSetBackColor()
            ChartSetBackColor()
        Catch ex As Exception
            Dim strNameSub As String = GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Sub
    '********************
    Public Overridable Sub tlbEsportaPdf_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles tlbEsportaPdf.ItemClick
        Try
            ' Each export item calls its format's routine with the same empty-string argument. The
            ' pivot or chart content is produced by that routine.
            EsportaPdf("")
        Catch ex As Exception
            Dim strNameSub As String = GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Sub
    '********************
    Public Overridable Sub tlbEsportaExcel_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles tlbEsportaExcel.ItemClick
        Try
            ' Excel export in the older format, called with the same empty argument.
            EsportaExcel("")
        Catch ex As Exception
            Dim strNameSub As String = GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Sub
    '********************
    Public Overridable Sub tlbEsportaExcel2007_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles tlbEsportaExcel2007.ItemClick
        Try
            ' Excel 2007 export, called with the same empty argument.
            EsportaExcel2007("")
        Catch ex As Exception
            Dim strNameSub As String = GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Sub
    '********************
    Public Overridable Sub tlbEsportaRtf_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles tlbEsportaRtf.ItemClick
        Try
            ' RTF export, called with the same empty argument.
            EsportaRtf("")
        Catch ex As Exception
            Dim strNameSub As String = GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Sub
    '********************
    Public Overridable Sub tlbEsportaHtml_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles tlbEsportaHtml.ItemClick
        Try
            ' HTML export, called with the same empty argument.
            EsportaHtml("")
        Catch ex As Exception
            Dim strNameSub As String = GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Sub
    '********************
    Public Overridable Sub tlbEsportaText_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles tlbEsportaText.ItemClick
        Try
            ' Plain-text export, called with the same empty argument.
            EsportaText("")
        Catch ex As Exception
            Dim strNameSub As String = GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Sub
    '******************
    Public Overridable Sub tlbEsportaListsel_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles tlbEsportaListsel.ItemClick
        Try
            ' Builds the selection list from the current data through GeneraListaSelez, passing
            ' False.
            GeneraListaSelez(False)
        Catch ex As Exception
            Dim strNameSub As String = GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Sub
#End Region

End Class
