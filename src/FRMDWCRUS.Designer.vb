Partial Class FRMDWCRUS
	Inherits FRM__CHIL

	'Form esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
	<System.Diagnostics.DebuggerNonUserCode()> _
	Protected Overrides Sub Dispose(ByVal disposing As Boolean)
		If disposing Then
			If Not (components Is Nothing) Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(disposing)
	End Sub

	'Richiesto da Progettazione Windows Form
	Private components As System.ComponentModel.IContainer

	'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
	'Può essere modificata in Progettazione Windows Form.  
	'Non modificarla nella finestra di modifica del codice.
	Public WithEvents grCrus As SytaVan.NTSGrid
	Public WithEvents grvCrus As SytaVan.NTSGridView
	Public WithEvents NtsBarManager1 As SytaVan.NTSBarManager
	Public WithEvents barDockControlTop As DevExpress.XtraBars.BarDockControl
	Public WithEvents barDockControlBottom As DevExpress.XtraBars.BarDockControl
	Public WithEvents barDockControlLeft As DevExpress.XtraBars.BarDockControl
	Public WithEvents barDockControlRight As DevExpress.XtraBars.BarDockControl
	Public WithEvents tlbMain As SytaVan.NTSBar
	Public WithEvents tlbNuovo As SytaVan.NTSBarButtonItem
	Public WithEvents tlbSalva As SytaVan.NTSBarButtonItem
	Public WithEvents tlbCancella As SytaVan.NTSBarButtonItem
	Public WithEvents tlbRipristina As SytaVan.NTSBarButtonItem
	Public WithEvents tlbZoom As SytaVan.NTSBarButtonItem
	Public WithEvents tlbGuida As SytaVan.NTSBarButtonItem
	Public WithEvents tlbEsci As SytaVan.NTSBarButtonItem
	Public WithEvents codditt As SytaVan.NTSGridColumn
	Public WithEvents dd_coddwim As SytaVan.NTSGridColumn
	Public WithEvents dd_progr As SytaVan.NTSGridColumn
	Public WithEvents dd_alias As SytaVan.NTSGridColumn
	Public WithEvents dd_massimo As SytaVan.NTSGridColumn
	Public WithEvents dd_descr As SytaVan.NTSGridColumn
	Public WithEvents dd_descr2 As SytaVan.NTSGridColumn
	Public WithEvents dd_control As SytaVan.NTSGridColumn
	Public WithEvents dd_layout As SytaVan.NTSGridColumn
	Public WithEvents dd_range1fin As SytaVan.NTSGridColumn
	Public WithEvents dd_range2fin As SytaVan.NTSGridColumn
	Public WithEvents dd_reverse As SytaVan.NTSGridColumn
	Public WithEvents dd_minimo As SytaVan.NTSGridColumn

	Public Overridable Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FRMDWCRUS))
		Me.grCrus = New SytaVan.NTSGrid
		Me.grvCrus = New SytaVan.NTSGridView
		Me.dd_reverse = New SytaVan.NTSGridColumn
		Me.codditt = New SytaVan.NTSGridColumn
		Me.dd_coddwim = New SytaVan.NTSGridColumn
		Me.dd_progr = New SytaVan.NTSGridColumn
		Me.dd_alias = New SytaVan.NTSGridColumn
		Me.dd_minimo = New SytaVan.NTSGridColumn
		Me.dd_massimo = New SytaVan.NTSGridColumn
		Me.dd_descr = New SytaVan.NTSGridColumn
		Me.dd_descr2 = New SytaVan.NTSGridColumn
		Me.dd_control = New SytaVan.NTSGridColumn
		Me.dd_layout = New SytaVan.NTSGridColumn
		Me.dd_range1fin = New SytaVan.NTSGridColumn
		Me.dd_range2fin = New SytaVan.NTSGridColumn
		Me.NtsBarManager1 = New SytaVan.NTSBarManager
		Me.tlbMain = New SytaVan.NTSBar
		Me.tlbNuovo = New SytaVan.NTSBarButtonItem
		Me.tlbSalva = New SytaVan.NTSBarButtonItem
		Me.tlbRipristina = New SytaVan.NTSBarButtonItem
		Me.tlbCancella = New SytaVan.NTSBarButtonItem
		Me.tlbZoom = New SytaVan.NTSBarButtonItem
		Me.tlbGuida = New SytaVan.NTSBarButtonItem
		Me.tlbEsci = New SytaVan.NTSBarButtonItem
		Me.barDockControlTop = New DevExpress.XtraBars.BarDockControl
		Me.barDockControlBottom = New DevExpress.XtraBars.BarDockControl
		Me.barDockControlLeft = New DevExpress.XtraBars.BarDockControl
		Me.barDockControlRight = New DevExpress.XtraBars.BarDockControl
		CType(Me.grCrus, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.grvCrus, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.NtsBarManager1, System.ComponentModel.ISupportInitialize).BeginInit()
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
		'grCrus
		'
		Me.grCrus.Dock = System.Windows.Forms.DockStyle.Fill
		Me.grCrus.EmbeddedNavigator.Name = ""
		Me.grCrus.Location = New System.Drawing.Point(0, 30)
		Me.grCrus.MainView = Me.grvCrus
		Me.grCrus.Name = "grCrus"
		Me.grCrus.Size = New System.Drawing.Size(667, 336)
		Me.grCrus.TabIndex = 0
		Me.grCrus.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.grvCrus})
		'
		'grvCrus
		'
		Me.grvCrus.ActiveFilterEnabled = False
		Me.grvCrus.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.codditt, Me.dd_coddwim, Me.dd_progr, Me.dd_alias, Me.dd_minimo, Me.dd_massimo, Me.dd_descr, Me.dd_descr2, Me.dd_control, Me.dd_layout, Me.dd_range1fin, Me.dd_range2fin, Me.dd_reverse})
		Me.grvCrus.CustomizationFormBounds = New System.Drawing.Rectangle(680, 326, 208, 170)
		Me.grvCrus.Enabled = True
		Me.grvCrus.GridControl = Me.grCrus
		Me.grvCrus.GroupFooterShowMode = DevExpress.XtraGrid.Views.Grid.GroupFooterShowMode.Hidden
		Me.grvCrus.Name = "grvCrus"
		Me.grvCrus.NTSAllowDelete = True
		Me.grvCrus.NTSAllowInsert = True
		Me.grvCrus.NTSAllowUpdate = True
		Me.grvCrus.NTSMenuContext = Nothing
		Me.grvCrus.OptionsCustomization.AllowRowSizing = True
		Me.grvCrus.OptionsFilter.AllowFilterEditor = False
		Me.grvCrus.OptionsNavigation.EnterMoveNextColumn = True
		Me.grvCrus.OptionsNavigation.UseTabKey = False
		Me.grvCrus.OptionsSelection.EnableAppearanceFocusedRow = False
		Me.grvCrus.OptionsView.ColumnAutoWidth = False
		Me.grvCrus.OptionsView.EnableAppearanceEvenRow = True
		Me.grvCrus.OptionsView.NewItemRowPosition = DevExpress.XtraGrid.Views.Grid.NewItemRowPosition.Bottom
		Me.grvCrus.OptionsView.ShowFilterPanelMode = DevExpress.XtraGrid.Views.Base.ShowFilterPanelMode.Never
		Me.grvCrus.OptionsView.ShowGroupPanel = False
		Me.grvCrus.RowHeight = 16
		'
		'dd_reverse
		'
		Me.dd_reverse.AppearanceCell.Options.UseBackColor = True
		Me.dd_reverse.AppearanceCell.Options.UseTextOptions = True
		Me.dd_reverse.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.NoWrap
		Me.dd_reverse.Caption = "Inverti rosso/verde"
		Me.dd_reverse.Enabled = True
		Me.dd_reverse.FieldName = "dd_reverse"
		Me.dd_reverse.Name = "dd_reverse"
		Me.dd_reverse.NTSRepositoryComboBox = Nothing
		Me.dd_reverse.NTSRepositoryItemCheck = Nothing
		Me.dd_reverse.NTSRepositoryItemMemo = Nothing
		Me.dd_reverse.NTSRepositoryItemText = Nothing
		Me.dd_reverse.Visible = True
		Me.dd_reverse.VisibleIndex = 9
		'
		'codditt
		'
		Me.codditt.AppearanceCell.Options.UseBackColor = True
		Me.codditt.AppearanceCell.Options.UseTextOptions = True
		Me.codditt.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.NoWrap
		Me.codditt.Caption = "Cod. ditta"
		Me.codditt.Enabled = False
		Me.codditt.FieldName = "codditt"
		Me.codditt.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.DisplayText
		Me.codditt.Name = "codditt"
		Me.codditt.NTSRepositoryComboBox = Nothing
		Me.codditt.NTSRepositoryItemCheck = Nothing
		Me.codditt.NTSRepositoryItemMemo = Nothing
		Me.codditt.NTSRepositoryItemText = Nothing
		Me.codditt.OptionsColumn.AllowEdit = False
		Me.codditt.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.False
		Me.codditt.OptionsColumn.ReadOnly = True
		Me.codditt.OptionsFilter.AllowFilter = False
		'
		'dd_coddwim
		'
		Me.dd_coddwim.AppearanceCell.Options.UseBackColor = True
		Me.dd_coddwim.AppearanceCell.Options.UseTextOptions = True
		Me.dd_coddwim.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.NoWrap
		Me.dd_coddwim.Caption = "Cod statistica"
		Me.dd_coddwim.Enabled = False
		Me.dd_coddwim.FieldName = "dd_coddwim"
		Me.dd_coddwim.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.DisplayText
		Me.dd_coddwim.Name = "dd_coddwim"
		Me.dd_coddwim.NTSRepositoryComboBox = Nothing
		Me.dd_coddwim.NTSRepositoryItemCheck = Nothing
		Me.dd_coddwim.NTSRepositoryItemMemo = Nothing
		Me.dd_coddwim.NTSRepositoryItemText = Nothing
		Me.dd_coddwim.OptionsColumn.AllowEdit = False
		Me.dd_coddwim.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.False
		Me.dd_coddwim.OptionsColumn.ReadOnly = True
		Me.dd_coddwim.OptionsFilter.AllowFilter = False
		'
		'dd_progr
		'
		Me.dd_progr.AppearanceCell.Options.UseBackColor = True
		Me.dd_progr.AppearanceCell.Options.UseTextOptions = True
		Me.dd_progr.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.NoWrap
		Me.dd_progr.Caption = "Progressivo"
		Me.dd_progr.Enabled = False
		Me.dd_progr.FieldName = "dd_progr"
		Me.dd_progr.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.DisplayText
		Me.dd_progr.Name = "dd_progr"
		Me.dd_progr.NTSRepositoryComboBox = Nothing
		Me.dd_progr.NTSRepositoryItemCheck = Nothing
		Me.dd_progr.NTSRepositoryItemMemo = Nothing
		Me.dd_progr.NTSRepositoryItemText = Nothing
		Me.dd_progr.OptionsColumn.AllowEdit = False
		Me.dd_progr.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.False
		Me.dd_progr.OptionsColumn.ReadOnly = True
		Me.dd_progr.OptionsFilter.AllowFilter = False
		'
		'dd_alias
		'
		Me.dd_alias.AppearanceCell.Options.UseBackColor = True
		Me.dd_alias.AppearanceCell.Options.UseTextOptions = True
		Me.dd_alias.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.NoWrap
		Me.dd_alias.Caption = "Alias"
		Me.dd_alias.Enabled = True
		Me.dd_alias.FieldName = "dd_alias"
		Me.dd_alias.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.DisplayText
		Me.dd_alias.Name = "dd_alias"
		Me.dd_alias.NTSRepositoryComboBox = Nothing
		Me.dd_alias.NTSRepositoryItemCheck = Nothing
		Me.dd_alias.NTSRepositoryItemMemo = Nothing
		Me.dd_alias.NTSRepositoryItemText = Nothing
		Me.dd_alias.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.False
		Me.dd_alias.OptionsFilter.AllowFilter = False
		Me.dd_alias.Visible = True
		Me.dd_alias.VisibleIndex = 0
		'
		'dd_minimo
		'
		Me.dd_minimo.AppearanceCell.Options.UseBackColor = True
		Me.dd_minimo.AppearanceCell.Options.UseTextOptions = True
		Me.dd_minimo.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.NoWrap
		Me.dd_minimo.Caption = "Minimo"
		Me.dd_minimo.Enabled = True
		Me.dd_minimo.FieldName = "dd_minimo"
		Me.dd_minimo.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.DisplayText
		Me.dd_minimo.Name = "dd_minimo"
		Me.dd_minimo.NTSRepositoryComboBox = Nothing
		Me.dd_minimo.NTSRepositoryItemCheck = Nothing
		Me.dd_minimo.NTSRepositoryItemMemo = Nothing
		Me.dd_minimo.NTSRepositoryItemText = Nothing
		Me.dd_minimo.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.False
		Me.dd_minimo.OptionsFilter.AllowFilter = False
		Me.dd_minimo.Visible = True
		Me.dd_minimo.VisibleIndex = 1
		'
		'dd_massimo
		'
		Me.dd_massimo.AppearanceCell.Options.UseBackColor = True
		Me.dd_massimo.AppearanceCell.Options.UseTextOptions = True
		Me.dd_massimo.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.NoWrap
		Me.dd_massimo.Caption = "Massimo"
		Me.dd_massimo.Enabled = True
		Me.dd_massimo.FieldName = "dd_massimo"
		Me.dd_massimo.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.DisplayText
		Me.dd_massimo.Name = "dd_massimo"
		Me.dd_massimo.NTSRepositoryComboBox = Nothing
		Me.dd_massimo.NTSRepositoryItemCheck = Nothing
		Me.dd_massimo.NTSRepositoryItemMemo = Nothing
		Me.dd_massimo.NTSRepositoryItemText = Nothing
		Me.dd_massimo.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.False
		Me.dd_massimo.OptionsFilter.AllowFilter = False
		Me.dd_massimo.Visible = True
		Me.dd_massimo.VisibleIndex = 2
		'
		'dd_descr
		'
		Me.dd_descr.AppearanceCell.Options.UseBackColor = True
		Me.dd_descr.AppearanceCell.Options.UseTextOptions = True
		Me.dd_descr.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.NoWrap
		Me.dd_descr.Caption = "Descrizione"
		Me.dd_descr.Enabled = True
		Me.dd_descr.FieldName = "dd_descr"
		Me.dd_descr.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.DisplayText
		Me.dd_descr.Name = "dd_descr"
		Me.dd_descr.NTSRepositoryComboBox = Nothing
		Me.dd_descr.NTSRepositoryItemCheck = Nothing
		Me.dd_descr.NTSRepositoryItemMemo = Nothing
		Me.dd_descr.NTSRepositoryItemText = Nothing
		Me.dd_descr.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.False
		Me.dd_descr.OptionsFilter.AllowFilter = False
		Me.dd_descr.Visible = True
		Me.dd_descr.VisibleIndex = 3
		'
		'dd_descr2
		'
		Me.dd_descr2.AppearanceCell.Options.UseBackColor = True
		Me.dd_descr2.AppearanceCell.Options.UseTextOptions = True
		Me.dd_descr2.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.NoWrap
		Me.dd_descr2.Caption = "Descrizione2"
		Me.dd_descr2.Enabled = True
		Me.dd_descr2.FieldName = "dd_descr2"
		Me.dd_descr2.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.DisplayText
		Me.dd_descr2.Name = "dd_descr2"
		Me.dd_descr2.NTSRepositoryComboBox = Nothing
		Me.dd_descr2.NTSRepositoryItemCheck = Nothing
		Me.dd_descr2.NTSRepositoryItemMemo = Nothing
		Me.dd_descr2.NTSRepositoryItemText = Nothing
		Me.dd_descr2.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.False
		Me.dd_descr2.OptionsFilter.AllowFilter = False
		Me.dd_descr2.Visible = True
		Me.dd_descr2.VisibleIndex = 4
		'
		'dd_control
		'
		Me.dd_control.AppearanceCell.Options.UseBackColor = True
		Me.dd_control.AppearanceCell.Options.UseTextOptions = True
		Me.dd_control.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.NoWrap
		Me.dd_control.Caption = "Nome controllo"
		Me.dd_control.Enabled = True
		Me.dd_control.FieldName = "dd_control"
		Me.dd_control.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.DisplayText
		Me.dd_control.Name = "dd_control"
		Me.dd_control.NTSRepositoryComboBox = Nothing
		Me.dd_control.NTSRepositoryItemCheck = Nothing
		Me.dd_control.NTSRepositoryItemMemo = Nothing
		Me.dd_control.NTSRepositoryItemText = Nothing
		Me.dd_control.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.False
		Me.dd_control.OptionsFilter.AllowFilter = False
		Me.dd_control.Visible = True
		Me.dd_control.VisibleIndex = 5
		'
		'dd_layout
		'
		Me.dd_layout.AppearanceCell.Options.UseBackColor = True
		Me.dd_layout.AppearanceCell.Options.UseTextOptions = True
		Me.dd_layout.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.NoWrap
		Me.dd_layout.Caption = "Layout cruscotto"
		Me.dd_layout.Enabled = True
		Me.dd_layout.FieldName = "dd_layout"
		Me.dd_layout.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.DisplayText
		Me.dd_layout.Name = "dd_layout"
		Me.dd_layout.NTSRepositoryComboBox = Nothing
		Me.dd_layout.NTSRepositoryItemCheck = Nothing
		Me.dd_layout.NTSRepositoryItemMemo = Nothing
		Me.dd_layout.NTSRepositoryItemText = Nothing
		Me.dd_layout.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.False
		Me.dd_layout.OptionsFilter.AllowFilter = False
		Me.dd_layout.Visible = True
		Me.dd_layout.VisibleIndex = 6
		'
		'dd_range1fin
		'
		Me.dd_range1fin.AppearanceCell.Options.UseBackColor = True
		Me.dd_range1fin.AppearanceCell.Options.UseTextOptions = True
		Me.dd_range1fin.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.NoWrap
		Me.dd_range1fin.Caption = "Scagl. 1 fine"
		Me.dd_range1fin.Enabled = True
		Me.dd_range1fin.FieldName = "dd_range1fin"
		Me.dd_range1fin.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.DisplayText
		Me.dd_range1fin.Name = "dd_range1fin"
		Me.dd_range1fin.NTSRepositoryComboBox = Nothing
		Me.dd_range1fin.NTSRepositoryItemCheck = Nothing
		Me.dd_range1fin.NTSRepositoryItemMemo = Nothing
		Me.dd_range1fin.NTSRepositoryItemText = Nothing
		Me.dd_range1fin.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.False
		Me.dd_range1fin.OptionsFilter.AllowFilter = False
		Me.dd_range1fin.Visible = True
		Me.dd_range1fin.VisibleIndex = 7
		'
		'dd_range2fin
		'
		Me.dd_range2fin.AppearanceCell.Options.UseBackColor = True
		Me.dd_range2fin.AppearanceCell.Options.UseTextOptions = True
		Me.dd_range2fin.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.NoWrap
		Me.dd_range2fin.Caption = "Scagl. 2 fine"
		Me.dd_range2fin.Enabled = True
		Me.dd_range2fin.FieldName = "dd_range2fin"
		Me.dd_range2fin.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.DisplayText
		Me.dd_range2fin.Name = "dd_range2fin"
		Me.dd_range2fin.NTSRepositoryComboBox = Nothing
		Me.dd_range2fin.NTSRepositoryItemCheck = Nothing
		Me.dd_range2fin.NTSRepositoryItemMemo = Nothing
		Me.dd_range2fin.NTSRepositoryItemText = Nothing
		Me.dd_range2fin.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.False
		Me.dd_range2fin.OptionsFilter.AllowFilter = False
		Me.dd_range2fin.Visible = True
		Me.dd_range2fin.VisibleIndex = 8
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
		Me.NtsBarManager1.Items.AddRange(New DevExpress.XtraBars.BarItem() {Me.tlbNuovo, Me.tlbSalva, Me.tlbCancella, Me.tlbRipristina, Me.tlbZoom, Me.tlbGuida, Me.tlbEsci})
		Me.NtsBarManager1.MaxItemId = 16
		'
		'tlbMain
		'
		Me.tlbMain.BarName = "tlbMain"
		Me.tlbMain.DockCol = 0
		Me.tlbMain.DockRow = 0
		Me.tlbMain.DockStyle = DevExpress.XtraBars.BarDockStyle.Top
		Me.tlbMain.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.tlbNuovo), New DevExpress.XtraBars.LinkPersistInfo(Me.tlbSalva), New DevExpress.XtraBars.LinkPersistInfo(Me.tlbRipristina), New DevExpress.XtraBars.LinkPersistInfo(Me.tlbCancella), New DevExpress.XtraBars.LinkPersistInfo(Me.tlbZoom), New DevExpress.XtraBars.LinkPersistInfo(Me.tlbGuida, True), New DevExpress.XtraBars.LinkPersistInfo(Me.tlbEsci)})
		Me.tlbMain.OptionsBar.AllowQuickCustomization = False
		Me.tlbMain.OptionsBar.DisableClose = True
		Me.tlbMain.OptionsBar.DrawDragBorder = False
		Me.tlbMain.OptionsBar.UseWholeRow = True
		Me.tlbMain.Text = "tlbMain"
		'
		'tlbNuovo
		'
		Me.tlbNuovo.Caption = "Nuovo"
		Me.tlbNuovo.Glyph = CType(resources.GetObject("tlbNuovo.Glyph"), System.Drawing.Image)
		Me.tlbNuovo.Id = 0
		Me.tlbNuovo.ItemShortcut = New DevExpress.XtraBars.BarShortcut(System.Windows.Forms.Keys.F2)
		Me.tlbNuovo.Name = "tlbNuovo"
		Me.tlbNuovo.Visible = True
		'
		'tlbSalva
		'
		Me.tlbSalva.Caption = "Salva"
		Me.tlbSalva.Glyph = CType(resources.GetObject("tlbSalva.Glyph"), System.Drawing.Image)
		Me.tlbSalva.Id = 1
		Me.tlbSalva.ItemShortcut = New DevExpress.XtraBars.BarShortcut(System.Windows.Forms.Keys.F9)
		Me.tlbSalva.Name = "tlbSalva"
		Me.tlbSalva.Visible = True
		'
		'tlbRipristina
		'
		Me.tlbRipristina.Caption = "Ripristina"
		Me.tlbRipristina.Glyph = CType(resources.GetObject("tlbRipristina.Glyph"), System.Drawing.Image)
		Me.tlbRipristina.Id = 3
		Me.tlbRipristina.ItemShortcut = New DevExpress.XtraBars.BarShortcut(System.Windows.Forms.Keys.F8)
		Me.tlbRipristina.Name = "tlbRipristina"
		Me.tlbRipristina.Visible = True
		'
		'tlbCancella
		'
		Me.tlbCancella.Caption = "Cancella"
		Me.tlbCancella.Glyph = CType(resources.GetObject("tlbCancella.Glyph"), System.Drawing.Image)
		Me.tlbCancella.Id = 2
		Me.tlbCancella.ItemShortcut = New DevExpress.XtraBars.BarShortcut(System.Windows.Forms.Keys.F4)
		Me.tlbCancella.Name = "tlbCancella"
		Me.tlbCancella.Visible = True
		'
		'tlbZoom
		'
		Me.tlbZoom.Caption = "Zoom"
		Me.tlbZoom.Glyph = CType(resources.GetObject("tlbZoom.Glyph"), System.Drawing.Image)
		Me.tlbZoom.Id = 4
		Me.tlbZoom.ItemShortcut = New DevExpress.XtraBars.BarShortcut(System.Windows.Forms.Keys.F5)
		Me.tlbZoom.Name = "tlbZoom"
		Me.tlbZoom.Visible = True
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
		'FRMDWCRUS
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
		Me.ClientSize = New System.Drawing.Size(667, 366)
		Me.Controls.Add(Me.grCrus)
		Me.Controls.Add(Me.barDockControlLeft)
		Me.Controls.Add(Me.barDockControlRight)
		Me.Controls.Add(Me.barDockControlBottom)
		Me.Controls.Add(Me.barDockControlTop)
		Me.HelpContext = ""
		Me.MinimizeBox = False
		Me.Name = "FRMDWCRUS"
		Me.NTSLastControlFocussed = Me.grCrus
		Me.Text = "IMPOSTAZIONE CRUSCOTTI"
		CType(Me.grCrus, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.grvCrus, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.NtsBarManager1, System.ComponentModel.ISupportInitialize).EndInit()
		Me.ResumeLayout(False)

	End Sub
End Class
