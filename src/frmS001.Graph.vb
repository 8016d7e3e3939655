' Builds the measurement histograms and figures on this form and refills its selection lists.
' dspGraphB reads mRs5 and dspGraphJ reads mRs105. Each takes a stored step width, bin count and
' start point for length, width, thickness and whiteness, shifts that histogram onto a fixed
' display start, and passes it to DrawBarChart. DrawBarChart renders into a picture box by reusing
' frmS0034's print drawing routine. Both routines then show means and standard deviations and
' close their recordset, so it must be open again before the next call. dspMaster refills the
' combo boxes from the MenuData arrays.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Partial Public Class frmS001
    Inherits System.Windows.Forms.Form

    '--------------------------------------------------------------------------------
    '   処理概要：バーグラフ用にデータを加工し、表示処理を呼び出す
    '   引数　　：なし
    '   戻り値　：なし
    '--------------------------------------------------------------------------------
    Public Sub dspGraphB()

        ' Row 0 holds bar heights and row 1 the axis value of each bar. Only element (2, 0) is
        ' set, as a colour flag. Columns run 0 to itemNum, one more than the loop fills, so the
        ' last column stays zero.
        Dim dataset1(,) As Double '//データセット

        Dim range As Decimal
        Dim mid As Integer
        Dim src As Decimal
        Dim low As Integer
        Dim itemNum As Integer
        Dim ptr As Short = 0
        Dim itemName As String

        ' 長さ
        src = CDec(4.3)   '//開始点
        ' A zero step falls back to 0.1, which also keeps the offset division below from dividing
        ' by zero.
        If mRs5.Fields("長さ幅").Value = 0 Then
            range = 0.1
        Else
            range = CDec(mRs5.Fields("長さ幅").Value)   '//刻み幅
        End If

        ' A zero bin count falls back to 31 bins for length.
        If mRs5.Fields("長さ個数").Value = 0 Then
            itemNum = 31
        Else
            itemNum = CInt(mRs5.Fields("長さ個数").Value)   '//個数
        End If
        ReDim dataset1(2, itemNum)
        dataset1(2, 0) = 0                  '//値がゼロのときは色は黄色

        ' ReDim without Preserve gives a fresh zero-filled array, so the flag set on the next line
        ' is the one kept.
        ReDim dataset1(2, itemNum)
        dataset1(2, 0) = 0

        ' The offset is the number of steps between the recorded start point and the fixed display
        ' start. Example: start point 4.0, step 0.1 gives (4.3 - 4.0) / 0.1 = 3, so the first bar
        ' reads field 長さ4 and the last three bars fall past 長さ31 and show 0. Start point 4.5 gives
        ' -2, so the first two bars are 0. CShort rounds to the nearest step and throws if the
        ' quotient is outside the Short range.
        ptr = CShort((src - mRs5.Fields("長さ開始点").Value) / range)

        For mid = 0 To itemNum - 1

            ' Bins with no recorded counterpart on either side are drawn with height zero.
            If ptr < 0 Then
                dataset1(0, mid) = 0
            ElseIf (0 <= ptr) And (ptr <= itemNum - 1) Then
                ' Field names are one-based, hence ptr + 1.
                itemName = "長さ" & CStr(ptr + 1)
                dataset1(0, mid) = CDbl(mRs5.Fields(itemName).Value)
            ElseIf itemNum - 1 < ptr Then
                dataset1(0, mid) = 0
            End If

            ' The axis value is computed in Decimal, so steps such as 0.1 do not drift. For
            ' example, mid 3 at step 0.1 gives 4.6.
            dataset1(1, mid) = CDbl(src + mid * range)
            ' ptr advances with mid, so bar mid always reads field number (initial ptr + mid + 1).
            ptr = ptr + 1
        Next mid
        '//表示処理
        Call DrawBarChart(VSDraw1, dataset1)

        ' 幅
        src = CDec(2.5)   '//開始点
        If mRs5.Fields("幅幅").Value = 0 Then
            range = 0.1
        Else
            range = CDec(mRs5.Fields("幅幅").Value)   '//刻み幅
        End If
        If mRs5.Fields("幅個数").Value = 0 Then
            itemNum = 21
        Else
            itemNum = CInt(mRs5.Fields("幅個数").Value)   '//個数
        End If
        ' ReDim leaves (2, 0) at zero here and for thickness, so these charts use the same flag
        ' value as length. Width defaults to a 0.1 step and 21 bins.
        ReDim dataset1(2, itemNum)

        ptr = CShort((src - mRs5.Fields("幅開始点").Value) / range)
        For mid = 0 To itemNum - 1
            If ptr < 0 Then
                dataset1(0, mid) = 0
            ElseIf (0 <= ptr) And (ptr <= itemNum - 1) Then
                itemName = "幅" & CStr(ptr + 1)
                dataset1(0, mid) = CDbl(mRs5.Fields(itemName).Value)
            ElseIf itemNum - 1 < ptr Then
                dataset1(0, mid) = 0
            End If
            dataset1(1, mid) = CDbl(src + mid * range)
            ptr = ptr + 1
        Next mid
        '//表示処理
        Call DrawBarChart(VSDraw2, dataset1)


        ' 厚み
        src = CDec(1.5)   '//開始点
        If mRs5.Fields("厚み幅").Value = 0 Then
            range = 0.1
        Else
            range = CDec(mRs5.Fields("厚み幅").Value)   '//刻み幅
        End If
        If mRs5.Fields("厚み個数").Value = 0 Then
            itemNum = 13
        Else
            itemNum = CInt(mRs5.Fields("厚み個数").Value)   '//個数
        End If
        ' Thickness defaults to a 0.1 step and 13 bins, with the display starting at 1.5.
        ReDim dataset1(2, itemNum)

        ptr = CShort((src - mRs5.Fields("厚み開始点").Value) / range)
        For mid = 0 To itemNum - 1
            If ptr < 0 Then
                dataset1(0, mid) = 0
            ElseIf (0 <= ptr) And (ptr <= itemNum - 1) Then
                itemName = "厚み" & CStr(ptr + 1)
                dataset1(0, mid) = CDbl(mRs5.Fields(itemName).Value)
            ElseIf itemNum - 1 < ptr Then
                dataset1(0, mid) = 0
            End If
            dataset1(1, mid) = CDbl(src + mid * range)
            ptr = ptr + 1
        Next mid
        '//表示処理
        Call DrawBarChart(VSDraw3, dataset1)


        ' 白度
        src = CDec(10)   '//開始点
        ' Whiteness uses whole-number steps, so its default step is 1 rather than 0.1, with 54
        ' bins by default.
        If mRs5.Fields("白度幅").Value = 0 Then
            range = 1
        Else
            range = CDec(mRs5.Fields("白度幅").Value)   '//刻み幅
        End If
        If mRs5.Fields("白度個数").Value = 0 Then
            itemNum = 54
        Else
            itemNum = CInt(mRs5.Fields("白度個数").Value)   '//個数
        End If
        ReDim dataset1(2, itemNum)
        dataset1(2, 0) = 1                  '//値がゼロのときは色は白

        ' Example: start point 8, step 1 gives ptr 2, so the first bar (axis value 10) reads field
        ' 白度3.
        ptr = CShort((src - mRs5.Fields("白度開始点").Value) / range)
        For mid = 0 To itemNum - 1
            If ptr < 0 Then
                dataset1(0, mid) = 0
            ElseIf (0 <= ptr) And (ptr <= itemNum - 1) Then
                itemName = "白度" & CStr(ptr + 1)
                dataset1(0, mid) = CDbl(mRs5.Fields(itemName).Value)
            ElseIf itemNum - 1 < ptr Then
                dataset1(0, mid) = 0
            End If
            dataset1(1, mid) = CDbl(src + mid * range)
            ptr = ptr + 1
        Next mid
        '//表示処理
        Call DrawBarChart(VSDraw4, dataset1)

        '数字の表示
        txtN1_1.Text = Format(mRs5.Fields("長さ平均値").Value, "#,##0.00")
        ' Means are shown with thousands separators and two decimals, while deviations have no
        ' separator.
        txtN1_2.Text = Format(mRs5.Fields("長さ標準偏差").Value, "#0.00")

        txtH1_1.Text = Format(mRs5.Fields("幅平均値").Value, "#,##0.00")
        txtH1_2.Text = Format(mRs5.Fields("幅標準偏差").Value, "#0.00")

        txtA1_1.Text = Format(mRs5.Fields("厚み平均値").Value, "#,##0.00")
        txtA1_2.Text = Format(mRs5.Fields("厚み標準偏差").Value, "#0.00")

        ' The whiteness mean is shown with one decimal, unlike the other three means.
        txtW1_1.Text = Format(mRs5.Fields("白度平均値").Value, "#,##0.0")
        txtW1_2.Text = Format(mRs5.Fields("白度標準偏差").Value, "#0.00")

        ' Closing here means any later read of mRs5 needs it reopened first.
        mRs5.Close()

    End Sub

    '--------------------------------------------------------------------------------
    '   処理概要：バーグラフ用にデータを加工し、表示処理を呼び出す
    '   引数　　：なし
    '   戻り値　：なし
    '--------------------------------------------------------------------------------
    Public Sub dspGraphJ()

        Dim dataset1(,) As Double '//データセット

        Dim mRs6 As ADODB.Recordset 'データセット
        Dim range As Decimal
        Dim mid As Integer
        Dim src As Decimal
        Dim low As Integer
        Dim itemNum As Integer
        Dim ptr As Short = 0
        Dim itemName As String


        ' mRs6 refers to the same recordset object as mRs105, so the Close at the end closes
        ' mRs105 itself.
        mRs6 = mRs105


        ' 長さ
        src = CDec(4.3)   '//開始点
        ' From here the steps, defaults and display starts match dspGraphB, reading mRs6 instead
        ' of mRs5.
        If mRs6.Fields("長さ幅").Value = 0 Then
            range = 0.1
        Else
            range = CDec(mRs6.Fields("長さ幅").Value)   '//刻み幅
        End If

        If mRs6.Fields("長さ個数").Value = 0 Then
            itemNum = 31
        Else
            itemNum = CInt(mRs6.Fields("長さ個数").Value)   '//個数
        End If
        ReDim dataset1(2, itemNum)
        ' Only length and whiteness set the flag explicitly. The fresh array from ReDim leaves
        ' width and thickness at zero.
        dataset1(2, 0) = 0                  '//値がゼロのときは色は黄色
        ptr = CShort((src - mRs6.Fields("長さ開始点").Value) / range)

        For mid = 0 To itemNum - 1

            If ptr < 0 Then
                dataset1(0, mid) = 0
            ElseIf (0 <= ptr) And (ptr <= itemNum - 1) Then
                itemName = "長さ" & CStr(ptr + 1)
                dataset1(0, mid) = CDbl(mRs6.Fields(itemName).Value)
            ElseIf itemNum - 1 < ptr Then
                dataset1(0, mid) = 0
            End If

            dataset1(1, mid) = CDbl(src + mid * range)
            ptr = ptr + 1
        Next mid
        '//表示処理
        Call DrawBarChart(VSDraw1, dataset1)

        ' 幅
        src = CDec(2.5)   '//開始点
        If mRs6.Fields("幅幅").Value = 0 Then
            range = 0.1
        Else
            range = CDec(mRs6.Fields("幅幅").Value)   '//刻み幅
        End If
        If mRs6.Fields("幅個数").Value = 0 Then
            itemNum = 21
        Else
            itemNum = CInt(mRs6.Fields("幅個数").Value)   '//個数
        End If
        ReDim dataset1(2, itemNum)

        ptr = CShort((src - mRs6.Fields("幅開始点").Value) / range)
        For mid = 0 To itemNum - 1
            If ptr < 0 Then
                dataset1(0, mid) = 0
            ElseIf (0 <= ptr) And (ptr <= itemNum - 1) Then
                itemName = "幅" & CStr(ptr + 1)
                dataset1(0, mid) = CDbl(mRs6.Fields(itemName).Value)
            ElseIf itemNum - 1 < ptr Then
                dataset1(0, mid) = 0
            End If
            dataset1(1, mid) = CDbl(src + mid * range)
            ptr = ptr + 1
        Next mid
        '//表示処理
        Call DrawBarChart(VSDraw2, dataset1)


        ' 厚み
        src = CDec(1.5)   '//開始点
        If mRs6.Fields("厚み幅").Value = 0 Then
            range = 0.1
        Else
            range = CDec(mRs6.Fields("厚み幅").Value)   '//刻み幅
        End If
        If mRs6.Fields("厚み個数").Value = 0 Then
            itemNum = 13
        Else
            itemNum = CInt(mRs6.Fields("厚み個数").Value)   '//個数
        End If
        ReDim dataset1(2, itemNum)

        ptr = CShort((src - mRs6.Fields("厚み開始点").Value) / range)
        For mid = 0 To itemNum - 1
            If ptr < 0 Then
                dataset1(0, mid) = 0
            ElseIf (0 <= ptr) And (ptr <= itemNum - 1) Then
                itemName = "厚み" & CStr(ptr + 1)
                dataset1(0, mid) = CDbl(mRs6.Fields(itemName).Value)
            ElseIf itemNum - 1 < ptr Then
                dataset1(0, mid) = 0
            End If
            dataset1(1, mid) = CDbl(src + mid * range)
            ptr = ptr + 1
        Next mid
        '//表示処理
        Call DrawBarChart(VSDraw3, dataset1)


        ' 白度
        src = CDec(10)   '//開始点
        If mRs6.Fields("白度幅").Value = 0 Then
            range = 1
        Else
            range = CDec(mRs6.Fields("白度幅").Value)   '//刻み幅
        End If
        If mRs6.Fields("白度個数").Value = 0 Then
            itemNum = 54
        Else
            itemNum = CInt(mRs6.Fields("白度個数").Value)   '//個数
        End If
        ReDim dataset1(2, itemNum)
        dataset1(2, 0) = 1                  '//値がゼロのときは色は白

        ptr = CShort((src - mRs6.Fields("白度開始点").Value) / range)
        For mid = 0 To itemNum - 1
            If ptr < 0 Then
                dataset1(0, mid) = 0
            ElseIf (0 <= ptr) And (ptr <= itemNum - 1) Then
                itemName = "白度" & CStr(ptr + 1)
                dataset1(0, mid) = CDbl(mRs6.Fields(itemName).Value)
            ElseIf itemNum - 1 < ptr Then
                dataset1(0, mid) = 0
            End If
            dataset1(1, mid) = CDbl(src + mid * range)
            ptr = ptr + 1
        Next mid
        '//表示処理
        Call DrawBarChart(VSDraw4, dataset1)

        '数字の表示
        txtN1_1.Text = Format(mRs6.Fields("長さ平均値").Value, "#,##0.00")
        txtN1_2.Text = Format(mRs6.Fields("長さ標準偏差").Value, "#0.00")

        txtH1_1.Text = Format(mRs6.Fields("幅平均値").Value, "#,##0.00")
        txtH1_2.Text = Format(mRs6.Fields("幅標準偏差").Value, "#0.00")

        txtA1_1.Text = Format(mRs6.Fields("厚み平均値").Value, "#,##0.00")
        txtA1_2.Text = Format(mRs6.Fields("厚み標準偏差").Value, "#0.00")

        txtW1_1.Text = Format(mRs6.Fields("白度平均値").Value, "#,##0.0")
        txtW1_2.Text = Format(mRs6.Fields("白度標準偏差").Value, "#0.00")

        ' After this call, mRs105 must be reopened before dspGraphJ or any other reader uses it
        ' again.
        mRs6.Close()

    End Sub

    '--------------------------------------------------------------------------------
    '   処理概要：バーグラフを画面に表示する（描画は印刷用の frmS0034.DrawBarChart と共通）
    '   引数　　：vd 表示先, cd データセット
    '   戻り値　：なし
    '--------------------------------------------------------------------------------
    Sub DrawBarChart(ByVal vd As PictureBox, ByVal cd(,) As Double)
        ' The bitmap matches the picture box's pixel size, so the scaled drawing fills it exactly.
        Dim img As New Bitmap(vd.Width, vd.Height)
        '1ポイント＝1ピクセルとし、印刷の座標（幅285×高さ115ポイント）を表示先の大きさに合わせる
        img.SetResolution(72, 72)
        Dim g As Graphics = Graphics.FromImage(img)
        g.Clear(Color.White)
        ' Scaling maps the 285 by 115 print layout onto the control. For example, a 570 by 230 box
        ' doubles every coordinate.
        g.ScaleTransform(vd.Width / 285, vd.Height / 115)
        ' Wrapping the bitmap's Graphics in a PrintPageEventArgs lets the print routine draw on
        ' screen unchanged. The other event arguments are Nothing.
        frmS0034.DrawBarChart(New System.Drawing.Printing.PrintPageEventArgs(g, Nothing, Nothing, Nothing), 22, 95, cd)
        ' Only the Graphics is disposed. The bitmap stays alive as the picture box's image.
        g.Dispose()
        vd.Image = img
    End Sub
    ''' <summary>
    ''' Refills six combo boxes from the MenuData arrays and preselects each one's stored code. A
    ''' list is filled only when its intRsw flag is 0, otherwise it stays empty.
    ''' </summary>
    Public Sub dspMaster()

        Dim i As Long
        Dim blnFlg As Boolean


        '品位
        cmbHini.Items.Clear()
        ' Clearing the text first leaves the box blank when no entry matches the stored code.
        cmbHini.Text = ""

        If intRsw = 0 Then
            ' Only entries with blnsiyou set are listed, so a list position differs from the array
            ' index i.
            For i = 0 To UBound(MenuData1)
                If MenuData1(i).blnsiyou = True Then
                    cmbHini.Items.Add(MenuData1(i).strMeisyou)
                    If MenuData1(i).lngCode = lngHini2 Then
                        ' Items.Count - 1 is the position of the entry just added. If several
                        ' entries share the code, the last one stays selected.
                        cmbHini.SelectedIndex = cmbHini.Items.Count - 1
                    End If
                End If
            Next i
        End If

        '品種
        cmbHinsyu_0.Items.Clear()
        cmbHinsyu_0.Text = ""

        If intRsw2 = 0 Then
            For i = 0 To UBound(MenuData2)
                If MenuData2(i).blnsiyou = True Then
                    cmbHinsyu_0.Items.Add(MenuData2(i).strMeisyou)
                    If MenuData2(i).lngCode = lngHinsyu2 Then
                        cmbHinsyu_0.SelectedIndex = cmbHinsyu_0.Items.Count - 1
                    End If
                End If
            Next i
        End If

        '自由項目1
        cmbKoumoku1_0.Items.Clear()
        cmbKoumoku1_0.Text = ""

        If intRsw3 = 0 Then
            For i = 0 To UBound(MenuData3)
                If MenuData3(i).blnsiyou = True Then
                    cmbKoumoku1_0.Items.Add(MenuData3(i).strMeisyou)
                    If MenuData3(i).lngCode = lngJiyuucode21 Then
                        cmbKoumoku1_0.SelectedIndex = cmbKoumoku1_0.Items.Count - 1
                    End If
                End If
            Next i
        End If

        '自由項目2
        cmbKoumoku2_0.Items.Clear()
        cmbKoumoku2_0.Text = ""

        If intRsw4 = 0 Then
            For i = 0 To UBound(MenuData4)
                If MenuData4(i).blnsiyou = True Then
                    cmbKoumoku2_0.Items.Add(MenuData4(i).strMeisyou)
                    If MenuData4(i).lngCode = lngJiyuucode22 Then
                        cmbKoumoku2_0.SelectedIndex = cmbKoumoku2_0.Items.Count - 1
                    End If
                End If
            Next i
        End If

        '自由項目3
        cmbKoumoku3_0.Items.Clear()
        cmbKoumoku3_0.Text = ""

        If intRsw5 = 0 Then
            For i = 0 To UBound(MenuData5)
                If MenuData5(i).blnsiyou = True Then
                    cmbKoumoku3_0.Items.Add(MenuData5(i).strMeisyou)
                    If MenuData5(i).lngCode = lngJiyuucode23 Then
                        cmbKoumoku3_0.SelectedIndex = cmbKoumoku3_0.Items.Count - 1
                    End If
                End If
            Next i
        End If

        '自由項目4
        cmbKoumoku4_0.Items.Clear()
        cmbKoumoku4_0.Text = ""
        cmbKoumoku4_2_0.Text = ""
        ' The secondary box is cleared and hidden on every refill, whatever the flag value.
        cmbKoumoku4_2_0.Visible = False

        If intRsw6 = 0 Then
            For i = 0 To UBound(MenuData6)
                If MenuData6(i).blnsiyou = True Then
                    cmbKoumoku4_0.Items.Add(MenuData6(i).strMeisyou)
                    ' The stored code is a string here, compared with the numeric lngCode through
                    ' implicit conversion under Option Strict Off.
                    If MenuData6(i).lngCode = strJiyuucode24 Then
                        cmbKoumoku4_0.SelectedIndex = cmbKoumoku4_0.Items.Count - 1
                    End If
                End If
            Next i
        End If

    End Sub
End Class
