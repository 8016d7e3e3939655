' Copies the current row of the recordset mRs7 into the display members of frmS001 and then
' repaints this form's grain-class frames and panel. Every field goes through one of the fncNull
' helpers before it is assigned, and numeric fields are then passed through Format. The grain data
' fills three indexed arrays: large-class values go into txtBDbunrui, medium-class values into
' txtBTbunrui and small-class values into txtBSbunrui. The taste-analysis values go into single
' members under Frame2. The method only reads mRs7 and never moves or checks its position, so the
' caller must position the recordset on the wanted row first.
Option Strict Off
Option Explicit On
Partial Public Class frmS0014
    Inherits System.Windows.Forms.Form

    '=========================================================================================
    ' 処 理 名   : 明細表示処理
    ' 関 数 名   : dspMeisaiB
    '=========================================================================================
    Public Sub dspMeisaiB()

        With frmS001

            '[Frame1]
            '受付No
            .txtK受付番号 = fncNullString(mRs7.Fields("受付番号").Value, "")
            '測定日付
            .txtK測定日付 = fncNullDateS(mRs7.Fields("測定日付").Value, "yyyy/MM/dd", "")

            '大粒分類
            '整粒重比
            .txtBDbunrui(0) = Format(fncNullDataD(mRs7.Fields("大整粒重比").Value, "0.0"), "#0.0")
            '胴割粒重比
            .txtBDbunrui(3) = Format(fncNullDataD(mRs7.Fields("大胴割粒重比").Value, "0.0"), "#0.0")
            'その他重比
            .txtBDbunrui(6) = Format(fncNullDataD(mRs7.Fields("大その他重比").Value, "0.0"), "#0.0")

            '整粒粒比
            .txtBDbunrui(1) = Format(fncNullDataD(mRs7.Fields("大整粒粒比").Value, "0.0"), "#0.0")
            '胴割粒粒比
            .txtBDbunrui(4) = Format(fncNullDataD(mRs7.Fields("大胴割粒粒比").Value, "0.0"), "#0.0")
            'その他粒比
            .txtBDbunrui(7) = Format(fncNullDataD(mRs7.Fields("大その他粒比").Value, "0.0"), "#0.0")

            '大整粒
            .txtBDbunrui(2) = Format(fncNullDataD(mRs7.Fields("大整粒").Value, "0.0"), "#,##0")
            '胴割粒
            .txtBDbunrui(5) = Format(fncNullDataD(mRs7.Fields("大胴割粒").Value, "0.0"), "#,##0")
            '大その他
            .txtBDbunrui(8) = Format(fncNullDataD(mRs7.Fields("大その他").Value, "0.0"), "#,##0")

            '測定粒数
            .txtBDbunrui(10) = Format(fncNullDataD(mRs7.Fields("測定粒数").Value, "0.0"), "#,##0")
            '千粒重
            .txtBDbunrui(9) = Format(fncNullDataD(mRs7.Fields("千粒重").Value, "0.0"), "#0.0")

            '中粒分類
            '整粒重比
            .txtBTbunrui(0) = Format(fncNullDataD(mRs7.Fields("中整粒重比").Value, "0.0"), "#0.0")
            '粒比
            .txtBTbunrui(1) = Format(fncNullDataD(mRs7.Fields("中整粒粒比").Value, "0.0"), "#0.0")
            '数値
            .txtBTbunrui(2) = Format(fncNullDataL(mRs7.Fields("中整粒").Value, "0"), "#,##0")

            '未熟粒重比
            .txtBTbunrui(3) = Format(fncNullDataD(mRs7.Fields("中未熟粒重比").Value, "0.0"), "#0.0")
            '粒比
            .txtBTbunrui(4) = Format(fncNullDataD(mRs7.Fields("中未熟粒粒比").Value, "0.0"), "#0.0")
            '数値
            .txtBTbunrui(5) = Format(fncNullDataL(mRs7.Fields("中未熟粒").Value, "0"), "#,##0")

            '被害粒重比
            .txtBTbunrui(6) = Format(fncNullDataD(mRs7.Fields("中被害粒重比").Value, "0.0"), "#0.0")
            '粒比
            .txtBTbunrui(7) = Format(fncNullDataD(mRs7.Fields("中被害粒粒比").Value, "0.0"), "#0.0")
            '数値
            .txtBTbunrui(8) = Format(fncNullDataL(mRs7.Fields("中被害粒").Value, "0"), "#,##0")

            '死米重比
            .txtBTbunrui(9) = Format(fncNullDataD(mRs7.Fields("中死米重比").Value, "0.0"), "#0.0")
            '粒比
            .txtBTbunrui(10) = Format(fncNullDataD(mRs7.Fields("中死米粒比").Value, "0.0"), "#0.0")
            '数値
            .txtBTbunrui(11) = Format(fncNullDataL(mRs7.Fields("中死米").Value, "0"), "#,##0")

            '着色粒重比
            .txtBTbunrui(12) = Format(fncNullDataD(mRs7.Fields("中着色粒重比").Value, "0.0"), "#0.0")
            '粒比
            .txtBTbunrui(13) = Format(fncNullDataD(mRs7.Fields("中着色粒粒比").Value, "0.0"), "#0.0")
            '数値
            .txtBTbunrui(14) = Format(fncNullDataL(mRs7.Fields("中着色粒").Value, "0"), "#,##0")

            '胴割粒重比
            .txtBTbunrui(15) = Format(fncNullDataD(mRs7.Fields("中胴割粒重比").Value, "0.0"), "#0.0")
            '粒比
            .txtBTbunrui(16) = Format(fncNullDataD(mRs7.Fields("中胴割粒粒比").Value, "0.0"), "#0.0")
            '数値
            .txtBTbunrui(17) = Format(fncNullDataL(mRs7.Fields("中胴割粒").Value, "0"), "#,##0")

            '千粒重
            .txtBTbunrui(18) = Format(fncNullDataD(mRs7.Fields("千粒重").Value, "0.0"), "#0.0")
            '測定粒数
            .txtBTbunrui(19) = Format(fncNullDataL(mRs7.Fields("測定粒数").Value, "0"), "#,##0")

            '小分類整粒重比
            .txtBSbunrui(0) = Format(fncNullDataD(mRs7.Fields("整粒重比").Value, "0.0"), "#0.0")
            '小分類整粒粒比
            .txtBSbunrui(1) = Format(fncNullDataD(mRs7.Fields("整粒粒比").Value, "0.0"), "#0.0")
            '整粒
            .txtBSbunrui(2) = Format(fncNullDataL(mRs7.Fields("整粒").Value, "0"), "#,##0")

            '小分類乳白粒重比
            .txtBSbunrui(3) = Format(fncNullDataD(mRs7.Fields("乳白粒重比").Value, "0.0"), "#0.0")
            '小分類乳白粒粒比
            .txtBSbunrui(4) = Format(fncNullDataD(mRs7.Fields("乳白粒粒比").Value, "0.0"), "#0.0")
            '乳白粒
            .txtBSbunrui(5) = Format(fncNullDataL(mRs7.Fields("乳白粒").Value, "0"), "#,##0")

            '基部未熟粒重比
            .txtBSbunrui(6) = Format(fncNullDataD(mRs7.Fields("基部未熟粒重比").Value, "0.0"), "#0.0")
            '基部未熟粒粒比
            .txtBSbunrui(7) = Format(fncNullDataD(mRs7.Fields("基部未熟粒粒比").Value, "0.0"), "#0.0")
            '基部未熟粒
            .txtBSbunrui(8) = Format(fncNullDataL(mRs7.Fields("基部未熟粒").Value, "0"), "#,##0")

            '腹白未熟粒重比
            .txtBSbunrui(9) = Format(fncNullDataD(mRs7.Fields("腹白未熟粒重比").Value, "0.0"), "#0.0")
            '腹白未熟粒粒比
            .txtBSbunrui(10) = Format(fncNullDataD(mRs7.Fields("腹白未熟粒粒比").Value, "0.0"), "#0.0")
            '腹白未熟粒
            .txtBSbunrui(11) = Format(fncNullDataL(mRs7.Fields("腹白未熟粒").Value, "0"), "#,##0")

            '青未熟粒重比
            .txtBSbunrui(12) = Format(fncNullDataD(mRs7.Fields("青未熟粒重比").Value, "0.0"), "#0.0")
            '青未熟粒粒比
            .txtBSbunrui(13) = Format(fncNullDataD(mRs7.Fields("青未熟粒粒比").Value, "0.0"), "#0.0")
            '青未熟粒
            .txtBSbunrui(14) = Format(fncNullDataL(mRs7.Fields("青未熟粒").Value, "0"), "#,##0")

            'その他未熟粒重比
            .txtBSbunrui(15) = Format(fncNullDataD(mRs7.Fields("その他未熟粒重比").Value, "0.0"), "#0.0")
            'その他未熟粒粒比
            .txtBSbunrui(16) = Format(fncNullDataD(mRs7.Fields("その他未熟粒粒比").Value, "0.0"), "#0.0")
            'その他未熟粒
            .txtBSbunrui(17) = Format(fncNullDataL(mRs7.Fields("その他未熟粒").Value, "0"), "#,##0")

            '砕粒重比
            .txtBSbunrui(18) = Format(fncNullDataD(mRs7.Fields("砕粒重比").Value, "0.0"), "#0.0")
            '砕粒粒比
            .txtBSbunrui(19) = Format(fncNullDataD(mRs7.Fields("砕粒粒比").Value, "0.0"), "#0.0")
            '砕粒
            .txtBSbunrui(20) = Format(fncNullDataL(mRs7.Fields("砕粒").Value, "0"), "#,##0")

            '胴割れ粒重比
            .txtBSbunrui(21) = Format(fncNullDataD(mRs7.Fields("胴割粒重比").Value, "0.0"), "#0.0")
            '胴割れ粒粒比
            .txtBSbunrui(22) = Format(fncNullDataD(mRs7.Fields("胴割粒粒比").Value, "0.0"), "#0.0")
            '胴割れ粒
            .txtBSbunrui(23) = Format(fncNullDataL(mRs7.Fields("胴割粒").Value, "0"), "#,##0")

            '発芽粒重比
            .txtBSbunrui(24) = Format(fncNullDataD(mRs7.Fields("発芽粒重比").Value, "0.0"), "#0.0")
            '発芽粒粒比
            .txtBSbunrui(25) = Format(fncNullDataD(mRs7.Fields("発芽粒粒比").Value, "0.0"), "#0.0")
            '発芽粒
            .txtBSbunrui(26) = Format(fncNullDataL(mRs7.Fields("発芽粒").Value, "0"), "#,##0")

            '芽くされ粒重比
            .txtBSbunrui(27) = Format(fncNullDataD(mRs7.Fields("芽くされ粒重比").Value, "0.0"), "#0.0")
            '芽くされ粒粒比
            .txtBSbunrui(28) = Format(fncNullDataD(mRs7.Fields("芽くされ粒粒比").Value, "0.0"), "#0.0")
            '芽くされ粒
            .txtBSbunrui(29) = Format(fncNullDataL(mRs7.Fields("芽くされ粒").Value, "0"), "#,##0")

            '茶米重比
            .txtBSbunrui(30) = Format(fncNullDataD(mRs7.Fields("茶米重比").Value, "0.0"), "#0.0")
            '茶米粒比
            .txtBSbunrui(31) = Format(fncNullDataD(mRs7.Fields("茶米粒比").Value, "0.0"), "#0.0")
            '茶米
            .txtBSbunrui(32) = Format(fncNullDataL(mRs7.Fields("茶米").Value, "0"), "#,##0")

            '斑点粒重比
            .txtBSbunrui(33) = Format(fncNullDataD(mRs7.Fields("斑点粒重比").Value, "0.0"), "#0.0")
            '斑点粒粒比
            .txtBSbunrui(34) = Format(fncNullDataD(mRs7.Fields("斑点粒粒比").Value, "0.0"), "#0.0")
            '斑点粒
            .txtBSbunrui(35) = Format(fncNullDataL(mRs7.Fields("斑点粒").Value, "0"), "#,##0")

            '虫害粒重比
            .txtBSbunrui(36) = Format(fncNullDataD(mRs7.Fields("虫害粒重比").Value, "0.0"), "#0.0")
            '虫害粒粒比
            .txtBSbunrui(37) = Format(fncNullDataD(mRs7.Fields("虫害粒粒比").Value, "0.0"), "#0.0")
            '虫害粒
            .txtBSbunrui(38) = Format(fncNullDataL(mRs7.Fields("虫害粒").Value, "0"), "#,##0")

            '病害粒重比
            .txtBSbunrui(39) = Format(fncNullDataD(mRs7.Fields("病害粒重比").Value, "0.0"), "#0.0")
            '病害粒粒比
            .txtBSbunrui(40) = Format(fncNullDataD(mRs7.Fields("病害粒粒比").Value, "0.0"), "#0.0")
            '病害粒
            .txtBSbunrui(41) = Format(fncNullDataL(mRs7.Fields("病害粒").Value, "0"), "#,##0")

            '奇形粒重比
            .txtBSbunrui(42) = Format(fncNullDataD(mRs7.Fields("奇形粒重比").Value, "0.0"), "#0.0")
            '奇形粒粒比
            .txtBSbunrui(43) = Format(fncNullDataD(mRs7.Fields("奇形粒粒比").Value, "0.0"), "#0.0")
            '奇形粒
            .txtBSbunrui(44) = Format(fncNullDataL(mRs7.Fields("奇形粒").Value, "0"), "#,##0")

            'その他被害粒重比
            .txtBSbunrui(45) = Format(fncNullDataD(mRs7.Fields("その他被害粒重比").Value, "0.0"), "#0.0")
            'その他被害粒粒比
            .txtBSbunrui(46) = Format(fncNullDataD(mRs7.Fields("その他被害粒粒比").Value, "0.0"), "#0.0")
            'その他被害粒
            .txtBSbunrui(47) = Format(fncNullDataL(mRs7.Fields("その他被害粒").Value, "0"), "#,##0")

            '青死米重比
            .txtBSbunrui(48) = Format(fncNullDataD(mRs7.Fields("青死米重比").Value, "0.0"), "#0.0")
            '青死米粒比
            .txtBSbunrui(49) = Format(fncNullDataD(mRs7.Fields("青死米粒比").Value, "0.0"), "#0.0")
            '青死米
            .txtBSbunrui(50) = Format(fncNullDataL(mRs7.Fields("青死米").Value, "0"), "#,##0")

            '白死米重比
            .txtBSbunrui(51) = Format(fncNullDataD(mRs7.Fields("白死米重比").Value, "0.0"), "#0.0")
            '白死米粒比
            .txtBSbunrui(52) = Format(fncNullDataD(mRs7.Fields("白死米粒比").Value, "0.0"), "#0.0")
            '白死米
            .txtBSbunrui(53) = Format(fncNullDataL(mRs7.Fields("白死米").Value, "0"), "#,##0")

            '全面着色粒重比
            .txtBSbunrui(54) = Format(fncNullDataD(mRs7.Fields("全面着色粒重比").Value, "0.0"), "#0.0")
            '全面着色粒粒比
            .txtBSbunrui(55) = Format(fncNullDataD(mRs7.Fields("全面着色粒粒比").Value, "0.0"), "#0.0")
            '全面着色粒
            .txtBSbunrui(56) = Format(fncNullDataL(mRs7.Fields("全面着色粒").Value, "0"), "#,##0")

            '部分着色粒重比
            .txtBSbunrui(57) = Format(fncNullDataD(mRs7.Fields("部分着色粒重比").Value, "0.0"), "#0.0")
            '部分着色粒粒比
            .txtBSbunrui(58) = Format(fncNullDataD(mRs7.Fields("部分着色粒粒比").Value, "0.0"), "#0.0")
            '部分着色粒
            .txtBSbunrui(59) = Format(fncNullDataL(mRs7.Fields("部分着色粒").Value, "0"), "#,##0")

            '赤米重比
            .txtBSbunrui(60) = Format(fncNullDataD(mRs7.Fields("赤米重比").Value, "0.0"), "#0.0")
            '赤米粒比
            .txtBSbunrui(61) = Format(fncNullDataD(mRs7.Fields("赤米粒比").Value, "0.0"), "#0.0")
            '赤米
            .txtBSbunrui(62) = Format(fncNullDataL(mRs7.Fields("赤米").Value, "0"), "#,##0")

            '千粒重
            .txtBSbunrui(63) = Format(fncNullDataD(mRs7.Fields("千粒重").Value, "0.0"), "#0.0")

            '[Frame2]
            '測定No
            .txtS測定No = fncNullString(mRs7.Fields("食味測定受付番号").Value, "")
            ' The taste-measurement date is rendered with the same "yyyy/MM/dd" pattern as 測定日付
            ' above. It goes through fncNullDateS with an empty-string fallback argument, so both
            ' dates display in one consistent style. 食味値 and DWA区分 are copied as strings without
            ' numeric formatting. The four analysis values that follow use the "0.0" format, so
            ' 6.78 shows as "6.8" and 15 shows as "15.0". This fixes them to exactly one decimal
            ' place, matching the one-decimal ratio fields.
            .txtS測定日付 = fncNullDateS(mRs7.Fields("食味値測定日").Value, "yyyy/MM/dd", "")
            '食味値
            .txtSyokumiti = fncNullString(mRs7.Fields("食味値").Value, "")
            'アミロース
            .txtAmirosu = Format(fncNullDataD(mRs7.Fields("アミロース").Value, "0.0"), "0.0")
            'タンパク質
            .txtTanpaku = Format(fncNullDataD(mRs7.Fields("タンパク質").Value, "0.0"), "0.0")
            '脂肪酸度
            .txtSibousando = Format(fncNullDataD(mRs7.Fields("脂肪酸度").Value, "0.0"), "0.0")
            '水分
            .txtSuibun = Format(fncNullDataD(mRs7.Fields("水分").Value, "0.0"), "0.0")
            '（情報）DWA区分
            .txtDWA = fncNullString(mRs7.Fields("DWA区分").Value, "")

        End With

        '明細をリフレッシュ
        Frame_玄米小分類.Refresh()
        ' The With block has ended, so these Refresh calls act on this form's own controls rather
        ' than on frmS001. Control.Refresh invalidates a control and its children and repaints
        ' them at once, without waiting for a later paint message. Frame_玄米小分類 is refreshed on the
        ' line just above, and the medium-class frame follows it here.
        Frame_玄米中分類.Refresh()
        ' The large-class frame is repainted next, in the same way and for the same reason as the
        ' two frames before it. All three frames are therefore redrawn in a fixed order after the
        ' values are copied: small, then medium, then large. Each repaint happens immediately when
        ' its Refresh call runs.
        Frame_玄米大分類.Refresh()
        ' The small-class panel is repainted last, after all three frames. If this panel is itself
        ' contained in one of those frames, it will already have been redrawn once as a child of
        ' that frame. Calling Refresh here then forces a second immediate repaint of the panel and
        ' its contents.
        Panel_玄米小分類.Refresh()

    End Sub

End Class
