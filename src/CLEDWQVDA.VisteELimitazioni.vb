' CLEDWQVDA: the views of facts and dimensions (DWSELVIS, hide/unhide) and the usage limits (DWESCL).

Partial Public Class CLEDWQVDA

    Public Overridable ReadOnly Property DwselvisRecordIsChanged As Boolean
        Get
            Return dsDwselvisShared.HasChanges
        End Get
    End Property

    ''' <summary>Facts/dimensions not chosen are marked hidden (xx_*nascondi) in the views.</summary>
    Public Overridable Sub NascondiNonSelez()
        ImpostaNascondi(True)
    End Sub

    ''' <summary>No fact/dimension is marked hidden any more.</summary>
    Public Overridable Sub DenascondiNonSelez()
        ImpostaNascondi(False)
    End Sub

    Protected Overridable Sub ImpostaNascondi(ByVal bNascondi As Boolean)
        Try
            For i As Integer = 0 To PREFISSI.Length - 1
                Dim p As String = PREFISSI(i)
                For Each drV As DataRow In DsVista(i).Tables("TABDIME").Rows
                    If drV.RowState = DataRowState.Deleted Then Continue For
                    Dim strVal As String = IIf(bNascondi AndAlso CLN__STD.NTSCStr(drV("xx_" & p & "selez")) <> "S", "S", "N").ToString
                    If CLN__STD.NTSCStr(drV("xx_" & p & "nascondi")) <> strVal Then drV("xx_" & p & "nascondi") = strVal
                Next
            Next
            SincronizzaTabdime()
            If Not bNascondi Then
                'anche quelle che le viste non mostrano mentre le impostazioni sono applicate
                For Each dr As DataRow In dsTabdimeShared.Tables("TABDIME").Rows
                    If dr.RowState <> DataRowState.Deleted Then CopiaSeDiverso(dr, "xx_nascondi", "N")
                Next
            End If
        Catch ex As Exception
            GestErrore(ex)
        End Try
    End Sub

    ''' <summary>The views leave out the facts/dimensions marked hidden (the window reloads them after this).</summary>
    Public Overridable Sub ApplicaImpostazioniVisFactDim()
        Try
            SincronizzaTabdime()
            bApplicaVisFactDim = True
        Catch ex As Exception
            GestErrore(ex)
        End Try
    End Sub

    ''' <summary>The hide settings are removed: every fact/dimension shows again (the window reloads the views).</summary>
    Public Overridable Sub ResettaImpostazioniVisFactDim()
        Try
            'viste e TABDIME insieme: ricaricando le viste, SincronizzaTabdime ricopierebbe in TABDIME i loro xx_*nascondi
            ImpostaNascondi(False)
            bApplicaVisFactDim = False
            For Each dr As DataRow In dsDwselvisShared.Tables("DWSELVIS").Rows
                If dr.RowState <> DataRowState.Deleted Then dr.Delete()
            Next
        Catch ex As Exception
            GestErrore(ex)
        End Try
    End Sub

    ''' <summary>Customisation hooks: nothing to do in the standard module.</summary>
    Public Overridable Sub ApplicaImpostazioni_Pers()
    End Sub

    Public Overridable Sub ResettaImpostazioni_Pers()
    End Sub

    Public Overridable Function GetLimitazioni(ByVal nProgr As Integer, ByRef ds As DataSet) As Boolean
        Try
            Dim strSQL As String = "SELECT * FROM dwescl WHERE codditt = @p0"
            If nProgr <> -1 Then strSQL &= " AND dw_progr = @p1"
            oCldQvda.Leggi(dsDwesclShared.Tables("DWESCL"), strSQL & " ORDER BY dw_progr", strDittaCorrente, nProgr)
            ds = dsDwesclShared
            Return True
        Catch ex As Exception
            GestErrore(ex)
            Return False
        End Try
    End Function

    ''' <summary>Writes the limitations of dsDwesclShared (the rows of the company are replaced).</summary>
    Public Overridable Function SalvaLimitazioni() As Boolean
        Try
            Dim dt As DataTable = dsDwesclShared.Tables("DWESCL")
            Dim nProgr As Integer = 0
            For Each dr As DataRow In dt.Rows
                If dr.RowState <> DataRowState.Deleted Then nProgr = Math.Max(nProgr, CLN__STD.NTSCInt(dr("dw_progr")))
            Next
            For Each dr As DataRow In dt.Select("", "", DataViewRowState.CurrentRows)
                If CLN__STD.NTSCStr(dr("dw_opnome")).Trim = "" And CLN__STD.NTSCStr(dr("dw_ruolo")).Trim = "" Then
                    'una riga senza operatore ne' ruolo non limita nessuno
                    dr.Delete()
                    Continue For
                End If
                If CLN__STD.NTSCInt(dr("dw_progr")) = 0 Then
                    nProgr += 1
                    dr("dw_progr") = nProgr
                End If
                If CLN__STD.NTSCStr(dr("dw_escludi")) <> "S" Then dr("dw_escludi") = "N"
            Next
            Dim lista As New List(Of CLDDWQVDAComando)
            lista.Add(New CLDDWQVDAComando("DELETE FROM dwescl WHERE codditt = @p0", strDittaCorrente))
            oCldQvda.AggiungiInsert(lista, "dwescl", dt, New Dictionary(Of String, Object) From {{"codditt", strDittaCorrente}})
            oCldQvda.EseguiTransazione(lista)
            dt.AcceptChanges()
            Return True
        Catch ex As Exception
            GestErrore(ex)
            Return False
        End Try
    End Function

End Class
