Imports GrapeCity.Win.Buttons
Imports GrapeCity.Win.Editors

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmS0015
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' The basic conditions (rows 0 to 19) are on SSPanel1_0 and the detailed ones (rows 1000 and
    ''' up, in three columns) on SSPanel1_2, which SSRibbon4_0/4_1 switch between. The controls are
    ''' declared in the partial files; AddRow lays out each row and names its parts.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.SSPanel1_0 = New System.Windows.Forms.Panel()
        Me.SSPanel1_2 = New System.Windows.Forms.Panel()
        Me.SSRibbon1_0 = New GrapeCity.Win.Buttons.GcShapeButton()
        Me.SSRibbon4_0 = New GrapeCity.Win.Buttons.GcShapeButton()
        Me.SSRibbon4_1 = New GrapeCity.Win.Buttons.GcShapeButton()
        Me.optSyubetu_2 = New GrapeCity.Win.Buttons.GcRadioButton()
        Me.optSyubetu_3 = New GrapeCity.Win.Buttons.GcRadioButton()
        Me.Label_初期化 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Label74 = New System.Windows.Forms.Label()
        Me.Label77 = New System.Windows.Forms.Label()
        Me.Label78 = New System.Windows.Forms.Label()
        Me.Label120 = New System.Windows.Forms.Label()
        Me.Label121 = New System.Windows.Forms.Label()
        Me.Label122 = New System.Windows.Forms.Label()
        Me.Label1020 = New System.Windows.Forms.Label()
        Me.Label1024 = New System.Windows.Forms.Label()
        Me.Label1052 = New System.Windows.Forms.Label()
        Me.Label1053 = New System.Windows.Forms.Label()
        Me.Label1060 = New System.Windows.Forms.Label()
        Me.Label1125 = New System.Windows.Forms.Label()
        Me.imText1_F0 = New GrapeCity.Win.Editors.GcTextBox(Me.components)
        Me.imText1_T0 = New GrapeCity.Win.Editors.GcTextBox(Me.components)
        Me.imText1_F1 = New GrapeCity.Win.Editors.GcTextBox(Me.components)
        Me.imText1_T1 = New GrapeCity.Win.Editors.GcTextBox(Me.components)
        Me.imText1_F2 = New GrapeCity.Win.Editors.GcTextBox(Me.components)
        Me.imText1_T2 = New GrapeCity.Win.Editors.GcTextBox(Me.components)
        Me.imText1_F3 = New GrapeCity.Win.Editors.GcTextBox(Me.components)
        Me.imText1_T3 = New GrapeCity.Win.Editors.GcTextBox(Me.components)
        Me.imText1_F8 = New GrapeCity.Win.Editors.GcTextBox(Me.components)
        Me.imText1_T8 = New GrapeCity.Win.Editors.GcTextBox(Me.components)
        Me.imText1_F11 = New GrapeCity.Win.Editors.GcTextBox(Me.components)
        Me.imText1_T11 = New GrapeCity.Win.Editors.GcTextBox(Me.components)
        Me.imText1_F19 = New GrapeCity.Win.Editors.GcTextBox(Me.components)
        Me.imText1_T19 = New GrapeCity.Win.Editors.GcTextBox(Me.components)
        Me.imText1_F4 = New GrapeCity.Win.Editors.GcDateTime(Me.components)
        Me.imText1_T4 = New GrapeCity.Win.Editors.GcDateTime(Me.components)
        Me.imText1_F5 = New GrapeCity.Win.Editors.GcDateTime(Me.components)
        Me.imText1_T5 = New GrapeCity.Win.Editors.GcDateTime(Me.components)
        Me.imText1_F7 = New GrapeCity.Win.Editors.GcDateTime(Me.components)
        Me.imText1_T7 = New GrapeCity.Win.Editors.GcDateTime(Me.components)
        Me.imText1_F12 = New GrapeCity.Win.Editors.GcDateTime(Me.components)
        Me.imText1_T12 = New GrapeCity.Win.Editors.GcDateTime(Me.components)
        Me.imText1_F13 = New GrapeCity.Win.Editors.GcNumber(Me.components)
        Me.imText1_T13 = New GrapeCity.Win.Editors.GcNumber(Me.components)
        Me.imText1_F14 = New GrapeCity.Win.Editors.GcNumber(Me.components)
        Me.imText1_T14 = New GrapeCity.Win.Editors.GcNumber(Me.components)
        Me.imText1_F1000 = New GrapeCity.Win.Editors.GcNumber(Me.components)
        Me.imText1_F1020 = New GrapeCity.Win.Editors.GcNumber(Me.components)
        Me.imText1_T1020 = New GrapeCity.Win.Editors.GcNumber(Me.components)
        Me.imText1_F1024 = New GrapeCity.Win.Editors.GcNumber(Me.components)
        Me.imText1_T1024 = New GrapeCity.Win.Editors.GcNumber(Me.components)
        Me.imText1_F1060 = New GrapeCity.Win.Editors.GcNumber(Me.components)
        Me.imText1_T1060 = New GrapeCity.Win.Editors.GcNumber(Me.components)
        Me.imText1_F1125 = New GrapeCity.Win.Editors.GcNumber(Me.components)
        Me.imText1_T1125 = New GrapeCity.Win.Editors.GcNumber(Me.components)
        Me.imText1_F9 = New GrapeCity.Win.Editors.GcComboBox(Me.components)
        Me.imText1_T9 = New GrapeCity.Win.Editors.GcComboBox(Me.components)
        Me.imText1_F10 = New GrapeCity.Win.Editors.GcComboBox(Me.components)
        Me.imText1_T10 = New GrapeCity.Win.Editors.GcComboBox(Me.components)
        Me.imText1_F15 = New GrapeCity.Win.Editors.GcComboBox(Me.components)
        Me.imText1_T15 = New GrapeCity.Win.Editors.GcComboBox(Me.components)
        Me.imText1_F16 = New GrapeCity.Win.Editors.GcComboBox(Me.components)
        Me.imText1_T16 = New GrapeCity.Win.Editors.GcComboBox(Me.components)
        Me.imText1_F17 = New GrapeCity.Win.Editors.GcComboBox(Me.components)
        Me.imText1_T17 = New GrapeCity.Win.Editors.GcComboBox(Me.components)
        Me.imText1_F18 = New GrapeCity.Win.Editors.GcComboBox(Me.components)
        Me.imText1_T18 = New GrapeCity.Win.Editors.GcComboBox(Me.components)
        Me.imText1_F1120 = New GrapeCity.Win.Editors.GcComboBox(Me.components)
        Me.imText1_F1121 = New GrapeCity.Win.Editors.GcComboBox(Me.components)
        Me.SSPanel1_0.SuspendLayout()
        Me.SSPanel1_2.SuspendLayout()
        Me.SuspendLayout()
        '
        'SSPanel1_0（基本条件）
        '
        Me.SSPanel1_0.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.SSPanel1_0.Location = New System.Drawing.Point(12, 50)
        Me.SSPanel1_0.Name = "SSPanel1_0"
        Me.SSPanel1_0.Size = New System.Drawing.Size(916, 562)
        Me.SSCheck1_0 = AddRow(Me.SSPanel1_0, 0, 10, 10, "サンプルNo", Me.imText1_F0, Me.imText1_T0)
        Me.SSCheck1_1 = AddRow(Me.SSPanel1_0, 1, 10, 38, "穀粒判別器受付番号", Me.imText1_F1, Me.imText1_T1, Me.Label1)
        Me.SSCheck1_2 = AddRow(Me.SSPanel1_0, 2, 10, 66, "食味計測定No", Me.imText1_F2, Me.imText1_T2)
        Me.SSCheck1_3 = AddRow(Me.SSPanel1_0, 3, 10, 94, "受付コード", Me.imText1_F3, Me.imText1_T3)
        Me.SSCheck1_4 = AddRow(Me.SSPanel1_0, 4, 10, 122, "穀粒判別器測定日", Me.imText1_F4, Me.imText1_T4, Me.Label4)
        Me.SSCheck1_5 = AddRow(Me.SSPanel1_0, 5, 10, 150, "食味計測定日", Me.imText1_F5, Me.imText1_T5)
        Me.SSCheck1_7 = AddRow(Me.SSPanel1_0, 7, 10, 178, "受付日付", Me.imText1_F7, Me.imText1_T7)
        Me.SSCheck1_8 = AddRow(Me.SSPanel1_0, 8, 10, 206, "年産", Me.imText1_F8, Me.imText1_T8)
        Me.SSCheck1_9 = AddRow(Me.SSPanel1_0, 9, 10, 234, "品位", Me.imText1_F9, Me.imText1_T9)
        Me.SSCheck1_10 = AddRow(Me.SSPanel1_0, 10, 10, 262, "品種", Me.imText1_F10, Me.imText1_T10)
        Me.SSCheck1_11 = AddRow(Me.SSPanel1_0, 11, 10, 290, "ロットNo", Me.imText1_F11, Me.imText1_T11)
        Me.SSCheck1_12 = AddRow(Me.SSPanel1_0, 12, 10, 318, Nothing, Me.imText1_F12, Me.imText1_T12)
        Me.SSCheck1_13 = AddRow(Me.SSPanel1_0, 13, 10, 346, Nothing, Me.imText1_F13, Me.imText1_T13)
        Me.SSCheck1_14 = AddRow(Me.SSPanel1_0, 14, 10, 374, Nothing, Me.imText1_F14, Me.imText1_T14)
        Me.SSCheck1_15 = AddRow(Me.SSPanel1_0, 15, 10, 402, Nothing, Me.imText1_F15, Me.imText1_T15)
        Me.SSCheck1_16 = AddRow(Me.SSPanel1_0, 16, 10, 430, Nothing, Me.imText1_F16, Me.imText1_T16)
        Me.SSCheck1_17 = AddRow(Me.SSPanel1_0, 17, 10, 458, Nothing, Me.imText1_F17, Me.imText1_T17)
        Me.SSCheck1_18 = AddRow(Me.SSPanel1_0, 18, 10, 486, Nothing, Me.imText1_F18, Me.imText1_T18)
        Me.SSCheck1_19 = AddRow(Me.SSPanel1_0, 19, 10, 514, "測定粒数", Me.imText1_F19, Me.imText1_T19, Me.Label19)
        '
        'SSPanel1_2（詳細条件）: 中分類・食味・その他 / 小分類 / 平均値
        '
        Me.SSPanel1_2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.SSPanel1_2.Location = New System.Drawing.Point(12, 50)
        Me.SSPanel1_2.Name = "SSPanel1_2"
        Me.SSPanel1_2.Size = New System.Drawing.Size(916, 562)
        Me.SSPanel1_2.Visible = False
        Me.optSyubetu_2.Checked = True
        Me.optSyubetu_2.Name = "optSyubetu_2"
        Me.optSyubetu_2.SetBounds(8, 6, 90, 22)
        Me.optSyubetu_2.Text = "重量比"
        Me.optSyubetu_3.Name = "optSyubetu_3"
        Me.optSyubetu_3.SetBounds(104, 6, 90, 22)
        Me.optSyubetu_3.Text = "粒数比"
        Me.SSPanel1_2.Controls.Add(Me.optSyubetu_2)
        Me.SSPanel1_2.Controls.Add(Me.optSyubetu_3)
        AddHead(Me.Label78, "Label78", "中分類", 8, 32)
        Me.SSCheck1_1000 = AddRow(Me.SSPanel1_2, 1000, 8, 54, Nothing, Me.imText1_F1000)
        Me.SSCheck1_1001 = AddRow(Me.SSPanel1_2, 1001, 8, 78, Nothing)
        Me.SSCheck1_1002 = AddRow(Me.SSPanel1_2, 1002, 8, 102, Nothing)
        Me.SSCheck1_1003 = AddRow(Me.SSPanel1_2, 1003, 8, 126, Nothing)
        Me.SSCheck1_1004 = AddRow(Me.SSPanel1_2, 1004, 8, 150, Nothing)
        Me.SSCheck1_1005 = AddRow(Me.SSPanel1_2, 1005, 8, 174, Nothing)
        AddHead(Me.Label74, "Label74", "食味", 8, 204)
        Me.SSCheck1_1020 = AddRow(Me.SSPanel1_2, 1020, 8, 226, "食味値", Me.imText1_F1020, Me.imText1_T1020, Me.Label1020)
        Me.SSCheck1_1021 = AddRow(Me.SSPanel1_2, 1021, 8, 250, "タンパク質")
        Me.SSCheck1_1022 = AddRow(Me.SSPanel1_2, 1022, 8, 274, "水分")
        Me.SSCheck1_1023 = AddRow(Me.SSPanel1_2, 1023, 8, 298, "アミロース")
        Me.SSCheck1_1024 = AddRow(Me.SSPanel1_2, 1024, 8, 322, "脂肪酸度", Me.imText1_F1024, Me.imText1_T1024, Me.Label1024)
        AddHead(Me.Label120, "Label120", "その他", 8, 352)
        Me.SSCheck1_1120 = AddRow(Me.SSPanel1_2, 1120, 8, 374, "胴割測定有無", Me.imText1_F1120, bTo:=False)
        Me.SSCheck1_1121 = AddRow(Me.SSPanel1_2, 1121, 8, 398, "特徴量有無", Me.imText1_F1121, bTo:=False)
        AddRow(Me.SSPanel1_2, 1122, 8, 422, "検量線番号")
        AddRow(Me.SSPanel1_2, 1123, 8, 446, "機体番号")
        AddRow(Me.SSPanel1_2, 1124, 8, 470, "千粒重")
        Me.SSCheck1_1125 = AddRow(Me.SSPanel1_2, 1125, 8, 494, "ソフトNo", Me.imText1_F1125, Me.imText1_T1125, Me.Label1125)
        AddHead(Me.Label77, "Label77", "小分類", 312, 32)
        Me.SSCheck1_1040 = AddRow(Me.SSPanel1_2, 1040, 312, 54, Nothing)
        Me.SSCheck1_1041 = AddRow(Me.SSPanel1_2, 1041, 312, 78, Nothing)
        Me.SSCheck1_1042 = AddRow(Me.SSPanel1_2, 1042, 312, 102, Nothing)
        Me.SSCheck1_1043 = AddRow(Me.SSPanel1_2, 1043, 312, 126, Nothing)
        Me.SSCheck1_1044 = AddRow(Me.SSPanel1_2, 1044, 312, 150, Nothing)
        Me.SSCheck1_1045 = AddRow(Me.SSPanel1_2, 1045, 312, 174, Nothing)
        Me.SSCheck1_1046 = AddRow(Me.SSPanel1_2, 1046, 312, 198, Nothing)
        Me.SSCheck1_1047 = AddRow(Me.SSPanel1_2, 1047, 312, 222, Nothing)
        Me.SSCheck1_1048 = AddRow(Me.SSPanel1_2, 1048, 312, 246, Nothing)
        Me.SSCheck1_1049 = AddRow(Me.SSPanel1_2, 1049, 312, 270, Nothing)
        Me.SSCheck1_1050 = AddRow(Me.SSPanel1_2, 1050, 312, 294, Nothing)
        Me.SSCheck1_1051 = AddRow(Me.SSPanel1_2, 1051, 312, 318, Nothing)
        Me.SSCheck1_1052 = AddRow(Me.SSPanel1_2, 1052, 312, 342, Nothing, lbl:=Me.Label1052)
        Me.SSCheck1_1053 = AddRow(Me.SSPanel1_2, 1053, 312, 366, Nothing, lbl:=Me.Label1053)
        Me.SSCheck1_1054 = AddRow(Me.SSPanel1_2, 1054, 312, 390, Nothing)
        Me.SSCheck1_1055 = AddRow(Me.SSPanel1_2, 1055, 312, 414, Nothing)
        Me.SSCheck1_1056 = AddRow(Me.SSPanel1_2, 1056, 312, 438, Nothing)
        Me.SSCheck1_1057 = AddRow(Me.SSPanel1_2, 1057, 312, 462, Nothing)
        Me.SSCheck1_1058 = AddRow(Me.SSPanel1_2, 1058, 312, 486, Nothing)
        Me.SSCheck1_1059 = AddRow(Me.SSPanel1_2, 1059, 312, 510, Nothing)
        Me.SSCheck1_1060 = AddRow(Me.SSPanel1_2, 1060, 312, 534, Nothing, Me.imText1_F1060, Me.imText1_T1060, Me.Label1060)
        AddHead(Me.Label122, "Label122", "その他(全粒平均値)", 616, 32)
        Me.SSCheck1_1080 = AddRow(Me.SSPanel1_2, 1080, 616, 54, Nothing)
        Me.SSCheck1_1081 = AddRow(Me.SSPanel1_2, 1081, 616, 78, Nothing)
        Me.SSCheck1_1082 = AddRow(Me.SSPanel1_2, 1082, 616, 102, Nothing)
        Me.SSCheck1_1083 = AddRow(Me.SSPanel1_2, 1083, 616, 126, Nothing)
        AddHead(Me.Label121, "Label121", "その他(整粒平均値)", 616, 156)
        Me.SSCheck1_1100 = AddRow(Me.SSPanel1_2, 1100, 616, 178, Nothing)
        Me.SSCheck1_1101 = AddRow(Me.SSPanel1_2, 1101, 616, 202, Nothing)
        Me.SSCheck1_1102 = AddRow(Me.SSPanel1_2, 1102, 616, 226, Nothing)
        Me.SSCheck1_1103 = AddRow(Me.SSPanel1_2, 1103, 616, 250, Nothing)
        '
        'SSRibbon4_0, SSRibbon4_1（パネル切替）, SSRibbon1_0（検索）
        '
        Me.SSRibbon4_0.Name = "SSRibbon4_0"
        Me.SSRibbon4_0.SetBounds(12, 10, 110, 32)
        Me.SSRibbon4_0.Text = "基本条件"
        Me.SSRibbon4_1.Name = "SSRibbon4_1"
        Me.SSRibbon4_1.SetBounds(128, 10, 110, 32)
        Me.SSRibbon4_1.Text = "詳細条件"
        Me.SSRibbon1_0.Name = "SSRibbon1_0"
        Me.SSRibbon1_0.SetBounds(818, 620, 110, 32)
        Me.SSRibbon1_0.Text = "検索"
        '
        'Label_初期化（setControl の実行済みフラグ）
        '
        Me.Label_初期化.Name = "Label_初期化"
        Me.Label_初期化.Text = "未初期化"
        Me.Label_初期化.Visible = False
        '
        'frmS0015
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(940, 664)
        Me.Controls.Add(Me.SSRibbon4_0)
        Me.Controls.Add(Me.SSRibbon4_1)
        Me.Controls.Add(Me.SSPanel1_0)
        Me.Controls.Add(Me.SSPanel1_2)
        Me.Controls.Add(Me.SSRibbon1_0)
        Me.Controls.Add(Me.Label_初期化)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmS0015"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "絞り込み条件"
        Me.SSPanel1_0.ResumeLayout(False)
        Me.SSPanel1_2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    ''' <summary>
    ''' Lays out condition row n on panel p at (x, y) and returns its check box SSCheck1_n: the From
    ''' box imText1_Fn, the "～" label Labeln and the To box imText1_Tn (only the From box when bTo
    ''' is False). The code finds the parts by these names. Parts passed as Nothing are made here,
    ''' as number boxes; sText Nothing leaves the caption to the code.
    ''' </summary>
    Private Function AddRow(ByVal p As Panel, ByVal n As Integer, ByVal x As Integer, ByVal y As Integer, ByVal sText As String, _
                            Optional ByVal f As Control = Nothing, Optional ByVal t As Control = Nothing, _
                            Optional ByVal lbl As Label = Nothing, Optional ByVal bTo As Boolean = True) As GcCheckBox
        Dim chk As New GcCheckBox()
        Dim wChk As Integer = IIf(p Is Me.SSPanel1_0, 170, 130)
        Dim wBox As Integer = IIf(p Is Me.SSPanel1_0, 150, 70)

        If f Is Nothing Then f = New GcNumber(Me.components)
        chk.Name = "SSCheck1_" & n
        If sText IsNot Nothing Then chk.Text = sText
        chk.SetBounds(x, y, wChk, 22)
        f.Name = "imText1_F" & n
        f.SetBounds(x + wChk + 2, y, wBox, 22)
        p.Controls.Add(chk)
        p.Controls.Add(f)
        If bTo Then
            If t Is Nothing Then t = New GcNumber(Me.components)
            If lbl Is Nothing Then lbl = New Label()
            lbl.Name = "Label" & n
            lbl.Text = "～"
            lbl.TextAlign = ContentAlignment.MiddleCenter
            lbl.SetBounds(x + wChk + wBox + 2, y, 20, 22)
            t.Name = "imText1_T" & n
            t.SetBounds(x + wChk + wBox + 22, y, wBox, 22)
            p.Controls.Add(lbl)
            p.Controls.Add(t)
        End If
        ' Ratios, taste values and averages have decimals.
        For Each c As Control In New Control() {f, t}
            If TypeOf c Is GcNumber Then CType(c, GcNumber).Fields.DecimalPart.MaxDigits = 2
        Next
        Return chk
    End Function

    ''' <summary>
    ''' A group heading on SSPanel1_2.
    ''' </summary>
    Private Sub AddHead(ByVal lbl As Label, ByVal sName As String, ByVal sText As String, ByVal x As Integer, ByVal y As Integer)
        lbl.Name = sName
        lbl.Text = sText
        lbl.Font = New Font(Me.Font, FontStyle.Bold)
        lbl.SetBounds(x, y, 290, 20)
        Me.SSPanel1_2.Controls.Add(lbl)
    End Sub
    Friend WithEvents SSCheck1_9 As GrapeCity.Win.Buttons.GcCheckBox
    Friend WithEvents SSCheck1_10 As GrapeCity.Win.Buttons.GcCheckBox
    Friend WithEvents imText1_F9 As GrapeCity.Win.Editors.GcComboBox
    Friend WithEvents imText1_F10 As GrapeCity.Win.Editors.GcComboBox
    Friend WithEvents imText1_F15 As GrapeCity.Win.Editors.GcComboBox
    Friend WithEvents imText1_F16 As GrapeCity.Win.Editors.GcComboBox
    Friend WithEvents imText1_F17 As GrapeCity.Win.Editors.GcComboBox
    Friend WithEvents imText1_F18 As GrapeCity.Win.Editors.GcComboBox
    Friend WithEvents imText1_T9 As GrapeCity.Win.Editors.GcComboBox
    Friend WithEvents imText1_T10 As GrapeCity.Win.Editors.GcComboBox
    Friend WithEvents imText1_T15 As GrapeCity.Win.Editors.GcComboBox
    Friend WithEvents imText1_T16 As GrapeCity.Win.Editors.GcComboBox
    Friend WithEvents imText1_T17 As GrapeCity.Win.Editors.GcComboBox
    Friend WithEvents imText1_T18 As GrapeCity.Win.Editors.GcComboBox
End Class
