' Loads one batch of measurement records for each of four table groups, prefixed TDW, TDB, TDJ and
' TDO, into form-level ADO recordsets. Each getData function builds a Hashtable of column lists
' keyed by fixed section codes and passes it, with its prefix, to getDataSQL. It then runs the
' three query strings that come back: a row count, the main sample query and the 食味判定 query. The
' first row of the main query sets the form's paired key fields and the sample count lngSamplesu,
' which all four functions share and reset. Each function returns 0 when both queries found rows,
' 3 when either was empty and 1 after an error.
Option Strict Off
Option Explicit On

Imports System.Data.OleDb
Imports GrapeCity.Win.Editors
Imports ADODB
Partial Public Class frmS0015
	Inherits System.Windows.Forms.Form
	
	'　変更履歴
	'　2013/06/05　重比対応
	'　2014/09/19  日付関連項目追加対応
	
	Function getData_W() As Integer
		
		' The integer keys are section codes that getDataSQL reads. 5000 lists the tables, 5001
		' and 5002 list selected columns, and 0 plus 1000 through 1120 list field groups. All four
		' getData functions add the same keys.
		Dim tblMst As Hashtable = New Hashtable
		Dim sqlstr As String
		Dim setfc As String
		Dim setfd As String
		
		tblMst.Add(5000, New String() {"Main", "重比測定値", "粒比測定値", "粒測定値", "長さ分布", "幅分布", "厚み分布", "白度分布", "整粒長さ分布", "整粒幅分布", "整粒厚み分布", "整粒白度分布", "食味判定"})
		tblMst.Add(5001, New String() {"Main.*", "重比測定値.*", "粒比測定値.*", "粒測定値.*", "食味判定.*"})
		tblMst.Add(5002, New String() {"長さ分布.長さ平均値", "長さ分布.長さ標準偏差", "幅分布.幅平均値", "幅分布.幅標準偏差", "厚み分布.厚み平均値", "厚み分布.厚み標準偏差", "白度分布.白度平均値", "白度分布.白度標準偏差", "整粒長さ分布.長さ平均値", "整粒長さ分布.長さ標準偏差", "整粒幅分布.幅平均値", "整粒幅分布.幅標準偏差", "整粒厚み分布.厚み平均値", "整粒厚み分布.厚み標準偏差", "整粒白度分布.白度平均値", "整粒白度分布.白度標準偏差"})
		
		' Each entry starts with a one-letter tag before the table name, and getDataSQL reads that
		' tag. A lone "*" fills a slot so this array has 20 entries in the same order in every
		' variant.
		tblMst.Add(0, New String() {"aMain.サンプルNo", "aMain.受付番号", "a食味判定.食味測定受付番号", "cMain.受付コード",  _
		"bMain.測定日付", "b食味判定.食味値測定日", "*", "bMain.受付日付", "aMain.年産", "dMain.品位コード",  _
		"eMain.品種コード", "aMain.ロットNo", "bMain.自由日付", "vMain.自由項目小数点１", "vMain.自由項目小数点２", "fMain.自由項目１コード", "gMain.自由項目２コード", "hMain.自由項目３コード", "iMain.自由項目４コード", "aMain.測定粒数"})
		
		tblMst.Add(1000, New String() {"k中完全粒", "k中粉状質粒", "k中被害粒", "k中着色粒", "k中砕粒", "k中異種・異物"})
		tblMst.Add(1020, New String() {"v食味判定.食味値", "v食味判定.タンパク質", "v食味判定.水分", "v食味判定.アミロース"})
		tblMst.Add(1040, New String() {"k完全粒", "k胴割粒", "k全粉状質粒", "k半粉状質粒", "k背腹白粒", "k損傷粒", "kその他被害粒", "kカメムシ", "kイネシン", "k全面着色粒", "k砕粒", "k異種", "k異物"})
		tblMst.Add(1080, New String() {"v長さ分布.長さ平均値", "v幅分布.幅平均値", "v厚み分布.厚み平均値", "v白度分布.白度平均値"})
		tblMst.Add(1100, New String() {"v整粒長さ分布.長さ平均値", "v整粒幅分布.幅平均値", "v整粒厚み分布.厚み平均値", "v整粒白度分布.白度平均値"})
		
		' Here the first slot is "*", where TDB and TDJ place jMain.胴割測定有無, so the other five
		' fields keep the same positions in all variants.
		tblMst.Add(1120, New String() {"*", "jMain.特徴量有無", "aMain.検量線番号", "aMain.機体番号", "aMain.千粒重", "aMain.ソフトNo"})
		
		Try
			' The two keys and the shared sample count are reset first, so an empty main result
			' leaves them at 0 rather than at an earlier call's values.
			svKey1 = 0
			svKey2 = 0
			lngSamplesu = 0
			
			
			sqlstr = ""
			setfc = ""
			setfd = ""
			
			' The three strings go in empty and are opened as queries below, so they are expected
			' back from getDataSQL filled: sqlstr for counting, setfc for the main records and
			' setfd for the 食味判定 records.
			getDataSQL("TDW", tblMst, sqlstr, setfc, setfd)
			
			'対象件数の取得
			mRs6.Open(sqlstr, mCn2, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockUnspecified)
			' A static cursor makes RecordCount give the real number of rows. This recordset is
			' closed at once because only the number is kept, in lngWcount.
			lngWcount = mRs6.RecordCount
			mRs6.Close()
			
			
			' Unlike the count query, this recordset and mRs10 stay open on success; only the
			' error path closes them.
			mRs6.Open(setfc, mCn2, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockUnspecified)
			If mRs6.RecordCount <> 0 Then
				lngSamplesu = mRs6.RecordCount
				' Right after Open the cursor sits on the first record, so these keys come from
				' the first row only.
				svKey1 = mRs6.Fields("TDW_Main.ソフトNo").Value
				svKey2 = mRs6.Fields("TDW_Main.サンプルNo").Value
			Else
				' This sets 3 but does not return, so the 食味判定 query still runs, and its own empty
				' check can also set 3.
				getData_W = 3
			End If
			
			'食味判定
			mRs10.Open(setfd, mCn2, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockUnspecified)
			If mRs10.RecordCount = 0 Then
				getData_W = 3
			End If
		Catch ex As Exception
			' Any failure, including one inside getDataSQL, shows the message, closes whichever
			' recordset is still open and returns 1, replacing an earlier 3.
			MsgBox(ex.Message)
			If mRs6.State = ADODB.ObjectStateEnum.adStateOpen Then
				mRs6.Close()
			End If
			If mRs10.State = ADODB.ObjectStateEnum.adStateOpen Then
				mRs10.Close()
			End If
			getData_W = 1
		Finally
			
		End Try
		
	End Function
	
	''' <summary>
	''' Follows the same steps as getData_W, but against TDB tables through mCn4, mRs7 and mRs11,
	''' filling lngBcount, svKey3 and svKey4; only the field lists differ.
	''' </summary>
	Function getData_B() As Integer
		
		Dim tblMst As Hashtable = New Hashtable
		Dim sqlstr As String
		Dim setfc As String
		Dim setfd As String
		
		tblMst.Add(5000, New String() {"Main", "重比測定値", "粒比測定値", "粒測定値", "長さ分布", "幅分布", "厚み分布", "白度分布", "整粒長さ分布", "整粒幅分布", "整粒厚み分布", "整粒白度分布", "食味判定"})
		tblMst.Add(5001, New String() {"Main.*", "重比測定値.*", "粒比測定値.*", "粒測定値.*", "食味判定.*"})
		tblMst.Add(5002, New String() {"長さ分布.長さ平均値", "長さ分布.長さ標準偏差", "幅分布.幅平均値", "幅分布.幅標準偏差", "厚み分布.厚み平均値", "厚み分布.厚み標準偏差", "白度分布.白度平均値", "白度分布.白度標準偏差", "整粒長さ分布.長さ平均値", "整粒長さ分布.長さ標準偏差", "整粒幅分布.幅平均値", "整粒幅分布.幅標準偏差", "整粒厚み分布.厚み平均値", "整粒厚み分布.厚み標準偏差", "整粒白度分布.白度平均値", "整粒白度分布.白度標準偏差"})
		
		tblMst.Add(0, New String() {"aMain.サンプルNo", "aMain.受付番号", "a食味判定.食味測定受付番号", "cMain.受付コード",  _
		"bMain.測定日付", "b食味判定.食味値測定日", "*", "bMain.受付日付", "aMain.年産", "dMain.品位コード",  _
		"eMain.品種コード", "aMain.ロットNo", "bMain.自由日付", "vMain.自由項目小数点１", "vMain.自由項目小数点２", "fMain.自由項目１コード", "gMain.自由項目２コード", "hMain.自由項目３コード", "iMain.自由項目４コード", "aMain.測定粒数"})
		
		tblMst.Add(1000, New String() {"k中整粒", "k中未熟粒", "k中被害粒", "k中死米", "k中着色粒", "k中胴割粒"})
		' Adds 脂肪酸度 as a fifth value, which the TDW list lacks.
		tblMst.Add(1020, New String() {"v食味判定.食味値", "v食味判定.タンパク質", "v食味判定.水分", "v食味判定.アミロース", "v食味判定.脂肪酸度"})
		' Group lengths under key 1040 differ between variants: 21 entries here, 13 for TDW and 20
		' for TDJ.
		tblMst.Add(1040, New String() {"k整粒", "k乳白粒", "k基部未熟粒", "k腹白未熟粒", "k青未熟粒", "kその他未熟粒", "k砕粒", "k胴割粒", "k発芽粒", "k芽くされ粒", "k茶米", "k斑点粒", "k虫害粒", "k病害粒", "k奇形粒", "kその他被害粒", "k青死米", "k白死米", "k全面着色粒", "k部分着色粒", "k赤米"})
		tblMst.Add(1080, New String() {"v長さ分布.長さ平均値", "v幅分布.幅平均値", "v厚み分布.厚み平均値", "v白度分布.白度平均値"})
		tblMst.Add(1100, New String() {"v整粒長さ分布.長さ平均値", "v整粒幅分布.幅平均値", "v整粒厚み分布.厚み平均値", "v整粒白度分布.白度平均値"})
		
		tblMst.Add(1120, New String() {"jMain.胴割測定有無", "jMain.特徴量有無", "aMain.検量線番号", "aMain.機体番号", "aMain.千粒重", "aMain.ソフトNo"})
		
		Try
			svKey3 = 0
			svKey4 = 0
			lngSamplesu = 0
			
			
			sqlstr = ""
			setfc = ""
			setfd = ""
			
			getDataSQL("TDB", tblMst, sqlstr, setfc, setfd)
			
			'対象件数の取得
			mRs7.Open(sqlstr, mCn4, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockUnspecified)
			lngBcount = mRs7.RecordCount
			mRs7.Close()
			
			mRs7.Open(setfc, mCn4, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockUnspecified)
			If mRs7.RecordCount <> 0 Then
				lngSamplesu = mRs7.RecordCount
				svKey3 = mRs7.Fields("TDB_Main.ソフトNo").Value
				svKey4 = mRs7.Fields("TDB_Main.サンプルNo").Value
			Else
				getData_B = 3
			End If
			
			'食味判定
			mRs11.Open(setfd, mCn4, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockUnspecified)
			If mRs11.RecordCount = 0 Then
				getData_B = 3
			End If
		Catch ex As Exception
			MsgBox(ex.Message)
			If mRs7.State = ADODB.ObjectStateEnum.adStateOpen Then
				mRs7.Close()
			End If
			If mRs11.State = ADODB.ObjectStateEnum.adStateOpen Then
				mRs11.Close()
			End If
			getData_B = 1
		Finally
			
		End Try
		
	End Function
	
	''' <summary>
	''' Follows the same steps for TDJ tables through mCn6, mRs107 and mRs111, filling lngJcount,
	''' svKey5 and svKey6.
	''' </summary>
	Function getData_J() As Integer
		
		Dim tblMst As Hashtable = New Hashtable
		Dim sqlstr As String
		Dim setfc As String
		Dim setfd As String
		
		tblMst.Add(5000, New String() {"Main", "重比測定値", "粒比測定値", "粒測定値", "長さ分布", "幅分布", "厚み分布", "白度分布", "整粒長さ分布", "整粒幅分布", "整粒厚み分布", "整粒白度分布", "食味判定"})
		tblMst.Add(5001, New String() {"Main.*", "重比測定値.*", "粒比測定値.*", "粒測定値.*", "食味判定.*"})
		tblMst.Add(5002, New String() {"長さ分布.長さ平均値", "長さ分布.長さ標準偏差", "幅分布.幅平均値", "幅分布.幅標準偏差", "厚み分布.厚み平均値", "厚み分布.厚み標準偏差", "白度分布.白度平均値", "白度分布.白度標準偏差", "整粒長さ分布.長さ平均値", "整粒長さ分布.長さ標準偏差", "整粒幅分布.幅平均値", "整粒幅分布.幅標準偏差", "整粒厚み分布.厚み平均値", "整粒厚み分布.厚み標準偏差", "整粒白度分布.白度平均値", "整粒白度分布.白度標準偏差"})
		
		tblMst.Add(0, New String() {"aMain.サンプルNo", "aMain.受付番号", "a食味判定.食味測定受付番号", "cMain.受付コード",  _
		"bMain.測定日付", "b食味判定.食味値測定日", "*", "bMain.受付日付", "aMain.年産", "dMain.品位コード",  _
		"eMain.品種コード", "aMain.ロットNo", "bMain.自由日付", "vMain.自由項目小数点１", "vMain.自由項目小数点２", "fMain.自由項目１コード", "gMain.自由項目２コード", "hMain.自由項目３コード", "iMain.自由項目４コード", "aMain.測定粒数"})
		
		tblMst.Add(1000, New String() {"k中整粒", "k中未熟粒", "k中被害粒", "k中死米", "k中着色粒", "k中胴割粒"})
		tblMst.Add(1020, New String() {"v食味判定.食味値", "v食味判定.タンパク質", "v食味判定.水分", "v食味判定.アミロース", "v食味判定.脂肪酸度"})
		tblMst.Add(1040, New String() {"k心白整粒", "k無心白整粒", "k青未熟粒", "k心白その他未熟粒", "k無心白その他未熟粒", _
		"k砕粒", "k胴割粒", "k発芽粒", "k芽くされ粒", "k茶米", "k斑点粒", "k虫害粒", _
		"k病害粒", "k奇形粒", "kその他被害粒", "k青死米", "k白死米", "k全面着色粒", _
		"k部分着色粒", "k赤米"})
		tblMst.Add(1080, New String() {"v長さ分布.長さ平均値", "v幅分布.幅平均値", "v厚み分布.厚み平均値", "v白度分布.白度平均値"})
		tblMst.Add(1100, New String() {"v整粒長さ分布.長さ平均値", "v整粒幅分布.幅平均値", "v整粒厚み分布.厚み平均値", "v整粒白度分布.白度平均値"})
		
		tblMst.Add(1120, New String() {"jMain.胴割測定有無", "jMain.特徴量有無", "aMain.検量線番号", "aMain.機体番号", "aMain.千粒重", "aMain.ソフトNo"})
		
		Try
			svKey5 = 0
			svKey6 = 0
			lngSamplesu = 0
			
			sqlstr = ""
			setfc = ""
			setfd = ""
			
			getDataSQL("TDJ", tblMst, sqlstr, setfc, setfd)
			
			'対象件数の取得
			mRs107.Open(sqlstr, mCn6, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockUnspecified)
			lngJcount = mRs107.RecordCount
			mRs107.Close()
			
			mRs107.Open(setfc, mCn6, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockUnspecified)
			If mRs107.RecordCount <> 0 Then
				lngSamplesu = mRs107.RecordCount
				svKey5 = mRs107.Fields("TDJ_Main.ソフトNo").Value
				svKey6 = mRs107.Fields("TDJ_Main.サンプルNo").Value
			Else
				getData_J = 3
			End If
			
			'食味判定
			mRs111.Open(setfd, mCn6, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockUnspecified)
			If mRs111.RecordCount = 0 Then
				getData_J = 3
			End If
		Catch ex As Exception
			MsgBox(ex.Message)
			If mRs107.State = ADODB.ObjectStateEnum.adStateOpen Then
				mRs107.Close()
			End If
			If mRs111.State = ADODB.ObjectStateEnum.adStateOpen Then
				mRs111.Close()
			End If
			getData_J = 1
		Finally
			
		End Try
	End Function
	
	''' <summary>
	''' The TDO variant reads only the Main and 食味判定 tables, through mCn8, mRs207 and mRs211, and
	''' fills lngOcount, svKey7 and svKey8.
	''' </summary>
	Function getData_O() As Integer
		
		Dim tblMst As Hashtable = New Hashtable
		Dim sqlstr As String
		Dim setfc As String
		Dim setfd As String
		
		tblMst.Add(5000, New String() {"Main", "食味判定"})
		tblMst.Add(5001, New String() {"Main.*", "食味判定.*"})
		' Sections with no columns are added as empty arrays rather than left out, so every key is
		' still present for getDataSQL.
		tblMst.Add(5002, New String() {})
		
		tblMst.Add(0, New String() {"aMain.サンプルNo", "aMain.受付番号", "a食味判定.食味測定受付番号", "cMain.受付コード",  _
		"bMain.測定日付", "b食味判定.食味値測定日", "*", "bMain.受付日付", "aMain.年産", "dMain.品位コード",  _
		"eMain.品種コード", "aMain.ロットNo", "bMain.自由日付", "vMain.自由項目小数点１", "vMain.自由項目小数点２", "fMain.自由項目１コード", "gMain.自由項目２コード", "hMain.自由項目３コード", "iMain.自由項目４コード", "aMain.測定粒数"})
		
		tblMst.Add(1000, New String() {})
		
		tblMst.Add(1020, New String() {"v食味判定.食味値", "v食味判定.タンパク質", "v食味判定.水分", "v食味判定.アミロース", "v食味判定.脂肪酸度"})
		
		tblMst.Add(1040, New String() {})
		tblMst.Add(1080, New String() {})
		tblMst.Add(1100, New String() {})
		
		' The "*" slots mark fields this variant does not select, keeping the six positions
		' aligned with the other variants.
		tblMst.Add(1120, New String() {"*", "*", "aMain.検量線番号", "aMain.機体番号", "*", "aMain.ソフトNo"})
		
		Try
			svKey7 = 0
			svKey8 = 0
			lngSamplesu = 0
			
			sqlstr = ""
			setfc = ""
			setfd = ""
			
			getDataSQL("TDO", tblMst, sqlstr, setfc, setfd)
			
			'対象件数の取得
			mRs207.Open(sqlstr, mCn8, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockUnspecified)
			lngOcount = mRs207.RecordCount
			mRs207.Close()
			
			
			mRs207.Open(setfc, mCn8, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockUnspecified)
			If mRs207.RecordCount <> 0 Then
				lngSamplesu = mRs207.RecordCount
				svKey7 = mRs207.Fields("TDO_Main.ソフトNo").Value
				svKey8 = mRs207.Fields("TDO_Main.サンプルNo").Value
			Else
				getData_O = 3
			End If
			
			' The 食味判定 query is opened only when setfd holds text; when setfd is empty, the result
			' depends on the main query alone.
			If setfd <> "" Then
				'食味判定
				mRs211.Open(setfd, mCn8, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockUnspecified)
				If mRs211.RecordCount = 0 Then
					getData_O = 3
				End If
			End If
		Catch ex As Exception
			MsgBox(ex.Message)
			' These checks test for "not closed" rather than "open", so a recordset in any
			' non-closed state is closed as well, before returning 1.
			If mRs207.State <> ADODB.ObjectStateEnum.adStateClosed Then
				mRs207.Close()
			End If
			If mRs211.State <> ADODB.ObjectStateEnum.adStateClosed Then
				mRs211.Close()
			End If
			getData_O = 1
		Finally
			
		End Try
		
	End Function
End Class
