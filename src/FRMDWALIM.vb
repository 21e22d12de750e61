Imports SytaVan.CLN__STD
Imports SytaVan.CLE__APP
Imports SytaVan.CLE__CLDP
Imports SytaVan.CLE__MENU

Partial Public Class FRMDWALIM
    Inherits FRM__CHIL

    '******************************
    '   DICHIARAZIONE VARIABILI
    '******************************

    Public oCleQvda As CLEDWQVDA			'Entity tabella QVDA
    Public oCallParams As CLE__CLDP			'Parametro di chiamata (identifica la ditta corrente)
    Public bAlimAnnullato As Boolean        'Indica se si è deciso di non salvare le modifiche
    Public bSolofselPrec As Boolean         'Indica il valore di Solofsel all'entrata nella maschera

    '******************************
    '   AREA DEI METODI PUBLIC
    '******************************

    '--------------------------------------------------------------------
    Public Overridable Sub InitControls()
        '--------------------------------------------------------------------
        InitControlsBeginEndInit(Me, False)
        Try
            edSelwherem.NTSSetParam(oMenu, oApp.Tr(Me, 129152789954484205, "Condizioni aggiuntive"), 0)
            edDwimnote.NTSSetParam(oMenu, oApp.Tr(Me, 129152789954951107, "Note"), 0)
            ckMultid.NTSSetParam(oMenu, oApp.Tr(Me, 129152789955884911, "Elaborazione multiditta"), "S", "N")
            ckSolofsel.NTSSetParam(oMenu, oApp.Tr(Me, 129152789956040545, "Estrai solo dati selezionati"), "S", "N")
            ' Runs after the standard parameters, so a script sees and can override them.
            NTSScriptExec("InitControls", Me, Nothing) 'SCRIPT
        Catch ex As Exception
            GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
        ' Outside the Try, so the end-init pass runs even when setting the parameters fails.
        InitControlsBeginEndInit(Me, True)
    End Sub

    '--------------------------------------------------------------------
    Public Overridable Sub InitEntity(ByRef cleQvda As CLEDWQVDA)
        '********************************************************
        '   Scopo :	Inizializza l'entity principale della Maschera
        '   Ingresso :	Entity della maschera
        '********************************************************
        oCleQvda = cleQvda
        ' Each call adds another handler. Calling it twice on the same entity makes events arrive
        ' twice.
        AddHandler oCleQvda.RemoteEvent, AddressOf GestisciEventiEntity
    End Sub

    Function Init(ByRef Menu As CLE__MENU, _
           ByRef Param As CLE__CLDP, _
           Optional ByVal Ditta As String = "", _
           Optional ByRef SharedControls As CLE__EVNT = Nothing _
           ) As Boolean

        ' oApp comes from the menu, so this must precede every call that uses oApp.
        oMenu = Menu
        oApp = oMenu.App
        oCallParams = Param

        ' An empty Ditta falls back to the application's current company.
        If Ditta <> "" Then
            DittaCorrente = Ditta
        Else
            DittaCorrente = oApp.Ditta
        End If
        GctlTipoDoc = ""

        InitializeComponent()
        ' Must follow InitializeComponent, so the designer size becomes the minimum size.
        MinimumSize = Size

        Return True
    End Function
    Public Overridable Sub cmdOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOk.Click
        '--------------------------------------------------------------------
        Try

            ' Flags are stored as "S"/"N" strings, matching the check and uncheck values set on
            ' the controls.
            oCleQvda.strAlimSolofsel = NTSCStr(IIf(ckSolofsel.Checked, "S", "N"))
            oCleQvda.strAlimMultid = NTSCStr(IIf(ckMultid.Checked, "S", "N"))
            ' Texts are saved as typed. After a clear button they are saved as empty strings.
            oCleQvda.strAlimDwimnote = edDwimnote.Text
            oCleQvda.strAlimSelwherem = edSelwherem.Text
            ' Set before Close so the caller reads the result after the form is gone.
            bAlimAnnullato = False

            Me.Close()
        Catch ex As Exception
            Me.Cursor = System.Windows.Forms.Cursors.Default
            GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Sub
    '--------------------------------------------------------------------
    Public Overridable Sub cmdAnnulla_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAnnulla.Click
        '--------------------------------------------------------------------
        bAlimAnnullato = True
        Me.Close()
    End Sub

    Public Overridable Sub FRMDWALIM_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) _
        Handles Me.KeyDown
        '********************************************************
        '   Vedi codice in FRMDWIMP
        '********************************************************
        Try
            ' Only plain F5 opens the zoom. Any modifier key leaves the key to other handlers.
            If e.KeyCode = Keys.F5 And Not e.Control And Not e.Alt And Not e.Shift Then
                Zoom()
                e.Handled = True
            End If
        Catch ex As Exception
            GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Sub

    Public Overridable Sub FRMDWALIM_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        '********************************************************
        '   Vedi codice in FRMDWIMP
        '********************************************************
        Try
            ' Inizializzo i controlli
            InitControls()

            ' Assume cancel until Ok is pressed, so closing the window any other way also leaves
            ' the entity unchanged for the caller.
            bAlimAnnullato = True

            ' Only an exact "S" loads as checked. Empty or any other value shows unchecked and is
            ' saved back as "N" on Ok. The CheckedChanged handler compares against the baseline
            ' bSolofselPrec, so it is the stored value before the box is filled.
            bSolofselPrec = (oCleQvda.strAlimSolofsel = "S")
            ckSolofsel.Checked = IIf(oCleQvda.strAlimSolofsel = "S", True, False)
            ckMultid.Checked = IIf(oCleQvda.strAlimMultid = "S", True, False)
            edDwimnote.Text = oCleQvda.strAlimDwimnote
            edSelwherem.Text = oCleQvda.strAlimSelwherem

            'Abilitazione controlli
            Select Case oCleQvda.nTipoScenario
                ' In these scenarios the flag can't be changed, but its loaded value is still
                ' written back on Ok.
                Case 2, 3, 5
                    ckSolofsel.Enabled = False
            End Select

            oCleQvda.CheckCalc()
            'Disabilitazione controlli per entity storicizzata

            DisabilitaPerStoricizzati()

            'Gctrls
            GctlSetRoules()

            Me.Cursor = System.Windows.Forms.Cursors.Default
        Catch ex As Exception
            ' Restores the cursor on failure too, so it is not left busy.
            Me.Cursor = System.Windows.Forms.Cursors.Default
            GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Sub

    Public Overridable Sub Zoom()
        '********************************************************
        '   VEDI ANALOGA ROUTINE IN FRMDWIMP
        '********************************************************
        Try
            Dim ctlZoomed As Control

            'Ricerca del controllo che genera zoom
            ctlZoomed = NTSFindControlForZoom()

            'Se non è stato trovato alcun controllo alla routine
            'passata può essere stata implementata una versione
            'particolare dello zoom, oppure si può trattare di
            'un errore
            If ctlZoomed Is Nothing Then Exit Sub

            Dim patb As New CLE__PATB

            'Chiamata allo zoom standard
            NTSCallStandardZoom()

        Catch ex As Exception
            GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Sub

    Public Overridable Sub cmdAzzeraNote_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAzzeraNote.Click
        '********************************************************
        '   Svuota il contenuto del campo Note
        '********************************************************
        Try
            ' Only the control is cleared. The entity keeps its value until Ok.
            edDwimnote.Text = ""
        Catch ex As Exception
            GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Sub

    Public Overridable Sub cmdAzzeraWhere_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAzzeraWhere.Click
        '********************************************************
        '   Svuota il contenuto del campo Condizione SQL
        '********************************************************
        Try
            edSelwherem.Text = ""
        Catch ex As Exception
            GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Sub

    Public Overridable Sub DisabilitaPerStoricizzati()
        '********************************************************
        '   Vedi codice in DWIMP
        '********************************************************
        Try

            ' An archived version is read-only. Ok is disabled, so the entity is never written,
            ' while Annulla stays usable to close with bAlimAnnullato still True.
            If oCleQvda.bStoricoCaricato = True Then
                edSelwherem.Enabled = False
                edDwimnote.Enabled = False
                ckMultid.Enabled = False
                ckSolofsel.Enabled = False
                cmdOk.Enabled = False
                cmdAzzeraNote.Enabled = False
                cmdAzzeraWhere.Enabled = False
            End If
        Catch ex As Exception
            GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Sub

    Public Overridable Sub ckSolofsel_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ckSolofsel.CheckedChanged

        Dim strMsg As String = ""

        Try
            'Con colonne calcolate presenti non si può cambiare 'Estrai solo dati selezionati'
            If oCleQvda.bColonneCalcolate = True And ckSolofsel.Checked <> bSolofselPrec Then
                strMsg = oApp.Tr(Me, 130427364141329562, "Attenzione!" & vbNewLine & _
                                                "Esistono delle colonne calcolate." & vbNewLine & _
                                                "Se si vuole selezionare/deselezionare 'Estrai solo dati selezionati'" & vbNewLine & _
                                                "cancellare prima tutte le colonne calcolate.")
                oApp.MsgBoxErr(strMsg)
                ' Setting Checked back fires CheckedChanged again. It now equals bSolofselPrec, so
                ' no second message appears.
                ckSolofsel.Checked = bSolofselPrec
            End If
        Catch ex As Exception
            GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try

    End Sub

End Class
