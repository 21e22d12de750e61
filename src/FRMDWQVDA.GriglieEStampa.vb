' Handles the editing grids and the print and export commands of the form. Each NTSBeforeRowUpdate
' handler calls its matching Salva function. That function validates the last control, asks the
' grid through NTSSalvaRigaCorrente what to do with the current row, then saves it through
' oCleQvda, restores it, or refuses. Refusing sets e.Allow to False, so the grid keeps the row.
' Row and focus handlers set which editors are usable from values of the focused row. The export
' entry points pick a Pivot, Crus or Char routine from the selected page index of tsQvda, and each
' method reports its own exceptions through CLN__STD.GestError without rethrowing them.
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid.Views.Base

Partial Public Class FRMDWQVDA
    Inherits FRM__CHIL
    '
    '
    '
    '
    Public Overridable Sub grvCliFor_NTSBeforeRowUpdate(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Base.RowAllowEventArgs) Handles grvCliFor.NTSBeforeRowUpdate
        '-----------------------------------------------------------------------
        Try
            '
            If CliForSalva() = False Then e.Allow = False
            '            
        Catch ex As Exception
            ' CliForSalva catches its own exceptions and returns False, so this catch only
            ' receives failures raised in the handler itself.
            Dim strMsgErr As String = CLN__STD.GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
        '----------------------------------------------------------------------------------
    End Sub
    ''' <summary>
    ''' Runs on each row or column focus change of grvCliFor and decides the state of xx_clivalcombo
    ''' from two fields of the focused row: cli_flcombo first, then cli_valtipo, which can override
    ''' it.
    ''' </summary>
    Public Overridable Sub grvCliFor_NTSRowColChange(ByVal sender As Object, ByRef e As SytaVan.NTSRowColChangeEventArgs) Handles grvCliFor.NTSRowColChange
        '--------------------------------------------------------------
        Try
            '  
            'Abilito o disabilito il controllo
            If NTSCStr(grvCliFor.GetFocusedRowCellValue(cli_flcombo).ToString.Trim) = "N" Then
                ' A cli_flcombo of exactly "N" after trimming disables the combo directly; any
                ' other value leaves the decision to GctlSetVisEnab.
                xx_clivalcombo.Enabled = False
            Else
                GctlSetVisEnab(xx_clivalcombo, False)
            End If
            ' Any exception while reading cli_valtipo is ignored here, so the combo keeps the
            ' state set by the cli_flcombo check above.
            Try
                ' A cli_valtipo that is not DBNull and still non-empty after trimming and removing
                ' CR/LF pairs hands the combo to GctlSetVisEnab even when cli_flcombo is "N". For
                ' example, cli_flcombo "N" with cli_valtipo "X" first disables the combo, then
                ' passes it to GctlSetVisEnab.
                If Not grvCliFor.NTSGetCurrentDataRow("cli_valtipo") Is System.DBNull.Value Then
                    If Not grvCliFor.NTSGetCurrentDataRow("cli_valtipo").ToString.Trim.Replace(vbCrLf, "") = "" Then
                        GctlSetVisEnab(xx_clivalcombo, False)
                    End If
                End If
            Catch ex As Exception

            End Try
          
        Catch ex As Exception
            Dim strMsgErr As String = CLN__STD.GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
        '--------------------------------------------------------------        
    End Sub
    ''' <summary>
    ''' Returns True when the grid may leave the current row. NTSSalvaRigaCorrente receives the
    ''' binding dcCliFor and the oCleQvda change flag, and the DialogResult it returns selects
    ''' between saving, restoring, refusing, or doing nothing.
    ''' </summary>
    Public Overridable Function CliForSalva() As Boolean
        '-----------------------------------------------
        Try
            '
            ValidaLastControl()
            '
            Select Case grvCliFor.NTSSalvaRigaCorrente(dcCliFor, oCleQvda.CliForRecordIsChanged, False)
                Case DialogResult.Yes
                    ' Even after a Yes, a failed GctlControllaOutNotEqual check or a failed save
                    ' returns False, which makes the before-update handler block the row change.
                    If Not GctlControllaOutNotEqual() Then
                        CliForSalva = False
                        Exit Function
                    End If
                    If Not oCleQvda.CliForSalva(False) Then
                        CliForSalva = False
                        Exit Function
                    End If
                Case DialogResult.No
                    ' A No discards the edits: oCleQvda restores the row using the binding's
                    ' current position and filter.
                    oCleQvda.CliForRipristina(dcCliFor.Position, dcCliFor.Filter)
                Case DialogResult.Cancel
                    CliForSalva = False
                    Exit Function
                ' Abort has no body, so control reaches the True assignment and the row change is
                ' allowed with nothing saved or restored.
                Case DialogResult.Abort
            End Select
            '
            CliForSalva = True
            '
        Catch ex As Exception
            Dim strMsgErr As String = CLN__STD.GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
            ' Exit Function here leaves the Boolean result at its default False, so any exception
            ' during the save also blocks the row update.
            Exit Function
        End Try
        '--------------------
    End Function
    '
    Public Overridable Sub grvPro_NTSBeforeRowUpdate(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Base.RowAllowEventArgs) Handles grvPro.NTSBeforeRowUpdate
        '-----------------------------------------------------------------------
        Try
            '
            If ProSalva() = False Then e.Allow = False
            '            
        Catch ex As Exception
            ' ProSalva reports its own exceptions and returns False, so this catch only sees
            ' errors from the handler.
            Dim strMsgErr As String = CLN__STD.GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
        '----------------------------------------------------------------------------------
    End Sub
    ''' <summary>
    ''' Same rule as for grvCliFor, applied to pro_flcombo, pro_valtipo and xx_provalcombo: "N"
    ''' disables the combo, but a non-blank pro_valtipo hands it to GctlSetVisEnab.
    ''' </summary>
    Public Overridable Sub grvPro_NTSRowColChange(ByVal sender As Object, ByRef e As SytaVan.NTSRowColChangeEventArgs) Handles grvPro.NTSRowColChange
        '--------------------------------------------------------------
        Try
            '
            'Abilito o disabilito il controllo
            If NTSCStr(grvPro.GetFocusedRowCellValue(pro_flcombo).ToString.Trim) = "N" Then
                xx_provalcombo.Enabled = False
            Else
                GctlSetVisEnab(xx_provalcombo, False)
            End If
            ' Failures while reading pro_valtipo are silently ignored, so the result of the
            ' pro_flcombo check stands.
            Try
                If Not grvPro.NTSGetCurrentDataRow("pro_valtipo") Is System.DBNull.Value Then
                    If Not grvPro.NTSGetCurrentDataRow("pro_valtipo").ToString.Trim.Replace(vbCrLf, "") = "" Then
                        GctlSetVisEnab(xx_provalcombo, False)
                    End If
                End If
            Catch ex As Exception

            End Try
           
        Catch ex As Exception
            Dim strMsgErr As String = CLN__STD.GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
        '--------------------------------------------------------------        
    End Sub
    ''' <summary>
    ''' Same save flow as CliForSalva, driven by grvPro, dcPro and the Pro members of oCleQvda: Yes
    ''' saves after checks, No restores, Cancel refuses, Abort allows without changes.
    ''' </summary>
    Public Overridable Function ProSalva() As Boolean
        '-----------------------------------------------
        Try
            '
            ValidaLastControl()
            '
            Select Case grvPro.NTSSalvaRigaCorrente(dcPro, oCleQvda.ProRecordIsChanged, False)
                Case DialogResult.Yes
                    If Not GctlControllaOutNotEqual() Then
                        ProSalva = False
                        Exit Function
                    End If
                    If Not oCleQvda.ProSalva(False) Then
                        ProSalva = False
                        Exit Function
                    End If
                Case DialogResult.No
                    ' Restores the row from dcPro's current position and filter, discarding the
                    ' user's edits.
                    oCleQvda.ProRipristina(dcPro.Position, dcPro.Filter)
                Case DialogResult.Cancel
                    ProSalva = False
                    Exit Function
                ' Empty branch, so Abort falls through to a True result.
                Case DialogResult.Abort
            End Select
            '
            ProSalva = True
            '
        Catch ex As Exception
            Dim strMsgErr As String = CLN__STD.GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
            ' The result stays False, so an exception blocks the row update on grvPro.
            Exit Function
        End Try
        '--------------------
    End Function
    '
    Public Overridable Sub grvDocu_NTSBeforeRowUpdate(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Base.RowAllowEventArgs) Handles grvDocu.NTSBeforeRowUpdate
        '-----------------------------------------------------------------------
        Try
            '
            If DocuSalva() = False Then e.Allow = False
            '            
        Catch ex As Exception
            ' DocuSalva returns False on its own exceptions, so the row update is blocked without
            ' reaching this catch.
            Dim strMsgErr As String = CLN__STD.GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
        '----------------------------------------------------------------------------------
    End Sub
    ''' <summary>
    ''' Applies the same combo rule to grvDocu, using doc_flcombo, doc_valtipo and xx_docvalcombo.
    ''' </summary>
    Public Overridable Sub grvDocu_NTSRowColChange(ByVal sender As Object, ByRef e As SytaVan.NTSRowColChangeEventArgs) Handles grvDocu.NTSRowColChange
        '--------------------------------------------------------------
        Try
            '
            'Abilito o disabilito il controllo
            If NTSCStr(grvDocu.GetFocusedRowCellValue(doc_flcombo).ToString.Trim) = "N" Then
                xx_docvalcombo.Enabled = False
            Else
                GctlSetVisEnab(xx_docvalcombo, False)
            End If
            ' Swallows any failure reading doc_valtipo, keeping the state chosen from doc_flcombo.
            Try
                If Not grvDocu.NTSGetCurrentDataRow("doc_valtipo") Is System.DBNull.Value Then
                    If Not grvDocu.NTSGetCurrentDataRow("doc_valtipo").ToString.Trim.Replace(vbCrLf, "") = "" Then
                        GctlSetVisEnab(xx_docvalcombo, False)
                    End If
                End If
            Catch ex As Exception

            End Try
            
        Catch ex As Exception
            Dim strMsgErr As String = CLN__STD.GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
        '--------------------------------------------------------------        
    End Sub
    ''' <summary>
    ''' Same save flow as CliForSalva, bound to grvDocu, dcDocu and the Docu members of oCleQvda.
    ''' </summary>
    Public Overridable Function DocuSalva() As Boolean
        '-----------------------------------------------
        Try
            '
            ValidaLastControl()
            '
            Select Case grvDocu.NTSSalvaRigaCorrente(dcDocu, oCleQvda.DocuRecordIsChanged, False)
                Case DialogResult.Yes
                    If Not GctlControllaOutNotEqual() Then
                        DocuSalva = False
                        Exit Function
                    End If
                    If Not oCleQvda.DocuSalva(False) Then
                        DocuSalva = False
                        Exit Function
                    End If
                Case DialogResult.No
                    ' Restores the document row at dcDocu's current position and filter.
                    oCleQvda.DocuRipristina(dcDocu.Position, dcDocu.Filter)
                Case DialogResult.Cancel
                    DocuSalva = False
                    Exit Function
                ' No statement, so Abort returns True without saving.
                Case DialogResult.Abort
            End Select
            '
            DocuSalva = True
            '
        Catch ex As Exception
            Dim strMsgErr As String = CLN__STD.GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
            ' Returns False, blocking the row change after an exception.
            Exit Function
        End Try
        '--------------------
    End Function
    '
    Public Overridable Sub grvFiltri_NTSBeforeRowUpdate(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Base.RowAllowEventArgs) Handles grvFiltri.NTSBeforeRowUpdate
        '-----------------------------------------------------------------------
        Try
            '
            If FiltriSalva() = False Then e.Allow = False
            '            
        Catch ex As Exception
            ' FiltriSalva reports its own errors and returns False, so this catch only covers the
            ' handler.
            Dim strMsgErr As String = CLN__STD.GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
        '----------------------------------------------------------------------------------
    End Sub
    ''' <summary>
    ''' Sets up the filter editors each time the focused row of grvFiltri changes.
    ''' </summary>
    Public Overridable Sub grvFiltri_NTSFocusedRowChanged(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Base.FocusedRowChangedEventArgs) Handles grvFiltri.NTSFocusedRowChanged
        '-----------------------------------------------------------------------
        Try
            ' With no current row, for example in an empty grid, the editors keep their previous
            ' state.
            If grvFiltri.NTSGetCurrentDataRow Is Nothing Then Exit Sub
            ' The two alias editors are disabled on every filter row, whatever its flags.
            fi_alias.Enabled = False
            xx_alias.Enabled = False

            ' A row whose fi_readonly is "S" disables both value editors, clears their zoom
            ' parameter and turns off forced zoom.
            If NTSCStr(grvFiltri.NTSGetCurrentDataRow("fi_readonly")) = "S" Then
                fi_val1.Enabled = False
                fi_val2.Enabled = False
                fi_val1.NTSSetParamZoom("")
                fi_val2.NTSSetParamZoom("")
                fi_val1.NTSForzaVisZoom = False
                fi_val2.NTSForzaVisZoom = False
            Else
                ' Editable rows always get fi_val1 through GctlSetVisEnab with forced zoom on.
                GctlSetVisEnab(fi_val1, False)
                fi_val1.NTSForzaVisZoom = True
                ' fi_val2 is offered only when fi_tipocond trims to exactly "Compreso" (the match
                ' is case-sensitive). Any other condition disables it and clears its zoom, so a
                ' single-value condition shows one editable value.
                If NTSCStr(grvFiltri.NTSGetCurrentDataRow("fi_tipocond")).Trim = "Compreso" Then
                    GctlSetVisEnab(fi_val2, False)
                    fi_val2.NTSForzaVisZoom = True
                Else
                    fi_val2.Enabled = False
                    fi_val2.NTSSetParamZoom("")
                    fi_val2.NTSForzaVisZoom = False
                End If

            End If
            '
        Catch ex As Exception
            Dim strMsgErr As String = CLN__STD.GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
            ' Leaves the editors as they were at the moment of the failure.
            Exit Sub
        End Try
        '-----------------------------
    End Sub
    ''' <summary>
    ''' Same save flow as CliForSalva, bound to grvFiltri, dcDwfilt and the Filtri members of
    ''' oCleQvda.
    ''' </summary>
    Public Overridable Function FiltriSalva() As Boolean
        '-----------------------------------------------
        Try
            '
            ValidaLastControl()
            '
            Select Case grvFiltri.NTSSalvaRigaCorrente(dcDwfilt, oCleQvda.FiltriRecordIsChanged, False)
                Case DialogResult.Yes
                    If Not GctlControllaOutNotEqual() Then
                        FiltriSalva = False
                        Exit Function
                    End If
                    If Not oCleQvda.FiltriSalva(False) Then
                        FiltriSalva = False
                        Exit Function
                    End If
                Case DialogResult.No
                    ' Restores the filter row from dcDwfilt's current position and filter.
                    oCleQvda.FiltriRipristina(dcDwfilt.Position, dcDwfilt.Filter)
                Case DialogResult.Cancel
                    FiltriSalva = False
                    Exit Function
                ' Abort falls through to True without saving or restoring.
                Case DialogResult.Abort
            End Select
            '
            FiltriSalva = True
            '
        Catch ex As Exception
            Dim strMsgErr As String = CLN__STD.GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
            ' Returns False, so an exception blocks the update of the filter row.
            Exit Function
        End Try
        '--------------------
    End Function
    '
    Public Overridable Sub grvCalc_NTSBeforeRowUpdate(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Base.RowAllowEventArgs) Handles grvCalc.NTSBeforeRowUpdate
        '-----------------------------------------------------------------------
        Try
            '
            If CalcSalva() = False Then e.Allow = False
            '            
        Catch ex As Exception
            ' CalcSalva handles its own exceptions by returning False, which blocks the update
            ' before this catch is reached.
            Dim strMsgErr As String = CLN__STD.GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
        '----------------------------------------------------------------------------------
    End Sub
    ''' <summary>
    ''' The Try block is empty, so focus changes in grvCalc leave the form untouched.
    ''' </summary>
    Public Overridable Sub grvCalc_NTSFocusedRowChanged(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Base.FocusedRowChangedEventArgs) Handles grvCalc.NTSFocusedRowChanged
        '-----------------------------------------------------------------------
        'Non lo uso
        Try

        Catch ex As Exception
            Dim strMsgErr As String = CLN__STD.GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
            Exit Sub
        End Try
        '-----------------------------
    End Sub
    ''' <summary>
    ''' Same save flow as CliForSalva, bound to grvCalc, dcDwcamcal and the Calc members of
    ''' oCleQvda.
    ''' </summary>
    Public Overridable Function CalcSalva() As Boolean
        '-----------------------------------------------
        Try
            '
            ValidaLastControl()
            '
            Select Case grvCalc.NTSSalvaRigaCorrente(dcDwcamcal, oCleQvda.CalcRecordIsChanged, False)
                Case DialogResult.Yes
                    If Not GctlControllaOutNotEqual() Then
                        CalcSalva = False
                        Exit Function
                    End If
                    If Not oCleQvda.CalcSalva(False) Then
                        CalcSalva = False
                        Exit Function
                    End If
                Case DialogResult.No
                    ' Restores the row at dcDwcamcal's current position and filter.
                    oCleQvda.CalcRipristina(dcDwcamcal.Position, dcDwcamcal.Filter)
                Case DialogResult.Cancel
                    CalcSalva = False
                    Exit Function
                ' Empty branch, so Abort returns True.
                Case DialogResult.Abort
            End Select
            '
            CalcSalva = True
            '
        Catch ex As Exception
            Dim strMsgErr As String = CLN__STD.GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
            ' Returns False after an exception, keeping grvCalc on the current row.
            Exit Function
        End Try
        '--------------------
    End Function
    '
    Public Overridable Overloads Sub StampaSuExcel(ByVal strNomeFilePredefinito As String)
        ' Filled only by the save dialog. Exporting grvGriglia to .xls starts from the suggested
        ' name in oApp.AscDir.
        Dim strFileExcel As String = ""
        '
        Try
            '
            With SaveFileDialog1
                .CheckFileExists = False
                .ShowHelp = False
                .DefaultExt = "XLS"
                .Title = oApp.Tr(Me, 129211726740164163, "Esporta Excel")
                .Filter = "File Excel (*.xls)|*.xls"
                .InitialDirectory = oApp.AscDir
                .FileName = strNomeFilePredefinito
                .oMenu = Me.oMenu
                ' Cancelling, or confirming an empty name on the next line, returns before any
                ' file is written.
                If .ShowDialog = System.Windows.Forms.DialogResult.Cancel Then Exit Sub
                If .FileName <> "" Then strFileExcel = SaveFileDialog1.FileName Else Exit Sub
            End With
            '
            grvGriglia.NTSExportXLS(strFileExcel, True)
            '
        Catch ex As Exception
            Dim strMsgErr As String = CLN__STD.GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
        '-------------------------------------------
    End Sub
    Public Overridable Overloads Sub StampaSuWord(ByVal strNomeFilePredefinito As String)
        ' Despite its name, this variable holds the chosen .rtf path for the RTF export of
        ' grvGriglia.
        Dim strFileExcel As String = ""
        '
        Try
            '
            With SaveFileDialog1
                .CheckFileExists = False
                .ShowHelp = False
                .DefaultExt = "RTF"
                .Title = oApp.Tr(Me, 129216895359811524, "Esporta Rtf")
                .Filter = "File Rtf (*.rtf)|*.rtf"
                .InitialDirectory = oApp.AscDir
                .FileName = strNomeFilePredefinito
                .oMenu = Me.oMenu
                ' Cancel or an empty file name ends the method without exporting.
                If .ShowDialog = System.Windows.Forms.DialogResult.Cancel Then Exit Sub
                If .FileName <> "" Then strFileExcel = SaveFileDialog1.FileName Else Exit Sub
            End With
            '
            grvGriglia.NTSExportRTF(strFileExcel, True)
            '
        Catch ex As Exception
            Dim strMsgErr As String = CLN__STD.GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
        '-------------------------------------------
    End Sub
    '
    Public Overridable Overloads Sub Stampa(ByVal nDestin As Integer)
        '-------------------------------------------------------------
        Try
            '
            grvGriglia.NTSPrintPreview()
            '
        Catch ex As Exception
            ' The nDestin argument plays no part here: the method always opens the print preview
            ' of grvGriglia.
            Dim strMsgErr As String = CLN__STD.GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
        '-------------------------------------------
    End Sub
    ''' <summary>
    ''' Initializes the BSDWQVDA.RPT report through oMenu and runs one print job for each column
    ''' that ReportPEInit returns.
    ''' </summary>
    Public Overridable Overloads Sub StampaCrystalReport(ByVal nDestin As Integer)
        '----------------------------------------------------------------------
        Dim loadPrnt As Object
        Dim i As Integer
        Dim formula As Integer = 0
        Dim pNM As String = ""
        Try
            pNM = ""
            loadPrnt = oMenu.ReportPEInit(oApp.Ditta, Me, "BSDWQVDA", "Reports1", " ", 0, nDestin, "BSDWQVDA.RPT", False, "Statistica", False)
            ' ReportPEInit returning Nothing means there is nothing to print, so the method ends
            ' quietly.
            If loadPrnt Is Nothing Then Exit Sub
            ' Starts at 1, so column 0 of the second dimension is never processed. If UBound is 0,
            ' the loop does not run.
            For i = 1 To UBound(loadPrnt, 2)
                ' Row 0 of each column gives the job id and row 2 gives the selection formula,
                ' resolved by CrpeResolveFormula. The formula must be set before ReportPEVai runs
                ' the same job on the next line.
                formula = oMenu.PESetSelectionFormula(NTSCInt(loadPrnt(0, i)), CrpeResolveFormula(Me, loadPrnt(2, i), pNM))
                formula = oMenu.ReportPEVai(NTSCInt(loadPrnt(0, i)))
            Next

        Catch ex As Exception
            Dim strMsgErr As String = CLN__STD.GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
        '-------------------------------------------------------------        
    End Sub
    ''' <summary>
    ''' Chooses the PDF exporter by the selected page of tsQvda: 3 for Pivot, 5 for Crus, 6 for
    ''' Char. Any other page does nothing.
    ''' </summary>
    Public Overridable Sub EsportaPdf(ByVal strNomeFilePredefinito As String)
        '----------------------------------------------------------------------
        Try
            '
            If tsQvda.SelectedTabPageIndex = 3 Then
                EsportaPdfPivot(strNomeFilePredefinito)
            ElseIf tsQvda.SelectedTabPageIndex = 5 Then
                EsportaPdfCrus(strNomeFilePredefinito)
            ElseIf tsQvda.SelectedTabPageIndex = 6 Then
                EsportaPdfChar(strNomeFilePredefinito)
            End If
            '
        Catch ex As Exception
            Dim strMsgErr As String = CLN__STD.GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
        '-------------------------------------------        
    End Sub
    ''' <summary>
    ''' Same page dispatch as EsportaPdf, for Excel: pages 3, 5 and 6 only.
    ''' </summary>
    Public Overridable Sub EsportaExcel(ByVal strNomeFilePredefinito As String)
        '----------------------------------------------------------------------
        Try
            '
            If tsQvda.SelectedTabPageIndex = 3 Then
                EsportaExcelPivot(strNomeFilePredefinito)
            ElseIf tsQvda.SelectedTabPageIndex = 5 Then
                EsportaExcelCrus(strNomeFilePredefinito)
            ElseIf tsQvda.SelectedTabPageIndex = 6 Then
                EsportaExcelChar(strNomeFilePredefinito)
            End If
            '
        Catch ex As Exception
            Dim strMsgErr As String = CLN__STD.GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
        '-------------------------------------------
    End Sub
    ''' <summary>
    ''' Only page 3 has an Excel 2007 export. Page 5 shows an error message to the user, and page 6
    ''' and all other pages do nothing.
    ''' </summary>
    Public Overridable Sub EsportaExcel2007(ByVal strNomeFilePredefinito As String)
        '----------------------------------------------------------------------
        Try
            '
            If tsQvda.SelectedTabPageIndex = 3 Then
                EsportaExcel2007Pivot(strNomeFilePredefinito)
            ElseIf tsQvda.SelectedTabPageIndex = 5 Then
                oApp.MsgBoxErr(oApp.Tr(Me, 129225386775871123, "Funzionalità non supportata per questo tipo di esportazione dei cruscotti."))
            End If
        Catch ex As Exception
            Dim strMsgErr As String = CLN__STD.GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
        '-------------------------------------------
    End Sub
    ''' <summary>
    ''' Only the Pivot page, index 3, supports RTF export; on other pages the call does nothing.
    ''' </summary>
    Public Overridable Sub EsportaRtf(ByVal strNomeFilePredefinito As String)
        '----------------------------------------------------------------------
        Try
            '
            If tsQvda.SelectedTabPageIndex = 3 Then EsportaRtfPivot(strNomeFilePredefinito)
            '
        Catch ex As Exception
            Dim strMsgErr As String = CLN__STD.GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
        '-------------------------------------------
    End Sub
    ''' <summary>
    ''' Dispatches the HTML export by page index, like EsportaPdf.
    ''' </summary>
    Public Overridable Sub EsportaHtml(ByVal strNomeFilePredefinito As String)
        '----------------------------------------------------------------------
        Try
            '
            If tsQvda.SelectedTabPageIndex = 3 Then
                EsportaHtmlPivot(strNomeFilePredefinito)
            ElseIf tsQvda.SelectedTabPageIndex = 5 Then
                EsportaHtmlCrus(strNomeFilePredefinito)
            ElseIf tsQvda.SelectedTabPageIndex = 6 Then
                EsportaHtmlChar(strNomeFilePredefinito)
            End If
            '
        Catch ex As Exception
            Dim strMsgErr As String = CLN__STD.GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
        '-------------------------------------------
    End Sub
    ''' <summary>
    ''' Text export exists only for page 3.
    ''' </summary>
    Public Overridable Sub EsportaText(ByVal strNomeFilePredefinito As String)
        '----------------------------------------------------------------------
        Try
            '
            If tsQvda.SelectedTabPageIndex = 3 Then EsportaTextPivot(strNomeFilePredefinito)
            '
        Catch ex As Exception
            Dim strMsgErr As String = CLN__STD.GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
        '-------------------------------------------
    End Sub
    ''' <summary>
    ''' Exports the pivot control cePivt to PDF. In batch mode the given name is used directly;
    ''' otherwise the user chooses it in SaveFileDialog1.
    ''' </summary>
    Public Overridable Sub EsportaPdfPivot(ByVal strNomeFilePredefinito As String)
        '----------------------------------------------------------------------
        Dim strFilePdf As String = ""
        Dim strFilePrint As String = ""
        '
        Try
            '
            If oApp.Batch Then
                ' No dialog in batch mode, so an empty strNomeFilePredefinito results in no export
                ' at all.
                strFilePdf = strNomeFilePredefinito
            Else
                With SaveFileDialog1
                    .CheckFileExists = False
                    .ShowHelp = False
                    .DefaultExt = "PDF"
                    .Title = oApp.Tr(Me, 129225379672832171, "Esporta Pdf Pivot")
                    .Filter = "File Pdf (*.pdf)|*.pdf"
                    .InitialDirectory = oApp.AscDir
                    .FileName = strNomeFilePredefinito
                    .oMenu = Me.oMenu
                    ' Cancel, or an empty name on the next line, ends the method before exporting.
                    If .ShowDialog = System.Windows.Forms.DialogResult.Cancel Then Exit Sub
                    If .FileName <> "" Then strFilePdf = SaveFileDialog1.FileName Else Exit Sub
                End With
            End If
            '
            If strFilePdf <> "" Then
                ' The extension check ignores case: "report" becomes "report.pdf", while
                ' "Report.PDF" stays as it is.
                If Not strFilePdf.ToLower.EndsWith(".pdf") Then strFilePdf += ".pdf"
                ' oCleQvda.bUnisciRighe is passed to the exporter along with the path.
                cePivt.NTSExportPdf(strFilePdf, True, oCleQvda.bUnisciRighe)
                ' The file is handed to IS_ShowFileOnSbc only after the export and only when IsBis
                ' is true.
                If IsBis() Then
                    IS_ShowFileOnSbc(strFilePdf)
                End If
            End If
            '
        Catch ex As Exception
            Dim strMsgErr As String = CLN__STD.GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
        '-------------------------------------------        
    End Sub
End Class
