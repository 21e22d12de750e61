' Lays out the dashboard panels, runs the filter workflow, checks, saves and deletes the
' statistic, and builds the result grid for FRMDWQVDA. Nearly all state is shared through
' oCleQvda. NuovoFiltro and ApriFiltro fill its fields before handing it to the modal FRMDWINFI
' through InitEntity, and AggiornaFiltri refreshes the filter list afterwards. Every method
' catches exceptions and passes them to GestError. In that case the Boolean result is never
' assigned, so the caller gets False.
Imports SytaVan.CLN__STD

Partial Public Class FRMDWQVDA
    Inherits FRM__CHIL

    ''' <summary>
    ''' Splits pnDimensioni and pnCruscotti each into a 2x2 grid of equal quarters. Returns True
    ''' even when the guard skips all resizing.
    ''' </summary>
    Public Overridable Function RicalcolaDimensioni() As Boolean
        Dim nX, nY As Integer
        Dim nLarg, nAlt As Integer
        Try
            ' Only pnDimensioni is tested, so the pnCruscotti quarters are recomputed only when
            ' pnDimensioni has a non-zero width and height.
            If NTSCDec(pnDimensioni.Width) <> 0 And NTSCDec(pnDimensioni.Height) <> 0 Then
                ' Example: an 800x600 panel gives quarters of 400x300, with the right column
                ' starting at x=400 and the bottom row at y=300.
                nX = NTSCInt(NTSCDec(pnDimensioni.Width) / 2)
                nY = NTSCInt(NTSCDec(pnDimensioni.Height) / 2)

                pnPer.Size = New Size(nX, nY)
                pnCliFor.Size = New Size(nX, nY)
                pnPro.Size = New Size(nX, nY)
                pnDocu.Size = New Size(nX, nY)

                ' pnPer goes top-left, pnCliFor top-right, pnPro bottom-left and pnDocu
                ' bottom-right.
                pnPer.Location = New Point(0, 0)
                pnCliFor.Location = New Point(NTSCInt(nX), 0)
                pnPro.Location = New Point(0, NTSCInt(nY))
                pnDocu.Location = New Point(NTSCInt(nX), NTSCInt(nY))

                ' pnCruscotti is halved on its own measurements, so its quarters can differ from
                ' the pnDimensioni quarters.
                nLarg = NTSCInt(NTSCDec(pnCruscotti.Width) / 2)
                nAlt = NTSCInt(NTSCDec(pnCruscotti.Height) / 2)

                pnCruscottiSxUp.Size = New Size(nLarg, nAlt)
                pnCruscottiDxUp.Size = New Size(nLarg, nAlt)
                pnCruscottiSxDw.Size = New Size(nLarg, nAlt)
                pnCruscottiDxDw.Size = New Size(nLarg, nAlt)
                pnCruscottiSxUp.Location = New Point(0, 0)
                pnCruscottiDxUp.Location = New Point(NTSCInt(nLarg), 0)
                pnCruscottiSxDw.Location = New Point(0, NTSCInt(nAlt))
                pnCruscottiDxDw.Location = New Point(NTSCInt(nLarg), NTSCInt(nAlt))
            End If

            RicalcolaDimensioni = True

        Catch Exception As Exception
            Dim strErr As String = GestError(Exception, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Function

    ''' <summary>
    ''' Finds the dimension to filter from the focused grid, checking grDati, grPer, grCliFor, grPro
    ''' and grDocu in that order. It stores that dimension's code, description, type and selection
    ''' state in oCleQvda, then opens FRMDWINFI in edit mode 2 to create the filter. Returns True
    ''' only after the dialog has closed and the filters have been refreshed.
    ''' </summary>
    Public Overridable Function NuovoFiltro() As Boolean
        Dim oForm As FRMDWINFI
        Dim oInitParam As New CLE__CLDP
        Dim cSql As String

        NuovoFiltro = False
        oForm = Nothing
        cSql = ""

        Try
            ' The reset stops values from an earlier call leaking through. If no grid matches, the
            ' empty description and zero code make the check at Uscita show its error and stop.
            oCleQvda.strDesdimd = ""
            oCleQvda.lCoddimd = 0
            oCleQvda.strTipodimd = ""
            oCleQvda.bNullVisible = True
            oCleQvda.bSelezionato = False

            ' A grDati row counts only if it has a field name. In scenarios 2, 3, 4, 5 and 10 a
            ' count(*) field is rejected before the dialog opens.
            If grDati.IsFocused And grvDati.NTSGetCurrentDataRow() IsNot Nothing Then
                If NTSCStr(grvDati.NTSGetCurrentDataRow()("dat_fieldname")) <> "" Then
                    Select Case oCleQvda.nTipoScenario
                        Case 2, 3, 4, 5, 10
                            If NTSCStr(grvDati.NTSGetCurrentDataRow()("dat_fieldname")).Trim.ToLower = "count(*)" Then
                                oApp.MsgBoxInfo(oApp.Tr(Me, 130989037077971706, "Attenzione!" & vbCrLf & "Filtro non selezionabile per lo scenario corrente."))
                                NuovoFiltro = False
                                GoTo Uscita2
                            End If
                    End Select

                    ' The alias is stored even for an unselected row. lCoddimd then stays 0, the
                    ' unfocused grids are skipped, and Uscita shows an error quoting this alias.
                    oCleQvda.strDesdimd = NTSCStr(grvDati.NTSGetCurrentDataRow()("dat_alias"))

                    ' Only a row flagged "S" supplies a code. Its type is fixed to "N" and nulls
                    ' are hidden, whereas the other grids read the type from the row and keep
                    ' nulls visible.
                    If NTSCStr(grvDati.NTSGetCurrentDataRow()("xx_datselez")) = "S" Then
                        oCleQvda.lCoddimd = NTSCInt(grvDati.NTSGetCurrentDataRow()("dat_coddimd"))
                        oCleQvda.strTipodimd = "N"
                        oCleQvda.bNullVisible = False
                        oCleQvda.bSelezionato = IIf(NTSCStr(grvDati.NTSGetCurrentDataRow()("xx_datselez")) = "S", True, False)
                        GoTo Uscita
                    End If
                End If
            End If

            ' Each remaining grid follows the same pattern with its own column prefix, and a row
            ' with an empty code is ignored. bSelezionato copies the row's "S" flag and is read
            ' later by NuovoFiltroControlli.
            If grPer.IsFocused And grvPer.NTSGetCurrentDataRow() IsNot Nothing Then
                If NTSCStr(grvPer.NTSGetCurrentDataRow()("per_coddimd")) <> "" Then
                    oCleQvda.strDesdimd = NTSCStr(grvPer.NTSGetCurrentDataRow()("per_desdimd"))
                    oCleQvda.lCoddimd = NTSCInt(grvPer.NTSGetCurrentDataRow()("per_coddimd"))
                    oCleQvda.strTipodimd = NTSCStr(grvPer.NTSGetCurrentDataRow()("per_tipo"))
                    oCleQvda.bNullVisible = True
                    oCleQvda.bSelezionato = IIf(NTSCStr(grvPer.NTSGetCurrentDataRow()("xx_perselez")) = "S", True, False)
                    GoTo Uscita
                End If
            End If

            If grCliFor.IsFocused And grvCliFor.NTSGetCurrentDataRow() IsNot Nothing Then
                If NTSCStr(grvCliFor.NTSGetCurrentDataRow()("cli_coddimd")) <> "" Then
                    oCleQvda.strDesdimd = NTSCStr(grvCliFor.NTSGetCurrentDataRow()("cli_desdimd"))
                    oCleQvda.lCoddimd = NTSCInt(grvCliFor.NTSGetCurrentDataRow()("cli_coddimd"))
                    oCleQvda.strTipodimd = NTSCStr(grvCliFor.NTSGetCurrentDataRow()("cli_tipo"))
                    oCleQvda.bNullVisible = True
                    oCleQvda.bSelezionato = IIf(NTSCStr(grvCliFor.NTSGetCurrentDataRow()("xx_cliselez")) = "S", True, False)
                    GoTo Uscita
                End If
            End If

            If grPro.IsFocused And grvPro.NTSGetCurrentDataRow() IsNot Nothing Then
                If NTSCStr(grvPro.NTSGetCurrentDataRow()("pro_coddimd")) <> "" Then
                    oCleQvda.strDesdimd = NTSCStr(grvPro.NTSGetCurrentDataRow()("pro_desdimd"))
                    oCleQvda.lCoddimd = NTSCInt(grvPro.NTSGetCurrentDataRow()("pro_coddimd"))
                    oCleQvda.strTipodimd = NTSCStr(grvPro.NTSGetCurrentDataRow()("pro_tipo"))
                    oCleQvda.bNullVisible = True
                    oCleQvda.bSelezionato = IIf(NTSCStr(grvPro.NTSGetCurrentDataRow()("xx_proselez")) = "S", True, False)
                    GoTo Uscita
                End If
            End If

            ' No GoTo is needed after the last grid because Uscita comes next.
            If grDocu.IsFocused And grvDocu.NTSGetCurrentDataRow() IsNot Nothing Then
                If NTSCStr(grvDocu.NTSGetCurrentDataRow()("doc_coddimd")) <> "" Then
                    oCleQvda.strDesdimd = NTSCStr(grvDocu.NTSGetCurrentDataRow()("doc_desdimd"))
                    oCleQvda.lCoddimd = NTSCInt(grvDocu.NTSGetCurrentDataRow()("doc_coddimd"))
                    oCleQvda.strTipodimd = NTSCStr(grvDocu.NTSGetCurrentDataRow()("doc_tipo"))
                    oCleQvda.bNullVisible = True
                    oCleQvda.bSelezionato = IIf(NTSCStr(grvDocu.NTSGetCurrentDataRow()("xx_docselez")) = "S", True, False)
                End If
            End If

Uscita:
            ' Either a blank description or a zero code aborts here. For example, an unselected
            ' grDati row with alias "Qta" leaves the code at 0, so the message quotes "Qta".
            If oCleQvda.strDesdimd = "" Or oCleQvda.lCoddimd = 0 Then
                oApp.MsgBoxErr(oApp.Tr(Me, 129139211727533337, "Attenzione: il filtro '|" & oCleQvda.strDesdimd & "|' e' attivo solo sui check selezionati!"))
                GoTo Uscita2
            End If

            ' This must run after the fields above are set, because it reads strDesdimd and
            ' bSelezionato.
            If NuovoFiltroControlli() = False Then
                GoTo Uscita2
            End If

            ' The edit mode, field type and code are set before InitEntity, because the dialog
            ' receives oCleQvda there. Mode 2 is used here, while ApriFiltro uses mode 1 with an
            ' existing progressive number.
            oForm = CType(NTSNewFormModal("FRMDWINFI"), FRMDWINFI)
            oCleQvda.nInfiEditmode = 2
            oCleQvda.strInfiTipoCampo = oCleQvda.strTipodimd
            oCleQvda.lInfiCoddimd = oCleQvda.lCoddimd

            oForm.Init(oMenu, oInitParam, DittaCorrente, Nothing)

            oForm.InitEntity(oCleQvda)
            oForm.ShowDialog()

            ' The refresh and CheckFiltriMultipli run however the dialog was closed.
            AggiornaFiltri()
            oCleQvda.CheckFiltriMultipli()

            NuovoFiltro = True

' Uscita2 lies inside the Try, so jumps here still pass through Finally and NuovoFiltro stays
' False.
Uscita2:

        Catch Exception As Exception
            Dim strErr As String = GestError(Exception, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        Finally
            ' Disposing in Finally releases the dialog on normal exits, GoTo exits and exceptions
            ' alike.
            If Not oForm Is Nothing Then oForm.Dispose()
            oForm = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Opens an existing filter from grFiltri in edit mode 1, identified by fi_progr and
    ''' fi_coddimd. Returns True without opening anything when grFiltri is not focused or has no
    ''' current row.
    ''' </summary>
    Public Overridable Function ApriFiltro() As Boolean
        Dim oForm As FRMDWINFI
        Dim oInitParam As New CLE__CLDP

        oForm = Nothing

        Try
            If grFiltri.IsFocused And grvFiltri.NTSGetCurrentDataRow() IsNot Nothing Then
                oForm = CType(NTSNewFormModal("FRMDWINFI"), FRMDWINFI)
                oCleQvda.nInfiEditmode = 1
                oCleQvda.lInfiProgr = NTSCInt(grvFiltri.NTSGetCurrentDataRow()("fi_progr"))
                oCleQvda.lInfiCoddimd = NTSCInt(grvFiltri.NTSGetCurrentDataRow()("fi_coddimd"))
                oForm.Init(oMenu, oInitParam, DittaCorrente, Nothing)
                oForm.InitEntity(oCleQvda)
                oForm.ShowDialog()

                Call AggiornaFiltri()
            End If
            ApriFiltro = True

        Catch Exception As Exception
            Dim strErr As String = GestError(Exception, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        Finally
            If Not oForm Is Nothing Then oForm.Dispose()
            oForm = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Removes the current grvFiltri row bound to dcDwfilt, then persists the filters with
    ''' FiltriSalva(True). If the deletion returns False, nothing is saved and the result stays
    ''' False.
    ''' </summary>
    Public Overridable Function CancellaFiltro() As Boolean
        Try
            If grvFiltri.NTSDeleteRigaCorrente(dcDwfilt, True, Nothing) = False Then GoTo Uscita
            oCleQvda.FiltriSalva(True)

            CancellaFiltro = True
Uscita:

        Catch Exception As Exception
            Dim strErr As String = GestError(Exception, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Function

    ''' <summary>
    ''' Passes the current filter's fi_progr to oCleQvda.SelezionaFiltro and reloads the list. The
    ''' grid may be empty after the reload, hence the second null check before moving to the first
    ''' row. Returns True even when the no-row message is shown.
    ''' </summary>
    Public Overridable Function SelezionaFiltro() As Boolean
        Try
            If grvFiltri.NTSGetCurrentDataRow() IsNot Nothing Then
                oCleQvda.SelezionaFiltro(NTSCInt(grvFiltri.NTSGetCurrentDataRow()("fi_progr")))
                Call AggiornaFiltri()

                If grvFiltri.NTSGetCurrentDataRow() IsNot Nothing Then grvFiltri.NTSMoveFirstRowColunn()
            Else
                oApp.MsgBoxErr(oApp.Tr(Me, 129152986126134596, "Selezionare il filtro che non deve essere eliminato."))
            End If

            SelezionaFiltro = True
        Catch Exception As Exception
            Dim strErr As String = GestError(Exception, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Function

    ''' <summary>
    ''' Rejects the filter when the dimension is unselected and ControlloPresenzaCodiciTabdime
    ''' reports True. And is not short-circuiting, so that check runs even when bSelezionato is
    ''' True.
    ''' </summary>
    Public Overridable Function NuovoFiltroControlli() As Boolean
        Try
            If oCleQvda.bSelezionato = False And oCleQvda.ControlloPresenzaCodiciTabdime() = True Then
                oApp.MsgBoxErr(oApp.Tr(Me, 129288467857425096, "Attenzione: il filtro '|" & oCleQvda.strDesdimd & "|' e' attivo solo sui check selezionati! per codici speciali"))
                NuovoFiltroControlli = False
                GoTo Uscita
            End If

            NuovoFiltroControlli = True
Uscita:
        Catch Exception As Exception
            Dim strErr As String = GestError(Exception, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Function

    Public Overridable Function AggiornaFiltri() As Boolean
        Try
            ' oCleQvda reloads its filter data first, so the handler below sees the updated rows.
            Call oCleQvda.AggiornaFiltri()

            ' Calls the focused-row handler with Nothing for both arguments, so the form reacts to
            ' the current filter row as if focus had moved. The handler therefore has to cope with
            ' a null sender and null event arguments.
            Call grvFiltri_NTSFocusedRowChanged(Nothing, Nothing)
            AggiornaFiltri = True
            Exit Function

        Catch Exception As Exception
            Dim strErr As String = GestError(Exception, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
            Exit Function
        End Try
    End Function

    ''' <summary>
    ''' Runs three checks in order: the statistic name, at least one fact, and at least one
    ''' dimension element. The first failure switches to tab 0, focuses edStatistica and returns
    ''' False. The name check shows no message from this method.
    ''' </summary>
    Public Overridable Function ControlloDati() As Boolean
        Try
            'Controllo sulla statistica
            If oCleQvda.CheckStatistica(edStatistica.Text) = False Then
                tsQvda.SelectedTabPageIndex = 0
                edStatistica.Focus()
                ControlloDati = False
                GoTo Uscita
            End If

            'Controllo fact
            If oCleQvda.CheckFact() = False Then
                tsQvda.SelectedTabPageIndex = 0
                edStatistica.Focus()
                oApp.MsgBoxErr(oApp.Tr(Me, 129139025033556795, "Selezionare almeno un Facts."))
                ControlloDati = False
                GoTo Uscita
            End If

            'Controllo dimensione
            If oCleQvda.CheckDimensioni = False Then
                tsQvda.SelectedTabPageIndex = 0
                edStatistica.Focus()
                oApp.MsgBoxErr(oApp.Tr(Me, 129139025062463785, "Selezionare almeno un elemento per la statistica."))
                ControlloDati = False
                GoTo Uscita
            End If

            ControlloDati = True
Uscita:
        Catch Exception As Exception
            Dim strErr As String = GestError(Exception, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Function

    Public Overridable Function FileCancella() As Boolean
        Try
            ' The prompt defaults to Yes, but any answer other than an explicit Yes keeps the
            ' statistic.
            If oApp.MsgBoxInfoYesNo_DefYes(oApp.Tr(Me, 129151932737699835, "Eliminare la statistica?")) <> Windows.Forms.DialogResult.Yes Then
                FileCancella = False
                GoTo Uscita
            End If

            oCleQvda.DeleteDoc()
            ' bNew is cleared after the deletion.
            oCleQvda.bNew = False
            FileCancella = True
Uscita:

        Catch Exception As Exception
            Dim strErr As String = GestError(Exception, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Function

    ''' <summary>
    ''' Checks the edStatistica text with CheckStatisticaPreSalva before copying it into
    ''' stredStatistica. That way the name is in place before oCleQvda.AggiornaDoc runs, and an
    ''' invalid name saves nothing.
    ''' </summary>
    Public Overridable Function AggiornaDoc() As Boolean
        Try
            If oCleQvda.CheckStatisticaPreSalva(edStatistica.Text) = False Then
                AggiornaDoc = False
                GoTo Uscita
            End If

            oCleQvda.stredStatistica = edStatistica.Text
            oCleQvda.AggiornaDoc()
            AggiornaDoc = True

Uscita:
        Catch Exception As Exception
            Dim strErr As String = GestError(Exception, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Function

    ''' <summary>
    ''' Rebuilds grvGriglia from the DWAREHE table in three passes over its columns: create, add to
    ''' the grid, then configure. An empty table shows a message and returns False.
    ''' </summary>
    Public Overridable Function CreaGriglia() As Boolean
        Dim dsTabdime As DataSet = Nothing
        Dim nCol As Integer
        Try
            With oCleQvda
                If .dsDwarehe.Tables("DWAREHE").Rows.Count = 0 Then
                    oApp.MsgBoxErr(oApp.Tr(Me, 129157922282031250, "Non esistono dati con le caratteristiche richieste."))
                    GoTo Uscita
                End If

                ' Clearing the columns and listGriglia first stops columns from an earlier result
                ' piling up. BeginInit and SuspendLayout batch the rebuild until EndInit and
                ' ResumeLayout.
                grvGriglia.Columns.Clear()
                listGriglia.Clear()
                grvGriglia.BeginInit()
                Me.SuspendLayout()
                For nCol = 0 To .dsDwarehe.Tables("DWAREHE").Columns.Count - 1
                    ' Each pass stops at the first column whose helper returns False. The caption
                    ' passed here is whatever strCaption holds at this moment, since the
                    ' per-column values are only set in the third pass.
                    If CreaColonnaGriglia(nCol, oCleQvda.strCaption, NTSCStr(.dsDwarehe.Tables("DWAREHE").Columns(nCol).ColumnName)) = False Then Exit For
                Next

                For nCol = 0 To .dsDwarehe.Tables("DWAREHE").Columns.Count - 1
                    If AddGridControlNTSGridColumn(nCol) = False Then Exit For
                Next nCol

                grvGriglia.EndInit()
                Me.ResumeLayout(False)

                For nCol = 0 To .dsDwarehe.Tables("DWAREHE").Columns.Count - 1
                    ' When the alias matches, the first TABDIME row supplies the column
                    ' properties. This relies on RicercaTabdimeFromAlias returning True only with
                    ' at least one row.
                    If .RicercaTabdimeFromAlias(NTSCStr(.dsDwarehe.Tables("DWAREHE").Columns(nCol).ColumnName), dsTabdime) = True Then
                        .SetLogicaProprietaColonne(dsTabdime.Tables("TABDIME").Rows(0))
                    Else
                        ' dataorastorico has no TABDIME entry, so it gets a fixed date type,
                        ' caption and visibility.
                        If NTSCStr(.dsDwarehe.Tables("DWAREHE").Columns(nCol).ColumnName) = "dataorastorico" Then
                            .strTipo = "D"
                            .strCaption = "DataOra Storico"
                            .strFormat = ""
                            .strVisible = "S"
                        Else
                            ' Any other unmatched column is blanked so that the previous column's
                            ' type, caption, format and visibility don't carry over.
                            .strTipo = ""
                            .strCaption = ""
                            .strFormat = ""
                            .strVisible = ""
                        End If
                    End If

                    'Setto le variabli della colonne alla griglia
                    .RidefinisciSetVarNTSGridColumn()
                    ' The properties are applied to column nCol only after
                    ' RidefinisciSetVarNTSGridColumn has run for the same values.
                    If SetVarNTSGridColumn(nCol) = False Then Exit For
                Next nCol

            End With

            CreaGriglia = True
Uscita:

        Catch Exception As Exception
            Dim strErr As String = GestError(Exception, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Function

End Class
