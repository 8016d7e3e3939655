' Stand-in for GrapeCity.Win.Editors.GcDateTime and GcDate (InputMan): a TextBox holding a Date
' Value (Nothing when empty). An empty box shows the mask of its input Fields (e.g. "____/__/__");
' a date is shown by the Fields while the box has the focus and by the DisplayFields otherwise.
Imports System.Collections.Generic
Imports System.ComponentModel
Imports System.Drawing
Imports System.Windows.Forms
Imports GrapeCity.Win.Editors.Fields

Namespace GrapeCity.Win.Editors

    Public Class GcDateTime
        Inherits TextBox
        Implements System.ComponentModel.ISupportInitialize
        Public Sub BeginInit() Implements System.ComponentModel.ISupportInitialize.BeginInit
        End Sub
        Public Sub EndInit() Implements System.ComponentModel.ISupportInitialize.EndInit
        End Sub

        Private _value As Date?
        Private _showing As Boolean

        Public Sub New()
            ShowValue()
        End Sub

        Public Sub New(container As IContainer)
            Me.New()
            container.Add(Me)
        End Sub

        Public ReadOnly Property Fields As New List(Of DateField)
        Public ReadOnly Property DisplayFields As New List(Of DateDisplayField)
        Public ReadOnly Property SideButtons As New List(Of SideButtonBase)

        Public WriteOnly Property ContentAlignment As ContentAlignment
            Set(value As ContentAlignment)
                ' Only the horizontal part of the alignment reaches TextAlign, and the value
                ' cannot be read back, unlike InputMan's ContentAlignment, which is a readable
                ' property.
                TextAlign = EditAlign.Horizontal(value)
            End Set
        End Property

        Public Property Value As Date?
            Get
                Return _value
            End Get
            Set(value As Date?)
                _value = value
                ShowValue()
            End Set
        End Property

        ' Text that is not a date (the mask, "") empties the box.
        Public Overrides Property Text As String
            Get
                Return MyBase.Text
            End Get
            Set(value As String)
                Me.Value = ParseDate(value)
            End Set
        End Property

        Private Shared Function ParseDate(s As String) As Date?
            Dim d As Date
            If Date.TryParse(s, d) Then Return d
            Return Nothing
        End Function

        Private Sub ShowValue()
            Dim s As String = ""
            If Focused OrElse DisplayFields.Count = 0 OrElse Not _value.HasValue Then
                Dim list As IEnumerable(Of DateField) = Fields
                If Fields.Count = 0 Then list = {New DateYearField, New DateLiteralField With {.Text = "/"}, New DateMonthField, New DateLiteralField With {.Text = "/"}, New DateDayField}
                For Each f In list
                    s &= f.Show(_value)
                Next
            Else
                For Each f In DisplayFields
                    s &= f.Show(_value.Value)
                Next
            End If
            _showing = True
            MyBase.Text = s
            _showing = False
        End Sub

        Protected Overrides Sub OnTextChanged(e As EventArgs)
            If Not _showing Then _value = ParseDate(MyBase.Text)
            MyBase.OnTextChanged(e)
        End Sub

        ' Typing into an empty box replaces its mask.
        Protected Overrides Sub OnKeyPress(e As KeyPressEventArgs)
            If Not _value.HasValue AndAlso Not Char.IsControl(e.KeyChar) AndAlso MyBase.Text.Contains("_") Then MyBase.Text = ""
            MyBase.OnKeyPress(e)
        End Sub

        Protected Overrides Sub OnGotFocus(e As EventArgs)
            MyBase.OnGotFocus(e)
            ShowValue()
        End Sub

        Protected Overrides Sub OnLostFocus(e As EventArgs)
            MyBase.OnLostFocus(e)
            ShowValue()
        End Sub
    End Class

    Public Class GcDate
        Inherits GcDateTime
    End Class

End Namespace
