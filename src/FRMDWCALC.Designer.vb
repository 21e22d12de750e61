Partial Public Class FRMDWCALC

    <System.Diagnostics.DebuggerNonUserCode()> Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    Public WithEvents cmdAnnulla As SytaVan.NTSButton
    Public WithEvents lbPerc As SytaVan.NTSLabel
    Public WithEvents cbAlias1 As SytaVan.NTSComboBox
    Public WithEvents lbAlias1 As SytaVan.NTSLabel
    Public WithEvents lbAlias2 As SytaVan.NTSLabel
    Public WithEvents lbTipo As SytaVan.NTSLabel
    Public WithEvents cbPerc As SytaVan.NTSComboBox
    Public WithEvents cbAlias2 As SytaVan.NTSComboBox
    Public WithEvents cbTipo As SytaVan.NTSComboBox
    Public WithEvents ckSub As SytaVan.NTSCheckBox
    Public WithEvents edAlias As SytaVan.NTSTextBoxStr
    Public WithEvents lbAlias As SytaVan.NTSLabel
    Public WithEvents edFormula As SytaVan.NTSMemoBox
    Public WithEvents lbFormula As SytaVan.NTSLabel
    Public WithEvents pnButton As SytaVan.NTSPanel
    Public WithEvents lbCc_tipo As SytaVan.NTSLabel
    Public WithEvents cbCc_tipo As SytaVan.NTSComboBox
    Public WithEvents edCc_ndec As SytaVan.NTSTextBoxNum
    Public WithEvents blCc_ndec As SytaVan.NTSLabel
    Public WithEvents cmdFormulaAdd As SytaVan.NTSButton
    Public WithEvents cbFormulaAdd As SytaVan.NTSComboBox
    Public WithEvents cmdOk As SytaVan.NTSButton

    <System.Diagnostics.DebuggerStepThrough()> Public Overridable Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FRMDWCALC))
        Me.cmdAnnulla = New SytaVan.NTSButton
        Me.cmdOk = New SytaVan.NTSButton
        Me.lbPerc = New SytaVan.NTSLabel
        Me.cbAlias1 = New SytaVan.NTSComboBox
        Me.lbAlias1 = New SytaVan.NTSLabel
        Me.lbAlias2 = New SytaVan.NTSLabel
        Me.lbTipo = New SytaVan.NTSLabel
        Me.cbPerc = New SytaVan.NTSComboBox
        Me.cbAlias2 = New SytaVan.NTSComboBox
        Me.cbTipo = New SytaVan.NTSComboBox
        Me.ckSub = New SytaVan.NTSCheckBox
        Me.edAlias = New SytaVan.NTSTextBoxStr
        Me.lbAlias = New SytaVan.NTSLabel
        Me.edFormula = New SytaVan.NTSMemoBox
        Me.lbFormula = New SytaVan.NTSLabel
        Me.pnButton = New SytaVan.NTSPanel
        Me.lbCc_tipo = New SytaVan.NTSLabel
        Me.cbCc_tipo = New SytaVan.NTSComboBox
        Me.edCc_ndec = New SytaVan.NTSTextBoxNum
        Me.blCc_ndec = New SytaVan.NTSLabel
        Me.cmdFormulaAdd = New SytaVan.NTSButton
        Me.cbFormulaAdd = New SytaVan.NTSComboBox
        CType(Me.cbAlias1.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cbPerc.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cbAlias2.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cbTipo.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ckSub.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.edAlias.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.edFormula.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pnButton, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnButton.SuspendLayout()
        CType(Me.cbCc_tipo.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.edCc_ndec.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cbFormulaAdd.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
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
        Me.cmdAnnulla.Location = New System.Drawing.Point(3, 34)
        Me.cmdAnnulla.Name = "cmdAnnulla"
        Me.cmdAnnulla.Size = New System.Drawing.Size(120, 26)
        Me.cmdAnnulla.TabIndex = 16
        Me.cmdAnnulla.Text = "&Annulla"
        '
        'cmdOk
        '
        Me.cmdOk.ImageText = ""
        Me.cmdOk.Location = New System.Drawing.Point(3, 3)
        Me.cmdOk.Name = "cmdOk"
        Me.cmdOk.Size = New System.Drawing.Size(120, 26)
        Me.cmdOk.TabIndex = 15
        Me.cmdOk.Text = "&Ok"
        '
        'lbPerc
        '
        Me.lbPerc.AutoSize = True
        Me.lbPerc.BackColor = System.Drawing.Color.Transparent
        Me.lbPerc.Location = New System.Drawing.Point(12, 15)
        Me.lbPerc.Name = "lbPerc"
        Me.lbPerc.NTSDbField = ""
        Me.lbPerc.Size = New System.Drawing.Size(64, 13)
        Me.lbPerc.TabIndex = 18
        Me.lbPerc.Text = "Tipo Calcolo"
        Me.lbPerc.Tooltip = ""
        Me.lbPerc.UseMnemonic = False
        '
        'cbAlias1
        '
        Me.cbAlias1.Cursor = System.Windows.Forms.Cursors.Default
        Me.cbAlias1.DataSource = Nothing
        Me.cbAlias1.DisplayMember = ""
        Me.cbAlias1.Location = New System.Drawing.Point(100, 38)
        Me.cbAlias1.Name = "cbAlias1"
        Me.cbAlias1.NTSDbField = ""
        Me.cbAlias1.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.cbAlias1.Properties.DropDownRows = 30
        Me.cbAlias1.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
        Me.cbAlias1.SelectedValue = ""
        Me.cbAlias1.Size = New System.Drawing.Size(458, 20)
        Me.cbAlias1.TabIndex = 19
        Me.cbAlias1.ValueMember = ""
        '
        'lbAlias1
        '
        Me.lbAlias1.AutoSize = True
        Me.lbAlias1.BackColor = System.Drawing.Color.Transparent
        Me.lbAlias1.Location = New System.Drawing.Point(12, 41)
        Me.lbAlias1.Name = "lbAlias1"
        Me.lbAlias1.NTSDbField = ""
        Me.lbAlias1.Size = New System.Drawing.Size(49, 13)
        Me.lbAlias1.TabIndex = 20
        Me.lbAlias1.Text = "Campo 1"
        Me.lbAlias1.Tooltip = ""
        Me.lbAlias1.UseMnemonic = False
        '
        'lbAlias2
        '
        Me.lbAlias2.AutoSize = True
        Me.lbAlias2.BackColor = System.Drawing.Color.Transparent
        Me.lbAlias2.Location = New System.Drawing.Point(12, 67)
        Me.lbAlias2.Name = "lbAlias2"
        Me.lbAlias2.NTSDbField = ""
        Me.lbAlias2.Size = New System.Drawing.Size(49, 13)
        Me.lbAlias2.TabIndex = 22
        Me.lbAlias2.Text = "Campo 2"
        Me.lbAlias2.Tooltip = ""
        Me.lbAlias2.UseMnemonic = False
        '
        'lbTipo
        '
        Me.lbTipo.AutoSize = True
        Me.lbTipo.BackColor = System.Drawing.Color.Transparent
        Me.lbTipo.Location = New System.Drawing.Point(12, 93)
        Me.lbTipo.Name = "lbTipo"
        Me.lbTipo.NTSDbField = ""
        Me.lbTipo.Size = New System.Drawing.Size(62, 13)
        Me.lbTipo.TabIndex = 24
        Me.lbTipo.Text = "Operazione"
        Me.lbTipo.Tooltip = ""
        Me.lbTipo.UseMnemonic = False
        '
        'cbPerc
        '
        Me.cbPerc.Cursor = System.Windows.Forms.Cursors.Default
        Me.cbPerc.DataSource = Nothing
        Me.cbPerc.DisplayMember = ""
        Me.cbPerc.Location = New System.Drawing.Point(100, 12)
        Me.cbPerc.Name = "cbPerc"
        Me.cbPerc.NTSDbField = ""
        Me.cbPerc.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.cbPerc.Properties.DropDownRows = 30
        Me.cbPerc.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
        Me.cbPerc.SelectedValue = ""
        Me.cbPerc.Size = New System.Drawing.Size(458, 20)
        Me.cbPerc.TabIndex = 27
        Me.cbPerc.ValueMember = ""
        '
        'cbAlias2
        '
        Me.cbAlias2.Cursor = System.Windows.Forms.Cursors.Default
        Me.cbAlias2.DataSource = Nothing
        Me.cbAlias2.DisplayMember = ""
        Me.cbAlias2.Location = New System.Drawing.Point(100, 64)
        Me.cbAlias2.Name = "cbAlias2"
        Me.cbAlias2.NTSDbField = ""
        Me.cbAlias2.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.cbAlias2.Properties.DropDownRows = 30
        Me.cbAlias2.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
        Me.cbAlias2.SelectedValue = ""
        Me.cbAlias2.Size = New System.Drawing.Size(458, 20)
        Me.cbAlias2.TabIndex = 28
        Me.cbAlias2.ValueMember = ""
        '
        'cbTipo
        '
        Me.cbTipo.Cursor = System.Windows.Forms.Cursors.Default
        Me.cbTipo.DataSource = Nothing
        Me.cbTipo.DisplayMember = ""
        Me.cbTipo.Location = New System.Drawing.Point(100, 90)
        Me.cbTipo.Name = "cbTipo"
        Me.cbTipo.NTSDbField = ""
        Me.cbTipo.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.cbTipo.Properties.DropDownRows = 30
        Me.cbTipo.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
        Me.cbTipo.SelectedValue = ""
        Me.cbTipo.Size = New System.Drawing.Size(458, 20)
        Me.cbTipo.TabIndex = 29
        Me.cbTipo.ValueMember = ""
        '
        'ckSub
        '
        Me.ckSub.Cursor = System.Windows.Forms.Cursors.Default
        Me.ckSub.Location = New System.Drawing.Point(564, 116)
        Me.ckSub.Name = "ckSub"
        Me.ckSub.NTSCheckValue = "S"
        Me.ckSub.NTSUnCheckValue = "N"
        Me.ckSub.Properties.Appearance.BackColor = System.Drawing.Color.Transparent
        Me.ckSub.Properties.Appearance.Options.UseBackColor = True
        Me.ckSub.Properties.Caption = "Calcolato sui subtotali"
        Me.ckSub.Size = New System.Drawing.Size(132, 19)
        Me.ckSub.TabIndex = 30
        '
        'edAlias
        '
        Me.edAlias.Cursor = System.Windows.Forms.Cursors.Default
        Me.edAlias.Location = New System.Drawing.Point(100, 116)
        Me.edAlias.Name = "edAlias"
        Me.edAlias.NTSDbField = ""
        Me.edAlias.NTSForzaVisZoom = False
        Me.edAlias.NTSOldValue = ""
        Me.edAlias.Properties.AppearanceDisabled.ForeColor = System.Drawing.Color.Black
        Me.edAlias.Properties.AppearanceDisabled.Options.UseForeColor = True
        Me.edAlias.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton})
        Me.edAlias.Properties.MaxLength = 65536
        Me.edAlias.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.edAlias.Size = New System.Drawing.Size(458, 20)
        Me.edAlias.TabIndex = 31
        '
        'lbAlias
        '
        Me.lbAlias.AutoSize = True
        Me.lbAlias.BackColor = System.Drawing.Color.Transparent
        Me.lbAlias.Location = New System.Drawing.Point(12, 119)
        Me.lbAlias.Name = "lbAlias"
        Me.lbAlias.NTSDbField = ""
        Me.lbAlias.Size = New System.Drawing.Size(74, 13)
        Me.lbAlias.TabIndex = 32
        Me.lbAlias.Text = "Nome colonna"
        Me.lbAlias.Tooltip = ""
        Me.lbAlias.UseMnemonic = False
        '
        'edFormula
        '
        Me.edFormula.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.edFormula.Cursor = System.Windows.Forms.Cursors.Default
        Me.edFormula.Location = New System.Drawing.Point(100, 168)
        Me.edFormula.Name = "edFormula"
        Me.edFormula.NTSDbField = ""
        Me.edFormula.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.edFormula.Size = New System.Drawing.Size(458, 212)
        Me.edFormula.TabIndex = 33
        '
        'lbFormula
        '
        Me.lbFormula.AutoSize = True
        Me.lbFormula.BackColor = System.Drawing.Color.Transparent
        Me.lbFormula.Location = New System.Drawing.Point(12, 170)
        Me.lbFormula.Name = "lbFormula"
        Me.lbFormula.NTSDbField = ""
        Me.lbFormula.Size = New System.Drawing.Size(45, 13)
        Me.lbFormula.TabIndex = 34
        Me.lbFormula.Text = "Formula"
        Me.lbFormula.Tooltip = ""
        Me.lbFormula.UseMnemonic = False
        '
        'pnButton
        '
        Me.pnButton.AllowDrop = True
        Me.pnButton.Appearance.BackColor = System.Drawing.Color.Transparent
        Me.pnButton.Appearance.Options.UseBackColor = True
        Me.pnButton.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.pnButton.Controls.Add(Me.cmdOk)
        Me.pnButton.Controls.Add(Me.cmdAnnulla)
        Me.pnButton.Cursor = System.Windows.Forms.Cursors.Default
        Me.pnButton.Location = New System.Drawing.Point(568, 12)
        Me.pnButton.Name = "pnButton"
        Me.pnButton.NTSActiveTrasparency = True
        Me.pnButton.Size = New System.Drawing.Size(128, 68)
        Me.pnButton.TabIndex = 35
        Me.pnButton.Text = "NtsPanel1"
        '
        'lbCc_tipo
        '
        Me.lbCc_tipo.AutoSize = True
        Me.lbCc_tipo.BackColor = System.Drawing.Color.Transparent
        Me.lbCc_tipo.Location = New System.Drawing.Point(12, 145)
        Me.lbCc_tipo.Name = "lbCc_tipo"
        Me.lbCc_tipo.NTSDbField = ""
        Me.lbCc_tipo.Size = New System.Drawing.Size(61, 13)
        Me.lbCc_tipo.TabIndex = 24
        Me.lbCc_tipo.Text = "Tipo campo"
        Me.lbCc_tipo.Tooltip = ""
        Me.lbCc_tipo.UseMnemonic = False
        '
        'cbCc_tipo
        '
        Me.cbCc_tipo.Cursor = System.Windows.Forms.Cursors.Default
        Me.cbCc_tipo.DataSource = Nothing
        Me.cbCc_tipo.DisplayMember = "Numero"
        Me.cbCc_tipo.Location = New System.Drawing.Point(100, 142)
        Me.cbCc_tipo.Name = "cbCc_tipo"
        Me.cbCc_tipo.NTSDbField = ""
        Me.cbCc_tipo.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.cbCc_tipo.Properties.DropDownRows = 30
        Me.cbCc_tipo.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
        Me.cbCc_tipo.SelectedValue = ""
        Me.cbCc_tipo.Size = New System.Drawing.Size(177, 20)
        Me.cbCc_tipo.TabIndex = 29
        Me.cbCc_tipo.ValueMember = "N"
        '
        'edCc_ndec
        '
        Me.edCc_ndec.Cursor = System.Windows.Forms.Cursors.Default
        Me.edCc_ndec.EditValue = "0"
        Me.edCc_ndec.Location = New System.Drawing.Point(283, 142)
        Me.edCc_ndec.Name = "edCc_ndec"
        Me.edCc_ndec.NTSDbField = ""
        Me.edCc_ndec.NTSFormat = "0"
        Me.edCc_ndec.NTSForzaVisZoom = False
        Me.edCc_ndec.NTSOldValue = ""
        Me.edCc_ndec.Properties.Appearance.Options.UseTextOptions = True
        Me.edCc_ndec.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.edCc_ndec.Properties.AppearanceDisabled.ForeColor = System.Drawing.Color.Black
        Me.edCc_ndec.Properties.AppearanceDisabled.Options.UseForeColor = True
        Me.edCc_ndec.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton})
        Me.edCc_ndec.Properties.MaxLength = 65536
        Me.edCc_ndec.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.edCc_ndec.Size = New System.Drawing.Size(100, 20)
        Me.edCc_ndec.TabIndex = 36
        '
        'blCc_ndec
        '
        Me.blCc_ndec.AutoSize = True
        Me.blCc_ndec.BackColor = System.Drawing.Color.Transparent
        Me.blCc_ndec.Location = New System.Drawing.Point(389, 145)
        Me.blCc_ndec.Name = "blCc_ndec"
        Me.blCc_ndec.NTSDbField = ""
        Me.blCc_ndec.Size = New System.Drawing.Size(154, 13)
        Me.blCc_ndec.TabIndex = 24
        Me.blCc_ndec.Text = "decimali (Tipo campo=Numero)"
        Me.blCc_ndec.Tooltip = ""
        Me.blCc_ndec.UseMnemonic = False
        '
        'cmdFormulaAdd
        '
        Me.cmdFormulaAdd.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdFormulaAdd.Image = CType(resources.GetObject("cmdFormulaAdd.Image"), System.Drawing.Image)
        Me.cmdFormulaAdd.ImageText = ""
        Me.cmdFormulaAdd.Location = New System.Drawing.Point(571, 300)
        Me.cmdFormulaAdd.Name = "cmdFormulaAdd"
        Me.cmdFormulaAdd.Size = New System.Drawing.Size(120, 80)
        Me.cmdFormulaAdd.TabIndex = 37
        Me.cmdFormulaAdd.Text = "Inserisci" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "il dato" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "in coda" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "alla formula"
        '
        'cbFormulaAdd
        '
        Me.cbFormulaAdd.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cbFormulaAdd.Cursor = System.Windows.Forms.Cursors.Default
        Me.cbFormulaAdd.DataSource = Nothing
        Me.cbFormulaAdd.DisplayMember = ""
        Me.cbFormulaAdd.Location = New System.Drawing.Point(571, 274)
        Me.cbFormulaAdd.Name = "cbFormulaAdd"
        Me.cbFormulaAdd.NTSDbField = ""
        Me.cbFormulaAdd.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.cbFormulaAdd.Properties.DropDownRows = 30
        Me.cbFormulaAdd.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
        Me.cbFormulaAdd.SelectedValue = ""
        Me.cbFormulaAdd.Size = New System.Drawing.Size(120, 20)
        Me.cbFormulaAdd.TabIndex = 29
        Me.cbFormulaAdd.ValueMember = ""
        '
        'FRMDWCALC
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.ClientSize = New System.Drawing.Size(708, 392)
        Me.Controls.Add(Me.cmdFormulaAdd)
        Me.Controls.Add(Me.edCc_ndec)
        Me.Controls.Add(Me.pnButton)
        Me.Controls.Add(Me.lbFormula)
        Me.Controls.Add(Me.edFormula)
        Me.Controls.Add(Me.lbAlias)
        Me.Controls.Add(Me.edAlias)
        Me.Controls.Add(Me.ckSub)
        Me.Controls.Add(Me.cbCc_tipo)
        Me.Controls.Add(Me.cbFormulaAdd)
        Me.Controls.Add(Me.cbTipo)
        Me.Controls.Add(Me.cbAlias2)
        Me.Controls.Add(Me.blCc_ndec)
        Me.Controls.Add(Me.lbCc_tipo)
        Me.Controls.Add(Me.cbPerc)
        Me.Controls.Add(Me.lbTipo)
        Me.Controls.Add(Me.lbAlias2)
        Me.Controls.Add(Me.lbAlias1)
        Me.Controls.Add(Me.cbAlias1)
        Me.Controls.Add(Me.lbPerc)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FRMDWCALC"
        Me.Text = "NUOVA COLONNA"
        CType(Me.cbAlias1.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cbPerc.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cbAlias2.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cbTipo.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ckSub.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.edAlias.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.edFormula.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pnButton, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnButton.ResumeLayout(False)
        CType(Me.cbCc_tipo.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.edCc_ndec.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cbFormulaAdd.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
