''' <summary>
''' Opens the main window through Finestra.Apri inside Finestra.Esegui, then checks that it is
''' visible, that Nuovo and Apri are enabled, that the toolbar lists Nuovo, Apri and Salva, and that
''' opening it raised no message.
''' </summary>
Public Class AvvioTest
    <Fact>
    Public Sub LaFinestraSiApreConLaSuaToolbar()
        Finestra.Esegui(Sub()
                            Dim frm As FRMDWQVDA = Finestra.Apri()
                            Assert.True(frm.Visible)
                            Assert.True(frm.tlbNuovo.Enabled)
                            Assert.True(frm.tlbApri.Enabled)
                            Dim voci As List(Of String) = Finestra.VociToolbar(frm)
                            Assert.Contains("Nuovo", voci)
                            Assert.Contains("Apri", voci)
                            Assert.Contains("Salva", voci)
                            Assert.Empty(Finestra.Messaggi)
                        End Sub)
    End Sub
End Class
