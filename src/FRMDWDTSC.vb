' A modal dialog that asks for the operator and date/time of historized data, checks them against
' the entity, and reports the outcome through bDtscAnnullato. The caller runs Init, then
' InitEntity, then shows the form. Load runs InitControls and then marks the dialog as cancelled
' by default. OK copies the fields into the entity and calls CheckDwimsto. It closes only when no
' empty DWIMSTO result is returned. F5, or the zoom button, fills both fields from the picked zoom
' row.
Imports SytaVan.CLN__STD

Partial Public Class FRMDWDTSC
    Inherits FRM__CHIL

    ''' <summary>
    ''' Set by InitEntity and used without a null check by OK and the date/time zoom, so InitEntity
    ''' must run before the user can reach either.
    ''' </summary>
    Public oCleQvda As CLEDWQVDA

    Public oCallParams As CLE__CLDP
    ''' <summary>
    ''' Read by the caller after Close. It becomes False only when cmdOk_Click passes its check.
    ''' Every other way of closing leaves the True set on Load.
    ''' </summary>
    Public bDtscAnnullato As Boolean

    Public Overridable Sub InitControls()

        Dim msgErr As String

        'disabilito eventuali modifiche fatte in precedenza
        MyBase.InitControlsBeginEndInit(Me, False)

        Try
            edOperatore.NTSSetParam(oMenu, oApp.Tr(Me, 129380079635513261, "Operatore"), 20)
            ' Date/time is accepted only between 01/01/1900 and 31/12/2099.
            edDataOra.NTSSetParam(oMenu, oApp.Tr(Me, 129380079635825747, "Data ora"), True, "X", NTSCDate(IntSetDate("01/01/1900")), NTSCDate(IntSetDate("31/12/2099")))

            ' The operator cannot be typed, so it is normally filled from the date/time zoom.
            edOperatore.Enabled = False

            ckRiporta.Checked = True

            edDataOra.NTSForzaVisZoom = False

            NTSScriptExec("InitControls", Me, Nothing)

        Catch ex As Exception
            msgErr = GestError(ex, Me, , oApp.InfoError, oApp.ErrorLogFile)
        End Try

        'riabilito eventuali modifiche fatte in precedenza
        MyBase.InitControlsBeginEndInit(Me, True)

    End Sub

    Public Overridable Sub InitEntity(ByRef cleQvda As CLEDWQVDA)
        oCleQvda = cleQvda
        AddHandler oCleQvda.RemoteEvent, AddressOf GestisciEventiEntity
    End Sub

    Public Function Init(ByRef Menu As CLE__MENU, ByRef Param As CLE__CLDP, Optional ByVal Ditta As String = "", Optional ByRef SharedControls As CLE__EVNT = Nothing) As Boolean

        oMenu = Menu
        oApp = oMenu.App
        oCallParams = Param

        If Ditta <> "" Then
            DittaCorrente = Ditta
        Else
            DittaCorrente = oApp.Ditta
        End If

        GctlTipoDoc = ""

        InitializeComponent()

        'serve per non far ridimensionare la maschera
        Me.MinimumSize = Me.Size

        Init = True

    End Function

    Public Overridable Sub cmdOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOk.Click

        Dim _rsTmp As DataSet = Nothing
        Dim msgErr As String

        Try

            ' Values go into the entity before CheckDwimsto so the check sees them. They are
            ' cleared again on rejection so the entity does not keep a date/time that was refused.
            oCleQvda.strUtenteStoricoCarica = edOperatore.Text
            oCleQvda.strDataoraStoricoCarica = edDataOra.Text
            oCleQvda.bRiporta = ckRiporta.Checked

            If oCleQvda.CheckDwimsto(_rsTmp) = True Then

                ' Reached only when CheckDwimsto returns True. A False return skips this block and
                ' closes as confirmed.
                If _rsTmp.Tables("DWIMSTO").Rows.Count = 0 Then
                    oApp.MsgBoxErr(oApp.Tr(Me, 129380855155404196, "Data ora dati storicizzati inesistente."))
                    oCleQvda.strUtenteStoricoCarica = ""
                    oCleQvda.strDataoraStoricoCarica = ""
                    Exit Sub
                End If
            End If

            bDtscAnnullato = False

            Me.Close()

            Exit Sub

        Catch exc As Exception
            Me.Cursor = Windows.Forms.Cursors.Default
            msgErr = GestError(exc, Me, , oApp.InfoError, oApp.ErrorLogFile)
        End Try
    End Sub

    Public Overridable Sub cmdAnnulla_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAnnulla.Click

        bDtscAnnullato = True

        Me.Close()

    End Sub

    Public Overridable Sub FRMDWDTSC_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        Dim msgErr As String

        Try

            ' Plain F5 only. Ctrl, Alt or Shift with F5 does not open the zoom.
            If e.KeyCode = System.Windows.Forms.Keys.F5 And Not e.Control And Not e.Alt And Not e.Shift Then

                Zoom()

                e.Handled = True

            End If

            ' Enter in the date/time field acts as OK, so the user can confirm without leaving the
            ' keyboard.
            If edDataOra.Focused And e.KeyCode = System.Windows.Forms.Keys.Enter Then

                cmdOk.Focus()
                cmdOk_Click(sender, e)

            End If

        Catch ex As Exception
            msgErr = GestError(ex, Me, , oApp.InfoError, oApp.ErrorLogFile)
        End Try
    End Sub

    Public Overridable Sub FRMDWDTSC_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim _msgErr As String

        Try
            Call InitControls()
            ' Set after InitControls so that closing by any path other than a successful OK counts
            ' as cancelled.
            bDtscAnnullato = True
            Call GctlSetRoules()
            Me.Cursor = Windows.Forms.Cursors.Default
        Catch ex As Exception
            Me.Cursor = Windows.Forms.Cursors.Default
            _msgErr = GestError(ex, Me, , oApp.InfoError, oApp.ErrorLogFile)
        End Try

    End Sub

    Public Overridable Sub Zoom()
        Dim _zoom As Windows.Forms.Control
        Dim _patb As CLE__PATB
        Dim msgErr As String
        Dim rCodici() As String = Nothing

        Try

            _zoom = NTSFindControlForZoom()

            If _zoom Is Nothing Then
                Exit Sub
            End If

            _patb = New CLE__PATB

            If edDataOra.Focused Then

                'SOLO lo zoom standard
                If oCleQvda.bVistaEstesa = False Then
                    _patb.strDescr = oApp.User.Nome
                Else
                    _patb.strDescr = ""
                End If
                _patb.lContoCF = oCleQvda.lCoddwim
                ' Reset before the call so that a non-empty strIn afterwards means a row was
                ' picked in this zoom.
                NTSZOOM.strIn = ""
                NTSZOOM.ZoomStrIn("ZOOMDATISTORICIZZATI", DittaCorrente, _patb)

                If NTSZOOM.strIn <> "" Then
                    ' The result is pipe-separated: the first field goes to date/time and the
                    ' second to operator, e.g. "A|B" gives A and B.
                    rCodici = NTSZOOM.strIn.Split("|"c)
                    If rCodici.Length > 0 Then
                        edDataOra.NTSTextDB = rCodici(0)
                        edOperatore.NTSTextDB = rCodici(1)
                    End If
                End If
            Else
                NTSCallStandardZoom()
            End If

        Catch ex As Exception
            msgErr = GestError(ex, Me, , oApp.InfoError, oApp.ErrorLogFile)
        End Try
    End Sub

    Public Overridable Sub cmdZoomDataOra_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdZoomDataOra.Click
        Dim msgErr As String

        Try
            ' Focusing first makes Zoom take the date/time branch instead of the standard zoom.
            edDataOra.Focus()
            Zoom()
        Catch ex As Exception
            msgErr = GestError(ex, Me, , oApp.InfoError, oApp.ErrorLogFile)
        End Try

    End Sub

End Class
