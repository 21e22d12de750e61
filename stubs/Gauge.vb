' Stand-in for the host framework's dashboard gauge NTSXXCRUS (in the host a wrapper of DevExpress gauges, which no registry
' serves). Written from the module's callers: it draws with System.Drawing a value between a minimum and a maximum, with red,
' yellow and green ranges and a label, in one of the layouts " " (none) and "1".."14" (round, half-round, horizontal,
' vertical or digital, light or dark). A click tells the form which gauge is selected (FOCUSCRUS).
Imports System.Drawing.Drawing2D

Namespace SytaVan

    Partial Public Class NTSXXCRUS
        Inherits UserControl

        Protected Enum Forma
            Nessuna
            Circolare
            Semicerchio
            Orizzontale
            Verticale
            Digitale
        End Enum

        Public Property strNomeCampo As String = ""
        ''' <summary>When set, this label shows the gauge's value as text too.</summary>
        Public Property lbValue As Label

        Protected oMenu As CLE__MENU
        Protected strNomeControllo As String = ""
        Protected strLayout As String = " "
        Protected dMin As Decimal
        Protected dMax As Decimal
        Protected dValore As Decimal
        Protected dRange1 As Decimal
        Protected dRange2 As Decimal
        Protected bInverti As Boolean
        Protected strTitolo As String = ""
        Protected strDescrizione As String = ""
        Protected bSfondoScuro As Boolean
        Protected nFontSize As Single = 10

        Public Sub New()
            SetStyle(ControlStyles.UserPaint Or ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.ResizeRedraw, True)
        End Sub

#Region "Setup"
        Public Overridable Sub NTSSetParam(ByVal Menu As CLE__MENU, ByVal strNome As String, ByVal strDll As String, ByVal oParam As Object)
            oMenu = Menu
            strNomeControllo = strNome
        End Sub

        ''' <summary>Starts a gauge of layout strLayout (" " = none, "1".."14") with no value, scale or label.</summary>
        Public Overridable Sub NTSCreaCruscotto(ByVal strLayoutCruscotto As String)
            strLayout = If(strLayoutCruscotto, " ")
            dMin = 0 : dMax = 0 : dValore = 0 : dRange1 = 0 : dRange2 = 0 : bInverti = False
            strTitolo = "" : strDescrizione = ""
            bSfondoScuro = NTSRitornaFontBackground(strLayout)
            AggiornaValore()
        End Sub

        ''' <summary>True when layout strLayoutCruscotto has a dark background (its label is drawn light).</summary>
        Public Overridable Function NTSRitornaFontBackground(ByVal strLayoutCruscotto As String) As Boolean
            Dim n As Integer
            If Not Integer.TryParse(If(strLayoutCruscotto, "").Trim, n) Then Return False
            Return n >= 1 AndAlso n <= 14 AndAlso n Mod 2 = 0
        End Function

        Public Overridable Sub NTSSetMin(ByVal dMinimo As Decimal)
            dMin = dMinimo
            Invalidate()
        End Sub

        Public Overridable Sub NTSSetMax(ByVal dMassimo As Decimal)
            dMax = dMassimo
            Invalidate()
        End Sub

        ''' <summary>Ranges: minimum..dFine1 red, dFine1..dFine2 yellow, dFine2..maximum green; bReverse swaps red and green.</summary>
        Public Overridable Sub NTSSetRange(ByVal dFine1 As Decimal, ByVal dFine2 As Decimal, Optional ByVal bReverse As Boolean = False)
            dRange1 = dFine1
            dRange2 = dFine2
            bInverti = bReverse
            Invalidate()
        End Sub

        Public Overridable Sub NTSSetValue(ByVal dValue As Decimal)
            dValore = dValue
            AggiornaValore()
        End Sub

        ''' <summary>strTitle is drawn above the gauge, strLabel inside it; bDark draws them light, as on a dark background.</summary>
        Public Overridable Sub NTSSetLabel(ByVal strTitle As String, ByVal strLabel As String, ByVal bDark As Boolean)
            strTitolo = If(strTitle, "")
            strDescrizione = If(strLabel, "")
            bSfondoScuro = bDark
            Invalidate()
        End Sub

        ''' <summary>Font size of the gauge's texts.</summary>
        Public Overridable Sub FontSize(ByVal nSize As Integer)
            nFontSize = nSize
            Invalidate()
        End Sub

        Protected Overridable Sub AggiornaValore()
            If lbValue IsNot Nothing Then lbValue.Text = TestoValore(dValore)
            Invalidate()
        End Sub
#End Region

#Region "Selection"
        ''' <summary>A click selects the gauge: the form is told with "FOCUSCRUS:|name".</summary>
        Protected Overrides Sub OnMouseDown(ByVal e As MouseEventArgs)
            MyBase.OnMouseDown(e)
            Dim frm As FRM__CHIL = TryCast(FindForm(), FRM__CHIL)
            If frm Is Nothing Then Return
            Dim ev As New NTSEventArgs("FOCUSCRUS:|" & If(strNomeControllo <> "", strNomeControllo, Name), "")
            frm.GestisciEventiEntity(Me, ev)
        End Sub
#End Region

#Region "Drawing"
        Protected ReadOnly Property FormaCorrente As Forma
            Get
                Dim n As Integer
                If Not Integer.TryParse(strLayout.Trim, n) OrElse n < 1 OrElse n > 14 Then Return Forma.Nessuna
                Return CType(((n - 1) \ 2) Mod 5 + 1, Forma)
            End Get
        End Property

        Protected Shared Function TestoValore(ByVal v As Decimal) As String
            Return v.ToString("#,##0.##")
        End Function

        ''' <summary>Position of v on the scale, from 0 (minimum) to 1 (maximum).</summary>
        Protected Overridable Function Frazione(ByVal v As Decimal) As Single
            If dMax <= dMin Then Return 0
            Return CSng(Math.Max(0D, Math.Min(1D, (v - dMin) / (dMax - dMin))))
        End Function

        ''' <summary>The coloured ranges as (from, to, colour) fractions of the scale.</summary>
        Protected Overridable Function Fasce() As List(Of Tuple(Of Single, Single, Color))
            Dim lista As New List(Of Tuple(Of Single, Single, Color))
            If dRange1 = 0 AndAlso dRange2 = 0 Then Return lista
            Dim basso As Color = If(bInverti, Color.LimeGreen, Color.Red)
            Dim alto As Color = If(bInverti, Color.Red, Color.LimeGreen)
            Dim f1 As Single = Frazione(dRange1), f2 As Single = Frazione(Math.Max(dRange1, dRange2))
            lista.Add(Tuple.Create(0.0F, f1, basso))
            lista.Add(Tuple.Create(f1, f2, Color.Gold))
            lista.Add(Tuple.Create(f2, 1.0F, alto))
            Return lista
        End Function

        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            MyBase.OnPaint(e)
            Disegna(e.Graphics, ClientRectangle)
        End Sub

        Protected Overridable Sub Disegna(ByVal g As Graphics, ByVal area As Rectangle)
            g.SmoothingMode = SmoothingMode.AntiAlias
            Dim forma As Forma = FormaCorrente
            Dim sfondo As Color = If(bSfondoScuro, Color.FromArgb(40, 40, 48), BackColor)
            Dim inchiostro As Color = If(bSfondoScuro, Color.WhiteSmoke, Color.Black)
            If forma <> Forma.Nessuna Then
                Using br As New SolidBrush(sfondo)
                    g.FillRectangle(br, area)
                End Using
            End If
            Using fnt As New Font(Font.FontFamily, nFontSize), fntValore As New Font(Font.FontFamily, nFontSize * 1.6F, FontStyle.Bold), br As New SolidBrush(inchiostro)
                Dim r As Rectangle = Rectangle.Inflate(area, -6, -6)
                If strTitolo <> "" Then
                    g.DrawString(strTitolo, fnt, br, r.Left, r.Top)
                    r = New Rectangle(r.Left, r.Top + fnt.Height, r.Width, r.Height - fnt.Height)
                End If
                If r.Width < 10 OrElse r.Height < 10 Then Return
                Select Case forma
                    Case Forma.Nessuna
                        Centra(g, strDescrizione, fnt, br, r)
                    Case Forma.Circolare, Forma.Semicerchio
                        DisegnaQuadrante(g, r, forma = Forma.Semicerchio, fnt, fntValore, br)
                    Case Forma.Orizzontale, Forma.Verticale
                        DisegnaLineare(g, r, forma = Forma.Verticale, fnt, fntValore, br)
                    Case Forma.Digitale
                        DisegnaDigitale(g, r, fnt, fntValore, br)
                End Select
            End Using
        End Sub

        Protected Shared Sub Centra(ByVal g As Graphics, ByVal testo As String, ByVal fnt As Font, ByVal br As Brush, ByVal r As RectangleF)
            Dim d As SizeF = g.MeasureString(testo, fnt)
            g.DrawString(testo, fnt, br, r.Left + (r.Width - d.Width) / 2, r.Top + (r.Height - d.Height) / 2)
        End Sub

        ''' <summary>A dial: 270 degrees (round) or 180 (half-round), ranges on the rim, needle at the value.</summary>
        Protected Overridable Sub DisegnaQuadrante(ByVal g As Graphics, ByVal r As Rectangle, ByVal bMezzo As Boolean, ByVal fnt As Font, ByVal fntValore As Font, ByVal br As Brush)
            Dim inizio As Single = If(bMezzo, 180.0F, 135.0F)
            Dim ampiezza As Single = If(bMezzo, 180.0F, 270.0F)
            Dim raggio As Single = If(bMezzo, Math.Min(r.Width / 2.0F, r.Height - fnt.Height * 2), Math.Min(r.Width, r.Height - fnt.Height) / 2.0F) - 4
            If raggio < 8 Then Return
            Dim centro As New PointF(r.Left + r.Width / 2.0F, If(bMezzo, r.Top + raggio + 4, r.Top + r.Height / 2.0F - fnt.Height / 2.0F))
            Dim quadro As New RectangleF(centro.X - raggio, centro.Y - raggio, raggio * 2, raggio * 2)
            Dim spessore As Single = Math.Max(4, raggio / 6)
            Dim interno As RectangleF = RectangleF.Inflate(quadro, -spessore / 2, -spessore / 2)
            Using penna As New Pen(Color.Silver, spessore)
                g.DrawArc(penna, interno, inizio, ampiezza)
            End Using
            For Each f As Tuple(Of Single, Single, Color) In Fasce()
                If f.Item2 <= f.Item1 Then Continue For
                Using penna As New Pen(f.Item3, spessore)
                    g.DrawArc(penna, interno, inizio + ampiezza * f.Item1, ampiezza * (f.Item2 - f.Item1))
                End Using
            Next
            Dim angolo As Double = (inizio + ampiezza * Frazione(dValore)) * Math.PI / 180
            Using penna As New Pen(Color.OrangeRed, Math.Max(2, raggio / 20))
                penna.EndCap = LineCap.Triangle
                g.DrawLine(penna, centro, New PointF(CSng(centro.X + Math.Cos(angolo) * raggio * 0.85), CSng(centro.Y + Math.Sin(angolo) * raggio * 0.85)))
            End Using
            g.FillEllipse(Brushes.DimGray, centro.X - 4, centro.Y - 4, 8, 8)
            ' minimum and maximum at the ends of the scale
            Dim aMin As Double = inizio * Math.PI / 180, aMax As Double = (inizio + ampiezza) * Math.PI / 180
            Dim tMin As String = TestoValore(dMin), tMax As String = TestoValore(dMax)
            g.DrawString(tMin, fnt, br, CSng(centro.X + Math.Cos(aMin) * raggio) - If(bMezzo, 0, g.MeasureString(tMin, fnt).Width / 2), CSng(centro.Y + Math.Sin(aMin) * raggio) + 2)
            g.DrawString(tMax, fnt, br, CSng(centro.X + Math.Cos(aMax) * raggio) - g.MeasureString(tMax, fnt).Width + If(bMezzo, 0, g.MeasureString(tMax, fnt).Width / 2), CSng(centro.Y + Math.Sin(aMax) * raggio) + 2)
            ' value and label under the centre
            Dim y As Single = If(bMezzo, centro.Y + fnt.Height + 2, centro.Y + raggio * 0.3F)
            Centra(g, TestoValore(dValore), fntValore, br, New RectangleF(r.Left, y, r.Width, fntValore.Height))
            Centra(g, strDescrizione, fnt, br, New RectangleF(r.Left, y + fntValore.Height, r.Width, fnt.Height))
        End Sub

        ''' <summary>A horizontal or vertical bar filled up to the value, with the ranges along it.</summary>
        Protected Overridable Sub DisegnaLineare(ByVal g As Graphics, ByVal r As Rectangle, ByVal bVerticale As Boolean, ByVal fnt As Font, ByVal fntValore As Font, ByVal br As Brush)
            Dim testi As Single = fntValore.Height + fnt.Height
            Dim barra As RectangleF
            If bVerticale Then
                Dim larghezza As Single = Math.Min(40, r.Width / 4.0F)
                barra = New RectangleF(r.Left + (r.Width - larghezza) / 2, r.Top + fnt.Height, larghezza, r.Height - testi - fnt.Height * 2)
            Else
                barra = New RectangleF(r.Left + 4, r.Top + (r.Height - testi) / 2 - 10, r.Width - 8, 20)
            End If
            If barra.Width < 4 OrElse barra.Height < 4 Then Return
            g.FillRectangle(Brushes.Gainsboro, barra)
            For Each f As Tuple(Of Single, Single, Color) In Fasce()
                Using b As New SolidBrush(Color.FromArgb(110, f.Item3))
                    g.FillRectangle(b, Parte(barra, bVerticale, f.Item1, f.Item2))
                End Using
            Next
            Using b As New SolidBrush(Color.SteelBlue)
                g.FillRectangle(b, RectangleF.Inflate(Parte(barra, bVerticale, 0, Frazione(dValore)), If(bVerticale, -barra.Width / 4, 0), If(bVerticale, 0, -barra.Height / 4)))
            End Using
            g.DrawRectangle(Pens.DimGray, barra.X, barra.Y, barra.Width, barra.Height)
            Dim tMin As String = TestoValore(dMin), tMax As String = TestoValore(dMax)
            If bVerticale Then
                g.DrawString(tMax, fnt, br, barra.Right + 4, barra.Top - fnt.Height / 2.0F)
                g.DrawString(tMin, fnt, br, barra.Right + 4, barra.Bottom - fnt.Height / 2.0F)
                Centra(g, TestoValore(dValore), fntValore, br, New RectangleF(r.Left, barra.Bottom + fnt.Height, r.Width, fntValore.Height))
                Centra(g, strDescrizione, fnt, br, New RectangleF(r.Left, barra.Bottom + fnt.Height + fntValore.Height, r.Width, fnt.Height))
            Else
                g.DrawString(tMin, fnt, br, barra.Left, barra.Bottom + 2)
                g.DrawString(tMax, fnt, br, barra.Right - g.MeasureString(tMax, fnt).Width, barra.Bottom + 2)
                Centra(g, TestoValore(dValore), fntValore, br, New RectangleF(r.Left, barra.Bottom + fnt.Height + 2, r.Width, fntValore.Height))
                Centra(g, strDescrizione, fnt, br, New RectangleF(r.Left, barra.Top - fnt.Height - 2, r.Width, fnt.Height))
            End If
        End Sub

        Protected Shared Function Parte(ByVal barra As RectangleF, ByVal bVerticale As Boolean, ByVal da As Single, ByVal a As Single) As RectangleF
            If bVerticale Then Return New RectangleF(barra.Left, barra.Bottom - barra.Height * a, barra.Width, barra.Height * (a - da))
            Return New RectangleF(barra.Left + barra.Width * da, barra.Top, barra.Width * (a - da), barra.Height)
        End Function

        ''' <summary>The value as a number in a box coloured by the range it falls in.</summary>
        Protected Overridable Sub DisegnaDigitale(ByVal g As Graphics, ByVal r As Rectangle, ByVal fnt As Font, ByVal fntValore As Font, ByVal br As Brush)
            Dim f As Single = Frazione(dValore)
            Dim colore As Color = Color.DimGray
            For Each fascia As Tuple(Of Single, Single, Color) In Fasce()
                If f >= fascia.Item1 AndAlso f <= fascia.Item2 Then colore = fascia.Item3
            Next
            Dim box As New RectangleF(r.Left + r.Width * 0.1F, r.Top + (r.Height - fntValore.Height * 2 - fnt.Height) / 2, r.Width * 0.8F, fntValore.Height * 2)
            Using b As New SolidBrush(Color.Black), penna As New Pen(colore, 3), testo As New SolidBrush(colore)
                g.FillRectangle(b, box)
                g.DrawRectangle(penna, box.X, box.Y, box.Width, box.Height)
                Centra(g, TestoValore(dValore), fntValore, testo, box)
            End Using
            Centra(g, strDescrizione, fnt, br, New RectangleF(r.Left, box.Bottom + 2, r.Width, fnt.Height))
            Centra(g, TestoValore(dMin) & " .. " & TestoValore(dMax), fnt, br, New RectangleF(r.Left, box.Top - fnt.Height - 2, r.Width, fnt.Height))
        End Sub
#End Region

    End Class

End Namespace
