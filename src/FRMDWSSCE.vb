' Implements a dialog for choosing a scenario: the combo is filled from the TABSCEN table that the
' CLEDWQVDA entity holds, and the last confirmed choice is restored and saved through the menu's
' setting store under "BSDWSSCE"/"RECENT". Callers run Init, then InitEntity, before the form
' loads, because the Load and Activated handlers read oApp, oMenu and oCleQvda. The combo
' selection, the bOnLoading guard and CheckScenarioAttivo keep inactive scenarios from staying
' selected. After closing, the caller reads bSsceAnnullato and oCleQvda.nTipoScenario to learn the
' outcome.
#Region "Imports"
Imports System
Imports System.Data
Imports System.Collections.ArrayList
Imports System.Windows.Forms

Imports SytaVan.CLN__STD
Imports SytaVan.CLE__CLDP
Imports SytaVan.General
Imports SytaVan.CLU__MENU
Imports SytaVan.CLN__CPL
Imports SytaVan.CLE__TOOLB
Imports SytaVan.CLE__CLDB
Imports SytaVan.CLE__APP
#End Region

Partial Public Class FRMDWSSCE

#Region "Variabili Classe"
    Public oCleQvda As CLEDWQVDA
    Public oCallParams As CLE__CLDP

	''' <summary>
	''' False only after OK succeeds. Load sets it to True, so closing the form any other way counts
	''' as a cancel.
	''' </summary>
	Public bSsceAnnullato As Boolean
    ''' <summary>
    ''' True while ActivatedFirst restores the saved scenario, so cbScenario_SelectedIndexChanged
    ''' skips its check during that assignment.
    ''' </summary>
    Public bOnLoading As Boolean = False

#End Region

#Region " Event Procedures "
	Public Overridable Sub InitControls()
		InitControlsBeginEndInit(Me, False)
		Try
			cbScenario.NTSSetParam(oApp.Tr(Me, 129150139540809732, "Scenario"))

			NTSScriptExec("InitControls", Me, Nothing)

		Catch ex As Exception
			Dim sMsgErr As String
			sMsgErr = SytaVan.CLN__STD.GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
		End Try
		InitControlsBeginEndInit(Me, True)
	End Sub

	Public Overridable Sub InitEntity(ByRef cleQvda As CLEDWQVDA)

		oCleQvda = cleQvda
		' The handler is added each time this is called, so calling it twice on the same entity
		' would subscribe twice.
		AddHandler oCleQvda.RemoteEvent, New NTSEventHandler(AddressOf GestisciEventiEntity)

	End Sub

	' Tutte le Form che gestiscono una tabella implementano Init
	' per poter settare le property oApp e oMenu  ----  MODIFICARE ANCHE IL NOME DELLA FORM !!!
	Public Function Init(ByRef Menu As CLE__MENU, ByRef Param As CLE__CLDP, Optional ByVal Ditta As String = "", Optional ByRef SharedControls As CLE__EVNT = Nothing) As Boolean
		oMenu = Menu
		oApp = oMenu.App
        '
        oCallParams = Param
        If Ditta <> "" Then
            DittaCorrente = Ditta
        Else
            DittaCorrente = oApp.Ditta
        End If
        GctlTipoDoc = ""
        InitializeComponent()
        ' Set after InitializeComponent, so the designed size becomes the smallest size the user
        ' can resize to.
        Me.MinimumSize = Me.Size

        Init = True

    End Function


	Public Overridable Sub CaricaCombo()

        Dim dtTemp As New DataTable
        Dim sDesVoce As String = ""
        Dim row As DataRow
        Try

            ' Runs on the entity before dsTabScen is read, so the loop below reads the table as
            ' this call leaves it.
            oCleQvda.CheckTabscen()

            dtTemp.Columns.Add("cod", GetType(System.String))
            dtTemp.Columns.Add("val", GetType(System.String))
            For i As Integer = 0 To oCleQvda.dsTabScen.Tables("TABSCEN").Rows.Count - 1
                row = oCleQvda.dsTabScen.Tables("TABSCEN").Rows(i)
                ' Code "3" with description "Budget" shows as "3 - Budget". With an empty
                ' description it shows just "3". The value column keeps the bare code either way.
                If NTSCStr(row("tb_desscen")) <> "" Then
                    sDesVoce = NTSCStr(row("tb_codscen")) & " - " & NTSCStr(row("tb_desscen"))
                Else
                    sDesVoce = NTSCStr(row("tb_codscen"))
                End If
                dtTemp.Rows.Add(New Object() {NTSCStr(row("tb_codscen")), sDesVoce})
                row = Nothing
            Next

            dtTemp.AcceptChanges()

            Me.cbScenario.DataSource = dtTemp
            Me.cbScenario.ValueMember = "cod"
            Me.cbScenario.DisplayMember = "val"

        Catch ex As Exception
            Dim sMsgErr As String
            sMsgErr = SytaVan.CLN__STD.GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try

	End Sub


    Public Overridable Sub cmdOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOk.Click
        Try

            ' Rejects an inactive scenario by moving back to the first entry and leaving the
            ' dialog open.
            If oCleQvda.CheckScenarioAttivo(Me.cbScenario.SelectedValue) = False Then
                Me.cbScenario.SelectedIndex = 0
                Exit Sub
            End If

            oCleQvda.nTipoScenario = CLEDWQVDA.TIPO_SCENARIO.DWI
            ' SelectedValue is the bare code, so "3" splits to "3" and becomes 3.
            oCleQvda.nTipoScenario = NTSCInt(Me.cbScenario.SelectedValue.Split(" "c)(0))

            ' Stores the chosen number so that ActivatedFirst can preselect it the next time the
            ' dialog opens.
            oMenu.SaveSettingBus("BSDWSSCE", "RECENT", ".", "Scenario", NTSCStr(oCleQvda.nTipoScenario), " ", "NS.", "...", "...")

			bSsceAnnullato = False
            Me.Close()

        Catch ex As Exception
            Me.Cursor = Cursors.Default
            Dim sMsgErr As String
            sMsgErr = SytaVan.CLN__STD.GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Sub

    Public Overridable Sub cmdAnnulla_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAnnulla.Click
		bSsceAnnullato = True
		Me.Close()
	End Sub
#End Region

#Region " Gestione INIT aggiunte al normale caricamento "
	Public Overridable Sub FRMDWSSCE_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
		Try
			' Only a bare F5, with no Ctrl, Alt or Shift held, opens the zoom.
			If e.KeyCode = Keys.F5 And Not e.Control And Not e.Alt And Not e.Shift Then Zoom() : e.Handled = True
			' Enter in the combo acts like the OK button, including its validation.
			If cbScenario.Focused And e.KeyCode = Keys.Enter Then cmdOk.Focus() : cmdOk_Click(sender, e)
		Catch ex As Exception
			Dim sMsgErr As String
			sMsgErr = SytaVan.CLN__STD.GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
		End Try
	End Sub

	Public Overridable Sub FRMDWSSCE_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
		Try
			InitControls()
			' Set before the combo is filled so the dialog counts as cancelled until OK clears the
			' flag.
			bSsceAnnullato = True
			CaricaCombo()
			GctlSetRoules()
			Me.Cursor = Cursors.Default
		Catch ex As Exception
			Me.Cursor = Cursors.Default
			Dim sMsgErr As String
			sMsgErr = SytaVan.CLN__STD.GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
		End Try
	End Sub

#End Region

#Region "Rilettura dei valori precedentemente salvati"

	Public Overridable Sub FRMDWSSCE_ActivatedFirst(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.ActivatedFirst

		Try
            bOnLoading = True
            ' Falls back to "1" when no choice was saved. If that code is not in the list, the
            ' selection is not updated.
            Me.cbScenario.SelectedValue = NTSCStr(oMenu.GetSettingBus("BSDWSSCE", "RECENT", ".", "Scenario", "1", " ", "1"))

		Catch ex As Exception
			Me.Cursor = Cursors.Default
            Dim sMsgErr As String
			sMsgErr = SytaVan.CLN__STD.GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
		Finally
            ' Reset in Finally so a failed restore does not leave the selection check switched
            ' off.
            bOnLoading = False
		End Try

	End Sub

#End Region

#Region "Zoom"
	Public Overridable Sub Zoom()
		Try
			' Gestione zoom standard
			Dim ctlControl As Control = NTSFindControlForZoom()
			' Does nothing when no focused control supports zoom.
			If ctlControl Is Nothing Then Exit Sub
			Dim oParam As New CLE__PATB
			NTSCallStandardZoom()
		Catch ex As Exception
			Dim sMsgErr As String
			sMsgErr = SytaVan.CLN__STD.GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
		End Try

	End Sub
#End Region

    Public Overridable Sub cbScenario_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbScenario.SelectedIndexChanged
        Try
            ' Skips validation while the saved value is being restored.
            If bOnLoading = True Then Exit Sub

            If oCleQvda.CheckScenarioAttivo(Me.cbScenario.SelectedValue) = False Then
                ' Setting the index raises this event again, so the first entry is checked in
                ' turn.
                Me.cbScenario.SelectedIndex = 0
            End If
        Catch ex As Exception
            Dim sMsgErr As String
            sMsgErr = SytaVan.CLN__STD.GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Sub

End Class
