Imports System.Reflection

''' <summary>
''' The chart, tab "7 - Grafico", from the window on statistic 1001 of the seed (facts fatturato and margine by
''' zona, gruppo merceologico and anno): the series are the pivot's data fields over its rows; type and options change it;
''' Copia negli appunti; no data.
''' </summary>
Public Class GraficoTest

#Region "Aiuti"
    ''' <summary>The statistic from the start, its pivot (tab 4) and then its chart (tab 7).</summary>
    Private Shared Function ApriGrafico() As FRMDWQVDA
        Dim frm As FRMDWQVDA = Finestra.Apri("/param", "APRI;1001")
        ' Tab indices are zero-based, so 3 and 6 are the tabs numbered 4 and 7. The pivot tab is
        ' selected before the chart tab, the same order every test here uses before it reads the
        ' chart.
        frm.tsQvda.SelectedTabPageIndex = 3
        frm.tsQvda.SelectedTabPageIndex = 6
        Return frm
    End Function

    ''' <summary>A protected field of the chart stand-in (what it draws).</summary>
    Private Shared Function Stato(Of T)(ByVal ce As NTSXXCHAR, ByVal strCampo As String) As T
        ' Reads a non-public instance field of the chart by reflection and casts it to T. A name
        ' that is not such a field gives Nothing from GetField, and the GetValue call then throws.
        Return CType(GetType(NTSXXCHAR).GetField(strCampo, BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(ce), T)
    End Function

    ''' <summary>The series the chart shows: name, categories, values.</summary>
    Private Shared Function Serie(ByVal ce As NTSXXCHAR) As List(Of Tuple(Of String, List(Of String), List(Of Decimal?)))
        Dim lista As New List(Of Tuple(Of String, List(Of String), List(Of Decimal?)))
        ' Each element of serieGrafico is read only through its public fields Nome, Etichette and
        ' Valori, so the test does not depend on the element's type. The result is a list of
        ' tuples: Item1 is the name, Item2 the categories, Item3 the values.
        For Each s As Object In Stato(Of System.Collections.IList)(ce, "serieGrafico")
            Dim t As Type = s.GetType()
            lista.Add(Tuple.Create(CStr(t.GetField("Nome").GetValue(s)), CType(t.GetField("Etichette").GetValue(s), List(Of String)),
                                   CType(t.GetField("Valori").GetValue(s), List(Of Decimal?))))
        Next
        Return lista
    End Function

    ''' <summary>The chart as drawn (its pixels).</summary>
    Private Shared Function Immagine(ByVal ce As NTSXXCHAR) As String
        Dim img As System.Drawing.Image = Nothing
        ' The image comes back through the ByRef argument. It is saved as BMP and turned into
        ' Base64 so that two drawings can be compared as plain strings: equal strings mean
        ' identical pixels.
        ce.NTSExportImageStream(img, True)
        Using ms As New IO.MemoryStream
            img.Save(ms, System.Drawing.Imaging.ImageFormat.Bmp)
            Return Convert.ToBase64String(ms.ToArray())
        End Using
    End Function
#End Region

    <Fact>
    Public Sub IlGraficoMostraIValoriDellaPivot()
        Finestra.Esegui(Sub()
                            Dim frm As FRMDWQVDA = ApriGrafico()
                            ' The label's text ending in "#GRAFICO CARICATO#" is how the window
                            ' reports a chart that was drawn.
                            Assert.EndsWith("#GRAFICO CARICATO#", frm.lbChar.Text)
                            Assert.True(Stato(Of Boolean)(frm.ceChar, "bVisibile"))
                            Dim ds As DataSet = Nothing
                            ' Fills ds with the pivot's cells. Table RIGHE holds the row labels
                            ' and the grantotal flag, and PIVOT0 holds one column per data field.
                            frm.cePivt.NTSGetCellsValue(ds)
                            Dim righe As New List(Of Integer)
                            For i As Integer = 0 To ds.Tables("RIGHE").Rows.Count - 1
                                ' A row is expected among the categories unless the chart hides
                                ' grand totals and the row is one. The expected categories
                                ' therefore follow the chart's own bDisattivaTotaliGeneraliGr.
                                If Not (frm.ceChar.bDisattivaTotaliGeneraliGr AndAlso CBool(ds.Tables("RIGHE").Rows(i)("grantotal"))) Then righe.Add(i)
                            Next
                            Dim lista = Serie(frm.ceChar)
                            Assert.Equal({"Fatturato", "Margine"}, lista.Select(Function(s) s.Item1))
                            For Each s In lista
                                ' The series name lowercased is the PIVOT0 column it comes from:
                                ' "Fatturato" is read from column "fatturato".
                                Dim strColonna As String = s.Item1.ToLower
                                Assert.Equal(righe.Select(Function(i) CStr(ds.Tables("RIGHE").Rows(i)("righe"))), s.Item2)
                                ' Values are compared as Decimal? so that they match the series'
                                ' List(Of Decimal?) element by element.
                                Assert.Equal(righe.Select(Function(i) CType(CDec(ds.Tables("PIVOT0").Rows(i)(strColonna)), Decimal?)), s.Item3)
                            Next
                            ' More than ten categories, so the comparisons above cannot pass on an
                            ' empty or near-empty pivot.
                            Assert.True(righe.Count > 10)
                            Assert.Empty(Finestra.Messaggi)
                        End Sub)
    End Sub

    <Fact>
    Public Sub TipoEOpzioniCambianoIlGrafico()
        Finestra.Esegui(Sub()
                            Dim frm As FRMDWQVDA = ApriGrafico()
                            ' The first image is the chart as opened, which the check after 3D off
                            ' shows to be flat bars, type "0".
                            Dim immagini As New List(Of String) From {Immagine(frm.ceChar)}
                            ' Each button is paired with the strViewType it must set. The last two
                            ' end in "D" because 3D stays on after Manhattan bars: "5D", then "0D"
                            ' for bars.
                            For Each t In {Tuple.Create(frm.tlbLinee, "1"), Tuple.Create(frm.tlbStep, "2"), Tuple.Create(frm.tlbPila, "3"),
                                           Tuple.Create(frm.tlbTorta, "4"), Tuple.Create(frm.tlbBarreManhattan, "5D"), Tuple.Create(frm.tlbBarre, "0D")}
                                t.Item1.PerformClick()
                                Assert.Equal(t.Item2, Stato(Of String)(frm.ceChar, "strViewType"))
                                Assert.True(t.Item1.Down)
                                immagini.Add(Immagine(frm.ceChar))
                            Next
                            ' Manhattan bars left 3D on; 3D off gives flat bars again
                            frm.tlb3D.PerformClick()
                            ' With 3D off, "0D" goes back to "0", and the drawing must match the
                            ' one taken before any click.
                            Assert.Equal("0", Stato(Of String)(frm.ceChar, "strViewType"))
                            Assert.Equal(immagini(0), Immagine(frm.ceChar))
                            ' Seven images (the starting one and one per button) are all
                            ' different, so every type, and bars with and without 3D, draw
                            ' differently.
                            Assert.Equal(immagini.Count, immagini.Distinct().Count())

                            frm.tlbLegenda.PerformClick()
                            ' One click turns the legend off, so the chart opens with it on.
                            Assert.False(Stato(Of Boolean)(frm.ceChar, "bLegenda"))
                            frm.tlbTortaPercentuale.PerformClick()
                            Assert.True(Stato(Of Boolean)(frm.ceChar, "bPiePercentuale"))
                            ' Percentage and value are the two states of the one flag
                            ' bPiePercentuale: each button sets it one way.
                            frm.tlbTortaValore.PerformClick()
                            Assert.False(Stato(Of Boolean)(frm.ceChar, "bPiePercentuale"))
                            frm.tlbEtichetteNonSovrapposte.PerformClick()
                            Assert.True(Stato(Of Boolean)(frm.ceChar, "bEtichetteNonSovrapposte"))
                            Dim nCategorie As Integer = Serie(frm.ceChar)(0).Item2.Count
                            Dim bSenzaTotale As Boolean = frm.oCleQvda.bDisattivaTotaliGeneraliGr
                            frm.tlbDisattivaTotaliGeneraliGr.PerformClick()
                            ' Toggling grand totals changes the categories by exactly one. If they
                            ' were off (bSenzaTotale True), one appears, otherwise one goes: 14
                            ' categories with totals off become 15.
                            Assert.Equal(nCategorie + If(bSenzaTotale, 1, -1), Serie(frm.ceChar)(0).Item2.Count)
                            ' The grand-total label is among the categories only when totals were
                            ' off before the click.
                            Assert.Equal(bSenzaTotale, Serie(frm.ceChar)(0).Item2.Contains(NTSXXPIVT.TOTALE_GENERALE))
                            Assert.Empty(Finestra.Messaggi)
                        End Sub)
    End Sub

    <Fact>
    Public Sub UnAltraStatisticaRipartedaiTipiIniziali()
        Finestra.Esegui(Sub()
                            Dim frm As FRMDWQVDA = ApriGrafico()
                            ' Pie type and the grand-totals toggle are changed first, so the
                            ' defaults checked below must come from loading the statistic again.
                            frm.tlbTorta.PerformClick()
                            frm.tlbDisattivaTotaliGeneraliGr.PerformClick()
                            ' another statistic: the buttons start again from bars and grand totals off, and so does the chart
                            Finestra.ApriStatistica(frm, 9, 1001)
                            frm.tsQvda.SelectedTabPageIndex = 3
                            frm.tsQvda.SelectedTabPageIndex = 6
                            Assert.True(frm.tlbBarre.Down)
                            Assert.Equal("0", Stato(Of String)(frm.ceChar, "strViewType"))
                            Assert.True(frm.tlbDisattivaTotaliGeneraliGr.Down)
                            ' With grand totals off, no category carries the grand-total label.
                            Assert.DoesNotContain(NTSXXPIVT.TOTALE_GENERALE, Serie(frm.ceChar)(0).Item2)
                        End Sub)
    End Sub

    <Fact>
    Public Sub CopiaNegliAppuntiCopiaIlGrafico()
        ' Mono's clipboard keeps the image's format, but under Xvfb it does not give the image back (GetImage is Nothing):
        ' only that an image was put there can be checked.
        Finestra.Esegui(Sub()
                            Dim frm As FRMDWQVDA = ApriGrafico()
                            ' Text is put on the clipboard first, so an image found there
                            ' afterwards can only come from the copy.
                            Clipboard.SetText("prima")
                            frm.tlbCopiaNegliAppunti.PerformClick()
                            ' The copy gives exactly one host message, the confirmation.
                            Assert.Equal({"Elaborazione terminata. Immagine copiata negli appunti"}, Finestra.Messaggi)
                            Assert.True(Clipboard.ContainsImage())
                        End Sub)
    End Sub

    <Fact>
    Public Sub SenzaDatiIlMessaggioAlPostoDelGrafico()
        Finestra.Esegui(Sub()
                            Dim frm As FRMDWQVDA = Finestra.Apri("/param", "APRI;1001")
                            ' the statistic's filter Anno >= 2023 becomes Anno >= 2030: no document
                            frm.tsQvda.SelectedTabPageIndex = 1
                            ' Writes "2030" into fi_val1 of the first filter row, which is the
                            ' year filter.
                            Finestra.Scrivi(frm.grFiltri, frm.grvFiltri, 0, frm.fi_val1, "2030")
                            frm.tsQvda.SelectedTabPageIndex = 3
                            frm.tsQvda.SelectedTabPageIndex = 6
                            ' Without data, the label shows the configuration-error text instead
                            ' of the chart, and the chart is not visible.
                            Assert.EndsWith("#ERRORE IN CONFIGURAZIONE#", frm.lbChar.Text)
                            Assert.False(Stato(Of Boolean)(frm.ceChar, "bVisibile"))
                        End Sub)
    End Sub

    <Fact>
    Public Sub LaColonnaCalcolataHaLaSuaSerie()
        Finestra.Esegui(Sub()
                            Dim frm As FRMDWQVDA = Finestra.Apri("/param", "APRI;1001")
                            ' Adds a computed column perc_margine as margine / fatturato. Its
                            ' series keeps the name as written, lowercase, unlike the two facts.
                            Finestra.NuovaColonna(frm, "perc_margine", "margine", "/", "fatturato", "S")
                            frm.tsQvda.SelectedTabPageIndex = 3
                            frm.tsQvda.SelectedTabPageIndex = 6
                            ' The computed column's series follows the two facts, in that order.
                            Assert.Equal({"Fatturato", "Margine", "perc_margine"}, Serie(frm.ceChar).Select(Function(s) s.Item1))
                        End Sub)
    End Sub

End Class
