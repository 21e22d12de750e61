Partial Class FRMDWESCL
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

    Public WithEvents grEscl As SytaVan.NTSGrid
    Public WithEvents grvEscl As SytaVan.NTSGridView
    Public WithEvents dw_opnome As SytaVan.NTSGridColumn
    Public WithEvents dw_ruolo As SytaVan.NTSGridColumn
    Public WithEvents dw_escludi As SytaVan.NTSGridColumn
    Public WithEvents pnPulsanti As SytaVan.NTSPanel
    Public WithEvents cmdOk As SytaVan.NTSButton
    Public WithEvents cmdAnnulla As SytaVan.NTSButton
    Public WithEvents cmdNuovo As SytaVan.NTSButton
    Public WithEvents cmdElimina As SytaVan.NTSButton

    Public Overridable Sub InitializeComponent()
        Me.grEscl = New SytaVan.NTSGrid
        Me.grvEscl = New SytaVan.NTSGridView
        Me.dw_opnome = New SytaVan.NTSGridColumn
        Me.dw_ruolo = New SytaVan.NTSGridColumn
        Me.dw_escludi = New SytaVan.NTSGridColumn
        Me.pnPulsanti = New SytaVan.NTSPanel
        Me.cmdOk = New SytaVan.NTSButton
        Me.cmdAnnulla = New SytaVan.NTSButton
        Me.cmdNuovo = New SytaVan.NTSButton
        Me.cmdElimina = New SytaVan.NTSButton
        CType(Me.grEscl, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grvEscl, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pnPulsanti, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnPulsanti.SuspendLayout()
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
        'grEscl
        '
        Me.grEscl.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grEscl.EmbeddedNavigator.Name = ""
        Me.grEscl.Location = New System.Drawing.Point(0, 0)
        Me.grEscl.MainView = Me.grvEscl
        Me.grEscl.Name = "grEscl"
        Me.grEscl.Size = New System.Drawing.Size(420, 240)
        Me.grEscl.TabIndex = 0
        Me.grEscl.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.grvEscl})
        '
        'grvEscl
        '
        Me.grvEscl.ActiveFilterEnabled = False
        Me.grvEscl.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.dw_opnome, Me.dw_ruolo, Me.dw_escludi})
        Me.grvEscl.Enabled = True
        Me.grvEscl.GridControl = Me.grEscl
        Me.grvEscl.Name = "grvEscl"
        Me.grvEscl.NTSAllowDelete = True
        Me.grvEscl.NTSAllowInsert = True
        Me.grvEscl.NTSAllowUpdate = True
        Me.grvEscl.NTSMenuContext = Nothing
        Me.grvEscl.OptionsView.ColumnAutoWidth = False
        Me.grvEscl.OptionsView.NewItemRowPosition = DevExpress.XtraGrid.Views.Grid.NewItemRowPosition.Bottom
        Me.grvEscl.OptionsView.ShowGroupPanel = False
        Me.grvEscl.RowHeight = 16
        '
        'dw_opnome
        '
        Me.dw_opnome.Caption = "Operatore"
        Me.dw_opnome.Enabled = True
        Me.dw_opnome.FieldName = "dw_opnome"
        Me.dw_opnome.Name = "dw_opnome"
        Me.dw_opnome.Visible = True
        Me.dw_opnome.VisibleIndex = 0
        '
        'dw_ruolo
        '
        Me.dw_ruolo.Caption = "Ruolo"
        Me.dw_ruolo.Enabled = True
        Me.dw_ruolo.FieldName = "dw_ruolo"
        Me.dw_ruolo.Name = "dw_ruolo"
        Me.dw_ruolo.Visible = True
        Me.dw_ruolo.VisibleIndex = 1
        '
        'dw_escludi
        '
        Me.dw_escludi.Caption = "Escludi vista estesa"
        Me.dw_escludi.Enabled = True
        Me.dw_escludi.FieldName = "dw_escludi"
        Me.dw_escludi.Name = "dw_escludi"
        Me.dw_escludi.Visible = True
        Me.dw_escludi.VisibleIndex = 2
        '
        'pnPulsanti
        '
        Me.pnPulsanti.Appearance.BackColor = System.Drawing.Color.Transparent
        Me.pnPulsanti.Appearance.Options.UseBackColor = True
        Me.pnPulsanti.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.pnPulsanti.Controls.Add(Me.cmdOk)
        Me.pnPulsanti.Controls.Add(Me.cmdAnnulla)
        Me.pnPulsanti.Controls.Add(Me.cmdNuovo)
        Me.pnPulsanti.Controls.Add(Me.cmdElimina)
        Me.pnPulsanti.Dock = System.Windows.Forms.DockStyle.Right
        Me.pnPulsanti.Location = New System.Drawing.Point(420, 0)
        Me.pnPulsanti.Name = "pnPulsanti"
        Me.pnPulsanti.Size = New System.Drawing.Size(132, 240)
        Me.pnPulsanti.TabIndex = 1
        Me.pnPulsanti.Text = "pnPulsanti"
        '
        'cmdOk
        '
        Me.cmdOk.ImageText = ""
        Me.cmdOk.Location = New System.Drawing.Point(6, 6)
        Me.cmdOk.Name = "cmdOk"
        Me.cmdOk.Size = New System.Drawing.Size(120, 26)
        Me.cmdOk.TabIndex = 0
        Me.cmdOk.Text = "&Ok"
        '
        'cmdAnnulla
        '
        Me.cmdAnnulla.ImageText = ""
        Me.cmdAnnulla.Location = New System.Drawing.Point(6, 38)
        Me.cmdAnnulla.Name = "cmdAnnulla"
        Me.cmdAnnulla.Size = New System.Drawing.Size(120, 26)
        Me.cmdAnnulla.TabIndex = 1
        Me.cmdAnnulla.Text = "&Annulla"
        '
        'cmdNuovo
        '
        Me.cmdNuovo.ImageText = ""
        Me.cmdNuovo.Location = New System.Drawing.Point(6, 84)
        Me.cmdNuovo.Name = "cmdNuovo"
        Me.cmdNuovo.Size = New System.Drawing.Size(120, 26)
        Me.cmdNuovo.TabIndex = 2
        Me.cmdNuovo.Text = "&Nuova riga"
        '
        'cmdElimina
        '
        Me.cmdElimina.ImageText = ""
        Me.cmdElimina.Location = New System.Drawing.Point(6, 116)
        Me.cmdElimina.Name = "cmdElimina"
        Me.cmdElimina.Size = New System.Drawing.Size(120, 26)
        Me.cmdElimina.TabIndex = 3
        Me.cmdElimina.Text = "&Elimina riga"
        '
        'FRMDWESCL
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.ClientSize = New System.Drawing.Size(552, 240)
        Me.Controls.Add(Me.grEscl)
        Me.Controls.Add(Me.pnPulsanti)
        Me.HelpContext = ""
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FRMDWESCL"
        Me.NTSLastControlFocussed = Me.grEscl
        Me.Text = "LIMITAZIONI VISTA ESTESA"
        CType(Me.grEscl, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grvEscl, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pnPulsanti, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnPulsanti.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
