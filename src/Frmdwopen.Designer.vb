Partial Public Class FRMDWOPEN

    Public WithEvents cmdAnnulla As SytaVan.NTSButton
    Public WithEvents lbScenario As SytaVan.NTSLabel
    Public WithEvents cbScenario As SytaVan.NTSComboBox
    Public WithEvents lbStatistica As SytaVan.NTSLabel
    Public WithEvents cbStatistica As SytaVan.NTSComboBox
    Public WithEvents ckStorico As SytaVan.NTSCheckBox
    Public WithEvents pnLeft As SytaVan.NTSPanel
    Public WithEvents ckOrdinamento As SytaVan.NTSCheckBox
    Public WithEvents cmdOk As SytaVan.NTSButton

#Region " Component Designer generated code "

    'Metodo generato da Windows Form Designer.

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Public Overridable Sub InitializeComponent()
        Me.cmdAnnulla = New SytaVan.NTSButton()
        Me.cmdOk = New SytaVan.NTSButton()
        Me.lbScenario = New SytaVan.NTSLabel()
        Me.cbScenario = New SytaVan.NTSComboBox()
        Me.lbStatistica = New SytaVan.NTSLabel()
        Me.cbStatistica = New SytaVan.NTSComboBox()
        Me.ckStorico = New SytaVan.NTSCheckBox()
        Me.pnLeft = New SytaVan.NTSPanel()
        Me.ckOrdinamento = New SytaVan.NTSCheckBox()
        CType(Me.dttSmartArt, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cbScenario.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cbStatistica.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ckStorico.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pnLeft, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnLeft.SuspendLayout()
        CType(Me.ckOrdinamento.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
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
        Me.cmdAnnulla.ImagePath = ""
        Me.cmdAnnulla.ImageText = ""
        Me.cmdAnnulla.Location = New System.Drawing.Point(350, 39)
        Me.cmdAnnulla.Name = "cmdAnnulla"
        Me.cmdAnnulla.NTSContextMenu = Nothing
        Me.cmdAnnulla.Size = New System.Drawing.Size(120, 26)
        Me.cmdAnnulla.TabIndex = 16
        Me.cmdAnnulla.Text = "&Annulla"
        '
        'cmdOk
        '
        Me.cmdOk.ImagePath = ""
        Me.cmdOk.ImageText = ""
        Me.cmdOk.Location = New System.Drawing.Point(350, 7)
        Me.cmdOk.Name = "cmdOk"
        Me.cmdOk.NTSContextMenu = Nothing
        Me.cmdOk.Size = New System.Drawing.Size(120, 26)
        Me.cmdOk.TabIndex = 15
        Me.cmdOk.Text = "&Ok"
        '
        'lbScenario
        '
        Me.lbScenario.AutoSize = True
        Me.lbScenario.BackColor = System.Drawing.Color.Transparent
        Me.lbScenario.Location = New System.Drawing.Point(8, 14)
        Me.lbScenario.Name = "lbScenario"
        Me.lbScenario.NTSDbField = ""
        Me.lbScenario.Size = New System.Drawing.Size(48, 13)
        Me.lbScenario.TabIndex = 18
        Me.lbScenario.Text = "Scenario"
        Me.lbScenario.Tooltip = ""
        Me.lbScenario.UseMnemonic = False
        '
        'cbScenario
        '
        Me.cbScenario.Cursor = System.Windows.Forms.Cursors.Default
        Me.cbScenario.DataSource = Nothing
        Me.cbScenario.DisplayMember = ""
        Me.cbScenario.Location = New System.Drawing.Point(75, 12)
        Me.cbScenario.Name = "cbScenario"
        Me.cbScenario.NTSDbField = ""
        Me.cbScenario.Properties.AutoHeight = False
        Me.cbScenario.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.cbScenario.Properties.DropDownRows = 30
        Me.cbScenario.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
        Me.cbScenario.SelectedValue = ""
        Me.cbScenario.Size = New System.Drawing.Size(225, 20)
        Me.cbScenario.TabIndex = 17
        Me.cbScenario.ValueMember = ""
        '
        'lbStatistica
        '
        Me.lbStatistica.AutoSize = True
        Me.lbStatistica.BackColor = System.Drawing.Color.Transparent
        Me.lbStatistica.Location = New System.Drawing.Point(8, 47)
        Me.lbStatistica.Name = "lbStatistica"
        Me.lbStatistica.NTSDbField = ""
        Me.lbStatistica.Size = New System.Drawing.Size(51, 13)
        Me.lbStatistica.TabIndex = 19
        Me.lbStatistica.Text = "Statistica"
        Me.lbStatistica.Tooltip = ""
        Me.lbStatistica.UseMnemonic = False
        '
        'cbStatistica
        '
        Me.cbStatistica.Cursor = System.Windows.Forms.Cursors.Default
        Me.cbStatistica.DataSource = Nothing
        Me.cbStatistica.DisplayMember = ""
        Me.cbStatistica.Location = New System.Drawing.Point(75, 44)
        Me.cbStatistica.Name = "cbStatistica"
        Me.cbStatistica.NTSDbField = ""
        Me.cbStatistica.Properties.AutoHeight = False
        Me.cbStatistica.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.cbStatistica.Properties.DropDownRows = 30
        Me.cbStatistica.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
        Me.cbStatistica.SelectedValue = ""
        Me.cbStatistica.Size = New System.Drawing.Size(225, 20)
        Me.cbStatistica.TabIndex = 20
        Me.cbStatistica.ValueMember = ""
        '
        'ckStorico
        '
        Me.ckStorico.Cursor = System.Windows.Forms.Cursors.Default
        Me.ckStorico.Location = New System.Drawing.Point(75, 71)
        Me.ckStorico.Name = "ckStorico"
        Me.ckStorico.NTSCheckValue = "S"
        Me.ckStorico.NTSUnCheckValue = "N"
        Me.ckStorico.Properties.Appearance.BackColor = System.Drawing.Color.Transparent
        Me.ckStorico.Properties.Appearance.Options.UseBackColor = True
        Me.ckStorico.Properties.AutoHeight = False
        Me.ckStorico.Properties.Caption = "Carica dati storicizzati"
        Me.ckStorico.Size = New System.Drawing.Size(156, 19)
        Me.ckStorico.TabIndex = 27
        '
        'pnLeft
        '
        Me.pnLeft.AllowDrop = True
        Me.pnLeft.Appearance.BackColor = System.Drawing.Color.Transparent
        Me.pnLeft.Appearance.Options.UseBackColor = True
        Me.pnLeft.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.pnLeft.Controls.Add(Me.cbScenario)
        Me.pnLeft.Controls.Add(Me.ckStorico)
        Me.pnLeft.Controls.Add(Me.lbScenario)
        Me.pnLeft.Controls.Add(Me.cbStatistica)
        Me.pnLeft.Controls.Add(Me.lbStatistica)
        Me.pnLeft.Dock = System.Windows.Forms.DockStyle.Left
        Me.pnLeft.Location = New System.Drawing.Point(0, 0)
        Me.pnLeft.Name = "pnLeft"
        Me.pnLeft.NTSActiveTrasparency = True
        Me.pnLeft.Size = New System.Drawing.Size(329, 104)
        Me.pnLeft.TabIndex = 28
        Me.pnLeft.Text = "NtsPanel1"
        '
        'ckOrdinamento
        '
        Me.ckOrdinamento.Cursor = System.Windows.Forms.Cursors.Default
        Me.ckOrdinamento.Location = New System.Drawing.Point(351, 69)
        Me.ckOrdinamento.Name = "ckOrdinamento"
        Me.ckOrdinamento.NTSCheckValue = "S"
        Me.ckOrdinamento.NTSUnCheckValue = "N"
        Me.ckOrdinamento.Properties.Appearance.BackColor = System.Drawing.Color.Transparent
        Me.ckOrdinamento.Properties.Appearance.Options.UseBackColor = True
        Me.ckOrdinamento.Properties.Appearance.Options.UseTextOptions = True
        Me.ckOrdinamento.Properties.Appearance.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.ckOrdinamento.Properties.AutoHeight = False
        Me.ckOrdinamento.Properties.Caption = "Ordina statistiche per descrizione"
        Me.ckOrdinamento.Size = New System.Drawing.Size(119, 31)
        Me.ckOrdinamento.TabIndex = 28
        '
        'FRMDWOPEN
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.ClientSize = New System.Drawing.Size(491, 104)
        Me.Controls.Add(Me.ckOrdinamento)
        Me.Controls.Add(Me.pnLeft)
        Me.Controls.Add(Me.cmdAnnulla)
        Me.Controls.Add(Me.cmdOk)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FRMDWOPEN"
        Me.Text = "APRI STATISTICA"
        CType(Me.dttSmartArt, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cbScenario.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cbStatistica.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ckStorico.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pnLeft, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnLeft.ResumeLayout(False)
        Me.pnLeft.PerformLayout()
        CType(Me.ckOrdinamento.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

#End Region

End Class
