' Manages the calculated columns and the drill-down of a pivot grid form, using the shared
' oCleQvda object for data and settings. ApriCalc and CancellaCalc edit or remove rows of the
' calculated-column table and then set bFactsCreati to False. CaricaColonneCalc rebuilds the
' pivot's calculated fields row by row, and CheckColonneFormulaPivot collects formula fields
' missing from the pivot into oCleQvda.strCampiNonPresenti, which undoes the whole load.
' pivtCellDblClick turns the focused cell's dimension values into SQL conditions, splices them
' into oCleQvda.strSQLV and opens the detail form on that object. Every method reports exceptions
' through GestError, and the Boolean functions then return False.
Imports System.Resources

Imports Microsoft.VisualBasic
Imports System.Data
Imports System.Data.SqlClient

Imports DevExpress.XtraEditors
Imports DevExpress.Utils

Imports SytaVan.CLN__STD
Imports SytaVan.CLE__APP
Imports SytaVan.CLE__CLDP
Imports SytaVan.CLE__LOGIN
Imports SytaVan.CLE__MENU
Imports SytaVan.CLE__PRNT
Imports SytaVan.APPCOSTI

Imports SytaVan.CLE__EVNT
Imports SytaVan.CLE__BTPL

Partial Public Class FRMDWQVDA
    Inherits FRM__CHIL


#Region " Variables Declaration "

#End Region

#Region " Methods Declaration "

    Overridable Sub ApriCalc()
        'Apre il form delle colonne calcolate
        Dim cleCalc As New CLE__CLDP
        ' Starts as Nothing so the Finally block disposes the editor only when it was actually
        ' created.
        Dim FRMDWCALC As FRMDWCALC = Nothing
        Try
            ' With no calculated-column rows nothing opens; otherwise the current grid row must
            ' exist, since its cc_progr is read below.
            If oCleQvda.dsDwcamcalShared.Tables("DWCAMCAL").Rows.Count > 0 Then
                FRMDWCALC = NTSNewFormModal("FRMDWCALC")
                ' Edit mode 1 and the progressive of the grid's current row are stored on oCleQvda
                ' before InitEntity hands that same object to the editor.
                oCleQvda.nCalcEditmode = 1
                oCleQvda.lCalcProgr = NTSCInt(grvCalc.NTSGetCurrentDataRow.Item("cc_progr"))
                FRMDWCALC.Init(oMenu, cleCalc, DittaCorrente, Nothing)
                FRMDWCALC.InitEntity(oCleQvda)
                FRMDWCALC.ShowDialog()
                ' Runs after the modal dialog closes whatever the user did, so the table is always
                ' reloaded and the facts are marked as to be rebuilt.
                AggiornaCalc()
            End If
        Catch ex As Exception
            Dim strErr As String = GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        Finally
            If Not FRMDWCALC Is Nothing Then FRMDWCALC.Dispose()
            FRMDWCALC = Nothing
        End Try
    End Sub

    Overridable Sub CancellaCalc()
        'Elimina una riga della colonna calcolata e lancia l'aggiornamento dello schema aggiornato delle colonne calcolate
        Dim AliasColoDele As String = ""
        Try
            ' Without a current row the method leaves without deleting, saving or touching the
            ' layout.
            If grvCalc.NTSGetCurrentDataRow Is Nothing Then Exit Sub
            ' The alias is read before deletion because the row is gone afterwards; it is taken
            ' from dsDwcamcal at the binding position dcDwcamcal.Position.
            AliasColoDele = NTSCStr(dsDwcamcal.Tables("DWCAMCAL").Rows(dcDwcamcal.Position)("cc_alias"))
            ' If the delete is declined or fails, nothing is saved and the layout properties are
            ' kept.
            If Not grvCalc.NTSDeleteRigaCorrente(dcDwcamcal, True, Nothing) Then Exit Sub
            ' The save comes first, then bFactsCreati is cleared so the facts are recreated with
            ' the reduced set of columns.
            oCleQvda.CalcSalva(True)
            bFactsCreati = False
            ' Layout properties tied to the removed alias are deleted only when the alias is not
            ' empty.
            If AliasColoDele <> "" Then oCleQvda.LayouteProprietaDeleteAll(AliasColoDele, True)
            grCalc.Focus()
        Catch ex As Exception
            Dim strErr As String = GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Sub

    Overridable Function AggiornaCalc() As Boolean
        'Aggiorna lo dsDwcamcal
        Try
            ' Returns True only when the refresh raises no exception; after an exception the
            ' function ends without a Return and yields False.
            oCleQvda.AggiornaCalc()
            bFactsCreati = False
            Return True
        Catch ex As Exception
            Dim strErr As String = GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Function

    Overridable Sub CaricaColonneCalc()
        'Metodo che carica le colonne calcolate nell'oggetto cePivt (pivot grid control)
        Try
            ' Clearing first keeps a reload from adding the same fields twice and resets the list
            ' of missing fields.
            SvuotaColonneCalc()
            For Each rwDwcamcal As DataRow In oCleQvda.dsDwcamcalShared.Tables("DWCAMCAL").Rows
                Dim rw As DataRow = rwDwcamcal
                ' These two calls run before the field is created for each row, because the
                ' creation reads oCleQvda.strCaption, strPosColonna, strVisible and strTipo.
                oCleQvda.SetLogicaProprietaColonnePivotCalc(rwDwcamcal)
                oCleQvda.RidefinisciSetVarNTSPivot()
                ' Aliases are lowercased. If this call or either of the next two returns False,
                ' Exit For stops the load, and the fields already added stay in the pivot.
                If Not cePivt.NTSCreaColonnaPivotGridField(oCleQvda.strCaption, NTSCStr(rw("cc_alias1")).ToLower, NTSCStr(rw("cc_alias")).ToLower, oCleQvda.strPosColonna, oCleQvda.strVisible, oCleQvda.strTipo) Then Exit For
                ' NTSGetlistPivotCount - 1 addresses the field just created; with three fields in
                ' the list after creation, the index is 2.
                If Not cePivt.NTSAddGridControlPivotGridField(cePivt.NTSGetlistPivotCount - 1) Then Exit For
                ' The Boolean result is ignored. Any missing names are appended to
                ' oCleQvda.strCampiNonPresenti and are tested after the loop.
                CheckColonneFormulaPivot()
                If Not cePivt.NTSSetVarPivotGridField(cePivt.NTSGetlistPivotCount - 1, oCleQvda.strTipo, oCleQvda.strFormat, oCleQvda.strFormula, oCleQvda.dttComboColo, oCleQvda.strCaptionColumn) Then Exit For
            Next
            ' The load is all-or-nothing: if any formula names a missing field, the names are
            ' shown between pipes and every calculated field is removed again.
            If oCleQvda.strCampiNonPresenti <> "" Then
                oApp.MsgBoxInfo(oApp.Tr(Me, 129240072323302003, "Attenzione! colonne calcolate non caricate. " & vbCrLf & " Nelle formule delle colonne calcolate ci sono fact e dimensioni non selezionati nel tab '1 - Dati'. Selezionare tali campi: " & vbCrLf & "|" & oCleQvda.strCampiNonPresenti & "|"))
                SvuotaColonneCalc()
            End If
        Catch ex As Exception
            Dim strErr As String = GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        Finally
            ' Runs even after an error, so loading calculated columns never counts as a user
            ' change to the pivot.
            cePivt.bPivotHasChanges = False
        End Try
    End Sub

    Overridable Function SvuotaColonneCalc() As Boolean
        'Elimina le colonne custom precedentemente caricate
        Try
            ' Both the pivot's own list and its grid fields are emptied, together with the
            ' missing-field names used by CaricaColonneCalc.
            cePivt.NTSSvuotaListaPivotColonneCalc()
            cePivt.NTSSvuotaPivotGridFieldColonneCalc()
            oCleQvda.strCampiNonPresenti = ""
            Return True
        Catch ex As Exception
            Dim strErr As String = GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Function

    Overridable Function CheckVisNascondi() As Boolean
        'Controlla se le colonne nascondi devono essere visibili o meno
        Try
            ' When ControlloDati fails, False is returned without the message below.
            If Not ControlloDati() Then Return False
            ' All five "nascondi" columns must be visible and strAlimSolofsel must equal "S"; any
            ' other combination shows the error and returns False.
            If xx_datnascondi.Visible And xx_pernascondi.Visible And xx_clinascondi.Visible And xx_pronascondi.Visible And xx_docnascondi.Visible And oCleQvda.strAlimSolofsel = "S" Then
                Return True
            Else
                oApp.MsgBoxErr(oApp.Tr(Me, 129203875337411955, "Per abilitare la possibilità di nascondere fact e dimensioni non utilizzati" & vbCrLf & "Rendere visibili le colonne 'Nascondi' delle griglie fact e dimensioni" & vbCrLf & "Altre impostazioni statistiche -> Selezionare il flag 'Estrai solo dati selezionati'"))
                Return False
            End If
        Catch ex As Exception
            Dim strErr As String = GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Function

    Overridable Function ResetHasChanges() As Boolean
        'Metodo che resetta le variabili che indicano se ci sono stati dei cambiamenti nel pivot o nei cruscotti
        Try
            ' Clears the entity's own flags and then the pivot and dashboard change flags, so a
            ' later change check starts from no pending changes.
            oCleQvda.ResetHasChanges()
            cePivt.bPivotHasChanges = False
            oCleQvda.bCruscottiHasChanges = False
            Return True
        Catch ex As Exception
            Dim strErr As String = GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Function

    Overridable Function CheckColonneFormulaPivot() As Boolean
        'Metodo che controlla che le fact e le dimensioni presenti nelle formule delle colonne calcolate siano presenti nel pivot
        Try
            Dim strField As String = ""
            Dim lPos As Integer
            Dim ricerca As Boolean = False
            Dim trovato As Boolean = False
            ' Splitting on "[" leaves each field name at the start of a piece: "[qta]*[prezzo]"
            ' gives "", "qta]*" and "prezzo]", which yield qta and prezzo. Text before the first
            ' "[" and pieces without "]" are skipped.
            Dim server As String() = oCleQvda.strFormula.Split("["c)
            For i As Integer = 0 To server.Length - 1
                If server(i) <> "" Then
                    lPos = InStr(server(i), "]")
                    If lPos > 0 Then
                        strField = Mid(server(i), 1, lPos - 1).Trim
                        If strField <> "" Then
                            ' A name is added to strCampiNonPresenti, preceded by a space,
                            ' whenever ricerca is False after this lookup. The same name used
                            ' twice in a formula is added twice.
                            trovato = cePivt.NTSIsExistDataField(strField, ricerca)
                            If (Not trovato) Or (trovato And Not ricerca) Then
                                If Not ricerca Then oCleQvda.strCampiNonPresenti &= " " & strField
                            End If
                        End If
                    End If
                End If
            Next
            ' Returns True even when fields are missing; callers read strCampiNonPresenti instead.
            Return True
        Catch ex As Exception
            Dim strErr As String = GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Function

    Overridable Function pivtCellDblClick() As Boolean
        'Apre il form di dettaglio (FRMDWDETT) nel momento in cui l'utente fa un double click su una cella del pivot
        Dim dsTabdime As DataSet = Nothing
        ' Kept as Nothing until created, so the Finally block disposes only a form that exists.
        Dim dbldfrm As FRMDWDETT = Nothing
        Dim i As Integer
        Dim cleDetl As New CLE__CLDP
        Dim strAnno As String
        Dim condizione1 As String = ""
        Dim strSelectOrderBy As String = ""
        Dim strNomeCampoLookup As String = ""
        Dim strValueForLike As String
        Dim strCampione As String
        Dim strCodice As String
        Dim lunghezza, inizio, Fine As Integer
        Dim pos As Integer
        Try
            'Controlla che non siano riportati storicizzati nella colonna su cui è stato fatto il doppio click
            If Not pivtCellDblClickTestStoricizzati() Then Return False
            Me.Cursor = Cursors.WaitCursor
            'Se il valore della cella è vuoto allora non lancia il dettaglio
            If Not IsNumeric(cePivt.NTSGetFocusedCellValue()) Then
                Dim strErr As String = oApp.Tr(Me, 130427365410712686, "Attenzione!" & vbCrLf & "Il valore della cella è nullo." & vbCrLf & "Visualizzazione dettaglio movimenti non possibile.")
                oApp.MsgBoxErr(strErr)
                Return False
            End If
            'Recupera i dati del campo selezionato
            If (LCase(cePivt.NTSGetFocusedCellDataField()) <> "numero") And (LCase(cePivt.NTSGetFocusedCellDataField()) <> "numero_mov") And (LCase(cePivt.NTSGetFocusedCellDataField()) <> "numero_rec") Then
                If oCleQvda.RicercaTabdimeFromAlias(cePivt.NTSGetFocusedCellDataField(), dsTabdime) Then
                    If dsTabdime.Tables("TABDIME").Rows.Count > 0 Then
                        strNomeCampoLookup = NTSCStr(dsTabdime.Tables("TABDIME").Rows(0).Item("tb_fieldname"))
                    End If
                End If
            End If
            ' The loop below reads the rows of cePivt.dsDoubleClick table TABELLA, each carrying
            ' an alias and a value for one dimension of the clicked cell.
            cePivt.NTSCellDoubleClick()
            For i = 0 To cePivt.dsDoubleClick.Tables("TABELLA").Rows.Count - 1
                If oCleQvda.RicercaTabdimeFromAlias(NTSCStr(cePivt.dsDoubleClick.Tables("TABELLA").Rows(i).Item("alias")), dsTabdime) Then
                    'Setta le proprietà (tipo da formattazione della colonna) delle varibili del cledwqvda
                    oCleQvda.SetLogicaProprietaColonne(dsTabdime.Tables("TABDIME").Rows(0))
                Else
                    ' Clearing these values keeps the type and format of a previous dimension from
                    ' being applied to an unknown alias.
                    oCleQvda.strTipo = ""
                    oCleQvda.strCaption = ""
                    oCleQvda.strFormat = ""
                    oCleQvda.strVisible = ""
                End If
                oCleQvda.RidefinisciSetVarNTSGridColumn()
                If dsTabdime.Tables("TABDIME").Rows.Count > 0 Then
                    With dsTabdime.Tables("TABDIME").Rows(0)
                        'Se il tipo di dimensione è record allora non aggiunge condizioni per questa dimensione
                        If NTSCInt(.Item("tb_gruppo")) = 5 Then Continue For
                        ' The value is the cell text for this dimension; the xx_valcombo case
                        ' below decides which part of it becomes the filter value.
                        strCampione = NTSCStr(cePivt.dsDoubleClick.Tables("TABELLA").Rows(i).Item("value"))
                        'Se la dimensione è a struttura pronta allora imposta la condizione pronta/personalizzata
                        oCleQvda.bTabdimeCustom = oCleQvda.IsTabdimeCustom(NTSCStr(.Item("tb_coddimd")))
                        ' C filters on the whole text. D stops with a message and returns False. E
                        ' keeps the code before " - ". F or a space keeps the code after the last
                        ' " - ". The placeholder "***" always uses GetStringSqlDefault instead.
                        Select Case NTSCStr(.Item("xx_valcombo"))
                            Case "C"
                                If strCampione <> "***" Then
                                    condizione1 &= oCleQvda.SFilter(NTSCStr(.Item("tb_fieldname")), strCampione, NTSCStr(oCleQvda.strTipo))
                                Else
                                    condizione1 &= oCleQvda.GetStringSqlDefault(NTSCStr(.Item("tb_fieldname")), NTSCStr(oCleQvda.strTipo))
                                End If
                            Case "D"
                                oApp.MsgBoxErr(oApp.Tr(Me, 129212432245864414, "Il dettaglio non puo' essere visualizzato se i campi contengono solo la descrizione."))
                                Exit Function
                            Case "E"
                                ' A value ending in two spaces gets its last character replaced by
                                ' ".", so "AB  " becomes "AB .".
                                If Strings.Right(strCampione, 2) = "  " Then
                                    strCampione = Mid(strCampione, 1, Len(strCampione) - 1) & "."
                                End If
                                If Trim(strCampione) <> "***" Then
                                    pos = InStr(1, strCampione, " - ")
                                    ' "A01 - Rossi" gives pos 4, and Left plus Trim gives "A01".
                                    ' Without " - ", pos is 0 and the filter value is empty.
                                    strValueForLike = Trim(Strings.Left(strCampione, pos))

                                    condizione1 &= oCleQvda.SFilter(NTSCStr(.Item("tb_fieldname")), Trim(strValueForLike), NTSCStr(oCleQvda.strTipo))
                                Else
                                    condizione1 &= oCleQvda.GetStringSqlDefault(NTSCStr(.Item("tb_fieldname")), NTSCStr(oCleQvda.strTipo))
                                End If
                            Case "F", " "
                                ' Two leading spaces become ". " before the scan, so the leading
                                ' blank is not lost to Trim.
                                If Strings.Left(strCampione, 2) = "  " Then strCampione = "." & Mid(strCampione, 2)
                                lunghezza = Len(Trim(strCampione))
                                ' Scans the trimmed text backwards for " - ". In "Rossi - A01"
                                ' (length 11) it stops at 8, so Right keeps the last 3 characters,
                                ' "A01". Without the separator lunghezza reaches 0 and the whole
                                ' text is the code.
                                While lunghezza >= 1
                                    If Mid(Trim(strCampione), lunghezza, 1) = " " Then
                                        If Mid(Trim(strCampione), lunghezza - 1, 1) = "-" Then
                                            If Mid(Trim(strCampione), lunghezza - 2, 1) = " " Then
                                                Exit While
                                            End If
                                        End If
                                    End If
                                    lunghezza -= 1
                                End While
                                pos = lunghezza
                                strCodice = Strings.Right(strCampione, Len(strCampione) - pos)
                                If Trim(strCodice) <> "***" Then
                                    ' Document codes are split by fixed positions: character 1 is
                                    ' tipork, 2 to 5 anno, 6 serie and 7 to 15 numdoc.
                                    If NTSCStr(cePivt.dsDoubleClick.Tables("TABELLA").Rows(i).Item("alias")) = "ID_documento" Then
                                        condizione1 += oCleQvda.SFilter("dw_tipork", Strings.Left(strCodice, 1), NTSCStr(oCleQvda.strTipo)) & _
                                            oCleQvda.SFilter("dw_anno", Mid(strCodice, 2, 4), NTSCStr(oCleQvda.strTipo)) & _
                                            oCleQvda.SFilter("dw_serie", Mid(strCodice, 6, 1), NTSCStr(oCleQvda.strTipo)) & _
                                            oCleQvda.SFilter("dw_numdoc", Mid(strCodice, 7, 9), NTSCStr(oCleQvda.strTipo))
                                    ElseIf NTSCStr(cePivt.dsDoubleClick.Tables("TABELLA").Rows(i).Item("alias")) = "ID_ord_r" Then
                                        ' A code that trims to "0    0" adds no condition for this
                                        ' dimension.
                                        If Trim(strCodice) <> "0    0" Then
                                            condizione1 += oCleQvda.SFilter("dw_tipork", Strings.Left(strCodice, 1), NTSCStr(oCleQvda.strTipo)) & _
                                                oCleQvda.SFilter("dw_anno", Mid(strCodice, 2, 4), NTSCStr(oCleQvda.strTipo)) & _
                                                oCleQvda.SFilter("dw_serie", Mid(strCodice, 6, 1), NTSCStr(oCleQvda.strTipo)) & _
                                                oCleQvda.SFilter("dw_numdoc", Mid(strCodice, 7, 9), NTSCStr(oCleQvda.strTipo))
                                        End If
                                    Else
                                        ' Date dimensions get an explicit equality built with
                                        ' CDataSQL instead of going through SFilter.
                                        If NTSCStr(oCleQvda.strTipo) = "D" Then
                                            condizione1 += " AND " & NTSCStr(.Item("tb_fieldname")) & " = " & CDataSQL(Trim(strCodice)) & " "
                                        Else
                                            condizione1 += oCleQvda.SFilter(NTSCStr(.Item("tb_fieldname")), Trim(strCodice), NTSCStr(oCleQvda.strTipo))
                                        End If
                                    End If
                                Else
                                    condizione1 &= oCleQvda.GetStringSqlDefault(NTSCStr(.Item("tb_fieldname")), NTSCStr(oCleQvda.strTipo))
                                End If
                        End Select
                    End With
                End If
            Next
            'Aggiunge la select e l'order by
            oCleQvda.CreaQueryCellDblClick()
            'Aggiunge la where già contenuta nella query principale e la group by
            inizio = InStr(1, oCleQvda.strSQLV, "WHERE")
            ' strSQLV keeps the text before the first "WHERE", then the part from WHERE up to
            ' "GROUP BY", then the new conditions; GROUP BY and everything after it are dropped.
            ' Both words must be present, or Strings.Left receives a negative length and the
            ' exception goes to GestError.
            strAnno = Strings.Right(oCleQvda.strSQLV, Len(oCleQvda.strSQLV) - (inizio - 1))
            Fine = InStr(1, strAnno, "GROUP" + " " + "BY")
            strSelectOrderBy = Strings.Left(strAnno, Fine - 1)
            oCleQvda.strSQLV = Strings.Left(oCleQvda.strSQLV, inizio - 1) + strSelectOrderBy + condizione1
            'In modo da visualizzare solo il dettaglio dei dati caricati nel pivot controllo che se il campo su cui ho fatto il doppio click
            'è una lookup (nella query ha il suo valore descrittivo, quindi in realtà il valore presente nella cella) è aggiunto automaticamente
            'la condizione sul valore codice e non su quello descrittivo
            If strNomeCampoLookup <> "" Then
                ' strNomeCampoLookup is the field captured before the loop, compared with 0 as a
                ' number.
                oCleQvda.strSQLV &= " AND " & strNomeCampoLookup & " <> 0"
            End If
            ' The detail form receives oCleQvda carrying the rewritten strSQLV; it is disposed in
            ' Finally.
            dbldfrm = NTSNewFormModal("FRMDWDETT")
            dbldfrm.Init(oMenu, cleDetl, DittaCorrente, Nothing)
            dbldfrm.InitEntity(oCleQvda)
            dbldfrm.ShowDialog()
            Return True
        Catch ex As Exception
            Dim strErr As String = GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        Finally
            ' Runs on every exit path, including the early Return and Exit Function above, so the
            ' wait cursor never stays on.
            If Not dbldfrm Is Nothing Then dbldfrm.Dispose()
            dbldfrm = Nothing
            Me.Cursor = Cursors.Default
        End Try
    End Function

    Overridable Sub PivotSetBackColor()
        'Metodo che imposta il colore nella cella
        Try
            'Se il FromStyle è Sfondo mantiene il parametro di default
            If Not oCleQvda.bColor Then
                ' When bColor is False the pivot takes the background of the hosting form, which
                ' is cast to FRM__CHIL; otherwise it is painted white.
                cePivt.NTSSetBackColor(CType(Me.FindForm(), FRM__CHIL).BackColor)
            Else
                cePivt.NTSSetBackColor(System.Drawing.Color.White)
            End If
        Catch ex As Exception
            Dim strErr As String = GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Sub

    Overridable Function PivotTestCaricata() As Boolean
        'Metodo che controlla il caricamento del pivot
        Try
            ' An exception here is logged and the function returns False, as if the pivot were not
            ' loaded.
            Return cePivt.NTSIsPivotCaricata()
        Catch ex As Exception
            Dim strErr As String = GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Function

    Overridable Function AdattaLarghezza() As Boolean
        Try
            ' bAdattaLarghezza picks best-fit column widths, otherwise the default widths.
            If oCleQvda.bAdattaLarghezza Then
                cePivt.NTSBestFit()
            Else
                cePivt.NTSWidthDefault()
            End If
            Return True
        Catch ex As Exception
            Dim strErr As String = GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Function

    Overridable Function HScrolling() As Boolean
        Try
            ' The flag is passed straight through, and the result is True unless the call throws.
            cePivt.NTSHorizontalScrolling(oCleQvda.bFissaDimensioniRighePivot)
            Return True
        Catch ex As Exception
            Dim strErr As String = GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Function

    Overridable Function CreaFactsPostAssegnaDati() As Boolean
        'Metodo che gestisce abilita i tasti del menu in base al fatto che siano stati creati i fact (pivot e cruscotti)
        Try
            ' The toolbar check states are synced with the oCleQvda flags before those flags are
            ' applied to the pivot, so buttons and grid agree after the facts are created.
            If oCleQvda.bAdattaLarghezza Then
                tlbAdattaLarghezza.Checked = True
            Else
                tlbAdattaLarghezza.Checked = False
            End If
            AdattaLarghezza()
            tlbFissaDimensioniRighePivot.Checked = oCleQvda.bFissaDimensioniRighePivot
            HScrolling()
            RefreshDisattivaTotali()
            Return True
        Catch ex As Exception
            Dim strErr As String = GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Function

#End Region

End Class
