Partial Class FRMDWDETT
    Inherits FRM__CHIL

    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    Public WithEvents grDett As NTSGrid
    Public WithEvents grvDett As NTSGridView
    Public WithEvents NtsBarManager1 As NTSBarManager
    Public WithEvents barDockControlTop As DevExpress.XtraBars.BarDockControl
    Public WithEvents barDockControlBottom As DevExpress.XtraBars.BarDockControl
    Public WithEvents barDockControlLeft As DevExpress.XtraBars.BarDockControl
    Public WithEvents barDockControlRight As DevExpress.XtraBars.BarDockControl
    Public WithEvents tlbMain As NTSBar
    Public WithEvents tlbExcel As NTSBarButtonItem
    Public WithEvents tlbDocumenti As NTSBarButtonItem
    Public WithEvents tlbNavigazione As NTSBarButtonItem
    Public WithEvents tlbGuida As NTSBarButtonItem
    Public WithEvents tlbEsci As NTSBarButtonItem
    Public WithEvents tlbStrumenti As NTSBarSubItem
    Public WithEvents tlbImpostaStampante As NTSBarButtonItem
    Public WithEvents tlbStampa As NTSBarButtonItem
    Public WithEvents tlbStampaVideo As NTSBarButtonItem
    Public WithEvents SaveFileDialog1 As NTSSaveFileDialog

    Public Overridable Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FRMDWDETT))
        Me.grDett = New NTSGrid
        Me.grvDett = New NTSGridView
        Me.NtsBarManager1 = New NTSBarManager
        Me.tlbMain = New NTSBar
        Me.tlbExcel = New NTSBarButtonItem
        Me.tlbDocumenti = New NTSBarButtonItem
        Me.tlbNavigazione = New NTSBarButtonItem
        Me.tlbStrumenti = New NTSBarSubItem
        Me.tlbImpostaStampante = New NTSBarButtonItem
        Me.tlbStampa = New NTSBarButtonItem
        Me.tlbStampaVideo = New NTSBarButtonItem
        Me.tlbGuida = New NTSBarButtonItem
        Me.tlbEsci = New NTSBarButtonItem
        Me.barDockControlTop = New DevExpress.XtraBars.BarDockControl
        Me.barDockControlBottom = New DevExpress.XtraBars.BarDockControl
        Me.barDockControlLeft = New DevExpress.XtraBars.BarDockControl
        Me.barDockControlRight = New DevExpress.XtraBars.BarDockControl
        Me.SaveFileDialog1 = New NTSSaveFileDialog
        CType(Me.grDett, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grvDett, System.ComponentModel.ISupportInitialize).BeginInit()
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
        'grDett
        '
        Me.grDett.Dock = System.Windows.Forms.DockStyle.Fill
        '
        'grDett.EmbeddedNavigator
        '
        Me.grDett.EmbeddedNavigator.Name = ""
        Me.grDett.Location = New System.Drawing.Point(0, 30)
        Me.grDett.MainView = Me.grvDett
        Me.grDett.Name = "grDett"
        Me.grDett.Size = New System.Drawing.Size(667, 336)
        Me.grDett.TabIndex = 0
        Me.grDett.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.grvDett})
        '
        'grvDett
        '
        Me.grvDett.ActiveFilterEnabled = False
        Me.grvDett.CustomizationFormBounds = New System.Drawing.Rectangle(680, 326, 208, 170)
        Me.grvDett.Enabled = True
        Me.grvDett.GridControl = Me.grDett
        Me.grvDett.GroupFooterShowMode = DevExpress.XtraGrid.Views.Grid.GroupFooterShowMode.Hidden
        Me.grvDett.Name = "grvDett"
        Me.grvDett.NTSAllowDelete = True
        Me.grvDett.NTSAllowInsert = True
        Me.grvDett.NTSAllowUpdate = True
        Me.grvDett.NTSMenuContext = Nothing
        Me.grvDett.OptionsCustomization.AllowRowSizing = True
        Me.grvDett.OptionsFilter.AllowFilterEditor = False
        Me.grvDett.OptionsNavigation.EnterMoveNextColumn = True
        Me.grvDett.OptionsNavigation.UseTabKey = False
        Me.grvDett.OptionsSelection.EnableAppearanceFocusedRow = False
        Me.grvDett.OptionsView.ColumnAutoWidth = False
        Me.grvDett.OptionsView.EnableAppearanceEvenRow = True
        Me.grvDett.OptionsView.NewItemRowPosition = DevExpress.XtraGrid.Views.Grid.NewItemRowPosition.Bottom
        Me.grvDett.OptionsView.ShowFilterPanelMode = DevExpress.XtraGrid.Views.Base.ShowFilterPanelMode.Never
        Me.grvDett.OptionsView.ShowGroupPanel = False
        Me.grvDett.RowHeight = 16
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
        Me.NtsBarManager1.Items.AddRange(New DevExpress.XtraBars.BarItem() {Me.tlbExcel, Me.tlbDocumenti, Me.tlbNavigazione, Me.tlbGuida, Me.tlbEsci, Me.tlbStrumenti, Me.tlbImpostaStampante, Me.tlbStampa, Me.tlbStampaVideo})
        Me.NtsBarManager1.MaxItemId = 28
        '
        'tlbMain
        '
        Me.tlbMain.BarName = "tlbMain"
        Me.tlbMain.DockCol = 0
        Me.tlbMain.DockRow = 0
        Me.tlbMain.DockStyle = DevExpress.XtraBars.BarDockStyle.Top
        Me.tlbMain.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.tlbExcel), New DevExpress.XtraBars.LinkPersistInfo(Me.tlbDocumenti), New DevExpress.XtraBars.LinkPersistInfo(Me.tlbNavigazione), New DevExpress.XtraBars.LinkPersistInfo(Me.tlbStrumenti, True), New DevExpress.XtraBars.LinkPersistInfo(Me.tlbStampa, True), New DevExpress.XtraBars.LinkPersistInfo(Me.tlbStampaVideo), New DevExpress.XtraBars.LinkPersistInfo(Me.tlbGuida, True), New DevExpress.XtraBars.LinkPersistInfo(Me.tlbEsci)})
        Me.tlbMain.OptionsBar.AllowQuickCustomization = False
        Me.tlbMain.OptionsBar.DisableClose = True
        Me.tlbMain.OptionsBar.DrawDragBorder = False
        Me.tlbMain.OptionsBar.UseWholeRow = True
        Me.tlbMain.Text = "tlbMain"
        '
        'tlbExcel
        '
        Me.tlbExcel.Caption = "Excel"
        Me.tlbExcel.Glyph = CType(resources.GetObject("tlbExcel.Glyph"), System.Drawing.Image)
        Me.tlbExcel.Id = 0
        Me.tlbExcel.Name = "tlbExcel"
        Me.tlbExcel.Visible = True
        '
        'tlbDocumenti
        '
        Me.tlbDocumenti.Caption = "Documenti"
        Me.tlbDocumenti.Glyph = CType(resources.GetObject("tlbDocumenti.Glyph"), System.Drawing.Image)
        Me.tlbDocumenti.Id = 1
        Me.tlbDocumenti.Name = "tlbDocumenti"
        Me.tlbDocumenti.Visible = True
        '
        'tlbNavigazione
        '
        Me.tlbNavigazione.Caption = "Navigazione documentale"
        Me.tlbNavigazione.Glyph = CType(resources.GetObject("tlbNavigazione.Glyph"), System.Drawing.Image)
        Me.tlbNavigazione.Id = 3
        Me.tlbNavigazione.Name = "tlbNavigazione"
        Me.tlbNavigazione.Visible = True
        '
        'tlbStrumenti
        '
        Me.tlbStrumenti.Caption = "Strumenti"
        Me.tlbStrumenti.Glyph = CType(resources.GetObject("tlbStrumenti.Glyph"), System.Drawing.Image)
        Me.tlbStrumenti.Id = 16
        Me.tlbStrumenti.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.tlbImpostaStampante)})
        Me.tlbStrumenti.Name = "tlbStrumenti"
        Me.tlbStrumenti.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionInMenu
        Me.tlbStrumenti.Visible = True
        '
        'tlbImpostaStampante
        '
        Me.tlbImpostaStampante.Caption = "Imposta stampante"
        Me.tlbImpostaStampante.Id = 25
        Me.tlbImpostaStampante.Name = "tlbImpostaStampante"
        Me.tlbImpostaStampante.Visible = True
        '
        'tlbStampa
        '
        Me.tlbStampa.Caption = "Stampa"
        Me.tlbStampa.Glyph = CType(resources.GetObject("tlbStampa.Glyph"), System.Drawing.Image)
        Me.tlbStampa.Id = 26
        Me.tlbStampa.ItemShortcut = New DevExpress.XtraBars.BarShortcut(System.Windows.Forms.Keys.F6)
        Me.tlbStampa.Name = "tlbStampa"
        Me.tlbStampa.Visible = True
        '
        'tlbStampaVideo
        '
        Me.tlbStampaVideo.Caption = "Stampa video"
        Me.tlbStampaVideo.Glyph = CType(resources.GetObject("tlbStampaVideo.Glyph"), System.Drawing.Image)
        Me.tlbStampaVideo.Id = 27
        Me.tlbStampaVideo.ItemShortcut = New DevExpress.XtraBars.BarShortcut(System.Windows.Forms.Keys.F12)
        Me.tlbStampaVideo.Name = "tlbStampaVideo"
        Me.tlbStampaVideo.Visible = True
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
        'FRMDWDETT
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.ClientSize = New System.Drawing.Size(667, 366)
        Me.Controls.Add(Me.grDett)
        Me.Controls.Add(Me.barDockControlLeft)
        Me.Controls.Add(Me.barDockControlRight)
        Me.Controls.Add(Me.barDockControlBottom)
        Me.Controls.Add(Me.barDockControlTop)
        Me.HelpContext = ""
        Me.MinimizeBox = False
        Me.Name = "FRMDWDETT"
        Me.NTSLastControlFocussed = Me.grDett
        Me.Text = "VISUALIZZAZIONE DETTAGLI MOVIMENTI"
        CType(Me.grDett, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grvDett, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NtsBarManager1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
