' Starts a measurement for the record on screen and restores the screen after a measurement ends,
' with cmdsw1 (0 to 3) choosing which record set, key pair and routines are used. KokuryuSokutei
' locks the screen, runs the input checks, writes the record, fills a Class_Sokutei with the
' record keys and options and opens Form_Sokutei without waiting for it. The flags blnKsokutei and
' blnSsokutei mark running measurements, and fncLockUnlock re-enables the tabs and ribbon buttons
' only when both are false. The two UnLock procedures reload the list, move back to the record
' whose keys were saved in the svKey pair, clear their flag and then unlock. The file also hides
' Form_Main when this form appears and passes paint events to drawing routines.
Option Strict Off
Option Explicit On
Imports S001.Class_CheckFiles
Imports S001.Class_LAN
Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.CellType

Partial Public Class frmS001
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Enabled and disabled with the other tab controls in fncLockUnlock.
    ''' </summary>
    Private WithEvents SSActiveTabs1 As GrapeCity.Win.Containers.GcTabControl

    'ローカル変数宣言
    'パブリック変数宣言
    
    Public Sub UnLock_Syokumi_Proc()

        ' When m_bCancelS is set, no reload happens and only a console trace is written, but
        ' blnSsokutei is still cleared and an unlock attempted below.
        If m_bCancelS Then

            Console.WriteLine("Here3")

        Else
            Select Case cmdsw1
                Case 0
                    ' mRs2 is read again by the search loop after getMeisaiW, so getMeisaiW must
                    ' leave it open on the reloaded list.
                    mRs2.Close()
                    Dim lngSvalue1 As Integer
                    Dim lngSvalue2 As Integer
                    ' The keys of the record on screen are saved because the loop below overwrites
                    ' svKey1 and svKey2 with each record it passes.
                    lngSvalue1 = svKey1
                    lngSvalue2 = svKey2
                    ' The search runs only when getMeisaiW returns 0; otherwise the saved keys are
                    ' just put back.
                    If getMeisaiW() = 0 Then
                        ' Checks at most lngWcount records. Each pass compares the saved keys with
                        ' the current svKey pair and shows the record on a match, or moves on and
                        ' reads the next record's keys. Example: if the saved record is third, two
                        ' MoveNext calls run before dspMeisaiW. If nothing matches, no record is
                        ' shown.
                        For i = 1 To lngWcount
                            If lngSvalue1 = svKey1 And lngSvalue2 = svKey2 Then
                                dspMeisaiW()
                                Exit For
                            Else
                                mRs2.MoveNext()
                                svKey1 = mRs2("TDW_Main.ソフトNo").Value
                                svKey2 = mRs2("TDW_Main.サンプルNo").Value
                            End If
                        Next
                    End If
                    ' Restores the keys the loop changed, so later code sees the record that was
                    ' on screen.
                    svKey1 = lngSvalue1
                    svKey2 = lngSvalue2
                ' Same reload and search as case 0, using mRs4, getMeisaiB, lngBcount and the
                ' svKey3/svKey4 pair.
                Case 1
                    mRs4.Close()
                    Dim lngSvalue3 As Integer
                    Dim lngSvalue4 As Integer
                    lngSvalue3 = svKey3
                    lngSvalue4 = svKey4
                    If getMeisaiB() = 0 Then
                        For i = 1 To lngBcount
                            If lngSvalue3 = svKey3 And lngSvalue4 = svKey4 Then
                                dspMeisaiB()
                                Exit For
                            Else
                                mRs4.MoveNext()
                                svKey3 = mRs4("TDB_Main.ソフトNo").Value
                                svKey4 = mRs4("TDB_Main.サンプルNo").Value
                            End If
                        Next
                    End If
                    svKey3 = lngSvalue3
                    svKey4 = lngSvalue4
                ' Same pattern with mRs104, getMeisaiJ, lngJcount and the svKey5/svKey6 pair.
                Case 2
                    mRs104.Close()
                    Dim lngSvalue5 As Integer
                    Dim lngSvalue6 As Integer
                    lngSvalue5 = svKey5
                    lngSvalue6 = svKey6
                    If getMeisaiJ() = 0 Then
                        For i = 1 To lngJcount
                            If lngSvalue5 = svKey5 And lngSvalue6 = svKey6 Then
                                dspMeisaiJ()
                                Exit For
                            Else
                                mRs104.MoveNext()
                                svKey5 = mRs104("TDJ_Main.ソフトNo").Value
                                svKey6 = mRs104("TDJ_Main.サンプルNo").Value
                            End If
                        Next
                    End If
                    svKey5 = lngSvalue5
                    svKey6 = lngSvalue6
                ' Same pattern with mRs204, getMeisaiO, lngOcount and the svKey7/svKey8 pair.
                Case 3
                    mRs204.Close()
                    Dim lngSvalue7 As Integer
                    Dim lngSvalue8 As Integer
                    lngSvalue7 = svKey7
                    lngSvalue8 = svKey8
                    If getMeisaiO() = 0 Then
                        For i = 1 To lngOcount
                            If lngSvalue7 = svKey7 And lngSvalue8 = svKey8 Then
                                dspMeisaiO()
                                Exit For
                            Else
                                mRs204.MoveNext()
                                svKey7 = mRs204("TDO_Main.ソフトNo").Value
                                svKey8 = mRs204("TDO_Main.サンプルNo").Value
                            End If
                        Next
                    End If
                    svKey7 = lngSvalue7
                    svKey8 = lngSvalue8
            End Select
        End If

        ' This flag must be cleared before fncLockUnlock, whose guard leaves the controls disabled
        ' while it is set.
        blnSsokutei = False

        Call fncLockUnlock(True, 2)

        Me.Cursor = Cursors.Default

    End Sub

    Private Sub SSRibbon1_1_Click(sender As Object, e As EventArgs) Handles SSRibbon1_1.Click
        ' The ribbon button's only action is starting the measurement.
        Call KokuryuSokutei()
    End Sub
    ''' <summary>
    ''' Fills a Class_Sokutei from the current record and options and opens Form_Sokutei. Every exit
    ''' before that point clears blnKsokutei and asks fncLockUnlock to unlock.
    ''' </summary>
    Public Sub KokuryuSokutei()

        Dim strCaption As String

        Dim obj1 As New Class_Sokutei
        Dim blnDNA As Boolean
        Try

            Call Class_LAN.Communication_CheckExistLAN()

            ' Disabling is never blocked by fncLockUnlock's guard, so the screen is locked before
            ' any check runs.
            Call fncLockUnlock(False, 1)

            ' Set right after locking. Each early exit clears it before calling
            ' fncLockUnlock(True, 1), because the unlock is skipped while it is still set.
            blnKsokutei = True

            Gamen = "測定"

            '認証を行う
            Call Module_USBKey.Check_USBKEY()

            '-----------------
            Me.Cursor = Cursors.WaitCursor
            '-----------------

            If CheckRecordNull() Then
                Me.Cursor = Cursors.Default
                MessageBox.Show("レコードがありません。測定レコード作成を行ってください。")
                blnKsokutei = False
                Call fncLockUnlock(True, 1)
                Exit Sub
            End If

            ' A nonzero result from either input check stops the start. This method shows no
            ' message for it and leaves the hand cursor set.
            If chkNyuryoku1() <> 0 Then
                Me.Cursor = Cursors.Hand
                blnKsokutei = False
                Call fncLockUnlock(True, 1)
                Exit Sub
            End If

            If chkNyuryoku2() <> 0 Then
                Me.Cursor = Cursors.Hand
                blnKsokutei = False
                Call fncLockUnlock(True, 1)
                Exit Sub
            End If

            ' Starts False and is passed to chkDNANyuryokuChk, then handed to the updData routine
            ' below.
            blnDNA = False
            'DNA入力チェック
            If chkDNANyuryokuChk(blnDNA) = False Then
                Me.Cursor = Cursors.Hand
                blnKsokutei = False
                Call fncLockUnlock(True, 1)
                Exit Sub
            End If
        
            ' These writes happen before the overwrite question below, so answering no still
            ' leaves them in place.
            Call updSyoki()

            Select Case cmdsw1
                Case 0
                    Call updDataW(blnDNA)
                Case 1
                    Call updDataB(blnDNA)
                Case 2
                    Call updDataJ(blnDNA)
                Case 3
                    Call updDataO(blnDNA)
            End Select

            ' Reloads values, then clears the four item text boxes.
            Call getSyokiti()
            txtKoumoku1_0.Text = ""
            txtKoumoku2_0.Text = ""
            txtKoumoku3_0.Text = ""
            txtKoumoku4_0.Text = ""

            Select Case cmdsw1
                Case 0
                    ' Val gives 0 for text that does not begin with a number, so only a nonzero
                    ' stored result asks for overwrite. The field index differs by type: 13 here,
                    ' 10 for case 1 and 19 for case 2.
                    If Val(txtWDbunrui(13)) <> 0 Then
                        strCaption = "測定結果が存在します。" & vbNewLine & "上書きしますか？"
                        If setMessage(2, strCaption) = False Then
                            Me.Cursor = Cursors.Default
                            blnKsokutei = False
                            Call fncLockUnlock(True, 1)
                            Exit Sub
                        End If
                    End If
                    ' The type code passed on is 1 for cmdsw1 0, 0 for cmdsw1 1 and 2 for cmdsw1
                    ' 2.
                    obj1.m_nRiceMode = 1
                    obj1.m_nSoftNo = svKey1
                    obj1.m_nSampleNo = svKey2
                    ' Mode 1 sends the time from txtSokuteitm, mode 2 sends the count from
                    ' txtTubust, and mode 3 sends neither.
                    If optSmode_0.Checked = True Then
                        obj1.m_nSokuteiMode = 1
                        obj1.m_nSokuteiTime = CLng(txtSokuteitm.Value)
                    ElseIf optSmode_1.Checked = True Then
                        obj1.m_nSokuteiMode = 2
                        obj1.m_nSokuteiKazu = CLng(txtTubust.Value)
                    Else
                        obj1.m_nSokuteiMode = 3
                    End If

                    ' With Option Strict Off, Checked is compared with 0 as a number, so an
                    ' unchecked box gives False and a checked one gives True.
                    obj1.m_bSokuteiGazou1 = IIf(chkOmote.Checked = 0, False, True)
                    obj1.m_bSokuteiGazou3 = IIf(chkOmote2.Checked = 0, False, True)
                    obj1.m_bSokuteiGazou2 = IIf(chkDoukatu.Checked = 0, False, True)
                    obj1.m_bSokuteiGazou4 = IIf(chkAtumi.Checked = 0, False, True)
                    obj1.m_bSokuteiGazou5 = IIf(chkUra.Checked = 0, False, True)
                Case 1
                    If Val(txtBDbunrui(10)) <> 0 Then
                        strCaption = "測定結果が存在します。" & vbNewLine & "上書きしますか？"
                        If setMessage(2, strCaption) = False Then
                            Me.Cursor = Cursors.Default
                            blnKsokutei = False
                            Call fncLockUnlock(True, 1)
                            Exit Sub
                        End If
                    End If
                    ' Cases 1 and 2 call the updData routine again after the overwrite question,
                    ' while case 0 does not.
                    Call updDataB(blnDNA)
                    obj1.m_nRiceMode = 0
                    obj1.m_nSoftNo = svKey3
                    obj1.m_nSampleNo = svKey4
                    If optSmode_0.Checked = True Then
                        obj1.m_nSokuteiMode = 1
                        obj1.m_nSokuteiTime = CLng(txtSokuteitm.Value)
                    ElseIf optSmode_1.Checked = True Then
                        obj1.m_nSokuteiMode = 2
                        obj1.m_nSokuteiKazu = CLng(txtTubust.Value)
                    Else
                        obj1.m_nSokuteiMode = 3
                    End If
                    obj1.m_bSokuteiGazou1 = IIf(chkOmote.Checked = 0, False, True)
                    obj1.m_bSokuteiGazou3 = IIf(chkOmote2.Checked = 0, False, True)
                    obj1.m_bSokuteiGazou2 = IIf(chkDoukatu.Checked = 0, False, True)
                    obj1.m_bSokuteiGazou4 = IIf(chkAtumi.Checked = 0, False, True)
                    obj1.m_bSokuteiGazou5 = IIf(chkUra.Checked = 0, False, True)
                Case 2
                    If Val(txtJDbunrui(19)) <> 0 Then
                        strCaption = "測定結果が存在します。" & vbNewLine & "上書きしますか？"
                        If setMessage(2, strCaption) = False Then
                            Me.Cursor = Cursors.Default
                            blnKsokutei = False
                            Call fncLockUnlock(True, 1)
                            Exit Sub

                        End If
                    End If
                    Call updDataJ(blnDNA)
                    obj1.m_nRiceMode = 2
                    obj1.m_nSoftNo = svKey5
                    obj1.m_nSampleNo = svKey6
                    If optSmode_0.Checked = True Then
                        obj1.m_nSokuteiMode = 1
                        obj1.m_nSokuteiTime = CLng(txtSokuteitm.Value)
                    ElseIf optSmode_1.Checked = True Then
                        obj1.m_nSokuteiMode = 2
                        obj1.m_nSokuteiKazu = CLng(txtTubust.Value)
                    Else
                        obj1.m_nSokuteiMode = 3
                    End If
                    obj1.m_bSokuteiGazou1 = IIf(chkOmote.Checked = 0, False, True)
                    obj1.m_bSokuteiGazou3 = IIf(chkOmote2.Checked = 0, False, True)
                    obj1.m_bSokuteiGazou2 = IIf(chkDoukatu.Checked = 0, False, True)
                    obj1.m_bSokuteiGazou4 = IIf(chkAtumi.Checked = 0, False, True)
                    obj1.m_bSokuteiGazou5 = IIf(chkUra.Checked = 0, False, True)
                ' For cmdsw1 3 the object keeps its default values and is still passed to
                ' Form_Sokutei.
                Case 3

            End Select

            ' Show(Me) opens the form without waiting, so this method returns while blnKsokutei is
            ' still True. The screen stays locked until something clears the flag, as
            ' UnLock_Kokuryu_Proc does.
            Form_Sokutei.m_objSokutei = obj1
            Form_Sokutei.m_bAuto = False
            Form_Sokutei.Show(Me)

            If blnSsokutei Then
                ' While the other measurement runs, both windows are placed 300 px right of this
                ' form, with Form_Sokutei 250 px lower than Form_SokuteiS so they do not cover
                ' each other.
                Form_SokuteiS.Location = New Point(Me.Location.X + 300, Me.Location.Y + 150)
                Form_Sokutei.Location = New Point(Me.Location.X + 300, Me.Location.Y + 400)
            End If

        Catch exc As Exception
            ' Any exception, including one from the LAN or USB key check, is shown by setErrMessage,
            ' as the taste measurement's start does. The flag is cleared and the screen unlocked,
            ' unless a taste measurement is still running.
            Me.Cursor = Cursors.Default
            setErrMessage(1, exc.Message)
            blnKsokutei = False
            Call fncLockUnlock(True, 1)
        End Try
    End Sub
    ''' <summary>
    ''' Reloads the list and graph for the saved record after a measurement, then clears blnKsokutei
    ''' and unlocks the screen.
    ''' </summary>
    Public Sub UnLock_Kokuryu_Proc()

        Select Case cmdsw1
            Case 0
                mRs2.Close()
                ' Same search as in UnLock_Syokumi_Proc, except that the saved keys are Long here.
                Dim lngSvalue1 As Long
                Dim lngSvalue2 As Long
                lngSvalue1 = svKey1
                lngSvalue2 = svKey2
                If getMeisaiW() = 0 Then
                    For i = 1 To lngWcount
                        If lngSvalue1 = svKey1 And lngSvalue2 = svKey2 Then
                            dspMeisaiW()
                            Exit For
                        Else
                            mRs2.MoveNext()
                            svKey1 = mRs2("TDW_Main.ソフトNo").Value
                            svKey2 = mRs2("TDW_Main.サンプルNo").Value
                        End If
                    Next
                End If

                svKey1 = lngSvalue1
                svKey2 = lngSvalue2

                ' The graph is loaded after the keys are restored, so getGraphW runs with the
                ' original record's keys.
                If getGraphW() = 0 Then
                    dspGraphW()
                End If
            Case 1
                mRs4.Close()
                Dim lngSvalue3 As Long
                Dim lngSvalue4 As Long
                lngSvalue3 = svKey3
                lngSvalue4 = svKey4
                If getMeisaiB() = 0 Then
                    For i = 1 To lngBcount
                        If lngSvalue3 = svKey3 And lngSvalue4 = svKey4 Then
                            dspMeisaiB()
                            Exit For
                        Else
                            mRs4.MoveNext()
                            svKey3 = mRs4("TDB_Main.ソフトNo").Value
                            svKey4 = mRs4("TDB_Main.サンプルNo").Value
                        End If
                    Next
                End If
                svKey3 = lngSvalue3
                svKey4 = lngSvalue4

                If getGraphB() = 0 Then
                    dspGraphB()
                End If
            Case 2
                mRs104.Close()
                Dim lngSvalue5 As Long
                Dim lngSvalue6 As Long
                lngSvalue5 = svKey5
                lngSvalue6 = svKey6
                If getMeisaiJ() = 0 Then
                    For i = 1 To lngJcount
                        If lngSvalue5 = svKey5 And lngSvalue6 = svKey6 Then
                            dspMeisaiJ()
                            Exit For
                        Else
                            mRs104.MoveNext()
                            svKey5 = mRs104("TDJ_Main.ソフトNo").Value
                            svKey6 = mRs104("TDJ_Main.サンプルNo").Value
                        End If
                    Next
                End If

                svKey5 = lngSvalue5
                svKey6 = lngSvalue6

                If getGraphJ() = 0 Then
                    dspGraphJ()
                End If
            ' For cmdsw1 3 nothing is reloaded, but the flag is still cleared and the screen
            ' unlocked.
            Case 3

        End Select

        blnKsokutei = False

        ' The controls are enabled only if blnSsokutei is also false.
        Call fncLockUnlock(True, 1)

        Me.Cursor = Cursors.Default

    End Sub
    ''' <summary>
    ''' Sets Enabled on the tabs, ribbon buttons, measurement buttons and option buttons to blnLock,
    ''' so True enables them and False disables them. Enabling is skipped while either measurement
    ''' flag is set. Example: if blnSsokutei is still True when this is called with True, everything
    ''' stays disabled. intSyori does not affect the result.
    ''' </summary>
    Private Sub fncLockUnlock(ByVal blnLock As Boolean, ByVal intSyori As Short)

        If blnLock = True And (blnKsokutei = True Or blnSsokutei = True) Then
            Exit Sub
        End If

        SSActiveTabs1.Enabled = blnLock
        SSActiveTabs2_0.Enabled = blnLock
        SSActiveTabs2_1.Enabled = blnLock
        SSActiveTabs3.Enabled = blnLock

        SSRibbon1_0.Enabled = blnLock
        SSRibbon1_1.Enabled = blnLock
        SSRibbon1_2.Enabled = blnLock
        SSRibbon1_3.Enabled = blnLock
        SSRibbon1_4.Enabled = blnLock
        SSRibbon1_6.Enabled = blnLock
        SSRibbon1_7.Enabled = blnLock
        Ssokuteibutton.Enabled = blnLock
        Shaishutubutton.Enabled = blnLock
        optSeiryu.Enabled = blnLock
        optZenryu.Enabled = blnLock
    End Sub
    ''' <summary>
    ''' Covers the item, variety and grade combo boxes.
    ''' </summary>
    Private Sub ComboBox_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cmbKoumoku1_0.KeyPress, cmbKoumoku2_0.KeyPress, _
        cmbKoumoku3_0.KeyPress, cmbKoumoku4_0.KeyPress, cmbHinsyu_0.KeyPress, cmbHini.KeyPress

        '無意味な文字を入力されないようにする。
        If e.KeyChar <> "" Then
            ' Replacing the key with the null character means typed text never reaches the box, so
            ' values can only be chosen from the list.
            e.KeyChar = ChrW(0)
        End If

    End Sub
    ''' <summary>
    ''' Hides Form_Main when this form appears. While blnJiyuuRendou is True, three item text boxes
    ''' and three search buttons stay disabled.
    ''' </summary>
    Private Sub frmS001_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Shown

        Form_Main.Hide()

        ''ラック番号、項目　４の灰分値まで
        txtKoumoku2_0.Enabled = Not blnJiyuuRendou
        txtKoumoku3_0.Enabled = Not blnJiyuuRendou
        txtKoumoku4_0.Enabled = Not blnJiyuuRendou
        cmdKensaku1_1.Enabled = Not blnJiyuuRendou
        cmdKensaku1_2.Enabled = Not blnJiyuuRendou
        cmdKensaku1_3.Enabled = Not blnJiyuuRendou

    End Sub
    ''' <summary>
    ''' The x positions 200 and 470 and the y position 16 place the two date items on the frame.
    ''' </summary>
    Private Sub Frame_精米小分類_Paint(sender As Object, e As PaintEventArgs) Handles Frame_精米小分類.Paint
        '精米小分類画面を描く
        穀粒判別器_日付_Paint(e.Graphics, 200, 16)
        食味計_日付_Paint(e.Graphics, 470, 16)
        食味判定値_Paint(False, e.Graphics, 20)
    End Sub

    Private Sub Panel_精米小分類_Paint(sender As Object, e As PaintEventArgs) Handles Panel_精米小分類.Paint
        ' Passing the panel's vertical scroll value lets the drawing move with the scroll
        ' position.
        Draw_精米小分類(e.Graphics, Panel_精米小分類.VerticalScroll.Value)
    End Sub

End Class
