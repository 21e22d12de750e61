Partial Class FRMDWINFI
    Inherits FRM__CHIL

    Private components As System.ComponentModel.IContainer

    Public WithEvents cmdAnnulla As NTSButton
    Public WithEvents edCampo As NTSTextBoxStr
    Public WithEvents lbCampo As NTSLabel
    Public WithEvents cbTipo As NTSComboBox
    Public WithEvents lbTipo As NTSLabel
    Public WithEvents lbValore1 As NTSLabel
    Public WithEvents edValore1 As NTSTextBoxStr
    Public WithEvents lbValore2 As NTSLabel
    Public WithEvents edValore2 As NTSTextBoxStr
    Public WithEvents ckNot As NTSCheckBox
    Public WithEvents ckNull As NTSCheckBox
    Public WithEvents pnButton As NTSPanel
    Public WithEvents cbData1 As NTSComboBox
    Public WithEvents cbData2 As NTSComboBox
    Public WithEvents ckData1 As NTSCheckBox
    Public WithEvents ckData2 As NTSCheckBox
    Public WithEvents ckFi_readonly As NTSCheckBox
    Public WithEvents cmdOk As NTSButton

    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Public Overridable Sub InitializeComponent()
        Me.cmdAnnulla = New NTSButton()
        Me.cmdOk = New NTSButton()
        Me.edCampo = New NTSTextBoxStr()
        Me.lbCampo = New NTSLabel()
        Me.cbTipo = New NTSComboBox()
        Me.lbTipo = New NTSLabel()
        Me.lbValore1 = New NTSLabel()
        Me.edValore1 = New NTSTextBoxStr()
        Me.lbValore2 = New NTSLabel()
        Me.edValore2 = New NTSTextBoxStr()
        Me.ckNot = New NTSCheckBox()
        Me.ckNull = New NTSCheckBox()
        Me.pnButton = New NTSPanel()
        Me.cbData1 = New NTSComboBox()
        Me.cbData2 = New NTSComboBox()
        Me.ckData1 = New NTSCheckBox()
        Me.ckData2 = New NTSCheckBox()
        Me.ckFi_readonly = New NTSCheckBox()
        CType(Me.edCampo.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cbTipo.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.edValore1.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.edValore2.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ckNot.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ckNull.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pnButton, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnButton.SuspendLayout()
        CType(Me.cbData1.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cbData2.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ckData1.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ckData2.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ckFi_readonly.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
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
        Me.cmdAnnulla.Location = New System.Drawing.Point(3, 35)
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
        'edCampo
        '
        Me.edCampo.Cursor = System.Windows.Forms.Cursors.Default
        Me.edCampo.Location = New System.Drawing.Point(99, 12)
        Me.edCampo.Name = "edCampo"
        Me.edCampo.NTSDbField = ""
        Me.edCampo.NTSForzaVisZoom = False
        Me.edCampo.NTSOldValue = ""
        Me.edCampo.Properties.AppearanceDisabled.ForeColor = System.Drawing.Color.Black
        Me.edCampo.Properties.AppearanceDisabled.Options.UseForeColor = True
        Me.edCampo.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.edCampo.Properties.MaxLength = 65536
        Me.edCampo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.edCampo.Size = New System.Drawing.Size(196, 20)
        Me.edCampo.TabIndex = 17
        '
        'lbCampo
        '
        Me.lbCampo.AutoSize = True
        Me.lbCampo.BackColor = System.Drawing.Color.Transparent
        Me.lbCampo.Location = New System.Drawing.Point(12, 15)
        Me.lbCampo.Name = "lbCampo"
        Me.lbCampo.NTSDbField = ""
        Me.lbCampo.Size = New System.Drawing.Size(40, 13)
        Me.lbCampo.TabIndex = 18
        Me.lbCampo.Text = "Campo"
        Me.lbCampo.Tooltip = ""
        Me.lbCampo.UseMnemonic = False
        '
        'cbTipo
        '
        Me.cbTipo.Cursor = System.Windows.Forms.Cursors.Default
        Me.cbTipo.DataSource = Nothing
        Me.cbTipo.DisplayMember = ""
        Me.cbTipo.Location = New System.Drawing.Point(99, 38)
        Me.cbTipo.Name = "cbTipo"
        Me.cbTipo.NTSDbField = ""
        Me.cbTipo.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.cbTipo.Properties.DropDownRows = 30
        Me.cbTipo.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
        Me.cbTipo.SelectedValue = ""
        Me.cbTipo.Size = New System.Drawing.Size(196, 20)
        Me.cbTipo.TabIndex = 19
        Me.cbTipo.ValueMember = ""
        '
        'lbTipo
        '
        Me.lbTipo.AutoSize = True
        Me.lbTipo.BackColor = System.Drawing.Color.Transparent
        Me.lbTipo.Location = New System.Drawing.Point(12, 41)
        Me.lbTipo.Name = "lbTipo"
        Me.lbTipo.NTSDbField = ""
        Me.lbTipo.Size = New System.Drawing.Size(62, 13)
        Me.lbTipo.TabIndex = 20
        Me.lbTipo.Text = "Operazione"
        Me.lbTipo.Tooltip = ""
        Me.lbTipo.UseMnemonic = False
        '
        'lbValore1
        '
        Me.lbValore1.AutoSize = True
        Me.lbValore1.BackColor = System.Drawing.Color.Transparent
        Me.lbValore1.Location = New System.Drawing.Point(12, 94)
        Me.lbValore1.Name = "lbValore1"
        Me.lbValore1.NTSDbField = ""
        Me.lbValore1.Size = New System.Drawing.Size(46, 13)
        Me.lbValore1.TabIndex = 22
        Me.lbValore1.Text = "Valore 1"
        Me.lbValore1.Tooltip = ""
        Me.lbValore1.UseMnemonic = False
        '
        'edValore1
        '
        Me.edValore1.Cursor = System.Windows.Forms.Cursors.Default
        Me.edValore1.Location = New System.Drawing.Point(99, 91)
        Me.edValore1.Name = "edValore1"
        Me.edValore1.NTSDbField = ""
        Me.edValore1.NTSForzaVisZoom = False
        Me.edValore1.NTSOldValue = ""
        Me.edValore1.Properties.AppearanceDisabled.ForeColor = System.Drawing.Color.Black
        Me.edValore1.Properties.AppearanceDisabled.Options.UseForeColor = True
        Me.edValore1.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.edValore1.Properties.MaxLength = 65536
        Me.edValore1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.edValore1.Size = New System.Drawing.Size(196, 20)
        Me.edValore1.TabIndex = 21
        '
        'lbValore2
        '
        Me.lbValore2.AutoSize = True
        Me.lbValore2.BackColor = System.Drawing.Color.Transparent
        Me.lbValore2.Location = New System.Drawing.Point(12, 120)
        Me.lbValore2.Name = "lbValore2"
        Me.lbValore2.NTSDbField = ""
        Me.lbValore2.Size = New System.Drawing.Size(46, 13)
        Me.lbValore2.TabIndex = 24
        Me.lbValore2.Text = "Valore 2"
        Me.lbValore2.Tooltip = ""
        Me.lbValore2.UseMnemonic = False
        '
        'edValore2
        '
        Me.edValore2.Cursor = System.Windows.Forms.Cursors.Default
        Me.edValore2.Location = New System.Drawing.Point(99, 117)
        Me.edValore2.Name = "edValore2"
        Me.edValore2.NTSDbField = ""
        Me.edValore2.NTSForzaVisZoom = False
        Me.edValore2.NTSOldValue = ""
        Me.edValore2.Properties.AppearanceDisabled.ForeColor = System.Drawing.Color.Black
        Me.edValore2.Properties.AppearanceDisabled.Options.UseForeColor = True
        Me.edValore2.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.edValore2.Properties.MaxLength = 65536
        Me.edValore2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.edValore2.Size = New System.Drawing.Size(196, 20)
        Me.edValore2.TabIndex = 23
        '
        'ckNot
        '
        Me.ckNot.Cursor = System.Windows.Forms.Cursors.Default
        Me.ckNot.Location = New System.Drawing.Point(15, 66)
        Me.ckNot.Name = "ckNot"
        Me.ckNot.NTSCheckValue = "S"
        Me.ckNot.NTSUnCheckValue = "N"
        Me.ckNot.Properties.Appearance.BackColor = System.Drawing.Color.Transparent
        Me.ckNot.Properties.Appearance.Options.UseBackColor = True
        Me.ckNot.Properties.Caption = "Not"
        Me.ckNot.Size = New System.Drawing.Size(44, 19)
        Me.ckNot.TabIndex = 25
        '
        'ckNull
        '
        Me.ckNull.Cursor = System.Windows.Forms.Cursors.Default
        Me.ckNull.Location = New System.Drawing.Point(99, 66)
        Me.ckNull.Name = "ckNull"
        Me.ckNull.NTSCheckValue = "S"
        Me.ckNull.NTSUnCheckValue = "N"
        Me.ckNull.Properties.Appearance.BackColor = System.Drawing.Color.Transparent
        Me.ckNull.Properties.Appearance.Options.UseBackColor = True
        Me.ckNull.Properties.Caption = "Includi valori nulli"
        Me.ckNull.Size = New System.Drawing.Size(108, 19)
        Me.ckNull.TabIndex = 26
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
        Me.pnButton.Location = New System.Drawing.Point(552, 12)
        Me.pnButton.Name = "pnButton"
        Me.pnButton.Size = New System.Drawing.Size(127, 73)
        Me.pnButton.TabIndex = 27
        Me.pnButton.Text = "NtsPanel1"
        '
        'cbData1
        '
        Me.cbData1.Cursor = System.Windows.Forms.Cursors.Default
        Me.cbData1.DataSource = Nothing
        Me.cbData1.DisplayMember = ""
        Me.cbData1.Location = New System.Drawing.Point(435, 92)
        Me.cbData1.Name = "cbData1"
        Me.cbData1.NTSDbField = ""
        Me.cbData1.Properties.AutoComplete = False
        Me.cbData1.Properties.AutoHeight = False
        Me.cbData1.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.cbData1.Properties.DropDownRows = 30
        Me.cbData1.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
        Me.cbData1.SelectedValue = ""
        Me.cbData1.Size = New System.Drawing.Size(100, 20)
        Me.cbData1.TabIndex = 28
        Me.cbData1.ValueMember = ""
        Me.cbData1.Visible = False
        '
        'cbData2
        '
        Me.cbData2.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cbData2.DataSource = Nothing
        Me.cbData2.DisplayMember = ""
        Me.cbData2.Location = New System.Drawing.Point(435, 117)
        Me.cbData2.Name = "cbData2"
        Me.cbData2.NTSDbField = ""
        Me.cbData2.Properties.AutoComplete = False
        Me.cbData2.Properties.AutoHeight = False
        Me.cbData2.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.cbData2.Properties.DropDownRows = 30
        Me.cbData2.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
        Me.cbData2.SelectedValue = ""
        Me.cbData2.Size = New System.Drawing.Size(100, 20)
        Me.cbData2.TabIndex = 29
        Me.cbData2.ValueMember = ""
        Me.cbData2.Visible = False
        '
        'ckData1
        '
        Me.ckData1.Cursor = System.Windows.Forms.Cursors.Default
        Me.ckData1.Location = New System.Drawing.Point(314, 92)
        Me.ckData1.Name = "ckData1"
        Me.ckData1.NTSCheckValue = "S"
        Me.ckData1.NTSUnCheckValue = "N"
        Me.ckData1.Properties.Appearance.BackColor = System.Drawing.Color.Transparent
        Me.ckData1.Properties.Appearance.Options.UseBackColor = True
        Me.ckData1.Properties.Caption = "Data 1 parametrica"
        Me.ckData1.Size = New System.Drawing.Size(115, 19)
        Me.ckData1.TabIndex = 30
        '
        'ckData2
        '
        Me.ckData2.Cursor = System.Windows.Forms.Cursors.Default
        Me.ckData2.Location = New System.Drawing.Point(314, 118)
        Me.ckData2.Name = "ckData2"
        Me.ckData2.NTSCheckValue = "S"
        Me.ckData2.NTSUnCheckValue = "N"
        Me.ckData2.Properties.Appearance.BackColor = System.Drawing.Color.Transparent
        Me.ckData2.Properties.Appearance.Options.UseBackColor = True
        Me.ckData2.Properties.Caption = "Data 2 parametrica"
        Me.ckData2.Size = New System.Drawing.Size(115, 19)
        Me.ckData2.TabIndex = 31
        '
        'ckFi_readonly
        '
        Me.ckFi_readonly.Cursor = System.Windows.Forms.Cursors.Default
        Me.ckFi_readonly.Location = New System.Drawing.Point(12, 153)
        Me.ckFi_readonly.Name = "ckFi_readonly"
        Me.ckFi_readonly.NTSCheckValue = "S"
        Me.ckFi_readonly.NTSUnCheckValue = "N"
        Me.ckFi_readonly.Properties.Appearance.BackColor = System.Drawing.Color.Transparent
        Me.ckFi_readonly.Properties.Appearance.Options.UseBackColor = True
        Me.ckFi_readonly.Properties.Caption = "Valori del filtro modificabili direttamente in griglia filtri"
        Me.ckFi_readonly.Size = New System.Drawing.Size(283, 19)
        Me.ckFi_readonly.TabIndex = 32
        '
        'FRMDWINFI
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.ClientSize = New System.Drawing.Size(682, 184)
        Me.Controls.Add(Me.ckFi_readonly)
        Me.Controls.Add(Me.ckData2)
        Me.Controls.Add(Me.ckData1)
        Me.Controls.Add(Me.cbData2)
        Me.Controls.Add(Me.cbData1)
        Me.Controls.Add(Me.pnButton)
        Me.Controls.Add(Me.ckNull)
        Me.Controls.Add(Me.ckNot)
        Me.Controls.Add(Me.lbValore2)
        Me.Controls.Add(Me.edValore2)
        Me.Controls.Add(Me.lbValore1)
        Me.Controls.Add(Me.edValore1)
        Me.Controls.Add(Me.lbTipo)
        Me.Controls.Add(Me.cbTipo)
        Me.Controls.Add(Me.lbCampo)
        Me.Controls.Add(Me.edCampo)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FRMDWINFI"
        Me.Text = "INSERISCI FILTRO"
        CType(Me.edCampo.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cbTipo.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.edValore1.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.edValore2.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ckNot.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ckNull.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pnButton, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnButton.ResumeLayout(False)
        CType(Me.cbData1.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cbData2.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ckData1.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ckData2.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ckFi_readonly.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
