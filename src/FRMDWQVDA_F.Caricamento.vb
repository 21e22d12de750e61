' Code-behind for a statistics screen whose pages are driven by a tab control: a page change first
' saves the layout of the page just left, checks the data, then runs the loading step tied to the
' new page. The grid page and the pivot page share one query built by oCleQvda, and the flag
' oCleQvda.bCreaQuery tells whether it must be rebuilt; returning to the first two pages clears
' it. CaricaDimensioni fills the datasets for dimensions, filters, calculated fields, scenario,
' layouts and dashboards from oCleQvda and binds them to their grids. Every function catches its
' own exceptions, sends them to GestError and returns True only when it reaches its end, otherwise
' the default False.
Imports DevExpress.XtraGrid.Views
Imports DevExpress.Data
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraTab
Imports DevExpress.XtraEditors
Imports System.IO

Imports SytaVan.CLN__STD
Imports SytaVan.CLE__CLDP
Imports SytaVan.CLN_QVDA

Partial Public Class FRMDWQVDA_F
    Inherits FRM__CHIL

#Region " Modules "

#Region " Tabcontrol "

    ''' <summary>
    ''' Runs after the page has already changed. oCleQvda.nLastTab still holds the page being left,
    ''' because it is only updated in Finally, so the layout saves below always refer to the
    ''' previous page. Finally also runs on each Exit Sub, so nLastTab follows the selection even
    ''' when loading is skipped.
    ''' </summary>
    Public Overridable Sub tsQvda_SelectedPageChanged(ByVal sender As Object, ByVal e As DevExpress.XtraTab.TabPageChangedEventArgs) Handles tsQvda.SelectedPageChanged
        Try

            ' With the panel hidden nothing is saved or loaded, but Finally still records the new
            ' index.
            If pnQvda.Visible = False Then Exit Sub

            ' Index 3 is the page whose case below loads the pivot, so its layout is saved when
            ' that page is left.
            If oCleQvda.nLastTab = 3 Then
                SalvaLayoute()
            End If
            If oCleQvda.nLastTab = 5 Then
                SalvaLayouteCruscotti()
            End If
            Dim bExit As Boolean
            ' Only pages after the first are checked; when ControlloDati returns False the new
            ' page stays selected but gets no loading step.
            If tsQvda.SelectedTabPageIndex > 0 Then
                bExit = ControlloDati()
                If bExit = False Then
                    Exit Sub
                End If
            End If
            ' The SetStato codes are not the page index plus one for every page: index 5 maps to
            ' 7.
            Select Case tsQvda.SelectedTabPageIndex
                Case 0
                    RicalcolaDimensioni()
                    SetStato(1)
                    ' Clearing the flag on pages 0 and 1 means any dimension change made there
                    ' forces a new query on the next visit to the grid or the pivot page.
                    oCleQvda.bCreaQuery = False

                Case 1
                    SetStato(2)
                    oCleQvda.bCreaQuery = False
                Case 2
                    ' The wait cursor is put back to default in Finally, even when loading fails.
                    Me.Cursor = Cursors.WaitCursor
                    InizioCaricamentoGriglia()
                    SetStato(3)
                    ' The query is built once and shared: going from page 0 to 2 builds it, then 2
                    ' to 3 reuses it, while 3 to 1 and back to 3 builds it again. bFactsCreati is
                    ' reset whenever a new query is built so that the facts are recreated from it.
                    If oCleQvda.bCreaQuery = False Then
                        bFactsCreati = False
                        oCleQvda.CreaQuery()
                    End If
                    oCleQvda.bCreaQuery = True
                    CaricaGriglia()
                    FineCaricamentoGriglia()
                Case 3
                    Me.Cursor = Cursors.WaitCursor
                    InizioCaricamentoPivot()
                    SetStato(4)
                    If oCleQvda.bCreaQuery = False Then
                        bFactsCreati = False
                        oCleQvda.CreaQuery()
                    End If
                    oCleQvda.bCreaQuery = True
                    ' CreaFacts runs on every visit to the pivot page, using bFactsCreati as reset
                    ' above.
                    CreaFacts()
                    FineCaricamentoPivot()

                    ' In this mode the pivot is also fitted and exported to Pivot.html in the
                    ' AscDir folder, then shown either through IS_ShowFileOnSbc when SO_TYPE does
                    ' not start with WIN, or inside web1.
                    If CLN__STD.IsBis() Then
                        Dim SR As StreamReader
                        cePivt.NTSBestFit()
                        cePivt.NTSExportHtml(oApp.AscDir + "\Pivot.html", False)
                        If oApp.SO_TYPE.StartsWith("WIN") = False Then
                            Me.IS_ShowFileOnSbc(oApp.AscDir + "\Pivot.html", False)
                        Else
                            ' web1 is emptied first so that, when the export file is missing,
                            ' earlier content is not left on screen.
                            web1.DocumentHtml = "<html><body><body></html>"
                            If File.Exists(oApp.AscDir + "\Pivot.html") Then
                                SR = New StreamReader(oApp.AscDir + "\Pivot.html")
                                web1.DocumentHtml = SR.ReadToEnd
                                SR.Close()
                                SR.Dispose()
                                SR = Nothing
                            End If
                        End If
                    End If
                Case 4
                    SetStato(5)
                Case 5
                    SetStato(7)
                Case Else
                    ' Any other page also invalidates the shared query.
                    oCleQvda.bCreaQuery = False
            End Select
        Catch ex As Exception
            ' The GestError result is not used; the error is reported and the handler ends without
            ' rethrowing.
            Dim strRet As String = GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        Finally
            oCleQvda.nLastTab = tsQvda.SelectedTabPageIndex
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Opens the FRMDWALIM dialog on the same oCleQvda entity, passing a new empty parameter
    ''' object. Once ShowDialog returns, bAlimHasChanges is set whatever the user did in the dialog;
    ''' the dialog is disposed in Finally even after an error.
    ''' </summary>
    Public Overridable Sub cmdDatiTestata_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdDatiTestata.Click
        Dim oParam As New CLE__CLDP
        Dim frmAlim As FRMDWALIM = Nothing
        Try
            frmAlim = CType(NTSNewFormModal("FRMDWALIM"), FRMDWALIM)
            frmAlim.Init(oMenu, oParam, DittaCorrente, Nothing)
            frmAlim.InitEntity(oCleQvda)
            frmAlim.ShowDialog()
            oCleQvda.bAlimHasChanges = True
        Catch ex As Exception
            Dim strRet As String = GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        Finally
            If Not frmAlim Is Nothing Then frmAlim.Dispose()
            frmAlim = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' When CheckStatistica rejects the text, focus is sent back to the editor so the user must
    ''' correct it.
    ''' </summary>
    Public Overridable Sub edStatistica_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles edStatistica.Validated
        Try

            If oCleQvda.CheckStatistica(edStatistica.Text) = False Then
                edStatistica.Focus()
                Exit Sub
            End If

        Catch ex As Exception
            Dim strRet As String = GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Sub

#End Region

#Region " Griglia "

    ''' <summary>
    ''' Hides the grid and shows a loading caption before the data is bound; the caption is
    ''' lCoddwim, a dash, the statistic text, then the translated message. Refresh repaints it
    ''' before the long work starts.
    ''' </summary>
    Public Overridable Function InizioCaricamentoGriglia() As Boolean
        Try
            grGriglia.Visible = False
            fmGriglia.Text = oCleQvda.lCoddwim & " - " & edStatistica.Text & oApp.Tr(Me, 129312869938219639, "#CARICAMENTO IN CORSO#")
            fmGriglia.Refresh()
            InizioCaricamentoGriglia = True
        Catch ex As Exception
            Dim strRet As String = GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Function

    ''' <summary>
    ''' Counterpart of InizioCaricamentoGriglia: shows the grid again and switches the caption to
    ''' the loaded message.
    ''' </summary>
    Public Overridable Function FineCaricamentoGriglia() As Boolean
        Try
            grGriglia.Visible = True
            fmGriglia.Text = oCleQvda.lCoddwim & " - " & edStatistica.Text & oApp.Tr(Me, 129312869987125263, "#STATISTICA CARICATA#")
            fmGriglia.Refresh()
            FineCaricamentoGriglia = True
        Catch ex As Exception
            Dim strRet As String = GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Function

#End Region

#Region " Pivot "

    ''' <summary>
    ''' Same pattern for the pivot, using its own label and repainting the whole form.
    ''' </summary>
    Public Overridable Function InizioCaricamentoPivot() As Boolean
        Try
            cePivt.NTSPivotVisible(False)
            lbXx_statistica.Text = oCleQvda.lCoddwim & " - " & edStatistica.Text & oApp.Tr(Me, 129205706269356260, "#CARICAMENTO IN CORSO#")
            Me.Refresh()
            InizioCaricamentoPivot = True
        Catch ex As Exception
            Dim strRet As String = GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Function

    ''' <summary>
    ''' Makes the pivot visible again and writes the loaded caption on the same label.
    ''' </summary>
    Public Overridable Function FineCaricamentoPivot() As Boolean
        Try
            cePivt.NTSPivotVisible(True)
            lbXx_statistica.Text = oCleQvda.lCoddwim & " - " & edStatistica.Text & oApp.Tr(Me, 129205706249953608, "#STATISTICA CARICATA#")
            Me.Refresh()
            FineCaricamentoPivot = True
        Catch ex As Exception
            Dim strRet As String = GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Function

#End Region

#Region " Chart "

    ''' <summary>
    ''' Same start and end pair for the chart control and its label.
    ''' </summary>
    Public Overridable Function InizioCaricamentoChart() As Boolean
        Try
            ceChar.NTSChartVisible(False)
            lbChar.Text = oCleQvda.lCoddwim & " - " & edStatistica.Text & oApp.Tr(Me, 129355843297162561, "#CARICAMENTO GRAFICO IN CORSO#")
            Me.Refresh()
            InizioCaricamentoChart = True
        Catch ex As Exception
            Dim strRet As String = GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Function

    Public Overridable Function FineCaricamentoChart() As Boolean
        Try
            ceChar.NTSChartVisible(True)
            lbChar.Text = oCleQvda.lCoddwim & " - " & edStatistica.Text & oApp.Tr(Me, 129355843316694686, "#GRAFICO CARICATO#")
            Me.Refresh()
            FineCaricamentoChart = True
        Catch ex As Exception
            Dim strRet As String = GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Function

    ''' <summary>
    ''' Leaves the chart hidden and shows a configuration error caption in place of the loaded
    ''' message.
    ''' </summary>
    Public Overridable Function ErroreConfigurazioneChart() As Boolean
        Try
            ceChar.NTSChartVisible(False)
            lbChar.Text = oCleQvda.lCoddwim & " - " & edStatistica.Text & oApp.Tr(Me, 129357563810347667, "#ERRORE IN CONFIGURAZIONE#")
            Me.Refresh()
            ErroreConfigurazioneChart = True
        Catch ex As Exception
            Dim strRet As String = GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Function

#End Region

#End Region

#Region " Dati "

#Region " Dimensioni "

    ''' <summary>
    ''' Order matters here: the dimension table and the visible selection are read first, and saved
    ''' dimension updates are applied only for an existing record (bNew False). The
    ''' scenario-specific and visibility updates come after them, and the grids, filters and
    ''' calculated fields are bound from the updated data. GetTabdwim writes the scenario
    ''' description into the shared record and saves it before the frames, scenario name and
    ''' ordering are set.
    ''' </summary>
    Public Overridable Function CaricaDimensioni() As Boolean
        Try

            GetTabdime()
            GetDwselvis()

            oCleQvda.CheckOpzioneFrom()

            If oCleQvda.bNew = False Then
                CaricaUpdateDimensioni()
            End If
            ' Only scenarios of type DWI get the extra dimension update.
            If oCleQvda.nTipoScenario = CLEDWQVDA.TIPO_SCENARIO.DWI Then
                oCleQvda.AggiornaTabdimeAnaExt()
            End If
            If oCleQvda.bNew = False Then
                oCleQvda.AggiornaTabdimeVisDet()
            End If

            CaricaGriglieFactDim()
            CaricaFiltri()
            CaricaCalc()

            GetTabdwim()
            GetDwlayoute()

            RendiVisibiliFrameDimensioni()
            SettaNomeScenario()

            SetMaxlOrder()

            GetDwcrus()

            ' Each grid is placed on its first row and column after its data is bound.
            grvFiltri.NTSMoveFirstRowColunn()
            grvGriglia.NTSMoveFirstRowColunn()
            grvCalc.NTSMoveFirstRowColunn()

            GctlSetRoules()

            xx_pernascondi.Visible = False
            xx_datnascondi.Visible = False
            xx_clinascondi.Visible = False
            xx_docnascondi.Visible = False
            ' The five hide controls are turned off after every load, whatever their state before.
            xx_pronascondi.Visible = False

            CaricaDimensioni = True
        Catch ex As Exception
            Dim strRet As String = GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Function

    ''' <summary>
    ''' Thin wrappers like this one let oCleQvda fill a form dataset, and they return False when it
    ''' throws.
    ''' </summary>
    Public Overridable Function GetTabdime() As Boolean
        Try

            oCleQvda.GetTabdime(dsTabDime)

            GetTabdime = True
        Catch ex As Exception
            Dim strRet As String = GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Function

    Public Overridable Function GetDwselvis() As Boolean
        Try

            oCleQvda.GetDwselvis(dsDwselvis)

            GetDwselvis = True
        Catch ex As Exception
            Dim strRet As String = GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Function

#End Region

#Region " Griglia "

    ''' <summary>
    ''' Binds the five dimension grids, each to the TABDIME table of its own dataset, then loads the
    ''' block data, and finally places each grid on its first cell.
    ''' </summary>
    Public Overridable Function CaricaGriglieFactDim() As Boolean
        Try
            CaricaGriDati()
            CaricaGriPer()
            CaricaGriCliFor()
            CaricaGriPro()
            CaricaGriDocu()
            CaricaTabdimeBlock()

            grvDati.NTSMoveFirstRowColunn()
            grvPer.NTSMoveFirstRowColunn()
            grvCliFor.NTSMoveFirstRowColunn()
            grvPro.NTSMoveFirstRowColunn()
            grvDocu.NTSMoveFirstRowColunn()
            CaricaGriglieFactDim = True
        Catch ex As Exception
            Dim strRet As String = GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Function

    ''' <summary>
    ''' Pattern shared by the dimension grids: the binding source is set to Nothing before the new
    ''' table so the grid rebinds, and AcceptChanges marks the rows just loaded as unchanged, so
    ''' only later edits by the user count as changes.
    ''' </summary>
    Public Overridable Function CaricaGriDati() As Boolean
        Try

            oCleQvda.CaricaGriDati(dsDati)

            dcDati.DataSource = Nothing
            dcDati.DataSource = dsDati.Tables("TABDIME")
            dsDati.AcceptChanges()
            grDati.DataSource = dcDati

            CaricaGriDati = True
        Catch ex As Exception
            Dim strRet As String = GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Function

    Public Overridable Function CaricaGriPer() As Boolean
        Try

            oCleQvda.CaricaGriPer(dsPer)

            dcPer.DataSource = Nothing
            dcPer.DataSource = dsPer.Tables("TABDIME")
            dsPer.AcceptChanges()
            grPer.DataSource = dcPer

            CaricaGriPer = True
        Catch ex As Exception
            Dim strRet As String = GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Function

    Public Overridable Function CaricaGriCliFor() As Boolean
        Try

            oCleQvda.CaricaGriCliFor(dsCliFor)

            dcCliFor.DataSource = Nothing
            dcCliFor.DataSource = dsCliFor.Tables("TABDIME")
            dsCliFor.AcceptChanges()
            grCliFor.DataSource = dcCliFor

            CaricaGriCliFor = True
        Catch ex As Exception
            Dim strRet As String = GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Function

    Public Overridable Function CaricaGriPro() As Boolean
        Try

            oCleQvda.CaricaGriPro(dsPro)

            dcPro.DataSource = Nothing
            dcPro.DataSource = dsPro.Tables("TABDIME")
            dsPro.AcceptChanges()
            grPro.DataSource = dcPro

            CaricaGriPro = True
        Catch ex As Exception
            Dim strRet As String = GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Function

    Public Overridable Function CaricaGriDocu() As Boolean
        Try

            oCleQvda.CaricaGriDocu(dsDocu)

            dcDocu.DataSource = Nothing
            dcDocu.DataSource = dsDocu.Tables("TABDIME")
            dsDocu.AcceptChanges()
            grDocu.DataSource = dcDocu

            CaricaGriDocu = True
        Catch ex As Exception
            Dim strRet As String = GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Function

    ''' <summary>
    ''' Has no dataset of its own; all the work is done inside oCleQvda.
    ''' </summary>
    Public Overridable Function CaricaTabdimeBlock() As Boolean
        Try

            oCleQvda.CaricaTabdimeBlock()

            CaricaTabdimeBlock = True
        Catch ex As Exception
            Dim strRet As String = GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Function

#End Region

#Region " Filtri "

    ''' <summary>
    ''' Unlike the dimension grids, a new BindingSource is created on each call and then bound to
    ''' the DWFILT table.
    ''' </summary>
    Public Overridable Function CaricaFiltri() As Boolean
        Try

            oCleQvda.CaricaFiltri(dsDwfilt)

            dcDwfilt = New System.Windows.Forms.BindingSource
            dcDwfilt.DataSource = dsDwfilt.Tables("DWFILT")
            dsDwfilt.AcceptChanges()
            grFiltri.DataSource = dcDwfilt


            CaricaFiltri = True
        Catch ex As Exception
            Dim strRet As String = GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Function

#End Region

#Region " Calc "

    ''' <summary>
    ''' Here the existing binding source is reused and pointed straight at the DWCAMCAL table, with
    ''' no reset to Nothing first.
    ''' </summary>
    Public Overridable Function CaricaCalc() As Boolean
        Try

            oCleQvda.CaricaCalc(dsDwcamcal)

            dcDwcamcal.DataSource = dsDwcamcal.Tables("DWCAMCAL")
            dsDwcamcal.AcceptChanges()
            grCalc.DataSource = dcDwcamcal

            CaricaCalc = True
        Catch ex As Exception
            Dim strRet As String = GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Function

#End Region

#End Region

#Region " Griglia "

    ''' <summary>
    ''' Columns are built by CreaGriglia before binding, and the bound DWAREHE table belongs to
    ''' oCleQvda rather than to a form dataset.
    ''' </summary>
    Public Overridable Function CaricaGriglia() As Boolean
        Try

            CreaGriglia()

            dcGriglia.DataSource = oCleQvda.dsDwarehe.Tables("DWAREHE")
            grGriglia.DataSource = dcGriglia

            CaricaGriglia = True
        Catch ex As Exception
            Dim strRet As String = GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Function

#End Region

#Region " Layoute "

    Public Overridable Function CaricaUpdateDimensioni() As Boolean
        Try

            oCleQvda.CaricaUpdateDimensioni()

            CaricaUpdateDimensioni = True
        Catch ex As Exception
            Dim strRet As String = GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Function

#End Region

#Region " Tabdwim "

    ''' <summary>
    ''' Reads the scenario record; only its first row is used. Its description goes into the
    ''' xx_statistica field of row 0 of the shared DWQVDA table, which must already hold a row, and
    ''' is saved at once. Its four feed settings are then copied into oCleQvda.
    ''' </summary>
    Public Overridable Function GetTabdwim() As Boolean
        Try

            oCleQvda.GetTabdwimScenario(dsTabdwim)

            If dsTabdwim.Tables("TABDWIM").Rows.Count > 0 Then

                With dsTabdwim.Tables("TABDWIM").Rows(0)
                    oCleQvda.dsQvdaShared.Tables("DWQVDA").Rows(0).Item("xx_statistica") = CLN__STD.NTSCStr(.Item("tb_desdwim"))
                    oCleQvda.Salva(False)

                    oCleQvda.strAlimSolofsel = CLN__STD.NTSCStr(.Item("tb_solofsel"))
                    oCleQvda.strAlimMultid = CLN__STD.NTSCStr(.Item("tb_multid"))
                    oCleQvda.strAlimDwimnote = CLN__STD.NTSCStr(.Item("tb_dwimnote"))
                    oCleQvda.strAlimSelwherem = CLN__STD.NTSCStr(.Item("tb_selwherem"))
                End With
            Else
                'Questo serve per il salvataggio incrementale.
                oCleQvda.dsQvdaShared.Tables("DWQVDA").Rows(0).Item("xx_statistica") = "."
                oCleQvda.Salva(False)
            End If
            GetTabdwim = True
        Catch ex As Exception
            Dim strRet As String = GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Function

    ''' <summary>
    ''' Fills the layout dataset that the layout saves on tab change work alongside.
    ''' </summary>
    Public Overridable Function GetDwlayoute() As Boolean
        Try

            oCleQvda.GetDwlayoute(dsDwlayoute)

            GetDwlayoute = True
        Catch ex As Exception
            Dim strRet As String = GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Function

    ''' <summary>
    ''' Fills the dashboard dataset; called near the end of CaricaDimensioni.
    ''' </summary>
    Public Overridable Function GetDwcrus() As Boolean
        Try

            oCleQvda.GetDwcrus(dsDwcrus)

            GetDwcrus = True
        Catch ex As Exception
            Dim strRet As String = GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Function

    ''' <summary>
    ''' Splits the dimension panel into a two by two layout of equal quarters. For an 800 by 600
    ''' panel each quarter is 400 by 300, placed at (0,0), (400,0), (0,300) and (400,300).
    ''' </summary>
    Public Overridable Function RicalcolaDimensioni() As Boolean
        Try
            Dim nLarghezza As Integer
            Dim nAltezza As Integer
            ' When either size is zero the panels keep their current size and position, yet the
            ' function still returns True.
            If CLN__STD.NTSCDec(pnDimensioni.Width) <> 0 And CLN__STD.NTSCDec(pnDimensioni.Height) <> 0 Then
                nLarghezza = CLN__STD.NTSCInt(CLN__STD.NTSCDec(pnDimensioni.Width) / 2)
                nAltezza = CLN__STD.NTSCInt(CLN__STD.NTSCDec(pnDimensioni.Height) / 2)
                pnPer.Size = New Size(nLarghezza, nAltezza)
                pnCliFor.Size = New Size(nLarghezza, nAltezza)
                pnPro.Size = New Size(nLarghezza, nAltezza)
                pnDocu.Size = New Size(nLarghezza, nAltezza)

                pnPer.Location = New Point(0, 0)
                pnCliFor.Location = New Point(CLN__STD.NTSCInt(nLarghezza), 0)
                pnPro.Location = New Point(0, CLN__STD.NTSCInt(nAltezza))
                pnDocu.Location = New Point(CLN__STD.NTSCInt(nLarghezza), CLN__STD.NTSCInt(nAltezza))
            End If
            RicalcolaDimensioni = True
        Catch ex As Exception
            Dim strRet As String = GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Function

#End Region

End Class
