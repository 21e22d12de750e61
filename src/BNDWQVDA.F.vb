Partial Public Class FRMDWQVDA_F
    Inherits FRM__CHIL

#Region " Windows Form Designer generated code "

    Public Overridable Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FRMDWQVDA_F))
        Me.NtsBarManager1 = New NTSBarManager
        Me.tlbMain = New NTSBar
        Me.tlbNuovo = New NTSBarButtonItem
        Me.tlbApri = New NTSBarButtonItem
        Me.tlbCaricaDaStorico = New NTSBarButtonItem
        Me.tlbSalva = New NTSBarButtonItem
        Me.tlbRipristina = New NTSBarButtonItem
        Me.tlbCancella = New NTSBarButtonItem
        Me.tlbZoom = New NTSBarButtonItem
        Me.tlbNuovoFiltro = New NTSBarButtonItem
        Me.tlbApriFiltro = New NTSBarButtonItem
        Me.tlbEliminaFiltro = New NTSBarButtonItem
        Me.tlbFiltroSelezionato = New NTSBarButtonItem
        Me.tlbStrumenti = New NTSBarSubItem
        Me.tlbVistaEstesa = New NTSBarMenuItem
        Me.tlbLimitazioni = New NTSBarMenuItem
        Me.tlbSchedula = New NTSBarMenuItem
        Me.tlbOrdina = New NTSBarSubItem
        Me.tlbComprimi = New NTSBarMenuItem
        Me.tlbEspandi = New NTSBarMenuItem
        Me.tlbAdattaLarghezza = New NTSBarMenuItem
        Me.tlbInvertiRigCol = New NTSBarMenuItem
        Me.tlbEscludiMovZero = New NTSBarMenuItem
        Me.tlbFissaDimensioniRighePivot = New NTSBarMenuItem
        Me.tlbTotali = New NTSBarSubItem
        Me.tlbDisattivaTotali = New NTSBarMenuItem
        Me.tlbDisattivaTotaliColonna = New NTSBarMenuItem
        Me.tlbDisattivaTotaliRiga = New NTSBarMenuItem
        Me.tlbColori = New NTSBarSubItem
        Me.tlbOpzioniColori = New NTSBarMenuItem
        Me.tlbImpostazioni = New NTSBarSubItem
        Me.tlbVisualizzaSQL = New NTSBarMenuItem
        Me.tlbVisualizzaDettagli = New NTSBarMenuItem
        Me.tlbImpostazioneCruscotti = New NTSBarMenuItem
        Me.tlbNascondiNonSelez = New NTSBarMenuItem
        Me.tlbDenascondiNonSelez = New NTSBarMenuItem
        Me.tlbApplicaImpostazioni = New NTSBarMenuItem
        Me.tlbResettaImpostazioni = New NTSBarButtonItem
        Me.tlbFontCruscotti = New NTSBarSubItem
        Me.tlbCinque = New NTSBarMenuItem
        Me.tlbSei = New NTSBarMenuItem
        Me.tlbSette = New NTSBarMenuItem
        Me.tlbOtto = New NTSBarMenuItem
        Me.tlbNove = New NTSBarMenuItem
        Me.tlbDefault = New NTSBarMenuItem
        Me.tlbUsaDescrizioneCampiInCaption = New NTSBarButtonItem
        Me.tlbImportaEsporta = New NTSBarSubItem
        Me.tlbEsportaPdf = New NTSBarMenuItem
        Me.tlbEsportaExcel = New NTSBarMenuItem
        Me.tlbEsportaExcel2007 = New NTSBarMenuItem
        Me.tlbEsportaRtf = New NTSBarMenuItem
        Me.tlbEsportaHtml = New NTSBarMenuItem
        Me.tlbEsportaText = New NTSBarMenuItem
        Me.tlbEsportaListsel = New NTSBarMenuItem
        Me.tlbEsportaListsar = New NTSBarMenuItem
        Me.tlbSalvaStorico = New NTSBarMenuItem
        Me.tlbImpostaStampante = New NTSBarMenuItem
        Me.tlbNuovaCol = New NTSBarButtonItem
        Me.tlbApriCol = New NTSBarButtonItem
        Me.tlbEliminaCol = New NTSBarButtonItem
        Me.tlbGrafico = New NTSBarSubItem
        Me.tlbTipoGrafico = New NTSBarSubItem
        Me.tlbBarre = New NTSBarMenuItem
        Me.tlbLinee = New NTSBarMenuItem
        Me.tlbStep = New NTSBarMenuItem
        Me.tlbPila = New NTSBarMenuItem
        Me.tlbTorta = New NTSBarMenuItem
        Me.tlbBarreManhattan = New NTSBarMenuItem
        Me.tlbOpzioniGrafico = New NTSBarSubItem
        Me.tlbTortaValore = New NTSBarMenuItem
        Me.tlbTortaPercentuale = New NTSBarMenuItem
        Me.tlbEtichetteNonSovrapposte = New NTSBarMenuItem
        Me.tlbDisattivaTotaliGeneraliGr = New NTSBarMenuItem
        Me.tlbLegenda = New NTSBarMenuItem
        Me.tlb3D = New NTSBarMenuItem
        Me.tlbCopiaNegliAppunti = New NTSBarMenuItem
        Me.tlbStampaVideo = New NTSBarButtonItem
        Me.tlbStampa = New NTSBarButtonItem
        Me.tlbStampaExcel = New NTSBarButtonItem
        Me.tlbStampaWord = New NTSBarButtonItem
        Me.tlbGuida = New NTSBarButtonItem
        Me.tlbEsci = New NTSBarButtonItem
        Me.barDockControlTop = New DevExpress.XtraBars.BarDockControl
        Me.barDockControlBottom = New DevExpress.XtraBars.BarDockControl
        Me.barDockControlLeft = New DevExpress.XtraBars.BarDockControl
        Me.barDockControlRight = New DevExpress.XtraBars.BarDockControl
        Me.pnQvda = New NTSPanel
        Me.pnPivt = New NTSPanel
        Me.tsQvda = New NTSTabControl
        Me.NtsTabPage1 = New NTSTabPage
        Me.pnTabpag1 = New NTSPanel
        Me.pnDimensioni = New NTSPanel
        Me.pnPro = New NTSPanel
        Me.fmProdotto = New NTSGroupBox
        Me.grPro = New NTSGrid
        Me.grvPro = New NTSGridView
        Me.pro_coddimd = New NTSGridColumn
        Me.xx_proselez = New NTSGridColumn
        Me.pro_desdimd = New NTSGridColumn
        Me.xx_provalcombo = New NTSGridColumn
        Me.pro_flcombo = New NTSGridColumn
        Me.xx_proorder = New NTSGridColumn
        Me.pro_tipo = New NTSGridColumn
        Me.pro_fieldname = New NTSGridColumn
        Me.pro_fieldnamd = New NTSGridColumn
        Me.xx_pronascondi = New NTSGridColumn
        Me.pnCliFor = New NTSPanel
        Me.fmCliFor = New NTSGroupBox
        Me.grCliFor = New NTSGrid
        Me.grvCliFor = New NTSGridView
        Me.cli_coddimd = New NTSGridColumn
        Me.xx_cliselez = New NTSGridColumn
        Me.cli_desdimd = New NTSGridColumn
        Me.xx_clivalcombo = New NTSGridColumn
        Me.cli_flcombo = New NTSGridColumn
        Me.xx_cliorder = New NTSGridColumn
        Me.cli_tipo = New NTSGridColumn
        Me.cli_fieldname = New NTSGridColumn
        Me.cli_fieldnamd = New NTSGridColumn
        Me.xx_clinascondi = New NTSGridColumn
        Me.pnDocu = New NTSPanel
        Me.fmDocumento = New NTSGroupBox
        Me.grDocu = New NTSGrid
        Me.grvDocu = New NTSGridView
        Me.doc_coddimd = New NTSGridColumn
        Me.xx_docselez = New NTSGridColumn
        Me.doc_desdimd = New NTSGridColumn
        Me.xx_docvalcombo = New NTSGridColumn
        Me.doc_flcombo = New NTSGridColumn
        Me.xx_docorder = New NTSGridColumn
        Me.doc_tipo = New NTSGridColumn
        Me.doc_fieldname = New NTSGridColumn
        Me.doc_fieldnamd = New NTSGridColumn
        Me.xx_docnascondi = New NTSGridColumn
        Me.pnPer = New NTSPanel
        Me.fmPeriodo = New NTSGroupBox
        Me.grPer = New NTSGrid
        Me.grvPer = New NTSGridView
        Me.per_coddimd = New NTSGridColumn
        Me.xx_perselez = New NTSGridColumn
        Me.per_desdimd = New NTSGridColumn
        Me.xx_pervalcombo = New NTSGridColumn
        Me.per_flcombo = New NTSGridColumn
        Me.xx_perorder = New NTSGridColumn
        Me.per_tipo = New NTSGridColumn
        Me.per_fieldname = New NTSGridColumn
        Me.per_fieldnamd = New NTSGridColumn
        Me.xx_pernascondi = New NTSGridColumn
        Me.pnDesStat = New NTSPanel
        Me.cmdDatiTestata = New NTSButton
        Me.pnDati = New NTSPanel
        Me.fmDati = New NTSGroupBox
        Me.grDati = New NTSGrid
        Me.grvDati = New NTSGridView
        Me.dat_coddimd = New NTSGridColumn
        Me.xx_datselez = New NTSGridColumn
        Me.dat_desdimd = New NTSGridColumn
        Me.dat_fieldname = New NTSGridColumn
        Me.xx_datnascondi = New NTSGridColumn
        Me.NtsTabPage2 = New NTSTabPage
        Me.pnTabpag2 = New NTSPanel
        Me.fmFiltri = New NTSGroupBox
        Me.grFiltri = New NTSGrid
        Me.grvFiltri = New NTSGridView
        Me.fi_progr = New NTSGridColumn
        Me.fi_coddimd = New NTSGridColumn
        Me.fi_alias = New NTSGridColumn
        Me.fi_not = New NTSGridColumn
        Me.fi_null = New NTSGridColumn
        Me.fi_tipocond = New NTSGridColumn
        Me.xx_valore = New NTSGridColumn
        Me.fi_val1 = New NTSGridColumn
        Me.fi_descrval1 = New NTSGridColumn
        Me.fi_val2 = New NTSGridColumn
        Me.NtsTabPage3 = New NTSTabPage
        Me.pnTabpag3 = New NTSPanel
        Me.fmGriglia = New NTSGroupBox
        Me.grGriglia = New NTSGrid
        Me.grvGriglia = New NTSGridView
        Me.NtsTabPage4 = New NTSTabPage
        Me.pnTabpag4 = New NTSPanel
        Me.cePivt = New NTSXXPIVT
        Me.lbXx_statistica = New NTSLabel
        Me.NtsTabPage5 = New NTSTabPage
        Me.pnTabpag5 = New NTSPanel
        Me.fmCalc = New NTSGroupBox
        Me.grCalc = New NTSGrid
        Me.grvCalc = New NTSGridView
        Me.cc_progr = New NTSGridColumn
        Me.cc_alias1 = New NTSGridColumn
        Me.cc_alias2 = New NTSGridColumn
        Me.cc_tipoop = New NTSGridColumn
        Me.cc_perc = New NTSGridColumn
        Me.cc_suisubt = New NTSGridColumn
        Me.xx_tipocalcolo = New NTSGridColumn
        Me.cc_alias = New NTSGridColumn
        Me.cc_formula = New NTSGridColumn
        Me.cc_tipo = New NTSGridColumn
        Me.cc_ndec = New NTSGridColumn
        Me.NtsTabPage7 = New NTSTabPage
        Me.pnTabpag7 = New NTSPanel
        Me.ceChar = New NTSXXCHAR
        Me.lbChar = New NTSLabel
        Me.pnDescr = New NTSPanel
        Me.edStatistica = New NTSTextBoxStr
        Me.lbStatistica = New NTSLabel
        Me.tlbDisTotGen = New NTSBarMenuItem
        CType(Me.dttSmartArt, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NtsBarManager1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pnQvda, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnQvda.SuspendLayout()
        CType(Me.pnPivt, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnPivt.SuspendLayout()
        CType(Me.tsQvda, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tsQvda.SuspendLayout()
        Me.NtsTabPage1.SuspendLayout()
        CType(Me.pnTabpag1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnTabpag1.SuspendLayout()
        CType(Me.pnDimensioni, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnDimensioni.SuspendLayout()
        CType(Me.pnPro, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnPro.SuspendLayout()
        CType(Me.fmProdotto, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.fmProdotto.SuspendLayout()
        CType(Me.grPro, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grvPro, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pnCliFor, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnCliFor.SuspendLayout()
        CType(Me.fmCliFor, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.fmCliFor.SuspendLayout()
        CType(Me.grCliFor, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grvCliFor, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pnDocu, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnDocu.SuspendLayout()
        CType(Me.fmDocumento, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.fmDocumento.SuspendLayout()
        CType(Me.grDocu, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grvDocu, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pnPer, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnPer.SuspendLayout()
        CType(Me.fmPeriodo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.fmPeriodo.SuspendLayout()
        CType(Me.grPer, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grvPer, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pnDesStat, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnDesStat.SuspendLayout()
        CType(Me.pnDati, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnDati.SuspendLayout()
        CType(Me.fmDati, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.fmDati.SuspendLayout()
        CType(Me.grDati, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grvDati, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.NtsTabPage2.SuspendLayout()
        CType(Me.pnTabpag2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnTabpag2.SuspendLayout()
        CType(Me.fmFiltri, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.fmFiltri.SuspendLayout()
        CType(Me.grFiltri, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grvFiltri, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.NtsTabPage3.SuspendLayout()
        CType(Me.pnTabpag3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnTabpag3.SuspendLayout()
        CType(Me.fmGriglia, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.fmGriglia.SuspendLayout()
        CType(Me.grGriglia, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grvGriglia, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.NtsTabPage4.SuspendLayout()
        CType(Me.pnTabpag4, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnTabpag4.SuspendLayout()
        Me.NtsTabPage5.SuspendLayout()
        CType(Me.pnTabpag5, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnTabpag5.SuspendLayout()
        CType(Me.fmCalc, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.fmCalc.SuspendLayout()
        CType(Me.grCalc, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grvCalc, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.NtsTabPage7.SuspendLayout()
        CType(Me.pnTabpag7, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnTabpag7.SuspendLayout()
        CType(Me.pnDescr, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnDescr.SuspendLayout()
        CType(Me.edStatistica.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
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
        'NtsBarManager1
        '
        Me.NtsBarManager1.AllowCustomization = False
        Me.NtsBarManager1.Bars.AddRange(New DevExpress.XtraBars.Bar() {Me.tlbMain})
        Me.NtsBarManager1.DockControls.Add(Me.barDockControlTop)
        Me.NtsBarManager1.DockControls.Add(Me.barDockControlBottom)
        Me.NtsBarManager1.DockControls.Add(Me.barDockControlLeft)
        Me.NtsBarManager1.DockControls.Add(Me.barDockControlRight)
        Me.NtsBarManager1.Form = Me
        Me.NtsBarManager1.Items.AddRange(New DevExpress.XtraBars.BarItem() {Me.tlbNuovo, Me.tlbSalva, Me.tlbCancella, Me.tlbRipristina, Me.tlbZoom, Me.tlbGuida, Me.tlbEsci, Me.tlbStrumenti, Me.tlbApri, Me.tlbNuovoFiltro, Me.tlbApriFiltro, Me.tlbEliminaFiltro, Me.tlbFiltroSelezionato, Me.tlbNuovaCol, Me.tlbApriCol, Me.tlbEliminaCol, Me.tlbStampaExcel, Me.tlbStampaWord, Me.tlbStampa, Me.tlbStampaVideo, Me.tlbImpostaStampante, Me.tlbDisattivaTotali, Me.tlbDisattivaTotaliColonna, Me.tlbOpzioniColori, Me.tlbInvertiRigCol, Me.tlbComprimi, Me.tlbEspandi, Me.tlbVisualizzaSQL, Me.tlbVisualizzaDettagli, Me.tlbGrafico, Me.tlbLegenda, Me.tlb3D, Me.tlbTipoGrafico, Me.tlbBarre, Me.tlbLinee, Me.tlbStep, Me.tlbPila, Me.tlbTorta, Me.tlbOrdina, Me.tlbTotali, Me.tlbColori, Me.tlbImpostazioni, Me.tlbResettaImpostazioni, Me.tlbApplicaImpostazioni, Me.tlbNascondiNonSelez, Me.tlbDenascondiNonSelez, Me.tlbEsportaPdf, Me.tlbEsportaExcel, Me.tlbEsportaExcel2007, Me.tlbEsportaRtf, Me.tlbEsportaHtml, Me.tlbEsportaText, Me.tlbImportaEsporta, Me.tlbAdattaLarghezza, Me.tlbDisattivaTotaliRiga, Me.tlbImpostazioneCruscotti, Me.tlbTortaValore, Me.tlbTortaPercentuale, Me.tlbOpzioniGrafico, Me.tlbEtichetteNonSovrapposte, Me.tlbSalvaStorico, Me.tlbBarreManhattan, Me.tlbDisattivaTotaliGeneraliGr, Me.tlbCaricaDaStorico, Me.tlbCopiaNegliAppunti, Me.tlbEscludiMovZero, Me.tlbFontCruscotti, Me.tlbCinque, Me.tlbSei, Me.tlbOtto, Me.tlbDefault, Me.tlbSette, Me.tlbNove, Me.tlbVistaEstesa, Me.tlbLimitazioni, Me.tlbSchedula, Me.tlbEsportaListsel, Me.tlbEsportaListsar, Me.tlbFissaDimensioniRighePivot, Me.tlbUsaDescrizioneCampiInCaption, Me.tlbDisTotGen})
        Me.NtsBarManager1.MaxItemId = 136
        '
        'tlbMain
        '
        Me.tlbMain.BarName = "tlbMain"
        Me.tlbMain.DockCol = 0
        Me.tlbMain.DockRow = 0
        Me.tlbMain.DockStyle = DevExpress.XtraBars.BarDockStyle.Top
        Me.tlbMain.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.tlbNuovo), New DevExpress.XtraBars.LinkPersistInfo(Me.tlbApri), New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.None, False, Me.tlbCaricaDaStorico, False), New DevExpress.XtraBars.LinkPersistInfo(Me.tlbSalva), New DevExpress.XtraBars.LinkPersistInfo(Me.tlbRipristina), New DevExpress.XtraBars.LinkPersistInfo(Me.tlbCancella), New DevExpress.XtraBars.LinkPersistInfo(Me.tlbZoom), New DevExpress.XtraBars.LinkPersistInfo(Me.tlbNuovoFiltro, True), New DevExpress.XtraBars.LinkPersistInfo(Me.tlbApriFiltro), New DevExpress.XtraBars.LinkPersistInfo(Me.tlbEliminaFiltro), New DevExpress.XtraBars.LinkPersistInfo(Me.tlbFiltroSelezionato), New DevExpress.XtraBars.LinkPersistInfo(Me.tlbStrumenti, True), New DevExpress.XtraBars.LinkPersistInfo(Me.tlbNuovaCol, True), New DevExpress.XtraBars.LinkPersistInfo(Me.tlbApriCol), New DevExpress.XtraBars.LinkPersistInfo(Me.tlbEliminaCol), New DevExpress.XtraBars.LinkPersistInfo(Me.tlbGrafico, True), New DevExpress.XtraBars.LinkPersistInfo(Me.tlbStampaVideo, True), New DevExpress.XtraBars.LinkPersistInfo(Me.tlbStampa), New DevExpress.XtraBars.LinkPersistInfo(Me.tlbStampaExcel), New DevExpress.XtraBars.LinkPersistInfo(Me.tlbStampaWord), New DevExpress.XtraBars.LinkPersistInfo(Me.tlbGuida, True), New DevExpress.XtraBars.LinkPersistInfo(Me.tlbEsci)})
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
        'tlbApri
        '
        Me.tlbApri.Caption = "Apri"
        Me.tlbApri.Glyph = CType(resources.GetObject("tlbApri.Glyph"), System.Drawing.Image)
        Me.tlbApri.Id = 27
        Me.tlbApri.ItemShortcut = New DevExpress.XtraBars.BarShortcut(System.Windows.Forms.Keys.F3)
        Me.tlbApri.Name = "tlbApri"
        Me.tlbApri.Visible = True
        '
        'tlbCaricaDaStorico
        '
        Me.tlbCaricaDaStorico.Caption = "Carica da storico"
        Me.tlbCaricaDaStorico.Glyph = CType(resources.GetObject("tlbCaricaDaStorico.Glyph"), System.Drawing.Image)
        Me.tlbCaricaDaStorico.Id = 118
        Me.tlbCaricaDaStorico.Name = "tlbCaricaDaStorico"
        Me.tlbCaricaDaStorico.Visible = False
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
        Me.tlbRipristina.Id = 2
        Me.tlbRipristina.ItemShortcut = New DevExpress.XtraBars.BarShortcut(System.Windows.Forms.Keys.F8)
        Me.tlbRipristina.Name = "tlbRipristina"
        Me.tlbRipristina.Visible = True
        '
        'tlbCancella
        '
        Me.tlbCancella.Caption = "Cancella"
        Me.tlbCancella.Glyph = CType(resources.GetObject("tlbCancella.Glyph"), System.Drawing.Image)
        Me.tlbCancella.Id = 3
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
        'tlbNuovoFiltro
        '
        Me.tlbNuovoFiltro.Caption = "Nuovo filtro"
        Me.tlbNuovoFiltro.Glyph = CType(resources.GetObject("tlbNuovoFiltro.Glyph"), System.Drawing.Image)
        Me.tlbNuovoFiltro.Id = 44
        Me.tlbNuovoFiltro.Name = "tlbNuovoFiltro"
        Me.tlbNuovoFiltro.Visible = True
        '
        'tlbApriFiltro
        '
        Me.tlbApriFiltro.Caption = "Apri filtro"
        Me.tlbApriFiltro.Glyph = CType(resources.GetObject("tlbApriFiltro.Glyph"), System.Drawing.Image)
        Me.tlbApriFiltro.Id = 45
        Me.tlbApriFiltro.Name = "tlbApriFiltro"
        Me.tlbApriFiltro.Visible = True
        '
        'tlbEliminaFiltro
        '
        Me.tlbEliminaFiltro.Caption = "Elimina filtro"
        Me.tlbEliminaFiltro.Glyph = CType(resources.GetObject("tlbEliminaFiltro.Glyph"), System.Drawing.Image)
        Me.tlbEliminaFiltro.Id = 46
        Me.tlbEliminaFiltro.Name = "tlbEliminaFiltro"
        Me.tlbEliminaFiltro.Visible = True
        '
        'tlbFiltroSelezionato
        '
        Me.tlbFiltroSelezionato.Caption = "Filtro selezionato"
        Me.tlbFiltroSelezionato.Glyph = CType(resources.GetObject("tlbFiltroSelezionato.Glyph"), System.Drawing.Image)
        Me.tlbFiltroSelezionato.Id = 47
        Me.tlbFiltroSelezionato.Name = "tlbFiltroSelezionato"
        Me.tlbFiltroSelezionato.Visible = True
        '
        'tlbStrumenti
        '
        Me.tlbStrumenti.Caption = "Strumenti"
        Me.tlbStrumenti.Glyph = CType(resources.GetObject("tlbStrumenti.Glyph"), System.Drawing.Image)
        Me.tlbStrumenti.Id = 22
        Me.tlbStrumenti.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.tlbVistaEstesa), New DevExpress.XtraBars.LinkPersistInfo(Me.tlbLimitazioni), New DevExpress.XtraBars.LinkPersistInfo(Me.tlbSchedula), New DevExpress.XtraBars.LinkPersistInfo(Me.tlbOrdina, True), New DevExpress.XtraBars.LinkPersistInfo(Me.tlbTotali), New DevExpress.XtraBars.LinkPersistInfo(Me.tlbColori), New DevExpress.XtraBars.LinkPersistInfo(Me.tlbImpostazioni), New DevExpress.XtraBars.LinkPersistInfo(Me.tlbImportaEsporta), New DevExpress.XtraBars.LinkPersistInfo(Me.tlbSalvaStorico, True), New DevExpress.XtraBars.LinkPersistInfo(Me.tlbImpostaStampante, True)})
        Me.tlbStrumenti.Name = "tlbStrumenti"
        Me.tlbStrumenti.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph
        Me.tlbStrumenti.Visible = True
        '
        'tlbVistaEstesa
        '
        Me.tlbVistaEstesa.Caption = "Vista estesa"
        Me.tlbVistaEstesa.Id = 128
        Me.tlbVistaEstesa.Name = "tlbVistaEstesa"
        Me.tlbVistaEstesa.NTSIsCheckBox = True
        Me.tlbVistaEstesa.Visible = True
        '
        'tlbLimitazioni
        '
        Me.tlbLimitazioni.Caption = "Limitazioni utilizzo statistica"
        Me.tlbLimitazioni.Id = 129
        Me.tlbLimitazioni.Name = "tlbLimitazioni"
        Me.tlbLimitazioni.NTSIsCheckBox = False
        Me.tlbLimitazioni.Visible = True
        '
        'tlbSchedula
        '
        Me.tlbSchedula.Caption = "Schedula export su file"
        Me.tlbSchedula.Id = 130
        Me.tlbSchedula.Name = "tlbSchedula"
        Me.tlbSchedula.NTSIsCheckBox = False
        Me.tlbSchedula.Visible = True
        '
        'tlbOrdina
        '
        Me.tlbOrdina.Caption = "Ordina"
        Me.tlbOrdina.Id = 85
        Me.tlbOrdina.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.tlbComprimi), New DevExpress.XtraBars.LinkPersistInfo(Me.tlbEspandi), New DevExpress.XtraBars.LinkPersistInfo(Me.tlbAdattaLarghezza), New DevExpress.XtraBars.LinkPersistInfo(Me.tlbInvertiRigCol), New DevExpress.XtraBars.LinkPersistInfo(Me.tlbEscludiMovZero), New DevExpress.XtraBars.LinkPersistInfo(Me.tlbFissaDimensioniRighePivot)})
        Me.tlbOrdina.Name = "tlbOrdina"
        Me.tlbOrdina.Visible = True
        '
        'tlbComprimi
        '
        Me.tlbComprimi.Caption = "Comprimi"
        Me.tlbComprimi.Id = 62
        Me.tlbComprimi.Name = "tlbComprimi"
        Me.tlbComprimi.NTSIsCheckBox = False
        Me.tlbComprimi.Visible = True
        '
        'tlbEspandi
        '
        Me.tlbEspandi.Caption = "Espandi"
        Me.tlbEspandi.Id = 63
        Me.tlbEspandi.Name = "tlbEspandi"
        Me.tlbEspandi.NTSIsCheckBox = False
        Me.tlbEspandi.Visible = True
        '
        'tlbAdattaLarghezza
        '
        Me.tlbAdattaLarghezza.Caption = "Adatta larghezza al contenuto"
        Me.tlbAdattaLarghezza.Id = 103
        Me.tlbAdattaLarghezza.Name = "tlbAdattaLarghezza"
        Me.tlbAdattaLarghezza.NTSIsCheckBox = True
        Me.tlbAdattaLarghezza.Visible = True
        '
        'tlbInvertiRigCol
        '
        Me.tlbInvertiRigCol.Caption = "Inverti Righe con colonne"
        Me.tlbInvertiRigCol.Id = 61
        Me.tlbInvertiRigCol.Name = "tlbInvertiRigCol"
        Me.tlbInvertiRigCol.NTSIsCheckBox = False
        Me.tlbInvertiRigCol.Visible = True
        '
        'tlbEscludiMovZero
        '
        Me.tlbEscludiMovZero.Caption = "Escludi movimenti con valori a zero"
        Me.tlbEscludiMovZero.Id = 120
        Me.tlbEscludiMovZero.Name = "tlbEscludiMovZero"
        Me.tlbEscludiMovZero.NTSIsCheckBox = True
        Me.tlbEscludiMovZero.Visible = True
        '
        'tlbFissaDimensioniRighePivot
        '
        Me.tlbFissaDimensioniRighePivot.Caption = "Fissa dimensioni righe pivot"
        Me.tlbFissaDimensioniRighePivot.Id = 133
        Me.tlbFissaDimensioniRighePivot.Name = "tlbFissaDimensioniRighePivot"
        Me.tlbFissaDimensioniRighePivot.NTSIsCheckBox = True
        Me.tlbFissaDimensioniRighePivot.Visible = True
        '
        'tlbTotali
        '
        Me.tlbTotali.Caption = "Totali"
        Me.tlbTotali.Id = 86
        Me.tlbTotali.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.tlbDisattivaTotali), New DevExpress.XtraBars.LinkPersistInfo(Me.tlbDisattivaTotaliColonna), New DevExpress.XtraBars.LinkPersistInfo(Me.tlbDisattivaTotaliRiga), New DevExpress.XtraBars.LinkPersistInfo(Me.tlbDisTotGen)})
        Me.tlbTotali.Name = "tlbTotali"
        Me.tlbTotali.Visible = True
        '
        'tlbDisattivaTotali
        '
        Me.tlbDisattivaTotali.Caption = "Disattiva Totali"
        Me.tlbDisattivaTotali.Id = 57
        Me.tlbDisattivaTotali.Name = "tlbDisattivaTotali"
        Me.tlbDisattivaTotali.NTSIsCheckBox = True
        Me.tlbDisattivaTotali.Visible = True
        '
        'tlbDisattivaTotaliColonna
        '
        Me.tlbDisattivaTotaliColonna.Caption = "Disattiva Totali Colonna"
        Me.tlbDisattivaTotaliColonna.Id = 58
        Me.tlbDisattivaTotaliColonna.Name = "tlbDisattivaTotaliColonna"
        Me.tlbDisattivaTotaliColonna.NTSIsCheckBox = True
        Me.tlbDisattivaTotaliColonna.Visible = True
        '
        'tlbDisattivaTotaliRiga
        '
        Me.tlbDisattivaTotaliRiga.Caption = "Disattiva Totali Riga"
        Me.tlbDisattivaTotaliRiga.Id = 104
        Me.tlbDisattivaTotaliRiga.Name = "tlbDisattivaTotaliRiga"
        Me.tlbDisattivaTotaliRiga.NTSIsCheckBox = True
        Me.tlbDisattivaTotaliRiga.Visible = True
        '
        'tlbColori
        '
        Me.tlbColori.Caption = "Colori"
        Me.tlbColori.Id = 87
        Me.tlbColori.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.tlbOpzioniColori)})
        Me.tlbColori.Name = "tlbColori"
        Me.tlbColori.Visible = True
        '
        'tlbOpzioniColori
        '
        Me.tlbOpzioniColori.Caption = "Disattiva Colori"
        Me.tlbOpzioniColori.Id = 59
        Me.tlbOpzioniColori.Name = "tlbOpzioniColori"
        Me.tlbOpzioniColori.NTSIsCheckBox = True
        Me.tlbOpzioniColori.Visible = True
        '
        'tlbImpostazioni
        '
        Me.tlbImpostazioni.Caption = "Impostazioni"
        Me.tlbImpostazioni.Id = 89
        Me.tlbImpostazioni.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.tlbVisualizzaSQL), New DevExpress.XtraBars.LinkPersistInfo(Me.tlbVisualizzaDettagli), New DevExpress.XtraBars.LinkPersistInfo(Me.tlbImpostazioneCruscotti), New DevExpress.XtraBars.LinkPersistInfo(Me.tlbNascondiNonSelez), New DevExpress.XtraBars.LinkPersistInfo(Me.tlbDenascondiNonSelez), New DevExpress.XtraBars.LinkPersistInfo(Me.tlbApplicaImpostazioni), New DevExpress.XtraBars.LinkPersistInfo(Me.tlbResettaImpostazioni), New DevExpress.XtraBars.LinkPersistInfo(Me.tlbFontCruscotti), New DevExpress.XtraBars.LinkPersistInfo(Me.tlbUsaDescrizioneCampiInCaption)})
        Me.tlbImpostazioni.Name = "tlbImpostazioni"
        Me.tlbImpostazioni.Visible = True
        '
        'tlbVisualizzaSQL
        '
        Me.tlbVisualizzaSQL.Caption = "Visualizza SQL"
        Me.tlbVisualizzaSQL.Id = 67
        Me.tlbVisualizzaSQL.Name = "tlbVisualizzaSQL"
        Me.tlbVisualizzaSQL.NTSIsCheckBox = False
        Me.tlbVisualizzaSQL.Visible = True
        '
        'tlbVisualizzaDettagli
        '
        Me.tlbVisualizzaDettagli.Caption = "Visualizza Dettagli"
        Me.tlbVisualizzaDettagli.Id = 68
        Me.tlbVisualizzaDettagli.Name = "tlbVisualizzaDettagli"
        Me.tlbVisualizzaDettagli.NTSIsCheckBox = False
        Me.tlbVisualizzaDettagli.Visible = True
        '
        'tlbImpostazioneCruscotti
        '
        Me.tlbImpostazioneCruscotti.Caption = "Impostazione cruscotti"
        Me.tlbImpostazioneCruscotti.Id = 105
        Me.tlbImpostazioneCruscotti.Name = "tlbImpostazioneCruscotti"
        Me.tlbImpostazioneCruscotti.NTSIsCheckBox = False
        Me.tlbImpostazioneCruscotti.Visible = True
        '
        'tlbNascondiNonSelez
        '
        Me.tlbNascondiNonSelez.Caption = "Nascondi non selezionati"
        Me.tlbNascondiNonSelez.Id = 92
        Me.tlbNascondiNonSelez.Name = "tlbNascondiNonSelez"
        Me.tlbNascondiNonSelez.NTSIsCheckBox = False
        Me.tlbNascondiNonSelez.Visible = True
        '
        'tlbDenascondiNonSelez
        '
        Me.tlbDenascondiNonSelez.Caption = "Visualizza non selezionati"
        Me.tlbDenascondiNonSelez.Id = 93
        Me.tlbDenascondiNonSelez.Name = "tlbDenascondiNonSelez"
        Me.tlbDenascondiNonSelez.NTSIsCheckBox = False
        Me.tlbDenascondiNonSelez.Visible = True
        '
        'tlbApplicaImpostazioni
        '
        Me.tlbApplicaImpostazioni.Caption = "Applica Impostazioni"
        Me.tlbApplicaImpostazioni.Id = 91
        Me.tlbApplicaImpostazioni.Name = "tlbApplicaImpostazioni"
        Me.tlbApplicaImpostazioni.NTSIsCheckBox = False
        Me.tlbApplicaImpostazioni.Visible = True
        '
        'tlbResettaImpostazioni
        '
        Me.tlbResettaImpostazioni.Caption = "Resetta Impostazioni"
        Me.tlbResettaImpostazioni.Id = 90
        Me.tlbResettaImpostazioni.Name = "tlbResettaImpostazioni"
        Me.tlbResettaImpostazioni.Visible = True
        '
        'tlbFontCruscotti
        '
        Me.tlbFontCruscotti.Caption = "Font Cruscotti"
        Me.tlbFontCruscotti.Id = 121
        Me.tlbFontCruscotti.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.tlbCinque), New DevExpress.XtraBars.LinkPersistInfo(Me.tlbSei), New DevExpress.XtraBars.LinkPersistInfo(Me.tlbSette), New DevExpress.XtraBars.LinkPersistInfo(Me.tlbOtto), New DevExpress.XtraBars.LinkPersistInfo(Me.tlbNove), New DevExpress.XtraBars.LinkPersistInfo(Me.tlbDefault)})
        Me.tlbFontCruscotti.Name = "tlbFontCruscotti"
        Me.tlbFontCruscotti.Visible = True
        '
        'tlbCinque
        '
        Me.tlbCinque.Caption = "5"
        Me.tlbCinque.Id = 122
        Me.tlbCinque.Name = "tlbCinque"
        Me.tlbCinque.NTSIsCheckBox = False
        Me.tlbCinque.Visible = True
        '
        'tlbSei
        '
        Me.tlbSei.Caption = "6"
        Me.tlbSei.Id = 123
        Me.tlbSei.Name = "tlbSei"
        Me.tlbSei.NTSIsCheckBox = False
        Me.tlbSei.Visible = True
        '
        'tlbSette
        '
        Me.tlbSette.Caption = "7"
        Me.tlbSette.Id = 126
        Me.tlbSette.Name = "tlbSette"
        Me.tlbSette.NTSIsCheckBox = False
        Me.tlbSette.Visible = True
        '
        'tlbOtto
        '
        Me.tlbOtto.Caption = "8"
        Me.tlbOtto.Id = 124
        Me.tlbOtto.Name = "tlbOtto"
        Me.tlbOtto.NTSIsCheckBox = False
        Me.tlbOtto.Visible = True
        '
        'tlbNove
        '
        Me.tlbNove.Caption = "9."
        Me.tlbNove.Id = 127
        Me.tlbNove.Name = "tlbNove"
        Me.tlbNove.NTSIsCheckBox = False
        Me.tlbNove.Visible = True
        '
        'tlbDefault
        '
        Me.tlbDefault.Caption = "Default"
        Me.tlbDefault.Id = 125
        Me.tlbDefault.Name = "tlbDefault"
        Me.tlbDefault.NTSIsCheckBox = False
        Me.tlbDefault.Visible = True
        '
        'tlbUsaDescrizioneCampiInCaption
        '
        Me.tlbUsaDescrizioneCampiInCaption.ButtonStyle = DevExpress.XtraBars.BarButtonStyle.DropDown
        Me.tlbUsaDescrizioneCampiInCaption.Caption = "Usa descrizione campi"
        Me.tlbUsaDescrizioneCampiInCaption.Id = 134
        Me.tlbUsaDescrizioneCampiInCaption.Name = "tlbUsaDescrizioneCampiInCaption"
        Me.tlbUsaDescrizioneCampiInCaption.Visible = True
        '
        'tlbImportaEsporta
        '
        Me.tlbImportaEsporta.Caption = "Importa/Esporta"
        Me.tlbImportaEsporta.Id = 102
        Me.tlbImportaEsporta.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.tlbEsportaPdf), New DevExpress.XtraBars.LinkPersistInfo(Me.tlbEsportaExcel), New DevExpress.XtraBars.LinkPersistInfo(Me.tlbEsportaExcel2007), New DevExpress.XtraBars.LinkPersistInfo(Me.tlbEsportaRtf), New DevExpress.XtraBars.LinkPersistInfo(Me.tlbEsportaHtml), New DevExpress.XtraBars.LinkPersistInfo(Me.tlbEsportaText), New DevExpress.XtraBars.LinkPersistInfo(Me.tlbEsportaListsel, True), New DevExpress.XtraBars.LinkPersistInfo(Me.tlbEsportaListsar)})
        Me.tlbImportaEsporta.Name = "tlbImportaEsporta"
        Me.tlbImportaEsporta.Visible = True
        '
        'tlbEsportaPdf
        '
        Me.tlbEsportaPdf.Caption = "Esporta Pdf"
        Me.tlbEsportaPdf.Id = 96
        Me.tlbEsportaPdf.Name = "tlbEsportaPdf"
        Me.tlbEsportaPdf.NTSIsCheckBox = False
        Me.tlbEsportaPdf.Visible = True
        '
        'tlbEsportaExcel
        '
        Me.tlbEsportaExcel.Caption = "Esporta Excel"
        Me.tlbEsportaExcel.Id = 97
        Me.tlbEsportaExcel.Name = "tlbEsportaExcel"
        Me.tlbEsportaExcel.NTSIsCheckBox = False
        Me.tlbEsportaExcel.Visible = True
        '
        'tlbEsportaExcel2007
        '
        Me.tlbEsportaExcel2007.Caption = "Esporta Excel 2007"
        Me.tlbEsportaExcel2007.Id = 98
        Me.tlbEsportaExcel2007.Name = "tlbEsportaExcel2007"
        Me.tlbEsportaExcel2007.NTSIsCheckBox = False
        Me.tlbEsportaExcel2007.Visible = True
        '
        'tlbEsportaRtf
        '
        Me.tlbEsportaRtf.Caption = "Esporta Rtf"
        Me.tlbEsportaRtf.Id = 99
        Me.tlbEsportaRtf.Name = "tlbEsportaRtf"
        Me.tlbEsportaRtf.NTSIsCheckBox = False
        Me.tlbEsportaRtf.Visible = True
        '
        'tlbEsportaHtml
        '
        Me.tlbEsportaHtml.Caption = "Esporta Html"
        Me.tlbEsportaHtml.Id = 100
        Me.tlbEsportaHtml.Name = "tlbEsportaHtml"
        Me.tlbEsportaHtml.NTSIsCheckBox = False
        Me.tlbEsportaHtml.Visible = True
        '
        'tlbEsportaText
        '
        Me.tlbEsportaText.Caption = "Esporta Text"
        Me.tlbEsportaText.Id = 101
        Me.tlbEsportaText.Name = "tlbEsportaText"
        Me.tlbEsportaText.NTSIsCheckBox = False
        Me.tlbEsportaText.Visible = True
        '
        'tlbEsportaListsel
        '
        Me.tlbEsportaListsel.Caption = "Genera lista selezionata clienti/fornitori/lead"
        Me.tlbEsportaListsel.Id = 131
        Me.tlbEsportaListsel.Name = "tlbEsportaListsel"
        Me.tlbEsportaListsel.NTSIsCheckBox = False
        Me.tlbEsportaListsel.Visible = True
        '
        'tlbEsportaListsar
        '
        Me.tlbEsportaListsar.Caption = "Genera lista selezionata articoli"
        Me.tlbEsportaListsar.Id = 132
        Me.tlbEsportaListsar.Name = "tlbEsportaListsar"
        Me.tlbEsportaListsar.NTSIsCheckBox = False
        Me.tlbEsportaListsar.Visible = True
        '
        'tlbSalvaStorico
        '
        Me.tlbSalvaStorico.Caption = "Salva sullo storico"
        Me.tlbSalvaStorico.Id = 114
        Me.tlbSalvaStorico.Name = "tlbSalvaStorico"
        Me.tlbSalvaStorico.NTSIsCheckBox = False
        Me.tlbSalvaStorico.Visible = True
        '
        'tlbImpostaStampante
        '
        Me.tlbImpostaStampante.Caption = "Imposta stampante"
        Me.tlbImpostaStampante.Id = 56
        Me.tlbImpostaStampante.Name = "tlbImpostaStampante"
        Me.tlbImpostaStampante.NTSIsCheckBox = False
        Me.tlbImpostaStampante.Visible = True
        '
        'tlbNuovaCol
        '
        Me.tlbNuovaCol.Caption = "Nuova col"
        Me.tlbNuovaCol.Glyph = CType(resources.GetObject("tlbNuovaCol.Glyph"), System.Drawing.Image)
        Me.tlbNuovaCol.Id = 49
        Me.tlbNuovaCol.Name = "tlbNuovaCol"
        Me.tlbNuovaCol.Visible = True
        '
        'tlbApriCol
        '
        Me.tlbApriCol.Caption = "Apri col"
        Me.tlbApriCol.Glyph = CType(resources.GetObject("tlbApriCol.Glyph"), System.Drawing.Image)
        Me.tlbApriCol.Id = 50
        Me.tlbApriCol.Name = "tlbApriCol"
        Me.tlbApriCol.Visible = True
        '
        'tlbEliminaCol
        '
        Me.tlbEliminaCol.Caption = "Elimina col"
        Me.tlbEliminaCol.Glyph = CType(resources.GetObject("tlbEliminaCol.Glyph"), System.Drawing.Image)
        Me.tlbEliminaCol.Id = 51
        Me.tlbEliminaCol.Name = "tlbEliminaCol"
        Me.tlbEliminaCol.Visible = True
        '
        'tlbGrafico
        '
        Me.tlbGrafico.Caption = "Grafico"
        Me.tlbGrafico.Glyph = CType(resources.GetObject("tlbGrafico.Glyph"), System.Drawing.Image)
        Me.tlbGrafico.Id = 69
        Me.tlbGrafico.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.tlbTipoGrafico), New DevExpress.XtraBars.LinkPersistInfo(Me.tlbOpzioniGrafico), New DevExpress.XtraBars.LinkPersistInfo(Me.tlbLegenda), New DevExpress.XtraBars.LinkPersistInfo(Me.tlb3D), New DevExpress.XtraBars.LinkPersistInfo(Me.tlbCopiaNegliAppunti)})
        Me.tlbGrafico.Name = "tlbGrafico"
        Me.tlbGrafico.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph
        Me.tlbGrafico.Visible = True
        '
        'tlbTipoGrafico
        '
        Me.tlbTipoGrafico.Caption = "Tipo Grafico"
        Me.tlbTipoGrafico.Id = 77
        Me.tlbTipoGrafico.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.tlbBarre), New DevExpress.XtraBars.LinkPersistInfo(Me.tlbLinee), New DevExpress.XtraBars.LinkPersistInfo(Me.tlbStep), New DevExpress.XtraBars.LinkPersistInfo(Me.tlbPila), New DevExpress.XtraBars.LinkPersistInfo(Me.tlbTorta), New DevExpress.XtraBars.LinkPersistInfo(Me.tlbBarreManhattan)})
        Me.tlbTipoGrafico.Name = "tlbTipoGrafico"
        Me.tlbTipoGrafico.Visible = True
        '
        'tlbBarre
        '
        Me.tlbBarre.Caption = "Barre"
        Me.tlbBarre.Id = 78
        Me.tlbBarre.Name = "tlbBarre"
        Me.tlbBarre.NTSIsCheckBox = True
        Me.tlbBarre.Visible = True
        '
        'tlbLinee
        '
        Me.tlbLinee.Caption = "Linee"
        Me.tlbLinee.Id = 79
        Me.tlbLinee.Name = "tlbLinee"
        Me.tlbLinee.NTSIsCheckBox = True
        Me.tlbLinee.Visible = True
        '
        'tlbStep
        '
        Me.tlbStep.Caption = "Step"
        Me.tlbStep.Id = 80
        Me.tlbStep.Name = "tlbStep"
        Me.tlbStep.NTSIsCheckBox = True
        Me.tlbStep.Visible = True
        '
        'tlbPila
        '
        Me.tlbPila.Caption = "Pila"
        Me.tlbPila.Id = 81
        Me.tlbPila.Name = "tlbPila"
        Me.tlbPila.NTSIsCheckBox = True
        Me.tlbPila.Visible = True
        '
        'tlbTorta
        '
        Me.tlbTorta.Caption = "Torta"
        Me.tlbTorta.Id = 82
        Me.tlbTorta.Name = "tlbTorta"
        Me.tlbTorta.NTSIsCheckBox = True
        Me.tlbTorta.Visible = True
        '
        'tlbBarreManhattan
        '
        Me.tlbBarreManhattan.Caption = "Barre Manhattan"
        Me.tlbBarreManhattan.Id = 116
        Me.tlbBarreManhattan.Name = "tlbBarreManhattan"
        Me.tlbBarreManhattan.NTSIsCheckBox = True
        Me.tlbBarreManhattan.Visible = True
        '
        'tlbOpzioniGrafico
        '
        Me.tlbOpzioniGrafico.Caption = "Opzioni Grafico"
        Me.tlbOpzioniGrafico.Id = 111
        InitializeComponentPart2()
        InitializeComponentPart3()
        InitializeComponentPart4()
        InitializeComponentPart5()
    End Sub

#End Region

End Class
