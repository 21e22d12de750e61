Imports System.Data.SqlClient
Imports DevExpress.XtraEditors
Imports DevExpress.Utils
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid.Views
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.Data.Filtering
Imports DevExpress.Data
Imports DevExpress.XtraPivotGrid
Imports DevExpress.XtraEditors.ButtonEdit
Imports DevExpress.Utils.Drawing
Imports SytaVan.CLDIME

Partial Public Class FRMDWQVDA_F
    Inherits FRM__CHIL

#Region " Codice generato dalla Progettazione Windows Form "

    Private Sub InitializeComponentPart2()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FRMDWQVDA_F))
        'tlbOpzioniGrafico
        Me.tlbOpzioniGrafico.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.tlbTortaValore), New DevExpress.XtraBars.LinkPersistInfo(Me.tlbTortaPercentuale), New DevExpress.XtraBars.LinkPersistInfo(Me.tlbEtichetteNonSovrapposte), New DevExpress.XtraBars.LinkPersistInfo(Me.tlbDisattivaTotaliGeneraliGr)})
        Me.tlbOpzioniGrafico.Name = "tlbOpzioniGrafico"
        Me.tlbOpzioniGrafico.Visible = True
        'tlbTortaValore
        Me.tlbTortaValore.Caption = "Torta Valore"
        Me.tlbTortaValore.Id = 108
        Me.tlbTortaValore.Name = "tlbTortaValore"
        Me.tlbTortaValore.NTSIsCheckBox = True
        Me.tlbTortaValore.Visible = True
        'tlbTortaPercentuale
        Me.tlbTortaPercentuale.Caption = "Torta Percentuale"
        Me.tlbTortaPercentuale.Id = 109
        Me.tlbTortaPercentuale.Name = "tlbTortaPercentuale"
        Me.tlbTortaPercentuale.NTSIsCheckBox = True
        Me.tlbTortaPercentuale.Visible = True
        'tlbEtichetteNonSovrapposte
        Me.tlbEtichetteNonSovrapposte.Caption = "Etichette non sovrapposte"
        Me.tlbEtichetteNonSovrapposte.Id = 112
        Me.tlbEtichetteNonSovrapposte.Name = "tlbEtichetteNonSovrapposte"
        Me.tlbEtichetteNonSovrapposte.NTSIsCheckBox = True
        Me.tlbEtichetteNonSovrapposte.Visible = True
        'tlbDisattivaTotaliGeneraliGr
        Me.tlbDisattivaTotaliGeneraliGr.Caption = "Disattiva Totali Generali Grafico"
        Me.tlbDisattivaTotaliGeneraliGr.Id = 117
        Me.tlbDisattivaTotaliGeneraliGr.Name = "tlbDisattivaTotaliGeneraliGr"
        Me.tlbDisattivaTotaliGeneraliGr.NTSIsCheckBox = True
        Me.tlbDisattivaTotaliGeneraliGr.Visible = True
        'tlbLegenda
        Me.tlbLegenda.Caption = "Legenda"
        Me.tlbLegenda.Id = 75
        Me.tlbLegenda.Name = "tlbLegenda"
        Me.tlbLegenda.NTSIsCheckBox = True
        Me.tlbLegenda.Visible = True
        'tlb3D
        Me.tlb3D.Caption = "3D"
        Me.tlb3D.Id = 76
        Me.tlb3D.Name = "tlb3D"
        Me.tlb3D.NTSIsCheckBox = True
        Me.tlb3D.Visible = True
        'tlbCopiaNegliAppunti
        Me.tlbCopiaNegliAppunti.Caption = "Copia negli appunti"
        Me.tlbCopiaNegliAppunti.Id = 119
        Me.tlbCopiaNegliAppunti.Name = "tlbCopiaNegliAppunti"
        Me.tlbCopiaNegliAppunti.NTSIsCheckBox = False
        Me.tlbCopiaNegliAppunti.Visible = True
        'tlbStampaVideo
        Me.tlbStampaVideo.Caption = "Stampa video"
        Me.tlbStampaVideo.Glyph = CType(resources.GetObject("tlbStampaVideo.Glyph"), System.Drawing.Image)
        Me.tlbStampaVideo.Id = 55
        Me.tlbStampaVideo.Name = "tlbStampaVideo"
        Me.tlbStampaVideo.Visible = True
        'tlbStampa
        Me.tlbStampa.Caption = "Stampa"
        Me.tlbStampa.Glyph = CType(resources.GetObject("tlbStampa.Glyph"), System.Drawing.Image)
        Me.tlbStampa.Id = 54
        Me.tlbStampa.Name = "tlbStampa"
        Me.tlbStampa.Visible = True
        'tlbStampaExcel
        Me.tlbStampaExcel.Caption = "Stampa Excel"
        Me.tlbStampaExcel.Glyph = CType(resources.GetObject("tlbStampaExcel.Glyph"), System.Drawing.Image)
        Me.tlbStampaExcel.Id = 52
        Me.tlbStampaExcel.Name = "tlbStampaExcel"
        Me.tlbStampaExcel.Visible = True
        'tlbStampaWord
        Me.tlbStampaWord.Caption = "Stampa Word"
        Me.tlbStampaWord.Glyph = CType(resources.GetObject("tlbStampaWord.Glyph"), System.Drawing.Image)
        Me.tlbStampaWord.Id = 53
        Me.tlbStampaWord.Name = "tlbStampaWord"
        Me.tlbStampaWord.Visible = True
        'tlbGuida
        Me.tlbGuida.Caption = "Guida"
        Me.tlbGuida.Glyph = CType(resources.GetObject("tlbGuida.Glyph"), System.Drawing.Image)
        Me.tlbGuida.Id = 18
        Me.tlbGuida.Name = "tlbGuida"
        Me.tlbGuida.Visible = True
        'tlbEsci
        Me.tlbEsci.Caption = "Esci"
        Me.tlbEsci.Glyph = CType(resources.GetObject("tlbEsci.Glyph"), System.Drawing.Image)
        Me.tlbEsci.Id = 19
        Me.tlbEsci.Name = "tlbEsci"
        Me.tlbEsci.Visible = True
        'pnQvda
        Me.pnQvda.AllowDrop = True
        Me.pnQvda.Appearance.BackColor = System.Drawing.Color.Transparent
        Me.pnQvda.Appearance.Options.UseBackColor = True
        Me.pnQvda.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.pnQvda.Controls.Add(Me.pnPivt)
        Me.pnQvda.Controls.Add(Me.pnDescr)
        Me.pnQvda.Cursor = System.Windows.Forms.Cursors.Default
        Me.pnQvda.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnQvda.Location = New System.Drawing.Point(0, 30)
        Me.pnQvda.Name = "pnQvda"
        Me.pnQvda.NTSActiveTrasparency = True
        Me.pnQvda.Size = New System.Drawing.Size(799, 449)
        Me.pnQvda.TabIndex = 5
        Me.pnQvda.Text = "NtsPanel1"
        'pnPivt
        Me.pnPivt.AllowDrop = True
        Me.pnPivt.Appearance.BackColor = System.Drawing.Color.Transparent
        Me.pnPivt.Appearance.Options.UseBackColor = True
        Me.pnPivt.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.pnPivt.Controls.Add(Me.tsQvda)
        Me.pnPivt.Cursor = System.Windows.Forms.Cursors.Default
        Me.pnPivt.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnPivt.Location = New System.Drawing.Point(0, 25)
        Me.pnPivt.Name = "pnPivt"
        Me.pnPivt.NTSActiveTrasparency = True
        Me.pnPivt.Size = New System.Drawing.Size(799, 424)
        Me.pnPivt.TabIndex = 6
        Me.pnPivt.Text = "NtsPanel1"
        'tsQvda
        Me.tsQvda.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tsQvda.Location = New System.Drawing.Point(0, 0)
        Me.tsQvda.Name = "tsQvda"
        Me.tsQvda.SelectedTabPage = Me.NtsTabPage1
        Me.tsQvda.Size = New System.Drawing.Size(799, 424)
        Me.tsQvda.TabIndex = 584
        Me.tsQvda.TabPages.AddRange(New DevExpress.XtraTab.XtraTabPage() {Me.NtsTabPage1, Me.NtsTabPage2, Me.NtsTabPage3, Me.NtsTabPage4, Me.NtsTabPage5, Me.NtsTabPage7})
        Me.tsQvda.Text = "NtsTabControl1"
        'NtsTabPage1
        Me.NtsTabPage1.AllowDrop = True
        Me.NtsTabPage1.Controls.Add(Me.pnTabpag1)
        Me.NtsTabPage1.Enable = True
        Me.NtsTabPage1.Name = "NtsTabPage1"
        Me.NtsTabPage1.Size = New System.Drawing.Size(790, 394)
        Me.NtsTabPage1.Text = "&1 - Campi"
        'pnTabpag1
        Me.pnTabpag1.AllowDrop = True
        Me.pnTabpag1.Appearance.BackColor = System.Drawing.Color.Transparent
        Me.pnTabpag1.Appearance.Options.UseBackColor = True
        Me.pnTabpag1.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.pnTabpag1.Controls.Add(Me.pnDimensioni)
        Me.pnTabpag1.Controls.Add(Me.pnDesStat)
        Me.pnTabpag1.Controls.Add(Me.pnDati)
        Me.pnTabpag1.Cursor = System.Windows.Forms.Cursors.Default
        Me.pnTabpag1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnTabpag1.Location = New System.Drawing.Point(0, 0)
        Me.pnTabpag1.Name = "pnTabpag1"
        Me.pnTabpag1.NTSActiveTrasparency = True
        Me.pnTabpag1.Size = New System.Drawing.Size(790, 394)
        Me.pnTabpag1.TabIndex = 611
        Me.pnTabpag1.Text = "NtsPanel1"
        'pnDimensioni
        Me.pnDimensioni.AllowDrop = True
        Me.pnDimensioni.Appearance.BackColor = System.Drawing.Color.Transparent
        Me.pnDimensioni.Appearance.Options.UseBackColor = True
        Me.pnDimensioni.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.pnDimensioni.Controls.Add(Me.pnPro)
        Me.pnDimensioni.Controls.Add(Me.pnCliFor)
        Me.pnDimensioni.Controls.Add(Me.pnDocu)
        Me.pnDimensioni.Controls.Add(Me.pnPer)
        Me.pnDimensioni.Cursor = System.Windows.Forms.Cursors.Default
        Me.pnDimensioni.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnDimensioni.Location = New System.Drawing.Point(246, 28)
        Me.pnDimensioni.Name = "pnDimensioni"
        Me.pnDimensioni.NTSActiveTrasparency = True
        Me.pnDimensioni.Size = New System.Drawing.Size(544, 366)
        Me.pnDimensioni.TabIndex = 5
        Me.pnDimensioni.Text = "NtsPanel1"
        'pnPro
        Me.pnPro.AllowDrop = True
        Me.pnPro.Appearance.BackColor = System.Drawing.Color.Transparent
        Me.pnPro.Appearance.Options.UseBackColor = True
        Me.pnPro.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.pnPro.Controls.Add(Me.fmProdotto)
        Me.pnPro.Cursor = System.Windows.Forms.Cursors.Default
        Me.pnPro.Location = New System.Drawing.Point(0, 182)
        Me.pnPro.LookAndFeel.Style = DevExpress.LookAndFeel.LookAndFeelStyle.UltraFlat
        Me.pnPro.LookAndFeel.UseDefaultLookAndFeel = False
        Me.pnPro.Name = "pnPro"
        Me.pnPro.NTSActiveTrasparency = True
        Me.pnPro.Size = New System.Drawing.Size(294, 182)
        Me.pnPro.TabIndex = 4
        Me.pnPro.Text = "NtsPanel1"
        'fmProdotto
        Me.fmProdotto.AllowDrop = True
        Me.fmProdotto.Appearance.BackColor = System.Drawing.Color.Transparent
        Me.fmProdotto.Appearance.Options.UseBackColor = True
        Me.fmProdotto.Controls.Add(Me.grPro)
        Me.fmProdotto.Cursor = System.Windows.Forms.Cursors.Default
        Me.fmProdotto.Dock = System.Windows.Forms.DockStyle.Fill
        Me.fmProdotto.Location = New System.Drawing.Point(0, 0)
        Me.fmProdotto.Name = "fmProdotto"
        Me.fmProdotto.Size = New System.Drawing.Size(294, 182)
        Me.fmProdotto.TabIndex = 1
        Me.fmProdotto.Text = "Prodotto:"
        'grPro
        Me.grPro.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grPro.EmbeddedNavigator.Name = ""
        Me.grPro.Location = New System.Drawing.Point(2, 20)
        Me.grPro.MainView = Me.grvPro
        Me.grPro.Name = "grPro"
        Me.grPro.Size = New System.Drawing.Size(290, 160)
        Me.grPro.TabIndex = 1
        Me.grPro.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.grvPro})
        'grvPro
        Me.grvPro.ActiveFilterEnabled = False
        Me.grvPro.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.pro_coddimd, Me.xx_proselez, Me.pro_desdimd, Me.xx_provalcombo, Me.pro_flcombo, Me.xx_proorder, Me.pro_tipo, Me.pro_fieldname, Me.pro_fieldnamd, Me.xx_pronascondi})
        Me.grvPro.Enabled = True
        Me.grvPro.GridControl = Me.grPro
        Me.grvPro.GroupFooterShowMode = DevExpress.XtraGrid.Views.Grid.GroupFooterShowMode.Hidden
        Me.grvPro.MinRowHeight = 14
        Me.grvPro.Name = "grvPro"
        Me.grvPro.NTSAllowDelete = True
        Me.grvPro.NTSAllowInsert = True
        Me.grvPro.NTSAllowUpdate = True
        Me.grvPro.NTSMenuContext = Nothing
        Me.grvPro.OptionsCustomization.AllowRowSizing = True
        Me.grvPro.OptionsFilter.AllowFilterEditor = False
        Me.grvPro.OptionsNavigation.EnterMoveNextColumn = True
        Me.grvPro.OptionsNavigation.UseTabKey = False
        Me.grvPro.OptionsSelection.EnableAppearanceFocusedRow = False
        Me.grvPro.OptionsView.ColumnAutoWidth = False
        Me.grvPro.OptionsView.NewItemRowPosition = DevExpress.XtraGrid.Views.Grid.NewItemRowPosition.Bottom
        Me.grvPro.OptionsView.ShowFilterPanelMode = DevExpress.XtraGrid.Views.Base.ShowFilterPanelMode.Never
        Me.grvPro.OptionsView.ShowGroupPanel = False
        Me.grvPro.RowHeight = 14
        'pro_coddimd
        Me.pro_coddimd.AppearanceCell.Options.UseBackColor = True
        Me.pro_coddimd.AppearanceCell.Options.UseTextOptions = True
        Me.pro_coddimd.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.NoWrap
        Me.pro_coddimd.Caption = "Progressivo"
        Me.pro_coddimd.Enabled = False
        Me.pro_coddimd.FieldName = "pro_coddimd"
        Me.pro_coddimd.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.DisplayText
        Me.pro_coddimd.Name = "pro_coddimd"
        Me.pro_coddimd.NTSRepositoryComboBox = Nothing
        Me.pro_coddimd.NTSRepositoryItemCheck = Nothing
        Me.pro_coddimd.NTSRepositoryItemMemo = Nothing
        Me.pro_coddimd.NTSRepositoryItemText = Nothing
        Me.pro_coddimd.OptionsColumn.AllowEdit = False
        Me.pro_coddimd.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.False
        Me.pro_coddimd.OptionsColumn.ReadOnly = True
        Me.pro_coddimd.OptionsFilter.AllowFilter = False
        'xx_proselez
        Me.xx_proselez.AppearanceCell.Options.UseBackColor = True
        Me.xx_proselez.AppearanceCell.Options.UseTextOptions = True
        Me.xx_proselez.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.NoWrap
        Me.xx_proselez.Caption = "Selezione"
        Me.xx_proselez.Enabled = True
        Me.xx_proselez.FieldName = "xx_proselez"
        Me.xx_proselez.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.DisplayText
        Me.xx_proselez.Name = "xx_proselez"
        Me.xx_proselez.NTSRepositoryComboBox = Nothing
        Me.xx_proselez.NTSRepositoryItemCheck = Nothing
        Me.xx_proselez.NTSRepositoryItemMemo = Nothing
        Me.xx_proselez.NTSRepositoryItemText = Nothing
        Me.xx_proselez.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.False
        Me.xx_proselez.OptionsFilter.AllowFilter = False
        Me.xx_proselez.Visible = True
        Me.xx_proselez.VisibleIndex = 0
        'pro_desdimd
        Me.pro_desdimd.AppearanceCell.Options.UseBackColor = True
        Me.pro_desdimd.AppearanceCell.Options.UseTextOptions = True
        Me.pro_desdimd.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.NoWrap
        Me.pro_desdimd.Caption = "Descrizione"
        Me.pro_desdimd.Enabled = False
        Me.pro_desdimd.FieldName = "pro_desdimd"
        Me.pro_desdimd.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.DisplayText
        Me.pro_desdimd.Name = "pro_desdimd"
        Me.pro_desdimd.NTSRepositoryComboBox = Nothing
        Me.pro_desdimd.NTSRepositoryItemCheck = Nothing
        Me.pro_desdimd.NTSRepositoryItemMemo = Nothing
        Me.pro_desdimd.NTSRepositoryItemText = Nothing
        Me.pro_desdimd.OptionsColumn.AllowEdit = False
        Me.pro_desdimd.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.False
        Me.pro_desdimd.OptionsColumn.ReadOnly = True
        Me.pro_desdimd.OptionsFilter.AllowFilter = False
        Me.pro_desdimd.Visible = True
        Me.pro_desdimd.VisibleIndex = 1
        'xx_provalcombo
        Me.xx_provalcombo.AppearanceCell.Options.UseBackColor = True
        Me.xx_provalcombo.AppearanceCell.Options.UseTextOptions = True
        Me.xx_provalcombo.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.NoWrap
        Me.xx_provalcombo.Caption = "Codice/Descr"
        Me.xx_provalcombo.Enabled = True
        Me.xx_provalcombo.FieldName = "xx_provalcombo"
        Me.xx_provalcombo.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.DisplayText
        Me.xx_provalcombo.Name = "xx_provalcombo"
        Me.xx_provalcombo.NTSRepositoryComboBox = Nothing
        Me.xx_provalcombo.NTSRepositoryItemCheck = Nothing
        Me.xx_provalcombo.NTSRepositoryItemMemo = Nothing
        Me.xx_provalcombo.NTSRepositoryItemText = Nothing
        Me.xx_provalcombo.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.False
        Me.xx_provalcombo.OptionsFilter.AllowFilter = False
        Me.xx_provalcombo.Visible = True
        Me.xx_provalcombo.VisibleIndex = 2
        'pro_flcombo
        Me.pro_flcombo.AppearanceCell.Options.UseBackColor = True
        Me.pro_flcombo.AppearanceCell.Options.UseTextOptions = True
        Me.pro_flcombo.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.NoWrap
        Me.pro_flcombo.Caption = "combo S combo N"
        Me.pro_flcombo.Enabled = True
        Me.pro_flcombo.FieldName = "pro_flcombo"
        Me.pro_flcombo.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.DisplayText
        Me.pro_flcombo.Name = "pro_flcombo"
        Me.pro_flcombo.NTSRepositoryComboBox = Nothing
        Me.pro_flcombo.NTSRepositoryItemCheck = Nothing
        Me.pro_flcombo.NTSRepositoryItemMemo = Nothing
        Me.pro_flcombo.NTSRepositoryItemText = Nothing
        Me.pro_flcombo.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.False
        Me.pro_flcombo.OptionsFilter.AllowFilter = False
        'xx_proorder
        Me.xx_proorder.AppearanceCell.Options.UseBackColor = True
        Me.xx_proorder.AppearanceCell.Options.UseTextOptions = True
        Me.xx_proorder.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.NoWrap
        Me.xx_proorder.Caption = "Ordine"
        Me.xx_proorder.Enabled = True
        Me.xx_proorder.FieldName = "xx_proorder"
        Me.xx_proorder.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.DisplayText
        Me.xx_proorder.Name = "xx_proorder"
        Me.xx_proorder.NTSRepositoryComboBox = Nothing
        Me.xx_proorder.NTSRepositoryItemCheck = Nothing
        Me.xx_proorder.NTSRepositoryItemMemo = Nothing
        Me.xx_proorder.NTSRepositoryItemText = Nothing
        Me.xx_proorder.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.False
        Me.xx_proorder.OptionsFilter.AllowFilter = False
        'pro_tipo
        Me.pro_tipo.AppearanceCell.Options.UseBackColor = True
        Me.pro_tipo.AppearanceCell.Options.UseTextOptions = True
        Me.pro_tipo.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.NoWrap
        Me.pro_tipo.Caption = "Tipo"
        Me.pro_tipo.Enabled = True
        Me.pro_tipo.FieldName = "pro_tipo"
        Me.pro_tipo.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.DisplayText
        Me.pro_tipo.Name = "pro_tipo"
        Me.pro_tipo.NTSRepositoryComboBox = Nothing
        Me.pro_tipo.NTSRepositoryItemCheck = Nothing
        Me.pro_tipo.NTSRepositoryItemMemo = Nothing
        Me.pro_tipo.NTSRepositoryItemText = Nothing
        Me.pro_tipo.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.False
        Me.pro_tipo.OptionsFilter.AllowFilter = False
        'pro_fieldname
        Me.pro_fieldname.AppearanceCell.Options.UseBackColor = True
        Me.pro_fieldname.AppearanceCell.Options.UseTextOptions = True
        Me.pro_fieldname.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.NoWrap
        Me.pro_fieldname.Caption = "DataField"
        Me.pro_fieldname.Enabled = False
        Me.pro_fieldname.FieldName = "pro_fieldname"
        Me.pro_fieldname.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.DisplayText
        Me.pro_fieldname.Name = "pro_fieldname"
        Me.pro_fieldname.NTSRepositoryComboBox = Nothing
        Me.pro_fieldname.NTSRepositoryItemCheck = Nothing
        Me.pro_fieldname.NTSRepositoryItemMemo = Nothing
        Me.pro_fieldname.NTSRepositoryItemText = Nothing
        Me.pro_fieldname.OptionsColumn.AllowEdit = False
        Me.pro_fieldname.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.False
        Me.pro_fieldname.OptionsColumn.ReadOnly = True
        Me.pro_fieldname.OptionsFilter.AllowFilter = False
        'pro_fieldnamd
        Me.pro_fieldnamd.AppearanceCell.Options.UseBackColor = True
        Me.pro_fieldnamd.AppearanceCell.Options.UseTextOptions = True
        Me.pro_fieldnamd.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.NoWrap
        Me.pro_fieldnamd.Caption = "Des. DataField"
        Me.pro_fieldnamd.Enabled = False
        Me.pro_fieldnamd.FieldName = "pro_fieldnamd"
        Me.pro_fieldnamd.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.DisplayText
        Me.pro_fieldnamd.Name = "pro_fieldnamd"
        Me.pro_fieldnamd.NTSRepositoryComboBox = Nothing
        Me.pro_fieldnamd.NTSRepositoryItemCheck = Nothing
        Me.pro_fieldnamd.NTSRepositoryItemMemo = Nothing
        Me.pro_fieldnamd.NTSRepositoryItemText = Nothing
        Me.pro_fieldnamd.OptionsColumn.AllowEdit = False
        Me.pro_fieldnamd.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.False
        Me.pro_fieldnamd.OptionsColumn.ReadOnly = True
        Me.pro_fieldnamd.OptionsFilter.AllowFilter = False
        'xx_pronascondi
        Me.xx_pronascondi.AppearanceCell.Options.UseBackColor = True
        Me.xx_pronascondi.AppearanceCell.Options.UseTextOptions = True
        Me.xx_pronascondi.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.NoWrap
        Me.xx_pronascondi.Caption = "Nascondi"
        Me.xx_pronascondi.Enabled = True
        Me.xx_pronascondi.FieldName = "xx_pronascondi"
        Me.xx_pronascondi.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.DisplayText
        Me.xx_pronascondi.Name = "xx_pronascondi"
        Me.xx_pronascondi.NTSRepositoryComboBox = Nothing
        Me.xx_pronascondi.NTSRepositoryItemCheck = Nothing
        Me.xx_pronascondi.NTSRepositoryItemMemo = Nothing
        Me.xx_pronascondi.NTSRepositoryItemText = Nothing
        Me.xx_pronascondi.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.False
        Me.xx_pronascondi.OptionsFilter.AllowFilter = False
        Me.xx_pronascondi.Visible = True
        Me.xx_pronascondi.VisibleIndex = 3
        'pnCliFor
        Me.pnCliFor.AllowDrop = True
        Me.pnCliFor.Appearance.BackColor = System.Drawing.Color.Transparent
        Me.pnCliFor.Appearance.Options.UseBackColor = True
        Me.pnCliFor.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.pnCliFor.Controls.Add(Me.fmCliFor)
        Me.pnCliFor.Cursor = System.Windows.Forms.Cursors.Default
        Me.pnCliFor.Location = New System.Drawing.Point(294, 0)
        Me.pnCliFor.LookAndFeel.Style = DevExpress.LookAndFeel.LookAndFeelStyle.UltraFlat
        Me.pnCliFor.LookAndFeel.UseDefaultLookAndFeel = False
        Me.pnCliFor.Name = "pnCliFor"
        Me.pnCliFor.NTSActiveTrasparency = True
        Me.pnCliFor.Size = New System.Drawing.Size(294, 182)
        Me.pnCliFor.TabIndex = 3
        Me.pnCliFor.Text = "NtsPanel1"
        'fmCliFor
        Me.fmCliFor.AllowDrop = True
        Me.fmCliFor.Appearance.BackColor = System.Drawing.Color.Transparent
        Me.fmCliFor.Appearance.Options.UseBackColor = True
        Me.fmCliFor.Controls.Add(Me.grCliFor)
        Me.fmCliFor.Cursor = System.Windows.Forms.Cursors.Default
        Me.fmCliFor.Dock = System.Windows.Forms.DockStyle.Fill
        Me.fmCliFor.Location = New System.Drawing.Point(0, 0)
        Me.fmCliFor.Name = "fmCliFor"
        Me.fmCliFor.Size = New System.Drawing.Size(294, 182)
        Me.fmCliFor.TabIndex = 1
        Me.fmCliFor.Text = "Clienti/Fornitori:"
        'grCliFor
        Me.grCliFor.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grCliFor.EmbeddedNavigator.Name = ""
        Me.grCliFor.Location = New System.Drawing.Point(2, 20)
        Me.grCliFor.MainView = Me.grvCliFor
        Me.grCliFor.Name = "grCliFor"
        Me.grCliFor.Size = New System.Drawing.Size(290, 160)
        Me.grCliFor.TabIndex = 1
        Me.grCliFor.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.grvCliFor})
        'grvCliFor
        Me.grvCliFor.ActiveFilterEnabled = False
        Me.grvCliFor.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.cli_coddimd, Me.xx_cliselez, Me.cli_desdimd, Me.xx_clivalcombo, Me.cli_flcombo, Me.xx_cliorder, Me.cli_tipo, Me.cli_fieldname, Me.cli_fieldnamd, Me.xx_clinascondi})
        Me.grvCliFor.Enabled = True
        Me.grvCliFor.GridControl = Me.grCliFor
        Me.grvCliFor.GroupFooterShowMode = DevExpress.XtraGrid.Views.Grid.GroupFooterShowMode.Hidden
        Me.grvCliFor.MinRowHeight = 14
        Me.grvCliFor.Name = "grvCliFor"
        Me.grvCliFor.NTSAllowDelete = True
        Me.grvCliFor.NTSAllowInsert = True
        Me.grvCliFor.NTSAllowUpdate = True
        Me.grvCliFor.NTSMenuContext = Nothing
        Me.grvCliFor.OptionsCustomization.AllowRowSizing = True
        Me.grvCliFor.OptionsFilter.AllowFilterEditor = False
        Me.grvCliFor.OptionsNavigation.EnterMoveNextColumn = True
        Me.grvCliFor.OptionsNavigation.UseTabKey = False
        Me.grvCliFor.OptionsSelection.EnableAppearanceFocusedRow = False
        Me.grvCliFor.OptionsView.ColumnAutoWidth = False
        Me.grvCliFor.OptionsView.NewItemRowPosition = DevExpress.XtraGrid.Views.Grid.NewItemRowPosition.Bottom
        Me.grvCliFor.OptionsView.ShowFilterPanelMode = DevExpress.XtraGrid.Views.Base.ShowFilterPanelMode.Never
        Me.grvCliFor.OptionsView.ShowGroupPanel = False
        Me.grvCliFor.RowHeight = 14
        'cli_coddimd
        Me.cli_coddimd.AppearanceCell.Options.UseBackColor = True
        Me.cli_coddimd.AppearanceCell.Options.UseTextOptions = True
        Me.cli_coddimd.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.NoWrap
        Me.cli_coddimd.Caption = "Progressivo"
        Me.cli_coddimd.Enabled = False
        Me.cli_coddimd.FieldName = "cli_coddimd"
        Me.cli_coddimd.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.DisplayText
        Me.cli_coddimd.Name = "cli_coddimd"
        Me.cli_coddimd.NTSRepositoryComboBox = Nothing
        Me.cli_coddimd.NTSRepositoryItemCheck = Nothing
        Me.cli_coddimd.NTSRepositoryItemMemo = Nothing
        Me.cli_coddimd.NTSRepositoryItemText = Nothing
        Me.cli_coddimd.OptionsColumn.AllowEdit = False
        Me.cli_coddimd.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.False
        Me.cli_coddimd.OptionsColumn.ReadOnly = True
        Me.cli_coddimd.OptionsFilter.AllowFilter = False
        'xx_cliselez
        Me.xx_cliselez.AppearanceCell.Options.UseBackColor = True
        Me.xx_cliselez.AppearanceCell.Options.UseTextOptions = True
        Me.xx_cliselez.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.NoWrap
        Me.xx_cliselez.Caption = "Selezione"
        Me.xx_cliselez.Enabled = True
        Me.xx_cliselez.FieldName = "xx_cliselez"
        Me.xx_cliselez.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.DisplayText
        Me.xx_cliselez.Name = "xx_cliselez"
        Me.xx_cliselez.NTSRepositoryComboBox = Nothing
        Me.xx_cliselez.NTSRepositoryItemCheck = Nothing
        Me.xx_cliselez.NTSRepositoryItemMemo = Nothing
        Me.xx_cliselez.NTSRepositoryItemText = Nothing
        Me.xx_cliselez.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.False
        Me.xx_cliselez.OptionsFilter.AllowFilter = False
        Me.xx_cliselez.Visible = True
        Me.xx_cliselez.VisibleIndex = 0
        'cli_desdimd
        Me.cli_desdimd.AppearanceCell.Options.UseBackColor = True
        Me.cli_desdimd.AppearanceCell.Options.UseTextOptions = True
        Me.cli_desdimd.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.NoWrap
        Me.cli_desdimd.Caption = "Descrizione"
        Me.cli_desdimd.Enabled = False
        Me.cli_desdimd.FieldName = "cli_desdimd"
        Me.cli_desdimd.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.DisplayText
        Me.cli_desdimd.Name = "cli_desdimd"
        Me.cli_desdimd.NTSRepositoryComboBox = Nothing
        Me.cli_desdimd.NTSRepositoryItemCheck = Nothing
        Me.cli_desdimd.NTSRepositoryItemMemo = Nothing
        Me.cli_desdimd.NTSRepositoryItemText = Nothing
        Me.cli_desdimd.OptionsColumn.AllowEdit = False
        Me.cli_desdimd.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.False
        Me.cli_desdimd.OptionsColumn.ReadOnly = True
        Me.cli_desdimd.OptionsFilter.AllowFilter = False
        Me.cli_desdimd.Visible = True
        Me.cli_desdimd.VisibleIndex = 1
        'xx_clivalcombo
        Me.xx_clivalcombo.AppearanceCell.Options.UseBackColor = True
        Me.xx_clivalcombo.AppearanceCell.Options.UseTextOptions = True
        Me.xx_clivalcombo.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.NoWrap
        Me.xx_clivalcombo.Caption = "Codice/Descr"
        Me.xx_clivalcombo.Enabled = True
        Me.xx_clivalcombo.FieldName = "xx_clivalcombo"
        Me.xx_clivalcombo.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.DisplayText
        Me.xx_clivalcombo.Name = "xx_clivalcombo"
        Me.xx_clivalcombo.NTSRepositoryComboBox = Nothing
        Me.xx_clivalcombo.NTSRepositoryItemCheck = Nothing
        Me.xx_clivalcombo.NTSRepositoryItemMemo = Nothing
        Me.xx_clivalcombo.NTSRepositoryItemText = Nothing
        Me.xx_clivalcombo.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.False
        Me.xx_clivalcombo.OptionsFilter.AllowFilter = False
        Me.xx_clivalcombo.Visible = True
        Me.xx_clivalcombo.VisibleIndex = 2
        'cli_flcombo
        Me.cli_flcombo.AppearanceCell.Options.UseBackColor = True
        Me.cli_flcombo.AppearanceCell.Options.UseTextOptions = True
        Me.cli_flcombo.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.NoWrap
        Me.cli_flcombo.Caption = "combo S combo N"
        Me.cli_flcombo.Enabled = True
        Me.cli_flcombo.FieldName = "cli_flcombo"
        Me.cli_flcombo.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.DisplayText
        Me.cli_flcombo.Name = "cli_flcombo"
        Me.cli_flcombo.NTSRepositoryComboBox = Nothing
        Me.cli_flcombo.NTSRepositoryItemCheck = Nothing
        Me.cli_flcombo.NTSRepositoryItemMemo = Nothing
        Me.cli_flcombo.NTSRepositoryItemText = Nothing
        Me.cli_flcombo.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.False
        Me.cli_flcombo.OptionsFilter.AllowFilter = False
        'xx_cliorder
        Me.xx_cliorder.AppearanceCell.Options.UseBackColor = True
        Me.xx_cliorder.AppearanceCell.Options.UseTextOptions = True
        Me.xx_cliorder.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.NoWrap
        Me.xx_cliorder.Caption = "Ordine"
        Me.xx_cliorder.Enabled = True
        Me.xx_cliorder.FieldName = "xx_cliorder"
        Me.xx_cliorder.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.DisplayText
        Me.xx_cliorder.Name = "xx_cliorder"
        Me.xx_cliorder.NTSRepositoryComboBox = Nothing
        Me.xx_cliorder.NTSRepositoryItemCheck = Nothing
        Me.xx_cliorder.NTSRepositoryItemMemo = Nothing
        Me.xx_cliorder.NTSRepositoryItemText = Nothing
        Me.xx_cliorder.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.False
        Me.xx_cliorder.OptionsFilter.AllowFilter = False
        'cli_tipo
        Me.cli_tipo.AppearanceCell.Options.UseBackColor = True
        Me.cli_tipo.AppearanceCell.Options.UseTextOptions = True
        Me.cli_tipo.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.NoWrap
        Me.cli_tipo.Caption = "Tipo"
        Me.cli_tipo.Enabled = True
        Me.cli_tipo.FieldName = "cli_tipo"
        Me.cli_tipo.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.DisplayText
        Me.cli_tipo.Name = "cli_tipo"
        Me.cli_tipo.NTSRepositoryComboBox = Nothing
        Me.cli_tipo.NTSRepositoryItemCheck = Nothing
        Me.cli_tipo.NTSRepositoryItemMemo = Nothing
        Me.cli_tipo.NTSRepositoryItemText = Nothing
        Me.cli_tipo.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.False
        Me.cli_tipo.OptionsFilter.AllowFilter = False
        'cli_fieldname
        Me.cli_fieldname.AppearanceCell.Options.UseBackColor = True
        Me.cli_fieldname.AppearanceCell.Options.UseTextOptions = True
        Me.cli_fieldname.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.NoWrap
        Me.cli_fieldname.Caption = "DataField"
        Me.cli_fieldname.Enabled = False
        Me.cli_fieldname.FieldName = "cli_fieldname"
        Me.cli_fieldname.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.DisplayText
        Me.cli_fieldname.Name = "cli_fieldname"
        Me.cli_fieldname.NTSRepositoryComboBox = Nothing
        Me.cli_fieldname.NTSRepositoryItemCheck = Nothing
        Me.cli_fieldname.NTSRepositoryItemMemo = Nothing
        Me.cli_fieldname.NTSRepositoryItemText = Nothing
        Me.cli_fieldname.OptionsColumn.AllowEdit = False
        Me.cli_fieldname.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.False
        Me.cli_fieldname.OptionsColumn.ReadOnly = True
        Me.cli_fieldname.OptionsFilter.AllowFilter = False
        'cli_fieldnamd
        Me.cli_fieldnamd.AppearanceCell.Options.UseBackColor = True
        Me.cli_fieldnamd.AppearanceCell.Options.UseTextOptions = True
        Me.cli_fieldnamd.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.NoWrap
        Me.cli_fieldnamd.Caption = "Des. DataField"
        Me.cli_fieldnamd.Enabled = False
        Me.cli_fieldnamd.FieldName = "cli_fieldnamd"
        Me.cli_fieldnamd.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.DisplayText
        Me.cli_fieldnamd.Name = "cli_fieldnamd"
        Me.cli_fieldnamd.NTSRepositoryComboBox = Nothing
        Me.cli_fieldnamd.NTSRepositoryItemCheck = Nothing
        Me.cli_fieldnamd.NTSRepositoryItemMemo = Nothing
        Me.cli_fieldnamd.NTSRepositoryItemText = Nothing
        Me.cli_fieldnamd.OptionsColumn.AllowEdit = False
        Me.cli_fieldnamd.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.False
        Me.cli_fieldnamd.OptionsColumn.ReadOnly = True
        Me.cli_fieldnamd.OptionsFilter.AllowFilter = False
        'xx_clinascondi
        Me.xx_clinascondi.AppearanceCell.Options.UseBackColor = True
        Me.xx_clinascondi.AppearanceCell.Options.UseTextOptions = True
        Me.xx_clinascondi.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.NoWrap
        Me.xx_clinascondi.Caption = "Nascondi"
        Me.xx_clinascondi.Enabled = True
        Me.xx_clinascondi.FieldName = "xx_clinascondi"
        Me.xx_clinascondi.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.DisplayText
        Me.xx_clinascondi.Name = "xx_clinascondi"
        Me.xx_clinascondi.NTSRepositoryComboBox = Nothing
        Me.xx_clinascondi.NTSRepositoryItemCheck = Nothing
        Me.xx_clinascondi.NTSRepositoryItemMemo = Nothing
    End Sub
#End Region

End Class
