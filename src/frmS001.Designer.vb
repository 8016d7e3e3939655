Partial Class frmS001
    Inherits System.Windows.Forms.Form

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim DateYearDisplayField1 As GrapeCity.Win.Editors.Fields.DateYearDisplayField = New GrapeCity.Win.Editors.Fields.DateYearDisplayField()
        Dim DateLiteralDisplayField1 As GrapeCity.Win.Editors.Fields.DateLiteralDisplayField = New GrapeCity.Win.Editors.Fields.DateLiteralDisplayField()
        Dim DateMonthDisplayField1 As GrapeCity.Win.Editors.Fields.DateMonthDisplayField = New GrapeCity.Win.Editors.Fields.DateMonthDisplayField()
        Dim DateLiteralDisplayField2 As GrapeCity.Win.Editors.Fields.DateLiteralDisplayField = New GrapeCity.Win.Editors.Fields.DateLiteralDisplayField()
        Dim DateDayDisplayField1 As GrapeCity.Win.Editors.Fields.DateDayDisplayField = New GrapeCity.Win.Editors.Fields.DateDayDisplayField()
        Dim DateYearDisplayField2 As GrapeCity.Win.Editors.Fields.DateYearDisplayField = New GrapeCity.Win.Editors.Fields.DateYearDisplayField()
        Dim DateLiteralDisplayField3 As GrapeCity.Win.Editors.Fields.DateLiteralDisplayField = New GrapeCity.Win.Editors.Fields.DateLiteralDisplayField()
        Dim DateMonthDisplayField2 As GrapeCity.Win.Editors.Fields.DateMonthDisplayField = New GrapeCity.Win.Editors.Fields.DateMonthDisplayField()
        Dim DateLiteralDisplayField4 As GrapeCity.Win.Editors.Fields.DateLiteralDisplayField = New GrapeCity.Win.Editors.Fields.DateLiteralDisplayField()
        Dim DateDayDisplayField2 As GrapeCity.Win.Editors.Fields.DateDayDisplayField = New GrapeCity.Win.Editors.Fields.DateDayDisplayField()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmS001))
        Me.SSActiveTabs1 = New GrapeCity.Win.Containers.GcTabControl()
        Me.SSActiveTabPanel1_0 = New GrapeCity.Win.Containers.GcTabPage()
        Me.txtFSyousuu2_0 = New GrapeCity.Win.Editors.GcNumber(Me.components)
        Me.txtFSyousuu1_0 = New GrapeCity.Win.Editors.GcNumber(Me.components)
        Me.txtUketukedate = New GrapeCity.Win.Editors.GcDateTime(Me.components)
        Me.DropDownButton26 = New GrapeCity.Win.Editors.DropDownButton()
        Me.cmbKoumoku3_0 = New GrapeCity.Win.Editors.GcComboBox(Me.components)
        Me.DropDownButton13 = New GrapeCity.Win.Editors.DropDownButton()
        Me.cmbKoumoku2_0 = New GrapeCity.Win.Editors.GcComboBox(Me.components)
        Me.DropDownButton12 = New GrapeCity.Win.Editors.DropDownButton()
        Me.cmbKoumoku1_0 = New GrapeCity.Win.Editors.GcComboBox(Me.components)
        Me.DropDownButton11 = New GrapeCity.Win.Editors.DropDownButton()
        Me.cmbHinsyu_0 = New GrapeCity.Win.Editors.GcComboBox(Me.components)
        Me.DropDownButton10 = New GrapeCity.Win.Editors.DropDownButton()
        Me.cmbHini = New GrapeCity.Win.Editors.GcComboBox(Me.components)
        Me.DropDownButton9 = New GrapeCity.Win.Editors.DropDownButton()
        Me.txtFreeDate_0 = New GrapeCity.Win.Editors.GcDateTime(Me.components)
        Me.DropDownButton3 = New GrapeCity.Win.Editors.DropDownButton()
        Me.cmbKoumoku4_0 = New GrapeCity.Win.Editors.GcComboBox(Me.components)
        Me.DropDownButton2 = New GrapeCity.Win.Editors.DropDownButton()
        Me.cmbKoumoku4_2_0 = New GrapeCity.Win.Editors.GcTextBox(Me.components)
        Me.lblFSyousuu2_0 = New System.Windows.Forms.Label()
        Me.lblFSyousuu1_0 = New System.Windows.Forms.Label()
        Me.lblFreeDate_0 = New System.Windows.Forms.Label()
        Me.txtLotNo_0 = New GrapeCity.Win.Editors.GcTextBox(Me.components)
        Me.lblLotNo_0 = New System.Windows.Forms.Label()
        Me.Line5_4 = New System.Windows.Forms.Label()
        Me.Label46_0 = New System.Windows.Forms.Label()
        Me.Label45_0 = New System.Windows.Forms.Label()
        Me.Label44_0 = New System.Windows.Forms.Label()
        Me.Label12_0 = New System.Windows.Forms.Label()
        Me.txtMemo = New GrapeCity.Win.Editors.GcTextBox(Me.components)
        Me.lblMemo_1 = New System.Windows.Forms.Label()
        Me.lblMemo_0 = New System.Windows.Forms.Label()
        Me.txtKoumoku4_0 = New GrapeCity.Win.Editors.GcTextBox(Me.components)
        Me.lblKoumoku4_0 = New System.Windows.Forms.Label()
        Me.Line5_3 = New System.Windows.Forms.Label()
        Me.txtKoumoku3_0 = New GrapeCity.Win.Editors.GcTextBox(Me.components)
        Me.lblKoumoku3_0 = New System.Windows.Forms.Label()
        Me.Line5_2 = New System.Windows.Forms.Label()
        Me.txtKoumoku2_0 = New GrapeCity.Win.Editors.GcTextBox(Me.components)
        Me.lblKoumoku2_0 = New System.Windows.Forms.Label()
        Me.Line5_1 = New System.Windows.Forms.Label()
        Me.txtKoumoku1_0 = New GrapeCity.Win.Editors.GcTextBox(Me.components)
        Me.lblKoumoku1_0 = New System.Windows.Forms.Label()
        Me.Line5_0 = New System.Windows.Forms.Label()
        Me.lblHinsyu_0 = New System.Windows.Forms.Label()
        Me.lblHini = New System.Windows.Forms.Label()
        Me.txtNensan_0 = New GrapeCity.Win.Editors.GcTextBox(Me.components)
        Me.lblNensan_0 = New System.Windows.Forms.Label()
        Me.lblUketukedate_0 = New System.Windows.Forms.Label()
        Me.txtUketukecd = New GrapeCity.Win.Editors.GcTextBox(Me.components)
        Me.txtSampleno = New GrapeCity.Win.Editors.GcTextBox(Me.components)
        Me.lblUketukecd = New System.Windows.Forms.Label()
        Me.Label32_0 = New System.Windows.Forms.Label()
        Me.SSRibbon4_3 = New GrapeCity.Win.Buttons.GcShapeButton()
        Me.SSRibbon4_2 = New GrapeCity.Win.Buttons.GcShapeButton()
        Me.SSRibbon4_1 = New GrapeCity.Win.Buttons.GcShapeButton()
        Me.SSRibbon4_0 = New GrapeCity.Win.Buttons.GcShapeButton()
        Me.cmdKensaku1_3 = New GrapeCity.Win.Buttons.GcShapeButton()
        Me.cmdKensaku1_2 = New GrapeCity.Win.Buttons.GcShapeButton()
        Me.cmdKensaku1_1 = New GrapeCity.Win.Buttons.GcShapeButton()
        Me.cmdKensaku1_0 = New GrapeCity.Win.Buttons.GcShapeButton()
        Me.SSActiveTabPanel2_0 = New GrapeCity.Win.Containers.GcTabPage()
        Me.picUra_1 = New System.Windows.Forms.PictureBox()
        Me.picUra_0 = New System.Windows.Forms.PictureBox()
        Me.pic_Toku = New System.Windows.Forms.Label()
        Me.picSpace = New System.Windows.Forms.PictureBox()
        Me.picOmote2_1 = New System.Windows.Forms.PictureBox()
        Me.picOmote2_0 = New System.Windows.Forms.PictureBox()
        Me.picOmote_1 = New System.Windows.Forms.PictureBox()
        Me.picOmote_0 = New System.Windows.Forms.PictureBox()
        Me.picDoukatu_1 = New System.Windows.Forms.PictureBox()
        Me.picDoukatu_0 = New System.Windows.Forms.PictureBox()
        Me.Line23 = New System.Windows.Forms.Label()
        Me.picAtumi_1 = New System.Windows.Forms.PictureBox()
        Me.picAtumi_0 = New System.Windows.Forms.PictureBox()
        Me.SSActiveTabPanel3_0 = New GrapeCity.Win.Containers.GcTabPage()
        Me.picJyozoGenmai = New System.Windows.Forms.PictureBox()
        Me.Frame4 = New System.Windows.Forms.GroupBox()
        Me.optSmode_2 = New GrapeCity.Win.Buttons.GcRadioButton()
        Me.optSmode_1 = New GrapeCity.Win.Buttons.GcRadioButton()
        Me.txtTubust = New System.Windows.Forms.NumericUpDown()
        Me.txtSokuteitm = New System.Windows.Forms.NumericUpDown()
        Me.optSmode_0 = New GrapeCity.Win.Buttons.GcRadioButton()
        Me.Picture11_0 = New System.Windows.Forms.PictureBox()
        Me.Frame5 = New System.Windows.Forms.GroupBox()
        Me.chkUra = New GrapeCity.Win.Buttons.GcCheckBox()
        Me.Label8_0 = New System.Windows.Forms.Label()
        Me.chkAtumi = New GrapeCity.Win.Buttons.GcCheckBox()
        Me.chkDoukatu = New GrapeCity.Win.Buttons.GcCheckBox()
        Me.chkOmote2 = New GrapeCity.Win.Buttons.GcCheckBox()
        Me.chkOmote = New GrapeCity.Win.Buttons.GcCheckBox()
        Me.Picture12_0 = New System.Windows.Forms.PictureBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.chkCode = New GrapeCity.Win.Buttons.GcCheckBox()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.Frame2 = New System.Windows.Forms.GroupBox()
        Me.optSokutei2 = New System.Windows.Forms.RadioButton()
        Me.optSokutei1 = New System.Windows.Forms.RadioButton()
        Me.Picture12_2 = New System.Windows.Forms.PictureBox()
        Me.picGenmai = New System.Windows.Forms.PictureBox()
        Me.picSeimai = New System.Windows.Forms.PictureBox()
        Me.GcTabPage1 = New GrapeCity.Win.Containers.GcTabPage()
        Me.GcTabPage2 = New GrapeCity.Win.Containers.GcTabPage()
        Me.GcTabPage3 = New GrapeCity.Win.Containers.GcTabPage()
        Me.SSActiveTabs2_0 = New GrapeCity.Win.Containers.GcTabControl()
        Me.SSActiveTabPanel4 = New GrapeCity.Win.Containers.GcTabPage()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.Label47 = New System.Windows.Forms.Label()
        Me.Frame_精米大分類 = New System.Windows.Forms.PictureBox()
        Me.SSActiveTabPanel5 = New GrapeCity.Win.Containers.GcTabPage()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Frame_精米中分類 = New System.Windows.Forms.PictureBox()
        Me.SSActiveTabPanel6 = New GrapeCity.Win.Containers.GcTabPage()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Panel_精米小分類 = New System.Windows.Forms.Panel()
        Me.Frame_精米小分類 = New System.Windows.Forms.PictureBox()
        Me.picMode_0 = New System.Windows.Forms.Panel()
        Me.picMode_1 = New System.Windows.Forms.Panel()
        Me.picMode_2 = New System.Windows.Forms.Panel()
        Me.picMode_3 = New System.Windows.Forms.Panel()
        Me.SSActiveTabs2_1 = New GrapeCity.Win.Containers.GcTabControl()
        Me.SSActiveTabPanel11_1 = New GrapeCity.Win.Containers.GcTabPage()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.Frame_玄米大分類 = New System.Windows.Forms.PictureBox()
        Me.SSActiveTabPanel12_1 = New GrapeCity.Win.Containers.GcTabPage()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Frame_玄米中分類 = New System.Windows.Forms.PictureBox()
        Me.GcTabPage4 = New GrapeCity.Win.Containers.GcTabPage()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Panel_玄米小分類 = New System.Windows.Forms.Panel()
        Me.Frame_玄米小分類 = New System.Windows.Forms.PictureBox()
        Me.optSeiryu = New GrapeCity.Win.Buttons.GcRadioButton()
        Me.optZenryu = New GrapeCity.Win.Buttons.GcRadioButton()
        Me.SSActiveTabs3 = New GrapeCity.Win.Containers.GcTabControl()
        Me.SSActiveTabPanel7 = New GrapeCity.Win.Containers.GcTabPage()
        Me.lblNagasabunpu = New System.Windows.Forms.Label()
        Me.txtN1_2 = New GrapeCity.Win.Editors.GcTextBox(Me.components)
        Me.Label34_0 = New System.Windows.Forms.Label()
        Me.txtN1_1 = New GrapeCity.Win.Editors.GcTextBox(Me.components)
        Me.Label33_0 = New System.Windows.Forms.Label()
        Me.VSDraw1 = New System.Windows.Forms.PictureBox()
        Me.SSActiveTabPanel8 = New GrapeCity.Win.Containers.GcTabPage()
        Me.lblHababunpu = New System.Windows.Forms.Label()
        Me.txtH1_2 = New GrapeCity.Win.Editors.GcTextBox(Me.components)
        Me.Label11_0 = New System.Windows.Forms.Label()
        Me.txtH1_1 = New GrapeCity.Win.Editors.GcTextBox(Me.components)
        Me.Label10_0 = New System.Windows.Forms.Label()
        Me.VSDraw2 = New System.Windows.Forms.PictureBox()
        Me.SSActiveTabPanel9 = New GrapeCity.Win.Containers.GcTabPage()
        Me.lblAtumibunpu = New System.Windows.Forms.Label()
        Me.txtA1_2 = New GrapeCity.Win.Editors.GcTextBox(Me.components)
        Me.Label40_0 = New System.Windows.Forms.Label()
        Me.txtA1_1 = New GrapeCity.Win.Editors.GcTextBox(Me.components)
        Me.Label39_0 = New System.Windows.Forms.Label()
        Me.VSDraw3 = New System.Windows.Forms.PictureBox()
        Me.SSActiveTabPanel10 = New GrapeCity.Win.Containers.GcTabPage()
        Me.lblHakudobunpu = New System.Windows.Forms.Label()
        Me.txtW1_2 = New GrapeCity.Win.Editors.GcTextBox(Me.components)
        Me.Label42_0 = New System.Windows.Forms.Label()
        Me.txtW1_1 = New GrapeCity.Win.Editors.GcTextBox(Me.components)
        Me.Label41_0 = New System.Windows.Forms.Label()
        Me.VSDraw4 = New System.Windows.Forms.PictureBox()
        Me.GcShortcut1 = New GrapeCity.Win.Editors.GcShortcut(Me.components)
        Me.Label37 = New System.Windows.Forms.Label()
        Me.lblSoftNo = New System.Windows.Forms.Label()
        Me.SSPanel1 = New System.Windows.Forms.Panel()
        Me.Image_SonohokaS = New System.Windows.Forms.PictureBox()
        Me.Image_JyouzouS = New System.Windows.Forms.PictureBox()
        Me.Shaishutubutton = New GrapeCity.Win.Buttons.GcShapeButton()
        Me.Ssokuteibutton = New GrapeCity.Win.Buttons.GcShapeButton()
        Me.SSRibbon1_7 = New GrapeCity.Win.Buttons.GcShapeButton()
        Me.SSRibbon1_6 = New GrapeCity.Win.Buttons.GcShapeButton()
        Me.SSRibbon1_4 = New GrapeCity.Win.Buttons.GcShapeButton()
        Me.SSRibbon1_3 = New GrapeCity.Win.Buttons.GcShapeButton()
        Me.SSRibbon1_1 = New GrapeCity.Win.Buttons.GcShapeButton()
        Me.SSRibbon1_0 = New GrapeCity.Win.Buttons.GcShapeButton()
        Me.SSPanel3 = New System.Windows.Forms.Panel()
        Me.lblSokutei_h_8 = New System.Windows.Forms.Label()
        Me.lblKakusiWet = New System.Windows.Forms.Label()
        Me.lblSokutei_h_7 = New System.Windows.Forms.Label()
        Me.lblSokutei_h_6 = New System.Windows.Forms.Label()
        Me.lblSokutei_h_5 = New System.Windows.Forms.Label()
        Me.lblSokutei_h_4 = New System.Windows.Forms.Label()
        Me.lblSokutei_h_2 = New System.Windows.Forms.Label()
        Me.lblSokutei_h_11 = New System.Windows.Forms.Label()
        Me.lblSokutei_h_1 = New System.Windows.Forms.Label()
        Me.lblSokutei_h_9 = New System.Windows.Forms.Label()
        Me.lblSokutei_h_3 = New System.Windows.Forms.Label()
        Me.lblSokutei_h_0 = New System.Windows.Forms.Label()
        Me.SSRibbon1_2 = New GrapeCity.Win.Buttons.GcShapeButton()
        Me.Image_GenmaiS = New System.Windows.Forms.PictureBox()
        Me.Image_SeimaiS = New System.Windows.Forms.PictureBox()
        Me.SSActiveTabs2_2 = New GrapeCity.Win.Containers.GcTabControl()
        Me.GcTabPage5 = New GrapeCity.Win.Containers.GcTabPage()
        Me.Label40 = New System.Windows.Forms.Label()
        Me.Label41 = New System.Windows.Forms.Label()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.Frame_醸造大分類 = New System.Windows.Forms.PictureBox()
        Me.GcTabPage6 = New GrapeCity.Win.Containers.GcTabPage()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.Frame_醸造中分類 = New System.Windows.Forms.PictureBox()
        Me.GcTabPage7 = New GrapeCity.Win.Containers.GcTabPage()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label36 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label38 = New System.Windows.Forms.Label()
        Me.Panel_醸造小分類 = New System.Windows.Forms.Panel()
        Me.Label39 = New System.Windows.Forms.Label()
        Me.Frame_醸造小分類 = New System.Windows.Forms.PictureBox()
        Me.SSActiveTabs2_3 = New GrapeCity.Win.Containers.GcTabControl()
        Me.GcTabPage8 = New GrapeCity.Win.Containers.GcTabPage()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Frame_その他 = New System.Windows.Forms.PictureBox()
        Me.GcTextBox1 = New GrapeCity.Win.Editors.GcTextBox(Me.components)
        Me.picMode_4 = New System.Windows.Forms.Panel()
        Me.Label_NewMachine = New System.Windows.Forms.Label()
        CType(Me.SSActiveTabs1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SSActiveTabs1.SuspendLayout()
        Me.SSActiveTabPanel1_0.SuspendLayout()
        CType(Me.txtFSyousuu2_0, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtFSyousuu1_0, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtUketukedate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbKoumoku3_0, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbKoumoku2_0, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbKoumoku1_0, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbHinsyu_0, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbHini, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtFreeDate_0, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbKoumoku4_0, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbKoumoku4_2_0, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtLotNo_0, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtMemo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtKoumoku4_0, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtKoumoku3_0, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtKoumoku2_0, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtKoumoku1_0, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtNensan_0, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtUketukecd, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtSampleno, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SSActiveTabPanel2_0.SuspendLayout()
        CType(Me.picUra_1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picUra_0, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picSpace, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picOmote2_1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picOmote2_0, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picOmote_1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picOmote_0, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picDoukatu_1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picDoukatu_0, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picAtumi_1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picAtumi_0, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SSActiveTabPanel3_0.SuspendLayout()
        CType(Me.picJyozoGenmai, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Frame4.SuspendLayout()
        CType(Me.txtTubust, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtSokuteitm, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Picture11_0, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Frame5.SuspendLayout()
        CType(Me.Picture12_0, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Frame2.SuspendLayout()
        CType(Me.Picture12_2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picGenmai, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picSeimai, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SSActiveTabs2_0, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SSActiveTabs2_0.SuspendLayout()
        Me.SSActiveTabPanel4.SuspendLayout()
        CType(Me.Frame_精米大分類, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SSActiveTabPanel5.SuspendLayout()
        CType(Me.Frame_精米中分類, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SSActiveTabPanel6.SuspendLayout()
        CType(Me.Frame_精米小分類, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SSActiveTabs2_1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SSActiveTabs2_1.SuspendLayout()
        Me.SSActiveTabPanel11_1.SuspendLayout()
        CType(Me.Frame_玄米大分類, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SSActiveTabPanel12_1.SuspendLayout()
        CType(Me.Frame_玄米中分類, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GcTabPage4.SuspendLayout()
        CType(Me.Frame_玄米小分類, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SSActiveTabs3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SSActiveTabs3.SuspendLayout()
        Me.SSActiveTabPanel7.SuspendLayout()
        CType(Me.txtN1_2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtN1_1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.VSDraw1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SSActiveTabPanel8.SuspendLayout()
        CType(Me.txtH1_2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtH1_1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.VSDraw2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SSActiveTabPanel9.SuspendLayout()
        CType(Me.txtA1_2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtA1_1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.VSDraw3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SSActiveTabPanel10.SuspendLayout()
        CType(Me.txtW1_2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtW1_1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.VSDraw4, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SSPanel1.SuspendLayout()
        CType(Me.Image_SonohokaS, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Image_JyouzouS, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SSPanel3.SuspendLayout()
        CType(Me.Image_GenmaiS, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Image_SeimaiS, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SSActiveTabs2_2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SSActiveTabs2_2.SuspendLayout()
        Me.GcTabPage5.SuspendLayout()
        CType(Me.Frame_醸造大分類, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GcTabPage6.SuspendLayout()
        CType(Me.Frame_醸造中分類, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GcTabPage7.SuspendLayout()
        CType(Me.Frame_醸造小分類, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SSActiveTabs2_3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SSActiveTabs2_3.SuspendLayout()
        Me.GcTabPage8.SuspendLayout()
        CType(Me.Frame_その他, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GcTextBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'SSActiveTabs1
        '
        resources.ApplyResources(Me.SSActiveTabs1, "SSActiveTabs1")
        Me.SSActiveTabs1.BackColor = System.Drawing.Color.White
        Me.SSActiveTabs1.Cursor = System.Windows.Forms.Cursors.Default
        Me.SSActiveTabs1.Flat = True
        Me.SSActiveTabs1.Name = "SSActiveTabs1"
        Me.SSActiveTabs1.TabPages.Add(Me.SSActiveTabPanel1_0)
        Me.SSActiveTabs1.TabPages.Add(Me.SSActiveTabPanel2_0)
        Me.SSActiveTabs1.TabPages.Add(Me.SSActiveTabPanel3_0)
        Me.SSActiveTabs1.TransparentBackground = True
        '
        'SSActiveTabPanel1_0
        '
        Me.SSActiveTabPanel1_0.BackColor = System.Drawing.Color.White
        Me.SSActiveTabPanel1_0.Controls.Add(Me.txtFSyousuu2_0)
        Me.SSActiveTabPanel1_0.Controls.Add(Me.txtFSyousuu1_0)
        Me.SSActiveTabPanel1_0.Controls.Add(Me.txtUketukedate)
        Me.SSActiveTabPanel1_0.Controls.Add(Me.cmbKoumoku3_0)
        Me.SSActiveTabPanel1_0.Controls.Add(Me.cmbKoumoku2_0)
        Me.SSActiveTabPanel1_0.Controls.Add(Me.cmbKoumoku1_0)
        Me.SSActiveTabPanel1_0.Controls.Add(Me.cmbHinsyu_0)
        Me.SSActiveTabPanel1_0.Controls.Add(Me.cmbHini)
        Me.SSActiveTabPanel1_0.Controls.Add(Me.txtFreeDate_0)
        Me.SSActiveTabPanel1_0.Controls.Add(Me.cmbKoumoku4_0)
        Me.SSActiveTabPanel1_0.Controls.Add(Me.cmbKoumoku4_2_0)
        Me.SSActiveTabPanel1_0.Controls.Add(Me.lblFSyousuu2_0)
        Me.SSActiveTabPanel1_0.Controls.Add(Me.lblFSyousuu1_0)
        Me.SSActiveTabPanel1_0.Controls.Add(Me.lblFreeDate_0)
        Me.SSActiveTabPanel1_0.Controls.Add(Me.txtLotNo_0)
        Me.SSActiveTabPanel1_0.Controls.Add(Me.lblLotNo_0)
        Me.SSActiveTabPanel1_0.Controls.Add(Me.Line5_4)
        Me.SSActiveTabPanel1_0.Controls.Add(Me.Label46_0)
        Me.SSActiveTabPanel1_0.Controls.Add(Me.Label45_0)
        Me.SSActiveTabPanel1_0.Controls.Add(Me.Label44_0)
        Me.SSActiveTabPanel1_0.Controls.Add(Me.Label12_0)
        Me.SSActiveTabPanel1_0.Controls.Add(Me.txtMemo)
        Me.SSActiveTabPanel1_0.Controls.Add(Me.lblMemo_1)
        Me.SSActiveTabPanel1_0.Controls.Add(Me.lblMemo_0)
        Me.SSActiveTabPanel1_0.Controls.Add(Me.txtKoumoku4_0)
        Me.SSActiveTabPanel1_0.Controls.Add(Me.lblKoumoku4_0)
        Me.SSActiveTabPanel1_0.Controls.Add(Me.Line5_3)
        Me.SSActiveTabPanel1_0.Controls.Add(Me.txtKoumoku3_0)
        Me.SSActiveTabPanel1_0.Controls.Add(Me.lblKoumoku3_0)
        Me.SSActiveTabPanel1_0.Controls.Add(Me.Line5_2)
        Me.SSActiveTabPanel1_0.Controls.Add(Me.txtKoumoku2_0)
        Me.SSActiveTabPanel1_0.Controls.Add(Me.lblKoumoku2_0)
        Me.SSActiveTabPanel1_0.Controls.Add(Me.Line5_1)
        Me.SSActiveTabPanel1_0.Controls.Add(Me.txtKoumoku1_0)
        Me.SSActiveTabPanel1_0.Controls.Add(Me.lblKoumoku1_0)
        Me.SSActiveTabPanel1_0.Controls.Add(Me.Line5_0)
        Me.SSActiveTabPanel1_0.Controls.Add(Me.lblHinsyu_0)
        Me.SSActiveTabPanel1_0.Controls.Add(Me.lblHini)
        Me.SSActiveTabPanel1_0.Controls.Add(Me.txtNensan_0)
        Me.SSActiveTabPanel1_0.Controls.Add(Me.lblNensan_0)
        Me.SSActiveTabPanel1_0.Controls.Add(Me.lblUketukedate_0)
        Me.SSActiveTabPanel1_0.Controls.Add(Me.txtUketukecd)
        Me.SSActiveTabPanel1_0.Controls.Add(Me.txtSampleno)
        Me.SSActiveTabPanel1_0.Controls.Add(Me.lblUketukecd)
        Me.SSActiveTabPanel1_0.Controls.Add(Me.Label32_0)
        Me.SSActiveTabPanel1_0.Controls.Add(Me.SSRibbon4_3)
        Me.SSActiveTabPanel1_0.Controls.Add(Me.SSRibbon4_2)
        Me.SSActiveTabPanel1_0.Controls.Add(Me.SSRibbon4_1)
        Me.SSActiveTabPanel1_0.Controls.Add(Me.SSRibbon4_0)
        Me.SSActiveTabPanel1_0.Controls.Add(Me.cmdKensaku1_3)
        Me.SSActiveTabPanel1_0.Controls.Add(Me.cmdKensaku1_2)
        Me.SSActiveTabPanel1_0.Controls.Add(Me.cmdKensaku1_1)
        Me.SSActiveTabPanel1_0.Controls.Add(Me.cmdKensaku1_0)
        resources.ApplyResources(Me.SSActiveTabPanel1_0, "SSActiveTabPanel1_0")
        Me.SSActiveTabPanel1_0.Name = "SSActiveTabPanel1_0"
        '
        'txtFSyousuu2_0
        '
        Me.txtFSyousuu2_0.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtFSyousuu2_0.ContentAlignment = System.Drawing.ContentAlignment.MiddleRight
        Me.txtFSyousuu2_0.Fields.DecimalPart.MaxDigits = 2
        Me.txtFSyousuu2_0.Fields.IntegerPart.GroupSeparator = Global.Microsoft.VisualBasic.ChrW(0)
        Me.txtFSyousuu2_0.Fields.IntegerPart.GroupSizes = New Integer() {3, 3, 0}
        Me.txtFSyousuu2_0.Fields.IntegerPart.MaxDigits = 4
        Me.txtFSyousuu2_0.Fields.SignPrefix.NegativePattern = ""
        resources.ApplyResources(Me.txtFSyousuu2_0, "txtFSyousuu2_0")
        Me.txtFSyousuu2_0.Name = "txtFSyousuu2_0"
        Me.GcShortcut1.SetShortcuts(Me.txtFSyousuu2_0, New GrapeCity.Win.Editors.ShortcutCollection(New System.Windows.Forms.Keys() {System.Windows.Forms.Keys.F2}, New Object() {Me.txtFSyousuu2_0}, New String() {"SetZero"}))
        Me.txtFSyousuu2_0.Value = Nothing
        '
        'txtFSyousuu1_0
        '
        Me.txtFSyousuu1_0.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtFSyousuu1_0.ContentAlignment = System.Drawing.ContentAlignment.MiddleRight
        Me.txtFSyousuu1_0.Fields.DecimalPart.MaxDigits = 2
        Me.txtFSyousuu1_0.Fields.IntegerPart.GroupSeparator = Global.Microsoft.VisualBasic.ChrW(0)
        Me.txtFSyousuu1_0.Fields.IntegerPart.GroupSizes = New Integer() {3, 3, 0}
        Me.txtFSyousuu1_0.Fields.IntegerPart.MaxDigits = 4
        Me.txtFSyousuu1_0.Fields.SignPrefix.NegativePattern = ""
        resources.ApplyResources(Me.txtFSyousuu1_0, "txtFSyousuu1_0")
        Me.txtFSyousuu1_0.Name = "txtFSyousuu1_0"
        Me.GcShortcut1.SetShortcuts(Me.txtFSyousuu1_0, New GrapeCity.Win.Editors.ShortcutCollection(New System.Windows.Forms.Keys() {System.Windows.Forms.Keys.F2}, New Object() {Me.txtFSyousuu1_0}, New String() {"SetZero"}))
        Me.txtFSyousuu1_0.Value = Nothing
        '
        'txtUketukedate
        '
        Me.txtUketukedate.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtUketukedate.ContentAlignment = System.Drawing.ContentAlignment.MiddleLeft
        DateYearDisplayField1.ShowLeadingZero = True
        DateLiteralDisplayField1.Text = "/"
        DateMonthDisplayField1.ShowLeadingZero = True
        DateLiteralDisplayField2.Text = "/"
        DateDayDisplayField1.ShowLeadingZero = True
        Me.txtUketukedate.DisplayFields.AddRange(New GrapeCity.Win.Editors.Fields.DateDisplayField() {DateYearDisplayField1, DateLiteralDisplayField1, DateMonthDisplayField1, DateLiteralDisplayField2, DateDayDisplayField1})
        resources.ApplyResources(Me.txtUketukedate, "txtUketukedate")
        Me.txtUketukedate.Name = "txtUketukedate"
        Me.GcShortcut1.SetShortcuts(Me.txtUketukedate, New GrapeCity.Win.Editors.ShortcutCollection(New System.Windows.Forms.Keys() {System.Windows.Forms.Keys.F2, System.Windows.Forms.Keys.F5, CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Enter), System.Windows.Forms.Keys)}, New Object() {Me.txtUketukedate, Me.txtUketukedate, Me.txtUketukedate}, New String() {"ShortcutClear", "SetNow", "ApplyRecommendedValue"}))
        Me.txtUketukedate.SideButtons.AddRange(New GrapeCity.Win.Editors.SideButtonBase() {Me.DropDownButton26})
        Me.txtUketukedate.Value = Nothing
        '
        'DropDownButton26
        '
        Me.DropDownButton26.Name = "DropDownButton26"
        Me.DropDownButton26.Visible = GrapeCity.Win.Editors.ButtonVisibility.NotShown
        '
        'cmbKoumoku3_0
        '
        Me.cmbKoumoku3_0.DropDown.AllowResize = False
        resources.ApplyResources(Me.cmbKoumoku3_0, "cmbKoumoku3_0")
        Me.cmbKoumoku3_0.ListHeaderPane.Visible = False
        Me.cmbKoumoku3_0.Name = "cmbKoumoku3_0"
        Me.GcShortcut1.SetShortcuts(Me.cmbKoumoku3_0, New GrapeCity.Win.Editors.ShortcutCollection(New System.Windows.Forms.Keys() {System.Windows.Forms.Keys.F2}, New Object() {Me.cmbKoumoku3_0}, New String() {"ShortcutClear"}))
        Me.cmbKoumoku3_0.SideButtons.AddRange(New GrapeCity.Win.Editors.SideButtonBase() {Me.DropDownButton13})
        '
        'DropDownButton13
        '
        Me.DropDownButton13.Name = "DropDownButton13"
        '
        'cmbKoumoku2_0
        '
        Me.cmbKoumoku2_0.DropDown.AllowResize = False
        resources.ApplyResources(Me.cmbKoumoku2_0, "cmbKoumoku2_0")
        Me.cmbKoumoku2_0.ListHeaderPane.Visible = False
        Me.cmbKoumoku2_0.Name = "cmbKoumoku2_0"
        Me.GcShortcut1.SetShortcuts(Me.cmbKoumoku2_0, New GrapeCity.Win.Editors.ShortcutCollection(New System.Windows.Forms.Keys() {System.Windows.Forms.Keys.F2}, New Object() {Me.cmbKoumoku2_0}, New String() {"ShortcutClear"}))
        Me.cmbKoumoku2_0.SideButtons.AddRange(New GrapeCity.Win.Editors.SideButtonBase() {Me.DropDownButton12})
        '
        'DropDownButton12
        '
        Me.DropDownButton12.Name = "DropDownButton12"
        '
        'cmbKoumoku1_0
        '
        Me.cmbKoumoku1_0.DropDown.AllowResize = False
        resources.ApplyResources(Me.cmbKoumoku1_0, "cmbKoumoku1_0")
        Me.cmbKoumoku1_0.ListHeaderPane.Visible = False
        Me.cmbKoumoku1_0.Name = "cmbKoumoku1_0"
        Me.GcShortcut1.SetShortcuts(Me.cmbKoumoku1_0, New GrapeCity.Win.Editors.ShortcutCollection(New System.Windows.Forms.Keys() {System.Windows.Forms.Keys.F2}, New Object() {Me.cmbKoumoku1_0}, New String() {"ShortcutClear"}))
        Me.cmbKoumoku1_0.SideButtons.AddRange(New GrapeCity.Win.Editors.SideButtonBase() {Me.DropDownButton11})
        '
        'DropDownButton11
        '
        Me.DropDownButton11.Name = "DropDownButton11"
        '
        'cmbHinsyu_0
        '
        Me.cmbHinsyu_0.DropDown.AllowResize = False
        resources.ApplyResources(Me.cmbHinsyu_0, "cmbHinsyu_0")
        Me.cmbHinsyu_0.ListHeaderPane.Visible = False
        Me.cmbHinsyu_0.Name = "cmbHinsyu_0"
        Me.GcShortcut1.SetShortcuts(Me.cmbHinsyu_0, New GrapeCity.Win.Editors.ShortcutCollection(New System.Windows.Forms.Keys() {System.Windows.Forms.Keys.F2}, New Object() {Me.cmbHinsyu_0}, New String() {"ShortcutClear"}))
        Me.cmbHinsyu_0.SideButtons.AddRange(New GrapeCity.Win.Editors.SideButtonBase() {Me.DropDownButton10})
        '
        'DropDownButton10
        '
        Me.DropDownButton10.Name = "DropDownButton10"
        '
        'cmbHini
        '
        Me.cmbHini.DropDown.AllowResize = False
        resources.ApplyResources(Me.cmbHini, "cmbHini")
        Me.cmbHini.ListHeaderPane.Visible = False
        Me.cmbHini.Name = "cmbHini"
        Me.GcShortcut1.SetShortcuts(Me.cmbHini, New GrapeCity.Win.Editors.ShortcutCollection(New System.Windows.Forms.Keys() {System.Windows.Forms.Keys.F2}, New Object() {Me.cmbHini}, New String() {"ShortcutClear"}))
        Me.cmbHini.SideButtons.AddRange(New GrapeCity.Win.Editors.SideButtonBase() {Me.DropDownButton9})
        '
        'DropDownButton9
        '
        Me.DropDownButton9.Name = "DropDownButton9"
        '
        'txtFreeDate_0
        '
        Me.txtFreeDate_0.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtFreeDate_0.ContentAlignment = System.Drawing.ContentAlignment.MiddleLeft
        DateYearDisplayField2.ShowLeadingZero = True
        DateLiteralDisplayField3.Text = "/"
        DateMonthDisplayField2.ShowLeadingZero = True
        DateLiteralDisplayField4.Text = "/"
        DateDayDisplayField2.ShowLeadingZero = True
        Me.txtFreeDate_0.DisplayFields.AddRange(New GrapeCity.Win.Editors.Fields.DateDisplayField() {DateYearDisplayField2, DateLiteralDisplayField3, DateMonthDisplayField2, DateLiteralDisplayField4, DateDayDisplayField2})
        resources.ApplyResources(Me.txtFreeDate_0, "txtFreeDate_0")
        Me.txtFreeDate_0.Name = "txtFreeDate_0"
        Me.GcShortcut1.SetShortcuts(Me.txtFreeDate_0, New GrapeCity.Win.Editors.ShortcutCollection(New System.Windows.Forms.Keys() {System.Windows.Forms.Keys.F2, System.Windows.Forms.Keys.F5, CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Enter), System.Windows.Forms.Keys)}, New Object() {Me.txtFreeDate_0, Me.txtFreeDate_0, Me.txtFreeDate_0}, New String() {"ShortcutClear", "SetNow", "ApplyRecommendedValue"}))
        Me.txtFreeDate_0.SideButtons.AddRange(New GrapeCity.Win.Editors.SideButtonBase() {Me.DropDownButton3})
        Me.txtFreeDate_0.Value = Nothing
        '
        'DropDownButton3
        '
        Me.DropDownButton3.Name = "DropDownButton3"
        Me.DropDownButton3.Visible = GrapeCity.Win.Editors.ButtonVisibility.NotShown
        '
        'cmbKoumoku4_0
        '
        Me.cmbKoumoku4_0.ContentAlignment = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmbKoumoku4_0.DropDown.AllowResize = False
        Me.cmbKoumoku4_0.DropDown.Height = 150
        Me.cmbKoumoku4_0.DropDown.Width = 320
        Me.cmbKoumoku4_0.DropDownMaxHeight = 200
        resources.ApplyResources(Me.cmbKoumoku4_0, "cmbKoumoku4_0")
        Me.cmbKoumoku4_0.ListHeaderPane.Visible = False
        Me.cmbKoumoku4_0.Name = "cmbKoumoku4_0"
        Me.cmbKoumoku4_0.SideButtons.AddRange(New GrapeCity.Win.Editors.SideButtonBase() {Me.DropDownButton2})
        '
        'DropDownButton2
        '
        Me.DropDownButton2.Name = "DropDownButton2"
        '
        'cmbKoumoku4_2_0
        '
        Me.cmbKoumoku4_2_0.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.cmbKoumoku4_2_0.ContentAlignment = System.Drawing.ContentAlignment.MiddleLeft
        resources.ApplyResources(Me.cmbKoumoku4_2_0, "cmbKoumoku4_2_0")
        Me.cmbKoumoku4_2_0.Name = "cmbKoumoku4_2_0"
        Me.cmbKoumoku4_2_0.ReadOnly = True
        '
        'lblFSyousuu2_0
        '
        resources.ApplyResources(Me.lblFSyousuu2_0, "lblFSyousuu2_0")
        Me.lblFSyousuu2_0.Name = "lblFSyousuu2_0"
        '
        'lblFSyousuu1_0
        '
        resources.ApplyResources(Me.lblFSyousuu1_0, "lblFSyousuu1_0")
        Me.lblFSyousuu1_0.Name = "lblFSyousuu1_0"
        '
        'lblFreeDate_0
        '
        resources.ApplyResources(Me.lblFreeDate_0, "lblFreeDate_0")
        Me.lblFreeDate_0.Name = "lblFreeDate_0"
        '
        'txtLotNo_0
        '
        Me.txtLotNo_0.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtLotNo_0.ContentAlignment = System.Drawing.ContentAlignment.MiddleLeft
        resources.ApplyResources(Me.txtLotNo_0, "txtLotNo_0")
        Me.txtLotNo_0.Format = "9"
        Me.txtLotNo_0.MaxLength = 9
        Me.txtLotNo_0.Name = "txtLotNo_0"
        '
        'lblLotNo_0
        '
        resources.ApplyResources(Me.lblLotNo_0, "lblLotNo_0")
        Me.lblLotNo_0.Name = "lblLotNo_0"
        '
        'Line5_4
        '
        resources.ApplyResources(Me.Line5_4, "Line5_4")
        Me.Line5_4.Name = "Line5_4"
        '
        'Label46_0
        '
        resources.ApplyResources(Me.Label46_0, "Label46_0")
        Me.Label46_0.Name = "Label46_0"
        '
        'Label45_0
        '
        resources.ApplyResources(Me.Label45_0, "Label45_0")
        Me.Label45_0.Name = "Label45_0"
        '
        'Label44_0
        '
        resources.ApplyResources(Me.Label44_0, "Label44_0")
        Me.Label44_0.Name = "Label44_0"
        '
        'Label12_0
        '
        resources.ApplyResources(Me.Label12_0, "Label12_0")
        Me.Label12_0.Name = "Label12_0"
        '
        'txtMemo
        '
        Me.txtMemo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.txtMemo, "txtMemo")
        Me.txtMemo.MaxLength = 50
        Me.txtMemo.Multiline = True
        Me.txtMemo.Name = "txtMemo"
        '
        'lblMemo_1
        '
        resources.ApplyResources(Me.lblMemo_1, "lblMemo_1")
        Me.lblMemo_1.Name = "lblMemo_1"
        '
        'lblMemo_0
        '
        resources.ApplyResources(Me.lblMemo_0, "lblMemo_0")
        Me.lblMemo_0.Name = "lblMemo_0"
        '
        'txtKoumoku4_0
        '
        Me.txtKoumoku4_0.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtKoumoku4_0.ContentAlignment = System.Drawing.ContentAlignment.MiddleLeft
        resources.ApplyResources(Me.txtKoumoku4_0, "txtKoumoku4_0")
        Me.txtKoumoku4_0.Format = "9"
        Me.txtKoumoku4_0.MaxLength = 20
        Me.txtKoumoku4_0.Name = "txtKoumoku4_0"
        '
        'lblKoumoku4_0
        '
        resources.ApplyResources(Me.lblKoumoku4_0, "lblKoumoku4_0")
        Me.lblKoumoku4_0.Name = "lblKoumoku4_0"
        '
        'Line5_3
        '
        resources.ApplyResources(Me.Line5_3, "Line5_3")
        Me.Line5_3.Name = "Line5_3"
        '
        'txtKoumoku3_0
        '
        Me.txtKoumoku3_0.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtKoumoku3_0.ContentAlignment = System.Drawing.ContentAlignment.MiddleLeft
        resources.ApplyResources(Me.txtKoumoku3_0, "txtKoumoku3_0")
        Me.txtKoumoku3_0.Format = "9"
        Me.txtKoumoku3_0.MaxLength = 9
        Me.txtKoumoku3_0.Name = "txtKoumoku3_0"
        '
        'lblKoumoku3_0
        '
        resources.ApplyResources(Me.lblKoumoku3_0, "lblKoumoku3_0")
        Me.lblKoumoku3_0.Name = "lblKoumoku3_0"
        '
        'Line5_2
        '
        resources.ApplyResources(Me.Line5_2, "Line5_2")
        Me.Line5_2.Name = "Line5_2"
        '
        'txtKoumoku2_0
        '
        Me.txtKoumoku2_0.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtKoumoku2_0.ContentAlignment = System.Drawing.ContentAlignment.MiddleLeft
        resources.ApplyResources(Me.txtKoumoku2_0, "txtKoumoku2_0")
        Me.txtKoumoku2_0.Format = "9"
        Me.txtKoumoku2_0.MaxLength = 9
        Me.txtKoumoku2_0.Name = "txtKoumoku2_0"
        '
        'lblKoumoku2_0
        '
        resources.ApplyResources(Me.lblKoumoku2_0, "lblKoumoku2_0")
        Me.lblKoumoku2_0.Name = "lblKoumoku2_0"
        '
        'Line5_1
        '
        resources.ApplyResources(Me.Line5_1, "Line5_1")
        Me.Line5_1.Name = "Line5_1"
        '
        'txtKoumoku1_0
        '
        Me.txtKoumoku1_0.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtKoumoku1_0.ContentAlignment = System.Drawing.ContentAlignment.MiddleLeft
        resources.ApplyResources(Me.txtKoumoku1_0, "txtKoumoku1_0")
        Me.txtKoumoku1_0.Format = "9"
        Me.txtKoumoku1_0.MaxLength = 9
        Me.txtKoumoku1_0.Name = "txtKoumoku1_0"
        '
        'lblKoumoku1_0
        '
        resources.ApplyResources(Me.lblKoumoku1_0, "lblKoumoku1_0")
        Me.lblKoumoku1_0.Name = "lblKoumoku1_0"
        '
        'Line5_0
        '
        resources.ApplyResources(Me.Line5_0, "Line5_0")
        Me.Line5_0.Name = "Line5_0"
        '
        'lblHinsyu_0
        '
        resources.ApplyResources(Me.lblHinsyu_0, "lblHinsyu_0")
        Me.lblHinsyu_0.Name = "lblHinsyu_0"
        '
        'lblHini
        '
        resources.ApplyResources(Me.lblHini, "lblHini")
        Me.lblHini.Name = "lblHini"
        '
        'txtNensan_0
        '
        Me.txtNensan_0.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNensan_0.ContentAlignment = System.Drawing.ContentAlignment.MiddleLeft
        resources.ApplyResources(Me.txtNensan_0, "txtNensan_0")
        Me.txtNensan_0.MaxLength = 4
        Me.txtNensan_0.Name = "txtNensan_0"
        '
        'lblNensan_0
        '
        resources.ApplyResources(Me.lblNensan_0, "lblNensan_0")
        Me.lblNensan_0.Name = "lblNensan_0"
        '
        'lblUketukedate_0
        '
        resources.ApplyResources(Me.lblUketukedate_0, "lblUketukedate_0")
        Me.lblUketukedate_0.Name = "lblUketukedate_0"
        '
        'txtUketukecd
        '
        Me.txtUketukecd.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtUketukecd.ContentAlignment = System.Drawing.ContentAlignment.MiddleLeft
        resources.ApplyResources(Me.txtUketukecd, "txtUketukecd")
        Me.txtUketukecd.Format = "9"
        Me.txtUketukecd.MaxLength = 12
        Me.txtUketukecd.Name = "txtUketukecd"
        '
        'txtSampleno
        '
        Me.txtSampleno.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtSampleno.ContentAlignment = System.Drawing.ContentAlignment.MiddleLeft
        resources.ApplyResources(Me.txtSampleno, "txtSampleno")
        Me.txtSampleno.Name = "txtSampleno"
        Me.txtSampleno.ReadOnly = True
        '
        'lblUketukecd
        '
        resources.ApplyResources(Me.lblUketukecd, "lblUketukecd")
        Me.lblUketukecd.Name = "lblUketukecd"
        '
        'Label32_0
        '
        resources.ApplyResources(Me.Label32_0, "Label32_0")
        Me.Label32_0.Name = "Label32_0"
        '
        'SSRibbon4_3
        '
        Me.SSRibbon4_3.ActiveImage = CType(resources.GetObject("SSRibbon4_3.ActiveImage"), System.Drawing.Image)
        Me.SSRibbon4_3.Cursor = System.Windows.Forms.Cursors.Hand
        Me.SSRibbon4_3.DefaultImage = CType(resources.GetObject("SSRibbon4_3.DefaultImage"), System.Drawing.Image)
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
        Me.SSRibbon4_2.Cursor = System.Windows.Forms.Cursors.Hand
        Me.SSRibbon4_2.DefaultImage = CType(resources.GetObject("SSRibbon4_2.DefaultImage"), System.Drawing.Image)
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
        Me.SSRibbon4_1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.SSRibbon4_1.DefaultImage = CType(resources.GetObject("SSRibbon4_1.DefaultImage"), System.Drawing.Image)
        Me.SSRibbon4_1.FlatAppearance.BorderSize = 0
        resources.ApplyResources(Me.SSRibbon4_1, "SSRibbon4_1")
        Me.SSRibbon4_1.HoverImage = CType(resources.GetObject("SSRibbon4_1.HoverImage"), System.Drawing.Image)
        Me.SSRibbon4_1.Name = "SSRibbon4_1"
        Me.SSRibbon4_1.NormalImage = CType(resources.GetObject("SSRibbon4_1.NormalImage"), System.Drawing.Image)
        Me.SSRibbon4_1.PressedImage = CType(resources.GetObject("SSRibbon4_1.PressedImage"), System.Drawing.Image)
        Me.SSRibbon4_1.TabStop = False
        Me.SSRibbon4_1.UseVisualStyleBackColor = True
        '
        'SSRibbon4_0
        '
        Me.SSRibbon4_0.ActiveImage = CType(resources.GetObject("SSRibbon4_0.ActiveImage"), System.Drawing.Image)
        Me.SSRibbon4_0.Cursor = System.Windows.Forms.Cursors.Hand
        Me.SSRibbon4_0.DefaultImage = CType(resources.GetObject("SSRibbon4_0.DefaultImage"), System.Drawing.Image)
        Me.SSRibbon4_0.FlatAppearance.BorderSize = 0
        resources.ApplyResources(Me.SSRibbon4_0, "SSRibbon4_0")
        Me.SSRibbon4_0.HoverImage = CType(resources.GetObject("SSRibbon4_0.HoverImage"), System.Drawing.Image)
        Me.SSRibbon4_0.Name = "SSRibbon4_0"
        Me.SSRibbon4_0.NormalImage = CType(resources.GetObject("SSRibbon4_0.NormalImage"), System.Drawing.Image)
        Me.SSRibbon4_0.PressedImage = CType(resources.GetObject("SSRibbon4_0.PressedImage"), System.Drawing.Image)
        Me.SSRibbon4_0.TabStop = False
        Me.SSRibbon4_0.UseVisualStyleBackColor = True
        '
        'cmdKensaku1_3
        '
        Me.cmdKensaku1_3.ActiveImage = CType(resources.GetObject("cmdKensaku1_3.ActiveImage"), System.Drawing.Image)
        Me.cmdKensaku1_3.DefaultImage = CType(resources.GetObject("cmdKensaku1_3.DefaultImage"), System.Drawing.Image)
        Me.cmdKensaku1_3.DisableImage = CType(resources.GetObject("cmdKensaku1_3.DisableImage"), System.Drawing.Image)
        Me.cmdKensaku1_3.FlatAppearance.BorderSize = 0
        resources.ApplyResources(Me.cmdKensaku1_3, "cmdKensaku1_3")
        Me.cmdKensaku1_3.HoverImage = CType(resources.GetObject("cmdKensaku1_3.HoverImage"), System.Drawing.Image)
        Me.cmdKensaku1_3.Name = "cmdKensaku1_3"
        Me.cmdKensaku1_3.NormalImage = CType(resources.GetObject("cmdKensaku1_3.NormalImage"), System.Drawing.Image)
        Me.cmdKensaku1_3.PressedImage = CType(resources.GetObject("cmdKensaku1_3.PressedImage"), System.Drawing.Image)
        Me.cmdKensaku1_3.TabStop = False
        Me.cmdKensaku1_3.UseVisualStyleBackColor = True
        '
        'cmdKensaku1_2
        '
        Me.cmdKensaku1_2.ActiveImage = CType(resources.GetObject("cmdKensaku1_2.ActiveImage"), System.Drawing.Image)
        Me.cmdKensaku1_2.DefaultImage = CType(resources.GetObject("cmdKensaku1_2.DefaultImage"), System.Drawing.Image)
        Me.cmdKensaku1_2.DisableImage = CType(resources.GetObject("cmdKensaku1_2.DisableImage"), System.Drawing.Image)
        Me.cmdKensaku1_2.FlatAppearance.BorderSize = 0
        resources.ApplyResources(Me.cmdKensaku1_2, "cmdKensaku1_2")
        Me.cmdKensaku1_2.Name = "cmdKensaku1_2"
        Me.cmdKensaku1_2.NormalImage = CType(resources.GetObject("cmdKensaku1_2.NormalImage"), System.Drawing.Image)
        Me.cmdKensaku1_2.PressedImage = CType(resources.GetObject("cmdKensaku1_2.PressedImage"), System.Drawing.Image)
        Me.cmdKensaku1_2.TabStop = False
        Me.cmdKensaku1_2.UseVisualStyleBackColor = True
        '
        'cmdKensaku1_1
        '
        Me.cmdKensaku1_1.ActiveImage = CType(resources.GetObject("cmdKensaku1_1.ActiveImage"), System.Drawing.Image)
        Me.cmdKensaku1_1.DefaultImage = CType(resources.GetObject("cmdKensaku1_1.DefaultImage"), System.Drawing.Image)
        Me.cmdKensaku1_1.DisableImage = CType(resources.GetObject("cmdKensaku1_1.DisableImage"), System.Drawing.Image)
        Me.cmdKensaku1_1.FlatAppearance.BorderSize = 0
        resources.ApplyResources(Me.cmdKensaku1_1, "cmdKensaku1_1")
        Me.cmdKensaku1_1.HoverImage = CType(resources.GetObject("cmdKensaku1_1.HoverImage"), System.Drawing.Image)
        Me.cmdKensaku1_1.Name = "cmdKensaku1_1"
        Me.cmdKensaku1_1.NormalImage = CType(resources.GetObject("cmdKensaku1_1.NormalImage"), System.Drawing.Image)
        Me.cmdKensaku1_1.PressedImage = CType(resources.GetObject("cmdKensaku1_1.PressedImage"), System.Drawing.Image)
        Me.cmdKensaku1_1.TabStop = False
        Me.cmdKensaku1_1.UseVisualStyleBackColor = True
        '
        'cmdKensaku1_0
        '
        Me.cmdKensaku1_0.ActiveImage = CType(resources.GetObject("cmdKensaku1_0.ActiveImage"), System.Drawing.Image)
        Me.cmdKensaku1_0.DefaultImage = CType(resources.GetObject("cmdKensaku1_0.DefaultImage"), System.Drawing.Image)
        Me.cmdKensaku1_0.DisableImage = CType(resources.GetObject("cmdKensaku1_0.DisableImage"), System.Drawing.Image)
        Me.cmdKensaku1_0.FlatAppearance.BorderSize = 0
        resources.ApplyResources(Me.cmdKensaku1_0, "cmdKensaku1_0")
        Me.cmdKensaku1_0.HoverImage = CType(resources.GetObject("cmdKensaku1_0.HoverImage"), System.Drawing.Image)
        Me.cmdKensaku1_0.Name = "cmdKensaku1_0"
        Me.cmdKensaku1_0.NormalImage = CType(resources.GetObject("cmdKensaku1_0.NormalImage"), System.Drawing.Image)
        Me.cmdKensaku1_0.PressedImage = CType(resources.GetObject("cmdKensaku1_0.PressedImage"), System.Drawing.Image)
        Me.cmdKensaku1_0.TabStop = False
        Me.cmdKensaku1_0.UseVisualStyleBackColor = True
        '
        'SSActiveTabPanel2_0
        '
        Me.SSActiveTabPanel2_0.Controls.Add(Me.picUra_1)
        Me.SSActiveTabPanel2_0.Controls.Add(Me.picUra_0)
        Me.SSActiveTabPanel2_0.Controls.Add(Me.pic_Toku)
        Me.SSActiveTabPanel2_0.Controls.Add(Me.picSpace)
        Me.SSActiveTabPanel2_0.Controls.Add(Me.picOmote2_1)
        Me.SSActiveTabPanel2_0.Controls.Add(Me.picOmote2_0)
        Me.SSActiveTabPanel2_0.Controls.Add(Me.picOmote_1)
        Me.SSActiveTabPanel2_0.Controls.Add(Me.picOmote_0)
        Me.SSActiveTabPanel2_0.Controls.Add(Me.picDoukatu_1)
        Me.SSActiveTabPanel2_0.Controls.Add(Me.picDoukatu_0)
        Me.SSActiveTabPanel2_0.Controls.Add(Me.Line23)
        Me.SSActiveTabPanel2_0.Controls.Add(Me.picAtumi_1)
        Me.SSActiveTabPanel2_0.Controls.Add(Me.picAtumi_0)
        resources.ApplyResources(Me.SSActiveTabPanel2_0, "SSActiveTabPanel2_0")
        Me.SSActiveTabPanel2_0.Name = "SSActiveTabPanel2_0"
        Me.SSActiveTabPanel2_0.UseVisualStyleBackColor = True
        '
        'picUra_1
        '
        resources.ApplyResources(Me.picUra_1, "picUra_1")
        Me.picUra_1.Name = "picUra_1"
        Me.picUra_1.TabStop = False
        '
        'picUra_0
        '
        resources.ApplyResources(Me.picUra_0, "picUra_0")
        Me.picUra_0.Name = "picUra_0"
        Me.picUra_0.TabStop = False
        '
        'pic_Toku
        '
        resources.ApplyResources(Me.pic_Toku, "pic_Toku")
        Me.pic_Toku.Name = "pic_Toku"
        '
        'picSpace
        '
        resources.ApplyResources(Me.picSpace, "picSpace")
        Me.picSpace.Name = "picSpace"
        Me.picSpace.TabStop = False
        '
        'picOmote2_1
        '
        resources.ApplyResources(Me.picOmote2_1, "picOmote2_1")
        Me.picOmote2_1.Name = "picOmote2_1"
        Me.picOmote2_1.TabStop = False
        '
        'picOmote2_0
        '
        resources.ApplyResources(Me.picOmote2_0, "picOmote2_0")
        Me.picOmote2_0.Name = "picOmote2_0"
        Me.picOmote2_0.TabStop = False
        '
        'picOmote_1
        '
        resources.ApplyResources(Me.picOmote_1, "picOmote_1")
        Me.picOmote_1.Name = "picOmote_1"
        Me.picOmote_1.TabStop = False
        '
        'picOmote_0
        '
        resources.ApplyResources(Me.picOmote_0, "picOmote_0")
        Me.picOmote_0.Name = "picOmote_0"
        Me.picOmote_0.TabStop = False
        '
        'picDoukatu_1
        '
        resources.ApplyResources(Me.picDoukatu_1, "picDoukatu_1")
        Me.picDoukatu_1.Name = "picDoukatu_1"
        Me.picDoukatu_1.TabStop = False
        '
        'picDoukatu_0
        '
        resources.ApplyResources(Me.picDoukatu_0, "picDoukatu_0")
        Me.picDoukatu_0.Name = "picDoukatu_0"
        Me.picDoukatu_0.TabStop = False
        '
        'Line23
        '
        resources.ApplyResources(Me.Line23, "Line23")
        Me.Line23.Name = "Line23"
        '
        'picAtumi_1
        '
        resources.ApplyResources(Me.picAtumi_1, "picAtumi_1")
        Me.picAtumi_1.Name = "picAtumi_1"
        Me.picAtumi_1.TabStop = False
        '
        'picAtumi_0
        '
        resources.ApplyResources(Me.picAtumi_0, "picAtumi_0")
        Me.picAtumi_0.Name = "picAtumi_0"
        Me.picAtumi_0.TabStop = False
        '
        'SSActiveTabPanel3_0
        '
        Me.SSActiveTabPanel3_0.BackColor = System.Drawing.Color.White
        Me.SSActiveTabPanel3_0.Controls.Add(Me.picJyozoGenmai)
        Me.SSActiveTabPanel3_0.Controls.Add(Me.Frame4)
        Me.SSActiveTabPanel3_0.Controls.Add(Me.Frame5)
        Me.SSActiveTabPanel3_0.Controls.Add(Me.GroupBox1)
        Me.SSActiveTabPanel3_0.Controls.Add(Me.Frame2)
        Me.SSActiveTabPanel3_0.Controls.Add(Me.picGenmai)
        Me.SSActiveTabPanel3_0.Controls.Add(Me.picSeimai)
        resources.ApplyResources(Me.SSActiveTabPanel3_0, "SSActiveTabPanel3_0")
        Me.SSActiveTabPanel3_0.Name = "SSActiveTabPanel3_0"
        '
        'picJyozoGenmai
        '
        resources.ApplyResources(Me.picJyozoGenmai, "picJyozoGenmai")
        Me.picJyozoGenmai.Name = "picJyozoGenmai"
        Me.picJyozoGenmai.TabStop = False
        '
        'Frame4
        '
        Me.Frame4.Controls.Add(Me.optSmode_2)
        Me.Frame4.Controls.Add(Me.optSmode_1)
        Me.Frame4.Controls.Add(Me.txtTubust)
        Me.Frame4.Controls.Add(Me.txtSokuteitm)
        Me.Frame4.Controls.Add(Me.optSmode_0)
        Me.Frame4.Controls.Add(Me.Picture11_0)
        resources.ApplyResources(Me.Frame4, "Frame4")
        Me.Frame4.Name = "Frame4"
        Me.Frame4.TabStop = False
        '
        'optSmode_2
        '
        resources.ApplyResources(Me.optSmode_2, "optSmode_2")
        Me.optSmode_2.Name = "optSmode_2"
        Me.optSmode_2.TabStop = True
        Me.optSmode_2.UseVisualStyleBackColor = True
        '
        'optSmode_1
        '
        resources.ApplyResources(Me.optSmode_1, "optSmode_1")
        Me.optSmode_1.Name = "optSmode_1"
        Me.optSmode_1.TabStop = True
        Me.optSmode_1.UseVisualStyleBackColor = True
        '
        'txtTubust
        '
        resources.ApplyResources(Me.txtTubust, "txtTubust")
        Me.txtTubust.Maximum = New Decimal(New Integer() {2000, 0, 0, 0})
        Me.txtTubust.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.txtTubust.Name = "txtTubust"
        Me.txtTubust.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'txtSokuteitm
        '
        resources.ApplyResources(Me.txtSokuteitm, "txtSokuteitm")
        Me.txtSokuteitm.Maximum = New Decimal(New Integer() {120, 0, 0, 0})
        Me.txtSokuteitm.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.txtSokuteitm.Name = "txtSokuteitm"
        Me.txtSokuteitm.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'optSmode_0
        '
        resources.ApplyResources(Me.optSmode_0, "optSmode_0")
        Me.optSmode_0.Name = "optSmode_0"
        Me.optSmode_0.TabStop = True
        Me.optSmode_0.UseVisualStyleBackColor = True
        '
        'Picture11_0
        '
        resources.ApplyResources(Me.Picture11_0, "Picture11_0")
        Me.Picture11_0.Name = "Picture11_0"
        Me.Picture11_0.TabStop = False
        '
        'Frame5
        '
        Me.Frame5.Controls.Add(Me.chkUra)
        Me.Frame5.Controls.Add(Me.Label8_0)
        Me.Frame5.Controls.Add(Me.chkAtumi)
        Me.Frame5.Controls.Add(Me.chkDoukatu)
        Me.Frame5.Controls.Add(Me.chkOmote2)
        Me.Frame5.Controls.Add(Me.chkOmote)
        Me.Frame5.Controls.Add(Me.Picture12_0)
        resources.ApplyResources(Me.Frame5, "Frame5")
        Me.Frame5.Name = "Frame5"
        Me.Frame5.TabStop = False
        '
        'chkUra
        '
        resources.ApplyResources(Me.chkUra, "chkUra")
        Me.chkUra.Name = "chkUra"
        Me.chkUra.UseVisualStyleBackColor = True
        '
        'Label8_0
        '
        resources.ApplyResources(Me.Label8_0, "Label8_0")
        Me.Label8_0.Name = "Label8_0"
        '
        'chkAtumi
        '
        resources.ApplyResources(Me.chkAtumi, "chkAtumi")
        Me.chkAtumi.Name = "chkAtumi"
        Me.chkAtumi.UseVisualStyleBackColor = True
        '
        'chkDoukatu
        '
        resources.ApplyResources(Me.chkDoukatu, "chkDoukatu")
        Me.chkDoukatu.Name = "chkDoukatu"
        Me.chkDoukatu.UseVisualStyleBackColor = True
        '
        'chkOmote2
        '
        resources.ApplyResources(Me.chkOmote2, "chkOmote2")
        Me.chkOmote2.Name = "chkOmote2"
        Me.chkOmote2.UseVisualStyleBackColor = True
        '
        'chkOmote
        '
        resources.ApplyResources(Me.chkOmote, "chkOmote")
        Me.chkOmote.Name = "chkOmote"
        Me.chkOmote.UseVisualStyleBackColor = True
        '
        'Picture12_0
        '
        resources.ApplyResources(Me.Picture12_0, "Picture12_0")
        Me.Picture12_0.Name = "Picture12_0"
        Me.Picture12_0.TabStop = False
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.chkCode)
        Me.GroupBox1.Controls.Add(Me.PictureBox1)
        resources.ApplyResources(Me.GroupBox1, "GroupBox1")
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.TabStop = False
        '
        'chkCode
        '
        resources.ApplyResources(Me.chkCode, "chkCode")
        Me.chkCode.Name = "chkCode"
        Me.chkCode.UseVisualStyleBackColor = True
        '
        'PictureBox1
        '
        resources.ApplyResources(Me.PictureBox1, "PictureBox1")
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.TabStop = False
        '
        'Frame2
        '
        Me.Frame2.Controls.Add(Me.optSokutei2)
        Me.Frame2.Controls.Add(Me.optSokutei1)
        Me.Frame2.Controls.Add(Me.Picture12_2)
        resources.ApplyResources(Me.Frame2, "Frame2")
        Me.Frame2.Name = "Frame2"
        Me.Frame2.TabStop = False
        '
        'optSokutei2
        '
        resources.ApplyResources(Me.optSokutei2, "optSokutei2")
        Me.optSokutei2.Name = "optSokutei2"
        Me.optSokutei2.TabStop = True
        Me.optSokutei2.UseVisualStyleBackColor = True
        '
        'optSokutei1
        '
        Me.optSokutei1.Checked = True
        resources.ApplyResources(Me.optSokutei1, "optSokutei1")
        Me.optSokutei1.Name = "optSokutei1"
        Me.optSokutei1.TabStop = True
        Me.optSokutei1.UseVisualStyleBackColor = True
        '
        'Picture12_2
        '
        resources.ApplyResources(Me.Picture12_2, "Picture12_2")
        Me.Picture12_2.Name = "Picture12_2"
        Me.Picture12_2.TabStop = False
        '
        'picGenmai
        '
        resources.ApplyResources(Me.picGenmai, "picGenmai")
        Me.picGenmai.Name = "picGenmai"
        Me.picGenmai.TabStop = False
        '
        'picSeimai
        '
        resources.ApplyResources(Me.picSeimai, "picSeimai")
        Me.picSeimai.Name = "picSeimai"
        Me.picSeimai.TabStop = False
        '
        'GcTabPage1
        '
        resources.ApplyResources(Me.GcTabPage1, "GcTabPage1")
        Me.GcTabPage1.Name = "GcTabPage1"
        Me.GcTabPage1.UseVisualStyleBackColor = True
        '
        'GcTabPage2
        '
        resources.ApplyResources(Me.GcTabPage2, "GcTabPage2")
        Me.GcTabPage2.Name = "GcTabPage2"
        Me.GcTabPage2.UseVisualStyleBackColor = True
        '
        'GcTabPage3
        '
        resources.ApplyResources(Me.GcTabPage3, "GcTabPage3")
        Me.GcTabPage3.Name = "GcTabPage3"
        Me.GcTabPage3.UseVisualStyleBackColor = True
        '
        'SSActiveTabs2_0
        '
        resources.ApplyResources(Me.SSActiveTabs2_0, "SSActiveTabs2_0")
        Me.SSActiveTabs2_0.BackColor = System.Drawing.Color.White
        Me.SSActiveTabs2_0.Cursor = System.Windows.Forms.Cursors.Default
        Me.SSActiveTabs2_0.Flat = True
        Me.SSActiveTabs2_0.Name = "SSActiveTabs2_0"
        Me.SSActiveTabs2_0.TabPages.Add(Me.SSActiveTabPanel4)
        Me.SSActiveTabs2_0.TabPages.Add(Me.SSActiveTabPanel5)
        Me.SSActiveTabs2_0.TabPages.Add(Me.SSActiveTabPanel6)
        Me.SSActiveTabs2_0.TransparentBackground = True
        '
        'SSActiveTabPanel4
        '
        Me.SSActiveTabPanel4.Controls.Add(Me.Label34)
        Me.SSActiveTabPanel4.Controls.Add(Me.Label35)
        Me.SSActiveTabPanel4.Controls.Add(Me.Label47)
        Me.SSActiveTabPanel4.Controls.Add(Me.Frame_精米大分類)
        resources.ApplyResources(Me.SSActiveTabPanel4, "SSActiveTabPanel4")
        Me.SSActiveTabPanel4.Name = "SSActiveTabPanel4"
        Me.SSActiveTabPanel4.UseVisualStyleBackColor = True
        '
        'Label34
        '
        Me.Label34.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Label34.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.Label34, "Label34")
        Me.Label34.Name = "Label34"
        '
        'Label35
        '
        Me.Label35.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label35.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.Label35, "Label35")
        Me.Label35.Name = "Label35"
        '
        'Label47
        '
        Me.Label47.BackColor = System.Drawing.Color.Black
        resources.ApplyResources(Me.Label47, "Label47")
        Me.Label47.Name = "Label47"
        '
        'Frame_精米大分類
        '
        resources.ApplyResources(Me.Frame_精米大分類, "Frame_精米大分類")
        Me.Frame_精米大分類.Name = "Frame_精米大分類"
        Me.Frame_精米大分類.TabStop = False
        '
        'SSActiveTabPanel5
        '
        Me.SSActiveTabPanel5.Controls.Add(Me.Label11)
        Me.SSActiveTabPanel5.Controls.Add(Me.Label18)
        Me.SSActiveTabPanel5.Controls.Add(Me.Label9)
        Me.SSActiveTabPanel5.Controls.Add(Me.Frame_精米中分類)
        resources.ApplyResources(Me.SSActiveTabPanel5, "SSActiveTabPanel5")
        Me.SSActiveTabPanel5.Name = "SSActiveTabPanel5"
        Me.SSActiveTabPanel5.UseVisualStyleBackColor = True
        '
        'Label11
        '
        Me.Label11.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Label11.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.Label11, "Label11")
        Me.Label11.Name = "Label11"
        '
        'Label18
        '
        Me.Label18.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label18.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.Label18, "Label18")
        Me.Label18.Name = "Label18"
        '
        'Label9
        '
        Me.Label9.BackColor = System.Drawing.Color.Black
        resources.ApplyResources(Me.Label9, "Label9")
        Me.Label9.Name = "Label9"
        '
        'Frame_精米中分類
        '
        resources.ApplyResources(Me.Frame_精米中分類, "Frame_精米中分類")
        Me.Frame_精米中分類.Name = "Frame_精米中分類"
        Me.Frame_精米中分類.TabStop = False
        '
        'SSActiveTabPanel6
        '
        Me.SSActiveTabPanel6.Controls.Add(Me.Label19)
        Me.SSActiveTabPanel6.Controls.Add(Me.Label20)
        Me.SSActiveTabPanel6.Controls.Add(Me.Label7)
        Me.SSActiveTabPanel6.Controls.Add(Me.Label13)
        Me.SSActiveTabPanel6.Controls.Add(Me.Label10)
        Me.SSActiveTabPanel6.Controls.Add(Me.Label12)
        Me.SSActiveTabPanel6.Controls.Add(Me.Panel_精米小分類)
        Me.SSActiveTabPanel6.Controls.Add(Me.Frame_精米小分類)
        resources.ApplyResources(Me.SSActiveTabPanel6, "SSActiveTabPanel6")
        Me.SSActiveTabPanel6.Name = "SSActiveTabPanel6"
        Me.SSActiveTabPanel6.UseVisualStyleBackColor = True
        '
        'Label19
        '
        Me.Label19.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Label19.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.Label19, "Label19")
        Me.Label19.Name = "Label19"
        '
        'Label20
        '
        Me.Label20.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label20.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.Label20, "Label20")
        Me.Label20.Name = "Label20"
        '
        'Label7
        '
        resources.ApplyResources(Me.Label7, "Label7")
        Me.Label7.Name = "Label7"
        '
        'Label13
        '
        Me.Label13.BackColor = System.Drawing.Color.Black
        resources.ApplyResources(Me.Label13, "Label13")
        Me.Label13.Name = "Label13"
        '
        'Label10
        '
        resources.ApplyResources(Me.Label10, "Label10")
        Me.Label10.Name = "Label10"
        '
        'Label12
        '
        resources.ApplyResources(Me.Label12, "Label12")
        Me.Label12.Name = "Label12"
        '
        'Panel_精米小分類
        '
        resources.ApplyResources(Me.Panel_精米小分類, "Panel_精米小分類")
        Me.Panel_精米小分類.Name = "Panel_精米小分類"
        '
        'Frame_精米小分類
        '
        resources.ApplyResources(Me.Frame_精米小分類, "Frame_精米小分類")
        Me.Frame_精米小分類.Name = "Frame_精米小分類"
        Me.Frame_精米小分類.TabStop = False
        '
        'picMode_0
        '
        Me.picMode_0.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.picMode_0, "picMode_0")
        Me.picMode_0.Name = "picMode_0"
        '
        'picMode_1
        '
        Me.picMode_1.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.picMode_1, "picMode_1")
        Me.picMode_1.Name = "picMode_1"
        '
        'picMode_2
        '
        Me.picMode_2.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.picMode_2, "picMode_2")
        Me.picMode_2.Name = "picMode_2"
        '
        'picMode_3
        '
        Me.picMode_3.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.picMode_3, "picMode_3")
        Me.picMode_3.Name = "picMode_3"
        '
        'SSActiveTabs2_1
        '
        resources.ApplyResources(Me.SSActiveTabs2_1, "SSActiveTabs2_1")
        Me.SSActiveTabs2_1.BackColor = System.Drawing.Color.White
        Me.SSActiveTabs2_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.SSActiveTabs2_1.Flat = True
        Me.SSActiveTabs2_1.Name = "SSActiveTabs2_1"
        Me.SSActiveTabs2_1.TabPages.Add(Me.SSActiveTabPanel11_1)
        Me.SSActiveTabs2_1.TabPages.Add(Me.SSActiveTabPanel12_1)
        Me.SSActiveTabs2_1.TabPages.Add(Me.GcTabPage4)
        Me.SSActiveTabs2_1.TransparentBackground = True
        '
        'SSActiveTabPanel11_1
        '
        Me.SSActiveTabPanel11_1.Controls.Add(Me.Label21)
        Me.SSActiveTabPanel11_1.Controls.Add(Me.Label22)
        Me.SSActiveTabPanel11_1.Controls.Add(Me.Label23)
        Me.SSActiveTabPanel11_1.Controls.Add(Me.Frame_玄米大分類)
        resources.ApplyResources(Me.SSActiveTabPanel11_1, "SSActiveTabPanel11_1")
        Me.SSActiveTabPanel11_1.Name = "SSActiveTabPanel11_1"
        Me.SSActiveTabPanel11_1.UseVisualStyleBackColor = True
        '
        'Label21
        '
        Me.Label21.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Label21.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.Label21, "Label21")
        Me.Label21.Name = "Label21"
        '
        'Label22
        '
        Me.Label22.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label22.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.Label22, "Label22")
        Me.Label22.Name = "Label22"
        '
        'Label23
        '
        Me.Label23.BackColor = System.Drawing.Color.Black
        resources.ApplyResources(Me.Label23, "Label23")
        Me.Label23.Name = "Label23"
        '
        'Frame_玄米大分類
        '
        resources.ApplyResources(Me.Frame_玄米大分類, "Frame_玄米大分類")
        Me.Frame_玄米大分類.Name = "Frame_玄米大分類"
        Me.Frame_玄米大分類.TabStop = False
        '
        'SSActiveTabPanel12_1
        '
        Me.SSActiveTabPanel12_1.Controls.Add(Me.Label24)
        Me.SSActiveTabPanel12_1.Controls.Add(Me.Label25)
        Me.SSActiveTabPanel12_1.Controls.Add(Me.Label8)
        Me.SSActiveTabPanel12_1.Controls.Add(Me.Frame_玄米中分類)
        resources.ApplyResources(Me.SSActiveTabPanel12_1, "SSActiveTabPanel12_1")
        Me.SSActiveTabPanel12_1.Name = "SSActiveTabPanel12_1"
        Me.SSActiveTabPanel12_1.UseVisualStyleBackColor = True
        '
        'Label24
        '
        Me.Label24.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Label24.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.Label24, "Label24")
        Me.Label24.Name = "Label24"
        '
        'Label25
        '
        Me.Label25.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label25.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.Label25, "Label25")
        Me.Label25.Name = "Label25"
        '
        'Label8
        '
        Me.Label8.BackColor = System.Drawing.Color.Black
        resources.ApplyResources(Me.Label8, "Label8")
        Me.Label8.Name = "Label8"
        '
        'Frame_玄米中分類
        '
        resources.ApplyResources(Me.Frame_玄米中分類, "Frame_玄米中分類")
        Me.Frame_玄米中分類.Name = "Frame_玄米中分類"
        Me.Frame_玄米中分類.TabStop = False
        '
        'GcTabPage4
        '
        Me.GcTabPage4.Controls.Add(Me.Label14)
        Me.GcTabPage4.Controls.Add(Me.Label26)
        Me.GcTabPage4.Controls.Add(Me.Label15)
        Me.GcTabPage4.Controls.Add(Me.Label27)
        Me.GcTabPage4.Controls.Add(Me.Label16)
        Me.GcTabPage4.Controls.Add(Me.Label17)
        Me.GcTabPage4.Controls.Add(Me.Panel_玄米小分類)
        Me.GcTabPage4.Controls.Add(Me.Frame_玄米小分類)
        resources.ApplyResources(Me.GcTabPage4, "GcTabPage4")
        Me.GcTabPage4.Name = "GcTabPage4"
        Me.GcTabPage4.UseVisualStyleBackColor = True
        '
        'Label14
        '
        Me.Label14.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Label14.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.Label14, "Label14")
        Me.Label14.Name = "Label14"
        '
        'Label26
        '
        Me.Label26.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label26.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.Label26, "Label26")
        Me.Label26.Name = "Label26"
        '
        'Label15
        '
        resources.ApplyResources(Me.Label15, "Label15")
        Me.Label15.Name = "Label15"
        '
        'Label27
        '
        Me.Label27.BackColor = System.Drawing.Color.Black
        resources.ApplyResources(Me.Label27, "Label27")
        Me.Label27.Name = "Label27"
        '
        'Label16
        '
        resources.ApplyResources(Me.Label16, "Label16")
        Me.Label16.Name = "Label16"
        '
        'Label17
        '
        resources.ApplyResources(Me.Label17, "Label17")
        Me.Label17.Name = "Label17"
        '
        'Panel_玄米小分類
        '
        resources.ApplyResources(Me.Panel_玄米小分類, "Panel_玄米小分類")
        Me.Panel_玄米小分類.Name = "Panel_玄米小分類"
        '
        'Frame_玄米小分類
        '
        resources.ApplyResources(Me.Frame_玄米小分類, "Frame_玄米小分類")
        Me.Frame_玄米小分類.Name = "Frame_玄米小分類"
        Me.Frame_玄米小分類.TabStop = False
        '
        'optSeiryu
        '
        Me.optSeiryu.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.optSeiryu, "optSeiryu")
        Me.optSeiryu.Name = "optSeiryu"
        Me.optSeiryu.UseVisualStyleBackColor = False
        '
        'optZenryu
        '
        Me.optZenryu.BackColor = System.Drawing.Color.Transparent
        Me.optZenryu.Checked = True
        resources.ApplyResources(Me.optZenryu, "optZenryu")
        Me.optZenryu.Name = "optZenryu"
        Me.optZenryu.TabStop = True
        Me.optZenryu.UseVisualStyleBackColor = False
        '
        'SSActiveTabs3
        '
        resources.ApplyResources(Me.SSActiveTabs3, "SSActiveTabs3")
        Me.SSActiveTabs3.BackColor = System.Drawing.Color.White
        Me.SSActiveTabs3.Cursor = System.Windows.Forms.Cursors.Default
        Me.SSActiveTabs3.Flat = True
        Me.SSActiveTabs3.Name = "SSActiveTabs3"
        Me.SSActiveTabs3.TabPages.Add(Me.SSActiveTabPanel7)
        Me.SSActiveTabs3.TabPages.Add(Me.SSActiveTabPanel8)
        Me.SSActiveTabs3.TabPages.Add(Me.SSActiveTabPanel9)
        Me.SSActiveTabs3.TabPages.Add(Me.SSActiveTabPanel10)
        Me.SSActiveTabs3.TransparentBackground = True
        '
        'SSActiveTabPanel7
        '
        Me.SSActiveTabPanel7.BackColor = System.Drawing.Color.White
        Me.SSActiveTabPanel7.Controls.Add(Me.lblNagasabunpu)
        Me.SSActiveTabPanel7.Controls.Add(Me.txtN1_2)
        Me.SSActiveTabPanel7.Controls.Add(Me.Label34_0)
        Me.SSActiveTabPanel7.Controls.Add(Me.txtN1_1)
        Me.SSActiveTabPanel7.Controls.Add(Me.Label33_0)
        Me.SSActiveTabPanel7.Controls.Add(Me.VSDraw1)
        resources.ApplyResources(Me.SSActiveTabPanel7, "SSActiveTabPanel7")
        Me.SSActiveTabPanel7.Name = "SSActiveTabPanel7"
        Me.SSActiveTabPanel7.UseVisualStyleBackColor = True
        '
        'lblNagasabunpu
        '
        resources.ApplyResources(Me.lblNagasabunpu, "lblNagasabunpu")
        Me.lblNagasabunpu.Name = "lblNagasabunpu"
        '
        'txtN1_2
        '
        Me.txtN1_2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtN1_2.ContentAlignment = System.Drawing.ContentAlignment.MiddleRight
        resources.ApplyResources(Me.txtN1_2, "txtN1_2")
        Me.txtN1_2.Name = "txtN1_2"
        Me.txtN1_2.ReadOnly = True
        Me.txtN1_2.TabStop = False
        '
        'Label34_0
        '
        resources.ApplyResources(Me.Label34_0, "Label34_0")
        Me.Label34_0.Name = "Label34_0"
        '
        'txtN1_1
        '
        Me.txtN1_1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtN1_1.ContentAlignment = System.Drawing.ContentAlignment.MiddleRight
        resources.ApplyResources(Me.txtN1_1, "txtN1_1")
        Me.txtN1_1.Name = "txtN1_1"
        Me.txtN1_1.ReadOnly = True
        Me.txtN1_1.TabStop = False
        '
        'Label33_0
        '
        resources.ApplyResources(Me.Label33_0, "Label33_0")
        Me.Label33_0.Name = "Label33_0"
        '
        'VSDraw1
        '
        resources.ApplyResources(Me.VSDraw1, "VSDraw1")
        Me.VSDraw1.Name = "VSDraw1"
        Me.VSDraw1.TabStop = False
        '
        'SSActiveTabPanel8
        '
        Me.SSActiveTabPanel8.BackColor = System.Drawing.Color.White
        Me.SSActiveTabPanel8.Controls.Add(Me.lblHababunpu)
        Me.SSActiveTabPanel8.Controls.Add(Me.txtH1_2)
        Me.SSActiveTabPanel8.Controls.Add(Me.Label11_0)
        Me.SSActiveTabPanel8.Controls.Add(Me.txtH1_1)
        Me.SSActiveTabPanel8.Controls.Add(Me.Label10_0)
        Me.SSActiveTabPanel8.Controls.Add(Me.VSDraw2)
        resources.ApplyResources(Me.SSActiveTabPanel8, "SSActiveTabPanel8")
        Me.SSActiveTabPanel8.Name = "SSActiveTabPanel8"
        Me.SSActiveTabPanel8.UseVisualStyleBackColor = True
        '
        'lblHababunpu
        '
        resources.ApplyResources(Me.lblHababunpu, "lblHababunpu")
        Me.lblHababunpu.Name = "lblHababunpu"
        '
        'txtH1_2
        '
        Me.txtH1_2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtH1_2.ContentAlignment = System.Drawing.ContentAlignment.MiddleRight
        resources.ApplyResources(Me.txtH1_2, "txtH1_2")
        Me.txtH1_2.Name = "txtH1_2"
        Me.txtH1_2.ReadOnly = True
        Me.txtH1_2.TabStop = False
        '
        'Label11_0
        '
        resources.ApplyResources(Me.Label11_0, "Label11_0")
        Me.Label11_0.Name = "Label11_0"
        '
        'txtH1_1
        '
        Me.txtH1_1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtH1_1.ContentAlignment = System.Drawing.ContentAlignment.MiddleRight
        resources.ApplyResources(Me.txtH1_1, "txtH1_1")
        Me.txtH1_1.Name = "txtH1_1"
        Me.txtH1_1.ReadOnly = True
        Me.txtH1_1.TabStop = False
        '
        'Label10_0
        '
        resources.ApplyResources(Me.Label10_0, "Label10_0")
        Me.Label10_0.Name = "Label10_0"
        '
        'VSDraw2
        '
        resources.ApplyResources(Me.VSDraw2, "VSDraw2")
        Me.VSDraw2.Name = "VSDraw2"
        Me.VSDraw2.TabStop = False
        '
        'SSActiveTabPanel9
        '
        Me.SSActiveTabPanel9.BackColor = System.Drawing.Color.White
        Me.SSActiveTabPanel9.Controls.Add(Me.lblAtumibunpu)
        Me.SSActiveTabPanel9.Controls.Add(Me.txtA1_2)
        Me.SSActiveTabPanel9.Controls.Add(Me.Label40_0)
        Me.SSActiveTabPanel9.Controls.Add(Me.txtA1_1)
        Me.SSActiveTabPanel9.Controls.Add(Me.Label39_0)
        Me.SSActiveTabPanel9.Controls.Add(Me.VSDraw3)
        resources.ApplyResources(Me.SSActiveTabPanel9, "SSActiveTabPanel9")
        Me.SSActiveTabPanel9.Name = "SSActiveTabPanel9"
        Me.SSActiveTabPanel9.UseVisualStyleBackColor = True
        '
        'lblAtumibunpu
        '
        resources.ApplyResources(Me.lblAtumibunpu, "lblAtumibunpu")
        Me.lblAtumibunpu.Name = "lblAtumibunpu"
        '
        'txtA1_2
        '
        Me.txtA1_2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtA1_2.ContentAlignment = System.Drawing.ContentAlignment.MiddleRight
        resources.ApplyResources(Me.txtA1_2, "txtA1_2")
        Me.txtA1_2.Name = "txtA1_2"
        Me.txtA1_2.ReadOnly = True
        Me.txtA1_2.TabStop = False
        '
        'Label40_0
        '
        resources.ApplyResources(Me.Label40_0, "Label40_0")
        Me.Label40_0.Name = "Label40_0"
        '
        'txtA1_1
        '
        Me.txtA1_1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtA1_1.ContentAlignment = System.Drawing.ContentAlignment.MiddleRight
        resources.ApplyResources(Me.txtA1_1, "txtA1_1")
        Me.txtA1_1.Name = "txtA1_1"
        Me.txtA1_1.ReadOnly = True
        Me.txtA1_1.TabStop = False
        '
        'Label39_0
        '
        resources.ApplyResources(Me.Label39_0, "Label39_0")
        Me.Label39_0.Name = "Label39_0"
        '
        'VSDraw3
        '
        resources.ApplyResources(Me.VSDraw3, "VSDraw3")
        Me.VSDraw3.Name = "VSDraw3"
        Me.VSDraw3.TabStop = False
        '
        'SSActiveTabPanel10
        '
        Me.SSActiveTabPanel10.BackColor = System.Drawing.Color.White
        Me.SSActiveTabPanel10.Controls.Add(Me.lblHakudobunpu)
        Me.SSActiveTabPanel10.Controls.Add(Me.txtW1_2)
        Me.SSActiveTabPanel10.Controls.Add(Me.Label42_0)
        Me.SSActiveTabPanel10.Controls.Add(Me.txtW1_1)
        Me.SSActiveTabPanel10.Controls.Add(Me.Label41_0)
        Me.SSActiveTabPanel10.Controls.Add(Me.VSDraw4)
        resources.ApplyResources(Me.SSActiveTabPanel10, "SSActiveTabPanel10")
        Me.SSActiveTabPanel10.Name = "SSActiveTabPanel10"
        Me.SSActiveTabPanel10.UseVisualStyleBackColor = True
        '
        'lblHakudobunpu
        '
        resources.ApplyResources(Me.lblHakudobunpu, "lblHakudobunpu")
        Me.lblHakudobunpu.Name = "lblHakudobunpu"
        '
        'txtW1_2
        '
        Me.txtW1_2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtW1_2.ContentAlignment = System.Drawing.ContentAlignment.MiddleRight
        resources.ApplyResources(Me.txtW1_2, "txtW1_2")
        Me.txtW1_2.Name = "txtW1_2"
        Me.txtW1_2.ReadOnly = True
        Me.txtW1_2.TabStop = False
        '
        'Label42_0
        '
        resources.ApplyResources(Me.Label42_0, "Label42_0")
        Me.Label42_0.Name = "Label42_0"
        '
        'txtW1_1
        '
        Me.txtW1_1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtW1_1.ContentAlignment = System.Drawing.ContentAlignment.MiddleRight
        resources.ApplyResources(Me.txtW1_1, "txtW1_1")
        Me.txtW1_1.Name = "txtW1_1"
        Me.txtW1_1.ReadOnly = True
        Me.txtW1_1.TabStop = False
        '
        'Label41_0
        '
        resources.ApplyResources(Me.Label41_0, "Label41_0")
        Me.Label41_0.Name = "Label41_0"
        '
        'VSDraw4
        '
        resources.ApplyResources(Me.VSDraw4, "VSDraw4")
        Me.VSDraw4.Name = "VSDraw4"
        Me.VSDraw4.TabStop = False
        '
        'Label37
        '
        resources.ApplyResources(Me.Label37, "Label37")
        Me.Label37.Name = "Label37"
        '
        'lblSoftNo
        '
        resources.ApplyResources(Me.lblSoftNo, "lblSoftNo")
        Me.lblSoftNo.Name = "lblSoftNo"
        '
        'SSPanel1
        '
        resources.ApplyResources(Me.SSPanel1, "SSPanel1")
        Me.SSPanel1.Controls.Add(Me.Image_SonohokaS)
        Me.SSPanel1.Controls.Add(Me.Image_JyouzouS)
        Me.SSPanel1.Controls.Add(Me.Shaishutubutton)
        Me.SSPanel1.Controls.Add(Me.Ssokuteibutton)
        Me.SSPanel1.Controls.Add(Me.SSRibbon1_7)
        Me.SSPanel1.Controls.Add(Me.SSRibbon1_6)
        Me.SSPanel1.Controls.Add(Me.SSRibbon1_4)
        Me.SSPanel1.Controls.Add(Me.SSRibbon1_3)
        Me.SSPanel1.Controls.Add(Me.SSRibbon1_1)
        Me.SSPanel1.Controls.Add(Me.SSRibbon1_0)
        Me.SSPanel1.Controls.Add(Me.SSPanel3)
        Me.SSPanel1.Controls.Add(Me.SSRibbon1_2)
        Me.SSPanel1.Controls.Add(Me.Image_GenmaiS)
        Me.SSPanel1.Controls.Add(Me.Image_SeimaiS)
        Me.SSPanel1.Name = "SSPanel1"
        '
        'Image_SonohokaS
        '
        Me.Image_SonohokaS.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.Image_SonohokaS, "Image_SonohokaS")
        Me.Image_SonohokaS.Name = "Image_SonohokaS"
        Me.Image_SonohokaS.TabStop = False
        '
        'Image_JyouzouS
        '
        Me.Image_JyouzouS.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.Image_JyouzouS, "Image_JyouzouS")
        Me.Image_JyouzouS.Name = "Image_JyouzouS"
        Me.Image_JyouzouS.TabStop = False
        '
        'Shaishutubutton
        '
        Me.Shaishutubutton.ActiveImage = CType(resources.GetObject("Shaishutubutton.ActiveImage"), System.Drawing.Image)
        Me.Shaishutubutton.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Shaishutubutton.DefaultImage = CType(resources.GetObject("Shaishutubutton.DefaultImage"), System.Drawing.Image)
        Me.Shaishutubutton.DisableImage = CType(resources.GetObject("Shaishutubutton.DisableImage"), System.Drawing.Image)
        Me.Shaishutubutton.HoverImage = CType(resources.GetObject("Shaishutubutton.HoverImage"), System.Drawing.Image)
        resources.ApplyResources(Me.Shaishutubutton, "Shaishutubutton")
        Me.Shaishutubutton.Name = "Shaishutubutton"
        Me.Shaishutubutton.NormalImage = CType(resources.GetObject("Shaishutubutton.NormalImage"), System.Drawing.Image)
        Me.Shaishutubutton.PressedImage = CType(resources.GetObject("Shaishutubutton.PressedImage"), System.Drawing.Image)
        Me.Shaishutubutton.TabStop = False
        Me.Shaishutubutton.UseVisualStyleBackColor = True
        '
        'Ssokuteibutton
        '
        Me.Ssokuteibutton.ActiveImage = CType(resources.GetObject("Ssokuteibutton.ActiveImage"), System.Drawing.Image)
        Me.Ssokuteibutton.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Ssokuteibutton.DefaultImage = CType(resources.GetObject("Ssokuteibutton.DefaultImage"), System.Drawing.Image)
        Me.Ssokuteibutton.DisableImage = CType(resources.GetObject("Ssokuteibutton.DisableImage"), System.Drawing.Image)
        Me.Ssokuteibutton.HoverImage = CType(resources.GetObject("Ssokuteibutton.HoverImage"), System.Drawing.Image)
        resources.ApplyResources(Me.Ssokuteibutton, "Ssokuteibutton")
        Me.Ssokuteibutton.Name = "Ssokuteibutton"
        Me.Ssokuteibutton.NormalImage = CType(resources.GetObject("Ssokuteibutton.NormalImage"), System.Drawing.Image)
        Me.Ssokuteibutton.PressedImage = CType(resources.GetObject("Ssokuteibutton.PressedImage"), System.Drawing.Image)
        Me.Ssokuteibutton.TabStop = False
        Me.Ssokuteibutton.UseVisualStyleBackColor = True
        '
        'SSRibbon1_7
        '
        Me.SSRibbon1_7.ActiveImage = CType(resources.GetObject("SSRibbon1_7.ActiveImage"), System.Drawing.Image)
        Me.SSRibbon1_7.Cursor = System.Windows.Forms.Cursors.Hand
        Me.SSRibbon1_7.DefaultImage = CType(resources.GetObject("SSRibbon1_7.DefaultImage"), System.Drawing.Image)
        Me.SSRibbon1_7.DisableImage = CType(resources.GetObject("SSRibbon1_7.DisableImage"), System.Drawing.Image)
        Me.SSRibbon1_7.HoverImage = CType(resources.GetObject("SSRibbon1_7.HoverImage"), System.Drawing.Image)
        resources.ApplyResources(Me.SSRibbon1_7, "SSRibbon1_7")
        Me.SSRibbon1_7.Name = "SSRibbon1_7"
        Me.SSRibbon1_7.NormalImage = CType(resources.GetObject("SSRibbon1_7.NormalImage"), System.Drawing.Image)
        Me.SSRibbon1_7.PressedImage = CType(resources.GetObject("SSRibbon1_7.PressedImage"), System.Drawing.Image)
        Me.SSRibbon1_7.TabStop = False
        Me.SSRibbon1_7.UseVisualStyleBackColor = True
        '
        'SSRibbon1_6
        '
        Me.SSRibbon1_6.ActiveImage = CType(resources.GetObject("SSRibbon1_6.ActiveImage"), System.Drawing.Image)
        Me.SSRibbon1_6.Cursor = System.Windows.Forms.Cursors.Hand
        Me.SSRibbon1_6.DefaultImage = CType(resources.GetObject("SSRibbon1_6.DefaultImage"), System.Drawing.Image)
        Me.SSRibbon1_6.DisableImage = CType(resources.GetObject("SSRibbon1_6.DisableImage"), System.Drawing.Image)
        Me.SSRibbon1_6.HoverImage = CType(resources.GetObject("SSRibbon1_6.HoverImage"), System.Drawing.Image)
        resources.ApplyResources(Me.SSRibbon1_6, "SSRibbon1_6")
        Me.SSRibbon1_6.Name = "SSRibbon1_6"
        Me.SSRibbon1_6.NormalImage = CType(resources.GetObject("SSRibbon1_6.NormalImage"), System.Drawing.Image)
        Me.SSRibbon1_6.PressedImage = CType(resources.GetObject("SSRibbon1_6.PressedImage"), System.Drawing.Image)
        Me.SSRibbon1_6.TabStop = False
        Me.SSRibbon1_6.UseVisualStyleBackColor = True
        '
        'SSRibbon1_4
        '
        Me.SSRibbon1_4.ActiveImage = CType(resources.GetObject("SSRibbon1_4.ActiveImage"), System.Drawing.Image)
        Me.SSRibbon1_4.Cursor = System.Windows.Forms.Cursors.Hand
        Me.SSRibbon1_4.DefaultImage = CType(resources.GetObject("SSRibbon1_4.DefaultImage"), System.Drawing.Image)
        Me.SSRibbon1_4.DisableImage = CType(resources.GetObject("SSRibbon1_4.DisableImage"), System.Drawing.Image)
        Me.SSRibbon1_4.HoverImage = CType(resources.GetObject("SSRibbon1_4.HoverImage"), System.Drawing.Image)
        resources.ApplyResources(Me.SSRibbon1_4, "SSRibbon1_4")
        Me.SSRibbon1_4.Name = "SSRibbon1_4"
        Me.SSRibbon1_4.NormalImage = CType(resources.GetObject("SSRibbon1_4.NormalImage"), System.Drawing.Image)
        Me.SSRibbon1_4.PressedImage = CType(resources.GetObject("SSRibbon1_4.PressedImage"), System.Drawing.Image)
        Me.SSRibbon1_4.TabStop = False
        Me.SSRibbon1_4.UseVisualStyleBackColor = True
        '
        'SSRibbon1_3
        '
        Me.SSRibbon1_3.ActiveImage = CType(resources.GetObject("SSRibbon1_3.ActiveImage"), System.Drawing.Image)
        Me.SSRibbon1_3.Cursor = System.Windows.Forms.Cursors.Hand
        Me.SSRibbon1_3.DefaultImage = CType(resources.GetObject("SSRibbon1_3.DefaultImage"), System.Drawing.Image)
        Me.SSRibbon1_3.DisableImage = CType(resources.GetObject("SSRibbon1_3.DisableImage"), System.Drawing.Image)
        Me.SSRibbon1_3.HoverImage = CType(resources.GetObject("SSRibbon1_3.HoverImage"), System.Drawing.Image)
        resources.ApplyResources(Me.SSRibbon1_3, "SSRibbon1_3")
        Me.SSRibbon1_3.Name = "SSRibbon1_3"
        Me.SSRibbon1_3.NormalImage = CType(resources.GetObject("SSRibbon1_3.NormalImage"), System.Drawing.Image)
        Me.SSRibbon1_3.PressedImage = CType(resources.GetObject("SSRibbon1_3.PressedImage"), System.Drawing.Image)
        Me.SSRibbon1_3.TabStop = False
        Me.SSRibbon1_3.UseVisualStyleBackColor = True
        '
        'SSRibbon1_1
        '
        Me.SSRibbon1_1.ActiveImage = CType(resources.GetObject("SSRibbon1_1.ActiveImage"), System.Drawing.Image)
        Me.SSRibbon1_1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.SSRibbon1_1.DefaultImage = CType(resources.GetObject("SSRibbon1_1.DefaultImage"), System.Drawing.Image)
        Me.SSRibbon1_1.DisableImage = CType(resources.GetObject("SSRibbon1_1.DisableImage"), System.Drawing.Image)
        Me.SSRibbon1_1.HoverImage = CType(resources.GetObject("SSRibbon1_1.HoverImage"), System.Drawing.Image)
        resources.ApplyResources(Me.SSRibbon1_1, "SSRibbon1_1")
        Me.SSRibbon1_1.Name = "SSRibbon1_1"
        Me.SSRibbon1_1.NormalImage = CType(resources.GetObject("SSRibbon1_1.NormalImage"), System.Drawing.Image)
        Me.SSRibbon1_1.PressedImage = CType(resources.GetObject("SSRibbon1_1.PressedImage"), System.Drawing.Image)
        Me.SSRibbon1_1.TabStop = False
        Me.SSRibbon1_1.UseVisualStyleBackColor = True
        '
        'SSRibbon1_0
        '
        Me.SSRibbon1_0.ActiveImage = CType(resources.GetObject("SSRibbon1_0.ActiveImage"), System.Drawing.Image)
        resources.ApplyResources(Me.SSRibbon1_0, "SSRibbon1_0")
        Me.SSRibbon1_0.Cursor = System.Windows.Forms.Cursors.Hand
        Me.SSRibbon1_0.DefaultImage = CType(resources.GetObject("SSRibbon1_0.DefaultImage"), System.Drawing.Image)
        Me.SSRibbon1_0.DisableImage = CType(resources.GetObject("SSRibbon1_0.DisableImage"), System.Drawing.Image)
        Me.SSRibbon1_0.HoverImage = CType(resources.GetObject("SSRibbon1_0.HoverImage"), System.Drawing.Image)
        Me.SSRibbon1_0.Name = "SSRibbon1_0"
        Me.SSRibbon1_0.NormalImage = CType(resources.GetObject("SSRibbon1_0.NormalImage"), System.Drawing.Image)
        Me.SSRibbon1_0.PressedImage = CType(resources.GetObject("SSRibbon1_0.PressedImage"), System.Drawing.Image)
        Me.SSRibbon1_0.TabStop = False
        Me.SSRibbon1_0.UseVisualStyleBackColor = True
        '
        'SSPanel3
        '
        Me.SSPanel3.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.SSPanel3, "SSPanel3")
        Me.SSPanel3.Controls.Add(Me.lblSokutei_h_8)
        Me.SSPanel3.Controls.Add(Me.lblKakusiWet)
        Me.SSPanel3.Controls.Add(Me.lblSokutei_h_7)
        Me.SSPanel3.Controls.Add(Me.lblSokutei_h_6)
        Me.SSPanel3.Controls.Add(Me.lblSokutei_h_5)
        Me.SSPanel3.Controls.Add(Me.lblSokutei_h_4)
        Me.SSPanel3.Controls.Add(Me.lblSokutei_h_2)
        Me.SSPanel3.Controls.Add(Me.lblSokutei_h_11)
        Me.SSPanel3.Controls.Add(Me.lblSokutei_h_1)
        Me.SSPanel3.Controls.Add(Me.lblSokutei_h_9)
        Me.SSPanel3.Controls.Add(Me.lblSokutei_h_3)
        Me.SSPanel3.Controls.Add(Me.lblSokutei_h_0)
        Me.SSPanel3.Name = "SSPanel3"
        '
        'lblSokutei_h_8
        '
        Me.lblSokutei_h_8.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.lblSokutei_h_8, "lblSokutei_h_8")
        Me.lblSokutei_h_8.ForeColor = System.Drawing.Color.Black
        Me.lblSokutei_h_8.Name = "lblSokutei_h_8"
        '
        'lblKakusiWet
        '
        resources.ApplyResources(Me.lblKakusiWet, "lblKakusiWet")
        Me.lblKakusiWet.Name = "lblKakusiWet"
        '
        'lblSokutei_h_7
        '
        Me.lblSokutei_h_7.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.lblSokutei_h_7, "lblSokutei_h_7")
        Me.lblSokutei_h_7.ForeColor = System.Drawing.Color.Black
        Me.lblSokutei_h_7.Name = "lblSokutei_h_7"
        '
        'lblSokutei_h_6
        '
        Me.lblSokutei_h_6.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.lblSokutei_h_6, "lblSokutei_h_6")
        Me.lblSokutei_h_6.ForeColor = System.Drawing.Color.Black
        Me.lblSokutei_h_6.Name = "lblSokutei_h_6"
        '
        'lblSokutei_h_5
        '
        Me.lblSokutei_h_5.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.lblSokutei_h_5, "lblSokutei_h_5")
        Me.lblSokutei_h_5.ForeColor = System.Drawing.Color.Black
        Me.lblSokutei_h_5.Name = "lblSokutei_h_5"
        '
        'lblSokutei_h_4
        '
        Me.lblSokutei_h_4.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.lblSokutei_h_4, "lblSokutei_h_4")
        Me.lblSokutei_h_4.ForeColor = System.Drawing.Color.Black
        Me.lblSokutei_h_4.Name = "lblSokutei_h_4"
        '
        'lblSokutei_h_2
        '
        Me.lblSokutei_h_2.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.lblSokutei_h_2, "lblSokutei_h_2")
        Me.lblSokutei_h_2.ForeColor = System.Drawing.Color.Black
        Me.lblSokutei_h_2.Name = "lblSokutei_h_2"
        '
        'lblSokutei_h_11
        '
        Me.lblSokutei_h_11.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.lblSokutei_h_11, "lblSokutei_h_11")
        Me.lblSokutei_h_11.ForeColor = System.Drawing.Color.Black
        Me.lblSokutei_h_11.Name = "lblSokutei_h_11"
        '
        'lblSokutei_h_1
        '
        Me.lblSokutei_h_1.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.lblSokutei_h_1, "lblSokutei_h_1")
        Me.lblSokutei_h_1.ForeColor = System.Drawing.Color.Black
        Me.lblSokutei_h_1.Name = "lblSokutei_h_1"
        '
        'lblSokutei_h_9
        '
        Me.lblSokutei_h_9.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.lblSokutei_h_9, "lblSokutei_h_9")
        Me.lblSokutei_h_9.ForeColor = System.Drawing.Color.Red
        Me.lblSokutei_h_9.Name = "lblSokutei_h_9"
        '
        'lblSokutei_h_3
        '
        Me.lblSokutei_h_3.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.lblSokutei_h_3, "lblSokutei_h_3")
        Me.lblSokutei_h_3.ForeColor = System.Drawing.Color.Red
        Me.lblSokutei_h_3.Name = "lblSokutei_h_3"
        '
        'lblSokutei_h_0
        '
        Me.lblSokutei_h_0.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.lblSokutei_h_0, "lblSokutei_h_0")
        Me.lblSokutei_h_0.ForeColor = System.Drawing.Color.Red
        Me.lblSokutei_h_0.Name = "lblSokutei_h_0"
        '
        'SSRibbon1_2
        '
        Me.SSRibbon1_2.ActiveImage = CType(resources.GetObject("SSRibbon1_2.ActiveImage"), System.Drawing.Image)
        Me.SSRibbon1_2.Cursor = System.Windows.Forms.Cursors.Hand
        Me.SSRibbon1_2.DefaultImage = CType(resources.GetObject("SSRibbon1_2.DefaultImage"), System.Drawing.Image)
        Me.SSRibbon1_2.DisableImage = CType(resources.GetObject("SSRibbon1_2.DisableImage"), System.Drawing.Image)
        Me.SSRibbon1_2.HoverImage = CType(resources.GetObject("SSRibbon1_2.HoverImage"), System.Drawing.Image)
        resources.ApplyResources(Me.SSRibbon1_2, "SSRibbon1_2")
        Me.SSRibbon1_2.Name = "SSRibbon1_2"
        Me.SSRibbon1_2.NormalImage = CType(resources.GetObject("SSRibbon1_2.NormalImage"), System.Drawing.Image)
        Me.SSRibbon1_2.PressedImage = CType(resources.GetObject("SSRibbon1_2.PressedImage"), System.Drawing.Image)
        Me.SSRibbon1_2.TabStop = False
        Me.SSRibbon1_2.UseVisualStyleBackColor = True
        '
        'Image_GenmaiS
        '
        Me.Image_GenmaiS.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.Image_GenmaiS, "Image_GenmaiS")
        Me.Image_GenmaiS.Name = "Image_GenmaiS"
        Me.Image_GenmaiS.TabStop = False
        '
        'Image_SeimaiS
        '
        Me.Image_SeimaiS.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.Image_SeimaiS, "Image_SeimaiS")
        Me.Image_SeimaiS.Name = "Image_SeimaiS"
        Me.Image_SeimaiS.TabStop = False
        '
        'SSActiveTabs2_2
        '
        resources.ApplyResources(Me.SSActiveTabs2_2, "SSActiveTabs2_2")
        Me.SSActiveTabs2_2.BackColor = System.Drawing.Color.White
        Me.SSActiveTabs2_2.Cursor = System.Windows.Forms.Cursors.Default
        Me.SSActiveTabs2_2.Flat = True
        Me.SSActiveTabs2_2.Name = "SSActiveTabs2_2"
        Me.SSActiveTabs2_2.TabPages.Add(Me.GcTabPage5)
        Me.SSActiveTabs2_2.TabPages.Add(Me.GcTabPage6)
        Me.SSActiveTabs2_2.TabPages.Add(Me.GcTabPage7)
        Me.SSActiveTabs2_2.TabStyle = New GrapeCity.Win.Containers.TabStyle(System.Drawing.Color.White, System.Drawing.Color.Black, System.Drawing.Color.Silver, Nothing, GrapeCity.Win.Common.TextEffect.Flat, GrapeCity.Win.Common.TextHAlign.Left, GrapeCity.Win.Common.TextVAlign.Top, GrapeCity.Win.Common.ImageAlign.Left, GrapeCity.Win.Common.TextWrapMode.NoWrap, GrapeCity.Win.Common.EllipsisMode.None, Nothing, Nothing, New GrapeCity.Win.Common.Margins(0, 0, 0, 0), New System.Drawing.Size(0, 0))
        '
        'GcTabPage5
        '
        Me.GcTabPage5.Controls.Add(Me.Label40)
        Me.GcTabPage5.Controls.Add(Me.Label41)
        Me.GcTabPage5.Controls.Add(Me.Label30)
        Me.GcTabPage5.Controls.Add(Me.Frame_醸造大分類)
        resources.ApplyResources(Me.GcTabPage5, "GcTabPage5")
        Me.GcTabPage5.Name = "GcTabPage5"
        Me.GcTabPage5.UseVisualStyleBackColor = True
        '
        'Label40
        '
        Me.Label40.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Label40.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.Label40, "Label40")
        Me.Label40.Name = "Label40"
        '
        'Label41
        '
        Me.Label41.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label41.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.Label41, "Label41")
        Me.Label41.Name = "Label41"
        '
        'Label30
        '
        Me.Label30.BackColor = System.Drawing.Color.Black
        resources.ApplyResources(Me.Label30, "Label30")
        Me.Label30.Name = "Label30"
        '
        'Frame_醸造大分類
        '
        resources.ApplyResources(Me.Frame_醸造大分類, "Frame_醸造大分類")
        Me.Frame_醸造大分類.Name = "Frame_醸造大分類"
        Me.Frame_醸造大分類.TabStop = False
        '
        'GcTabPage6
        '
        Me.GcTabPage6.Controls.Add(Me.Label31)
        Me.GcTabPage6.Controls.Add(Me.Label32)
        Me.GcTabPage6.Controls.Add(Me.Label33)
        Me.GcTabPage6.Controls.Add(Me.Frame_醸造中分類)
        resources.ApplyResources(Me.GcTabPage6, "GcTabPage6")
        Me.GcTabPage6.Name = "GcTabPage6"
        Me.GcTabPage6.UseVisualStyleBackColor = True
        '
        'Label31
        '
        Me.Label31.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Label31.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.Label31, "Label31")
        Me.Label31.Name = "Label31"
        '
        'Label32
        '
        Me.Label32.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label32.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.Label32, "Label32")
        Me.Label32.Name = "Label32"
        '
        'Label33
        '
        Me.Label33.BackColor = System.Drawing.Color.Black
        resources.ApplyResources(Me.Label33, "Label33")
        Me.Label33.Name = "Label33"
        '
        'Frame_醸造中分類
        '
        resources.ApplyResources(Me.Frame_醸造中分類, "Frame_醸造中分類")
        Me.Frame_醸造中分類.Name = "Frame_醸造中分類"
        Me.Frame_醸造中分類.TabStop = False
        '
        'GcTabPage7
        '
        Me.GcTabPage7.Controls.Add(Me.Label6)
        Me.GcTabPage7.Controls.Add(Me.Label36)
        Me.GcTabPage7.Controls.Add(Me.Label5)
        Me.GcTabPage7.Controls.Add(Me.Label4)
        Me.GcTabPage7.Controls.Add(Me.Label38)
        Me.GcTabPage7.Controls.Add(Me.Panel_醸造小分類)
        Me.GcTabPage7.Controls.Add(Me.Label39)
        Me.GcTabPage7.Controls.Add(Me.Frame_醸造小分類)
        resources.ApplyResources(Me.GcTabPage7, "GcTabPage7")
        Me.GcTabPage7.Name = "GcTabPage7"
        Me.GcTabPage7.UseVisualStyleBackColor = True
        '
        'Label6
        '
        resources.ApplyResources(Me.Label6, "Label6")
        Me.Label6.Name = "Label6"
        '
        'Label36
        '
        Me.Label36.BackColor = System.Drawing.Color.Black
        resources.ApplyResources(Me.Label36, "Label36")
        Me.Label36.Name = "Label36"
        '
        'Label5
        '
        resources.ApplyResources(Me.Label5, "Label5")
        Me.Label5.Name = "Label5"
        '
        'Label4
        '
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.Name = "Label4"
        '
        'Label38
        '
        Me.Label38.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Label38.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.Label38, "Label38")
        Me.Label38.Name = "Label38"
        '
        'Panel_醸造小分類
        '
        resources.ApplyResources(Me.Panel_醸造小分類, "Panel_醸造小分類")
        Me.Panel_醸造小分類.Name = "Panel_醸造小分類"
        '
        'Label39
        '
        Me.Label39.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label39.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.Label39, "Label39")
        Me.Label39.Name = "Label39"
        '
        'Frame_醸造小分類
        '
        resources.ApplyResources(Me.Frame_醸造小分類, "Frame_醸造小分類")
        Me.Frame_醸造小分類.Name = "Frame_醸造小分類"
        Me.Frame_醸造小分類.TabStop = False
        '
        'SSActiveTabs2_3
        '
        resources.ApplyResources(Me.SSActiveTabs2_3, "SSActiveTabs2_3")
        Me.SSActiveTabs2_3.Flat = True
        Me.SSActiveTabs2_3.Name = "SSActiveTabs2_3"
        Me.SSActiveTabs2_3.TabPages.Add(Me.GcTabPage8)
        '
        'GcTabPage8
        '
        Me.GcTabPage8.Controls.Add(Me.Label29)
        Me.GcTabPage8.Controls.Add(Me.Label1)
        Me.GcTabPage8.Controls.Add(Me.Frame_その他)
        resources.ApplyResources(Me.GcTabPage8, "GcTabPage8")
        Me.GcTabPage8.Name = "GcTabPage8"
        Me.GcTabPage8.UseVisualStyleBackColor = True
        '
        'Label29
        '
        Me.Label29.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label29.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.Label29, "Label29")
        Me.Label29.Name = "Label29"
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.Black
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        '
        'Frame_その他
        '
        resources.ApplyResources(Me.Frame_その他, "Frame_その他")
        Me.Frame_その他.Name = "Frame_その他"
        Me.Frame_その他.TabStop = False
        '
        'GcTextBox1
        '
        Me.GcTextBox1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.GcTextBox1.ContentAlignment = System.Drawing.ContentAlignment.MiddleRight
        resources.ApplyResources(Me.GcTextBox1, "GcTextBox1")
        Me.GcTextBox1.Name = "GcTextBox1"
        Me.GcTextBox1.ReadOnly = True
        Me.GcTextBox1.TabStop = False
        '
        'picMode_4
        '
        Me.picMode_4.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.picMode_4, "picMode_4")
        Me.picMode_4.Name = "picMode_4"
        '
        'Label_NewMachine
        '
        resources.ApplyResources(Me.Label_NewMachine, "Label_NewMachine")
        Me.Label_NewMachine.Name = "Label_NewMachine"
        '
        'frmS001
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me, "$this")
        Me.ControlBox = False
        Me.Controls.Add(Me.Label_NewMachine)
        Me.Controls.Add(Me.picMode_4)
        Me.Controls.Add(Me.picMode_3)
        Me.Controls.Add(Me.picMode_2)
        Me.Controls.Add(Me.picMode_1)
        Me.Controls.Add(Me.picMode_0)
        Me.Controls.Add(Me.SSActiveTabs2_2)
        Me.Controls.Add(Me.SSActiveTabs2_1)
        Me.Controls.Add(Me.SSActiveTabs2_0)
        Me.Controls.Add(Me.lblSoftNo)
        Me.Controls.Add(Me.Label37)
        Me.Controls.Add(Me.optZenryu)
        Me.Controls.Add(Me.optSeiryu)
        Me.Controls.Add(Me.SSPanel1)
        Me.Controls.Add(Me.SSActiveTabs1)
        Me.Controls.Add(Me.SSActiveTabs3)
        Me.Controls.Add(Me.SSActiveTabs2_3)
        Me.DoubleBuffered = True
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.Name = "frmS001"
        CType(Me.SSActiveTabs1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SSActiveTabs1.ResumeLayout(False)
        Me.SSActiveTabPanel1_0.ResumeLayout(False)
        Me.SSActiveTabPanel1_0.PerformLayout()
        CType(Me.txtFSyousuu2_0, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtFSyousuu1_0, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtUketukedate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbKoumoku3_0, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbKoumoku2_0, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbKoumoku1_0, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbHinsyu_0, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbHini, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtFreeDate_0, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbKoumoku4_0, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbKoumoku4_2_0, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtLotNo_0, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtMemo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtKoumoku4_0, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtKoumoku3_0, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtKoumoku2_0, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtKoumoku1_0, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtNensan_0, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtUketukecd, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtSampleno, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SSActiveTabPanel2_0.ResumeLayout(False)
        CType(Me.picUra_1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picUra_0, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picSpace, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picOmote2_1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picOmote2_0, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picOmote_1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picOmote_0, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picDoukatu_1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picDoukatu_0, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picAtumi_1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picAtumi_0, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SSActiveTabPanel3_0.ResumeLayout(False)
        CType(Me.picJyozoGenmai, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Frame4.ResumeLayout(False)
        CType(Me.txtTubust, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtSokuteitm, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Picture11_0, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Frame5.ResumeLayout(False)
        CType(Me.Picture12_0, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Frame2.ResumeLayout(False)
        CType(Me.Picture12_2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picGenmai, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picSeimai, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SSActiveTabs2_0, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SSActiveTabs2_0.ResumeLayout(False)
        Me.SSActiveTabPanel4.ResumeLayout(False)
        CType(Me.Frame_精米大分類, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SSActiveTabPanel5.ResumeLayout(False)
        CType(Me.Frame_精米中分類, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SSActiveTabPanel6.ResumeLayout(False)
        CType(Me.Frame_精米小分類, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SSActiveTabs2_1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SSActiveTabs2_1.ResumeLayout(False)
        Me.SSActiveTabPanel11_1.ResumeLayout(False)
        CType(Me.Frame_玄米大分類, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SSActiveTabPanel12_1.ResumeLayout(False)
        CType(Me.Frame_玄米中分類, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GcTabPage4.ResumeLayout(False)
        CType(Me.Frame_玄米小分類, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SSActiveTabs3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SSActiveTabs3.ResumeLayout(False)
        Me.SSActiveTabPanel7.ResumeLayout(False)
        Me.SSActiveTabPanel7.PerformLayout()
        CType(Me.txtN1_2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtN1_1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.VSDraw1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SSActiveTabPanel8.ResumeLayout(False)
        Me.SSActiveTabPanel8.PerformLayout()
        CType(Me.txtH1_2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtH1_1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.VSDraw2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SSActiveTabPanel9.ResumeLayout(False)
        Me.SSActiveTabPanel9.PerformLayout()
        CType(Me.txtA1_2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtA1_1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.VSDraw3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SSActiveTabPanel10.ResumeLayout(False)
        Me.SSActiveTabPanel10.PerformLayout()
        CType(Me.txtW1_2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtW1_1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.VSDraw4, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SSPanel1.ResumeLayout(False)
        Me.SSPanel1.PerformLayout()
        CType(Me.Image_SonohokaS, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Image_JyouzouS, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SSPanel3.ResumeLayout(False)
        CType(Me.Image_GenmaiS, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Image_SeimaiS, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SSActiveTabs2_2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SSActiveTabs2_2.ResumeLayout(False)
        Me.GcTabPage5.ResumeLayout(False)
        CType(Me.Frame_醸造大分類, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GcTabPage6.ResumeLayout(False)
        CType(Me.Frame_醸造中分類, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GcTabPage7.ResumeLayout(False)
        CType(Me.Frame_醸造小分類, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SSActiveTabs2_3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SSActiveTabs2_3.ResumeLayout(False)
        Me.GcTabPage8.ResumeLayout(False)
        CType(Me.Frame_その他, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GcTextBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
