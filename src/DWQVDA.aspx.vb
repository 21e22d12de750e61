' A partial form class, derived from FRM__CHIL, that runs a tabbed, step-by-step editor on top of
' the oCleQvda object, which holds the data and does the work. Every tab change goes through
' tsQvda_SelectedPageChanged. It saves the layout of the page being left, checks the data, then
' prepares the new page: it builds the query, fills the grid, builds the pivot and exports it to
' HTML, or checks and saves. CaricaDimensioni fills the datasets and grids from oCleQvda in a
' fixed order before the pages are used. The oCleQvda.nLastTab, bCreaQuery and bFactsCreati flags
' carry state between page changes. Each helper catches its own exceptions and reports them with
' GestError; it then returns the default value False, and returns True on success.
Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports System.Drawing
Imports System.IO
Imports System.Security
Imports System.Security.Permissions
Imports Microsoft.VisualBasic

Partial Public Class FRMDWQVDA
    Inherits FRM__CHIL

#Region "Routine comuni a tutte le form (Controlli)"

    Public WithEvents edFiltro As NTSTextBoxStr
    Public WithEvents pnQvda As NTSPanel
    Public WithEvents tsQvda As NTSTabControl
    Public WithEvents grvCalc As NTSGridView
    Public WithEvents lbXx_statistica As NTSLabel
    Public WithEvents cePivt As NTSXXPIVT
    ''' <summary>
    ''' These five hidden-helper columns are made invisible again at the end of every
    ''' CaricaDimensioni run.
    ''' </summary>
    Public WithEvents xx_datnascondi As NTSGridColumn
    Public WithEvents xx_pernascondi As NTSGridColumn
    Public WithEvents xx_clinascondi As NTSGridColumn
    Public WithEvents xx_pronascondi As NTSGridColumn
    Public WithEvents xx_docnascondi As NTSGridColumn

#End Region

#Region "cambio pagina "

    ''' <summary>
    ''' Every tab change comes through here. A page is prepared only after the previous page's
    ''' layout has been saved and the data has passed the check.
    ''' </summary>
    Public Overridable Sub tsQvda_SelectedPageChanged(ByVal sender As System.Object, ByVal e As DevExpress.XtraTab.TabPageChangedEventArgs) Handles tsQvda.SelectedPageChanged
        Dim sErrore As String
        Try


            ' When the panel is hidden, the method leaves before doing any work, but the Finally
            ' block still runs, so nLastTab still records the newly selected page.
            If pnQvda.Visible = False Then
                Exit Sub
            End If

            ' nLastTab holds the page that was selected before this change, because the Finally
            ' block stores the index after every change. Leaving page 3 (the pivot) therefore
            ' saves its layout.
            If oCleQvda.nLastTab = 3 Then
                SalvaLayoute()
            End If

            ' Leaving page 5 saves the layout handled by SalvaLayouteCruscotti in the same way.
            If oCleQvda.nLastTab = 5 Then
                SalvaLayouteCruscotti()
            End If

            'su pagina 2...
            If tsQvda.SelectedTabPageIndex > 0 Then
                'Controlla completezza dei dati inseriti
                If ControlloDati() = False Then
                    ' If the check fails, the method exits without selecting the previous page
                    ' again. The newly selected index stays in place and Finally records it as
                    ' nLastTab.
                    Exit Sub
                End If
            End If

            ' Each case passes SetStato its page index plus one: page 0 gives 1, and page 6 gives
            ' 7.
            Select Case tsQvda.SelectedTabPageIndex

                Case 0
                    RicalcolaDimensioni()
                    SetStato(1)
                    ' On pages 0 and 1 the bCreaQuery flag is cleared. The next visit to page 2 or
                    ' 3 then rebuilds the query, so changes made on the first pages are picked up.
                    oCleQvda.bCreaQuery = False

                Case 1
                    SetStato(2)
                    oCleQvda.bCreaQuery = False

                Case 2
                    Me.Cursor = Cursors.WaitCursor
                    InizioCaricamentoGriglia()
                    SetStato(3)
                    ' bCreaQuery acts as a "query already built" flag. For example, going from
                    ' page 0 to page 2 calls CreaQuery, and then going from page 2 to page 3
                    ' reuses that query. bFactsCreati is cleared whenever the query is rebuilt.
                    If Not oCleQvda.bCreaQuery Then
                        bFactsCreati = False
                        oCleQvda.CreaQuery()
                    End If
                    oCleQvda.bCreaQuery = True
                    ' CaricaGriglia binds to oCleQvda.dsDwarehe, so it has to run after the query
                    ' has been built or reused above.
                    CaricaGriglia()
                    FineCaricamentoGriglia()

                Case 3
                    Me.Cursor = Cursors.WaitCursor
                    InizioCaricamentoPivot()

                    SetStato(4)

                    ' This follows the same rule as page 2: the query is built only if no page
                    ' since the last visit to page 0 or 1 has built it. CreaFacts then runs on
                    ' that query.
                    If Not oCleQvda.bCreaQuery Then
                        bFactsCreati = False
                        oCleQvda.CreaQuery()
                    End If
                    oCleQvda.bCreaQuery = True
                    CreaFacts()

                    FineCaricamentoPivot()

                    ' The IsBis branch sizes the pivot columns and exports the pivot to Pivot.html
                    ' in oApp.AscDir. When SO_TYPE does not start with "WIN", the file is shown
                    ' through IS_ShowFileOnSbc; otherwise it is loaded into web1.
                    If IsBis() Then
                        cePivt.NTSBestFit()
                        cePivt.NTSExportHtml(oApp.AscDir & "\Pivot.html", False)
                        If Not oApp.SO_TYPE.StartsWith("WIN") Then
                            IS_ShowFileOnSbc(oApp.AscDir & "\Pivot.html", False)
                        Else
                            ' The browser content is reset first, so no earlier pivot stays on
                            ' screen if the export file does not exist.
                            web1.DocumentHtml = "<html><body><body></html>"
                            If File.Exists(oApp.AscDir & "\Pivot.html") Then
                                Dim oReader As New StreamReader(oApp.AscDir & "\Pivot.html")
                                web1.DocumentHtml = oReader.ReadToEnd()
                                oReader.Close()
                                oReader.Dispose()
                                oReader = Nothing
                            End If
                        End If
                    End If



                Case 4
                    SetStato(5)

                Case 5

                    'verifica necessità di ricalcolare il Dwe , post eventuali modifiche in alim
                    pnTabpag6.Visible = False
                    If oCleQvda.CheckDWE() = False Then
                        'reset all'ultimo step
                        tsQvda.SelectedTabPageIndex = 0
                        pnTabpag6.Visible = False
                        Exit Sub
                    End If

                    'verifica storicizzazione cruscotti 
                    If CruscottiTestStoricizzati() = False Then
                        'reset all'ultimo step
                        tsQvda.SelectedTabPageIndex = 0
                        pnTabpag6.Visible = False
                        Exit Sub
                    End If

                    ' If saving fails, the method exits and the page 5 panel stays hidden. Only
                    ' after a successful save is it shown and the dimensions recalculated.
                    If Salva() = False Then
                        Exit Sub
                    End If

                    pnTabpag6.Visible = True

                    RicalcolaDimensioni()
                    SetStato(6)

                Case 6
                    SetStato(7)


                Case Else
                    ' Any other page index also clears bCreaQuery, so the query is rebuilt on the
                    ' next visit to page 2 or 3.
                    oCleQvda.bCreaQuery = False

            End Select

        Catch ex As Exception
            sErrore = GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        Finally
            ' This runs on every path, including the early exits and errors, so the next change
            ' always knows which page was left. The cursor also goes back to the default here.
            oCleQvda.nLastTab = tsQvda.SelectedTabPageIndex
            Me.Cursor = Cursors.Default
        End Try

    End Sub

#End Region

#Region "Salva layoute precedente"

    ''' <summary>
    ''' Opens FRMDWALIM as a modal dialog on the same oCleQvda object. Once the dialog closes,
    ''' bAlimHasChanges is set to True whatever the user did, and the dialog is disposed in Finally.
    ''' </summary>
    Public Overridable Sub cmdDatiTestata_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDatiTestata.Click

        Dim oChild As FRMDWALIM
        Dim oEvento As New CLE__CLDP
        Dim sErrore As String
        oChild = Nothing
        Try
            oChild = CType(NTSNewFormModal("FRMDWALIM"), FRMDWALIM)
            oChild.Init(oMenu, oEvento, DittaCorrente, Nothing)
            oChild.InitEntity(oCleQvda)
            oChild.ShowDialog()

            oCleQvda.bAlimHasChanges = True

        Catch ex As Exception
            sErrore = GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        Finally
            If oChild Is Nothing = False Then oChild.Dispose()
            oChild = Nothing
        End Try
    End Sub

#End Region

#Region "Palini Pagine"

    Public Overridable Sub edStatistica_Validated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles edStatistica.Validated

        Dim sErrore As String

        Try

            ' If CheckStatistica rejects the text, focus goes back to the field so the user can
            ' correct it.
            If oCleQvda.CheckStatistica(edStatistica.Text) = False Then
                edStatistica.Focus()
                Exit Sub
            End If

        Catch ex As Exception
            sErrore = GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)

        End Try


    End Sub

    ''' <summary>
    ''' InizioCaricamentoGriglia and FineCaricamentoGriglia bracket the grid load. The grid is
    ''' hidden, and the frame caption shows the code, the description and a translated status text.
    ''' Refresh repaints the caption at once, before the long load starts.
    ''' </summary>
    Public Overridable Function InizioCaricamentoGriglia() As Boolean

        Try

            grGriglia.Visible = False
            fmGriglia.Text = oCleQvda.lCoddwim & " - " & edStatistica.Text & oApp.Tr(Me, 129312869938219639, "#CARICAMENTO IN CORSO#")
            fmGriglia.Refresh()

            Return True
        Catch ex As Exception
            Dim sErrore As String

            sErrore = GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)

        End Try

    End Function

    Public Overridable Function FineCaricamentoGriglia() As Boolean

        Try


            grGriglia.Visible = True
            fmGriglia.Text = oCleQvda.lCoddwim & " - " & edStatistica.Text & oApp.Tr(Me, 129312869987125263, "#STATISTICA CARICATA#")
            fmGriglia.Refresh()


            Return True
        Catch ex As Exception
            Dim sErrore As String

            sErrore = GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)

        End Try

    End Function


    ''' <summary>
    ''' This does the same for the pivot: the pivot is hidden and a loading caption is shown until
    ''' FineCaricamentoPivot shows it again.
    ''' </summary>
    Public Overridable Function InizioCaricamentoPivot() As Boolean

        Try


            cePivt.NTSPivotVisible(False)
            lbXx_statistica.Text = oCleQvda.lCoddwim & " - " & edStatistica.Text & oApp.Tr(Me, 129205706269356260, "#CARICAMENTO IN CORSO#")
            lbXx_statistica.Refresh()

            Return True
        Catch ex As Exception
            Dim sErrore As String

            sErrore = GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)

        End Try

    End Function


    Public Overridable Function FineCaricamentoPivot() As Boolean
        Try

            cePivt.NTSPivotVisible(True)
            lbXx_statistica.Text = oCleQvda.lCoddwim & " - " & edStatistica.Text & oApp.Tr(Me, 129205706249953608, "#STATISTICA CARICATA#")
            lbXx_statistica.Refresh()

            Return True
        Catch ex As Exception
            Dim sErrore As String

            sErrore = GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)

        End Try

    End Function
    ''' <summary>
    ''' The chart helpers follow the same pattern on ceChar and lbChar. ErroreConfigurazioneChart
    ''' keeps the chart hidden and shows a configuration-error caption instead of the loaded one.
    ''' </summary>
    Public Overridable Function InizioCaricamentoChart() As Boolean

        Try


            ceChar.NTSChartVisible(False)
            lbChar.Text = oCleQvda.lCoddwim & " - " & edStatistica.Text & oApp.Tr(Me, 129355843297162561, "#CARICAMENTO GRAFICO IN CORSO#")
            lbChar.Refresh()

            Return True
        Catch ex As Exception
            Dim sErrore As String

            sErrore = GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)

        End Try

    End Function


    Public Overridable Function FineCaricamentoChart() As Boolean
        Try

            ceChar.NTSChartVisible(True)
            lbChar.Text = oCleQvda.lCoddwim & " - " & edStatistica.Text & oApp.Tr(Me, 129355843316694686, "#GRAFICO CARICATO#")
            lbChar.Refresh()


            Return True
        Catch ex As Exception
            Dim sErrore As String

            sErrore = GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)

        End Try

    End Function

    Public Overridable Function ErroreConfigurazioneChart() As Boolean
        Try

            ceChar.NTSChartVisible(False)
            lbChar.Text = oCleQvda.lCoddwim & " - " & edStatistica.Text & oApp.Tr(Me, 129357563810347667, "#ERRORE IN CONFIGURAZIONE#")
            lbChar.Refresh()


            Return True
        Catch ex As Exception
            Dim sErrore As String

            sErrore = GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)

        End Try

    End Function


#End Region

#Region "Caricamento dimensioni per le 5 ssi"

    'carica dimensioni quando come ws base viene indicata una workarea calcolata
    Public Overridable Function CaricaDimensioni() As Boolean

        ' The order of these steps matters. The dimensions and visibility data are read first, the
        ' base query and FROM option are checked, and existing records are updated. Only then are
        ' the grids, filters, calculated fields, report info, layout and dwcrus data loaded and
        ' bound.
        Try


            'lettura delle dimensioni di workarea di riferimento
            GetTabdime()

            Call GetDwselvis()

            'determina la query base e verifica opzionalità della from
            oCleQvda.CheckOpzioneFrom()

            'aggiorna eventuali nuovi campi così da non distinguere tra caricamento iniziale e successivo 
            If oCleQvda.bNew = False Then
                ' Only records that are not new are updated here, so newly added fields reach
                ' existing records just as they would on a first load.
                CaricaUpdateDimensioni()
            End If


            ' Only scenario types 1, 3, 7, 9, 10, 12 and 13 get the two extra AggiornaTabdime
            ' updates. Every scenario gets AggiornaTabdimeVisDet.
            Select Case oCleQvda.nTipoScenario
                Case 1, 3, 7, 9, 10, 12, 13

                    oCleQvda.AggiornaTabdimeAnaExt()
                    oCleQvda.AggiornaTabdimeArtExt()

            End Select

            oCleQvda.AggiornaTabdimeVisDet()

            'carica le griglie
            Call CaricaGriglieFactDim()

            'caricamento filtro predefinito
            CaricaFiltri()

            'caricamento campi calcolati predefiniti
            CaricaCalc()

            'carica le info di report per griglia e per campo
            GetTabdwim()

            ' carica la configurazione dei blocchi e delle colonne da modificare
            GetDwlayoute()

            RendiVisibiliFrameDimensioni()
            SettaNomeScenario()
            SetMaxlOrder()


            'carica i dati da dwcrus
            GetDwcrus()

            ' The current row and column of the three grids are moved to the start after loading.
            grvFiltri.NTSMoveFirstRowColunn()
            grvGriglia.NTSMoveFirstRowColunn()
            grvCalc.NTSMoveFirstRowColunn()

            GctlSetRoules()

            xx_pernascondi.Visible = False
            xx_datnascondi.Visible = False
            xx_clinascondi.Visible = False
            xx_docnascondi.Visible = False
            xx_pronascondi.Visible = False

            Return True
        Catch ex As Exception
            Dim sErrore As String

            sErrore = GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)

        End Try

    End Function

    'copy da imod partendo da tab dime della workarea selezionata come ws base 
    Public Overridable Function GetTabdime() As Boolean

        Try

            ' Fills dsTabDime through oCleQvda. The other Get wrappers below work the same way on
            ' their own datasets.
            oCleQvda.GetTabdime(dsTabDime)
            Return True
        Catch ex As Exception
            Dim sErrore As String
            sErrore = GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)

        End Try

    End Function
    Public Overridable Function GetDwselvis() As Boolean

        Try

            oCleQvda.GetDwselvis(dsDwselvis)
            Return True
        Catch ex As Exception
            Dim sErrore As String
            sErrore = GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)

        End Try

    End Function

    Public Overridable Function CaricaGriglieFactDim() As Boolean
        Try
            ' The five dimension grids are filled first. The block data is loaded next, and then
            ' each grid's current cell is moved to its first visible column.
            CaricaGriDati()
            CaricaGriPer()
            CaricaGriCliFor()
            CaricaGriPro()
            CaricaGriDocu()

            CaricaTabdimeBlock()


            'sblocca e setta la row di selectcolumn sulla prima colonna visibile
            grvDati.NTSMoveFirstRowColunn()
            grvPer.NTSMoveFirstRowColunn()
            grvCliFor.NTSMoveFirstRowColunn()
            grvPro.NTSMoveFirstRowColunn()
            grvDocu.NTSMoveFirstRowColunn()


            Return True
        Catch ex As Exception
            Dim sErrore As String
            sErrore = GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Function

    Public Overridable Function CaricaGriDati() As Boolean

        Try

            oCleQvda.CaricaGriDati(dsDati)

            ' Reloading the grids clears the filter text box.
            edFiltro.Text = ""
            'per non incasinare l'ordinamento delle colonne delle griglie sopra, scinde l'associazione tra datasource e dsDati
            dcDati = New BindingSource
            dcDati.DataSource = dsDati.Tables("TABDIME")
            ' AcceptChanges marks the loaded rows as unchanged, so later change tracking starts
            ' from the loaded state. The same step follows each load below.
            dsDati.AcceptChanges()
            grDati.DataSource = dcDati

            Return True
        Catch ex As Exception
            Dim sErrore As String
            sErrore = GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Function

    Public Overridable Function CaricaGriPer() As Boolean

        Try

            oCleQvda.CaricaGriPer(dsPer)

            'per non incasinare l'ordinamento delle colonne delle griglie sopra, scinde l'associazione tra datasource e dsPer
            dcPer.DataSource = Nothing
            dcPer.DataSource = dsPer.Tables("TABDIME")
            dsPer.AcceptChanges()
            grPer.DataSource = dcPer

            Return True
        Catch ex As Exception
            Dim sErrore As String
            sErrore = GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Function
    Public Overridable Function CaricaGriCliFor() As Boolean

        Try

            oCleQvda.CaricaGriCliFor(dsCliFor)

            'per non incasinare l'ordinamento delle colonne delle griglie sopra, scinde l'associazione tra datasource e dsCliFor
            dcCliFor.DataSource = Nothing
            dcCliFor.DataSource = dsCliFor.Tables("TABDIME")
            dsCliFor.AcceptChanges()
            grCliFor.DataSource = dcCliFor

            Return True
        Catch ex As Exception
            Dim sErrore As String
            sErrore = GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Function
    Public Overridable Function CaricaGriPro() As Boolean

        Try

            oCleQvda.CaricaGriPro(dsPro)

            'per non incasinare l'ordinamento delle colonne delle griglie sopra, scinde l'associazione tra datasource e dsPro
            dcPro.DataSource = Nothing
            dcPro.DataSource = dsPro.Tables("TABDIME")
            dsPro.AcceptChanges()
            grPro.DataSource = dcPro

            Return True
        Catch ex As Exception
            Dim sErrore As String
            sErrore = GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Function
    Public Overridable Function CaricaGriDocu() As Boolean

        Try

            oCleQvda.CaricaGriDocu(dsDocu)

            'per non incasinare l'ordinamento delle colonne delle griglie sopra, scinde l'associazione tra datasource e dsDocu
            dcDocu.DataSource = Nothing
            dcDocu.DataSource = dsDocu.Tables("TABDIME")
            dsDocu.AcceptChanges()
            grDocu.DataSource = dcDocu

            Return True
        Catch ex As Exception
            Dim sErrore As String
            sErrore = GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Function

    Public Overridable Function CaricaTabdimeBlock() As Boolean
        Try


            oCleQvda.CaricaTabdimeBlock()

            Return True
        Catch ex As Exception
            Dim sErrore As String

            sErrore = GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)

        End Try
    End Function

#End Region

#Region "Filtro generico "

    Public Overridable Function CaricaFiltri() As Boolean
        Try


            oCleQvda.CaricaFiltri(dsDwfilt)

            ' The filter grid also gets a new BindingSource over the DWFILT table.
            dcDwfilt = New BindingSource
            dcDwfilt.DataSource = dsDwfilt.Tables("DWFILT")

            dsDwfilt.AcceptChanges()

            grFiltri.DataSource = dcDwfilt

            Return True

        Catch ex As Exception

            Dim sErrore As String
            sErrore = GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)

        End Try

    End Function

    Public Overridable Function CaricaCalc() As Boolean
        Try

            oCleQvda.CaricaCalc(dsDwcamcal)

            ' Here the existing dcDwcamcal is rebound straight to DWCAMCAL, without first being
            ' cleared.
            dcDwcamcal.DataSource = dsDwcamcal.Tables("DWCAMCAL")
            dsDwcamcal.AcceptChanges()

            grCalc.DataSource = dcDwcamcal

            Return True

        Catch ex As Exception

            Dim sErrore As String
            sErrore = GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)

        End Try

    End Function
#End Region

#Region "Caricamento Griglia e configurazione"

    Public Overridable Function CaricaGriglia() As Boolean

        Try


            ' CreaGriglia runs before the binding, and the grid then shows the DWAREHE table of
            ' oCleQvda.dsDwarehe.
            CreaGriglia()
            dcGriglia.DataSource = oCleQvda.dsDwarehe.Tables("DWAREHE")
            grGriglia.DataSource = dcGriglia

            Return True

        Catch ex As Exception

            Dim sErrore As String

            sErrore = GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)

        End Try

    End Function

    Public Overridable Function CaricaUpdateDimensioni() As Boolean
        Try

            oCleQvda.CaricaUpdateDimensioni()
            Return True

        Catch ex As Exception

            Dim sErrore As String

            sErrore = GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)

        End Try

    End Function

    Public Overridable Function GetTabdwim() As Boolean

        Try

            oCleQvda.GetTabdwimScenario(dsTabdwim)

            ' Only the first TABDWIM row is used. Its description goes into xx_statistica, and
            ' four of its text fields are copied into the strAlim properties of oCleQvda.
            If dsTabdwim.Tables("TABDWIM").Rows.Count > 0 Then

                With dsTabdwim.Tables("TABDWIM").Rows(0)

                    oCleQvda.dsQvdaShared.Tables("DWQVDA").Rows(0)("xx_statistica") = NTSCStr(.Item("tb_desdwim"))
                    ' The shared row is saved right after xx_statistica is changed. The same
                    ' happens in the branch with no rows, which writes "." instead.
                    oCleQvda.Salva(False)
                    'primo oggetto dw da aggiornare con update diversi tabdwim
                    oCleQvda.strAlimSolofsel = NTSCStr(.Item("tb_solofsel"))
                    oCleQvda.strAlimMultid = NTSCStr(.Item("tb_multid"))
                    'secondo oggetto dw da aggiornare con update diversi tabdwim
                    oCleQvda.strAlimDwimnote = NTSCStr(.Item("tb_dwimnote"))
                    oCleQvda.strAlimSelwherem = NTSCStr(.Item("tb_selwherem"))

                End With
            Else
                oCleQvda.dsQvdaShared.Tables("DWQVDA").Rows(0)("xx_statistica") = "."
                oCleQvda.Salva(False)
            End If

            Return True

        Catch ex As Exception

            Dim sErrore As String

            sErrore = GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)

        End Try

    End Function

    Public Overridable Function GetDwlayoute() As Boolean

        Try

            ' Loads the block and column configuration into dsDwlayoute.
            oCleQvda.GetDwlayoute(dsDwlayoute)

            Return True

        Catch ex As Exception

            Dim sErrore As String

            sErrore = GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)

        End Try

    End Function
    Public Overridable Function GetDwcrus() As Boolean

        Try

            ' Loads the dwcrus data into dsDwcrus. CaricaDimensioni runs this near the end of its
            ' sequence.
            oCleQvda.GetDwcrus(dsDwcrus)

            Return True

        Catch ex As Exception

            Dim sErrore As String

            sErrore = GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)

        End Try

    End Function
#End Region

End Class
