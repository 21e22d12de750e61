''' <summary>
''' Edits the rows of the entity's "DWCRUS" table in a grid bound through dcCrus. The entity's data
''' is shared with the form rather than copied into it. The call order matters: Init sets the menu,
''' application and company and builds the controls, then InitEntity stores the CLEDWQVDA entity and
''' hooks its events, then Load fills the combos (the alias combo needs the entity's list) and binds
''' the grid. Changes are committed through Salva, which runs from the Save and Exit buttons, from
''' form closing and before a grid row is updated. Delete and Restore call the entity's CrusSalva
''' and CrusRipristina directly.
''' </summary>
Public Class FRMDWCRUS

#Region " Variabili "
	''' <summary>
	''' Dichiarazione classe entity
	''' </summary>
	''' <remarks></remarks>
	Public oCleQvda As CLEDWQVDA

	''' <summary>
	''' Dichiarazione dei parametri passati alla maschera
	''' </summary>
	''' <remarks></remarks>
	Public oCallParams As CLE__CLDP

	''' <summary>
	''' Dichiarazione del dataset shared
	''' </summary>
	''' <remarks></remarks>
	Public dsCrus As New DataSet

	''' <summary>
	''' Dichiarazione connessione singola tabella
	''' </summary>
	''' <remarks></remarks>
	Public dcCrus As New BindingSource

	''' <summary>
	''' Alias lookup table built in InitControls from the entity's listFactAlias, with the same text
	''' in both "cod" and "val". It is kept as a field so grvCrus_NTSFocusedRowChanged can reattach
	''' it to the alias combo editor.
	''' </summary>
	Public dttDd_alias As DataTable
#End Region

#Region " Init "
	''' --------------------------------------------------------------------------------
	''' <summary>
	''' Inizializzazione Controlli
	''' </summary>
	''' --------------------------------------------------------------------------------
	Public Overridable Sub InitControls()
		Dim result As String

		'Gestione della grafica della maschera
		InitControlsBeginEndInit(Me, False)

		'Combo dei controlli e dei layout
		Dim dttCombo1 As New DataTable
		Dim dttCombo2 As New DataTable
		' Any exception in the setup goes to GestError, and InitControlsBeginEndInit(Me, True)
		' after the Try still runs, so the form's graphics handling is always closed off.
		Try
			'Imposto le immagini dei pulsanti
			Try
				' The inner Try swallows image errors so a missing glyph does not stop the rest of
				' the setup, but once one assignment fails, the buttons after it get no glyph.
				Me.tlbNuovo.GlyphPath = oApp.ChildImageDir & "\new.gif"
				Me.tlbSalva.GlyphPath = oApp.ChildImageDir & "\save.gif"
				Me.tlbCancella.GlyphPath = oApp.ChildImageDir & "\delete.gif"
				Me.tlbRipristina.GlyphPath = oApp.ChildImageDir & "\restore.gif"
				Me.tlbZoom.GlyphPath = oApp.ChildImageDir & "\zoom.gif"
				Me.tlbGuida.GlyphPath = oApp.ChildImageDir & "\help.gif"
				Me.tlbEsci.GlyphPath = oApp.ChildImageDir & "\exit.gif"
			Catch exIMG As Exception
			End Try

			'Inizializzo la toolbar
			tlbMain.NTSSetToolTip()

			'Init control
			dttCombo1.Columns.Add("cod", GetType(System.String))
			dttCombo1.Columns.Add("val", GetType(System.String))
			' The first row stores the same "(Nessuno)" text as code and label; each other row
			' stores a control name as code, with a label that repeats that name in parentheses.
			dttCombo1.Rows.Add(New Object() {"(Nessuno)", "(Nessuno)"})
			dttCombo1.Rows.Add(New Object() {"ceCrusSxUp", "Sinistra Superiore (ceCrusSxUp)"})
			dttCombo1.Rows.Add(New Object() {"ceCrusDxUp", "Destra Superiore (ceCrusDxUp)"})
			dttCombo1.Rows.Add(New Object() {"ceCrusSxDw", "Sinistra Inferiore (ceCrusSxDw)"})
			dttCombo1.Rows.Add(New Object() {"ceCrusDxDw", "Destra Inferiore (ceCrusDxDw)"})
			dttCombo1.AcceptChanges()

			'Layout
			dttCombo2.Columns.Add("cod", GetType(System.String))
			dttCombo2.Columns.Add("val", GetType(System.String))
			' Layout codes are strings, not numbers: the first code is a single space, and the
			' list has twelve entries with the codes as written here.
			dttCombo2.Rows.Add(New Object() {" ", "Silver Blur"})
			dttCombo2.Rows.Add(New Object() {"1", "Style1 NoName"})
			dttCombo2.Rows.Add(New Object() {"2", "Dark Night"})
			dttCombo2.Rows.Add(New Object() {"3", "Deep Fire"})
			dttCombo2.Rows.Add(New Object() {"4", "Ice-Cold Zone"})
			dttCombo2.Rows.Add(New Object() {"5", "Gothic Mat"})
			dttCombo2.Rows.Add(New Object() {"6", "Shining Dark"})
			dttCombo2.Rows.Add(New Object() {"7", "Africa Sunset"})
			dttCombo2.Rows.Add(New Object() {"8", "Mechanical"})
			dttCombo2.Rows.Add(New Object() {"10", "Pure Dark"})
			dttCombo2.Rows.Add(New Object() {"12", "Style12 NoName"})
			dttCombo2.Rows.Add(New Object() {"14", "Style14 NoName"})
			dttCombo2.AcceptChanges()

			'Inizializzo i campi degli alias
			dttDd_alias = New DataTable
			dttDd_alias.Columns.Add("cod", GetType(System.String))
			dttDd_alias.Columns.Add("val", GetType(System.String))
			' Requires InitEntity to have set oCleQvda first; otherwise the access throws, the
			' outer Catch reports it and none of the grid column settings below are applied. An
			' empty alias list leaves the combo with no choices.
			For ind As Integer = 0 To oCleQvda.listFactAlias.Count - 1
				' The alias is both stored value and displayed text, so the grid keeps the alias
				' string itself.
				dttDd_alias.Rows.Add(New Object() {NTSCStr(oCleQvda.listFactAlias(ind)), NTSCStr(oCleQvda.listFactAlias(ind))})
			Next ind
			dttDd_alias.AcceptChanges()

			'Setto le proprieta per l'utente della griglia
			grvCrus.NTSSetParam(oMenu, oApp.Tr(Me, 129229054902762036, "Impostazione cruscotti"))
			codditt.NTSSetParamSTR(oMenu, oApp.Tr(Me, 129229054902918262, "Cod. ditta"), 12, False)
			dd_coddwim.NTSSetParamNUM(oMenu, oApp.Tr(Me, 129229054903074488, "Cod statistica"), "0", 4, 0, 9999)
			dd_progr.NTSSetParamNUM(oMenu, oApp.Tr(Me, 129229054903230714, "Progressivo"), "0", 9, 0, 999999999)
			dd_alias.NTSSetParamCMB(oMenu, oApp.Tr(Me, 129229054903386940, "Alias"), dttDd_alias, "val", "cod")
			dd_minimo.NTSSetParamNUM(oMenu, oApp.Tr(Me, 129229054903543166, "Minimo"), "#,##0.00", 9)
			dd_massimo.NTSSetParamNUM(oMenu, oApp.Tr(Me, 129229054903699392, "Massimo"), "#,##0.00", 9)
			dd_descr.NTSSetParamSTR(oMenu, oApp.Tr(Me, 129229054903855618, "Descrizione"), 10, False)
			dd_descr2.NTSSetParamSTR(oMenu, oApp.Tr(Me, 129229054904011844, "Descrizione2"), 40, True)
			dd_control.NTSSetParamCMB(oMenu, oApp.Tr(Me, 129229054904168070, "Nome controllo"), dttCombo1, "val", "cod")
			dd_layout.NTSSetParamCMB(oMenu, oApp.Tr(Me, 129235108171953168, "Layout cruscotto"), dttCombo2, "val", "cod")
			dd_range1fin.NTSSetParamNUM(oMenu, oApp.Tr(Me, 129890742019418047, "Fine scaglione 1"), "#,##0.00", 9)
			dd_range2fin.NTSSetParamNUM(oMenu, oApp.Tr(Me, 129890742038706092, "Fine scaglione 2"), "#,##0.00", 9)
			dd_reverse.NTSSetParamCHK(oMenu, oApp.Tr(Me, 129890753621658527, "Inverti rosso con verde"), "S", "N")

			' Marks the alias, minimum, maximum, description, control and layout columns as
			' required for a row to be accepted.
			dd_alias.NTSSetRichiesto()
			dd_minimo.NTSSetRichiesto()
			dd_massimo.NTSSetRichiesto()
			dd_descr.NTSSetRichiesto()
			dd_control.NTSSetRichiesto()
			dd_layout.NTSSetRichiesto()

			'Funzione aggiuntiva richiamata tramite script.
			'Lasciare la gestione degli errori alla funzione NTSScriptExec
			NTSScriptExec("InitControls", Me, Nothing)
		Catch ex As Exception
			result = CLN__STD.GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
		End Try

		'Gestione della grafica della maschera
		InitControlsBeginEndInit(Me, True)
	End Sub

	''' --------------------------------------------------------------------------------
	''' <summary>
	''' Inizializzazione Entity
	''' </summary>
	''' --------------------------------------------------------------------------------
	Public Overridable Sub InitEntity(ByRef cleQvda As CLEDWQVDA)
		' Only the reference is stored, so the form and its caller work on the same entity object.
		' Load reads dsDwcrusShared from it later, so this must run before the form is shown.
		oCleQvda = cleQvda
		'Aggancio per lancio eventi della entity
		AddHandler oCleQvda.RemoteEvent, New NTSEventHandler(AddressOf GestisciEventiEntity)
	End Sub

	''' --------------------------------------------------------------------------------
	''' <summary>
	''' Inizializzazione parametri ricevuti dal menu
	''' </summary>
	''' --------------------------------------------------------------------------------
	Public Function Init(ByRef Menu As CLE__MENU, ByRef Param As CLE__CLDP, _
			Optional ByVal Ditta As String = "", Optional ByRef SharedControls As CLE__EVNT = Nothing) As Boolean

		'Gestione Parametri
		oMenu = Menu
		' oApp is used by every error handler in the form, so it must be set before anything else
		' can fail.
		oApp = oMenu.App
		oCallParams = Param
		' An empty Ditta argument falls back to the application's current company.
		If Ditta <> "" Then
			DittaCorrente = Ditta
		Else
			DittaCorrente = oApp.Ditta
		End If
		'Disabilita gestione CTL
		GctlTipoDoc = ""

		'Inizializzazione Form
		InitializeComponent()

		'Impostazione dimensione minima maschera
		Me.MinimumSize = Me.Size
		' Always returns True; an exception from InitializeComponent is not caught here and
		' reaches the caller.
		Return True
	End Function
#End Region

#Region " Overrides "
	''' --------------------------------------------------------------------------------
	''' <summary>
	''' Salvataggio record
	''' </summary>
	''' --------------------------------------------------------------------------------
	Public Overridable Function Salva() As Boolean
		Dim result As String

		Try
			'Validazione Last Control Focussed
			ValidaLastControl()

			'Salvataggio record corrente
			Dim ret As DialogResult = grvCrus.NTSSalvaRigaCorrente(dcCrus, oCleQvda.CrusRecordIsChanged, False)
			' Yes checks and saves, No reverts the row, and Cancel returns False so callers stop
			' closing or leaving the row. Abort or any other result falls through to True with
			' nothing saved.
			Select Case ret
				Case Windows.Forms.DialogResult.Yes
					' The control check runs before the entity save; if it fails, nothing is
					' written and False is returned.
					If Not GctlControllaOutNotEqual() Then Return False
					If Not oCleQvda.CrusSalva(False) Then Return False
				Case Windows.Forms.DialogResult.No
					' Position and Filter of dcCrus tell the entity which row of the filtered view
					' to restore.
					oCleQvda.CrusRipristina(dcCrus.Position, dcCrus.Filter)
				Case Windows.Forms.DialogResult.Cancel
					Return False
				Case Windows.Forms.DialogResult.Abort
				Case Else
			End Select

			Return True
		Catch ex As Exception
			' After an exception the function ends with no Return, so Visual Basic returns the
			' default False. The closing and row-update handlers then treat this as a refusal.
			result = CLN__STD.GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
		End Try
	End Function
#End Region

#Region " Gestione standard del form "
	Public Overridable Sub FRMDWCRUS_ActivatedFirst(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.ActivatedFirst
		Dim result As String

		Try
		Catch ex As Exception
			result = CLN__STD.GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
		End Try
	End Sub

	Public Overridable Sub FRMDWCRUS_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
		Dim result As String

		Try
			'Init Controls
			InitControls()

			'Assegno dsCrus
			dsCrus = oCleQvda.dsDwcrusShared
			'Init dataconnection dcCrus
			dcCrus.DataSource = dsCrus.Tables("DWCRUS")
			' Binding goes through dcCrus so that Position and Filter, used by Salva and
			' Ripristina, follow the grid's current row.
			grCrus.DataSource = dcCrus

			'....ROULES....Setta le regole di visibilità, obbligatorietà ed editabilita
			GctlSetRoules()

			Me.Cursor = Cursors.Default
		Catch ex As Exception
			' The cursor is reset on both the success and the error path.
			Me.Cursor = Cursors.Default
			result = CLN__STD.GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
		End Try
	End Sub

	''' --------------------------------------------------------------------------------
	''' <summary>
	''' Chiusura della maschera
	''' </summary>
	''' --------------------------------------------------------------------------------
	Public Overridable Sub FRMDWCRUS_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
		Try
			'Dispose datacooncetion
			dcCrus.Dispose()
			dsCrus.Dispose()
		Catch
		End Try
	End Sub

	''' --------------------------------------------------------------------------------
	''' <summary>
	''' Evento scatenato prima della chiusura
	''' </summary>
	''' --------------------------------------------------------------------------------
	Public Overridable Sub FRMDWCRUS_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
		'Verifica chiusura
		If Not Salva() Then
			' Closing is cancelled whenever Salva returns False: the user chose Cancel, a check or
			' save failed, or an exception was reported.
			e.Cancel = True
			Exit Sub
		End If
	End Sub
#End Region

#Region " Gestione standard della toolbar "
	''' --------------------------------------------------------------------------------
	''' <summary>
	''' Gestione Toolbar Standard - Nuovo
	''' </summary>
	''' --------------------------------------------------------------------------------
	Public Overridable Sub tlbNuovo_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles tlbNuovo.ItemClick
		Dim result As String

		Try
			' Only a new grid row is started here; it reaches the entity when Salva runs before
			' the row update.
			grvCrus.NTSNuovo("")
		Catch ex As Exception
			result = CLN__STD.GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
		End Try
	End Sub

	''' --------------------------------------------------------------------------------
	''' <summary>
	''' Gestione toolbar Standard - Salva
	''' </summary>
	''' --------------------------------------------------------------------------------
	Public Overridable Sub tlbSalva_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles tlbSalva.ItemClick
		Dim result As String

		Try
			' The result of Salva is not used; a refused or failed save just leaves the row as it
			' is.
			Salva()
			Exit Sub
		Catch ex As Exception
			result = CLN__STD.GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
		End Try
	End Sub

	''' --------------------------------------------------------------------------------
	''' <summary>
	''' Gestione toolbar Standard - Cancella
	''' </summary>
	''' --------------------------------------------------------------------------------
	Public Overridable Sub tlbCancella_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles tlbCancella.ItemClick
		Dim result As String

		Try
			' If the grid refuses or the user declines the delete, nothing is written. Otherwise
			' CrusSalva(True) persists the removal, and its result is not checked.
			If Not grvCrus.NTSDeleteRigaCorrente(dcCrus, True, Nothing) Then Exit Sub
			oCleQvda.CrusSalva(True)
		Catch ex As Exception
			result = CLN__STD.GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
		End Try
	End Sub

	''' --------------------------------------------------------------------------------
	''' <summary>
	''' Gestione toolbar Standard - Ripristina
	''' </summary>
	''' --------------------------------------------------------------------------------
	Public Overridable Sub tlbRipristina_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles tlbRipristina.ItemClick
		Dim result As String

		Try
			' The Before/After calls bracket the entity revert: a False from Before aborts it, and
			' After runs only when the revert has completed without an exception.
			If Not grvCrus.NTSRipristinaRigaCorrenteBefore(dcCrus, True) Then Exit Sub
			oCleQvda.CrusRipristina(dcCrus.Position, dcCrus.Filter)
			grvCrus.NTSRipristinaRigaCorrenteAfter()
		Catch ex As Exception
			result = CLN__STD.GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
		End Try
	End Sub

	''' --------------------------------------------------------------------------------
	''' <summary>
	''' Gestione Toolbar Standard - Zoom
	''' </summary>
	''' --------------------------------------------------------------------------------
	Public Overridable Sub tlbZoom_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles tlbZoom.ItemClick
		Dim result As String

		Try
			Dim ctl As Control = NTSFindControlForZoom()
			If ctl Is Nothing Then Exit Sub

			'Zoom F5
			Dim ZoomParam As New CLE__PATB
			' The type is matched by name substring, so any control whose type name contains
			' "NTSGrid" is zoomed on its current editing value. Other controls found for zoom do
			' nothing.
			If ctl.GetType.ToString.IndexOf("NTSGrid") > -1 Then
				'Zoom di una griglia
				SetFastZoom(NTSCStr(CType(CType(ctl, NTSGrid).DefaultView, NTSGridView).EditingValue), ZoomParam)
				NTSCallStandardZoom()
			End If
		Catch ex As Exception
			result = CLN__STD.GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
		End Try
	End Sub

	''' --------------------------------------------------------------------------------
	''' <summary>
	''' Gestione Toolbar Standard - Guida in linea
	''' </summary>
	''' --------------------------------------------------------------------------------
	Public Overridable Sub tlbGuida_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles tlbGuida.ItemClick
		' Sends an F1 keystroke, so help is handled by whatever responds to F1 on the focused
		' control.
		System.Windows.Forms.SendKeys.Send("{F1}")
	End Sub

	''' --------------------------------------------------------------------------------
	''' <summary>
	''' Gestione Toolbar Standard - Esci
	''' </summary>
	''' --------------------------------------------------------------------------------
	Public Overridable Sub tlbEsci_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles tlbEsci.ItemClick
		' The form closes only after a successful Salva. Close then raises FormClosing, which
		' calls Salva again.
		If Not Salva() Then Exit Sub
		Me.Close()
	End Sub
#End Region

#Region " Altri eventi "
	''' --------------------------------------------------------------------------------
	''' <summary>
	''' Evento generico della grvCrus, scatenato prima dell'aggiornamento della riga
	''' </summary>
	''' --------------------------------------------------------------------------------
	Public Overridable Sub grvCrus_NTSBeforeRowUpdate(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Base.RowAllowEventArgs) Handles grvCrus.NTSBeforeRowUpdate
		Dim result As String

		Try
			' Setting e.Allow to False keeps the grid on the current row when the save is refused
			' or fails.
			If Not Salva() Then e.Allow = False
		Catch ex As Exception
			result = CLN__STD.GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
		End Try
	End Sub

	''' --------------------------------------------------------------------------------
	''' <summary>
	''' Evento generico della grvCrus, scatenato alla cambiamento riga
	''' </summary>
	''' --------------------------------------------------------------------------------
	Public Overridable Sub grvCrus_NTSFocusedRowChanged(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Base.FocusedRowChangedEventArgs) Handles grvCrus.NTSFocusedRowChanged
		Dim result As String

		Try
			' A progressive of 0 marks a row not yet saved. For example, a row with progr 15 gets
			' control and alias locked, while a new row with progr 0 goes to the rule-based
			' branch.
			Dim rigaVuota As Boolean = (NTSCInt(grvCrus.GetFocusedRowCellValue(dd_progr).ToString.Trim) = 0)
			If Not rigaVuota Then
				dd_control.Enabled = False
				If Not (dd_alias.ColumnEdit Is Nothing) Then
					' The alias list is reattached to the combo editor before the column is
					' disabled, so the stored alias still finds its entry in the list.
					CType(dd_alias.ColumnEdit, NTSRepositoryItemComboBox).DataSource = dttDd_alias
				End If
				dd_alias.Enabled = False
			Else
				' For new rows, GctlSetVisEnab decides whether these columns can be edited,
				' instead of a fixed disable.
				GctlSetVisEnab(dd_control, False)
				GctlSetVisEnab(dd_alias, False)
			End If

		Catch ex As Exception
			result = CLN__STD.GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
		End Try
	End Sub
#End Region
End Class
