' Stand-in for the DevExpress XtraGrid grid (GridControl, BaseView/GridView, GridColumn, RepositoryItem) and for the
' host's NTSGrid, NTSGridView, NTSGridColumn and NTSRepositoryItem* built on it (no registry serves DevExpress or
' the host). The grid is a Windows Forms DataGridView: it shows the grid's DataSource through the view's columns
' (one DataGridView column per visible GridColumn, bound to FieldName) and the user edits the bound rows in place.
Imports System.Collections.ObjectModel
Imports System.ComponentModel
Imports DevExpress.Utils
Imports DevExpress.XtraEditors.Repository
Imports DevExpress.XtraGrid
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraGrid.Views.Grid

Namespace DevExpress.XtraEditors.Repository
    ''' <summary>The editor a column's cells are edited with. The base one is a plain text cell.</summary>
    Public Class RepositoryItem
        ''' <summary>Raised when a setting that changes the column's cells changes.</summary>
        Public Event PropertiesChanged As EventHandler

        Protected Overridable Sub OnPropertiesChanged()
            RaiseEvent PropertiesChanged(Me, EventArgs.Empty)
        End Sub

        ''' <summary>The DataGridView column that edits cells the way this item does.</summary>
        Friend Overridable Function CreateGridViewColumn() As DataGridViewColumn
            Return New DataGridViewTextBoxColumn
        End Function
    End Class
End Namespace

Namespace DevExpress.XtraGrid
    Public Enum ColumnFilterMode
        Display
        DisplayText
    End Enum

    ''' <summary>The record navigator below the grid (not shown; only named by the designers).</summary>
    Public Class GridControlNavigator
        Public Property Name As String = ""
    End Class

    ''' <summary>A control that shows its DataSource through its MainView, on a DataGridView.</summary>
    Public Class GridControl
        Inherits Control
        Implements ISupportInitialize

        Private ReadOnly m_dgv As New GridInnerView
        Private m_oDataSource As Object
        Private m_oMainView As BaseView
        Private m_nInit As Integer

        Public Sub New()
            m_dgv.Dock = DockStyle.Fill
            m_dgv.AutoGenerateColumns = False
            m_dgv.AllowUserToDeleteRows = False
            m_dgv.MultiSelect = False
            m_dgv.RowHeadersWidth = 24
            AddHandler m_dgv.DoubleClick, AddressOf InnerGrid_DoubleClick
            AddHandler m_dgv.DataError, AddressOf InnerGrid_DataError
            Controls.Add(m_dgv)
        End Sub

        ''' <summary>The DataGridView that shows the rows.</summary>
        Friend ReadOnly Property InnerGrid As GridInnerView
            Get
                Return m_dgv
            End Get
        End Property

        Public Property DataSource As Object
            Get
                Return m_oDataSource
            End Get
            Set(ByVal value As Object)
                m_oDataSource = value
                m_dgv.DataSource = value
                If m_oMainView IsNot Nothing Then m_oMainView.OnDataSourceChanged()
            End Set
        End Property

        Public Property MainView As BaseView
            Get
                Return m_oMainView
            End Get
            Set(ByVal value As BaseView)
                m_oMainView = value
                If value IsNot Nothing Then value.GridControl = Me
            End Set
        End Property

        Public ReadOnly Property DefaultView As BaseView
            Get
                Return m_oMainView
            End Get
        End Property

        Public ReadOnly Property ViewCollection As New List(Of BaseView)

        Public ReadOnly Property EmbeddedNavigator As New GridControlNavigator

        ''' <summary>True when the grid or the cell editor in it has the focus.</summary>
        Public ReadOnly Property IsFocused As Boolean
            Get
                Return ContainsFocus
            End Get
        End Property

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
            m_nInit += 1
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
            If m_nInit > 0 Then m_nInit -= 1
            If m_nInit = 0 AndAlso m_oMainView IsNot Nothing Then m_oMainView.RefreshAll()
        End Sub

        Protected Overrides Sub OnGotFocus(ByVal e As EventArgs)
            MyBase.OnGotFocus(e)
            m_dgv.Focus()
        End Sub

        Private Sub InnerGrid_DoubleClick(ByVal sender As Object, ByVal e As EventArgs)
            OnDoubleClick(e)
        End Sub

        Private Sub InnerGrid_DataError(ByVal sender As Object, ByVal e As DataGridViewDataErrorEventArgs)
            ' A stored value the cell cannot show (a code missing from a combo list) is left as it is. A typed value
            ' that does not fit the field is reported, and the cell stays in edit.
            e.ThrowException = False
            If (e.Context And DataGridViewDataErrorContexts.Parsing) <> 0 Then
                SytaVan.CLE__APP.Mostra(e.Exception.Message, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                e.Cancel = True
            End If
        End Sub
    End Class

    ''' <summary>
    ''' The DataGridView of a GridControl. Every move of the current cell goes through SetCurrentCellAddressCore: a move
    ''' to another row asks RowLeaving first (Mono's DataGridView raises no RowValidating). A move made by the data
    ''' source's position (the code set it) is not asked.
    ''' </summary>
    Friend Class GridInnerView
        Inherits DataGridView

        Friend Event RowLeaving As CancelEventHandler

        Protected Overrides Function SetCurrentCellAddressCore(ByVal columnIndex As Integer, ByVal rowIndex As Integer, ByVal setAnchorCellAddress As Boolean, ByVal validateCurrentCell As Boolean, ByVal throughMouseClick As Boolean) As Boolean
            Dim nOldRow As Integer = CurrentCellAddress.Y
            If nOldRow >= 0 AndAlso rowIndex >= 0 AndAlso rowIndex <> nOldRow AndAlso Not IsDataPosition(rowIndex) Then
                Dim e As New CancelEventArgs
                RaiseEvent RowLeaving(Me, e)
                If e.Cancel Then Return False
            End If
            Return MyBase.SetCurrentCellAddressCore(columnIndex, rowIndex, setAnchorCellAddress, validateCurrentCell, throughMouseClick)
        End Function

        Private Function IsDataPosition(ByVal rowIndex As Integer) As Boolean
            If DataSource Is Nothing OrElse BindingContext Is Nothing Then Return False
            Dim cm As CurrencyManager = TryCast(BindingContext(DataSource, DataMember), CurrencyManager)
            Return cm IsNot Nothing AndAlso cm.Position = rowIndex
        End Function
    End Class
End Namespace

Namespace DevExpress.XtraGrid.Views.Base
    Public Enum ShowFilterPanelMode
        Never
    End Enum

    Public Class RowAllowEventArgs
        Inherits EventArgs

        ''' <summary>Set to False to keep the row's changes pending and the focus on the row.</summary>
        Public Property Allow As Boolean = True
    End Class

    Public Class FocusedRowChangedEventArgs
        Inherits EventArgs
    End Class

    ''' <summary>A way of showing a GridControl's data.</summary>
    Public Class BaseView
        Inherits Component
        Implements ISupportInitialize

        Private m_oGrid As GridControl
        Private m_nInit As Integer

        Public Property Name As String = ""

        Public Property GridControl As GridControl
            Get
                Return m_oGrid
            End Get
            Set(ByVal value As GridControl)
                If m_oGrid Is value Then Return
                If m_oGrid IsNot Nothing Then Detach()
                m_oGrid = value
                If value Is Nothing Then Return
                If value.MainView IsNot Me Then value.MainView = Me
                Attach(value)
                RefreshAll()
            End Set
        End Property

        ''' <summary>True between BeginInit and EndInit: the view is not redrawn.</summary>
        Protected ReadOnly Property IsInitializing As Boolean
            Get
                Return m_nInit > 0
            End Get
        End Property

        Public Overridable Sub BeginInit() Implements ISupportInitialize.BeginInit
            m_nInit += 1
        End Sub

        Public Overridable Sub EndInit() Implements ISupportInitialize.EndInit
            If m_nInit > 0 Then m_nInit -= 1
            If m_nInit = 0 Then RefreshAll()
        End Sub

        Protected Overridable Sub Attach(ByVal grid As GridControl)
        End Sub

        Protected Overridable Sub Detach()
        End Sub

        ''' <summary>Shows the columns and the options again.</summary>
        Public Overridable Sub RefreshAll()
        End Sub

        ''' <summary>Called by the GridControl after its DataSource changes.</summary>
        Protected Friend Overridable Sub OnDataSourceChanged()
        End Sub
    End Class
End Namespace

Namespace DevExpress.XtraGrid.Views.Grid
    Public Enum GroupFooterShowMode
        Hidden
        VisibleAlways
    End Enum

    Public Enum NewItemRowPosition
        Bottom
    End Enum

    Public Class GridOptionsView
        Public Property ColumnAutoWidth As Boolean = True
        Public Property EnableAppearanceEvenRow As Boolean
        Public Property NewItemRowPosition As NewItemRowPosition
        Public Property ShowFilterPanelMode As ShowFilterPanelMode
        Public Property ShowGroupPanel As Boolean = True
    End Class

    Public Class GridOptionsNavigation
        Public Property EnterMoveNextColumn As Boolean
        Public Property UseTabKey As Boolean = True
    End Class

    Public Class GridOptionsSelection
        Public Property EnableAppearanceFocusedRow As Boolean = True
    End Class

    Public Class GridOptionsCustomization
        Public Property AllowRowSizing As Boolean
    End Class

    Public Class GridOptionsFilter
        Public Property AllowFilterEditor As Boolean = True
    End Class

    ''' <summary>
    ''' Rows and columns on the grid's DataGridView. Columns added, removed or changed at any time are shown at once
    ''' (between BeginInit and EndInit, at EndInit).
    ''' </summary>
    Public Class GridView
        Inherits BaseView

        Private Shared ReadOnly s_oNoEdit As New Object
        Private WithEvents m_dgv As GridInnerView
        Private ReadOnly m_oColumns As GridColumnCollection
        Private m_nSuspend As Integer
        Private m_oLastRow As Object
        Private m_oLastColumn As GridColumn
        Private m_oEditStartValue As Object = s_oNoEdit
        Private WithEvents m_oMenuColonne As New ContextMenuStrip
        ''' <summary>The user (or SetFocusedValue) changed the current row since it was last saved or restored.</summary>
        Protected m_bRowDirty As Boolean

        Public Sub New()
            m_oColumns = New GridColumnCollection(Me)
        End Sub

        Public ReadOnly Property Columns As GridColumnCollection
            Get
                Return m_oColumns
            End Get
        End Property

        Public ReadOnly Property OptionsView As New GridOptionsView
        Public ReadOnly Property OptionsNavigation As New GridOptionsNavigation
        Public ReadOnly Property OptionsSelection As New GridOptionsSelection
        Public ReadOnly Property OptionsCustomization As New GridOptionsCustomization
        Public ReadOnly Property OptionsFilter As New GridOptionsFilter
        Public Property RowHeight As Integer
        Public Property MinRowHeight As Integer
        Public Property GroupFooterShowMode As GroupFooterShowMode
        Public Property CustomizationFormBounds As Rectangle
        Public Property ActiveFilterEnabled As Boolean = True

        ''' <summary>The DataGridView the view draws on (Nothing until the view has a GridControl).</summary>
        Protected ReadOnly Property InnerGrid As DataGridView
            Get
                Return m_dgv
            End Get
        End Property

        ''' <summary>The column of the focused cell (Nothing when there is none).</summary>
        Public Property FocusedColumn As GridColumn
            Get
                If m_dgv Is Nothing OrElse m_dgv.CurrentCell Is Nothing Then Return Nothing
                Return TryCast(m_dgv.CurrentCell.OwningColumn.Tag, GridColumn)
            End Get
            Set(ByVal value As GridColumn)
                Dim dgvCol As DataGridViewColumn = FindGridViewColumn(value)
                If dgvCol Is Nothing OrElse m_dgv.CurrentCell Is Nothing Then Return
                m_dgv.CurrentCell = m_dgv.Rows(m_dgv.CurrentCell.RowIndex).Cells(dgvCol.Index)
            End Set
        End Property

        ''' <summary>The value in the focused cell: the text being typed while the cell is edited.</summary>
        Public ReadOnly Property EditingValue As Object
            Get
                If m_dgv Is Nothing OrElse m_dgv.CurrentCell Is Nothing Then Return Nothing
                If m_dgv.IsCurrentCellInEditMode AndAlso m_dgv.EditingControl IsNot Nothing Then Return m_dgv.EditingControl.Text
                Return m_dgv.CurrentCell.Value
            End Get
        End Property

        ''' <summary>The focused row's value for the column (Nothing when there is no row or no such field).</summary>
        Public Overridable Function GetFocusedRowCellValue(ByVal column As GridColumn) As Object
            Dim drv As DataRowView = CurrentRowView()
            If drv Is Nothing OrElse column Is Nothing OrElse Not drv.Row.Table.Columns.Contains(column.FieldName) Then Return Nothing
            Return drv(column.FieldName)
        End Function

        ''' <summary>Puts the value in the focused cell's field, replacing what is being typed there.</summary>
        Public Overridable Sub SetFocusedValue(ByVal value As Object)
            Dim col As GridColumn = FocusedColumn
            Dim drv As DataRowView = CurrentRowView()
            If col Is Nothing OrElse drv Is Nothing Then Return
            If m_dgv.IsCurrentCellInEditMode Then m_dgv.CancelEdit()
            drv(col.FieldName) = If(value Is Nothing, DBNull.Value, value)
            m_bRowDirty = True
            m_dgv.InvalidateRow(m_dgv.CurrentCell.RowIndex)
        End Sub

        ''' <summary>The row the grid's current position is on (Nothing when there is none).</summary>
        Protected Function CurrentRowView() As DataRowView
            Dim bs As BindingSource = BoundSource()
            If bs IsNot Nothing Then
                If bs.Position < 0 OrElse bs.Position >= bs.Count Then Return Nothing
                Return TryCast(bs.Current, DataRowView)
            End If
            If m_dgv Is Nothing OrElse m_dgv.CurrentRow Is Nothing Then Return Nothing
            Return TryCast(m_dgv.CurrentRow.DataBoundItem, DataRowView)
        End Function

        ''' <summary>Commits the value being typed in the focused cell to the row; False when it does not fit.</summary>
        Protected Function CommitCellEdit() As Boolean
            If m_dgv Is Nothing OrElse Not m_dgv.IsCurrentCellInEditMode Then Return True
            Return m_dgv.EndEdit()
        End Function

        ''' <summary>Drops the value being typed in the focused cell.</summary>
        Protected Sub CancelCellEdit()
            If m_dgv IsNot Nothing AndAlso m_dgv.IsCurrentCellInEditMode Then m_dgv.CancelEdit()
        End Sub

        ''' <summary>The grid's DataSource when it is a BindingSource (Nothing otherwise).</summary>
        Protected Function BoundSource() As BindingSource
            If GridControl Is Nothing Then Return Nothing
            Return TryCast(GridControl.DataSource, BindingSource)
        End Function

        ''' <summary>Ends the current row's edit: its values go into the DataRow (a new row into the table).</summary>
        Protected Sub EndRowEdit(ByVal bs As BindingSource)
            If bs Is Nothing Then Return
            Dim drv As DataRowView = CurrentRowView()
            Dim bNew As Boolean = drv IsNot Nothing AndAlso drv.IsNew
            bs.EndEdit()
            ' Mono's DataGridView shows a committed new row twice until its rows are read again.
            If bNew Then ReloadRows(bs)
        End Sub

        ''' <summary>Makes the grid read its rows again, keeping the focused column.</summary>
        Protected Sub ReloadRows(ByVal bs As BindingSource)
            Dim col As GridColumn = FocusedColumn
            bs.ResetBindings(False)
            If col IsNot Nothing Then FocusedColumn = col
        End Sub

        Protected Overrides Sub Attach(ByVal grid As GridControl)
            m_dgv = grid.InnerGrid
        End Sub

        Protected Overrides Sub Detach()
            m_dgv = Nothing
        End Sub

        Public Overrides Sub RefreshAll()
            If m_dgv Is Nothing OrElse IsInitializing Then Return
            m_nSuspend += 1
            Try
                m_dgv.Columns.Clear()
                For Each col As GridColumn In m_oColumns
                    If col.Visible Then InsertGridViewColumn(col, col.CreateGridViewColumn())
                Next
                ApplyOptions()
            Finally
                m_nSuspend -= 1
            End Try
            CheckFocus()
        End Sub

        Protected Friend Overrides Sub OnDataSourceChanged()
            m_bRowDirty = False
            CheckFocus()
        End Sub

        ''' <summary>Applies the view's options to the DataGridView.</summary>
        Protected Overridable Sub ApplyOptions()
            If m_dgv Is Nothing Then Return
            ' New rows come from NTSNuovo only: Mono's DataGridView loses step with its data source when the user
            ' types in its new-row line.
            m_dgv.AllowUserToAddRows = False
            m_dgv.AllowUserToResizeRows = OptionsCustomization.AllowRowSizing
            m_dgv.AutoSizeColumnsMode = If(OptionsView.ColumnAutoWidth, DataGridViewAutoSizeColumnsMode.Fill, DataGridViewAutoSizeColumnsMode.None)
            m_dgv.AlternatingRowsDefaultCellStyle.BackColor = If(OptionsView.EnableAppearanceEvenRow, Color.FromArgb(240, 240, 240), Color.Empty)
            m_dgv.SelectionMode = If(OptionsSelection.EnableAppearanceFocusedRow, DataGridViewSelectionMode.FullRowSelect, DataGridViewSelectionMode.CellSelect)
            m_dgv.StandardTab = Not OptionsNavigation.UseTabKey
            m_dgv.RowTemplate.Height = Math.Max(Math.Max(RowHeight, MinRowHeight), m_dgv.Font.Height + 6)
        End Sub

        ''' <summary>Whether the cells of a row can be edited (bNewRow: a row being added).</summary>
        Protected Overridable Function CanEditRow(ByVal bNewRow As Boolean) As Boolean
            Return True
        End Function

        ''' <summary>Whether the user can sort the rows by clicking the column's header.</summary>
        Protected Overridable Function CanSortColumn(ByVal column As GridColumn) As Boolean
            Return column.OptionsColumn.AllowSort <> DefaultBoolean.False
        End Function

        ''' <summary>Called when a changed row is about to be left; False keeps the focus on the row.</summary>
        Protected Overridable Function OnBeforeRowUpdate() As Boolean
            Return True
        End Function

        Protected Overridable Sub OnFocusedRowChanged()
        End Sub

        Protected Overridable Sub OnRowColChanged()
        End Sub

        ''' <summary>True when the current row has changes not yet saved (the value being typed counts once it fits).</summary>
        Protected Function IsRowDirty() As Boolean
            If Not CommitCellEdit() Then Return True
            Return m_bRowDirty
        End Function

        ''' <summary>Shows a column's change: bRecreate when its editor changed.</summary>
        Friend Sub RefreshColumn(ByVal column As GridColumn, ByVal bRecreate As Boolean)
            If m_dgv Is Nothing OrElse IsInitializing OrElse Not m_oColumns.Contains(column) Then Return
            m_nSuspend += 1
            Try
                Dim dgvCol As DataGridViewColumn = FindGridViewColumn(column)
                If dgvCol IsNot Nothing AndAlso column.Visible AndAlso Not bRecreate AndAlso dgvCol.Index = PlaceOf(column) Then
                    ApplyColumn(column, dgvCol)
                Else
                    If dgvCol IsNot Nothing Then m_dgv.Columns.Remove(dgvCol)
                    If column.Visible Then InsertGridViewColumn(column, If(dgvCol Is Nothing OrElse bRecreate, column.CreateGridViewColumn(), dgvCol))
                End If
            Finally
                m_nSuspend -= 1
            End Try
            CheckFocus()
        End Sub

        ''' <summary>Takes a column that left the Columns collection off the grid.</summary>
        Friend Sub RemoveColumn(ByVal column As GridColumn)
            Dim dgvCol As DataGridViewColumn = FindGridViewColumn(column)
            If dgvCol Is Nothing Then Return
            m_nSuspend += 1
            Try
                m_dgv.Columns.Remove(dgvCol)
            Finally
                m_nSuspend -= 1
            End Try
            CheckFocus()
        End Sub

        Protected Function FindGridViewColumn(ByVal column As GridColumn) As DataGridViewColumn
            If m_dgv Is Nothing OrElse column Is Nothing Then Return Nothing
            For Each dgvCol As DataGridViewColumn In m_dgv.Columns
                If dgvCol.Tag Is column Then Return dgvCol
            Next
            Return Nothing
        End Function

        ''' <summary>
        ''' Puts the DataGridView column of a shown column in its place: by VisibleIndex (columns without one last), then
        ''' by the order of Columns. (Columns are placed by their index, not DisplayIndex, which Mono does not honour.)
        ''' </summary>
        Private Sub InsertGridViewColumn(ByVal column As GridColumn, ByVal dgvCol As DataGridViewColumn)
            ApplyColumn(column, dgvCol)
            m_dgv.Columns.Insert(PlaceOf(column), dgvCol)
        End Sub

        ''' <summary>The index the column's DataGridView column belongs at (the other shown columns before it).</summary>
        Private Function PlaceOf(ByVal column As GridColumn) As Integer
            Dim nPos As Integer = 0
            For Each other As DataGridViewColumn In m_dgv.Columns
                If other.Tag IsNot column AndAlso ComesBefore(CType(other.Tag, GridColumn), column) Then nPos += 1
            Next
            Return nPos
        End Function

        Private Function ComesBefore(ByVal a As GridColumn, ByVal b As GridColumn) As Boolean
            Dim nA As Integer = If(a.VisibleIndex < 0, Integer.MaxValue, a.VisibleIndex)
            Dim nB As Integer = If(b.VisibleIndex < 0, Integer.MaxValue, b.VisibleIndex)
            Return nA < nB OrElse (nA = nB AndAlso m_oColumns.IndexOf(a) < m_oColumns.IndexOf(b))
        End Function

        Private Sub ApplyColumn(ByVal column As GridColumn, ByVal dgvCol As DataGridViewColumn)
            dgvCol.Tag = column
            dgvCol.Name = column.Name
            dgvCol.DataPropertyName = column.FieldName
            dgvCol.HeaderText = If(column.Caption <> "", column.Caption, column.FieldName)
            If column.Width > 0 Then dgvCol.Width = column.Width
            dgvCol.ReadOnly = Not column.CanEdit()
            dgvCol.SortMode = If(CanSortColumn(column), DataGridViewColumnSortMode.Automatic, DataGridViewColumnSortMode.NotSortable)
            column.ConfigureGridViewColumn(dgvCol)
            dgvCol.HeaderCell.ContextMenuStrip = m_oMenuColonne
        End Sub

        ' As the host's column chooser: the menu of a column header lists the hidden columns; choosing one shows it.
        Private Sub m_oMenuColonne_Opening(ByVal sender As Object, ByVal e As CancelEventArgs) Handles m_oMenuColonne.Opening
            m_oMenuColonne.Items.Clear()
            For Each col As GridColumn In m_oColumns.Where(Function(c) Not c.Visible)
                Dim nascosta As GridColumn = col
                m_oMenuColonne.Items.Add(If(col.Caption <> "", col.Caption, col.FieldName), Nothing, Sub() nascosta.Visible = True)
            Next
            e.Cancel = m_oMenuColonne.Items.Count = 0
        End Sub

        ' Mono's DataGridView does not open a header's menu itself: a right click on a header opens it.
        Private Sub m_dgv_MouseUp(ByVal sender As Object, ByVal e As MouseEventArgs) Handles m_dgv.MouseUp
            Dim hit As DataGridView.HitTestInfo = m_dgv.HitTest(e.X, e.Y)
            If e.Button = MouseButtons.Right AndAlso hit.Type = DataGridViewHitTestType.ColumnHeader Then m_dgv.Columns(hit.ColumnIndex).HeaderCell.ContextMenuStrip.Show(m_dgv, e.Location)
        End Sub

        ''' <summary>
        ''' Raises the focus events when the current row (the data row, so that the grid rebinding its rows is no
        ''' change) or column is not the one last seen.
        ''' </summary>
        Private Sub CheckFocus()
            If m_dgv Is Nothing OrElse m_nSuspend > 0 Then Return
            Dim drv As DataRowView = CurrentRowView()
            Dim oRow As Object = If(drv IsNot Nothing, drv.Row, If(m_dgv.CurrentCell Is Nothing, Nothing, CObj(m_dgv.CurrentCell.RowIndex)))
            Dim col As GridColumn = FocusedColumn
            Dim bRowChanged As Boolean = Not Object.Equals(oRow, m_oLastRow)
            Dim bColChanged As Boolean = col IsNot m_oLastColumn
            m_oLastRow = oRow
            m_oLastColumn = col
            If bRowChanged Then OnFocusedRowChanged()
            If bRowChanged OrElse bColChanged Then OnRowColChanged()
        End Sub

        Private Sub m_dgv_CurrentCellChanged(ByVal sender As Object, ByVal e As EventArgs) Handles m_dgv.CurrentCellChanged
            CheckFocus()
        End Sub

        Private Sub m_dgv_RowLeaving(ByVal sender As Object, ByVal e As CancelEventArgs) Handles m_dgv.RowLeaving
            If m_nSuspend > 0 OrElse Not IsRowDirty() Then Return
            If OnBeforeRowUpdate() Then
                m_bRowDirty = False
                EndRowEdit(BoundSource())
            Else
                e.Cancel = True
            End If
        End Sub

        ' As the host's grid: a row edited and left is ended also when the focus leaves the grid (False keeps it pending).
        Private Sub m_dgv_Leave(ByVal sender As Object, ByVal e As EventArgs) Handles m_dgv.Leave
            m_dgv_RowLeaving(sender, New CancelEventArgs)
        End Sub

        Private Sub m_dgv_CellBeginEdit(ByVal sender As Object, ByVal e As DataGridViewCellCancelEventArgs) Handles m_dgv.CellBeginEdit
            Dim row As DataGridViewRow = m_dgv.Rows(e.RowIndex)
            Dim drv As DataRowView = If(row.IsNewRow, Nothing, TryCast(row.DataBoundItem, DataRowView))
            If Not CanEditRow(row.IsNewRow OrElse (drv IsNot Nothing AndAlso drv.IsNew)) Then
                e.Cancel = True
            Else
                m_oEditStartValue = row.Cells(e.ColumnIndex).Value
            End If
        End Sub

        Private Sub m_dgv_CellValueChanged(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) Handles m_dgv.CellValueChanged
            If m_nSuspend > 0 OrElse e.RowIndex < 0 OrElse e.ColumnIndex < 0 Then Return
            ' A cell committed with the value it had when its edit began is no change.
            Dim value As Object = m_dgv.Rows(e.RowIndex).Cells(e.ColumnIndex).Value
            If m_oEditStartValue Is s_oNoEdit OrElse Not Object.Equals(value, m_oEditStartValue) Then m_bRowDirty = True
        End Sub

        Private Sub m_dgv_CellEndEdit(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) Handles m_dgv.CellEndEdit
            m_oEditStartValue = s_oNoEdit
        End Sub
    End Class
End Namespace

Namespace DevExpress.XtraGrid.Columns
    Public Class OptionsColumn
        Private ReadOnly m_oColumn As GridColumn
        Private m_bAllowEdit As Boolean = True
        Private m_bReadOnly As Boolean

        Friend Sub New(ByVal column As GridColumn)
            m_oColumn = column
        End Sub

        Public Property AllowEdit As Boolean
            Get
                Return m_bAllowEdit
            End Get
            Set(ByVal value As Boolean)
                m_bAllowEdit = value
                m_oColumn.NotifyChanged(False)
            End Set
        End Property

        Public Property [ReadOnly] As Boolean
            Get
                Return m_bReadOnly
            End Get
            Set(ByVal value As Boolean)
                m_bReadOnly = value
                m_oColumn.NotifyChanged(False)
            End Set
        End Property

        Public Property AllowSort As DefaultBoolean = DefaultBoolean.Default
    End Class

    Public Class OptionsColumnFilter
        Public Property AllowFilter As Boolean = True
    End Class

    ''' <summary>A column of a GridView: the field it shows, its header, place, width and editor.</summary>
    Public Class GridColumn
        Private m_strCaption As String = ""
        Private m_strFieldName As String = ""
        Private m_strName As String = ""
        Private m_bVisible As Boolean
        Private m_nVisibleIndex As Integer = -1
        Private m_nWidth As Integer
        Private m_oColumnEdit As RepositoryItem

        Public Sub New()
            OptionsColumn = New OptionsColumn(Me)
        End Sub

        ''' <summary>The view whose Columns hold the column.</summary>
        Friend Property View As GridView

        Public Property Caption As String
            Get
                Return m_strCaption
            End Get
            Set(ByVal value As String)
                m_strCaption = value
                NotifyChanged(False)
            End Set
        End Property

        Public Property FieldName As String
            Get
                Return m_strFieldName
            End Get
            Set(ByVal value As String)
                m_strFieldName = value
                NotifyChanged(False)
            End Set
        End Property

        Public Property Name As String
            Get
                Return m_strName
            End Get
            Set(ByVal value As String)
                m_strName = value
                NotifyChanged(False)
            End Set
        End Property

        Public Property Visible As Boolean
            Get
                Return m_bVisible
            End Get
            Set(ByVal value As Boolean)
                m_bVisible = value
                NotifyChanged(False)
            End Set
        End Property

        Public Property VisibleIndex As Integer
            Get
                Return m_nVisibleIndex
            End Get
            Set(ByVal value As Integer)
                m_nVisibleIndex = value
                NotifyChanged(False)
            End Set
        End Property

        Public Property Width As Integer
            Get
                Return m_nWidth
            End Get
            Set(ByVal value As Integer)
                m_nWidth = value
                NotifyChanged(False)
            End Set
        End Property

        ''' <summary>The editor of the column's cells (Nothing: plain text).</summary>
        Public Property ColumnEdit As RepositoryItem
            Get
                Return m_oColumnEdit
            End Get
            Set(ByVal value As RepositoryItem)
                If m_oColumnEdit IsNot Nothing Then RemoveHandler m_oColumnEdit.PropertiesChanged, AddressOf ColumnEdit_PropertiesChanged
                m_oColumnEdit = value
                If value IsNot Nothing Then AddHandler value.PropertiesChanged, AddressOf ColumnEdit_PropertiesChanged
                NotifyChanged(True)
            End Set
        End Property

        Public Property FilterMode As ColumnFilterMode
        Public ReadOnly Property AppearanceCell As New AppearanceObject
        Public ReadOnly Property OptionsColumn As OptionsColumn
        Public ReadOnly Property OptionsFilter As New OptionsColumnFilter

        ''' <summary>Whether the user can change the column's cells.</summary>
        Protected Friend Overridable Function CanEdit() As Boolean
            Return OptionsColumn.AllowEdit AndAlso Not OptionsColumn.ReadOnly
        End Function

        ''' <summary>Tells the view to show a change (bRecreate: the editor changed).</summary>
        Protected Friend Sub NotifyChanged(ByVal bRecreate As Boolean)
            If View IsNot Nothing Then View.RefreshColumn(Me, bRecreate)
        End Sub

        Friend Function CreateGridViewColumn() As DataGridViewColumn
            If m_oColumnEdit Is Nothing Then Return New DataGridViewTextBoxColumn
            Return m_oColumnEdit.CreateGridViewColumn()
        End Function

        ''' <summary>Applies the column's appearance to the DataGridView column that shows it.</summary>
        Protected Friend Overridable Sub ConfigureGridViewColumn(ByVal dgvCol As DataGridViewColumn)
            Dim style As DataGridViewCellStyle = dgvCol.DefaultCellStyle
            With AppearanceCell
                If .Options.UseBackColor AndAlso Not .BackColor.IsEmpty Then style.BackColor = .BackColor
                If .Options.UseForeColor AndAlso Not .ForeColor.IsEmpty Then style.ForeColor = .ForeColor
                If .Options.UseTextOptions Then
                    If .TextOptions.WordWrap <> WordWrap.Default Then
                        style.WrapMode = If(.TextOptions.WordWrap = WordWrap.Wrap, DataGridViewTriState.True, DataGridViewTriState.False)
                    End If
                    Select Case .TextOptions.HAlignment
                        Case HorzAlignment.Near : style.Alignment = DataGridViewContentAlignment.MiddleLeft
                        Case HorzAlignment.Center : style.Alignment = DataGridViewContentAlignment.MiddleCenter
                        Case HorzAlignment.Far : style.Alignment = DataGridViewContentAlignment.MiddleRight
                    End Select
                End If
            End With
        End Sub

        Private Sub ColumnEdit_PropertiesChanged(ByVal sender As Object, ByVal e As EventArgs)
            NotifyChanged(True)
        End Sub
    End Class

    ''' <summary>The columns of a GridView; adding, removing or clearing them shows on the grid.</summary>
    Public Class GridColumnCollection
        Inherits Collection(Of GridColumn)

        Private ReadOnly m_oView As GridView

        Friend Sub New(ByVal view As GridView)
            m_oView = view
        End Sub

        Public Sub AddRange(ByVal columns As GridColumn())
            For Each col As GridColumn In columns
                Add(col)
            Next
        End Sub

        Protected Overrides Sub InsertItem(ByVal index As Integer, ByVal item As GridColumn)
            MyBase.InsertItem(index, item)
            item.View = m_oView
            m_oView.RefreshColumn(item, False)
        End Sub

        Protected Overrides Sub SetItem(ByVal index As Integer, ByVal item As GridColumn)
            RemoveItem(index)
            InsertItem(index, item)
        End Sub

        Protected Overrides Sub RemoveItem(ByVal index As Integer)
            Dim item As GridColumn = Me(index)
            MyBase.RemoveItem(index)
            item.View = Nothing
            m_oView.RemoveColumn(item)
        End Sub

        Protected Overrides Sub ClearItems()
            For Each item As GridColumn In Me
                item.View = Nothing
            Next
            MyBase.ClearItems()
            m_oView.RefreshAll()
        End Sub
    End Class
End Namespace

Namespace SytaVan
    ''' <summary>The host's grid control.</summary>
    Public Class NTSGrid
        Inherits GridControl
    End Class

    Public Class NTSRowColChangeEventArgs
        Inherits EventArgs
    End Class

    ''' <summary>A check box cell that stores ValueChecked / ValueUnchecked ("S" / "N" here) in the field.</summary>
    Public Class NTSRepositoryItemCheck
        Inherits RepositoryItem

        Private m_oValueChecked As Object = True
        Private m_oValueUnchecked As Object = False

        Public Property ValueChecked As Object
            Get
                Return m_oValueChecked
            End Get
            Set(ByVal value As Object)
                m_oValueChecked = value
                OnPropertiesChanged()
            End Set
        End Property

        Public Property ValueUnchecked As Object
            Get
                Return m_oValueUnchecked
            End Get
            Set(ByVal value As Object)
                m_oValueUnchecked = value
                OnPropertiesChanged()
            End Set
        End Property

        Friend Overrides Function CreateGridViewColumn() As DataGridViewColumn
            Return New CheckValueColumn(m_oValueChecked, m_oValueUnchecked)
        End Function
    End Class

    ''' <summary>A drop-down list cell: shows DisplayMember of the DataSource rows and stores their ValueMember.</summary>
    Public Class NTSRepositoryItemComboBox
        Inherits RepositoryItem

        Private m_oDataSource As Object
        Private m_strDisplayMember As String = ""
        Private m_strValueMember As String = ""

        Public Property DataSource As Object
            Get
                Return m_oDataSource
            End Get
            Set(ByVal value As Object)
                m_oDataSource = value
                OnPropertiesChanged()
            End Set
        End Property

        Public Property DisplayMember As String
            Get
                Return m_strDisplayMember
            End Get
            Set(ByVal value As String)
                m_strDisplayMember = value
                OnPropertiesChanged()
            End Set
        End Property

        Public Property ValueMember As String
            Get
                Return m_strValueMember
            End Get
            Set(ByVal value As String)
                m_strValueMember = value
                OnPropertiesChanged()
            End Set
        End Property

        Friend Overrides Function CreateGridViewColumn() As DataGridViewColumn
            Return New ListColumn(m_oDataSource, m_strDisplayMember, m_strValueMember)
        End Function
    End Class

    ''' <summary>
    ''' A check box column whose field holds ValueChecked / ValueUnchecked. Its cells show and take True/False and
    ''' translate them (Mono's DataGridViewCheckBoxCell knows no TrueValue/FalseValue and commits no click by itself).
    ''' </summary>
    Friend Class CheckValueColumn
        Inherits DataGridViewCheckBoxColumn

        Friend ReadOnly ValueChecked As Object
        Friend ReadOnly ValueUnchecked As Object

        Friend Sub New(ByVal oValueChecked As Object, ByVal oValueUnchecked As Object)
            MyBase.New()
            ValueChecked = oValueChecked
            ValueUnchecked = oValueUnchecked
            CellTemplate = New CheckValueCell
        End Sub
    End Class

    Friend Class CheckValueCell
        Inherits DataGridViewCheckBoxCell

        Private ReadOnly Property ValueColumn As CheckValueColumn
            Get
                Return TryCast(OwningColumn, CheckValueColumn)
            End Get
        End Property

        Protected Overrides Function GetValue(ByVal rowIndex As Integer) As Object
            Dim value As Object = MyBase.GetValue(rowIndex)
            Dim col As CheckValueColumn = ValueColumn
            If col Is Nothing OrElse TypeOf value Is Boolean Then Return value
            Return value IsNot Nothing AndAlso col.ValueChecked IsNot Nothing AndAlso value.ToString = col.ValueChecked.ToString
        End Function

        Protected Overrides Function SetValue(ByVal rowIndex As Integer, ByVal value As Object) As Boolean
            Dim col As CheckValueColumn = ValueColumn
            If col IsNot Nothing AndAlso TypeOf value Is Boolean Then value = If(CBool(value), col.ValueChecked, col.ValueUnchecked)
            Return MyBase.SetValue(rowIndex, value)
        End Function

        Public Overrides Function ParseFormattedValue(ByVal formattedValue As Object, ByVal cellStyle As DataGridViewCellStyle, ByVal formattedValueTypeConverter As TypeConverter, ByVal valueTypeConverter As TypeConverter) As Object
            Dim col As CheckValueColumn = ValueColumn
            If col Is Nothing OrElse Not TypeOf formattedValue Is Boolean Then Return MyBase.ParseFormattedValue(formattedValue, cellStyle, formattedValueTypeConverter, valueTypeConverter)
            Return If(CBool(formattedValue), col.ValueChecked, col.ValueUnchecked)
        End Function

        Protected Overrides Sub OnContentClick(ByVal e As DataGridViewCellEventArgs)
            Toggle(e.RowIndex)
        End Sub

        Protected Overrides Sub OnKeyUp(ByVal e As KeyEventArgs, ByVal rowIndex As Integer)
            If e.KeyCode = Keys.Space AndAlso e.Modifiers = Keys.None Then
                Toggle(rowIndex)
                e.Handled = True
            Else
                MyBase.OnKeyUp(e, rowIndex)
            End If
        End Sub

        ''' <summary>Ticks or unticks the current cell through a whole edit, so the grid's edit checks apply.</summary>
        Private Sub Toggle(ByVal rowIndex As Integer)
            Dim dgv As DataGridView = DataGridView
            If dgv Is Nothing OrElse [ReadOnly] OrElse dgv.CurrentCell IsNot Me Then Return
            Dim value As Object = If(IsInEditMode AndAlso TypeOf EditingCellFormattedValue Is Boolean, EditingCellFormattedValue, GetValue(rowIndex))
            Dim bChecked As Boolean = TypeOf value Is Boolean AndAlso CBool(value)
            If Not IsInEditMode AndAlso Not dgv.BeginEdit(False) Then Return
            EditingCellFormattedValue = Not bChecked
            dgv.EndEdit()
        End Sub
    End Class

    ''' <summary>
    ''' A drop-down list column: the field holds a value of the list and the cell shows its text. The list is read
    ''' once from the data source (Mono's combo cell neither shows DisplayMember nor stores ValueMember).
    ''' </summary>
    Friend Class ListColumn
        Inherits DataGridViewComboBoxColumn

        Private ReadOnly m_oValues As New List(Of Object)
        Private ReadOnly m_oTexts As New List(Of String)

        Friend Sub New(ByVal oDataSource As Object, ByVal strDisplayMember As String, ByVal strValueMember As String)
            MyBase.New()
            CellTemplate = New ListCell
            DisplayStyle = DataGridViewComboBoxDisplayStyle.DropDownButton
            Dim list As IList = TryCast(ListBindingHelper.GetList(oDataSource), IList)
            If list Is Nothing Then Return
            For Each item As Object In list
                m_oValues.Add(MemberOf(item, strValueMember))
                m_oTexts.Add(CStr(If(MemberOf(item, strDisplayMember), "")))
            Next
            Items.AddRange(m_oTexts.ToArray())
        End Sub

        Private Shared Function MemberOf(ByVal item As Object, ByVal strMember As String) As Object
            If strMember = "" Then Return item
            Dim prop As PropertyDescriptor = TypeDescriptor.GetProperties(item).Find(strMember, True)
            Return If(prop Is Nothing, Nothing, prop.GetValue(item))
        End Function

        ''' <summary>The text shown for a value (the value itself when it is not in the list).</summary>
        Friend Function TextOf(ByVal value As Object) As String
            If value Is Nothing OrElse IsDBNull(value) Then Return ""
            For i As Integer = 0 To m_oValues.Count - 1
                If m_oValues(i) IsNot Nothing AndAlso m_oValues(i).ToString = value.ToString Then Return m_oTexts(i)
            Next
            Return value.ToString
        End Function

        ''' <summary>The value stored for a chosen text.</summary>
        Friend Function ValueOf(ByVal text As Object) As Object
            Dim i As Integer = m_oTexts.IndexOf(CStr(If(text, "")))
            If i >= 0 Then Return m_oValues(i)
            Return If(text Is Nothing OrElse CStr(text) = "", CObj(DBNull.Value), text)
        End Function
    End Class

    Friend Class ListCell
        Inherits DataGridViewComboBoxCell

        Protected Overrides Function GetFormattedValue(ByVal value As Object, ByVal rowIndex As Integer, ByRef cellStyle As DataGridViewCellStyle, ByVal valueTypeConverter As TypeConverter, ByVal formattedValueTypeConverter As TypeConverter, ByVal context As DataGridViewDataErrorContexts) As Object
            Dim col As ListColumn = TryCast(OwningColumn, ListColumn)
            If col Is Nothing Then Return MyBase.GetFormattedValue(value, rowIndex, cellStyle, valueTypeConverter, formattedValueTypeConverter, context)
            Return col.TextOf(value)
        End Function

        Public Overrides Function ParseFormattedValue(ByVal formattedValue As Object, ByVal cellStyle As DataGridViewCellStyle, ByVal formattedValueTypeConverter As TypeConverter, ByVal valueTypeConverter As TypeConverter) As Object
            Dim col As ListColumn = TryCast(OwningColumn, ListColumn)
            If col Is Nothing Then Return MyBase.ParseFormattedValue(formattedValue, cellStyle, formattedValueTypeConverter, valueTypeConverter)
            Return col.ValueOf(formattedValue)
        End Function
    End Class

    ''' <summary>A text cell whose text wraps over several lines.</summary>
    Public Class NTSRepositoryItemMemo
        Inherits RepositoryItem

        Friend Overrides Function CreateGridViewColumn() As DataGridViewColumn
            Dim col As New DataGridViewTextBoxColumn
            col.DefaultCellStyle.WrapMode = DataGridViewTriState.True
            Return col
        End Function
    End Class

    ''' <summary>A text cell taking at most MaxLength characters (0: no limit).</summary>
    Public Class NTSRepositoryItemText
        Inherits RepositoryItem

        Private m_nMaxLength As Integer

        Public Property MaxLength As Integer
            Get
                Return m_nMaxLength
            End Get
            Set(ByVal value As Integer)
                m_nMaxLength = value
                OnPropertiesChanged()
            End Set
        End Property

        Friend Overrides Function CreateGridViewColumn() As DataGridViewColumn
            Dim col As New DataGridViewTextBoxColumn
            If m_nMaxLength > 0 Then col.MaxInputLength = m_nMaxLength
            Return col
        End Function
    End Class

    ''' <summary>
    ''' The host's grid column: Enabled (False = read only), a description used in messages, and the NTSSetParam*
    ''' calls that choose the cell editor (text, number, date, check box, list).
    ''' </summary>
    Public Class NTSGridColumn
        Inherits GridColumn

        Private m_bEnabled As Boolean = True
        Private m_strFormat As String = ""
        Private m_bNumeric As Boolean
        Private m_strDescription As String = ""
        Private m_strNomeZoom As String = ""
        Private m_bRequired As Boolean

        Public Property Enabled As Boolean
            Get
                Return m_bEnabled
            End Get
            Set(ByVal value As Boolean)
                m_bEnabled = value
                NotifyChanged(False)
            End Set
        End Property

        Public Property NTSRepositoryComboBox As NTSRepositoryItemComboBox
        Public Property NTSRepositoryItemCheck As NTSRepositoryItemCheck
        Public Property NTSRepositoryItemMemo As NTSRepositoryItemMemo
        Public Property NTSRepositoryItemText As NTSRepositoryItemText
        ''' <summary>The zoom (F5 lookup) button is offered even when the host would not offer it.</summary>
        Public Property NTSForzaVisZoom As Boolean

        ''' <summary>The column's description in messages (Caption when none was given).</summary>
        Friend ReadOnly Property Description As String
            Get
                Return If(m_strDescription <> "", m_strDescription, Caption)
            End Get
        End Property

        ''' <summary>The zoom (F5 lookup) named by NTSSetParamZoom.</summary>
        Friend ReadOnly Property NomeZoom As String
            Get
                Return m_strNomeZoom
            End Get
        End Property

        ''' <summary>A value must be given before the row is saved.</summary>
        Friend ReadOnly Property Required As Boolean
            Get
                Return m_bRequired
            End Get
        End Property

        ''' <summary>Text cell of at most nMaxLen characters (0: no limit).</summary>
        Public Overridable Sub NTSSetParamSTR(ByVal oMenu As Object, ByVal strDescription As String, Optional ByVal nMaxLen As Integer = 0, Optional ByVal bAcceptEmpty As Boolean = False)
            SetTextEditor(strDescription, nMaxLen, "", False)
        End Sub

        ''' <summary>Number cell shown with strFormat (a .NET numeric format such as "#,##0.00").</summary>
        Public Overridable Sub NTSSetParamNUM(ByVal oMenu As Object, ByVal strDescription As String, ByVal strFormat As String, Optional ByVal nIntDigits As Integer = 0, Optional ByVal dMin As Decimal = 0, Optional ByVal dMax As Decimal = 0)
            SetTextEditor(strDescription, 0, strFormat, True)
        End Sub

        ''' <summary>Date cell shown as a short date.</summary>
        Public Overridable Sub NTSSetParamDATA(ByVal oMenu As Object, ByVal strDescription As String, Optional ByVal bAcceptEmpty As Boolean = False)
            SetTextEditor(strDescription, 0, "d", False)
        End Sub

        ''' <summary>Check box cell storing oValueChecked when ticked and oValueUnchecked otherwise.</summary>
        Public Overridable Sub NTSSetParamCHK(ByVal oMenu As Object, ByVal strDescription As String, ByVal oValueChecked As Object, ByVal oValueUnchecked As Object)
            m_strDescription = strDescription
            Dim item As New NTSRepositoryItemCheck
            item.ValueChecked = oValueChecked
            item.ValueUnchecked = oValueUnchecked
            NTSRepositoryItemCheck = item
            ColumnEdit = item
        End Sub

        ''' <summary>List cell showing strDisplayMember of the oDataSource rows and storing their strValueMember.</summary>
        Public Overridable Sub NTSSetParamCMB(ByVal oMenu As Object, ByVal strDescription As String, ByVal oDataSource As Object, ByVal strDisplayMember As String, ByVal strValueMember As String)
            m_strDescription = strDescription
            Dim item As New NTSRepositoryItemComboBox
            item.DisplayMember = strDisplayMember
            item.ValueMember = strValueMember
            item.DataSource = oDataSource
            NTSRepositoryComboBox = item
            ColumnEdit = item
        End Sub

        ''' <summary>Names the zoom (F5 lookup) that fills the column.</summary>
        Public Overridable Sub NTSSetParamZoom(ByVal strNomeZoom As String)
            m_strNomeZoom = strNomeZoom
        End Sub

        ''' <summary>Makes the column required: a row with it empty is not saved.</summary>
        Public Overridable Sub NTSSetRichiesto()
            m_bRequired = True
        End Sub

        Protected Friend Overrides Function CanEdit() As Boolean
            Return m_bEnabled AndAlso MyBase.CanEdit()
        End Function

        Protected Friend Overrides Sub ConfigureGridViewColumn(ByVal dgvCol As DataGridViewColumn)
            If m_strFormat <> "" Then dgvCol.DefaultCellStyle.Format = m_strFormat
            If m_bNumeric Then dgvCol.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            MyBase.ConfigureGridViewColumn(dgvCol)
        End Sub

        Private Sub SetTextEditor(ByVal strDescription As String, ByVal nMaxLen As Integer, ByVal strFormat As String, ByVal bNumeric As Boolean)
            m_strDescription = strDescription
            m_strFormat = strFormat
            m_bNumeric = bNumeric
            Dim item As New NTSRepositoryItemText
            item.MaxLength = nMaxLen
            NTSRepositoryItemText = item
            ColumnEdit = item
        End Sub
    End Class

    ''' <summary>
    ''' The host's grid view: rows are edited in place and saved one at a time. Leaving a changed row (or the grid) raises
    ''' NTSBeforeRowUpdate (Allow = False keeps the row focused with its changes pending).
    ''' </summary>
    Partial Public Class NTSGridView
        Inherits GridView

        Private m_bColumnSortFilter As Boolean

        Public Event NTSBeforeRowUpdate(ByVal sender As Object, ByVal e As RowAllowEventArgs)
        Public Event NTSFocusedRowChanged(ByVal sender As Object, ByVal e As FocusedRowChangedEventArgs)
        Public Event NTSRowColChange(ByVal sender As Object, ByRef e As NTSRowColChangeEventArgs)

        ''' <summary>False: the rows are shown and browsed but not edited.</summary>
        Public Property Enabled As Boolean = True
        Public Property NTSAllowInsert As Boolean = True
        Public Property NTSAllowUpdate As Boolean = True

        Public Property NTSAllowDelete As Boolean = True

        ''' <summary>The context menu of the grid (kept, not shown).</summary>
        Public Property NTSMenuContext As Object

        ''' <summary>Names the grid for the host's messages; the messages here carry the program's title.</summary>
        Public Overridable Sub NTSSetParam(ByVal oMenu As Object, ByVal strNome As String)
        End Sub

        ''' <summary>Lets the user sort the rows by any column.</summary>
        Public Overridable Sub EnableColumnSortFilter(ByVal bEnable As Boolean)
            m_bColumnSortFilter = bEnable
            RefreshAll()
        End Sub

        ''' <summary>The focused row (Nothing when there is none).</summary>
        Public Overridable Function NTSGetCurrentDataRow() As DataRow
            Dim drv As DataRowView = CurrentRowView()
            If drv Is Nothing Then Return Nothing
            Return drv.Row
        End Function

        ''' <summary>
        ''' Ends the edit of the current row. Returns Abort when nothing changed, Cancel when a required column is
        ''' empty or the user cancels, otherwise Yes (save) or, when bAsk and the user says so, No (discard).
        ''' </summary>
        Public Overridable Function NTSSalvaRigaCorrente(ByVal bs As BindingSource, ByVal bRecordIsChanged As Boolean, ByVal bAsk As Boolean) As DialogResult
            If Not CommitCellEdit() Then Return DialogResult.Cancel
            If Not bRecordIsChanged AndAlso Not m_bRowDirty Then Return DialogResult.Abort
            If Not CheckRequired() Then Return DialogResult.Cancel
            Dim ret As DialogResult = DialogResult.Yes
            If bAsk Then
                ret = CLE__APP.Mostra("Salvare le modifiche alla riga corrente?", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
                If ret = DialogResult.Cancel Then Return ret
            End If
            EndRowEdit(bs)
            m_bRowDirty = False
            Return ret
        End Function

        ''' <summary>Deletes the current row from the BindingSource (after asking, when bAsk). False when nothing was deleted.</summary>
        Public Overridable Function NTSDeleteRigaCorrente(ByVal bs As BindingSource, ByVal bAsk As Boolean, Optional ByVal oParam As Object = Nothing) As Boolean
            If Not NTSAllowDelete OrElse bs Is Nothing OrElse bs.Current Is Nothing Then Return False
            If bAsk AndAlso CLE__APP.Mostra("Eliminare la riga corrente?", MessageBoxButtons.YesNo, MessageBoxIcon.Question) <> DialogResult.Yes Then Return False
            CancelCellEdit()
            m_bRowDirty = False
            bs.RemoveCurrent()
            ' Mono's DataGridView keeps its current row apart from the data source's position after a removal.
            ReloadRows(bs)
            Return True
        End Function

        ''' <summary>Drops the pending changes of the current row (after asking, when bAsk) before the caller restores it.</summary>
        Public Overridable Function NTSRipristinaRigaCorrenteBefore(ByVal bs As BindingSource, ByVal bAsk As Boolean) As Boolean
            If bAsk AndAlso CLE__APP.Mostra("Annullare le modifiche alla riga corrente?", MessageBoxButtons.YesNo, MessageBoxIcon.Question) <> DialogResult.Yes Then Return False
            CancelCellEdit()
            If bs IsNot Nothing Then bs.CancelEdit()
            m_bRowDirty = False
            Return True
        End Function

        ''' <summary>Shows the current row again once the caller has restored it.</summary>
        Public Overridable Sub NTSRipristinaRigaCorrenteAfter()
            ' The restore may have removed the row (a new one) or changed it: the grid reads its rows again.
            Dim bs As BindingSource = BoundSource()
            If bs IsNot Nothing Then ReloadRows(bs)
        End Sub

        ''' <summary>Adds a new row and focuses strColumn (a FieldName) or the first editable column.</summary>
        Public Overridable Sub NTSNuovo(ByVal strColumn As String)
            Dim bs As BindingSource = BoundSource()
            If Not NTSAllowInsert OrElse Not Enabled OrElse bs Is Nothing Then Return
            If IsRowDirty() AndAlso Not OnBeforeRowUpdate() Then Return
            m_bRowDirty = False
            EndRowEdit(bs)
            ' Mono's BindingSource.AddNew leaves the position where it was.
            bs.Position = bs.IndexOf(bs.AddNew())
            m_bRowDirty = True
            Dim target As GridColumn = Nothing
            For Each col As GridColumn In Columns
                If col.Visible AndAlso If(strColumn <> "", col.FieldName = strColumn, col.CanEdit()) Then
                    target = col
                    Exit For
                End If
            Next
            If target IsNot Nothing Then FocusedColumn = target
            InnerGrid.Focus()
        End Sub

        ''' <summary>Focuses the first row's first shown column.</summary>
        Public Overridable Sub NTSMoveFirstRowColunn()
            Dim dgv As DataGridView = InnerGrid
            If dgv Is Nothing OrElse dgv.Rows.Count = 0 OrElse dgv.Columns.Count = 0 Then Return
            dgv.CurrentCell = dgv.Rows(0).Cells(0)
        End Sub

        Protected Overrides Function CanEditRow(ByVal bNewRow As Boolean) As Boolean
            Return Enabled AndAlso If(bNewRow, NTSAllowInsert, NTSAllowUpdate)
        End Function

        Protected Overrides Function CanSortColumn(ByVal column As GridColumn) As Boolean
            Return m_bColumnSortFilter OrElse MyBase.CanSortColumn(column)
        End Function

        Protected Overrides Function OnBeforeRowUpdate() As Boolean
            Dim e As New RowAllowEventArgs
            RaiseEvent NTSBeforeRowUpdate(Me, e)
            Return e.Allow
        End Function

        Protected Overrides Sub OnFocusedRowChanged()
            RaiseEvent NTSFocusedRowChanged(Me, New FocusedRowChangedEventArgs)
        End Sub

        ''' <summary>Raised only while a row is focused: a grid left without rows (emptied or unbound) has no cell to be on.</summary>
        Protected Overrides Sub OnRowColChanged()
            If NTSGetCurrentDataRow() Is Nothing Then Return
            Dim e As New NTSRowColChangeEventArgs
            RaiseEvent NTSRowColChange(Me, e)
        End Sub

        ''' <summary>False (after a message, with the focus on the column) when a required column of the current row is empty.</summary>
        Private Function CheckRequired() As Boolean
            Dim drv As DataRowView = CurrentRowView()
            If drv Is Nothing Then Return True
            For Each col As GridColumn In Columns
                Dim ntsCol As NTSGridColumn = TryCast(col, NTSGridColumn)
                If ntsCol Is Nothing OrElse Not ntsCol.Required OrElse Not drv.Row.Table.Columns.Contains(col.FieldName) Then Continue For
                Dim value As Object = drv(col.FieldName)
                If IsDBNull(value) OrElse value Is Nothing OrElse value.ToString.Trim = "" Then
                    CLE__APP.Mostra("Il campo '" & ntsCol.Description & "' è obbligatorio.", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    If col.Visible Then FocusedColumn = col
                    Return False
                End If
            Next
            Return True
        End Function
    End Class
End Namespace
