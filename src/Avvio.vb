''' <summary>
''' The start: does the host menu's part. It creates the application and the menu, then opens FRMDWQVDA as the
''' menu opens a child (New, Init) and runs the message loop, which shows it, until the window closes.
''' Command line, as the host hands them in: /batch FILE (oApp.Batch, oApp.AvvioProgrammaParametri = FILE) and
''' /param "APRI;code[;alias]" (CLE__CLDP.strParam).
''' </summary>
Public Module Avvio
    Public Function Main(ByVal args() As String) As Integer
        Application.EnableVisualStyles()
        Dim frm As FRMDWQVDA = ApriFinestra(args)
        If frm Is Nothing Then Return 1
        Application.Run(frm)
        Return 0
    End Function

    ''' <summary>The application, the menu and the window initialised as the menu does; Nothing when Init fails.</summary>
    Public Function ApriFinestra(ByVal args() As String) As FRMDWQVDA
        Dim oApp As New CLE__APP
        Dim oMenu As New CLE__MENU(oApp)
        Dim oParam As New CLE__CLDP
        For i As Integer = 0 To args.Length - 2
            Select Case args(i).ToLowerInvariant()
                Case "/batch"
                    oApp.Batch = True
                    oApp.AvvioProgrammaParametri = args(i + 1)
                Case "/param"
                    oParam.strParam = args(i + 1)
            End Select
        Next
        Dim frm As New FRMDWQVDA
        If Not frm.Init(oMenu, oParam, oApp.Ditta) Then Return Nothing
        Return frm
    End Function
End Module
