' Stand-in for GrapeCity.Win.Editors.GcShortcut and ShortcutCollection (InputMan): key bindings
' on editor controls that run a named action on a target editor.
Imports System.ComponentModel
Imports System.Windows.Forms

Namespace GrapeCity.Win.Editors

    Public Class ShortcutCollection
        Friend ReadOnly Keys As Keys()
        Friend ReadOnly Targets As Object()
        Friend ReadOnly Actions As String()

        Public Sub New(keys As Keys(), targets As Object(), actions As String())
            Me.Keys = keys
            Me.Targets = targets
            Me.Actions = actions
        End Sub
    End Class

    Public Class GcShortcut
        Inherits Component

        Public Sub New(container As IContainer)
            container.Add(Me)
        End Sub

        ''' <summary>Runs the action bound to a key pressed in the control.</summary>
        Public Sub SetShortcuts(control As Control, shortcuts As ShortcutCollection)
            AddHandler control.KeyDown,
                Sub(sender As Object, e As KeyEventArgs)
                    Dim i As Integer = Array.IndexOf(shortcuts.Keys, e.KeyData)
                    If i < 0 Then Return
                    Run(shortcuts.Targets(i), shortcuts.Actions(i))
                    e.Handled = True
                End Sub
        End Sub

        Private Shared Sub Run(target As Object, action As String)
            Select Case action
                Case "ShortcutClear"
                    If TypeOf target Is ComboBox Then
                        CType(target, ComboBox).SelectedIndex = -1
                        CType(target, ComboBox).Text = ""
                    Else
                        CType(target, TextBoxBase).Clear()
                    End If
                Case "SetNow"
                    CType(target, GcDateTime).Value = DateTime.Now
                Case "ApplyRecommendedValue"
                    ' The recommended value of a date box is today's date, filled in when it is empty.
                    Dim box As GcDateTime = CType(target, GcDateTime)
                    If box.Value Is Nothing Then box.Value = DateTime.Today
                Case "SetZero"
                    CType(target, GcNumber).Value = 0
            End Select
        End Sub
    End Class

End Namespace
