' Stand-in for DevExpress XtraBars (no registry serves DevExpress) and for the host's NTSBarManager, NTSBar,
' NTSBarButtonItem, NTSBarMenuItem and NTSBarSubItem: only what the module's code and designers use.
' The bars are shown as Windows Forms ToolStrips (sub items as drop-downs holding their links), item state
' (Caption, Glyph, Enabled, Visible, Down/Checked) is mirrored on the strip items at any time, and items raise
' ItemClick when clicked, when their ItemShortcut key is pressed on the form, or through PerformClick.

Namespace DevExpress.XtraBars

    Public Enum BarDockStyle
        Top
    End Enum

    Public Enum BarItemPaintStyle
        CaptionInMenu
    End Enum

    Public Enum BarButtonStyle
        [Default]
        DropDown
    End Enum

    Public Enum BarLinkUserDefines
        None
    End Enum

    Public Delegate Sub ItemClickEventHandler(ByVal sender As Object, ByVal e As ItemClickEventArgs)

    Public Class ItemClickEventArgs
        Inherits EventArgs
    End Class

    Public Class BarShortcut
        Public Sub New(ByVal key As Keys)
            Me.Key = key
        End Sub

        Public ReadOnly Property Key As Keys

        Public Overrides Function ToString() As String
            Return Key.ToString()
        End Function
    End Class

    ' One entry of a bar's or sub item's list of links: the item, and whether a separator comes before it.
    Public Class LinkPersistInfo
        Public Sub New(ByVal item As BarItem)
            Me.New(item, False)
        End Sub

        Public Sub New(ByVal item As BarItem, ByVal beginGroup As Boolean)
            Me.Item = item
            Me.BeginGroup = beginGroup
        End Sub

        ' The designer's long form; its user defines and last flag are not used by this stand-in.
        Public Sub New(ByVal userDefines As BarLinkUserDefines, ByVal beginGroup As Boolean, ByVal item As BarItem, ByVal flag As Boolean)
            Me.New(item, beginGroup)
        End Sub

        Public ReadOnly Property Item As BarItem
        Public ReadOnly Property BeginGroup As Boolean
    End Class

    ' The strip at the top of the form; its manager docks it in the first dock control.
    Public Class BarDockControl
        Inherits Control
    End Class

    Public Class BarItem
        Public Event ItemClick As ItemClickEventHandler

        ' The strip items currently showing this item (one for each link that has been built).
        Protected ReadOnly StripItems As New List(Of ToolStripItem)
        Private _caption As String = ""
        Private _glyph As Image
        Private _enabled As Boolean = True
        Private _visible As Boolean = True
        Private _shortcut As BarShortcut
        Private _toolTip As String = ""
        Private _glyphPath As String = ""

        Public Property Id As Integer
        Public Property Name As String = ""

        Public Overridable Property Caption As String
            Get
                Return _caption
            End Get
            Set(ByVal value As String)
                _caption = value
                UpdateStripItems()
            End Set
        End Property

        Public Overridable Property Glyph As Image
            Get
                Return _glyph
            End Get
            Set(ByVal value As Image)
                _glyph = value
                UpdateStripItems()
            End Set
        End Property

        Public Overridable Property Enabled As Boolean
            Get
                Return _enabled
            End Get
            Set(ByVal value As Boolean)
                _enabled = value
                UpdateStripItems()
            End Set
        End Property

        Public Overridable Property Visible As Boolean
            Get
                Return _visible
            End Get
            Set(ByVal value As Boolean)
                _visible = value
                UpdateStripItems()
            End Set
        End Property

        ' CaptionInMenu, the only style the designers set, is how the strip items show anyway: the caption in menus,
        ' the image alone on a toolbar.
        Public Overridable Property PaintStyle As BarItemPaintStyle

        Public Overridable Property ItemShortcut As BarShortcut
            Get
                Return _shortcut
            End Get
            Set(ByVal value As BarShortcut)
                _shortcut = value
                UpdateStripItems()
            End Set
        End Property

        ' The host's items' image file: setting it loads the image (a missing file throws, as Image.FromFile does);
        ' an empty path keeps the current image.
        Public Overridable Property GlyphPath As String
            Get
                Return _glyphPath
            End Get
            Set(ByVal value As String)
                _glyphPath = value
                If Not String.IsNullOrEmpty(value) Then Glyph = Image.FromFile(value)
            End Set
        End Property

        Friend Property ToolTip As String
            Get
                Return _toolTip
            End Get
            Set(ByVal value As String)
                _toolTip = value
                UpdateStripItems()
            End Set
        End Property

        ' Does what a user's click does: nothing on a disabled or hidden item; otherwise the item's own click
        ' action (e.g. toggling a check item), then ItemClick.
        Public Overridable Sub PerformClick()
            If Not Enabled OrElse Not Visible Then Return
            ToggleOnClick()
            OnItemClick(New ItemClickEventArgs)
        End Sub

        Protected Overridable Sub ToggleOnClick()
        End Sub

        Protected Overridable Sub OnItemClick(ByVal e As ItemClickEventArgs)
            RaiseEvent ItemClick(Me, e)
        End Sub

        ' A new strip item showing this item: a menu item inside drop-downs, a button on a toolbar.
        Protected Friend Overridable Function CreateStripItem(ByVal inMenu As Boolean) As ToolStripItem
            If inMenu Then Return AttachStripItem(New ToolStripMenuItem())
            Return AttachStripItem(New ToolStripButton())
        End Function

        Protected Function AttachStripItem(ByVal si As ToolStripItem) As ToolStripItem
            si.Name = Name
            AddHandler si.Click, AddressOf StripItem_Click
            StripItems.Add(si)
            UpdateStripItem(si)
            Return si
        End Function

        Private Sub StripItem_Click(ByVal sender As Object, ByVal e As EventArgs)
            PerformClick()
        End Sub

        Protected Sub UpdateStripItems()
            For Each si As ToolStripItem In StripItems
                UpdateStripItem(si)
            Next
        End Sub

        Protected Overridable Sub UpdateStripItem(ByVal si As ToolStripItem)
            si.Text = Caption
            si.Image = Glyph
            si.Enabled = Enabled
            si.Visible = Visible
            si.ToolTipText = If(ToolTip <> "", ToolTip, Caption)
            Dim mi As ToolStripMenuItem = TryCast(si, ToolStripMenuItem)
            If mi IsNot Nothing Then
                mi.DisplayStyle = ToolStripItemDisplayStyle.ImageAndText
                mi.ShortcutKeyDisplayString = If(ItemShortcut Is Nothing, Nothing, ItemShortcut.ToString())
            ElseIf Glyph Is Nothing Then
                si.DisplayStyle = ToolStripItemDisplayStyle.Text
            Else
                si.DisplayStyle = ToolStripItemDisplayStyle.Image
            End If
        End Sub
    End Class

    ' A button with a Down (pressed) state. A button whose ButtonStyle is not Default toggles Down when clicked.
    Public Class BarBaseButtonItem
        Inherits BarItem

        Private _down As Boolean

        Public Overridable Property ButtonStyle As BarButtonStyle = BarButtonStyle.Default

        Public Overridable Property Down As Boolean
            Get
                Return _down
            End Get
            Set(ByVal value As Boolean)
                If value = _down Then Return
                _down = value
                UpdateStripItems()
                OnDownChanged()
            End Set
        End Property

        Protected Overridable Sub OnDownChanged()
        End Sub

        Protected Overrides Sub ToggleOnClick()
            If ButtonStyle <> BarButtonStyle.Default Then Down = Not Down
        End Sub

        Protected Overrides Sub UpdateStripItem(ByVal si As ToolStripItem)
            MyBase.UpdateStripItem(si)
            If TypeOf si Is ToolStripMenuItem Then
                DirectCast(si, ToolStripMenuItem).Checked = Down
            ElseIf TypeOf si Is ToolStripButton Then
                DirectCast(si, ToolStripButton).Checked = Down
            End If
        End Sub
    End Class

    ' A check item: Checked (the same state as Down) toggles on click; CheckedChanged is raised whenever it changes.
    Public Class BarCheckItem
        Inherits BarBaseButtonItem

        Public Event CheckedChanged As ItemClickEventHandler

        Public Overridable Property Checked As Boolean
            Get
                Return Down
            End Get
            Set(ByVal value As Boolean)
                Down = value
            End Set
        End Property

        Protected Overrides Sub ToggleOnClick()
            Checked = Not Checked
        End Sub

        Protected Overrides Sub OnDownChanged()
            RaiseEvent CheckedChanged(Me, New ItemClickEventArgs)
        End Sub
    End Class

    Public Class BarOptions
        Public Property AllowQuickCustomization As Boolean = True
        Public Property DisableClose As Boolean
        Public Property DrawDragBorder As Boolean = True
        Public Property UseWholeRow As Boolean
    End Class

    Public Class Bar
        Public Property BarName As String = ""
        Public Property Text As String = ""
        Public Property DockCol As Integer
        Public Property DockRow As Integer
        Public Property DockStyle As BarDockStyle = BarDockStyle.Top
        Public ReadOnly Property OptionsBar As New BarOptions
        Public ReadOnly Property LinksPersistInfo As New List(Of LinkPersistInfo)

        ' A new ToolStrip holding the bar's links.
        Protected Friend Overridable Function CreateToolStrip() As ToolStrip
            Dim ts As New ToolStrip()
            ts.Name = BarName
            ts.Text = Text
            ts.GripStyle = If(OptionsBar.DrawDragBorder, ToolStripGripStyle.Visible, ToolStripGripStyle.Hidden)
            FillItems(ts.Items, LinksPersistInfo, False)
            Return ts
        End Function

        ' Adds a strip item for each link, in order, with a separator before each link that begins a group.
        Friend Shared Sub FillItems(ByVal target As ToolStripItemCollection, ByVal links As IEnumerable(Of LinkPersistInfo), ByVal inMenu As Boolean)
            For Each link As LinkPersistInfo In links
                If link.Item Is Nothing Then Continue For
                If link.BeginGroup AndAlso target.Count > 0 Then target.Add(New ToolStripSeparator())
                target.Add(link.Item.CreateStripItem(inMenu))
            Next
        End Sub
    End Class

End Namespace

Namespace SytaVan

    Public Class NTSBarButtonItem
        Inherits DevExpress.XtraBars.BarBaseButtonItem
    End Class

    ' A menu item; it toggles Checked on click only when NTSIsCheckBox is True.
    Public Class NTSBarMenuItem
        Inherits DevExpress.XtraBars.BarCheckItem

        Public Overridable Property NTSIsCheckBox As Boolean = True

        Protected Overrides Sub ToggleOnClick()
            If NTSIsCheckBox Then MyBase.ToggleOnClick()
        End Sub
    End Class

    ' An item opening a drop-down with its own links.
    Public Class NTSBarSubItem
        Inherits DevExpress.XtraBars.BarItem

        Public ReadOnly Property LinksPersistInfo As New List(Of DevExpress.XtraBars.LinkPersistInfo)

        Protected Friend Overrides Function CreateStripItem(ByVal inMenu As Boolean) As ToolStripItem
            Dim si As ToolStripDropDownItem
            If inMenu Then si = New ToolStripMenuItem() Else si = New ToolStripDropDownButton()
            DevExpress.XtraBars.Bar.FillItems(si.DropDownItems, LinksPersistInfo, True)
            Return AttachStripItem(si)
        End Function
    End Class

    Public Class NTSBar
        Inherits DevExpress.XtraBars.Bar

        ' Each linked item's tooltip becomes its caption followed by its shortcut key, if any.
        Public Overridable Sub NTSSetToolTip()
            For Each link As DevExpress.XtraBars.LinkPersistInfo In LinksPersistInfo
                If link.Item Is Nothing Then Continue For
                Dim tip As String = link.Item.Caption
                If link.Item.ItemShortcut IsNot Nothing Then tip &= " (" & link.Item.ItemShortcut.ToString() & ")"
                link.Item.ToolTip = tip
            Next
        End Sub
    End Class

    ' Shows its bars on its Form (built at EndInit, or at the form's Load if not built yet) and runs the items'
    ' shortcut keys from the form's KeyDown (KeyPreview is switched on).
    Public Class NTSBarManager
        Inherits System.ComponentModel.Component
        Implements System.ComponentModel.ISupportInitialize

        Private _form As System.Windows.Forms.Form
        Private _built As Boolean
        Private ReadOnly _strips As New List(Of ToolStrip)

        Public ReadOnly Property Bars As New List(Of DevExpress.XtraBars.Bar)
        Public ReadOnly Property Items As New List(Of DevExpress.XtraBars.BarItem)
        ' In the designers' order: top, bottom, left, right.
        Public ReadOnly Property DockControls As New List(Of DevExpress.XtraBars.BarDockControl)
        Public Property AllowCustomization As Boolean = True
        Public Property MaxItemId As Integer

        Public Overridable Property Form As System.Windows.Forms.Form
            Get
                Return _form
            End Get
            Set(ByVal value As System.Windows.Forms.Form)
                If _form IsNot Nothing Then
                    RemoveHandler _form.Load, AddressOf Form_Load
                    RemoveHandler _form.KeyDown, AddressOf Form_KeyDown
                End If
                _form = value
                If _form IsNot Nothing Then
                    _form.KeyPreview = True
                    AddHandler _form.Load, AddressOf Form_Load
                    AddHandler _form.KeyDown, AddressOf Form_KeyDown
                End If
            End Set
        End Property

        Public Sub BeginInit() Implements System.ComponentModel.ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements System.ComponentModel.ISupportInitialize.EndInit
            BuildBars()
        End Sub

        ' Puts one ToolStrip per bar (first bar on top) in the first dock control, or on the form when there is none.
        Public Overridable Sub BuildBars()
            If _built OrElse _form Is Nothing Then Return
            _built = True
            Dim docks() As DockStyle = {DockStyle.Top, DockStyle.Bottom, DockStyle.Left, DockStyle.Right}
            For i As Integer = 0 To DockControls.Count - 1
                DockControls(i).Dock = docks(i Mod 4)
                DockControls(i).Size = Size.Empty
            Next
            Dim host As Control = If(DockControls.Count > 0, CType(DockControls(0), Control), _form)
            For i As Integer = Bars.Count - 1 To 0 Step -1
                Dim ts As ToolStrip = Bars(i).CreateToolStrip()
                ts.Dock = DockStyle.Top
                host.Controls.Add(ts)
                _strips.Add(ts)
                AddHandler ts.SizeChanged, AddressOf Strip_SizeChanged
            Next
            UpdateDockHeight()
        End Sub

        Private Sub Strip_SizeChanged(ByVal sender As Object, ByVal e As EventArgs)
            UpdateDockHeight()
        End Sub

        Private Sub UpdateDockHeight()
            If DockControls.Count = 0 Then Return
            Dim h As Integer = 0
            For Each ts As ToolStrip In _strips
                h += ts.Height
            Next
            DockControls(0).Height = h
        End Sub

        Protected Overridable Sub Form_Load(ByVal sender As Object, ByVal e As EventArgs)
            BuildBars()
        End Sub

        ' The first enabled, visible item whose shortcut is the pressed key is clicked.
        Protected Overridable Sub Form_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs)
            If e.Handled Then Return
            For Each item As DevExpress.XtraBars.BarItem In Items
                If item.ItemShortcut IsNot Nothing AndAlso item.ItemShortcut.Key = e.KeyData AndAlso item.Enabled AndAlso item.Visible Then
                    e.Handled = True
                    item.PerformClick()
                    Return
                End If
            Next
        End Sub
    End Class

End Namespace
