' Fills this form's detail area from the current row of modS001.mRs204 and draws four bar charts
' from the current row of mRs3. dspMeisaiO copies sample, receipt, date, free-item and result
' columns into controls and variables, and stores the grade, variety and free-item codes in
' modS001 fields for other code to read. It also picks thumbnails from boolean columns and from
' whether an image file exists. dspGraphW turns the binned length, width, thickness and whiteness
' columns into one array per chart, hands each to DrawBarChart, shows means and standard
' deviations, then closes mRs3. Both methods need their recordset open and positioned on a row
' before the call.
Partial Public Class frmS001
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Receives the sample number text in dspMeisaiO.
    ''' </summary>
    Public WithEvents txtSampleno As GrapeCity.Win.Editors.GcTextBox

    ''' <summary>
    ''' Reads only the current row of modS001.mRs204 and does not move it, so the caller must
    ''' position the recordset first.
    ''' </summary>
    Public Sub dspMeisaiO()

        Dim strSoftNo As String
        Dim strSampleNo As String

        With modS001.mRs204

            ' Both numbers are kept as text because they are shown as text and later parsed with
            ' Integer.Parse to build the image path.
            strSoftNo = CStr(.Fields("TDO_Main.ソフトNo").Value)
            strSampleNo = CStr(.Fields("TDO_Main.サンプルNo").Value)
            'サンプルNo　ソフトNo
            lblSoftNo.Text = strSoftNo
            txtSampleno.Text = strSampleNo
            ' A null receipt number becomes an empty string before it is passed to
            ' fnc_UketukeTextSet.
            modFnc.fnc_UketukeTextSet(modFnc.fncNullString(.Fields("受付番号").Value, ""))
            txtUketukecd.Text = modFnc.fncNullString(.Fields("受付コード").Value, "")
            ' The measurement date is passed on as yyyy/MM/dd text, or as an empty string when the
            ' column is null.
            modFnc.fnc_SokuteiDateTextSet(modFnc.fncNullDateS(.Fields("測定日付").Value, "yyyy/MM/dd", ""))

            '日付　エラー時はクリアー
            If IsDate(modFnc.fncNullDateS(.Fields("受付日付").Value, "yyyy/MM/dd", "")) = True Then
                ' The column is turned into text and then back into a date. A null column gives an
                ' empty string, which fails IsDate, so the control is cleared instead of throwing
                ' on CDate.
                txtUketukedate.Value = CDate(modFnc.fncNullDateS(.Fields("受付日付").Value, "yyyy/MM/dd", ""))
            Else
                txtUketukedate.Clear()
            End If
            '年産　ロット
            txtNensan_0.Text = modFnc.fncNullString(.Fields("年産").Value, "")
            txtLotNo_0.Text = modFnc.fncNullString(.Fields("ロットNo").Value, "")
            '品種　品位
            modS001.lngHini2 = modFnc.fncNullDataL(.Fields("品位コード").Value, "0")
            modS001.lngHinsyu2 = modFnc.fncNullDataL(.Fields("品種コード").Value, "0")
            '自由日付
            If IsDBNull(.Fields("自由日付").Value) = False Then
                ' The raw column value is assigned here, so only DBNull is screened.
                Me.txtFreeDate_0.Value = .Fields("自由日付").Value
            Else
                Me.txtFreeDate_0.Clear()
            End If
            ' Null becomes 0.0, and the value is always shown with two decimals, for example 1.5
            ' becomes "1.50".
            txtFSyousuu1_0.Text = Format(modFnc.fncNullDataD(.Fields("自由項目小数点１").Value, "0.0"), "0.00")
            txtFSyousuu2_0.Text = Format(modFnc.fncNullDataD(.Fields("自由項目小数点２").Value, "0.0"), "0.00")
            ' These three codes fall back to 0 when null, unlike 自由項目４コード, which falls back
            ' to a single space.
            modS001.lngJiyuucode21 = modFnc.fncNullDataL(.Fields("自由項目１コード").Value, "0")
            modS001.lngJiyuucode22 = modFnc.fncNullDataL(.Fields("自由項目２コード").Value, "0")
            modS001.lngJiyuucode23 = modFnc.fncNullDataL(.Fields("自由項目３コード").Value, "0")
            modS001.strJiyuucode24 = modFnc.fncNullString(.Fields("自由項目４コード").Value, " ")
            '自由

            txtKoumoku1_0.Text = modFnc.fncNullString(.Fields("自由項目１コード").Value, "")
            txtKoumoku2_0.Text = modFnc.fncNullString(.Fields("自由項目２コード").Value, "")
            txtKoumoku3_0.Text = modFnc.fncNullString(.Fields("自由項目３コード").Value, "")
            txtKoumoku4_0.Text = modFnc.fncNullString(.Fields("自由項目４コード").Value, " ")
            txtMemo.Text = modFnc.fncNullString(.Fields("メモ").Value, "")

            'サムネイル
            If CBool(.Fields("受信項目表反射").Value) Then
                ' Each of the four flag columns picks one of two images held in other picture
                ' boxes. The flags must be non-null, because CBool of DBNull raises an exception.
                picMode_0.BackgroundImage = Me.picOmote_0.Image
            Else
                picMode_0.BackgroundImage = Me.picOmote_1.Image
            End If
    
            If CBool(.Fields("受信項目表透過").Value) Then
                picMode_1.BackgroundImage = Me.picOmote2_0.Image
            Else
                picMode_1.BackgroundImage = Me.picOmote2_1.Image
            End If
    
            If CBool(.Fields("受信項目表胴割").Value) Then
                picMode_2.BackgroundImage = Me.picDoukatu_0.Image
            Else
                picMode_2.BackgroundImage = Me.picDoukatu_1.Image
            End If
    
            If CBool(.Fields("受信項目厚み").Value) Then
                picMode_3.BackgroundImage = Me.picAtumi_0.Image
            Else
                picMode_3.BackgroundImage = Me.picAtumi_1.Image
            End If

            'フォルダー有無
            Dim 画像パス As String = String.Empty
            画像パス = Module_Panda.GetGazouPath(Integer.Parse(strSoftNo), Integer.Parse(strSampleNo), 3, 5)

            ' The fifth thumbnail depends only on whether the file at the path from GetGazouPath
            ' exists. Non-numeric sample or soft numbers make Integer.Parse throw before this
            ' point.
            If System.IO.File.Exists(画像パス) Then
                picMode_4.BackgroundImage = Me.picUra_0.Image
            Else
                picMode_4.BackgroundImage = Me.picUra_1.Image
            End If


            '結果
            txtS測定No = modFnc.fncNullString(.Fields("食味測定受付番号").Value, "")
            ' A null date gives an empty string here instead of a formatted date.
            txtS測定日付 = modFnc.fncNullDateS(.Fields("食味値測定日").Value, "yyyy/MM/dd", "")

            txtSyokumiti = modFnc.fncNullString(.Fields("食味値").Value, "")
            ' Null measurements become 0.0 and are always shown with one decimal.
            txtAmirosu = Format(modFnc.fncNullDataD(.Fields("アミロース").Value, "0.0"), "0.0")
            txtTanpaku = Format(modFnc.fncNullDataD(.Fields("タンパク質").Value, "0.0"), "0.0")
            txtSuibun = Format(modFnc.fncNullDataD(.Fields("水分").Value, "0.0"), "0.0")
            txtDWA = modFnc.fncNullString(.Fields("DWA区分").Value, "")
            txtSibousando = Format(modFnc.fncNullDataD(.Fields("脂肪酸度").Value, "0.0"), "0.0")


            ' Forces an immediate repaint so the new values and images appear before control
            ' returns to the caller.
            Me.Frame_その他.Refresh()
            Me.Update()

        End With
    End Sub

    ''' <summary>
    ''' Each chart's array has three rows. Row 0 holds bar heights, row 1 holds x values starting at
    ''' a fixed startValue, and row 2 holds a flag only in column 0. That flag is 0 for the first
    ''' three charts, because ReDim without Preserve zero-fills, and 1 for whiteness.
    ''' </summary>
    Public Sub dspGraphW()

        Dim Value(,) As Double
        Dim intervalValue As Decimal
        Dim loopCount As Integer
        Dim startValue As Decimal
        Dim loopCountNum As Integer


        Dim strName As String = ""
        Dim i As Short = 0

        startValue = 3.5


        ' A stored bin width or count of 0 falls back to the defaults 0.1 and 31, giving x values
        ' 3.5 to 6.5.
        If mRs3.Fields("長さ幅").Value = 0 Then
            intervalValue = 0.1
        Else
            intervalValue = mRs3.Fields("長さ幅").Value
        End If
        If mRs3.Fields("長さ個数").Value = 0 Then
            loopCountNum = 31
        Else
            loopCountNum = mRs3.Fields("長さ個数").Value
        End If

        ' ReDim gives loopCountNum+1 columns, but the loop fills only 0 to loopCountNum-1, so the
        ' last column stays 0.
        ReDim Value(2, loopCountNum)

        Value(2, 0) = 0

        ' The fractional result is rounded into a Short and becomes the recordset bin shown in
        ' chart column 0. For example, a start point of 3.0 and width 0.1 give i=5, so column 0
        ' shows 長さ6 at x=3.5.
        i = (startValue - mRs3.Fields("長さ開始点").Value) / intervalValue

        For loopCount = 0 To loopCountNum - 1
            ' A computed bin before the first stored bin or past the count is drawn as 0 rather
            ' than read.
            If i < 0 Then
                Value(0, loopCount) = 0
            ElseIf 0 <= i And i <= loopCountNum - 1 Then
                ' + binds tighter than &, so i=5 gives the field name "長さ6".
                strName = "長さ" & i + 1
                Value(0, loopCount) = mRs3.Fields(strName).Value
            ElseIf i > loopCountNum - 1 Then
                Value(0, loopCount) = 0
            End If

            Value(1, loopCount) = startValue + (loopCount * intervalValue)

            i = i + 1
        Next loopCount

        DrawBarChart(Me.VSDraw1, Value)

        startValue = 2.2


        ' The width chart repeats the length logic with start 2.2 and a default of 21 bins.
        If mRs3.Fields("幅幅").Value = 0 Then
            intervalValue = 0.1
        Else
            intervalValue = mRs3.Fields("幅幅").Value
        End If
        If mRs3.Fields("幅個数").Value = 0 Then
            loopCountNum = 21
        Else
            loopCountNum = mRs3.Fields("幅個数").Value
        End If

        ReDim Value(2, loopCountNum)

        i = (startValue - mRs3.Fields("幅開始点").Value) / intervalValue

        For loopCount = 0 To loopCountNum - 1
            If i < 0 Then
                Value(0, loopCount) = 0
            ElseIf 0 <= i And i <= loopCountNum - 1 Then
                strName = "幅" & i + 1
                Value(0, loopCount) = mRs3.Fields(strName).Value
            ElseIf i > loopCountNum - 1 Then
                Value(0, loopCount) = 0
            End If

            Value(1, loopCount) = startValue + (loopCount * intervalValue)

            i = i + 1
        Next loopCount

        DrawBarChart(Me.VSDraw2, Value)

        startValue = 1.4


        ' The thickness chart starts at 1.4 with a default of 13 bins.
        If mRs3.Fields("厚み幅").Value = 0 Then
            intervalValue = 0.1
        Else
            intervalValue = mRs3.Fields("厚み幅").Value
        End If
        If mRs3.Fields("厚み個数").Value = 0 Then
            loopCountNum = 13
        Else
            loopCountNum = mRs3.Fields("厚み個数").Value
        End If

        ReDim Value(2, loopCountNum)

        i = (startValue - mRs3.Fields("厚み開始点").Value) / intervalValue

        For loopCount = 0 To loopCountNum - 1
            If i < 0 Then
                Value(0, loopCount) = 0
            ElseIf 0 <= i And i <= loopCountNum - 1 Then
                strName = "厚み" & i + 1
                Value(0, loopCount) = mRs3.Fields(strName).Value
            ElseIf i > loopCountNum - 1 Then
                Value(0, loopCount) = 0
            End If

            Value(1, loopCount) = startValue + (loopCount * intervalValue)

            i = i + 1
        Next loopCount

        DrawBarChart(Me.VSDraw3, Value)

        startValue = 20


        ' The whiteness chart uses a default bin width of 1 and 54 bins from 20, so x runs from 20
        ' to 73.
        If mRs3.Fields("白度幅").Value = 0 Then
            intervalValue = 1
        Else
            intervalValue = mRs3.Fields("白度幅").Value
        End If
        If mRs3.Fields("白度個数").Value = 0 Then
            loopCountNum = 54
        Else
            loopCountNum = mRs3.Fields("白度個数").Value
        End If

        ReDim Value(2, loopCountNum)

        Value(2, 0) = 1

        i = (startValue - mRs3.Fields("白度開始点").Value) / intervalValue

        For loopCount = 0 To loopCountNum - 1
            If i < 0 Then
                Value(0, loopCount) = 0
            ElseIf 0 <= i And i <= loopCountNum - 1 Then
                strName = "白度" & i + 1
                Value(0, loopCount) = mRs3.Fields(strName).Value
            ElseIf i > loopCountNum - 1 Then
                Value(0, loopCount) = 0
            End If

            Value(1, loopCount) = startValue + (loopCount * intervalValue)

            i = i + 1
        Next loopCount

        DrawBarChart(Me.VSDraw4, Value)

        ' Means use a thousands separator, and standard deviations use two decimals. Whiteness
        ' shows its mean with one decimal.
        Me.txtN1_1.Text = Format(mRs3.Fields("長さ平均値").Value, "#,##0.00")
        Me.txtN1_2.Text = Format(mRs3.Fields("長さ標準偏差").Value, "#0.00")

        Me.txtH1_1.Text = Format(mRs3.Fields("幅平均値").Value, "#,##0.00")
        Me.txtH1_2.Text = Format(mRs3.Fields("幅標準偏差").Value, "#0.00")

        Me.txtA1_1.Text = Format(mRs3.Fields("厚み平均値").Value, "#,##0.00")
        Me.txtA1_2.Text = Format(mRs3.Fields("厚み標準偏差").Value, "#0.00")

        Me.txtW1_1.Text = Format(mRs3.Fields("白度平均値").Value, "#,##0.0")
        Me.txtW1_2.Text = Format(mRs3.Fields("白度標準偏差").Value, "#0.00")

        ' mRs3 is closed here, so a second call needs the recordset reopened first.
        mRs3.Close()

    End Sub

End Class
