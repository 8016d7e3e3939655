' Checks the six menu spreadsheets and the serial-port related text fields, and moves or repoints
' the data save folder. chkMaster and chkSpace give their result through the shared errSw field
' rather than a return value: 0 means the data passed and 1 means it failed. A caller must read
' errSw right after calling either one. Both folder-change handlers close the nine connections
' mCn1–mCn9 and write the new folder to the SaveFolder/Save key of alvotec.ini beside the
' executable. They then end the application, and the first handler also copies the old folder's
' contents across and empties it.
Partial Public Class frmS0011
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Compares every pair of lngCode values within each of the six MenuData arrays in turn, a
    ''' quadratic scan per array; for example, codes 10, 20, 10 with intCount = 2 match at i = 0, j
    ''' = 2. The first duplicate sets errSw to 1 and returns at once, so any arrays after it are not
    ''' checked.
    ''' </summary>
    Private Function chkMaster() As Integer
        Dim buf1, buf2 As Integer
        Dim i, j As Integer
        ' Reset first so that errSw is left at 0 when no duplicate turns up.
        errSw = 0
        With vaSpread1_0
            ' The loop runs through intCount inclusive, so intCount is used as the last index, not
            ' as a count of entries.
            For i = 0 To intCount
                For j = i + 1 To intCount
                    If MenuData1(i).lngCode = MenuData1(j).lngCode Then
                        errSw = 1
                        Exit Function
                    End If
                Next j
            Next i
        End With
        With vaSpread1_1
            For i = 0 To intCount2
                For j = i + 1 To intCount2
                    If MenuData2(i).lngCode = MenuData2(j).lngCode Then
                        errSw = 1
                        Exit Function
                    End If
                Next j
            Next i
        End With
        With vaSpread1_2
            For i = 0 To intCount3
                For j = i + 1 To intCount3
                    If MenuData3(i).lngCode = MenuData3(j).lngCode Then
                        errSw = 1
                        Exit Function
                    End If
                Next j
            Next i
        End With
        With vaSpread1_3
            For i = 0 To intCount4
                For j = i + 1 To intCount4
                    If MenuData4(i).lngCode = MenuData4(j).lngCode Then
                        errSw = 1
                        Exit Function
                    End If
                Next j
            Next i
        End With
        With vaSpread1_4
            For i = 0 To intCount5
                For j = i + 1 To intCount5
                    If MenuData5(i).lngCode = MenuData5(j).lngCode Then
                        errSw = 1
                        Exit Function
                    End If
                Next j
            Next i
        End With
        With vaSpread1_5
            For i = 0 To intCount6
                For j = i + 1 To intCount6
                    If MenuData6(i).lngCode = MenuData6(j).lngCode Then
                        errSw = 1
                        Exit Function
                    End If
                Next j
            Next i
        End With
    End Function

    ''' <summary>
    ''' Always returns True; it makes no checks.
    ''' </summary>
    Private Function chkHantei() As Boolean
        chkHantei = True
    End Function

    ''' <summary>
    ''' Sets errSw to 1 on the first blank cell in the first two columns of any non-empty sheet, or
    ''' on missing serial-port settings. errSw ends at 0 only if every such cell is filled, both
    ''' RS232C boxes hold non-blank text, and all seven Jkoumoku fields and four Title fields are
    ''' non-empty.
    ''' </summary>
    Private Function chkSpace() As Integer
        Dim RowNo As Integer
        Dim i As Integer
        Dim Strings As String
        errSw = 0
        'データ格納用チェック(空白ならエラー)
        If vaSpread1_0_Sheet1.RowCount <> 0 Then
            With vaSpread1_0_Sheet1
                For RowNo = 0 To intCount
                    For i = 0 To 1
                        ' The text is not trimmed, so a cell holding only spaces is not "" and
                        ' passes, unlike the two RS232C boxes below.
                        Strings = .Cells(RowNo, i).Text
                        If Strings = "" Then
                            errSw = 1
                            Exit Function
                        End If
                    Next
                Next
            End With
        End If
        If vaSpread1_1_Sheet1.RowCount <> 0 Then
            With vaSpread1_1_Sheet1
                For RowNo = 0 To intCount2
                    For i = 0 To 1
                        Strings = .Cells(RowNo, i).Text
                        If Strings = "" Then
                            errSw = 1
                            Exit Function
                        End If
                    Next
                Next
            End With
        End If
        If vaSpread1_2_Sheet1.RowCount <> 0 Then
            With vaSpread1_2_Sheet1
                For RowNo = 0 To intCount3
                    For i = 0 To 1
                        Strings = .Cells(RowNo, i).Text
                        If Strings = "" Then
                            errSw = 1
                            Exit Function
                        End If
                    Next
                Next
            End With
        End If
        If vaSpread1_3_Sheet1.RowCount <> 0 Then
            With vaSpread1_3_Sheet1
                For RowNo = 0 To intCount4
                    For i = 0 To 1
                        Strings = .Cells(RowNo, i).Text
                        If Strings = "" Then
                            errSw = 1
                            Exit Function
                        End If
                    Next
                Next
            End With
        End If
        If vaSpread1_4_Sheet1.RowCount <> 0 Then
            With vaSpread1_4_Sheet1
                For RowNo = 0 To intCount5
                    For i = 0 To 1
                        Strings = .Cells(RowNo, i).Text
                        If Strings = "" Then
                            errSw = 1
                            Exit Function
                        End If
                    Next
                Next
            End With
        End If
        If vaSpread1_5_Sheet1.RowCount <> 0 Then
            With vaSpread1_5_Sheet1
                For RowNo = 0 To intCount6
                    For i = 0 To 1
                        Strings = .Cells(RowNo, i).Text
                        If Strings = "" Then
                            errSw = 1
                            Exit Function
                        End If
                    Next
                Next
            End With
        End If
        ' Both boxes are trimmed before their length is tested, so whitespace alone counts as
        ' empty and leads on to errSw = 1 at the end.
        If txtRS232C.Text.Trim.Length <> 0 Then
            If txtRS232CS.Text.Trim.Length <> 0 Then
                If txtJkoumoku_0.Text = "" Then
                    errSw = 1
                ElseIf txtJkoumoku_1.Text = "" Then
                    errSw = 1
                ElseIf txtJkoumoku_2.Text = "" Then
                    errSw = 1
                ElseIf txtJkoumoku_3.Text = "" Then
                    errSw = 1
                ElseIf txtJkoumoku_4.Text = "" Then
                    errSw = 1
                ElseIf txtJkoumoku_5.Text = "" Then
                    errSw = 1
                ElseIf txtJkoumoku_6.Text = "" Then
                    errSw = 1
                ElseIf txtTitle_0.Text = "" Then
                    errSw = 1
                ElseIf txtTitle_1.Text = "" Then
                    errSw = 1
                ElseIf txtTitle_2.Text = "" Then
                    errSw = 1
                ElseIf txtTitle_3.Text = "" Then
                    errSw = 1
                End If
                ' At this point errSw is 0 if every field was filled, or 1 from the first blank
                ' field the ElseIf chain met.
                Exit Function
            End If
        End If
        ' Reached only when either RS232C box is blank, which counts as an error.
        errSw = 1
    End Function


    Private Sub txtRS232C_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtRS232C.KeyPress, txtRS232CS.KeyPress

        ' Both RS232C boxes share this handler, and the typed key is replaced by whatever
        ' Proc_Input_Number_Only returns for it.
        e.KeyChar = Proc_Input_Number_Only(CChar(e.KeyChar))
    End Sub

    Private Sub txtRS232C_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtRS232C.Validated, txtRS232CS.Validated
        Dim wtxtBox As GrapeCity.Win.Editors.GcTextBox
        wtxtBox = CType(sender, GrapeCity.Win.Editors.GcTextBox)
        ' Clamps numeric text to 1..999, then normalizes it through CInt. For example, "1500"
        ' becomes "999", "0.5" becomes "1", "007" becomes "7", and "12.5" becomes "12" under
        ' CInt's round-half-to-even. Text that is not numeric is left as typed.
        If IsNumeric(wtxtBox.Text) = True Then
            If CDbl(wtxtBox.Text) > 999 Then
                wtxtBox.Text = CStr(999)
            End If
            If CDbl(wtxtBox.Text) < 1 Then
                wtxtBox.Text = CStr(1)
            End If
            wtxtBox.Text = CStr(CInt(wtxtBox.Text))
        End If

    End Sub

    Public Sub New()
        MyBase.New()

        '  この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

    End Sub

    ''' <summary>
    ''' Every row of column 0 in the vaSpread1_5 sheet must be one digit, or 2 to 20 digits with no
    ''' leading zero. So "0" and "42" pass, but "05", "" and "4a" fail. This check uses RowCount
    ''' rather than intCount6, so an empty sheet returns True. The first failing row shows the
    ''' message and returns False.
    ''' </summary>
    Private Function fncNumberCheck() As Boolean
        Dim i As Integer
        With vaSpread1_5_Sheet1
            For i = 0 To vaSpread1_5_Sheet1.RowCount - 1
                ' With And both patterns are always evaluated, and a row fails only when neither
                ' one matches.
                If Not System.Text.RegularExpressions.Regex.IsMatch(.Cells(i, 0).Text, "^[0-9]$") And _
                    Not System.Text.RegularExpressions.Regex.IsMatch(.Cells(i, 0).Text, "^[1-9][0-9]{1,19}$") Then
                    setMessage(1, "自由項目4のコードで、数値以外のデータが入力されています。" + vbCrLf + _
                                  "変更してください。")
                    Return False
                End If
            Next
        End With
        Return True
    End Function

    '********************************************************************************
    '　機能     : OKボタンのクリックイベント
    '********************************************************************************
    Private Sub SSCommand1_5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SSCommand1_5.Click

        Dim files As System.Collections.ObjectModel.ReadOnlyCollection(Of String)
        Dim i As Integer
        Dim StrINI As String
        Dim foundFile As String
        Dim foundDir As String

        ' Any runtime error from here on, during the copy or the deletes included, jumps to
        ' DisplayError. That path shows a message and ends the application, so files already
        ' copied or deleted stay as they are.
        On Error GoTo DisplayError

        Call Check_USBKEY()

        '保存先のフォルダのチェック
        Dim filePath As String
        Dim inPath As String
        ' Both paths are given a trailing backslash so that "C:\data" and "C:\data\" compare as
        ' the same folder.
        If Strings.Right(filePath4, 1) <> "\" Then
            filePath = filePath4 + "\"
        Else
            filePath = filePath4
        End If
        If Strings.Right(txtDirname.Text, 1) <> "\" Then
            inPath = txtDirname.Text + "\"
        Else
            inPath = txtDirname.Text
        End If
        '現在の保存先のフォルダと変更先のフォルダが同じ時
        If filePath = inPath Then
            Call setMessage(1, "保存先フォルダが変更されていません。")
            Exit Sub
        End If

        '変更先のフォルダが存在しない
        If Not System.IO.Directory.Exists(txtDirname.Text) Then
            Call setMessage(1, "指定されたフォルダが存在しません。")
            Exit Sub
        End If

        ' Files are counted through all subfolders of the target. Finding any only brings up an
        ' overwrite warning, which the user can cancel.
        files = My.Computer.FileSystem.GetFiles(txtDirname.Text, FileIO.SearchOption.SearchAllSubDirectories)
        If files.Count > 0 Then
            If setMessage(2, "保存先のフォルダにファイルが存在します。" + vbCrLf _
                        + "同名のファイルが存在する場合、上書きされます。" + vbCrLf _
                        + "よろしいですか？") = False Then Exit Sub
        End If

        '保存先の変更を行うのでメニュープログラムを終了する
        If setMessage(2, "保存フォルダを変更する場合、強制終了されます。" + vbCrLf _
                    + "よろしいですか？") = False Then Exit Sub

        'DBを閉じる
        mCn1.Close()
        ' Together with mCn1 on the line above, all nine connections are closed before the files
        ' under filePath4 are copied and deleted.
        mCn2.Close()
        mCn3.Close()
        mCn4.Close()
        mCn5.Close()
        mCn6.Close()
        mCn7.Close()
        mCn8.Close()
        mCn9.Close()

        'フォルダをコピー
        'コピー先のフォルダが存在しない場合、新規にフォルダ作成
        'コピー中に同じ名前のファイルがある場合、上書きコピー
        My.Computer.FileSystem.CopyDirectory(filePath4, txtDirname.Text, True)
        '移動元のフォルダ内のファイル削除
        For Each foundFile In My.Computer.FileSystem.GetFiles(filePath4, FileIO.SearchOption.SearchAllSubDirectories, "*.*")
            ' CopyDirectory above overwrites same-named files in the target. Every file under the
            ' old folder, subfolders included, is then deleted.
            My.Computer.FileSystem.DeleteFile(foundFile)
        Next

        '元のフォルダ内のサブフォルダ削除
        For Each foundDir In My.Computer.FileSystem.GetDirectories(filePath4, FileIO.SearchOption.SearchTopLevelOnly, "*.*")
            ' Only top-level subfolders are listed, because DeleteAllContents removes the nested
            ' ones. filePath4 itself is kept, now empty.
            My.Computer.FileSystem.DeleteDirectory(foundDir, FileIO.DeleteDirectoryOption.DeleteAllContents)
        Next

        '変更先のフォルダ構成をINIに書き込む
        StrINI = Format(txtDirname.Text, "")                    '保存先フォルダ
        Call WritePrivateProfileString("SaveFolder", "Save", StrINI, _
                                Application.StartupPath & "\alvotec.ini")

        '終了メッセージ表示
        If setMessage(3, "保存フォルダの変更が完了しました。" + vbCrLf _
                 + "保存フォルダを変更したため、アプリケーションを終了します。") = False Then

            '全プログラム終了
            App_End()
        End If

        ' Stops the success path from running on into the error handler below.
        Exit Sub
DisplayError:

        '強制終了
        Call setMessage(1, "保存先変更中にエラーが発生しました。")

        ' The application is ended even after a failure partway through, so the INI may still name
        ' the old folder.
        Call App_End()

    End Sub

    ''' <summary>
    ''' Runs the same checks and INI update as the OK handler, but with txtDirname2. It has no
    ''' existing-files warning and copies or deletes nothing, so the new folder is used as it is and
    ''' the old folder's data is left in place.
    ''' </summary>
    Private Sub SSCommand1_5_2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _
        SSCommand1_5_2.Click
        Dim StrINI As String
        On Error GoTo DisplayError

        'USBキーのチェック
        Call Check_USBKEY()

        '保存先のフォルダのチェック
        Dim filePath As String
        Dim inPath As String
        If Strings.Right(filePath4, 1) <> "\" Then
            filePath = filePath4 + "\"
        Else
            filePath = filePath4
        End If
        If Strings.Right(txtDirname2.Text, 1) <> "\" Then
            inPath = txtDirname2.Text + "\"
        Else
            inPath = txtDirname2.Text
        End If
        '現在の保存先のフォルダと変更先のフォルダが同じ時
        If filePath = inPath Then
            Call setMessage(1, "保存先フォルダが変更されていません。")
            Exit Sub
        End If

        '変更先のフォルダが存在しない
        If Not System.IO.Directory.Exists(txtDirname2.Text) Then
            Call setMessage(1, "指定されたフォルダが存在しません。")
            Exit Sub
        End If

        '保存先の変更を行うのでメニュープログラムを終了する
        If setMessage(2, "保存フォルダを変更する場合、強制終了されます。" + vbCrLf _
                    + "よろしいですか？") = False Then Exit Sub

        'DBを閉じる
        mCn1.Close()
        mCn2.Close()
        mCn3.Close()
        mCn4.Close()
        mCn5.Close()
        mCn6.Close()
        mCn7.Close()
        mCn8.Close()
        mCn9.Close()

        '変更先のフォルダ構成をINIに書き込む
        StrINI = Format(txtDirname2.Text, "")                    '保存先フォルダ
        Call WritePrivateProfileString("SaveFolder", "Save", StrINI, _
                                Application.StartupPath & "\alvotec.ini")

        '終了メッセージ表示
        If setMessage(3, "保存フォルダの変更が完了しました。" + vbCrLf _
                 + "保存フォルダを変更したため、アプリケーションを終了します。") = False Then

            '全プログラム終了
            App_End()
        End If

        ' Stops the success path from running on into the error handler below.
        Exit Sub
DisplayError:

        '強制終了
        Call setMessage(1, "保存先変更中にエラーが発生しました。")

        Call App_End()
    End Sub

    '****************************************************************************************
    '　機能     : frmS0011の表示後イベント
    '********************************************************************************
    Private Sub frmS0011_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        ' Form_Main is hidden only once this form is on screen.
        Form_Main.Hide()
    End Sub

    Private Sub vaSpread_SubEditorOpening(ByVal sender As Object, ByVal e As FarPoint.Win.Spread.SubEditorOpeningEventArgs) Handles vaSpread1_0.SubEditorOpening, vaSpread1_1.SubEditorOpening, vaSpread1_2.SubEditorOpening, vaSpread1_3.SubEditorOpening, vaSpread1_4.SubEditorOpening, vaSpread1_5.SubEditorOpening, vaSpread1_6.SubEditorOpening
        Dim Spd As FarPoint.Win.Spread.FpSpread = CType(sender, FarPoint.Win.Spread.FpSpread)
        ' For all seven spreadsheets, including vaSpread1_6, which the checks above do not read,
        ' the sub-editor is cancelled whenever the cell is a NumberCellType.
        If TypeOf Spd.ActiveSheet.GetCellType(e.Row, e.Column) Is FarPoint.Win.Spread.CellType.NumberCellType Then
            e.Cancel = True
        End If
    End Sub

    Private Sub txtDirname_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDirname.TextChanged

    End Sub
End Class
