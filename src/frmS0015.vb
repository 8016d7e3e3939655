' Builds a filter form that holds item labels for three kinds of inspection data and, on load,
' fills its controls from what the filter query returns. The constructor fills Hash_W, Hash_B and
' Hash_J with label arrays, each table keyed by the same seven numbers. The Load handler shows a
' wait cursor and sets the free-column check box captions from module-level strings. If
' getSiborikomi returns 0, it then uses cmdsw1 to pick one setup-and-display path and closes the
' object that path read from.
Imports GrapeCity.Win.Editors
Imports GrapeCity.Win.Buttons

Partial Public Class frmS0015
    Inherits System.Windows.Forms.Form

#Region "Windows フォーム デザイナで必要です。"
    Friend optSyubetu_2 As GrapeCity.Win.Buttons.GcRadioButton
    Friend optSyubetu_3 As GrapeCity.Win.Buttons.GcRadioButton
    Friend WithEvents SSPanel1_0 As System.Windows.Forms.Panel
    Friend WithEvents SSPanel1_2 As System.Windows.Forms.Panel
    Friend WithEvents SSCheck1_12 As GrapeCity.Win.Buttons.GcCheckBox
    Friend WithEvents SSCheck1_13 As GrapeCity.Win.Buttons.GcCheckBox
    Friend WithEvents SSCheck1_14 As GrapeCity.Win.Buttons.GcCheckBox
    Friend WithEvents SSCheck1_15 As GrapeCity.Win.Buttons.GcCheckBox
    Friend WithEvents SSCheck1_16 As GrapeCity.Win.Buttons.GcCheckBox
    Friend WithEvents SSCheck1_17 As GrapeCity.Win.Buttons.GcCheckBox
    Friend WithEvents SSCheck1_18 As GrapeCity.Win.Buttons.GcCheckBox
    Friend WithEvents SSCheck1_1054 As GrapeCity.Win.Buttons.GcCheckBox
    Friend WithEvents Label1053 As System.Windows.Forms.Label
    Friend WithEvents SSCheck1_1053 As GrapeCity.Win.Buttons.GcCheckBox
    Friend WithEvents Label1052 As System.Windows.Forms.Label
    Friend WithEvents SSCheck1_1052 As GrapeCity.Win.Buttons.GcCheckBox
    Friend WithEvents imText1_T1060 As GrapeCity.Win.Editors.GcNumber
    Friend WithEvents imText1_F1060 As GrapeCity.Win.Editors.GcNumber
    Friend WithEvents Label1060 As System.Windows.Forms.Label
    Friend WithEvents SSCheck1_1060 As GrapeCity.Win.Buttons.GcCheckBox
    Friend WithEvents Label_初期化 As System.Windows.Forms.Label
    Private WithEvents imText1_F1000 As GrapeCity.Win.Editors.GcNumber
#End Region

    ''' <summary>
    ''' Each table maps an integer key to a String array. The three tables use the same keys (0,
    ''' 1000, 1020, 1040, 1080, 1100 and 1122), but the arrays under a given key can differ in
    ''' length between tables.
    ''' </summary>
    Private Hash_W As New Hashtable
    Private Hash_B As New Hashtable
    Private Hash_J As New Hashtable

    Private Hash_O As New Hashtable

#Region "品種コードリスト設定（外観検査）"

    ''' <summary>
    ''' The field initializers create the hashtables before this body runs. Hashtable.Add throws
    ''' ArgumentException on a duplicate key, so adding a key twice to one table stops construction.
    ''' </summary>
    Public Sub New()

        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        Hash_W.Add(0, {"大完全粒", "大砕粒", "大その他"})
        Hash_W.Add(1000, {"中完全粒", "中粉状質粒", "中被害粒", "中着色粒", "中砕粒", "中異種・異物"})
        ' Under key 1020, this W array has four labels, while the B and J arrays have five because
        ' they add 脂肪酸度.
        Hash_W.Add(1020, {"食味値", "タンパク質", "水分", "アミロース"})
        Hash_W.Add(1040, {"完全粒", "胴割粒", "全粉状質粒", "半粉状質粒", "背腹白粒", "損傷粒", "その他被害粒", "カメムシ", "イネシン", "全面着色粒", "砕粒", "異種", "異物"})
        Hash_W.Add(1080, {"長さ平均", "幅平均", "厚み平均", "白度平均"})
        Hash_W.Add(1100, {"整粒長さ平均", "整粒幅平均", "整粒厚み平均", "整粒白度平均"})
        Hash_W.Add(1122, {"検量線番号", "機体番号", "千粒重", "ソフトNo"})

        Hash_B.Add(0, {"大整粒", "大胴割粒", "大その他"})
        Hash_B.Add(1000, {"中整粒", "中未熟粒", "中被害粒", "中死米", "中着色粒", "中胴割粒"})
        Hash_B.Add(1020, {"食味値", "タンパク質", "水分", "アミロース", "脂肪酸度"})
        ' Under key 1040, the B array has 21 labels, the J array has 20 and the W array has 13.
        Hash_B.Add(1040, {"整粒", "乳白粒", "基部未熟粒", "腹白未熟粒", "青未熟粒", "その他未熟粒", "砕粒", "胴割粒", "発芽粒", "芽くされ粒", "茶米", "斑点粒", "虫害粒", "病害粒", "奇形粒", "その他被害粒", "青死米", "白死米", "全面着色粒", "部分着色粒", "赤米"})
        Hash_B.Add(1080, {"長さ平均", "幅平均", "厚み平均", "白度平均"})
        Hash_B.Add(1100, {"整粒長さ平均", "整粒幅平均", "整粒厚み平均", "整粒白度平均"})
        Hash_B.Add(1122, {"検量線番号", "機体番号", "千粒重", "ソフトNo"})

        Hash_J.Add(0, {"大整粒", "大胴割粒", "大その他"})
        Hash_J.Add(1000, {"中整粒", "中未熟粒", "中被害粒", "中死米", "中着色粒", "中胴割粒"})
        Hash_J.Add(1020, {"食味値", "タンパク質", "水分", "アミロース", "脂肪酸度"})
        Hash_J.Add(1040, {"心白整粒", "無心白整粒", "青未熟粒", "心白その他未熟粒", "無心白その他未熟粒", "砕粒", "胴割粒", "発芽粒", "芽くされ粒", "茶米", "斑点粒", "虫害粒", "病害粒", "奇形粒", "その他被害粒", "青死米", "白死米", "全面着色粒", "部分着色粒", "赤米"})
        Hash_J.Add(1080, {"長さ平均", "幅平均", "厚み平均", "白度平均"})
        Hash_J.Add(1100, {"整粒長さ平均", "整粒幅平均", "整粒厚み平均", "整粒白度平均"})
        Hash_J.Add(1122, {"検量線番号", "機体番号", "千粒重", "ソフトNo"})
    End Sub
    Private Sub frmS0015_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        '処理中はマウスポインタをビジー状態にする
        Me.Cursor = Cursors.WaitCursor

        Dim imDate As GcDate
        Dim i As Long

        ' Looks up the controls named imDate1_0 to imDate1_3 in SSPanel1_0. A missing name yields
        ' Nothing, and a control of another type makes CType throw InvalidCastException.
        For i = 0 To 3
            imDate = CType(SSPanel1_0.Controls.Item("imDate1_" & i), GcDate)
        Next i

        '○フリーカラム
        SSCheck1_12.Text = strJFreeDateN
        SSCheck1_13.Text = strJSyousuu1N
        SSCheck1_14.Text = strJSyousuu2N
        SSCheck1_15.Text = strJkoumoku1
        SSCheck1_16.Text = strJkoumoku2
        SSCheck1_17.Text = strJkoumoku3
        SSCheck1_18.Text = strJkoumoku4
        ' Option 3 is cleared before option 2 is checked, so option 2 is the selected one when
        ' loading continues.
        optSyubetu_3.Checked = False
        optSyubetu_2.Checked = True

        ' Only a return value of 0 switches the panels and loads data. Any other value leaves the
        ' panel visibility as the designer set it.
        If getSiborikomi() = 0 Then
            SSPanel1_0.Visible = True
            SSPanel1_2.Visible = False

            ' Each value from 0 to 3 calls setControl first, then its own display routine, then
            ' Close on its own object. Case 3 passes mRs209 to dspCombo. Any other value of cmdsw1
            ' skips all three steps.
            Select Case cmdsw1
                Case 0
                    Call setControl()
                    Call dspSiborikomi_W()
                    mRs8.Close()
                Case 1
                    Call setControl()
                    Call dspSiborikomi_B()
                    mRs9.Close()
                Case 2
                    Call setControl()
                    Call dspSiborikomi_J()
                    mRs109.Close()
                Case 3
                    Call setControl()
                    Call dspCombo(mRs209)
                    mRs209.Close()
            End Select
        End If

        '処理終了後マウスポインタを元に戻す
        Me.Cursor = Cursors.Default
    End Sub
#End Region

End Class
