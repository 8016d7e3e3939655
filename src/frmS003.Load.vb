' Builds the read-only summary of the current filter conditions when the form loads. The mode in
' cmdsw1 picks which of four filter tables to open into Rs4, each on its own connection, and which
' tab and image to show. The SetSibori calls then fill the Sibori1, Sibori2 and Sibori3 name
' tables, with x1 as the shared counter. Next, Rs5 is reused one query at a time to load
' code-to-name master lists. Last, a four-column spread gets one row per filter item, showing its
' label, the "前" value, "～" and the "後" value, and GraphSakusei is called.
Imports System.Math
Imports Spread = FarPoint.Win.Spread

Partial Public Class frmS003
    Inherits System.Windows.Forms.Form

    '******************************************************************************
    '　機能： 　フォームロードイベント
    '　戻り値：なし 
    '　備考：   
    '******************************************************************************
    Private Sub frmS003_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim FIyuu1Mei As String
        Dim FIyuu2Mei As String
        Dim FIyuu3Mei As String
        Dim FIyuu4Mei As String
        Dim SibetuMei As String
        Dim FJiyu As String
        ' Each W* name array pairs by index with its WC* code array, and the matching *Max
        ' variable holds the upper bound of both, so index J in one always refers to the same
        ' master row in the other.
        Dim WHinmei() As String
        Dim ChinmeiMax As Long
        Dim WCHinmei() As Long
        Dim WSyubetu() As String
        Dim SyubetuMax As Long
        Dim WCSyubetu() As Long
        Dim SQLstr As String

        Dim WJIyuu1Mei() As String
        Dim CJIyuu1Max As Long
        Dim WCJIyuu1() As Long
        Dim WJIyuu2Mei() As String
        Dim CJIyuu2Max As Long
        Dim WCJIyuu2() As Long
        Dim WJIyuu3Mei() As String
        Dim CJIyuu3Max As Long
        Dim WCJIyuu3() As Long
        Dim WJIyuu4Mei() As String
        ' This code array is String, unlike the Long code arrays of the other masters, so the
        ' fourth free item's codes are compared as text.
        Dim WCJIyuu4() As String
        Dim CJIyuu4Max As Long
        Dim intJIyuu4CNT As Integer
        Dim J4temp As String
        Dim I As Long
        Dim J As Long
        Dim str検査機関 As String

        'セルタイプの生成
        Dim cellNum As FarPoint.Win.Spread.CellType.NumberCellType
        ' Number cell type with no decimal places and a 14-digit integer ceiling.
        cellNum = New FarPoint.Win.Spread.CellType.NumberCellType
        cellNum.DecimalPlaces = 0                       '小数点以下表示桁数
        cellNum.MaximumValue = 99999999999999.0#        '最大値


        ' Both form-level flags are reset to zero on every load, before the mode is examined.
        Tojiru = 0
        InsatuFlg = 0

        'テーブル切り替え（開発メモP83参照）
        Select Case cmdsw1
            ' Each mode pairs a table prefix with its own connection: 0 uses TDW_ on mCn2, 1 uses
            ' TDB_ on mCn4, 2 uses TDJ_ on mCn6 and 3 uses TDO_ on mCn8. Mode 0 shows the first
            ' tab and the other modes show the second.
            Case 0
                SSActiveTabs1_0.Visible = True           '精米選択中TAB
                SSActiveTabs1_1.Visible = False          '現米選択中TAB
                Call S001.frmS0014.sentakuData()
                ' A static cursor is opened so that field values can be read from the current row
                ' later. The display loop reads only that one row and never moves the cursor.
                Rs4.Open("SELECT * FROM TDW_絞り込み", mCn2, ADODB.CursorTypeEnum.adOpenStatic)
            Case 1
                SSActiveTabs1_0.Visible = False          '精米選択中TAB
                SSActiveTabs1_1.Visible = True           '現米選択中TAB
                Call S001.frmS0014.sentakuData()
                Rs4.Open("SELECT * FROM TDB_絞り込み", mCn4, ADODB.CursorTypeEnum.adOpenStatic)
            Case 2
                SSActiveTabs1_0.Visible = False          '精米選択中TAB
                SSActiveTabs1_1.Visible = True           '現米選択中TAB
                Call S001.frmS0014.sentakuData()
                Rs4.Open("SELECT * FROM TDJ_絞り込み", mCn6, ADODB.CursorTypeEnum.adOpenStatic)
            Case 3
                SSActiveTabs1_0.Visible = False          '精米選択中TAB
                SSActiveTabs1_1.Visible = True           '現米選択中TAB
                ' Mode 3 also hides two tab pages, which matches its smaller filter list with no
                ' grain-classifier items.
                GcTabPage2.Visible = False               '検量線値
                GcTabPage3.Visible = False               '倍率
                Call S001.frmS0014.sentakuData()
                Rs4.Open("SELECT * FROM TDO_絞り込み", mCn8, ADODB.CursorTypeEnum.adOpenStatic)
            ' Any other mode value leaves the form without opening a recordset, so the Sibori
            ' tables, the spread and the graph are not set up.
            Case Else
                Exit Sub
        End Select

        ' The classification option on frmS0015 decides which measurement table and column suffix
        ' the grain-ratio items use. For example, when optSyubetu_2 is checked, "中完全粒" maps to
        ' "重比測定値.中完全粒重比"; otherwise it maps to "粒比測定値.中完全粒粒比".
        If frmS0015.optSyubetu_2.Checked = True Then
            SibetuMei = "重比測定値"
            FJiyu = "重比"
        Else
            SibetuMei = "粒比測定値"
            FJiyu = "粒比"
        End If

        'x1のクリア
        x1 = 0

        Select Case cmdsw1
            ' The ReDim upper bound in each branch equals the number of SetSibori calls that
            ' follow it (55 here, 65, 64 and 22 in the other modes). Adding a filter item to a
            ' branch therefore requires raising that branch's three bounds as well.
            Case 0
                '絞込み名称テーブル設定
                ReDim Sibori1(55)
                ReDim Sibori2(55)
                ReDim Sibori3(55)

                ' Columns outside the ratio tables are qualified with the mode's table prefix, so
                ' "Main.サンプルNo" becomes "TDW_Main.サンプルNo" in this mode.
                SQLstr = "TDW_"
                ' The first argument of each call is the key that the display loop compares
                ' against Sibori1 and prefixes with "前" or "後" to find the Rs4 field, so it must
                ' match the filter table's column names.
                Call SetSibori("サンプルNo", SQLstr & "Main.サンプルNo", "サンプルNo", x1)
                Call SetSibori("穀粒判別器受付番号", SQLstr & "Main.受付番号", "穀粒判別器受付番号", x1)
                Call SetSibori("食味計測定No", SQLstr & "食味判定.食味計測定No", "食味計測定No", x1)
                Call SetSibori("受付コード", SQLstr & "Main.受付コード", "受付コード", x1)
                Call SetSibori("穀粒判別器測定日", SQLstr & "Main.測定日付", "穀粒判別器測定日", x1)
                Call SetSibori("食味計測定日", SQLstr & "食味判定.食味値測定日", "食味計測定日", x1)
                Call SetSibori("受付日付", SQLstr & "Main.受付日付", "受付日付", x1)
                Call SetSibori("年産コード", SQLstr & "Main.年産", "年産", x1)
                Call SetSibori("品位コード", SQLstr & "Main.品位コード", "品位コード", x1)
                Call SetSibori("品種名コード", SQLstr & "Main.品種コード", "品位", x1)
                Call SetSibori("ロットNo", SQLstr & "Main.ロットNo", "ロットNo", x1)
                Call SetSibori("自由項目日付", SQLstr & "Main.自由日付", "自由項目 日付", x1)
                Call SetSibori("自由項目小数点１", SQLstr & "Main.自由項目小数点１", "自由項目小数点１", x1)
                Call SetSibori("自由項目小数点２", SQLstr & "Main.自由項目小数点２", "自由項目小数点２", x1)
                Call SetSibori("自由項目１コード", SQLstr & "Main.自由項目１コード", "自由項目１", x1)
                Call SetSibori("自由項目２コード", SQLstr & "Main.自由項目２コード", "自由項目２", x1)
                Call SetSibori("自由項目３コード", SQLstr & "Main.自由項目３コード", "自由項目３", x1)
                Call SetSibori("自由項目４コード", SQLstr & "Main.自由項目４コード", "自由項目４", x1)
                Call SetSibori("測定粒数", SQLstr & "Main.測定粒数", "測定粒数", x1)
                ' Ratio items take their table name from SibetuMei and their column suffix from
                ' FJiyu, not from the mode prefix.
                Call SetSibori("中完全粒", SibetuMei & ".中完全粒" & FJiyu, "中完全粒", x1)
                Call SetSibori("中砕粒", SibetuMei & ".中砕粒" & FJiyu, "中砕粒", x1)
                Call SetSibori("中粉状質粒", SibetuMei & ".中粉状質粒" & FJiyu, "中粉状質粒", x1)
                Call SetSibori("中被害粒", SibetuMei & ".中被害粒" & FJiyu, "中被害粒", x1)
                Call SetSibori("中着色粒", SibetuMei & ".中着色粒" & FJiyu, "中着色粒", x1)
                Call SetSibori("中異種・異物", SibetuMei & ".中異種・異物" & FJiyu, "中異種異物", x1)
                Call SetSibori("完全粒", SibetuMei & ".完全粒" & FJiyu, "完全粒", x1)
                Call SetSibori("胴割粒", SibetuMei & ".胴割粒" & FJiyu, "胴割粒", x1)
                Call SetSibori("砕粒", SibetuMei & ".砕粒" & FJiyu, "砕粒", x1)
                Call SetSibori("全粉状質粒", SibetuMei & ".全粉状質粒" & FJiyu, "全粉状質粒", x1)
                Call SetSibori("半粉状質粒", SibetuMei & ".半粉状質粒" & FJiyu, "半粉状質粒", x1)
                Call SetSibori("背腹白粒", SibetuMei & ".背腹白粒" & FJiyu, "背腹白粒", x1)
                Call SetSibori("損傷粒", SibetuMei & ".損傷粒" & FJiyu, "損傷粒", x1)
                Call SetSibori("その他被害粒", SibetuMei & ".その他被害粒" & FJiyu, "奇形粒", x1)
                Call SetSibori("カメムシ", SibetuMei & ".カメムシ" & FJiyu, "カメムシ", x1)
                Call SetSibori("イネシン", SibetuMei & ".イネシン" & FJiyu, "イネシン", x1)
                Call SetSibori("全面着色粒", SibetuMei & ".全面着色粒" & FJiyu, "全面着色粒", x1)
                Call SetSibori("異種", SibetuMei & ".異種" & FJiyu, "異種", x1)
                Call SetSibori("異物", SibetuMei & ".異物" & FJiyu, "異物", x1)
                Call SetSibori("食味値", SQLstr & "食味判定.食味値", "食味値", x1)
                Call SetSibori("アミロース", SQLstr & "食味判定.アミロース", "アミロース", x1)
                Call SetSibori("タンパク質", SQLstr & "食味判定.タンパク質", "タンパク質", x1)
                Call SetSibori("水分", SQLstr & "食味判定.水分", "水分", x1)
                Call SetSibori("長さ平均", SQLstr & "長さ分布.長さ平均値", "全粒長さ平均", x1)
                Call SetSibori("幅平均", SQLstr & "幅分布.幅平均値", "全粒幅平均", x1)
                Call SetSibori("厚み平均", SQLstr & "厚み分布.厚み平均値", "全粒厚み平均", x1)
                Call SetSibori("白度平均", SQLstr & "白度分布.白度平均値", "全粒白度平均", x1)
                Call SetSibori("整粒長さ平均", SQLstr & "整粒長さ分布.長さ平均値", "完全粒長さ平均", x1)
                Call SetSibori("整粒幅平均", SQLstr & "整粒幅分布.幅平均値", "完全粒幅平均", x1)
                Call SetSibori("整粒厚み平均", SQLstr & "整粒厚み分布.厚み平均値", "完全粒厚み平均", x1)
                Call SetSibori("整粒白度平均", SQLstr & "整粒白度分布.白度平均値", "完全粒白度平均", x1)
                Call SetSibori("特徴量有無", SQLstr & "Main.特徴量有無", "特徴量有無", x1)
                Call SetSibori("検量線番号", SQLstr & "Main.検量線番号", "検量線番号", x1)
                Call SetSibori("機体番号", SQLstr & "Main.機体番号", "機体番号", x1)
                Call SetSibori("ソフトNo", SQLstr & "Main.ソフトNo", "ソフトNo", x1)
                Call SetSibori("千粒重", SQLstr & "Main.千粒重", "千粒重", x1)

            Case 1
                '絞込み名称テーブル設定
                ReDim Sibori1(65)
                ReDim Sibori2(65)
                ReDim Sibori3(65)

                ' Mode 1 adds the 胴割測定有無 and 脂肪酸度 items that mode 0 lacks. Its grain categories
                ' differ from mode 0's.
                SQLstr = "TDB_"
                Call SetSibori("サンプルNo", SQLstr & "Main.サンプルNo", "サンプルNo", x1)
                Call SetSibori("穀粒判別器受付番号", SQLstr & "Main.受付番号", "穀粒判別器受付番号", x1)
                Call SetSibori("食味計測定No", SQLstr & "食味判定.食味計測定No", "食味計測定No", x1)
                Call SetSibori("受付コード", SQLstr & "Main.受付コード", "受付コード", x1)
                Call SetSibori("穀粒判別器測定日", SQLstr & "Main.測定日付", "穀粒判別器測定日", x1)
                Call SetSibori("食味計測定日", SQLstr & "食味判定.食味値測定日", "食味計測定日", x1)
                Call SetSibori("受付日付", SQLstr & "Main.受付日付", "受付日付", x1)
                Call SetSibori("年産コード", SQLstr & "Main.年産", "年産", x1)
                Call SetSibori("品位コード", SQLstr & "Main.品位コード", "品位コード", x1)
                Call SetSibori("品種名コード", SQLstr & "Main.品種コード", "品位", x1)
                Call SetSibori("ロットNo", SQLstr & "Main.ロットNo", "ロットNo", x1)
                Call SetSibori("自由項目日付", SQLstr & "Main.自由日付", "自由項目 日付", x1)
                Call SetSibori("自由項目小数点１", SQLstr & "Main.自由項目小数点１", "自由項目小数点１", x1)
                Call SetSibori("自由項目小数点２", SQLstr & "Main.自由項目小数点２", "自由項目小数点２", x1)
                Call SetSibori("自由項目１コード", SQLstr & "Main.自由項目１コード", "自由項目１", x1)
                Call SetSibori("自由項目２コード", SQLstr & "Main.自由項目２コード", "自由項目２", x1)
                Call SetSibori("自由項目３コード", SQLstr & "Main.自由項目３コード", "自由項目３", x1)
                Call SetSibori("自由項目４コード", SQLstr & "Main.自由項目４コード", "自由項目４", x1)
                Call SetSibori("測定粒数", SQLstr & "Main.測定粒数", "測定粒数", x1)
                Call SetSibori("中整粒", SibetuMei & ".中整粒" & FJiyu, "中整粒", x1)
                Call SetSibori("中胴割粒", SibetuMei & ".胴割粒" & FJiyu, "中胴割粒", x1)
                Call SetSibori("中未熟粒", SibetuMei & ".中未熟粒" & FJiyu, "中未熟粒", x1)
                Call SetSibori("中被害粒", SibetuMei & ".中被害粒" & FJiyu, "中被害粒", x1)
                Call SetSibori("中死米", SibetuMei & ".中死米" & FJiyu, "中死米", x1)
                Call SetSibori("中着色粒", SibetuMei & ".中着色粒" & FJiyu, "中着色粒", x1)
                Call SetSibori("整粒", SibetuMei & ".整粒" & FJiyu, "整粒", x1)
                Call SetSibori("胴割粒", SibetuMei & ".胴割粒" & FJiyu, "胴割粒", x1)
                Call SetSibori("乳白粒", SibetuMei & ".乳白粒" & FJiyu, "乳白粒", x1)
                Call SetSibori("基部未熟粒", SibetuMei & ".基部未熟粒" & FJiyu, "基部未熟粒", x1)
                Call SetSibori("腹白未熟粒", SibetuMei & ".腹白未熟粒" & FJiyu, "腹白未熟粒", x1)
                Call SetSibori("青未熟粒", SibetuMei & ".青未熟粒" & FJiyu, "青未熟粒", x1)
                Call SetSibori("その他未熟粒", SibetuMei & ".その他未熟粒" & FJiyu, "その他未熟粒", x1)
                Call SetSibori("砕粒", SibetuMei & ".砕粒" & FJiyu, "砕粒", x1)
                Call SetSibori("発芽粒", SibetuMei & ".発芽粒" & FJiyu, "発芽粒", x1)
                Call SetSibori("芽くされ粒", SibetuMei & ".芽くされ粒" & FJiyu, "芽くされ粒", x1)
                Call SetSibori("茶米", SibetuMei & ".茶米" & FJiyu, "茶　米", x1)
                Call SetSibori("斑点粒", SibetuMei & ".斑点粒" & FJiyu, "斑点粒", x1)
                Call SetSibori("虫害粒", SibetuMei & ".虫害粒" & FJiyu, "虫害粒", x1)
                Call SetSibori("病害粒", SibetuMei & ".病害粒" & FJiyu, "病害粒", x1)
                Call SetSibori("奇形粒", SibetuMei & ".奇形粒" & FJiyu, "奇形粒", x1)
                Call SetSibori("その他被害粒", SibetuMei & ".その他被害粒" & FJiyu, "その他被害粒", x1)
                Call SetSibori("青死米", SibetuMei & ".青死米" & FJiyu, "青死米", x1)
                Call SetSibori("白死米", SibetuMei & ".白死米" & FJiyu, "白死米", x1)
                Call SetSibori("全面着色粒", SibetuMei & ".全面着色粒" & FJiyu, "全面着色粒", x1)
                Call SetSibori("部分着色粒", SibetuMei & ".部分着色粒" & FJiyu, "部分着色粒", x1)
                Call SetSibori("赤米", SibetuMei & ".赤米" & FJiyu, "赤　米", x1)
                Call SetSibori("食味値", SQLstr & "食味判定.食味値", "食味値", x1)
                Call SetSibori("アミロース", SQLstr & "食味判定.アミロース", "アミロース", x1)
                Call SetSibori("タンパク質", SQLstr & "食味判定.タンパク質", "タンパク質", x1)
                Call SetSibori("水分", SQLstr & "食味判定.水分", "水分", x1)
                Call SetSibori("脂肪酸度", SQLstr & "食味判定.脂肪酸度", "脂肪酸度", x1)
                Call SetSibori("長さ平均", SQLstr & "長さ分布.長さ平均値", "全粒長さ平均", x1)
                Call SetSibori("幅平均", SQLstr & "幅分布.幅平均値", "全粒幅平均", x1)
                Call SetSibori("厚み平均", SQLstr & "厚み分布.厚み平均値", "全粒厚み平均", x1)
                Call SetSibori("白度平均", SQLstr & "白度分布.白度平均値", "全粒白度平均", x1)
                Call SetSibori("整粒長さ平均", SQLstr & "整粒長さ分布.長さ平均値", "整粒長さ平均", x1)
                Call SetSibori("整粒幅平均", SQLstr & "整粒幅分布.幅平均値", "整粒幅平均", x1)
                Call SetSibori("整粒厚み平均", SQLstr & "整粒厚み分布.厚み平均値", "整粒厚み平均", x1)
                Call SetSibori("整粒白度平均", SQLstr & "整粒白度分布.白度平均値", "整粒白度平均", x1)
                Call SetSibori("胴割測定有無", SQLstr & "Main.胴割測定有無", "胴割測定有無", x1)
                Call SetSibori("特徴量有無", SQLstr & "Main.特徴量有無", "特徴量有無", x1)
                Call SetSibori("検量線番号", SQLstr & "Main.検量線番号", "検量線番号", x1)
                Call SetSibori("機体番号", SQLstr & "Main.機体番号", "機体番号", x1)
                Call SetSibori("ソフトNo", SQLstr & "Main.ソフトNo", "ソフトNo", x1)
                Call SetSibori("千粒重", SQLstr & "Main.千粒重", "千粒重", x1)

            Case 2
                '絞込み名称テーブル設定
                ReDim Sibori1(64)
                ReDim Sibori2(64)
                ReDim Sibori3(64)

                ' Mode 2 uses the same date, code, taste and size items as mode 1, with its own
                ' set of grain categories.
                SQLstr = "TDJ_"
                Call SetSibori("サンプルNo", SQLstr & "Main.サンプルNo", "サンプルNo", x1)
                Call SetSibori("穀粒判別器受付番号", SQLstr & "Main.受付番号", "穀粒判別器受付番号", x1)
                Call SetSibori("食味計測定No", SQLstr & "食味判定.食味計測定No", "食味計測定No", x1)
                Call SetSibori("受付コード", SQLstr & "Main.受付コード", "受付コード", x1)
                Call SetSibori("穀粒判別器測定日", SQLstr & "Main.測定日付", "穀粒判別器測定日", x1)
                Call SetSibori("食味計測定日", SQLstr & "食味判定.食味値測定日", "食味計測定日", x1)
                Call SetSibori("受付日付", SQLstr & "Main.受付日付", "受付日付", x1)
                Call SetSibori("年産コード", SQLstr & "Main.年産", "年産", x1)
                Call SetSibori("品位コード", SQLstr & "Main.品位コード", "品位コード", x1)
                Call SetSibori("品種名コード", SQLstr & "Main.品種コード", "品位", x1)
                Call SetSibori("ロットNo", SQLstr & "Main.ロットNo", "ロットNo", x1)
                Call SetSibori("自由項目日付", SQLstr & "Main.自由日付", "自由項目 日付", x1)
                Call SetSibori("自由項目小数点１", SQLstr & "Main.自由項目小数点１", "自由項目小数点１", x1)
                Call SetSibori("自由項目小数点２", SQLstr & "Main.自由項目小数点２", "自由項目小数点２", x1)
                Call SetSibori("自由項目１コード", SQLstr & "Main.自由項目１コード", "自由項目１", x1)
                Call SetSibori("自由項目２コード", SQLstr & "Main.自由項目２コード", "自由項目２", x1)
                Call SetSibori("自由項目３コード", SQLstr & "Main.自由項目３コード", "自由項目３", x1)
                Call SetSibori("自由項目４コード", SQLstr & "Main.自由項目４コード", "自由項目４", x1)
                Call SetSibori("測定粒数", SQLstr & "Main.測定粒数", "測定粒数", x1)
                Call SetSibori("中整粒", SibetuMei & ".中整粒" & FJiyu, "中整粒", x1)
                Call SetSibori("中未熟粒", SibetuMei & ".中未熟粒" & FJiyu, "中未熟粒", x1)
                Call SetSibori("中被害粒", SibetuMei & ".中被害粒" & FJiyu, "中被害粒", x1)
                Call SetSibori("中死米", SibetuMei & ".中死米" & FJiyu, "中死米", x1)
                Call SetSibori("中着色粒", SibetuMei & ".中着色粒" & FJiyu, "中着色粒", x1)
                Call SetSibori("中胴割粒", SibetuMei & ".胴割粒" & FJiyu, "中胴割粒", x1)
                Call SetSibori("心白整粒", SibetuMei & ".心白整粒" & FJiyu, "心白整粒", x1)
                Call SetSibori("無心白整粒", SibetuMei & ".無心白整粒" & FJiyu, "無心白整粒", x1)
                Call SetSibori("青未熟粒", SibetuMei & ".青未熟粒" & FJiyu, "青未熟粒", x1)
                Call SetSibori("心白その他未熟粒", SibetuMei & ".心白その他未熟粒" & FJiyu, "心白その他未熟", x1)
                Call SetSibori("無心白その他未熟粒", SibetuMei & ".無心白その他未熟粒" & FJiyu, "無心白その他未熟", x1)
                Call SetSibori("砕粒", SibetuMei & ".砕粒" & FJiyu, "砕粒", x1)
                Call SetSibori("胴割粒", SibetuMei & ".胴割粒" & FJiyu, "胴割粒", x1)
                Call SetSibori("発芽粒", SibetuMei & ".発芽粒" & FJiyu, "発芽粒", x1)
                Call SetSibori("芽くされ粒", SibetuMei & ".芽くされ粒" & FJiyu, "芽くされ粒", x1)
                Call SetSibori("茶米", SibetuMei & ".茶米" & FJiyu, "茶　米", x1)
                Call SetSibori("斑点粒", SibetuMei & ".斑点粒" & FJiyu, "斑点粒", x1)
                Call SetSibori("虫害粒", SibetuMei & ".虫害粒" & FJiyu, "虫害粒", x1)
                Call SetSibori("病害粒", SibetuMei & ".病害粒" & FJiyu, "病害粒", x1)
                Call SetSibori("奇形粒", SibetuMei & ".奇形粒" & FJiyu, "奇形粒", x1)
                Call SetSibori("その他被害粒", SibetuMei & ".その他被害粒" & FJiyu, "その他被害粒", x1)
                Call SetSibori("青死米", SibetuMei & ".青死米" & FJiyu, "青死米", x1)
                Call SetSibori("白死米", SibetuMei & ".白死米" & FJiyu, "白死米", x1)
                Call SetSibori("全面着色粒", SibetuMei & ".全面着色粒" & FJiyu, "全面着色粒", x1)
                Call SetSibori("部分着色粒", SibetuMei & ".部分着色粒" & FJiyu, "部分着色粒", x1)
                Call SetSibori("赤米", SibetuMei & ".赤米" & FJiyu, "赤　米", x1)
                Call SetSibori("食味値", SQLstr & "食味判定.食味値", "食味値", x1)
                Call SetSibori("アミロース", SQLstr & "食味判定.アミロース", "アミロース", x1)
                Call SetSibori("タンパク質", SQLstr & "食味判定.タンパク質", "タンパク質", x1)
                Call SetSibori("水分", SQLstr & "食味判定.水分", "水分", x1)
                Call SetSibori("脂肪酸度", SQLstr & "食味判定.脂肪酸度", "脂肪酸度", x1)
                Call SetSibori("長さ平均", SQLstr & "長さ分布.長さ平均値", "全粒長さ平均", x1)
                Call SetSibori("幅平均", SQLstr & "幅分布.幅平均値", "全粒幅平均", x1)
                Call SetSibori("厚み平均", SQLstr & "厚み分布.厚み平均値", "全粒厚み平均", x1)
                Call SetSibori("白度平均", SQLstr & "白度分布.白度平均値", "全粒白度平均", x1)
                Call SetSibori("整粒長さ平均", SQLstr & "整粒長さ分布.長さ平均値", "整粒長さ平均", x1)
                Call SetSibori("整粒幅平均", SQLstr & "整粒幅分布.幅平均値", "整粒幅平均", x1)
                Call SetSibori("整粒厚み平均", SQLstr & "整粒厚み分布.厚み平均値", "整粒厚み平均", x1)
                Call SetSibori("整粒白度平均", SQLstr & "整粒白度分布.白度平均値", "整粒白度平均", x1)
                Call SetSibori("胴割測定有無", SQLstr & "Main.胴割測定有無", "胴割測定有無", x1)
                Call SetSibori("特徴量有無", SQLstr & "Main.特徴量有無", "特徴量有無", x1)
                Call SetSibori("検量線番号", SQLstr & "Main.検量線番号", "検量線番号", x1)
                Call SetSibori("機体番号", SQLstr & "Main.機体番号", "機体番号", x1)
                Call SetSibori("ソフトNo", SQLstr & "Main.ソフトNo", "ソフトNo", x1)
                Call SetSibori("千粒重", SQLstr & "Main.千粒重", "千粒重", x1)

            Case 3
                '絞込み名称テーブル設定
                ReDim Sibori1(22)
                ReDim Sibori2(22)
                ReDim Sibori3(22)

                ' Mode 3 registers only identification, free-item and taste-meter items, with no
                ' grain ratios or size averages.
                SQLstr = "TDO_"

                Call SetSibori("サンプルNo", SQLstr & "Main.サンプルNo", "サンプルNo", x1)
                Call SetSibori("食味計測定No", SQLstr & "食味判定.食味計測定No", "食味計測定No", x1)
                Call SetSibori("受付コード", SQLstr & "Main.受付コード", "受付コード", x1)
                Call SetSibori("食味計測定日", SQLstr & "食味判定.食味値測定日", "食味計測定日", x1)
                Call SetSibori("受付日付", SQLstr & "Main.受付日付", "受付日付", x1)
                Call SetSibori("年産コード", SQLstr & "Main.年産", "年産", x1)
                Call SetSibori("品位コード", SQLstr & "Main.品位コード", "品位コード", x1)
                Call SetSibori("品種名コード", SQLstr & "Main.品種コード", "品位", x1)
                Call SetSibori("ロットNo", SQLstr & "Main.ロットNo", "ロットNo", x1)
                Call SetSibori("自由項目日付", SQLstr & "Main.自由日付", "自由項目 日付", x1)
                Call SetSibori("自由項目小数点１", SQLstr & "Main.自由項目小数点１", "自由項目小数点１", x1)
                Call SetSibori("自由項目小数点２", SQLstr & "Main.自由項目小数点２", "自由項目小数点２", x1)
                Call SetSibori("自由項目１コード", SQLstr & "Main.自由項目１コード", "自由項目１", x1)
                Call SetSibori("自由項目２コード", SQLstr & "Main.自由項目２コード", "自由項目２", x1)
                Call SetSibori("自由項目３コード", SQLstr & "Main.自由項目３コード", "自由項目３", x1)
                Call SetSibori("自由項目４コード", SQLstr & "Main.自由項目４コード", "自由項目４", x1)
                Call SetSibori("食味値", SQLstr & "食味判定.食味値", "食味値", x1)
                Call SetSibori("アミロース", SQLstr & "食味判定.アミロース", "アミロース", x1)
                Call SetSibori("タンパク質", SQLstr & "食味判定.タンパク質", "タンパク質", x1)
                Call SetSibori("水分", SQLstr & "食味判定.水分", "水分", x1)
                Call SetSibori("脂肪酸度", SQLstr & "食味判定.脂肪酸度", "脂肪酸度", x1)
                Call SetSibori("ソフトNo", SQLstr & "Main.ソフトNo", "ソフトNo", x1)

        End Select

        ' Reads the user-defined captions for the four free items from 初期値. Only the first row is
        ' read.
        SQLstr = "SELECT " & _
                   "  初期値.自由項目名称１ " & _
                   ", 初期値.自由項目名称２ " & _
                   ", 初期値.自由項目名称３ " & _
                   ", 初期値.自由項目名称４ " & _
                    "FROM 初期値"
        ' Rs5 is shared by every master query in this method, so each Open is paired with a Close
        ' before the next query. Opening an ADO recordset that is still open raises an error.
        Rs5.Open(SQLstr, mCn1, ADODB.CursorTypeEnum.adOpenStatic)
        FIyuu1Mei = Rs5("自由項目名称１").Value
        FIyuu2Mei = Rs5("自由項目名称２").Value
        FIyuu3Mei = Rs5("自由項目名称３").Value
        FIyuu4Mei = Rs5("自由項目名称４").Value
        Rs5.Close()

        '品位情報
        SQLstr = "SELECT " & _
                   " TM_品位.コード, TM_品位.名称 " & _
                   "FROM TM_品位"
        Rs5.Open(SQLstr, mCn1, ADODB.CursorTypeEnum.adOpenStatic)
        ' RecordCount is meaningful because of the static cursor. With an empty master table the
        ' bound becomes -1, which gives empty arrays, and the lookup loops below then never run
        ' for that master.
        ChinmeiMax = Rs5.RecordCount - 1
        ReDim WHinmei(ChinmeiMax)
        ReDim WCHinmei(ChinmeiMax)
        ' Rows are copied in the order the query returns them. The lookups below take the first
        ' matching code, so if a code appears twice, the earlier row's name wins.
        For I = 0 To Rs5.RecordCount - 1
            WHinmei(I) = Rs5("名称").Value
            WCHinmei(I) = Rs5("コード").Value
            Rs5.MoveNext()
        Next I
        Rs5.Close()

        '品種名情報
        SQLstr = "SELECT " & _
                   "  TM_品種.コード, TM_品種.名称 " & _
                    "FROM TM_品種"
        Rs5.Open(SQLstr, mCn1, ADODB.CursorTypeEnum.adOpenStatic)
        SyubetuMax = Rs5.RecordCount - 1
        ReDim WSyubetu(SyubetuMax)
        ReDim WCSyubetu(SyubetuMax)
        For I = 0 To Rs5.RecordCount - 1
            WSyubetu(I) = Rs5("名称").Value
            WCSyubetu(I) = Rs5("コード").Value
            Rs5.MoveNext()
        Next I
        Rs5.Close()

        '自由項目１
        SQLstr = "SELECT " & _
                   "  TM_自由項目１.コード, TM_自由項目１.名称 " & _
                   "FROM TM_自由項目１"
        ' The same copy pattern fills the name and code arrays for each free-item master in turn.
        Rs5.Open(SQLstr, mCn1, ADODB.CursorTypeEnum.adOpenStatic)
        CJIyuu1Max = Rs5.RecordCount - 1
        ReDim WJIyuu1Mei(CJIyuu1Max)
        ReDim WCJIyuu1(CJIyuu1Max)

        For I = 0 To Rs5.RecordCount - 1
            WJIyuu1Mei(I) = Rs5("名称").Value
            WCJIyuu1(I) = Rs5("コード").Value
            Rs5.MoveNext()
        Next I
        Rs5.Close()

        '自由項目２
        SQLstr = "SELECT " & _
                   "  TM_自由項目２.コード, TM_自由項目２.名称 " & _
                   "FROM TM_自由項目２ "
        Rs5.Open(SQLstr, mCn1, ADODB.CursorTypeEnum.adOpenStatic)
        CJIyuu2Max = Rs5.RecordCount - 1
        ReDim WJIyuu2Mei(CJIyuu2Max)
        ReDim WCJIyuu2(CJIyuu2Max)

        For I = 0 To Rs5.RecordCount - 1
            WJIyuu2Mei(I) = Rs5("名称").Value
            WCJIyuu2(I) = Rs5("コード").Value
            Rs5.MoveNext()
        Next I
        Rs5.Close()

        '自由項目３
        SQLstr = "SELECT " & _
                   "  TM_自由項目３.コード, TM_自由項目３.名称 " & _
                   "FROM TM_自由項目３"
        Rs5.Open(SQLstr, mCn1, ADODB.CursorTypeEnum.adOpenStatic)
        CJIyuu3Max = Rs5.RecordCount - 1
        ReDim WJIyuu3Mei(CJIyuu3Max)
        ReDim WCJIyuu3(CJIyuu3Max)

        For I = 0 To Rs5.RecordCount - 1
            WJIyuu3Mei(I) = Rs5("名称").Value
            WCJIyuu3(I) = Rs5("コード").Value
            Rs5.MoveNext()
        Next I
        Rs5.Close()

        '自由項目４
        SQLstr = "SELECT " & _
                  "  TM_自由項目４.コード, TM_自由項目４.名称 " & _
                 "FROM TM_自由項目４"

        Rs5.Open(SQLstr, mCn1, ADODB.CursorTypeEnum.adOpenStatic)
        CJIyuu4Max = Rs5.RecordCount - 1
        ReDim WJIyuu4Mei(CJIyuu4Max)
        ReDim WCJIyuu4(CJIyuu4Max)

        For I = 0 To Rs5.RecordCount - 1
            WJIyuu4Mei(I) = Rs5("名称").Value
            ' Codes are stored as text here, so they are later compared against J4temp rather than
            ' against the raw field value.
            WCJIyuu4(I) = Rs5("コード").Value
            Rs5.MoveNext()
        Next I
        Rs5.Close()

        '絞込み記録Sheetへの入力
        Dim v As FarPoint.Win.Spread.SheetView = vaSpread1_Sheet1
        ' Sets up the spread's columns: the item label, the "前" value, a narrow column for the "～"
        ' separator and the "後" value. Only the first header carries a caption.
        v.DefaultStyle.CellType = New FarPoint.Win.Spread.CellType.EditBaseCellType()
        v.ColumnHeader.Columns(0).Width = 120.0F
        v.ColumnHeader.Cells(0, 0).Text = "絞込み条件"
        v.ColumnHeader.Columns(1).Width = 128.0F
        v.ColumnHeader.Cells(0, 1).Text = " "
        v.ColumnHeader.Columns(2).Width = 25.0F
        v.ColumnHeader.Cells(0, 2).Text = " "
        v.ColumnHeader.Columns(3).Width = 128.0F
        v.ColumnHeader.Cells(0, 3).Text = " "
        v.ColumnCount = 4
        v.RowCount = x1
        ' This clears only the local reference; the sheet itself stays attached to the spread.
        v = Nothing



        ' For each item, the loop writes the label, aligns and fills the "前" cell and, for range
        ' items, the "～" and "後" cells.
        For I = 0 To x1 - 1
            With vaSpread1_Sheet1
                ' Free-item rows show the caption read from 初期値 instead of the fixed label in
                ' Sibori3, so a renamed free item appears under its configured name.
                If Sibori1(I) = "自由項目１コード" Then
                    .Cells(I, 0).Text = FIyuu1Mei
                ElseIf Sibori1(I) = "自由項目２コード" Then
                    .Cells(I, 0).Text = FIyuu2Mei
                ElseIf Sibori1(I) = "自由項目３コード" Then
                    .Cells(I, 0).Text = FIyuu3Mei
                ElseIf Sibori1(I) = "自由項目４コード" Then
                    .Cells(I, 0).Text = FIyuu4Mei
                Else
                    .Cells(I, 0).Text = Sibori3(I)
                End If

                ' Numeric values are right-aligned only when they are shown as numbers. Codes that
                ' are replaced by master names, and flags shown as 有/無, stay left-aligned even
                ' when the stored value is numeric. For example, a 食味値 of 80 is right-aligned,
                ' while a 品位コード of 1 is left-aligned because it is displayed as a name.
                If IsNumeric(Rs4("前" & Sibori1(I)).Value) = True And _
                   (Sibori1(I) <> "自由項目１コード" And Sibori1(I) <> "自由項目２コード" And _
                    Sibori1(I) <> "自由項目３コード" And Sibori1(I) <> "自由項目４コード" And _
                    Sibori1(I) <> "品位コード" And Sibori1(I) <> "品種名コード" And _
                    Sibori1(I) <> "受付コード" And Sibori1(I) <> "胴割測定有無" And _
                    Sibori1(I) <> "特徴量有無" And Sibori1(I) <> "総合判定" And _
                    Sibori1(I) <> "品種純度" And Sibori1(I) <> "検査機関") Then

                    .Cells(I, 1).HorizontalAlignment = Spread.CellHorizontalAlignment.Right
                Else
                    .Cells(I, 1).HorizontalAlignment = Spread.CellHorizontalAlignment.Left
                End If
                ' Code items are translated through their master arrays. For example, if 前自由項目１コード
                ' is 3 and WCJIyuu1 holds {1, 3, 5}, the loop stops at J = 1 and shows
                ' WJIyuu1Mei(1). If no code matches, the cell text is not set.
                If Sibori1(I) = "自由項目１コード" Then
                    For J = 0 To CJIyuu1Max
                        If Rs4("前" & Sibori1(I)).Value = WCJIyuu1(J) Then
                            .Cells(I, 1).Text = WJIyuu1Mei(J)
                            Exit For
                        End If
                    Next J
                ElseIf Sibori1(I) = "自由項目２コード" Then
                    For J = 0 To CJIyuu2Max
                        If Rs4("前" & Sibori1(I)).Value = WCJIyuu2(J) Then
                            .Cells(I, 1).Text = WJIyuu2Mei(J)
                            Exit For
                        End If
                    Next J
                ElseIf Sibori1(I) = "自由項目３コード" Then
                    For J = 0 To CJIyuu3Max
                        If Rs4("前" & Sibori1(I)).Value = WCJIyuu3(J) Then
                            .Cells(I, 1).Text = WJIyuu3Mei(J)
                            Exit For
                        End If
                    Next J
                ElseIf Sibori1(I) = "自由項目４コード" Then
                    ' The stored value is first copied into a String so that it is compared as
                    ' text against the String code array of the fourth free item.
                    J4temp = Rs4("前" & Sibori1(I)).Value
                    For J = 0 To CJIyuu4Max
                        If J4temp = WCJIyuu4(J) Then
                            .Cells(I, 1).Text = WJIyuu4Mei(J)
                            Exit For
                        End If
                    Next J

                ElseIf Sibori1(I) = "品位コード" Then
                    ' 品位コード and 品種名コード rows show names from TM_品位 and TM_品種, using the same
                    ' first-match search as the free items.
                    For J = 0 To ChinmeiMax
                        If Rs4("前" & Sibori1(I)).Value = WCHinmei(J) Then
                            .Cells(I, 1).Text = WHinmei(J)
                            Exit For
                        End If
                    Next J
                ElseIf Sibori1(I) = "品種名コード" Then
                    For J = 0 To SyubetuMax
                        If Rs4("前" & Sibori1(I)).Value = WCSyubetu(J) Then
                            .Cells(I, 1).Text = WSyubetu(J)
                            Exit For
                        End If
                    Next J
                ElseIf Sibori1(I) = "胴割測定有無" Or Sibori1(I) = "特徴量有無" Then
                    ' Flag items show "有" only when the stored value equals 1; any other value
                    ' shows "無". The variable is used here only as a scratch holder for that text.
                    If Rs4("前" & Sibori1(I)).Value = 1 Then
                        str検査機関 = "有"
                    Else
                        str検査機関 = "無"
                    End If
                    .Cells(I, 1).Text = str検査機関

                Else
                    ' All remaining items show the "前" field's value directly as cell text.
                    .Cells(I, 1).Text = Rs4("前" & Sibori1(I)).Value
                End If
                ' Flag-type items show a single value with no range, so the separator and "後"
                ' columns of their rows stay empty and their "後" fields are never read.
                If Sibori1(I) <> "胴割測定有無" And Sibori1(I) <> "特徴量有無" And _
                    Sibori1(I) <> "品種純度" And _
                   Sibori1(I) <> "検査機関" And Sibori1(I) <> "総合判定" Then

                    ' Range items get the separator and then their upper value from the matching
                    ' "後" field, using the same key from Sibori1(I).
                    .Cells(I, 2).Text = " ～"
                    ' The flag names are not needed in this exclusion list because those rows
                    ' never reach this point. Code items are still excluded so that their
                    ' translated names stay left-aligned.
                    If IsNumeric(Rs4("後" & Sibori1(I)).Value) = True And _
                       (Sibori1(I) <> "自由項目１コード" And Sibori1(I) <> "自由項目２コード" And _
                        Sibori1(I) <> "自由項目３コード" And Sibori1(I) <> "自由項目４コード" And _
                        Sibori1(I) <> "品位コード" And Sibori1(I) <> "品種名コード" And _
                        Sibori1(I) <> "受付コード") Then

                        .Cells(I, 3).HorizontalAlignment = Spread.CellHorizontalAlignment.Right
                    Else
                        .Cells(I, 3).HorizontalAlignment = Spread.CellHorizontalAlignment.Left
                    End If
                    ' The "後" value is translated through the same master arrays as the "前" value,
                    ' so both ends of a code range show names.
                    If Sibori1(I) = "自由項目１コード" Then
                        For J = 0 To CJIyuu1Max
                            If Rs4("後" & Sibori1(I)).Value = WCJIyuu1(J) Then
                                .Cells(I, 3).Text = WJIyuu1Mei(J)
                                Exit For
                            End If
                        Next J
                    ElseIf Sibori1(I) = "自由項目２コード" Then
                        For J = 0 To CJIyuu2Max
                            If Rs4("後" & Sibori1(I)).Value = WCJIyuu2(J) Then
                                .Cells(I, 3).Text = WJIyuu2Mei(J)
                                Exit For
                            End If
                        Next J
                    ElseIf Sibori1(I) = "自由項目３コード" Then
                        For J = 0 To CJIyuu3Max
                            If Rs4("後" & Sibori1(I)).Value = WCJIyuu3(J) Then
                                .Cells(I, 3).Text = WJIyuu3Mei(J)
                                Exit For
                            End If
                        Next J
                    ElseIf Sibori1(I) = "自由項目４コード" Then
                        ' As with the "前" value, the fourth free item is compared as text through
                        ' J4temp.
                        J4temp = Rs4("後" & Sibori1(I)).Value
                        For J = 0 To CJIyuu4Max
                            If J4temp = WCJIyuu4(J) Then
                                .Cells(I, 3).Text = WJIyuu4Mei(J)
                                Exit For
                            End If
                        Next J
                    ElseIf Sibori1(I) = "品位コード" Then
                        For J = 0 To ChinmeiMax
                            If Rs4("後" & Sibori1(I)).Value = WCHinmei(J) Then
                                .Cells(I, 3).Text = WHinmei(J)
                                Exit For
                            End If
                        Next J
                    ElseIf Sibori1(I) = "品種名コード" Then
                        For J = 0 To SyubetuMax
                            If Rs4("後" & Sibori1(I)).Value = WCSyubetu(J) Then
                                .Cells(I, 3).Text = WSyubetu(J)
                                Exit For
                            End If
                        Next J
                    Else
                        ' Other items copy the "後" field straight into the fourth column.
                        .Cells(I, 3).Text = Rs4("後" & Sibori1(I)).Value
                    End If
                End If
            End With

        Next

        ' The grain image matching the mode is shown: mode 0 shows only the 精米 image, mode 1 shows
        ' only the 現米 image, and modes 2 and 3 show neither.
        Select Case cmdsw1
            Case 0             '精米選択中画面
                Image_GenmaiS.Visible = False               '現米画像表示
                Image_SeimaiS.Visible = True                '精米画像表示
            Case 1
                Image_GenmaiS.Visible = True                '現米画像表示
                Image_SeimaiS.Visible = False               '精米画像表示
            Case 2
                Image_GenmaiS.Visible = False                '現米画像表示
                Image_SeimaiS.Visible = False               '精米画像表示
            Case 3
                Image_GenmaiS.Visible = False                '現米画像表示
                Image_SeimaiS.Visible = False               '精米画像表示
        End Select


        ' GraphSakusei is called last, after the mode, the Sibori tables and the spread have all
        ' been set up for this load.
        GraphSakusei()


    End Sub

End Class
