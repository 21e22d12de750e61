' Picks the lookup that suits the filtered dimension, then either only binds it to both value
' boxes or also opens it for the focused box. The dimension record from oCleQvda.RicercaTabdime
' supplies a field expression and, optionally, a fixed list of codes. A field expression is turned
' into a table name and then a zoom name, which RidefinisciNomeZoom and RidefinisciFiltri run on
' before it is bound. With no field expression, the fixed list is shown in the FRMDWFCMB dialog.
' The chosen value is written back into the text of the focused control.
Imports SytaVan.CLN__STD
Imports SytaVan.CLN__ENT__STD
Imports SytaVan.CLS__STD
Imports SytaVan.NTSDbTable

Partial Public Class FRMDWINFI

    ''' <summary>
    ''' Opens the lookup for the focused value box.
    ''' </summary>
    Public Overridable Sub Zoom()
        Try
            Call Zoom(False)

        Catch ex As Exception
            GestError(ex, Me, , oApp.InfoError, oApp.ErrorLogFile)
        End Try

    End Sub


    ''' <summary>
    ''' With bSoltantoParam True, only the zoom name and button visibility are set on
    ''' edValore1/edValore2; nothing is opened and no text changes.
    ''' </summary>
    Public Overridable Sub Zoom(ByVal bSoltantoParam As Boolean)

        Dim dscDimen As DataSet = Nothing
        Dim dttFcmb As DataTable = Nothing
        Dim nCodDimd As Integer
        Dim strTabGes, strCampGes As String
        Dim nPos As Integer

        strTabGes = ""
        strCampGes = ""

        Try
            Dim objParams As New ArrayList(New Object() {bSoltantoParam}) : Dim objReturn
            If CheckInvokeCustomFunction(CustomClass, Me, System.Reflection.MethodInfo.GetCurrentMethod, objParams, objReturn) Then
                Exit Sub
            End If

            Dim ctlControllo As Control
            Dim oParam As CLE__PATB
            Dim str1 As String
            Dim dsWrkGenerica As DataSet
            Dim frmFcmb As FRMDWFCMB
            Dim oCallParams As CLE__CLDP

            ' With no control found there is nothing to bind or open, even in the parameter-only
            ' call from first activation.
            ctlControllo = NTSFindControlForZoom()

            If ctlControllo Is Nothing Then
                Exit Sub
            End If

            oParam = New CLE__PATB()

            ' The current dimension code selects the TABDIME row. If the row is missing,
            ' strFieldnamd is emptied and no list is built, so nothing is bound or opened.
            If oCleQvda.RicercaTabdime(oCleQvda.lInfiCoddimd, dscDimen) Then
                oCleQvda.strFieldnamd = NTSCStr(dscDimen.Tables("TABDIME").Rows(0)("tb_fieldnamd"))
                nCodDimd = NTSCInt(dscDimen.Tables("TABDIME").Rows(0)("tb_coddimd"))

                ' Any error while building the fixed list leaves dttFcmb Nothing, so the list
                ' dialog is simply not offered.
                Try
                    ' tb_valtipo holds one "code;description" pair per CRLF-separated line. For
                    ' example, "1;Aperto" CRLF "2;Chiuso" gives rows (1, Aperto) and (2, Chiuso).
                    ' A line without ";" is skipped, and a "§" in the text also splits a line.
                    If NTSCStr(dscDimen.Tables("TABDIME").Rows(0)("tb_valtipo")).Trim <> "" Then

                        dttFcmb = New DataTable()

                        dttFcmb.Columns.Add("cod", GetType(String))
                        dttFcmb.Columns.Add("val", GetType(String))

                        For Each str1 In NTSCStr(dscDimen.Tables("TABDIME").Rows(0)("tb_valtipo")).Replace(Chr(13) + Chr(10), "§").Split("§"c)
                            If str1.IndexOf(";") < 0 Then Continue For
                            ' Code and text are split at the first ";" only, so "1;A;B" gives code
                            ' "1" and text "A;B".
                            dttFcmb.Rows.Add(str1.Substring(0, str1.IndexOf(";")), str1.Substring(str1.IndexOf(";") + 1))
                        Next

                        dttFcmb.AcceptChanges()

                    Else

                        If nCodDimd >= 94 And nCodDimd <= 96 Then
                            dsWrkGenerica = New DataSet()
                            If oCleQvda.GetTabaext(dsWrkGenerica) Then
                                dttFcmb = New DataTable()
                                dttFcmb.Columns.Add("cod", GetType(String))
                                dttFcmb.Columns.Add("val", GetType(String))

                                With dsWrkGenerica.Tables("TABAEXT").Rows(0)
                                    Select Case nCodDimd
                                        Case 94
                                            If NTSCStr(.Item("tb_helpcom1_A")).Trim <> "" Then dttFcmb.Rows.Add("A", NTSCStr(.Item("tb_helpcom1_A")))
                                            If NTSCStr(.Item("tb_helpcom1_B")).Trim <> "" Then dttFcmb.Rows.Add("B", NTSCStr(.Item("tb_helpcom1_B")))
                                            If NTSCStr(.Item("tb_helpcom1_C")).Trim <> "" Then dttFcmb.Rows.Add("C", NTSCStr(.Item("tb_helpcom1_C")))
                                            If NTSCStr(.Item("tb_helpcom1_D")).Trim <> "" Then dttFcmb.Rows.Add("D", NTSCStr(.Item("tb_helpcom1_D")))
                                            If NTSCStr(.Item("tb_helpcom1_E")).Trim <> "" Then dttFcmb.Rows.Add("E", NTSCStr(.Item("tb_helpcom1_E")))
                                            If NTSCStr(.Item("tb_helpcom1_F")).Trim <> "" Then dttFcmb.Rows.Add("F", NTSCStr(.Item("tb_helpcom1_F")))
                                            If NTSCStr(.Item("tb_helpcom1_G")).Trim <> "" Then dttFcmb.Rows.Add("G", NTSCStr(.Item("tb_helpcom1_G")))
                                            If NTSCStr(.Item("tb_helpcom1_H")).Trim <> "" Then dttFcmb.Rows.Add("H", NTSCStr(.Item("tb_helpcom1_H")))
                                            If NTSCStr(.Item("tb_helpcom1_I")).Trim <> "" Then dttFcmb.Rows.Add("I", NTSCStr(.Item("tb_helpcom1_I")))
                                            If NTSCStr(.Item("tb_helpcom1_L")).Trim <> "" Then dttFcmb.Rows.Add("L", NTSCStr(.Item("tb_helpcom1_L")))
                                        Case 95
                                            If NTSCStr(.Item("tb_helpcom2_A")).Trim <> "" Then dttFcmb.Rows.Add("A", NTSCStr(.Item("tb_helpcom2_A")))
                                            If NTSCStr(.Item("tb_helpcom2_B")).Trim <> "" Then dttFcmb.Rows.Add("B", NTSCStr(.Item("tb_helpcom2_B")))
                                            If NTSCStr(.Item("tb_helpcom2_C")).Trim <> "" Then dttFcmb.Rows.Add("C", NTSCStr(.Item("tb_helpcom2_C")))
                                            If NTSCStr(.Item("tb_helpcom2_D")).Trim <> "" Then dttFcmb.Rows.Add("D", NTSCStr(.Item("tb_helpcom2_D")))
                                            If NTSCStr(.Item("tb_helpcom2_E")).Trim <> "" Then dttFcmb.Rows.Add("E", NTSCStr(.Item("tb_helpcom2_E")))
                                        Case 96
                                            If NTSCStr(.Item("tb_helpcom3_A")).Trim <> "" Then dttFcmb.Rows.Add("A", NTSCStr(.Item("tb_helpcom3_A")))
                                            If NTSCStr(.Item("tb_helpcom3_B")).Trim <> "" Then dttFcmb.Rows.Add("B", NTSCStr(.Item("tb_helpcom3_B")))
                                            If NTSCStr(.Item("tb_helpcom3_C")).Trim <> "" Then dttFcmb.Rows.Add("C", NTSCStr(.Item("tb_helpcom3_C")))
                                            If NTSCStr(.Item("tb_helpcom3_D")).Trim <> "" Then dttFcmb.Rows.Add("D", NTSCStr(.Item("tb_helpcom3_D")))
                                            If NTSCStr(.Item("tb_helpcom3_E")).Trim <> "" Then dttFcmb.Rows.Add("E", NTSCStr(.Item("tb_helpcom3_E")))
                                            If NTSCStr(.Item("tb_helpcom3_F")).Trim <> "" Then dttFcmb.Rows.Add("F", NTSCStr(.Item("tb_helpcom3_F")))
                                            If NTSCStr(.Item("tb_helpcom3_G")).Trim <> "" Then dttFcmb.Rows.Add("G", NTSCStr(.Item("tb_helpcom3_G")))
                                            If NTSCStr(.Item("tb_helpcom3_H")).Trim <> "" Then dttFcmb.Rows.Add("H", NTSCStr(.Item("tb_helpcom3_H")))
                                            If NTSCStr(.Item("tb_helpcom3_I")).Trim <> "" Then dttFcmb.Rows.Add("I", NTSCStr(.Item("tb_helpcom3_I")))
                                            If NTSCStr(.Item("tb_helpcom3_L")).Trim <> "" Then dttFcmb.Rows.Add("L", NTSCStr(.Item("tb_helpcom3_L")))
                                            If NTSCStr(.Item("tb_helpcom3_M")).Trim <> "" Then dttFcmb.Rows.Add("M", NTSCStr(.Item("tb_helpcom3_M")))
                                            If NTSCStr(.Item("tb_helpcom3_N")).Trim <> "" Then dttFcmb.Rows.Add("N", NTSCStr(.Item("tb_helpcom3_N")))
                                            If NTSCStr(.Item("tb_helpcom3_O")).Trim <> "" Then dttFcmb.Rows.Add("O", NTSCStr(.Item("tb_helpcom3_O")))
                                            If NTSCStr(.Item("tb_helpcom3_P")).Trim <> "" Then dttFcmb.Rows.Add("P", NTSCStr(.Item("tb_helpcom3_P")))
                                            If NTSCStr(.Item("tb_helpcom3_Q")).Trim <> "" Then dttFcmb.Rows.Add("Q", NTSCStr(.Item("tb_helpcom3_Q")))
                                            If NTSCStr(.Item("tb_helpcom3_R")).Trim <> "" Then dttFcmb.Rows.Add("R", NTSCStr(.Item("tb_helpcom3_R")))
                                            If NTSCStr(.Item("tb_helpcom3_S")).Trim <> "" Then dttFcmb.Rows.Add("S", NTSCStr(.Item("tb_helpcom3_S")))
                                            If NTSCStr(.Item("tb_helpcom3_T")).Trim <> "" Then dttFcmb.Rows.Add("T", NTSCStr(.Item("tb_helpcom3_T")))
                                            If NTSCStr(.Item("tb_helpcom3_U")).Trim <> "" Then dttFcmb.Rows.Add("U", NTSCStr(.Item("tb_helpcom3_U")))
                                            If NTSCStr(.Item("tb_helpcom3_V")).Trim <> "" Then dttFcmb.Rows.Add("V", NTSCStr(.Item("tb_helpcom3_V")))
                                    End Select
                                End With
                                dttFcmb.AcceptChanges()
                            End If

                        End If

                    End If

                Catch ex As Exception
                    dttFcmb = Nothing
                End Try

            Else
                oCleQvda.strFieldnamd = ""
            End If


            ' A field expression takes priority: when strFieldnamd is set, the fixed list is not
            ' used even if it was built.
            If oCleQvda.strFieldnamd <> "" Then

                ' When GestisciEccezioniStandardFiltri recognises the field, it supplies both
                ' names directly and the parsing below is skipped.
                If oCleQvda.GestisciEccezioniStandardFiltri(nCodDimd, oCleQvda.strFieldnamd, strTabGes, strCampGes) = True Then
                    oCleQvda.strFieldnamd = strTabGes
                    oCleQvda.strTabellad = strCampGes
                Else
                    ' A computed CASE WHEN expression has no table to look up, so no zoom is
                    ' bound.
                    If Microsoft.VisualBasic.Left(oCleQvda.strFieldnamd, 9).ToUpper = "CASE WHEN" Then
                        Exit Sub
                    End If

                    ' The table name is the text before the first dot, with one trailing nonzero
                    ' digit removed from both names. For "anagra1.an_conto", nPos is 8 and the "1"
                    ' before it is dropped, giving "anagra.an_conto" and table "anagra". For
                    ' "artico.ar_codart", nPos is 7, "o" has Val 0, and the table is "artico". A
                    ' trailing "0" is kept, and a name without a dot makes Mid raise an exception,
                    ' which the outer handler reports.
                    nPos = InStr(oCleQvda.strFieldnamd, ".")

                    If Val(Mid(oCleQvda.strFieldnamd, nPos - 1, 1)) <> 0 Then
                        oCleQvda.strFieldnamd = Mid(oCleQvda.strFieldnamd, 1, nPos - 2) & Mid(oCleQvda.strFieldnamd, nPos)
                        oCleQvda.strTabellad = Mid(oCleQvda.strFieldnamd, 1, nPos - 2)
                    Else
                        oCleQvda.strTabellad = Mid(oCleQvda.strFieldnamd, 1, nPos - 1)
                    End If

                End If

                ' The zoom name is "ZOOM" plus the upper-cased table name, so table "tabmast"
                ' gives ZOOMTABMAST. ANAGCA in the preventivo and ordinearticoli scenarios uses
                ' ZOOMANAGCA2 instead, and ANAGRACG uses ZOOMANAGRA with strTipo "S".
                If Microsoft.VisualBasic.Left(oCleQvda.strTabellad, 3).ToUpper = "TAB" Then
                    'GESTIONI SPECIFICHE DI TABELLE DI TIPO GRUPPI DA PERSONALIZZARE CON IL NOME DELLA TABELLA TYPE ZOOMT...
                    oCleQvda.strNomeZoom = "ZOOM" & oCleQvda.strTabellad.ToUpper
                ElseIf oCleQvda.strTabellad.ToUpper = "ANAGCA" And (oCleQvda.nTipoScenario = enTipoScenario.nts_preventivo Or oCleQvda.nTipoScenario = enTipoScenario.nts_ordinearticoli) Then
                    oCleQvda.strNomeZoom = "ZOOMANAGCA2"
                Else

                    Select Case oCleQvda.strTabellad.ToUpper
                        Case "ANAGRACG"
                            oCleQvda.strNomeZoom = "ZOOMANAGRA"
                            oParam.strTipo = "S"
                        Case Else
                            oCleQvda.strNomeZoom = "ZOOM" & oCleQvda.strTabellad.ToUpper
                    End Select

                End If


                ' DESTDIV and SUBCOMM get no zoom at all, not even the binding on the value boxes.
                If oCleQvda.strTabellad.ToUpper = "DESTDIV" Then
                    Exit Sub
                End If

                If oCleQvda.strTabellad.ToUpper = "SUBCOMM" Then
                    Exit Sub
                End If

                ' Both hooks run after the default name is chosen and before it is bound, so any
                ' change they make to strNomeZoom or oParam takes effect below.
                oCleQvda.RidefinisciNomeZoom()
                RidefinisciFiltri(oParam)

                edValore1.NTSSetParamZoom(oCleQvda.strNomeZoom)
                edValore2.NTSSetParamZoom(oCleQvda.strNomeZoom)

                ' If the name is empty after the hooks, the zoom buttons are not forced visible.
                If oCleQvda.strNomeZoom <> "" Then
                    edValore1.NTSForzaVisZoom = True
                    edValore2.NTSForzaVisZoom = True
                End If


                If Not bSoltantoParam Then

                    'Inizio ZOOMANAGRA CODICE INTERNO..E CORRELATE
                    If oCleQvda.strNomeZoom = "ZOOMANAGRA" Then

                        ' The ANAGRACG case has already set "S"; any other case defaults to "C".
                        If oParam.strTipo = "" Then oParam.strTipo = "C"


                        ' Each lookup is seeded with the control's text through NTSZOOM.strIn, and
                        ' the control is updated only when the lookup returns something different.
                        NTSZOOM.strIn = ctlControllo.Text
                        NTSZoom.ZoomStrIn("ZOOMANAGRA", DittaCorrente, oParam)
                        If NTSZOOM.strIn <> ctlControllo.Text Then ctlControllo.Text = NTSZoom.strIn

                        'Fine ZOOMANAGRA CODICE INTERNO..E CORRELATE

                    ElseIf oCleQvda.strNomeZoom = "ZOOMTABMAST" Then

                        'TROVA PER CLASSIFICAZIONI
                        oParam.strCodPdc = oCleQvda.strCodpcon
                        ' strCodPdc carries the strCodpcon read from TABANAZ when the form loaded.
                        NTSZOOM.strIn = ctlControllo.Text
                        NTSZoom.ZoomStrIn("ZOOMTABMAST", DittaCorrente, oParam)
                        If NTSZOOM.strIn <> ctlControllo.Text Then ctlControllo.Text = NTSZoom.strIn


                    ElseIf oCleQvda.strNomeZoom = "ZOOMARTCLAS1" Then

                        ' All five ZOOMARTCLAS names open the same ZOOMARTCLAS lookup. They differ
                        ' in the level mask in strCodPdc and in how many "|"-separated parts of
                        ' the result are kept: level n keeps the first n. For example, a level-2
                        ' pick returning "A|B|C" sets the text to "A|B", and a result without "|"
                        ' leaves the text unchanged.
                        oParam.strCodPdc = "1...."
                        NTSZOOM.strIn = ctlControllo.Text
                        NTSZoom.ZoomStrIn("ZOOMARTCLAS", DittaCorrente, oParam)
                        If NTSZOOM.strIn <> ctlControllo.Text Then
                            If CLN__STD.NTSCStr(NTSZOOM.strIn).Contains("|") Then
                                If NTSZOOM.strIn.Split("|"c).Length > 0 Then
                                    ctlControllo.Text = CLN__STD.NTSCStr(NTSZOOM.strIn).Split("|"c)(0)
                                End If
                            End If
                        End If
                    ElseIf oCleQvda.strNomeZoom = "ZOOMARTCLAS2" Then

                        oParam.strCodPdc = ".2..."
                        NTSZOOM.strIn = ctlControllo.Text
                        NTSZoom.ZoomStrIn("ZOOMARTCLAS", DittaCorrente, oParam)
                        If NTSZOOM.strIn <> ctlControllo.Text Then
                            If CLN__STD.NTSCStr(NTSZOOM.strIn).Contains("|") Then
                                If NTSZOOM.strIn.Split("|"c).Length > 1 Then
                                    ctlControllo.Text = CLN__STD.NTSCStr(NTSZOOM.strIn).Split("|"c)(0) & "|" & CLN__STD.NTSCStr(NTSZOOM.strIn).Split("|"c)(1)
                                End If
                            End If
                        End If


                    ElseIf oCleQvda.strNomeZoom = "ZOOMARTCLAS3" Then

                        oParam.strCodPdc = "..3.."
                        NTSZOOM.strIn = ctlControllo.Text
                        NTSZoom.ZoomStrIn("ZOOMARTCLAS", DittaCorrente, oParam)
                        If NTSZOOM.strIn <> ctlControllo.Text Then
                            If CLN__STD.NTSCStr(NTSZOOM.strIn).Contains("|") Then
                                If NTSZOOM.strIn.Split("|"c).Length > 2 Then
                                    ctlControllo.Text = CLN__STD.NTSCStr(NTSZOOM.strIn).Split("|"c)(0) & "|" & CLN__STD.NTSCStr(NTSZOOM.strIn).Split("|"c)(1) & "|" & CLN__STD.NTSCStr(NTSZOOM.strIn).Split("|"c)(2)
                                End If
                            End If
                        End If


                    ElseIf oCleQvda.strNomeZoom = "ZOOMARTCLAS4" Then

                        oParam.strCodPdc = "...4."
                        NTSZOOM.strIn = ctlControllo.Text
                        NTSZoom.ZoomStrIn("ZOOMARTCLAS", DittaCorrente, oParam)
                        If NTSZOOM.strIn <> ctlControllo.Text Then
                            If CLN__STD.NTSCStr(NTSZOOM.strIn).Contains("|") Then
                                If NTSZOOM.strIn.Split("|"c).Length > 3 Then
                                    ctlControllo.Text = CLN__STD.NTSCStr(NTSZOOM.strIn).Split("|"c)(0) & "|" & CLN__STD.NTSCStr(NTSZOOM.strIn).Split("|"c)(1) & "|" & CLN__STD.NTSCStr(NTSZOOM.strIn).Split("|"c)(2) & "|" & CLN__STD.NTSCStr(NTSZOOM.strIn).Split("|"c)(3)
                                End If
                            End If
                        End If


                    ElseIf oCleQvda.strNomeZoom = "ZOOMARTCLAS5" Then

                        oParam.strCodPdc = "....5"
                        NTSZOOM.strIn = ctlControllo.Text
                        NTSZoom.ZoomStrIn("ZOOMARTCLAS", DittaCorrente, oParam)
                        If NTSZOOM.strIn <> ctlControllo.Text Then
                            If CLN__STD.NTSCStr(NTSZOOM.strIn).Contains("|") Then
                                If NTSZOOM.strIn.Split("|"c).Length > 4 Then
                                    ctlControllo.Text = CLN__STD.NTSCStr(NTSZOOM.strIn).Split("|"c)(0) & "|" & CLN__STD.NTSCStr(NTSZOOM.strIn).Split("|"c)(1) & "|" & CLN__STD.NTSCStr(NTSZOOM.strIn).Split("|"c)(2) & "|" & CLN__STD.NTSCStr(NTSZOOM.strIn).Split("|"c)(3) & "|" & CLN__STD.NTSCStr(NTSZOOM.strIn).Split("|"c)(4)
                                End If
                            End If
                        End If

                    Else
                        NTSCallStandardZoom()

                    End If

                End If

            Else

                ' Fixed-list path: without a field expression, the buttons are forced visible only
                ' when a list was built.
                If Not dttFcmb Is Nothing Then

                    edValore1.NTSForzaVisZoom = True
                    edValore2.NTSForzaVisZoom = True

                    If Not bSoltantoParam Then

                        frmFcmb = Nothing

                        ' This oCallParams is the local declared above, not the form's field set
                        ' in Init. It carries the current text and the dimension code into
                        ' FRMDWFCMB.
                        oCallParams = New CLE__CLDP()
                        oCallParams.strParam = ctlControllo.Text
                        oCallParams.dPar1 = nCodDimd
                        frmFcmb = NTSNewFormModal("FRMDWFCMB")

                        frmFcmb.Init(oMenu, oCallParams, DittaCorrente, Nothing)
                        frmFcmb.InitEntity(oCleQvda)

                        ' FRMDWFCMB receives the list directly. After the modal dialog closes, the
                        ' text is replaced with whatever strParam then holds, which is the
                        ' original text if the dialog did not change it.
                        frmFcmb.dttFcmb = dttFcmb

                        frmFcmb.ShowDialog()

                        ctlControllo.Text = oCallParams.strParam

                    End If

                End If

            End If

        Catch ex As Exception
            GestError(ex, Me, , oApp.InfoError, oApp.ErrorLogFile)

        End Try

    End Sub

End Class
