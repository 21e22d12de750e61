' Stores the entity that Load, Zoom and every check read as oCleQvda, and subscribes to its
' RemoteEvent.
Imports SytaVan.CLN__STD
Imports SytaVan.CLN__ENT__STD
Imports SytaVan.CLS__STD

Partial Public Class FRMDWINFI

    Public Overridable Sub InitEntity(ByRef cleQvda As CLEDWQVDA)

#If LYNKED Then
        GctlSetRoules()
#End If
        oCleQvda = cleQvda
        AddHandler oCleQvda.RemoteEvent, AddressOf GestisciEventiEntity

    End Sub

End Class
