Partial Class FRMDWAGGG
    Inherits FRM__CHIL

    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Richiesto da Progettazione Windows Form
    Private components As System.ComponentModel.IContainer

    Public WithEvents fmStatistica As SytaVan.NTSGroupBox
    Public WithEvents cmdAnnulla As SytaVan.NTSButton
    Public WithEvents opStatistica1 As SytaVan.NTSRadioButton
    Public WithEvents opStatistica0 As SytaVan.NTSRadioButton
    Public WithEvents lbNumord As SytaVan.NTSLabel
    Public WithEvents edNumord As SytaVan.NTSTextBoxNum
    Public WithEvents cmdOk As SytaVan.NTSButton

    Public Overridable Sub InitializeComponent()
        Me.fmStatistica = New SytaVan.NTSGroupBox
        Me.lbNumord = New SytaVan.NTSLabel
        Me.edNumord = New SytaVan.NTSTextBoxNum
        Me.opStatistica1 = New SytaVan.NTSRadioButton
        Me.opStatistica0 = New SytaVan.NTSRadioButton
        Me.cmdAnnulla = New SytaVan.NTSButton
        Me.cmdOk = New SytaVan.NTSButton
        CType(Me.fmStatistica, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.fmStatistica.SuspendLayout()
        CType(Me.edNumord.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.opStatistica1.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.opStatistica0.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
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
        'fmStatistica
        '
        Me.fmStatistica.AllowDrop = True
        Me.fmStatistica.Appearance.BackColor = System.Drawing.Color.Transparent
        Me.fmStatistica.Appearance.Options.UseBackColor = True
        Me.fmStatistica.Controls.Add(Me.lbNumord)
        Me.fmStatistica.Controls.Add(Me.edNumord)
        Me.fmStatistica.Controls.Add(Me.opStatistica1)
        Me.fmStatistica.Controls.Add(Me.opStatistica0)
        Me.fmStatistica.Cursor = System.Windows.Forms.Cursors.Default
        Me.fmStatistica.Location = New System.Drawing.Point(12, 12)
        Me.fmStatistica.Name = "fmStatistica"
        Me.fmStatistica.Size = New System.Drawing.Size(316, 106)
        Me.fmStatistica.TabIndex = 0
        Me.fmStatistica.Text = "Statistica"
        '
        'lbNumord
        '
        Me.lbNumord.AutoSize = True
        Me.lbNumord.BackColor = System.Drawing.Color.Transparent
        Me.lbNumord.Location = New System.Drawing.Point(26, 81)
        Me.lbNumord.Name = "lbNumord"
        Me.lbNumord.NTSDbField = ""
        Me.lbNumord.Size = New System.Drawing.Size(44, 13)
        Me.lbNumord.TabIndex = 3
        Me.lbNumord.Text = "Numero"
        Me.lbNumord.Tooltip = ""
        Me.lbNumord.UseMnemonic = False
        '
        'edNumord
        '
        Me.edNumord.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.edNumord.Location = New System.Drawing.Point(87, 78)
        Me.edNumord.Name = "edNumord"
        Me.edNumord.NTSDbField = ""
        Me.edNumord.NTSFormat = "0"
        Me.edNumord.NTSForzaVisZoom = False
        Me.edNumord.NTSOldValue = ""
        Me.edNumord.Properties.Appearance.Options.UseTextOptions = True
        Me.edNumord.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.edNumord.Properties.AppearanceDisabled.ForeColor = System.Drawing.Color.Black
        Me.edNumord.Properties.AppearanceDisabled.Options.UseForeColor = True
        Me.edNumord.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton})
        Me.edNumord.Properties.MaxLength = 65536
        Me.edNumord.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.edNumord.Size = New System.Drawing.Size(100, 20)
        Me.edNumord.TabIndex = 2
        '
        'opStatistica1
        '
        Me.opStatistica1.Cursor = System.Windows.Forms.Cursors.Default
        Me.opStatistica1.Location = New System.Drawing.Point(5, 52)
        Me.opStatistica1.Name = "opStatistica1"
        Me.opStatistica1.NTSCheckValue = "S"
        Me.opStatistica1.Properties.Appearance.BackColor = System.Drawing.Color.Transparent
        Me.opStatistica1.Properties.Appearance.Options.UseBackColor = True
        Me.opStatistica1.Properties.Caption = "Crea nuova &statistica"
        Me.opStatistica1.Properties.CheckStyle = DevExpress.XtraEditors.Controls.CheckStyles.Radio
        Me.opStatistica1.Size = New System.Drawing.Size(127, 19)
        Me.opStatistica1.TabIndex = 1
        '
        'opStatistica0
        '
        Me.opStatistica0.Cursor = System.Windows.Forms.Cursors.Default
        Me.opStatistica0.EditValue = True
        Me.opStatistica0.Location = New System.Drawing.Point(5, 27)
        Me.opStatistica0.Name = "opStatistica0"
        Me.opStatistica0.NTSCheckValue = "S"
        Me.opStatistica0.Properties.Appearance.BackColor = System.Drawing.Color.Transparent
        Me.opStatistica0.Properties.Appearance.Options.UseBackColor = True
        Me.opStatistica0.Properties.Caption = "A&ggiorna statistica"
        Me.opStatistica0.Properties.CheckStyle = DevExpress.XtraEditors.Controls.CheckStyles.Radio
        Me.opStatistica0.Size = New System.Drawing.Size(116, 19)
        Me.opStatistica0.TabIndex = 0
        '
        'cmdAnnulla
        '
        Me.cmdAnnulla.ImageText = ""
        Me.cmdAnnulla.Location = New System.Drawing.Point(350, 44)
        Me.cmdAnnulla.Name = "cmdAnnulla"
        Me.cmdAnnulla.Size = New System.Drawing.Size(120, 26)
        Me.cmdAnnulla.TabIndex = 16
        Me.cmdAnnulla.Text = "&Annulla"
        '
        'cmdOk
        '
        Me.cmdOk.ImageText = ""
        Me.cmdOk.Location = New System.Drawing.Point(350, 12)
        Me.cmdOk.Name = "cmdOk"
        Me.cmdOk.Size = New System.Drawing.Size(120, 26)
        Me.cmdOk.TabIndex = 15
        Me.cmdOk.Text = "&Ok"
        '
        'FRMDWAGGG
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.ClientSize = New System.Drawing.Size(486, 123)
        Me.Controls.Add(Me.cmdAnnulla)
        Me.Controls.Add(Me.cmdOk)
        Me.Controls.Add(Me.fmStatistica)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FRMDWAGGG"
        Me.Text = "AGGIORNA/CREA STATISTICA"
        CType(Me.fmStatistica, System.ComponentModel.ISupportInitialize).EndInit()
        Me.fmStatistica.ResumeLayout(False)
        Me.fmStatistica.PerformLayout()
        CType(Me.edNumord.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.opStatistica1.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.opStatistica0.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
