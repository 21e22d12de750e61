' Sets up a child form around an entity object that is loaded at run time, then answers the events
' that entity raises. Init stores the menu, application and call parameters and picks the current
' company. It builds the form, creates the entity through NTSIstanziaDll and checks for remoting.
' It then hooks the entity's RemoteEvent and initializes it, returning False at the first failure.
' GestisciEventiEntity splits each event string on "|" and acts on each piece by its 10-character
' prefix, answering through e.RetValue with "S" or "N".
Imports SytaVan.CLN__STD
Imports SytaVan.CLN__STR

Partial Public Class FRMDWQVDA_F
    Inherits FRM__CHIL


#Region "Initialize - Set e Get di tutte le property utilizzate"

    'Inizializzazione
    Public Function Init(ByRef Menu As CLE__MENU, ByRef Param As CLE__CLDP, _
                         Optional ByVal Ditta As String = "", _
                         Optional ByRef SharedControls As CLE__EVNT = Nothing) As Boolean

        oMenu = Menu
        oApp = oMenu.App
        oCallParams = Param


        ' An empty Ditta argument falls back to the application's company.
        If Not Ditta = "" Then
            DittaCorrente = Ditta
        Else
            DittaCorrente = oApp.Ditta
        End If

        '**** Impostazione Ditta Base
        GctlTipoDoc = ""

        '***************************************************
        '*  Operazioni comuni di inizializzazione Form
        '***************************************************
        InitializeComponent()
        ' Placed after InitializeComponent so the designer size becomes the smallest size the user
        ' can shrink the form to.
        MinimumSize = Size

        Dim strMsg As String = ""
        Dim oEntity As Object = Nothing

        If Not NTSIstanziaDll(oApp.ServerDir, oApp.NetDir, "BNDWQVDA", "BEDWQVDA", oEntity, strMsg, False, "", "") Then
            oApp.MsgBoxErr(oApp.Tr(Me, 128550728307822408, "ERRORE in fase di creazione Entity:" & vbCrLf) & strMsg)
            Return False
        Else
            oCleQvda = CType(oEntity, CLEDWQVDA)
        End If

        bRemoting = Menu.Remoting("BNDWQVDA", strRemoteServer, strRemotePort)

        ' Attached before oCleQvda.Init, so any event raised while the entity initializes already
        ' reaches GestisciEventiEntity.
        AddHandler oCleQvda.RemoteEvent, AddressOf GestisciEventiEntity

        If Not oCleQvda.Init(oApp, oScript, oMenu.oCleComm, "DWAREHE", bRemoting, strRemoteServer, strRemotePort) Then Return False

        Return True

    End Function

#End Region

#Region "Eventi sui FORM"

    Public Overrides Sub GestisciEventiEntity(ByVal sender As System.Object, ByRef e As SytaVan.NTSEventArgs)
        Dim nIndice As Integer = 0
        Dim nIndExtra As Integer = 0
        Dim oParam As CLE__CLDP = Nothing
        Dim strRetVal As String = ""

        Dim oTempDS As DataSet = Nothing
        oParam = Nothing


        ' Events not raised for this form are ignored before the base handler runs.
        If Not IsMyThrowRemoteEvent() Then Exit Sub

        MyBase.GestisciEventiEntity(sender, e)

        Try
            ' Every known prefix is 10 characters, so shorter strings cannot match;
            ' "MSGDBLCLI:|PIVOTCARI:" splits into two pieces, each dispatched in turn.
            If e.TipoEvento.Trim.Length < 10 Then Exit Try
            Dim vstArgomento() As String = e.TipoEvento.Split(CChar("|"))

            For nIndice = 0 To vstArgomento.Length - 1

                If vstArgomento(nIndice).Length < 10 Then Continue For
                Dim strEvento As String = vstArgomento(nIndice).Substring(0, 10)
                Select Case strEvento

                    Case "MSGDBLCLI:"
                        pivtCellDblClick()

                    Case "FIAREACHA:"
                        Dim bEsito As Boolean

                        ' The alias is the text after the prefix, so "FIAREACHA:ABC" looks up
                        ' "ABC"; the answer is "S" only when the first TABDIME row has tb_flcombo
                        ' "N".
                        bEsito = oCleQvda.RicercaTabdimeFromAlias(vstArgomento(nIndice).Substring(10), oTempDS)


                        If bEsito Then
                            If CLN__STD.NTSCStr(oTempDS.Tables("TABDIME").Rows(0).Item("tb_flcombo")) = "N" Then
                                e.RetValue = "S"
                            Else
                                e.RetValue = "N"
                            End If
                        Else
                            e.RetValue = "N"
                        End If

                    Case "FOCUSCRUS:"

                        ' The argument is the second "|"-separated piece, whichever piece carried
                        ' this prefix.
                        FocusCruscottoCorrente(vstArgomento(1))

                    Case "PIVOTCARI:"

                        If PivotTestCaricata() Then
                            e.RetValue = "S"
                        Else
                            e.RetValue = "N"
                        End If

                    Case "EVENTPERS:"

                        nIndExtra = 0

                End Select

            Next
        Catch ex As Exception
            ' Any exception is logged and swallowed, so e.RetValue keeps whatever a previous piece
            ' had set.
            Dim strBuild As String = SytaVan.CLN__STD.GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try


    End Sub

    Public Overridable Sub CaricaCombo()

        Try
        Catch ex As Exception
            Dim strBuild As String = SytaVan.CLN__STD.GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try

    End Sub

#End Region

End Class
