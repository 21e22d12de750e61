''' <summary>
''' The filters of a statistic, each job started from the window: Nuovo filtro, Apri filtro, Elimina filtro and
''' Filtro selezionato, values edited in tab 2's grid, the look-up of a value (F5) and the dialog's refusals; then the
''' rules they rest on (operators, dates, several filters on one field). Each checks what tab 3 shows.
''' Statistic 1001 (scenario 9: zona, gruppo merceologico, anno) ships with one filter, Anno >= 2023, editable in the
''' grid; its data are the documents of 2023 and 2024.
''' </summary>
Public Class FiltriTest

#Region "Aiuti"
    ''' <summary>As the user: clicks the cell of column col in the row whose strCampo is strChiave (the grid gets the focus).</summary>
    Private Shared Sub Clicca(ByVal gr As NTSGrid, ByVal strCampo As String, ByVal strChiave As String, ByVal col As NTSGridColumn)
        Finestra.Vista(gr).Focus()
        Finestra.Fuoco(gr, Finestra.Riga(gr, strCampo, strChiave), col)
        Application.DoEvents()
    End Sub

    ''' <summary>Tab 2: the filter rows it shows, as field|NOT|nulls|condition|value 1|value 2|read-only.</summary>
    Private Shared Function Filtri(ByVal frm As FRMDWQVDA) As List(Of String)
        frm.tsQvda.SelectedTabPageIndex = 1
        Return Finestra.Vista(frm.grFiltri).Rows.Cast(Of DataGridViewRow).Select(Function(r) CType(r.DataBoundItem, DataRowView)).
            Select(Function(r) String.Join("|", {"fi_alias", "fi_not", "fi_null", "fi_tipocond", "fi_val1", "fi_val2", "fi_readonly"}.
                                                Select(Function(c) CStr(r(c))))).ToList()
    End Function

    ''' <summary>Tab 3: the different values of a column of the data it shows, sorted.</summary>
    Private Shared Function Dati(ByVal frm As FRMDWQVDA, ByVal strColonna As String) As List(Of String)
        frm.tsQvda.SelectedTabPageIndex = 2
        Application.DoEvents()
        Return Finestra.Valori(frm.grGriglia, strColonna).Distinct().OrderBy(Function(s) s).ToList()
    End Function

    ''' <summary>Nuovo filtro on the row strDescr of grid gr of tab 1 (column strCampo); azione fills FRMDWINFI, which is then
    ''' closed with Ok when it is still open (unless bOk is False).</summary>
    Private Shared Sub NuovoFiltro(ByVal frm As FRMDWQVDA, ByVal gr As NTSGrid, ByVal col As NTSGridColumn, ByVal strCampo As String,
                                   ByVal strDescr As String, ByVal azione As Action(Of FRMDWINFI), Optional ByVal bOk As Boolean = True)
        frm.tsQvda.SelectedTabPageIndex = 0
        Clicca(gr, strCampo, strDescr, col)
        Finestra.AlDialogo(Of FRMDWINFI)(Sub(f)
                                             azione(f)
                                             If bOk AndAlso f.Visible Then f.cmdOk.PerformClick()
                                         End Sub)
        frm.tlbNuovoFiltro.PerformClick()
    End Sub

    ''' <summary>Nuovo filtro on Zona (tab 1, customer/supplier grid).</summary>
    Private Shared Sub NuovoFiltroZona(ByVal frm As FRMDWQVDA, ByVal azione As Action(Of FRMDWINFI), Optional ByVal bOk As Boolean = True)
        NuovoFiltro(frm, frm.grCliFor, frm.cli_desdimd, "cli_desdimd", "Zona", azione, bOk)
    End Sub

    ''' <summary>As the user: F5 pressed in value 1 of the filter dialog, then poi (which closes it). It runs after the dialog's
    ''' current handler, as a key the user presses would, so that the look-up it opens can be answered too.</summary>
    Private Shared Sub F5(ByVal f As FRMDWINFI, ByVal poi As Action)
        f.BeginInvoke(Sub()
                          f.edValore1.Select()
                          Finestra.Tasto(f.edValore1, Keys.F5)
                          poi()
                      End Sub)
    End Sub

    ''' <summary>The next look-up (FRMZOOM) is answered with code strCodice; its list goes to voci.</summary>
    Private Shared Sub AlZoom(ByVal strCodice As String, Optional ByVal voci As List(Of String) = Nothing)
        Finestra.AlDialogo(Of FRMZOOM)(Sub(z)
                                           If voci IsNot Nothing Then voci.AddRange(z.lbCodici.Items.Cast(Of DataRowView).Select(Function(r) CStr(r("voce"))))
                                           z.lbCodici.SelectedValue = strCodice
                                           z.cmdOk.PerformClick()
                                       End Sub)
    End Sub

    ''' <summary>The next fixed list (FRMDWFCMB) is answered with its entry at position n; its entries, as cod;val, go to voci.</summary>
    Private Shared Sub AllaLista(ByVal n As Integer, ByVal voci As List(Of String))
        Finestra.AlDialogo(Of FRMDWFCMB)(Sub(l)
                                             voci.AddRange(l.dttFcmb.Rows.Cast(Of DataRow).Select(Function(r) CStr(r("cod")) & ";" & CStr(r("val"))))
                                             l.dcFcmb.Position = n
                                             l.cmdSeleziona.PerformClick()
                                         End Sub)
    End Sub

    Private Shared ReadOnly ZONE As String() = {"Centro", "Estero", "Nord", "Sud"}
#End Region

    <Fact>
    Public Sub NuovoFiltroSuUnaDimensioneFiltraIDati()
        Finestra.Esegui(Sub()
                            Dim frm As FRMDWQVDA = Finestra.Apri("/param", "APRI;1001")
                            Assert.Equal(ZONE, Dati(frm, "zona"))
                            NuovoFiltroZona(frm, Sub(f)
                                                     Assert.Equal("Zona", f.edCampo.Text)
                                                     f.cbTipo.SelectedValue = "U"
                                                     f.edValore1.Text = "1"
                                                 End Sub)
                            Assert.Equal({"Anno|N|N| >= |2023||N", "Zona|N|N| = |1||S"}, Filtri(frm))
                            ' Not editable in the grid (the dialog's box was left unticked).
                            Clicca(frm.grFiltri, "fi_alias", "Zona", frm.fi_val1)
                            Assert.False(frm.fi_val1.Enabled)
                            Assert.Equal({"Nord"}, Dati(frm, "zona"))
                            Assert.Empty(Finestra.Messaggi)
                        End Sub)
    End Sub

    <Fact>
    Public Sub ApriFiltroMostraIValoriESalvaLaModifica()
        Finestra.Esegui(Sub()
                            Dim frm As FRMDWQVDA = Finestra.Apri("/param", "APRI;1001")
                            Assert.Equal({"2023", "2024"}, Dati(frm, "anno"))
                            frm.tsQvda.SelectedTabPageIndex = 1
                            Clicca(frm.grFiltri, "fi_alias", "Anno", frm.fi_val1)
                            Finestra.AlDialogo(Of FRMDWINFI)(Sub(f)
                                                                 Assert.Equal("Anno", f.edCampo.Text)
                                                                 Assert.Equal("C", f.cbTipo.SelectedValue)
                                                                 Assert.Equal("2023", f.edValore1.Text)
                                                                 Assert.True(f.ckFi_readonly.Checked)
                                                                 f.cbTipo.SelectedValue = "U"
                                                                 f.edValore1.Text = "2024"
                                                                 f.ckNot.Checked = True
                                                                 f.cmdOk.PerformClick()
                                                             End Sub)
                            frm.tlbApriFiltro.PerformClick()
                            Assert.Equal({"Anno|S|N| = |2024||N"}, Filtri(frm))
                            Assert.Equal({"2023"}, Dati(frm, "anno"))
                            Assert.True(frm.oCleQvda.FiltriRecordIsChanged)
                            Assert.Empty(Finestra.Messaggi)
                        End Sub)
    End Sub

    <Fact>
    Public Sub FiltroSelezionatoEdEliminaFiltro()
        Finestra.Esegui(Sub()
                            Dim frm As FRMDWQVDA = Finestra.Apri("/param", "APRI;1001")
                            NuovoFiltroZona(frm, Sub(f) f.edValore1.Text = "1")
                            NuovoFiltro(frm, frm.grPro, frm.pro_desdimd, "pro_desdimd", "Gruppo merceologico", Sub(f) f.edValore1.Text = "10")
                            Assert.Equal({"10 - Minuteria"}, Dati(frm, "gruppo_merc"))
                            frm.tsQvda.SelectedTabPageIndex = 1
                            Clicca(frm.grFiltri, "fi_alias", "Zona", frm.fi_val1)
                            frm.tlbFiltroSelezionato.PerformClick()
                            Assert.Equal({"Zona|N|N| = |1||S"}, Filtri(frm))
                            Assert.Equal(4, Dati(frm, "gruppo_merc").Count)
                            Assert.Equal({"Nord"}, Dati(frm, "zona"))
                            frm.tsQvda.SelectedTabPageIndex = 1
                            Clicca(frm.grFiltri, "fi_alias", "Zona", frm.fi_val1)
                            frm.tlbEliminaFiltro.PerformClick()
                            Assert.Empty(Filtri(frm))
                            Assert.Equal(ZONE, Dati(frm, "zona"))
                            Assert.Equal({"Eliminare la riga corrente?"}, Finestra.Messaggi)
                        End Sub)
    End Sub

    <Fact>
    Public Sub ValoriModificatiNellaGrigliaDeiFiltri()
        Finestra.Esegui(Sub()
                            Dim frm As FRMDWQVDA = Finestra.Apri("/param", "APRI;1001")
                            NuovoFiltroZona(frm, Sub(f)
                                                     f.cbTipo.SelectedValue = "T"
                                                     f.edValore1.Text = "1"
                                                     f.edValore2.Text = "2"
                                                     f.ckFi_readonly.Checked = True
                                                 End Sub)
                            Assert.Equal({"Centro", "Nord"}, Dati(frm, "zona"))
                            frm.tsQvda.SelectedTabPageIndex = 1
                            ' Value 2 of a "Compreso" filter, through the look-up (F5).
                            Clicca(frm.grFiltri, "fi_alias", "Zona", frm.fi_val2)
                            Assert.True(frm.fi_val2.Enabled)
                            AlZoom("3")
                            frm.tlbZoom.PerformClick()
                            ' Value 1 of Anno, typed; leaving the row stores it.
                            Clicca(frm.grFiltri, "fi_alias", "Anno", frm.fi_val1)
                            Assert.False(frm.fi_val2.Enabled)
                            frm.grvFiltri.SetFocusedValue("2024")
                            Clicca(frm.grFiltri, "fi_alias", "Zona", frm.fi_val1)
                            Assert.Equal({"Anno|N|N| >= |2024||N", "Zona|N|N| Compreso |1|3|N"}, Filtri(frm))
                            Assert.Equal({"2024", "1 - 3"}, Finestra.Valori(frm.grFiltri, "xx_valore"))
                            Assert.Equal({"Centro", "Nord", "Sud"}, Dati(frm, "zona"))
                            Assert.Equal({"2024"}, Dati(frm, "anno"))
                            ' F5 outside the filters: no dimension, so neither look-up nor list opens.
                            frm.edStatistica.Focus()
                            Finestra.Tasto(frm.edStatistica, Keys.F5)
                            Assert.Empty(Finestra.Messaggi)
                        End Sub)
    End Sub

    <Fact>
    Public Sub ValoreSceltoDallaTabellaDelloZoom()
        Finestra.Esegui(Sub()
                            Dim frm As FRMDWQVDA = Finestra.Apri("/param", "APRI;1001")
                            Dim voci As New List(Of String)
                            NuovoFiltroZona(frm, Sub(f)
                                                     AlZoom("2", voci)
                                                     F5(f, Sub() f.cmdOk.PerformClick())
                                                 End Sub, False)
                            Assert.Equal({"Anno|N|N| >= |2023||N", "Zona|N|N| = |2||S"}, Filtri(frm))
                            Assert.Equal({"1 - Nord", "2 - Centro", "3 - Sud", "4 - Estero"}, voci)
                            Assert.Equal({"Centro"}, Dati(frm, "zona"))
                            Assert.Empty(Finestra.Messaggi)
                        End Sub)
    End Sub

    <Fact>
    Public Sub ValoreSceltoDallaListaDellaDimensione()
        Finestra.Esegui(Sub()
                            Dim frm As FRMDWQVDA = Finestra.Apri("/param", "APRI;1001")
                            ' Classe cliente (94): the list of TABAEXT. Customers of class B are in zones 1 and 4.
                            Dim voci As New List(Of String)
                            NuovoFiltro(frm, frm.grCliFor, frm.cli_desdimd, "cli_desdimd", "Classe cliente",
                                        Sub(f)
                                            AllaLista(1, voci)
                                            F5(f, Sub() f.cmdOk.PerformClick())
                                        End Sub, False)
                            Assert.Equal({"Anno|N|N| >= |2023||N", "Classe cliente|N|N| = |B||S"}, Filtri(frm))
                            Assert.Equal({"A;Classe A", "B;Classe B", "C;Classe C"}, voci)
                            Assert.Equal({"Estero", "Nord"}, Dati(frm, "zona"))
                            ' A list of tb_valtipo stored with a trailing line break keeps its entries, in the dialog and in tab 2
                            ' (the window reads TABDIME when it opens, so it is opened again).
                            Finestra.Sql("UPDATE tabdime SET tb_valtipo = tb_valtipo || @p0 WHERE tb_coddimd = 21", vbCrLf)
                            frm = Finestra.Riapri("/param", "APRI;1001")
                            Dim tipi As New List(Of String)
                            NuovoFiltro(frm, frm.grCliFor, frm.cli_desdimd, "cli_desdimd", "Tipo conto",
                                        Sub(f)
                                            AllaLista(0, tipi)
                                            F5(f, Sub() f.cmdOk.PerformClick())
                                        End Sub, False)
                            frm.tsQvda.SelectedTabPageIndex = 1
                            Clicca(frm.grFiltri, "fi_alias", "Tipo conto", frm.fi_val1)
                            AllaLista(1, tipi)
                            frm.tlbZoom.PerformClick()
                            Assert.Equal({"C;Cliente", "F;Fornitore", "C;Cliente", "F;Fornitore"}, tipi)
                            Assert.Equal({"Anno|N|N| >= |2023||N", "Tipo conto|N|N| = |F||S"}, Filtri(frm))
                            Assert.Empty(Finestra.Messaggi)
                        End Sub)
    End Sub

    <Fact>
    Public Sub ValoriNonValidiRifiutatiDallaFinestraDelFiltro()
        Finestra.Esegui(Sub()
                            Dim frm As FRMDWQVDA = Finestra.Apri("/param", "APRI;1001")
                            Dim Rifiuta = Sub(f As FRMDWINFI, strValore As String)
                                              f.edValore1.Text = strValore
                                              f.edValore1_Validated(f.edValore1, EventArgs.Empty)
                                              Assert.Equal("", f.edValore1.Text)
                                              f.cmdOk.PerformClick()
                                              Assert.True(f.Visible)
                                              f.cmdAnnulla.PerformClick()
                                          End Sub
                            NuovoFiltro(frm, frm.grPer, frm.per_desdimd, "per_desdimd", "Anno", Sub(f) Rifiuta(f, "duemila"))
                            NuovoFiltro(frm, frm.grPer, frm.per_desdimd, "per_desdimd", "Data documento", Sub(f) Rifiuta(f, "31 febbraio"))
                            Assert.Equal({"Valore 1 non è valido.", "Valore obbligatorio.", "Valore 1 non è valido.", "Valore obbligatorio."}, Finestra.Messaggi)
                            Assert.Equal({"Anno|N|N| >= |2023||N"}, Filtri(frm))
                            Assert.Equal({"2023", "2024"}, Dati(frm, "anno"))
                        End Sub)
    End Sub

    <Fact>
    Public Sub OperazioniDellaFinestraECondizioniMemorizzate()
        Dim cle As New CLEDWQVDA
        cle.nInfiEditmode = enInfiEditMode.nEm_newfiltro
        For Each strCodice As String In {"U", "Z", "A", "B", "C", "D", "L", "T"}
            cle.lInfiCoddimd = 10
            cle.AggioFiltri("N", "N", strCodice, "1", "2", "1", "", False, False, "", "", False)
        Next
        Dim righe As List(Of DataRow) = cle.dsDwfiltShared.Tables("DWFILT").Rows.Cast(Of DataRow).ToList()
        Assert.Equal({" = ", " <> ", " > ", " < ", " >= ", " <= ", " Like ", " Compreso "}, righe.Select(Function(r) CStr(r("fi_tipocond"))))
        Assert.Equal({"U", "Z", "A", "B", "C", "D", "L", "T"}, righe.Select(Function(r) cle.GetCodFromVal(CStr(r("fi_tipocond")))))
        ' Value 2 only for "Compreso"; the rows are numbered in turn.
        Assert.Equal({"", "", "", "", "", "", "", "2"}, righe.Select(Function(r) CStr(r("fi_val2"))))
        Assert.Equal(Enumerable.Range(1, 8), righe.Select(Function(r) CInt(r("fi_progr"))))
    End Sub

    <Fact>
    Public Sub DateScritteEDateRelative()
        Finestra.Esegui(Sub()
                            Dim frm As FRMDWQVDA = Finestra.Apri("/param", "APRI;1001")
                            ' A relative date cannot be edited in the grid: refused, nothing stored.
                            NuovoFiltro(frm, frm.grPer, frm.per_desdimd, "per_desdimd", "Data documento",
                                        Sub(f)
                                            f.cbTipo.SelectedValue = "T"
                                            f.edValore1.Text = New Date(2024, 1, 1).ToShortDateString()
                                            f.ckData2.Checked = True
                                            f.cbData2.SelectedIndex = 0
                                            f.ckFi_readonly.Checked = True
                                            f.cmdOk.PerformClick()
                                            Assert.True(f.Visible)
                                            f.ckFi_readonly.Checked = False
                                        End Sub)
                            Assert.Equal({"Il flag 'Valori del filtro modificabili direttamente in griglia' è selezionabile sono quando non è selezionato 'Data parametrica'"},
                                         Finestra.Messaggi)
                            ' The typed date is stored as yyyy-MM-dd, the relative one as its label, worked out when the query runs.
                            Assert.Equal({"Anno|N|N| >= |2023||N", "Data documento|N|N| Compreso |2024-01-01|Data odierna|S"}, Filtri(frm))
                            Assert.Equal({"2024"}, Dati(frm, "anno"))
                        End Sub)
    End Sub

    <Fact>
    Public Sub PiuFiltriSulloStessoCampoValgonoInsieme()
        Finestra.Esegui(Sub()
                            Dim frm As FRMDWQVDA = Finestra.Apri("/param", "APRI;1001")
                            NuovoFiltro(frm, frm.grPer, frm.per_desdimd, "per_desdimd", "Anno",
                                        Sub(f)
                                            f.cbTipo.SelectedValue = "D"
                                            f.edValore1.Text = "2023"
                                        End Sub)
                            Assert.Equal({"Sul campo |Anno| sono impostati |2| filtri: i dati devono rispettarli tutti."}, Finestra.Messaggi)
                            Assert.Equal({"2023"}, Dati(frm, "anno"))
                        End Sub)
    End Sub

End Class
