Option Strict Off
Option Explicit On

Partial Public Class FRMDWAGGG
    Inherits FRM__CHIL

    ''' <summary>
    ''' Entity supplied through InitEntity; Load, ActivatedFirst, OK and Zoom all read it, so
    ''' InitEntity must run before the form is shown.
    ''' </summary>
    Public oCleQvda As CLEDWQVDA
    Public oCallParams As CLE__CLDP

    ''' <summary>
    ''' Read by the caller after the form closes: Load sets it to True, and only cmdOk_Click clears
    ''' it once CheckAggg accepts the input, so closing any other way counts as cancelled.
    ''' </summary>
    Public bAgggAnnullato As Boolean

    Public Overridable Sub InitControls()

        ' Setup runs between the False and True calls, and exceptions are caught inside, so the
        ' closing call is reached even when setup fails.
        InitControlsBeginEndInit(Me, False)

        Try

            edNumord.NTSSetParamTabe(oMenu, oApp.Tr(Me, 129150343047030906, "Statistica"), 167)

            ' The two options carry "S" for creating a new statistic and "N" for updating one.
            opStatistica1.NTSSetParam(oMenu, oApp.Tr(Me, 129150343047187176, "Crea nuova &statistica"), "S")
            opStatistica0.NTSSetParam(oMenu, oApp.Tr(Me, 129150343047343446, "A&ggiorna statistica"), "N")


            ' The script hook runs after the standard setup, so a script sees the controls already
            ' configured.
            NTSScriptExec("InitControls", Me, Nothing)

        Catch ex As Exception
            GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try

        InitControlsBeginEndInit(Me, True)

    End Sub

    Public Overridable Sub InitEntity(ByRef cleQvda As CLEDWQVDA)
        oCleQvda = cleQvda
        ' Events raised by the entity are routed to GestisciEventiEntity for as long as this form
        ' holds the subscription.
        AddHandler oCleQvda.RemoteEvent, AddressOf GestisciEventiEntity
    End Sub

    Function Init(ByRef Menu As CLE__MENU, ByRef Param As CLE__CLDP _
                  , Optional ByVal Ditta As String = "" _
                  , Optional ByRef SharedControls As CLE__EVNT = Nothing) As Boolean

        oMenu = Menu
        oApp = oMenu.App

        oCallParams = Param

        ' An empty company argument falls back to the application's current company.
        If Ditta <> "" Then
            DittaCorrente = Ditta
        Else
            DittaCorrente = oApp.Ditta
        End If


        GctlTipoDoc = ""

        InitializeComponent()

        ' The designer size captured after InitializeComponent becomes the floor for resizing.
        MinimumSize = Size

        Return True

    End Function

    Public Overridable Sub cmdOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOk.Click

        Try

            ' Commits any pending edit so edNumord.Text is current before it is checked.
            ValidaLastControl()

            ' If the entity rejects the number or option combination, focus returns to the number
            ' and the form stays open, still flagged as cancelled.
            If Not oCleQvda.CheckAggg(edNumord.Text, opStatistica0.Checked, opStatistica1.Checked) Then
                edNumord.Focus()
                Exit Sub
            End If

            bAgggAnnullato = False
            Me.Close()


        Catch ex As Exception
            Me.Cursor = Cursors.Default
            GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try

    End Sub

    Public Overridable Sub cmdAnnulla_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAnnulla.Click

        bAgggAnnullato = True
        Me.Close()

    End Sub
    Public Overridable Sub FRMDWAGGG_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown

        Try
            ' Only a bare F5 opens the zoom; Ctrl, Alt or Shift with F5 is ignored.
            If e.KeyCode = Keys.F5 And Not e.Control And Not e.Alt And Not e.Shift Then
                Zoom()
                e.Handled = True
            End If

            ' Enter in the number field behaves like OK; focus moves to the button first so the
            ' field's pending value is validated.
            If edNumord.Focused And e.KeyCode = Keys.Enter Then
                cmdOk.Focus()
                cmdOk_Click(sender, e)
            End If

        Catch ex As Exception
            GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try

    End Sub

    Public Overridable Sub FRMDWAGGG_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Try

            InitControls()

            ' The form starts in update mode, with number 0 and the field locked.
            edNumord.Text = "0"
            edNumord.Enabled = False

            bAgggAnnullato = True

            GctlSetRoules()

            Cursor = Cursors.Default

        Catch ex As Exception
            Me.Cursor = Cursors.Default
            GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try

    End Sub

    Public Overridable Sub FRMDWAGGG_ActivatedFirst(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.ActivatedFirst

        Try

            ' Presets from the entity are applied in a fixed order; checking opStatistica1 fires
            ' its CheckedChanged handler, which may unlock and fill the number before
            ' ProponiedNumord runs.
            If oCleQvda.bAggopStatistica0 Then
                opStatistica0.Checked = True
            End If

            If oCleQvda.bAggopStatistica1 Then
                opStatistica1.Checked = True
            End If

            If oCleQvda.bProponiedNumord Then
                ProponiedNumord()
            End If

        Catch ex As Exception
            GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try

    End Sub

    Public Overridable Sub Zoom()

        Dim oControl As Control
        Dim oElement As CLE__PATB
        Dim ex As System.Exception

        Const DEF_ZOOMORDCLI As String = "ZOOMTABDWIM"


        Try

            oControl = NTSFindControlForZoom()

            If oControl Is Nothing Then Exit Sub

            oElement = New CLE__PATB()

            ' For the number field, the scenario type travels in strCodPdc to the ZOOMTABDWIM
            ' lookup; any other focused control gets the standard zoom.
            If edNumord.Focused Then

                SetFastZoom(edNumord.Text, oElement)

                NTSZOOM.strIn = NTSCStr(edNumord.Text)

                oElement.strCodPdc = NTSCStr(oCleQvda.nTipoScenario)
                NTSZOOM.ZoomStrIn(DEF_ZOOMORDCLI, DittaCorrente, oElement)

                ' The field is written only when the zoom returned a different value.
                If Not NTSZOOM.strIn = edNumord.Text Then edNumord.NTSTextDB = NTSZOOM.strIn


            Else
                NTSCallStandardZoom()
            End If

        Catch ex
            GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try

    End Sub

    Public Overridable Sub opStatistica0_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles opStatistica0.CheckedChanged

        Try
            ' Choosing update always resets the number to 0 and locks it.
            edNumord.Text = "0"
            edNumord.Enabled = False
        Catch ex As Exception
            GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try


    End Sub

    Public Overridable Sub opStatistica1_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles opStatistica1.CheckedChanged

        Try
            ' Acts only while the field is locked, so re-selecting new after the number was
            ' already entered does not reset it.
            If edNumord.Enabled = False Then

                GctlSetVisEnab(edNumord, False)

                If Not oCleQvda.bNew And oCleQvda.bFileSalva Then
                    'devo mantenere lo stesso numero del salvataggio
                    ProponiedNumord()
                Else
                    ' For a new statistic, the update option is disabled and the user types the
                    ' number starting from 0.
                    opStatistica0.Enabled = False
                    edNumord.Text = "0"
                    edNumord.Focus()
                End If

            End If

        Catch ex As Exception
            GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try


    End Sub

    Public Overridable Sub ProponiedNumord()

        Dim dsDocu As DataSet = Nothing
        Dim MaxNumord As Integer

        Try
            ' The entity fills MaxNumord, and that value is shown; the dataset is not used here.
            oCleQvda.GetMaxTabdwim(dsDocu, MaxNumord)
            edNumord.Text = NTSCStr(MaxNumord)

            edNumord.Focus()

        Catch ex As Exception
            GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try


    End Sub

End Class
