' Fills the detail screen's controls from the current row of the recordset mRs2, which must
' already be positioned on a record before this runs. It covers the sample identity, dates, lot
' and free items, four flag-driven indicator images plus one image chosen by whether a file
' exists, and the milled-rice classification results in three text arrays (txtWDbunrui,
' txtWTbunrui, txtWSbunrui). It ends with the taste-measurement values. Most fields go through the
' fncNull* helpers, so a null shows as an empty box or a zero string. The quality, variety and
' free-item codes are also copied into form-level fields as a side effect.
Option Strict Off
Option Explicit On

Imports ADODB

Partial Public Class frmS001
    Inherits System.Windows.Forms.Form

#Region "メソッド"
    ''' <summary>
    '''     画面描画メソッド</summary>
    ''' <remarks>
    ''' </remarks>
    ''' <history>
    '''     2020/05/08 Null / "" 対応可
    ''' </history>
    Public Sub dspMeisaiW()
        ' The soft and sample numbers stay as strings because they are both shown on screen and
        ' later parsed to build the inspection image path.
        Dim wSoftNo, wSampleNo, wStr As String

        '初期判定用
        wSoftNo = CStr(mRs2.Fields("TDW_Main.ソフトNo").Value)
        ' Unlike most fields, these two are converted with CStr and have no null fallback, so the
        ' row must hold values here; they must also be integer text for the later Integer.Parse
        ' calls.
        wSampleNo = CStr(mRs2.Fields("TDW_Main.サンプルNo").Value)

        lblSoftNo.Text = wSoftNo
        txtSampleno.Text = wSampleNo
        '受付No.
        fnc_UketukeTextSet(fncNullString(mRs2.Fields("受付番号").Value, ""))

        txtUketukecd.Text = fncNullString((mRs2.Fields("受付コード").Value), "")

        '測定日
        fnc_SokuteiDateTextSet(fncNullDateS((mRs2.Fields("測定日付").Value), "yyyy/MM/dd", ""))

        '受付日付
        If IsDate(fncNullDateS((mRs2.Fields("受付日付").Value), "yyyy/MM/dd", "")) Then
            ' The check passes only when the formatted string is a real date. A null field formats
            ' to "", fails IsDate and goes to Clear, so the control never receives DBNull. The
            ' assignment itself uses the raw field value, not the formatted string.
            txtUketukedate.Value = mRs2.Fields("受付日付").Value
        Else
            txtUketukedate.Clear()
        End If

        '年産/ロットNo.
        txtNensan_0.Text = fncNullString((mRs2.Fields("年産").Value), "")
        txtLotNo_0.Text = fncNullString((mRs2.Fields("ロットNo").Value), "")

        '現在の品位・品種コードを取得 1999.11.02
        lngHini2 = mRs2.Fields("品位コード").Value
        ' The quality and variety codes are read straight from the fields with no null fallback
        ' and are kept in form-level fields as well as used here.
        lngHinsyu2 = mRs2.Fields("品種コード").Value

        '自由項目
        If IsDBNull(mRs2.Fields("自由日付").Value) Then
            txtFreeDate_0.Clear()
        Else
            ' A null free date clears the control instead of assigning DBNull to it.
            txtFreeDate_0.Value = mRs2.Fields("自由日付").Value
        End If

        '自由項目も小数点を表示するために ReF 1999.11.02
        txtFSyousuu1_0.Text = Format(fncNullDataD(mRs2.Fields("自由項目小数点１").Value, "0.0"), "0.00")
        ' The null fallback is "0.0", and the "0.00" format gives two decimals: 1.5 shows as
        ' "1.50" and null shows as "0.00".
        txtFSyousuu2_0.Text = Format(fncNullDataD(mRs2.Fields("自由項目小数点２").Value, "0.0"), "0.00")

        '各自由項目のコードを取得 1999.11.22
        lngJiyuucode21 = mRs2.Fields("自由項目１コード").Value
        lngJiyuucode22 = mRs2.Fields("自由項目２コード").Value
        lngJiyuucode23 = mRs2.Fields("自由項目３コード").Value
        ' Free items 1 to 3 are taken as raw values, while item 4 goes through fncNullString, so
        ' only item 4 turns a null into "".
        strJiyuucode24 = fncNullString((mRs2.Fields("自由項目４コード").Value), "")

        ' The same codes are also displayed; with Option Strict Off, the field value is converted
        ' to text implicitly.
        txtKoumoku1_0.Text = mRs2.Fields("自由項目１コード").Value
        txtKoumoku2_0.Text = mRs2.Fields("自由項目２コード").Value
        txtKoumoku3_0.Text = mRs2.Fields("自由項目３コード").Value
        txtKoumoku4_0.Text = fncNullString((mRs2.Fields("自由項目４コード").Value), "")

        '備考
        txtMemo.Text = fncNullString((mRs2.Fields("メモ").Value), "")

        '表面反射
        If CBool(mRs2.Fields("受信項目表反射").Value) Then
            ' Each indicator works the same way: a true flag selects the image ending in _0 and a
            ' false one selects the image ending in _1.
            picMode_0.BackgroundImage = picOmote_0.Image
        Else
            picMode_0.BackgroundImage = picOmote_1.Image
        End If
        '表面透過
        If CBool(mRs2.Fields("受信項目表透過").Value) Then
            picMode_1.BackgroundImage = picOmote2_0.Image
        Else
            picMode_1.BackgroundImage = picOmote2_1.Image
        End If
        '胴割
        If CBool(mRs2.Fields("受信項目表胴割").Value) Then
            picMode_2.BackgroundImage = picDoukatu_0.Image
        Else
            picMode_2.BackgroundImage = picDoukatu_1.Image
        End If
        '厚み・大きさ
        If CBool(mRs2.Fields("受信項目厚み").Value) Then
            picMode_3.BackgroundImage = picAtumi_0.Image
        Else
            picMode_3.BackgroundImage = picAtumi_1.Image
        End If
        ''裏面  ←検査画像ファイルが存在する場合
        If System.IO.File.Exists(GetGazouPath(Integer.Parse(wSoftNo), Integer.Parse(wSampleNo), 1, _
                                                                   5)) = True Then
            ' This indicator depends on whether an image file exists on disk, not on a recordset
            ' flag. The path is built from the parsed soft and sample numbers, so non-numeric text
            ' throws a FormatException before the check.
            picMode_4.BackgroundImage = picUra_0.Image
        Else
            picMode_4.BackgroundImage = picUra_1.Image
        End If

        '精米歩留判定結果 1999.09.21
        txtWDbunrui(0) = Format(fncNullDataD(mRs2.Fields("大完全粒重比").Value, "0.0"), "#0.0")
        ' Each category takes three consecutive slots: weight ratio, grain ratio, then count.
        ' Ratios use the "#0.0" format, so 12.34 shows as "12.3" and a null (fallback "0.0") shows
        ' as "0.0".
        txtWDbunrui(1) = Format(fncNullDataD(mRs2.Fields("大完全粒粒比").Value, "0.0"), "#0.0")
        ' Counts use fncNullDataL with a "0" fallback and the "#,##0" format: 1234 shows as
        ' "1,234" and null shows as "0".
        txtWDbunrui(2) = Format(fncNullDataL(mRs2.Fields("大完全粒").Value, "0"), "#,##0")
        txtWDbunrui(6) = Format(fncNullDataD(mRs2.Fields("大砕粒重比").Value, "0.0"), "#0.0")
        txtWDbunrui(7) = Format(fncNullDataD(mRs2.Fields("大砕粒粒比").Value, "0.0"), "#0.0")
        txtWDbunrui(8) = Format(fncNullDataL(mRs2.Fields("大砕粒").Value, "0"), "#,##0")

        '「その他」項目　添字を　3,4,5から9,10,11にする 2003/02/19
        txtWDbunrui(9) = Format(fncNullDataD(mRs2.Fields("大その他重比").Value, "0.0"), "#0.0")
        txtWDbunrui(10) = Format(fncNullDataD(mRs2.Fields("大その他粒比").Value, "0.0"), "#0.0")
        txtWDbunrui(11) = Format(fncNullDataL(mRs2.Fields("大その他").Value, "0"), "#,##0")
        '「千粒重」&「測定粒数」項目追加  2003/06/23
        txtWDbunrui(12) = Format(fncNullDataD(mRs2.Fields("千粒重").Value, "0.0"), "#0.0")
        ' The thousand-grain weight and measured grain count read from the same fields appear
        ' again in the medium and small arrays, so all three panels show the same values.
        txtWDbunrui(13) = Format(fncNullDataL(mRs2.Fields("測定粒数").Value, "0"), "#,##0")

        ' The medium classification array holds six triples in slots 0 to 17, then the
        ' thousand-grain weight and grain count in slots 18 and 19.
        txtWTbunrui(0) = Format(fncNullDataD(mRs2.Fields("中完全粒重比").Value, "0.0"), "#0.0")
        txtWTbunrui(1) = Format(fncNullDataD(mRs2.Fields("中完全粒粒比").Value, "0.0"), "#0.0")
        txtWTbunrui(2) = Format(fncNullDataL(mRs2.Fields("中完全粒").Value, "0"), "#,##0")
        txtWTbunrui(3) = Format(fncNullDataD(mRs2.Fields("中粉状質粒重比").Value, "0.0"), "#0.0")
        txtWTbunrui(4) = Format(fncNullDataD(mRs2.Fields("中粉状質粒粒比").Value, "0.0"), "#0.0")
        txtWTbunrui(5) = Format(fncNullDataL(mRs2.Fields("中粉状質粒").Value, "0"), "#,##0")
        txtWTbunrui(6) = Format(fncNullDataD(mRs2.Fields("中被害粒重比").Value, "0.0"), "#0.0")
        txtWTbunrui(7) = Format(fncNullDataD(mRs2.Fields("中被害粒粒比").Value, "0.0"), "#0.0")
        txtWTbunrui(8) = Format(fncNullDataL(mRs2.Fields("中被害粒").Value, "0"), "#,##0")
        txtWTbunrui(9) = Format(fncNullDataD(mRs2.Fields("中着色粒重比").Value, "0.0"), "#0.0")
        txtWTbunrui(10) = Format(fncNullDataD(mRs2.Fields("中着色粒粒比").Value, "0.0"), "#0.0")
        txtWTbunrui(11) = Format(fncNullDataL(mRs2.Fields("中着色粒").Value, "0"), "#,##0")
        txtWTbunrui(12) = Format(fncNullDataD(mRs2.Fields("中砕粒重比").Value, "0.0"), "#0.0")
        txtWTbunrui(13) = Format(fncNullDataD(mRs2.Fields("中砕粒粒比").Value, "0.0"), "#0.0")
        txtWTbunrui(14) = Format(fncNullDataL(mRs2.Fields("中砕粒").Value, "0"), "#,##0")
        txtWTbunrui(15) = Format(fncNullDataD(mRs2.Fields("中異種・異物重比").Value, "0.0"), "#0.0")
        txtWTbunrui(16) = Format(fncNullDataD(mRs2.Fields("中異種・異物粒比").Value, "0.0"), "#0.0")
        txtWTbunrui(17) = Format(fncNullDataD(mRs2.Fields("中異種・異物").Value, "0.0"), "#,##0")
        '「千粒重」&「測定粒数」項目追加  2003/06/23
        txtWTbunrui(18) = Format(fncNullDataD(mRs2.Fields("千粒重").Value, "0.0"), "#0.0")
        txtWTbunrui(19) = Format(fncNullDataL(mRs2.Fields("測定粒数").Value, "0"), "#,##0")

        ' The small classification array holds eleven triples in slots 0 to 32, the thousand-grain
        ' weight in slot 33, and two more triples in slots 34 to 39.
        txtWSbunrui(0) = Format(fncNullDataD(mRs2.Fields("完全粒重比").Value, "0.0"), "#0.0")
        txtWSbunrui(1) = Format(fncNullDataD(mRs2.Fields("完全粒粒比").Value, "0.0"), "#0.0")
        txtWSbunrui(2) = Format(fncNullDataL(mRs2.Fields("完全粒").Value, "0"), "#,##0")
        txtWSbunrui(3) = Format(fncNullDataD(mRs2.Fields("胴割粒重比").Value, "0.0"), "#0.0")
        txtWSbunrui(4) = Format(fncNullDataD(mRs2.Fields("胴割粒粒比").Value, "0.0"), "#0.0")
        txtWSbunrui(5) = Format(fncNullDataL(mRs2.Fields("胴割粒").Value, "0"), "#,##0")
        txtWSbunrui(6) = Format(fncNullDataD(mRs2.Fields("全粉状質粒重比").Value, "0.0"), "#0.0")
        txtWSbunrui(7) = Format(fncNullDataD(mRs2.Fields("全粉状質粒粒比").Value, "0.0"), "#0.0")
        txtWSbunrui(8) = Format(fncNullDataL(mRs2.Fields("全粉状質粒").Value, "0"), "#,##0")
        txtWSbunrui(9) = Format(fncNullDataD(mRs2.Fields("半粉状質粒重比").Value, "0.0"), "#0.0")
        txtWSbunrui(10) = Format(fncNullDataD(mRs2.Fields("半粉状質粒粒比").Value, "0.0"), "#0.0")
        txtWSbunrui(11) = Format(fncNullDataL(mRs2.Fields("半粉状質粒").Value, "0"), "#,##0")
        txtWSbunrui(12) = Format(fncNullDataD(mRs2.Fields("背腹白粒重比").Value, "0.0"), "#0.0")
        txtWSbunrui(13) = Format(fncNullDataD(mRs2.Fields("背腹白粒粒比").Value, "0.0"), "#0.0")
        txtWSbunrui(14) = Format(fncNullDataL(mRs2.Fields("背腹白粒").Value, "0"), "#,##0")
        txtWSbunrui(15) = Format(fncNullDataD(mRs2.Fields("損傷粒重比").Value, "0.0"), "#0.0")
        txtWSbunrui(16) = Format(fncNullDataD(mRs2.Fields("損傷粒粒比").Value, "0.0"), "#0.0")
        txtWSbunrui(17) = Format(fncNullDataL(mRs2.Fields("損傷粒").Value, "0"), "#,##0")
        txtWSbunrui(18) = Format(fncNullDataD(mRs2.Fields("その他被害粒重比").Value, "0.0"), "#0.0")
        txtWSbunrui(19) = Format(fncNullDataD(mRs2.Fields("その他被害粒粒比").Value, "0.0"), "#0.0")
        txtWSbunrui(20) = Format(fncNullDataL(mRs2.Fields("その他被害粒").Value, "0"), "#,##0")
        txtWSbunrui(21) = Format(fncNullDataD(mRs2.Fields("カメムシ重比").Value, "0.0"), "#0.0")
        txtWSbunrui(22) = Format(fncNullDataD(mRs2.Fields("カメムシ粒比").Value, "0.0"), "#0.0")
        txtWSbunrui(23) = Format(fncNullDataL(mRs2.Fields("カメムシ").Value, "0"), "#,##0")
        txtWSbunrui(24) = Format(fncNullDataD(mRs2.Fields("砕粒重比").Value, "0.0"), "#0.0")
        txtWSbunrui(25) = Format(fncNullDataD(mRs2.Fields("砕粒粒比").Value, "0.0"), "#0.0")
        txtWSbunrui(26) = Format(fncNullDataL(mRs2.Fields("砕粒").Value, "0"), "#,##0")
        txtWSbunrui(27) = Format(fncNullDataD(mRs2.Fields("異種重比").Value, "0.0"), "#0.0")
        txtWSbunrui(28) = Format(fncNullDataD(mRs2.Fields("異種粒比").Value, "0.0"), "#0.0")
        txtWSbunrui(29) = Format(fncNullDataL(mRs2.Fields("異種").Value, "0"), "#,##0")
        txtWSbunrui(30) = Format(fncNullDataD(mRs2.Fields("異物重比").Value, "0.0"), "#0.0")
        txtWSbunrui(31) = Format(fncNullDataD(mRs2.Fields("異物粒比").Value, "0.0"), "#0.0")
        txtWSbunrui(32) = Format(fncNullDataL(mRs2.Fields("異物").Value, "0"), "#,##0")
        '「千粒重」項目追加  2003/06/23
        txtWSbunrui(33) = Format(fncNullDataD(mRs2.Fields("千粒重").Value, "0.0"), "#0.0")
        '「イネシン」項目追加 2003/06/23
        txtWSbunrui(34) = Format(fncNullDataD(mRs2.Fields("イネシン重比").Value, "0.0"), "#0.0")
        txtWSbunrui(35) = Format(fncNullDataD(mRs2.Fields("イネシン粒比").Value, "0.0"), "#0.0")
        txtWSbunrui(36) = Format(fncNullDataL(mRs2.Fields("イネシン").Value, "0"), "#,##0")
        '「全面着色粒」項目追加 2003/06/23
        txtWSbunrui(37) = Format(fncNullDataD(mRs2.Fields("全面着色粒重比").Value, "0.0"), "#0.0")
        txtWSbunrui(38) = Format(fncNullDataD(mRs2.Fields("全面着色粒粒比").Value, "0.0"), "#0.0")
        txtWSbunrui(39) = Format(fncNullDataL(mRs2.Fields("全面着色粒").Value, "0"), "#,##0")

        '食味測定受付番号
        txtS測定No = fncNullString((mRs2.Fields("食味測定受付番号").Value), "")
        '測定日
        txtS測定日付 = fncNullDateS((mRs2.Fields("食味値測定日").Value), "yyyy/MM/dd", "")
        '食時値データ
        txtSyokumiti = fncNullString((mRs2.Fields("食味値").Value), "")
        ' Amylose, protein and moisture use a "0.0" fallback and one decimal place, so 18.04 shows
        ' as "18.0" and a null shows as "0.0".
        txtAmirosu = Format(fncNullDataD((mRs2.Fields("アミロース").Value), "0.0"), "0.0")

        txtTanpaku = Format(fncNullDataD((mRs2.Fields("タンパク質").Value), "0.0"), "0.0")

        txtSuibun = Format(fncNullDataD((mRs2.Fields("水分").Value), "0.0"), "0.0")

        ' The DWA category is shown as text as it is stored, and is empty when null.
        txtDWA = fncNullString((mRs2.Fields("DWA区分").Value), "")

        'フレーム内はRefreshされないため強制更新
        Frame_精米小分類.Refresh()
        ' All three classification frames and the small-classification panel are repainted, so
        ' each array's new values appear even when that frame was not redrawn on its own.
        Frame_精米中分類.Refresh()
        Frame_精米大分類.Refresh()
        Panel_精米小分類.Refresh()

        '画面更新 追加 2003/01/15
        Me.Update()

    End Sub

#End Region

End Class
