' Shows a read-only grid of detail rows loaded by a CLEDWQVDA entity, builds its columns at run
' time, and lets the user export, print or open the source document of the selected row. Init
' stores the menu, the application and the company, InitEntity attaches the entity, and then the
' Load handler runs InitControls and Apri in that order. Both Init calls must therefore come
' before the form is shown. Apri asks the entity to fill dsDett and builds one grid column per
' visible TABELLA column, using properties the entity keeps in its strTipo, strCaption, strFormat
' and strVisible fields. The entity's nTipoScenario decides which toolbar buttons stay usable and
' which child program ApriDocumento and ApriNavigDoc launch, each with a text key built from the
' current grid row.
Option Strict Off
Option Explicit On

Partial Public Class FRMDWDETT
    Inherits FRM__CHIL

    ''' <summary>
    ''' Entity set by InitEntity. It holds the scenario number, the document-type code and the
    ''' per-column properties that CreaGriglia and SetVarNTSGridColumn read, so it must be assigned
    ''' before the Load handler runs Apri.
    ''' </summary>
    Public oCleQvda As CLEDWQVDA
    ''' <summary>
    ''' Parameter object received by Init and stored as it was passed.
    ''' </summary>
    Public oCallParams As CLE__CLDP

    ''' <summary>
    ''' Filled by the entity's DettApri. The form reads only its TABELLA table, so the entity must
    ''' produce a table with exactly that name.
    ''' </summary>
    Public dsDett As DataSet

    ''' <summary>
    ''' Binding layer between TABELLA and grDett. Apri points it at the table only after the grid
    ''' columns have been rebuilt.
    ''' </summary>
    Public dcDett As BindingSource

    ''' <summary>
    ''' Columns built by CreaGriglia, visible ones only, in dataset order. A column's position in
    ''' this list is the index that SetVarNTSGridColumn and AddGridControlNTSGridColumn receive.
    ''' </summary>
    Public listDett As List(Of NTSGridColumn)
    ''' <summary>
    ''' Work column that CreaColonnaGriglia replaces on every call. Because it is declared
    ''' WithEvents, any Handles clause on col follows whichever column was created last.
    ''' </summary>
    Public WithEvents col As NTSGridColumn

    ''' <summary>
    ''' Creates the empty dataset, binding source and column list, so they exist before Init, Load
    ''' or FormClosed use them. FormClosed disposes the first two.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        dsDett = New DataSet()

        dcDett = New BindingSource()

        listDett = New List(Of NTSGridColumn)()

    End Sub

    ''' <summary>
    ''' Sets the toolbar icons and the grid's read-only setup inside a begin/end init bracket, then
    ''' runs the InitControls script hook.
    ''' </summary>
    Public Overridable Sub InitControls()
        Me.InitControlsBeginEndInit(Me, False)

        Try

            ' The wait cursor set here is not restored in this method; the ActivatedFirst
            ' handler's Finally puts the default cursor back.
            Me.Cursor = Cursors.WaitCursor
            ' --- Inizializzo menu ----
            Try
                ' Icon paths are built from the application's child image folder. The empty Catch
                ' means a failure on any icon skips the remaining icons but does not stop the rest
                ' of the setup.
                Me.tlbExcel.GlyphPath = Me.oApp.ChildImageDir + "\excel.gif"
                Me.tlbDocumenti.GlyphPath = Me.oApp.ChildImageDir + "\ordini.gif"
                Me.tlbNavigazione.GlyphPath = Me.oApp.ChildImageDir + "\navigazione.gif"
                Me.tlbStrumenti.GlyphPath = Me.oApp.ChildImageDir + "\options.gif"
                Me.tlbStampa.GlyphPath = Me.oApp.ChildImageDir + "\print.gif"
                Me.tlbStampaVideo.GlyphPath = Me.oApp.ChildImageDir + "\prnscreen.gif"
                Me.tlbGuida.GlyphPath = Me.oApp.ChildImageDir + "\help.gif"
                Me.tlbEsci.GlyphPath = Me.oApp.ChildImageDir + "\exit.gif"
            Catch ex As Exception

            End Try

            Me.tlbMain.NTSSetToolTip()

            ' Inizializzazione della griglia.
            grvDett.NTSSetParam(Me.oMenu, Me.oApp.Tr(Me, 128828969839942259, "Dettaglio"))
            ' The grid is only for viewing: insert, update and delete are switched off and the
            ' view is disabled, while column sorting and filtering are enabled at view level.
            grvDett.NTSAllowInsert = False
            grvDett.NTSAllowUpdate = False
            grvDett.NTSAllowDelete = False
            grvDett.Enabled = False
            grvDett.EnableColumnSortFilter(True)

            ' The script hook runs after the built-in grid and toolbar setup is already in place.
            Me.NTSScriptExec("InitControls", Me, Nothing)

        Catch ex As System.Exception
            ' GestError logs and reports the error. The end-init call below still runs because it
            ' sits outside the Try.
            Dim strErrore As String = GestError(ex, Me, "", Me.oApp.InfoError, Me.oApp.ErrorLogFile, True)
        End Try


        Me.InitControlsBeginEndInit(Me, True)
    End Sub


    ''' <summary>
    ''' Stores the entity and subscribes GestisciEventiEntity to its RemoteEvent. Calling this twice
    ''' adds the handler twice, so each event would then be handled twice.
    ''' </summary>
    Public Overridable Sub InitEntity(ByRef cleQvda As CLEDWQVDA)
        oCleQvda = cleQvda
        AddHandler oCleQvda.RemoteEvent, AddressOf Me.GestisciEventiEntity
    End Sub

    ''' <summary>
    ''' Prepares the form before it is shown. It takes the menu and its application, keeps the
    ''' caller's parameters, picks the company and builds the designer controls. An empty Ditta
    ''' falls back to the application's current company. The function always returns True.
    ''' </summary>
    Public Function Init(ByRef Menu As CLE__MENU, ByRef Param As CLE__CLDP, Optional ByVal Ditta As String = "", Optional ByRef SharedControls As CLE__EVNT = Nothing) As Boolean
        oMenu = Menu
        Me.oApp = Me.oMenu.App
        oCallParams = Param


        If Ditta <> "" Then
            DittaCorrente = Ditta
        Else
            DittaCorrente = Me.oApp.Ditta
        End If

        ' Cleared here; Apri later sets it from the entity's lCoddwim.
        Me.GctlTipoDoc = ""

        InitializeComponent()
        ' Read right after InitializeComponent, so the size from the designer becomes the smallest
        ' size the user can shrink the form to.
        Me.MinimumSize = Me.Size
        Return True
    End Function

    ''' <summary>
    ''' Loads the data, builds the grid, binds it and adapts the toolbar to the scenario. It needs
    ''' oCleQvda from InitEntity and the controls set up by InitControls, which the Load handler
    ''' runs first.
    ''' </summary>
    Public Overridable Sub Apri()
        ' Apertura del gestionale.
        Try

            ' Reads the stored ColonnaAnno ordering setting for the detail grid into the entity's
            ' strCTRLALT before the data is loaded. A single blank is the default when nothing is
            ' stored.
            oCleQvda.strCTRLALT = Me.oMenu.GetSettingBus("Bsdwdett", "GriDett", "ColonnaAnno", "Order", " ", " ", " ")

            ' Apertura del gestionale.
            If oCleQvda.DettApri(dsDett) = False Then

                ' If the load reports failure, the export, document, navigation and print buttons
                ' are turned off. Execution still goes on to build the grid, and whether the form
                ' stays open then depends on what CreaGriglia finds in TABELLA.
                Me.tlbExcel.Enabled = False
                Me.tlbDocumenti.Enabled = False
                Me.tlbNavigazione.Enabled = False
                Me.tlbStampa.Enabled = False
                Me.tlbStampaVideo.Enabled = False

            End If

            ' Creo le griglie dinamicamente
            If CreaGriglia() = False Then
                ' CreaGriglia returns False when the table is empty or when an exception occurs,
                ' so the form closes instead of showing an empty grid.
                Me.Close()
                Exit Sub
            End If
            ' Clearing DataSource first forces a real change of source even if it already pointed
            ' to TABELLA. The grid is bound only after its columns exist.
            Me.dcDett.DataSource = Nothing
            Me.dcDett.DataSource = Me.dsDett.Tables("TABELLA")
            Me.grDett.DataSource = Me.dcDett


            ' Scenario rules for the toolbar. Scenarios 2, 3, 4, 9 and 11 disable navigation and
            ' documents. Scenarios 5 and 7 pass navigation to GctlSetVisEnab with False, and 8 and
            ' 10 do the same for both buttons. Scenario 1, and any value not listed, keeps the
            ' buttons as the load result left them.
            Select Case oCleQvda.nTipoScenario
                Case 1 'giornale di prima nota IVA

                Case 2 ' Partite ed Effetti
                    Me.tlbNavigazione.Enabled = False
                    Me.tlbDocumenti.Enabled = False
                Case 3 ' Liquidazione IVA
                    Me.tlbNavigazione.Enabled = False
                    Me.tlbDocumenti.Enabled = False
                Case 4
                    Me.tlbNavigazione.Enabled = False
                    Me.tlbDocumenti.Enabled = False

                Case 5 'controllo prezzi
                    Me.GctlSetVisEnab(Me.tlbNavigazione, False)
                Case 7 'bilancio CEE

                    Me.GctlSetVisEnab(Me.tlbNavigazione, False)
                Case 8  'Coscienza punti operativi

                    Me.GctlSetVisEnab(Me.tlbNavigazione, False)
                    Me.GctlSetVisEnab(Me.tlbDocumenti, False)

                Case 9 'Economato movimenti
                    Me.tlbNavigazione.Enabled = False
                    Me.tlbDocumenti.Enabled = False

                Case 10  'cosapevole

                    Me.GctlSetVisEnab(Me.tlbNavigazione, False)
                    Me.GctlSetVisEnab(Me.tlbDocumenti, False)

                Case 11  'situazione/PN cescienza CA

                    Me.tlbNavigazione.Enabled = False
                    Me.tlbDocumenti.Enabled = False

            End Select

            ' gestione del tipo di documento
            If oCleQvda.lCoddwim > 999 Then
                GctlTipoDoc = " "
            Else
                GctlTipoDoc = NTSCStr(oCleQvda.lCoddwim)
            End If

            Me.GctlSetRoules()
        Catch ex As System.Exception
            Dim strErrore As String = GestError(ex, Me, "", Me.oApp.InfoError, Me.oApp.ErrorLogFile, True)
        End Try

    End Sub


    ''' <summary>
    ''' Rebuilds grvDett's columns from TABELLA. Each dataset column is looked up by name in the
    ''' entity's dimension table, and only columns whose strVisible ends as "S" get a grid column.
    ''' Columns are first collected and formatted in listDett, then added to the view in a second
    ''' pass, all inside BeginInit/EndInit with layout suspended. The function returns True when the
    ''' build completes and False on an empty table or an exception.
    ''' </summary>
    Public Overridable Function CreaGriglia() As Boolean

        Dim dsDime As DataSet = Nothing


        Try

            ' An empty result shows a message and returns False, which makes Apri close the form.
            If Me.dsDett.Tables("TABELLA").Rows.Count = 0 Then
                Me.oApp.MsgBoxErr(Me.oApp.Tr(Me, 129216067607129264, "Non esistono dati con le caratteristiche richieste."))
                Exit Function
            End If

            ' Svuoto la lista delle colonne
            listDett.Clear()


            ' Griglia dei dettagli (modalità inserimento disabilitata).

            grvDett.BeginInit()
            ' The list and the view's columns are both cleared first, so calling this again
            ' rebuilds the grid from scratch instead of adding to earlier columns.
            Me.SuspendLayout()

            ' Svuoto la griglia dal contenuto eventuale della/e colonne.
            grvDett.Columns.Clear()

            ' Holds dataset column positions in the first loop and listDett positions in the
            ' second.
            Dim nColIndex As Integer

            ' Intestazione griglia generata dinamicamente con le colonne del DataSet.
            For nColIndex = 0 To Me.dsDett.Tables("TABELLA").Columns.Count - 1


                ' A matching dimension row supplies type, caption, format and visibility through
                ' SetLogicaProprietaColonne. Otherwise all four are blanked, so values left over
                ' from the previous column do not carry into this one.
                If oCleQvda.RicercaTabdimeFromAlias(NTSCStr(dsDett.Tables("TABELLA").Columns(nColIndex).ColumnName), dsDime) Then
                    oCleQvda.SetLogicaProprietaColonne(dsDime.Tables("TABDIME").Rows(0))
                Else
                    oCleQvda.strTipo = ""
                    oCleQvda.strCaption = ""
                    oCleQvda.strFormat = ""
                    oCleQvda.strVisible = ""
                End If

                ' Called for every column after the properties are set and before strVisible and
                ' strTipo are read. Whatever it leaves in those fields is what decides this
                ' column.
                oCleQvda.RidefinisciSetVarNTSGridColumn()

                ' Example: with three dataset columns of which only the first and third are
                ' visible, listDett gets entries 0 and 1, whose VisibleIndex values are 0 and 2,
                ' taken from the dataset positions.
                If oCleQvda.strVisible = "S" Then
                    With Me.dsDett.Tables("TABELLA").Columns(nColIndex)
                        ' A column that fails to build stops the loop. Columns already collected
                        ' are still added below, and the method still returns True.
                        If Not Me.CreaColonnaGriglia(nColIndex, oCleQvda.strCaption, NTSCStr(.ColumnName)) Then
                            Exit For
                        End If
                    End With

                    ' The new column is the last list entry because SetControlNTSGridColumn
                    ' appended it. The entity fields still describe this same column, which
                    ' SetVarNTSGridColumn relies on.
                    Me.SetVarNTSGridColumn(Me.listDett.Count - 1)
                End If

            Next

            ' The second pass adds the collected columns to the view in list order and stops at
            ' the first one that fails.
            For nColIndex = 0 To Me.listDett.Count - 1
                If Not AddGridControlNTSGridColumn(nColIndex) Then
                    Exit For
                End If
            Next
            ' EndInit and ResumeLayout are reached only on the success path.
            grvDett.EndInit()
            Me.ResumeLayout(False)


            Return True
        Catch ExcErr As System.Exception
            ' The error is logged and the function falls through to its end, returning False.
            Dim strErrore As String = GestError(ExcErr, Me, "", Me.oApp.InfoError, Me.oApp.ErrorLogFile, True)
            Exit Try
        End Try
    End Function


    ''' <summary>
    ''' Creates a read-only column with sorting and filtering off, bound to strFieldName and named
    ''' after it, with visible index i. It hands the column to SetControlNTSGridColumn for storage
    ''' and returns that call's result, or False after logging an exception.
    ''' </summary>
    Public Overridable Function CreaColonnaGriglia(ByVal i As Integer, ByVal strCaption As String, ByVal strFieldName As String) As Boolean

        Try

            ' The shared col field is replaced on every call, so after CreaGriglia finishes it
            ' refers to the last column built.
            Me.col = Nothing
            Me.col = New NTSGridColumn


            With Me.col
                .AppearanceCell.Options.UseBackColor = True
                .AppearanceCell.Options.UseTextOptions = True
                .AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.NoWrap
                .Caption = strCaption
                .Enabled = False
                .FieldName = strFieldName
                .FilterMode = DevExpress.XtraGrid.ColumnFilterMode.DisplayText
                ' Name and FieldName both come from the dataset column name, which is unique
                ' within a DataTable, so no two grid columns share a name.
                .Name = strFieldName
                .NTSRepositoryComboBox = Nothing
                .NTSRepositoryItemCheck = Nothing
                .NTSRepositoryItemMemo = Nothing
                .NTSRepositoryItemText = Nothing
                .OptionsColumn.AllowEdit = False
                .OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.False
                .OptionsColumn.ReadOnly = True
                .OptionsFilter.AllowFilter = False

                .Visible = True
                ' i is the column's position in the dataset, not in listDett, so hidden columns
                ' leave gaps in the visible indexes.
                .VisibleIndex = i

            End With

            If Not SetControlNTSGridColumn(i, Me.col) Then
                Return False
            End If

            Return True

        Catch ex As System.Exception
            Dim strErrore As String = GestError(ex, Me, "", Me.oApp.InfoError, Me.oApp.ErrorLogFile, True)
            Exit Try
        End Try

    End Function

    ''' <summary>
    ''' Appends the column to listDett, so list positions follow the order of the calls. It returns
    ''' False only after logging an exception.
    ''' </summary>
    Public Overridable Function SetControlNTSGridColumn(ByVal i As Integer, ByRef col As NTSGridColumn) As Boolean
        Try
            Me.listDett.Add(col)
            Return True
        Catch ex As System.Exception
            Dim strErrore As String = GestError(ex, Me, "", Me.oApp.InfoError, Me.oApp.ErrorLogFile, True)
            Exit Try
        End Try
    End Function

    ''' <summary>
    ''' Adds listDett entry i to the view's columns. An out-of-range i raises an exception, which is
    ''' logged and returns False; that False ends CreaGriglia's second loop.
    ''' </summary>
    Public Overridable Function AddGridControlNTSGridColumn(ByVal i As Integer) As Boolean
        Try
            Me.grvDett.Columns.Add(Me.listDett(i))
            Return True
        Catch ex As System.Exception
            Dim strErrore As String = GestError(ex, Me, "", Me.oApp.InfoError, Me.oApp.ErrorLogFile, True)
            Exit Try
        End Try
    End Function

    ''' <summary>
    ''' Formats column i according to the entity's current strTipo: "N" as a number with strFormat,
    ''' "S" as text, "D" as a date, and any other value leaves the column as created. It must run
    ''' while the entity fields still describe this column, that is, right after the column is
    ''' built. An exception returns False without being logged.
    ''' </summary>
    Public Overridable Function SetVarNTSGridColumn(ByVal i As Integer) As Boolean
        Try
            If oCleQvda.strTipo = "N" Then
                Me.listDett(i).NTSSetParamNUM(oMenu, oCleQvda.strCaption, oCleQvda.strFormat, 0)
            ElseIf oCleQvda.strTipo = "S" Then
                Me.listDett(i).NTSSetParamSTR(oMenu, oCleQvda.strCaption, 0, True)
            ElseIf oCleQvda.strTipo = "D" Then
                Me.listDett(i).NTSSetParamDATA(oMenu, oCleQvda.strCaption, True)

            End If
            Return True
        Catch ex As System.Exception
            Exit Try
        End Try
    End Function



    ''' <summary>
    ''' Runs InitControls before Apri, because Apri needs the toolbar and grid already configured.
    ''' An exception escaping either call is logged here.
    ''' </summary>
    Public Overridable Sub FRMDWDETT_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try


            Me.InitControls()
            Me.Apri()
        Catch ex As System.Exception
            Dim strErrore As String = GestError(ex, Me, "", Me.oApp.InfoError, Me.oApp.ErrorLogFile, True)
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' On first activation it only resets the cursor that InitControls left as a wait cursor. The
    ''' Finally ensures the reset happens even on the error path.
    ''' </summary>
    Public Overridable Sub FRMDWDETT_ActivatedFirst(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.ActivatedFirst
        Try
            Exit Try
        Catch ex As System.Exception
            Dim strErrore As String = GestError(ex, Me, "", Me.oApp.InfoError, Me.oApp.ErrorLogFile, True)
            Exit Sub
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Disposes the binding source and dataset created in the constructor. Any error during
    ''' disposal is ignored.
    ''' </summary>
    Public Overridable Sub FRMDWDETT_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Try
            dcDett.Dispose()
            dsDett.Dispose()
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Starts the export with no suggested file name.
    ''' </summary>
    Public Overridable Sub tlbExcel_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles tlbExcel.ItemClick
        Try

            Call Me.StampaSuExcel("")

        Catch ex As System.Exception
            Dim strErrore As String = GestError(ex, Me, "", Me.oApp.InfoError, Me.oApp.ErrorLogFile, True)
            Exit Try
        End Try
    End Sub

    ''' <summary>
    ''' Opens the managing program for the selected row; the choice of program is made in
    ''' ApriDocumento.
    ''' </summary>
    Public Overridable Sub tlbDocumenti_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles tlbDocumenti.ItemClick
        Try

            Call Me.ApriDocumento()

        Catch ex As System.Exception
            Dim strErrore As String = GestError(ex, Me, "", Me.oApp.InfoError, Me.oApp.ErrorLogFile, True)
            Exit Try
        End Try
    End Sub

    ''' <summary>
    ''' Opens document navigation for the selected row through ApriNavigDoc.
    ''' </summary>
    Public Overridable Sub tlbNavigazione_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles tlbNavigazione.ItemClick
        Try

            Call Me.ApriNavigDoc()

        Catch ex As System.Exception
            Dim strErrore As String = GestError(ex, Me, "", Me.oApp.InfoError, Me.oApp.ErrorLogFile, True)
            Exit Try
        End Try
    End Sub


    ''' <summary>
    ''' The print button passes 1 to Stampa and the screen-print button passes 0.
    ''' </summary>
    Public Overridable Sub tlbStampa_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles tlbStampa.ItemClick
        Try

            Call Me.Stampa(1)

        Catch ex As System.Exception
            Dim strErrore As String = GestError(ex, Me, "", Me.oApp.InfoError, Me.oApp.ErrorLogFile, True)
            Exit Try
        End Try
    End Sub

    Public Overridable Sub tlbStampaVideo_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles tlbStampaVideo.ItemClick
        Try

            Call Me.Stampa(0)

        Catch ex As System.Exception
            Dim strErrore As String = GestError(ex, Me, "", Me.oApp.InfoError, Me.oApp.ErrorLogFile, True)
            Exit Try
        End Try
    End Sub

    ''' <summary>
    ''' Opens the printer setup for this form through the menu.
    ''' </summary>
    Public Overridable Sub tlbImpostaStampante_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles tlbImpostaStampante.ItemClick
        Me.oMenu.ReportImposta(Me)
    End Sub



    ''' <summary>
    ''' Sends an F1 keystroke so that the help bound to that key is triggered.
    ''' </summary>
    Public Overridable Sub tlbGuida_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles tlbGuida.ItemClick
        SendKeys.Send("{F1}")
    End Sub

    Public Overridable Sub tlbEsci_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles tlbEsci.ItemClick
        Me.Close()
    End Sub

    ''' <summary>
    ''' Opens the print preview of the grid view.
    ''' </summary>
    Public Overridable Sub Stampa(ByVal nDestin As Integer)
        Try

            Me.grvDett.NTSPrintPreview()

        Catch ex As System.Exception
            Dim strErrore As String = GestError(ex, Me, "", Me.oApp.InfoError, Me.oApp.ErrorLogFile, True)
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' Prepares the BSDWDETT.RPT report through ReportPEInit and, for each report job it returns,
    ''' sets the resolved selection formula and runs the job. A Nothing result ends the method
    ''' quietly. The loop runs over the second dimension of the returned array from 1 upward, taking
    ''' the job handle from row 0 and the formula text from row 2.
    ''' </summary>
    Public Overridable Sub StampaCrystalReport(ByVal nDestin As Integer)
        Dim Ind As Integer
        Dim nError As Integer = 0
        Dim strSelect As String = ""
        Dim vetRpt As Object
        Try

            ' Paramentri per settaggio report standard.
            strSelect = ""
            vetRpt = oMenu.ReportPEInit(Me.oApp.Ditta, Me, "BSDWQVDA", "Reports1", " ", 0, nDestin, "BSDWDETT.RPT", False, "Dettaglio", False)
            If vetRpt Is Nothing Then
                Exit Sub
            End If

            For Ind = 1 To UBound(vetRpt, 2)
                nError = oMenu.PESetSelectionFormula(NTSCInt(CType(vetRpt, Array).GetValue(0, Ind)), CrpeResolveFormula(Me, CStr(CType(vetRpt, Array).GetValue(2, Ind)), strSelect))
                nError = oMenu.ReportPEVai(NTSCInt(CType(vetRpt, Array).GetValue(0, Ind)))
            Next Ind

        Catch ex As System.Exception
            Dim strErrore As String = GestError(ex, Me, "", Me.oApp.InfoError, Me.oApp.ErrorLogFile, True)
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' Opens the program that manages the document behind the selected grid row. The program is
    ''' chosen by scenario and, within scenarios 1, 7 and 12, by record type or origin. Each branch
    ''' reads key fields from the current data row and passes them to RunChild as a text key,
    ''' usually "APRI;" followed by zero-padded fields. Scenarios without a branch do nothing.
    ''' </summary>
    Public Overridable Sub ApriDocumento()
        Dim strCampo As String = ""
        Dim dsPadre As DataSet = Nothing
        Dim nAnno As Integer, nNumDoc As Integer, nRevDoc As Integer
        Dim strTipoRecord As String, strSerieDoc As String, strOracle As String
        Dim strOrigineCa As String
        Dim oCldp As CLE__CLDP
        Try

            ' Apre il documento selezionato.
            Select Case oCleQvda.nTipoScenario
                Case 1 ' Giornale di prima nota IVA

                    ' Scenario 1 reads type, year, series and number. A zero document number means
                    ' the row has no document, so nothing opens.
                    strTipoRecord = NTSCStr(Me.grvDett.NTSGetCurrentDataRow.Item("tipo_record"))
                    nAnno = NTSCInt(Me.grvDett.NTSGetCurrentDataRow.Item("anno"))
                    strSerieDoc = NTSCStr(Me.grvDett.NTSGetCurrentDataRow.Item("serie_doc"))
                    nNumDoc = NTSCInt(Me.grvDett.NTSGetCurrentDataRow.Item("numero_doc"))
                    If nNumDoc = 0 Then
                        Exit Sub
                    End If
                    Select Case strTipoRecord
                        Case "O", "R", "Y", "H"
                            ' For order-type records, anno_ord replaces anno when the
                            ' TipoDataOrdini option is 0 and the row has a non-zero anno_ord. Any
                            ' other option value keeps anno.
                            Dim nAnnoDoc As Integer = NTSCInt(Me.oMenu.GetSettingBus("BSDWGEND", "OPZIONI", ".", "TipoDataOrdini", "0", " ", "0"))
                            If nAnnoDoc = 0 AndAlso NTSCInt(Me.grvDett.NTSGetCurrentDataRow.Item("anno_ord")) <> 0 Then
                                nAnno = NTSCInt(Me.grvDett.NTSGetCurrentDataRow.Item("anno_ord"))
                            End If
                            ' Retail and other documents build the same key and open the same
                            ' orders program; only the translation entry of the window title
                            ' differs. Example: type "O", year 24, series "A" and number 197 give
                            ' "APRI;O;0024;A;000000197;".
                            If Me.oCleQvda.IsDocRetail(DittaCorrente, strTipoRecord, nAnno, strSerieDoc, nNumDoc) Then
                                strCampo = "APRI;" & strTipoRecord & ";" & Strings.Right("0000" & NTSCStr(nAnno), 4) & ";" & strSerieDoc & ";" & Strings.Right("000000000" & NTSCStr(nNumDoc), 9) & ";"
                                Call Me.oMenu.RunChild("BSORGSOR", "CLSORGSOR", Me.oApp.Tr(Me, 130021083215123606, "Gestione Ordini/Impegni"), DittaCorrente, "", "", CType(Nothing, CLE__CLDP), strCampo, True, True)
                            Else
                                strCampo = "APRI;" & strTipoRecord & ";" & Strings.Right("0000" & NTSCStr(nAnno), 4) & ";" & strSerieDoc & ";" & Strings.Right("000000000" & NTSCStr(nNumDoc), 9) & ";"
                                Call Me.oMenu.RunChild("BSORGSOR", "CLSORGSOR", Me.oApp.Tr(Me, 129215841445977119, "Gestione Ordini/Impegni"), DittaCorrente, "", "", CType(Nothing, CLE__CLDP), strCampo, True, True)
                            End If
                        ' Types D, K and P open deferred invoicing with the same key layout.
                        Case "D", "K", "P"
                            strCampo = "APRI;" & strTipoRecord & ";" & Strings.Right("0000" & NTSCStr(nAnno), 4) & ";" & strSerieDoc & ";" & Strings.Right("000000000" & NTSCStr(nNumDoc), 9) & ";"
                            Call Me.oMenu.RunChild("BSVEFDIN", "CLSVEFDIN", Me.oApp.Tr(Me, 129215842621506053, "Fatturazione differita interattiva"), DittaCorrente, "", "", CType(Nothing, CLE__CLDP), strCampo, True, True)
                        ' Every other record type opens the general documents program, again with
                        ' the same key in both retail outcomes.
                        Case Else
                            If Me.oCleQvda.IsDocRetail(DittaCorrente, strTipoRecord, nAnno, strSerieDoc, nNumDoc) Then
                                strCampo = "APRI;" & strTipoRecord & ";" & Strings.Right("0000" & NTSCStr(nAnno), 4) & ";" & strSerieDoc & ";" & Strings.Right("000000000" & NTSCStr(nNumDoc), 9) & ";"
                                Call Me.oMenu.RunChild("BSVEBOLL", "CLSVEBOLL", Me.oApp.Tr(Me, 130021083472311106, "Gestione Documenti"), DittaCorrente, "", "", CType(Nothing, CLE__CLDP), strCampo, True, True)
                            Else
                                strCampo = "APRI;" & strTipoRecord & ";" & Strings.Right("0000" & NTSCStr(nAnno), 4) & ";" & strSerieDoc & ";" & Strings.Right("000000000" & NTSCStr(nNumDoc), 9) & ";"
                                Call Me.oMenu.RunChild("BSVEBOLL", "CLSVEBOLL", Me.oApp.Tr(Me, 129215844012983543, "Gestione Documenti"), DittaCorrente, "", "", CType(Nothing, CLE__CLDP), strCampo, True, True)
                            End If
                    End Select

                Case 5, 10 'Controllo prezzi o Cosapevole
                    ' Offers in scenarios 5 and 10 add the revision as a fourth key field. PadLeft
                    ' on an empty string only produces the zero prefix, so number 15 with revision
                    ' 2 gives "000000015;000000002;".
                    nAnno = NTSCInt(Me.grvDett.NTSGetCurrentDataRow.Item("anno_off"))
                    strSerieDoc = NTSCStr(Me.grvDett.NTSGetCurrentDataRow.Item("serie_off"))
                    nNumDoc = NTSCInt(Me.grvDett.NTSGetCurrentDataRow.Item("numero_off"))
                    nRevDoc = NTSCInt(Me.grvDett.NTSGetCurrentDataRow.Item("revisione_off"))
                    strCampo = _
"APRI;" & _
Strings.Right("".PadLeft(4, "0"c) & NTSCStr(nAnno), 4) & ";" & _
strSerieDoc & ";" & _
Strings.Right("".PadLeft(9, "0"c) & NTSCStr(nNumDoc), 9) & ";" & _
Strings.Right("".PadLeft(9, "0"c) & NTSCStr(nRevDoc), 9) & ";"

                    Call Me.oMenu.RunChild("BSCRGSOF", "CLSCRGSOF", Me.oApp.Tr(Me, 129215845319300423, "Gestione Offerte"), DittaCorrente, "", "", CType(Nothing, CLE__CLDP), strCampo, True, True)

                Case 7
                    ' Scenario 7 dispatches on origineca: A and O open the analytic entry by
                    ' rigaoff, C opens the accounting entry and M the warehouse document. Any
                    ' other origin does nothing.
                    strOrigineCa = NTSCStr(Me.grvDett.NTSGetCurrentDataRow.Item("origineca"))
                    Select Case strOrigineCa
                        ' --- coge offerta ---
                        Case "A", "O"
                            ' The row id is appended as plain text with no padding, for example 35
                            ' gives "APRI;35".
                            strCampo = "APRI;" & NTSCInt(Me.grvDett.NTSGetCurrentDataRow.Item("rigaoff"))
                            Call Me.oMenu.RunChild("BSCIPRIA", "CLSCIPRIA", Me.oApp.Tr(Me, 129215847533163767, "Gestione Prima Nota di Contabilità Analitica"), DittaCorrente, "", "", CType(Nothing, CLE__CLDP), strCampo, True, True)

                            ' --- prima nota contabile ---
                        Case "C"
                            ' The cause lookup fills dsPadre, and the accounting entry opens only
                            ' when TABCAUC has at least one row. The key has a colon after APRI,
                            ' then the short date and the register number padded to six digits,
                            ' for example 42 gives "000042".
                            Me.oCleQvda.GetCausaleIva(NTSCStr(Me.grvDett.NTSGetCurrentDataRow.Item("ditta")), NTSCStr(Me.grvDett.NTSGetCurrentDataRow.Item("data")), NTSCStr(Me.grvDett.NTSGetCurrentDataRow.Item("numregcg")), dsPadre)
                            If dsPadre.Tables("TABCAUC").Rows.Count > 0 Then

                                ' Apertura in modifica impostando il codice restituito.
                                strCampo = "APRI:" & NTSCStr(NTSCDate(Me.grvDett.NTSGetCurrentDataRow.Item("data")).ToShortDateString) & ";" & Format(NTSCInt(Me.grvDett.NTSGetCurrentDataRow.Item("numregcg")), "000000")
                                Call Me.oMenu.RunChild("BSCGPRIN", "CLSCGPRIN", Me.oApp.Tr(Me, 129215849167299977, "Gestione Prima Nota"), DittaCorrente, "", "", CType(Nothing, CLE__CLDP), strCampo, True, True)

                            End If

                            ' --- mov. Magazzino ---
                        Case "M"

                            ' A tipo_record of "U" is passed on as "T", and every other type is
                            ' used unchanged. The key joins type, four-digit year, series and
                            ' nine-digit number with commas instead of semicolons.
                            strTipoRecord = NTSCStr(IIf(NTSCStr(Me.grvDett.NTSGetCurrentDataRow.Item("tipo_record")) = "U", "T", NTSCStr(Me.grvDett.NTSGetCurrentDataRow.Item("tipo_record"))))

                            nAnno = NTSCInt(Me.grvDett.NTSGetCurrentDataRow.Item("anno"))
                            strSerieDoc = NTSCStr(Me.grvDett.NTSGetCurrentDataRow.Item("serie_doc"))
                            nNumDoc = NTSCInt(Me.grvDett.NTSGetCurrentDataRow.Item("numero_doc"))

                            strOracle = NTSCStr(IIf(NTSCStr(Me.grvDett.NTSGetCurrentDataRow.Item("tipo_record")) = "U", "T", NTSCStr(Me.grvDett.NTSGetCurrentDataRow.Item("tipo_record")))) & "," & _
                            Strings.Right("0000" & NTSCStr(Me.grvDett.NTSGetCurrentDataRow.Item("anno")), 4) & "," & _
                            NTSCStr(Me.grvDett.NTSGetCurrentDataRow.Item("serie_doc")) & "," & _
                            Strings.Right("000000000" & NTSCStr(Me.grvDett.NTSGetCurrentDataRow.Item("numero_doc")), 9)


                            ' Both outcomes of the retail test open the documents program with the
                            ' same key; only the title's translation entry differs.
                            If Me.oCleQvda.IsDocRetail(DittaCorrente, strTipoRecord, nAnno, strSerieDoc, nNumDoc) Then
                                strCampo = "APRI;" & strOracle
                                Call Me.oMenu.RunChild("BSVEBOLL", "CLSVEBOLL", Me.oApp.Tr(Me, 130021083577154856, "Gestione Documenti"), DittaCorrente, "", "", CType(Nothing, CLE__CLDP), strCampo, True, True)
                            Else
                                strCampo = "APRI;" & strOracle
                                Call Me.oMenu.RunChild("BSVEBOLL", "CLSVEBOLL", Me.oApp.Tr(Me, 129215864089177361, "Gestione Documenti magazzino"), DittaCorrente, "", "", CType(Nothing, CLE__CLDP), strCampo, True, True)
                            End If
                    End Select
                ' Scenario 8 first checks that TABELLA has rows. It then looks up the cause by
                ' company, registration date and number, and opens the accounting entry only if
                ' TABCAUC is not empty.
                Case 8
                    ' Controllo presenza righe nel Dataset
                    If Me.dsDett.Tables("TABELLA").Rows.Count = 0 Then
                        Exit Sub
                    End If
                    Dim strDataReg As String = NTSCStr(Me.grvDett.NTSGetCurrentDataRow.Item("data_reg"))
                    Dim nNumReg As Integer = NTSCInt(Me.grvDett.NTSGetCurrentDataRow.Item("numregcg"))
                    Me.oCleQvda.GetCausaleIvaJoin(NTSCStr(Me.grvDett.NTSGetCurrentDataRow.Item("ditta")), NTSCStr(Me.grvDett.NTSGetCurrentDataRow.Item("data_reg")), NTSCStr(Me.grvDett.NTSGetCurrentDataRow.Item("numregcg")), dsPadre)

                    ' Rebuilds the date as day/month/year with two-digit day and month, for
                    ' example day 7 and month 3 give "07" and "03". The result is parsed again to
                    ' produce the short date in the key.
                    strDataReg = Strings.Right("00" & NTSCDate(strDataReg).Day, 2) & "/" & Strings.Right("00" & Month(NTSCDate(strDataReg)), 2) & "/" & Strings.Right("00" & Year(NTSCDate(strDataReg)), 4)

                    If dsPadre.Tables("TABCAUC").Rows.Count > 0 Then

                        ' Apertura in modifica impostando il codice restituito.
                        strCampo = "APRI:" & NTSCStr(NTSCDate(strDataReg).ToShortDateString) & ";" & Format(NTSCInt(nNumReg), "000000")
                        Call Me.oMenu.RunChild("BSCGPRIN", "CLSCGPRIN", Me.oApp.Tr(Me, 129215890601546994, "Gestione Prima Nota"), DittaCorrente, "", "", CType(Nothing, CLE__CLDP), strCampo, True, True)

                    End If

                ' Scenario 12 sends STPN and STPA keys to FRMCXPRIA for origins C and A, the
                ' comma-joined document key to the documents program for origin M, and idlavmano
                ' to FRMCXLAVM for origin O. Other origins do nothing.
                Case 12

                    strOrigineCa = NTSCStr(Me.grvDett.NTSGetCurrentDataRow.Item("origineca"))
                    Select Case strOrigineCa
                        ' --- Prima nota contabile ---
                        Case "C"
                            ' Key layout: STPN, the short date, the register number in six digits,
                            ' and the row number as plain text.
                            strCampo = "STPN;" & NTSCStr(NTSCDate(Me.grvDett.NTSGetCurrentDataRow.Item("data")).ToShortDateString) & _
                            ";" & Format(NTSCInt(Me.grvDett.NTSGetCurrentDataRow.Item("numregcg")), "000000") & ";" & NTSCStr(Me.grvDett.NTSGetCurrentDataRow.Item("riga"))

                            Call Me.oMenu.RunChild("SytaVan", "FRMCXPRIA", Me.oApp.Tr(Me, 130003234746064338, "Gestione Prima Nota CA"), DittaCorrente, "", "BNCXPRIA", CType(Nothing, CLE__CLDP), strCampo, True, True)

                            ' --- Offerta documentale ---
                        Case "A"
                            ' Analytic offer rows pass rigaoff padded to nine digits, for example
                            ' 35 gives "000000035".
                            strCampo = "STPA;" & Format(NTSCInt(Me.grvDett.NTSGetCurrentDataRow.Item("rigaoff")), "000000000")
                            Call Me.oMenu.RunChild("SytaVan", "FRMCXPRIA", Me.oApp.Tr(Me, 129451921270923829, "Gestione prima nota CA DC"), DittaCorrente, "", "BNCXPRIA", CType(Nothing, CLE__CLDP), strCampo, True, True)

                            ' --- mov. Magazzino ---
                        Case "M"

                            ' As in scenario 7, "U" becomes "T" and the comma-separated key is
                            ' built from type, year, series and number.
                            strTipoRecord = NTSCStr(IIf(NTSCStr(Me.grvDett.NTSGetCurrentDataRow.Item("tipo_record")) = "U", "T", NTSCStr(Me.grvDett.NTSGetCurrentDataRow.Item("tipo_record"))))
                            nAnno = NTSCInt(Me.grvDett.NTSGetCurrentDataRow.Item("anno"))
                            strSerieDoc = NTSCStr(Me.grvDett.NTSGetCurrentDataRow.Item("serie_doc"))
                            nNumDoc = NTSCInt(Me.grvDett.NTSGetCurrentDataRow.Item("numero_doc"))

                            strOracle = NTSCStr(IIf(NTSCStr(Me.grvDett.NTSGetCurrentDataRow.Item("tipo_record")) = "U", "T", NTSCStr(Me.grvDett.NTSGetCurrentDataRow.Item("tipo_record")))) & "," & _
                            Strings.Right("0000" & NTSCStr(Me.grvDett.NTSGetCurrentDataRow.Item("anno")), 4) & "," & _
                            NTSCStr(Me.grvDett.NTSGetCurrentDataRow.Item("serie_doc")) & "," & _
                            Strings.Right("000000000" & NTSCStr(Me.grvDett.NTSGetCurrentDataRow.Item("numero_doc")), 9)

                            If Me.oCleQvda.IsDocRetail(DittaCorrente, strTipoRecord, nAnno, strSerieDoc, nNumDoc) Then
                                strCampo = "APRI;" & strOracle
                                Call Me.oMenu.RunChild("BSVEBOLL", "CLSVEBOLL", Me.oApp.Tr(Me, 130021083730904856, "Gestione Documenti magazzino"), DittaCorrente, "", "", CType(Nothing, CLE__CLDP), strCampo, True, True)
                            Else
                                strCampo = "APRI;" & strOracle
                                Call Me.oMenu.RunChild("BSVEBOLL", "CLSVEBOLL", Me.oApp.Tr(Me, 130003236776220588, "Gestione Documenti magazzino"), DittaCorrente, "", "", CType(Nothing, CLE__CLDP), strCampo, True, True)
                            End If

                            ' --- mav. Manodopera ---
                        Case "O"
                            'tipo_record chiave, tabella TMOVMAPD, pk: ottenuta dalla chiave del record madre 
                            ' (gestione richiamo della maschera in riga)
                            strCampo = "APRI;" & NTSCStr(Me.grvDett.NTSGetCurrentDataRow.Item("idlavmano"))
                            Call Me.oMenu.RunChild("SytaVan", "FRMCXLAVM", Me.oApp.Tr(Me, 130003237034970588, "Gestione manodopera/timesheet"), DittaCorrente, "", "BNCXLAVM", CType(Nothing, CLE__CLDP), strCampo, True, True)

                    End Select

                ' Scenario 13 passes its key in a new CLE__CLDP's strParam, and the text key
                ' argument of RunChild is left empty.
                Case 13
                    'TICKET 12636-2009 - Ticket manodopera contabile analitica - PDF TS
                    oCldp = New CLE__CLDP
                    oCldp.strParam = "APRI;" & NTSCStr(Me.grvDett.NTSGetCurrentDataRow.Item("id_lavmano"))
                    Call Me.oMenu.RunChild("SytaVan", "FRMCXLAVM", Me.oApp.Tr(Me, 129427604273764041, "Timesheet analitica"), DittaCorrente, "", "BNCXLAVM", oCldp, "", True, True)
            End Select

        Catch ex As System.Exception
            Dim strErrore As String = GestError(ex, Me, "", Me.oApp.InfoError, Me.oApp.ErrorLogFile, True)
            Exit Sub
        End Try
    End Sub


    ''' <summary>
    ''' Exports the grid to an .xls file chosen in a save dialog, after TestValori confirms the cell
    ''' count fits. Cancelling the dialog or returning an empty file name ends the method without
    ''' writing anything. strNomeFilePredefinito only pre-fills the name in the dialog.
    ''' </summary>
    Public Overridable Sub StampaSuExcel(ByVal strNomeFilePredefinito As String)
        Dim strNomeFile As String = ""
        Try
            If Me.TestValori() = False Then
                Exit Sub
            End If

            ' Imposta proprietà antani:
            SaveFileDialog1.CheckFileExists = False
            SaveFileDialog1.ShowHelp = False
            SaveFileDialog1.DefaultExt = "XLS"
            SaveFileDialog1.Title = Me.oApp.Tr(Me, 129219554309292562, "Esporta Excel")
            SaveFileDialog1.Filter = "File Excel (*.xls)|*.xls"

            ' Legge ultima directory usata come directory iniziale.
            SaveFileDialog1.InitialDirectory = Me.oApp.AscDir
            SaveFileDialog1.FileName = strNomeFilePredefinito

            ' Imposto il percorso base di partenza precedentemente memorizzato.
            SaveFileDialog1.oMenu = oMenu

            ' Seleziona solo un file
            If SaveFileDialog1.ShowDialog() = Windows.Forms.DialogResult.Cancel Then
                Exit Sub
            End If

            ' Prova a scrivere il file su disco.
            If SaveFileDialog1.FileName <> "" Then
                strNomeFile = SaveFileDialog1.FileName
            Else
                Exit Sub
            End If

            ' Writes from the grid view, so the file follows the columns shown in grvDett; the
            ' second argument is passed as True.
            Me.grvDett.NTSExportXLS(strNomeFile, True)


        Catch ex As System.Exception
            Dim strErrore As String = GestError(ex, Me, "", Me.oApp.InfoError, Me.oApp.ErrorLogFile, True)
            Exit Sub
        End Try
    End Sub


    ''' <summary>
    ''' Opens document navigation (BS__FLDO) for the selected row. Every key is "APRI;" followed by
    ''' fixed-width fields separated by semicolons: a one-character type, a four-digit year, the
    ''' series, a nine-digit number, further numbers, a ten-character date and a final digit that
    ''' differs by branch. Branches are chosen by scenario and then by record type or origin;
    ''' scenarios without a branch do nothing.
    ''' </summary>
    Public Overridable Sub ApriNavigDoc()
        Dim strTipoRecord As String, nAnno As Integer, nNumDoc As Integer, strSerieDoc As String
        Dim nRevDoc As Integer, nLeadId As Integer
        Dim strCampo As String = ""
        Dim dsPadre As DataSet = Nothing
        Dim strOrigineCa As String
        Dim nAnnoPar As Integer, strAlfaPar As String, nNumPar As Integer
        Try


            Select Case oCleQvda.nTipoScenario
                Case 1
                    strTipoRecord = NTSCStr(Me.grvDett.NTSGetCurrentDataRow.Item("tipo_record"))
                    nAnno = NTSCInt(Me.grvDett.NTSGetCurrentDataRow.Item("anno"))
                    strSerieDoc = NTSCStr(Me.grvDett.NTSGetCurrentDataRow.Item("serie_doc"))
                    nNumDoc = NTSCInt(Me.grvDett.NTSGetCurrentDataRow.Item("numero_doc"))
                    ' A blank record type means the row has no document to navigate to.
                    If Trim(strTipoRecord) = "" Then
                        Exit Sub
                    End If
                    Select Case strTipoRecord
                        ' Order-type records take the year from anno and end the key with 1.
                        ' Right(" " & type, 1) keeps one character, so "" becomes " " and "AB"
                        ' becomes "B". The date is left-padded with spaces to ten characters.
                        Case "O", "R", "Y", "H"
                            '"APRI","TIPOR", tipo_record "18", "ANNO    ", anno "10", "SERIE", serie_doc "00", "MAGAZZ", "NUMERO DOC  ", numero_doc "0000197", "REVISIONE", "NUMERO REG", "DATA REG VAR", "DATA REG FIX", "ANNO FATTURA", "ALFA FATTURA", "NUMERO FATTURA", "PAG"
                            strCampo = _
                            "APRI;" & _
                            Strings.Right(" " & strTipoRecord, 1) & ";" & _
                            Strings.Right("0000" & NTSCStr(nAnno), 4) & ";" & _
                            strSerieDoc.PadLeft(1) & ";" & _
                            Strings.Right("000000000" & NTSCStr(nNumDoc), 9) & ";000000000;" & _
                            Strings.Right("          " & NTSCDate(Me.grvDett.NTSGetCurrentDataRow.Item("data")).ToShortDateString, 10) & ";000000000;0000;0000; ;000000000;0000;1"
                            ' The key travels in RunChild's text argument, and no parameter object
                            ' is passed.
                            Call Me.oMenu.RunChild("BS__FLDO", "CLS__FLDO", Me.oApp.Tr(Me, 129215895103688529, "Navigazione Documentale"), DittaCorrente, "", "", CType(Nothing, CLE__CLDP), strCampo, True, True)
                        ' D and K take the year from the row's date instead of anno and end the
                        ' key with 4. All other types build the key the same way but end with 2.
                        Case "D", "K"
                            strCampo = _
                            "APRI;" & _
                            Strings.Right(" " & strTipoRecord, 1) & ";" & _
                            Strings.Right("0000" & NTSCStr(Year(NTSCDate(Me.grvDett.NTSGetCurrentDataRow.Item("data")))), 4) & ";" & _
                            strSerieDoc.PadLeft(1) & ";" & _
                            Strings.Right("000000000" & NTSCStr(nNumDoc), 9) & ";000000000;" & _
                            Strings.Right("          " & NTSCDate(Me.grvDett.NTSGetCurrentDataRow.Item("data")).ToShortDateString, 10) & ";000000000;0000;0000; ;000000000;0000;4"

                            Call Me.oMenu.RunChild("BS__FLDO", "CLS__FLDO", Me.oApp.Tr(Me, 129215895515544299, "Navigazione Documentale"), DittaCorrente, "", "", CType(Nothing, CLE__CLDP), strCampo, True, True)
                        Case Else
                            strCampo = _
                            "APRI;" & _
                            Strings.Right(" " & strTipoRecord, 1) & ";" & _
                            Strings.Right("0000" & NTSCStr(Year(NTSCDate(Me.grvDett.NTSGetCurrentDataRow.Item("data")))), 4) & ";" & _
                            strSerieDoc.PadLeft(1) & ";" & _
                            Strings.Right("000000000" & NTSCStr(nNumDoc), 9) & ";000000000;" & _
                            Strings.Right("          " & NTSCDate(Me.grvDett.NTSGetCurrentDataRow.Item("data")).ToShortDateString, 10) & ";000000000;0000;0000; ;000000000;0000;2"

                            Call Me.oMenu.RunChild("BS__FLDO", "CLS__FLDO", Me.oApp.Tr(Me, 129215896020243457, "Navigazione Documentale"), DittaCorrente, "", "", CType(Nothing, CLE__CLDP), strCampo, True, True)
                    End Select

                Case 5, 10 'Controllo prezzi e Cosapevole

                    ' Offers use "!" as the type and add the lead code and the revision. The date
                    ' field is ten spaces and the key ends with 7, so year 24 and lead 8 give
                    ' "0024" and "000000008".
                    strTipoRecord = "!"
                    nAnno = NTSCInt(Me.grvDett.NTSGetCurrentDataRow.Item("anno_off"))
                    strSerieDoc = NTSCStr(Me.grvDett.NTSGetCurrentDataRow.Item("serie_off"))
                    nNumDoc = NTSCInt(Me.grvDett.NTSGetCurrentDataRow.Item("numero_off"))
                    nRevDoc = NTSCInt(Me.grvDett.NTSGetCurrentDataRow.Item("revisione_off"))

                    nLeadId = NTSCInt(Me.grvDett.NTSGetCurrentDataRow.Item("cod_lead"))

                    strCampo = _
                    "APRI;" & _
                    "!;" & _
                    Strings.Right("".PadLeft(4, "0"c) & NTSCStr(nAnno), 4) & ";" & _
                    strSerieDoc.PadLeft(1) & ";" & _
                    Strings.Right("".PadLeft(9, "0"c) & NTSCStr(nNumDoc), 9) & ";" & _
                    Strings.Right("".PadLeft(9, "0"c) & NTSCStr(nLeadId), 9) & ";" & _
                    "".PadLeft(10, " "c) & ";" & _
                    Strings.Right("".PadLeft(9, "0"c) & NTSCStr(nRevDoc), 9) & ";" & _
                    "".PadLeft(4, "0"c) & ";" & _
                    "".PadLeft(4, "0"c) & "; ;" & _
                    "".PadLeft(9, "0"c) & ";" & _
                    "".PadLeft(4, "0"c) & ";7"

                    Call Me.oMenu.RunChild("BS__FLDO", "CLS__FLDO", Me.oApp.Tr(Me, 129215897098254713, "Navigazione Documentale"), DittaCorrente, "", "", CType(Nothing, CLE__CLDP), strCampo, True, True)

                Case 7
                    strTipoRecord = NTSCStr(Me.grvDett.NTSGetCurrentDataRow.Item("tipo_record"))
                    nAnno = NTSCInt(Me.grvDett.NTSGetCurrentDataRow.Item("anno"))
                    strSerieDoc = NTSCStr(Me.grvDett.NTSGetCurrentDataRow.Item("serie_doc"))
                    nNumDoc = NTSCInt(Me.grvDett.NTSGetCurrentDataRow.Item("numero_doc"))
                    strOrigineCa = NTSCStr(Me.grvDett.NTSGetCurrentDataRow.Item("origineca"))

                    Select Case strOrigineCa
                        ' The accounting origin looks up the entry by rigaoff through GetPrinot.
                        ' When PRINOT has a row, the key gets blank document fields, the
                        ' registration date and number, a fixed 0001, and the item year, letter
                        ' and number, ending with 5.
                        Case "C"
                            'tipoR = "I", chiave, tabella TPRINOT, pk: anno, num protocollo
                            'Tipo_record, Anno registrazione, progressivo registrazione
                            Me.oCleQvda.GetPrinot(NTSCStr(Me.grvDett.NTSGetCurrentDataRow.Item("ditta")), NTSCStr(Me.grvDett.NTSGetCurrentDataRow.Item("rigaoff")), dsPadre)
                            If dsPadre.Tables("PRINOT").Rows.Count > 0 Then
                                nAnnoPar = NTSCInt(dsPadre.Tables("PRINOT").Rows(0).Item("pn_annpar"))
                                strAlfaPar = NTSCStr(dsPadre.Tables("PRINOT").Rows(0).Item("pn_alfpar"))
                                nNumPar = NTSCInt(dsPadre.Tables("PRINOT").Rows(0).Item("pn_numpar"))
                                strCampo = "APRI; ;0000; ;000000000;000000000;" & Strings.Right("          " & NTSCDate(dsPadre.Tables("PRINOT").Rows(0).Item("pn_datreg")).ToShortDateString, 10) & ";" & Strings.Right("000000000" & NTSCStr(dsPadre.Tables("PRINOT").Rows(0).Item("pn_numreg")), 9) & ";0001;" & Strings.Right("0000" & NTSCStr(nAnnoPar), 4) & ";" & Strings.Right(" " & strAlfaPar, 1) & ";" & Strings.Right("000000000" & NTSCStr(nNumPar), 9) & ";0000;5"
                                Call Me.oMenu.RunChild("BS__FLDO", "CLS__FLDO", Me.oApp.Tr(Me, 129215974885240844, "Navigazione Documentale"), DittaCorrente, "", "", CType(Nothing, CLE__CLDP), strCampo, True, True)
                            End If

                        ' Analytic and offer origins show a message saying the function is not
                        ' supported and open nothing.
                        Case "O", "A"
                            Me.oApp.MsgBoxErr(Me.oApp.Tr(Me, 129215988664892444, "Funzionalità non supportata per questo tipo di dato."))
                            Exit Sub

                        ' The warehouse origin uses the same D/K-versus-other split as scenario 1,
                        ' with the year taken from the date.
                        Case "M"
                            Select Case strTipoRecord
                                Case "D", "K"
                                    strCampo = _
                                    "APRI;" & _
                                    Strings.Right(" " & strTipoRecord, 1) & ";" & _
                                    Strings.Right("0000" & NTSCStr(Year(NTSCDate(Me.grvDett.NTSGetCurrentDataRow.Item("data")))), 4) & ";" & _
                                    strSerieDoc.PadLeft(1) & ";" & _
                                    Strings.Right("000000000" & NTSCStr(nNumDoc), 9) & ";000000000;" & _
                                    Strings.Right("          " & NTSCDate(Me.grvDett.NTSGetCurrentDataRow.Item("data")).ToShortDateString, 10) & ";000000000;0000;0000; ;000000000;0000;4"

                                    Call Me.oMenu.RunChild("BS__FLDO", "CLS__FLDO", Me.oApp.Tr(Me, 129215978968465044, "Navigazione Documentale"), DittaCorrente, "", "", CType(Nothing, CLE__CLDP), strCampo, True, True)
                                Case Else
                                    strCampo = _
                                    "APRI;" & _
                                    Strings.Right(" " & strTipoRecord, 1) & ";" & _
                                    Strings.Right("0000" & NTSCStr(Year(NTSCDate(Me.grvDett.NTSGetCurrentDataRow.Item("data")))), 4) & ";" & _
                                    strSerieDoc.PadLeft(1) & ";" & _
                                    Strings.Right("000000000" & NTSCStr(nNumDoc), 9) & ";000000000;" & _
                                    Strings.Right("          " & NTSCDate(Me.grvDett.NTSGetCurrentDataRow.Item("data")).ToShortDateString, 10) & ";000000000;0000;0000; ;000000000;0000;2"

                                    Call Me.oMenu.RunChild("BS__FLDO", "CLS__FLDO", Me.oApp.Tr(Me, 129215979289924644, "Navigazione Documentale"), DittaCorrente, "", "", CType(Nothing, CLE__CLDP), strCampo, True, True)
                            End Select
                    End Select

                ' Scenario 8 builds the accounting key straight from the row: registration date
                ' and number, num_ri in four digits, and the item year and letter. numregcg also
                ' fills the nine-digit field before the closing "0000;5".
                Case 8
                    strCampo = "APRI; ;0000; ;000000000;000000000;" & Strings.Right("          " & NTSCDate(Me.grvDett.NTSGetCurrentDataRow.Item("data_reg")).ToShortDateString, 10) & ";" & Strings.Right("000000000" & NTSCStr(Me.grvDett.NTSGetCurrentDataRow.Item("numregcg")), 9) & ";" & _
                    Strings.Right("0000" & NTSCStr(Me.grvDett.NTSGetCurrentDataRow.Item("num_ri")), 4) & ";" & _
                    Strings.Right("0000" & NTSCStr(Me.grvDett.NTSGetCurrentDataRow.Item("anno_part")), 4) & ";" & _
                    Strings.Right(" " & NTSCStr(Me.grvDett.NTSGetCurrentDataRow.Item("alfa_part")), 1) & ";" & _
                    Strings.Right("000000000" & NTSCStr(Me.grvDett.NTSGetCurrentDataRow.Item("numregcg")), 9) & ";0000;5"

                    Call Me.oMenu.RunChild("BS__FLDO", "CLS__FLDO", Me.oApp.Tr(Me, 129215981979844844, "Navigazione Documentale"), DittaCorrente, "", "", CType(Nothing, CLE__CLDP), strCampo, True, True)


                ' Scenario 12 follows scenario 7, except that the accounting lookup uses
                ' GetPrinotCADC with numero_reg instead of GetPrinot with rigaoff.
                Case 12
                    strTipoRecord = NTSCStr(Me.grvDett.NTSGetCurrentDataRow.Item("tipo_record"))
                    nAnno = NTSCInt(Me.grvDett.NTSGetCurrentDataRow.Item("anno"))
                    strSerieDoc = NTSCStr(Me.grvDett.NTSGetCurrentDataRow.Item("serie_doc"))
                    nNumDoc = NTSCInt(Me.grvDett.NTSGetCurrentDataRow.Item("numero_doc"))
                    strOrigineCa = NTSCStr(Me.grvDett.NTSGetCurrentDataRow.Item("origineca"))
                    Select Case strOrigineCa
                        Case "C"
                            'tipoR = "I", chiave, tabella TPRINOT, pk: anno, num protocollo
                            'Tipo_record, Anno registrazione, progressivo registrazione
                            Me.oCleQvda.GetPrinotCADC(NTSCStr(Me.grvDett.NTSGetCurrentDataRow.Item("ditta")), NTSCStr(Me.grvDett.NTSGetCurrentDataRow.Item("numero_reg")), dsPadre)
                            If dsPadre.Tables("PRINOT").Rows.Count > 0 Then
                                nAnnoPar = NTSCInt(dsPadre.Tables("PRINOT").Rows(0).Item("pn_annpar"))
                                strAlfaPar = NTSCStr(dsPadre.Tables("PRINOT").Rows(0).Item("pn_alfpar"))
                                nNumPar = NTSCInt(dsPadre.Tables("PRINOT").Rows(0).Item("pn_numpar"))
                                strCampo = "APRI; ;0000; ;000000000;000000000;" & Strings.Right("          " & NTSCDate(dsPadre.Tables("PRINOT").Rows(0).Item("pn_datreg")).ToShortDateString, 10) & ";" & Strings.Right("000000000" & NTSCStr(dsPadre.Tables("PRINOT").Rows(0).Item("pn_numreg")), 9) & ";0001;" & Strings.Right("0000" & NTSCStr(nAnnoPar), 4) & ";" & Strings.Right(" " & strAlfaPar, 1) & ";" & Strings.Right("000000000" & NTSCStr(nNumPar), 9) & ";0000;5"
                                Call Me.oMenu.RunChild("BS__FLDO", "CLS__FLDO", Me.oApp.Tr(Me, 130003207465836663, "Navigazione Documentale"), DittaCorrente, "", "", CType(Nothing, CLE__CLDP), strCampo, True, True)
                            End If
                        Case "O", "A"
                            Me.oApp.MsgBoxErr(Me.oApp.Tr(Me, 130003207498651893, "Funzionalità non supportata per questo tipo di dato."))
                            Exit Sub
                        Case "M"
                            Select Case strTipoRecord
                                Case "D", "K"
                                    strCampo = _
                                    "APRI;" & _
                                    Strings.Right(" " & strTipoRecord, 1) & ";" & _
                                    Strings.Right("0000" & NTSCStr(Year(NTSCDate(Me.grvDett.NTSGetCurrentDataRow.Item("data")))), 4) & ";" & _
                                    strSerieDoc.PadLeft(1) & ";" & _
                                    Strings.Right("000000000" & NTSCStr(nNumDoc), 9) & ";000000000;" & _
                                    Strings.Right("          " & NTSCDate(Me.grvDett.NTSGetCurrentDataRow.Item("data")).ToShortDateString, 10) & ";000000000;0000;0000; ;000000000;0000;4"

                                    Call Me.oMenu.RunChild("BS__FLDO", "CLS__FLDO", Me.oApp.Tr(Me, 130003207528654389, "Navigazione Documentale"), DittaCorrente, "", "", CType(Nothing, CLE__CLDP), strCampo, True, True)
                                Case Else
                                    strCampo = _
                                    "APRI;" & _
                                    Strings.Right(" " & strTipoRecord, 1) & ";" & _
                                    Strings.Right("0000" & NTSCStr(Year(NTSCDate(Me.grvDett.NTSGetCurrentDataRow.Item("data")))), 4) & ";" & _
                                    strSerieDoc.PadLeft(1) & ";" & _
                                    Strings.Right("000000000" & NTSCStr(nNumDoc), 9) & ";000000000;" & _
                                    Strings.Right("          " & NTSCDate(Me.grvDett.NTSGetCurrentDataRow.Item("data")).ToShortDateString, 10) & ";000000000;0000;0000; ;000000000;0000;2"


                                    Call Me.oMenu.RunChild("BS__FLDO", "CLS__FLDO", Me.oApp.Tr(Me, 130003207547874738, "Navigazione Documentale"), DittaCorrente, "", "", CType(Nothing, CLE__CLDP), strCampo, True, True)
                            End Select
                    End Select


            End Select

        Catch ex As System.Exception
            Dim strErrore As String = GestError(ex, Me, "", Me.oApp.InfoError, Me.oApp.ErrorLogFile, True)
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' Guards the Excel export. It returns False when there is no dataset, or when rows times
    ''' columns exceed 65535, after telling the user to use another export format. Example: 5000
    ''' rows by 14 columns is 70000 cells and is refused, while 4000 by 16 is 64000 and passes. An
    ''' exception is logged and returns False.
    ''' </summary>
    Public Overridable Function TestValori() As Boolean
        Dim nRighe As Integer = 0
        Dim nColonne As Integer = 0
        Try


            If Me.dsDett Is Nothing Then
                Return False
            End If

            nRighe = Me.dsDett.Tables("TABELLA").Rows.Count
            nColonne = Me.dsDett.Tables("TABELLA").Columns.Count

            ' The count includes every TABELLA column, including those not shown in the grid.
            If nRighe * nColonne > 65535 Then
                Me.oApp.MsgBoxInfo(Me.oApp.Tr(Me, 129417102845781250, "Il numero delle celle da esportare in Excel è maggiore di 65535." & vbCrLf & "Utilizzare l'export di griglia di dettaglio in un altro formato vedi CTRL+Click sx sulla griglia -> Genera"))
                Return False
            End If

            Return True
        Catch ex As System.Exception
            Dim strErrore As String = GestError(ex, Me, "", Me.oApp.InfoError, Me.oApp.ErrorLogFile, True)
            Exit Try
        End Try
    End Function



End Class
