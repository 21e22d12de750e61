''' <summary>
''' The life cycle of a statistic, each job started from the window: Nuovo, choice of facts and dimensions,
''' Salva, Apri, Cancella, Ripristina, and the refusals of Salva.
''' </summary>
Public Class StatisticaTest

#Region "Aiuti"
    ''' <summary>The choices shown in a grid: code:selected valcombo order of each chosen row.</summary>
    Private Shared Function Scelte(ByVal gr As NTSGrid, ByVal p As String) As List(Of String)
        ' Finestra.Vista gives the DataGridView behind the NTSGrid. Each row's bound DataRowView
        ' is read, and rows whose xx_<p>selez is "S" are kept in grid order. Each kept row becomes
        ' its code, a colon, then valcombo followed by order. With p = "pro", a ticked row of code
        ' 30, valcombo F and order 1 gives "30:F1"; a ticked fact with no order gives "4:C".
        Return Finestra.Vista(gr).Rows.Cast(Of DataGridViewRow).Select(Function(r) CType(r.DataBoundItem, DataRowView)).
            Where(Function(r) CStr(r("xx_" & p & "selez")) = "S").
            Select(Function(r) CStr(r(p & "_coddimd")) & ":" & CStr(r("xx_" & p & "valcombo")) & CStr(r("xx_" & p & "order"))).ToList()
    End Function

    ''' <summary>Nuovo on scenario 9, with fact Fatturato and dimension Zona ticked.</summary>
    Private Shared Function NuovaFatturatoPerZona() As FRMDWQVDA
        ' Starts from a fresh window on scenario 9 and ticks one fact and one dimension, the least
        ' that Salva accepts without a refusal, so the tests that save can begin from here.
        Dim frm As FRMDWQVDA = Finestra.Apri()
        Finestra.Nuovo(frm, 9)
        Finestra.Imposta(frm.grDati, frm.grvDati, "dat_desdimd", "Fatturato", frm.xx_datselez, "S")
        Finestra.Imposta(frm.grCliFor, frm.grvCliFor, "cli_desdimd", "Zona", frm.xx_cliselez, "S")
        Return frm
    End Function
#End Region

    <Fact>
    Public Sub NuovoMostraFattiEDimensioniDelloScenario()
        Finestra.Esegui(Sub()
                            Dim frm As FRMDWQVDA = Finestra.Apri()
                            Finestra.Nuovo(frm, 9)
                            ' Nuovo leaves the first tab selected. The fact list below is in the
                            ' scenario's order, and Stato riga ordine is not offered among the
                            ' document dimensions of scenario 9.
                            Assert.Equal(0, frm.tsQvda.SelectedTabPageIndex)
                            Assert.True(frm.grDati.Visible)
                            Assert.Equal({"Numero righe documento", "Quantita' venduta", "Fatturato", "Costo del venduto", "Margine"},
                                         Finestra.Valori(frm.grDati, "dat_desdimd"))
                            Assert.Equal({"Anno", "Trimestre", "Mese", "Data documento"}, Finestra.Valori(frm.grPer, "per_desdimd"))
                            Assert.Contains("Zona", Finestra.Valori(frm.grCliFor, "cli_desdimd"))
                            Assert.Contains("Gruppo merceologico", Finestra.Valori(frm.grPro, "pro_desdimd"))
                            Assert.Contains("Tipo documento", Finestra.Valori(frm.grDocu, "doc_desdimd"))
                            Assert.DoesNotContain("Stato riga ordine", Finestra.Valori(frm.grDocu, "doc_desdimd"))
                            Assert.Empty(Finestra.Messaggi)
                        End Sub)
    End Sub

    <Fact>
    Public Sub UnoScenarioNonAttivoNonSiSceglie()
        Finestra.Esegui(Sub()
                            Dim frm As FRMDWQVDA = Finestra.Apri()
                            ' Scenario 2 is refused with one message and the window keeps scenario
                            ' type 1. The facts grid then holds Numero righe ordine, which the
                            ' scenario 9 list in the test above does not have.
                            Finestra.Nuovo(frm, 2)
                            Assert.Equal({"Lo scenario |2 - Giacenze di magazzino| non e' attivo."}, Finestra.Messaggi)
                            Assert.Equal(1, frm.oCleQvda.nTipoScenario)
                            Assert.Contains("Numero righe ordine", Finestra.Valori(frm.grDati, "dat_desdimd"))
                        End Sub)
    End Sub

    <Fact>
    Public Sub ScegliereFattiDimensioniDescrizioneEImpostazioni()
        Finestra.Esegui(Sub()
                            Dim frm As FRMDWQVDA = NuovaFatturatoPerZona()
                            ' Changes Zona's valcombo to D while it stays ticked; the TABDIME
                            ' check below sees it as 22:SD1.
                            Finestra.Imposta(frm.grCliFor, frm.grvCliFor, "cli_desdimd", "Zona", frm.xx_clivalcombo, "D")
                            ' Mese and then Anno are ticked after Zona, and Mese is then unticked.
                            ' Zona keeps order 1 and Anno keeps order 3, because unticking Mese
                            ' does not renumber the others in TABDIME.
                            Finestra.Imposta(frm.grPer, frm.grvPer, "per_desdimd", "Mese", frm.xx_perselez, "S")
                            Finestra.Imposta(frm.grPer, frm.grvPer, "per_desdimd", "Anno", frm.xx_perselez, "S")
                            Finestra.Imposta(frm.grPer, frm.grvPer, "per_desdimd", "Mese", frm.xx_perselez, "N")
                            ' The filter finds Fatturato from "fatt" despite the capital F, so the
                            ' match ignores case. It narrows the rows shown, not the choices
                            ' already made.
                            frm.edFiltro.Text = "fatt"
                            frm.cmdFiltro.PerformClick()
                            Assert.Equal({"Fatturato"}, Finestra.Valori(frm.grDati, "dat_desdimd"))
                            frm.edStatistica.Text = "Fatturato per zona"
                            ' AltreImpostazioni runs the lambda on the other-settings dialog; here
                            ' it sets ckMultid, ckSolofsel and the note.
                            Finestra.AltreImpostazioni(frm, Sub(f)
                                                                f.ckMultid.Checked = True
                                                                f.ckSolofsel.Checked = True
                                                                f.edDwimnote.Text = "Nota di prova"
                                                            End Sub)
                            ' With a calculated column the flag can no longer change, but it still loads as stored.
                            Finestra.NuovaColonna(frm, "doppio", "fatturato", "+", "fatturato", "N")
                            frm.tsQvda.SelectedTabPageIndex = 0
                            Dim bMultid As Boolean = False, bSolofsel As Boolean = False, strNote As String = ""
                            ' The dialog is opened again with False only to read the values back.
                            ' All three still hold what was set before the calculated column was
                            ' added.
                            Finestra.AltreImpostazioni(frm, Sub(f)
                                                                bMultid = f.ckMultid.Checked
                                                                bSolofsel = f.ckSolofsel.Checked
                                                                strNote = f.edDwimnote.Text
                                                            End Sub, False)
                            Assert.True(bMultid)
                            Assert.True(bSolofsel)
                            Assert.Equal("Nota di prova", strNote)

                            ' TABDIME in dsTabdimeShared holds the choices of every grid in one
                            ' table. Scelti keeps the rows that are ticked or hold an order,
                            ' sorted by code, as code:selez followed by valcombo and order.
                            Dim dt As DataTable = frm.oCleQvda.dsTabdimeShared.Tables("TABDIME")
                            Dim Scelti = Function() dt.Select("xx_selez = 'S' OR xx_order <> ''", "tb_coddimd").Select(
                                             Function(r) r("tb_coddimd") & ":" & r("xx_selez") & r("xx_valcombo") & r("xx_order"))
                            ' Fatturato is 3:SC, Anno is 10:SC3 and Zona is 22:SD1. Mese is
                            ' missing, so unticking it also cleared its order.
                            Assert.Equal({"3:SC", "10:SC3", "22:SD1"}, Scelti())
                            ' The description typed in edStatistica is copied to xx_statistica of
                            ' the first DWQVDA row.
                            Assert.Equal("Fatturato per zona", CStr(frm.oCleQvda.dsQvdaShared.Tables("DWQVDA").Rows(0)("xx_statistica")))
                            Assert.Empty(Finestra.Messaggi)
                        End Sub)
    End Sub

    <Fact>
    Public Sub SalvaScriveUnNuovoNumeroPoiAggiornaLaStessaStatistica()
        Finestra.Esegui(Sub()
                            Dim frm As FRMDWQVDA = NuovaFatturatoPerZona()
                            frm.edStatistica.Text = "Fatturato per zona"
                            Finestra.AltreImpostazioni(frm, Sub(f) f.edDwimnote.Text = "Nota")
                            Dim strNumero As String = "", bNuovo As Boolean = False
                            ' Finestra.Salva runs the lambda on the save dialog, so the test sees
                            ' the number and the option that the dialog proposes.
                            Finestra.Salva(frm, Sub(f)
                                           strNumero = f.edNumord.Text
                                           bNuovo = f.opStatistica1.Checked
                                       End Sub)
                            ' 1003 is proposed, the first code after the stored 1001 and 1002,
                            ' with the new-statistic option chosen.
                            Assert.Equal("1003", strNumero)
                            Assert.True(bNuovo)
                            Assert.Equal({"Confermare l'inserimento della nuova statistica?"}, Finestra.Messaggi)
                            Assert.Equal({"1003|Fatturato per zona|9|Nota"}, Finestra.Leggi("SELECT tb_coddwim, tb_desdwim, tb_dwscenario, tb_dwimnote FROM tabdwim WHERE tb_coddwim = 1003"))
                            ' Only the two ticked rows are written: Fatturato with valcombo C and
                            ' no order, and Zona with valcombo E and order 1, although no valcombo
                            ' was set for Zona in this test.
                            Assert.Equal({"3|S|C|", "22|S|E|1"}, Finestra.Leggi("SELECT dm_coddimd, dm_selez, dm_valcombo, dm_order FROM dwimdim WHERE dm_coddwim = 1003 ORDER BY dm_coddimd"))

                            frm.edStatistica.Text = "Fatturato per zona e anno"
                            Finestra.Imposta(frm.grPer, frm.grvPer, "per_desdimd", "Anno", frm.xx_perselez, "S")
                            Dim bAggiorna As Boolean = False
                            ' On the second Salva, the dialog proposes updating the same statistic
                            ' through opStatistica0.
                            Finestra.Salva(frm, Sub(f) bAggiorna = f.opStatistica0.Checked)
                            Assert.True(bAggiorna)
                            ' The query from 1003 upward finds one row, so the update rewrote that
                            ' row instead of adding another. Anno joins with order 2, after Zona.
                            Assert.Equal({"1003|Fatturato per zona e anno"}, Finestra.Leggi("SELECT tb_coddwim, tb_desdwim FROM tabdwim WHERE tb_coddwim >= 1003"))
                            Assert.Equal({"3|S|C|", "10|S|C|2", "22|S|E|1"}, Finestra.Leggi("SELECT dm_coddimd, dm_selez, dm_valcombo, dm_order FROM dwimdim WHERE dm_coddwim = 1003 ORDER BY dm_coddimd"))
                            ' The update adds no message; the insert confirmation is still the
                            ' only one.
                            Assert.Single(Finestra.Messaggi)
                        End Sub)
    End Sub

    <Fact>
    Public Sub DopoSalvaLaDescrizioneInvariataNonChiedeDiSalvareAncora()
        Finestra.Esegui(Sub()
                            Dim frm As FRMDWQVDA = NuovaFatturatoPerZona()
                            ' As the user: types the description and saves, the description box keeping the focus.
                            frm.edStatistica.Select()
                            frm.edStatistica.Text = "Fatturato per zona"
                            Finestra.Salva(frm)
                            ' Counts how often the save prompt opens, and cancels it each time.
                            Dim nRichieste As Integer = 0
                            Finestra.AlDialogo(Of FRMDWAGGG)(Sub(f)
                                                                 nRichieste += 1
                                                                 f.cmdAnnulla.PerformClick()
                                                             End Sub)
                            ' Loading 1001 does not prompt, because the saved description counts
                            ' as unchanged even though its box still had the focus when Salva ran.
                            Finestra.ApriStatistica(frm, 9, 1001)
                            Assert.Equal(0, nRichieste)
                            Assert.Equal("Fatturato per zona e gruppo", frm.edStatistica.Text)
                            ' A real edit of the description still asks (and Annulla keeps the statistic).
                            frm.edStatistica.Select()
                            frm.edStatistica.Text = "Modificata"
                            ' Annulla in the prompt stops 1002 from loading, so the edited text
                            ' stays in the box.
                            Finestra.ApriStatistica(frm, 9, 1002)
                            Assert.Equal(1, nRichieste)
                            Assert.Equal("Modificata", frm.edStatistica.Text)
                        End Sub)
    End Sub

    <Fact>
    Public Sub LeDimensioniTengonoLOrdineInCuiSiScelgonoPassandoDaUnaGrigliaAllAltra()
        Finestra.Esegui(Sub()
                            Dim frm As FRMDWQVDA = Finestra.Apri()
                            Finestra.Nuovo(frm, 9)
                            Finestra.Imposta(frm.grDati, frm.grvDati, "dat_desdimd", "Fatturato", frm.xx_datselez, "S")
                            ' As the user: ticks Zona, then Anno in another grid, then types the description; the focus
                            ' leaves each grid with its row still edited.
                            For Each scelta In {Tuple.Create(frm.grCliFor, frm.grvCliFor, "cli_desdimd", "Zona", frm.xx_cliselez),
                                                Tuple.Create(frm.grPer, frm.grvPer, "per_desdimd", "Anno", frm.xx_perselez)}
                                Finestra.Vista(scelta.Item1).Focus()
                                ' Riga finds the row by its description in the given column, and
                                ' Scrivi sets the selection column of that row to "S".
                                Finestra.Scrivi(scelta.Item1, scelta.Item2, Finestra.Riga(scelta.Item1, scelta.Item3, scelta.Item4), scelta.Item5, "S")
                            Next
                            frm.edStatistica.Select()
                            frm.edStatistica.Text = "Fatturato per zona e anno"
                            frm.tsQvda.SelectedTabPageIndex = 2
                            ' The grid on tab 2 shows the dimensions first, in the order they were
                            ' ticked (Zona before Anno), and then the fact.
                            Assert.Equal({"Zona", "Anno", "Fatturato"}, Finestra.Celle(frm.grGriglia)(0))
                            Finestra.Salva(frm)
                            ' Saved as Zona (22) with order 1 and Anno (10) with order 2;
                            ' Fatturato, a fact, has no order.
                            Assert.Equal({"3|", "10|2", "22|1"}, Finestra.Leggi("SELECT dm_coddimd, dm_order FROM dwimdim WHERE dm_coddwim = 1003 ORDER BY dm_coddimd"))
                        End Sub)
    End Sub

    <Fact>
    Public Sub ApriElencaLeStatisticheDelloScenarioERipristinaLeScelte()
        Finestra.Esegui(Sub()
                            Dim frm As FRMDWQVDA = Finestra.Apri()
                            Dim perCodice As List(Of String) = Nothing, perDescrizione As List(Of String) = Nothing
                            ' The handler is registered before tlbApri shows FRMDWOPEN. Choosing
                            ' scenario 9 fills dttDwim, whose val column holds code - description.
                            Finestra.AlDialogo(Of FRMDWOPEN)(Sub(f)
                                                                 ' With ckOrdinamento off, the list follows the code
                                                                 ' (1001 before 1002). With it on, the list follows
                                                                 ' the description, so Costo comes before Fatturato.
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
                            ' 1002 ticks facts 4 and 5 with valcombo C and dimension 30 in grPro
                            ' with F and order 1. Nothing is ticked in grCliFor.
                            Assert.Equal({"4:C", "5:C"}, Scelte(frm.grDati, "dat"))
                            Assert.Equal({"30:F1"}, Scelte(frm.grPro, "pro"))
                            Assert.Empty(Scelte(frm.grCliFor, "cli"))
                            Dim strNote As String = ""
                            Finestra.AltreImpostazioni(frm, Sub(f) strNote = f.edDwimnote.Text, False)
                            Assert.Equal("Confronto dei costi", strNote)
                            Assert.Empty(Finestra.Messaggi)
                        End Sub)
    End Sub

    <Fact>
    Public Sub CancellaDopoLaConfermaToglieLaStatisticaDalDbEDallElenco()
        Finestra.Esegui(Sub()
                            Dim frm As FRMDWQVDA = Finestra.ApriStatistica(9, 1001)
                            ' Risposte queues the answer to the next question. No keeps 1001 in
                            ' tabdwim.
                            Finestra.Risposte.Enqueue(DialogResult.No)
                            frm.tlbCancella.PerformClick()
                            Assert.Single(Finestra.Leggi("SELECT 1 FROM tabdwim WHERE tb_coddwim = 1001"))
                            ' 1001 is loaded again, and the second Cancella, with no queued
                            ' answer, goes ahead.
                            Finestra.ApriStatistica(frm, 9, 1001)
                            frm.tlbCancella.PerformClick()
                            Assert.Equal({"Eliminare la statistica?", "Eliminare la statistica?"}, Finestra.Messaggi)
                            Assert.Empty(Finestra.Leggi("SELECT 1 FROM tabdwim WHERE tb_coddwim = 1001"))
                            ' The deletion also removes the statistic's rows from dwimdim and
                            ' dwfilt, and leaves nothing to save.
                            Assert.Empty(Finestra.Leggi("SELECT 1 FROM dwimdim WHERE dm_coddwim = 1001 UNION ALL SELECT 1 FROM dwfilt WHERE fi_coddwim = 1001"))
                            Assert.False(frm.tlbSalva.Enabled)
                            Dim elenco As List(Of String) = Nothing
                            Finestra.AlDialogo(Of FRMDWOPEN)(Sub(f)
                                                                 f.cbScenario.SelectedValue = "9"
                                                                 ' The open dialog now lists only 1002 for scenario
                                                                 ' 9.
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
                            Dim frm As FRMDWQVDA = Finestra.ApriStatistica(9, 1001)
                            frm.edStatistica.Text = "Modificata"
                            ' Two unsaved edits are made: the description is changed and Fatturato
                            ' is unticked.
                            Finestra.Imposta(frm.grDati, frm.grvDati, "dat_desdimd", "Fatturato", frm.xx_datselez, "N")
                            Finestra.Risposte.Enqueue(DialogResult.No)
                            ' Answering No keeps both edits, and Salva stays enabled.
                            frm.tlbRipristina.PerformClick()
                            Assert.True(frm.tlbSalva.Enabled)
                            Assert.Equal("Modificata", frm.edStatistica.Text)
                            ' The second Ripristina, with no queued answer, discards the edits,
                            ' disables Salva and hides pnQvda.
                            frm.tlbRipristina.PerformClick()
                            Assert.Equal({"Ripristinare le modifiche apportate?", "Ripristinare le modifiche apportate?"}, Finestra.Messaggi)
                            Assert.False(frm.tlbSalva.Enabled)
                            Assert.False(frm.pnQvda.Visible)
                            ' Reloading 1001 shows the stored description and facts 3 and 5, with
                            ' Fatturato ticked again. It asks nothing, since the message count
                            ' stays at the two questions.
                            Finestra.ApriStatistica(frm, 9, 1001)
                            Assert.Equal("Fatturato per zona e gruppo", frm.edStatistica.Text)
                            Assert.Equal({"3:C", "5:C"}, Scelte(frm.grDati, "dat"))
                            Assert.Equal(2, Finestra.Messaggi.Count)
                        End Sub)
    End Sub

    <Fact>
    Public Sub SalvaRifiutaSenzaFattiSenzaDimensioniEConNumeroZero()
        Finestra.Esegui(Sub()
                            Dim frm As FRMDWQVDA = Finestra.Apri()
                            Finestra.Nuovo(frm, 9)
                            frm.edStatistica.Text = "Prova"
                            ' With no fact ticked, Salva stops at the first message.
                            frm.tlbSalva.PerformClick()
                            Finestra.Imposta(frm.grDati, frm.grvDati, "dat_desdimd", "Fatturato", frm.xx_datselez, "S")
                            ' With a fact ticked but no dimension, Salva stops at the second
                            ' message.
                            frm.tlbSalva.PerformClick()
                            Finestra.Imposta(frm.grCliFor, frm.grvCliFor, "cli_desdimd", "Zona", frm.xx_cliselez, "S")
                            Dim bAperto As Boolean = False
                            Finestra.AlDialogo(Of FRMDWAGGG)(Sub(f)
                                                                 ' In the number dialog, 0 is refused as invalid and
                                                                 ' 1001 as already used. After both refusals the
                                                                 ' dialog is still open, and Annulla then closes it
                                                                 ' without saving.
                                                                 f.edNumord.Text = "0"
                                                                 f.cmdOk.PerformClick()
                                                                 f.edNumord.Text = "1001"
                                                                 f.cmdOk.PerformClick()
                                                                 bAperto = f.Visible
                                                                 f.cmdAnnulla.PerformClick()
                                                             End Sub)
                            frm.tlbSalva.PerformClick()
                            Assert.True(bAperto)
                            ' The insert confirmation is logged ahead of both number refusals.
                            Assert.Equal({"Selezionare almeno un Facts.", "Selezionare almeno un elemento per la statistica.",
                                          "Confermare l'inserimento della nuova statistica?", "Attenzione!" & vbCrLf & "Indicare un codice statistica valido.",
                                          "Il codice statistica |1001| e' gia' utilizzato."}, Finestra.Messaggi)
                            ' tabdwim still has its three rows and Salva stays enabled, so nothing
                            ' was written.
                            Assert.Equal(3, Finestra.Leggi("SELECT 1 FROM tabdwim").Count)
                            Assert.True(frm.tlbSalva.Enabled)
                        End Sub)
    End Sub

    <Fact>
    Public Sub UnaStatisticaStandardNonSiAggiornaMaSiSalvaComeNuova()
        Finestra.Esegui(Sub()
                            Dim frm As FRMDWQVDA = Finestra.ApriStatistica(1, 1)
                            frm.edStatistica.Text = "Ordinato per cliente"
                            ' A plain Salva of the standard statistic 1 ends with one message,
                            ' starting as below, and leaves the stored description of 1 unchanged.
                            Finestra.Salva(frm)
                            Assert.Single(Finestra.Messaggi)
                            Assert.StartsWith("La statistica |1| e' una statistica standard", Finestra.Messaggi(0))
                            Assert.Equal({"Ordinato per cliente e mese"}, Finestra.Leggi("SELECT tb_desdwim FROM tabdwim WHERE tb_coddwim = 1"))
                            Dim strNumero As String = ""
                            ' Choosing the new-statistic option saves a copy under 1003 with the
                            ' new description.
                            Finestra.Salva(frm, Sub(f)
                                           f.opStatistica1.Checked = True
                                           strNumero = f.edNumord.Text
                                       End Sub)
                            Assert.Equal("1003", strNumero)
                            Assert.Equal({"1|Ordinato per cliente e mese", "1003|Ordinato per cliente"}, Finestra.Leggi("SELECT tb_coddwim, tb_desdwim FROM tabdwim WHERE tb_dwscenario = 1 ORDER BY 1"))
                            ' The copy gets exactly the dimension rows of 1.
                            Assert.Equal(Finestra.Leggi("SELECT dm_coddimd, dm_selez, dm_valcombo, dm_order FROM dwimdim WHERE dm_coddwim = 1 ORDER BY 1"),
                                         Finestra.Leggi("SELECT dm_coddimd, dm_selez, dm_valcombo, dm_order FROM dwimdim WHERE dm_coddwim = 1003 ORDER BY 1"))
                        End Sub)
    End Sub

End Class
