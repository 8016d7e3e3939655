' Stand-in for GrapeCity.Win.Editors.Fields (InputMan): the date input fields and display fields
' that make up the text of a GcDateTime.
Namespace GrapeCity.Win.Editors.Fields

    ''' <summary>An input field: shows its part of the date, or its mask when the date is empty.</summary>
    Public MustInherit Class DateField
        Friend MustOverride Function Show(d As Date?) As String
    End Class

    Public Class DateYearField
        Inherits DateField
        Friend Overrides Function Show(d As Date?) As String
            Return If(d.HasValue, d.Value.Year.ToString("0000"), "____")
        End Function
    End Class

    Public Class DateMonthField
        Inherits DateField
        Friend Overrides Function Show(d As Date?) As String
            Return If(d.HasValue, d.Value.Month.ToString("00"), "__")
        End Function
    End Class

    Public Class DateDayField
        Inherits DateField
        Friend Overrides Function Show(d As Date?) As String
            Return If(d.HasValue, d.Value.Day.ToString("00"), "__")
        End Function
    End Class

    Public Class DateLiteralField
        Inherits DateField
        Public Property Text As String = ""
        Friend Overrides Function Show(d As Date?) As String
            Return Text
        End Function
    End Class

    ''' <summary>A display field: shows its part of a date while the box has no focus.</summary>
    Public MustInherit Class DateDisplayField
        Friend MustOverride Function Show(d As Date) As String
    End Class

    Public Class DateYearDisplayField
        Inherits DateDisplayField
        Public Property ShowLeadingZero As Boolean
        Friend Overrides Function Show(d As Date) As String
            Return d.Year.ToString(If(ShowLeadingZero, "0000", "0"))
        End Function
    End Class

    Public Class DateMonthDisplayField
        Inherits DateDisplayField
        Public Property ShowLeadingZero As Boolean
        Friend Overrides Function Show(d As Date) As String
            Return d.Month.ToString(If(ShowLeadingZero, "00", "0"))
        End Function
    End Class

    Public Class DateDayDisplayField
        Inherits DateDisplayField
        Public Property ShowLeadingZero As Boolean
        Friend Overrides Function Show(d As Date) As String
            Return d.Day.ToString(If(ShowLeadingZero, "00", "0"))
        End Function
    End Class

    Public Class DateLiteralDisplayField
        Inherits DateDisplayField
        Public Property Text As String = ""
        Friend Overrides Function Show(d As Date) As String
            Return Text
        End Function
    End Class

End Namespace
