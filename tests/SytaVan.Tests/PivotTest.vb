''' <summary>Tab "4 - Dati Pivot", its options and saved layout, and the calculated columns (tab "5").
''' Statistic 1001 of the seed: facts fatturato and margine, dimensions zona, gruppo_merc and anno.</summary>
Public Class PivotTest

    ''' <summary>Statistic 1001 opened from the toolbar, on the pivot tab.</summary>
    Private Shared Function Pivot1001() As FRMDWQVDA
        Dim frm As FRMDWQVDA = Finestra.ApriStatistica(9, 1001)
        frm.tsQvda.SelectedTabPageIndex = 3
        ' Page indexes are zero-based, so 3 selects the fourth tab, the pivot; the tests that
        ' build their own form set the index again after every reopening.
        Return frm
    End Function

    ''' <summary>The area (CLE__XXPIVT.AreaCampo) of pivot field strCampo, -1 when the pivot has none.</summary>
    Private Shared Function Area(ByVal frm As FRMDWQVDA, ByVal strCampo As String) As Integer
        ' Walks every pivot field by position and compares names with a case-insensitive ordinal
        ' match, so "Zona" also finds "zona"; the first match wins. In these tests area 0 holds
        ' the row fields, 1 the facts, and 2 is where zona lands after rows and columns are
        ' swapped.
        For i As Integer = 0 To frm.cePivt.NTSGetlistPivotCount - 1
            If String.Equals(frm.cePivt.NTSGetName(i), strCampo, StringComparison.OrdinalIgnoreCase) Then Return frm.cePivt.NTSGetArea(i)
        Next
        Return -1
    End Function

    ''' <summary>The first field of the row area.</summary>
    Private Shared Function PrimaRiga(ByVal frm As FRMDWQVDA) As String
        ' First throws InvalidOperationException when no field has both area 0 and area index 0,
        ' that is when the row area is empty, so a failing layout surfaces here rather than as a
        ' wrong name.
        Return frm.cePivt.NTSGetName(Enumerable.Range(0, frm.cePivt.NTSGetlistPivotCount).First(Function(i) frm.cePivt.NTSGetArea(i) = 0 AndAlso frm.cePivt.NTSGetAreaIndex(i) = 0))
    End Function

    ''' <summary>
    ''' Reads the total the pivot shows for a data field; the assertion carries the field name as
    ''' its message when the lookup returns False, and CDec throws if s is still empty.
    ''' </summary>
    Private Shared Function Totale(ByVal frm As FRMDWQVDA, ByVal strCampo As String) As Decimal
        Dim s As String = ""
        Assert.True(frm.cePivt.NTSGetCellValueByDataField(strCampo, s), strCampo)
        Return CDec(s)
    End Function

    ''' <summary>
    ''' strWhere is appended verbatim, so it must be empty or begin with " AND", e.g. " AND dw_anno
    ''' = 2024"; only document types A and B count, as in the statistic's query.
    ''' </summary>
    Private Shared Function Fatturato(ByVal strWhere As String) As Decimal
        Return CDec(Finestra.Sql("SELECT SUM(dw_valore) FROM dwmovi WHERE dw_tipork IN ('A', 'B')" & strWhere))
    End Function

    ''' <summary>The values of the pivot's grid by column header (Nothing for an empty cell), row by row.</summary>
    Private Shared Function Valori(ByVal frm As FRMDWQVDA) As List(Of Dictionary(Of String, Object))
        ' Column indexes are appended to the header text after "#" so that two columns with the
        ' same header stay separate keys; DBNull becomes Nothing, which Valore then reads as 0.
        Dim dgv As DataGridView = Finestra.Vista(frm.cePivt)
        Dim righe As New List(Of Dictionary(Of String, Object))
        For Each r As DataGridViewRow In dgv.Rows
            Dim d As New Dictionary(Of String, Object)
            For Each c As DataGridViewCell In r.Cells
                d(dgv.Columns(c.ColumnIndex).HeaderText & "#" & c.ColumnIndex) = If(IsDBNull(c.Value), Nothing, c.Value)
            Next
            righe.Add(d)
        Next
        Return righe
    End Function

    ''' <summary>The value of row r in the column whose header is strTitolo (0 when empty).</summary>
    Private Shared Function Valore(ByVal r As Dictionary(Of String, Object), ByVal strTitolo As String) As Decimal
        ' Matches the first key that starts with the header plus "#", so "2023" & vbLf &
        ' "Fatturato" never hits a longer header that only shares its start; it throws when no
        ' column has that header.
        Dim o As Object = r.First(Function(kv) kv.Key.StartsWith(strTitolo & "#")).Value
        Return If(o Is Nothing, 0D, CDec(o))
    End Function

    <Fact>
    Public Sub IlPivotMostraLeDimensioniInRigaEIFactSommatiConITotali()
        Finestra.Esegui(Sub()
                            Dim frm As FRMDWQVDA = Pivot1001()
                            ' The three dimensions sit in the row area and both facts in the data
                            ' area, in this order.
                            Assert.Equal(New Integer() {0, 0, 0, 1, 1}, {Area(frm, "zona"), Area(frm, "gruppo_merc"), Area(frm, "anno"), Area(frm, "fatturato"), Area(frm, "margine")})
                            ' The grand total must equal the SQL sum with no extra condition,
                            ' which ties the pivot to every sales row.
                            Assert.Equal(Fatturato(""), Totale(frm, "fatturato"))
                            Dim righe As List(Of String()) = Finestra.Celle(frm.cePivt)
                            Assert.Contains(righe, Function(r) r.Contains("Nord Totale"))
                            ' The last line of the grid must be the grand total row, whose first
                            ' cell holds that label.
                            Assert.Equal(NTSXXPIVT.TOTALE_GENERALE, righe.Last()(0))
                            Assert.Empty(Finestra.Messaggi)
                        End Sub)
    End Sub

    <Fact>
    Public Sub LeVociOrdinaTotaliColoriCambianoIlPivot()
        Finestra.Esegui(Sub()
                            Dim frm As FRMDWQVDA = Pivot1001()
                            ' Row count with every total on, compared at the end once both toggles
                            ' are back up.
                            Dim nRighe As Integer = Finestra.Celle(frm.cePivt).Count
                            frm.tlbDisattivaTotali.PerformClick()
                            Assert.DoesNotContain(Finestra.Celle(frm.cePivt), Function(r) r.Contains("Nord Totale"))
                            ' While all totals are off, turning off only the row totals is refused
                            ' with a message and the button springs back up.
                            frm.tlbDisattivaTotaliRiga.PerformClick()
                            Assert.Equal("Per utilizzare la funzione Disattiva Totali Riga despuntare la scelta di Disattiva Totali", Finestra.Messaggi.Single())
                            Assert.False(frm.tlbDisattivaTotaliRiga.Down)
                            ' Totals back on, then row totals off: the zone subtotal lines must
                            ' still be missing.
                            frm.tlbDisattivaTotali.PerformClick()
                            frm.tlbDisattivaTotaliRiga.PerformClick()
                            Assert.DoesNotContain(Finestra.Celle(frm.cePivt), Function(r) r.Contains("Nord Totale"))
                            ' The reverse order is refused as well: with row totals off, turning
                            ' all totals off only gives the message.
                            frm.tlbDisattivaTotali.PerformClick()
                            Assert.Contains("Per utilizzare la funzione Disattiva Totali despuntare la scelta Disattiva Totali Riga", Finestra.Messaggi)
                            frm.tlbDisattivaTotaliRiga.PerformClick()
                            Assert.Equal(nRighe, Finestra.Celle(frm.cePivt).Count)
                            ' Dropping the grand total removes the last line, so the expanded
                            ' count below is taken without it.
                            frm.tlbDisTotGen.PerformClick()
                            Assert.NotEqual(NTSXXPIVT.TOTALE_GENERALE, Finestra.Celle(frm.cePivt).Last()(0))
                            Dim nEspanse As Integer = Finestra.Celle(frm.cePivt).Count
                            frm.tlbComprimi.PerformClick()
                            Dim strPrimo As String = PrimaRiga(frm)
                            ' ToTable(True, strPrimo) gives the distinct values of the first row
                            ' field in the current view, so with three zones the collapsed grid
                            ' must have 3 + 1 = 4 lines.
                            Assert.Equal(1 + frm.oCleQvda.dsDwarehe.Tables("DWAREHE").DefaultView.ToTable(True, strPrimo).Rows.Count, Finestra.Celle(frm.cePivt).Count)
                            frm.tlbEspandi.PerformClick()
                            Assert.Equal(nEspanse, Finestra.Celle(frm.cePivt).Count)
                            ' Swapping rows and columns moves zona from area 0 to area 2.
                            frm.tlbInvertiRigCol.PerformClick()
                            Assert.Equal(2, Area(frm, "zona"))
                            frm.tlbFissaDimensioniRighePivot.PerformClick()
                            ' Fixing the row dimensions freezes the first grid column so it stays
                            ' visible while scrolling.
                            Assert.True(Finestra.Vista(frm.cePivt).Columns(0).Frozen)
                            frm.tlbOpzioniColori.PerformClick()
                            Assert.Equal(Drawing.Color.White, frm.cePivt.BackColor)
                        End Sub)
    End Sub

    <Fact>
    Public Sub IlLayoutSalvatoTornaAllaRiapertura()
        Finestra.Esegui(Sub()
                            Dim frm As FRMDWQVDA = Pivot1001()
                            ' Areas are passed as strings: anno goes to area "2" at position 0,
                            ' and gruppo_merc becomes the first row field.
                            frm.cePivt.NTSSetAreaPosition("anno", "2", 0)
                            frm.cePivt.NTSSetAreaPosition("gruppo_merc", "0", 0)
                            ' The expected total below leaves out zone code 4, so this filter must
                            ' hide the Estero value from the pivot.
                            frm.cePivt.NTSSetFilterValuesValues("zona", "Estero", "String")
                            frm.tlbAdattaLarghezza.PerformClick()
                            ' The layout is saved with opStatistica0 checked; reopening into the
                            ' same form then has to restore areas, filter and column fitting.
                            Finestra.Salva(frm, Sub(f) f.opStatistica0.Checked = True)
                            Finestra.ApriStatistica(frm, 9, 1001)
                            frm.tsQvda.SelectedTabPageIndex = 3
                            Assert.Equal(2, Area(frm, "anno"))
                            Assert.Equal("gruppo_merc", PrimaRiga(frm), True)
                            Assert.Equal(Fatturato(" AND dw_conto IN (SELECT an_conto FROM anagra WHERE an_zona <> 4)"), Totale(frm, "fatturato"))
                            Assert.True(frm.tlbAdattaLarghezza.Checked)
                            ' With anno in the column area, the first grid row holds year headers,
                            ' one of them starting with 2024.
                            Assert.Contains(Finestra.Celle(frm.cePivt)(0), Function(h) h.StartsWith("2024"))
                        End Sub)
    End Sub

    <Fact>
    Public Sub UnaNuovaColonnaCalcolataCompareNelPivot()
        Finestra.Esegui(Sub()
                            Dim frm As FRMDWQVDA = Finestra.ApriStatistica(9, 1001)
                            Finestra.NuovaColonna(frm, "perc_margine", "margine", "/", "fatturato", "S")
                            frm.tsQvda.SelectedTabPageIndex = 3
                            ' A new calculated column lands in the data area next to the facts.
                            Assert.Equal(1, Area(frm, "perc_margine"))
                            ' Both sides are rounded to six decimals so the division's trailing
                            ' digits do not break the comparison.
                            Assert.Equal(Math.Round(Totale(frm, "margine") / Totale(frm, "fatturato") * 100, 6), Math.Round(Totale(frm, "perc_margine"), 6))
                            Assert.Empty(Finestra.Messaggi)
                        End Sub)
    End Sub

    <Fact>
    Public Sub IlPivotSommaSubtotaliTotaliDiColonnaETotaleGenerale()
        Finestra.Esegui(Sub()
                            Dim frm As FRMDWQVDA = Pivot1001()
                            ' With anno in the columns and zona first in the rows, every data
                            ' header becomes year, line feed and fact label.
                            frm.cePivt.NTSSetAreaPosition("anno", "2", 0)
                            frm.cePivt.NTSSetAreaPosition("zona", "0", 0)
                            Dim righe As List(Of Dictionary(Of String, Object)) = Valori(frm)
                            For Each r As Dictionary(Of String, Object) In righe
                                ' Each row's grand total column must equal its 2023 and 2024
                                ' cells; an empty cell counts as 0 through Valore.
                                Assert.Equal(Valore(r, "2023" & vbLf & "Fatturato") + Valore(r, "2024" & vbLf & "Fatturato"), Valore(r, NTSXXPIVT.TOTALE_GENERALE & vbLf & "Fatturato"))
                            Next
                            ' The zone label is read from the first value of the row, the first
                            ' grid column.
                            Dim zona = Function(r As Dictionary(Of String, Object)) CStr(r.Values(0))
                            Dim nord As Decimal = righe.Where(Function(r) zona(r) = "Nord").Sum(Function(r) Valore(r, "2024" & vbLf & "Margine"))
                            ' The "Nord Totale" line must equal the sum of the Nord detail lines
                            ' for 2024 margine.
                            Assert.Equal(nord, Valore(righe.Single(Function(r) zona(r) = "Nord Totale"), "2024" & vbLf & "Margine"))
                            ' The last line must equal the sum of every subtotal line, those whose
                            ' label ends with " Totale".
                            Assert.Equal(righe.Where(Function(r) zona(r).EndsWith(" Totale")).Sum(Function(r) Valore(r, "2023" & vbLf & "Margine")),
                                         Valore(righe.Last, "2023" & vbLf & "Margine"))
                            Assert.Equal(Fatturato(" AND dw_anno = 2024"), Valore(righe.Last, "2024" & vbLf & "Fatturato"))
                        End Sub)
    End Sub

    <Fact>
    Public Sub IlNomeDellaColonnaCalcolataDeveEssereNuovoEFattoDiLettere()
        Finestra.Esegui(Sub()
                            Dim frm As FRMDWQVDA = Finestra.ApriStatistica(9, 1001)
                            ' Rejected because of the hyphen.
                            Finestra.NuovaColonna(frm, "perc-margine", "margine", "/", "fatturato", "S")
                            ' Rejected because a field with that name already exists.
                            Finestra.NuovaColonna(frm, "Fatturato", "margine", "/", "fatturato", "S")
                            ' Accepted: the underscore passes the name check despite the message's
                            ' wording.
                            Finestra.NuovaColonna(frm, "perc_margine", "margine", "/", "fatturato", "S")
                            ' Rejected as a duplicate of perc_margine, so names are compared
                            ' without regard to case.
                            Finestra.NuovaColonna(frm, "PERC_MARGINE", "margine", "+", "fatturato", "N")
                            Assert.Contains("Nome campo risultato non e' valido. Inserire solo lettere maiuscole o minuscole.", Finestra.Messaggi)
                            Assert.Contains("Il nome campo risultato |Fatturato| e' gia' utilizzato.", Finestra.Messaggi)
                            Assert.Contains("Il nome campo risultato |PERC_MARGINE| e' gia' utilizzato.", Finestra.Messaggi)
                            ' Only the one valid column was stored, so each rejection saved
                            ' nothing.
                            Assert.Equal(1, frm.oCleQvda.dsDwcamcalShared.Tables("DWCAMCAL").Rows.Count)
                            Dim nMessaggi As Integer = Finestra.Messaggi.Count
                            ' Apri colonna keeps its own name: the kind becomes a plain ratio.
                            Finestra.AlDialogo(Of FRMDWCALC)(Sub(f)
                                                                 f.cbPerc.SelectedValue = "N"
                                                                 f.cbAlias2.SelectedIndex = f.cbAlias2.Items.IndexOf("fatturato")
                                                                 f.cmdOk.PerformClick()
                                                             End Sub)
                            frm.tlbApriCol.PerformClick()
                            Assert.Equal(nMessaggi, Finestra.Messaggi.Count)
                            frm.tsQvda.SelectedTabPageIndex = 3
                            ' Without the factor 100 of kind "S": margine 250 over fatturato 1000
                            ' now gives 0.25.
                            Assert.Equal(Math.Round(Totale(frm, "margine") / Totale(frm, "fatturato"), 6), Math.Round(Totale(frm, "perc_margine"), 6))
                        End Sub)
    End Sub

    <Fact>
    Public Sub LeColonneInPercentualeDiColonnaEInTrendSiCalcolanoSulPivot()
        Finestra.Esegui(Sub()
                            Dim frm As FRMDWQVDA = Finestra.ApriStatistica(9, 1001)
                            ' Kinds "C" and "T" take no second field; the loop below shows they
                            ' give the share of the column total and the year-on-year change.
                            Finestra.NuovaColonna(frm, "quota", "fatturato", "+", "", "C")
                            Finestra.NuovaColonna(frm, "trend", "fatturato", "+", "", "T")
                            frm.tsQvda.SelectedTabPageIndex = 3
                            ' Position 99 puts anno after the other row fields, so each row label
                            ' ends with its year.
                            frm.cePivt.NTSSetAreaPosition("anno", "0", 99)
                            Dim ds As DataSet = Nothing
                            ' Row i of table RIGHE labels row i of table PIVOT0; the last PIVOT0
                            ' row holds the grand total used as the share's base.
                            frm.cePivt.NTSGetCellsValue(ds)
                            Dim etichette As List(Of String) = ds.Tables("RIGHE").Rows.Cast(Of DataRow).Select(Function(r) CStr(r("righe"))).ToList
                            Dim celle As DataTable = ds.Tables("PIVOT0")
                            Dim fTot As Decimal = CDec(celle.Rows(celle.Rows.Count - 1)("fatturato"))
                            For i As Integer = 0 To etichette.Count - 1
                                Dim f As Decimal = CDec(celle.Rows(i)("fatturato"))
                                ' Share of the column, e.g. 250 out of 1000 gives 25.
                                Assert.Equal(Math.Round(f * 100 / fTot, 6), Math.Round(CDec(celle.Rows(i)("quota")), 6))
                                ' j is the index of the same label with 2023 in place of 2024, or
                                ' -1 when no such line exists.
                                Dim j As Integer = etichette.IndexOf(etichette(i).Replace("2024", "2023"))
                                If etichette(i).EndsWith("2024") And j >= 0 Then
                                    Dim f0 As Decimal = CDec(celle.Rows(j)("fatturato"))
                                    ' Trend against the earlier year, e.g. 1100 after 1000 gives
                                    ' (1100 - 1000) * 100 / 1000 = 10.
                                    Assert.Equal(Math.Round((f - f0) * 100 / f0, 6), Math.Round(CDec(celle.Rows(i)("trend")), 6))
                                ElseIf etichette(i).EndsWith("2023") Then
                                    ' Lines of the first year, 2023, must have an empty trend.
                                    Assert.True(IsDBNull(celle.Rows(i)("trend")))
                                End If
                            Next
                            Assert.Empty(Finestra.Messaggi)
                        End Sub)
    End Sub

    <Fact>
    Public Sub LaColonnaCalcolataSiSalvaConLaStatisticaESiElimina()
        Finestra.Esegui(Sub()
                            Dim frm As FRMDWQVDA = Finestra.ApriStatistica(9, 1001)
                            Finestra.NuovaColonna(frm, "perc_margine", "margine", "/", "fatturato", "S")
                            frm.tsQvda.SelectedTabPageIndex = 3
                            ' Total of the calculated column before the option changes it.
                            Dim dSomma As Decimal = Totale(frm, "perc_margine")
                            frm.tlbEseguiSommaTotaliColonneCalcolate.PerformClick()
                            Assert.NotEqual(dSomma, Totale(frm, "perc_margine"))
                            ' A second click turns the option off again, so the saved statistic
                            ' must reopen with dSomma.
                            frm.tlbEseguiSommaTotaliColonneCalcolate.PerformClick()
                            Finestra.Salva(frm)
                            Finestra.ApriStatistica(frm, 9, 1001)
                            frm.tsQvda.SelectedTabPageIndex = 3
                            Assert.Equal(dSomma, Totale(frm, "perc_margine"))
                            ' Index 4 is the calculated columns tab, where Elimina removes the
                            ' column.
                            frm.tsQvda.SelectedTabPageIndex = 4
                            frm.tlbEliminaCol.PerformClick()
                            frm.tsQvda.SelectedTabPageIndex = 3
                            Assert.Equal(-1, Area(frm, "perc_margine"))
                            Finestra.Salva(frm)
                            ' After saving, the deletion reaches the database: no calculated
                            ' column and no layout row for it, while the layout of the facts is
                            ' kept.
                            Assert.Equal(0D, CDec(Finestra.Sql("SELECT COUNT(*) FROM dwcamcal WHERE cc_coddwim = 1001")))
                            Assert.Equal(0D, CDec(Finestra.Sql("SELECT COUNT(*) FROM dwlayoute WHERE dl_coddwim = 1001 AND dl_nomeogg = 'perc_margine'")))
                            Assert.NotEqual(0D, CDec(Finestra.Sql("SELECT COUNT(*) FROM dwlayoute WHERE dl_coddwim = 1001 AND dl_nomeogg = 'margine'")))
                        End Sub)
    End Sub

End Class
