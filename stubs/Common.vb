' Stand-in for the small shared DevExpress types (appearance, enums, editor button, XtraForm) that the
' module's designers set. DevExpress is not served by any registry: these are plain holders of the values
' the code sets, built on Windows Forms.
Imports System.Drawing.Drawing2D

Namespace DevExpress.Utils
    Public Enum DefaultBoolean
        [True]
        [False]
        [Default]
    End Enum

    Public Enum HorzAlignment
        [Default]
        Near
        Center
        Far
    End Enum

    Public Enum WordWrap
        [Default]
        Wrap
        NoWrap
    End Enum

    Public Class AppearanceOptions
        Public Property UseBackColor As Boolean
        Public Property UseForeColor As Boolean
        Public Property UseFont As Boolean
        Public Property UseImage As Boolean
        Public Property UseTextOptions As Boolean
    End Class

    Public Class TextOptions
        Public Property HAlignment As HorzAlignment
        Public Property WordWrap As WordWrap
    End Class

    ''' <summary>Colours, font and text options that a control or a grid cell is drawn with.</summary>
    Public Class AppearanceObject
        Public Property BackColor As Color = Color.Empty
        Public Property ForeColor As Color = Color.Empty
        Public Property Font As Font
        Public Property Image As Image
        Public Property GradientMode As LinearGradientMode
        Public ReadOnly Property Options As New AppearanceOptions
        Public ReadOnly Property TextOptions As New TextOptions
    End Class
End Namespace

Namespace DevExpress.LookAndFeel
    Public Enum LookAndFeelStyle
        Flat
        UltraFlat
        Style3D
        Office2003
        Skin
    End Enum

    ''' <summary>The drawing style a panel asks for (kept as set; the Windows Forms look is used).</summary>
    Public Class UserLookAndFeel
        Public Property Style As LookAndFeelStyle = LookAndFeelStyle.Skin
        Public Property UseDefaultLookAndFeel As Boolean = True
    End Class
End Namespace

Namespace DevExpress.XtraEditors
    ''' <summary>Base of the host's forms.</summary>
    Public Class XtraForm
        Inherits Form
    End Class
End Namespace

Namespace DevExpress.XtraEditors.Controls
    Public Enum BorderStyles
        [Default]
        NoBorder
        Simple
        Flat
        Style3D
    End Enum

    Public Enum ButtonPredefines
        Glyph
        Combo
        Ellipsis
    End Enum

    Public Enum CheckStyles
        Standard
        Radio
    End Enum

    Public Enum TextEditStyles
        Standard
        DisableTextEditor
        HideTextEditor
    End Enum

    ''' <summary>A button drawn in an editor (the drop-down arrow of a combo).</summary>
    Public Class EditorButton
        Public Property Kind As ButtonPredefines

        Public Sub New()
        End Sub

        Public Sub New(ByVal kind As ButtonPredefines)
            Me.Kind = kind
        End Sub
    End Class
End Namespace
