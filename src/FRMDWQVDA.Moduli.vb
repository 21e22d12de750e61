Imports SytaVan.CLN__STD
Imports System.Data.SqlClient
Imports SytaVan.CLE__CLDB
Imports SytaVan.CreValExp

Partial Public Class FRMDWQVDA
    Inherits SytaVan.FRM__CHIL

    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        MyBase.New()
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Managed components are released only on an explicit Dispose call, not during
        ' finalization, but the base class is always notified in both cases.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

#Region "Proprietà e Attributi"


    ''' <summary>
    ''' The module masks are Protected, so a derived form can set them before the read-only
    ''' properties below expose them. All of them start at zero except ModuliExt_P.
    ''' </summary>
    Protected Moduli_P As Integer = 0
    ''' <summary>
    ''' This is the only non-zero default, so ModuliExt reports it unless a derived form assigns
    ''' another value.
    ''' </summary>
    Protected ModuliExt_P As Integer = 83886080
    Protected ModuliSup_P As Integer = 0
    Protected ModuliSupExt_P As Integer = 0
    Protected ModuliPtn_P As Integer = 0
    Protected ModuliPtnExt_P As Integer = 0

#Region "Proprietà"

#Region "Moduli"
    ''' <summary>
    ''' Proprietà read only che restituisce un integer rappresentante 
    ''' i moduli, durante un giro con tabStop a True che non prevede l'utilizzo
    ''' dei tasti di scelta rapida (vd. in F4 ShortCut).
    ''' </summary>
    Public ReadOnly Property Moduli() As Integer
        Get
            Return Moduli_P
        End Get
    End Property

    ''' <summary>
    ''' Proprietà read only che restituisce un integer rappresentante 
    ''' i moduli, durante un giro con tabStop a True che non prevede l'utilizzo
    ''' del tasto Ctrl con i tasti di scelta rapida (vd. in F4 ShortCut).
    ''' </summary>
    Public ReadOnly Property ModuliExt() As Integer
        Get
            Return ModuliExt_P
        End Get
    End Property

    ''' <summary>
    ''' Proprietà read only che restituisce un integer rappresentante 
    ''' i moduli supplementari, durante un giro con tabStop a True che non prevede l'utilizzo
    ''' dei tasti di scelta rapida (vd. in F4 ShortCut). Attraverso di essi e i moduli
    ''' settati nella proprietà Moduli, tramite l'OR, è possibile togliere permessi.
    ''' </summary>
    Public ReadOnly Property ModuliSup() As Integer
        Get
            Return ModuliSup_P
        End Get
    End Property

    ''' <summary>
    ''' Proprietà read only che restituisce un integer rappresentante 
    ''' i moduli supplementari, durante un giro con tabStop a True che non prevede l'utilizzo
    ''' del tasto Ctrl con i tasti di scelta rapida (vd. in F4 ShortCut). Attraverso di essi e i moduli
    ''' settati nella proprietà Moduli, tramite l'OR, è possibile togliere permessi.
    ''' </summary>
    Public ReadOnly Property ModuliSupExt() As Integer
        Get
            Return ModuliSupExt_P
        End Get
    End Property
#End Region

#Region "ModuliPtn"
    ''' <summary>
    ''' Proprietà read only che restituisce un integer rappresentante 
    ''' i moduli, durante un giro con tabStop a True configurato tramite 
    ''' pattern controlli (vd. in F4 ShortCut).
    ''' </summary>
    Public ReadOnly Property ModuliPtn() As Integer
        Get
            Return ModuliPtn_P
        End Get
    End Property


    ''' <summary>
    ''' Proprietà read only che restituisce un integer rappresentante 
    ''' i moduli, durante un giro con tabStop a True configurato tramite 
    ''' pattern controlli (vd. in F4 ShortCut), senza l'utilizzo del Ctrl.
    ''' </summary>
    Public ReadOnly Property ModuliPtnExt() As Integer
        Get
            Return ModuliPtnExt_P
        End Get
    End Property
#End Region

#End Region

    ''' <summary>
    ''' WithEvents lets Handles clauses follow these fields. Assigning a new instance moves the
    ''' handlers to it, and assigning Nothing detaches them.
    ''' </summary>
    Public WithEvents NtsBarManager1 As NTSBarManager
    Public WithEvents tlbMain As NTSBar
    Public WithEvents barDockControlTop As DevExpress.XtraBars.BarDockControl
    Public WithEvents barDockControlBottom As DevExpress.XtraBars.BarDockControl
    Public WithEvents barDockControlLeft As DevExpress.XtraBars.BarDockControl
    Public WithEvents barDockControlRight As DevExpress.XtraBars.BarDockControl
    Public WithEvents tlbNuovo As NTSBarButtonItem
    Public WithEvents tlbSalva As NTSBarButtonItem
    Public WithEvents tlbCancella As NTSBarButtonItem
    Public WithEvents tlbRipristina As NTSBarButtonItem
    Public WithEvents tlbZoom As NTSBarButtonItem
    Public WithEvents tlbGuida As NTSBarButtonItem
    Public WithEvents tlbEsci As NTSBarButtonItem
    Public WithEvents tlbStrumenti As NTSBarSubItem
    Public WithEvents tlbApri As NTSBarButtonItem

#End Region

    ''' <summary>
    ''' The binding sources and the grid column list are created with the form, so they are never
    ''' Nothing while the form lives unless they are reassigned.
    ''' </summary>
    Private dcQvda As BindingSource = New BindingSource()
    Private listGriglia As List(Of NTSGridColumn) = New List(Of NTSGridColumn)

    Public WithEvents tlbDisTotGen As NTSBarMenuItem
    Public WithEvents tlbUsaDescrizioneCampiInCaption As NTSBarButtonItem
    Public WithEvents tlbEseguiSommaTotaliColonneCalcolate As NTSBarButtonItem

    ''' <summary>
    ''' These binding sources are public and exist from construction, so controls can bind to them
    ''' before any DataSet is attached as their data source.
    ''' </summary>
    Public dcDati As BindingSource = New BindingSource()
    Public dcPer As BindingSource = New BindingSource()
    Public dcCliFor As BindingSource = New BindingSource()
    Public dcPro As BindingSource = New BindingSource()
    Public dcDocu As BindingSource = New BindingSource()
    Public dcDwfilt As BindingSource = New BindingSource()
    Public dcDwcamcal As BindingSource = New BindingSource()
    Public dcGriglia As BindingSource = New BindingSource()

    Private bFactsCreati As Boolean = False
    Public WithEvents pnDesStat As NTSPanel
    Public WithEvents cmdDatiTestata As NTSButton
    Public WithEvents spFacts As NTSSplitter
    Public WithEvents NtsPanel1 As NTSPanel
    Public WithEvents cmdFiltro As NTSButton

    ''' <summary>
    ''' The save dialog is created with the form, so every use shares one instance.
    ''' </summary>
    Public SaveFileDialog1 As NTSSaveFileDialog = New NTSSaveFileDialog()
    Public WithEvents pnPivt As NTSPanel
    Public WithEvents NtsTabPage1 As NTSTabPage
    Public WithEvents pnTabpag1 As NTSPanel
    Public WithEvents NtsTabPage2 As NTSTabPage
    Public WithEvents pnTabpag2 As NTSPanel
    Public WithEvents NtsTabPage3 As NTSTabPage
    Public WithEvents pnTabpag3 As NTSPanel
    Public WithEvents NtsTabPage4 As NTSTabPage
    Public WithEvents pnTabpag4 As NTSPanel
    Public WithEvents NtsTabPage5 As NTSTabPage
    Public WithEvents pnTabpag5 As NTSPanel
    Public WithEvents tlbApriFiltro As NTSBarButtonItem
    Public WithEvents tlbEliminaFiltro As NTSBarButtonItem
    Public WithEvents tlbFiltroSelezionato As NTSBarButtonItem
    Public WithEvents tlbNuovaCol As NTSBarButtonItem
    Public WithEvents tlbApriCol As NTSBarButtonItem
    Public WithEvents tlbEliminaCol As NTSBarButtonItem
    Public WithEvents tlbStampaExcel As NTSBarButtonItem

End Class
