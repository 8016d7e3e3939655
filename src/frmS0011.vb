' Settings screen that copies stored configuration values into its controls and lets the user move
' between several setting pages. On load, when both modS001.getSyokiti and modS001.getMaster
' return 0, the dspHyouji routines fill check boxes, text boxes and option buttons from
' module-level variables, and the first page and first grid are shown. The SSRibbon4 buttons
' choose which SSPanel3 page is visible. The SSRibbon5 buttons choose which vaSpread1 grid is
' visible, record its position in spIndex, and refresh the button images through SSRibbon5_OPTION.
' Saving runs updSpread and then updData, and both saving and SSRibbon4 page switches call
' Check_USBKEY first.
Option Strict Off
Option Explicit On

Imports GrapeCity.Win.Buttons

Partial Public Class frmS0011
    Inherits System.Windows.Forms.Form

    Private Sub frmS0011_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

        ' The wait cursor covers the whole population sequence, and it is reset at the end
        ' whichever way the check below goes.
        Me.Cursor = Cursors.WaitCursor

        ' Controls are filled only when both module calls return 0. With any other result the form
        ' opens with its designer defaults and no page or grid is forced visible here.
        If modS001.getSyokiti = 0 AndAlso modS001.getMaster = 0 Then

            ' The six display routines run in a fixed order. The option-button setup further down
            ' runs after dspHyouji4 so that it overrides the speed that dspHyouji4 picked.
            Call dspHyouji1()
            Call dspHyouji2()
            Call dspHyouji3()
            Call dspHyouji4()
            Call dspHyouji5()
            Call dspHyouji6()

            ' This shows only the first settings page, matching the SSRibbon4_0 case of the menu
            ' handler, so the form opens on the same page as that button.
            Me.SSPanel3_0.Visible = True
            Me.SSPanel3_1.Visible = False
            Me.SSPanel3_2.Visible = False
            Me.SSPanel3_3.Visible = False
            Me.SSPanel3_4.Visible = False
            Me.SSPanel3_6.Visible = False
            Me.vaSpread1_0.Visible = True
            Me.vaSpread1_1.Visible = False
            Me.vaSpread1_2.Visible = False
            Me.vaSpread1_3.Visible = False
            Me.vaSpread1_4.Visible = False
            Me.vaSpread1_5.Visible = False
            Me.vaSpread1_6.Visible = False

            ' spIndex records which vaSpread1 grid is current. Here it is 0, matching vaSpread1_0,
            ' the only grid left visible.
            spIndex = 0
            Me.SSFrame2_3.Visible = True
            ' The first speed option is relabelled and checked, and the other four are hidden.
            ' Whatever lngSokudo selected in dspHyouji4 is therefore replaced by this single
            ' visible choice.
            optTsokudo_0.Text = "115.2k"
            optTsokudo_0.Checked = True
            optTsokudo_1.Visible = False
            optTsokudo_2.Visible = False
            optTsokudo_3.Visible = False
            optTsokudo_4.Visible = False
            ' Marks SSRibbon5_0 as the selected sub-button so that its image agrees with the grid
            ' shown above.
            SSRibbon5_OPTION(SSRibbon5_0)


        End If
        Me.Cursor = Cursors.Default

    End Sub

    ''' <summary>
    ''' This is a one-way copy from module-level flags and names into the display and free-item
    ''' controls. Nothing is written back from the controls in this routine.
    ''' </summary>
    Private Sub dspHyouji1()

        Me.chkHyouji_0.Checked = blnhukeno
        Me.chkHyouji_1.Checked = blnhukeno_S
        Me.chkHyouji_2.Checked = blnhukecd
        Me.chkHyouji_3.Checked = blnhsokudate
        Me.chkHyouji_4.Checked = blnhsokudate_S
        Me.chkHyouji_6.Checked = blnhukedate
        Me.chkHyouji_7.Checked = blnhnensan
        Me.chkHyouji_8.Checked = blnhlotNo
        Me.chkHyouji_9.Checked = blnhhini
        Me.chkHyouji_10.Checked = blnhhinsyu
        Me.chkHyouji_11.Checked = blnhFreeDate
        Me.chkHyouji_12.Checked = blnhSyousuu1
        Me.chkHyouji_13.Checked = blnhSyousuu2
        Me.chkHyouji_14.Checked = blnhkoumoku1
        Me.chkHyouji_15.Checked = blnhkoumoku2
        Me.chkHyouji_16.Checked = blnhkoumoku3
        Me.chkHyouji_17.Checked = blnhkoumoku4
        Me.chkHyouji_18.Checked = blnhmemo '##0031
        Me.chkJiyuuKensaku_0.Checked = blnJiyuuRendou
        Me.txtJkoumoku_0.Text = strJFreeDateN
        Me.txtJkoumoku_1.Text = strJSyousuu1N
        Me.txtJkoumoku_2.Text = strJSyousuu2N
        Me.txtJkoumoku_3.Text = strJkoumoku1
        Me.txtJkoumoku_4.Text = strJkoumoku2
        Me.txtJkoumoku_5.Text = strJkoumoku3
        Me.txtJkoumoku_6.Text = strJkoumoku4

    End Sub

    Private Sub dspHyouji2()

        ' The four title boxes take the single-sheet and ledger title strings in this order.
        Me.txtTitle_0.Text = strTanpyou1
        Me.txtTitle_1.Text = strTanpyou2
        Me.txtTitle_2.Text = strTyouhyou1
        Me.txtTitle_3.Text = strTyouhyou2

    End Sub

    Private Sub dspHyouji3()

        ' The six Set routines fill their lists in pairs, the two item lists first and then the
        ' four free-item lists.
        SetHini()
        SetHinsyu()

        SetJiyuu1()
        SetJiyuu2()

        SetJiyuu3()
        SetJiyuu4()

    End Sub

    Private Sub dspHyouji4()

        ' All five options are cleared first. If lngSokudo matches none of the listed rates, no
        ' option stays checked.
        optTsokudo_0.Checked = False
        optTsokudo_1.Checked = False
        optTsokudo_2.Checked = False
        optTsokudo_3.Checked = False
        optTsokudo_4.Checked = False

        ' The baud rate selects the option by exact value. For example, 57600 checks optTsokudo_3,
        ' and 19200 leaves every option unchecked.
        Select Case lngSokudo
            Case 9600
                optTsokudo_0.Checked = True
            Case 38400
                optTsokudo_1.Checked = True
            Case 56000
                optTsokudo_2.Checked = True
            Case 57600
                optTsokudo_3.Checked = True
            Case 115200
                optTsokudo_4.Checked = True
        End Select

        chkToku.Checked = blnToku

        ' CStr turns the numeric port settings into text, so 3 is shown as "3".
        txtRS232C.Text = CStr(intRs)
        txtRS232CS.Text = CStr(intRss)

    End Sub


    Private Sub dspHyouji5()

        '工程管理表出力
        txtDirname.Text = filePath4
        ' Both directory boxes start from the same stored path, filePath4. Each box can later be
        ' changed on its own through its folder button.
        txtDirname2.Text = filePath4

    End Sub


    Private Sub dspHyouji6()

        ' Each check box shows one bit of a flag word, tested with a mask from &H1 to &H10. For
        ' example, if MasFlags_B is &H5, SSCheck1000 and SSCheck1002 are checked and the other
        ' three B boxes are not. MasFlags_W uses only the four lowest bits.
        Me.SSCheck1000.Checked = IIf((MasFlags_B And &H1) = 0, False, True)
        Me.SSCheck1001.Checked = IIf((MasFlags_B And &H2) = 0, False, True)
        Me.SSCheck1002.Checked = IIf((MasFlags_B And &H4) = 0, False, True)
        Me.SSCheck1003.Checked = IIf((MasFlags_B And &H8) = 0, False, True)
        Me.SSCheck1004.Checked = IIf((MasFlags_B And &H10) = 0, False, True)
        Me.SSCheck1100.Checked = IIf((MasFlags_W And &H1) = 0, False, True)
        Me.SSCheck1101.Checked = IIf((MasFlags_W And &H2) = 0, False, True)
        Me.SSCheck1102.Checked = IIf((MasFlags_W And &H4) = 0, False, True)
        Me.SSCheck1103.Checked = IIf((MasFlags_W And &H8) = 0, False, True)
        Me.SSCheck1200.Checked = IIf((MasFlags_J And &H1) = 0, False, True)
        Me.SSCheck1201.Checked = IIf((MasFlags_J And &H2) = 0, False, True)
        Me.SSCheck1202.Checked = IIf((MasFlags_J And &H4) = 0, False, True)
        Me.SSCheck1203.Checked = IIf((MasFlags_J And &H8) = 0, False, True)
        Me.SSCheck1204.Checked = IIf((MasFlags_J And &H10) = 0, False, True)
        Me.SSCheck1300.Checked = IIf((MasFlags_O And &H1) = 0, False, True)
        Me.SSCheck1301.Checked = IIf((MasFlags_O And &H2) = 0, False, True)
        Me.SSCheck1302.Checked = IIf((MasFlags_O And &H4) = 0, False, True)
        Me.SSCheck1303.Checked = IIf((MasFlags_O And &H8) = 0, False, True)
        Me.SSCheck1304.Checked = IIf((MasFlags_O And &H10) = 0, False, True)

        ' These text boxes show the stored display names, one for each measurement item.
        Me.SSTextBox1300.Text = MasName_Syokumi
        Me.SSTextBox1301.Text = MasName_Tanpaku
        Me.SSTextBox1302.Text = MasName_Suibun
        Me.SSTextBox1303.Text = MasName_Amylose
        Me.SSTextBox1304.Text = MasName_Shibousando
        Me.SSTextBox1305.Text = MasName_Sokutei

    End Sub


    ''' <summary>
    ''' This single handler serves five save buttons, so they all act the same. Check_USBKEY runs
    ''' before any saving.
    ''' </summary>
    Private Sub SSCommand1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SSCommand1_0.Click, SSCommand1_1.Click, SSCommand1_2.Click, SSCommand1_3.Click, SSCommand1_6.Click

        Call Check_USBKEY()

        Me.Cursor = Cursors.WaitCursor

        ' updData is called only when updSpread returns 0, so a non-zero result from the grid step
        ' skips the second save step.
        If updSpread() = 0 Then
            Call updData()
        End If

        Me.Cursor = Cursors.Default

    End Sub

    Private Sub SSRibbon_Menu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SSRibbon4_0.Click, SSRibbon4_1.Click, SSRibbon4_2.Click, SSRibbon4_3.Click, SSRibbon4_4.Click, SSRibbon4_5.Click, SSRibbon4_6.Click

        Dim ctlname As String

        ' The clicked button is identified by its control name, so renaming a button in the
        ' designer breaks the matching Case below.
        ctlname = CType(sender, GrapeCity.Win.Buttons.GcShapeButton).Name

        Call Check_USBKEY()

        Me.Cursor = Cursors.WaitCursor

        ' Each page case shows its own SSPanel3 page and hides the other five, so exactly one page
        ' is visible after any of them.
        Select Case ctlname

            Case "SSRibbon4_0"        '基本設定
                SSPanel3_0.Visible = True
                SSPanel3_1.Visible = False
                SSPanel3_2.Visible = False
                SSPanel3_3.Visible = False
                SSPanel3_4.Visible = False
                SSPanel3_6.Visible = False

            Case "SSRibbon4_1"        '印字設定
                SSPanel3_1.Visible = True
                SSPanel3_0.Visible = False
                SSPanel3_2.Visible = False
                SSPanel3_3.Visible = False
                SSPanel3_4.Visible = False
                SSPanel3_6.Visible = False

            ' Opening this page also resets the grid area to vaSpread1_0 and spIndex 0, as the
            ' form load does, so the sub-selection does not carry over from an earlier visit.
            Case "SSRibbon4_2"        '検品ロット、製品管理数値
                SSPanel3_2.Visible = True
                SSPanel3_0.Visible = False
                SSPanel3_1.Visible = False
                SSPanel3_3.Visible = False
                SSPanel3_4.Visible = False
                SSPanel3_6.Visible = False
                vaSpread1_0.Visible = True
                vaSpread1_1.Visible = False
                vaSpread1_2.Visible = False
                vaSpread1_3.Visible = False
                vaSpread1_4.Visible = False
                vaSpread1_5.Visible = False
                spIndex = 0
                Call SSRibbon5_OPTION(SSRibbon5_0)

            Case "SSRibbon4_3"        '通信設定
                SSPanel3_3.Visible = True
                SSPanel3_0.Visible = False
                SSPanel3_1.Visible = False
                SSPanel3_2.Visible = False
                SSPanel3_4.Visible = False
                SSPanel3_6.Visible = False

            Case "SSRibbon4_4"        '検査工程
                SSPanel3_4.Visible = True
                SSPanel3_0.Visible = False
                SSPanel3_1.Visible = False
                SSPanel3_2.Visible = False
                SSPanel3_3.Visible = False
                SSPanel3_6.Visible = False

            Case "SSRibbon4_5"        '前画面に戻る
                ' The main form is re-enabled and shown before this form is closed and disposed.
                ' Exit Sub then skips the cursor reset, because the form no longer exists.
                Form_Main.Enabled = True
                Form_Main.Show()
                Call Me.Close()
                Call Me.Dispose()
                Call GC.Collect()
                Exit Sub

            Case "SSRibbon4_6"        'ファイル位置
                SSPanel3_6.Visible = True
                SSPanel3_0.Visible = False
                SSPanel3_1.Visible = False
                SSPanel3_2.Visible = False
                SSPanel3_3.Visible = False
                SSPanel3_4.Visible = False

        End Select

        Me.Cursor = Cursors.Default

    End Sub
    Private Sub SSRibbon5_OPTION(ByVal OptionCtl As GcShapeButton)

        ' A button whose Tag is 1 leaves all button images unchanged. Callers such as
        ' SSRibbon5_MouseDown still switch the grid afterwards.
        If OptionCtl.Tag = 1 Then Exit Sub

        ' The array holds one entry per sub-button, starting at 0. Assigning False stores 0, and
        ' the selected button's entry is then set to 1. Only the first six entries are passed on.
        Dim SSR_Type(7) As Short

        SSR_Type(0) = False
        SSR_Type(1) = False
        SSR_Type(2) = False
        SSR_Type(3) = False
        SSR_Type(4) = False
        SSR_Type(5) = False
        SSR_Type(6) = False
        SSR_Type(7) = False

        Dim ctlname As String

        ctlname = DirectCast(OptionCtl, GrapeCity.Win.Buttons.GcShapeButton).Name

        ' A control name not listed below leaves every entry at 0, so every sub-button gets the
        ' unselected image.
        Select Case ctlname

            Case "SSRibbon5_0"        '基本設定
                SSR_Type(0) = 1
            Case "SSRibbon5_1"        '印字設定
                SSR_Type(1) = 1
            Case "SSRibbon5_2"        '検品ロット、製品管理数値
                SSR_Type(2) = 1
            Case "SSRibbon5_3"        '通信設定
                SSR_Type(3) = 1
            Case "SSRibbon5_4"        '検品工程
                SSR_Type(4) = 1
            Case "SSRibbon5_5"        'ファイル位置
                SSR_Type(5) = 1
        End Select

        ' Every sub-button is refreshed on each call, so the previously selected button is
        ' switched back at the same time as the new one is switched on.
        Call SSR_ImageChg(SSRibbon5_0, SSR_Type(0))
        Call SSR_ImageChg(SSRibbon5_1, SSR_Type(1))
        Call SSR_ImageChg(SSRibbon5_2, SSR_Type(2))
        Call SSR_ImageChg(SSRibbon5_3, SSR_Type(3))
        Call SSR_ImageChg(SSRibbon5_4, SSR_Type(4))
        Call SSR_ImageChg(SSRibbon5_5, SSR_Type(5))

    End Sub
    ''' <summary>
    ''' This handler runs on MouseDown rather than Click. It first updates the button images, then
    ''' shows the matching grid.
    ''' </summary>
    Private Sub SSRibbon5_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles SSRibbon5_0.MouseDown, SSRibbon5_1.MouseDown, SSRibbon5_2.MouseDown, SSRibbon5_3.MouseDown, SSRibbon5_4.MouseDown, SSRibbon5_5.MouseDown

        Dim ctlname As String

        ctlname = CType(sender, GrapeCity.Win.Buttons.GcShapeButton).Name

        Call SSRibbon5_OPTION(sender)
        ' Each case shows one vaSpread1 grid, hides all the others including vaSpread1_6, shows
        ' the three SSRibbon6 buttons and SSCommand1_2, and sets spIndex to the grid's number. For
        ' example, SSRibbon5_3 gives vaSpread1_3 and spIndex 3.
        Select Case ctlname
            Case "SSRibbon5_0"        '基本設定
                vaSpread1_0.Visible = True
                SSRibbon6_0.Visible = True
                SSRibbon6_1.Visible = True
                SSRibbon6_2.Visible = True
                SSCommand1_2.Visible = True
                vaSpread1_1.Visible = False
                vaSpread1_2.Visible = False
                vaSpread1_3.Visible = False
                vaSpread1_4.Visible = False
                vaSpread1_5.Visible = False
                vaSpread1_6.Visible = False
                spIndex = 0

            Case "SSRibbon5_1"        '印字設定
                vaSpread1_1.Visible = True
                SSRibbon6_0.Visible = True
                SSRibbon6_1.Visible = True
                SSRibbon6_2.Visible = True
                SSCommand1_2.Visible = True
                vaSpread1_0.Visible = False
                vaSpread1_2.Visible = False
                vaSpread1_3.Visible = False
                vaSpread1_4.Visible = False
                vaSpread1_5.Visible = False
                vaSpread1_6.Visible = False
                spIndex = 1

            Case "SSRibbon5_2"        '検品ロット、製品管理数値
                vaSpread1_2.Visible = True
                SSRibbon6_0.Visible = True
                SSRibbon6_1.Visible = True
                SSRibbon6_2.Visible = True
                SSCommand1_2.Visible = True
                vaSpread1_0.Visible = False
                vaSpread1_1.Visible = False
                vaSpread1_3.Visible = False
                vaSpread1_4.Visible = False
                vaSpread1_5.Visible = False
                vaSpread1_6.Visible = False
                spIndex = 2

            Case "SSRibbon5_3"        '通信設定
                vaSpread1_3.Visible = True
                SSRibbon6_0.Visible = True
                SSRibbon6_1.Visible = True
                SSRibbon6_2.Visible = True
                SSCommand1_2.Visible = True
                vaSpread1_0.Visible = False
                vaSpread1_1.Visible = False
                vaSpread1_2.Visible = False
                vaSpread1_4.Visible = False
                vaSpread1_5.Visible = False
                vaSpread1_6.Visible = False
                spIndex = 3

            Case "SSRibbon5_4"        '検査工程
                vaSpread1_4.Visible = True
                SSRibbon6_0.Visible = True
                SSRibbon6_1.Visible = True
                SSRibbon6_2.Visible = True
                SSCommand1_2.Visible = True
                vaSpread1_0.Visible = False
                vaSpread1_1.Visible = False
                vaSpread1_2.Visible = False
                vaSpread1_3.Visible = False
                vaSpread1_5.Visible = False
                vaSpread1_6.Visible = False
                spIndex = 4

            Case "SSRibbon5_5"        'ファイル位置
                vaSpread1_5.Visible = True
                SSRibbon6_0.Visible = True
                SSRibbon6_1.Visible = True
                SSRibbon6_2.Visible = True

                SSCommand1_2.Visible = True
                vaSpread1_0.Visible = False
                vaSpread1_1.Visible = False
                vaSpread1_2.Visible = False
                vaSpread1_3.Visible = False
                vaSpread1_4.Visible = False
                vaSpread1_6.Visible = False
                spIndex = 5

        End Select


    End Sub

    ''' <summary>
    ''' The form is disabled while the folder dialog is open, so other controls cannot be used until
    ''' the user makes a choice.
    ''' </summary>
    Private Sub cmdFsentaku_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdFsentaku.Click

        Me.Enabled = False

        ' ret starts at 1. The text box changes only if the chosen path is non-empty and ret is
        ' still 1 after the dialog, so a cancel leaves the box as it was. strDirname is shared
        ' with cmdFsentaku2_Click.
        Dim ret As Integer = 1
        strDirname = modFnc.ShowFolderDialog(System.Environment.SpecialFolder.Desktop.ToString(), ret, "フォルダ選択")

        Me.Enabled = True
        If strDirname <> "" And ret = 1 Then
            Me.txtDirname.Text = strDirname
        End If

    End Sub


    ''' <summary>
    ''' This works like cmdFsentaku_Click but writes its result to txtDirname2, so each directory
    ''' box can be changed on its own.
    ''' </summary>
    Private Sub cmdFsentaku2_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdFsentaku2.Click

        Me.Enabled = False

        Dim ret As Integer = 1
        strDirname = modFnc.ShowFolderDialog(System.Environment.SpecialFolder.Desktop.ToString(), ret, "フォルダ選択")

        Me.Enabled = True
        If strDirname <> "" And ret = 1 Then
            Me.txtDirname2.Text = strDirname
        End If

    End Sub

End Class
