' Handles the toolbar zoom button on a filter form: it finds the control that should receive a
' lookup, reads the dimension definition for the focused filter row and picks a lookup to open.
' The chosen lookup name, table and field are kept on the shared oCleQvda object, so
' RidefinisciNomeZoom and RidefinisciFiltri see what was set here. When the dimension carries a
' value list, whether inline in tb_valtipo or from TABAEXT for certain dimension codes, the list
' is shown in a FRMDWFCMB dialog after any lookup. The selected text is written back to the
' focused grid cell or control.
Imports DevExpress.XtraEditors
Imports DevExpress.XtraBars
Imports DevExpress.XtraGrid
Imports DevExpress.XtraGrid.Views.Grid

Imports SytaVan.CLN__STD
Imports SytaVan.CLU_STRutility
Imports SytaVan.CLU_Storage
Imports SytaVan.CLU_STR_TABC
Imports SytaVan.CLU_STR_TABD

Partial Public Class FRMDWQVDA
    Inherits FRM__CHIL


#Region "Methods"
    ''' <summary>
    ''' Runs in three stages. First it looks up the TABDIME row for the focused filter and may build
    ''' dttFcmb. Then it derives a table and lookup name from strFieldnamd and opens the lookup.
    ''' Last, if dttFcmb exists, it shows the value-list dialog. Any early Exit Sub in the second
    ''' stage also skips the dialog. That includes a CASE WHEN field, DESTDIV, SUBCOMM and a missing
    ''' control.
    ''' </summary>
    Public Overridable Sub tlbZoom_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles tlbZoom.ItemClick
        ' Stays 0 unless the focused control is the grid and its focused column is fi_val1 or
        ' fi_val2. In that case RicercaTabdime is called with 0.
        Dim nCodDimdFiltro As Integer = 0
        Dim nCodDimd As Integer = 0
        Dim dstTabdime As DataSet = Nothing
        ' Two-column table (cod, val) fed to the FRMDWFCMB dialog. Nothing means no dialog is
        ' shown.
        Dim dttFcmb As DataTable = Nothing
        Try
            Dim ctlTmp As System.Windows.Forms.Control

            ' With no target control there is nothing to fill, so the handler ends before any
            ' lookup or dialog.
            ctlTmp = NTSFindControlForZoom()
            If ctlTmp Is Nothing Then Exit Sub

            ' Parameter bag for the lookup. Its strTipo and strCodPdc are set per lookup name
            ' below, and it is passed to RidefinisciFiltri first.
            Dim oPar As New CLE__PATB

            '*****  Recupero Campo data source del Control
            If ctlTmp.GetType.ToString.IndexOf("NTSGrid") > -1 Then
                ' Only the two value columns read a dimension code from the row. The code comes
                ' from the row's fi_coddimd, so each filter row can use a different dimension.
                If grvFiltri.FocusedColumn.Equals(fi_val1) Or grvFiltri.FocusedColumn.Equals(fi_val2) Then
                    If grvFiltri.NTSGetCurrentDataRow Is Nothing Then Exit Sub
                    nCodDimdFiltro = NTSCInt(grvFiltri.NTSGetCurrentDataRow.Item("fi_coddimd"))
                End If
            Else
            End If

            ' On success only the first TABDIME row is used. On failure strFieldnamd is cleared,
            ' which skips the whole lookup stage.
            If oCleQvda.RicercaTabdime(nCodDimdFiltro, dstTabdime) Then

                ' The field expression drives the lookup choice below. nCodDimd picks the TABAEXT
                ' columns when tb_valtipo is blank.
                oCleQvda.strFieldnamd = NTSCStr(dstTabdime.Tables("TABDIME").Rows(0).Item("tb_fieldnamd"))
                nCodDimd = NTSCInt(dstTabdime.Tables("TABDIME").Rows(0).Item("tb_coddimd"))

                ' Verifico se è un campo caratteristica di financial budget
                Try
                    ' in tb_valtipo dovrano essere inseerito le righe potenziali della tabella delle caratteristiche
                    ' con la modalità <cod;Desc>§<cod;desc>
                    If NTSCStr(dstTabdime.Tables("TABDIME").Rows(0).Item("tb_valtipo")).Trim <> "" Then
                        dttFcmb = New DataTable()
                        dttFcmb.Columns.Add("cod", GetType(String))
                        dttFcmb.Columns.Add("val", GetType(String))

                        ' Line breaks are turned into the § separator, so entries may be split by
                        ' either one. For example "01;North" CRLF "02;South" becomes two pieces.
                        Dim objRows() As String = NTSCStr(dstTabdime.Tables("TABDIME").Rows(0).Item("tb_valtipo")).Replace(vbCrLf, "§").Split("§"c)
                        For ii As Integer = 0 To objRows.Length - 1
                            Dim _riga As String
                            _riga = objRows(ii)

                            ' The code is the text before the first ';' and the description is
                            ' everything after it, so "01;North" gives cod "01" and val "North". A
                            ' piece without ';', such as an empty one left by a trailing line break,
                            ' is skipped.
                            If _riga.IndexOf(";") < 0 Then Continue For
                            dttFcmb.Rows.Add(_riga.Substring(0, _riga.IndexOf(";")), _
                                             _riga.Substring(_riga.IndexOf(";") + 1))

                        Next
                        ' Marks the built rows as unchanged before the table is handed to the
                        ' dialog.
                        dttFcmb.AcceptChanges()
                    Else
                        ' verifico se il codice della dimensione è uno "Standard" : Periodo, AltriParm, ValoriCollegati
                        If (nCodDimd >= 94 And nCodDimd <= 96) Or (nCodDimd >= 170 And nCodDimd <= 172) Then
                            Dim dstTabaext As New DataSet
                            ' When GetTabaext fails, dttFcmb stays Nothing and no dialog appears.
                            If oCleQvda.GetTabaext(dstTabaext) Then
                                dttFcmb = New DataTable()
                                dttFcmb.Columns.Add("cod", GetType(String))
                                dttFcmb.Columns.Add("val", GetType(String))
                                Dim _dReader As DataRow
                                ' Only the first TABAEXT row is read. If that table has no rows,
                                ' this throws and the catch below clears dttFcmb.
                                _dReader = dstTabaext.Tables("TABAEXT").Rows(0)
                                Select Case nCodDimd
                                    ' Each non-blank column adds one row, with the column's letter
                                    ' suffix as the code and its text as the value. The letters
                                    ' run A to L without J and K, so up to ten rows.
                                    Case 94, 170
                                        If NTSCStr(_dReader("tb_helpcom1_A")).Trim <> "" Then dttFcmb.Rows.Add("A", NTSCStr(_dReader("tb_helpcom1_A")))
                                        If NTSCStr(_dReader("tb_helpcom1_B")).Trim <> "" Then dttFcmb.Rows.Add("B", NTSCStr(_dReader("tb_helpcom1_B")))
                                        If NTSCStr(_dReader("tb_helpcom1_C")).Trim <> "" Then dttFcmb.Rows.Add("C", NTSCStr(_dReader("tb_helpcom1_C")))
                                        If NTSCStr(_dReader("tb_helpcom1_D")).Trim <> "" Then dttFcmb.Rows.Add("D", NTSCStr(_dReader("tb_helpcom1_D")))
                                        If NTSCStr(_dReader("tb_helpcom1_E")).Trim <> "" Then dttFcmb.Rows.Add("E", NTSCStr(_dReader("tb_helpcom1_E")))
                                        If NTSCStr(_dReader("tb_helpcom1_F")).Trim <> "" Then dttFcmb.Rows.Add("F", NTSCStr(_dReader("tb_helpcom1_F")))
                                        If NTSCStr(_dReader("tb_helpcom1_G")).Trim <> "" Then dttFcmb.Rows.Add("G", NTSCStr(_dReader("tb_helpcom1_G")))
                                        If NTSCStr(_dReader("tb_helpcom1_H")).Trim <> "" Then dttFcmb.Rows.Add("H", NTSCStr(_dReader("tb_helpcom1_H")))
                                        If NTSCStr(_dReader("tb_helpcom1_I")).Trim <> "" Then dttFcmb.Rows.Add("I", NTSCStr(_dReader("tb_helpcom1_I")))
                                        If NTSCStr(_dReader("tb_helpcom1_L")).Trim <> "" Then dttFcmb.Rows.Add("L", NTSCStr(_dReader("tb_helpcom1_L")))

                                    ' Here only the letters A to E are read, so up to five rows.
                                    Case 95, 171
                                        If NTSCStr(_dReader("tb_helpcom2_A")).Trim <> "" Then dttFcmb.Rows.Add("A", NTSCStr(_dReader("tb_helpcom2_A")))
                                        If NTSCStr(_dReader("tb_helpcom2_B")).Trim <> "" Then dttFcmb.Rows.Add("B", NTSCStr(_dReader("tb_helpcom2_B")))
                                        If NTSCStr(_dReader("tb_helpcom2_C")).Trim <> "" Then dttFcmb.Rows.Add("C", NTSCStr(_dReader("tb_helpcom2_C")))
                                        If NTSCStr(_dReader("tb_helpcom2_D")).Trim <> "" Then dttFcmb.Rows.Add("D", NTSCStr(_dReader("tb_helpcom2_D")))
                                        If NTSCStr(_dReader("tb_helpcom2_E")).Trim <> "" Then dttFcmb.Rows.Add("E", NTSCStr(_dReader("tb_helpcom2_E")))

                                    ' The same pattern runs A to V without J and K, so up to
                                    ' twenty rows.
                                    Case 96, 172
                                        If NTSCStr(_dReader("tb_helpcom3_A")).Trim <> "" Then dttFcmb.Rows.Add("A", NTSCStr(_dReader("tb_helpcom3_A")))
                                        If NTSCStr(_dReader("tb_helpcom3_B")).Trim <> "" Then dttFcmb.Rows.Add("B", NTSCStr(_dReader("tb_helpcom3_B")))
                                        If NTSCStr(_dReader("tb_helpcom3_C")).Trim <> "" Then dttFcmb.Rows.Add("C", NTSCStr(_dReader("tb_helpcom3_C")))
                                        If NTSCStr(_dReader("tb_helpcom3_D")).Trim <> "" Then dttFcmb.Rows.Add("D", NTSCStr(_dReader("tb_helpcom3_D")))
                                        If NTSCStr(_dReader("tb_helpcom3_E")).Trim <> "" Then dttFcmb.Rows.Add("E", NTSCStr(_dReader("tb_helpcom3_E")))
                                        If NTSCStr(_dReader("tb_helpcom3_F")).Trim <> "" Then dttFcmb.Rows.Add("F", NTSCStr(_dReader("tb_helpcom3_F")))
                                        If NTSCStr(_dReader("tb_helpcom3_G")).Trim <> "" Then dttFcmb.Rows.Add("G", NTSCStr(_dReader("tb_helpcom3_G")))
                                        If NTSCStr(_dReader("tb_helpcom3_H")).Trim <> "" Then dttFcmb.Rows.Add("H", NTSCStr(_dReader("tb_helpcom3_H")))
                                        If NTSCStr(_dReader("tb_helpcom3_I")).Trim <> "" Then dttFcmb.Rows.Add("I", NTSCStr(_dReader("tb_helpcom3_I")))
                                        If NTSCStr(_dReader("tb_helpcom3_L")).Trim <> "" Then dttFcmb.Rows.Add("L", NTSCStr(_dReader("tb_helpcom3_L")))
                                        If NTSCStr(_dReader("tb_helpcom3_M")).Trim <> "" Then dttFcmb.Rows.Add("M", NTSCStr(_dReader("tb_helpcom3_M")))
                                        If NTSCStr(_dReader("tb_helpcom3_N")).Trim <> "" Then dttFcmb.Rows.Add("N", NTSCStr(_dReader("tb_helpcom3_N")))
                                        If NTSCStr(_dReader("tb_helpcom3_O")).Trim <> "" Then dttFcmb.Rows.Add("O", NTSCStr(_dReader("tb_helpcom3_O")))
                                        If NTSCStr(_dReader("tb_helpcom3_P")).Trim <> "" Then dttFcmb.Rows.Add("P", NTSCStr(_dReader("tb_helpcom3_P")))
                                        If NTSCStr(_dReader("tb_helpcom3_Q")).Trim <> "" Then dttFcmb.Rows.Add("Q", NTSCStr(_dReader("tb_helpcom3_Q")))
                                        If NTSCStr(_dReader("tb_helpcom3_R")).Trim <> "" Then dttFcmb.Rows.Add("R", NTSCStr(_dReader("tb_helpcom3_R")))
                                        If NTSCStr(_dReader("tb_helpcom3_S")).Trim <> "" Then dttFcmb.Rows.Add("S", NTSCStr(_dReader("tb_helpcom3_S")))
                                        If NTSCStr(_dReader("tb_helpcom3_T")).Trim <> "" Then dttFcmb.Rows.Add("T", NTSCStr(_dReader("tb_helpcom3_T")))
                                        If NTSCStr(_dReader("tb_helpcom3_U")).Trim <> "" Then dttFcmb.Rows.Add("U", NTSCStr(_dReader("tb_helpcom3_U")))
                                        If NTSCStr(_dReader("tb_helpcom3_V")).Trim <> "" Then dttFcmb.Rows.Add("V", NTSCStr(_dReader("tb_helpcom3_V")))
                                End Select
                                _dReader = Nothing
                                dttFcmb.AcceptChanges()
                            End If
                        End If
                    End If

                Catch ex As Exception
                    ' A failure while building the list drops the whole list rather than showing a
                    ' partial one. The lookup stage still runs.
                    dttFcmb = Nothing
                End Try
            Else
                oCleQvda.strFieldnamd = ""
            End If

            ' An empty field name means no lookup. The value-list dialog can still follow if
            ' dttFcmb was built.
            If oCleQvda.strFieldnamd <> "" Then
                Dim strZoomTabellad As String = ""
                Dim strFieldnamd As String = ""

                'GESTIONE EVENTUALI FUNZIONI SULLE TABELLE
                If oCleQvda.GestisciEccezioniStandardFiltri(nCodDimd, oCleQvda.strFieldnamd, strZoomTabellad, strFieldnamd) Then
                    oCleQvda.strFieldnamd = strZoomTabellad
                    oCleQvda.strTabellad = strFieldnamd

                Else
                    ' A computed CASE WHEN expression has no single table to look up. The handler
                    ' ends here, so no value-list dialog is shown either.
                    If Strings.Left(oCleQvda.strFieldnamd, 9).ToUpper = "CASE WHEN" Then
                        Exit Sub
                    End If

                    Dim Pos As Integer
                    ' The table name is the text before the first dot. If the character just
                    ' before the dot reads as a non-zero number, that digit is removed from both
                    ' the field and the table.
                    Pos = InStr(oCleQvda.strFieldnamd, ".")
                    If Val(Mid(oCleQvda.strFieldnamd, Pos - 1, 1)) <> 0 Then
                        ' For example "ANAGRA1.an_conto" gives Pos 8 and digit "1". The field
                        ' becomes "ANAGRA.an_conto", and the next line takes the table "ANAGRA".
                        oCleQvda.strFieldnamd = Mid(oCleQvda.strFieldnamd, 1, Pos - 2) + Mid(oCleQvda.strFieldnamd, Pos)
                        oCleQvda.strTabellad = Mid(oCleQvda.strFieldnamd, 1, Pos - 2)
                    Else
                        ' For example "TABCIVA.tb_codciva" gives Pos 8 and "A", whose Val is 0.
                        ' The table is "TABCIVA", which the next step turns into ZOOMTABCIVA.
                        oCleQvda.strTabellad = Mid(oCleQvda.strFieldnamd, 1, Pos - 1)
                    End If
                End If

                ' The lookup name is "ZOOM" plus the upper-cased table, with two exceptions.
                ' ANAGCA uses ZOOMANAGCA2 when nTipoScenario is 12 or 13, and ANAGRACG maps to
                ' ZOOMANAGRA.
                If Strings.Left(oCleQvda.strTabellad, 3).ToUpper = "TAB" Then
                    oCleQvda.strNomeZoom = "ZOOM" + oCleQvda.strTabellad.ToUpper
                ElseIf oCleQvda.strTabellad.ToUpper = "ANAGCA" And (oCleQvda.nTipoScenario = 12 Or oCleQvda.nTipoScenario = 13) Then
                    oCleQvda.strNomeZoom = "ZOOMANAGCA2"
                Else
                    Select Case oCleQvda.strTabellad.ToUpper
                        Case "ANAGRACG"
                            oCleQvda.strNomeZoom = "ZOOMANAGRA"
                            ' This preset "S" survives the later default, which only fills strTipo
                            ' with "C" when it is empty.
                            oPar.strTipo = "S"
                        Case Else
                            oCleQvda.strNomeZoom = "ZOOM" + oCleQvda.strTabellad.ToUpper
                    End Select
                End If

                ' These two tables end the handler before any lookup. The value-list dialog is
                ' skipped as well.
                Select Case oCleQvda.strTabellad.ToUpper
                    Case "DESTDIV" : Exit Sub
                    Case "SUBCOMM" : Exit Sub
                End Select
                ' The name is finalised before the filters are redefined, and both run before the
                ' name is read below. Code in these calls can therefore still change strNomeZoom
                ' or oPar.
                oCleQvda.RidefinisciNomeZoom()
                RidefinisciFiltri(oPar)

                If ctlTmp.GetType.ToString.IndexOf("NTSGrid") > -1 Then

                    ' The grid lookup runs only from an enabled value column. The lookup name is
                    ' applied to every enabled value column, not just the focused one.
                    If (grvFiltri.FocusedColumn.Equals(fi_val1) And fi_val1.Enabled) Or (grvFiltri.FocusedColumn.Equals(fi_val2) And fi_val2.Enabled) Then
                        If fi_val1.Enabled Then
                            fi_val1.NTSSetParamZoom(oCleQvda.strNomeZoom)
                            fi_val1.NTSForzaVisZoom = True
                        End If
                        If fi_val2.Enabled Then
                            fi_val2.NTSSetParamZoom(oCleQvda.strNomeZoom)
                            fi_val2.NTSForzaVisZoom = True
                        End If

                        If oCleQvda.strNomeZoom = "ZOOMANAGRA" Then
                            ' strIn is not declared here. It holds the cell's text before the
                            ' lookup, and if it then differs from the cell, it is written into the
                            ' focused cell.
                            If oPar.strTipo = "" Then oPar.strTipo = "C"
                            strIn = NTSCStr(grvFiltri.EditingValue)
                            ZoomStrIn("ZOOMANAGRA", DittaCorrente, oPar)
                            If strIn <> NTSCStr(grvFiltri.EditingValue) Then
                                grvFiltri.SetFocusedValue(strIn)
                            End If
                        ElseIf oCleQvda.strNomeZoom = "ZOOMTABMAST" Then
                            ' The lookup is narrowed by the chart code kept in strCodpcon.
                            oPar.strCodPdc = oCleQvda.strCodpcon
                            strIn = NTSCStr(grvFiltri.EditingValue)
                            ZoomStrIn("ZOOMTABMAST", DittaCorrente, oPar)
                            If strIn <> NTSCStr(grvFiltri.EditingValue) Then
                                grvFiltri.SetFocusedValue(strIn)
                            End If
                        ElseIf oCleQvda.strNomeZoom = "ZOOMARTCLAS1" Then
                            ' All five class levels open the same ZOOMARTCLAS lookup. The mask in
                            ' strCodPdc puts the level digit in its own position, here level 1 in
                            ' the first slot.
                            oPar.strCodPdc = "1...."
                            strIn = NTSCStr(grvFiltri.EditingValue)
                            ZoomStrIn("ZOOMARTCLAS", DittaCorrente, oPar)
                            If strIn <> NTSCStr(grvFiltri.EditingValue) Then
                                ' Only a '|'-separated result is written back, and only its first
                                ' part is kept. A result with no '|' leaves the cell as it was.
                                If NTSCStr(strIn).Contains("|") Then
                                    If NTSCStr(strIn).Split("|"c).Length > 0 Then
                                        grvFiltri.SetFocusedValue(NTSCStr(strIn).Split("|"c)(0))
                                    End If
                                End If
                            End If
                        ElseIf oCleQvda.strNomeZoom = "ZOOMARTCLAS2" Then
                            oPar.strCodPdc = ".2..."
                            strIn = NTSCStr(grvFiltri.EditingValue)
                            ZoomStrIn("ZOOMARTCLAS", DittaCorrente, oPar)
                            If strIn <> NTSCStr(grvFiltri.EditingValue) Then
                                If NTSCStr(strIn).Contains("|") Then
                                    If NTSCStr(strIn).Split("|"c).Length > 1 Then
                                        ' Level 2 keeps the first two parts. For example "A|B|C"
                                        ' becomes "A|B", and a result with fewer parts is not
                                        ' written.
                                        grvFiltri.SetFocusedValue(NTSCStr(strIn).Split("|"c)(0) + "|" + NTSCStr(strIn).Split("|"c)(1))
                                    End If
                                End If
                            End If

                        ElseIf oCleQvda.strNomeZoom = "ZOOMARTCLAS3" Then
                            oPar.strCodPdc = "..3.."
                            strIn = NTSCStr(grvFiltri.EditingValue)
                            ZoomStrIn("ZOOMARTCLAS", DittaCorrente, oPar)
                            If strIn <> NTSCStr(grvFiltri.EditingValue) Then
                                If NTSCStr(strIn).Contains("|") Then
                                    If NTSCStr(strIn).Split("|"c).Length > 2 Then
                                        ' Level 3 keeps three parts. For example "A|B|C|D" becomes
                                        ' "A|B|C".
                                        grvFiltri.SetFocusedValue(NTSCStr(strIn).Split("|"c)(0) + "|" + NTSCStr(strIn).Split("|"c)(1) + "|" + NTSCStr(strIn).Split("|"c)(2))
                                    End If
                                End If
                            End If

                        ElseIf oCleQvda.strNomeZoom = "ZOOMARTCLAS4" Then
                            oPar.strCodPdc = "...4."
                            strIn = NTSCStr(grvFiltri.EditingValue)
                            ZoomStrIn("ZOOMARTCLAS", DittaCorrente, oPar)
                            If strIn <> NTSCStr(grvFiltri.EditingValue) Then
                                If NTSCStr(strIn).Contains("|") Then
                                    If NTSCStr(strIn).Split("|"c).Length > 3 Then
                                        ' Level 4 needs at least four parts and keeps exactly
                                        ' four.
                                        grvFiltri.SetFocusedValue(NTSCStr(strIn).Split("|"c)(0) + "|" + NTSCStr(strIn).Split("|"c)(1) + "|" + NTSCStr(strIn).Split("|"c)(2) + "|" + NTSCStr(strIn).Split("|"c)(3))
                                    End If
                                End If
                            End If
                        ElseIf oCleQvda.strNomeZoom = "ZOOMARTCLAS5" Then
                            oPar.strCodPdc = "....5"
                            strIn = NTSCStr(grvFiltri.EditingValue)
                            ZoomStrIn("ZOOMARTCLAS", DittaCorrente, oPar)
                            If strIn <> NTSCStr(grvFiltri.EditingValue) Then
                                If NTSCStr(strIn).Contains("|") Then
                                    If NTSCStr(strIn).Split("|"c).Length > 4 Then
                                        ' Level 5 needs at least five parts and keeps the first
                                        ' five.
                                        grvFiltri.SetFocusedValue(NTSCStr(strIn).Split("|"c)(0) + "|" + NTSCStr(strIn).Split("|"c)(1) + "|" + NTSCStr(strIn).Split("|"c)(2) + "|" + NTSCStr(strIn).Split("|"c)(3) + "|" + NTSCStr(strIn).Split("|"c)(4))
                                    End If
                                End If
                            End If

                        Else
                            ' Any other lookup name is left to the standard lookup wired to the
                            ' column by NTSSetParamZoom above.
                            NTSCallStandardZoom()
                        End If
                    End If
                Else
                    ' The non-grid path repeats the grid rules on ctlTmp.Text. It has no enabled
                    ' check and sets no lookup parameters on the control.
                    If oCleQvda.strNomeZoom = "ZOOMANAGRA" Then
                        If oPar.strTipo = "" Then oPar.strTipo = "C"
                        strIn = ctlTmp.Text
                        ZoomStrIn("ZOOMANAGRA", DittaCorrente, oPar)
                        If strIn <> ctlTmp.Text Then
                            ctlTmp.Text = strIn
                        End If
                    ElseIf oCleQvda.strNomeZoom = "ZOOMTABMAST" Then
                        oPar.strCodPdc = oCleQvda.strCodpcon
                        strIn = ctlTmp.Text
                        ZoomStrIn("ZOOMTABMAST", DittaCorrente, oPar)
                        If strIn <> ctlTmp.Text Then
                            ctlTmp.Text = strIn
                        End If
                    ElseIf oCleQvda.strNomeZoom = "ZOOMARTCLAS1" Then
                        oPar.strCodPdc = "1...."
                        strIn = ctlTmp.Text
                        ZoomStrIn("ZOOMARTCLAS", DittaCorrente, oPar)
                        If strIn <> ctlTmp.Text Then
                            If NTSCStr(strIn).Contains("|") Then
                                If NTSCStr(strIn).Split("|"c).Length > 0 Then
                                    ' As in the grid, only the first '|' part is kept for level 1,
                                    ' and only when a '|' is present.
                                    ctlTmp.Text = NTSCStr(strIn).Split("|"c)(0)
                                End If
                            End If
                        End If
                    ElseIf oCleQvda.strNomeZoom = "ZOOMARTCLAS2" Then
                        oPar.strCodPdc = ".2..."
                        strIn = ctlTmp.Text
                        ZoomStrIn("ZOOMARTCLAS", DittaCorrente, oPar)
                        If strIn <> ctlTmp.Text Then
                            If NTSCStr(strIn).Contains("|") Then
                                If NTSCStr(strIn).Split("|"c).Length > 1 Then
                                    ' Level 2 on a plain control keeps the first two parts, when
                                    ' they exist.
                                    ctlTmp.Text = NTSCStr(strIn).Split("|"c)(0) + "|" + NTSCStr(strIn).Split("|"c)(1)
                                End If
                            End If
                        End If

                    ElseIf oCleQvda.strNomeZoom = "ZOOMARTCLAS3" Then
                        oPar.strCodPdc = "..3.."
                        strIn = ctlTmp.Text
                        ZoomStrIn("ZOOMARTCLAS", DittaCorrente, oPar)
                        If strIn <> ctlTmp.Text Then
                            If NTSCStr(strIn).Contains("|") Then
                                If NTSCStr(strIn).Split("|"c).Length > 2 Then
                                    ' Level 3 keeps three parts, when they exist.
                                    ctlTmp.Text = NTSCStr(strIn).Split("|"c)(0) + "|" + NTSCStr(strIn).Split("|"c)(1) + "|" + NTSCStr(strIn).Split("|"c)(2)
                                End If
                            End If
                        End If

                    ElseIf oCleQvda.strNomeZoom = "ZOOMARTCLAS4" Then
                        oPar.strCodPdc = "...4."
                        strIn = ctlTmp.Text
                        ZoomStrIn("ZOOMARTCLAS", DittaCorrente, oPar)
                        If strIn <> ctlTmp.Text Then
                            If NTSCStr(strIn).Contains("|") Then
                                If NTSCStr(strIn).Split("|"c).Length > 3 Then
                                    ' Level 4 keeps four parts, when they exist.
                                    ctlTmp.Text = NTSCStr(strIn).Split("|"c)(0) + "|" + NTSCStr(strIn).Split("|"c)(1) + "|" + NTSCStr(strIn).Split("|"c)(2) + "|" + NTSCStr(strIn).Split("|"c)(3)
                                End If
                            End If
                        End If
                    ElseIf oCleQvda.strNomeZoom = "ZOOMARTCLAS5" Then
                        oPar.strCodPdc = "....5"
                        strIn = ctlTmp.Text
                        ZoomStrIn("ZOOMARTCLAS", DittaCorrente, oPar)
                        If strIn <> ctlTmp.Text Then
                            If NTSCStr(strIn).Contains("|") Then
                                If NTSCStr(strIn).Split("|"c).Length > 4 Then
                                    ' Level 5 keeps five parts, when they exist.
                                    ctlTmp.Text = NTSCStr(strIn).Split("|"c)(0) + "|" + NTSCStr(strIn).Split("|"c)(1) + "|" + NTSCStr(strIn).Split("|"c)(2) + "|" + NTSCStr(strIn).Split("|"c)(3) + "|" + NTSCStr(strIn).Split("|"c)(4)
                                End If
                            End If
                        End If

                    Else
                        ' The fallback for the plain control matches the grid's.
                        NTSCallStandardZoom()
                    End If
                End If

            End If

            ' The value-list dialog runs after any lookup. It is seeded with the value the lookup
            ' may have just written.
            If ctlTmp.GetType.ToString.IndexOf("NTSGrid") > -1 Then

                If grvFiltri.FocusedColumn.Equals(fi_val1) Or grvFiltri.FocusedColumn.Equals(fi_val2) Then
                    If Not dttFcmb Is Nothing Then
                        fi_val1.NTSForzaVisZoom = True
                        fi_val2.NTSForzaVisZoom = True
                        Dim _frmCmb As FRMDWFCMB = Nothing
                        Dim _param As New CLE__CLDP
                        ' The dialog reads and returns its value through _param. The current text
                        ' goes in, and nCodDimd tells it which dimension the list belongs to.
                        _param.strParam = NTSCStr(grvFiltri.EditingValue)
                        _param.dPar1 = nCodDimd
                        _frmCmb = DirectCast(NTSNewFormModal("FRMDWFCMB"), FRMDWFCMB)
                        ' Init, InitEntity and the dttFcmb assignment all happen before
                        ' ShowDialog, so the dialog opens with its list loaded.
                        _frmCmb.Init(oMenu, _param, DittaCorrente, Nothing)
                        _frmCmb.InitEntity(oCleQvda)
                        _frmCmb.dttFcmb = dttFcmb
                        _frmCmb.ShowDialog()
                        ' The returned value is written back whatever the dialog's outcome, so an
                        ' unchanged _param.strParam simply restores the prior text.
                        grvFiltri.SetFocusedValue(_param.strParam)
                    End If
                End If

            ElseIf Not dttFcmb Is Nothing Then
                Dim _frmCmb As FRMDWFCMB = Nothing
                Dim _param As New CLE__CLDP
                _param.strParam = ctlTmp.Text
                _param.dPar1 = nCodDimd
                _frmCmb = DirectCast(NTSNewFormModal("FRMDWFCMB"), FRMDWFCMB)
                _frmCmb.Init(oMenu, _param, DittaCorrente, Nothing)
                _frmCmb.InitEntity(oCleQvda)
                _frmCmb.dttFcmb = dttFcmb
                _frmCmb.ShowDialog()
                ctlTmp.Text = _param.strParam
            End If

        Catch ex As Exception
            ' Any failure in the handler goes to GestError with this form and the error-log
            ' settings. The lookup and dialog are abandoned.
            Dim strRit As String = GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)

        End Try
    End Sub
#End Region


End Class
