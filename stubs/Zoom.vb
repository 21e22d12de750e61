' Stand-in for the host's look-up (zoom): F5 on a field opens a list of the codes of the table behind the
' zoom's name (ZOOM + table: ZOOMTABZONE lists tabzone, ZOOMANAGRA anagra), read from the ERP's database
' (oApp.Db.Connessione); the chosen code is handed back as the code expects: in NTSZOOM.strIn, or in the field
' of the standard zoom.
Imports Npgsql

Namespace SytaVan

    ''' <summary>The host's look-up (zoom): strIn carries the value in and the chosen code out.</summary>
    Public Module NTSZOOM
        Public strIn As String = ""

        ''' <summary>Opens look-up strZoom of company strDitta on the code in strIn; the code chosen goes back in strIn
        ''' (unchanged when the user cancels).</summary>
        Public Sub ZoomStrIn(ByVal strZoom As String, ByVal strDitta As String, ByVal oPar As CLE__PATB)
            Dim strScelto As String = FRMZOOM.Scegli(strZoom, strDitta, strIn)
            If strScelto IsNot Nothing Then strIn = strScelto
        End Sub

        Public Sub SetFastZoom(ByVal strValore As String, ByVal oPar As Object)
            strIn = strValore
        End Sub
    End Module

    Partial Public Class FRM__CHIL
        ''' <summary>The look-up named on the field that has the focus (a text box, or the focused column of a grid):
        ''' the code chosen goes into the field.</summary>
        Public Overridable Sub NTSCallStandardZoom()
            Dim c As Control = NTSFindControlForZoom()
            If TypeOf c Is NTSGrid Then
                Dim gv As DevExpress.XtraGrid.Views.Grid.GridView = TryCast(CType(c, NTSGrid).MainView, DevExpress.XtraGrid.Views.Grid.GridView)
                If gv Is Nothing Then Return
                Dim col As NTSGridColumn = TryCast(gv.FocusedColumn, NTSGridColumn)
                If col Is Nothing OrElse col.NomeZoom = "" Then Return
                Dim strScelto As String = FRMZOOM.Scegli(col.NomeZoom, DittaCorrente, Convert.ToString(gv.EditingValue))
                If strScelto IsNot Nothing Then gv.SetFocusedValue(strScelto)
            ElseIf TypeOf c Is NTSTextBoxStr Then
                Dim ed As NTSTextBoxStr = CType(c, NTSTextBoxStr)
                If ed.NomeZoom = "" Then Return
                Dim strScelto As String = FRMZOOM.Scegli(ed.NomeZoom, DittaCorrente, ed.Text)
                If strScelto IsNot Nothing Then ed.Text = strScelto
            End If
        End Sub
    End Class

    Partial Public Class NTSTextBoxStr
        ''' <summary>The look-up named by NTSSetParamZoom.</summary>
        Friend ReadOnly Property NomeZoom As String
            Get
                Return m_strNomeZoom
            End Get
        End Property
    End Class

    ''' <summary>The look-up's window: the codes of the table with their description; Ok (or a double click) chooses.</summary>
    Public Class FRMZOOM
        Inherits Form

        Public ReadOnly lbCodici As New ListBox
        Public ReadOnly cmdOk As New Button
        Public ReadOnly cmdAnnulla As New Button
        Protected dttCodici As New DataTable
        Protected strIniziale As String = ""

        ''' <summary>The code chosen in look-up strZoom, starting on strValore; Nothing when the user cancels.</summary>
        Public Shared Function Scegli(ByVal strZoom As String, ByVal strDitta As String, ByVal strValore As String) As String
            Using frm As New FRMZOOM
                frm.Carica(strZoom, strDitta, strValore)
                If frm.ShowDialog() <> DialogResult.OK OrElse frm.lbCodici.SelectedIndex < 0 Then Return Nothing
                Return Convert.ToString(frm.lbCodici.SelectedValue)
            End Using
        End Function

        Public Sub New()
            Width = 420 : Height = 400
            StartPosition = FormStartPosition.CenterParent
            Dim pn As New Panel With {.Dock = DockStyle.Bottom, .Height = 34}
            cmdOk.Text = "Ok" : cmdOk.DialogResult = DialogResult.OK : cmdOk.SetBounds(230, 5, 80, 24)
            cmdAnnulla.Text = "Annulla" : cmdAnnulla.DialogResult = DialogResult.Cancel : cmdAnnulla.SetBounds(316, 5, 80, 24)
            pn.Controls.AddRange(New Control() {cmdOk, cmdAnnulla})
            lbCodici.Dock = DockStyle.Fill
            Controls.Add(lbCodici)
            Controls.Add(pn)
            AcceptButton = cmdOk
            CancelButton = cmdAnnulla
            AddHandler lbCodici.DoubleClick, Sub() cmdOk.PerformClick()
        End Sub

        ''' <summary>Lists the table of strZoom (the name without "ZOOM"): its key (company apart) and its first text
        ''' column, of company strDitta when the table has one.</summary>
        Public Overridable Sub Carica(ByVal strZoom As String, ByVal strDitta As String, ByVal strValore As String)
            Dim strTabella As String = strZoom.Substring(Math.Min(4, strZoom.Length)).ToLowerInvariant()
            Text = "Zoom " & strTabella
            Using cn As New NpgsqlConnection(CLE__APP.Corrente.Db.Connessione)
                cn.Open()
                Dim colonne As New List(Of String), testo As New List(Of String), chiave As New List(Of String)
                Using cmd As New NpgsqlCommand("SELECT column_name, data_type FROM information_schema.columns " &
                                               "WHERE table_schema = current_schema() AND table_name = @t ORDER BY ordinal_position", cn)
                    cmd.Parameters.AddWithValue("t", strTabella)
                    Using rd As NpgsqlDataReader = cmd.ExecuteReader()
                        While rd.Read()
                            colonne.Add(rd.GetString(0))
                            If rd.GetString(1).Contains("char") OrElse rd.GetString(1) = "text" Then testo.Add(rd.GetString(0))
                        End While
                    End Using
                End Using
                If colonne.Count = 0 Then Throw New InvalidOperationException("Zoom " & strZoom & ": la tabella " & strTabella & " non esiste.")
                Using cmd As New NpgsqlCommand("SELECT k.column_name FROM information_schema.table_constraints c " &
                                               "JOIN information_schema.key_column_usage k ON k.constraint_name = c.constraint_name " &
                                               "AND k.table_schema = c.table_schema AND k.table_name = c.table_name " &
                                               "WHERE c.constraint_type = 'PRIMARY KEY' AND c.table_schema = current_schema() AND c.table_name = @t " &
                                               "ORDER BY k.ordinal_position", cn)
                    cmd.Parameters.AddWithValue("t", strTabella)
                    Using rd As NpgsqlDataReader = cmd.ExecuteReader()
                        While rd.Read()
                            If rd.GetString(0) <> "codditt" Then chiave.Add(rd.GetString(0))
                        End While
                    End Using
                End Using
                Dim strCodice As String = If(chiave.Count > 0, chiave(0), colonne(0))
                Dim strDescr As String = testo.FirstOrDefault(Function(s) s <> "codditt" AndAlso Not chiave.Contains(s))
                Dim strSQL As String = "SELECT CAST(""" & strCodice & """ AS text) AS cod, " &
                    If(strDescr Is Nothing, "''", "CAST(""" & strDescr & """ AS text)") & " AS val FROM """ & strTabella & """" &
                    If(colonne.Contains("codditt"), " WHERE codditt = @d", "") & " ORDER BY """ & strCodice & """"
                Dim dt As New DataTable
                Using cmd As New NpgsqlCommand(strSQL, cn)
                    cmd.Parameters.AddWithValue("d", If(strDitta, ""))
                    Using da As New NpgsqlDataAdapter(cmd)
                        da.Fill(dt)
                    End Using
                End Using
                dt.Columns.Add("voce", GetType(String), "cod + ' - ' + val")
                dttCodici = dt
                strIniziale = If(strValore, "")
            End Using
        End Sub

        ''' <summary>Shows the list, on the code the field held.</summary>
        Protected Overrides Sub OnLoad(ByVal e As EventArgs)
            MyBase.OnLoad(e)
            lbCodici.DisplayMember = "voce"
            lbCodici.ValueMember = "cod"
            lbCodici.DataSource = dttCodici
            Dim righe() As DataRow = dttCodici.Select("cod = '" & strIniziale.Replace("'", "''") & "'")
            lbCodici.SelectedIndex = If(righe.Length > 0, dttCodici.Rows.IndexOf(righe(0)), If(dttCodici.Rows.Count > 0, 0, -1))
        End Sub
    End Class

End Namespace
