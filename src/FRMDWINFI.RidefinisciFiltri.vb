' Hook that Zoom calls with the lookup parameters just before binding the zoom; here it leaves
' them unchanged and returns True.
Imports SytaVan.CLN__STD
Imports SytaVan.CLN__ENT__STD
Imports SytaVan.CLS__STD
Imports SytaVan.NTSDbTable

Partial Public Class FRMDWINFI

    Public Overridable Function RidefinisciFiltri(ByRef oParam As CLE__PATB) As Boolean
        Try

            RidefinisciFiltri = True

        Catch ex As Exception
            GestError(ex, Me, , oApp.InfoError, oApp.ErrorLogFile)
        End Try
    End Function


End Class
