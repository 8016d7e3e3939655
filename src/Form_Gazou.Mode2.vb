' Prints the page for one sample, chosen by nSoftNo and nSampleNo. Mode2 picks a table prefix from
' cmdsw1 and opens that sample's distribution row into Rs2 and its measurement row into Rs3. It
' then reads six code/name master tables through Rs6, one after another, and turns the sample's
' codes into display names in the shared fields HiniCode1, HinsyuCode1 and JiyuKomoku1–4. After
' that it calls InsatuSentubu and then Hidari2 to draw on the page. fncGetImg separately maps a
' running index to a 20-wide grid slot.
Option Strict Off
Option Explicit On
Partial Public Class Form_Gazou
	Inherits System.Windows.Forms.Form
	Private ReadOnly nMaxCount As Integer = 2000
	''' <summary>
	''' VB array bounds are upper indexes, so this holds 31 elements (0–30), and the two arrays
	''' below hold 2001 (0–nMaxCount).
	''' </summary>
	Private nHanbetuCount(30) As Long
	Private nHanbetu(nMaxCount) As Integer
	Private nSelectGazou(nMaxCount) As Integer
	Private SqlLoop As Long
	
	''' <summary>
	''' Rs2 holds the joined distribution row, Rs3 the joined measurement row, and Rs6 is reopened
	''' for each master table in turn.
	''' </summary>
	Private Rs2 As New ADODB.Recordset
	Private Rs3 As New ADODB.Recordset
	Private Rs4 As New ADODB.Recordset
	Private Rs5 As New ADODB.Recordset
	Private Rs6 As New ADODB.Recordset
	
	
	Private PenStyle As New System.Drawing.Pen(System.Drawing.Color.Black)
	Private Align As New System.Drawing.StringFormat
	
	Private GazouSelectIndex As Short = 0

	Public Sub New()
		InitializeComponent()
	End Sub

	''' <summary>
	''' Runs the whole path for the current sample: queries, master lookups, name resolution and
	''' drawing. It closes Rs2 and Rs3 when it finishes.
	''' </summary>
	Public Sub Mode2(ByRef e As System.Drawing.Printing.PrintPageEventArgs)
		System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
		
		Dim i As Long
		Dim j As Long
		Dim GazouPath As String
		Dim x As Long
		
		Dim Z As Long
		Dim Y As Long
		Dim TblName As String
		Dim temp As String
		Dim temp1 As String
		
		Dim MeisyouName1() As String
		Dim MeisyouCode1() As Integer
		Dim MeisyouName2() As String
		Dim MeisyouCode2() As Integer
		Dim MeisyouName3() As String
		Dim MeisyouCode3() As Long
		Dim MeisyouName4() As String
		Dim MeisyouCode4() As Long
		Dim MeisyouName5() As String
		Dim MeisyouCode5() As Long
		Dim MeisyouName6() As String
		Dim MeisyouCode6() As String
		
		Dim MaxIdx1 As Integer
		Dim MaxIdx2 As Long
		Dim MaxIdx3 As Integer
		Dim MaxIdx4 As Long
		Dim MaxIdx5 As Long
		Dim MaxIdx6 As Long
		
		Dim row As Long
		'*************************************************************************************
		'
		'   Spread1ではなく、親フォームのSpread1(vaSpread1)を使用して判別する必要アリ　2013.09.05
		'
		row = frmS0014.vaSpread1_Sheet1.ActiveRow.Index
		'*************************************************************************************
		
		Select Case cmdsw1
			' Only cmdsw1 values 0–3 are handled; any other value returns before any query runs,
			' with the wait cursor still set.
			Case 0
				TblName = "TDW"
			Case 1
				TblName = "TDB"
			Case 2
				TblName = "TDJ"
			Case 3
				TblName = "TDO"
			Case Else
				Exit Sub
		End Select
		
		
		' An ADO Recordset raises an error if Open is called while it is already open. These
		' checks close anything left open by a call that exited early.
		If Rs2.State = ADODB.ObjectStateEnum.adStateOpen Then Rs2.Close()
		If Rs3.State = ADODB.ObjectStateEnum.adStateOpen Then Rs3.Close()
		If Rs6.State = ADODB.ObjectStateEnum.adStateOpen Then Rs6.Close()
		temp = ""
		' The four distribution tables have no join condition between them, only the same
		' ソフトNo/サンプルNo filter on each. With one row per table the result is one row; with 2 rows
		' in one table and 1 in the others, it is 2 rows. Only the first row is read.
		temp = "SELECT * " & " FROM " & TblName & "_長さ分布 , " & TblName & "_幅分布 , " & TblName & "_厚み分布 , " & TblName & "_白度分布"
		temp = temp & " WHERE ( " & TblName & "_長さ分布.ソフトNo = " & CStr(nSoftNo) & " " & " AND   " & TblName & "_幅分布.ソフトNo = " & CStr(nSoftNo) & " " & " AND   " & TblName & "_厚み分布.ソフトNo = " & CStr(nSoftNo) & " " & " AND   " & TblName & "_白度分布.ソフトNo = " & CStr(nSoftNo) & " " & " AND   " & TblName & "_長さ分布.サンプルNo = " & CStr(nSampleNo) & " " & " AND   " & TblName & "_幅分布.サンプルNo = " & CStr(nSampleNo) & " " & " AND   " & TblName & "_厚み分布.サンプルNo = " & CStr(nSampleNo) & " " & " AND   " & TblName & "_白度分布.サンプルNo = " & CStr(nSampleNo) & " ) "
		Select Case cmdsw1
			Case 0
				' Prefixes map to connections: TDW uses mCn2, TDB mCn4, TDJ mCn6 and TDO mCn8. The
				' master tables below always use mCn1.
				Rs2.Open(temp, mCn2, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockUnspecified)
			Case 1
				Rs2.Open(temp, mCn4, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockUnspecified)
			Case 2
				Rs2.Open(temp, mCn6, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockUnspecified)
			Case 3
				Rs2.Open(temp, mCn8, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockUnspecified)
			Case Else
				Exit Sub
		End Select
		
		
		temp = ""
		' The five tables are chained on both ソフトNo and サンプルNo and then limited to the current
		' sample. Mode2 only reads Rs3's current (first) row.
		temp = "SELECT * " & " FROM " & TblName & "_Main , " & TblName & "_重比測定値 , " & TblName & "_粒比測定値 , " & TblName & "_粒測定値, " & TblName & "_食味判定"
		temp = temp & " WHERE " & TblName & "_Main.ソフトNo = " & TblName & "_重比測定値.ソフトNo " & " AND   " & TblName & "_重比測定値.ソフトNo = " & TblName & "_粒比測定値.ソフトNo " & " AND   " & TblName & "_粒比測定値.ソフトNo = " & TblName & "_粒測定値.ソフトNo " & " AND   " & TblName & "_粒測定値.ソフトNo = " & TblName & "_Main.ソフトNo " & " AND   " & TblName & "_食味判定.ソフトNo = " & TblName & "_Main.ソフトNo " & " AND   " & TblName & "_Main.サンプルNo = " & TblName & "_重比測定値.サンプルNo " & " AND   " & TblName & "_重比測定値.サンプルNo = " & TblName & "_粒比測定値.サンプルNo " & " AND   " & TblName & "_粒比測定値.サンプルNo = " & TblName & "_粒測定値.サンプルNo " & " AND   " & TblName & "_粒測定値.サンプルNo = " & TblName & "_Main.サンプルNo " & " AND   " & TblName & "_食味判定.サンプルNo = " & TblName & "_Main.サンプルNo " & " AND   ( " & "( " & TblName & "_Main.ソフトNo = " & CStr(nSoftNo) & " " & " AND   " & TblName & "_Main.サンプルNo = " & CStr(nSampleNo) & " ) "
		temp = temp & " ) "
		Select Case cmdsw1
			Case 0
				Rs3.Open(temp, mCn2, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockUnspecified)
			Case 1
				Rs3.Open(temp, mCn4, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockUnspecified)
			Case 2
				Rs3.Open(temp, mCn6, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockUnspecified)
			Case 3
				Rs3.Open(temp, mCn8, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockUnspecified)
			Case Else
				Exit Sub
		End Select
		
		
		SqlLoop = 1
		Y = 0
		Z = 0
		
		
		'値の設定
		'品位の設定
		temp = ""
		temp = "SELECT "
		temp = temp & "  TM_品位.コード, TM_品位.名称 "
		temp = temp & "FROM TM_品位 "
		' A static cursor is used because it reports a real RecordCount, which sizes the arrays
		' below. If the table is empty, RecordCount − 1 is −1: the arrays come out empty, the copy
		' loop does not run, and the later lookup loop for this table is skipped.
		Rs6.Open(temp, mCn1, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockUnspecified)
		
		ReDim MeisyouName1(Rs6.RecordCount - 1)
		ReDim MeisyouCode1(Rs6.RecordCount - 1)
		
		MaxIdx1 = Rs6.RecordCount - 1
		
		For i = 0 To Rs6.RecordCount - 1
			' Position i is shared with MenuData1(i) in the lookup below, so the names depend on
			' rows arriving in the same order as the MenuData entries. The query has no ORDER BY.
			MeisyouName1(i) = Rs6.Fields("名称").Value
			MeisyouCode1(i) = Rs6.Fields("コード").Value
			Rs6.MoveNext()
		Next 
		Rs6.Close()
		
		'品種の設定
		temp = ""
		temp = "SELECT "
		temp = temp & "  TM_品種.コード, TM_品種.名称 "
		temp = temp & "FROM TM_品種 "
		Rs6.Open(temp, mCn1, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockUnspecified)
		
		ReDim MeisyouName2(Rs6.RecordCount - 1)
		ReDim MeisyouCode2(Rs6.RecordCount - 1)
		
		MaxIdx2 = Rs6.RecordCount - 1
		
		For i = 0 To Rs6.RecordCount - 1
			MeisyouName2(i) = Rs6.Fields("名称").Value
			MeisyouCode2(i) = Rs6.Fields("コード").Value
			Rs6.MoveNext()
		Next 
		Rs6.Close()


		'自由項目名１の設定
		temp = ""
		temp = "SELECT "
		temp = temp & "  TM_自由項目１.コード, TM_自由項目１.名称 "
		temp = temp & "FROM TM_自由項目１ "
		Rs6.Open(temp, mCn1, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockUnspecified)
		
		ReDim MeisyouName3(Rs6.RecordCount - 1)
		ReDim MeisyouCode3(Rs6.RecordCount - 1)
		
		MaxIdx3 = Rs6.RecordCount - 1
		
		For i = 0 To Rs6.RecordCount - 1
			MeisyouName3(i) = Rs6.Fields("名称").Value
			MeisyouCode3(i) = Rs6.Fields("コード").Value
			Rs6.MoveNext()
		Next 
		Rs6.Close()
		

		'自由項目名２の設定
		temp = ""
		temp = "SELECT "
		temp = temp & "  TM_自由項目２.コード, TM_自由項目２.名称 "
		temp = temp & "FROM TM_自由項目２ "
		Rs6.Open(temp, mCn1, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockUnspecified)
		
		ReDim MeisyouName4(Rs6.RecordCount - 1)
		ReDim MeisyouCode4(Rs6.RecordCount - 1)
		
		MaxIdx4 = Rs6.RecordCount - 1
		
		For i = 0 To Rs6.RecordCount - 1
			MeisyouName4(i) = Rs6.Fields("名称").Value
			MeisyouCode4(i) = Rs6.Fields("コード").Value
			Rs6.MoveNext()
		Next 
		Rs6.Close()


		'自由項目名３の設定
		temp = ""
		temp = "SELECT "
		temp = temp & "  TM_自由項目３.コード, TM_自由項目３.名称 "
		temp = temp & "FROM TM_自由項目３ "
		Rs6.Open(temp, mCn1, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockUnspecified)
		
		ReDim MeisyouName5(Rs6.RecordCount - 1)
		ReDim MeisyouCode5(Rs6.RecordCount - 1)
		
		MaxIdx5 = Rs6.RecordCount - 1
		
		For i = 0 To Rs6.RecordCount - 1
			MeisyouName5(i) = Rs6.Fields("名称").Value
			MeisyouCode5(i) = Rs6.Fields("コード").Value
			Rs6.MoveNext()
		Next 
		Rs6.Close()

		'自由項目名４の設定
		temp = ""
		temp = "SELECT "
		temp = temp & "  TM_自由項目４.コード, TM_自由項目４.名称 "
		temp = temp & "FROM TM_自由項目４ "
		Rs6.Open(temp, mCn1, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockUnspecified)
		
		ReDim MeisyouName6(Rs6.RecordCount - 1)
		ReDim MeisyouCode6(Rs6.RecordCount - 1)
		
		MaxIdx6 = Rs6.RecordCount - 1
		
		For i = 0 To Rs6.RecordCount - 1
			MeisyouName6(i) = Rs6.Fields("名称").Value
			' Unlike the other five master tables, codes here go into a String array, so they are
			' compared as text.
			MeisyouCode6(i) = Rs6.Fields("コード").Value
			Rs6.MoveNext()
		Next 
		Rs6.Close()

		With e.Graphics
			j = row
			Select Case cmdsw1
				Case 0
					TblName = "TDW"
					' The file path comes from Rs2's first-row keys plus a per-prefix number (1,
					' 0, 2, 3) and 1. TblName is set again to the same prefix it already had.
					GazouPath = GetGazouPath(Rs2.Fields(TblName & "_長さ分布.ソフトNo").Value, Rs2.Fields(TblName & "_長さ分布.サンプルNo").Value, 1, 1)
				Case 1
					TblName = "TDB"
					GazouPath = GetGazouPath(Rs2.Fields(TblName & "_長さ分布.ソフトNo").Value, Rs2.Fields(TblName & "_長さ分布.サンプルNo").Value, 0, 1)
				Case 2
					TblName = "TDJ"
					GazouPath = GetGazouPath(Rs2.Fields(TblName & "_長さ分布.ソフトNo").Value, Rs2.Fields(TblName & "_長さ分布.サンプルNo").Value, 2, 1)
				Case 3
					TblName = "TDO"
					GazouPath = GetGazouPath(Rs2.Fields(TblName & "_長さ分布.ソフトNo").Value, Rs2.Fields(TblName & "_長さ分布.サンプルNo").Value, 3, 1)
				Case Else
					Exit Sub
			End Select
			
			' Drawing happens if the image file exists or GraphGazo is 2. Because Or does not
			' short-circuit, Dir still runs when GraphGazo is 2. If neither holds, nothing is
			' drawn, but the recordsets are still closed.
			If Len(Dir(GazouPath, FileAttribute.Normal)) > 0 Or GraphGazo = 2 Then
				'描画　あり ************
				
				HiniCode1 = ""
				HinsyuCode1 = ""
				JiyuKomoku1 = ""
				JiyuKomoku2 = ""
				JiyuKomoku3 = ""
				JiyuKomoku4 = ""
				
				
				'品位の設定
				For x = 0 To MaxIdx1
					
					' A null code matches no master row. The first matching
					' master row wins, and if its MenuData entry is not in use the name stays
					' blank.
					If Not IsDBNull(Rs3.Fields("品位コード").Value) AndAlso Rs3.Fields("品位コード").Value = MeisyouCode1(x) Then
						If MenuData1(x).blnsiyou = True Then
							HiniCode1 = MeisyouName1(x)
						Else
							HiniCode1 = ""
						End If
						Exit For
					End If
				Next x
				
				'品種の設定
				For x = 0 To MaxIdx2
					If Not IsDBNull(Rs3.Fields("品種コード").Value) AndAlso Rs3.Fields("品種コード").Value = MeisyouCode2(x) Then
						If MenuData2(x).blnsiyou = True Then
							HinsyuCode1 = MeisyouName2(x)
						Else
							HinsyuCode1 = ""
						End If
						Exit For
					End If
				Next x
				
				'自由項目名１の設定
				For x = 0 To MaxIdx3
					If Not IsDBNull(Rs3.Fields("自由項目１コード").Value) AndAlso Rs3.Fields("自由項目１コード").Value = MeisyouCode3(x) Then
						If MenuData3(x).blnsiyou = True Then
							JiyuKomoku1 = MeisyouName3(x)
						Else
							JiyuKomoku1 = ""
						End If
						Exit For
					End If
				Next x

				'自由項目名２の設定
				For x = 0 To MaxIdx4
					If Not IsDBNull(Rs3.Fields("自由項目２コード").Value) AndAlso Rs3.Fields("自由項目２コード").Value = MeisyouCode4(x) Then
						If MenuData4(x).blnsiyou = True Then
							JiyuKomoku2 = MeisyouName4(x)
						Else
							JiyuKomoku2 = ""
						End If
						Exit For
					End If
				Next x
				
				'自由項目名３の設定
				For x = 0 To MaxIdx5
					If Not IsDBNull(Rs3.Fields("自由項目３コード").Value) AndAlso Rs3.Fields("自由項目３コード").Value = MeisyouCode5(x) Then
						If MenuData5(x).blnsiyou = True Then
							JiyuKomoku3 = MeisyouName5(x)
						Else
							JiyuKomoku3 = ""
						End If
						Exit For
					End If
				Next x

				'自由項目名４の設定
				temp1 = IIf(IsDBNull(Rs3.Fields("自由項目４コード").Value), "", Rs3.Fields("自由項目４コード").Value)
				For x = 0 To MaxIdx6
					If temp1 = MeisyouCode6(x) Then
						If MenuData6(x).blnsiyou = True Then
							JiyuKomoku4 = MeisyouName6(x)
						Else
							JiyuKomoku4 = ""
						End If
						Exit For
					End If
				Next x

				' InsatuSentubu and then Hidari2 receive the same page arguments once all six
				' names are set.
				Call InsatuSentubu(e)
				Call Hidari2(e)
			End If
		End With
		
		' These closes are reached only when nothing above threw. Otherwise the checks at the top
		' of the next call close the recordsets.
		Rs2.Close()
		Rs3.Close()
		
		System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
	End Sub
	''' <summary>
	''' Converts a running index into a row number plus a 60×120 cell at a 66-pixel horizontal
	''' pitch, 20 slots per row.
	''' </summary>
	Private Sub fncGetImg(ByVal SetIndex As Integer, ByRef GetImgIndex As Integer, ByRef GetX As Integer, ByRef GetY As Integer, ByRef GetWidth As Integer, ByRef GetHeight As Integer)
		Dim imgCol As Integer
		Dim imgRow As Integer
		Dim startX As Integer
		Dim startY As Integer
		
		imgCol = 1
		imgRow = 1
		
		' Fix truncates, so SetIndex 45 gives imgRow 2 and imgCol 6. That yields startX (6−1)×66 =
		' 330, and startY = Int(5/20)×66×1.8 = 0.
		imgRow = Fix(SetIndex / 20)
		imgCol = SetIndex Mod 20 + 1
		
		startX = ((imgCol - 1) Mod 20) * 66
		startY = Int((imgCol - 1) / 20) * 66 * 1.8
		
		' The row number is returned as GetImgIndex, while GetX and GetY give the position within
		' that row.
		GetImgIndex = imgRow
		GetX = startX
		GetY = startY
		GetWidth = 60
		GetHeight = 120
		
	End Sub
End Class
