Imports SytaVan.CLN__STD
Imports SytaVan.CLN_SQL
Partial Class FRMDWQVDA
    Inherits SytaVan.FRM__CHIL

#Region " Codice generato dalla Progettazione Windows Form "

    Private Sub InitializeComponentPart3()
        '
        'xx_cliorder
        '
        Me.xx_cliorder.AppearanceCell.Options.UseTextOptions = True
        Me.xx_cliorder.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.xx_cliorder.Caption = "Ordine"
        Me.xx_cliorder.Enabled = True
        Me.xx_cliorder.FieldName = "xx_cliorder"
        Me.xx_cliorder.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.Display
        Me.xx_cliorder.Name = "xx_cliorder"
        Me.xx_cliorder.NTSRepositoryComboBox = Nothing
        Me.xx_cliorder.NTSRepositoryItemCheck = Nothing
        Me.xx_cliorder.NTSRepositoryItemMemo = Nothing
        Me.xx_cliorder.NTSRepositoryItemText = Nothing
        Me.xx_cliorder.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
        Me.xx_cliorder.OptionsFilter.AllowFilter = False
        '
        'cli_tipo
        '
        Me.cli_tipo.AppearanceCell.Options.UseBackColor = True
        Me.cli_tipo.AppearanceCell.Options.UseTextOptions = True
        Me.cli_tipo.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.cli_tipo.Caption = "Tipo"
        Me.cli_tipo.Enabled = True
        Me.cli_tipo.FieldName = "cli_tipo"
        Me.cli_tipo.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.Display
        Me.cli_tipo.Name = "cli_tipo"
        Me.cli_tipo.NTSRepositoryComboBox = Nothing
        Me.cli_tipo.NTSRepositoryItemCheck = Nothing
        Me.cli_tipo.NTSRepositoryItemMemo = Nothing
        Me.cli_tipo.NTSRepositoryItemText = Nothing
        Me.cli_tipo.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
        Me.cli_tipo.OptionsFilter.AllowFilter = False
        '
        'cli_fieldname
        '
        Me.cli_fieldname.AppearanceCell.Options.UseBackColor = True
        Me.cli_fieldname.AppearanceCell.Options.UseTextOptions = True
        Me.cli_fieldname.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.cli_fieldname.Caption = "DataField"
        Me.cli_fieldname.Enabled = False
        Me.cli_fieldname.FieldName = "cli_fieldname"
        Me.cli_fieldname.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.Display
        Me.cli_fieldname.Name = "cli_fieldname"
        Me.cli_fieldname.NTSRepositoryComboBox = Nothing
        Me.cli_fieldname.NTSRepositoryItemCheck = Nothing
        Me.cli_fieldname.NTSRepositoryItemMemo = Nothing
        Me.cli_fieldname.NTSRepositoryItemText = Nothing
        Me.cli_fieldname.OptionsColumn.AllowEdit = False
        Me.cli_fieldname.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
        Me.cli_fieldname.OptionsColumn.ReadOnly = True
        Me.cli_fieldname.OptionsFilter.AllowFilter = False
        '
        'cli_fieldnamd
        '
        Me.cli_fieldnamd.AppearanceCell.Options.UseBackColor = True
        Me.cli_fieldnamd.AppearanceCell.Options.UseTextOptions = True
        Me.cli_fieldnamd.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.cli_fieldnamd.Caption = "Des. DataField"
        Me.cli_fieldnamd.Enabled = False
        Me.cli_fieldnamd.FieldName = "cli_fieldnamd"
        Me.cli_fieldnamd.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.Display
        Me.cli_fieldnamd.Name = "cli_fieldnamd"
        Me.cli_fieldnamd.NTSRepositoryComboBox = Nothing
        Me.cli_fieldnamd.NTSRepositoryItemCheck = Nothing
        Me.cli_fieldnamd.NTSRepositoryItemMemo = Nothing
        Me.cli_fieldnamd.NTSRepositoryItemText = Nothing
        Me.cli_fieldnamd.OptionsColumn.AllowEdit = False
        Me.cli_fieldnamd.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
        Me.cli_fieldnamd.OptionsColumn.ReadOnly = True
        Me.cli_fieldnamd.OptionsFilter.AllowFilter = False
        '
        'xx_clinascondi
        '
        Me.xx_clinascondi.AppearanceCell.Options.UseBackColor = True
        Me.xx_clinascondi.AppearanceCell.Options.UseTextOptions = True
        Me.xx_clinascondi.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.xx_clinascondi.Caption = "Nascondi"
        Me.xx_clinascondi.Enabled = True
        Me.xx_clinascondi.FieldName = "xx_clinascondi"
        Me.xx_clinascondi.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.Display
        Me.xx_clinascondi.Name = "xx_clinascondi"
        Me.xx_clinascondi.NTSRepositoryComboBox = Nothing
        Me.xx_clinascondi.NTSRepositoryItemCheck = Nothing
        Me.xx_clinascondi.NTSRepositoryItemMemo = Nothing
        Me.xx_clinascondi.NTSRepositoryItemText = Nothing
        Me.xx_clinascondi.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
        Me.xx_clinascondi.OptionsFilter.AllowFilter = False
        Me.xx_clinascondi.Visible = True
        Me.xx_clinascondi.VisibleIndex = 3
        '
        'pnDocu
        '
        Me.pnDocu.AllowDrop = True
        Me.pnDocu.Appearance.BackColor = System.Drawing.Color.Transparent
        Me.pnDocu.Appearance.Options.UseBackColor = True
        Me.pnDocu.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.pnDocu.Controls.Add(Me.fmDocumento)
        Me.pnDocu.Cursor = System.Windows.Forms.Cursors.Default
        Me.pnDocu.Location = New System.Drawing.Point(294, 182)
        Me.pnDocu.LookAndFeel.Style = DevExpress.LookAndFeel.LookAndFeelStyle.UltraFlat
        Me.pnDocu.LookAndFeel.UseDefaultLookAndFeel = False
        Me.pnDocu.Name = "pnDocu"
        Me.pnDocu.NTSActiveTrasparency = True
        Me.pnDocu.Size = New System.Drawing.Size(294, 182)
        Me.pnDocu.TabIndex = 1
        Me.pnDocu.Text = "NtsPanel1"
        '
        'fmDocumento
        '
        Me.fmDocumento.AllowDrop = True
        Me.fmDocumento.Appearance.BackColor = System.Drawing.Color.Transparent
        Me.fmDocumento.Appearance.Options.UseBackColor = True
        Me.fmDocumento.Controls.Add(Me.grDocu)
        Me.fmDocumento.Cursor = System.Windows.Forms.Cursors.Default
        Me.fmDocumento.Dock = System.Windows.Forms.DockStyle.Fill
        Me.fmDocumento.Location = New System.Drawing.Point(0, 0)
        Me.fmDocumento.Name = "fmDocumento"
        Me.fmDocumento.Size = New System.Drawing.Size(294, 182)
        Me.fmDocumento.TabIndex = 1
        Me.fmDocumento.Text = "Documento:"
        '
        'grDocu
        '
        Me.grDocu.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grDocu.EmbeddedNavigator.Name = ""
        Me.grDocu.Location = New System.Drawing.Point(2, 20)
        Me.grDocu.MainView = Me.grvDocu
        Me.grDocu.Name = "grDocu"
        Me.grDocu.Size = New System.Drawing.Size(290, 160)
        Me.grDocu.TabIndex = 1
        Me.grDocu.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.grvDocu})
        '
        'grvDocu
        '
        Me.grvDocu.ActiveFilterEnabled = False
        Me.grvDocu.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.doc_coddimd, Me.xx_docselez, Me.doc_desdimd, Me.xx_docvalcombo, Me.doc_flcombo, Me.xx_docorder, Me.doc_tipo, Me.doc_fieldname, Me.doc_fieldnamd, Me.xx_docnascondi})
        Me.grvDocu.Enabled = True
        Me.grvDocu.GridControl = Me.grDocu
        Me.grvDocu.GroupFooterShowMode = DevExpress.XtraGrid.Views.Grid.GroupFooterShowMode.Hidden
        Me.grvDocu.MinRowHeight = 14
        Me.grvDocu.Name = "grvDocu"
        Me.grvDocu.NTSAllowDelete = True
        Me.grvDocu.NTSAllowInsert = True
        Me.grvDocu.NTSAllowUpdate = True
        Me.grvDocu.NTSMenuContext = Nothing
        Me.grvDocu.OptionsCustomization.AllowRowSizing = True
        Me.grvDocu.OptionsFilter.AllowFilterEditor = False
        Me.grvDocu.OptionsNavigation.EnterMoveNextColumn = True
        Me.grvDocu.OptionsNavigation.UseTabKey = False
        Me.grvDocu.OptionsSelection.EnableAppearanceFocusedRow = False
        Me.grvDocu.OptionsView.ColumnAutoWidth = False
        Me.grvDocu.OptionsView.NewItemRowPosition = DevExpress.XtraGrid.Views.Grid.NewItemRowPosition.Bottom
        Me.grvDocu.OptionsView.ShowFilterPanelMode = DevExpress.XtraGrid.Views.Base.ShowFilterPanelMode.Never
        Me.grvDocu.OptionsView.ShowGroupPanel = False
        Me.grvDocu.RowHeight = 14
        '
        'doc_coddimd
        '
        Me.doc_coddimd.AppearanceCell.Options.UseBackColor = True
        Me.doc_coddimd.AppearanceCell.Options.UseTextOptions = True
        Me.doc_coddimd.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.doc_coddimd.Caption = "Progressivo"
        Me.doc_coddimd.Enabled = False
        Me.doc_coddimd.FieldName = "doc_coddimd"
        Me.doc_coddimd.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.Display
        Me.doc_coddimd.Name = "doc_coddimd"
        Me.doc_coddimd.NTSRepositoryComboBox = Nothing
        Me.doc_coddimd.NTSRepositoryItemCheck = Nothing
        Me.doc_coddimd.NTSRepositoryItemMemo = Nothing
        Me.doc_coddimd.NTSRepositoryItemText = Nothing
        Me.doc_coddimd.OptionsColumn.AllowEdit = False
        Me.doc_coddimd.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
        Me.doc_coddimd.OptionsColumn.ReadOnly = True
        Me.doc_coddimd.OptionsFilter.AllowFilter = False
        '
        'xx_docselez
        '
        Me.xx_docselez.AppearanceCell.Options.UseBackColor = True
        Me.xx_docselez.AppearanceCell.Options.UseTextOptions = True
        Me.xx_docselez.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.xx_docselez.Caption = "Selezione"
        Me.xx_docselez.Enabled = True
        Me.xx_docselez.FieldName = "xx_docselez"
        Me.xx_docselez.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.Display
        Me.xx_docselez.Name = "xx_docselez"
        Me.xx_docselez.NTSRepositoryComboBox = Nothing
        Me.xx_docselez.NTSRepositoryItemCheck = Nothing
        Me.xx_docselez.NTSRepositoryItemMemo = Nothing
        Me.xx_docselez.NTSRepositoryItemText = Nothing
        Me.xx_docselez.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
        Me.xx_docselez.OptionsFilter.AllowFilter = False
        Me.xx_docselez.Visible = True
        Me.xx_docselez.VisibleIndex = 0
        '
        'doc_desdimd
        '
        Me.doc_desdimd.AppearanceCell.Options.UseBackColor = True
        Me.doc_desdimd.AppearanceCell.Options.UseTextOptions = True
        Me.doc_desdimd.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.doc_desdimd.Caption = "Descrizione"
        Me.doc_desdimd.Enabled = False
        Me.doc_desdimd.FieldName = "doc_desdimd"
        Me.doc_desdimd.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.Display
        Me.doc_desdimd.Name = "doc_desdimd"
        Me.doc_desdimd.NTSRepositoryComboBox = Nothing
        Me.doc_desdimd.NTSRepositoryItemCheck = Nothing
        Me.doc_desdimd.NTSRepositoryItemMemo = Nothing
        Me.doc_desdimd.NTSRepositoryItemText = Nothing
        Me.doc_desdimd.OptionsColumn.AllowEdit = False
        Me.doc_desdimd.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
        Me.doc_desdimd.OptionsColumn.ReadOnly = True
        Me.doc_desdimd.OptionsFilter.AllowFilter = False
        Me.doc_desdimd.Visible = True
        Me.doc_desdimd.VisibleIndex = 1
        '
        'xx_docvalcombo
        '
        Me.xx_docvalcombo.AppearanceCell.Options.UseBackColor = True
        Me.xx_docvalcombo.AppearanceCell.Options.UseTextOptions = True
        Me.xx_docvalcombo.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.xx_docvalcombo.Caption = "Codice/Descr"
        Me.xx_docvalcombo.Enabled = True
        Me.xx_docvalcombo.FieldName = "xx_docvalcombo"
        Me.xx_docvalcombo.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.Display
        Me.xx_docvalcombo.Name = "xx_docvalcombo"
        Me.xx_docvalcombo.NTSRepositoryComboBox = Nothing
        Me.xx_docvalcombo.NTSRepositoryItemCheck = Nothing
        Me.xx_docvalcombo.NTSRepositoryItemMemo = Nothing
        Me.xx_docvalcombo.NTSRepositoryItemText = Nothing
        Me.xx_docvalcombo.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
        Me.xx_docvalcombo.OptionsFilter.AllowFilter = False
        Me.xx_docvalcombo.Visible = True
        Me.xx_docvalcombo.VisibleIndex = 2
        '
        'doc_flcombo
        '
        Me.doc_flcombo.AppearanceCell.Options.UseBackColor = True
        Me.doc_flcombo.AppearanceCell.Options.UseTextOptions = True
        Me.doc_flcombo.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.doc_flcombo.Caption = "combo S combo N"
        Me.doc_flcombo.Enabled = True
        Me.doc_flcombo.FieldName = "doc_flcombo"
        Me.doc_flcombo.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.Display
        Me.doc_flcombo.Name = "doc_flcombo"
        Me.doc_flcombo.NTSRepositoryComboBox = Nothing
        Me.doc_flcombo.NTSRepositoryItemCheck = Nothing
        Me.doc_flcombo.NTSRepositoryItemMemo = Nothing
        Me.doc_flcombo.NTSRepositoryItemText = Nothing
        Me.doc_flcombo.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
        Me.doc_flcombo.OptionsFilter.AllowFilter = False
        '
        'xx_docorder
        '
        Me.xx_docorder.AppearanceCell.Options.UseBackColor = True
        Me.xx_docorder.AppearanceCell.Options.UseTextOptions = True
        Me.xx_docorder.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.xx_docorder.Caption = "Ordine"
        Me.xx_docorder.Enabled = True
        Me.xx_docorder.FieldName = "xx_docorder"
        Me.xx_docorder.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.Display
        Me.xx_docorder.Name = "xx_docorder"
        Me.xx_docorder.NTSRepositoryComboBox = Nothing
        Me.xx_docorder.NTSRepositoryItemCheck = Nothing
        Me.xx_docorder.NTSRepositoryItemMemo = Nothing
        Me.xx_docorder.NTSRepositoryItemText = Nothing
        Me.xx_docorder.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
        Me.xx_docorder.OptionsFilter.AllowFilter = False
        '
        'doc_tipo
        '
        Me.doc_tipo.AppearanceCell.Options.UseBackColor = True
        Me.doc_tipo.AppearanceCell.Options.UseTextOptions = True
        Me.doc_tipo.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.doc_tipo.Caption = "Tipo"
        Me.doc_tipo.Enabled = True
        Me.doc_tipo.FieldName = "doc_tipo"
        Me.doc_tipo.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.Display
        Me.doc_tipo.Name = "doc_tipo"
        Me.doc_tipo.NTSRepositoryComboBox = Nothing
        Me.doc_tipo.NTSRepositoryItemCheck = Nothing
        Me.doc_tipo.NTSRepositoryItemMemo = Nothing
        Me.doc_tipo.NTSRepositoryItemText = Nothing
        Me.doc_tipo.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
        Me.doc_tipo.OptionsFilter.AllowFilter = False
        '
        'doc_fieldname
        '
        Me.doc_fieldname.AppearanceCell.Options.UseBackColor = True
        Me.doc_fieldname.AppearanceCell.Options.UseTextOptions = True
        Me.doc_fieldname.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.doc_fieldname.Caption = "DataField"
        Me.doc_fieldname.Enabled = False
        Me.doc_fieldname.FieldName = "doc_fieldname"
        Me.doc_fieldname.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.Display
        Me.doc_fieldname.Name = "doc_fieldname"
        Me.doc_fieldname.NTSRepositoryComboBox = Nothing
        Me.doc_fieldname.NTSRepositoryItemCheck = Nothing
        Me.doc_fieldname.NTSRepositoryItemMemo = Nothing
        Me.doc_fieldname.NTSRepositoryItemText = Nothing
        Me.doc_fieldname.OptionsColumn.AllowEdit = False
        Me.doc_fieldname.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
        Me.doc_fieldname.OptionsColumn.ReadOnly = True
        Me.doc_fieldname.OptionsFilter.AllowFilter = False
        '
        'doc_fieldnamd
        '
        Me.doc_fieldnamd.AppearanceCell.Options.UseBackColor = True
        Me.doc_fieldnamd.AppearanceCell.Options.UseTextOptions = True
        Me.doc_fieldnamd.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.doc_fieldnamd.Caption = "Des. DataField"
        Me.doc_fieldnamd.Enabled = False
        Me.doc_fieldnamd.FieldName = "doc_fieldnamd"
        Me.doc_fieldnamd.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.Display
        Me.doc_fieldnamd.Name = "doc_fieldnamd"
        Me.doc_fieldnamd.NTSRepositoryComboBox = Nothing
        Me.doc_fieldnamd.NTSRepositoryItemCheck = Nothing
        Me.doc_fieldnamd.NTSRepositoryItemMemo = Nothing
        Me.doc_fieldnamd.NTSRepositoryItemText = Nothing
        Me.doc_fieldnamd.OptionsColumn.AllowEdit = False
        Me.doc_fieldnamd.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
        Me.doc_fieldnamd.OptionsColumn.ReadOnly = True
        Me.doc_fieldnamd.OptionsFilter.AllowFilter = False
        '
        'xx_docnascondi
        '
        Me.xx_docnascondi.AppearanceCell.Options.UseBackColor = True
        Me.xx_docnascondi.AppearanceCell.Options.UseTextOptions = True
        Me.xx_docnascondi.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.xx_docnascondi.Caption = "Nascondi"
        Me.xx_docnascondi.Enabled = True
        Me.xx_docnascondi.FieldName = "xx_docnascondi"
        Me.xx_docnascondi.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.Display
        Me.xx_docnascondi.Name = "xx_docnascondi"
        Me.xx_docnascondi.NTSRepositoryComboBox = Nothing
        Me.xx_docnascondi.NTSRepositoryItemCheck = Nothing
        Me.xx_docnascondi.NTSRepositoryItemMemo = Nothing
        Me.xx_docnascondi.NTSRepositoryItemText = Nothing
        Me.xx_docnascondi.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
        Me.xx_docnascondi.OptionsFilter.AllowFilter = False
        Me.xx_docnascondi.Visible = True
        Me.xx_docnascondi.VisibleIndex = 3
        '
        'pnPer
        '
        Me.pnPer.AllowDrop = True
        Me.pnPer.Appearance.BackColor = System.Drawing.Color.Transparent
        Me.pnPer.Appearance.Options.UseBackColor = True
        Me.pnPer.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.pnPer.Controls.Add(Me.fmPeriodo)
        Me.pnPer.Cursor = System.Windows.Forms.Cursors.Default
        Me.pnPer.Location = New System.Drawing.Point(0, 0)
        Me.pnPer.LookAndFeel.Style = DevExpress.LookAndFeel.LookAndFeelStyle.UltraFlat
        Me.pnPer.LookAndFeel.UseDefaultLookAndFeel = False
        Me.pnPer.Name = "pnPer"
        Me.pnPer.NTSActiveTrasparency = True
        Me.pnPer.Size = New System.Drawing.Size(294, 182)
        Me.pnPer.TabIndex = 0
        Me.pnPer.Text = "NtsPanel1"
        '
        'fmPeriodo
        '
        Me.fmPeriodo.AllowDrop = True
        Me.fmPeriodo.Appearance.BackColor = System.Drawing.Color.Transparent
        Me.fmPeriodo.Appearance.Options.UseBackColor = True
        Me.fmPeriodo.Controls.Add(Me.grPer)
        Me.fmPeriodo.Cursor = System.Windows.Forms.Cursors.Default
        Me.fmPeriodo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.fmPeriodo.Location = New System.Drawing.Point(0, 0)
        Me.fmPeriodo.Name = "fmPeriodo"
        Me.fmPeriodo.Size = New System.Drawing.Size(294, 182)
        Me.fmPeriodo.TabIndex = 1
        Me.fmPeriodo.Text = "Periodo:"
        '
        'grPer
        '
        Me.grPer.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grPer.EmbeddedNavigator.Name = ""
        Me.grPer.Location = New System.Drawing.Point(2, 20)
        Me.grPer.MainView = Me.grvPer
        Me.grPer.Name = "grPer"
        Me.grPer.Size = New System.Drawing.Size(290, 160)
        Me.grPer.TabIndex = 0
        Me.grPer.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.grvPer})
        '
        'grvPer
        '
        Me.grvPer.ActiveFilterEnabled = False
        Me.grvPer.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.per_coddimd, Me.xx_perselez, Me.per_desdimd, Me.xx_pervalcombo, Me.per_flcombo, Me.xx_perorder, Me.per_tipo, Me.per_fieldname, Me.per_fieldnamd, Me.xx_pernascondi})
        Me.grvPer.Enabled = True
        Me.grvPer.GridControl = Me.grPer
        Me.grvPer.GroupFooterShowMode = DevExpress.XtraGrid.Views.Grid.GroupFooterShowMode.Hidden
        Me.grvPer.MinRowHeight = 14
        Me.grvPer.Name = "grvPer"
        Me.grvPer.NTSAllowDelete = True
        Me.grvPer.NTSAllowInsert = True
        Me.grvPer.NTSAllowUpdate = True
        Me.grvPer.NTSMenuContext = Nothing
        Me.grvPer.OptionsCustomization.AllowRowSizing = True
        Me.grvPer.OptionsFilter.AllowFilterEditor = False
        Me.grvPer.OptionsNavigation.EnterMoveNextColumn = True
        Me.grvPer.OptionsNavigation.UseTabKey = False
        Me.grvPer.OptionsSelection.EnableAppearanceFocusedRow = False
        Me.grvPer.OptionsView.ColumnAutoWidth = False
        Me.grvPer.OptionsView.NewItemRowPosition = DevExpress.XtraGrid.Views.Grid.NewItemRowPosition.Bottom
        Me.grvPer.OptionsView.ShowFilterPanelMode = DevExpress.XtraGrid.Views.Base.ShowFilterPanelMode.Never
        Me.grvPer.OptionsView.ShowGroupPanel = False
        Me.grvPer.RowHeight = 14
        '
        'per_coddimd
        '
        Me.per_coddimd.AppearanceCell.Options.UseBackColor = True
        Me.per_coddimd.AppearanceCell.Options.UseTextOptions = True
        Me.per_coddimd.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.per_coddimd.Caption = "Progressivo"
        Me.per_coddimd.Enabled = False
        Me.per_coddimd.FieldName = "per_coddimd"
        Me.per_coddimd.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.Display
        Me.per_coddimd.Name = "per_coddimd"
        Me.per_coddimd.NTSRepositoryComboBox = Nothing
        Me.per_coddimd.NTSRepositoryItemCheck = Nothing
        Me.per_coddimd.NTSRepositoryItemMemo = Nothing
        Me.per_coddimd.NTSRepositoryItemText = Nothing
        Me.per_coddimd.OptionsColumn.AllowEdit = False
        Me.per_coddimd.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
        Me.per_coddimd.OptionsColumn.ReadOnly = True
        Me.per_coddimd.OptionsFilter.AllowFilter = False
        '
        'xx_perselez
        '
        Me.xx_perselez.AppearanceCell.Options.UseBackColor = True
        Me.xx_perselez.AppearanceCell.Options.UseTextOptions = True
        Me.xx_perselez.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.xx_perselez.Caption = "Selezione"
        Me.xx_perselez.Enabled = True
        Me.xx_perselez.FieldName = "xx_perselez"
        Me.xx_perselez.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.Display
        Me.xx_perselez.Name = "xx_perselez"
        Me.xx_perselez.NTSRepositoryComboBox = Nothing
        Me.xx_perselez.NTSRepositoryItemCheck = Nothing
        Me.xx_perselez.NTSRepositoryItemMemo = Nothing
        Me.xx_perselez.NTSRepositoryItemText = Nothing
        Me.xx_perselez.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
        Me.xx_perselez.OptionsFilter.AllowFilter = False
        Me.xx_perselez.Visible = True
        Me.xx_perselez.VisibleIndex = 0
        '
        'per_desdimd
        '
        Me.per_desdimd.AppearanceCell.Options.UseBackColor = True
        Me.per_desdimd.AppearanceCell.Options.UseTextOptions = True
        Me.per_desdimd.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.per_desdimd.Caption = "Descrizione"
        Me.per_desdimd.Enabled = False
        Me.per_desdimd.FieldName = "per_desdimd"
        Me.per_desdimd.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.Display
        Me.per_desdimd.Name = "per_desdimd"
        Me.per_desdimd.NTSRepositoryComboBox = Nothing
        Me.per_desdimd.NTSRepositoryItemCheck = Nothing
        Me.per_desdimd.NTSRepositoryItemMemo = Nothing
        Me.per_desdimd.NTSRepositoryItemText = Nothing
        Me.per_desdimd.OptionsColumn.AllowEdit = False
        Me.per_desdimd.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
        Me.per_desdimd.OptionsColumn.ReadOnly = True
        Me.per_desdimd.OptionsFilter.AllowFilter = False
        Me.per_desdimd.Visible = True
        Me.per_desdimd.VisibleIndex = 1
        '
        'xx_pervalcombo
        '
        Me.xx_pervalcombo.AppearanceCell.Options.UseBackColor = True
        Me.xx_pervalcombo.AppearanceCell.Options.UseTextOptions = True
        Me.xx_pervalcombo.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.xx_pervalcombo.Caption = "Codice/Descr"
        Me.xx_pervalcombo.Enabled = True
        Me.xx_pervalcombo.FieldName = "xx_pervalcombo"
        Me.xx_pervalcombo.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.Display
        Me.xx_pervalcombo.Name = "xx_pervalcombo"
        Me.xx_pervalcombo.NTSRepositoryComboBox = Nothing
        Me.xx_pervalcombo.NTSRepositoryItemCheck = Nothing
        Me.xx_pervalcombo.NTSRepositoryItemMemo = Nothing
        Me.xx_pervalcombo.NTSRepositoryItemText = Nothing
        Me.xx_pervalcombo.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
        Me.xx_pervalcombo.OptionsFilter.AllowFilter = False
        Me.xx_pervalcombo.Visible = True
        Me.xx_pervalcombo.VisibleIndex = 2
        '
        'per_flcombo
        '
        Me.per_flcombo.AppearanceCell.Options.UseBackColor = True
        Me.per_flcombo.AppearanceCell.Options.UseTextOptions = True
        Me.per_flcombo.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.per_flcombo.Caption = "combo S combo N"
        Me.per_flcombo.Enabled = True
        Me.per_flcombo.FieldName = "per_flcombo"
        Me.per_flcombo.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.Display
        Me.per_flcombo.Name = "per_flcombo"
        Me.per_flcombo.NTSRepositoryComboBox = Nothing
        Me.per_flcombo.NTSRepositoryItemCheck = Nothing
        Me.per_flcombo.NTSRepositoryItemMemo = Nothing
        Me.per_flcombo.NTSRepositoryItemText = Nothing
        Me.per_flcombo.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
        Me.per_flcombo.OptionsFilter.AllowFilter = False
        '
        'xx_perorder
        '
        Me.xx_perorder.AppearanceCell.Options.UseBackColor = True
        Me.xx_perorder.AppearanceCell.Options.UseTextOptions = True
        Me.xx_perorder.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.xx_perorder.Caption = "Ordine"
        Me.xx_perorder.Enabled = True
        Me.xx_perorder.FieldName = "xx_perorder"
        Me.xx_perorder.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.Display
        Me.xx_perorder.Name = "xx_perorder"
        Me.xx_perorder.NTSRepositoryComboBox = Nothing
        Me.xx_perorder.NTSRepositoryItemCheck = Nothing
        Me.xx_perorder.NTSRepositoryItemMemo = Nothing
        Me.xx_perorder.NTSRepositoryItemText = Nothing
        Me.xx_perorder.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
        Me.xx_perorder.OptionsFilter.AllowFilter = False
        '
        'per_tipo
        '
        Me.per_tipo.AppearanceCell.Options.UseBackColor = True
        Me.per_tipo.AppearanceCell.Options.UseTextOptions = True
        Me.per_tipo.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.per_tipo.Caption = "Tipo"
        Me.per_tipo.Enabled = True
        Me.per_tipo.FieldName = "per_tipo"
        Me.per_tipo.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.Display
        Me.per_tipo.Name = "per_tipo"
        Me.per_tipo.NTSRepositoryComboBox = Nothing
        Me.per_tipo.NTSRepositoryItemCheck = Nothing
        Me.per_tipo.NTSRepositoryItemMemo = Nothing
        Me.per_tipo.NTSRepositoryItemText = Nothing
        Me.per_tipo.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
        Me.per_tipo.OptionsFilter.AllowFilter = False
        '
        'per_fieldname
        '
        Me.per_fieldname.AppearanceCell.Options.UseBackColor = True
        Me.per_fieldname.AppearanceCell.Options.UseTextOptions = True
        Me.per_fieldname.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.per_fieldname.Caption = "DataField"
        Me.per_fieldname.Enabled = False
        Me.per_fieldname.FieldName = "per_fieldname"
        Me.per_fieldname.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.Display
        Me.per_fieldname.Name = "per_fieldname"
        Me.per_fieldname.NTSRepositoryComboBox = Nothing
        Me.per_fieldname.NTSRepositoryItemCheck = Nothing
        Me.per_fieldname.NTSRepositoryItemMemo = Nothing
        Me.per_fieldname.NTSRepositoryItemText = Nothing
        Me.per_fieldname.OptionsColumn.AllowEdit = False
        Me.per_fieldname.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
        Me.per_fieldname.OptionsColumn.ReadOnly = True
        Me.per_fieldname.OptionsFilter.AllowFilter = False
        '
        'per_fieldnamd
        '
        Me.per_fieldnamd.AppearanceCell.Options.UseBackColor = True
        Me.per_fieldnamd.AppearanceCell.Options.UseTextOptions = True
        Me.per_fieldnamd.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.per_fieldnamd.Caption = "Des. DataField"
        Me.per_fieldnamd.Enabled = False
        Me.per_fieldnamd.FieldName = "per_fieldnamd"
        Me.per_fieldnamd.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.Display
        Me.per_fieldnamd.Name = "per_fieldnamd"
        Me.per_fieldnamd.NTSRepositoryComboBox = Nothing
        Me.per_fieldnamd.NTSRepositoryItemCheck = Nothing
        Me.per_fieldnamd.NTSRepositoryItemMemo = Nothing
        Me.per_fieldnamd.NTSRepositoryItemText = Nothing
        Me.per_fieldnamd.OptionsColumn.AllowEdit = False
        Me.per_fieldnamd.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
        Me.per_fieldnamd.OptionsColumn.ReadOnly = True
        Me.per_fieldnamd.OptionsFilter.AllowFilter = False
        '
        'xx_pernascondi
        '
        Me.xx_pernascondi.AppearanceCell.Options.UseBackColor = True
        Me.xx_pernascondi.AppearanceCell.Options.UseTextOptions = True
        Me.xx_pernascondi.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.xx_pernascondi.Caption = "Nascondi"
        Me.xx_pernascondi.Enabled = True
        Me.xx_pernascondi.FieldName = "xx_pernascondi"
        Me.xx_pernascondi.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.Display
        Me.xx_pernascondi.Name = "xx_pernascondi"
        Me.xx_pernascondi.NTSRepositoryComboBox = Nothing
        Me.xx_pernascondi.NTSRepositoryItemCheck = Nothing
        Me.xx_pernascondi.NTSRepositoryItemMemo = Nothing
        Me.xx_pernascondi.NTSRepositoryItemText = Nothing
        Me.xx_pernascondi.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
        Me.xx_pernascondi.OptionsFilter.AllowFilter = False
        Me.xx_pernascondi.Visible = True
        Me.xx_pernascondi.VisibleIndex = 3
        '
        'pnDesStat
        '
        Me.pnDesStat.AllowDrop = True
        Me.pnDesStat.Appearance.BackColor = System.Drawing.Color.Transparent
        Me.pnDesStat.Appearance.Options.UseBackColor = True
        Me.pnDesStat.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.pnDesStat.Controls.Add(Me.cmdDatiTestata)
        Me.pnDesStat.Cursor = System.Windows.Forms.Cursors.Default
        Me.pnDesStat.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnDesStat.Location = New System.Drawing.Point(251, 0)
        Me.pnDesStat.Name = "pnDesStat"
        Me.pnDesStat.NTSActiveTrasparency = True
        Me.pnDesStat.Size = New System.Drawing.Size(539, 28)
        Me.pnDesStat.TabIndex = 4
        Me.pnDesStat.Text = "NtsPanel1"
        '
        'cmdDatiTestata
        '
        Me.cmdDatiTestata.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdDatiTestata.ImagePath = ""
        Me.cmdDatiTestata.ImageText = ""
        Me.cmdDatiTestata.Location = New System.Drawing.Point(380, 2)
        Me.cmdDatiTestata.Name = "cmdDatiTestata"
        Me.cmdDatiTestata.NTSContextMenu = Nothing
        Me.cmdDatiTestata.Size = New System.Drawing.Size(156, 23)
        Me.cmdDatiTestata.TabIndex = 2
        Me.cmdDatiTestata.Text = "Altre impostazioni statistica..."
        '
        'spFacts
        '
        Me.spFacts.Location = New System.Drawing.Point(246, 0)
        Me.spFacts.Name = "spFacts"
        Me.spFacts.Size = New System.Drawing.Size(5, 394)
        Me.spFacts.TabIndex = 6
        Me.spFacts.TabStop = False
        '
        'pnDati
        '
        Me.pnDati.AllowDrop = True
        Me.pnDati.Appearance.BackColor = System.Drawing.Color.Transparent
        Me.pnDati.Appearance.Options.UseBackColor = True
        Me.pnDati.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.pnDati.Controls.Add(Me.fmDati)
        Me.pnDati.Controls.Add(Me.NtsPanel1)
        Me.pnDati.Cursor = System.Windows.Forms.Cursors.Default
        Me.pnDati.Dock = System.Windows.Forms.DockStyle.Left
        Me.pnDati.Location = New System.Drawing.Point(0, 0)
        Me.pnDati.MaximumSize = New System.Drawing.Size(500, 0)
        Me.pnDati.MinimumSize = New System.Drawing.Size(246, 394)
        Me.pnDati.Name = "pnDati"
        Me.pnDati.NTSActiveTrasparency = True
        Me.pnDati.Size = New System.Drawing.Size(246, 394)
        Me.pnDati.TabIndex = 0
        Me.pnDati.Text = "NtsPanel1"
        '
        'fmDati
        '
        Me.fmDati.AllowDrop = True
        Me.fmDati.Appearance.BackColor = System.Drawing.Color.Transparent
        Me.fmDati.Appearance.Options.UseBackColor = True
        Me.fmDati.Controls.Add(Me.grDati)
        Me.fmDati.Cursor = System.Windows.Forms.Cursors.Default
        Me.fmDati.Dock = System.Windows.Forms.DockStyle.Fill
        Me.fmDati.Location = New System.Drawing.Point(0, 28)
    End Sub

#End Region

End Class
