' Menu and toolbar command handlers for a statistics analysis form that holds its state in the
' shared entity oCleQvda and its data in dsQvda. Most print and export commands look at the
' selected tab page to pick a target: index 2 is the grid, 3 the pivot and 5 the chart. Subforms
' are created with NTSNewFormModal, handed the same oCleQvda through InitEntity, shown modally and
' disposed in a Finally block. Apri is the shared path for creating or opening a statistic: it
' saves pending changes, moves the form to state 0, runs the selection dialogs, loads dsQvda
' through the entity, rebinds the controls and returns to state 1. Most handlers catch exceptions
' and report them through GestError instead of passing them on.
Imports System.Windows.Forms
Imports DevExpress.XtraBars
Imports DevExpress.XtraEditors
Imports System.IO
Imports System.Drawing.Printing

Imports DevExpress.XtraGrid
Imports DevExpress.XtraGrid.Views
Imports DevExpress.XtraGrid.Views.Grid


Partial Public Class FRMDWQVDA_F
    Inherits FRM__CHIL


#Region " Dichiarazioni Variabili "
    '********************************************************************************************************************************************

#End Region

#Region "Gestione Menu"
    '********************************************************************************************************************************************


    Public Overridable Sub tlbVisualizzaSQL_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles tlbVisualizzaSQL.ItemClick
        ' Context object passed to the viewer's Init along with the menu and the current company.
        Dim oContextSender As New CLE__CLDP
        Dim oForm As FRMDWVISU = Nothing
        Try
            ' The form variable starts as Nothing, so the Finally block disposes the form only if
            ' it was created, even when Init or ShowDialog throws.
            oForm = NTSNewFormModal("FRMDWVISU")
            oForm.Init(oMenu, oContextSender, DittaCorrente, Nothing)
            ' The viewer gets this form's own entity instance, so it works on the statistic
            ' currently loaded here.
            oForm.InitEntity(oCleQvda)
            oForm.ShowDialog()
        Catch ex As Exception
            ' The error is shown and logged with the application's error info and log file, and
            ' the handler returns normally.
            Dim sMsg As String = GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        Finally
            If Not oForm Is Nothing Then oForm.Dispose()
            oForm = Nothing
        End Try
    End Sub


    Public Overridable Sub tlbVisualizzaDettagli_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles tlbVisualizzaDettagli.ItemClick
        Try
            ' Details come only from a pivot cell, so any tab other than the pivot tab (index 3)
            ' gives a message and stops.
            If Not tsQvda.SelectedTabPageIndex = 3 Then
                oApp.MsgBoxErr(oApp.Tr(Me, 129212395909132551, "Cliccare su una cella della tabella pivot."))
                Exit Sub
            End If
            ' Reuses the pivot double-click routine, so this command and a double-click on a cell
            ' follow the same path.
            Call pivtCellDblClick() '1>Visualizza Dettagli
        Catch ex As Exception
            Dim sMsg As String = GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Sub
    Public Overridable Sub tlbNascondiNonSelez_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles tlbNascondiNonSelez.ItemClick
        Try
            ' When CheckVisNascondi returns False, nothing on the entity changes.
            If Not CheckVisNascondi() Then Exit Sub
            oCleQvda.NascondiNonSelez()
        Catch ex As Exception
            Dim sMsg As String = GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Sub

    ''' <summary>
    ''' Counterpart of the hide command above, guarded by the same check.
    ''' </summary>
    Public Overridable Sub tlbDenascondiNonSelez_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles tlbDenascondiNonSelez.ItemClick
        Try
            If Not CheckVisNascondi() Then Exit Sub
            oCleQvda.DenascondiNonSelez()
        Catch ex As Exception
            Dim sMsg As String = GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Sub
    Public Overridable Sub tlbApplicaImpostazioni_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles tlbApplicaImpostazioni.ItemClick
        Try
            If Not CheckVisNascondi() Then Exit Sub

            ' Visibility settings for facts and dimensions go first, then personal settings, and
            ' the grids are reloaded last so they show both.
            oCleQvda.ApplicaImpostazioniVisFactDim()
            oCleQvda.ApplicaImpostazioni_Pers()
            Call CaricaGriglieFactDim()
        Catch ex As Exception
            Dim sMsg As String = GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Sub

    Public Overridable Sub tlbResettaImpostazioni_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles tlbResettaImpostazioni.ItemClick
        Try
            ' Same three steps as applying, in the same order, but without the CheckVisNascondi
            ' guard.
            oCleQvda.ResettaImpostazioniVisFactDim()
            oCleQvda.ResettaImpostazioni_Pers()
            Call CaricaGriglieFactDim()
        Catch ex As Exception
            Dim sMsg As String = GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Sub

    Public Overridable Sub tlbSalvaStorico_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles tlbSalvaStorico.ItemClick
        Try
            Call SalvaStorico()
        Catch ex As Exception
            Dim sMsg As String = GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Sub


    Public Overridable Sub tlbStampaVideo_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles tlbStampaVideo.ItemClick
        Try
            ' Tab 2 goes to Stampa, tab 3 to StampaPivot and tab 5 to StampaChar; any other tab
            ' does nothing. This command passes 0 and tlbStampa passes 1, and the called routines
            ' read that value.
            If Me.tsQvda.SelectedTabPageIndex = 2 Then
                Call Stampa(0)
            ElseIf Me.tsQvda.SelectedTabPageIndex = 3 Then
                Call StampaPivot(0)
            ElseIf Me.tsQvda.SelectedTabPageIndex = 5 Then
                Call StampaChar(0)
            End If
        Catch ex As Exception
            Dim sMsg As String = GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Sub
    Public Overridable Sub tlbStampa_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles tlbStampa.ItemClick
        Try
            If Me.tsQvda.SelectedTabPageIndex = 2 Then
                Call Stampa(1)
            ElseIf Me.tsQvda.SelectedTabPageIndex = 3 Then
                Call StampaPivot(1)
            ElseIf Me.tsQvda.SelectedTabPageIndex = 5 Then
                Call StampaChar(1)
            End If
        Catch ex As Exception
            Dim sMsg As String = GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Sub

    Public Overridable Sub tlbStampaExcel_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles tlbStampaExcel.ItemClick
        Dim sFileName As String = ""
        Try
            ' The statistic name becomes the export file name, so an empty name or a lone "." is
            ' rejected before any export starts.
            If Me.edStatistica.Text = "" Or Me.edStatistica.Text = "." Then
                oApp.MsgBoxErr(oApp.Tr(Me, 129676571083183940, "Inserire il nome della statistica."))
                Exit Sub
            End If

            ' Spaces become underscores, so "Vendite mensili" gives the file name
            ' "Vendite_mensili".
            sFileName = Replace(Me.edStatistica.Text, " ", "_")
            ' The grid tab always goes to StampaSuExcel. On the pivot tab, bExportExcelXLSX
            ' chooses EsportaExcel2007 when True and EsportaExcel when False. The chart tab and
            ' other tabs export nothing.
            If Me.tsQvda.SelectedTabPageIndex = 2 Then
                Call StampaSuExcel(sFileName)
            ElseIf Me.tsQvda.SelectedTabPageIndex = 3 And oCleQvda.bExportExcelXLSX Then
                Call EsportaExcel2007(sFileName)
            ElseIf Me.tsQvda.SelectedTabPageIndex = 3 And Not oCleQvda.bExportExcelXLSX Then
                Call EsportaExcel(sFileName)
            End If
        Catch ex As Exception
            Dim sMsg As String = GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Sub

    Public Overridable Sub tlbStampaWord_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles tlbStampaWord.ItemClick
        Dim sFileName As String = ""
        Try
            If Me.edStatistica.Text = "" Or Me.edStatistica.Text = "." Then
                oApp.MsgBoxErr(oApp.Tr(Me, 129676570177842170, "Inserire il nome della statistica."))
                Exit Sub
            End If

            ' Same name check and underscore replacement as the Excel export.
            sFileName = Replace(edStatistica.Text, " ", "_")
            ' The Word export covers only the grid tab (StampaSuWord) and the pivot tab
            ' (EsportaRtf); other tabs do nothing.
            If Me.tsQvda.SelectedTabPageIndex = 2 Then
                Call StampaSuWord(sFileName)
            ElseIf Me.tsQvda.SelectedTabPageIndex = 3 Then
                Call EsportaRtf(sFileName)
            End If
        Catch ex As Exception
            Dim sMsg As String = GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Sub

    Public Overridable Sub tlbVistaEstesa_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles tlbVistaEstesa.ItemClick
        Try
            ' Checked already holds the new state here. Leaving the extended view is refused on a
            ' new statistic, and the check is forced back on.
            If Not Me.tlbVistaEstesa.Checked = True And oCleQvda.bNew Then
                oApp.MsgBoxErr(oApp.Tr(Me, 129977874585516648, "In nuova statistica impossibile togliere il vista estesa. Salvare o ripristinare la statistica."))
                Me.tlbVistaEstesa.Checked = True
                Exit Sub
            End If

            If Me.tlbVistaEstesa.Checked = True Then
                GctlSetVisEnab(Me.pnTabpag1, True)
                GctlSetVisEnab(Me.pnTabpag3, True)
                GctlSetVisEnab(Me.pnTabpag5, True)

                GctlSetVisEnab(Me.tlbNuovo, True)
                GctlSetVisEnab(Me.tlbNuovo, False)
                GctlSetVisEnab(Me.tlbCancella, True)
                If nStato = 0 Then Me.tlbCancella.Enabled = False Else GctlSetVisEnab(Me.tlbCancella, False)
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
                ' The entity keeps its own copy of the view mode, so it must be updated in both
                ' branches.
                oCleQvda.bVistaEstesa = True
            Else
                ' The reduced view hides the panels of tabs 1, 3 and 5 along with the filter,
                ' column, settings, scheduling, limits and list export commands. New and Delete
                ' are also disabled.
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
            Dim sMsg As String = GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Sub

    Public Overridable Sub tlbSchedula_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles tlbSchedula.ItemClick
        Dim sDirOut As String = ""
        Dim bTabellaPivot As Boolean = True

        Try
            'Scelta del formato in cui esportare
            If oApp.MsgBoxInfoYesNo_DefYes(oApp.Tr(Me, 129883770894282514, "Esportare su PDF la tabella PIVOT (SI) o il grafico (NO)?")) = Windows.Forms.DialogResult.No Then
                bTabellaPivot = False
            End If

            'directory su cui salvare il file PDF
            sDirOut = oApp.InputBoxNew(oApp.Tr(Me, 129883771522767620, "Indicare la directory dove salvare il file PDF che verrà generato"), "C:\")
            If sDirOut = "" Then
                oApp.MsgBoxErr(oApp.Tr(Me, 129883771935448346, "Operazione annullata"))
                Exit Sub
            End If
            If Not System.IO.Directory.Exists(sDirOut) Then
                oApp.MsgBoxErr(oApp.Tr(Me, 129883772254528909, "Directory inesistente. Operazione annullata"))
                Exit Sub
            End If

            ' The parameter file always has the same name under AscDir, so an existing one is
            ' overwritten only if the user answers Yes, and the default answer is No.
            If File.Exists(oApp.AscDir & "\BNDWQVDA.BUB") Then
                If oApp.MsgBoxInfoYesNo_DefNo(oApp.Tr(Me, 128744957738192000, "Esiste già un file con nome |" & oApp.AscDir & "\BNDWQVDA.BUB|: sovrascriverlo?")) = Windows.Forms.DialogResult.No Then
                    Exit Sub
                End If
            End If

            ' Opening with append set to False replaces the old content. The file gets three
            ' key=value lines, for example "Statistica=12", "Export=PIVOT" and "Dir=D:\Report".
            Using oFile As New System.IO.StreamWriter(oApp.AscDir & "\BNDWQVDA.BUB", False)

            oFile.WriteLine("Statistica=" & oCleQvda.lCoddwim.ToString)
            ' IIf returns Object, so ToString turns the chosen literal back into a string for the
            ' concatenation.
            oFile.WriteLine("Export=" & IIf(bTabellaPivot, "PIVOT", "GRAFICO").ToString)
            oFile.WriteLine("Dir=" & sDirOut)

            oFile.Flush()
            oFile.Close()
            End Using
            oApp.MsgBoxInfo(oApp.Tr(Me, 128744371685129000, "Creato file |" & oApp.AscDir & "\BNDWQVDA.BUB| correttamente"))


        Catch ex As Exception
            Dim sMsg As String = GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Sub


    Public Overridable Sub tlbLimitazioni_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles tlbLimitazioni.ItemClick
        Dim oForm As FRMDWESCL = Nothing
        Try
            oForm = NTSNewFormModal("FRMDWESCL")
            ' Init returns a Boolean; the limits dialog is shown, owned by this form, only when
            ' Init succeeds.
            If oForm.Init(oMenu, Nothing, DittaCorrente, Nothing) Then
                oForm.InitEntity(oCleQvda)
                oForm.ShowDialog(Me)
            End If
        Catch ex As Exception
            Dim sMsg As String = GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        Finally
            If Not oForm Is Nothing Then oForm.Dispose()
            oForm = Nothing
        End Try
    End Sub

    Public Overridable Sub tlbGuida_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles tlbGuida.ItemClick
        ' Help is opened by sending an F1 keystroke and waiting until it is processed.
        SendKeys.SendWait("{F1}")
    End Sub

    Public Overridable Sub tlbEsci_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles tlbEsci.ItemClick
        ' An enabled and visible Save means unsaved changes, so they are saved first; a failed
        ' save keeps the form open. Otherwise the restore handler runs with Nothing arguments
        ' before the form closes.
        If tlbSalva.Enabled And tlbSalva.Visible Then
            If Not Salva() Then Exit Sub
        Else
            tlbRipristina_ItemClick(Nothing, Nothing)
        End If
        Me.Close()
    End Sub
    '********************************************************************************************************************************************
#End Region

#Region "Apri e Salva in Create from Model"

    ''' <summary>
    ''' BestFit sizes the pivot columns before export. The HTML goes to the fixed path Pivot.html
    ''' under AscDir, overwriting it each time, and is shown through IS_ShowFileOnSbc only when
    ''' IsBis is True.
    ''' </summary>
    Public Overridable Sub cmdHtmlPivot_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            Me.cePivt.NTSBestFit()
            Me.cePivt.NTSExportHtml(oApp.AscDir & "\" & "Pivot.html", False)
            If IsBis() Then IS_ShowFileOnSbc(oApp.AscDir & "\" & "Pivot.html", False)
        Catch ex As Exception
            Dim sMsg As String = GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Sub

    ''' <summary>
    ''' Returns True only when every step completes. A cancelled dialog, a failed save or an
    ''' exception leaves the result at its default of False. bNew selects creating instead of
    ''' opening.
    ''' </summary>
    Public Overridable Function Apri(ByVal bNew As Boolean, ByVal bDuplica As Boolean) As Boolean
        Dim oForm As FRMDWSSCE = Nothing
        Dim oForm1 As FRMDWAGGG = Nothing
        Dim oForm2 As FRMDWDTSC = Nothing
        Dim oForm3 As FRMDWOPEN = Nothing
        Dim oContextSender As New CLE__CLDP
        Try

            If bNew Then
                ' Pending changes are saved before any state changes, and a failed save aborts the
                ' whole call.
                Dim bNotSavedNew As Boolean = (Me.tlbSalva.Enabled And Me.tlbSalva.Visible)
                If bNotSavedNew Then
                    If Not Salva() Then Return False
                End If
                SetStato(0)
                ' bNew is set before the scenario dialog so the dialog sees a new statistic;
                ' cancelling the dialog clears it again.
                oCleQvda.bNew = True
                ' With CLN__STD.FRIENDLY set, the scenario dialog is skipped and the scenario type
                ' is fixed to DWI.
                If Not CLN__STD.FRIENDLY Then
                    oForm = NTSNewFormModal("FRMDWSSCE")
                    oForm.Init(oMenu, oContextSender, DittaCorrente, Nothing)
                    oForm.InitEntity(oCleQvda)
                    oForm.ShowDialog()
                    If oForm.bSsceAnnullato Then
                        oCleQvda.bNew = False
                        Return False
                    End If
                Else
                    oCleQvda.nTipoScenario = CLEDWQVDA.TIPO_SCENARIO.DWI
                End If
                ' The statistic code is reset to 0 before Nuovo fills dsQvda.
                oCleQvda.lCoddwim = 0
                oCleQvda.Nuovo(dsQvda)
                SetStato(1)
            Else

                Dim bNotSavedOpen As Boolean = (Me.tlbSalva.Enabled And Me.tlbSalva.Visible)
                If bNotSavedOpen Then
                    If Not Salva() Then Return False
                End If
                SetStato(0)
                oCleQvda.bNew = False
                ' When bDaGest is set, no selection dialog is shown and the entity is opened with
                ' whatever lCoddwim it already holds.
                If Not oCleQvda.bDaGest Then
                    oForm3 = NTSNewFormModal("FRMDWOPEN")
                    oForm3.Init(oMenu, oContextSender, DittaCorrente, Nothing)
                    oForm3.InitEntity(oCleQvda)
                    oForm3.ShowDialog()
                    If oForm3.bAnnullato Then Return False

                    ' The selected value, converted by NTSCInt, is stored as both lAggNumord and
                    ' lCoddwim, so both fields point to the same statistic.
                    oCleQvda.lAggNumord = NTSCInt(oForm3.cbStatistica.SelectedValue)
                    oCleQvda.lCoddwim = oCleQvda.lAggNumord

                    If Not CLN__STD.FRIENDLY Then
                        ' A historical load is requested either by the entity flag or by the
                        ' checkbox. It requires CheckDWE to pass and the FRMDWDTSC dialog to be
                        ' confirmed before bStoricoCaricato is set.
                        If oCleQvda.bInCaricamentoStorico Or oForm3.ckStorico.Checked = True Then
                            If Not oCleQvda.CheckDWE() Then Return False
                            oForm2 = NTSNewFormModal("FRMDWDTSC")
                            oForm2.Init(oMenu, oContextSender, DittaCorrente, Nothing)
                            oForm2.InitEntity(oCleQvda)
                            oForm2.ShowDialog()
                            If oForm2.bDtscAnnullato Then Return False
                            oCleQvda.bStoricoCaricato = True
                        End If
                    End If

                End If
                ' Loads the chosen statistic into dsQvda for the current company.
                oCleQvda.Apri(DittaCorrente, dsQvda)
            End If

            ' Both paths end here: dimensions are loaded, then the DWQVDA table is bound, the
            ' controls are rebound and the position moves to the first row.
            Call CaricaDimensioni()
            Me.dcQvda.DataSource = dsQvda.Tables("DWQVDA")
            Me.Bindcontrols()
            Me.dcQvda.ResetBindings(False)
            Me.dcQvda.MoveFirst()

            SetStato(1)

            If bNew Then
                oCleQvda.bHasChanges = True ' setta lo stato edit, per fare visualizzare alcuni errori di obbligatorieta solo in seguito ad una modifica
                ' Default values are applied only to a new statistic.
                GctlApplicaDefaultValue(False)
            Else
                ' For an opened statistic in the reduced view, the VistaRidottaFocusIniz setting
                ' picks the first tab: 1 shows NtsTabPage2, and any other value, including the
                ' default "0", shows NtsTabPage4.
                If tlbVistaEstesa.Checked = False Then
                    If NTSCInt(oMenu.GetSettingBus("BSDWQVDA", "OPZIONI", ".", "VistaRidottaFocusIniz", "0", " ", "0")) = 1 Then
                        Me.tsQvda.SelectedTabPage = NtsTabPage2
                    Else
                        Me.tsQvda.SelectedTabPage = NtsTabPage4
                    End If
                End If
            End If

            ' Dimensions are recalculated only after binding and tab selection, on both the new
            ' and the open path.
            Call RicalcolaDimensioni()

            Apri = True
        Catch ex As Exception
            Dim sMsg As String = GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        Finally
            ' Each subform is disposed only if it was created. The cursor is reset whether the
            ' call succeeded, was cancelled or failed.
            If Not oForm3 Is Nothing Then oForm3.Dispose()
            oForm3 = Nothing
            If Not oForm Is Nothing Then oForm.Dispose()
            oForm = Nothing
            If Not oForm1 Is Nothing Then oForm1.Dispose()
            oForm1 = Nothing
            If Not oForm2 Is Nothing Then oForm2.Dispose()
            oForm2 = Nothing
            Me.Cursor = Cursors.Default
        End Try
    End Function

    '********************************************************************************************************************************************
#End Region


End Class
