''' <summary>
''' One click handler serves both buttons. The clicked button's name decides whether
''' Form_Main.FormOpenFlg becomes True or False, then the form shows a wait cursor and closes.
''' </summary>
Public Class frmS0000

    Private Sub SSRibbon1_0_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SSRibbon1_0.Click, cmdCancel.Click

        Dim oButton As GrapeCity.Win.Buttons.GcShapeButton = DirectCast(sender, GrapeCity.Win.Buttons.GcShapeButton)
        Select Case oButton.Name
            Case Me.SSRibbon1_0.Name
                Form_Main.FormOpenFlg = True
            Case Me.cmdCancel.Name
                Form_Main.FormOpenFlg = False
        End Select
        Me.Cursor = System.Windows.Forms.Cursors.WaitCursor

        Me.Close()
    End Sub
End Class
