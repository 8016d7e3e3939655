' Stand-in for GrapeCity.Win.Containers (InputMan): GcTabControl, GcTabPage and the style
' classes the designer code builds, on the WinForms TabControl and TabPage.
Imports System.Drawing
Imports System.Windows.Forms
Imports GrapeCity.Win.Common

Namespace GrapeCity.Win.Containers

    Public Class GcTabControl
        Inherits TabControl
        Implements System.ComponentModel.ISupportInitialize
        Public Sub BeginInit() Implements System.ComponentModel.ISupportInitialize.BeginInit
        End Sub
        Public Sub EndInit() Implements System.ComponentModel.ISupportInitialize.EndInit
        End Sub

        ' Style only; WinForms tabs have no such notion.
        Public Property Flat As Boolean
        Public Property TransparentBackground As Boolean
        Public Property NavigatorStyle As NavigatorStyle
        Public Property TabStyle As TabStyle
    End Class

    Public Class GcTabPage
        Inherits TabPage
    End Class

    ' The enum values come from the designer code as numbers (CType(n, ...)).
    Public Enum VisualStyle
        None = 0
    End Enum

    Public Enum TabNavigatorType
        None = 0
    End Enum

    ''' <summary>Look of the tab scroll buttons (style only).</summary>
    Public Class NavigatorStyle
        Public Sub New(backColor As Color, foreColor As Color, style As VisualStyle, type As TabNavigatorType, size As Size,
                       text1 As String, text2 As String, text3 As String, text4 As String)
        End Sub
    End Class

    ''' <summary>Look of the tabs (style only).</summary>
    Public Class TabStyle
        Public Sub New(color1 As Color, color2 As Color, color3 As Color, image As Image, effect As TextEffect,
                       hAlign As TextHAlign, vAlign As TextVAlign, imageAlign As ImageAlign, wrap As TextWrapMode,
                       ellipsis As EllipsisMode, obj1 As Object, obj2 As Object, margins As Margins, size As Size)
        End Sub
    End Class

End Namespace
