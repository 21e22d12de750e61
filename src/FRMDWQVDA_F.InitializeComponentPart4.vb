Partial Public Class FRMDWQVDA_F
    Inherits FRM__CHIL

#Region " Codice generato da Progettazione Windows Form "

  Private Sub InitializeComponentPart4()

    '
    'dat_desdimd
    '
    Me.dat_desdimd.OptionsColumn.AllowEdit = False
    Me.dat_desdimd.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.False
    Me.dat_desdimd.OptionsColumn.ReadOnly = True
    Me.dat_desdimd.OptionsFilter.AllowFilter = False
    Me.dat_desdimd.Visible = True
    Me.dat_desdimd.VisibleIndex = 1
    '
    'dat_fieldname
    '
    Me.dat_fieldname.AppearanceCell.Options.UseBackColor = True
    Me.dat_fieldname.AppearanceCell.Options.UseTextOptions = True
    Me.dat_fieldname.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
    Me.dat_fieldname.Caption = "DataField"
    Me.dat_fieldname.Enabled = False
    Me.dat_fieldname.FieldName = "dat_fieldname"
    Me.dat_fieldname.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.DisplayText
    Me.dat_fieldname.Name = "dat_fieldname"
    Me.dat_fieldname.NTSRepositoryComboBox = Nothing
    Me.dat_fieldname.NTSRepositoryItemCheck = Nothing
    Me.dat_fieldname.NTSRepositoryItemMemo = Nothing
    Me.dat_fieldname.NTSRepositoryItemText = Nothing
    Me.dat_fieldname.OptionsColumn.AllowEdit = False
    Me.dat_fieldname.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.False
    Me.dat_fieldname.OptionsColumn.ReadOnly = True
    Me.dat_fieldname.OptionsFilter.AllowFilter = False
    '
    'xx_datnascondi
    '
    Me.xx_datnascondi.AppearanceCell.Options.UseBackColor = True
    Me.xx_datnascondi.AppearanceCell.Options.UseTextOptions = True
    Me.xx_datnascondi.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
    Me.xx_datnascondi.Caption = "Nascondi"
    Me.xx_datnascondi.Enabled = True
    Me.xx_datnascondi.FieldName = "xx_datnascondi"
    Me.xx_datnascondi.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.DisplayText
    Me.xx_datnascondi.Name = "xx_datnascondi"
    Me.xx_datnascondi.NTSRepositoryComboBox = Nothing
    Me.xx_datnascondi.NTSRepositoryItemCheck = Nothing
    Me.xx_datnascondi.NTSRepositoryItemMemo = Nothing
    Me.xx_datnascondi.NTSRepositoryItemText = Nothing
    Me.xx_datnascondi.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.False
    Me.xx_datnascondi.OptionsFilter.AllowFilter = False
    Me.xx_datnascondi.Visible = True
    Me.xx_datnascondi.VisibleIndex = 2
    '
    'NtsTabPage2
    '
    Me.NtsTabPage2.AllowDrop = True
    Me.NtsTabPage2.Controls.Add(Me.pnTabpag2)
    Me.NtsTabPage2.Enable = True
    Me.NtsTabPage2.Name = "NtsTabPage2"
    Me.NtsTabPage2.Size = New System.Drawing.Size(790, 394)
    Me.NtsTabPage2.Text = "&2 - Filtri"
    '
    'pnTabpag2
    '
    Me.pnTabpag2.AllowDrop = True
    Me.pnTabpag2.Appearance.BackColor = System.Drawing.Color.Transparent
    Me.pnTabpag2.Appearance.Options.UseBackColor = True
    Me.pnTabpag2.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
    Me.pnTabpag2.Controls.Add(Me.fmFiltri)
    Me.pnTabpag2.Cursor = System.Windows.Forms.Cursors.Default
    Me.pnTabpag2.Dock = System.Windows.Forms.DockStyle.Fill
    Me.pnTabpag2.Location = New System.Drawing.Point(0, 0)
    Me.pnTabpag2.LookAndFeel.Style = DevExpress.LookAndFeel.LookAndFeelStyle.UltraFlat
    Me.pnTabpag2.LookAndFeel.UseDefaultLookAndFeel = False
    Me.pnTabpag2.Name = "pnTabpag2"
    Me.pnTabpag2.NTSActiveTrasparency = True
    Me.pnTabpag2.Size = New System.Drawing.Size(790, 394)
    Me.pnTabpag2.TabIndex = 550
    Me.pnTabpag2.Text = "NtsPanel1"
    '
    'fmFiltri
    '
    Me.fmFiltri.AllowDrop = True
    Me.fmFiltri.Appearance.BackColor = System.Drawing.Color.Transparent
    Me.fmFiltri.Appearance.Options.UseBackColor = True
    Me.fmFiltri.Controls.Add(Me.grFiltri)
    Me.fmFiltri.Cursor = System.Windows.Forms.Cursors.Default
    Me.fmFiltri.Dock = System.Windows.Forms.DockStyle.Fill
    Me.fmFiltri.Location = New System.Drawing.Point(0, 0)
    Me.fmFiltri.Name = "fmFiltri"
    Me.fmFiltri.Size = New System.Drawing.Size(790, 394)
    Me.fmFiltri.TabIndex = 0
    Me.fmFiltri.Text = "Filtri:"
    '
    'grFiltri
    '
    Me.grFiltri.Dock = System.Windows.Forms.DockStyle.Fill
    Me.grFiltri.EmbeddedNavigator.Name = ""
    Me.grFiltri.Location = New System.Drawing.Point(2, 20)
    Me.grFiltri.MainView = Me.grvFiltri
    Me.grFiltri.Name = "grFiltri"
    Me.grFiltri.Size = New System.Drawing.Size(786, 372)
    Me.grFiltri.TabIndex = 0
    Me.grFiltri.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.grvFiltri})
    '
    'grvFiltri
    '
    Me.grvFiltri.ActiveFilterEnabled = False
    Me.grvFiltri.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.fi_progr, Me.fi_coddimd, Me.fi_alias, Me.fi_not, Me.fi_null, Me.fi_tipocond, Me.xx_valore, Me.fi_val1, Me.fi_descrval1, Me.fi_val2})
    Me.grvFiltri.Enabled = True
    Me.grvFiltri.GridControl = Me.grFiltri
    Me.grvFiltri.GroupFooterShowMode = DevExpress.XtraGrid.Views.Grid.GroupFooterShowMode.Hidden
    Me.grvFiltri.MinRowHeight = 14
    Me.grvFiltri.Name = "grvFiltri"
    Me.grvFiltri.NTSAllowDelete = True
    Me.grvFiltri.NTSAllowInsert = True
    Me.grvFiltri.NTSAllowUpdate = True
    Me.grvFiltri.NTSMenuContext = Nothing
    Me.grvFiltri.OptionsCustomization.AllowRowSizing = True
    Me.grvFiltri.OptionsFilter.AllowFilterEditor = False
    Me.grvFiltri.OptionsNavigation.EnterMoveNextColumn = True
    Me.grvFiltri.OptionsNavigation.UseTabKey = False
    Me.grvFiltri.OptionsSelection.EnableAppearanceFocusedRow = False
    Me.grvFiltri.OptionsView.ColumnAutoWidth = False
    Me.grvFiltri.OptionsView.NewItemRowPosition = DevExpress.XtraGrid.Views.Grid.NewItemRowPosition.Bottom
    Me.grvFiltri.OptionsView.ShowFilterPanelMode = DevExpress.XtraGrid.Views.Base.ShowFilterPanelMode.Never
    Me.grvFiltri.OptionsView.ShowGroupPanel = False
    Me.grvFiltri.RowHeight = 14
    '
    'fi_progr
    '
    Me.fi_progr.AppearanceCell.Options.UseBackColor = True
    Me.fi_progr.AppearanceCell.Options.UseTextOptions = True
    Me.fi_progr.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
    Me.fi_progr.Caption = "Progressivo"
    Me.fi_progr.Enabled = False
    Me.fi_progr.FieldName = "fi_progr"
    Me.fi_progr.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.DisplayText
    Me.fi_progr.Name = "fi_progr"
    Me.fi_progr.NTSRepositoryComboBox = Nothing
    Me.fi_progr.NTSRepositoryItemCheck = Nothing
    Me.fi_progr.NTSRepositoryItemMemo = Nothing
    Me.fi_progr.NTSRepositoryItemText = Nothing
    Me.fi_progr.OptionsColumn.AllowEdit = False
    Me.fi_progr.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.False
    Me.fi_progr.OptionsColumn.ReadOnly = True
    Me.fi_progr.OptionsFilter.AllowFilter = False
    '
    'fi_coddimd
    '
    Me.fi_coddimd.AppearanceCell.Options.UseBackColor = True
    Me.fi_coddimd.AppearanceCell.Options.UseTextOptions = True
    Me.fi_coddimd.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
    Me.fi_coddimd.Caption = "Coddimd"
    Me.fi_coddimd.Enabled = False
    Me.fi_coddimd.FieldName = "fi_coddimd"
    Me.fi_coddimd.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.DisplayText
    Me.fi_coddimd.Name = "fi_coddimd"
    Me.fi_coddimd.NTSRepositoryComboBox = Nothing
    Me.fi_coddimd.NTSRepositoryItemCheck = Nothing
    Me.fi_coddimd.NTSRepositoryItemMemo = Nothing
    Me.fi_coddimd.NTSRepositoryItemText = Nothing
    Me.fi_coddimd.OptionsColumn.AllowEdit = False
    Me.fi_coddimd.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.False
    Me.fi_coddimd.OptionsColumn.ReadOnly = True
    Me.fi_coddimd.OptionsFilter.AllowFilter = False
    '
    'fi_alias
    '
    Me.fi_alias.AppearanceCell.Options.UseBackColor = True
    Me.fi_alias.AppearanceCell.Options.UseTextOptions = True
    Me.fi_alias.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
    Me.fi_alias.Caption = "Campo"
    Me.fi_alias.Enabled = False
    Me.fi_alias.FieldName = "fi_alias"
    Me.fi_alias.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.DisplayText
    Me.fi_alias.Name = "fi_alias"
    Me.fi_alias.NTSRepositoryComboBox = Nothing
    Me.fi_alias.NTSRepositoryItemCheck = Nothing
    Me.fi_alias.NTSRepositoryItemMemo = Nothing
    Me.fi_alias.NTSRepositoryItemText = Nothing
    Me.fi_alias.OptionsColumn.AllowEdit = False
    Me.fi_alias.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.False
    Me.fi_alias.OptionsColumn.ReadOnly = True
    Me.fi_alias.OptionsFilter.AllowFilter = False
    Me.fi_alias.Visible = True
    Me.fi_alias.VisibleIndex = 0
    '
    'fi_not
    '
    Me.fi_not.AppearanceCell.Options.UseBackColor = True
    Me.fi_not.AppearanceCell.Options.UseTextOptions = True
    Me.fi_not.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
    Me.fi_not.Caption = "Not"
    Me.fi_not.Enabled = False
    Me.fi_not.FieldName = "fi_not"
    Me.fi_not.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.DisplayText
    Me.fi_not.Name = "fi_not"
    Me.fi_not.NTSRepositoryComboBox = Nothing
    Me.fi_not.NTSRepositoryItemCheck = Nothing
    Me.fi_not.NTSRepositoryItemMemo = Nothing
    Me.fi_not.NTSRepositoryItemText = Nothing
    Me.fi_not.OptionsColumn.AllowEdit = False
    Me.fi_not.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.False
    Me.fi_not.OptionsColumn.ReadOnly = True
    Me.fi_not.OptionsFilter.AllowFilter = False
    Me.fi_not.Visible = True
    Me.fi_not.VisibleIndex = 1
    '
    'fi_null
    '
    Me.fi_null.AppearanceCell.Options.UseBackColor = True
    Me.fi_null.AppearanceCell.Options.UseTextOptions = True
    Me.fi_null.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
    Me.fi_null.Caption = "Includi Nulli"
    Me.fi_null.Enabled = False
    Me.fi_null.FieldName = "fi_null"
    Me.fi_null.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.DisplayText
    Me.fi_null.Name = "fi_null"
    Me.fi_null.NTSRepositoryComboBox = Nothing
    Me.fi_null.NTSRepositoryItemCheck = Nothing
    Me.fi_null.NTSRepositoryItemMemo = Nothing
    Me.fi_null.NTSRepositoryItemText = Nothing
    Me.fi_null.OptionsColumn.AllowEdit = False
    Me.fi_null.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.False
    Me.fi_null.OptionsColumn.ReadOnly = True
    Me.fi_null.OptionsFilter.AllowFilter = False
    Me.fi_null.Visible = True
    Me.fi_null.VisibleIndex = 2
    '
    'fi_tipocond
    '
    Me.fi_tipocond.AppearanceCell.Options.UseBackColor = True
    Me.fi_tipocond.AppearanceCell.Options.UseTextOptions = True
    Me.fi_tipocond.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
    Me.fi_tipocond.Caption = "Operazione"
    Me.fi_tipocond.Enabled = False
    Me.fi_tipocond.FieldName = "fi_tipocond"
    Me.fi_tipocond.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.DisplayText
    Me.fi_tipocond.Name = "fi_tipocond"
    Me.fi_tipocond.NTSRepositoryComboBox = Nothing
    Me.fi_tipocond.NTSRepositoryItemCheck = Nothing
    Me.fi_tipocond.NTSRepositoryItemMemo = Nothing
    Me.fi_tipocond.NTSRepositoryItemText = Nothing
    Me.fi_tipocond.OptionsColumn.AllowEdit = False
    Me.fi_tipocond.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.False
    Me.fi_tipocond.OptionsColumn.ReadOnly = True
    Me.fi_tipocond.OptionsFilter.AllowFilter = False
    Me.fi_tipocond.Visible = True
    Me.fi_tipocond.VisibleIndex = 3
    '
    'xx_valore
    '
    Me.xx_valore.AppearanceCell.Options.UseBackColor = True
    Me.xx_valore.AppearanceCell.Options.UseTextOptions = True
    Me.xx_valore.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
    Me.xx_valore.Caption = "Valore"
    Me.xx_valore.Enabled = False
    Me.xx_valore.FieldName = "xx_valore"
    Me.xx_valore.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.DisplayText
    Me.xx_valore.Name = "xx_valore"
    Me.xx_valore.NTSRepositoryComboBox = Nothing
    Me.xx_valore.NTSRepositoryItemCheck = Nothing
    Me.xx_valore.NTSRepositoryItemMemo = Nothing
    Me.xx_valore.NTSRepositoryItemText = Nothing
    Me.xx_valore.OptionsColumn.AllowEdit = False
    Me.xx_valore.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.False
    Me.xx_valore.OptionsColumn.ReadOnly = True
    Me.xx_valore.OptionsFilter.AllowFilter = False
    '
    'fi_val1
    '
    Me.fi_val1.AppearanceCell.Options.UseBackColor = True
    Me.fi_val1.AppearanceCell.Options.UseTextOptions = True
    Me.fi_val1.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
    Me.fi_val1.Caption = "Valore 1"
    Me.fi_val1.Enabled = True
    Me.fi_val1.FieldName = "fi_val1"
    Me.fi_val1.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.DisplayText
    Me.fi_val1.Name = "fi_val1"
    Me.fi_val1.NTSRepositoryComboBox = Nothing
    Me.fi_val1.NTSRepositoryItemCheck = Nothing
    Me.fi_val1.NTSRepositoryItemMemo = Nothing
    Me.fi_val1.NTSRepositoryItemText = Nothing
    Me.fi_val1.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.False
    Me.fi_val1.OptionsFilter.AllowFilter = False
    Me.fi_val1.Visible = True
    Me.fi_val1.VisibleIndex = 4
    '
    'fi_descrval1
    '
    Me.fi_descrval1.AppearanceCell.Options.UseBackColor = True
    Me.fi_descrval1.AppearanceCell.Options.UseTextOptions = True
    Me.fi_descrval1.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
    Me.fi_descrval1.Caption = "Descrizione Valore"
    Me.fi_descrval1.Enabled = False
    Me.fi_descrval1.FieldName = "fi_descrval1"
    Me.fi_descrval1.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.DisplayText
    Me.fi_descrval1.Name = "fi_descrval1"
    Me.fi_descrval1.NTSRepositoryComboBox = Nothing
    Me.fi_descrval1.NTSRepositoryItemCheck = Nothing
    Me.fi_descrval1.NTSRepositoryItemMemo = Nothing
    Me.fi_descrval1.NTSRepositoryItemText = Nothing
    Me.fi_descrval1.OptionsColumn.AllowEdit = False
    Me.fi_descrval1.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.False
    Me.fi_descrval1.OptionsColumn.ReadOnly = True
    Me.fi_descrval1.OptionsFilter.AllowFilter = False
    Me.fi_descrval1.Visible = True
    Me.fi_descrval1.VisibleIndex = 5
    '
    'fi_val2
    '
    Me.fi_val2.AppearanceCell.Options.UseBackColor = True
    Me.fi_val2.AppearanceCell.Options.UseTextOptions = True
    Me.fi_val2.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
    Me.fi_val2.Caption = "Valore 2"
    Me.fi_val2.Enabled = True
    Me.fi_val2.FieldName = "fi_val2"
    Me.fi_val2.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.DisplayText
    Me.fi_val2.Name = "fi_val2"
    Me.fi_val2.NTSRepositoryComboBox = Nothing
    Me.fi_val2.NTSRepositoryItemCheck = Nothing
    Me.fi_val2.NTSRepositoryItemMemo = Nothing
    Me.fi_val2.NTSRepositoryItemText = Nothing
    Me.fi_val2.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.False
    Me.fi_val2.OptionsFilter.AllowFilter = False
    Me.fi_val2.Visible = True
    Me.fi_val2.VisibleIndex = 6
    '
    'NtsTabPage3
    '
    Me.NtsTabPage3.AllowDrop = True
    Me.NtsTabPage3.Controls.Add(Me.pnTabpag3)
    Me.NtsTabPage3.Enable = True
    Me.NtsTabPage3.Name = "NtsTabPage3"
    Me.NtsTabPage3.Size = New System.Drawing.Size(790, 394)
    Me.NtsTabPage3.Text = "&3 - Dati Griglia"
    '
    'pnTabpag3
    '
    Me.pnTabpag3.AllowDrop = True
    Me.pnTabpag3.Appearance.BackColor = System.Drawing.Color.Transparent
    Me.pnTabpag3.Appearance.Options.UseBackColor = True
    Me.pnTabpag3.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
    Me.pnTabpag3.Controls.Add(Me.fmGriglia)
    Me.pnTabpag3.Cursor = System.Windows.Forms.Cursors.Default
    Me.pnTabpag3.Dock = System.Windows.Forms.DockStyle.Fill
    Me.pnTabpag3.Location = New System.Drawing.Point(0, 0)
    Me.pnTabpag3.LookAndFeel.Style = DevExpress.LookAndFeel.LookAndFeelStyle.UltraFlat
    Me.pnTabpag3.LookAndFeel.UseDefaultLookAndFeel = False
    Me.pnTabpag3.Name = "pnTabpag3"
    Me.pnTabpag3.NTSActiveTrasparency = True
    Me.pnTabpag3.Size = New System.Drawing.Size(790, 394)
    Me.pnTabpag3.TabIndex = 0
    Me.pnTabpag3.Text = "NtsPanel1"
    '
    'fmGriglia
    '
    Me.fmGriglia.AllowDrop = True
    Me.fmGriglia.Appearance.BackColor = System.Drawing.Color.Transparent
    Me.fmGriglia.Appearance.Options.UseBackColor = True
    Me.fmGriglia.Controls.Add(Me.grGriglia)
    Me.fmGriglia.Cursor = System.Windows.Forms.Cursors.Default
    Me.fmGriglia.Dock = System.Windows.Forms.DockStyle.Fill
    Me.fmGriglia.Location = New System.Drawing.Point(0, 0)
    Me.fmGriglia.Name = "fmGriglia"
    Me.fmGriglia.Size = New System.Drawing.Size(790, 394)
    Me.fmGriglia.TabIndex = 1
    '
    'grGriglia
    '
    Me.grGriglia.Dock = System.Windows.Forms.DockStyle.Fill
    Me.grGriglia.EmbeddedNavigator.Name = ""
    Me.grGriglia.Location = New System.Drawing.Point(2, 20)
    Me.grGriglia.MainView = Me.grvGriglia
    Me.grGriglia.Name = "grGriglia"
    Me.grGriglia.Size = New System.Drawing.Size(786, 372)
    Me.grGriglia.TabIndex = 0
    Me.grGriglia.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.grvGriglia})
    '
    'grvGriglia
    '
    Me.grvGriglia.ActiveFilterEnabled = False
    Me.grvGriglia.Enabled = True
    Me.grvGriglia.GridControl = Me.grGriglia
    Me.grvGriglia.GroupFooterShowMode = DevExpress.XtraGrid.Views.Grid.GroupFooterShowMode.Hidden
    Me.grvGriglia.MinRowHeight = 14
    Me.grvGriglia.Name = "grvGriglia"
    Me.grvGriglia.NTSAllowDelete = True
    Me.grvGriglia.NTSAllowInsert = True
    Me.grvGriglia.NTSAllowUpdate = True
    Me.grvGriglia.NTSMenuContext = Nothing
    Me.grvGriglia.OptionsCustomization.AllowRowSizing = True
    Me.grvGriglia.OptionsFilter.AllowFilterEditor = False
    Me.grvGriglia.OptionsNavigation.EnterMoveNextColumn = True
    Me.grvGriglia.OptionsNavigation.UseTabKey = False
    Me.grvGriglia.OptionsSelection.EnableAppearanceFocusedRow = False
    Me.grvGriglia.OptionsView.ColumnAutoWidth = False
    Me.grvGriglia.OptionsView.NewItemRowPosition = DevExpress.XtraGrid.Views.Grid.NewItemRowPosition.Bottom
    Me.grvGriglia.OptionsView.ShowFilterPanelMode = DevExpress.XtraGrid.Views.Base.ShowFilterPanelMode.Never
    Me.grvGriglia.OptionsView.ShowGroupPanel = False
    Me.grvGriglia.RowHeight = 14
    '
    'NtsTabPage4
    '
    Me.NtsTabPage4.AllowDrop = True
    Me.NtsTabPage4.Controls.Add(Me.pnTabpag4)
    Me.NtsTabPage4.Enable = True
    Me.NtsTabPage4.Name = "NtsTabPage4"
    Me.NtsTabPage4.Size = New System.Drawing.Size(790, 394)
    Me.NtsTabPage4.Text = "&4 - Dati Pivot"
    '
    'pnTabpag4
    '
    Me.pnTabpag4.AllowDrop = True
    Me.pnTabpag4.Appearance.BackColor = System.Drawing.Color.Transparent
    Me.pnTabpag4.Appearance.Options.UseBackColor = True
    Me.pnTabpag4.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
    Me.pnTabpag4.Controls.Add(Me.cePivt)
    Me.pnTabpag4.Controls.Add(Me.lbXx_statistica)
    Me.pnTabpag4.Cursor = System.Windows.Forms.Cursors.Default
    Me.pnTabpag4.Dock = System.Windows.Forms.DockStyle.Fill
    Me.pnTabpag4.Location = New System.Drawing.Point(0, 0)
    Me.pnTabpag4.LookAndFeel.Style = DevExpress.LookAndFeel.LookAndFeelStyle.UltraFlat
    Me.pnTabpag4.LookAndFeel.UseDefaultLookAndFeel = False
    Me.pnTabpag4.Name = "pnTabpag4"
    Me.pnTabpag4.NTSActiveTrasparency = True
    Me.pnTabpag4.Size = New System.Drawing.Size(790, 394)
    Me.pnTabpag4.TabIndex = 612
    Me.pnTabpag4.Text = "NtsPanel1"
    '
    'cePivt
    '
    Me.cePivt.Dock = System.Windows.Forms.DockStyle.Fill
    Me.cePivt.Location = New System.Drawing.Point(0, 20)
    Me.cePivt.MinimumSize = New System.Drawing.Size(504, 294)
    Me.cePivt.Name = "cePivt"
    Me.cePivt.Size = New System.Drawing.Size(790, 374)
    Me.cePivt.strNomeCampo = ""
    Me.cePivt.TabIndex = 31
    '
    'lbXx_statistica
    '
    Me.lbXx_statistica.BackColor = System.Drawing.Color.Transparent
    Me.lbXx_statistica.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
    Me.lbXx_statistica.Dock = System.Windows.Forms.DockStyle.Top
    Me.lbXx_statistica.Location = New System.Drawing.Point(0, 0)
    Me.lbXx_statistica.Name = "lbXx_statistica"
    Me.lbXx_statistica.NTSDbField = ""
    Me.lbXx_statistica.Size = New System.Drawing.Size(790, 20)
    Me.lbXx_statistica.TabIndex = 29
    Me.lbXx_statistica.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
    Me.lbXx_statistica.Tooltip = ""
    Me.lbXx_statistica.UseMnemonic = False
    '
    'NtsTabPage5
    '
    Me.NtsTabPage5.AllowDrop = True
    Me.NtsTabPage5.Controls.Add(Me.pnTabpag5)
    Me.NtsTabPage5.Enable = True
    Me.NtsTabPage5.Name = "NtsTabPage5"
    Me.NtsTabPage5.Size = New System.Drawing.Size(790, 394)
    Me.NtsTabPage5.Text = "&5 - Colonne Calcolate"
    '
    'pnTabpag5
    '
    Me.pnTabpag5.AllowDrop = True
    Me.pnTabpag5.Appearance.BackColor = System.Drawing.Color.Transparent
    Me.pnTabpag5.Appearance.Options.UseBackColor = True
    Me.pnTabpag5.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
    Me.pnTabpag5.Controls.Add(Me.fmCalc)
    Me.pnTabpag5.Cursor = System.Windows.Forms.Cursors.Default
    Me.pnTabpag5.Dock = System.Windows.Forms.DockStyle.Fill
    Me.pnTabpag5.Location = New System.Drawing.Point(0, 0)
    Me.pnTabpag5.LookAndFeel.Style = DevExpress.LookAndFeel.LookAndFeelStyle.UltraFlat
    Me.pnTabpag5.LookAndFeel.UseDefaultLookAndFeel = False
    Me.pnTabpag5.Name = "pnTabpag5"
    Me.pnTabpag5.NTSActiveTrasparency = True
    Me.pnTabpag5.Size = New System.Drawing.Size(790, 394)
    Me.pnTabpag5.TabIndex = 612
    Me.pnTabpag5.Text = "NtsPanel1"
    '
    'fmCalc
    '
    Me.fmCalc.AllowDrop = True
    Me.fmCalc.Appearance.BackColor = System.Drawing.Color.Transparent
    Me.fmCalc.Appearance.Options.UseBackColor = True
    Me.fmCalc.Controls.Add(Me.grCalc)
    Me.fmCalc.Cursor = System.Windows.Forms.Cursors.Default
    Me.fmCalc.Dock = System.Windows.Forms.DockStyle.Fill
    Me.fmCalc.Location = New System.Drawing.Point(0, 0)
    Me.fmCalc.Name = "fmCalc"
    Me.fmCalc.Size = New System.Drawing.Size(790, 394)
    Me.fmCalc.TabIndex = 2
    Me.fmCalc.Text = "Colonne Calcolate:"
    '
    'grCalc
    '
    Me.grCalc.Dock = System.Windows.Forms.DockStyle.Fill
    Me.grCalc.EmbeddedNavigator.Name = ""
    Me.grCalc.Location = New System.Drawing.Point(2, 20)
    Me.grCalc.MainView = Me.grvCalc
    Me.grCalc.Name = "grCalc"
    Me.grCalc.Size = New System.Drawing.Size(786, 372)
    Me.grCalc.TabIndex = 0
    Me.grCalc.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.grvCalc})
    '
    'grvCalc
    '
    Me.grvCalc.ActiveFilterEnabled = False
    Me.grvCalc.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.cc_progr, Me.cc_alias1, Me.cc_alias2, Me.cc_tipoop, Me.cc_perc, Me.cc_suisubt, Me.xx_tipocalcolo, Me.cc_alias, Me.cc_formula, Me.cc_tipo, Me.cc_ndec})
    Me.grvCalc.Enabled = True
    Me.grvCalc.GridControl = Me.grCalc
    Me.grvCalc.GroupFooterShowMode = DevExpress.XtraGrid.Views.Grid.GroupFooterShowMode.Hidden
    Me.grvCalc.MinRowHeight = 14
    Me.grvCalc.Name = "grvCalc"
    Me.grvCalc.NTSAllowDelete = True
    Me.grvCalc.NTSAllowInsert = True
    Me.grvCalc.NTSAllowUpdate = True
    Me.grvCalc.NTSMenuContext = Nothing
    Me.grvCalc.OptionsCustomization.AllowRowSizing = True
    Me.grvCalc.OptionsFilter.AllowFilterEditor = False
    Me.grvCalc.OptionsNavigation.EnterMoveNextColumn = True
    Me.grvCalc.OptionsNavigation.UseTabKey = False
    Me.grvCalc.OptionsSelection.EnableAppearanceFocusedRow = False
    Me.grvCalc.OptionsView.ColumnAutoWidth = False
    Me.grvCalc.OptionsView.NewItemRowPosition = DevExpress.XtraGrid.Views.Grid.NewItemRowPosition.Bottom
    Me.grvCalc.OptionsView.ShowFilterPanelMode = DevExpress.XtraGrid.Views.Base.ShowFilterPanelMode.Never
    Me.grvCalc.OptionsView.ShowGroupPanel = False
    Me.grvCalc.RowHeight = 14
    '
    'cc_progr
    '
    Me.cc_progr.AppearanceCell.Options.UseBackColor = True
    Me.cc_progr.AppearanceCell.Options.UseTextOptions = True
    Me.cc_progr.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
    Me.cc_progr.Caption = "progressivo"
    Me.cc_progr.Enabled = False
    Me.cc_progr.FieldName = "cc_progr"
    Me.cc_progr.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.DisplayText
    Me.cc_progr.Name = "cc_progr"
    Me.cc_progr.NTSRepositoryComboBox = Nothing
    Me.cc_progr.NTSRepositoryItemCheck = Nothing
    Me.cc_progr.NTSRepositoryItemMemo = Nothing
    Me.cc_progr.NTSRepositoryItemText = Nothing
    Me.cc_progr.OptionsColumn.AllowEdit = False
    Me.cc_progr.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.False
    Me.cc_progr.OptionsColumn.ReadOnly = True
    Me.cc_progr.OptionsFilter.AllowFilter = False
    '
    'cc_alias1
    '
    Me.cc_alias1.AppearanceCell.Options.UseBackColor = True
    Me.cc_alias1.AppearanceCell.Options.UseTextOptions = True
    Me.cc_alias1.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
    Me.cc_alias1.Caption = "Campo 1"
    Me.cc_alias1.Enabled = True
    Me.cc_alias1.FieldName = "cc_alias1"
    Me.cc_alias1.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.DisplayText
    Me.cc_alias1.Name = "cc_alias1"
    Me.cc_alias1.NTSRepositoryComboBox = Nothing
    Me.cc_alias1.NTSRepositoryItemCheck = Nothing
    Me.cc_alias1.NTSRepositoryItemMemo = Nothing
    Me.cc_alias1.NTSRepositoryItemText = Nothing
    Me.cc_alias1.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.False
    Me.cc_alias1.OptionsFilter.AllowFilter = False
    Me.cc_alias1.Visible = True
    Me.cc_alias1.VisibleIndex = 0
    '
    'cc_alias2
    '
    Me.cc_alias2.AppearanceCell.Options.UseBackColor = True
    Me.cc_alias2.AppearanceCell.Options.UseTextOptions = True
    Me.cc_alias2.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
    Me.cc_alias2.Caption = "Campo 2"
    Me.cc_alias2.Enabled = True
    Me.cc_alias2.FieldName = "cc_alias2"
    Me.cc_alias2.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.DisplayText
    Me.cc_alias2.Name = "cc_alias2"
    Me.cc_alias2.NTSRepositoryComboBox = Nothing
    Me.cc_alias2.NTSRepositoryItemCheck = Nothing
    Me.cc_alias2.NTSRepositoryItemMemo = Nothing
    Me.cc_alias2.NTSRepositoryItemText = Nothing
    Me.cc_alias2.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.False
    Me.cc_alias2.OptionsFilter.AllowFilter = False
    Me.cc_alias2.Visible = True
    Me.cc_alias2.VisibleIndex = 1
    '
    'cc_tipoop
    '
    Me.cc_tipoop.AppearanceCell.Options.UseBackColor = True
    Me.cc_tipoop.AppearanceCell.Options.UseTextOptions = True
    Me.cc_tipoop.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
    Me.cc_tipoop.Caption = "Operazione"
    Me.cc_tipoop.Enabled = True
    Me.cc_tipoop.FieldName = "cc_tipoop"
    Me.cc_tipoop.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.DisplayText
    Me.cc_tipoop.Name = "cc_tipoop"
    Me.cc_tipoop.NTSRepositoryComboBox = Nothing
    Me.cc_tipoop.NTSRepositoryItemCheck = Nothing
    Me.cc_tipoop.NTSRepositoryItemMemo = Nothing
    Me.cc_tipoop.NTSRepositoryItemText = Nothing
    Me.cc_tipoop.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.False
    Me.cc_tipoop.OptionsFilter.AllowFilter = False
    Me.cc_tipoop.Visible = True
    Me.cc_tipoop.VisibleIndex = 2
    '
    'cc_perc
    '
    Me.cc_perc.AppearanceCell.Options.UseBackColor = True
    Me.cc_perc.AppearanceCell.Options.UseTextOptions = True
    Me.cc_perc.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
    Me.cc_perc.Caption = "Percentuale"
    Me.cc_perc.Enabled = True
    Me.cc_perc.FieldName = "cc_perc"
    Me.cc_perc.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.DisplayText
    Me.cc_perc.Name = "cc_perc"
    Me.cc_perc.NTSRepositoryComboBox = Nothing
    Me.cc_perc.NTSRepositoryItemCheck = Nothing
    Me.cc_perc.NTSRepositoryItemMemo = Nothing
    Me.cc_perc.NTSRepositoryItemText = Nothing
    Me.cc_perc.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.False
    Me.cc_perc.OptionsFilter.AllowFilter = False
    '
    'cc_suisubt
    '
    Me.cc_suisubt.AppearanceCell.Options.UseBackColor = True
    Me.cc_suisubt.AppearanceCell.Options.UseTextOptions = True
    Me.cc_suisubt.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
    Me.cc_suisubt.Caption = "Calc. Subtotali"
    Me.cc_suisubt.Enabled = True
    Me.cc_suisubt.FieldName = "cc_suisubt"
    Me.cc_suisubt.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.DisplayText
    Me.cc_suisubt.Name = "cc_suisubt"
    Me.cc_suisubt.NTSRepositoryComboBox = Nothing
    Me.cc_suisubt.NTSRepositoryItemCheck = Nothing
    Me.cc_suisubt.NTSRepositoryItemMemo = Nothing
    Me.cc_suisubt.NTSRepositoryItemText = Nothing
    Me.cc_suisubt.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.False
    Me.cc_suisubt.OptionsFilter.AllowFilter = False
    '
    'xx_tipocalcolo
    '
    Me.xx_tipocalcolo.AppearanceCell.Options.UseBackColor = True
    Me.xx_tipocalcolo.AppearanceCell.Options.UseTextOptions = True
    Me.xx_tipocalcolo.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
    Me.xx_tipocalcolo.Caption = "Tipo Calcolo"
    Me.xx_tipocalcolo.Enabled = True
    Me.xx_tipocalcolo.FieldName = "xx_tipocalcolo"
    Me.xx_tipocalcolo.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.DisplayText
    Me.xx_tipocalcolo.Name = "xx_tipocalcolo"
    Me.xx_tipocalcolo.NTSRepositoryComboBox = Nothing
    Me.xx_tipocalcolo.NTSRepositoryItemCheck = Nothing
    Me.xx_tipocalcolo.NTSRepositoryItemMemo = Nothing
    Me.xx_tipocalcolo.NTSRepositoryItemText = Nothing
    Me.xx_tipocalcolo.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.False
    Me.xx_tipocalcolo.OptionsFilter.AllowFilter = False
    Me.xx_tipocalcolo.Visible = True
    Me.xx_tipocalcolo.VisibleIndex = 3
    '
    'cc_alias
    '
    Me.cc_alias.AppearanceCell.Options.UseBackColor = True
    Me.cc_alias.AppearanceCell.Options.UseTextOptions = True
    Me.cc_alias.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
    Me.cc_alias.Caption = "Nome Campo Risultato"
    Me.cc_alias.Enabled = True
    Me.cc_alias.FieldName = "cc_alias"
    Me.cc_alias.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.DisplayText
    Me.cc_alias.Name = "cc_alias"
    Me.cc_alias.NTSRepositoryComboBox = Nothing
    Me.cc_alias.NTSRepositoryItemCheck = Nothing
    Me.cc_alias.NTSRepositoryItemMemo = Nothing
    Me.cc_alias.NTSRepositoryItemText = Nothing
    Me.cc_alias.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.False
    Me.cc_alias.OptionsFilter.AllowFilter = False
    Me.cc_alias.Visible = True
    Me.cc_alias.VisibleIndex = 4
    '
    'cc_formula
    '
    Me.cc_formula.AppearanceCell.Options.UseBackColor = True
    Me.cc_formula.AppearanceCell.Options.UseTextOptions = True
    Me.cc_formula.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
    Me.cc_formula.Caption = "Formula"
    Me.cc_formula.Enabled = True
    Me.cc_formula.FieldName = "cc_formula"
  End Sub


#End Region


End Class
