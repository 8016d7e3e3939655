' Stand-in for FarPoint.Win.Spread.CellType (FarPoint Spread's cell types): a cell type turns a cell's
' Value into the Text it shows and typed text back into a Value, and says whether the cell is edited.
Imports FarPoint.Win

Namespace FarPoint.Win.Spread.CellType

    Public MustInherit Class CellTypeBase
        Friend Overridable Function Format(value As Object) As String
            If value Is Nothing OrElse TypeOf value Is DBNull Then Return ""
            If TypeOf value Is IConvertible Then Return CStr(value)
            Return value.ToString()
        End Function

        Friend Overridable Function Parse(text As String) As Object
            If String.IsNullOrEmpty(text) Then Return Nothing
            Return text
        End Function

        Friend Overridable ReadOnly Property Editable As Boolean
            Get
                Return True
            End Get
        End Property

        ''' <summary>The text of a value under a cell type, plain text when the cell has none.</summary>
        Friend Shared Function FormatWith(type As CellTypeBase, value As Object) As String
            Return If(type, Plain).Format(value)
        End Function

        Friend Shared Function ParseWith(type As CellTypeBase, text As String) As Object
            Return If(type, Plain).Parse(text)
        End Function

        Private Shared ReadOnly Plain As New EditBaseCellType()
    End Class

    ''' <summary>A cell edited as text, showing its value as it is.</summary>
    Public Class EditBaseCellType
        Inherits CellTypeBase
    End Class

    Public Class TextCellType
        Inherits EditBaseCellType

        Public Property MaxLength As Integer = 32767
        Public Property [ReadOnly] As Boolean
        Public Property [Static] As Boolean
        Public Property CharacterSet As CharacterSet

        Friend Overrides ReadOnly Property Editable As Boolean
            Get
                Return Not [ReadOnly] AndAlso Not [Static]
            End Get
        End Property
    End Class

    ''' <summary>A number between MinimumValue and MaximumValue, shown with DecimalPlaces decimals.</summary>
    Public Class NumberCellType
        Inherits EditBaseCellType

        Public Property DecimalPlaces As Integer = -1
        Public Property MaximumValue As Double = Double.MaxValue
        Public Property MinimumValue As Double = Double.MinValue

        Friend Overrides Function Format(value As Object) As String
            If value Is Nothing OrElse TypeOf value Is Boolean OrElse Not IsNumeric(value) Then Return MyBase.Format(value)
            Return CDbl(value).ToString(If(DecimalPlaces < 0, "G", "F" & DecimalPlaces))
        End Function

        Friend Overrides Function Parse(text As String) As Object
            If String.IsNullOrEmpty(text) OrElse Not IsNumeric(text) Then Return MyBase.Parse(text)
            Return Math.Min(Math.Max(CDbl(text), MinimumValue), MaximumValue)
        End Function
    End Class

    ''' <summary>A box the user ticks: the value is a Boolean (a number counts as ticked when not 0).</summary>
    Public Class CheckBoxCellType
        Inherits CellTypeBase

        Public Property BackgroundImage As Picture
        Public Property TextAlign As ButtonTextAlign

        Friend Shared Function Checked(value As Object) As Boolean
            If value Is Nothing OrElse TypeOf value Is DBNull Then Return False
            If TypeOf value Is Boolean Then Return CBool(value)
            If IsNumeric(value) Then Return CDbl(value) <> 0
            Dim b As Boolean
            Return Boolean.TryParse(CStr(value), b) AndAlso b
        End Function

        Friend Overrides Function Format(value As Object) As String
            Return Checked(value).ToString()
        End Function

        Friend Overrides Function Parse(text As String) As Object
            If String.IsNullOrEmpty(text) Then Return Nothing
            Return Checked(text)
        End Function

        Friend Overrides ReadOnly Property Editable As Boolean
            Get
                Return False
            End Get
        End Property
    End Class

End Namespace
