''' <summary>
''' The life cycle of a statistic (issue 3), each job started from the window: Nuovo, choice of facts and dimensions,
''' Salva, Apri, Cancella, Ripristina, and the refusals of Salva.
''' </summary>
Public Class StatisticaTest

#Region "Aiuti"
    ''' <summary>The DataGridView the grid stand-in draws on.</summary>
    Private Shared Function Vista(ByVal gr As NTSGrid) As DataGridView
        Return gr.Controls.OfType(Of DataGridView)().First()
    End Function

    ''' <summary>The values of a field in the rows the grid shows, in order.</summary>
    Private Shared Function Valori(ByVal gr As NTSGrid, ByVal strCampo As String) As List(Of String)
        Return Vista(gr).Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(CType(r.DataBoundItem, DataRowView)(strCampo))).ToList()
    End Function

    ''' <summary>As the user: focuses the cell of column col in the row whose strCampo is strChiave, puts the value in it
    ''' and leaves the row (the grid then raises NTSBeforeRowUpdate).</summary>
    Private Shared Sub Imposta(ByVal gr As NTSGrid, ByVal grv As NTSGridView, ByVal strCampo As String, ByVal strChiave As String,
                               ByVal col As NTSGridColumn, ByVal oValore As Object)
        Dim dgv As DataGridView = Vista(gr)
        Dim n As Integer = Valori(gr, strCampo).IndexOf(strChiave)
        Assert.True(n >= 0, strChiave & " non e' nella griglia")
        Dim nCol As Integer = dgv.Columns.Cast(Of DataGridViewColumn).First(Function(c) c.Tag Is col).Index
        dgv.CurrentCell = dgv.Rows(n).Cells(nCol)
        grv.SetFocusedValue(oValore)
        dgv.CurrentCell = dgv.Rows(If(n = 0, 1, 0)).Cells(nCol)
        Application.DoEvents()
    End Sub

    ''' <summary>Nuovo from the toolbar, choosing scenario nScenario in FRMDWSSCE.</summary>
    Private Shared Sub Nuovo(ByVal frm As FRMDWQVDA, ByVal nScenario As Integer)
        Finestra.AlDialogo(Of FRMDWSSCE)(Sub(f)
                                             f.cbScenario.SelectedValue = CStr(nScenario)
                                             f.cmdOk.PerformClick()
                                         End Sub)
        frm.tlbNuovo.PerformClick()
    End Sub

    ''' <summary>Apri from the toolbar, choosing scenario and statistic in FRMDWOPEN.</summary>
    Private Shared Sub Apri(ByVal frm As FRMDWQVDA, ByVal nScenario As Integer, ByVal nStatistica As Integer)
        Finestra.AlDialogo(Of FRMDWOPEN)(Sub(f)
                                             f.cbScenario.SelectedValue = CStr(nScenario)
                                             f.cbStatistica.SelectedValue = CStr(nStatistica)
                                             f.cmdOk.PerformClick()
                                         End Sub)
        frm.tlbApri.PerformClick()
    End Sub

    ''' <summary>Salva from the toolbar; FRMDWAGGG is closed with Ok, after azione (when given) has set it.</summary>
    Private Shared Sub Salva(ByVal frm As FRMDWQVDA, Optional ByVal azione As Action(Of FRMDWAGGG) = Nothing)
        Finestra.AlDialogo(Of FRMDWAGGG)(Sub(f)
                                             If azione IsNot Nothing Then azione(f)
                                             f.cmdOk.PerformClick()
                                         End Sub)
        frm.tlbSalva.PerformClick()
    End Sub

    ''' <summary>The rows of a query on the test database, their values joined by "|".</summary>
    Private Shared Function Leggi(ByVal strSQL As String) As List(Of String)
        Dim righe As New List(Of String)
        Using cn As New Npgsql.NpgsqlConnection(New CLE__APP().Db.Connessione)
            cn.Open()
            Using cmd As New Npgsql.NpgsqlCommand(strSQL, cn), rd As Npgsql.NpgsqlDataReader = cmd.ExecuteReader()
                While rd.Read()
                    righe.Add(String.Join("|", Enumerable.Range(0, rd.FieldCount).Select(Function(i) CStr(rd(i)).Trim)))
                End While
            End Using
        End Using
        Return righe
    End Function

    ''' <summary>The choices shown in a grid: code:selected valcombo order of each chosen row.</summary>
    Private Shared Function Scelte(ByVal gr As NTSGrid, ByVal p As String) As List(Of String)
        Return Vista(gr).Rows.Cast(Of DataGridViewRow).Select(Function(r) CType(r.DataBoundItem, DataRowView)).
            Where(Function(r) CStr(r("xx_" & p & "selez")) = "S").
            Select(Function(r) CStr(r(p & "_coddimd")) & ":" & CStr(r("xx_" & p & "valcombo")) & CStr(r("xx_" & p & "order"))).ToList()
    End Function
#End Region

    <Fact>
    Public Sub NuovoMostraFattiEDimensioniDelloScenario()
        Finestra.Esegui(Sub()
                            Dim frm As FRMDWQVDA = Finestra.Apri()
                            Nuovo(frm, 9)
                            Assert.Equal(0, frm.tsQvda.SelectedTabPageIndex)
                            Assert.True(frm.grDati.Visible)
                            Assert.Equal({"Numero righe documento", "Quantita' venduta", "Fatturato", "Costo del venduto", "Margine"},
                                         Valori(frm.grDati, "dat_desdimd"))
                            Assert.Equal({"Anno", "Trimestre", "Mese", "Data documento"}, Valori(frm.grPer, "per_desdimd"))
                            Assert.Contains("Zona", Valori(frm.grCliFor, "cli_desdimd"))
                            Assert.Contains("Gruppo merceologico", Valori(frm.grPro, "pro_desdimd"))
                            Assert.Contains("Tipo documento", Valori(frm.grDocu, "doc_desdimd"))
                            Assert.DoesNotContain("Stato riga ordine", Valori(frm.grDocu, "doc_desdimd"))
                            Assert.Empty(Finestra.Messaggi)
                        End Sub)
    End Sub

    <Fact>
    Public Sub UnoScenarioNonAttivoNonSiSceglie()
        Finestra.Esegui(Sub()
                            Dim frm As FRMDWQVDA = Finestra.Apri()
                            Finestra.AlDialogo(Of FRMDWSSCE)(Sub(f)
                                                                 f.cbScenario.SelectedValue = "2"
                                                                 f.cmdOk.PerformClick()
                                                             End Sub)
                            frm.tlbNuovo.PerformClick()
                            Assert.Equal({"Lo scenario |2 - Giacenze di magazzino| non e' attivo."}, Finestra.Messaggi)
                            Assert.Equal(1, frm.oCleQvda.nTipoScenario)
                            Assert.Contains("Numero righe ordine", Valori(frm.grDati, "dat_desdimd"))
                        End Sub)
    End Sub

    <Fact>
    Public Sub ScegliereFattiDimensioniDescrizioneEImpostazioni()
        Finestra.Esegui(Sub()
                            Dim frm As FRMDWQVDA = Finestra.Apri()
                            Nuovo(frm, 9)
                            Imposta(frm.grDati, frm.grvDati, "dat_desdimd", "Fatturato", frm.xx_datselez, "S")
                            Imposta(frm.grCliFor, frm.grvCliFor, "cli_desdimd", "Zona", frm.xx_cliselez, "S")
                            Imposta(frm.grCliFor, frm.grvCliFor, "cli_desdimd", "Zona", frm.xx_clivalcombo, "D")
                            Imposta(frm.grPer, frm.grvPer, "per_desdimd", "Mese", frm.xx_perselez, "S")
                            Imposta(frm.grPer, frm.grvPer, "per_desdimd", "Anno", frm.xx_perselez, "S")
                            Imposta(frm.grPer, frm.grvPer, "per_desdimd", "Mese", frm.xx_perselez, "N")
                            frm.edFiltro.Text = "fatt"
                            frm.cmdFiltro.PerformClick()
                            Assert.Equal({"Fatturato"}, Valori(frm.grDati, "dat_desdimd"))
                            frm.edStatistica.Text = "Fatturato per zona"
                            Finestra.AlDialogo(Of FRMDWALIM)(Sub(f)
                                                                 f.ckMultid.Checked = True
                                                                 f.edDwimnote.Text = "Nota di prova"
                                                                 f.cmdOk.PerformClick()
                                                             End Sub)
                            frm.cmdDatiTestata.PerformClick()
                            Dim bMultid As Boolean = False, strNote As String = ""
                            Finestra.AlDialogo(Of FRMDWALIM)(Sub(f)
                                                                 bMultid = f.ckMultid.Checked
                                                                 strNote = f.edDwimnote.Text
                                                                 f.cmdAnnulla.PerformClick()
                                                             End Sub)
                            frm.cmdDatiTestata.PerformClick()
                            Assert.True(bMultid)
                            Assert.Equal("Nota di prova", strNote)

                            Dim dt As DataTable = frm.oCleQvda.dsTabdimeShared.Tables("TABDIME")
                            Dim Scelti = Function() dt.Select("xx_selez = 'S' OR xx_order <> ''", "tb_coddimd").Select(
                                             Function(r) r("tb_coddimd") & ":" & r("xx_selez") & r("xx_valcombo") & r("xx_order"))
                            Assert.Equal({"3:SC", "10:SC3", "22:SD1"}, Scelti())
                            Assert.Equal("Fatturato per zona", CStr(frm.oCleQvda.dsQvdaShared.Tables("DWQVDA").Rows(0)("xx_statistica")))
                            Assert.Empty(Finestra.Messaggi)
                        End Sub)
    End Sub

    <Fact>
    Public Sub SalvaScriveUnNuovoNumeroPoiAggiornaLaStessaStatistica()
        Finestra.Esegui(Sub()
                            Dim frm As FRMDWQVDA = Finestra.Apri()
                            Nuovo(frm, 9)
                            Imposta(frm.grDati, frm.grvDati, "dat_desdimd", "Fatturato", frm.xx_datselez, "S")
                            Imposta(frm.grCliFor, frm.grvCliFor, "cli_desdimd", "Zona", frm.xx_cliselez, "S")
                            frm.edStatistica.Text = "Fatturato per zona"
                            Finestra.AlDialogo(Of FRMDWALIM)(Sub(f)
                                                                 f.edDwimnote.Text = "Nota"
                                                                 f.cmdOk.PerformClick()
                                                             End Sub)
                            frm.cmdDatiTestata.PerformClick()
                            Dim strNumero As String = "", bNuovo As Boolean = False
                            Salva(frm, Sub(f)
                                           strNumero = f.edNumord.Text
                                           bNuovo = f.opStatistica1.Checked
                                       End Sub)
                            Assert.Equal("1003", strNumero)
                            Assert.True(bNuovo)
                            Assert.Equal({"Confermare l'inserimento della nuova statistica?"}, Finestra.Messaggi)
                            Assert.Equal({"1003|Fatturato per zona|9|Nota"}, Leggi("SELECT tb_coddwim, tb_desdwim, tb_dwscenario, tb_dwimnote FROM tabdwim WHERE tb_coddwim = 1003"))
                            Assert.Equal({"3|S|C|", "22|S|E|1"}, Leggi("SELECT dm_coddimd, dm_selez, dm_valcombo, dm_order FROM dwimdim WHERE dm_coddwim = 1003 ORDER BY dm_coddimd"))

                            frm.edStatistica.Text = "Fatturato per zona e anno"
                            Imposta(frm.grPer, frm.grvPer, "per_desdimd", "Anno", frm.xx_perselez, "S")
                            Dim bAggiorna As Boolean = False
                            Salva(frm, Sub(f) bAggiorna = f.opStatistica0.Checked)
                            Assert.True(bAggiorna)
                            Assert.Equal({"1003|Fatturato per zona e anno"}, Leggi("SELECT tb_coddwim, tb_desdwim FROM tabdwim WHERE tb_coddwim >= 1003"))
                            Assert.Equal({"3|S|C|", "10|S|C|2", "22|S|E|1"}, Leggi("SELECT dm_coddimd, dm_selez, dm_valcombo, dm_order FROM dwimdim WHERE dm_coddwim = 1003 ORDER BY dm_coddimd"))
                            Assert.Single(Finestra.Messaggi)
                        End Sub)
    End Sub

    <Fact>
    Public Sub ApriElencaLeStatisticheDelloScenarioERipristinaLeScelte()
        Finestra.Esegui(Sub()
                            Dim frm As FRMDWQVDA = Finestra.Apri()
                            Dim perCodice As List(Of String) = Nothing, perDescrizione As List(Of String) = Nothing
                            Finestra.AlDialogo(Of FRMDWOPEN)(Sub(f)
                                                                 f.ckOrdinamento.Checked = False
                                                                 f.cbScenario.SelectedValue = "9"
                                                                 perCodice = f.dttDwim.Rows.Cast(Of DataRow).Select(Function(r) CStr(r("val"))).ToList()
                                                                 f.ckOrdinamento.Checked = True
                                                                 perDescrizione = f.dttDwim.Rows.Cast(Of DataRow).Select(Function(r) CStr(r("val"))).ToList()
                                                                 f.cbStatistica.SelectedValue = "1002"
                                                                 f.cmdOk.PerformClick()
                                                             End Sub)
                            frm.tlbApri.PerformClick()
                            Assert.Equal({"1001 - Fatturato per zona e gruppo", "1002 - Costo e margine per articolo"}, perCodice)
                            Assert.Equal({"1002 - Costo e margine per articolo", "1001 - Fatturato per zona e gruppo"}, perDescrizione)
                            Assert.Equal("Costo e margine per articolo", frm.edStatistica.Text)
                            Assert.Equal({"4:C", "5:C"}, Scelte(frm.grDati, "dat"))
                            Assert.Equal({"30:F1"}, Scelte(frm.grPro, "pro"))
                            Assert.Empty(Scelte(frm.grCliFor, "cli"))
                            Dim strNote As String = ""
                            Finestra.AlDialogo(Of FRMDWALIM)(Sub(f)
                                                                 strNote = f.edDwimnote.Text
                                                                 f.cmdAnnulla.PerformClick()
                                                             End Sub)
                            frm.cmdDatiTestata.PerformClick()
                            Assert.Equal("Confronto dei costi", strNote)
                            Assert.Empty(Finestra.Messaggi)
                        End Sub)
    End Sub

    <Fact>
    Public Sub CancellaDopoLaConfermaToglieLaStatisticaDalDbEDallElenco()
        Finestra.Esegui(Sub()
                            Dim frm As FRMDWQVDA = Finestra.Apri()
                            Apri(frm, 9, 1001)
                            Finestra.Risposte.Enqueue(DialogResult.No)
                            frm.tlbCancella.PerformClick()
                            Assert.Single(Leggi("SELECT 1 FROM tabdwim WHERE tb_coddwim = 1001"))
                            Apri(frm, 9, 1001)
                            frm.tlbCancella.PerformClick()
                            Assert.Equal({"Eliminare la statistica?", "Eliminare la statistica?"}, Finestra.Messaggi)
                            Assert.Empty(Leggi("SELECT 1 FROM tabdwim WHERE tb_coddwim = 1001"))
                            Assert.Empty(Leggi("SELECT 1 FROM dwimdim WHERE dm_coddwim = 1001 UNION ALL SELECT 1 FROM dwfilt WHERE fi_coddwim = 1001"))
                            Assert.False(frm.tlbSalva.Enabled)
                            Dim elenco As List(Of String) = Nothing
                            Finestra.AlDialogo(Of FRMDWOPEN)(Sub(f)
                                                                 f.cbScenario.SelectedValue = "9"
                                                                 elenco = f.dttDwim.Rows.Cast(Of DataRow).Select(Function(r) CStr(r("cod"))).ToList()
                                                                 f.cmdAnnulla.PerformClick()
                                                             End Sub)
                            frm.tlbApri.PerformClick()
                            Assert.Equal({"1002"}, elenco)
                        End Sub)
    End Sub

    <Fact>
    Public Sub RipristinaDopoLaConfermaLasciaLeModificheNonSalvate()
        Finestra.Esegui(Sub()
                            Dim frm As FRMDWQVDA = Finestra.Apri()
                            Apri(frm, 9, 1001)
                            frm.edStatistica.Text = "Modificata"
                            Imposta(frm.grDati, frm.grvDati, "dat_desdimd", "Fatturato", frm.xx_datselez, "N")
                            Finestra.Risposte.Enqueue(DialogResult.No)
                            frm.tlbRipristina.PerformClick()
                            Assert.True(frm.tlbSalva.Enabled)
                            Assert.Equal("Modificata", frm.edStatistica.Text)
                            frm.tlbRipristina.PerformClick()
                            Assert.Equal({"Ripristinare le modifiche apportate?", "Ripristinare le modifiche apportate?"}, Finestra.Messaggi)
                            Assert.False(frm.tlbSalva.Enabled)
                            Assert.False(frm.pnQvda.Visible)
                            Apri(frm, 9, 1001)
                            Assert.Equal("Fatturato per zona e gruppo", frm.edStatistica.Text)
                            Assert.Equal({"3:C", "5:C"}, Scelte(frm.grDati, "dat"))
                            Assert.Equal(2, Finestra.Messaggi.Count)
                        End Sub)
    End Sub

    <Fact>
    Public Sub SalvaRifiutaSenzaFattiSenzaDimensioniEConNumeroZero()
        Finestra.Esegui(Sub()
                            Dim frm As FRMDWQVDA = Finestra.Apri()
                            Nuovo(frm, 9)
                            frm.edStatistica.Text = "Prova"
                            frm.tlbSalva.PerformClick()
                            Imposta(frm.grDati, frm.grvDati, "dat_desdimd", "Fatturato", frm.xx_datselez, "S")
                            frm.tlbSalva.PerformClick()
                            Imposta(frm.grCliFor, frm.grvCliFor, "cli_desdimd", "Zona", frm.xx_cliselez, "S")
                            Dim bAperto As Boolean = False
                            Finestra.AlDialogo(Of FRMDWAGGG)(Sub(f)
                                                                 f.edNumord.Text = "0"
                                                                 f.cmdOk.PerformClick()
                                                                 f.edNumord.Text = "1001"
                                                                 f.cmdOk.PerformClick()
                                                                 bAperto = f.Visible
                                                                 f.cmdAnnulla.PerformClick()
                                                             End Sub)
                            frm.tlbSalva.PerformClick()
                            Assert.True(bAperto)
                            Assert.Equal({"Selezionare almeno un Facts.", "Selezionare almeno un elemento per la statistica.",
                                          "Confermare l'inserimento della nuova statistica?", "Attenzione!" & vbCrLf & "Indicare un codice statistica valido.",
                                          "Il codice statistica |1001| e' gia' utilizzato."}, Finestra.Messaggi)
                            Assert.Equal(3, Leggi("SELECT 1 FROM tabdwim").Count)
                            Assert.True(frm.tlbSalva.Enabled)
                        End Sub)
    End Sub

    <Fact>
    Public Sub UnaStatisticaStandardNonSiAggiornaMaSiSalvaComeNuova()
        Finestra.Esegui(Sub()
                            Dim frm As FRMDWQVDA = Finestra.Apri()
                            Apri(frm, 1, 1)
                            frm.edStatistica.Text = "Ordinato per cliente"
                            Salva(frm)
                            Assert.Single(Finestra.Messaggi)
                            Assert.StartsWith("La statistica |1| e' una statistica standard", Finestra.Messaggi(0))
                            Assert.Equal({"Ordinato per cliente e mese"}, Leggi("SELECT tb_desdwim FROM tabdwim WHERE tb_coddwim = 1"))
                            Dim strNumero As String = ""
                            Salva(frm, Sub(f)
                                           f.opStatistica1.Checked = True
                                           strNumero = f.edNumord.Text
                                       End Sub)
                            Assert.Equal("1003", strNumero)
                            Assert.Equal({"1|Ordinato per cliente e mese", "1003|Ordinato per cliente"}, Leggi("SELECT tb_coddwim, tb_desdwim FROM tabdwim WHERE tb_dwscenario = 1 ORDER BY 1"))
                            Assert.Equal(Leggi("SELECT dm_coddimd, dm_selez, dm_valcombo, dm_order FROM dwimdim WHERE dm_coddwim = 1 ORDER BY 1"),
                                         Leggi("SELECT dm_coddimd, dm_selez, dm_valcombo, dm_order FROM dwimdim WHERE dm_coddwim = 1003 ORDER BY 1"))
                        End Sub)
    End Sub

End Class
