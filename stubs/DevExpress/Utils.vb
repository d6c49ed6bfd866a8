' Stand-in for DevExpress.Utils (DevExpress is not served by any registry here): only the types and
' values that src/ uses. Appearance values are kept; LabelControl applies the ones Windows Forms has.
Namespace DevExpress.Utils

    Public Enum FormatType
        None
    End Enum

    Public Enum HorzAlignment
        [Default]
        Near
    End Enum

    Public Enum VertAlignment
        [Default]
        Top
        Center
    End Enum

    Public Enum WordWrap
        [Default]
        Wrap
        NoWrap
    End Enum

    Public Class TextOptions
        Public Property HAlignment As HorzAlignment
        Public Property VAlignment As VertAlignment
        Public Property WordWrap As WordWrap
    End Class

    Public Class AppearanceObject
        Public Property Font As Font
        Public ReadOnly Property TextOptions As New TextOptions
    End Class

End Namespace
