' Holds oCleQvda, the query entity set by InitEntity and read throughout.
Imports SytaVan.CLN__STD
Imports SytaVan.CLN__ENT__STD
Imports SytaVan.CLS__STD
Imports system.ComponentModel

Partial Public Class FRMDWINFI
    Inherits SytaVan.FRM__CHIL

#Region "FIELDS"
    Public oCleQvda As CLEDWQVDA

#End Region

End Class
