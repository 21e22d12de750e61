' Sets up the form's entity and answers the events it raises. Init picks the company, builds the
' form, loads the BNDWQVDA/BEDWQVDA entity by name, hooks its RemoteEvent to GestisciEventiEntity
' and then initialises it, returning False on any failure. Each event carries pipe-separated codes
' whose first ten characters choose an action, and replies go back in e.RetValue as "S" or "N".
Option Strict Off
Option Explicit On

Partial Public Class FRMDWQVDA
    Inherits FRM__CHIL

    Public Function Init(ByRef Menu As CLE__MENU, ByRef Param As CLE__CLDP, Optional ByVal Ditta As String = "", Optional ByRef SharedControls As CLE__EVNT = Nothing) As Boolean
        Dim strErrore As String
        Dim TmpObj As Object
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
        ' Taken after InitializeComponent, so the designed size becomes the smallest the form can
        ' shrink to.
        MinimumSize = Size

        strErrore = ""
        TmpObj = Nothing
        ' On failure strErrore holds the reason shown to the user.
        If Not CLN__STD.NTSIstanziaDll(oApp.ServerDir, oApp.NetDir, "BNDWQVDA", "BEDWQVDA", TmpObj, strErrore, False, "", "") Then
            oApp.MsgBoxErr(oApp.Tr(Me, 128550728307822408, "ERRORE in fase di creazione Entity:" & vbCrLf) & strErrore)
            Return False
        End If
        oCleQvda = TmpObj

        bRemoting = Menu.Remoting("BNDWQVDA", strRemoteServer, strRemotePort)
        ' Attached before oCleQvda.Init, so any event raised during initialisation already reaches
        ' this form.
        AddHandler oCleQvda.RemoteEvent, AddressOf Me.GestisciEventiEntity
        If Not oCleQvda.Init(oApp, oScript, oMenu.oCleComm, "DWAREHE", bRemoting, strRemoteServer, strRemotePort) Then
            Return False
        End If

        Return True
    End Function

    Public Overrides Sub GestisciEventiEntity(ByVal sender As Object, ByRef e As NTSEventArgs)
        If Not IsMyThrowRemoteEvent() Then Return
        MyBase.GestisciEventiEntity(sender, e)

        Dim strErrore As String = ""
        Dim NomeOrigine As String = ""
        Dim tmpCallParams As CLE__CLDP = Nothing
        Dim dsTilde As DataSet = Nothing
        Try
            ' For example "FIAREACHA:ALIAS" gives one part, prefix "FIAREACHA:" and alias "ALIAS".
            If e.TipoEvento.Trim.Length < 10 Then Return
            Dim Appoggio() As String = e.TipoEvento.Split("|"c)


            For Indice As Integer = 0 To Appoggio.Length - 1
                If Appoggio(Indice).Length < 10 Then Continue For
                Select Case Appoggio(Indice).Substring(0, 10)
                    Case "MSGDBLCLI:"
                        pivtCellDblClick()
                    Case "FIAREACHA:"
                        If oCleQvda.RicercaTabdimeFromAlias(Appoggio(Indice).Substring(10), dsTilde) Then
                            ' The reply is "S" only when the dimension found for the alias has
                            ' tb_flcombo "N".
                            If CLN__STD.NTSCStr(dsTilde.Tables("TABDIME").Rows(0).Item("tb_flcombo")) = "N" Then
                                e.RetValue = "S"
                            Else
                                e.RetValue = "N"
                            End If
                        Else
                            e.RetValue = "N"
                        End If
                    Case "FOCUSCRUS:"
                        ' Reads the second pipe-separated part rather than the text after the
                        ' prefix, so this code needs at least two parts.
                        FocusCruscottoCorrente(Appoggio(1))
                    Case "PIVOTCARI:"
                        If PivotTestCaricata() Then
                            e.RetValue = "S"
                        Else
                            e.RetValue = "N"
                        End If
                    Case "EVENTPERS:"
                End Select
            Next Indice

        Catch ex As Exception
            ' Any exception is logged and shown through GestError.
            NomeOrigine = CLN__STD.GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Sub
    Public Overridable Sub CaricaCombo()
        Try

        Catch ex As Exception
            Dim NomeOrigine As String = CLN__STD.GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try

    End Sub
End Class
