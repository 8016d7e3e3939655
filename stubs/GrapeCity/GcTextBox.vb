' Stand-in for GrapeCity.Win.Editors.GcTextBox (InputMan): a WinForms TextBox that also keeps
' the input rules the designer code sets (Format "9" = digits only, AllowSpace).
Imports System.ComponentModel
Imports System.Drawing
Imports System.Windows.Forms

Namespace GrapeCity.Win.Editors

    ' Unset (0) lets spaces through.
    Public Enum AllowSpace
        None = 1
    End Enum

    Public Class GcTextBox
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

        Public Property Format As String
        Public Property AllowSpace As AllowSpace
        ' Style only; a WinForms TextBox has no colour of its own when disabled.
        Public Property DisabledBackColor As Color

        Public WriteOnly Property ContentAlignment As ContentAlignment
            Set(value As ContentAlignment)
                ' Only the horizontal part reaches TextAlign and the value cannot be read back,
                ' whereas InputMan's ContentAlignment is a readable property.
                TextAlign = EditAlign.Horizontal(value)
            End Set
        End Property

        Protected Overrides Sub OnKeyPress(e As KeyPressEventArgs)
            MyBase.OnKeyPress(e)
            Dim c As Char = e.KeyChar
            If e.Handled OrElse Char.IsControl(c) Then Return
            ' Only a Format of exactly "9" filters keys in this stub, and any other Format lets
            ' every key through; InputMan reads Format as a list of allowed character kinds and
            ' restricts input for those as well.
            If Format = "9" AndAlso Not (c >= "0"c AndAlso c <= "9"c) Then e.Handled = True
            If AllowSpace = AllowSpace.None AndAlso Char.IsWhiteSpace(c) Then e.Handled = True
        End Sub
    End Class

    Friend Module EditAlign
        Function Horizontal(value As ContentAlignment) As HorizontalAlignment
            Select Case value
                Case ContentAlignment.TopRight, ContentAlignment.MiddleRight, ContentAlignment.BottomRight
                    Return HorizontalAlignment.Right
                Case ContentAlignment.TopCenter, ContentAlignment.MiddleCenter, ContentAlignment.BottomCenter
                    Return HorizontalAlignment.Center
            End Select
            Return HorizontalAlignment.Left
        End Function
    End Module

End Namespace
