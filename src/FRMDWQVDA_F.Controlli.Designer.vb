Partial Class FRMDWQVDA_F
    Inherits FRM__CHIL

    Public WithEvents lbStatistica As NTSLabel
    Public WithEvents edStatistica As NTSTextBoxStr
    Public WithEvents pnDimensioni As NTSPanel
    Public WithEvents pnPro As NTSPanel
    Public WithEvents fmProdotto As NTSGroupBox
    Public WithEvents pnCliFor As NTSPanel
    Public WithEvents fmCliFor As NTSGroupBox
    Public WithEvents pnDocu As NTSPanel
    Public WithEvents fmDocumento As NTSGroupBox
    Public WithEvents pnPer As NTSPanel
    Public WithEvents fmPeriodo As NTSGroupBox
    Public WithEvents grPer As NTSGrid
    Public WithEvents grvPer As NTSGridView
    Public WithEvents per_coddimd As NTSGridColumn
    Public WithEvents xx_perselez As NTSGridColumn
    Public WithEvents per_desdimd As NTSGridColumn
    Public WithEvents xx_pervalcombo As NTSGridColumn
    Public WithEvents per_flcombo As NTSGridColumn
    Public WithEvents xx_perorder As NTSGridColumn
    Public WithEvents per_tipo As NTSGridColumn

    Public WithEvents grPro As NTSGrid
    Public WithEvents grvPro As NTSGridView
    Public WithEvents pro_coddimd As NTSGridColumn
    Public WithEvents xx_proselez As NTSGridColumn
    Public WithEvents pro_desdimd As NTSGridColumn
    Public WithEvents xx_provalcombo As NTSGridColumn
    Public WithEvents pro_flcombo As NTSGridColumn
    Public WithEvents xx_proorder As NTSGridColumn
    Public WithEvents pro_tipo As NTSGridColumn
    Public WithEvents grCliFor As NTSGrid
    Public WithEvents grvCliFor As NTSGridView
    Public WithEvents cli_coddimd As NTSGridColumn
    Public WithEvents xx_cliselez As NTSGridColumn
    Public WithEvents cli_desdimd As NTSGridColumn
    Public WithEvents xx_clivalcombo As NTSGridColumn
    Public WithEvents cli_flcombo As NTSGridColumn
    Public WithEvents xx_cliorder As NTSGridColumn
    Public WithEvents cli_tipo As NTSGridColumn
    Public WithEvents grDocu As NTSGrid
    Public WithEvents grvDocu As NTSGridView
    Public WithEvents doc_coddimd As NTSGridColumn
    Public WithEvents xx_docselez As NTSGridColumn
    Public WithEvents doc_desdimd As NTSGridColumn
    Public WithEvents xx_docvalcombo As NTSGridColumn
    Public WithEvents doc_flcombo As NTSGridColumn
    Public WithEvents xx_docorder As NTSGridColumn
    Public WithEvents doc_tipo As NTSGridColumn
    Public WithEvents grDati As NTSGrid
    Public WithEvents grvDati As NTSGridView
    Public WithEvents xx_datselez As NTSGridColumn
    Public WithEvents dat_desdimd As NTSGridColumn
    Public WithEvents dat_fieldname As NTSGridColumn

    Public WithEvents fmFiltri As NTSGroupBox
    Public WithEvents grFiltri As NTSGrid
    Public WithEvents grvFiltri As NTSGridView

    Public WithEvents fmGriglia As NTSGroupBox
    Public WithEvents grGriglia As NTSGrid
    Public WithEvents grvGriglia As NTSGridView

    Public WithEvents fmCalc As NTSGroupBox
    Public WithEvents grCalc As NTSGrid
    Public WithEvents grvCalc As NTSGridView

    Public WithEvents fi_progr As NTSGridColumn
    Public WithEvents fi_coddimd As NTSGridColumn
    Public WithEvents fi_alias As NTSGridColumn

    Public WithEvents fi_not As NTSGridColumn
    Public WithEvents fi_null As NTSGridColumn
    Public WithEvents fi_tipocond As NTSGridColumn
    Public WithEvents xx_valore As NTSGridColumn
    Public WithEvents fi_descrval1 As NTSGridColumn


    Public WithEvents tlbImpostaStampante As NTSBarMenuItem

End Class
