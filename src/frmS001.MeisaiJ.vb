' Copies the current row of the shared recordset mRs104 into the sample-detail controls of
' frmS001, so whichever routine positions mRs104 must do so before calling dspMeisaiJ. Header
' fields fill text boxes, date pickers and form-level code fields. Flag fields, plus one
' file-existence test, choose which indicator image each picMode box shows. Measurement fields
' fill three grid arrays and the taste items. The frames and the form are then repainted at once.
Option Strict Off
Option Explicit On
Partial Public Class frmS001
	Inherits System.Windows.Forms.Form
	
	'==============================================================================
	'   機能：　データ入力項目部設定（受信項目でソートされたレコードセットより判定し、対象サンプルデータを表示）
	'
	'   引数：　なし
	'
	'   戻値：　なし
	'==============================================================================
	Public Sub dspMeisaiJ()
		
		' Only a second reference to mRs104. The method never moves the cursor, so every field
		' read comes from the row already selected.
		Dim rs As ADODB.Recordset
		Dim strWork10102 As String
		Dim strWork00101 As String
		
		rs = mRs104
		' These two fields are read with no null handling, so the row must carry both. Their text
		' is later passed to Integer.Parse for the image-path lookup, so it must also be numeric.
		strWork10102 = rs.Fields ("TDJ_Main.ソフトNo").Value
		strWork00101 = rs.Fields ("TDJ_Main.サンプルNo").Value
		lblSoftNo.Text = strWork10102
		txtSampleno.Text = strWork00101
		
		' 受付番号とコード
		Call fnc_UketukeTextSet(fncNullString((rs.Fields ("受付番号").Value), ""))
		txtUketukecd.Text = fncNullString((rs.Fields ("受付コード").Value), "")
		
		' 測定日付設定
		Call fnc_SokuteiDateTextSet(fncNullDateS((rs.Fields ("測定日付").Value), "yyyy/MM/dd", ""))
		
		' 受付日付設定
		If IsDate(fncNullDateS((rs.Fields ("受付日付").Value), "yyyy/MM/dd", "")) Then
			' The helper is called again here because the IsDate test above only checks the text.
			' CDate runs only when that text is a valid date, and anything else clears the picker
			' instead of throwing.
			txtUketukedate.Value = CDate(fncNullDateS((rs.Fields ("受付日付").Value), "yyyy/MM/dd", ""))
		Else
			txtUketukedate.Clear()
		End If
		
		txtNensan_0.Text = fncNullString((rs.Fields ("年産").Value), "")
		txtLotNo_0.Text = fncNullString((rs.Fields ("ロットNo").Value), "")
		
		'品位、品種保存（後で使用する）
		lngHini2 = CInt(fncNullDataL((rs.Fields ("品位コード").Value), "0"))
		lngHinsyu2 = CInt(fncNullDataL((rs.Fields ("品種コード").Value), "0"))
		'自由日付保存
		If IsDBNull(rs.Fields ("自由日付").Value) = False Then
			' The explicit DBNull test is needed because the raw field value is assigned to the
			' picker. An empty value clears the picker, so no date from the previous sample stays
			' on screen.
			txtFreeDate_0.Value = rs.Fields ("自由日付").Value
		Else
			txtFreeDate_0.Clear()
		End If
		' 自由項目１
		txtFSyousuu1_0.Text = Format(fncNullDataD((rs.Fields ("自由項目小数点１").Value), "0.0"), "0.00")
		' 自由項目２
		txtFSyousuu2_0.Text = Format(fncNullDataD((rs.Fields ("自由項目小数点２").Value), "0.0"), "0.00")
		
		'自由項目コード設定
		lngJiyuucode21 = rs.Fields ("自由項目１コード").Value
		lngJiyuucode22 = rs.Fields ("自由項目２コード").Value
		lngJiyuucode23 = rs.Fields ("自由項目３コード").Value
		strJiyuucode24 = fncNullString((rs.Fields ("自由項目４コード").Value), " ")
		
		'自由項目コード
		txtKoumoku1_0.Text = rs.Fields ("自由項目１コード").Value
		txtKoumoku2_0.Text = rs.Fields ("自由項目２コード").Value
		txtKoumoku3_0.Text = rs.Fields ("自由項目３コード").Value
		txtKoumoku4_0.Text = fncNullString((rs.Fields ("自由項目４コード").Value), " ")
		
		'メモ
		txtMemo.Text = fncNullString((rs.Fields ("メモ").Value), "")
		
		' 受信された項目の表部分に○を設定
		If rs.Fields ("受信項目表反射").Value Then
			' 表の表示
			picMode_0.BackgroundImage = picOmote_0.Image
		Else
			' 裏の表示
			picMode_0.BackgroundImage = picOmote_1.Image
		End If
		
		' 受信された項目の表２部分に○を設定
		If rs.Fields ("受信項目表透過").Value Then
			' 表の表示
			picMode_1.BackgroundImage = picOmote2_0.Image
		Else
			' 裏の表示
			picMode_1.BackgroundImage = picOmote2_1.Image
		End If
		
		' 受信された項目の胴割部分に○を設定
		If rs.Fields ("受信項目表胴割").Value Then
			' 胴ありの表示
			picMode_2.BackgroundImage = picDoukatu_0.Image
		Else
			' 胴無しの表示
			picMode_2.BackgroundImage = picDoukatu_1.Image
		End If
		
		' 受信された項目の厚み部分に○を設定
		If rs.Fields ("受信項目厚み").Value Then
			' 厚みありのイメージ
			picMode_3.BackgroundImage = picAtumi_0.Image
		Else
			' 厚み無しのイメージ
			picMode_3.BackgroundImage = picAtumi_1.Image
		End If
		
		' 2006/12/22 追加
		' 受信された項目の裏面部分に○を設定
		If System.IO.File.Exists(GetGazouPath(Integer.Parse(strWork10102), Integer.Parse(strWork00101), 2, 5)) = True Then
			' 裏面ありのイメージ
			picMode_4.BackgroundImage = picUra_0.Image
		Else
			' 裏面無しのイメージ
			picMode_4.BackgroundImage = picUra_1.Image
		End If
		
		' 外観品質（大粒）
		txtJDbunrui(0) = Format(fncNullDataD((rs.Fields ("大整粒重比").Value), "0.0"), "#0.0")
		txtJDbunrui(1) = Format(fncNullDataD((rs.Fields ("大整粒比").Value), "0.0"), "#0.0")
		txtJDbunrui(2) = Format(fncNullDataL((rs.Fields ("大整粒").Value), "0"), "#,##0")
		txtJDbunrui(3) = Format(fncNullDataD((rs.Fields ("心白整粒重比").Value), "0.0"), "#0.0")
		txtJDbunrui(4) = Format(fncNullDataD((rs.Fields ("心白整粒比").Value), "0.0"), "#0.0")
		txtJDbunrui(5) = Format(fncNullDataL((rs.Fields ("心白整粒").Value), "0"), "#,##0")
		txtJDbunrui(6) = Format(fncNullDataD((rs.Fields ("無心白整粒重比").Value), "0.0"), "#0.0")
		txtJDbunrui(7) = Format(fncNullDataD((rs.Fields ("無心白整粒比").Value), "0.0"), "#0.0")
		txtJDbunrui(8) = Format(fncNullDataL((rs.Fields ("無心白整粒").Value), "0"), "#,##0")
		' The guard keeps the division below from running when the denominator is zero or absent,
		' and leaves the cell blank instead.
		If (fncNullDataD((rs.Fields ("大整粒").Value), "0.0")) > 0 Then
			' Gives 心白整粒 as a percentage of 大整粒, rounded to one decimal. Decimal.Round rounds
			' halves to even, so 49 / 400 = 12.25 % shows "12.2", while 45 / 180 shows "25.0".
			txtJDbunrui(9) = Format(Decimal.Round(((CDec(fncNullDataD((rs.Fields ("心白整粒").Value), "0.0")) / CDec(fncNullDataD((rs.Fields ("大整粒").Value), "0.0"))) * 100), 1), "#0.0")
		Else
			txtJDbunrui(9) = ""
		End If
		' Slots 10 and 11 are always blanked, so no value from a previously shown sample remains
		' in them.
		txtJDbunrui(10) = ""
		txtJDbunrui(11) = ""
		txtJDbunrui(12) = Format(fncNullDataD((rs.Fields ("大胴割粒重比").Value), "0.0"), "#0.0")
		txtJDbunrui(13) = Format(fncNullDataD((rs.Fields ("大胴割粒比").Value), "0.0"), "#0.0")
		txtJDbunrui(14) = Format(fncNullDataL((rs.Fields ("大胴割粒").Value), "0"), "#,##0")
		txtJDbunrui(15) = Format(fncNullDataD((rs.Fields ("大その他重比").Value), "0.0"), "#0.0")
		txtJDbunrui(16) = Format(fncNullDataD((rs.Fields ("大その他比").Value), "0.0"), "#0.0")
		txtJDbunrui(17) = Format(fncNullDataL((rs.Fields ("大その他").Value), "0"), "#,##0")
		txtJDbunrui(18) = Format(fncNullDataD((rs.Fields ("千粒重").Value), "0.0"), "#0.0")
		' 測定粒数 goes through the decimal helper here but through fncNullDataL in the other two
		' grids. The "#,##0" format drops any fraction either way.
		txtJDbunrui(19) = Format(fncNullDataD((rs.Fields ("測定粒数").Value), "0.0"), "#,##0")
		
		' 外観品質（中粒以下）
		txtJTbunrui(0) = Format(fncNullDataD((rs.Fields ("中整粒重比").Value), "0.0"), "#0.0")
		txtJTbunrui(1) = Format(fncNullDataD((rs.Fields ("中整粒比").Value), "0.0"), "#0.0")
		txtJTbunrui(2) = Format(fncNullDataL((rs.Fields ("中整粒").Value), "0"), "#,##0")
		txtJTbunrui(3) = Format(fncNullDataD((rs.Fields ("心白整粒重比").Value), "0.0"), "#0.0")
		txtJTbunrui(4) = Format(fncNullDataD((rs.Fields ("心白整粒比").Value), "0.0"), "#0.0")
		txtJTbunrui(5) = Format(fncNullDataL((rs.Fields ("心白整粒").Value), "0"), "#,##0")
		txtJTbunrui(6) = Format(fncNullDataD((rs.Fields ("無心白整粒重比").Value), "0.0"), "#0.0")
		txtJTbunrui(7) = Format(fncNullDataD((rs.Fields ("無心白整粒比").Value), "0.0"), "#0.0")
		txtJTbunrui(8) = Format(fncNullDataL((rs.Fields ("無心白整粒").Value), "0"), "#,##0")
		' Uses the same 大整粒 denominator as the large-grain grid. Slot 9 of both grids therefore
		' always shows the same percentage.
		If (fncNullDataD((rs.Fields ("大整粒").Value), "0.0")) > 0 Then
			txtJTbunrui(9) = Format(Decimal.Round(((CDec(fncNullDataD((rs.Fields ("心白整粒").Value), "0.0")) / CDec(fncNullDataD((rs.Fields ("大整粒").Value), "0.0"))) * 100), 1), "#0.0")
		Else
			txtJTbunrui(9) = ""
		End If
		txtJTbunrui(10) = ""
		txtJTbunrui(11) = ""
		txtJTbunrui(12) = Format(fncNullDataD((rs.Fields ("中未熟粒重比").Value), "0.0"), "#0.0")
		txtJTbunrui(13) = Format(fncNullDataD((rs.Fields ("中未熟粒比").Value), "0.0"), "#0.0")
		txtJTbunrui(14) = Format(fncNullDataL((rs.Fields ("中未熟粒").Value), "0"), "#,##0")
		txtJTbunrui(15) = Format(fncNullDataD((rs.Fields ("中被害粒重比").Value), "0.0"), "#0.0")
		txtJTbunrui(16) = Format(fncNullDataD((rs.Fields ("中被害粒比").Value), "0.0"), "#0.0")
		txtJTbunrui(17) = Format(fncNullDataL((rs.Fields ("中被害粒").Value), "0"), "#,##0")
		txtJTbunrui(18) = Format(fncNullDataD((rs.Fields ("中死米重比").Value), "0.0"), "#0.0")
		txtJTbunrui(19) = Format(fncNullDataD((rs.Fields ("中死米比").Value), "0.0"), "#0.0")
		txtJTbunrui(20) = Format(fncNullDataL((rs.Fields ("中死米").Value), "0"), "#,##0")
		txtJTbunrui(21) = Format(fncNullDataD((rs.Fields ("中着色粒重比").Value), "0.0"), "#0.0")
		txtJTbunrui(22) = Format(fncNullDataD((rs.Fields ("中着色粒比").Value), "0.0"), "#0.0")
		txtJTbunrui(23) = Format(fncNullDataL((rs.Fields ("中着色粒").Value), "0"), "#,##0")
		txtJTbunrui(24) = Format(fncNullDataD((rs.Fields ("中胴割粒重比").Value), "0.0"), "#0.0")
		txtJTbunrui(25) = Format(fncNullDataD((rs.Fields ("中胴割粒比").Value), "0.0"), "#0.0")
		txtJTbunrui(26) = Format(fncNullDataL((rs.Fields ("中胴割粒").Value), "0"), "#,##0")
		txtJTbunrui(27) = Format(fncNullDataD((rs.Fields ("千粒重").Value), "0.0"), "#0.0")
		txtJTbunrui(28) = Format(fncNullDataL((rs.Fields ("測定粒数").Value), "0"), "#,##0")
		
		' 外観品質（灰／上受）
		txtJSbunrui(0) = Format(fncNullDataD((rs.Fields ("心白整粒重比").Value), "0.0"), "#0.0")
		txtJSbunrui(1) = Format(fncNullDataD((rs.Fields ("心白整粒比").Value), "0.0"), "#0.0")
		txtJSbunrui(2) = Format(fncNullDataL((rs.Fields ("心白整粒").Value), "0"), "#,##0")
		txtJSbunrui(3) = Format(fncNullDataD((rs.Fields ("無心白整粒重比").Value), "0.0"), "#0.0")
		txtJSbunrui(4) = Format(fncNullDataD((rs.Fields ("無心白整粒比").Value), "0.0"), "#0.0")
		txtJSbunrui(5) = Format(fncNullDataL((rs.Fields ("無心白整粒").Value), "0"), "#,##0")
		If (fncNullDataD((rs.Fields ("大整粒").Value), "0.0")) > 0 Then
			' Same percentage and round-half-to-even result as the large-grain slot 9, again based
			' on 大整粒.
			txtJSbunrui(6) = Format(Decimal.Round(((CDec(fncNullDataD((rs.Fields ("心白整粒").Value), "0.0")) / CDec(fncNullDataD((rs.Fields ("大整粒").Value), "0.0"))) * 100), 1), "#0.0")
		Else
			txtJSbunrui(6) = ""
		End If
		txtJSbunrui(7) = ""
		txtJSbunrui(8) = ""
		txtJSbunrui(9) = Format(fncNullDataD((rs.Fields ("青未熟粒重比").Value), "0.0"), "#0.0")
		txtJSbunrui(10) = Format(fncNullDataD((rs.Fields ("青未熟粒比").Value), "0.0"), "#0.0")
		txtJSbunrui(11) = Format(fncNullDataL((rs.Fields ("青未熟粒").Value), "0"), "#,##0")
		txtJSbunrui(12) = Format(fncNullDataD((rs.Fields ("心白その他未熟粒重比").Value), "0.0"), "#0.0")
		txtJSbunrui(13) = Format(fncNullDataD((rs.Fields ("心白その他未熟粒比").Value), "0.0"), "#0.0")
		txtJSbunrui(14) = Format(fncNullDataL((rs.Fields ("心白その他未熟粒").Value), "0"), "#,##0")
		txtJSbunrui(15) = Format(fncNullDataD((rs.Fields ("無心白その他未熟粒重比").Value), "0.0"), "#0.0")
		txtJSbunrui(16) = Format(fncNullDataD((rs.Fields ("無心白その他未熟粒比").Value), "0.0"), "#0.0")
		txtJSbunrui(17) = Format(fncNullDataL((rs.Fields ("無心白その他未熟粒").Value), "0"), "#,##0")
		txtJSbunrui(18) = Format(fncNullDataD((rs.Fields ("砕粒重比").Value), "0.0"), "#0.0")
		txtJSbunrui(19) = Format(fncNullDataD((rs.Fields ("砕粒比").Value), "0.0"), "#0.0")
		txtJSbunrui(20) = Format(fncNullDataL((rs.Fields ("砕粒").Value), "0"), "#,##0")
		txtJSbunrui(21) = Format(fncNullDataD((rs.Fields ("胴割粒重比").Value), "0.0"), "#0.0")
		txtJSbunrui(22) = Format(fncNullDataD((rs.Fields ("胴割粒比").Value), "0.0"), "#0.0")
		txtJSbunrui(23) = Format(fncNullDataL((rs.Fields ("胴割粒").Value), "0"), "#,##0")
		txtJSbunrui(24) = Format(fncNullDataD((rs.Fields ("発芽粒重比").Value), "0.0"), "#0.0")
		txtJSbunrui(25) = Format(fncNullDataD((rs.Fields ("発芽粒比").Value), "0.0"), "#0.0")
		txtJSbunrui(26) = Format(fncNullDataL((rs.Fields ("発芽粒").Value), "0"), "#,##0")
		txtJSbunrui(27) = Format(fncNullDataD((rs.Fields ("芽くされ粒重比").Value), "0.0"), "#0.0")
		txtJSbunrui(28) = Format(fncNullDataD((rs.Fields ("芽くされ粒比").Value), "0.0"), "#0.0")
		txtJSbunrui(29) = Format(fncNullDataL((rs.Fields ("芽くされ粒").Value), "0"), "#,##0")
		txtJSbunrui(30) = Format(fncNullDataD((rs.Fields ("茶米重比").Value), "0.0"), "#0.0")
		txtJSbunrui(31) = Format(fncNullDataD((rs.Fields ("茶米比").Value), "0.0"), "#0.0")
		txtJSbunrui(32) = Format(fncNullDataL((rs.Fields ("茶米").Value), "0"), "#,##0")
		txtJSbunrui(33) = Format(fncNullDataD((rs.Fields ("斑点粒重比").Value), "0.0"), "#0.0")
		txtJSbunrui(34) = Format(fncNullDataD((rs.Fields ("斑点粒比").Value), "0.0"), "#0.0")
		txtJSbunrui(35) = Format(fncNullDataL((rs.Fields ("斑点粒").Value), "0"), "#,##0")
		txtJSbunrui(36) = Format(fncNullDataD((rs.Fields ("虫害粒重比").Value), "0.0"), "#0.0")
		txtJSbunrui(37) = Format(fncNullDataD((rs.Fields ("虫害粒比").Value), "0.0"), "#0.0")
		txtJSbunrui(38) = Format(fncNullDataL((rs.Fields ("虫害粒").Value), "0"), "#,##0")
		txtJSbunrui(39) = Format(fncNullDataD((rs.Fields ("病害粒重比").Value), "0.0"), "#0.0")
		txtJSbunrui(40) = Format(fncNullDataD((rs.Fields ("病害粒比").Value), "0.0"), "#0.0")
		txtJSbunrui(41) = Format(fncNullDataL((rs.Fields ("病害粒").Value), "0"), "#,##0")
		txtJSbunrui(42) = Format(fncNullDataD((rs.Fields ("奇形粒重比").Value), "0.0"), "#0.0")
		txtJSbunrui(43) = Format(fncNullDataD((rs.Fields ("奇形粒比").Value), "0.0"), "#0.0")
		txtJSbunrui(44) = Format(fncNullDataL((rs.Fields ("奇形粒").Value), "0"), "#,##0")
		txtJSbunrui(45) = Format(fncNullDataD((rs.Fields ("その他被害粒重比").Value), "0.0"), "#0.0")
		txtJSbunrui(46) = Format(fncNullDataD((rs.Fields ("その他被害粒比").Value), "0.0"), "#0.0")
		txtJSbunrui(47) = Format(fncNullDataL((rs.Fields ("その他被害粒").Value), "0"), "#,##0")
		txtJSbunrui(48) = Format(fncNullDataD((rs.Fields ("青死米重比").Value), "0.0"), "#0.0")
		txtJSbunrui(49) = Format(fncNullDataD((rs.Fields ("青死米比").Value), "0.0"), "#0.0")
		txtJSbunrui(50) = Format(fncNullDataL((rs.Fields ("青死米").Value), "0"), "#,##0")

		' The triples continue in the same order up to slot 62. Slot 63 then holds the grain count
		' and slot 64 the 千粒重, the reverse of the order used in the medium-grain grid.
		txtJSbunrui(51) = Format(fncNullDataD((rs.Fields ("白死米重比").Value), "0.0"), "#0.0")
		txtJSbunrui(52) = Format(fncNullDataD((rs.Fields ("白死米比").Value), "0.0"), "#0.0")
		txtJSbunrui(53) = Format(fncNullDataL((rs.Fields ("白死米").Value), "0"), "#,##0")
		txtJSbunrui(54) = Format(fncNullDataD((rs.Fields ("全面着色粒重比").Value), "0.0"), "#0.0")
		txtJSbunrui(55) = Format(fncNullDataD((rs.Fields ("全面着色粒比").Value), "0.0"), "#0.0")
		txtJSbunrui(56) = Format(fncNullDataL((rs.Fields ("全面着色粒").Value), "0"), "#,##0")
		txtJSbunrui(57) = Format(fncNullDataD((rs.Fields ("部分着色粒重比").Value), "0.0"), "#0.0")
		txtJSbunrui(58) = Format(fncNullDataD((rs.Fields ("部分着色粒比").Value), "0.0"), "#0.0")
		txtJSbunrui(59) = Format(fncNullDataL((rs.Fields ("部分着色粒").Value), "0"), "#,##0")
		txtJSbunrui(60) = Format(fncNullDataD((rs.Fields ("赤米重比").Value), "0.0"), "#0.0")
		txtJSbunrui(61) = Format(fncNullDataD((rs.Fields ("赤米比").Value), "0.0"), "#0.0")
		txtJSbunrui(62) = Format(fncNullDataL((rs.Fields ("赤米").Value), "0"), "#,##0")
		txtJSbunrui(63) = Format(fncNullDataL((rs.Fields ("測定粒数").Value), "0"), "#,##0")
		txtJSbunrui(64) = Format(fncNullDataD((rs.Fields ("千粒重").Value), "0.0"), "#0.0")
		
		' 食味項目
		txtS測定No = fncNullString((rs.Fields ("食味測定受付番号").Value), "")
		txtS測定日付 = fncNullDateS((rs.Fields ("食味値測定日").Value), "yyyy/MM/dd", "")
		txtSyokumiti = fncNullString((rs.Fields ("食味値").Value), "")
		txtAmirosu = Format(fncNullDataD((rs.Fields ("アミロース").Value), "0.0"), "0.0")
		txtTanpaku = Format(fncNullDataD((rs.Fields ("タンパク質").Value), "0.0"), "0.0")
		txtSibousando = Format(fncNullDataD((rs.Fields ("脂肪酸度").Value), "0.0"), "0.0")
		txtSuibun = Format(fncNullDataD((rs.Fields ("水分").Value), "0.0"), "0.0")
		txtDWA = fncNullString((rs.Fields ("DWA区分").Value), "")
		
		' Refresh invalidates each container and repaints it at once. The new values then appear
		' before the method returns rather than at the next pass of the message loop.
		Me.Frame_醸造小分類.Refresh()
		Me.Frame_醸造中分類.Refresh()
		Me.Frame_醸造大分類.Refresh()
		Me.Panel_醸造小分類.Refresh()
		
		' Processes any paint requests still pending on the form itself, after the four explicit
		' refreshes above.
		Call Me.Update()
		
		' Clears only the local reference. mRs104 still holds the recordset and stays on the same
		' row.
		rs = Nothing
	End Sub
End Class
