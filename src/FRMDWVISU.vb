' A child form that displays, without allowing edits, the SQL text held by a CLEDWQVDA entity.
' Init must run first: it stores the menu, application, call parameters and company, then builds
' the components. InitEntity must also run before the form loads: it attaches the entity and
' subscribes to its RemoteEvent. On Load, the text box is set up, filled from the entity's strSQLH
' and disabled. Plain F5 starts Zoom and OK closes the form.
Partial Public Class FRMDWVISU
    Inherits FRM__CHIL

    Public oCleQvda As CLEDWQVDA
    Public oCallParams As CLE__CLDP

    Public Overridable Sub InitControls()
        Dim myEx As System.Exception, StrErr As String


        InitControlsBeginEndInit(Me, False)

        Try

            edTesto.NTSSetParam(oMenu, oApp.Tr(Me, 129152810937007585, "Query sql"), 0)

            NTSScriptExec("InitControls", Me, Nothing)

        Catch myEx

            ' Errors are only reported, so the closing InitControlsBeginEndInit call below is
            ' still reached.
            StrErr = CLN__STD.GestError(myEx, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)

        End Try

        InitControlsBeginEndInit(Me, True)

    End Sub

    Public Overridable Sub InitEntity(ByRef cleQvda As CLEDWQVDA)

        Me.oCleQvda = cleQvda
        ' AddHandler does not check for duplicates, so calling InitEntity twice on the same entity
        ' makes each RemoteEvent reach GestisciEventiEntity twice.
        AddHandler oCleQvda.RemoteEvent, AddressOf GestisciEventiEntity

    End Sub

    Public Function Init(ByRef Menu As CLE__MENU, ByRef Param As CLE__CLDP, Optional ByVal Ditta As String = "", Optional ByRef SharedControls As CLE__EVNT = Nothing) As Boolean

        oMenu = Menu
        oApp = oMenu.App

        oCallParams = Param

        ' An empty or omitted Ditta falls back to the application's current company.
        If Ditta <> "" Then
            DittaCorrente = Ditta
        Else
            DittaCorrente = oApp.Ditta
        End If

        GctlTipoDoc = ""

        InitializeComponent()

        ' The designed size becomes the minimum, so the user cannot shrink the form below its
        ' layout.
        Me.MinimumSize = Me.Size

        Return True

    End Function

    Public Overridable Sub cmdOk_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdOk.Click
        Dim myerror As Exception, StrErr As String

        Try
            Me.Close()
        Catch myerror
            Me.Cursor = Cursors.Default
            StrErr = CLN__STD.GestError(myerror, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Sub

    Public Overridable Sub FRMDWVISU_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        Dim myEx As System.Exception, strerr As String

        Try

            ' Only bare F5 counts: Ctrl+F5, Alt+F5 or Shift+F5 fall through and are not marked
            ' handled.
            If e.KeyCode = Keys.F5 And Not e.Control And Not e.Alt And Not e.Shift Then
                Zoom()
                e.Handled = True

            End If

        Catch myEx
            strerr = CLN__STD.GestError(myEx, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try

    End Sub

    Public Overridable Sub FRMDWVISU_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim myerror As Exception, StrErr As String

        Try
            InitControls()

            ' This depends on InitEntity having set oCleQvda. Otherwise the access fails and the
            ' error goes to GestError.
            Me.edTesto.Text = oCleQvda.strSQLH

            edTesto.Enabled = False

            GctlSetRoules()

            Me.Cursor = Cursors.Default
        Catch myerror
            Me.Cursor = Cursors.Default
            StrErr = CLN__STD.GestError(myerror, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Sub

    Public Overridable Sub Zoom()

        Dim ctlFound As Control
        Dim patb As CLE__PATB, strErr As String
        Dim myEx As System.Exception

        Try

            ' When no control qualifies for zoom, Zoom returns without doing anything.
            ctlFound = NTSFindControlForZoom()

            If ctlFound Is Nothing Then
                Exit Sub
            End If

            patb = New CLE__PATB

            NTSCallStandardZoom()

        Catch myEx
            strErr = CLN__STD.GestError(myEx, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try

    End Sub


End Class
