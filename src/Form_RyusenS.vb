''' <summary>
''' A dialog that edits Form_Ryusen's grain-inclusion flags, its min/max range texts and its
''' nAmiDansu value. On load it copies those values into its own controls. The value of cmdsw1
''' decides which flags the checkboxes stand for. When the ribbon button is clicked, Check_Proc
''' validates the range. Only if that passes are the control values written back to Form_Ryusen and
''' the dialog closed.
''' </summary>
Public Class Form_RyusenS
    Private Sub Form_RyusenS_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' A cmdsw1 of 0 ties the first checkbox to bDakuryu and shows the second checkbox for
        ' bKona. Values 1 and 2 tie the first checkbox to bMizyuku and hide the second. Any other
        ' value returns before the combos are filled.
        Select Case cmdsw1
            Case 0
                If Form_Ryusen.bDakuryu = True Then
                    SSCheck_Tubu_0.Checked = True
                Else
                    SSCheck_Tubu_0.Checked = False
                End If

                If Form_Ryusen.bKona = True Then
                    SSCheck_Tubu_1.Checked = True
                Else
                    SSCheck_Tubu_1.Checked = False
                End If
                SSCheck_Tubu_0.Text = "砕粒も対象にする"
                SSCheck_Tubu_1.Visible = True
            Case 1
                If Form_Ryusen.bMizyuku = True Then
                    SSCheck_Tubu_0.Checked = True
                Else
                    SSCheck_Tubu_0.Checked = False
                End If
                SSCheck_Tubu_0.Text = "未熟粒も対象にする"
                SSCheck_Tubu_1.Visible = False
            Case 2
                If Form_Ryusen.bMizyuku = True Then
                    SSCheck_Tubu_0.Checked = True
                Else
                    SSCheck_Tubu_0.Checked = False
                End If
                SSCheck_Tubu_0.Text = "未熟粒も対象にする"
                SSCheck_Tubu_1.Visible = False

            Case Else
                Return
        End Select

        With Combo_Min
            .Items.Clear()
            ' This fills twenty entries from 0.00 to 1.90, for example cnt 150 gives "1.50", so
            ' every Min entry lies below every Max entry.
            For cnt As Integer = 0 To 190 Step 10
                .Items.Add(Format(cnt / 100, "0.00"))
            Next
            ' Setting Text directly shows the main screen's value even when it is not one of the
            ' list entries.
            .Text = Form_Ryusen.Text_Min.Text
        End With

        With Combo_Max
            .Items.Clear()
            ' This fills twenty-one entries from 2.00 to 4.00.
            For cnt As Integer = 200 To 400 Step 10
                .Items.Add(Format(cnt / 100, "0.00"))
            Next
            .Text = Form_Ryusen.Text_Max.Text
        End With

        ' Any nAmiDansu other than 1 selects the second option.
        If Form_Ryusen.nAmiDansu = 1 Then
            SSOption_Dan_0.Checked = True
        Else
            SSOption_Dan_1.Checked = True
        End If

    End Sub


    Private Sub SSRibbon_Right_3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SSRibbon_Right_3.Click

        Check_USBKEY()

        'ローディングマーク
        Me.Cursor = Cursors.WaitCursor

        ' When the check fails nothing is copied back and the dialog stays open with the cursor
        ' restored.
        If Check_Proc() = True Then

            With Form_Ryusen
                .Text_Min.Text = Combo_Min.Text
                .Text_Max.Text = Combo_Max.Text

                If SSOption_Dan_0.Checked Then
                    .nAmiDansu = 1
                Else
                    .nAmiDansu = 2
                End If

                Select Case cmdsw1

                    Case 0
                        ' Checked is a Boolean compared with 0, so an unchecked box clears the
                        ' flag and a checked one sets it.
                        If SSCheck_Tubu_0.Checked = 0 Then   '警告無がセットされてる
                            .bDakuryu = False
                        Else
                            .bDakuryu = True
                        End If

                        If SSCheck_Tubu_1.Checked = 0 Then   '警告無がセットされてる
                            .bKona = False
                        Else
                            .bKona = True
                        End If
                    Case 1
                        If SSCheck_Tubu_0.Checked = 0 Then   '警告無がセットされてる
                            .bMizyuku = False
                        Else
                            .bMizyuku = True
                        End If
                    Case 2
                        If SSCheck_Tubu_0.Checked = 0 Then   '警告無がセットされてる
                            .bMizyuku = False
                        Else
                            .bMizyuku = True
                        End If
                    Case Else
                        Return
                End Select
            End With

            Me.Close()
        End If

        'ローディングマーク解除
        Me.Cursor = Cursors.Default

    End Sub

    ''' <summary>
    ''' No return type is declared, so the result is an Object holding True or False. For example,
    ''' Min "1.50" with Max "1.20" fails.
    ''' </summary>
    Private Function Check_Proc()

        Check_Proc = True

        ' The values are compared as numbers, so the main screen's value may have any number of
        ' integer digits. Equal values pass.
        If Val(Combo_Max.Text) < Val(Combo_Min.Text) Then
            setMessage(2, "最小値が最大値より大きいです。")
            Check_Proc = False
        End If


    End Function

    Public Sub New()

        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        ' InitializeComponent() 呼び出しの後で初期化を追加します。

    End Sub

    Private Sub ComboBox_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Combo_Max.KeyPress, Combo_Min.KeyPress

        ' CStr of a Char is never empty, so every typed key is replaced with Chr(0). The combos
        ' can then change only by picking a list entry.
        If CStr(e.KeyChar) <> "" Then

            '打ち込み文字を無効化する
            e.KeyChar = Chr(0)

        End If

    End Sub

End Class
