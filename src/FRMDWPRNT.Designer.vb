Partial Public Class FRMDWPRNT

#Region " Codice generato da Progettazione Windows Form "

    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Public WithEvents cmdAnnulla As NTSButton
    Public WithEvents pnLeft As NTSPanel
    Public WithEvents fmAddatta As NTSGroupBox
    Public WithEvents opNoModifica As NTSRadioButton
    Public WithEvents opAdatta As NTSRadioButton
    Public WithEvents fmStampa As NTSGroupBox
    Public WithEvents ckGrafico As NTSCheckBox
    Public WithEvents ckPivot As NTSCheckBox
    Public WithEvents edPerc As NTSTextBoxNum
    Public WithEvents opRidimensiona As NTSRadioButton
    Public WithEvents lbPerc As NTSLabel
    Public WithEvents cmdOk As NTSButton

    'Richiesto da Progettazione Windows Form.
    Private components As System.ComponentModel.IContainer

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    'Può essere modificata in Progettazione Windows Form.  
    'Non modificarla mediante l'editor del codice.
    Public Overridable Sub InitializeComponent()
        Me.cmdAnnulla = New SytaVan.NTSButton
        Me.cmdOk = New SytaVan.NTSButton
        Me.pnLeft = New SytaVan.NTSPanel
        Me.fmAddatta = New SytaVan.NTSGroupBox
        Me.opNoModifica = New SytaVan.NTSRadioButton
        Me.opAdatta = New SytaVan.NTSRadioButton
        Me.fmStampa = New SytaVan.NTSGroupBox
        Me.ckGrafico = New SytaVan.NTSCheckBox
        Me.ckPivot = New SytaVan.NTSCheckBox
        Me.opRidimensiona = New SytaVan.NTSRadioButton
        Me.edPerc = New SytaVan.NTSTextBoxNum
        Me.lbPerc = New SytaVan.NTSLabel
        CType(Me.dttSmartArt, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pnLeft, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnLeft.SuspendLayout()
        CType(Me.fmAddatta, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.fmAddatta.SuspendLayout()
        CType(Me.opNoModifica.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.opAdatta.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.fmStampa, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.fmStampa.SuspendLayout()
        CType(Me.ckGrafico.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ckPivot.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.opRidimensiona.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.edPerc.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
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
        Me.cmdAnnulla.Location = New System.Drawing.Point(227, 38)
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
        Me.cmdOk.Location = New System.Drawing.Point(227, 4)
        Me.cmdOk.Name = "cmdOk"
        Me.cmdOk.NTSContextMenu = Nothing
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
        Me.pnLeft.Controls.Add(Me.fmAddatta)
        Me.pnLeft.Controls.Add(Me.fmStampa)
        Me.pnLeft.Cursor = System.Windows.Forms.Cursors.Default
        Me.pnLeft.Dock = System.Windows.Forms.DockStyle.Left
        Me.pnLeft.Location = New System.Drawing.Point(0, 0)
        Me.pnLeft.LookAndFeel.Style = DevExpress.LookAndFeel.LookAndFeelStyle.UltraFlat
        Me.pnLeft.LookAndFeel.UseDefaultLookAndFeel = False
        Me.pnLeft.Name = "pnLeft"
        Me.pnLeft.NTSActiveTrasparency = True
        Me.pnLeft.Size = New System.Drawing.Size(221, 167)
        Me.pnLeft.TabIndex = 18
        Me.pnLeft.Text = "NtsPanel1"
        '
        'fmAddatta
        '
        Me.fmAddatta.AllowDrop = True
        Me.fmAddatta.Appearance.BackColor = System.Drawing.Color.Transparent
        Me.fmAddatta.Appearance.Options.UseBackColor = True
        Me.fmAddatta.Controls.Add(Me.lbPerc)
        Me.fmAddatta.Controls.Add(Me.edPerc)
        Me.fmAddatta.Controls.Add(Me.opNoModifica)
        Me.fmAddatta.Controls.Add(Me.opRidimensiona)
        Me.fmAddatta.Controls.Add(Me.opAdatta)
        Me.fmAddatta.Dock = System.Windows.Forms.DockStyle.Fill
        Me.fmAddatta.Location = New System.Drawing.Point(0, 69)
        Me.fmAddatta.Name = "fmAddatta"
        Me.fmAddatta.Size = New System.Drawing.Size(221, 98)
        Me.fmAddatta.TabIndex = 1
        Me.fmAddatta.Text = "Formato stampa:"
        '
        'opNoModifica
        '
        Me.opNoModifica.EditValue = True
        Me.opNoModifica.Location = New System.Drawing.Point(12, 23)
        Me.opNoModifica.Name = "opNoModifica"
        Me.opNoModifica.NTSCheckValue = "S"
        Me.opNoModifica.Properties.Appearance.BackColor = System.Drawing.Color.Transparent
        Me.opNoModifica.Properties.Appearance.Options.UseBackColor = True
        Me.opNoModifica.Properties.AutoHeight = False
        Me.opNoModifica.Properties.Caption = "Lascia inalterata la dimensione"
        Me.opNoModifica.Properties.CheckStyle = CType(-1, DevExpress.XtraEditors.Controls.CheckStyles)
        Me.opNoModifica.Size = New System.Drawing.Size(189, 19)
        Me.opNoModifica.TabIndex = 0
        '
        'opAdatta
        '
        Me.opAdatta.Location = New System.Drawing.Point(12, 46)
        Me.opAdatta.Name = "opAdatta"
        Me.opAdatta.NTSCheckValue = "S"
        Me.opAdatta.Properties.Appearance.BackColor = System.Drawing.Color.Transparent
        Me.opAdatta.Properties.Appearance.Options.UseBackColor = True
        Me.opAdatta.Properties.AutoHeight = False
        Me.opAdatta.Properties.Caption = "Adatta alla larghezza della pagina"
        Me.opAdatta.Properties.CheckStyle = CType(-1, DevExpress.XtraEditors.Controls.CheckStyles)
        Me.opAdatta.Size = New System.Drawing.Size(189, 19)
        Me.opAdatta.TabIndex = 0
        '
        'fmStampa
        '
        Me.fmStampa.AllowDrop = True
        Me.fmStampa.Appearance.BackColor = System.Drawing.Color.Transparent
        Me.fmStampa.Appearance.Options.UseBackColor = True
        Me.fmStampa.Controls.Add(Me.ckGrafico)
        Me.fmStampa.Controls.Add(Me.ckPivot)
        Me.fmStampa.Dock = System.Windows.Forms.DockStyle.Top
        Me.fmStampa.Location = New System.Drawing.Point(0, 0)
        Me.fmStampa.Name = "fmStampa"
        Me.fmStampa.Size = New System.Drawing.Size(221, 69)
        Me.fmStampa.TabIndex = 0
        Me.fmStampa.Text = "Stampa:"
        '
        'ckGrafico
        '
        Me.ckGrafico.Location = New System.Drawing.Point(12, 45)
        Me.ckGrafico.Name = "ckGrafico"
        Me.ckGrafico.NTSCheckValue = "S"
        Me.ckGrafico.NTSUnCheckValue = "N"
        Me.ckGrafico.Properties.Appearance.BackColor = System.Drawing.Color.Transparent
        Me.ckGrafico.Properties.Appearance.Options.UseBackColor = True
        Me.ckGrafico.Properties.AutoHeight = False
        Me.ckGrafico.Properties.Caption = "Grafico"
        Me.ckGrafico.Size = New System.Drawing.Size(75, 19)
        Me.ckGrafico.TabIndex = 0
        '
        'ckPivot
        '
        Me.ckPivot.EditValue = True
        Me.ckPivot.Location = New System.Drawing.Point(12, 23)
        Me.ckPivot.Name = "ckPivot"
        Me.ckPivot.NTSCheckValue = "S"
        Me.ckPivot.NTSUnCheckValue = "N"
        Me.ckPivot.Properties.Appearance.BackColor = System.Drawing.Color.Transparent
        Me.ckPivot.Properties.Appearance.Options.UseBackColor = True
        Me.ckPivot.Properties.AutoHeight = False
        Me.ckPivot.Properties.Caption = "Pivot"
        Me.ckPivot.Size = New System.Drawing.Size(75, 19)
        Me.ckPivot.TabIndex = 0
        '
        'opRidimensiona
        '
        Me.opRidimensiona.Location = New System.Drawing.Point(12, 68)
        Me.opRidimensiona.Name = "opRidimensiona"
        Me.opRidimensiona.NTSCheckValue = "S"
        Me.opRidimensiona.Properties.Appearance.BackColor = System.Drawing.Color.Transparent
        Me.opRidimensiona.Properties.Appearance.Options.UseBackColor = True
        Me.opRidimensiona.Properties.AutoHeight = False
        Me.opRidimensiona.Properties.Caption = "Ridimensiona al"
        Me.opRidimensiona.Properties.CheckStyle = CType(-1, DevExpress.XtraEditors.Controls.CheckStyles)
        Me.opRidimensiona.Size = New System.Drawing.Size(103, 19)
        Me.opRidimensiona.TabIndex = 0
        '
        'edPerc
        '
        Me.edPerc.EditValue = "100"
        Me.edPerc.Location = New System.Drawing.Point(114, 68)
        Me.edPerc.Name = "edPerc"
        Me.edPerc.NTSDbField = ""
        Me.edPerc.NTSFormat = "0"
        Me.edPerc.NTSForzaVisZoom = False
        Me.edPerc.NTSOldValue = "100"
        Me.edPerc.Properties.Appearance.Options.UseTextOptions = True
        Me.edPerc.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.edPerc.Properties.AppearanceDisabled.ForeColor = System.Drawing.Color.Black
        Me.edPerc.Properties.AppearanceDisabled.Options.UseForeColor = True
        Me.edPerc.Properties.AutoHeight = False
        Me.edPerc.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.edPerc.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.edPerc.Size = New System.Drawing.Size(31, 20)
        Me.edPerc.TabIndex = 1
        '
        'lbPerc
        '
        Me.lbPerc.AutoSize = True
        Me.lbPerc.BackColor = System.Drawing.Color.Transparent
        Me.lbPerc.Location = New System.Drawing.Point(148, 71)
        Me.lbPerc.Name = "lbPerc"
        Me.lbPerc.NTSDbField = ""
        Me.lbPerc.Size = New System.Drawing.Size(18, 13)
        Me.lbPerc.TabIndex = 2
        Me.lbPerc.Text = "%"
        Me.lbPerc.Tooltip = ""
        Me.lbPerc.UseMnemonic = False
        '
        'FRMDWPRNT
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.ClientSize = New System.Drawing.Size(350, 167)
        Me.Controls.Add(Me.pnLeft)
        Me.Controls.Add(Me.cmdOk)
        Me.Controls.Add(Me.cmdAnnulla)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FRMDWPRNT"
        Me.Text = "STAMPA"
        CType(Me.dttSmartArt, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pnLeft, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnLeft.ResumeLayout(False)
        CType(Me.fmAddatta, System.ComponentModel.ISupportInitialize).EndInit()
        Me.fmAddatta.ResumeLayout(False)
        Me.fmAddatta.PerformLayout()
        CType(Me.opNoModifica.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.opAdatta.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.fmStampa, System.ComponentModel.ISupportInitialize).EndInit()
        Me.fmStampa.ResumeLayout(False)
        Me.fmStampa.PerformLayout()
        CType(Me.ckGrafico.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ckPivot.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.opRidimensiona.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.edPerc.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

#End Region

End Class
