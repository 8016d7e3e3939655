Option Strict Off
Option Explicit On
Module modS0011
    'メッセージボックス処理（MsgBoxのラッパー）
    Function setMessage(ByVal code As Short, ByVal msg As String) As Boolean
        Dim style As String
        Dim rtn As Short
        Dim Title As String
        'code値（どのタイプのメッセージか）によってスタイルとタイトルを設定し、メッセージボックスを出力する
        Select Case code
            Case 1
                ' The style is kept as a String and converted back to a number implicitly under
                ' Option Strict Off.
                style = CStr(vbOKOnly + vbCritical)
                Title = "ALVOTEC　米品質管理データベースソフト x64"
                rtn = MsgBox(msg, style, Title)
            Case 2
                style = CStr(vbYesNo + vbExclamation)
                Title = "ALVOTEC　米品質管理データベースソフト x64"
                rtn = MsgBox(msg, style, Title)
            Case 3
                style = CStr(vbOKOnly + vbInformation)
                Title = "ALVOTEC　米品質管理データベースソフト x64"
                rtn = MsgBox(msg, style, Title)
            Case 4
                '確認
                style = CStr(vbYesNo + vbExclamation + vbDefaultButton2)
                Title = "ALVOTEC　米品質管理データベースソフト x64"
                rtn = MsgBox(msg, style, Title)
        End Select

        ' Only a Yes answer returns True. Codes 1 and 3 show OK only, and an unknown code shows no
        ' box and leaves rtn at 0, so all of these return False.
        If rtn = MsgBoxResult.Yes Then
            setMessage = True
        Else
            setMessage = False
        End If

    End Function

    'エラーメッセージを表示

    Sub setErrMessage(ByVal Err_num As Long, ByVal Err_msg As String)
        ' Shows the error number and text on separate lines under a fixed title, with only an OK
        ' button.
        Dim msg As String
        Dim style As String
        Dim Title As String

        'メッセージ作成
        msg = "エラーが発生しました。" & vbNewLine
        msg = msg & "エラーコード：" & CStr(Err_num) & vbNewLine
        msg = msg & "エラー内容　：" & Err_msg & vbNewLine


        style = CStr(vbOKOnly + vbExclamation)
        Title = "ALVOTEC　米品質管理データベースソフト x64"
        'メッセージボックスを表示
        MsgBox(msg, style, Title)

    End Sub

End Module
