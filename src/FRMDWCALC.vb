' Shows a dialog for defining or reopening one calculated column. It fills the combos with
' operators, calculation kinds, the existing calculated columns and the selected dimension fields
' read from the entity's shared datasets. In edit mode 1 it prefills them from the matching
' DWCAMCAL row. On OK it passes the values to the entity to store and save. Init must run before
' InitEntity, and both before the form loads, because loading reads oApp and oCleQvda. The caller
' reads bCalcAnnullato afterwards: Load sets it True, and only a completed OK sets it False.
Option Strict Off
Option Explicit On


Imports SytaVan.CLN__STD
Imports SytaVan.CLE__STD
Public Class FRMDWCALC
    Inherits SytaVan.FRM__CHIL

    '********************************************************************************
    '*    Variabili passate dal chiamante
    '********************************************************************************
    Public oCleQvda As CLEDWQVDA    'Entity
    Public oCallParams As CLE__CLDP ''Parametri della chiamata dal programma chiamante

    '********************************************************************************
    '*    Use Vars
    '********************************************************************************
    Public bCalcAnnullato As Boolean

    '************* CODICE SPECIFICO ENTITY *********************************************

    ''' <summary>
    ''' Inizializzazione controlli specifici Entity
    ''' </summary>
    ''' <remarks></remarks>
    Public Overridable Sub InitControls()
        '
        Call InitControlsBeginEndInit(Me, False)
        ' Code/description table for the result type. The combo stores the one-letter code in
        ' "cod" and shows "val".
        Dim oDt As New DataTable
        Try
            'combo cc_tipo
            oDt.Columns.Add("cod", GetType(String))
            oDt.Columns.Add("val", GetType(String))
            oDt.Rows.Add(New Object() {"S", "Stringa"})
            oDt.Rows.Add(New Object() {"N", "Numero"})
            oDt.Rows.Add(New Object() {"D", "Data"})
            oDt.Rows.Add(New Object() {"Q", "Quantità"})
            oDt.Rows.Add(New Object() {"P", "Prezzo"})
            oDt.Rows.Add(New Object() {"I", "Importo"})
            oDt.Rows.Add(New Object() {"V", "Prezzo in valuta"})
            oDt.Rows.Add(New Object() {"L", "Importo in valuta"})
            ' Marks the added rows as unchanged, so the bound table carries no pending row state.
            oDt.AcceptChanges()
            Me.cbCc_tipo.DataSource = oDt
            Me.cbCc_tipo.ValueMember = "cod"
            Me.cbCc_tipo.DisplayMember = "val"

            edFormula.NTSSetParam(oMenu, oApp.Tr(Me, 129191879363365485, "Formula"), 255)
            edAlias.NTSSetParam(oMenu, oApp.Tr(Me, 129191879363990489, "Nome Campo Risultato"), 50)
            ckSub.NTSSetParam(oMenu, oApp.Tr(Me, 129191879364146740, "Calcolato sui subtotali"), "S", "N")
            cbTipo.NTSSetParam(oApp.Tr(Me, 129191879364302991, "Valore 2"))
            cbAlias2.NTSSetParam(oApp.Tr(Me, 129191879364459242, "Campo 2"))
            cbPerc.NTSSetParam(oApp.Tr(Me, 129191879364615493, "Tipo Calcolo"))
            cbAlias1.NTSSetParam(oApp.Tr(Me, 129191879365240497, "Campo 1"))
            cbCc_tipo.NTSSetParam(oApp.Tr(Me, 130420492581722985, "Tipo campo"))
            edCc_ndec.NTSSetParam(oMenu, oApp.Tr(Me, 130421307082526190, "decimali (Tipo campo=Numero)"), "0", 1, 0, 6)

            ' Hidden, so the user cannot change it. In edit mode Load still sets it from
            ' cc_suisubt, so FiltriSub returns the stored flag again on OK.
            ckSub.Visible = False 'Per facilità, non gestisco il check sui subtotali
            ' Runs after the standard parameters are set, so a script sees the controls already
            ' configured.
            Me.NTSScriptExec("InitControls", Me, Nothing)

        Catch ex As Exception
            ' Errors are reported and swallowed, so the closing InitControlsBeginEndInit call
            ' below is still reached.
            Dim strErr As String = CLN__STD.GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
        ' Placed outside the Try so the end-init call pairs with the begin-init call even when
        ' setup fails.
        Call InitControlsBeginEndInit(Me, True)

    End Sub

    ''' <summary>
    ''' Inizializza entity caricando dati comuni dell'Entity
    ''' </summary>
    ''' <param name="cleQvda"></param>
    ''' <remarks></remarks>
    Public Overridable Sub InitEntity(ByRef cleQvda As CLEDWQVDA)

        ' inizializza entity
        Me.oCleQvda = cleQvda

        ' gestione eventi entity
        AddHandler Me.oCleQvda.RemoteEvent, AddressOf Me.GestisciEventiEntity

    End Sub

    ''' <summary>
    ''' Inizializza gestione link dell'Entity
    ''' </summary>
    ''' <remarks></remarks>
    Public Function Init(ByRef Menu As CLE__MENU, ByRef Param As CLE__CLDP, Optional ByVal Ditta As String = "", Optional ByRef SharedControls As CLE__EVNT = Nothing) As Boolean
        ' oMenu must be set first because oApp is read from it, and every error path in the form
        ' uses oApp.
        oMenu = Menu
        oApp = oMenu.App
        oCallParams = Param
        ' gestione ditta
        If Ditta <> "" Then
            ' An explicit company code wins; an empty string falls back to the application's
            ' current one.
            DittaCorrente = Ditta
        Else
            DittaCorrente = oApp.Ditta
        End If
        GctlTipoDoc = ""

        ' Init controls setta la proprietà size
        Call Me.InitializeComponent()
        ' Taken after InitializeComponent has applied the designed size, so the dialog cannot be
        ' shrunk below its layout.
        Me.MinimumSize = Me.Size
        ' Always True; failures in the calls above would surface as exceptions instead.
        Return True
    End Function

    ''' <summary>
    ''' Carica tutte le combo del form
    ''' </summary>
    ''' <remarks></remarks>
    Public Overridable Sub CaricaCombo()
        ' Five separate tables are used. Binding two combos to the same DataTable would make them
        ' share one CurrencyManager, so picking a value in one would move the other.
        Dim oDtTipo As New DataTable
        Dim oDtPerc As New DataTable
        Dim oDtAlias As New DataTable
        Dim oDtAlias2 As New DataTable
        Dim dt As New DataTable
        Try
            'Dropdown tipo operazione
            oDtTipo.Columns.Add("cod", GetType(String))
            oDtTipo.Columns.Add("val", GetType(String))
            ' "x" is the code stored for multiplication.
            oDtTipo.Rows.Add(New Object() {"+", "+"})
            oDtTipo.Rows.Add(New Object() {"-", "-"})
            oDtTipo.Rows.Add(New Object() {"x", "x"})
            oDtTipo.Rows.Add(New Object() {"/", "/"})
            oDtTipo.AcceptChanges()
            Me.cbTipo.DataSource = oDtTipo
            Me.cbTipo.ValueMember = "cod"
            Me.cbTipo.DisplayMember = "val"

            'dropdown tipo calcolo
            oDtPerc.Columns.Add("cod", GetType(String))
            oDtPerc.Columns.Add("val", GetType(String))
            ' N and S keep the two-field/formula mode. T, V, R and C are the codes that
            ' cbPerc_SelectedIndexChanged treats as disabling the formula and operator.
            oDtPerc.Rows.Add(New Object() {"N", "Valore"})
            oDtPerc.Rows.Add(New Object() {"S", "Percentuale"})
            oDtPerc.Rows.Add(New Object() {"T", "Trend %"})
            oDtPerc.Rows.Add(New Object() {"V", "Trend valore"})
            oDtPerc.Rows.Add(New Object() {"R", "Perc. di riga"})
            oDtPerc.Rows.Add(New Object() {"C", "Perc. di colonna"})
            oDtPerc.AcceptChanges()
            Me.cbPerc.DataSource = oDtPerc
            Me.cbPerc.ValueMember = "cod"
            Me.cbPerc.DisplayMember = "val"

            'Dropdown campo1
            oDtAlias.Columns.Add("cod", GetType(String))
            oDtAlias.Columns.Add("val", GetType(String))
            oDtAlias.AcceptChanges()
            'Dropdown campo2
            oDtAlias2.Columns.Add("cod", GetType(String))
            oDtAlias2.Columns.Add("val", GetType(String))
            oDtAlias2.AcceptChanges()

            'sequenza colonne calcolate
            dt.Columns.Add("tb_coddimd", GetType(String))
            dt.Columns.Add("tb_alias", GetType(String))
            dt.AcceptChanges()

            Dim dr As DataRow
            Dim i As Integer
            ' GetColonneCalc fills dt with code/alias pairs. If it returns False, both field
            ' combos stay bound to empty tables.
            If oCleQvda.GetColonneCalc(dt) Then
                For i = 0 To dt.Rows.Count - 1
                    dr = dt.Rows(i)
                    oDtAlias.Rows.Add(New Object() {NTSCStr(dr("tb_coddimd")), NTSCStr(dr("tb_alias"))})
                    ' The same rows are copied into a second table, so Campo 1 and Campo 2 can
                    ' select independently.
                    oDtAlias2.Rows.Add(New Object() {NTSCStr(dr("tb_coddimd")), NTSCStr(dr("tb_alias"))})
                    dr = Nothing
                Next
            End If
            oDtAlias.AcceptChanges()
            oDtAlias2.AcceptChanges()
            Me.cbAlias1.DataSource = oDtAlias
            Me.cbAlias1.ValueMember = "cod"
            Me.cbAlias1.DisplayMember = "val"
            Me.cbAlias2.DataSource = oDtAlias2
            Me.cbAlias2.ValueMember = "cod"
            Me.cbAlias2.DisplayMember = "val"

            'Dropdown Formula addition
            Dim dt2 As New DataTable
            dt2.Columns.Add("cod", GetType(String))
            dt2.Columns.Add("val", GetType(String))
            Dim s() As DataRow
            Dim i1 As DataRow
            ' Each of the five shared datasets contributes its selected, non-'S' TABDIME rows as
            ' alias/description pairs. The alias becomes the value that cmdFormulaAdd_Click
            ' inserts into the formula. If any dataset lacks TABDIME, the exception is caught and
            ' cbFormulaAdd stays unbound, while the combos above are already bound.
            s = oCleQvda.dsDatiShared.Tables("TABDIME").Select("xx_datselez = 'S' AND dat_tipo<>'S'")
            For Each i1 In s
                dt2.Rows.Add(New Object() {NTSCStr(i1.Item("dat_alias")), NTSCStr(i1.Item("dat_desdimd"))})
            Next
            Dim s2() As DataRow
            Dim i2 As DataRow
            s2 = oCleQvda.dsPerShared.Tables("TABDIME").Select("xx_perselez = 'S' AND per_tipo<>'S'")
            For Each i2 In s2
                dt2.Rows.Add(New Object() {NTSCStr(i2.Item("per_alias")), NTSCStr(i2.Item("per_desdimd"))})
            Next
            Dim s3() As DataRow
            Dim i3 As DataRow
            s3 = oCleQvda.dsCliForShared.Tables("TABDIME").Select("xx_cliselez = 'S' AND cli_tipo<>'S'")
            For Each i3 In s3
                dt2.Rows.Add(New Object() {NTSCStr(i3.Item("cli_alias")), NTSCStr(i3.Item("cli_desdimd"))})
            Next
            Dim s4() As DataRow
            Dim i4 As DataRow
            s4 = oCleQvda.dsProShared.Tables("TABDIME").Select("xx_proselez = 'S' AND pro_tipo<>'S'")
            For Each i4 In s4
                dt2.Rows.Add(New Object() {NTSCStr(i4.Item("pro_alias")), NTSCStr(i4.Item("pro_desdimd"))})
            Next
            Dim s5() As DataRow
            Dim i5 As DataRow
            s5 = oCleQvda.dsDocuShared.Tables("TABDIME").Select("xx_docselez = 'S' AND doc_tipo<>'S'")
            For Each i5 In s5
                dt2.Rows.Add(New Object() {NTSCStr(i5.Item("doc_alias")), NTSCStr(i5.Item("doc_desdimd"))})
            Next
            dt2.AcceptChanges()
            Me.cbFormulaAdd.DataSource = dt2
            Me.cbFormulaAdd.ValueMember = "cod"
            Me.cbFormulaAdd.DisplayMember = "val"

        Catch ex As Exception
            ' A failure leaves the combos bound up to the failing step; the form still opens.
            Dim strErr As String = CLN__STD.GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try

    End Sub

    ''' <summary>
    ''' Refresh combo campo 2: se seleziono tipo calcolo "trend %" (o "valore"), campo2 e valore devono contenere solo "Nessuno" (già prelevato nella tabella del calcolo
    ''' </summary>
    ''' <param name="bNes">Se contiene true , lei combo alias2 mostra solo il testo NESSUNO
    ''' Altrimenti mostra il testo delle colonne calcolate</param>
    ''' <remarks></remarks>
    Public Overridable Sub CaricaValoriAlias2(ByVal bNes As Boolean)
        ' Rebuilds cbAlias2 from scratch. Callers that want a selection must set SelectedValue
        ' afterwards, because rebinding resets it.
        Dim oDt As New DataTable
        Dim dt As New DataTable
        Try
            'Dropdown valore 2
            oDt.Columns.Add("cod", GetType(String))
            oDt.Columns.Add("val", GetType(String))
            oDt.AcceptChanges()
            'sequenza colonne calcolate
            dt.Columns.Add("tb_coddimd", GetType(String))
            dt.Columns.Add("tb_alias", GetType(String))
            dt.AcceptChanges()

            Dim dr As DataRow, i As Integer
            If bNes Then
                ' Single placeholder row with code "0"; nothing from GetColonneCalc is added in
                ' this case.
                oDt.Rows.Add(New Object() {"0", "Nessuno"})
            Else
                If oCleQvda.GetColonneCalc(dt) Then
                    For i = 0 To dt.Rows.Count - 1
                        dr = dt.Rows(i)
                        oDt.Rows.Add(New Object() {NTSCStr(dr("tb_coddimd")), NTSCStr(dr("tb_alias"))})
                        dr = Nothing
                    Next
                End If
            End If
            oDt.AcceptChanges()

            ' Replaces the previous DataSource, so any earlier choice in cbAlias2 is lost.
            Me.cbAlias2.DataSource = oDt
            Me.cbAlias2.ValueMember = "cod"
            Me.cbAlias2.DisplayMember = "val"

        Catch ex As Exception
            Dim strErr As String = CLN__STD.GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try

    End Sub

    ''' <summary>
    ''' Gestione bottone ok
    ''' </summary>
    ''' <remarks></remarks>
    Public Overridable Sub cmdOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOk.Click
        Dim s1, sText1, sText2, salias1, salias2, scf1, formula, salias, stipo As String
        Dim tipoc, ndec As String
        Dim f As String

        Try
            ' An empty alias stops here, before any entity call. edAlias_Validated lets empty text
            ' through, so this is the only place that blocks it.
            If edAlias.Text = "" Then
                oApp.MsgBoxErr(oApp.Tr(Me, 129191893973927742, "Alias obbligatorio."))
                edAlias.Focus()
                Exit Sub
            End If

            f = FiltriSub() 'metto S o N in f a seconda del check filtri sui subtotali
            ' With Option Strict Off, SelectedValue is converted to String implicitly; an empty
            ' selection gives Nothing.
            salias1 = cbAlias1.SelectedValue
            salias2 = cbAlias2.SelectedValue
            stipo = cbTipo.SelectedValue
            scf1 = cbPerc.SelectedValue
            s1 = f
            sText1 = NTSCStr(cbAlias1.SelectedItem)
            sText2 = NTSCStr(cbAlias2.SelectedItem)
            salias = edAlias.Text
            formula = edFormula.Text

            tipoc = cbCc_tipo.SelectedValue
            ndec = edCc_ndec.Text

            ' If the entity rejects the alias, focus returns to it and nothing is stored or saved.
            If Not oCleQvda.CheckAlias(salias) Then
                edAlias.Focus()
                Exit Sub
            End If

            'carico le colonne calc in calc temp (serve per la formattazione dati)
            oCleQvda.AggioCalc(salias1, salias2, stipo, scf1, s1, sText1, sText2, salias, formula, tipoc, ndec)
            'salvo la colonna in calc e dym_calc
            oCleQvda.CalcSalva(False)
            ' Reached only if AggioCalc and CalcSalva both return without throwing. Otherwise the
            ' flag keeps the True set in Load and the form stays open.
            bCalcAnnullato = False

            Me.Close()

        Catch ex As Exception
            ' Restores the cursor before the error dialog, in case a called method changed it.
            Me.Cursor = Cursors.Default
            Dim strErr As String = CLN__STD.GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Sub

    ''' <summary>
    ''' Gestione bottone annulla
    ''' </summary>
    ''' <remarks></remarks>
    Public Overridable Sub cmdAnnulla_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAnnulla.Click
        ' Marks the dialog as cancelled; nothing is passed to the entity.
        bCalcAnnullato = True
        Me.Close()
    End Sub

    ''' <summary>
    ''' Controllo variabili per salvataggio
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks>restituisce S se sub, N se non sub, "" se errore</remarks>
    Public Overridable Function FiltriSub() As String
        Try
            ' Because ckSub is hidden, a new column always gets "N". A reopened column gets "S"
            ' unless its stored cc_suisubt was exactly "N".
            If ckSub.Checked Then
                Return "S"
            Else
                Return "N"
            End If
        Catch ex As Exception
            Dim strErr As String = CLN__STD.GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
            ' Empty string only when reading the checkbox throws.
            Return ""
        End Try
    End Function

    Public Overridable Sub FRMDWCALC_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Try
            ' Only a bare F5 opens the zoom; any Ctrl, Alt or Shift combination is ignored.
            ' Handled stops the key from being processed further.
            If e.KeyCode = Keys.F5 And Not e.Control And Not e.Alt And Not e.Shift Then
                Zoom()
                e.Handled = True
            End If
        Catch ex As Exception
            Dim strErr As String = CLN__STD.GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Sub

    Public Overridable Sub FRMDWCALC_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim s1() As DataRow
        Try
            'init control
            InitControls()
            ' Set before anything else on load, so closing the window any way other than a
            ' successful OK reports a cancel.
            bCalcAnnullato = True

            ' Must follow InitControls and precede the mode switch, because the prefill assigns
            ' SelectedValue on these combos.
            CaricaCombo()
            ' Mode 1 reopens an existing column and mode 2 starts a new one. Any other value
            ' leaves the freshly loaded combos as they are.
            Select Case oCleQvda.nCalcEditmode
                Case 1
                    Me.Text = oApp.Tr(Me, 129869056421118219, "Apri Colonna")
                    'giro il dataset per leggere la riga relativa alla colonna clicccata da modificare.
                    s1 = oCleQvda.dsDwcamcalShared.Tables("DWCAMCAL").Select("cc_coddwim = " & oCleQvda.lCoddwim & " AND cc_progr = " & oCleQvda.lCalcProgr)
                    ' If no row matches, the fields stay empty, but the edit-mode locking below
                    ' still applies.
                    If s1.Length > 0 Then
                        edAlias.Text = NTSCStr(s1(0)("cc_alias"))   'ATTENZIONE IN EDIT-APRI L'ALIAS DELLA COLONNA NON SI PUò MODIFICARE
                        edFormula.Text = NTSCStr(s1(0)("cc_formula"))
                        ' When the stored code differs from the current selection, this raises
                        ' cbPerc_SelectedIndexChanged. That handler rebinds cbAlias2 and, for T,
                        ' V, R or C, empties and disables edFormula. This is why cbAlias2's value
                        ' is set only after its explicit reload below.
                        cbPerc.SelectedValue = NTSCStr(s1(0)("cc_perc"))
                        cbTipo.SelectedValue = NTSCStr(s1(0)("cc_tipoop"))
                        cbAlias1.SelectedValue = NTSCStr(s1(0)("cc_fieldname1"))
                        cbCc_tipo.SelectedValue = NTSCStr(s1(0)("cc_tipo"))
                        edCc_ndec.Text = NTSCStr(NTSCInt(s1(0)("cc_ndec")))

                        ' Only "T" takes this branch, and cbAlias2 is reloaded with the
                        ' placeholder only when cc_fieldname2 holds the code tested here. V, R and
                        ' C go to the Else branch, which reloads the real columns and selects
                        ' cc_fieldname2.
                        If NTSCStr(s1(0)("cc_perc")) = "T" Then
                            If NTSCInt(s1(0)("cc_fieldname2")) = 78 Then 'se tipo calcolo del campo CC_PERC è "trend %", campo2 e valore devono mostrare solo "Nessuno" (in tabella comunque già si trova il codice n=78)
                                Call CaricaValoriAlias2(True)
                            End If
                        Else
                            Call CaricaValoriAlias2(False)
                            cbAlias2.SelectedValue = NTSCStr(s1(0)("cc_fieldname2"))
                        End If
                        ' Any value other than "N", including empty, checks the box.
                        If NTSCStr(s1(0)("cc_suisubt")) = "N" Then
                            ckSub.Checked = False
                        Else
                            ckSub.Checked = True
                        End If
                    End If

                    edAlias.Enabled = False 'Non si può modificare alias se ho aperto una colonna
                    GctlSetVisEnab(cbAlias1, False)
                    GctlSetVisEnab(cbAlias2, False)
                    GctlSetVisEnab(cbTipo, False)

                    ' A stored non-blank formula leaves the field and operator combos disabled,
                    ' matching edFormula_EditValueChanged.
                    If edFormula.Text.Trim <> "" Then
                        cbAlias1.Enabled = False
                        cbAlias2.Enabled = False
                        cbTipo.Enabled = False
                    End If

                Case 2
                    Me.Text = oApp.Tr(Me, 129869056534870403, "Nuova Colonna")
                    ' Defaults for a new column: addition, plain value, first available field in
                    ' each combo if there is one.
                    cbTipo.SelectedValue = "+"
                    cbPerc.SelectedValue = "N"
                    If cbAlias1.Items.Count > 0 Then cbAlias1.SelectedIndex = 0
                    If cbAlias2.Items.Count > 0 Then cbAlias2.SelectedIndex = 0

                    GctlSetVisEnab(edAlias, False)
                    ' Raises cbCc_tipo_SelectedIndexChanged when the value changes. "N" keeps the
                    ' decimals editable, and the default of 2 is written after that handler has
                    ' run.
                    cbCc_tipo.SelectedValue = "N"
                    edCc_ndec.Text = "2"

            End Select

            ' Runs after both mode branches, so it applies on top of the enabling done above.
            GctlSetRoules()

            Me.Cursor = Cursors.Default

        Catch ex As Exception
            Me.Cursor = Cursors.Default
            Dim strErr As String = CLN__STD.GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try

    End Sub

    ''' <summary>
    ''' Attivazione form primo giro
    ''' </summary>
    ''' <remarks></remarks>
    Public Overridable Sub FRMDWCALC_ActivatedFirst(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.ActivatedFirst
        Try


        Catch ex As Exception
            Me.Cursor = Cursors.Default
            Dim strErr As String = CLN__STD.GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Sub

    Public Overridable Sub Zoom()
        'Lancio lo zoom standard associato al controllo che detiene il focus
        Dim c As Control

        Try

            ' Without a control eligible for zoom, nothing is launched.
            c = NTSFindControlForZoom()
            If c Is Nothing Then
                Exit Sub
            End If
            Dim oPar As New CLE__PATB
            Call NTSCallStandardZoom()

        Catch ex As Exception
            Dim strErr As String = CLN__STD.GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try

    End Sub

    Public Overridable Sub edAlias_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles edAlias.Validated
        Dim Ok As Boolean
        Dim sKey1 As String
        Dim sPos As String
        Try
            ' Starts valid, so an empty alias passes here and is rejected only by cmdOk_Click.
            Ok = True
            sPos = edAlias.Text
            ' Each pass checks the first character's code, then drops it with Right, until the
            ' string is empty or a character fails.
            Do While Len(sPos) <> 0
                sKey1 = NTSCStr(Asc(sPos))
                ' And binds tighter than Or, so the test accepts A-Z (65-90), a-z (97-122) and
                ' underscore (95). For "Tot_1", the letters and "_" pass, but "1" (49) fails and
                ' the text is cleared.
                If NTSCInt(sKey1) >= 65 And NTSCInt(sKey1) <= 90 Or NTSCInt(sKey1) >= 97 And NTSCInt(sKey1) <= 122 Or NTSCInt(sKey1) = 95 Then
                Else
                    Ok = False
                    edAlias.Text = ""
                    Exit Do
                End If
                sPos = Microsoft.VisualBasic.Right(sPos, Len(sPos) - 1)
            Loop
            If Ok = False Then
                ' Shown once, after the loop, only when a character was rejected.
                oApp.MsgBoxErr(oApp.Tr(Me, 129191800621001139, "Nome campo risultato non è valido. Inserire solo lettere maiuscole o miniscole."))
            End If
        Catch ex As Exception
            Dim strErr As String = CLN__STD.GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Sub

    Public Overridable Sub edFormula_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles edFormula.Validated
        'Rendo minuscolo il contenuto della formula altrimenti è case sensitive
        Try
            ' Lowercasing keeps the typed text consistent with the lowercased field references
            ' that cmdFormulaAdd_Click inserts.
            edFormula.Text = edFormula.Text.ToLower
        Catch ex As Exception
            Dim strErr As String = CLN__STD.GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Sub

    Public Overridable Sub cbPerc_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbPerc.SelectedIndexChanged
        Try
            'Se cbPerc <> (T)rend, (V)alore, (R)iga, (C)olonna, abilito e svuoto la formula (ergo abililitp anche campo2 e campo operazione)
            If cbPerc.SelectedValue <> "T" And cbPerc.SelectedValue <> "V" And cbPerc.SelectedValue <> "R" And cbPerc.SelectedValue <> "C" Then
                edFormula.Enabled = True
                cbAlias2.Enabled = True 'abilitare solo se non valore (idem tipo operazione)
                cbTipo.Enabled = True
                Call CaricaValoriAlias2(False)
            Else
                edFormula.Enabled = False
                ' Clearing the text raises edFormula_EditValueChanged while the formula is already
                ' disabled.
                edFormula.Text = ""
                cbTipo.Enabled = False
                ' Rebinds cbAlias2 to the single placeholder row before the combo is disabled.
                Call CaricaValoriAlias2(True) 'cambiando la combo calcolo su trend o valore (e quindi la formula) avvio il refresh sulla combo valore 2.
                cbAlias2.Enabled = False 'disabilitare solo se valore (lasciare tipo operazione per i successivi calcoli su formula)
            End If

        Catch ex As Exception
            Dim strErr As String = CLN__STD.GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Sub

    Public Overridable Sub cbCc_tipo_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbCc_tipo.SelectedIndexChanged
        Try
            ' Any type other than Numero forces 0 decimals and locks the field. Switching back to
            ' "N" does not restore the previous count.
            GctlSetVisEnab(edCc_ndec, False)
            If Me.cbCc_tipo.SelectedValue <> "N" Then
                edCc_ndec.Text = "0"
                edCc_ndec.Enabled = False
            End If

        Catch ex As Exception
            Dim strErr As String = CLN__STD.GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Sub

    Public Overridable Sub cmdFormulaAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFormulaAdd.Click
        Try
            ' Appends the selected alias lowercased, in brackets, padded with spaces: alias "Qta"
            ' appends " [qta] ". With no selection, SelectedValue is Nothing, ToLower throws, and
            ' the error is reported without changing the text.
            edFormula.Text &= " [" & Me.cbFormulaAdd.SelectedValue.ToLower & "] "
        Catch ex As Exception
            Dim strErr As String = CLN__STD.GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Sub

    Public Overridable Sub edFormula_EditValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles edFormula.EditValueChanged
        Try
            GctlSetVisEnab(cbAlias1, False)
            GctlSetVisEnab(cbAlias2, False)
            GctlSetVisEnab(cbTipo, False)
            ' Trim makes a formula of only spaces count as empty, leaving the field and operator
            ' combos as GctlSetVisEnab set them.
            If edFormula.Text.Trim <> "" Then
                cbAlias1.Enabled = False
                cbAlias2.Enabled = False
                cbTipo.Enabled = False
            End If

        Catch ex As Exception
            Dim strErr As String = CLN__STD.GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Sub


End Class
