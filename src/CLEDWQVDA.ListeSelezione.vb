' CLEDWQVDA: selection lists.
' "Esporta lista selezionata" writes the customers/suppliers (LISTSEL) or the articles (LISTSAR) of the current result
' into a selection list of the ERP (TABLSEL: type, code 1..9999, description), replacing the list of the same code.
' The codes are those of the scenario's account (the customer/supplier dimension described from ANAGRA) or article
' (the product dimension described from ARTICO) in the rows the last query read (its FROM and WHERE, same values).

Partial Public Class CLEDWQVDA

    Public Overridable Function CreaListaSelez(ByVal bArticoli As Boolean, ByVal nLista As Integer, ByVal strDescr As String) As Boolean
        Try
            If strSQLWhereH = "" OrElse dsDwarehe.Tables("DWAREHE").Rows.Count = 0 Then
                MsgErr(130908000000000001, "Nessun dato estratto: eseguire prima la statistica.")
                Return False
            End If
            Dim drCodice As DataRow = DimensioneListaSelez(bArticoli)
            If drCodice Is Nothing Then
                MsgErr(130908000000000002, "Lo scenario |" & nTipoScenario & "| non ha il codice " & IIf(bArticoli, "articolo", "cliente/fornitore").ToString & ".")
                Return False
            End If
            Dim strCampo As String = CLN__STD.NTSCStr(drCodice("tb_fieldname"))
            Dim strTipo As String = IIf(bArticoli, "A", "C").ToString
            Dim strTabella As String = IIf(bArticoli, "listsar", "listsel").ToString
            Dim strPref As String = IIf(bArticoli, "la_", "ls_").ToString
            ' The rows of the list: the WHERE keeps its values @p0 ... and the company and list follow them.
            Dim valori As New List(Of Object)(listParWhere)
            valori.Add(strDittaCorrente)
            valori.Add(nLista)
            Dim strSelect As String = "INSERT INTO " & strTabella & " (codditt, " & strPref & "codlsel, " & strPref & IIf(bArticoli, "codart", "conto").ToString & ")" & vbCrLf &
                "SELECT DISTINCT @p" & (valori.Count - 2) & ", @p" & (valori.Count - 1) & ", " & strCampo & vbCrLf &
                "FROM " & strSQLFrom & vbCrLf & "WHERE " & strSQLWhereH & vbCrLf &
                "  AND NOT " & CondizioneMancante(strCampo, CLN__STD.NTSCStr(drCodice("tb_tipo")))

            Dim lista As New List(Of CLDDWQVDAComando)
            lista.Add(New CLDDWQVDAComando("DELETE FROM " & strTabella & " WHERE codditt = @p0 AND " & strPref & "codlsel = @p1", strDittaCorrente, nLista))
            lista.Add(New CLDDWQVDAComando("DELETE FROM tablsel WHERE codditt = @p0 AND tb_tipolsel = @p1 AND tb_codlsel = @p2", strDittaCorrente, strTipo, nLista))
            lista.Add(New CLDDWQVDAComando("INSERT INTO tablsel (codditt, tb_tipolsel, tb_codlsel, tb_deslsel) VALUES (@p0, @p1, @p2, @p3)",
                                           strDittaCorrente, strTipo, nLista, Strings.Left(CLN__STD.NTSCStr(strDescr), 60)))
            lista.Add(New CLDDWQVDAComando(strSelect, valori.ToArray()))
            oCldQvda.EseguiTransazione(lista)
            Return True
        Catch ex As Exception
            GestErrore(ex)
            Return False
        End Try
    End Function

    ''' <summary>The dimension of the scenario that holds the code of the list: of the customer/supplier group (2) the one
    ''' described from ANAGRA, of the product group (3) the one described from ARTICO; Nothing when there is none.</summary>
    Public Overridable Function DimensioneListaSelez(ByVal bArticoli As Boolean) As DataRow
        Dim strTabella As String = IIf(bArticoli, "artico.", "anagra.").ToString
        For Each dr As DataRow In dsTabdimeShared.Tables("TABDIME").Select("tb_gruppo = " & IIf(bArticoli, 3, 2).ToString, "tb_coddimd")
            If CLN__STD.NTSCStr(dr("tb_fieldnamd")).Trim.ToLower.StartsWith(strTabella) Then Return dr
        Next
        Return Nothing
    End Function

End Class
