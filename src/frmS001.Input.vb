' Validates and reacts to input on the measurement screen, then starts or discharges a measurement
' run. Range checks on measurement time (1–120) and grain count (1–2000) run both as the user
' edits and again in chkNyuryoku1 before a run. Mode, option and checkbox events all funnel into
' dspSokutei, which rebuilds the measurement summary labels. Code text boxes and combo boxes stay
' in step through the MenuData arrays: a search selects a combo index, and the combo's change
' handler writes the name and code back. Ssokutei chains record, input and overwrite checks, saves
' through the updDataX routine picked by cmdsw1, and then opens Form_SokuteiS.
Option Strict Off
Option Explicit On

Imports ADODB
Partial Public Class frmS001
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns 0 when every check passes and 1 at the first failure, after a message has been
    ''' shown. If CheckRecordNull is true it leaves at once and returns the default 0. The form is
    ''' disabled while each message is shown and enabled again afterwards.
    ''' </summary>
    Public Function chkNyuryoku1() As Integer

        Dim strMsg As String

        If CheckRecordNull Then
            Exit Function
        End If

        'チェック
        If IsNumeric(Me.txtSokuteitm.Value) = False Then
            Me.Enabled = False
            strMsg = "測定時間の入力値が誤っています。"
            Call setMessage(1, strMsg)
            Me.Enabled = True
            Return 1
        Else
            ' CLng rounds before the range test, so 120.4 becomes 120 and passes, while 0.4
            ' becomes 0 and is rejected.
            If CLng(Me.txtSokuteitm.Value) < 1 Or 120 < CLng(Me.txtSokuteitm.Value) Then
                Me.Enabled = False
                strMsg = "測定時間の入力値が誤っています。"
                Call setMessage(1, strMsg)
                Me.Enabled = True
                Return 1
            End If
        End If

        If IsNumeric(Me.txtTubust.Value) = False Then
            Me.Enabled = False
            strMsg = "粒数測定の入力値が誤っています。"
            Call setMessage(1, strMsg)
            Me.Enabled = True
            Return 1
        Else
            If CLng(Me.txtTubust.Value) < 1 Or 2000 < CLng(Me.txtTubust.Value) Then
                Me.Enabled = False
                strMsg = "粒数測定の入力値が誤っています。"
                Call setMessage(1, strMsg)
                Me.Enabled = True
                Return 1
            End If
        End If

        ' The production-year and acceptance-date checks run only when their flags are set. An
        ' empty year counts as valid.
        If blnhnensan = True Then
            If Me.txtNensan_0.Text <> "" Then
                If IsNumeric(Me.txtNensan_0.Text) = False Then
                    Me.Enabled = False
                    strMsg = "年産の入力値が誤っています。"
                    Call setMessage(1, strMsg)
                    Me.Enabled = True
                    Return 1
                ElseIf Me.txtNensan_0.Text < 0 Then
                    Me.Enabled = False
                    strMsg = "年産の入力値が誤っています。"
                    Call setMessage(1, strMsg)
                    Me.Enabled = True
                    Return 1
                End If
            End If
        End If

        If blnhukedate = True Then
            ' The all-underscore date pattern counts as not entered and is skipped, so only a
            ' partly or fully typed date goes through IsDate.
            If Me.txtUketukedate.Text.Trim <> "____/__/__" Then
                If IsDate(Me.txtUketukedate.Text) = False Then
                    Me.Enabled = False
                    strMsg = "受付日付の入力値が誤っています。"
                    Call setMessage(1, strMsg)
                    Me.Enabled = True
                    Return 1
                End If
            End If
        End If

        Return 0

    End Function
    ''' <summary>
    ''' Picks the sample-number table and connection by cmdsw1 (0 to 3) and returns 1 if that table
    ''' has no rows. Otherwise it reaches End Function and returns the default 0, as it also does
    ''' for any other cmdsw1 value.
    ''' </summary>
    Public Function chkNyuryoku2() As Integer
        Dim strSQL As String
        Select Case cmdsw1
            Case 0
                strSQL = "SELECT * FROM TDW_サンプル番号 "
                ' A static cursor gives a real RecordCount, whereas an ADO forward-only cursor
                ' reports -1. The recordset is closed on both branches, so it can be opened again
                ' on the next call.
                mRs10.Open(strSQL, mCn2, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockUnspecified)
                If mRs10.RecordCount = 0 Then
                    mRs10.Close()
                    Return 1
                Else
                    mRs10.Close()
                End If
            Case 1
                strSQL = "SELECT * FROM TDB_サンプル番号 "
                mRs11.Open(strSQL, mCn4, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockUnspecified)
                If mRs11.RecordCount = 0 Then
                    mRs11.Close()
                    Return 1
                Else
                    mRs11.Close()
                End If
            Case 2
                strSQL = "SELECT * FROM TDJ_サンプル番号 "
                mRs111.Open(strSQL, mCn6, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockUnspecified)
                If mRs111.RecordCount = 0 Then
                    mRs111.Close()
                    Return 1
                Else
                    mRs111.Close()
                End If
            Case 3
                strSQL = "SELECT * FROM TDO_サンプル番号 "
                mRs211.Open(strSQL, mCn8, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockUnspecified)
                If mRs211.RecordCount = 0 Then
                    mRs211.Close()
                    Return 1
                Else
                    mRs211.Close()
                End If
        End Select
    End Function

    ''' <summary>
    ''' Repeats the 1–120 measurement-time rule as the value changes and refreshes the summary only
    ''' when the value is acceptable. A non-numeric value gets the digits-only message instead of
    ''' the range message.
    ''' </summary>
    Private Sub txtSokuteitm_ValueChanged(sender As Object, e As EventArgs) Handles txtSokuteitm.ValueChanged

        Dim strMsg As String

        If IsNumeric(Me.txtSokuteitm.Value) = False Then
            Me.Enabled = False
            strMsg = "数字項目以外受け付けません。"
            Call setMessage(1, strMsg)
            Me.Enabled = True
            Exit Sub
        Else
            If CLng(Me.txtSokuteitm.Value) < 1 Or 120 < CLng(Me.txtSokuteitm.Value) Then
                Me.Enabled = False
                strMsg = "測定時間の入力値が誤っています。"
                Call setMessage(1, strMsg)
                Me.Enabled = True
                Exit Sub
            End If
        End If
        dspSokutei()
    End Sub

    ''' <summary>
    ''' Applies the same pattern as the time handler to the grain count, with the range 1 to 2000.
    ''' </summary>
    Private Sub txtTubust_ValueChanged(sender As Object, e As EventArgs) Handles txtTubust.ValueChanged

        Dim strMsg As String

        If IsNumeric(Me.txtTubust.Value) = False Then
            Me.Enabled = False
            strMsg = "数字項目以外受け付けません。"
            Call setMessage(1, strMsg)
            Me.Enabled = True
            Exit Sub
        Else
            If CLng(Me.txtTubust.Value) < 1 Or 2000 < CLng(Me.txtTubust.Value) Then
                Me.Enabled = False
                strMsg = "粒数測定の入力値が誤っています。"
                Call setMessage(1, strMsg)
                Me.Enabled = True
                Exit Sub
            End If
        End If
        dspSokutei()
    End Sub

    Private Sub chkAtumi_Click(sender As Object, e As EventArgs) Handles chkAtumi.Click
        dspSokutei()
    End Sub

    Private Sub chkUra_Click(sender As Object, e As EventArgs) Handles chkUra.Click
        dspSokutei()
    End Sub


    ''' <summary>
    ''' Every mode button checks both the time and the grain count, whichever mode is picked, so
    ''' switching modes is refused while either value is out of range.
    ''' </summary>
    Private Sub optSmode_Click(sender As Object, e As EventArgs) Handles optSmode_0.Click, optSmode_1.Click, optSmode_2.Click

        Dim strMsg As String

        If IsNumeric(Me.txtSokuteitm.Value) = False Then
            Me.Enabled = False
            strMsg = "数字項目以外受け付けません。"
            Call setMessage(1, strMsg)
            Me.Enabled = True
            Exit Sub
        Else
            If CLng(Me.txtSokuteitm.Value) < 1 Or 120 < CLng(Me.txtSokuteitm.Value) Then
                Me.Enabled = False
                strMsg = "測定時間の入力値が誤っています。"
                Call setMessage(1, strMsg)
                Me.Enabled = True
                Exit Sub
            End If
        End If

        If IsNumeric(txtTubust.Value) = False Then
            Me.Enabled = False
            strMsg = "数字項目以外受け付けません。"
            Call setMessage(1, strMsg)
            Me.Enabled = True
            Exit Sub
        Else
            If CLng(txtTubust.Value) < 1 Or 2000 < CLng(txtTubust.Value) Then
                Me.Enabled = False
                strMsg = "粒数測定の入力値が誤っています。"
                Call setMessage(1, strMsg)
                Me.Enabled = True
                Exit Sub
            End If
        End If

        dspSokutei()

    End Sub

    '***  DNAのNull空チェック  ****
    Private Function chkDNANyuryokuChk(ByRef blnDNAUpFlg As Boolean) As Boolean

        Dim str測定No As String, str品種CD As Integer

        '計測済みをチェック (TRUE:済 FULSE:未）

        '存在するものとする。
        blnDNAUpFlg = False
        Return True
    End Function

    Private Sub chkDoukatu_Click(sender As Object, e As EventArgs) Handles chkDoukatu.Click
        dspSokutei()
    End Sub

    Private Sub chkOmote_Click(sender As Object, e As EventArgs) Handles chkOmote.Click
        dspSokutei()

    End Sub

    Private Sub chkOmote2_Click(sender As Object, e As EventArgs) Handles chkOmote2.Click
        dspSokutei()
    End Sub

    ''' <summary>
    ''' Rebuilds the summary in SSPanel3 from the mode buttons and the checkboxes, and does nothing
    ''' while intFlg is 0. After the labels are set it calls updSyoki.
    ''' </summary>
    Private Sub dspSokutei()

        If intFlg = 0 Then Exit Sub

        Dim a As Integer

        lblSokutei_h_0.Text = "測定モード"
        ' The mode checks are independent Ifs, not ElseIf, so the last checked mode button sets
        ' the labels. Only the timed and count modes show lblSokutei_h_11.
        If optSmode_0.Checked = True Then
            lblSokutei_h_1.Text = "測定時間"
            lblSokutei_h_2.Text = txtSokuteitm.Value & "秒"
            lblSokutei_h_11.Visible = True
        End If
        If optSmode_1.Checked = True Then
            lblSokutei_h_1.Text = "粒数測定"
            lblSokutei_h_2.Text = txtTubust.Value & "粒"
            lblSokutei_h_11.Visible = True
        End If
        If optSmode_2.Checked = True Then
            lblSokutei_h_1.Text = "全粒測定"
            lblSokutei_h_2.Text = ""
            lblSokutei_h_11.Visible = False
        End If
        ' Labels 4 to 9 are cleared first so that items from a previous call do not stay behind
        ' when fewer boxes are now checked.
        lblSokutei_h_4.Text = ""
        lblSokutei_h_5.Text = ""
        lblSokutei_h_6.Text = ""
        lblSokutei_h_7.Text = ""
        lblSokutei_h_8.Text = ""
        lblSokutei_h_9.Text = ""
        lblSokutei_h_3.Text = "受信項目"
        ' a is the next free label number. Each checked item takes the next label in a fixed
        ' order. For example, with only the front-reflection and thickness boxes checked, label 4
        ' gets 表反射 and label 5 gets 厚み. At most five boxes fill labels 4 to 8.
        a = 4
        If chkOmote.Checked = True Then
            ' Controls are looked up by name, and the WinForms string indexer ignores case, so the
            ' lower-case key still finds lblSokutei_h_N.
            CType(SSPanel3.Controls("lblsokutei_h_" & CStr(a)), Label).Text = "表反射"
            a = a + 1
        End If
        If chkOmote2.Checked = True Then
            CType(SSPanel3.Controls("lblsokutei_h_" & CStr(a)), Label).Text = "表透過"
            a = a + 1
        End If
        If chkDoukatu.Checked = True Then
            CType(SSPanel3.Controls("lblsokutei_h_" & CStr(a)), Label).Text = "胴割強調"
            a = a + 1
        End If
        If chkAtumi.Checked = True Then
            CType(SSPanel3.Controls("lblsokutei_h_" & CStr(a)), Label).Text = "厚み"
            a = a + 1
        End If
        If chkUra.Checked = True Then
            CType(SSPanel3.Controls("lblsokutei_h_" & CStr(a)), Label).Text = "裏"
            a = a + 1
        End If
        ' The feature-data note always goes to label 9, whatever a has reached.
        If blnToku = True Then
            lblSokutei_h_9.Text = "特徴量受信有"
            a = a + 1
        End If

        updSyoki()

    End Sub

    ''' <summary>
    ''' Handles four search buttons, each tied to one code box, one combo and one MenuData array.
    ''' Each finds the first entry in use whose code equals the typed code and selects that index in
    ''' the combo. The combo's SelectedIndexChanged handler then fills in the name and code.
    ''' </summary>
    Private Sub cmdKensaku1_Click(sender As Object, e As EventArgs) Handles cmdKensaku1_0.Click, cmdKensaku1_1.Click, cmdKensaku1_2.Click, cmdKensaku1_3.Click

        Dim KoumokuO As GrapeCity.Win.Buttons.GcShapeButton = CType(sender, GrapeCity.Win.Buttons.GcShapeButton)

        Dim strMsg As String, i As Long

        Select Case KoumokuO.Name

            Case "cmdKensaku1_0"
                ' IsNumeric is False for empty text, so a blank box gets the error here. The later
                ' non-empty test is therefore always true once this point is passed.
                If IsNumeric(txtKoumoku1_0.Text) = False Then
                    Me.Enabled = False
                    strMsg = "入力値が誤っています。"
                    Call setMessage(1, strMsg)
                    Me.Enabled = True
                    Exit Sub
                End If
                ' The array index is used directly as the combo index, so the combo items must be
                ' in the same order as MenuData3. When intRsw3 is not 0, no lookup happens. If no
                ' entry matches, the selection stays as it was.
                If txtKoumoku1_0.Text <> "" And intRsw3 = 0 Then

                    For i = 0 To UBound(MenuData3)
                        If CDbl(txtKoumoku1_0.Text) = MenuData3(i).lngCode And MenuData3(i).blnsiyou = True Then
                            cmbKoumoku1_0.SelectedIndex = CInt(i)
                            Exit For
                        End If
                    Next
                End If

                ' When blnJiyuuRendou is set, the code typed for item 1 is also searched in the
                ' other three arrays. Each of those lookups is skipped when its own intRsw flag is
                ' not 0.
                If blnJiyuuRendou = True Then

                    If intRsw4 = 0 Then
                        For i = 0 To UBound(MenuData4)
                            If CDbl(txtKoumoku1_0.Text) = MenuData4(i).lngCode And MenuData4(i).blnsiyou = True Then
                                cmbKoumoku2_0.SelectedIndex = CInt(i)
                                Exit For
                            End If
                        Next
                    End If

                    If intRsw5 = 0 Then
                        For i = 0 To UBound(MenuData5)
                            If CDbl(txtKoumoku1_0.Text) = MenuData5(i).lngCode And MenuData5(i).blnsiyou = True Then
                                cmbKoumoku3_0.SelectedIndex = CInt(i)
                                Exit For
                            End If
                        Next
                    End If

                    If intRsw6 = 0 Then
                        For i = 0 To UBound(MenuData6)
                            ' MenuData6 codes are compared with the text as typed, without CDbl.
                            ' For the same reason, the item-4 handler stores its code in a string
                            ' field.
                            If txtKoumoku1_0.Text = MenuData6(i).lngCode And MenuData6(i).blnsiyou = True Then
                                cmbKoumoku4_0.SelectedIndex = CInt(i)
                                Exit For
                            End If
                        Next
                    End If

                End If
            Case "cmdKensaku1_1"
                If IsNumeric(txtKoumoku2_0.Text) = False Then
                    Me.Enabled = False
                    strMsg = "入力値が誤っています。"
                    Call setMessage(1, strMsg)
                    Me.Enabled = True
                    Exit Sub
                End If
                If txtKoumoku2_0.Text <> "" And intRsw4 = 0 Then
                    For i = 0 To UBound(MenuData4)
                        If CDbl(txtKoumoku2_0.Text) = MenuData4(i).lngCode And MenuData4(i).blnsiyou = True Then
                            cmbKoumoku2_0.SelectedIndex = CInt(i)
                            Exit For
                        End If
                    Next
                End If
            Case "cmdKensaku1_2"
                If IsNumeric(txtKoumoku3_0.Text) = False Then
                    Me.Enabled = False
                    strMsg = "入力値が誤っています。"
                    Call setMessage(1, strMsg)
                    Me.Enabled = True
                    Exit Sub
                End If
                If txtKoumoku3_0.Text <> "" And intRsw5 = 0 Then
                    For i = 0 To UBound(MenuData5)
                        If CDbl(txtKoumoku3_0.Text) = MenuData5(i).lngCode And MenuData5(i).blnsiyou = True Then
                            cmbKoumoku3_0.SelectedIndex = CInt(i)
                            Exit For
                        End If
                    Next
                End If
            Case "cmdKensaku1_3"
                If IsNumeric(txtKoumoku4_0.Text) = False Then
                    Me.Enabled = False
                    strMsg = "入力値が誤っています。"
                    Call setMessage(1, strMsg)
                    Me.Enabled = True
                    Exit Sub
                End If
                If txtKoumoku4_0.Text <> "" And intRsw6 = 0 Then
                    For i = 0 To UBound(MenuData6)
                        If txtKoumoku4_0.Text = MenuData6(i).lngCode And MenuData6(i).blnsiyou = True Then
                            cmbKoumoku4_0.SelectedIndex = CInt(i)
                            Exit For
                        End If
                    Next
                End If
        End Select
    End Sub

    ''' <summary>
    ''' An index outside MenuData3, such as -1 when the selection is cleared, changes nothing.
    ''' Otherwise the combo shows the name, the text box shows the code, and lngJiyuucode21 keeps
    ''' the code for later use.
    ''' </summary>
    Private Sub cmbKoumoku1_Click(sender As Object, e As EventArgs) Handles cmbKoumoku1_0.SelectedIndexChanged

        Dim idx As Integer

        idx = cmbKoumoku1_0.SelectedIndex

        If UBound(MenuData3) >= idx And idx >= 0 Then
            cmbKoumoku1_0.Text = MenuData3(idx).strMeisyou
            txtKoumoku1_0.Text = MenuData3(idx).lngCode
            lngJiyuucode21 = MenuData3(idx).lngCode
        End If
    End Sub

    ''' <summary>
    ''' Works like the item-1 handler, using MenuData4 and lngJiyuucode22.
    ''' </summary>
    Private Sub cmbKoumoku2_Click(sender As Object, e As EventArgs) Handles cmbKoumoku2_0.SelectedIndexChanged

        Dim idx As Integer

        idx = cmbKoumoku2_0.SelectedIndex

        If UBound(MenuData4) >= idx And idx >= 0 Then
            cmbKoumoku2_0.Text = MenuData4(idx).strMeisyou
            txtKoumoku2_0.Text = MenuData4(idx).lngCode
            lngJiyuucode22 = MenuData4(idx).lngCode
        End If
    End Sub
    ''' <summary>
    ''' Works like the item-1 handler, using MenuData5 and lngJiyuucode23.
    ''' </summary>
    Private Sub cmbKoumoku3_Click(sender As Object, e As EventArgs) Handles cmbKoumoku3_0.SelectedIndexChanged

        Dim idx As Integer

        idx = cmbKoumoku3_0.SelectedIndex

        If UBound(MenuData5) >= idx And idx >= 0 Then
            cmbKoumoku3_0.Text = MenuData5(idx).strMeisyou
            txtKoumoku3_0.Text = MenuData5(idx).lngCode
            lngJiyuucode23 = MenuData5(idx).lngCode
        End If
    End Sub
    Private Sub txtNensan_0_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtNensan_0.KeyPress

        ' The character returned by Proc_Input_Number_Only replaces the typed key before the text
        ' box receives it.
        e.KeyChar = Module_Panda.Proc_Input_Number_Only(e.KeyChar)

    End Sub


    Private Sub txtUketukecd_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtUketukecd.KeyPress

        e.KeyChar = Module_Panda.Proc_Input_Number_Only(e.KeyChar)

    End Sub

    ''' <summary>
    ''' Left-pads the acceptance code with zeros to 12 characters when focus leaves the box. For
    ''' example, "345" becomes "000000000345". A 14-digit entry keeps only its rightmost 12 digits.
    ''' Blank text is left as it is.
    ''' </summary>
    Private Sub txtUketukecd_Validated(sender As Object, e As EventArgs) Handles txtUketukecd.Validated

        Dim strData As String
        Dim strFormat As String
        strFormat = New String("0"c, 12)

        If Trim(txtUketukecd.Text) = "" Then
            Exit Sub
        End If

        strData = Strings.Right(strFormat & Trim(txtUketukecd.Text), 12)
        txtUketukecd.Text = strData

    End Sub

    ''' <summary>
    ''' Updates the four distribution titles, then reloads and redraws the graphs for the current
    ''' cmdsw1. Drawing happens only when the getGraph routine returns 0. For cmdsw1 = 3 only the
    ''' titles change.
    ''' </summary>
    Private Sub optSeiryu_Click(sender As Object, e As EventArgs) Handles optSeiryu.Click, optZenryu.Click

        Dim tmpOP As GrapeCity.Win.Buttons.GcRadioButton = CType(sender, GrapeCity.Win.Buttons.GcRadioButton)

        Call fnc_GTitleUpdate()

        Select Case cmdsw1
            Case 0
                If getGraphW() = 0 Then
                    dspGraphW()
                End If
            Case 1
                If getGraphB() = 0 Then
                    dspGraphB()
                End If
            Case 2
                If getGraphJ() = 0 Then
                    dspGraphJ()
                End If
            Case 3
        End Select
    End Sub

    ''' <summary>
    ''' Besides the code sync done by the other combo handlers, this one splits a name longer than
    ''' 10 characters across two combos. A 14-character name shows its first 10 characters here and
    ''' the last 4 in cmbKoumoku4_2_0. The second combo becomes visible only when blnhkoumoku4 is
    ''' set.
    ''' </summary>
    Private Sub cmbKoumoku4_0_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbKoumoku4_0.SelectedIndexChanged

        Dim strTemp, strTemp2 As String
        Dim idx As Integer

        idx = cmbKoumoku4_0.SelectedIndex

        If UBound(MenuData6) >= idx And idx >= 0 Then
            cmbKoumoku4_0.Text = MenuData6(idx).strMeisyou
            txtKoumoku4_0.Text = MenuData6(idx).lngCode
            strJiyuucode24 = MenuData6(idx).lngCode
        End If

        ' The split runs even when the index was out of range, and then uses whatever text the
        ' combo already holds.
        strTemp = cmbKoumoku4_0.Text
        If cmbKoumoku4_0.Text.Length > 10 Then
            cmbKoumoku4_0.Text = Mid(strTemp, 1, 10)
            cmbKoumoku4_2_0.Text = Mid(strTemp, 11)
            If blnhkoumoku4 = True Then cmbKoumoku4_2_0.Visible = True
        Else
            cmbKoumoku4_2_0.Text = ""
            cmbKoumoku4_2_0.Visible = False
        End If

    End Sub

    ''' <summary>
    ''' Both options are made visible whichever tab is selected.
    ''' </summary>
    Private Sub SSActiveTabs3_SelectedIndexChanged(sender As Object, e As EventArgs) Handles SSActiveTabs3.SelectedIndexChanged
        Dim sTab As GrapeCity.Win.Containers.GcTabControl = CType(sender, GrapeCity.Win.Containers.GcTabControl)
        Dim blnFlg As Boolean
        blnFlg = True
        optSeiryu.Visible = blnFlg
        optZenryu.Visible = blnFlg
    End Sub
    ''' <summary>
    ''' Select Case True takes the first checked option. For example, optSeiryu with cmdsw1 = 0
    ''' gives "完全粒 長さ分布". If neither option is checked, the prefix is empty and each title starts
    ''' with a space.
    ''' </summary>
    Private Sub fnc_GTitleUpdate()
        Dim strGtype As String = ""
        Select Case True
            Case optSeiryu.Checked
                Select Case cmdsw1
                    Case 0
                        strGtype = "完全粒"
                    Case 1, 2, 3
                        strGtype = "整粒"
                End Select
            Case optZenryu.Checked
                strGtype = "全粒"
        End Select
        lblNagasabunpu.Text = strGtype & " 長さ分布"
        lblHababunpu.Text = strGtype & " 幅分布"
        lblAtumibunpu.Text = strGtype & " 厚み分布"
        lblHakudobunpu.Text = strGtype & " 白度分布"

    End Sub
    ''' <summary>
    ''' Shows the batch dialog modally and disposes it. It then closes the detail recordset for the
    ''' current mode if open (State 0 is closed) before the detail and graph reload. Mode 3 has no
    ''' graph step.
    ''' </summary>
    Private Sub optSokutei2_Click(sender As Object, e As EventArgs) Handles optSokutei2.Click

        Form_Ikkatu.ShowDialog(Me)
        Form_Ikkatu.Dispose()
        GC.Collect()

        Select Case cmdsw1
            Case 0
                If mRs2.State <> 0 Then
                    mRs2.Close()
                End If
                If getMeisaiW() = 0 Then
                    dspMeisaiW()
                End If
                If getGraphW() = 0 Then
                    dspGraphW()
                End If
            Case 1
                If mRs4.State <> 0 Then
                    mRs4.Close()
                End If
                If getMeisaiB() = 0 Then
                    dspMeisaiB()
                End If
                If getGraphB() = 0 Then
                    dspGraphB()
                End If
            Case 2
                If mRs104.State <> 0 Then
                    mRs104.Close()
                End If
                If getMeisaiJ() = 0 Then
                    dspMeisaiJ()
                End If
                If getGraphJ() = 0 Then
                    dspGraphJ()
                End If
            Case 3
                If mRs204.State <> 0 Then
                    mRs204.Close()
                End If
                If getMeisaiO() = 0 Then
                    dspMeisaiO()
                End If
        End Select

        dspMaster()
        ' Puts the selection back on optSokutei1 once the dialog work is finished.
        optSokutei1.Checked = True

    End Sub
    Private Sub Ssokuteibutton_Click(sender As Object, e As EventArgs) Handles Ssokuteibutton.Click

        Ssokutei()
    End Sub
    ''' <summary>
    ''' Runs a measurement. Each guard that fails restores the cursor, clears blnSsokutei and calls
    ''' fncLockUnlock(True, 1) before leaving. Any exception in the sequence is caught, takes the
    ''' same cleanup and shows ex.Message.
    ''' </summary>
    Sub Ssokutei()

        Dim strMsg As String
        Dim syok As Class_Syokumi

        syok = New Class_Syokumi

        Try

            ' The screen is locked and blnSsokutei is set before any check, so every early exit
            ' below must undo both.
            Call fncLockUnlock(False, 2)
            blnSsokutei = True
            Gamen = "測定"
            Call Check_USBKEY()


            Me.Cursor = Cursors.WaitCursor
            If CheckRecordNull() = True Then
                Me.Cursor = Cursors.Default
                MessageBox.Show("レコードがありません。測定レコードを作成してください")
                blnSsokutei = False
                Call fncLockUnlock(True, 1)
                Exit Sub
            End If

            Dim chkcnt As Integer
            ' chkNyuryoku1 shows its own message, so this only needs to stop on a non-zero result.
            chkcnt = chkNyuryoku1()
            If chkcnt <> 0 Then
                Me.Cursor = Cursors.Default
                blnSsokutei = False
                Call fncLockUnlock(True, 1)
                Exit Sub
            End If

            Dim chkcnt2 As Integer
            ' An empty sample-number table for the current mode stops the run without a message
            ' from this routine.
            chkcnt2 = chkNyuryoku2()
            If chkcnt2 <> 0 Then
                Me.Cursor = Cursors.Default
                blnSsokutei = False
                Call fncLockUnlock(True, 1)
                Exit Sub
            End If

            'チェック
            Dim blnDNAFlg2 As Boolean = False
            If chkDNANyuryokuChk(blnDNAFlg2) = False Then
                Me.Cursor = Cursors.Default
                blnSsokutei = False
                Call fncLockUnlock(True, 1)
                Exit Sub
            End If

            ' All input checks run before updSyoki and the updDataX writes, so a rejected input
            ' leaves the stored records untouched.
            ' A non-empty txtS測定No means a result already exists. The question is asked before
            ' updSyoki and updDataX, so declining leaves the stored records untouched.
            If txtS測定No <> "" Then
                strMsg = "測定結果が存在します。" & vbCrLf & "上書きしますか？"
                ' setMessage(2, ...) returns False when the user declines the overwrite.
                If setMessage(2, strMsg) = False Then
                    Me.Cursor = Cursors.Default
                    blnSsokutei = False
                    Call fncLockUnlock(True, 1)
                    Exit Sub
                End If
            End If

            Call updSyoki()

            ' The DNA flag from chkDNANyuryokuChk is passed to the save routine for the current
            ' mode.
            Select Case cmdsw1
                Case 0
                    Call updDataW(blnDNAFlg2)
                Case 1
                    Call updDataB(blnDNAFlg2)
                Case 2
                    Call updDataJ(blnDNAFlg2)
                Case 3
                    Call updDataO(blnDNAFlg2)
            End Select

            Call getSyokiti()

            ' The four code boxes are cleared after saving. Their combos and the stored
            ' lngJiyuucode values are not changed here.
            txtKoumoku1_0.Text = ""
            txtKoumoku2_0.Text = ""
            txtKoumoku3_0.Text = ""
            txtKoumoku4_0.Text = ""


            syok.m_nSoftNo = SOFTNO
            ' CInt throws on a non-numeric sample number. The Catch block then restores the
            ' screen, and Form_SokuteiS is not opened.
            syok.m_nSampleNo = CInt(txtSampleno.Text)

            Form_SokuteiS.m_objSyokumi = syok




            ' The form is shown modeless with this form as owner, so Ssokutei returns at once
            ' without unlocking the screen.
            Form_SokuteiS.Show(Me)

        Catch ex As Exception
            Me.Cursor = Cursors.Default
            blnSsokutei = False
            Call fncLockUnlock(True, 1)
            setErrMessage(1, ex.Message)
            Exit Sub

        End Try

    End Sub
    Private Sub Shaishutubutton_Click(sender As Object, e As EventArgs) Handles Shaishutubutton.Click
        Shaishutu()
    End Sub
    ''' <summary>
    ''' Shows the discharge message, then calls Discharge and Discharge_Stop in turn on a new
    ''' Class_Syokumi. An exception from any step is shown as an error message.
    ''' </summary>
    Private Sub Shaishutu()

        Dim syok As Class_Syokumi

        Try
            syok = New Class_Syokumi
            setMessage(3, "粒食味計の排出を行います。")
            syok.Discharge()
            syok.Discharge_Stop()
        Catch ex As Exception
            setErrMessage(1, ex.Message)
        End Try
    End Sub

End Class
