Option Strict Off
Option Explicit On
Imports System.Drawing
Imports System.Drawing.Imaging
Imports System.Windows.Forms
Imports BasicFrame.FrameWork
Imports BasicFrame.FrameWork.Types
Imports BasicFrame.FrameWork.Utility
Imports BasicFrame.FrameWork.Messages
Imports BasicFrame.FrameWork.EventArgs
Imports DevExpress.XtraBars
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraPivotGrid
Imports DevExpress.Utils
Imports DevExpress.XtraEditors.Repository

Partial Public Class FRMDWQVDA
    Inherits FRM__CHIL

#Region "Controls"

    ''' <summary>
    ''' Declares the grid columns and toolbar items of the form FRMDWQVDA as public WithEvents
    ''' fields, so the rest of the partial class can build them and handle their events. Because
    ''' each field is WithEvents, any Handles clause in the class binds to whatever instance the
    ''' field holds at the moment, and assigning a new instance moves those handlers to it. Until
    ''' they are assigned the fields are Nothing, so no handler can run for them.
    ''' </summary>
    Public WithEvents fi_progr As SytaVan.NTSGridColumn
    Public WithEvents fi_coddimd As SytaVan.NTSGridColumn
    Public WithEvents xx_alias As SytaVan.NTSGridColumn
    Public WithEvents fi_alias As SytaVan.NTSGridColumn
    Public WithEvents fi_not As SytaVan.NTSGridColumn
    Public WithEvents fi_null As SytaVan.NTSGridColumn
    Public WithEvents fi_tipocond As SytaVan.NTSGridColumn
    Public WithEvents xx_valore As SytaVan.NTSGridColumn
    Public WithEvents fi_descrval1 As SytaVan.NTSGridColumn
    ''' <summary>
    ''' From here on the fields are toolbar entries of the NTSBarMenuItem and NTSBarSubItem types
    ''' rather than grid columns.
    ''' </summary>
    Public WithEvents tlbImpostaStampante As NTSBarMenuItem
    Public WithEvents tlbDisattivaTotali As NTSBarMenuItem
    Public WithEvents tlbDisattivaTotaliColonna As NTSBarMenuItem
    Public WithEvents tlbOpzioniColori As NTSBarMenuItem
    Public WithEvents tlbInvertiRigCol As NTSBarMenuItem
    Public WithEvents tlbComprimi As NTSBarMenuItem
    Public WithEvents tlbEspandi As NTSBarMenuItem
    Public WithEvents tlbVisualizzaSQL As NTSBarMenuItem
    Public WithEvents tlbVisualizzaDettagli As NTSBarMenuItem
    Public WithEvents tlbGrafico As NTSBarSubItem
    Public WithEvents tlbTipoGrafico As NTSBarSubItem
    Public WithEvents tlbLegenda As NTSBarMenuItem
    Public WithEvents tlb3D As NTSBarMenuItem
    Public WithEvents tlbBarre As NTSBarMenuItem
    Public WithEvents tlbLinee As NTSBarMenuItem
    Public WithEvents tlbStep As NTSBarMenuItem
    Public WithEvents tlbPila As NTSBarMenuItem
    Public WithEvents tlbTorta As NTSBarMenuItem
    Public WithEvents tlbOrdina As NTSBarSubItem
    Public WithEvents tlbTotali As NTSBarSubItem
    Public WithEvents tlbColori As NTSBarSubItem
    ''' <summary>
    ''' A grid column declared among the toolbar fields; as a WithEvents field, its handlers follow
    ''' whichever column instance it holds.
    ''' </summary>
    Public WithEvents col As SytaVan.NTSGridColumn
    Public WithEvents tlbImpostazioni As SytaVan.NTSBarSubItem
    Public WithEvents tlbResettaImpostazioni As SytaVan.NTSBarButtonItem
    ''' <summary>
    ''' The cc_ columns, with xx_tipocalcolo among them, form a group of grid columns separate from
    ''' the fi_ and xx_ columns above.
    ''' </summary>
    Public WithEvents cc_progr As SytaVan.NTSGridColumn
    Public WithEvents cc_alias1 As SytaVan.NTSGridColumn
    Public WithEvents cc_alias2 As SytaVan.NTSGridColumn
    Public WithEvents cc_tipoop As SytaVan.NTSGridColumn
    Public WithEvents cc_perc As SytaVan.NTSGridColumn
    Public WithEvents cc_suisubt As SytaVan.NTSGridColumn
    Public WithEvents xx_tipocalcolo As SytaVan.NTSGridColumn
    Public WithEvents cc_alias As SytaVan.NTSGridColumn
    Public WithEvents cc_formula As SytaVan.NTSGridColumn
    Public WithEvents cc_tipo As SytaVan.NTSGridColumn
    Public WithEvents cc_ndec As SytaVan.NTSGridColumn
    ''' <summary>
    ''' Like every field here these are public, so code outside the form can also read or replace
    ''' them.
    ''' </summary>
    Public WithEvents tlbApplicaImpostazioni As NTSBarMenuItem
    Public WithEvents tlbNascondiNonSelez As NTSBarMenuItem

#End Region

End Class
