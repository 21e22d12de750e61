' Stand-in for the host's look-up (zoom): F5 on a field opens a list of the codes of the table behind the
' zoom's name; the chosen code is handed back as the code expects.

Namespace SytaVan

    ''' <summary>The host's look-up (zoom): strIn carries the value in and the chosen code out.</summary>
    Public Module NTSZOOM
        Public strIn As String = ""

        Public Sub ZoomStrIn(ByVal strZoom As String, ByVal strDitta As String, ByVal oPar As CLE__PATB)
            Throw New NotImplementedException("NTSZOOM.ZoomStrIn: the look-up comes with the [Filters] issue")
        End Sub

        Public Sub SetFastZoom(ByVal strValore As String, ByVal oPar As Object)
            strIn = strValore
        End Sub
    End Module

    Partial Public Class FRM__CHIL
        Public Overridable Sub NTSCallStandardZoom()
            Throw New NotImplementedException("FRM__CHIL.NTSCallStandardZoom: the look-up comes with the [Filters] issue")
        End Sub
    End Class

End Namespace
