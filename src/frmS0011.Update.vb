' Saves the settings edited on this form into the 初期値 table, and manages six code, name and use
' grids on the same form. updData reads the speed radio buttons, check boxes, text boxes and flag
' check boxes, builds one UPDATE statement and runs it on mCn1 against the row whose ID is 1.
' SetHini, SetHinsyu and SetJiyuu1 to SetJiyuu4 copy the MenuData1 to MenuData6 arrays into
' vaSpread1_0 through vaSpread1_5. The ribbon buttons add, clear, import or mark rows in whichever
' grid spIndex selects. Each grid pairs with one MenuData array and one count holding its last
' valid index, and the add and clear routines keep array size, count and row count in step. Option
' Strict Off lets text, booleans and numbers convert implicitly where this code assigns and
' concatenates them.
Option Strict Off
Option Explicit On

Imports ADODB
Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.CellType
Imports FarPoint.Win

Partial Public Class frmS0011
	Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Writes every value shown on the settings tabs back to 初期値 in one UPDATE statement. It also
    ''' overwrites the shared fields lngSokudo, intRs, intRss, the four MasFlags_ fields and the six
    ''' MasName_ fields, so after the call those fields match what was saved.
    ''' </summary>
    Function updData() As Integer

        '初期値マスタを更新する

        Dim i As Integer
        Dim strSQLupd As String

        ' Scans optTsokudo_0 to optTsokudo_4 by index and maps the first checked one to a line
        ' speed; for example, optTsokudo_3 checked gives 57600. If none is checked, lngSokudo
        ' keeps whatever value it held before this call.
        i = 0
        Do While i <= 4
            ' Each button is looked up by name inside SSFrame2_4, so renaming a button or moving
            ' it to another container stops this lookup from finding it.
            If CType(SSFrame2_4.Controls.Item("optTsokudo_" & i), GrapeCity.Win.Buttons.GcRadioButton).Checked = True Then
                Select Case i
                    Case 0
                        lngSokudo = 9600
                    Case 1
                        lngSokudo = 38400
                    Case 2
                        lngSokudo = 56000
                    Case 3
                        lngSokudo = 57600
                    Case 4
                        lngSokudo = 115200
                End Select
                ' Leaving the loop at the first checked button means the lowest index wins if more
                ' than one is checked.
                Exit Do
            End If
            i = i + 1
        Loop

        ' Text box contents are assigned straight into the shared fields, so any conversion
        ' happens implicitly at this point.
        intRs = txtRS232C.Text
        intRss = txtRS232CS.Text

        strSQLupd = ""
        ' Each following line appends one column and value pair. Only the first pair lacks a
        ' leading comma, so any reordering must keep that shape.
        strSQLupd = "UPDATE 初期値 SET "

        '更新パラメータ条件
        strSQLupd = strSQLupd & "      初期値.通信速度 = " & lngSokudo
        ' Checked is concatenated as the text True or False, so these columns receive boolean
        ' literals rather than 1 or 0.
        strSQLupd = strSQLupd & "    , 初期値.表示受付番号 = " & chkHyouji_0.Checked
        strSQLupd = strSQLupd & "    , 初期値.表示食味計測定No = " & chkHyouji_1.Checked
        strSQLupd = strSQLupd & "    , 初期値.特徴量受信 = " & chkToku.Checked
        strSQLupd = strSQLupd & "    , 初期値.ＲＳ２３２Ｃ = " & intRs
        strSQLupd = strSQLupd & "    , 初期値.ＲＳ２３２ＣＳ = " & intRss
        strSQLupd = strSQLupd & "    , 初期値.表示受付コード = " & chkHyouji_2.Checked
        strSQLupd = strSQLupd & "    , 初期値.表示測定日付 = " & chkHyouji_3.Checked
        strSQLupd = strSQLupd & "    , 初期値.表示食味計測定日付 = " & chkHyouji_4.Checked
        strSQLupd = strSQLupd & "    , 初期値.表示受付日付 = " & chkHyouji_6.Checked
        strSQLupd = strSQLupd & "    , 初期値.表示年産 = " & chkHyouji_7.Checked
        strSQLupd = strSQLupd & "    , 初期値.表示ロットNo = " & chkHyouji_8.Checked
        strSQLupd = strSQLupd & "    , 初期値.表示品位 = " & chkHyouji_9.Checked
        strSQLupd = strSQLupd & "    , 初期値.表示品種名 = " & chkHyouji_10.Checked
        strSQLupd = strSQLupd & "    , 初期値.表示自由項目日付 = " & chkHyouji_11.Checked
        strSQLupd = strSQLupd & "    , 初期値.表示自由項目小数点１ = " & chkHyouji_12.Checked
        strSQLupd = strSQLupd & "    , 初期値.表示自由項目小数点２ = " & chkHyouji_13.Checked
        strSQLupd = strSQLupd & "    , 初期値.表示自由項目１ = " & chkHyouji_14.Checked
        strSQLupd = strSQLupd & "    , 初期値.表示自由項目２ = " & chkHyouji_15.Checked
        strSQLupd = strSQLupd & "    , 初期値.表示自由項目３ = " & chkHyouji_16.Checked
        strSQLupd = strSQLupd & "    , 初期値.表示自由項目４ = " & chkHyouji_17.Checked
        strSQLupd = strSQLupd & "    , 初期値.表示メモ = " & chkHyouji_18.Checked
        strSQLupd = strSQLupd & "    , 初期値.検索自由項目連動 = " & chkJiyuuKensaku_0.Checked
        ' Text values go in as quoted literals with each single quote doubled, so text such as
        ' ab'c is sent as 'ab''c' and the closing quote stays where it belongs.
        strSQLupd = strSQLupd & "    , 初期値.自由項目日付名称 = '" & Replace(txtJkoumoku_0.Text, "'", "''") & "'"
        strSQLupd = strSQLupd & "    , 初期値.自由項目小数点名称１ = '" & Replace(txtJkoumoku_1.Text, "'", "''") & "'"
        strSQLupd = strSQLupd & "    , 初期値.自由項目小数点名称２ = '" & Replace(txtJkoumoku_2.Text, "'", "''") & "'"
        strSQLupd = strSQLupd & "    , 初期値.自由項目名称１ = '" & Replace(txtJkoumoku_3.Text, "'", "''") & "'"
        strSQLupd = strSQLupd & "    , 初期値.自由項目名称２ = '" & Replace(txtJkoumoku_4.Text, "'", "''") & "'"
        strSQLupd = strSQLupd & "    , 初期値.自由項目名称３ = '" & Replace(txtJkoumoku_5.Text, "'", "''") & "'"
        strSQLupd = strSQLupd & "    , 初期値.自由項目名称４ = '" & Replace(txtJkoumoku_6.Text, "'", "''") & "'"
        strSQLupd = strSQLupd & "    , 初期値.単票ヘッダー = '" & Replace(txtTitle_0.Text, "'", "''") & "'"
        strSQLupd = strSQLupd & "    , 初期値.単票フッター = '" & Replace(txtTitle_1.Text, "'", "''") & "'"
        strSQLupd = strSQLupd & "    , 初期値.帳票ヘッダー = '" & Replace(txtTitle_2.Text, "'", "''") & "'"
        strSQLupd = strSQLupd & "    , 初期値.帳票フッター = '" & Replace(txtTitle_3.Text, "'", "''") & "'"

        'FLAGS（byte）

        'うるち玄米
        MasFlags_B = 0
        ' Each check box in a group adds one bit weight: 1, 2, 4, 8 or 16. For example,
        ' SSCheck1000 and SSCheck1002 checked give 1 + 4 = 5, and all five give 31.
        If SSCheck1000.Checked = True Then
            MasFlags_B = MasFlags_B + 1
        End If
        If SSCheck1001.Checked = True Then
            MasFlags_B = MasFlags_B + 2
        End If
        If SSCheck1002.Checked = True Then
            MasFlags_B = MasFlags_B + 4
        End If
        If SSCheck1003.Checked = True Then
            MasFlags_B = MasFlags_B + 8
        End If
        If SSCheck1004.Checked = True Then
            MasFlags_B = MasFlags_B + 16
        End If
        ' Because each weight is added at most once and the byte starts at zero, the sum equals
        ' the bitwise OR of the checked boxes, and unchecked boxes leave their bits clear.
        strSQLupd = strSQLupd & " , 初期値.FLAGS_うるち玄米 = " & MasFlags_B

        'うるち精米
        MasFlags_W = 0
        ' This group has only four boxes with weights 1 to 8, so its value stays between 0 and 15,
        ' while the other three groups reach 31.
        If SSCheck1100.Checked = True Then
            MasFlags_W = MasFlags_W + 1
        End If
        If SSCheck1101.Checked = True Then
            MasFlags_W = MasFlags_W + 2
        End If
        If SSCheck1102.Checked = True Then
            MasFlags_W = MasFlags_W + 4
        End If
        If SSCheck1103.Checked = True Then
            MasFlags_W = MasFlags_W + 8
        End If
        strSQLupd = strSQLupd & " , 初期値.FLAGS_うるち精米 = " & MasFlags_W

        '醸造用玄米
        MasFlags_J = 0
        If SSCheck1200.Checked = True Then
            MasFlags_J = MasFlags_J + 1
        End If
        If SSCheck1201.Checked = True Then
            MasFlags_J = MasFlags_J + 2
        End If
        If SSCheck1202.Checked = True Then
            MasFlags_J = MasFlags_J + 4
        End If
        If SSCheck1203.Checked = True Then
            MasFlags_J = MasFlags_J + 8
        End If
        If SSCheck1204.Checked = True Then
            MasFlags_J = MasFlags_J + 16
        End If
        strSQLupd = strSQLupd & " , 初期値.FLAGS_醸造用玄米 = " & MasFlags_J

        'その他
        MasFlags_O = 0
        ' Uses the same five-bit scheme as the first group; for example, SSCheck1301 and
        ' SSCheck1304 alone give 2 + 16 = 18.
        If SSCheck1300.Checked = True Then
            MasFlags_O = MasFlags_O + 1
        End If
        If SSCheck1301.Checked = True Then
            MasFlags_O = MasFlags_O + 2
        End If
        If SSCheck1302.Checked = True Then
            MasFlags_O = MasFlags_O + 4
        End If
        If SSCheck1303.Checked = True Then
            MasFlags_O = MasFlags_O + 8
        End If
        If SSCheck1304.Checked = True Then
            MasFlags_O = MasFlags_O + 16
        End If
        strSQLupd = strSQLupd & " , 初期値.FLAGS_その他 = " & MasFlags_O
        '名称

        MasName_Syokumi = SSTextBox1300.Text
        ' The six name boxes are copied into the shared MasName_ fields first, so those fields
        ' hold the saved values after this call.
        MasName_Tanpaku = SSTextBox1301.Text
        MasName_Suibun = SSTextBox1302.Text
        MasName_Amylose = SSTextBox1303.Text
        MasName_Shibousando = SSTextBox1304.Text
        MasName_Sokutei = SSTextBox1305.Text

        ' Uses the same quote doubling as the text columns above.
        strSQLupd = strSQLupd & " , 初期値.名称食味値 = '" & Replace(MasName_Syokumi, "'", "''") & "'"
        strSQLupd = strSQLupd & " , 初期値.名称タンパク質 = '" & Replace(MasName_Tanpaku, "'", "''") & "'"
        strSQLupd = strSQLupd & " , 初期値.名称水分 = '" & Replace(MasName_Suibun, "'", "''") & "'"
        strSQLupd = strSQLupd & " , 初期値.名称アミロース = '" & Replace(MasName_Amylose, "'", "''") & "'"
        strSQLupd = strSQLupd & " , 初期値.名称脂肪酸度 = '" & Replace(MasName_Shibousando, "'", "''") & "'"
        strSQLupd = strSQLupd & " , 初期値.名称測定名称 = '" & Replace(MasName_Sokutei, "'", "''") & "'"

        ' Only the row whose ID is 1 is changed. If no such row exists, the statement matches
        ' nothing and no row is added.
        strSQLupd = strSQLupd & " WHERE 初期値.ID = 1"

        ' Runs the text as a plain SQL command on mCn1. There is no handler here, so any error
        ' from Execute reaches the caller.
        mCn1.Execute(strSQLupd, , CommandTypeEnum.adCmdText)        '初期値にUPDATE


    End Function
    ''' <summary>
    ''' Fills vaSpread1_0 from MenuData1, one row per element from 0 to intCount: the code goes in
    ''' column 0, the name in column 1, and 1 or 0 from blnsiyou in column 2. When intRsw is 1, the
    ''' grid is emptied instead and the array is not read.
    ''' </summary>
    Private Sub SetHini()

        Dim i As Integer

        With vaSpread1_0_Sheet1

            If intRsw = 1 Then
                .RowCount = 0
                Exit Sub
            End If

            ' intCount is the last index, not the count, so the grid needs intCount + 1 rows; for
            ' example, intCount 4 gives five rows, 0 to 4. MenuData1 must hold at least that many
            ' elements or the loop throws.
            .RowCount = intCount + 1

            For i = 0 To intCount

                .Cells(i, 0).Text = CStr(MenuData1(i).lngCode)
                .Cells(i, 1).Text = MenuData1(i).strMeisyou

                If MenuData1(i).blnsiyou = True Then
                    ' Column 2 is set through Text here, with the integer converted implicitly to
                    ' a string.
                    .Cells(i, 2).Text = 1
                Else
                    .Cells(i, 2).Text = 0
                End If

            Next i

            ' With intCount at zero or above, RowCount is at least 1 here, so the range 0 to
            ' RowCount - 1 is not empty and every row gets height 32 in one call.
            .Rows(0, .RowCount - 1).Height = 32

        End With


    End Sub
    ''' <summary>
    ''' Follows the same steps as SetHini, but for vaSpread1_1, MenuData2, intCount2 and the intRsw2
    ''' switch.
    ''' </summary>
    Private Sub SetHinsyu()

        Dim i As Integer

        With vaSpread1_1_Sheet1

            If intRsw2 = 1 Then
                .RowCount = 0
                Exit Sub
            End If

            .RowCount = intCount2 + 1

            For i = 0 To intCount2

                .Cells(i, 0).Text = CStr(MenuData2(i).lngCode)
                .Cells(i, 1).Text = MenuData2(i).strMeisyou

                If MenuData2(i).blnsiyou = True Then
                    .Cells(i, 2).Text = 1
                Else
                    .Cells(i, 2).Text = 0
                End If

            Next i

            .Rows(0, .RowCount - 1).Height = 32

        End With


    End Sub
    ''' <summary>
    ''' Follows the same pattern for vaSpread1_2 with MenuData3, intCount3 and intRsw3, except that
    ''' column 2 is written through Value instead of Text.
    ''' </summary>
    Private Sub SetJiyuu1()

        Dim i As Integer

        With vaSpread1_2_Sheet1

            If intRsw3 = 1 Then
                .RowCount = 0
                Exit Sub
            End If

            .RowCount = intCount3 + 1

            For i = 0 To intCount3

                .Cells(i, 0).Text = CStr(MenuData3(i).lngCode)
                .Cells(i, 1).Text = MenuData3(i).strMeisyou

                If MenuData3(i).blnsiyou = True Then
                    .Cells(i, 2).Value = 1
                Else
                    .Cells(i, 2).Value = 0
                End If

            Next i

            .Rows(0, .RowCount - 1).Height = 32

        End With

    End Sub
    ''' <summary>
    ''' Follows the same pattern as SetJiyuu1 for vaSpread1_3, MenuData4, intCount4 and intRsw4.
    ''' </summary>
    Private Sub SetJiyuu2()

        Dim i As Integer

        With vaSpread1_3_Sheet1

            If intRsw4 = 1 Then
                .RowCount = 0
                Exit Sub
            End If

            .RowCount = intCount4 + 1

            For i = 0 To intCount4

                .Cells(i, 0).Text = CStr(MenuData4(i).lngCode)
                .Cells(i, 1).Text = MenuData4(i).strMeisyou

                If MenuData4(i).blnsiyou = True Then
                    .Cells(i, 2).Value = 1
                Else
                    .Cells(i, 2).Value = 0
                End If

            Next i

            .Rows(0, .RowCount - 1).Height = 32

        End With

    End Sub
    ''' <summary>
    ''' Follows the same pattern as SetJiyuu1 for vaSpread1_4, MenuData5, intCount5 and intRsw5.
    ''' </summary>
    Private Sub SetJiyuu3()

        Dim i As Integer

        With vaSpread1_4_Sheet1

            If intRsw5 = 1 Then
                .RowCount = 0
                Exit Sub
            End If

            .RowCount = intCount5 + 1

            For i = 0 To intCount5

                .Cells(i, 0).Text = CStr(MenuData5(i).lngCode)
                .Cells(i, 1).Text = MenuData5(i).strMeisyou

                If MenuData5(i).blnsiyou = True Then
                    .Cells(i, 2).Value = 1
                Else
                    .Cells(i, 2).Value = 0
                End If

            Next i

            .Rows(0, .RowCount - 1).Height = 32

        End With

    End Sub
    ''' <summary>
    ''' Follows the same pattern as SetJiyuu1 for vaSpread1_5, MenuData6, intCount6 and intRsw6.
    ''' </summary>
    Private Sub SetJiyuu4()

        Dim i As Integer

        With vaSpread1_5_Sheet1

            If intRsw6 = 1 Then
                .RowCount = 0
                Exit Sub
            End If

            .RowCount = intCount6 + 1

            For i = 0 To intCount6

                ' lngCode is assigned to Text without CStr, relying on the implicit conversion
                ' that Option Strict Off permits.
                .Cells(i, 0).Text = MenuData6(i).lngCode
                .Cells(i, 1).Text = MenuData6(i).strMeisyou

                If MenuData6(i).blnsiyou = True Then
                    .Cells(i, 2).Value = 1
                Else
                    .Cells(i, 2).Value = 0
                End If

            Next i

            .Rows(0, .RowCount - 1).Height = 32

        End With

    End Sub
    ''' <summary>
    ''' Handles all six ribbon buttons, telling them apart by control name. spIndex then picks the
    ''' target: 0 means vaSpread1_0 and MenuData1, and 5 means vaSpread1_5 and MenuData6. An spIndex
    ''' outside 0 to 5 matches no case, so the click does nothing beyond the key check and the
    ''' cursor change.
    ''' </summary>
    Private Sub SSRibbon6_Click(sender As Object, e As EventArgs) Handles SSRibbon6_0.Click, SSRibbon6_1.Click, SSRibbon6_2.Click, SSRibbon6_3.Click, SSRibbon6_4.Click, SSRibbon6_5.Click

        ' Check_USBKEY runs on every click of any of the six buttons, before the cursor changes
        ' and before any action.
        Check_USBKEY()

        '**************************************************
        '   処理名：SSRibbon6_Click
        '   機能　：メニューボタンのクリックイベント
        '   備考　：
        '**************************************************
        Dim n As Integer
        Dim ss As GrapeCity.Win.Buttons.GcShapeButton

        ' The Handles list names only GcShapeButton controls, so the cast to that type matches
        ' every sender listed there.
        ss = CType(sender, GrapeCity.Win.Buttons.GcShapeButton)

        ' The wait cursor covers the whole selected action and is set back at the end of the
        ' method.
        Me.Cursor = Cursors.WaitCursor

        Select Case ss.Name
            Case "SSRibbon6_0"

                ' Adds a row by calling the spTmeisai routine numbered spIndex + 1, which appends
                ' a blank row to that grid and grows its array.
                Select Case spIndex
                    Case 0
                        spTmeisai1()
                    Case 1
                        spTmeisai2()
                    Case 2
                        spTmeisai3()
                    Case 3
                        spTmeisai4()
                    Case 4
                        spTmeisai5()
                    Case 5
                        spTmeisai6()
                End Select

            Case "SSRibbon6_1"

                ' Calls the spSmeisai routine numbered spIndex + 1 for the selected grid.
                Select Case spIndex
                    Case 0
                        spSmeisai1()
                    Case 1
                        spSmeisai2()
                    Case 2
                        spSmeisai3()
                    Case 3
                        spSmeisai4()
                    Case 4
                        spSmeisai5()
                    Case 5
                        spSmeisai6()
                End Select

            Case "SSRibbon6_2"

                ' blnGetCSV is True only while the modal frmS0036 dialog is open from this button,
                ' and is set back to False as soon as ShowDialog returns.
                blnGetCSV = True
                frmS0036.ShowDialog(Me)
                blnGetCSV = False

                ' blnGetCSVOK is read after the dialog closes. When it is True, getMaster and then
                ' dspHyouji3 run in that order, and the flag is cleared afterwards so the next
                ' click starts from False.
                If blnGetCSVOK = True Then
                    getMaster()
                    dspHyouji3()
                End If

                blnGetCSVOK = False

            Case "SSRibbon6_3"

                ' Clears the selected grid: each case shrinks the array to one element, sets the
                ' count to zero and removes all grid rows. The next add row then gives RowCount 1,
                ' count 0 and an array of one element, which keeps the three in step.
                Select Case spIndex

                    Case 0
                        ReDim MenuData1(0)
                        intCount = 0
                        vaSpread1_0_Sheet1.RowCount = 0

                    Case 1
                        ReDim MenuData2(0)
                        intCount2 = 0
                        vaSpread1_1_Sheet1.RowCount = 0

                    Case 2
                        ReDim MenuData3(0)
                        intCount3 = 0
                        vaSpread1_2_Sheet1.RowCount = 0

                    Case 3
                        ReDim MenuData4(0)
                        intCount4 = 0
                        vaSpread1_3_Sheet1.RowCount = 0

                    Case 4
                        ReDim MenuData5(0)
                        intCount5 = 0
                        vaSpread1_4_Sheet1.RowCount = 0

                    Case 5
                        ReDim MenuData6(0)
                        intCount6 = 0
                        vaSpread1_5_Sheet1.RowCount = 0

                End Select

            Case "SSRibbon6_4"

                ' Selects all by writing 1 into column 2 of every row of the chosen grid. The loop
                ' runs n from 1 to RowCount and writes row n - 1, so rows 0 to RowCount - 1 are
                ' covered and an empty grid is skipped. Only the grid changes here; the MenuData
                ' array is not touched.
                Select Case spIndex

                    Case 0
                        With vaSpread1_0_Sheet1
                            For n = 1 To .RowCount
                                .Cells(n - 1, 2).Value = 1
                            Next n
                        End With
                    Case 1
                        With vaSpread1_1_Sheet1
                            For n = 1 To .RowCount
                                .Cells(n - 1, 2).Value = 1
                            Next n
                        End With
                    Case 2

                        With vaSpread1_2_Sheet1
                            For n = 1 To .RowCount
                                .Cells(n - 1, 2).Value = 1
                            Next n
                        End With

                    Case 3
                        With vaSpread1_3_Sheet1
                            For n = 1 To .RowCount
                                .Cells(n - 1, 2).Value = 1
                            Next n
                        End With
                    Case 4
                        With vaSpread1_4_Sheet1
                            For n = 1 To .RowCount
                                .Cells(n - 1, 2).Value = 1
                            Next n
                        End With
                    Case 5
                        With vaSpread1_5_Sheet1
                            For n = 1 To .RowCount
                                .Cells(n - 1, 2).Value = 1
                            Next n
                        End With
                End Select
            Case "SSRibbon6_5"

                ' Clears every mark the same way as above, by writing 0 into column 2 of every row
                ' of the chosen grid.
                Select Case spIndex

                    Case 0
                        With vaSpread1_0_Sheet1
                            For n = 1 To .RowCount
                                .Cells(n - 1, 2).Value = 0
                            Next n
                        End With
                    Case 1
                        With vaSpread1_1_Sheet1
                            For n = 1 To .RowCount
                                .Cells(n - 1, 2).Value = 0
                            Next n
                        End With
                    Case 2

                        With vaSpread1_2_Sheet1
                            For n = 1 To .RowCount
                                .Cells(n - 1, 2).Value = 0
                            Next n
                        End With

                    Case 3
                        With vaSpread1_3_Sheet1
                            For n = 1 To .RowCount
                                .Cells(n - 1, 2).Value = 0
                            Next n
                        End With
                    Case 4
                        With vaSpread1_4_Sheet1
                            For n = 1 To .RowCount
                                .Cells(n - 1, 2).Value = 0
                            Next n
                        End With
                    Case 5
                        With vaSpread1_5_Sheet1
                            For n = 1 To .RowCount
                                .Cells(n - 1, 2).Value = 0
                            Next n
                        End With
                End Select
        End Select

        ' This line is reached after every branch, including a button name or spIndex that matched
        ' no case.
        Me.Cursor = Cursors.Default

    End Sub
    ''' <summary>
    ''' Appends one blank row to vaSpread1_0 and grows MenuData1 to match. For example, with three
    ''' rows before the call, the new row is index 3, intCount becomes 3, and MenuData1 is resized
    ''' to indices 0 to 3, with Preserve keeping the first three elements.
    ''' </summary>
    Private Sub spTmeisai1()

        'スプレッドに明細行を一行追加する

        With vaSpread1_0_Sheet1
            '行追加
            .AddRows(.RowCount, 1)
            '行高さ設定
            .Rows(.RowCount - 1).Height = 32
            'データ数を更新
            intCount = .RowCount - 1

            ' The new row starts with an empty code and name and a 0 in column 2.
            .Cells(.RowCount - 1, 0).Text = ""
            .Cells(.RowCount - 1, 1).Text = ""
            .Cells(.RowCount - 1, 2).Text = 0

            ' Moves the active cell to the new row's code column and turns on edit mode, so typing
            ' goes straight into that cell.
            .SetActiveCell(.RowCount - 1, 0)
            vaSpread1_0.EditMode = True
        End With

        ' Runs after the grid change because it uses the intCount just updated. The added element
        ' keeps its default values and is not filled from the empty cells.
        ReDim Preserve MenuData1(intCount)

    End Sub
    ''' <summary>
    ''' Follows the same steps as spTmeisai1, but for vaSpread1_1, intCount2 and MenuData2.
    ''' </summary>
    Private Sub spTmeisai2()

        'スプレッドに明細行を一行追加する

        With vaSpread1_1_Sheet1
            '行追加
            .AddRows(.RowCount, 1)
            '行高さ設定
            .Rows(.RowCount - 1).Height = 32
            'データ数を更新
            intCount2 = .RowCount - 1

            .Cells(.RowCount - 1, 0).Text = ""
            .Cells(.RowCount - 1, 1).Text = ""
            .Cells(.RowCount - 1, 2).Text = 0

            .SetActiveCell(.RowCount - 1, 0)

            vaSpread1_1.EditMode = True
        End With

        ReDim Preserve MenuData2(intCount2)

    End Sub
    ''' <summary>
    ''' Follows the same steps as spTmeisai1, but for vaSpread1_2, intCount3 and MenuData3.
    ''' </summary>
    Private Sub spTmeisai3()

        'スプレッドに明細行を一行追加する

        With vaSpread1_2_Sheet1
            '行追加
            .AddRows(.RowCount, 1)
            '行高さ設定
            .Rows(.RowCount - 1).Height = 32
            'データ数を更新
            intCount3 = .RowCount - 1

            .Cells(.RowCount - 1, 0).Text = ""
            .Cells(.RowCount - 1, 1).Text = ""
            .Cells(.RowCount - 1, 2).Text = 0

            .SetActiveCell(.RowCount - 1, 0)

            vaSpread1_2.EditMode = True
        End With

        ReDim Preserve MenuData3(intCount3)

    End Sub
    ''' <summary>
    ''' Follows the same steps as spTmeisai1, but for vaSpread1_3, intCount4 and MenuData4.
    ''' </summary>
    Private Sub spTmeisai4()

        'スプレッドに明細行を一行追加する

        With vaSpread1_3_Sheet1
            '行追加
            .AddRows(.RowCount, 1)
            '行高さ設定
            .Rows(.RowCount - 1).Height = 32
            'データ数を更新
            intCount4 = .RowCount - 1

            .Cells(.RowCount - 1, 0).Text = ""
            .Cells(.RowCount - 1, 1).Text = ""
            .Cells(.RowCount - 1, 2).Text = 0

            .SetActiveCell(.RowCount - 1, 0)

            vaSpread1_3.EditMode = True
        End With

        ReDim Preserve MenuData4(intCount4)

    End Sub
    ''' <summary>
    ''' Follows the same steps as spTmeisai1, but for vaSpread1_4, intCount5 and MenuData5.
    ''' </summary>
    Private Sub spTmeisai5()

        'スプレッドに明細行を一行追加する

        With vaSpread1_4_Sheet1
            '行追加
            .AddRows(.RowCount, 1)
            '行高さ設定
            .Rows(.RowCount - 1).Height = 32
            'データ数を更新
            intCount5 = .RowCount - 1

            .Cells(.RowCount - 1, 0).Text = ""
            .Cells(.RowCount - 1, 1).Text = ""
            .Cells(.RowCount - 1, 2).Text = 0

            .SetActiveCell(.RowCount - 1, 0)

            vaSpread1_4.EditMode = True
        End With

        ReDim Preserve MenuData5(intCount5)


    End Sub
    ''' <summary>
    ''' Follows the same steps as spTmeisai1, but for vaSpread1_5, intCount6 and MenuData6.
    ''' </summary>
    Private Sub spTmeisai6()


        'スプレッドに明細行を一行追加する

        With vaSpread1_5_Sheet1
            '行追加
            .AddRows(.RowCount, 1)
            '行高さ設定
            .Rows(.RowCount - 1).Height = 32
            'データ数を更新
            intCount6 = .RowCount - 1

            .Cells(.RowCount - 1, 0).Text = ""
            .Cells(.RowCount - 1, 1).Text = ""
            .Cells(.RowCount - 1, 2).Text = 0

            .SetActiveCell(.RowCount - 1, 0)

            vaSpread1_5.EditMode = True
        End With

        ReDim Preserve MenuData6(intCount6)

    End Sub


End Class
