' Runs the toolbar zoom for the filter form. It finds the control that has the focus and, for the
' value columns of the filter grid, takes the dimension code from the current row. It then looks
' that dimension up. It may build a code/value list, either from the dimension's tb_valtipo text
' or, for dimension codes 94 to 96, from the help columns of TABAEXT. It works out the table and
' zoom names from the dimension's field expression and stores them in oCleQvda before
' RidefinisciNomeZoom and RidefinisciFiltri run. Finally it opens the matching zoom and, when a
' list was built, the FRMDWFCMB dialog, and writes any chosen value back into the grid cell or
' text control. Any exception is passed to GestError.
Imports SytaVan.CLN__STD
Imports SytaVan.CLE__APPL
Imports SytaVan.CLE__CL01
Imports DevExpress.XtraEditors
Imports SytaVan.CLE__MENU
Imports SytaVan.CLE__EVNT
Imports SytaVan.CLN__CPAR
Imports SytaVan.CLE__ERRO
Imports SytaVan.CLE__PATB

Partial Public Class FRMDWQVDA_F
    Inherits FRM__CHIL

#Region " Barre "

    ''' <summary>
    ''' Does its work in three stages: the dimension lookup and optional list building, then the
    ''' name derivation and zoom dispatch, then the fixed-value dialog. Several early Exit Sub paths
    ''' skip every later stage, including the dialog.
    ''' </summary>
    Public Overridable Sub tlbZoom_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles tlbZoom.ItemClick

        ' Stays 0 unless the focus is on fi_val1 or fi_val2 in the grid, so for any other control
        ' RicercaTabdime is called with 0.
        Dim nCodDimd As Integer
        ' Holds tb_coddimd of the found dimension. It selects the 94 to 96 branch, is passed to
        ' GestisciEccezioniStandardFiltri and becomes dPar1 of the dialog parameters.
        Dim nStart As Integer

        Dim ods As DataSet = Nothing

        ' Nothing means there is no fixed list. Only a non-Nothing table makes the FRMDWFCMB
        ' dialog open at the end.
        Dim dttFcmb As DataTable

        Dim strTabellad As String = ""
        Dim strFieldnamd As String = ""

        Dim dtr As DataRow

        dttFcmb = Nothing
        Try

            ' che controllo ha il fuoco ?
            Dim oClassTextControl As System.Windows.Forms.Control

            ' With no control to zoom on, nothing else runs.
            oClassTextControl = NTSFindControlForZoom()
            If oClassTextControl Is Nothing Then
                Exit Sub
            End If

            ' Collects the zoom parameters (strTipo, strCodPdc) that are set in the branches
            ' below. It is then handed to RidefinisciFiltri and ZoomStrIn.
            Dim cpt As New CLE__PATB

            ' The grid is recognised by a substring of the control's type name, so any type whose
            ' name contains "NTSGrid" takes this path.
            If oClassTextControl.GetType().ToString().IndexOf("NTSGrid") > -1 Then
                If grvFiltri.FocusedColumn.Equals(fi_val1) Or _
                    grvFiltri.FocusedColumn.Equals(fi_val2) Then
                    ' With no current row there is no dimension code to read, so the zoom is
                    ' abandoned.
                    If (grvFiltri.NTSGetCurrentDataRow() Is Nothing) Then
                        Exit Sub
                    End If
                    nCodDimd = CLN__STD.NTSCInt(grvFiltri.NTSGetCurrentDataRow()("fi_coddimd"))
                End If
            End If

            ' On success ods holds a TABDIME table. On failure strFieldnamd is cleared, so no zoom
            ' runs and no list is built.
            If oCleQvda.RicercaTabdime(nCodDimd, ods) Then

                ' Only the first row is read. If the table is empty, Rows(0) throws, and that
                ' exception lands in the outer Catch because it is outside the inner Try.
                oCleQvda.strFieldnamd = CLN__STD.NTSCStr(ods.Tables("TABDIME").Rows(0)("tb_fieldnamd"))

                nStart = CLN__STD.NTSCInt(ods.Tables("TABDIME").Rows(0)("tb_coddimd"))

                ' Failures while building the list only discard the list (see the Catch below).
                ' The zoom stage still runs.
                Try
                    ' A non-blank tb_valtipo takes precedence, so dimensions 94 to 96 use TABAEXT
                    ' only when this text is blank.
                    If CLN__STD.NTSCStr(ods.Tables("TABDIME").Rows(0)("tb_valtipo")).Trim <> "" Then
                        dttFcmb = New DataTable()
                        dttFcmb.Columns.Add("cod", GetType(System.String))
                        dttFcmb.Columns.Add("val", GetType(System.String))

                        ' CRLF pairs become "§" so that a single-character split can be used. A
                        ' bare LF stays inside a line, and a literal "§" in the text also splits
                        ' it. Example: "A;Alfa" CRLF "B;Beta" gives two items.
                        Dim strAppo As String = CLN__STD.NTSCStr(ods.Tables("TABDIME").Rows(0)("tb_valtipo")).Replace(vbCrLf, "§")
                        Dim amcVetSpl() As String = strAppo.Split("§"c)
                        Dim nCntAnaed As Integer
                        For nCntAnaed = 0 To amcVetSpl.Length - 1
                            Dim strT As String = amcVetSpl(nCntAnaed)
                            ' The split is at the first ";", so a description may itself contain
                            ' ";". A line without ";", such as an empty last line after a trailing
                            ' CRLF, is skipped.
                            If strT.IndexOf(";") < 0 Then Continue For
                            ' Neither part is trimmed. For example, " A;Alfa" gives cod " A" and
                            ' val "Alfa".
                            dttFcmb.Rows.Add(New Object() {strT.Substring(0, strT.IndexOf(";")), strT.Substring(strT.IndexOf(";") + 1)})
                        Next
                        ' Commits the added rows so that the table handed to the dialog has no
                        ' pending row states.
                        dttFcmb.AcceptChanges()
                    ElseIf nStart >= 94 And nStart <= 96 Then
                        ' gestione della tabella estesa da possibilità di inserimento
                        Dim ordsTbex As New DataSet
                        ' Applies when tb_valtipo is blank and tb_coddimd is between 94 and 96. If
                        ' GetTabaext returns False, dttFcmb stays Nothing and no dialog is
                        ' offered.
                        If oCleQvda.GetTabaext(ordsTbex) Then
                            dttFcmb = New DataTable()
                            dttFcmb.Columns.Add("cod", GetType(System.String))
                            dttFcmb.Columns.Add("val", GetType(System.String))

                            ' Only the first TABAEXT row is used. An empty table throws here and
                            ' the inner Catch drops the list.
                            dtr = ordsTbex.Tables("TABAEXT").Rows(0)
                            ' Each case reads its own group of tb_helpcom columns and uses the
                            ' column's letter suffix as the code. A column that is blank after
                            ' trimming is left out, and a kept value is added untrimmed. The
                            ' letters skip J and K.
                            Select Case nStart
                                Case 94 ' campi varcom() 
                                    If CLN__STD.NTSCStr(dtr("tb_helpcom1_A")).Trim <> "" Then
                                        dttFcmb.Rows.Add(New Object() {"A", CLN__STD.NTSCStr(dtr("tb_helpcom1_A"))})
                                    End If
                                    If CLN__STD.NTSCStr(dtr("tb_helpcom1_B")).Trim <> "" Then
                                        dttFcmb.Rows.Add(New Object() {"B", CLN__STD.NTSCStr(dtr("tb_helpcom1_B"))})
                                    End If
                                    If CLN__STD.NTSCStr(dtr("tb_helpcom1_C")).Trim <> "" Then
                                        dttFcmb.Rows.Add(New Object() {"C", CLN__STD.NTSCStr(dtr("tb_helpcom1_C"))})
                                    End If
                                    If CLN__STD.NTSCStr(dtr("tb_helpcom1_D")).Trim <> "" Then
                                        dttFcmb.Rows.Add(New Object() {"D", CLN__STD.NTSCStr(dtr("tb_helpcom1_D"))})
                                    End If
                                    If CLN__STD.NTSCStr(dtr("tb_helpcom1_E")).Trim <> "" Then
                                        dttFcmb.Rows.Add(New Object() {"E", CLN__STD.NTSCStr(dtr("tb_helpcom1_E"))})
                                    End If
                                    If CLN__STD.NTSCStr(dtr("tb_helpcom1_F")).Trim <> "" Then
                                        dttFcmb.Rows.Add(New Object() {"F", CLN__STD.NTSCStr(dtr("tb_helpcom1_F"))})
                                    End If
                                    If CLN__STD.NTSCStr(dtr("tb_helpcom1_G")).Trim <> "" Then
                                        dttFcmb.Rows.Add(New Object() {"G", CLN__STD.NTSCStr(dtr("tb_helpcom1_G"))})
                                    End If
                                    If CLN__STD.NTSCStr(dtr("tb_helpcom1_H")).Trim <> "" Then
                                        dttFcmb.Rows.Add(New Object() {"H", CLN__STD.NTSCStr(dtr("tb_helpcom1_H"))})
                                    End If
                                    If CLN__STD.NTSCStr(dtr("tb_helpcom1_I")).Trim <> "" Then
                                        dttFcmb.Rows.Add(New Object() {"I", CLN__STD.NTSCStr(dtr("tb_helpcom1_I"))})
                                    End If
                                    If CLN__STD.NTSCStr(dtr("tb_helpcom1_L")).Trim <> "" Then
                                        dttFcmb.Rows.Add(New Object() {"L", CLN__STD.NTSCStr(dtr("tb_helpcom1_L"))})
                                    End If
                                ' Dimension 95 reads tb_helpcom2 with suffixes A to E, which is up
                                ' to 5 entries.
                                Case 95 ' conto tributo galileo dare (varcom(7))
                                    If CLN__STD.NTSCStr(dtr("tb_helpcom2_A")).Trim <> "" Then
                                        dttFcmb.Rows.Add(New Object() {"A", CLN__STD.NTSCStr(dtr("tb_helpcom2_A"))})
                                    End If
                                    If CLN__STD.NTSCStr(dtr("tb_helpcom2_B")).Trim <> "" Then
                                        dttFcmb.Rows.Add(New Object() {"B", CLN__STD.NTSCStr(dtr("tb_helpcom2_B"))})
                                    End If
                                    If CLN__STD.NTSCStr(dtr("tb_helpcom2_C")).Trim <> "" Then
                                        dttFcmb.Rows.Add(New Object() {"C", CLN__STD.NTSCStr(dtr("tb_helpcom2_C"))})
                                    End If
                                    If CLN__STD.NTSCStr(dtr("tb_helpcom2_D")).Trim <> "" Then
                                        dttFcmb.Rows.Add(New Object() {"D", CLN__STD.NTSCStr(dtr("tb_helpcom2_D"))})
                                    End If
                                    If CLN__STD.NTSCStr(dtr("tb_helpcom2_E")).Trim <> "" Then
                                        dttFcmb.Rows.Add(New Object() {"E", CLN__STD.NTSCStr(dtr("tb_helpcom2_E"))})
                                    End If
                                Case 96 ' conto tributo galileo avere (varcom(8))
                                    If CLN__STD.NTSCStr(dtr("tb_helpcom3_A")).Trim <> "" Then
                                        dttFcmb.Rows.Add(New Object() {"A", CLN__STD.NTSCStr(dtr("tb_helpcom3_A"))})
                                    End If
                                    If CLN__STD.NTSCStr(dtr("tb_helpcom3_B")).Trim <> "" Then
                                        dttFcmb.Rows.Add(New Object() {"B", CLN__STD.NTSCStr(dtr("tb_helpcom3_B"))})
                                    End If
                                    If CLN__STD.NTSCStr(dtr("tb_helpcom3_C")).Trim <> "" Then
                                        dttFcmb.Rows.Add(New Object() {"C", CLN__STD.NTSCStr(dtr("tb_helpcom3_C"))})
                                    End If
                                    If CLN__STD.NTSCStr(dtr("tb_helpcom3_D")).Trim <> "" Then
                                        dttFcmb.Rows.Add(New Object() {"D", CLN__STD.NTSCStr(dtr("tb_helpcom3_D"))})
                                    End If
                                    If CLN__STD.NTSCStr(dtr("tb_helpcom3_E")).Trim <> "" Then
                                        dttFcmb.Rows.Add(New Object() {"E", CLN__STD.NTSCStr(dtr("tb_helpcom3_E"))})
                                    End If
                                    If CLN__STD.NTSCStr(dtr("tb_helpcom3_F")).Trim <> "" Then
                                        dttFcmb.Rows.Add(New Object() {"F", CLN__STD.NTSCStr(dtr("tb_helpcom3_F"))})
                                    End If
                                    If CLN__STD.NTSCStr(dtr("tb_helpcom3_G")).Trim <> "" Then
                                        dttFcmb.Rows.Add(New Object() {"G", CLN__STD.NTSCStr(dtr("tb_helpcom3_G"))})
                                    End If
                                    If CLN__STD.NTSCStr(dtr("tb_helpcom3_H")).Trim <> "" Then
                                        dttFcmb.Rows.Add(New Object() {"H", CLN__STD.NTSCStr(dtr("tb_helpcom3_H"))})
                                    End If
                                    If CLN__STD.NTSCStr(dtr("tb_helpcom3_I")).Trim <> "" Then
                                        dttFcmb.Rows.Add(New Object() {"I", CLN__STD.NTSCStr(dtr("tb_helpcom3_I"))})
                                    End If
                                    If CLN__STD.NTSCStr(dtr("tb_helpcom3_L")).Trim <> "" Then
                                        dttFcmb.Rows.Add(New Object() {"L", CLN__STD.NTSCStr(dtr("tb_helpcom3_L"))})
                                    End If
                                    If CLN__STD.NTSCStr(dtr("tb_helpcom3_M")).Trim <> "" Then
                                        dttFcmb.Rows.Add(New Object() {"M", CLN__STD.NTSCStr(dtr("tb_helpcom3_M"))})
                                    End If
                                    If CLN__STD.NTSCStr(dtr("tb_helpcom3_N")).Trim <> "" Then
                                        dttFcmb.Rows.Add(New Object() {"N", CLN__STD.NTSCStr(dtr("tb_helpcom3_N"))})
                                    End If
                                    If CLN__STD.NTSCStr(dtr("tb_helpcom3_O")).Trim <> "" Then
                                        dttFcmb.Rows.Add(New Object() {"O", CLN__STD.NTSCStr(dtr("tb_helpcom3_O"))})
                                    End If
                                    If CLN__STD.NTSCStr(dtr("tb_helpcom3_P")).Trim <> "" Then
                                        dttFcmb.Rows.Add(New Object() {"P", CLN__STD.NTSCStr(dtr("tb_helpcom3_P"))})
                                    End If
                                    If CLN__STD.NTSCStr(dtr("tb_helpcom3_Q")).Trim <> "" Then
                                        dttFcmb.Rows.Add(New Object() {"Q", CLN__STD.NTSCStr(dtr("tb_helpcom3_Q"))})
                                    End If
                                    If CLN__STD.NTSCStr(dtr("tb_helpcom3_R")).Trim <> "" Then
                                        dttFcmb.Rows.Add(New Object() {"R", CLN__STD.NTSCStr(dtr("tb_helpcom3_R"))})
                                    End If
                                    If CLN__STD.NTSCStr(dtr("tb_helpcom3_S")).Trim <> "" Then
                                        dttFcmb.Rows.Add(New Object() {"S", CLN__STD.NTSCStr(dtr("tb_helpcom3_S"))})
                                    End If
                                    If CLN__STD.NTSCStr(dtr("tb_helpcom3_T")).Trim <> "" Then
                                        dttFcmb.Rows.Add(New Object() {"T", CLN__STD.NTSCStr(dtr("tb_helpcom3_T"))})
                                    End If
                                    If CLN__STD.NTSCStr(dtr("tb_helpcom3_U")).Trim <> "" Then
                                        dttFcmb.Rows.Add(New Object() {"U", CLN__STD.NTSCStr(dtr("tb_helpcom3_U"))})
                                    End If
                                    If CLN__STD.NTSCStr(dtr("tb_helpcom3_V")).Trim <> "" Then
                                        dttFcmb.Rows.Add(New Object() {"V", CLN__STD.NTSCStr(dtr("tb_helpcom3_V"))})
                                    End If
                            End Select
                            dtr = Nothing
                            ' Commits the rows so that the dialog receives the table with no
                            ' pending changes.
                            dttFcmb.AcceptChanges()
                        End If

                    End If
                Catch ex As Exception
                    ' Any error in the list stage leaves no list, and the zoom stage goes on. A
                    ' half-filled table is never passed on.
                    dttFcmb = Nothing
                End Try

            Else
                ' nomeZoom e nomeTabella vuoti perchè non vengono filtrati da Dimensioni collegate
                oCleQvda.strFieldnamd = ""
            End If

            ' A dimension that is found but has an empty tb_fieldnamd skips the zoom, yet it can
            ' still reach the fixed-value dialog at the end.
            If oCleQvda.strFieldnamd <> "" Then

                ' When this call returns True, the dot parsing below is skipped and the table and
                ' field names come from the call's two output arguments.
                If oCleQvda.GestisciEccezioniStandardFiltri(nStart, oCleQvda.strFieldnamd, strTabellad, strFieldnamd) Then

                    oCleQvda.strFieldnamd = strTabellad
                    oCleQvda.strTabellad = strFieldnamd

                Else

                    ' Verifico caso delle CASE WHEN che verranno gestite con un senario ad hok quindi è stato inserito annullamento del Zoom
                    If Strings.Left(oCleQvda.strFieldnamd, 9).ToUpper = "CASE WHEN" Then
                        ' Leaving here skips the zoom and also the fixed-value dialog, even if a
                        ' list was built above.
                        Exit Sub
                    End If

                    ' strTabellad viene popolata come primo elemento del punto incontrato dopo la posizione zero
                    ' strNomeCampod viene settata con l'eventuale secondo valore dopo il punto
                    Dim pos As Integer

                    ' InStr is 1-based and returns 0 when there is no dot.
                    pos = InStr(oCleQvda.strFieldnamd, ".")

                    ' viene fatto questo controllo proprio perchè un nome campo potrebbe avere un punto falso quale per esempio anapro.archivio
                    If Val(Mid(oCleQvda.strFieldnamd, pos - 1, 1)) <> 0 Then
                        ' Drops the single non-zero digit before the dot. For "anagra1.an_conto",
                        ' pos is 8 and Mid(s, 7, 1) is "1", so the field becomes "anagra" followed
                        ' by ".an_conto", and the table becomes "anagra".
                        oCleQvda.strFieldnamd = Mid(oCleQvda.strFieldnamd, 1, pos - 2) & Mid(oCleQvda.strFieldnamd, pos)
                        oCleQvda.strTabellad = Mid(oCleQvda.strFieldnamd, 1, pos - 2)
                    Else
                        ' For "anagra.an_conto", pos is 7 and Val("a") is 0, so the table is the
                        ' first 6 characters, "anagra".
                        oCleQvda.strTabellad = Mid(oCleQvda.strFieldnamd, 1, pos - 1)
                    End If

                End If

                ' The zoom name is "ZOOM" plus the upper-cased table. For example, "tabmast" gives
                ' "ZOOMTABMAST" and "artclas3" gives "ZOOMARTCLAS3". ANAGCA maps to ZOOMANAGCA2
                ' only when nTipoScenario is 12 or 13.
                If Strings.Left(oCleQvda.strTabellad, 3).ToUpper = "TAB" Then
                    oCleQvda.strNomeZoom = "ZOOM" & oCleQvda.strTabellad.ToUpper
                ElseIf oCleQvda.strTabellad.ToUpper = "ANAGCA" And (oCleQvda.nTipoScenario = 12 Or oCleQvda.nTipoScenario = 13) Then
                    ' Se sto filtrando per conto prendo quelli solo quelli di tipo cliente
                    oCleQvda.strNomeZoom = "ZOOMANAGCA2"
                ElseIf oCleQvda.strTabellad.ToUpper = "ANAGRACG" Then
                    oCleQvda.strNomeZoom = "ZOOMANAGRA"
                    ' Because the later default to "C" applies only when strTipo is empty, this
                    ' "S" survives into the ZOOMANAGRA call.
                    cpt.strTipo = "S" ' anzichè fare un Zoom aziende faccio un delta sottotrattiva (Filiali e Sede)
                Else
                    oCleQvda.strNomeZoom = "ZOOM" & oCleQvda.strTabellad.ToUpper
                End If

                ' For these two tables nothing more happens: no zoom and no fixed-value dialog.
                If oCleQvda.strTabellad.ToUpper = "DESTDIV" Then Exit Sub
                If oCleQvda.strTabellad.ToUpper = "SUBCOMM" Then Exit Sub

                ' These two calls run after the names are stored and before the dispatch below
                ' reads strNomeZoom.
                oCleQvda.RidefinisciNomeZoom()
                RidefinisciFiltri(cpt)

                ' On the grid, the zoom runs only when the focused value column is enabled. If the
                ' focus is on a disabled column, this stage does nothing. Controls that are not
                ' the grid go to the Else branch.
                If oClassTextControl.GetType().ToString().IndexOf("NTSGrid") > -1 Then
                    If (grvFiltri.FocusedColumn.Equals(fi_val1) And fi_val1.Enabled) Or _
                        (grvFiltri.FocusedColumn.Equals(fi_val2) And fi_val2.Enabled) Then

                        ' Every enabled value column gets the zoom name, not just the focused one,
                        ' so both ends of the filter use the same zoom.
                        If (fi_val1.Enabled) Then
                            fi_val1.NTSSetParamZoom(oCleQvda.strNomeZoom)
                            fi_val1.NTSForzaVisZoom = True
                        End If

                        If (fi_val2.Enabled) Then
                            fi_val2.NTSSetParamZoom(oCleQvda.strNomeZoom)
                            fi_val2.NTSForzaVisZoom = True
                        End If

                        If oCleQvda.strNomeZoom = "ZOOMANAGRA" Then
                            ' An empty strTipo defaults to "C". A value already set, such as "S"
                            ' for ANAGRACG, is kept.
                            If cpt.strTipo = "" Then
                                cpt.strTipo = "C"
                            End If

                            ' strIn carries the current cell value into ZoomStrIn and holds the
                            ' result afterwards. The cell is updated only when the result differs.
                            NTSZOOM.strIn = CLN__STD.NTSCStr(grvFiltri.EditingValue)

                            NTSZOOM.ZoomStrIn("ZOOMANAGRA", DittaCorrente, cpt)

                            If NTSZOOM.strIn <> CLN__STD.NTSCStr(grvFiltri.EditingValue) Then
                                grvFiltri.SetFocusedValue(NTSZOOM.strIn)
                            End If
                        ElseIf oCleQvda.strNomeZoom = "ZOOMTABMAST" Then
                            ' forzatura prima inserita per zoomConti perche il mastro di riferimento variava in base a  dimensione accentramento
                            cpt.strCodPdc = oCleQvda.strCodpcon

                            NTSZOOM.strIn = CLN__STD.NTSCStr(grvFiltri.EditingValue)

                            NTSZOOM.ZoomStrIn("ZOOMTABMAST", DittaCorrente, cpt)

                            If NTSZOOM.strIn <> CLN__STD.NTSCStr(grvFiltri.EditingValue) Then
                                grvFiltri.SetFocusedValue(NTSZOOM.strIn)
                            End If
                        ElseIf oCleQvda.strNomeZoom = "ZOOMARTCLAS1" Then
                            ' elenco campi utilizzati dall'accentramento forzati dall'alto
                            cpt.strCodPdc = "1...."

                            NTSZOOM.strIn = CLN__STD.NTSCStr(grvFiltri.EditingValue)

                            NTSZOOM.ZoomStrIn("ZOOMARTCLAS", DittaCorrente, cpt)

                            If NTSZOOM.strIn <> CLN__STD.NTSCStr(grvFiltri.EditingValue) Then
                                ' Only a result that contains "|" is written back, and for
                                ' ZOOMARTCLAS1 only its first segment is kept. For example,
                                ' "10|20|30" becomes "10".
                                If CLN__STD.NTSCStr(NTSZOOM.strIn).Contains("|") Then
                                    If CLN__STD.NTSCStr(NTSZOOM.strIn).Split("|"c).Length > 0 Then
                                        grvFiltri.SetFocusedValue(CLN__STD.NTSCStr(NTSZOOM.strIn).Split("|"c)(0))
                                    End If
                                End If

                            End If

                        ElseIf oCleQvda.strNomeZoom = "ZOOMARTCLAS2" Then
                            ' elenco campi utilizzati dall'accentramento forzati dall'alto
                            cpt.strCodPdc = ".2..."

                            NTSZOOM.strIn = CLN__STD.NTSCStr(grvFiltri.EditingValue)

                            NTSZOOM.ZoomStrIn("ZOOMARTCLAS", DittaCorrente, cpt)

                            If NTSZOOM.strIn <> CLN__STD.NTSCStr(grvFiltri.EditingValue) Then
                                If CLN__STD.NTSCStr(NTSZOOM.strIn).Contains("|") Then
                                    ' The first two segments are kept. For example, "10|20|30"
                                    ' becomes "10|20". A result with fewer segments is ignored.
                                    If CLN__STD.NTSCStr(NTSZOOM.strIn).Split("|"c).Length > 1 Then
                                        grvFiltri.SetFocusedValue(CLN__STD.NTSCStr(NTSZOOM.strIn).Split("|"c)(0) & "|" & CLN__STD.NTSCStr(NTSZOOM.strIn).Split("|"c)(1))
                                    End If
                                End If
                            End If

                        ElseIf oCleQvda.strNomeZoom = "ZOOMARTCLAS3" Then
                            ' elenco campi utilizzati dall'accentramento forzati dall'alto
                            cpt.strCodPdc = "..3.."

                            NTSZOOM.strIn = CLN__STD.NTSCStr(grvFiltri.EditingValue)

                            NTSZOOM.ZoomStrIn("ZOOMARTCLAS", DittaCorrente, cpt)

                            If NTSZOOM.strIn <> CLN__STD.NTSCStr(grvFiltri.EditingValue) Then
                                If CLN__STD.NTSCStr(NTSZOOM.strIn).Contains("|") Then
                                    ' The first three segments are kept. A result with fewer than
                                    ' three is ignored.
                                    If CLN__STD.NTSCStr(NTSZOOM.strIn).Split("|"c).Length > 2 Then
                                        grvFiltri.SetFocusedValue(CLN__STD.NTSCStr(NTSZOOM.strIn).Split("|"c)(0) & "|" & CLN__STD.NTSCStr(NTSZOOM.strIn).Split("|"c)(1) & "|" & CLN__STD.NTSCStr(NTSZOOM.strIn).Split("|"c)(2))
                                    End If
                                End If
                            End If

                        ElseIf oCleQvda.strNomeZoom = "ZOOMARTCLAS4" Then
                            ' elenco campi utilizzati dall'accentramento forzati dall'alto
                            cpt.strCodPdc = "...4."

                            NTSZOOM.strIn = CLN__STD.NTSCStr(grvFiltri.EditingValue)

                            NTSZOOM.ZoomStrIn("ZOOMARTCLAS", DittaCorrente, cpt)

                            If NTSZOOM.strIn <> CLN__STD.NTSCStr(grvFiltri.EditingValue) Then
                                If CLN__STD.NTSCStr(NTSZOOM.strIn).Contains("|") Then
                                    ' The first four segments are kept. A result with fewer than
                                    ' four is ignored.
                                    If CLN__STD.NTSCStr(NTSZOOM.strIn).Split("|"c).Length > 3 Then
                                        grvFiltri.SetFocusedValue(CLN__STD.NTSCStr(NTSZOOM.strIn).Split("|"c)(0) & "|" & CLN__STD.NTSCStr(NTSZOOM.strIn).Split("|"c)(1) & "|" & CLN__STD.NTSCStr(NTSZOOM.strIn).Split("|"c)(2) & "|" & CLN__STD.NTSCStr(NTSZOOM.strIn).Split("|"c)(3))
                                    End If
                                End If
                            End If

                        ElseIf oCleQvda.strNomeZoom = "ZOOMARTCLAS5" Then
                            ' elenco campi utilizzati dall'accentramento forzati dall'alto
                            cpt.strCodPdc = "....5"

                            NTSZOOM.strIn = CLN__STD.NTSCStr(grvFiltri.EditingValue)

                            NTSZOOM.ZoomStrIn("ZOOMARTCLAS", DittaCorrente, cpt)

                            If NTSZOOM.strIn <> CLN__STD.NTSCStr(grvFiltri.EditingValue) Then
                                If CLN__STD.NTSCStr(NTSZOOM.strIn).Contains("|") Then
                                    ' All five segments are kept. A result with fewer than five is
                                    ' ignored.
                                    If CLN__STD.NTSCStr(NTSZOOM.strIn).Split("|"c).Length > 4 Then
                                        grvFiltri.SetFocusedValue(CLN__STD.NTSCStr(NTSZOOM.strIn).Split("|"c)(0) & "|" & CLN__STD.NTSCStr(NTSZOOM.strIn).Split("|"c)(1) & "|" & CLN__STD.NTSCStr(NTSZOOM.strIn).Split("|"c)(2) & "|" & CLN__STD.NTSCStr(NTSZOOM.strIn).Split("|"c)(3) & "|" & CLN__STD.NTSCStr(NTSZOOM.strIn).Split("|"c)(4))
                                    End If
                                End If
                            End If

                        Else

                            ' Every other zoom name goes to the standard zoom.
                            NTSCallStandardZoom()
                        End If
                    End If


                Else

                    ' se è lo zoom dell'anagrafica codice è tab TabAnag e PosCod !
                    If oCleQvda.strNomeZoom = "ZOOMANAGRA" Then
                        ' This is the same dispatch as on the grid, but it reads and writes the
                        ' control's Text instead of the cell value.
                        If cpt.strTipo = "" Then
                            cpt.strTipo = "C"
                        End If

                        ' As in the grid branch, the Text changes only when the zoom returns a
                        ' different string.
                        NTSZOOM.strIn = oClassTextControl.Text

                        NTSZOOM.ZoomStrIn("ZOOMANAGRA", DittaCorrente, cpt)
                        If NTSZOOM.strIn <> oClassTextControl.Text Then
                            oClassTextControl.Text = NTSZOOM.strIn
                        End If

                    ElseIf oCleQvda.strNomeZoom = "ZOOMTABMAST" Then
                        ' forzatura prima inserita per zoomConti perche il mastro di riferimento variava in base a  dimensione accentramento
                        cpt.strCodPdc = oCleQvda.strCodpcon

                        NTSZOOM.strIn = oClassTextControl.Text

                        NTSZOOM.ZoomStrIn("ZOOMTABMAST", DittaCorrente, cpt)

                        If NTSZOOM.strIn <> oClassTextControl.Text Then
                            oClassTextControl.Text = NTSZOOM.strIn
                        End If

                    ElseIf oCleQvda.strNomeZoom = "ZOOMARTCLAS1" Then
                        ' elenco campi utilizzati dall'accentramento forzati dall'alto
                        cpt.strCodPdc = "1...."

                        NTSZOOM.strIn = oClassTextControl.Text

                        NTSZOOM.ZoomStrIn("ZOOMARTCLAS", DittaCorrente, cpt)

                        If NTSZOOM.strIn <> oClassTextControl.Text Then
                            ' As above, a result without "|" leaves the Text unchanged, and only
                            ' the first segment is kept.
                            If CLN__STD.NTSCStr(NTSZOOM.strIn).Contains("|") Then
                                If CLN__STD.NTSCStr(NTSZOOM.strIn).Split("|"c).Length > 0 Then
                                    oClassTextControl.Text = CLN__STD.NTSCStr(NTSZOOM.strIn).Split("|"c)(0)
                                End If
                            End If
                        End If

                    ElseIf oCleQvda.strNomeZoom = "ZOOMARTCLAS2" Then
                        ' elenco campi utilizzati dall'accentramento forzati dall'alto
                        cpt.strCodPdc = ".2..."

                        NTSZOOM.strIn = oClassTextControl.Text

                        NTSZOOM.ZoomStrIn("ZOOMARTCLAS", DittaCorrente, cpt)

                        If NTSZOOM.strIn <> oClassTextControl.Text Then

                            ' The Text becomes the first two "|" segments. Shorter results are
                            ' ignored.
                            If CLN__STD.NTSCStr(NTSZOOM.strIn).Contains("|") Then
                                If CLN__STD.NTSCStr(NTSZOOM.strIn).Split("|"c).Length > 1 Then
                                    oClassTextControl.Text = CLN__STD.NTSCStr(NTSZOOM.strIn).Split("|"c)(0) & "|" & CLN__STD.NTSCStr(NTSZOOM.strIn).Split("|"c)(1)
                                End If
                            End If

                        End If

                    ElseIf oCleQvda.strNomeZoom = "ZOOMARTCLAS3" Then
                        ' elenco campi utilizzati dall'accentramento forzati dall'alto
                        cpt.strCodPdc = "..3.."

                        NTSZOOM.strIn = oClassTextControl.Text

                        NTSZOOM.ZoomStrIn("ZOOMARTCLAS", DittaCorrente, cpt)

                        If NTSZOOM.strIn <> oClassTextControl.Text Then

                            ' The Text becomes the first three "|" segments. Shorter results are
                            ' ignored.
                            If CLN__STD.NTSCStr(NTSZOOM.strIn).Contains("|") Then
                                If CLN__STD.NTSCStr(NTSZOOM.strIn).Split("|"c).Length > 2 Then
                                    oClassTextControl.Text = CLN__STD.NTSCStr(NTSZOOM.strIn).Split("|"c)(0) & "|" & CLN__STD.NTSCStr(NTSZOOM.strIn).Split("|"c)(1) & "|" & CLN__STD.NTSCStr(NTSZOOM.strIn).Split("|"c)(2)
                                End If
                            End If

                        End If
                    ElseIf oCleQvda.strNomeZoom = "ZOOMARTCLAS4" Then
                        ' elenco campi utilizzati dall'accentramento forzati dall'alto
                        cpt.strCodPdc = "...4."

                        NTSZOOM.strIn = oClassTextControl.Text

                        NTSZOOM.ZoomStrIn("ZOOMARTCLAS", DittaCorrente, cpt)

                        If NTSZOOM.strIn <> oClassTextControl.Text Then

                            ' The Text becomes the first four "|" segments. Shorter results are
                            ' ignored.
                            If CLN__STD.NTSCStr(NTSZOOM.strIn).Contains("|") Then
                                If CLN__STD.NTSCStr(NTSZOOM.strIn).Split("|"c).Length > 3 Then
                                    oClassTextControl.Text = CLN__STD.NTSCStr(NTSZOOM.strIn).Split("|"c)(0) & "|" & CLN__STD.NTSCStr(NTSZOOM.strIn).Split("|"c)(1) & "|" & CLN__STD.NTSCStr(NTSZOOM.strIn).Split("|"c)(2) & "|" & CLN__STD.NTSCStr(NTSZOOM.strIn).Split("|"c)(3)
                                End If
                            End If

                        End If

                    ElseIf oCleQvda.strNomeZoom = "ZOOMARTCLAS5" Then
                        ' elenco campi utilizzati dall'accentramento forzati dall'alto
                        cpt.strCodPdc = "....5"

                        NTSZOOM.strIn = oClassTextControl.Text

                        NTSZOOM.ZoomStrIn("ZOOMARTCLAS", DittaCorrente, cpt)

                        If NTSZOOM.strIn <> oClassTextControl.Text Then

                            ' The Text becomes the first five "|" segments. Shorter results are
                            ' ignored.
                            If CLN__STD.NTSCStr(NTSZOOM.strIn).Contains("|") Then
                                If CLN__STD.NTSCStr(NTSZOOM.strIn).Split("|"c).Length > 4 Then
                                    oClassTextControl.Text = CLN__STD.NTSCStr(NTSZOOM.strIn).Split("|"c)(0) & "|" & CLN__STD.NTSCStr(NTSZOOM.strIn).Split("|"c)(1) & "|" & CLN__STD.NTSCStr(NTSZOOM.strIn).Split("|"c)(2) & "|" & CLN__STD.NTSCStr(NTSZOOM.strIn).Split("|"c)(3) & "|" & CLN__STD.NTSCStr(NTSZOOM.strIn).Split("|"c)(4)
                                End If
                            End If

                        End If

                    Else

                        ' Every other zoom name falls back to the standard zoom.
                        NTSCallStandardZoom()
                    End If

                End If

            End If

            ' This stage runs after any zoom above, so the user may see the zoom and then the list
            ' dialog in one click.
            If oClassTextControl.GetType().ToString().IndexOf("NTSGrid") > -1 Then
                If grvFiltri.FocusedColumn.Equals(fi_val1) Or _
                    grvFiltri.FocusedColumn.Equals(fi_val2) Then
                    If Not dttFcmb Is Nothing Then

                        ' parche per consentire l'immissione di valori non presenti in fissa codice valore
                        fi_val1.NTSForzaVisZoom = True
                        fi_val2.NTSForzaVisZoom = True

                        Dim frmCmb As FRMDWFCMB = Nothing
                        Dim cldp As New CLE__CLDP()

                        ' strParam carries the current cell value into the dialog and holds the
                        ' chosen value afterwards.
                        cldp.strParam = CLN__STD.NTSCStr(grvFiltri.EditingValue)

                        ' The dimension code goes to the dialog as dPar1.
                        cldp.dPar1 = nStart
                        frmCmb = CType(NTSNewFormModal("FRMDWFCMB"), FRMDWFCMB)
                        ' The dialog is initialised first, then given the entity and the list, and
                        ' only then shown.
                        frmCmb.Init(oMenu, cldp, DittaCorrente, Nothing)
                        frmCmb.InitEntity(oCleQvda)

                        frmCmb.dttFcmb = dttFcmb

                        frmCmb.ShowDialog()

                        ' The result is written back even when it is unchanged.
                        grvFiltri.SetFocusedValue(cldp.strParam)

                    End If
                End If

            ElseIf Not dttFcmb Is Nothing Then
                ' parche per consentire l'immissione di valori non presenti in fissa codice valore
                Dim frmCmb As FRMDWFCMB = Nothing
                ' For a control that is not the grid, the dialog opens whenever a list exists. A
                ' grid focused on another column never reaches this branch.
                Dim cldp As New CLE__CLDP()

                ' The control's current Text seeds the dialog.
                cldp.strParam = oClassTextControl.Text

                cldp.dPar1 = nStart
                frmCmb = CType(NTSNewFormModal("FRMDWFCMB"), FRMDWFCMB)
                frmCmb.Init(oMenu, cldp, DittaCorrente, Nothing)
                frmCmb.InitEntity(oCleQvda)

                frmCmb.dttFcmb = dttFcmb

                frmCmb.ShowDialog()

                ' The Text takes whatever the dialog leaves in strParam, even if it is unchanged.
                oClassTextControl.Text = cldp.strParam

            End If

        Catch ex As Exception
            Dim strError As String

            ' Every exception not caught by the list-stage Try ends here, including Rows(0) on an
            ' empty table and Mid with a start below 1. Nothing is rethrown.
            strError = CLN__STD.GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)


        End Try

    End Sub

#End Region

End Class
