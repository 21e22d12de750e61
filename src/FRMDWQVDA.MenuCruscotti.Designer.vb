Imports SytaVan.CRIUtility
Imports Microsoft.Win32.SafeHandles
Imports Microsoft.VisualBasic.CallType
Imports System.Windows.Forms
Imports SytaVan.CRIstrutture
Imports System.Drawing.Printing
Imports DevExpress.Utils


Partial Class FRMDWQVDA
    Inherits SytaVan.FRM__CHIL

    Public WithEvents tlbEscludiMovZero As NTSBarMenuItem
    Public WithEvents tlbUnisciRighe As NTSBarMenuItem
    Public WithEvents tlbFontCruscotti As NTSBarSubItem
    Public WithEvents tlbCinque As NTSBarMenuItem
    Public WithEvents tlbSei As NTSBarMenuItem
    Public WithEvents tlbSette As NTSBarMenuItem
    Public WithEvents tlbOtto As NTSBarMenuItem
    Public WithEvents tlbNove As NTSBarMenuItem
    Public WithEvents tlbDefault As NTSBarMenuItem
    Public WithEvents tlbVistaEstesa As NTSBarMenuItem
    Public WithEvents pnDescr As NTSPanel
    Public WithEvents fi_val1 As NTSGridColumn
    Public WithEvents fi_val2 As NTSGridColumn
    Public WithEvents tlbLimitazioni As NTSBarMenuItem
    Public WithEvents tlbSchedula As NTSBarMenuItem
    Public WithEvents tlbEsportaListsel As NTSBarMenuItem
    Public WithEvents tlbEsportaListsar As NTSBarMenuItem
    Public WithEvents tlbFissaDimensioniRighePivot As NTSBarMenuItem
End Class
