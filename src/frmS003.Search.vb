' Builds a frequency chart for one measured column of the samples listed in DataKey, and shows how
' many values fall inside a minimum–maximum range and what their mean is. GraphSakusei copies
' pitch, minimum and maximum from text boxes into txt2–txt4 and calls HyoKensaku. HyoKensaku picks
' a table and column from the crop selector cmdsw1 and the checked tab and option buttons, using
' HyoKensakuSub. It then runs one query per key, combining the narrowing conditions held in
' Sibori1, Sibori2 and Rs4 with table joins and that key. Values from single-row results are
' scaled by ten, tallied in 0.1-wide slots, merged into pitch-wide bins and handed to HyoKensaku3
' for drawing. The form-level Select1–Select6, txt2–txt4, intCount and the recordset Rs2 carry
' state between these steps, so txt2–txt4 must be filled before HyoKensaku runs.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports ADODB
Partial Public Class frmS003
    Inherits System.Windows.Forms.Form

#Region "処理説明"
    '****************************************
    '　　　　　表拡張定数処理
    '****************************************
#End Region
    ''' <summary>
    ''' Runs the whole search-and-count pass for the chosen item. It writes the result count to
    ''' Text1_0 and the in-range mean to Text1_1, and draws through HyoKensaku3. When there are no
    ''' keys or no matching rows, it leaves early after calling setMessage.
    ''' </summary>
    Private Sub HyoKensaku()

        Dim I As Long
        ' I100 is the Decimal loop index used both for tallying and for binning. hyou101 is the
        ' running sum of unscaled in-range values, which later gives the mean.
        Dim I100, hyou101 As Decimal
        ' hyou counts the rows found so far and is the next free slot in Hyou4. After the loop it
        ' is lowered by one, so it becomes the last filled index, or -1 when nothing was found.
        Dim hyou As Decimal
        ' hyou100 first holds the range width txt4 - txt3, which sizes the bin array. It is later
        ' reused to hold the mean.
        Dim hyou100 As Decimal

        Dim SELECTstr1, TableNM As String

        Dim readcnt1 As Long '件数取得処理用
        ' Counts keys whose query did not return exactly one row. Starts at 1 so that hyou +
        ' readcnt4 equals the current key number readcnt1 on every pass.
        Dim readcnt4 As Long 'ﾚｺｰﾄﾞカウンタ
        ' Hyou4 first collects each found value times ten, then is re-dimensioned to hold the
        ' pitch-wide bin counts. Hyou3 counts how often each scaled value (0–1000) occurs.
        Dim Hyou3(), Hyou4() As Decimal
        ' Offset into the bin array of the bin the current 0.1 step falls in. It is always a
        ' multiple of txt2*10.
        Dim Hyou6 As Decimal

        SELECTstr1 = ""

        ' Select1 and Select2 become the table and column that are selected and read back. Select3
        ' and Select4 become the WHERE text, and Select5 and Select6 become the key columns of the
        ' crop's Main table. They are cleared so that nothing from an earlier search leaks into
        ' this one.
        Select1 = ""
        Select2 = ""
        Select3 = ""
        Select4 = ""
        Select5 = ""
        Select6 = ""


        ' cmdsw1 chooses the crop and with it the table prefix. 0 is TDW (精米), 1 is TDB (玄米), 2 is
        ' TDJ and 3 is TDO. Only one branch runs.
        Select Case cmdsw1

            Case 0  '精米

                ' Main's two key columns are always selected first, ahead of the measured column.
                Select5 = "TDW_Main.ソフトNo"
                Select6 = "TDW_Main.サンプルNo"

                ' The tab index picks the group of items: 0 is the weight or grain-count ratios, 1
                ' is the size and whiteness distributions, and 2 is the 食味判定 values. Within a
                ' group, each checked option calls HyoKensakuSub with its own table, column and
                ' labels.
                If SSActiveTabs1_0.SelectedIndex = 0 Then
                    '精米　重量比

                    If SSOption4_2.Checked = True Then

                        ' Select1 is set here as well as by HyoKensakuSub. It keeps this table
                        ' name even when no item option below is checked, and in that case Select2
                        ' stays empty.
                        Select1 = "TDW_重比測定値"

                        '完全粒
                        If SSOption2_0.Checked = True Then
                            ' Arguments are table, column, chart name, vertical-axis label,
                            ' horizontal-axis label and title. These only set the form-level
                            ' Select1/Select2 and labels; nothing is queried yet.
                            Call HyoKensakuSub("TDW_重比測定値", "中完全粒重比", "完全粒", "サンプル数", "完全粒重量比（％）", "精米　中分類　完全粒")
                        End If

                        '砕粒
                        If SSOption2_1.Checked = True Then
                            Call HyoKensakuSub("TDW_重比測定値", "中砕粒重比", "砕　粒", "サンプル数", "砕粒重量比（％）", "精米　中分類　砕粒")
                        End If

                        '粉状質粒
                        If SSOption2_2.Checked = True Then
                            Call HyoKensakuSub("TDW_重比測定値", "中粉状質粒重比", "粉状質粒", "サンプル数", "粉状質粒重量比（％）", "精米　中分類　粉状質粒")
                        End If

                        '被害粒
                        If SSOption2_3.Checked = True Then
                            Call HyoKensakuSub("TDW_重比測定値", "中被害粒重比", "被害粒", "サンプル数", "被害粒重量比（％）", "精米　中分類　被害粒")
                        End If

                        '着色粒
                        If SSOption2_4.Checked = True Then
                            Call HyoKensakuSub("TDW_重比測定値", "中着色粒重比", "着色粒", "サンプル数", "着色粒重量比（％）", "精米　中分類　着色粒")
                        End If

                        '異種異物粒
                        If SSOption2_5.Checked = True Then
                            Call HyoKensakuSub("TDW_重比測定値", "中異種・異物重比", "異種・異物", "サンプル数", "異種異物重量比（％）", "精米　中分類　異種異物粒")
                        End If

                    Else
                        '精米　粒比

                        Select1 = "TDW_粒比測定値"

                        '完全粒
                        If SSOption2_0.Checked = True Then
                            Call HyoKensakuSub("TDW_粒比測定値", "中完全粒粒比", "完全粒", "サンプル数", "完全粒粒数比（％）", "精米　中分類　完全粒")
                        End If

                        '砕粒
                        If SSOption2_1.Checked = True Then
                            Call HyoKensakuSub("TDW_粒比測定値", "中砕粒粒比", "砕　粒", "サンプル数", "砕粒粒数比（％）", "精米　中分類　砕粒")
                        End If

                        '粉状質粒
                        If SSOption2_2.Checked = True Then
                            Call HyoKensakuSub("TDW_粒比測定値", "中粉状質粒粒比", "粉状質粒", "サンプル数", "粉状質粒粒数比（％）", "精米　中分類　粉状質粒")
                        End If

                        '被害粒
                        If SSOption2_3.Checked = True Then
                            Call HyoKensakuSub("TDW_粒比測定値", "中被害粒粒比", "被害粒", "サンプル数", "被害粒粒数比（％）", "精米　中分類　被害粒")
                        End If

                        '着色粒
                        If SSOption2_4.Checked = True Then
                            Call HyoKensakuSub("TDW_粒比測定値", "中着色粒粒比", "着色粒", "サンプル数", "着色粒粒数比（％）", "精米　中分類　着色粒")
                        End If

                        '異種異物粒
                        If SSOption2_5.Checked = True Then
                            Call HyoKensakuSub("TDW_粒比測定値", "中異種・異物粒比", "異種・異物", "サンプル数", "異種異物粒数比（％）", "精米　中分類　異種異物粒")
                        End If

                    End If

                ElseIf SSActiveTabs1_0.SelectedIndex = 1 Then
                    '精米　粒分布

                    If SSOption3_0.Checked = True Then
                        '精米　長さ
                        Call HyoKensakuSub("TDW_長さ分布", "長さ平均値", "長さ分布", "サンプル数", "長さ（ｍｍ）", "精米　長さ")
                    End If

                    ' Each option is tested on its own rather than with ElseIf. If several were
                    ' checked, the last matching call would decide Select1 and Select2.
                    If SSOption3_1.Checked = True Then
                        '精米　幅
                        Call HyoKensakuSub("TDW_幅分布", "幅平均値", "幅分布", "サンプル数", "幅（ｍｍ）", "精米　幅")

                    End If

                    If SSOption3_2.Checked = True Then
                        '精米　厚み
                        Call HyoKensakuSub("TDW_厚み分布", "厚み平均値", "厚み分布", "サンプル数", "厚み（ｍｍ）", "精米　厚み")
                    End If


                    If SSOption3_3.Checked = True Then
                        '精米　白度
                        Call HyoKensakuSub("TDW_白度分布", "白度平均値", "白度分布", "サンプル数", "白度　", "精米　白度")
                    End If

                ElseIf SSActiveTabs1_0.SelectedIndex = 2 Then
                    '精米　食味判定

                    Select1 = "TDW_食味判定"

                    '食味判定
                    If SSOption5_0.Checked = True Then
                        ' Same column set as the 食味判定 branches of the other crops, but read from
                        ' the TDW table.
                        Call HyoKensakuSub("TDW_食味判定", "食味値", "食味値分布", "サンプル数", "point", "玄米　食味値")
                    End If

                    'アミロース
                    If SSOption5_1.Checked = True Then
                        Call HyoKensakuSub("TDW_食味判定", "アミロース", "アミロース分布", "サンプル数", "%", "玄米　アミロース")
                    End If

                    'タンパク質
                    If SSOption5_2.Checked = True Then
                        Call HyoKensakuSub("TDW_食味判定", "タンパク質", "タンパク質分布", "サンプル数", "%", "玄米　タンパク質")
                    End If

                    '水分
                    If SSOption5_3.Checked = True Then
                        Call HyoKensakuSub("TDW_食味判定", "水分", "水分分布", "サンプル数", "%", "玄米　水分")
                    End If

                End If

            ' 玄米 uses the second tab control and the option buttons numbered from _6 for the ratio
            ' items. Its 食味判定 group adds a 脂肪酸度 choice.
            Case 1  '玄米

                Select5 = "TDB_Main.ソフトNo"
                Select6 = "TDB_Main.サンプルNo"

                ' SSOption4_6 chooses the weight ratio table when checked; otherwise the
                ' grain-count ratio table is used.
                If SSActiveTabs1_1.SelectedIndex = 0 Then
                    '玄米　重量比

                    If SSOption4_6.Checked = True Then

                        Select1 = "TDB_重比測定値"

                        '整粒
                        If SSOption2_6.Checked = True Then
                            Call HyoKensakuSub("TDB_重比測定値", "中整粒重比", "整　粒", "サンプル数", "整粒重量比（％）", "玄米　中分類　整粒")
                        End If

                        '胴割粒
                        If SSOption2_7.Checked = True Then
                            Call HyoKensakuSub("TDB_重比測定値", "中胴割粒重比", "胴割粒", "サンプル数", "胴割粒重量比（％）", "玄米　中分類　胴割粒")
                        End If

                        '未熟粒
                        If SSOption2_8.Checked = True Then
                            Call HyoKensakuSub("TDB_重比測定値", "中未熟粒重比", "未熟粒", "サンプル数", "未熟粒重量比（％）", "玄米　中分類　未熟粒")
                        End If

                        '被害粒
                        If SSOption2_9.Checked = True Then
                            Call HyoKensakuSub("TDB_重比測定値", "中被害粒重比", "被害粒", "サンプル数", "被害粒重量比（％）", "玄米　中分類　被害粒")
                        End If

                        '死米
                        If SSOption2_10.Checked = True Then
                            Call HyoKensakuSub("TDB_重比測定値", "中死米重比", "死　米", "サンプル数", "死米重量比（％）", "玄米　中分類　死米")
                        End If

                        '着色粒
                        If SSOption2_11.Checked = True Then
                            Call HyoKensakuSub("TDB_重比測定値", "中着色粒重比", "着色粒", "サンプル数", "着色粒重量比（％）", "玄米　中分類　着色粒")
                        End If

                    Else
                        '玄米　粒比

                        Select1 = "TDB_粒比測定値"

                        '整粒
                        If SSOption2_6.Checked = True Then
                            Call HyoKensakuSub("TDB_粒比測定値", "中整粒粒比", "整　粒", "サンプル数", "整粒粒数比（％）", "玄米　中分類　整粒")
                        End If

                        '胴割粒
                        If SSOption2_7.Checked = True Then
                            Call HyoKensakuSub("TDB_粒比測定値", "中胴割粒粒比", "胴割粒", "サンプル数", "胴割粒粒数比（％）", "玄米　中分類　胴割粒")
                        End If

                        '未熟粒
                        If SSOption2_8.Checked = True Then
                            Call HyoKensakuSub("TDB_粒比測定値", "中未熟粒粒比", "未熟粒", "サンプル数", "未熟粒粒数比（％）", "玄米　中分類　未熟粒")
                        End If

                        '被害粒
                        If SSOption2_9.Checked = True Then
                            Call HyoKensakuSub("TDB_粒比測定値", "中被害粒粒比", "被害粒", "サンプル数", "被害粒粒数比（％）", "玄米　中分類　被害粒")
                        End If

                        '死米
                        If SSOption2_10.Checked = True Then
                            Call HyoKensakuSub("TDB_粒比測定値", "中死米粒比", "死　米", "サンプル数", "死米粒数比（％）", "玄米　中分類　死米")
                        End If

                        '着色粒
                        If SSOption2_11.Checked = True Then
                            Call HyoKensakuSub("TDB_粒比測定値", "中着色粒粒比", "着色粒", "サンプル数", "着色粒粒数比（％）", "玄米　中分類　着色粒")
                        End If

                    End If

                ElseIf SSActiveTabs1_1.SelectedIndex = 1 Then
                    '玄米　粒分布

                    If SSOption3_4.Checked = True Then
                        '　玄米　長さ
                        Call HyoKensakuSub("TDB_長さ分布", "長さ平均値", "長さ分布", "サンプル数", "長さ（ｍｍ）", "玄米　長さ")
                    End If

                    If SSOption3_5.Checked = True Then
                        '　玄米　幅
                        Call HyoKensakuSub("TDB_幅分布", "幅平均値", "幅分布", "サンプル数", "幅（ｍｍ）", "玄米　幅")
                    End If

                    If SSOption3_6.Checked = True Then
                        '　玄米　厚み
                        Call HyoKensakuSub("TDB_厚み分布", "厚み平均値", "厚み分布", "サンプル数", "厚み（ｍｍ）", "玄米　厚み")
                    End If

                    If SSOption3_7.Checked = True Then
                        '　玄米　白度
                        Call HyoKensakuSub("TDB_白度分布", "白度平均値", "白度分布", "サンプル数", "白度　", "玄米　白度")
                    End If

                ElseIf SSActiveTabs1_1.SelectedIndex = 2 Then
                    '玄米　食味判定

                    Select1 = "TDB_食味判定"

                    '食味判定
                    If SSOption5_6.Checked = True Then
                        Call HyoKensakuSub("TDB_食味判定", "食味値", "食味値分布", "サンプル数", "point", "玄米　食味値")
                    End If

                    'アミロース
                    If SSOption5_7.Checked = True Then
                        Call HyoKensakuSub("TDB_食味判定", "アミロース", "アミロース分布", "サンプル数", "%", "玄米　アミロース")
                    End If

                    'タンパク質
                    If SSOption5_8.Checked = True Then
                        Call HyoKensakuSub("TDB_食味判定", "タンパク質", "タンパク質分布", "サンプル数", "%", "玄米　タンパク質")
                    End If

                    '水分
                    If SSOption5_9.Checked = True Then
                        Call HyoKensakuSub("TDB_食味判定", "水分", "水分分布", "サンプル数", "%", "玄米　水分")
                    End If

                    '脂肪酸度
                    If SSOption5_10.Checked = True Then
                        Call HyoKensakuSub("TDB_食味判定", "脂肪酸度", "脂肪酸度分布", "サンプル数", "mg/100g", "玄米　脂肪酸度")
                    End If
                End If
            ' ジャポニカ reads the same tab control and option buttons as 玄米, so the same screen
            ' selections map onto the TDJ tables.
            Case 2  'ジャポニカ

                Select5 = "TDJ_Main.ソフトNo"
                Select6 = "TDJ_Main.サンプルNo"

                ' Same tab layout as the 玄米 branch: 0 ratios, 1 distributions, 2 食味判定.
                If SSActiveTabs1_1.SelectedIndex = 0 Then
                    '玄米　重量比

                    If SSOption4_6.Checked = True Then

                        Select1 = "TDJ_重比測定値"

                        '整粒
                        If SSOption2_6.Checked = True Then
                            Call HyoKensakuSub("TDJ_重比測定値", "中整粒重比", "整　粒", "サンプル数", "整粒重量比（％）", "玄米　中分類　整粒")
                        End If

                        '胴割粒
                        If SSOption2_7.Checked = True Then
                            Call HyoKensakuSub("TDJ_重比測定値", "中胴割粒重比", "胴割粒", "サンプル数", "胴割粒重量比（％）", "玄米　中分類　胴割粒")
                        End If

                        '未熟粒
                        If SSOption2_8.Checked = True Then
                            Call HyoKensakuSub("TDJ_重比測定値", "中未熟粒重比", "未熟粒", "サンプル数", "未熟粒重量比（％）", "玄米　中分類　未熟粒")
                        End If

                        '被害粒
                        If SSOption2_9.Checked = True Then
                            Call HyoKensakuSub("TDJ_重比測定値", "中被害粒重比", "被害粒", "サンプル数", "被害粒重量比（％）", "玄米　中分類　被害粒")
                        End If

                        '死米
                        If SSOption2_10.Checked = True Then
                            Call HyoKensakuSub("TDJ_重比測定値", "中死米重比", "死　米", "サンプル数", "死米重量比（％）", "玄米　中分類　死米")
                        End If

                        '着色粒
                        If SSOption2_11.Checked = True Then
                            Call HyoKensakuSub("TDJ_重比測定値", "中着色粒重比", "着色粒", "サンプル数", "着色粒重量比（％）", "玄米　中分類　着色粒")
                        End If

                    Else
                        '玄米　粒比

                        Select1 = "TDJ_粒比測定値"

                        '整粒
                        If SSOption2_6.Checked = True Then
                            ' In the TDJ grain-count table the column names follow the pattern 中…比
                            ' (for example 中整粒比), unlike the TDB grain-count table's 中…粒比.
                            Call HyoKensakuSub("TDJ_粒比測定値", "中整粒比", "整　粒", "サンプル数", "整粒粒数比（％）", "玄米　中分類　整粒")
                        End If

                        '胴割粒
                        If SSOption2_7.Checked = True Then
                            Call HyoKensakuSub("TDJ_粒比測定値", "中胴割粒比", "胴割粒", "サンプル数", "胴割粒粒数比（％）", "玄米　中分類　胴割粒")
                        End If

                        '未熟粒
                        If SSOption2_8.Checked = True Then
                            Call HyoKensakuSub("TDJ_粒比測定値", "中未熟粒比", "未熟粒", "サンプル数", "未熟粒粒数比（％）", "玄米　中分類　未熟粒")
                        End If

                        '被害粒
                        If SSOption2_9.Checked = True Then
                            Call HyoKensakuSub("TDJ_粒比測定値", "中被害粒比", "被害粒", "サンプル数", "被害粒粒数比（％）", "玄米　中分類　被害粒")
                        End If

                        '死米
                        If SSOption2_10.Checked = True Then
                            Call HyoKensakuSub("TDJ_粒比測定値", "中死米比", "死　米", "サンプル数", "死米粒数比（％）", "玄米　中分類　死米")
                        End If

                        '着色粒
                        If SSOption2_11.Checked = True Then
                            Call HyoKensakuSub("TDJ_粒比測定値", "中着色粒比", "着色粒", "サンプル数", "着色粒粒数比（％）", "玄米　中分類　着色粒")
                        End If
                    End If

                ElseIf SSActiveTabs1_1.SelectedIndex = 1 Then
                    '玄米　粒分布

                    If SSOption3_4.Checked = True Then
                        '　玄米　長さ
                        Call HyoKensakuSub("TDJ_長さ分布", "長さ平均値", "長さ分布", "サンプル数", "長さ（ｍｍ）", "玄米　長さ")
                    End If

                    If SSOption3_5.Checked = True Then
                        '　玄米　幅
                        Call HyoKensakuSub("TDJ_幅分布", "幅平均値", "幅分布", "サンプル数", "幅（ｍｍ）", "玄米　幅")
                    End If

                    If SSOption3_6.Checked = True Then
                        '　玄米　厚み
                        Call HyoKensakuSub("TDJ_厚み分布", "厚み平均値", "厚み分布", "サンプル数", "厚み（ｍｍ）", "玄米　厚み")
                    End If

                    If SSOption3_7.Checked = True Then
                        '　玄米　白度
                        Call HyoKensakuSub("TDJ_白度分布", "白度平均値", "白度分布", "サンプル数", "白度　", "玄米　白度")
                    End If

                ElseIf SSActiveTabs1_1.SelectedIndex = 2 Then
                    '玄米　食味判定

                    Select1 = "TDJ_食味判定"

                    '食味判定
                    If SSOption5_6.Checked = True Then
                        Call HyoKensakuSub("TDJ_食味判定", "食味値", "食味値分布", "サンプル数", "point", "玄米　食味値")
                    End If

                    'アミロース
                    If SSOption5_7.Checked = True Then
                        Call HyoKensakuSub("TDJ_食味判定", "アミロース", "アミロース分布", "サンプル数", "%", "玄米　アミロース")
                    End If

                    'タンパク質
                    If SSOption5_8.Checked = True Then
                        Call HyoKensakuSub("TDJ_食味判定", "タンパク質", "タンパク質分布", "サンプル数", "%", "玄米　タンパク質")
                    End If

                    '水分
                    If SSOption5_9.Checked = True Then
                        Call HyoKensakuSub("TDJ_食味判定", "水分", "水分分布", "サンプル数", "%", "玄米　水分")
                    End If

                    '脂肪酸度
                    If SSOption5_10.Checked = True Then
                        Call HyoKensakuSub("TDJ_食味判定", "脂肪酸度", "脂肪酸度分布", "サンプル数", "mg/100g", "玄米　脂肪酸度")
                    End If
                End If

            ' オオムギ has only the 食味判定 items, and they are reached through tab index 0 of the same
            ' tab control.
            Case 3  'オオムギ

                Select5 = "TDO_Main.ソフトNo"
                Select6 = "TDO_Main.サンプルNo"

                '玄米　食味判定

                If SSActiveTabs1_1.SelectedIndex = 0 Then

                    ' The later query for this crop joins only TDO_Main and this table.
                    Select1 = "TDO_食味判定"

                    '食味判定
                    If SSOption5_6.Checked = True Then
                        Call HyoKensakuSub("TDO_食味判定", "食味値", "食味値分布", "サンプル数", "point", "玄米　食味値")
                    End If

                    'アミロース
                    If SSOption5_7.Checked = True Then
                        Call HyoKensakuSub("TDO_食味判定", "アミロース", "アミロース分布", "サンプル数", "%", "玄米　アミロース")
                    End If

                    'タンパク質
                    If SSOption5_8.Checked = True Then
                        Call HyoKensakuSub("TDO_食味判定", "タンパク質", "タンパク質分布", "サンプル数", "%", "玄米　タンパク質")
                    End If

                    '水分
                    If SSOption5_9.Checked = True Then
                        Call HyoKensakuSub("TDO_食味判定", "水分", "水分分布", "サンプル数", "%", "玄米　水分")
                    End If

                    '脂肪酸度
                    If SSOption5_10.Checked = True Then
                        Call HyoKensakuSub("TDO_食味判定", "脂肪酸度", "脂肪酸度分布", "サンプル数", "mg/100g", "玄米　脂肪酸度")
                    End If
                End If
        End Select

        ' Without any selected keys no query can be built. The user is told, Rs2 is closed, Tojiru
        ' is set to 1 and the search stops.
        If lngKeycnt <= 0 Then  'キー件数 <= 0
            Call setMessage(1, "レコードが選択されていません。") 'メッセージ表示
            Rs2.Close()
            Tojiru = 1
            Exit Sub
        End If

        ' Resets the counters. hyou = 0 and readcnt4 = 1 make DataKey(hyou + readcnt4) start at
        ' DataKey(1).
        hyou = 0
        intCount = 0
        hyou100 = 0
        readcnt4 = 1
        hyou101 = 0
        ' One query per key. Example with three keys where the second has no row: pass 1 uses
        ' index 0+1, finds a row and hyou becomes 1; pass 2 uses 1+1, misses and readcnt4 becomes
        ' 2; pass 3 uses 1+2 = 3.
        For readcnt1 = 1 To lngKeycnt 'キー件数分繰り返す
            ' The narrowing conditions are rebuilt for every key, even though they depend only on
            ' Sibori1, Sibori2 and Rs4.
            Select3 = ""
            ' x1 is the number of narrowing conditions. When x1 is 0 the loop does not run,
            ' Select3 stays empty, and the WHERE keyword comes from Select4 instead.
            For I = 0 To x1 - 1 Step 1
                ' The first condition opens the clause with WHERE; later ones are joined with AND.
                If I = 0 Then
                    ' Any condition name outside these twelve is treated as a numeric range. Its
                    ' bounds come from the Rs4 fields named "前"+name and "後"+name and are written
                    ' into the SQL unquoted.
                    If Not (Sibori1(I) = "胴割測定有無" Or Sibori1(I) = "特徴量有無" _
                      Or Sibori1(I) = "自由項目４コード" Or Sibori1(I) = "受付コード" _
                      Or Sibori1(I) = "受付日付" Or Sibori1(I) = "品種純度" _
                      Or Sibori1(I) = "検査機関" Or Sibori1(I) = "穀粒判別器測定日" _
                      Or Sibori1(I) = "食味計測定日" Or Sibori1(I) = "DNA判定測定日" _
                      Or Sibori1(I) = "自由項目日付" Or Sibori1(I) = "総合判定") Then

                        ' Produces text such as "WHERE col BETWEEN 10 AND 20". The column
                        ' expression comes from Sibori2 at the same index as the name in Sibori1.
                        Select3 = " WHERE " & Sibori2(I) & " BETWEEN " & Rs4.Fields("前" & Sibori1(I)).Value & vbCrLf
                        Select3 = Select3 & " AND " & Rs4.Fields("後" & Sibori1(I)).Value & vbCrLf

                    ElseIf (Sibori1(I) = "受付コード" Or Sibori1(I) = "自由項目４コード") Then

                        ' Code values are wrapped in single quotes so they are compared as text.
                        Select3 = " WHERE " & Sibori2(I) & " BETWEEN '" & Rs4.Fields("前" & Sibori1(I)).Value & "'" & vbCrLf
                        Select3 = Select3 & " AND " & "'" & Rs4.Fields("後" & Sibori1(I)).Value & "'" & vbCrLf

                    ElseIf (Sibori1(I) = "穀粒判別器測定日" Or Sibori1(I) = "食味計測定日" Or _
                        Sibori1(I) = "DNA判定測定日" Or Sibori1(I) = "自由項目日付") Then

                        ' Dates are formatted as #yyyy/MM/dd# literals. The lower bound is set to
                        ' midnight and the upper bound to 23:59:59, so every time on both end days
                        ' is included.
                        Select3 = " WHERE " & Sibori2(I) & " BETWEEN #" & _
                                  Format(Rs4.Fields("前" & Sibori1(I)).Value, "yyyy/MM/dd 00:00:00") & "#" & vbCrLf
                        Select3 = Select3 & " AND #" & Format(Rs4.Fields("後" & Sibori1(I)).Value, "yyyy/MM/dd 23:59:59") & "#" & vbCrLf

                        '2008.09.09 データタイプが日付型で認識されないため
                    ElseIf (Sibori1(I) = "受付日付") Then
                        ' 受付日付 bounds are placed between # delimiters exactly as Rs4 returns them,
                        ' without reformatting.
                        Select3 = " WHERE " & Sibori2(I) & " BETWEEN #" & Rs4.Fields("前" & Sibori1(I)).Value & "#" & vbCrLf
                        Select3 = Select3 & " AND #" & Rs4.Fields("後" & Sibori1(I)).Value & "#" & vbCrLf
                    Else
                        ' Remaining names fall here (胴割測定有無, 特徴量有無, 品種純度, 検査機関, 総合判定). A stored 1
                        ' selects rows where the column is FALSE; any other value selects TRUE.
                        If Rs4.Fields("前" & Sibori1(I)).Value = 1 Then
                            Select3 = " WHERE " & Sibori2(I) & " = FALSE" & vbCrLf
                        Else
                            Select3 = " WHERE " & Sibori2(I) & " = TRUE" & vbCrLf
                        End If
                    End If
                Else
                    ' Same four-way choice as for the first condition, but every piece is appended
                    ' with AND.
                    If Not (Sibori1(I) = "胴割測定有無" Or Sibori1(I) = "特徴量有無" _
                             Or Sibori1(I) = "自由項目４コード" Or Sibori1(I) = "受付コード" _
                             Or Sibori1(I) = "受付日付" Or Sibori1(I) = "品種純度" _
                             Or Sibori1(I) = "検査機関" Or Sibori1(I) = "穀粒判別器測定日" _
                             Or Sibori1(I) = "食味計測定日" Or Sibori1(I) = "DNA判定測定日" _
                             Or Sibori1(I) = "自由項目日付" Or Sibori1(I) = "総合判定") Then

                        ' The second line supplies the upper bound of the BETWEEN begun on the
                        ' line before.
                        Select3 = Select3 & " AND " & Sibori2(I) & " BETWEEN " & Rs4.Fields("前" & Sibori1(I)).Value & vbCrLf
                        Select3 = Select3 & " AND " & Rs4.Fields("後" & Sibori1(I)).Value & vbCrLf

                    ElseIf (Sibori1(I) = "受付コード" Or Sibori1(I) = "自由項目４コード") Then

                        Select3 = Select3 & " AND " & Sibori2(I) & " BETWEEN '" & Rs4.Fields("前" & Sibori1(I)).Value & "'" & vbCrLf
                        Select3 = Select3 & " AND " & "'" & Rs4.Fields("後" & Sibori1(I)).Value & "'" & vbCrLf


                    ElseIf (Sibori1(I) = "穀粒判別器測定日" Or Sibori1(I) = "食味計測定日" Or _
                            Sibori1(I) = "DNA判定測定日" Or Sibori1(I) = "自由項目日付") Then

                        Select3 = Select3 & " AND " & Sibori2(I) & " BETWEEN #" & _
                                  Format(Rs4.Fields("前" & Sibori1(I)).Value, "yyyy/MM/dd 00:00:00") & "#" & vbCrLf
                        Select3 = Select3 & " AND #" & Format(Rs4.Fields("後" & Sibori1(I)).Value, "yyyy/MM/dd 23:59:59") & "#" & vbCrLf

                        '2008.09.09 データタイプが日付型で認識されないため(ACCDBでは正しい)
                    ElseIf (Sibori1(I) = "受付日付") Then

                        Select3 = Select3 & " AND " & Sibori2(I) & " BETWEEN #" & Rs4.Fields("前" & Sibori1(I)).Value & "#" & vbCrLf
                        Select3 = Select3 & " AND #" & Rs4.Fields("後" & Sibori1(I)).Value & "#" & vbCrLf

                    Else
                        If Rs4.Fields("前" & Sibori1(I)).Value = 1 Then
                            Select3 = Select3 & " AND " & Sibori2(I) & " = FALSE" & vbCrLf
                        Else
                            Select3 = Select3 & " AND " & Sibori2(I) & " = TRUE" & vbCrLf
                        End If
                    End If
                End If
            Next I
            '件数取得処理 Start

            Select Case cmdsw1
                ' Table-name prefix for the crop. It is joined to suffixes such as Main and 重比測定値
                ' to build every table name in the query.
                Case 0  '精米
                    TableNM = "TDW_"
                Case 1  '玄米
                    TableNM = "TDB_"
                Case 2  'ジャポニカ
                    TableNM = "TDJ_"
                Case 3  'オオムギ
                    TableNM = "TDO_"
                ' An unknown crop value ends the search without opening any query.
                Case Else
                    Exit Sub
            End Select

            ' Select4 holds the join and key conditions. In the SQL it is appended right after
            ' Select3.
            Select4 = ""  'Select3 ＆ Select4 ＝ Where条件

            Select Case cmdsw1

                Case 0, 1, 2
                    '                Where条件の設定
                    If x1 = 0 Then
                        ' Starts the clause with WHERE only when there were no narrowing
                        ' conditions, so the finished text always has exactly one WHERE.
                        Select4 = Select4 & " WHERE " & TableNM & "Main.ソフトNo = " & TableNM & "重比測定値.ソフトNo " & vbCrLf
                    Else
                        Select4 = Select4 & " AND   " & TableNM & "Main.ソフトNo = " & TableNM & "重比測定値.ソフトNo " & vbCrLf
                    End If

                    ' Chains ソフトNo through every table of the crop, so all thirteen tables line up
                    ' on one measurement record.
                    Select4 = Select4 & " AND   " & TableNM & "重比測定値.ソフトNo = " & TableNM & "粒比測定値.ソフトNo " & vbCrLf
                    Select4 = Select4 & " AND   " & TableNM & "粒比測定値.ソフトNo = " & TableNM & "粒測定値.ソフトNo " & vbCrLf
                    Select4 = Select4 & " AND   " & TableNM & "粒測定値.ソフトNo = " & TableNM & "長さ分布.ソフトNo " & vbCrLf
                    Select4 = Select4 & " AND   " & TableNM & "長さ分布.ソフトNo = " & TableNM & "幅分布.ソフトNo " & vbCrLf
                    Select4 = Select4 & " AND   " & TableNM & "幅分布.ソフトNo = " & TableNM & "厚み分布.ソフトNo " & vbCrLf
                    Select4 = Select4 & " AND   " & TableNM & "厚み分布.ソフトNo = " & TableNM & "白度分布.ソフトNo " & vbCrLf

                    ' The 整粒 distribution tables are tied to the plain tables on ソフトNo in the same
                    ' chained way.
                    Select4 = Select4 & " AND   " & TableNM & "粒測定値.ソフトNo = " & TableNM & "整粒長さ分布.ソフトNo " & vbCrLf
                    Select4 = Select4 & " AND   " & TableNM & "長さ分布.ソフトNo = " & TableNM & "整粒幅分布.ソフトNo " & vbCrLf
                    Select4 = Select4 & " AND   " & TableNM & "幅分布.ソフトNo = " & TableNM & "整粒厚み分布.ソフトNo " & vbCrLf
                    Select4 = Select4 & " AND   " & TableNM & "厚み分布.ソフトNo = " & TableNM & "整粒白度分布.ソフトNo " & vbCrLf
                    Select4 = Select4 & " AND   " & TableNM & "白度分布.ソフトNo = " & TableNM & "Main.ソフトNo " & vbCrLf
                    Select4 = Select4 & " AND   " & TableNM & "Main.ソフトNo = " & TableNM & "食味判定.ソフトNo " & vbCrLf

                    ' サンプルNo is chained through the same tables, so a row matches only when both
                    ' key parts agree in every table.
                    Select4 = Select4 & " AND   " & TableNM & "Main.サンプルNo = " & TableNM & "重比測定値.サンプルNo " & vbCrLf
                    Select4 = Select4 & " AND   " & TableNM & "重比測定値.サンプルNo = " & TableNM & "粒比測定値.サンプルNo " & vbCrLf
                    Select4 = Select4 & " AND   " & TableNM & "粒比測定値.サンプルNo = " & TableNM & "粒測定値.サンプルNo " & vbCrLf
                    Select4 = Select4 & " AND   " & TableNM & "粒測定値.サンプルNo = " & TableNM & "長さ分布.サンプルNo " & vbCrLf
                    Select4 = Select4 & " AND   " & TableNM & "長さ分布.サンプルNo = " & TableNM & "幅分布.サンプルNo " & vbCrLf
                    Select4 = Select4 & " AND   " & TableNM & "幅分布.サンプルNo = " & TableNM & "厚み分布.サンプルNo " & vbCrLf
                    Select4 = Select4 & " AND   " & TableNM & "厚み分布.サンプルNo = " & TableNM & "白度分布.サンプルNo " & vbCrLf

                    Select4 = Select4 & " AND   " & TableNM & "粒測定値.サンプルNo = " & TableNM & "整粒長さ分布.サンプルNo " & vbCrLf
                    Select4 = Select4 & " AND   " & TableNM & "長さ分布.サンプルNo = " & TableNM & "整粒幅分布.サンプルNo " & vbCrLf
                    Select4 = Select4 & " AND   " & TableNM & "幅分布.サンプルNo = " & TableNM & "整粒厚み分布.サンプルNo " & vbCrLf
                    Select4 = Select4 & " AND   " & TableNM & "厚み分布.サンプルNo = " & TableNM & "整粒白度分布.サンプルNo " & vbCrLf
                    Select4 = Select4 & " AND   " & TableNM & "白度分布.サンプルNo = " & TableNM & "Main.サンプルNo " & vbCrLf
                    Select4 = Select4 & " AND   " & TableNM & "Main.サンプルNo = " & TableNM & "食味判定.サンプルNo " & vbCrLf

                    ' Limits the query to the current key. DataKey's SOFTNO and SAMPLENO are
                    ' inserted without quotes, as numbers.
                    Select4 = Select4 & " AND   " & TableNM & "Main.ソフトNo = " & DataKey(hyou + readcnt4).SOFTNO
                    Select4 = Select4 & " AND   " & TableNM & "Main.サンプルNo = " & DataKey(hyou + readcnt4).SAMPLENO

                    'SELECT文の作成

                    SELECTstr1 = "SELECT   " & Select5 _
                                & ", " & Select6 & ", " & Select1 & "." & Select2 & vbCrLf

                    ' Lists all thirteen tables of the crop in the FROM clause, whichever table
                    ' holds the chosen column, so the joins in Select4 can refer to each of them.
                    SELECTstr1 = SELECTstr1 & " FROM  " & TableNM & "Main, " & TableNM & "重比測定値, " _
                    & TableNM & "粒比測定値, " & TableNM & "粒測定値, " & TableNM & "食味判定," & vbCrLf

                    SELECTstr1 = SELECTstr1 & " " & TableNM & "長さ分布, " & TableNM & "幅分布, " _
                    & TableNM & "厚み分布, " & TableNM & "白度分布," & vbCrLf

                    SELECTstr1 = SELECTstr1 & " " & TableNM & "整粒長さ分布, " & TableNM & "整粒幅分布, " _
                    & TableNM & "整粒厚み分布, " & TableNM & "整粒白度分布" & vbCrLf

                    ' Select3 then Select4 form the full WHERE part.
                    SELECTstr1 = SELECTstr1 & " " & Select3 & Select4 & vbCrLf

                    '測定粒数による絞込み
                    SELECTstr1 = SELECTstr1 & " AND " & TableNM & "Main.測定粒数 > 0" & vbCrLf

                    '2008.4.24 Select分岐の統一
                    If cmdsw1 <> 0 And SSActiveTabs1_1.SelectedIndex = 0 And SSOption2_7.Checked = True Then
                        ' For 玄米 and ジャポニカ with the ratio tab showing and 胴割粒 chosen, only samples
                        ' flagged -1 in 胴割測定有無 are counted.
                        SELECTstr1 = SELECTstr1 & " AND " & TableNM & "Main.胴割測定有無 = " & "-1" & vbCrLf
                    End If

                    ' Orders by Main.Sort. Only a single-row result is used below, so the order
                    ' matters only when more rows come back.
                    SELECTstr1 = SELECTstr1 & " ORDER BY " & TableNM & "Main.Sort ASC" & vbCrLf

                Case 3
                    ' This query selects the same columns, but joins Main only to the chosen 食味判定
                    ' table.
                    SELECTstr1 = "SELECT " & Select5 _
                    & ", " & Select6 & ", " & Select1 & "." & Select2 & vbCrLf
                    ' その他 has only Main and 食味判定, tied on both keys and limited to the current key.
                    SELECTstr1 = SELECTstr1 & " FROM " & TableNM & "Main, " & Select1 & " " & Select3 & IIf(x1 = 0, " WHERE ", " AND ") _
                    & TableNM & "Main.ソフトNo = " & Select1 & ".ソフトNo AND " & TableNM & "Main.サンプルNo = " & Select1 & ".サンプルNo" & vbCrLf
                    ' Key conditions for the current DataKey entry, as in the other crops.
                    SELECTstr1 = SELECTstr1 & " AND " & TableNM & "Main.ソフトNo = " & DataKey(hyou + readcnt4).SOFTNO _
                    & " AND " & TableNM & "Main.サンプルNo = " & DataKey(hyou + readcnt4).SAMPLENO

            End Select

            Select Case cmdsw1
                Case 0  '精米
                    ' Each crop has its own connection. A static cursor lets RecordCount report
                    ' the row count that is tested next.
                    Rs2.Open(SELECTstr1, mCn2, ADODB.CursorTypeEnum.adOpenStatic)
                Case 1  '玄米
                    Rs2.Open(SELECTstr1, mCn4, ADODB.CursorTypeEnum.adOpenStatic)
                Case 2  'ジャポニカ
                    Rs2.Open(SELECTstr1, mCn6, ADODB.CursorTypeEnum.adOpenStatic)
                Case 3  'オオムギ
                    Rs2.Open(SELECTstr1, mCn8, ADODB.CursorTypeEnum.adOpenStatic)
            End Select

            '件数取得処理 End
            '件数取得 Start
            ReDim Preserve Hyou4(hyou)
            ' Only a key that yields exactly one row is counted. Zero or several rows count as a
            ' miss.
            If Rs2.RecordCount = 1 Then

                ' The value is stored times ten, with a missing value read as "0", so 12.3 becomes
                ' the slot 123 in the 0.1-wide tally later.
                Hyou4(hyou) = CDec(fncNullDataL(Rs2.Fields(Select2).Value, "0") * 10)

                hyou = hyou + 1
                '件数範囲内なら、件数カウント
                If CDec(fncNullDataL(Rs2.Fields(Select2).Value, "0")) >= txt3 And _
                          CDec(fncNullDataL(Rs2.Fields(Select2).Value, "0")) <= txt4 Then
                    intCount = intCount + 1
                    hyou101 = hyou101 + CDec(fncNullDataL(Rs2.Fields(Select2).Value, "0"))
                End If

            Else
                ' Advancing readcnt4 on a miss keeps hyou + readcnt4 equal to the next key number.
                readcnt4 = readcnt4 + 1
            End If
            ' Rs2 is closed after each key so it can be reopened with the next query.
            Rs2.Close()
        Next readcnt1
        ' Turns the count of found rows into the index of the last filled Hyou4 slot.
        hyou = hyou - 1

        ' With no row found, the chart and labels are cleared, the user is told, InsatuFlg is set
        ' to 1 and nothing is drawn.
        If hyou < 0 Then  'Rs2データ件数 <= 0
            VSDraw1.Image = Nothing
            Label3_0.Text = ""
            Label3_1.Text = ""
            Label3_2.Text = ""
            Text1_0.Text = ""
            Text1_1.Text = ""
            Call setMessage(1, "条件に合うレコードが存在しません。") 'メッセージ表示
            InsatuFlg = 1
            Exit Sub

        End If

        ' One counter per 0.1 step from 0 to 100.0. Each scaled value is used as an index, so it
        ' must lie between 0 and 1000.
        ReDim Hyou3(1000)
        For I100 = 0 To hyou Step 1
            ' Counts how many samples have each scaled value. The Decimal value in Hyou4 is
            ' converted implicitly to an integer index.
            Hyou3(Hyou4(I100)) = Hyou3(Hyou4(I100)) + 1
        Next I100

        ' Range width in display units; times ten it gives the highest bin index.
        hyou100 = txt4 - txt3
        ' Starts one pitch below zero, so the first step of the loop below moves it onto bin 0.
        Hyou6 = -(txt2 * 10)
        ' Re-dimensioning clears Hyou4 for reuse as the bin array. This is done only after Hyou3
        ' has taken all the tallies. Its indices run from 0 at txt3 up to (txt4-txt3)*10.
        ReDim Hyou4(hyou100 * 10)

        ' Walks every 0.1 step from txt3 to txt4 inclusive. Example: minimum 0, maximum 10, pitch
        ' 2 gives steps 0–100. Steps 0–19 go to Hyou4(0), 20–39 to Hyou4(20), and so on, while
        ' step 100 alone fills Hyou4(100).
        For I100 = (txt3 * 10) To (txt4 * 10) Step 1
            ' A new bin starts every txt2*10 steps, measured from the minimum.
            If ((I100 - (txt3 * 10)) Mod (txt2 * 10)) = 0 Then
                Hyou6 = Hyou6 + (txt2 * 10)
            End If
            ' Adds the tally for this 0.1 step to the current bin. Bin counts end up at indices
            ' that are multiples of the pitch times ten, and the slots between them stay 0.
            Hyou4(Hyou6) = Hyou4(Hyou6) + Hyou3(I100)
        Next I100
        '範囲内件数
        Text1_0.Text = CStr(intCount)

        ' hyou100 still holds the range width here. A zero-width range or no in-range values shows
        ' 0.00 as the mean.
        If hyou100 = 0 Or intCount = 0 Then

            Text1_1.Text = Format(0, "#0.00")

        Else
            ' Mean of the unscaled in-range values. For example, 12.3 and 14.5 give 26.8 / 2 =
            ' 13.40.
            hyou100 = hyou101 / intCount
            Text1_1.Text = Format(hyou100, "#0.00")
        End If

        ' Passes the picture box and the bin array to HyoKensaku3 for drawing.
        Call HyoKensaku3(VSDraw1, Hyou4)
    End Sub

    '****************************************
    '　　　　　グラフ作成（ピッチ・最小値・最大値を取り込み、選択中の項目で検索・描画）
    '****************************************
    Private Sub GraphSakusei()
        ' Text1_2, Text1_3 and Text1_4 supply pitch, minimum and maximum. These are converted
        ' implicitly, so each box needs numeric text before HyoKensaku divides and indexes with
        ' them.
        txt2 = Text1_2.Text
        txt3 = Text1_3.Text
        txt4 = Text1_4.Text
        ' Runs the search with the new range, which recounts and redraws.
        Call HyoKensaku()
    End Sub

    '****************************************
    '　　　　　検索項目の設定（テーブル、項目、表示グラフ名、縦軸、横軸、タイトル）
    '****************************************
    Private Sub HyoKensakuSub(ByVal strTable As String, ByVal strKoumoku As String, ByVal strHyoji As String, _
                              ByVal strTate As String, ByVal strYoko As String, ByVal strTitle As String)
        ' Select1 and Select2 become the table and column that HyoKensaku queries and reads from
        ' Rs2.
        Select1 = strTable
        Select2 = strKoumoku
        HyojiSen = strHyoji
        ' The three labels show the vertical-axis text, the horizontal-axis text and the chart
        ' title.
        Label3_0.Text = strTate
        Label3_1.Text = strYoko
        Label3_2.Text = strTitle
    End Sub

End Class
