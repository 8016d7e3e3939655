Partial Class frmS0011
    Inherits System.Windows.Forms.Form
#Region "Windows フォーム デザイナーで生成されたコード "

    '重要 : 以下の手順は Windows フォーム デザイナーで必要です。
    'また、Windows フォーム デザイナーを使用して変更できます。
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		components = New System.ComponentModel.Container()
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmS0011))
		Dim Tpe100 As FarPoint.Win.Spread.CellType.NumberCellType = New FarPoint.Win.Spread.CellType.NumberCellType()
		Dim Tpe101 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
		Dim Tpe102 As FarPoint.Win.Spread.CellType.CheckBoxCellType = New FarPoint.Win.Spread.CellType.CheckBoxCellType()
		Dim NoPrinterPrintInfo1 As FarPoint.Win.Spread.NoPrinterPrintInfo = New FarPoint.Win.Spread.NoPrinterPrintInfo()
		Dim Tpe110 As FarPoint.Win.Spread.CellType.NumberCellType = New FarPoint.Win.Spread.CellType.NumberCellType()
		Dim Tpe111 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
		Dim Tpe112 As FarPoint.Win.Spread.CellType.CheckBoxCellType = New FarPoint.Win.Spread.CellType.CheckBoxCellType()
		Dim NoPrinterPrintInfo2 As FarPoint.Win.Spread.NoPrinterPrintInfo = New FarPoint.Win.Spread.NoPrinterPrintInfo()
		Dim Tpe120 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
		Dim Tpe121 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
		Dim Tpe122 As FarPoint.Win.Spread.CellType.CheckBoxCellType = New FarPoint.Win.Spread.CellType.CheckBoxCellType()
		Dim NoPrinterPrintInfo3 As FarPoint.Win.Spread.NoPrinterPrintInfo = New FarPoint.Win.Spread.NoPrinterPrintInfo()
		Dim Tpe130 As FarPoint.Win.Spread.CellType.NumberCellType = New FarPoint.Win.Spread.CellType.NumberCellType()
		Dim Tpe131 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
		Dim Tpe132 As FarPoint.Win.Spread.CellType.CheckBoxCellType = New FarPoint.Win.Spread.CellType.CheckBoxCellType()
		Dim NoPrinterPrintInfo4 As FarPoint.Win.Spread.NoPrinterPrintInfo = New FarPoint.Win.Spread.NoPrinterPrintInfo()
		Dim Tpe140 As FarPoint.Win.Spread.CellType.NumberCellType = New FarPoint.Win.Spread.CellType.NumberCellType()
		Dim Tpe141 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
		Dim Tpe142 As FarPoint.Win.Spread.CellType.CheckBoxCellType = New FarPoint.Win.Spread.CellType.CheckBoxCellType()
		Dim NoPrinterPrintInfo5 As FarPoint.Win.Spread.NoPrinterPrintInfo = New FarPoint.Win.Spread.NoPrinterPrintInfo()
		Dim Tpe150 As FarPoint.Win.Spread.CellType.NumberCellType = New FarPoint.Win.Spread.CellType.NumberCellType()
		Dim Tpe151 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
		Dim Tpe152 As FarPoint.Win.Spread.CellType.CheckBoxCellType = New FarPoint.Win.Spread.CellType.CheckBoxCellType()
		Dim NoPrinterPrintInfo6 As FarPoint.Win.Spread.NoPrinterPrintInfo = New FarPoint.Win.Spread.NoPrinterPrintInfo()
		Me.SSCommand1_3 = New GrapeCity.Win.Buttons.GcShapeButton()
		Me.Panel1 = New System.Windows.Forms.Panel()
		Me.SSRibbon4_6 = New GrapeCity.Win.Buttons.GcShapeButton()
		Me.SSRibbon4_5 = New GrapeCity.Win.Buttons.GcShapeButton()
		Me.SSRibbon4_4 = New GrapeCity.Win.Buttons.GcShapeButton()
		Me.SSRibbon4_3 = New GrapeCity.Win.Buttons.GcShapeButton()
		Me.SSRibbon4_2 = New GrapeCity.Win.Buttons.GcShapeButton()
		Me.SSRibbon4_1 = New GrapeCity.Win.Buttons.GcShapeButton()
		Me.SSRibbon4_0 = New GrapeCity.Win.Buttons.GcShapeButton()
		Me.SSPanel3_2 = New System.Windows.Forms.Panel()
		Me.vaSpread1_1 = New FarPoint.Win.Spread.FpSpread()
		Me.vaSpread1_1_Sheet1 = New FarPoint.Win.Spread.SheetView()
		Me.SSRibbon6_5 = New GrapeCity.Win.Buttons.GcShapeButton()
		Me.SSRibbon6_4 = New GrapeCity.Win.Buttons.GcShapeButton()
		Me.SSRibbon6_3 = New GrapeCity.Win.Buttons.GcShapeButton()
		Me.SSRibbon5_5 = New GrapeCity.Win.Buttons.GcShapeButton()
		Me.SSRibbon5_4 = New GrapeCity.Win.Buttons.GcShapeButton()
		Me.SSRibbon6_1 = New GrapeCity.Win.Buttons.GcShapeButton()
		Me.SSRibbon6_0 = New GrapeCity.Win.Buttons.GcShapeButton()
		Me.SSRibbon5_3 = New GrapeCity.Win.Buttons.GcShapeButton()
		Me.SSRibbon5_2 = New GrapeCity.Win.Buttons.GcShapeButton()
		Me.SSRibbon5_1 = New GrapeCity.Win.Buttons.GcShapeButton()
		Me.SSRibbon5_0 = New GrapeCity.Win.Buttons.GcShapeButton()
		Me.SSCommand1_2 = New GrapeCity.Win.Buttons.GcShapeButton()
		Me.SSRibbon6_2 = New GrapeCity.Win.Buttons.GcShapeButton()
		Me.vaSpread1_0 = New FarPoint.Win.Spread.FpSpread()
		Me.vaSpread1_0_Sheet1 = New FarPoint.Win.Spread.SheetView()
		Me.vaSpread1_5 = New FarPoint.Win.Spread.FpSpread()
		Me.vaSpread1_5_Sheet1 = New FarPoint.Win.Spread.SheetView()
		Me.vaSpread1_4 = New FarPoint.Win.Spread.FpSpread()
		Me.vaSpread1_4_Sheet1 = New FarPoint.Win.Spread.SheetView()
		Me.vaSpread1_3 = New FarPoint.Win.Spread.FpSpread()
		Me.vaSpread1_3_Sheet1 = New FarPoint.Win.Spread.SheetView()
		Me.vaSpread1_2 = New FarPoint.Win.Spread.FpSpread()
		Me.vaSpread1_2_Sheet1 = New FarPoint.Win.Spread.SheetView()
		Me.vaSpread1_6 = New FarPoint.Win.Spread.FpSpread()
		Me.SSPanel3_3 = New System.Windows.Forms.Panel()
		Me.GroupBox3 = New System.Windows.Forms.GroupBox()
		Me.chkToku = New GrapeCity.Win.Buttons.GcCheckBox()
		Me.GroupBox1 = New System.Windows.Forms.GroupBox()
		Me.Label4 = New System.Windows.Forms.Label()
		Me.txtRS232CS = New GrapeCity.Win.Editors.GcTextBox(Me.components)
		Me.Label6 = New System.Windows.Forms.Label()
		Me.SSFrame2_3 = New System.Windows.Forms.GroupBox()
		Me.SSFrame2_4 = New System.Windows.Forms.GroupBox()
		Me.optTsokudo_4 = New GrapeCity.Win.Buttons.GcRadioButton()
		Me.optTsokudo_3 = New GrapeCity.Win.Buttons.GcRadioButton()
		Me.optTsokudo_2 = New GrapeCity.Win.Buttons.GcRadioButton()
		Me.optTsokudo_1 = New GrapeCity.Win.Buttons.GcRadioButton()
		Me.optTsokudo_0 = New GrapeCity.Win.Buttons.GcRadioButton()
		Me.SSPanel1_3 = New System.Windows.Forms.Label()
		Me.txtRS232C = New GrapeCity.Win.Editors.GcTextBox(Me.components)
		Me.SSPanel1_1 = New System.Windows.Forms.Label()
		Me.SSPanel3_0 = New System.Windows.Forms.Panel()
		Me.SSFrame3_1 = New System.Windows.Forms.GroupBox()
		Me.chkJiyuuKensaku_0 = New GrapeCity.Win.Buttons.GcCheckBox()
		Me.SSFrame2_1 = New System.Windows.Forms.GroupBox()
		Me.txtJkoumoku_2 = New GrapeCity.Win.Editors.GcTextBox(Me.components)
		Me.Label9 = New System.Windows.Forms.Label()
		Me.txtJkoumoku_1 = New GrapeCity.Win.Editors.GcTextBox(Me.components)
		Me.Label12 = New System.Windows.Forms.Label()
		Me.txtJkoumoku_0 = New GrapeCity.Win.Editors.GcTextBox(Me.components)
		Me.Label16 = New System.Windows.Forms.Label()
		Me.txtJkoumoku_6 = New GrapeCity.Win.Editors.GcTextBox(Me.components)
		Me.SSPanel6_3 = New System.Windows.Forms.Label()
		Me.txtJkoumoku_5 = New GrapeCity.Win.Editors.GcTextBox(Me.components)
		Me.SSPanel6_2 = New System.Windows.Forms.Label()
		Me.txtJkoumoku_4 = New GrapeCity.Win.Editors.GcTextBox(Me.components)
		Me.SSPanel6_1 = New System.Windows.Forms.Label()
		Me.txtJkoumoku_3 = New GrapeCity.Win.Editors.GcTextBox(Me.components)
		Me.SSPanel6_0 = New System.Windows.Forms.Label()
		Me.SSCommand1_0 = New GrapeCity.Win.Buttons.GcShapeButton()
		Me.SSFrame1_1 = New System.Windows.Forms.GroupBox()
		Me.chkHyouji_8 = New GrapeCity.Win.Buttons.GcCheckBox()
		Me.chkHyouji_4 = New GrapeCity.Win.Buttons.GcCheckBox()
		Me.chkHyouji_1 = New GrapeCity.Win.Buttons.GcCheckBox()
		Me.chkHyouji_13 = New GrapeCity.Win.Buttons.GcCheckBox()
		Me.chkHyouji_12 = New GrapeCity.Win.Buttons.GcCheckBox()
		Me.chkHyouji_11 = New GrapeCity.Win.Buttons.GcCheckBox()
		Me.chkHyouji_18 = New GrapeCity.Win.Buttons.GcCheckBox()
		Me.chkHyouji_17 = New GrapeCity.Win.Buttons.GcCheckBox()
		Me.chkHyouji_16 = New GrapeCity.Win.Buttons.GcCheckBox()
		Me.chkHyouji_15 = New GrapeCity.Win.Buttons.GcCheckBox()
		Me.chkHyouji_14 = New GrapeCity.Win.Buttons.GcCheckBox()
		Me.chkHyouji_10 = New GrapeCity.Win.Buttons.GcCheckBox()
		Me.chkHyouji_9 = New GrapeCity.Win.Buttons.GcCheckBox()
		Me.chkHyouji_7 = New GrapeCity.Win.Buttons.GcCheckBox()
		Me.chkHyouji_6 = New GrapeCity.Win.Buttons.GcCheckBox()
		Me.chkHyouji_3 = New GrapeCity.Win.Buttons.GcCheckBox()
		Me.chkHyouji_2 = New GrapeCity.Win.Buttons.GcCheckBox()
		Me.chkHyouji_0 = New GrapeCity.Win.Buttons.GcCheckBox()
		Me.SSPanel3_1 = New System.Windows.Forms.Panel()
		Me.SSFrame2_2 = New System.Windows.Forms.GroupBox()
		Me.txtTitle_3 = New GrapeCity.Win.Editors.GcTextBox(Me.components)
		Me.SSPanel5_3 = New System.Windows.Forms.Label()
		Me.txtTitle_2 = New GrapeCity.Win.Editors.GcTextBox(Me.components)
		Me.SSPanel5_2 = New System.Windows.Forms.Label()
		Me.SSFrame2_0 = New System.Windows.Forms.GroupBox()
		Me.txtTitle_1 = New GrapeCity.Win.Editors.GcTextBox(Me.components)
		Me.SSPanel5_1 = New System.Windows.Forms.Label()
		Me.txtTitle_0 = New GrapeCity.Win.Editors.GcTextBox(Me.components)
		Me.SSPanel5_0 = New System.Windows.Forms.Label()
		Me.SSCommand1_1 = New GrapeCity.Win.Buttons.GcShapeButton()
		Me.GcShortcut1 = New GrapeCity.Win.Editors.GcShortcut(Me.components)
		Me.SSPanel3_6 = New System.Windows.Forms.Panel()
		Me.GroupBox2 = New System.Windows.Forms.GroupBox()
		Me.SSCommand1_6 = New GrapeCity.Win.Buttons.GcShapeButton()
		Me.Panel5 = New System.Windows.Forms.Panel()
		Me.Label29 = New System.Windows.Forms.Label()
		Me.Label28 = New System.Windows.Forms.Label()
		Me.Label27 = New System.Windows.Forms.Label()
		Me.Label26 = New System.Windows.Forms.Label()
		Me.Label25 = New System.Windows.Forms.Label()
		Me.Label23 = New System.Windows.Forms.Label()
		Me.Label21 = New System.Windows.Forms.Label()
		Me.SSCheck1300 = New System.Windows.Forms.CheckBox()
		Me.SSCheck1301 = New System.Windows.Forms.CheckBox()
		Me.SSCheck1302 = New System.Windows.Forms.CheckBox()
		Me.SSTextBox1304 = New System.Windows.Forms.TextBox()
		Me.SSCheck1303 = New System.Windows.Forms.CheckBox()
		Me.SSTextBox1303 = New System.Windows.Forms.TextBox()
		Me.SSCheck1304 = New System.Windows.Forms.CheckBox()
		Me.SSTextBox1302 = New System.Windows.Forms.TextBox()
		Me.SSTextBox1305 = New System.Windows.Forms.TextBox()
		Me.SSTextBox1301 = New System.Windows.Forms.TextBox()
		Me.SSTextBox1300 = New System.Windows.Forms.TextBox()
		Me.Panel4 = New System.Windows.Forms.Panel()
		Me.Label19 = New System.Windows.Forms.Label()
		Me.SSCheck1200 = New System.Windows.Forms.CheckBox()
		Me.SSCheck1201 = New System.Windows.Forms.CheckBox()
		Me.SSCheck1202 = New System.Windows.Forms.CheckBox()
		Me.SSCheck1203 = New System.Windows.Forms.CheckBox()
		Me.SSCheck1204 = New System.Windows.Forms.CheckBox()
		Me.Panel3 = New System.Windows.Forms.Panel()
		Me.Label18 = New System.Windows.Forms.Label()
		Me.SSCheck1100 = New System.Windows.Forms.CheckBox()
		Me.SSCheck1101 = New System.Windows.Forms.CheckBox()
		Me.SSCheck1102 = New System.Windows.Forms.CheckBox()
		Me.SSCheck1103 = New System.Windows.Forms.CheckBox()
		Me.Panel2 = New System.Windows.Forms.Panel()
		Me.Label17 = New System.Windows.Forms.Label()
		Me.SSCheck1000 = New System.Windows.Forms.CheckBox()
		Me.SSCheck1001 = New System.Windows.Forms.CheckBox()
		Me.SSCheck1002 = New System.Windows.Forms.CheckBox()
		Me.SSCheck1003 = New System.Windows.Forms.CheckBox()
		Me.SSCheck1004 = New System.Windows.Forms.CheckBox()
		Me.SSPanel3_4 = New System.Windows.Forms.Panel()
		Me.GroupBox4 = New System.Windows.Forms.GroupBox()
		Me.SSCommand1_5_2 = New GrapeCity.Win.Buttons.GcShapeButton()
		Me.cmdFsentaku2 = New GrapeCity.Win.Buttons.GcShapeButton()
		Me.txtDirname2 = New GrapeCity.Win.Editors.GcTextBox(Me.components)
		Me.Label2 = New System.Windows.Forms.Label()
		Me.SSFrame2_5 = New System.Windows.Forms.GroupBox()
		Me.SSCommand1_5 = New GrapeCity.Win.Buttons.GcShapeButton()
		Me.cmdFsentaku = New GrapeCity.Win.Buttons.GcShapeButton()
		Me.txtDirname = New GrapeCity.Win.Editors.GcTextBox(Me.components)
		Me.SSPanel1_2 = New System.Windows.Forms.Label()
		Me.Panel1.SuspendLayout()
		Me.SSPanel3_2.SuspendLayout()
		CType(Me.vaSpread1_1, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.vaSpread1_1_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.vaSpread1_0, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.vaSpread1_0_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.vaSpread1_5, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.vaSpread1_5_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.vaSpread1_4, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.vaSpread1_4_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.vaSpread1_3, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.vaSpread1_3_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.vaSpread1_2, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.vaSpread1_2_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.vaSpread1_6, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.SSPanel3_3.SuspendLayout()
		Me.GroupBox3.SuspendLayout()
		Me.GroupBox1.SuspendLayout()
		CType(Me.txtRS232CS, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.SSFrame2_3.SuspendLayout()
		Me.SSFrame2_4.SuspendLayout()
		CType(Me.txtRS232C, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.SSPanel3_0.SuspendLayout()
		Me.SSFrame3_1.SuspendLayout()
		Me.SSFrame2_1.SuspendLayout()
		CType(Me.txtJkoumoku_2, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.txtJkoumoku_1, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.txtJkoumoku_0, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.txtJkoumoku_6, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.txtJkoumoku_5, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.txtJkoumoku_4, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.txtJkoumoku_3, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.SSFrame1_1.SuspendLayout()
		Me.SSPanel3_1.SuspendLayout()
		Me.SSFrame2_2.SuspendLayout()
		CType(Me.txtTitle_3, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.txtTitle_2, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.SSFrame2_0.SuspendLayout()
		CType(Me.txtTitle_1, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.txtTitle_0, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.SSPanel3_6.SuspendLayout()
		Me.GroupBox2.SuspendLayout()
		Me.Panel5.SuspendLayout()
		Me.Panel4.SuspendLayout()
		Me.Panel3.SuspendLayout()
		Me.Panel2.SuspendLayout()
		Me.SSPanel3_4.SuspendLayout()
		Me.GroupBox4.SuspendLayout()
		CType(Me.txtDirname2, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.SSFrame2_5.SuspendLayout()
		CType(Me.txtDirname, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.SuspendLayout()
		'
		'SSCommand1_3
		'
		Me.SSCommand1_3.ActiveImage = CType(resources.GetObject("SSCommand1_3.ActiveImage"), System.Drawing.Image)
		Me.SSCommand1_3.DefaultImage = CType(resources.GetObject("SSCommand1_3.DefaultImage"), System.Drawing.Image)
		Me.SSCommand1_3.DisableImage = CType(resources.GetObject("SSCommand1_3.DisableImage"), System.Drawing.Image)
		Me.SSCommand1_3.FlatAppearance.BorderSize = 0
		resources.ApplyResources(Me.SSCommand1_3, "SSCommand1_3")
		Me.SSCommand1_3.HoverImage = CType(resources.GetObject("SSCommand1_3.HoverImage"), System.Drawing.Image)
		Me.SSCommand1_3.Name = "SSCommand1_3"
		Me.SSCommand1_3.NormalImage = CType(resources.GetObject("SSCommand1_3.NormalImage"), System.Drawing.Image)
		Me.SSCommand1_3.PressedImage = CType(resources.GetObject("SSCommand1_3.PressedImage"), System.Drawing.Image)
		Me.SSCommand1_3.TabStop = False
		Me.SSCommand1_3.UseVisualStyleBackColor = True
		'
		'Panel1
		'
		Me.Panel1.BackColor = System.Drawing.SystemColors.Control
		resources.ApplyResources(Me.Panel1, "Panel1")
		Me.Panel1.Controls.Add(Me.SSRibbon4_6)
		Me.Panel1.Controls.Add(Me.SSRibbon4_5)
		Me.Panel1.Controls.Add(Me.SSRibbon4_4)
		Me.Panel1.Controls.Add(Me.SSRibbon4_3)
		Me.Panel1.Controls.Add(Me.SSRibbon4_2)
		Me.Panel1.Controls.Add(Me.SSRibbon4_1)
		Me.Panel1.Controls.Add(Me.SSRibbon4_0)
		Me.Panel1.Name = "Panel1"
		'
		'SSRibbon4_6
		'
		resources.ApplyResources(Me.SSRibbon4_6, "SSRibbon4_6")
		Me.SSRibbon4_6.BackColor = System.Drawing.Color.Transparent
		Me.SSRibbon4_6.Cursor = System.Windows.Forms.Cursors.Hand
		Me.SSRibbon4_6.DefaultImage = CType(resources.GetObject("SSRibbon4_6.DefaultImage"), System.Drawing.Image)
		Me.SSRibbon4_6.FlatAppearance.BorderSize = 0
		Me.SSRibbon4_6.Name = "SSRibbon4_6"
		Me.SSRibbon4_6.TabStop = False
		Me.SSRibbon4_6.UseVisualStyleBackColor = False
		'
		'SSRibbon4_5
		'
		Me.SSRibbon4_5.ActiveImage = CType(resources.GetObject("SSRibbon4_5.ActiveImage"), System.Drawing.Image)
		Me.SSRibbon4_5.BackColor = System.Drawing.Color.White
		Me.SSRibbon4_5.Cursor = System.Windows.Forms.Cursors.Hand
		Me.SSRibbon4_5.DefaultImage = CType(resources.GetObject("SSRibbon4_5.DefaultImage"), System.Drawing.Image)
		Me.SSRibbon4_5.DisableImage = CType(resources.GetObject("SSRibbon4_5.DisableImage"), System.Drawing.Image)
		Me.SSRibbon4_5.FlatAppearance.BorderSize = 0
		resources.ApplyResources(Me.SSRibbon4_5, "SSRibbon4_5")
		Me.SSRibbon4_5.HoverImage = CType(resources.GetObject("SSRibbon4_5.HoverImage"), System.Drawing.Image)
		Me.SSRibbon4_5.Name = "SSRibbon4_5"
		Me.SSRibbon4_5.NormalImage = CType(resources.GetObject("SSRibbon4_5.NormalImage"), System.Drawing.Image)
		Me.SSRibbon4_5.PressedImage = CType(resources.GetObject("SSRibbon4_5.PressedImage"), System.Drawing.Image)
		Me.SSRibbon4_5.TabStop = False
		Me.SSRibbon4_5.UseVisualStyleBackColor = True
		'
		'SSRibbon4_4
		'
		Me.SSRibbon4_4.ActiveImage = CType(resources.GetObject("SSRibbon4_4.ActiveImage"), System.Drawing.Image)
		Me.SSRibbon4_4.BackColor = System.Drawing.Color.White
		Me.SSRibbon4_4.Cursor = System.Windows.Forms.Cursors.Hand
		Me.SSRibbon4_4.DefaultImage = CType(resources.GetObject("SSRibbon4_4.DefaultImage"), System.Drawing.Image)
		Me.SSRibbon4_4.DisableImage = CType(resources.GetObject("SSRibbon4_4.DisableImage"), System.Drawing.Image)
		Me.SSRibbon4_4.FlatAppearance.BorderSize = 0
		resources.ApplyResources(Me.SSRibbon4_4, "SSRibbon4_4")
		Me.SSRibbon4_4.HoverImage = CType(resources.GetObject("SSRibbon4_4.HoverImage"), System.Drawing.Image)
		Me.SSRibbon4_4.Name = "SSRibbon4_4"
		Me.SSRibbon4_4.NormalImage = CType(resources.GetObject("SSRibbon4_4.NormalImage"), System.Drawing.Image)
		Me.SSRibbon4_4.PressedImage = CType(resources.GetObject("SSRibbon4_4.PressedImage"), System.Drawing.Image)
		Me.SSRibbon4_4.TabStop = False
		Me.SSRibbon4_4.UseVisualStyleBackColor = True
		'
		'SSRibbon4_3
		'
		Me.SSRibbon4_3.ActiveImage = CType(resources.GetObject("SSRibbon4_3.ActiveImage"), System.Drawing.Image)
		Me.SSRibbon4_3.BackColor = System.Drawing.Color.White
		Me.SSRibbon4_3.Cursor = System.Windows.Forms.Cursors.Hand
		Me.SSRibbon4_3.DefaultImage = CType(resources.GetObject("SSRibbon4_3.DefaultImage"), System.Drawing.Image)
		Me.SSRibbon4_3.DisableImage = CType(resources.GetObject("SSRibbon4_3.DisableImage"), System.Drawing.Image)
		Me.SSRibbon4_3.FlatAppearance.BorderSize = 0
		resources.ApplyResources(Me.SSRibbon4_3, "SSRibbon4_3")
		Me.SSRibbon4_3.HoverImage = CType(resources.GetObject("SSRibbon4_3.HoverImage"), System.Drawing.Image)
		Me.SSRibbon4_3.Name = "SSRibbon4_3"
		Me.SSRibbon4_3.NormalImage = CType(resources.GetObject("SSRibbon4_3.NormalImage"), System.Drawing.Image)
		Me.SSRibbon4_3.PressedImage = CType(resources.GetObject("SSRibbon4_3.PressedImage"), System.Drawing.Image)
		Me.SSRibbon4_3.TabStop = False
		Me.SSRibbon4_3.UseVisualStyleBackColor = True
		'
		'SSRibbon4_2
		'
		Me.SSRibbon4_2.ActiveImage = CType(resources.GetObject("SSRibbon4_2.ActiveImage"), System.Drawing.Image)
		Me.SSRibbon4_2.BackColor = System.Drawing.Color.White
		Me.SSRibbon4_2.Cursor = System.Windows.Forms.Cursors.Hand
		Me.SSRibbon4_2.DefaultImage = CType(resources.GetObject("SSRibbon4_2.DefaultImage"), System.Drawing.Image)
		Me.SSRibbon4_2.DisableImage = CType(resources.GetObject("SSRibbon4_2.DisableImage"), System.Drawing.Image)
		Me.SSRibbon4_2.FlatAppearance.BorderSize = 0
		resources.ApplyResources(Me.SSRibbon4_2, "SSRibbon4_2")
		Me.SSRibbon4_2.HoverImage = CType(resources.GetObject("SSRibbon4_2.HoverImage"), System.Drawing.Image)
		Me.SSRibbon4_2.Name = "SSRibbon4_2"
		Me.SSRibbon4_2.NormalImage = CType(resources.GetObject("SSRibbon4_2.NormalImage"), System.Drawing.Image)
		Me.SSRibbon4_2.PressedImage = CType(resources.GetObject("SSRibbon4_2.PressedImage"), System.Drawing.Image)
		Me.SSRibbon4_2.TabStop = False
		Me.SSRibbon4_2.UseVisualStyleBackColor = True
		'
		'SSRibbon4_1
		'
		Me.SSRibbon4_1.ActiveImage = CType(resources.GetObject("SSRibbon4_1.ActiveImage"), System.Drawing.Image)
		Me.SSRibbon4_1.BackColor = System.Drawing.Color.White
		Me.SSRibbon4_1.Cursor = System.Windows.Forms.Cursors.Hand
		Me.SSRibbon4_1.DefaultImage = CType(resources.GetObject("SSRibbon4_1.DefaultImage"), System.Drawing.Image)
		Me.SSRibbon4_1.DisableImage = CType(resources.GetObject("SSRibbon4_1.DisableImage"), System.Drawing.Image)
		Me.SSRibbon4_1.FlatAppearance.BorderSize = 0
		resources.ApplyResources(Me.SSRibbon4_1, "SSRibbon4_1")
		Me.SSRibbon4_1.HoverImage = CType(resources.GetObject("SSRibbon4_1.HoverImage"), System.Drawing.Image)
		Me.SSRibbon4_1.Name = "SSRibbon4_1"
		Me.SSRibbon4_1.NormalImage = CType(resources.GetObject("SSRibbon4_1.NormalImage"), System.Drawing.Image)
		Me.SSRibbon4_1.PressedImage = CType(resources.GetObject("SSRibbon4_1.PressedImage"), System.Drawing.Image)
		Me.SSRibbon4_1.TabStop = False
		Me.SSRibbon4_1.UseVisualStyleBackColor = False
		'
		'SSRibbon4_0
		'
		resources.ApplyResources(Me.SSRibbon4_0, "SSRibbon4_0")
		Me.SSRibbon4_0.BackColor = System.Drawing.Color.Transparent
		Me.SSRibbon4_0.Cursor = System.Windows.Forms.Cursors.Hand
		Me.SSRibbon4_0.DefaultImage = CType(resources.GetObject("SSRibbon4_0.DefaultImage"), System.Drawing.Image)
		Me.SSRibbon4_0.FlatAppearance.BorderSize = 0
		Me.SSRibbon4_0.Name = "SSRibbon4_0"
		Me.SSRibbon4_0.TabStop = False
		Me.SSRibbon4_0.UseVisualStyleBackColor = False
		'
		'SSPanel3_2
		'
		Me.SSPanel3_2.BackColor = System.Drawing.Color.White
		Me.SSPanel3_2.Controls.Add(Me.vaSpread1_1)
		Me.SSPanel3_2.Controls.Add(Me.SSRibbon6_5)
		Me.SSPanel3_2.Controls.Add(Me.SSRibbon6_4)
		Me.SSPanel3_2.Controls.Add(Me.SSRibbon6_3)
		Me.SSPanel3_2.Controls.Add(Me.SSRibbon5_5)
		Me.SSPanel3_2.Controls.Add(Me.SSRibbon5_4)
		Me.SSPanel3_2.Controls.Add(Me.SSRibbon6_1)
		Me.SSPanel3_2.Controls.Add(Me.SSRibbon6_0)
		Me.SSPanel3_2.Controls.Add(Me.SSRibbon5_3)
		Me.SSPanel3_2.Controls.Add(Me.SSRibbon5_2)
		Me.SSPanel3_2.Controls.Add(Me.SSRibbon5_1)
		Me.SSPanel3_2.Controls.Add(Me.SSRibbon5_0)
		Me.SSPanel3_2.Controls.Add(Me.SSCommand1_2)
		Me.SSPanel3_2.Controls.Add(Me.SSRibbon6_2)
		Me.SSPanel3_2.Controls.Add(Me.vaSpread1_0)
		Me.SSPanel3_2.Controls.Add(Me.vaSpread1_5)
		Me.SSPanel3_2.Controls.Add(Me.vaSpread1_4)
		Me.SSPanel3_2.Controls.Add(Me.vaSpread1_3)
		Me.SSPanel3_2.Controls.Add(Me.vaSpread1_2)
		Me.SSPanel3_2.Controls.Add(Me.vaSpread1_6)
		resources.ApplyResources(Me.SSPanel3_2, "SSPanel3_2")
		Me.SSPanel3_2.Name = "SSPanel3_2"
		'
		'vaSpread1_1
		'
		resources.ApplyResources(Me.vaSpread1_1, "vaSpread1_1")
		Me.vaSpread1_1.BackColor = System.Drawing.SystemColors.ActiveCaptionText
		Me.vaSpread1_1.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
		Me.vaSpread1_1.Name = "vaSpread1_1"
		Me.vaSpread1_1.SelectionBlockOptions = FarPoint.Win.Spread.SelectionBlockOptions.Cells
		Me.vaSpread1_1.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.vaSpread1_1_Sheet1})
		Me.vaSpread1_1.SetViewportLeftColumn(0, 0, 3)
		Me.vaSpread1_1.SetActiveViewport(0, 0, -1)
		'
		'vaSpread1_1_Sheet1
		'
		Me.vaSpread1_1_Sheet1.Reset()
		Me.vaSpread1_1_Sheet1.SheetName = "Sheet1"
		'Formulas and custom names must be loaded with R1C1 reference style
		Me.vaSpread1_1_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.R1C1
		Me.vaSpread1_1_Sheet1.ColumnCount = 3
		Me.vaSpread1_1_Sheet1.RowCount = 6
		Me.vaSpread1_1_Sheet1.Cells.Get(0, 2).Value = False
		Me.vaSpread1_1_Sheet1.ColumnHeader.Cells.Get(0, 0).Value = "コード"
		Me.vaSpread1_1_Sheet1.ColumnHeader.Cells.Get(0, 1).Value = "名称"
		Me.vaSpread1_1_Sheet1.ColumnHeader.Cells.Get(0, 2).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
		Me.vaSpread1_1_Sheet1.ColumnHeader.Cells.Get(0, 2).Value = "使用マスタ"
		Me.vaSpread1_1_Sheet1.ColumnHeader.Cells.Get(0, 2).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
		Me.vaSpread1_1_Sheet1.ColumnHeader.Cells.Get(0, 2).VisualStyles = FarPoint.Win.VisualStyles.Off
		Me.vaSpread1_1_Sheet1.ColumnHeader.Rows.Get(0).Height = 30.0!
		Tpe100.DecimalPlaces = 0
		Tpe100.MaximumValue = 9999.0R
		Tpe100.MinimumValue = 0R
		Me.vaSpread1_1_Sheet1.Columns.Get(0).CellType = Tpe100
		Me.vaSpread1_1_Sheet1.Columns.Get(0).Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.vaSpread1_1_Sheet1.Columns.Get(0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
		Me.vaSpread1_1_Sheet1.Columns.Get(0).Label = "コード"
		Me.vaSpread1_1_Sheet1.Columns.Get(0).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
		Me.vaSpread1_1_Sheet1.Columns.Get(0).Width = 186.0!
		Tpe101.MaxLength = 10
		Me.vaSpread1_1_Sheet1.Columns.Get(1).CellType = Tpe101
		Me.vaSpread1_1_Sheet1.Columns.Get(1).Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.vaSpread1_1_Sheet1.Columns.Get(1).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
		Me.vaSpread1_1_Sheet1.Columns.Get(1).Label = "名称"
		Me.vaSpread1_1_Sheet1.Columns.Get(1).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
		Me.vaSpread1_1_Sheet1.Columns.Get(1).Width = 186.0!
		Tpe102.BackgroundImage = New FarPoint.Win.Picture(Nothing, FarPoint.Win.RenderStyle.Normal, System.Drawing.Color.Empty, 0, FarPoint.Win.HorizontalAlignment.Center, FarPoint.Win.VerticalAlignment.Center)
		Me.vaSpread1_1_Sheet1.Columns.Get(2).CellType = Tpe102
		Me.vaSpread1_1_Sheet1.Columns.Get(2).Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.vaSpread1_1_Sheet1.Columns.Get(2).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
		Me.vaSpread1_1_Sheet1.Columns.Get(2).Label = "使用マスタ"
		Me.vaSpread1_1_Sheet1.Columns.Get(2).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
		Me.vaSpread1_1_Sheet1.Columns.Get(2).Width = 186.0!
		Me.vaSpread1_1_Sheet1.FrozenColumnCount = 3
		Me.vaSpread1_1_Sheet1.GrayAreaBackColor = System.Drawing.Color.White
		NoPrinterPrintInfo1.Bounds = New System.Drawing.Rectangle(0, 0, 816, 11)
		NoPrinterPrintInfo1.HardMarginX = 0!
		NoPrinterPrintInfo1.HardMarginY = 0!
		NoPrinterPrintInfo1.SupportColor = True
		Me.vaSpread1_1_Sheet1.PrintInfo.NoPrinterSetting = NoPrinterPrintInfo1
		Me.vaSpread1_1_Sheet1.PrintInfo.ZoomFactor = 1.0!
		Me.vaSpread1_1_Sheet1.RowHeader.Columns.Default.Resizable = True
		Me.vaSpread1_1_Sheet1.RowHeader.Visible = False
		Me.vaSpread1_1_Sheet1.Rows.Get(0).Height = 32.0!
		Me.vaSpread1_1_Sheet1.Rows.Get(1).Height = 32.0!
		Me.vaSpread1_1_Sheet1.Rows.Get(2).Height = 32.0!
		Me.vaSpread1_1_Sheet1.Rows.Get(3).Height = 32.0!
		Me.vaSpread1_1_Sheet1.Rows.Get(4).Height = 32.0!
		Me.vaSpread1_1_Sheet1.Rows.Get(5).Height = 32.0!
		'
		'SSRibbon6_5
		'
		Me.SSRibbon6_5.ActiveImage = CType(resources.GetObject("SSRibbon6_5.ActiveImage"), System.Drawing.Image)
		Me.SSRibbon6_5.DefaultImage = CType(resources.GetObject("SSRibbon6_5.DefaultImage"), System.Drawing.Image)
		Me.SSRibbon6_5.DisableImage = CType(resources.GetObject("SSRibbon6_5.DisableImage"), System.Drawing.Image)
		Me.SSRibbon6_5.FlatAppearance.BorderSize = 0
		resources.ApplyResources(Me.SSRibbon6_5, "SSRibbon6_5")
		Me.SSRibbon6_5.HoverImage = CType(resources.GetObject("SSRibbon6_5.HoverImage"), System.Drawing.Image)
		Me.SSRibbon6_5.Name = "SSRibbon6_5"
		Me.SSRibbon6_5.NormalImage = CType(resources.GetObject("SSRibbon6_5.NormalImage"), System.Drawing.Image)
		Me.SSRibbon6_5.PressedImage = CType(resources.GetObject("SSRibbon6_5.PressedImage"), System.Drawing.Image)
		Me.SSRibbon6_5.TabStop = False
		Me.SSRibbon6_5.UseVisualStyleBackColor = True
		'
		'SSRibbon6_4
		'
		Me.SSRibbon6_4.ActiveImage = CType(resources.GetObject("SSRibbon6_4.ActiveImage"), System.Drawing.Image)
		Me.SSRibbon6_4.DefaultImage = CType(resources.GetObject("SSRibbon6_4.DefaultImage"), System.Drawing.Image)
		Me.SSRibbon6_4.DisableImage = CType(resources.GetObject("SSRibbon6_4.DisableImage"), System.Drawing.Image)
		Me.SSRibbon6_4.FlatAppearance.BorderSize = 0
		resources.ApplyResources(Me.SSRibbon6_4, "SSRibbon6_4")
		Me.SSRibbon6_4.HoverImage = CType(resources.GetObject("SSRibbon6_4.HoverImage"), System.Drawing.Image)
		Me.SSRibbon6_4.Name = "SSRibbon6_4"
		Me.SSRibbon6_4.NormalImage = CType(resources.GetObject("SSRibbon6_4.NormalImage"), System.Drawing.Image)
		Me.SSRibbon6_4.PressedImage = CType(resources.GetObject("SSRibbon6_4.PressedImage"), System.Drawing.Image)
		Me.SSRibbon6_4.TabStop = False
		Me.SSRibbon6_4.UseVisualStyleBackColor = True
		'
		'SSRibbon6_3
		'
		Me.SSRibbon6_3.ActiveImage = CType(resources.GetObject("SSRibbon6_3.ActiveImage"), System.Drawing.Image)
		Me.SSRibbon6_3.DefaultImage = CType(resources.GetObject("SSRibbon6_3.DefaultImage"), System.Drawing.Image)
		Me.SSRibbon6_3.DisableImage = CType(resources.GetObject("SSRibbon6_3.DisableImage"), System.Drawing.Image)
		Me.SSRibbon6_3.FlatAppearance.BorderSize = 0
		resources.ApplyResources(Me.SSRibbon6_3, "SSRibbon6_3")
		Me.SSRibbon6_3.HoverImage = CType(resources.GetObject("SSRibbon6_3.HoverImage"), System.Drawing.Image)
		Me.SSRibbon6_3.Name = "SSRibbon6_3"
		Me.SSRibbon6_3.NormalImage = CType(resources.GetObject("SSRibbon6_3.NormalImage"), System.Drawing.Image)
		Me.SSRibbon6_3.PressedImage = CType(resources.GetObject("SSRibbon6_3.PressedImage"), System.Drawing.Image)
		Me.SSRibbon6_3.TabStop = False
		Me.SSRibbon6_3.UseVisualStyleBackColor = True
		'
		'SSRibbon5_5
		'
		Me.SSRibbon5_5.DefaultImage = CType(resources.GetObject("SSRibbon5_5.DefaultImage"), System.Drawing.Image)
		Me.SSRibbon5_5.FlatAppearance.BorderSize = 0
		resources.ApplyResources(Me.SSRibbon5_5, "SSRibbon5_5")
		Me.SSRibbon5_5.HoverImage = CType(resources.GetObject("SSRibbon5_5.HoverImage"), System.Drawing.Image)
		Me.SSRibbon5_5.Name = "SSRibbon5_5"
		Me.SSRibbon5_5.NormalImage = CType(resources.GetObject("SSRibbon5_5.NormalImage"), System.Drawing.Image)
		Me.SSRibbon5_5.PressedImage = CType(resources.GetObject("SSRibbon5_5.PressedImage"), System.Drawing.Image)
		Me.SSRibbon5_5.TabStop = False
		Me.SSRibbon5_5.UseVisualStyleBackColor = True
		'
		'SSRibbon5_4
		'
		Me.SSRibbon5_4.DefaultImage = CType(resources.GetObject("SSRibbon5_4.DefaultImage"), System.Drawing.Image)
		Me.SSRibbon5_4.FlatAppearance.BorderSize = 0
		resources.ApplyResources(Me.SSRibbon5_4, "SSRibbon5_4")
		Me.SSRibbon5_4.HoverImage = CType(resources.GetObject("SSRibbon5_4.HoverImage"), System.Drawing.Image)
		Me.SSRibbon5_4.Name = "SSRibbon5_4"
		Me.SSRibbon5_4.NormalImage = CType(resources.GetObject("SSRibbon5_4.NormalImage"), System.Drawing.Image)
		Me.SSRibbon5_4.PressedImage = CType(resources.GetObject("SSRibbon5_4.PressedImage"), System.Drawing.Image)
		Me.SSRibbon5_4.TabStop = False
		Me.SSRibbon5_4.UseVisualStyleBackColor = True
		'
		'SSRibbon6_1
		'
		Me.SSRibbon6_1.ActiveImage = CType(resources.GetObject("SSRibbon6_1.ActiveImage"), System.Drawing.Image)
		Me.SSRibbon6_1.DefaultImage = CType(resources.GetObject("SSRibbon6_1.DefaultImage"), System.Drawing.Image)
		Me.SSRibbon6_1.DisableImage = CType(resources.GetObject("SSRibbon6_1.DisableImage"), System.Drawing.Image)
		Me.SSRibbon6_1.FlatAppearance.BorderSize = 0
		resources.ApplyResources(Me.SSRibbon6_1, "SSRibbon6_1")
		Me.SSRibbon6_1.HoverImage = CType(resources.GetObject("SSRibbon6_1.HoverImage"), System.Drawing.Image)
		Me.SSRibbon6_1.Name = "SSRibbon6_1"
		Me.SSRibbon6_1.NormalImage = CType(resources.GetObject("SSRibbon6_1.NormalImage"), System.Drawing.Image)
		Me.SSRibbon6_1.PressedImage = CType(resources.GetObject("SSRibbon6_1.PressedImage"), System.Drawing.Image)
		Me.SSRibbon6_1.TabStop = False
		Me.SSRibbon6_1.UseVisualStyleBackColor = True
		'
		'SSRibbon6_0
		'
		Me.SSRibbon6_0.ActiveImage = CType(resources.GetObject("SSRibbon6_0.ActiveImage"), System.Drawing.Image)
		Me.SSRibbon6_0.DefaultImage = CType(resources.GetObject("SSRibbon6_0.DefaultImage"), System.Drawing.Image)
		Me.SSRibbon6_0.DisableImage = CType(resources.GetObject("SSRibbon6_0.DisableImage"), System.Drawing.Image)
		Me.SSRibbon6_0.FlatAppearance.BorderSize = 0
		resources.ApplyResources(Me.SSRibbon6_0, "SSRibbon6_0")
		Me.SSRibbon6_0.HoverImage = CType(resources.GetObject("SSRibbon6_0.HoverImage"), System.Drawing.Image)
		Me.SSRibbon6_0.Name = "SSRibbon6_0"
		Me.SSRibbon6_0.NormalImage = CType(resources.GetObject("SSRibbon6_0.NormalImage"), System.Drawing.Image)
		Me.SSRibbon6_0.PressedImage = CType(resources.GetObject("SSRibbon6_0.PressedImage"), System.Drawing.Image)
		Me.SSRibbon6_0.TabStop = False
		Me.SSRibbon6_0.UseVisualStyleBackColor = True
		'
		'SSRibbon5_3
		'
		Me.SSRibbon5_3.DefaultImage = CType(resources.GetObject("SSRibbon5_3.DefaultImage"), System.Drawing.Image)
		Me.SSRibbon5_3.FlatAppearance.BorderSize = 0
		resources.ApplyResources(Me.SSRibbon5_3, "SSRibbon5_3")
		Me.SSRibbon5_3.HoverImage = CType(resources.GetObject("SSRibbon5_3.HoverImage"), System.Drawing.Image)
		Me.SSRibbon5_3.Name = "SSRibbon5_3"
		Me.SSRibbon5_3.NormalImage = CType(resources.GetObject("SSRibbon5_3.NormalImage"), System.Drawing.Image)
		Me.SSRibbon5_3.PressedImage = CType(resources.GetObject("SSRibbon5_3.PressedImage"), System.Drawing.Image)
		Me.SSRibbon5_3.TabStop = False
		Me.SSRibbon5_3.UseVisualStyleBackColor = True
		'
		'SSRibbon5_2
		'
		Me.SSRibbon5_2.DefaultImage = CType(resources.GetObject("SSRibbon5_2.DefaultImage"), System.Drawing.Image)
		Me.SSRibbon5_2.FlatAppearance.BorderSize = 0
		resources.ApplyResources(Me.SSRibbon5_2, "SSRibbon5_2")
		Me.SSRibbon5_2.HoverImage = CType(resources.GetObject("SSRibbon5_2.HoverImage"), System.Drawing.Image)
		Me.SSRibbon5_2.Name = "SSRibbon5_2"
		Me.SSRibbon5_2.NormalImage = CType(resources.GetObject("SSRibbon5_2.NormalImage"), System.Drawing.Image)
		Me.SSRibbon5_2.PressedImage = CType(resources.GetObject("SSRibbon5_2.PressedImage"), System.Drawing.Image)
		Me.SSRibbon5_2.TabStop = False
		Me.SSRibbon5_2.UseVisualStyleBackColor = True
		'
		'SSRibbon5_1
		'
		Me.SSRibbon5_1.DefaultImage = CType(resources.GetObject("SSRibbon5_1.DefaultImage"), System.Drawing.Image)
		Me.SSRibbon5_1.FlatAppearance.BorderSize = 0
		resources.ApplyResources(Me.SSRibbon5_1, "SSRibbon5_1")
		Me.SSRibbon5_1.HoverImage = CType(resources.GetObject("SSRibbon5_1.HoverImage"), System.Drawing.Image)
		Me.SSRibbon5_1.Name = "SSRibbon5_1"
		Me.SSRibbon5_1.NormalImage = CType(resources.GetObject("SSRibbon5_1.NormalImage"), System.Drawing.Image)
		Me.SSRibbon5_1.PressedImage = CType(resources.GetObject("SSRibbon5_1.PressedImage"), System.Drawing.Image)
		Me.SSRibbon5_1.TabStop = False
		Me.SSRibbon5_1.UseVisualStyleBackColor = True
		'
		'SSRibbon5_0
		'
		Me.SSRibbon5_0.DefaultImage = CType(resources.GetObject("SSRibbon5_0.DefaultImage"), System.Drawing.Image)
		Me.SSRibbon5_0.FlatAppearance.BorderSize = 0
		resources.ApplyResources(Me.SSRibbon5_0, "SSRibbon5_0")
		Me.SSRibbon5_0.HoverImage = CType(resources.GetObject("SSRibbon5_0.HoverImage"), System.Drawing.Image)
		Me.SSRibbon5_0.Name = "SSRibbon5_0"
		Me.SSRibbon5_0.NormalImage = CType(resources.GetObject("SSRibbon5_0.NormalImage"), System.Drawing.Image)
		Me.SSRibbon5_0.PressedImage = CType(resources.GetObject("SSRibbon5_0.PressedImage"), System.Drawing.Image)
		Me.SSRibbon5_0.TabStop = False
		Me.SSRibbon5_0.UseVisualStyleBackColor = True
		'
		'SSCommand1_2
		'
		Me.SSCommand1_2.ActiveImage = CType(resources.GetObject("SSCommand1_2.ActiveImage"), System.Drawing.Image)
		Me.SSCommand1_2.DefaultImage = CType(resources.GetObject("SSCommand1_2.DefaultImage"), System.Drawing.Image)
		Me.SSCommand1_2.DisableImage = CType(resources.GetObject("SSCommand1_2.DisableImage"), System.Drawing.Image)
		Me.SSCommand1_2.FlatAppearance.BorderSize = 0
		resources.ApplyResources(Me.SSCommand1_2, "SSCommand1_2")
		Me.SSCommand1_2.HoverImage = CType(resources.GetObject("SSCommand1_2.HoverImage"), System.Drawing.Image)
		Me.SSCommand1_2.Name = "SSCommand1_2"
		Me.SSCommand1_2.NormalImage = CType(resources.GetObject("SSCommand1_2.NormalImage"), System.Drawing.Image)
		Me.SSCommand1_2.PressedImage = CType(resources.GetObject("SSCommand1_2.PressedImage"), System.Drawing.Image)
		Me.SSCommand1_2.TabStop = False
		Me.SSCommand1_2.UseVisualStyleBackColor = True
		'
		'SSRibbon6_2
		'
		Me.SSRibbon6_2.ActiveImage = CType(resources.GetObject("SSRibbon6_2.ActiveImage"), System.Drawing.Image)
		Me.SSRibbon6_2.DefaultImage = CType(resources.GetObject("SSRibbon6_2.DefaultImage"), System.Drawing.Image)
		Me.SSRibbon6_2.DisableImage = CType(resources.GetObject("SSRibbon6_2.DisableImage"), System.Drawing.Image)
		Me.SSRibbon6_2.FlatAppearance.BorderSize = 0
		Me.SSRibbon6_2.HoverImage = CType(resources.GetObject("SSRibbon6_2.HoverImage"), System.Drawing.Image)
		resources.ApplyResources(Me.SSRibbon6_2, "SSRibbon6_2")
		Me.SSRibbon6_2.Name = "SSRibbon6_2"
		Me.SSRibbon6_2.NormalImage = CType(resources.GetObject("SSRibbon6_2.NormalImage"), System.Drawing.Image)
		Me.SSRibbon6_2.PressedImage = CType(resources.GetObject("SSRibbon6_2.PressedImage"), System.Drawing.Image)
		Me.SSRibbon6_2.TabStop = False
		Me.SSRibbon6_2.UseVisualStyleBackColor = True
		'
		'vaSpread1_0
		'
		resources.ApplyResources(Me.vaSpread1_0, "vaSpread1_0")
		Me.vaSpread1_0.BackColor = System.Drawing.SystemColors.ActiveCaptionText
		Me.vaSpread1_0.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
		Me.vaSpread1_0.Name = "vaSpread1_0"
		Me.vaSpread1_0.SelectionBlockOptions = FarPoint.Win.Spread.SelectionBlockOptions.Cells
		Me.vaSpread1_0.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.vaSpread1_0_Sheet1})
		Me.vaSpread1_0.SetViewportLeftColumn(0, 0, 3)
		Me.vaSpread1_0.SetActiveViewport(0, 0, -1)
		'
		'vaSpread1_0_Sheet1
		'
		Me.vaSpread1_0_Sheet1.Reset()
		Me.vaSpread1_0_Sheet1.SheetName = "Sheet1"
		'Formulas and custom names must be loaded with R1C1 reference style
		Me.vaSpread1_0_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.R1C1
		Me.vaSpread1_0_Sheet1.ColumnCount = 3
		Me.vaSpread1_0_Sheet1.RowCount = 6
		Me.vaSpread1_0_Sheet1.Cells.Get(0, 2).Value = False
		Me.vaSpread1_0_Sheet1.ColumnHeader.Cells.Get(0, 0).Value = "コード"
		Me.vaSpread1_0_Sheet1.ColumnHeader.Cells.Get(0, 1).Value = "名称"
		Me.vaSpread1_0_Sheet1.ColumnHeader.Cells.Get(0, 2).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
		Me.vaSpread1_0_Sheet1.ColumnHeader.Cells.Get(0, 2).Value = "使用マスタ"
		Me.vaSpread1_0_Sheet1.ColumnHeader.Cells.Get(0, 2).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
		Me.vaSpread1_0_Sheet1.ColumnHeader.Cells.Get(0, 2).VisualStyles = FarPoint.Win.VisualStyles.Off
		Me.vaSpread1_0_Sheet1.ColumnHeader.Rows.Get(0).Height = 30.0!
		Tpe110.DecimalPlaces = 0
		Tpe110.MaximumValue = 9999.0R
		Tpe110.MinimumValue = 0R
		Me.vaSpread1_0_Sheet1.Columns.Get(0).CellType = Tpe110
		Me.vaSpread1_0_Sheet1.Columns.Get(0).Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.vaSpread1_0_Sheet1.Columns.Get(0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
		Me.vaSpread1_0_Sheet1.Columns.Get(0).Label = "コード"
		Me.vaSpread1_0_Sheet1.Columns.Get(0).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
		Me.vaSpread1_0_Sheet1.Columns.Get(0).VisualStyles = FarPoint.Win.VisualStyles.Off
		Me.vaSpread1_0_Sheet1.Columns.Get(0).Width = 186.0!
		Tpe111.MaxLength = 5
		Me.vaSpread1_0_Sheet1.Columns.Get(1).CellType = Tpe111
		Me.vaSpread1_0_Sheet1.Columns.Get(1).Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.vaSpread1_0_Sheet1.Columns.Get(1).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
		Me.vaSpread1_0_Sheet1.Columns.Get(1).Label = "名称"
		Me.vaSpread1_0_Sheet1.Columns.Get(1).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
		Me.vaSpread1_0_Sheet1.Columns.Get(1).Width = 186.0!
		Tpe112.BackgroundImage = New FarPoint.Win.Picture(Nothing, FarPoint.Win.RenderStyle.Normal, System.Drawing.Color.Empty, 0, FarPoint.Win.HorizontalAlignment.Center, FarPoint.Win.VerticalAlignment.Center)
		Me.vaSpread1_0_Sheet1.Columns.Get(2).CellType = Tpe112
		Me.vaSpread1_0_Sheet1.Columns.Get(2).Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold)
		Me.vaSpread1_0_Sheet1.Columns.Get(2).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
		Me.vaSpread1_0_Sheet1.Columns.Get(2).Label = "使用マスタ"
		Me.vaSpread1_0_Sheet1.Columns.Get(2).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
		Me.vaSpread1_0_Sheet1.Columns.Get(2).Width = 186.0!
		Me.vaSpread1_0_Sheet1.DefaultStyle.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.vaSpread1_0_Sheet1.DefaultStyle.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.General
		Me.vaSpread1_0_Sheet1.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
		Me.vaSpread1_0_Sheet1.DefaultStyle.Parent = "DataAreaDefault"
		Me.vaSpread1_0_Sheet1.DefaultStyle.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.General
		Me.vaSpread1_0_Sheet1.FrozenColumnCount = 3
		Me.vaSpread1_0_Sheet1.GrayAreaBackColor = System.Drawing.Color.White
		NoPrinterPrintInfo2.Bounds = New System.Drawing.Rectangle(0, 0, 816, 11)
		NoPrinterPrintInfo2.HardMarginX = 0!
		NoPrinterPrintInfo2.HardMarginY = 0!
		NoPrinterPrintInfo2.SupportColor = True
		Me.vaSpread1_0_Sheet1.PrintInfo.NoPrinterSetting = NoPrinterPrintInfo2
		Me.vaSpread1_0_Sheet1.PrintInfo.ZoomFactor = 1.0!
		Me.vaSpread1_0_Sheet1.RowHeader.Columns.Default.Resizable = True
		Me.vaSpread1_0_Sheet1.RowHeader.Visible = False
		Me.vaSpread1_0_Sheet1.Rows.Get(0).Height = 32.0!
		Me.vaSpread1_0_Sheet1.Rows.Get(1).Height = 32.0!
		Me.vaSpread1_0_Sheet1.Rows.Get(2).Height = 32.0!
		Me.vaSpread1_0_Sheet1.Rows.Get(3).Height = 32.0!
		Me.vaSpread1_0_Sheet1.Rows.Get(4).Height = 32.0!
		Me.vaSpread1_0_Sheet1.Rows.Get(5).Height = 32.0!
		'
		'vaSpread1_5
		'
		resources.ApplyResources(Me.vaSpread1_5, "vaSpread1_5")
		Me.vaSpread1_5.BackColor = System.Drawing.SystemColors.ActiveCaptionText
		Me.vaSpread1_5.CellNoteIndicatorVisible = False
		Me.vaSpread1_5.EditModeReplace = True
		Me.vaSpread1_5.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
		Me.vaSpread1_5.Name = "vaSpread1_5"
		Me.vaSpread1_5.ScrollBarTrackPolicy = FarPoint.Win.Spread.ScrollBarTrackPolicy.Vertical
		Me.vaSpread1_5.SelectionBlockOptions = FarPoint.Win.Spread.SelectionBlockOptions.Cells
		Me.vaSpread1_5.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.vaSpread1_5_Sheet1})
		Me.vaSpread1_5.SetViewportLeftColumn(0, 0, 3)
		Me.vaSpread1_5.SetActiveViewport(0, 0, -1)
		'
		'vaSpread1_5_Sheet1
		'
		Me.vaSpread1_5_Sheet1.Reset()
		Me.vaSpread1_5_Sheet1.SheetName = "Sheet1"
		'Formulas and custom names must be loaded with R1C1 reference style
		Me.vaSpread1_5_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.R1C1
		Me.vaSpread1_5_Sheet1.ColumnCount = 3
		Me.vaSpread1_5_Sheet1.RowCount = 6
		Me.vaSpread1_5_Sheet1.Cells.Get(0, 2).Value = False
		Me.vaSpread1_5_Sheet1.ColumnHeader.Cells.Get(0, 0).Value = "コード"
		Me.vaSpread1_5_Sheet1.ColumnHeader.Cells.Get(0, 1).Value = "名称"
		Me.vaSpread1_5_Sheet1.ColumnHeader.Cells.Get(0, 2).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
		Me.vaSpread1_5_Sheet1.ColumnHeader.Cells.Get(0, 2).Value = "使用マスタ"
		Me.vaSpread1_5_Sheet1.ColumnHeader.Cells.Get(0, 2).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
		Me.vaSpread1_5_Sheet1.ColumnHeader.Cells.Get(0, 2).VisualStyles = FarPoint.Win.VisualStyles.Off
		Me.vaSpread1_5_Sheet1.ColumnHeader.Rows.Get(0).Height = 30.0!
		Tpe120.CharacterSet = FarPoint.Win.Spread.CellType.CharacterSet.Numeric
		Tpe120.MaxLength = 14
		Me.vaSpread1_5_Sheet1.Columns.Get(0).CellType = Tpe120
		Me.vaSpread1_5_Sheet1.Columns.Get(0).Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold)
		Me.vaSpread1_5_Sheet1.Columns.Get(0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
		Me.vaSpread1_5_Sheet1.Columns.Get(0).Label = "コード"
		Me.vaSpread1_5_Sheet1.Columns.Get(0).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
		Me.vaSpread1_5_Sheet1.Columns.Get(0).Width = 186.0!
		Tpe121.MaxLength = 20
		Me.vaSpread1_5_Sheet1.Columns.Get(1).CellType = Tpe121
		Me.vaSpread1_5_Sheet1.Columns.Get(1).Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold)
		Me.vaSpread1_5_Sheet1.Columns.Get(1).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
		Me.vaSpread1_5_Sheet1.Columns.Get(1).Label = "名称"
		Me.vaSpread1_5_Sheet1.Columns.Get(1).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
		Me.vaSpread1_5_Sheet1.Columns.Get(1).Width = 186.0!
		Tpe122.BackgroundImage = New FarPoint.Win.Picture(Nothing, FarPoint.Win.RenderStyle.Normal, System.Drawing.Color.Empty, 0, FarPoint.Win.HorizontalAlignment.Center, FarPoint.Win.VerticalAlignment.Center)
		Me.vaSpread1_5_Sheet1.Columns.Get(2).CellType = Tpe122
		Me.vaSpread1_5_Sheet1.Columns.Get(2).Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold)
		Me.vaSpread1_5_Sheet1.Columns.Get(2).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
		Me.vaSpread1_5_Sheet1.Columns.Get(2).Label = "使用マスタ"
		Me.vaSpread1_5_Sheet1.Columns.Get(2).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
		Me.vaSpread1_5_Sheet1.Columns.Get(2).Width = 186.0!
		Me.vaSpread1_5_Sheet1.FrozenColumnCount = 3
		Me.vaSpread1_5_Sheet1.GrayAreaBackColor = System.Drawing.Color.White
		Me.vaSpread1_5_Sheet1.GroupBarBackColor = System.Drawing.Color.White
		Me.vaSpread1_5_Sheet1.GroupBarInfo.BackColor = System.Drawing.Color.White
		NoPrinterPrintInfo3.Bounds = New System.Drawing.Rectangle(0, 0, 816, 11)
		NoPrinterPrintInfo3.HardMarginX = 0!
		NoPrinterPrintInfo3.HardMarginY = 0!
		NoPrinterPrintInfo3.SupportColor = True
		Me.vaSpread1_5_Sheet1.PrintInfo.NoPrinterSetting = NoPrinterPrintInfo3
		Me.vaSpread1_5_Sheet1.PrintInfo.ZoomFactor = 1.0!
		Me.vaSpread1_5_Sheet1.RowHeader.Columns.Default.Resizable = True
		Me.vaSpread1_5_Sheet1.RowHeader.Visible = False
		Me.vaSpread1_5_Sheet1.Rows.Get(0).Height = 32.0!
		Me.vaSpread1_5_Sheet1.Rows.Get(1).Height = 32.0!
		Me.vaSpread1_5_Sheet1.Rows.Get(2).Height = 32.0!
		Me.vaSpread1_5_Sheet1.Rows.Get(3).Height = 32.0!
		Me.vaSpread1_5_Sheet1.Rows.Get(4).Height = 32.0!
		Me.vaSpread1_5_Sheet1.Rows.Get(5).Height = 32.0!
		'
		'vaSpread1_4
		'
		resources.ApplyResources(Me.vaSpread1_4, "vaSpread1_4")
		Me.vaSpread1_4.BackColor = System.Drawing.SystemColors.ActiveCaptionText
		Me.vaSpread1_4.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
		Me.vaSpread1_4.Name = "vaSpread1_4"
		Me.vaSpread1_4.SelectionBlockOptions = FarPoint.Win.Spread.SelectionBlockOptions.Cells
		Me.vaSpread1_4.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.vaSpread1_4_Sheet1})
		Me.vaSpread1_4.SetViewportLeftColumn(0, 0, 3)
		Me.vaSpread1_4.SetActiveViewport(0, 0, -1)
		'
		'vaSpread1_4_Sheet1
		'
		Me.vaSpread1_4_Sheet1.Reset()
		Me.vaSpread1_4_Sheet1.SheetName = "Sheet1"
		'Formulas and custom names must be loaded with R1C1 reference style
		Me.vaSpread1_4_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.R1C1
		Me.vaSpread1_4_Sheet1.ColumnCount = 3
		Me.vaSpread1_4_Sheet1.RowCount = 6
		Me.vaSpread1_4_Sheet1.Cells.Get(0, 2).Value = False
		Me.vaSpread1_4_Sheet1.ColumnHeader.Cells.Get(0, 0).Value = "コード"
		Me.vaSpread1_4_Sheet1.ColumnHeader.Cells.Get(0, 1).Value = "名称"
		Me.vaSpread1_4_Sheet1.ColumnHeader.Cells.Get(0, 2).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
		Me.vaSpread1_4_Sheet1.ColumnHeader.Cells.Get(0, 2).Value = "使用マスタ"
		Me.vaSpread1_4_Sheet1.ColumnHeader.Cells.Get(0, 2).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
		Me.vaSpread1_4_Sheet1.ColumnHeader.Cells.Get(0, 2).VisualStyles = FarPoint.Win.VisualStyles.Off
		Me.vaSpread1_4_Sheet1.ColumnHeader.Rows.Get(0).Height = 30.0!
		Tpe130.DecimalPlaces = 0
		Tpe130.MaximumValue = 999999999.0R
		Tpe130.MinimumValue = 0R
		Me.vaSpread1_4_Sheet1.Columns.Get(0).CellType = Tpe130
		Me.vaSpread1_4_Sheet1.Columns.Get(0).Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold)
		Me.vaSpread1_4_Sheet1.Columns.Get(0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
		Me.vaSpread1_4_Sheet1.Columns.Get(0).Label = "コード"
		Me.vaSpread1_4_Sheet1.Columns.Get(0).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
		Me.vaSpread1_4_Sheet1.Columns.Get(0).Width = 186.0!
		Tpe131.MaxLength = 10
		Me.vaSpread1_4_Sheet1.Columns.Get(1).CellType = Tpe131
		Me.vaSpread1_4_Sheet1.Columns.Get(1).Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold)
		Me.vaSpread1_4_Sheet1.Columns.Get(1).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
		Me.vaSpread1_4_Sheet1.Columns.Get(1).Label = "名称"
		Me.vaSpread1_4_Sheet1.Columns.Get(1).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
		Me.vaSpread1_4_Sheet1.Columns.Get(1).Width = 186.0!
		Tpe132.BackgroundImage = New FarPoint.Win.Picture(Nothing, FarPoint.Win.RenderStyle.Normal, System.Drawing.Color.Empty, 0, FarPoint.Win.HorizontalAlignment.Center, FarPoint.Win.VerticalAlignment.Center)
		Me.vaSpread1_4_Sheet1.Columns.Get(2).CellType = Tpe132
		Me.vaSpread1_4_Sheet1.Columns.Get(2).Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold)
		Me.vaSpread1_4_Sheet1.Columns.Get(2).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
		Me.vaSpread1_4_Sheet1.Columns.Get(2).Label = "使用マスタ"
		Me.vaSpread1_4_Sheet1.Columns.Get(2).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
		Me.vaSpread1_4_Sheet1.Columns.Get(2).Width = 186.0!
		Me.vaSpread1_4_Sheet1.FrozenColumnCount = 3
		Me.vaSpread1_4_Sheet1.GrayAreaBackColor = System.Drawing.Color.White
		NoPrinterPrintInfo4.Bounds = New System.Drawing.Rectangle(0, 0, 816, 11)
		NoPrinterPrintInfo4.HardMarginX = 0!
		NoPrinterPrintInfo4.HardMarginY = 0!
		NoPrinterPrintInfo4.SupportColor = True
		Me.vaSpread1_4_Sheet1.PrintInfo.NoPrinterSetting = NoPrinterPrintInfo4
		Me.vaSpread1_4_Sheet1.PrintInfo.ZoomFactor = 1.0!
		Me.vaSpread1_4_Sheet1.RowHeader.Columns.Default.Resizable = True
		Me.vaSpread1_4_Sheet1.RowHeader.Visible = False
		Me.vaSpread1_4_Sheet1.Rows.Get(0).Height = 32.0!
		Me.vaSpread1_4_Sheet1.Rows.Get(1).Height = 32.0!
		Me.vaSpread1_4_Sheet1.Rows.Get(2).Height = 32.0!
		Me.vaSpread1_4_Sheet1.Rows.Get(3).Height = 32.0!
		Me.vaSpread1_4_Sheet1.Rows.Get(4).Height = 32.0!
		Me.vaSpread1_4_Sheet1.Rows.Get(5).Height = 32.0!
		'
		'vaSpread1_3
		'
		resources.ApplyResources(Me.vaSpread1_3, "vaSpread1_3")
		Me.vaSpread1_3.AllowUserZoom = False
		Me.vaSpread1_3.BackColor = System.Drawing.SystemColors.ActiveCaptionText
		Me.vaSpread1_3.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
		Me.vaSpread1_3.Name = "vaSpread1_3"
		Me.vaSpread1_3.SelectionBlockOptions = FarPoint.Win.Spread.SelectionBlockOptions.Cells
		Me.vaSpread1_3.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.vaSpread1_3_Sheet1})
		Me.vaSpread1_3.SetViewportLeftColumn(0, 0, 3)
		Me.vaSpread1_3.SetActiveViewport(0, 0, -1)
		'
		'vaSpread1_3_Sheet1
		'
		Me.vaSpread1_3_Sheet1.Reset()
		Me.vaSpread1_3_Sheet1.SheetName = "Sheet1"
		'Formulas and custom names must be loaded with R1C1 reference style
		Me.vaSpread1_3_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.R1C1
		Me.vaSpread1_3_Sheet1.ColumnCount = 3
		Me.vaSpread1_3_Sheet1.RowCount = 6
		Me.vaSpread1_3_Sheet1.Cells.Get(0, 2).Value = False
		Me.vaSpread1_3_Sheet1.ColumnHeader.Cells.Get(0, 0).Value = "コード"
		Me.vaSpread1_3_Sheet1.ColumnHeader.Cells.Get(0, 1).Value = "名称"
		Me.vaSpread1_3_Sheet1.ColumnHeader.Cells.Get(0, 2).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
		Me.vaSpread1_3_Sheet1.ColumnHeader.Cells.Get(0, 2).Value = "使用マスタ"
		Me.vaSpread1_3_Sheet1.ColumnHeader.Cells.Get(0, 2).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
		Me.vaSpread1_3_Sheet1.ColumnHeader.Cells.Get(0, 2).VisualStyles = FarPoint.Win.VisualStyles.Off
		Me.vaSpread1_3_Sheet1.ColumnHeader.Rows.Get(0).Height = 30.0!
		Tpe140.DecimalPlaces = 0
		Tpe140.MaximumValue = 999999999.0R
		Tpe140.MinimumValue = 0R
		Me.vaSpread1_3_Sheet1.Columns.Get(0).CellType = Tpe140
		Me.vaSpread1_3_Sheet1.Columns.Get(0).Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold)
		Me.vaSpread1_3_Sheet1.Columns.Get(0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
		Me.vaSpread1_3_Sheet1.Columns.Get(0).Label = "コード"
		Me.vaSpread1_3_Sheet1.Columns.Get(0).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
		Me.vaSpread1_3_Sheet1.Columns.Get(0).VisualStyles = FarPoint.Win.VisualStyles.Off
		Me.vaSpread1_3_Sheet1.Columns.Get(0).Width = 186.0!
		Tpe141.MaxLength = 10
		Me.vaSpread1_3_Sheet1.Columns.Get(1).CellType = Tpe141
		Me.vaSpread1_3_Sheet1.Columns.Get(1).Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold)
		Me.vaSpread1_3_Sheet1.Columns.Get(1).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
		Me.vaSpread1_3_Sheet1.Columns.Get(1).Label = "名称"
		Me.vaSpread1_3_Sheet1.Columns.Get(1).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
		Me.vaSpread1_3_Sheet1.Columns.Get(1).Width = 186.0!
		Tpe142.BackgroundImage = New FarPoint.Win.Picture(Nothing, FarPoint.Win.RenderStyle.Normal, System.Drawing.Color.Empty, 0, FarPoint.Win.HorizontalAlignment.Center, FarPoint.Win.VerticalAlignment.Center)
		Me.vaSpread1_3_Sheet1.Columns.Get(2).CellType = Tpe142
		Me.vaSpread1_3_Sheet1.Columns.Get(2).Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold)
		Me.vaSpread1_3_Sheet1.Columns.Get(2).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
		Me.vaSpread1_3_Sheet1.Columns.Get(2).Label = "使用マスタ"
		Me.vaSpread1_3_Sheet1.Columns.Get(2).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
		Me.vaSpread1_3_Sheet1.Columns.Get(2).Width = 186.0!
		Me.vaSpread1_3_Sheet1.FrozenColumnCount = 3
		Me.vaSpread1_3_Sheet1.GrayAreaBackColor = System.Drawing.Color.White
		NoPrinterPrintInfo5.Bounds = New System.Drawing.Rectangle(0, 0, 816, 11)
		NoPrinterPrintInfo5.HardMarginX = 0!
		NoPrinterPrintInfo5.HardMarginY = 0!
		NoPrinterPrintInfo5.SupportColor = True
		Me.vaSpread1_3_Sheet1.PrintInfo.NoPrinterSetting = NoPrinterPrintInfo5
		Me.vaSpread1_3_Sheet1.PrintInfo.ZoomFactor = 1.0!
		Me.vaSpread1_3_Sheet1.RowHeader.Columns.Default.Resizable = True
		Me.vaSpread1_3_Sheet1.RowHeader.Visible = False
		Me.vaSpread1_3_Sheet1.Rows.Get(0).Height = 32.0!
		Me.vaSpread1_3_Sheet1.Rows.Get(1).Height = 32.0!
		Me.vaSpread1_3_Sheet1.Rows.Get(2).Height = 32.0!
		Me.vaSpread1_3_Sheet1.Rows.Get(3).Height = 32.0!
		Me.vaSpread1_3_Sheet1.Rows.Get(4).Height = 32.0!
		Me.vaSpread1_3_Sheet1.Rows.Get(5).Height = 32.0!
		'
		'vaSpread1_2
		'
		resources.ApplyResources(Me.vaSpread1_2, "vaSpread1_2")
		Me.vaSpread1_2.BackColor = System.Drawing.SystemColors.ActiveCaptionText
		Me.vaSpread1_2.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
		Me.vaSpread1_2.Name = "vaSpread1_2"
		Me.vaSpread1_2.SelectionBlockOptions = FarPoint.Win.Spread.SelectionBlockOptions.Cells
		Me.vaSpread1_2.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.vaSpread1_2_Sheet1})
		Me.vaSpread1_2.SetViewportLeftColumn(0, 0, 3)
		Me.vaSpread1_2.SetActiveViewport(0, 0, -1)
		'
		'vaSpread1_2_Sheet1
		'
		Me.vaSpread1_2_Sheet1.Reset()
		Me.vaSpread1_2_Sheet1.SheetName = "Sheet1"
		'Formulas and custom names must be loaded with R1C1 reference style
		Me.vaSpread1_2_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.R1C1
		Me.vaSpread1_2_Sheet1.ColumnCount = 3
		Me.vaSpread1_2_Sheet1.RowCount = 6
		Me.vaSpread1_2_Sheet1.Cells.Get(0, 2).Value = False
		Me.vaSpread1_2_Sheet1.ColumnHeader.Cells.Get(0, 0).Value = "コード"
		Me.vaSpread1_2_Sheet1.ColumnHeader.Cells.Get(0, 1).Value = "名称"
		Me.vaSpread1_2_Sheet1.ColumnHeader.Cells.Get(0, 2).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
		Me.vaSpread1_2_Sheet1.ColumnHeader.Cells.Get(0, 2).Value = "使用マスタ"
		Me.vaSpread1_2_Sheet1.ColumnHeader.Cells.Get(0, 2).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
		Me.vaSpread1_2_Sheet1.ColumnHeader.Cells.Get(0, 2).VisualStyles = FarPoint.Win.VisualStyles.Off
		Me.vaSpread1_2_Sheet1.ColumnHeader.Rows.Get(0).Height = 30.0!
		Tpe150.DecimalPlaces = 0
		Tpe150.MaximumValue = 999999999.0R
		Tpe150.MinimumValue = 0R
		Me.vaSpread1_2_Sheet1.Columns.Get(0).CellType = Tpe150
		Me.vaSpread1_2_Sheet1.Columns.Get(0).Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold)
		Me.vaSpread1_2_Sheet1.Columns.Get(0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
		Me.vaSpread1_2_Sheet1.Columns.Get(0).Label = "コード"
		Me.vaSpread1_2_Sheet1.Columns.Get(0).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
		Me.vaSpread1_2_Sheet1.Columns.Get(0).Width = 186.0!
		Tpe151.MaxLength = 10
		Me.vaSpread1_2_Sheet1.Columns.Get(1).CellType = Tpe151
		Me.vaSpread1_2_Sheet1.Columns.Get(1).Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold)
		Me.vaSpread1_2_Sheet1.Columns.Get(1).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
		Me.vaSpread1_2_Sheet1.Columns.Get(1).Label = "名称"
		Me.vaSpread1_2_Sheet1.Columns.Get(1).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
		Me.vaSpread1_2_Sheet1.Columns.Get(1).Width = 186.0!
		Tpe152.BackgroundImage = New FarPoint.Win.Picture(Nothing, FarPoint.Win.RenderStyle.Normal, System.Drawing.Color.Empty, 0, FarPoint.Win.HorizontalAlignment.Center, FarPoint.Win.VerticalAlignment.Center)
		Me.vaSpread1_2_Sheet1.Columns.Get(2).CellType = Tpe152
		Me.vaSpread1_2_Sheet1.Columns.Get(2).Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold)
		Me.vaSpread1_2_Sheet1.Columns.Get(2).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
		Me.vaSpread1_2_Sheet1.Columns.Get(2).Label = "使用マスタ"
		Me.vaSpread1_2_Sheet1.Columns.Get(2).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
		Me.vaSpread1_2_Sheet1.Columns.Get(2).Width = 186.0!
		Me.vaSpread1_2_Sheet1.FrozenColumnCount = 3
		Me.vaSpread1_2_Sheet1.GrayAreaBackColor = System.Drawing.Color.White
		NoPrinterPrintInfo6.Bounds = New System.Drawing.Rectangle(0, 0, 816, 11)
		NoPrinterPrintInfo6.HardMarginX = 0!
		NoPrinterPrintInfo6.HardMarginY = 0!
		NoPrinterPrintInfo6.SupportColor = True
		Me.vaSpread1_2_Sheet1.PrintInfo.NoPrinterSetting = NoPrinterPrintInfo6
		Me.vaSpread1_2_Sheet1.PrintInfo.ZoomFactor = 1.0!
		Me.vaSpread1_2_Sheet1.RowHeader.Columns.Default.Resizable = True
		Me.vaSpread1_2_Sheet1.RowHeader.Visible = False
		Me.vaSpread1_2_Sheet1.Rows.Get(0).Height = 32.0!
		Me.vaSpread1_2_Sheet1.Rows.Get(1).Height = 32.0!
		Me.vaSpread1_2_Sheet1.Rows.Get(2).Height = 32.0!
		Me.vaSpread1_2_Sheet1.Rows.Get(3).Height = 32.0!
		Me.vaSpread1_2_Sheet1.Rows.Get(4).Height = 32.0!
		Me.vaSpread1_2_Sheet1.Rows.Get(5).Height = 32.0!
		'
		'vaSpread1_6
		'
		resources.ApplyResources(Me.vaSpread1_6, "vaSpread1_6")
		Me.vaSpread1_6.BackColor = System.Drawing.SystemColors.ActiveCaptionText
		Me.vaSpread1_6.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
		Me.vaSpread1_6.Name = "vaSpread1_6"
		Me.vaSpread1_6.SelectionBlockOptions = FarPoint.Win.Spread.SelectionBlockOptions.Cells
		'
		'SSPanel3_3
		'
		Me.SSPanel3_3.BackColor = System.Drawing.Color.White
		Me.SSPanel3_3.Controls.Add(Me.GroupBox3)
		Me.SSPanel3_3.Controls.Add(Me.GroupBox1)
		Me.SSPanel3_3.Controls.Add(Me.SSFrame2_3)
		Me.SSPanel3_3.Controls.Add(Me.SSCommand1_3)
		resources.ApplyResources(Me.SSPanel3_3, "SSPanel3_3")
		Me.SSPanel3_3.Name = "SSPanel3_3"
		'
		'GroupBox3
		'
		Me.GroupBox3.Controls.Add(Me.chkToku)
		resources.ApplyResources(Me.GroupBox3, "GroupBox3")
		Me.GroupBox3.Name = "GroupBox3"
		Me.GroupBox3.TabStop = False
		'
		'chkToku
		'
		resources.ApplyResources(Me.chkToku, "chkToku")
		Me.chkToku.Name = "chkToku"
		Me.chkToku.UseVisualStyleBackColor = True
		'
		'GroupBox1
		'
		Me.GroupBox1.BackColor = System.Drawing.Color.White
		Me.GroupBox1.Controls.Add(Me.Label4)
		Me.GroupBox1.Controls.Add(Me.txtRS232CS)
		Me.GroupBox1.Controls.Add(Me.Label6)
		resources.ApplyResources(Me.GroupBox1, "GroupBox1")
		Me.GroupBox1.Name = "GroupBox1"
		Me.GroupBox1.TabStop = False
		'
		'Label4
		'
		resources.ApplyResources(Me.Label4, "Label4")
		Me.Label4.Name = "Label4"
		'
		'txtRS232CS
		'
		Me.txtRS232CS.BackColor = System.Drawing.Color.White
		Me.txtRS232CS.ContentAlignment = System.Drawing.ContentAlignment.MiddleLeft
		resources.ApplyResources(Me.txtRS232CS, "txtRS232CS")
		Me.txtRS232CS.MaxLength = 3
		Me.txtRS232CS.Name = "txtRS232CS"
		'
		'Label6
		'
		resources.ApplyResources(Me.Label6, "Label6")
		Me.Label6.Name = "Label6"
		'
		'SSFrame2_3
		'
		Me.SSFrame2_3.BackColor = System.Drawing.Color.White
		Me.SSFrame2_3.Controls.Add(Me.SSFrame2_4)
		Me.SSFrame2_3.Controls.Add(Me.SSPanel1_3)
		Me.SSFrame2_3.Controls.Add(Me.txtRS232C)
		Me.SSFrame2_3.Controls.Add(Me.SSPanel1_1)
		resources.ApplyResources(Me.SSFrame2_3, "SSFrame2_3")
		Me.SSFrame2_3.Name = "SSFrame2_3"
		Me.SSFrame2_3.TabStop = False
		'
		'SSFrame2_4
		'
		Me.SSFrame2_4.BackColor = System.Drawing.Color.White
		Me.SSFrame2_4.Controls.Add(Me.optTsokudo_4)
		Me.SSFrame2_4.Controls.Add(Me.optTsokudo_3)
		Me.SSFrame2_4.Controls.Add(Me.optTsokudo_2)
		Me.SSFrame2_4.Controls.Add(Me.optTsokudo_1)
		Me.SSFrame2_4.Controls.Add(Me.optTsokudo_0)
		resources.ApplyResources(Me.SSFrame2_4, "SSFrame2_4")
		Me.SSFrame2_4.Name = "SSFrame2_4"
		Me.SSFrame2_4.TabStop = False
		'
		'optTsokudo_4
		'
		resources.ApplyResources(Me.optTsokudo_4, "optTsokudo_4")
		Me.optTsokudo_4.Name = "optTsokudo_4"
		Me.optTsokudo_4.UseVisualStyleBackColor = True
		'
		'optTsokudo_3
		'
		resources.ApplyResources(Me.optTsokudo_3, "optTsokudo_3")
		Me.optTsokudo_3.Name = "optTsokudo_3"
		Me.optTsokudo_3.UseVisualStyleBackColor = True
		'
		'optTsokudo_2
		'
		resources.ApplyResources(Me.optTsokudo_2, "optTsokudo_2")
		Me.optTsokudo_2.Name = "optTsokudo_2"
		Me.optTsokudo_2.UseVisualStyleBackColor = True
		'
		'optTsokudo_1
		'
		resources.ApplyResources(Me.optTsokudo_1, "optTsokudo_1")
		Me.optTsokudo_1.Name = "optTsokudo_1"
		Me.optTsokudo_1.UseVisualStyleBackColor = True
		'
		'optTsokudo_0
		'
		resources.ApplyResources(Me.optTsokudo_0, "optTsokudo_0")
		Me.optTsokudo_0.Checked = True
		Me.optTsokudo_0.Name = "optTsokudo_0"
		Me.optTsokudo_0.TabStop = True
		Me.optTsokudo_0.UseVisualStyleBackColor = True
		'
		'SSPanel1_3
		'
		resources.ApplyResources(Me.SSPanel1_3, "SSPanel1_3")
		Me.SSPanel1_3.Name = "SSPanel1_3"
		'
		'txtRS232C
		'
		Me.txtRS232C.BackColor = System.Drawing.Color.White
		Me.txtRS232C.ContentAlignment = System.Drawing.ContentAlignment.MiddleLeft
		resources.ApplyResources(Me.txtRS232C, "txtRS232C")
		Me.txtRS232C.MaxLength = 3
		Me.txtRS232C.Name = "txtRS232C"
		'
		'SSPanel1_1
		'
		resources.ApplyResources(Me.SSPanel1_1, "SSPanel1_1")
		Me.SSPanel1_1.Name = "SSPanel1_1"
		'
		'SSPanel3_0
		'
		Me.SSPanel3_0.BackColor = System.Drawing.Color.White
		Me.SSPanel3_0.Controls.Add(Me.SSFrame3_1)
		Me.SSPanel3_0.Controls.Add(Me.SSFrame2_1)
		Me.SSPanel3_0.Controls.Add(Me.SSCommand1_0)
		Me.SSPanel3_0.Controls.Add(Me.SSFrame1_1)
		resources.ApplyResources(Me.SSPanel3_0, "SSPanel3_0")
		Me.SSPanel3_0.Name = "SSPanel3_0"
		'
		'SSFrame3_1
		'
		Me.SSFrame3_1.Controls.Add(Me.chkJiyuuKensaku_0)
		resources.ApplyResources(Me.SSFrame3_1, "SSFrame3_1")
		Me.SSFrame3_1.Name = "SSFrame3_1"
		Me.SSFrame3_1.TabStop = False
		'
		'chkJiyuuKensaku_0
		'
		resources.ApplyResources(Me.chkJiyuuKensaku_0, "chkJiyuuKensaku_0")
		Me.chkJiyuuKensaku_0.Name = "chkJiyuuKensaku_0"
		Me.chkJiyuuKensaku_0.UseVisualStyleBackColor = True
		'
		'SSFrame2_1
		'
		Me.SSFrame2_1.BackColor = System.Drawing.Color.White
		Me.SSFrame2_1.Controls.Add(Me.txtJkoumoku_2)
		Me.SSFrame2_1.Controls.Add(Me.Label9)
		Me.SSFrame2_1.Controls.Add(Me.txtJkoumoku_1)
		Me.SSFrame2_1.Controls.Add(Me.Label12)
		Me.SSFrame2_1.Controls.Add(Me.txtJkoumoku_0)
		Me.SSFrame2_1.Controls.Add(Me.Label16)
		Me.SSFrame2_1.Controls.Add(Me.txtJkoumoku_6)
		Me.SSFrame2_1.Controls.Add(Me.SSPanel6_3)
		Me.SSFrame2_1.Controls.Add(Me.txtJkoumoku_5)
		Me.SSFrame2_1.Controls.Add(Me.SSPanel6_2)
		Me.SSFrame2_1.Controls.Add(Me.txtJkoumoku_4)
		Me.SSFrame2_1.Controls.Add(Me.SSPanel6_1)
		Me.SSFrame2_1.Controls.Add(Me.txtJkoumoku_3)
		Me.SSFrame2_1.Controls.Add(Me.SSPanel6_0)
		resources.ApplyResources(Me.SSFrame2_1, "SSFrame2_1")
		Me.SSFrame2_1.Name = "SSFrame2_1"
		Me.SSFrame2_1.TabStop = False
		'
		'txtJkoumoku_2
		'
		Me.txtJkoumoku_2.ContentAlignment = System.Drawing.ContentAlignment.MiddleLeft
		resources.ApplyResources(Me.txtJkoumoku_2, "txtJkoumoku_2")
		Me.txtJkoumoku_2.MaxLength = 7
		Me.txtJkoumoku_2.Name = "txtJkoumoku_2"
		'
		'Label9
		'
		resources.ApplyResources(Me.Label9, "Label9")
		Me.Label9.Name = "Label9"
		'
		'txtJkoumoku_1
		'
		Me.txtJkoumoku_1.ContentAlignment = System.Drawing.ContentAlignment.MiddleLeft
		resources.ApplyResources(Me.txtJkoumoku_1, "txtJkoumoku_1")
		Me.txtJkoumoku_1.MaxLength = 7
		Me.txtJkoumoku_1.Name = "txtJkoumoku_1"
		'
		'Label12
		'
		resources.ApplyResources(Me.Label12, "Label12")
		Me.Label12.Name = "Label12"
		'
		'txtJkoumoku_0
		'
		Me.txtJkoumoku_0.ContentAlignment = System.Drawing.ContentAlignment.MiddleLeft
		resources.ApplyResources(Me.txtJkoumoku_0, "txtJkoumoku_0")
		Me.txtJkoumoku_0.MaxLength = 7
		Me.txtJkoumoku_0.Name = "txtJkoumoku_0"
		'
		'Label16
		'
		resources.ApplyResources(Me.Label16, "Label16")
		Me.Label16.Name = "Label16"
		'
		'txtJkoumoku_6
		'
		Me.txtJkoumoku_6.ContentAlignment = System.Drawing.ContentAlignment.MiddleLeft
		resources.ApplyResources(Me.txtJkoumoku_6, "txtJkoumoku_6")
		Me.txtJkoumoku_6.MaxLength = 7
		Me.txtJkoumoku_6.Name = "txtJkoumoku_6"
		'
		'SSPanel6_3
		'
		resources.ApplyResources(Me.SSPanel6_3, "SSPanel6_3")
		Me.SSPanel6_3.Name = "SSPanel6_3"
		'
		'txtJkoumoku_5
		'
		Me.txtJkoumoku_5.ContentAlignment = System.Drawing.ContentAlignment.MiddleLeft
		resources.ApplyResources(Me.txtJkoumoku_5, "txtJkoumoku_5")
		Me.txtJkoumoku_5.MaxLength = 7
		Me.txtJkoumoku_5.Name = "txtJkoumoku_5"
		'
		'SSPanel6_2
		'
		resources.ApplyResources(Me.SSPanel6_2, "SSPanel6_2")
		Me.SSPanel6_2.Name = "SSPanel6_2"
		'
		'txtJkoumoku_4
		'
		Me.txtJkoumoku_4.ContentAlignment = System.Drawing.ContentAlignment.MiddleLeft
		resources.ApplyResources(Me.txtJkoumoku_4, "txtJkoumoku_4")
		Me.txtJkoumoku_4.MaxLength = 7
		Me.txtJkoumoku_4.Name = "txtJkoumoku_4"
		'
		'SSPanel6_1
		'
		resources.ApplyResources(Me.SSPanel6_1, "SSPanel6_1")
		Me.SSPanel6_1.Name = "SSPanel6_1"
		'
		'txtJkoumoku_3
		'
		Me.txtJkoumoku_3.ContentAlignment = System.Drawing.ContentAlignment.MiddleLeft
		resources.ApplyResources(Me.txtJkoumoku_3, "txtJkoumoku_3")
		Me.txtJkoumoku_3.MaxLength = 7
		Me.txtJkoumoku_3.Name = "txtJkoumoku_3"
		'
		'SSPanel6_0
		'
		resources.ApplyResources(Me.SSPanel6_0, "SSPanel6_0")
		Me.SSPanel6_0.Name = "SSPanel6_0"
		'
		'SSCommand1_0
		'
		Me.SSCommand1_0.ActiveImage = CType(resources.GetObject("SSCommand1_0.ActiveImage"), System.Drawing.Image)
		Me.SSCommand1_0.DefaultImage = CType(resources.GetObject("SSCommand1_0.DefaultImage"), System.Drawing.Image)
		Me.SSCommand1_0.DisableImage = CType(resources.GetObject("SSCommand1_0.DisableImage"), System.Drawing.Image)
		Me.SSCommand1_0.FlatAppearance.BorderSize = 0
		resources.ApplyResources(Me.SSCommand1_0, "SSCommand1_0")
		Me.SSCommand1_0.HoverImage = CType(resources.GetObject("SSCommand1_0.HoverImage"), System.Drawing.Image)
		Me.SSCommand1_0.Name = "SSCommand1_0"
		Me.SSCommand1_0.NormalImage = CType(resources.GetObject("SSCommand1_0.NormalImage"), System.Drawing.Image)
		Me.SSCommand1_0.PressedImage = CType(resources.GetObject("SSCommand1_0.PressedImage"), System.Drawing.Image)
		Me.SSCommand1_0.TabStop = False
		Me.SSCommand1_0.UseVisualStyleBackColor = True
		'
		'SSFrame1_1
		'
		Me.SSFrame1_1.BackColor = System.Drawing.Color.White
		Me.SSFrame1_1.Controls.Add(Me.chkHyouji_8)
		Me.SSFrame1_1.Controls.Add(Me.chkHyouji_4)
		Me.SSFrame1_1.Controls.Add(Me.chkHyouji_1)
		Me.SSFrame1_1.Controls.Add(Me.chkHyouji_13)
		Me.SSFrame1_1.Controls.Add(Me.chkHyouji_12)
		Me.SSFrame1_1.Controls.Add(Me.chkHyouji_11)
		Me.SSFrame1_1.Controls.Add(Me.chkHyouji_18)
		Me.SSFrame1_1.Controls.Add(Me.chkHyouji_17)
		Me.SSFrame1_1.Controls.Add(Me.chkHyouji_16)
		Me.SSFrame1_1.Controls.Add(Me.chkHyouji_15)
		Me.SSFrame1_1.Controls.Add(Me.chkHyouji_14)
		Me.SSFrame1_1.Controls.Add(Me.chkHyouji_10)
		Me.SSFrame1_1.Controls.Add(Me.chkHyouji_9)
		Me.SSFrame1_1.Controls.Add(Me.chkHyouji_7)
		Me.SSFrame1_1.Controls.Add(Me.chkHyouji_6)
		Me.SSFrame1_1.Controls.Add(Me.chkHyouji_3)
		Me.SSFrame1_1.Controls.Add(Me.chkHyouji_2)
		Me.SSFrame1_1.Controls.Add(Me.chkHyouji_0)
		resources.ApplyResources(Me.SSFrame1_1, "SSFrame1_1")
		Me.SSFrame1_1.Name = "SSFrame1_1"
		Me.SSFrame1_1.TabStop = False
		'
		'chkHyouji_8
		'
		resources.ApplyResources(Me.chkHyouji_8, "chkHyouji_8")
		Me.chkHyouji_8.Name = "chkHyouji_8"
		Me.chkHyouji_8.UseVisualStyleBackColor = True
		'
		'chkHyouji_4
		'
		resources.ApplyResources(Me.chkHyouji_4, "chkHyouji_4")
		Me.chkHyouji_4.Name = "chkHyouji_4"
		Me.chkHyouji_4.UseVisualStyleBackColor = True
		'
		'chkHyouji_1
		'
		resources.ApplyResources(Me.chkHyouji_1, "chkHyouji_1")
		Me.chkHyouji_1.Name = "chkHyouji_1"
		Me.chkHyouji_1.UseVisualStyleBackColor = True
		'
		'chkHyouji_13
		'
		resources.ApplyResources(Me.chkHyouji_13, "chkHyouji_13")
		Me.chkHyouji_13.Name = "chkHyouji_13"
		Me.chkHyouji_13.UseVisualStyleBackColor = True
		'
		'chkHyouji_12
		'
		resources.ApplyResources(Me.chkHyouji_12, "chkHyouji_12")
		Me.chkHyouji_12.Name = "chkHyouji_12"
		Me.chkHyouji_12.UseVisualStyleBackColor = True
		'
		'chkHyouji_11
		'
		resources.ApplyResources(Me.chkHyouji_11, "chkHyouji_11")
		Me.chkHyouji_11.Name = "chkHyouji_11"
		Me.chkHyouji_11.UseVisualStyleBackColor = True
		'
		'chkHyouji_18
		'
		resources.ApplyResources(Me.chkHyouji_18, "chkHyouji_18")
		Me.chkHyouji_18.Name = "chkHyouji_18"
		Me.chkHyouji_18.UseVisualStyleBackColor = True
		'
		'chkHyouji_17
		'
		resources.ApplyResources(Me.chkHyouji_17, "chkHyouji_17")
		Me.chkHyouji_17.Name = "chkHyouji_17"
		Me.chkHyouji_17.UseVisualStyleBackColor = True
		'
		'chkHyouji_16
		'
		resources.ApplyResources(Me.chkHyouji_16, "chkHyouji_16")
		Me.chkHyouji_16.Name = "chkHyouji_16"
		Me.chkHyouji_16.UseVisualStyleBackColor = True
		'
		'chkHyouji_15
		'
		resources.ApplyResources(Me.chkHyouji_15, "chkHyouji_15")
		Me.chkHyouji_15.Name = "chkHyouji_15"
		Me.chkHyouji_15.UseVisualStyleBackColor = True
		'
		'chkHyouji_14
		'
		resources.ApplyResources(Me.chkHyouji_14, "chkHyouji_14")
		Me.chkHyouji_14.Name = "chkHyouji_14"
		Me.chkHyouji_14.UseVisualStyleBackColor = True
		'
		'chkHyouji_10
		'
		resources.ApplyResources(Me.chkHyouji_10, "chkHyouji_10")
		Me.chkHyouji_10.Name = "chkHyouji_10"
		Me.chkHyouji_10.UseVisualStyleBackColor = True
		'
		'chkHyouji_9
		'
		resources.ApplyResources(Me.chkHyouji_9, "chkHyouji_9")
		Me.chkHyouji_9.Name = "chkHyouji_9"
		Me.chkHyouji_9.UseVisualStyleBackColor = True
		'
		'chkHyouji_7
		'
		resources.ApplyResources(Me.chkHyouji_7, "chkHyouji_7")
		Me.chkHyouji_7.Name = "chkHyouji_7"
		Me.chkHyouji_7.UseVisualStyleBackColor = True
		'
		'chkHyouji_6
		'
		resources.ApplyResources(Me.chkHyouji_6, "chkHyouji_6")
		Me.chkHyouji_6.Name = "chkHyouji_6"
		Me.chkHyouji_6.UseVisualStyleBackColor = True
		'
		'chkHyouji_3
		'
		resources.ApplyResources(Me.chkHyouji_3, "chkHyouji_3")
		Me.chkHyouji_3.Name = "chkHyouji_3"
		Me.chkHyouji_3.UseVisualStyleBackColor = True
		'
		'chkHyouji_2
		'
		resources.ApplyResources(Me.chkHyouji_2, "chkHyouji_2")
		Me.chkHyouji_2.Name = "chkHyouji_2"
		Me.chkHyouji_2.UseVisualStyleBackColor = True
		'
		'chkHyouji_0
		'
		resources.ApplyResources(Me.chkHyouji_0, "chkHyouji_0")
		Me.chkHyouji_0.Name = "chkHyouji_0"
		Me.chkHyouji_0.UseVisualStyleBackColor = True
		'
		'SSPanel3_1
		'
		Me.SSPanel3_1.BackColor = System.Drawing.Color.White
		Me.SSPanel3_1.Controls.Add(Me.SSFrame2_2)
		Me.SSPanel3_1.Controls.Add(Me.SSFrame2_0)
		Me.SSPanel3_1.Controls.Add(Me.SSCommand1_1)
		resources.ApplyResources(Me.SSPanel3_1, "SSPanel3_1")
		Me.SSPanel3_1.Name = "SSPanel3_1"
		'
		'SSFrame2_2
		'
		Me.SSFrame2_2.BackColor = System.Drawing.Color.White
		Me.SSFrame2_2.Controls.Add(Me.txtTitle_3)
		Me.SSFrame2_2.Controls.Add(Me.SSPanel5_3)
		Me.SSFrame2_2.Controls.Add(Me.txtTitle_2)
		Me.SSFrame2_2.Controls.Add(Me.SSPanel5_2)
		resources.ApplyResources(Me.SSFrame2_2, "SSFrame2_2")
		Me.SSFrame2_2.Name = "SSFrame2_2"
		Me.SSFrame2_2.TabStop = False
		'
		'txtTitle_3
		'
		Me.txtTitle_3.BackColor = System.Drawing.Color.White
		Me.txtTitle_3.ContentAlignment = System.Drawing.ContentAlignment.MiddleLeft
		Me.txtTitle_3.DisabledBackColor = System.Drawing.SystemColors.ActiveCaptionText
		resources.ApplyResources(Me.txtTitle_3, "txtTitle_3")
		Me.txtTitle_3.MaxLength = 15
		Me.txtTitle_3.Name = "txtTitle_3"
		'
		'SSPanel5_3
		'
		resources.ApplyResources(Me.SSPanel5_3, "SSPanel5_3")
		Me.SSPanel5_3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
		Me.SSPanel5_3.Name = "SSPanel5_3"
		'
		'txtTitle_2
		'
		Me.txtTitle_2.BackColor = System.Drawing.Color.White
		Me.txtTitle_2.ContentAlignment = System.Drawing.ContentAlignment.MiddleLeft
		Me.txtTitle_2.DisabledBackColor = System.Drawing.SystemColors.ActiveCaptionText
		resources.ApplyResources(Me.txtTitle_2, "txtTitle_2")
		Me.txtTitle_2.MaxLength = 15
		Me.txtTitle_2.Name = "txtTitle_2"
		'
		'SSPanel5_2
		'
		resources.ApplyResources(Me.SSPanel5_2, "SSPanel5_2")
		Me.SSPanel5_2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
		Me.SSPanel5_2.Name = "SSPanel5_2"
		'
		'SSFrame2_0
		'
		Me.SSFrame2_0.BackColor = System.Drawing.Color.White
		Me.SSFrame2_0.Controls.Add(Me.txtTitle_1)
		Me.SSFrame2_0.Controls.Add(Me.SSPanel5_1)
		Me.SSFrame2_0.Controls.Add(Me.txtTitle_0)
		Me.SSFrame2_0.Controls.Add(Me.SSPanel5_0)
		resources.ApplyResources(Me.SSFrame2_0, "SSFrame2_0")
		Me.SSFrame2_0.Name = "SSFrame2_0"
		Me.SSFrame2_0.TabStop = False
		'
		'txtTitle_1
		'
		Me.txtTitle_1.BackColor = System.Drawing.Color.White
		Me.txtTitle_1.ContentAlignment = System.Drawing.ContentAlignment.MiddleLeft
		Me.txtTitle_1.DisabledBackColor = System.Drawing.SystemColors.ActiveCaptionText
		resources.ApplyResources(Me.txtTitle_1, "txtTitle_1")
		Me.txtTitle_1.MaxLength = 15
		Me.txtTitle_1.Name = "txtTitle_1"
		'
		'SSPanel5_1
		'
		resources.ApplyResources(Me.SSPanel5_1, "SSPanel5_1")
		Me.SSPanel5_1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
		Me.SSPanel5_1.Name = "SSPanel5_1"
		'
		'txtTitle_0
		'
		Me.txtTitle_0.BackColor = System.Drawing.Color.White
		Me.txtTitle_0.ContentAlignment = System.Drawing.ContentAlignment.MiddleLeft
		Me.txtTitle_0.DisabledBackColor = System.Drawing.SystemColors.ActiveCaptionText
		resources.ApplyResources(Me.txtTitle_0, "txtTitle_0")
		Me.txtTitle_0.MaxLength = 15
		Me.txtTitle_0.Name = "txtTitle_0"
		'
		'SSPanel5_0
		'
		resources.ApplyResources(Me.SSPanel5_0, "SSPanel5_0")
		Me.SSPanel5_0.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
		Me.SSPanel5_0.Name = "SSPanel5_0"
		'
		'SSCommand1_1
		'
		Me.SSCommand1_1.ActiveImage = CType(resources.GetObject("SSCommand1_1.ActiveImage"), System.Drawing.Image)
		Me.SSCommand1_1.DefaultImage = CType(resources.GetObject("SSCommand1_1.DefaultImage"), System.Drawing.Image)
		Me.SSCommand1_1.DisableImage = CType(resources.GetObject("SSCommand1_1.DisableImage"), System.Drawing.Image)
		resources.ApplyResources(Me.SSCommand1_1, "SSCommand1_1")
		Me.SSCommand1_1.HoverImage = CType(resources.GetObject("SSCommand1_1.HoverImage"), System.Drawing.Image)
		Me.SSCommand1_1.Name = "SSCommand1_1"
		Me.SSCommand1_1.NormalImage = CType(resources.GetObject("SSCommand1_1.NormalImage"), System.Drawing.Image)
		Me.SSCommand1_1.PressedImage = CType(resources.GetObject("SSCommand1_1.PressedImage"), System.Drawing.Image)
		Me.SSCommand1_1.TabStop = False
		Me.SSCommand1_1.UseVisualStyleBackColor = True
		'
		'SSPanel3_6
		'
		Me.SSPanel3_6.BackColor = System.Drawing.Color.White
		Me.SSPanel3_6.Controls.Add(Me.GroupBox2)
		resources.ApplyResources(Me.SSPanel3_6, "SSPanel3_6")
		Me.SSPanel3_6.Name = "SSPanel3_6"
		'
		'GroupBox2
		'
		Me.GroupBox2.BackColor = System.Drawing.Color.White
		Me.GroupBox2.Controls.Add(Me.SSCommand1_6)
		Me.GroupBox2.Controls.Add(Me.Panel5)
		Me.GroupBox2.Controls.Add(Me.Panel4)
		Me.GroupBox2.Controls.Add(Me.Panel3)
		Me.GroupBox2.Controls.Add(Me.Panel2)
		resources.ApplyResources(Me.GroupBox2, "GroupBox2")
		Me.GroupBox2.Name = "GroupBox2"
		Me.GroupBox2.TabStop = False
		'
		'SSCommand1_6
		'
		Me.SSCommand1_6.ActiveImage = CType(resources.GetObject("SSCommand1_6.ActiveImage"), System.Drawing.Image)
		Me.SSCommand1_6.DefaultImage = CType(resources.GetObject("SSCommand1_6.DefaultImage"), System.Drawing.Image)
		Me.SSCommand1_6.DisableImage = CType(resources.GetObject("SSCommand1_6.DisableImage"), System.Drawing.Image)
		Me.SSCommand1_6.FlatAppearance.BorderSize = 0
		resources.ApplyResources(Me.SSCommand1_6, "SSCommand1_6")
		Me.SSCommand1_6.HoverImage = CType(resources.GetObject("SSCommand1_6.HoverImage"), System.Drawing.Image)
		Me.SSCommand1_6.Name = "SSCommand1_6"
		Me.SSCommand1_6.NormalImage = CType(resources.GetObject("SSCommand1_6.NormalImage"), System.Drawing.Image)
		Me.SSCommand1_6.PressedImage = CType(resources.GetObject("SSCommand1_6.PressedImage"), System.Drawing.Image)
		Me.SSCommand1_6.TabStop = False
		Me.SSCommand1_6.UseVisualStyleBackColor = True
		'
		'Panel5
		'
		Me.Panel5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.Panel5.Controls.Add(Me.Label29)
		Me.Panel5.Controls.Add(Me.Label28)
		Me.Panel5.Controls.Add(Me.Label27)
		Me.Panel5.Controls.Add(Me.Label26)
		Me.Panel5.Controls.Add(Me.Label25)
		Me.Panel5.Controls.Add(Me.Label23)
		Me.Panel5.Controls.Add(Me.Label21)
		Me.Panel5.Controls.Add(Me.SSCheck1300)
		Me.Panel5.Controls.Add(Me.SSCheck1301)
		Me.Panel5.Controls.Add(Me.SSCheck1302)
		Me.Panel5.Controls.Add(Me.SSTextBox1304)
		Me.Panel5.Controls.Add(Me.SSCheck1303)
		Me.Panel5.Controls.Add(Me.SSTextBox1303)
		Me.Panel5.Controls.Add(Me.SSCheck1304)
		Me.Panel5.Controls.Add(Me.SSTextBox1302)
		Me.Panel5.Controls.Add(Me.SSTextBox1305)
		Me.Panel5.Controls.Add(Me.SSTextBox1301)
		Me.Panel5.Controls.Add(Me.SSTextBox1300)
		resources.ApplyResources(Me.Panel5, "Panel5")
		Me.Panel5.Name = "Panel5"
		'
		'Label29
		'
		resources.ApplyResources(Me.Label29, "Label29")
		Me.Label29.Name = "Label29"
		'
		'Label28
		'
		resources.ApplyResources(Me.Label28, "Label28")
		Me.Label28.Name = "Label28"
		'
		'Label27
		'
		resources.ApplyResources(Me.Label27, "Label27")
		Me.Label27.Name = "Label27"
		'
		'Label26
		'
		resources.ApplyResources(Me.Label26, "Label26")
		Me.Label26.Name = "Label26"
		'
		'Label25
		'
		resources.ApplyResources(Me.Label25, "Label25")
		Me.Label25.Name = "Label25"
		'
		'Label23
		'
		resources.ApplyResources(Me.Label23, "Label23")
		Me.Label23.Name = "Label23"
		'
		'Label21
		'
		resources.ApplyResources(Me.Label21, "Label21")
		Me.Label21.Name = "Label21"
		'
		'SSCheck1300
		'
		resources.ApplyResources(Me.SSCheck1300, "SSCheck1300")
		Me.SSCheck1300.Name = "SSCheck1300"
		Me.SSCheck1300.UseVisualStyleBackColor = True
		'
		'SSCheck1301
		'
		resources.ApplyResources(Me.SSCheck1301, "SSCheck1301")
		Me.SSCheck1301.Name = "SSCheck1301"
		Me.SSCheck1301.UseVisualStyleBackColor = True
		'
		'SSCheck1302
		'
		resources.ApplyResources(Me.SSCheck1302, "SSCheck1302")
		Me.SSCheck1302.Name = "SSCheck1302"
		Me.SSCheck1302.UseVisualStyleBackColor = True
		'
		'SSTextBox1304
		'
		resources.ApplyResources(Me.SSTextBox1304, "SSTextBox1304")
		Me.SSTextBox1304.Name = "SSTextBox1304"
		'
		'SSCheck1303
		'
		resources.ApplyResources(Me.SSCheck1303, "SSCheck1303")
		Me.SSCheck1303.Name = "SSCheck1303"
		Me.SSCheck1303.UseVisualStyleBackColor = True
		'
		'SSTextBox1303
		'
		resources.ApplyResources(Me.SSTextBox1303, "SSTextBox1303")
		Me.SSTextBox1303.Name = "SSTextBox1303"
		'
		'SSCheck1304
		'
		resources.ApplyResources(Me.SSCheck1304, "SSCheck1304")
		Me.SSCheck1304.Name = "SSCheck1304"
		Me.SSCheck1304.UseVisualStyleBackColor = True
		'
		'SSTextBox1302
		'
		resources.ApplyResources(Me.SSTextBox1302, "SSTextBox1302")
		Me.SSTextBox1302.Name = "SSTextBox1302"
		'
		'SSTextBox1305
		'
		resources.ApplyResources(Me.SSTextBox1305, "SSTextBox1305")
		Me.SSTextBox1305.Name = "SSTextBox1305"
		'
		'SSTextBox1301
		'
		resources.ApplyResources(Me.SSTextBox1301, "SSTextBox1301")
		Me.SSTextBox1301.Name = "SSTextBox1301"
		'
		'SSTextBox1300
		'
		resources.ApplyResources(Me.SSTextBox1300, "SSTextBox1300")
		Me.SSTextBox1300.Name = "SSTextBox1300"
		'
		'Panel4
		'
		Me.Panel4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.Panel4.Controls.Add(Me.Label19)
		Me.Panel4.Controls.Add(Me.SSCheck1200)
		Me.Panel4.Controls.Add(Me.SSCheck1201)
		Me.Panel4.Controls.Add(Me.SSCheck1202)
		Me.Panel4.Controls.Add(Me.SSCheck1203)
		Me.Panel4.Controls.Add(Me.SSCheck1204)
		resources.ApplyResources(Me.Panel4, "Panel4")
		Me.Panel4.Name = "Panel4"
		'
		'Label19
		'
		resources.ApplyResources(Me.Label19, "Label19")
		Me.Label19.Name = "Label19"
		'
		'SSCheck1200
		'
		resources.ApplyResources(Me.SSCheck1200, "SSCheck1200")
		Me.SSCheck1200.Name = "SSCheck1200"
		Me.SSCheck1200.UseVisualStyleBackColor = True
		'
		'SSCheck1201
		'
		resources.ApplyResources(Me.SSCheck1201, "SSCheck1201")
		Me.SSCheck1201.Name = "SSCheck1201"
		Me.SSCheck1201.UseVisualStyleBackColor = True
		'
		'SSCheck1202
		'
		resources.ApplyResources(Me.SSCheck1202, "SSCheck1202")
		Me.SSCheck1202.Name = "SSCheck1202"
		Me.SSCheck1202.UseVisualStyleBackColor = True
		'
		'SSCheck1203
		'
		resources.ApplyResources(Me.SSCheck1203, "SSCheck1203")
		Me.SSCheck1203.Name = "SSCheck1203"
		Me.SSCheck1203.UseVisualStyleBackColor = True
		'
		'SSCheck1204
		'
		resources.ApplyResources(Me.SSCheck1204, "SSCheck1204")
		Me.SSCheck1204.Name = "SSCheck1204"
		Me.SSCheck1204.UseVisualStyleBackColor = True
		'
		'Panel3
		'
		Me.Panel3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.Panel3.Controls.Add(Me.Label18)
		Me.Panel3.Controls.Add(Me.SSCheck1100)
		Me.Panel3.Controls.Add(Me.SSCheck1101)
		Me.Panel3.Controls.Add(Me.SSCheck1102)
		Me.Panel3.Controls.Add(Me.SSCheck1103)
		resources.ApplyResources(Me.Panel3, "Panel3")
		Me.Panel3.Name = "Panel3"
		'
		'Label18
		'
		resources.ApplyResources(Me.Label18, "Label18")
		Me.Label18.Name = "Label18"
		'
		'SSCheck1100
		'
		resources.ApplyResources(Me.SSCheck1100, "SSCheck1100")
		Me.SSCheck1100.Name = "SSCheck1100"
		Me.SSCheck1100.UseVisualStyleBackColor = True
		'
		'SSCheck1101
		'
		resources.ApplyResources(Me.SSCheck1101, "SSCheck1101")
		Me.SSCheck1101.Name = "SSCheck1101"
		Me.SSCheck1101.UseVisualStyleBackColor = True
		'
		'SSCheck1102
		'
		resources.ApplyResources(Me.SSCheck1102, "SSCheck1102")
		Me.SSCheck1102.Name = "SSCheck1102"
		Me.SSCheck1102.UseVisualStyleBackColor = True
		'
		'SSCheck1103
		'
		resources.ApplyResources(Me.SSCheck1103, "SSCheck1103")
		Me.SSCheck1103.Name = "SSCheck1103"
		Me.SSCheck1103.UseVisualStyleBackColor = True
		'
		'Panel2
		'
		Me.Panel2.BackColor = System.Drawing.Color.Transparent
		Me.Panel2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.Panel2.Controls.Add(Me.Label17)
		Me.Panel2.Controls.Add(Me.SSCheck1000)
		Me.Panel2.Controls.Add(Me.SSCheck1001)
		Me.Panel2.Controls.Add(Me.SSCheck1002)
		Me.Panel2.Controls.Add(Me.SSCheck1003)
		Me.Panel2.Controls.Add(Me.SSCheck1004)
		resources.ApplyResources(Me.Panel2, "Panel2")
		Me.Panel2.Name = "Panel2"
		'
		'Label17
		'
		resources.ApplyResources(Me.Label17, "Label17")
		Me.Label17.Name = "Label17"
		'
		'SSCheck1000
		'
		resources.ApplyResources(Me.SSCheck1000, "SSCheck1000")
		Me.SSCheck1000.Name = "SSCheck1000"
		Me.SSCheck1000.UseVisualStyleBackColor = True
		'
		'SSCheck1001
		'
		resources.ApplyResources(Me.SSCheck1001, "SSCheck1001")
		Me.SSCheck1001.Name = "SSCheck1001"
		Me.SSCheck1001.UseVisualStyleBackColor = True
		'
		'SSCheck1002
		'
		resources.ApplyResources(Me.SSCheck1002, "SSCheck1002")
		Me.SSCheck1002.Name = "SSCheck1002"
		Me.SSCheck1002.UseVisualStyleBackColor = True
		'
		'SSCheck1003
		'
		resources.ApplyResources(Me.SSCheck1003, "SSCheck1003")
		Me.SSCheck1003.Name = "SSCheck1003"
		Me.SSCheck1003.UseVisualStyleBackColor = True
		'
		'SSCheck1004
		'
		resources.ApplyResources(Me.SSCheck1004, "SSCheck1004")
		Me.SSCheck1004.Name = "SSCheck1004"
		Me.SSCheck1004.UseVisualStyleBackColor = True
		'
		'SSPanel3_4
		'
		Me.SSPanel3_4.BackColor = System.Drawing.Color.White
		Me.SSPanel3_4.Controls.Add(Me.GroupBox4)
		Me.SSPanel3_4.Controls.Add(Me.SSFrame2_5)
		resources.ApplyResources(Me.SSPanel3_4, "SSPanel3_4")
		Me.SSPanel3_4.Name = "SSPanel3_4"
		'
		'GroupBox4
		'
		Me.GroupBox4.BackColor = System.Drawing.Color.White
		Me.GroupBox4.Controls.Add(Me.SSCommand1_5_2)
		Me.GroupBox4.Controls.Add(Me.cmdFsentaku2)
		Me.GroupBox4.Controls.Add(Me.txtDirname2)
		Me.GroupBox4.Controls.Add(Me.Label2)
		resources.ApplyResources(Me.GroupBox4, "GroupBox4")
		Me.GroupBox4.Name = "GroupBox4"
		Me.GroupBox4.TabStop = False
		'
		'SSCommand1_5_2
		'
		Me.SSCommand1_5_2.ActiveImage = CType(resources.GetObject("SSCommand1_5_2.ActiveImage"), System.Drawing.Image)
		Me.SSCommand1_5_2.DefaultImage = CType(resources.GetObject("SSCommand1_5_2.DefaultImage"), System.Drawing.Image)
		Me.SSCommand1_5_2.DisableImage = CType(resources.GetObject("SSCommand1_5_2.DisableImage"), System.Drawing.Image)
		Me.SSCommand1_5_2.FlatAppearance.BorderSize = 0
		resources.ApplyResources(Me.SSCommand1_5_2, "SSCommand1_5_2")
		Me.SSCommand1_5_2.HoverImage = CType(resources.GetObject("SSCommand1_5_2.HoverImage"), System.Drawing.Image)
		Me.SSCommand1_5_2.Name = "SSCommand1_5_2"
		Me.SSCommand1_5_2.NormalImage = CType(resources.GetObject("SSCommand1_5_2.NormalImage"), System.Drawing.Image)
		Me.SSCommand1_5_2.PressedImage = CType(resources.GetObject("SSCommand1_5_2.PressedImage"), System.Drawing.Image)
		Me.SSCommand1_5_2.TabStop = False
		Me.SSCommand1_5_2.UseVisualStyleBackColor = True
		'
		'cmdFsentaku2
		'
		Me.cmdFsentaku2.ActiveImage = CType(resources.GetObject("cmdFsentaku2.ActiveImage"), System.Drawing.Image)
		Me.cmdFsentaku2.DefaultImage = CType(resources.GetObject("cmdFsentaku2.DefaultImage"), System.Drawing.Image)
		Me.cmdFsentaku2.DisableImage = CType(resources.GetObject("cmdFsentaku2.DisableImage"), System.Drawing.Image)
		Me.cmdFsentaku2.FlatAppearance.BorderSize = 0
		resources.ApplyResources(Me.cmdFsentaku2, "cmdFsentaku2")
		Me.cmdFsentaku2.HoverImage = CType(resources.GetObject("cmdFsentaku2.HoverImage"), System.Drawing.Image)
		Me.cmdFsentaku2.Name = "cmdFsentaku2"
		Me.cmdFsentaku2.NormalImage = CType(resources.GetObject("cmdFsentaku2.NormalImage"), System.Drawing.Image)
		Me.cmdFsentaku2.PressedImage = CType(resources.GetObject("cmdFsentaku2.PressedImage"), System.Drawing.Image)
		Me.cmdFsentaku2.TabStop = False
		Me.cmdFsentaku2.UseVisualStyleBackColor = True
		'
		'txtDirname2
		'
		Me.txtDirname2.BackColor = System.Drawing.Color.White
		Me.txtDirname2.ContentAlignment = System.Drawing.ContentAlignment.MiddleLeft
		resources.ApplyResources(Me.txtDirname2, "txtDirname2")
		Me.txtDirname2.Name = "txtDirname2"
		'
		'Label2
		'
		resources.ApplyResources(Me.Label2, "Label2")
		Me.Label2.Name = "Label2"
		'
		'SSFrame2_5
		'
		Me.SSFrame2_5.BackColor = System.Drawing.Color.White
		Me.SSFrame2_5.Controls.Add(Me.SSCommand1_5)
		Me.SSFrame2_5.Controls.Add(Me.cmdFsentaku)
		Me.SSFrame2_5.Controls.Add(Me.txtDirname)
		Me.SSFrame2_5.Controls.Add(Me.SSPanel1_2)
		resources.ApplyResources(Me.SSFrame2_5, "SSFrame2_5")
		Me.SSFrame2_5.Name = "SSFrame2_5"
		Me.SSFrame2_5.TabStop = False
		'
		'SSCommand1_5
		'
		Me.SSCommand1_5.ActiveImage = CType(resources.GetObject("SSCommand1_5.ActiveImage"), System.Drawing.Image)
		Me.SSCommand1_5.DefaultImage = CType(resources.GetObject("SSCommand1_5.DefaultImage"), System.Drawing.Image)
		Me.SSCommand1_5.DisableImage = CType(resources.GetObject("SSCommand1_5.DisableImage"), System.Drawing.Image)
		Me.SSCommand1_5.FlatAppearance.BorderSize = 0
		resources.ApplyResources(Me.SSCommand1_5, "SSCommand1_5")
		Me.SSCommand1_5.HoverImage = CType(resources.GetObject("SSCommand1_5.HoverImage"), System.Drawing.Image)
		Me.SSCommand1_5.Name = "SSCommand1_5"
		Me.SSCommand1_5.NormalImage = CType(resources.GetObject("SSCommand1_5.NormalImage"), System.Drawing.Image)
		Me.SSCommand1_5.PressedImage = CType(resources.GetObject("SSCommand1_5.PressedImage"), System.Drawing.Image)
		Me.SSCommand1_5.TabStop = False
		Me.SSCommand1_5.UseVisualStyleBackColor = True
		'
		'cmdFsentaku
		'
		Me.cmdFsentaku.ActiveImage = CType(resources.GetObject("cmdFsentaku.ActiveImage"), System.Drawing.Image)
		Me.cmdFsentaku.DefaultImage = CType(resources.GetObject("cmdFsentaku.DefaultImage"), System.Drawing.Image)
		Me.cmdFsentaku.DisableImage = CType(resources.GetObject("cmdFsentaku.DisableImage"), System.Drawing.Image)
		Me.cmdFsentaku.FlatAppearance.BorderSize = 0
		resources.ApplyResources(Me.cmdFsentaku, "cmdFsentaku")
		Me.cmdFsentaku.HoverImage = CType(resources.GetObject("cmdFsentaku.HoverImage"), System.Drawing.Image)
		Me.cmdFsentaku.Name = "cmdFsentaku"
		Me.cmdFsentaku.NormalImage = CType(resources.GetObject("cmdFsentaku.NormalImage"), System.Drawing.Image)
		Me.cmdFsentaku.PressedImage = CType(resources.GetObject("cmdFsentaku.PressedImage"), System.Drawing.Image)
		Me.cmdFsentaku.TabStop = False
		Me.cmdFsentaku.UseVisualStyleBackColor = True
		'
		'txtDirname
		'
		Me.txtDirname.BackColor = System.Drawing.Color.White
		Me.txtDirname.ContentAlignment = System.Drawing.ContentAlignment.MiddleLeft
		resources.ApplyResources(Me.txtDirname, "txtDirname")
		Me.txtDirname.Name = "txtDirname"
		'
		'SSPanel1_2
		'
		resources.ApplyResources(Me.SSPanel1_2, "SSPanel1_2")
		Me.SSPanel1_2.Name = "SSPanel1_2"
		'
		'frmS0011
		'
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
		resources.ApplyResources(Me, "$this")
		Me.ControlBox = False
		Me.Controls.Add(Me.SSPanel3_4)
		Me.Controls.Add(Me.SSPanel3_3)
		Me.Controls.Add(Me.SSPanel3_6)
		Me.Controls.Add(Me.Panel1)
		Me.Controls.Add(Me.SSPanel3_2)
		Me.Controls.Add(Me.SSPanel3_1)
		Me.Controls.Add(Me.SSPanel3_0)
		Me.DoubleBuffered = True
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
		Me.KeyPreview = True
		Me.MaximizeBox = False
		Me.Name = "frmS0011"
		Me.Panel1.ResumeLayout(False)
		Me.Panel1.PerformLayout()
		Me.SSPanel3_2.ResumeLayout(False)
		CType(Me.vaSpread1_1, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.vaSpread1_1_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.vaSpread1_0, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.vaSpread1_0_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.vaSpread1_5, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.vaSpread1_5_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.vaSpread1_4, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.vaSpread1_4_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.vaSpread1_3, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.vaSpread1_3_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.vaSpread1_2, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.vaSpread1_2_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.vaSpread1_6, System.ComponentModel.ISupportInitialize).EndInit()
		Me.SSPanel3_3.ResumeLayout(False)
		Me.GroupBox3.ResumeLayout(False)
		Me.GroupBox3.PerformLayout()
		Me.GroupBox1.ResumeLayout(False)
		Me.GroupBox1.PerformLayout()
		CType(Me.txtRS232CS, System.ComponentModel.ISupportInitialize).EndInit()
		Me.SSFrame2_3.ResumeLayout(False)
		Me.SSFrame2_3.PerformLayout()
		Me.SSFrame2_4.ResumeLayout(False)
		Me.SSFrame2_4.PerformLayout()
		CType(Me.txtRS232C, System.ComponentModel.ISupportInitialize).EndInit()
		Me.SSPanel3_0.ResumeLayout(False)
		Me.SSFrame3_1.ResumeLayout(False)
		Me.SSFrame3_1.PerformLayout()
		Me.SSFrame2_1.ResumeLayout(False)
		CType(Me.txtJkoumoku_2, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.txtJkoumoku_1, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.txtJkoumoku_0, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.txtJkoumoku_6, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.txtJkoumoku_5, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.txtJkoumoku_4, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.txtJkoumoku_3, System.ComponentModel.ISupportInitialize).EndInit()
		Me.SSFrame1_1.ResumeLayout(False)
		Me.SSFrame1_1.PerformLayout()
		Me.SSPanel3_1.ResumeLayout(False)
		Me.SSFrame2_2.ResumeLayout(False)
		Me.SSFrame2_2.PerformLayout()
		CType(Me.txtTitle_3, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.txtTitle_2, System.ComponentModel.ISupportInitialize).EndInit()
		Me.SSFrame2_0.ResumeLayout(False)
		Me.SSFrame2_0.PerformLayout()
		CType(Me.txtTitle_1, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.txtTitle_0, System.ComponentModel.ISupportInitialize).EndInit()
		Me.SSPanel3_6.ResumeLayout(False)
		Me.GroupBox2.ResumeLayout(False)
		Me.Panel5.ResumeLayout(False)
		Me.Panel5.PerformLayout()
		Me.Panel4.ResumeLayout(False)
		Me.Panel3.ResumeLayout(False)
		Me.Panel2.ResumeLayout(False)
		Me.SSPanel3_4.ResumeLayout(False)
		Me.GroupBox4.ResumeLayout(False)
		Me.GroupBox4.PerformLayout()
		CType(Me.txtDirname2, System.ComponentModel.ISupportInitialize).EndInit()
		Me.SSFrame2_5.ResumeLayout(False)
		Me.SSFrame2_5.PerformLayout()
		CType(Me.txtDirname, System.ComponentModel.ISupportInitialize).EndInit()
		Me.ResumeLayout(False)

End Sub
#End Region
End Class
