' Stand-in for the small shared DevExpress types (appearance, enums, editor button, XtraForm) that the
' module's designers set. DevExpress is not served by any registry: these are plain holders of the values
' the code sets, built on Windows Forms.
Imports System.Drawing.Drawing2D

Namespace DevExpress.Utils
    Public Enum DefaultBoolean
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
        Public Property Image As Image
        Public Property GradientMode As LinearGradientMode
        Public ReadOnly Property Options As New AppearanceOptions
        Public ReadOnly Property TextOptions As New TextOptions
    End Class
End Namespace

Namespace DevExpress.LookAndFeel
    Public Enum LookAndFeelStyle
        UltraFlat
    End Enum

    ''' <summary>The drawing style a panel asks for (kept as set; the Windows Forms look is used).</summary>
    Public Class UserLookAndFeel
        Public Property Style As LookAndFeelStyle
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
        NoBorder
    End Enum

    Public Enum ButtonPredefines
        Combo
    End Enum

    Public Enum CheckStyles
        Radio
    End Enum

    Public Enum TextEditStyles
        Standard
        DisableTextEditor
    End Enum

    ''' <summary>A button of an editor (the drop-down arrow of a combo), as the designers list it: the Windows Forms
    ''' editors draw their own, so its kind is not kept.</summary>
    Public Class EditorButton
        Public Sub New()
        End Sub

        Public Sub New(ByVal kind As ButtonPredefines)
        End Sub
    End Class
End Namespace
