' Stand-in for FarPoint.Win (FarPoint Spread's shared types): the borders, pictures, alignments and
' visual-style switch that S001's grids are given. The grid keeps them with its cells.
Imports System.Drawing

Namespace FarPoint.Win

    Public Enum VisualStyles
        [Auto]
        [On]
        Off
    End Enum

    Public Enum ComplexBorderSideStyle
        None
    End Enum

    Public Enum BevelBorderType
        Raised
    End Enum

    Public Enum ButtonTextAlign
        TextLeftPictureRight
    End Enum

    Public Enum RenderStyle
        Normal
    End Enum

    Public Enum HorizontalAlignment
        Center
    End Enum

    Public Enum VerticalAlignment
        Center
    End Enum

    ''' <summary>A border a cell can be given.</summary>
    Public MustInherit Class CellBorder
    End Class

    Public Class ComplexBorderSide
        Public Sub New(style As ComplexBorderSideStyle)
            Me.Style = style
        End Sub

        Public ReadOnly Property Style As ComplexBorderSideStyle
    End Class

    Public Class ComplexBorder
        Inherits CellBorder

        Public Sub New(side As ComplexBorderSide)
            Me.New(side, side, side, side)
        End Sub

        Public Sub New(left As ComplexBorderSide, top As ComplexBorderSide, right As ComplexBorderSide, bottom As ComplexBorderSide)
            Sides = {left, top, right, bottom}
        End Sub

        Public ReadOnly Property Sides As ComplexBorderSide()
    End Class

    Public Class BevelBorder
        Inherits CellBorder

        Public Sub New(type As BevelBorderType)
            Me.Type = type
        End Sub

        Public ReadOnly Property Type As BevelBorderType
    End Class

    ''' <summary>A picture drawn behind a cell (the check box cells of S001 are given an empty one).</summary>
    Public Class Picture
        Public Sub New(image As Image, style As RenderStyle, backColor As Color, level As Integer, horizontal As HorizontalAlignment, vertical As VerticalAlignment)
            Me.Image = image
        End Sub

        Public ReadOnly Property Image As Image
    End Class

End Namespace
