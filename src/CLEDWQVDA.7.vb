' CLEDWQVDA, part 7: the fact query (DWAREHE), its columns and the detail with its look-ups.

Partial Public Class CLEDWQVDA

    Public Overridable Sub CreaQuery()
        Throw New NotImplementedException("CLEDWQVDA.CreaQuery")
    End Sub

    Public Overridable Sub CreaQueryCellDblClick()
        Throw New NotImplementedException("CLEDWQVDA.CreaQueryCellDblClick")
    End Sub

    Public Overridable Function SFilter(ByVal strField As String, ByVal strValue As String, ByVal strTipoCampo As String) As String
        Throw New NotImplementedException("CLEDWQVDA.SFilter")
    End Function

    Public Overridable Function GetStringSqlDefault(ByVal strField As String, ByVal strTipoCampo As String) As String
        Throw New NotImplementedException("CLEDWQVDA.GetStringSqlDefault")
    End Function

    Public Overridable Function DettApri(ByRef ds As DataSet) As Boolean
        Throw New NotImplementedException("CLEDWQVDA.DettApri")
    End Function

    Public Overridable Sub SvuotaMemoria()
        Throw New NotImplementedException("CLEDWQVDA.SvuotaMemoria")
    End Sub

    Public Overridable Sub SetLogicaProprietaColonne(ByVal dr As DataRow)
        Throw New NotImplementedException("CLEDWQVDA.SetLogicaProprietaColonne")
    End Sub

    Public Overridable Sub SetLogicaProprietaColonnePivotCalc(ByVal dr As DataRow)
        Throw New NotImplementedException("CLEDWQVDA.SetLogicaProprietaColonnePivotCalc")
    End Sub

    Public Overridable Function IsDocRetail(ByVal strDitta As String, ByVal strTipork As String, ByVal nAnno As Integer, ByVal strSerie As String, ByVal nNumdoc As Integer) As Boolean
        Throw New NotImplementedException("CLEDWQVDA.IsDocRetail")
    End Function

    Public Overridable Function GetCausaleIva(ByVal strDitta As String, ByVal strData As String, ByVal strNumreg As String, ByRef ds As DataSet) As Boolean
        Throw New NotImplementedException("CLEDWQVDA.GetCausaleIva")
    End Function

    Public Overridable Function GetCausaleIvaJoin(ByVal strDitta As String, ByVal strDataReg As String, ByVal strNumreg As String, ByRef ds As DataSet) As Boolean
        Throw New NotImplementedException("CLEDWQVDA.GetCausaleIvaJoin")
    End Function

    Public Overridable Function GetPrinot(ByVal strDitta As String, ByVal strRigaoff As String, ByRef ds As DataSet) As Boolean
        Throw New NotImplementedException("CLEDWQVDA.GetPrinot")
    End Function

    Public Overridable Function GetPrinotCADC(ByVal strDitta As String, ByVal strNumeroReg As String, ByRef ds As DataSet) As Boolean
        Throw New NotImplementedException("CLEDWQVDA.GetPrinotCADC")
    End Function

    Public Overridable Sub RidefinisciSetVarNTSGridColumn()
    End Sub

    Public Overridable Sub RidefinisciSetVarNTSPivot()
    End Sub

    Public Overridable Sub RidefinisciSetVarNTSChart()
    End Sub

End Class
