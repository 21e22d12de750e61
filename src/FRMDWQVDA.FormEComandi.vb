' Drives a pivot analysis form through its lifecycle. Load reads licensed module bit flags and
' stored settings into oCleQvda, fills and initialises the controls, and applies user limits. The
' first activation runs either a batch PDF export or an "APRI;" call that opens a saved item and
' can return one pivot cell value to the caller. Closing saves pending work and writes the toolbar
' settings back under the same keys Load reads. The toolbar handlers for new, open, save, delete
' and revert share the state set by SetStato and save pending changes first.
Imports SytaVan.CLN__STD
Imports SytaVan.CLN__CL
Imports SytaVan.CLE__CLDP

Partial Public Class FRMDWQVDA
  Inherits FRM__CHIL

  ''' <summary>
  ''' Rebuilds the form's data bindings; clearing first means a repeated call replaces the bindings
  ''' instead of stacking a second set on the same controls. Errors are passed to GestError rather
  ''' than raised.
  ''' </summary>
  Public Overridable Sub Bindcontrols()
    Try

      NTSFormClearDataBinding(Me)

      'DWQVDA-------------------------------------------------------------------------
      edStatistica.NTSDbField = "dwqvda.xx_statistica"
      ' The field name is assigned before the binding is added, so edStatistica already carries
      ' its field when dcQvda is attached.
      NTSFormAddDataBinding(dcQvda, Me)
      '--------------------------------------------------------------------------------

    Catch ex As Exception
      Dim nomeMetodo As String

      nomeMetodo = GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
    End Try
  End Sub

  ''' <summary>
  ''' The order matters: CreaTabdime runs first, then every oCleQvda flag is set, then the combos
  ''' and controls are initialised, and only then are user limits applied and the extended-view
  ''' state pushed to the UI.
  ''' </summary>
  Public Overridable Sub FRMDWQVDA_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
    Dim dsLim As New DataSet
    Dim nomeMetodo As String

    Try

      oCleQvda.CreaTabdime()

      ' Each module is one bit of an integer mask; for example, a supplementary mask of 72 (64+8)
      ' makes And 64 nonzero, so bModSupDWE is True, and also sets bit 8, which enables the CRM
      ' flag below.
      If (oMenu.ModuliSupDittaDitt(DittaCorrente) And 64) <> 0 Then
        oCleQvda.bModSupDWE = True
      Else
        oCleQvda.bModSupDWE = False
      End If

      ' Settings come back as strings, and CBool turns "-1" into True and "0" into False; the "0"
      ' defaults leave the option off when nothing is stored.
      oCleQvda.bLikeNonOttimistico = CBool(oMenu.GetSettingBus("BSDWQVDA", "OPZIONI", ".", "LikeNonOttimistico", "0", " ", "0"))

      ' CRM is enabled by either the extended bit 32 or the supplementary bit 8.
      If (oMenu.ModuliExtDittaDitt(DittaCorrente) And 32) <> 0 Or
         (oMenu.ModuliSupDittaDitt(DittaCorrente) And 8) <> 0 Then
        oCleQvda.bModuloCRM = True
      Else
        oCleQvda.bModuloCRM = False
      End If
      If (oMenu.ModuliDittaDitt(DittaCorrente) And 128) <> 0 Then
        oCleQvda.bModuloCI = True
      Else
        oCleQvda.bModuloCI = False
      End If
      If (oMenu.ModuliDittaDitt(DittaCorrente) And 1) <> 0 Then
        oCleQvda.bModuloCG = True
      Else
        oCleQvda.bModuloCG = False
      End If
      If (oMenu.ModuliExtDittaDitt(DittaCorrente) And 1024) <> 0 Then
        oCleQvda.bModuloCGE = True
      Else
        oCleQvda.bModuloCGE = False
      End If
      If (oMenu.ModuliDittaDitt(DittaCorrente) And 4096) <> 0 Then
        oCleQvda.bSsceModuloAS = True
      Else
        oCleQvda.bSsceModuloAS = False
      End If

      oCleQvda.bTrattaCG = CBool(oMenu.GetSettingBus("BSDWGEND", "OPZIONI", ".", "TrattaCG", "0", " ", "0"))
      oCleQvda.bTrattaSC = CBool(oMenu.GetSettingBus("BSDWGEND", "OPZIONI", ".", "TrattaSC", "0", " ", "0"))
      oCleQvda.bGestJoinMov = CBool(oMenu.GetSettingBus("BSDWQVDA", "OPZIONI", ".", "GestJoinMov", "0", " ", "0"))
      CType(tlbEscludiMovZero, DevExpress.XtraBars.BarCheckItem).Down = CBool(oMenu.GetSettingBus("BSDWQVDA", "OPZIONI", ".", "EscludiMovZero", "0", " ", "0"))
      oCleQvda.bGestJoinMov2 = CBool(oMenu.GetSettingBus("BSDWQVDA", "OPZIONI", ".", "GestJoinMov2", "0", " ", "0"))
      oCleQvda.bExportExcelXLSX = CBool(oMenu.GetSettingBus("BSDWQVDA", "OPZIONI", ".", "ExportExcelXLSX", "0", " ", "0"))
      oCleQvda.bFissaDimensioniRighePivot = CBool(oMenu.GetSettingBus("BSDWQVDA", "RECENT", ".", "FissaDimensioniRighePivot", "0", " ", "0"))

      ' These two defaults are "-1", so extended view and field descriptions in captions start
      ' switched on for a user with no stored setting.
      CType(tlbVistaEstesa, DevExpress.XtraBars.BarCheckItem).Checked = CBool(oMenu.GetSettingBus("BSDWQVDA", "RECENT", ".", "VistaEstesa", "-1", " ", "-1"))
      oCleQvda.bUsaDescrizioneCampiInCaption = CBool(oMenu.GetSettingBus("BSDWQVDA", "RECENT", ".", "UsaDescrizioneCampiInCaption", "-1", " ", "-1"))
      CType(tlbUsaDescrizioneCampiInCaption, DevExpress.XtraBars.BarBaseButtonItem).Down = oCleQvda.bUsaDescrizioneCampiInCaption
      CType(tlbEseguiSommaTotaliColonneCalcolate, DevExpress.XtraBars.BarBaseButtonItem).Down = CBool(oMenu.GetSettingBus("BSDWQVDA", "RECENT", ".", "EseguiSommaTotaliColonneCalcolate", "0", " ", "0"))
      ' The current designer width is the default, so the panel keeps its size until a width has
      ' been saved on close.
      pnDati.Width = NTSCInt(oMenu.GetSettingBus("BSDWQVDA", "RECENT", ".", "pnDatiWidth", pnDati.Width.ToString, ".", pnDati.Width.ToString))

      If (oMenu.ModuliSupDittaDitt(DittaCorrente) And 128) <> 0 Then
        oCleQvda.bModSupCAE = True
      Else
        oCleQvda.bModSupCAE = False
      End If

      If (oMenu.ModuliSupDittaDitt(DittaCorrente) And 1024) <> 0 Then
        oCleQvda.bModSupTEN = True
      Else
        oCleQvda.bModSupTEN = False
      End If

      ' These calls run only after every flag above is set, so combos and controls see the final
      ' module and option state.
      CaricaCombo()
      InitControls()
      SetStato(0)

      ' Non-admin users must have their limits loaded; if loading fails, the form closes and setup
      ' stops, and dsLim is still cleared in Finally.
      If Not UserIsAdmin(oApp.User.Gruppo) Then
        If Not oCleQvda.GetLimitazioni(-1, dsLim) Then
          Me.Close()
          Exit Sub
        End If

        ' Extended view is hidden and unchecked when any exclusion row with dw_escludi = 'S'
        ' matches the user's name or group; CStrSQL quotes the values inside the filter
        ' expression.
        If dsLim.Tables("DWESCL").Rows.Count > 0 AndAlso
           dsLim.Tables("DWESCL").Select("dw_escludi = 'S' AND (dw_opnome = " & CStrSQL(oApp.User.Nome) &
                                         "                   OR dw_ruolo = " & CStrSQL(oApp.User.Gruppo) & ")").Length > 0 Then
          CType(tlbVistaEstesa, DevExpress.XtraBars.BarCheckItem).Checked = False
          tlbVistaEstesa.Visible = False
        End If
      End If

      ' Called directly with no event args so the view matches the checked state decided above,
      ' whether it came from settings or from the exclusion.
      tlbVistaEstesa_ItemClick(tlbVistaEstesa, Nothing)

      ' When the call is "APRI;code;field" with both parts non-empty, the window starts minimized,
      ' because ActivatedFirst will read one cell and close without user interaction.
      If oCallParams IsNot Nothing Then
        If Strings.Left(oCallParams.strParam, 5) = "APRI;" Then
          Dim args() As String = oCallParams.strParam.Split(CChar(";"))
          If args.Length > 1 Then
            If args(1) <> "" Then
              If args.Length > 2 Then
                If args(2) <> "" Then
                  Me.WindowState = FormWindowState.Minimized
                End If
              End If
            End If
          End If
        End If
      End If

      ' In this mode the copy and print commands and the pivot control are hidden. When SO_TYPE
      ' does not start with "WIN", a download button fills the pivot's parent; otherwise a web
      ' browser with script errors suppressed fills it.
      If IsBis() Then
        tlbCopiaNegliAppunti.Visible = False
        tlbStampa.Visible = False
        tlbStampaVideo.Visible = False
        cePivt.Visible = False
        If Not oApp.SO_TYPE.StartsWith("WIN") Then
          cmdHtmlPivot = New NTSButton
          cmdHtmlPivot.Name = "cmdHtmlPivot"
          cmdHtmlPivot.Parent = cePivt.Parent
          cmdHtmlPivot.Dock = DockStyle.Fill
          cmdHtmlPivot.Text = "Scarica Pivot in formato HTML"
          AddHandler cmdHtmlPivot.Click, AddressOf cmdHtmlPivot_Click
        Else
          web1 = New NTSWebBrowser
          web1.Name = "web1"
          web1.Parent = cePivt.Parent
          web1.Dock = DockStyle.Fill
          web1.ScriptErrorsSuppressed = True
          web1.BringToFront()
        End If
      End If

    Catch ex As Exception
      nomeMetodo = GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
    Finally
      dsLim.Clear()
    End Try
  End Sub
  ''' <summary>
  ''' Recomputes the layout on every resize.
  ''' </summary>
  Public Overridable Sub FRMDWQVDA_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
    Dim nomeMetodo As String

    Try
      RicalcolaDimensioni()

    Catch ex As Exception
      nomeMetodo = GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
    End Try
  End Sub
  ''' <summary>
  ''' Runs once on the first activation, after Load has set the flags and the window state.
  ''' </summary>
  Public Overridable Sub FRMDWQVDA_ActivatedFirst(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.ActivatedFirst
    Dim s As String = ""
    Dim ds As DataSet = Nothing
    Dim args() As String
    Dim nomeMetodo As String

    Try
      oCleQvda.CheckTabscen()
      'se è in atto richiesta da Agent DEVO démandare l'apertura al Event ActivatedFirst, altrimenti provoco errore
      '  (errore quando si prova a stampare due volte lo stesso report, senza chiudere la maschera)
      If oApp.Batch And oApp.AvvioProgrammaParametri.Trim() <> "" Then
        Me.Top = -10000
        Me.Left = -10000
        ExportPdf()
        Me.Close()
        Exit Sub
      End If

      ' For example, "APRI;15;total" sets lCoddwim to 15 and reads the TABDWIM row to get the
      ' scenario type. The item is opened only if that row exists. Because a third part is
      ' present, tab page 3 is selected and the cell bound to "total" is copied into strPar1 for
      ' the caller before closing.
      If oCallParams IsNot Nothing Then
        If Strings.Left(oCallParams.strParam, 5) = "APRI;" Then
          args = oCallParams.strParam.Split(CChar(";"))
          If args.Length > 1 Then
            If args(1) <> "" Then
              oCleQvda.lCoddwim = NTSCInt(args(1))
              oCleQvda.GetTabdwim(NTSCStr(oCleQvda.lCoddwim), ds)
              If ds IsNot Nothing Then
                If ds.Tables("TABDWIM").Rows.Count > 0 Then
                  oCleQvda.nTipoScenario = NTSCInt(ds.Tables("TABDWIM").Rows(0)("tb_dwscenario"))
                  oCleQvda.bDaGest = True
                  ' bDaGest is set just before opening and reset below once the parameters are
                  ' handled.
                  tlbApri_ItemClick(Me, Nothing)
                End If
              End If
              If args.Length > 2 Then
                If args(2) <> "" Then
                  tsQvda.SelectedTabPageIndex = 3
                  If cePivt.NTSGetCellValueByDataField(args(2), s) Then
                    oCallParams.strPar1 = s
                  End If
                  Me.Close()
                  Exit Sub
                End If
              End If
            End If
          End If
        End If
      End If
      ' Clearing the call parameters stops them being applied again; the early-close paths above
      ' exit before reaching this.
      oCallParams = Nothing
      oCleQvda.bDaGest = False

    Catch ex As Exception
      nomeMetodo = GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
    End Try
  End Sub

  ''' <summary>
  ''' If there are pending changes (Salva enabled and visible) and saving fails, closing is
  ''' cancelled. Otherwise the current position and filter are restored, the state is reset, and the
  ''' settings are stored as "-1" or "0" so that Load's CBool reads them back.
  ''' </summary>
  Public Overridable Sub FRMDWQVDA_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
    Dim nomeMetodo As String
    Try
      If tlbSalva.Enabled And tlbSalva.Visible Then
        If Not Salva() Then
          e.Cancel = True
          Exit Sub
        End If
      End If
      oCleQvda.Ripristina(dcQvda.Position, dcQvda.Filter)
      SetStato(0)
      oMenu.SaveSettingBus("BSDWQVDA", "RECENT", ".", "VistaEstesa", IIf(CType(tlbVistaEstesa, DevExpress.XtraBars.BarCheckItem).Checked, "-1", "0").ToString, " ", "NS.", "...", "...")
      oMenu.SaveSettingBus("BSDWQVDA", "RECENT", ".", "FissaDimensioniRighePivot", NTSCStr(IIf(oCleQvda.bFissaDimensioniRighePivot, "-1", "0")), " ", "NS.", "...", "...")
      oMenu.SaveSettingBus("BSDWQVDA", "RECENT", ".", "UsaDescrizioneCampiInCaption", IIf(CType(tlbUsaDescrizioneCampiInCaption, DevExpress.XtraBars.BarBaseButtonItem).Down, "-1", "0").ToString, " ", "NS.", "...", "...")
      oMenu.SaveSettingBus("BSDWQVDA", "RECENT", ".", "EseguiSommaTotaliColonneCalcolate", IIf(CType(tlbEseguiSommaTotaliColonneCalcolate, DevExpress.XtraBars.BarBaseButtonItem).Down, "-1", "0").ToString, " ", "NS.", "...", "...")
      oMenu.SaveSettingBus("BSDWQVDA", "RECENT", ".", "pnDatiWidth", pnDati.Width.ToString, " ", "NS.", "...", "...")

    Catch ex As Exception
      nomeMetodo = GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
    End Try
  End Sub

  ''' <summary>
  ''' Releases the controls created at runtime in Load and detaches the button handler first; any
  ''' error here is ignored.
  ''' </summary>
  Public Overridable Sub FRMDWQVDA_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
    Try
      If cmdHtmlPivot IsNot Nothing Then
        RemoveHandler cmdHtmlPivot.Click, AddressOf cmdHtmlPivot_Click
        cmdHtmlPivot.Dispose()
        cmdHtmlPivot = Nothing
      End If
      If web1 IsNot Nothing Then
        web1.Dispose()
        web1 = Nothing
      End If
      dcQvda.Dispose()
      dsQvda.Dispose()

    Catch ex As Exception
    End Try
  End Sub

  ''' <summary>
  ''' Saves pending changes, aborting if that fails, then reverts without a prompt because the
  ''' sender is Nothing, and opens through Apri with the new flag set.
  ''' </summary>
  Public Overridable Sub tlbNuovo_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles tlbNuovo.ItemClick
    Dim nomeMetodo As String
    Try
      If tlbSalva.Enabled And tlbSalva.Visible Then
        If Not Salva() Then
          Exit Sub
        End If
      End If
      tlbRipristina_ItemClick(Nothing, Nothing)
      If Not Apri(True, False) Then
        Exit Sub
      End If

    Catch ex As Exception
      nomeMetodo = GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
    End Try
  End Sub
  ''' <summary>
  ''' Same sequence as new but opens an existing item; ActivatedFirst also calls this with Me as
  ''' sender for "APRI;" requests.
  ''' </summary>
  Public Overridable Sub tlbApri_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles tlbApri.ItemClick
    Dim nomeMetodo As String
    Try
      If tlbSalva.Enabled And tlbSalva.Visible Then
        If Not Salva() Then
          Exit Sub
        End If
      End If
      tlbRipristina_ItemClick(Nothing, Nothing)
      If Not Apri(False, False) Then
        Exit Sub
      End If

    Catch ex As Exception
      nomeMetodo = GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
    End Try
  End Sub

  ''' <summary>
  ''' Loading history is allowed only when CheckDWE returns True.
  ''' </summary>
  Public Overridable Sub tlbCaricaDaStorico_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles tlbCaricaDaStorico.ItemClick
    Try
      If Not oCleQvda.CheckDWE() Then
        Exit Sub
      End If
      CaricaStorico()

    Catch ex As Exception
      Dim nomeMetodo As String

      nomeMetodo = GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
    End Try
  End Sub

  ''' <summary>
  ''' The result of Salva is not checked here; the other handlers use it to decide whether to
  ''' continue.
  ''' </summary>
  Public Overridable Sub tlbSalva_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles tlbSalva.ItemClick
    Try
      Call Salva()

    Catch ex As Exception
      Dim nomeMetodo As String

      nomeMetodo = GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
    End Try
  End Sub

  ''' <summary>
  ''' After the delete, state 0 resets the toolbar to its idle state.
  ''' </summary>
  Public Overridable Sub tlbCancella_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles tlbCancella.ItemClick
    Try
      FileCancella()
      SetStato(0)

    Catch ex As Exception
      Dim nomeMetodo As String

      nomeMetodo = GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
    End Try
  End Sub

  ''' <summary>
  ''' State 0 means there is nothing to revert. The last control is validated before asking. A
  ''' Nothing sender, as used by the new and open handlers, skips the prompt and counts as Yes.
  ''' </summary>
  Public Overridable Sub tlbRipristina_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles tlbRipristina.ItemClick
    Dim bFind As Boolean = False
    Dim RetVal As DialogResult
    Dim nomeMetodo As String

    Try
      If nStato = 0 Then
        Exit Sub
      End If
      ValidaLastControl()

      If Not sender Is Nothing Then
        RetVal = oApp.MsgBoxInfoYesNo_DefYes(oApp.Tr(Me, 128550728308134760, "Ripristinare le modifiche apportate?"))
      Else
        RetVal = DialogResult.Yes
      End If

      Select Case RetVal
        Case DialogResult.Yes
          SetStato(0)
          AfterRipristina()

        Case DialogResult.No
          Exit Sub

      End Select

    Catch ex As Exception
      nomeMetodo = GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
    End Try
  End Sub
End Class
