' CLEDWQVDA: pivot layout (DWLAYOUTE). The layout is a property bag of the statistic: one row per object
' (dl_tipoogg "DimFact" a pivot field, "Pivot" the whole pivot, "Cruscotti" a dashboard; dl_nomeogg its name),
' property (dl_nomeprop) and value (dl_valprop); a property may repeat (one "Filter" row per value). The window
' rebuilds the rows when it leaves the pivot (SalvaLayoute) and reads them back when it builds it (CaricaLayoute);
' they reach the database with the statistic (AggiornaDoc).

Partial Public Class CLEDWQVDA

    ''' <summary>Removes every layout row of object strAlias (e.g. a calculated column just deleted). With bSalva the
    ''' removal becomes part of the statistic in memory (written by the next save of the statistic).</summary>
    Public Overridable Sub LayouteProprietaDeleteAll(ByVal strAlias As String, ByVal bSalva As Boolean)
        Try
            Dim dt As DataTable = dsDwlayouteShared.Tables("DWLAYOUTE")
            Dim bTrovato As Boolean = False
            For Each dr As DataRow In dt.Select("", "", DataViewRowState.CurrentRows)
                If String.Equals(CLN__STD.NTSCStr(dr("dl_nomeogg")), strAlias, StringComparison.OrdinalIgnoreCase) Then
                    dr.Delete()
                    bTrovato = True
                End If
            Next
            If bSalva And bTrovato Then
                dt.AcceptChanges()
                bHasChanges = True
            End If
        Catch ex As Exception
            GestErrore(ex)
        End Try
    End Sub

    ''' <summary>Layout of statistic lCoddwim (DWLAYOUTE), in the order it was written.</summary>
    Public Overridable Sub GetDwlayoute(ByRef ds As DataSet)
        Try
            LeggiStatistica(dsDwlayouteShared.Tables("DWLAYOUTE"), "dwlayoute", "dl_coddwim", lCoddwim, "dl_progr")
            ds = dsDwlayouteShared
        Catch ex As Exception
            GestErrore(ex)
        End Try
    End Sub

    ''' <summary>Appends a property row to the layout (the window clears the rows it rewrites first).</summary>
    Public Overridable Sub AggioLayoute(ByVal strTipoOgg As String, ByVal strNomeOgg As String, ByVal strNomeProp As String, ByVal strValore As String)
        Try
            Dim dt As DataTable = dsDwlayouteShared.Tables("DWLAYOUTE")
            Dim dr As DataRow = dt.NewRow()
            dr("codditt") = strDittaCorrente
            dr("dl_coddwim") = lCoddwim
            dr("dl_tipoogg") = strTipoOgg
            dr("dl_nomeogg") = strNomeOgg
            dr("dl_nomeprop") = strNomeProp
            dr("dl_valprop") = CLN__STD.NTSCStr(strValore)
            dt.Rows.Add(dr)
            NumeraProgr(dt, "dl_progr")
        Catch ex As Exception
            GestErrore(ex)
        End Try
    End Sub

    ''' <summary>The rows of the layout with that object type, object name (Nothing: any) and property, in the order written.</summary>
    Protected Overridable Function RigheLayoute(ByVal strTipoOgg As String, ByVal strNomeOgg As String, ByVal strNomeProp As String) As DataRow()
        Dim righe As New List(Of DataRow)
        For Each dr As DataRow In dsDwlayouteShared.Tables("DWLAYOUTE").Select("", "dl_progr", DataViewRowState.CurrentRows)
            If CLN__STD.NTSCStr(dr("dl_tipoogg")) <> strTipoOgg Or CLN__STD.NTSCStr(dr("dl_nomeprop")) <> strNomeProp Then Continue For
            If strNomeOgg IsNot Nothing AndAlso CLN__STD.NTSCStr(dr("dl_nomeogg")) <> strNomeOgg Then Continue For
            righe.Add(dr)
        Next
        Return righe.ToArray()
    End Function

    ''' <summary>The fields' areas (DimFact/Axis rows, the area in dl_valprop) sorted by area and by position in the area
    ''' (their Pos rows), so that placing them one after the other rebuilds each area in its order.</summary>
    Public Overridable Sub GetLayouteAxisOrder(ByRef ds As DataSet)
        Try
            Dim dt As DataTable = dsDwlayouteShared.Tables("DWLAYOUTE").Clone()
            Dim righe As New List(Of DataRow)(RigheLayoute("DimFact", Nothing, "Axis"))
            Dim strPos As String = ""
            Dim dicPos As New Dictionary(Of DataRow, Integer)
            For Each dr As DataRow In righe
                dicPos(dr) = If(GetLayouteProprietaValore("DimFact", CLN__STD.NTSCStr(dr("dl_nomeogg")), "Pos", strPos), CLN__STD.NTSCInt(strPos), 0)
            Next
            For Each dr As DataRow In righe.OrderBy(Function(r) CLN__STD.NTSCInt(r("dl_valprop"))).ThenBy(Function(r) dicPos(r))
                dt.ImportRow(dr)
            Next
            dt.AcceptChanges()
            ds = New DataSet
            ds.Tables.Add(dt)
        Catch ex As Exception
            GestErrore(ex)
        End Try
    End Sub

    ''' <summary>The value of a property (the first row, when it repeats); False when the layout does not have it.</summary>
    Public Overridable Function GetLayouteProprietaValore(ByVal strTipoOgg As String, ByVal strNomeOgg As String, ByVal strNomeProp As String, ByRef strValore As String) As Boolean
        Try
            Dim righe() As DataRow = RigheLayoute(strTipoOgg, strNomeOgg, strNomeProp)
            If righe.Length = 0 Then Return False
            strValore = CLN__STD.NTSCStr(righe(0)("dl_valprop"))
            Return True
        Catch ex As Exception
            GestErrore(ex)
            Return False
        End Try
    End Function

    ''' <summary>Every row of a repeated property of one object (e.g. the Filter values of a field).</summary>
    Public Overridable Function GetLayouteProprietaRange(ByVal strTipoOgg As String, ByVal strNomeOgg As String, ByVal strNomeProp As String, ByRef righe() As DataRow) As Boolean
        Try
            righe = RigheLayoute(strTipoOgg, strNomeOgg, strNomeProp)
            Return righe.Length > 0
        Catch ex As Exception
            GestErrore(ex)
            Return False
        End Try
    End Function

    ''' <summary>Every row of a property over all the objects of a type (e.g. Visible of the fields).</summary>
    Public Overridable Function GetLayouteProprietaListAlias(ByVal strTipoOgg As String, ByVal strNomeProp As String, ByRef righe() As DataRow) As Boolean
        Try
            righe = RigheLayoute(strTipoOgg, Nothing, strNomeProp)
            Return righe.Length > 0
        Catch ex As Exception
            GestErrore(ex)
            Return False
        End Try
    End Function

End Class
