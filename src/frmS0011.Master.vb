Option Strict Off
Option Explicit On

Imports GrapeCity.Win.PlusPak
Imports GrapeCity.Framework.Win
Imports FarPoint.Win.Spread
Imports System.Data.SqlClient

Partial Public Class frmS0011

    Inherits System.Windows.Forms.Form

#Region " 終了日付台帳明細"

    ''' <summary>
    ''' Deletes the active row from the first sheet and from MenuData1 together, so that each sheet
    ''' row and the array entry with the same index stay paired for the later save. Rows below the
    ''' active one move up by one, then the last row, now repeated, is cut off. Example with rows 0
    ''' to 4 and row 2 active: row 3 is copied into 2 and row 4 into 3, intCount goes from 4 to 3,
    ''' MenuData1 shrinks to indexes 0 to 3 and RowCount goes from 5 to 4.
    ''' </summary>
    Private Sub spSmeisai1()

        Dim i, j, k As Integer
        Dim strD1, strM1 As String
        Dim blnS1 As Boolean

        With vaSpread1_0_Sheet1


            ' The shift starts one row below the active row. If the active row is the last one,
            ' the loop runs zero times and only the trimming below removes it.
            i = .ActiveRowIndex + 1

            For j = i To .RowCount - 1
                k = j - 1

                strD1 = .Cells(j, 0).Text
                strM1 = .Cells(j, 1).Text
                ' Column 2 is read as text and converted with CBool, then written one row up
                ' through Value as a Boolean.
                blnS1 = CBool(.Cells(j, 2).Text)

                ' The array entry moves with its row, so after the shift MenuData1(k) matches
                ' sheet row k again.
                MenuData1(k).lngCode = MenuData1(j).lngCode
                MenuData1(k).strMeisyou = MenuData1(j).strMeisyou
                MenuData1(k).blnsiyou = MenuData1(j).blnsiyou

                .Cells(k, 0).Text = strD1
                .Cells(k, 1).Text = strM1
                .Cells(k, 2).Value = blnS1

            Next


            ' intCount is the last used index, so 0 here means the sheet held a single row. In
            ' that case the sheet is cleared outright instead of the array being shrunk.
            If intCount <> 0 Then
                intCount = intCount - 1
                ReDim MenuData11(intCount)
            Else
                ' MenuData1 keeps one empty element, RowCount becomes 0 and intCount stays 0. The
                ' update and insert routines test RowCount = 0 before they use intCount.
                ReDim MenuData1(0)
                .RowCount = 0
                Exit Sub

            End If

            ' ReDim without Preserve discards an array's contents, so the first intCount + 1
            ' entries are staged in MenuData11 before MenuData1 is rebuilt at its new size.
            For i = 0 To intCount
                MenuData11(i).lngCode = MenuData1(i).lngCode
                MenuData11(i).strMeisyou = MenuData1(i).strMeisyou
                MenuData11(i).blnsiyou = MenuData1(i).blnsiyou
            Next

            ' This empties MenuData1. The loop below restores entries 0 to intCount from the
            ' staged copy, which drops the former last entry.
            ReDim MenuData1(intCount)

            For i = 0 To intCount
                MenuData1(i).lngCode = MenuData11(i).lngCode
                MenuData1(i).strMeisyou = MenuData11(i).strMeisyou
                MenuData1(i).blnsiyou = MenuData11(i).blnsiyou
            Next


            ' Removing the last sheet row matches the array shrink above. If RowCount was intCount
            ' + 1 before the delete, it is again afterwards.
            .RowCount = .RowCount - 1
        End With


    End Sub
#End Region
#Region " 終了日付台帳明細"

    ''' <summary>
    ''' Performs the same row deletion as spSmeisai1, for the second sheet, MenuData2 and intCount2.
    ''' spSmeisai3 to spSmeisai5 repeat it for the next three sheets with their own arrays and
    ''' counters.
    ''' </summary>
    Private Sub spSmeisai2()

        Dim i, j, k As Integer
        Dim strD1, strM1 As String
        Dim blnS1 As Boolean

        With vaSpread1_1_Sheet1


            i = .ActiveRowIndex + 1

            For j = i To .RowCount - 1
                k = j - 1

                strD1 = .Cells(j, 0).Text
                strM1 = .Cells(j, 1).Text
                blnS1 = CBool(.Cells(j, 2).Text)

                MenuData2(k).lngCode = MenuData2(j).lngCode
                MenuData2(k).strMeisyou = MenuData2(j).strMeisyou
                MenuData2(k).blnsiyou = MenuData2(j).blnsiyou

                .Cells(k, 0).Text = strD1
                .Cells(k, 1).Text = strM1
                .Cells(k, 2).Value = blnS1

            Next


            If intCount2 <> 0 Then
                intCount2 = intCount2 - 1
                ReDim MenuData11(intCount2)
            Else
                ReDim MenuData2(0)
                .RowCount = 0
                Exit Sub

            End If

            For i = 0 To intCount2
                MenuData11(i).lngCode = MenuData2(i).lngCode
                MenuData11(i).strMeisyou = MenuData2(i).strMeisyou
                MenuData11(i).blnsiyou = MenuData2(i).blnsiyou
            Next

            ReDim MenuData2(intCount2)

            For i = 0 To intCount2
                MenuData2(i).lngCode = MenuData11(i).lngCode
                MenuData2(i).strMeisyou = MenuData11(i).strMeisyou
                MenuData2(i).blnsiyou = MenuData11(i).blnsiyou
            Next


            .RowCount = .RowCount - 1
        End With


    End Sub
#End Region
#Region " 終了日付台帳明細"

    Private Sub spSmeisai3()

        Dim i, j, k As Integer
        Dim strD1, strM1 As String
        Dim blnS1 As Boolean

        With vaSpread1_2_Sheet1


            i = .ActiveRowIndex + 1

            For j = i To .RowCount - 1
                k = j - 1

                strD1 = .Cells(j, 0).Text
                strM1 = .Cells(j, 1).Text
                blnS1 = CBool(.Cells(j, 2).Text)

                MenuData3(k).lngCode = MenuData3(j).lngCode
                MenuData3(k).strMeisyou = MenuData3(j).strMeisyou
                MenuData3(k).blnsiyou = MenuData3(j).blnsiyou

                .Cells(k, 0).Text = strD1
                .Cells(k, 1).Text = strM1
                .Cells(k, 2).Value = blnS1

            Next


            If intCount3 <> 0 Then
                intCount3 = intCount3 - 1
                ReDim MenuData11(intCount3)
            Else
                ReDim MenuData3(0)
                .RowCount = 0
                Exit Sub

            End If

            For i = 0 To intCount3
                MenuData11(i).lngCode = MenuData3(i).lngCode
                MenuData11(i).strMeisyou = MenuData3(i).strMeisyou
                MenuData11(i).blnsiyou = MenuData3(i).blnsiyou
            Next

            ReDim MenuData3(intCount3)

            For i = 0 To intCount3
                MenuData3(i).lngCode = MenuData11(i).lngCode
                MenuData3(i).strMeisyou = MenuData11(i).strMeisyou
                MenuData3(i).blnsiyou = MenuData11(i).blnsiyou
            Next


            .RowCount = .RowCount - 1
        End With


    End Sub
#End Region
#Region " 終了日付台帳明細"

    Private Sub spSmeisai4()

        Dim i, j, k As Integer
        Dim strD1, strM1 As String
        Dim blnS1 As Boolean

        With vaSpread1_3_Sheet1


            i = .ActiveRowIndex + 1

            For j = i To .RowCount - 1
                k = j - 1

                strD1 = .Cells(j, 0).Text
                strM1 = .Cells(j, 1).Text
                blnS1 = CBool(.Cells(j, 2).Text)

                MenuData4(k).lngCode = MenuData4(j).lngCode
                MenuData4(k).strMeisyou = MenuData4(j).strMeisyou
                MenuData4(k).blnsiyou = MenuData4(j).blnsiyou

                .Cells(k, 0).Text = strD1
                .Cells(k, 1).Text = strM1
                .Cells(k, 2).Value = blnS1

            Next


            If intCount4 <> 0 Then
                intCount4 = intCount4 - 1
                ReDim MenuData11(intCount4)
            Else
                ReDim MenuData4(0)
                .RowCount = 0
                Exit Sub

            End If

            For i = 0 To intCount4
                MenuData11(i).lngCode = MenuData4(i).lngCode
                MenuData11(i).strMeisyou = MenuData4(i).strMeisyou
                MenuData11(i).blnsiyou = MenuData4(i).blnsiyou
            Next

            ReDim MenuData4(intCount4)

            For i = 0 To intCount4
                MenuData4(i).lngCode = MenuData11(i).lngCode
                MenuData4(i).strMeisyou = MenuData11(i).strMeisyou
                MenuData4(i).blnsiyou = MenuData11(i).blnsiyou
            Next


            .RowCount = .RowCount - 1
        End With


    End Sub
#End Region
#Region " 終了日付台帳明細"

    Private Sub spSmeisai5()

        Dim i, j, k As Integer
        Dim strD1, strM1 As String
        Dim blnS1 As Boolean

        With vaSpread1_4_Sheet1


            i = .ActiveRowIndex + 1

            For j = i To .RowCount - 1
                k = j - 1

                strD1 = .Cells(j, 0).Text
                strM1 = .Cells(j, 1).Text
                blnS1 = CBool(.Cells(j, 2).Text)

                MenuData5(k).lngCode = MenuData5(j).lngCode
                MenuData5(k).strMeisyou = MenuData5(j).strMeisyou
                MenuData5(k).blnsiyou = MenuData5(j).blnsiyou

                .Cells(k, 0).Text = strD1
                .Cells(k, 1).Text = strM1
                .Cells(k, 2).Value = blnS1

            Next


            If intCount5 <> 0 Then
                intCount5 = intCount5 - 1
                ReDim MenuData11(intCount5)
            Else
                ReDim MenuData5(0)
                .RowCount = 0
                Exit Sub

            End If

            For i = 0 To intCount5
                MenuData11(i).lngCode = MenuData5(i).lngCode
                MenuData11(i).strMeisyou = MenuData5(i).strMeisyou
                MenuData11(i).blnsiyou = MenuData5(i).blnsiyou
            Next

            ReDim MenuData5(intCount5)

            For i = 0 To intCount5
                MenuData5(i).lngCode = MenuData11(i).lngCode
                MenuData5(i).strMeisyou = MenuData11(i).strMeisyou
                MenuData5(i).blnsiyou = MenuData11(i).blnsiyou
            Next


            .RowCount = .RowCount - 1
        End With


    End Sub
#End Region
#Region " 終了日付台帳明細"

    ''' <summary>
    ''' Performs the same row deletion for the sixth sheet, MenuData6 and intCount6.
    ''' </summary>
    Private Sub spSmeisai6()

        Dim i, j, k As Integer
        Dim strD1, strM1 As String
        Dim blnS1 As Boolean

        With vaSpread1_5_Sheet1


            i = .ActiveRowIndex + 1

            For j = i To .RowCount - 1
                k = j - 1

                strD1 = .Cells(j, 0).Text
                strM1 = .Cells(j, 1).Text
                blnS1 = CBool(.Cells(j, 2).Text)

                MenuData6(k).lngCode = MenuData6(j).lngCode
                MenuData6(k).strMeisyou = MenuData6(j).strMeisyou
                MenuData6(k).blnsiyou = MenuData6(j).blnsiyou

                .Cells(k, 0).Text = strD1
                .Cells(k, 1).Text = strM1
                .Cells(k, 2).Value = blnS1

            Next


            If intCount6 <> 0 Then
                intCount6 = intCount6 - 1
                ' Unlike the other five deletions, this one stages the entries in MenuData12
                ' rather than MenuData11.
                ReDim MenuData12(intCount6)
            Else
                ReDim MenuData6(0)
                .RowCount = 0
                Exit Sub

            End If

            For i = 0 To intCount6
                MenuData12(i).lngCode = MenuData6(i).lngCode
                MenuData12(i).strMeisyou = MenuData6(i).strMeisyou
                MenuData12(i).blnsiyou = MenuData6(i).blnsiyou
            Next

            ReDim MenuData6(intCount6)

            For i = 0 To intCount6
                MenuData6(i).lngCode = MenuData12(i).lngCode
                MenuData6(i).strMeisyou = MenuData12(i).strMeisyou
                MenuData6(i).blnsiyou = MenuData12(i).blnsiyou
            Next


            .RowCount = .RowCount - 1
        End With


    End Sub
#End Region
#Region " Masterを更新 "

    ''' <summary>
    ''' Saves the screen. The function returns 1 at the first failed check, after showing a message,
    ''' and 0 once the tables are rewritten. The blank and format checks read the sheets directly.
    ''' updMaster1 to updMaster6 then copy the sheets into the MenuData arrays, and chkMaster looks
    ''' for duplicate codes only after that, because it compares the arrays, not the cells. No
    ''' database write happens until every check has passed.
    ''' </summary>
    Private Function updSpread() As Integer
        Dim strMsg As String

        ' intCount7 is lowered by one when it is positive, so it never goes below 0. Nothing else
        ' in this function reads it.
        If intCount7 > 0 Then
            intCount7 = intCount7 - 1
        End If

        ' chkSpace reports through errSw, not through a return value, so errSw is tested next.
        chkSpace()

        If errSw <> 0 Then
            ' The form is disabled while the message is shown and enabled again before the
            ' function returns.
            Me.Enabled = False
            strMsg = "マスタに空白行が存在します。" & ControlChars.CrLf & _
                        "必ずコードと名称を入力して下さい。"
            setMessage(1, strMsg)
            Me.Enabled = True
            Return 1
        End If

        ' fncNumberCheck shows its own message, so only the result code is returned here.
        If fncNumberCheck() = False Then
            Return 1
        End If

        ' The range is tested only when the text is numeric, so non-numeric text in txtRS232CS
        ' gets past this check. For example, 0 and 1000 fail, while 1 and 999 pass.
        If IsNumeric(txtRS232CS.Text) = True Then
            If CDbl(txtRS232CS.Text) < 1 Or CDbl(txtRS232CS.Text) > 999 Then
                strMsg = "入力値が誤っています。"
                Call setMessage(1, strMsg)
                Me.Enabled = True
                Return 1
            End If
        End If

        ' These copy the edited cells into MenuData1 to MenuData6, which chkMaster and the insert
        ' routines then read.
        Call updMaster1()
        Call updMaster2()
        Call updMaster3()
        Call updMaster4()
        Call updMaster5()
        Call updMaster6()

        ' If chkMaster ran before the updMaster calls, it would test the array values from before
        ' editing.
        Call chkMaster()

        If errSw <> 0 Then
            Me.Enabled = False
            strMsg = "マスタに同じコードが存在します。" & ControlChars.CrLf & _
                        "コードを変更して下さい。"
            setMessage(1, strMsg)
            Me.Enabled = True
            Return 1
        End If

        ' chkHantei returns True unconditionally, so this branch is never taken.
        If chkHantei() = False Then
            Me.Enabled = False
            strMsg = "判定条件の入力範囲が不正です。" & ControlChars.CrLf & _
                        "入力範囲を変更して下さい。"
            setMessage(1, strMsg)
            Me.Enabled = True
            Return 1
        End If

        ' Every master table is emptied first and then refilled from the arrays, so a sheet with
        ' no rows leaves its table empty.
        Call delMaster()
        Call insMaster1()
        Call insMaster2()
        Call insMaster3()
        Call insMaster4()
        Call insMaster5()
        Call insMaster6()
        Call insHantei()

        Return 0
    End Function
#End Region
#Region " Master1を更新 "

    ''' <summary>
    ''' Copies each row of the first sheet into MenuData1 at the same index, for rows 0 to intCount.
    ''' A row whose code cell is empty is skipped and keeps its earlier array values. When called
    ''' from updSpread, chkSpace has already rejected blank codes. CLng turns the code text into a
    ''' number and raises an error on text it cannot convert.
    ''' </summary>
    Private Sub updMaster1()
        Dim RowCnt, rtn As Integer

        With vaSpread1_0_Sheet1

            ' An emptied sheet leaves intCount at 0, so without this exit the loop would still
            ' read row 0.
            If .RowCount = 0 Then
                Exit Sub
            End If

            For RowCnt = 0 To intCount
                rtn = RowCnt
                If .Cells(rtn, 0).Text <> "" Then
                    MenuData1(RowCnt).lngCode = CLng(.Cells(rtn, 0).Text)
                    MenuData1(RowCnt).strMeisyou = .Cells(rtn, 1).Text
                    MenuData1(RowCnt).blnsiyou = .Cells(rtn, 2).Value
                End If
            Next

        End With

    End Sub
#End Region
#Region " Master2を更新 "

    ''' <summary>
    ''' Performs the same copy as updMaster1, for the second sheet into MenuData2 up to intCount2.
    ''' updMaster3 to updMaster6 follow the same pattern.
    ''' </summary>
    Private Sub updMaster2()
        Dim RowCnt, rtn As Integer

        With vaSpread1_1_Sheet1

            If .RowCount = 0 Then
                Exit Sub
            End If

            For RowCnt = 0 To intCount2
                rtn = RowCnt
                If .Cells(rtn, 0).Text <> "" Then
                    MenuData2(RowCnt).lngCode = CLng(.Cells(rtn, 0).Text)
                    MenuData2(RowCnt).strMeisyou = .Cells(rtn, 1).Text
                    MenuData2(RowCnt).blnsiyou = .Cells(rtn, 2).Value
                End If
            Next

        End With

    End Sub
#End Region
#Region " Master3を更新 "

    Private Sub updMaster3()
        Dim RowCnt, rtn As Integer

        With vaSpread1_2_Sheet1

            If .RowCount = 0 Then
                Exit Sub
            End If

            For RowCnt = 0 To intCount3
                rtn = RowCnt
                If .Cells(rtn, 0).Text <> "" Then
                    MenuData3(RowCnt).lngCode = CLng(.Cells(rtn, 0).Text)
                    MenuData3(RowCnt).strMeisyou = .Cells(rtn, 1).Text
                    MenuData3(RowCnt).blnsiyou = .Cells(rtn, 2).Value
                End If
            Next

        End With

    End Sub
#End Region
#Region " Master4を更新 "

    Private Sub updMaster4()
        Dim RowCnt, rtn As Integer

        With vaSpread1_3_Sheet1

            If .RowCount = 0 Then
                Exit Sub
            End If

            For RowCnt = 0 To intCount4
                rtn = RowCnt
                If .Cells(rtn, 0).Text <> "" Then
                    MenuData4(RowCnt).lngCode = CLng(.Cells(rtn, 0).Text)
                    MenuData4(RowCnt).strMeisyou = .Cells(rtn, 1).Text
                    ' Here and in updMaster5, blnsiyou is filled from the cell's Text rather than
                    ' its Value, and the conversion is left implicit under Option Strict Off.
                    MenuData4(RowCnt).blnsiyou = .Cells(rtn, 2).Text
                End If
            Next

        End With

    End Sub
#End Region
#Region " Master5を更新 "

    Private Sub updMaster5()
        Dim RowCnt, rtn As Integer

        With vaSpread1_4_Sheet1

            If .RowCount = 0 Then
                Exit Sub
            End If

            For RowCnt = 0 To intCount5
                rtn = RowCnt
                If .Cells(rtn, 0).Text <> "" Then
                    MenuData5(RowCnt).lngCode = CLng(.Cells(rtn, 0).Text)
                    MenuData5(RowCnt).strMeisyou = .Cells(rtn, 1).Text
                    MenuData5(RowCnt).blnsiyou = .Cells(rtn, 2).Text
                End If
            Next

        End With

    End Sub
#End Region
#Region " Master6を更新 "

    Private Sub updMaster6()
        Dim RowCnt, rtn As Integer

        With vaSpread1_5_Sheet1

            If .RowCount = 0 Then
                Exit Sub
            End If

            For RowCnt = 0 To intCount6
                rtn = RowCnt
                If .Cells(rtn, 0).Text <> "" Then
                    ' The code text is assigned without CLng, so its conversion to the type of
                    ' lngCode is implicit. insMaster6 later writes this code as a quoted literal.
                    MenuData6(RowCnt).lngCode = .Cells(rtn, 0).Text
                    MenuData6(RowCnt).strMeisyou = .Cells(rtn, 1).Text
                    MenuData6(RowCnt).blnsiyou = .Cells(rtn, 2).Text
                End If
            Next

        End With

    End Sub
#End Region
#Region " Masterを登録 "

    ''' <summary>
    ''' Empties all six master tables and sets intRsw to intRsw6 to 1. An insert routine clears its
    ''' flag to 0 only when it inserts at least one row, so a flag still at 1 after a save marks a
    ''' table that was left empty.
    ''' </summary>
    Private Sub delMaster()
        Dim strSQLCmd As String

        strSQLCmd = ""
        strSQLCmd = strSQLCmd & "DELETE "
        strSQLCmd = strSQLCmd & " FROM TM_品位 "
        mCn1.Execute(strSQLCmd, , ADODB.CommandTypeEnum.adCmdText)
        intRsw = 1


        strSQLCmd = ""
        strSQLCmd = strSQLCmd & "DELETE "
        strSQLCmd = strSQLCmd & " FROM TM_品種 "
        mCn1.Execute(strSQLCmd, , ADODB.CommandTypeEnum.adCmdText)
        intRsw2 = 1


        strSQLCmd = ""
        strSQLCmd = strSQLCmd & "DELETE "
        strSQLCmd = strSQLCmd & " FROM TM_自由項目１ "
        mCn1.Execute(strSQLCmd, , ADODB.CommandTypeEnum.adCmdText)
        intRsw3 = 1


        strSQLCmd = ""
        strSQLCmd = strSQLCmd & "DELETE "
        strSQLCmd = strSQLCmd & " FROM TM_自由項目２ "
        mCn1.Execute(strSQLCmd, , ADODB.CommandTypeEnum.adCmdText)
        intRsw4 = 1


        strSQLCmd = ""
        strSQLCmd = strSQLCmd & "DELETE "
        strSQLCmd = strSQLCmd & " FROM TM_自由項目３ "
        mCn1.Execute(strSQLCmd, , ADODB.CommandTypeEnum.adCmdText)
        intRsw5 = 1


        strSQLCmd = ""
        strSQLCmd = strSQLCmd & "DELETE "
        strSQLCmd = strSQLCmd & " FROM TM_自由項目４ "
        mCn1.Execute(strSQLCmd, , ADODB.CommandTypeEnum.adCmdText)
        intRsw6 = 1


    End Sub
#End Region
#Region " Master1を登録 "

    ''' <summary>
    ''' Writes one INSERT per MenuData1 entry, for indexes 0 to intCount, with the statement built
    ''' as text. Single quotes in the name are doubled, so a name such as ab'c is sent as 'ab''c'.
    ''' The code and the flag are appended as unquoted values.
    ''' </summary>
    Private Sub insMaster1()
        Dim i As Integer
        Dim strSQLCmd As String

        If vaSpread1_0_Sheet1.RowCount = 0 Then
            Exit Sub
        End If

        For i = 0 To intCount
            strSQLCmd = ""
            strSQLCmd = strSQLCmd & "INSERT INTO TM_品位"
            strSQLCmd = strSQLCmd & "( "
            strSQLCmd = strSQLCmd & "コード "
            strSQLCmd = strSQLCmd & ",名称 "
            strSQLCmd = strSQLCmd & ",使用フラグ "
            strSQLCmd = strSQLCmd & ") VALUES ("
            strSQLCmd = strSQLCmd & MenuData1(i).lngCode & ","
            strSQLCmd = strSQLCmd & "'" & Replace(MenuData1(i).strMeisyou, "'", "''") & "',"
            strSQLCmd = strSQLCmd & MenuData1(i).blnsiyou & " )"
            mCn1.Execute(strSQLCmd, , ADODB.CommandTypeEnum.adCmdText)
            ' Because intRsw is cleared inside the loop, it ends at 0 whenever at least one row
            ' was inserted.
            intRsw = 0
        Next

    End Sub
#End Region
#Region " Master2を登録 "

    ''' <summary>
    ''' Performs the same insert as insMaster1, for MenuData2 into TM_品種 up to intCount2, with
    ''' intRsw2 as its flag.
    ''' </summary>
    Private Sub insMaster2()
        Dim i As Integer
        Dim strSQLCmd As String

        If vaSpread1_1_Sheet1.RowCount = 0 Then
            Exit Sub
        End If

        For i = 0 To intCount2
            strSQLCmd = ""
            strSQLCmd = strSQLCmd & "INSERT INTO TM_品種"
            strSQLCmd = strSQLCmd & "( "
            strSQLCmd = strSQLCmd & "コード "
            strSQLCmd = strSQLCmd & ",名称 "
            strSQLCmd = strSQLCmd & ",使用フラグ "
            strSQLCmd = strSQLCmd & ") VALUES ("
            strSQLCmd = strSQLCmd & MenuData2(i).lngCode & ","
            strSQLCmd = strSQLCmd & "'" & Replace(MenuData2(i).strMeisyou, "'", "''") & "',"
            strSQLCmd = strSQLCmd & MenuData2(i).blnsiyou & " )"
            mCn1.Execute(strSQLCmd, , ADODB.CommandTypeEnum.adCmdText)
            intRsw2 = 0
        Next

    End Sub
#End Region
#Region " Master3を登録 "

    Private Sub insMaster3()
        Dim i As Integer
        Dim strSQLCmd As String

        If vaSpread1_2_Sheet1.RowCount = 0 Then
            Exit Sub
        End If

        For i = 0 To intCount3
            strSQLCmd = ""
            strSQLCmd = strSQLCmd & "INSERT INTO TM_自由項目１"
            strSQLCmd = strSQLCmd & "( "
            strSQLCmd = strSQLCmd & "コード "
            strSQLCmd = strSQLCmd & ",名称 "
            strSQLCmd = strSQLCmd & ",使用フラグ "
            strSQLCmd = strSQLCmd & ") VALUES ("
            strSQLCmd = strSQLCmd & MenuData3(i).lngCode & ","
            strSQLCmd = strSQLCmd & "'" & Replace(MenuData3(i).strMeisyou, "'", "''") & "',"
            strSQLCmd = strSQLCmd & MenuData3(i).blnsiyou & " )"
            mCn1.Execute(strSQLCmd, , ADODB.CommandTypeEnum.adCmdText)
            intRsw3 = 0
        Next

    End Sub
#End Region
#Region " Master4を登録 "

    Private Sub insMaster4()
        Dim i As Integer
        Dim strSQLCmd As String

        If vaSpread1_3_Sheet1.RowCount = 0 Then
            Exit Sub
        End If

        For i = 0 To intCount4
            strSQLCmd = ""
            strSQLCmd = strSQLCmd & "INSERT INTO TM_自由項目２"
            strSQLCmd = strSQLCmd & "( "
            strSQLCmd = strSQLCmd & "コード "
            strSQLCmd = strSQLCmd & ",名称 "
            strSQLCmd = strSQLCmd & ",使用フラグ "
            strSQLCmd = strSQLCmd & ") VALUES ("
            strSQLCmd = strSQLCmd & MenuData4(i).lngCode & ","
            strSQLCmd = strSQLCmd & "'" & Replace(MenuData4(i).strMeisyou, "'", "''") & "',"
            strSQLCmd = strSQLCmd & MenuData4(i).blnsiyou & " )"
            mCn1.Execute(strSQLCmd, , ADODB.CommandTypeEnum.adCmdText)
            intRsw4 = 0
        Next

    End Sub
#End Region
#Region " Master5を登録 "

    Private Sub insMaster5()
        Dim i As Integer
        Dim strSQLCmd As String

        If vaSpread1_4_Sheet1.RowCount = 0 Then
            Exit Sub
        End If

        For i = 0 To intCount5
            strSQLCmd = ""
            strSQLCmd = strSQLCmd & "INSERT INTO TM_自由項目３"
            strSQLCmd = strSQLCmd & "( "
            strSQLCmd = strSQLCmd & "コード "
            strSQLCmd = strSQLCmd & ",名称 "
            strSQLCmd = strSQLCmd & ",使用フラグ "
            strSQLCmd = strSQLCmd & ") VALUES ("
            strSQLCmd = strSQLCmd & MenuData5(i).lngCode & ","
            strSQLCmd = strSQLCmd & "'" & Replace(MenuData5(i).strMeisyou, "'", "''") & "',"
            strSQLCmd = strSQLCmd & MenuData5(i).blnsiyou & " )"
            mCn1.Execute(strSQLCmd, , ADODB.CommandTypeEnum.adCmdText)
            intRsw5 = 0
        Next

    End Sub
#End Region
#Region " Master6を登録 "

    Private Sub insMaster6()
        Dim i As Integer
        Dim strSQLCmd As String

        If vaSpread1_5_Sheet1.RowCount = 0 Then
            Exit Sub
        End If

        For i = 0 To intCount6
            strSQLCmd = ""
            strSQLCmd = strSQLCmd & "INSERT INTO TM_自由項目４"
            strSQLCmd = strSQLCmd & "( "
            strSQLCmd = strSQLCmd & "コード "
            strSQLCmd = strSQLCmd & ",名称 "
            strSQLCmd = strSQLCmd & ",使用フラグ "
            strSQLCmd = strSQLCmd & ") VALUES ("
            ' Unlike the other five tables, the code goes in as a quoted text literal with any
            ' single quotes doubled. fncNumberCheck has already limited it to digits.
            strSQLCmd = strSQLCmd & "'" & Replace(MenuData6(i).lngCode, "'", "''") & "',"
            strSQLCmd = strSQLCmd & "'" & Replace(MenuData6(i).strMeisyou, "'", "''") & "',"
            strSQLCmd = strSQLCmd & MenuData6(i).blnsiyou & " )"

            mCn1.Execute(strSQLCmd, , ADODB.CommandTypeEnum.adCmdText)
            intRsw6 = 0
        Next

    End Sub
#End Region

    ''' <summary>
    ''' Replaces the contents of TM_判定 with one row built from the twelve fields of MenuData8. It
    ''' returns True after the insert and False if any step raises an error, in which case the
    ''' DELETE may already have run.
    ''' </summary>
    Private Function insHantei() As Boolean

        Dim strSQLCmd As String

        On Error GoTo err_

        strSQLCmd = "DELETE FROM TM_判定"
        mCn1.Execute(strSQLCmd, , ADODB.CommandTypeEnum.adCmdText)

        strSQLCmd = ""
        strSQLCmd = "INSERT INTO TM_判定" & ControlChars.CrLf
        strSQLCmd = strSQLCmd + "( " & ControlChars.CrLf
        strSQLCmd = strSQLCmd + "完全粒１, " & ControlChars.CrLf
        strSQLCmd = strSQLCmd + "完全粒２, " & ControlChars.CrLf
        strSQLCmd = strSQLCmd + "完全粒３, " & ControlChars.CrLf
        strSQLCmd = strSQLCmd + "完全粒４, " & ControlChars.CrLf
        strSQLCmd = strSQLCmd + "タンパク質１, " & ControlChars.CrLf
        strSQLCmd = strSQLCmd + "タンパク質２, " & ControlChars.CrLf
        strSQLCmd = strSQLCmd + "タンパク質３, " & ControlChars.CrLf
        strSQLCmd = strSQLCmd + "タンパク質４, " & ControlChars.CrLf
        strSQLCmd = strSQLCmd + "品種純度１, " & ControlChars.CrLf
        strSQLCmd = strSQLCmd + "品種純度２, " & ControlChars.CrLf
        strSQLCmd = strSQLCmd + "品種純度３, " & ControlChars.CrLf
        strSQLCmd = strSQLCmd + "品種純度４ " & ControlChars.CrLf
        ' The twelve ? markers are positional, so the parameters must be appended in the same
        ' order as the column list above.
        strSQLCmd = strSQLCmd + ") VALUES (?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?)" & ControlChars.CrLf

        ' The screen has no judgment inputs, so the values read by getMaster are written back.
        Dim cmd As New ADODB.Command
        cmd.ActiveConnection = mCn1
        cmd.CommandText = strSQLCmd
        With MenuData8
            For Each value As Object In New Object() {.sngKanzen1, .sngKanzen2, .sngKanzen3, .sngKanzen4, .sngTanpaku1, .sngTanpaku2, .sngTanpaku3, .sngTanpaku4, .intHinsyu1, .intHinsyu2, .intHinsyu3, .intHinsyu4}
                ' Every value is sent as an 8-byte double, including the intHinsyu fields. The
                ' parameter name is left empty because only position matters.
                cmd.Parameters.Append(cmd.CreateParameter("", ADODB.DataTypeEnum.adDouble, ADODB.ParameterDirectionEnum.adParamInput, 8, value))
            Next
        End With
        cmd.Execute()


        Return True
' An error from the delete, the command setup or the insert jumps here.
err_:
        Return False

    End Function

End Class
