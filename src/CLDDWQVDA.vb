' CLDDWQVDA: data access of the data-warehouse analysis, on the ERP's PostgreSQL database through Npgsql
' (connection string oApp.Db.Connessione). The values of every statement travel as parameters @p0, @p1 ...
Imports Npgsql
Imports NpgsqlTypes

''' <summary>One statement of a transaction: text and values of its parameters (@p0, @p1 ...).</summary>
Public Class CLDDWQVDAComando
    Public strSQL As String
    Public valori() As Object

    Public Sub New(ByVal strTesto As String, ByVal ParamArray valoriPar() As Object)
        strSQL = strTesto
        valori = valoriPar
    End Sub
End Class

Public Class CLDDWQVDA
    Public strConnessione As String = ""
    Protected dicColonne As New Dictionary(Of String, List(Of String))(StringComparer.OrdinalIgnoreCase)

    Public Overridable Function ApriConnessione() As NpgsqlConnection
        Dim conn As New NpgsqlConnection(strConnessione)
        conn.Open()
        Return conn
    End Function

    Public Overridable Function CreaComando(ByVal conn As NpgsqlConnection, ByVal strSQL As String, ByVal valori() As Object) As NpgsqlCommand
        Dim cmd As New NpgsqlCommand(strSQL, conn)
        If valori IsNot Nothing Then
            For i As Integer = 0 To valori.Length - 1
                If valori(i) Is Nothing OrElse IsDBNull(valori(i)) Then
                    ' NULL of no declared type: the server takes the type of the column it meets.
                    cmd.Parameters.Add(New NpgsqlParameter("p" & i, NpgsqlDbType.Unknown) With {.Value = DBNull.Value})
                Else
                    cmd.Parameters.AddWithValue("p" & i, valori(i))
                End If
            Next
        End If
        Return cmd
    End Function

    ''' <summary>Replaces the rows of dt with the result of the query (rows left Unchanged).</summary>
    Public Overridable Sub Leggi(ByVal dt As DataTable, ByVal strSQL As String, ByVal ParamArray valori() As Object)
        Using conn As NpgsqlConnection = ApriConnessione()
            Using cmd As NpgsqlCommand = CreaComando(conn, strSQL, valori)
                Using da As New NpgsqlDataAdapter(cmd)
                    dt.Clear()
                    dt.AcceptChanges()
                    da.Fill(dt)
                End Using
            End Using
        End Using
    End Sub

    ''' <summary>The result of a query as a new table named strTabella.</summary>
    Public Overridable Function LeggiTabella(ByVal strTabella As String, ByVal strSQL As String, ByVal ParamArray valori() As Object) As DataTable
        Dim dt As New DataTable(strTabella)
        Leggi(dt, strSQL, valori)
        Return dt
    End Function

    Public Overridable Function Scalare(ByVal strSQL As String, ByVal ParamArray valori() As Object) As Object
        Using conn As NpgsqlConnection = ApriConnessione()
            Using cmd As NpgsqlCommand = CreaComando(conn, strSQL, valori)
                Return cmd.ExecuteScalar()
            End Using
        End Using
    End Function

    ''' <summary>Runs the statements in one transaction: all of them or none.</summary>
    Public Overridable Sub EseguiTransazione(ByVal lista As List(Of CLDDWQVDAComando))
        Using conn As NpgsqlConnection = ApriConnessione()
            Using tr As NpgsqlTransaction = conn.BeginTransaction()
                For Each c As CLDDWQVDAComando In lista
                    Using cmd As NpgsqlCommand = CreaComando(conn, c.strSQL, c.valori)
                        cmd.Transaction = tr
                        cmd.ExecuteNonQuery()
                    End Using
                Next
                tr.Commit()
            End Using
        End Using
    End Sub

    ''' <summary>Column names of a table of the database (read once).</summary>
    Public Overridable Function ColonneTabella(ByVal strTabella As String) As List(Of String)
        If Not dicColonne.ContainsKey(strTabella) Then
            Dim dt As DataTable = LeggiTabella("COLONNE", "SELECT column_name FROM information_schema.columns " &
                                               "WHERE table_schema = current_schema() AND table_name = @p0 ORDER BY ordinal_position", strTabella.ToLower)
            dicColonne(strTabella) = dt.Rows.Cast(Of DataRow).Select(Function(r) CStr(r(0))).ToList()
        End If
        Return dicColonne(strTabella)
    End Function

    ''' <summary>Adds to lista one INSERT into strTabella for each row of dt that is not deleted: the columns that
    ''' the table and dt have in common, with the values of valoriFissi (column -> value) in place of the row's.</summary>
    Public Overridable Sub AggiungiInsert(ByVal lista As List(Of CLDDWQVDAComando), ByVal strTabella As String, ByVal dt As DataTable,
                                          ByVal valoriFissi As Dictionary(Of String, Object))
        Dim colonne As New List(Of String)
        For Each strCol As String In ColonneTabella(strTabella)
            If valoriFissi.ContainsKey(strCol) OrElse dt.Columns.Contains(strCol) Then colonne.Add(strCol)
        Next
        Dim strSQL As String = "INSERT INTO " & strTabella & " (" & String.Join(", ", colonne) & ") VALUES (" &
            String.Join(", ", colonne.Select(Function(c, i) "@p" & i)) & ")"
        For Each dr As DataRow In dt.Rows
            If dr.RowState = DataRowState.Deleted Then Continue For
            Dim valori As New List(Of Object)
            For Each strCol As String In colonne
                If valoriFissi.ContainsKey(strCol) Then valori.Add(valoriFissi(strCol)) Else valori.Add(dr(strCol))
            Next
            lista.Add(New CLDDWQVDAComando(strSQL, valori.ToArray()))
        Next
    End Sub
End Class
