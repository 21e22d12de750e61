Imports System.Threading

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Runs a test on one STA thread, as the window's message loop would, and answers the host's message boxes:
''' each question or message is recorded in Messaggi and answered with the next entry of Risposte (Yes/OK when empty).
''' </summary>
Public Class Finestra
    Public Shared ReadOnly Messaggi As New List(Of String)
    Public Shared ReadOnly Risposte As New Queue(Of DialogResult)

    Public Shared Sub Esegui(ByVal azione As Action)
        Dim errore As Exception = Nothing
        Dim t As New Thread(Sub()
                                Try
                                    azione()
                                Catch ex As Exception
                                    errore = ex
                                Finally
                                    For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
                                        f.Dispose()
                                    Next
                                End Try
                            End Sub)
        t.SetApartmentState(ApartmentState.STA)
        t.Start()
        t.Join()
        If errore IsNot Nothing Then Throw New Exception(errore.Message, errore)
    End Sub

    ''' <summary>Opens FRMDWQVDA through the start's path, shown and idle.</summary>
    Public Shared Function Apri(ParamArray args() As String) As FRMDWQVDA
        Messaggi.Clear()
        Risposte.Clear()
        CLE__APP.Risposta = Function(testo, bottoni)
                                Messaggi.Add(testo)
                                If Risposte.Count > 0 Then Return Risposte.Dequeue()
                                Return If(bottoni = MessageBoxButtons.OK, DialogResult.OK, DialogResult.Yes)
                            End Function
        Dim frm As FRMDWQVDA = Avvio.ApriFinestra(args)
        Assert.NotNull(frm)
        frm.Show()
        Application.DoEvents()
        Return frm
    End Function

    ''' <summary>The captions of every tool strip item of the form, menus included.</summary>
    Public Shared Function VociToolbar(ByVal ctl As Control) As List(Of String)
        Dim voci As New List(Of String)
        For Each c As Control In ctl.Controls
            If TypeOf c Is ToolStrip Then
                For Each it As ToolStripItem In CType(c, ToolStrip).Items
                    voci.Add(it.Text)
                Next
            End If
            voci.AddRange(VociToolbar(c))
        Next
        Return voci
    End Function
End Class
