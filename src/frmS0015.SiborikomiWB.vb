Option Strict Off
Option Explicit On
Imports GrapeCity.Win.Editors.Fields
Imports GrapeCity.Win.Editors
Imports GrapeCity.Win.Buttons
Partial Public Class frmS0015
    Inherits System.Windows.Forms.Form

    '前日付と後日付入力時設定値保存

    Friend WithEvents SSCheck1_0 As GrapeCity.Win.Buttons.GcCheckBox
    ''' <summary>
    ''' Each numbered item pairs a check box SSCheck1_n, which turns that search criterion on, with
    ''' a lower-bound box imText1_Fn and an upper-bound box imText1_Tn; the same n ties them to the
    ''' recordset's 前/後 field pair.
    ''' </summary>
    Friend WithEvents SSCheck1_3 As GrapeCity.Win.Buttons.GcCheckBox
    Friend WithEvents SSCheck1_7 As GrapeCity.Win.Buttons.GcCheckBox
    Friend WithEvents SSCheck1_8 As GrapeCity.Win.Buttons.GcCheckBox
    Friend WithEvents imText1_F0 As GrapeCity.Win.Editors.GcTextBox
    Friend WithEvents imText1_T0 As GrapeCity.Win.Editors.GcTextBox
    Friend WithEvents imText1_T3 As GrapeCity.Win.Editors.GcTextBox
    Friend WithEvents imText1_F3 As GrapeCity.Win.Editors.GcTextBox
    ''' <summary>
    ''' Items 5, 7 and 12 are dates and use GcDateTime; items 13 and 14 use GcNumber, and 1121 is a
    ''' two-choice combo rather than a range.
    ''' </summary>
    Friend WithEvents imText1_T7 As GrapeCity.Win.Editors.GcDateTime
    Friend WithEvents imText1_F7 As GrapeCity.Win.Editors.GcDateTime
    Friend WithEvents imText1_T8 As GrapeCity.Win.Editors.GcTextBox
    Friend WithEvents imText1_F8 As GrapeCity.Win.Editors.GcTextBox
    Friend WithEvents imText1_T5 As GrapeCity.Win.Editors.GcDateTime
    Friend WithEvents imText1_F5 As GrapeCity.Win.Editors.GcDateTime
    Friend WithEvents SSCheck1_5 As GrapeCity.Win.Buttons.GcCheckBox
    Friend WithEvents SSCheck1_11 As GrapeCity.Win.Buttons.GcCheckBox
    Friend WithEvents SSCheck1_1121 As GrapeCity.Win.Buttons.GcCheckBox
    Friend WithEvents imText1_F2 As GrapeCity.Win.Editors.GcTextBox
    Friend WithEvents SSCheck1_2 As GrapeCity.Win.Buttons.GcCheckBox
    Friend WithEvents imText1_T2 As GrapeCity.Win.Editors.GcTextBox
    Friend WithEvents imText1_F11 As GrapeCity.Win.Editors.GcTextBox
    Friend WithEvents imText1_T12 As GrapeCity.Win.Editors.GcDateTime
    Friend WithEvents imText1_F12 As GrapeCity.Win.Editors.GcDateTime
    Friend WithEvents imText1_T11 As GrapeCity.Win.Editors.GcTextBox
    Friend WithEvents imText1_F1121 As GrapeCity.Win.Editors.GcComboBox
    Friend WithEvents imText1_F13 As GrapeCity.Win.Editors.GcNumber
    Friend WithEvents imText1_T13 As GrapeCity.Win.Editors.GcNumber
    Friend WithEvents imText1_T14 As GrapeCity.Win.Editors.GcNumber
    Friend WithEvents imText1_F14 As GrapeCity.Win.Editors.GcNumber

#Region "サブルーチン　項目読込み"
    '---------------------------------------------------------------------------------
    ' 機能：指定された情報を読み込む
    '---------------------------------------------------------------------------------
    Private Sub dspSiborikomi_Sub(ByRef rs As ADODB.Recordset)

        With rs
            ' Each block follows one pattern: the flag field drives the check box, both bound
            ' boxes are emptied, and the 前 (from) and 後 (to) values are copied only when the flag
            ' is True, so a disabled criterion always shows empty bounds.
            SSCheck1_0.Checked = .Fields("サンプルNo").Value ''サンプルNo

            ' Clearing before the flag test stops bounds left over from an earlier load from
            ' showing on a criterion that is now off.
            imText1_F0.Clear()
            imText1_T0.Clear()
            If .Fields("サンプルNo").Value = True Then
                imText1_F0.Text = .Fields("前サンプルNo").Value
                imText1_T0.Text = .Fields("後サンプルNo").Value
            End If

            SSCheck1_1.Checked = .Fields("穀粒判別器受付番号").Value ''穀粒判別器受付番号

            imText1_F1.Clear()
            imText1_T1.Clear()
            If .Fields("穀粒判別器受付番号").Value = True Then
                imText1_F1.Text = .Fields("前穀粒判別器受付番号").Value
                imText1_T1.Text = .Fields("後穀粒判別器受付番号").Value
            End If

            SSCheck1_2.Checked = .Fields("食味計測定No").Value
            imText1_F2.Clear()
            imText1_T2.Clear()

            If .Fields("食味計測定No").Value = True Then
                imText1_F2.Text = .Fields("前食味計測定No").Value
                imText1_T2.Text = .Fields("後食味計測定No").Value
            End If

            SSCheck1_3.Checked = .Fields("受付コード").Value
            imText1_F3.Clear()
            imText1_T3.Clear()
            If .Fields("受付コード").Value = True Then
                ' The receipt code bounds map DBNull to an empty string; IIf evaluates both
                ' arguments, and the IsDBNull test only picks which one becomes the text.
                imText1_F3.Text = IIf(IsDBNull(.Fields("前受付コード").Value), "", .Fields("前受付コード").Value)
                imText1_T3.Text = IIf(IsDBNull(.Fields("後受付コード").Value), "", .Fields("後受付コード").Value)
            End If

            SSCheck1_8.Checked = .Fields("年産コード").Value
            imText1_F8.Clear()
            imText1_T8.Clear()
            If .Fields("年産コード").Value = True Then
                imText1_F8.Text = .Fields("前年産コード").Value
                imText1_T8.Text = .Fields("後年産コード").Value
            End If

            SSCheck1_19.Checked = .Fields("測定粒数").Value
            imText1_F19.Clear()
            imText1_T19.Clear()
            If .Fields("測定粒数").Value = True Then
                imText1_F19.Text = .Fields("前測定粒数").Value
                imText1_T19.Text = .Fields("後測定粒数").Value
            End If

            SSCheck1_4.Checked = .Fields("穀粒判別器測定日").Value

            ' Both date pickers are preset to the current date and time, so an unchecked date
            ' criterion still holds a valid value rather than the previous record's date.
            imText1_F4.Value = Now
            imText1_T4.Value = Now

            If .Fields("穀粒判別器測定日").Value = True Then
                If IsDBNull(.Fields("前穀粒判別器測定日").Value) Then
                    ' A NULL lower date writes the empty input mask in place of today's date, so
                    ' an open-ended bound shows as blank rather than as today.
                    imText1_F4.Text = "____/__/__"
                Else
                    imText1_F4.Value = .Fields("前穀粒判別器測定日").Value
                End If

                ' The upper bound is tested on its own, so one side of a date range can be empty
                ' while the other holds a date.
                If IsDBNull(.Fields("後穀粒判別器測定日").Value) Then
                    imText1_T4.Text = "____/__/__"
                Else
                    imText1_T4.Value = .Fields("後穀粒判別器測定日").Value
                End If
            End If

            SSCheck1_5.Checked = .Fields("食味計測定日").Value
            ' The meter measurement date uses the same preset-then-override sequence as the grain
            ' discriminator date above.
            imText1_F5.Value = Now
            imText1_T5.Value = Now
            If .Fields("食味計測定日").Value = True Then
                If IsDBNull(.Fields("前食味計測定日").Value) Then
                    imText1_F5.Text = "____/__/__"
                Else
                    imText1_F5.Value = .Fields("前食味計測定日").Value
                End If

                If IsDBNull(.Fields("後食味計測定日").Value) Then
                    imText1_T5.Text = "____/__/__"
                Else
                    imText1_T5.Value = .Fields("後食味計測定日").Value
                End If
            End If

            SSCheck1_7.Checked = .Fields("受付日付").Value
            ' The receipt date follows the same pattern; a NULL on either side leaves that side
            ' showing the empty mask.
            imText1_F7.Value = Now
            imText1_T7.Value = Now
            If .Fields("受付日付").Value = True Then
                If IsDBNull(.Fields("前受付日付").Value) Then
                    imText1_F7.Text = "____/__/__"
                Else
                    imText1_F7.Value = .Fields("前受付日付").Value
                End If
                If IsDBNull(.Fields("後受付日付").Value) Then
                    imText1_T7.Text = "____/__/__"
                Else
                    imText1_T7.Value = .Fields("後受付日付").Value
                End If
            End If


            SSCheck1_11.Checked = .Fields("ロットNo").Value
            imText1_F11.Clear()
            imText1_T11.Clear()
            If .Fields("ロットNo").Value = True Then
                ' As with the receipt code, the lot number bounds pass through fncNullString with
                ' an empty-string fallback rather than being assigned directly.
                imText1_F11.Text = fncNullString(.Fields("前ロットNo").Value, "")
                imText1_T11.Text = fncNullString(.Fields("後ロットNo").Value, "")
            End If


            SSCheck1_12.Checked = .Fields("自由項目日付").Value
            ' The free date item repeats the date pattern: today first, then the stored date or
            ' the empty mask.
            imText1_F12.Value = Now
            imText1_T12.Value = Now
            If .Fields("自由項目日付").Value = True Then
                If IsDBNull(.Fields("前自由項目日付").Value) Then
                    imText1_F12.Text = "____/__/__"
                Else
                    imText1_F12.Value = .Fields("前自由項目日付").Value
                End If

                If IsDBNull(.Fields("後自由項目日付").Value) Then
                    imText1_T12.Text = "____/__/__"
                Else
                    imText1_T12.Value = .Fields("後自由項目日付").Value
                End If
            End If

            SSCheck1_13.Checked = .Fields("自由項目小数点１").Value
            imText1_F13.Clear()
            imText1_T13.Clear()
            If .Fields("自由項目小数点１").Value = True Then
                ' The two free decimal items load their bounds as text into the GcNumber controls.
                imText1_F13.Text = .Fields("前自由項目小数点１").Value
                imText1_T13.Text = .Fields("後自由項目小数点１").Value
            End If

            SSCheck1_14.Checked = .Fields("自由項目小数点２").Value
            imText1_F14.Clear()
            imText1_T14.Clear()
            If .Fields("自由項目小数点２").Value = True Then
                imText1_F14.Text = .Fields("前自由項目小数点２").Value
                imText1_T14.Text = .Fields("後自由項目小数点２").Value
            End If

        End With
    End Sub
#End Region

#Region "項目読込み_W 新規作製データ"
    '---------------------------------------------------------------------------------
    ' 機能：指定された情報を読み込む
    '---------------------------------------------------------------------------------
    Private Sub dspSiborikomi_W()
        ' The fixed criteria common to both variants are loaded from mRs8 first; the loop below
        ' then fills only the extra items listed in Hash_W.
        dspSiborikomi_Sub(mRs8)

        Dim K As Integer
        Dim jW As String

        With mRs8
            ' Hash_W maps a starting control number to a list of field names, and each name is
            ' bound to the controls whose names are built from that number.
            For Each K In Hash_W.Keys
                ' Keys below 1000 are skipped here, so only entries numbered 1000 and up are
                ' filled by this name-built lookup.
                If K >= 1000 Then
                    For Each jW In Hash_W(K)
                        ' The control names are built at run time, so SSPanel1_2 must hold a
                        ' GcCheckBox and two GcNumber controls with these exact names for every
                        ' number reached; a missing name leaves the variable as Nothing.
                        Dim Check1 As GrapeCity.Win.Buttons.GcCheckBox = Me.SSPanel1_2.Controls("SSCheck1_" & K)
                        Dim imT1 As GrapeCity.Win.Editors.GcNumber = Me.SSPanel1_2.Controls("imText1_F" & K)
                        Dim imT2 As GrapeCity.Win.Editors.GcNumber = Me.SSPanel1_2.Controls("imText1_T" & K)

                        ' Each field name jW is used three ways: as the flag itself, and with the
                        ' 前 and 後 prefixes for the bounds, which map DBNull to an empty string.
                        Check1.Checked = .Fields(jW).Value
                        imT1.Clear()
                        imT2.Clear()
                        If .Fields(jW).Value = True Then
                            imT1.Text = IIf(IsDBNull(.Fields("前" & jW).Value), "", .Fields("前" & jW).Value)
                            imT2.Text = IIf(IsDBNull(.Fields("後" & jW).Value), "", .Fields("後" & jW).Value)
                        End If
                        ' Incrementing K makes consecutive names in one list use consecutive
                        ' control numbers; a key of 1000 listing two names fills controls 1000 and
                        ' 1001. The next outer pass takes a fresh K from the keys, so the
                        ' increment never carries over.
                        K += 1
                    Next
                End If
            Next

            Dim Val1 As Object
            ' The items are rebuilt on every load, so index 0 is always 有 and index 1 is always 無.
            imText1_F1121.Items.Clear()
            imText1_F1121.Items.Add("有")
            imText1_F1121.Items.Add("無")

            ' A stored 前 value of 0 selects 有 and 1 selects 無; any other value leaves
            ' SelectedIndex unassigned by this block.
            SSCheck1_1121.Checked = .Fields("特徴量有無").Value
            If .Fields("特徴量有無").Value = True Then
                Val1 = .Fields("前特徴量有無").Value
                Select Case Val1
                    Case 0 : imText1_F1121.SelectedIndex = 0  '有
                    Case 1 : imText1_F1121.SelectedIndex = 1  '無
                End Select
            Else
                ' When the criterion is off, index -1 leaves the combo with no visible choice.
                imText1_F1121.SelectedIndex = -1
            End If

        End With

        '子画面表示時処理
        dspCombo(mRs8)

    End Sub
#End Region

#Region "項目読込み_B 新規作製データ"
    '---------------------------------------------------------------------------------
    ' 機能：指定された情報を読み込む
    '---------------------------------------------------------------------------------
    Private Sub dspSiborikomi_B()
        ' This variant reads mRs9 and Hash_B but otherwise repeats dspSiborikomi_W's steps, plus a
        ' second combo for item 1120.
        dspSiborikomi_Sub(mRs9)

        Dim K As Integer
        Dim jB As String

        With mRs9
            ' As in dspSiborikomi_W, only keys of 1000 and up are used, and K advances once per
            ' field name so each name gets the next control number.
            For Each K In Hash_B.Keys
                If K >= 1000 Then
                    For Each jB In Hash_B(K)
                        Dim Check1 As GrapeCity.Win.Buttons.GcCheckBox = Me.SSPanel1_2.Controls("SSCheck1_" & K)
                        Dim imT1 As GrapeCity.Win.Editors.GcNumber = Me.SSPanel1_2.Controls("imText1_F" & K)
                        Dim imT2 As GrapeCity.Win.Editors.GcNumber = Me.SSPanel1_2.Controls("imText1_T" & K)

                        Check1.Checked = .Fields(jB).Value
                        imT1.Clear()
                        imT2.Clear()
                        If .Fields(jB).Value = True Then
                            ' The 前/後 bounds map DBNull to an empty string before they are written
                            ' to the GcNumber text.
                            imT1.Text = IIf(IsDBNull(.Fields("前" & jB).Value), "", .Fields("前" & jB).Value)
                            imT2.Text = IIf(IsDBNull(.Fields("後" & jB).Value), "", .Fields("後" & jB).Value)
                        End If
                        K += 1
                    Next
                End If
            Next

            ' Both combos are refilled and selected here before dspCombo receives mRs9, so they
            ' are already set when dspCombo runs.
            Dim Val1 As Object
            imText1_F1120.Items.Clear()
            imText1_F1120.Items.Add("有")
            imText1_F1120.Items.Add("無")
            ' Item 1120 uses the same coding as 1121: stored 0 selects 有 at index 0, 1 selects 無
            ' at index 1, and a disabled flag clears the selection to -1.
            SSCheck1_1120.Checked = .Fields("胴割測定有無").Value
            If .Fields("胴割測定有無").Value = True Then
                Val1 = .Fields("前胴割測定有無").Value
                Select Case Val1
                    Case 0 : imText1_F1120.SelectedIndex = 0  '有
                    Case 1 : imText1_F1120.SelectedIndex = 1  '無
                End Select
            Else
                imText1_F1120.SelectedIndex = -1
            End If

            ' The 1121 block repeats dspSiborikomi_W's logic exactly, but reads from mRs9.
            imText1_F1121.Items.Clear()
            imText1_F1121.Items.Add("有")
            imText1_F1121.Items.Add("無")
            SSCheck1_1121.Checked = .Fields("特徴量有無").Value
            If .Fields("特徴量有無").Value = True Then
                Val1 = .Fields("前特徴量有無").Value
                Select Case Val1
                    Case 0 : imText1_F1121.SelectedIndex = 0  '有
                    Case 1 : imText1_F1121.SelectedIndex = 1  '無
                End Select
            Else
                imText1_F1121.SelectedIndex = -1
            End If

        End With

        '子画面表示時処理
        dspCombo(mRs9)
    End Sub
#End Region
End Class
