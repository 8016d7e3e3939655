' Sets up one inspection-criteria form's panel once per form instance, choosing item captions and
' which rows are visible according to the mode value cmdsw1. Each numbered row n is a group of
' four controls: check box SSCheck1_n, from editor imText1_Fn, to editor imText1_Tn and caption
' Labeln. Modes 0 to 2 mostly rename the check boxes and hide rows that mode does not use. Mode 3
' hides nearly every row, moves rows 1020–1024 and 1125 into the freed slots and takes their
' captions from the MasName_ values. A text label serves as the run-once flag, so calls after the
' first change nothing.
Partial Public Class frmS0015
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' These six check boxes are declared without WithEvents, so no Handles clause can bind event
    ''' handlers to them, unlike the fields below.
    ''' </summary>
    Friend SSCheck1_1049 As GrapeCity.Win.Buttons.GcCheckBox
    Friend SSCheck1_1050 As GrapeCity.Win.Buttons.GcCheckBox
    Friend SSCheck1_1051 As GrapeCity.Win.Buttons.GcCheckBox
    Friend SSCheck1_1048 As GrapeCity.Win.Buttons.GcCheckBox
    Friend SSCheck1_1046 As GrapeCity.Win.Buttons.GcCheckBox
    Friend SSCheck1_1047 As GrapeCity.Win.Buttons.GcCheckBox
    Friend WithEvents SSCheck1_1 As GrapeCity.Win.Buttons.GcCheckBox
    Friend WithEvents SSCheck1_4 As GrapeCity.Win.Buttons.GcCheckBox
    Friend WithEvents SSCheck1_19 As GrapeCity.Win.Buttons.GcCheckBox
    ''' <summary>
    ''' Each row's from/to editor pair follows the imText1_F&lt;n&gt;/imText1_T&lt;n&gt; naming. The
    ''' name-built lookups in setControl depend on this pattern.
    ''' </summary>
    Friend WithEvents imText1_F1 As GrapeCity.Win.Editors.GcTextBox
    Friend WithEvents imText1_T1 As GrapeCity.Win.Editors.GcTextBox
    Friend WithEvents imText1_F4 As GrapeCity.Win.Editors.GcDateTime
    Friend WithEvents imText1_T4 As GrapeCity.Win.Editors.GcDateTime
    Friend WithEvents imText1_T19 As GrapeCity.Win.Editors.GcTextBox
    Friend WithEvents imText1_F19 As GrapeCity.Win.Editors.GcTextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents SSCheck1_1045 As GrapeCity.Win.Buttons.GcCheckBox
    Friend WithEvents SSCheck1_1044 As GrapeCity.Win.Buttons.GcCheckBox
    Friend WithEvents SSCheck1_1043 As GrapeCity.Win.Buttons.GcCheckBox
    Friend WithEvents SSCheck1_1042 As GrapeCity.Win.Buttons.GcCheckBox
    Friend WithEvents SSCheck1_1041 As GrapeCity.Win.Buttons.GcCheckBox
    Friend WithEvents SSCheck1_1040 As GrapeCity.Win.Buttons.GcCheckBox
    Friend WithEvents SSCheck1_1001 As GrapeCity.Win.Buttons.GcCheckBox
    Friend WithEvents SSCheck1_1005 As GrapeCity.Win.Buttons.GcCheckBox
    Friend WithEvents SSCheck1_1004 As GrapeCity.Win.Buttons.GcCheckBox
    Friend WithEvents SSCheck1_1003 As GrapeCity.Win.Buttons.GcCheckBox
    Friend WithEvents SSCheck1_1002 As GrapeCity.Win.Buttons.GcCheckBox
    Friend WithEvents SSCheck1_1000 As GrapeCity.Win.Buttons.GcCheckBox
    Friend WithEvents Label77 As System.Windows.Forms.Label
    Friend WithEvents Label78 As System.Windows.Forms.Label
    Friend WithEvents Label1024 As System.Windows.Forms.Label
    Friend WithEvents Label1020 As System.Windows.Forms.Label
    Friend WithEvents SSCheck1_1024 As GrapeCity.Win.Buttons.GcCheckBox
    Friend WithEvents SSCheck1_1023 As GrapeCity.Win.Buttons.GcCheckBox
    Friend WithEvents SSCheck1_1022 As GrapeCity.Win.Buttons.GcCheckBox
    Friend WithEvents SSCheck1_1021 As GrapeCity.Win.Buttons.GcCheckBox
    Friend WithEvents SSCheck1_1020 As GrapeCity.Win.Buttons.GcCheckBox
    Friend WithEvents Label74 As System.Windows.Forms.Label
    Friend WithEvents Label1125 As System.Windows.Forms.Label
    Friend WithEvents SSCheck1_1125 As GrapeCity.Win.Buttons.GcCheckBox
    Friend WithEvents SSCheck1_1120 As GrapeCity.Win.Buttons.GcCheckBox
    Friend WithEvents SSCheck1_1103 As GrapeCity.Win.Buttons.GcCheckBox
    Friend WithEvents SSCheck1_1102 As GrapeCity.Win.Buttons.GcCheckBox
    Friend WithEvents SSCheck1_1101 As GrapeCity.Win.Buttons.GcCheckBox
    Friend WithEvents SSCheck1_1100 As GrapeCity.Win.Buttons.GcCheckBox
    Friend WithEvents SSCheck1_1083 As GrapeCity.Win.Buttons.GcCheckBox
    Friend WithEvents SSCheck1_1082 As GrapeCity.Win.Buttons.GcCheckBox
    Friend WithEvents SSCheck1_1081 As GrapeCity.Win.Buttons.GcCheckBox
    Friend WithEvents SSCheck1_1080 As GrapeCity.Win.Buttons.GcCheckBox
    Friend WithEvents Label120 As System.Windows.Forms.Label
    Friend WithEvents Label121 As System.Windows.Forms.Label
    Friend WithEvents Label122 As System.Windows.Forms.Label
    ''' <summary>
    ''' Row 1120 has only a check box and this combo box as its from field, with no to editor or
    ''' caption. Mode 3 therefore hides just two controls for rows 1120–1121.
    ''' </summary>
    Friend WithEvents imText1_F1120 As GrapeCity.Win.Editors.GcComboBox
    ''' <summary>
    ''' The numeric from/to editors for rows 1020, 1024 and 1125 are the ones mode 0 and mode 3 hide
    ''' or reposition.
    ''' </summary>
    Friend WithEvents imText1_T1024 As GrapeCity.Win.Editors.GcNumber
    Friend WithEvents imText1_F1024 As GrapeCity.Win.Editors.GcNumber
    Friend WithEvents imText1_T1020 As GrapeCity.Win.Editors.GcNumber
    Friend WithEvents imText1_F1020 As GrapeCity.Win.Editors.GcNumber
    Friend WithEvents imText1_T1125 As GrapeCity.Win.Editors.GcNumber
    Friend WithEvents imText1_F1125 As GrapeCity.Win.Editors.GcNumber
    Friend WithEvents SSCheck1_1059 As GrapeCity.Win.Buttons.GcCheckBox
    Friend WithEvents SSCheck1_1058 As GrapeCity.Win.Buttons.GcCheckBox
    Friend WithEvents SSCheck1_1057 As GrapeCity.Win.Buttons.GcCheckBox
    Friend WithEvents SSCheck1_1056 As GrapeCity.Win.Buttons.GcCheckBox
    Friend WithEvents SSCheck1_1055 As GrapeCity.Win.Buttons.GcCheckBox

    ''' <summary>
    ''' '''コンボボックス初期化前に呼ばれた場合にコントロールを設定します
    ''' </summary>
    Private Sub setControl()

        ' The label's text acts as a run-once flag. Any text other than the uninitialized marker
        ' means setup already happened, so the method returns without touching the layout.
        If Label_初期化.Text <> "未初期化" Then
            Exit Sub
        Else
            ' The flag is switched before any layout work starts. A later call therefore exits
            ' even if this one stops partway through.
            Label_初期化.Text = "初期化済"
        End If

        Dim i As Integer
        ' The With block is used only by the .Controls(name) lookups. That indexer searches only
        ' the panel's direct children and returns Nothing for an unknown name, and reading
        ' .Visible or .Top on Nothing throws. Every built name must therefore exist directly
        ' inside SSPanel1_2.
        With SSPanel1_2
            ' Only modes 0 to 3 are handled. Any other value of cmdsw1 leaves captions and
            ' visibility as designed, yet the flag has already been set.
            Select Case cmdsw1
                Case 0
                    SSCheck1_1000.Text = "完全粒"
                    SSCheck1_1001.Text = "粉状質粒"
                    SSCheck1_1002.Text = "被害粒"
                    SSCheck1_1003.Text = "着色粒"
                    SSCheck1_1004.Text = "砕　粒"
                    SSCheck1_1005.Text = "異種異物"
                    ' Mode 0 drops row 1024 entirely by hiding its check box, both editors and its
                    ' caption.
                    SSCheck1_1024.Visible = False
                    imText1_F1024.Visible = False
                    imText1_T1024.Visible = False
                    Label1024.Visible = False

                    SSCheck1_1040.Text = "完全粒"
                    SSCheck1_1041.Text = "胴割粒"
                    SSCheck1_1042.Text = "全粉状質粒"
                    SSCheck1_1043.Text = "半粉状質粒"
                    SSCheck1_1044.Text = "背腹白粒"
                    SSCheck1_1045.Text = "損傷粒"
                    SSCheck1_1046.Text = "その他被害粒"
                    SSCheck1_1047.Text = "カメムシ"
                    SSCheck1_1048.Text = "イネシン"
                    SSCheck1_1049.Text = "全面着色粒"
                    SSCheck1_1050.Text = "砕　粒"
                    SSCheck1_1051.Text = "異　種"
                    SSCheck1_1052.Text = "異　物"

                    ' Mode 0 captions only up to row 1052, so rows 1053–1060 are hidden by
                    ' building names. For example, i = 1053 hides SSCheck1_1053, imText1_F1053,
                    ' imText1_T1053 and Label1053.
                    For i = 1053 To 1060
                        .Controls("SSCheck1_" & i).Visible = False
                        .Controls("imText1_F" & i).Visible = False
                        .Controls("imText1_T" & i).Visible = False
                        .Controls("Label" & i).Visible = False
                    Next
                    SSCheck1_1080.Text = "全粒長さ平均"
                    SSCheck1_1081.Text = "全粒幅平均"
                    SSCheck1_1082.Text = "全粒厚み平均"
                    SSCheck1_1083.Text = "全粒白度平均"
                    SSCheck1_1100.Text = "完全粒長さ平均"
                    SSCheck1_1101.Text = "完全粒幅平均"
                    SSCheck1_1102.Text = "完全粒厚み平均"
                    SSCheck1_1103.Text = "完全粒白度平均"
                    Label121.Text = "その他(完全粒平均値)"
                    Label122.Text = "その他(全粒平均値)"
                    ' Mode 0 also hides the row-1120 check box and its combo box. Modes 1 and 2
                    ' leave them visible.
                    SSCheck1_1120.Visible = False
                    imText1_F1120.Visible = False
                ' Mode 1 captions every row from 1040 to 1060, so it hides nothing.
                Case 1
                    SSCheck1_1000.Text = "整　粒"
                    SSCheck1_1001.Text = "未熟粒"
                    SSCheck1_1002.Text = "被害粒"
                    SSCheck1_1003.Text = "死　米"
                    SSCheck1_1004.Text = "着色粒"
                    SSCheck1_1005.Text = "胴割粒"
                    SSCheck1_1040.Text = "整　粒"
                    SSCheck1_1041.Text = "乳白粒"
                    SSCheck1_1042.Text = "基部未熟粒"
                    SSCheck1_1043.Text = "腹白未熟粒"
                    SSCheck1_1044.Text = "青未熟粒"
                    SSCheck1_1045.Text = "その他未熟粒"
                    SSCheck1_1046.Text = "砕　粒"
                    SSCheck1_1047.Text = "胴割粒"
                    SSCheck1_1048.Text = "発芽粒"
                    SSCheck1_1049.Text = "芽くされ粒"
                    SSCheck1_1050.Text = "茶　米"
                    SSCheck1_1051.Text = "斑点粒"
                    SSCheck1_1052.Text = "虫害粒"
                    SSCheck1_1053.Text = "病害粒"
                    SSCheck1_1054.Text = "奇形粒"
                    SSCheck1_1055.Text = "その他被害粒"
                    SSCheck1_1056.Text = "青死米"
                    SSCheck1_1057.Text = "白死米"
                    SSCheck1_1058.Text = "全面着色粒"
                    SSCheck1_1059.Text = "部分着色粒"
                    SSCheck1_1060.Text = "赤　米"
                    SSCheck1_1080.Text = "全粒長さ平均"
                    SSCheck1_1081.Text = "全粒幅平均"
                    SSCheck1_1082.Text = "全粒厚み平均"
                    SSCheck1_1083.Text = "全粒白度平均"
                    SSCheck1_1100.Text = "整粒長さ平均"
                    SSCheck1_1101.Text = "整粒幅平均"
                    SSCheck1_1102.Text = "整粒厚み平均"
                    SSCheck1_1103.Text = "整粒白度平均"
                    Label121.Text = "その他(整粒平均値)"
                    Label122.Text = "その他(全粒平均値)"
                Case 2
                    SSCheck1_1000.Text = "整　粒"
                    SSCheck1_1001.Text = "未熟粒"
                    SSCheck1_1002.Text = "被害粒"
                    SSCheck1_1003.Text = "死　米"
                    SSCheck1_1004.Text = "着色粒"
                    SSCheck1_1005.Text = "胴割粒"
                    SSCheck1_1040.Text = "心白整粒"
                    SSCheck1_1041.Text = "無心白整粒"
                    SSCheck1_1042.Text = "青未熟粒"
                    SSCheck1_1043.Text = "心白他未"
                    SSCheck1_1044.Text = "無心白他未"
                    SSCheck1_1045.Text = "砕　粒"
                    SSCheck1_1046.Text = "胴割粒"
                    SSCheck1_1047.Text = "発芽粒"
                    SSCheck1_1048.Text = "芽くされ粒"
                    SSCheck1_1049.Text = "茶　米"
                    SSCheck1_1050.Text = "斑点粒"
                    SSCheck1_1051.Text = "虫害粒"
                    SSCheck1_1052.Text = "病害粒"
                    SSCheck1_1053.Text = "奇形粒"
                    SSCheck1_1054.Text = "その他被害粒"
                    SSCheck1_1055.Text = "青死米"
                    SSCheck1_1056.Text = "白死米"
                    SSCheck1_1057.Text = "全面着色粒"
                    SSCheck1_1058.Text = "部分着色粒"
                    SSCheck1_1059.Text = "赤　米"
                    ' Mode 2 captions rows 1040–1059 only, so row 1060 is hidden through its four
                    ' fields directly rather than by a name loop.
                    SSCheck1_1060.Visible = False
                    imText1_F1060.Visible = False
                    imText1_T1060.Visible = False
                    Label1060.Visible = False
                    ' Mode 2 gives the all-grain average rows captions without the all-grain
                    ' prefix. The Label122 heading below is shortened to match.
                    SSCheck1_1080.Text = "長さ平均"
                    SSCheck1_1081.Text = "幅平均"
                    SSCheck1_1082.Text = "厚み平均"
                    SSCheck1_1083.Text = "白度平均"
                    SSCheck1_1100.Text = "整粒長さ平均"
                    SSCheck1_1101.Text = "整粒幅平均"
                    SSCheck1_1102.Text = "整粒厚み平均"
                    SSCheck1_1103.Text = "整粒白度平均"
                    Label121.Text = "その他(整粒平均値)"
                    Label122.Text = "その他(平均値)"
                Case 3
                    ' Mode 3 hides the whole 1000–1005 block. This frees the slots that rows
                    ' 1020–1024 are moved into further down.
                    For i = 1000 To 1005
                        .Controls("SSCheck1_" & i).Visible = False
                        .Controls("imText1_F" & i).Visible = False
                        .Controls("imText1_T" & i).Visible = False
                        .Controls("Label" & i).Visible = False
                    Next
                    ' Rows 1040 to 1060 are hidden as complete four-control groups.
                    For i = 1040 To 1060
                        .Controls("SSCheck1_" & i).Visible = False
                        .Controls("imText1_F" & i).Visible = False
                        .Controls("imText1_T" & i).Visible = False
                        .Controls("Label" & i).Visible = False
                    Next
                    For i = 1080 To 1083
                        .Controls("SSCheck1_" & i).Visible = False
                        .Controls("imText1_F" & i).Visible = False
                        .Controls("imText1_T" & i).Visible = False
                        .Controls("Label" & i).Visible = False
                    Next
                    For i = 1100 To 1103
                        .Controls("SSCheck1_" & i).Visible = False
                        .Controls("imText1_F" & i).Visible = False
                        .Controls("imText1_T" & i).Visible = False
                        .Controls("Label" & i).Visible = False
                    Next
                    ' Rows 1120 and 1121 are hidden by check box and from field only, because
                    ' these loops never look up a to editor or caption for them.
                    For i = 1120 To 1121
                        .Controls("SSCheck1_" & i).Visible = False
                        .Controls("imText1_F" & i).Visible = False
                    Next
                    ' Rows 1122–1124 have the full four-control set, so all four are hidden.
                    For i = 1122 To 1124
                        .Controls("SSCheck1_" & i).Visible = False
                        .Controls("imText1_F" & i).Visible = False
                        .Controls("imText1_T" & i).Visible = False
                        .Controls("Label" & i).Visible = False
                    Next
                    ' Mode 3 hides the section captions and the optSyubetu_2 and optSyubetu_3
                    ' options as well as the data rows.
                    Label77.Visible = False
                    Label78.Visible = False
                    Label121.Visible = False
                    Label122.Visible = False
                    optSyubetu_2.Visible = False
                    optSyubetu_3.Visible = False
                    Label120.Text = "その他"
                    ' Label120 copies Label74's position before Label74 is moved onto Label78's
                    ' spot. Reversing these assignments would put both labels in the same place.
                    Label120.Top = Label74.Top
                    Label120.Left = Label74.Left
                    Label74.Top = Label78.Top
                    Label74.Left = Label78.Left
                    ' Rows 1, 4 and 19 are hidden one control at a time, since they sit outside
                    ' the numbered loops.
                    SSCheck1_1.Visible = False
                    imText1_F1.Visible = False
                    imText1_T1.Visible = False
                    Label1.Visible = False
                    SSCheck1_4.Visible = False
                    imText1_F4.Visible = False
                    imText1_T4.Visible = False
                    Label4.Visible = False
                    SSCheck1_19.Visible = False
                    imText1_F19.Visible = False
                    imText1_T19.Visible = False
                    Label19.Visible = False
                    ' Row 1125 must take row 1020's position before the loop below moves row 1020.
                    ' Otherwise it would copy the already-moved coordinates. The from editor is
                    ' shifted 15 units right, and the to editor and caption 21 units right,
                    ' relative to row 1020's controls.
                    SSCheck1_1125.Top = SSCheck1_1020.Top
                    SSCheck1_1125.Left = SSCheck1_1020.Left
                    imText1_F1125.Top = imText1_F1020.Top
                    imText1_F1125.Left = imText1_F1020.Left + 15
                    imText1_T1125.Top = imText1_T1020.Top
                    imText1_T1125.Left = imText1_T1020.Left + 21
                    Label1125.Top = Label1020.Top
                    Label1125.Left = Label1020.Left + 21
                    ' Each of rows 1020–1024 takes the exact Top and Left of the matching hidden
                    ' row 1000–1004, control by control. For example, i = 2 moves SSCheck1_1022
                    ' onto SSCheck1_1002 and imText1_T1022 onto imText1_T1002. Row 1005 is hidden
                    ' but gets no replacement.
                    For i = 0 To 4
                        .Controls("SSCheck1_" & i + 1020).Top = .Controls("SSCheck1_" & i + 1000).Top
                        .Controls("SSCheck1_" & i + 1020).Left = .Controls("SSCheck1_" & i + 1000).Left
                        .Controls("imText1_F" & i + 1020).Top = .Controls("imText1_F" & i + 1000).Top
                        .Controls("imText1_F" & i + 1020).Left = .Controls("imText1_F" & i + 1000).Left
                        .Controls("imText1_T" & i + 1020).Top = .Controls("imText1_T" & i + 1000).Top
                        .Controls("imText1_T" & i + 1020).Left = .Controls("imText1_T" & i + 1000).Left
                        .Controls("Label" & i + 1020).Top = .Controls("Label" & i + 1000).Top
                        .Controls("Label" & i + 1020).Left = .Controls("Label" & i + 1000).Left
                    Next
                    ' In mode 3 the five moved rows show captions held in the MasName_ values
                    ' rather than fixed text. Their text therefore depends on whatever those
                    ' values hold when setup runs.
                    SSCheck1_1020.Text = MasName_Syokumi
                    SSCheck1_1021.Text = MasName_Tanpaku
                    SSCheck1_1022.Text = MasName_Suibun
                    SSCheck1_1023.Text = MasName_Amylose
                    SSCheck1_1024.Text = MasName_Shibousando
            End Select
        End With

    End Sub

End Class
