' Handles the PrintPage event of pdc1 and draws one landscape page from database lookups and the
' current form state. It first reads header, footer and free-item caption texts from the
' single-row 初期値 table. It then loads code-to-name pairs from six master tables into parallel
' arrays, reusing the shared recordset Rs5 one query at a time. After that it draws a fixed
' millimetre layout: the chart image from VSDraw1, the chosen graph mode and statistics from form
' controls, and up to seven narrowing conditions. Each condition shows a 前 (before) value and, for
' range conditions, a 後 (after) value read from the current row of Rs4. Rs4 must already sit on a
' row whose fields are named "前" or "後" followed by each condition name in Sibori1. Sibori1 and
' Sibori3 must hold at least seven entries.
Option Strict Off
Option Explicit On
Partial Public Class frmS003
    Inherits System.Windows.Forms.Form
#Region "印刷処理"
    ''' <summary>
    ''' Builds the whole page in one call and never sets e.HasMorePages, so the document prints as a
    ''' single page.
    ''' </summary>
    Private Sub pdc1_PrintPage(ByVal sender As System.Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles pdc1.PrintPage

        '項目名称用(単票のOAとあわせるためにここで取り出す)---------
        Dim M_Head As String    '外見全体：規格値 表示のため
        Dim M_Foot As String    '外見全体：規格値 表示のため
        Dim M_Head1 As String    '外見全体：規格値 表示のため
        Dim M_Foot1 As String    '外見全体：規格値 表示のため
        ' Jiyu3 to Jiyu6 hold the captions of free items 1 to 4, so each variable's digit is two
        ' higher than the item it names.
        Dim Jiyu3 As String    '外見全体：抽出条件(自由項目１)    表示のため
        Dim Jiyu4 As String    '外見全体：抽出条件(自由項目２)    表示のため
        Dim Jiyu5 As String    '外見全体：抽出条件(自由項目３)    表示のため
        Dim Jiyu6 As String    '外見全体：抽出条件(自由項目４)    表示のため
        ' Ztype holds the current row's top y in millimetres even though it is declared String;
        ' with Option Strict Off the arithmetic result converts implicitly, and it converts back
        ' when assigned to the Integer mintYi.
        Dim Zz As Long, Ztype As String
        Dim ii As Long
        Dim HyoteiResult As String     '特徴量判定有無
        Dim Text1_1_3 As String
        ' Each lookup is a pair of arrays matched by index: the *Code array holds the コード column
        ' and the *Date array holds the 名称 column of the same row.
        Dim jyugCode() As Long
        Dim jyugDate() As String
        Dim hinsyuCode() As Long
        Dim hinsyuDate() As String
        Dim jiyu1Code() As Long
        Dim jiyu1Date() As String
        Dim jiyu2Code() As Long
        Dim jiyu2Date() As String
        Dim jiyu3Code() As Long
        Dim jiyu3Date() As String
        ' Free item 4 keeps its codes as String, so its lookups compare text, while the other five
        ' lookups compare numbers.
        Dim jiyu4Code() As String
        Dim jiyu4Date() As String

        ' Each _Cou variable stores the last valid index (RecordCount - 1) and serves as the
        ' inclusive upper bound of the lookup loops. An empty table gives -1, so its loop body
        ' never runs.
        Dim jiyu1Code_Cou As Long
        Dim jiyu2Code_Cou As Long
        Dim jiyu3Code_Cou As Long
        Dim jiyu4Code_Cou As Long
        Dim jyugCode_Cou As Long
        Dim hinsyuCode_Cou As Long
        Dim unionDate As String

        Dim i As Long
        ' mintXi and mintYi are the left and top, in millimetres, of the rectangle the next text
        ' is drawn into.
        Dim mintXi As Integer
        Dim mintYi As Integer

        ''データ取得のため
        Dim sql As String = ""

        'テーブル呼び出し：接続　テーブル：初期値
        sql = "SELECT "
        sql = sql & "  初期値.単票ヘッダー "
        sql = sql & ", 初期値.単票フッター "
        sql = sql & ", 初期値.帳票ヘッダー "
        sql = sql & ", 初期値.帳票フッター "
        sql = sql & ", 初期値.自由項目名称１ "
        sql = sql & ", 初期値.自由項目名称２ "
        sql = sql & ", 初期値.自由項目名称３ "
        sql = sql & ", 初期値.自由項目名称４ "
        sql = sql & "FROM 初期値 "

        ' A static cursor is opened so that RecordCount is populated. Only the first row is read,
        ' and the table is expected to hold exactly one settings row.
        Rs5.Open(sql, mCn1, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockUnspecified)

        M_Head = Rs5.Fields("単票ヘッダー").Value
        M_Foot = Rs5.Fields("単票フッター").Value
        'FS対応 格付有無
        M_Head1 = Rs5.Fields("帳票ヘッダー").Value
        M_Foot1 = Rs5.Fields("帳票フッター").Value
        '自由項目名称
        Jiyu3 = Rs5.Fields("自由項目名称１").Value
        Jiyu4 = Rs5.Fields("自由項目名称２").Value
        Jiyu5 = Rs5.Fields("自由項目名称３").Value
        Jiyu6 = Rs5.Fields("自由項目名称４").Value

        Rs5.Close()

        sql = ""
        sql = "SELECT "
        sql = sql & "  TM_品位.コード, TM_品位.名称 "
        sql = sql & "FROM TM_品位 "

        Rs5.Open(sql, mCn1, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockUnspecified)

        ' The arrays are sized from RecordCount to hold every row. For example, 5 rows give
        ' indices 0 to 4 and set jyugCode_Cou to 4.
        ReDim jyugDate(Rs5.RecordCount - 1)
        ReDim jyugCode(Rs5.RecordCount - 1)

        jyugCode_Cou = Rs5.RecordCount - 1
        ' Rows are copied in cursor order, and MoveNext advances so each index gets the next row.
        For i = 0 To Rs5.RecordCount - 1
            jyugDate(i) = Rs5.Fields("名称").Value
            jyugCode(i) = Rs5.Fields("コード").Value
            Rs5.MoveNext()
        Next

        ' Rs5 is a single shared recordset, so it must be closed before the next Open call reuses
        ' it.
        Rs5.Close()

        sql = ""
        sql = "SELECT "
        sql = sql & "  TM_品種.コード, TM_品種.名称 "
        sql = sql & "FROM TM_品種 "

        ' Variety master, loaded with the same sizing and copy pattern as the 品位 table above.
        Rs5.Open(sql, mCn1, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockUnspecified)

        ReDim hinsyuDate(Rs5.RecordCount - 1)
        ReDim hinsyuCode(Rs5.RecordCount - 1)

        hinsyuCode_Cou = Rs5.RecordCount - 1
        For i = 0 To Rs5.RecordCount - 1
            hinsyuDate(i) = Rs5.Fields("名称").Value
            hinsyuCode(i) = Rs5.Fields("コード").Value
            Rs5.MoveNext()
        Next

        Rs5.Close()

        sql = ""
        sql = "SELECT "
        sql = sql & "  TM_自由項目１.コード, TM_自由項目１.名称 "
        sql = sql & "FROM TM_自由項目１ "

        ' Free items 1 to 4 each have their own master table, and each is loaded into its own
        ' array pair with the same pattern.
        Rs5.Open(sql, mCn1, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockUnspecified)


        ReDim jiyu1Date(Rs5.RecordCount - 1)
        ReDim jiyu1Code(Rs5.RecordCount - 1)

        jiyu1Code_Cou = Rs5.RecordCount - 1
        For i = 0 To Rs5.RecordCount - 1
            jiyu1Date(i) = Rs5.Fields("名称").Value
            jiyu1Code(i) = Rs5.Fields("コード").Value
            Rs5.MoveNext()
        Next

        Rs5.Close()

        sql = ""
        sql = "SELECT "
        sql = sql & "  TM_自由項目２.コード, TM_自由項目２.名称 "
        sql = sql & "FROM TM_自由項目２ "

        Rs5.Open(sql, mCn1, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockUnspecified)

        ReDim jiyu2Date(Rs5.RecordCount - 1)
        ReDim jiyu2Code(Rs5.RecordCount - 1)

        jiyu2Code_Cou = Rs5.RecordCount - 1
        For i = 0 To Rs5.RecordCount - 1
            jiyu2Date(i) = Rs5.Fields("名称").Value
            jiyu2Code(i) = Rs5.Fields("コード").Value
            Rs5.MoveNext()
        Next

        Rs5.Close()

        sql = ""
        sql = "SELECT "
        sql = sql & "  TM_自由項目３.コード, TM_自由項目３.名称 "
        sql = sql & "FROM TM_自由項目３ "

        Rs5.Open(sql, mCn1, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockUnspecified)

        ReDim jiyu3Date(Rs5.RecordCount - 1)
        ReDim jiyu3Code(Rs5.RecordCount - 1)

        jiyu3Code_Cou = Rs5.RecordCount - 1
        For i = 0 To Rs5.RecordCount - 1
            jiyu3Date(i) = Rs5.Fields("名称").Value
            jiyu3Code(i) = Rs5.Fields("コード").Value
            Rs5.MoveNext()
        Next

        Rs5.Close()

        sql = ""
        sql = "SELECT "
        sql = sql & "  TM_自由項目４.コード, TM_自由項目４.名称 "
        sql = sql & "FROM TM_自由項目４ "

        Rs5.Open(sql, mCn1, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockUnspecified)

        ' This is the last lookup load. Its codes land in the String array, so numeric codes are
        ' stored as text.
        ReDim jiyu4Date(Rs5.RecordCount - 1)
        ReDim jiyu4Code(Rs5.RecordCount - 1)

        jiyu4Code_Cou = Rs5.RecordCount - 1

        For i = 0 To Rs5.RecordCount - 1
            jiyu4Date(i) = Rs5.Fields("名称").Value
            jiyu4Code(i) = Rs5.Fields("コード").Value
            Rs5.MoveNext()
        Next

        Rs5.Close()

        ' e.Graphics belongs to the print event, and every drawing call below goes through it.
        Dim g As Graphics = e.Graphics


        'フォームが大きいので大きくなりました
        g.PageUnit = GraphicsUnit.Millimeter 'ミリ単位

        '座標変換
        g.TranslateTransform(-4.5, -4.5)

        ' All coordinates below are millimetres after the -4.5 mm shift, so an x of 10 lands 5.5
        ' mm from the printable origin. fontSet, Align and PenStyle are form-level objects that
        ' are reused and changed as drawing proceeds.
        fontSet = New Font("ＭＳ ゴシック", 8, FontStyle.Bold, GraphicsUnit.Millimeter)
        Align.LineAlignment = StringAlignment.Near
        Align.Alignment = StringAlignment.Near
        PenStyle.Color = Color.Black
        PenStyle.Brush = Brushes.Black
        PenStyle.Width = 0.1

        'グラフ
        g.DrawImage(VSDraw1.Image, CInt(10), CInt(34), CInt(222), CInt(127))
        ' The outer frame runs from (10,25) to (282,196). All the rules below span its inner
        ' width.
        g.DrawRectangle(PenStyle, CInt(10), CInt(25), CInt(272), CInt(171))

        ' The rule at y 33 closes the header band. The rule at y 188 closes the conditions block
        ' and leaves a footer band from 188 to 196.
        g.DrawLine(PenStyle, CInt(10), CInt(33), CInt(282), CInt(33))
        g.DrawLine(PenStyle, CInt(10), CInt(188), CInt(282), CInt(188))

        ' The rule at y 160 tops the conditions block, and the rules at 167, 174 and 181 split it
        ' into four 7 mm rows. The vertical at x 232 separates the chart from the side panel, and
        ' the vertical at x 145 splits the conditions into a left and a right column.
        g.DrawLine(PenStyle, CInt(10), CInt(160), CInt(282), CInt(160))
        g.DrawLine(PenStyle, CInt(232), CInt(33), CInt(232), CInt(160))
        g.DrawLine(PenStyle, CInt(145), CInt(160), CInt(145), CInt(188))
        g.DrawLine(PenStyle, CInt(10), CInt(167), CInt(282), CInt(167))
        g.DrawLine(PenStyle, CInt(10), CInt(174), CInt(282), CInt(174))
        g.DrawLine(PenStyle, CInt(10), CInt(181), CInt(282), CInt(181))

        fontSet.Dispose()
        fontSet = New Font("ＭＳ ゴシック", 6, FontStyle.Bold, GraphicsUnit.Millimeter)
        ' The header text starts at the top left of the 25 to 33 header band.
        g.DrawString(M_Head, fontSet, Brushes.Black, 12, 26, Align)

        Align.Alignment = StringAlignment.Far
        ' With Far alignment the footer ends at x 276.5 inside the band below y 188.
        g.DrawString(M_Foot, fontSet, Brushes.Black, 276.5, 189, Align)

        '抽出条件
        fontSet.Dispose()
        ' The side-panel heading sits just under the header rule, at the top of the right panel.
        fontSet = New Font("ＭＳ ゴシック", 5, FontStyle.Bold, GraphicsUnit.Millimeter)
        Align.Alignment = StringAlignment.Near
        g.DrawString("表示グラフ選択", fontSet, Brushes.Black, 234, 35, Align)

        fontSet.Dispose()
        fontSet = New Font("ＭＳ ゴシック", 5, FontStyle.Bold, GraphicsUnit.Millimeter)
        ' cmdsw1 decides which tab set describes the graph, and values other than 0 or 1 draw no
        ' mode text. When the first tab is selected, HyojiSen is joined with the text of the
        ' checked option, or with the second option's text otherwise.
        If cmdsw1 = 0 Then
            g.DrawString(SSActiveTabs1_0.SelectedTab.Text, fontSet, Brushes.Black, 237, 46, Align)
            If SSActiveTabs1_0.SelectedIndex = 0 Then
                If SSOption4_2.Checked = True Then
                    g.DrawString(HyojiSen & "・" & SSOption4_2.Text, fontSet, Brushes.Black, 237, 57, Align)
                Else
                    g.DrawString(HyojiSen & "・" & SSOption4_3.Text, fontSet, Brushes.Black, 237, 57, Align)
                End If
            Else
                g.DrawString(HyojiSen, fontSet, Brushes.Black, 237, 57, Align)
            End If
        ElseIf cmdsw1 = 1 Then
            g.DrawString(SSActiveTabs1_1.SelectedTab.Text, fontSet, Brushes.Black, 237, 46, Align)
            If SSActiveTabs1_1.SelectedIndex = 0 Then
                If SSOption4_6.Checked = True Then
                    g.DrawString(HyojiSen & "・" & SSOption4_6.Text, fontSet, Brushes.Black, 237, 57, Align)
                Else
                    g.DrawString(HyojiSen & "・" & SSOption4_7.Text, fontSet, Brushes.Black, 237, 57, Align)
                End If
            Else
                g.DrawString(HyojiSen, fontSet, Brushes.Black, 237, 57, Align)
            End If
        End If

        fontSet.Dispose()
        fontSet = New Font("ＭＳ ゴシック", 5, FontStyle.Bold, GraphicsUnit.Millimeter)
        Align.Alignment = StringAlignment.Far
        ' Label3_1 is right-aligned to end at x 230, near the chart's bottom-right corner.
        ' Label3_0 is drawn at the chart's top-left corner.
        g.DrawString(Label3_1.Text, fontSet, Brushes.Black, 230, 154.5, Align)
        Align.Alignment = StringAlignment.Near
        g.DrawString(Label3_0.Text, fontSet, Brushes.Black, 12, 33.5, Align)

        fontSet.Dispose()
        fontSet = New Font("ＭＳ ゴシック", 5, FontStyle.Bold, GraphicsUnit.Millimeter)
        g.DrawString("グラフデータ", fontSet, Brushes.Black, 234, 69, Align)
        g.DrawString("選択サンプル数", fontSet, Brushes.Black, 237, 78, Align)
        Align.Alignment = StringAlignment.Far
        ' Values are right-aligned to x 276 so they end just inside their boxes, whose right edges
        ' are 277 (252+25 and 259+18).
        g.DrawString(Text1_0.Text, fontSet, Brushes.Black, 276, 86.5, Align)
        Align.Alignment = StringAlignment.Near
        g.DrawString("平均値", fontSet, Brushes.Black, 237, 101, Align)
        Align.Alignment = StringAlignment.Far
        g.DrawString(Text1_1.Text, fontSet, Brushes.Black, 276, 101.5, Align)
        Align.Alignment = StringAlignment.Near
        g.DrawString("ピッチ", fontSet, Brushes.Black, 237, 116, Align)
        g.DrawString("最小値", fontSet, Brushes.Black, 237, 131, Align)
        g.DrawString("最大値", fontSet, Brushes.Black, 237, 146, Align)
        Align.Alignment = StringAlignment.Far
        g.DrawString(Text1_2.Text, fontSet, Brushes.Black, 276, 116.5, Align)
        g.DrawString(Text1_3.Text, fontSet, Brushes.Black, 276, 131.5, Align)
        g.DrawString(Text1_4.Text, fontSet, Brushes.Black, 276, 146.5, Align)
        ' Each 7 mm box sits 1.5 mm above its value's top, so the value text falls inside it. The
        ' sample-count box is wider and starts at x 252.
        g.DrawRectangle(PenStyle, CInt(252), CInt(85), CInt(25), CInt(7))
        g.DrawRectangle(PenStyle, CInt(259), CInt(100), CInt(18), CInt(7))
        g.DrawRectangle(PenStyle, CInt(259), CInt(115), CInt(18), CInt(7))
        g.DrawRectangle(PenStyle, CInt(259), CInt(130), CInt(18), CInt(7))
        g.DrawRectangle(PenStyle, CInt(259), CInt(145), CInt(18), CInt(7))

        '絞込みデータ
        Align.Alignment = StringAlignment.Near
        ' This is the block heading. It takes the first left-column row, 160 to 167, which is why
        ' left-column conditions start one row lower.
        g.DrawString("絞込み条件", fontSet, Brushes.Black, 12, 161, Align)

        fontSet.Dispose()
        fontSet = New Font("ＭＳ ゴシック", 5, FontStyle.Bold, GraphicsUnit.Millimeter)
        g.DrawString("（最大7件まで表示）", fontSet, Brushes.Black, 45, 161, Align)

        '前後比較までの間の罫線を書式を１回でできないかと思い作成 最初の７つの罫線を書いており、2，3行目左の罫線が一様なのでここに描く
        'カウントが前後比較までの数幅23
        For Zz = 0 To 6
            If Sibori1(Zz) = "" Then
            Else
                '座標を求める
                If Zz < 3 Then
                    ' Left-column rows start at 168, 1 mm below the rule at 167, because the
                    ' heading uses the row above.
                    Ztype = 168 + (7 * Zz)      '最初の文字

                    Align.Alignment = StringAlignment.Center
                    ' The tilde between the before and after cells is drawn only for range
                    ' conditions. The five listed names are single-valued and get no after value
                    ' further down.
                    If Sibori1(Zz) <> "胴割測定有無" And Sibori1(Zz) <> "特徴量有無" _
                    And Sibori1(Zz) <> "総合判定" And Sibori1(Zz) <> "品種純度" And Sibori1(Zz) <> "検査機関" Then
                        g.DrawString("～", fontSet, Brushes.Black, 98.5, Ztype, Align)
                    End If
                    ' This vertical at x 52 separates the caption cell from the value cells across
                    ' the slot's 7 mm row, from 167+7Zz to 174+7Zz.
                    g.DrawLine(PenStyle, CInt(52), CInt(167 + (7 * Zz)), CInt(52), CInt(174 + (7 * Zz)))       '検査日期間を追加する関係上
                    Align.Alignment = StringAlignment.Near
                    mintXi = CStr("11")     '左の行の座標
                    mintYi = Ztype
                Else
                    ' The right column has no heading row, so slot 3 starts at 161, just under the
                    ' rule at 160.
                    Ztype = 161 + (7 * (Zz - 3))       '最初の文字
                    Align.Alignment = StringAlignment.Center
                    ' In the right column the same five conditions skip the tilde.
                    If Sibori1(Zz) <> "胴割測定有無" And Sibori1(Zz) <> "特徴量有無" _
                    And Sibori1(Zz) <> "総合判定" And Sibori1(Zz) <> "品種純度" And Sibori1(Zz) <> "検査機関" Then
                        g.DrawString("～", fontSet, Brushes.Black, 233.5, Ztype, Align)
                    End If
                    ' In the right column the caption divider is at x 187, drawn over that slot's
                    ' own row.
                    g.DrawLine(PenStyle, CInt(187), CInt(160 + (7 * (Zz - 3))), CInt(187), CInt(167 + (7 * (Zz - 3))))
                    Align.Alignment = StringAlignment.Near
                    mintXi = CStr("146")     '左の行の座標
                    mintYi = Ztype
                End If
                '接続　文字表示の開始場所  条件が数字じゃない場合(文字が入っていればの意味)
                If Sibori1(Zz) = "自由項目１コード" Then
                    g.DrawString(Jiyu3, fontSet, Brushes.Black, New Rectangle(mintXi, mintYi, 42, 6), Align)
                ElseIf Sibori1(Zz) = "自由項目２コード" Then
                    g.DrawString(Jiyu4, fontSet, Brushes.Black, New Rectangle(mintXi, mintYi, 42, 6), Align)
                ElseIf Sibori1(Zz) = "自由項目３コード" Then
                    g.DrawString(Jiyu5, fontSet, Brushes.Black, New Rectangle(mintXi, mintYi, 42, 6), Align)
                ElseIf Sibori1(Zz) = "自由項目４コード" Then
                    g.DrawString(Jiyu6, fontSet, Brushes.Black, New Rectangle(mintXi, mintYi, 42, 6), Align)
                Else
                    g.DrawString(Sibori3(Zz), fontSet, Brushes.Black, New Rectangle(mintXi, mintYi, 42, 6), Align)
                End If

                '2020/01/21 他社対応 edit
                If Not IsNumeric(Rs4.Fields("前" & Sibori1(Zz)).Value) Or Sibori1(Zz) = "自由項目１コード" Or Sibori1(Zz) = "自由項目２コード" _
                Or Sibori1(Zz) = "自由項目３コード" Or Sibori1(Zz) = "自由項目４コード" Or Sibori1(Zz) = "品位コード" Or Sibori1(Zz) = "品種名コード" _
                Or Sibori1(Zz) = "品種純度" Or Sibori1(Zz) = "検査機関" Or Sibori1(Zz) = "胴割測定有無" Or Sibori1(Zz) = "特徴量有無" _
                Or Sibori1(Zz) = "総合判定" Then
                    Align.Alignment = StringAlignment.Near
                    If Zz < 3 Then
                        mintXi = CStr("54")     '左の行の座標
                    Else
                        mintXi = CStr("189")     '左の行の座標
                    End If
                Else
                    Align.Alignment = StringAlignment.Far
                    If Zz < 3 Then
                        mintXi = CStr("54")     '左の行の座標
                    Else
                        mintXi = CStr("189")     '左の行の座標
                    End If
                End If

                ' A code condition is printed as the name found by a linear scan of its lookup
                ' arrays. If no code matches, the cell stays empty.
                If Sibori1(Zz) = "自由項目１コード" Then
                    For ii = 0 To jiyu1Code_Cou
                        If Rs4.Fields("前" & Sibori1(Zz)).Value = jiyu1Code(ii) Then
                            '項目名　　自由項目の場合コードを入れる
                            g.DrawString(jiyu1Date(ii), fontSet, Brushes.Black, New Rectangle(mintXi, mintYi, 40, 6), Align)
                            Exit For
                        End If
                    Next
                ElseIf Sibori1(Zz) = "自由項目２コード" Then
                    For ii = 0 To jiyu2Code_Cou
                        If Rs4.Fields("前" & Sibori1(Zz)).Value = jiyu2Code(ii) Then
                            '項目名　　自由項目の場合コードを入れる
                            g.DrawString(jiyu2Date(ii), fontSet, Brushes.Black, New Rectangle(mintXi, mintYi, 40, 6), Align)
                            Exit For
                        End If
                    Next
                ElseIf Sibori1(Zz) = "自由項目３コード" Then
                    For ii = 0 To jiyu3Code_Cou
                        If Rs4.Fields("前" & Sibori1(Zz)).Value = jiyu3Code(ii) Then
                            '項目名　　自由項目の場合コードを入れる
                            g.DrawString(jiyu3Date(ii), fontSet, Brushes.Black, New Rectangle(mintXi, mintYi, 40, 6), Align)
                            Exit For
                        End If
                    Next
                ElseIf Sibori1(Zz) = "自由項目４コード" Then
                    ' The field value is first converted to text so that it can be compared with
                    ' the String codes of free item 4.
                    Text1_1_3 = Rs4.Fields("前" & Sibori1(Zz)).Value
                    For ii = 0 To jiyu4Code_Cou

                        If Text1_1_3 = jiyu4Code(ii) Then
                            '項目名　　自由項目の場合コードを入れる
                            g.DrawString(jiyu4Date(ii), fontSet, Brushes.Black, New Rectangle(mintXi, mintYi, 40, 6), Align)

                            Exit For
                        End If
                    Next

                ElseIf Sibori1(Zz) = "品位コード" Then
                    For ii = 0 To jyugCode_Cou
                        If Rs4.Fields("前" & Sibori1(Zz)).Value = jyugCode(ii) Then
                            '項目名　　自由項目の場合コードを入れる
                            g.DrawString(jyugDate(ii), fontSet, Brushes.Black, New Rectangle(mintXi, mintYi, 40, 6), Align)
                            Exit For
                        End If
                    Next
                ElseIf Sibori1(Zz) = "品種名コード" Then
                    For ii = 0 To hinsyuCode_Cou
                        If Rs4.Fields("前" & Sibori1(Zz)).Value = hinsyuCode(ii) Then
                            '項目名　　自由項目の場合コードを入れる
                            g.DrawString(hinsyuDate(ii), fontSet, Brushes.Black, New Rectangle(mintXi, mintYi, 40, 6), Align)
                            Exit For
                        End If
                    Next
                ElseIf Sibori1(Zz) = "総合判定" Then
                    ' 総合判定 always prints 有, whatever value the field holds.
                    g.DrawString("有", fontSet, Brushes.Black, New Rectangle(mintXi, mintYi, 40, 6), Align)
                ElseIf Sibori1(Zz) = "品種純度" Then
                    '2020/01/31 他社対応 add start
                    If Rs4.Fields("前" & Sibori1(Zz)).Value = 1 Then
                        unionDate = MenuData8.intHinsyu1 & "%以上"
                    ElseIf Rs4.Fields("前" & Sibori1(Zz)).Value = 2 Then
                        unionDate = MenuData8.intHinsyu3 & "～" & MenuData8.intHinsyu2 & "%"
                    ElseIf Rs4.Fields("前" & Sibori1(Zz)).Value = 3 Then
                        unionDate = MenuData8.intHinsyu4 & "%以下"
                    Else
                        unionDate = ""
                    End If

                    g.DrawString(unionDate, fontSet, Brushes.Black, New Rectangle(mintXi, mintYi, 40, 6), Align)
                    '2020/01/31 他社対応 add end
                Else
                    ' Plain conditions print the raw field value. The two flag conditions print 有
                    ' for 1 and 無 for every other value.
                    If Sibori1(Zz) <> "胴割測定有無" And Sibori1(Zz) <> "特徴量有無" Then
                        g.DrawString(Rs4.Fields("前" & Sibori1(Zz)).Value, fontSet, Brushes.Black, New Rectangle(mintXi, mintYi, 40, 6), Align)
                    Else
                        If Rs4.Fields("前" & Sibori1(Zz)).Value = 1 Then
                            HyoteiResult = "有"
                        Else
                            HyoteiResult = "無"
                        End If
                        g.DrawString(HyoteiResult, fontSet, Brushes.Black, New Rectangle(mintXi, mintYi, 40, 6), Align)
                    End If
                End If

                '後
                If Sibori1(Zz) <> "胴割測定有無" And Sibori1(Zz) <> "特徴量有無" _
                And Sibori1(Zz) <> "総合判定" And Sibori1(Zz) <> "品種純度" And Sibori1(Zz) <> "検査機関" Then

                    ' Alignment is chosen from the 後 value's own numeric test, so a row's before
                    ' and after cells can align differently. In the left column the after cell
                    ' spans x 104 to 144, and in the right column x 239 to 279.
                    If IsNumeric(Rs4.Fields("後" & Sibori1(Zz)).Value) = False Or Sibori1(Zz) = "自由項目１コード" Or Sibori1(Zz) = "自由項目２コード" _
                    Or Sibori1(Zz) = "自由項目３コード" Or Sibori1(Zz) = "自由項目４コード" Or Sibori1(Zz) = "品位コード" Or Sibori1(Zz) = "品種名コード" Then
                        Align.Alignment = StringAlignment.Near
                        If Zz < 3 Then
                            mintXi = CStr("104")     '後
                        Else
                            mintXi = CStr("239")     '後
                        End If
                    Else
                        Align.Alignment = StringAlignment.Far
                        If Zz < 3 Then
                            mintXi = CStr("104")     '後
                        Else
                            mintXi = CStr("239")     '後
                        End If
                    End If

                    If Sibori1(Zz) = "自由項目１コード" Then
                        For ii = 0 To jiyu1Code_Cou
                            If Rs4.Fields("後" & Sibori1(Zz)).Value = jiyu1Code(ii) Then
                                '項目名　　自由項目の場合コードを入れる
                                g.DrawString(jiyu1Date(ii), fontSet, Brushes.Black, New Rectangle(mintXi, mintYi, 40, 6), Align)
                                Exit For
                            End If
                        Next
                    ElseIf Sibori1(Zz) = "自由項目２コード" Then
                        For ii = 0 To jiyu2Code_Cou
                            If Rs4.Fields("後" & Sibori1(Zz)).Value = jiyu2Code(ii) Then
                                '項目名　　自由項目の場合コードを入れる
                                g.DrawString(jiyu2Date(ii), fontSet, Brushes.Black, New Rectangle(mintXi, mintYi, 40, 6), Align)
                                Exit For
                            End If
                        Next
                    ElseIf Sibori1(Zz) = "自由項目３コード" Then
                        For ii = 0 To jiyu3Code_Cou
                            If Rs4.Fields("後" & Sibori1(Zz)).Value = jiyu3Code(ii) Then
                                '項目名　　自由項目の場合コードを入れる
                                g.DrawString(jiyu3Date(ii), fontSet, Brushes.Black, New Rectangle(mintXi, mintYi, 40, 6), Align)
                                Exit For
                            End If
                        Next
                    ElseIf Sibori1(Zz) = "自由項目４コード" Then
                        ' As with the before value, free item 4 is compared as text.
                        Text1_1_3 = Rs4.Fields("後" & Sibori1(Zz)).Value
                        For ii = 0 To jiyu4Code_Cou
                            If Text1_1_3 = jiyu4Code(ii) Then
                                '項目名　　自由項目の場合コードを入れる
                                g.DrawString(jiyu4Date(ii), fontSet, Brushes.Black, New Rectangle(mintXi, mintYi, 40, 6), Align)
                                Exit For
                            End If
                        Next
                    ElseIf Sibori1(Zz) = "品位コード" Then
                        For ii = 0 To jyugCode_Cou
                            If Rs4.Fields("後" & Sibori1(Zz)).Value = jyugCode(ii) Then
                                '項目名　　自由項目の場合コードを入れる
                                g.DrawString(jyugDate(ii), fontSet, Brushes.Black, New Rectangle(mintXi, mintYi, 40, 6), Align)
                                Exit For
                            End If
                        Next
                    ElseIf Sibori1(Zz) = "品種名コード" Then
                        For ii = 0 To hinsyuCode_Cou
                            If Rs4.Fields("後" & Sibori1(Zz)).Value = hinsyuCode(ii) Then
                                '項目名　　自由項目の場合コードを入れる
                                g.DrawString(hinsyuDate(ii), fontSet, Brushes.Black, New Rectangle(mintXi, mintYi, 40, 6), Align)
                                Exit For
                            End If
                        Next
                    Else
                        ' The raw after value is passed to DrawString, and with Option Strict Off
                        ' it is converted to String for the text argument.
                        g.DrawString(Rs4.Fields("後" & Sibori1(Zz)).Value, fontSet, Brushes.Black, New Rectangle(mintXi, mintYi, 40, 6), Align)
                    End If

                End If
                ' Restores Near alignment at the end of each slot, so the next code that uses the
                ' shared Align starts from left alignment.
                Align.Alignment = StringAlignment.Near
            End If
        Next
        '接続　修正
        fontSet.Dispose()
        ' Only the local reference is dropped. The Graphics object stays owned by the print event
        ' and is not disposed here.
        g = Nothing

    End Sub

#End Region
End Class
