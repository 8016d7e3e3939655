' Handles three toolbar buttons of this form and draws the upper-right header block of each
' printed page. The two print buttons check for a default printer and for selected or filtered
' data. They then set the shared fields intInsatuSyori (mode 1, 2 or 3), intPageCount and related
' flags, and call fncInsatuSyori. Migiue is called with a PrintPageEventArgs and reads the current
' Rs3 record. Based on cmdsw1 and the Option2 radio buttons, it fills a string array of formatted
' values and hands it to frmS002 layout routines, followed by makeSyokumiPrint and
' frmS002.DrawSyokumi.
Option Strict Off
Option Explicit On

Imports ADODB
Imports System.Drawing.Drawing2D
Imports System.Drawing.Printing
Imports System.Runtime.InteropServices
Imports System.Drawing
Imports Microsoft.VisualBasic

Partial Public Class frmS0034
    Inherits System.Windows.Forms.Form

#Region "Windowsフォーム デザイナで生成されたコード "
#End Region 

    ''' <summary>
    ''' Validation runs in a fixed order: printer, row count, selection count, large-selection
    ''' prompt. Only after all of these pass are the mode and page-count fields set and
    ''' fncInsatuSyori called. Each early exit restores the default cursor first.
    ''' </summary>
    Private Sub SSRibbon1_3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SSRibbon1_3.Click
        Me.Cursor = Cursors.WaitCursor

        ' The mode, button flag, page count and filter count are cleared at the start of every
        ' click, so a cancelled or earlier run leaves no values behind for the print routine.
        intInsatuSyori = 0              '印刷処理
        blnBtnInsatu = False            '初期化
        intPageCount = 0
        intSiboriCount = 0              '//10/16
        '/////09/09/07
        '////////////////////////////////////////////////////////////////////////////////////////
        Call Check_USBKEY()
        '/////09/09/07
        pdc1.PrinterSettings = New System.Drawing.Printing.PrinterSettings() '/09/09/09
        ' This handler sets the flag True; the filter-print handler below sets it False.
        blnBtnInsatu = True             '印刷

        ' A blank printer name from the freshly created PrinterSettings means no default printer,
        ' so the user is told and nothing is printed.
        If Not pdc1.PrinterSettings.PrinterName = "" Then
            '印刷先
        Else
            '抜け出し
            Call setMessage(1, "通常使うプリンタが選択されていません。")
            Me.Cursor = Cursors.Default
            Exit Sub
        End If

        '///件数が０だったらメッセージ
        If frmS0014.vaSpread1_Sheet1.RowCount <= 0 Then
            ' The row count comes from frmS0014's spread sheet, not from this form; zero rows
            ' stops here.
            Call setMessage(1, "データがありません。")
            Me.Cursor = Cursors.Default
            System.GC.Collect()
            Exit Sub
        End If
        ' lngKeycnt is read right after sentakuData runs; a value of zero stops the print with a
        ' message.
        frmS0014.sentakuData()
        '選択件数確認
        If lngKeycnt = 0 Then
            Call setMessage(1, "データが選択されていません。")
            Me.Cursor = Cursors.Default
            Exit Sub
        End If
        '100件を超えたら
        If Option1_0.Checked = True Then    '1件印刷
            ' The over-100 confirmation applies only to one-per-record mode; list mode never
            ' prompts. For example, 150 selected records in Option1_0 mode ask first, and
            ' setMessage(4, …) returning False cancels.
            If lngKeycnt > 100 Then
                If setMessage(4, "印刷件数が100件をこえていますので時間がかかりますが印刷を続けますか？") = False Then
                    Me.Cursor = Cursors.Default
                    Exit Sub
                End If
            End If
        End If

        ' flgGraph and GraphGazo are reset on each click; flgGraph becomes True only in
        ' one-per-record mode.
        flgGraph = False    '//10/20
        GraphGazo = 0

        If Option1_0.Checked = True Then
            flgGraph = True '//10/20
            ' One page per selected record, so 25 selected records give intPageCount = 25.
            intPageCount = lngKeycnt    '印刷枚数
            intInsatuSyori = 1          '印刷処理
            Call fncHiretuMode1()				'//10/14 配列化
            Call fncInsatuSyori()               '１件印刷処理
        End If

        '//  Option1_1 は　Option1_0 の下の行に
        If Option1_1.Checked = True Then
            ' List mode packs intGyousuu records per page, rounding up. With 45 records and
            ' intGyousuu = 20, 45/20 = 2.25, which gives 3 pages. Under Option Strict Off the
            ' Double result converts implicitly.
            intPageCount = Math.Ceiling(lngKeycnt / intGyousuu)
            intInsatuSyori = 2          '印刷処理
            Call fncHiretuMode1()               '//10/14 配列化
            Call fncInsatuSyori()               '一覧印刷処理

        End If

        Me.Cursor = Cursors.Default
        System.GC.Collect()

    End Sub


#Region "印刷処理"

    ''' <summary>
    ''' Prints the filter-condition form, mode 3, as a single page. Unlike the handler above, it
    ''' does not replace pdc1.PrinterSettings, so it checks whatever settings pdc1 already holds.
    ''' </summary>
    Private Sub SSRibbon1_4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SSRibbon1_4.Click

        Me.Cursor = Cursors.WaitCursor

        blnBtnInsatu = False            '印刷せず

        '////////////////////////////////////////////////////////////////////////////////////////
        Call Check_USBKEY()
        '/////09/09/07
        If Not pdc1.PrinterSettings.PrinterName = "" Then
            '印刷先

        Else
            '抜け出し
            Call setMessage(1, "通常使うプリンタが選択されていません。")
            Me.Cursor = Cursors.Default
            Exit Sub
        End If
        ' The filter count is stored before Rs4 is closed. Rs4 is closed on every path that
        ' reaches this point, including when the count is zero.
        intSiboriCount = fncGetSiboridata()         '絞込件数
        Rs4.Close() ''//10/09
        '選択件数確認
        If intSiboriCount = 0 Then
            Call setMessage(1, "絞込み条件が選択されていません。")
            Me.Cursor = Cursors.Default
            Exit Sub
        End If

        ' Mode 3 always prints exactly one page, whatever the filter count.
        intInsatuSyori = 3              '２帳票処理
        intPageCount = 1                '１枚

        Call fncInsatuSyori()           '2帳票印刷処理

        Me.Cursor = Cursors.Default
        System.GC.Collect()

    End Sub

#End Region

    Private Sub SSRibbon1_1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SSRibbon1_1.Click
        Call Me.Close()
    End Sub


    ''' <summary>
    ''' Draws the heading text and the outer frame, then picks a layout from cmdsw1 (0, 1, 2 or 3)
    ''' and the checked Option2 button. It builds Tmp from Rs3 fields for the matching frmS002
    ''' routine, then calls makeSyokumiPrint and DrawSyokumi. Values of cmdsw1 outside 0 to 3 draw
    ''' only the frame and headings.
    ''' </summary>
    Public Sub Migiue(ByRef e As System.Drawing.Printing.PrintPageEventArgs)
        '/////////////////////////////////////
        ' 各処理の選択項目を解析する
        '/////////////////////////////////////
        Dim g As Graphics
        Dim Moji As Integer
        Dim Tmp() As String
        Dim sWorkWD As String           '// 0317
        Dim sWorkWT As String           '// 0317
        Dim sWorkWS As String           '// 0317
        Dim sWorkBD As String           '// 0317
        Dim sWorkBT As String           '// 0317
        Dim sWorkBS As String           '// 0317
        Dim sWorkJD As String           '// 0317
        Dim sWorkJT As String           '// 0317
        Dim sWorkJS As String           '// 0317


        ' PenStyle, Align and fontSet are form-level objects. Changes made to them here stay in
        ' effect for any drawing done after this method returns.
        PenStyle.Width = 0.1
        PenStyle.DashStyle = DashStyle.Solid

        g = e.Graphics

        Align.Alignment = StringAlignment.Near

        fontSet = New Font("ＭＳ ゴシック", 18, FontStyle.Bold, GraphicsUnit.Point)
        ' When cmdsw1 = 3, only one heading is drawn, at x 224. Otherwise two headings are drawn,
        ' at x 120 and x 225.
        If cmdsw1 = 3 Then ' 0827
            g.DrawString("食味計", fontSet, Brushes.Black, 224, 21, Align)
        Else
            g.DrawString("穀粒判別器", fontSet, Brushes.Black, 120, 21, Align)   ' 0731
            g.DrawString("食味計", fontSet, Brushes.Black, 225, 21, Align)
        End If
        ' Outer frame from (82,20) to (276.5,113), with a rule at y 28 under the headings;
        ' coordinates are in the Graphics page unit.
        g.DrawLine(PenStyle, 82, 20, 82, 113)               '//10/26
        g.DrawLine(PenStyle, 276.5F, 20, 276.5F, 113)
        g.DrawLine(PenStyle, 82, 20, 276.5F, 20)
        g.DrawLine(PenStyle, 82, 113, 276.5F, 113)
        g.DrawLine(PenStyle, 82, 28, 276.5F, 28)

        Align.Alignment = StringAlignment.Near

        '// 0317
        ReDim Tmp(100)
        Moji = 0
        Select Case cmdsw1
            Case 0              '小
                If Option2_0.Checked = True Then        '大分類
                    ' In sWD, the entries "1", "2" and "3" skip that many slots and leave them
                    ' Nothing. Any other entry is a field name that writes field+"重比" and
                    ' field+"粒比" to one decimal, and the field itself as a grouped integer. For
                    ' example, {X, "2", Y} puts X in slots 0 to 2, skips 3 and 4, and puts Y in 5
                    ' to 7.
                    For Each sWorkWD In sWD
                        Select Case sWorkWD
                            Case "1"
                                Moji = Moji + 1
                            Case "2"
                                Moji = Moji + 2
                            Case "3"
                                Moji = Moji + 3
                            Case Else
                                Tmp(Moji + 0) = Format(fncNullDataD(Rs3.Fields(sWorkWD & "重比").Value, "0.0"), "#0.0")   '//10/24
                                Tmp(Moji + 1) = Format(fncNullDataD(Rs3.Fields(sWorkWD & "粒比").Value, "0.0"), "#0.0")
                                Tmp(Moji + 2) = Format(fncNullDataL(Rs3.Fields(sWorkWD).Value, "0"), "#,##0")
                                Moji = Moji + 3
                        End Select
                    Next
                    ' Slots 12 and 13 are fixed positions. Loop output that reaches slot 12 is
                    ' overwritten by these two values.
                    Tmp(12) = Format(fncNullDataD(Rs3.Fields("千粒重").Value, "0.0"), "#0.0")
                    Tmp(13) = Format(fncNullDataL(Rs3.Fields("測定粒数").Value, "0"), "#,##0")
                    ' A vertical divider at x 196 splits the frame. The integer passed to
                    ' DrawSyokumi differs for each layout (10 here).
                    g.DrawLine(PenStyle, 196, 20, 196, 113)     '//10/26
                    Call frmS002.W_Daibun(e, Tmp)
                    ' makeSyokumiPrint runs before frmS002.DrawSyokumi in every layout.
                    Call makeSyokumiPrint()         '//10/06//10/18
                    Call frmS002.DrawSyokumi(e, 10)
                ElseIf Option2_1.Checked = True Then    '中分類
                    For Each sWorkWT In sWT
                        Select Case sWorkWT
                            Case "1"
                                Moji = Moji + 1
                            Case "2"
                                Moji = Moji + 2
                            Case "3"
                                Moji = Moji + 3
                            Case Else
                                Tmp(Moji + 0) = Format(fncNullDataD(Rs3.Fields(sWorkWT & "重比").Value, "0.0"), "#0.0")   '//10/24
                                Tmp(Moji + 1) = Format(fncNullDataD(Rs3.Fields(sWorkWT & "粒比").Value, "0.0"), "#0.0")
                                Tmp(Moji + 2) = Format(fncNullDataL(Rs3.Fields(sWorkWT).Value, "0"), "#,##0")
                                Moji = Moji + 3
                        End Select
                    Next
                    ' For this layout, the fixed totals sit at slots 18 and 19 instead of 12 and
                    ' 13.
                    Tmp(18) = Format(fncNullDataD(Rs3.Fields("千粒重").Value, "0.0"), "#0.0")
                    Tmp(19) = Format(fncNullDataL(Rs3.Fields("測定粒数").Value, "0"), "#,##0")

                    g.DrawLine(PenStyle, 196, 20, 196, 113)     '//10/26
                    Call frmS002.W_Tyubun(e, Tmp)
                    Call makeSyokumiPrint()         '//10/06//10/18
                    Call frmS002.DrawSyokumi(e, 4)
                ElseIf Option2_2.Checked = True Then    '小分類
                    For Each sWorkWS In sWS
                        Select Case sWorkWS
                            Case "1"
                                Moji = Moji + 1
                            Case "2"
                                Moji = Moji + 2
                            Case "3"
                                Moji = Moji + 3
                            Case Else
                                Tmp(Moji + 0) = Format(fncNullDataD(Rs3.Fields(sWorkWS & "重比").Value, "0.0"), "#0.0")   '//10/24
                                Tmp(Moji + 1) = Format(fncNullDataD(Rs3.Fields(sWorkWS & "粒比").Value, "0.0"), "#0.0")
                                Tmp(Moji + 2) = Format(fncNullDataL(Rs3.Fields(sWorkWS).Value, "0"), "#,##0")
                                Moji = Moji + 3
                        End Select
                    Next
                    ' This layout stores only 千粒重, at slot 33, with no 測定粒数 slot. W_Syobun also
                    ' receives the extra argument 3.
                    Tmp(33) = Format(fncNullDataD(Rs3.Fields("千粒重").Value, "0.0"), "#0.0")   '//10/24
                    g.DrawLine(PenStyle, 196, 20, 196, 113)     '//10/26
                    Call frmS002.W_Syobun(e, Tmp, 3)
                    Call makeSyokumiPrint()         '//10/06//10/18
                    Call frmS002.DrawSyokumi(e, 4)
                End If
            Case 1              '中
                If Option2_0.Checked = True Then        '大分類
                    ' Here a "*" entry still moves Moji on by 3 but writes nothing, leaving a
                    ' blank three-slot group. This differs from cmdsw1 = 0, where gaps are given
                    ' as explicit counts.
                    For Each sWorkBD In sBD
                        If sWorkBD <> "*" Then
                            Tmp(Moji + 0) = Format(fncNullDataD(Rs3.Fields(sWorkBD & "重比").Value, "0.0"), "#0.0")   '//10/24
                            Tmp(Moji + 1) = Format(fncNullDataD(Rs3.Fields(sWorkBD & "粒比").Value, "0.0"), "#0.0")
                            Tmp(Moji + 2) = Format(fncNullDataL(Rs3.Fields(sWorkBD).Value, "0"), "#,##0")
                        End If
                        Moji = Moji + 3
                    Next
                    Tmp(9) = Format(fncNullDataD(Rs3.Fields("千粒重").Value, "0.0"), "#0.0")
                    Tmp(10) = Format(fncNullDataL(Rs3.Fields("測定粒数").Value, "0"), "#,##0")
                    g.DrawLine(PenStyle, 196, 20, 196, 113)     '//10/26
                    Call frmS002.B_Daibun(e, Tmp)
                    Call makeSyokumiPrint()         '//10/06//10/18
                    Call frmS002.DrawSyokumi(e, 16)
                ElseIf Option2_1.Checked = True Then    '中分類
                    For Each sWorkBT In sBT
                        If sWorkBT <> "*" Then
                            Tmp(Moji + 0) = Format(fncNullDataD(Rs3.Fields(sWorkBT & "重比").Value, "0.0"), "#0.0")   '//10/24
                            Tmp(Moji + 1) = Format(fncNullDataD(Rs3.Fields(sWorkBT & "粒比").Value, "0.0"), "#0.0")
                            Tmp(Moji + 2) = Format(fncNullDataL(Rs3.Fields(sWorkBT).Value, "0"), "#,##0")
                        End If
                        Moji = Moji + 3
                    Next
                    Tmp(18) = Format(fncNullDataD(Rs3.Fields("千粒重").Value, "0.0"), "#0.0")
                    Tmp(19) = Format(fncNullDataL(Rs3.Fields("測定粒数").Value, "0"), "#,##0")
                    g.DrawLine(PenStyle, 196, 20, 196, 113)     '//10/26
                    Call frmS002.B_Tyubun(e, Tmp)
                    Call makeSyokumiPrint()         '//10/06//10/18
                    Call frmS002.DrawSyokumi(e, 14)
                ElseIf Option2_2.Checked = True Then    '小分類
                    For Each sWorkBS In sBS
                        If sWorkBS <> "*" Then
                            Tmp(Moji + 0) = Format(fncNullDataD(Rs3.Fields(sWorkBS & "重比").Value, "0.0"), "#0.0")   '//10/24
                            Tmp(Moji + 1) = Format(fncNullDataD(Rs3.Fields(sWorkBS & "粒比").Value, "0.0"), "#0.0")
                            Tmp(Moji + 2) = Format(fncNullDataL(Rs3.Fields(sWorkBS).Value, "0"), "#,##0")
                        End If
                        Moji = Moji + 3
                    Next
                    ' Only 千粒重 is stored, at slot 63, so the loop over sBS must stay below that
                    ' slot.
                    Tmp(63) = Format(fncNullDataD(Rs3.Fields("千粒重").Value, "0.0"), "#0.0")
                    ' The divider stops at y 75, and a horizontal line from x 196 to 276.5 closes
                    ' off the area above it. The smaller layouts draw this instead of the
                    ' full-height divider.
                    g.DrawLine(PenStyle, 196, 20, 196, 75)      '//10/26
                    g.DrawLine(PenStyle, 196, 75, 276.5F, 75)

                    Call frmS002.B_Syobun(e, Tmp)
                    Call makeSyokumiPrint()         '//10/06//10/18
                    Call frmS002.DrawSyokumi(e, 0)
                End If
            Case 2              'JES
                If Option2_0.Checked = True Then        '大分類
                    ' A "*" entry writes 心白整粒 as a percentage of 大整粒, rounded to one decimal, and
                    ' blanks the other two slots. For example, 12 / 80 × 100 = 15.0. When 大整粒 is 0
                    ' or null, the slot stays empty, so no division by zero occurs.
                    For Each sWorkJD In sJD
                        If sWorkJD = "*" Then
                            Tmp(Moji + 0) = ""
                            If fncNullDataD(Rs3.Fields("大整粒").Value, "0.0") > 0 Then
                                Tmp(Moji + 0) = Format(Math.Round(fncNullDataD(Rs3.Fields("心白整粒").Value, "0.0") / fncNullDataD(Rs3.Fields("大整粒").Value, "0.0") * 100, 1), "#0.0")
                            End If
                            Tmp(Moji + 1) = ""
                            Tmp(Moji + 2) = ""
                        Else
                            Tmp(Moji + 0) = Format(fncNullDataD(Rs3.Fields(sWorkJD & "重比").Value, "0.0"), "#0.0")   '//10/24
                            ' Other entries in these layouts read field+"比", not field+"粒比" as in
                            ' the other two cmdsw1 cases.
                            Tmp(Moji + 1) = Format(fncNullDataD(Rs3.Fields(sWorkJD & "比").Value, "0.0"), "#0.0")
                            Tmp(Moji + 2) = Format(fncNullDataL(Rs3.Fields(sWorkJD).Value, "0"), "#,##0")
                        End If
                        Moji = Moji + 3
                    Next
                    Tmp(18) = Format(fncNullDataD(Rs3.Fields("千粒重").Value, "0.0"), "#0.0")
                    Tmp(19) = Format(fncNullDataL(Rs3.Fields("測定粒数").Value, "0"), "#,##0")
                    g.DrawLine(PenStyle, 196, 20, 196, 113)     '//10/26
                    Call frmS002.J_Daibun(e, Tmp)
                    Call makeSyokumiPrint()         '//10/06//10/18
                    Call frmS002.DrawSyokumi(e, 11)
                ElseIf Option2_1.Checked = True Then    '中分類
                    For Each sWorkJT In sJT
                        If sWorkJT = "*" Then
                            Tmp(Moji + 0) = ""
                            If fncNullDataD(Rs3.Fields("大整粒").Value, "0.0") > 0 Then
                                Tmp(Moji + 0) = Format(Math.Round(fncNullDataD(Rs3.Fields("心白整粒").Value, "0.0") / fncNullDataD(Rs3.Fields("大整粒").Value, "0.0") * 100, 1), "#0.0")
                            End If
                            Tmp(Moji + 1) = ""
                            Tmp(Moji + 2) = ""
                        Else
                            Tmp(Moji + 0) = Format(fncNullDataD(Rs3.Fields(sWorkJT & "重比").Value, "0.0"), "#0.0")   '//10/24
                            Tmp(Moji + 1) = Format(fncNullDataD(Rs3.Fields(sWorkJT & "比").Value, "0.0"), "#0.0")
                            Tmp(Moji + 2) = Format(fncNullDataL(Rs3.Fields(sWorkJT).Value, "0"), "#,##0")
                        End If
                        Moji = Moji + 3
                    Next
                    ' For this layout, the totals are placed at slots 27 and 28.
                    Tmp(27) = Format(fncNullDataD(Rs3.Fields("千粒重").Value, "0.0"), "#0.0")
                    Tmp(28) = Format(fncNullDataL(Rs3.Fields("測定粒数").Value, "0"), "#,##0")
                    g.DrawLine(PenStyle, 196, 20, 196, 113)     '//10/26
                    Call frmS002.J_Tyubun(e, Tmp)
                    Call makeSyokumiPrint()         '//10/06//10/18
                    Call frmS002.DrawSyokumi(e, 7)
                ElseIf Option2_2.Checked = True Then    '小分類
                    For Each sWorkJS In sJS
                        If sWorkJS = "*" Then
                            Tmp(Moji + 0) = ""
                            If fncNullDataD(Rs3.Fields("大整粒").Value, "0.0") > 0 Then
                                Tmp(Moji + 0) = Format(Math.Round(fncNullDataD(Rs3.Fields("心白整粒").Value, "0.0") / fncNullDataD(Rs3.Fields("大整粒").Value, "0.0") * 100, 1), "#0.0")
                            End If
                            Tmp(Moji + 1) = ""
                            Tmp(Moji + 2) = ""
                        Else
                            Tmp(Moji + 0) = Format(fncNullDataD(Rs3.Fields(sWorkJS & "重比").Value, "0.0"), "#0.0")   '//10/24
                            Tmp(Moji + 1) = Format(fncNullDataD(Rs3.Fields(sWorkJS & "比").Value, "0.0"), "#0.0")
                            Tmp(Moji + 2) = Format(fncNullDataL(Rs3.Fields(sWorkJS).Value, "0"), "#,##0")
                        End If
                        Moji = Moji + 3
                    Next
                    ' Only 千粒重 is stored, at slot 64. The divider is drawn the same way as in the
                    ' cmdsw1 = 1 small layout.
                    Tmp(64) = Format(fncNullDataD(Rs3.Fields("千粒重").Value, "0.0"), "#0.0")
                    g.DrawLine(PenStyle, 196, 20, 196, 75)      '//10/26
                    g.DrawLine(PenStyle, 196, 75, 276.5F, 75)
                    Call frmS002.J_Syobun(e, Tmp)
                    Call makeSyokumiPrint()         '//10/06//10/18
                    Call frmS002.DrawSyokumi(e, 0)
                End If
            Case 3              '食味計
                ' This case builds no Tmp values. It draws a divider at x 190 instead of 196 and
                ' goes straight to makeSyokumiPrint and DrawSyokumi.
                g.DrawLine(PenStyle, 190, 20, 190, 113)     '//10/26
                Call makeSyokumiPrint()         '//10/06//10/18
                Call frmS002.DrawSyokumi(e, 5)
        End Select
        Align.Alignment = StringAlignment.Near

        ' Only the local reference is cleared here. The Graphics object belongs to the event
        ' arguments, and this method does not dispose it.
        g = Nothing

    End Sub

End Class
