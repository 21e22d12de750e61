Partial Class FRMDWFCMB
    Inherits FRM__CHIL

    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    'Può essere modificata in Windows Form Designer.  
    'Non modificarla mediante l'editor del codice sorgente.
    Private components As System.ComponentModel.IContainer

    Public WithEvents NtsBarManager1 As NTSBarManager
    Public WithEvents barDockControlTop As DevExpress.XtraBars.BarDockControl
    Public WithEvents barDockControlBottom As DevExpress.XtraBars.BarDockControl
    Public WithEvents barDockControlLeft As DevExpress.XtraBars.BarDockControl
    Public WithEvents barDockControlRight As DevExpress.XtraBars.BarDockControl
    Public WithEvents tlbMain As NTSBar
    Public WithEvents tlbGuida As NTSBarButtonItem
    Public WithEvents tlbEsci As NTSBarButtonItem
    Public WithEvents pnFcmb As NTSPanel
    Public WithEvents grZoom As NTSGrid
    Public WithEvents grvZoom As NTSGridView
    Public WithEvents cod As NTSGridColumn
    Public WithEvents val As NTSGridColumn
    Public WithEvents cmdAnnulla As NTSButton
    Public WithEvents cmdSeleziona As NTSButton

    Public Overridable Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FRMDWFCMB))
        Me.NtsBarManager1 = New SytaVan.NTSBarManager()
        Me.tlbMain = New SytaVan.NTSBar()
        Me.tlbGuida = New SytaVan.NTSBarButtonItem()
        Me.tlbEsci = New SytaVan.NTSBarButtonItem()
        Me.barDockControlTop = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlBottom = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlLeft = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlRight = New DevExpress.XtraBars.BarDockControl()
        Me.pnFcmb = New SytaVan.NTSPanel()
        Me.cmdAnnulla = New SytaVan.NTSButton()
        Me.cmdSeleziona = New SytaVan.NTSButton()
        Me.grZoom = New SytaVan.NTSGrid()
        Me.grvZoom = New SytaVan.NTSGridView()
        Me.cod = New SytaVan.NTSGridColumn()
        Me.val = New SytaVan.NTSGridColumn()
        CType(Me.NtsBarManager1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pnFcmb, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnFcmb.SuspendLayout()
        CType(Me.grZoom, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grvZoom, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'frmPopup
        '
        Me.frmPopup.Appearance.BackColor = System.Drawing.Color.Red
        Me.frmPopup.Appearance.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.Vertical
        Me.frmPopup.Appearance.Image = CType(resources.GetObject("frmPopup.Appearance.Image"), System.Drawing.Image)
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
        'NtsBarManager1
        '
        Me.NtsBarManager1.AllowCustomization = False
        Me.NtsBarManager1.Bars.AddRange(New DevExpress.XtraBars.Bar() {Me.tlbMain})
        Me.NtsBarManager1.DockControls.Add(Me.barDockControlTop)
        Me.NtsBarManager1.DockControls.Add(Me.barDockControlBottom)
        Me.NtsBarManager1.DockControls.Add(Me.barDockControlLeft)
        Me.NtsBarManager1.DockControls.Add(Me.barDockControlRight)
        Me.NtsBarManager1.Form = Me
        Me.NtsBarManager1.Items.AddRange(New DevExpress.XtraBars.BarItem() {Me.tlbGuida, Me.tlbEsci})
        Me.NtsBarManager1.MaxItemId = 28
        '
        'tlbMain
        '
        Me.tlbMain.BarName = "tlbMain"
        Me.tlbMain.DockCol = 0
        Me.tlbMain.DockRow = 0
        Me.tlbMain.DockStyle = DevExpress.XtraBars.BarDockStyle.Top
        Me.tlbMain.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.tlbGuida, True), New DevExpress.XtraBars.LinkPersistInfo(Me.tlbEsci)})
        Me.tlbMain.OptionsBar.AllowQuickCustomization = False
        Me.tlbMain.OptionsBar.DisableClose = True
        Me.tlbMain.OptionsBar.DrawDragBorder = False
        Me.tlbMain.OptionsBar.UseWholeRow = True
        Me.tlbMain.Text = "tlbMain"
        '
        'tlbGuida
        '
        Me.tlbGuida.Caption = "Guida"
        Me.tlbGuida.Glyph = CType(resources.GetObject("tlbGuida.Glyph"), System.Drawing.Image)
        Me.tlbGuida.Id = 9
        Me.tlbGuida.Name = "tlbGuida"
        Me.tlbGuida.Visible = True
        '
        'tlbEsci
        '
        Me.tlbEsci.Caption = "Esci"
        Me.tlbEsci.Glyph = CType(resources.GetObject("tlbEsci.Glyph"), System.Drawing.Image)
        Me.tlbEsci.Id = 10
        Me.tlbEsci.Name = "tlbEsci"
        Me.tlbEsci.Visible = True
        '
        'pnFcmb
        '
        Me.pnFcmb.AllowDrop = True
        Me.pnFcmb.Appearance.BackColor = System.Drawing.Color.Transparent
        Me.pnFcmb.Appearance.Options.UseBackColor = True
        Me.pnFcmb.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.pnFcmb.Controls.Add(Me.cmdAnnulla)
        Me.pnFcmb.Controls.Add(Me.cmdSeleziona)
        Me.pnFcmb.Controls.Add(Me.grZoom)
        Me.pnFcmb.Cursor = System.Windows.Forms.Cursors.Default
        Me.pnFcmb.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnFcmb.Location = New System.Drawing.Point(0, 26)
        Me.pnFcmb.Name = "pnFcmb"
        Me.pnFcmb.NTSActiveTrasparency = True
        Me.pnFcmb.Size = New System.Drawing.Size(472, 246)
        Me.pnFcmb.TabIndex = 4
        Me.pnFcmb.Text = "NtsPanel1"
        '
        'cmdAnnulla
        '
        Me.cmdAnnulla.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdAnnulla.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdAnnulla.ImageText = ""
        Me.cmdAnnulla.Location = New System.Drawing.Point(376, 29)
        Me.cmdAnnulla.Margin = New System.Windows.Forms.Padding(3, 1, 3, 3)
        Me.cmdAnnulla.Name = "cmdAnnulla"
        Me.cmdAnnulla.Size = New System.Drawing.Size(88, 22)
        Me.cmdAnnulla.TabIndex = 6
        Me.cmdAnnulla.Text = "&Annulla"
        '
        'cmdSeleziona
        '
        Me.cmdSeleziona.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdSeleziona.ImageText = ""
        Me.cmdSeleziona.Location = New System.Drawing.Point(376, 4)
        Me.cmdSeleziona.Margin = New System.Windows.Forms.Padding(3, 1, 3, 2)
        Me.cmdSeleziona.Name = "cmdSeleziona"
        Me.cmdSeleziona.Size = New System.Drawing.Size(88, 22)
        Me.cmdSeleziona.TabIndex = 5
        Me.cmdSeleziona.Text = "&Seleziona"
        '
        'grZoom
        '
        Me.grZoom.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.grZoom.EmbeddedNavigator.Name = ""
        Me.grZoom.Location = New System.Drawing.Point(0, 0)
        Me.grZoom.MainView = Me.grvZoom
        Me.grZoom.Name = "grZoom"
        Me.grZoom.Size = New System.Drawing.Size(366, 246)
        Me.grZoom.TabIndex = 4
        Me.grZoom.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.grvZoom})
        '
        'grvZoom
        '
        Me.grvZoom.ActiveFilterEnabled = False
        Me.grvZoom.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.cod, Me.val})
        Me.grvZoom.CustomizationFormBounds = New System.Drawing.Rectangle(680, 326, 208, 170)
        Me.grvZoom.Enabled = True
        Me.grvZoom.GridControl = Me.grZoom
        Me.grvZoom.GroupFooterShowMode = DevExpress.XtraGrid.Views.Grid.GroupFooterShowMode.Hidden
        Me.grvZoom.MinRowHeight = 14
        Me.grvZoom.Name = "grvZoom"
        Me.grvZoom.NTSAllowDelete = True
        Me.grvZoom.NTSAllowInsert = True
        Me.grvZoom.NTSAllowUpdate = True
        Me.grvZoom.NTSMenuContext = Nothing
        Me.grvZoom.OptionsCustomization.AllowRowSizing = True
        Me.grvZoom.OptionsFilter.AllowFilterEditor = False
        Me.grvZoom.OptionsNavigation.EnterMoveNextColumn = True
        Me.grvZoom.OptionsNavigation.UseTabKey = False
        Me.grvZoom.OptionsSelection.EnableAppearanceFocusedRow = False
        Me.grvZoom.OptionsView.ColumnAutoWidth = False
        Me.grvZoom.OptionsView.EnableAppearanceEvenRow = True
        Me.grvZoom.OptionsView.NewItemRowPosition = DevExpress.XtraGrid.Views.Grid.NewItemRowPosition.Bottom
        Me.grvZoom.OptionsView.ShowFilterPanelMode = DevExpress.XtraGrid.Views.Base.ShowFilterPanelMode.Never
        Me.grvZoom.OptionsView.ShowGroupPanel = False
        Me.grvZoom.RowHeight = 16
        '
        'cod
        '
        Me.cod.AppearanceCell.Options.UseBackColor = True
        Me.cod.AppearanceCell.Options.UseTextOptions = True
        Me.cod.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.cod.Caption = "Codice"
        Me.cod.Enabled = True
        Me.cod.FieldName = "cod"
        Me.cod.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.DisplayText
        Me.cod.Name = "cod"
        Me.cod.NTSRepositoryComboBox = Nothing
        Me.cod.NTSRepositoryItemCheck = Nothing
        Me.cod.NTSRepositoryItemMemo = Nothing
        Me.cod.NTSRepositoryItemText = Nothing
        Me.cod.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
        Me.cod.OptionsFilter.AllowFilter = False
        Me.cod.Visible = True
        Me.cod.VisibleIndex = 0
        Me.cod.Width = 82
        '
        'val
        '
        Me.val.AppearanceCell.Options.UseBackColor = True
        Me.val.AppearanceCell.Options.UseTextOptions = True
        Me.val.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.val.Caption = "Valore"
        Me.val.Enabled = True
        Me.val.FieldName = "val"
        Me.val.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.DisplayText
        Me.val.Name = "val"
        Me.val.NTSRepositoryComboBox = Nothing
        Me.val.NTSRepositoryItemCheck = Nothing
        Me.val.NTSRepositoryItemMemo = Nothing
        Me.val.NTSRepositoryItemText = Nothing
        Me.val.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
        Me.val.OptionsFilter.AllowFilter = False
        Me.val.Visible = True
        Me.val.VisibleIndex = 1
        Me.val.Width = 247
        '
        'FRMDWFCMB
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.ClientSize = New System.Drawing.Size(472, 272)
        Me.Controls.Add(Me.pnFcmb)
        Me.Controls.Add(Me.barDockControlLeft)
        Me.Controls.Add(Me.barDockControlRight)
        Me.Controls.Add(Me.barDockControlBottom)
        Me.Controls.Add(Me.barDockControlTop)
        Me.HelpContext = ""
        Me.MinimizeBox = False
        Me.Name = "FRMDWFCMB"
        Me.Text = "ZOOM"
        CType(Me.NtsBarManager1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pnFcmb, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnFcmb.ResumeLayout(False)
        CType(Me.grZoom, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grvZoom, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
