' Stand-in for DevExpress XtraTab (XtraTabControl, XtraTabPage) and for the host's editors and containers
' (NTSTabControl, NTSTextBox*, NTSComboBox, NTSCheckBox, NTSRadioButton, NTSMemoBox, NTSPanel, NTSGroupBox ...).
' Neither DevExpress nor the host is served by any registry: these are the plain Windows Forms controls,
' carrying the extra members the module's designers and code set, as stored values or mapped to the control.
Imports System.ComponentModel
Imports System.Globalization
Imports DevExpress.Utils
Imports DevExpress.XtraEditors.Controls

Namespace DevExpress.XtraTab
    ''' <summary>
    ''' In this stub the event arguments carry no data, whereas the DevExpress
    ''' TabPageChangedEventArgs gives the newly selected Page and the previously selected PrevPage,
    ''' so a handler here cannot read which pages were involved.
    ''' </summary>
    Public Class TabPageChangedEventArgs
        Inherits EventArgs
    End Class

    ''' <summary>
    ''' This stub adds nothing to the Windows Forms TabPage, unlike the DevExpress XtraTabPage,
    ''' which has its own members such as PageVisible.
    ''' </summary>
    Public Class XtraTabPage
        Inherits TabPage
    End Class

    ''' <summary>A tab control whose pages are XtraTabPages; raises SelectedPageChanged whenever the selected page changes.</summary>
    Public Class XtraTabControl
        Inherits TabControl
        Implements ISupportInitialize

        Public Event SelectedPageChanged(ByVal sender As Object, ByVal e As TabPageChangedEventArgs)

        Public Property SelectedTabPage As XtraTabPage
            Get
                Return TryCast(SelectedTab, XtraTabPage)
            End Get
            Set(ByVal value As XtraTabPage)
                SelectedTab = value
            End Set
        End Property

        Public Property SelectedTabPageIndex As Integer
            Get
                Return SelectedIndex
            End Get
            Set(ByVal value As Integer)
                SelectedIndex = value
            End Set
        End Property

        Protected Overrides Sub OnSelectedIndexChanged(ByVal e As EventArgs)
            MyBase.OnSelectedIndexChanged(e)
            ' A new, empty argument object is raised each time, so handlers get no page
            ' information here, unlike DevExpress, which fills in Page and PrevPage.
            RaiseEvent SelectedPageChanged(Me, New TabPageChangedEventArgs)
        End Sub

        ''' <summary>
        ''' BeginInit and EndInit do nothing in this stub, whereas DevExpress uses them to hold back
        ''' the tab control's layout and updates until the designer's initialisation ends.
        ''' </summary>
        Public Overridable Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Overridable Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class
End Namespace

Namespace SytaVan
    Public Enum enNTSTextBox
        nSenzaBordo = 1
    End Enum

    ''' <summary>Gives a control the parts of a designer-set appearance that its Options mark as used.</summary>
    Friend Module NTSAppearance
        Friend Sub Applica(ByVal ctl As Control, ByVal app As AppearanceObject)
            If app.Options.UseBackColor Then ctl.BackColor = app.BackColor
            Dim txt As TextBox = TryCast(ctl, TextBox)
            If app.Options.UseTextOptions AndAlso txt IsNot Nothing Then
                Select Case app.TextOptions.HAlignment
                    Case HorzAlignment.Center : txt.TextAlign = HorizontalAlignment.Center
                    Case HorzAlignment.Far : txt.TextAlign = HorizontalAlignment.Right
                    Case Else : txt.TextAlign = HorizontalAlignment.Left
                End Select
            End If
        End Sub
    End Module

    ''' <summary>An editor's settings (its Properties), filled by the designer between BeginInit and EndInit.</summary>
    Public Class NTSEditProperties
        Implements ISupportInitialize

        Protected ReadOnly m_ctlOwner As Control

        Public ReadOnly Property Appearance As New AppearanceObject
        Public ReadOnly Property AppearanceDisabled As New AppearanceObject
        Public Property AutoHeight As Boolean = True

        Public Sub New(ByVal owner As Control)
            m_ctlOwner = owner
        End Sub

        Public Overridable Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Overridable Sub EndInit() Implements ISupportInitialize.EndInit
            Applica(m_ctlOwner, Appearance)
        End Sub
    End Class

    Public Class NTSTextEditProperties
        Inherits NTSEditProperties

        Public ReadOnly Property Buttons As New List(Of EditorButton)

        Public Sub New(ByVal owner As TextBoxBase)
            MyBase.New(owner)
        End Sub

        Public Property MaxLength As Integer
            Get
                Return CType(m_ctlOwner, TextBoxBase).MaxLength
            End Get
            Set(ByVal value As Integer)
                CType(m_ctlOwner, TextBoxBase).MaxLength = value
            End Set
        End Property
    End Class

    Public Class NTSComboBoxProperties
        Inherits NTSEditProperties

        Private m_nStile As TextEditStyles = TextEditStyles.Standard

        Public ReadOnly Property Buttons As New List(Of EditorButton)
        Public Property AutoComplete As Boolean = True

        Public Sub New(ByVal owner As ComboBox)
            MyBase.New(owner)
        End Sub

        ''' <summary>Standard lets the user type; the other styles only pick from the list.</summary>
        Public Property TextEditStyle As TextEditStyles
            Get
                Return m_nStile
            End Get
            Set(ByVal value As TextEditStyles)
                m_nStile = value
                CType(m_ctlOwner, ComboBox).DropDownStyle = If(value = TextEditStyles.Standard, ComboBoxStyle.DropDown, ComboBoxStyle.DropDownList)
            End Set
        End Property

        Public Property DropDownRows As Integer
            Get
                Return CType(m_ctlOwner, ComboBox).MaxDropDownItems
            End Get
            Set(ByVal value As Integer)
                CType(m_ctlOwner, ComboBox).MaxDropDownItems = value
            End Set
        End Property
    End Class

    Public Class NTSCheckEditProperties
        Inherits NTSEditProperties

        Public Property CheckStyle As CheckStyles

        Public Sub New(ByVal owner As ButtonBase)
            MyBase.New(owner)
        End Sub

        ''' <summary>The text shown beside the box.</summary>
        Public Property Caption As String
            Get
                Return m_ctlOwner.Text
            End Get
            Set(ByVal value As String)
                m_ctlOwner.Text = value
            End Set
        End Property
    End Class

    Public Class NTSButton
        Inherits Button

        Public Property ImagePath As String = ""
        Public Property ImageText As String = ""
        Public Property NTSContextMenu As Object
    End Class

    Public Class NTSLabel
        Inherits Label

        Public Property NTSDbField As String = ""
        Public Property Tooltip As String = ""
    End Class

    ''' <summary>Base of the host's one-line text editors.</summary>
    Public Class NTSTextBox
        Inherits TextBox

        Public ReadOnly Property Properties As NTSTextEditProperties
        Public Property NTSDbField As String = ""
        Public Property NTSForzaVisZoom As Boolean
        ''' <summary>The last accepted text: a typed value that is not valid goes back to it.</summary>
        Public Property NTSOldValue As String = ""

        Public Sub New()
            Properties = New NTSTextEditProperties(Me)
        End Sub

        Public Property EditValue As Object
            Get
                Return Text
            End Get
            Set(ByVal value As Object)
                Text = Convert.ToString(value)
            End Set
        End Property

        ''' <summary>Sets the text as read from the database, which also becomes the accepted value.</summary>
        Public Property NTSTextDB As String
            Get
                Return Text
            End Get
            Set(ByVal value As String)
                Text = value
                NTSOldValue = Text
            End Set
        End Property
    End Class

    Public Class NTSTextBoxStr
        Inherits NTSTextBox

        Protected m_strNomeZoom As String = ""

        ''' <summary>strCaption names the field; nMaxLen (0 = no limit) caps its length.</summary>
        Public Overridable Sub NTSSetParam(ByVal oMenu As Object, ByVal strCaption As String, Optional ByVal nMaxLen As Integer = 0, Optional ByVal bConsentiVuoto As Boolean = True)
            AccessibleName = strCaption
            If nMaxLen > 0 Then MaxLength = nMaxLen
        End Sub

        Public Overridable Sub NTSSetParam(ByVal oMenu As Object, ByVal strCaption As String, ByVal nStile As enNTSTextBox)
            AccessibleName = strCaption
            If nStile = enNTSTextBox.nSenzaBordo Then BorderStyle = BorderStyle.None
        End Sub

        ''' <summary>Names the look-up (zoom) that F5 opens on this field.</summary>
        Public Overridable Sub NTSSetParamZoom(ByVal strZoom As String)
            m_strNomeZoom = strZoom
        End Sub
    End Class

    ''' <summary>A number editor: on leaving, the text is checked against the range and shown with NTSFormat; an empty
    ''' text becomes 0, or the bound of the range nearest to it.</summary>
    Public Class NTSTextBoxNum
        Inherits NTSTextBox

        Private m_dMin As Decimal = Decimal.MinValue
        Private m_dMax As Decimal = Decimal.MaxValue

        Public Property NTSFormat As String = "0"

        Public Overridable Sub NTSSetParam(ByVal oMenu As Object, ByVal strCaption As String, ByVal strFormat As String, Optional ByVal nInteri As Integer = 0, Optional ByVal dMin As Decimal = 0, Optional ByVal dMax As Decimal = 0)
            AccessibleName = strCaption
            NTSFormat = strFormat
            If dMin <> 0 OrElse dMax <> 0 Then
                m_dMin = dMin
                m_dMax = dMax
            ElseIf nInteri > 0 Then
                m_dMax = CDec(10 ^ nInteri) - 1
                m_dMin = -m_dMax
            End If
        End Sub

        ''' <summary>A whole-number code field tied to the host table nTabe.</summary>
        Public Overridable Sub NTSSetParamTabe(ByVal oMenu As Object, ByVal strCaption As String, ByVal nTabe As Integer)
            AccessibleName = strCaption
            NTSFormat = "0"
        End Sub

        Public Property TextInt As Integer
            Get
                Dim d As Decimal
                If Not Decimal.TryParse(Text, NumberStyles.Number, CultureInfo.CurrentCulture, d) Then Return 0
                Return CInt(Math.Truncate(d))
            End Get
            Set(ByVal value As Integer)
                Text = value.ToString(NTSFormat)
                NTSOldValue = Text
            End Set
        End Property

        Protected Overrides Sub OnValidating(ByVal e As CancelEventArgs)
            Dim d As Decimal
            If Text.Trim = "" Then
                Text = Math.Min(Math.Max(0D, m_dMin), m_dMax).ToString(NTSFormat)
            ElseIf Decimal.TryParse(Text, NumberStyles.Number, CultureInfo.CurrentCulture, d) AndAlso d >= m_dMin AndAlso d <= m_dMax Then
                Text = d.ToString(NTSFormat)
            Else
                Text = NTSOldValue
            End If
            NTSOldValue = Text
            MyBase.OnValidating(e)
        End Sub
    End Class

    ''' <summary>A date editor: on leaving, the text is checked against the range and shown as a date.</summary>
    Public Class NTSTextBoxData
        Inherits NTSTextBox

        Private m_bConsentiVuoto As Boolean = True
        Private m_dtMin As Date = Date.MinValue
        Private m_dtMax As Date = Date.MaxValue

        Public Overridable Sub NTSSetParam(ByVal oMenu As Object, ByVal strCaption As String, ByVal bConsentiVuoto As Boolean, ByVal strTipo As String, ByVal dtMin As Date, ByVal dtMax As Date)
            AccessibleName = strCaption
            m_bConsentiVuoto = bConsentiVuoto
            m_dtMin = dtMin
            m_dtMax = dtMax
        End Sub

        Protected Overrides Sub OnValidating(ByVal e As CancelEventArgs)
            Dim dt As Date
            If Text.Trim = "" AndAlso m_bConsentiVuoto Then
                Text = ""
            ElseIf Date.TryParse(Text, CultureInfo.CurrentCulture, DateTimeStyles.None, dt) AndAlso dt >= m_dtMin AndAlso dt <= m_dtMax Then
                Text = If(dt.TimeOfDay = TimeSpan.Zero, dt.ToString("d"), dt.ToString("G"))
            Else
                Text = NTSOldValue
            End If
            NTSOldValue = Text
            MyBase.OnValidating(e)
        End Sub
    End Class

    ''' <summary>A multi-line text editor; EditValueChanged follows every change of the text.</summary>
    Public Class NTSMemoBox
        Inherits TextBox

        Public ReadOnly Property Properties As NTSTextEditProperties
        Public Property NTSDbField As String = ""

        Public Event EditValueChanged(ByVal sender As Object, ByVal e As EventArgs)

        Public Sub New()
            Properties = New NTSTextEditProperties(Me)
            Multiline = True
            AcceptsReturn = True
            ScrollBars = ScrollBars.Vertical
        End Sub

        ''' <summary>nMaxLen 0 means no limit.</summary>
        Public Overridable Sub NTSSetParam(ByVal oMenu As Object, ByVal strCaption As String, ByVal nMaxLen As Integer)
            AccessibleName = strCaption
            MaxLength = If(nMaxLen > 0, nMaxLen, Integer.MaxValue)
        End Sub

        Protected Overrides Sub OnTextChanged(ByVal e As EventArgs)
            MyBase.OnTextChanged(e)
            RaiseEvent EditValueChanged(Me, e)
        End Sub
    End Class

    ''' <summary>
    ''' A combo filled from a DataTable: each row shows its DisplayMember column and carries its ValueMember
    ''' column. Rows added to or removed from the table show up at once. A new DataSource starts with nothing selected.
    ''' </summary>
    Public Class NTSComboBox
        Inherits ComboBox

        Private m_oDataSource As Object
        Private m_dvDati As DataView
        Private m_strDisplayMember As String = ""
        Private m_strValueMember As String = ""
        Private ReadOnly m_lValori As New List(Of String)
        Private m_bRiempimento As Boolean

        Public ReadOnly Property Properties As NTSComboBoxProperties
        Public Property NTSDbField As String = ""

        Public Sub New()
            Properties = New NTSComboBoxProperties(Me)
        End Sub

        Public Overridable Sub NTSSetParam(ByVal strCaption As String)
            AccessibleName = strCaption
        End Sub

        Public Shadows Property DataSource As Object
            Get
                Return m_oDataSource
            End Get
            Set(ByVal value As Object)
                StaccaDati()
                m_oDataSource = value
                If value IsNot Nothing Then
                    m_dvDati = New DataView(CType(value, DataTable))
                    AddHandler m_dvDati.ListChanged, AddressOf Dati_ListChanged
                End If
                Riempi(-1)
            End Set
        End Property

        Public Shadows Property DisplayMember As String
            Get
                Return m_strDisplayMember
            End Get
            Set(ByVal value As String)
                m_strDisplayMember = value
                Riempi(SelectedIndex)
            End Set
        End Property

        Public Shadows Property ValueMember As String
            Get
                Return m_strValueMember
            End Get
            Set(ByVal value As String)
                m_strValueMember = value
                Riempi(SelectedIndex)
            End Set
        End Property

        ''' <summary>The selected row's value as text ("" with none); setting it selects the row with that value, or none.</summary>
        Public Shadows Property SelectedValue As String
            Get
                If SelectedIndex < 0 OrElse SelectedIndex >= m_lValori.Count Then Return ""
                Return m_lValori(SelectedIndex)
            End Get
            Set(ByVal value As String)
                SelectedIndex = m_lValori.IndexOf(If(value, ""))
            End Set
        End Property

        ''' <summary>Rebuilds the entries from the rows, then selects nSelezione if it still exists; raises no event.</summary>
        Protected Overridable Sub Riempi(ByVal nSelezione As Integer)
            m_bRiempimento = True
            BeginUpdate()
            Try
                Items.Clear()
                m_lValori.Clear()
                If m_dvDati IsNot Nothing Then
                    For Each drv As DataRowView In m_dvDati
                        Items.Add(Convert.ToString(Campo(drv, m_strDisplayMember)))
                        m_lValori.Add(Convert.ToString(Campo(drv, m_strValueMember)))
                    Next
                End If
                SelectedIndex = If(nSelezione < Items.Count, nSelezione, -1)
            Finally
                EndUpdate()
                m_bRiempimento = False
            End Try
        End Sub

        ''' <summary>The member's column of the row; a member the source lacks shows the first column, as no member does.</summary>
        Private Shared Function Campo(ByVal drv As DataRowView, ByVal strMember As String) As Object
            If strMember = "" OrElse Not drv.DataView.Table.Columns.Contains(strMember) Then Return drv(0)
            Return drv(strMember)
        End Function

        Private Sub Dati_ListChanged(ByVal sender As Object, ByVal e As ListChangedEventArgs)
            Riempi(SelectedIndex)
        End Sub

        Private Sub StaccaDati()
            If m_dvDati Is Nothing Then Return
            RemoveHandler m_dvDati.ListChanged, AddressOf Dati_ListChanged
            m_dvDati.Dispose()
            m_dvDati = Nothing
        End Sub

        Protected Overrides Sub OnSelectedIndexChanged(ByVal e As EventArgs)
            If m_bRiempimento Then Return
            MyBase.OnSelectedIndexChanged(e)
        End Sub

        Protected Overrides Sub Dispose(ByVal disposing As Boolean)
            If disposing Then StaccaDati()
            MyBase.Dispose(disposing)
        End Sub
    End Class

    Public Class NTSCheckBox
        Inherits CheckBox

        Public ReadOnly Property Properties As NTSCheckEditProperties
        Public Property NTSCheckValue As String = "S"
        Public Property NTSUnCheckValue As String = "N"

        Public Sub New()
            Properties = New NTSCheckEditProperties(Me)
        End Sub

        Public Overridable Sub NTSSetParam(ByVal oMenu As Object, ByVal strCaption As String, ByVal strCheckValue As String, ByVal strUnCheckValue As String)
            AccessibleName = strCaption
            NTSCheckValue = strCheckValue
            NTSUnCheckValue = strUnCheckValue
        End Sub

        Public Property EditValue As Object
            Get
                Return Checked
            End Get
            Set(ByVal value As Object)
                Checked = CBool(value)
            End Set
        End Property
    End Class

    Public Class NTSRadioButton
        Inherits RadioButton

        Public ReadOnly Property Properties As NTSCheckEditProperties
        Public Property NTSCheckValue As String = "S"

        Public Sub New()
            Properties = New NTSCheckEditProperties(Me)
        End Sub

        Public Overridable Sub NTSSetParam(ByVal oMenu As Object, ByVal strCaption As String, ByVal strCheckValue As String)
            AccessibleName = strCaption
            NTSCheckValue = strCheckValue
        End Sub

        Public Property EditValue As Object
            Get
                Return Checked
            End Get
            Set(ByVal value As Object)
                Checked = CBool(value)
            End Set
        End Property
    End Class

    Public Class NTSPanel
        Inherits Panel
        Implements ISupportInitialize

        Public ReadOnly Property Appearance As New AppearanceObject
        Public ReadOnly Property LookAndFeel As New DevExpress.LookAndFeel.UserLookAndFeel
        Public Property NTSActiveTrasparency As Boolean

        ''' <summary>NoBorder, the only style the designers set, is the panel's own look: no border.</summary>
        Public Shadows Property BorderStyle As BorderStyles

        Public Overridable Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Overridable Sub EndInit() Implements ISupportInitialize.EndInit
            Applica(Me, Appearance)
        End Sub
    End Class

    Public Class NTSGroupBox
        Inherits GroupBox
        Implements ISupportInitialize

        Public ReadOnly Property Appearance As New AppearanceObject

        Public Overridable Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Overridable Sub EndInit() Implements ISupportInitialize.EndInit
            Applica(Me, Appearance)
        End Sub
    End Class

    Public Class NTSTabControl
        Inherits DevExpress.XtraTab.XtraTabControl
    End Class

    Public Class NTSTabPage
        Inherits DevExpress.XtraTab.XtraTabPage

        Public Property Enable As Boolean
            Get
                Return Enabled
            End Get
            Set(ByVal value As Boolean)
                Enabled = value
            End Set
        End Property
    End Class

    Public Class NTSSplitter
        Inherits Splitter
    End Class

    Public Class NTSWebBrowser
        Inherits WebBrowser

        Public Property DocumentHtml As String
            Get
                Return DocumentText
            End Get
            Set(ByVal value As String)
                DocumentText = value
            End Set
        End Property
    End Class

    ''' <summary>A save-file dialog (SaveFileDialog cannot be inherited, so it wraps one) that also takes the menu.</summary>
    Public Class NTSSaveFileDialog
        Inherits Component

        Private ReadOnly m_dlg As New SaveFileDialog

        Public Property oMenu As Object

        Public Property CheckFileExists As Boolean
            Get
                Return m_dlg.CheckFileExists
            End Get
            Set(ByVal value As Boolean)
                m_dlg.CheckFileExists = value
            End Set
        End Property

        Public Property ShowHelp As Boolean
            Get
                Return m_dlg.ShowHelp
            End Get
            Set(ByVal value As Boolean)
                m_dlg.ShowHelp = value
            End Set
        End Property

        Public Property DefaultExt As String
            Get
                Return m_dlg.DefaultExt
            End Get
            Set(ByVal value As String)
                m_dlg.DefaultExt = value
            End Set
        End Property

        Public Property Title As String
            Get
                Return m_dlg.Title
            End Get
            Set(ByVal value As String)
                m_dlg.Title = value
            End Set
        End Property

        Public Property Filter As String
            Get
                Return m_dlg.Filter
            End Get
            Set(ByVal value As String)
                m_dlg.Filter = value
            End Set
        End Property

        Public Property InitialDirectory As String
            Get
                Return m_dlg.InitialDirectory
            End Get
            Set(ByVal value As String)
                m_dlg.InitialDirectory = value
            End Set
        End Property

        Public Property FileName As String
            Get
                Return m_dlg.FileName
            End Get
            Set(ByVal value As String)
                m_dlg.FileName = value
            End Set
        End Property

        ''' <summary>When set (by a test), chooses the file instead of the user ("" cancels).</summary>
        Public Shared Risposta As Func(Of String)

        Public Overridable Function ShowDialog() As DialogResult
            If Risposta Is Nothing Then Return m_dlg.ShowDialog()
            m_dlg.FileName = Risposta()
            Return If(m_dlg.FileName = "", DialogResult.Cancel, DialogResult.OK)
        End Function

        Protected Overrides Sub Dispose(ByVal disposing As Boolean)
            If disposing Then m_dlg.Dispose()
            MyBase.Dispose(disposing)
        End Sub
    End Class
End Namespace
