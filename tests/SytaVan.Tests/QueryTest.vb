''' <summary>The query of the statistic, shown in tab "3 - Dati Griglia" and by "Visualizza SQL", and its rules
''' (display modes, "***", filters, extra condition, options). Seed statistic 1001 (scenario 9): facts fatturato and
''' margine, dimensions zona (description), gruppo_merc (code - description) and anno (code), filter anno >= 2023.</summary>
Public Class QueryTest

    ''' <summary>
    ''' Message expected when the query returns no rows.
    ''' </summary>
    Private Const NESSUN_DATO As String = "Non esistono dati con le caratteristiche richieste."

    ''' <summary>The rows tab 3 shows: for each, the values of the grid's visible columns by field name.</summary>
    Private Shared Function Righe(ByVal frm As FRMDWQVDA) As List(Of Dictionary(Of String, Object))
        ' Only visible columns are taken, keyed by their DataPropertyName and in grid order, which
        ' the key-order assertions rely on; values come from the bound DataRowView, so hidden
        ' table columns such as costo never appear.
        Dim dgv As DataGridView = Finestra.Vista(frm.grGriglia)
        Dim campi As List(Of String) = dgv.Columns.Cast(Of DataGridViewColumn).Where(Function(c) c.Visible).Select(Function(c) c.DataPropertyName).ToList()
        Return dgv.Rows.Cast(Of DataGridViewRow).Select(Function(r) campi.ToDictionary(Function(c) c, Function(c) CType(r.DataBoundItem, DataRowView)(c))).ToList()
    End Function

    Private Shared Function Riga(ByVal frm As FRMDWQVDA, ByVal strZona As String, ByVal strGruppo As String, ByVal nAnno As Integer) As Dictionary(Of String, Object)
        ' Single throws on zero or several matches, and CInt fails if anno is no longer a visible
        ' column.
        Return Righe(frm).Single(Function(r) CStr(r("zona")) = strZona AndAlso CStr(r("gruppo_merc")) = strGruppo AndAlso CInt(r("anno")) = nAnno)
    End Function

    ''' <summary>
    ''' Inner joins and a trailing space, so conditions appended after it must begin with "AND".
    ''' </summary>
    Private Const VENDITE As String = "FROM dwmovi JOIN anagra ON an_conto = dw_conto JOIN artico ON ar_codart = dw_codart WHERE dw_tipork IN ('A', 'B') "

    <Fact>
    Public Sub LaGrigliaHaUnaRigaPerGruppoConLeSommeERifaLaQueryDopoIlTab1()
        Finestra.Esegui(Sub()
                            Dim frm As FRMDWQVDA = Finestra.ApriStatistica(9, 1001)
                            frm.tsQvda.SelectedTabPageIndex = 2
                            ' One grid row for each distinct zone, group and year combination in
                            ' the sales.
                            Assert.Equal(CInt(Finestra.Sql("SELECT COUNT(*) FROM (SELECT DISTINCT an_zona, ar_gruppo, dw_anno " & VENDITE & ") q")), Righe(frm).Count)
                            Assert.Equal({"zona", "gruppo_merc", "anno", "fatturato", "margine"}, Righe(frm)(0).Keys.ToArray())
                            ' The Nord / "10 - Minuteria" / 2023 row is matched in SQL by an_zona
                            ' = 1, ar_gruppo = 10 and dw_anno = 2023.
                            Dim r As Dictionary(Of String, Object) = Riga(frm, "Nord", "10 - Minuteria", 2023)
                            Assert.Equal(CDec(Finestra.Sql("SELECT SUM(dw_valore) " & VENDITE & "AND an_zona = 1 AND ar_gruppo = 10 AND dw_anno = 2023")), CDec(r("fatturato")))
                            ' Margine is valore minus costo, summed over the same rows.
                            Assert.Equal(CDec(Finestra.Sql("SELECT SUM(dw_valore - dw_costo) " & VENDITE & "AND an_zona = 1 AND ar_gruppo = 10 AND dw_anno = 2023")), CDec(r("margine")))

                            frm.tsQvda.SelectedTabPageIndex = 0
                            ' Unchecking Anno in tab 1 and going back to tab 3 reruns the query:
                            ' the anno column disappears and each sum spans every year.
                            Finestra.Imposta(frm.grPer, frm.grvPer, "per_desdimd", "Anno", frm.xx_perselez, "N")
                            frm.tsQvda.SelectedTabPageIndex = 2
                            Assert.Equal({"zona", "gruppo_merc", "fatturato", "margine"}, Righe(frm)(0).Keys.ToArray())
                            Assert.Equal(CDec(Finestra.Sql("SELECT SUM(dw_valore) " & VENDITE & "AND an_zona = 1 AND ar_gruppo = 10")),
                                         CDec(Righe(frm).Single(Function(x) CStr(x("zona")) = "Nord" AndAlso CStr(x("gruppo_merc")) = "10 - Minuteria")("fatturato")))
                            Assert.Empty(Finestra.Messaggi)
                        End Sub)
    End Sub

    <Fact>
    Public Sub NessunDatoEStatisticaSenzaFact()
        Finestra.Esegui(Sub()
                            Dim frm As FRMDWQVDA = Finestra.ApriStatistica(9, 1001)
                            ' the extra condition of "Altre impostazioni" goes in the WHERE
                            Finestra.AltreImpostazioni(frm, Sub(f) f.edSelwherem.Text = "dwmovi.dw_anno > 2030")
                            frm.tsQvda.SelectedTabPageIndex = 2
                            Assert.Equal({NESSUN_DATO}, Finestra.Messaggi)
                            Assert.Equal(0, frm.oCleQvda.dsDwarehe.Tables("DWAREHE").Rows.Count)

                            ' Cleared so the next check sees only the messages of the fact-less
                            ' attempt.
                            Finestra.Messaggi.Clear()
                            frm.tsQvda.SelectedTabPageIndex = 0
                            Finestra.Imposta(frm.grDati, frm.grvDati, "dat_desdimd", "Fatturato", frm.xx_datselez, "N")
                            Finestra.Imposta(frm.grDati, frm.grvDati, "dat_desdimd", "Margine", frm.xx_datselez, "N")
                            ' Emptied so the last check can show that no query text was built.
                            frm.oCleQvda.strSQLH = ""
                            frm.tsQvda.SelectedTabPageIndex = 2
                            Assert.Equal({"Selezionare almeno un Facts."}, Finestra.Messaggi)
                            ' Without a fact the tab change is refused and the form stays on tab
                            ' 1.
                            Assert.Equal(0, frm.tsQvda.SelectedTabPageIndex)
                            Assert.Equal("", frm.oCleQvda.strSQLH)
                        End Sub)
    End Sub

    <Fact>
    Public Sub VisualizzaSqlMostraLaQueryDellaGriglia()
        Finestra.Esegui(Sub()
                            Dim frm As FRMDWQVDA = Finestra.ApriStatistica(9, 1001)
                            frm.tsQvda.SelectedTabPageIndex = 2
                            Dim strTesto As String = Nothing
                            ' Registered before the button click that opens the dialog, and it
                            ' reads the text before closing it.
                            Finestra.AlDialogo(Of FRMDWVISU)(Sub(f)
                                                                 strTesto = f.edTesto.Text
                                                                 f.cmdOk.PerformClick()
                                                             End Sub)
                            frm.tlbVisualizzaSQL.PerformClick()
                            Assert.StartsWith("SELECT ", strTesto)
                            Assert.Contains("SUM(dwmovi.dw_valore) AS ""fatturato""", strTesto)
                            Assert.Contains("dwmovi.dw_anno >= @p1", strTesto)
                            ' Parameter values are listed after the SQL as comment lines starting
                            ' with "--".
                            Assert.Contains("-- @p1 = 2023", strTesto)
                            ' the query as shown gives the grid's rows
                            Assert.Equal(Righe(frm).Count, CInt(Finestra.Sql("SELECT COUNT(*) FROM (" & strTesto.Split({vbCrLf & "--"}, StringSplitOptions.None)(0) & ") q",
                                                                             "PROVA", 2023)))
                            Assert.Empty(Finestra.Messaggi)
                        End Sub)
    End Sub

    <Fact>
    Public Sub ModiDiVisualizzazioneEValoriMancanti()
        Finestra.Esegui(Sub()
                            Dim frm As FRMDWQVDA = Finestra.Apri()
                            ' Adds the sales row that comes back below with *** in its zone, group
                            ' and series and 123.45 as fatturato.
                            Finestra.RigaSenzaAnagrafiche()
                            Finestra.ApriStatistica(frm, 9, 1001)
                            Finestra.Imposta(frm.grDocu, frm.grvDocu, "doc_desdimd", "Tipo documento", frm.xx_docselez, "S")
                            ' Mode "F" shows description then code, as the tipo_doc check below
                            ' expects.
                            Finestra.Imposta(frm.grDocu, frm.grvDocu, "doc_desdimd", "Tipo documento", frm.xx_docvalcombo, "F")
                            Finestra.Imposta(frm.grDocu, frm.grvDocu, "doc_desdimd", "Serie documento", frm.xx_docselez, "S")
                            frm.tsQvda.SelectedTabPageIndex = 2
                            ' D description, E code - description, C code (number kept as number, text), F description - code
                            Dim r As Dictionary(Of String, Object) = Righe(frm).First(Function(x) CStr(x("zona")) = "Nord" AndAlso CStr(x("gruppo_merc")) = "10 - Minuteria")
                            ' In code mode a numeric code stays an Integer rather than becoming
                            ' text.
                            Assert.IsType(Of Integer)(r("anno"))
                            Assert.Contains(CStr(r("tipo_doc")), {"Fattura - A", "Documento di trasporto - B"})
                            Assert.Contains(CStr(r("serie_doc")), {"A", "B"})
                            ' missing values
                            Dim m As Dictionary(Of String, Object) = Righe(frm).Single(Function(x) CStr(x("zona")) = "***")
                            ' Missing master data shows as ***, while tipo_doc, read from the
                            ' sales row itself, keeps its value.
                            Assert.Equal({"***", "***", "***", "Fattura - A"}, {CStr(m("zona")), CStr(m("gruppo_merc")), CStr(m("serie_doc")), CStr(m("tipo_doc"))})
                            Assert.Equal(2024, m("anno"))
                            Assert.Equal(123.45D, CDec(m("fatturato")))
                            Assert.Empty(Finestra.Messaggi)
                        End Sub)
    End Sub

    <Fact>
    Public Sub IFiltriDellaStatisticaSonoNellaWhere()
        Finestra.Esegui(Sub()
                            Dim frm As FRMDWQVDA = Finestra.Apri()
                            Finestra.RigaSenzaAnagrafiche()
                            ' not Nord but the missing zone; not the articles starting with VITE; quantity from 1 to 10; documents of
                            ' the last ten years (a relative date)
                            Finestra.Sql("INSERT INTO dwfilt (codditt, fi_coddwim, fi_progr, fi_coddimd, fi_alias, fi_not, fi_null, fi_tipocond, fi_val1, fi_val2) VALUES " &
                                         "('PROVA', 1001, 2, 22, 'Zona', 'S', 'S', ' = ', '1', ''), " &
                                         "('PROVA', 1001, 3, 30, 'Articolo', 'S', 'N', ' Like ', 'VITE', ''), " &
                                         "('PROVA', 1001, 4, 2, 'Quantita', 'N', 'N', ' Compreso ', '1', '10'), " &
                                         "('PROVA', 1001, 5, 13, 'Data documento', 'N', 'N', ' >= ', '-10 anni', '')")
                            Finestra.ApriStatistica(frm, 9, 1001)
                            frm.tsQvda.SelectedTabPageIndex = 2
                            ' Left joins, unlike VENDITE, so rows without master data survive and
                            ' the *** row is counted.
                            Dim strWhere As String = "FROM dwmovi LEFT JOIN anagra ON an_conto = dw_conto LEFT JOIN artico ON ar_codart = dw_codart " &
                                "WHERE dw_tipork IN ('A', 'B') AND dw_anno >= 2023 AND (NOT an_zona = 1 OR an_zona IS NULL) " &
                                "AND NOT dw_codart LIKE 'VITE%' AND dw_quant BETWEEN 1 AND 10 AND dw_datdoc >= @p0"
                            Dim dtLimite As Date = Date.Today.AddYears(-10)
                            Assert.Equal(CDec(Finestra.Sql("SELECT SUM(dw_valore) " & strWhere, dtLimite)), Righe(frm).Sum(Function(r) CDec(r("fatturato"))))
                            Assert.Equal(CInt(Finestra.Sql("SELECT COUNT(*) FROM (SELECT DISTINCT an_zona, ar_gruppo, dw_anno " & strWhere & ") q", dtLimite)), Righe(frm).Count)
                            Assert.Contains(Righe(frm), Function(r) CStr(r("zona")) = "***")
                            Assert.Empty(Finestra.Messaggi)
                        End Sub)
    End Sub

    <Fact>
    Public Sub OpzioniSoloFactSceltiMultidittaEMovimentiAZero()
        Finestra.Esegui(Sub()
                            Dim frm As FRMDWQVDA = Finestra.Apri()
                            ' a line of another company, and a line with every fact at zero in a group of its own
                            Finestra.Sql("INSERT INTO dwmovi (codditt, dw_tipork, dw_anno, dw_serie, dw_numdoc, dw_riga, dw_datdoc, dw_conto, dw_codart, dw_quant, dw_valore, dw_costo) VALUES " &
                                         "('ALTRA', 'A', 2024, 'A', 1, 1, DATE '2024-05-02', 11010001, 'VITE-M6', 1, 1000, 0), " &
                                         "('PROVA', 'A', 2025, 'A', 1, 1, DATE '2025-05-02', 11010001, 'VITE-M6', 1, 0, 0)")
                            Finestra.ApriStatistica(frm, 9, 1001)
                            frm.tsQvda.SelectedTabPageIndex = 2
                            Dim dt As DataTable = frm.oCleQvda.dsDwarehe.Tables("DWAREHE")
                            Dim dTotale As Decimal = Righe(frm).Sum(Function(r) CDec(r("fatturato")))
                            ' all the scenario's facts are read, the ones not chosen are hidden
                            Assert.True(dt.Columns.Contains("costo"))
                            Assert.DoesNotContain("costo", Righe(frm)(0).Keys)
                            ' By default the all-zero 2025 row is shown.
                            Assert.Contains(Righe(frm), Function(r) CInt(r("anno")) = 2025)

                            frm.tsQvda.SelectedTabPageIndex = 0
                            Finestra.AltreImpostazioni(frm, Sub(f)
                                                                ' Reading only the chosen facts removes costo from
                                                                ' the table.
                                                                f.ckSolofsel.Checked = True
                                                                ' Including every company adds the ALTRA row, hence
                                                                ' the 1000 more in the total below.
                                                                f.ckMultid.Checked = True
                                                            End Sub)
                            ' Excluding zero rows drops the 2025 line.
                            frm.tlbEscludiMovZero.PerformClick()
                            frm.tsQvda.SelectedTabPageIndex = 2
                            ' dt was fetched before the options changed, so this check holds only
                            ' if the same DWAREHE table is refilled rather than replaced.
                            Assert.Equal({"zona", "gruppo_merc", "anno", "fatturato", "margine"}, dt.Columns.Cast(Of DataColumn).Select(Function(c) c.ColumnName).ToArray())
                            Assert.Equal(dTotale + 1000D, Righe(frm).Sum(Function(r) CDec(r("fatturato"))))
                            Assert.DoesNotContain(Righe(frm), Function(r) CInt(r("anno")) = 2025)
                            Assert.Empty(Finestra.Messaggi)
                        End Sub)
    End Sub

End Class
