' CLEDWQVDA: dashboards (DWCRUS), chart and history (DWIMSTO).

Partial Public Class CLEDWQVDA

    ''' <summary>Dashboards of statistic lCoddwim (DWCRUS).</summary>
    Public Overridable Sub GetDwcrus(ByRef ds As DataSet)
        Try
            LeggiStatistica(dsDwcrusShared.Tables("DWCRUS"), "dwcrus", "dd_coddwim", lCoddwim, "dd_progr")
            ds = dsDwcrusShared
        Catch ex As Exception
            GestErrore(ex)
        End Try
    End Sub

    ''' <summary>Accepts the edits of the gauge rows (FRMDWCRUS): a new row takes company, statistic and the next number.
    ''' The rows are written with the statistic (AggiornaDoc).
    ''' bDelete: a row was removed, nothing to check.</summary>
    Public Overridable Function CrusSalva(Optional ByVal bDelete As Boolean = False) As Boolean
        Try
            Dim dt As DataTable = dsDwcrusShared.Tables("DWCRUS")
            If bDelete Then Return True
            For Each dr As DataRow In dt.Rows
                If dr.RowState <> DataRowState.Added AndAlso dr.RowState <> DataRowState.Modified Then Continue For
                If CLN__STD.NTSCStr(dr("dd_reverse")) <> "S" Then dr("dd_reverse") = "N"
                If dr.RowState = DataRowState.Added Then
                    dr("codditt") = strDittaCorrente
                    dr("dd_coddwim") = lCoddwim
                End If
            Next
            NumeraProgr(dt, "dd_progr")
            Return True
        Catch ex As Exception
            GestErrore(ex)
            Return False
        End Try
    End Function

    ''' <summary>Discards the edits of the gauge row at position nPos (as the window's binding shows it).</summary>
    Public Overridable Sub CrusRipristina(ByVal nPos As Integer, ByVal strFilter As String)
        Try
            RipristinaRiga(dsDwcrusShared.Tables("DWCRUS"), nPos, strFilter)
        Catch ex As Exception
            GestErrore(ex)
        End Try
    End Sub

    Public Overridable ReadOnly Property CrusRecordIsChanged As Boolean
        Get
            Return dsDwcrusShared.HasChanges
        End Get
    End Property

    ''' <summary>The gauge row shown in control strControl (dd_control), or Nothing.</summary>
    Public Overridable Sub DatiCruscotti(ByRef dr As DataRow, ByVal strControl As String)
        Try
            dr = Nothing
            Dim righe() As DataRow = dsDwcrusShared.Tables("DWCRUS").Select("dd_control = " & CLN__STD.CStrSQL(strControl), "dd_progr")
            If righe.Length > 0 Then dr = righe(0)
        Catch ex As Exception
            GestErrore(ex)
        End Try
    End Sub

    ''' <summary>Value of a gauge: the total of its fact (dd_alias) in the data of the statistic, when these are the data of
    ''' the gauge's statistic and hold that column. False otherwise (the window then asks the statistic itself).</summary>
    Public Overridable Function CaricaValoreCruscotto(ByVal dr As DataRow, ByRef dValore As Decimal) As Boolean
        Try
            Dim dt As DataTable = dsDwarehe.Tables("DWAREHE")
            Dim strAlias As String = CLN__STD.NTSCStr(dr("dd_alias"))
            If CLN__STD.NTSCInt(dr("dd_coddwim")) <> lCoddwim OrElse Not bCreaQuery OrElse Not dt.Columns.Contains(strAlias) Then Return False
            dValore = 0
            For Each drDati As DataRow In dt.Rows
                dValore += CLN__STD.NTSCDec(drDati(strAlias))
            Next
            Return True
        Catch ex As Exception
            GestErrore(ex)
            Return False
        End Try
    End Function

    ''' <summary>Gauges are set on a value of the pivot: strField is the data field of the focused cell ("" when the cell is
    ''' not a value).</summary>
    Public Overridable Function CheckImpostazioneCruscotti(ByVal strField As String) As Boolean
        Try
            If CLN__STD.NTSCStr(strField).Trim = "" Then
                MsgErr(130906000000000002, "Posizionarsi su un valore della pivot per impostare i cruscotti.")
                Return False
            End If
            Return True
        Catch ex As Exception
            GestErrore(ex)
            Return False
        End Try
    End Function

    ''' <summary>The chart shows the data of the statistic: there must be some (else the window shows its error caption).</summary>
    Public Overridable Function CheckGrafico() As Boolean
        Try
            Return dsDwarehe.Tables("DWAREHE").Rows.Count > 0
        Catch ex As Exception
            GestErrore(ex)
            Return False
        End Try
    End Function

    Public Overridable Function SalvaStorico() As Boolean
        Throw New NotImplementedException("CLEDWQVDA.SalvaStorico")
    End Function

    Public Overridable Function CheckDwimsto(ByRef ds As DataSet) As Boolean
        Throw New NotImplementedException("CLEDWQVDA.CheckDwimsto")
    End Function

End Class
