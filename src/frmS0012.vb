' Lets the user pick an output folder and a CSV mode, then hands the export to frmS0014. The
' folder travels through the shared strDirname, which is cleared on load, so a folder must be
' picked each time the form opens.
Option Strict Off
Option Explicit On
Public Class frmS0012
    Private Sub frmS0012_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        strDirname = ""

    End Sub

    ''' <summary>
    ''' Handles both buttons. SSRibbon1_1 skips every check and only restores the cursor and closes
    ''' the form.
    ''' </summary>
    Private Sub SSRibbon1_0_Click(sender As Object, e As EventArgs) Handles SSRibbon1_0.Click, SSRibbon1_1.Click
        Dim tmp As GrapeCity.Win.Buttons.GcShapeButton

        tmp = CType(sender, GrapeCity.Win.Buttons.GcShapeButton)
        Me.Cursor = Cursors.WaitCursor

        If tmp.Name = "SSRibbon1_0" Then

            ' cmdsw2 is set before the folder check, so it changes even when the export is
            ' refused.
            If SSOption1_0.Checked = True Then
                cmdsw2 = 0
            Else
                cmdsw2 = 1
            End If

            ' An empty folder or "0" is rejected with a message, and the form stays open.
            If strDirname = "0" Or strDirname = "" Then
                Me.Enabled = False

                Dim w_strMsg As String
                w_strMsg = "フォルダが指定されていません。"
                setMessage(1, w_strMsg)

                Me.Enabled = True
                Me.Cursor = Cursors.Default
                Exit Sub
            End If
            If SSOption1_0.Checked = True Then
                frmS0014.outputCsv()
            Else
                frmS0014.outputCsv2()
            End If
        End If
        Me.Cursor = Cursors.Default
        Close()
    End Sub

    Private Sub SSRibbon2_Click1(sender As Object, e As EventArgs) Handles SSRibbon2.Click
        Dim w_intOpen As Integer

        Me.Enabled = False
        w_intOpen = 1
        strDirname = ShowFolderDialog(CStr(0), w_intOpen, "フォルダ選択")
        Me.Enabled = True

        ' The text box keeps its old value unless a non-empty path comes back and w_intOpen is
        ' still 1.
        If strDirname <> "" And w_intOpen = 1 Then
            Text1.Text = strDirname
        End If

    End Sub

    ''' <summary>
    ''' DataFolder is cleared however the form was closed.
    ''' </summary>
    Private Sub frmS0012_FormClosed(sender As Object, e As FormClosedEventArgs) Handles MyBase.FormClosed
        'フォームがアンロードされた後に実行する処理を記述します
        DataFolder = ""

    End Sub
End Class
