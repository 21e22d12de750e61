Imports System.Threading

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Runs a test on one STA thread, as the window's message loop would, and answers the host's message boxes:
''' each question or message is recorded in Messaggi and answered with the next entry of Risposte (Yes/OK when empty).
''' </summary>
Public Class Finestra
    Public Shared ReadOnly Messaggi As New List(Of String)
    Public Shared ReadOnly Risposte As New Queue(Of DialogResult)
    ''' <summary>Answers to the host's text questions (InputBoxNew), recorded in Messaggi too; the proposed value when empty.</summary>
    Public Shared ReadOnly RisposteTesto As New Queue(Of String)
    Private Shared ReadOnly Dialoghi As New List(Of KeyValuePair(Of Type, Action(Of Form)))

    ''' <summary>The next form of type T that is shown modally is handed to azione (which closes it, e.g. through its Ok button).</summary>
    Public Shared Sub AlDialogo(Of T As Form)(ByVal azione As Action(Of T))
        Dialoghi.Add(New KeyValuePair(Of Type, Action(Of Form))(GetType(T), Sub(f) azione(CType(f, T))))
    End Sub

    Private Shared Sub GuardaDialoghi(ByVal sender As Object, ByVal e As EventArgs)
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
            If Not f.Visible OrElse Not f.Modal Then Continue For
            Dim i As Integer = Dialoghi.FindIndex(Function(d) d.Key Is f.GetType())
            If i < 0 Then Continue For
            Dim azione As Action(Of Form) = Dialoghi(i).Value
            Dialoghi.RemoveAt(i)
            azione(f)
            Return
        Next
    End Sub

    Public Shared Sub Esegui(ByVal azione As Action)
        Dim errore As Exception = Nothing
        Dim t As New Thread(Sub()
                                Dim timer As New Windows.Forms.Timer With {.Interval = 50}
                                AddHandler timer.Tick, AddressOf GuardaDialoghi
                                timer.Start()
                                Try
                                    azione()
                                Catch ex As Exception
                                    errore = ex
                                Finally
                                    timer.Dispose()
                                    Dialoghi.Clear()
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

    ''' <summary>Opens FRMDWQVDA through the start's path, shown and idle, on the shipped data.</summary>
    Public Shared Function Apri(ParamArray args() As String) As FRMDWQVDA
        RicaricaDb()
        Messaggi.Clear()
        Risposte.Clear()
        RisposteTesto.Clear()
        CLE__APP.RispostaTesto = Function(testo, proposta)
                                     Messaggi.Add(testo)
                                     Return If(RisposteTesto.Count > 0, RisposteTesto.Dequeue(), proposta)
                                 End Function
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

    ''' <summary>Loads the shipped schema and seed again, so that each test starts from the same data.</summary>
    Public Shared Sub RicaricaDb()
        Using cn As New Npgsql.NpgsqlConnection(New CLE__APP().Db.Connessione)
            cn.Open()
            Using cmd As New Npgsql.NpgsqlCommand(IO.File.ReadAllText(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "DWQVDA.sql")), cn)
                cmd.ExecuteNonQuery()
            End Using
        End Using
    End Sub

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
