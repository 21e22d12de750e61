Imports SytaVan.CRIUtility
Imports Microsoft.Win32.SafeHandles
Imports Microsoft.VisualBasic.CallType
Imports System.Windows.Forms
Imports SytaVan.CRIstrutture
Imports System.Drawing.Printing
Imports DevExpress.Utils


Partial Class FRMDWQVDA
    Inherits SytaVan.FRM__CHIL

    Public WithEvents tlbEscludiMovZero As SOLNONEXBarMenuItem
    Public WithEvents tlbUnisciRighe As SOLNONEXBarMenuItem
    Public WithEvents tlbFontCruscotti As SOLNONEXBarSubItem
    Public WithEvents tlbCinque As SOLNONEXBarMenuItem
    Public WithEvents tlbSei As SOLNONEXBarMenuItem
    Public WithEvents tlbSette As SOLNONEXBarMenuItem
    Public WithEvents tlbOtto As SOLNONEXBarMenuItem
    Public WithEvents tlbNove As SOLNONEXBarMenuItem
    Public WithEvents tlbDefault As SOLNONEXBarMenuItem
    Public WithEvents tlbVistaEstesa As SOLNONEXBarMenuItem
    Public WithEvents pnDescr As SOLNONEXPanel
    Public WithEvents fi_val1 As SOLNONEXGridColumn
    Public WithEvents fi_val2 As SOLNONEXGridColumn
    Public WithEvents tlbLimitazioni As SOLNONEXBarMenuItem
    Public WithEvents tlbSchedula As SOLNONEXBarMenuItem
    Public WithEvents tlbEsportaListsel As SOLNONEXBarMenuItem
    Public WithEvents tlbEsportaListsar As SOLNONEXBarMenuItem
    Public WithEvents tlbFissaDimensioniRighePivot As SOLNONEXBarMenuItem
End Class
