' Stand-in for GrapeCity.Win.Buttons (InputMan): GcShapeButton, GcCheckBox, GcRadioButton,
' built on the WinForms Button, CheckBox and RadioButton.
Imports System.Drawing
Imports System.Windows.Forms

Namespace GrapeCity.Win.Buttons

    ''' <summary>A push button drawn with the image of its state (disabled, pressed, hover, normal),
    ''' falling back to DefaultImage; with no image it is a plain button showing its Text.</summary>
    Public Class GcShapeButton
        Inherits Button

        Private _default, _normal, _hover, _pressed, _disable As Image
        Private _isHover, _isPressed As Boolean

        Public Property ActiveImage As Image

        Public Property DefaultImage As Image
            Get
                Return _default
            End Get
            Set(value As Image)
                _default = value
                Invalidate()
            End Set
        End Property

        Public Property NormalImage As Image
            Get
                Return _normal
            End Get
            Set(value As Image)
                _normal = value
                Invalidate()
            End Set
        End Property

        Public Property HoverImage As Image
            Get
                Return _hover
            End Get
            Set(value As Image)
                _hover = value
                Invalidate()
            End Set
        End Property

        Public Property PressedImage As Image
            Get
                Return _pressed
            End Get
            Set(value As Image)
                _pressed = value
                Invalidate()
            End Set
        End Property

        Public Property DisableImage As Image
            Get
                Return _disable
            End Get
            Set(value As Image)
                _disable = value
                Invalidate()
            End Set
        End Property

        Private Function StateImage() As Image
            Dim img As Image
            If Not Enabled Then
                img = _disable
            ElseIf _isPressed Then
                img = _pressed
            ElseIf _isHover Then
                img = _hover
            Else
                img = _normal
            End If
            If img Is Nothing Then img = _default
            Return img
        End Function

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            Dim img As Image = StateImage()
            If img Is Nothing Then
                MyBase.OnPaint(e)
                Return
            End If
            e.Graphics.Clear(BackColor)
            e.Graphics.DrawImage(img, ClientRectangle)
            ' The art that would carry the text is a blank placeholder here, so transparent text is drawn plain.
            TextRenderer.DrawText(e.Graphics, Text, Font, ClientRectangle, If(Not Enabled, SystemColors.GrayText, If(ForeColor.A = 0, SystemColors.ControlText, ForeColor)),
                                  TextFormatFlags.HorizontalCenter Or TextFormatFlags.VerticalCenter Or TextFormatFlags.WordBreak)
        End Sub

        Protected Overrides Sub OnMouseEnter(e As EventArgs)
            _isHover = True
            Invalidate()
            MyBase.OnMouseEnter(e)
        End Sub

        Protected Overrides Sub OnMouseLeave(e As EventArgs)
            _isHover = False
            _isPressed = False
            Invalidate()
            MyBase.OnMouseLeave(e)
        End Sub

        Protected Overrides Sub OnMouseDown(e As MouseEventArgs)
            If e.Button = MouseButtons.Left Then _isPressed = True
            Invalidate()
            MyBase.OnMouseDown(e)
        End Sub

        Protected Overrides Sub OnMouseUp(e As MouseEventArgs)
            _isPressed = False
            Invalidate()
            MyBase.OnMouseUp(e)
        End Sub

        Protected Overrides Sub OnEnabledChanged(e As EventArgs)
            Invalidate()
            MyBase.OnEnabledChanged(e)
        End Sub
    End Class

    Public Class GcCheckBox
        Inherits CheckBox
    End Class

    Public Class GcRadioButton
        Inherits RadioButton
    End Class

End Namespace
