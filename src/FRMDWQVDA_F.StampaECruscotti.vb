' Exports, prints and loads the dashboard gauges and the chart of the data-warehouse analysis
' form, and keeps the pivot's calculated-column formulas and caption setting in step with the
' shared state object oCleQvda. Four gauge controls share that object's four focus flags:
' FocusCruscottoCorrente sets one flag, and the panel Paint handlers read the flags to draw the
' green border. Gauge loading goes through CaricaCruscotto2, which can reopen this same form as a
' child to compute a value. Chart loading runs a fixed sequence of begin, check, build series,
' colour and finish steps. Every method routes exceptions to GestError instead of throwing them to
' the caller.
Imports SytaVan.CLN__STD
Imports System.Data
Imports System.Data.SqlClient
Imports System.Windows.Forms
Imports System.Math
Imports System.Drawing
Imports System.IO

Partial Public Class FRMDWQVDA_F
  Inherits SytaVan.FRM__CHIL
#Region " Declarations"
#End Region

#Region " Stampa Cruscotti/Grafici e Esporta cruscotti/grafici"
  ''' <summary>
  ''' Walks the four gauge suffixes in a fixed order (SxUp, DxUp, SxDw, DxDw) and shows the shared
  ''' save dialog once per gauge, proposing the given base name plus the suffix, e.g. "Crus" becomes
  ''' "CrusSxUp". Cancelling or returning an empty name at any step leaves the whole method, so
  ''' later gauges are not offered.
  ''' </summary>
  Public Overridable Sub EsportaPdfCrus(ByVal strNomeFilePredefinito As String)
    Dim strNomeFile As String = ""
    Dim strNomeCrus As String = ""
    Dim i As Integer

    Try
      For i = 0 To 3
        Select Case i
          Case 0
            strNomeCrus = "SxUp"
          Case 1
            strNomeCrus = "DxUp"
          Case 2
            strNomeCrus = "SxDw"
          Case 3
            strNomeCrus = "DxDw"
        End Select

        ' The dialog is reconfigured on every pass because SaveFileDialog1 is shared by all the
        ' export methods in this class, and a previous call may have left another extension or
        ' filter on it.
        SaveFileDialog1.CheckFileExists = False
        SaveFileDialog1.ShowHelp = False
        SaveFileDialog1.DefaultExt = "PDF"
        SaveFileDialog1.Title = oApp.Tr(Me, 129225379959758579, "Esporta Pdf Cruscotti")
        SaveFileDialog1.Filter = "File Pdf (*.pdf)|*.pdf"
        SaveFileDialog1.InitialDirectory = oApp.AscDir
        SaveFileDialog1.FileName = strNomeFilePredefinito & strNomeCrus
        SaveFileDialog1.oMenu = oMenu

        If SaveFileDialog1.ShowDialog = Windows.Forms.DialogResult.Cancel Then Exit Sub
        If SaveFileDialog1.FileName <> "" Then
          strNomeFile = SaveFileDialog1.FileName
        Else
          Exit Sub
        End If
      Next

    Catch ex As Exception
      Dim strKey1 As String = GestError(ex, Me, , oApp.InfoError, oApp.ErrorLogFile, True)
    End Try
  End Sub
  ''' <summary>
  ''' Same four-pass dialog sequence as the PDF variant, with an XLS extension and filter. A cancel
  ''' on any pass stops the remaining passes.
  ''' </summary>
  Public Overridable Sub EsportaExcelCrus(ByVal strNomeFilePredefinito As String)
    Dim strNomeFile As String = ""
    Dim strNomeCrus As String = ""
    Dim i As Integer

    Try
      For i = 0 To 3
        Select Case i
          Case 0
            strNomeCrus = "SxUp"
          Case 1
            strNomeCrus = "DxUp"
          Case 2
            strNomeCrus = "SxDw"
          Case 3
            strNomeCrus = "DxDw"
        End Select

        SaveFileDialog1.CheckFileExists = False
        SaveFileDialog1.ShowHelp = False
        SaveFileDialog1.DefaultExt = "XLS"
        SaveFileDialog1.Title = oApp.Tr(Me, 129225380003047585, "Esporta Excel Cruscotti")
        SaveFileDialog1.Filter = "File Excel (*.xls)|*.xls"
        SaveFileDialog1.InitialDirectory = oApp.AscDir
        SaveFileDialog1.FileName = strNomeFilePredefinito & strNomeCrus
        SaveFileDialog1.oMenu = oMenu

        If SaveFileDialog1.ShowDialog = Windows.Forms.DialogResult.Cancel Then Exit Sub
        If SaveFileDialog1.FileName <> "" Then
          strNomeFile = SaveFileDialog1.FileName
        Else
          Exit Sub
        End If
      Next

    Catch ex As Exception
      Dim strKey1 As String = GestError(ex, Me, , oApp.InfoError, oApp.ErrorLogFile, True)
    End Try
  End Sub
  ''' <summary>
  ''' Same four-pass dialog sequence as the PDF variant, with an HTML extension and filter. A cancel
  ''' on any pass stops the remaining passes.
  ''' </summary>
  Public Overridable Sub EsportaHtmlCrus(ByVal strNomeFilePredefinito As String)
    Dim strNomeFile As String = ""
    Dim strNomeCrus As String = ""
    Dim i As Integer

    Try
      For i = 0 To 3
        Select Case i
          Case 0
            strNomeCrus = "SxUp"
          Case 1
            strNomeCrus = "DxUp"
          Case 2
            strNomeCrus = "SxDw"
          Case 3
            strNomeCrus = "DxDw"
        End Select

        SaveFileDialog1.CheckFileExists = False
        SaveFileDialog1.ShowHelp = False
        SaveFileDialog1.DefaultExt = "HTML"
        SaveFileDialog1.Title = oApp.Tr(Me, 129225380041179417, "Esporta Html Cruscotti")
        SaveFileDialog1.Filter = "File Html (*.html)|*.html"
        SaveFileDialog1.InitialDirectory = oApp.AscDir
        SaveFileDialog1.FileName = strNomeFilePredefinito & strNomeCrus
        SaveFileDialog1.oMenu = oMenu

        If SaveFileDialog1.ShowDialog = Windows.Forms.DialogResult.Cancel Then Exit Sub
        If SaveFileDialog1.FileName <> "" Then
          strNomeFile = SaveFileDialog1.FileName
        Else
          Exit Sub
        End If
      Next

    Catch ex As Exception
      Dim strKey1 As String = GestError(ex, Me, , oApp.InfoError, oApp.ErrorLogFile, True)
    End Try
  End Sub
  ''' <summary>
  ''' Exports the chart ceChar to PDF. In batch mode no dialog is shown and the passed name is used
  ''' as the target path.
  ''' </summary>
  Public Overridable Sub EsportaPdfChar(ByVal strNomeFilePredefinito As String)
    Dim strNomeFile As String = ""

    Try
      If oApp.Batch Then
        strNomeFile = strNomeFilePredefinito
      Else
        SaveFileDialog1.CheckFileExists = False
        SaveFileDialog1.ShowHelp = False
        SaveFileDialog1.DefaultExt = "PDF"
        SaveFileDialog1.Title = oApp.Tr(Me, 129352420245256776, "Esporta Pdf Grafici")
        SaveFileDialog1.Filter = "File Pdf (*.pdf)|*.pdf"
        SaveFileDialog1.InitialDirectory = oApp.AscDir
        SaveFileDialog1.FileName = strNomeFilePredefinito
        SaveFileDialog1.oMenu = oMenu
        ' Cancel or an empty file name ends the export without writing anything.
        If SaveFileDialog1.ShowDialog = Windows.Forms.DialogResult.Cancel Then Exit Sub
        If SaveFileDialog1.FileName <> "" Then
          strNomeFile = SaveFileDialog1.FileName
        Else
          Exit Sub
        End If
      End If

      ' In batch mode an empty default name also skips the export, because this check is the only
      ' guard on that path.
      If strNomeFile <> "" Then
        ' The check ignores case, so "Report" becomes "Report.pdf" while "A.PDF" is kept as it is.
        If Not strNomeFile.ToLower.EndsWith(".pdf") Then
          strNomeFile = strNomeFile & ".pdf"
        End If
        ceChar.NTSExportPdf(strNomeFile, True)
        ' When IsBis is true, the written file is also passed to IS_ShowFileOnSbc after the
        ' export.
        If IsBis() Then
          IS_ShowFileOnSbc(strNomeFile)
        End If
      End If

    Catch ex As Exception
      Dim strKey1 As String = GestError(ex, Me, , oApp.InfoError, oApp.ErrorLogFile, True)
    End Try
  End Sub
  ''' <summary>
  ''' Exports the chart to XLS. Unlike the PDF variant it always shows the dialog, even in batch
  ''' mode.
  ''' </summary>
  Public Overridable Sub EsportaExcelChar(ByVal strNomeFilePredefinito As String)
    Dim strNomeFile As String = ""

    Try
      SaveFileDialog1.CheckFileExists = False
      SaveFileDialog1.ShowHelp = False
      SaveFileDialog1.DefaultExt = "XLS"
      SaveFileDialog1.Title = oApp.Tr(Me, 129352420196541736, "Esporta Excel Grafici")
      SaveFileDialog1.Filter = "File Excel (*.xls)|*.xls"
      SaveFileDialog1.InitialDirectory = oApp.AscDir
      SaveFileDialog1.FileName = strNomeFilePredefinito
      SaveFileDialog1.oMenu = oMenu
      If SaveFileDialog1.ShowDialog = Windows.Forms.DialogResult.Cancel Then Exit Sub
      If SaveFileDialog1.FileName <> "" Then
        strNomeFile = SaveFileDialog1.FileName
      Else
        Exit Sub
      End If

      If strNomeFile <> "" Then
        ' Appends ".xls" when the chosen name lacks it, comparing without case.
        If Not strNomeFile.ToLower.EndsWith(".xls") Then
          strNomeFile = strNomeFile & ".xls"
        End If
        ceChar.NTSExportXls(strNomeFile, True)
        If IsBis() Then
          IS_ShowFileOnSbc(strNomeFile)
        End If
      End If

    Catch ex As Exception
      Dim strKey1 As String = GestError(ex, Me, , oApp.InfoError, oApp.ErrorLogFile, True)
    End Try
  End Sub
  ''' <summary>
  ''' Exports the chart to HTML. Like the XLS variant it always goes through the dialog.
  ''' </summary>
  Public Overridable Sub EsportaHtmlChar(ByVal strNomeFilePredefinito As String)
    Dim strNomeFile As String = ""

    Try
      SaveFileDialog1.CheckFileExists = False
      SaveFileDialog1.ShowHelp = False
      SaveFileDialog1.DefaultExt = "HTML"
      SaveFileDialog1.Title = oApp.Tr(Me, 129352420548825096, "Esporta Html Grafici")
      SaveFileDialog1.Filter = "File Html (*.html)|*.html"
      SaveFileDialog1.InitialDirectory = oApp.AscDir
      SaveFileDialog1.FileName = strNomeFilePredefinito
      SaveFileDialog1.oMenu = oMenu
      If SaveFileDialog1.ShowDialog = Windows.Forms.DialogResult.Cancel Then Exit Sub
      If SaveFileDialog1.FileName <> "" Then
        strNomeFile = SaveFileDialog1.FileName
      Else
        Exit Sub
      End If

      If strNomeFile <> "" Then
        ' Appends ".html" when it is missing. A name ending in ".htm" still gets ".html" added.
        If Not strNomeFile.ToLower.EndsWith(".html") Then
          strNomeFile = strNomeFile & ".html"
        End If
        ceChar.NTSExportHtml(strNomeFile, True)
        If IsBis() Then
          IS_ShowFileOnSbc(strNomeFile)
        End If
      End If

    Catch ex As Exception
      Dim strKey1 As String = GestError(ex, Me, , oApp.InfoError, oApp.ErrorLogFile, True)
    End Try
  End Sub

  ''' <summary>
  ''' Prints the chart to destination nDestin after filling its header and footer texts and printer
  ''' name. The texts go through oApp.Tr with the statistic text, user name and bracketed
  ''' placeholders embedded in the default string.
  ''' </summary>
  Public Overridable Sub StampaChar(ByVal nDestin As Integer)
    Try
      ceChar.strLeftHeader = oApp.Tr(Me, 129392319327480742, "Statistica: |" & edStatistica.Text & "|")
      ceChar.strMiddleHeader = ""
      ceChar.strRightHeader = ""
      ceChar.strLeftFooter = oApp.Tr(Me, 129392319347011617, "Utente: |" & oApp.User.Nome & "| Data/Ora: |[Data della Stampa] [Ora della Stampa]|")
      ceChar.strMiddleFooter = ""
      ceChar.strRightFooter = oApp.Tr(Me, 129392319368729950, "Pagina: |[Pagina # di # Pagine]|")
      ceChar.strNomeStampante = oMenu.GetPrinterName
      ceChar.NTSPrint(nDestin)

    Catch ex As Exception
      Dim strKey1 As String = GestError(ex, Me, , oApp.InfoError, oApp.ErrorLogFile, True)
    Finally
      ' Clearing every header, footer and printer field in Finally, even after a failed print,
      ' keeps these values from carrying over into later exports or prints of the same ceChar
      ' control.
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

#Region " Cruscotti "
  ''' <summary>
  ''' Wrapper that discards the Boolean result of CaricaCruscotto2. Its only extra step is its own
  ''' error catch.
  ''' </summary>
  Public Overridable Sub CaricaCruscotto(ByRef ceControl As SytaVan.NTSXXCRUS, ByRef lbLabel As SytaVan.NTSLabel)
    Try
      CaricaCruscotto2(ceControl, lbLabel)
    Catch ex As Exception
      Dim strKey1 As String = GestError(ex, Me, , oApp.InfoError, oApp.ErrorLogFile, True)
    End Try
  End Sub
  ''' <summary>
  ''' Fills one gauge from its configuration row and returns True only when a value was obtained. An
  ''' exception returns the default False after GestError.
  ''' </summary>
  Public Overridable Function CaricaCruscotto2(ByRef ceControl As SytaVan.NTSXXCRUS, ByRef lbLabel As SytaVan.NTSLabel) As Boolean
    Dim bRefresh As Boolean
    Dim bErr As Boolean
    Dim dValore As Decimal
    Dim oRow As DataRow = Nothing
    Dim oParPassati As New CLE__CLDP
    Dim strRepa As String = ""

    Try
      ' DatiCruscotti is handed oRow and the control name, which selects the configuration row for
      ' this gauge. When no row is found, oRow stays Nothing.
      Call oCleQvda.DatiCruscotti(oRow, NTSCStr(ceControl.Name))

      ' Resets the gauge to a blank layout with min, max, range and value at 0, so any early exit
      ' or failure leaves an empty gauge rather than the previous one.
      Call ceControl.NTSCreaCruscotto(" ")
      Call ceControl.NTSSetMin(0)
      Call ceControl.NTSSetMax(0)
      Call ceControl.NTSSetRange(0, 0)
      Call ceControl.NTSSetValue(0)

      If Not (oRow Is Nothing) Then
        With oRow
          ' CaricaValoreCruscotto reports whether dValore could be obtained directly. If it could
          ' not, the value is computed by opening this form as a child.
          bRefresh = oCleQvda.CaricaValoreCruscotto(oRow, dValore)
          If Not bRefresh Then
            ' The child form gets "APRI;<dd_coddwim>;<dd_alias>" as its parameter and returns its
            ' result in oParPassati.strPar1. The returned text is converted with NTSCDec, so
            ' "12.5" becomes the value 12.5, while an empty reply marks the gauge as failed with
            ' value 0.
            strRepa = "APRI;" & NTSCStr(.Item("dd_coddwim")) & ";" & NTSCStr(.Item("dd_alias"))
            Call oMenu.RunChild("SytaVan", "FRMDWQVDA_F", oApp.Tr(Me, 129236589352717805, "Analisi dati datawarehouse"), DittaCorrente, "", "BNDWQVDA", oParPassati, strRepa, True, True)
            If oParPassati.strPar1 = "" Then
              bRefresh = False
              dValore = 0
            Else
              bRefresh = True
              dValore = NTSCDec(oParPassati.strPar1)
            End If
          End If

          If bRefresh Then
            Call ceControl.NTSCreaCruscotto(NTSCStr(.Item("dd_layout")))
            Call ceControl.NTSSetMin(NTSCDec(.Item("dd_minimo")))
            Call ceControl.NTSSetMax(NTSCDec(.Item("dd_massimo")))
            ' The range uses the two dd_range*fin bounds. Reverse is on only when dd_reverse is
            ' exactly "S", so "s" or "N" both give False.
            Call ceControl.NTSSetRange(NTSCDec(.Item("dd_range1fin")), NTSCDec(.Item("dd_range2fin")), IIf(.Item("dd_reverse").ToString = "S", True, False))
            Call ceControl.NTSSetValue(dValore)
            ' The label's font/background argument is derived from the same dd_layout string used
            ' to create the gauge.
            Call ceControl.NTSSetLabel("", NTSCStr(.Item("dd_descr")), ceControl.NTSRitornaFontBackground(NTSCStr(.Item("dd_layout"))))
            lbLabel.Text = NTSCStr(.Item("dd_descr2"))
          Else
            ' A configuration row exists but no value could be obtained, so the gauge shows a
            ' placeholder and the label shows a configuration-error text.
            Call ceControl.NTSSetLabel("", "##########", False)
            lbLabel.Text = "#ERRORE IN CONFIGURAZIONE#"
          End If
        End With

      Else
        ' No configuration row exists for this gauge, so it shows the not-set placeholder.
        Call ceControl.NTSSetLabel("", "##########", False)
        lbLabel.Text = "#NON IMPOSTATO#"
      End If

      ' The gauge is made visible and the form refreshed on all three outcomes, so the placeholder
      ' states are displayed too.
      ceControl.Visible = True
      Me.Refresh()
      CaricaCruscotto2 = bRefresh

    Catch ex As Exception
      Dim strKey1 As String = GestError(ex, Me, , oApp.InfoError, oApp.ErrorLogFile, True)
    End Try
  End Function
  ''' <summary>
  ''' Marks the named gauge as the current one by setting exactly one of the four oCleQvda flags.
  ''' The Paint handlers read these flags, and Me.Refresh repaints so the green border moves to that
  ''' panel. An unknown name changes no flag but still returns True.
  ''' </summary>
  Public Overridable Function FocusCruscottoCorrente(ByVal strNomeControllo As String) As Boolean
    Try
      Select Case strNomeControllo
        Case "ceCrusSxUp"
          oCleQvda.bceCrusSxUp = True
          oCleQvda.bceCrusDxUp = False
          oCleQvda.bceCrusSxDw = False
          oCleQvda.bceCrusDxDw = False
          ' The font toolbar item is turned off in both branches. For a loaded gauge this goes
          ' through GctlSetVisEnab, otherwise only Enabled is cleared.
          If bCaricatoSxUp Then
            Call GctlSetVisEnab(tlbFontCruscotti, False)
          Else
            tlbFontCruscotti.Enabled = False
          End If
        Case "ceCrusDxUp"
          oCleQvda.bceCrusSxUp = False
          oCleQvda.bceCrusDxUp = True
          oCleQvda.bceCrusSxDw = False
          oCleQvda.bceCrusDxDw = False
          If bCaricatoDxUp Then
            Call GctlSetVisEnab(tlbFontCruscotti, False)
          Else
            tlbFontCruscotti.Enabled = False
          End If
        Case "ceCrusSxDw"
          oCleQvda.bceCrusSxUp = False
          oCleQvda.bceCrusDxUp = False
          oCleQvda.bceCrusSxDw = True
          oCleQvda.bceCrusDxDw = False
          If bCaricatoSxDw Then
            Call GctlSetVisEnab(tlbFontCruscotti, False)
          Else
            tlbFontCruscotti.Enabled = False
          End If
        Case "ceCrusDxDw"
          oCleQvda.bceCrusSxUp = False
          oCleQvda.bceCrusDxUp = False
          oCleQvda.bceCrusSxDw = False
          oCleQvda.bceCrusDxDw = True
          If bCaricatoDxDw Then
            Call GctlSetVisEnab(tlbFontCruscotti, False)
          Else
            tlbFontCruscotti.Enabled = False
          End If
      End Select
      Me.Refresh()

      FocusCruscottoCorrente = True

    Catch ex As Exception
      Dim strKey1 As String = GestError(ex, Me, , oApp.InfoError, oApp.ErrorLogFile, True)
    End Try
  End Function
  ''' <summary>
  ''' Draws a 2-pixel green border around the panel only while its gauge flag is set. Inset
  ''' alignment keeps the whole line inside the client rectangle so its edges are not clipped, and
  ''' the pen is disposed after each paint.
  ''' </summary>
  Public Overridable Sub pnCruscottiSxUp_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs)
    Try
      If oCleQvda.bceCrusSxUp Then
        Dim myPen As New Pen(Color.Green, 2)
        myPen.Alignment = Drawing2D.PenAlignment.Inset
        e.Graphics.DrawRectangle(myPen, CType(sender, Control).ClientRectangle)
        myPen.Dispose()
      End If

    Catch ex As Exception
      Dim strKey1 As String = GestError(ex, Me, , oApp.InfoError, oApp.ErrorLogFile, True)
    End Try
  End Sub
  ''' <summary>
  ''' Same border drawing as the SxUp handler, driven by the DxUp flag.
  ''' </summary>
  Public Overridable Sub pnCruscottiDxUp_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs)
    Try
      If oCleQvda.bceCrusDxUp Then
        Dim myPen As New Pen(Color.Green, 2)
        myPen.Alignment = Drawing2D.PenAlignment.Inset
        e.Graphics.DrawRectangle(myPen, CType(sender, Control).ClientRectangle)
        myPen.Dispose()
      End If

    Catch ex As Exception
      Dim strKey1 As String = GestError(ex, Me, , oApp.InfoError, oApp.ErrorLogFile, True)
    End Try
  End Sub
  ''' <summary>
  ''' Same border drawing as the SxUp handler, driven by the SxDw flag.
  ''' </summary>
  Public Overridable Sub pnCruscottiSxDw_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs)
    Try
      If oCleQvda.bceCrusSxDw Then
        Dim myPen As New Pen(Color.Green, 2)
        myPen.Alignment = Drawing2D.PenAlignment.Inset
        e.Graphics.DrawRectangle(myPen, CType(sender, Control).ClientRectangle)
        myPen.Dispose()
      End If

    Catch ex As Exception
      Dim strKey1 As String = GestError(ex, Me, , oApp.InfoError, oApp.ErrorLogFile, True)
    End Try
  End Sub
  ''' <summary>
  ''' Same border drawing as the SxUp handler, driven by the DxDw flag.
  ''' </summary>
  Public Overridable Sub pnCruscottiDxDw_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs)
    Try
      If oCleQvda.bceCrusDxDw Then
        Dim myPen As New Pen(Color.Green, 2)
        myPen.Alignment = Drawing2D.PenAlignment.Inset
        e.Graphics.DrawRectangle(myPen, CType(sender, Control).ClientRectangle)
        myPen.Dispose()
      End If

    Catch ex As Exception
      Dim strKey1 As String = GestError(ex, Me, , oApp.InfoError, oApp.ErrorLogFile, True)
    End Try
  End Sub
#End Region

#Region " Grafici "
  ''' <summary>
  ''' Shows the wait cursor while ceChar and lbChar are loaded. The Finally block restores the
  ''' default cursor even when loading fails.
  ''' </summary>
  Public Overridable Sub CaricaGrafici()
    Try
      Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
      CaricaGrafico(ceChar, lbChar)

    Catch ex As Exception
      Dim strKey1 As String = GestError(ex, Me, , oApp.InfoError, oApp.ErrorLogFile, True)
    Finally
      Me.Cursor = System.Windows.Forms.Cursors.Default
    End Try
  End Sub
  ''' <summary>
  ''' Rebuilds the chart in a fixed order: begin loading, validate the configuration, copy the
  ''' grand-total switch, build the series, set the background colour, then finish.
  ''' </summary>
  Public Overridable Sub CaricaGrafico(ByRef ceControl As SytaVan.NTSXXCHAR, ByRef lbLabel As SytaVan.NTSLabel)
    Try
      Call InizioCaricamentoChart()

      ' When CheckGrafico fails, ErroreConfigurazioneChart is called and the method returns, so
      ' the series, colour and FineCaricamentoChart steps are skipped.
      If Not oCleQvda.CheckGrafico Then
        Call ErroreConfigurazioneChart()
        Exit Sub
      End If

      ' The grand-total switch is copied onto the control before CreaSeries runs, so the series
      ' are built with the current setting.
      ceControl.bDisattivaTotaliGeneraliGr = oCleQvda.bDisattivaTotaliGeneraliGr

      ' ***********************************************
      ' caricamento serie dei totali della pivot table
      ' ***********************************************
      Call CreaSeries()

      Call ChartSetBackColor()

      ' ********************************************
      ' refresh grafico
      ' ********************************************
      Call FineCaricamentoChart()

    Catch ex As Exception
      Dim strKey1 As String = GestError(ex, Me, , oApp.InfoError, oApp.ErrorLogFile, True)
    End Try
  End Sub
#End Region

#Region " Formule "
  ''' <summary>
  ''' Raised when a calculated column's expression is edited in the pivot view. A non-empty
  ''' strFormulaPrecedente is required before the user is asked anything.
  ''' </summary>
  Public Overridable Sub cePivt_NTSFieldUnboundExpressionChanged(ByVal strColonnaCalc As String, ByVal strExpressioncalc As String) Handles cePivt.NTSFieldUnboundExpressionChanged
    Try
      If cePivt.strFormulaPrecedente <> "" Then
        If oApp.MsgBoxInfoYesNo_DefYes("E' stata variata la formula della colonna calcolata in visualizzazione, memorizzarla anche sulle impostazioni colonne calcolate?") = Windows.Forms.DialogResult.Yes Then
          ' Looks up the calculated-column row by alias, quoted through CStrSQL for the filter
          ' expression. Only the first matching row gets the new formula. When no row matches,
          ' nothing is changed or saved.
          If oCleQvda.dsDwcamcalShared.Tables("DWCAMCAL").Select("cc_alias=" & CStrSQL(strColonnaCalc), "").Length > 0 Then
            oCleQvda.dsDwcamcalShared.Tables("DWCAMCAL").Select("cc_alias=" & CStrSQL(strColonnaCalc), "")(0).Item("cc_formula") = strExpressioncalc
            ' CalcSalva is called with False right after the one edited row, which persists the
            ' shared DWCAMCAL table.
            Call oCleQvda.CalcSalva(False)
          End If
        End If
      End If

    Catch ex As Exception
      Dim strKey1 As String = GestError(ex, Me, , oApp.InfoError, oApp.ErrorLogFile, True)
    End Try
  End Sub
#End Region

#Region " Descrizione dei campi sulle colonne pivot "
  ''' <summary>
  ''' Copies the toolbar toggle's pressed state into oCleQvda, where it selects whether pivot
  ''' captions use the field descriptions.
  ''' </summary>
  Public Overridable Sub tlbUsaDescrizioneCampiInCaption_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles tlbUsaDescrizioneCampiInCaption.ItemClick
    Try
      oCleQvda.bUsaDescrizioneCampiInCaption = tlbUsaDescrizioneCampiInCaption.Down

    Catch ex As Exception
      Dim strKey1 As String = GestError(ex, Me, , oApp.InfoError, oApp.ErrorLogFile, True)
    End Try
  End Sub
#End Region

#Region " Gestione Filtri"
  ''' <summary>
  ''' Overridable hook for redefining filters. This base version leaves oParam untouched and returns
  ''' True, so callers always proceed unless an override says otherwise.
  ''' </summary>
  Public Overridable Function RidefinisciFiltri(ByRef oParam As CLE__PATB) As Boolean
    Try
      RidefinisciFiltri = True

    Catch ex As Exception
      Dim strKey1 As String = GestError(ex, Me, , oApp.InfoError, oApp.ErrorLogFile, True)
    End Try
  End Function

#End Region

End Class
