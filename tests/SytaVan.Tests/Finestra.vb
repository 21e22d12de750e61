Imports System.Threading

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Runs a test on one STA thread, as the window's message loop would, and answers the host's message boxes:
''' each question or message is recorded in Messaggi and answered with the next entry of Risposte (Yes/OK when empty).
''' It also holds the helpers the test classes share: the window's toolbar jobs as a user runs them, grid cells, the database.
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
        If Not t.Join(TimeSpan.FromMinutes(2)) Then
            ' a dialog nobody answers: fail with the forms still open instead of waiting for ever
            Throw New TimeoutException("Test fermo; finestre aperte: " & String.Join(", ", Application.OpenForms.Cast(Of Form).Select(Function(f) f.GetType().Name & If(f.Modal, " (modale)", ""))))
        End If
        If errore IsNot Nothing Then Throw New Exception(errore.Message, errore)
    End Sub

    ''' <summary>Opens FRMDWQVDA through the start's path, shown and idle, on the shipped data.</summary>
    Public Shared Function Apri(ParamArray args() As String) As FRMDWQVDA
        RicaricaDb()
        Messaggi.Clear()
        Risposte.Clear()
        RisposteTesto.Clear()
        NTSSaveFileDialog.Risposta = Nothing
        CLE__APP.RispostaTesto = Function(testo, proposta)
                                     Messaggi.Add(testo)
                                     Return If(RisposteTesto.Count > 0, RisposteTesto.Dequeue(), proposta)
                                 End Function
        CLE__APP.Risposta = Function(testo, bottoni)
                                Messaggi.Add(testo)
                                If Risposte.Count > 0 Then Return Risposte.Dequeue()
                                Return If(bottoni = MessageBoxButtons.OK, DialogResult.OK, DialogResult.Yes)
                            End Function
        Return Riapri(args)
    End Function

    ''' <summary>Opens FRMDWQVDA again through the start's path, without reloading the data or clearing the messages.</summary>
    Public Shared Function Riapri(ParamArray args() As String) As FRMDWQVDA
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

    ''' <summary>Runs a statement on the test database (values as @p0, @p1 ...) and returns its first value.</summary>
    Public Shared Function Sql(ByVal strSQL As String, ParamArray valori() As Object) As Object
        Dim c As New CLDDWQVDA With {.strConnessione = New CLE__APP().Db.Connessione}
        Return c.Scalare(strSQL, valori)
    End Function

    ''' <summary>A line of an unknown customer and article, without series: its zone, group and series are missing.</summary>
    Public Shared Sub RigaSenzaAnagrafiche()
        Sql("INSERT INTO dwmovi (codditt, dw_tipork, dw_anno, dw_serie, dw_numdoc, dw_riga, dw_datdoc, dw_conto, dw_codart, dw_quant, dw_valore, dw_costo) " &
            "VALUES ('PROVA', 'A', 2024, ' ', 900, 1, DATE '2024-05-02', 99999999, 'IGNOTO', 2, 123.45, 100)")
    End Sub

    ''' <summary>The rows of a query on the test database, their values joined by "|".</summary>
    Public Shared Function Leggi(ByVal strSQL As String) As List(Of String)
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

    ''' <summary>Nuovo from the toolbar, choosing scenario nScenario in FRMDWSSCE.</summary>
    Public Shared Sub Nuovo(ByVal frm As FRMDWQVDA, ByVal nScenario As Integer)
        AlDialogo(Of FRMDWSSCE)(Sub(f)
                                    f.cbScenario.SelectedValue = CStr(nScenario)
                                    f.cmdOk.PerformClick()
                                End Sub)
        frm.tlbNuovo.PerformClick()
    End Sub

    ''' <summary>Apri from the toolbar, choosing scenario and statistic in FRMDWOPEN ("Carica dati da storico" when bStorico).</summary>
    Public Shared Sub ApriStatistica(ByVal frm As FRMDWQVDA, ByVal nScenario As Integer, ByVal nStatistica As Integer, Optional ByVal bStorico As Boolean = False)
        AlDialogo(Of FRMDWOPEN)(Sub(f)
                                    f.cbScenario.SelectedValue = CStr(nScenario)
                                    f.cbStatistica.SelectedValue = CStr(nStatistica)
                                    If bStorico Then f.ckStorico.Checked = True
                                    f.cmdOk.PerformClick()
                                End Sub)
        frm.tlbApri.PerformClick()
    End Sub

    ''' <summary>Opens the window (Apri()), then statistic nStatistica of scenario nScenario from the toolbar.</summary>
    Public Shared Function ApriStatistica(ByVal nScenario As Integer, ByVal nStatistica As Integer) As FRMDWQVDA
        Dim frm As FRMDWQVDA = Apri()
        ApriStatistica(frm, nScenario, nStatistica)
        Return frm
    End Function

    ''' <summary>Salva from the toolbar; FRMDWAGGG is closed with Ok, after azione (when given) has set it.</summary>
    Public Shared Sub Salva(ByVal frm As FRMDWQVDA, Optional ByVal azione As Action(Of FRMDWAGGG) = Nothing)
        AlDialogo(Of FRMDWAGGG)(Sub(f)
                                    If azione IsNot Nothing Then azione(f)
                                    f.cmdOk.PerformClick()
                                End Sub)
        frm.tlbSalva.PerformClick()
    End Sub

    ''' <summary>"Altre impostazioni statistica..." (cmdDatiTestata): azione sets or reads FRMDWALIM, which is then closed
    ''' with Ok (with Annulla when bOk is False).</summary>
    Public Shared Sub AltreImpostazioni(ByVal frm As FRMDWQVDA, ByVal azione As Action(Of FRMDWALIM), Optional ByVal bOk As Boolean = True)
        AlDialogo(Of FRMDWALIM)(Sub(f)
                                    azione(f)
                                    If bOk Then f.cmdOk.PerformClick() Else f.cmdAnnulla.PerformClick()
                                End Sub)
        frm.cmdDatiTestata.PerformClick()
    End Sub

    ''' <summary>Nuova colonna (tab 5): FRMDWCALC gets alias, campo 1, operator, campo 2 (when given) and kind of
    ''' calculation, then Ok (and Annulla when it stays open, refused).</summary>
    Public Shared Sub NuovaColonna(ByVal frm As FRMDWQVDA, ByVal strAlias As String, ByVal strCampo1 As String, ByVal strOp As String,
                                   ByVal strCampo2 As String, ByVal strPerc As String)
        frm.tsQvda.SelectedTabPageIndex = 4
        AlDialogo(Of FRMDWCALC)(Sub(f)
                                    f.edAlias.Text = strAlias
                                    f.cbPerc.SelectedValue = strPerc
                                    f.cbAlias1.SelectedIndex = f.cbAlias1.Items.IndexOf(strCampo1)
                                    f.cbTipo.SelectedValue = strOp
                                    If strCampo2 <> "" Then f.cbAlias2.SelectedIndex = f.cbAlias2.Items.IndexOf(strCampo2)
                                    f.cmdOk.PerformClick()
                                    If f.Visible Then f.cmdAnnulla.PerformClick()
                                End Sub)
        frm.tlbNuovaCol.PerformClick()
    End Sub

    ''' <summary>The DataGridView a grid or pivot stand-in draws on.</summary>
    Public Shared Function Vista(ByVal ctl As Control) As DataGridView
        Return ctl.Controls.OfType(Of DataGridView)().First()
    End Function

    ''' <summary>The values of a field in the rows a grid shows, in order.</summary>
    Public Shared Function Valori(ByVal gr As Control, ByVal strCampo As String) As List(Of String)
        Return Vista(gr).Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(CType(r.DataBoundItem, DataRowView)(strCampo))).ToList()
    End Function

    ''' <summary>What a grid or pivot shows: the header texts, then the formatted cells of each row.</summary>
    Public Shared Function Celle(ByVal ctl As Control) As List(Of String())
        Dim dgv As DataGridView = Vista(ctl)
        Dim righe As New List(Of String()) From {dgv.Columns.Cast(Of DataGridViewColumn).Select(Function(c) c.HeaderText).ToArray()}
        For Each r As DataGridViewRow In dgv.Rows
            righe.Add(r.Cells.Cast(Of DataGridViewCell).Select(Function(c) CStr(If(c.FormattedValue, ""))).ToArray())
        Next
        Return righe
    End Function

    ''' <summary>The index of the row whose strCampo is strChiave among the rows a grid shows (asserted to be there).</summary>
    Public Shared Function Riga(ByVal gr As Control, ByVal strCampo As String, ByVal strChiave As String) As Integer
        Dim n As Integer = Valori(gr, strCampo).IndexOf(strChiave)
        Assert.True(n >= 0, strChiave & " non e' nella griglia")
        Return n
    End Function

    ''' <summary>As the user: focuses the cell of column col in row nRiga of a grid.</summary>
    Public Shared Sub Fuoco(ByVal gr As Control, ByVal nRiga As Integer, ByVal col As NTSGridColumn)
        Dim dgv As DataGridView = Vista(gr)
        dgv.CurrentCell = dgv.Rows(nRiga).Cells(dgv.Columns.Cast(Of DataGridViewColumn).First(Function(c) c.Tag Is col).Index)
    End Sub

    ''' <summary>As the user: focuses the cell of column col in row nRiga and puts the value in it.</summary>
    Public Shared Sub Scrivi(ByVal gr As Control, ByVal grv As NTSGridView, ByVal nRiga As Integer, ByVal col As NTSGridColumn, ByVal oValore As Object)
        Fuoco(gr, nRiga, col)
        grv.SetFocusedValue(oValore)
    End Sub

    ''' <summary>As the user in a grid of tab 1: puts oValore in column col of the row whose strCampo is strChiave and
    ''' leaves the row (the grid then raises NTSBeforeRowUpdate).</summary>
    Public Shared Sub Imposta(ByVal gr As NTSGrid, ByVal grv As NTSGridView, ByVal strCampo As String, ByVal strChiave As String,
                              ByVal col As NTSGridColumn, ByVal oValore As Object)
        Dim n As Integer = Riga(gr, strCampo, strChiave)
        Scrivi(gr, grv, n, col, oValore)
        Fuoco(gr, If(n = 0, 1, 0), col)
        Application.DoEvents()
    End Sub

    ''' <summary>Focuses, in the pivot, the cell of data field strCampo (the column whose header ends with it) in the
    ''' first row whose row texts start with testi.</summary>
    Public Shared Function FuocoSu(ByVal frm As FRMDWQVDA, ByVal strCampo As String, ParamArray testi() As String) As DataGridViewCell
        Dim dgv As DataGridView = Vista(frm.cePivt)
        Dim riga As DataGridViewRow = dgv.Rows.Cast(Of DataGridViewRow).First(Function(r) testi.Select(Function(t, i) CStr(r.Cells(i).Value) = t).All(Function(b) b))
        Dim col As DataGridViewColumn = dgv.Columns.Cast(Of DataGridViewColumn).First(Function(c) c.HeaderText.EndsWith(strCampo))
        dgv.CurrentCell = riga.Cells(col.Index)
        Return dgv.CurrentCell
    End Function

    ''' <summary>A message of the window system to control ctl, handled as the control handles the ones it receives (no
    ''' focus can be given to a window under Xvfb without a window manager, so keys and clicks are not sent through X).</summary>
    Private Shared Sub Invia(ByVal ctl As Control, ByVal nMsg As Integer, ByVal nWParam As Integer, ByVal nLParam As Integer)
        Dim args() As Object = {Message.Create(ctl.Handle, nMsg, New IntPtr(nWParam), New IntPtr(nLParam))}
        GetType(Control).GetMethod("WndProc", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(ctl, args)
    End Sub

    ''' <summary>As the user: presses a key in control ctl (so the form sees it first).</summary>
    Public Shared Sub Tasto(ByVal ctl As Control, ByVal tasto As Keys)
        Invia(ctl, &H100, tasto, 0)
    End Sub

    ''' <summary>As the user: a right click at point p of control ctl (button down, then up).</summary>
    Public Shared Sub ClicDestro(ByVal ctl As Control, ByVal p As Drawing.Point)
        Invia(ctl, &H204, 2, (p.Y << 16) Or p.X)
        Invia(ctl, &H205, 0, (p.Y << 16) Or p.X)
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
