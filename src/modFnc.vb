' Shared helpers for the forms: folder and file pickers, string functions named after the VB6 byte
' functions, converters that turn database values (including DBNull) into strings, numbers or
' dates with a fallback, and accessors for frmS001's fields. It also resets four variables defined
' outside this module and checks for printers. The frmS001 accessors read and write the default
' form instance, so they only see data while that form holds it.
Option Strict Off
Option Explicit On

Imports ADODB
Imports System.IO


Module modFnc
	
	''' <summary>
	''' Empty-date mask: an underscore for every digit of the yyyy/MM/dd layout that fncNullDateS
	''' produces by default.
	''' </summary>
	Public Const CstGcDateEmpty As String = "____/__/__"
	
	'==============================================================================
	'　機能      ：フォルダー名の取得
	'　返り値    ：選択されたフォルダー名
	'==============================================================================
	'　機能      ：フォルダー選択ダイアログ表示
	'　返り値    ：選択されたフォルダ名
	'　機能説明  ：
	'　備考      ：
	'==============================================================================
	Public Function ShowFolderDialog(ByVal strDir As String, _
								ByRef intResult As Integer, _
								Optional ByVal strTitle As String = "フォルダ選択") As String
		
		' The return value is preset to strDir, so a cancelled dialog hands the caller's folder
		' back unchanged; intResult tells the caller which case occurred.
		Dim objFBD As System.Windows.Forms.FolderBrowserDialog
		
		' 初期値設定
		ShowFolderDialog = strDir
		
		' ダイアログを表示するクラスのインスタンスを作成する
		objFBD = New System.Windows.Forms.FolderBrowserDialog
		
		With objFBD
			' タイトルを指定する
			.Description = strTitle
			' 初期表示するディレクトリをデスクトップにする
			.RootFolder = System.Environment.SpecialFolder.Desktop
			' 「新しいフォルダを作成する」を表示しない
			.ShowNewFolderButton = False
			
			' 初期表示するディレクトリを設定する
			If System.IO.Directory.Exists(strDir) Then
				' SelectedPath is set only for a folder that exists; otherwise the dialog opens at
				' the Desktop root set above.
				.SelectedPath = strDir
			End If
			
			' ダイアログを表示し結果が[OK]の場合、選択されたフォルダ名を返す
			If .ShowDialog() = System.Windows.Forms.DialogResult.OK Then
				' 1 means OK, and the function returns the chosen path.
				intResult = 1
				ShowFolderDialog = .SelectedPath
			Else
				' 2 covers Cancel and any other result; the return stays strDir.
				intResult = 2
			End If
			' SelectedPath has already been copied out, so disposing here loses nothing.
			.Dispose()
		End With
		
	End Function
	
	'ファイル選択ダイアログ
	Public Function OpenFileDialog(ByVal strDir As String, _
						Optional ByVal strTitle As String = "ファイル選択") As String
		
		Dim objFD As New System.Windows.Forms.OpenFileDialog
		
		' ファイル選択ダイアログ
		With objFD
			' The start folder is cleared rather than set to strDir, so strDir serves only as the
			' value returned on cancel.
			.InitialDirectory = ""
			' The CSV filter comes first, so it is the one selected when the dialog opens.
			.Filter = "csv files (*.csv)|*.csv|All files (*.*)|*.*"
			.Multiselect = False
			.Title = strTitle
			
			' ファイル選択ダイアログ表示
			If .ShowDialog() = System.Windows.Forms.DialogResult.OK Then
				OpenFileDialog = .FileName
			Else
				' On cancel the caller's strDir comes back, so callers cannot tell a cancel from
				' re-picking the same file.
				OpenFileDialog = strDir
			End If
			.Dispose()
			
		End With
	End Function
	
	'*******************************************************************************
	'* 機能       DoEventメソッドの宣言
	'* 返り値     なし
	'* 機能説明   System.Windows.Forms.Applicationは仮想関数ではないのです
	'*　　　　　 そのため呼び出し元の名前空間により呼び出し先が異なるのです
	'*            そこでSystem.Windows.Forms.Applicationを指定にDoEventsを呼べるようにします
	'* 備考       このDoEvents関数にはオーバーロード機能がないので引数はつけれません
	'*******************************************************************************
	Public Sub DoEvents()
		' Runs the Windows Forms message loop once, processing pending messages before returning.
		System.Windows.Forms.Application.DoEvents()
	End Sub
	
	'-------------------------------------------------------------------------------
	'機能：LenB関数　指定された文字列に含まれるバイト数を返す
	'引数：strData  対象文字列
	'返値：Long     バイト数
	'機能説明：
	'備考：
	'-------------------------------------------------------------------------------
	Public Function LenB(ByVal strData As String) As Long
		
		' Bytes are counted as Shift_JIS, so single-byte characters count 1 and Japanese
		' characters count 2: "Aあ" gives 3.
		Dim objEnc As System.Text.Encoding '文字コード
		
		'文字コード設定
		objEnc = System.Text.Encoding.GetEncoding("Shift_JIS")
		
		'文字列バイト数を返す
		LenB = objEnc.GetByteCount(strData)
		
	End Function
	
	'-------------------------------------------------------------------------------
	'機能：LeftB関数　文字列の左側から指定されたバイト数分取得する
	'引数：strData   対象文字列
	'　　：dblLength バイト数
	'返値：Left      文字列
	'機能説明：
	'備考：
	'-------------------------------------------------------------------------------
	Public Function LeftB(ByVal strData As String, ByVal lngLength As Long) As String
		' Mid counts characters, not bytes, so LeftB("Aあい", 2) returns "Aあ"; a negative length
		' raises ArgumentException.
		LeftB = Mid(strData, 1, lngLength)
	End Function
	
	'-------------------------------------------------------------------------------
	'機能：MidB関数　指定された位置から指定されたバイト数分取得する
	'引数：strData  対象文字列
	'　　：lngStart 開始位置
	'　　：lngEnd   バイト数
	'返値：Long     文字列
	'機能説明：
	'備考：
	'-------------------------------------------------------------------------------
	Public Function MidB(ByVal strData As String, ByVal lngStart As Long, ByVal lngEnd As Long) As String
		' Start is 1-based and both arguments count characters; a start below 1 raises
		' ArgumentException.
		MidB = Mid(strData, lngStart, lngEnd)
	End Function
	
	'-------------------------------------------------------------------------------
	'機能：Right関数　文字列の右側から指定されたバイト数分取得する
	'引数：strData   対象文字列
	'　　：dblLength バイト数
	'返値：String    文字コード
	'機能説明：
	'備考：
	'-------------------------------------------------------------------------------
	Public Function RightB(ByVal strData As String, ByVal lngLength As Long) As String
		
		'Right文字列を返す
		RightB = Mid(strData, Math.Max(strData.Length - lngLength + 1, 1))
		
	End Function
	
	'-------------------------------------------------------------------------------
	'機能：文字列の指定位置の文字コードを返す（位置が文字列の外なら0）
	'引数：strData  対象文字列
	'　　：lngPos   位置
	'返値：Long     文字コード
	'-------------------------------------------------------------------------------
	Public Function Get_Char(ByVal strData As String, ByVal lngPos As Long) As Long
		' A position past the end yields 0, e.g. Get_Char("AB", 3) = 0, while Get_Char("AB", 2) =
		' 66; a position below 1 reaches Mid and throws.
		If lngPos > Len(strData) Then
			Return 0
		End If
		Return AscW(Mid(strData, lngPos, 1))
	End Function
	
	'-------------------------------------------------------------------------------
	'機能：AscB関数　文字列の内部表現を数値に変換
	'引数：strData   対象文字列
	'返値：Long      文字コード(内部コード)
	'機能説明：
	'備考：
	'*******************************************************************************
	Public Function AscB(ByVal strData As String) As String
		' Asc takes only the first character, and the numeric code is returned as text because the
		' return type is String; an empty string throws.
		AscB = Asc(strData)
	End Function
	
	'-------------------------------------------------------------------------------
	'機能：ChrB関数　文字コードを文字に変換する関数
	'引数：bytValue  文字コード
	'返値：String    変換後文字列
	'機能説明：
	'備考：
	'-------------------------------------------------------------------------------
	Public Function ChrB(ByVal bytValue As String) As String
		' The text argument is converted to a number before Chr, so non-numeric text fails in that
		' conversion.
		ChrB = Chr(bytValue) '変換
	End Function
	
	'-------------------------------------------------------------------------------
	'機能 :NULL値の日付を空文字に変換する関数
	'引数 :objData   対象オブジェクト
	'返値 :NULL値の場合=空文字  objData="2007/04/04" → "2007/04/04"
	'機能説明 :*******************************************************************************
	Public Function fncNullDateS(ByVal objData As Object, Optional ByVal strFormat As String = "yyyy/MM/dd", Optional ByVal strDef As String = "") As String
		Dim strWk As String
		' Nothing is not DBNull, but IsDate rejects it, so it also yields strDef.
		If IsDBNull(objData) Then
			'DBNullの場合、空文字を変換
			fncNullDateS = strDef
		Else
			'日付型じゃない場合、（固定長で来ます)
			If IsDate(objData) Then
				'日付型の場合、YYYY/MM/DD形式で返します
				strWk = Format(CDate(objData), strFormat)
				' In .NET formats "/" becomes the culture's date separator, so hyphens are turned
				' back into slashes: a date of 2007-04-04 gives "2007/04/04".
				strWk = Replace(strWk, "-", "/")
				fncNullDateS = strWk
			Else
				'日付型でない場合、空文字を変換
				fncNullDateS = strDef
			End If
		End If
	End Function
	
	'-------------------------------------------------------------------------------
	'機能 :NULL値を数値０に変換する関数
	'引数 :objData   対象オブジェクト
	'返値 : 0    NULL値の場合=0  objData="1" → 1
	'機能説明 : *******************************************************************************
	Public Function fncNullDataL(ByVal objData As Object, Optional ByVal strDef As String = "0") As Long
		' strDef must itself parse as a number, or CLng throws in both fallback branches.
		If IsDBNull(objData) Then
			'DBNullの場合、0に変換
			fncNullDataL = CLng(strDef)
		Else
			'数値型じゃない場合、0に変換（固定長で来る為）
			If IsNumeric(objData) Then
				' CLng rounds halves to even: "2.5" gives 2 and "3.5" gives 4; values beyond the
				' Long range throw OverflowException.
				fncNullDataL = CLng(objData)
			Else
				fncNullDataL = CLng(strDef)
			End If
		End If
	End Function
	
	'-------------------------------------------------------------------------------
	'機能      ：NULL値を数値０.０に変換する関数
	'返り値    ：　0    NULL値の場合=0  objData="1" → 1
	'機能説明  ：
	'備考      ：
	'-------------------------------------------------------------------------------
	Public Function fncNullDataD(ByVal objData As Object, Optional ByVal strDef As String = "0.0") As Decimal
		If IsDBNull(objData) Then
			'DBNullの場合、0に変換
			fncNullDataD = CDec(strDef)
		Else
			'数値型じゃない場合、0に変換（固定長で来る為）
			If IsNumeric(objData) Then
				' Unlike fncNullDataL, fractions are kept: "1.25" gives 1.25.
				fncNullDataD = CDec(objData)
			Else
				fncNullDataD = CDec(strDef)
			End If
		End If
	End Function
	
	Public Function fnc_GetUketukeno_K() As String
		' Reads frmS001's txtK受付番号; fnc_UketukeTextSet writes the same member.
		fnc_GetUketukeno_K = frmS001.txtK受付番号
	End Function
	
	Public Function fnc_GetUketukeno_S() As String
		fnc_GetUketukeno_S = frmS001.txtS測定No
	End Function
	
	Public Function fnc_GetSokuteiDate_K() As String
		fnc_GetSokuteiDate_K = frmS001.txtK測定日付
	End Function
	
	Public Function fnc_GetSokuteiDate_S() As String
		fnc_GetSokuteiDate_S = frmS001.txtS測定日付
	End Function
	
	Public Function fnc_GetJiyuukoumoku4() As String
		With frmS001
			' The two combo texts are joined without a separator, e.g. "A" and "1" give "A1".
			fnc_GetJiyuukoumoku4 = .cmbKoumoku4_0.Text & .cmbKoumoku4_2_0.Text
		End With
	End Function
	
	Public Sub fnc_UketukeTextSet(ByVal strSetText As String)
		frmS001.txtK受付番号 = strSetText
	End Sub
	
	Public Sub fnc_SokuteiDateTextSet(ByVal strSetText As String)
		' Writes the K date field, the one fnc_GetSokuteiDate_K reads, not the S field.
		frmS001.txtK測定日付 = strSetText
	End Sub
	
	Public Function fncNullString(ByVal objData As Object, Optional ByVal strDef As String = "") As String
		If IsDBNull(objData) Then
			'DBNullの場合、空文字に変換
			fncNullString = strDef
		Else
			' Any other value goes through CStr, e.g. 12 becomes "12".
			fncNullString = CStr(objData)
		End If
	End Function
	
	Public Sub fnc_ClerLoadData()
		
		lngJiyuucode21 = 0
		lngJiyuucode22 = 0
		lngJiyuucode23 = 0
		' The fourth variable is a string, so it is reset to the text "0" rather than an empty
		' string.
		strJiyuucode24 = CStr(0)
		
	End Sub
	
	Public Function fnc_PrinterChk() As Boolean
		
		' With no printer installed the function reports the problem and exits, so it returns the
		' Boolean default, False.
		If System.Drawing.Printing.PrinterSettings.InstalledPrinters.Count = 0 Then
			Call setMessage(1, "通常使うプリンタが選択されていません。")
			Exit Function
		End If
		
		' Reached whenever at least one printer is installed; which printer is the default is not
		' checked.
		fnc_PrinterChk = True
		
	End Function
End Module
