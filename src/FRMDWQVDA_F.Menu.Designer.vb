Partial Public Class FRMDWQVDA_F
    Inherits FRM__CHIL

#Region " Componenti del Menu "
    Public WithEvents tlbEsportaHtml As SytaVan.NTSBarMenuItem
    Public WithEvents tlbEsportaText As SytaVan.NTSBarMenuItem
    Public WithEvents SaveFileDialog1 As SytaVan.NTSSaveFileDialog
    Public WithEvents tlbAdattaLarghezza As SytaVan.NTSBarMenuItem
    Public WithEvents tlbDisattivaTotaliRiga As SytaVan.NTSBarMenuItem
    Public WithEvents tlbImpostazioneCruscotti As SytaVan.NTSBarMenuItem
#End Region

#Region " Componenti automatici "
    Public WithEvents dat_coddimd As SytaVan.NTSGridColumn
    Public WithEvents per_fieldname As SytaVan.NTSGridColumn
    Public WithEvents cli_fieldname As SytaVan.NTSGridColumn
    Public WithEvents pro_fieldname As SytaVan.NTSGridColumn
    Public WithEvents doc_fieldname As SytaVan.NTSGridColumn
    Public WithEvents per_fieldnamd As SytaVan.NTSGridColumn
    Public WithEvents cli_fieldnamd As SytaVan.NTSGridColumn
    Public WithEvents pro_fieldnamd As SytaVan.NTSGridColumn
    Public WithEvents doc_fieldnamd As SytaVan.NTSGridColumn
#End Region

#Region " Componenti "
    Public WithEvents NtsTabPage7 As SytaVan.NTSTabPage
    Public WithEvents pnTabpag7 As SytaVan.NTSPanel
    Public WithEvents lbChar As SytaVan.NTSLabel
    Public WithEvents ceChar As SytaVan.NTSXXCHAR
    Public WithEvents tlbOpzioniGrafico As SytaVan.NTSBarSubItem
    Public WithEvents tlbTortaValore As SytaVan.NTSBarMenuItem
    Public WithEvents tlbTortaPercentuale As SytaVan.NTSBarMenuItem
    Public WithEvents tlbEtichetteNonSovrapposte As SytaVan.NTSBarMenuItem
    Public WithEvents tlbDisabilitaEtichette As SytaVan.NTSBarMenuItem
    Public WithEvents tlbSalvaStorico As SytaVan.NTSBarMenuItem
    Public WithEvents tlbBarreManhattan As SytaVan.NTSBarMenuItem
    Public WithEvents tlbDisattivaTotaliGeneraliGr As SytaVan.NTSBarMenuItem
    Public WithEvents tlbCaricaDaStorico As SytaVan.NTSBarButtonItem
    Public WithEvents tlbCopiaNegliAppunti As SytaVan.NTSBarMenuItem
    Public WithEvents tlbEscludiMovZero As SytaVan.NTSBarMenuItem
    Public WithEvents tlbFontCruscotti As SytaVan.NTSBarSubItem
    Public WithEvents tlbCinque As SytaVan.NTSBarMenuItem
    Public WithEvents tlbSei As SytaVan.NTSBarMenuItem
    Public WithEvents tlbSette As SytaVan.NTSBarMenuItem
    Public WithEvents tlbOtto As SytaVan.NTSBarMenuItem
    Public WithEvents tlbNove As SytaVan.NTSBarMenuItem
    Public WithEvents tlbDefault As SytaVan.NTSBarMenuItem
    Public WithEvents tlbVistaEstesa As SytaVan.NTSBarMenuItem
#End Region

    Public WithEvents pnDescr As SytaVan.NTSPanel

    Public WithEvents fi_val1 As SytaVan.NTSGridColumn
    Public WithEvents fi_val2 As SytaVan.NTSGridColumn

    Public WithEvents tlbLimitazioni As SytaVan.NTSBarMenuItem
    Public WithEvents tlbSchedula As SytaVan.NTSBarMenuItem

    Public WithEvents tlbEsportaListsel As SytaVan.NTSBarMenuItem
    Public WithEvents tlbEsportaListsar As SytaVan.NTSBarMenuItem
    Public WithEvents tlbFissaDimensioniRighePivot As SytaVan.NTSBarMenuItem
End Class
