' Stand-in for the print and export of the host's pivot, chart and gauge controls (and of the grid): the files
' and the print preview that the module's output jobs ask for.
' A table is taken as the control shows it (headers, formatted cells, totals in bold) and written as .xls/.xlsx (NPOI),
' .pdf (PDFsharp), or as RTF, HTML and text written here; a chart or gauge is written as its picture. Printing goes
' through System.Drawing.Printing (PrintDocument, preview dialog for nDestin 0, the printer for 1) with the headers
' and footers the module sets ("|" marks the variable parts; [Data della Stampa], [Ora della Stampa] and
' [Pagina # di # Pagine] are filled in); where no printer is installed the pages are written to a PDF file in AscDir.
Imports System.Drawing.Printing
Imports System.IO
Imports System.Text
Imports NPOI.HSSF.UserModel
Imports NPOI.SS.Util
Imports NPOI.XSSF.UserModel
Imports PdfSharp.Drawing
Imports PdfSharp.Fonts
Imports PdfSharp.Pdf
Imports SS = NPOI.SS.UserModel

Namespace SytaVan

#Region "Table, pages and files"
    ''' <summary>One cell of a table to print or export.</summary>
    Friend Class NTSCellaStampa
        ''' <summary>The text shown.</summary>
        Public Testo As String = ""
        ''' <summary>The value (number or date) a spreadsheet keeps; Nothing: the text.</summary>
        Public Valore As Object
        ''' <summary>Number format of the value ("#,##0.00").</summary>
        Public Formato As String = ""
        Public Destra As Boolean
        Public Grassetto As Boolean
        ''' <summary>Same value as the cell above, merged with it (row fields with bUnisciRighe).</summary>
        Public Unita As Boolean
    End Class

    ''' <summary>A table as a control shows it: header rows, then the rows; the first nFisse columns are labels
    ''' (repeated on each page across).</summary>
    Friend Class NTSTabellaStampa
        Public ReadOnly Intestazioni As New List(Of String())
        Public ReadOnly Righe As New List(Of NTSCellaStampa())
        Public nColonne As Integer
        Public nFisse As Integer
    End Class

    ''' <summary>Where a page is drawn: the printer's or preview's Graphics, or a PDF page. Units are points.</summary>
    Friend MustInherit Class NTSSuperficie
        Public MustOverride Sub Testo(ByVal s As String, ByVal bGrassetto As Boolean, ByVal dCorpo As Single, ByVal r As RectangleF, ByVal allinea As StringAlignment)
        Public MustOverride Sub Riquadro(ByVal r As RectangleF, ByVal bSfondo As Boolean)
        Public MustOverride Sub Figura(ByVal img As Image, ByVal r As RectangleF)
    End Class

    Friend Class NTSSuperficieGdi
        Inherits NTSSuperficie

        Private ReadOnly g As Graphics

        Public Sub New(ByVal gr As Graphics)
            g = gr
            g.PageUnit = GraphicsUnit.Point
        End Sub

        Public Overrides Sub Testo(ByVal s As String, ByVal bGrassetto As Boolean, ByVal dCorpo As Single, ByVal r As RectangleF, ByVal allinea As StringAlignment)
            Using f As New Font(NTSDocumentoStampa.CARATTERE, dCorpo, If(bGrassetto, FontStyle.Bold, FontStyle.Regular), GraphicsUnit.Point),
                  sf As New StringFormat With {.Alignment = allinea, .LineAlignment = StringAlignment.Center, .Trimming = StringTrimming.EllipsisCharacter,
                                               .FormatFlags = StringFormatFlags.NoWrap}
                g.DrawString(s, f, Brushes.Black, r, sf)
            End Using
        End Sub

        Public Overrides Sub Riquadro(ByVal r As RectangleF, ByVal bSfondo As Boolean)
            If bSfondo Then g.FillRectangle(Brushes.Gainsboro, r)
            Using p As New Pen(Color.Gray, 0.5F)
                g.DrawRectangle(p, r.X, r.Y, r.Width, r.Height)
            End Using
        End Sub

        Public Overrides Sub Figura(ByVal img As Image, ByVal r As RectangleF)
            g.DrawImage(img, r)
        End Sub
    End Class

    Friend Class NTSSuperficiePdf
        Inherits NTSSuperficie

        Private ReadOnly g As XGraphics

        Public Sub New(ByVal gr As XGraphics)
            g = gr
        End Sub

        Public Overrides Sub Testo(ByVal s As String, ByVal bGrassetto As Boolean, ByVal dCorpo As Single, ByVal r As RectangleF, ByVal allinea As StringAlignment)
            If s = "" Then Return
            ' WinAnsi: the text stays readable in the file (the Italian letters and the euro are in it).
            Dim f As New XFont(NTSDocumentoStampa.CARATTERE, dCorpo, If(bGrassetto, XFontStyleEx.Bold, XFontStyleEx.Regular), New XPdfFontOptions(PdfFontEncoding.WinAnsi))
            Dim stato As XGraphicsState = g.Save()
            g.IntersectClip(New XRect(r.X, r.Y, r.Width, r.Height))
            Dim formato As XStringFormat = If(allinea = StringAlignment.Far, XStringFormats.CenterRight, If(allinea = StringAlignment.Center, XStringFormats.Center, XStringFormats.CenterLeft))
            g.DrawString(s, f, XBrushes.Black, New XRect(r.X, r.Y, r.Width, r.Height), formato)
            g.Restore(stato)
        End Sub

        Public Overrides Sub Riquadro(ByVal r As RectangleF, ByVal bSfondo As Boolean)
            Dim p As New XPen(XColors.Gray, 0.5)
            If bSfondo Then g.DrawRectangle(p, XBrushes.Gainsboro, r.X, r.Y, r.Width, r.Height) Else g.DrawRectangle(p, r.X, r.Y, r.Width, r.Height)
        End Sub

        Public Overrides Sub Figura(ByVal img As Image, ByVal r As RectangleF)
            Using ms As New MemoryStream(NTSOutput.Png(img))
                g.DrawImage(XImage.FromStream(ms), r.X, r.Y, r.Width, r.Height)
            End Using
        End Sub
    End Class

    ''' <summary>
    ''' The pages of a table or of a picture, with three-part headers and footers. The pages are laid out first (so that
    ''' "page n of N" is known), then drawn on a printer's Graphics (PrintDocument) or on the pages of a PDF (SalvaPdf).
    ''' dScala scales the table (0.25 .. 3); bAdatta shrinks it to the width of the page.
    ''' </summary>
    Friend Class NTSDocumentoStampa
        Inherits PrintDocument

        Public Const CARATTERE As String = "DejaVu Sans"
        ''' <summary>Size of the texts at scale 1, points.</summary>
        Public Const CORPO As Single = 8
        ''' <summary>Margins of the PDF pages (A4), points.</summary>
        Public Const MARGINE_PDF As Single = 36

        Public Tabella As NTSTabellaStampa
        Public Immagine As Image
        ''' <summary>Left, middle and right header.</summary>
        Public ReadOnly Intestazione() As String = {"", "", ""}
        ''' <summary>Left, middle and right footer.</summary>
        Public ReadOnly PiePagina() As String = {"", "", ""}
        Public dScala As Decimal = 1D
        Public bAdatta As Boolean

        Private Class Pagina
            Public nRigaDa As Integer
            Public nRigaA As Integer
            Public Colonne As New List(Of Integer)
        End Class

        Private ReadOnly listPagine As New List(Of Pagina)
        Private dLarghezze() As Single = {}
        Private dFattore As Single = 1
        Private dAltezzaRiga As Single
        Private dtStampa As Date
        Private nPagina As Integer

        Public Sub New(ByVal strNome As String)
            DocumentName = strNome
        End Sub

        Private ReadOnly Property AltezzaTesta As Single
            Get
                Return If(Intestazione.Any(Function(s) NTSCStr(s) <> ""), CORPO * 2.5F, 0)
            End Get
        End Property

        Private ReadOnly Property AltezzaPiede As Single
            Get
                Return If(PiePagina.Any(Function(s) NTSCStr(s) <> ""), CORPO * 2.5F, 0)
            End Get
        End Property

        ''' <summary>The text of a header or footer for page n of nTot.</summary>
        Private Function Risolvi(ByVal s As String, ByVal n As Integer, ByVal nTot As Integer) As String
            Return NTSCStr(s).Replace("|", "").Replace("[Data della Stampa]", dtStampa.ToString("dd/MM/yyyy")).
                Replace("[Ora della Stampa]", dtStampa.ToString("HH:mm")).Replace("[Pagina # di # Pagine]", n & " di " & nTot)
        End Function

        ''' <summary>Lays the content out on pages whose printable area is area (points).</summary>
        Public Sub Impagina(ByVal area As RectangleF)
            dtStampa = Now
            listPagine.Clear()
            If Tabella Is Nothing Then
                listPagine.Add(New Pagina)
                Return
            End If
            Dim corpoPagina As RectangleF = AreaCorpo(area)
            Dim n As Integer = Tabella.nColonne
            ReDim dLarghezze(n - 1)
            Using bmp As New Bitmap(1, 1), g As Graphics = Graphics.FromImage(bmp),
                  f As New Font(CARATTERE, CORPO, FontStyle.Regular, GraphicsUnit.Point), fb As New Font(CARATTERE, CORPO, FontStyle.Bold, GraphicsUnit.Point)
                g.PageUnit = GraphicsUnit.Point
                For Each intest As String() In Tabella.Intestazioni
                    For j As Integer = 0 To n - 1
                        dLarghezze(j) = Math.Max(dLarghezze(j), g.MeasureString(intest(j), fb).Width)
                    Next
                Next
                For Each riga As NTSCellaStampa() In Tabella.Righe
                    For j As Integer = 0 To n - 1
                        dLarghezze(j) = Math.Max(dLarghezze(j), g.MeasureString(riga(j).Testo, If(riga(j).Grassetto, fb, f)).Width)
                    Next
                Next
            End Using
            For j As Integer = 0 To n - 1
                dLarghezze(j) += 6
            Next
            dFattore = CSng(dScala)
            If bAdatta AndAlso dLarghezze.Sum() > corpoPagina.Width Then dFattore = corpoPagina.Width / dLarghezze.Sum()
            For j As Integer = 0 To n - 1
                dLarghezze(j) = Math.Min(dLarghezze(j) * dFattore, corpoPagina.Width)
            Next
            dAltezzaRiga = CORPO * 1.6F * dFattore

            ' Columns across: the label columns on every page, then as many others as fit.
            Dim fisse As List(Of Integer) = Enumerable.Range(0, Math.Min(Tabella.nFisse, n)).ToList()
            Dim bande As New List(Of List(Of Integer))
            Dim k As Integer = fisse.Count
            Do
                Dim banda As New List(Of Integer)(fisse)
                Dim w As Single = fisse.Sum(Function(j) dLarghezze(j))
                While k < n AndAlso (w + dLarghezze(k) <= corpoPagina.Width OrElse banda.Count = fisse.Count)
                    banda.Add(k)
                    w += dLarghezze(k)
                    k += 1
                End While
                bande.Add(banda)
            Loop While k < n
            ' Rows down: as many as fit under the header rows; pages go down, then across.
            Dim nPerPagina As Integer = Math.Max(1, CInt(Math.Floor((corpoPagina.Height - Tabella.Intestazioni.Count * dAltezzaRiga) / dAltezzaRiga)))
            For Each banda As List(Of Integer) In bande
                Dim r As Integer = 0
                Do
                    listPagine.Add(New Pagina With {.nRigaDa = r, .nRigaA = Math.Min(r + nPerPagina, Tabella.Righe.Count), .Colonne = banda})
                    r += nPerPagina
                Loop While r < Tabella.Righe.Count
            Next
        End Sub

        Private Function AreaCorpo(ByVal area As RectangleF) As RectangleF
            Return New RectangleF(area.X, area.Y + AltezzaTesta, area.Width, area.Height - AltezzaTesta - AltezzaPiede)
        End Function

        ''' <summary>Draws page nIndice (from 0) of the pages laid out on area.</summary>
        Public Sub DisegnaPagina(ByVal sup As NTSSuperficie, ByVal nIndice As Integer, ByVal area As RectangleF)
            Dim nTot As Integer = listPagine.Count
            Dim allinea() As StringAlignment = {StringAlignment.Near, StringAlignment.Center, StringAlignment.Far}
            For i As Integer = 0 To 2
                If AltezzaTesta > 0 Then sup.Testo(Risolvi(Intestazione(i), nIndice + 1, nTot), False, CORPO, New RectangleF(area.X, area.Y, area.Width, CORPO * 2), allinea(i))
                If AltezzaPiede > 0 Then sup.Testo(Risolvi(PiePagina(i), nIndice + 1, nTot), False, CORPO, New RectangleF(area.X, area.Bottom - CORPO * 2, area.Width, CORPO * 2), allinea(i))
            Next
            Dim corpoPagina As RectangleF = AreaCorpo(area)
            If Tabella Is Nothing Then
                If Immagine Is Nothing Then Return
                ' The picture at its size (96 dpi), scaled; shrunk to the page when it does not fit or when asked.
                Dim w As Single = Immagine.Width * 0.75F, h As Single = Immagine.Height * 0.75F
                Dim f As Single = CSng(dScala)
                If bAdatta OrElse w * f > corpoPagina.Width OrElse h * f > corpoPagina.Height Then f = Math.Min(corpoPagina.Width / w, corpoPagina.Height / h)
                sup.Figura(Immagine, New RectangleF(corpoPagina.X, corpoPagina.Y, w * f, h * f))
                Return
            End If
            Dim p As Pagina = listPagine(nIndice)
            Dim dCorpo As Single = CORPO * dFattore
            Dim y As Single = corpoPagina.Y
            For Each intest As String() In Tabella.Intestazioni
                Dim x As Single = corpoPagina.X
                For Each j As Integer In p.Colonne
                    Dim r As New RectangleF(x, y, dLarghezze(j), dAltezzaRiga)
                    sup.Riquadro(r, True)
                    sup.Testo(intest(j), True, dCorpo, RectangleF.Inflate(r, -2, 0), StringAlignment.Near)
                    x += dLarghezze(j)
                Next
                y += dAltezzaRiga
            Next
            For nRiga As Integer = p.nRigaDa To p.nRigaA - 1
                Dim x As Single = corpoPagina.X
                For Each j As Integer In p.Colonne
                    Dim c As NTSCellaStampa = Tabella.Righe(nRiga)(j)
                    Dim r As New RectangleF(x, y, dLarghezze(j), dAltezzaRiga)
                    sup.Riquadro(r, False)
                    ' A merged value is written again at the top of a page.
                    If Not c.Unita OrElse nRiga = p.nRigaDa Then
                        sup.Testo(c.Testo, c.Grassetto, dCorpo, RectangleF.Inflate(r, -2, 0), If(c.Destra, StringAlignment.Far, StringAlignment.Near))
                    End If
                    x += dLarghezze(j)
                Next
                y += dAltezzaRiga
            Next
        End Sub

        Protected Overrides Sub OnBeginPrint(ByVal e As PrintEventArgs)
            MyBase.OnBeginPrint(e)
            Dim b As Rectangle = DefaultPageSettings.Bounds
            Dim m As Margins = DefaultPageSettings.Margins
            Impagina(New RectangleF((b.X + m.Left) * 0.72F, (b.Y + m.Top) * 0.72F, (b.Width - m.Left - m.Right) * 0.72F, (b.Height - m.Top - m.Bottom) * 0.72F))
            nPagina = 0
        End Sub

        Protected Overrides Sub OnPrintPage(ByVal e As PrintPageEventArgs)
            MyBase.OnPrintPage(e)
            Dim mb As Rectangle = e.MarginBounds
            DisegnaPagina(New NTSSuperficieGdi(e.Graphics), nPagina, New RectangleF(mb.X * 0.72F, mb.Y * 0.72F, mb.Width * 0.72F, mb.Height * 0.72F))
            nPagina += 1
            e.HasMorePages = nPagina < listPagine.Count
        End Sub

        ''' <summary>Writes the pages to a PDF file, on A4 sheets.</summary>
        Public Sub SalvaPdf(ByVal strFile As String)
            NTSOutput.PreparaCaratteri()
            Using pdf As New PdfDocument
                pdf.Info.Title = DocumentName
                Dim area As RectangleF = Nothing
                Dim i As Integer = 0
                Do
                    Dim pg As PdfPage = pdf.AddPage()
                    pg.Size = PdfSharp.PageSize.A4
                    If i = 0 Then
                        area = New RectangleF(MARGINE_PDF, MARGINE_PDF, CSng(pg.Width.Point) - 2 * MARGINE_PDF, CSng(pg.Height.Point) - 2 * MARGINE_PDF)
                        Impagina(area)
                    End If
                    Using g As XGraphics = XGraphics.FromPdfPage(pg)
                        DisegnaPagina(New NTSSuperficiePdf(g), i, area)
                    End Using
                    i += 1
                Loop While i < listPagine.Count
                pdf.Save(strFile)
            End Using
        End Sub

        ''' <summary>Prints: nDestin 0 in the preview, otherwise on the printer (strNomeStampante, or the default one).
        ''' Where no printer is installed the pages go to a PDF file in AscDir, and the user is told its name.</summary>
        Public Sub Stampa(ByVal nDestin As Integer, ByVal strNomeStampante As String)
            If PrinterSettings.InstalledPrinters.Count = 0 Then
                Dim strFile As String = Path.Combine(CLE__APP.Corrente.AscDir, DocumentName & ".pdf")
                SalvaPdf(strFile)
                CLE__APP.Mostra("Nessuna stampante installata: la stampa e' stata scritta nel file |" & strFile & "|.", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Return
            End If
            If NTSCStr(strNomeStampante) <> "" Then PrinterSettings.PrinterName = strNomeStampante
            If nDestin = 0 Then
                Using dlg As New PrintPreviewDialog
                    dlg.Document = Me
                    dlg.ShowDialog()
                End Using
            Else
                Print()
            End If
        End Sub
    End Class

    ''' <summary>The files of the exports.</summary>
    Friend Module NTSOutput
        Private bCaratteri As Boolean

        ''' <summary>PDFsharp finds the fonts of the system through the platform, or in the font folders (Linux).</summary>
        Private Class RisolutoreCaratteri
            Implements IFontResolver

            Public Function ResolveTypeface(ByVal familyName As String, ByVal isBold As Boolean, ByVal isItalic As Boolean) As FontResolverInfo Implements IFontResolver.ResolveTypeface
                Dim info As FontResolverInfo = PlatformFontResolver.ResolveTypeface(familyName, isBold, isItalic)
                If info IsNot Nothing Then Return info
                Dim strFile As String = CercaFile(familyName.Replace(" ", "") & If(isBold, "-Bold", "") & ".ttf")
                If strFile Is Nothing Then strFile = CercaFile("DejaVuSans" & If(isBold, "-Bold", "") & ".ttf")
                If strFile Is Nothing Then Return Nothing
                Return New FontResolverInfo(strFile)
            End Function

            Public Function GetFont(ByVal faceName As String) As Byte() Implements IFontResolver.GetFont
                Return File.ReadAllBytes(faceName)
            End Function

            Private Shared Function CercaFile(ByVal strNome As String) As String
                For Each strDir As String In {"/usr/share/fonts", "/usr/local/share/fonts", Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.UserProfile), ".fonts")}
                    If Not Directory.Exists(strDir) Then Continue For
                    Dim trovati() As String = Directory.GetFiles(strDir, strNome, SearchOption.AllDirectories)
                    If trovati.Length > 0 Then Return trovati(0)
                Next
                Return Nothing
            End Function
        End Class

        Public Sub PreparaCaratteri()
            If bCaratteri Then Return
            If GlobalFontSettings.FontResolver Is Nothing Then GlobalFontSettings.FontResolver = New RisolutoreCaratteri
            bCaratteri = True
        End Sub

        Public Function Png(ByVal img As Image) As Byte()
            Using ms As New MemoryStream
                img.Save(ms, Imaging.ImageFormat.Png)
                Return ms.ToArray()
            End Using
        End Function

        Public Function IsNumero(ByVal v As Object) As Boolean
            Return TypeOf v Is Decimal OrElse TypeOf v Is Double OrElse TypeOf v Is Single OrElse TypeOf v Is Integer OrElse
                TypeOf v Is Long OrElse TypeOf v Is Short OrElse TypeOf v Is Byte
        End Function

        ''' <summary>Opens the written file with the program the desktop gives it, when asked: not in a batch run, and on
        ''' Linux only where xdg-open is there.</summary>
        Public Sub Apri(ByVal strFile As String, ByVal bApri As Boolean)
            If Not bApri OrElse CLE__APP.Corrente.Batch Then Return
            If Environment.OSVersion.Platform = PlatformID.Win32NT Then
                Process.Start(strFile)
            ElseIf File.Exists("/usr/bin/xdg-open") Then
                Process.Start("/usr/bin/xdg-open", """" & strFile & """")
            End If
        End Sub

        ''' <summary>Rows of merged cells: for each cell that starts a run, how many rows the run takes (1: no merge).</summary>
        Private Function Estensioni(ByVal tab As NTSTabellaStampa) As Integer(,)
            Dim est(Math.Max(tab.Righe.Count, 1) - 1, Math.Max(tab.nColonne, 1) - 1) As Integer
            For j As Integer = 0 To tab.nColonne - 1
                Dim nInizio As Integer = 0
                For r As Integer = 0 To tab.Righe.Count - 1
                    If tab.Righe(r)(j).Unita AndAlso r > 0 Then
                        est(nInizio, j) += 1
                    Else
                        nInizio = r
                        est(r, j) = 1
                    End If
                Next
            Next
            Return est
        End Function

        ''' <summary>The table as a workbook: .xls (bXlsx False) or .xlsx. Numbers and dates stay values, with their format;
        ''' merged cells are merged regions.</summary>
        Public Sub ScriviExcel(ByVal tab As NTSTabellaStampa, ByVal strFile As String, ByVal bXlsx As Boolean)
            Dim wb As SS.IWorkbook = If(bXlsx, CType(New XSSFWorkbook, SS.IWorkbook), New HSSFWorkbook)
            Try
                Dim sh As SS.ISheet = wb.CreateSheet("Foglio1")
                Dim fb As SS.IFont = wb.CreateFont()
                fb.IsBold = True
                Dim stili As New Dictionary(Of String, SS.ICellStyle)
                Dim Stile = Function(strFormato As String, bGrassetto As Boolean) As SS.ICellStyle
                                Dim strChiave As String = strFormato & "|" & bGrassetto
                                If Not stili.ContainsKey(strChiave) Then
                                    Dim st As SS.ICellStyle = wb.CreateCellStyle()
                                    If strFormato <> "" Then st.DataFormat = wb.CreateDataFormat().GetFormat(strFormato)
                                    If bGrassetto Then st.SetFont(fb)
                                    stili(strChiave) = st
                                End If
                                Return stili(strChiave)
                            End Function
                Dim nLung(Math.Max(tab.nColonne, 1) - 1) As Integer
                Dim nRiga As Integer = 0
                For Each intest As String() In tab.Intestazioni
                    Dim row As SS.IRow = sh.CreateRow(nRiga)
                    For j As Integer = 0 To tab.nColonne - 1
                        Dim c As SS.ICell = row.CreateCell(j)
                        c.SetCellValue(intest(j))
                        c.CellStyle = Stile("", True)
                        nLung(j) = Math.Max(nLung(j), intest(j).Length)
                    Next
                    nRiga += 1
                Next
                Dim nPrima As Integer = nRiga
                For Each riga As NTSCellaStampa() In tab.Righe
                    Dim row As SS.IRow = sh.CreateRow(nRiga)
                    For j As Integer = 0 To tab.nColonne - 1
                        Dim cella As NTSCellaStampa = riga(j)
                        Dim c As SS.ICell = row.CreateCell(j)
                        If cella.Unita Then Continue For
                        If TypeOf cella.Valore Is Date Then
                            c.SetCellValue(CDate(cella.Valore))
                            c.CellStyle = Stile("dd/mm/yyyy", cella.Grassetto)
                        ElseIf IsNumero(cella.Valore) Then
                            c.SetCellValue(Convert.ToDouble(cella.Valore))
                            c.CellStyle = Stile(If(cella.Formato.Contains("0") OrElse cella.Formato.Contains("#"), cella.Formato, ""), cella.Grassetto)
                        Else
                            c.SetCellValue(cella.Testo)
                            If cella.Grassetto Then c.CellStyle = Stile("", True)
                        End If
                        nLung(j) = Math.Max(nLung(j), cella.Testo.Length)
                    Next
                    nRiga += 1
                Next
                Dim est(,) As Integer = Estensioni(tab)
                For r As Integer = 0 To tab.Righe.Count - 1
                    For j As Integer = 0 To tab.nColonne - 1
                        If est(r, j) > 1 Then sh.AddMergedRegion(New CellRangeAddress(nPrima + r, nPrima + r + est(r, j) - 1, j, j))
                    Next
                Next
                For j As Integer = 0 To tab.nColonne - 1
                    sh.SetColumnWidth(j, Math.Min(100, Math.Max(8, nLung(j) + 2)) * 256)
                Next
                Using fs As New FileStream(strFile, FileMode.Create, FileAccess.Write)
                    wb.Write(fs)
                End Using
            Finally
                wb.Close()
            End Try
        End Sub

        ''' <summary>A text for RTF: \ { } escaped, the letters past ASCII as \u.</summary>
        Private Function TestoRtf(ByVal s As String) As String
            Dim sb As New StringBuilder
            For Each ch As Char In s
                Select Case ch
                    Case "\"c, "{"c, "}"c : sb.Append("\"c).Append(ch)
                    Case vbLf(0) : sb.Append("\line ")
                    Case vbCr(0)
                    Case Else
                        If AscW(ch) > 127 Then sb.Append("\u" & CShort(If(AscW(ch) > 32767, AscW(ch) - 65536, AscW(ch))) & "?") Else sb.Append(ch)
                End Select
            Next
            Return sb.ToString()
        End Function

        ''' <summary>The table as an RTF document: one table, the header rows in bold, numbers on the right, merged cells
        ''' merged vertically.</summary>
        Public Sub ScriviRtf(ByVal tab As NTSTabellaStampa, ByVal strFile As String)
            Dim nTwip(Math.Max(tab.nColonne, 1) - 1) As Integer
            For j As Integer = 0 To tab.nColonne - 1
                Dim n As Integer = tab.Intestazioni.Select(Function(h) h(j).Length).DefaultIfEmpty(0).Max()
                n = Math.Max(n, tab.Righe.Select(Function(r) r(j).Testo.Length).DefaultIfEmpty(0).Max())
                nTwip(j) = Math.Max(600, n * 110 + 200)
            Next
            Dim est(,) As Integer = Estensioni(tab)
            Dim sb As New StringBuilder
            sb.Append("{\rtf1\ansi\deff0{\fonttbl{\f0\fswiss Arial;}}\f0\fs18").Append(vbCrLf)
            Dim Riga = Sub(testi As String(), grassetti As Boolean(), destre As Boolean(), unioni As String())
                           sb.Append("\trowd\trgaph60")
                           Dim x As Integer = 0
                           For j As Integer = 0 To tab.nColonne - 1
                               x += nTwip(j)
                               sb.Append(unioni(j)).Append("\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx").Append(x)
                           Next
                           For j As Integer = 0 To tab.nColonne - 1
                               sb.Append("\pard\intbl").Append(If(destre(j), "\qr", "\ql")).Append(" ")
                               sb.Append(If(grassetti(j), "{\b " & TestoRtf(testi(j)) & "}", TestoRtf(testi(j)))).Append("\cell")
                           Next
                           sb.Append("\row").Append(vbCrLf)
                       End Sub
            For Each intest As String() In tab.Intestazioni
                Riga(intest, Enumerable.Repeat(True, tab.nColonne).ToArray(), New Boolean(tab.nColonne - 1) {}, Enumerable.Repeat("", tab.nColonne).ToArray())
            Next
            For r As Integer = 0 To tab.Righe.Count - 1
                Dim celle As NTSCellaStampa() = tab.Righe(r)
                Dim unioni(tab.nColonne - 1) As String
                For j As Integer = 0 To tab.nColonne - 1
                    unioni(j) = If(celle(j).Unita, "\clvmrg", If(est(r, j) > 1, "\clvmgf", ""))
                Next
                Riga(celle.Select(Function(c) If(c.Unita, "", c.Testo)).ToArray(), celle.Select(Function(c) c.Grassetto).ToArray(),
                     celle.Select(Function(c) c.Destra).ToArray(), unioni)
            Next
            sb.Append("}")
            File.WriteAllText(strFile, sb.ToString(), Encoding.ASCII)
        End Sub

        ''' <summary>The table as an HTML page: header cells, numbers on the right, merged cells as rowspan.</summary>
        Public Sub ScriviHtml(ByVal tab As NTSTabellaStampa, ByVal strFile As String)
            Dim est(,) As Integer = Estensioni(tab)
            Dim sb As New StringBuilder
            sb.Append("<!DOCTYPE html>").Append(vbCrLf).Append("<html><head><meta charset=""utf-8""><title>").
                Append(Net.WebUtility.HtmlEncode(Path.GetFileNameWithoutExtension(strFile))).Append("</title></head><body>").Append(vbCrLf)
            sb.Append("<table border=""1"" cellspacing=""0"" cellpadding=""3"" style=""border-collapse:collapse;font-family:sans-serif;font-size:10pt"">").Append(vbCrLf)
            For Each intest As String() In tab.Intestazioni
                sb.Append("<tr>")
                For j As Integer = 0 To tab.nColonne - 1
                    sb.Append("<th>").Append(Net.WebUtility.HtmlEncode(intest(j))).Append("</th>")
                Next
                sb.Append("</tr>").Append(vbCrLf)
            Next
            For r As Integer = 0 To tab.Righe.Count - 1
                sb.Append("<tr>")
                For j As Integer = 0 To tab.nColonne - 1
                    Dim c As NTSCellaStampa = tab.Righe(r)(j)
                    If c.Unita Then Continue For
                    sb.Append("<td").Append(If(est(r, j) > 1, " rowspan=""" & est(r, j) & """", "")).Append(If(c.Destra, " align=""right""", "")).Append(">")
                    Dim s As String = Net.WebUtility.HtmlEncode(c.Testo)
                    sb.Append(If(c.Grassetto, "<b>" & s & "</b>", s)).Append("</td>")
                Next
                sb.Append("</tr>").Append(vbCrLf)
            Next
            sb.Append("</table>").Append(vbCrLf).Append("</body></html>").Append(vbCrLf)
            File.WriteAllText(strFile, sb.ToString(), New UTF8Encoding(False))
        End Sub

        ''' <summary>The table as text: one line per row, the cells separated by tabs (a merged cell left empty).</summary>
        Public Sub ScriviTesto(ByVal tab As NTSTabellaStampa, ByVal strFile As String)
            Dim righe As New List(Of String)
            For Each intest As String() In tab.Intestazioni
                righe.Add(String.Join(vbTab, intest))
            Next
            For Each riga As NTSCellaStampa() In tab.Righe
                righe.Add(String.Join(vbTab, riga.Select(Function(c) If(c.Unita, "", c.Testo))))
            Next
            File.WriteAllLines(strFile, righe, Encoding.UTF8)
        End Sub

        ''' <summary>A picture on the first sheet of an .xls workbook, at its size.</summary>
        Public Sub ScriviExcelImmagine(ByVal img As Image, ByVal strFile As String)
            Dim wb As New HSSFWorkbook
            Try
                Dim sh As SS.ISheet = wb.CreateSheet("Foglio1")
                Dim nIndice As Integer = wb.AddPicture(Png(img), SS.PictureType.PNG)
                ' Default cells are 64 x 20 pixels; the anchor's offsets are 1/1024 of a column and 1/256 of a row.
                Dim ancora As New HSSFClientAnchor(0, 0, (img.Width Mod 64) * 1024 \ 64, (img.Height Mod 20) * 256 \ 20, 0, 0, img.Width \ 64, img.Height \ 20)
                sh.CreateDrawingPatriarch().CreatePicture(ancora, nIndice)
                Using fs As New FileStream(strFile, FileMode.Create, FileAccess.Write)
                    wb.Write(fs)
                End Using
            Finally
                wb.Close()
            End Try
        End Sub

        ''' <summary>A picture as an HTML page (the picture inside it).</summary>
        Public Sub ScriviHtmlImmagine(ByVal img As Image, ByVal strFile As String)
            Dim strTitolo As String = Net.WebUtility.HtmlEncode(Path.GetFileNameWithoutExtension(strFile))
            File.WriteAllText(strFile, "<!DOCTYPE html>" & vbCrLf & "<html><head><meta charset=""utf-8""><title>" & strTitolo & "</title></head><body>" & vbCrLf &
                              "<img width=""" & img.Width & """ height=""" & img.Height & """ alt=""" & strTitolo & """ src=""data:image/png;base64," &
                              Convert.ToBase64String(Png(img)) & """>" & vbCrLf & "</body></html>" & vbCrLf, New UTF8Encoding(False))
        End Sub

        ''' <summary>A picture on a PDF page (shrunk to the page when larger).</summary>
        Public Sub ScriviPdfImmagine(ByVal img As Image, ByVal strNome As String, ByVal strFile As String)
            Using doc As New NTSDocumentoStampa(strNome)
                doc.Immagine = img
                doc.SalvaPdf(strFile)
            End Using
        End Sub

        ''' <summary>A control's picture at its size: its background colour (when bSfondo), then what disegna draws.</summary>
        Public Function Fotografia(ByVal ctl As Control, ByVal bSfondo As Boolean, ByVal disegna As Action(Of Graphics, Rectangle)) As Image
            Dim bmp As New Bitmap(Math.Max(1, ctl.Width), Math.Max(1, ctl.Height))
            Using g As Graphics = Graphics.FromImage(bmp)
                If bSfondo Then g.Clear(ctl.BackColor)
                disegna(g, New Rectangle(0, 0, bmp.Width, bmp.Height))
            End Using
            Return bmp
        End Function

        ''' <summary>Writes the picture img with scrivi (ScriviPdfImmagine, ScriviExcelImmagine, ScriviHtmlImmagine), then
        ''' opens the file when asked.</summary>
        Public Sub EsportaImmagine(ByVal img As Image, ByVal strFile As String, ByVal bApri As Boolean, ByVal scrivi As Action(Of Image, String))
            Using img
                scrivi(img, strFile)
            End Using
            Apri(strFile, bApri)
        End Sub
    End Module
#End Region

    Partial Public Class NTSXXPIVT
        ''' <summary>The pivot as shown: a header row per line of the column headers (column field values, then the data
        ''' field), then the rows; totals in bold. bUnisciRighe merges a row field's value with the same one above.</summary>
        Friend Function TabellaStampa(ByVal bUnisciRighe As Boolean) As NTSTabellaStampa
            Dim tab As New NTSTabellaStampa
            Dim colonne As List(Of DataGridViewColumn) = grPivot.Columns.Cast(Of DataGridViewColumn).Where(Function(c) c.Visible).ToList()
            tab.nColonne = colonne.Count
            tab.nFisse = Math.Min(nColonneRiga, colonne.Count)
            Dim titoli As List(Of String()) = colonne.Select(Function(c) c.HeaderText.Split(ChrW(10))).ToList()
            For k As Integer = 0 To titoli.Select(Function(t) t.Length).DefaultIfEmpty(0).Max() - 1
                Dim n As Integer = k
                tab.Intestazioni.Add(titoli.Select(Function(t) If(n < t.Length, t(n), "")).ToArray())
            Next
            For Each r As DataGridViewRow In grPivot.Rows
                Dim celle(colonne.Count - 1) As NTSCellaStampa
                For j As Integer = 0 To colonne.Count - 1
                    Dim col As DataGridViewColumn = colonne(j)
                    Dim cell As DataGridViewCell = r.Cells(col.Index)
                    Dim fnt As Font = If(r.DefaultCellStyle.Font, col.DefaultCellStyle.Font)
                    celle(j) = New NTSCellaStampa With {.Testo = NTSCStr(cell.FormattedValue), .Grassetto = fnt IsNot Nothing AndAlso fnt.Bold}
                    If j >= tab.nFisse Then
                        celle(j).Destra = True
                        If IsNumero(cell.Value) Then
                            celle(j).Valore = cell.Value
                            celle(j).Formato = col.DefaultCellStyle.Format
                        End If
                    ElseIf bUnisciRighe AndAlso tab.Righe.Count > 0 AndAlso celle(j).Testo <> "" Then
                        Dim sopra As NTSCellaStampa() = tab.Righe(tab.Righe.Count - 1)
                        celle(j).Unita = sopra(j).Testo = celle(j).Testo AndAlso Enumerable.Range(0, j).All(Function(i) celle(i).Unita)
                    End If
                Next
                tab.Righe.Add(celle)
            Next
            Return tab
        End Function

        ''' <summary>The pivot's pages with the headers and footers set for printing.</summary>
        Friend Function DocumentoStampa(ByVal bUnisciRighe As Boolean) As NTSDocumentoStampa
            Dim doc As New NTSDocumentoStampa(If(Name <> "", Name, "Pivot"))
            doc.Tabella = TabellaStampa(bUnisciRighe)
            doc.Intestazione(0) = strLeftHeader : doc.Intestazione(1) = strMiddleHeader : doc.Intestazione(2) = strRightHeader
            doc.PiePagina(0) = strLeftFooter : doc.PiePagina(1) = strMiddleFooter : doc.PiePagina(2) = strRightFooter
            Return doc
        End Function

        Public Overridable Sub NTSExportXls(ByVal strFile As String, ByVal bApri As Boolean, Optional ByVal bUnisciRighe As Boolean = False)
            ScriviExcel(TabellaStampa(bUnisciRighe), strFile, False)
            Apri(strFile, bApri)
        End Sub

        Public Overridable Sub NTSExportXlsx(ByVal strFile As String, ByVal bApri As Boolean, Optional ByVal bUnisciRighe As Boolean = False)
            ScriviExcel(TabellaStampa(bUnisciRighe), strFile, True)
            Apri(strFile, bApri)
        End Sub

        Public Overridable Sub NTSExportRtf(ByVal strFile As String, ByVal bApri As Boolean, Optional ByVal bUnisciRighe As Boolean = False)
            ScriviRtf(TabellaStampa(bUnisciRighe), strFile)
            Apri(strFile, bApri)
        End Sub

        Public Overridable Sub NTSExportHtml(ByVal strFile As String, ByVal bApri As Boolean, Optional ByVal bUnisciRighe As Boolean = False)
            ScriviHtml(TabellaStampa(bUnisciRighe), strFile)
            Apri(strFile, bApri)
        End Sub

        Public Overridable Sub NTSExportText(ByVal strFile As String, ByVal bApri As Boolean, Optional ByVal bUnisciRighe As Boolean = False)
            ScriviTesto(TabellaStampa(bUnisciRighe), strFile)
            Apri(strFile, bApri)
        End Sub

        Public Overridable Sub NTSExportPdf(ByVal strFile As String, ByVal bApri As Boolean, Optional ByVal bUnisciRighe As Boolean = False)
            Using doc As NTSDocumentoStampa = DocumentoStampa(bUnisciRighe)
                doc.SalvaPdf(strFile)
            End Using
            Apri(strFile, bApri)
        End Sub

        ''' <summary>Prints the pivot as shown (nDestin 0 preview, 1 printer) with the headers, footers, printer, scale and
        ''' fit to page set.</summary>
        Public Overridable Sub NTSPrint(ByVal nDestin As Integer)
            Using doc As NTSDocumentoStampa = DocumentoStampa(False)
                doc.dScala = dScalaStampa
                doc.bAdatta = bAdattaStampaAllaPagina
                doc.Stampa(nDestin, strNomeStampante)
            End Using
        End Sub
    End Class

    Partial Public Class NTSXXCHAR
        ''' <summary>The chart as an image of the control's size; bSfondo draws the background colour (else transparent).</summary>
        Public Overridable Sub NTSExportImageStream(ByRef img As Image, ByVal bSfondo As Boolean)
            img = Fotografia(Me, bSfondo, AddressOf Disegna)
        End Sub

        Private Function Immagine() As Image
            Return Fotografia(Me, True, AddressOf Disegna)
        End Function

        Public Overridable Sub NTSExportPdf(ByVal strFile As String, ByVal bApri As Boolean)
            EsportaImmagine(Immagine(), strFile, bApri, Sub(img, f) ScriviPdfImmagine(img, If(Name <> "", Name, "Grafico"), f))
        End Sub

        Public Overridable Sub NTSExportXls(ByVal strFile As String, ByVal bApri As Boolean)
            EsportaImmagine(Immagine(), strFile, bApri, AddressOf ScriviExcelImmagine)
        End Sub

        Public Overridable Sub NTSExportHtml(ByVal strFile As String, ByVal bApri As Boolean)
            EsportaImmagine(Immagine(), strFile, bApri, AddressOf ScriviHtmlImmagine)
        End Sub

        ''' <summary>Prints the chart (nDestin 0 preview, 1 printer) with the headers, footers and printer set.</summary>
        Public Overridable Sub NTSPrint(ByVal nDestin As Integer)
            Using img As Image = Immagine(), doc As New NTSDocumentoStampa(If(Name <> "", Name, "Grafico"))
                doc.Immagine = img
                doc.Intestazione(0) = strLeftHeader : doc.Intestazione(1) = strMiddleHeader : doc.Intestazione(2) = strRightHeader
                doc.PiePagina(0) = strLeftFooter : doc.PiePagina(1) = strMiddleFooter : doc.PiePagina(2) = strRightFooter
                doc.Stampa(nDestin, strNomeStampante)
            End Using
        End Sub
    End Class

    Partial Public Class NTSXXCRUS
        ''' <summary>The gauge as drawn, at the control's size.</summary>
        Private Function Immagine() As Image
            Return Fotografia(Me, True, AddressOf Disegna)
        End Function

        Public Overridable Sub NTSExportPdf(ByVal strFile As String, ByVal bApri As Boolean)
            EsportaImmagine(Immagine(), strFile, bApri, Sub(img, f) ScriviPdfImmagine(img, If(Name <> "", Name, "Cruscotto"), f))
        End Sub

        Public Overridable Sub NTSExportXls(ByVal strFile As String, ByVal bApri As Boolean)
            EsportaImmagine(Immagine(), strFile, bApri, AddressOf ScriviExcelImmagine)
        End Sub

        Public Overridable Sub NTSExportHtml(ByVal strFile As String, ByVal bApri As Boolean)
            EsportaImmagine(Immagine(), strFile, bApri, AddressOf ScriviHtmlImmagine)
        End Sub

        Public Overridable Sub NTSPrint(ByVal nDestin As Integer)
            Using img As Image = Immagine(), doc As New NTSDocumentoStampa(If(Name <> "", Name, "Cruscotto"))
                doc.Immagine = img
                doc.Stampa(nDestin, "")
            End Using
        End Sub
    End Class

    Partial Public Class NTSGridView
        ''' <summary>The grid as shown: the headers of the shown columns, then the rows in their order.</summary>
        Friend Function TabellaStampa() As NTSTabellaStampa
            Dim tab As New NTSTabellaStampa
            Dim dgv As DataGridView = InnerGrid
            If dgv Is Nothing Then Return tab
            Dim colonne As List(Of DataGridViewColumn) = dgv.Columns.Cast(Of DataGridViewColumn).Where(Function(c) c.Visible).ToList()
            tab.nColonne = colonne.Count
            tab.Intestazioni.Add(colonne.Select(Function(c) c.HeaderText).ToArray())
            For Each r As DataGridViewRow In dgv.Rows
                If r.IsNewRow OrElse Not r.Visible Then Continue For
                Dim celle(colonne.Count - 1) As NTSCellaStampa
                For j As Integer = 0 To colonne.Count - 1
                    Dim cell As DataGridViewCell = r.Cells(colonne(j).Index)
                    celle(j) = New NTSCellaStampa
                    If TypeOf cell Is DataGridViewCheckBoxCell Then
                        celle(j).Testo = NTSCStr(cell.Value)
                    Else
                        celle(j).Testo = NTSCStr(cell.FormattedValue)
                    End If
                    If TypeOf cell Is DataGridViewTextBoxCell AndAlso (IsNumero(cell.Value) OrElse TypeOf cell.Value Is Date) Then
                        celle(j).Valore = cell.Value
                        celle(j).Formato = cell.InheritedStyle.Format
                        celle(j).Destra = IsNumero(cell.Value)
                    End If
                Next
                tab.Righe.Add(celle)
            Next
            Return tab
        End Function

        Public Sub NTSExportXLS(ByVal strFileName As String, ByVal bOpen As Boolean)
            ScriviExcel(TabellaStampa(), strFileName, False)
            Apri(strFileName, bOpen)
        End Sub

        Public Sub NTSExportRTF(ByVal strFileName As String, ByVal bOpen As Boolean)
            ScriviRtf(TabellaStampa(), strFileName)
            Apri(strFileName, bOpen)
        End Sub

        ''' <summary>The grid's print preview (the user prints from it).</summary>
        Public Sub NTSPrintPreview()
            Using doc As New NTSDocumentoStampa(If(Name <> "", Name, "Griglia"))
                doc.Tabella = TabellaStampa()
                doc.Stampa(0, "")
            End Using
        End Sub
    End Class

End Namespace
