''' <summary>
''' Extended view, usage limits (FRMDWESCL), hide/unhide of facts and dimensions, captions, closing.
''' The tests that close the window or change a setting run in a settings folder of their own (host.ini copied
''' from the current one), so that what the window stores does not reach other tests.
''' </summary>
Public Class VisteTest

#Region "Aiuti"
    ''' <summary>Runs azione on the window's thread with SYTAVAN_HOME on a new folder holding a copy of the current
    ''' host.ini; the variable is given back afterwards.</summary>
    Private Shared Sub ConCasa(ByVal azione As Action)
        ' The value is kept so it can be restored in Finally. If the variable was unset this is
        ' Nothing, and setting Nothing back removes the variable again.
        Dim strPrima As String = Environment.GetEnvironmentVariable("SYTAVAN_HOME")
        ' Read before the variable changes, so this is the host.ini of the current settings
        ' folder.
        Dim strIni As String = IO.Path.Combine(CLE__MENU.SettingsDir(), "host.ini")
        ' Each call gets a new folder named by a GUID, so repeated runs never share a settings
        ' folder.
        Dim strDir As String = IO.Path.Combine(IO.Path.GetTempPath(), "sytavan-viste-" & Guid.NewGuid.ToString("N"))
        IO.Directory.CreateDirectory(strDir)
        ' Without a current host.ini, the copy is an empty file, so the folder always holds one.
        IO.File.WriteAllLines(IO.Path.Combine(strDir, "host.ini"), If(IO.File.Exists(strIni), IO.File.ReadAllLines(strIni), New String() {}))
        Try
            Environment.SetEnvironmentVariable("SYTAVAN_HOME", strDir)
            Finestra.Esegui(azione)
        Finally
            Environment.SetEnvironmentVariable("SYTAVAN_HOME", strPrima)
            ' The folder is deleted recursively, together with whatever was written there, even if
            ' azione failed.
            IO.Directory.Delete(strDir, True)
        End Try
    End Sub

    ''' <summary>Opens the window again through the start (the data are not reloaded) as user strUtente of group strGruppo.</summary>
    Private Shared Function ApriCome(ByVal strUtente As String, ByVal strGruppo As String) As FRMDWQVDA
        ' Every caller runs inside ConCasa, so this appends to that test's copy of host.ini.
        Dim strIni As String = IO.Path.Combine(CLE__MENU.SettingsDir(), "host.ini")
        ' The leading vbLf keeps the new keys off the file's last line even when it has no final
        ' line break. Successive calls keep appending.
        IO.File.AppendAllText(strIni, vbLf & "Utente=" & strUtente & vbLf & "Gruppo=" & strGruppo & vbLf)
        Return Finestra.Riapri()
    End Function

    ''' <summary>As the user, what CheckVisNascondi asks: the "Nascondi" columns shown (from the menu of a column header of
    ''' each grid) and "Estrai solo dati selezionati" ticked.</summary>
    Private Shared Sub AbilitaNascondi(ByVal frm As FRMDWQVDA)
        For Each gr As NTSGrid In {frm.grDati, frm.grPer, frm.grCliFor, frm.grPro, frm.grDocu}
            Dim dgv As DataGridView = Finestra.Vista(gr)
            ' Row -1 is the header row, so this right-clicks 5 pixels inside the header of column
            ' 1.
            Finestra.ClicDestro(dgv, dgv.GetCellDisplayRectangle(1, -1, False).Location + New Drawing.Size(5, 5))
            Dim menu As ContextMenuStrip = dgv.Columns(1).HeaderCell.ContextMenuStrip
            ' The visible menu shows that the click landed on the header.
            Assert.True(menu.Visible)
            menu.Items.Cast(Of ToolStripItem).Single(Function(it) it.Text = "Nascondi").PerformClick()
        Next
        ' Ticking ckSolofsel is the second requirement, besides showing the Nascondi columns.
        Finestra.AltreImpostazioni(frm, Sub(f) f.ckSolofsel.Checked = True)
    End Sub
#End Region

    <Fact>
    Public Sub VistaEstesaSpentaNascondePannelliEPulsantiEResta()
        ConCasa(Sub()
                    Dim frm As FRMDWQVDA = Finestra.ApriStatistica(9, 1001)
                    ' 1001 opens with the extended view on, with its panel and Limitazioni shown.
                    Assert.True(frm.tlbVistaEstesa.Checked)
                    Assert.True(frm.pnTabpag1.Visible)
                    Assert.True(frm.tlbLimitazioni.Visible)
                    ' Turning the extended view off hides pnTabpag1 and the Nuovo, NuovaCol and
                    ' Limitazioni buttons, and clears bVistaEstesa.
                    frm.tlbVistaEstesa.PerformClick()
                    Assert.False(frm.tlbVistaEstesa.Checked)
                    Assert.False(frm.oCleQvda.bVistaEstesa)
                    Assert.False(frm.pnTabpag1.Visible)
                    Assert.False(frm.tlbNuovo.Visible)
                    Assert.False(frm.tlbNuovaCol.Visible)
                    Assert.False(frm.tlbLimitazioni.Visible)
                    ' The choice survives closing, so Riapri comes back with the extended view
                    ' off.
                    frm.Close()
                    frm = Finestra.Riapri()
                    Assert.False(frm.tlbVistaEstesa.Checked)
                    Assert.False(frm.tlbNuovo.Visible)
                    ' Turning it back on restores the buttons, with tlbNuovo enabled as well.
                    frm.tlbVistaEstesa.PerformClick()
                    Assert.True(frm.tlbNuovo.Visible)
                    Assert.True(frm.tlbNuovo.Enabled)
                    Assert.True(frm.tlbLimitazioni.Visible)
                    Assert.True(frm.oCleQvda.bVistaEstesa)
                    Assert.Empty(Finestra.Messaggi)
                End Sub)
    End Sub

    <Fact>
    Public Sub InNuovaStatisticaLaVistaEstesaNonSiToglie()
        ConCasa(Sub()
                    Dim frm As FRMDWQVDA = Finestra.Apri()
                    Finestra.Nuovo(frm, 9)
                    ' For a new statistic the click is refused with one message, and nothing is
                    ' hidden.
                    frm.tlbVistaEstesa.PerformClick()
                    Assert.Equal({"In nuova statistica impossibile togliere il vista estesa. Salvare o ripristinare la statistica."}, Finestra.Messaggi)
                    Assert.True(frm.tlbVistaEstesa.Checked)
                    Assert.True(frm.pnTabpag1.Visible)
                End Sub)
    End Sub

    <Fact>
    Public Sub LimitazioniTolgonoLaVistaEstesaAgliEsclusiNonAmministratori()
        ConCasa(Sub()
                    Dim frm As FRMDWQVDA = Finestra.ApriStatistica(9, 1001)
                    Finestra.AlDialogo(Of FRMDWESCL)(Sub(f)
                                                         f.cmdNuovo.PerformClick()
                                                         ' Each cmdNuovo is followed by a write on the row at
                                                         ' dcEscl.Position. The first row excludes user
                                                         ' mario, the second excludes role VENDITE.
                                                         Finestra.Scrivi(f.grEscl, f.grvEscl, f.dcEscl.Position, f.dw_opnome, "mario")
                                                         f.cmdNuovo.PerformClick()
                                                         Finestra.Scrivi(f.grEscl, f.grvEscl, f.dcEscl.Position, f.dw_ruolo, "VENDITE")
                                                         f.cmdOk.PerformClick()
                                                     End Sub)
                    frm.tlbLimitazioni.PerformClick()
                    ' Both rows are stored for codditt PROVA, numbered 1 and 2, with dw_escludi S.
                    Assert.Equal({"1|mario||S", "2||VENDITE|S"}, Finestra.Leggi("SELECT dw_progr, dw_opnome, dw_ruolo, dw_escludi FROM dwescl WHERE codditt = 'PROVA' ORDER BY dw_progr"))
                    frm.Dispose()

                    ' Each case gives user, group and whether the extended view is expected. mario
                    ' is excluded by name and luigi by group VENDITE. anna matches no row. mario
                    ' in ADMIN keeps the extended view despite the row naming him.
                    For Each u As String() In {New String() {"mario", "MAGAZZINO", "N"}, New String() {"luigi", "VENDITE", "N"},
                                               New String() {"anna", "ACQUISTI", "S"}, New String() {"mario", "ADMIN", "S"}}
                        ' The window is opened again as that user without reloading data; the
                        ' previous window was disposed.
                        frm = ApriCome(u(0), u(1))
                        Dim bEstesa As Boolean = (u(2) = "S")
                        Assert.True(bEstesa = frm.tlbVistaEstesa.Checked, u(0) & "/" & u(1))
                        Assert.True(bEstesa = frm.tlbVistaEstesa.Visible, u(0) & "/" & u(1))
                        Assert.True(bEstesa = frm.tlbNuovo.Visible, u(0) & "/" & u(1))
                        Assert.True(bEstesa = frm.tlbLimitazioni.Visible, u(0) & "/" & u(1))
                        ' Opening a statistic enables the commands, and gives none of them back to a limited user.
                        Finestra.ApriStatistica(frm, 9, 1001)
                        ' After ApriStatistica, these five commands are visible only for a user
                        ' who keeps the extended view.
                        For Each it As DevExpress.XtraBars.BarItem In {frm.tlbLimitazioni, frm.tlbSchedula, frm.tlbImpostazioni, frm.tlbNuovoFiltro, frm.tlbNuovaCol}
                            Assert.True(bEstesa = it.Visible, u(0) & "/" & u(1) & ": " & it.Caption)
                        Next
                        frm.Dispose()
                    Next
                    Assert.Empty(Finestra.Messaggi)
                End Sub)
    End Sub

    <Fact>
    Public Sub NascondiApplicaEResettaNonSelezionati()
        ConCasa(Sub()
                    Dim frm As FRMDWQVDA = Finestra.ApriStatistica(9, 1001)
                    Dim tutti As List(Of String) = Finestra.Valori(frm.grDati, "dat_desdimd")
                    ' Before AbilitaNascondi, the command only explains what is needed and marks
                    ' nothing.
                    frm.tlbNascondiNonSelez.PerformClick()
                    Assert.Equal(1, Finestra.Messaggi.Count)
                    Assert.StartsWith("Per abilitare la possibilità di nascondere fact e dimensioni non utilizzati", Finestra.Messaggi(0))
                    Assert.DoesNotContain("S", Finestra.Valori(frm.grDati, "xx_datnascondi"))

                    AbilitaNascondi(frm)
                    ' Now it marks each unticked fact with S but keeps all rows shown. In 1001,
                    ' Fatturato and Margine are ticked, hence N in third and fifth place.
                    frm.tlbNascondiNonSelez.PerformClick()
                    Assert.Equal(tutti, Finestra.Valori(frm.grDati, "dat_desdimd"))
                    Assert.Equal({"S", "S", "N", "S", "N"}, Finestra.Valori(frm.grDati, "xx_datnascondi"))
                    ' Applica hides the marked rows in each grid, leaving the chosen ones, and
                    ' adds no message.
                    frm.tlbApplicaImpostazioni.PerformClick()
                    Assert.Equal({"Fatturato", "Margine"}, Finestra.Valori(frm.grDati, "dat_desdimd"))
                    Assert.Equal({"Anno"}, Finestra.Valori(frm.grPer, "per_desdimd"))
                    Assert.Equal({"Zona"}, Finestra.Valori(frm.grCliFor, "cli_desdimd"))
                    Assert.Equal(1, Finestra.Messaggi.Count)

                    Finestra.Salva(frm)
                    ' Salva writes the marks to dwselvis: unticked fact 2 is stored as S, while
                    ' ticked fact 3, Fatturato, gets no S row.
                    Assert.Contains("1001|2|S", Finestra.Leggi("SELECT sv_coddwim, sv_coddimd, sv_nascondi FROM dwselvis WHERE codditt = 'PROVA'"))
                    Assert.DoesNotContain("1001|3|S", Finestra.Leggi("SELECT sv_coddwim, sv_coddimd, sv_nascondi FROM dwselvis WHERE codditt = 'PROVA'"))

                    ' Reloading keeps the marks but shows all rows again until Applica.
                    Finestra.ApriStatistica(frm, 9, 1001)
                    Assert.Equal(tutti, Finestra.Valori(frm.grDati, "dat_desdimd"))
                    Assert.Equal({"S", "S", "N", "S", "N"}, Finestra.Valori(frm.grDati, "xx_datnascondi"))
                    ' Resetta clears every mark and flags dwselvis as changed, so the next Salva
                    ' removes all rows of 1001.
                    frm.tlbResettaImpostazioni.PerformClick()
                    Assert.DoesNotContain("S", Finestra.Valori(frm.grDati, "xx_datnascondi"))
                    Assert.True(frm.oCleQvda.DwselvisRecordIsChanged)
                    Finestra.Salva(frm)
                    Assert.Empty(Finestra.Leggi("SELECT sv_coddimd FROM dwselvis WHERE codditt = 'PROVA' AND sv_coddwim = 1001"))
                End Sub)
    End Sub

    <Fact>
    Public Sub VisualizzaNonSelezionatiDopoApplicaLiRimostraTutti()
        Finestra.Esegui(Sub()
                            Dim frm As FRMDWQVDA = Finestra.ApriStatistica(9, 1001)
                            Dim tutti As List(Of String) = Finestra.Valori(frm.grDati, "dat_desdimd")
                            AbilitaNascondi(frm)
                            frm.tlbNascondiNonSelez.PerformClick()
                            frm.tlbApplicaImpostazioni.PerformClick()
                            Assert.Equal({"Fatturato", "Margine"}, Finestra.Valori(frm.grDati, "dat_desdimd"))
                            ' Denascondi clears the marks, and Applica then shows every fact
                            ' again.
                            frm.tlbDenascondiNonSelez.PerformClick()
                            frm.tlbApplicaImpostazioni.PerformClick()
                            Assert.Equal(tutti, Finestra.Valori(frm.grDati, "dat_desdimd"))
                            Assert.DoesNotContain("S", Finestra.Valori(frm.grDati, "xx_datnascondi"))
                            Assert.Empty(Finestra.Messaggi)
                        End Sub)
    End Sub

    <Fact>
    Public Sub UsaDescrizioneCampiCambiaLeIntestazioniDiGrigliaEPivot()
        ConCasa(Sub()
                    Dim frm As FRMDWQVDA = Finestra.ApriStatistica(9, 1001)
                    ' Descriptions are used as captions at the start, both in the grid on tab 2
                    ' and in the pivot on tab 3.
                    Assert.True(frm.tlbUsaDescrizioneCampiInCaption.Down)
                    frm.tsQvda.SelectedTabPageIndex = 2
                    Assert.Contains("Fatturato", Finestra.Celle(frm.grGriglia)(0))
                    Assert.Contains("Gruppo merceologico", Finestra.Celle(frm.grGriglia)(0))
                    frm.tsQvda.SelectedTabPageIndex = 3
                    Assert.Contains("Fatturato", String.Join(";", Finestra.Celle(frm.cePivt)(0)))
                    frm.tsQvda.SelectedTabPageIndex = 0
                    ' When this is switched off from tab 0, the captions become field names such
                    ' as fatturato and gruppo_merc.
                    frm.tlbUsaDescrizioneCampiInCaption.PerformClick()
                    Assert.False(frm.oCleQvda.bUsaDescrizioneCampiInCaption)
                    frm.tsQvda.SelectedTabPageIndex = 2
                    Assert.Contains("fatturato", Finestra.Celle(frm.grGriglia)(0))
                    Assert.Contains("gruppo_merc", Finestra.Celle(frm.grGriglia)(0))
                    Assert.DoesNotContain("Fatturato", Finestra.Celle(frm.grGriglia)(0))
                    frm.tsQvda.SelectedTabPageIndex = 3
                    Assert.Contains("fatturato", String.Join(";", Finestra.Celle(frm.cePivt)(0)))
                    Assert.DoesNotContain("Fatturato", String.Join(";", Finestra.Celle(frm.cePivt)(0)))
                    ' The setting survives closing and is read back by Riapri.
                    frm.Close()
                    frm = Finestra.Riapri()
                    Assert.False(frm.tlbUsaDescrizioneCampiInCaption.Down)
                    Assert.False(frm.oCleQvda.bUsaDescrizioneCampiInCaption)
                End Sub)
    End Sub

    <Fact>
    Public Sub EsciConModificheSalvaEConservaLeImpostazioni()
        ConCasa(Sub()
                    Dim frm As FRMDWQVDA = Finestra.ApriStatistica(9, 1001)
                    frm.edStatistica.Text = "Fatturato rivisto"
                    ' A panel width and two toggles are changed along with the description, to
                    ' check that they are kept after saving on exit.
                    frm.pnDati.Width = 300
                    frm.tlbEseguiSommaTotaliColonneCalcolate.PerformClick()
                    frm.tlbFissaDimensioniRighePivot.PerformClick()
                    Dim bSalvaChiesto As Boolean = False
                    Finestra.AlDialogo(Of FRMDWAGGG)(Sub(f)
                                                         bSalvaChiesto = True
                                                         f.cmdOk.PerformClick()
                                                     End Sub)
                    ' Esci with a changed description opens the save dialog; Ok saves 1001 and
                    ' hides the window.
                    frm.tlbEsci.PerformClick()
                    Assert.True(bSalvaChiesto)
                    Assert.False(frm.Visible)
                    Assert.Equal({"Fatturato rivisto"}, Finestra.Leggi("SELECT tb_desdwim FROM tabdwim WHERE codditt = 'PROVA' AND tb_coddwim = 1001"))
                    frm = Finestra.Riapri()
                    ' Riapri restores the width and both toggles.
                    Assert.Equal(300, frm.pnDati.Width)
                    Assert.True(frm.tlbEseguiSommaTotaliColonneCalcolate.Down)
                    Assert.True(frm.oCleQvda.bFissaDimensioniRighePivot)
                    Assert.Empty(Finestra.Messaggi)
                End Sub)
    End Sub

    <Fact>
    Public Sub ChiudereAnnullandoIlSalvataggioLasciaLaFinestraAperta()
        ConCasa(Sub()
                    Dim frm As FRMDWQVDA = Finestra.ApriStatistica(9, 1001)
                    frm.edStatistica.Text = "Da non perdere"
                    ' Annulla in the save dialog cancels the closing, both for Close and for Esci.
                    Finestra.AlDialogo(Of FRMDWAGGG)(Sub(f) f.cmdAnnulla.PerformClick())
                    frm.Close()
                    Assert.True(frm.Visible)
                    Finestra.AlDialogo(Of FRMDWAGGG)(Sub(f) f.cmdAnnulla.PerformClick())
                    frm.tlbEsci.PerformClick()
                    Assert.True(frm.Visible)
                    Assert.Equal("Da non perdere", frm.edStatistica.Text)
                    ' Nothing reached the database, and the edit is still in the box.
                    Assert.Equal({"Fatturato per zona e gruppo"}, Finestra.Leggi("SELECT tb_desdwim FROM tabdwim WHERE codditt = 'PROVA' AND tb_coddwim = 1001"))
                    Assert.Empty(Finestra.Messaggi)
                End Sub)
    End Sub

End Class
