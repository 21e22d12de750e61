Partial Class FRMDWQVDA
    Inherits SytaVan.FRM__CHIL

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    'Può essere modificata in Progettazione Windows Form.  
    'Non modificarla all'interno dell'editor del codice.
    Public Overridable Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FRMDWQVDA))

        Me.NtsBarManager1 = New SytaVan.NTSBarManager
        Me.tlbMain = New SytaVan.NTSBar
        Me.tlbNuovo = New SytaVan.NTSBarButtonItem
        Me.tlbApri = New SytaVan.NTSBarButtonItem
        Me.tlbCaricaDaStorico = New SytaVan.NTSBarButtonItem
        Me.tlbSalva = New SytaVan.NTSBarButtonItem
        Me.tlbRipristina = New SytaVan.NTSBarButtonItem
        Me.tlbCancella = New SytaVan.NTSBarButtonItem
        Me.tlbZoom = New SytaVan.NTSBarButtonItem
        Me.tlbNuovoFiltro = New SytaVan.NTSBarButtonItem
        Me.tlbApriFiltro = New SytaVan.NTSBarButtonItem
        Me.tlbEliminaFiltro = New SytaVan.NTSBarButtonItem
        Me.tlbFiltroSelezionato = New SytaVan.NTSBarButtonItem
        Me.tlbStrumenti = New SytaVan.NTSBarSubItem
        Me.tlbVistaEstesa = New SytaVan.NTSBarMenuItem
        Me.tlbLimitazioni = New SytaVan.NTSBarMenuItem
        Me.tlbSchedula = New SytaVan.NTSBarMenuItem
        Me.tlbOrdina = New SytaVan.NTSBarSubItem
        Me.tlbComprimi = New SytaVan.NTSBarMenuItem
        Me.tlbEspandi = New SytaVan.NTSBarMenuItem
        Me.tlbAdattaLarghezza = New SytaVan.NTSBarMenuItem
        Me.tlbInvertiRigCol = New SytaVan.NTSBarMenuItem
        Me.tlbEscludiMovZero = New SytaVan.NTSBarMenuItem
        Me.tlbFissaDimensioniRighePivot = New SytaVan.NTSBarMenuItem
        Me.tlbUnisciRighe = New SytaVan.NTSBarMenuItem
        Me.tlbTotali = New SytaVan.NTSBarSubItem
        Me.tlbDisattivaTotali = New SytaVan.NTSBarMenuItem
        Me.tlbDisattivaTotaliColonna = New SytaVan.NTSBarMenuItem
        Me.tlbDisattivaTotaliRiga = New SytaVan.NTSBarMenuItem
        Me.tlbDisTotGen = New SytaVan.NTSBarMenuItem
        Me.tlbEseguiSommaTotaliColonneCalcolate = New SytaVan.NTSBarButtonItem
        Me.tlbColori = New SytaVan.NTSBarSubItem
        Me.tlbOpzioniColori = New SytaVan.NTSBarMenuItem
        Me.tlbImpostazioni = New SytaVan.NTSBarSubItem
        Me.tlbVisualizzaSQL = New SytaVan.NTSBarMenuItem
        Me.tlbVisualizzaDettagli = New SytaVan.NTSBarMenuItem
        Me.tlbImpostazioneCruscotti = New SytaVan.NTSBarMenuItem
        Me.tlbNascondiNonSelez = New SytaVan.NTSBarMenuItem
        Me.tlbDenascondiNonSelez = New SytaVan.NTSBarMenuItem
        Me.tlbApplicaImpostazioni = New SytaVan.NTSBarMenuItem
        Me.tlbResettaImpostazioni = New SytaVan.NTSBarButtonItem
        Me.tlbFontCruscotti = New SytaVan.NTSBarSubItem
        Me.tlbCinque = New SytaVan.NTSBarMenuItem
        Me.tlbSei = New SytaVan.NTSBarMenuItem
        Me.tlbSette = New SytaVan.NTSBarMenuItem
        Me.tlbOtto = New SytaVan.NTSBarMenuItem
        Me.tlbNove = New SytaVan.NTSBarMenuItem
        Me.tlbDefault = New SytaVan.NTSBarMenuItem
        Me.tlbUsaDescrizioneCampiInCaption = New SytaVan.NTSBarButtonItem
        Me.tlbImportaEsporta = New SytaVan.NTSBarSubItem
        Me.tlbEsportaPdf = New SytaVan.NTSBarMenuItem
        Me.tlbEsportaExcel = New SytaVan.NTSBarMenuItem
        Me.tlbEsportaExcel2007 = New SytaVan.NTSBarMenuItem
        Me.tlbEsportaRtf = New SytaVan.NTSBarMenuItem
        Me.tlbEsportaHtml = New SytaVan.NTSBarMenuItem
        Me.tlbEsportaText = New SytaVan.NTSBarMenuItem
        Me.tlbEsportaListsel = New SytaVan.NTSBarMenuItem
        Me.tlbEsportaListsar = New SytaVan.NTSBarMenuItem
        Me.tlbSalvaStorico = New SytaVan.NTSBarMenuItem
        Me.tlbImpostaStampante = New SytaVan.NTSBarMenuItem
        Me.tlbNuovaCol = New SytaVan.NTSBarButtonItem
        Me.tlbApriCol = New SytaVan.NTSBarButtonItem
        Me.tlbEliminaCol = New SytaVan.NTSBarButtonItem
        Me.tlbGrafico = New SytaVan.NTSBarSubItem
        Me.tlbTipoGrafico = New SytaVan.NTSBarSubItem
        Me.tlbBarre = New SytaVan.NTSBarMenuItem
        Me.tlbLinee = New SytaVan.NTSBarMenuItem
        Me.tlbStep = New SytaVan.NTSBarMenuItem
        Me.tlbPila = New SytaVan.NTSBarMenuItem
        Me.tlbTorta = New SytaVan.NTSBarMenuItem
        Me.tlbBarreManhattan = New SytaVan.NTSBarMenuItem
        Me.tlbOpzioniGrafico = New SytaVan.NTSBarSubItem
        Me.tlbTortaValore = New SytaVan.NTSBarMenuItem
        Me.tlbTortaPercentuale = New SytaVan.NTSBarMenuItem
        Me.tlbEtichetteNonSovrapposte = New SytaVan.NTSBarMenuItem
        Me.tlbDisattivaTotaliGeneraliGr = New SytaVan.NTSBarMenuItem
        Me.tlbLegenda = New SytaVan.NTSBarMenuItem
        Me.tlb3D = New SytaVan.NTSBarMenuItem
        Me.tlbCopiaNegliAppunti = New SytaVan.NTSBarMenuItem
        Me.tlbStampaVideo = New SytaVan.NTSBarButtonItem
        Me.tlbStampa = New SytaVan.NTSBarButtonItem
        Me.tlbStampaExcel = New SytaVan.NTSBarButtonItem
        Me.tlbStampaWord = New SytaVan.NTSBarButtonItem
        Me.tlbGuida = New SytaVan.NTSBarButtonItem
        Me.tlbEsci = New SytaVan.NTSBarButtonItem
        Me.barDockControlTop = New DevExpress.XtraBars.BarDockControl
        Me.barDockControlBottom = New DevExpress.XtraBars.BarDockControl
        Me.barDockControlLeft = New DevExpress.XtraBars.BarDockControl
        Me.barDockControlRight = New DevExpress.XtraBars.BarDockControl
        Me.pnQvda = New SytaVan.NTSPanel
        Me.pnPivt = New SytaVan.NTSPanel
        Me.tsQvda = New SytaVan.NTSTabControl
        Me.NtsTabPage1 = New SytaVan.NTSTabPage
        Me.pnTabpag1 = New SytaVan.NTSPanel
        Me.pnDimensioni = New SytaVan.NTSPanel
        Me.pnPro = New SytaVan.NTSPanel
        Me.fmProdotto = New SytaVan.NTSGroupBox
        Me.grPro = New SytaVan.NTSGrid
        Me.grvPro = New SytaVan.NTSGridView
        Me.pro_coddimd = New SytaVan.NTSGridColumn
        Me.xx_proselez = New SytaVan.NTSGridColumn
        Me.pro_desdimd = New SytaVan.NTSGridColumn
        Me.xx_provalcombo = New SytaVan.NTSGridColumn
        Me.pro_flcombo = New SytaVan.NTSGridColumn
        Me.xx_proorder = New SytaVan.NTSGridColumn
        Me.pro_tipo = New SytaVan.NTSGridColumn
        Me.pro_fieldname = New SytaVan.NTSGridColumn
        Me.pro_fieldnamd = New SytaVan.NTSGridColumn
        Me.xx_pronascondi = New SytaVan.NTSGridColumn
        Me.pnCliFor = New SytaVan.NTSPanel
        Me.fmCliFor = New SytaVan.NTSGroupBox
        Me.grCliFor = New SytaVan.NTSGrid
        Me.grvCliFor = New SytaVan.NTSGridView
        Me.cli_coddimd = New SytaVan.NTSGridColumn
        Me.xx_cliselez = New SytaVan.NTSGridColumn
        Me.cli_desdimd = New SytaVan.NTSGridColumn
        Me.xx_clivalcombo = New SytaVan.NTSGridColumn
        Me.cli_flcombo = New SytaVan.NTSGridColumn
        Me.xx_cliorder = New SytaVan.NTSGridColumn
        Me.cli_tipo = New SytaVan.NTSGridColumn
        Me.cli_fieldname = New SytaVan.NTSGridColumn
        Me.cli_fieldnamd = New SytaVan.NTSGridColumn
        Me.xx_clinascondi = New SytaVan.NTSGridColumn
        Me.pnDocu = New SytaVan.NTSPanel
        Me.fmDocumento = New SytaVan.NTSGroupBox
        Me.grDocu = New SytaVan.NTSGrid
        Me.grvDocu = New SytaVan.NTSGridView
        Me.doc_coddimd = New SytaVan.NTSGridColumn
        Me.xx_docselez = New SytaVan.NTSGridColumn
        Me.doc_desdimd = New SytaVan.NTSGridColumn
        Me.xx_docvalcombo = New SytaVan.NTSGridColumn
        Me.doc_flcombo = New SytaVan.NTSGridColumn
        Me.xx_docorder = New SytaVan.NTSGridColumn
        Me.doc_tipo = New SytaVan.NTSGridColumn
        Me.doc_fieldname = New SytaVan.NTSGridColumn
        Me.doc_fieldnamd = New SytaVan.NTSGridColumn
        Me.xx_docnascondi = New SytaVan.NTSGridColumn
        Me.pnPer = New SytaVan.NTSPanel
        Me.fmPeriodo = New SytaVan.NTSGroupBox
        Me.grPer = New SytaVan.NTSGrid
        Me.grvPer = New SytaVan.NTSGridView
        Me.per_coddimd = New SytaVan.NTSGridColumn
        Me.xx_perselez = New SytaVan.NTSGridColumn
        Me.per_desdimd = New SytaVan.NTSGridColumn
        Me.xx_pervalcombo = New SytaVan.NTSGridColumn
        Me.per_flcombo = New SytaVan.NTSGridColumn
        Me.xx_perorder = New SytaVan.NTSGridColumn
        Me.per_tipo = New SytaVan.NTSGridColumn
        Me.per_fieldname = New SytaVan.NTSGridColumn
        Me.per_fieldnamd = New SytaVan.NTSGridColumn
        Me.xx_pernascondi = New SytaVan.NTSGridColumn
        Me.pnDesStat = New SytaVan.NTSPanel
        Me.cmdDatiTestata = New SytaVan.NTSButton
        Me.spFacts = New SytaVan.NTSSplitter
        Me.pnDati = New SytaVan.NTSPanel
        Me.fmDati = New SytaVan.NTSGroupBox
        Me.grDati = New SytaVan.NTSGrid
        Me.grvDati = New SytaVan.NTSGridView
        Me.dat_coddimd = New SytaVan.NTSGridColumn
        Me.xx_datselez = New SytaVan.NTSGridColumn
        Me.dat_desdimd = New SytaVan.NTSGridColumn
        Me.dat_fieldname = New SytaVan.NTSGridColumn
        Me.xx_datnascondi = New SytaVan.NTSGridColumn
        Me.NtsPanel1 = New SytaVan.NTSPanel
        Me.edFiltro = New SytaVan.NTSTextBoxStr
        Me.cmdFiltro = New SytaVan.NTSButton
        Me.NtsTabPage2 = New SytaVan.NTSTabPage
        Me.pnTabpag2 = New SytaVan.NTSPanel
        Me.fmFiltri = New SytaVan.NTSGroupBox
        Me.grFiltri = New SytaVan.NTSGrid
        Me.grvFiltri = New SytaVan.NTSGridView
        Me.fi_progr = New SytaVan.NTSGridColumn
        Me.fi_coddimd = New SytaVan.NTSGridColumn
        Me.xx_alias = New SytaVan.NTSGridColumn
        Me.fi_alias = New SytaVan.NTSGridColumn
        Me.fi_not = New SytaVan.NTSGridColumn
        Me.fi_null = New SytaVan.NTSGridColumn
        Me.fi_tipocond = New SytaVan.NTSGridColumn
        Me.xx_valore = New SytaVan.NTSGridColumn
        Me.fi_val1 = New SytaVan.NTSGridColumn
        Me.fi_descrval1 = New SytaVan.NTSGridColumn
        Me.fi_val2 = New SytaVan.NTSGridColumn
        Me.NtsTabPage3 = New SytaVan.NTSTabPage
        Me.pnTabpag3 = New SytaVan.NTSPanel
        Me.fmGriglia = New SytaVan.NTSGroupBox
        Me.grGriglia = New SytaVan.NTSGrid
        Me.grvGriglia = New SytaVan.NTSGridView
        Me.NtsTabPage4 = New SytaVan.NTSTabPage
        Me.pnTabpag4 = New SytaVan.NTSPanel
        Me.cePivt = New SytaVan.NTSXXPIVT
        Me.lbXx_statistica = New SytaVan.NTSLabel
        Me.NtsTabPage5 = New SytaVan.NTSTabPage
        Me.pnTabpag5 = New SytaVan.NTSPanel
        Me.fmCalc = New SytaVan.NTSGroupBox
        Me.grCalc = New SytaVan.NTSGrid
        Me.grvCalc = New SytaVan.NTSGridView
        Me.cc_progr = New SytaVan.NTSGridColumn
        Me.cc_alias1 = New SytaVan.NTSGridColumn
        Me.cc_alias2 = New SytaVan.NTSGridColumn
        Me.cc_tipoop = New SytaVan.NTSGridColumn
        Me.cc_perc = New SytaVan.NTSGridColumn
        Me.cc_suisubt = New SytaVan.NTSGridColumn
        Me.xx_tipocalcolo = New SytaVan.NTSGridColumn
        Me.cc_alias = New SytaVan.NTSGridColumn
        Me.cc_formula = New SytaVan.NTSGridColumn
        Me.cc_tipo = New SytaVan.NTSGridColumn
        Me.cc_ndec = New SytaVan.NTSGridColumn
        Me.NtsTabPage6 = New SytaVan.NTSTabPage
        Me.pnTabpag6 = New SytaVan.NTSPanel
        Me.pnCruscotti = New SytaVan.NTSPanel
        Me.pnCruscottiDxDw = New SytaVan.NTSPanel
        Me.ceCrusDxDw = New SytaVan.NTSXXCRUS
        Me.lbCrusDxDw = New SytaVan.NTSLabel
        Me.pnCruscottiSxUp = New SytaVan.NTSPanel
        Me.ceCrusSxUp = New SytaVan.NTSXXCRUS
        Me.lbCrusSxUp = New SytaVan.NTSLabel
        Me.pnCruscottiSxDw = New SytaVan.NTSPanel
        Me.ceCrusSxDw = New SytaVan.NTSXXCRUS
        Me.lbCrusSxDw = New SytaVan.NTSLabel
        Me.pnCruscottiDxUp = New SytaVan.NTSPanel
        Me.ceCrusDxUp = New SytaVan.NTSXXCRUS
        Me.lbCrusDxUp = New SytaVan.NTSLabel
        Me.NtsTabPage7 = New SytaVan.NTSTabPage
        Me.pnTabpag7 = New SytaVan.NTSPanel
        Me.ceChar = New SytaVan.NTSXXCHAR
        Me.lbChar = New SytaVan.NTSLabel
        Me.pnDescr = New SytaVan.NTSPanel
        Me.edStatistica = New SytaVan.NTSTextBoxStr
        Me.lbStatistica = New SytaVan.NTSLabel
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
        CType(Me.NtsPanel1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.NtsPanel1.SuspendLayout()
        CType(Me.edFiltro.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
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
        Me.NtsTabPage6.SuspendLayout()
        CType(Me.pnTabpag6, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnTabpag6.SuspendLayout()
        CType(Me.pnCruscotti, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnCruscotti.SuspendLayout()
        CType(Me.pnCruscottiDxDw, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnCruscottiDxDw.SuspendLayout()
        CType(Me.pnCruscottiSxUp, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnCruscottiSxUp.SuspendLayout()
        CType(Me.pnCruscottiSxDw, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnCruscottiSxDw.SuspendLayout()
        CType(Me.pnCruscottiDxUp, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnCruscottiDxUp.SuspendLayout()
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
        Me.NtsBarManager1.Items.AddRange(New DevExpress.XtraBars.BarItem() {Me.tlbNuovo, Me.tlbSalva, Me.tlbCancella, Me.tlbRipristina, Me.tlbZoom, Me.tlbGuida, Me.tlbEsci, Me.tlbStrumenti, Me.tlbApri, Me.tlbNuovoFiltro, Me.tlbApriFiltro, Me.tlbEliminaFiltro, Me.tlbFiltroSelezionato, Me.tlbNuovaCol, Me.tlbApriCol, Me.tlbEliminaCol, Me.tlbStampaExcel, Me.tlbStampaWord, Me.tlbStampa, Me.tlbStampaVideo, Me.tlbImpostaStampante, Me.tlbDisattivaTotali, Me.tlbDisattivaTotaliColonna, Me.tlbOpzioniColori, Me.tlbInvertiRigCol, Me.tlbComprimi, Me.tlbEspandi, Me.tlbVisualizzaSQL, Me.tlbVisualizzaDettagli, Me.tlbGrafico, Me.tlbLegenda, Me.tlb3D, Me.tlbTipoGrafico, Me.tlbBarre, Me.tlbLinee, Me.tlbStep, Me.tlbPila, Me.tlbTorta, Me.tlbOrdina, Me.tlbTotali, Me.tlbColori, Me.tlbImpostazioni, Me.tlbResettaImpostazioni, Me.tlbApplicaImpostazioni, Me.tlbNascondiNonSelez, Me.tlbDenascondiNonSelez, Me.tlbEsportaPdf, Me.tlbEsportaExcel, Me.tlbEsportaExcel2007, Me.tlbEsportaRtf, Me.tlbEsportaHtml, Me.tlbEsportaText, Me.tlbImportaEsporta, Me.tlbAdattaLarghezza, Me.tlbDisattivaTotaliRiga, Me.tlbImpostazioneCruscotti, Me.tlbTortaValore, Me.tlbTortaPercentuale, Me.tlbOpzioniGrafico, Me.tlbEtichetteNonSovrapposte, Me.tlbSalvaStorico, Me.tlbBarreManhattan, Me.tlbDisattivaTotaliGeneraliGr, Me.tlbCaricaDaStorico, Me.tlbCopiaNegliAppunti, Me.tlbEscludiMovZero, Me.tlbFontCruscotti, Me.tlbCinque, Me.tlbSei, Me.tlbOtto, Me.tlbDefault, Me.tlbSette, Me.tlbNove, Me.tlbVistaEstesa, Me.tlbLimitazioni, Me.tlbSchedula, Me.tlbEsportaListsel, Me.tlbEsportaListsar, Me.tlbUnisciRighe, Me.tlbFissaDimensioniRighePivot, Me.tlbUsaDescrizioneCampiInCaption, Me.tlbEseguiSommaTotaliColonneCalcolate, Me.tlbDisTotGen})
        Me.NtsBarManager1.MaxItemId = 137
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
        Me.tlbNuovo.GlyphPath = ""
        Me.tlbNuovo.Id = 0
        Me.tlbNuovo.ItemShortcut = New DevExpress.XtraBars.BarShortcut(System.Windows.Forms.Keys.F2)
        Me.tlbNuovo.Name = "tlbNuovo"
        Me.tlbNuovo.Visible = True
        '
        'tlbApri
        '
        Me.tlbApri.Caption = "Apri"
        Me.tlbApri.Glyph = CType(resources.GetObject("tlbApri.Glyph"), System.Drawing.Image)
        Me.tlbApri.GlyphPath = ""
        Me.tlbApri.Id = 27
        Me.tlbApri.ItemShortcut = New DevExpress.XtraBars.BarShortcut(System.Windows.Forms.Keys.F3)
        Me.tlbApri.Name = "tlbApri"
        Me.tlbApri.Visible = True
        '
        'tlbCaricaDaStorico
        '
        Me.tlbCaricaDaStorico.Caption = "Carica da storico"
        Me.tlbCaricaDaStorico.Glyph = CType(resources.GetObject("tlbCaricaDaStorico.Glyph"), System.Drawing.Image)
        Me.tlbCaricaDaStorico.GlyphPath = ""
        Me.tlbCaricaDaStorico.Id = 118
        Me.tlbCaricaDaStorico.Name = "tlbCaricaDaStorico"
        Me.tlbCaricaDaStorico.Visible = False
        '
        'tlbSalva
        '
        Me.tlbSalva.Caption = "Salva"
        Me.tlbSalva.Glyph = CType(resources.GetObject("tlbSalva.Glyph"), System.Drawing.Image)
        Me.tlbSalva.GlyphPath = ""
        Me.tlbSalva.Id = 1
        Me.tlbSalva.ItemShortcut = New DevExpress.XtraBars.BarShortcut(System.Windows.Forms.Keys.F9)
        Me.tlbSalva.Name = "tlbSalva"
        Me.tlbSalva.Visible = True
        '
        'tlbRipristina
        '
        Me.tlbRipristina.Caption = "Ripristina"
        Me.tlbRipristina.Glyph = CType(resources.GetObject("tlbRipristina.Glyph"), System.Drawing.Image)
        Me.tlbRipristina.GlyphPath = ""
        Me.tlbRipristina.Id = 2
        Me.tlbRipristina.ItemShortcut = New DevExpress.XtraBars.BarShortcut(System.Windows.Forms.Keys.F8)
        Me.tlbRipristina.Name = "tlbRipristina"
        Me.tlbRipristina.Visible = True
        '
        'tlbCancella
        '
        Me.tlbCancella.Caption = "Cancella"
        Me.tlbCancella.Glyph = CType(resources.GetObject("tlbCancella.Glyph"), System.Drawing.Image)
        Me.tlbCancella.GlyphPath = ""
        Me.tlbCancella.Id = 3
        Me.tlbCancella.ItemShortcut = New DevExpress.XtraBars.BarShortcut(System.Windows.Forms.Keys.F4)
        Me.tlbCancella.Name = "tlbCancella"
        Me.tlbCancella.Visible = True
        '
        'tlbZoom
        '
        Me.tlbZoom.Caption = "Zoom"
        Me.tlbZoom.Glyph = CType(resources.GetObject("tlbZoom.Glyph"), System.Drawing.Image)
        Me.tlbZoom.GlyphPath = ""
        Me.tlbZoom.Id = 4
        Me.tlbZoom.ItemShortcut = New DevExpress.XtraBars.BarShortcut(System.Windows.Forms.Keys.F5)
        Me.tlbZoom.Name = "tlbZoom"
        Me.tlbZoom.Visible = True
        '
        'tlbNuovoFiltro
        '
        Me.tlbNuovoFiltro.Caption = "Nuovo filtro"
        Me.tlbNuovoFiltro.Glyph = CType(resources.GetObject("tlbNuovoFiltro.Glyph"), System.Drawing.Image)
        Me.tlbNuovoFiltro.GlyphPath = ""
        Me.tlbNuovoFiltro.Id = 44
        Me.tlbNuovoFiltro.Name = "tlbNuovoFiltro"
        Me.tlbNuovoFiltro.Visible = True
        '
        'tlbApriFiltro
        '
        Me.tlbApriFiltro.Caption = "Apri filtro"
        Me.tlbApriFiltro.Glyph = CType(resources.GetObject("tlbApriFiltro.Glyph"), System.Drawing.Image)
        Me.tlbApriFiltro.GlyphPath = ""
        Me.tlbApriFiltro.Id = 45
        Me.tlbApriFiltro.Name = "tlbApriFiltro"
        Me.tlbApriFiltro.Visible = True
        '
        'tlbEliminaFiltro
        '
        Me.tlbEliminaFiltro.Caption = "Elimina filtro"
        Me.tlbEliminaFiltro.Glyph = CType(resources.GetObject("tlbEliminaFiltro.Glyph"), System.Drawing.Image)
        Me.tlbEliminaFiltro.GlyphPath = ""
        Me.tlbEliminaFiltro.Id = 46
        Me.tlbEliminaFiltro.Name = "tlbEliminaFiltro"
        Me.tlbEliminaFiltro.Visible = True
        '
        'tlbFiltroSelezionato
        '
        Me.tlbFiltroSelezionato.Caption = "Filtro selezionato"
        Me.tlbFiltroSelezionato.Glyph = CType(resources.GetObject("tlbFiltroSelezionato.Glyph"), System.Drawing.Image)
        Me.tlbFiltroSelezionato.GlyphPath = ""
        Me.tlbFiltroSelezionato.Id = 47
        Me.tlbFiltroSelezionato.Name = "tlbFiltroSelezionato"
        Me.tlbFiltroSelezionato.Visible = True
        '
        'tlbStrumenti
        '
        Me.tlbStrumenti.Caption = "Strumenti"
        Me.tlbStrumenti.Glyph = CType(resources.GetObject("tlbStrumenti.Glyph"), System.Drawing.Image)
        Me.tlbStrumenti.GlyphPath = ""
        Me.tlbStrumenti.Id = 22
        Me.tlbStrumenti.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.tlbVistaEstesa), New DevExpress.XtraBars.LinkPersistInfo(Me.tlbLimitazioni), New DevExpress.XtraBars.LinkPersistInfo(Me.tlbSchedula), New DevExpress.XtraBars.LinkPersistInfo(Me.tlbOrdina, True), New DevExpress.XtraBars.LinkPersistInfo(Me.tlbTotali), New DevExpress.XtraBars.LinkPersistInfo(Me.tlbColori), New DevExpress.XtraBars.LinkPersistInfo(Me.tlbImpostazioni), New DevExpress.XtraBars.LinkPersistInfo(Me.tlbImportaEsporta), New DevExpress.XtraBars.LinkPersistInfo(Me.tlbSalvaStorico, True), New DevExpress.XtraBars.LinkPersistInfo(Me.tlbImpostaStampante, True)})
        Me.tlbStrumenti.Name = "tlbStrumenti"
        Me.tlbStrumenti.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionInMenu
        Me.tlbStrumenti.Visible = True
        '
        'tlbVistaEstesa
        '
        Me.tlbVistaEstesa.Caption = "Vista estesa"
        Me.tlbVistaEstesa.GlyphPath = ""
        Me.tlbVistaEstesa.Id = 128
        Me.tlbVistaEstesa.Name = "tlbVistaEstesa"
        Me.tlbVistaEstesa.NTSIsCheckBox = True
        Me.tlbVistaEstesa.Visible = True
        '
        'tlbLimitazioni
        '
        Me.tlbLimitazioni.Caption = "Limitazioni utilizzo statistica"
        Me.tlbLimitazioni.GlyphPath = ""
        Me.tlbLimitazioni.Id = 129
        Me.tlbLimitazioni.Name = "tlbLimitazioni"
        Me.tlbLimitazioni.NTSIsCheckBox = False
        Me.tlbLimitazioni.Visible = True
        '
        'tlbSchedula
        '
        Me.tlbSchedula.Caption = "Schedula export su file"
        Me.tlbSchedula.GlyphPath = ""
        Me.tlbSchedula.Id = 130
        Me.tlbSchedula.Name = "tlbSchedula"
        Me.tlbSchedula.NTSIsCheckBox = False
        Me.tlbSchedula.Visible = True
        '
        'tlbOrdina
        '
        Me.tlbOrdina.Caption = "Ordina"
        Me.tlbOrdina.GlyphPath = ""
        Me.tlbOrdina.Id = 85
        Me.tlbOrdina.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.tlbComprimi), New DevExpress.XtraBars.LinkPersistInfo(Me.tlbEspandi), New DevExpress.XtraBars.LinkPersistInfo(Me.tlbAdattaLarghezza), New DevExpress.XtraBars.LinkPersistInfo(Me.tlbInvertiRigCol), New DevExpress.XtraBars.LinkPersistInfo(Me.tlbEscludiMovZero), New DevExpress.XtraBars.LinkPersistInfo(Me.tlbFissaDimensioniRighePivot), New DevExpress.XtraBars.LinkPersistInfo(Me.tlbUnisciRighe)})
        Me.tlbOrdina.Name = "tlbOrdina"
        Me.tlbOrdina.Visible = True
        '
        'tlbComprimi
        '
        Me.tlbComprimi.Caption = "Comprimi"
        Me.tlbComprimi.GlyphPath = ""
        Me.tlbComprimi.Id = 62
        Me.tlbComprimi.Name = "tlbComprimi"
        Me.tlbComprimi.NTSIsCheckBox = False
        Me.tlbComprimi.Visible = True
        '
        'tlbEspandi
        '
        Me.tlbEspandi.Caption = "Espandi"
        Me.tlbEspandi.GlyphPath = ""
        Me.tlbEspandi.Id = 63
        Me.tlbEspandi.Name = "tlbEspandi"
        Me.tlbEspandi.NTSIsCheckBox = False
        Me.tlbEspandi.Visible = True
        '
        'tlbAdattaLarghezza
        '
        Me.tlbAdattaLarghezza.Caption = "Adatta larghezza al contenuto"
        Me.tlbAdattaLarghezza.GlyphPath = ""
        Me.tlbAdattaLarghezza.Id = 103
        Me.tlbAdattaLarghezza.Name = "tlbAdattaLarghezza"
        Me.tlbAdattaLarghezza.NTSIsCheckBox = True
        Me.tlbAdattaLarghezza.Visible = True
        '
        'tlbInvertiRigCol
        '
        Me.tlbInvertiRigCol.Caption = "Inverti Righe con colonne"
        Me.tlbInvertiRigCol.GlyphPath = ""
        Me.tlbInvertiRigCol.Id = 61
        Me.tlbInvertiRigCol.Name = "tlbInvertiRigCol"
        Me.tlbInvertiRigCol.NTSIsCheckBox = False
        Me.tlbInvertiRigCol.Visible = True
        '
        'tlbEscludiMovZero
        '
        Me.tlbEscludiMovZero.Caption = "Escludi movimenti con valori a zero"
        Me.tlbEscludiMovZero.GlyphPath = ""
        Me.tlbEscludiMovZero.Id = 120
        Me.tlbEscludiMovZero.Name = "tlbEscludiMovZero"
        Me.tlbEscludiMovZero.NTSIsCheckBox = True
        Me.tlbEscludiMovZero.Visible = True
        '
        'tlbFissaDimensioniRighePivot
        '
        Me.tlbFissaDimensioniRighePivot.Caption = "Fissa dimensioni righe pivot"
        Me.tlbFissaDimensioniRighePivot.GlyphPath = ""
        Me.tlbFissaDimensioniRighePivot.Id = 133
        Me.tlbFissaDimensioniRighePivot.Name = "tlbFissaDimensioniRighePivot"
        Me.tlbFissaDimensioniRighePivot.NTSIsCheckBox = True
        Me.tlbFissaDimensioniRighePivot.Visible = True
        '
        'tlbUnisciRighe
        '
        Me.tlbUnisciRighe.Caption = "Unisci righe per valore in export"
        Me.tlbUnisciRighe.GlyphPath = ""
        Me.tlbUnisciRighe.Id = 135
        Me.tlbUnisciRighe.Name = "tlbUnisciRighe"
        Me.tlbUnisciRighe.NTSIsCheckBox = True
        Me.tlbUnisciRighe.Visible = True
        '
        'tlbTotali
        '
        Me.tlbTotali.Caption = "Totali"
        Me.tlbTotali.GlyphPath = ""
        Me.tlbTotali.Id = 86
        Me.tlbTotali.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.tlbDisattivaTotali), New DevExpress.XtraBars.LinkPersistInfo(Me.tlbDisattivaTotaliColonna), New DevExpress.XtraBars.LinkPersistInfo(Me.tlbDisattivaTotaliRiga), New DevExpress.XtraBars.LinkPersistInfo(Me.tlbDisTotGen), New DevExpress.XtraBars.LinkPersistInfo(Me.tlbEseguiSommaTotaliColonneCalcolate, True)})
        Me.tlbTotali.Name = "tlbTotali"
        Me.tlbTotali.Visible = True
        '
        'tlbDisattivaTotali
        '
        Me.tlbDisattivaTotali.Caption = "Disattiva Totali"
        Me.tlbDisattivaTotali.GlyphPath = ""
        Me.tlbDisattivaTotali.Id = 57
        Me.tlbDisattivaTotali.Name = "tlbDisattivaTotali"
        Me.tlbDisattivaTotali.NTSIsCheckBox = True
        Me.tlbDisattivaTotali.Visible = True
        '
        'tlbDisattivaTotaliColonna
        '
        Me.tlbDisattivaTotaliColonna.Caption = "Disattiva Totali Colonna"
        Me.tlbDisattivaTotaliColonna.GlyphPath = ""
        Me.tlbDisattivaTotaliColonna.Id = 58
        Me.tlbDisattivaTotaliColonna.Name = "tlbDisattivaTotaliColonna"
        Me.tlbDisattivaTotaliColonna.NTSIsCheckBox = True
        Me.tlbDisattivaTotaliColonna.Visible = True
        '
        'tlbDisattivaTotaliRiga
        '
        Me.tlbDisattivaTotaliRiga.Caption = "Disattiva Totali Riga"
        Me.tlbDisattivaTotaliRiga.GlyphPath = ""
        Me.tlbDisattivaTotaliRiga.Id = 104
        Me.tlbDisattivaTotaliRiga.Name = "tlbDisattivaTotaliRiga"
        Me.tlbDisattivaTotaliRiga.NTSIsCheckBox = True
        Me.tlbDisattivaTotaliRiga.Visible = True
        '
        'tlbDisTotGen
        '
        Me.tlbDisTotGen.Caption = "Disattiva Totali Generali"
        Me.tlbDisTotGen.GlyphPath = ""
        Me.tlbDisTotGen.Id = 136
        Me.tlbDisTotGen.Name = "tlbDisTotGen"
        Me.tlbDisTotGen.NTSIsCheckBox = True
        Me.tlbDisTotGen.Visible = True
        '
        'tlbEseguiSommaTotaliColonneCalcolate
        '
        Me.tlbEseguiSommaTotaliColonneCalcolate.ButtonStyle = DevExpress.XtraBars.BarButtonStyle.DropDown
        Me.tlbEseguiSommaTotaliColonneCalcolate.Caption = "Esegui la somma nei totali delle colonne calcolate"
        Me.tlbEseguiSommaTotaliColonneCalcolate.GlyphPath = ""
        Me.tlbEseguiSommaTotaliColonneCalcolate.Id = 135
        Me.tlbEseguiSommaTotaliColonneCalcolate.Name = "tlbEseguiSommaTotaliColonneCalcolate"
        Me.tlbEseguiSommaTotaliColonneCalcolate.Visible = True
        '
        'tlbColori
        '
        Me.tlbColori.Caption = "Colori"
        Me.tlbColori.GlyphPath = ""
        Me.tlbColori.Id = 87
        Me.tlbColori.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.tlbOpzioniColori)})
        Me.tlbColori.Name = "tlbColori"
        Me.tlbColori.Visible = True
        '
        'tlbOpzioniColori
        '
        Me.tlbOpzioniColori.Caption = "Disattiva Colori"
        Me.tlbOpzioniColori.GlyphPath = ""
        Me.tlbOpzioniColori.Id = 59
        Me.tlbOpzioniColori.Name = "tlbOpzioniColori"
        Me.tlbOpzioniColori.NTSIsCheckBox = True
        Me.tlbOpzioniColori.Visible = True
        '
        'tlbImpostazioni
        '
        Me.tlbImpostazioni.Caption = "Impostazioni"
        Me.tlbImpostazioni.GlyphPath = ""
        Me.tlbImpostazioni.Id = 89
        Me.tlbImpostazioni.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.tlbVisualizzaSQL), New DevExpress.XtraBars.LinkPersistInfo(Me.tlbVisualizzaDettagli), New DevExpress.XtraBars.LinkPersistInfo(Me.tlbImpostazioneCruscotti), New DevExpress.XtraBars.LinkPersistInfo(Me.tlbNascondiNonSelez), New DevExpress.XtraBars.LinkPersistInfo(Me.tlbDenascondiNonSelez), New DevExpress.XtraBars.LinkPersistInfo(Me.tlbApplicaImpostazioni), New DevExpress.XtraBars.LinkPersistInfo(Me.tlbResettaImpostazioni), New DevExpress.XtraBars.LinkPersistInfo(Me.tlbFontCruscotti), New DevExpress.XtraBars.LinkPersistInfo(Me.tlbUsaDescrizioneCampiInCaption)})
        Me.tlbImpostazioni.Name = "tlbImpostazioni"
        Me.tlbImpostazioni.Visible = True
        '
        'tlbVisualizzaSQL
        '
        Me.tlbVisualizzaSQL.Caption = "Visualizza SQL"
        Me.tlbVisualizzaSQL.GlyphPath = ""
        Me.tlbVisualizzaSQL.Id = 67
        Me.tlbVisualizzaSQL.Name = "tlbVisualizzaSQL"
        Me.tlbVisualizzaSQL.NTSIsCheckBox = False
        Me.tlbVisualizzaSQL.Visible = True
        '
        'tlbVisualizzaDettagli
        '
        Me.tlbVisualizzaDettagli.Caption = "Visualizza Dettagli"
        Me.tlbVisualizzaDettagli.GlyphPath = ""
        Me.tlbVisualizzaDettagli.Id = 68
        Me.tlbVisualizzaDettagli.Name = "tlbVisualizzaDettagli"
        Me.tlbVisualizzaDettagli.NTSIsCheckBox = False
        Me.tlbVisualizzaDettagli.Visible = True
        '
        'tlbImpostazioneCruscotti
        '
        Me.tlbImpostazioneCruscotti.Caption = "Impostazione cruscotti"
        Me.tlbImpostazioneCruscotti.GlyphPath = ""
        Me.tlbImpostazioneCruscotti.Id = 105
        Me.tlbImpostazioneCruscotti.Name = "tlbImpostazioneCruscotti"
        Me.tlbImpostazioneCruscotti.NTSIsCheckBox = False
        Me.tlbImpostazioneCruscotti.Visible = True
        '
        'tlbNascondiNonSelez
        '
        Me.tlbNascondiNonSelez.Caption = "Nascondi non selezionati"
        Me.tlbNascondiNonSelez.GlyphPath = ""
        Me.tlbNascondiNonSelez.Id = 92
        Me.tlbNascondiNonSelez.Name = "tlbNascondiNonSelez"
        Me.tlbNascondiNonSelez.NTSIsCheckBox = False
        Me.tlbNascondiNonSelez.Visible = True
        '
        'tlbDenascondiNonSelez
        '
        Me.tlbDenascondiNonSelez.Caption = "Visualizza non selezionati"
        Me.tlbDenascondiNonSelez.GlyphPath = ""
        Me.tlbDenascondiNonSelez.Id = 93
        Me.tlbDenascondiNonSelez.Name = "tlbDenascondiNonSelez"
        Me.tlbDenascondiNonSelez.NTSIsCheckBox = False
        Me.tlbDenascondiNonSelez.Visible = True
        '
        'tlbApplicaImpostazioni
        '
        Me.tlbApplicaImpostazioni.Caption = "Applica Impostazioni"
        Me.tlbApplicaImpostazioni.GlyphPath = ""
        Me.tlbApplicaImpostazioni.Id = 91
        Me.tlbApplicaImpostazioni.Name = "tlbApplicaImpostazioni"
        Me.tlbApplicaImpostazioni.NTSIsCheckBox = False
        Me.tlbApplicaImpostazioni.Visible = True
        '
        'tlbResettaImpostazioni
        '
        Me.tlbResettaImpostazioni.Caption = "Resetta Impostazioni"
        Me.tlbResettaImpostazioni.GlyphPath = ""
        Me.tlbResettaImpostazioni.Id = 90
        Me.tlbResettaImpostazioni.Name = "tlbResettaImpostazioni"
        Me.tlbResettaImpostazioni.Visible = True
        '
        'tlbFontCruscotti
        '
        Me.tlbFontCruscotti.Caption = "Font Cruscotti"
        Me.tlbFontCruscotti.GlyphPath = ""
        Me.tlbFontCruscotti.Id = 121
        Me.tlbFontCruscotti.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.tlbCinque), New DevExpress.XtraBars.LinkPersistInfo(Me.tlbSei), New DevExpress.XtraBars.LinkPersistInfo(Me.tlbSette), New DevExpress.XtraBars.LinkPersistInfo(Me.tlbOtto), New DevExpress.XtraBars.LinkPersistInfo(Me.tlbNove), New DevExpress.XtraBars.LinkPersistInfo(Me.tlbDefault)})
        Me.tlbFontCruscotti.Name = "tlbFontCruscotti"
        Me.tlbFontCruscotti.Visible = True
        '
        'tlbCinque
        '
        Me.tlbCinque.Caption = "5"
        Me.tlbCinque.GlyphPath = ""
        Me.tlbCinque.Id = 122
        Me.tlbCinque.Name = "tlbCinque"
        Me.tlbCinque.NTSIsCheckBox = False
        Me.tlbCinque.Visible = True
        '
        'tlbSei
        '
        Me.tlbSei.Caption = "6"
        Me.tlbSei.GlyphPath = ""
        Me.tlbSei.Id = 123
        Me.tlbSei.Name = "tlbSei"
        Me.tlbSei.NTSIsCheckBox = False
        Me.tlbSei.Visible = True
        '
        'tlbSette
        '
        Me.tlbSette.Caption = "7"
        Me.tlbSette.GlyphPath = ""
        Me.tlbSette.Id = 126
        Me.tlbSette.Name = "tlbSette"
        Me.tlbSette.NTSIsCheckBox = False
        Me.tlbSette.Visible = True
        '
        'tlbOtto
        '
        Me.tlbOtto.Caption = "8"
        Me.tlbOtto.GlyphPath = ""
        Me.tlbOtto.Id = 124
        Me.tlbOtto.Name = "tlbOtto"
        Me.tlbOtto.NTSIsCheckBox = False
        Me.tlbOtto.Visible = True
        '
        'tlbNove
        '
        Me.tlbNove.Caption = "9."
        Me.tlbNove.GlyphPath = ""
        Me.tlbNove.Id = 127
        Me.tlbNove.Name = "tlbNove"
        Me.tlbNove.NTSIsCheckBox = False
        Me.tlbNove.Visible = True
        '
        'tlbDefault
        '
        Me.tlbDefault.Caption = "Default"
        Me.tlbDefault.GlyphPath = ""
        Me.tlbDefault.Id = 125
        Me.tlbDefault.Name = "tlbDefault"
        Me.tlbDefault.NTSIsCheckBox = False
        Me.tlbDefault.Visible = True
        '
        'tlbUsaDescrizioneCampiInCaption
        '
        Me.tlbUsaDescrizioneCampiInCaption.ButtonStyle = DevExpress.XtraBars.BarButtonStyle.DropDown
        Me.tlbUsaDescrizioneCampiInCaption.Caption = "Usa descrizione campi"
        Me.tlbUsaDescrizioneCampiInCaption.GlyphPath = ""
        Me.tlbUsaDescrizioneCampiInCaption.Id = 134
        Me.tlbUsaDescrizioneCampiInCaption.Name = "tlbUsaDescrizioneCampiInCaption"
        Me.tlbUsaDescrizioneCampiInCaption.Visible = True
        '
        'tlbImportaEsporta
        '
        Me.tlbImportaEsporta.Caption = "Importa/Esporta"
        Me.tlbImportaEsporta.GlyphPath = ""
        Me.tlbImportaEsporta.Id = 102
        Me.tlbImportaEsporta.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.tlbEsportaPdf), New DevExpress.XtraBars.LinkPersistInfo(Me.tlbEsportaExcel), New DevExpress.XtraBars.LinkPersistInfo(Me.tlbEsportaExcel2007), New DevExpress.XtraBars.LinkPersistInfo(Me.tlbEsportaRtf), New DevExpress.XtraBars.LinkPersistInfo(Me.tlbEsportaHtml), New DevExpress.XtraBars.LinkPersistInfo(Me.tlbEsportaText), New DevExpress.XtraBars.LinkPersistInfo(Me.tlbEsportaListsel, True), New DevExpress.XtraBars.LinkPersistInfo(Me.tlbEsportaListsar)})
        Me.tlbImportaEsporta.Name = "tlbImportaEsporta"
        Me.tlbImportaEsporta.Visible = True
        '
        'tlbEsportaPdf
        '
        Me.tlbEsportaPdf.Caption = "Esporta Pdf"
        Me.tlbEsportaPdf.GlyphPath = ""
        Me.tlbEsportaPdf.Id = 96
        Me.tlbEsportaPdf.Name = "tlbEsportaPdf"
        Me.tlbEsportaPdf.NTSIsCheckBox = False
        Me.tlbEsportaPdf.Visible = True
        '
        'tlbEsportaExcel
        '
        Me.tlbEsportaExcel.Caption = "Esporta Excel"
        Me.tlbEsportaExcel.GlyphPath = ""
        Me.tlbEsportaExcel.Id = 97
        Me.tlbEsportaExcel.Name = "tlbEsportaExcel"
        Me.tlbEsportaExcel.NTSIsCheckBox = False
        Me.tlbEsportaExcel.Visible = True
        '
        'tlbEsportaExcel2007
        '
        Me.tlbEsportaExcel2007.Caption = "Esporta Excel 2007"
        Me.tlbEsportaExcel2007.GlyphPath = ""
        Me.tlbEsportaExcel2007.Id = 98
        Me.tlbEsportaExcel2007.Name = "tlbEsportaExcel2007"
        Me.tlbEsportaExcel2007.NTSIsCheckBox = False
        Me.tlbEsportaExcel2007.Visible = True
        '
        'tlbEsportaRtf
        '
        Me.tlbEsportaRtf.Caption = "Esporta Rtf"
        Me.tlbEsportaRtf.GlyphPath = ""
        Me.tlbEsportaRtf.Id = 99
        Me.tlbEsportaRtf.Name = "tlbEsportaRtf"
        Me.tlbEsportaRtf.NTSIsCheckBox = False
        Me.tlbEsportaRtf.Visible = True
        '
        'tlbEsportaHtml
        '
        Me.tlbEsportaHtml.Caption = "Esporta Html"
        Me.tlbEsportaHtml.GlyphPath = ""
        Me.tlbEsportaHtml.Id = 100
        Me.tlbEsportaHtml.Name = "tlbEsportaHtml"
        Me.tlbEsportaHtml.NTSIsCheckBox = False
        Me.tlbEsportaHtml.Visible = True
        '
        'tlbEsportaText
        '
        Me.tlbEsportaText.Caption = "Esporta Text"
        Me.tlbEsportaText.GlyphPath = ""
        Me.tlbEsportaText.Id = 101
        Me.tlbEsportaText.Name = "tlbEsportaText"
        Me.tlbEsportaText.NTSIsCheckBox = False
        Me.tlbEsportaText.Visible = True
        '
        'tlbEsportaListsel
        '
        Me.tlbEsportaListsel.Caption = "Genera lista selezionata clienti/fornitori/lead"
        Me.tlbEsportaListsel.GlyphPath = ""
        Me.tlbEsportaListsel.Id = 131
        Me.tlbEsportaListsel.Name = "tlbEsportaListsel"
        Me.tlbEsportaListsel.NTSIsCheckBox = False
        Me.tlbEsportaListsel.Visible = True
        '
        'tlbEsportaListsar
        '
        Me.tlbEsportaListsar.Caption = "Genera lista selezionata articoli"
        Me.tlbEsportaListsar.GlyphPath = ""
        Me.tlbEsportaListsar.Id = 132
        Me.tlbEsportaListsar.Name = "tlbEsportaListsar"
        Me.tlbEsportaListsar.NTSIsCheckBox = False
        Me.tlbEsportaListsar.Visible = True
        InitializeComponentPart2()
        InitializeComponentPart3()
        InitializeComponentPart4()
        InitializeComponentPart5()
    End Sub

End Class
