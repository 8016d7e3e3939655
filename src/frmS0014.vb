' Builds and runs a search-results grid whose columns and visible controls depend on the mode held
' in cmdsw1. The constructor fills HashSpread, which maps a group item name to the list of column
' headers it expands into, and HashSpreadReverse, which maps each of those headers back to its
' group. On Load the form runs getKensakuInitial for the mode and, only when it returns zero,
' calls dspSpread to lay out columns from KensakusData and shows the matching image and tab
' control. It then resets the selection counters, opens frmS0015 modally and calls fnc_SpreadChg
' once that dialog closes. The two row-select buttons set or clear the flag in column 0 of every
' row and keep lngKeycnt in step.
Imports GrapeCity.Win.Buttons


Partial Public Class frmS0014
	Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Controls declared here take part in Handles clauses: SSCommand3_0 in row selection, and the
    ''' SSRibbon1 buttons, panels, images and tab controls in the per-mode visibility switch in
    ''' Load.
    ''' </summary>
    Friend WithEvents SSCommand3_0 As GrapeCity.Win.Buttons.GcShapeButton
    Friend WithEvents vaSpread1_Sheet1 As FarPoint.Win.Spread.SheetView
    Friend WithEvents Image_SeimaiS As System.Windows.Forms.Panel
    Friend WithEvents Image_GenmaiS As System.Windows.Forms.Panel
    Friend WithEvents SSRibbon1_5 As GrapeCity.Win.Buttons.GcShapeButton
    Friend WithEvents SSRibbon1_2 As GrapeCity.Win.Buttons.GcShapeButton
    Friend WithEvents SSRibbon1_6 As GrapeCity.Win.Buttons.GcShapeButton
    Friend WithEvents SSPanel4_0 As System.Windows.Forms.Panel
    Friend WithEvents SSPanel4_1 As System.Windows.Forms.Panel
    ''' <summary>
    ''' One tab control per mode: the Load switch shows SSActiveTabs2_0 for cmdsw1 0, 2_1 for 1, 2_2
    ''' for 2 and 2_3 for 3, and hides the other three.
    ''' </summary>
    Friend WithEvents SSActiveTabs2_1 As GrapeCity.Win.Containers.GcTabControl
    Friend WithEvents SSActiveTabs2_0 As GrapeCity.Win.Containers.GcTabControl
    Friend WithEvents SSActiveTabs2_2 As GrapeCity.Win.Containers.GcTabControl
    Friend WithEvents SSActiveTabs2_3 As GrapeCity.Win.Containers.GcTabControl
    Friend WithEvents Image_SonohokaS As System.Windows.Forms.PictureBox
    Friend WithEvents Image_JyouzouS As System.Windows.Forms.PictureBox

    ''データテーブルへの格納
    '' 精米用品位
    Private Const strJiyuDate As String = "自由日付"
    '' 副成分用品位
    Private Const strJiyuSuu1 As String = "自由項目小数点１"
    ''' <summary>
    ''' Tag values for free-item columns: dspSpread stores these on the header cell so a column can
    ''' be identified by tag even when its displayed text comes from the strJ* variables.
    ''' </summary>
    Private Const strJiyuSuu2 As String = "自由項目小数点２"
    '' 分析値用
    Private Const strJiyuKoumoku1 As String = "自由項目１"
    ''' <summary>
    ''' These four constants are both the item names dspSpread matches in KensakusData and the tags
    ''' it writes onto the matching headers.
    ''' </summary>
    Private Const strJiyuKoumoku2 As String = "自由項目２"
    Private Const strJiyuKoumoku3 As String = "自由項目３"
    Private Const strJiyuKoumoku4 As String = "自由項目４"

    '--- グリッド変換用 ----
    Dim HashSpread As New Hashtable
    ''' <summary>
    ''' Reverse lookup from a single column header back to the group key it came from in HashSpread;
    ''' it is built once in the constructor from whatever HashSpread holds at that point.
    ''' </summary>
    Dim HashSpreadReverse As New Hashtable

    ''' <summary>
    ''' The mapping depends on cmdsw1 as it stands when the form is constructed, so cmdsw1 must be
    ''' set before New; Load reads cmdsw1 again, and a change between construction and Load would
    ''' pair one mode's groups with another mode's queries.
    ''' </summary>
    Public Sub New()

        InitializeComponent()

        ''データテーブルへの格納
        Dim hashKey As String
        Dim vals As String

        ' Both maps start empty, so they hold only the groups of the current mode.
        HashSpread.Clear()
        HashSpreadReverse.Clear()

        ' Modes 0, 1 and 2 register groups; any other value, including 3, leaves both maps empty,
        ' and dspSpread then gives every item exactly one column.
        Select Case cmdsw1
            Case 0  '精米等品位

                ' Each Add registers one group: the key is the item name as it appears in
                ' KensakusData, and the array lists, in display order, the headers it expands
                ' into. Hashtable.Add throws on a repeated key, so each group name may appear only
                ' once per mode.
                HashSpread.Add(
                    "大分類重量比",
                    New String() {
                        "大完全粒重比",
                        "大砕粒重比",
                        "大その他重比"
                    }
                )

                HashSpread.Add(
                    "大分類粒数比",
                    New String() {
                        "大完全粒粒比",
                        "大砕粒粒比",
                        "大その他粒比"
                    }
                )

                HashSpread.Add(
                    "大分類粒数",
                    New String() {
                        "大完全粒",
                        "大砕粒",
                        "大その他"
                    }
                )

                HashSpread.Add(
                    "中分類重量比",
                    New String() {
                        "中完全粒重比",
                        "中粉状質粒重比",
                        "中被害粒重比",
                        "中着色粒重比",
                        "中砕粒重比",
                        "中異種・異物重比"
                    }
                )

                HashSpread.Add(
                    "中分類粒数比",
                    New String() {
                        "中完全粒粒比",
                        "中粉状質粒粒比",
                        "中被害粒粒比",
                        "中着色粒粒比",
                        "中砕粒粒比",
                        "中異種・異物粒比"
                    }
                )

                HashSpread.Add(
                    "中分類粒数",
                    New String() {
                        "中完全粒",
                        "中粉状質粒",
                        "中被害粒",
                        "中着色粒",
                        "中砕粒",
                        "中異種・異物"
                    }
                )

                ' The small-category groups carry 13 entries in mode 0, against 21 in mode 1 and
                ' 20 in mode 2, so the column count of a results grid differs by mode even for the
                ' same item list.
                HashSpread.Add(
                    "小分類重量比",
                    New String() {
                        "完全粒重比",
                        "胴割粒重比",
                        "全粉状質粒重比",
                        "半粉状質粒重比",
                        "背腹白粒重比",
                        "損傷粒重比",
                        "その他被害粒重比",
                        "カメムシ重比",
                        "イネシン重比",
                        "全面着色粒重比",
                        "砕粒重比",
                        "異種重比",
                        "異物重比"
                    }
                )

                HashSpread.Add(
                    "小分類粒数比",
                    New String() {
                        "完全粒粒比",
                        "胴割粒粒比",
                        "全粉状質粒粒比",
                        "半粉状質粒粒比",
                        "背腹白粒粒比",
                        "損傷粒粒比",
                        "その他被害粒粒比",
                        "カメムシ粒比",
                        "イネシン粒比",
                        "全面着色粒粒比",
                        "砕粒粒比",
                        "異種粒比",
                        "異物粒比"
                    }
                )

                HashSpread.Add(
                    "小分類粒数",
                    New String() {
                        "完全粒",
                        "胴割粒",
                        "全粉状質粒",
                        "半粉状質粒",
                        "背腹白粒",
                        "損傷粒",
                        "その他被害粒",
                        "カメムシ",
                        "イネシン",
                        "全面着色粒",
                        "砕粒",
                        "異種",
                        "異物"
                    }
                )

                ' Every mode defines four shape groups with the same four measurement headers;
                ' mode 0 keys the second pair on the 完全粒 category, while modes 1 and 2 use 整粒.
                HashSpread.Add(
                    "全粒 形状（平均）",
                    New String() {
                        "全粒長さ平均",
                        "全粒幅平均",
                        "全粒厚み平均",
                        "全粒白度平均"
                    }
                )

                HashSpread.Add(
                    "全粒 形状（標準偏差）",
                    New String() {
                        "全粒長さ標準偏差",
                        "全粒幅標準偏差",
                        "全粒厚み標準偏差",
                        "全粒白度標準偏差"
                    }
                )


                HashSpread.Add(
                    "完全粒 形状（平均）",
                    New String() {
                        "完全粒長さ平均",
                        "完全粒幅平均",
                        "完全粒厚み平均",
                        "完全粒白度平均"
                    }
                )

                HashSpread.Add(
                    "完全粒 形状（標準偏差）",
                    New String() {
                        "完全粒長さ標準偏差",
                        "完全粒幅標準偏差",
                        "完全粒厚み標準偏差",
                        "完全粒白度標準偏差"
                    }
                )


            ' Mode 1 and mode 2 share identical large- and middle-category groups; they differ
            ' only in the small-category lists and nothing else.
            Case 1  '玄米等品位

                HashSpread.Add(
                    "大分類重量比",
                    New String() {
                        "大整粒重比",
                        "大胴割粒重比",
                        "大その他重比"
                    }
                )

                HashSpread.Add(
                    "大分類粒数比",
                    New String() {
                        "大整粒粒比",
                        "大胴割粒粒比",
                        "大その他粒比"
                    }
                )

                HashSpread.Add(
                    "大分類粒数",
                    New String() {
                        "大整粒",
                        "大胴割粒",
                        "大その他"
                    }
                )

                HashSpread.Add(
                    "中分類重量比",
                    New String() {
                        "中整粒重比",
                        "中未熟粒重比",
                        "中被害粒重比",
                        "中死米重比",
                        "中着色粒重比",
                        "中胴割粒重比"
                    }
                )

                HashSpread.Add(
                    "中分類粒数比",
                    New String() {
                        "中整粒粒比",
                        "中未熟粒粒比",
                        "中被害粒粒比",
                        "中死米粒比",
                        "中着色粒粒比",
                        "中胴割粒粒比"
                    }
                )

                HashSpread.Add(
                    "中分類粒数",
                    New String() {
                        "中整粒",
                        "中未熟粒",
                        "中被害粒",
                        "中死米",
                        "中着色粒",
                        "中胴割粒"
                    }
                )

                HashSpread.Add(
                    "小分類重量比",
                    New String() {
                        "整粒重比",
                        "乳白粒重比",
                        "基部未熟粒重比",
                        "腹白未熟粒重比",
                        "青未熟粒重比",
                        "その他未熟粒重比",
                        "砕粒重比",
                        "胴割粒重比",
                        "発芽粒重比",
                        "芽くされ粒重比",
                        "茶米重比",
                        "斑点粒重比",
                        "虫害粒重比",
                        "病害粒重比",
                        "奇形粒重比",
                        "その他被害粒重比",
                        "青死米重比",
                        "白死米重比",
                        "全面着色粒重比",
                        "部分着色粒重比",
                        "赤米重比"
                    }
                )

                HashSpread.Add(
                    "小分類粒数比",
                    New String() {
                        "整粒粒比",
                        "乳白粒粒比",
                        "基部未熟粒粒比",
                        "腹白未熟粒粒比",
                        "青未熟粒粒比",
                        "その他未熟粒粒比",
                        "砕粒粒比",
                        "胴割粒粒比",
                        "発芽粒粒比",
                        "芽くされ粒粒比",
                        "茶米粒比",
                        "斑点粒粒比",
                        "虫害粒粒比",
                        "病害粒粒比",
                        "奇形粒粒比",
                        "その他被害粒粒比",
                        "青死米粒比",
                        "白死米粒比",
                        "全面着色粒粒比",
                        "部分着色粒粒比",
                        "赤米粒比"
                    }
                )

                HashSpread.Add(
                    "小分類粒数",
                    New String() {
                        "整粒",
                        "乳白粒",
                        "基部未熟粒",
                        "腹白未熟粒",
                        "青未熟粒",
                        "その他未熟粒",
                        "砕粒",
                        "胴割粒",
                        "発芽粒",
                        "芽くされ粒",
                        "茶米",
                        "斑点粒",
                        "虫害粒",
                        "病害粒",
                        "奇形粒",
                        "その他被害粒",
                        "青死米",
                        "白死米",
                        "全面着色粒",
                        "部分着色粒",
                        "赤米"
                    }
                )

                HashSpread.Add(
                    "全粒 形状（平均）",
                    New String() {
                        "全粒長さ平均",
                        "全粒幅平均",
                        "全粒厚み平均",
                        "全粒白度平均"
                    }
                )

                HashSpread.Add(
                    "全粒 形状（標準偏差）",
                    New String() {
                        "全粒長さ標準偏差",
                        "全粒幅標準偏差",
                        "全粒厚み標準偏差",
                        "全粒白度標準偏差"
                    }
                )

                HashSpread.Add(
                    "整粒 形状（平均）",
                    New String() {
                        "整粒長さ平均",
                        "整粒幅平均",
                        "整粒厚み平均",
                        "整粒白度平均"
                    }
                )

                HashSpread.Add(
                    "整粒 形状（標準偏差）",
                    New String() {
                        "整粒長さ標準偏差",
                        "整粒幅標準偏差",
                        "整粒厚み標準偏差",
                        "整粒白度標準偏差"
                    }
                )


            ' Mode 2 replaces the 整粒 and その他未熟 entries of mode 1 with 心白 and 無心白 pairs and has no
            ' 乳白粒, 基部未熟粒 or 腹白未熟粒 entries, giving 20 small-category headers instead of 21.
            Case 2

                HashSpread.Add(
                    "大分類重量比",
                    New String() {
                        "大整粒重比",
                        "大胴割粒重比",
                        "大その他重比"
                    }
                )

                HashSpread.Add(
                    "大分類粒数比",
                    New String() {
                        "大整粒粒比",
                        "大胴割粒粒比",
                        "大その他粒比"
                    }
                )

                HashSpread.Add(
                    "大分類粒数",
                    New String() {
                        "大整粒",
                        "大胴割粒",
                        "大その他"
                    }
                )

                HashSpread.Add(
                    "中分類重量比",
                    New String() {
                        "中整粒重比",
                        "中未熟粒重比",
                        "中被害粒重比",
                        "中死米重比",
                        "中着色粒重比",
                        "中胴割粒重比"
                    }
                )

                HashSpread.Add(
                    "中分類粒数比",
                    New String() {
                        "中整粒粒比",
                        "中未熟粒粒比",
                        "中被害粒粒比",
                        "中死米粒比",
                        "中着色粒粒比",
                        "中胴割粒粒比"
                    }
                )

                HashSpread.Add(
                    "中分類粒数",
                    New String() {
                        "中整粒",
                        "中未熟粒",
                        "中被害粒",
                        "中死米",
                        "中着色粒",
                        "中胴割粒"
                    }
                )

                HashSpread.Add(
                    "小分類重量比",
                    New String() {
                        "心白整粒重比",
                        "無心白整粒重比",
                        "青未熟粒重比",
                        "心白その他未熟重比",
                        "無心白その他未熟重比",
                        "砕粒重比",
                        "胴割粒重比",
                        "発芽粒重比",
                        "芽くされ粒重比",
                        "茶米重比",
                        "斑点粒重比",
                        "虫害粒重比",
                        "病害粒重比",
                        "奇形粒重比",
                        "その他被害粒重比",
                        "青死米重比",
                        "白死米重比",
                        "全面着色粒重比",
                        "部分着色粒重比",
                        "赤米重比"
                    }
                )

                HashSpread.Add(
                    "小分類粒数比",
                    New String() {
                        "心白整粒粒比",
                        "無心白整粒粒比",
                        "青未熟粒粒比",
                        "心白その他未熟粒比",
                        "無心白その他未熟粒比",
                        "砕粒粒比",
                        "胴割粒粒比",
                        "発芽粒粒比",
                        "芽くされ粒粒比",
                        "茶米粒比",
                        "斑点粒粒比",
                        "虫害粒粒比",
                        "病害粒粒比",
                        "奇形粒粒比",
                        "その他被害粒粒比",
                        "青死米粒比",
                        "白死米粒比",
                        "全面着色粒粒比",
                        "部分着色粒粒比",
                        "赤米粒比"
                    }
                )

                HashSpread.Add(
                    "小分類粒数",
                    New String() {
                        "心白整粒",
                        "無心白整粒",
                        "青未熟粒",
                        "心白その他未熟",
                        "無心白その他未熟",
                        "砕粒",
                        "胴割粒",
                        "発芽粒",
                        "芽くされ粒",
                        "茶米",
                        "斑点粒",
                        "虫害粒",
                        "病害粒",
                        "奇形粒",
                        "その他被害粒",
                        "青死米",
                        "白死米",
                        "全面着色粒",
                        "部分着色粒",
                        "赤米"
                    }
                )

                HashSpread.Add(
                    "全粒 形状（平均）",
                    New String() {
                        "全粒長さ平均",
                        "全粒幅平均",
                        "全粒厚み平均",
                        "全粒白度平均"
                    }
                )

                HashSpread.Add(
                    "全粒 形状（標準偏差）",
                    New String() {
                        "全粒長さ標準偏差",
                        "全粒幅標準偏差",
                        "全粒厚み標準偏差",
                        "全粒白度標準偏差"
                    }
                )

                HashSpread.Add(
                    "整粒 形状（平均）",
                    New String() {
                        "整粒長さ平均",
                        "整粒幅平均",
                        "整粒厚み平均",
                        "整粒白度平均"
                    }
                )

                HashSpread.Add(
                    "整粒 形状（標準偏差）",
                    New String() {
                        "整粒長さ標準偏差",
                        "整粒幅標準偏差",
                        "整粒厚み標準偏差",
                        "整粒白度標準偏差"
                    }
                )


        End Select

        ' Inverts the table: for example, in mode 0 "大砕粒重比" maps back to "大分類重量比". Because
        ' Hashtable.Add throws on a repeated key, a header name may appear in only one group of a
        ' mode; adding the same header to two groups would make construction fail.
        For Each hashKey In HashSpread.Keys
            For Each vals In CType(HashSpread(hashKey), IEnumerable)
                HashSpreadReverse.Add(vals, hashKey)

            Next
        Next

    End Sub

    '''''''''''''''''''''''''''
    ''  初 期 処 理
    '''''''''''''''''''''''''''
    Private Sub frmS0014_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        ' The wait cursor is restored at Exit_Handler, which both the failure jumps and the normal
        ' path reach.
        Me.Cursor = Cursors.WaitCursor

        dspSyokiti()													'初期値セット

        '' 検索ボタンの使用可否とレコードセット取得
        Select Case cmdsw1
            ' Each mode passes its own three-letter code and its own connection and recordset pair
            ' to getKensakuInitial. A nonzero result jumps straight to Exit_Handler, skipping the
            ' grid layout, the visibility switch, the counter reset, the frmS0015 dialog and
            ' fnc_SpreadChg.
            Case 0
                If getKensakuInitial("TDW", mCn2, mRs6) <> 0 Then GoTo Exit_Handler
                ' dspSpread runs only after getKensakuInitial has returned zero for the mode.
                dspSpread()
                ' Exactly one of the four images and one of the four tab controls end up visible,
                ' chosen by mode.
                Image_GenmaiS.Visible = False
                Image_SeimaiS.Visible = True
                Image_JyouzouS.Visible = False
                Image_SonohokaS.Visible = False
                SSActiveTabs2_0.Visible = True
                SSActiveTabs2_1.Visible = False
                SSActiveTabs2_2.Visible = False
                SSActiveTabs2_3.Visible = False
            Case 1
                If getKensakuInitial("TDB", mCn4, mRs7) <> 0 Then GoTo Exit_Handler
                dspSpread()
                Image_GenmaiS.Visible = True
                Image_SeimaiS.Visible = False
                Image_JyouzouS.Visible = False
                Image_SonohokaS.Visible = False
                SSActiveTabs2_0.Visible = False
                SSActiveTabs2_1.Visible = True
                SSActiveTabs2_2.Visible = False
                SSActiveTabs2_3.Visible = False
            Case 2
                If getKensakuInitial("TDJ", mCn6, mRs107) <> 0 Then GoTo Exit_Handler
                dspSpread()
                Image_GenmaiS.Visible = False
                Image_SeimaiS.Visible = False
                Image_JyouzouS.Visible = True
                Image_SonohokaS.Visible = False
                SSActiveTabs2_0.Visible = False
                SSActiveTabs2_1.Visible = False
                SSActiveTabs2_2.Visible = True
                SSActiveTabs2_3.Visible = False
            Case 3
                If getKensakuInitial("TDO", mCn8, mRs207) <> 0 Then GoTo Exit_Handler
                dspSpread()
                Image_GenmaiS.Visible = False
                Image_SeimaiS.Visible = False
                Image_JyouzouS.Visible = False
                Image_SonohokaS.Visible = True
                SSActiveTabs2_0.Visible = False
                SSActiveTabs2_1.Visible = False
                SSActiveTabs2_2.Visible = False
                SSActiveTabs2_3.Visible = True
                ' Mode 3 additionally hides three ribbon buttons; SSRibbon1_2 is among them, yet
                ' the F4 handler still invokes its click handler directly.
                SSRibbon1_2.Visible = False
                SSRibbon1_5.Visible = False
                SSRibbon1_6.Visible = False

        End Select

        ' These settings and the counter resets run for every mode once the query step succeeds,
        ' and before the sort dialog opens, so that dialog and fnc_SpreadChg see zero counts.
        SSPanel4_0.Visible = True
        SSPanel4_1.Visible = False
        spMeisaicnt = 0
        lngKeycnt = 0

        'データソート
        frmS0015.ShowDialog(Me)
        Me.Enabled = True   ' Mono leaves a form disabled after a dialog shown during its Load
        ' ShowDialog blocks until frmS0015 is closed, so fnc_SpreadChg runs only after the sort
        ' dialog has been dismissed.
        fnc_SpreadChg()

' Shared exit: reached both by the GoTo on a failed getKensakuInitial call and by falling through
' after fnc_SpreadChg.
Exit_Handler:

        Me.Cursor = Cursors.Default

    End Sub

    '##################################################################################
    'キー処理
    '##################################################################################
    Private Sub frmS0014_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        ' Only F4 is handled; every other key passes through unchanged.
        Select Case e.KeyCode
            Case Keys.F4
                'F4 選択部　全クリアー
                SSRibbon1_Click(SSRibbon1_2, e)
                ' The click handler is invoked as if SSRibbon1_2 had been clicked, passing the key
                ' event arguments as the event data; Handled stops further processing of the key.
                e.SuppressKeyPress = False
                e.Handled = True
        End Select
    End Sub

    '''''''''''''''''''''''
    'ｽﾌﾟﾚｯﾄﾞ表示処理
    '''''''''''''''''''''''
    Private Sub dspSpread()
        Dim i As Long
        Dim colCnt As Integer
        Dim c_width As Single
        Dim kmk As String
        Dim item As String

        ' Lays out the grid columns from KensakusData entries 1 to 150, expanding grouped items
        ' through HashSpread; it writes headers and widths only and ends with no rows.
        With vaSpread1_Sheet1
            .RowHeader.Columns.Default.Resizable = True
            .RowHeader.Columns.Default.Width = 60
            ' Freezes column 0, the selection-flag column, so it stays in view while scrolling
            ' horizontally.
            .FrozenColumnCount = 1  '列固定数

            .ColumnHeader.Cells(0, 0).Text = " "	'選択行

            ' colCnt is the next free grid column; it starts at 1 because column 0 holds the
            ' selection flag that the row-select buttons write.
            colCnt = 1

            ' Sized to 150 columns up front so headers can be written by index; it is trimmed to
            ' the used count after the loop.
            .ColumnCount = 150

            For i = 1 To 150

                ' Haba gives the column width and Koumoku the item name; a grouped item applies
                ' the same width to every column it expands into.
                c_width = KensakusData(i).Haba
                kmk = KensakusData(i).Koumoku

                '' 精米用品位
                If (kmk = "自由項目 日付") Then
                    ' The date and both decimal free items are matched by their spaced display
                    ' names, while the tag stores the unspaced constant.
                    .ColumnHeader.Cells(0, colCnt).Text = strJFreeDateN
                    .ColumnHeader.Cells(0, colCnt).Tag = strJiyuDate
                    .Columns(colCnt).Width = c_width
                ElseIf (kmk = "自由項目 小数点１") Then
                    .ColumnHeader.Cells(0, colCnt).Text = strJSyousuu1N
                    .ColumnHeader.Cells(0, colCnt).Tag = strJiyuSuu1
                    .Columns(colCnt).Width = c_width
                ElseIf (kmk = "自由項目 小数点２") Then
                    .ColumnHeader.Cells(0, colCnt).Text = strJSyousuu2N
                    .ColumnHeader.Cells(0, colCnt).Tag = strJiyuSuu2
                    .Columns(colCnt).Width = c_width
                ElseIf (kmk = strJiyuKoumoku1) Then
                    .ColumnHeader.Cells(0, colCnt).Text = strJkoumoku1
                    .ColumnHeader.Cells(0, colCnt).Tag = strJiyuKoumoku1
                    .Columns(colCnt).Width = c_width
                ElseIf (kmk = strJiyuKoumoku2) Then
                    .ColumnHeader.Cells(0, colCnt).Text = strJkoumoku2
                    .ColumnHeader.Cells(0, colCnt).Tag = strJiyuKoumoku2
                    .Columns(colCnt).Width = c_width
                ElseIf (kmk = strJiyuKoumoku3) Then
                    .ColumnHeader.Cells(0, colCnt).Text = strJkoumoku3
                    .ColumnHeader.Cells(0, colCnt).Tag = strJiyuKoumoku3
                    .Columns(colCnt).Width = c_width
                ElseIf (kmk = strJiyuKoumoku4) Then
                    .ColumnHeader.Cells(0, colCnt).Text = strJkoumoku4
                    .ColumnHeader.Cells(0, colCnt).Tag = strJiyuKoumoku4
                    .Columns(colCnt).Width = c_width
                ElseIf (kmk = "") Then
                    Exit For
                ElseIf (kmk = "食味値") Then
                    ' In mode 3 the header text comes from MasName_Syokumi and the tag keeps the
                    ' item name; other modes show the item name and set no tag. The next four
                    ' analysis items follow the same rule.
                    If cmdsw1 = 3 Then
                        .ColumnHeader.Cells(0, colCnt).Text = MasName_Syokumi
                        .ColumnHeader.Cells(0, colCnt).Tag = KensakusData(i).Koumoku
                    Else
                        .ColumnHeader.Cells(0, colCnt).Text = KensakusData(i).Koumoku
                    End If
                    .Columns(colCnt).Width = c_width
                ElseIf (kmk = "アミロース") Then
                    If cmdsw1 = 3 Then
                        .ColumnHeader.Cells(0, colCnt).Text = MasName_Amylose
                        .ColumnHeader.Cells(0, colCnt).Tag = KensakusData(i).Koumoku
                    Else
                        .ColumnHeader.Cells(0, colCnt).Text = KensakusData(i).Koumoku
                    End If
                    .Columns(colCnt).Width = c_width
                ElseIf (kmk = "タンパク質") Then
                    If cmdsw1 = 3 Then
                        .ColumnHeader.Cells(0, colCnt).Text = MasName_Tanpaku
                        .ColumnHeader.Cells(0, colCnt).Tag = KensakusData(i).Koumoku
                    Else
                        .ColumnHeader.Cells(0, colCnt).Text = KensakusData(i).Koumoku
                    End If
                    .Columns(colCnt).Width = c_width
                ElseIf (kmk = "水分") Then
                    If cmdsw1 = 3 Then
                        .ColumnHeader.Cells(0, colCnt).Text = MasName_Suibun
                        .ColumnHeader.Cells(0, colCnt).Tag = KensakusData(i).Koumoku
                    Else
                        .ColumnHeader.Cells(0, colCnt).Text = KensakusData(i).Koumoku
                    End If
                    .Columns(colCnt).Width = c_width
                ElseIf (kmk = "脂肪酸度") Then
                    If cmdsw1 = 3 Then
                        .ColumnHeader.Cells(0, colCnt).Text = MasName_Shibousando
                        .ColumnHeader.Cells(0, colCnt).Tag = KensakusData(i).Koumoku
                    Else
                        .ColumnHeader.Cells(0, colCnt).Text = KensakusData(i).Koumoku
                    End If
                    .Columns(colCnt).Width = c_width
                ElseIf (kmk = "D/W/A") Then
                    .ColumnHeader.Cells(0, colCnt).Text = KensakusData(i).Koumoku
                    .Columns(colCnt).Width = c_width

                    ''データテーブルへの格納
                ElseIf HashSpread.ContainsKey(KensakusData(i).Koumoku) = True Then
                    ' Example: with colCnt = 4 and item "大分類重量比" in mode 0, the three headers go
                    ' to columns 4, 5 and 6, leaving colCnt = 7. The step back to 6 and the shared
                    ' increment at the loop end bring it to 7, so the next item starts right after
                    ' the group.
                    For Each item In DirectCast(HashSpread(KensakusData(i).Koumoku), IEnumerable)
                        .ColumnHeader.Cells(0, colCnt).Text = item
                        .Columns(colCnt).Width = c_width
                        colCnt = colCnt + 1
                    Next
                    ' Undoes the increment of the last group member, because the common increment
                    ' below runs once for every item.
                    colCnt = colCnt - 1  '最後のでプラスされるから
                Else
                    ' Any item not matched above, including every grouped item in mode 3 where
                    ' HashSpread is empty, gets one column titled with its item name.
                    .ColumnHeader.Cells(0, colCnt).Text = KensakusData(i).Koumoku
                    .Columns(colCnt).Width = c_width
                End If

                colCnt = colCnt + 1
            Next

            ' colCnt now equals the number of columns used including column 0; for example, a
            ' single ungrouped item leaves colCnt = 2.
            .ColumnCount = colCnt
            ' Drops any rows, leaving only the header layout.
            .RowCount = 0

        End With
    End Sub

    '##################################################################################
    '　行選択
    '##################################################################################
    Private Sub SSCommand3_0_Click(sender As Object, e As EventArgs) Handles SSCommand3_0.Click, SSCommand3_1.Click
        ' Both buttons share this handler and are told apart by control name; a sender that is not
        ' a GcShapeButton throws on the cast.
        Dim cmdName As GrapeCity.Win.Buttons.GcShapeButton = DirectCast(sender, GrapeCity.Win.Buttons.GcShapeButton)
        Dim i As Long
        With vaSpread1_Sheet1
            ' With no rows there is nothing to mark, and lngKeycnt keeps its current value.
            If .RowCount = 0 Then
                Exit Sub
            End If
            ' SSCommand3_0 marks every row, so the selected count becomes the row count; the other
            ' button clears every flag and sets the count to zero.
            If cmdName.Name = "SSCommand3_0" Then
                For i = 0 To .RowCount - 1
                    .Cells(i, 0).Value = 1
                Next
                lngKeycnt = .RowCount
            Else
                For i = 0 To .RowCount - 1
                    .Cells(i, 0).Value = 0
                Next
                lngKeycnt = 0
            End If
        End With
    End Sub


End Class
