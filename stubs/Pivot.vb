' Stand-in for the host framework's pivot control NTSXXPIVT (in the host a wrapper of DevExpress XtraPivotGrid, which no
' registry serves) and for the enum CLE__XXPIVT.AreaCampo. Written from the module's callers: the control keeps the fields
' the form creates, computes the pivot from the DataSet the form assigns (rows and columns grouped by their fields' values,
' data fields summed, calculated fields from their [alias] formula or as a summary of a field, e.g. PercentOfRow([alias]))
' and shows it in a read-only DataGridView. A strip of field buttons above the grid lets the user move, sort, filter and hide fields.
Imports System.Globalization
Imports System.Text.RegularExpressions

Namespace SytaVan

    ''' <summary>Holder of the pivot's area numbers (the host's pivot entity).</summary>
    Public Class CLE__XXPIVT
        ''' <summary>Pivot areas. The numbers are what NTSGetArea returns and NTSSetAreaPosition and
        ''' NTSCreaColonnaPivotGridField (strPosColonna) take.</summary>
        Public Enum AreaCampo
            ''' <summary>Row area: rows grouped by the field's values.</summary>
            riga = 0
            ''' <summary>Data area: the fact columns, summed (the form reads the facts from this area).</summary>
            colonna = 1
            ''' <summary>Column area: columns grouped by the field's values.</summary>
            testata = 2
            ''' <summary>Filter area: only filters the data.</summary>
            filtro = 3
        End Enum
    End Class

    Partial Public Class NTSXXPIVT
        Inherits UserControl

        ''' <summary>Raised when the user changes a calculated field's formula in the pivot (strFormulaPrecedente holds the old one).</summary>
        Public Event NTSFieldUnboundExpressionChanged(ByVal strColonnaCalc As String, ByVal strExpressioncalc As String)

        ''' <summary>One pivot field.</summary>
        Protected Class Campo
            Public Name As String = ""
            Public FieldName As String = ""
            Public Caption As String = ""
            Public CaptionColumn As String = ""
            Public Tipo As String = ""
            Public Format As String = ""
            Public Formula As String = ""
            Public Combo As DataTable
            Public Area As CLE__XXPIVT.AreaCampo = CLE__XXPIVT.AreaCampo.riga
            Public AreaIndex As Integer
            Public Visible As Boolean = True
            Public SortDescending As Boolean
            Public FilterIncluded As Boolean
            Public FilterValues As New List(Of Object)

            Public ReadOnly Property IsCalc As Boolean
                Get
                    Return Formula <> ""
                End Get
            End Property

            ''' <summary>A formula "Kind([alias])" shows field alias summarised as the cells around it say (see RIEPILOGHI);
            ''' Riepilogo is the kind ("" for plain arithmetic), CampoRiepilogo the alias.</summary>
            Public ReadOnly Property Riepilogo As String
                Get
                    Dim m As Match = Regex.Match(Formula, "^\s*(\w+)\s*\(\s*\[([^\]]+)\]\s*\)\s*$")
                    If m.Success AndAlso RIEPILOGHI.Contains(m.Groups(1).Value) Then Return m.Groups(1).Value
                    Return ""
                End Get
            End Property

            Public ReadOnly Property CampoRiepilogo As String
                Get
                    Return Regex.Match(Formula, "\[([^\]]+)\]").Groups(1).Value.Trim
                End Get
            End Property

            Public ReadOnly Property Titolo As String
                Get
                    If CaptionColumn <> "" Then Return CaptionColumn
                    If Caption <> "" Then Return Caption
                    Return Name
                End Get
            End Property

            Public ReadOnly Property HasFilter As Boolean
                Get
                    Return FilterIncluded OrElse FilterValues.Count > 0
                End Get
            End Property
        End Class

        ''' <summary>A group of values at one level of the row or column fields.</summary>
        Protected Class Nodo
            Public Chiave As String
            Public Valore As Object
            Public Figli As New Dictionary(Of String, Nodo)
        End Class

        Protected Enum TipoVoce
            Normale
            Totale
            TotaleGenerale
        End Enum

        ''' <summary>One row (or one column) of the result: the values of its first Chiavi.Count fields.</summary>
        Protected Class Voce
            Public Chiavi As String()
            Public Valori As Object()
            Public Tipo As TipoVoce
            Public Sub New(ByVal chiavi As List(Of String), ByVal valori As List(Of Object), ByVal tipo As TipoVoce)
                Me.Chiavi = chiavi.ToArray
                Me.Valori = valori.ToArray
                Me.Tipo = tipo
            End Sub
        End Class

        ''' <summary>What a value column of the grid shows.</summary>
        Protected Class ColonnaValori
            Public Voce As Voce
            Public Campo As Campo
        End Class

        ''' <summary>Summaries a calculated field can show of one data column: percentage of the row's total, of the column's
        ''' total, change from the previous cell (in the row, along the column values; along the row values when there are
        ''' no column fields) as a percentage or as a value.</summary>
        Public Shared ReadOnly RIEPILOGHI As String() = {"PercentOfRow", "PercentOfColumn", "PercentVariation", "AbsoluteVariation"}

        Public Const TOTALE As String = "Totale"
        Public Const TOTALE_GENERALE As String = "Totale generale"

        ' --- state set by the callers ---
        Public Property dsPivt As DataSet
        Public Property bPivotHasChanges As Boolean
        Public Property strFormulaPrecedente As String = ""
        Public Property strNomeCampo As String = ""
        Public Property strLeftHeader As String = ""
        Public Property strMiddleHeader As String = ""
        Public Property strRightHeader As String = ""
        Public Property strLeftFooter As String = ""
        Public Property strMiddleFooter As String = ""
        Public Property strRightFooter As String = ""
        Public Property strNomeStampante As String = ""
        Public Property bAdattaStampaAllaPagina As Boolean
        Public Property dScalaStampa As Decimal = 1D
        ''' <summary>Table TABELLA (alias, value): the row and column fields of the cell NTSCellDoubleClick was called on.</summary>
        Public ReadOnly Property dsDoubleClick As New DataSet

        Protected oMenu As CLE__MENU
        Protected strNomeControllo As String = ""
        Protected strNomeDll As String = ""

        Protected listPivot As New List(Of Campo)
        Protected listGrid As New List(Of Campo)
        Protected tabDati As DataTable
        Protected strPrefiltro As String = ""
        Protected bCaseSensitive As Boolean = True
        Protected bSommaTotaliCalcolate As Boolean
        Protected bDisTotali As Boolean
        Protected bDisTotaliRiga As Boolean
        Protected bDisTotaliColonna As Boolean
        Protected bTotaliGenerali As Boolean = True
        Protected bComprimi As Boolean
        Protected bBestFit As Boolean
        Protected bFissaRighe As Boolean

        ' --- result of the last computation ---
        Protected campiRiga As New List(Of Campo)
        Protected campiColonna As New List(Of Campo)
        Protected campiDati As New List(Of Campo)
        Protected aggregati As New Dictionary(Of String, Decimal())
        Protected sommeCalc As New Dictionary(Of String, Decimal?())
        Protected radiceRighe As New Nodo
        Protected radiceColonne As New Nodo
        Protected vociRiga As New List(Of Voce)
        Protected colonneValori As New List(Of ColonnaValori)
        Protected nColonneRiga As Integer
        Protected tabEval As DataTable
        Protected rigaEval As DataRow

        Protected WithEvents grPivot As DataGridView
        Protected pnCampi As FlowLayoutPanel

        Public Sub New()
            grPivot = New DataGridView
            With grPivot
                .Dock = DockStyle.Fill
                .ReadOnly = True
                .AllowUserToAddRows = False
                .AllowUserToDeleteRows = False
                .AllowUserToResizeRows = False
                .AllowUserToOrderColumns = False
                .RowHeadersVisible = False
                .SelectionMode = DataGridViewSelectionMode.CellSelect
                .MultiSelect = False
                .BackgroundColor = Color.White
                .ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.AutoSize
                .ColumnHeadersDefaultCellStyle.WrapMode = DataGridViewTriState.True
            End With
            pnCampi = New FlowLayoutPanel
            With pnCampi
                .Dock = DockStyle.Top
                .AutoSize = True
                .AutoSizeMode = AutoSizeMode.GrowAndShrink
                .WrapContents = True
                .Padding = New Padding(2)
            End With
            Controls.Add(grPivot)
            Controls.Add(pnCampi)
            Dim dtt As New DataTable("TABELLA")
            dtt.Columns.Add("alias", GetType(String))
            dtt.Columns.Add("value", GetType(String))
            dsDoubleClick.Tables.Add(dtt)
        End Sub

#Region "Setup"
        Public Overridable Sub NTSSetParam(ByVal Menu As CLE__MENU, ByVal strNome As String, ByVal strDll As String, ByVal oParam As Object)
            oMenu = Menu
            strNomeControllo = strNome
            strNomeDll = strDll
        End Sub

        ''' <summary>Whether text values that differ only in case are separate groups.</summary>
        Public Overridable Sub NTSCaseSensitive(ByVal bCase As Boolean)
            bCaseSensitive = bCase
            Aggiorna()
        End Sub

        ''' <summary>True: the totals of calculated fields are the sums of their cells; False: the formula applied to the totals.</summary>
        Public Overridable Sub NTSUnboundExpression(ByVal bSommaTotali As Boolean)
            bSommaTotaliCalcolate = bSommaTotali
            Aggiorna()
        End Sub

        Public Overridable Sub NTSSetBackColor(ByVal colore As Color)
            BackColor = colore
            grPivot.BackgroundColor = colore
            grPivot.DefaultCellStyle.BackColor = colore
        End Sub

        Public Overridable Sub NTSPivotVisible(ByVal bVisibile As Boolean)
            grPivot.Visible = bVisibile
            pnCampi.Visible = bVisibile
        End Sub

        Public Overridable Sub NTSBestFit()
            bBestFit = True
            grPivot.AutoResizeColumns(DataGridViewAutoSizeColumnsMode.AllCells)
        End Sub

        Public Overridable Sub NTSWidthDefault()
            bBestFit = False
            For Each col As DataGridViewColumn In grPivot.Columns
                col.Width = 100
            Next
        End Sub

        ''' <summary>True keeps the row-field columns in place while the value columns scroll.</summary>
        Public Overridable Sub NTSHorizontalScrolling(ByVal bFissa As Boolean)
            bFissaRighe = bFissa
            For i As Integer = 0 To Math.Min(nColonneRiga, grPivot.Columns.Count) - 1
                grPivot.Columns(i).Frozen = bFissa
            Next
        End Sub
#End Region

#Region "Fields"
        Public ReadOnly Property NTSGetlistPivotCount As Integer
            Get
                Return listPivot.Count
            End Get
        End Property

        ''' <summary>Creates a field in the field list. strPosColonna is its area number (CLE__XXPIVT.AreaCampo); strVisible "S" shows it.</summary>
        Public Overridable Function NTSCreaColonnaPivotGridField(ByVal strCaption As String, ByVal strFieldName As String, ByVal strName As String,
                                                                 ByVal strPosColonna As String, ByVal strVisible As String, ByVal strTipo As String) As Boolean
            If strName = "" Then Return False
            Dim c As New Campo
            c.Caption = strCaption
            c.FieldName = If(strFieldName = "", strName, strFieldName)
            c.Name = strName
            c.Tipo = strTipo
            c.Visible = (strVisible.Trim.ToUpper = "S")
            Dim nArea As Integer
            If Integer.TryParse(strPosColonna.Trim, nArea) AndAlso [Enum].IsDefined(GetType(CLE__XXPIVT.AreaCampo), nArea) Then
                c.Area = CType(nArea, CLE__XXPIVT.AreaCampo)
            ElseIf "NQPIVL".Contains(strTipo.Trim.ToUpper) AndAlso strTipo.Trim <> "" Then
                c.Area = CLE__XXPIVT.AreaCampo.colonna
            Else
                c.Area = CLE__XXPIVT.AreaCampo.riga
            End If
            c.AreaIndex = listPivot.Where(Function(x) x.Area = c.Area).Count
            listPivot.Add(c)
            Return True
        End Function

        ''' <summary>Puts field nIndex of the field list into the pivot.</summary>
        Public Overridable Function NTSAddGridControlPivotGridField(ByVal nIndex As Integer) As Boolean
            If nIndex < 0 OrElse nIndex >= listPivot.Count Then Return False
            If Not listGrid.Contains(listPivot(nIndex)) Then listGrid.Add(listPivot(nIndex))
            Aggiorna()
            Return True
        End Function

        ''' <summary>Type, number format (e.g. "#,##0.00"), formula ([alias] arithmetic, for calculated fields), value table
        ''' (cod/val: codes shown as descriptions) and caption of field nIndex.</summary>
        Public Overridable Function NTSSetVarPivotGridField(ByVal nIndex As Integer, ByVal strTipo As String, ByVal strFormat As String, ByVal strFormula As String,
                                                            ByVal dttCombo As DataTable, ByVal strCaptionColumn As String) As Boolean
            If nIndex < 0 OrElse nIndex >= listPivot.Count Then Return False
            With listPivot(nIndex)
                .Tipo = strTipo
                .Format = strFormat
                .Formula = If(strFormula, "").Trim
                .Combo = dttCombo
                .CaptionColumn = strCaptionColumn
            End With
            Aggiorna()
            Return True
        End Function

        Public Overridable Sub NTSSvuotaListaPivot()
            listPivot.Clear()
        End Sub

        Public Overridable Sub NTSSvuotaPivotGridField()
            listGrid.Clear()
            Aggiorna()
        End Sub

        Public Overridable Sub NTSSvuotaListaPivotColonneCalc()
            listPivot.RemoveAll(Function(x) x.IsCalc)
        End Sub

        Public Overridable Sub NTSSvuotaPivotGridFieldColonneCalc()
            listGrid.RemoveAll(Function(x) x.IsCalc)
            Aggiorna()
        End Sub

        ''' <summary>Returns True when the pivot has a field with that name; bPresente tells the same for the formula check.</summary>
        Public Overridable Function NTSIsExistDataField(ByVal strName As String, ByRef bPresente As Boolean) As Boolean
            bPresente = CercaCampo(strName) IsNot Nothing
            Return bPresente
        End Function

        Public Overridable Function NTSGetName(ByVal nIndex As Integer) As String
            Return listPivot(nIndex).Name
        End Function

        Public Overridable Function NTSGetVisible(ByVal nIndex As Integer) As Boolean
            Return listPivot(nIndex).Visible
        End Function

        Public Overridable Function NTSGetArea(ByVal nIndex As Integer) As Integer
            Return CInt(listPivot(nIndex).Area)
        End Function

        Public Overridable Function NTSGetAreaIndex(ByVal nIndex As Integer) As Integer
            Return listPivot(nIndex).AreaIndex
        End Function

        ''' <summary>True when the field is sorted descending.</summary>
        Public Overridable Function NTSGetSortOrder(ByVal nIndex As Integer) As Boolean
            Return listPivot(nIndex).SortDescending
        End Function

        Public Overridable Function NTSGetFilterValuesHasFilter(ByVal nIndex As Integer) As Boolean
            Return listPivot(nIndex).HasFilter
        End Function

        ''' <summary>True when the field's filter lists the values to keep (False: the values to drop).</summary>
        Public Overridable Function NTSGetFilterValuesLenghtIncluded(ByVal nIndex As Integer) As Boolean
            Return listPivot(nIndex).FilterIncluded
        End Function

        ''' <summary>The field's filter values as invariant strings: the kept values when bIncluded, else the dropped ones
        ''' (the other list is worked out from the data).</summary>
        Public Overridable Function NTSGetFilterValuesValuesEx(ByVal nIndex As Integer, ByVal bIncluded As Boolean) As List(Of String)
            Dim c As Campo = listPivot(nIndex)
            Dim valori As List(Of Object) = c.FilterValues
            If bIncluded <> c.FilterIncluded Then
                Dim chiavi As HashSet(Of String) = ChiaviFiltro(c)
                valori = ValoriDistinti(c).Where(Function(v) Not chiavi.Contains(Chiave(v))).ToList
            End If
            Return valori.Select(Function(v) TestoInvariante(v)).ToList
        End Function

        ''' <summary>Moves a field to area strArea (a CLE__XXPIVT.AreaCampo number) at position nIndex.</summary>
        Public Overridable Sub NTSSetAreaPosition(ByVal strName As String, ByVal strArea As String, ByVal nIndex As Integer)
            Dim c As Campo = CercaCampo(strName)
            Dim nArea As Integer
            If c Is Nothing OrElse Not Integer.TryParse(strArea.Trim, nArea) Then Return
            If Not [Enum].IsDefined(GetType(CLE__XXPIVT.AreaCampo), nArea) Then Return
            SpostaCampo(c, CType(nArea, CLE__XXPIVT.AreaCampo), nIndex)
        End Sub

        Public Overridable Sub NTSSetSortOrder(ByVal strName As String, ByVal bDescending As Boolean)
            Dim c As Campo = CercaCampo(strName)
            If c Is Nothing Then Return
            c.SortDescending = bDescending
            Modificato()
        End Sub

        Public Overridable Sub NTSSetVisible(ByVal strName As String, ByVal bVisible As Boolean)
            Dim c As Campo = CercaCampo(strName)
            If c Is Nothing Then Return
            c.Visible = bVisible
            Modificato()
        End Sub

        Public Overridable Sub NTSSetFilterValuesFilterTypeIncluded(ByVal strName As String, ByVal bIncluded As Boolean)
            Dim c As Campo = CercaCampo(strName)
            If c Is Nothing Then Return
            c.FilterIncluded = bIncluded
            Modificato()
        End Sub

        ''' <summary>Adds a value to the field's filter; strValue is converted to the type named strTipo (e.g. "System.Decimal").</summary>
        Public Overridable Sub NTSSetFilterValuesValues(ByVal strName As String, ByVal strValue As String, ByVal strTipo As String)
            Dim c As Campo = CercaCampo(strName)
            If c Is Nothing Then Return
            Dim tipo As Type = Nothing
            If strTipo <> "" Then tipo = If(Type.GetType(strTipo), Type.GetType("System." & strTipo))
            Dim valore As Object = strValue
            If tipo IsNot Nothing Then
                Try
                    valore = Convert.ChangeType(strValue, tipo, CultureInfo.InvariantCulture)
                Catch ex As Exception
                    valore = strValue
                End Try
            End If
            c.FilterValues.Add(valore)
            Modificato()
        End Sub

        ''' <summary>A DataColumn expression that the source rows must satisfy ("" = none).</summary>
        Public Overridable Sub NTSSetPrefilter(ByVal strFiltro As String)
            strPrefiltro = If(strFiltro, "")
            Aggiorna()
        End Sub

        ''' <summary>Swaps the row and column areas.</summary>
        Public Overridable Sub NTSInvertiRigCol()
            For Each c As Campo In listPivot
                If c.Area = CLE__XXPIVT.AreaCampo.riga Then
                    c.Area = CLE__XXPIVT.AreaCampo.testata
                ElseIf c.Area = CLE__XXPIVT.AreaCampo.testata Then
                    c.Area = CLE__XXPIVT.AreaCampo.riga
                End If
            Next
            Modificato()
        End Sub
#End Region

#Region "Totals and expansion"
        Public Overridable Sub NTSDisattivaTotali(ByVal bDisattiva As Boolean)
            bDisTotali = bDisattiva
            Aggiorna()
        End Sub

        Public Overridable Sub NTSDisattivaTotaliRiga(ByVal bDisattiva As Boolean)
            bDisTotaliRiga = bDisattiva
            Aggiorna()
        End Sub

        Public Overridable Sub NTSDisattivaTotaliColonna(ByVal bDisattiva As Boolean)
            bDisTotaliColonna = bDisattiva
            Aggiorna()
        End Sub

        Public Overridable Sub NTSSetGrandTotals(ByVal bMostra As Boolean)
            bTotaliGenerali = bMostra
            Aggiorna()
        End Sub

        ''' <summary>Shows only the first level of the row and column fields.</summary>
        Public Overridable Sub NTSCollapseAll()
            bComprimi = True
            Aggiorna()
        End Sub

        Public Overridable Sub NTSExpandAll()
            bComprimi = False
            Aggiorna()
        End Sub
#End Region

#Region "Data"
        ''' <summary>Computes the pivot from the first table of dsPivt.</summary>
        Public Overridable Sub NTSAssegnaDatiAPivot()
            If dsPivt Is Nothing OrElse dsPivt.Tables.Count = 0 Then
                tabDati = Nothing
            Else
                tabDati = dsPivt.Tables(0)
            End If
            Aggiorna()
        End Sub

        Public Overridable Sub NTSRimuoviDatiAPivot()
            tabDati = Nothing
            Aggiorna()
        End Sub

        Public Overridable Function NTSIsPivotCaricata() As Boolean
            Return tabDati IsNot Nothing AndAlso listGrid.Count > 0
        End Function

        ''' <summary>Data field (alias) of the focused cell, "" when the focus is not on a value.</summary>
        Public Overridable Function NTSGetFocusedCellDataField() As String
            Dim cv As ColonnaValori = ColonnaCorrente()
            If cv Is Nothing Then Return ""
            Return cv.Campo.Name
        End Function

        ''' <summary>Value of the focused cell (Nothing when empty or not a value cell).</summary>
        Public Overridable Function NTSGetFocusedCellValue() As Object
            If ColonnaCorrente() Is Nothing Then Return Nothing
            Dim v As Object = grPivot.CurrentCell.Value
            If IsDBNull(v) Then Return Nothing
            Return v
        End Function

        ''' <summary>Fills dsDoubleClick.Tables("TABELLA") with alias and value of the row and column fields of the focused cell.</summary>
        Public Overridable Sub NTSCellDoubleClick()
            Dim dtt As DataTable = dsDoubleClick.Tables("TABELLA")
            dtt.Rows.Clear()
            Dim cv As ColonnaValori = ColonnaCorrente()
            If cv Is Nothing Then Return
            Dim vr As Voce = vociRiga(grPivot.CurrentCell.RowIndex)
            For i As Integer = 0 To vr.Chiavi.Length - 1
                dtt.Rows.Add(campiRiga(i).FieldName, TestoValore(vr.Valori(i)))
            Next
            For i As Integer = 0 To cv.Voce.Chiavi.Length - 1
                dtt.Rows.Add(campiColonna(i).FieldName, TestoValore(cv.Voce.Valori(i)))
            Next
        End Sub

        ''' <summary>Grand total of data field strName, as text.</summary>
        Public Overridable Function NTSGetCellValueByDataField(ByVal strName As String, ByRef strValue As String) As Boolean
            Dim c As Campo = campiDati.FirstOrDefault(Function(x) String.Equals(x.Name, strName, StringComparison.OrdinalIgnoreCase) OrElse
                                                          String.Equals(x.FieldName, strName, StringComparison.OrdinalIgnoreCase))
            If c Is Nothing Then Return False
            Dim v As Decimal? = ValoreCella(New String() {}, New Object() {}, New String() {}, New Object() {}, c)
            If Not v.HasValue Then Return False
            strValue = v.Value.ToString
            Return True
        End Function

        ''' <summary>The pivot for the chart: table RIGHE (column 0 "righe" = row label, "grantotal" = grand-total row) and table
        ''' PIVOT0 (one column per data field, named as the field, with the row totals), row by row.</summary>
        Public Overridable Sub NTSGetCellsValue(ByRef ds As DataSet)
            ds = New DataSet
            Dim righe As DataTable = ds.Tables.Add("RIGHE")
            righe.Columns.Add("righe", GetType(String))
            righe.Columns.Add("grantotal", GetType(Boolean))
            Dim pivot As DataTable = ds.Tables.Add("PIVOT0")
            For Each c As Campo In campiDati
                If Not pivot.Columns.Contains(c.Name) Then pivot.Columns.Add(c.Name, GetType(Decimal))
            Next
            If tabDati Is Nothing Then Return
            Dim voci As New List(Of Voce)
            CostruisciVoci(radiceRighe, campiRiga, New List(Of String), New List(Of Object), voci, False, False)
            If campiRiga.Count = 0 OrElse bTotaliGenerali Then voci.Add(New Voce(New List(Of String), New List(Of Object), TipoVoce.TotaleGenerale))
            For Each vr As Voce In voci
                Dim etichetta As String
                If vr.Tipo = TipoVoce.TotaleGenerale Then
                    etichetta = If(campiRiga.Count = 0, TOTALE, TOTALE_GENERALE)
                Else
                    etichetta = String.Join(" / ", Enumerable.Range(0, vr.Valori.Length).Select(Function(i) TestoCampo(vr.Valori(i), campiRiga(i))))
                End If
                righe.Rows.Add(etichetta, vr.Tipo = TipoVoce.TotaleGenerale AndAlso campiRiga.Count > 0)
                Dim r As DataRow = pivot.NewRow
                For Each c As Campo In campiDati
                    Dim v As Decimal? = ValoreCella(vr.Chiavi, vr.Valori, New String() {}, New Object() {}, c)
                    If v.HasValue Then r(c.Name) = v.Value
                Next
                pivot.Rows.Add(r)
            Next
        End Sub
#End Region

#Region "Computation"
        Protected Overridable Function CercaCampo(ByVal strName As String) As Campo
            Dim c As Campo = listPivot.FirstOrDefault(Function(x) String.Equals(x.Name, strName, StringComparison.OrdinalIgnoreCase))
            If c Is Nothing Then c = listPivot.FirstOrDefault(Function(x) String.Equals(x.FieldName, strName, StringComparison.OrdinalIgnoreCase))
            Return c
        End Function

        ''' <summary>Moves c to area at position nIndex and renumbers the fields of the areas involved.</summary>
        Protected Overridable Sub SpostaCampo(ByVal c As Campo, ByVal area As CLE__XXPIVT.AreaCampo, ByVal nIndex As Integer)
            Dim vecchia As CLE__XXPIVT.AreaCampo = c.Area
            Dim altri As List(Of Campo) = listPivot.Where(Function(x) x.Area = area AndAlso x IsNot c).OrderBy(Function(x) x.AreaIndex).ToList
            altri.Insert(Math.Max(0, Math.Min(nIndex, altri.Count)), c)
            c.Area = area
            For i As Integer = 0 To altri.Count - 1
                altri(i).AreaIndex = i
            Next
            If vecchia <> area Then
                Dim resto As List(Of Campo) = listPivot.Where(Function(x) x.Area = vecchia).OrderBy(Function(x) x.AreaIndex).ToList
                For i As Integer = 0 To resto.Count - 1
                    resto(i).AreaIndex = i
                Next
            End If
            Modificato()
        End Sub

        ''' <summary>A layout change: marks the pivot as changed and recomputes it.</summary>
        Protected Overridable Sub Modificato()
            bPivotHasChanges = True
            Aggiorna()
        End Sub

        Protected Shared Function IsNumerico(ByVal t As Type) As Boolean
            Select Case Type.GetTypeCode(t)
                Case TypeCode.Byte, TypeCode.SByte, TypeCode.Int16, TypeCode.UInt16, TypeCode.Int32, TypeCode.UInt32,
                     TypeCode.Int64, TypeCode.UInt64, TypeCode.Single, TypeCode.Double, TypeCode.Decimal
                    Return True
            End Select
            Return False
        End Function

        ''' <summary>Grouping key of a value: equal values (1.5 and 1.50, and text differing in case when not case-sensitive) give the same key.</summary>
        Protected Overridable Function Chiave(ByVal v As Object) As String
            If v Is Nothing OrElse IsDBNull(v) Then Return ChrW(0)
            If IsNumerico(v.GetType) Then
                Try
                    Dim s As String = Convert.ToDecimal(v).ToString(CultureInfo.InvariantCulture)
                    If s.Contains(".") Then s = s.TrimEnd("0"c).TrimEnd("."c)
                    Return s
                Catch ex As OverflowException
                    Return Convert.ToDouble(v).ToString("R", CultureInfo.InvariantCulture)
                End Try
            End If
            If TypeOf v Is Date Then Return CDate(v).ToString("o", CultureInfo.InvariantCulture)
            Dim t As String = Convert.ToString(v, CultureInfo.InvariantCulture)
            If Not bCaseSensitive Then t = t.ToUpperInvariant
            Return t
        End Function

        Protected Shared Function TestoInvariante(ByVal v As Object) As String
            If v Is Nothing OrElse IsDBNull(v) Then Return ""
            If TypeOf v Is Date Then Return CDate(v).ToString("o", CultureInfo.InvariantCulture)
            Return Convert.ToString(v, CultureInfo.InvariantCulture)
        End Function

        Protected Shared Function TestoValore(ByVal v As Object) As String
            If v Is Nothing OrElse IsDBNull(v) Then Return ""
            Return Convert.ToString(v)
        End Function

        ''' <summary>How a row or column value is shown: its description from the field's cod/val table when there is one.</summary>
        Protected Overridable Function TestoCampo(ByVal v As Object, ByVal c As Campo) As String
            If v Is Nothing OrElse IsDBNull(v) Then Return ""
            If c.Combo IsNot Nothing AndAlso c.Combo.Columns.Contains("cod") AndAlso c.Combo.Columns.Contains("val") Then
                Dim k As String = Chiave(v)
                For Each r As DataRow In c.Combo.Rows
                    If Chiave(r("cod")) = k OrElse Convert.ToString(r("cod")) = Convert.ToString(v) Then Return Convert.ToString(r("val"))
                Next
            End If
            If TypeOf v Is Date AndAlso CDate(v).TimeOfDay = TimeSpan.Zero Then Return CDate(v).ToShortDateString
            Return Convert.ToString(v)
        End Function

        ''' <summary>The field's filter values converted to the data column's type, as keys.</summary>
        Protected Overridable Function ChiaviFiltro(ByVal c As Campo) As HashSet(Of String)
            Dim chiavi As New HashSet(Of String)
            Dim tipo As Type = Nothing
            If tabDati IsNot Nothing AndAlso tabDati.Columns.Contains(c.FieldName) Then tipo = tabDati.Columns(c.FieldName).DataType
            For Each v As Object In c.FilterValues
                Dim valore As Object = v
                If tipo IsNot Nothing AndAlso v IsNot Nothing AndAlso v.GetType IsNot tipo Then
                    Try
                        valore = Convert.ChangeType(v, tipo, CultureInfo.InvariantCulture)
                    Catch ex As Exception
                        valore = v
                    End Try
                End If
                chiavi.Add(Chiave(valore))
            Next
            Return chiavi
        End Function

        ''' <summary>Source rows after the prefilter.</summary>
        Protected Overridable Function RigheSorgente() As DataRow()
            If tabDati Is Nothing Then Return New DataRow() {}
            If strPrefiltro.Trim = "" Then Return tabDati.Select()
            Return tabDati.Select(strPrefiltro)
        End Function

        ''' <summary>The distinct values of a field in the source rows (after the prefilter), sorted.</summary>
        Protected Overridable Function ValoriDistinti(ByVal c As Campo) As List(Of Object)
            Dim valori As New Dictionary(Of String, Object)
            If tabDati Is Nothing OrElse Not tabDati.Columns.Contains(c.FieldName) Then Return New List(Of Object)
            For Each r As DataRow In RigheSorgente()
                Dim k As String = Chiave(r(c.FieldName))
                If Not valori.ContainsKey(k) Then valori.Add(k, r(c.FieldName))
            Next
            Dim lista As List(Of Object) = valori.Values.ToList
            lista.Sort(AddressOf Confronta)
            Return lista
        End Function

        Protected Overridable Function Confronta(ByVal a As Object, ByVal b As Object) As Integer
            Dim na As Boolean = a Is Nothing OrElse IsDBNull(a)
            Dim nb As Boolean = b Is Nothing OrElse IsDBNull(b)
            If na OrElse nb Then Return If(na, 0, 1) - If(nb, 0, 1)
            If IsNumerico(a.GetType) AndAlso IsNumerico(b.GetType) Then Return Convert.ToDouble(a).CompareTo(Convert.ToDouble(b))
            If TypeOf a Is String OrElse TypeOf b Is String Then
                Return String.Compare(Convert.ToString(a), Convert.ToString(b), If(bCaseSensitive, StringComparison.CurrentCulture, StringComparison.CurrentCultureIgnoreCase))
            End If
            If a.GetType Is b.GetType AndAlso TypeOf a Is IComparable Then Return CType(a, IComparable).CompareTo(b)
            Return String.Compare(Convert.ToString(a), Convert.ToString(b), StringComparison.CurrentCulture)
        End Function

        Protected Shared Function IdPercorso(ByVal chiavi As IEnumerable(Of String)) As String
            Return chiavi.Count & ":" & String.Join(ChrW(1), chiavi)
        End Function

        ''' <summary>Recomputes the pivot and shows it (empty when no data is assigned).</summary>
        Protected Overridable Sub Aggiorna()
            campiRiga.Clear()
            campiColonna.Clear()
            campiDati.Clear()
            aggregati.Clear()
            sommeCalc.Clear()
            radiceRighe = New Nodo
            radiceColonne = New Nodo
            vociRiga.Clear()
            colonneValori.Clear()
            If tabDati IsNot Nothing Then Calcola()
            Mostra()
            AggiornaStrisciaCampi()
        End Sub

        ''' <summary>Groups the filtered source rows by the row and column fields and sums every column at every level of both.</summary>
        Protected Overridable Sub Calcola()
            Dim attivi As List(Of Campo) = listGrid.Where(Function(x) x.Visible).OrderBy(Function(x) x.AreaIndex).ToList
            Dim esiste = Function(x As Campo) tabDati.Columns.Contains(x.FieldName)
            campiRiga.AddRange(attivi.Where(Function(x) x.Area = CLE__XXPIVT.AreaCampo.riga AndAlso esiste(x) AndAlso Not x.IsCalc))
            campiColonna.AddRange(attivi.Where(Function(x) x.Area = CLE__XXPIVT.AreaCampo.testata AndAlso esiste(x) AndAlso Not x.IsCalc))
            campiDati.AddRange(attivi.Where(Function(x) x.Area = CLE__XXPIVT.AreaCampo.colonna AndAlso (esiste(x) OrElse x.IsCalc)))
            PreparaValutazione()

            ' value filters of the visible fields, in any area
            Dim filtri As New List(Of KeyValuePair(Of Campo, HashSet(Of String)))
            For Each c As Campo In attivi
                If c.HasFilter AndAlso esiste(c) AndAlso Not c.IsCalc Then filtri.Add(New KeyValuePair(Of Campo, HashSet(Of String))(c, ChiaviFiltro(c)))
            Next

            Dim nColonne As Integer = tabDati.Columns.Count
            Dim nR As Integer = campiRiga.Count
            Dim nC As Integer = campiColonna.Count
            Dim foglie As New Dictionary(Of String, Object())
            For Each r As DataRow In RigheSorgente()
                Dim tenuta As Boolean = True
                For Each f As KeyValuePair(Of Campo, HashSet(Of String)) In filtri
                    If f.Value.Contains(Chiave(r(f.Key.FieldName))) <> f.Key.FilterIncluded Then
                        tenuta = False
                        Exit For
                    End If
                Next
                If Not tenuta Then Continue For

                Dim kr(nR - 1) As String, vr(nR - 1) As Object, kc(nC - 1) As String, vc(nC - 1) As Object
                Dim nodo As Nodo = radiceRighe
                For i As Integer = 0 To nR - 1
                    vr(i) = r(campiRiga(i).FieldName)
                    kr(i) = Chiave(vr(i))
                    nodo = Figlio(nodo, kr(i), vr(i))
                Next
                nodo = radiceColonne
                For i As Integer = 0 To nC - 1
                    vc(i) = r(campiColonna(i).FieldName)
                    kc(i) = Chiave(vc(i))
                    nodo = Figlio(nodo, kc(i), vc(i))
                Next
                For lr As Integer = 0 To nR
                    Dim idR As String = IdPercorso(kr.Take(lr))
                    For lc As Integer = 0 To nC
                        Dim id As String = idR & "|" & IdPercorso(kc.Take(lc))
                        Dim somme As Decimal() = Nothing
                        If Not aggregati.TryGetValue(id, somme) Then
                            ReDim somme(2 * nColonne - 1)
                            aggregati.Add(id, somme)
                        End If
                        For j As Integer = 0 To nColonne - 1
                            Dim v As Object = r(j)
                            If IsDBNull(v) Then Continue For
                            somme(nColonne + j) += 1
                            If IsNumerico(tabDati.Columns(j).DataType) Then somme(j) += Convert.ToDecimal(v)
                        Next
                        If lr = nR AndAlso lc = nC AndAlso Not foglie.ContainsKey(id) Then foglie.Add(id, New Object() {kr, vr, kc, vc})
                    Next
                Next
            Next

            ' totals of calculated fields as sums of their cells
            If bSommaTotaliCalcolate AndAlso campiDati.Any(Function(x) x.IsCalc) Then
                For Each foglia As Object() In foglie.Values
                    Dim kr As String() = CType(foglia(0), String()), vr As Object() = CType(foglia(1), Object())
                    Dim kc As String() = CType(foglia(2), String()), vc As Object() = CType(foglia(3), Object())
                    Dim valori(campiDati.Count - 1) As Decimal?
                    For i As Integer = 0 To campiDati.Count - 1
                        If campiDati(i).IsCalc Then valori(i) = ValoreCalc(kr, vr, kc, vc, campiDati(i))
                    Next
                    For lr As Integer = 0 To nR
                        For lc As Integer = 0 To nC
                            Dim id As String = IdPercorso(kr.Take(lr)) & "|" & IdPercorso(kc.Take(lc))
                            Dim somme As Decimal?() = Nothing
                            If Not sommeCalc.TryGetValue(id, somme) Then
                                ReDim somme(campiDati.Count - 1)
                                sommeCalc.Add(id, somme)
                            End If
                            For i As Integer = 0 To campiDati.Count - 1
                                If valori(i).HasValue Then somme(i) = somme(i).GetValueOrDefault + valori(i).Value
                            Next
                        Next
                    Next
                Next
            End If

            CostruisciVoci(radiceRighe, campiRiga, New List(Of String), New List(Of Object), vociRiga, bComprimi, Not (bDisTotali OrElse bDisTotaliRiga))
            If nR = 0 OrElse bTotaliGenerali Then vociRiga.Add(New Voce(New List(Of String), New List(Of Object), TipoVoce.TotaleGenerale))
            Dim vociColonna As New List(Of Voce)
            CostruisciVoci(radiceColonne, campiColonna, New List(Of String), New List(Of Object), vociColonna, bComprimi, Not (bDisTotali OrElse bDisTotaliColonna))
            If nC = 0 OrElse bTotaliGenerali Then vociColonna.Add(New Voce(New List(Of String), New List(Of Object), TipoVoce.TotaleGenerale))
            For Each vc As Voce In vociColonna
                For Each c As Campo In campiDati
                    colonneValori.Add(New ColonnaValori With {.Voce = vc, .Campo = c})
                Next
            Next
        End Sub

        Protected Shared Function Figlio(ByVal nodo As Nodo, ByVal k As String, ByVal v As Object) As Nodo
            Dim f As Nodo = Nothing
            If Not nodo.Figli.TryGetValue(k, f) Then
                f = New Nodo With {.Chiave = k, .Valore = v}
                nodo.Figli.Add(k, f)
            End If
            Return f
        End Function

        ''' <summary>Lists the rows (or columns) under nodo in sort order: groups, then their total when bTotali.</summary>
        Protected Overridable Sub CostruisciVoci(ByVal nodo As Nodo, ByVal campi As List(Of Campo), ByVal chiavi As List(Of String), ByVal valori As List(Of Object),
                                               ByVal voci As List(Of Voce), ByVal bSoloPrimoLivello As Boolean, ByVal bTotali As Boolean)
            Dim livello As Integer = chiavi.Count
            If livello >= campi.Count Then Return
            Dim figli As List(Of Nodo) = nodo.Figli.Values.ToList
            figli.Sort(Function(a, b) Confronta(a.Valore, b.Valore))
            If campi(livello).SortDescending Then figli.Reverse()
            For Each f As Nodo In figli
                chiavi.Add(f.Chiave)
                valori.Add(f.Valore)
                If livello + 1 = campi.Count OrElse bSoloPrimoLivello Then
                    voci.Add(New Voce(chiavi, valori, TipoVoce.Normale))
                Else
                    CostruisciVoci(f, campi, chiavi, valori, voci, bSoloPrimoLivello, bTotali)
                    If bTotali Then voci.Add(New Voce(chiavi, valori, TipoVoce.Totale))
                End If
                chiavi.RemoveAt(livello)
                valori.RemoveAt(livello)
            Next
        End Sub

        ''' <summary>A one-row table with a column per source column and an expression column per calculated field.</summary>
        Protected Overridable Sub PreparaValutazione()
            tabEval = New DataTable
            For Each col As DataColumn In tabDati.Columns
                tabEval.Columns.Add(col.ColumnName, If(IsNumerico(col.DataType), GetType(Double), GetType(String)))
            Next
            Dim calc As List(Of Campo) = campiDati.Where(Function(x) x.IsCalc AndAlso Not tabEval.Columns.Contains(x.Name)).ToList
            ' a formula may use another calculated field: retry those that failed until nothing more can be added
            Dim aggiunto As Boolean = True
            While aggiunto AndAlso calc.Count > 0
                aggiunto = False
                For Each c As Campo In calc.ToList
                    Try
                        tabEval.Columns.Add(c.Name, GetType(Double), c.Formula)
                        calc.Remove(c)
                        aggiunto = True
                    Catch ex As Exception
                        If tabEval.Columns.Contains(c.Name) Then tabEval.Columns.Remove(c.Name)
                    End Try
                Next
            End While
            rigaEval = tabEval.NewRow
            tabEval.Rows.Add(rigaEval)
        End Sub

        ''' <summary>Formula of calculated field c over the sums of a cell; vr and vc are the cell's row and column values.</summary>
        Protected Overridable Function Valuta(ByVal somme As Decimal(), ByVal vr As Object(), ByVal vc As Object(), ByVal c As Campo) As Decimal?
            If Not tabEval.Columns.Contains(c.Name) OrElse tabEval.Columns(c.Name).Expression = "" Then Return Nothing
            Try
                Dim n As Integer = tabDati.Columns.Count
                For j As Integer = 0 To n - 1
                    If IsNumerico(tabDati.Columns(j).DataType) Then
                        rigaEval(j) = CDbl(somme(j))
                    Else
                        rigaEval(j) = DBNull.Value
                    End If
                Next
                For i As Integer = 0 To vr.Length - 1
                    If Not IsNumerico(tabDati.Columns(campiRiga(i).FieldName).DataType) Then rigaEval(campiRiga(i).FieldName) = TestoValore(vr(i))
                Next
                For i As Integer = 0 To vc.Length - 1
                    If Not IsNumerico(tabDati.Columns(campiColonna(i).FieldName).DataType) Then rigaEval(campiColonna(i).FieldName) = TestoValore(vc(i))
                Next
                Dim v As Object = rigaEval(c.Name)
                If IsDBNull(v) Then Return Nothing
                Dim d As Double = CDbl(v)
                If Double.IsNaN(d) OrElse Double.IsInfinity(d) Then Return Nothing
                Return CDec(d)
            Catch ex As Exception
                Return Nothing
            End Try
        End Function

        ''' <summary>Value of data field c in the cell of row values kr/vr and column values kc/vc (Nothing when the cell has no data).</summary>
        Protected Overridable Function ValoreCella(ByVal kr As String(), ByVal vr As Object(), ByVal kc As String(), ByVal vc As Object(), ByVal c As Campo) As Decimal?
            Dim id As String = IdPercorso(kr) & "|" & IdPercorso(kc)
            Dim somme As Decimal() = Nothing
            If Not aggregati.TryGetValue(id, somme) Then Return Nothing
            If c.IsCalc Then
                If bSommaTotaliCalcolate AndAlso (kr.Length < campiRiga.Count OrElse kc.Length < campiColonna.Count) Then
                    Dim sc As Decimal?() = Nothing
                    If sommeCalc.TryGetValue(id, sc) Then Return sc(campiDati.IndexOf(c))
                    Return Nothing
                End If
                Return ValoreCalc(kr, vr, kc, vc, c)
            End If
            Dim j As Integer = tabDati.Columns.IndexOf(c.FieldName)
            If IsNumerico(tabDati.Columns(j).DataType) Then Return somme(j)
            Return somme(tabDati.Columns.Count + j)
        End Function

        ''' <summary>Value of calculated field c in a cell: its summary (Riepilogo) or its formula over the cell's sums.</summary>
        Protected Overridable Function ValoreCalc(ByVal kr As String(), ByVal vr As Object(), ByVal kc As String(), ByVal vc As Object(), ByVal c As Campo) As Decimal?
            If c.Riepilogo = "" Then Return Valuta(aggregati(IdPercorso(kr) & "|" & IdPercorso(kc)), vr, vc, c)
            Dim v As Decimal? = Somma(kr, kc, c.CampoRiepilogo)
            If Not v.HasValue Then Return Nothing
            Dim d As Decimal? = Nothing
            Select Case c.Riepilogo
                Case "PercentOfRow"
                    d = Somma(kr, New String() {}, c.CampoRiepilogo)
                Case "PercentOfColumn"
                    d = Somma(New String() {}, kc, c.CampoRiepilogo)
                Case Else
                    Dim p As Decimal? = Nothing
                    If kc.Length > 0 Then
                        Dim k As String = Precedente(radiceColonne, campiColonna, kc)
                        If k IsNot Nothing Then p = Somma(kr, kc.Take(kc.Length - 1).Concat({k}).ToArray, c.CampoRiepilogo)
                    ElseIf campiColonna.Count = 0 AndAlso kr.Length > 0 Then
                        Dim k As String = Precedente(radiceRighe, campiRiga, kr)
                        If k IsNot Nothing Then p = Somma(kr.Take(kr.Length - 1).Concat({k}).ToArray, kc, c.CampoRiepilogo)
                    End If
                    If Not p.HasValue Then Return Nothing
                    If c.Riepilogo = "AbsoluteVariation" Then Return v.Value - p.Value
                    d = Math.Abs(p.Value)
                    v = v.Value - p.Value
            End Select
            If Not d.HasValue OrElse d.Value = 0 Then Return Nothing
            Return v.Value * 100D / d.Value
        End Function

        ''' <summary>Sum of numeric column strAlias in the cell of row keys kr and column keys kc (Nothing when the cell has no data).</summary>
        Protected Overridable Function Somma(ByVal kr As String(), ByVal kc As String(), ByVal strAlias As String) As Decimal?
            Dim somme As Decimal() = Nothing
            Dim j As Integer = tabDati.Columns.IndexOf(strAlias)
            If j < 0 OrElse Not IsNumerico(tabDati.Columns(j).DataType) Then Return Nothing
            If Not aggregati.TryGetValue(IdPercorso(kr) & "|" & IdPercorso(kc), somme) Then Return Nothing
            Return somme(j)
        End Function

        ''' <summary>Key of the value shown before the last of chiavi among its siblings (Nothing for the first).</summary>
        Protected Overridable Function Precedente(ByVal radice As Nodo, ByVal campi As List(Of Campo), ByVal chiavi As String()) As String
            Dim nodo As Nodo = radice
            For i As Integer = 0 To chiavi.Length - 2
                nodo = nodo.Figli(chiavi(i))
            Next
            Dim figli As List(Of Nodo) = nodo.Figli.Values.ToList
            figli.Sort(Function(a, b) Confronta(a.Valore, b.Valore))
            If campi(chiavi.Length - 1).SortDescending Then figli.Reverse()
            Dim n As Integer = figli.FindIndex(Function(f) f.Chiave = chiavi(chiavi.Length - 1))
            If n <= 0 Then Return Nothing
            Return figli(n - 1).Chiave
        End Function
#End Region

#Region "Display"
        Protected Overridable Function ColonnaCorrente() As ColonnaValori
            Dim cella As DataGridViewCell = grPivot.CurrentCell
            If cella Is Nothing OrElse tabDati Is Nothing Then Return Nothing
            Dim i As Integer = cella.ColumnIndex - nColonneRiga
            If i < 0 OrElse i >= colonneValori.Count OrElse cella.RowIndex >= vociRiga.Count Then Return Nothing
            Return colonneValori(i)
        End Function

        Protected Overridable Function FormatoNumero(ByVal c As Campo) As String
            If c.Format.Contains("0") OrElse c.Format.Contains("#") Then Return c.Format
            If Not c.IsCalc AndAlso tabDati.Columns.Contains(c.FieldName) Then
                Select Case Type.GetTypeCode(tabDati.Columns(c.FieldName).DataType)
                    Case TypeCode.Single, TypeCode.Double, TypeCode.Decimal
                    Case Else
                        Return "#,##0"
                End Select
            End If
            Return "#,##0.00"
        End Function

        Protected Overridable Function TestoVoce(ByVal v As Voce, ByVal campi As List(Of Campo), ByVal i As Integer) As String
            If v.Tipo = TipoVoce.TotaleGenerale Then Return If(i = 0, If(campi.Count = 0, TOTALE, TOTALE_GENERALE), "")
            If i >= v.Valori.Length Then Return ""
            Dim s As String = TestoCampo(v.Valori(i), campi(i))
            If v.Tipo = TipoVoce.Totale AndAlso i = v.Valori.Length - 1 Then s &= " " & TOTALE
            Return s
        End Function

        Protected Overridable Sub Mostra()
            grPivot.SuspendLayout()
            grPivot.Rows.Clear()
            grPivot.Columns.Clear()
            nColonneRiga = 0
            If tabDati Is Nothing Then
                grPivot.ResumeLayout()
                Return
            End If
            nColonneRiga = Math.Max(1, campiRiga.Count)
            Dim grassetto As New Font(grPivot.Font, FontStyle.Bold)
            For i As Integer = 0 To nColonneRiga - 1
                Dim col As New DataGridViewTextBoxColumn
                col.HeaderText = If(i < campiRiga.Count, campiRiga(i).Titolo, "")
                col.SortMode = DataGridViewColumnSortMode.NotSortable
                col.FillWeight = 1
                col.Frozen = bFissaRighe
                col.DefaultCellStyle.BackColor = SystemColors.Control
                grPivot.Columns.Add(col)
            Next
            For Each cv As ColonnaValori In colonneValori
                Dim righeTitolo As New List(Of String)
                For i As Integer = 0 To Math.Max(cv.Voce.Valori.Length, 1) - 1
                    If cv.Voce.Tipo = TipoVoce.TotaleGenerale AndAlso campiColonna.Count = 0 Then Exit For
                    righeTitolo.Add(TestoVoce(cv.Voce, campiColonna, i))
                Next
                If campiDati.Count > 1 OrElse campiColonna.Count = 0 Then righeTitolo.Add(cv.Campo.Titolo)
                Dim col As New DataGridViewTextBoxColumn
                col.HeaderText = String.Join(vbLf, righeTitolo)
                col.SortMode = DataGridViewColumnSortMode.NotSortable
                col.FillWeight = 1
                col.ValueType = GetType(Decimal)
                col.DefaultCellStyle.Format = FormatoNumero(cv.Campo)
                col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                If cv.Voce.Tipo <> TipoVoce.Normale AndAlso campiColonna.Count > 0 Then col.DefaultCellStyle.Font = grassetto
                grPivot.Columns.Add(col)
            Next
            For Each vr As Voce In vociRiga
                Dim valori(nColonneRiga + colonneValori.Count - 1) As Object
                For i As Integer = 0 To nColonneRiga - 1
                    valori(i) = TestoVoce(vr, campiRiga, i)
                Next
                For i As Integer = 0 To colonneValori.Count - 1
                    Dim v As Decimal? = ValoreCella(vr.Chiavi, vr.Valori, colonneValori(i).Voce.Chiavi, colonneValori(i).Voce.Valori, colonneValori(i).Campo)
                    If v.HasValue Then valori(nColonneRiga + i) = v.Value
                Next
                Dim n As Integer = grPivot.Rows.Add(valori)
                If vr.Tipo <> TipoVoce.Normale Then grPivot.Rows(n).DefaultCellStyle.Font = grassetto
            Next
            If bBestFit Then grPivot.AutoResizeColumns(DataGridViewAutoSizeColumnsMode.AllCells)
            grPivot.ResumeLayout()
        End Sub

        Protected Overridable Sub grPivot_CellDoubleClick(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) Handles grPivot.CellDoubleClick
            If e.RowIndex < 0 OrElse ColonnaCorrente() Is Nothing Then Return
            If InviaEvento("PIVOTCARI:").RetValue = "N" Then Return
            InviaEvento("MSGDBLCLI:")
        End Sub

        ''' <summary>Sends a question to the parent form (GestisciEventiEntity) and returns the answered event.</summary>
        Protected Overridable Function InviaEvento(ByVal strTipoEvento As String) As NTSEventArgs
            Dim e As New NTSEventArgs(strTipoEvento, "")
            Dim frm As FRM__CHIL = TryCast(FindForm(), FRM__CHIL)
            If frm IsNot Nothing Then frm.GestisciEventiEntity(Me, e)
            Return e
        End Function
#End Region

#Region "Field strip"
        ''' <summary>The field buttons, by area (shown while data is assigned).</summary>
        Protected Overridable Sub AggiornaStrisciaCampi()
            pnCampi.SuspendLayout()
            For Each ctl As Control In pnCampi.Controls.Cast(Of Control).ToList
                ctl.Dispose()
            Next
            pnCampi.Controls.Clear()
            If tabDati Is Nothing Then
                pnCampi.ResumeLayout()
                Return
            End If
            Dim aree As New List(Of KeyValuePair(Of String, List(Of Campo)))
            Dim inGriglia As List(Of Campo) = listGrid.OrderBy(Function(x) x.AreaIndex).ToList
            For Each a As KeyValuePair(Of CLE__XXPIVT.AreaCampo, String) In NomiAree()
                Dim area As CLE__XXPIVT.AreaCampo = a.Key
                aree.Add(New KeyValuePair(Of String, List(Of Campo))(a.Value, inGriglia.Where(Function(x) x.Visible AndAlso x.Area = area).ToList))
            Next
            aree.Add(New KeyValuePair(Of String, List(Of Campo))("Nascosti", inGriglia.Where(Function(x) Not x.Visible).ToList))
            For Each a As KeyValuePair(Of String, List(Of Campo)) In aree
                If a.Value.Count = 0 Then Continue For
                pnCampi.Controls.Add(New Label With {.Text = a.Key & ":", .AutoSize = True, .Margin = New Padding(6, 6, 0, 0)})
                For Each c As Campo In a.Value
                    Dim testo As String = c.Titolo
                    If c.SortDescending AndAlso (c.Area = CLE__XXPIVT.AreaCampo.riga OrElse c.Area = CLE__XXPIVT.AreaCampo.testata) Then testo &= " ▼"
                    If c.HasFilter Then testo &= " (filtro)"
                    Dim b As New Button With {.Text = testo, .AutoSize = True, .FlatStyle = FlatStyle.Flat, .Tag = c}
                    AddHandler b.Click, AddressOf CampoButton_Click
                    pnCampi.Controls.Add(b)
                Next
            Next
            pnCampi.ResumeLayout()
        End Sub

        Protected Shared Function NomiAree() As List(Of KeyValuePair(Of CLE__XXPIVT.AreaCampo, String))
            Return New List(Of KeyValuePair(Of CLE__XXPIVT.AreaCampo, String)) From {
                New KeyValuePair(Of CLE__XXPIVT.AreaCampo, String)(CLE__XXPIVT.AreaCampo.filtro, "Filtro"),
                New KeyValuePair(Of CLE__XXPIVT.AreaCampo, String)(CLE__XXPIVT.AreaCampo.testata, "Colonne"),
                New KeyValuePair(Of CLE__XXPIVT.AreaCampo, String)(CLE__XXPIVT.AreaCampo.riga, "Righe"),
                New KeyValuePair(Of CLE__XXPIVT.AreaCampo, String)(CLE__XXPIVT.AreaCampo.colonna, "Dati")}
        End Function

        ''' <summary>The menu of a field button: move, sort, filter, formula, hide/show.</summary>
        Protected Overridable Sub CampoButton_Click(ByVal sender As Object, ByVal e As EventArgs)
            Dim b As Button = CType(sender, Button)
            Dim c As Campo = CType(b.Tag, Campo)
            If InviaEvento("PIVOTCARI:").RetValue = "N" Then Return
            Dim menu As New ContextMenuStrip
            For Each a As KeyValuePair(Of CLE__XXPIVT.AreaCampo, String) In NomiAree()
                Dim area As CLE__XXPIVT.AreaCampo = a.Key
                Dim voce As ToolStripMenuItem = CType(menu.Items.Add("Sposta in " & a.Value), ToolStripMenuItem)
                voce.Checked = c.Visible AndAlso c.Area = area
                AddHandler voce.Click, Sub() UtenteSpostaCampo(c, area, Integer.MaxValue)
            Next
            menu.Items.Add("Sposta a sinistra", Nothing, Sub() UtenteSpostaCampo(c, c.Area, c.AreaIndex - 1))
            menu.Items.Add("Sposta a destra", Nothing, Sub() UtenteSpostaCampo(c, c.Area, c.AreaIndex + 1))
            menu.Items.Add(New ToolStripSeparator)
            Dim ordine As ToolStripMenuItem = CType(menu.Items.Add("Ordine decrescente", Nothing, Sub()
                                                                                                    c.SortDescending = Not c.SortDescending
                                                                                                    Modificato()
                                                                                                End Sub), ToolStripMenuItem)
            ordine.Checked = c.SortDescending
            If Not c.IsCalc Then menu.Items.Add("Filtra valori...", Nothing, Sub() MostraFiltroValori(c))
            If c.IsCalc Then menu.Items.Add("Modifica formula...", Nothing, Sub() ModificaFormula(c))
            menu.Items.Add(If(c.Visible, "Nascondi", "Mostra"), Nothing, Sub()
                                                                            c.Visible = Not c.Visible
                                                                            Modificato()
                                                                        End Sub)
            menu.Show(b, New Point(0, b.Height))
        End Sub

        ''' <summary>A move asked by the user; a move into the filter area first asks the form (FIAREACHA), which may refuse with "N".</summary>
        Protected Overridable Sub UtenteSpostaCampo(ByVal c As Campo, ByVal area As CLE__XXPIVT.AreaCampo, ByVal nIndex As Integer)
            If area = CLE__XXPIVT.AreaCampo.filtro AndAlso c.Area <> area Then
                If InviaEvento("FIAREACHA:" & c.Name).RetValue = "N" Then Return
            End If
            c.Visible = True
            SpostaCampo(c, area, nIndex)
        End Sub

        Protected Overridable Sub ModificaFormula(ByVal c As Campo)
            Dim strNuova As String = InputBox("Formula della colonna " & c.Titolo & " (campi tra parentesi quadre, es. [importo]/[quantita])", "Colonna calcolata", c.Formula).Trim
            If strNuova = "" OrElse strNuova = c.Formula Then Return
            strFormulaPrecedente = c.Formula
            c.Formula = strNuova
            Modificato()
            RaiseEvent NTSFieldUnboundExpressionChanged(c.Name, strNuova)
        End Sub

        ''' <summary>A dialog with the field's values to tick: ticked values are kept.</summary>
        Protected Overridable Sub MostraFiltroValori(ByVal c As Campo)
            Dim valori As List(Of Object) = ValoriDistinti(c)
            Dim filtro As HashSet(Of String) = ChiaviFiltro(c)
            Using frm As New Form, lista As New CheckedListBox
                frm.Text = "Filtro: " & c.Titolo
                frm.Size = New Size(320, 420)
                frm.StartPosition = FormStartPosition.CenterParent
                frm.MinimizeBox = False
                frm.MaximizeBox = False
                lista.Dock = DockStyle.Fill
                lista.CheckOnClick = True
                For Each v As Object In valori
                    Dim tenuto As Boolean = filtro.Contains(Chiave(v)) = c.FilterIncluded
                    lista.Items.Add(TestoCampo(v, c), tenuto)
                Next
                Dim pn As New FlowLayoutPanel With {.Dock = DockStyle.Bottom, .AutoSize = True, .FlowDirection = FlowDirection.RightToLeft}
                Dim ok As New Button With {.Text = "OK", .DialogResult = DialogResult.OK}
                Dim annulla As New Button With {.Text = "Annulla", .DialogResult = DialogResult.Cancel}
                pn.Controls.AddRange(New Control() {annulla, ok})
                frm.Controls.Add(lista)
                frm.Controls.Add(pn)
                frm.AcceptButton = ok
                frm.CancelButton = annulla
                If frm.ShowDialog(Me) <> DialogResult.OK Then Return
                c.FilterValues.Clear()
                For i As Integer = 0 To valori.Count - 1
                    If lista.GetItemChecked(i) = c.FilterIncluded Then c.FilterValues.Add(valori(i))
                Next
                If c.FilterIncluded AndAlso c.FilterValues.Count = valori.Count Then
                    c.FilterIncluded = False
                    c.FilterValues.Clear()
                End If
                Modificato()
            End Using
        End Sub
#End Region

    End Class

End Namespace
