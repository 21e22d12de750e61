' Gives each control its translated caption and settings while InitControlsBeginEndInit holds
' initialization open, and closes it at the end even if an error was reported.
Imports SytaVan.CLN__STD
Imports SytaVan.CLN__ENT__STD
Imports SytaVan.CLS__STD
Imports SytaVan.NTSDbTable

Partial Public Class FRMDWINFI

    Public Overridable Sub InitControls()

        InitControlsBeginEndInit(Me, False)

        Try
            ckNull.NTSSetParam(oMenu, oApp.Tr(Me, 129155391455522771, "Includi valori nulli"), "S", "N")
            ckNot.NTSSetParam(oMenu, oApp.Tr(Me, 129155391455679020, "Not"), "S", "N")
            edValore2.NTSSetParam(oMenu, oApp.Tr(Me, 129155391455991518, "Valore 2"), enNTSTextBox.nSenzaBordo)
            edValore1.NTSSetParam(oMenu, oApp.Tr(Me, 129155391456304016, "Valore 1"), enNTSTextBox.nSenzaBordo)
            cbTipo.NTSSetParam(oApp.Tr(Me, 129155391456616514, "Operazione"))
            edCampo.NTSSetParam(oMenu, oApp.Tr(Me, 129155391456929012, "Campo"), enNTSTextBox.nSenzaBordo)
            ckData2.NTSSetParam(oMenu, oApp.Tr(Me, 129236851016268980, "Data 2 parametrica"), "S", "N")
            ckData1.NTSSetParam(oMenu, oApp.Tr(Me, 129236851016425391, "Data 1 parametrica"), "S", "N")
            cbData1.NTSSetParam(oApp.Tr(Me, 129236851016581802, "Data1"))
            cbData2.NTSSetParam(oApp.Tr(Me, 129236851016738213, "Data2"))
            ckFi_readonly.NTSSetParam(oMenu, oApp.Tr(Me, 129882978392598415, "Valori dei filtri modificabili direttamente in griglia"), "S", "N")


            ' Standard text editing with AutoComplete off lets the user type a relative-date label
            ' that is not in the list. cmdOk_Click saves that typed text, and
            ' ControlloDataParam1/2 append it to the list when the filter is reopened.
            cbData1.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.Standard
            cbData1.Properties.AutoComplete = False
            cbData2.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.Standard
            cbData2.Properties.AutoComplete = False

            NTSScriptExec("InitControls", Me, Nothing)

        Catch ex As Exception

            GestError(ex, Me, , oApp.InfoError, oApp.ErrorLogFile)

        End Try

        ' Placed outside the Try, so it runs even after an exception in the setup.
        InitControlsBeginEndInit(Me, True)

    End Sub
End Class
