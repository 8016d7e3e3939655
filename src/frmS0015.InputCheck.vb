' Validates the entries on frmS0015 before they are used. For each ticked checkbox SSCheck1_n, the
' matching controls imText1_Fn and imText1_Tn are checked: blanks, length, numeric or date form,
' date order and an optional upper limit. chkNyuryoku walks SSPanel1_0 first, then passes its
' running tick count by reference to the SSPanel1_2 routine chosen by cmdsw1, which keeps adding
' to that count. The helper checks move focus to the first bad visible control and return a code:
' 3 for a blank, 5 for too long or above the limit, and 7 for a bad number, a bad date or reversed
' dates. chkNyuryoku returns 9 when 40 or more boxes are ticked, and 0 means everything passed.
Option Explicit On

Imports GrapeCity.Win.Editors
Imports GrapeCity.Win.Buttons

Partial Public Class frmS0015
    Inherits System.Windows.Forms.Form

#Region "入力チェック"
    ''' <summary>
    ''' 入力チェック
    ''' </summary>
    ''' <remarks></remarks>
    Private Function chkNyuryoku() As Integer

        Dim i As Integer
        Dim IntErrSw As Integer
        ' Counts ticked boxes across SSPanel1_0 and, through the ByRef argument of the panel
        ' check, SSPanel1_2 as well; the total feeds the 40-box limit at the end.
        Dim intCHECKED_COUNT As Integer

        Dim CheckBox As GrapeCity.Win.Buttons.GcCheckBox
        intCHECKED_COUNT = 0
        ' Stays 0 unless a check fails, because any non-zero value returns at once; so unticked
        ' rows never carry a stale error code forward.
        IntErrSw = 0

        '設定パネルの入力チェック
        With SSPanel1_0
            ' Each index n maps by name to SSCheck1_n, imText1_Fn and imText1_Tn inside this
            ' panel. Every checkbox name must exist here, since a failed lookup gives Nothing and
            ' reading Checked would then throw.
            For i = 0 To 19
                ' Index 6 is skipped entirely, so its checkbox is neither counted nor validated.
                If i <> 6 Then
                    CheckBox = Nothing
                    CheckBox = .Controls.Item("SSCheck1_" & i)
                    If CheckBox.Checked = True Then
                        intCHECKED_COUNT = intCHECKED_COUNT + 1
                        '文字数チェック
                        Select Case i
                            Case 8      '工場コード
                                IntErrSw = chkSuuti(.Controls("imText1_F" & i), .Controls("imText1_T" & i), 4)
                            Case 19     '入り数範囲
                                IntErrSw = chkSuuti(.Controls("imText1_F" & i), .Controls("imText1_T" & i), 5)
                            Case 0, 1, 2, 13, 14
                                IntErrSw = chkSuuti(.Controls("imText1_F" & i), .Controls("imText1_T" & i), 8)
                            Case 3
                                IntErrSw = chkSuuti(.Controls("imText1_F" & i), .Controls("imText1_T" & i), 12)
                            Case 4, 5, 6, 7, 12
                                IntErrSw = chkDate(.Controls("imText1_F" & i), .Controls("imText1_T" & i))
                            Case 9, 10, 15, 16, 17, 18
                                IntErrSw = chkList(.Controls("imText1_F" & i), .Controls("imText1_T" & i))
                            Case 11
                                IntErrSw = chkMoji(.Controls("imText1_F" & i), .Controls("imText1_T" & i), 99)
                            Case Else
                        End Select
                    End If
                End If
                ' The first failure wins: the helper has already moved focus to the bad control,
                ' so the scan stops here and later rows are neither checked nor counted.
                If IntErrSw <> 0 Then
                    Return IntErrSw
                End If
            Next i
        End With

        ' cmdsw1 picks which layout of SSPanel1_2 is validated; any other value leaves the result
        ' of the main-panel loop, which is 0 at this point.
        If cmdsw1 = 0 Then
            IntErrSw = fnc_SeimaiNyuryokuChk(intCHECKED_COUNT)
        ElseIf cmdsw1 = 1 Then
            IntErrSw = fnc_GenmaiNyuryokuChk(intCHECKED_COUNT)
        End If
        ' This runs after the panel check, so 9 replaces whatever that check returned. Example: 12
        ' ticks here plus 28 in SSPanel1_2 gives 40, and the result is 9 even if every field
        ' passed. An early return inside the panel check stops counting there.
        If intCHECKED_COUNT >= 40 Then

            IntErrSw = 9
        End If


        Return IntErrSw

    End Function
#End Region

#Region "項目入力チェック（精米）"
    ''' <summary>
    ''' 項目入力チェック（精米）　　
    ''' </summary>
    ''' <returns>True:エラー,False:OK</returns>
    ''' <remarks></remarks>
    Private Function fnc_SeimaiNyuryokuChk(ByRef k As Integer) As Integer

        Dim i As Integer
        Dim IntErrChk As Integer

        Dim CheckBox1000 As GrapeCity.Win.Buttons.GcCheckBox
        Dim CheckBox1020 As GrapeCity.Win.Buttons.GcCheckBox
        Dim CheckBox1040 As GrapeCity.Win.Buttons.GcCheckBox
        Dim CheckBox1080 As GrapeCity.Win.Buttons.GcCheckBox
        Dim CheckBox1100 As GrapeCity.Win.Buttons.GcCheckBox
        Dim CheckBox1120 As GrapeCity.Win.Buttons.GcCheckBox

        IntErrChk = 0

        'パレット
        With SSPanel1_2
            For i = 1000 To 1005
                CheckBox1000 = Nothing
                CheckBox1000 = .Controls.Item("SSCheck1_" & i)

                If CheckBox1000.Checked = True Then
                    k = k + 1
                    Select Case i
                        Case 1000, 1001, 1002, 1003, 1004, 1005
                            ' Numeric From/To pair with at most 5 characters and neither value
                            ' above 2000. For example, "2001" passes the length and numeric checks
                            ' but fails the limit with 5.
                            IntErrChk = chkSuuti(.Controls("imText1_F" & i), .Controls("imText1_T" & i), 5, 2000)
                        Case Else
                    End Select
                End If
                ' Same early exit as the main panel: the first failing field ends the scan with
                ' its code, and k then holds only the boxes seen so far.
                If IntErrChk <> 0 Then
                    Return IntErrChk
                End If
            Next

            For i = 1020 To 1023
                CheckBox1020 = Nothing
                CheckBox1020 = .Controls.Item("SSCheck1_" & i)

                If CheckBox1020.Checked = True Then
                    k = k + 1
                    Select Case i
                        Case 1020, 1021, 1022, 1023
                            IntErrChk = chkSuuti(.Controls("imText1_F" & i), .Controls("imText1_T" & i), 5, 2000)
                        Case Else
                    End Select
                End If
                If IntErrChk <> 0 Then
                    Return IntErrChk
                End If
            Next

            ' In this routine the run covers 1040 through 1052. The fnc_GenmaiNyuryokuChk version
            ' runs to 1060, and its 1020 run reaches 1024.
            For i = 1040 To 1052
                CheckBox1040 = Nothing
                CheckBox1040 = .Controls.Item("SSCheck1_" & i)

                If CheckBox1040.Checked = True Then
                    k = k + 1
                    Select Case i
                        Case 1040 To 1052
                            IntErrChk = chkSuuti(.Controls("imText1_F" & i), .Controls("imText1_T" & i), 5, 2000)
                        Case Else
                    End Select
                End If
                If IntErrChk <> 0 Then
                    Return IntErrChk
                End If
            Next

        End With

        'ｹｰｽ
        With SSPanel1_2
            For i = 1080 To 1083
                CheckBox1080 = Nothing
                CheckBox1080 = .Controls.Item("SSCheck1_" & i)

                If CheckBox1080.Checked = True Then
                    k = k + 1
                    Select Case i
                        Case 1080, 1081, 1082, 1083
                            IntErrChk = chkSuuti(.Controls("imText1_F" & i), .Controls("imText1_T" & i), 5, 2000)
                        Case Else
                    End Select
                End If
                If IntErrChk <> 0 Then
                    Return IntErrChk
                End If
            Next

            For i = 1100 To 1103
                CheckBox1100 = Nothing
                CheckBox1100 = .Controls.Item("SSCheck1_" & i)

                If CheckBox1100.Checked = True Then
                    k = k + 1
                    Select Case i
                        Case 1100, 1101, 1102, 1103
                            IntErrChk = chkSuuti(.Controls("imText1_F" & i), .Controls("imText1_T" & i), 5, 2000)
                        Case Else
                    End Select
                End If
                If IntErrChk <> 0 Then
                    Return IntErrChk
                End If
            Next

            ' Starts at 1121, so SSCheck1_1120 is not scanned here, although fnc_GenmaiNyuryokuChk
            ' checks it.
            For i = 1121 To 1125
                CheckBox1120 = Nothing
                CheckBox1120 = .Controls.Item("SSCheck1_" & i)

                If CheckBox1120.Checked = True Then
                    k = k + 1
                    Select Case i
                        Case 1121
                            ' Index 1121 has only a From combo box, so the one-argument chkList
                            ' tests only that it is not blank.
                            IntErrChk = chkList(.Controls("imText1_F" & i))
                        Case 1122, 1123, 1124, 1125
                            ' These pairs allow up to 50 characters and have no upper value limit,
                            ' because MaxData is left at its default of 0.
                            IntErrChk = chkSuuti(.Controls("imText1_F" & i), .Controls("imText1_T" & i), 50)
                        Case Else
                    End Select
                End If
                If IntErrChk <> 0 Then
                    Return IntErrChk
                End If
            Next

        End With

        ' Reached only when no run failed, so the value returned here is 0.
        Return IntErrChk

    End Function
#End Region

#Region "項目入力チェック（玄米）"
    ''' <summary>
    ''' 項目入力チェック（玄米）
    ''' </summary>
    ''' <returns>True:エラー,False:OK</returns>
    ''' <remarks></remarks>
    Private Function fnc_GenmaiNyuryokuChk(ByRef k As Integer) As Integer

        Dim i As Integer
        Dim IntErrChk As Integer

        Dim CheckBox1000 As GrapeCity.Win.Buttons.GcCheckBox
        Dim CheckBox1020 As GrapeCity.Win.Buttons.GcCheckBox
        Dim CheckBox1040 As GrapeCity.Win.Buttons.GcCheckBox
        Dim CheckBox1080 As GrapeCity.Win.Buttons.GcCheckBox
        Dim CheckBox1100 As GrapeCity.Win.Buttons.GcCheckBox
        Dim CheckBox1120 As GrapeCity.Win.Buttons.GcCheckBox

        IntErrChk = 0

        'パレット
        With SSPanel1_2
            For i = 1000 To 1005
                CheckBox1000 = Nothing
                CheckBox1000 = .Controls.Item("SSCheck1_" & i)

                If CheckBox1000.Checked = True Then
                    k = k + 1
                    Select Case i
                        Case 1000, 1001, 1002, 1003, 1004, 1005
                            IntErrChk = chkSuuti(.Controls("imText1_F" & i), .Controls("imText1_T" & i), 5, 2000)
                        Case Else
                    End Select
                End If
                If IntErrChk <> 0 Then
                    Return IntErrChk
                End If
            Next

            For i = 1020 To 1024
                CheckBox1020 = Nothing
                CheckBox1020 = .Controls.Item("SSCheck1_" & i)

                If CheckBox1020.Checked = True Then
                    k = k + 1
                    Select Case i
                        Case 1020, 1021, 1022, 1023, 1024
                            IntErrChk = chkSuuti(.Controls("imText1_F" & i), .Controls("imText1_T" & i), 5, 2000)
                        Case Else
                    End Select
                End If
                If IntErrChk <> 0 Then
                    Return IntErrChk
                End If
            Next

            ' Scans 1040 through 1060, a wider run than fnc_SeimaiNyuryokuChk checks.
            For i = 1040 To 1060
                CheckBox1040 = Nothing
                CheckBox1040 = .Controls.Item("SSCheck1_" & i)

                If CheckBox1040.Checked = True Then
                    k = k + 1
                    Select Case i
                        Case 1040 To 1060
                            IntErrChk = chkSuuti(.Controls("imText1_F" & i), .Controls("imText1_T" & i), 5, 2000)
                        Case Else
                    End Select
                End If
                If IntErrChk <> 0 Then
                    Return IntErrChk
                End If
            Next

        End With

        'ｹｰｽ
        With SSPanel1_2
            For i = 1080 To 1083
                CheckBox1080 = Nothing
                CheckBox1080 = .Controls.Item("SSCheck1_" & i)

                If CheckBox1080.Checked = True Then
                    k = k + 1
                    Select Case i
                        Case 1080, 1081, 1082, 1083
                            IntErrChk = chkSuuti(.Controls("imText1_F" & i), .Controls("imText1_T" & i), 5, 2000)
                        Case Else
                    End Select
                End If
                If IntErrChk <> 0 Then
                    Return IntErrChk
                End If
            Next

            For i = 1100 To 1103
                CheckBox1100 = Nothing
                CheckBox1100 = .Controls.Item("SSCheck1_" & i)

                If CheckBox1100.Checked = True Then
                    k = k + 1
                    Select Case i
                        Case 1100, 1101, 1102, 1103
                            IntErrChk = chkSuuti(.Controls("imText1_F" & i), .Controls("imText1_T" & i), 5, 2000)
                        Case Else
                    End Select
                End If
                If IntErrChk <> 0 Then
                    Return IntErrChk
                End If
            Next

            ' Starts at 1120, which here is a From-only combo box handled like 1121.
            For i = 1120 To 1125
                CheckBox1120 = Nothing
                CheckBox1120 = .Controls.Item("SSCheck1_" & i)

                If CheckBox1120.Checked = True Then
                    k = k + 1
                    Select Case i
                        Case 1120, 1121
                            IntErrChk = chkList(.Controls("imText1_F" & i))
                        Case 1122, 1123, 1124, 1125
                            IntErrChk = chkSuuti(.Controls("imText1_F" & i), .Controls("imText1_T" & i), 50)
                        Case Else
                    End Select
                End If
                ' A failure returns here. When every run passes, the function reaches End Function
                ' without a Return, which in Visual Basic yields the Integer default 0, the same
                ' no-error result.
                If IntErrChk <> 0 Then
                    Return IntErrChk
                End If
            Next

        End With

    End Function
#End Region

#Region "文字列入力チェック"
    ''' <summary>
    ''' 文字列入力チェック
    ''' </summary>
    ''' <param name="GcDataF">テキストボックス名（From）</param>
    ''' <param name="GcDataT">テキストボックス名（To）</param>
    ''' <param name="DLen">文字数</param>
    ''' <returns>True:エラー,False:OK</returns>
    ''' <remarks></remarks>
    Private Function chkMoji(ByVal GcDataF As GcTextBox, ByVal GcDataT As GcTextBox, ByVal DLen As Integer) As Integer

        ' Blank checks run before length checks, and From before To, so a blank From is reported
        ' even when To is too long. Because of Trim, text made only of spaces counts as blank.
        If GcDataF.Text.Trim.Length = 0 Then
            If GcDataF.Visible = True Then
                GcDataF.Select()
            End If
            ' On a blank only focus moves, since there is no text to select. A hidden control is
            ' not focused, but the code is still returned.
            Return 3
        End If

        If GcDataT.Text.Trim.Length = 0 Then
            If GcDataT.Visible = True Then
                GcDataT.Select()
            End If
            Return 3
        End If

        ' Length is measured after Trim, so with DLen 99 a 99-character value with extra
        ' surrounding spaces still passes.
        If GcDataF.Text.Trim.Length > DLen Then
            If GcDataF.Visible = True Then
                GcDataF.Select()
                ' SelectAll after a length error lets the user overtype the whole entry in one go.
                GcDataF.SelectAll()
            End If
            Return 5
        End If

        If GcDataT.Text.Trim.Length > DLen Then
            If GcDataT.Visible = True Then
                GcDataT.Select()
                GcDataT.SelectAll()
            End If
            Return 5
        End If

        Return 0

    End Function
#End Region

#Region "数値入力チェック"
    ''' <summary>
    ''' 数値入力チェック
    ''' </summary>
    ''' <param name="GcDataF">テキストボックス名（From）</param>
    ''' <param name="GcDataT">テキストボックス名（To）</param>
    ''' <param name="DLen">桁数</param>
    ''' <param name="MaxData">最大数値（省略可）</param>
    ''' <returns>True:エラー,False:OK</returns>
    ''' <remarks></remarks>
    Private Function chkSuuti(ByVal GcDataF As Object, ByVal GcDataT As Object, ByVal DLen As Integer, Optional ByVal MaxData As Decimal = 0) As Integer

        ' The parameters are Object, so Text, Visible, Select and SelectAll are resolved at run
        ' time; any control exposing those members can be passed.
        If GcDataF.Text.Trim.Length = 0 Then
            If GcDataF.Visible = True Then
                GcDataF.Select()
            End If
            Return 3
        End If

        If GcDataT.Text.Trim.Length = 0 Then
            If GcDataT.Visible = True Then
                GcDataT.Select()
            End If
            Return 3
        End If

        ' The limit counts every character of the trimmed text, including a sign or a decimal
        ' point. With DLen 5, "12.34" passes and "123.45" fails with 5.
        If GcDataF.Text.Trim.Length > DLen Then
            If GcDataF.Visible = True Then
                GcDataF.Select()
                GcDataF.SelectAll()
            End If
            Return 5
        End If

        If GcDataT.Text.Trim.Length > DLen Then
            If GcDataT.Visible = True Then
                GcDataT.Select()
                GcDataT.SelectAll()
            End If
            Return 5
        End If

        ' IsNumeric runs only after both length checks, and a non-numeric From is reported before
        ' the To side is examined.
        If IsNumeric(GcDataF.Text) = False Then
            If GcDataF.Visible = True Then
                GcDataF.Select()
                GcDataF.SelectAll()
            End If
            Return 7
        End If

        If IsNumeric(GcDataT.Text) = False Then
            If GcDataT.Visible = True Then
                GcDataT.Select()
                GcDataT.SelectAll()
            End If
            Return 7
        End If

        '桁合わせ
        If GcDataF.Text.EndsWith(".") Then
            GcDataF.Text = GcDataF.Text & "0"
        End If
        If GcDataT.Text.EndsWith(".") Then
            GcDataT.Text = GcDataT.Text & "0"
        End If

        ' The default of 0 turns the limit off; the SSPanel1_2 callers pass 2000. Both sides are
        ' compared with the same limit: with From "1500" and To "2001", To fails with 5. The order
        ' of From and To is not compared here.
        If MaxData > 0 Then
            '上限金額チェック
            If CDec(GcDataF.Text) > MaxData Then
                If GcDataF.Visible = True Then
                    GcDataF.Select()
                    GcDataF.SelectAll()
                End If
                Return 5
            End If
            '下限金額チェック
            If CDec(GcDataT.Text) > MaxData Then
                If GcDataT.Visible = True Then
                    GcDataT.Select()
                    GcDataT.SelectAll()
                End If
                Return 5
            End If
        End If

        Return 0

    End Function
#End Region

#Region "日付入力チェック"
    ''' <summary>
    ''' 日付入力チェック
    ''' </summary>
    ''' <param name="GcDateF">日付(From)</param>
    ''' <param name="GcDateT">日付(To)</param>
    ''' <returns>True:エラー,False:OK</returns>
    ''' <remarks></remarks>
    Private Function chkDate(ByVal GcDateF As GrapeCity.Win.Editors.GcDateTime, ByVal GcDateT As GrapeCity.Win.Editors.GcDateTime) As Integer

        Dim DateF As DateTime
        Dim DateT As DateTime

        ' An empty GcDateTime shows its input mask, so text equal to "____/__/__" is treated as
        ' blank and returns 3.
        If GcDateF.Text = "____/__/__" Then
            If GcDateF.Visible = True Then
                GcDateF.Select()
            End If
            Return 3
        End If

        If GcDateT.Text = "____/__/__" Then
            If GcDateT.Visible = True Then
                GcDateT.Select()
            End If
            Return 3
        End If

        ' IsDate rejects a partly filled mask, such as one with a missing day, with 7.
        If IsDate(GcDateF.Text) = False Then
            If GcDateF.Visible = True Then
                GcDateF.Select()
                GcDateF.SelectAll()
            End If
            Return 7
        End If

        If IsDate(GcDateT.Text) = False Then
            If GcDateT.Visible = True Then
                GcDateT.Select()
                GcDateT.SelectAll()
            End If
            Return 7
        End If

        ' The Text strings are converted to DateTime implicitly; the IsDate checks above have
        ' already shown they parse.
        DateF = GcDateF.Text
        DateT = GcDateT.Text

        ' Equal dates pass. Only a From later than To fails, for example one day after it, and
        ' focus then goes to From with 7.
        If DateF > DateT Then
            If GcDateF.Visible = True Then
                GcDateF.Select()
                GcDateF.SelectAll()
            End If
            Return 7
        End If

        Return 0

    End Function
#End Region

#Region "文字列入力チェック"
    ''' <summary>
    ''' 文字列入力チェック（文字数なし）
    ''' </summary>
    ''' <param name="GcDataF">対象１</param>
    ''' <returns>True:エラー, False:OK</returns>
    ''' <remarks></remarks>
    Private Function chkList(ByVal GcDataF As GcComboBox) As Integer

        ' Tests only for a blank entry; any non-blank text passes, with no length or value check.
        If GcDataF.Text.Trim.Length = 0 Then
            If GcDataF.Visible = True Then
                GcDataF.Select()
            End If
            Return 3
        End If

        Return 0

    End Function

    ''' <summary>
    ''' 文字列入力チェック（文字数なし）
    ''' </summary>
    ''' <param name="GcDataF">対象１</param>
    ''' <param name="GcDataT">対象２</param>
    ''' <returns>True:エラー, False:OK</returns>
    ''' <remarks></remarks>
    Private Function chkList(ByVal GcDataF As GcComboBox, ByVal GcDataT As GcComboBox) As Integer

        ' Two-sided form used by the list rows of SSPanel1_0. From is checked before To, so the
        ' first blank one receives focus.
        If GcDataF.Text.Trim.Length = 0 Then
            If GcDataF.Visible = True Then
                GcDataF.Select()
            End If
            Return 3
        End If

        If GcDataT.Text.Trim.Length = 0 Then
            If GcDataT.Visible = True Then
                GcDataT.Select()
            End If
            Return 3
        End If

        Return 0

    End Function
#End Region

    ''' <summary>
    ''' Every typed character is replaced with the null character, so typing does not change the
    ''' text and entries come from the list.
    ''' </summary>
    Private Sub ComboBox_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles _
        imText1_F9.KeyPress, imText1_T9.KeyPress, imText1_F10.KeyPress, imText1_T10.KeyPress, imText1_F15.KeyPress, imText1_T15.KeyPress, _
        imText1_F16.KeyPress, imText1_T16.KeyPress, imText1_F17.KeyPress, imText1_T17.KeyPress, imText1_F18.KeyPress, imText1_T18.KeyPress, _
        imText1_F1120.KeyPress, imText1_F1121.KeyPress
        If (e.KeyChar) <> "" Then e.KeyChar = Nothing
    End Sub

End Class
