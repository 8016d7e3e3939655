' Stand-in for GrapeCity.Win.Editors.GcComboBox, DropDown, DropDownButton/SideButtonBase and
' ButtonVisibility (InputMan): a WinForms ComboBox with the drop-down settings the designer code sets.
Imports System.Collections.Generic
Imports System.ComponentModel
Imports System.Drawing
Imports System.Windows.Forms

Namespace GrapeCity.Win.Editors

    Public Class GcComboBox
        Inherits ComboBox
        Implements System.ComponentModel.ISupportInitialize
        Public Sub BeginInit() Implements System.ComponentModel.ISupportInitialize.BeginInit
        End Sub
        Public Sub EndInit() Implements System.ComponentModel.ISupportInitialize.EndInit
        End Sub

        Public Sub New(container As IContainer)
            container.Add(Me)
            DropDown = New DropDown(Me)
        End Sub

        Public Shadows ReadOnly Property DropDown As DropDown
        Public ReadOnly Property ListHeaderPane As New ListHeaderPane
        Public ReadOnly Property SideButtons As New List(Of SideButtonBase)
        ' Style only; the WinForms ComboBox has no text alignment nor a switch for its menu.
        Public Property ContentAlignment As ContentAlignment
        Public Property ShowContextMenu As Boolean = True

        Public Property DropDownMaxHeight As Integer
            Get
                Return DropDownHeight
            End Get
            Set(value As Integer)
                DropDownHeight = value
            End Set
        End Property
    End Class

    ''' <summary>The drop-down list of a GcComboBox.</summary>
    Public Class DropDown
        Private ReadOnly _owner As ComboBox

        Friend Sub New(owner As ComboBox)
            _owner = owner
        End Sub

        Public Property AllowResize As Boolean
        Public Property Height As Integer

        Public Property Width As Integer
            Get
                Return _owner.DropDownWidth
            End Get
            Set(value As Integer)
                _owner.DropDownWidth = value
            End Set
        End Property
    End Class

    ''' <summary>The column header above the list (the WinForms list has none).</summary>
    Public Class ListHeaderPane
        Public Property Visible As Boolean = True
        Public Property Height As Integer
    End Class

    ' Unset (0) means shown.
    Public Enum ButtonVisibility
        NotShown = 1
    End Enum

    Public MustInherit Class SideButtonBase
        Public Property Name As String
    End Class

    ''' <summary>The drop-down button beside an editor; the WinForms ComboBox draws its own.</summary>
    Public Class DropDownButton
        Inherits SideButtonBase
        Public Property Visible As ButtonVisibility
    End Class

End Namespace
