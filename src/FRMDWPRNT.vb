' Dialog that collects print options (chart, pivot, page-fit mode and a scale percentage), then
' restores and stores them as user settings under the "BSDWQVDA"/"RECENT" section. Init must run
' first because it supplies oMenu and oApp, which every later handler uses. On Load the controls
' are configured and filled from saved settings, and cmdOk writes them back before closing with
' OK. Every setting key ends with lStatistica, so each value of that field keeps its own set of
' choices.
Partial Public Class FRMDWPRNT
	Inherits FRM__CHIL

	Public oCallParams As CLE__CLDP
	''' <summary>
	''' Suffix added to every setting key; it must be assigned before Load so that the right saved
	''' choices are read.
	''' </summary>
	Public lStatistica As Int32

    Public Overridable Sub InitControls()

		' Control setup is wrapped in a begin/end init pair; the closing call sits after the Try
		' so it runs even when setup fails.
		InitControlsBeginEndInit(Me, False)
		Try

			With ckGrafico
				.NTSSetParam(oMenu, oApp.Tr(Me, 130669303453711312, "Grafico"), "S", "N")
			End With

			With ckPivot
				.NTSSetParam(oMenu, oApp.Tr(Me, 130669303435578185, "Pivot"), "S", "N")
			End With

			With opAdatta
				.NTSSetParam(oMenu, oApp.Tr(Me, 130669303418923183, "Adatta alla pagina"), "A")
			End With

			With opNoModifica
				.NTSSetParam(oMenu, oApp.Tr(Me, 130669303496697663, "Lascia inalterato"), "I")
			End With

			With opRidimensiona
				.NTSSetParam(oMenu, oApp.Tr(Me, 130669335279335186, "Ridimensiona"), "R")
			End With

			With edPerc
				.NTSSetParam(oMenu, oApp.Tr(Me, 130669340194122821, "Percentuale"), "0", 3, 25, 300)
			End With

			' Runs any script hooked to InitControls, after the built-in parameters so the script
			' can override them.
			NTSScriptExec("InitControls", Me, Nothing)
		Catch ex As Exception
			Dim strErr As String = CLN__STD.GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
		End Try
		InitControlsBeginEndInit(Me, True)

    End Sub

    Public Function Init( _
        ByRef Menu As CLE__MENU, _
        ByRef Param As CLE__CLDP, _
        Optional ByVal Ditta As String = "", _
        Optional ByRef SharedControls As CLE__EVNT = Nothing _
    ) As Boolean

        oMenu = Menu
        oApp = oMenu.App
        oCallParams = Param
        ' An empty Ditta means the application's current company is used.
        If Ditta <> "" Then DittaCorrente = Ditta Else DittaCorrente = oApp.Ditta

        GctlTipoDoc = ""

        Me.InitializeComponent()
        'NB Personalizzo la MinimumSize dopo aver inizializzato il form
        Me.MinimumSize = Me.Size

        Return True

    End Function

    Public Overridable Sub FRMDWPRNT_Load( _
        ByVal sender As Object, _
        ByVal e As System.EventArgs _
    ) Handles MyBase.Load

		Try
			Me.InitControls()
			' Pivot defaults to checked ("-1") when nothing is saved, while Grafico below defaults
			' to unchecked ("0").
			ckPivot.Checked = oMenu.GetSettingBus("BSDWQVDA", _
										"RECENT", _
										".", _
										"ckPivotChecked" & lStatistica, _
										"-1", ".", _
										"-1") = "-1"
			ckGrafico.Checked = oMenu.GetSettingBus("BSDWQVDA", _
										"RECENT", _
										".", _
										"ckGraficoChecked" & lStatistica, _
										"0", ".", _
										"0") = "-1"
			Dim sScelta As String = oMenu.GetSettingBus("BSDWQVDA", _
										"RECENT", _
										".", _
										"Adatta" & lStatistica, _
										"I", ".", _
										"I")
			' The saved mode defaults to "I" (leave unchanged); any other unknown value leaves all
			' three options as the designer set them.
			If sScelta = "A" Then
				opAdatta.Checked = True
			ElseIf sScelta = "I" Then
				opNoModifica.Checked = True
			ElseIf sScelta = "R" Then
				opRidimensiona.Checked = True
			End If

			edPerc.Text = oMenu.GetSettingBus("BSDWQVDA", _
									"RECENT", _
									".", _
									"edPerc" & lStatistica, _
									"100", ".", _
									"100")

			Me.GctlSetRoules()

		Catch ex As Exception
			Dim strErr As String = CLN__STD.GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
		End Try
	End Sub

    Public Overridable Sub cmdOk_Click( _
        ByVal sender As System.Object, _
        ByVal e As System.EventArgs _
    ) Handles cmdOk.Click

        Dim bObject As Boolean


        Try


			oMenu.SaveSettingBus("BSDWQVDA", _
								 "RECENT", _
								 ".", _
								 "ckGraficoChecked" & lStatistica, _
								 CLN__STD.NTSCStr(IIf(ckGrafico.Checked, "-1", "0")), ".", _
								 "NS.", "...", "...")
			oMenu.SaveSettingBus("BSDWQVDA", _
								 "RECENT", _
								 ".", _
								 "ckPivotChecked" & lStatistica, _
								 CLN__STD.NTSCStr(IIf(ckPivot.Checked, "-1", "0")), ".", _
								 "NS.", "...", "...")
			bObject = True

			' Select Case True picks the first option whose Checked is True; if none is checked,
			' no mode is saved and the previous one stays.
			Select Case bObject
				Case opAdatta.Checked
					oMenu.SaveSettingBus("BSDWQVDA", _
										 "RECENT", _
										 ".", _
										 "Adatta" & lStatistica, _
										 "A", _
										 ".", "NS.", "...", "...")
				Case opNoModifica.Checked
					oMenu.SaveSettingBus("BSDWQVDA", _
										 "RECENT", _
										 ".", _
										 "Adatta" & lStatistica, _
										 "I", _
										 ".", "NS.", "...", "...")
				Case opRidimensiona.Checked
					oMenu.SaveSettingBus("BSDWQVDA", _
										 "RECENT", _
										 ".", _
										 "Adatta" & lStatistica, _
										 "R", _
										 ".", "NS.", "...", "...")
			End Select


			oMenu.SaveSettingBus("BSDWQVDA", _
								 "RECENT", _
								 ".", _
								 "edPerc" & lStatistica, _
								 edPerc.Text, _
								 ".", "NS.", "...", "...")

			' Setting DialogResult closes the modal dialog; on an exception it is not set, so the
			' form stays open.
			Me.DialogResult = System.Windows.Forms.DialogResult.OK

		Catch ex As Exception
			Me.Cursor = System.Windows.Forms.Cursors.Default
			Dim strErr As String = CLN__STD.GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
		End Try
    End Sub

    Public Overridable Sub cmdAnnulla_Click( _
        ByVal sender As System.Object, _
        ByVal e As System.EventArgs _
    ) Handles cmdAnnulla.Click

        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel

    End Sub

    Public Overridable Sub opRidimensiona_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles opRidimensiona.CheckedChanged

		Try
			' Only the resize mode uses the percentage; other modes reset it to 100 and lock it,
			' so a stale scale is never saved with them.
			If opRidimensiona.Checked Then
				edPerc.Enabled = True
			Else
				edPerc.TextInt = 100
				edPerc.Enabled = False
			End If


		Catch ex As Exception
			Dim strErr As String = CLN__STD.GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
		End Try
	End Sub

End Class
