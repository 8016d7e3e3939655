Imports System.Drawing.Printing

''' <summary>
''' Print preview shared by every print job. The caller sets ppc1.Document and ptg1.Document (and
''' ptg1's settings), writes the page count into BindingNavigatorCountItem ("/ n", usually from its
''' EndPrint) and enables the navigator buttons it wants; then it shows the form modally.
''' </summary>
Public Class frmS0021

    ''' <summary>
    ''' Page count taken from the count item's text, e.g. "/ 3" or "/3" gives 3; at least 1.
    ''' </summary>
    Private Function PageCount() As Integer
        Return Math.Max(1, CInt(Val(Replace(BindingNavigatorCountItem.Text, "/", ""))))
    End Function

    ''' <summary>
    ''' Shows page n (1-based, kept within 1..PageCount) and updates the navigator to match.
    ''' </summary>
    Private Sub ShowPage(ByVal n As Integer)
        Dim nMax As Integer = PageCount()
        n = Math.Min(Math.Max(n, 1), nMax)
        ppc1.StartPage = n - 1
        BindingNavigatorPositionItem.Text = n
        BindingNavigatorMoveFirstItem.Enabled = (n > 1)
        BindingNavigatorMovePreviousItem.Enabled = (n > 1)
        BindingNavigatorMoveNextItem.Enabled = (n < nMax)
        BindingNavigatorMoveLastItem.Enabled = (n < nMax)
    End Sub

    Private Sub BindingNavigatorMove_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BindingNavigatorMoveFirstItem.Click, BindingNavigatorMovePreviousItem.Click, BindingNavigatorMoveNextItem.Click, BindingNavigatorMoveLastItem.Click
        Dim n As Integer = CInt(Val(BindingNavigatorPositionItem.Text))
        If sender Is BindingNavigatorMoveFirstItem Then
            n = 1
        ElseIf sender Is BindingNavigatorMovePreviousItem Then
            n = n - 1
        ElseIf sender Is BindingNavigatorMoveNextItem Then
            n = n + 1
        Else
            n = PageCount()
        End If
        ShowPage(n)
    End Sub

    ''' <summary>
    ''' Enter in the position box jumps to the page typed there.
    ''' </summary>
    Private Sub BindingNavigatorPositionItem_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles BindingNavigatorPositionItem.KeyDown
        If e.KeyCode = Keys.Enter And Not BindingNavigatorPositionItem.ReadOnly Then
            ShowPage(CInt(Val(BindingNavigatorPositionItem.Text)))
        End If
    End Sub

    ''' <summary>
    ''' Prints through ptg1: all pages, a page range, or the page shown (PrintRange.Selection, which
    ''' the callers' PrintPage handlers read from BindingNavigatorPositionItem). The form closes
    ''' after printing.
    ''' </summary>
    Private Sub PrintToolStripButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles PrintToolStripButton.Click
        Dim nMax As Integer = PageCount()
        With ptg1
            .AllowSomePages = True
            .AllowSelection = True
            .PrinterSettings.PrintRange = PrintRange.AllPages
            .PrinterSettings.MinimumPage = 1
            .PrinterSettings.MaximumPage = nMax
            .PrinterSettings.FromPage = 1
            .PrinterSettings.ToPage = nMax
            If .ShowDialog(Me) = DialogResult.OK Then
                .Document.PrinterSettings = .PrinterSettings
                ' The preview may have left its own print controller on the document.
                .Document.PrintController = New StandardPrintController
                .Document.Print()
                Close()
            End If
        End With
    End Sub

    Private Sub CloseToolStripButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles CloseToolStripButton.Click
        Close()
    End Sub

End Class
