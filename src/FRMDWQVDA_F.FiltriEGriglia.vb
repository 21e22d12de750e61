' Implements the filter and result-grid handling of a form that inherits FRM__CHIL, working
' through the shared oCleQvda object, which holds both the state and the data. NuovoFiltro and
' ApriFiltro load values from the focused grid row into oCleQvda. They then open FRMDWINFI modally
' on it and reload the filter grid through AggiornaFiltri. CreaGriglia builds the columns of
' grvGriglia from the DWAREHE table only once, keeping them in listGriglia by column index. On
' every call it re-applies type, caption and visibility column by column. Each method logs any
' exception through GestError and returns False.
Imports SytaVan.CLN__STD
Imports SytaVan.CLE__APP

Partial Public Class FRMDWQVDA_F
    Inherits FRM__CHIL

    Public Overridable Function NuovoFiltro() As Boolean

        Dim cldp As New CLE__CLDP
        Dim frmFiltri As FRMDWINFI = Nothing

        NuovoFiltro = False
        Try

            ' azzero
            oCleQvda.strDesdimd = ""
            oCleQvda.lCoddimd = 0
            oCleQvda.strTipodimd = ""
            oCleQvda.bNullVisible = True
            oCleQvda.bSelezionato = False


            ' The grids are tried in a fixed order, and only a focused grid with a current row
            ' counts. A grDati row with a field name but xx_datselez other than "S" sets only the
            ' description and leaves the code at 0. If no later grid matches, the check at
            ' VerificaFiltro then shows the "active only on selected checks" message.
            If grDati.IsFocused And Not grvDati.NTSGetCurrentDataRow Is Nothing Then
                If NTSCStr(grvDati.NTSGetCurrentDataRow.Item("dat_fieldname")) <> "" Then
                    oCleQvda.strDesdimd = NTSCStr(grvDati.NTSGetCurrentDataRow.Item("dat_alias"))
                    If NTSCStr(grvDati.NTSGetCurrentDataRow.Item("xx_datselez")) = "S" Then
                        oCleQvda.lCoddimd = NTSCInt(grvDati.NTSGetCurrentDataRow.Item("dat_coddimd"))
                        ' A row from grDati is always handled as type "N" with nulls hidden,
                        ' unlike the other grids, which take their type from their own row and
                        ' keep nulls visible.
                        oCleQvda.strTipodimd = "N"
                        oCleQvda.bNullVisible = False
                        oCleQvda.bSelezionato = IIf(NTSCStr(grvDati.NTSGetCurrentDataRow.Item("xx_datselez")) = "S", True, False)
                        GoTo VerificaFiltro
                    End If
                End If
            End If

            ' In grPer, grCliFor, grPro and grDocu, a row counts only when its code column is not
            ' empty. The selected flag is true only when the matching xx_...selez column equals
            ' "S".
            If grPer.IsFocused And Not grvPer.NTSGetCurrentDataRow Is Nothing Then
                If NTSCStr(grvPer.NTSGetCurrentDataRow.Item("per_coddimd")) <> "" Then
                    oCleQvda.strDesdimd = NTSCStr(grvPer.NTSGetCurrentDataRow.Item("per_desdimd"))
                    oCleQvda.lCoddimd = NTSCInt(grvPer.NTSGetCurrentDataRow.Item("per_coddimd"))
                    oCleQvda.strTipodimd = NTSCStr(grvPer.NTSGetCurrentDataRow.Item("per_tipo"))
                    oCleQvda.bNullVisible = True
                    oCleQvda.bSelezionato = IIf(NTSCStr(grvPer.NTSGetCurrentDataRow.Item("xx_perselez")) = "S", True, False)
                    GoTo VerificaFiltro
                End If
            End If

            If grCliFor.IsFocused And Not grvCliFor.NTSGetCurrentDataRow Is Nothing Then
                If NTSCStr(grvCliFor.NTSGetCurrentDataRow.Item("cli_coddimd")) <> "" Then
                    oCleQvda.strDesdimd = NTSCStr(grvCliFor.NTSGetCurrentDataRow.Item("cli_desdimd"))
                    oCleQvda.lCoddimd = NTSCInt(grvCliFor.NTSGetCurrentDataRow.Item("cli_coddimd"))
                    oCleQvda.strTipodimd = NTSCStr(grvCliFor.NTSGetCurrentDataRow.Item("cli_tipo"))
                    oCleQvda.bNullVisible = True
                    oCleQvda.bSelezionato = IIf(NTSCStr(grvCliFor.NTSGetCurrentDataRow.Item("xx_cliselez")) = "S", True, False)
                    GoTo VerificaFiltro
                End If
            End If

            If grPro.IsFocused And Not grvPro.NTSGetCurrentDataRow Is Nothing Then
                If NTSCStr(grvPro.NTSGetCurrentDataRow.Item("pro_coddimd")) <> "" Then
                    oCleQvda.strDesdimd = NTSCStr(grvPro.NTSGetCurrentDataRow.Item("pro_desdimd"))
                    oCleQvda.lCoddimd = NTSCInt(grvPro.NTSGetCurrentDataRow.Item("pro_coddimd"))
                    oCleQvda.strTipodimd = NTSCStr(grvPro.NTSGetCurrentDataRow.Item("pro_tipo"))
                    oCleQvda.bNullVisible = True
                    oCleQvda.bSelezionato = IIf(NTSCStr(grvPro.NTSGetCurrentDataRow.Item("xx_proselez")) = "S", True, False)
                    GoTo VerificaFiltro
                End If
            End If

            If grDocu.IsFocused And Not grvDocu.NTSGetCurrentDataRow Is Nothing Then
                If NTSCStr(grvDocu.NTSGetCurrentDataRow.Item("doc_coddimd")) <> "" Then
                    oCleQvda.strDesdimd = NTSCStr(grvDocu.NTSGetCurrentDataRow.Item("doc_desdimd"))
                    oCleQvda.lCoddimd = NTSCInt(grvDocu.NTSGetCurrentDataRow.Item("doc_coddimd"))
                    oCleQvda.strTipodimd = NTSCStr(grvDocu.NTSGetCurrentDataRow.Item("doc_tipo"))
                    oCleQvda.bNullVisible = True
                    oCleQvda.bSelezionato = IIf(NTSCStr(grvDocu.NTSGetCurrentDataRow.Item("xx_docselez")) = "S", True, False)
                Else
                End If
            End If

VerificaFiltro:
            ' Both a description and a non-zero code are needed. For example, description "Area"
            ' with code 0 shows the message and returns False without opening the dialog.
            If oCleQvda.strDesdimd = "" Or oCleQvda.lCoddimd = 0 Then
                oApp.MsgBoxErr(oApp.Tr(Me, 129139211727533337, "Attenzione: il filtro '|" & oCleQvda.strDesdimd & "|' e' attivo solo sui check selezionati!"))
                Exit Function
            End If

            ' eseguo controlli sulla selezione codici speciali
            If Not NuovoFiltroControlli() Then
                Exit Function
            End If

            ' setto variabili di caller x editing con valori di dimensione e tipo scelti
            frmFiltri = CType(NTSNewFormModal("FRMDWINFI"), FRMDWINFI)
            ' Edit mode 2 is set on this new-filter path, while ApriFiltro sets 1. The type and
            ' code chosen above are copied into the fields that FRMDWINFI reads through
            ' InitEntity.
            oCleQvda.nInfiEditmode = 2
            oCleQvda.strInfiTipoCampo = oCleQvda.strTipodimd
            oCleQvda.lInfiCoddimd = oCleQvda.lCoddimd
            frmFiltri.Init(oMenu, cldp, DittaCorrente, Nothing)
            frmFiltri.InitEntity(oCleQvda)
            frmFiltri.ShowDialog()
            ' Runs after the modal dialog closes, whatever the dialog result, so the filter grid
            ' always shows what the dialog saved. CheckFiltriMultipli then runs on the reloaded
            ' state.
            AggiornaFiltri()   ' aggiorno griglia filtri
            oCleQvda.CheckFiltriMultipli()
            NuovoFiltro = True

        Catch ex As Exception
            ' The error is logged and shown by GestError. The function result stays False because
            ' it was set before the Try.
            Dim strErr As String = CLN__STD.GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        Finally
            ' The modal form is disposed in Finally, so it is released even when Init, InitEntity
            ' or ShowDialog throws.
            If Not frmFiltri Is Nothing Then
                frmFiltri.Dispose()
            End If
            frmFiltri = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Opens FRMDWINFI on the focused filter row, using its fi_progr and fi_coddimd. When grFiltri
    ''' is not focused or has no current row, no dialog opens, yet the function still returns True.
    ''' </summary>
    Public Overridable Function ApriFiltro() As Boolean

        Dim cldp As New CLE__CLDP
        Dim frmFiltri As FRMDWINFI = Nothing
        ApriFiltro = False
        Try
            ' chiamo la form dei filtri per eventuali modifiche
            If grFiltri.IsFocused And Not grvFiltri.NTSGetCurrentDataRow Is Nothing Then
                frmFiltri = CType(NTSNewFormModal("FRMDWINFI"), FRMDWINFI)
                oCleQvda.nInfiEditmode = 1
                oCleQvda.lInfiProgr = NTSCInt(grvFiltri.NTSGetCurrentDataRow.Item("fi_progr"))
                oCleQvda.lInfiCoddimd = NTSCInt(grvFiltri.NTSGetCurrentDataRow.Item("fi_coddimd"))
                frmFiltri.Init(oMenu, cldp, DittaCorrente, Nothing)
                frmFiltri.InitEntity(oCleQvda)
                frmFiltri.ShowDialog()
                AggiornaFiltri()   ' aggiorno griglia filtri
            End If
            ApriFiltro = True

        Catch ex As Exception
            Dim strErr As String = CLN__STD.GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        Finally
            If Not frmFiltri Is Nothing Then
                frmFiltri.Dispose()
            End If
            frmFiltri = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Deletes the current filter row from dcDwfilt, then saves the filters. If the grid deletion
    ''' reports False, FiltriSalva is not called and the result is False.
    ''' </summary>
    Public Overridable Function CancellaFiltro() As Boolean

        CancellaFiltro = False
        Try
            If Not grvFiltri.NTSDeleteRigaCorrente(dcDwfilt, True, Nothing) Then
                CancellaFiltro = False
                Exit Function
            End If
            oCleQvda.FiltriSalva(True)
            CancellaFiltro = True

        Catch ex As Exception
            Dim strErr As String = CLN__STD.GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Function

    ''' <summary>
    ''' Passes the fi_progr of the current filter row to oCleQvda.SelezionaFiltro, then reloads the
    ''' filters and moves to the first row if any remains. Both branches return True, so the result
    ''' does not show whether a row was there.
    ''' </summary>
    Public Overridable Function SelezionaFiltro() As Boolean

        SelezionaFiltro = False
        Try
            If Not grvFiltri.NTSGetCurrentDataRow Is Nothing Then
                ' faccio lavorare la clemente
                oCleQvda.SelezionaFiltro(NTSCInt(grvFiltri.NTSGetCurrentDataRow.Item("fi_progr")))
                AggiornaFiltri()
                If Not grvFiltri.NTSGetCurrentDataRow Is Nothing Then
                    grvFiltri.NTSMoveFirstRowColunn()
                End If
            Else
                oApp.MsgBoxErr(oApp.Tr(Me, 129152986126134596, "Selezionare il filtro che non deve essere eliminato."))
            End If
            SelezionaFiltro = True

        Catch ex As Exception
            Dim strErr As String = CLN__STD.GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Function

    ' eseguo controlli sulla selezione codici speciali
    Public Overridable Function NuovoFiltroControlli() As Boolean

        NuovoFiltroControlli = False
        Try
            ' se il check non è selezionato do errore se trovo codici speciali nella  tabdime
            If Not oCleQvda.bSelezionato And oCleQvda.ControlloPresenzaCodiciTabdime() Then
                oApp.MsgBoxErr(oApp.Tr(Me, 129288467857425096, "Attenzione: il filtro '|" & oCleQvda.strDesdimd & "|' e' attivo solo sui check selezionati! per codici speciali"))
                NuovoFiltroControlli = False
                Exit Function
            End If

            NuovoFiltroControlli = True

        Catch ex As Exception
            Dim strErr As String = CLN__STD.GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Function

    ''' <summary>
    ''' Reloads the filters in oCleQvda, then calls the filter grid's row-change handler directly
    ''' with Nothing arguments. Whatever that handler does on a row change also happens after each
    ''' reload.
    ''' </summary>
    Public Overridable Function AggiornaFiltri() As Boolean

        AggiornaFiltri = False
        Try
            oCleQvda.AggiornaFiltri()
            grvFiltri_NTSFocusedRowChanged(Nothing, Nothing)
            AggiornaFiltri = True

        Catch ex As Exception
            Dim strErr As String = CLN__STD.GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Function

    ''' <summary>
    ''' Runs three checks in order and stops at the first failure, moving to the first tab and
    ''' focusing edStatistica. The CheckStatistica failure shows no message here, while the Facts
    ''' and dimension failures show their own.
    ''' </summary>
    Public Overridable Function ControlloDati() As Boolean

        ControlloDati = False
        Try
            If Not oCleQvda.CheckStatistica(edStatistica.Text) Then
                tsQvda.SelectedTabPageIndex = 0
                edStatistica.Focus()
                ControlloDati = False
                Exit Function
            End If

            If Not oCleQvda.CheckFact() Then
                tsQvda.SelectedTabPageIndex = 0
                edStatistica.Focus()
                oApp.MsgBoxErr(oApp.Tr(Me, 129139025033556795, "Selezionare almeno un Facts."))
                ControlloDati = False
                Exit Function
            End If

            If Not oCleQvda.CheckDimensioni() Then
                tsQvda.SelectedTabPageIndex = 0
                edStatistica.Focus()
                oApp.MsgBoxErr(oApp.Tr(Me, 129139025062463785, "Selezionare almeno un elemento per la statistica."))
                ControlloDati = False
                Exit Function
            End If

            ControlloDati = True

        Catch ex As Exception
            Dim strErr As String = CLN__STD.GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Function

    ''' <summary>
    ''' The confirmation defaults to Yes. Any other answer returns False without deleting.
    ''' </summary>
    Public Overridable Function FileCancella() As Boolean

        Dim ret As DialogResult
        FileCancella = False
        Try
            ret = oApp.MsgBoxInfoYesNo_DefYes(oApp.Tr(Me, 129151932737699835, "Eliminare la statistica?"))
            If ret <> DialogResult.Yes Then
                FileCancella = False
                Exit Function
            End If

            oCleQvda.DeleteDoc()   ' Cancellazione della corrente pivot
            ' Clears bNew after deleting the current document through oCleQvda.
            oCleQvda.bNew = False
            FileCancella = True

        Catch ex As Exception
            Dim strErr As String = CLN__STD.GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Function

    ''' <summary>
    ''' CheckStatisticaPreSalva must accept the text before it is copied into stredStatistica. That
    ''' copy has to happen before oCleQvda.AggiornaDoc runs.
    ''' </summary>
    Public Overridable Function AggiornaDoc() As Boolean

        AggiornaDoc = False
        Try
            If Not oCleQvda.CheckStatisticaPreSalva(edStatistica.Text) Then
                AggiornaDoc = False
                Exit Function
            End If

            oCleQvda.stredStatistica = edStatistica.Text
            oCleQvda.AggiornaDoc()
            AggiornaDoc = True

        Catch ex As Exception
            Dim strErr As String = CLN__STD.GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Function

    ''' <summary>
    ''' Builds or refreshes grvGriglia from oCleQvda.dsDwarehe. listGriglia and the DataTable are
    ''' both walked by the same index d, so column d of DWAREHE is always matched with listGriglia
    ''' item d.
    ''' </summary>
    Public Overridable Function CreaGriglia() As Boolean
        Dim dsWrk As System.Data.DataSet = Nothing
        Dim d As Integer

        CreaGriglia = False
        Try
            ' With no rows in DWAREHE, the message is shown and the result stays False, before any
            ' column work.
            If oCleQvda.dsDwarehe.Tables("DWAREHE").Rows.Count = 0 Then
                oApp.MsgBoxErr(oApp.Tr(Me, 129157922282031250, "Non esistono dati con le caratteristiche richieste."))
                Exit Function
            End If

            ' esegue la creazione solo se non è giá stata eseguita
            If grvGriglia.Columns.Count > 0 Then
            Else
                ' inizializzazione
                listGriglia.Clear()
                ' BeginInit/EndInit and SuspendLayout/ResumeLayout wrap both loops, so the grid
                ' and form apply the new columns in one pass instead of once per column.
                grvGriglia.BeginInit()
                Me.SuspendLayout()

                ' creazione colonne setaggio proprietá semplificato
                For d = 0 To oCleQvda.dsDwarehe.Tables("DWAREHE").Columns.Count - 1
                    Dim dtc As System.Data.DataColumn
                    dtc = oCleQvda.dsDwarehe.Tables("DWAREHE").Columns(d)
                    If Not CreaColonnaGriglia(d, oCleQvda.strCaption, CLN__STD.NTSCStr(dtc.ColumnName)) Then Exit For
                    dtc = Nothing
                Next d

                ' creazione colonna x form ntsdatagrid reale
                For d = 0 To oCleQvda.dsDwarehe.Tables("DWAREHE").Columns.Count - 1
                    If Not AddGridControlNTSGridColumn(d) Then Exit For
                Next d

                ' setto la griglia xk funzioni
                grvGriglia.EndInit()
                Me.ResumeLayout(False)
            End If

            ' Runs on every call, including when columns already exist. Each pass sets the
            ' oCleQvda type, caption, format and visibility fields for column d before
            ' SetVarNTSGridColumn reads them.
            For d = 0 To oCleQvda.dsDwarehe.Tables("DWAREHE").Columns.Count - 1
                ' completo colonna della griglia
                If oCleQvda.RicercaTabdimeFromAlias(CLN__STD.NTSCStr(oCleQvda.dsDwarehe.Tables("DWAREHE").Columns(d).ColumnName), dsWrk) Then
                    ' vedo per il tipo corretto del campo
                    oCleQvda.SetLogicaProprietaColonne(dsWrk.Tables("TABDIME").Rows(0))
                Else
                    ' A column with no TABDIME entry named "dataorastorico" becomes a visible date
                    ' column. Any other such column gets empty type and visibility, so
                    ' SetVarNTSGridColumn applies no typed setter and hides it.
                    If CLN__STD.NTSCStr(oCleQvda.dsDwarehe.Tables("DWAREHE").Columns(d).ColumnName) = "dataorastorico" Then
                        oCleQvda.strTipo = "D"
                        oCleQvda.strCaption = "DataOra Storico"
                        oCleQvda.strFormat = ""
                        oCleQvda.strVisible = "S"
                    Else
                        oCleQvda.strTipo = ""
                        oCleQvda.strCaption = ""
                        oCleQvda.strFormat = ""
                        oCleQvda.strVisible = ""
                    End If
                End If

                ' ridefinisco funzione x eventuali overload
                oCleQvda.RidefinisciSetVarNTSGridColumn()
                ' mette le varie determinazioni (data vuota,setting colonna
                If Not SetVarNTSGridColumn(d) Then Exit For
            Next d

            CreaGriglia = True

        Catch ex As Exception
            Dim strErr As String = CLN__STD.GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Function

    ''' <summary>
    ''' Creates a read-only column in the form-level col field and stores it through
    ''' SetControlNTSGridColumn. Editing, sorting and filtering are off, cell text wraps, and
    ''' VisibleIndex is i.
    ''' </summary>
    Public Overridable Function CreaColonnaGriglia(ByVal i As Integer, ByVal strCaption As String, ByVal strFieldName As String) As Boolean

        CreaColonnaGriglia = False
        Try
            ' creazione colonne
            col = Nothing
            col = New SytaVan.NTSGridColumn

            With col
                .AppearanceCell.Options.UseBackColor = True                   ' PER ABILITARE IL BACKCOLOR
                .AppearanceCell.Options.UseTextOptions = True                 ' PER ADATTARE IL TESTO DELLE CELLE
                .AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap        ' PER ACCAPO
                .Caption = strCaption
                .Enabled = False
                .FieldName = strFieldName
                .FilterMode = DevExpress.XtraGrid.ColumnFilterMode.DisplayText
                .Name = strFieldName
                .NTSRepositoryComboBox = Nothing
                .NTSRepositoryItemCheck = Nothing
                .NTSRepositoryItemMemo = Nothing
                .NTSRepositoryItemText = Nothing
                .OptionsColumn.AllowEdit = False
                .OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.False
                .OptionsColumn.ReadOnly = True
                .OptionsFilter.AllowFilter = False
                .Visible = True
                .VisibleIndex = i
            End With

            If Not SetControlNTSGridColumn(i, col) Then
                CreaColonnaGriglia = False
                Exit Function
            End If

            CreaColonnaGriglia = True

        Catch ex As Exception
            Dim strErr As String = CLN__STD.GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Function

    ''' <summary>
    ''' Appends the column to listGriglia, so its position is the count of earlier calls and not i.
    ''' CreaGriglia keeps the two equal by clearing the list and calling in index order.
    ''' </summary>
    Public Overridable Function SetControlNTSGridColumn(ByVal i As Integer, ByRef col As NTSGridColumn) As Boolean

        SetControlNTSGridColumn = False
        Try
            listGriglia.Add(col)
            SetControlNTSGridColumn = True

        Catch ex As Exception
            Dim strErr As String = CLN__STD.GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Function

    ''' <summary>
    ''' Needs listGriglia to already hold an item at index i. An index out of range is caught,
    ''' logged and returned as False.
    ''' </summary>
    Public Overridable Function AddGridControlNTSGridColumn(ByVal i As Integer) As Boolean

        AddGridControlNTSGridColumn = False
        Try
            grvGriglia.Columns.Add(listGriglia.Item(i))
            AddGridControlNTSGridColumn = True

        Catch ex As Exception
            Dim strErr As String = CLN__STD.GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Function

    ''' <summary>
    ''' Maps the current oCleQvda.strTipo to a column setup. "N" gives a numeric column with
    ''' strFormat. "S" gives a plain string column when dttComboColo is Nothing or strFormat is "C",
    ''' and otherwise a combo that shows "val" and stores "cod". "D" gives a date column, and any
    ''' other type keeps its base settings.
    ''' </summary>
    Public Overridable Function SetVarNTSGridColumn(ByVal i As Integer) As Boolean

        SetVarNTSGridColumn = False
        Try

            If oCleQvda.strTipo = "N" Then
                listGriglia.Item(i).NTSSetParamNUM(oMenu, oCleQvda.strCaptionColumn, oCleQvda.strFormat, 0)
            Else
                If oCleQvda.strTipo = "S" Then
                    If oCleQvda.dttComboColo Is Nothing Or oCleQvda.strFormat = "C" Then
                        listGriglia.Item(i).NTSSetParamSTR(oMenu, oCleQvda.strCaptionColumn, 0, True)
                    Else
                        listGriglia.Item(i).NTSSetParamCMB(oMenu, oCleQvda.strCaptionColumn, oCleQvda.dttComboColo, "val", "cod")
                    End If
                Else
                    If oCleQvda.strTipo = "D" Then
                        listGriglia.Item(i).NTSSetParamDATA(oMenu, oCleQvda.strCaptionColumn, True)
                    End If
                End If
            End If
            ' caption colonna
            listGriglia.Item(i).Caption = oCleQvda.strCaptionColumn
            ' se è visibile
            If oCleQvda.strVisible = "S" Then
                ' Only the value "S" makes the column visible. An empty or any other value hides
                ' it.
                listGriglia.Item(i).Visible = True
            Else
                listGriglia.Item(i).Visible = False
            End If

            SetVarNTSGridColumn = True

        Catch ex As Exception
            Dim strErr As String = CLN__STD.GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Function


End Class
