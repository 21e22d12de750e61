' Stand-in for the host framework's chart control NTSXXCHAR (in the host a wrapper of DevExpress XtraCharts, which no
' registry serves). Written from the module's callers: it takes one series per data field of the pivot (tables RIGHE and
' PIVOT0 from NTSXXPIVT.NTSGetCellsValue) and draws them with System.Drawing as bars, lines, step lines, stacked bars,
' pies or Manhattan bars, flat or 3D, with legend and value labels.
Imports System.Drawing.Drawing2D

Namespace SytaVan

    Partial Public Class NTSXXCHAR
        Inherits UserControl

        ''' <summary>One series: a value per category.</summary>
        Protected Class Serie
            Public Nome As String = ""
            Public Etichette As New List(Of String)
            Public Valori As New List(Of Decimal?)
        End Class

        Public Property bDisattivaTotaliGeneraliGr As Boolean
        Public Property strNomeCampo As String = ""
        Public Property strLeftHeader As String = ""
        Public Property strMiddleHeader As String = ""
        Public Property strRightHeader As String = ""
        Public Property strLeftFooter As String = ""
        Public Property strMiddleFooter As String = ""
        Public Property strRightFooter As String = ""
        Public Property strNomeStampante As String = ""

        Protected oMenu As CLE__MENU
        Protected strNomeControllo As String = ""
        ''' <summary>Series built by NTSCreaColonnaChartSeries, not yet shown.</summary>
        Protected listaSerie As New List(Of Serie)
        ''' <summary>Series shown.</summary>
        Protected serieGrafico As New List(Of Serie)
        ''' <summary>"0" bars, "1" lines, "2" step lines, "3" stacked bars, "4" pie, "5" Manhattan bars; a trailing "D" means 3D.</summary>
        Protected strViewType As String = "0"
        Protected bLegenda As Boolean = True
        Protected bPiePercentuale As Boolean
        Protected bEtichetteNonSovrapposte As Boolean
        Protected bVisibile As Boolean = True

        Protected Shared ReadOnly Colori As Color() = {Color.SteelBlue, Color.IndianRed, Color.SeaGreen, Color.Goldenrod, Color.MediumPurple,
                                                       Color.DarkOrange, Color.CadetBlue, Color.Sienna, Color.OliveDrab, Color.HotPink}

        Public Sub New()
            SetStyle(ControlStyles.UserPaint Or ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.ResizeRedraw, True)
            BackColor = Color.White
        End Sub

#Region "Setup"
        Public Overridable Sub NTSSetParam(ByVal Menu As CLE__MENU, ByVal strNome As String, ByVal strDll As String, ByVal oParam As Object)
            oMenu = Menu
            strNomeControllo = strNome
        End Sub

        Public Overridable Sub NTSSetBackColor(ByVal colore As Color)
            BackColor = colore
            Invalidate()
        End Sub

        Public Overridable Sub NTSChartVisible(ByVal bVisible As Boolean)
            bVisibile = bVisible
            Invalidate()
        End Sub

        Public Overridable Sub NTSSetViewType(ByVal strTipo As String)
            strViewType = If(strTipo Is Nothing OrElse strTipo.Trim = "", "0", strTipo.Trim.ToUpper)
            Invalidate()
        End Sub

        Public Overridable Sub NTSLegendVisible(ByVal bVisible As Boolean)
            bLegenda = bVisible
            Invalidate()
        End Sub

        ''' <summary>Pie labels as percentages (True) or values (False).</summary>
        Public Overridable Sub NTSPiePercentuale(ByVal bPercentuale As Boolean)
            bPiePercentuale = bPercentuale
            Invalidate()
        End Sub

        ''' <summary>True leaves out the value labels that would overlap a label already drawn.</summary>
        Public Overridable Sub NTSResolveOverlappingMode(ByVal bNonSovrapposte As Boolean)
            bEtichetteNonSovrapposte = bNonSovrapposte
            Invalidate()
        End Sub
#End Region

#Region "Series"
        ''' <summary>Builds a series named strCaption (or strValueColumn) from column strValueColumn of ds.Tables("PIVOT0"), with the
        ''' categories of column strHeaderColumn of ds.Tables("RIGHE"), row by row. The grand-total row is left out when
        ''' bDisattivaTotaliGeneraliGr.</summary>
        Public Overridable Function NTSCreaColonnaChartSeries(ByVal strCaption As String, ByVal strValueColumn As String, ByVal strHeaderColumn As String,
                                                              ByVal strTipo As String, ByVal ds As DataSet) As Boolean
            If ds Is Nothing OrElse Not ds.Tables.Contains("PIVOT0") OrElse Not ds.Tables.Contains("RIGHE") Then Return False
            Dim valori As DataTable = ds.Tables("PIVOT0")
            Dim righe As DataTable = ds.Tables("RIGHE")
            If Not valori.Columns.Contains(strValueColumn) OrElse Not righe.Columns.Contains(strHeaderColumn) Then Return False
            Dim s As New Serie With {.Nome = If(strCaption <> "", strCaption, strValueColumn)}
            For i As Integer = 0 To Math.Min(valori.Rows.Count, righe.Rows.Count) - 1
                If bDisattivaTotaliGeneraliGr AndAlso righe.Columns.Contains("grantotal") AndAlso Not IsDBNull(righe.Rows(i)("grantotal")) _
                    AndAlso CBool(righe.Rows(i)("grantotal")) Then Continue For
                s.Etichette.Add(Convert.ToString(righe.Rows(i)(strHeaderColumn)))
                Dim v As Object = valori.Rows(i)(strValueColumn)
                s.Valori.Add(If(IsDBNull(v), CType(Nothing, Decimal?), Convert.ToDecimal(v)))
            Next
            listaSerie.Add(s)
            NTSSetViewType(strTipo)
            Return True
        End Function

        ''' <summary>Shows the series built so far.</summary>
        Public Overridable Sub NTSCreaSeriesPostAssegnaSeries()
            serieGrafico = New List(Of Serie)(listaSerie)
            Invalidate()
        End Sub

        Public Overridable Sub NTSSvuotaListaChart()
            listaSerie.Clear()
        End Sub

        Public Overridable Sub NTSSvuotaChartSeries()
            serieGrafico.Clear()
            Invalidate()
        End Sub
#End Region

#Region "Drawing"
        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            MyBase.OnPaint(e)
            Disegna(e.Graphics, ClientRectangle)
        End Sub

        Protected ReadOnly Property Tipo As String
            Get
                Return strViewType.Replace("D", "")
            End Get
        End Property

        Protected ReadOnly Property Is3D As Boolean
            Get
                Return strViewType.EndsWith("D") OrElse Tipo = "5"
            End Get
        End Property

        Protected Shared Function Colore(ByVal i As Integer) As Color
            Return Colori(i Mod Colori.Length)
        End Function

        Protected Shared Function Scurisci(ByVal c As Color, ByVal f As Double) As Color
            Return Color.FromArgb(c.A, CInt(c.R * f), CInt(c.G * f), CInt(c.B * f))
        End Function

        Protected Overridable Function Categorie() As List(Of String)
            Dim lista As New List(Of String)
            For Each s As Serie In serieGrafico
                For Each et As String In s.Etichette
                    If Not lista.Contains(et) Then lista.Add(et)
                Next
            Next
            Return lista
        End Function

        Protected Overridable Function ValoreDi(ByVal s As Serie, ByVal categoria As String) As Decimal?
            Dim i As Integer = s.Etichette.IndexOf(categoria)
            If i < 0 Then Return Nothing
            Return s.Valori(i)
        End Function

        Protected Overridable Sub Disegna(ByVal g As Graphics, ByVal area As Rectangle)
            If Not bVisibile OrElse serieGrafico.Count = 0 Then Return
            g.SmoothingMode = SmoothingMode.AntiAlias
            Dim etichettePosate As New List(Of RectangleF)
            Dim piano As Rectangle = Rectangle.Inflate(area, -10, -10)
            If bLegenda Then piano = DisegnaLegenda(g, piano)
            If Tipo = "4" Then
                DisegnaTorte(g, piano, etichettePosate)
            Else
                DisegnaAssi(g, piano, etichettePosate)
            End If
        End Sub

        ''' <summary>Draws the legend on the right and returns the space left (pie: the categories; otherwise the series).</summary>
        Protected Overridable Function DisegnaLegenda(ByVal g As Graphics, ByVal piano As Rectangle) As Rectangle
            Dim voci As List(Of String) = If(Tipo = "4", Categorie(), serieGrafico.Select(Function(s) s.Nome).ToList)
            If voci.Count = 0 Then Return piano
            Dim larghezza As Single = voci.Max(Function(v) g.MeasureString(v, Font).Width) + 24
            larghezza = Math.Min(larghezza, piano.Width / 3.0F)
            Dim x As Single = piano.Right - larghezza
            Dim y As Single = piano.Top
            For i As Integer = 0 To voci.Count - 1
                Using br As New SolidBrush(Colore(i))
                    g.FillRectangle(br, x, y + 3, 10, 10)
                End Using
                g.DrawString(voci(i), Font, Brushes.Black, New RectangleF(x + 14, y, larghezza - 14, Font.Height + 2))
                y += Font.Height + 4
                If y > piano.Bottom Then Exit For
            Next
            Return New Rectangle(piano.Left, piano.Top, CInt(piano.Width - larghezza - 8), piano.Height)
        End Function

        ''' <summary>Draws a value label unless overlapping ones are to be left out and it overlaps one already drawn.</summary>
        Protected Overridable Sub Etichetta(ByVal g As Graphics, ByVal testo As String, ByVal centro As PointF, ByVal posate As List(Of RectangleF))
            Dim dim_ As SizeF = g.MeasureString(testo, Font)
            Dim r As New RectangleF(centro.X - dim_.Width / 2, centro.Y - dim_.Height, dim_.Width, dim_.Height)
            If bEtichetteNonSovrapposte AndAlso posate.Any(Function(p) p.IntersectsWith(r)) Then Return
            posate.Add(r)
            g.DrawString(testo, Font, Brushes.Black, r.Location)
        End Sub

        Protected Shared Function Testo(ByVal v As Decimal) As String
            Return v.ToString("#,##0.##")
        End Function

        ''' <summary>Bars, lines, step lines, stacked bars and Manhattan bars on a value axis.</summary>
        Protected Overridable Sub DisegnaAssi(ByVal g As Graphics, ByVal piano As Rectangle, ByVal posate As List(Of RectangleF))
            Dim cat As List(Of String) = Categorie()
            If cat.Count = 0 Then Return
            Dim impilato As Boolean = (Tipo = "3")
            Dim manhattan As Boolean = (Tipo = "5")
            Dim profondita As Single = If(Is3D, Math.Min(12.0F, piano.Width / (cat.Count * 4.0F + 1)), 0)
            ' Manhattan: each series one step further back (right and up); the steps share 40% of a category's width
            Dim passoSerie As Single = 0
            If manhattan Then
                passoSerie = Math.Min(30.0F, piano.Width * 0.4F / cat.Count / Math.Max(1, serieGrafico.Count))
                profondita = passoSerie * 0.8F
            End If
            Dim depthTot As Single = If(manhattan, passoSerie * serieGrafico.Count, profondita)

            ' value range
            Dim minimo As Decimal = 0, massimo As Decimal = 0
            For Each c As String In cat
                Dim pos As Decimal = 0, neg As Decimal = 0
                For Each s As Serie In serieGrafico
                    Dim v As Decimal = ValoreDi(s, c).GetValueOrDefault
                    If impilato Then
                        If v >= 0 Then pos += v Else neg += v
                    Else
                        massimo = Math.Max(massimo, v)
                        minimo = Math.Min(minimo, v)
                    End If
                Next
                If impilato Then
                    massimo = Math.Max(massimo, pos)
                    minimo = Math.Min(minimo, neg)
                End If
            Next
            If massimo = minimo Then massimo = minimo + 1
            Dim passo As Double = PassoScala(CDbl(massimo - minimo))
            Dim basso As Double = Math.Floor(CDbl(minimo) / passo) * passo
            Dim alto As Double = Math.Ceiling(CDbl(massimo) / passo) * passo

            Dim larghezzaScala As Single = Math.Max(g.MeasureString(alto.ToString("#,##0.##"), Font).Width, g.MeasureString(basso.ToString("#,##0.##"), Font).Width) + 6
            Dim grafico As New RectangleF(piano.Left + larghezzaScala, piano.Top + Font.Height + depthTot, piano.Width - larghezzaScala - depthTot, piano.Height - 2 * Font.Height - 8 - depthTot)
            If grafico.Width < 10 OrElse grafico.Height < 10 Then Return
            Dim Y = Function(v As Double) CSng(grafico.Bottom - (v - basso) / (alto - basso) * grafico.Height)

            ' grid and value axis
            Using penna As New Pen(Color.Gainsboro)
                Dim v As Double = basso
                While v <= alto + passo / 2
                    g.DrawLine(penna, grafico.Left, Y(v), grafico.Right, Y(v))
                    Dim t As String = v.ToString("#,##0.##")
                    g.DrawString(t, Font, Brushes.Black, grafico.Left - g.MeasureString(t, Font).Width - 2, Y(v) - Font.Height / 2.0F)
                    v += passo
                End While
            End Using
            g.DrawLine(Pens.Gray, grafico.Left, grafico.Top, grafico.Left, grafico.Bottom)
            g.DrawLine(Pens.Gray, grafico.Left, Y(0), grafico.Right, Y(0))

            ' categories
            Dim larghezzaCat As Single = grafico.Width / cat.Count
            Dim ultimaEtichetta As Single = Single.MinValue
            For i As Integer = 0 To cat.Count - 1
                Dim t As String = cat(i)
                Dim dimT As SizeF = g.MeasureString(t, Font)
                Dim x As Single = grafico.Left + larghezzaCat * (i + 0.5F) - dimT.Width / 2
                If x > ultimaEtichetta Then
                    g.DrawString(t, Font, Brushes.Black, x, grafico.Bottom + 4)
                    ultimaEtichetta = x + dimT.Width + 4
                End If
            Next

            Dim nSerie As Integer = serieGrafico.Count
            If Tipo = "1" OrElse Tipo = "2" Then
                For si As Integer = 0 To nSerie - 1
                    Dim punti As New List(Of PointF)
                    For i As Integer = 0 To cat.Count - 1
                        Dim v As Decimal? = ValoreDi(serieGrafico(si), cat(i))
                        If Not v.HasValue Then Continue For
                        Dim p As New PointF(grafico.Left + larghezzaCat * (i + 0.5F), Y(CDbl(v.Value)))
                        If Tipo = "2" AndAlso punti.Count > 0 Then punti.Add(New PointF(p.X, punti(punti.Count - 1).Y))
                        punti.Add(p)
                    Next
                    If punti.Count = 0 Then Continue For
                    If Is3D AndAlso punti.Count > 1 Then
                        Using br As New SolidBrush(Color.FromArgb(120, Colore(si)))
                            For k As Integer = 0 To punti.Count - 2
                                g.FillPolygon(br, New PointF() {punti(k), punti(k + 1), New PointF(punti(k + 1).X + profondita, punti(k + 1).Y - profondita),
                                                                New PointF(punti(k).X + profondita, punti(k).Y - profondita)})
                            Next
                        End Using
                    End If
                    Using penna As New Pen(Colore(si), 2)
                        If punti.Count > 1 Then g.DrawLines(penna, punti.ToArray)
                    End Using
                    For i As Integer = 0 To cat.Count - 1
                        Dim v As Decimal? = ValoreDi(serieGrafico(si), cat(i))
                        If Not v.HasValue Then Continue For
                        Dim p As New PointF(grafico.Left + larghezzaCat * (i + 0.5F), Y(CDbl(v.Value)))
                        Using br As New SolidBrush(Colore(si))
                            g.FillEllipse(br, p.X - 3, p.Y - 3, 6, 6)
                        End Using
                        Etichetta(g, Testo(v.Value), New PointF(p.X, p.Y - 4), posate)
                    Next
                Next
                Return
            End If

            ' bars
            For i As Integer = 0 To cat.Count - 1
                Dim xCat As Single = grafico.Left + larghezzaCat * i
                Dim basePos As Double = 0, baseNeg As Double = 0
                ' Manhattan: the series one behind the other, the first in front (so drawn last)
                Dim ordine As IEnumerable(Of Integer) = If(manhattan, Enumerable.Range(0, nSerie).Reverse, Enumerable.Range(0, nSerie))
                For Each si As Integer In ordine
                    Dim v As Decimal? = ValoreDi(serieGrafico(si), cat(i))
                    If Not v.HasValue Then Continue For
                    Dim larghezza As Single, x As Single, da As Double, a As Double
                    Dim dx As Single = 0, dy As Single = 0
                    If impilato Then
                        larghezza = larghezzaCat * 0.6F
                        x = xCat + larghezzaCat * 0.2F
                        If v.Value >= 0 Then
                            da = basePos : a = basePos + CDbl(v.Value) : basePos = a
                        Else
                            da = baseNeg : a = baseNeg + CDbl(v.Value) : baseNeg = a
                        End If
                    ElseIf manhattan Then
                        larghezza = larghezzaCat * 0.45F
                        x = xCat + larghezzaCat * 0.1F
                        da = 0 : a = CDbl(v.Value)
                        dx = passoSerie * si : dy = -passoSerie * si
                    Else
                        larghezza = larghezzaCat * 0.8F / nSerie
                        x = xCat + larghezzaCat * 0.1F + larghezza * si
                        da = 0 : a = CDbl(v.Value)
                    End If
                    Dim top As Single = Math.Min(Y(da), Y(a)) + dy
                    Dim rett As New RectangleF(x + dx, top, larghezza, Math.Max(1, Math.Abs(Y(a) - Y(da))))
                    DisegnaBarra(g, rett, Colore(si), profondita)
                    If Not impilato OrElse v.Value <> 0 Then
                        Dim yEt As Single = If(impilato, rett.Top + rett.Height / 2 + Font.Height / 2.0F, If(v.Value >= 0, rett.Top - profondita, rett.Bottom + Font.Height))
                        Etichetta(g, Testo(v.Value), New PointF(rett.Left + rett.Width / 2 + profondita / 2, yEt), posate)
                    End If
                Next
            Next
        End Sub

        ''' <summary>A bar, with top and side faces when profondita > 0.</summary>
        Protected Overridable Sub DisegnaBarra(ByVal g As Graphics, ByVal r As RectangleF, ByVal c As Color, ByVal profondita As Single)
            If profondita > 0 Then
                Using br As New SolidBrush(Scurisci(c, 0.6))
                    g.FillPolygon(br, New PointF() {New PointF(r.Right, r.Top), New PointF(r.Right + profondita, r.Top - profondita),
                                                    New PointF(r.Right + profondita, r.Bottom - profondita), New PointF(r.Right, r.Bottom)})
                End Using
                Using br As New SolidBrush(ControlPaint.Light(c))
                    g.FillPolygon(br, New PointF() {New PointF(r.Left, r.Top), New PointF(r.Left + profondita, r.Top - profondita),
                                                    New PointF(r.Right + profondita, r.Top - profondita), New PointF(r.Right, r.Top)})
                End Using
            End If
            Using br As New SolidBrush(c)
                g.FillRectangle(br, r)
            End Using
            g.DrawRectangle(Pens.DimGray, r.X, r.Y, r.Width, r.Height)
        End Sub

        ''' <summary>One pie per series, side by side, labelled with values or percentages.</summary>
        Protected Overridable Sub DisegnaTorte(ByVal g As Graphics, ByVal piano As Rectangle, ByVal posate As List(Of RectangleF))
            Dim cat As List(Of String) = Categorie()
            Dim n As Integer = serieGrafico.Count
            Dim larghezza As Single = piano.Width / CSng(n)
            For si As Integer = 0 To n - 1
                Dim s As Serie = serieGrafico(si)
                Dim totale As Decimal = s.Valori.Where(Function(v) v.HasValue AndAlso v.Value > 0).Sum(Function(v) v.Value)
                Dim cella As New RectangleF(piano.Left + larghezza * si, piano.Top, larghezza, piano.Height)
                g.DrawString(s.Nome, Font, Brushes.Black, cella.Left + (cella.Width - g.MeasureString(s.Nome, Font).Width) / 2, cella.Top)
                Dim diametro As Single = Math.Min(cella.Width, cella.Height - Font.Height) * 0.7F
                If diametro < 10 OrElse totale <= 0 Then Continue For
                Dim altezza As Single = If(Is3D, diametro * 0.6F, diametro)
                Dim spessore As Single = If(Is3D, diametro * 0.08F, 0)
                Dim r As New RectangleF(cella.Left + (cella.Width - diametro) / 2, cella.Top + Font.Height + (cella.Height - Font.Height - altezza - spessore) / 2, diametro, altezza)
                For strato As Integer = CInt(spessore) To 0 Step -1
                    Dim angolo As Single = -90
                    For i As Integer = 0 To cat.Count - 1
                        Dim v As Decimal? = ValoreDi(s, cat(i))
                        If Not v.HasValue OrElse v.Value <= 0 Then Continue For
                        Dim ampiezza As Single = CSng(v.Value / totale * 360D)
                        Using br As New SolidBrush(If(strato = 0, Colore(i), Scurisci(Colore(i), 0.6)))
                            g.FillPie(br, r.X, r.Y + strato, r.Width, r.Height, angolo, ampiezza)
                        End Using
                        If strato = 0 Then
                            g.DrawPie(Pens.White, r.X, r.Y, r.Width, r.Height, angolo, ampiezza)
                            Dim medio As Double = (angolo + ampiezza / 2) * Math.PI / 180
                            Dim centro As New PointF(CSng(r.X + r.Width / 2 + Math.Cos(medio) * r.Width * 0.35), CSng(r.Y + r.Height / 2 + Math.Sin(medio) * r.Height * 0.35 + Font.Height / 2.0F))
                            Dim testoEt As String = If(bPiePercentuale, (v.Value / totale).ToString("0.#%"), Testo(v.Value))
                            Etichetta(g, testoEt, centro, posate)
                        End If
                        angolo += ampiezza
                    Next
                Next
            Next
        End Sub

        ''' <summary>A round step (1, 2 or 5 times a power of ten) giving about 5 gridlines.</summary>
        Protected Shared Function PassoScala(ByVal intervallo As Double) As Double
            Dim grezzo As Double = intervallo / 5
            Dim potenza As Double = Math.Pow(10, Math.Floor(Math.Log10(grezzo)))
            For Each m As Double In {1, 2, 5, 10}
                If grezzo <= m * potenza Then Return m * potenza
            Next
            Return 10 * potenza
        End Function
#End Region

    End Class

End Namespace
