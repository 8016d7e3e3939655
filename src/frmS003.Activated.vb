' Closes the form on activation when Tojiru is 1, and records sort settings from Rs4 into three
' parallel arrays.
Option Strict Off
Option Explicit On
Imports ADODB
Partial Public Class frmS003
	Inherits System.Windows.Forms.Form



    Private Sub frmS003_Activated(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.Activated

        If Tojiru = 1 Then
            Me.Dispose()
        End If

    End Sub
    '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    '    ソート設定
    '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    Private Sub SetSibori(ByRef s1 As String, ByRef s2 As String, ByRef s3 As String, ByRef index As Integer)
        ' Only a value of -1 in the column named by s1 adds an entry.
        If Rs4.Fields(s1).Value = -1 Then
            Sibori1(index) = s1
            Sibori2(index) = s2
            Sibori3(index) = s3
            ' Because index is ByRef, repeated calls fill consecutive slots.
            index = index + 1
        End If
    End Sub
End Class
