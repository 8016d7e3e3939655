' Holds the form's recordsets and drawing objects, and filters keystrokes for five text boxes:
' Text1_3 and Text1_4 take only digits, Text1_2 takes digits and periods, and Text1_0 and Text1_1
' are not filtered.
Imports System.Array
Imports clsGiveFunction
Imports clsNewFunction
Imports System.Drawing.Printing

Imports System.Drawing.Drawing2D
Imports System.Runtime.InteropServices

Partial Public Class frmS003
    Inherits System.Windows.Forms.Form

    Dim Rs2 As New ADODB.Recordset
    Dim Rs4 As New ADODB.Recordset
    Dim Rs5 As New ADODB.Recordset
    Dim PenStyle As Pen = New Pen(Color.Black)
    Dim Align As New StringFormat

    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub Text1_KeyPress(sender As Object, e As KeyPressEventArgs) Handles _
    Text1_0.KeyPress, _
    Text1_1.KeyPress, _
    Text1_2.KeyPress, _
    Text1_3.KeyPress, _
    Text1_4.KeyPress
        Dim txtBox As GrapeCity.Win.Editors.GcTextBox
        txtBox = sender
        Dim KeyAscii As Integer
        KeyAscii = Asc(e.KeyChar)
        If txtBox.Name = "Text1_3" Or txtBox.Name = "Text1_4" Then
            ' Backspace (code 8) returns before the check so the user can still delete.
            If KeyAscii = 8 Then Exit Sub
            If Chr(KeyAscii) < "0" Or Chr(KeyAscii) > "9" Then
                KeyAscii = 0
                ' Marking the event handled stops the rejected character from reaching the box.
                e.Handled = True
                Beep()
            End If
        End If

        If txtBox.Name = "Text1_2" Then
            If KeyAscii = 8 Then Exit Sub
            ' The range "." to "9" also covers "/", so "/" is excluded separately; for example "5"
            ' and "." pass, while "-" is rejected.
            If Chr(KeyAscii) < "." Or Chr(KeyAscii) > "9" Or Chr(KeyAscii) = "/" Then
                KeyAscii = 0
                e.Handled = True
                Beep()
            End If
        End If
    End Sub
End Class
