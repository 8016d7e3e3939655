' Shows a dialog for three settings copied from frmS003: a pitch from a fixed list and two
' integers. On load, the values are copied in from frmS003. SSRibbon1_0 checks them and writes
' them back to frmS003 only if every check passes. SSRibbon1_1 closes the dialog without writing
' anything.
Imports GrapeCity.Win.Editors
Imports GrapeCity.Win.Buttons

Imports VB = Microsoft.VisualBasic
Partial Public Class frmS0035

    Private Sub frmS0035_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load

        ' These entries match the pitches accepted later by the OK check.
        With Me.Combo1.Items
            .Add("0.1")
            .Add("0.5")
            .Add("1")
            .Add("5")
            .Add("10")
        End With
        ' Setting Text directly can show a value that is not in the list.
        Me.Combo1.Text = frmS003.Text1_2.Text
        Me.Text1_3.Text = frmS003.Text1_3.Text
        Me.Text1_4.Text = frmS003.Text1_4.Text

    End Sub

    ''' <summary>
    ''' Both buttons share this handler and are told apart by the sender's Name.
    ''' </summary>
    Private Sub SSRibbon1_0_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SSRibbon1_0.Click, SSRibbon1_1.Click
        Dim obj As GrapeCity.Win.Buttons.GcShapeButton = DirectCast(sender, GrapeCity.Win.Buttons.GcShapeButton)
        Dim StrValue As Integer
        Dim sWork As Decimal
        Dim As_eki As Integer
        Dim ae_kai As Integer
        Call Check_USBKEY()
        Cursor = Cursors.WaitCursor
        ' The boxes must hold numbers; on OK, text that does not convert is rejected before any check runs.
        Try
            sWork = CType(Combo1.Text, Decimal)
            ae_kai = CInt(Me.Text1_3.Text)
            As_eki = CInt(Me.Text1_4.Text)
        Catch ex As Exception When TypeOf ex Is InvalidCastException OrElse TypeOf ex Is OverflowException
            If obj.Name = SSRibbon1_0.Name Then
                Call setMessage(1, "正しくない値が入力されています。")
                Cursor = Cursors.Default
                Exit Sub
            End If
        End Try
        Select Case obj.Name
            Case SSRibbon1_0.Name
                ' The comparison is on Decimal values, so "0.50" counts as 0.5 and passes.
                If (sWork = 0.1 Or sWork = 0.5 Or sWork = 1 Or sWork = 5 Or sWork = 10) Then
                Else
                    Call setMessage(1, "ピッチの値が正しくないです。")
                    Cursor = Cursors.Default
                    Exit Sub
                End If
                ' Each failed check sets StrValue to 1. For example, with Text1_3 = 10, Text1_4 =
                ' 15 and pitch 10, the span 15 − 10 = 5 is less than 10, so the input is rejected.
                StrValue = 0
                If ((As_eki - ae_kai) >= sWork) Then
                Else
                    StrValue = 1
                End If
                ' Text1_3 must be from 0 to 99, and Text1_4 from 1 to 100.
                If ((ae_kai >= 0) And (ae_kai < 100)) Then
                Else
                    StrValue = 1
                End If
                If ((As_eki <= 100) And (As_eki > 0)) Then
                Else
                    StrValue = 1
                End If
                If (sWork <> 0) Then
                Else
                    StrValue = 1
                End If
                If (ae_kai < As_eki) Then
                Else
                    StrValue = 1
                End If
                If (StrValue = 1) Then
                    Call setMessage(1, "正しくない値が入力されています。")
                    Cursor = Cursors.Default
                    Exit Sub
                Else
                    ' The raw combo text is written back, not the converted sWork.
                    frmS003.Text1_2.Text = Me.Combo1.Text
                    frmS003.Text1_3.Text = Me.Text1_3.Text
                    frmS003.Text1_4.Text = Me.Text1_4.Text
                End If
            Case SSRibbon1_1.Name
        End Select
        Cursor = Cursors.Default
        ' The dialog is reached and closed here after a valid OK or after SSRibbon1_1.
        Me.Close()
    End Sub

    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub ComboBox_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Combo1.KeyPress
        ' A keystroke that fails this comparison is swallowed by setting KeyChar to ChrW(0).
        If e.KeyChar = "" Then
            '文字列が一致する
        Else
            'イベントをキャンセルする
            e.KeyChar = ChrW(0)
        End If
    End Sub

End Class
