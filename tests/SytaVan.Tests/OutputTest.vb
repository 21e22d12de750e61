Imports System.IO
Imports NPOI.SS.UserModel
Imports PdfSharp.Pdf.Content
Imports PdfSharp.Pdf.Content.Objects
Imports PdfSharp.Pdf.IO

''' <summary>Print and export of grid, pivot and chart, selection lists, the scheduled PDF run and the call
''' parameters. Statistic 1001 of the seed (Fatturato per zona e gruppo). This machine has no printer: a print goes to
''' a PDF file in AscDir, whose name the host's message gives.</summary>
Public Class OutputTest

#Region "Aiuti"
    ''' <summary>
    ''' The statistic's description. It appears in print headers, as the description written to
    ''' tablsel and in the scheduled PDF's file name.
    ''' </summary>
    Private Const STATISTICA As String = "Fatturato per zona e gruppo"

    Private Shared Function Cartella() As String
        ' A new folder under SettingsDir on each call, named from a GUID, so no test reads
        ' another's exported files.
        Dim strDir As String = Path.Combine(CLE__MENU.SettingsDir(), "output-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(strDir)
        Return strDir
    End Function

    ''' <summary>Answers the next save dialog with strFile, as the user choosing that file.</summary>
    Private Shared Sub SalvaCome(ByVal strFile As String)
        ' The answer clears itself before it returns, so only the next save dialog is answered.
        ' Each export therefore needs its own call just before the click.
        NTSSaveFileDialog.Risposta = Function()
                                         NTSSaveFileDialog.Risposta = Nothing
                                         Return strFile
                                     End Function
    End Sub

    ''' <summary>The numbers a DataGridView shows, row by row, as text.</summary>
    Private Shared Function Numeri(ByVal ctl As Control) As List(Of String)
        ' Only Decimal or Integer cells count, formatted "0.##": 12.5 stays "12.5", 3 gives "3",
        ' 1.234 gives "1.23". A row with no numeric cell gives an empty string.
        Return Finestra.Vista(ctl).Rows.Cast(Of DataGridViewRow).Select(Function(r) String.Join("|", r.Cells.Cast(Of DataGridViewCell).
            Where(Function(c) TypeOf c.Value Is Decimal OrElse TypeOf c.Value Is Integer).Select(Function(c) CDec(c.Value).ToString("0.##")))).ToList()
    End Function

    ''' <summary>The numeric cells of the first sheet of a workbook, row by row, as text.</summary>
    Private Shared Function NumeriExcel(ByVal strFile As String) As List(Of String)
        Using fs As New FileStream(strFile, FileMode.Open, FileAccess.Read)
            Dim sh As ISheet = WorkbookFactory.Create(fs).GetSheetAt(0)
            Dim righe As New List(Of String)
            ' LastRowNum is the index of the last row, so the loop includes it.
            For i As Integer = 0 To sh.LastRowNum
                Dim r As IRow = sh.GetRow(i)
                Dim valori As IEnumerable(Of String) = r.Cells.Where(Function(c) c.CellType = CellType.Numeric).Select(Function(c) CDec(c.NumericCellValue).ToString("0.##"))
                ' Rows without numeric cells, such as headings, are left out. Only rows of numbers
                ' are compared with what the grid or pivot shows.
                If valori.Any() Then righe.Add(String.Join("|", valori))
            Next
            Return righe
        End Using
    End Function

    ''' <summary>The texts written on the pages of a PDF, and how many pictures it has.</summary>
    Private Shared Function TestiPdf(ByVal strFile As String, Optional ByRef nFigure As Integer = 0) As List(Of String)
        Dim testi As New List(Of String)
        nFigure = 0
        ' Import mode opens the PDF only to read its pages.
        Using pdf As PdfSharp.Pdf.PdfDocument = PdfReader.Open(strFile, PdfDocumentOpenMode.Import)
            For Each pg As PdfSharp.Pdf.PdfPage In pdf.Pages
                ' ContentReader parses each page's content stream into objects. Only operators
                ' matter: "Tj" shows one string, which is collected, and "Do" draws an external
                ' object, counted as a picture. Text drawn with other operators is not collected.
                For Each o As CObject In ContentReader.ReadContent(pg)
                    Dim op As COperator = TryCast(o, COperator)
                    If op Is Nothing Then Continue For
                    If op.OpCode.Name = "Tj" Then testi.Add(CType(op.Operands(0), CString).Value)
                    If op.OpCode.Name = "Do" Then nFigure += 1
                Next
            Next
        End Using
        Return testi
    End Function

    ''' <summary>The file named between "|" in the host's message about a print written to a file.</summary>
    Private Shared Function FileStampa() As String
        ' Takes the latest message about a print written to a file and removes it. A later call
        ' then finds the one before it, and Assert.Empty on the messages still holds at the end.
        Dim strMsg As String = Finestra.Messaggi.Last(Function(m) m.StartsWith("Nessuna stampante"))
        Finestra.Messaggi.Remove(strMsg)
        ' The file name is the text between the first and second "|".
        Return strMsg.Split("|"c)(1)
    End Function

#End Region

    <Fact>
    Public Sub StampaDiGrigliaPivotEGraficoConIntestazioni()
        Finestra.Esegui(Sub()
                            Dim frm As FRMDWQVDA = Finestra.ApriStatistica(9, 1001)
                            ' Index 2 is the grid tab.
                            frm.tsQvda.SelectedTabPageIndex = 2
                            frm.tlbStampaVideo.PerformClick()
                            Dim griglia As List(Of String()) = Finestra.Celle(frm.grGriglia)
                            Dim testi As List(Of String) = TestiPdf(FileStampa())
                            Assert.True(griglia.Count > 2)
                            ' Every non-empty grid cell must appear, exactly, as one of the texts
                            ' drawn in the PDF.
                            Assert.All(griglia.SelectMany(Function(r) r).Where(Function(s) s <> ""), Sub(s) Assert.Contains(s, testi))

                            frm.tsQvda.SelectedTabPageIndex = 3
                            ' The handler for the print dialog is set before the click that opens
                            ' it: pivot and chart, resized to 50%.
                            Finestra.AlDialogo(Of FRMDWPRNT)(Sub(f)
                                                                 f.ckPivot.Checked = True
                                                                 f.ckGrafico.Checked = True
                                                                 f.opRidimensiona.Checked = True
                                                                 f.edPerc.Text = "50"
                                                                 f.cmdOk.PerformClick()
                                                             End Sub)
                            frm.tlbStampa.PerformClick()
                            Dim nFigure As Integer
                            ' Pivot and chart give two files. The chart's message comes last, so
                            ' the first FileStampa returns the chart's PDF (one picture) and the
                            ' second the pivot's.
                            Dim grafico As List(Of String) = TestiPdf(FileStampa(), nFigure)
                            Assert.Equal(1, nFigure)
                            testi = TestiPdf(FileStampa())
                            Assert.Contains("Statistica: " & STATISTICA, testi)
                            Assert.Contains("Pagina: 1 di 1", testi)
                            Assert.Contains(testi, Function(s) s.StartsWith("Azienda: dwqvda") AndAlso s.Contains(" - Utente: "))
                            ' Every non-empty pivot cell after the first row must be among the
                            ' PDF's texts.
                            Assert.All(Finestra.Celle(frm.cePivt).Skip(1).SelectMany(Function(r) r).Where(Function(s) s <> ""), Sub(s) Assert.Contains(s, testi))
                            Assert.Contains("Statistica: " & STATISTICA, grafico)
                            Assert.Empty(Finestra.Messaggi)
                        End Sub)
    End Sub

    <Fact>
    Public Sub StampaRidimensionataConPercentualeVuotaUsaIlMinimo()
        Finestra.Esegui(Sub()
                            Dim frm As FRMDWQVDA = Finestra.ApriStatistica(9, 1001)
                            frm.tsQvda.SelectedTabPageIndex = 3
                            Finestra.AlDialogo(Of FRMDWPRNT)(Sub(f)
                                                                 f.ckPivot.Checked = True
                                                                 f.ckGrafico.Checked = False
                                                                 f.opRidimensiona.Checked = True
                                                                 ' Focus goes into the percentage, the field is
                                                                 ' emptied, then focus moves to OK. Leaving the field
                                                                 ' empty puts back the minimum, "25".
                                                                 f.edPerc.Select()
                                                                 f.edPerc.Text = ""
                                                                 f.cmdOk.Select()
                                                                 Assert.Equal("25", f.edPerc.Text)
                                                                 f.cmdOk.PerformClick()
                                                             End Sub)
                            frm.tlbStampa.PerformClick()
                            ' At 25% the pivot still fits on one page.
                            Assert.Contains("Pagina: 1 di 1", TestiPdf(FileStampa()))
                            Assert.Empty(Finestra.Messaggi)
                        End Sub)
    End Sub

    <Fact>
    Public Sub IFileEsportatiHannoIValoriDelloSchermo()
        Finestra.Esegui(Sub()
                            Dim frm As FRMDWQVDA = Finestra.ApriStatistica(9, 1001)
                            Dim strDir As String = Cartella()
                            frm.tsQvda.SelectedTabPageIndex = 2
                            ' The dialog answer is set before each export, since it lasts for one
                            ' dialog only.
                            SalvaCome(Path.Combine(strDir, "griglia.xls"))
                            frm.tlbStampaExcel.PerformClick()
                            ' The Excel file has the same numbers, row by row, as the grid on
                            ' screen.
                            Assert.Equal(Numeri(frm.grGriglia), NumeriExcel(Path.Combine(strDir, "griglia.xls")))
                            SalvaCome(Path.Combine(strDir, "griglia.rtf"))
                            frm.tlbStampaWord.PerformClick()
                            Dim rtf As String = File.ReadAllText(Path.Combine(strDir, "griglia.rtf"))
                            Assert.StartsWith("{\rtf1", rtf)
                            ' Each grid cell after the first row is written into the RTF as a
                            ' table cell ending in "\cell".
                            Assert.All(Finestra.Celle(frm.grGriglia).Skip(1).SelectMany(Function(r) r), Sub(s) Assert.Contains(s & "\cell", rtf))

                            frm.tsQvda.SelectedTabPageIndex = 3
                            Dim pivot As List(Of String()) = Finestra.Celle(frm.cePivt)
                            Dim valoriPivot As List(Of String) = Numeri(frm.cePivt)
                            ' Each pivot export button is paired with its file name. SalvaCome is
                            ' called before every click because its answer is used once.
                            For Each voce As KeyValuePair(Of NTSBarMenuItem, String) In {
                                    New KeyValuePair(Of NTSBarMenuItem, String)(frm.tlbEsportaExcel, "p.xls"), New KeyValuePair(Of NTSBarMenuItem, String)(frm.tlbEsportaExcel2007, "p.xlsx"),
                                    New KeyValuePair(Of NTSBarMenuItem, String)(frm.tlbEsportaPdf, "p.pdf"), New KeyValuePair(Of NTSBarMenuItem, String)(frm.tlbEsportaHtml, "p.html"),
                                    New KeyValuePair(Of NTSBarMenuItem, String)(frm.tlbEsportaText, "p.txt"), New KeyValuePair(Of NTSBarMenuItem, String)(frm.tlbEsportaRtf, "p.rtf")}
                                SalvaCome(Path.Combine(strDir, voce.Value))
                                voce.Key.PerformClick()
                            Next
                            Assert.Equal(valoriPivot, NumeriExcel(Path.Combine(strDir, "p.xls")))
                            Assert.Equal(valoriPivot, NumeriExcel(Path.Combine(strDir, "p.xlsx")))
                            Dim celle As List(Of String) = pivot.Skip(1).SelectMany(Function(r) r).Where(Function(s) s <> "").ToList()
                            Dim pdf As List(Of String) = TestiPdf(Path.Combine(strDir, "p.pdf"))
                            Assert.All(celle, Sub(s) Assert.Contains(s, pdf))
                            Dim html As String = File.ReadAllText(Path.Combine(strDir, "p.html"))
                            ' In the HTML each cell's text stands HTML-encoded between a tag's ">"
                            ' and the next "<".
                            Assert.All(celle, Sub(s) Assert.Contains(">" & Net.WebUtility.HtmlEncode(s) & "<", html))
                            ' The grand-total label is written bold in the RTF.
                            Assert.Contains("{\b " & NTSXXPIVT.TOTALE_GENERALE & "}\cell", File.ReadAllText(Path.Combine(strDir, "p.rtf")))
                            ' Statistic 1001 merges the rows (bUnisciRighe): a label the same as the one above is left empty.
                            Assert.True(frm.oCleQvda.bUnisciRighe)
                            Dim testo As List(Of String()) = File.ReadAllLines(Path.Combine(strDir, "p.txt")).Select(Function(l) l.Split(ControlChars.Tab)).ToList()
                            ' Keeps the last pivot.Count - 1 lines so that line r - 1 lines up
                            ' with pivot row r. With a 20-row pivot and a 23-line file, 4 lines
                            ' are skipped and 19 remain.
                            testo = testo.Skip(testo.Count - pivot.Count + 1).ToList()
                            For r As Integer = 1 To pivot.Count - 1
                                For j As Integer = 0 To pivot(r).Length - 1
                                    ' A text cell equals the pivot cell or, with merged rows, is
                                    ' empty where the pivot cell repeats the one above. The pivot
                                    ' cell is the failure message.
                                    Assert.True(testo(r - 1)(j) = pivot(r)(j) OrElse (testo(r - 1)(j) = "" AndAlso pivot(r)(j) = pivot(r - 1)(j)), pivot(r)(j))
                                Next
                            Next

                            frm.tsQvda.SelectedTabPageIndex = 6
                            SalvaCome(Path.Combine(strDir, "grafico.pdf"))
                            frm.tlbEsportaPdf.PerformClick()
                            Dim nFigure As Integer
                            TestiPdf(Path.Combine(strDir, "grafico.pdf"), nFigure)
                            ' The chart exported to PDF is one picture.
                            Assert.Equal(1, nFigure)
                            Assert.Empty(Finestra.Messaggi)
                        End Sub)
    End Sub

    <Fact>
    Public Sub ListaSelezionataScriveICodiciDelRisultato()
        Finestra.Esegui(Sub()
                            Dim frm As FRMDWQVDA = Finestra.ApriStatistica(9, 1001)
                            ' The code proposed (0) and one beyond 9999 are refused, nothing written.
                            frm.tlbEsportaListsel.PerformClick()
                            Finestra.RisposteTesto.Enqueue("10000")
                            frm.tlbEsportaListsar.PerformClick()
                            Assert.Equal(2, Finestra.Messaggi.Where(Function(m) m = "In codice lista deve essere compreso tra 1 e 9999. Operazione annullata").Count)
                            ' Neither refusal wrote a list.
                            Assert.Empty(Finestra.Leggi("SELECT * FROM tablsel"))
                            ' Without a result there are no codes; the grid tab runs the statistic.
                            Finestra.RisposteTesto.Enqueue("7")
                            frm.tlbEsportaListsar.PerformClick()
                            Assert.Contains("Nessun dato estratto: eseguire prima la statistica.", Finestra.Messaggi)
                            frm.tsQvda.SelectedTabPageIndex = 2
                            ' An existing list of the same code is replaced.
                            Finestra.Sql("INSERT INTO tablsel VALUES ('PROVA', 'A', 7, 'vecchia'); INSERT INTO listsar VALUES ('PROVA', 7, 'VECCHIO')")
                            Finestra.RisposteTesto.Enqueue("7")
                            ' One answer per click, used in order: both lists get code 7.
                            Finestra.RisposteTesto.Enqueue("7")
                            frm.tlbEsportaListsar.PerformClick()
                            frm.tlbEsportaListsel.PerformClick()
                            Assert.Equal(2, Finestra.Messaggi.Where(Function(m) m = "Lista generata correttamente").Count)
                            ' The old description "vecchia" is gone. Two rows, types A and C, both
                            ' have code 7 and the statistic's description.
                            Assert.Equal({"PROVA|A|7|" & STATISTICA, "PROVA|C|7|" & STATISTICA}, Finestra.Leggi("SELECT * FROM tablsel ORDER BY tb_tipolsel"))
                            ' The article list holds exactly the distinct non-empty article codes
                            ' of the statistic's rows: company PROVA, tipork A or B, year 2023 or
                            ' later. The old "VECCHIO" is gone.
                            Assert.Equal(Finestra.Leggi("SELECT DISTINCT dw_codart FROM dwmovi WHERE codditt = 'PROVA' AND dw_tipork IN ('A', 'B') AND dw_anno >= 2023 AND dw_codart <> '' ORDER BY 1"),
                                         Finestra.Leggi("SELECT la_codart FROM listsar WHERE la_codlsel = 7 ORDER BY 1"))
                            ' The account list holds the distinct accounts of the same rows.
                            Assert.Equal(Finestra.Leggi("SELECT DISTINCT dw_conto FROM dwmovi WHERE codditt = 'PROVA' AND dw_tipork IN ('A', 'B') AND dw_anno >= 2023 ORDER BY 1"),
                                         Finestra.Leggi("SELECT ls_conto FROM listsel WHERE ls_codlsel = 7 ORDER BY 1"))
                        End Sub)
    End Sub

    <Fact>
    Public Sub SchedulaEPartenzaSchedulataScrivonoIlPdfEChiudono()
        Finestra.Esegui(Sub()
                            Dim strDir As String = Cartella()
                            Dim frm As FRMDWQVDA = Finestra.ApriStatistica(9, 1001)
                            Dim strBub As String = Path.Combine(frm.oApp.AscDir, "BNDWQVDA.BUB")
                            ' The file is deleted first, so its absence after the refusal shows
                            ' that nothing was written.
                            File.Delete(strBub)
                            ' The pivot (Yes), to a folder that does not exist: refused.
                            Finestra.RisposteTesto.Enqueue(Path.Combine(strDir, "manca"))
                            frm.tlbSchedula.PerformClick()
                            Assert.Contains("Directory inesistente. Operazione annullata", Finestra.Messaggi)
                            Assert.False(File.Exists(strBub))
                            Finestra.RisposteTesto.Enqueue(strDir)
                            frm.tlbSchedula.PerformClick()
                            ' The schedule file has three lines: statistic, export kind and
                            ' folder.
                            Assert.Equal({"Statistica=1001", "Export=PIVOT", "Dir=" & strDir}, File.ReadAllLines(strBub))
                            ' The window is closed before the scheduled start runs in the same
                            ' process.
                            frm.Close()

                            ' The start, as the scheduler runs it: the PDF is written and the process ends cleanly.
                            Finestra.Messaggi.Clear()
                            ' The batch start, with the schedule file, must return exit code 0.
                            Assert.Equal(0, Avvio.Main({"/batch", strBub}))
                            ' The PDF is named from the statistic's description with "_Pivot.pdf",
                            ' in the folder saved in the schedule.
                            Dim testi As List(Of String) = TestiPdf(Path.Combine(strDir, STATISTICA & "_Pivot.pdf"))
                            Assert.Contains(NTSXXPIVT.TOTALE_GENERALE, testi)
                            Assert.Empty(Finestra.Messaggi)
                        End Sub)
    End Sub

    <Fact>
    Public Sub IParametriAprononoLaStatisticaORestituisconoIlValore()
        Finestra.Esegui(Sub()
                            Dim frm As FRMDWQVDA = Finestra.Apri("/param", "APRI;1001")
                            ' With only "APRI;1001" the window is shown with the statistic loaded.
                            Assert.True(frm.Visible)
                            Assert.Equal(STATISTICA, frm.edStatistica.Text)
                            frm.Close()
                            ' A third parameter naming a fact keeps the window hidden and returns
                            ' that fact's total in strPar1.
                            frm = Finestra.Apri("/param", "APRI;1001;fatturato")
                            Assert.False(frm.Visible)
                            ' The expected total is the sum of dw_valore over the statistic's
                            ' rows, the same filter as in the list test.
                            Assert.Equal(CDec(Finestra.Sql("SELECT SUM(dw_valore) FROM dwmovi WHERE codditt = 'PROVA' AND dw_tipork IN ('A', 'B') AND dw_anno >= 2023")),
                                         CDec(frm.oCallParams.strPar1))
                            Assert.Empty(Finestra.Messaggi)
                        End Sub)
    End Sub
End Class
