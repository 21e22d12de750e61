' Saves the statistic being edited and switches the form's toolbar and grids between numbered
' states. Salva first checks the description. Only when oCleQvda reports a change, or the pivot or
' cruscotti flags do, does it run the checks, take layout snapshots and open the FRMDWAGGG dialog
' to settle the statistic number. It then calls AggiornaDoc, putting lCoddwim back from
' lCoddwimLast if that call fails. SetStato stores a state number from 0 to 7 in nStato and calls
' the matching SetStatoPulsantiN; each of those sets buttons through GctlSetVisEnab or direct
' Enabled/Down assignments, then adjusts some of them when oCleQvda.bStoricoCaricato is set. Every
' method here catches its exceptions and passes them to CLN__STD.GestError instead of rethrowing.
Partial Public Class FRMDWQVDA_F
    Inherits FRM__CHIL

#Region "Variables"
	
#End Region
#Region "Constructor"
	
#End Region
#Region "Public methods"
	
    ''' <summary>
    ''' Returns True when nothing needed saving or the save completed, and False when a check fails
    ''' or the user cancels. The Catch block only logs, and the function's return variable is never
    ''' assigned on that path, so an exception also ends in False, the Boolean default.
    ''' </summary>
    Public Overridable Function Salva() As Boolean
        ' oFiltro is a fresh object handed to the dialog's Init in both branches; nothing else in
        ' this method reads it.
        Dim oFiltro As New CLE__CLDP
        ' Declared outside the Try so the Finally block can dispose the dialog on every exit,
        ' including each early Exit Function.
        Dim oFrmAggiornaDwegg As FRMDWAGGG = Nothing
        Dim sNomeFiltro As String = ""
        Try
            ' Records the current statistic code before either branch may overwrite lCoddwim, so
            ' that a failed AggiornaDoc can restore it.
            oCleQvda.lCoddwimLast = oCleQvda.lCoddwim

            'Salva chiave 
            ValidaLastControl()

            ' A blank or whitespace-only description stops the save. The text is then set to ".",
            ' so a second Salva with no edit passes this check.
            If ((edStatistica.Text.Trim = "")) Then
                oApp.MsgBoxErr(oApp.Tr(Me, 130137072547842958, "Attenzione!" _
                              & vbCrLf & "Descrizione statistica obbligatoria."))
                edStatistica.Text = "."
                edStatistica.Focus()
                Salva = False
                Exit Function
            End If

            '--------------------------------------
            If (oCleQvda.DatiRecordIsChanged _
           Or oCleQvda.PerRecordIsChanged _
           Or oCleQvda.CliForRecordIsChanged _
           Or oCleQvda.ProRecordIsChanged _
           Or oCleQvda.DocuRecordIsChanged _
           Or oCleQvda.FiltriRecordIsChanged _
           Or oCleQvda.CalcRecordIsChanged _
           Or oCleQvda.DwselvisRecordIsChanged _
           Or oCleQvda.AlimRecordIsChanged _
           Or oCleQvda.CrusRecordIsChanged _
             Or oCleQvda.RecordIsChanged _
             Or (cePivt.bPivotHasChanges And tlbVistaEstesa.Checked) _
             Or oCleQvda.bCruscottiHasChanges) Then

                ' This point is reached only when at least one change flag is set: a sub-record
                ' flag, the main record flag, bCruscottiHasChanges, or pivot changes while
                ' tlbVistaEstesa is checked. Pivot edits with tlbVistaEstesa unchecked do not
                ' trigger a save by themselves, and with no change at all the method jumps
                ' straight to returning True.
                If (Not GctlControllaOutNotEqual()) Then
                    Salva = False
                    Exit Function
                End If

                ' bFileSalva is raised after the first check and before ControlloDati runs, and
                ' this method never lowers it again.
                oCleQvda.bFileSalva = True

                If (Not ControlloDati()) Then
                    Salva = False
                    Exit Function
                End If

                'Fotografia layout
                If tsQvda.SelectedTabPageIndex = 3 Then
                    ' The layout snapshot is taken only when tab page 3 is selected; on any other
                    ' page the stored layout is left as it was.
                    SalvaLayoute()
                End If
                'Fotografia layout cruscotti
                If tsQvda.SelectedTabPageIndex = 5 Then
                    ' Likewise, the cruscotti layout snapshot is taken only when tab page 5 is
                    ' selected.
                    SalvaLayouteCruscotti()
                End If

                ' Existing statistic: the dialog opens with bAggopStatistica0 set and
                ' bProponiedNumord cleared, and its outcome is read back from oCleQvda fields
                ' after ShowDialog returns.
                If Not oCleQvda.bNew Then
                    oCleQvda.bAggopStatistica0 = True
                    oCleQvda.bAggopStatistica1 = False
                    oCleQvda.bProponiedNumord = False
                    oFrmAggiornaDwegg = CType(NTSNewFormModal("FRMDWAGGG"), FRMDWAGGG)
                    ' Both branches call Init, then InitEntity, then ShowDialog. The fields read
                    ' afterwards (bAgggAnnullato aside) are nAggTipoAggiornamento and lAggNumord
                    ' on oCleQvda, the object passed to InitEntity.
                    oFrmAggiornaDwegg.Init(oMenu, oFiltro, DittaCorrente, Nothing)
                    oFrmAggiornaDwegg.InitEntity(oCleQvda)
                    oFrmAggiornaDwegg.ShowDialog()
                    ' A cancelled dialog ends the save with False before AggiornaDoc runs, so
                    ' nothing is written and lCoddwim is unchanged.
                    If (oFrmAggiornaDwegg.bAgggAnnullato) Then
                        Salva = False
                        Exit Function
                    End If
                    ' Type 0 keeps the current lCoddwim and validates lAggNumord, converted to a
                    ' string with NTSCStr, through CheckNumStatisticaStandardNTS. Any other type
                    ' asks the user to confirm insertion instead.
                    If (oCleQvda.nAggTipoAggiornamento = 0) Then
                        'aggiorno numero statistica
                        If (Not oCleQvda.CheckNumStatisticaStandardNTS(CLN__STD.NTSCStr(oCleQvda.lAggNumord))) Then
                            Salva = False
                            Exit Function
                        End If
                    Else
                        If (oApp.MsgBoxInfoYesNo_DefYes(oApp.Tr(Me, 129151916638436871, "Confermare l'inserimento della nuova statistica?")) <> DialogResult.Yes) Then
                            Salva = False
                            Exit Function
                        End If
                    End If
                    ' A number of zero is rejected whatever the update type, after the
                    ' type-specific step above.
                    If oCleQvda.lAggNumord = 0 Then
                        oApp.MsgBoxErr(oApp.Tr(Me, 129163097433524232, "Attenzione!" & vbCrLf & _
                                                    "Indicare un codice statistica valido."))
                        Salva = False
                        Exit Function
                    End If
                    ' Only type 1 moves lCoddwim to the chosen number. Example: editing statistic
                    ' 15 and choosing type 1 with number 42 makes lCoddwim 42, while type 0 with
                    ' 42 leaves lCoddwim at 15.
                    If oCleQvda.nAggTipoAggiornamento = 1 Then
                        oCleQvda.lCoddwim = oCleQvda.lAggNumord
                    End If
                Else
                    ' New statistic: the user confirms before the dialog opens, and the flags are
                    ' the reverse of the existing-record branch, with bAggopStatistica1 and
                    ' bProponiedNumord set. In this branch sNomeFiltro only carries the translated
                    ' prompt.
                    sNomeFiltro = oApp.Tr(Me, 130427364946178463, "Confermare l'inserimento della nuova statistica?")
                    If (oApp.MsgBoxInfoYesNo_DefYes(sNomeFiltro) <> DialogResult.Yes) Then
                        Salva = False
                        Exit Function
                    End If
                    oCleQvda.bAggopStatistica0 = False
                    oCleQvda.bAggopStatistica1 = True
                    oCleQvda.bProponiedNumord = True
                    oFrmAggiornaDwegg = CType(NTSNewFormModal("FRMDWAGGG"), FRMDWAGGG)
                    oFrmAggiornaDwegg.Init(oMenu, oFiltro, DittaCorrente, Nothing)
                    oFrmAggiornaDwegg.InitEntity(oCleQvda)
                    oFrmAggiornaDwegg.ShowDialog()
                    ' Any result that is not cancelled takes lAggNumord as the new code, whatever
                    ' nAggTipoAggiornamento holds.
                    If (oFrmAggiornaDwegg.bAgggAnnullato) Then
                        Salva = False
                        Exit Function
                    Else
                        oCleQvda.lCoddwim = oCleQvda.lAggNumord
                    End If
                End If

                ' AggiornaDoc performs the write. If it fails, lCoddwim returns to the value
                ' captured at the start (for example back to 15 after a type-1 switch to 42),
                ' while bNew and the change flags stay set so the save can be tried again.
                If (Not AggiornaDoc()) Then
                    oCleQvda.lCoddwim = oCleQvda.lCoddwimLast
                    Salva = False
                    Exit Function
                End If

                ' After a successful write the record is no longer new, so the next Salva takes
                ' the existing-statistic branch with its number dialog.
                If oCleQvda.bNew Then
                    oCleQvda.bNew = False
                End If

                ' Change flags are cleared only here, after success; every early exit above leaves
                ' them set.
                ResetHasChanges()
            End If
            ' Reached both when no change flag was set and after a completed save.
            Salva = True
            Exit Function
        Catch ex As Exception
            ' GestError logs and reports the exception; strErr is not used afterwards.
            Dim strErr As String = CLN__STD.GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        Finally
            ' A Finally block runs on every exit from the Try, including Exit Function, so the
            ' modal form is disposed whichever branch created it.
            If Not oFrmAggiornaDwegg Is Nothing Then oFrmAggiornaDwegg.Dispose()
            oFrmAggiornaDwegg = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Accepts values 0 to 7; each one stores the number in nStato and applies the matching
    ''' SetStatoPulsantiN. Any other value leaves nStato and the buttons unchanged and skips the
    ''' description reset below.
    ''' </summary>
    Overridable Sub SetStato(ByVal nSetStato As Integer)
        Try
            If nSetStato = 0 Then
                'setta i pulsanti della form chiusa
                oCleQvda.bCreaQuery = False
                ' State 0 also clears oCleQvda.bCreaQuery before the buttons are reset.
                nStato = 0
                SetStatoPulsanti0()
            ElseIf nSetStato = 1 Then
                nStato = 1
                'setta i bottoni per i dati
                SetStatoPulsanti1()
            ElseIf nSetStato = 2 Then
                nStato = 2
                'setta i bottoni per i dati
                SetStatoPulsanti2()
            ElseIf nSetStato = 3 Then
                nStato = 3
                'setta i bottoni per i dati
                SetStatoPulsanti3()
            ElseIf nSetStato = 4 Then
                nStato = 4
                'setta i bottoni per i dati
                SetStatoPulsanti4()
            ElseIf nSetStato = 5 Then
                nStato = 5
                'setta i bottoni per i dati
                SetStatoPulsanti5()
            ElseIf nSetStato = 6 Then
                nStato = 6
                'setta i bottoni per i dati
                SetStatoPulsanti6()
            ElseIf nSetStato = 7 Then
                nStato = 7
                'setta i bottoni per i dati
                SetStatoPulsanti7()
            End If

            ' Runs after SetStatoPulsanti0, so state 0 leaves edStatistica holding "." and a later
            ' Salva passes the blank-description check.
            If (nSetStato = 0) Then
                edStatistica.Text = "."
            End If

        Catch ex As Exception
            Dim strErr As String = CLN__STD.GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Sub

    ''' <summary>
    ''' Closed-form state: pnQvda is hidden, the toolbar buttons are disabled, the chart and totals
    ''' toggles get fixed Down values, and the result grid is emptied. Where a toggle such as
    ''' tlbBarre is assigned twice, the later assignment is the one that remains.
    ''' </summary>
    Overridable Sub SetStatoPulsanti0()
        Try
            pnQvda.Visible = False
            GctlSetVisEnab(tlbNuovo, False)
            GctlSetVisEnab(tlbApri, False)
            Me.tlbCaricaDaStorico.Visible = False
            Me.tlbSalva.Enabled = False
            Me.tlbCancella.Enabled = False
            Me.tlbRipristina.Enabled = False
            Me.tlbZoom.Enabled = False
            Me.tlbNuovoFiltro.Enabled = False
            Me.tlbApriFiltro.Enabled = False
            Me.tlbEliminaFiltro.Enabled = False
            Me.tlbFiltroSelezionato.Enabled = False
            Me.tlbGrafico.Enabled = False
            Me.tlbNuovaCol.Enabled = False
            Me.tlbApriCol.Enabled = False
            Me.tlbEliminaCol.Enabled = False
            Me.tlbOrdina.Enabled = False
            Me.tlbTotali.Enabled = False
            Me.tlbColori.Enabled = False
            Me.tlbImpostazioni.Enabled = False
            Me.tlbImportaEsporta.Enabled = False
            Me.tlbVisualizzaSQL.Enabled = False
            Me.tlbVisualizzaDettagli.Enabled = False
            Me.tlbImpostazioneCruscotti.Enabled = False
            Me.tlbAdattaLarghezza.Enabled = False
            Me.tlbNascondiNonSelez.Enabled = False
            Me.tlbDenascondiNonSelez.Enabled = False
            Me.tlbApplicaImpostazioni.Enabled = False
            Me.tlbResettaImpostazioni.Enabled = False
            Me.tlbSalvaStorico.Enabled = False
            Me.tlbFontCruscotti.Enabled = False
            Me.tlbStampaVideo.Enabled = False
            Me.tlbStampa.Enabled = False
            Me.tlbStampaExcel.Enabled = False
            Me.tlbStampaWord.Enabled = False
            Me.tlbDisattivaTotali.Down = False
            Me.tlbDisattivaTotaliRiga.Down = False
            Me.tlbDisattivaTotaliColonna.Down = False
            Me.tlbLegenda.Down = True
            Me.tlbBarre.Down = False
            Me.tlbLinee.Down = False
            Me.tlbStep.Down = False
            Me.tlbPila.Down = False
            Me.tlbTorta.Down = False
            Me.tlbBarreManhattan.Down = False
            Me.tlbBarre.Down = True
            Me.tlb3D.Down = False
            Me.tlbTortaValore.Down = True
            Me.tlbTortaPercentuale.Down = False
            Me.tlbEtichetteNonSovrapposte.Down = False
            Me.tlbDisattivaTotaliGeneraliGr.Down = True
            Me.tlbLimitazioni.Enabled = False
            Me.tlbSchedula.Enabled = False

            ' When tlbVistaEstesa is checked, tlbNuovo keeps whatever GctlSetVisEnab gave it
            ' above; otherwise it is disabled.
            If Not tlbVistaEstesa.Checked Then
                Me.tlbNuovo.Enabled = False
            End If

            'azzero griglia
            grGriglia.DataSource = Nothing
            ' The DataSource is detached before the columns are cleared, so the grid view keeps
            ' neither the rows nor the column definitions of the previous statistic.
            grvGriglia.Columns.Clear()

            ' Only the entity's bHasChanges is reset here; the per-section change flags that Salva
            ' tests are not touched.
            oCleQvda.bHasChanges = False

        Catch ex As Exception
            Dim strErr As String = CLN__STD.GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Sub

    ''' <summary>
    ''' Data-entry state. Buttons first pass through GctlSetVisEnab or direct Enabled assignments;
    ''' the bStoricoCaricato block and the tlbVistaEstesa test run last, so their assignments decide
    ''' the final Enabled values.
    ''' </summary>
    Overridable Sub SetStatoPulsanti1()
        Try
            ' The form switches to tab page 0 before any button changes.
            tsQvda.SelectedTabPageIndex = 0

            'SetVisNab
            GctlSetVisEnab(pnQvda, True)

            'SetVisDis
            GctlSetVisEnab(pnQvda, False)

            'SetVisDis
            GctlSetVisEnab(tlbNuovo, False)
            GctlSetVisEnab(tlbApri, False)
            Me.tlbCaricaDaStorico.Enabled = False

            GctlSetVisEnab(tlbSalva, False)
            GctlSetVisEnab(tlbCancella, False)
            GctlSetVisEnab(tlbRipristina, False)
            GctlSetVisEnab(tlbZoom, False)
            GctlSetVisEnab(tlbNuovoFiltro, False)
            Me.tlbApriFiltro.Enabled = False
            Me.tlbEliminaFiltro.Enabled = False
            Me.tlbFiltroSelezionato.Enabled = False
            Me.tlbGrafico.Enabled = False
            Me.tlbNuovaCol.Enabled = False
            Me.tlbApriCol.Enabled = False
            Me.tlbEliminaCol.Enabled = False
            Me.tlbOrdina.Enabled = False
            Me.tlbTotali.Enabled = False
            Me.tlbColori.Enabled = False
            GctlSetVisEnab(tlbImpostazioni, False)
            Me.tlbImportaEsporta.Enabled = False
            Me.tlbVisualizzaSQL.Enabled = False
            Me.tlbVisualizzaDettagli.Enabled = False
            Me.tlbImpostazioneCruscotti.Enabled = False
            Me.tlbAdattaLarghezza.Enabled = False
            GctlSetVisEnab(tlbNascondiNonSelez, False)
            GctlSetVisEnab(tlbDenascondiNonSelez, False)
            GctlSetVisEnab(tlbApplicaImpostazioni, False)
            GctlSetVisEnab(tlbResettaImpostazioni, False)
            Me.tlbSalvaStorico.Enabled = False
            Me.tlbFontCruscotti.Enabled = False

            Me.tlbStampaVideo.Enabled = False
            Me.tlbStampa.Enabled = False
            Me.tlbStampaExcel.Enabled = False
            Me.tlbStampaWord.Enabled = False

            ' With bStoricoCaricato set, the main editing buttons, the five data grids and
            ' edStatistica are disabled. Otherwise the grids are enabled and edStatistica goes
            ' through GctlSetVisEnab.
            If oCleQvda.bStoricoCaricato Then
                Me.tlbNuovo.Enabled = False
                Me.tlbApri.Enabled = False
                Me.tlbSalva.Enabled = False
                Me.tlbCancella.Enabled = False
                Me.tlbNuovoFiltro.Enabled = False

                Me.tlbNascondiNonSelez.Enabled = False
                Me.tlbDenascondiNonSelez.Enabled = False
                Me.tlbApplicaImpostazioni.Enabled = False
                Me.tlbResettaImpostazioni.Enabled = False

                Me.grvDati.Enabled = False
                Me.grvPer.Enabled = False
                Me.grvCliFor.Enabled = False
                Me.grvPro.Enabled = False
                Me.grvDocu.Enabled = False
                Me.edStatistica.Enabled = False
            Else
                Me.grvDati.Enabled = True
                Me.grvPer.Enabled = True
                Me.grvCliFor.Enabled = True
                Me.grvPro.Enabled = True
                Me.grvDocu.Enabled = True
                GctlSetVisEnab(edStatistica, False)
            End If

            GctlSetVisEnab(tlbLimitazioni, False)
            GctlSetVisEnab(tlbSchedula, False)

            ' This test runs after the bStoricoCaricato block, so an unchecked tlbVistaEstesa
            ' disables tlbNuovo and tlbCancella in both cases.
            If Not tlbVistaEstesa.Checked Then
                Me.tlbNuovo.Enabled = False
                Me.tlbCancella.Enabled = False
            End If

        Catch ex As Exception
            Dim strErr As String = CLN__STD.GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Sub

    ''' <summary>
    ''' State 2: the filter buttons other than tlbNuovoFiltro, plus tlbImpostazioni, pass through
    ''' GctlSetVisEnab, and the rest are disabled. With bStoricoCaricato set, the three filter
    ''' buttons are then disabled directly, overriding that call.
    ''' </summary>
    Overridable Sub SetStatoPulsanti2()
        Try
            Me.tlbNuovoFiltro.Enabled = False
            GctlSetVisEnab(tlbApriFiltro, False)
            GctlSetVisEnab(tlbEliminaFiltro, False)
            GctlSetVisEnab(tlbFiltroSelezionato, False)
            Me.tlbGrafico.Enabled = False
            Me.tlbNuovaCol.Enabled = False
            Me.tlbApriCol.Enabled = False
            Me.tlbEliminaCol.Enabled = False
            Me.tlbOrdina.Enabled = False
            Me.tlbTotali.Enabled = False
            Me.tlbColori.Enabled = False
            GctlSetVisEnab(tlbImpostazioni, False)
            Me.tlbImportaEsporta.Enabled = False
            Me.tlbVisualizzaSQL.Enabled = False
            Me.tlbVisualizzaDettagli.Enabled = False
            Me.tlbImpostazioneCruscotti.Enabled = False
            Me.tlbAdattaLarghezza.Enabled = False
            Me.tlbNascondiNonSelez.Enabled = False
            Me.tlbDenascondiNonSelez.Enabled = False
            Me.tlbApplicaImpostazioni.Enabled = False
            Me.tlbResettaImpostazioni.Enabled = False
            Me.tlbSalvaStorico.Enabled = False
            Me.tlbFontCruscotti.Enabled = False
            Me.tlbStampaVideo.Enabled = False
            Me.tlbStampa.Enabled = False
            Me.tlbStampaExcel.Enabled = False
            Me.tlbStampaWord.Enabled = False
            If oCleQvda.bStoricoCaricato Then
                Me.tlbApriFiltro.Enabled = False
                Me.tlbEliminaFiltro.Enabled = False
                Me.tlbFiltroSelezionato.Enabled = False
            End If

        Catch ex As Exception
            Dim strErr As String = CLN__STD.GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Sub

    ''' <summary>
    ''' State 3: sorting, totals, colours, settings, SQL, details, width and the four print buttons
    ''' pass through GctlSetVisEnab. tlbSalvaStorico does the same only when bStoricoCaricato is
    ''' clear; otherwise it is disabled.
    ''' </summary>
    Overridable Sub SetStatoPulsanti3()
        Try
            Me.tlbNuovoFiltro.Enabled = False
            Me.tlbApriFiltro.Enabled = False
            Me.tlbEliminaFiltro.Enabled = False
            Me.tlbFiltroSelezionato.Enabled = False
            Me.tlbGrafico.Enabled = False
            Me.tlbNuovaCol.Enabled = False
            Me.tlbApriCol.Enabled = False
            Me.tlbEliminaCol.Enabled = False
            GctlSetVisEnab(tlbOrdina, False)
            GctlSetVisEnab(tlbTotali, False)
            GctlSetVisEnab(tlbColori, False)
            GctlSetVisEnab(tlbImpostazioni, False)
            GctlSetVisEnab(tlbVisualizzaSQL, False)
            GctlSetVisEnab(tlbVisualizzaDettagli, False)
            Me.tlbImpostazioneCruscotti.Enabled = False
            GctlSetVisEnab(tlbAdattaLarghezza, False)
            Me.tlbNascondiNonSelez.Enabled = False
            Me.tlbDenascondiNonSelez.Enabled = False
            Me.tlbApplicaImpostazioni.Enabled = False
            Me.tlbResettaImpostazioni.Enabled = False
            Me.tlbFontCruscotti.Enabled = False
            Me.tlbImportaEsporta.Enabled = False
            GctlSetVisEnab(tlbStampaVideo, False)
            GctlSetVisEnab(tlbStampa, False)
            GctlSetVisEnab(tlbStampaExcel, False)
            GctlSetVisEnab(tlbStampaWord, False)
            If oCleQvda.bStoricoCaricato Then
                Me.tlbSalvaStorico.Enabled = False
            Else
                GctlSetVisEnab(tlbSalvaStorico, False)
            End If

        Catch ex As Exception
            Dim strErr As String = CLN__STD.GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Sub

    ''' <summary>
    ''' State 4 handles the same buttons as state 3, and also tlbImportaEsporta,
    ''' tlbImpostazioneCruscotti and the two list export buttons. With bStoricoCaricato set,
    ''' tlbImpostazioneCruscotti and tlbSalvaStorico are then disabled.
    ''' </summary>
    Overridable Sub SetStatoPulsanti4()
        Try
            Me.tlbNuovoFiltro.Enabled = False
            Me.tlbApriFiltro.Enabled = False
            Me.tlbEliminaFiltro.Enabled = False
            Me.tlbFiltroSelezionato.Enabled = False
            Me.tlbGrafico.Enabled = False
            Me.tlbNuovaCol.Enabled = False
            Me.tlbApriCol.Enabled = False
            Me.tlbEliminaCol.Enabled = False
            GctlSetVisEnab(tlbOrdina, False)
            GctlSetVisEnab(tlbTotali, False)
            GctlSetVisEnab(tlbColori, False)
            GctlSetVisEnab(tlbImpostazioni, False)
            GctlSetVisEnab(tlbImportaEsporta, False)
            GctlSetVisEnab(tlbVisualizzaSQL, False)
            GctlSetVisEnab(tlbVisualizzaDettagli, False)
            GctlSetVisEnab(tlbImpostazioneCruscotti, False)
            GctlSetVisEnab(tlbAdattaLarghezza, False)
            Me.tlbNascondiNonSelez.Enabled = False
            Me.tlbDenascondiNonSelez.Enabled = False
            Me.tlbApplicaImpostazioni.Enabled = False
            Me.tlbResettaImpostazioni.Enabled = False
            Me.tlbFontCruscotti.Enabled = False
            GctlSetVisEnab(tlbStampaVideo, False)
            GctlSetVisEnab(tlbStampa, False)
            GctlSetVisEnab(tlbStampaExcel, False)
            GctlSetVisEnab(tlbStampaWord, False)
            GctlSetVisEnab(tlbEsportaListsel, False)
            GctlSetVisEnab(tlbEsportaListsar, False)
            If oCleQvda.bStoricoCaricato Then
                Me.tlbImpostazioneCruscotti.Enabled = False
                Me.tlbSalvaStorico.Enabled = False
            Else
                GctlSetVisEnab(tlbSalvaStorico, False)
            End If

            ' The pivot background colour is applied after all button changes, as the last step of
            ' state 4.
            PivotSetBackColor()

        Catch ex As Exception
            Dim strErr As String = CLN__STD.GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Sub

    ''' <summary>
    ''' State 5: the three column buttons and the six file-export buttons pass through
    ''' GctlSetVisEnab, and the print buttons are disabled. With bStoricoCaricato set, the column
    ''' buttons are then disabled again.
    ''' </summary>
    Overridable Sub SetStatoPulsanti5()
        Try
            Me.tlbNuovoFiltro.Enabled = False
            Me.tlbApriFiltro.Enabled = False
            Me.tlbEliminaFiltro.Enabled = False
            Me.tlbFiltroSelezionato.Enabled = False
            Me.tlbGrafico.Enabled = False
            GctlSetVisEnab(tlbNuovaCol, False)
            GctlSetVisEnab(tlbApriCol, False)
            GctlSetVisEnab(tlbEliminaCol, False)
            GctlSetVisEnab(tlbOrdina, False)
            GctlSetVisEnab(tlbTotali, False)
            GctlSetVisEnab(tlbColori, False)
            GctlSetVisEnab(tlbImpostazioni, False)
            Me.tlbImportaEsporta.Enabled = False
            GctlSetVisEnab(tlbVisualizzaSQL, False)
            GctlSetVisEnab(tlbVisualizzaDettagli, False)
            Me.tlbImpostazioneCruscotti.Enabled = False
            GctlSetVisEnab(tlbAdattaLarghezza, False)
            Me.tlbNascondiNonSelez.Enabled = False
            Me.tlbDenascondiNonSelez.Enabled = False
            Me.tlbApplicaImpostazioni.Enabled = False
            Me.tlbResettaImpostazioni.Enabled = False
            Me.tlbSalvaStorico.Enabled = False
            Me.tlbFontCruscotti.Enabled = False
            GctlSetVisEnab(tlbEsportaPdf, False)
            GctlSetVisEnab(tlbEsportaExcel, False)
            GctlSetVisEnab(tlbEsportaExcel2007, False)
            GctlSetVisEnab(tlbEsportaRtf, False)
            GctlSetVisEnab(tlbEsportaHtml, False)
            GctlSetVisEnab(tlbEsportaText, False)
            Me.tlbStampaVideo.Enabled = False
            Me.tlbStampa.Enabled = False
            Me.tlbStampaExcel.Enabled = False
            Me.tlbStampaWord.Enabled = False
            If oCleQvda.bStoricoCaricato Then
                Me.tlbNuovaCol.Enabled = False
                Me.tlbApriCol.Enabled = False
                Me.tlbEliminaCol.Enabled = False
            End If

        Catch ex As Exception
            Dim strErr As String = CLN__STD.GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Sub

    ''' <summary>
    ''' State 6: tlbImpostazioneCruscotti, tlbFontCruscotti, tlbImportaEsporta and some export and
    ''' print buttons pass through GctlSetVisEnab. With bStoricoCaricato set, the two cruscotti
    ''' buttons are then disabled.
    ''' </summary>
    Overridable Sub SetStatoPulsanti6()
        Try
            Me.tlbNuovoFiltro.Enabled = False
            Me.tlbApriFiltro.Enabled = False
            Me.tlbEliminaFiltro.Enabled = False
            Me.tlbFiltroSelezionato.Enabled = False
            Me.tlbGrafico.Enabled = False
            Me.tlbNuovaCol.Enabled = False
            Me.tlbApriCol.Enabled = False
            Me.tlbEliminaCol.Enabled = False
            Me.tlbOrdina.Enabled = False
            Me.tlbTotali.Enabled = False
            Me.tlbColori.Enabled = False
            GctlSetVisEnab(tlbImpostazioni, False)
            GctlSetVisEnab(tlbImportaEsporta, False)
            Me.tlbVisualizzaSQL.Enabled = False
            Me.tlbVisualizzaDettagli.Enabled = False
            GctlSetVisEnab(tlbImpostazioneCruscotti, False)
            Me.tlbAdattaLarghezza.Enabled = False
            Me.tlbNascondiNonSelez.Enabled = False
            Me.tlbDenascondiNonSelez.Enabled = False
            Me.tlbApplicaImpostazioni.Enabled = False
            Me.tlbResettaImpostazioni.Enabled = False
            Me.tlbSalvaStorico.Enabled = False
            GctlSetVisEnab(tlbFontCruscotti, False)
            GctlSetVisEnab(tlbEsportaPdf, False)
            GctlSetVisEnab(tlbEsportaExcel, False)
            Me.tlbEsportaExcel2007.Enabled = False
            Me.tlbEsportaRtf.Enabled = False
            GctlSetVisEnab(tlbEsportaHtml, False)
            Me.tlbEsportaText.Enabled = False
            Me.tlbEsportaListsel.Enabled = False
            Me.tlbEsportaListsar.Enabled = False
            GctlSetVisEnab(tlbStampaVideo, False)
            GctlSetVisEnab(tlbStampa, False)
            Me.tlbStampaExcel.Enabled = False
            Me.tlbStampaWord.Enabled = False
            If oCleQvda.bStoricoCaricato Then
                Me.tlbImpostazioneCruscotti.Enabled = False
                Me.tlbFontCruscotti.Enabled = False
            End If

        Catch ex As Exception
            Dim strErr As String = CLN__STD.GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Sub

    ''' <summary>
    ''' State 7 matches state 6 except that tlbGrafico passes through GctlSetVisEnab and
    ''' tlbFontCruscotti is simply disabled. With bStoricoCaricato set, only
    ''' tlbImpostazioneCruscotti is disabled afterwards.
    ''' </summary>
    Overridable Sub SetStatoPulsanti7()
        Try
            Me.tlbNuovoFiltro.Enabled = False
            Me.tlbApriFiltro.Enabled = False
            Me.tlbEliminaFiltro.Enabled = False
            Me.tlbFiltroSelezionato.Enabled = False
            GctlSetVisEnab(tlbGrafico, False)
            Me.tlbNuovaCol.Enabled = False
            Me.tlbApriCol.Enabled = False
            Me.tlbEliminaCol.Enabled = False
            Me.tlbOrdina.Enabled = False
            Me.tlbTotali.Enabled = False
            Me.tlbColori.Enabled = False
            GctlSetVisEnab(tlbImpostazioni, False)
            GctlSetVisEnab(tlbImportaEsporta, False)
            Me.tlbVisualizzaSQL.Enabled = False
            Me.tlbVisualizzaDettagli.Enabled = False
            GctlSetVisEnab(tlbImpostazioneCruscotti, False)
            Me.tlbAdattaLarghezza.Enabled = False
            Me.tlbNascondiNonSelez.Enabled = False
            Me.tlbDenascondiNonSelez.Enabled = False
            Me.tlbApplicaImpostazioni.Enabled = False
            Me.tlbResettaImpostazioni.Enabled = False
            Me.tlbSalvaStorico.Enabled = False
            Me.tlbFontCruscotti.Enabled = False
            GctlSetVisEnab(tlbEsportaPdf, False)
            GctlSetVisEnab(tlbEsportaExcel, False)
            Me.tlbEsportaExcel2007.Enabled = False
            Me.tlbEsportaRtf.Enabled = False
            GctlSetVisEnab(tlbEsportaHtml, False)
            Me.tlbEsportaText.Enabled = False
            Me.tlbEsportaListsel.Enabled = False
            Me.tlbEsportaListsar.Enabled = False
            GctlSetVisEnab(tlbStampaVideo, False)
            GctlSetVisEnab(tlbStampa, False)
            Me.tlbStampaExcel.Enabled = False
            Me.tlbStampaWord.Enabled = False
            If oCleQvda.bStoricoCaricato Then
                Me.tlbImpostazioneCruscotti.Enabled = False
            End If
            ' CaricaGrafici runs after every button is set, whether or not bStoricoCaricato is
            ' set; state 7 is the only state here that calls it.
            CaricaGrafici()

        Catch ex As Exception
            Dim strErr As String = CLN__STD.GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Sub

#End Region
#Region "Events"
	
#End Region
#Region "Event Handlers"
	
#End Region
#Region "Private methods"
	
#End Region
#Region "Form Region"

#End Region
	
End Class 'FRMDWQVDA_F
