Partial Class FRMDWQVDA
    Inherits SytaVan.FRM__CHIL
    
    Public WithEvents tlbStampaWord As SytaVan.NTSBarButtonItem
    Public WithEvents tlbStampa As SytaVan.NTSBarButtonItem
    Public WithEvents tlbStampaVideo As SytaVan.NTSBarButtonItem
    Public WithEvents tlbNuovoFiltro As SytaVan.NTSBarButtonItem
    
    Public WithEvents pnDati As SytaVan.NTSPanel
    Public WithEvents fmDati As SytaVan.NTSGroupBox
    Public WithEvents lbStatistica As SytaVan.NTSLabel
    Public WithEvents edStatistica As SytaVan.NTSTextBoxStr
    
    Public WithEvents pnDimensioni As SytaVan.NTSPanel
    
    Public WithEvents pnPro As SytaVan.NTSPanel
    Public WithEvents fmProdotto As SytaVan.NTSGroupBox
    Public WithEvents pnCliFor As SytaVan.NTSPanel
    Public WithEvents fmCliFor As SytaVan.NTSGroupBox
    Public WithEvents pnDocu As SytaVan.NTSPanel
    Public WithEvents fmDocumento As SytaVan.NTSGroupBox
    Public WithEvents pnPer As SytaVan.NTSPanel
    Public WithEvents fmPeriodo As SytaVan.NTSGroupBox
    
    Public WithEvents grPer As SytaVan.NTSGrid
    Public WithEvents grvPer As SytaVan.NTSGridView
    Public WithEvents per_coddimd As SytaVan.NTSGridColumn
    Public WithEvents xx_perselez As SytaVan.NTSGridColumn
    Public WithEvents per_desdimd As SytaVan.NTSGridColumn
    Public WithEvents xx_pervalcombo As SytaVan.NTSGridColumn
    Public WithEvents per_flcombo As SytaVan.NTSGridColumn
    Public WithEvents xx_perorder As SytaVan.NTSGridColumn
    Public WithEvents per_tipo As SytaVan.NTSGridColumn
    
    Public WithEvents grPro As SytaVan.NTSGrid
    Public WithEvents grvPro As SytaVan.NTSGridView
    Public WithEvents pro_coddimd As SytaVan.NTSGridColumn
    Public WithEvents xx_proselez As SytaVan.NTSGridColumn
    Public WithEvents pro_desdimd As SytaVan.NTSGridColumn
    Public WithEvents xx_provalcombo As SytaVan.NTSGridColumn
    Public WithEvents pro_flcombo As SytaVan.NTSGridColumn
    Public WithEvents xx_proorder As SytaVan.NTSGridColumn
    Public WithEvents pro_tipo As SytaVan.NTSGridColumn
    
    Public WithEvents grCliFor As SytaVan.NTSGrid
    Public WithEvents grvCliFor As SytaVan.NTSGridView
    Public WithEvents cli_coddimd As SytaVan.NTSGridColumn
    Public WithEvents xx_cliselez As SytaVan.NTSGridColumn
    Public WithEvents cli_desdimd As SytaVan.NTSGridColumn
    Public WithEvents xx_clivalcombo As SytaVan.NTSGridColumn
    Public WithEvents cli_flcombo As SytaVan.NTSGridColumn
    Public WithEvents xx_cliorder As SytaVan.NTSGridColumn
    Public WithEvents cli_tipo As SytaVan.NTSGridColumn
    
    Public WithEvents grDocu As SytaVan.NTSGrid
    Public WithEvents grvDocu As SytaVan.NTSGridView
    Public WithEvents doc_coddimd As SytaVan.NTSGridColumn
    Public WithEvents xx_docselez As SytaVan.NTSGridColumn
    Public WithEvents doc_desdimd As SytaVan.NTSGridColumn
    Public WithEvents xx_docvalcombo As SytaVan.NTSGridColumn
    Public WithEvents doc_flcombo As SytaVan.NTSGridColumn
    Public WithEvents xx_docorder As SytaVan.NTSGridColumn
    Public WithEvents doc_tipo As SytaVan.NTSGridColumn
    
    Public WithEvents grDati As SytaVan.NTSGrid
    Public WithEvents grvDati As SytaVan.NTSGridView
    Public WithEvents xx_datselez As SytaVan.NTSGridColumn
    Public WithEvents dat_desdimd As SytaVan.NTSGridColumn
    Public WithEvents dat_fieldname As SytaVan.NTSGridColumn
    
    Public WithEvents fmFiltri As SytaVan.NTSGroupBox
    Public WithEvents grFiltri As SytaVan.NTSGrid
    Public WithEvents grvFiltri As SytaVan.NTSGridView
    Public WithEvents fmGriglia As SytaVan.NTSGroupBox
    Public WithEvents grGriglia As SytaVan.NTSGrid
    Public WithEvents grvGriglia As SytaVan.NTSGridView
    Public WithEvents fmCalc As SytaVan.NTSGroupBox
    Public WithEvents grCalc As SytaVan.NTSGrid
End Class
