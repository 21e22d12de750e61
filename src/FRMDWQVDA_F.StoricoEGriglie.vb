' Handles the storico of a statistic, clipboard and PDF export of the chart or pivot,
' selection-list generation, pivot totals, and row saving for several grids. Shared state lives in
' oCleQvda: bStoricoCaricato blocks saving and disables movement detail and dashboards, and
' bInCaricamentoStorico is raised only while a storico is being opened. Each grid's
' NTSBeforeRowUpdate calls its matching xxxSalva, which asks NTSSalvaRigaCorrente and then saves
' or restores the row through oCleQvda. Every handler sends exceptions to CLN__STD.GestError. A
' Function that fails this way returns its default value, False.
#Region "Imports"
Imports System.Data
Imports System.Data.SqlClient
Imports BassTools
Imports BasTypes
Imports BasCld

Imports SytaVan.CLN__STD
Imports SytaVan.CLE__STD
Imports SytaVan.CLU__STD
Imports SytaVan.CLDB__DDL
Imports DevExpress.XtraBars
Imports DevExpress.XtraTab
#End Region ' Imports

Partial Public Class FRMDWQVDA_F
    Inherits FRM__CHIL

    ''' <summary>
    ''' Checks run in this order, and the first one that fails stops the save: CheckDWE, storico not
    ''' already loaded, Dati Griglia or Dati Pivot tab selected, and in extended view the statistic
    ''' saved first. Returns True only after oCleQvda.SalvaStorico succeeds.
    ''' </summary>
    Public Overridable Function SalvaStorico() As Boolean
        Dim dRes As DialogResult
        Try
            If Not oCleQvda.CheckDWE() Then Return False

            ' A storico that was loaded for viewing cannot be stored again. AfterRipristina clears
            ' this flag.
            If oCleQvda.bStoricoCaricato Then
                oApp.MsgBoxInfo(oApp.Tr(Me, 129380875201185446, "Attenzione storico caricato. Impossibile salvare lo storico."))
                Return False
            End If

            ' Tab indexes 2 and 3 are the two data tabs named in the message. Any other tab, for
            ' example 6 (chart), refuses the save.
            If Not (tsQvda.SelectedTabPageIndex = 2 Or tsQvda.SelectedTabPageIndex = 3) Then
                oApp.MsgBoxInfo(oApp.Tr(Me, 129381134720184892, "Attenzione posizionarsi in Dati Griglia o Dati Pivot per salvare lo storico."))
                Return False
            End If

            ' In extended view the statistic must be saved before the storico. Yes runs Salva and
            ' stops if it fails. No cancels. Any other result falls through to the storico save
            ' without calling Salva.
            If tlbVistaEstesa.Checked Then
                dRes = oApp.MsgBoxInfoYesNo_DefYes(oApp.Tr(Me, 129381069632630949, "Attenzione! Per salvare nello storico occorre prima salvare la statistica. Procedi? Si/No"))
                Select Case dRes
                    Case DialogResult.No
                        Return False
                    Case DialogResult.Yes
                        If Not Salva() Then Return False
                End Select
            End If

            If oCleQvda.SalvaStorico() Then
                oApp.MsgBoxInfo(oApp.Tr(Me, 129380951666774728, "Storico salvato correttamente."))
            Else
                oApp.MsgBoxInfo(oApp.Tr(Me, 129380951684851588, "Attenzione errore in salvataggio storico."))
                Return False
            End If

            Return True
        Catch ex As Exception
            Dim strErr As String = CLN__STD.GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Function

    ''' <summary>
    ''' The Finally block resets bInCaricamentoStorico on every exit: success, the early returns and
    ''' exceptions. The flag is therefore True only while CheckDWE and Apri run.
    ''' </summary>
    Public Overridable Function CaricaStorico() As Boolean
        Try
            oCleQvda.bInCaricamentoStorico = True

            If Not oCleQvda.CheckDWE() Then Return False

            If Not Apri(False, False) Then Return False

            Return True
        Catch ex As Exception
            Dim strErr As String = CLN__STD.GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        Finally
            oCleQvda.bInCaricamentoStorico = False
        End Try
    End Function

    ''' <summary>
    ''' Guard for a double-click on a pivot cell. Returns False with an error message while a
    ''' storico is loaded, so the movement detail is not opened.
    ''' </summary>
    Public Overridable Function pivtCellDblClickTestStoricizzati() As Boolean
        Try
            If oCleQvda.bStoricoCaricato Then
                oApp.MsgBoxErr(oApp.Tr(Me, 129381939487653636, "Attenzione con lo storico caricato il dettaglio dei movimenti è disabilitato."))
                Return False
            End If
            Return True
        Catch ex As Exception
            Dim strErr As String = CLN__STD.GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Function

    ''' <summary>
    ''' Same guard as above, applied to the dashboards.
    ''' </summary>
    Public Overridable Function CruscottiTestStoricizzati() As Boolean
        Try
            If oCleQvda.bStoricoCaricato Then
                oApp.MsgBoxErr(oApp.Tr(Me, 129392074765037184, "Attenzione con lo storico caricato i cruscotti sono disabilitati."))
                Return False
            End If
            Return True
        Catch ex As Exception
            Dim strErr As String = CLN__STD.GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Function

    ''' <summary>
    ''' Clears the loaded-storico and bNew flags after a restore, so a later SalvaStorico is no
    ''' longer refused at the bStoricoCaricato check.
    ''' </summary>
    Public Overridable Function AfterRipristina() As Boolean
        Try
            oCleQvda.bStoricoCaricato = False
            oCleQvda.bNew = False
            Return True
        Catch ex As Exception
            Dim strErr As String = CLN__STD.GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Function

    ''' <summary>
    ''' Works only on tab index 6, the chart tab. imgGrafico starts as Nothing and must be filled by
    ''' NTSExportImageStream. If it stays Nothing, Clipboard.SetImage throws and the error goes to
    ''' GestError.
    ''' </summary>
    Public Overridable Sub CopiaNegliAppunti()
        Dim imgGrafico As System.Drawing.Image = Nothing
        Try
            If tsQvda.SelectedTabPageIndex = 6 Then
                ceChar.NTSExportImageStream(imgGrafico, True)
                Clipboard.SetImage(imgGrafico)
                oApp.MsgBoxInfo(oApp.Tr(Me, 129392176164895106, "Elaborazione terminata. Immagine copiata negli appunti"))
            Else
                oApp.MsgBoxInfo(oApp.Tr(Me, 129392176145363981, "Posizionarsi nella scheda Grafico per copiare il grafico negli appunti"))
            End If
        Catch ex As Exception
            Dim strErr As String = CLN__STD.GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Sub

    ''' <summary>
    ''' Reads key=value lines from the file at oApp.AvvioProgrammaParametri, opens the statistic and
    ''' writes one PDF. Keys are lower-cased before matching, but values are compared exactly.
    ''' "Export=PIVOT" sets bPivot True, while "export=pivot" leaves it False and produces the chart
    ''' PDF. Unknown keys are ignored.
    ''' </summary>
    Public Overridable Function ExportPdf() As Boolean
        Dim strDir As String = ""
        Dim bPivot As Boolean = False
        Dim nStatistica As Integer = 0
        Dim strParam() As String = Nothing
        Dim dsTabdwim As DataSet = Nothing
        Try
            Using srParam As New System.IO.StreamReader(oApp.AvvioProgrammaParametri)
            While Not srParam.EndOfStream
                ' Only the part before the first "=" and the part after it are used, so text after
                ' a second "=" is dropped. A matching key with no "=" makes strParam(1) throw, and
                ' the whole export stops in the Catch.
                strParam = srParam.ReadLine().Split(New Char() {"="c})
                Select Case strParam(0).ToLower()
                    Case "statistica"
                        nStatistica = NTSCInt(strParam(1))
                    Case "export"
                        bPivot = CBool(IIf(strParam(1) = "PIVOT", True, False))
                    Case "dir"
                        strDir = strParam(1)
                End Select
            End While
            End Using

            ' The statistic code from the file selects the TABDWIM row. When the row exists, its
            ' tb_dwscenario sets the scenario type and the statistic is opened as if the Apri
            ' toolbar button were clicked. When no row is found, nothing is opened, but the export
            ' below still runs.
            oCleQvda.lCoddwim = nStatistica
            oCleQvda.GetTabdwim(NTSCStr(oCleQvda.lCoddwim), dsTabdwim)
            If dsTabdwim IsNot Nothing Then
                If dsTabdwim.Tables("TABDWIM").Rows.Count > 0 Then
                    oCleQvda.nTipoScenario = NTSCInt(dsTabdwim.Tables("TABDWIM").Rows(0)!tb_dwscenario)
                    oCleQvda.bDaGest = True
                    tlbApri_ItemClick(Me, Nothing)
                End If
            End If

            ' The pivot tab is selected first. For a chart export the selection then moves to tab
            ' 6, so EsportaPdf works on whichever tab is current.
            tsQvda.SelectedTabPageIndex = 3
            If Not bPivot Then tsQvda.SelectedTabPageIndex = 6

            ' The file name is built as dir, backslash, statistic text, suffix, ".pdf". For
            ' example, dir "out", statistic "Vendite" and export=PIVOT give
            ' "out\Vendite_Pivot.pdf". Without PIVOT the same inputs give
            ' "out\Vendite_Grafico.pdf".
            Me.EsportaPdf(strDir & "\" & edStatistica.Text & IIf(bPivot, "_Pivot", "_Grafico").ToString() & ".pdf")

            Return True
        Catch ex As Exception
            Dim strErr As String = CLN__STD.GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Function

    ''' <summary>
    ''' Asks for a list code, with "0" as the default. An empty answer returns True and generates
    ''' nothing. Codes outside 1 to 9999 are refused, so accepting the default 0 is refused too. An
    ''' existing list with the same code is overwritten, as the prompt says.
    ''' </summary>
    Public Overridable Function GeneraListaSelez(ByVal bArti As Boolean) As Boolean
        Dim strLista As String = ""
        Try
            strLista = oApp.InputBoxNew(oApp.Tr(Me, 129888010935734212, "Indicare il codice lista da generare (se la lista esiste già verrà sovrascritta)"), "0", "N", False)
            If strLista = "" Then Return True

            If NTSCInt(strLista) < 1 Or NTSCInt(strLista) > 9999 Then
                oApp.MsgBoxErr(oApp.Tr(Me, 129888012012232109, "In codice lista deve essere compreso tra 1 e 9999. Operazione annullata"))
                Return False
            End If

            ' The wait cursor covers CreaListaSelez. The Finally block restores the default cursor
            ' on every exit, including the early returns before this line.
            Cursor.Current = Cursors.WaitCursor

            If Not oCleQvda.CreaListaSelez(bArti, NTSCInt(strLista), edStatistica.Text) Then Return False

            oApp.MsgBoxInfo(oApp.Tr(Me, 129888018371523285, "Lista generata correttamente"))
            Return True
        Catch ex As Exception
            Dim strErr As String = CLN__STD.GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Function

    ''' <summary>
    ''' Each flag is passed on only when it is True, so this method can switch totals off but never
    ''' back on. Re-enabling them must happen elsewhere.
    ''' </summary>
    Public Overridable Sub RefreshDisattivaTotali()
        Try
            If oCleQvda.bDisattivaTotali Then cePivt.NTSDisattivaTotali(oCleQvda.bDisattivaTotali)
            If oCleQvda.bDisattivaTotaliRiga Then cePivt.NTSDisattivaTotaliRiga(oCleQvda.bDisattivaTotaliRiga)
            If oCleQvda.bDisattivaTotaliColonna Then cePivt.NTSDisattivaTotaliColonna(oCleQvda.bDisattivaTotaliColonna)
        Catch ex As Exception
            Dim strErr As String = CLN__STD.GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Sub

#Region "Dati"
    ''' <summary>
    ''' Setting e.Allow to False cancels the row commit, which keeps the user on the edited row when
    ''' DatiSalva refuses or fails.
    ''' </summary>
    Public Overridable Sub grvDati_NTSBeforeRowUpdate(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Base.RowAllowEventArgs) Handles grvDati.NTSBeforeRowUpdate
        Try
            If Not DatiSalva() Then e.Allow = False
        Catch ex As Exception
            Dim strErr As String = CLN__STD.GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Sub

    ''' <summary>
    ''' The handler body is empty, so a row or column change in grvDati has no effect here.
    ''' </summary>
    Public Overridable Sub grvDati_NTSRowColChange(ByVal sender As Object, ByRef e As NTSRowColChangeEventArgs) Handles grvDati.NTSRowColChange
        Try
        Catch ex As Exception
            Dim strErr As String = CLN__STD.GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Sub

    ''' <summary>
    ''' ValidaLastControl runs first so the value in the control being edited is committed before
    ''' NTSSalvaRigaCorrente checks DatiRecordIsChanged. Yes validates with GctlControllaOutNotEqual
    ''' and then saves. No restores the row at the current position under the current filter. Cancel
    ''' returns False. Abort does nothing and returns True.
    ''' </summary>
    Public Overridable Function DatiSalva() As Boolean
        Dim dRes As DialogResult
        Try
            ValidaLastControl()

            dRes = grvDati.NTSSalvaRigaCorrente(dcDati, oCleQvda.DatiRecordIsChanged, False)
            Select Case dRes
                Case DialogResult.Yes
                    If Not GctlControllaOutNotEqual() Then Return False
                    If Not oCleQvda.DatiSalva(False) Then Return False
                Case DialogResult.No
                    oCleQvda.DatiRipristina(dcDati.Position, dcDati.Filter)
                Case DialogResult.Cancel
                    Return False
                Case DialogResult.Abort
            End Select

            Return True
        Catch ex As Exception
            Dim strErr As String = CLN__STD.GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Function
#End Region

#Region "Periodi"
    ''' <summary>
    ''' Same save-or-cancel hookup as grvDati, using PerSalva.
    ''' </summary>
    Public Overridable Sub grvPer_NTSBeforeRowUpdate(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Base.RowAllowEventArgs) Handles grvPer.NTSBeforeRowUpdate
        Try
            If Not PerSalva() Then e.Allow = False
        Catch ex As Exception
            Dim strErr As String = CLN__STD.GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Sub

    ''' <summary>
    ''' Sets the enabled state of xx_pervalcombo for the focused row. A per_flcombo of "N" disables
    ''' the combo directly, and any other value goes through GctlSetVisEnab with False.
    ''' </summary>
    Public Overridable Sub grvPer_NTSRowColChange(ByVal sender As Object, ByRef e As NTSRowColChangeEventArgs) Handles grvPer.NTSRowColChange
        Try
            If NTSCStr(grvPer.GetFocusedRowCellValue(per_flcombo).ToString().Trim()) = "N" Then
                xx_pervalcombo.Enabled = False
            Else
                GctlSetVisEnab(xx_pervalcombo, False)
            End If

            ' The inner Try discards any exception, so a failure while reading per_valtipo on the
            ' current row never reaches GestError. CR/LF pairs and surrounding spaces are stripped
            ' first, so a value made only of them counts as empty and causes no call.
            Try
                If grvPer.NTSGetCurrentDataRow()!per_valtipo IsNot DBNull.Value Then
                    If grvPer.NTSGetCurrentDataRow()!per_valtipo.ToString().Trim().Replace(vbCrLf, "") <> "" Then
                        GctlSetVisEnab(xx_pervalcombo, False)
                    End If
                End If
            Catch ex As Exception
            End Try
        Catch ex As Exception
            Dim strErr As String = CLN__STD.GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Sub

    ''' <summary>
    ''' Same sequence as DatiSalva, applied to dcPer with the Per methods of oCleQvda.
    ''' </summary>
    Public Overridable Function PerSalva() As Boolean
        Dim dRes As DialogResult
        Try
            ValidaLastControl()

            dRes = grvPer.NTSSalvaRigaCorrente(dcPer, oCleQvda.PerRecordIsChanged, False)
            Select Case dRes
                Case DialogResult.Yes
                    If Not GctlControllaOutNotEqual() Then Return False
                    If Not oCleQvda.PerSalva(False) Then Return False
                Case DialogResult.No
                    oCleQvda.PerRipristina(dcPer.Position, dcPer.Filter)
                Case DialogResult.Cancel
                    Return False
                Case DialogResult.Abort
            End Select

            Return True
        Catch ex As Exception
            Dim strErr As String = CLN__STD.GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Function
#End Region

#Region "Clienti/Fornitori"
    ''' <summary>
    ''' Cancels the commit of a grvCliFor row when CliForSalva returns False.
    ''' </summary>
    Public Overridable Sub grvCliFor_NTSBeforeRowUpdate(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Base.RowAllowEventArgs) Handles grvCliFor.NTSBeforeRowUpdate
        Try
            If Not CliForSalva() Then e.Allow = False
        Catch ex As Exception
            Dim strErr As String = CLN__STD.GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Sub

    ''' <summary>
    ''' Same combo logic as the Periodi grid, driven by cli_flcombo and cli_valtipo on
    ''' xx_clivalcombo.
    ''' </summary>
    Public Overridable Sub grvCliFor_NTSRowColChange(ByVal sender As Object, ByRef e As NTSRowColChangeEventArgs) Handles grvCliFor.NTSRowColChange
        Try
            If NTSCStr(grvCliFor.GetFocusedRowCellValue(cli_flcombo).ToString().Trim()) = "N" Then
                xx_clivalcombo.Enabled = False
            Else
                GctlSetVisEnab(xx_clivalcombo, False)
            End If

            ' Exceptions while reading cli_valtipo are swallowed here, so this check cannot stop
            ' the row change.
            Try
                If grvCliFor.NTSGetCurrentDataRow()!cli_valtipo IsNot DBNull.Value Then
                    If grvCliFor.NTSGetCurrentDataRow()!cli_valtipo.ToString().Trim().Replace(vbCrLf, "") <> "" Then
                        GctlSetVisEnab(xx_clivalcombo, False)
                    End If
                End If
            Catch ex As Exception
            End Try
        Catch ex As Exception
            Dim strErr As String = CLN__STD.GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Sub

    ''' <summary>
    ''' Same Yes/No/Cancel/Abort handling as DatiSalva, on dcCliFor and the CliFor methods.
    ''' </summary>
    Public Overridable Function CliForSalva() As Boolean
        Dim dRes As DialogResult
        Try
            ValidaLastControl()

            dRes = grvCliFor.NTSSalvaRigaCorrente(dcCliFor, oCleQvda.CliForRecordIsChanged, False)
            Select Case dRes
                Case DialogResult.Yes
                    If Not GctlControllaOutNotEqual() Then Return False
                    If Not oCleQvda.CliForSalva(False) Then Return False
                Case DialogResult.No
                    oCleQvda.CliForRipristina(dcCliFor.Position, dcCliFor.Filter)
                Case DialogResult.Cancel
                    Return False
                Case DialogResult.Abort
            End Select

            Return True
        Catch ex As Exception
            Dim strErr As String = CLN__STD.GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Function
#End Region

#Region "Prodotti"
    ''' <summary>
    ''' Cancels the commit of a grvPro row when ProSalva returns False.
    ''' </summary>
    Public Overridable Sub grvPro_NTSBeforeRowUpdate(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Base.RowAllowEventArgs) Handles grvPro.NTSBeforeRowUpdate
        Try
            If Not ProSalva() Then e.Allow = False
        Catch ex As Exception
            Dim strErr As String = CLN__STD.GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Sub

    ''' <summary>
    ''' Same combo logic as the Periodi grid, driven by pro_flcombo and pro_valtipo on
    ''' xx_provalcombo.
    ''' </summary>
    Public Overridable Sub grvPro_NTSRowColChange(ByVal sender As Object, ByRef e As NTSRowColChangeEventArgs) Handles grvPro.NTSRowColChange
        Try
            If NTSCStr(grvPro.GetFocusedRowCellValue(pro_flcombo).ToString().Trim()) = "N" Then
                xx_provalcombo.Enabled = False
            Else
                GctlSetVisEnab(xx_provalcombo, False)
            End If

            ' Exceptions while reading pro_valtipo are swallowed here.
            Try
                If grvPro.NTSGetCurrentDataRow()!pro_valtipo IsNot DBNull.Value Then
                    If grvPro.NTSGetCurrentDataRow()!pro_valtipo.ToString().Trim().Replace(vbCrLf, "") <> "" Then
                        GctlSetVisEnab(xx_provalcombo, False)
                    End If
                End If
            Catch ex As Exception
            End Try
        Catch ex As Exception
            Dim strErr As String = CLN__STD.GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Sub

    ''' <summary>
    ''' Same Yes/No/Cancel/Abort handling as DatiSalva, on dcPro and the Pro methods.
    ''' </summary>
    Public Overridable Function ProSalva() As Boolean
        Dim dRes As DialogResult
        Try
            ValidaLastControl()

            dRes = grvPro.NTSSalvaRigaCorrente(dcPro, oCleQvda.ProRecordIsChanged, False)
            Select Case dRes
                Case DialogResult.Yes
                    If Not GctlControllaOutNotEqual() Then Return False
                    If Not oCleQvda.ProSalva(False) Then Return False
                Case DialogResult.No
                    oCleQvda.ProRipristina(dcPro.Position, dcPro.Filter)
                Case DialogResult.Cancel
                    Return False
                Case DialogResult.Abort
            End Select

            Return True
        Catch ex As Exception
            Dim strErr As String = CLN__STD.GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Function
#End Region

#Region "Documenti"
    ''' <summary>
    ''' Cancels the commit of a grvDocu row when DocuSalva returns False.
    ''' </summary>
    Public Overridable Sub grvDocu_NTSBeforeRowUpdate(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Base.RowAllowEventArgs) Handles grvDocu.NTSBeforeRowUpdate
        Try
            If Not DocuSalva() Then e.Allow = False
        Catch ex As Exception
            Dim strErr As String = CLN__STD.GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Sub

    ''' <summary>
    ''' Same combo logic as the Periodi grid, driven by doc_flcombo and doc_valtipo on
    ''' xx_docvalcombo.
    ''' </summary>
    Public Overridable Sub grvDocu_NTSRowColChange(ByVal sender As Object, ByRef e As NTSRowColChangeEventArgs) Handles grvDocu.NTSRowColChange
        Try
            If NTSCStr(grvDocu.GetFocusedRowCellValue(doc_flcombo).ToString().Trim()) = "N" Then
                xx_docvalcombo.Enabled = False
            Else
                GctlSetVisEnab(xx_docvalcombo, False)
            End If

            ' Exceptions while reading doc_valtipo are swallowed here.
            Try
                If grvDocu.NTSGetCurrentDataRow()!doc_valtipo IsNot DBNull.Value Then
                    If grvDocu.NTSGetCurrentDataRow()!doc_valtipo.ToString().Trim().Replace(vbCrLf, "") <> "" Then
                        GctlSetVisEnab(xx_docvalcombo, False)
                    End If
                End If
            Catch ex As Exception
            End Try
        Catch ex As Exception
            Dim strErr As String = CLN__STD.GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Sub

    ''' <summary>
    ''' Same Yes/No/Cancel/Abort handling as DatiSalva, on dcDocu and the Docu methods.
    ''' </summary>
    Public Overridable Function DocuSalva() As Boolean
        Dim dRes As DialogResult
        Try
            ValidaLastControl()

            dRes = grvDocu.NTSSalvaRigaCorrente(dcDocu, oCleQvda.DocuRecordIsChanged, False)
            Select Case dRes
                Case DialogResult.Yes
                    If Not GctlControllaOutNotEqual() Then Return False
                    If Not oCleQvda.DocuSalva(False) Then Return False
                Case DialogResult.No
                    oCleQvda.DocuRipristina(dcDocu.Position, dcDocu.Filter)
                Case DialogResult.Cancel
                    Return False
                Case DialogResult.Abort
            End Select

            Return True
        Catch ex As Exception
            Dim strErr As String = CLN__STD.GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Function
#End Region

#Region "Filtri"
    ''' <summary>
    ''' Cancels the commit of a grvFiltri row when FiltriSalva returns False, keeping the filter row
    ''' in edit.
    ''' </summary>
    Public Overridable Sub grvFiltri_NTSBeforeRowUpdate(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Base.RowAllowEventArgs) Handles grvFiltri.NTSBeforeRowUpdate
        Try
            If Not FiltriSalva() Then e.Allow = False
        Catch ex As Exception
            Dim strErr As String = CLN__STD.GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Sub
#End Region

End Class
