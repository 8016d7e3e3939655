' Shows one inspection record on screen and handles selection B for frmS0014. dspMeisaiW reads the
' current row of mRs6 and turns each field into display text. It writes that text into members of
' frmS001, grouped into three arrays by classification level (large, middle, small), and then
' repaints the frames and panel declared here. dspSel_B calls getSel_B first. Only on a zero
' result does it load the TDB data into mRs7, show it through dspMaster and dspMeisaiB, and close
' mRs7 at the end.
Option Strict Off
Option Explicit On
Partial Public Class frmS0014
    Inherits System.Windows.Forms.Form
    '************************************************************************************************
    '* システム名    : 米検査管理システム
    '* クラス名      : frmS0014
    '************************************************************************************************

    Friend WithEvents Frame_精米大分類 As System.Windows.Forms.PictureBox
    ''' <summary>
    ''' These PictureBoxes and Panel_精米小分類 are the containers that dspMeisaiW refreshes after
    ''' writing new values. They are declared WithEvents so this class can handle their events.
    ''' </summary>
    Friend WithEvents Frame_精米中分類 As System.Windows.Forms.PictureBox
    Friend WithEvents Frame_精米小分類 As System.Windows.Forms.PictureBox
    Friend WithEvents Panel_精米小分類 As System.Windows.Forms.Panel

    ''' <summary>
    ''' Every value is read by column name from whatever row mRs6 is positioned on, so each string
    ''' here must match a column of that recordset. The target controls belong to frmS001, not to
    ''' this form.
    ''' </summary>
    Public Sub dspMeisaiW()
        '==========================================================
        'm個別No毎に確定済み・未確定項目を表示
        '==========================================================

        With frmS001
            ' Text goes through fncNullString and dates through fncNullDateS with the "yyyy/MM/dd"
            ' pattern, and both receive "" as their last argument.
            .txtK受付番号 = fncNullString(mRs6.Fields("受付番号").Value, "")
            .txtK測定日付 = fncNullDateS(mRs6.Fields("測定日付").Value, "yyyy/MM/dd", "")
            ' In txtWDbunrui each category takes three slots: weight ratio, grain ratio and count.
            ' They sit at 0/1/2 for 完全粒, 6/7/8 for 砕粒 and 9/10/11 for その他, and slots 3 to 5 are
            ' not written here. Ratios use "#0.0", so 12.34 shows as "12.3" and 0.5 shows as
            ' "0.5", because the last integer digit is always printed.
            .txtWDbunrui(0) = Format(fncNullDataD(mRs6.Fields("大完全粒重比").Value, "0.0"), "#0.0")
            .txtWDbunrui(6) = Format(fncNullDataD(mRs6.Fields("大砕粒重比").Value, "0.0"), "#0.0")
            .txtWDbunrui(9) = Format(fncNullDataD(mRs6.Fields("大その他重比").Value, "0.0"), "#0.0")
            .txtWDbunrui(1) = Format(fncNullDataD(mRs6.Fields("大完全粒粒比").Value, "0.0"), "#0.0")
            .txtWDbunrui(7) = Format(fncNullDataD(mRs6.Fields("大砕粒粒比").Value, "0.0"), "#0.0")
            .txtWDbunrui(10) = Format(fncNullDataD(mRs6.Fields("大その他粒比").Value, "0.0"), "#0.0")
            ' Counts use "#,##0", so 12345 shows as "12,345" and 0 shows as "0".
            .txtWDbunrui(2) = Format(fncNullDataL(mRs6.Fields("大完全粒").Value, "0"), "#,##0")
            .txtWDbunrui(8) = Format(fncNullDataL(mRs6.Fields("大砕粒").Value, "0"), "#,##0")
            .txtWDbunrui(11) = Format(fncNullDataL(mRs6.Fields("大その他").Value, "0"), "#,##0")
            ' 千粒重 is copied into all three arrays, at slot 12 here, 18 in txtWTbunrui and 33 in
            ' txtWSbunrui. 測定粒数 goes only to slot 13 here and slot 19 in txtWTbunrui.
            .txtWDbunrui(12) = Format(fncNullDataD(mRs6.Fields("千粒重").Value, "0.0"), "#0.0")
            .txtWDbunrui(13) = Format(fncNullDataL(mRs6.Fields("測定粒数").Value, "0"), "#,##0")

            ' txtWTbunrui keeps a strict triple layout for slots 0 to 17. Slot 3k holds the weight
            ' ratio, 3k+1 the grain ratio and 3k+2 the count. For example, 中被害粒 at k=2 fills 6, 7
            ' and 8.
            .txtWTbunrui(0) = Format(fncNullDataD(mRs6.Fields("中完全粒重比").Value, "0.0"), "#0.0")
            .txtWTbunrui(1) = Format(fncNullDataD(mRs6.Fields("中完全粒粒比").Value, "0.0"), "#0.0")
            .txtWTbunrui(2) = Format(fncNullDataL(mRs6.Fields("中完全粒").Value, "0"), "#,##0")
            .txtWTbunrui(3) = Format(fncNullDataD(mRs6.Fields("中粉状質粒重比").Value, "0.0"), "#0.0")
            .txtWTbunrui(4) = Format(fncNullDataD(mRs6.Fields("中粉状質粒粒比").Value, "0.0"), "#0.0")
            .txtWTbunrui(5) = Format(fncNullDataL(mRs6.Fields("中粉状質粒").Value, "0"), "#,##0")
            .txtWTbunrui(6) = Format(fncNullDataD(mRs6.Fields("中被害粒重比").Value, "0.0"), "#0.0")
            .txtWTbunrui(7) = Format(fncNullDataD(mRs6.Fields("中被害粒粒比").Value, "0.0"), "#0.0")
            .txtWTbunrui(8) = Format(fncNullDataL(mRs6.Fields("中被害粒").Value, "0"), "#,##0")
            .txtWTbunrui(9) = Format(fncNullDataD(mRs6.Fields("中着色粒重比").Value, "0.0"), "#0.0")
            .txtWTbunrui(10) = Format(fncNullDataD(mRs6.Fields("中着色粒粒比").Value, "0.0"), "#0.0")
            .txtWTbunrui(11) = Format(fncNullDataL(mRs6.Fields("中着色粒").Value, "0"), "#,##0")
            .txtWTbunrui(12) = Format(fncNullDataD(mRs6.Fields("中砕粒重比").Value, "0.0"), "#0.0")
            .txtWTbunrui(13) = Format(fncNullDataD(mRs6.Fields("中砕粒粒比").Value, "0.0"), "#0.0")
            .txtWTbunrui(14) = Format(fncNullDataL(mRs6.Fields("中砕粒").Value, "0"), "#,##0")
            .txtWTbunrui(15) = Format(fncNullDataD(mRs6.Fields("中異種・異物重比").Value, "0.0"), "#0.0")
            .txtWTbunrui(16) = Format(fncNullDataD(mRs6.Fields("中異種・異物粒比").Value, "0.0"), "#0.0")
            .txtWTbunrui(17) = Format(fncNullDataD(mRs6.Fields("中異種・異物").Value, "0.0"), "#,##0")
            .txtWTbunrui(18) = Format(fncNullDataD(mRs6.Fields("千粒重").Value, "0.0"), "#0.0")
            .txtWTbunrui(19) = Format(fncNullDataL(mRs6.Fields("測定粒数").Value, "0"), "#,##0")

            ' txtWSbunrui uses the same triple layout for slots 0 to 32, running from k=0 完全粒 to
            ' k=10 異物 at 30, 31 and 32. Slot 33 then breaks the pattern with 千粒重. The triples
            ' resume at 34 for イネシン and 37 for 全面着色粒, so a new category added here must not reuse
            ' 33.
            .txtWSbunrui(0) = Format(fncNullDataD(mRs6.Fields("完全粒重比").Value, "0.0"), "#0.0")
            .txtWSbunrui(1) = Format(fncNullDataD(mRs6.Fields("完全粒粒比").Value, "0.0"), "#0.0")
            .txtWSbunrui(2) = Format(fncNullDataL(mRs6.Fields("完全粒").Value, "0"), "#,##0")
            .txtWSbunrui(3) = Format(fncNullDataD(mRs6.Fields("胴割粒重比").Value, "0.0"), "#0.0")
            .txtWSbunrui(4) = Format(fncNullDataD(mRs6.Fields("胴割粒粒比").Value, "0.0"), "#0.0")
            .txtWSbunrui(5) = Format(fncNullDataL(mRs6.Fields("胴割粒").Value, "0"), "#,##0")
            .txtWSbunrui(6) = Format(fncNullDataD(mRs6.Fields("全粉状質粒重比").Value, "0.0"), "#0.0")
            .txtWSbunrui(7) = Format(fncNullDataD(mRs6.Fields("全粉状質粒粒比").Value, "0.0"), "#0.0")
            .txtWSbunrui(8) = Format(fncNullDataL(mRs6.Fields("全粉状質粒").Value, "0"), "#,##0")
            .txtWSbunrui(9) = Format(fncNullDataD(mRs6.Fields("半粉状質粒重比").Value, "0.0"), "#0.0")
            .txtWSbunrui(10) = Format(fncNullDataD(mRs6.Fields("半粉状質粒粒比").Value, "0.0"), "#0.0")
            .txtWSbunrui(11) = Format(fncNullDataL(mRs6.Fields("半粉状質粒").Value, "0"), "#,##0")
            .txtWSbunrui(12) = Format(fncNullDataD(mRs6.Fields("背腹白粒重比").Value, "0.0"), "#0.0")
            .txtWSbunrui(13) = Format(fncNullDataD(mRs6.Fields("背腹白粒粒比").Value, "0.0"), "#0.0")
            .txtWSbunrui(14) = Format(fncNullDataL(mRs6.Fields("背腹白粒").Value, "0"), "#,##0")
            .txtWSbunrui(15) = Format(fncNullDataD(mRs6.Fields("損傷粒重比").Value, "0.0"), "#0.0")
            .txtWSbunrui(16) = Format(fncNullDataD(mRs6.Fields("損傷粒粒比").Value, "0.0"), "#0.0")
            .txtWSbunrui(17) = Format(fncNullDataL(mRs6.Fields("損傷粒").Value, "0"), "#,##0")
            .txtWSbunrui(18) = Format(fncNullDataD(mRs6.Fields("その他被害粒重比").Value, "0.0"), "#0.0")
            .txtWSbunrui(19) = Format(fncNullDataD(mRs6.Fields("その他被害粒粒比").Value, "0.0"), "#0.0")
            .txtWSbunrui(20) = Format(fncNullDataL(mRs6.Fields("その他被害粒").Value, "0"), "#,##0")
            .txtWSbunrui(21) = Format(fncNullDataD(mRs6.Fields("カメムシ重比").Value, "0.0"), "#0.0")
            .txtWSbunrui(22) = Format(fncNullDataD(mRs6.Fields("カメムシ粒比").Value, "0.0"), "#0.0")
            .txtWSbunrui(23) = Format(fncNullDataL(mRs6.Fields("カメムシ").Value, "0"), "#,##0")
            .txtWSbunrui(24) = Format(fncNullDataD(mRs6.Fields("砕粒重比").Value, "0.0"), "#0.0")
            .txtWSbunrui(25) = Format(fncNullDataD(mRs6.Fields("砕粒粒比").Value, "0.0"), "#0.0")
            .txtWSbunrui(26) = Format(fncNullDataL(mRs6.Fields("砕粒").Value, "0"), "#,##0")
            .txtWSbunrui(27) = Format(fncNullDataD(mRs6.Fields("異種重比").Value, "0.0"), "#0.0")
            .txtWSbunrui(28) = Format(fncNullDataD(mRs6.Fields("異種粒比").Value, "0.0"), "#0.0")
            .txtWSbunrui(29) = Format(fncNullDataL(mRs6.Fields("異種").Value, "0"), "#,##0")
            .txtWSbunrui(30) = Format(fncNullDataD(mRs6.Fields("異物重比").Value, "0.0"), "#0.0")
            .txtWSbunrui(31) = Format(fncNullDataD(mRs6.Fields("異物粒比").Value, "0.0"), "#0.0")
            .txtWSbunrui(32) = Format(fncNullDataL(mRs6.Fields("異物").Value, "0"), "#,##0")
            .txtWSbunrui(33) = Format(fncNullDataD(mRs6.Fields("千粒重").Value, "0.0"), "#0.0")
            .txtWSbunrui(34) = Format(fncNullDataD(mRs6.Fields("イネシン重比").Value, "0.0"), "#0.0")
            .txtWSbunrui(35) = Format(fncNullDataD(mRs6.Fields("イネシン粒比").Value, "0.0"), "#0.0")
            .txtWSbunrui(36) = Format(fncNullDataL(mRs6.Fields("イネシン").Value, "0"), "#,##0")
            .txtWSbunrui(37) = Format(fncNullDataD(mRs6.Fields("全面着色粒重比").Value, "0.0"), "#0.0")
            .txtWSbunrui(38) = Format(fncNullDataD(mRs6.Fields("全面着色粒粒比").Value, "0.0"), "#0.0")
            .txtWSbunrui(39) = Format(fncNullDataL(mRs6.Fields("全面着色粒").Value, "0"), "#,##0")

            '食味測定Noの表示
            .txtS測定No = fncNullString(mRs6.Fields("食味測定受付番号").Value, "")
            '食味測定日付の表示
            .txtS測定日付 = fncNullDateS(mRs6.Fields("食味値測定日").Value, "yyyy/MM/dd", "")
            '食味値の表示
            .txtSyokumiti = fncNullString(mRs6.Fields("食味値").Value, "")
            'アミロースの表示
            .txtAmirosu = Format(fncNullDataD(mRs6.Fields("アミロース").Value, "0.0"), "0.0")
            'タンパク質の表示
            .txtTanpaku = Format(fncNullDataD(mRs6.Fields("タンパク質").Value, "0.0"), "0.0")
            '水分の表示
            .txtSuibun = Format(fncNullDataD(mRs6.Fields("水分").Value, "0.0"), "0.0")
            'DWA区分の表示
            .txtDWA = fncNullString(mRs6.Fields("DWA区分").Value, "")
        End With
        ' Refresh redraws each container and its children at once, so the new values appear before
        ' the method returns rather than on a later paint cycle.
        Me.Frame_精米小分類.Refresh()
        Me.Frame_精米中分類.Refresh()
        Me.Frame_精米大分類.Refresh()
        Me.Panel_精米小分類.Refresh()

    End Sub

    ''' <summary>
    ''' Selection B is loaded in a fixed order: the result check, then loading into mRs7 through
    ''' dspMeisai with "TDB", then display through dspMaster and dspMeisaiB. mRs7 is closed only
    ''' after both display calls have returned.
    ''' </summary>
    Public Sub dspSel_B()
        '==========================================================
        'm選択B時の処理
        '==========================================================

        Dim wkReturn As Integer

        ' Any nonzero value from getSel_B ends the method before dspMeisai is called. In that case
        ' nothing is loaded or displayed, and mRs7.Close is not reached.
        wkReturn = getSel_B()
        If wkReturn <> 0 Then Exit Sub

        '検索データ取得
        Call dspMeisai("TDB", mRs7)

        'テキストボックスに表示
        Call dspMaster()

        '直近のデータ表示
        Call dspMeisaiB()

        ' Closing happens only on the path where getSel_B returned zero and all three calls above
        ' completed.
        mRs7.Close()

    End Sub

End Class
