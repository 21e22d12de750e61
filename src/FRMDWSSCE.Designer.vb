Partial Public Class FRMDWSSCE
	Inherits FRM__CHIL

	Private components As System.ComponentModel.IContainer
	Public WithEvents cmdAnnulla As SytaVan.NTSButton
	Public WithEvents pnLeft As SytaVan.NTSPanel
	Public WithEvents fmScenario As SytaVan.NTSGroupBox
	Public WithEvents lbScenario As SytaVan.NTSLabel
	Public WithEvents cbScenario As SytaVan.NTSComboBox
	Public WithEvents cmdOk As SytaVan.NTSButton

	'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
	'Può essere modificata in Progettazione Windows Form.
	'Non modificarla in un modificatore del codice.
	Public Overridable Sub InitializeComponent()
		Me.cmdAnnulla = New SytaVan.NTSButton
		Me.cmdOk = New SytaVan.NTSButton
		Me.pnLeft = New SytaVan.NTSPanel
		Me.fmScenario = New SytaVan.NTSGroupBox
		Me.lbScenario = New SytaVan.NTSLabel
		Me.cbScenario = New SytaVan.NTSComboBox
		CType(Me.pnLeft, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.pnLeft.SuspendLayout()
		CType(Me.fmScenario, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.fmScenario.SuspendLayout()
		CType(Me.cbScenario.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.SuspendLayout()
		'
		'frmPopup
		'
		Me.frmPopup.Appearance.BackColor = System.Drawing.SystemColors.Info
		Me.frmPopup.Appearance.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.Vertical
		Me.frmPopup.Appearance.Options.UseBackColor = True
		Me.frmPopup.Appearance.Options.UseImage = True
		'
		'frmAuto
		'
		Me.frmAuto.Appearance.BackColor = System.Drawing.Color.Black
		Me.frmAuto.Appearance.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.Vertical
		Me.frmAuto.Appearance.Options.UseBackColor = True
		Me.frmAuto.Appearance.Options.UseImage = True
		'
		'cmdAnnulla
		'
		Me.cmdAnnulla.ImageText = ""
		Me.cmdAnnulla.Location = New System.Drawing.Point(354, 38)
		Me.cmdAnnulla.Name = "cmdAnnulla"
		Me.cmdAnnulla.Size = New System.Drawing.Size(120, 26)
		Me.cmdAnnulla.TabIndex = 16
		Me.cmdAnnulla.Text = "&Annulla"
		'
		'cmdOk
		'
		Me.cmdOk.ImageText = ""
		Me.cmdOk.Location = New System.Drawing.Point(354, 6)
		Me.cmdOk.Name = "cmdOk"
		Me.cmdOk.Size = New System.Drawing.Size(120, 26)
		Me.cmdOk.TabIndex = 15
		Me.cmdOk.Text = "&Ok"
		'
		'pnLeft
		'
		Me.pnLeft.AllowDrop = True
		Me.pnLeft.Appearance.BackColor = System.Drawing.Color.Transparent
		Me.pnLeft.Appearance.Options.UseBackColor = True
		Me.pnLeft.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
		Me.pnLeft.Controls.Add(Me.fmScenario)
		Me.pnLeft.Cursor = System.Windows.Forms.Cursors.Default
		Me.pnLeft.Dock = System.Windows.Forms.DockStyle.Left
		Me.pnLeft.Location = New System.Drawing.Point(0, 0)
		Me.pnLeft.Name = "pnLeft"
		Me.pnLeft.Size = New System.Drawing.Size(348, 75)
		Me.pnLeft.TabIndex = 18
		Me.pnLeft.Text = "NtsPanel1"
		'
		'fmScenario
		'
		Me.fmScenario.AllowDrop = True
		Me.fmScenario.Appearance.BackColor = System.Drawing.Color.Transparent
		Me.fmScenario.Appearance.Options.UseBackColor = True
		Me.fmScenario.Controls.Add(Me.lbScenario)
		Me.fmScenario.Controls.Add(Me.cbScenario)
		Me.fmScenario.Cursor = System.Windows.Forms.Cursors.Default
		Me.fmScenario.Location = New System.Drawing.Point(12, 6)
		Me.fmScenario.Name = "fmScenario"
		Me.fmScenario.Size = New System.Drawing.Size(316, 62)
		Me.fmScenario.TabIndex = 1
		Me.fmScenario.Text = "Scenario"
		'
		'lbScenario
		'
		Me.lbScenario.AutoSize = True
		Me.lbScenario.BackColor = System.Drawing.Color.Transparent
		Me.lbScenario.Location = New System.Drawing.Point(14, 32)
		Me.lbScenario.Name = "lbScenario"
		Me.lbScenario.NTSDbField = ""
		Me.lbScenario.Size = New System.Drawing.Size(48, 13)
		Me.lbScenario.TabIndex = 14
		Me.lbScenario.Text = "Scenario"
		Me.lbScenario.Tooltip = ""
		Me.lbScenario.UseMnemonic = False
		'
		'cbScenario
		'
		Me.cbScenario.Cursor = System.Windows.Forms.Cursors.Default
		Me.cbScenario.DataSource = Nothing
		Me.cbScenario.DisplayMember = ""
		Me.cbScenario.Location = New System.Drawing.Point(81, 30)
		Me.cbScenario.Name = "cbScenario"
		Me.cbScenario.NTSDbField = ""
		Me.cbScenario.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
		Me.cbScenario.Properties.DropDownRows = 30
		Me.cbScenario.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
		Me.cbScenario.SelectedValue = ""
		Me.cbScenario.Size = New System.Drawing.Size(225, 20)
		Me.cbScenario.TabIndex = 13
		Me.cbScenario.ValueMember = ""
		'
		'FRMDWSSCE
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
		Me.ClientSize = New System.Drawing.Size(486, 75)
		Me.Controls.Add(Me.pnLeft)
		Me.Controls.Add(Me.cmdOk)
		Me.Controls.Add(Me.cmdAnnulla)
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "FRMDWSSCE"
		Me.Text = "SELEZIONE SCENARIO"
		CType(Me.pnLeft, System.ComponentModel.ISupportInitialize).EndInit()
		Me.pnLeft.ResumeLayout(False)
		CType(Me.fmScenario, System.ComponentModel.ISupportInitialize).EndInit()
		Me.fmScenario.ResumeLayout(False)
		Me.fmScenario.PerformLayout()
		CType(Me.cbScenario.Properties, System.ComponentModel.ISupportInitialize).EndInit()
		Me.ResumeLayout(False)

	End Sub

	<System.Diagnostics.DebuggerNonUserCode()> _
	Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
		If disposing Then
			If Not (components Is Nothing) Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(disposing)
	End Sub

End Class
