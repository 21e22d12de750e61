Imports SytaVan.GLOBALITA_COSTANTI
Imports SytaVan.CLN__STD
Imports SytaVan.CLN_GRIDLIKE
Imports SytaVan.CLN__SQL
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.Utils
Imports DevExpress.XtraEditors.Repository
Imports DevExpress.XtraEditors
Imports SytaVan.NTSStrings

Partial Public Class FRMDWQVDA
    Inherits SytaVan.FRM__CHIL

#Region " Codice generato da Progettazione Windows Form "

    Private Sub InitializeComponentPart5()
        cc_progr.AppearanceCell.Options.UseBackColor = True
        cc_progr.AppearanceCell.Options.UseTextOptions = True
        cc_progr.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        cc_progr.Caption = "progressivo"
        cc_progr.Enabled = False
        cc_progr.FieldName = "cc_progr"
        cc_progr.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.DisplayText
        cc_progr.Name = "cc_progr"
        cc_progr.NTSRepositoryComboBox = Nothing
        cc_progr.NTSRepositoryItemCheck = Nothing
        cc_progr.NTSRepositoryItemMemo = Nothing
        cc_progr.NTSRepositoryItemText = Nothing
        cc_progr.OptionsColumn.AllowEdit = False
        cc_progr.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
        cc_progr.OptionsColumn.ReadOnly = True
        cc_progr.OptionsFilter.AllowFilter = False
        '
        'cc_alias1
        '
        cc_alias1.AppearanceCell.Options.UseBackColor = True
        cc_alias1.AppearanceCell.Options.UseTextOptions = True
        cc_alias1.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        cc_alias1.Caption = "Campo 1"
        cc_alias1.Enabled = True
        cc_alias1.FieldName = "cc_alias1"
        cc_alias1.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.DisplayText
        cc_alias1.Name = "cc_alias1"
        cc_alias1.NTSRepositoryComboBox = Nothing
        cc_alias1.NTSRepositoryItemCheck = Nothing
        cc_alias1.NTSRepositoryItemMemo = Nothing
        cc_alias1.NTSRepositoryItemText = Nothing
        cc_alias1.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
        cc_alias1.OptionsFilter.AllowFilter = False
        cc_alias1.Visible = True
        cc_alias1.VisibleIndex = 0
        '
        'cc_alias2
        '
        cc_alias2.AppearanceCell.Options.UseBackColor = True
        cc_alias2.AppearanceCell.Options.UseTextOptions = True
        cc_alias2.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        cc_alias2.Caption = "Campo 2"
        cc_alias2.Enabled = True
        cc_alias2.FieldName = "cc_alias2"
        cc_alias2.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.DisplayText
        cc_alias2.Name = "cc_alias2"
        cc_alias2.NTSRepositoryComboBox = Nothing
        cc_alias2.NTSRepositoryItemCheck = Nothing
        cc_alias2.NTSRepositoryItemMemo = Nothing
        cc_alias2.NTSRepositoryItemText = Nothing
        cc_alias2.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
        cc_alias2.OptionsFilter.AllowFilter = False
        cc_alias2.Visible = True
        cc_alias2.VisibleIndex = 1
        '
        'cc_tipoop
        '
        cc_tipoop.AppearanceCell.Options.UseBackColor = True
        cc_tipoop.AppearanceCell.Options.UseTextOptions = True
        cc_tipoop.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        cc_tipoop.Caption = "Operazione"
        cc_tipoop.Enabled = True
        cc_tipoop.FieldName = "cc_tipoop"
        cc_tipoop.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.DisplayText
        cc_tipoop.Name = "cc_tipoop"
        cc_tipoop.NTSRepositoryComboBox = Nothing
        cc_tipoop.NTSRepositoryItemCheck = Nothing
        cc_tipoop.NTSRepositoryItemMemo = Nothing
        cc_tipoop.NTSRepositoryItemText = Nothing
        cc_tipoop.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
        cc_tipoop.OptionsFilter.AllowFilter = False
        cc_tipoop.Visible = True
        cc_tipoop.VisibleIndex = 2
        '
        'cc_perc
        '
        cc_perc.AppearanceCell.Options.UseBackColor = True
        cc_perc.AppearanceCell.Options.UseTextOptions = True
        cc_perc.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        cc_perc.Caption = "Percentuale"
        cc_perc.Enabled = True
        cc_perc.FieldName = "cc_perc"
        cc_perc.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.DisplayText
        cc_perc.Name = "cc_perc"
        cc_perc.NTSRepositoryComboBox = Nothing
        cc_perc.NTSRepositoryItemCheck = Nothing
        cc_perc.NTSRepositoryItemMemo = Nothing
        cc_perc.NTSRepositoryItemText = Nothing
        cc_perc.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
        cc_perc.OptionsFilter.AllowFilter = False
        '
        'cc_suisubt
        '
        cc_suisubt.AppearanceCell.Options.UseBackColor = True
        cc_suisubt.AppearanceCell.Options.UseTextOptions = True
        cc_suisubt.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        cc_suisubt.Caption = "Calc. Subtotali"
        cc_suisubt.Enabled = True
        cc_suisubt.FieldName = "cc_suisubt"
        cc_suisubt.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.DisplayText
        cc_suisubt.Name = "cc_suisubt"
        cc_suisubt.NTSRepositoryComboBox = Nothing
        cc_suisubt.NTSRepositoryItemCheck = Nothing
        cc_suisubt.NTSRepositoryItemMemo = Nothing
        cc_suisubt.NTSRepositoryItemText = Nothing
        cc_suisubt.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
        cc_suisubt.OptionsFilter.AllowFilter = False
        '
        'xx_tipocalcolo
        '
        xx_tipocalcolo.AppearanceCell.Options.UseBackColor = True
        xx_tipocalcolo.AppearanceCell.Options.UseTextOptions = True
        xx_tipocalcolo.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        xx_tipocalcolo.Caption = "Tipo Calcolo"
        xx_tipocalcolo.Enabled = True
        xx_tipocalcolo.FieldName = "xx_tipocalcolo"
        xx_tipocalcolo.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.DisplayText
        xx_tipocalcolo.Name = "xx_tipocalcolo"
        xx_tipocalcolo.NTSRepositoryComboBox = Nothing
        xx_tipocalcolo.NTSRepositoryItemCheck = Nothing
        xx_tipocalcolo.NTSRepositoryItemMemo = Nothing
        xx_tipocalcolo.NTSRepositoryItemText = Nothing
        xx_tipocalcolo.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
        xx_tipocalcolo.OptionsFilter.AllowFilter = False
        xx_tipocalcolo.Visible = True
        xx_tipocalcolo.VisibleIndex = 3
        '
        'cc_alias
        '
        cc_alias.AppearanceCell.Options.UseBackColor = True
        cc_alias.AppearanceCell.Options.UseTextOptions = True
        cc_alias.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        cc_alias.Caption = "Nome Campo Risultato"
        cc_alias.Enabled = True
        cc_alias.FieldName = "cc_alias"
        cc_alias.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.DisplayText
        cc_alias.Name = "cc_alias"
        cc_alias.NTSRepositoryComboBox = Nothing
        cc_alias.NTSRepositoryItemCheck = Nothing
        cc_alias.NTSRepositoryItemMemo = Nothing
        cc_alias.NTSRepositoryItemText = Nothing
        cc_alias.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
        cc_alias.OptionsFilter.AllowFilter = False
        cc_alias.Visible = True
        cc_alias.VisibleIndex = 4
        '
        'cc_formula
        '
        cc_formula.AppearanceCell.Options.UseBackColor = True
        cc_formula.AppearanceCell.Options.UseTextOptions = True
        cc_formula.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        cc_formula.Caption = "Formula"
        cc_formula.Enabled = True
        cc_formula.FieldName = "cc_formula"
        cc_formula.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.DisplayText
        cc_formula.Name = "cc_formula"
        cc_formula.NTSRepositoryComboBox = Nothing
        cc_formula.NTSRepositoryItemCheck = Nothing
        cc_formula.NTSRepositoryItemMemo = Nothing
        cc_formula.NTSRepositoryItemText = Nothing
        cc_formula.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
        cc_formula.OptionsFilter.AllowFilter = False
        cc_formula.Visible = True
        cc_formula.VisibleIndex = 5
        '
        'cc_tipo
        '
        cc_tipo.AppearanceCell.Options.UseBackColor = True
        cc_tipo.AppearanceCell.Options.UseTextOptions = True
        cc_tipo.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        cc_tipo.Caption = "Tipo campo"
        cc_tipo.Enabled = True
        cc_tipo.FieldName = "cc_tipo"
        cc_tipo.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.DisplayText
        cc_tipo.Name = "cc_tipo"
        cc_tipo.NTSRepositoryComboBox = Nothing
        cc_tipo.NTSRepositoryItemCheck = Nothing
        cc_tipo.NTSRepositoryItemMemo = Nothing
        cc_tipo.NTSRepositoryItemText = Nothing
        cc_tipo.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
        cc_tipo.OptionsFilter.AllowFilter = False
        cc_tipo.Visible = True
        cc_tipo.VisibleIndex = 6
        '
        'cc_ndec
        '
        cc_ndec.AppearanceCell.Options.UseBackColor = True
        cc_ndec.AppearanceCell.Options.UseTextOptions = True
        cc_ndec.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        cc_ndec.Caption = "Decimali (Tipo campo=Numero)"
        cc_ndec.Enabled = True
        cc_ndec.FieldName = "cc_ndec"
        cc_ndec.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.DisplayText
        cc_ndec.Name = "cc_ndec"
        cc_ndec.NTSRepositoryComboBox = Nothing
        cc_ndec.NTSRepositoryItemCheck = Nothing
        cc_ndec.NTSRepositoryItemMemo = Nothing
        cc_ndec.NTSRepositoryItemText = Nothing
        cc_ndec.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
        cc_ndec.OptionsFilter.AllowFilter = False
        cc_ndec.Visible = True
        cc_ndec.VisibleIndex = 7
        '
        'NtsTabPage6
        '
        Me.NtsTabPage6.AllowDrop = True
        Me.NtsTabPage6.Controls.Add(Me.pnTabpag6)
        Me.NtsTabPage6.Enable = True
        Me.NtsTabPage6.Name = "NtsTabPage6"
        Me.NtsTabPage6.Size = New System.Drawing.Size(790, 394)
        Me.NtsTabPage6.Text = "&6 - Cruscotti"
        '
        'pnTabpag6
        '
        Me.pnTabpag6.AllowDrop = True
        Me.pnTabpag6.Appearance.BackColor = System.Drawing.Color.Transparent
        Me.pnTabpag6.Appearance.Options.UseBackColor = True
        Me.pnTabpag6.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.pnTabpag6.Controls.Add(Me.pnCruscotti)
        Me.pnTabpag6.Cursor = System.Windows.Forms.Cursors.Default
        Me.pnTabpag6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnTabpag6.Location = New System.Drawing.Point(0, 0)
        Me.pnTabpag6.LookAndFeel.Style = DevExpress.LookAndFeel.LookAndFeelStyle.UltraFlat
        Me.pnTabpag6.LookAndFeel.UseDefaultLookAndFeel = False
        Me.pnTabpag6.Name = "pnTabpag6"
        Me.pnTabpag6.NTSActiveTrasparency = True
        Me.pnTabpag6.Size = New System.Drawing.Size(790, 394)
        Me.pnTabpag6.TabIndex = 0
        Me.pnTabpag6.Text = "NtsPanel1"
        '
        'pnCruscotti
        '
        Me.pnCruscotti.AllowDrop = True
        Me.pnCruscotti.Appearance.BackColor = System.Drawing.Color.Transparent
        Me.pnCruscotti.Appearance.Options.UseBackColor = True
        Me.pnCruscotti.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.pnCruscotti.Controls.Add(Me.pnCruscottiDxDw)
        Me.pnCruscotti.Controls.Add(Me.pnCruscottiSxUp)
        Me.pnCruscotti.Controls.Add(Me.pnCruscottiSxDw)
        Me.pnCruscotti.Controls.Add(Me.pnCruscottiDxUp)
        Me.pnCruscotti.Cursor = System.Windows.Forms.Cursors.Default
        Me.pnCruscotti.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnCruscotti.Location = New System.Drawing.Point(0, 0)
        Me.pnCruscotti.LookAndFeel.Style = DevExpress.LookAndFeel.LookAndFeelStyle.UltraFlat
        Me.pnCruscotti.LookAndFeel.UseDefaultLookAndFeel = False
        Me.pnCruscotti.Name = "pnCruscotti"
        Me.pnCruscotti.NTSActiveTrasparency = True
        Me.pnCruscotti.Size = New System.Drawing.Size(790, 394)
        Me.pnCruscotti.TabIndex = 4
        Me.pnCruscotti.Text = "NtsPanel1"
        '
        'pnCruscottiDxDw
        '
        Me.pnCruscottiDxDw.AllowDrop = True
        Me.pnCruscottiDxDw.Appearance.BackColor = System.Drawing.Color.Transparent
        Me.pnCruscottiDxDw.Appearance.Options.UseBackColor = True
        Me.pnCruscottiDxDw.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.pnCruscottiDxDw.Controls.Add(Me.ceCrusDxDw)
        Me.pnCruscottiDxDw.Controls.Add(Me.lbCrusDxDw)
        Me.pnCruscottiDxDw.Cursor = System.Windows.Forms.Cursors.Default
        Me.pnCruscottiDxDw.Location = New System.Drawing.Point(395, 210)
        Me.pnCruscottiDxDw.LookAndFeel.Style = DevExpress.LookAndFeel.LookAndFeelStyle.UltraFlat
        Me.pnCruscottiDxDw.LookAndFeel.UseDefaultLookAndFeel = False
        Me.pnCruscottiDxDw.Name = "pnCruscottiDxDw"
        Me.pnCruscottiDxDw.NTSActiveTrasparency = True
        Me.pnCruscottiDxDw.Size = New System.Drawing.Size(395, 209)
        Me.pnCruscottiDxDw.TabIndex = 3
        Me.pnCruscottiDxDw.Text = "NtsPanel4"
        '
        'ceCrusDxDw
        '
        Me.ceCrusDxDw.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ceCrusDxDw.lbValue = Nothing
        Me.ceCrusDxDw.Location = New System.Drawing.Point(0, 0)
        Me.ceCrusDxDw.MinimumSize = New System.Drawing.Size(50, 50)
        Me.ceCrusDxDw.Name = "ceCrusDxDw"
        Me.ceCrusDxDw.Size = New System.Drawing.Size(395, 189)
        Me.ceCrusDxDw.strNomeCampo = ""
        Me.ceCrusDxDw.TabIndex = 22
        '
        'lbCrusDxDw
        '
        Me.lbCrusDxDw.BackColor = System.Drawing.Color.Transparent
        Me.lbCrusDxDw.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbCrusDxDw.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.lbCrusDxDw.Location = New System.Drawing.Point(0, 189)
        Me.lbCrusDxDw.Name = "lbCrusDxDw"
        Me.lbCrusDxDw.NTSDbField = ""
        Me.lbCrusDxDw.Size = New System.Drawing.Size(395, 20)
        Me.lbCrusDxDw.TabIndex = 21
        Me.lbCrusDxDw.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lbCrusDxDw.Tooltip = ""
        Me.lbCrusDxDw.UseMnemonic = False
        '
        'pnCruscottiSxUp
        '
        Me.pnCruscottiSxUp.AllowDrop = True
        Me.pnCruscottiSxUp.Appearance.BackColor = System.Drawing.Color.Transparent
        Me.pnCruscottiSxUp.Appearance.Options.UseBackColor = True
        Me.pnCruscottiSxUp.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.pnCruscottiSxUp.Controls.Add(Me.ceCrusSxUp)
        Me.pnCruscottiSxUp.Controls.Add(Me.lbCrusSxUp)
        Me.pnCruscottiSxUp.Cursor = System.Windows.Forms.Cursors.Default
        Me.pnCruscottiSxUp.Location = New System.Drawing.Point(0, 0)
        Me.pnCruscottiSxUp.LookAndFeel.Style = DevExpress.LookAndFeel.LookAndFeelStyle.UltraFlat
        Me.pnCruscottiSxUp.LookAndFeel.UseDefaultLookAndFeel = False
        Me.pnCruscottiSxUp.Name = "pnCruscottiSxUp"
        Me.pnCruscottiSxUp.NTSActiveTrasparency = True
        Me.pnCruscottiSxUp.Size = New System.Drawing.Size(395, 209)
        Me.pnCruscottiSxUp.TabIndex = 0
        Me.pnCruscottiSxUp.Text = "NtsPanel1"
        '
        'ceCrusSxUp
        '
        Me.ceCrusSxUp.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ceCrusSxUp.lbValue = Nothing
        Me.ceCrusSxUp.Location = New System.Drawing.Point(0, 0)
        Me.ceCrusSxUp.MinimumSize = New System.Drawing.Size(50, 50)
        Me.ceCrusSxUp.Name = "ceCrusSxUp"
        Me.ceCrusSxUp.Size = New System.Drawing.Size(395, 189)
        Me.ceCrusSxUp.strNomeCampo = ""
        Me.ceCrusSxUp.TabIndex = 20
        '
        'lbCrusSxUp
        '
        Me.lbCrusSxUp.BackColor = System.Drawing.Color.Transparent
        Me.lbCrusSxUp.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbCrusSxUp.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.lbCrusSxUp.Location = New System.Drawing.Point(0, 189)
        Me.lbCrusSxUp.Name = "lbCrusSxUp"
        Me.lbCrusSxUp.NTSDbField = ""
        Me.lbCrusSxUp.Size = New System.Drawing.Size(395, 20)
        Me.lbCrusSxUp.TabIndex = 19
        Me.lbCrusSxUp.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lbCrusSxUp.Tooltip = ""
        Me.lbCrusSxUp.UseMnemonic = False
        '
        'pnCruscottiSxDw
        '
        Me.pnCruscottiSxDw.AllowDrop = True
        Me.pnCruscottiSxDw.Appearance.BackColor = System.Drawing.Color.Transparent
        Me.pnCruscottiSxDw.Appearance.Options.UseBackColor = True
        Me.pnCruscottiSxDw.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.pnCruscottiSxDw.Controls.Add(Me.ceCrusSxDw)
        Me.pnCruscottiSxDw.Controls.Add(Me.lbCrusSxDw)
        Me.pnCruscottiSxDw.Cursor = System.Windows.Forms.Cursors.Default
        Me.pnCruscottiSxDw.Location = New System.Drawing.Point(0, 210)
        Me.pnCruscottiSxDw.LookAndFeel.Style = DevExpress.LookAndFeel.LookAndFeelStyle.UltraFlat
        Me.pnCruscottiSxDw.LookAndFeel.UseDefaultLookAndFeel = False
        Me.pnCruscottiSxDw.Name = "pnCruscottiSxDw"
        Me.pnCruscottiSxDw.NTSActiveTrasparency = True
        Me.pnCruscottiSxDw.Size = New System.Drawing.Size(395, 209)
        Me.pnCruscottiSxDw.TabIndex = 2
        Me.pnCruscottiSxDw.Text = "NtsPanel3"
        '
        'ceCrusSxDw
        '
        Me.ceCrusSxDw.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ceCrusSxDw.lbValue = Nothing
        Me.ceCrusSxDw.Location = New System.Drawing.Point(0, 0)
        Me.ceCrusSxDw.MinimumSize = New System.Drawing.Size(50, 50)
        Me.ceCrusSxDw.Name = "ceCrusSxDw"
        Me.ceCrusSxDw.Size = New System.Drawing.Size(395, 189)
        Me.ceCrusSxDw.strNomeCampo = ""
        Me.ceCrusSxDw.TabIndex = 21
        '
        'lbCrusSxDw
        '
        Me.lbCrusSxDw.BackColor = System.Drawing.Color.Transparent
        Me.lbCrusSxDw.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbCrusSxDw.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.lbCrusSxDw.Location = New System.Drawing.Point(0, 189)
        Me.lbCrusSxDw.Name = "lbCrusSxDw"
        Me.lbCrusSxDw.NTSDbField = ""
        Me.lbCrusSxDw.Size = New System.Drawing.Size(395, 20)
        Me.lbCrusSxDw.TabIndex = 20
        Me.lbCrusSxDw.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lbCrusSxDw.Tooltip = ""
        Me.lbCrusSxDw.UseMnemonic = False
        '
        'pnCruscottiDxUp
        '
        Me.pnCruscottiDxUp.AllowDrop = True
        Me.pnCruscottiDxUp.Appearance.BackColor = System.Drawing.Color.Transparent
        Me.pnCruscottiDxUp.Appearance.Options.UseBackColor = True
        Me.pnCruscottiDxUp.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.pnCruscottiDxUp.Controls.Add(Me.ceCrusDxUp)
        Me.pnCruscottiDxUp.Controls.Add(Me.lbCrusDxUp)
        Me.pnCruscottiDxUp.Cursor = System.Windows.Forms.Cursors.Default
        Me.pnCruscottiDxUp.Location = New System.Drawing.Point(395, 0)
        Me.pnCruscottiDxUp.LookAndFeel.Style = DevExpress.LookAndFeel.LookAndFeelStyle.UltraFlat
        Me.pnCruscottiDxUp.LookAndFeel.UseDefaultLookAndFeel = False
        Me.pnCruscottiDxUp.Name = "pnCruscottiDxUp"
        Me.pnCruscottiDxUp.NTSActiveTrasparency = True
        Me.pnCruscottiDxUp.Size = New System.Drawing.Size(395, 209)
        Me.pnCruscottiDxUp.TabIndex = 1
        Me.pnCruscottiDxUp.Text = "NtsPanel2"
        '
        'ceCrusDxUp
        '
        Me.ceCrusDxUp.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ceCrusDxUp.lbValue = Nothing
        Me.ceCrusDxUp.Location = New System.Drawing.Point(0, 0)
        Me.ceCrusDxUp.MinimumSize = New System.Drawing.Size(50, 50)
        Me.ceCrusDxUp.Name = "ceCrusDxUp"
        Me.ceCrusDxUp.Size = New System.Drawing.Size(395, 189)
        Me.ceCrusDxUp.strNomeCampo = ""
        Me.ceCrusDxUp.TabIndex = 21
        '
        'lbCrusDxUp
        '
        Me.lbCrusDxUp.BackColor = System.Drawing.Color.Transparent
        Me.lbCrusDxUp.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbCrusDxUp.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.lbCrusDxUp.Location = New System.Drawing.Point(0, 189)
        Me.lbCrusDxUp.Name = "lbCrusDxUp"
        Me.lbCrusDxUp.NTSDbField = ""
        Me.lbCrusDxUp.Size = New System.Drawing.Size(395, 20)
        Me.lbCrusDxUp.TabIndex = 20
        Me.lbCrusDxUp.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lbCrusDxUp.Tooltip = ""
        Me.lbCrusDxUp.UseMnemonic = False
        '
        'NtsTabPage7
        '
        Me.NtsTabPage7.AllowDrop = True
        Me.NtsTabPage7.Controls.Add(Me.pnTabpag7)
        Me.NtsTabPage7.Enable = True
        Me.NtsTabPage7.Name = "NtsTabPage7"
        Me.NtsTabPage7.Size = New System.Drawing.Size(790, 394)
        Me.NtsTabPage7.Text = "&7 - Grafico"
        '
        'pnTabpag7
        '
        Me.pnTabpag7.AllowDrop = True
        Me.pnTabpag7.Appearance.BackColor = System.Drawing.Color.Transparent
        Me.pnTabpag7.Appearance.Options.UseBackColor = True
        Me.pnTabpag7.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.pnTabpag7.Controls.Add(Me.ceChar)
        Me.pnTabpag7.Controls.Add(Me.lbChar)
        Me.pnTabpag7.Cursor = System.Windows.Forms.Cursors.Default
        Me.pnTabpag7.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnTabpag7.Location = New System.Drawing.Point(0, 0)
        Me.pnTabpag7.LookAndFeel.Style = DevExpress.LookAndFeel.LookAndFeelStyle.UltraFlat
        Me.pnTabpag7.LookAndFeel.UseDefaultLookAndFeel = False
        Me.pnTabpag7.Name = "pnTabpag7"
        Me.pnTabpag7.NTSActiveTrasparency = True
        Me.pnTabpag7.Size = New System.Drawing.Size(790, 394)
        Me.pnTabpag7.TabIndex = 0
        Me.pnTabpag7.Text = "NtsPanel1"
        '
        'ceChar
        '
        Me.ceChar.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ceChar.Location = New System.Drawing.Point(0, 20)
        Me.ceChar.MinimumSize = New System.Drawing.Size(504, 294)
        Me.ceChar.Name = "ceChar"
        Me.ceChar.Size = New System.Drawing.Size(790, 374)
        Me.ceChar.strNomeCampo = ""
        Me.ceChar.TabIndex = 22
        '
        'lbChar
        '
        Me.lbChar.BackColor = System.Drawing.Color.Transparent
        Me.lbChar.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbChar.Dock = System.Windows.Forms.DockStyle.Top
        Me.lbChar.Location = New System.Drawing.Point(0, 0)
        Me.lbChar.Name = "lbChar"
        Me.lbChar.NTSDbField = ""
        Me.lbChar.Size = New System.Drawing.Size(790, 20)
        Me.lbChar.TabIndex = 20
        Me.lbChar.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lbChar.Tooltip = ""
        Me.lbChar.UseMnemonic = False
        '
        'pnDescr
        '
        Me.pnDescr.AllowDrop = True
        Me.pnDescr.Appearance.BackColor = System.Drawing.Color.Transparent
        Me.pnDescr.Appearance.Options.UseBackColor = True
        Me.pnDescr.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.pnDescr.Controls.Add(Me.edStatistica)
        Me.pnDescr.Controls.Add(Me.lbStatistica)
        Me.pnDescr.Cursor = System.Windows.Forms.Cursors.Default
        Me.pnDescr.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnDescr.Location = New System.Drawing.Point(0, 0)
        Me.pnDescr.Name = "pnDescr"
        Me.pnDescr.NTSActiveTrasparency = True
        Me.pnDescr.Size = New System.Drawing.Size(799, 25)
        Me.pnDescr.TabIndex = 7
        Me.pnDescr.Text = "NtsPanel1"
        '
        'edStatistica
        '
        Me.edStatistica.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.edStatistica.Cursor = System.Windows.Forms.Cursors.Default
        Me.edStatistica.EditValue = ""
        Me.edStatistica.Location = New System.Drawing.Point(81, 2)
        Me.edStatistica.Name = "edStatistica"
        Me.edStatistica.NTSDbField = ""
        Me.edStatistica.NTSForzaVisZoom = False
        Me.edStatistica.NTSOldValue = ""
        Me.edStatistica.Properties.AppearanceDisabled.ForeColor = System.Drawing.Color.Black
        Me.edStatistica.Properties.AppearanceDisabled.Options.UseForeColor = True
        Me.edStatistica.Properties.AutoHeight = False
        Me.edStatistica.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.edStatistica.Properties.MaxLength = 65536
        Me.edStatistica.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.edStatistica.Size = New System.Drawing.Size(709, 20)
        Me.edStatistica.TabIndex = 0
        '
        'lbStatistica
        '
        Me.lbStatistica.AutoSize = True
        Me.lbStatistica.BackColor = System.Drawing.Color.Transparent
        Me.lbStatistica.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbStatistica.Location = New System.Drawing.Point(3, 5)
        Me.lbStatistica.Name = "lbStatistica"
        Me.lbStatistica.NTSDbField = ""
        Me.lbStatistica.Size = New System.Drawing.Size(72, 13)
        Me.lbStatistica.TabIndex = 1
        Me.lbStatistica.Text = "Descrizione"
        Me.lbStatistica.Tooltip = ""
        Me.lbStatistica.UseMnemonic = False
        '
        'FRMDWQVDA
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.ClientSize = New System.Drawing.Size(799, 479)
        Me.Controls.Add(Me.pnQvda)
        Me.Controls.Add(Me.barDockControlLeft)
        Me.Controls.Add(Me.barDockControlRight)
        Me.Controls.Add(Me.barDockControlBottom)
        Me.Controls.Add(Me.barDockControlTop)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Name = "FRMDWQVDA"
        Me.Text = "ANALISI DATI DATAWAREHOUSE"
        CType(Me.dttSmartArt, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NtsBarManager1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pnQvda, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnQvda.ResumeLayout(False)
        CType(Me.pnPivt, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnPivt.ResumeLayout(False)
        CType(Me.tsQvda, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tsQvda.ResumeLayout(False)
        Me.NtsTabPage1.ResumeLayout(False)
        CType(Me.pnTabpag1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnTabpag1.ResumeLayout(False)
        CType(Me.pnDimensioni, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnDimensioni.ResumeLayout(False)
        CType(Me.pnPro, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnPro.ResumeLayout(False)
        CType(Me.fmProdotto, System.ComponentModel.ISupportInitialize).EndInit()
        Me.fmProdotto.ResumeLayout(False)
        CType(Me.grPro, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grvPro, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pnCliFor, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnCliFor.ResumeLayout(False)
        CType(Me.fmCliFor, System.ComponentModel.ISupportInitialize).EndInit()
        Me.fmCliFor.ResumeLayout(False)
        CType(Me.grCliFor, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grvCliFor, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pnDocu, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnDocu.ResumeLayout(False)
        CType(Me.fmDocumento, System.ComponentModel.ISupportInitialize).EndInit()
        Me.fmDocumento.ResumeLayout(False)
        CType(Me.grDocu, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grvDocu, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pnPer, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnPer.ResumeLayout(False)
        CType(Me.fmPeriodo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.fmPeriodo.ResumeLayout(False)
        CType(Me.grPer, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grvPer, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pnDesStat, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnDesStat.ResumeLayout(False)
        CType(Me.pnDati, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnDati.ResumeLayout(False)
        CType(Me.fmDati, System.ComponentModel.ISupportInitialize).EndInit()
        Me.fmDati.ResumeLayout(False)
        CType(Me.grDati, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grvDati, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NtsPanel1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.NtsPanel1.ResumeLayout(False)
        CType(Me.edFiltro.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.NtsTabPage2.ResumeLayout(False)
        CType(Me.pnTabpag2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnTabpag2.ResumeLayout(False)
        CType(Me.fmFiltri, System.ComponentModel.ISupportInitialize).EndInit()
        Me.fmFiltri.ResumeLayout(False)
        CType(Me.grFiltri, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grvFiltri, System.ComponentModel.ISupportInitialize).EndInit()
        Me.NtsTabPage3.ResumeLayout(False)
        CType(Me.pnTabpag3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnTabpag3.ResumeLayout(False)
        CType(Me.fmGriglia, System.ComponentModel.ISupportInitialize).EndInit()
        Me.fmGriglia.ResumeLayout(False)
        CType(Me.grGriglia, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grvGriglia, System.ComponentModel.ISupportInitialize).EndInit()
        Me.NtsTabPage4.ResumeLayout(False)
        CType(Me.pnTabpag4, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnTabpag4.ResumeLayout(False)
        Me.NtsTabPage5.ResumeLayout(False)
        CType(Me.pnTabpag5, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnTabpag5.ResumeLayout(False)
        CType(Me.fmCalc, System.ComponentModel.ISupportInitialize).EndInit()
        Me.fmCalc.ResumeLayout(False)
        CType(Me.grCalc, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grvCalc, System.ComponentModel.ISupportInitialize).EndInit()
        Me.NtsTabPage6.ResumeLayout(False)
        CType(Me.pnTabpag6, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnTabpag6.ResumeLayout(False)
        CType(Me.pnCruscotti, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnCruscotti.ResumeLayout(False)
        CType(Me.pnCruscottiDxDw, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnCruscottiDxDw.ResumeLayout(False)
        CType(Me.pnCruscottiSxUp, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnCruscottiSxUp.ResumeLayout(False)
        CType(Me.pnCruscottiSxDw, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnCruscottiSxDw.ResumeLayout(False)
        CType(Me.pnCruscottiDxUp, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnCruscottiDxUp.ResumeLayout(False)
        Me.NtsTabPage7.ResumeLayout(False)
        CType(Me.pnTabpag7, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnTabpag7.ResumeLayout(False)
        CType(Me.pnDescr, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnDescr.ResumeLayout(False)
        Me.pnDescr.PerformLayout()
        CType(Me.edStatistica.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

#End Region

End Class
