' Shows one measurement record from the current row of mRs4 on the form. Each column is read by
' name and most pass through a helper that is given a fallback value. The values are formatted and
' written to text boxes, date pickers, form-level variables and the three classification arrays.
' Flag columns and one file check choose which of two prepared images marks each capture mode. The
' classification frames are then repainted, so mRs4 must already be on the wanted row before
' dspMeisaiB is called.
Imports GrapeCity.Win.Editors
Imports GrapeCity.Win.PlusPak
Imports System.Management
Partial Public Class frmS001
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Reads only the current row of mRs4 and never moves it. Every value shown comes from that one
    ''' row, so calling this again after moving the row redraws the whole detail view.
    ''' </summary>
    Public Sub dspMeisaiB()

        Dim strSoftNo As String
        Dim strSampleNo As String

        ' Soft number and sample number are read with no fallback helper. Both are later passed to
        ' Integer.Parse to build the back-image path, so they must hold integer text.
        strSoftNo = mRs4.Fields("TDB_Main.ソフトNo").Value
        strSampleNo = mRs4.Fields("TDB_Main.サンプルNo").Value

        lblSoftNo.Text = strSoftNo
        txtSampleno.Text = strSampleNo

        ' Receipt number and measurement date go through the fnc_ setter methods rather than
        ' straight into a control. The date is first formatted as yyyy/MM/dd, with an empty
        ' fallback.
        Call fnc_UketukeTextSet(fncNullString(mRs4.Fields("受付番号").Value, ""))
        txtUketukecd.Text = fncNullString(mRs4.Fields("受付コード").Value, "")
        Call fnc_SokuteiDateTextSet(fncNullDateS(mRs4.Fields("測定日付").Value, "yyyy/MM/dd", ""))

        ' The formatted receipt date is checked with IsDate before it is assigned. When the field
        ' gives a string that is not a date, such as the fallback, the picker is cleared instead
        ' of receiving text it cannot hold.
        If IsDate(fncNullDateS(mRs4.Fields("受付日付").Value, "yyyy/MM/dd", "")) = True Then
            txtUketukedate.Value = fncNullDateS(mRs4.Fields("受付日付").Value, "yyyy/MM/dd", "")
        Else
            txtUketukedate.Clear()
        End If
        txtNensan_0.Text = fncNullString(mRs4.Fields("年産").Value, "")
        txtLotNo_0.Text = fncNullString(mRs4.Fields("ロットNo").Value, "")

        ' Grade and variety codes go to form-level variables, not to visible controls. The
        ' fallback "0" is passed for a missing value.
        lngHini2 = fncNullDataL(mRs4.Fields("品位コード").Value, "0")
        lngHinsyu2 = fncNullDataL(mRs4.Fields("品種コード").Value, "0")

        ' Only a non-null free date reaches the control. A null field clears the picker, the same
        ' as the invalid-date branch for the receipt date above.
        If IsDBNull(mRs4.Fields("自由日付").Value) = False Then  '20170210　Nullチェック追加
            txtFreeDate_0.Value = mRs4.Fields("自由日付").Value
        Else
            txtFreeDate_0.Clear()
        End If

        ' Free decimals use the fallback "0.0" and are shown with two places. For example, 1.5
        ' becomes "1.50".
        txtFSyousuu1_0.Text = Format(fncNullDataD(mRs4.Fields("自由項目小数点１").Value, "0.0"), "0.00")
        txtFSyousuu2_0.Text = Format(fncNullDataD(mRs4.Fields("自由項目小数点２").Value, "0.0"), "0.00")

        ' Codes 1 to 3 are read raw, with no fallback helper. Code 4 uses a single-space fallback.
        ' The same four values are stored here and then copied into the Koumoku text boxes below,
        ' so both sets always match after this method.
        lngJiyuucode21 = mRs4.Fields("自由項目１コード").Value
        lngJiyuucode22 = mRs4.Fields("自由項目２コード").Value
        lngJiyuucode23 = mRs4.Fields("自由項目３コード").Value
        strJiyuucode24 = fncNullString(mRs4.Fields("自由項目４コード").Value, " ")

        txtKoumoku1_0.Text = mRs4.Fields("自由項目１コード").Value
        txtKoumoku2_0.Text = mRs4.Fields("自由項目２コード").Value
        txtKoumoku3_0.Text = mRs4.Fields("自由項目３コード").Value
        txtKoumoku4_0.Text = fncNullString(mRs4.Fields("自由項目４コード").Value, " ")

        txtMemo.Text = fncNullString(mRs4.Fields("メモ").Value, "")

        '第1表
        If mRs4.Fields("受信項目表反射").Value Then
            ' Each flag column selects between two prepared images. The _0 image is used when the
            ' flag is true and the _1 image otherwise. Only BackgroundImage changes, so the
            ' indicator boxes keep no other state.
            picMode_0.BackgroundImage = picOmote_0.Image
        Else
            picMode_0.BackgroundImage = picOmote_1.Image
        End If

        '第2表
        If mRs4.Fields("受信項目表透過").Value Then
            picMode_1.BackgroundImage = picOmote2_0.Image
        Else
            picMode_1.BackgroundImage = picOmote2_1.Image
        End If

        '胴割
        If mRs4.Fields("受信項目表胴割").Value Then
            picMode_2.BackgroundImage = picDoukatu_0.Image
        Else
            picMode_2.BackgroundImage = picDoukatu_1.Image
        End If

        '厚み
        If mRs4.Fields("受信項目厚み").Value Then
            picMode_3.BackgroundImage = picAtumi_0.Image
        Else
            picMode_3.BackgroundImage = picAtumi_1.Image
        End If

        '画像(裏)
        If System.IO.File.Exists(GetGazouPath(Integer.Parse(strSoftNo), Integer.Parse(strSampleNo), 0, 5)) Then
            ' The back-image indicator does not depend on a column. It depends on whether the file
            ' named by GetGazouPath for this soft and sample number exists, so a missing or
            ' renamed file shows the _1 image. The file itself is not loaded here.
            picMode_4.BackgroundImage = picUra_0.Image
        Else
            picMode_4.BackgroundImage = picUra_1.Image
        End If


        '玄米分類
        txtBDbunrui(0) = Format(fncNullDataD(mRs4.Fields("大整粒重比").Value, "0.0"), "#0.0")
        ' The large classification is stored in triplets of weight ratio, grain ratio and count,
        ' at indexes 0-2, 3-5 and 6-8. Ratios use "#0.0" and counts use "#,##0", so 1234 grains
        ' shows as "1,234". Index 9 holds thousand-grain weight and index 10 holds grains
        ' measured.
        txtBDbunrui(1) = Format(fncNullDataD(mRs4.Fields("大整粒粒比").Value, "0.0"), "#0.0")
        txtBDbunrui(2) = Format(fncNullDataL(mRs4.Fields("大整粒").Value, "0"), "#,##0")
        txtBDbunrui(3) = Format(fncNullDataD(mRs4.Fields("大胴割粒重比").Value, "0.0"), "#0.0")
        txtBDbunrui(4) = Format(fncNullDataD(mRs4.Fields("大胴割粒粒比").Value, "0.0"), "#0.0")
        txtBDbunrui(5) = Format(fncNullDataL(mRs4.Fields("大胴割粒").Value, "0"), "#,##0")
        txtBDbunrui(6) = Format(fncNullDataD(mRs4.Fields("大その他重比").Value, "0.0"), "#0.0")
        txtBDbunrui(7) = Format(fncNullDataD(mRs4.Fields("大その他粒比").Value, "0.0"), "#0.0")
        txtBDbunrui(8) = Format(fncNullDataL(mRs4.Fields("大その他").Value, "0"), "#,##0")
        txtBDbunrui(9) = Format(fncNullDataD(mRs4.Fields("千粒重").Value, "0.0"), "#0.0")
        txtBDbunrui(10) = Format(fncNullDataL(mRs4.Fields("測定粒数").Value, "0"), "#,##0")

        ' The medium classification uses the same triplet layout for six classes at indexes 0-17.
        ' Indexes 18 and 19 repeat the thousand-grain weight and grain-count columns already shown
        ' in txtBDbunrui(9) and (10).
        txtBTbunrui(0) = Format(fncNullDataD(mRs4.Fields("中整粒重比").Value, "0.0"), "#0.0")
        txtBTbunrui(1) = Format(fncNullDataD(mRs4.Fields("中整粒粒比").Value, "0.0"), "#0.0")
        txtBTbunrui(2) = Format(fncNullDataL(mRs4.Fields("中整粒").Value, "0"), "#,##0")
        txtBTbunrui(3) = Format(fncNullDataD(mRs4.Fields("中未熟粒重比").Value, "0.0"), "#0.0")
        txtBTbunrui(4) = Format(fncNullDataD(mRs4.Fields("中未熟粒粒比").Value, "0.0"), "#0.0")
        txtBTbunrui(5) = Format(fncNullDataL(mRs4.Fields("中未熟粒").Value, "0"), "#,##0")
        txtBTbunrui(6) = Format(fncNullDataD(mRs4.Fields("中被害粒重比").Value, "0.0"), "#0.0")
        txtBTbunrui(7) = Format(fncNullDataD(mRs4.Fields("中被害粒粒比").Value, "0.0"), "#0.0")
        txtBTbunrui(8) = Format(fncNullDataL(mRs4.Fields("中被害粒").Value, "0"), "#,##0")
        txtBTbunrui(9) = Format(fncNullDataD(mRs4.Fields("中死米重比").Value, "0.0"), "#0.0")
        txtBTbunrui(10) = Format(fncNullDataD(mRs4.Fields("中死米粒比").Value, "0.0"), "#0.0")
        txtBTbunrui(11) = Format(fncNullDataL(mRs4.Fields("中死米").Value, "0"), "#,##0")
        txtBTbunrui(12) = Format(fncNullDataD(mRs4.Fields("中着色粒重比").Value, "0.0"), "#0.0")
        txtBTbunrui(13) = Format(fncNullDataD(mRs4.Fields("中着色粒粒比").Value, "0.0"), "#0.0")
        txtBTbunrui(14) = Format(fncNullDataL(mRs4.Fields("中着色粒").Value, "0"), "#,##0")
        txtBTbunrui(15) = Format(fncNullDataD(mRs4.Fields("中胴割粒重比").Value, "0.0"), "#0.0")
        txtBTbunrui(16) = Format(fncNullDataD(mRs4.Fields("中胴割粒粒比").Value, "0.0"), "#0.0")
        txtBTbunrui(17) = Format(fncNullDataL(mRs4.Fields("中胴割粒").Value, "0"), "#,##0")
        txtBTbunrui(18) = Format(fncNullDataD(mRs4.Fields("千粒重").Value, "0.0"), "#0.0")
        txtBTbunrui(19) = Format(fncNullDataL(mRs4.Fields("測定粒数").Value, "0"), "#,##0")

        ' The small classification holds 21 triplets at indexes 0-62, in the same weight-ratio,
        ' grain-ratio and count order. Index 63 holds thousand-grain weight. Unlike the other two
        ' arrays, it has no grain-count entry, so an index taken from one array does not carry
        ' over to another.
        txtBSbunrui(0) = Format(fncNullDataD(mRs4.Fields("整粒重比").Value, "0.0"), "#0.0")
        txtBSbunrui(1) = Format(fncNullDataD(mRs4.Fields("整粒粒比").Value, "0.0"), "#0.0")
        txtBSbunrui(2) = Format(fncNullDataL(mRs4.Fields("整粒").Value, "0"), "#,##0")
        txtBSbunrui(3) = Format(fncNullDataD(mRs4.Fields("乳白粒重比").Value, "0.0"), "#0.0")
        txtBSbunrui(4) = Format(fncNullDataD(mRs4.Fields("乳白粒粒比").Value, "0.0"), "#0.0")
        txtBSbunrui(5) = Format(fncNullDataL(mRs4.Fields("乳白粒").Value, "0"), "#,##0")
        txtBSbunrui(6) = Format(fncNullDataD(mRs4.Fields("基部未熟粒重比").Value, "0.0"), "#0.0")
        txtBSbunrui(7) = Format(fncNullDataD(mRs4.Fields("基部未熟粒粒比").Value, "0.0"), "#0.0")
        txtBSbunrui(8) = Format(fncNullDataL(mRs4.Fields("基部未熟粒").Value, "0"), "#,##0")
        txtBSbunrui(9) = Format(fncNullDataD(mRs4.Fields("腹白未熟粒重比").Value, "0.0"), "#0.0")
        txtBSbunrui(10) = Format(fncNullDataD(mRs4.Fields("腹白未熟粒粒比").Value, "0.0"), "#0.0")
        txtBSbunrui(11) = Format(fncNullDataL(mRs4.Fields("腹白未熟粒").Value, "0"), "#,##0")
        txtBSbunrui(12) = Format(fncNullDataD(mRs4.Fields("青未熟粒重比").Value, "0.0"), "#0.0")
        txtBSbunrui(13) = Format(fncNullDataD(mRs4.Fields("青未熟粒粒比").Value, "0.0"), "#0.0")
        txtBSbunrui(14) = Format(fncNullDataL(mRs4.Fields("青未熟粒").Value, "0"), "#,##0")
        txtBSbunrui(15) = Format(fncNullDataD(mRs4.Fields("その他未熟粒重比").Value, "0.0"), "#0.0")
        txtBSbunrui(16) = Format(fncNullDataD(mRs4.Fields("その他未熟粒粒比").Value, "0.0"), "#0.0")
        txtBSbunrui(17) = Format(fncNullDataL(mRs4.Fields("その他未熟粒").Value, "0"), "#,##0")
        txtBSbunrui(18) = Format(fncNullDataD(mRs4.Fields("砕粒重比").Value, "0.0"), "#0.0")
        txtBSbunrui(19) = Format(fncNullDataD(mRs4.Fields("砕粒粒比").Value, "0.0"), "#0.0")
        txtBSbunrui(20) = Format(fncNullDataL(mRs4.Fields("砕粒").Value, "0"), "#,##0")
        txtBSbunrui(21) = Format(fncNullDataD(mRs4.Fields("胴割粒重比").Value, "0.0"), "#0.0")
        txtBSbunrui(22) = Format(fncNullDataD(mRs4.Fields("胴割粒粒比").Value, "0.0"), "#0.0")
        txtBSbunrui(23) = Format(fncNullDataL(mRs4.Fields("胴割粒").Value, "0"), "#,##0")
        txtBSbunrui(24) = Format(fncNullDataD(mRs4.Fields("発芽粒重比").Value, "0.0"), "#0.0")
        txtBSbunrui(25) = Format(fncNullDataD(mRs4.Fields("発芽粒粒比").Value, "0.0"), "#0.0")
        txtBSbunrui(26) = Format(fncNullDataL(mRs4.Fields("発芽粒").Value, "0"), "#,##0")
        txtBSbunrui(27) = Format(fncNullDataD(mRs4.Fields("芽くされ粒重比").Value, "0.0"), "#0.0")
        txtBSbunrui(28) = Format(fncNullDataD(mRs4.Fields("芽くされ粒粒比").Value, "0.0"), "#0.0")
        txtBSbunrui(29) = Format(fncNullDataL(mRs4.Fields("芽くされ粒").Value, "0"), "#,##0")
        txtBSbunrui(30) = Format(fncNullDataD(mRs4.Fields("茶米重比").Value, "0.0"), "#0.0")
        txtBSbunrui(31) = Format(fncNullDataD(mRs4.Fields("茶米粒比").Value, "0.0"), "#0.0")
        txtBSbunrui(32) = Format(fncNullDataL(mRs4.Fields("茶米").Value, "0"), "#,##0")
        txtBSbunrui(33) = Format(fncNullDataD(mRs4.Fields("斑点粒重比").Value, "0.0"), "#0.0")
        txtBSbunrui(34) = Format(fncNullDataD(mRs4.Fields("斑点粒粒比").Value, "0.0"), "#0.0")
        txtBSbunrui(35) = Format(fncNullDataL(mRs4.Fields("斑点粒").Value, "0"), "#,##0")
        txtBSbunrui(36) = Format(fncNullDataD(mRs4.Fields("虫害粒重比").Value, "0.0"), "#0.0")
        txtBSbunrui(37) = Format(fncNullDataD(mRs4.Fields("虫害粒粒比").Value, "0.0"), "#0.0")
        txtBSbunrui(38) = Format(fncNullDataL(mRs4.Fields("虫害粒").Value, "0"), "#,##0")
        txtBSbunrui(39) = Format(fncNullDataD(mRs4.Fields("病害粒重比").Value, "0.0"), "#0.0")
        txtBSbunrui(40) = Format(fncNullDataD(mRs4.Fields("病害粒粒比").Value, "0.0"), "#0.0")
        txtBSbunrui(41) = Format(fncNullDataL(mRs4.Fields("病害粒").Value, "0"), "#,##0")
        txtBSbunrui(42) = Format(fncNullDataD(mRs4.Fields("奇形粒重比").Value, "0.0"), "#0.0")
        txtBSbunrui(43) = Format(fncNullDataD(mRs4.Fields("奇形粒粒比").Value, "0.0"), "#0.0")
        txtBSbunrui(44) = Format(fncNullDataL(mRs4.Fields("奇形粒").Value, "0"), "#,##0")
        txtBSbunrui(45) = Format(fncNullDataD(mRs4.Fields("その他被害粒重比").Value, "0.0"), "#0.0")
        txtBSbunrui(46) = Format(fncNullDataD(mRs4.Fields("その他被害粒粒比").Value, "0.0"), "#0.0")
        txtBSbunrui(47) = Format(fncNullDataL(mRs4.Fields("その他被害粒").Value, "0"), "#,##0")
        txtBSbunrui(48) = Format(fncNullDataD(mRs4.Fields("青死米重比").Value, "0.0"), "#0.0")
        txtBSbunrui(49) = Format(fncNullDataD(mRs4.Fields("青死米粒比").Value, "0.0"), "#0.0")
        txtBSbunrui(50) = Format(fncNullDataL(mRs4.Fields("青死米").Value, "0"), "#,##0")
        txtBSbunrui(51) = Format(fncNullDataD(mRs4.Fields("白死米重比").Value, "0.0"), "#0.0")
        txtBSbunrui(52) = Format(fncNullDataD(mRs4.Fields("白死米粒比").Value, "0.0"), "#0.0")
        txtBSbunrui(53) = Format(fncNullDataL(mRs4.Fields("白死米").Value, "0"), "#,##0")
        txtBSbunrui(54) = Format(fncNullDataD(mRs4.Fields("全面着色粒重比").Value, "0.0"), "#0.0")
        txtBSbunrui(55) = Format(fncNullDataD(mRs4.Fields("全面着色粒粒比").Value, "0.0"), "#0.0")
        txtBSbunrui(56) = Format(fncNullDataL(mRs4.Fields("全面着色粒").Value, "0"), "#,##0")
        txtBSbunrui(57) = Format(fncNullDataD(mRs4.Fields("部分着色粒重比").Value, "0.0"), "#0.0")
        txtBSbunrui(58) = Format(fncNullDataD(mRs4.Fields("部分着色粒粒比").Value, "0.0"), "#0.0")
        txtBSbunrui(59) = Format(fncNullDataL(mRs4.Fields("部分着色粒").Value, "0"), "#,##0")
        txtBSbunrui(60) = Format(fncNullDataD(mRs4.Fields("赤米重比").Value, "0.0"), "#0.0")
        txtBSbunrui(61) = Format(fncNullDataD(mRs4.Fields("赤米粒比").Value, "0.0"), "#0.0")
        txtBSbunrui(62) = Format(fncNullDataL(mRs4.Fields("赤米").Value, "0"), "#,##0")
        txtBSbunrui(63) = Format(fncNullDataD(mRs4.Fields("千粒重").Value, "0.0"), "#0.0")

        '食味関連追加'20170314追加
        txtS測定No = fncNullString(mRs4.Fields("食味測定受付番号").Value, "")
        ' The taste-test date is formatted as yyyy/MM/dd and stored as text. It gets no IsDate
        ' check, unlike the receipt date, because it goes into a variable rather than a date
        ' picker.
        txtS測定日付 = fncNullDateS(mRs4.Fields("食味値測定日").Value, "yyyy/MM/dd", "")
        txtSyokumiti = fncNullString(mRs4.Fields("食味値").Value, "")

        ' Amylose, protein, fatty acid and moisture are shown with one decimal place. The fallback
        ' is "0.0", so for example 6.84 shows as "6.8".
        txtAmirosu = Format(fncNullDataD(mRs4.Fields("アミロース").Value, "0.0"), "0.0")
        txtTanpaku = Format(fncNullDataD(mRs4.Fields("タンパク質").Value, "0.0"), "0.0")
        txtSibousando = Format(fncNullDataD(mRs4.Fields("脂肪酸度").Value, "0.0"), "0.0")
        txtSuibun = Format(fncNullDataD(mRs4.Fields("水分").Value, "0.0"), "0.0")
        txtDWA = fncNullString(mRs4.Fields("DWA区分").Value, "")

        ' Refresh repaints each frame and panel at once. Me.Update then handles any pending paint
        ' for the form, so the new values are drawn before the method returns rather than when the
        ' message loop next runs.
        Me.Frame_玄米小分類.Refresh()
        Me.Frame_玄米中分類.Refresh()
        Me.Frame_玄米大分類.Refresh()
        Me.Panel_玄米小分類.Refresh()
        Me.Update()


    End Sub

End Class
