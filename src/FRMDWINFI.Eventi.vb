' Drives the filter-edit dialog from opening to closing. On load it builds the operator and
' relative-date combos. It then either fills the controls from the saved DWFILT row (edit mode) or
' sets defaults (new filter), and reads the field type that the value checks depend on. On OK the
' inputs are validated and passed to oCleQvda.AggioFiltri and FiltriSalva, and bInfiAnnullato
' records whether the dialog ended with a save. F5 and first activation both go through Zoom;
' first activation only configures the lookups.
Imports SytaVan.CLN__STD
Imports SytaVan.CLN__ENT__STD
Imports SytaVan.CLS__ADX__FILE__STD
Imports SytaVan.CLS__STD
Imports SytaVan.NTSSettings.ConfManager

Partial Public Class FRMDWINFI

#Region "FIELDS"
    ''' <summary>
    ''' Set to True on load and by Annulla, and to False only after a successful save, so after the
    ''' form closes it shows whether the filter was saved.
    ''' </summary>
    Public bInfiAnnullato As Boolean
#End Region

#Region "Funzioni/Sub di caricamento controlli"

    ''' <summary>
    ''' Builds three lookup tables, each with a "cod" value column and a "val" display column. The
    ''' operator code is what gets selected, and "T" (Compreso) is the only code that unlocks value
    ''' 2. Each date combo gets its own table even though the rows match, because
    ''' ControlloDataParam1/2 append unknown labels to one combo's table only. Must run before any
    ''' code that selects in these combos.
    ''' </summary>
    Public Overridable Sub CaricaCombo()

        Dim dttAppo As New DataTable
        Dim dttDate As New DataTable
        Dim dttDate2 As New DataTable

        Try

            dttAppo.Columns.Add("cod", GetType(String))
            dttAppo.Columns.Add("val", GetType(String))

            dttAppo.Rows.Add("U", "Uguale")
            dttAppo.Rows.Add("Z", "Diverso")
            dttAppo.Rows.Add("A", "Maggiore")
            dttAppo.Rows.Add("B", "Minore")
            dttAppo.Rows.Add("C", "Maggiore o uguale")
            dttAppo.Rows.Add("D", "Minore o uguale")
            dttAppo.Rows.Add("L", "Like")
            dttAppo.Rows.Add("T", "Compreso")

            dttAppo.AcceptChanges()

            cbTipo.DataSource = dttAppo

            cbTipo.ValueMember = "cod"
            cbTipo.DisplayMember = "val"


            dttDate.Columns.Add("cod", GetType(String))
            dttDate.Columns.Add("val", GetType(String))

            ' Codes are offsets from today: G for days, M for months, A for years, and "0" for
            ' today. These 31 rows fix the indexes used elsewhere, for example "+1 mese" at index
            ' 10.
            dttDate.Rows.Add("0", "Data odierna")
            dttDate.Rows.Add("+1 G", "+1 giorno")
            dttDate.Rows.Add("+2 G", "+2 giorni")
            dttDate.Rows.Add("+3 G", "+3 giorni")
            dttDate.Rows.Add("+4 G", "+4 giorni")
            dttDate.Rows.Add("+5 G", "+5 giorni")
            dttDate.Rows.Add("+6 G", "+6 giorni")
            dttDate.Rows.Add("+7 G", "+7 giorni")
            dttDate.Rows.Add("+14 G", "+14 giorni")
            dttDate.Rows.Add("+21 G", "+21 giorni")
            dttDate.Rows.Add("+1 M", "+1 mese")
            dttDate.Rows.Add("+2 M", "+2 mesi")
            dttDate.Rows.Add("+3 M", "+3 mesi")
            dttDate.Rows.Add("+4 M", "+4 mesi")
            dttDate.Rows.Add("+6 M", "+6 mesi")
            dttDate.Rows.Add("+1 A", "+1 anno")
            dttDate.Rows.Add("-1 G", "-1 giorno")
            dttDate.Rows.Add("-2 G", "-2 giorni")
            dttDate.Rows.Add("-3 G", "-3 giorni")
            dttDate.Rows.Add("-4 G", "-4 giorni")
            dttDate.Rows.Add("-5 G", "-5 giorni")
            dttDate.Rows.Add("-6 G", "-6 giorni")
            dttDate.Rows.Add("-7 G", "-7 giorni")
            dttDate.Rows.Add("-14 G", "-14 giorni")
            dttDate.Rows.Add("-21 G", "-21 giorni")
            dttDate.Rows.Add("-1 M", "-1 mese")
            dttDate.Rows.Add("-2 M", "-2 mesi")
            dttDate.Rows.Add("-3 M", "-3 mesi")
            dttDate.Rows.Add("-4 M", "-4 mesi")
            dttDate.Rows.Add("-6 M", "-6 mesi")
            dttDate.Rows.Add("-1 A", "-1 anno")

            dttDate.AcceptChanges()

            cbData1.DataSource = dttDate
            cbData1.DisplayMember = "val"
            cbData1.ValueMember = "cod"


            dttDate2.Columns.Add("cod", GetType(String))
            dttDate2.Columns.Add("val", GetType(String))

            dttDate2.Rows.Add("0", "Data odierna")
            dttDate2.Rows.Add("+1 G", "+1 giorno")
            dttDate2.Rows.Add("+2 G", "+2 giorni")
            dttDate2.Rows.Add("+3 G", "+3 giorni")
            dttDate2.Rows.Add("+4 G", "+4 giorni")
            dttDate2.Rows.Add("+5 G", "+5 giorni")
            dttDate2.Rows.Add("+6 G", "+6 giorni")
            dttDate2.Rows.Add("+7 G", "+7 giorni")
            dttDate2.Rows.Add("+14 G", "+14 giorni")
            dttDate2.Rows.Add("+21 G", "+21 giorni")
            dttDate2.Rows.Add("+1 M", "+1 mese")
            dttDate2.Rows.Add("+2 M", "+2 mesi")
            dttDate2.Rows.Add("+3 M", "+3 mesi")
            dttDate2.Rows.Add("+4 M", "+4 mesi")
            dttDate2.Rows.Add("+6 M", "+6 mesi")
            dttDate2.Rows.Add("+1 A", "+1 anno")
            dttDate2.Rows.Add("-1 G", "-1 giorno")
            dttDate2.Rows.Add("-2 G", "-2 giorni")
            dttDate2.Rows.Add("-3 G", "-3 giorni")
            dttDate2.Rows.Add("-4 G", "-4 giorni")
            dttDate2.Rows.Add("-5 G", "-5 giorni")
            dttDate2.Rows.Add("-6 G", "-6 giorni")
            dttDate2.Rows.Add("-7 G", "-7 giorni")
            dttDate2.Rows.Add("-14 G", "-14 giorni")
            dttDate2.Rows.Add("-21 G", "-21 giorni")
            dttDate2.Rows.Add("-1 M", "-1 mese")
            dttDate2.Rows.Add("-2 M", "-2 mesi")
            dttDate2.Rows.Add("-3 M", "-3 mesi")
            dttDate2.Rows.Add("-4 M", "-4 mesi")
            dttDate2.Rows.Add("-6 M", "-6 mesi")
            dttDate2.Rows.Add("-1 A", "-1 anno")

            dttDate2.AcceptChanges()

            cbData2.DataSource = dttDate2
            cbData2.DisplayMember = "val"
            cbData2.ValueMember = "cod"


        Catch ex As Exception

            GestError(ex, Me, , oApp.InfoError, oApp.ErrorLogFile)

        End Try

    End Sub
#End Region

#Region "Funzioni/Sub Command bar e pulsanti"

    ''' <summary>
    ''' Value 1 is required unless it is a parametric date, and value 2 only for the "T" range when
    ''' it is not parametric. The read-only-in-grid flag is refused together with any parametric
    ''' date; this check runs after FiltriAppo and before anything is stored. The combo texts, not
    ''' their codes, go to AggioFiltri, which is why LetturaValoriFiltri later matches saved labels
    ''' on the display column.
    ''' </summary>
    Public Overridable Sub cmdOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOk.Click
        Dim strFiTipoCond, strFiVal1, strFiVal2, strFiNot, strFiNull As String

        strFiVal2 = ""

        Try

            If ckData1.Checked = False Then
                If edValore1.Text = "" Then
                    oApp.MsgBoxErr(oApp.Tr(Me, 129152951283067370, "Valore obbligatorio."))
                    edValore1.Focus()
                    Exit Sub
                End If
            End If

            If cbTipo.SelectedValue = "T" And ckData2.Checked = False Then
                If Trim(edValore2.Text) = "" Then
                    oApp.MsgBoxErr(oApp.Tr(Me, 129152951303848088, "Valore obbligatorio."))
                    edValore2.Focus()
                    Exit Sub
                End If
            End If


            strFiTipoCond = cbTipo.SelectedValue
            strFiVal1 = oCleQvda.FiltriAppo(edValore1.Text, strFiVal2)
            ' Checkbox states are passed on as "S" or "N".
            strFiNot = NTSCStr(IIf(ckNot.Checked, "S", "N"))
            strFiNull = NTSCStr(IIf(ckNull.Checked, "S", "N"))

            If (ckData1.Checked = True Or ckData2.Checked = True) And ckFi_readonly.Checked = True Then
                oApp.MsgBoxErr(oApp.Tr(Me, 129882979454796281, "Il flag 'Valori del filtro modificabili direttamente in griglia' è selezionabile sono quando non è selezionato 'Data parametrica'"))
                Exit Sub
            End If
            oCleQvda.AggioFiltri(strFiNot, strFiNull, strFiTipoCond, edValore1.Text, edValore2.Text, strFiVal1, strFiVal2, ckData1.Checked, ckData2.Checked, cbData1.Text, cbData2.Text, ckFi_readonly.Checked)
            ' The flag is cleared only after saving succeeds. If either call throws, the handler
            ' reports it, the form stays open and bInfiAnnullato stays True.
            oCleQvda.FiltriSalva(False)
            bInfiAnnullato = False

            Me.Close()

        Catch ex As Exception
            Me.Cursor = Cursors.Default
            GestError(ex, Me, , oApp.InfoError, oApp.ErrorLogFile)

        End Try

    End Sub

    ''' <summary>
    ''' Marks the dialog as cancelled before closing, so nothing is saved.
    ''' </summary>
    Public Overridable Sub cmdAnnulla_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAnnulla.Click
        bInfiAnnullato = True
        Me.Close()
    End Sub

#End Region

#Region "Funzioni/Sub EVENTI del FORM"

    ''' <summary>
    ''' Plain F5 with no modifier opens the lookup for the focused value box; Handled stops other
    ''' handlers from processing the key.
    ''' </summary>
    Public Overridable Sub FRMDWINFI_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        Try
            If e.KeyCode = Keys.F5 And e.Control = False And e.Alt = False And e.Shift = False Then
                Zoom(False)
                e.Handled = True
            End If

        Catch ex As Exception
            GestError(ex, Me, , oApp.InfoError, oApp.ErrorLogFile)
        End Try
    End Sub

    ''' <summary>
    ''' Order matters here: the controls are set up, the dialog is marked cancelled until OK, and
    ''' the combos are filled before any saved value is selected in them.
    ''' </summary>
    Public Overridable Sub FRMDWINFI_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim dscAppo As DataSet = Nothing
        Dim dstDimen As DataSet = Nothing

        Try

            InitControls()

            bInfiAnnullato = True
            CaricaCombo()
            edCampo.Text = oCleQvda.strDesdimd
            edCampo.Enabled = False

            ' In edit mode the saved filter row and its dimension are read, and the dimension's
            ' tb_tipo becomes strInfiTipoCampo, which LetturaValoriFiltri and the Validated checks
            ' use. If either lookup fails, the controls keep their empty defaults.
            Select Case oCleQvda.nInfiEditmode
                Case enInfiEditMode.nEm_editfiltro
                    Me.Text = oApp.Tr(Me, 129869056868001799, "Apri Filtri")
                    If oCleQvda.RicercaDwfilt(dscAppo) Then
                        If oCleQvda.RicercaTabdime(NTSCInt(dscAppo.Tables("DWFILT").Rows(0)("fi_coddimd")), dstDimen) Then
                            oCleQvda.strInfiTipoCampo = NTSCStr(dstDimen.Tables("TABDIME").Rows(0)("tb_tipo"))
                            edCampo.Text = NTSCStr(dscAppo.Tables("DWFILT").Rows(0)("fi_alias"))
                            cbTipo.SelectedValue = oCleQvda.GetCodFromVal(NTSCStr(dscAppo.Tables("DWFILT").Rows(0)("fi_tipocond")))

                            If NTSCStr(dscAppo.Tables("DWFILT").Rows(0)("fi_not")) = "N" Then
                                ckNot.Checked = False
                            Else
                                ckNot.Checked = True
                            End If

                            If NTSCStr(dscAppo.Tables("DWFILT").Rows(0)("fi_null")) = "N" Then
                                ckNull.Checked = False
                            Else
                                ckNull.Checked = True
                            End If

                            ' The stored read-only flag maps the other way round from the other
                            ' flags: "S" leaves ckFi_readonly unchecked, and any other value
                            ' checks it.
                            If NTSCStr(dscAppo.Tables("DWFILT").Rows(0)("fi_readonly")) = "S" Then
                                ckFi_readonly.Checked = False
                            Else
                                ckFi_readonly.Checked = True
                            End If

                            LetturaValoriFiltri(1, NTSCStr(dscAppo.Tables("DWFILT").Rows(0).Item("fi_val1")))
                            LetturaValoriFiltri(2, NTSCStr(dscAppo.Tables("DWFILT").Rows(0).Item("fi_val2")))

                            ' In edit mode the parametric date controls stay visible only for a
                            ' field whose alias is "data", compared trimmed and
                            ' case-insensitively.
                            If edCampo.Text.Trim.ToLower <> "data" Then
                                ckData1.Visible = False
                                ckData2.Visible = False
                                cbData1.Visible = False
                                cbData2.Visible = False
                            End If

                        End If
                    End If
                ' A new filter starts with "U" (equal) and value 2 locked, because only "T" uses
                ' value 2.
                Case enInfiEditMode.nEm_newfiltro
                    Me.Text = oApp.Tr(Me, 129869056977066393, "Nuovi Filtri")
                    cbTipo.SelectedValue = "U"
                    edValore2.Enabled = False

                    VisNascDateParamNuoviFiltri()

            End Select

            ckNull.Enabled = oCleQvda.bNullVisible

            'Lettura Tabanaz
            oCleQvda.GetTabanaz(dscAppo)
            ' strCodpcon is read here for Zoom, which passes it as strCodPdc to the ZOOMTABMAST
            ' lookup; an empty TABANAZ leaves it blank.
            If dscAppo.Tables("TABANAZ").Rows.Count > 0 Then
                oCleQvda.strCodpcon = NTSCStr(dscAppo.Tables("TABANAZ").Rows(0).Item("tb_azcodpcon"))
            Else
                oCleQvda.strCodpcon = ""
            End If

            GctlSetRoules()

            Me.Cursor = Cursors.Default

        Catch ex As Exception

            Me.Cursor = Cursors.Default
            GestError(ex, Me, , oApp.InfoError, oApp.ErrorLogFile)

        End Try
    End Sub


    ''' <summary>
    ''' Zoom(True) on first activation only binds the lookup names to the value boxes and opens no
    ''' lookup, so the zoom buttons are ready before the user presses F5.
    ''' </summary>
    Public Overridable Sub FRMDWINFI_ActivatedFirst(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.ActivatedFirst

        Try

            Zoom(True)

        Catch ex As Exception

            Me.Cursor = Cursors.Default
            GestError(ex, Me, , oApp.InfoError, oApp.ErrorLogFile)

        End Try

    End Sub
#End Region

End Class
