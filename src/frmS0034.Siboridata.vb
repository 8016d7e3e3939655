Imports ADODB       'JET-OLEDB
Imports GrapeCity.Win.Editors
Imports FarPoint.Win 'SpreadのNameSpaceを定義
Partial Public Class frmS0034
    Inherits System.Windows.Forms.Form

    '-- Function ---------------------------------------------------------------------------------
    '    機能      : 絞込設定Recordsetにデータをセットする。
    '    返り値    : セットした項目数
    '    機能説明  : 
    '    備考      : 
    '    作成日    : 2009/11/11
    '-- Function Template for VB.NET Version4.0 1.0.009 ------------------------------------------
    Private Function fncGetSiboridata() As Integer

        ' Assigned only inside the four cases below. For any other cmdsw1 it stays unassigned and
        ' Rs4 is not opened.
        Dim strSQLstring As String

        ''*******************　絞込み用Recordset オープン ***************
        Select Case cmdsw1
            ' Rs4 is opened here and is not closed in this function, because SetSibori reads it
            ' afterwards, so it is still open when the function returns. Opening an ADO recordset
            ' that is already open raises an error, so the caller has to close Rs4 before calling
            ' this function again.
            Case 0 '検査キー画面用  
                ' SELECT * brings back every column of the filter table, so each field name passed
                ' to SetSibori below must exist as a column in the matching table, or Fields(s1)
                ' fails.
                strSQLstring = "SELECT * FROM TDW_絞り込み"
                ' Each kind of inspection has its own filter table on its own connection: 0 uses
                ' TDW with mCn2, 1 TDB with mCn4, 2 TDJ with mCn6, 3 TDO with mCn8. A static
                ' cursor gives a fixed snapshot that can be scrolled both ways and reports its
                ' record count.
                Rs4.Open(strSQLstring, mCn2, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockUnspecified)
            ' Same pattern as case 0. Only the table prefix and the connection differ between the
            ' four cases.
            Case 1 '検査キー画面用  
                strSQLstring = "SELECT * FROM TDB_絞り込み"
                Rs4.Open(strSQLstring, mCn4, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockUnspecified)
            Case 2 '検査キー画面用  
                strSQLstring = "SELECT * FROM TDJ_絞り込み"
                Rs4.Open(strSQLstring, mCn6, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockUnspecified)
            ' For cmdsw1 = 3 the list below is the shortest, at 22 fields, against 55, 65 and 63
            ' in the other cases.
            Case 3 '検査キー画面用  
                strSQLstring = "SELECT * FROM TDO_絞り込み"
                Rs4.Open(strSQLstring, mCn8, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockUnspecified)
        End Select

        ' J starts at 0 and is passed to every SetSibori call. Its value after the last call is
        ' what the function returns as the field count. If cmdsw1 is not 0 to 3, no table is
        ' opened, the arrays keep their old size and contents, and 0 is returned.
        Dim J As Integer = 0
        'データ取り込み
        Select Case cmdsw1
            ' No MoveNext is made, so only the row the cursor is on after Open, the first one,
            ' decides which fields are picked. Calls run in list order, and selected fields are
            ' packed from index 0 with no gaps. Example: if only サンプルNo and 品種名コード hold -1,
            ' Sibori1 becomes サンプルNo, 品種名コード, Sibori2 becomes サンプルNo, 品種, and J ends at 2.
            Case 0

                ' ReDim takes an upper bound, so (55) gives 56 slots for the 55 calls below. In
                ' every case the bound equals the number of calls that follow. A field added to a
                ' list needs that case's ReDim raised to match, on both arrays alike.
                ReDim Sibori1(55) : ReDim Sibori2(55)
                ' The first argument names the field and the second is the caption shown for it.
                ' Several captions drop the コード suffix of the field, and the size averages gain a
                ' 全粒 or 完全粒 prefix.
                Call SetSibori("サンプルNo", "サンプルNo", J)
                Call SetSibori("穀粒判別器受付番号", "穀粒判別器受付番号", J)
                Call SetSibori("食味計測定No", "食味計測定No", J)
                Call SetSibori("受付コード", "受付コード", J)
                Call SetSibori("穀粒判別器測定日", "穀粒判別器測定日", J)
                Call SetSibori("食味計測定日", "食味計測定日", J)
                Call SetSibori("受付日付", "受付日付", J)
                ' For code fields like this one, Sibori1 keeps the real column name, which is
                ' needed to read the data, while Sibori2 holds the shorter caption.
                Call SetSibori("年産コード", "年産", J)
                Call SetSibori("品位コード", "品位", J)
                Call SetSibori("品種名コード", "品種", J)
                Call SetSibori("ロットNo", "ロットNo", J)
                Call SetSibori("自由項目日付", "自由項目 日付", J)
                Call SetSibori("自由項目小数点１", "自由項目小数点１", J)
                Call SetSibori("自由項目小数点２", "自由項目小数点２", J)
                ' The four 自由項目 codes appear in all four lists, in the same order, 1 to 4.
                Call SetSibori("自由項目１コード", "自由項目１", J)
                Call SetSibori("自由項目２コード", "自由項目２", J)
                Call SetSibori("自由項目３コード", "自由項目３", J)
                Call SetSibori("自由項目４コード", "自由項目４", J)
                Call SetSibori("測定粒数", "測定粒数", J)
                Call SetSibori("中完全粒", "中完全粒", J)
                Call SetSibori("中砕粒", "中砕粒", J)
                Call SetSibori("中粉状質粒", "中粉状質粒", J)
                Call SetSibori("中被害粒", "中被害粒", J)
                Call SetSibori("中着色粒", "中着色粒", J)
                ' The field name contains ・ but its caption drops it, so looking an entry up by
                ' caption or by field name gives different strings.
                Call SetSibori("中異種・異物", "中異種異物", J)
                Call SetSibori("完全粒", "完全粒", J)
                Call SetSibori("胴割粒", "胴割粒", J)
                Call SetSibori("砕粒", "砕粒", J)
                Call SetSibori("全粉状質粒", "全粉状質粒", J)
                Call SetSibori("半粉状質粒", "半粉状質粒", J)
                Call SetSibori("背腹白粒", "背腹白粒", J)
                Call SetSibori("損傷粒", "損傷粒", J)
                Call SetSibori("その他被害粒", "その他被害粒", J)
                Call SetSibori("カメムシ", "カメムシ", J)
                Call SetSibori("イネシン", "イネシン", J)
                Call SetSibori("全面着色粒", "全面着色粒", J)
                Call SetSibori("異種", "異種", J)
                Call SetSibori("異物", "異物", J)
                ' 食味値, アミロース, タンパク質 and 水分 appear in all four lists. 脂肪酸度 is missing only from
                ' this case.
                Call SetSibori("食味値", "食味値", J)
                Call SetSibori("アミロース", "アミロース", J)
                Call SetSibori("タンパク質", "タンパク質", J)
                Call SetSibori("水分", "水分", J)
                Call SetSibori("長さ平均", "全粒長さ平均", J)
                Call SetSibori("幅平均", "全粒幅平均", J)
                Call SetSibori("厚み平均", "全粒厚み平均", J)
                Call SetSibori("白度平均", "全粒白度平均", J)
                Call SetSibori("整粒長さ平均", "完全粒長さ平均", J)
                Call SetSibori("整粒幅平均", "完全粒幅平均", J)
                Call SetSibori("整粒厚み平均", "完全粒厚み平均", J)
                Call SetSibori("整粒白度平均", "完全粒白度平均", J)
                Call SetSibori("特徴量有無", "特徴量有無", J)
                Call SetSibori("検量線番号", "検量線番号", J)
                Call SetSibori("機体番号", "機体番号", J)
                Call SetSibori("千粒重", "千粒重", J)
                ' ソフトNo is the last call in every list, so when it is selected it always takes the
                ' last filled slot.
                Call SetSibori("ソフトNo", "ソフトNo", J)


            Case 1

                ' 65 calls follow, for 66 slots. Unlike case 0, this list has 未熟粒, 死米 and 脂肪酸度
                ' entries, and its sound-grain size averages keep the 整粒 caption.
                ReDim Sibori1(65) : ReDim Sibori2(65)
                ' The first 19 entries, from サンプルNo to 測定粒数, are the same as in case 0 and in the
                ' same order, so those columns line up between the two modes.
                Call SetSibori("サンプルNo", "サンプルNo", J)
                Call SetSibori("穀粒判別器受付番号", "穀粒判別器受付番号", J)
                Call SetSibori("食味計測定No", "食味計測定No", J)
                Call SetSibori("受付コード", "受付コード", J)
                Call SetSibori("穀粒判別器測定日", "穀粒判別器測定日", J)
                Call SetSibori("食味計測定日", "食味計測定日", J)
                Call SetSibori("受付日付", "受付日付", J)
                Call SetSibori("年産コード", "年産", J)
                Call SetSibori("品位コード", "品位", J)
                Call SetSibori("品種名コード", "品種", J)
                Call SetSibori("ロットNo", "ロットNo", J)
                Call SetSibori("自由項目日付", "自由項目 日付", J)
                Call SetSibori("自由項目小数点１", "自由項目小数点１", J)
                Call SetSibori("自由項目小数点２", "自由項目小数点２", J)
                Call SetSibori("自由項目１コード", "自由項目１", J)
                Call SetSibori("自由項目２コード", "自由項目２", J)
                Call SetSibori("自由項目３コード", "自由項目３", J)
                Call SetSibori("自由項目４コード", "自由項目４", J)
                Call SetSibori("測定粒数", "測定粒数", J)
                ' This list starts its grain classes with 中整粒, where case 0 has 中完全粒.
                Call SetSibori("中整粒", "中整粒", J)
                Call SetSibori("中胴割粒", "中胴割粒", J)
                Call SetSibori("中未熟粒", "中未熟粒", J)
                Call SetSibori("中被害粒", "中被害粒", J)
                Call SetSibori("中死米", "中死米", J)
                Call SetSibori("中着色粒", "中着色粒", J)
                Call SetSibori("整粒", "整粒", J)
                Call SetSibori("胴割粒", "胴割粒", J)
                Call SetSibori("乳白粒", "乳白粒", J)
                Call SetSibori("基部未熟粒", "基部未熟粒", J)
                Call SetSibori("腹白未熟粒", "腹白未熟粒", J)
                Call SetSibori("青未熟粒", "青未熟粒", J)
                Call SetSibori("その他未熟粒", "その他未熟粒", J)
                Call SetSibori("砕粒", "砕粒", J)
                Call SetSibori("発芽粒", "発芽粒", J)
                Call SetSibori("芽くされ粒", "芽くされ粒", J)
                ' The caption has a full-width space between 茶 and 米, while the field name has
                ' none. 赤米 below is handled the same way.
                Call SetSibori("茶米", "茶　米", J)
                Call SetSibori("斑点粒", "斑点粒", J)
                Call SetSibori("虫害粒", "虫害粒", J)
                Call SetSibori("病害粒", "病害粒", J)
                Call SetSibori("奇形粒", "奇形粒", J)
                Call SetSibori("その他被害粒", "その他被害粒", J)
                Call SetSibori("青死米", "青死米", J)
                Call SetSibori("白死米", "白死米", J)
                Call SetSibori("全面着色粒", "全面着色粒", J)
                Call SetSibori("部分着色粒", "部分着色粒", J)
                Call SetSibori("赤米", "赤　米", J)
                Call SetSibori("食味値", "食味値", J)
                Call SetSibori("アミロース", "アミロース", J)
                Call SetSibori("タンパク質", "タンパク質", J)
                Call SetSibori("水分", "水分", J)
                Call SetSibori("脂肪酸度", "脂肪酸度", J)
                Call SetSibori("長さ平均", "全粒長さ平均", J)
                Call SetSibori("幅平均", "全粒幅平均", J)
                Call SetSibori("厚み平均", "全粒厚み平均", J)
                Call SetSibori("白度平均", "全粒白度平均", J)
                Call SetSibori("整粒長さ平均", "整粒長さ平均", J)
                Call SetSibori("整粒幅平均", "整粒幅平均", J)
                Call SetSibori("整粒厚み平均", "整粒厚み平均", J)
                Call SetSibori("整粒白度平均", "整粒白度平均", J)
                ' 胴割測定有無 appears only in this list.
                Call SetSibori("胴割測定有無", "胴割測定有無", J)
                Call SetSibori("特徴量有無", "特徴量有無", J)
                Call SetSibori("検量線番号", "検量線番号", J)
                Call SetSibori("機体番号", "機体番号", J)
                Call SetSibori("千粒重", "千粒重", J)
                Call SetSibori("ソフトNo", "ソフトNo", J)

            Case 2

                ' 63 calls follow, for 64 slots.
                ReDim Sibori1(63) : ReDim Sibori2(63)
                Call SetSibori("サンプルNo", "サンプルNo", J)
                Call SetSibori("穀粒判別器受付番号", "穀粒判別器受付番号", J)
                Call SetSibori("食味計測定No", "食味計測定No", J)
                Call SetSibori("受付コード", "受付コード", J)
                Call SetSibori("穀粒判別器測定日", "穀粒判別器測定日", J)
                Call SetSibori("食味計測定日", "食味計測定日", J)
                Call SetSibori("受付日付", "受付日付", J)
                Call SetSibori("年産コード", "年産", J)
                Call SetSibori("品位コード", "品位", J)
                Call SetSibori("品種名コード", "品種", J)
                Call SetSibori("ロットNo", "ロットNo", J)
                Call SetSibori("自由項目日付", "自由項目 日付", J)
                Call SetSibori("自由項目小数点１", "自由項目小数点１", J)
                Call SetSibori("自由項目小数点２", "自由項目小数点２", J)
                Call SetSibori("自由項目１コード", "自由項目１", J)
                Call SetSibori("自由項目２コード", "自由項目２", J)
                Call SetSibori("自由項目３コード", "自由項目３", J)
                Call SetSibori("自由項目４コード", "自由項目４", J)
                Call SetSibori("測定粒数", "測定粒数", J)
                Call SetSibori("中整粒", "中整粒", J)
                ' Here 中未熟粒 comes before 中胴割粒, the reverse of case 1, so the same flags give a
                ' different slot order in the two modes.
                Call SetSibori("中未熟粒", "中未熟粒", J)
                Call SetSibori("中胴割粒", "中胴割粒", J)
                Call SetSibori("中被害粒", "中被害粒", J)
                Call SetSibori("中死米", "中死米", J)
                Call SetSibori("中着色粒", "中着色粒", J)
                ' Case 2 has no plain 整粒 entry. It lists 心白整粒 and 無心白整粒 instead, and these two
                ' appear in no other list.
                Call SetSibori("心白整粒", "心白整粒", J)
                Call SetSibori("無心白整粒", "無心白整粒", J)
                Call SetSibori("青未熟粒", "青未熟粒", J)
                ' The captions here and on the next line drop the final 粒 of the field name.
                Call SetSibori("心白その他未熟粒", "心白その他未熟", J)
                Call SetSibori("無心白その他未熟粒", "無心白その他未熟", J)
                Call SetSibori("砕粒", "砕粒", J)
                Call SetSibori("胴割粒", "その他未熟粒", J)
                Call SetSibori("発芽粒", "発芽粒", J)
                Call SetSibori("芽くされ粒", "芽くされ粒", J)
                Call SetSibori("茶米", "茶　米", J)
                Call SetSibori("斑点粒", "斑点粒", J)
                Call SetSibori("虫害粒", "虫害粒", J)
                Call SetSibori("病害粒", "病害粒", J)
                Call SetSibori("奇形粒", "奇形粒", J)
                Call SetSibori("その他被害粒", "その他被害粒", J)
                Call SetSibori("青死米", "青死米", J)
                Call SetSibori("白死米", "白死米", J)
                Call SetSibori("全面着色粒", "全面着色粒", J)
                Call SetSibori("部分着色粒", "部分着色粒", J)
                Call SetSibori("赤米", "赤　米", J)
                Call SetSibori("食味値", "食味値", J)
                Call SetSibori("アミロース", "アミロース", J)
                Call SetSibori("タンパク質", "タンパク質", J)
                Call SetSibori("水分", "水分", J)
                Call SetSibori("脂肪酸度", "脂肪酸度", J)
                Call SetSibori("長さ平均", "全粒長さ平均", J)
                Call SetSibori("幅平均", "全粒幅平均", J)
                Call SetSibori("厚み平均", "全粒厚み平均", J)
                Call SetSibori("白度平均", "全粒白度平均", J)
                ' As in case 0, the 整粒 size averages are shown with 完全粒 captions here.
                Call SetSibori("整粒長さ平均", "完全粒長さ平均", J)
                Call SetSibori("整粒幅平均", "完全粒幅平均", J)
                Call SetSibori("整粒厚み平均", "完全粒厚み平均", J)
                Call SetSibori("整粒白度平均", "完全粒白度平均", J)
                Call SetSibori("特徴量有無", "特徴量有無", J)
                Call SetSibori("検量線番号", "検量線番号", J)
                Call SetSibori("機体番号", "機体番号", J)
                Call SetSibori("千粒重", "千粒重", J)
                Call SetSibori("ソフトNo", "ソフトNo", J)


            Case 3

                ' 22 calls follow, for 23 slots. This list has only taste-meter and reception
                ' fields: no grain-sorter number or date, grain classes, size averages, machine
                ' number or thousand-grain weight.
                ReDim Sibori1(22) : ReDim Sibori2(22)
                Call SetSibori("サンプルNo", "サンプルNo", J)
                Call SetSibori("食味計測定No", "食味計測定No", J)
                Call SetSibori("受付コード", "受付コード", J)
                Call SetSibori("食味計測定日", "食味計測定日", J)
                Call SetSibori("受付日付", "受付日付", J)
                Call SetSibori("年産コード", "年産", J)
                Call SetSibori("品位コード", "品位", J)
                Call SetSibori("品種名コード", "品種", J)
                Call SetSibori("ロットNo", "ロットNo", J)
                Call SetSibori("自由項目日付", "自由項目 日付", J)
                Call SetSibori("自由項目小数点１", "自由項目小数点１", J)
                Call SetSibori("自由項目小数点２", "自由項目小数点２", J)
                Call SetSibori("自由項目１コード", "自由項目１", J)
                Call SetSibori("自由項目２コード", "自由項目２", J)
                Call SetSibori("自由項目３コード", "自由項目３", J)
                Call SetSibori("自由項目４コード", "自由項目４", J)
                ' From here the list matches the end of cases 1 and 2, except that it also leaves
                ' out 特徴量有無 and 検量線番号 and goes straight to ソフトNo.
                Call SetSibori("食味値", "食味値", J)
                Call SetSibori("アミロース", "アミロース", J)
                Call SetSibori("タンパク質", "タンパク質", J)
                Call SetSibori("水分", "水分", J)
                Call SetSibori("脂肪酸度", "脂肪酸度", J)
                Call SetSibori("ソフトNo", "ソフトNo", J)

        End Select

        ' J counts only the fields whose flag was -1, so it runs from 0 up to the length of the
        ' list. ReDim without Preserve resets both arrays, so the slots from J up to the upper
        ' bound hold Nothing, and readers should stop at J - 1. Example: case 3 with three flags
        ' set returns 3 and leaves slots 3 to 22 empty.
        Return J


    End Function

End Class
