' A lookup window that shows a caller-filled table of "cod"/"val" rows in a read-only grid and
' returns the chosen code. The caller calls Init, fills dttFcmb and then shows the form. On load
' the grid is bound to the table and the row matching the incoming code is preselected. If the
' table is empty, the form closes at once. Select writes the current row's code back into the
' shared parameter object and closes; cancel and exit close without changing it.
Imports System.Collections.Generic

Imports DevExpress.Utils
Imports DevExpress.XtraBars
Imports DevExpress.XtraGrid
Imports DevExpress.XtraGrid.Repository
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraGrid.Views.Card

Imports System.Data.SqlClient
Partial Public Class FRMDWFCMB
    Inherits FRM__CHIL

    ''' <summary>
    ''' Set by InitEntity, which also routes this object's RemoteEvent to GestisciEventiEntity.
    ''' </summary>
    Public oCleQvda As CLEDWQVDA
    Public oCallParams As CLE__CLDP
    ''' <summary>
    ''' Must be filled before Load; the grid reads its "cod" and "val" columns.
    ''' </summary>
    Public dttFcmb As New DataTable
    Public dcFcmb As New BindingSource

    Public Overridable Sub InitControls()
        Dim ErrorMsg As String

        ' Setup runs between these two calls, and exceptions are passed to GestError rather than
        ' rethrown, so the closing call is still reached.
        InitControlsBeginEndInit(Me, False)
        Try
            Cursor = Cursors.WaitCursor

            ' Any failure while setting the toolbar images is ignored, so the rest of setup
            ' continues.
            Try
                tlbGuida.GlyphPath = oApp.ChildImageDir & "\help.gif"
                tlbEsci.GlyphPath = oApp.ChildImageDir & "\exit.gif"
            Catch ex As Exception

            End Try
            tlbMain.NTSSetToolTip()

            grvZoom.NTSSetParam(oMenu, oApp.Tr(Me, 128828969839142259, "Zoom"))
            cod.NTSSetParamSTR(oMenu, "cod", 0)
            val.NTSSetParamSTR(oMenu, "val", 0)

            ' The grid is view-only: rows cannot be inserted, edited or deleted.
            grvZoom.NTSAllowInsert = False
            grvZoom.NTSAllowUpdate = False
            grvZoom.NTSAllowDelete = False

            grvZoom.Enabled = False

            ' Runs after the defaults above, so a script can change them.
            NTSScriptExec("InitControls", Me, Nothing)
            '--------------------------
        Catch ex As Exception
            ErrorMsg = GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile)
        End Try
        InitControlsBeginEndInit(Me, True)
    End Sub

    Public Overridable Sub InitEntity(ByRef cleQvda As CLEDWQVDA)
        oCleQvda = cleQvda
        AddHandler oCleQvda.RemoteEvent, AddressOf GestisciEventiEntity
    End Sub

    ''' <summary>
    ''' Because cmdSeleziona writes into this same Param object, the caller reads the chosen code
    ''' from Param.strParam after the form closes; an empty Ditta falls back to oApp.Ditta.
    ''' </summary>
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

        '-------------
        InitializeComponent()
        ' Taken after InitializeComponent, so the designed size becomes the smallest allowed size.
        Me.MinimumSize = Me.Size

        Return True
    End Function

    Public Overridable Sub FRMDWFCMB_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim ErrorMsg As String
        Dim i As Integer

        Try
            InitControls()

            '---------------------------------------------
            If dttFcmb.Rows.Count > 0 Then
                dcFcmb.DataSource = dttFcmb
                ' Marks every loaded row as unchanged.
                dttFcmb.AcceptChanges()

                grZoom.DataSource = dcFcmb

                If Not oCallParams Is Nothing Then
                    If oCallParams.strParam <> "" Then
                        ' Linear scan: the first row whose "cod" text equals strParam becomes
                        ' current. For example, with rows A, B, C and strParam "B", Position
                        ' becomes 1.
                        For i = 0 To dcFcmb.List.Count - 1
                            If CType(dcFcmb.Item(i), DataRowView)("cod").ToString = oCallParams.strParam Then
                                dcFcmb.Position = i
                                Exit For
                            End If
                        Next
                    End If
                End If

            Else
                Me.Close()
            End If

            ' For dPar1 from 94 to 96 inclusive, the "val" column is hidden.
            If oCallParams.dPar1 >= 94 And oCallParams.dPar1 <= 96 Then
                val.Visible = False
            End If

            '------------------------------------------
        Catch ex As Exception
            ErrorMsg = GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile)
        End Try

    End Sub

    Public Overridable Sub tlbGuida_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles tlbGuida.ItemClick
        ' Simulates the F1 key so the usual help handling runs.
        System.Windows.Forms.SendKeys.Send("{F1}")
    End Sub

    Public Overridable Sub tlbEsci_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles tlbEsci.ItemClick
        Me.Close()
    End Sub

    Public Overridable Sub cmdAnnulla_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAnnulla.Click
        Me.Close()
    End Sub

    Public Overridable Sub cmdSeleziona_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSeleziona.Click
        Try
            ' With no current row, strParam keeps the value passed in.
            If Not grvZoom.NTSGetCurrentDataRow() Is Nothing Then
                oCallParams.strParam = NTSCStr(grvZoom.NTSGetCurrentDataRow()("cod"))
            End If
            Me.Close()
        Catch ex As Exception
            Dim ErrorMsg As String = GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile)
        End Try
    End Sub

    Public Overridable Sub grZoom_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles grZoom.DoubleClick
        Try
            ' Double-clicking the grid behaves the same as the Select button.
            cmdSeleziona_Click(sender, e)
        Catch ex As Exception
            Dim ErrorMsg As String = GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile)
        End Try
    End Sub

End Class
