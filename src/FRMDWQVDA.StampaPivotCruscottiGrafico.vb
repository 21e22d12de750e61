' Export and print commands for a form that shows a pivot grid (cePivt), four dashboard panels
' (ceCrusSxUp, ceCrusDxUp, ceCrusSxDw, ceCrusDxDw) and a chart (ceChar). Each export method fills
' in the shared SaveFileDialog1 for one format and stops quietly on Cancel or an empty name. It
' then adds the extension when it is missing and hands the path to the control's NTSExport call.
' Printing sets header, footer and printer properties on the control, calls NTSPrint and clears
' those strings again in a Finally block, so nothing carries over to the next print. Every method
' sends exceptions to GestError rather than to its caller.
Imports System
Imports System.IO
Imports System.Drawing
Imports System.Data.SqlClient
Imports System.Runtime.InteropServices
Imports DevExpress.XtraEditors
Imports DevExpress.Utils
Imports DevExpress.XtraGrid
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraBars

Imports SytaVan.CLN__STD
Imports SytaVan.CLE__STD
Imports SytaVan.CLA__DBAS
Imports SytaVan.CLA__STDC


Partial Public Class FRMDWQVDA
    Inherits FRM__CHIL

#Region " Menu Esporta/Stampa " '--------------------------------------------------------

#Region " Menu Esporta/Stampa Pivot "

    ''' <summary>
    ''' Exports the pivot grid as an .xls file. strNomeFilePredefinito only seeds the dialog's file
    ''' name, and whatever the user confirms replaces it.
    ''' </summary>
    Public Overridable Sub EsportaExcelPivot(ByVal strNomeFilePredefinito As String)
        Dim strNomeFile As String
        Dim strFileNameParz As String

        strNomeFile = ""
        strFileNameParz = ""

        Try
            ' SaveFileDialog1 is shared by every export method in this class, so each property is
            ' set again on every call. Any property left out would keep the filter, title or name
            ' from the previous export.
            With SaveFileDialog1
                ' With CheckFileExists off, the user can type the name of a file that does not
                ' exist yet, which the export will then create.
                .CheckFileExists = False
                .ShowHelp = False
                .DefaultExt = "XLS"
                ' The title comes from oApp.Tr with a fixed numeric key, and the Italian text is
                ' the fallback.
                .Title = oApp.Tr(Me, 129225379713151895, "Esporta Excel Pivot")
                .Filter = "File Excel (*.xls)|*.xls"
                .InitialDirectory = oApp.AscDir
                .FileName = strNomeFilePredefinito
                .oMenu = oMenu
                ' Cancel returns before any export. An empty name also returns, so the strNomeFile
                ' <> "" test below always passes on this path.
                If (.ShowDialog() = System.Windows.Forms.DialogResult.Cancel) Then Return
                If .FileName <> "" Then strNomeFile = .FileName Else Return
            End With

            If strNomeFile <> "" Then
                ' The check ignores case. "Vendite.XLS" is kept as it is, while "Vendite" becomes
                ' "Vendite.xls" and "Vendite.xlsx" becomes "Vendite.xlsx.xls", because the name
                ' must end in ".xls" exactly.
                If Not strNomeFile.ToLower.EndsWith(".xls") Then strNomeFile = strNomeFile & ".xls"
                ' Passes the final path, the literal True and the oCleQvda.bUnisciRighe flag as it
                ' stands on oCleQvda at the moment of export.
                cePivt.NTSExportXls(strNomeFile, True, oCleQvda.bUnisciRighe)
                ' IS_ShowFileOnSbc receives the path after the extension has been added, so it
                ' gets the name of the file that was actually written.
                If IsBis() Then IS_ShowFileOnSbc(strNomeFile)
            End If

        Catch ex As Exception
            ' GestError logs to oApp.ErrorLogFile, and its returned text is not used. Errors from
            ' the dialog or from the export therefore end here and never reach the menu code that
            ' called this method.
            Dim strErr0 As String = GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try

    End Sub

    ''' <summary>
    ''' Same flow as EsportaExcelPivot, but for the .xlsx format through NTSExportXlsx.
    ''' </summary>
    Public Overridable Sub EsportaExcel2007Pivot(ByVal strNomeFilePredefinito As String)
        Dim strNomeFile As String

        strNomeFile = ""

        Try
            With SaveFileDialog1
                .CheckFileExists = False
                .ShowHelp = False
                .DefaultExt = "XLSX"
                .Title = oApp.Tr(Me, 129225379751752561, "Esporta Excel 2007 Pivot")
                .Filter = "File Excel 2007 (*.xlsx)|*.xlsx"
                .InitialDirectory = oApp.AscDir
                .FileName = strNomeFilePredefinito
                .oMenu = oMenu
                If (.ShowDialog() = System.Windows.Forms.DialogResult.Cancel) Then Return
                If .FileName <> "" Then strNomeFile = .FileName Else Return
            End With

            If strNomeFile <> "" Then
                ' A name ending in ".xls" does not pass this test, so "Report.xls" becomes
                ' "Report.xls.xlsx".
                If Not strNomeFile.ToLower.EndsWith(".xlsx") Then strNomeFile = strNomeFile & ".xlsx"
                cePivt.NTSExportXlsx(strNomeFile, True, oCleQvda.bUnisciRighe)
                If IsBis() Then IS_ShowFileOnSbc(strNomeFile)
            End If

        Catch ex As Exception
            Dim strErr0 As String = GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try

    End Sub


    ''' <summary>
    ''' Same dialog and export flow for the .rtf format through NTSExportRtf, with the same
    ''' bUnisciRighe flag.
    ''' </summary>
    Public Overridable Sub EsportaRtfPivot(ByVal strNomeFilePredefinito As String)
        Dim strNomeFile As String

        strNomeFile = ""

        Try

            With SaveFileDialog1
                .CheckFileExists = False
                .ShowHelp = False
                .DefaultExt = "RTF"
                .Title = oApp.Tr(Me, 129225379788477891, "Esporta Rtf Pivot")
                .Filter = "File Rtf (*.rtf)|*.rtf"
                .InitialDirectory = oApp.AscDir
                .FileName = strNomeFilePredefinito
                .oMenu = oMenu
                If (.ShowDialog() = System.Windows.Forms.DialogResult.Cancel) Then Return
                If .FileName <> "" Then strNomeFile = .FileName Else Return
            End With

            If strNomeFile <> "" Then
                If Not strNomeFile.ToLower.EndsWith(".rtf") Then strNomeFile = strNomeFile & ".rtf"
                cePivt.NTSExportRtf(strNomeFile, True, oCleQvda.bUnisciRighe)
                If IsBis() Then IS_ShowFileOnSbc(strNomeFile)
            End If

        Catch ex As Exception
            Dim strErr0 As String = GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try

    End Sub


    ''' <summary>
    ''' Same flow for HTML. Only ".html" counts as an extension, so "page.htm" becomes
    ''' "page.htm.html".
    ''' </summary>
    Public Overridable Sub EsportaHtmlPivot(ByVal strNomeFilePredefinito As String)
        Dim strNomeFile As String
        Dim strFileNameParz As String

        strNomeFile = ""
        strFileNameParz = ""

        Try
            With SaveFileDialog1
                .CheckFileExists = False
                .ShowHelp = False
                .DefaultExt = "HTML"
                .Title = oApp.Tr(Me, 129225379835986403, "Esporta Html Pivot")
                .Filter = "File Html (*.html)|*.html"
                .InitialDirectory = oApp.AscDir
                .FileName = strNomeFilePredefinito
                .oMenu = oMenu
                If (.ShowDialog() = System.Windows.Forms.DialogResult.Cancel) Then Return
                If .FileName <> "" Then strNomeFile = .FileName Else Return
            End With

            If strNomeFile <> "" Then
                If Not strNomeFile.ToLower.EndsWith(".html") Then strNomeFile = strNomeFile & ".html"
                cePivt.NTSExportHtml(strNomeFile, True, oCleQvda.bUnisciRighe)
                If IsBis() Then IS_ShowFileOnSbc(strNomeFile)
            End If

        Catch ex As Exception
            Dim strErr0 As String = GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try

    End Sub


    ''' <summary>
    ''' Text export of the pivot grid through the shared dialog.
    ''' </summary>
    Public Overridable Sub EsportaTextPivot(ByVal strNomeFilePredefinito As String)
        Dim strNomeFile As String

        strNomeFile = ""


        Try
            With SaveFileDialog1
                .CheckFileExists = False
                .ShowHelp = False
                .DefaultExt = "TXT"
                .Title = oApp.Tr(Me, 129225379894746931, "Esporta Txt Pivot")
                .Filter = "File Txt (*.txt)|*.txt"
                .InitialDirectory = oApp.AscDir
                .FileName = strNomeFilePredefinito
                .oMenu = oMenu
                If (.ShowDialog() = System.Windows.Forms.DialogResult.Cancel) Then Return
                If .FileName <> "" Then strNomeFile = .FileName Else Return
            End With

            If strNomeFile <> "" Then
                ' The name goes to NTSExportText exactly as the dialog returns it. Unlike the
                ' other pivot exports, no extension is added here and IS_ShowFileOnSbc is not
                ' called.
                cePivt.NTSExportText(strNomeFile, True, oCleQvda.bUnisciRighe)
            End If

        Catch ex As Exception
            Dim strErr0 As String = GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try

    End Sub


    ''' <summary>
    ''' Prints the pivot grid, the chart or both, depending on what the user ticks in the FRMDWPRNT
    ''' options form. nDestin is passed unchanged to every NTSPrint call.
    ''' </summary>
    Public Overridable Sub StampaPivot(ByVal nDestin As Integer)
        Dim fPrnt As FRMDWPRNT = Nothing

        Try
            fPrnt = CType(NTSNewFormModal("FRMDWPRNT"), FRMDWPRNT)
            ' If Init fails, the method returns at once, and the Finally block still disposes the
            ' form and clears the cePivt header strings.
            If Not fPrnt.Init(oMenu, Nothing, DittaCorrente, Nothing) Then Return

            ' The current oCleQvda.lCoddwim is stored on the form after Init and before it is
            ' shown.
            fPrnt.lStatistica = oCleQvda.lCoddwim

            ' Any dialog result other than OK cancels the whole print, including the chart part.
            If fPrnt.ShowDialog <> System.Windows.Forms.DialogResult.OK Then Return

            ' ckPivot and ckGrafico are tested separately. With both ticked, the pivot prints
            ' first and the chart prints after it.
            If fPrnt.ckPivot.Checked Then

                ' The fallback text is built before oApp.Tr is called and includes the current
                ' edStatistica text, for example "Statistica: |Sales|". Chr(124) is the pipe
                ' character.
                cePivt.strLeftHeader = oApp.Tr(Me, 129364542197384294, "Statistica: " & Chr(124) & edStatistica.Text & Chr(124))
                cePivt.strMiddleHeader = ""
                cePivt.strRightHeader = ""
                ' With Db.Nome "DEMO", company "AZ1" and user "user1", the text is "Azienda:
                ' |DEMO| - Ditta: AZ1| - Utente: |user1| Data/Ora: |[Data della Stampa] [Ora della
                ' Stampa]|". Chr(91) and Chr(93) are the square brackets and Chr(32) is a space.
                cePivt.strLeftFooter = oApp.Tr(Me, 129364542145258250, "Azienda: " & Chr(124) & _
                                                                        oApp.Db.Nome & _
                                                                       Chr(124) & " - Ditta: " & _
                                                                        DittaCorrente & _
                                                                       Chr(124) & " - Utente: " & Chr(124) & _
                                                                        oApp.User.Nome & _
                                                                        Chr(124) & " Data/Ora: " & _
                                                                        Chr(124) & Chr(91) & "Data della Stampa" & _
                                                                        Chr(93) & _
                                                                        Chr(32) & _
                                                                        Chr(91) & "Ora della Stampa" & _
                                                                        Chr(93) & Chr(124))

                cePivt.strMiddleFooter = ""
                ' Builds the text "Pagina: |[Pagina # di # Pagine]|".
                cePivt.strRightFooter = oApp.Tr(Me, 129364542164454368, "Pagina: " & Chr(124) & _
                                                                        Chr(91) & "Pagina #" & _
                                                                        Chr(32) & "di" & Chr(32) & _
                                                                        "#" & _
                                                                        Chr(32) & "Pagine" & _
                                                                        Chr(93) & Chr(124))


                ' The printer name is read from oMenu each time, so a printer chosen elsewhere in
                ' the menu is used on the next print.
                cePivt.strNomeStampante = oMenu.GetPrinterName()
                ' The fit-to-page choice comes from the opAdatta option. Neither this value nor
                ' dScalaStampa is reset in the Finally block, so both keep their last values on
                ' cePivt.
                cePivt.bAdattaStampaAllaPagina = fPrnt.opAdatta.Checked

                ' The percentage becomes a fraction: 75 becomes 0.75. VB's "/" operator divides as
                ' floating point, so the result is not truncated to 0 before NTSCDec turns it into
                ' a decimal.
                cePivt.dScalaStampa = NTSCDec(fPrnt.edPerc.TextInt / 100)
                cePivt.NTSPrint(nDestin)
            End If

            If fPrnt.ckGrafico.Checked Then
                ' CaricaGrafici runs before StampaChar, so the chart is filled before it is
                ' printed. StampaChar sets its own headers on ceChar.
                CaricaGrafici()
                StampaChar(nDestin)
            End If

        Catch ex As Exception
            Dim strErr0 As String = GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)

        Finally
            ' The options form is created in every run that gets past NTSNewFormModal, so it is
            ' disposed here on every exit path, including early returns and errors.
            If Not fPrnt Is Nothing Then
                fPrnt.Dispose()
                fPrnt = Nothing
            End If

            ' The header, footer and printer strings are cleared even if the pivot was not printed
            ' or printing failed. This keeps a later print or export of cePivt from picking up
            ' these values.
            cePivt.strLeftHeader = ""
            cePivt.strMiddleHeader = ""
            cePivt.strRightHeader = ""
            cePivt.strLeftFooter = ""
            cePivt.strMiddleFooter = ""
            cePivt.strRightFooter = ""
            cePivt.strNomeStampante = ""
        End Try
    End Sub

#End Region


#Region " Menu Esporta/Stampa Cruscotti "

    ''' <summary>
    ''' Exports the four dashboard panels to separate PDF files, always in the order SxUp, DxUp,
    ''' SxDw, DxDw, with one dialog per panel. A base name of "Stat" suggests "StatSxUp", then
    ''' "StatDxUp", and so on.
    ''' </summary>
    Public Overridable Sub EsportaPdfCrus(ByVal strNomeFilePredefinito As String)
        Dim i As Integer
        Dim strNomeFile As String
        Dim strPrefissoFile As String

        strNomeFile = ""
        strPrefissoFile = ""


        Try

            ' Cancel or an empty name on any of the four dialogs returns from the whole method.
            ' Panels already exported stay on disk and the remaining panels are skipped.
            For i = 0 To 3

                ' i picks the file-name suffix here and the control in the Select below, so the
                ' two mappings must stay in step for each file to hold its own panel.
                Select Case i
                    Case 0
                        strPrefissoFile = "SxUp"
                    Case 1
                        strPrefissoFile = "DxUp"
                    Case 2
                        strPrefissoFile = "SxDw"
                    Case 3
                        strPrefissoFile = "DxDw"
                End Select

                With SaveFileDialog1
                    .CheckFileExists = False
                    .ShowHelp = False
                    .DefaultExt = "PDF"
                    .Title = oApp.Tr(Me, 129225379959758579, "Esporta Pdf Cruscotti")
                    .Filter = "File Pdf (*.pdf)|*.pdf"
                    .InitialDirectory = oApp.AscDir
                    .FileName = strNomeFilePredefinito & strPrefissoFile
                    .oMenu = oMenu
                    If (.ShowDialog() = System.Windows.Forms.DialogResult.Cancel) Then Return
                    If .FileName <> "" Then strNomeFile = .FileName Else Return
                End With

                If strNomeFile <> "" Then
                    ' Each panel's name gets ".pdf" added on its own, since strNomeFile is
                    ' replaced by the dialog's result in every pass.
                    If Not strNomeFile.ToLower.EndsWith(".pdf") Then strNomeFile = strNomeFile & ".pdf"
                    ' Exports only the panel that matches this pass. An exception from one panel
                    ' ends the loop, and the panels after it are not offered.
                    Select Case i
                        Case 0
                            ceCrusSxUp.NTSExportPdf(strNomeFile, True)
                        Case 1
                            ceCrusDxUp.NTSExportPdf(strNomeFile, True)
                        Case 2
                            ceCrusSxDw.NTSExportPdf(strNomeFile, True)
                        Case 3
                            ceCrusDxDw.NTSExportPdf(strNomeFile, True)
                    End Select
                End If

            Next
        Catch ex As Exception
            Dim strErr0 As String = GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Sub

    ''' <summary>
    ''' Same four-panel loop as EsportaPdfCrus, writing .xls files through NTSExportXls. The Cancel
    ''' and error rules are the same.
    ''' </summary>
    Public Overridable Sub EsportaExcelCrus(ByVal strNomeFilePredefinito As String)
        Dim i As Integer
        Dim strNomeFile As String
        Dim strPrefissoFile As String

        strNomeFile = ""
        strPrefissoFile = ""

        Try

            For i = 0 To 3

                Select Case i
                    Case 0
                        strPrefissoFile = "SxUp"
                    Case 1
                        strPrefissoFile = "DxUp"
                    Case 2
                        strPrefissoFile = "SxDw"
                    Case 3
                        strPrefissoFile = "DxDw"
                End Select

                With SaveFileDialog1
                    .CheckFileExists = False
                    .ShowHelp = False
                    .DefaultExt = "XLS"
                    .Title = oApp.Tr(Me, 129225380003047585, "Esporta Excel Cruscotti")
                    .Filter = "File Excel (*.xls)|*.xls"
                    .InitialDirectory = oApp.AscDir
                    .FileName = strNomeFilePredefinito & strPrefissoFile
                    .oMenu = oMenu
                    If (.ShowDialog() = System.Windows.Forms.DialogResult.Cancel) Then Return
                    If .FileName <> "" Then strNomeFile = .FileName Else Return
                End With

                If strNomeFile <> "" Then
                    ' The ".xls" test ignores case and is applied to each panel's name on its own.
                    If Not strNomeFile.ToLower.EndsWith(".xls") Then strNomeFile = strNomeFile & ".xls"
                    Select Case i
                        Case 0
                            ceCrusSxUp.NTSExportXls(strNomeFile, True)
                        Case 1
                            ceCrusDxUp.NTSExportXls(strNomeFile, True)
                        Case 2
                            ceCrusSxDw.NTSExportXls(strNomeFile, True)
                        Case 3
                            ceCrusDxDw.NTSExportXls(strNomeFile, True)
                    End Select
                End If

            Next
        Catch ex As Exception
            Dim strErr0 As String = GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Sub

    ''' <summary>
    ''' Same four-panel loop for HTML files through NTSExportHtml, with the same stop-on-Cancel
    ''' behaviour.
    ''' </summary>
    Public Overridable Sub EsportaHtmlCrus(ByVal strNomeFilePredefinito As String)
        Dim i As Integer
        Dim strNomeFile As String
        Dim strPrefissoFile As String

        strNomeFile = ""
        strPrefissoFile = ""

        Try

            For i = 0 To 3

                Select Case i
                    Case 0
                        strPrefissoFile = "SxUp"
                    Case 1
                        strPrefissoFile = "DxUp"
                    Case 2
                        strPrefissoFile = "SxDw"
                    Case 3
                        strPrefissoFile = "DxDw"
                End Select

                With SaveFileDialog1
                    .CheckFileExists = False
                    .ShowHelp = False
                    .DefaultExt = "HTML"
                    .Title = oApp.Tr(Me, 129225380041179417, "Esporta Html Cruscotti")
                    .Filter = "File Html (*.html)|*.html"
                    .InitialDirectory = oApp.AscDir
                    .FileName = strNomeFilePredefinito & strPrefissoFile
                    .oMenu = oMenu
                    If (.ShowDialog() = System.Windows.Forms.DialogResult.Cancel) Then Return
                    If .FileName <> "" Then strNomeFile = .FileName Else Return
                End With

                If strNomeFile <> "" Then
                    ' Only ".html" counts as an extension, so "StatSxUp.htm" is saved as
                    ' "StatSxUp.htm.html".
                    If Not strNomeFile.ToLower.EndsWith(".html") Then strNomeFile = strNomeFile & ".html"
                    Select Case i
                        Case 0
                            ceCrusSxUp.NTSExportHtml(strNomeFile, True)
                        Case 1
                            ceCrusDxUp.NTSExportHtml(strNomeFile, True)
                        Case 2
                            ceCrusSxDw.NTSExportHtml(strNomeFile, True)
                        Case 3
                            ceCrusDxDw.NTSExportHtml(strNomeFile, True)
                    End Select
                End If

            Next
        Catch ex As Exception
            Dim strErr0 As String = GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Sub

    ''' <summary>
    ''' Prints at most one dashboard panel per call: the first one whose oCleQvda flag is set,
    ''' checked in the order SxUp, DxUp, SxDw, DxDw. If bceCrusDxUp and bceCrusDxDw are both True,
    ''' only ceCrusDxUp is printed. If all four flags are False, nothing is printed.
    ''' </summary>
    Public Overridable Sub StampaCrus(ByVal nDestin As Integer)
        Try

            If oCleQvda.bceCrusSxUp Then
                ceCrusSxUp.NTSPrint(nDestin)
            Else
                If oCleQvda.bceCrusDxUp Then
                    ceCrusDxUp.NTSPrint(nDestin)
                Else
                    If oCleQvda.bceCrusSxDw Then
                        ceCrusSxDw.NTSPrint(nDestin)
                    Else
                        If oCleQvda.bceCrusDxDw Then
                            ceCrusDxDw.NTSPrint(nDestin)
                        End If
                    End If
                End If
            End If

        Catch ex As Exception
            Dim strErr0 As String = GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Sub

#End Region

#Region " Menu Esporta/Stampa Grafici "

    ''' <summary>
    ''' Exports the chart to PDF. This is the only export here that takes oApp.Batch into account.
    ''' </summary>
    Public Overridable Sub EsportaPdfChar(ByVal strNomeFilePredefinito As String)
        Dim strNomeFile As String

        strNomeFile = ""

        Try
            ' In batch mode no dialog is shown, and strNomeFilePredefinito is used directly as the
            ' target path. If that name is empty, the test below skips the export without an
            ' error.
            If oApp.Batch Then
                strNomeFile = strNomeFilePredefinito
            Else
                With SaveFileDialog1
                    .CheckFileExists = False
                    .ShowHelp = False
                    .DefaultExt = "PDF"
                    .Title = oApp.Tr(Me, 129352420245256776, "Esporta Pdf Grafici")
                    .Filter = "File Pdf (*.pdf)|*.pdf"
                    .InitialDirectory = oApp.AscDir
                    .FileName = strNomeFilePredefinito
                    .oMenu = oMenu
                    If (.ShowDialog() = System.Windows.Forms.DialogResult.Cancel) Then Return
                    If .FileName <> "" Then strNomeFile = .FileName Else Return
                End With
            End If
            If strNomeFile <> "" Then
                ' The extension is added after either branch, so a batch name "Chart" is written
                ' as "Chart.pdf".
                If Not strNomeFile.ToLower.EndsWith(".pdf") Then strNomeFile = strNomeFile & ".pdf"
                ceChar.NTSExportPdf(strNomeFile, True)
                If IsBis() Then IS_ShowFileOnSbc(strNomeFile)
            End If

        Catch ex As Exception
            Dim strErr0 As String = GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Sub

    ''' <summary>
    ''' Chart export to .xls through NTSExportXls, using the same interactive dialog flow as the
    ''' pivot exports and no batch branch.
    ''' </summary>
    Public Overridable Sub EsportaExcelChar(ByVal strNomeFilePredefinito As String)
        Dim strNomeFile As String

        strNomeFile = ""

        Try
            With SaveFileDialog1
                .CheckFileExists = False
                .ShowHelp = False
                .DefaultExt = "XLS"
                .Title = oApp.Tr(Me, 129352420196541736, "Esporta Excel Grafici")
                .Filter = "File Excel (*.xls)|*.xls"
                .InitialDirectory = oApp.AscDir
                .FileName = strNomeFilePredefinito
                .oMenu = oMenu
                If (.ShowDialog() = System.Windows.Forms.DialogResult.Cancel) Then Return
                If .FileName <> "" Then strNomeFile = .FileName Else Return
            End With

            If strNomeFile <> "" Then
                If Not strNomeFile.ToLower.EndsWith(".xls") Then strNomeFile = strNomeFile & ".xls"
                ceChar.NTSExportXls(strNomeFile, True)
                If IsBis() Then IS_ShowFileOnSbc(strNomeFile)
            End If

        Catch ex As Exception
            Dim strErr0 As String = GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Sub

    ''' <summary>
    ''' Chart export to HTML through NTSExportHtml, using the same dialog flow and the same
    ''' extension rule.
    ''' </summary>
    Public Overridable Sub EsportaHtmlChar(ByVal strNomeFilePredefinito As String)
        Dim strNomeFile As String

        strNomeFile = ""

        Try
            With SaveFileDialog1
                .CheckFileExists = False
                .ShowHelp = False
                .DefaultExt = "HTML"
                .Title = oApp.Tr(Me, 129352420548825096, "Esporta Html Grafici")
                .Filter = "File Html (*.html)|*.html"
                .InitialDirectory = oApp.AscDir
                .FileName = strNomeFilePredefinito
                .oMenu = oMenu
                If (.ShowDialog() = System.Windows.Forms.DialogResult.Cancel) Then Return
                If .FileName <> "" Then strNomeFile = .FileName Else Return
            End With

            If strNomeFile <> "" Then
                If Not strNomeFile.ToLower.EndsWith(".html") Then strNomeFile = strNomeFile & ".html"
                ceChar.NTSExportHtml(strNomeFile, True)
                If IsBis() Then IS_ShowFileOnSbc(strNomeFile)
            End If

        Catch ex As Exception
            Dim strErr0 As String = GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Sub

    ''' <summary>
    ''' Prints the chart with the same header and footer layout as the pivot print. StampaPivot
    ''' calls it after CaricaGrafici, and because it is Public it can also be called on its own.
    ''' </summary>
    Public Overridable Sub StampaChar(ByVal nDestin As Integer)
        Try
            ' The inner Try logs print errors through GestError. The outer Finally then clears the
            ' ceChar strings whether printing succeeded, failed or was never reached.
            Try
                ' Same text pattern as the pivot header, but the oApp.Tr keys are different, so
                ' the two can be translated separately.
                ceChar.strLeftHeader = oApp.Tr(Me, 129392319327480742, "Statistica: " & Chr(124) & edStatistica.Text & Chr(124))
                ceChar.strMiddleHeader = ""
                ceChar.strRightHeader = ""
                ceChar.strLeftFooter = oApp.Tr(Me, 129392319347011617, "Azienda: " & Chr(124) & _
                                                                       oApp.Db.Nome & _
                                                                       Chr(124) & " - Ditta: " & _
                                                                       DittaCorrente & _
                                                                       Chr(124) & " - Utente: " & Chr(124) & _
                                                                       oApp.User.Nome & _
                                                                       Chr(124) & " Data/Ora: " & _
                                                                       Chr(124) & Chr(91) & "Data della Stampa" & _
                                                                       Chr(93) & _
                                                                       Chr(32) & _
                                                                       Chr(91) & "Ora della Stampa" & _
                                                                       Chr(93) & Chr(124))

                ceChar.strMiddleFooter = ""
                ceChar.strRightFooter = oApp.Tr(Me, 129392319368729950, "Pagina: " & Chr(124) & _
                                                                        Chr(91) & "Pagina #" & _
                                                                        Chr(32) & "di" & Chr(32) & _
                                                                        "#" & _
                                                                        Chr(32) & "Pagine" & _
                                                                        Chr(93) & Chr(124))


                ' ceChar reads the same oMenu printer as the pivot, so both parts of a combined
                ' print go to one printer.
                ceChar.strNomeStampante = oMenu.GetPrinterName()
                ceChar.NTSPrint(nDestin)

            Catch ex As Exception
                Dim strErr0 As String = GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
            End Try
        Finally
            ' Clearing these strings keeps later exports or prints of ceChar from showing this
            ' print's statistic, user and page header or footer.
            ceChar.strLeftHeader = ""
            ceChar.strMiddleHeader = ""
            ceChar.strRightHeader = ""
            ceChar.strLeftFooter = ""
            ceChar.strMiddleFooter = ""
            ceChar.strRightFooter = ""
            ceChar.strNomeStampante = ""
        End Try
    End Sub

#End Region

#End Region '-----------------------------------------------------------------------------

End Class
