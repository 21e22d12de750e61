Partial Class FRMDWQVDA_F
    Inherits SytaVan.FRM__CHIL


    Private Moduli_P As Integer
    Private ModuliExt_P As Integer
    Private ModuliSup_P As Integer
    Private ModuliSupExt_P As Integer
    Private ModuliPtn_P As Integer
    Private ModuliPtnExt_P As Integer
    Public oCleQvda As CLEDWQVDA
    Public dsQvda As DataSet
    Public oCallParams As CLE__CLDP
    Public dcQvda As BindingSource
    Public listGriglia As List(Of NTSGridColumn)
    Public dsTabDime As DataSet
    Public dsDati As DataSet
    Public dsPer As DataSet
    Public dsCliFor As DataSet
    Public dsPro As DataSet
    Public dsDocu As DataSet
    Public dsDwfilt As DataSet
    Public dsDwcamcal As DataSet
    Public dsDwlayoute As DataSet
    Public dsTabdwim As DataSet
    Public dsDwselvis As DataSet
    Public dsDwcrus As DataSet
    Public dcDati As BindingSource
    Public dcPer As BindingSource
    Public dcCliFor As BindingSource
    Public dcPro As BindingSource
    Public dcDocu As BindingSource
    Public dcDwfilt As BindingSource
    Public dcDwcamcal As BindingSource
    Public dcGriglia As System.Windows.Forms.BindingSource
    Public cmdHtmlPivot As SytaVan.NTSButton
    Public web1 As SytaVan.NTSWebBrowser
    Private components As System.ComponentModel.IContainer
    Public nFontSizeSxUp As Integer
    Public nFontSizeDxUp As Integer
    Public nFontSizeSxDw As Integer
    Public nFontSizeDxDw As Integer

    Public bCaricatoSxUp As Boolean
    Public bCaricatoDxUp As Boolean
    Public bCaricatoSxDw As Boolean
    Public bCaricatoDxDw As Boolean
    Public nStato As Integer
    Public bFactsCreati As Boolean
End Class
