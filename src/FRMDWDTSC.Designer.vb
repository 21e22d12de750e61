<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FRMDWDTSC
    Inherits FRM__CHIL

    'Form esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Richiesto da Progettazione Windows Form
    Private components As System.ComponentModel.IContainer

    Public WithEvents cmdAnnulla As SytaVan.NTSButton
    Public WithEvents pnLeft As SytaVan.NTSPanel
    Public WithEvents fmDatiStoricizzati As SytaVan.NTSGroupBox
    Public WithEvents lbDataOra As SytaVan.NTSLabel
    Public WithEvents edOperatore As SytaVan.NTSTextBoxStr
    Public WithEvents lbOperatore As SytaVan.NTSLabel
    Public WithEvents edDataOra As SytaVan.NTSTextBoxData
    Public WithEvents ckRiporta As SytaVan.NTSCheckBox
    Public WithEvents cmdZoomDataOra As SytaVan.NTSButton
    Public WithEvents cmdOk As SytaVan.NTSButton
    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    'Può essere modificata in Progettazione Windows Form.  
    'Non modificarla all'interno dell'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Public Overridable Sub InitializeComponent()
        Me.cmdAnnulla = New SytaVan.NTSButton
        Me.cmdOk = New SytaVan.NTSButton
        Me.pnLeft = New SytaVan.NTSPanel
        Me.fmDatiStoricizzati = New SytaVan.NTSGroupBox
        Me.ckRiporta = New SytaVan.NTSCheckBox
        Me.edOperatore = New SytaVan.NTSTextBoxStr
        Me.lbOperatore = New SytaVan.NTSLabel
        Me.edDataOra = New SytaVan.NTSTextBoxData
        Me.lbDataOra = New SytaVan.NTSLabel
        Me.cmdZoomDataOra = New SytaVan.NTSButton
        CType(Me.pnLeft, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnLeft.SuspendLayout()
        CType(Me.fmDatiStoricizzati, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.fmDatiStoricizzati.SuspendLayout()
        CType(Me.ckRiporta.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.edOperatore.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.edDataOra.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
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
        Me.frmAuto.Appearance.BackColor = System.Drawing.SystemColors.GradientActiveCaption
        Me.frmAuto.Appearance.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.Vertical
        Me.frmAuto.Appearance.Options.UseBackColor = True
        Me.frmAuto.Appearance.Options.UseImage = True
        '
        'cmdAnnulla
        '
        Me.cmdAnnulla.ImageText = ""
        Me.cmdAnnulla.Location = New System.Drawing.Point(444, 47)
        Me.cmdAnnulla.Name = "cmdAnnulla"
        Me.cmdAnnulla.Size = New System.Drawing.Size(120, 26)
        Me.cmdAnnulla.TabIndex = 16
        Me.cmdAnnulla.Text = "&Annulla"
        '
        'cmdOk
        '
        Me.cmdOk.ImageText = ""
        Me.cmdOk.Location = New System.Drawing.Point(444, 15)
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
        Me.pnLeft.Controls.Add(Me.fmDatiStoricizzati)
        Me.pnLeft.Cursor = System.Windows.Forms.Cursors.Default
        Me.pnLeft.Dock = System.Windows.Forms.DockStyle.Left
        Me.pnLeft.Location = New System.Drawing.Point(0, 0)
        Me.pnLeft.Name = "pnLeft"
        Me.pnLeft.Size = New System.Drawing.Size(429, 131)
        Me.pnLeft.TabIndex = 18
        Me.pnLeft.Text = "NtsPanel1"
        '
        'fmDatiStoricizzati
        '
        Me.fmDatiStoricizzati.AllowDrop = True
        Me.fmDatiStoricizzati.Appearance.BackColor = System.Drawing.Color.Transparent
        Me.fmDatiStoricizzati.Appearance.Options.UseBackColor = True
        Me.fmDatiStoricizzati.Controls.Add(Me.ckRiporta)
        Me.fmDatiStoricizzati.Controls.Add(Me.edOperatore)
        Me.fmDatiStoricizzati.Controls.Add(Me.lbOperatore)
        Me.fmDatiStoricizzati.Controls.Add(Me.edDataOra)
        Me.fmDatiStoricizzati.Controls.Add(Me.lbDataOra)
        Me.fmDatiStoricizzati.Cursor = System.Windows.Forms.Cursors.Default
        Me.fmDatiStoricizzati.Location = New System.Drawing.Point(12, 12)
        Me.fmDatiStoricizzati.Name = "fmDatiStoricizzati"
        Me.fmDatiStoricizzati.Size = New System.Drawing.Size(401, 113)
        Me.fmDatiStoricizzati.TabIndex = 1
        Me.fmDatiStoricizzati.Text = "Dati storicizzati"
        '
        'ckRiporta
        '
        Me.ckRiporta.Cursor = System.Windows.Forms.Cursors.Default
        Me.ckRiporta.Location = New System.Drawing.Point(73, 84)
        Me.ckRiporta.Name = "ckRiporta"
        Me.ckRiporta.NTSCheckValue = "S"
        Me.ckRiporta.NTSUnCheckValue = "N"
        Me.ckRiporta.Properties.Appearance.BackColor = System.Drawing.Color.Transparent
        Me.ckRiporta.Properties.Appearance.Options.UseBackColor = True
        Me.ckRiporta.Properties.Caption = "Riporta anche i dati attuali con medesima struttura campi/filtri"
        Me.ckRiporta.Size = New System.Drawing.Size(321, 19)
        Me.ckRiporta.TabIndex = 18
        '
        'edOperatore
        '
        Me.edOperatore.Cursor = System.Windows.Forms.Cursors.Default
        Me.edOperatore.Location = New System.Drawing.Point(73, 58)
        Me.edOperatore.Name = "edOperatore"
        Me.edOperatore.NTSDbField = ""
        Me.edOperatore.NTSForzaVisZoom = False
        Me.edOperatore.NTSOldValue = ""
        Me.edOperatore.Properties.AppearanceDisabled.ForeColor = System.Drawing.Color.Black
        Me.edOperatore.Properties.AppearanceDisabled.Options.UseForeColor = True
        Me.edOperatore.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton})
        Me.edOperatore.Properties.MaxLength = 65536
        Me.edOperatore.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.edOperatore.Size = New System.Drawing.Size(238, 20)
        Me.edOperatore.TabIndex = 17
        '
        'lbOperatore
        '
        Me.lbOperatore.AutoSize = True
        Me.lbOperatore.BackColor = System.Drawing.Color.Transparent
        Me.lbOperatore.Location = New System.Drawing.Point(10, 61)
        Me.lbOperatore.Name = "lbOperatore"
        Me.lbOperatore.NTSDbField = ""
        Me.lbOperatore.Size = New System.Drawing.Size(57, 13)
        Me.lbOperatore.TabIndex = 16
        Me.lbOperatore.Text = "Operatore"
        Me.lbOperatore.Tooltip = ""
        Me.lbOperatore.UseMnemonic = False
        '
        'edDataOra
        '
        Me.edDataOra.Cursor = System.Windows.Forms.Cursors.Default
        Me.edDataOra.Location = New System.Drawing.Point(73, 32)
        Me.edDataOra.Name = "edDataOra"
        Me.edDataOra.NTSDbField = ""
        Me.edDataOra.NTSForzaVisZoom = False
        Me.edDataOra.NTSOldValue = ""
        Me.edDataOra.Properties.AppearanceDisabled.ForeColor = System.Drawing.Color.Black
        Me.edDataOra.Properties.AppearanceDisabled.Options.UseForeColor = True
        Me.edDataOra.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton})
        Me.edDataOra.Properties.MaxLength = 65536
        Me.edDataOra.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.edDataOra.Size = New System.Drawing.Size(153, 20)
        Me.edDataOra.TabIndex = 15
        '
        'lbDataOra
        '
        Me.lbDataOra.AutoSize = True
        Me.lbDataOra.BackColor = System.Drawing.Color.Transparent
        Me.lbDataOra.Location = New System.Drawing.Point(10, 35)
        Me.lbDataOra.Name = "lbDataOra"
        Me.lbDataOra.NTSDbField = ""
        Me.lbDataOra.Size = New System.Drawing.Size(49, 13)
        Me.lbDataOra.TabIndex = 14
        Me.lbDataOra.Text = "Data ora"
        Me.lbDataOra.Tooltip = ""
        Me.lbDataOra.UseMnemonic = False
        '
        'cmdZoomDataOra
        '
        Me.cmdZoomDataOra.ImageText = ""
        Me.cmdZoomDataOra.Location = New System.Drawing.Point(444, 79)
        Me.cmdZoomDataOra.Name = "cmdZoomDataOra"
        Me.cmdZoomDataOra.Size = New System.Drawing.Size(120, 26)
        Me.cmdZoomDataOra.TabIndex = 19
        Me.cmdZoomDataOra.Text = "&Zoom Data ora"
        '
        'FRMDWDTSC
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.ClientSize = New System.Drawing.Size(573, 131)
        Me.Controls.Add(Me.cmdZoomDataOra)
        Me.Controls.Add(Me.pnLeft)
        Me.Controls.Add(Me.cmdOk)
        Me.Controls.Add(Me.cmdAnnulla)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FRMDWDTSC"
        Me.Text = "SELEZIONE DATI STORICIZZATI"
        CType(Me.pnLeft, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnLeft.ResumeLayout(False)
        CType(Me.fmDatiStoricizzati, System.ComponentModel.ISupportInitialize).EndInit()
        Me.fmDatiStoricizzati.ResumeLayout(False)
        Me.fmDatiStoricizzati.PerformLayout()
        CType(Me.ckRiporta.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.edOperatore.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.edDataOra.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
End Class
