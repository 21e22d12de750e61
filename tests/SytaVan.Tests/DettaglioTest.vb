''' <summary>The detail (FRMDWDETT) of a cell of the pivot, by double click or "Visualizza dettagli".
''' Statistic 1001 with its zone shown as "code - description" (a dimension shown by description only has no detail).</summary>
Public Class DettaglioTest

    ''' <summary>Statistic 1001 on the pivot tab, its zone shown as "code - description".</summary>
    Private Shared Function Pivot1001() As FRMDWQVDA
        ' The first argument is the scenario and the second is the statistic. The zone is then
        ' switched to "code - description", because a dimension shown by description only has no
        ' detail.
        Dim frm As FRMDWQVDA = Finestra.ApriStatistica(9, 1001)
        Finestra.Imposta(frm.grCliFor, frm.grvCliFor, "cli_desdimd", "Zona", frm.xx_clivalcombo, "E")
        ' Index 3 is the pivot tab, and every helper below reads frm.cePivt.
        frm.tsQvda.SelectedTabPageIndex = 3
        Return frm
    End Function

    ''' <summary>As the user: a double click on the focused cell of the pivot.</summary>
    Private Shared Sub DoppioClic(ByVal frm As FRMDWQVDA)
        ' Whatever cell FuocoSu last focused is the one used; CurrentCell must already be set, or
        ' reading its indexes throws.
        Dim dgv As DataGridView = Finestra.Vista(frm.cePivt)
        ' OnCellDoubleClick is protected, so reflection raises it with the current cell's column
        ' and row, the same event a user's double click fires.
        GetType(DataGridView).GetMethod("OnCellDoubleClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).
            Invoke(dgv, {New DataGridViewCellEventArgs(dgv.CurrentCell.ColumnIndex, dgv.CurrentCell.RowIndex)})
    End Sub

    ''' <summary>The rows FRMDWDETT shows when it opens next (it is then closed); Nothing when it does not open.</summary>
    Private Shared Function AlDettaglio(ByVal azione As Action(Of FRMDWDETT)) As Func(Of DataTable)
        ' dt stays Nothing unless a FRMDWDETT is shown, which is how a caller tells that the
        ' detail did not open.
        Dim dt As DataTable = Nothing
        ' The handler is only registered here, so AlDettaglio must be called before the click or
        ' double click that opens the detail.
        Finestra.AlDialogo(Of FRMDWDETT)(Sub(f)
                                             ' Copied before azione runs and before Esci, so the
                                             ' rows outlive the closed form and anything azione
                                             ' changes.
                                             dt = f.dsDett.Tables("TABELLA").Copy()
                                             If azione IsNot Nothing Then azione(f)
                                             f.tlbEsci.PerformClick()
                                         End Sub)
        ' A function rather than the table, because dt is filled only after this returns, once the
        ' dialog has run. Callers read righe() after the double click.
        Return Function() dt
    End Function

    Private Shared Function Somma(ByVal dt As DataTable, ByVal strCampo As String) As Decimal
        ' CDec fails on DBNull, so every row needs a value in strCampo; an empty table sums to 0.
        Return dt.Rows.Cast(Of DataRow).Sum(Function(r) CDec(r(strCampo)))
    End Function

    <Fact>
    Public Sub IlDoppioClicSuUnaCellaMostraLeRigheCheLaFormano()
        Finestra.Esegui(Sub()
                            Dim frm As FRMDWQVDA = Pivot1001()
                            ' The measure comes first, then the labels that name the cell (zone 1
                            ' - Nord, group 10 - Minuteria, year 2023); the cell is returned so
                            ' its value can be compared with the detail.
                            Dim cella As DataGridViewCell = Finestra.FuocoSu(frm, "Fatturato", "1 - Nord", "10 - Minuteria", "2023")
                            Dim allineamento As DataGridViewContentAlignment
                            ' The alignment is read inside the handler, while the detail is still
                            ' open.
                            Dim righe As Func(Of DataTable) = AlDettaglio(Sub(f) allineamento = Finestra.Vista(f.grDett).Columns("fatturato").DefaultCellStyle.Alignment)
                            DoppioClic(frm)
                            ' The expected count is recomputed straight from dwmovi with the
                            ' filters that name the cell: record types A and B, zone 1, group 10,
                            ' year 2023.
                            Assert.Equal(CInt(Finestra.Sql("SELECT COUNT(*) FROM dwmovi JOIN anagra ON an_conto = dw_conto JOIN artico ON ar_codart = dw_codart " &
                                                           "WHERE dw_tipork IN ('A', 'B') AND an_zona = 1 AND ar_gruppo = 10 AND dw_anno = 2023")), righe().Rows.Count)
                            ' The detail rows must add up to exactly the figure the pivot cell
                            ' shows.
                            Assert.Equal(CDec(cella.Value), Somma(righe(), "fatturato"))
                            ' Fatturato follows columns the detail hides, and is still shown as a number.
                            Assert.Equal(DataGridViewContentAlignment.MiddleRight, allineamento)
                            Assert.Empty(Finestra.Messaggi)
                        End Sub)
    End Sub

    <Fact>
    Public Sub VisualizzaDettagliSullaCellaConIlFuocoESoloNelPivot()
        Finestra.Esegui(Sub()
                            Dim frm As FRMDWQVDA = Pivot1001()
                            ' Only two labels are given, so the cell is the group's total column,
                            ' and its detail spans every year under it.
                            Dim cella As DataGridViewCell = Finestra.FuocoSu(frm, "Margine", "1 - Nord", "10 - Minuteria Totale")
                            Dim righe As Func(Of DataTable) = AlDettaglio(Nothing)
                            ' Visualizza dettagli acts on the focused cell without any double
                            ' click.
                            frm.tlbVisualizzaDettagli.PerformClick()
                            Assert.Equal(CDec(cella.Value), Somma(righe(), "margine"))
                            Assert.Empty(Finestra.Messaggi)

                            ' Index 2 is the data grid's tab: there the button only gives its
                            ' message, and righe() stays Nothing because no detail opened.
                            frm.tsQvda.SelectedTabPageIndex = 2
                            righe = AlDettaglio(Nothing)
                            frm.tlbVisualizzaDettagli.PerformClick()
                            Assert.Equal({"Cliccare su una cella della tabella pivot."}, Finestra.Messaggi)
                            Assert.Null(righe())
                        End Sub)
    End Sub

    <Fact>
    Public Sub DocumentiENavigazionePassanoLaChiaveDelDocumentoAlGestionale()
        Finestra.Esegui(Sub()
                            ' statistic 1 (orders, scenario 1) with its month shown by code
                            Dim frm As FRMDWQVDA = Finestra.ApriStatistica(1, 1)
                            Finestra.Imposta(frm.grPer, frm.grvPer, "per_desdimd", "Mese", frm.xx_pervalcombo, "C")
                            frm.tsQvda.SelectedTabPageIndex = 3
                            Finestra.FuocoSu(frm, "Valore ordinato", "11010001 - Rossi Mario s.n.c.")
                            Dim strChiave As String = ""
                            ' A new file name for each run, so the assertion on the export never
                            ' reads a file left by an earlier run.
                            Dim strExcel As String = IO.Path.Combine(CLE__MENU.SettingsDir(), "dettaglio-" & Guid.NewGuid().ToString("N") & ".xls")
                            Dim nRighe As Integer
                            Dim righe As Func(Of DataTable) = AlDettaglio(Sub(f)
                                                                              Dim r As DataRow = f.grvDett.NTSGetCurrentDataRow()
                                                                              ' For example, year 2023 and number 42 give
                                                                              ' "APRI;<tipo>;2023;<serie>;000000042;". Anno is
                                                                              ' padded to four digits and numero_doc to nine.
                                                                              strChiave = "APRI;" & CStr(r("tipo_record")) & ";" & CInt(r("anno")).ToString("0000") & ";" &
                                                                                  CStr(r("serie_doc")) & ";" & CInt(r("numero_doc")).ToString("000000000") & ";"
                                                                              ' Each button leaves one message: 0 for Documenti
                                                                              ' (BSORGSOR) and 1 for Navigazione (BS__FLDO). Both
                                                                              ' are checked after the detail closes.
                                                                              f.tlbDocumenti.PerformClick()
                                                                              f.tlbNavigazione.PerformClick()
                                                                              ' Excel export and print preview of the detail rows
                                                                              nRighe = f.dsDett.Tables("TABELLA").Rows.Count
                                                                              ' The save dialog is answered with strExcel, so the
                                                                              ' export lands in a known file.
                                                                              NTSSaveFileDialog.Risposta = Function() strExcel
                                                                              f.tlbExcel.PerformClick()
                                                                              ' Print preview leaves the third message, and the
                                                                              ' part after its "|" is a path that must exist.
                                                                              f.tlbStampaVideo.PerformClick()
                                                                          End Sub)
                            DoppioClic(frm)
                            Using fs As New IO.FileStream(strExcel, IO.FileMode.Open, IO.FileAccess.Read)
                                ' NPOI's LastRowNum is zero-based, so equalling nRighe means one
                                ' header row plus nRighe data rows.
                                Assert.Equal(nRighe, NPOI.SS.UserModel.WorkbookFactory.Create(fs).GetSheetAt(0).LastRowNum)
                            End Using
                            Assert.Equal(3, Finestra.Messaggi.Count)
                            Assert.True(IO.File.Exists(Finestra.Messaggi(2).Split("|"c)(1)), Finestra.Messaggi(2))
                            Assert.Contains("BSORGSOR", Finestra.Messaggi(0))
                            Assert.EndsWith("Chiave: " & strChiave, Finestra.Messaggi(0))
                            Assert.Contains("BS__FLDO", Finestra.Messaggi(1))
                            ' Navigazione receives the same document key followed by one more
                            ' nine-zero field.
                            Assert.Contains("Chiave: " & strChiave & "000000000;", Finestra.Messaggi(1))
                        End Sub)
    End Sub

    <Fact>
    Public Sub UnaCellaSenzaRigheDaIlMessaggioEIlDettaglioSiChiude()
        Finestra.Esegui(Sub()
                            Dim frm As FRMDWQVDA = Pivot1001()
                            Finestra.FuocoSu(frm, "Fatturato", "1 - Nord", "10 - Minuteria", "2023")
                            ' Emptying dwmovi after the pivot is built leaves the cell showing its
                            ' old figure while the detail finds no rows.
                            Finestra.Sql("DELETE FROM dwmovi")
                            ' the dialog may show while it closes itself; still shown at the next look, it did not close
                            Dim bRimasto As Boolean = False
                            ' The outer handler catches the first showing and only registers the
                            ' inner one. If FRMDWDETT shows again after that, it did not close
                            ' itself, so bRimasto is set and it is closed by hand.
                            Finestra.AlDialogo(Of FRMDWDETT)(Sub(f) Finestra.AlDialogo(Of FRMDWDETT)(Sub(g)
                                                                                                         bRimasto = True
                                                                                                         g.Close()
                                                                                                     End Sub))
                            DoppioClic(frm)
                            ' The message must be the only one raised, and the detail must have
                            ' closed by itself.
                            Assert.Equal({"Non esistono dati con le caratteristiche richieste."}, Finestra.Messaggi)
                            Assert.False(bRimasto)
                        End Sub)
    End Sub

    <Fact>
    Public Sub IlDettaglioDiUnValoreMancanteEDiUnaDescrizioneConCodice()
        Finestra.Esegui(Sub()
                            Dim frm As FRMDWQVDA = Finestra.Apri()
                            ' This is called before the statistic is opened, so the row without
                            ' customer and article is part of what ApriStatistica loads.
                            Finestra.RigaSenzaAnagrafiche()
                            Finestra.ApriStatistica(frm, 9, 1001)
                            ' These three settings show the zone and Tipo documento (which
                            ' xx_docselez adds) as "description - code", as in "Sud - 3" and
                            ' "Fattura - A".
                            Finestra.Imposta(frm.grCliFor, frm.grvCliFor, "cli_desdimd", "Zona", frm.xx_clivalcombo, "F")
                            Finestra.Imposta(frm.grDocu, frm.grvDocu, "doc_desdimd", "Tipo documento", frm.xx_docselez, "S")
                            Finestra.Imposta(frm.grDocu, frm.grvDocu, "doc_desdimd", "Tipo documento", frm.xx_docvalcombo, "F")
                            frm.tsQvda.SelectedTabPageIndex = 3
                            ' "***" (no zone, no group): the line without customer and article
                            Dim cella As DataGridViewCell = Finestra.FuocoSu(frm, "Fatturato", "***", "***", "2024", "Fattura - A")
                            Dim righe As Func(Of DataTable) = AlDettaglio(Nothing)
                            DoppioClic(frm)
                            ' The only row behind the "***" cell is the line without customer and
                            ' article, whose articolo reads IGNOTO.
                            Assert.Equal({"IGNOTO"}, righe().Rows.Cast(Of DataRow).Select(Function(r) CStr(r("articolo"))).ToArray())
                            Assert.Equal(CDec(cella.Value), Somma(righe(), "fatturato"))
                            ' "description - code" of a zone and of a listed value
                            cella = Finestra.FuocoSu(frm, "Fatturato", "Sud - 3", "10 - Minuteria", "2024", "Documento di trasporto - B")
                            righe = AlDettaglio(Nothing)
                            DoppioClic(frm)
                            Assert.Equal(CDec(cella.Value), Somma(righe(), "fatturato"))
                            ' Every detail row must carry the codes behind the "description -
                            ' code" labels: zone 3 and document type B, compared after trimming.
                            Assert.All(righe().Rows.Cast(Of DataRow), Sub(r) Assert.Equal({"3", "B"}, {CStr(r("zona")), CStr(r("tipo_doc")).Trim}))
                            Assert.Empty(Finestra.Messaggi)
                        End Sub)
    End Sub

End Class
