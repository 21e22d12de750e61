''' <summary>
''' Dashboards and history, from the window on statistic 1001 of the seed: the parts behind the DWE licence
''' refuse (the host grants no module: tab 6, history, and with them the gauges and their font), the gauges' setup
''' (FRMDWCRUS, on a pivot value) works and its rows are kept with the statistic.
''' </summary>
Public Class CruscottiTest

#Region "Aiuti"
    Private Const MSG_DWE As String = "Funzione disponibile solo con il modulo Data Warehouse Enterprise."

    ''' <summary>Tab 4, focus on the first row's cell of column strColonna, then Impostazione cruscotti; azione gets
    ''' FRMDWCRUS, which is then closed with Esci (and thrown away if it refuses to close).</summary>
    Private Shared Sub ImpostaCruscotti(ByVal frm As FRMDWQVDA, ByVal strColonna As String, ByVal azione As Action(Of FRMDWCRUS))
        frm.tsQvda.SelectedTabPageIndex = 3
        Finestra.FuocoSu(frm, strColonna)
        Finestra.AlDialogo(Of FRMDWCRUS)(Sub(f)
                                             Try
                                                 azione(f)
                                                 f.tlbEsci.PerformClick()
                                             Finally
                                                 If f.Visible Then
                                                     f.oCleQvda.dsDwcrusShared.RejectChanges()
                                                     f.Dispose()
                                                 End If
                                             End Try
                                         End Sub)
        frm.tlbImpostazioneCruscotti.PerformClick()
    End Sub

    ''' <summary>Nuovo in FRMDWCRUS, the required columns filled in, then Salva.</summary>
    Private Shared Sub NuovoCruscotto(ByVal f As FRMDWCRUS, ByVal strAlias As String, ByVal dMassimo As Decimal, ByVal strDescr As String,
                                      ByVal strControllo As String, ByVal strLayout As String)
        f.tlbNuovo.PerformClick()
        Dim n As Integer = Finestra.Vista(f.grCrus).Rows.Count - 1
        Finestra.Scrivi(f.grCrus, f.grvCrus, n, f.dd_alias, strAlias)
        Finestra.Scrivi(f.grCrus, f.grvCrus, n, f.dd_minimo, 0D)
        Finestra.Scrivi(f.grCrus, f.grvCrus, n, f.dd_massimo, dMassimo)
        Finestra.Scrivi(f.grCrus, f.grvCrus, n, f.dd_descr, strDescr)
        Finestra.Scrivi(f.grCrus, f.grvCrus, n, f.dd_control, strControllo)
        Finestra.Scrivi(f.grCrus, f.grvCrus, n, f.dd_layout, strLayout)
        f.tlbSalva.PerformClick()
    End Sub

    ''' <summary>The gauge rows the statistic holds, as alias|minimum|maximum|descr|control|layout.</summary>
    Private Shared Function Cruscotti(ByVal frm As FRMDWQVDA) As List(Of String)
        Return frm.oCleQvda.dsDwcrusShared.Tables("DWCRUS").Select("", "dd_progr").
            Select(Function(r) String.Join("|", {"dd_alias", "dd_minimo", "dd_massimo", "dd_descr", "dd_control", "dd_layout"}.
                                               Select(Function(c) If(TypeOf r(c) Is Decimal, CDec(r(c)).ToString("0"), CStr(r(c)))))).ToList()
    End Function
#End Region

    <Fact>
    Public Sub CruscottiEStoricoRifiutatiSenzaLicenzaDWE()
        Finestra.Esegui(Sub()
                            Dim frm As FRMDWQVDA = Finestra.Apri()
                            ' "Carica dati da storico" in FRMDWOPEN: refused, nothing is opened
                            Finestra.ApriStatistica(frm, 9, 1001, True)
                            Assert.Equal({MSG_DWE}, Finestra.Messaggi)
                            Assert.False(frm.pnQvda.Visible)
                            Assert.False(frm.oCleQvda.bStoricoCaricato)

                            ' tab "6 - Cruscotti": refused, back to the first tab, no gauge (and no font for them)
                            Finestra.Messaggi.Clear()
                            Finestra.ApriStatistica(frm, 9, 1001)
                            Assert.True(frm.pnQvda.Visible)
                            frm.tsQvda.SelectedTabPageIndex = 5
                            Assert.Equal({MSG_DWE}, Finestra.Messaggi)
                            Assert.Equal(0, frm.tsQvda.SelectedTabPageIndex)
                            Assert.False(frm.pnTabpag6.Visible)
                            Assert.False(frm.tlbFontCruscotti.Enabled)

                            ' Salva sullo storico, on the data grid's tab
                            Finestra.Messaggi.Clear()
                            frm.tsQvda.SelectedTabPageIndex = 2
                            Assert.True(frm.tlbSalvaStorico.Enabled)
                            frm.tlbSalvaStorico.PerformClick()
                            Assert.Equal({MSG_DWE}, Finestra.Messaggi)
                        End Sub)
    End Sub

    <Fact>
    Public Sub ImpostazioneCruscottiRestaConLaStatistica()
        Finestra.Esegui(Sub()
                            Dim frm As FRMDWQVDA = Finestra.Apri("/param", "APRI;1001")
                            ImpostaCruscotti(frm, "Fatturato", Sub(f)
                                                                   Assert.Equal({"fatturato", "margine"}, f.oCleQvda.listFactAlias)
                                                                   NuovoCruscotto(f, "fatturato", 30000D, "Fatt.", "ceCrusSxUp", "1")
                                                                   NuovoCruscotto(f, "margine", 10000D, "Marg.", "ceCrusDxUp", "3")
                                                                   ' change the first, leave it for the second, delete the second
                                                                   Finestra.Scrivi(f.grCrus, f.grvCrus, 0, f.dd_massimo, 25000D)
                                                                   Finestra.Scrivi(f.grCrus, f.grvCrus, 1, f.dd_descr, "Marg.")
                                                                   f.tlbCancella.PerformClick()
                                                               End Sub)
                            Assert.Equal({"Eliminare la riga corrente?"}, Finestra.Messaggi)
                            Finestra.Salva(frm)
                            Finestra.ApriStatistica(frm, 9, 1001)
                            Assert.Equal({"fatturato|0|25000|Fatt.|ceCrusSxUp|1"}, Cruscotti(frm))
                            Assert.Equal({"Eliminare la riga corrente?"}, Finestra.Messaggi)
                        End Sub)
    End Sub

    <Fact>
    Public Sub ImpostazioneCruscottiRifiuti()
        Finestra.Esegui(Sub()
                            Dim frm As FRMDWQVDA = Finestra.Apri("/param", "APRI;1001")
                            ' a cell that is not a value: the setup does not open
                            Dim bAperto As Boolean = False
                            ImpostaCruscotti(frm, "Zona", Sub(f) bAperto = True)
                            Assert.False(bAperto)
                            Assert.Equal({"Posizionarsi su un valore della pivot per impostare i cruscotti."}, Finestra.Messaggi)
                        End Sub)
    End Sub

End Class
