' Stand-in for GrapeCity.Win.Editors.GcNumber (InputMan): a TextBox holding a Decimal Value
' (Nothing when empty) limited to the digits its Fields allow.
Imports System.ComponentModel
Imports System.Drawing
Imports System.Globalization
Imports System.Windows.Forms

Namespace GrapeCity.Win.Editors

    Public Class GcNumber
        Inherits TextBox
        Implements System.ComponentModel.ISupportInitialize
        Public Sub BeginInit() Implements System.ComponentModel.ISupportInitialize.BeginInit
        End Sub
        Public Sub EndInit() Implements System.ComponentModel.ISupportInitialize.EndInit
        End Sub

        Public Sub New()
        End Sub

        Public Sub New(container As IContainer)
            container.Add(Me)
        End Sub

        Public ReadOnly Property Fields As New NumberFields

        Public WriteOnly Property ContentAlignment As ContentAlignment
            Set(value As ContentAlignment)
                ' As in GcDateTime, only the horizontal part reaches TextAlign and the value
                ' cannot be read back, unlike InputMan's readable ContentAlignment.
                TextAlign = EditAlign.Horizontal(value)
            End Set
        End Property

        Public Property Value As Decimal?
            Get
                Return ParseNumber(MyBase.Text)
            End Get
            Set(value As Decimal?)
                MyBase.Text = If(value.HasValue, Limit(value.Value).ToString(CultureInfo.CurrentCulture), "")
            End Set
        End Property

        ' Text set from code is read as a number; text that is not a number empties the box.
        Public Overrides Property Text As String
            Get
                Return MyBase.Text
            End Get
            Set(value As String)
                Me.Value = ParseNumber(value)
            End Set
        End Property

        Private Shared Function ParseNumber(s As String) As Decimal?
            Dim d As Decimal
            If Decimal.TryParse(s, NumberStyles.Number, CultureInfo.CurrentCulture, d) Then Return d
            Return Nothing
        End Function

        Private Function Limit(d As Decimal) As Decimal
            d = Math.Round(d, Fields.DecimalPart.MaxDigits, MidpointRounding.AwayFromZero)
            Dim max As Decimal = CDec(10 ^ Fields.IntegerPart.MaxDigits) - CDec(10 ^ -Fields.DecimalPart.MaxDigits)
            Return Math.Max(-max, Math.Min(max, d))
        End Function

        Protected Overrides Sub OnKeyPress(e As KeyPressEventArgs)
            MyBase.OnKeyPress(e)
            Dim c As Char = e.KeyChar
            If e.Handled OrElse Char.IsControl(c) Then Return
            If Not (Char.IsDigit(c) OrElse c = "."c OrElse c = "-"c) Then e.Handled = True
        End Sub

        ' Typed text is brought into range when the box is left.
        Protected Overrides Sub OnLeave(e As EventArgs)
            Text = MyBase.Text
            MyBase.OnLeave(e)
        End Sub
    End Class

    Public Class NumberFields
        Public ReadOnly Property IntegerPart As New NumberIntegerPart
        Public ReadOnly Property DecimalPart As New NumberDecimalPart
        Public ReadOnly Property SignPrefix As New NumberSignPrefix
    End Class

    Public Class NumberIntegerPart
        Public Property MaxDigits As Integer = 9
        ' Digit grouping, style only (ChrW(0) = none).
        Public Property GroupSeparator As Char
        Public Property GroupSizes As Integer()
    End Class

    Public Class NumberDecimalPart
        Public Property MaxDigits As Integer
    End Class

    Public Class NumberSignPrefix
        Public Property NegativePattern As String
    End Class

End Namespace
