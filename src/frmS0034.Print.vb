' Prints the records selected on this form through the PrintDocument pdc1, either to a preview
' window or straight to a printer. fncInsatuSyori checks the printer, copies its settings into
' pdc1 and shows either the preview form or the print dialog, which then raises the BeginPrint,
' PrintPage and EndPrint handlers below. BeginPrint resets the page counters and, when
' blnBtnInsatu is set, opens the first record through NextRecord. NextRecord opens Rs2 and Rs3 for
' the key DataKey(SqlLoop), using a table prefix and connection chosen by cmdsw1. EndPrint closes
' those recordsets and updates the preview navigator. fncHiretuMode1 loads the master code and
' name lists into form-level arrays, and SetSibori collects the columns flagged in Rs4.
Option Strict Off
Option Explicit On 
Imports VB = Microsoft.VisualBasic
Imports ADODB
Imports System.Drawing.Printing
Partial Public Class frmS0034
	Inherits System.Windows.Forms.Form
	
	'＊＊＊  Modeによる印刷処理  ＊＊＊
	
	'  品種
	
	' 品位
	
	' 自由項目１
	
	' 自由項目２
	
	' 自由項目３
	
	' 自由項目４
	
	
	'-------------------------------------------------------------------------------
	' 機能      : 次行レコードセットセット処理
	'
	' 返り値    :
	'
	' 機能説明  :
	'
	' 備考      :
	'-------------------------------------------------------------------------------
    Private Sub NextRecord(ByRef Q2Only As Boolean)
        ' Opens the data for one sample, the entry DataKey(SqlLoop). The caller advances SqlLoop,
        ' and this method only reads it.
        Dim Sql As String
        Dim Sql2 As String

        Dim Prefix As String

        'すでにレコードセットを開いていれば、一旦閉じる
        If blnOpenSql = True Then
            ' A State of 1 is ADO's open state. An already open recordset has to be closed before
            ' it can be opened again, so this check has to run before the Open calls below.
            If Rs2.State = 1 Then
                Rs2.Close()
            End If

            If Rs3.State = 1 Then
                Rs3.Close()
            End If
        End If

        ' Only cmdsw1 values 0 to 3 have a table prefix. Any other value exits before any query is
        ' opened, which leaves Rs2 and Rs3 closed.
        Select Case cmdsw1
            Case 0
                Prefix = "TDW_"
            Case 1
                Prefix = "TDB_"
            Case 2
                Prefix = "TDJ_"
            Case 3
                Prefix = "TDO_"
            Case Else
                Exit Sub
        End Select

        ' cheDB keeps the bare prefix before 整粒 is added. As a result only the distribution tables
        ' change with Option4_0, while the fixed tables always use the base name. For example,
        ' with cmdsw1 = 1 and Option4_0 checked, Sql reads TDB_整粒長さ分布 but Sql2 reads TDB_Main.
        Dim cheDB As String
        cheDB = Prefix
        '整粒？
        If Option4_0.Checked = True Then
            Prefix = Prefix & "整粒"
        End If

        ' For cmdsw1 = 3 no distribution tables are queried: Sql stays empty and only Main joined
        ' with 食味判定 is fetched.
        If cmdsw1 <> 3 Then         'ただし食味の場合はスキップ
            '変動データセット
            Sql = "SELECT * "
            ' The four distribution tables are joined only through each one matching the same
            ' ソフトNo and サンプルNo. The key values are inserted into the text without quotes.
            Sql = Sql & " FROM  " & Prefix & "長さ分布, " & Prefix & "幅分布, " & Prefix & "厚み分布, " & Prefix & "白度分布"
            Sql = Sql & " WHERE " & Prefix & "長さ分布.ソフトNo = " & DataKey(SqlLoop).SOFTNO
            Sql = Sql & " AND   " & Prefix & "幅分布.ソフトNo = " & DataKey(SqlLoop).SOFTNO
            Sql = Sql & " AND   " & Prefix & "厚み分布.ソフトNo = " & DataKey(SqlLoop).SOFTNO
            Sql = Sql & " AND   " & Prefix & "白度分布.ソフトNo = " & DataKey(SqlLoop).SOFTNO

            Sql = Sql & " AND   " & Prefix & "長さ分布.サンプルNo = " & DataKey(SqlLoop).SAMPLENO
            Sql = Sql & " AND   " & Prefix & "幅分布.サンプルNo = " & DataKey(SqlLoop).SAMPLENO
            Sql = Sql & " AND   " & Prefix & "厚み分布.サンプルNo = " & DataKey(SqlLoop).SAMPLENO
            Sql = Sql & " AND   " & Prefix & "白度分布.サンプルNo = " & DataKey(SqlLoop).SAMPLENO


            '固定データセット
            Sql2 = "SELECT * "
            ' The five fixed tables are tied to Main on both ソフトNo and サンプルNo, and then Main is
            ' narrowed to the current key.
            Sql2 = Sql2 & " FROM  " & cheDB & "Main , " & cheDB & "重比測定値 , " & cheDB & "粒比測定値 , " & cheDB & "粒測定値 , " & cheDB & "食味判定"
            Sql2 = Sql2 & " WHERE " & cheDB & "重比測定値.ソフトNo = " & cheDB & "Main.ソフトNo"
            Sql2 = Sql2 & " AND   " & cheDB & "粒比測定値.ソフトNo = " & cheDB & "Main.ソフトNo"
            Sql2 = Sql2 & " AND   " & cheDB & "粒測定値.ソフトNo = " & cheDB & "Main.ソフトNo"
            Sql2 = Sql2 & " AND   " & cheDB & "食味判定.ソフトNo = " & cheDB & "Main.ソフトNo"
            Sql2 = Sql2 & " AND   " & cheDB & "重比測定値.サンプルNo =" & cheDB & "Main.サンプルNo"
            Sql2 = Sql2 & " AND   " & cheDB & "粒比測定値.サンプルNo =" & cheDB & "Main.サンプルNo"
            Sql2 = Sql2 & " AND   " & cheDB & "粒測定値.サンプルNo = " & cheDB & "Main.サンプルNo"
            Sql2 = Sql2 & " AND   " & cheDB & "食味判定.サンプルNo = " & cheDB & "Main.サンプルNo"
            Sql2 = Sql2 & " AND   " & cheDB & "Main.ソフトNo = " & DataKey(SqlLoop).SOFTNO
            Sql2 = Sql2 & " AND   " & cheDB & "Main.サンプルNo = " & DataKey(SqlLoop).SAMPLENO

        Else
            Sql = ""
            '固定データセット
            Sql2 = "SELECT * "
            Sql2 = Sql2 & " FROM  " & cheDB & "Main , " & cheDB & "食味判定"
            Sql2 = Sql2 & " WHERE " & cheDB & "食味判定.ソフトNo = " & cheDB & "Main.ソフトNo"
            Sql2 = Sql2 & " AND   " & cheDB & "食味判定.サンプルNo = " & cheDB & "Main.サンプルNo"
            Sql2 = Sql2 & " AND   " & cheDB & "Main.ソフトNo = " & DataKey(SqlLoop).SOFTNO
            Sql2 = Sql2 & " AND   " & cheDB & "Main.サンプルNo = " & DataKey(SqlLoop).SAMPLENO

        End If

        ' Each cmdsw1 value has its own connection: 0 uses mCn2, 1 uses mCn4, 2 uses mCn6 and 3
        ' uses mCn8. Rs3 is opened in every case. Rs2 is opened only when Q2Only is False and
        ' cmdsw1 is not 3, so a caller that passes True refreshes only the fixed data.
        Select Case cmdsw1
            Case 0

                If Q2Only = False And cmdsw1 <> 3 Then
                    Rs2.Open(Sql, mCn2, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockUnspecified)
                End If
                Rs3.Open(Sql2, mCn2, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockUnspecified)
            Case 1

                If Q2Only = False And cmdsw1 <> 3 Then
                    Rs2.Open(Sql, mCn4, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockUnspecified)
                End If
                Rs3.Open(Sql2, mCn4, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockUnspecified)
            Case 2

                If Q2Only = False And cmdsw1 <> 3 Then
                    Rs2.Open(Sql, mCn6, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockUnspecified)
                End If
                Rs3.Open(Sql2, mCn6, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockUnspecified)
            Case 3

                If Q2Only = False And cmdsw1 <> 3 Then
                    Rs2.Open(Sql, mCn8, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockUnspecified)
                End If
                Rs3.Open(Sql2, mCn8, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockUnspecified)
        End Select
    End Sub
	
	
	'-------------------------------------------------------------------------------
	' 機能      : BeginPrintイベント（印刷開始時）
	'
	' 返り値    :
	'
	' 機能説明  :印刷する行数をセットする
	'
	' 備考      :
	'-------------------------------------------------------------------------------
	Private Sub pdc1_BeginPrint(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintEventArgs) Handles pdc1.BeginPrint
        'ページ数カウント初期化
        intPageCount = 1

        '未印刷行数初期化
        intNoPrintCount = 0

		
		'はじめのキーをセットする 初期化
		SqlLoop = 1
		
		'変動レコードの数をセットする
        Count1 = lngKeycnt
		' Count1 and Count2 both start at lngKeycnt, the number of keys. PrPage rounds up the
		' number of keys per page: for example, 25 keys with intGyousuu = 10 gives Ceiling(2.5) =
		' 3 pages.
		Count2 = Count1

		'※総件数 / 1ページの印刷行数 を切り上げ→ 総ページ数
		PrPage = Math.Ceiling(Count1 / intGyousuu)
		
		'打刻印刷時、最初のレコードにする
		blnOpenSql = False
		
		' blnOpenSql is cleared first so that NextRecord does not try to close anything. It is set
		' only after the first record is opened, which tells NextRecord and EndPrint that Rs2 and
		' Rs3 may need closing.
		If blnBtnInsatu = True Then
			NextRecord(False)
			blnOpenSql = True
		End If
		
	End Sub
	
	
	'-------------------------------------------------------------------------------
	' 機能      : EndPrintイベント（印刷終了時）
	'
	' 返り値    :
	'
	' 機能説明  :
	'
	' 備考      :
	'-------------------------------------------------------------------------------
	Private Sub pdc1_EndPrint(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintEventArgs) Handles pdc1.EndPrint
		
		' Check1 selects preview mode. The navigator shows intPageCount as the page total and
		' starts on page 1.
		If Check1.Checked = True Then
			'総ページ数をプレビューフォームのコントロールに表示
			PreviewForm.BindingNavigatorCountItem.Text = "/ " & intPageCount
			'表示されるページには「1」をセットしておく
			PreviewForm.BindingNavigatorPositionItem.Text = 1
			
			'「次ページボタン」を使用可能にする
			If intPageCount >= 2 Then
				' The next and last buttons are enabled only when there is more than one page.
				PreviewForm.BindingNavigatorMoveNextItem.Enabled = True
				PreviewForm.BindingNavigatorMoveLastItem.Enabled = True
			End If
			
		End If
		
		' The recordsets are closed only when this print run may have opened them, as shown by
		' blnOpenSql.
		If blnOpenSql = True Then
			If Rs2.State = 1 Then
				Rs2.Close()
			End If
			If Rs3.State = 1 Then
				Rs3.Close()
			End If
		End If
		
		'破棄
		pdc1.Dispose()
		
	End Sub
	
	
	'-------------------------------------------------------------------------------
	' 機能      : PrintPageイベント（実際の印刷が行われるイベント）
	'
	' 返り値    :
	'
	' 機能説明  :
	'
	' 備考      :
	'-------------------------------------------------------------------------------
	Private Sub pdc1_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles pdc1.PrintPage
		
		' intInsatuSyori picks the page layout routine. The handler itself never sets
		' e.HasMorePages. If no case matches, it stays False and printing ends after one blank
		' page.
		Select Case intInsatuSyori
			
			Case 1	'１行縦形式
				Call Mode1(e)
			Case 2	'２行横形式（１）
				Call Mode2(e)
			Case 3  '印刷仕組
				Call SiborikomiInsatu(e)
		End Select
	End Sub
	
	
	'-------------------------------------------------------------------------------
	' 機能      : 印刷処理メイン
	'
	' 返り値    :
	'
	' 機能説明  :
	'
	' 備考      :
	'-------------------------------------------------------------------------------
	Private Sub fncInsatuSyori()
		
		' Both handles start at Zero so that the Finally block frees only the handles that were
		' actually obtained.
		Dim PrinterMemHandle As System.IntPtr = System.IntPtr.Zero
		Dim PrinterMemNamesHandle As System.IntPtr = System.IntPtr.Zero
		
		
		' The preview form is created in both modes, because the print dialog ptg1 and the preview
		' control ppc1 both belong to it. It is disposed again if the printer check fails.
		PreviewForm = New frmS0021() 'プレビューフォーム作成
		
		If fnc_PrinterChk() = False Then
			Call PreviewForm.Dispose()
			PreviewForm = Nothing
			Exit Sub
		End If
		
		' GetHdevmode and GetHdevnames return global memory blocks holding the printer's DEVMODE
		' and DEVNAMES. These are applied to both DefaultPageSettings and PrinterSettings so that
		' the page and printer settings agree. The blocks are released with GlobalFree in Finally
		' whether or not this setup succeeds.
		Try
			'PrinterSettings 型からプリンターの設定を取得
			PrinterMemHandle = pdc1.PrinterSettings.GetHdevmode
			PrinterMemNamesHandle = pdc1.PrinterSettings.GetHdevnames
			
			'PrintDocument への設定
			pdc1.DefaultPageSettings.SetHdevmode(PrinterMemHandle)
			pdc1.DefaultPageSettings.PrinterSettings.SetHdevnames(PrinterMemNamesHandle)
			
			'PrinterSettings への設定
			pdc1.PrinterSettings.SetHdevmode(PrinterMemHandle)
			pdc1.PrinterSettings.SetHdevnames(PrinterMemNamesHandle)
		Catch ex As NotImplementedException
			' Mono keeps no DEVMODE for a printer: the default printer's settings stay as they are.
		Finally
			'メモリ解放
			If PrinterMemHandle <> System.IntPtr.Zero Then
				GlobalFree(PrinterMemHandle)
			End If
			If PrinterMemNamesHandle <> System.IntPtr.Zero Then
				GlobalFree(PrinterMemNamesHandle)
			End If
		End Try
		
		' Landscape is set before the document is attached, so the preview is drawn in landscape.
		' ShowDialog blocks while the preview control runs pdc1's print events.
		If Check1.Checked = True Then
			
			pdc1.DefaultPageSettings.Landscape = True
			
			PreviewForm.ppc1.AutoZoom = True
			PreviewForm.ptg1.Document = pdc1
			PreviewForm.ppc1.Document = pdc1
			Call PreviewForm.ShowDialog(Me)
			' After the form closes, the document is detached from the dialog and preview control
			' and the form reference is dropped.
			Call PreviewForm.Dispose()
			
			PreviewForm.ptg1.Document = Nothing
			PreviewForm.ppc1.Document = Nothing
			
			PreviewForm = Nothing
			
		Else
			
			' A new PrinterSettings replaces the settings copied above, so the dialog starts from
			' the default printer.
			pdc1.PrinterSettings = New System.Drawing.Printing.PrinterSettings()
			pdc1.DefaultPageSettings.Landscape = True
			
			PreviewForm.ptg1.Document = pdc1
			PreviewForm.ptg1.AllowSelection = False
			PreviewForm.ptg1.AllowCurrentPage = False
			' Only a page range can be chosen, limited to pages 1 through intPageCount, the page
			' count currently stored on the form.
			PreviewForm.ptg1.AllowSomePages = True
			
			PreviewForm.ptg1.PrinterSettings.Copies = 1
			PreviewForm.ptg1.ShowHelp = True
			PreviewForm.ptg1.PrinterSettings.MinimumPage = 1
			PreviewForm.ptg1.PrinterSettings.MaximumPage = intPageCount
			
			PreviewForm.ptg1.PrinterSettings.FromPage = 1
			PreviewForm.ptg1.PrinterSettings.ToPage = intPageCount
			
			Dim DialogRtn As DialogResult
			DialogRtn = PreviewForm.ptg1.ShowDialog(Me)
			
			If DialogRtn = System.Windows.Forms.DialogResult.OK Then
				' Print runs the BeginPrint, PrintPage and EndPrint handlers for the printer, and
				' EndPrint disposes pdc1.
				Call PreviewForm.ptg1.Document.Print()
			End If
			Call PreviewForm.Dispose()
			
			PreviewForm.ptg1.Document = Nothing
			
			PreviewForm = Nothing
			
		End If
		
		' Forces a garbage collection once the form and document references have been released.
		Call GC.Collect()
		
	End Sub
	
	
	'-------------------------------------------------------------------------------
	' 機能      : 列ヘッダー取得処理(モード１：１行） 
	'
	' 返り値    :
	'
	' 機能説明  :
	'
	' 備考      :
	'-------------------------------------------------------------------------------
	Private Sub fncHiretuMode1()
		' Loads six master tables from mCn1 into parallel name and code arrays, plus a count
		' variable for each. The count holds the last index, not the number of rows. For example,
		' 3 rows give arrays indexed 0 to 2 and a count of 2. An empty table gives zero-length
		' arrays and a count of -1, and its loop does not run. Rs6 is reused for every table, so
		' each block must close it before the next Open. The static cursor gives a usable
		' RecordCount.
		Dim Sql As String
		Dim i As Integer
		
		'品位取得SQL文
		Sql = ""
		Sql = Sql & "SELECT "
		Sql = Sql & "  TM_品位.コード, TM_品位.名称 "
		Sql = Sql & "FROM TM_品位 "
		
		'品位レコードセットオープン
		Rs6.Open(Sql, mCn1, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockUnspecified)
		
		'品位レコードセットのレコード数を格納
		ReDim Hini(Rs6.RecordCount - 1)
		ReDim HiniCo(Rs6.RecordCount - 1)
		HiniCnt = Rs6.RecordCount - 1
		'品位配列に品位設定を格納
		For i = 0 To Rs6.RecordCount - 1
			' Null values are passed to the helpers with "" as the fallback for the name and "0"
			' as the fallback for the code.
			Hini(i) = fncNullString(Rs6.Fields("名称").Value, "")
			HiniCo(i) = fncNullDataL(Rs6.Fields("コード").Value, "0")
			Rs6.MoveNext()
		Next 
		'品位レコードセットをクローズする
		Rs6.Close()
		
		'品種取得SQL文
		Sql = ""
		Sql = Sql & "SELECT "
		Sql = Sql & "  TM_品種.コード, TM_品種.名称 "
		Sql = Sql & "FROM TM_品種 "
		
		'品種レコードセットオープン
		Rs6.Open(Sql, mCn1, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockUnspecified)
		
		'品種レコードセットのレコード数を格納
		ReDim Hinsyu(Rs6.RecordCount - 1)
		ReDim HinsyuCo(Rs6.RecordCount - 1)
		HinsyuCnt = Rs6.RecordCount - 1
		
		'品種配列に品種設定を格納
		For i = 0 To Rs6.RecordCount - 1
			Hinsyu(i) = fncNullString(Rs6.Fields("名称").Value, "")
			HinsyuCo(i) = fncNullDataL(Rs6.Fields("コード").Value, "0")
			Rs6.MoveNext()
		Next 
		'品種レコードセットをクローズする
		Rs6.Close()
		
        '自由項目１取得SQL文
        Sql = ""
        Sql = Sql & "SELECT "
        Sql = Sql & "  TM_自由項目１.コード, TM_自由項目１.名称 "
        Sql = Sql & "FROM TM_自由項目１ "

        '自由項目１レコードセットオープン
        Rs6.Open(Sql, mCn1, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockUnspecified)

        '自由項目１レコードセットのレコード数を格納
        ReDim Jiyuko(Rs6.RecordCount - 1)
        ReDim JiyukoCo(Rs6.RecordCount - 1)
        JiyukoCnt = Rs6.RecordCount - 1

        '自由項目１配列に自由項目１設定を格納
        For i = 0 To Rs6.RecordCount - 1
            Jiyuko(i) = fncNullString(Rs6.Fields("名称").Value, "")
            JiyukoCo(i) = fncNullDataL(Rs6.Fields("コード").Value, "0")
            Rs6.MoveNext()
        Next
        '自由項目１レコードセットをクローズする
        Rs6.Close()

        '自由項目２取得SQL文
        Sql = ""
        Sql = Sql & "SELECT "
        Sql = Sql & "  TM_自由項目２.コード, TM_自由項目２.名称 "
        Sql = Sql & "FROM TM_自由項目２ "

        '自由項目２レコードセットオープン
        Rs6.Open(Sql, mCn1, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockUnspecified)

        '自由項目２レコードセットのレコード数を格納
        ReDim Jiyuko2(Rs6.RecordCount - 1)
        ReDim JiyukoCo2(Rs6.RecordCount - 1)
        JiyukoCnt2 = Rs6.RecordCount - 1

        '自由項目２配列に自由項目２設定を格納
        For i = 0 To Rs6.RecordCount - 1
            Jiyuko2(i) = fncNullString(Rs6.Fields("名称").Value, "")
            JiyukoCo2(i) = fncNullDataL(Rs6.Fields("コード").Value, "0")
            Rs6.MoveNext()
        Next
        '自由項目２レコードセットをクローズする
        Rs6.Close()

        '自由項目３取得SQL文
        Sql = ""
        Sql = Sql & "SELECT "
        Sql = Sql & "  TM_自由項目３.コード, TM_自由項目３.名称 "
        Sql = Sql & "FROM TM_自由項目３ "

        '自由項目３レコードセットオープン
        Rs6.Open(Sql, mCn1, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockUnspecified)

        '自由項目３レコードセットのレコード数を格納
        ReDim Jiyuko3(Rs6.RecordCount - 1)
        ReDim JiyukoCo3(Rs6.RecordCount - 1)
        JiyukoCnt3 = Rs6.RecordCount - 1

        '自由項目３配列に自由項目３設定を格納
        For i = 0 To Rs6.RecordCount - 1
            Jiyuko3(i) = fncNullString(Rs6.Fields("名称").Value, "")
            JiyukoCo3(i) = fncNullDataL(Rs6.Fields("コード").Value, "0")
            Rs6.MoveNext()
        Next
        '自由項目３レコードセットをクローズする
        Rs6.Close()

        '自由項目４取得SQL文
        Sql = ""
        Sql = Sql & "SELECT "
        Sql = Sql & "  TM_自由項目４.コード, TM_自由項目４.名称 "
        Sql = Sql & "FROM TM_自由項目４ "

        '自由項目４レコードセットオープン
        Rs6.Open(Sql, mCn1, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockUnspecified)

        '自由項目４レコードセットのレコード数を格納
        ReDim Jiyuko4(Rs6.RecordCount - 1)
        ReDim JiyukoCo4(Rs6.RecordCount - 1)
        JiyukoCnt4 = Rs6.RecordCount - 1

        '自由項目４配列に自由項目４設定を格納
        For i = 0 To Rs6.RecordCount - 1
            Jiyuko4(i) = fncNullString(Rs6.Fields("名称").Value, "")
            JiyukoCo4(i) = fncNullDataL(Rs6.Fields("コード").Value, "0")
            Rs6.MoveNext()
        Next
        '自由項目４レコードセットをクローズする
        Rs6.Close()
    End Sub
	
	'-------------------------------------------------------------------------------
	' 機能      : 仕組み設定 
	'
	' 返り値    :
	'
	' 機能説明  :
	'
	' 備考      :
	'-------------------------------------------------------------------------------
	Private Sub SetSibori(ByRef s1 As String, ByRef s2 As String, ByRef index As Integer)
		
		' If the field named s1 in the current Rs4 row holds -1, the pair s1 and s2 is stored at
		' Sibori1(index) and Sibori2(index), and index is advanced. Because index is ByRef,
		' repeated calls pack the flagged pairs with no gaps. For example, index 2 with a flagged
		' field fills slot 2 and leaves index at 3.
		If Rs4.Fields(s1).Value = -1 Then
			Sibori1(index) = s1
			Sibori2(index) = s2
			index = index + 1
		End If
	End Sub
	
End Class
