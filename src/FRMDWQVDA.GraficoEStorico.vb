' Drives the chart, history-snapshot, PDF-export, selection-list and grid-editing features of the
' FRMDWQVDA form, with oCleQvda holding the shared settings and flags. CreaSeries rebuilds the
' chart from the pivot: it clears the chart, gets per-column properties from oCleQvda, adds one
' series per PIVOT0 column, then calls CreaSeriesPostAssegnaSeries. The history methods,
' CruscottiTestStoricizzati and pivtCellDblClickTestStoricizzati all check
' oCleQvda.bStoricoCaricato to block saving, cell drill-down and dashboards. ExportPdf reads a
' parameter file, opens the statistic and prints either the pivot or the chart tab. The two grid
' sections check and save the current row before a row change is allowed.
Imports DevExpress.Utils
Imports DevExpress.XtraBars
Imports DevExpress.XtraEditors
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraTab


Partial Public Class FRMDWQVDA
  Inherits FRM__CHIL

#Region " Metodi Pubblici per Grafico "

  ''' <summary>
  ''' Returns True once the series are built; on an exception the error goes to GestError and the
  ''' function returns the default False.
  ''' </summary>
  Public Overridable Function CreaSeries() As Boolean
    Dim dsInput As DataSet
    Dim dsInput0 As DataSet = Nothing
    Dim strHeaderColumnName As String = ""
    Dim strValueColumnName As String = ""
    Try
      ' Clears the chart lists and series first so a rebuild never adds to series from an earlier
      ' call.
      Call SvuotaChar()

      dsInput = Nothing
      cePivt.NTSGetCellsValue(dsInput)
      ' The category (header) column of every series is the first column of the RIGHE table that
      ' the pivot returns.
      strHeaderColumnName = dsInput.Tables("RIGHE").Columns.Item(0).ColumnName

      For Each cleDc As DataColumn In dsInput.Tables("PIVOT0").Columns
        ' Looks up each value column's alias as a dimension; on a match, the first TABDIME row
        ' sets the caption, format and visibility fields on oCleQvda.
        If oCleQvda.RicercaTabdimeFromAlias(CLN__STD.NTSCStr(cleDc.ColumnName), dsInput0) Then
          Call oCleQvda.SetLogicaProprietaColonne(dsInput0.Tables("TABDIME").Rows(0))
        Else
          ' With no match, the shared fields are blanked so the previous column's caption and
          ' format don't carry over to this series.
          oCleQvda.strTipo = ""
          oCleQvda.strCaption = ""
          oCleQvda.strCaptionColumn = ""
          oCleQvda.strFormat = ""
          oCleQvda.strPosColonna = ""
          oCleQvda.strVisible = ""
        End If
        Call oCleQvda.RidefinisciSetVarNTSChart()

        strValueColumnName = cleDc.ColumnName

        ' The series caption comes from strCaptionColumn, set just above, and the chart type comes
        ' from RitornaNomeGrafico.
        If Not ceChar.NTSCreaColonnaChartSeries(oCleQvda.strCaptionColumn, strValueColumnName, _
                                                strHeaderColumnName, _
                                                RitornaNomeGrafico(), dsInput) Then
          ' Stops adding series at the first failure, but the post-assignment step below still
          ' runs and the function still returns True.
          Exit For
        End If

      Next

      Call CreaSeriesPostAssegnaSeries()

      Return True
    Catch ex As Exception
      Dim strMsgErr As String = CLN__STD.GestError(ex, Me, , oApp.InfoError, oApp.ErrorLogFile)
    End Try
  End Function

  Public Overridable Function SvuotaChar() As Boolean
    Try
      Call ceChar.NTSSvuotaListaChart()
      Call ceChar.NTSSvuotaChartSeries()
      Return True
    Catch ex As Exception
      Dim strMsgErr As String = CLN__STD.GestError(ex, Me, , oApp.InfoError, oApp.ErrorLogFile)
    End Try
  End Function

  ''' <summary>
  ''' Builds the view-type string for the chart: strViewType, plus "D" when b3D is set, so "1" with
  ''' 3D on gives "1D". On an exception it returns "0".
  ''' </summary>
  Public Overridable Function RitornaNomeGrafico() As String
    Try
      If oCleQvda.b3D Then
        RitornaNomeGrafico = oCleQvda.strViewType & "D"
      Else
        RitornaNomeGrafico = oCleQvda.strViewType
      End If
    Catch ex As Exception
      Dim strMsgErr As String = CLN__STD.GestError(ex, Me, , oApp.InfoError, oApp.ErrorLogFile)
      RitornaNomeGrafico = "0"
    End Try
  End Function

  Public Overridable Function CambiaGrafico() As Boolean
    Try
      ' Sets the new view type at once, but only re-runs the post-assignment settings when the
      ' chart tab (index 6) is selected.
      Call ceChar.NTSSetViewType(RitornaNomeGrafico())

      If tsQvda.SelectedTabPageIndex = 6 Then Call CreaSeriesPostAssegnaSeries()
      Return True
    Catch ex As Exception
      Dim strMsgErr As String = CLN__STD.GestError(ex, Me, , oApp.InfoError, oApp.ErrorLogFile)
    End Try
  End Function

  ''' <summary>
  ''' Makes the toolbar act as one-of-six: every chart button is released, then only the one for
  ''' strViewType "0" to "5" is pressed. Any other value leaves all six released.
  ''' </summary>
  Public Overridable Function ResettaPulsantiGrafico() As Boolean
    Try
      tlbBarre.Down = False
      tlbLinee.Down = False
      tlbStep.Down = False
      tlbPila.Down = False
      tlbTorta.Down = False
      tlbBarreManhattan.Down = False

      If oCleQvda.strViewType = "0" Then
        tlbBarre.Down = True
      ElseIf oCleQvda.strViewType = "1" Then
        tlbLinee.Down = True
      ElseIf oCleQvda.strViewType = "2" Then
        tlbStep.Down = True
      ElseIf oCleQvda.strViewType = "3" Then
        tlbPila.Down = True
      ElseIf oCleQvda.strViewType = "4" Then
        tlbTorta.Down = True
      ElseIf oCleQvda.strViewType = "5" Then
        tlbBarreManhattan.Down = True
      End If

      Return True
    Catch ex As Exception
      Dim strMsgErr As String = CLN__STD.GestError(ex, Me, , oApp.InfoError, oApp.ErrorLogFile)
    End Try
  End Function

  Public Overridable Sub ChartSetBackColor()
    Try
      If oCleQvda.bColor = False Then
        ' With bColor off, the chart takes the back colour of the form that contains this control;
        ' with it on, the chart is white.
        ceChar.NTSSetBackColor(CType(Me.FindForm, FRM__CHIL).BackColor)
      Else
        ceChar.NTSSetBackColor(Color.White)
      End If
    Catch ex As Exception
      Dim strMsgErr As String = CLN__STD.GestError(ex, Me, , oApp.InfoError, oApp.ErrorLogFile)
    End Try
  End Sub

  Public Overridable Sub CreaSeriesPostAssegnaSeries()
    Try
      ' Applies the pie-percentage and overlap settings after the series exist, so it has to run
      ' after NTSCreaColonnaChartSeries.
      Call ceChar.NTSCreaSeriesPostAssegnaSeries()
      Call ceChar.NTSPiePercentuale(oCleQvda.bPiePercentuale)
      Call ceChar.NTSResolveOverlappingMode(oCleQvda.bEtichetteNonSovrapposte)
    Catch ex As Exception
      Dim strMsgErr As String = CLN__STD.GestError(ex, Me, , oApp.InfoError, oApp.ErrorLogFile)
    End Try
  End Sub

  Public Overridable Function OttieniListaFactPerCruscotti() As Boolean
    Dim bRet As Boolean
    Dim idRow As Integer
    Dim strRowName As String = ""

    Try

      ' Replaced on every call, so the list holds only the current pivot layout and never piles up
      ' duplicates across calls.
      oCleQvda.listFactAlias = New List(Of String)

      For idRow = 0 To cePivt.NTSGetlistPivotCount - 1

        If cePivt.NTSGetVisible(idRow) Then

          ' A field is only taken when it is visible, sits in the column area and its alias passes
          ' RicercaSelezDimeColCalcFromAlias.
          If cePivt.NTSGetArea(idRow) = CLE__XXPIVT.AreaCampo.colonna Then

            strRowName = cePivt.NTSGetName(idRow)

            bRet = oCleQvda.RicercaSelezDimeColCalcFromAlias(strRowName)

            If bRet Then

              oCleQvda.listFactAlias.Add(strRowName)

            End If

          End If

        End If

      Next

      Return True
    Catch ex As Exception
      Dim strMsgErr As String = CLN__STD.GestError(ex, Me, , oApp.InfoError, oApp.ErrorLogFile)
    End Try

  End Function

#End Region

#Region "Storicizzazione Dwe"
  Public Overridable Function SalvaStorico() As Boolean
    Try
      Dim aRis As DialogResult
      ' The checks run in order: the CheckDWE test, then no loaded snapshot, then the Dati Griglia
      ' or Dati Pivot tab (index 2 or 3), then the save prompt for the extended view. The first
      ' check that fails returns False.
      If oCleQvda.CheckDWE = False Then Return False
      If oCleQvda.bStoricoCaricato Then
        oApp.MsgBoxInfo(oApp.Tr(Me, 129380875201185446, "Attenzione storico caricato. Impossibile salvare lo storico."))
        Return False
      End If
      If Not (tsQvda.SelectedTabPageIndex = 2 Or tsQvda.SelectedTabPageIndex = 3) Then
        oApp.MsgBoxInfo(oApp.Tr(Me, 129381134720184892, "Attenzione posizionarsi in Dati Griglia o Dati Pivot per salvare lo storico."))
        Return False
      End If
      ' In extended view the statistic itself has to be saved first. Answering No cancels, and a
      ' failed Salva also stops the history save.
      If tlbVistaEstesa.Checked Then
        aRis = oApp.MsgBoxInfoYesNo_DefYes(oApp.Tr(Me, 129381069632630949, "Attenzione! Per salvare nello storico occorre prima salvare la statistica. Procedi? Si/No"))
        If aRis = Windows.Forms.DialogResult.No Then
          Return False
        ElseIf aRis = Windows.Forms.DialogResult.Yes Then
          If Salva() = False Then Return False
        End If
      End If

      If oCleQvda.SalvaStorico() Then
        oApp.MsgBoxInfo(oApp.Tr(Me, 129380951666774728, "Storico salvato correttamente."))
      Else
        oApp.MsgBoxInfo(oApp.Tr(Me, 129380951684851588, "Attenzione errore in salvataggio storico."))
        Return False
      End If

      Return True
    Catch ex As Exception
      Dim mess As String = CLN__STD.GestError(ex, Me, , oApp.InfoError, oApp.ErrorLogFile)
    End Try
  End Function
  ''' <summary>
  ''' Returns True only when CheckDWE passes and Apri succeeds.
  ''' </summary>
  Public Overridable Function CaricaStorico() As Boolean
    Try
      Try
        ' bInCaricamentoStorico stays set while Apri runs. The outer Finally clears it on every
        ' path, including early returns and errors that are caught.
        oCleQvda.bInCaricamentoStorico = True
        If oCleQvda.CheckDWE = False Then Return False
        If Not Apri(False, False) Then Return False
        Return True
      Catch ex As Exception
        Dim mess As String = CLN__STD.GestError(ex, Me, , oApp.InfoError, oApp.ErrorLogFile)
      End Try
    Finally
      oCleQvda.bInCaricamentoStorico = False
    End Try
  End Function
  ''' <summary>
  ''' Guard for the pivot cell double-click: returns False with an error message while a history
  ''' snapshot is loaded, and True otherwise.
  ''' </summary>
  Public Overridable Function pivtCellDblClickTestStoricizzati() As Boolean
    Try
      If oCleQvda.bStoricoCaricato Then
        oApp.MsgBoxErr(oApp.Tr(Me, 129381939487653636, "Attenzione con lo storico caricato il dettaglio dei movimenti è disabilitato."))
        Return False
      End If
      Return True
    Catch ex As Exception
      Dim mess As String = CLN__STD.GestError(ex, Me, , oApp.InfoError, oApp.ErrorLogFile)
    End Try
  End Function
  ''' <summary>
  ''' Same guard for dashboards: they are refused while bStoricoCaricato is set.
  ''' </summary>
  Public Overridable Function CruscottiTestStoricizzati() As Boolean
    Try
      If oCleQvda.bStoricoCaricato Then
        oApp.MsgBoxErr(oApp.Tr(Me, 129392074765037184, "Attenzione con lo storico caricato i cruscotti sono disabilitati."))
        Return False
      End If
      Return True
    Catch ex As Exception
      Dim mess As String = CLN__STD.GestError(ex, Me, , oApp.InfoError, oApp.ErrorLogFile)
    End Try
  End Function
  Public Overridable Function AfterRipristina() As Boolean
    Try
      ' After a restore, the form is no longer treated as showing a snapshot or a new record.
      oCleQvda.bStoricoCaricato = False
      oCleQvda.bNew = False
      Return True
    Catch ex As Exception
      Dim mess As String = CLN__STD.GestError(ex, Me, , oApp.InfoError, oApp.ErrorLogFile)
    End Try
  End Function


#End Region

  Public Overridable Sub CopiaNegliAppunti()
    Dim imgGe As Image = Nothing
    Try
      ' Only works on the chart tab (index 6). The chart is drawn into imgGe, and that image goes
      ' on the clipboard.
      If tsQvda.SelectedTabPageIndex = 6 Then
        Call ceChar.NTSExportImageStream(imgGe, True)

        Call Windows.Forms.Clipboard.SetImage(imgGe)

        oApp.MsgBoxInfo(oApp.Tr(Me, 129392176164895106, "Elaborazione terminata. Immagine copiata negli appunti"))

      Else
        oApp.MsgBoxInfo(oApp.Tr(Me, 129392176145363981, "Posizionarsi nella scheda Grafico per copiare il grafico negli appunti"))
      End If
    Catch ex As Exception
      Dim strMsgErr As String = CLN__STD.GestError(ex, Me, , oApp.InfoError, oApp.ErrorLogFile)
    End Try
  End Sub

#Region "Export in PDF"

  Public Overridable Function ExportPdf() As Boolean
    Dim stmFile As IO.StreamReader = Nothing
    Dim strFile As String = ""
    Dim strText As String

    Dim Params As String() = Nothing
    Dim bIsPivot As Boolean = False
    Dim nStatistica As Integer = 0
    Dim dsInput As DataSet = Nothing

    Try

      ' AvvioProgrammaParametri is read as lines of key=value. Keys are matched in lower case, and
      ' unknown keys are skipped.
      stmFile = New IO.StreamReader(oApp.AvvioProgrammaParametri)
      While Not stmFile.EndOfStream
        strText = stmFile.ReadLine
        Params = strText.Split("="c)
        Select Case Params(0).ToLower
          Case "statistica"
            nStatistica = CLN__STD.NTSCInt(Params(1))
          Case "export"
            ' Only the exact value "PIVOT" picks pivot export. Any other value exports the chart.
            bIsPivot = IIf(Params(1) = "PIVOT", True, False)
          Case "dir"
            strFile = Params(1)
        End Select
      End While
      oCleQvda.lCoddwim = nStatistica
      ' The statistic code read from the file is loaded from TABDWIM. When the statistic is found,
      ' its scenario and the bDaGest flag are set before the open handler runs.
      Call oCleQvda.GetTabdwim(CLN__STD.NTSCStr(oCleQvda.lCoddwim), dsInput)
      If Not dsInput Is Nothing Then
        If dsInput.Tables("TABDWIM").Rows.Count > 0 Then
          oCleQvda.nTipoScenario = CLN__STD.NTSCInt(dsInput.Tables("TABDWIM").Rows(0).Item("tb_dwscenario"))
          oCleQvda.bDaGest = True
          Call tlbApri_ItemClick(Me, Nothing)
        End If
      End If
      ' The pivot tab (3) is always selected first, then the chart tab (6) for chart exports, so
      ' EsportaPdf prints whichever tab is active.
      tsQvda.SelectedTabPageIndex = 3
      If bIsPivot = False Then
        tsQvda.SelectedTabPageIndex = 6
      End If

      ' The file name is dir, a backslash, the statistic text and a suffix. For example, dir
      ' "exp", statistic "Vendite" and export "GRAFICO" give exp\Vendite_Grafico.pdf.
      Call EsportaPdf(strFile & "\" & edStatistica.Text & IIf(bIsPivot, "_Pivot", "_Grafico").ToString & ".pdf")
      Return True
    Catch ex As Exception
      Dim strMsgErr As String = CLN__STD.GestError(ex, Me, , oApp.InfoError, oApp.ErrorLogFile)
    Finally
      ' The parameter reader is disposed whether or not the export succeeded.
      If Not stmFile Is Nothing Then stmFile.Dispose()
    End Try

  End Function

#End Region

#Region "Genera Lista Selezionata"
  Public Overridable Function GeneraListaSelez(ByVal bArti As Boolean) As Boolean
    Dim strCodice As String = ""
    Try
      Try
        ' The input box starts at "0", which fails the 1 to 9999 check below. An empty answer
        ' counts as a cancel and returns True without doing anything.
        strCodice = oApp.InputBoxNew(oApp.Tr(Me, 129888010935734212, "Indicare il codice lista da generare (se la lista esiste già verrà sovrascritta)"), "0", "N")
        If strCodice = "" Then Return True
        If CLN__STD.NTSCInt(strCodice) < 1 Or CLN__STD.NTSCInt(strCodice) > 9999 Then
          oApp.MsgBoxErr(oApp.Tr(Me, 129888012012232109, "In codice lista deve essere compreso tra 1 e 9999. Operazione annullata"))
          Return False
        End If
        Cursor.Current = Cursors.WaitCursor
        ' bArti tells CreaListaSelez which kind of list to build, and the code is used as the list
        ' key, so an existing list with that code is overwritten.
        If Not oCleQvda.CreaListaSelez(bArti, CLN__STD.NTSCInt(strCodice), edStatistica.Text) Then Return False
        oApp.MsgBoxInfo(oApp.Tr(Me, 129888018371523285, "Lista generata correttamente"))
        Return True
      Catch ex As Exception
        Dim mess As String = CLN__STD.GestError(ex, Me, , oApp.InfoError, oApp.ErrorLogFile)
      End Try
    Finally
      ' The wait cursor is reset in the outer Finally, so it is restored even after early returns
      ' or errors.
      Cursor.Current = Cursors.Default
    End Try
  End Function


#End Region

  Public Overridable Sub RefreshDisattivaTotali()
    Try
      ' Each flag is passed on only when it is True. Flags that are False don't turn the totals
      ' back on here.
      If oCleQvda.bDisattivaTotali Then
        cePivt.NTSDisattivaTotali(oCleQvda.bDisattivaTotali)
      End If
      If oCleQvda.bDisattivaTotaliRiga Then
        cePivt.NTSDisattivaTotaliRiga(oCleQvda.bDisattivaTotaliRiga)
      End If
      If oCleQvda.bDisattivaTotaliColonna Then
        cePivt.NTSDisattivaTotaliColonna(oCleQvda.bDisattivaTotaliColonna)
      End If
    Catch ex As Exception
      Dim strMsgErr As String = CLN__STD.GestError(ex, Me, , oApp.InfoError, oApp.ErrorLogFile)
    End Try
  End Sub

#Region " Metodi Pubblici per Tab Griglia "

  Public Overridable Sub grvDati_NTSBeforeRowUpdate(
      ByVal sender As Object, _
      ByVal e As DevExpress.XtraGrid.Views.Base.RowAllowEventArgs) _
      Handles grvDati.NTSBeforeRowUpdate
    Try
      ' Stops the grid from leaving the row when DatiSalva says the row can't be kept.
      If DatiSalva() = False Then
        e.Allow = False
      End If
    Catch ex As Exception
      Dim strMsgErr As String = CLN__STD.GestError(ex, Me, , oApp.InfoError, oApp.ErrorLogFile)
    End Try
  End Sub

  Public Overridable Sub grvDati_NTSRowColChange(ByVal sender As Object, ByRef e As NTSRowColChangeEventArgs) _
      Handles grvDati.NTSRowColChange
    Try
    Catch ex As Exception
      Dim strMsgErr As String = CLN__STD.GestError(ex, Me, , oApp.InfoError, oApp.ErrorLogFile)
    End Try
  End Sub

  Public Overridable Function DatiSalva() As Boolean
    Try

      ' Runs before the row's change state is read by NTSSalvaRigaCorrente.
      Call ValidaLastControl()

      ' Cancel keeps the user on the row. Yes checks the controls and then saves through oCleQvda.
      ' No puts back the data at the current position, keeping the active filter.
      Select Case grvDati.NTSSalvaRigaCorrente(dcDati, oCleQvda.DatiRecordIsChanged, False)
        Case DialogResult.Cancel
          Return False
        Case DialogResult.Yes
          If GctlControllaOutNotEqual() = False Then
            Return False
          End If
          If Not oCleQvda.DatiSalva() Then Return False
        Case DialogResult.No
          oCleQvda.DatiRipristina(dcDati.Position, dcDati.Filter)
      End Select

      Return True

    Catch ex As Exception
      Dim strMsgErr As String = CLN__STD.GestError(ex, Me, , oApp.InfoError, oApp.ErrorLogFile)
    End Try
  End Function

  Public Overridable Sub cmdFiltro_Click(ByVal sender As Object, ByVal e As System.EventArgs) _
      Handles cmdFiltro.Click
    Try
      ' Filters on dat_desdimd containing the typed text. Any % and * are removed so they can't
      ' act as wildcards, so "ab*c" becomes LIKE '%abc%'. Empty text gives '%%'.
      dcDati.Filter = "dat_desdimd LIKE " & CLN__STD.CStrSQL("%" & edFiltro.Text.Replace("%", "").Replace("*", "") & "%")
    Catch ex As Exception
      Dim strMsgErr As String = CLN__STD.GestError(ex, Me, , oApp.InfoError, oApp.ErrorLogFile)
    End Try
  End Sub

  Public Overridable Sub edFiltro_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) _
      Handles edFiltro.KeyUp
    Try
      ' Every key release applies the filter again, so the grid follows the text as the user
      ' types.
      Call cmdFiltro_Click(sender, e)
    Catch ex As Exception
      Dim strMsgErr As String = CLN__STD.GestError(ex, Me, , oApp.InfoError, oApp.ErrorLogFile)
    End Try
  End Sub

  Public Overridable Sub grvPer_NTSBeforeRowUpdate(
      ByVal sender As Object, _
      ByVal e As DevExpress.XtraGrid.Views.Base.RowAllowEventArgs) _
      Handles grvPer.NTSBeforeRowUpdate
    Try
      ' Blocks leaving the row on the period grid when PerSalva fails, in the same way as grvDati.
      If PerSalva() = False Then
        e.Allow = False
      End If
    Catch ex As Exception
      Dim strMsgErr As String = CLN__STD.GestError(ex, Me, , oApp.InfoError, oApp.ErrorLogFile)
    End Try
  End Sub

  Public Overridable Sub grvPer_NTSRowColChange(ByVal sender As Object, ByRef e As NTSRowColChangeEventArgs) _
      Handles grvPer.NTSRowColChange
    Try
      ' When per_flcombo is "N", the value combo is plainly disabled. Otherwise its state is set
      ' through GctlSetVisEnab.
      If CLN__STD.NTSCStr(grvPer.GetFocusedRowCellValue(per_flcombo).ToString.Trim) = "N" Then
        xx_pervalcombo.Enabled = False
      Else
        GctlSetVisEnab(xx_pervalcombo, False)
      End If

      Try
        ' A per_valtipo that is not empty, after trimming and removing CR/LF, sends the combo
        ' through GctlSetVisEnab as well. Errors in this inner check are dropped and don't reach
        ' GestError.
        If grvPer.NTSGetCurrentDataRow().Item("per_valtipo") IsNot DBNull.Value Then
          If grvPer.NTSGetCurrentDataRow().Item("per_valtipo").ToString.Trim.Replace(vbCrLf, "") <> "" Then
            GctlSetVisEnab(xx_pervalcombo, False)
          End If
        End If
      Catch ex As Exception
      End Try

    Catch ex As Exception
      Dim strMsgErr As String = CLN__STD.GestError(ex, Me, , oApp.InfoError, oApp.ErrorLogFile)
    End Try
  End Sub

  Public Overridable Function PerSalva() As Boolean
    Try

      Call ValidaLastControl()

      ' Same three-way handling as DatiSalva, applied to dcPer and to the Per save and restore
      ' methods on oCleQvda.
      Select Case grvPer.NTSSalvaRigaCorrente(dcPer, oCleQvda.PerRecordIsChanged, False)
        Case DialogResult.Cancel
          Return False
        Case DialogResult.Yes
          If GctlControllaOutNotEqual() = False Then
            Return False
          End If
          If Not oCleQvda.PerSalva() Then Return False
        Case DialogResult.No
          oCleQvda.PerRipristina(dcPer.Position, dcPer.Filter)
      End Select

      Return True

    Catch ex As Exception
      Dim strMsgErr As String = CLN__STD.GestError(ex, Me, , oApp.InfoError, oApp.ErrorLogFile)
    End Try
  End Function

#End Region


End Class
