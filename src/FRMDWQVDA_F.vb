' A form derived from FRM__CHIL gets its construction, disposal, read-only module values and
' designer controls declared here. The constructor first runs the base constructor, then sets six
' module values that the matching read-only properties return. It also creates empty binding
' sources, an empty grid column list and a save-file dialog, and leaves the data sets and a few
' controls as Nothing until other code loads them. Dispose releases the components container
' before handing cleanup to the base form.
Partial Class FRMDWQVDA_F
    Inherits SytaVan.FRM__CHIL

    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        MyBase.New()
        Moduli_P = 0
        ' This is the only nonzero module value set here; the other five are zero, so right after
        ' construction ModuliExt is the only one of these properties that returns a nonzero value.
        ModuliExt_P = 83886080
        ModuliSup_P = 0
        ModuliSupExt_P = 0
        ModuliPtn_P = 0
        ModuliPtnExt_P = 0
        ' Each binding source starts with no data source, so it can be bound to controls before
        ' any data set exists and given its data later.
        dcQvda = New System.Windows.Forms.BindingSource()
        listGriglia = New System.Collections.Generic.List(Of NTSGridColumn)()
        ' Data sets start as Nothing, so any code that reads them must check they were loaded
        ' first. The binding sources created below are not tied to them at this point.
        dsTabDime = Nothing
        dsDati = Nothing
        dsPer = Nothing
        dsCliFor = Nothing
        dsPro = Nothing
        dsDocu = Nothing
        dsDwfilt = Nothing
        dsDwcamcal = Nothing
        dsDwlayoute = Nothing
        dsTabdwim = Nothing
        dsDwselvis = Nothing
        dsDwcrus = Nothing
        dcDati = New System.Windows.Forms.BindingSource()
        dcPer = New System.Windows.Forms.BindingSource()
        dcCliFor = New System.Windows.Forms.BindingSource()
        dcPro = New System.Windows.Forms.BindingSource()
        dcDocu = New System.Windows.Forms.BindingSource()
        dcDwfilt = New System.Windows.Forms.BindingSource()
        dcDwcamcal = New System.Windows.Forms.BindingSource()
        dcGriglia = New System.Windows.Forms.BindingSource()
        ' The constructor does not create these two controls; they stay Nothing until they are
        ' assigned.
        cmdHtmlPivot = Nothing
        web1 = Nothing
        bFactsCreati = False
        SaveFileDialog1 = New NTSSaveFileDialog()
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Public WithEvents tlbUsaDescrizioneCampiInCaption As SytaVan.NTSBarButtonItem
    Public WithEvents tlbDisTotGen As SytaVan.NTSBarMenuItem
    ''' <summary>
    ''' Each property returns the backing value set in the constructor. With no setter, outside code
    ''' cannot change these values through the properties.
    ''' </summary>
    Public ReadOnly Property Moduli() As Integer
        Get
            Return Moduli_P
        End Get
    End Property
    Public ReadOnly Property ModuliExt() As Integer
        Get
            Return ModuliExt_P
        End Get
    End Property
    Public ReadOnly Property ModuliSup() As Integer
        Get
            Return ModuliSup_P
        End Get
    End Property
    Public ReadOnly Property ModuliSupExt() As Integer
        Get
            Return ModuliSupExt_P
        End Get
    End Property
    Public ReadOnly Property ModuliPtn() As Integer
        Get
            Return ModuliPtn_P
        End Get
    End Property
    Public ReadOnly Property ModuliPtnExt() As Integer
        Get
            Return ModuliPtnExt_P
        End Get
    End Property


    ''' <summary>
    ''' Declaring these fields WithEvents lets handler methods attach to them with Handles clauses.
    ''' The constructor does not create these controls.
    ''' </summary>
    Public WithEvents NtsBarManager1 As SytaVan.NTSBarManager
    Public WithEvents tlbMain As SytaVan.NTSBar
    Public WithEvents barDockControlTop As DevExpress.XtraBars.BarDockControl
    Public WithEvents barDockControlBottom As DevExpress.XtraBars.BarDockControl
    Public WithEvents barDockControlLeft As DevExpress.XtraBars.BarDockControl
    Public WithEvents barDockControlRight As DevExpress.XtraBars.BarDockControl
    Public WithEvents tlbNuovo As SytaVan.NTSBarButtonItem
    Public WithEvents tlbSalva As SytaVan.NTSBarButtonItem
    Public WithEvents tlbCancella As SytaVan.NTSBarButtonItem
    Public WithEvents tlbRipristina As SytaVan.NTSBarButtonItem
    Public WithEvents tlbZoom As SytaVan.NTSBarButtonItem
    Public WithEvents tlbGuida As SytaVan.NTSBarButtonItem
    Public WithEvents tlbEsci As SytaVan.NTSBarButtonItem
    Public WithEvents tlbStrumenti As SytaVan.NTSBarSubItem
    Public WithEvents tlbApri As SytaVan.NTSBarButtonItem
    Public WithEvents pnQvda As SytaVan.NTSPanel
    Public WithEvents pnPivt As SytaVan.NTSPanel
    ''' <summary>
    ''' The tab control holds five pages, and each page is paired with its own panel below.
    ''' </summary>
    Public WithEvents tsQvda As SytaVan.NTSTabControl
    Public WithEvents NtsTabPage1 As SytaVan.NTSTabPage
    Public WithEvents pnTabpag1 As SytaVan.NTSPanel
    Public WithEvents NtsTabPage2 As SytaVan.NTSTabPage
    Public WithEvents pnTabpag2 As SytaVan.NTSPanel
    Public WithEvents NtsTabPage3 As SytaVan.NTSTabPage
    Public WithEvents pnTabpag3 As SytaVan.NTSPanel
    Public WithEvents NtsTabPage4 As SytaVan.NTSTabPage
    Public WithEvents pnTabpag4 As SytaVan.NTSPanel
    Public WithEvents NtsTabPage5 As SytaVan.NTSTabPage
    Public WithEvents pnTabpag5 As SytaVan.NTSPanel
    Public WithEvents tlbApriFiltro As SytaVan.NTSBarButtonItem
    Public WithEvents tlbEliminaFiltro As SytaVan.NTSBarButtonItem
    Public WithEvents tlbFiltroSelezionato As SytaVan.NTSBarButtonItem
    Public WithEvents tlbNuovaCol As SytaVan.NTSBarButtonItem
    Public WithEvents tlbApriCol As SytaVan.NTSBarButtonItem
    Public WithEvents tlbEliminaCol As SytaVan.NTSBarButtonItem

    Public WithEvents tlbStampaExcel As SytaVan.NTSBarButtonItem
    Public WithEvents tlbStampaWord As SytaVan.NTSBarButtonItem


    Public WithEvents tlbStampa As SytaVan.NTSBarButtonItem
    Public WithEvents tlbStampaVideo As SytaVan.NTSBarButtonItem

    Public WithEvents tlbNuovoFiltro As SytaVan.NTSBarButtonItem
    Public WithEvents pnDati As SytaVan.NTSPanel

    ''' <summary>
    ''' The group box and the header-data button are also declared without being created by the
    ''' constructor.
    ''' </summary>
    Public WithEvents fmDati As SytaVan.NTSGroupBox
    Public WithEvents pnDesStat As NTSPanel
    Public WithEvents cmdDatiTestata As NTSButton
End Class
