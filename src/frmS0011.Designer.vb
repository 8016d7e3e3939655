<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmS0011
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Visual Basic フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents SSRibbon4_0 As GrapeCity.Win.Buttons.GcShapeButton
    Friend WithEvents SSRibbon4_5 As GrapeCity.Win.Buttons.GcShapeButton
    Friend WithEvents SSRibbon4_4 As GrapeCity.Win.Buttons.GcShapeButton
    Friend WithEvents SSRibbon4_3 As GrapeCity.Win.Buttons.GcShapeButton
    Friend WithEvents SSRibbon4_2 As GrapeCity.Win.Buttons.GcShapeButton
    Friend WithEvents SSRibbon4_1 As GrapeCity.Win.Buttons.GcShapeButton
    Friend WithEvents SSPanel3_2 As System.Windows.Forms.Panel
    Friend WithEvents SSRibbon5_5 As GrapeCity.Win.Buttons.GcShapeButton
    Friend WithEvents SSRibbon5_4 As GrapeCity.Win.Buttons.GcShapeButton
    Friend WithEvents SSRibbon6_1 As GrapeCity.Win.Buttons.GcShapeButton
    Friend WithEvents SSRibbon6_0 As GrapeCity.Win.Buttons.GcShapeButton
    Friend WithEvents SSRibbon5_3 As GrapeCity.Win.Buttons.GcShapeButton
    Friend WithEvents SSRibbon5_2 As GrapeCity.Win.Buttons.GcShapeButton
    Friend WithEvents SSRibbon5_1 As GrapeCity.Win.Buttons.GcShapeButton
    Friend WithEvents SSRibbon5_0 As GrapeCity.Win.Buttons.GcShapeButton
    Friend WithEvents vaSpread1_0 As FarPoint.Win.Spread.FpSpread
    Friend WithEvents vaSpread1_0_Sheet1 As FarPoint.Win.Spread.SheetView
    Friend WithEvents SSCommand1_2 As GrapeCity.Win.Buttons.GcShapeButton
    Friend WithEvents SSPanel3_3 As System.Windows.Forms.Panel
    Friend WithEvents SSFrame2_3 As System.Windows.Forms.GroupBox
    Friend WithEvents SSPanel1_3 As System.Windows.Forms.Label
    Friend WithEvents txtRS232C As GrapeCity.Win.Editors.GcTextBox
    Friend WithEvents SSPanel1_1 As System.Windows.Forms.Label
    Friend WithEvents SSFrame2_4 As System.Windows.Forms.GroupBox
    Friend WithEvents optTsokudo_4 As GrapeCity.Win.Buttons.GcRadioButton
    Friend WithEvents optTsokudo_3 As GrapeCity.Win.Buttons.GcRadioButton
    Friend WithEvents optTsokudo_2 As GrapeCity.Win.Buttons.GcRadioButton
    Friend WithEvents optTsokudo_1 As GrapeCity.Win.Buttons.GcRadioButton
    Friend WithEvents optTsokudo_0 As GrapeCity.Win.Buttons.GcRadioButton
    Friend WithEvents SSPanel3_0 As System.Windows.Forms.Panel
    Friend WithEvents SSCommand1_0 As GrapeCity.Win.Buttons.GcShapeButton
    Friend WithEvents SSFrame1_1 As System.Windows.Forms.GroupBox
    Friend WithEvents SSFrame2_1 As System.Windows.Forms.GroupBox
    Friend WithEvents txtJkoumoku_3 As GrapeCity.Win.Editors.GcTextBox
    Friend WithEvents SSPanel6_0 As System.Windows.Forms.Label
    Friend WithEvents chkHyouji_0 As GrapeCity.Win.Buttons.GcCheckBox
    Friend WithEvents chkHyouji_6 As GrapeCity.Win.Buttons.GcCheckBox
    Friend WithEvents chkHyouji_3 As GrapeCity.Win.Buttons.GcCheckBox
    Friend WithEvents chkHyouji_2 As GrapeCity.Win.Buttons.GcCheckBox
    Friend WithEvents chkHyouji_18 As GrapeCity.Win.Buttons.GcCheckBox
    Friend WithEvents chkHyouji_17 As GrapeCity.Win.Buttons.GcCheckBox
    Friend WithEvents chkHyouji_16 As GrapeCity.Win.Buttons.GcCheckBox
    Friend WithEvents chkHyouji_15 As GrapeCity.Win.Buttons.GcCheckBox
    Friend WithEvents chkHyouji_14 As GrapeCity.Win.Buttons.GcCheckBox
    Friend WithEvents chkHyouji_10 As GrapeCity.Win.Buttons.GcCheckBox
    Friend WithEvents chkHyouji_9 As GrapeCity.Win.Buttons.GcCheckBox
    Friend WithEvents chkHyouji_7 As GrapeCity.Win.Buttons.GcCheckBox
    Friend WithEvents txtJkoumoku_6 As GrapeCity.Win.Editors.GcTextBox
    Friend WithEvents SSPanel6_3 As System.Windows.Forms.Label
    Friend WithEvents txtJkoumoku_5 As GrapeCity.Win.Editors.GcTextBox
    Friend WithEvents SSPanel6_2 As System.Windows.Forms.Label
    Friend WithEvents txtJkoumoku_4 As GrapeCity.Win.Editors.GcTextBox
    Friend WithEvents SSPanel6_1 As System.Windows.Forms.Label
    Friend WithEvents SSPanel3_1 As System.Windows.Forms.Panel
    Friend WithEvents SSFrame2_0 As System.Windows.Forms.GroupBox
    Friend WithEvents txtTitle_0 As GrapeCity.Win.Editors.GcTextBox
    Friend WithEvents SSPanel5_0 As System.Windows.Forms.Label
    Friend WithEvents SSCommand1_1 As GrapeCity.Win.Buttons.GcShapeButton
    Friend WithEvents SSFrame2_2 As System.Windows.Forms.GroupBox
    Friend WithEvents txtTitle_3 As GrapeCity.Win.Editors.GcTextBox
    Friend WithEvents SSPanel5_3 As System.Windows.Forms.Label
    Friend WithEvents txtTitle_2 As GrapeCity.Win.Editors.GcTextBox
    Friend WithEvents SSPanel5_2 As System.Windows.Forms.Label
    Friend WithEvents txtTitle_1 As GrapeCity.Win.Editors.GcTextBox
    Friend WithEvents SSPanel5_1 As System.Windows.Forms.Label
    Friend WithEvents SSCommand1_3 As GrapeCity.Win.Buttons.GcShapeButton
    Friend WithEvents vaSpread1_1 As FarPoint.Win.Spread.FpSpread
    Friend WithEvents vaSpread1_1_Sheet1 As FarPoint.Win.Spread.SheetView
    Friend WithEvents vaSpread1_2 As FarPoint.Win.Spread.FpSpread
    Friend WithEvents vaSpread1_2_Sheet1 As FarPoint.Win.Spread.SheetView
    Friend WithEvents vaSpread1_5 As FarPoint.Win.Spread.FpSpread
    Friend WithEvents vaSpread1_5_Sheet1 As FarPoint.Win.Spread.SheetView
    Friend WithEvents vaSpread1_4 As FarPoint.Win.Spread.FpSpread
    Friend WithEvents vaSpread1_4_Sheet1 As FarPoint.Win.Spread.SheetView
    Friend WithEvents vaSpread1_3 As FarPoint.Win.Spread.FpSpread
    Friend WithEvents vaSpread1_3_Sheet1 As FarPoint.Win.Spread.SheetView
    Friend WithEvents GcShortcut1 As GrapeCity.Win.Editors.GcShortcut
    Private spIndex As Integer
    Private errSw As Integer
    Friend WithEvents vaSpread1_6 As FarPoint.Win.Spread.FpSpread
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtRS232CS As GrapeCity.Win.Editors.GcTextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents chkToku As GrapeCity.Win.Buttons.GcCheckBox
    Friend WithEvents chkHyouji_13 As GrapeCity.Win.Buttons.GcCheckBox
    Friend WithEvents chkHyouji_12 As GrapeCity.Win.Buttons.GcCheckBox
    Friend WithEvents chkHyouji_11 As GrapeCity.Win.Buttons.GcCheckBox
    Friend WithEvents txtJkoumoku_2 As GrapeCity.Win.Editors.GcTextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents txtJkoumoku_1 As GrapeCity.Win.Editors.GcTextBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents txtJkoumoku_0 As GrapeCity.Win.Editors.GcTextBox
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents chkHyouji_1 As GrapeCity.Win.Buttons.GcCheckBox
    Friend WithEvents chkHyouji_4 As GrapeCity.Win.Buttons.GcCheckBox
    Friend WithEvents chkHyouji_8 As GrapeCity.Win.Buttons.GcCheckBox
    Friend WithEvents SSRibbon6_2 As GrapeCity.Win.Buttons.GcShapeButton
    Friend WithEvents SSRibbon4_6 As GrapeCity.Win.Buttons.GcShapeButton
    Friend WithEvents SSPanel3_6 As System.Windows.Forms.Panel
    Friend WithEvents SSCommand1_6 As GrapeCity.Win.Buttons.GcShapeButton
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents SSPanel3_4 As System.Windows.Forms.Panel
    Friend WithEvents SSFrame2_5 As System.Windows.Forms.GroupBox
    Friend WithEvents SSCommand1_5 As GrapeCity.Win.Buttons.GcShapeButton
    Friend WithEvents cmdFsentaku As GrapeCity.Win.Buttons.GcShapeButton
    Friend WithEvents txtDirname As GrapeCity.Win.Editors.GcTextBox
    Friend WithEvents SSPanel1_2 As System.Windows.Forms.Label
    Friend WithEvents SSCheck1304 As System.Windows.Forms.CheckBox
    Friend WithEvents SSCheck1303 As System.Windows.Forms.CheckBox
    Friend WithEvents SSCheck1302 As System.Windows.Forms.CheckBox
    Friend WithEvents SSCheck1301 As System.Windows.Forms.CheckBox
    Friend WithEvents SSCheck1300 As System.Windows.Forms.CheckBox
    Friend WithEvents SSCheck1204 As System.Windows.Forms.CheckBox
    Friend WithEvents SSCheck1203 As System.Windows.Forms.CheckBox
    Friend WithEvents SSCheck1202 As System.Windows.Forms.CheckBox
    Friend WithEvents SSCheck1201 As System.Windows.Forms.CheckBox
    Friend WithEvents SSCheck1200 As System.Windows.Forms.CheckBox
    Friend WithEvents SSCheck1103 As System.Windows.Forms.CheckBox
    Friend WithEvents SSCheck1102 As System.Windows.Forms.CheckBox
    Friend WithEvents SSCheck1101 As System.Windows.Forms.CheckBox
    Friend WithEvents SSCheck1100 As System.Windows.Forms.CheckBox
    Friend WithEvents SSCheck1004 As System.Windows.Forms.CheckBox
    Friend WithEvents SSCheck1003 As System.Windows.Forms.CheckBox
    Friend WithEvents SSCheck1002 As System.Windows.Forms.CheckBox
    Friend WithEvents SSCheck1001 As System.Windows.Forms.CheckBox
    Friend WithEvents SSCheck1000 As System.Windows.Forms.CheckBox
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents SSTextBox1304 As System.Windows.Forms.TextBox
    Friend WithEvents SSTextBox1303 As System.Windows.Forms.TextBox
    Friend WithEvents SSTextBox1302 As System.Windows.Forms.TextBox
    Friend WithEvents SSTextBox1301 As System.Windows.Forms.TextBox
    Friend WithEvents SSTextBox1300 As System.Windows.Forms.TextBox
    Friend WithEvents SSTextBox1305 As System.Windows.Forms.TextBox
    Friend WithEvents Panel5 As System.Windows.Forms.Panel
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents SSRibbon6_3 As GrapeCity.Win.Buttons.GcShapeButton
    Friend WithEvents SSRibbon6_4 As GrapeCity.Win.Buttons.GcShapeButton
    Friend WithEvents SSRibbon6_5 As GrapeCity.Win.Buttons.GcShapeButton
    Friend WithEvents SSFrame3_1 As System.Windows.Forms.GroupBox
    Friend WithEvents chkJiyuuKensaku_0 As GrapeCity.Win.Buttons.GcCheckBox
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents SSCommand1_5_2 As GrapeCity.Win.Buttons.GcShapeButton
    Friend WithEvents cmdFsentaku2 As GrapeCity.Win.Buttons.GcShapeButton
    Friend WithEvents txtDirname2 As GrapeCity.Win.Editors.GcTextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
End Class
