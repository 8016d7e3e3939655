' Builds SQL text from search conditions held in a Hashtable and from the state of the form's
' check boxes, text boxes and combo boxes, and switches which of two condition panels is shown.
' getDataSQL takes table names from key 5000, column names from keys 5001 and 5002, and per-item
' condition codes from keys below 5000. It returns three strings: a list query, a filtered detail
' query and a summary query. dspMaster separately fills six text boxes on frmS0014 with names
' looked up in MenuData1 to MenuData6. The panel switch only changes visibility, and getDataSQL
' reads the controls of both panels either way.
Partial Public Class frmS0015
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' WithEvents is what lets SSRibbon4_Click attach to this button's Click through its Handles
    ''' clause.
    ''' </summary>
    Friend WithEvents SSRibbon4_0 As GrapeCity.Win.Buttons.GcShapeButton
    Friend WithEvents SSRibbon4_1 As GrapeCity.Win.Buttons.GcShapeButton

    ''' <summary>
    ''' Every table and column name is written as sName &amp; "_" &amp; entry, so with sName "ABC"
    ''' and a Hash(5000) entry "Main" the table is ABC_Main. The outputs are assigned rather than
    ''' appended to, so earlier contents of sSQL1 to sSQL3 are discarded.
    ''' </summary>
    Public Sub getDataSQL(ByRef sName As String, ByRef Hash As Hashtable, ByRef sSQL1 As String, ByRef sSQL2 As String, ByRef sSQL3 As String)
        Dim StKey As String
        Dim intKey As Integer
        Dim lngCnt As Long
        Dim lngStartCode As Long
        Dim lngEndCode As Long

        '*******************************************************************************
        '　概　　　要：WHERE文作成・HASHテーブルに保持した情報を基に作成
        '　引　　　数：ｓＳＱＬ１：返し値  --> ＳＥＬＥＣＴ Ｆｒｏｍ文・ＷＨＥＲＥ文
        '　　　　　　：ｓＳＱＬ２：返し値  --> ＯＲＤＥＲ ＢＹ文
        '　　　　　　：ｓＳＱＬ３：返し値  --> 集計項目作成用SELECT文
        '　　　　　　：Ｈａｓｈ：ワーク   --> 検索条件保持
        '　返　　　値：　なし
        '*******************************************************************************
        sSQL1 = "SELECT "
        ' Columns from key 5001 come first, then those from key 5002, each followed by a comma
        ' that TrimEnd strips afterwards.
        For Each StKey In Hash(5001)
            sSQL1 = sSQL1 & sName & "_" & StKey & ","
        Next StKey
        For Each StKey In Hash(5002)
            sSQL1 = sSQL1 & sName & "_" & StKey & ","
        Next StKey
        sSQL1 = sSQL1.TrimEnd(",")

        sSQL1 = sSQL1 & " FROM "
        For Each StKey In Hash(5000)
            sSQL1 = sSQL1 & sName & "_" & StKey & ","
        Next StKey
        sSQL1 = sSQL1.TrimEnd(",")

        '№の条件設定
        For lngCnt = 1 To UBound(Hash(5000))
            sSQL1 = sSQL1 & IIf(lngCnt = 1, " WHERE ", " AND ") & sName & "_Main.ソフトNo = " & sName & "_" & CStr(Hash(5000)(lngCnt)) & ".ソフトNo"
        Next lngCnt
        For lngCnt = 1 To UBound(Hash(5000))
            sSQL1 = sSQL1 & " AND " & sName & "_Main.サンプルNo = " & sName & "_" & CStr(Hash(5000)(lngCnt)) & ".サンプルNo"
        Next lngCnt

        ' The copy is taken before ORDER BY is added so filters can still be appended to sSQL2.
        ' sSQL1 therefore carries only the join conditions and no user filters.
        sSQL2 = sSQL1                                   '***** 詳細画面用
        sSQL1 = sSQL1 & " ORDER BY " & sName & "_Main.Sort" '***** 一覧画面用

        '　基本・詳細情報（SSRibbon4_０の状態)
        For Each intKey In Hash.Keys
            If intKey < 5000 Then
                Dim pnlObj As Panel
                Dim chkObj As GrapeCity.Win.Buttons.GcCheckBox
                ' Keys below 1000 read controls from SSPanel1_0 and all other keys below 5000 read
                ' from SSPanel1_2, whichever panel is visible.
                pnlObj = IIf(intKey < 1000, SSPanel1_0, SSPanel1_2)
                '   [画面ＩＤ] , [項目ID] , [型名] , ['型名説明] , [出力順] , [条件型]
                For Each StKey2 As String In Hash(intKey)
                    If StKey2 <> "*" Then
                        chkObj = pnlObj.Controls("SSCheck1_" + CStr(intKey))
                        ' Only the first character picks the filter form, and Mid(StKey2, 2)
                        ' supplies the column. A letter not listed here adds nothing. An unchecked
                        ' box adds nothing either.
                        Select Case Mid(StKey2, 1, 1)
                            Case "a"    'BETWEEN(数値）
                                If chkObj.Checked Then
                                    Dim StrFrom, StrTo As String
                                    StrFrom = pnlObj.Controls("imText1_F" + CStr(intKey)).Text
                                    StrTo = pnlObj.Controls("imText1_T" + CStr(intKey)).Text
                                    ' CLng rounds fractional text and throws on text that is not
                                    ' numeric. From "1" and "5" on column Main.X with sName ABC,
                                    ' this gives " AND (ABC_Main.X BETWEEN 1 AND 5)".
                                    sSQL2 = sSQL2 & " AND (" & sName & "_" & Mid(StKey2, 2) & " BETWEEN " & CLng(StrFrom) & " AND " & CLng(StrTo) & ")"
                                End If
                            Case "b"    'BETWEEN(日付）
                                If chkObj.Checked Then
                                    Dim StrFrom, StrTo As String
                                    StrFrom = pnlObj.Controls("imText1_F" + CStr(intKey)).Text
                                    StrTo = pnlObj.Controls("imText1_T" + CStr(intKey)).Text
                                    '00:00:00
                                    Dim strTo1 As String
                                    ' An unfilled date mask is replaced by a fixed default date so
                                    ' CDate can still parse it. The date is concatenated as text
                                    ' and wrapped in # delimiters with a start-of-day time.
                                    strTo1 = IIf(StrFrom = "____/__/__", "2000/01/01", StrFrom + " " + "00:00:00")
                                    sSQL2 = sSQL2 & " AND (" & sName & "_" & Mid(StKey2, 2) & " >= #" & CDate(strTo1) & " 00:00:00#"
                                    '23:59:59
                                    strTo1 = IIf(StrTo = "____/__/__", "2000/01/01", StrTo + " " + "00:00:00")
                                    ' The upper bound uses 23:59:59, so rows timed at any point on
                                    ' the To day are still included.
                                    sSQL2 = sSQL2 & " AND " & sName & "_" & Mid(StKey2, 2) & " <= #" & CDate(strTo1) & " 23:59:59# )"
                                End If
                            Case "c"    'BETWEEN(文字列）
                                If chkObj.Checked Then
                                    Dim StrFrom, StrTo As String
                                    StrFrom = pnlObj.Controls("imText1_F" + CStr(intKey)).Text
                                    StrTo = pnlObj.Controls("imText1_T" + CStr(intKey)).Text
                                    ' Single quotes inside the entered text are doubled so the
                                    ' value stays one literal; O'Neil becomes 'O''Neil'. The
                                    ' comparison is on string order, not on numbers.
                                    sSQL2 = sSQL2 & " AND (" & sName & "_" & Mid(StKey2, 2) & " BETWEEN '" & Replace(StrFrom, "'", "''") & "' AND '" & Replace(StrTo, "'", "''") & "' )"
                                End If
                            Case "d", "e", "f", "g", "h", "i"    'Dormant List BETWEEN(数値）
                                If chkObj.Checked Then
                                    Dim StrFrom, StrTo As String
                                    StrFrom = pnlObj.Controls("imText1_F" + CStr(intKey)).Text
                                    StrTo = pnlObj.Controls("imText1_T" + CStr(intKey)).Text
                                    ' The boxes show names, so each bound is turned back into a
                                    ' code by matching strMeisyou in this type's list. If names
                                    ' repeat, the last match wins. A name with no match leaves
                                    ' that bound open.
                                    lngStartCode = Integer.MinValue
                                    lngEndCode = Integer.MaxValue
                                    ' The same letter picks the lookup list: d uses MenuData1, e
                                    ' MenuData2, and so on up to i with MenuData6.
                                    Select Case Mid(StKey2, 1, 1)
                                        Case "d"                                        'dormant区分
                                            For lngCnt = 0 To UBound(MenuData1)
                                                If StrFrom = MenuData1(lngCnt).strMeisyou Then lngStartCode = MenuData1(lngCnt).lngCode
                                                If StrTo = MenuData1(lngCnt).strMeisyou Then lngEndCode = MenuData1(lngCnt).lngCode
                                            Next lngCnt
                                        Case "e"                                        'dormane時期
                                            For lngCnt = 0 To UBound(MenuData2)
                                                If StrFrom = MenuData2(lngCnt).strMeisyou Then lngStartCode = MenuData2(lngCnt).lngCode
                                                If StrTo = MenuData2(lngCnt).strMeisyou Then lngEndCode = MenuData2(lngCnt).lngCode
                                            Next lngCnt
                                        Case "f"                                        'dorm生育日数
                                            For lngCnt = 0 To UBound(MenuData3)
                                                If StrFrom = MenuData3(lngCnt).strMeisyou Then lngStartCode = MenuData3(lngCnt).lngCode
                                                If StrTo = MenuData3(lngCnt).strMeisyou Then lngEndCode = MenuData3(lngCnt).lngCode
                                            Next lngCnt
                                        Case "g"                                        'dormant程度
                                            For lngCnt = 0 To UBound(MenuData4)
                                                If StrFrom = MenuData4(lngCnt).strMeisyou Then lngStartCode = MenuData4(lngCnt).lngCode
                                                If StrTo = MenuData4(lngCnt).strMeisyou Then lngEndCode = MenuData4(lngCnt).lngCode
                                            Next lngCnt
                                        Case "h"                                        'dormant休眠打破
                                            For lngCnt = 0 To UBound(MenuData5)
                                                If StrFrom = MenuData5(lngCnt).strMeisyou Then lngStartCode = MenuData5(lngCnt).lngCode
                                                If StrTo = MenuData5(lngCnt).strMeisyou Then lngEndCode = MenuData5(lngCnt).lngCode
                                            Next lngCnt
                                        Case "i"                                        'dormant栽培条件
                                            For lngCnt = 0 To UBound(MenuData6)
                                                If StrFrom = MenuData6(lngCnt).strMeisyou Then lngStartCode = MenuData6(lngCnt).lngCode
                                                If StrTo = MenuData6(lngCnt).strMeisyou Then lngEndCode = MenuData6(lngCnt).lngCode
                                            Next lngCnt
                                    End Select
                                    ' When the From name maps to code 3 and the To name matches
                                    ' nothing, the clause reads BETWEEN 3 AND 2147483647.
                                    sSQL2 = sSQL2 & " AND (" & sName & "_" & Mid(StKey2, 2) & " BETWEEN " & lngStartCode & " AND " & lngEndCode & ")"

                                End If
                            Case "j"    'OPTION
                                If chkObj.Checked Then
                                    Dim cboObj As GrapeCity.Win.Editors.GcComboBox
                                    cboObj = pnlObj.Controls("imText1_F" + CStr(intKey))
                                    ' Index 0 filters on -1 and any other index, including -1 for
                                    ' no selection, filters on 0. These match the True and False
                                    ' values VB uses.
                                    sSQL2 = sSQL2 & " AND " & sName & "_" & Mid(StKey2, 2) & " = " & IIf(cboObj.SelectedIndex = 0, "-1", "0")
                                End If
                            Case "k"
                                Dim StrFrom, StrTo As String
                                If chkObj.Checked Then
                                    StrFrom = pnlObj.Controls("imText1_F" + CStr(intKey)).Text
                                    StrTo = pnlObj.Controls("imText1_T" + CStr(intKey)).Text
                                    ' The column comes from a fixed table, not from the entry.
                                    ' With optSyubetu_2 checked it is sName_重比測定値 with suffix 重比.
                                    ' Otherwise it is sName_粒比測定値 with suffix 粒比, or suffix 比 when
                                    ' sName is "TDJ".
                                    If optSyubetu_2.Checked Then
                                        sSQL2 = sSQL2 & " AND (" & sName & "_重比測定値." & Mid(StKey2, 2) & "重比 BETWEEN " & CDec(StrFrom) & " AND " & CDec(StrTo) & ")"
                                    ElseIf sName <> "TDJ" Then
                                        sSQL2 = sSQL2 & " AND (" & sName & "_粒比測定値." & Mid(StKey2, 2) & "粒比 BETWEEN " & CDec(StrFrom) & " AND " & CDec(StrTo) & ")"
                                    Else
                                        sSQL2 = sSQL2 & " AND (" & sName & "_粒比測定値." & Mid(StKey2, 2) & "比 BETWEEN " & CDec(StrFrom) & " AND " & CDec(StrTo) & ")"
                                    End If
                                End If
                            Case "v"    'BETWEEN(文字列(Decimal）)
                                If chkObj.Checked Then
                                    Dim StrFrom, StrTo As String
                                    StrFrom = pnlObj.Controls("imText1_F" + CStr(intKey)).Text
                                    StrTo = pnlObj.Controls("imText1_T" + CStr(intKey)).Text
                                    ' CDec keeps fractional bounds, unlike the CLng used for type
                                    ' "a".
                                    sSQL2 = sSQL2 & " AND (" & sName & "_" & Mid(StKey2, 2) & " BETWEEN " & CDec(StrFrom) & " AND " & CDec(StrTo) & ")"
                                End If

                        End Select
                    End If
                    intKey += 1
                Next StKey2
            End If
        Next intKey

        ' ORDER BY must come after every appended filter, so it is added only once all condition
        ' keys are done.
        sSQL2 = sSQL2 + " ORDER BY " + sName + "_Main.Sort"

        '*************************************************************************************************
        sSQL3 = ""
        ' The summary query selects only the key 5002 columns. It reuses the same FROM list and
        ' join conditions as the other queries but carries no user filters and no ORDER BY.
        For Each StKey In Hash(5002)
            sSQL3 = sSQL3 & sName & "_" & StKey & ","
        Next StKey
        ' With no key 5002 columns, sSQL3 is left as an empty string, which callers can test for.
        If sSQL3 = "" Then Exit Sub

        sSQL3 = "SELECT " & sSQL3.TrimEnd(",")

        sSQL3 = sSQL3 & " FROM "
        For Each StKey In Hash(5000)
            sSQL3 = sSQL3 & sName & "_" & StKey & ","
        Next StKey
        sSQL3 = sSQL3.TrimEnd(",")

        'ソフトNo. & サンプル№. の条件設定
        For lngCnt = 1 To UBound(Hash(5000))
            sSQL3 = sSQL3 & IIf(lngCnt = 1, " WHERE ", " AND ") & sName & "_Main.ソフトNo = " & sName & "_" & CStr(Hash(5000)(lngCnt)) & ".ソフトNo"
        Next lngCnt
        For lngCnt = 1 To UBound(Hash(5000))
            sSQL3 = sSQL3 & " AND " & sName & "_Main.サンプルNo = " & sName & "_" & CStr(Hash(5000)(lngCnt)) & ".サンプルNo"
        Next lngCnt

    End Sub

    ''' <summary>
    ''' Each of the six blocks runs the same steps. It first clears its frmS0014 box, then fills it
    ''' only when the matching intRsw flag is 0. It shows the name of the first entry in the paired
    ''' list whose code equals the stored value and whose blnsiyou is True. With no such entry, or a
    ''' nonzero flag, the box stays blank.
    ''' </summary>
    Public Sub dspMaster()

        frmS0014.txtHini.Text = ""
        If intRsw = 0 Then
            For I As Long = 0 To UBound(MenuData1)
                If MenuData1(I).lngCode = lngHini2 And MenuData1(I).blnsiyou = True Then
                    frmS0014.txtHini.Text = MenuData1(I).strMeisyou
                    Exit For
                End If
            Next I
        End If

        frmS0014.txtHinsyu.Text = ""
        If intRsw2 = 0 Then
            For I As Long = 0 To UBound(MenuData2)
                If MenuData2(I).lngCode = lngHinsyu2 And MenuData2(I).blnsiyou = True Then
                    frmS0014.txtHinsyu.Text = MenuData2(I).strMeisyou
                    Exit For
                End If
            Next I
        End If

        frmS0014.txtKoumoku1.Text = ""
        If intRsw3 = 0 Then
            For I As Long = 0 To UBound(MenuData3)
                If MenuData3(I).lngCode = lngJiyuucode21 And MenuData3(I).blnsiyou = True Then
                    frmS0014.txtKoumoku1.Text = MenuData3(I).strMeisyou
                    Exit For
                End If
            Next I
        End If

        frmS0014.txtKoumoku2.Text = ""
        If intRsw4 = 0 Then
            For I As Long = 0 To UBound(MenuData4)
                If MenuData4(I).lngCode = lngJiyuucode22 And MenuData4(I).blnsiyou = True Then
                    frmS0014.txtKoumoku2.Text = MenuData4(I).strMeisyou
                    Exit For
                End If
            Next I
        End If

        frmS0014.txtKoumoku3.Text = ""
        If intRsw5 = 0 Then
            For I As Long = 0 To UBound(MenuData5)
                If MenuData5(I).lngCode = lngJiyuucode23 And MenuData5(I).blnsiyou = True Then
                    frmS0014.txtKoumoku3.Text = MenuData5(I).strMeisyou
                    Exit For
                End If
            Next I
        End If

        frmS0014.txtKoumoku4.Text = ""
        If intRsw6 = 0 Then
            For I As Long = 0 To UBound(MenuData6)
                If MenuData6(I).lngCode = strJiyuucode24 And MenuData6(I).blnsiyou = True Then
                    frmS0014.txtKoumoku4.Text = MenuData6(I).strMeisyou
                    Exit For
                End If
            Next I
        End If

    End Sub
    ''' <summary>
    ''' One handler serves both buttons and tells them apart by the sender's Name. A name not listed
    ''' leaves both panels as they were.
    ''' </summary>
    Private Sub SSRibbon4_Click(ByVal sender As Object, ByVal e As EventArgs) Handles SSRibbon4_0.Click, SSRibbon4_1.Click
        Dim SSRibbon4Obj As GrapeCity.Win.Buttons.GcShapeButton
        SSRibbon4Obj = sender
        ' Suspending layout lets both Visible changes take effect in one layout pass rather than
        ' two.
        Me.SuspendLayout()
        Select Case SSRibbon4Obj.Name
            Case "SSRibbon4_0"
                SSPanel1_0.Visible = True
                SSPanel1_2.Visible = False
            Case "SSRibbon4_1"
                SSPanel1_0.Visible = False
                SSPanel1_2.Visible = True

        End Select
        Me.ResumeLayout()

    End Sub
End Class
