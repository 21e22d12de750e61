' Keeps the two filter value boxes and the parametric date controls consistent with the chosen
' operator and with oCleQvda.strInfiTipoCampo ("N" numeric, "D" date). Each value has a checkbox
' (ckData1/ckData2) that switches input between a free text box (edValore1/edValore2) and a combo
' of relative dates (cbData1/cbData2). ckDataSettaggi1/2 apply that switch; they run from the
' checkbox events and again straight after a saved value is loaded. LetturaValoriFiltri decides
' for each saved value whether it is a real date or a parametric label, and uses
' ControlloDataParam1/2 to select or append the label in the combo. CaricaCombo must already have
' bound the combos to their DataTables.
Imports SytaVan.CLN__STD
Imports SytaVan.CLN__ENT__STD
Imports SytaVan.CLS__STD
Imports SytaVan.NTSDbTable
Imports SytaVan.CLS__CONNECTION


Partial Public Class FRMDWINFI

#Region "GESTIONE DATE PARAMETRICHE IN FASE DI CARICAMENTO DEI FILTRI"

    ''' <summary>
    ''' Only the "T" operator (a range) uses a second value, so every other operator clears and
    ''' locks value 2 and its parametric flag. Unchecking ckData2 first raises
    ''' ckData2_CheckedChanged, so the Enabled = False lines after it decide the final state.
    ''' </summary>
    Public Overridable Sub cbTipo_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbTipo.SelectedIndexChanged

        Try

            If cbTipo.SelectedValue = "T" Then
                edValore2.Enabled = True
                ckData2.Enabled = True

            Else
                ckData2.Checked = False
                edValore2.Text = ""
                edValore2.Enabled = False
                ckData2.Enabled = False
            End If

        Catch ex As Exception
            GestError(ex, Me, , oApp.InfoError, oApp.ErrorLogFile)
        End Try

    End Sub

    ''' <summary>
    ''' Runs when value 1 loses focus. Blank text is not checked, and field types other than "N" and
    ''' "D" accept anything. A value that fails IsNumeric or IsDate is reported and cleared, so
    ''' cmdOk_Click then rejects it as missing.
    ''' </summary>
    Public Overridable Sub edValore1_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles edValore1.Validated

        Try

            If Trim(edValore1.Text) <> "" Then

                If oCleQvda.strInfiTipoCampo = "N" Then
                    If IsNumeric(edValore1.Text) = False Then
                        oApp.MsgBoxErr(oApp.Tr(Me, 129152967298058602, "Valore 1 non è valido."))
                        edValore1.Text = ""
                    End If
                ElseIf oCleQvda.strInfiTipoCampo = "D" Then
                    If IsDate(edValore1.Text) = False Then
                        oApp.MsgBoxErr(oApp.Tr(Me, 129152967566022207, "Valore 1 non è valido."))
                        edValore1.Text = ""
                    End If
                End If
            End If


        Catch ex As Exception
            GestError(ex, Me, , oApp.InfoError, oApp.ErrorLogFile)
        End Try

    End Sub

    ''' <summary>
    ''' Same check as edValore1_Validated, applied to the second value.
    ''' </summary>
    Public Overridable Sub edValore2_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles edValore2.Validated


        Try

            If Trim(edValore2.Text) <> "" Then

                If oCleQvda.strInfiTipoCampo = "N" Then
                    If IsNumeric(edValore2.Text) = False Then
                        oApp.MsgBoxErr(oApp.Tr(Me, 129153007783218772, "Valore 2 non è valido."))
                        edValore2.Text = ""
                    End If
                ElseIf oCleQvda.strInfiTipoCampo = "D" Then
                    If IsDate(edValore2.Text) = False Then
                        oApp.MsgBoxErr(oApp.Tr(Me, 129153007800249695, "Valore 2 non è valido."))
                        edValore2.Text = ""
                    End If
                End If
            End If

        Catch ex As Exception
            GestError(ex, Me, , oApp.InfoError, oApp.ErrorLogFile)
        End Try

    End Sub

#End Region

#Region "GESTIONE PARAMETRI"

    ''' <summary>
    ''' Both checkbox handlers only reapply the text/combo switch for their own value.
    ''' </summary>
    Public Overridable Sub ckData1_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ckData1.CheckedChanged
        Try
            ckDataSettaggi1()
        Catch ex As Exception
            GestError(ex, Me, , oApp.InfoError, oApp.ErrorLogFile)
        End Try
    End Sub

    Public Overridable Sub ckData2_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ckData2.CheckedChanged
        Try
            ckDataSettaggi2()
        Catch ex As Exception
            GestError(ex, Me, , oApp.InfoError, oApp.ErrorLogFile)
        End Try
    End Sub

    ''' <summary>
    ''' Used only for a new filter. For a date field the four date controls are made visible, then
    ''' ckData2 and both combos are disabled, so only the first parametric checkbox can be used
    ''' until the "T" operator enables ckData2. Other field types hide all four controls. Returns
    ''' True, or False after a reported exception.
    ''' </summary>
    Public Overridable Function VisNascDateParamNuoviFiltri() As Boolean
        Try
            If oCleQvda.strInfiTipoCampo = "D" Then

                GctlSetVisEnab(ckData1, True)
                GctlSetVisEnab(ckData2, True)
                GctlSetVisEnab(cbData1, True)
                GctlSetVisEnab(cbData2, True)
                GctlSetVisEnab(ckData1, False)
                ckData2.Enabled = False
                cbData1.Enabled = False
                cbData2.Enabled = False


            Else

                Me.ckData1.Visible = False
                Me.ckData2.Visible = False
                Me.cbData1.Visible = False
                Me.cbData2.Visible = False

            End If
            Return True
        Catch ex As Exception
            GestError(ex, Me, , oApp.InfoError, oApp.ErrorLogFile)
        End Try
    End Function

    ''' <summary>
    ''' Puts one saved value (nFiltro 1 or 2) back into the form. For date fields, a value that
    ''' parses as a date goes into the text box with the parametric flag off. Any other non-empty
    ''' value is taken as a combo label, for example "+1 mese", which ControlloDataParam selects at
    ''' row 10, and the flag is turned on. An empty value 1 changes nothing, while an empty value 2
    ''' disables cbData2. Non-date fields copy value 1 as it is and value 2 only when it is not
    ''' empty.
    ''' </summary>
    Public Overridable Function LetturaValoriFiltri(ByVal nFiltro As Integer, ByVal strValoreFiltro As String) As Boolean

        Try

            If oCleQvda.strInfiTipoCampo = "D" Then

                GctlSetVisEnab(ckData1, True)
                GctlSetVisEnab(ckData2, True)
                GctlSetVisEnab(cbData1, True)
                GctlSetVisEnab(cbData2, True)

                If nFiltro = 1 Then
                    If IsDate(strValoreFiltro) Then
                        edValore1.Text = strValoreFiltro
                        ckData1.Checked = False
                        ' Called explicitly because setting Checked raises CheckedChanged only
                        ' when the value actually changes.
                        ckDataSettaggi1()
                    Else
                        If Not strValoreFiltro = "" Then
                            ControlloDataParam1(strValoreFiltro)
                            ckData1.Checked = True
                            ckDataSettaggi1()
                        End If
                    End If
                ElseIf nFiltro = 2 Then
                    If IsDate(strValoreFiltro) Then
                        edValore2.Text = strValoreFiltro
                        ckData2.Checked = False
                        ckDataSettaggi2()
                    Else
                        If Not strValoreFiltro = "" Then
                            ControlloDataParam2(strValoreFiltro)
                            ckData2.Checked = True
                            ckDataSettaggi2()
                        Else
                            cbData2.Enabled = False
                        End If
                    End If
                End If
            Else

                If nFiltro = 1 Then
                    edValore1.Text = strValoreFiltro
                ElseIf nFiltro = 2 Then
                    If Not strValoreFiltro = "" Then
                        edValore2.Text = strValoreFiltro
                    End If
                End If

            End If

            Return True

        Catch ex As Exception
            GestError(ex, Me, , oApp.InfoError, oApp.ErrorLogFile)
        End Try

    End Function

    ''' <summary>
    ''' Matches on the "val" (display) column because cmdOk_Click saves cbData1.Text. A label
    ''' missing from the list, such as "+5 mesi", is appended as row ("P", label) at index 31, after
    ''' the 31 built-in rows, and the second loop selects it. Returns False only if the label is
    ''' still not found or an exception occurs; an unbound combo causes one.
    ''' </summary>
    Public Overridable Function ControlloDataParam1(ByVal strValoreFiltro As String) As Boolean

        Dim dttAppoDate1 As DataTable
        Dim nRow As Integer
        Try

            dttAppoDate1 = cbData1.DataSource
            For nRow = 0 To dttAppoDate1.Rows.Count - 1
                If NTSCStr(dttAppoDate1.Rows(nRow)("val")) = strValoreFiltro Then
                    cbData1.SelectedIndex = nRow
                    Return True
                End If
            Next

            dttAppoDate1.Rows.Add("P", strValoreFiltro)
            dttAppoDate1.AcceptChanges()

            For nRow = 0 To dttAppoDate1.Rows.Count - 1
                If NTSCStr(dttAppoDate1.Rows(nRow)("val")) = strValoreFiltro Then
                    cbData1.SelectedIndex = nRow
                    Return True
                End If
            Next

            Return False

        Catch ex As Exception
            GestError(ex, Me, , oApp.InfoError, oApp.ErrorLogFile)
        End Try

    End Function

    ''' <summary>
    ''' Same lookup-or-append as ControlloDataParam1, on cbData2's own table, so a label appended
    ''' here never appears in cbData1.
    ''' </summary>
    Public Overridable Function ControlloDataParam2(ByVal strValoreFiltro As String) As Boolean

        Dim dttAppoDate1 As DataTable
        Dim nRow As Integer
        Try

            dttAppoDate1 = cbData2.DataSource
            For nRow = 0 To dttAppoDate1.Rows.Count - 1
                If NTSCStr(dttAppoDate1.Rows(nRow)("val")) = strValoreFiltro Then
                    cbData2.SelectedIndex = nRow
                    Return True
                End If
            Next

            dttAppoDate1.Rows.Add("P", strValoreFiltro)
            dttAppoDate1.AcceptChanges()

            For nRow = 0 To dttAppoDate1.Rows.Count - 1
                If NTSCStr(dttAppoDate1.Rows(nRow)("val")) = strValoreFiltro Then
                    cbData2.SelectedIndex = nRow
                    Return True
                End If
            Next

            Return False

        Catch ex As Exception
            GestError(ex, Me, , oApp.InfoError, oApp.ErrorLogFile)
        End Try

    End Function

    ''' <summary>
    ''' Keeps the two inputs for value 1 mutually exclusive. When parametric, the typed text is
    ''' cleared and locked and the combo is activated. Otherwise the text box is activated, and the
    ''' combo is locked and reset to row 0, "Data odierna".
    ''' </summary>
    Public Overridable Function ckDataSettaggi1() As Boolean

        Try

            If ckData1.Checked Then
                edValore1.Text = ""
                edValore1.Enabled = False
                GctlSetVisEnab(cbData1, False)
            Else
                GctlSetVisEnab(edValore1, False)
                cbData1.Enabled = False
                cbData1.SelectedIndex = 0
            End If

            Return True

        Catch ex As Exception
            GestError(ex, Me, , oApp.InfoError, oApp.ErrorLogFile)
        End Try

    End Function

    ''' <summary>
    ''' Mirror of ckDataSettaggi1 for value 2.
    ''' </summary>
    Public Overridable Function ckDataSettaggi2() As Boolean

        Try

            If ckData2.Checked Then
                edValore2.Text = ""
                edValore2.Enabled = False
                GctlSetVisEnab(cbData2, False)
            Else
                GctlSetVisEnab(edValore2, False)
                cbData2.Enabled = False
                cbData2.SelectedIndex = 0
            End If
            Return True
        Catch ex As Exception
            GestError(ex, Me, , oApp.InfoError, oApp.ErrorLogFile)
        End Try

    End Function

#End Region

End Class
