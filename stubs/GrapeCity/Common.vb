' Stand-in for GrapeCity.Win.Common (InputMan): the text layout enums and Margins that the
' designer code passes to GrapeCity.Win.Containers.TabStyle.
Namespace GrapeCity.Win.Common

    Public Enum TextEffect
        Flat
    End Enum

    Public Enum TextHAlign
        Left
    End Enum

    Public Enum TextVAlign
        Top
    End Enum

    Public Enum ImageAlign
        Left
    End Enum

    Public Enum TextWrapMode
        NoWrap
    End Enum

    Public Enum EllipsisMode
        None
    End Enum

    Public Class Margins
        Public Sub New(left As Integer, top As Integer, right As Integer, bottom As Integer)
        End Sub
    End Class

End Namespace
