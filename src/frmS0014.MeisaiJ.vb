' Copies one record from the recordset mRs107 into the text fields of the frmS001 form, for the 醸造
' grain-classification breakdown and the 食味 analysis values. The record must already be positioned
' when dspMeisaiJ is called, because every value is read from mRs107's current row. Each value is
' formatted as text: ratios use one decimal place and counts use thousands separators. One
' percentage is computed here rather than read from a field, and it is guarded against a zero
' divisor. After filling the fields, the method refreshes the classification frames and panel so
' the new values are drawn.
Partial Class frmS0014
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Only assigns display values and computes nothing that is stored. Fields missing from the
    ''' recordset would fail at the first Fields() lookup that names them, before any later
    ''' assignments run.
    ''' </summary>
    Public Sub dspMeisaiJ()

        ' All property assignments below go through this default instance of frmS001. The
        ' unqualified Refresh calls at the end of the With block resolve to members of frmS0014
        ' itself, not to wS001.
        Dim wS001 As S001.frmS001 = frmS001

        With wS001
            ' Text values go through fncNullString, and the date goes through fncNullDateS with a
            ' yyyy/MM/dd pattern. Each is passed "" as its last argument.
            .txtK受付番号 = fncNullString(mRs107.Fields("受付番号").Value, "")
            .txtK測定日付 = fncNullDateS(mRs107.Fields("測定日付").Value, "yyyy/MM/dd", "")

            ' txtJDbunrui is filled as triples per category: index 3k holds the 重比 value, 3k+1 the
            ' 比 value and 3k+2 the grain count. The lines are ordered by column, not by index, so
            ' a new row must keep that index pattern.
            .txtJDbunrui(0) = Format(fncNullDataD(mRs107.Fields("大整粒重比").Value, "0.0"), "#0.0")
            .txtJDbunrui(3) = Format(fncNullDataD(mRs107.Fields("心白整粒重比").Value, "0.0"), "#0.0")
            .txtJDbunrui(6) = Format(fncNullDataD(mRs107.Fields("無心白整粒重比").Value, "0.0"), "#0.0")
            ' The percentage below divides by 大整粒, so it is only computed when that value is
            ' positive. For example, 心白整粒 = 45 and 大整粒 = 180 give 45 / 180 * 100 = 25, rounded to
            ' one decimal and shown as "25.0".
            If fncNullDataD(mRs107.Fields("大整粒").Value, "0.0") > 0 Then
                .txtJDbunrui(9) = Format(Math.Round(fncNullDataD(mRs107.Fields("心白整粒").Value, "0.0") / fncNullDataD(mRs107.Fields("大整粒").Value, "0.0") * 100, 1), "#0.0")
            Else
                ' With no positive 大整粒 the percentage is left blank rather than shown as 0.0,
                ' which also avoids a division by zero.
                .txtJDbunrui(9) = ""
            End If
            .txtJDbunrui(12) = Format(fncNullDataD(mRs107.Fields("大胴割粒重比").Value, "0.0"), "#0.0")
            .txtJDbunrui(15) = Format(fncNullDataD(mRs107.Fields("大その他重比").Value, "0.0"), "#0.0")
            ' The 比 column occupies indexes 1, 4, 7, 10, 13 and 16. Index 10 belongs to the
            ' computed-percentage row, which has no 比 value and is cleared.
            .txtJDbunrui(1) = Format(fncNullDataD(mRs107.Fields("大整粒比").Value, "0.0"), "#0.0")
            .txtJDbunrui(4) = Format(fncNullDataD(mRs107.Fields("心白整粒比").Value, "0.0"), "#0.0")
            .txtJDbunrui(7) = Format(fncNullDataD(mRs107.Fields("無心白整粒比").Value, "0.0"), "#0.0")
            ' Clearing index 10 here and index 11 below removes any value left over from a
            ' previous record.
            .txtJDbunrui(10) = ""
            .txtJDbunrui(13) = Format(fncNullDataD(mRs107.Fields("大胴割粒比").Value, "0.0"), "#0.0")
            .txtJDbunrui(16) = Format(fncNullDataD(mRs107.Fields("大その他比").Value, "0.0"), "#0.0")
            ' Counts use "#,##0", which drops the decimals and groups thousands. For example,
            ' 1234.6 is shown as "1,235". In this block counts are read with fncNullDataD and the
            ' "0.0" argument, whereas the other two blocks use fncNullDataL.
            .txtJDbunrui(2) = Format(fncNullDataD(mRs107.Fields("大整粒").Value, "0.0"), "#,##0")
            .txtJDbunrui(5) = Format(fncNullDataD(mRs107.Fields("心白整粒").Value, "0.0"), "#,##0")
            .txtJDbunrui(8) = Format(fncNullDataD(mRs107.Fields("無心白整粒").Value, "0.0"), "#,##0")
            .txtJDbunrui(11) = ""
            .txtJDbunrui(14) = Format(fncNullDataD(mRs107.Fields("大胴割粒").Value, "0.0"), "#,##0")
            .txtJDbunrui(17) = Format(fncNullDataD(mRs107.Fields("大その他").Value, "0.0"), "#,##0")
            ' The slots after the triples hold the summary values: index 18 is 千粒重 with one
            ' decimal and index 19 is 測定粒数 as a count.
            .txtJDbunrui(19) = Format(fncNullDataD(mRs107.Fields("測定粒数").Value, "0.0"), "#,##0")
            .txtJDbunrui(18) = Format(fncNullDataD(mRs107.Fields("千粒重").Value, "0.0"), "#0.0")

            ' txtJTbunrui uses the same triple layout (重比, 比, count) for indexes 0–26. Indexes 27
            ' and 28 then hold 千粒重 and 測定粒数.
            .txtJTbunrui(0) = Format(fncNullDataD(mRs107.Fields("中整粒重比").Value, "0.0"), "#0.0")
            .txtJTbunrui(1) = Format(fncNullDataD(mRs107.Fields("中整粒比").Value, "0.0"), "#0.0")
            ' Counts in this block are read with fncNullDataL and the argument "0", not
            ' fncNullDataD.
            .txtJTbunrui(2) = Format(fncNullDataL(mRs107.Fields("中整粒").Value, "0"), "#,##0")
            .txtJTbunrui(3) = Format(fncNullDataD(mRs107.Fields("心白整粒重比").Value, "0.0"), "#0.0")
            .txtJTbunrui(4) = Format(fncNullDataD(mRs107.Fields("心白整粒比").Value, "0.0"), "#0.0")
            .txtJTbunrui(5) = Format(fncNullDataD(mRs107.Fields("心白整粒").Value, "0.0"), "#,##0")
            .txtJTbunrui(6) = Format(fncNullDataD(mRs107.Fields("無心白整粒重比").Value, "0.0"), "#0.0")
            .txtJTbunrui(7) = Format(fncNullDataD(mRs107.Fields("無心白整粒比").Value, "0.0"), "#0.0")
            .txtJTbunrui(8) = Format(fncNullDataD(mRs107.Fields("無心白整粒").Value, "0.0"), "#,##0")
            ' This is the same 大整粒-guarded 心白整粒 / 大整粒 percentage as in the first block, so both
            ' arrays show an identical value at index 9.
            If fncNullDataD(mRs107.Fields("大整粒").Value, "0.0") > 0 Then
                .txtJTbunrui(9) = Format(Math.Round(fncNullDataD(mRs107.Fields("心白整粒").Value, "0.0") / fncNullDataD(mRs107.Fields("大整粒").Value, "0.0") * 100, 1), "#0.0")
            Else
                .txtJTbunrui(9) = ""
            End If
            ' Indexes 10 and 11 complete the percentage row and are always cleared.
            .txtJTbunrui(10) = ""
            .txtJTbunrui(11) = ""
            .txtJTbunrui(12) = Format(fncNullDataD(mRs107.Fields("中未熟粒重比").Value, "0.0"), "#0.0")
            .txtJTbunrui(13) = Format(fncNullDataD(mRs107.Fields("中未熟粒比").Value, "0.0"), "#0.0")
            .txtJTbunrui(14) = Format(fncNullDataL(mRs107.Fields("中未熟粒").Value, "0"), "#,##0")
            .txtJTbunrui(15) = Format(fncNullDataD(mRs107.Fields("中被害粒重比").Value, "0.0"), "#0.0")
            .txtJTbunrui(16) = Format(fncNullDataD(mRs107.Fields("中被害粒比").Value, "0.0"), "#0.0")
            .txtJTbunrui(17) = Format(fncNullDataL(mRs107.Fields("中被害粒").Value, "0"), "#,##0")
            .txtJTbunrui(18) = Format(fncNullDataD(mRs107.Fields("中死米重比").Value, "0.0"), "#0.0")
            .txtJTbunrui(19) = Format(fncNullDataD(mRs107.Fields("中死米比").Value, "0.0"), "#0.0")
            .txtJTbunrui(20) = Format(fncNullDataL(mRs107.Fields("中死米").Value, "0"), "#,##0")
            .txtJTbunrui(21) = Format(fncNullDataD(mRs107.Fields("中着色粒重比").Value, "0.0"), "#0.0")
            .txtJTbunrui(22) = Format(fncNullDataD(mRs107.Fields("中着色粒比").Value, "0.0"), "#0.0")
            .txtJTbunrui(23) = Format(fncNullDataL(mRs107.Fields("中着色粒").Value, "0"), "#,##0")
            .txtJTbunrui(24) = Format(fncNullDataD(mRs107.Fields("中胴割粒重比").Value, "0.0"), "#0.0")
            .txtJTbunrui(25) = Format(fncNullDataD(mRs107.Fields("中胴割粒比").Value, "0.0"), "#0.0")
            .txtJTbunrui(26) = Format(fncNullDataL(mRs107.Fields("中胴割粒").Value, "0"), "#,##0")
            .txtJTbunrui(27) = Format(fncNullDataD(mRs107.Fields("千粒重").Value, "0.0"), "#0.0")
            .txtJTbunrui(28) = Format(fncNullDataL(mRs107.Fields("測定粒数").Value, "0"), "#,##0")

            ' txtJSbunrui continues the triple layout for indexes 0–62. It starts with the 心白整粒
            ' and 無心白整粒 rows, which also appear in the other two blocks.
            .txtJSbunrui(0) = Format(fncNullDataD(mRs107.Fields("心白整粒重比").Value, "0.0"), "#0.0")
            .txtJSbunrui(1) = Format(fncNullDataD(mRs107.Fields("心白整粒比").Value, "0.0"), "#0.0")
            .txtJSbunrui(2) = Format(fncNullDataL(mRs107.Fields("心白整粒").Value, "0"), "#,##0")
            .txtJSbunrui(3) = Format(fncNullDataD(mRs107.Fields("無心白整粒重比").Value, "0.0"), "#0.0")
            .txtJSbunrui(4) = Format(fncNullDataD(mRs107.Fields("無心白整粒比").Value, "0.0"), "#0.0")
            .txtJSbunrui(5) = Format(fncNullDataL(mRs107.Fields("無心白整粒").Value, "0"), "#,##0")
            ' The percentage is computed a third time with the same guard and the same fields,
            ' this time landing at index 6.
            If fncNullDataD(mRs107.Fields("大整粒").Value, "0.0") > 0 Then
                .txtJSbunrui(6) = Format(Math.Round(fncNullDataD(mRs107.Fields("心白整粒").Value, "0.0") / fncNullDataD(mRs107.Fields("大整粒").Value, "0.0") * 100, 1), "#0.0")
            Else
                .txtJSbunrui(6) = ""
            End If
            ' Indexes 7 and 8 are the empty 比 and count cells of the percentage row.
            .txtJSbunrui(7) = ""
            .txtJSbunrui(8) = ""
            ' From here each triple is one defect or immature-grain category. Each one reads three
            ' fields named with the same stem: the stem plus 重比, the stem plus 比, and the bare
            ' stem.
            .txtJSbunrui(9) = Format(fncNullDataD(mRs107.Fields("青未熟粒重比").Value, "0.0"), "#0.0")
            .txtJSbunrui(10) = Format(fncNullDataD(mRs107.Fields("青未熟粒比").Value, "0.0"), "#0.0")
            .txtJSbunrui(11) = Format(fncNullDataL(mRs107.Fields("青未熟粒").Value, "0"), "#,##0")
            .txtJSbunrui(12) = Format(fncNullDataD(mRs107.Fields("心白その他未熟粒重比").Value, "0.0"), "#0.0")
            .txtJSbunrui(13) = Format(fncNullDataD(mRs107.Fields("心白その他未熟粒比").Value, "0.0"), "#0.0")
            .txtJSbunrui(14) = Format(fncNullDataL(mRs107.Fields("心白その他未熟粒").Value, "0"), "#,##0")
            .txtJSbunrui(15) = Format(fncNullDataD(mRs107.Fields("無心白その他未熟粒重比").Value, "0.0"), "#0.0")
            .txtJSbunrui(16) = Format(fncNullDataD(mRs107.Fields("無心白その他未熟粒比").Value, "0.0"), "#0.0")
            .txtJSbunrui(17) = Format(fncNullDataL(mRs107.Fields("無心白その他未熟粒").Value, "0"), "#,##0")
            .txtJSbunrui(18) = Format(fncNullDataD(mRs107.Fields("砕粒重比").Value, "0.0"), "#0.0")
            .txtJSbunrui(19) = Format(fncNullDataD(mRs107.Fields("砕粒比").Value, "0.0"), "#0.0")
            .txtJSbunrui(20) = Format(fncNullDataL(mRs107.Fields("砕粒").Value, "0"), "#,##0")
            .txtJSbunrui(21) = Format(fncNullDataD(mRs107.Fields("胴割粒重比").Value, "0.0"), "#0.0")
            .txtJSbunrui(22) = Format(fncNullDataD(mRs107.Fields("胴割粒比").Value, "0.0"), "#0.0")
            .txtJSbunrui(23) = Format(fncNullDataL(mRs107.Fields("胴割粒").Value, "0"), "#,##0")
            .txtJSbunrui(24) = Format(fncNullDataD(mRs107.Fields("発芽粒重比").Value, "0.0"), "#0.0")
            .txtJSbunrui(25) = Format(fncNullDataD(mRs107.Fields("発芽粒比").Value, "0.0"), "#0.0")
            .txtJSbunrui(26) = Format(fncNullDataL(mRs107.Fields("発芽粒").Value, "0"), "#,##0")
            .txtJSbunrui(27) = Format(fncNullDataD(mRs107.Fields("芽くされ粒重比").Value, "0.0"), "#0.0")
            .txtJSbunrui(28) = Format(fncNullDataD(mRs107.Fields("芽くされ粒比").Value, "0.0"), "#0.0")
            .txtJSbunrui(29) = Format(fncNullDataL(mRs107.Fields("芽くされ粒").Value, "0"), "#,##0")
            .txtJSbunrui(30) = Format(fncNullDataD(mRs107.Fields("茶米重比").Value, "0.0"), "#0.0")
            .txtJSbunrui(31) = Format(fncNullDataD(mRs107.Fields("茶米比").Value, "0.0"), "#0.0")
            .txtJSbunrui(32) = Format(fncNullDataL(mRs107.Fields("茶米").Value, "0"), "#,##0")
            .txtJSbunrui(33) = Format(fncNullDataD(mRs107.Fields("斑点粒重比").Value, "0.0"), "#0.0")
            .txtJSbunrui(34) = Format(fncNullDataD(mRs107.Fields("斑点粒比").Value, "0.0"), "#0.0")
            .txtJSbunrui(35) = Format(fncNullDataL(mRs107.Fields("斑点粒").Value, "0"), "#,##0")
            .txtJSbunrui(36) = Format(fncNullDataD(mRs107.Fields("虫害粒重比").Value, "0.0"), "#0.0")
            .txtJSbunrui(37) = Format(fncNullDataD(mRs107.Fields("虫害粒比").Value, "0.0"), "#0.0")
            .txtJSbunrui(38) = Format(fncNullDataL(mRs107.Fields("虫害粒").Value, "0"), "#,##0")
            .txtJSbunrui(39) = Format(fncNullDataD(mRs107.Fields("病害粒重比").Value, "0.0"), "#0.0")
            .txtJSbunrui(40) = Format(fncNullDataD(mRs107.Fields("病害粒比").Value, "0.0"), "#0.0")
            .txtJSbunrui(41) = Format(fncNullDataL(mRs107.Fields("病害粒").Value, "0"), "#,##0")
            .txtJSbunrui(42) = Format(fncNullDataD(mRs107.Fields("奇形粒重比").Value, "0.0"), "#0.0")
            .txtJSbunrui(43) = Format(fncNullDataD(mRs107.Fields("奇形粒比").Value, "0.0"), "#0.0")
            .txtJSbunrui(44) = Format(fncNullDataL(mRs107.Fields("奇形粒").Value, "0"), "#,##0")
            .txtJSbunrui(45) = Format(fncNullDataD(mRs107.Fields("その他被害粒重比").Value, "0.0"), "#0.0")
            .txtJSbunrui(46) = Format(fncNullDataD(mRs107.Fields("その他被害粒比").Value, "0.0"), "#0.0")
            .txtJSbunrui(47) = Format(fncNullDataL(mRs107.Fields("その他被害粒").Value, "0"), "#,##0")
            .txtJSbunrui(48) = Format(fncNullDataD(mRs107.Fields("青死米重比").Value, "0.0"), "#0.0")
            .txtJSbunrui(49) = Format(fncNullDataD(mRs107.Fields("青死米比").Value, "0.0"), "#0.0")
            .txtJSbunrui(50) = Format(fncNullDataL(mRs107.Fields("青死米").Value, "0"), "#,##0")
            .txtJSbunrui(51) = Format(fncNullDataD(mRs107.Fields("白死米重比").Value, "0.0"), "#0.0")
            .txtJSbunrui(52) = Format(fncNullDataD(mRs107.Fields("白死米比").Value, "0.0"), "#0.0")
            .txtJSbunrui(53) = Format(fncNullDataL(mRs107.Fields("白死米").Value, "0"), "#,##0")
            .txtJSbunrui(54) = Format(fncNullDataD(mRs107.Fields("全面着色粒重比").Value, "0.0"), "#0.0")
            .txtJSbunrui(55) = Format(fncNullDataD(mRs107.Fields("全面着色粒比").Value, "0.0"), "#0.0")
            .txtJSbunrui(56) = Format(fncNullDataL(mRs107.Fields("全面着色粒").Value, "0"), "#,##0")
            .txtJSbunrui(57) = Format(fncNullDataD(mRs107.Fields("部分着色粒重比").Value, "0.0"), "#0.0")
            .txtJSbunrui(58) = Format(fncNullDataD(mRs107.Fields("部分着色粒比").Value, "0.0"), "#0.0")
            .txtJSbunrui(59) = Format(fncNullDataL(mRs107.Fields("部分着色粒").Value, "0"), "#,##0")
            .txtJSbunrui(60) = Format(fncNullDataD(mRs107.Fields("赤米重比").Value, "0.0"), "#0.0")
            .txtJSbunrui(61) = Format(fncNullDataD(mRs107.Fields("赤米比").Value, "0.0"), "#0.0")
            .txtJSbunrui(62) = Format(fncNullDataL(mRs107.Fields("赤米").Value, "0"), "#,##0")
            ' Unlike the other two blocks, this array puts 測定粒数 before 千粒重 (index 63, then 64).
            .txtJSbunrui(63) = Format(fncNullDataL(mRs107.Fields("測定粒数").Value, "0"), "#,##0")
            .txtJSbunrui(64) = Format(fncNullDataD(mRs107.Fields("千粒重").Value, "0.0"), "#0.0")

            ' The 食味 measurement has its own reception number and date, read from fields separate
            ' from 受付番号 and 測定日付 at the top.
            .txtS測定No = fncNullString(mRs107.Fields("食味測定受付番号").Value, "")
            .txtS測定日付 = fncNullDateS(mRs107.Fields("食味値測定日").Value, "yyyy/MM/dd", "")

            ' 食味値 is copied as text through fncNullString, so it is shown as stored without
            ' numeric formatting.
            .txtSyokumiti = fncNullString(mRs107.Fields("食味値").Value, "")
            ' The analysis values use "0.0", which always shows one decimal place. For example,
            ' 7.25 appears with a single decimal digit, and a value below 1 keeps its leading
            ' zero.
            .txtAmirosu = Format(fncNullDataD(mRs107.Fields("アミロース").Value, "0.0"), "0.0")
            .txtTanpaku = Format(fncNullDataD(mRs107.Fields("タンパク質").Value, "0.0"), "0.0")
            .txtSibousando = Format(fncNullDataD(mRs107.Fields("脂肪酸度").Value, "0.0"), "0.0")
            .txtSuibun = Format(fncNullDataD(mRs107.Fields("水分").Value, "0.0"), "0.0")
            ' DWA区分 is shown as stored text.
            .txtDWA = fncNullString(mRs107.Fields("DWA区分").Value, "")

            ' These are unqualified calls inside the With block, so they refresh frmS0014's own
            ' frames and panel. The refresh repaints them after the field updates.
            Frame_醸造小分類.Refresh()
            Frame_醸造中分類.Refresh()
            Frame_醸造大分類.Refresh()
            Panel_醸造小分類.Refresh()

        End With

    End Sub

End Class
