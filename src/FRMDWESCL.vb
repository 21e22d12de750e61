''' <summary>
''' Limitations of the extended view (DWESCL): one row per user (dw_opnome) or role (dw_ruolo); dw_escludi "S"
''' takes the extended view away from them (FRMDWQVDA_Load). The rows are the entity's (GetLimitazioni) and are
''' written all together on Ok (SalvaLimitazioni). Rows are added with "Nuova riga" and removed with "Elimina riga".
''' </summary>
Partial Public Class FRMDWESCL

#Region "Variabili"
    ''' <summary>
    ''' Entity assigned by InitEntity. It must be set before Load runs, because Load reads the rows
    ''' through GetLimitazioni and Ok writes them through SalvaLimitazioni.
    ''' </summary>
    Public oCleQvda As CLEDWQVDA
    Public oCallParams As CLE__CLDP
    ''' <summary>
    ''' Filled by GetLimitazioni on Load; its DWESCL table reaches the grid through dcEscl.
    ''' </summary>
    Public dsEscl As DataSet
    Public dcEscl As New BindingSource
    ''' <summary>
    ''' Starts True and is set False only after SalvaLimitazioni succeeds, so FormClosed drops edits
    ''' on every other way of closing.
    ''' </summary>
    Public bEsclAnnullato As Boolean = True
#End Region

#Region "Init"
    Public Overridable Sub InitControls()
        ' Setup runs between the False and True calls; the inner Catch makes sure the closing call
        ' still runs after an error.
        InitControlsBeginEndInit(Me, False)
        Try
            grvEscl.NTSSetParam(oMenu, oApp.Tr(Me, 130900000000000101, "Limitazioni"))
            dw_opnome.NTSSetParamSTR(oMenu, oApp.Tr(Me, 130900000000000102, "Operatore"), 20, True)
            dw_ruolo.NTSSetParamSTR(oMenu, oApp.Tr(Me, 130900000000000103, "Ruolo"), 20, True)
            dw_escludi.NTSSetParamCHK(oMenu, oApp.Tr(Me, 130900000000000104, "Escludi vista estesa"), "S", "N")

            NTSScriptExec("InitControls", Me, Nothing)
        Catch ex As Exception
            CLN__STD.GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
        InitControlsBeginEndInit(Me, True)
    End Sub

    Public Overridable Sub InitEntity(ByRef cleQvda As CLEDWQVDA)
        oCleQvda = cleQvda
        ' Events raised by the entity are routed to GestisciEventiEntity.
        AddHandler oCleQvda.RemoteEvent, AddressOf GestisciEventiEntity
    End Sub

    Public Function Init(ByRef Menu As CLE__MENU, ByRef Param As CLE__CLDP, Optional ByVal Ditta As String = "",
                         Optional ByRef SharedControls As CLE__EVNT = Nothing) As Boolean
        oMenu = Menu
        oApp = oMenu.App
        ' Param may be Nothing: the dialog takes no parameter.
        oCallParams = Param
        ' An empty Ditta falls back to the application's current company.
        If Ditta <> "" Then
            DittaCorrente = Ditta
        Else
            DittaCorrente = oApp.Ditta
        End If
        GctlTipoDoc = ""
        InitializeComponent()
        ' Runs after InitializeComponent, so the designed size becomes the smallest size allowed.
        Me.MinimumSize = Me.Size
        Return True
    End Function
#End Region

#Region "Eventi"
    Public Overridable Sub FRMDWESCL_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            InitControls()
            ' Reset on every load, so closing counts as a cancel until Ok succeeds.
            bEsclAnnullato = True
            ' When loading fails the form closes at once; dsEscl may then be Nothing, which
            ' FormClosed checks before use.
            If Not oCleQvda.GetLimitazioni(-1, dsEscl) Then
                Me.Close()
                Exit Sub
            End If
            dcEscl.DataSource = dsEscl.Tables("DWESCL")
            grEscl.DataSource = dcEscl
            GctlSetRoules()
        Catch ex As Exception
            CLN__STD.GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Sub

    Public Overridable Sub cmdOk_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdOk.Click
        Try
            ' Commits the value still being typed in the focused control before the row is saved.
            ValidaLastControl()
            ' A Cancel result leaves the dialog open with nothing written.
            If grvEscl.NTSSalvaRigaCorrente(dcEscl, False, False) = Windows.Forms.DialogResult.Cancel Then Exit Sub
            ' A failed save also keeps the dialog open, and bEsclAnnullato stays True.
            If Not oCleQvda.SalvaLimitazioni() Then Exit Sub
            bEsclAnnullato = False
            Me.Close()
        Catch ex As Exception
            CLN__STD.GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Sub

    Public Overridable Sub cmdAnnulla_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdAnnulla.Click
        Try
            ' The grid's open edit is cancelled first, then every change made since load is undone
            ' in the dataset.
            dcEscl.CancelEdit()
            dsEscl.RejectChanges()
            bEsclAnnullato = True
            Me.Close()
        Catch ex As Exception
            CLN__STD.GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Sub

    Public Overridable Sub cmdNuovo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdNuovo.Click
        Try
            grvEscl.NTSNuovo("dw_opnome")
        Catch ex As Exception
            CLN__STD.GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Sub

    Public Overridable Sub cmdElimina_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdElimina.Click
        Try
            grvEscl.NTSDeleteRigaCorrente(dcEscl, True, Nothing)
        Catch ex As Exception
            CLN__STD.GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Sub

    Public Overridable Sub FRMDWESCL_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Try
            ' Changes not confirmed with Ok are dropped.
            If bEsclAnnullato AndAlso dsEscl IsNot Nothing Then dsEscl.RejectChanges()
            ' Any error here is swallowed by the empty Catch, so closing never reports a failure.
            dcEscl.Dispose()
        Catch
        End Try
    End Sub
#End Region

End Class
