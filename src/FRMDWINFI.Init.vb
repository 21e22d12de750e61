' Stores the menu, the application, the caller's parameters and the working company (Ditta, or the
' application's default when Ditta is empty), then builds the components.
Imports SytaVan.CLN__STD
Imports SytaVan.CLN__ENT__STD
Imports SytaVan.CLS__STD

Partial Public Class FRMDWINFI

#Region "FIELDS"
    'Parametri passati dal chiamante
    Public oCallParams As CLE__CLDP
#End Region

#Region "Init"

    Public Function Init( _
            ByRef Menu As CLE__MENU, _
            ByRef Param As CLE__CLDP, _
            Optional ByVal Ditta As String = "", _
            Optional ByRef SharedControls As CLE__EVNT = Nothing) As Boolean

        oMenu = Menu
        oApp = oMenu.App

        oCallParams = Param

        If Ditta <> "" Then
            DittaCorrente = Ditta
        Else
            DittaCorrente = oApp.Ditta
        End If


        GctlTipoDoc = ""

        InitializeComponent()
        ' The designed size becomes the smallest size the form can be resized to.
        MinimumSize = Size

        Return True

    End Function

#End Region

End Class
