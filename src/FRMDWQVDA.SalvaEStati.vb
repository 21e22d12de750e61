' Saves the statistic held in oCleQvda and switches the form's toolbar between numbered working
' states. Salva checks the description and goes on only when at least one change flag is set. It
' then runs the FRMDWAGGG modal dialog to get the target code and persists through AggiornaDoc,
' putting the previous code back if that fails. SetStato stores the requested state in nStato and
' calls one SetStatoPulsantiN routine. Each of those routines first sets the toolbar in bulk and
' then applies overrides for bStoricoCaricato, so the order of statements inside them decides what
' ends up enabled. Every method catches its own exceptions and reports them through GestError
' instead of rethrowing.
Imports SytaVan.CLN__STD
Imports System.Data.OleDb
Imports System.io
Imports DevExpress.XtraGrid
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraGrid.Views.BandedGrid
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraGrid.Views.Grid.ViewInfo
Imports DevExpress.Utils
Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.Controls
Imports DevExpress.XtraEditors.Mask
Imports DevExpress.XtraPivotGrid
Imports DevExpress.XtraCharts

Partial Public Class FRMDWQVDA
    Inherits FRM__CHIL


    ''' <summary>
    ''' Returns True both after a successful save and when no change flag is set. It returns False
    ''' when a check fails, the user cancels or declines, or AggiornaDoc fails. An exception is
    ''' logged by GestError, and since the Catch block has no Return the function yields the Boolean
    ''' default False.
    ''' </summary>
    Public Overridable Function Salva() As Boolean
        ' Declared outside the Try so the Finally block can dispose whichever dialog was created;
        ' it stays Nothing when the method returns before a dialog is opened.
        Dim frmAggop As FRMDWAGGG = Nothing
        ' A new CLE__CLDP is created on every call and passed to the dialog's Init.
        Dim CleDB As New CLE__CLDP
        Dim cMsg As String = ""
        Try
            ' Takes a snapshot of the code before anything can change it, so a failed AggiornaDoc
            ' can restore lCoddwim. For example, 12 is saved here, the dialog moves lCoddwim to
            ' 40, AggiornaDoc fails, and lCoddwim goes back to 12.
            oCleQvda.lCoddwimLast = oCleQvda.lCoddwim
            ValidaLastControl()
            ' A blank or whitespace-only description stops the save. The field is refilled with
            ' "." (the same text SetStato(0) writes) and given focus, and False is returned before
            ' any change flag is examined.
            If Me.edStatistica.Text.Trim = "" Then
                oApp.MsgBoxErr(oApp.Tr(Me, 130137072547842958, "Attenzione!" & vbCrLf & "Descrizione statistica obbligatoria."))

                Me.edStatistica.Text = "."
                Me.edStatistica.Focus()
                Return False
            End If
            ' The save path runs only if a record change flag, RecordIsChanged or
            ' bCruscottiHasChanges is set. cePivt changes count only while tlbVistaEstesa is
            ' checked. If none of these holds, everything below is skipped and True is returned.
            If oCleQvda.DatiRecordIsChanged Or oCleQvda.PerRecordIsChanged Or oCleQvda.CliForRecordIsChanged Or _
                oCleQvda.ProRecordIsChanged Or oCleQvda.DocuRecordIsChanged Or oCleQvda.FiltriRecordIsChanged Or _
                oCleQvda.CalcRecordIsChanged Or oCleQvda.DwselvisRecordIsChanged Or oCleQvda.AlimRecordIsChanged Or _
                oCleQvda.CrusRecordIsChanged Or oCleQvda.RecordIsChanged Or (cePivt.bPivotHasChanges And tlbVistaEstesa.Checked) _
                Or oCleQvda.bCruscottiHasChanges Then

                ' A False result aborts before any field of oCleQvda other than lCoddwimLast has
                ' been touched.
                If (GctlControllaOutNotEqual() = False) Then
                    Return False
                End If

                ' bFileSalva is raised before ControlloDati and stays set if ControlloDati or any
                ' later step returns False, because nothing in this method resets it.
                oCleQvda.bFileSalva = True
                If ControlloDati() = False Then Return False
                ' Only the selected tab triggers a layout save: index 3 calls SalvaLayoute and
                ' index 5 calls SalvaLayouteCruscotti. Any other index saves no layout here.
                If tsQvda.SelectedTabPageIndex = 3 Then SalvaLayoute()
                If tsQvda.SelectedTabPageIndex = 5 Then SalvaLayouteCruscotti()

                ' Existing statistic: the dialog opens with bAggopStatistica0 set and
                ' bProponiedNumord cleared. The outcome is then read back from oCleQvda through
                ' nAggTipoAggiornamento and lAggNumord.
                If Not oCleQvda.bNew Then
                    oCleQvda.bAggopStatistica0 = True
                    oCleQvda.bAggopStatistica1 = False
                    oCleQvda.bProponiedNumord = False

                    ' NTSNewFormModal's result is cast to FRMDWAGGG. InitEntity receives the same
                    ' oCleQvda instance that nAggTipoAggiornamento and lAggNumord are read from
                    ' after ShowDialog.
                    frmAggop = CType(NTSNewFormModal("FRMDWAGGG"), FRMDWAGGG)
                    frmAggop.Init(oMenu, CleDB, DittaCorrente, Nothing)
                    frmAggop.InitEntity(oCleQvda)
                    frmAggop.ShowDialog()

                    ' When bAgggAnnullato is set, lCoddwim has not been changed yet, so returning
                    ' False leaves only the three flags above altered.
                    If frmAggop.bAgggAnnullato Then
                        Return False
                    End If

                    ' Type 0 converts lAggNumord with NTSCStr and passes it to
                    ' CheckNumStatisticaStandardNTS, aborting if the check fails. Any other type
                    ' instead asks for confirmation, with Yes as the default.
                    If oCleQvda.nAggTipoAggiornamento = 0 Then
                        If Not oCleQvda.CheckNumStatisticaStandardNTS(CLN__STD.NTSCStr(oCleQvda.lAggNumord)) Then
                            Return False
                        End If
                    Else
                        If oApp.MsgBoxInfoYesNo_DefYes(oApp.Tr(Me, 129151916638436871, "Confermare l'inserimento della nuova statistica?")) <> Windows.Forms.DialogResult.Yes Then
                            Return False
                        End If
                    End If

                    ' A zero code is rejected for every update type, after the type-specific check
                    ' or confirmation has already run.
                    If oCleQvda.lAggNumord = 0 Then
                        oApp.MsgBoxErr(oApp.Tr(Me, 129163097433524232, "Attenzione!" & vbCrLf & "Indicare un codice statistica valido."))
                        Return False
                    End If

                    ' Only type 1 moves lCoddwim to the dialog's number. With type 0, lCoddwim
                    ' keeps its value; for example, 12 stays 12 even when lAggNumord is 40.
                    If oCleQvda.nAggTipoAggiornamento = 1 Then
                        oCleQvda.lCoddwim = oCleQvda.lAggNumord
                    End If
                Else

                    ' New statistic: the confirmation comes before the dialog, the reverse of the
                    ' existing-record order. The dialog flags are inverted, with bAggopStatistica1
                    ' and bProponiedNumord set.
                    cMsg = oApp.Tr(Me, 130427364680551763, "Confermare l'inserimento della nuova statistica?")

                    If (oApp.MsgBoxInfoYesNo_DefYes(cMsg) <> Windows.Forms.DialogResult.Yes) Then
                        Return False
                    End If

                    oCleQvda.bAggopStatistica0 = False
                    oCleQvda.bAggopStatistica1 = True
                    oCleQvda.bProponiedNumord = True

                    frmAggop = CType(NTSNewFormModal("FRMDWAGGG"), FRMDWAGGG)
                    frmAggop.Init(oMenu, CleDB, DittaCorrente, Nothing)
                    frmAggop.InitEntity(oCleQvda)
                    frmAggop.ShowDialog()

                    If frmAggop.bAgggAnnullato Then
                        Return False
                    End If

                    ' lCoddwim takes the dialog's number as soon as the dialog was not cancelled.
                    oCleQvda.lCoddwim = oCleQvda.lAggNumord

                End If

                ' On failure, lCoddwim is restored from the snapshot. bNew and the change flags
                ' are left as they were, so the user can call Salva again.
                If AggiornaDoc() = False Then
                    oCleQvda.lCoddwim = oCleQvda.lCoddwimLast
                    Return False
                End If
                ' bNew is cleared only after AggiornaDoc succeeds, so the next Salva on the same
                ' statistic takes the existing-record branch.
                If oCleQvda.bNew Then
                    oCleQvda.bNew = False
                End If
                ' Runs last, so the change flags tested at the top stay set whenever an earlier
                ' step returns False.
                ResetHasChanges()

            End If

            Return True
        Catch ex As Exception
            ' Any exception in the save path ends here, and the function returns False.
            Dim cErrMsg As String = GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        Finally
            ' Runs on every exit, including the early Returns. At most one dialog exists per call
            ' because the two branches are exclusive.
            If Not frmAggop Is Nothing Then frmAggop.Dispose()
            frmAggop = Nothing
        End Try

    End Function

    ''' <summary>
    ''' Values 0 to 7 set nStato and call the matching SetStatoPulsantiN; any other value leaves
    ''' nStato and the toolbar unchanged. State 0 also clears bCreaQuery before its routine and
    ''' writes "." into edStatistica after it. For example, SetStato(4) sets nStato to 4 and runs
    ''' SetStatoPulsanti4, which ends with PivotSetBackColor.
    ''' </summary>
    Public Overridable Sub SetStato(ByVal nSetStato As Integer)
        Try
            If nSetStato = 0 Then
                oCleQvda.bCreaQuery = False
                nStato = 0
                SetStatoPulsanti0()
            ElseIf nSetStato = 1 Then
                nStato = 1
                SetStatoPulsanti1()
            ElseIf nSetStato = 2 Then
                nStato = 2
                SetStatoPulsanti2()
            ElseIf nSetStato = 3 Then
                nStato = 3
                SetStatoPulsanti3()
            ElseIf nSetStato = 4 Then
                nStato = 4
                SetStatoPulsanti4()
            ElseIf nSetStato = 5 Then
                nStato = 5
                SetStatoPulsanti5()
            ElseIf nSetStato = 6 Then
                nStato = 6
                SetStatoPulsanti6()
            ElseIf nSetStato = 7 Then
                nStato = 7
                SetStatoPulsanti7()
            End If
            ' Runs after SetStatoPulsanti0, so the routine cannot overwrite the "." that Salva
            ' also uses for an empty description.
            If nSetStato = 0 Then edStatistica.Text = "."

        Catch ex As Exception
            Dim cErrMsg As String = GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Sub

    ''' <summary>
    ''' Starting state: hides pnQvda and tlbCaricaDaStorico (through Visible rather than Enabled)
    ''' and disables almost every toolbar command. It also puts the Down toggles back to fixed
    ''' defaults, detaches and clears grGriglia, and resets bHasChanges.
    ''' </summary>
    Public Overridable Sub SetStatoPulsanti0()
        Try
            pnQvda.Visible = False
            GctlSetVisEnab(tlbNuovo, False)
            GctlSetVisEnab(tlbApri, False)

            tlbCaricaDaStorico.Visible = False

            tlbSalva.Enabled = False
            tlbCancella.Enabled = False
            tlbRipristina.Enabled = False
            tlbZoom.Enabled = False
            tlbNuovoFiltro.Enabled = False
            tlbApriFiltro.Enabled = False
            tlbEliminaFiltro.Enabled = False
            tlbFiltroSelezionato.Enabled = False
            tlbGrafico.Enabled = False
            tlbNuovaCol.Enabled = False
            tlbApriCol.Enabled = False
            tlbEliminaCol.Enabled = False
            tlbOrdina.Enabled = False
            tlbTotali.Enabled = False
            tlbColori.Enabled = False

            tlbImpostazioni.Enabled = False
            tlbImportaEsporta.Enabled = False
            tlbVisualizzaSQL.Enabled = False
            tlbVisualizzaDettagli.Enabled = False
            tlbImpostazioneCruscotti.Enabled = False
            tlbAdattaLarghezza.Enabled = False
            tlbUnisciRighe.Enabled = False
            tlbNascondiNonSelez.Enabled = False
            tlbDenascondiNonSelez.Enabled = False
            tlbApplicaImpostazioni.Enabled = False
            tlbResettaImpostazioni.Enabled = False

            tlbSalvaStorico.Enabled = False
            tlbFontCruscotti.Enabled = False

            tlbStampaVideo.Enabled = False
            tlbStampa.Enabled = False
            tlbStampaExcel.Enabled = False
            tlbStampaWord.Enabled = False

            tlbDisattivaTotali.Down = False
            tlbDisattivaTotaliRiga.Down = False
            tlbDisattivaTotaliColonna.Down = False

            tlbLegenda.Down = True

            ' The group from tlbBarre to tlbBarreManhattan is cleared first and tlbBarre is set
            ' Down last, so tlbBarre is the only one left pressed. Setting it earlier would be
            ' undone when the group is cleared.
            tlbBarre.Down = False
            tlbLinee.Down = False
            tlbStep.Down = False
            tlbPila.Down = False
            tlbTorta.Down = False
            tlbBarreManhattan.Down = False
            tlbBarre.Down = True

            tlb3D.Down = False

            ' Of the tlbTorta pair, tlbTortaValore is pressed and tlbTortaPercentuale is not.
            ' tlbLegenda and tlbDisattivaTotaliGeneraliGr are also left pressed.
            tlbTortaValore.Down = True
            tlbTortaPercentuale.Down = False
            tlbEtichetteNonSovrapposte.Down = False

            tlbDisattivaTotaliGeneraliGr.Down = True

            tlbLimitazioni.Enabled = False
            tlbSchedula.Enabled = False

            ' DataSource is released before Columns.Clear, so grvGriglia keeps neither bound rows
            ' nor column definitions from the previous statistic.
            grGriglia.DataSource = Nothing
            grvGriglia.Columns.Clear()

            ' Applied after the GctlSetVisEnab call on tlbNuovo: with tlbVistaEstesa unchecked,
            ' tlbNuovo ends up disabled whatever that call did.
            If Not tlbVistaEstesa.Checked Then tlbNuovo.Enabled = False


            oCleQvda.bHasChanges = False


        Catch ex As Exception
            Dim cErrMsg As String = GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try

    End Sub

    ''' <summary>
    ''' Selects tab 0, then sets the toolbar through GctlSetVisEnab and direct Enabled assignments.
    ''' The two conditional blocks at the end run last, so they fix the final state of every control
    ''' they touch.
    ''' </summary>
    Public Overridable Sub SetStatoPulsanti1()
        Try
            tsQvda.SelectedTabPageIndex = 0

            GctlSetVisEnab(pnQvda, True)
            GctlSetVisEnab(pnQvda, False)


            GctlSetVisEnab(tlbNuovo, False)
            GctlSetVisEnab(tlbApri, False)

            tlbCaricaDaStorico.Enabled = False

            GctlSetVisEnab(tlbSalva, False)
            GctlSetVisEnab(tlbCancella, False)
            GctlSetVisEnab(tlbRipristina, False)
            GctlSetVisEnab(tlbZoom, False)
            GctlSetVisEnab(tlbNuovoFiltro, False)
            tlbApriFiltro.Enabled = False
            tlbEliminaFiltro.Enabled = False
            tlbFiltroSelezionato.Enabled = False
            tlbGrafico.Enabled = False
            tlbNuovaCol.Enabled = False
            tlbApriCol.Enabled = False
            tlbEliminaCol.Enabled = False
            tlbOrdina.Enabled = False
            tlbTotali.Enabled = False
            tlbColori.Enabled = False
            GctlSetVisEnab(tlbImpostazioni, False)
            tlbImportaEsporta.Enabled = False
            tlbVisualizzaSQL.Enabled = False
            tlbVisualizzaDettagli.Enabled = False
            tlbImpostazioneCruscotti.Enabled = False
            tlbAdattaLarghezza.Enabled = False
            tlbUnisciRighe.Enabled = False
            GctlSetVisEnab(tlbNascondiNonSelez, False)
            GctlSetVisEnab(tlbDenascondiNonSelez, False)
            GctlSetVisEnab(tlbApplicaImpostazioni, False)
            GctlSetVisEnab(tlbResettaImpostazioni, False)

            tlbSalvaStorico.Enabled = False
            tlbFontCruscotti.Enabled = False

            tlbStampaVideo.Enabled = False
            tlbStampa.Enabled = False
            tlbStampaExcel.Enabled = False
            tlbStampaWord.Enabled = False

            ' When bStoricoCaricato is set, the editing commands, the grids grvDati, grvPer,
            ' grvCliFor, grvPro and grvDocu, and edStatistica are disabled regardless of the calls
            ' above. Otherwise the five grids are explicitly re-enabled, which undoes a disable
            ' left by an earlier pass with bStoricoCaricato set.
            If oCleQvda.bStoricoCaricato Then
                tlbNuovo.Enabled = False
                tlbApri.Enabled = False
                tlbSalva.Enabled = False
                tlbCancella.Enabled = False
                tlbNuovoFiltro.Enabled = False
                tlbNascondiNonSelez.Enabled = False
                tlbDenascondiNonSelez.Enabled = False
                tlbApplicaImpostazioni.Enabled = False
                tlbResettaImpostazioni.Enabled = False

                grvDati.Enabled = False
                grvPer.Enabled = False
                grvCliFor.Enabled = False
                grvPro.Enabled = False
                grvDocu.Enabled = False
                Me.edStatistica.Enabled = False
            Else
                grvDati.Enabled = True
                grvPer.Enabled = True
                grvCliFor.Enabled = True
                grvPro.Enabled = True
                grvDocu.Enabled = True
                GctlSetVisEnab(edStatistica, False)
            End If

            GctlSetVisEnab(tlbLimitazioni, False)
            GctlSetVisEnab(tlbSchedula, False)

            ' Runs after the bStoricoCaricato block, so with tlbVistaEstesa unchecked, tlbNuovo
            ' and tlbCancella are disabled in both cases.
            If Not tlbVistaEstesa.Checked Then
                tlbNuovo.Enabled = False
                tlbCancella.Enabled = False
            End If

        Catch ex As Exception
            ' As in every SetStatoPulsanti routine, an exception is logged through GestError and
            ' the toolbar keeps whatever was set before the failing statement.
            Dim cErrMsg As String = GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Sub

    ''' <summary>
    ''' tlbApriFiltro, tlbEliminaFiltro and tlbFiltroSelezionato go through GctlSetVisEnab, and
    ''' everything else is disabled directly. When bStoricoCaricato is set, these three are then
    ''' forced off, overriding the earlier calls.
    ''' </summary>
    Public Overridable Sub SetStatoPulsanti2()
        Try
            tlbNuovoFiltro.Enabled = False
            GctlSetVisEnab(tlbApriFiltro, False)
            GctlSetVisEnab(tlbEliminaFiltro, False)
            GctlSetVisEnab(tlbFiltroSelezionato, False)
            tlbGrafico.Enabled = False
            tlbNuovaCol.Enabled = False
            tlbApriCol.Enabled = False
            tlbEliminaCol.Enabled = False
            tlbOrdina.Enabled = False
            tlbTotali.Enabled = False
            tlbColori.Enabled = False
            GctlSetVisEnab(tlbImpostazioni, False)
            tlbImportaEsporta.Enabled = False
            tlbVisualizzaSQL.Enabled = False
            tlbVisualizzaDettagli.Enabled = False
            tlbImpostazioneCruscotti.Enabled = False
            tlbAdattaLarghezza.Enabled = False
            tlbUnisciRighe.Enabled = False
            tlbNascondiNonSelez.Enabled = False
            tlbDenascondiNonSelez.Enabled = False
            tlbApplicaImpostazioni.Enabled = False
            tlbResettaImpostazioni.Enabled = False

            tlbSalvaStorico.Enabled = False
            tlbFontCruscotti.Enabled = False

            tlbStampaVideo.Enabled = False
            tlbStampa.Enabled = False
            tlbStampaExcel.Enabled = False
            tlbStampaWord.Enabled = False

            If Me.oCleQvda.bStoricoCaricato Then
                tlbApriFiltro.Enabled = False
                tlbEliminaFiltro.Enabled = False
                tlbFiltroSelezionato.Enabled = False
            End If

        Catch ex As Exception
            Dim cErrMsg As String = GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Sub

    ''' <summary>
    ''' tlbOrdina, tlbTotali, tlbColori, tlbImpostazioni, tlbVisualizzaSQL, tlbVisualizzaDettagli,
    ''' tlbAdattaLarghezza, tlbUnisciRighe and the four tlbStampa buttons go through GctlSetVisEnab.
    ''' The rest are disabled outright.
    ''' </summary>
    Public Overridable Sub SetStatoPulsanti3()
        Try
            tlbNuovoFiltro.Enabled = False
            tlbApriFiltro.Enabled = False
            tlbEliminaFiltro.Enabled = False
            tlbFiltroSelezionato.Enabled = False
            tlbGrafico.Enabled = False
            tlbNuovaCol.Enabled = False
            tlbApriCol.Enabled = False
            tlbEliminaCol.Enabled = False
            GctlSetVisEnab(tlbOrdina, False)
            GctlSetVisEnab(tlbTotali, False)
            GctlSetVisEnab(tlbColori, False)
            GctlSetVisEnab(tlbImpostazioni, False)
            GctlSetVisEnab(tlbVisualizzaSQL, False)
            GctlSetVisEnab(tlbVisualizzaDettagli, False)
            tlbImpostazioneCruscotti.Enabled = False
            GctlSetVisEnab(tlbAdattaLarghezza, False)
            GctlSetVisEnab(tlbUnisciRighe, False)
            tlbNascondiNonSelez.Enabled = False
            tlbDenascondiNonSelez.Enabled = False
            tlbApplicaImpostazioni.Enabled = False
            tlbResettaImpostazioni.Enabled = False
            tlbFontCruscotti.Enabled = False
            tlbImportaEsporta.Enabled = False


            GctlSetVisEnab(tlbStampaVideo, False)
            GctlSetVisEnab(tlbStampa, False)
            GctlSetVisEnab(tlbStampaExcel, False)
            GctlSetVisEnab(tlbStampaWord, False)

            ' A single-line If continued onto an Else: with bStoricoCaricato set, tlbSalvaStorico
            ' is disabled; otherwise it goes through GctlSetVisEnab.
            If Me.oCleQvda.bStoricoCaricato Then tlbSalvaStorico.Enabled = False _
            Else GctlSetVisEnab(tlbSalvaStorico, False)

        Catch ex As Exception
            Dim cErrMsg As String = GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Sub

    ''' <summary>
    ''' Follows state 3, but tlbImportaEsporta, tlbImpostazioneCruscotti, tlbEsportaListsel and
    ''' tlbEsportaListsar are added to the GctlSetVisEnab group.
    ''' </summary>
    Public Overridable Sub SetStatoPulsanti4()
        Try
            tlbNuovoFiltro.Enabled = False
            tlbApriFiltro.Enabled = False
            tlbEliminaFiltro.Enabled = False
            tlbFiltroSelezionato.Enabled = False
            tlbGrafico.Enabled = False
            tlbNuovaCol.Enabled = False
            tlbApriCol.Enabled = False
            tlbEliminaCol.Enabled = False
            GctlSetVisEnab(tlbOrdina, False)
            GctlSetVisEnab(tlbTotali, False)
            GctlSetVisEnab(tlbColori, False)
            GctlSetVisEnab(tlbImpostazioni, False)
            GctlSetVisEnab(tlbImportaEsporta, False)
            GctlSetVisEnab(tlbVisualizzaSQL, False)
            GctlSetVisEnab(tlbVisualizzaDettagli, False)
            GctlSetVisEnab(tlbImpostazioneCruscotti, False)
            GctlSetVisEnab(tlbAdattaLarghezza, False)
            GctlSetVisEnab(tlbUnisciRighe, False)
            tlbNascondiNonSelez.Enabled = False
            tlbDenascondiNonSelez.Enabled = False
            tlbApplicaImpostazioni.Enabled = False
            tlbResettaImpostazioni.Enabled = False
            tlbFontCruscotti.Enabled = False

            GctlSetVisEnab(tlbStampaVideo, False)
            GctlSetVisEnab(tlbStampa, False)
            GctlSetVisEnab(tlbStampaExcel, False)
            GctlSetVisEnab(tlbStampaWord, False)

            GctlSetVisEnab(tlbEsportaListsel, False)
            GctlSetVisEnab(tlbEsportaListsar, False)

            ' With bStoricoCaricato set, tlbImpostazioneCruscotti is forced off after its
            ' GctlSetVisEnab call above, and tlbSalvaStorico is disabled instead of going through
            ' GctlSetVisEnab.
            If Me.oCleQvda.bStoricoCaricato Then
                tlbImpostazioneCruscotti.Enabled = False
                tlbSalvaStorico.Enabled = False
            Else
                GctlSetVisEnab(tlbSalvaStorico, False)
            End If

            ' Called after all button settings, so an exception from PivotSetBackColor reaches the
            ' Catch only once the toolbar is already configured.
            PivotSetBackColor()

        Catch ex As Exception
            Dim cErrMsg As String = GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Sub

    ''' <summary>
    ''' tlbNuovaCol, tlbApriCol and tlbEliminaCol, the column-view commands and the six tlbEsporta
    ''' format buttons go through GctlSetVisEnab. tlbSalvaStorico is disabled in every case.
    ''' </summary>
    Public Overridable Sub SetStatoPulsanti5()
        Try
            tlbNuovoFiltro.Enabled = False
            tlbApriFiltro.Enabled = False
            tlbEliminaFiltro.Enabled = False
            tlbFiltroSelezionato.Enabled = False
            tlbGrafico.Enabled = False
            GctlSetVisEnab(tlbNuovaCol, False)
            GctlSetVisEnab(tlbApriCol, False)
            GctlSetVisEnab(tlbEliminaCol, False)
            GctlSetVisEnab(tlbOrdina, False)
            GctlSetVisEnab(tlbTotali, False)
            GctlSetVisEnab(tlbColori, False)
            GctlSetVisEnab(tlbImpostazioni, False)
            tlbImportaEsporta.Enabled = False
            GctlSetVisEnab(tlbVisualizzaSQL, False)
            GctlSetVisEnab(tlbVisualizzaDettagli, False)
            tlbImpostazioneCruscotti.Enabled = False
            GctlSetVisEnab(tlbAdattaLarghezza, False)
            GctlSetVisEnab(tlbUnisciRighe, False)
            tlbNascondiNonSelez.Enabled = False
            tlbDenascondiNonSelez.Enabled = False
            tlbApplicaImpostazioni.Enabled = False
            tlbResettaImpostazioni.Enabled = False

            tlbSalvaStorico.Enabled = False
            tlbFontCruscotti.Enabled = False

            GctlSetVisEnab(tlbEsportaPdf, False)
            GctlSetVisEnab(tlbEsportaExcel, False)
            GctlSetVisEnab(tlbEsportaExcel2007, False)
            GctlSetVisEnab(tlbEsportaRtf, False)
            GctlSetVisEnab(tlbEsportaHtml, False)
            GctlSetVisEnab(tlbEsportaText, False)

            tlbStampaVideo.Enabled = False
            tlbStampa.Enabled = False
            tlbStampaExcel.Enabled = False
            tlbStampaWord.Enabled = False

            ' With bStoricoCaricato set, the three column buttons are forced off after their
            ' GctlSetVisEnab calls.
            If Me.oCleQvda.bStoricoCaricato Then
                tlbNuovaCol.Enabled = False
                tlbApriCol.Enabled = False
                tlbEliminaCol.Enabled = False
            End If

        Catch ex As Exception
            Dim cErrMsg As String = GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Sub

    ''' <summary>
    ''' tlbImpostazioni, tlbImportaEsporta, tlbImpostazioneCruscotti, tlbFontCruscotti, the Pdf,
    ''' Excel and Html export buttons, tlbStampaVideo and tlbStampa go through GctlSetVisEnab. Every
    ''' other command is disabled directly.
    ''' </summary>
    Public Overridable Sub SetStatoPulsanti6()
        Try
            tlbNuovoFiltro.Enabled = False
            tlbApriFiltro.Enabled = False
            tlbEliminaFiltro.Enabled = False
            tlbFiltroSelezionato.Enabled = False
            tlbGrafico.Enabled = False
            tlbNuovaCol.Enabled = False
            tlbApriCol.Enabled = False
            tlbEliminaCol.Enabled = False
            tlbOrdina.Enabled = False
            tlbTotali.Enabled = False
            tlbColori.Enabled = False
            GctlSetVisEnab(tlbImpostazioni, False)
            GctlSetVisEnab(tlbImportaEsporta, False)
            tlbVisualizzaSQL.Enabled = False
            tlbVisualizzaDettagli.Enabled = False
            GctlSetVisEnab(tlbImpostazioneCruscotti, False)
            tlbAdattaLarghezza.Enabled = False
            tlbUnisciRighe.Enabled = False
            tlbNascondiNonSelez.Enabled = False
            tlbDenascondiNonSelez.Enabled = False
            tlbApplicaImpostazioni.Enabled = False
            tlbResettaImpostazioni.Enabled = False

            tlbSalvaStorico.Enabled = False
            GctlSetVisEnab(tlbFontCruscotti, False)

            GctlSetVisEnab(tlbEsportaPdf, False)
            GctlSetVisEnab(tlbEsportaExcel, False)
            tlbEsportaExcel2007.Enabled = False
            tlbEsportaRtf.Enabled = False
            GctlSetVisEnab(tlbEsportaHtml, False)
            tlbEsportaText.Enabled = False
            tlbEsportaListsel.Enabled = False
            tlbEsportaListsar.Enabled = False

            GctlSetVisEnab(tlbStampaVideo, False)
            GctlSetVisEnab(tlbStampa, False)
            tlbStampaExcel.Enabled = False
            tlbStampaWord.Enabled = False

            ' With bStoricoCaricato set, tlbImpostazioneCruscotti and tlbFontCruscotti are forced
            ' off, overriding their GctlSetVisEnab calls above.
            If Me.oCleQvda.bStoricoCaricato Then
                tlbImpostazioneCruscotti.Enabled = False
                tlbFontCruscotti.Enabled = False
            End If

            ' CaricaCruscotti runs only after the toolbar and overrides are in place; an exception
            ' from it lands in the same Catch and GestError.
            CaricaCruscotti()

        Catch ex As Exception
            Dim cErrMsg As String = GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Sub

    ''' <summary>
    ''' Same button layout as state 6, except that tlbGrafico goes through GctlSetVisEnab and
    ''' tlbFontCruscotti is disabled outright. Only tlbImpostazioneCruscotti gets the
    ''' bStoricoCaricato override.
    ''' </summary>
    Public Overridable Sub SetStatoPulsanti7()
        Try
            tlbNuovoFiltro.Enabled = False
            tlbApriFiltro.Enabled = False
            tlbEliminaFiltro.Enabled = False
            tlbFiltroSelezionato.Enabled = False
            GctlSetVisEnab(tlbGrafico, False)
            tlbNuovaCol.Enabled = False
            tlbApriCol.Enabled = False
            tlbEliminaCol.Enabled = False
            tlbOrdina.Enabled = False
            tlbTotali.Enabled = False
            tlbColori.Enabled = False
            GctlSetVisEnab(tlbImpostazioni, False)
            GctlSetVisEnab(tlbImportaEsporta, False)
            tlbVisualizzaSQL.Enabled = False
            tlbVisualizzaDettagli.Enabled = False
            GctlSetVisEnab(tlbImpostazioneCruscotti, False)
            tlbAdattaLarghezza.Enabled = False
            tlbUnisciRighe.Enabled = False
            tlbNascondiNonSelez.Enabled = False
            tlbDenascondiNonSelez.Enabled = False
            tlbApplicaImpostazioni.Enabled = False
            tlbResettaImpostazioni.Enabled = False

            tlbSalvaStorico.Enabled = False
            tlbFontCruscotti.Enabled = False

            GctlSetVisEnab(tlbEsportaPdf, False)
            GctlSetVisEnab(tlbEsportaExcel, False)
            tlbEsportaExcel2007.Enabled = False
            tlbEsportaRtf.Enabled = False
            GctlSetVisEnab(tlbEsportaHtml, False)
            tlbEsportaText.Enabled = False

            tlbEsportaListsel.Enabled = False
            tlbEsportaListsar.Enabled = False

            GctlSetVisEnab(tlbStampaVideo, False)
            GctlSetVisEnab(tlbStampa, False)
            tlbStampaExcel.Enabled = False
            tlbStampaWord.Enabled = False

            If Me.oCleQvda.bStoricoCaricato Then tlbImpostazioneCruscotti.Enabled = False

            ' The last step, matching the place CaricaCruscotti takes in SetStatoPulsanti6.
            CaricaGrafici()

        Catch ex As Exception
            Dim cErrMsg As String = GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Sub

End Class
