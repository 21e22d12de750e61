Partial Class FRMDWALIM
#Region " Windows Form Designer generated code "

	<System.Diagnostics.DebuggerNonUserCode()> Protected Overrides Sub Dispose(ByVal disposing As Boolean)
		If disposing AndAlso components IsNot Nothing Then
			components.Dispose()
		End If
		MyBase.Dispose(disposing)
	End Sub

	Private components As System.ComponentModel.IContainer

	Public WithEvents fmImpostazioni As SytaVan.NTSGroupBox
	Public WithEvents cmdAnnulla As SytaVan.NTSButton
	Public WithEvents ckMultid As SytaVan.NTSCheckBox
	Public WithEvents ckSolofsel As SytaVan.NTSCheckBox
	Public WithEvents lbDwimnote As SytaVan.NTSLabel
	Public WithEvents edDwimnote As SytaVan.NTSMemoBox
	Public WithEvents edSelwherem As SytaVan.NTSMemoBox
	Public WithEvents lbSelwherem0 As SytaVan.NTSLabel
	Public WithEvents lbSelwherem1 As SytaVan.NTSLabel
	Public WithEvents lbSelwherem2 As SytaVan.NTSLabel
	Public WithEvents cmdAzzeraNote As SytaVan.NTSButton
	Public WithEvents cmdAzzeraWhere As SytaVan.NTSButton
	Public WithEvents cmdOk As SytaVan.NTSButton
	'NOTA: la procedura che segue è richiesta da Windows Form Designer
	'Può essere modificata in Windows Form Designer.
	'Non modificarla nell'editor del codice.
	<System.Diagnostics.DebuggerStepThrough()> Public Overridable Sub InitializeComponent()
		Me.fmImpostazioni = New SytaVan.NTSGroupBox
		Me.ckMultid = New SytaVan.NTSCheckBox
		Me.ckSolofsel = New SytaVan.NTSCheckBox
		Me.cmdAnnulla = New SytaVan.NTSButton
		Me.cmdOk = New SytaVan.NTSButton
		Me.lbDwimnote = New SytaVan.NTSLabel
		Me.edDwimnote = New SytaVan.NTSMemoBox
		Me.edSelwherem = New SytaVan.NTSMemoBox
		Me.lbSelwherem0 = New SytaVan.NTSLabel
		Me.lbSelwherem1 = New SytaVan.NTSLabel
		Me.lbSelwherem2 = New SytaVan.NTSLabel
		Me.cmdAzzeraNote = New SytaVan.NTSButton
		Me.cmdAzzeraWhere = New SytaVan.NTSButton
		CType(Me.dttSmartArt, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.fmImpostazioni, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.fmImpostazioni.SuspendLayout()
		CType(Me.ckMultid.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.ckSolofsel.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.edDwimnote.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.edSelwherem.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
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
		'fmImpostazioni
		'
		Me.fmImpostazioni.AllowDrop = True
		Me.fmImpostazioni.Appearance.BackColor = System.Drawing.Color.Transparent
		Me.fmImpostazioni.Appearance.Options.UseBackColor = True
		Me.fmImpostazioni.Controls.Add(Me.ckMultid)
		Me.fmImpostazioni.Controls.Add(Me.ckSolofsel)
		Me.fmImpostazioni.Cursor = System.Windows.Forms.Cursors.Default
		Me.fmImpostazioni.Location = New System.Drawing.Point(12, 12)
		Me.fmImpostazioni.Name = "fmImpostazioni"
		Me.fmImpostazioni.Size = New System.Drawing.Size(159, 85)
		Me.fmImpostazioni.TabIndex = 0
		Me.fmImpostazioni.Text = "Impostazioni"
		'
		'ckMultid
		'
		Me.ckMultid.Cursor = System.Windows.Forms.Cursors.Default
		Me.ckMultid.Location = New System.Drawing.Point(5, 52)
		Me.ckMultid.Name = "ckMultid"
		Me.ckMultid.NTSCheckValue = "S"
		Me.ckMultid.NTSUnCheckValue = "N"
		Me.ckMultid.Properties.Appearance.BackColor = System.Drawing.Color.Transparent
		Me.ckMultid.Properties.Appearance.Options.UseBackColor = True
		Me.ckMultid.Properties.AutoHeight = False
		Me.ckMultid.Properties.Caption = "Elaborazione multiditta"
		Me.ckMultid.Size = New System.Drawing.Size(135, 19)
		Me.ckMultid.TabIndex = 1
		'
		'ckSolofsel
		'
		Me.ckSolofsel.Cursor = System.Windows.Forms.Cursors.Default
		Me.ckSolofsel.Location = New System.Drawing.Point(5, 27)
		Me.ckSolofsel.Name = "ckSolofsel"
		Me.ckSolofsel.NTSCheckValue = "S"
		Me.ckSolofsel.NTSUnCheckValue = "N"
		Me.ckSolofsel.Properties.Appearance.BackColor = System.Drawing.Color.Transparent
		Me.ckSolofsel.Properties.Appearance.Options.UseBackColor = True
		Me.ckSolofsel.Properties.AutoHeight = False
		Me.ckSolofsel.Properties.Caption = "Estrai solo dati selezionati"
		Me.ckSolofsel.Size = New System.Drawing.Size(149, 19)
		Me.ckSolofsel.TabIndex = 0
		'
		'cmdAnnulla
		'
		Me.cmdAnnulla.ImagePath = ""
		Me.cmdAnnulla.ImageText = ""
		Me.cmdAnnulla.Location = New System.Drawing.Point(614, 44)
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
		Me.cmdOk.Location = New System.Drawing.Point(614, 12)
		Me.cmdOk.Name = "cmdOk"
		Me.cmdOk.NTSContextMenu = Nothing
		Me.cmdOk.Size = New System.Drawing.Size(120, 26)
		Me.cmdOk.TabIndex = 15
		Me.cmdOk.Text = "&Ok"
		'
		'lbDwimnote
		'
		Me.lbDwimnote.AutoSize = True
		Me.lbDwimnote.BackColor = System.Drawing.Color.Transparent
		Me.lbDwimnote.Location = New System.Drawing.Point(9, 105)
		Me.lbDwimnote.Name = "lbDwimnote"
		Me.lbDwimnote.NTSDbField = ""
		Me.lbDwimnote.Size = New System.Drawing.Size(30, 13)
		Me.lbDwimnote.TabIndex = 17
		Me.lbDwimnote.Text = "Note"
		Me.lbDwimnote.Tooltip = ""
		Me.lbDwimnote.UseMnemonic = False
		'
		'edDwimnote
		'
		Me.edDwimnote.Cursor = System.Windows.Forms.Cursors.Default
		Me.edDwimnote.Location = New System.Drawing.Point(121, 103)
		Me.edDwimnote.Name = "edDwimnote"
		Me.edDwimnote.NTSDbField = ""
		Me.edDwimnote.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.edDwimnote.Size = New System.Drawing.Size(613, 128)
		Me.edDwimnote.TabIndex = 18
		'
		'edSelwherem
		'
		Me.edSelwherem.Cursor = System.Windows.Forms.Cursors.Default
		Me.edSelwherem.Location = New System.Drawing.Point(121, 237)
		Me.edSelwherem.Name = "edSelwherem"
		Me.edSelwherem.NTSDbField = ""
		Me.edSelwherem.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.edSelwherem.Size = New System.Drawing.Size(613, 128)
		Me.edSelwherem.TabIndex = 19
		'
		'lbSelwherem0
		'
		Me.lbSelwherem0.AutoSize = True
		Me.lbSelwherem0.BackColor = System.Drawing.Color.Transparent
		Me.lbSelwherem0.Location = New System.Drawing.Point(9, 239)
		Me.lbSelwherem0.Name = "lbSelwherem0"
		Me.lbSelwherem0.NTSDbField = ""
		Me.lbSelwherem0.Size = New System.Drawing.Size(108, 13)
		Me.lbSelwherem0.TabIndex = 20
		Me.lbSelwherem0.Text = "Condizioni aggiuntive"
		Me.lbSelwherem0.Tooltip = ""
		Me.lbSelwherem0.UseMnemonic = False
		'
		'lbSelwherem1
		'
		Me.lbSelwherem1.AutoSize = True
		Me.lbSelwherem1.BackColor = System.Drawing.Color.Transparent
		Me.lbSelwherem1.Location = New System.Drawing.Point(9, 252)
		Me.lbSelwherem1.Name = "lbSelwherem1"
		Me.lbSelwherem1.NTSDbField = ""
		Me.lbSelwherem1.Size = New System.Drawing.Size(102, 13)
		Me.lbSelwherem1.TabIndex = 21
		Me.lbSelwherem1.Text = "(CLAUSOLA WHERE"
		Me.lbSelwherem1.Tooltip = ""
		Me.lbSelwherem1.UseMnemonic = False
		'
		'lbSelwherem2
		'
		Me.lbSelwherem2.AutoSize = True
		Me.lbSelwherem2.BackColor = System.Drawing.Color.Transparent
		Me.lbSelwherem2.Location = New System.Drawing.Point(9, 265)
		Me.lbSelwherem2.Name = "lbSelwherem2"
		Me.lbSelwherem2.NTSDbField = ""
		Me.lbSelwherem2.Size = New System.Drawing.Size(104, 13)
		Me.lbSelwherem2.TabIndex = 22
		Me.lbSelwherem2.Text = "CON SINTASSI SQL)"
		Me.lbSelwherem2.Tooltip = ""
		Me.lbSelwherem2.UseMnemonic = False
		'
		'cmdAzzeraNote
		'
		Me.cmdAzzeraNote.ImagePath = ""
		Me.cmdAzzeraNote.ImageText = ""
		Me.cmdAzzeraNote.Location = New System.Drawing.Point(12, 205)
		Me.cmdAzzeraNote.Name = "cmdAzzeraNote"
		Me.cmdAzzeraNote.NTSContextMenu = Nothing
		Me.cmdAzzeraNote.Size = New System.Drawing.Size(99, 26)
		Me.cmdAzzeraNote.TabIndex = 23
		Me.cmdAzzeraNote.Text = "Azzera campo -->"
		'
		'cmdAzzeraWhere
		'
		Me.cmdAzzeraWhere.ImagePath = ""
		Me.cmdAzzeraWhere.ImageText = ""
		Me.cmdAzzeraWhere.Location = New System.Drawing.Point(12, 339)
		Me.cmdAzzeraWhere.Name = "cmdAzzeraWhere"
		Me.cmdAzzeraWhere.NTSContextMenu = Nothing
		Me.cmdAzzeraWhere.Size = New System.Drawing.Size(99, 26)
		Me.cmdAzzeraWhere.TabIndex = 24
		Me.cmdAzzeraWhere.Text = "Azzera campo -->"
		'
		'FRMDWALIM
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
		Me.ClientSize = New System.Drawing.Size(746, 378)
		Me.Controls.Add(Me.cmdAzzeraWhere)
		Me.Controls.Add(Me.cmdAzzeraNote)
		Me.Controls.Add(Me.lbSelwherem2)
		Me.Controls.Add(Me.lbSelwherem1)
		Me.Controls.Add(Me.lbSelwherem0)
		Me.Controls.Add(Me.edSelwherem)
		Me.Controls.Add(Me.edDwimnote)
		Me.Controls.Add(Me.lbDwimnote)
		Me.Controls.Add(Me.cmdAnnulla)
		Me.Controls.Add(Me.cmdOk)
		Me.Controls.Add(Me.fmImpostazioni)
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "FRMDWALIM"
		Me.Text = "ALTRE IMPOSTAZIONI STATISTICA"
		CType(Me.dttSmartArt, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.fmImpostazioni, System.ComponentModel.ISupportInitialize).EndInit()
		Me.fmImpostazioni.ResumeLayout(False)
		Me.fmImpostazioni.PerformLayout()
		CType(Me.ckMultid.Properties, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.ckSolofsel.Properties, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.edDwimnote.Properties, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.edSelwherem.Properties, System.ComponentModel.ISupportInitialize).EndInit()
		Me.ResumeLayout(False)
		Me.PerformLayout()

	End Sub
#End Region
End Class
