' Declares the fields of a child form derived from FRM__CHIL: a CLEDWQVDA instance, several
' DataSet fields, a button, a web browser, and four integer and Boolean fields grouped by the
' suffixes SxUp, DxUp, SxDw and DxDw.
Imports SytaVan.CLE__CLDP
Imports System.Data.SqlClient
Imports DevExpress.XtraBars

Partial Public Class FRMDWQVDA
    Inherits SytaVan.FRM__CHIL

    Public oCleQvda As CLEDWQVDA
    Public dsQvda As DataSet
    Public oCallParams As CLE__CLDP

    ''' <summary>
    ''' None of these DataSet fields has an initializer, so each is Nothing until something assigns
    ''' it.
    ''' </summary>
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

    Public cmdHtmlPivot As NTSButton

    Public web1 As NTSWebBrowser

    ''' <summary>
    ''' Each size pairs by suffix with one Boolean field declared below.
    ''' </summary>
    Public nFontSizeSxUp As Integer
    Public nFontSizeDxUp As Integer
    Public nFontSizeSxDw As Integer
    Public nFontSizeDxDw As Integer

    Public bCaricatoSxUp As Boolean
    Public bCaricatoDxUp As Boolean
    Public bCaricatoSxDw As Boolean
    Public bCaricatoDxDw As Boolean

    Public nStato As Integer

    Private components As System.ComponentModel.IContainer

End Class
