Partial Class frmS0014
    Inherits System.Windows.Forms.Form

    'メモ:  以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmS0014))
        Dim TextCellType1 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim CheckBoxCellType1 As FarPoint.Win.Spread.CellType.CheckBoxCellType = New FarPoint.Win.Spread.CellType.CheckBoxCellType
        Dim TextCellType2 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType3 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType4 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType5 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType6 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType7 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType8 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType9 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType10 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim NoPrinterPrintInfo1 As FarPoint.Win.Spread.NoPrinterPrintInfo = New FarPoint.Win.Spread.NoPrinterPrintInfo
        Dim TextCellType11 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim NoPrinterPrintInfo2 As FarPoint.Win.Spread.NoPrinterPrintInfo = New FarPoint.Win.Spread.NoPrinterPrintInfo
        Dim TextCellType12 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim NoPrinterPrintInfo3 As FarPoint.Win.Spread.NoPrinterPrintInfo = New FarPoint.Win.Spread.NoPrinterPrintInfo
        Me.vaSpread1 = New FarPoint.Win.Spread.FpSpread
        Me.vaSpread1_Sheet1 = New FarPoint.Win.Spread.SheetView
        Me.SSPanel4_0 = New System.Windows.Forms.Panel
        Me.SSActiveTabs2_3 = New GrapeCity.Win.Containers.GcTabControl
        Me.GcTabPage5 = New GrapeCity.Win.Containers.GcTabPage
        Me.Label29 = New System.Windows.Forms.Label
        Me.Label36 = New System.Windows.Forms.Label
        Me.Frame_その他 = New System.Windows.Forms.PictureBox
        Me.SSActiveTabs2_2 = New GrapeCity.Win.Containers.GcTabControl
        Me.GcTabPage1 = New GrapeCity.Win.Containers.GcTabPage
        Me.Label10 = New System.Windows.Forms.Label
        Me.Label17 = New System.Windows.Forms.Label
        Me.Label30 = New System.Windows.Forms.Label
        Me.Frame_醸造大分類 = New System.Windows.Forms.PictureBox
        Me.GcTabPage2 = New GrapeCity.Win.Containers.GcTabPage
        Me.Label31 = New System.Windows.Forms.Label
        Me.Label32 = New System.Windows.Forms.Label
        Me.Label21 = New System.Windows.Forms.Label
        Me.Frame_醸造中分類 = New System.Windows.Forms.PictureBox
        Me.GcTabPage3 = New GrapeCity.Win.Containers.GcTabPage
        Me.Label22 = New System.Windows.Forms.Label
        Me.Label26 = New System.Windows.Forms.Label
        Me.Label33 = New System.Windows.Forms.Label
        Me.Label34 = New System.Windows.Forms.Label
        Me.Label35 = New System.Windows.Forms.Label
        Me.Panel_醸造小分類 = New System.Windows.Forms.Panel
        Me.Label27 = New System.Windows.Forms.Label
        Me.Frame_醸造小分類 = New System.Windows.Forms.PictureBox
        Me.SSActiveTabs2_0 = New GrapeCity.Win.Containers.GcTabControl
        Me.SSActiveTabPanel4 = New GrapeCity.Win.Containers.GcTabPage
        Me.Label40 = New System.Windows.Forms.Label
        Me.Label41 = New System.Windows.Forms.Label
        Me.Label47 = New System.Windows.Forms.Label
        Me.Frame_精米大分類 = New System.Windows.Forms.PictureBox
        Me.SSActiveTabPanel5 = New GrapeCity.Win.Containers.GcTabPage
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Frame_精米中分類 = New System.Windows.Forms.PictureBox
        Me.SSActiveTabPanel6 = New GrapeCity.Win.Containers.GcTabPage
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label14 = New System.Windows.Forms.Label
        Me.Label15 = New System.Windows.Forms.Label
        Me.Label16 = New System.Windows.Forms.Label
        Me.Panel_精米小分類 = New System.Windows.Forms.Panel
        Me.Label9 = New System.Windows.Forms.Label
        Me.Frame_精米小分類 = New System.Windows.Forms.PictureBox
        Me.SSActiveTabs2_1 = New GrapeCity.Win.Containers.GcTabControl
        Me.SSActiveTabPanel11_1 = New GrapeCity.Win.Containers.GcTabPage
        Me.Label12 = New System.Windows.Forms.Label
        Me.Label13 = New System.Windows.Forms.Label
        Me.Label23 = New System.Windows.Forms.Label
        Me.Frame_玄米大分類 = New System.Windows.Forms.PictureBox
        Me.SSActiveTabPanel12_1 = New GrapeCity.Win.Containers.GcTabPage
        Me.Label24 = New System.Windows.Forms.Label
        Me.Label25 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Frame_玄米中分類 = New System.Windows.Forms.PictureBox
        Me.GcTabPage4 = New GrapeCity.Win.Containers.GcTabPage
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label18 = New System.Windows.Forms.Label
        Me.Label19 = New System.Windows.Forms.Label
        Me.Label20 = New System.Windows.Forms.Label
        Me.Panel_玄米小分類 = New System.Windows.Forms.Panel
        Me.Label7 = New System.Windows.Forms.Label
        Me.Frame_玄米小分類 = New System.Windows.Forms.PictureBox
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.txtFreeDate = New GrapeCity.Win.Editors.GcTextBox(Me.components)
        Me.txtLotNo = New GrapeCity.Win.Editors.GcTextBox(Me.components)
        Me.lblLotNo = New System.Windows.Forms.Label
        Me.txtMemo = New GrapeCity.Win.Editors.GcTextBox(Me.components)
        Me.lblMemo = New System.Windows.Forms.Label
        Me.txtKoumoku4 = New GrapeCity.Win.Editors.GcTextBox(Me.components)
        Me.txtKoumoku3 = New GrapeCity.Win.Editors.GcTextBox(Me.components)
        Me.txtKoumoku2 = New GrapeCity.Win.Editors.GcTextBox(Me.components)
        Me.txtKoumoku1 = New GrapeCity.Win.Editors.GcTextBox(Me.components)
        Me.lblKoumoku1 = New System.Windows.Forms.Label
        Me.lblKoumoku2 = New System.Windows.Forms.Label
        Me.lblKoumoku4 = New System.Windows.Forms.Label
        Me.lblKoumoku3 = New System.Windows.Forms.Label
        Me.txtFSyousuu2 = New GrapeCity.Win.Editors.GcTextBox(Me.components)
        Me.lblFSyousuu2 = New System.Windows.Forms.Label
        Me.txtFSyousuu1 = New GrapeCity.Win.Editors.GcTextBox(Me.components)
        Me.lblFSyousuu1 = New System.Windows.Forms.Label
        Me.lblFreeDate = New System.Windows.Forms.Label
        Me.txtHinsyu = New GrapeCity.Win.Editors.GcTextBox(Me.components)
        Me.txtNensan = New GrapeCity.Win.Editors.GcTextBox(Me.components)
        Me.txtHini = New GrapeCity.Win.Editors.GcTextBox(Me.components)
        Me.txtUketukedate = New GrapeCity.Win.Editors.GcTextBox(Me.components)
        Me.txtUketukecd = New GrapeCity.Win.Editors.GcTextBox(Me.components)
        Me.txtSampleno = New GrapeCity.Win.Editors.GcTextBox(Me.components)
        Me.lblUketukecd = New System.Windows.Forms.Label
        Me.lblUketukedate = New System.Windows.Forms.Label
        Me.lblNensan = New System.Windows.Forms.Label
        Me.lblHini = New System.Windows.Forms.Label
        Me.lblHinsyu = New System.Windows.Forms.Label
        Me.Label32_0 = New System.Windows.Forms.Label
        Me.SSPanel4_1 = New System.Windows.Forms.Panel
        Me.SSCommand2_1 = New GrapeCity.Win.Buttons.GcShapeButton
        Me.SSCommand2_0 = New GrapeCity.Win.Buttons.GcShapeButton
        Me.SSCommand1_1 = New GrapeCity.Win.Buttons.GcShapeButton
        Me.SSCommand1_0 = New GrapeCity.Win.Buttons.GcShapeButton
        Me.vaSpread2_1 = New FarPoint.Win.Spread.FpSpread
        Me.vaSpread2_1_Sheet1 = New FarPoint.Win.Spread.SheetView
        Me.vaSpread2_0 = New FarPoint.Win.Spread.FpSpread
        Me.vaSpread2_0_Sheet1 = New FarPoint.Win.Spread.SheetView
        Me.lblSoftNo = New System.Windows.Forms.Label
        Me.Label37 = New System.Windows.Forms.Label
        Me.picMode_3 = New System.Windows.Forms.PictureBox
        Me.picMode_1 = New System.Windows.Forms.PictureBox
        Me.picMode_2 = New System.Windows.Forms.PictureBox
        Me.picMode_0 = New System.Windows.Forms.PictureBox
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.SSRibbon1_7 = New GrapeCity.Win.Buttons.GcShapeButton
        Me.SSRibbon1_8 = New GrapeCity.Win.Buttons.GcShapeButton
        Me.SSRibbon1_1 = New GrapeCity.Win.Buttons.GcShapeButton
        Me.SSRibbon1_6 = New GrapeCity.Win.Buttons.GcShapeButton
        Me.SSRibbon1_5 = New GrapeCity.Win.Buttons.GcShapeButton
        Me.SSRibbon1_4 = New GrapeCity.Win.Buttons.GcShapeButton
        Me.SSRibbon1_3 = New GrapeCity.Win.Buttons.GcShapeButton
        Me.SSRibbon1_2 = New GrapeCity.Win.Buttons.GcShapeButton
        Me.SSRibbon1_0 = New GrapeCity.Win.Buttons.GcShapeButton
        Me.SSPanel2 = New System.Windows.Forms.Panel
        Me.Label48_3 = New System.Windows.Forms.Label
        Me.lblSamplesu_1 = New System.Windows.Forms.Label
        Me.Label49_1 = New System.Windows.Forms.Label
        Me.Label48_2 = New System.Windows.Forms.Label
        Me.lblSamplesu_0 = New System.Windows.Forms.Label
        Me.Label49_0 = New System.Windows.Forms.Label
        Me.Image_SonohokaS = New System.Windows.Forms.PictureBox
        Me.Image_JyouzouS = New System.Windows.Forms.PictureBox
        Me.Image_GenmaiS = New System.Windows.Forms.Panel
        Me.Image_SeimaiS = New System.Windows.Forms.Panel
        Me.SSCommand3_1 = New GrapeCity.Win.Buttons.GcShapeButton
        Me.SSCommand3_0 = New GrapeCity.Win.Buttons.GcShapeButton
        Me.SSRibbon4_1 = New GrapeCity.Win.Buttons.GcShapeButton
        Me.SSRibbon4_0 = New GrapeCity.Win.Buttons.GcShapeButton
        Me.picMode_4 = New System.Windows.Forms.PictureBox
        CType(Me.vaSpread1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.vaSpread1_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SSPanel4_0.SuspendLayout()
        CType(Me.SSActiveTabs2_3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SSActiveTabs2_3.SuspendLayout()
        Me.GcTabPage5.SuspendLayout()
        CType(Me.Frame_その他, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SSActiveTabs2_2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SSActiveTabs2_2.SuspendLayout()
        Me.GcTabPage1.SuspendLayout()
        CType(Me.Frame_醸造大分類, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GcTabPage2.SuspendLayout()
        CType(Me.Frame_醸造中分類, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GcTabPage3.SuspendLayout()
        CType(Me.Frame_醸造小分類, System.ComponentModel.ISupportInitialize).BeginInit()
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
        Me.Panel2.SuspendLayout()
        CType(Me.txtFreeDate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtLotNo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtMemo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtKoumoku4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtKoumoku3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtKoumoku2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtKoumoku1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtFSyousuu2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtFSyousuu1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtHinsyu, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtNensan, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtHini, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtUketukedate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtUketukecd, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtSampleno, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SSPanel4_1.SuspendLayout()
        CType(Me.vaSpread2_1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.vaSpread2_1_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.vaSpread2_0, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.vaSpread2_0_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picMode_3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picMode_1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picMode_2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picMode_0, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.SSPanel2.SuspendLayout()
        CType(Me.Image_SonohokaS, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Image_JyouzouS, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picMode_4, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'vaSpread1
        '
        resources.ApplyResources(Me.vaSpread1, "vaSpread1")
        Me.vaSpread1.BackColor = System.Drawing.SystemColors.Control
        Me.vaSpread1.Name = "vaSpread1"
        Me.vaSpread1.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.vaSpread1_Sheet1})
        Me.vaSpread1.VisualStyles = FarPoint.Win.VisualStyles.Off
        '
        'vaSpread1_Sheet1
        '
        Me.vaSpread1_Sheet1.Reset()
        Me.vaSpread1_Sheet1.SheetName = "Sheet1"
        Me.vaSpread1_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.R1C1
        Me.vaSpread1_Sheet1.RowCount = 1
        'スキンの適用を行う
        Me.vaSpread1_Sheet1.ActiveSkin = New FarPoint.Win.Spread.SheetSkin("CustomSkin1", System.Drawing.SystemColors.Control, System.Drawing.Color.Empty, System.Drawing.Color.Empty, System.Drawing.Color.LightGray, FarPoint.Win.Spread.GridLines.Both, System.Drawing.Color.FromArgb(CType(CType(40, Byte), Integer), CType(CType(139, Byte), Integer), CType(CType(189, Byte), Integer)), System.Drawing.Color.Empty, System.Drawing.Color.White, System.Drawing.Color.Empty, System.Drawing.Color.Empty, System.Drawing.Color.Empty, System.Drawing.Color.Empty, System.Drawing.Color.Empty, False, False, False, False, False, True, False, True, "HeaderDefault", "HeaderDefault", "HeaderDefault", "DataAreaDefault", "HeaderDefault")
        Me.vaSpread1_Sheet1.Cells.Get(0, 1).CellType = TextCellType1
        Me.vaSpread1_Sheet1.ColumnFooter.Columns.Default.VisualStyles = FarPoint.Win.VisualStyles.[Auto]
        Me.vaSpread1_Sheet1.ColumnFooter.DefaultStyle.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.General
        Me.vaSpread1_Sheet1.ColumnFooter.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.vaSpread1_Sheet1.ColumnFooter.DefaultStyle.Parent = "HeaderDefault"
        Me.vaSpread1_Sheet1.ColumnFooter.DefaultStyle.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.General
        Me.vaSpread1_Sheet1.ColumnFooter.DefaultStyle.VisualStyles = FarPoint.Win.VisualStyles.[Auto]
        Me.vaSpread1_Sheet1.ColumnFooter.Rows.Default.VisualStyles = FarPoint.Win.VisualStyles.[Auto]
        Me.vaSpread1_Sheet1.ColumnFooterSheetCornerStyle.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.General
        Me.vaSpread1_Sheet1.ColumnFooterSheetCornerStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.vaSpread1_Sheet1.ColumnFooterSheetCornerStyle.Parent = "HeaderDefault"
        Me.vaSpread1_Sheet1.ColumnFooterSheetCornerStyle.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.General
        Me.vaSpread1_Sheet1.ColumnFooterSheetCornerStyle.VisualStyles = FarPoint.Win.VisualStyles.[Auto]
        Me.vaSpread1_Sheet1.ColumnHeader.Columns.Default.VisualStyles = FarPoint.Win.VisualStyles.Off
        Me.vaSpread1_Sheet1.ColumnHeader.DefaultStyle.BackColor = System.Drawing.Color.FromArgb(CType(CType(40, Byte), Integer), CType(CType(139, Byte), Integer), CType(CType(189, Byte), Integer))
        Me.vaSpread1_Sheet1.ColumnHeader.DefaultStyle.ForeColor = System.Drawing.Color.White
        Me.vaSpread1_Sheet1.ColumnHeader.DefaultStyle.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.General
        Me.vaSpread1_Sheet1.ColumnHeader.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.vaSpread1_Sheet1.ColumnHeader.DefaultStyle.Parent = "HeaderDefault"
        Me.vaSpread1_Sheet1.ColumnHeader.DefaultStyle.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.General
        Me.vaSpread1_Sheet1.ColumnHeader.DefaultStyle.VisualStyles = FarPoint.Win.VisualStyles.Off
        Me.vaSpread1_Sheet1.ColumnHeader.Rows.Default.VisualStyles = FarPoint.Win.VisualStyles.Off
        CheckBoxCellType1.BackgroundImage = New FarPoint.Win.Picture(Nothing, FarPoint.Win.RenderStyle.Normal, System.Drawing.Color.Empty, 0, FarPoint.Win.HorizontalAlignment.Center, FarPoint.Win.VerticalAlignment.Center)
        CheckBoxCellType1.TextAlign = FarPoint.Win.ButtonTextAlign.TextLeftPictureRight
        Me.vaSpread1_Sheet1.Columns.Get(0).CellType = CheckBoxCellType1
        Me.vaSpread1_Sheet1.Columns.Get(0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.vaSpread1_Sheet1.Columns.Get(0).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.vaSpread1_Sheet1.Columns.Get(1).CellType = TextCellType2
        Me.vaSpread1_Sheet1.Columns.Get(1).Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 14.25!)
        Me.vaSpread1_Sheet1.Columns.Get(1).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Right
        Me.vaSpread1_Sheet1.Columns.Get(1).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.vaSpread1_Sheet1.Columns.Get(2).CellType = TextCellType3
        Me.vaSpread1_Sheet1.Columns.Get(2).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Right
        Me.vaSpread1_Sheet1.Columns.Get(2).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.vaSpread1_Sheet1.Columns.Get(3).CellType = TextCellType4
        Me.vaSpread1_Sheet1.Columns.Get(3).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Right
        Me.vaSpread1_Sheet1.Columns.Get(3).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.vaSpread1_Sheet1.Columns.Get(4).CellType = TextCellType5
        Me.vaSpread1_Sheet1.Columns.Get(4).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Right
        Me.vaSpread1_Sheet1.Columns.Get(4).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.vaSpread1_Sheet1.Columns.Get(5).CellType = TextCellType6
        Me.vaSpread1_Sheet1.Columns.Get(5).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Right
        Me.vaSpread1_Sheet1.Columns.Get(5).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.vaSpread1_Sheet1.Columns.Get(6).CellType = TextCellType7
        Me.vaSpread1_Sheet1.Columns.Get(6).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Right
        Me.vaSpread1_Sheet1.Columns.Get(6).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.vaSpread1_Sheet1.Columns.Get(7).CellType = TextCellType8
        Me.vaSpread1_Sheet1.Columns.Get(7).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Right
        Me.vaSpread1_Sheet1.Columns.Get(7).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.vaSpread1_Sheet1.Columns.Get(8).CellType = TextCellType9
        Me.vaSpread1_Sheet1.Columns.Get(8).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Right
        Me.vaSpread1_Sheet1.Columns.Get(8).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.vaSpread1_Sheet1.Columns.Get(9).CellType = TextCellType10
        Me.vaSpread1_Sheet1.Columns.Get(9).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Right
        Me.vaSpread1_Sheet1.Columns.Get(9).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.vaSpread1_Sheet1.DefaultStyle.Font = New System.Drawing.Font("MS UI Gothic", 14.25!)
        Me.vaSpread1_Sheet1.DefaultStyle.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.General
        Me.vaSpread1_Sheet1.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.vaSpread1_Sheet1.DefaultStyle.Parent = "DataAreaDefault"
        Me.vaSpread1_Sheet1.DefaultStyle.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.vaSpread1_Sheet1.FilterBar.DefaultStyle.BackColor = System.Drawing.Color.FromArgb(CType(CType(40, Byte), Integer), CType(CType(139, Byte), Integer), CType(CType(189, Byte), Integer))
        Me.vaSpread1_Sheet1.FilterBar.DefaultStyle.ForeColor = System.Drawing.Color.White
        Me.vaSpread1_Sheet1.FilterBar.DefaultStyle.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.General
        Me.vaSpread1_Sheet1.FilterBar.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.vaSpread1_Sheet1.FilterBar.DefaultStyle.Parent = "FilterBarDefault"
        Me.vaSpread1_Sheet1.FilterBar.DefaultStyle.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.General
        Me.vaSpread1_Sheet1.FilterBar.DefaultStyle.VisualStyles = FarPoint.Win.VisualStyles.Off
        Me.vaSpread1_Sheet1.FilterBarHeaderStyle.BackColor = System.Drawing.Color.FromArgb(CType(CType(40, Byte), Integer), CType(CType(139, Byte), Integer), CType(CType(189, Byte), Integer))
        Me.vaSpread1_Sheet1.FilterBarHeaderStyle.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.General
        Me.vaSpread1_Sheet1.FilterBarHeaderStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.vaSpread1_Sheet1.FilterBarHeaderStyle.Parent = "RowHeaderDefault"
        Me.vaSpread1_Sheet1.FilterBarHeaderStyle.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.General
        Me.vaSpread1_Sheet1.FilterBarHeaderStyle.VisualStyles = FarPoint.Win.VisualStyles.Off
        Me.vaSpread1_Sheet1.OperationMode = FarPoint.Win.Spread.OperationMode.SingleSelect
        NoPrinterPrintInfo1.Bounds = New System.Drawing.Rectangle(0, 0, 816, 11)
        NoPrinterPrintInfo1.HardMarginX = 0
        NoPrinterPrintInfo1.HardMarginY = 0
        NoPrinterPrintInfo1.SupportColor = True
        Me.vaSpread1_Sheet1.PrintInfo.NoPrinterSetting = NoPrinterPrintInfo1
        Me.vaSpread1_Sheet1.PrintInfo.ZoomFactor = 1.0!
        Me.vaSpread1_Sheet1.RowHeader.Columns.Default.Resizable = True
        Me.vaSpread1_Sheet1.RowHeader.Columns.Default.VisualStyles = FarPoint.Win.VisualStyles.Off
        Me.vaSpread1_Sheet1.RowHeader.DefaultStyle.BackColor = System.Drawing.Color.FromArgb(CType(CType(40, Byte), Integer), CType(CType(139, Byte), Integer), CType(CType(189, Byte), Integer))
        Me.vaSpread1_Sheet1.RowHeader.DefaultStyle.ForeColor = System.Drawing.Color.White
        Me.vaSpread1_Sheet1.RowHeader.DefaultStyle.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.General
        Me.vaSpread1_Sheet1.RowHeader.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.vaSpread1_Sheet1.RowHeader.DefaultStyle.Parent = "RowHeaderDefault"
        Me.vaSpread1_Sheet1.RowHeader.DefaultStyle.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.General
        Me.vaSpread1_Sheet1.RowHeader.DefaultStyle.VisualStyles = FarPoint.Win.VisualStyles.Off
        Me.vaSpread1_Sheet1.RowHeader.Rows.Default.Resizable = False
        Me.vaSpread1_Sheet1.RowHeader.Rows.Default.VisualStyles = FarPoint.Win.VisualStyles.Off
        Me.vaSpread1_Sheet1.Rows.Default.Height = 24.0!
        Me.vaSpread1_Sheet1.Rows.Default.Resizable = False
        Me.vaSpread1_Sheet1.SelectionPolicy = FarPoint.Win.Spread.Model.SelectionPolicy.Single
        Me.vaSpread1_Sheet1.SelectionUnit = FarPoint.Win.Spread.Model.SelectionUnit.Row
        Me.vaSpread1_Sheet1.SheetCornerStyle.BackColor = System.Drawing.Color.FromArgb(CType(CType(40, Byte), Integer), CType(CType(139, Byte), Integer), CType(CType(189, Byte), Integer))
        Me.vaSpread1_Sheet1.SheetCornerStyle.ForeColor = System.Drawing.Color.White
        Me.vaSpread1_Sheet1.SheetCornerStyle.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.General
        Me.vaSpread1_Sheet1.SheetCornerStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.vaSpread1_Sheet1.SheetCornerStyle.Parent = "CornerDefault"
        Me.vaSpread1_Sheet1.SheetCornerStyle.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.General
        Me.vaSpread1_Sheet1.SheetCornerStyle.VisualStyles = FarPoint.Win.VisualStyles.Off
        '
        'SSPanel4_0
        '
        Me.SSPanel4_0.BackColor = System.Drawing.Color.Transparent
        Me.SSPanel4_0.Controls.Add(Me.SSActiveTabs2_3)
        Me.SSPanel4_0.Controls.Add(Me.SSActiveTabs2_2)
        Me.SSPanel4_0.Controls.Add(Me.SSActiveTabs2_0)
        Me.SSPanel4_0.Controls.Add(Me.SSActiveTabs2_1)
        Me.SSPanel4_0.Controls.Add(Me.Panel2)
        resources.ApplyResources(Me.SSPanel4_0, "SSPanel4_0")
        Me.SSPanel4_0.Name = "SSPanel4_0"
        '
        'SSActiveTabs2_3
        '
        resources.ApplyResources(Me.SSActiveTabs2_3, "SSActiveTabs2_3")
        Me.SSActiveTabs2_3.BackColor = System.Drawing.Color.White
        Me.SSActiveTabs2_3.Flat = True
        Me.SSActiveTabs2_3.Name = "SSActiveTabs2_3"
        Me.SSActiveTabs2_3.TabPages.AddRange(New GrapeCity.Win.Containers.GcTabPage() {Me.GcTabPage5})
        '
        'GcTabPage5
        '
        Me.GcTabPage5.Controls.Add(Me.Label29)
        Me.GcTabPage5.Controls.Add(Me.Label36)
        Me.GcTabPage5.Controls.Add(Me.Frame_その他)
        resources.ApplyResources(Me.GcTabPage5, "GcTabPage5")
        Me.GcTabPage5.Name = "GcTabPage5"
        Me.GcTabPage5.UseVisualStyleBackColor = True
        '
        'Label29
        '
        Me.Label29.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label29.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.Label29, "Label29")
        Me.Label29.Name = "Label29"
        '
        'Label36
        '
        Me.Label36.BackColor = System.Drawing.Color.Black
        resources.ApplyResources(Me.Label36, "Label36")
        Me.Label36.Name = "Label36"
        '
        'Frame_その他
        '
        resources.ApplyResources(Me.Frame_その他, "Frame_その他")
        Me.Frame_その他.Name = "Frame_その他"
        Me.Frame_その他.TabStop = False
        '
        'SSActiveTabs2_2
        '
        resources.ApplyResources(Me.SSActiveTabs2_2, "SSActiveTabs2_2")
        Me.SSActiveTabs2_2.BackColor = System.Drawing.Color.White
        Me.SSActiveTabs2_2.Cursor = System.Windows.Forms.Cursors.Default
        Me.SSActiveTabs2_2.Flat = True
        Me.SSActiveTabs2_2.Name = "SSActiveTabs2_2"
        Me.SSActiveTabs2_2.TabPages.AddRange(New GrapeCity.Win.Containers.GcTabPage() {Me.GcTabPage1, Me.GcTabPage2, Me.GcTabPage3})
        '
        'GcTabPage1
        '
        Me.GcTabPage1.Controls.Add(Me.Label10)
        Me.GcTabPage1.Controls.Add(Me.Label17)
        Me.GcTabPage1.Controls.Add(Me.Label30)
        Me.GcTabPage1.Controls.Add(Me.Frame_醸造大分類)
        resources.ApplyResources(Me.GcTabPage1, "GcTabPage1")
        Me.GcTabPage1.Name = "GcTabPage1"
        Me.GcTabPage1.UseVisualStyleBackColor = True
        '
        'Label10
        '
        Me.Label10.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Label10.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.Label10, "Label10")
        Me.Label10.Name = "Label10"
        '
        'Label17
        '
        Me.Label17.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label17.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.Label17, "Label17")
        Me.Label17.Name = "Label17"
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
        'GcTabPage2
        '
        Me.GcTabPage2.Controls.Add(Me.Label31)
        Me.GcTabPage2.Controls.Add(Me.Label32)
        Me.GcTabPage2.Controls.Add(Me.Label21)
        Me.GcTabPage2.Controls.Add(Me.Frame_醸造中分類)
        resources.ApplyResources(Me.GcTabPage2, "GcTabPage2")
        Me.GcTabPage2.Name = "GcTabPage2"
        Me.GcTabPage2.UseVisualStyleBackColor = True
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
        'Label21
        '
        Me.Label21.BackColor = System.Drawing.Color.Black
        resources.ApplyResources(Me.Label21, "Label21")
        Me.Label21.Name = "Label21"
        '
        'Frame_醸造中分類
        '
        resources.ApplyResources(Me.Frame_醸造中分類, "Frame_醸造中分類")
        Me.Frame_醸造中分類.Name = "Frame_醸造中分類"
        Me.Frame_醸造中分類.TabStop = False
        '
        'GcTabPage3
        '
        Me.GcTabPage3.Controls.Add(Me.Label22)
        Me.GcTabPage3.Controls.Add(Me.Label26)
        Me.GcTabPage3.Controls.Add(Me.Label33)
        Me.GcTabPage3.Controls.Add(Me.Label34)
        Me.GcTabPage3.Controls.Add(Me.Label35)
        Me.GcTabPage3.Controls.Add(Me.Panel_醸造小分類)
        Me.GcTabPage3.Controls.Add(Me.Label27)
        Me.GcTabPage3.Controls.Add(Me.Frame_醸造小分類)
        resources.ApplyResources(Me.GcTabPage3, "GcTabPage3")
        Me.GcTabPage3.Name = "GcTabPage3"
        Me.GcTabPage3.UseVisualStyleBackColor = True
        '
        'Label22
        '
        Me.Label22.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Label22.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.Label22, "Label22")
        Me.Label22.Name = "Label22"
        '
        'Label26
        '
        Me.Label26.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label26.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.Label26, "Label26")
        Me.Label26.Name = "Label26"
        '
        'Label33
        '
        resources.ApplyResources(Me.Label33, "Label33")
        Me.Label33.Name = "Label33"
        '
        'Label34
        '
        resources.ApplyResources(Me.Label34, "Label34")
        Me.Label34.Name = "Label34"
        '
        'Label35
        '
        resources.ApplyResources(Me.Label35, "Label35")
        Me.Label35.Name = "Label35"
        '
        'Panel_醸造小分類
        '
        resources.ApplyResources(Me.Panel_醸造小分類, "Panel_醸造小分類")
        Me.Panel_醸造小分類.Name = "Panel_醸造小分類"
        '
        'Label27
        '
        Me.Label27.BackColor = System.Drawing.Color.Black
        resources.ApplyResources(Me.Label27, "Label27")
        Me.Label27.Name = "Label27"
        '
        'Frame_醸造小分類
        '
        resources.ApplyResources(Me.Frame_醸造小分類, "Frame_醸造小分類")
        Me.Frame_醸造小分類.Name = "Frame_醸造小分類"
        Me.Frame_醸造小分類.TabStop = False
        '
        'SSActiveTabs2_0
        '
        resources.ApplyResources(Me.SSActiveTabs2_0, "SSActiveTabs2_0")
        Me.SSActiveTabs2_0.BackColor = System.Drawing.Color.White
        Me.SSActiveTabs2_0.Cursor = System.Windows.Forms.Cursors.Default
        Me.SSActiveTabs2_0.Flat = True
        Me.SSActiveTabs2_0.Name = "SSActiveTabs2_0"
        Me.SSActiveTabs2_0.TabPages.AddRange(New GrapeCity.Win.Containers.GcTabPage() {Me.SSActiveTabPanel4, Me.SSActiveTabPanel5, Me.SSActiveTabPanel6})
        Me.SSActiveTabs2_0.TransparentBackground = True
        '
        'SSActiveTabPanel4
        '
        Me.SSActiveTabPanel4.Controls.Add(Me.Label40)
        Me.SSActiveTabPanel4.Controls.Add(Me.Label41)
        Me.SSActiveTabPanel4.Controls.Add(Me.Label47)
        Me.SSActiveTabPanel4.Controls.Add(Me.Frame_精米大分類)
        resources.ApplyResources(Me.SSActiveTabPanel4, "SSActiveTabPanel4")
        Me.SSActiveTabPanel4.Name = "SSActiveTabPanel4"
        Me.SSActiveTabPanel4.UseVisualStyleBackColor = True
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
        Me.SSActiveTabPanel5.Controls.Add(Me.Label1)
        Me.SSActiveTabPanel5.Controls.Add(Me.Label11)
        Me.SSActiveTabPanel5.Controls.Add(Me.Label3)
        Me.SSActiveTabPanel5.Controls.Add(Me.Frame_精米中分類)
        resources.ApplyResources(Me.SSActiveTabPanel5, "SSActiveTabPanel5")
        Me.SSActiveTabPanel5.Name = "SSActiveTabPanel5"
        Me.SSActiveTabPanel5.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Label1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        '
        'Label11
        '
        Me.Label11.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label11.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.Label11, "Label11")
        Me.Label11.Name = "Label11"
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.Black
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.Name = "Label3"
        '
        'Frame_精米中分類
        '
        resources.ApplyResources(Me.Frame_精米中分類, "Frame_精米中分類")
        Me.Frame_精米中分類.Name = "Frame_精米中分類"
        Me.Frame_精米中分類.TabStop = False
        '
        'SSActiveTabPanel6
        '
        Me.SSActiveTabPanel6.Controls.Add(Me.Label5)
        Me.SSActiveTabPanel6.Controls.Add(Me.Label8)
        Me.SSActiveTabPanel6.Controls.Add(Me.Label14)
        Me.SSActiveTabPanel6.Controls.Add(Me.Label15)
        Me.SSActiveTabPanel6.Controls.Add(Me.Label16)
        Me.SSActiveTabPanel6.Controls.Add(Me.Panel_精米小分類)
        Me.SSActiveTabPanel6.Controls.Add(Me.Label9)
        Me.SSActiveTabPanel6.Controls.Add(Me.Frame_精米小分類)
        resources.ApplyResources(Me.SSActiveTabPanel6, "SSActiveTabPanel6")
        Me.SSActiveTabPanel6.Name = "SSActiveTabPanel6"
        Me.SSActiveTabPanel6.UseVisualStyleBackColor = True
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Label5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.Label5, "Label5")
        Me.Label5.Name = "Label5"
        '
        'Label8
        '
        Me.Label8.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label8.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.Label8, "Label8")
        Me.Label8.Name = "Label8"
        '
        'Label14
        '
        resources.ApplyResources(Me.Label14, "Label14")
        Me.Label14.Name = "Label14"
        '
        'Label15
        '
        resources.ApplyResources(Me.Label15, "Label15")
        Me.Label15.Name = "Label15"
        '
        'Label16
        '
        resources.ApplyResources(Me.Label16, "Label16")
        Me.Label16.Name = "Label16"
        '
        'Panel_精米小分類
        '
        resources.ApplyResources(Me.Panel_精米小分類, "Panel_精米小分類")
        Me.Panel_精米小分類.Name = "Panel_精米小分類"
        '
        'Label9
        '
        Me.Label9.BackColor = System.Drawing.Color.Black
        resources.ApplyResources(Me.Label9, "Label9")
        Me.Label9.Name = "Label9"
        '
        'Frame_精米小分類
        '
        resources.ApplyResources(Me.Frame_精米小分類, "Frame_精米小分類")
        Me.Frame_精米小分類.Name = "Frame_精米小分類"
        Me.Frame_精米小分類.TabStop = False
        '
        'SSActiveTabs2_1
        '
        resources.ApplyResources(Me.SSActiveTabs2_1, "SSActiveTabs2_1")
        Me.SSActiveTabs2_1.BackColor = System.Drawing.Color.White
        Me.SSActiveTabs2_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.SSActiveTabs2_1.Flat = True
        Me.SSActiveTabs2_1.Name = "SSActiveTabs2_1"
        Me.SSActiveTabs2_1.TabPages.AddRange(New GrapeCity.Win.Containers.GcTabPage() {Me.SSActiveTabPanel11_1, Me.SSActiveTabPanel12_1, Me.GcTabPage4})
        Me.SSActiveTabs2_1.TransparentBackground = True
        '
        'SSActiveTabPanel11_1
        '
        Me.SSActiveTabPanel11_1.Controls.Add(Me.Label12)
        Me.SSActiveTabPanel11_1.Controls.Add(Me.Label13)
        Me.SSActiveTabPanel11_1.Controls.Add(Me.Label23)
        Me.SSActiveTabPanel11_1.Controls.Add(Me.Frame_玄米大分類)
        resources.ApplyResources(Me.SSActiveTabPanel11_1, "SSActiveTabPanel11_1")
        Me.SSActiveTabPanel11_1.Name = "SSActiveTabPanel11_1"
        Me.SSActiveTabPanel11_1.UseVisualStyleBackColor = True
        '
        'Label12
        '
        Me.Label12.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Label12.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.Label12, "Label12")
        Me.Label12.Name = "Label12"
        '
        'Label13
        '
        Me.Label13.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label13.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.Label13, "Label13")
        Me.Label13.Name = "Label13"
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
        Me.SSActiveTabPanel12_1.Controls.Add(Me.Label2)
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
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.Black
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.Name = "Label2"
        '
        'Frame_玄米中分類
        '
        resources.ApplyResources(Me.Frame_玄米中分類, "Frame_玄米中分類")
        Me.Frame_玄米中分類.Name = "Frame_玄米中分類"
        Me.Frame_玄米中分類.TabStop = False
        '
        'GcTabPage4
        '
        Me.GcTabPage4.Controls.Add(Me.Label4)
        Me.GcTabPage4.Controls.Add(Me.Label6)
        Me.GcTabPage4.Controls.Add(Me.Label18)
        Me.GcTabPage4.Controls.Add(Me.Label19)
        Me.GcTabPage4.Controls.Add(Me.Label20)
        Me.GcTabPage4.Controls.Add(Me.Panel_玄米小分類)
        Me.GcTabPage4.Controls.Add(Me.Label7)
        Me.GcTabPage4.Controls.Add(Me.Frame_玄米小分類)
        resources.ApplyResources(Me.GcTabPage4, "GcTabPage4")
        Me.GcTabPage4.Name = "GcTabPage4"
        Me.GcTabPage4.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Label4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.Name = "Label4"
        '
        'Label6
        '
        Me.Label6.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label6.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.Label6, "Label6")
        Me.Label6.Name = "Label6"
        '
        'Label18
        '
        resources.ApplyResources(Me.Label18, "Label18")
        Me.Label18.Name = "Label18"
        '
        'Label19
        '
        resources.ApplyResources(Me.Label19, "Label19")
        Me.Label19.Name = "Label19"
        '
        'Label20
        '
        resources.ApplyResources(Me.Label20, "Label20")
        Me.Label20.Name = "Label20"
        '
        'Panel_玄米小分類
        '
        resources.ApplyResources(Me.Panel_玄米小分類, "Panel_玄米小分類")
        Me.Panel_玄米小分類.Name = "Panel_玄米小分類"
        '
        'Label7
        '
        Me.Label7.BackColor = System.Drawing.Color.Black
        resources.ApplyResources(Me.Label7, "Label7")
        Me.Label7.Name = "Label7"
        '
        'Frame_玄米小分類
        '
        resources.ApplyResources(Me.Frame_玄米小分類, "Frame_玄米小分類")
        Me.Frame_玄米小分類.Name = "Frame_玄米小分類"
        Me.Frame_玄米小分類.TabStop = False
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.White
        Me.Panel2.Controls.Add(Me.txtFreeDate)
        Me.Panel2.Controls.Add(Me.txtLotNo)
        Me.Panel2.Controls.Add(Me.lblLotNo)
        Me.Panel2.Controls.Add(Me.txtMemo)
        Me.Panel2.Controls.Add(Me.lblMemo)
        Me.Panel2.Controls.Add(Me.txtKoumoku4)
        Me.Panel2.Controls.Add(Me.txtKoumoku3)
        Me.Panel2.Controls.Add(Me.txtKoumoku2)
        Me.Panel2.Controls.Add(Me.txtKoumoku1)
        Me.Panel2.Controls.Add(Me.lblKoumoku1)
        Me.Panel2.Controls.Add(Me.lblKoumoku2)
        Me.Panel2.Controls.Add(Me.lblKoumoku4)
        Me.Panel2.Controls.Add(Me.lblKoumoku3)
        Me.Panel2.Controls.Add(Me.txtFSyousuu2)
        Me.Panel2.Controls.Add(Me.lblFSyousuu2)
        Me.Panel2.Controls.Add(Me.txtFSyousuu1)
        Me.Panel2.Controls.Add(Me.lblFSyousuu1)
        Me.Panel2.Controls.Add(Me.lblFreeDate)
        Me.Panel2.Controls.Add(Me.txtHinsyu)
        Me.Panel2.Controls.Add(Me.txtNensan)
        Me.Panel2.Controls.Add(Me.txtHini)
        Me.Panel2.Controls.Add(Me.txtUketukedate)
        Me.Panel2.Controls.Add(Me.txtUketukecd)
        Me.Panel2.Controls.Add(Me.txtSampleno)
        Me.Panel2.Controls.Add(Me.lblUketukecd)
        Me.Panel2.Controls.Add(Me.lblUketukedate)
        Me.Panel2.Controls.Add(Me.lblNensan)
        Me.Panel2.Controls.Add(Me.lblHini)
        Me.Panel2.Controls.Add(Me.lblHinsyu)
        Me.Panel2.Controls.Add(Me.Label32_0)
        resources.ApplyResources(Me.Panel2, "Panel2")
        Me.Panel2.Name = "Panel2"
        '
        'txtFreeDate
        '
        resources.ApplyResources(Me.txtFreeDate, "txtFreeDate")
        Me.txtFreeDate.Name = "txtFreeDate"
        Me.txtFreeDate.ReadOnly = True
        Me.txtFreeDate.TabStop = False
        '
        'txtLotNo
        '
        Me.txtLotNo.ContentAlignment = System.Drawing.ContentAlignment.MiddleLeft
        resources.ApplyResources(Me.txtLotNo, "txtLotNo")
        Me.txtLotNo.MaxLength = 9
        Me.txtLotNo.Name = "txtLotNo"
        Me.txtLotNo.ReadOnly = True
        Me.txtLotNo.TabStop = False
        '
        'lblLotNo
        '
        resources.ApplyResources(Me.lblLotNo, "lblLotNo")
        Me.lblLotNo.Name = "lblLotNo"
        '
        'txtMemo
        '
        resources.ApplyResources(Me.txtMemo, "txtMemo")
        Me.txtMemo.MaxLength = 50
        Me.txtMemo.Multiline = True
        Me.txtMemo.Name = "txtMemo"
        Me.txtMemo.ReadOnly = True
        Me.txtMemo.TabStop = False
        '
        'lblMemo
        '
        resources.ApplyResources(Me.lblMemo, "lblMemo")
        Me.lblMemo.Name = "lblMemo"
        '
        'txtKoumoku4
        '
        resources.ApplyResources(Me.txtKoumoku4, "txtKoumoku4")
        Me.txtKoumoku4.Name = "txtKoumoku4"
        Me.txtKoumoku4.ReadOnly = True
        Me.txtKoumoku4.TabStop = False
        '
        'txtKoumoku3
        '
        resources.ApplyResources(Me.txtKoumoku3, "txtKoumoku3")
        Me.txtKoumoku3.Name = "txtKoumoku3"
        Me.txtKoumoku3.ReadOnly = True
        Me.txtKoumoku3.TabStop = False
        '
        'txtKoumoku2
        '
        resources.ApplyResources(Me.txtKoumoku2, "txtKoumoku2")
        Me.txtKoumoku2.Name = "txtKoumoku2"
        Me.txtKoumoku2.ReadOnly = True
        Me.txtKoumoku2.TabStop = False
        '
        'txtKoumoku1
        '
        resources.ApplyResources(Me.txtKoumoku1, "txtKoumoku1")
        Me.txtKoumoku1.Name = "txtKoumoku1"
        Me.txtKoumoku1.ReadOnly = True
        Me.txtKoumoku1.TabStop = False
        '
        'lblKoumoku1
        '
        resources.ApplyResources(Me.lblKoumoku1, "lblKoumoku1")
        Me.lblKoumoku1.Name = "lblKoumoku1"
        '
        'lblKoumoku2
        '
        resources.ApplyResources(Me.lblKoumoku2, "lblKoumoku2")
        Me.lblKoumoku2.Name = "lblKoumoku2"
        '
        'lblKoumoku4
        '
        resources.ApplyResources(Me.lblKoumoku4, "lblKoumoku4")
        Me.lblKoumoku4.Name = "lblKoumoku4"
        '
        'lblKoumoku3
        '
        resources.ApplyResources(Me.lblKoumoku3, "lblKoumoku3")
        Me.lblKoumoku3.Name = "lblKoumoku3"
        '
        'txtFSyousuu2
        '
        Me.txtFSyousuu2.ContentAlignment = System.Drawing.ContentAlignment.MiddleLeft
        resources.ApplyResources(Me.txtFSyousuu2, "txtFSyousuu2")
        Me.txtFSyousuu2.Name = "txtFSyousuu2"
        Me.txtFSyousuu2.ReadOnly = True
        Me.txtFSyousuu2.TabStop = False
        '
        'lblFSyousuu2
        '
        resources.ApplyResources(Me.lblFSyousuu2, "lblFSyousuu2")
        Me.lblFSyousuu2.Name = "lblFSyousuu2"
        '
        'txtFSyousuu1
        '
        Me.txtFSyousuu1.ContentAlignment = System.Drawing.ContentAlignment.MiddleLeft
        resources.ApplyResources(Me.txtFSyousuu1, "txtFSyousuu1")
        Me.txtFSyousuu1.MaxLength = 12
        Me.txtFSyousuu1.Name = "txtFSyousuu1"
        Me.txtFSyousuu1.ReadOnly = True
        Me.txtFSyousuu1.TabStop = False
        '
        'lblFSyousuu1
        '
        resources.ApplyResources(Me.lblFSyousuu1, "lblFSyousuu1")
        Me.lblFSyousuu1.Name = "lblFSyousuu1"
        '
        'lblFreeDate
        '
        resources.ApplyResources(Me.lblFreeDate, "lblFreeDate")
        Me.lblFreeDate.Name = "lblFreeDate"
        '
        'txtHinsyu
        '
        resources.ApplyResources(Me.txtHinsyu, "txtHinsyu")
        Me.txtHinsyu.Name = "txtHinsyu"
        Me.txtHinsyu.ReadOnly = True
        Me.txtHinsyu.TabStop = False
        '
        'txtNensan
        '
        resources.ApplyResources(Me.txtNensan, "txtNensan")
        Me.txtNensan.MaxLength = 4
        Me.txtNensan.Name = "txtNensan"
        Me.txtNensan.ReadOnly = True
        Me.txtNensan.TabStop = False
        '
        'txtHini
        '
        resources.ApplyResources(Me.txtHini, "txtHini")
        Me.txtHini.Name = "txtHini"
        Me.txtHini.ReadOnly = True
        Me.txtHini.TabStop = False
        '
        'txtUketukedate
        '
        resources.ApplyResources(Me.txtUketukedate, "txtUketukedate")
        Me.txtUketukedate.Name = "txtUketukedate"
        Me.txtUketukedate.ReadOnly = True
        Me.txtUketukedate.TabStop = False
        '
        'txtUketukecd
        '
        resources.ApplyResources(Me.txtUketukecd, "txtUketukecd")
        Me.txtUketukecd.MaxLength = 12
        Me.txtUketukecd.Name = "txtUketukecd"
        Me.txtUketukecd.ReadOnly = True
        Me.txtUketukecd.TabStop = False
        '
        'txtSampleno
        '
        resources.ApplyResources(Me.txtSampleno, "txtSampleno")
        Me.txtSampleno.Name = "txtSampleno"
        Me.txtSampleno.ReadOnly = True
        Me.txtSampleno.TabStop = False
        '
        'lblUketukecd
        '
        resources.ApplyResources(Me.lblUketukecd, "lblUketukecd")
        Me.lblUketukecd.Name = "lblUketukecd"
        '
        'lblUketukedate
        '
        resources.ApplyResources(Me.lblUketukedate, "lblUketukedate")
        Me.lblUketukedate.Name = "lblUketukedate"
        '
        'lblNensan
        '
        resources.ApplyResources(Me.lblNensan, "lblNensan")
        Me.lblNensan.Name = "lblNensan"
        '
        'lblHini
        '
        resources.ApplyResources(Me.lblHini, "lblHini")
        Me.lblHini.Name = "lblHini"
        '
        'lblHinsyu
        '
        resources.ApplyResources(Me.lblHinsyu, "lblHinsyu")
        Me.lblHinsyu.Name = "lblHinsyu"
        '
        'Label32_0
        '
        resources.ApplyResources(Me.Label32_0, "Label32_0")
        Me.Label32_0.Name = "Label32_0"
        '
        'SSPanel4_1
        '
        Me.SSPanel4_1.BackColor = System.Drawing.Color.Transparent
        Me.SSPanel4_1.Controls.Add(Me.SSCommand2_1)
        Me.SSPanel4_1.Controls.Add(Me.SSCommand2_0)
        Me.SSPanel4_1.Controls.Add(Me.SSCommand1_1)
        Me.SSPanel4_1.Controls.Add(Me.SSCommand1_0)
        Me.SSPanel4_1.Controls.Add(Me.vaSpread2_1)
        Me.SSPanel4_1.Controls.Add(Me.vaSpread2_0)
        resources.ApplyResources(Me.SSPanel4_1, "SSPanel4_1")
        Me.SSPanel4_1.Name = "SSPanel4_1"
        '
        'SSCommand2_1
        '
        Me.SSCommand2_1.BackColor = System.Drawing.Color.FromArgb(CType(CType(40, Byte), Integer), CType(CType(139, Byte), Integer), CType(CType(187, Byte), Integer))
        Me.SSCommand2_1.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.SSCommand2_1, "SSCommand2_1")
        Me.SSCommand2_1.Name = "SSCommand2_1"
        Me.SSCommand2_1.TabStop = False
        Me.SSCommand2_1.UseVisualStyleBackColor = False
        '
        'SSCommand2_0
        '
        Me.SSCommand2_0.BackColor = System.Drawing.Color.FromArgb(CType(CType(40, Byte), Integer), CType(CType(139, Byte), Integer), CType(CType(187, Byte), Integer))
        Me.SSCommand2_0.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.SSCommand2_0, "SSCommand2_0")
        Me.SSCommand2_0.Name = "SSCommand2_0"
        Me.SSCommand2_0.TabStop = False
        Me.SSCommand2_0.UseVisualStyleBackColor = False
        '
        'SSCommand1_1
        '
        Me.SSCommand1_1.BackColor = System.Drawing.Color.FromArgb(CType(CType(40, Byte), Integer), CType(CType(139, Byte), Integer), CType(CType(187, Byte), Integer))
        Me.SSCommand1_1.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.SSCommand1_1, "SSCommand1_1")
        Me.SSCommand1_1.Name = "SSCommand1_1"
        Me.SSCommand1_1.TabStop = False
        Me.SSCommand1_1.UseVisualStyleBackColor = False
        '
        'SSCommand1_0
        '
        Me.SSCommand1_0.BackColor = System.Drawing.Color.FromArgb(CType(CType(40, Byte), Integer), CType(CType(139, Byte), Integer), CType(CType(187, Byte), Integer))
        Me.SSCommand1_0.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.SSCommand1_0, "SSCommand1_0")
        Me.SSCommand1_0.Name = "SSCommand1_0"
        Me.SSCommand1_0.TabStop = False
        Me.SSCommand1_0.UseVisualStyleBackColor = False
        '
        'vaSpread2_1
        '
        resources.ApplyResources(Me.vaSpread2_1, "vaSpread2_1")
        Me.vaSpread2_1.AllowUserZoom = False
        Me.vaSpread2_1.AutoClipboard = False
        Me.vaSpread2_1.BackColor = System.Drawing.Color.White
        Me.vaSpread2_1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.vaSpread2_1.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.Never
        Me.vaSpread2_1.Name = "vaSpread2_1"
        Me.vaSpread2_1.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.vaSpread2_1_Sheet1})
        '
        'vaSpread2_1_Sheet1
        '
        Me.vaSpread2_1_Sheet1.Reset()
        Me.vaSpread2_1_Sheet1.SheetName = "Sheet1"
        Me.vaSpread2_1_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.R1C1
        Me.vaSpread2_1_Sheet1.ColumnCount = 2
        Me.vaSpread2_1_Sheet1.RowCount = 50
        Me.vaSpread2_1_Sheet1.ColumnHeader.Visible = False
        TextCellType11.ReadOnly = True
        TextCellType11.Static = True
        Me.vaSpread2_1_Sheet1.Columns.Get(0).CellType = TextCellType11
        Me.vaSpread2_1_Sheet1.Columns.Get(0).Font = New System.Drawing.Font("MS UI Gothic", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.vaSpread2_1_Sheet1.Columns.Get(0).Width = 189.0!
        Me.vaSpread2_1_Sheet1.Columns.Get(1).Visible = False
        Me.vaSpread2_1_Sheet1.HorizontalGridLine = New FarPoint.Win.Spread.GridLine(FarPoint.Win.Spread.GridLineType.None)
        NoPrinterPrintInfo2.Bounds = New System.Drawing.Rectangle(0, 0, 816, 11)
        NoPrinterPrintInfo2.HardMarginX = 0
        NoPrinterPrintInfo2.HardMarginY = 0
        NoPrinterPrintInfo2.SupportColor = True
        Me.vaSpread2_1_Sheet1.PrintInfo.NoPrinterSetting = NoPrinterPrintInfo2
        Me.vaSpread2_1_Sheet1.PrintInfo.ZoomFactor = 1.0!
        Me.vaSpread2_1_Sheet1.RowHeader.Columns.Default.Resizable = False
        Me.vaSpread2_1_Sheet1.RowHeader.Visible = False
        Me.vaSpread2_1_Sheet1.VerticalGridLine = New FarPoint.Win.Spread.GridLine(FarPoint.Win.Spread.GridLineType.None)
        '
        'vaSpread2_0
        '
        resources.ApplyResources(Me.vaSpread2_0, "vaSpread2_0")
        Me.vaSpread2_0.AllowUserZoom = False
        Me.vaSpread2_0.AutoClipboard = False
        Me.vaSpread2_0.BackColor = System.Drawing.Color.White
        Me.vaSpread2_0.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.vaSpread2_0.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.Never
        Me.vaSpread2_0.Name = "vaSpread2_0"
        Me.vaSpread2_0.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.vaSpread2_0_Sheet1})
        '
        'vaSpread2_0_Sheet1
        '
        Me.vaSpread2_0_Sheet1.Reset()
        Me.vaSpread2_0_Sheet1.SheetName = "Sheet1"
        Me.vaSpread2_0_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.R1C1
        Me.vaSpread2_0_Sheet1.ColumnCount = 2
        Me.vaSpread2_0_Sheet1.RowCount = 50
        Me.vaSpread2_0_Sheet1.ColumnHeader.Visible = False
        TextCellType12.ReadOnly = True
        TextCellType12.Static = True
        Me.vaSpread2_0_Sheet1.Columns.Get(0).CellType = TextCellType12
        Me.vaSpread2_0_Sheet1.Columns.Get(0).Font = New System.Drawing.Font("MS UI Gothic", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.vaSpread2_0_Sheet1.Columns.Get(0).Width = 189.0!
        Me.vaSpread2_0_Sheet1.Columns.Get(1).Visible = False
        Me.vaSpread2_0_Sheet1.DefaultStyle.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.vaSpread2_0_Sheet1.DefaultStyle.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.General
        Me.vaSpread2_0_Sheet1.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.vaSpread2_0_Sheet1.DefaultStyle.Parent = "DataAreaDefault"
        Me.vaSpread2_0_Sheet1.DefaultStyle.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.General
        Me.vaSpread2_0_Sheet1.HorizontalGridLine = New FarPoint.Win.Spread.GridLine(FarPoint.Win.Spread.GridLineType.None)
        NoPrinterPrintInfo3.Bounds = New System.Drawing.Rectangle(0, 0, 816, 11)
        NoPrinterPrintInfo3.HardMarginX = 0
        NoPrinterPrintInfo3.HardMarginY = 0
        NoPrinterPrintInfo3.SupportColor = True
        Me.vaSpread2_0_Sheet1.PrintInfo.NoPrinterSetting = NoPrinterPrintInfo3
        Me.vaSpread2_0_Sheet1.PrintInfo.ZoomFactor = 1.0!
        Me.vaSpread2_0_Sheet1.RowHeader.Columns.Default.Resizable = False
        Me.vaSpread2_0_Sheet1.RowHeader.Visible = False
        Me.vaSpread2_0_Sheet1.VerticalGridLine = New FarPoint.Win.Spread.GridLine(FarPoint.Win.Spread.GridLineType.None)
        '
        'lblSoftNo
        '
        resources.ApplyResources(Me.lblSoftNo, "lblSoftNo")
        Me.lblSoftNo.Name = "lblSoftNo"
        '
        'Label37
        '
        resources.ApplyResources(Me.Label37, "Label37")
        Me.Label37.Name = "Label37"
        '
        'picMode_3
        '
        Me.picMode_3.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.picMode_3, "picMode_3")
        Me.picMode_3.Name = "picMode_3"
        Me.picMode_3.TabStop = False
        '
        'picMode_1
        '
        Me.picMode_1.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.picMode_1, "picMode_1")
        Me.picMode_1.Name = "picMode_1"
        Me.picMode_1.TabStop = False
        '
        'picMode_2
        '
        Me.picMode_2.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.picMode_2, "picMode_2")
        Me.picMode_2.Name = "picMode_2"
        Me.picMode_2.TabStop = False
        '
        'picMode_0
        '
        Me.picMode_0.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.picMode_0, "picMode_0")
        Me.picMode_0.Name = "picMode_0"
        Me.picMode_0.TabStop = False
        '
        'Panel1
        '
        resources.ApplyResources(Me.Panel1, "Panel1")
        Me.Panel1.Controls.Add(Me.SSRibbon1_7)
        Me.Panel1.Controls.Add(Me.SSRibbon1_8)
        Me.Panel1.Controls.Add(Me.SSRibbon1_1)
        Me.Panel1.Controls.Add(Me.SSRibbon1_6)
        Me.Panel1.Controls.Add(Me.SSRibbon1_5)
        Me.Panel1.Controls.Add(Me.SSRibbon1_4)
        Me.Panel1.Controls.Add(Me.SSRibbon1_3)
        Me.Panel1.Controls.Add(Me.SSRibbon1_2)
        Me.Panel1.Controls.Add(Me.SSRibbon1_0)
        Me.Panel1.Controls.Add(Me.SSPanel2)
        Me.Panel1.Controls.Add(Me.Image_SonohokaS)
        Me.Panel1.Controls.Add(Me.Image_JyouzouS)
        Me.Panel1.Controls.Add(Me.Image_GenmaiS)
        Me.Panel1.Controls.Add(Me.Image_SeimaiS)
        Me.Panel1.Name = "Panel1"
        '
        'SSRibbon1_7
        '
        Me.SSRibbon1_7.ActiveImage = CType(resources.GetObject("SSRibbon1_7.ActiveImage"), System.Drawing.Image)
        Me.SSRibbon1_7.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.SSRibbon1_7, "SSRibbon1_7")
        Me.SSRibbon1_7.Cursor = System.Windows.Forms.Cursors.Hand
        Me.SSRibbon1_7.DefaultImage = CType(resources.GetObject("SSRibbon1_7.DefaultImage"), System.Drawing.Image)
        Me.SSRibbon1_7.FlatAppearance.BorderSize = 0
        Me.SSRibbon1_7.ForeColor = System.Drawing.Color.Transparent
        Me.SSRibbon1_7.HoverImage = CType(resources.GetObject("SSRibbon1_7.HoverImage"), System.Drawing.Image)
        Me.SSRibbon1_7.Name = "SSRibbon1_7"
        Me.SSRibbon1_7.NormalImage = CType(resources.GetObject("SSRibbon1_7.NormalImage"), System.Drawing.Image)
        Me.SSRibbon1_7.PressedImage = CType(resources.GetObject("SSRibbon1_7.PressedImage"), System.Drawing.Image)
        Me.SSRibbon1_7.TabStop = False
        Me.SSRibbon1_7.UseVisualStyleBackColor = True
        '
        'SSRibbon1_8
        '
        Me.SSRibbon1_8.ActiveImage = CType(resources.GetObject("SSRibbon1_8.ActiveImage"), System.Drawing.Image)
        Me.SSRibbon1_8.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.SSRibbon1_8, "SSRibbon1_8")
        Me.SSRibbon1_8.Cursor = System.Windows.Forms.Cursors.Hand
        Me.SSRibbon1_8.DefaultImage = CType(resources.GetObject("SSRibbon1_8.DefaultImage"), System.Drawing.Image)
        Me.SSRibbon1_8.FlatAppearance.BorderSize = 0
        Me.SSRibbon1_8.ForeColor = System.Drawing.Color.Transparent
        Me.SSRibbon1_8.HoverImage = CType(resources.GetObject("SSRibbon1_8.HoverImage"), System.Drawing.Image)
        Me.SSRibbon1_8.Name = "SSRibbon1_8"
        Me.SSRibbon1_8.NormalImage = CType(resources.GetObject("SSRibbon1_8.NormalImage"), System.Drawing.Image)
        Me.SSRibbon1_8.PressedImage = CType(resources.GetObject("SSRibbon1_8.PressedImage"), System.Drawing.Image)
        Me.SSRibbon1_8.TabStop = False
        Me.SSRibbon1_8.UseVisualStyleBackColor = True
        '
        'SSRibbon1_1
        '
        Me.SSRibbon1_1.ActiveImage = CType(resources.GetObject("SSRibbon1_1.ActiveImage"), System.Drawing.Image)
        Me.SSRibbon1_1.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.SSRibbon1_1, "SSRibbon1_1")
        Me.SSRibbon1_1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.SSRibbon1_1.DefaultImage = CType(resources.GetObject("SSRibbon1_1.DefaultImage"), System.Drawing.Image)
        Me.SSRibbon1_1.FlatAppearance.BorderSize = 0
        Me.SSRibbon1_1.ForeColor = System.Drawing.Color.Transparent
        Me.SSRibbon1_1.HoverImage = CType(resources.GetObject("SSRibbon1_1.HoverImage"), System.Drawing.Image)
        Me.SSRibbon1_1.Name = "SSRibbon1_1"
        Me.SSRibbon1_1.NormalImage = CType(resources.GetObject("SSRibbon1_1.NormalImage"), System.Drawing.Image)
        Me.SSRibbon1_1.PressedImage = CType(resources.GetObject("SSRibbon1_1.PressedImage"), System.Drawing.Image)
        Me.SSRibbon1_1.TabStop = False
        Me.SSRibbon1_1.UseVisualStyleBackColor = True
        '
        'SSRibbon1_6
        '
        Me.SSRibbon1_6.ActiveImage = CType(resources.GetObject("SSRibbon1_6.ActiveImage"), System.Drawing.Image)
        Me.SSRibbon1_6.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.SSRibbon1_6, "SSRibbon1_6")
        Me.SSRibbon1_6.Cursor = System.Windows.Forms.Cursors.Hand
        Me.SSRibbon1_6.DefaultImage = CType(resources.GetObject("SSRibbon1_6.DefaultImage"), System.Drawing.Image)
        Me.SSRibbon1_6.FlatAppearance.BorderSize = 0
        Me.SSRibbon1_6.ForeColor = System.Drawing.Color.Transparent
        Me.SSRibbon1_6.HoverImage = CType(resources.GetObject("SSRibbon1_6.HoverImage"), System.Drawing.Image)
        Me.SSRibbon1_6.Name = "SSRibbon1_6"
        Me.SSRibbon1_6.NormalImage = CType(resources.GetObject("SSRibbon1_6.NormalImage"), System.Drawing.Image)
        Me.SSRibbon1_6.PressedImage = CType(resources.GetObject("SSRibbon1_6.PressedImage"), System.Drawing.Image)
        Me.SSRibbon1_6.TabStop = False
        Me.SSRibbon1_6.UseVisualStyleBackColor = True
        '
        'SSRibbon1_5
        '
        Me.SSRibbon1_5.ActiveImage = CType(resources.GetObject("SSRibbon1_5.ActiveImage"), System.Drawing.Image)
        Me.SSRibbon1_5.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.SSRibbon1_5, "SSRibbon1_5")
        Me.SSRibbon1_5.Cursor = System.Windows.Forms.Cursors.Hand
        Me.SSRibbon1_5.DefaultImage = CType(resources.GetObject("SSRibbon1_5.DefaultImage"), System.Drawing.Image)
        Me.SSRibbon1_5.FlatAppearance.BorderSize = 0
        Me.SSRibbon1_5.ForeColor = System.Drawing.Color.Transparent
        Me.SSRibbon1_5.HoverImage = CType(resources.GetObject("SSRibbon1_5.HoverImage"), System.Drawing.Image)
        Me.SSRibbon1_5.Name = "SSRibbon1_5"
        Me.SSRibbon1_5.NormalImage = CType(resources.GetObject("SSRibbon1_5.NormalImage"), System.Drawing.Image)
        Me.SSRibbon1_5.PressedImage = CType(resources.GetObject("SSRibbon1_5.PressedImage"), System.Drawing.Image)
        Me.SSRibbon1_5.TabStop = False
        Me.SSRibbon1_5.UseVisualStyleBackColor = True
        '
        'SSRibbon1_4
        '
        Me.SSRibbon1_4.ActiveImage = CType(resources.GetObject("SSRibbon1_4.ActiveImage"), System.Drawing.Image)
        Me.SSRibbon1_4.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.SSRibbon1_4, "SSRibbon1_4")
        Me.SSRibbon1_4.Cursor = System.Windows.Forms.Cursors.Hand
        Me.SSRibbon1_4.DefaultImage = CType(resources.GetObject("SSRibbon1_4.DefaultImage"), System.Drawing.Image)
        Me.SSRibbon1_4.FlatAppearance.BorderSize = 0
        Me.SSRibbon1_4.ForeColor = System.Drawing.Color.Transparent
        Me.SSRibbon1_4.HoverImage = CType(resources.GetObject("SSRibbon1_4.HoverImage"), System.Drawing.Image)
        Me.SSRibbon1_4.Name = "SSRibbon1_4"
        Me.SSRibbon1_4.NormalImage = CType(resources.GetObject("SSRibbon1_4.NormalImage"), System.Drawing.Image)
        Me.SSRibbon1_4.PressedImage = CType(resources.GetObject("SSRibbon1_4.PressedImage"), System.Drawing.Image)
        Me.SSRibbon1_4.TabStop = False
        Me.SSRibbon1_4.UseVisualStyleBackColor = True
        '
        'SSRibbon1_3
        '
        Me.SSRibbon1_3.ActiveImage = CType(resources.GetObject("SSRibbon1_3.ActiveImage"), System.Drawing.Image)
        Me.SSRibbon1_3.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.SSRibbon1_3, "SSRibbon1_3")
        Me.SSRibbon1_3.Cursor = System.Windows.Forms.Cursors.Hand
        Me.SSRibbon1_3.DefaultImage = CType(resources.GetObject("SSRibbon1_3.DefaultImage"), System.Drawing.Image)
        Me.SSRibbon1_3.FlatAppearance.BorderSize = 0
        Me.SSRibbon1_3.ForeColor = System.Drawing.Color.Transparent
        Me.SSRibbon1_3.HoverImage = CType(resources.GetObject("SSRibbon1_3.HoverImage"), System.Drawing.Image)
        Me.SSRibbon1_3.Name = "SSRibbon1_3"
        Me.SSRibbon1_3.NormalImage = CType(resources.GetObject("SSRibbon1_3.NormalImage"), System.Drawing.Image)
        Me.SSRibbon1_3.PressedImage = CType(resources.GetObject("SSRibbon1_3.PressedImage"), System.Drawing.Image)
        Me.SSRibbon1_3.TabStop = False
        Me.SSRibbon1_3.UseVisualStyleBackColor = True
        '
        'SSRibbon1_2
        '
        Me.SSRibbon1_2.ActiveImage = CType(resources.GetObject("SSRibbon1_2.ActiveImage"), System.Drawing.Image)
        Me.SSRibbon1_2.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.SSRibbon1_2, "SSRibbon1_2")
        Me.SSRibbon1_2.Cursor = System.Windows.Forms.Cursors.Hand
        Me.SSRibbon1_2.DefaultImage = CType(resources.GetObject("SSRibbon1_2.DefaultImage"), System.Drawing.Image)
        Me.SSRibbon1_2.FlatAppearance.BorderSize = 0
        Me.SSRibbon1_2.ForeColor = System.Drawing.Color.Transparent
        Me.SSRibbon1_2.HoverImage = CType(resources.GetObject("SSRibbon1_2.HoverImage"), System.Drawing.Image)
        Me.SSRibbon1_2.Name = "SSRibbon1_2"
        Me.SSRibbon1_2.NormalImage = CType(resources.GetObject("SSRibbon1_2.NormalImage"), System.Drawing.Image)
        Me.SSRibbon1_2.PressedImage = CType(resources.GetObject("SSRibbon1_2.PressedImage"), System.Drawing.Image)
        Me.SSRibbon1_2.TabStop = False
        Me.SSRibbon1_2.UseVisualStyleBackColor = True
        '
        'SSRibbon1_0
        '
        Me.SSRibbon1_0.ActiveImage = CType(resources.GetObject("SSRibbon1_0.ActiveImage"), System.Drawing.Image)
        Me.SSRibbon1_0.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.SSRibbon1_0, "SSRibbon1_0")
        Me.SSRibbon1_0.Cursor = System.Windows.Forms.Cursors.Hand
        Me.SSRibbon1_0.DefaultImage = CType(resources.GetObject("SSRibbon1_0.DefaultImage"), System.Drawing.Image)
        Me.SSRibbon1_0.FlatAppearance.BorderSize = 0
        Me.SSRibbon1_0.ForeColor = System.Drawing.Color.Transparent
        Me.SSRibbon1_0.HoverImage = CType(resources.GetObject("SSRibbon1_0.HoverImage"), System.Drawing.Image)
        Me.SSRibbon1_0.Name = "SSRibbon1_0"
        Me.SSRibbon1_0.NormalImage = CType(resources.GetObject("SSRibbon1_0.NormalImage"), System.Drawing.Image)
        Me.SSRibbon1_0.PressedImage = CType(resources.GetObject("SSRibbon1_0.PressedImage"), System.Drawing.Image)
        Me.SSRibbon1_0.TabStop = False
        Me.SSRibbon1_0.UseVisualStyleBackColor = True
        '
        'SSPanel2
        '
        resources.ApplyResources(Me.SSPanel2, "SSPanel2")
        Me.SSPanel2.Controls.Add(Me.Label48_3)
        Me.SSPanel2.Controls.Add(Me.lblSamplesu_1)
        Me.SSPanel2.Controls.Add(Me.Label49_1)
        Me.SSPanel2.Controls.Add(Me.Label48_2)
        Me.SSPanel2.Controls.Add(Me.lblSamplesu_0)
        Me.SSPanel2.Controls.Add(Me.Label49_0)
        Me.SSPanel2.Name = "SSPanel2"
        '
        'Label48_3
        '
        Me.Label48_3.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.Label48_3, "Label48_3")
        Me.Label48_3.ForeColor = System.Drawing.Color.Black
        Me.Label48_3.Name = "Label48_3"
        '
        'lblSamplesu_1
        '
        Me.lblSamplesu_1.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.lblSamplesu_1, "lblSamplesu_1")
        Me.lblSamplesu_1.ForeColor = System.Drawing.Color.Black
        Me.lblSamplesu_1.Name = "lblSamplesu_1"
        '
        'Label49_1
        '
        resources.ApplyResources(Me.Label49_1, "Label49_1")
        Me.Label49_1.BackColor = System.Drawing.Color.Transparent
        Me.Label49_1.ForeColor = System.Drawing.Color.Red
        Me.Label49_1.Name = "Label49_1"
        '
        'Label48_2
        '
        Me.Label48_2.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.Label48_2, "Label48_2")
        Me.Label48_2.ForeColor = System.Drawing.Color.Black
        Me.Label48_2.Name = "Label48_2"
        '
        'lblSamplesu_0
        '
        Me.lblSamplesu_0.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.lblSamplesu_0, "lblSamplesu_0")
        Me.lblSamplesu_0.ForeColor = System.Drawing.Color.Black
        Me.lblSamplesu_0.Name = "lblSamplesu_0"
        '
        'Label49_0
        '
        resources.ApplyResources(Me.Label49_0, "Label49_0")
        Me.Label49_0.BackColor = System.Drawing.Color.Transparent
        Me.Label49_0.ForeColor = System.Drawing.Color.Red
        Me.Label49_0.Name = "Label49_0"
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
        'Image_GenmaiS
        '
        resources.ApplyResources(Me.Image_GenmaiS, "Image_GenmaiS")
        Me.Image_GenmaiS.Name = "Image_GenmaiS"
        '
        'Image_SeimaiS
        '
        resources.ApplyResources(Me.Image_SeimaiS, "Image_SeimaiS")
        Me.Image_SeimaiS.Name = "Image_SeimaiS"
        '
        'SSCommand3_1
        '
        Me.SSCommand3_1.ActiveImage = CType(resources.GetObject("SSCommand3_1.ActiveImage"), System.Drawing.Image)
        Me.SSCommand3_1.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.SSCommand3_1, "SSCommand3_1")
        Me.SSCommand3_1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.SSCommand3_1.DefaultImage = CType(resources.GetObject("SSCommand3_1.DefaultImage"), System.Drawing.Image)
        Me.SSCommand3_1.FlatAppearance.BorderSize = 0
        Me.SSCommand3_1.ForeColor = System.Drawing.Color.Transparent
        Me.SSCommand3_1.HoverImage = CType(resources.GetObject("SSCommand3_1.HoverImage"), System.Drawing.Image)
        Me.SSCommand3_1.Name = "SSCommand3_1"
        Me.SSCommand3_1.NormalImage = CType(resources.GetObject("SSCommand3_1.NormalImage"), System.Drawing.Image)
        Me.SSCommand3_1.PressedImage = CType(resources.GetObject("SSCommand3_1.PressedImage"), System.Drawing.Image)
        Me.SSCommand3_1.TabStop = False
        Me.SSCommand3_1.Tag = "0"
        Me.SSCommand3_1.UseVisualStyleBackColor = True
        '
        'SSCommand3_0
        '
        Me.SSCommand3_0.ActiveImage = CType(resources.GetObject("SSCommand3_0.ActiveImage"), System.Drawing.Image)
        Me.SSCommand3_0.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.SSCommand3_0, "SSCommand3_0")
        Me.SSCommand3_0.Cursor = System.Windows.Forms.Cursors.Hand
        Me.SSCommand3_0.DefaultImage = CType(resources.GetObject("SSCommand3_0.DefaultImage"), System.Drawing.Image)
        Me.SSCommand3_0.DisableImage = CType(resources.GetObject("SSCommand3_0.DisableImage"), System.Drawing.Image)
        Me.SSCommand3_0.FlatAppearance.BorderSize = 0
        Me.SSCommand3_0.ForeColor = System.Drawing.Color.Transparent
        Me.SSCommand3_0.HoverImage = CType(resources.GetObject("SSCommand3_0.HoverImage"), System.Drawing.Image)
        Me.SSCommand3_0.Name = "SSCommand3_0"
        Me.SSCommand3_0.NormalImage = CType(resources.GetObject("SSCommand3_0.NormalImage"), System.Drawing.Image)
        Me.SSCommand3_0.PressedImage = CType(resources.GetObject("SSCommand3_0.PressedImage"), System.Drawing.Image)
        Me.SSCommand3_0.TabStop = False
        Me.SSCommand3_0.Tag = "0"
        Me.SSCommand3_0.UseVisualStyleBackColor = True
        '
        'SSRibbon4_1
        '
        Me.SSRibbon4_1.ActiveImage = CType(resources.GetObject("SSRibbon4_1.ActiveImage"), System.Drawing.Image)
        Me.SSRibbon4_1.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.SSRibbon4_1, "SSRibbon4_1")
        Me.SSRibbon4_1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.SSRibbon4_1.DefaultImage = CType(resources.GetObject("SSRibbon4_1.DefaultImage"), System.Drawing.Image)
        Me.SSRibbon4_1.FlatAppearance.BorderSize = 0
        Me.SSRibbon4_1.ForeColor = System.Drawing.Color.Transparent
        Me.SSRibbon4_1.HoverImage = CType(resources.GetObject("SSRibbon4_1.HoverImage"), System.Drawing.Image)
        Me.SSRibbon4_1.Name = "SSRibbon4_1"
        Me.SSRibbon4_1.NormalImage = CType(resources.GetObject("SSRibbon4_1.NormalImage"), System.Drawing.Image)
        Me.SSRibbon4_1.PressedImage = CType(resources.GetObject("SSRibbon4_1.PressedImage"), System.Drawing.Image)
        Me.SSRibbon4_1.Tag = "0"
        Me.SSRibbon4_1.UseVisualStyleBackColor = True
        '
        'SSRibbon4_0
        '
        Me.SSRibbon4_0.ActiveImage = CType(resources.GetObject("SSRibbon4_0.ActiveImage"), System.Drawing.Image)
        Me.SSRibbon4_0.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.SSRibbon4_0, "SSRibbon4_0")
        Me.SSRibbon4_0.Cursor = System.Windows.Forms.Cursors.Hand
        Me.SSRibbon4_0.DefaultImage = CType(resources.GetObject("SSRibbon4_0.DefaultImage"), System.Drawing.Image)
        Me.SSRibbon4_0.FlatAppearance.BorderSize = 0
        Me.SSRibbon4_0.ForeColor = System.Drawing.Color.Transparent
        Me.SSRibbon4_0.HoverImage = CType(resources.GetObject("SSRibbon4_0.HoverImage"), System.Drawing.Image)
        Me.SSRibbon4_0.Name = "SSRibbon4_0"
        Me.SSRibbon4_0.NormalImage = CType(resources.GetObject("SSRibbon4_0.NormalImage"), System.Drawing.Image)
        Me.SSRibbon4_0.PressedImage = CType(resources.GetObject("SSRibbon4_0.PressedImage"), System.Drawing.Image)
        Me.SSRibbon4_0.Tag = "0"
        Me.SSRibbon4_0.UseVisualStyleBackColor = True
        '
        'picMode_4
        '
        Me.picMode_4.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.picMode_4, "picMode_4")
        Me.picMode_4.Name = "picMode_4"
        Me.picMode_4.TabStop = False
        '
        'frmS0014
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me, "$this")
        Me.ControlBox = False
        Me.Controls.Add(Me.picMode_4)
        Me.Controls.Add(Me.SSPanel4_0)
        Me.Controls.Add(Me.SSPanel4_1)
        Me.Controls.Add(Me.lblSoftNo)
        Me.Controls.Add(Me.Label37)
        Me.Controls.Add(Me.picMode_3)
        Me.Controls.Add(Me.picMode_1)
        Me.Controls.Add(Me.picMode_2)
        Me.Controls.Add(Me.picMode_0)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.vaSpread1)
        Me.Controls.Add(Me.SSCommand3_1)
        Me.Controls.Add(Me.SSCommand3_0)
        Me.Controls.Add(Me.SSRibbon4_1)
        Me.Controls.Add(Me.SSRibbon4_0)
        Me.DoubleBuffered = True
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.Name = "frmS0014"
        CType(Me.vaSpread1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.vaSpread1_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SSPanel4_0.ResumeLayout(False)
        CType(Me.SSActiveTabs2_3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SSActiveTabs2_3.ResumeLayout(False)
        Me.GcTabPage5.ResumeLayout(False)
        CType(Me.Frame_その他, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SSActiveTabs2_2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SSActiveTabs2_2.ResumeLayout(False)
        Me.GcTabPage1.ResumeLayout(False)
        CType(Me.Frame_醸造大分類, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GcTabPage2.ResumeLayout(False)
        CType(Me.Frame_醸造中分類, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GcTabPage3.ResumeLayout(False)
        CType(Me.Frame_醸造小分類, System.ComponentModel.ISupportInitialize).EndInit()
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
        Me.Panel2.ResumeLayout(False)
        CType(Me.txtFreeDate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtLotNo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtMemo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtKoumoku4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtKoumoku3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtKoumoku2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtKoumoku1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtFSyousuu2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtFSyousuu1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtHinsyu, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtNensan, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtHini, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtUketukedate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtUketukecd, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtSampleno, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SSPanel4_1.ResumeLayout(False)
        CType(Me.vaSpread2_1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.vaSpread2_1_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.vaSpread2_0, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.vaSpread2_0_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picMode_3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picMode_1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picMode_2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picMode_0, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.SSPanel2.ResumeLayout(False)
        Me.SSPanel2.PerformLayout()
        CType(Me.Image_SonohokaS, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Image_JyouzouS, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picMode_4, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Private components As System.ComponentModel.IContainer
    Friend WithEvents vaSpread1 As FarPoint.Win.Spread.FpSpread
    Friend WithEvents GcTabPage5 As GrapeCity.Win.Containers.GcTabPage
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents Label36 As System.Windows.Forms.Label
    Friend WithEvents GcTabPage1 As GrapeCity.Win.Containers.GcTabPage
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents Frame_醸造大分類 As System.Windows.Forms.PictureBox
    Friend WithEvents GcTabPage2 As GrapeCity.Win.Containers.GcTabPage
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents Label32 As System.Windows.Forms.Label
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents Frame_醸造中分類 As System.Windows.Forms.PictureBox
    Friend WithEvents GcTabPage3 As GrapeCity.Win.Containers.GcTabPage
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents Label33 As System.Windows.Forms.Label
    Friend WithEvents Label34 As System.Windows.Forms.Label
    Friend WithEvents Label35 As System.Windows.Forms.Label
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents Frame_醸造小分類 As System.Windows.Forms.PictureBox
    Friend WithEvents SSActiveTabPanel4 As GrapeCity.Win.Containers.GcTabPage
    Friend WithEvents Label40 As System.Windows.Forms.Label
    Friend WithEvents Label41 As System.Windows.Forms.Label
    Friend WithEvents Label47 As System.Windows.Forms.Label
    Friend WithEvents SSActiveTabPanel5 As GrapeCity.Win.Containers.GcTabPage
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents SSActiveTabPanel6 As GrapeCity.Win.Containers.GcTabPage
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents SSActiveTabPanel11_1 As GrapeCity.Win.Containers.GcTabPage
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents Frame_玄米大分類 As System.Windows.Forms.PictureBox
    Friend WithEvents SSActiveTabPanel12_1 As GrapeCity.Win.Containers.GcTabPage
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Frame_玄米中分類 As System.Windows.Forms.PictureBox
    Friend WithEvents GcTabPage4 As GrapeCity.Win.Containers.GcTabPage
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Frame_玄米小分類 As System.Windows.Forms.PictureBox
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents txtFreeDate As GrapeCity.Win.Editors.GcTextBox
    Friend WithEvents txtLotNo As GrapeCity.Win.Editors.GcTextBox
    Friend WithEvents lblLotNo As System.Windows.Forms.Label
    Friend WithEvents lblMemo As System.Windows.Forms.Label
    Friend WithEvents lblKoumoku1 As System.Windows.Forms.Label
    Friend WithEvents lblKoumoku2 As System.Windows.Forms.Label
    Friend WithEvents lblKoumoku4 As System.Windows.Forms.Label
    Friend WithEvents lblKoumoku3 As System.Windows.Forms.Label
    Friend WithEvents txtFSyousuu2 As GrapeCity.Win.Editors.GcTextBox
    Friend WithEvents lblFSyousuu2 As System.Windows.Forms.Label
    Friend WithEvents txtFSyousuu1 As GrapeCity.Win.Editors.GcTextBox
    Friend WithEvents lblFSyousuu1 As System.Windows.Forms.Label
    Friend WithEvents lblFreeDate As System.Windows.Forms.Label
    Friend WithEvents txtNensan As GrapeCity.Win.Editors.GcTextBox
    Friend WithEvents lblUketukecd As System.Windows.Forms.Label
    Friend WithEvents lblUketukedate As System.Windows.Forms.Label
    Friend WithEvents lblNensan As System.Windows.Forms.Label
    Friend WithEvents lblHini As System.Windows.Forms.Label
    Friend WithEvents lblHinsyu As System.Windows.Forms.Label
    Friend WithEvents Label32_0 As System.Windows.Forms.Label
    Friend WithEvents SSCommand2_1 As GrapeCity.Win.Buttons.GcShapeButton
    Friend WithEvents vaSpread2_1 As FarPoint.Win.Spread.FpSpread
    Friend WithEvents vaSpread2_0 As FarPoint.Win.Spread.FpSpread
    Friend WithEvents Label37 As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents SSRibbon1_7 As GrapeCity.Win.Buttons.GcShapeButton
    Friend WithEvents SSRibbon1_8 As GrapeCity.Win.Buttons.GcShapeButton
    Friend WithEvents SSRibbon1_1 As GrapeCity.Win.Buttons.GcShapeButton
    Friend WithEvents SSRibbon1_4 As GrapeCity.Win.Buttons.GcShapeButton
    Friend WithEvents SSRibbon1_3 As GrapeCity.Win.Buttons.GcShapeButton
    Friend WithEvents SSRibbon1_0 As GrapeCity.Win.Buttons.GcShapeButton
    Friend WithEvents SSPanel2 As System.Windows.Forms.Panel
    Friend WithEvents Label48_3 As System.Windows.Forms.Label
    Friend WithEvents lblSamplesu_1 As System.Windows.Forms.Label
    Friend WithEvents Label49_1 As System.Windows.Forms.Label
    Friend WithEvents Label48_2 As System.Windows.Forms.Label
    Friend WithEvents lblSamplesu_0 As System.Windows.Forms.Label
    Friend WithEvents Label49_0 As System.Windows.Forms.Label
    Friend WithEvents SSCommand3_1 As GrapeCity.Win.Buttons.GcShapeButton
    Friend WithEvents SSRibbon4_1 As GrapeCity.Win.Buttons.GcShapeButton
    Friend WithEvents SSRibbon4_0 As GrapeCity.Win.Buttons.GcShapeButton

End Class
