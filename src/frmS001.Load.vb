Option Strict Off
Option Explicit On

Imports ADODB
Imports GrapeCity.Win.Editors
Imports GrapeCity.Win.Buttons

Partial Public Class frmS001
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Hidden at Load in mode 3 only; no other code here touches it.
    ''' </summary>
    Private WithEvents SSActiveTabPanel3_0 As GrapeCity.Win.Containers.GcTabPage
    Public WithEvents txtUketukecd As GrapeCity.Win.Editors.GcTextBox
    Public WithEvents txtNensan_0 As GrapeCity.Win.Editors.GcTextBox
    Public WithEvents txtKoumoku1_0 As GrapeCity.Win.Editors.GcTextBox
    Public WithEvents cmdKensaku1_0 As GrapeCity.Win.Buttons.GcShapeButton
    Public WithEvents cmdKensaku1_1 As GrapeCity.Win.Buttons.GcShapeButton
    Public WithEvents txtKoumoku2_0 As GrapeCity.Win.Editors.GcTextBox
    Public WithEvents cmdKensaku1_2 As GrapeCity.Win.Buttons.GcShapeButton
    Public WithEvents txtKoumoku3_0 As GrapeCity.Win.Editors.GcTextBox
    Public WithEvents cmdKensaku1_3 As GrapeCity.Win.Buttons.GcShapeButton
    Public WithEvents txtKoumoku4_0 As GrapeCity.Win.Editors.GcTextBox
    Public WithEvents txtMemo As GrapeCity.Win.Editors.GcTextBox
    ''' <summary>
    ''' Exactly one of these three radio buttons is checked by dspSyokiti, chosen by intSmode.
    ''' </summary>
    Private WithEvents optSmode_0 As GrapeCity.Win.Buttons.GcRadioButton
    Private WithEvents optSmode_2 As GrapeCity.Win.Buttons.GcRadioButton
    Private WithEvents optSmode_1 As GrapeCity.Win.Buttons.GcRadioButton
    ''' <summary>
    ''' These check boxes mirror blnGomote, blnGomote2, blnGatumi and blnGdoukatu, set at the end of
    ''' dspSyokiti.
    ''' </summary>
    Private WithEvents chkOmote As GrapeCity.Win.Buttons.GcCheckBox
    Private WithEvents chkOmote2 As GrapeCity.Win.Buttons.GcCheckBox
    Private WithEvents chkAtumi As GrapeCity.Win.Buttons.GcCheckBox
    Private WithEvents chkDoukatu As GrapeCity.Win.Buttons.GcCheckBox

    ''' <summary>
    ''' Key codes 113 to 117 and 122 are F2 to F6 and F11 in the Keys enumeration. F2, F5 and F6 act
    ''' and then exit. F3, F4 and F11 only store a button in SSRibbon1 and fall through to the
    ''' shared pipeline. Every other key exits, so SSRibbon1 is always set once control reaches the
    ''' USB check.
    ''' </summary>
    Private Sub frmS001_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Dim cState As Boolean
        Dim SSRibbon1 As GrapeCity.Win.Buttons.GcShapeButton
        Dim i As Long
        Dim cls_Sokutei As New Class_Sokutei
        Dim hunontuu As Long
        Dim lngReccnt As Long

        SSRibbon1 = Nothing

        Gamen = "測定"
        Select Case eventArgs.KeyCode
            Case 113    'F2  穀粒測定
                ' flgKokuryuOpen makes F2 a toggle: it starts a grain measurement when none is
                ' open and cancels the open one otherwise. F5 does the same with flgSyokumiOpen.
                If flgKokuryuOpen = False Then
                    If SSRibbon1_1.Enabled = True Then
                        KokuryuSokutei()
                    End If
                Else
                    Form_Sokutei.KokuryuSokutei_Cancel()
                End If
                Exit Sub

            Case 114    'F3  放出
                If SSRibbon1_2.Enabled = True Then
                    SSRibbon1 = SSRibbon1_2                  '放出
                Else
                    Exit Sub
                End If

            Case 115    'F4  画像
                If SSRibbon1_3.Enabled = True Then
                    SSRibbon1 = SSRibbon1_3        '画像
                    ' Only F4 marks the key as handled; F3 and F11 leave the event unhandled.
                    eventArgs.Handled = True             '画像
                Else
                    Exit Sub
                End If

            Case 116    'F5　色彩測定
                If flgSyokumiOpen = False Then
                    If Ssokuteibutton.Enabled = True Then
                        Ssokutei()
                    End If
                Else
                    Form_SokuteiS.SyokumiSokutei_Cancel()
                End If
                Exit Sub

            Case 117    'F6  粒情報
                If Shaishutubutton.Enabled = True Then
                    Shaishutu()
                End If
                Exit Sub

            Case 122    'F11 登録
                SSRibbon1 = SSRibbon1_0

            Case 118, 119, 120, 121    'F7～F10
                Exit Sub

            Case Else
                Exit Sub

        End Select

        Call Check_USBKEY()         'USBKEYチェック

        Me.Cursor = System.Windows.Forms.Cursors.WaitCursor

        ' The record-null check is skipped for register (F11) and discharge (F3), so only the
        ' image action (F4) needs a current record to exist.
        Select Case SSRibbon1.Name
            Case "SSRibbon1_0"
            Case "SSRibbon1_2"
            Case Else
                If CheckRecordNull() = True Then
                    Me.Cursor = System.Windows.Forms.Cursors.Default
                    Exit Sub
                End If
        End Select

        '//入力チェック１（単項目）

        If chkNyuryoku1() <> 0 Then
            Me.Cursor = System.Windows.Forms.Cursors.Default
            Exit Sub
        End If

        '//入力チェック２（関連項目）

        If SSRibbon1.Name <> "" Then
            ' Reached only when the single-item check returned 0. Any nonzero result from either
            ' check resets the cursor and ends the handler before anything is written.
            If chkNyuryoku2() <> 0 Then
                Me.Cursor = System.Windows.Forms.Cursors.Default
                Exit Sub
            End If
        End If

        ' cState starts False and goes to the DNA input check, then on to the mode's update
        ' routine. A False result aborts before any update.
        cState = False
        If chkDNANyuryokuChk(cState) = False Then
            Me.Cursor = System.Windows.Forms.Cursors.Default
            Exit Sub
        End If

        ' The update runs for all three buttons, discharge and image included, and always calls
        ' updSyoki first. A cmdsw1 outside 0 to 3 writes nothing here.
        Select Case cmdsw1
            Case 0 '精米
                Call updSyoki()
                Call updDataW(cState)

            Case 1 '白米
                Call updSyoki()
                Call updDataB(cState)

            Case 2 '成形
                Call updSyoki()
                Call updDataJ(cState)

            Case 3 'その他
                Call updSyoki()
                Call updDataO(cState)
        End Select

        ' Initial values are reloaded after the update, then the four item text boxes are cleared
        ' for the next entry.
        Call getSyokiti()

        txtKoumoku1_0.Text = ""
        txtKoumoku2_0.Text = ""
        txtKoumoku3_0.Text = ""
        txtKoumoku4_0.Text = ""

        Select Case SSRibbon1.Name

            ' Register: insert the row, then rebuild the list and move its cursor to the new
            ' record. The target key is SOFTNO with the mode's record count. The recordset is
            ' closed first so the list fetch can reopen it.
            Case "SSRibbon1_0"
                Select Case cmdsw1
                    Case 0 '精米
                        Call insDataW()                '登録
                        If mRs2.State Then mRs2.Close()
                        hunontuu = SOFTNO
                        lngReccnt = lngReccntW
                        If getMeisaiW() = 0 Then        '精米一覧取得
                            ' Each pass first compares the target with svKey1/svKey2 as they are
                            ' now, and only then steps and reads keys from the next row. Example:
                            ' target (5, 12), saved keys (5, 11). Pass one does not match, so it
                            ' moves to the next row and reads (5, 12). Pass two matches and shows
                            ' the list. If nothing matches within lngWcount passes, the list is
                            ' not shown here.
                            For i = 1 To lngWcount      'データを読み始める前にポジションを
                                If hunontuu = svKey1 And lngReccnt = svKey2 Then
                                    dspMeisaiW()        '精米一覧表示
                                    Exit For
                                Else
                                    mRs2.MoveNext()
                                    svKey1 = mRs2("TDW_Main.ソフトNo").Value
                                    svKey2 = mRs2("TDW_Main.サンプルNo").Value
                                End If
                            Next
                        End If
                        ' The saved keys are set to the new record whether or not the search found
                        ' it, so the graph and later image lookups use the inserted record.
                        svKey1 = hunontuu
                        svKey2 = lngReccnt
                        If getGraphW() = 0 Then        '精米グラフ取得
                            dspGraphW()                '精米グラフ表示
                        End If
                    ' Same register-and-reposition sequence as mode 0, using mRs4, svKey3/svKey4
                    ' and the TDB_Main key columns.
                    Case 1 '白米
                        Call insDataB()                '登録
                        If mRs4.State Then mRs4.Close()
                        hunontuu = SOFTNO
                        lngReccnt = lngReccntB
                        If getMeisaiB() = 0 Then        '白米一覧取得
                            For i = 1 To lngBcount     'データを読み始める前にポジションを
                                If hunontuu = svKey3 And lngReccnt = svKey4 Then
                                    dspMeisaiB()        '白米一覧表示
                                    Exit For
                                Else
                                    mRs4.MoveNext()
                                    svKey3 = mRs4("TDB_Main.ソフトNo").Value
                                    svKey4 = mRs4("TDB_Main.サンプルNo").Value

                                End If
                            Next
                        End If
                        svKey3 = hunontuu
                        svKey4 = lngReccnt
                        If getGraphB() = 0 Then        '白米グラフ取得
                            dspGraphB()                '白米グラフ表示
                        End If
                    ' Same sequence using mRs104, svKey5/svKey6 and the TDJ_Main key columns.
                    Case 2 '成形
                        Call insDataJ()                '登録
                        If mRs104.State Then mRs104.Close()
                        hunontuu = SOFTNO
                        lngReccnt = lngReccntJ
                        If getMeisaiJ() = 0 Then        '成形一覧取得
                            For i = 1 To lngJcount  'データを読み始める前にポジションを
                                If hunontuu = svKey5 And lngReccnt = svKey6 Then
                                    dspMeisaiJ()        '成形一覧表示
                                    Exit For
                                Else
                                    mRs104.MoveNext()
                                    svKey5 = mRs104("TDJ_Main.ソフトNo").Value
                                    svKey6 = mRs104("TDJ_Main.サンプルNo").Value
                                End If
                            Next
                        End If
                        svKey5 = hunontuu
                        svKey6 = lngReccnt
                        If getGraphJ() = 0 Then        '成形グラフ取得
                            dspGraphJ()                '成形グラフ表示
                        End If
                    ' Same sequence using mRs204 and svKey7/svKey8, but mode 3 has no graph step.
                    Case 3 'その他
                        Call insDataO()                '登録
                        If mRs204.State Then mRs204.Close()
                        hunontuu = SOFTNO
                        lngReccnt = lngReccntO
                        If getMeisaiO() = 0 Then        'その他一覧取得
                            For i = 1 To lngOcount       'データを読み始める前にポジションを
                                If hunontuu = svKey7 And lngReccnt = svKey8 Then
                                    dspMeisaiO()        'その他一覧表示
                                    Exit For
                                Else
                                    mRs204.MoveNext()
                                    svKey7 = mRs204("TDO_Main.ソフトNo").Value
                                    svKey8 = mRs204("TDO_Main.サンプルNo").Value
                                End If
                            Next
                        End If
                        svKey7 = hunontuu
                        svKey8 = lngReccnt
                End Select

            Case "SSRibbon1_2"                '放出
                ' Discharge gets the Class_Sokutei instance created when the handler started, then
                ' is shown modally and closed and disposed after it returns.
                Form_Discharge.m_objSokutei = cls_Sokutei
                Form_Discharge.ShowDialog(Me)
                Form_Discharge.Close()
                Form_Discharge.Dispose()

            Case "SSRibbon1_3"         '画像

                With Form_Gazou
                    ' The image form receives the saved keys of the current record and a maximum
                    ' image count read from the mode's classification entry. Its rice mode
                    ' numbering differs from cmdsw1: mode 0 sends 1, mode 1 sends 0, and mode 2
                    ' sends 2.
                    Select Case cmdsw1
                        Case 0 '精米
                            .nSoftNo = svKey1
                            .nSampleNo = svKey2
                            .nGazouMax = CInt(txtWDbunrui(13))
                            .nRiceMode = 1
                        Case 1 '白米
                            .nSoftNo = svKey3
                            .nSampleNo = svKey4
                            .nGazouMax = CInt(txtBDbunrui(10))
                            .nRiceMode = 0
                        Case 2 '成形
                            .nSoftNo = svKey5
                            .nSampleNo = svKey6
                            .nGazouMax = CInt(txtJDbunrui(19))
                            .nRiceMode = 2
                    End Select

                    ' Mode 3 sets no image parameters and never opens the dialog.
                    If cmdsw1 <> 3 Then
                        ' VB's And does not short-circuit, so fnc_GazouChk is always called before
                        ' bGazou is read. The dialog opens only when both are True.
                        If .fnc_GazouChk And .bGazou Then
                            .ShowDialog(Me)
                            .Close()
                            .Dispose()
                            System.GC.Collect()
                        End If
                    End If
                End With


        End Select
        ' Runs after every one of the three actions, then restores the cursor.
        Call dspMaster()
        Me.Cursor = System.Windows.Forms.Cursors.Default

        System.GC.Collect()

    End Sub

    Private Sub frmS001_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

        ' intFlg stays 0 while the controls are filled and becomes 1 only after the master data
        ' step at the end of Load.
        intFlg = 0  '0:無 1:項目表示

        Me.Cursor = System.Windows.Forms.Cursors.WaitCursor

        '項目クリア
        fnc_ClerLoadData()
        ' Initial-value controls are shown only when the fetch returns 0; otherwise they keep what
        ' fnc_ClerLoadData left.
        If getSyokiti() = 0 Then                    '初期値取得
            dspSyokiti()                            '初期値項目表示
        End If

        '画面毎に初期値
        Select Case cmdsw1
            ' In modes 0 to 2, exactly one of the four SSActiveTabs2_n tabs is shown, the one
            ' whose suffix equals cmdsw1. The list fetch result is ignored, and list and graph are
            ' both displayed only when the graph fetch returns 0.
            Case 0                                  '精米
                optSeiryu.Visible = True
                optZenryu.Visible = True
                SSActiveTabs2_0.Visible = True
                SSActiveTabs2_1.Visible = False
                SSActiveTabs2_2.Visible = False
                SSActiveTabs2_3.Visible = False

                Call getMeisaiW()                   '変動精米一覧取得
                If getGraphW() = 0 Then             '精米グラフ取得
                    Call dspMeisaiW()               '精米一覧項目表示
                    Call dspGraphW()                '精米グラフ項目表示
                End If

                picGenmai.Visible = False
                picSeimai.Visible = True
                picJyozoGenmai.Visible = False
                Image_GenmaiS.Visible = False
                Image_SeimaiS.Visible = True
                Image_JyouzouS.Visible = False
                Image_SonohokaS.Visible = False

            Case 1                                  '白米
                optSeiryu.Visible = True
                optZenryu.Visible = True
                SSActiveTabs2_0.Visible = False
                SSActiveTabs2_1.Visible = True
                SSActiveTabs2_2.Visible = False
                SSActiveTabs2_3.Visible = False

                Call getMeisaiB()                   '変動白米一覧取得
                If getGraphB() = 0 Then                     '白米グラフ取得
                    Call dspMeisaiB()                        '白米一覧項目表示
                    Call dspGraphB()                                    '白米グラフ項目表示
                End If

                picGenmai.Visible = True
                picSeimai.Visible = False
                picJyozoGenmai.Visible = False
                Image_GenmaiS.Visible = True
                Image_SeimaiS.Visible = False
                Image_JyouzouS.Visible = False
                Image_SonohokaS.Visible = False

            Case 2                                  '成形
                optSeiryu.Visible = True
                optZenryu.Visible = True
                SSActiveTabs2_0.Visible = False
                SSActiveTabs2_1.Visible = False
                SSActiveTabs2_2.Visible = True
                SSActiveTabs2_3.Visible = False

                Call getMeisaiJ()                   '変動成形一覧取得
                If getGraphJ() = 0 Then             '成形グラフ取得
                    Call dspMeisaiJ()               '成形一覧項目表示
                    Call dspGraphJ()                '成形グラフ項目表示
                End If

                picGenmai.Visible = False
                picSeimai.Visible = False
                picJyozoGenmai.Visible = True
                Image_GenmaiS.Visible = False
                Image_SeimaiS.Visible = False
                Image_JyouzouS.Visible = True
                Image_SonohokaS.Visible = False

            Case 3                                  'その他
                ' Mode 3 hides the whole-grain and sound-grain mode options.
                optSeiryu.Visible = False  '整粒モード非表示
                optZenryu.Visible = False  '全粒モード非表示


                SSActiveTabs2_0.Visible = False
                SSActiveTabs2_1.Visible = False
                SSActiveTabs2_2.Visible = False
                SSActiveTabs2_3.Visible = True
                ' Mode 3 also hides SSActiveTabs3 and the grain measurement, discharge and image
                ' buttons. KeyDown checks Enabled rather than Visible, and its image branch skips
                ' mode 3 on its own.
                SSActiveTabs3.Visible = False

                SSRibbon1_1.Visible = False  '穀粒測定 非表示
                SSRibbon1_2.Visible = False  '放出 非表示
                SSRibbon1_3.Visible = False  '画像 非表示

                ' Unlike modes 0 to 2, mode 3 checks the list fetch result and has no graph.
                If getMeisaiO() = 0 Then                                'その他一覧取得
                    Call dspMeisaiO()                                   'その他一覧項目表示
                End If

                picGenmai.Visible = False
                picSeimai.Visible = False
                picJyozoGenmai.Visible = False
                Image_GenmaiS.Visible = False
                Image_SeimaiS.Visible = False
                Image_JyouzouS.Visible = False
                Image_SonohokaS.Visible = True
                SSActiveTabPanel3_0.Visible = False     '画像送り元表示
        End Select

        ' The user master is displayed only when its fetch returns 0.
        If getMaster() = 0 Then                                 'ユーザーマスタ取得
            Call dspMaster()                                    'ユーザーマスタ表示
        End If
        intFlg = 1

        'フォームタイトル変更
        Call fnc_GTitleUpdate()

        Me.Cursor = System.Windows.Forms.Cursors.Default

        System.GC.Collect()

    End Sub

    ''' <summary>
    ''' Each optional field shows or hides its label and input together from one blnh* flag. Items 1
    ''' to 4 also include a combo box and a search button: cmdKensaku1_0 goes with item 1, up to
    ''' cmdKensaku1_3 with item 4.
    ''' </summary>
    Private Sub dspSyokiti()

        lblUketukecd.Visible = blnhukecd
        txtUketukecd.Visible = blnhukecd

        lblUketukedate_0.Visible = blnhukedate
        txtUketukedate.Visible = blnhukedate

        lblNensan_0.Visible = blnhnensan
        txtNensan_0.Visible = blnhnensan

        lblLotNo_0.Visible = blnhlotNo
        txtLotNo_0.Visible = blnhlotNo

        lblHini.Visible = blnhhini
        cmbHini.Visible = blnhhini

        lblHinsyu_0.Visible = blnhhinsyu
        cmbHinsyu_0.Visible = blnhhinsyu

        lblKoumoku1_0.Text = strJkoumoku1
        lblKoumoku2_0.Text = strJkoumoku2
        lblKoumoku3_0.Text = strJkoumoku3
        lblKoumoku4_0.Text = strJkoumoku4

        lblFreeDate_0.Text = strJFreeDateN
        lblFreeDate_0.Visible = blnhFreeDate
        txtFreeDate_0.Visible = blnhFreeDate

        lblFSyousuu1_0.Text = strJSyousuu1N
        lblFSyousuu1_0.Visible = blnhSyousuu1
        txtFSyousuu1_0.Visible = blnhSyousuu1

        lblFSyousuu2_0.Text = strJSyousuu2N
        lblFSyousuu2_0.Visible = blnhSyousuu2
        txtFSyousuu2_0.Visible = blnhSyousuu2

        lblKoumoku1_0.Visible = blnhkoumoku1
        cmbKoumoku1_0.Visible = blnhkoumoku1
        txtKoumoku1_0.Visible = blnhkoumoku1
        cmdKensaku1_0.Visible = blnhkoumoku1

        lblKoumoku2_0.Visible = blnhkoumoku2
        cmbKoumoku2_0.Visible = blnhkoumoku2
        txtKoumoku2_0.Visible = blnhkoumoku2
        cmdKensaku1_1.Visible = blnhkoumoku2

        lblKoumoku3_0.Visible = blnhkoumoku3
        cmbKoumoku3_0.Visible = blnhkoumoku3
        txtKoumoku3_0.Visible = blnhkoumoku3
        cmdKensaku1_2.Visible = blnhkoumoku3

        lblKoumoku4_0.Visible = blnhkoumoku4
        cmbKoumoku4_0.Visible = blnhkoumoku4
        txtKoumoku4_0.Visible = blnhkoumoku4
        cmdKensaku1_3.Visible = blnhkoumoku4
        ' The copy-only item 4 combo box is always hidden, whatever blnhkoumoku4 says.
        cmbKoumoku4_2_0.Visible = False           '複写用非表示

        lblMemo_0.Visible = blnhmemo
        lblMemo_1.Visible = blnhmemo
        txtMemo.Visible = blnhmemo

        ' All three options are cleared first, so an intSmode outside 0 to 2 leaves none checked.
        optSmode_0.Checked = False
        optSmode_1.Checked = False
        optSmode_2.Checked = False

        Select Case intSmode
            Case 0 : optSmode_0.Checked = True
            Case 1 : optSmode_1.Checked = True
            Case 2 : optSmode_2.Checked = True
        End Select

        ' The spinners are loaded before the labels below read them back. For example, intSmode 0
        ' with lngStime 30 shows "30秒".
        txtSokuteitm.Value = lngStime
        txtTubust.Value = lngStubu

        lblSokutei_h_0.Text = "測定モード"

        ' lblSokutei_h_11 is hidden only for free measurement (mode 2). An unknown mode leaves its
        ' earlier state.
        Select Case intSmode
            Case 0 ' 時間固定
                lblSokutei_h_1.Text = "測定時間"
                lblSokutei_h_2.Text = txtSokuteitm.Value & "秒"
                lblSokutei_h_11.Visible = True
            Case 1 ' 粒数固定
                lblSokutei_h_1.Text = "粒数測定"
                lblSokutei_h_2.Text = txtTubust.Value & "粒"
                lblSokutei_h_11.Visible = True
            Case 2 ' フリー測定
                lblSokutei_h_1.Text = "全粒測定"
                lblSokutei_h_2.Text = ""
                lblSokutei_h_11.Visible = False
        End Select

        '//受信項目表示
        lblSokutei_h_4.Text = ""
        lblSokutei_h_5.Text = ""
        lblSokutei_h_6.Text = ""
        lblSokutei_h_7.Text = ""
        lblSokutei_h_8.Text = ""
        lblSokutei_h_9.Text = ""

        lblSokutei_h_3.Text = "受信項目"
        Dim n As Integer

        ' n is the next free label slot, starting at 4, so enabled image types are packed without
        ' gaps. For example, with only blnGomote2 and blnGatumi True, 表透過 goes to label 4 and 厚み
        ' to label 5. With all five types on, they fill labels 4 to 8. Each label is looked up by
        ' name in SSPanel3.Controls, so it must be a direct child of SSPanel3.
        n = 4
        If blnGomote = True Then
            Me.SSPanel3.Controls("lblSokutei_h_" & n).Text = "表反射"
            n = n + 1

        End If
        If blnGomote2 = True Then
            Me.SSPanel3.Controls("lblSokutei_h_" & n).Text = "表透過"
            n = n + 1
        End If
        If blnGdoukatu = True Then
            Me.SSPanel3.Controls("lblSokutei_h_" & n).Text = "胴割強調"
            n = n + 1
        End If
        If blnGatumi = True Then
            Me.SSPanel3.Controls("lblSokutei_h_" & n).Text = "厚み"
            n = n + 1
        End If
        If blnUra = True Then
            Me.SSPanel3.Controls("lblSokutei_h_" & n).Text = "裏"
            n = n + 1
        End If
        ' The feature-data text always goes to label 9, whatever n is; the increment is not used
        ' afterward.
        If blnToku = True Then
            lblSokutei_h_9.Text = "特徴量受信有"
            n = n + 1
        End If


        ' The check boxes are set from the same flags used for the received-item labels, so the
        ' two stay in step.
        chkOmote.Checked = blnGomote
        chkOmote2.Checked = blnGomote2
        chkDoukatu.Checked = blnGdoukatu
        chkAtumi.Checked = blnGatumi
        chkUra.Checked = blnUra
        chkCode.Checked = blnCode

        ' Mode 0 captions the sound-grain option 完全粒; every other mode uses 整粒.
        If cmdsw1 = 0 Then
            optSeiryu.Text = "完全粒"
        Else
            optSeiryu.Text = "整粒"
        End If

    End Sub


End Class
