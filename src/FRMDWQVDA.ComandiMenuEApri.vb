' Handles the toolbar commands of the statistics form and the Apri routine that starts a new
' statistic or loads a stored one. Each handler wraps its action in Try/Catch and sends any
' exception to GestError, so no error leaves the toolbar event. Print and export commands branch
' on tsQvda.SelectedTabPageIndex: index 2 goes to the Stampa family, 3 to the pivot routines, 5 to
' the dashboard routines and 6 to the chart routines. Helper dialogs follow a fixed sequence:
' NTSNewFormModal, Init with oMenu, a data bag and DittaCorrente, InitEntity with the shared
' oCleQvda, ShowDialog, then Dispose in Finally. Apri fills dsQvda through oCleQvda and binds
' dcQvda to its DWQVDA table before it links the screen controls.
Imports SytaVan.CLN__STD
Imports System.IO

Partial Public Class FRMDWQVDA
    Inherits SytaVan.FRM__CHIL



    ''' <summary>
    ''' per eseguire listsel in genera
    ''' </summary>
    ''' <history>
    '''     13/01/2010 Modified per esportare anche il listsel con i filtri da XML da GEST
    ''' </history>
    ''' <remarks></remarks>
    Public Overridable Sub tlbEsportaListsar_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles tlbEsportaListsar.ItemClick
        Try

            ' The True argument picks the variant of GeneraListaSelez that this button uses. The
            ' generation work itself is done entirely by that routine.
            GeneraListaSelez(True)

        Catch ex As Exception
            ' GestError reports the exception against this form. Its returned text is kept only in
            ' a local variable and is not shown a second time here.
            Dim sMsgErr As String = GestError(ex, Me)
        End Try
    End Sub

    ''' <summary>
    ''' esporta il SQL della query usata per il cubo analitico corrente.
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <history>
    '''     11/06/2009
    ''' </history>
    ''' <remarks></remarks>
    Public Overridable Sub tlbVisualizzaSQL_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles tlbVisualizzaSQL.ItemClick
        ' The dialog gets a new, empty data bag. InitEntity then points it at oCleQvda, so the SQL
        ' view works on the same entity as this form.
        Dim cldp As New CLE__CLDP()
        Dim odwvisu As FRMDWVISU = Nothing

        Try
            odwvisu = NTSNewFormModal("FRMDWVISU")
            odwvisu.Init(oMenu, cldp, DittaCorrente)

            '---
            ' inizializzo la maschera di visualizzazione del SQL
            '---
            odwvisu.InitEntity(oCleQvda)


            odwvisu.ShowDialog()

        Catch ex As Exception
            Dim sMsgErr As String = GestError(ex, Me)
        Finally
            ' Dispose runs whether ShowDialog returned normally or threw. The Nothing check covers
            ' a failure inside NTSNewFormModal, before the dialog exists.
            If Not (odwvisu Is Nothing) Then odwvisu.Dispose()
            odwvisu = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' visualizza i dettagli della cella selezionata nella tabella pivot.
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <history>
    '''     11/06/2009
    ''' </history>
    ''' <remarks></remarks>
    Public Overridable Sub tlbVisualizzaDettagli_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles tlbVisualizzaDettagli.ItemClick
        Try
            ' Details can only be requested from the page at index 3. On any other page the user
            ' is told to click a pivot cell, and the handler stops before pivtCellDblClick runs.
            If (Me.tsQvda.SelectedTabPageIndex <> 3) Then
                oApp.MsgBoxErr(oApp.Tr(Me, 129212395909132551, "Cliccare su una cella della tabella pivot."))
                Exit Sub
            End If
            Me.pivtCellDblClick()

        Catch ex As Exception
            Dim sMsgErr As String = GestError(ex, Me)
        End Try
    End Sub

    ''' <summary>
    ''' imposta i cruscotti
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <history>
    '''     16/03/2010 aggiunta parte per cruscotti
    ''' </history>
    ''' <remarks></remarks>
    Public Overridable Sub tlbImpostazioneCruscotti_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles tlbImpostazioneCruscotti.ItemClick
        Dim cldp As New CLE__CLDP()
        Dim odwcrus As FRMDWCRUS = Nothing
        Dim sFldName As String = ""

        Try


            'Controllo che ci sia una cella selezionata in visualizzazione griglia
            '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
            sFldName = ((Me.cePivt.NTSGetFocusedCellDataField()))

            ' The focused data field of cePivt is the input to this check. If
            ' CheckImpostazioneCruscotti rejects it, the handler stops before any dialog is built.
            If (Not oCleQvda.CheckImpostazioneCruscotti(sFldName)) Then Exit Sub


            ' The fact list is prepared before the dashboard dialog is created and bound to
            ' oCleQvda.
            OttieniListaFactPerCruscotti()

            odwcrus = NTSNewFormModal("FRMDWCRUS")
            'Impostazione del Cruscotto
            odwcrus.Init(oMenu, cldp, DittaCorrente)

            odwcrus.InitEntity(oCleQvda)


            odwcrus.ShowDialog()

            ' The dashboard settings are saved and reloaded only when the page at index 5 is in
            ' front.
            If Me.tsQvda.SelectedTabPageIndex = 5 Then

                ' pnTabpag6 is hidden while Salva runs and is shown again on both outcomes. When
                ' the save fails, the handler exits without calling CaricaCruscotti.
                Me.pnTabpag6.Visible = False

                If Not Salva() Then
                    Me.pnTabpag6.Visible = True
                    Exit Sub
                End If

                Me.pnTabpag6.Visible = True

                ' Reloading happens only after Salva has returned True.
                CaricaCruscotti()

            End If

        Catch ex As Exception
            Dim sMsgErr As String = GestError(ex, Me)
        Finally
            If Not (odwcrus Is Nothing) Then odwcrus.Dispose()
            odwcrus = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' nasconde i fact/dim non selezionati
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <history>
    '''     20/04/2010 creata
    ''' </history>
    ''' <remarks></remarks>
    Public Overridable Sub tlbNascondiNonSelez_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles tlbNascondiNonSelez.ItemClick
        Try
            ' CheckVisNascondi is the precondition for this command. When it returns False,
            ' nothing is hidden and this handler adds no message of its own.
            If CheckVisNascondi() Then
                oCleQvda.NascondiNonSelez()
            End If
        Catch ex As Exception
            Dim sMsgErr As String = GestError(ex, Me)
        End Try
    End Sub

    ''' <summary>
    ''' rende visibili i fact/dim che erano stati nascosti
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <history>
    '''     20/04/2010 creata
    ''' </history>
    ''' <remarks></remarks>
    Public Overridable Sub tlbDenascondiNonSelez_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles tlbDenascondiNonSelez.ItemClick
        Try
            ' This is the same gate as the hide command, so un-hiding is refused in exactly the
            ' same cases.
            If CheckVisNascondi() Then
                oCleQvda.DenascondiNonSelez()
            End If
        Catch ex As Exception
            Dim sMsgErr As String = GestError(ex, Me)
        End Try
    End Sub

    ''' <summary>
    ''' applica le impostazioni visibili e personalizzate per il fact/dim selezionato
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <history>
    '''     20/04/2010 creata
    ''' </history>
    ''' <remarks></remarks>
    Public Overridable Sub tlbApplicaImpostazioni_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles tlbApplicaImpostazioni.ItemClick
        Try
            If CheckVisNascondi() Then
                ' Visible settings are applied first and custom settings second.
                ' CaricaGriglieFactDim then reloads the grids so they show both changes.
                oCleQvda.ApplicaImpostazioniVisFactDim()
                oCleQvda.ApplicaImpostazioni_Pers()
                CaricaGriglieFactDim()
            End If
        Catch ex As Exception
            Dim sMsgErr As String = GestError(ex, Me)
        End Try
    End Sub

    ''' <summary>
    ''' elimina le impostazioni visibili e personalizzate per il fact/dim selezionato
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <history>
    '''     20/04/2010 creata
    ''' </history>
    ''' <remarks></remarks>
    Public Overridable Sub tlbResettaImpostazioni_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles tlbResettaImpostazioni.ItemClick
        Try
            ' Unlike the other three fact/dim commands, reset is not gated by CheckVisNascondi. It
            ' runs whatever is selected, then reloads the grids.
            oCleQvda.ResettaImpostazioniVisFactDim()
            oCleQvda.ResettaImpostazioni_Pers()
            CaricaGriglieFactDim()
        Catch ex As Exception
            Dim sMsgErr As String = GestError(ex, Me)
        End Try
    End Sub

    ''' <summary>
    ''' salva un lancio della statistica
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <history>
    '''     06/07/2010 creata
    ''' </history>
    ''' <remarks></remarks>
    Public Overridable Sub tlbSalvaStorico_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles tlbSalvaStorico.ItemClick
        Try
            ' SalvaStorico does all the work. Any exception it raises is reported through
            ' GestError.
            SalvaStorico()
        Catch ex As Exception
            Dim sMsgErr As String = GestError(ex, Me)
        End Try
    End Sub

    ''' <summary>
    ''' procedura generica di stampa
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Public Overridable Sub tlbStampaVideo_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles tlbStampaVideo.ItemClick
        Try

            ' This button passes 0 and tlbStampa passes 1 to the same four routines. Page indices
            ' other than 2, 3, 5 and 6 fall through, so the click does nothing.
            If Me.tsQvda.SelectedTabPageIndex = 2 Then
                Me.Stampa(0)
            ElseIf Me.tsQvda.SelectedTabPageIndex = 3 Then
                Me.StampaPivot(0)
            ElseIf Me.tsQvda.SelectedTabPageIndex = 5 Then
                Me.StampaCrus(0)
            ElseIf Me.tsQvda.SelectedTabPageIndex = 6 Then
                Me.StampaChar(0)
            End If
        Catch ex As Exception
            Dim sMsgErr As String = GestError(ex, Me)
        End Try
    End Sub

    ''' <summary>
    ''' procedura generica di stampa
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    ''' <history>
    ''' 09/10/2009 - modifica stampa pivit su report vecchio + nuovo + grafici su tab a parte
    ''' </history>
    Public Overridable Sub tlbStampa_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles tlbStampa.ItemClick
        Try

            ' This is the same page dispatch as tlbStampaVideo_ItemClick, but with argument 1 for
            ' each routine.
            If Me.tsQvda.SelectedTabPageIndex = 2 Then
                Me.Stampa(1)
            ElseIf Me.tsQvda.SelectedTabPageIndex = 3 Then
                Me.StampaPivot(1)
            ElseIf Me.tsQvda.SelectedTabPageIndex = 5 Then
                Me.StampaCrus(1)
            ElseIf Me.tsQvda.SelectedTabPageIndex = 6 Then
                Me.StampaChar(1)
            End If
        Catch ex As Exception
            Dim sMsgErr As String = GestError(ex, Me)
        End Try
    End Sub

    ''' <summary>
    ''' procedura generica di stampa su excel
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    ''' <history>
    ''' 09/10/2009 - modifica stampa pivit su report vecchio + nuovo + grafici su tab a parte
    ''' </history>
    Public Overridable Sub tlbStampaExcel_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles tlbStampaExcel.ItemClick
        Dim sName As String = ""

        Try
            'Controllo se immesso il nome identificativo
            If Me.edStatistica.Text = "" Or Me.edStatistica.Text = "." Then
                oApp.MsgBoxErr(oApp.Tr(Me, 129676571083183940, "Inserire il nome della statistica."))
                Return
            End If

            sName = Replace(Me.edStatistica.Text, " ", "_")

            ' The grid page uses StampaSuExcel. On the pivot page, bExportExcelXLSX chooses
            ' between EsportaExcel2007 and EsportaExcel. Other pages have no Excel branch, so
            ' after the name check nothing happens.
            If Me.tsQvda.SelectedTabPageIndex = 2 Then
                Me.StampaSuExcel(sName)
            ElseIf Me.tsQvda.SelectedTabPageIndex = 3 And oCleQvda.bExportExcelXLSX Then
                Me.EsportaExcel2007(sName)
            ElseIf Me.tsQvda.SelectedTabPageIndex = 3 And Not oCleQvda.bExportExcelXLSX Then
                Me.EsportaExcel(sName)
            End If

        Catch ex As Exception
            Dim sMsgErr As String = GestError(ex, Me)
        End Try

    End Sub

    ''' <summary>
    ''' procedura generica di stampa su word
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Public Overridable Sub tlbStampaWord_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles tlbStampaWord.ItemClick
        Dim sName As String = ""

        Try
            'Controllo se immesso il nome identificativo
            If Me.edStatistica.Text = "" Or Me.edStatistica.Text = "." Then
                oApp.MsgBoxErr(oApp.Tr(Me, 129676570177842170, "Inserire il nome della statistica."))
                Return
            End If

            sName = Replace(Me.edStatistica.Text, " ", "_")

            ' Page 2 goes to StampaSuWord and page 3 to EsportaRtf. Any other page passes the name
            ' check but exports nothing.
            If Me.tsQvda.SelectedTabPageIndex = 2 Then
                Me.StampaSuWord(sName)
            ElseIf Me.tsQvda.SelectedTabPageIndex = 3 Then
                Me.EsportaRtf(sName)

            End If

        Catch ex As Exception
            Dim sMsgErr As String = GestError(ex, Me)
        End Try


    End Sub

    ''' <summary>
    ''' procedura generica di mostra esteso
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Public Overridable Sub tlbVistaEstesa_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles tlbVistaEstesa.ItemClick
        Try

            ' Removing the extended view is refused while oCleQvda.bNew is set. The check item is
            ' forced back on, and no panel or button changes.
            If Not Me.tlbVistaEstesa.Checked And oCleQvda.bNew Then
                oApp.MsgBoxErr(oApp.Tr(Me, 129977874585516648, "In nuova statistica impossibile togliere il vista estesa. Salvare o ripristinare la statistica."))
                Me.tlbVistaEstesa.Checked = True
                Exit Sub
            End If

            ' The handler reads Checked as the state to apply. The extended view hands panels 1, 3
            ' and 5 and the filter, column, settings, schedule, limit and export buttons to
            ' GctlSetVisEnab.
            If Me.tlbVistaEstesa.Checked Then
                GctlSetVisEnab(Me.pnTabpag1, True)
                GctlSetVisEnab(Me.pnTabpag3, True)
                GctlSetVisEnab(Me.pnTabpag5, True)
                GctlSetVisEnab(Me.tlbNuovo, True)
                GctlSetVisEnab(Me.tlbNuovo, False)
                GctlSetVisEnab(Me.tlbCancella, True)
                ' With nStato 0, the delete button is disabled directly. In any other state it
                ' goes through GctlSetVisEnab with False.
                If nStato = 0 Then
                    Me.tlbCancella.Enabled = False
                Else
                    GctlSetVisEnab(Me.tlbCancella, False)
                End If
                GctlSetVisEnab(Me.tlbNuovoFiltro, True)
                GctlSetVisEnab(Me.tlbApriFiltro, True)
                GctlSetVisEnab(Me.tlbEliminaFiltro, True)
                GctlSetVisEnab(Me.tlbFiltroSelezionato, True)
                GctlSetVisEnab(Me.tlbNuovaCol, True)
                GctlSetVisEnab(Me.tlbApriCol, True)
                GctlSetVisEnab(Me.tlbEliminaCol, True)
                GctlSetVisEnab(Me.tlbImpostazioni, True)
                GctlSetVisEnab(Me.tlbSchedula, True)
                GctlSetVisEnab(Me.tlbLimitazioni, True)
                GctlSetVisEnab(Me.tlbEsportaListsel, True)
                GctlSetVisEnab(Me.tlbEsportaListsar, True)
                oCleQvda.bVistaEstesa = True
            Else
                ' The reduced view hides the same panels and buttons directly. It records the mode
                ' in oCleQvda.bVistaEstesa, as the extended branch does with True.
                Me.pnTabpag1.Visible = False
                Me.pnTabpag3.Visible = False
                Me.pnTabpag5.Visible = False
                Me.tlbNuovo.Visible = False
                Me.tlbNuovo.Enabled = False
                Me.tlbCancella.Visible = False
                Me.tlbCancella.Enabled = False
                Me.tlbNuovoFiltro.Visible = False
                Me.tlbApriFiltro.Visible = False
                Me.tlbEliminaFiltro.Visible = False
                Me.tlbFiltroSelezionato.Visible = False
                Me.tlbNuovaCol.Visible = False
                Me.tlbApriCol.Visible = False
                Me.tlbEliminaCol.Visible = False
                Me.tlbImpostazioni.Visible = False
                Me.tlbSchedula.Visible = False
                Me.tlbLimitazioni.Visible = False
                Me.tlbEsportaListsel.Visible = False
                Me.tlbEsportaListsar.Visible = False
                oCleQvda.bVistaEstesa = False
            End If


        Catch ex As Exception
            Dim sMsgErr As String = GestError(ex, Me)
        End Try

    End Sub

    ''' <summary>
    ''' Generazione file schedulazione per esecuzione
    ''' differita statistiche
    ''' </summary>
    ''' <remarks></remarks>
    Public Overridable Sub tlbSchedula_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles tlbSchedula.ItemClick
        ' bPivot starts True, so answering Yes, the default, exports the pivot. Only No switches
        ' the export to the chart.
        Dim bPivot As Boolean = True
        Dim sDir As String = ""

        Try


            If oApp.MsgBoxInfoYesNo_DefYes(oApp.Tr(Me, 129883770894282514, _
             "Esportare su PDF la tabella PIVOT (SI) o il grafico (NO)?")) = DialogResult.No Then
                bPivot = False
            End If

            sDir = oApp.InputBoxNew(oApp.Tr(Me, 129883771522767620, _
                "Indicare la directory dove salvare il file PDF che verrà generato"), "C:\")

            ' An empty answer is treated as cancellation. A non-empty path must also exist as a
            ' directory, or the handler stops before touching the schedule file.
            If sDir = "" Then
                oApp.MsgBoxErr(oApp.Tr(Me, 129883771935448346, "Operazione annullata"))
                Exit Sub
            End If

            If Not System.IO.Directory.Exists(sDir) Then
                oApp.MsgBoxErr(oApp.Tr(Me, 129883772254528909, "Directory inesistente. Operazione annullata"))
                Exit Sub
            End If

            ' The schedule file has a fixed name inside oApp.AscDir(), so each run replaces the
            ' previous one. Overwriting needs a Yes, and No is the default answer.
            If System.IO.File.Exists(oApp.AscDir() & "\" & "BNDWQVDA.BUB") Then
                If oApp.MsgBoxInfoYesNo_DefNo(oApp.Tr(Me, 128744957738192000, _
                        "Esiste già un file con nome |" & oApp.AscDir() & "\" & "BNDWQVDA.BUB|: sovrascriverlo?")) _
             = DialogResult.No Then Exit Sub
            End If

            ' Append is False, so the file is truncated. It then gets three key=value lines; for
            ' statistic code 12, pivot export and folder D:\Out these read "Statistica=12",
            ' "Export=PIVOT" and "Dir=D:\Out".
            Using ostr As New StreamWriter(oApp.AscDir() & "\" & "BNDWQVDA.BUB", False)

            ostr.WriteLine("Statistica=" + oCleQvda.lCoddwim.ToString())
            ostr.WriteLine("Export=" + IIf(bPivot, "PIVOT", "GRAFICO").ToString())
            ostr.WriteLine("Dir=" + sDir)

            ostr.Flush()
            ostr.Close()
            End Using

            oApp.MsgBoxInfo(oApp.Tr(Me, 128744371685129000, _
            "Creato file |" & oApp.AscDir() & "\" & "BNDWQVDA.BUB| correttamente"))


        Catch ex As Exception
            Dim sMsgErr As String = GestError(ex, Me)
        End Try
    End Sub


    ''' <summary>
    ''' apre la finestra d'impostazione limitazione esterne
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Public Overridable Sub tlbLimitazioni_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles tlbLimitazioni.ItemClick

        Dim oLimitazioni As FRMDWESCL = Nothing
        Dim oBag As CLE__CLDP

        Try
            oLimitazioni = NTSNewFormModal("FRMDWESCL")

            ' Unlike the other dialogs, this one receives Nothing as its data bag. When Init
            ' returns False the handler leaves at once, and Finally still disposes the form.
            oBag = Nothing
            If Not oLimitazioni.Init(oMenu, oBag, DittaCorrente) Then Exit Sub

            oLimitazioni.InitEntity(oCleQvda)
            oLimitazioni.ShowDialog(Me)
        Catch ex As Exception
            Dim sMsgErr As String = GestError(ex, Me)
        Finally
            If Not (oLimitazioni Is Nothing) Then oLimitazioni.Dispose()
            oLimitazioni = Nothing
        End Try

    End Sub

    ''' <summary>
    ''' procedura generica di help
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Public Overridable Sub tlbGuida_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles tlbGuida.ItemClick
        ' Help is triggered by sending F1 to the focused window, so the form's own F1 handling
        ' does the work. SendWait returns only after the keystroke has been processed.
        SendKeys.SendWait("{F1}")

    End Sub

    ''' <summary>
    ''' chiusura della pagina corrente
    ''' </summary>
    ''' <param name="sender">Oggetto richiamante</param>
    ''' <param name="e">Eventuali argomenti dell'evento</param>
    ''' <remarks></remarks>
    Public Overridable Sub tlbEsci_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles tlbEsci.ItemClick
        ' When the save button is both enabled and visible, Salva must succeed or the form stays
        ' open. Otherwise pending changes go through tlbRipristina_ItemClick before Close.
        If Me.tlbSalva.Enabled And Me.tlbSalva.Visible Then
            If Not Salva() Then Exit Sub
        Else : Me.tlbRipristina_ItemClick(Nothing, Nothing)
        End If
        Me.Close()
    End Sub

    ''' <summary>
    ''' Every splitter move triggers RicalcolaDimensioni, so the layout is recomputed for the new
    ''' sizes.
    ''' </summary>
    Public Overridable Sub spFacts_SplitterMoved(ByVal sender As Object, ByVal e As System.Windows.Forms.SplitterEventArgs) Handles spFacts.SplitterMoved
        Try
            RicalcolaDimensioni()
        Catch ex As Exception
            Dim sMsgErr As String = GestError(ex, Me)
        End Try
    End Sub



#Region "DA COMMENTARE"
    Public Overridable Sub cmdHtmlPivot_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            ' Columns are best-fitted before the export so the HTML widths follow the content. The
            ' file always goes to Pivot.html under AscDir, replacing any earlier export.
            cePivt.NTSBestFit()
            cePivt.NTSExportHtml(oApp.AscDir & "\Pivot.html", False)
            ' The written file is opened through IS_ShowFileOnSbc only when IsBis returns True.
            If IsBis() Then
                IS_ShowFileOnSbc(oApp.AscDir & "\Pivot.html", False)
            End If
        Catch ex As Exception
            Dim sMsgErr As String = GestError(ex, Me)
        End Try
    End Sub


    ''' <summary>
    ''' The function returns True only when the whole sequence completes. Every failed save or
    ''' cancelled dialog returns False. An exception also leaves the default False, since Catch
    ''' never assigns Apri.
    ''' </summary>
    Public Overridable Function Apri(ByVal bNew As Boolean, ByVal bDuplica As Boolean) As Boolean
        Dim oDwaggg As FRMDWAGGG = Nothing
        Dim oDwdtsc As FRMDWDTSC = Nothing
        Dim oDwopen As FRMDWOPEN = Nothing
        Dim oScenario As FRMDWSSCE = Nothing
        Dim oCBag As New CLE__CLDP

        Try


            '''''''''''''''''''''''''''''''''''''''''''''''''''''''
            ' Inizio Apertura (Nuova o Carica)
            '''''''''''''''''''''''''''''''''''''''''''''''''''''''
            If (bNew) Then
                ' Pending changes are saved first. If Salva fails, the function returns False
                ' before the state or any entity flag is touched.
                If Me.tlbSalva.Enabled And Me.tlbSalva.Visible Then
                    If Not Salva() Then
                        Apri = False
                        Exit Function
                    End If
                End If

                ' SetStato(0) here and SetStato(1) after the load bracket the whole rebuild of the
                ' data.
                SetStato(0)


                oCleQvda.bNew = True
                ' Outside FRIENDLY, the scenario dialog chooses the scenario, and cancelling it
                ' resets bNew to False. In FRIENDLY mode the scenario is fixed to
                ' TIPO_SCENARIO.DWI with no dialog.
                If Not FRIENDLY Then

                    oScenario = NTSNewFormModal("FRMDWSSCE")
                    oScenario.Init(oMenu, oCBag, DittaCorrente)
                    oScenario.InitEntity(oCleQvda)
                    oScenario.ShowDialog()
                    If oScenario.bSsceAnnullato Then
                        oCleQvda.bNew = False
                        Apri = False
                        Exit Function
                    End If
                Else
                    oCleQvda.nTipoScenario = CLEDWQVDA.TIPO_SCENARIO.DWI
                End If

                ' lCoddwim is cleared to 0 before Nuovo fills dsQvda for the new statistic.
                oCleQvda.lCoddwim = 0
                oCleQvda.Nuovo(dsQvda)
                SetStato(1)

            Else

                '''''''''''''''''''''''''''''''''''''''''''''''''''''''
                ' Apre una Statistica esistente 
                '''''''''''''''''''''''''''''''''''''''''''''''''''''''
                If Me.tlbSalva.Enabled And Me.tlbSalva.Visible Then
                    If Not Salva() Then
                        Apri = False
                        Exit Function
                    End If
                End If

                SetStato(0)
                oCleQvda.bNew = False


                ' in modalità friendly, niente maschera per la scelta della statistica/cruscotto,
                ' ma deve essere una UNICA statistica o cruscotto
                If Not oCleQvda.bDaGest Then

                    oDwopen = NTSNewFormModal("FRMDWOPEN")
                    oDwopen.Init(oMenu, oCBag, DittaCorrente)
                    oDwopen.InitEntity(oCleQvda)
                    oDwopen.ShowDialog()

                    If oDwopen.bAnnullato Then
                        Apri = False
                        Exit Function
                    End If
                    ' The chosen statistic code is converted with NTSCInt and becomes both
                    ' lAggNumord and lCoddwim.
                    oCleQvda.lAggNumord = (NTSCInt((oDwopen.cbStatistica.SelectedValue)))
                    oCleQvda.lCoddwim = oCleQvda.lAggNumord

                    If Not FRIENDLY Then
                        ' Historical loading is reached only outside FRIENDLY, when
                        ' bInCaricamentoStorico is already set or the history box is ticked.
                        ' CheckDWE must pass and the date dialog must not be cancelled; only then
                        ' is bStoricoCaricato set.
                        If oCleQvda.bInCaricamentoStorico Or oDwopen.ckStorico.Checked Then

                            If Not oCleQvda.CheckDWE() Then
                                Apri = False
                                Exit Function
                            End If

                            'attivare il dialogo che apre la data ed ora e mette in lbindex
                            oDwdtsc = NTSNewFormModal("FRMDWDTSC")
                            oDwdtsc.Init(oMenu, oCBag, DittaCorrente)
                            oDwdtsc.InitEntity(oCleQvda)
                            oDwdtsc.ShowDialog()
                            If oDwdtsc.bDtscAnnullato Then
                                Apri = False
                                Exit Function
                            End If
                            oCleQvda.bStoricoCaricato = True
                        End If
                    End If
                End If


                ' Existing statistics are loaded here, while new ones were prepared by Nuovo. Both
                ' paths then share the binding steps below.
                oCleQvda.Apri(DittaCorrente, dsQvda)

            End If

            ' After the dimensions are loaded, dcQvda is bound to the DWQVDA table and the
            ' controls are linked. ResetBindings refreshes them and MoveFirst positions them on
            ' the first row.
            CaricaDimensioni()

            dcQvda.DataSource = dsQvda.Tables("DWQVDA")

            ' fa il link con gli oggetti video.
            Bindcontrols()

            dcQvda.ResetBindings(False)

            dcQvda.MoveFirst()

            SetStato(1)

            'legata al default impostati per le statistiche
            If bNew Then
                ' The new statistic is flagged as changed before the default values are applied to
                ' the controls.
                oCleQvda.bHasChanges = True
                Me.GctlApplicaDefaultValue(False)
            Else
                '15/01/2010 caricamento primo tab
                If Not tlbVistaEstesa.Checked Then
                    ' In the reduced view the setting picks the opening page: value 1 opens
                    ' NtsTabPage2, and any other value, including the default "0", opens
                    ' NtsTabPage4.
                    If NTSCInt(oMenu.GetSettingBus("BSDWQVDA", "OPZIONI", ".", "VistaRidottaFocusIniz", "0", " ", "0")) = 1 Then
                        Me.tsQvda.SelectedTabPage = NtsTabPage2
                    Else
                        Me.tsQvda.SelectedTabPage = NtsTabPage4
                    End If
                Else
                    ' In the extended view, when NtsTabPage4 is already selected,
                    ' tsQvda_SelectedPageChanged is called directly. Its page work therefore runs
                    ' even though no page change happens.
                    Select Case Me.tsQvda.SelectedTabPage.Name
                        Case NtsTabPage4.Name
                            Me.tsQvda_SelectedPageChanged(Nothing, Nothing)
                    End Select
                End If
            End If


            '''''''''''''''''''''''''''''''''''''''''''''''''''''
            RicalcolaDimensioni()

            Apri = True
        Catch ex As Exception
            Dim sMsgErr As String = GestError(ex, Me)
        Finally
            ' Finally also runs after each early Exit Function, so every dialog that was created
            ' is disposed. The cursor is then set back to the default.
            If Not (oDwopen Is Nothing) Then oDwopen.Dispose()
            oDwopen = Nothing

            If Not (oScenario Is Nothing) Then oScenario.Dispose()
            oScenario = Nothing

            If Not (oDwaggg Is Nothing) Then oDwaggg.Dispose()
            oDwaggg = Nothing

            If Not (oDwdtsc Is Nothing) Then oDwdtsc.Dispose()
            oDwdtsc = Nothing

            Me.Cursor = Cursors.Default
        End Try

    End Function

#End Region

End Class
