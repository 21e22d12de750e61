' Drives the form's lifecycle and toolbar commands and hands the real work to the business object
' oCleQvda. Load copies the company's module bits and saved options into oCleQvda, builds the
' controls, applies the per-user exclusions and picks the view. ActivatedFirst then runs a batch
' PDF export, or opens the item named in an "APRI;" call parameter. The New and Open commands
' first save any pending edits, then quietly restore the form before calling Apri. Closing saves
' pending edits too, discards unsaved state and writes back the options that Load reads, all
' around the shared nStato, dcQvda and oCallParams.
Imports System.Data.SqlClient
Imports System.Security.Principal
Imports System.Runtime.InteropServices
Imports BNXXCHAR.NTSXXCHA
Imports BNXXCRUS.NTSXXCRUS

Partial Public Class FRMDWQVDA_F
    Inherits SytaVan.FRM__CHIL
    ' -----------------------------------------------------
    Public Overridable Sub Bindcontrols()
        Try
            ' Existing bindings are cleared first so repeated calls do not stack duplicate
            ' bindings, and the edStatistica field name is set before the bindings are added again
            ' so that control is bound too.
            Call NTSFormClearDataBinding(CType(Me, Control))
            DirectCast(edStatistica, SytaVan.NTSTextBox).NTSDbField = "dwqvda.xx_statistica"
            Call NTSFormAddDataBinding(dcQvda, CType(Me, Control))
        Catch ex As Exception
            ' Errors are reported and logged through GestError instead of being raised to the
            ' caller.
            Dim lMessage As String = CLN__STD.GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Sub
    ' -----------------------------------------------------
    Public Overridable Sub FRMDWQVDA_F_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim dsLimitazioni As DataSet = New DataSet
        Dim ar() As String
        Try
            ' ----------------
            If Me.oMenu.ModuliSupDittaDitt(DittaCorrente) And 64 Then
                oCleQvda.bModSupDWE = True
            Else
                oCleQvda.bModSupDWE = False
            End If
            ' ----------------
            oCleQvda.bLikeNonOttimistico = Me.oMenu.GetSettingBus("BSDWQVDA", "OPZIONI", ".", "LikeNonOttimistico", "0", Chr(30), "0")
            ' ----------------
            If Me.oMenu.ModuliExtDittaDitt(DittaCorrente) And 32 Or Me.oMenu.ModuliSupDittaDitt(DittaCorrente) And 8 Then
                oCleQvda.bModuloCRM = True
            Else
                oCleQvda.bModuloCRM = False
            End If
            If Me.oMenu.ModuliDittaDitt(DittaCorrente) And 128 Then
                oCleQvda.bModuloCI = True
            Else
                oCleQvda.bModuloCI = False
            End If
            If Me.oMenu.ModuliDittaDitt(DittaCorrente) And 1 Then
                oCleQvda.bModuloCG = True
            Else
                oCleQvda.bModuloCG = False
            End If
            If Me.oMenu.ModuliExtDittaDitt(DittaCorrente) And 1024 Then
                oCleQvda.bModuloCGE = True
            Else
                oCleQvda.bModuloCGE = False
            End If
            If Me.oMenu.ModuliDittaDitt(DittaCorrente) And 4096 Then
                oCleQvda.bSsceModuloAS = True
            Else
                oCleQvda.bSsceModuloAS = False
            End If
            ' -----------------------------------
            oCleQvda.bTrattaCG = oMenu.GetSettingBus("BSDWGEND", "OPZIONI", ".", "TrattaCG", "0", Chr(30), "0")
            oCleQvda.bTrattaSC = oMenu.GetSettingBus("BSDWGEND", "OPZIONI", ".", "TrattaSC", "0", Chr(30), "0")
            oCleQvda.bGestJoinMov = oMenu.GetSettingBus("BSDWQVDA", "OPZIONI", ".", "GestJoinMov", "0", Chr(30), "0")
            DirectCast(tlbEscludiMovZero, DevExpress.XtraBars.BarCheckItem).Down = oMenu.GetSettingBus("BSDWQVDA", "OPZIONI", ".", "EscludiMovZero", "0", Chr(30), "0")
            oCleQvda.bGestJoinMov2 = oMenu.GetSettingBus("BSDWQVDA", "OPZIONI", ".", "GestJoinMov2", "0", Chr(30), "0")
            ' -----------------------------------
            oCleQvda.bExportExcelXLSX = oMenu.GetSettingBus("BSDWQVDA", "OPZIONI", ".", "ExportExcelXLSX", "0", Chr(30), "0")
            oCleQvda.bFissaDimensioniRighePivot = oMenu.GetSettingBus("BSDWQVDA", "RECENT", ".", "FissaDimensioniRighePivot", "0", Chr(30), "0")
            ' VistaEstesa and UsaDescrizioneCampiInCaption default to "-1", so they start on when
            ' nothing is saved. FormClosing writes the same keys back.
            DirectCast(tlbVistaEstesa, DevExpress.XtraBars.BarCheckItem).Checked = oMenu.GetSettingBus("BSDWQVDA", "RECENT", ".", "VistaEstesa", "-1", Chr(30), "-1")
            oCleQvda.bUsaDescrizioneCampiInCaption = oMenu.GetSettingBus("BSDWQVDA", "RECENT", ".", "UsaDescrizioneCampiInCaption", "-1", Chr(30), "-1")
            ' The button starts in step with the business flag, and FormClosing later saves the
            ' button state, not the flag.
            DirectCast(tlbUsaDescrizioneCampiInCaption, DevExpress.XtraBars.BarBaseButtonItem).Down = oCleQvda.bUsaDescrizioneCampiInCaption
            ' -----------------------------------
            If Me.oMenu.ModuliSupDittaDitt(DittaCorrente) And 128 Then
                oCleQvda.bModSupCAE = True
            Else
                oCleQvda.bModSupCAE = False
            End If
            If Me.oMenu.ModuliSupDittaDitt(DittaCorrente) And 1024 Then
                oCleQvda.bModSupTEN = True
            Else
                oCleQvda.bModSupTEN = False
            End If
            ' -----------------------------------
            Call CaricaCombo()


            ' ------- inizializzazione controls
            Call InitControls()
            ' Combos and controls are prepared before SetStato(0) puts the form in state 0, the
            ' state tlbRipristina treats as browse and ignores.
            Call SetStato(0)


            ' Only non-admin users get limitations. If GetLimitazioni fails, the form closes
            ' before any view is chosen, and the Finally block still clears the dataset.
            If Not CLN__STD.UserIsAdmin(oApp.User.Gruppo) Then
                ' Leggo le limitazioni
                If Not oCleQvda.GetLimitazioni(-1, dsLimitazioni) Then
                    Me.Close()
                    Exit Sub
                End If
                If dsLimitazioni.Tables("DWESCL").Rows.Count > 0 Then
                    'dwescl elementi esclusi
                    If dsLimitazioni.Tables("DWESCL").Select("dw_escludi = 'S' AND (dw_opnome = " & CLN__STD.CStrSQL(oApp.User.Nome) & "                   OR dw_ruolo = " & CLN__STD.CStrSQL(oApp.User.Gruppo) & ")").Length > 0 Then
                        'nel caso di limitazioni per elementi esclusi, devo disabilitare la vista Estesa
                        DirectCast(tlbVistaEstesa, DevExpress.XtraBars.BarCheckItem).Checked = False
                        tlbVistaEstesa.Visible = False
                    End If
                End If
            End If
            ' Individuo vista
            Call tlbVistaEstesa_ItemClick(tlbVistaEstesa, Nothing)

            ' gestione parametri
            If Not oCallParams Is Nothing Then
                ' The parameter looks like "APRI;code;field". For example, "APRI;15;xx_tot" splits
                ' into three parts, and because the field part is present the form starts
                ' minimised. ActivatedFirst closes it again after reading that field.
                If Microsoft.VisualBasic.Left(oCallParams.strParam, 5) = "APRI;" Then
                    ar = oCallParams.strParam.Split(";")
                    If ar.Length > 1 Then
                        If ar(1) <> "" Then
                            If (ar.Length > 2) Then
                                If ar(2) <> "" Then
                                    Me.WindowState = FormWindowState.Minimized
                                End If
                            End If
                        End If
                    End If
                End If
            End If

            ' These toolbar items and controls are hidden for every user, whatever the limitation
            ' check above did to tlbVistaEstesa.
            tlbCaricaDaStorico.Visible = False
            tlbVistaEstesa.Visible = False
            tlbLimitazioni.Visible = False
            tlbSchedula.Visible = False
            tlbImpostazioni.Visible = False
            tlbSalvaStorico.Visible = False
            tlbEsportaListsel.Visible = False
            tlbEsportaListsar.Visible = False
            cmdDatiTestata.Visible = False
            xx_datnascondi.Visible = False
            xx_pernascondi.Visible = False
            xx_pronascondi.Visible = False
            xx_clinascondi.Visible = False
            xx_docnascondi.Visible = False

            ' In BIS mode the copy and print commands and cePivt are hidden. The pivot area is
            ' then filled by a new control placed in cePivt's parent with Dock Fill.
            If CLN__STD.IsBis() Then
                tlbCopiaNegliAppunti.Visible = False
                tlbStampa.Visible = False
                tlbStampaVideo.Visible = False
                cePivt.Visible = False
                ' An SO_TYPE that does not start with "WIN" gets a download button in place of the
                ' browser. Its Click handler is removed again in FormClosed.
                If oApp.SO_TYPE.StartsWith("WIN") = False Then
                    ' se linux
                    cmdHtmlPivot = New SytaVan.NTSButton
                    cmdHtmlPivot.Name = "cmdHtmlPivot"
                    cmdHtmlPivot.Parent = cePivt.Parent
                    cmdHtmlPivot.Dock = DockStyle.Fill
                    cmdHtmlPivot.Text = "Scarica Pivot in formato HTML"
                    AddHandler cmdHtmlPivot.Click, AddressOf cmdHtmlPivot_Click
                Else
                    ' se windows
                    web1 = New SytaVan.NTSWebBrowser
                    web1.Name = "web1"
                    web1.Parent = cePivt.Parent
                    web1.Dock = DockStyle.Fill
                    web1.ScriptErrorsSuppressed = True
                    web1.BringToFront()
                End If
            End If

        Catch ex As Exception
            Dim lMessage As String
            lMessage = CLN__STD.GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        Finally
            ' Runs on success, on error and on the early Exit Sub after a failed GetLimitazioni,
            ' so the limitations dataset is always emptied.
            Call dsLimitazioni.Clear()
        End Try
    End Sub
    ' ------ Resize delle colonne della grid
    Public Overridable Sub FRMDWQVDA_F_Resize(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Resize
        Try
            ' Every resize recalculates the sizes, and errors are only logged so resizing never
            ' breaks the form.
            Call RicalcolaDimensioni()
        Catch ex As Exception
            Dim lMessage As String = CLN__STD.GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Sub
    ' ----------------------------------
    Public Overridable Sub FRMDWQVDA_F_ActivatedFirst(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.ActivatedFirst
        Dim lCrp As String = ""
        Dim ar() As String
        Dim ds As DataSet = Nothing
        Try
            ' CheckTabscen runs before both the batch path and the parameter path.
            Call oCleQvda.CheckTabscen()

            ' In batch mode with non-empty start parameters the form is moved off-screen, exports
            ' to PDF and closes, and none of the code below runs.
            If oApp.Batch And (Not oApp.AvvioProgrammaParametri.Trim = "") Then
                'Gestione parametri batch
                Me.Top = -10000 ' mando fuori schermo per non vedere la maschera
                Me.Left = -10000 ' mando fuori schermo per non vedere la maschera
                ExportPdf()
                Me.Close()
                Exit Sub
            End If


            ' gestione parametri
            If Not oCallParams Is Nothing Then
                If Microsoft.VisualBasic.Left(oCallParams.strParam, 5) = "APRI;" Then
                    ar = oCallParams.strParam.Split(";")
                    If ar.Length > 1 Then
                        If ar(1) <> "" Then
                            ' The code from ar(1) is stored as an integer and converted back to
                            ' text for GetTabdwim. The scenario type comes from the first TABDWIM
                            ' row, and nothing opens when no row is found.
                            oCleQvda.lCoddwim = CLN__STD.NTSCInt(ar(1))
                            Call oCleQvda.GetTabdwim(CLN__STD.NTSCStr(oCleQvda.lCoddwim), ds)
                            If Not ds Is Nothing Then
                                If ds.Tables("TABDWIM").Rows.Count > 0 Then
                                    oCleQvda.nTipoScenario = CLN__STD.NTSCInt(ds.Tables("TABDWIM").Rows(0)("tb_dwscenario"))
                                    ' bDaGest is True only while this open runs, because it is
                                    ' reset to False at the end of the handler.
                                    oCleQvda.bDaGest = True
                                    Call tlbApri_ItemClick(Me, Nothing)
                                End If
                            End If
                            If (ar.Length > 2) Then
                                If ar(2) <> "" Then
                                    'eseguo controllo per richiamata di batch (SOLO BIS)
                                    DirectCast(tsQvda, DevExpress.XtraTab.XtraTabControl).SelectedTabPageIndex = 3
                                    If Me.cePivt.NTSGetCellValueByDataField(ar(2), lCrp) Then
                                        oCallParams.strPar1 = lCrp
                                    End If
                                    Me.Close()
                                    Exit Sub
                                End If
                            End If
                        End If
                    End If
                End If
            End If
            ' The parameters are dropped so later opens cannot process them a second time.
            oCallParams = Nothing
            oCleQvda.bDaGest = False
            ' ------ 

        Catch ex As Exception
            Dim lMessage As String
            lMessage = CLN__STD.GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try

    End Sub


    Public Overridable Sub FRMDWQVDA_F_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Try
            ' Both operands of And are evaluated. If Salva fails, e.Cancel keeps the form open and
            ' the settings are not saved.
            If tlbSalva.Enabled And tlbSalva.Visible = True Then
                If Not Salva() Then
                    e.Cancel = True
                    Exit Sub
                End If
            End If
            ' Unsaved changes are restored at the current dcQvda position and filter, and the form
            ' returns to state 0 before the options are saved.
            Call oCleQvda.Ripristina(dcQvda.Position, dcQvda.Filter)
            Call SetStato(0)
            ' Stored as "-1" or "0", the same form Load reads back. This value comes from the
            ' check item, not from oCleQvda.
            oMenu.SaveSettingBus("BSDWQVDA", "RECENT", ".", "VistaEstesa", IIf(DirectCast(tlbVistaEstesa, DevExpress.XtraBars.BarCheckItem).Checked = True, "-1", "0").ToString(), Chr(30), "NS.", "...", "...")
            oMenu.SaveSettingBus("BSDWQVDA", "RECENT", ".", "FissaDimensioniRighePivot", CLN__STD.NTSCStr(IIf(oCleQvda.bFissaDimensioniRighePivot = True, "-1", "0")), Chr(30), "NS.", "...", "...")
            oMenu.SaveSettingBus("BSDWQVDA", "RECENT", ".", "UsaDescrizioneCampiInCaption", IIf(DirectCast(tlbUsaDescrizioneCampiInCaption, DevExpress.XtraBars.BarBaseButtonItem).Down = True, "-1", "0").ToString(), Chr(30), "NS.", "...", "...")


        Catch ex As Exception
            Dim lMessage As String
            lMessage = CLN__STD.GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Sub
    Public Overridable Sub FRMDWQVDA_F_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Try
            ' The button and the browser exist only when Load created them in BIS mode, so each is
            ' checked before it is released. The handler is removed before the button is disposed.
            If Not cmdHtmlPivot Is Nothing Then
                RemoveHandler cmdHtmlPivot.Click, AddressOf cmdHtmlPivot_Click
                cmdHtmlPivot.Dispose()
                cmdHtmlPivot = Nothing
            End If
            If Not web1 Is Nothing Then
                web1.Dispose()
                web1 = Nothing
            End If
            ' Errors while disposing are swallowed here without being logged.
            dcQvda.Dispose()
            dsQvda.Dispose()
        Catch ex As Exception
        End Try
    End Sub
    ' ------ Nuovo
    Public Overridable Sub tlbNuovo_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles tlbNuovo.ItemClick
        Try
            ' A failed Salva cancels the command, so pending edits are never dropped without being
            ' saved.
            If tlbSalva.Enabled And tlbSalva.Visible = True Then
                If Not Salva() Then
                    Exit Sub
                End If
            End If
            ' A Nothing sender makes Ripristina skip its confirmation prompt and restore right
            ' away.
            Call tlbRipristina_ItemClick(Nothing, Nothing)
            ' New and Open differ only in the first argument passed to Apri.
            If Not Apri(True, False) Then Exit Sub
        Catch ex As Exception
            Dim lMessage As String
            lMessage = CLN__STD.GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Sub
    ' ------ Apri
    Public Overridable Sub tlbApri_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles tlbApri.ItemClick
        Try
            If tlbSalva.Enabled And tlbSalva.Visible = True Then
                If Not Salva() Then
                    Exit Sub
                End If
            End If
            Call tlbRipristina_ItemClick(Nothing, Nothing)
            ' ActivatedFirst also calls this handler directly for the "APRI;" parameter path, with
            ' bDaGest set to True.
            If Not Apri(False, False) Then Exit Sub

        Catch ex As Exception
            Dim lMessage As String
            lMessage = CLN__STD.GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Sub
    ' ------ CARICA DA STORICO
    Public Overridable Sub tlbCaricaDaStorico_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles tlbCaricaDaStorico.ItemClick
        Try
            ' CheckDWE has to return True before the history loader runs.
            If Not Me.oCleQvda.CheckDWE Then Exit Sub
            Call CaricaStorico()
        Catch ex As Exception
            Dim lMessage As String = CLN__STD.GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Sub
    ' ------ Salva
    Public Overridable Sub tlbSalva_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles tlbSalva.ItemClick
        Try
            Call Salva()
        Catch ex As Exception
            Dim lMessage As String
            lMessage = CLN__STD.GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Sub

    ' ------ Cancella
    Public Overridable Sub tlbCancella_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles tlbCancella.ItemClick
        Try
            ' After the delete the form always goes back to state 0, unless FileCancella throws.
            Call FileCancella()
            Call SetStato(0)
        Catch ex As Exception
            Dim lMessage As String
            lMessage = CLN__STD.GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Sub
    ' ------ Ripristina
    Public Overridable Sub tlbRipristina_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles tlbRipristina.ItemClick
        Dim lRetDover As Boolean = False
        Dim ans As DialogResult
        Try
            ' se sono in browse non ripristino : esco
            If nStato = 0 Then Exit Sub
            ' prima di ripristinare effettuo il Validate del Form per richiamare
            ' l'eventuale Parseo della data
            ' in seguito ad anomalia : se un campo data è in edit e non ho premuto invio
            ' mi trovo il campo in oCltComm vuoto e la sua textBox vuota, quindi sullo schermo
            ' non viene ripristinato nulla : sarei anche in grado di capire perchè lo danno vuoto
            ' nello schermo: se a db avevano la data metto quella, altrimenti vuota
            ValidaLastControl()
            ' --------------
            If Not sender Is Nothing Then
                ans = oApp.MsgBoxInfoYesNo_DefYes(oApp.Tr(Me, 128550728308134760, "Ripristinare le modifiche apportate?"))
            Else
                ans = DialogResult.Yes
            End If
            Select Case ans
                Case DialogResult.No
                    Exit Sub
                Case DialogResult.Yes
                    ' Restores at the current dcQvda position and filter, returns the form to
                    ' state 0, then runs AfterRipristina.
                    Call oCleQvda.Ripristina(dcQvda.Position, dcQvda.Filter)
                    Call SetStato(0)
                    Call AfterRipristina()
            End Select
        Catch ex As Exception
            Dim lMessage As String
            lMessage = CLN__STD.GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try


    End Sub

End Class
