' A dialog where the user picks a scenario and a statistic before statistics are opened through a
' shared CLEDWQVDA entity. Init stores the menu, application and company and builds the form, and
' InitEntity must hand over the entity before Load, because loading fills the scenario combo from
' oCleQvda. On first activation the last choices are restored from the menu settings. Changing the
' scenario or the sort checkbox reloads the statistic combo into dttDwim. OK validates the choice,
' saves it, writes the scenario type onto the entity and clears bAnnullato, which otherwise stays
' True to mark the dialog as cancelled.
Option Strict Off
Option Explicit On

#Region " Classe FRMDWOPEN "

''' <summary>
''' Classe FRMDWOPEN
''' </summary>
''' <remarks></remarks>

Public Class FRMDWOPEN
    Inherits SytaVan.FRM__CHIL

    ' ************************************************************************************************
    ' *** Modulo : FRMDWOPEN                                                                       ***
    ' ************************************************************************************************

#Region " Declaration of object variables "

    '-Dichiaro l'entità qua perchè mi serve per lanciare solo l'apertura delle statistiche  
    Public oCleQvda As CLEDWQVDA

    Public oCallParams As CLE__CLDP

#End Region

    ' procedura di inizializzazione dei controlli
    Public Overridable Sub InitControls()

        ' Setup runs between the False and True calls; the closing call still runs after a
        ' failure, because errors are caught inside the Try.
        InitControlsBeginEndInit(Me, False)

        Try

            ' inizializzo le caption dei controlli
            cbScenario.NTSSetParam(oApp.Tr(Me, 129150139540809732, "Scenario"))
            cbStatistica.NTSSetParam(oApp.Tr(Me, 129882872456088658, "Statistica"))
            ' The history checkbox is bound to the values "S" for checked and "N" for unchecked.
            ckStorico.NTSSetParam(oMenu, oApp.Tr(Me, 129882905590994868, "Carica dati da storico"), "S", "N")

            NTSScriptExec("InitControls", Me, Nothing)

        Catch Err As Exception

            ' Errors are only reported through GestError and are not rethrown, so the form keeps
            ' loading.
            Dim strErr As String = CLN__STD.GestError(Err, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)

        End Try

        InitControlsBeginEndInit(Me, True)

    End Sub

    ''' <summary>
    ''' Must be called before the form loads, since CaricaCombo and every event handler read
    ''' oCleQvda; each call adds another RemoteEvent subscription.
    ''' </summary>
    Public Overridable Sub InitEntity(ByRef cleQvda As CLEDWQVDA)
        oCleQvda = cleQvda

        ' associo l'evento alla gestione degli eventi
        AddHandler oCleQvda.RemoteEvent, AddressOf Me.GestisciEventiEntity

    End Sub

    ' overload della classe per inizializzare frm in modalita' batch (senza maschere) oppure frm a finestra
    Public Overloads Function Init(ByRef Menu As CLE__MENU, ByRef Param As CLE__CLDP, Optional ByVal Ditta As String = "", Optional ByRef SharedControls As CLE__EVNT = Nothing) As Boolean
        ' inizializzo le proprieta del menu, degli oggetti e dei parametri
        oMenu = Menu
        ' The application object comes from the menu, so Menu must not be Nothing.
        oApp = oMenu.App
        oCallParams = Param

        ' inizializzo la ditta cui appartiene il frm
        If Ditta <> "" Then
            DittaCorrente = Ditta
        Else
            ' An empty Ditta falls back to the application's current company.
            DittaCorrente = oApp.Ditta
        End If

        ' *** Eventuale richiamo della finestra associata ad un numero di documento
        GctlTipoDoc = ""

        ' inizializzo i componenti sul frm
        InitializeComponent()

        ' Taken after InitializeComponent, so the form cannot be shrunk below its designed size.
        MinimumSize = Size

        ' * ritorno sempre true
        Return True

    End Function

    Public Overridable Sub CaricaCombo()
        Dim dtbScenario As New DataTable
        Dim sDesCombo As String = ""
        Try
            'Riempio il datatable cod-val del caricamento 
            oCleQvda.CheckTabscen()

            dtbScenario.Columns.Add("cod", GetType(String))
            dtbScenario.Columns.Add("val", GetType(String))

            For i As Integer = 0 To oCleQvda.dsTabScen.Tables("TABSCEN").Rows.Count - 1
                With oCleQvda.dsTabScen.Tables("TABSCEN").Rows(i)
                    ' The display text joins code and description, e.g. code "1" with description
                    ' "Sales" gives "1 - Sales"; an empty description shows only "1".
                    If NTSCStr(.Item("tb_desscen")) <> "" Then
                        sDesCombo = NTSCStr(.Item("tb_codscen")) & " - " & NTSCStr(.Item("tb_desscen"))
                    Else
                        sDesCombo = NTSCStr(.Item("tb_codscen"))
                    End If

                    dtbScenario.Rows.Add(NTSCStr(.Item("tb_codscen")), sDesCombo)
                End With
            Next

            dtbScenario.AcceptChanges()
            cbScenario.DataSource = dtbScenario
            cbScenario.ValueMember = "cod"
            cbScenario.DisplayMember = "val"

        Catch Err As Exception
            Dim strErr As String = CLN__STD.GestError(Err, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Sub

    Public Overridable Sub FRMDWOPEN_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Try

            InitControls()

            ' Preset to cancelled, so any close other than a completed OK leaves it True.
            bAnnullato = True

            CaricaCombo()

            GctlSetRoules()

        Catch Err As Exception

            Cursor = Cursors.Default : Dim strErr As String = CLN__STD.GestError(Err, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)

        End Try

    End Sub

    Public Overridable Sub FRMDWOPEN_ActivatedFirst(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.ActivatedFirst

        Try

            ' se e' nella profilatura nascondo il combo link 
            If CLN__STD.FRIENDLY Then
                ckStorico.Visible = False
                lbScenario.Visible = False
                cbScenario.Visible = False
            End If

            ' When nothing is saved the defaults are scenario "1", statistic "0" and sort "N".
            cbScenario.SelectedValue = CLN__STD.NTSCStr(oMenu.GetSettingBus("BSDWOPEN", "RECENT", ".", "Scenario" _
                                                       , "1", " ", "1"))
            cbStatistica.SelectedValue = CLN__STD.NTSCStr(oMenu.GetSettingBus("BSDWOPEN", "RECENT", ".", "Statistica" _
                                                       , "0", " ", "0"))
            ckOrdinamento.Checked = (CLN__STD.NTSCStr(oMenu.GetSettingBus("BSDWOPEN", "RECENT", ".", "Ordinamento" _
                                                       , "N", " ", "N")) = "S")

            ' A saved value that is no longer in the list leaves the index at -1, so the first
            ' item is selected instead.
            If cbScenario.SelectedIndex = -1 Then cbScenario.SelectedIndex = 0
            If cbStatistica.SelectedIndex = -1 Then cbStatistica.SelectedIndex = 0

        Catch Err As Exception
            Cursor = Cursors.Default : Dim strErr As String = CLN__STD.GestError(Err, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)

        End Try

    End Sub

#Region " Gestione Frame "

    ''' <summary>
    ''' True until cmdOk_Click succeeds; read after closing to tell confirm from cancel.
    ''' </summary>
    Public bAnnullato As Boolean
    ''' <summary>
    ''' Reused for every reload: it is cleared, refilled by GetTabdwim and bound to cbStatistica
    ''' through its cod and val columns.
    ''' </summary>
    Public dttDwim As New DataTable

    Public Overridable Sub cmdOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOk.Click
        Try

            'Se è annullato esco subito
            If Not oCleQvda.CheckScenarioAttivo(cbScenario.SelectedValue) Then
                cbScenario.SelectedIndex = 0
                Exit Sub
            End If

            'Se il codice è nullo non apro 
            If cbStatistica.SelectedValue = "0" Then
                oApp.MsgBoxErr(oApp.Tr(Me, 129882881958873364, "Selezionare una statistica o annullare"))
                Exit Sub
            End If

            'Scrivo le impostazioni da ricordare in xml
            oMenu.SaveSettingBus("BSDWOPEN", "RECENT", ".", "Scenario", cbScenario.SelectedValue, " ", "NS.", "...", "...")
            oMenu.SaveSettingBus("BSDWOPEN", "RECENT", ".", "Statistica", cbStatistica.SelectedValue, " ", "NS.", "...", "...")
            oMenu.SaveSettingBus("BSDWOPEN", "RECENT", ".", "Ordinamento", CLN__STD.NTSCStr(IIf(ckOrdinamento.Checked, "S", "N")), " ", "NS.", "...", "...")

            'Passo al giro il tipo di sceanrio da vedere
            oCleQvda.nTipoScenario = CLEDWQVDA.TIPO_SCENARIO.DWI
            ' The final scenario type is the integer before the first space of the scenario code,
            ' e.g. code "2" gives 2.
            oCleQvda.nTipoScenario = CLN__STD.NTSCInt(cbScenario.SelectedValue.Split(" "c)(0))

            ' Cleared just before Close, so the dialog counts as confirmed only after every step
            ' above has succeeded.
            bAnnullato = False

            Close()

        Catch Err As Exception
            Dim strErr As String = CLN__STD.GestError(Err, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)

        End Try
    End Sub

    Public Overridable Sub cmdAnnulla_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAnnulla.Click
        Try
            'Esco senza far nulla
            bAnnullato = True
            Close()

        Catch Err As Exception
            Dim strErr As String = CLN__STD.GestError(Err, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)

        End Try
    End Sub

    Public Overridable Sub cbScenario_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbScenario.SelectedIndexChanged
        Try
            'Se è annullato esco subito
            If Not oCleQvda.CheckScenarioAttivo(cbScenario.SelectedValue) Then
                cbScenario.SelectedIndex = 0
            End If

            dttDwim.Clear()
            ' Statistics are ordered by description when the sort box is checked and by code
            ' otherwise; on False the method stops with dttDwim already cleared.
            If Not oCleQvda.GetTabdwim(NTSCInt(cbScenario.SelectedValue), dttDwim, NTSCStr(IIf(ckOrdinamento.Checked, "tb_desdwim", "tb_coddwim"))) Then Exit Sub

            If dttDwim.Rows.Count = 0 Then
                ' A placeholder with code 0 keeps the combo from being empty; cmdOk_Click rejects
                ' it.
                dttDwim.Rows.Add(0, oApp.Tr(Me, 129882881548256630, "NESSUNA STATISTICA IMPOSTATA"))
            End If

            cbStatistica.DataSource = dttDwim
            cbStatistica.ValueMember = "cod"
            cbStatistica.DisplayMember = "val"
            ' After every reload the first statistic is selected.
            cbStatistica.SelectedIndex = 0

        Catch Err As Exception
            Dim strErr As String = CLN__STD.GestError(Err, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)

        End Try
    End Sub

    Public Overridable Sub ckOrdinamento_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ckOrdinamento.CheckedChanged
        Try

            ' Reuses the scenario handler so the statistic list is reloaded in the new order; it
            ' reads neither argument, so Nothing is passed.
            cbScenario_SelectedIndexChanged(Nothing, Nothing)

        Catch Err As Exception
            Dim strErr As String = CLN__STD.GestError(Err, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)

        End Try
    End Sub

    ' *** FINE *** Gestione eventi del FRAME ******************************

#End Region


End Class

#End Region
