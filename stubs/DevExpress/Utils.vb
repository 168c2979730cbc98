' Stand-in for the DevExpress WinForms controls: DevExpress.Utils (appearance settings, key shortcut
' and the enums the project's designer files use). Appearance settings are plain properties that
' hold what is set.

Namespace DevExpress.Utils

    Public Enum DefaultBoolean
        [True]
    End Enum

    Public Enum HorzAlignment
        Center
    End Enum

    Public Enum VertAlignment
        Top
    End Enum

    Public Enum ToolTipAnchor
        [Default]
    End Enum

    Public Enum Trimming
        None
    End Enum

    Public Enum WordWrap
        NoWrap
    End Enum

    ''' <summary>Which of an appearance's settings are in use.</summary>
    Public Class AppearanceOptions
        Public Property UseBackColor As Boolean
        Public Property UseFont As Boolean
        Public Property UseForeColor As Boolean
        Public Property UseTextOptions As Boolean
    End Class

    ''' <summary>Text alignment, wrapping and trimming of an appearance.</summary>
    Public Class TextOptions
        Public Property HAlignment As Global.DevExpress.Utils.HorzAlignment
        Public Property VAlignment As Global.DevExpress.Utils.VertAlignment
        Public Property WordWrap As Global.DevExpress.Utils.WordWrap
        Public Property Trimming As Global.DevExpress.Utils.Trimming
    End Class

    ''' <summary>Colours, font and text options of a control part.</summary>
    Public Class AppearanceObject
        Private ReadOnly _options As New AppearanceOptions()
        Private ReadOnly _textOptions As New Global.DevExpress.Utils.TextOptions()

        Public Property BackColor As Color
        Public Property ForeColor As Color
        Public Property Font As Font

        Public ReadOnly Property Options As AppearanceOptions
            Get
                Return _options
            End Get
        End Property

        Public ReadOnly Property TextOptions As Global.DevExpress.Utils.TextOptions
            Get
                Return _textOptions
            End Get
        End Property
    End Class

    Public Class SerializableAppearanceObject
        Inherits AppearanceObject
    End Class

    ''' <summary>A keyboard shortcut (held only).</summary>
    Public Class KeyShortcut
        Private ReadOnly _key As Keys

        Public Sub New(key As Keys)
            _key = key
        End Sub
    End Class

End Namespace
