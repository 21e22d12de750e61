' Saves edits from two editable grids, filters (grvFiltri/dcDwfilt) and calculations
' (grvCalc/dcDwcamcal), sets which filter value fields can be edited, and routes print and export
' commands. Each save first forces validation of the last edited control, then asks the grid to
' save its current row, and passes the outcome to the matching oCleQvda save or restore call. The
' export dispatchers read tsQvda.SelectedTabPageIndex to choose a Pivot, Crus or Char variant. The
' shared SaveFileDialog1 is fully reconfigured on every call, so no export depends on settings
' left by another. Every method routes exceptions to GestError instead of letting them propagate.
Imports SytaVan.CLN__STD
Imports SytaVan.CLE__CLDP
Imports SytaVan.CLE__APP
Imports SytaVan.CLE__MENU
Imports SytaVan.CLE__CLESP

Partial Public Class FRMDWQVDA_F
    Inherits FRM__CHIL

    'Oggetti visuali.

    'Dataconnector

    Public Overridable Sub grvFiltri_NTSFocusedRowChanged(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Base.FocusedRowChangedEventArgs) Handles grvFiltri.NTSFocusedRowChanged
        Dim strErrore As String
        Try
            ' Fires with no data row when focus lands on an empty grid or the new-row slot, so
            ' leave every editor as it is.
            If grvFiltri.NTSGetCurrentDataRow Is Nothing Then Exit Sub
            ' fi_alias is disabled on every row change, whatever the row's flags.
            fi_alias.Enabled = False
            ' The flag must be exactly "S", with no trimming, for read-only; any other value,
            ' including " S" or "s", falls to the editable branch.
            If NTSCStr(grvFiltri.NTSGetCurrentDataRow("fi_readonly")) = "S" Then
                fi_val1.Enabled = False
                fi_val2.Enabled = False
                ' Clearing the zoom parameter and turning off NTSForzaVisZoom keeps a locked field
                ' from offering its lookup.
                fi_val1.NTSSetParamZoom("")
                fi_val2.NTSSetParamZoom("")
                fi_val1.NTSForzaVisZoom = False
                fi_val2.NTSForzaVisZoom = False
            Else
                ' The first value field always takes the GctlSetVisEnab path on editable rows;
                ' only the second field depends on the condition type.
                Call GctlSetVisEnab(fi_val1, False)
                fi_val1.NTSForzaVisZoom = True
                ' Trimmed but case-sensitive, so "Compreso " matches while "compreso" does not;
                ' only this condition gets a usable second value field.
                If NTSCStr(grvFiltri.NTSGetCurrentDataRow("fi_tipocond")).Trim = "Compreso" Then
                    Call GctlSetVisEnab(fi_val2, False)
                    fi_val2.NTSForzaVisZoom = True
                Else
                    ' For every other condition the second value is shut off the same way as on
                    ' read-only rows.
                    fi_val2.Enabled = False
                    fi_val2.NTSSetParamZoom("")
                    fi_val2.NTSForzaVisZoom = False
                End If
            End If
        Catch ex As Exception
            strErrore = GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Sub

    ''' <summary>
    ''' Returns True when the current filter row was saved, discarded or needed no action, and False
    ''' when the caller must keep the user on the row. Return Nothing in a Boolean function yields
    ''' False, and an exception also ends with False because the Catch sets no return value.
    ''' </summary>
    Public Overridable Function FiltriSalva() As Boolean
        Dim dr As DialogResult
        Dim strErrore As String
        Try

            ' Must run before NTSSalvaRigaCorrente, otherwise a value still in the focused editor
            ' would not yet be in the row being saved.
            ValidaLastControl()          'fa perdere il focus al control corrente, mi assicuro che i dati siano stati validati

            ' The third argument is False here and in CalcSalva; the returned DialogResult decides
            ' which branch runs below.
            dr = grvFiltri.NTSSalvaRigaCorrente(dcDwfilt, oCleQvda.FiltriRecordIsChanged, False)    'NOTA: Implicitamente valido l'ultimo controllo toccato dall'utente
            Select Case dr
                Case Windows.Forms.DialogResult.Yes     'Record Salvato.

                    ' The grid row is committed, but persistence is skipped (result False) when
                    ' GctlControllaOutNotEqual rejects the values.
                    If Not GctlControllaOutNotEqual() Then Return Nothing

                    ' The False argument is passed through to oCleQvda.FiltriSalva; a failed save
                    ' returns False so the row stays focused.
                    If Not oCleQvda.FiltriSalva(False) Then Return Nothing
                Case Windows.Forms.DialogResult.No      'Record Annullato, devo rileggere il record sulla base dati/persistenza.
                    ' Position and Filter are passed so oCleQvda can reload the discarded row at
                    ' the same place under the same filter.
                    oCleQvda.FiltriRipristina(dcDwfilt.Position, dcDwfilt.Filter)
                Case Windows.Forms.DialogResult.Cancel  'Siamo su un nuovo record che non si vuole salvare, torniamo a vederlo.
                    Return Nothing
                ' Nothing to do: falls through to Return True.
                Case Windows.Forms.DialogResult.Abort   'Tutto OK!
            End Select
            Return True
        Catch ex As Exception
            strErrore = GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Function
    ''' <summary>
    ''' Blocks the grid's row update whenever CalcSalva returns False, which also covers an
    ''' exception caught inside CalcSalva.
    ''' </summary>
    Public Overridable Sub grvCalc_NTSBeforeRowUpdate(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Base.RowAllowEventArgs) Handles grvCalc.NTSBeforeRowUpdate
        Try
            If Not CalcSalva() Then e.Allow = False
        Catch ex As Exception
            Dim strErrore As String = GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Sub

    Public Overridable Sub grvCalc_NTSFocusedRowChanged(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Base.FocusedRowChangedEventArgs) Handles grvCalc.NTSFocusedRowChanged
        Try

        Catch ex As Exception
            Dim strErrore As String = GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Sub

    ''' <summary>
    ''' Same flow as FiltriSalva but on the calculation grid, its connector dcDwcamcal and the
    ''' oCleQvda Calc methods; returns False (via Return Nothing or the Catch) when the row must not
    ''' be left.
    ''' </summary>
    Public Overridable Function CalcSalva() As Boolean
        Dim dr As DialogResult
        Dim strErrore As String
        Try
            ValidaLastControl()          'fa perdere il focus al control corrente, mi assicuro che i dati siano stati validati

            dr = grvCalc.NTSSalvaRigaCorrente(dcDwcamcal, oCleQvda.CalcRecordIsChanged, False)    'NOTA: Implicitamente valido l'ultimo controllo toccato dall'utente
            Select Case dr
                Case Windows.Forms.DialogResult.Yes     'Record Salvato.

                    If Not GctlControllaOutNotEqual() Then Return Nothing

                    ' Only reached after GctlControllaOutNotEqual succeeds, so invalid values
                    ' never reach oCleQvda.CalcSalva.
                    If Not oCleQvda.CalcSalva(False) Then Return Nothing
                Case Windows.Forms.DialogResult.No      'Record Annullato, devo rileggere il record sulla base dati/persistenza.
                    ' Reloads the discarded calculation row from persistence at the connector's
                    ' current position and filter.
                    oCleQvda.CalcRipristina(dcDwcamcal.Position, dcDwcamcal.Filter)
                Case Windows.Forms.DialogResult.Cancel  'Siamo su un nuovo record che non si vuole salvare, torniamo a vederlo.
                    Return Nothing
                Case Windows.Forms.DialogResult.Abort   'Tutto OK!
            End Select
            Return True
        Catch ex As Exception
            strErrore = GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Function


    '****************************************************************************
    ' Esporta il foglio Excel sul datagrid sul file passato.
    '****************************************************************************
    Public Overridable Sub StampaSuExcel(ByVal strNomeFilePredefinito As String)
        ' Exports grvGriglia directly, unlike the Esporta* methods that target cePivt; the chosen
        ' name is used as returned, with no extension appended here.
        Dim strFileName As String = ""
        Try
            SaveFileDialog1.CheckFileExists = False
            SaveFileDialog1.ShowHelp = False
            SaveFileDialog1.DefaultExt = "XLS"
            SaveFileDialog1.Title = oApp.Tr(Me, 129211726740164163, "Esporta Excel")
            SaveFileDialog1.Filter = "File Excel (*.xls)|*.xls"
            SaveFileDialog1.InitialDirectory = oApp.AscDir
            SaveFileDialog1.FileName = strNomeFilePredefinito
            SaveFileDialog1.oMenu = oMenu
            ' Both Cancel and an empty file name end the export without writing anything.
            If SaveFileDialog1.ShowDialog() = Windows.Forms.DialogResult.Cancel Then Exit Sub
            If SaveFileDialog1.FileName <> "" Then
                strFileName = SaveFileDialog1.FileName
            Else
                Exit Sub
            End If

            ' The second argument, True, is passed the same way in every export call in this
            ' class.
            grvGriglia.NTSExportXLS(strFileName, True)

        Catch ex As Exception
            Dim strErrore As String = GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Sub

    '****************************************************************************
    ' Esporta il foglio Word convertendo le colonne e le righe della griglia sul file passato.
    '****************************************************************************
    Public Overridable Sub StampaSuWord(ByVal strNomeFilePredefinito As String)
        ' Same dialog flow as StampaSuExcel, but writes grvGriglia as RTF.
        Dim strFileName As String = ""
        Try
            SaveFileDialog1.CheckFileExists = False
            SaveFileDialog1.ShowHelp = False
            SaveFileDialog1.DefaultExt = "RTF"
            SaveFileDialog1.Title = oApp.Tr(Me, 129216895359811524, "Esporta Rtf")
            SaveFileDialog1.Filter = "File Rtf (*.rtf)|*.rtf"
            SaveFileDialog1.InitialDirectory = oApp.AscDir
            SaveFileDialog1.FileName = strNomeFilePredefinito
            SaveFileDialog1.oMenu = oMenu
            If SaveFileDialog1.ShowDialog() = Windows.Forms.DialogResult.Cancel Then Exit Sub
            If SaveFileDialog1.FileName <> "" Then
                strFileName = SaveFileDialog1.FileName
            Else
                Exit Sub
            End If

            grvGriglia.NTSExportRTF(strFileName, True)

        Catch ex As Exception
            Dim strErrore As String = GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Sub

    '****************************************************************************
    'Stampa le liste
    '****************************************************************************
    Public Overridable Sub Stampa(ByVal nDestin As Integer)
        ' Opens a print preview of grvGriglia; nDestin is accepted for the common signature but
        ' not read.
        Try
            grvGriglia.NTSPrintPreview()

        Catch ex As Exception
            Dim strErrore As String = GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Sub

    '****************************************************************************
    'Stampa con CrystalReport
    '****************************************************************************
    Public Overridable Sub StampaCrystalReport(ByVal nDestin As Integer)
        Dim i As Integer
        Dim resReports1 As Object
        Dim nRetCode As Integer = 0
        Dim strFormulaConnect As String = ""

        Try
            strFormulaConnect = ""
            ' Passes the report name, destination and file "BSDWQVDA.RPT"; a Nothing result means
            ' no report was prepared, so the loop is skipped.
            resReports1 = oMenu.ReportPEInit(oApp.Ditta, Me, "BSDWQVDA", "Reports1", " ", 0, nDestin, "BSDWQVDA.RPT", False, "Statistica", False)

            If resReports1 Is Nothing Then Exit Sub

            ' Walks the second dimension from 1, so column 0 is never visited; with UBound 2,
            ' columns 1 and 2 are processed. In each column, row 0 is converted to an integer and
            ' passed to both calls, and row 2 is resolved by CrpeResolveFormula with an empty
            ' connect formula.
            For i = 1 To UBound(resReports1, 2)
                ' The selection formula has to be applied before ReportPEVai runs that same entry.
                nRetCode = oMenu.PESetSelectionFormula(NTSCInt(CType(resReports1, Array).GetValue(0, i)), CrpeResolveFormula(Me, CType(resReports1, Array).GetValue(2, i), strFormulaConnect))
                nRetCode = oMenu.ReportPEVai(NTSCInt(CType(resReports1, Array).GetValue(0, i)))
            Next i

        Catch ex As Exception
            Dim strErrore As String = GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Sub

    '****************************************************************************
    ' Esporta la griglia in formato Pdf sul file passato la finestra specificata.
    '****************************************************************************
    Public Overridable Sub EsportaPdf(ByVal strNomeFilePredefinito As String)

        Try
            ' Only tab indexes 3, 5 and 6 have a PDF export; any other selected tab makes this a
            ' no-op.
            If tsQvda.SelectedTabPageIndex = 3 Then
                EsportaPdfPivot(strNomeFilePredefinito)
            ElseIf tsQvda.SelectedTabPageIndex = 5 Then
                EsportaPdfCrus(strNomeFilePredefinito)
            ElseIf tsQvda.SelectedTabPageIndex = 6 Then
                EsportaPdfChar(strNomeFilePredefinito)
            End If
        Catch ex As Exception
            Dim strErrore As String = GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Sub

    '****************************************************************************
    ' Esporta la griglia in formato Excel sul file passato la finestra specificata.
    '****************************************************************************
    Public Overridable Sub EsportaExcel(ByVal strNomeFilePredefinito As String)

        Try
            ' Same routing as EsportaPdf: 3 to the Pivot variant, 5 to Crus, 6 to Char, others
            ' ignored.
            If tsQvda.SelectedTabPageIndex = 3 Then
                EsportaExcelPivot(strNomeFilePredefinito)
            ElseIf tsQvda.SelectedTabPageIndex = 5 Then
                EsportaExcelCrus(strNomeFilePredefinito)
            ElseIf tsQvda.SelectedTabPageIndex = 6 Then
                EsportaExcelChar(strNomeFilePredefinito)
            End If
        Catch ex As Exception
            Dim strErrore As String = GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Sub

    '****************************************************************************
    ' Esporta la griglia in formato Excel 2007 sul file passato la finestra specificata.
    '****************************************************************************
    Public Overridable Sub EsportaExcel2007(ByVal strNomeFilePredefinito As String)

        Try
            ' Only index 3 can export xlsx; index 5 shows an error message instead, and other tabs
            ' do nothing.
            If tsQvda.SelectedTabPageIndex = 3 Then
                EsportaExcel2007Pivot(strNomeFilePredefinito)
            ElseIf tsQvda.SelectedTabPageIndex = 5 Then
                oApp.MsgBoxErr(oApp.Tr(Me, 129225386775871123, "Funzionalità non supportata per questo tipo di esportazione dei cruscotti."))
            End If
        Catch ex As Exception
            Dim strErrore As String = GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Sub

    '****************************************************************************
    ' Esporta la griglia in formato Rtf sul file passato la finestra specificata.
    '****************************************************************************
    Public Overridable Sub EsportaRtf(ByVal strNomeFilePredefinito As String)

        Try
            ' RTF export exists only for the pivot on tab index 3.
            If tsQvda.SelectedTabPageIndex = 3 Then
                EsportaRtfPivot(strNomeFilePredefinito)
            End If
        Catch ex As Exception
            Dim strErrore As String = GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Sub

    '****************************************************************************
    ' Esporta la griglia in formato Html sul file passato la finestra specificata.
    '****************************************************************************
    Public Overridable Sub EsportaHtml(ByVal strNomeFilePredefinito As String)

        Try
            ' Same three-way routing as EsportaPdf, to the Html variants.
            If tsQvda.SelectedTabPageIndex = 3 Then
                EsportaHtmlPivot(strNomeFilePredefinito)
            ElseIf tsQvda.SelectedTabPageIndex = 5 Then
                EsportaHtmlCrus(strNomeFilePredefinito)
            ElseIf tsQvda.SelectedTabPageIndex = 6 Then
                EsportaHtmlChar(strNomeFilePredefinito)
            End If
        Catch ex As Exception
            Dim strErrore As String = GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Sub

    '****************************************************************************
    ' Esporta la griglia in formato Txt sul file passato la finestra specificata.
    '****************************************************************************
    Public Overridable Sub EsportaText(ByVal strNomeFilePredefinito As String)

        Try
            ' Text export exists only for the pivot on tab index 3.
            If tsQvda.SelectedTabPageIndex = 3 Then
                EsportaTextPivot(strNomeFilePredefinito)
            End If
        Catch ex As Exception
            Dim strErrore As String = GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Sub

    ''' <summary>
    ''' Writes the cePivt pivot to PDF, the only export here that can run without a dialog.
    ''' </summary>
    Public Overridable Sub EsportaPdfPivot(ByVal strNomeFilePredefinito As String)
        Dim strFile As String = ""
        Dim strNome As String = ""   'NOME APPLICAZIONE PER IL FOOTER
        Try
            ' In batch mode the passed name is used as-is and no dialog is shown.
            If oApp.Batch Then
                strFile = strNomeFilePredefinito
            Else
                SaveFileDialog1.CheckFileExists = False
                SaveFileDialog1.ShowHelp = False
                SaveFileDialog1.DefaultExt = "PDF"
                SaveFileDialog1.Title = oApp.Tr(Me, 129225379672832171, "Esporta Pdf Pivot")
                SaveFileDialog1.Filter = "File Pdf (*.pdf)|*.pdf"
                SaveFileDialog1.InitialDirectory = oApp.AscDir
                SaveFileDialog1.FileName = strNomeFilePredefinito
                SaveFileDialog1.oMenu = oMenu
                If SaveFileDialog1.ShowDialog() = Windows.Forms.DialogResult.Cancel Then Exit Sub
                If SaveFileDialog1.FileName <> "" Then
                    strFile = SaveFileDialog1.FileName
                Else
                    Exit Sub
                End If
            End If

            ' Needed for the batch path, where an empty passed name would otherwise reach the
            ' export.
            If strFile = "" Then Exit Sub

            ' The check lowercases the name, so "Report.PDF" is kept while "report" becomes
            ' "report.pdf".
            If Not strFile.ToLower.EndsWith(".pdf") Then strFile = strFile + ".pdf"

            cePivt.NTSExportPdf(strFile, True)

            ' The written file is passed to IS_ShowFileOnSbc only when IsBis() is true; the same
            ' step follows the Excel, Excel 2007, RTF and HTML pivot exports.
            If IsBis() Then IS_ShowFileOnSbc(strFile)

        Catch ex As Exception
            Dim strErrore As String = GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Sub

    ''' <summary>
    ''' Interactive only: always shows the dialog, even when oApp.Batch is set.
    ''' </summary>
    Public Overridable Sub EsportaExcelPivot(ByVal strNomeFilePredefinito As String)
        Dim strFile As String = ""
        Dim strNome As String = ""   'NOME APPLICAZIONE PER IL FOOTER
        Try
            SaveFileDialog1.CheckFileExists = False
            SaveFileDialog1.ShowHelp = False
            SaveFileDialog1.DefaultExt = "XLS"
            SaveFileDialog1.Title = oApp.Tr(Me, 129225379713151895, "Esporta Excel Pivot")
            SaveFileDialog1.Filter = "File Excel (*.xls)|*.xls"
            SaveFileDialog1.InitialDirectory = oApp.AscDir
            SaveFileDialog1.FileName = strNomeFilePredefinito
            SaveFileDialog1.oMenu = oMenu
            If SaveFileDialog1.ShowDialog() = Windows.Forms.DialogResult.Cancel Then Exit Sub
            If SaveFileDialog1.FileName <> "" Then
                strFile = SaveFileDialog1.FileName
            Else
                Exit Sub
            End If

            If strFile = "" Then Exit Sub


            ' Case-insensitive check; "data" becomes "data.xls", while "data.xlsx" is left
            ' unchanged because it does not end in ".xls".
            If Not strFile.ToLower.EndsWith(".xls") Then strFile = strFile + ".xls"

            cePivt.NTSExportXls(strFile, True)

            If IsBis() Then IS_ShowFileOnSbc(strFile)

        Catch ex As Exception
            Dim strErrore As String = GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Sub

    ''' <summary>
    ''' Same pattern as the other pivot exports, but the extension and export call are placed inside
    ''' the non-empty check instead of after an early exit.
    ''' </summary>
    Public Overridable Sub EsportaExcel2007Pivot(ByVal strNomeFilePredefinito As String)
        Dim strFileName As String = ""
        Try
            SaveFileDialog1.CheckFileExists = False
            SaveFileDialog1.ShowHelp = False
            SaveFileDialog1.DefaultExt = "XLSX"
            SaveFileDialog1.Title = oApp.Tr(Me, 129225379751752561, "Esporta Excel 2007 Pivot")
            SaveFileDialog1.Filter = "File Excel 2007 (*.xlsx)|*.xlsx"
            SaveFileDialog1.InitialDirectory = oApp.AscDir
            SaveFileDialog1.FileName = strNomeFilePredefinito
            SaveFileDialog1.oMenu = oMenu
            If SaveFileDialog1.ShowDialog() = Windows.Forms.DialogResult.Cancel Then Exit Sub
            If SaveFileDialog1.FileName <> "" Then
                strFileName = SaveFileDialog1.FileName
            Else
                Exit Sub
            End If

            If strFileName <> "" Then
                ' A name such as "data.xls" becomes "data.xls.xlsx", since only a ".xlsx" ending
                ' is accepted.
                If Not strFileName.ToLower.EndsWith(".xlsx") Then strFileName = strFileName + ".xlsx"
                cePivt.NTSExportXlsx(strFileName, True)

                If IsBis() Then IS_ShowFileOnSbc(strFileName)
            End If
        Catch ex As Exception
            Dim strErrore As String = GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Sub

    Public Overridable Sub EsportaRtfPivot(ByVal strNomeFilePredefinito As String)
        Dim strFile As String = ""
        Try
            SaveFileDialog1.CheckFileExists = False
            SaveFileDialog1.ShowHelp = False
            SaveFileDialog1.DefaultExt = "RTF"
            SaveFileDialog1.Title = oApp.Tr(Me, 129225379788477891, "Esporta Rtf Pivot")
            SaveFileDialog1.Filter = "File Rtf (*.rtf)|*.rtf"
            SaveFileDialog1.InitialDirectory = oApp.AscDir
            SaveFileDialog1.FileName = strNomeFilePredefinito
            SaveFileDialog1.oMenu = oMenu
            If SaveFileDialog1.ShowDialog() = Windows.Forms.DialogResult.Cancel Then Exit Sub
            If SaveFileDialog1.FileName <> "" Then
                strFile = SaveFileDialog1.FileName
            Else
                Exit Sub
            End If

            If strFile = "" Then Exit Sub


            ' Appends ".rtf" unless the lowercased name already ends with it.
            If Not strFile.ToLower.EndsWith(".rtf") Then strFile = strFile + ".rtf"

            cePivt.NTSExportRtf(strFile, True)

            If IsBis() Then IS_ShowFileOnSbc(strFile)

        Catch ex As Exception
            Dim strErrore As String = GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Sub

    Public Overridable Sub EsportaHtmlPivot(ByVal strNomeFilePredefinito As String)
        Dim strFile As String = ""
        Dim strNome As String = ""   'NOME APPLICAZIONE PER IL FOOTER
        Try

            SaveFileDialog1.CheckFileExists = False
            SaveFileDialog1.ShowHelp = False
            SaveFileDialog1.DefaultExt = "HTML"
            SaveFileDialog1.Title = oApp.Tr(Me, 129225379835986403, "Esporta Html Pivot")
            SaveFileDialog1.Filter = "File Html (*.html)|*.html"
            SaveFileDialog1.InitialDirectory = oApp.AscDir
            SaveFileDialog1.FileName = strNomeFilePredefinito
            SaveFileDialog1.oMenu = oMenu
            If SaveFileDialog1.ShowDialog() = Windows.Forms.DialogResult.Cancel Then Exit Sub
            If SaveFileDialog1.FileName <> "" Then
                strFile = SaveFileDialog1.FileName
            Else
                Exit Sub
            End If

            If strFile = "" Then Exit Sub


            ' Only ".html" counts; a name ending in ".htm" gets ".html" appended.
            If Not strFile.ToLower.EndsWith(".html") Then strFile = strFile + ".html"

            cePivt.NTSExportHtml(strFile, True)

            If IsBis() Then IS_ShowFileOnSbc(strFile)

        Catch ex As Exception
            Dim strErrore As String = GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Sub

    ''' <summary>
    ''' Unlike the other pivot exports, the name goes to NTSExportText as chosen: no ".txt" is
    ''' appended and IS_ShowFileOnSbc is not called.
    ''' </summary>
    Public Overridable Sub EsportaTextPivot(ByVal strNomeFilePredefinito As String)
        Dim strFile As String = ""
        Try
            SaveFileDialog1.CheckFileExists = False
            SaveFileDialog1.ShowHelp = False
            SaveFileDialog1.DefaultExt = "TXT"
            SaveFileDialog1.Title = oApp.Tr(Me, 129225379894746931, "Esporta Txt Pivot")
            SaveFileDialog1.Filter = "File Txt (*.txt)|*.txt"
            SaveFileDialog1.InitialDirectory = oApp.AscDir
            SaveFileDialog1.FileName = strNomeFilePredefinito
            SaveFileDialog1.oMenu = oMenu
            If SaveFileDialog1.ShowDialog() = Windows.Forms.DialogResult.Cancel Then Exit Sub
            If SaveFileDialog1.FileName <> "" Then
                strFile = SaveFileDialog1.FileName
            Else
                Exit Sub
            End If

            If strFile = "" Then Exit Sub

            cePivt.NTSExportText(strFile, True)

        Catch ex As Exception
            Dim strErrore As String = GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Sub

    ''' <summary>
    ''' Sets temporary header, footer and printer values on cePivt, prints to nDestin, then clears
    ''' them all.
    ''' </summary>
    Public Overridable Sub StampaPivot(ByVal nDestin As Integer)
        Try
            ' The inner Try logs print errors, so the outer Finally always runs and clears the
            ' values even after a failure.
            Try
                'La stampa del Pivot usa le stesse proprietà di quella dell'html
                cePivt.strLeftHeader = oApp.Tr(Me, 129364542197384294, "Statistica: |" & edStatistica.Text & "|")
                cePivt.strMiddleHeader = ""
                cePivt.strRightHeader = ""

                ' The bracketed placeholders are passed unchanged inside the text; nothing here
                ' replaces them.
                cePivt.strLeftFooter = oApp.Tr(Me, 129364542145258250, "Utente: |" & oApp.User.Nome & "| Data/Ora: |[Data della Stampa] [Ora della Stampa]|")
                cePivt.strMiddleFooter = ""
                cePivt.strRightFooter = oApp.Tr(Me, 129364542164454368, "Pagina: |[Pagina # di # Pagine]|")
                ' Printer name comes from oMenu at print time, not from the dialog settings used
                ' by the exports.
                cePivt.strNomeStampante = oMenu.GetPrinterName

                cePivt.NTSPrint(nDestin)

            Catch ex As Exception
                Dim strErrore As String = GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
            End Try
        Finally
            ' Clearing every value keeps later prints or exports through cePivt from inheriting
            ' this statistic's headers, footers or printer.
            cePivt.strLeftHeader = ""
            cePivt.strMiddleHeader = ""
            cePivt.strRightHeader = ""

            cePivt.strLeftFooter = ""
            cePivt.strMiddleFooter = ""
            cePivt.strRightFooter = ""
            cePivt.strNomeStampante = ""
        End Try
    End Sub
End Class
