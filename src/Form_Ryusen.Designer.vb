<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form_Ryusen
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

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form_Ryusen))
        Dim ComplexBorder1 As FarPoint.Win.ComplexBorder = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)))
        Dim TextCellType1 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim ComplexBorder2 As FarPoint.Win.ComplexBorder = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)))
        Dim TextCellType2 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim ComplexBorder3 As FarPoint.Win.ComplexBorder = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)))
        Dim TextCellType3 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim ComplexBorder4 As FarPoint.Win.ComplexBorder = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)))
        Dim TextCellType4 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim ComplexBorder5 As FarPoint.Win.ComplexBorder = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)))
        Dim TextCellType5 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim ComplexBorder6 As FarPoint.Win.ComplexBorder = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)))
        Dim TextCellType6 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim ComplexBorder7 As FarPoint.Win.ComplexBorder = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)))
        Dim TextCellType7 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim ComplexBorder8 As FarPoint.Win.ComplexBorder = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)))
        Dim TextCellType8 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim ComplexBorder9 As FarPoint.Win.ComplexBorder = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)))
        Dim TextCellType9 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim ComplexBorder10 As FarPoint.Win.ComplexBorder = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)))
        Dim TextCellType10 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim ComplexBorder11 As FarPoint.Win.ComplexBorder = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)))
        Dim TextCellType11 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim ComplexBorder12 As FarPoint.Win.ComplexBorder = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)))
        Dim TextCellType12 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim ComplexBorder13 As FarPoint.Win.ComplexBorder = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)))
        Dim TextCellType13 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim ComplexBorder14 As FarPoint.Win.ComplexBorder = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)))
        Dim TextCellType14 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim ComplexBorder15 As FarPoint.Win.ComplexBorder = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)))
        Dim TextCellType15 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim ComplexBorder16 As FarPoint.Win.ComplexBorder = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)))
        Dim TextCellType16 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim ComplexBorder17 As FarPoint.Win.ComplexBorder = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)))
        Dim TextCellType17 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim ComplexBorder18 As FarPoint.Win.ComplexBorder = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)))
        Dim TextCellType18 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim ComplexBorder19 As FarPoint.Win.ComplexBorder = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)))
        Dim TextCellType19 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim ComplexBorder20 As FarPoint.Win.ComplexBorder = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)))
        Dim TextCellType20 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim ComplexBorder21 As FarPoint.Win.ComplexBorder = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)))
        Dim TextCellType21 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim ComplexBorder22 As FarPoint.Win.ComplexBorder = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)))
        Dim TextCellType22 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim ComplexBorder23 As FarPoint.Win.ComplexBorder = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)))
        Dim TextCellType23 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim ComplexBorder24 As FarPoint.Win.ComplexBorder = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)))
        Dim TextCellType24 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim ComplexBorder25 As FarPoint.Win.ComplexBorder = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)))
        Dim TextCellType25 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim BevelBorder1 As FarPoint.Win.BevelBorder = New FarPoint.Win.BevelBorder(CType(0, FarPoint.Win.BevelBorderType))
        Dim BevelBorder2 As FarPoint.Win.BevelBorder = New FarPoint.Win.BevelBorder(CType(0, FarPoint.Win.BevelBorderType))
        Dim BevelBorder3 As FarPoint.Win.BevelBorder = New FarPoint.Win.BevelBorder(CType(0, FarPoint.Win.BevelBorderType))
        Dim BevelBorder4 As FarPoint.Win.BevelBorder = New FarPoint.Win.BevelBorder(CType(0, FarPoint.Win.BevelBorderType))
        Dim BevelBorder5 As FarPoint.Win.BevelBorder = New FarPoint.Win.BevelBorder(CType(0, FarPoint.Win.BevelBorderType))
        Dim NoPrinterPrintInfo1 As FarPoint.Win.Spread.NoPrinterPrintInfo = New FarPoint.Win.Spread.NoPrinterPrintInfo()
        Dim BevelBorder6 As FarPoint.Win.BevelBorder = New FarPoint.Win.BevelBorder(CType(0, FarPoint.Win.BevelBorderType))
        Dim BevelBorder7 As FarPoint.Win.BevelBorder = New FarPoint.Win.BevelBorder(CType(0, FarPoint.Win.BevelBorderType))
        Dim BevelBorder8 As FarPoint.Win.BevelBorder = New FarPoint.Win.BevelBorder(CType(0, FarPoint.Win.BevelBorderType))
        Dim BevelBorder9 As FarPoint.Win.BevelBorder = New FarPoint.Win.BevelBorder(CType(0, FarPoint.Win.BevelBorderType))
        Dim TextCellType26 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim TextCellType27 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim TextCellType28 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim TextCellType29 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim TextCellType30 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim NoPrinterPrintInfo2 As FarPoint.Win.Spread.NoPrinterPrintInfo = New FarPoint.Win.Spread.NoPrinterPrintInfo()
        Me.Label_Title = New System.Windows.Forms.Label()
        Me.SSPanel2 = New System.Windows.Forms.Panel()
        Me.vaSpread1 = New FarPoint.Win.Spread.FpSpread()
        Me.vaSpread1_Sheet1 = New FarPoint.Win.Spread.SheetView()
        Me.Label_Dan = New System.Windows.Forms.Label()
        Me.SSPanel3 = New System.Windows.Forms.Panel()
        Me.Shape_Bunrui_3 = New System.Windows.Forms.Label()
        Me.Shape_Bunrui_2 = New System.Windows.Forms.Label()
        Me.Shape_Bunrui_1 = New System.Windows.Forms.Label()
        Me.Shape_Bunrui_0 = New System.Windows.Forms.Label()
        Me.Label_Bunrui_3 = New System.Windows.Forms.Label()
        Me.Label_Bunrui_2 = New System.Windows.Forms.Label()
        Me.Label_Bunrui_1 = New System.Windows.Forms.Label()
        Me.Label_Bunrui_0 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.vaSpread2 = New FarPoint.Win.Spread.FpSpread()
        Me.vaSpread2_Sheet1 = New FarPoint.Win.Spread.SheetView()
        Me.SSPanel5 = New System.Windows.Forms.Panel()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Text_Max = New GrapeCity.Win.Editors.GcTextBox(Me.components)
        Me.Text_Min = New GrapeCity.Win.Editors.GcTextBox(Me.components)
        Me.Text_Memori = New GrapeCity.Win.Editors.GcTextBox(Me.components)
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.SSPanel4 = New System.Windows.Forms.Panel()
        Me.Combo_AmiShita = New System.Windows.Forms.ComboBox()
        Me.Line_AmiShita = New System.Windows.Forms.Label()
        Me.Label_AmiShita = New System.Windows.Forms.Label()
        Me.Combo_AmiUe = New System.Windows.Forms.ComboBox()
        Me.Line1 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.SSPanel6 = New System.Windows.Forms.Panel()
        Me.Text_Sample = New GrapeCity.Win.Editors.GcTextBox(Me.components)
        Me.Label17 = New System.Windows.Forms.Label()
        Me.pdc1 = New System.Drawing.Printing.PrintDocument()
        Me.SSPanel1 = New System.Windows.Forms.Panel()
        Me.SSRibbon_Right_3 = New GrapeCity.Win.Buttons.GcShapeButton()
        Me.SSRibbon_Right_2 = New GrapeCity.Win.Buttons.GcShapeButton()
        Me.SSRibbon_Right_1 = New GrapeCity.Win.Buttons.GcShapeButton()
        Me.VSDraw1 = New System.Windows.Forms.PictureBox()
        Me.VSDraw2 = New System.Windows.Forms.PictureBox()
        Me.SSPanel2.SuspendLayout()
        CType(Me.vaSpread1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.vaSpread1_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SSPanel3.SuspendLayout()
        CType(Me.vaSpread2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.vaSpread2_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SSPanel5.SuspendLayout()
        CType(Me.Text_Max, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text_Min, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text_Memori, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SSPanel4.SuspendLayout()
        Me.SSPanel6.SuspendLayout()
        CType(Me.Text_Sample, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SSPanel1.SuspendLayout()
        CType(Me.VSDraw1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.VSDraw2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label_Title
        '
        Me.Label_Title.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.Label_Title, "Label_Title")
        Me.Label_Title.Name = "Label_Title"
        '
        'SSPanel2
        '
        Me.SSPanel2.BackColor = System.Drawing.Color.White
        Me.SSPanel2.Controls.Add(Me.vaSpread1)
        Me.SSPanel2.Controls.Add(Me.Label_Dan)
        resources.ApplyResources(Me.SSPanel2, "SSPanel2")
        Me.SSPanel2.Name = "SSPanel2"
        '
        'vaSpread1
        '
        resources.ApplyResources(Me.vaSpread1, "vaSpread1")
        Me.vaSpread1.BackColor = System.Drawing.Color.White
        Me.vaSpread1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.vaSpread1.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.Never
        Me.vaSpread1.Name = "vaSpread1"
        Me.vaSpread1.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.vaSpread1_Sheet1})
        Me.vaSpread1.TabStop = False
        Me.vaSpread1.VerticalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.Never
        '
        'vaSpread1_Sheet1
        '
        Me.vaSpread1_Sheet1.Reset()
        Me.vaSpread1_Sheet1.SheetName = "Sheet1"
        Me.vaSpread1_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.R1C1
        Me.vaSpread1_Sheet1.ColumnCount = 5
        Me.vaSpread1_Sheet1.RowCount = 5
        Me.vaSpread1_Sheet1.Cells.Get(0, 0).Border = ComplexBorder1
        Me.vaSpread1_Sheet1.Cells.Get(0, 0).CellType = TextCellType1
        Me.vaSpread1_Sheet1.Cells.Get(0, 1).Border = ComplexBorder2
        Me.vaSpread1_Sheet1.Cells.Get(0, 1).CellType = TextCellType2
        Me.vaSpread1_Sheet1.Cells.Get(0, 1).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.vaSpread1_Sheet1.Cells.Get(0, 1).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.vaSpread1_Sheet1.Cells.Get(0, 2).Border = ComplexBorder3
        Me.vaSpread1_Sheet1.Cells.Get(0, 2).CellType = TextCellType3
        Me.vaSpread1_Sheet1.Cells.Get(0, 2).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.vaSpread1_Sheet1.Cells.Get(0, 2).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.vaSpread1_Sheet1.Cells.Get(0, 3).Border = ComplexBorder4
        Me.vaSpread1_Sheet1.Cells.Get(0, 3).CellType = TextCellType4
        Me.vaSpread1_Sheet1.Cells.Get(0, 3).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.vaSpread1_Sheet1.Cells.Get(0, 3).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.vaSpread1_Sheet1.Cells.Get(0, 4).Border = ComplexBorder5
        Me.vaSpread1_Sheet1.Cells.Get(0, 4).CellType = TextCellType5
        Me.vaSpread1_Sheet1.Cells.Get(0, 4).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.vaSpread1_Sheet1.Cells.Get(0, 4).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.vaSpread1_Sheet1.Cells.Get(1, 0).Border = ComplexBorder6
        Me.vaSpread1_Sheet1.Cells.Get(1, 0).CellType = TextCellType6
        Me.vaSpread1_Sheet1.Cells.Get(1, 1).Border = ComplexBorder7
        Me.vaSpread1_Sheet1.Cells.Get(1, 1).CellType = TextCellType7
        Me.vaSpread1_Sheet1.Cells.Get(1, 1).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.vaSpread1_Sheet1.Cells.Get(1, 1).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.vaSpread1_Sheet1.Cells.Get(1, 2).Border = ComplexBorder8
        Me.vaSpread1_Sheet1.Cells.Get(1, 2).CellType = TextCellType8
        Me.vaSpread1_Sheet1.Cells.Get(1, 2).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.vaSpread1_Sheet1.Cells.Get(1, 2).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.vaSpread1_Sheet1.Cells.Get(1, 3).Border = ComplexBorder9
        Me.vaSpread1_Sheet1.Cells.Get(1, 3).CellType = TextCellType9
        Me.vaSpread1_Sheet1.Cells.Get(1, 3).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.vaSpread1_Sheet1.Cells.Get(1, 3).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.vaSpread1_Sheet1.Cells.Get(1, 4).Border = ComplexBorder10
        Me.vaSpread1_Sheet1.Cells.Get(1, 4).CellType = TextCellType10
        Me.vaSpread1_Sheet1.Cells.Get(1, 4).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.vaSpread1_Sheet1.Cells.Get(1, 4).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.vaSpread1_Sheet1.Cells.Get(2, 0).Border = ComplexBorder11
        Me.vaSpread1_Sheet1.Cells.Get(2, 0).CellType = TextCellType11
        Me.vaSpread1_Sheet1.Cells.Get(2, 1).Border = ComplexBorder12
        Me.vaSpread1_Sheet1.Cells.Get(2, 1).CellType = TextCellType12
        Me.vaSpread1_Sheet1.Cells.Get(2, 1).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.vaSpread1_Sheet1.Cells.Get(2, 1).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.vaSpread1_Sheet1.Cells.Get(2, 2).Border = ComplexBorder13
        Me.vaSpread1_Sheet1.Cells.Get(2, 2).CellType = TextCellType13
        Me.vaSpread1_Sheet1.Cells.Get(2, 2).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.vaSpread1_Sheet1.Cells.Get(2, 2).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.vaSpread1_Sheet1.Cells.Get(2, 3).Border = ComplexBorder14
        Me.vaSpread1_Sheet1.Cells.Get(2, 3).CellType = TextCellType14
        Me.vaSpread1_Sheet1.Cells.Get(2, 3).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.vaSpread1_Sheet1.Cells.Get(2, 3).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.vaSpread1_Sheet1.Cells.Get(2, 4).Border = ComplexBorder15
        Me.vaSpread1_Sheet1.Cells.Get(2, 4).CellType = TextCellType15
        Me.vaSpread1_Sheet1.Cells.Get(2, 4).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.vaSpread1_Sheet1.Cells.Get(2, 4).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.vaSpread1_Sheet1.Cells.Get(3, 0).Border = ComplexBorder16
        Me.vaSpread1_Sheet1.Cells.Get(3, 0).CellType = TextCellType16
        Me.vaSpread1_Sheet1.Cells.Get(3, 1).Border = ComplexBorder17
        Me.vaSpread1_Sheet1.Cells.Get(3, 1).CellType = TextCellType17
        Me.vaSpread1_Sheet1.Cells.Get(3, 1).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.vaSpread1_Sheet1.Cells.Get(3, 1).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.vaSpread1_Sheet1.Cells.Get(3, 2).Border = ComplexBorder18
        Me.vaSpread1_Sheet1.Cells.Get(3, 2).CellType = TextCellType18
        Me.vaSpread1_Sheet1.Cells.Get(3, 2).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.vaSpread1_Sheet1.Cells.Get(3, 2).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.vaSpread1_Sheet1.Cells.Get(3, 3).Border = ComplexBorder19
        Me.vaSpread1_Sheet1.Cells.Get(3, 3).CellType = TextCellType19
        Me.vaSpread1_Sheet1.Cells.Get(3, 3).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.vaSpread1_Sheet1.Cells.Get(3, 3).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.vaSpread1_Sheet1.Cells.Get(3, 4).Border = ComplexBorder20
        Me.vaSpread1_Sheet1.Cells.Get(3, 4).CellType = TextCellType20
        Me.vaSpread1_Sheet1.Cells.Get(3, 4).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.vaSpread1_Sheet1.Cells.Get(3, 4).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.vaSpread1_Sheet1.Cells.Get(4, 0).Border = ComplexBorder21
        Me.vaSpread1_Sheet1.Cells.Get(4, 0).CellType = TextCellType21
        Me.vaSpread1_Sheet1.Cells.Get(4, 1).Border = ComplexBorder22
        Me.vaSpread1_Sheet1.Cells.Get(4, 1).CellType = TextCellType22
        Me.vaSpread1_Sheet1.Cells.Get(4, 1).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.vaSpread1_Sheet1.Cells.Get(4, 1).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.vaSpread1_Sheet1.Cells.Get(4, 2).Border = ComplexBorder23
        Me.vaSpread1_Sheet1.Cells.Get(4, 2).CellType = TextCellType23
        Me.vaSpread1_Sheet1.Cells.Get(4, 2).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.vaSpread1_Sheet1.Cells.Get(4, 2).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.vaSpread1_Sheet1.Cells.Get(4, 3).Border = ComplexBorder24
        Me.vaSpread1_Sheet1.Cells.Get(4, 3).CellType = TextCellType24
        Me.vaSpread1_Sheet1.Cells.Get(4, 3).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.vaSpread1_Sheet1.Cells.Get(4, 3).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.vaSpread1_Sheet1.Cells.Get(4, 4).Border = ComplexBorder25
        Me.vaSpread1_Sheet1.Cells.Get(4, 4).CellType = TextCellType25
        Me.vaSpread1_Sheet1.Cells.Get(4, 4).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.vaSpread1_Sheet1.Cells.Get(4, 4).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.vaSpread1_Sheet1.ColumnHeader.Cells.Get(0, 0).Border = BevelBorder1
        Me.vaSpread1_Sheet1.ColumnHeader.Cells.Get(0, 1).Border = BevelBorder2
        Me.vaSpread1_Sheet1.ColumnHeader.Cells.Get(0, 2).Border = BevelBorder3
        Me.vaSpread1_Sheet1.ColumnHeader.Cells.Get(0, 3).Border = BevelBorder4
        Me.vaSpread1_Sheet1.ColumnHeader.Cells.Get(0, 4).Border = BevelBorder5
        Me.vaSpread1_Sheet1.ColumnHeader.Visible = False
        Me.vaSpread1_Sheet1.Columns.Get(0).Width = 158.0!
        Me.vaSpread1_Sheet1.Columns.Get(1).Width = 70.0!
        Me.vaSpread1_Sheet1.Columns.Get(2).Width = 70.0!
        Me.vaSpread1_Sheet1.Columns.Get(3).Width = 70.0!
        Me.vaSpread1_Sheet1.Columns.Get(4).Width = 70.0!
        Me.vaSpread1_Sheet1.DefaultStyle.Font = New System.Drawing.Font("ＭＳ ゴシック", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.vaSpread1_Sheet1.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.vaSpread1_Sheet1.DefaultStyle.Parent = "DataAreaDefault"
        Me.vaSpread1_Sheet1.HorizontalGridLine = New FarPoint.Win.Spread.GridLine(FarPoint.Win.Spread.GridLineType.Flat, System.Drawing.Color.Black, System.Drawing.SystemColors.ControlLightLight, System.Drawing.Color.Gray)
        Me.vaSpread1_Sheet1.OperationMode = FarPoint.Win.Spread.OperationMode.ReadOnly
        NoPrinterPrintInfo1.Bounds = New System.Drawing.Rectangle(0, 0, 816, 11)
        NoPrinterPrintInfo1.HardMarginX = 0.0!
        NoPrinterPrintInfo1.HardMarginY = 0.0!
        NoPrinterPrintInfo1.SupportColor = True
        Me.vaSpread1_Sheet1.PrintInfo.NoPrinterSetting = NoPrinterPrintInfo1
        Me.vaSpread1_Sheet1.PrintInfo.ZoomFactor = 1.0!
        Me.vaSpread1_Sheet1.RowHeader.Cells.Get(0, 0).Border = BevelBorder6
        Me.vaSpread1_Sheet1.RowHeader.Cells.Get(1, 0).Border = BevelBorder7
        Me.vaSpread1_Sheet1.RowHeader.Cells.Get(2, 0).Border = BevelBorder8
        Me.vaSpread1_Sheet1.RowHeader.Cells.Get(3, 0).Border = BevelBorder9
        Me.vaSpread1_Sheet1.RowHeader.Columns.Default.Resizable = True
        Me.vaSpread1_Sheet1.RowHeader.Visible = False
        Me.vaSpread1_Sheet1.Rows.Get(0).Height = 24.0!
        Me.vaSpread1_Sheet1.Rows.Get(1).Height = 24.0!
        Me.vaSpread1_Sheet1.Rows.Get(2).Height = 24.0!
        Me.vaSpread1_Sheet1.Rows.Get(3).BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.vaSpread1_Sheet1.Rows.Get(3).Height = 24.0!
        Me.vaSpread1_Sheet1.Rows.Get(4).BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.vaSpread1_Sheet1.VerticalGridLine = New FarPoint.Win.Spread.GridLine(FarPoint.Win.Spread.GridLineType.Flat, System.Drawing.Color.Black)
        Me.vaSpread1_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.A1
        '
        'Label_Dan
        '
        Me.Label_Dan.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.Label_Dan, "Label_Dan")
        Me.Label_Dan.Name = "Label_Dan"
        '
        'SSPanel3
        '
        Me.SSPanel3.BackColor = System.Drawing.Color.White
        Me.SSPanel3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.SSPanel3.Controls.Add(Me.Shape_Bunrui_3)
        Me.SSPanel3.Controls.Add(Me.Shape_Bunrui_2)
        Me.SSPanel3.Controls.Add(Me.Shape_Bunrui_1)
        Me.SSPanel3.Controls.Add(Me.Shape_Bunrui_0)
        Me.SSPanel3.Controls.Add(Me.Label_Bunrui_3)
        Me.SSPanel3.Controls.Add(Me.Label_Bunrui_2)
        Me.SSPanel3.Controls.Add(Me.Label_Bunrui_1)
        Me.SSPanel3.Controls.Add(Me.Label_Bunrui_0)
        Me.SSPanel3.Controls.Add(Me.Label4)
        resources.ApplyResources(Me.SSPanel3, "SSPanel3")
        Me.SSPanel3.Name = "SSPanel3"
        '
        'Shape_Bunrui_3
        '
        Me.Shape_Bunrui_3.BackColor = System.Drawing.Color.Yellow
        Me.Shape_Bunrui_3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.Shape_Bunrui_3, "Shape_Bunrui_3")
        Me.Shape_Bunrui_3.Name = "Shape_Bunrui_3"
        '
        'Shape_Bunrui_2
        '
        Me.Shape_Bunrui_2.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Shape_Bunrui_2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.Shape_Bunrui_2, "Shape_Bunrui_2")
        Me.Shape_Bunrui_2.Name = "Shape_Bunrui_2"
        '
        'Shape_Bunrui_1
        '
        Me.Shape_Bunrui_1.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Shape_Bunrui_1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.Shape_Bunrui_1, "Shape_Bunrui_1")
        Me.Shape_Bunrui_1.Name = "Shape_Bunrui_1"
        '
        'Shape_Bunrui_0
        '
        Me.Shape_Bunrui_0.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Shape_Bunrui_0.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.Shape_Bunrui_0, "Shape_Bunrui_0")
        Me.Shape_Bunrui_0.Name = "Shape_Bunrui_0"
        '
        'Label_Bunrui_3
        '
        resources.ApplyResources(Me.Label_Bunrui_3, "Label_Bunrui_3")
        Me.Label_Bunrui_3.Name = "Label_Bunrui_3"
        '
        'Label_Bunrui_2
        '
        resources.ApplyResources(Me.Label_Bunrui_2, "Label_Bunrui_2")
        Me.Label_Bunrui_2.Name = "Label_Bunrui_2"
        '
        'Label_Bunrui_1
        '
        resources.ApplyResources(Me.Label_Bunrui_1, "Label_Bunrui_1")
        Me.Label_Bunrui_1.Name = "Label_Bunrui_1"
        '
        'Label_Bunrui_0
        '
        resources.ApplyResources(Me.Label_Bunrui_0, "Label_Bunrui_0")
        Me.Label_Bunrui_0.Name = "Label_Bunrui_0"
        '
        'Label4
        '
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.Name = "Label4"
        '
        'vaSpread2
        '
        resources.ApplyResources(Me.vaSpread2, "vaSpread2")
        Me.vaSpread2.BackColor = System.Drawing.Color.White
        Me.vaSpread2.Name = "vaSpread2"
        Me.vaSpread2.SelectionBlockOptions = CType(2, FarPoint.Win.Spread.SelectionBlockOptions)
        Me.vaSpread2.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.vaSpread2_Sheet1})
        Me.vaSpread2.TabStop = False
        '
        'vaSpread2_Sheet1
        '
        Me.vaSpread2_Sheet1.Reset()
        Me.vaSpread2_Sheet1.SheetName = "Sheet1"
        Me.vaSpread2_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.R1C1
        Me.vaSpread2_Sheet1.ColumnCount = 2
        Me.vaSpread2_Sheet1.RowCount = 2
        Me.vaSpread2_Sheet1.ActiveSkin = New FarPoint.Win.Spread.SheetSkin("CustomSkin1", System.Drawing.SystemColors.Control, System.Drawing.Color.Empty, System.Drawing.Color.Empty, System.Drawing.Color.LightGray, FarPoint.Win.Spread.GridLines.Both, System.Drawing.Color.FromArgb(CType(CType(31, Byte), Integer), CType(CType(134, Byte), Integer), CType(CType(177, Byte), Integer)), System.Drawing.Color.Empty, System.Drawing.Color.White, System.Drawing.Color.Empty, System.Drawing.Color.Empty, System.Drawing.Color.Empty, System.Drawing.Color.Empty, System.Drawing.Color.Empty, False, False, False, False, False, True, False, True, "HeaderDefault", "HeaderDefault", "HeaderDefault", "DataAreaDefault", "HeaderDefault")
        Me.vaSpread2_Sheet1.AllowGroup = True
        Me.vaSpread2_Sheet1.AutoGenerateColumns = False
        Me.vaSpread2_Sheet1.Cells.Get(0, 0).CellType = TextCellType26
        Me.vaSpread2_Sheet1.Cells.Get(0, 1).CellType = TextCellType27
        Me.vaSpread2_Sheet1.Cells.Get(1, 0).CellType = TextCellType28
        Me.vaSpread2_Sheet1.Cells.Get(1, 1).CellType = TextCellType29
        Me.vaSpread2_Sheet1.ColumnFooter.Columns.Default.VisualStyles = CType(0, FarPoint.Win.VisualStyles)
        Me.vaSpread2_Sheet1.ColumnFooter.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.vaSpread2_Sheet1.ColumnFooter.DefaultStyle.Parent = "HeaderDefault"
        Me.vaSpread2_Sheet1.ColumnFooter.Rows.Default.VisualStyles = CType(0, FarPoint.Win.VisualStyles)
        Me.vaSpread2_Sheet1.ColumnFooterSheetCornerStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.vaSpread2_Sheet1.ColumnFooterSheetCornerStyle.Parent = "HeaderDefault"
        Me.vaSpread2_Sheet1.ColumnHeader.AutoText = CType(0, FarPoint.Win.Spread.HeaderAutoText)
        Me.vaSpread2_Sheet1.ColumnHeader.Cells.Get(0, 0).BackColor = System.Drawing.Color.FromArgb(CType(CType(31, Byte), Integer), CType(CType(134, Byte), Integer), CType(CType(177, Byte), Integer))
        Me.vaSpread2_Sheet1.ColumnHeader.Cells.Get(0, 0).ForeColor = System.Drawing.Color.White
        Me.vaSpread2_Sheet1.ColumnHeader.Cells.Get(0, 0).NoteIndicatorColor = System.Drawing.Color.FromArgb(CType(CType(31, Byte), Integer), CType(CType(134, Byte), Integer), CType(CType(177, Byte), Integer))
        Me.vaSpread2_Sheet1.ColumnHeader.Cells.Get(0, 0).VisualStyles = CType(2, FarPoint.Win.VisualStyles)
        Me.vaSpread2_Sheet1.ColumnHeader.Cells.Get(0, 1).BackColor = System.Drawing.Color.FromArgb(CType(CType(31, Byte), Integer), CType(CType(134, Byte), Integer), CType(CType(177, Byte), Integer))
        Me.vaSpread2_Sheet1.ColumnHeader.Cells.Get(0, 1).ForeColor = System.Drawing.Color.White
        Me.vaSpread2_Sheet1.ColumnHeader.Cells.Get(0, 1).NoteIndicatorColor = System.Drawing.Color.FromArgb(CType(CType(31, Byte), Integer), CType(CType(134, Byte), Integer), CType(CType(177, Byte), Integer))
        Me.vaSpread2_Sheet1.ColumnHeader.Cells.Get(0, 1).VisualStyles = CType(2, FarPoint.Win.VisualStyles)
        Me.vaSpread2_Sheet1.ColumnHeader.Columns.Default.VisualStyles = CType(2, FarPoint.Win.VisualStyles)
        Me.vaSpread2_Sheet1.ColumnHeader.DefaultStyle.BackColor = System.Drawing.Color.FromArgb(CType(CType(31, Byte), Integer), CType(CType(134, Byte), Integer), CType(CType(177, Byte), Integer))
        Me.vaSpread2_Sheet1.ColumnHeader.DefaultStyle.ForeColor = System.Drawing.Color.White
        Me.vaSpread2_Sheet1.ColumnHeader.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.vaSpread2_Sheet1.ColumnHeader.DefaultStyle.Parent = "HeaderDefault"
        Me.vaSpread2_Sheet1.ColumnHeader.DefaultStyle.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Bottom
        Me.vaSpread2_Sheet1.ColumnHeader.DefaultStyle.VisualStyles = CType(2, FarPoint.Win.VisualStyles)
        Me.vaSpread2_Sheet1.ColumnHeader.Rows.Default.VisualStyles = CType(2, FarPoint.Win.VisualStyles)
        Me.vaSpread2_Sheet1.ColumnHeader.Rows.Get(0).Height = 15.0!
        Me.vaSpread2_Sheet1.Columns.Get(0).BackColor = System.Drawing.Color.White
        Me.vaSpread2_Sheet1.Columns.Get(0).Width = 61.0!
        Me.vaSpread2_Sheet1.Columns.Get(1).BackColor = System.Drawing.Color.White
        Me.vaSpread2_Sheet1.Columns.Get(1).Width = 61.0!
        Me.vaSpread2_Sheet1.DefaultStyle.CellType = TextCellType30
        Me.vaSpread2_Sheet1.DefaultStyle.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
        Me.vaSpread2_Sheet1.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.vaSpread2_Sheet1.DefaultStyle.Parent = "DataAreaDefault"
        Me.vaSpread2_Sheet1.DefaultStyle.Renderer = TextCellType30
        Me.vaSpread2_Sheet1.FilterBar.DefaultStyle.BackColor = System.Drawing.Color.FromArgb(CType(CType(31, Byte), Integer), CType(CType(134, Byte), Integer), CType(CType(177, Byte), Integer))
        Me.vaSpread2_Sheet1.FilterBar.DefaultStyle.ForeColor = System.Drawing.Color.White
        Me.vaSpread2_Sheet1.FilterBar.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.vaSpread2_Sheet1.FilterBar.DefaultStyle.Parent = "FilterBarDefault"
        Me.vaSpread2_Sheet1.FilterBar.DefaultStyle.VisualStyles = CType(2, FarPoint.Win.VisualStyles)
        Me.vaSpread2_Sheet1.FilterBarHeaderStyle.BackColor = System.Drawing.Color.FromArgb(CType(CType(31, Byte), Integer), CType(CType(134, Byte), Integer), CType(CType(177, Byte), Integer))
        Me.vaSpread2_Sheet1.FilterBarHeaderStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.vaSpread2_Sheet1.FilterBarHeaderStyle.Parent = "RowHeaderDefault"
        Me.vaSpread2_Sheet1.FilterBarHeaderStyle.VisualStyles = CType(2, FarPoint.Win.VisualStyles)
        Me.vaSpread2_Sheet1.OperationMode = FarPoint.Win.Spread.OperationMode.SingleSelect
        NoPrinterPrintInfo2.Bounds = New System.Drawing.Rectangle(0, 0, 816, 11)
        NoPrinterPrintInfo2.HardMarginX = 0.0!
        NoPrinterPrintInfo2.HardMarginY = 0.0!
        NoPrinterPrintInfo2.SupportColor = True
        Me.vaSpread2_Sheet1.PrintInfo.NoPrinterSetting = NoPrinterPrintInfo2
        Me.vaSpread2_Sheet1.PrintInfo.ZoomFactor = 1.0!
        Me.vaSpread2_Sheet1.RowHeader.Columns.Default.Resizable = True
        Me.vaSpread2_Sheet1.RowHeader.Columns.Default.VisualStyles = CType(2, FarPoint.Win.VisualStyles)
        Me.vaSpread2_Sheet1.RowHeader.DefaultStyle.BackColor = System.Drawing.Color.FromArgb(CType(CType(31, Byte), Integer), CType(CType(134, Byte), Integer), CType(CType(177, Byte), Integer))
        Me.vaSpread2_Sheet1.RowHeader.DefaultStyle.ForeColor = System.Drawing.Color.White
        Me.vaSpread2_Sheet1.RowHeader.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.vaSpread2_Sheet1.RowHeader.DefaultStyle.Parent = "RowHeaderDefault"
        Me.vaSpread2_Sheet1.RowHeader.DefaultStyle.VisualStyles = CType(2, FarPoint.Win.VisualStyles)
        Me.vaSpread2_Sheet1.RowHeader.Rows.Default.VisualStyles = CType(2, FarPoint.Win.VisualStyles)
        Me.vaSpread2_Sheet1.Rows.Default.Height = 15.0!
        Me.vaSpread2_Sheet1.SelectionPolicy = FarPoint.Win.Spread.Model.SelectionPolicy.Single
        Me.vaSpread2_Sheet1.SelectionUnit = FarPoint.Win.Spread.Model.SelectionUnit.Row
        Me.vaSpread2_Sheet1.SheetCornerStyle.BackColor = System.Drawing.Color.FromArgb(CType(CType(31, Byte), Integer), CType(CType(134, Byte), Integer), CType(CType(177, Byte), Integer))
        Me.vaSpread2_Sheet1.SheetCornerStyle.ForeColor = System.Drawing.Color.White
        Me.vaSpread2_Sheet1.SheetCornerStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.vaSpread2_Sheet1.SheetCornerStyle.Parent = "CornerDefault"
        Me.vaSpread2_Sheet1.SheetCornerStyle.VisualStyles = CType(2, FarPoint.Win.VisualStyles)
        Me.vaSpread2_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.A1
        '
        'SSPanel5
        '
        Me.SSPanel5.BackColor = System.Drawing.Color.White
        Me.SSPanel5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.SSPanel5.Controls.Add(Me.Label10)
        Me.SSPanel5.Controls.Add(Me.Label8)
        Me.SSPanel5.Controls.Add(Me.Label2)
        Me.SSPanel5.Controls.Add(Me.Text_Max)
        Me.SSPanel5.Controls.Add(Me.Text_Min)
        Me.SSPanel5.Controls.Add(Me.Text_Memori)
        Me.SSPanel5.Controls.Add(Me.Label9)
        Me.SSPanel5.Controls.Add(Me.Label6)
        Me.SSPanel5.Controls.Add(Me.Label5)
        Me.SSPanel5.Controls.Add(Me.Label3)
        resources.ApplyResources(Me.SSPanel5, "SSPanel5")
        Me.SSPanel5.Name = "SSPanel5"
        '
        'Label10
        '
        resources.ApplyResources(Me.Label10, "Label10")
        Me.Label10.Name = "Label10"
        '
        'Label8
        '
        resources.ApplyResources(Me.Label8, "Label8")
        Me.Label8.Name = "Label8"
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.Name = "Label2"
        '
        'Text_Max
        '
        Me.Text_Max.ContentAlignment = System.Drawing.ContentAlignment.MiddleRight
        resources.ApplyResources(Me.Text_Max, "Text_Max")
        Me.Text_Max.Name = "Text_Max"
        Me.Text_Max.ReadOnly = True
        Me.Text_Max.TabStop = False
        '
        'Text_Min
        '
        Me.Text_Min.ContentAlignment = System.Drawing.ContentAlignment.MiddleRight
        resources.ApplyResources(Me.Text_Min, "Text_Min")
        Me.Text_Min.Name = "Text_Min"
        Me.Text_Min.ReadOnly = True
        Me.Text_Min.TabStop = False
        '
        'Text_Memori
        '
        Me.Text_Memori.ContentAlignment = System.Drawing.ContentAlignment.MiddleRight
        resources.ApplyResources(Me.Text_Memori, "Text_Memori")
        Me.Text_Memori.Name = "Text_Memori"
        Me.Text_Memori.ReadOnly = True
        Me.Text_Memori.TabStop = False
        '
        'Label9
        '
        resources.ApplyResources(Me.Label9, "Label9")
        Me.Label9.Name = "Label9"
        '
        'Label6
        '
        resources.ApplyResources(Me.Label6, "Label6")
        Me.Label6.Name = "Label6"
        '
        'Label5
        '
        resources.ApplyResources(Me.Label5, "Label5")
        Me.Label5.Name = "Label5"
        '
        'Label3
        '
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.Name = "Label3"
        '
        'SSPanel4
        '
        Me.SSPanel4.BackColor = System.Drawing.Color.White
        Me.SSPanel4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.SSPanel4.Controls.Add(Me.Combo_AmiShita)
        Me.SSPanel4.Controls.Add(Me.Line_AmiShita)
        Me.SSPanel4.Controls.Add(Me.Label_AmiShita)
        Me.SSPanel4.Controls.Add(Me.Combo_AmiUe)
        Me.SSPanel4.Controls.Add(Me.Line1)
        Me.SSPanel4.Controls.Add(Me.Label11)
        Me.SSPanel4.Controls.Add(Me.Label15)
        Me.SSPanel4.Controls.Add(Me.Label14)
        resources.ApplyResources(Me.SSPanel4, "SSPanel4")
        Me.SSPanel4.Name = "SSPanel4"
        '
        'Combo_AmiShita
        '
        resources.ApplyResources(Me.Combo_AmiShita, "Combo_AmiShita")
        Me.Combo_AmiShita.FormattingEnabled = True
        Me.Combo_AmiShita.Name = "Combo_AmiShita"
        '
        'Line_AmiShita
        '
        Me.Line_AmiShita.BackColor = System.Drawing.Color.Silver
        resources.ApplyResources(Me.Line_AmiShita, "Line_AmiShita")
        Me.Line_AmiShita.Name = "Line_AmiShita"
        '
        'Label_AmiShita
        '
        resources.ApplyResources(Me.Label_AmiShita, "Label_AmiShita")
        Me.Label_AmiShita.Name = "Label_AmiShita"
        '
        'Combo_AmiUe
        '
        resources.ApplyResources(Me.Combo_AmiUe, "Combo_AmiUe")
        Me.Combo_AmiUe.FormattingEnabled = True
        Me.Combo_AmiUe.Name = "Combo_AmiUe"
        '
        'Line1
        '
        Me.Line1.BackColor = System.Drawing.Color.Blue
        resources.ApplyResources(Me.Line1, "Line1")
        Me.Line1.Name = "Line1"
        '
        'Label11
        '
        resources.ApplyResources(Me.Label11, "Label11")
        Me.Label11.Name = "Label11"
        '
        'Label15
        '
        resources.ApplyResources(Me.Label15, "Label15")
        Me.Label15.Name = "Label15"
        '
        'Label14
        '
        resources.ApplyResources(Me.Label14, "Label14")
        Me.Label14.Name = "Label14"
        '
        'SSPanel6
        '
        Me.SSPanel6.BackColor = System.Drawing.Color.White
        Me.SSPanel6.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.SSPanel6.Controls.Add(Me.Text_Sample)
        Me.SSPanel6.Controls.Add(Me.Label17)
        resources.ApplyResources(Me.SSPanel6, "SSPanel6")
        Me.SSPanel6.Name = "SSPanel6"
        '
        'Text_Sample
        '
        Me.Text_Sample.ContentAlignment = System.Drawing.ContentAlignment.MiddleRight
        resources.ApplyResources(Me.Text_Sample, "Text_Sample")
        Me.Text_Sample.Name = "Text_Sample"
        Me.Text_Sample.ReadOnly = True
        Me.Text_Sample.TabStop = False
        '
        'Label17
        '
        resources.ApplyResources(Me.Label17, "Label17")
        Me.Label17.Name = "Label17"
        '
        'SSPanel1
        '
        resources.ApplyResources(Me.SSPanel1, "SSPanel1")
        Me.SSPanel1.Controls.Add(Me.SSRibbon_Right_3)
        Me.SSPanel1.Controls.Add(Me.SSRibbon_Right_2)
        Me.SSPanel1.Controls.Add(Me.SSRibbon_Right_1)
        Me.SSPanel1.Name = "SSPanel1"
        '
        'SSRibbon_Right_3
        '
        Me.SSRibbon_Right_3.ActiveImage = CType(resources.GetObject("SSRibbon_Right_3.ActiveImage"), System.Drawing.Image)
        Me.SSRibbon_Right_3.Cursor = System.Windows.Forms.Cursors.Hand
        Me.SSRibbon_Right_3.DefaultImage = CType(resources.GetObject("SSRibbon_Right_3.DefaultImage"), System.Drawing.Image)
        Me.SSRibbon_Right_3.DisableImage = CType(resources.GetObject("SSRibbon_Right_3.DisableImage"), System.Drawing.Image)
        Me.SSRibbon_Right_3.FlatAppearance.BorderSize = 0
        resources.ApplyResources(Me.SSRibbon_Right_3, "SSRibbon_Right_3")
        Me.SSRibbon_Right_3.HoverImage = CType(resources.GetObject("SSRibbon_Right_3.HoverImage"), System.Drawing.Image)
        Me.SSRibbon_Right_3.Name = "SSRibbon_Right_3"
        Me.SSRibbon_Right_3.NormalImage = CType(resources.GetObject("SSRibbon_Right_3.NormalImage"), System.Drawing.Image)
        Me.SSRibbon_Right_3.PressedImage = CType(resources.GetObject("SSRibbon_Right_3.PressedImage"), System.Drawing.Image)
        Me.SSRibbon_Right_3.TabStop = False
        Me.SSRibbon_Right_3.UseVisualStyleBackColor = True
        '
        'SSRibbon_Right_2
        '
        Me.SSRibbon_Right_2.ActiveImage = CType(resources.GetObject("SSRibbon_Right_2.ActiveImage"), System.Drawing.Image)
        Me.SSRibbon_Right_2.Cursor = System.Windows.Forms.Cursors.Hand
        Me.SSRibbon_Right_2.DefaultImage = CType(resources.GetObject("SSRibbon_Right_2.DefaultImage"), System.Drawing.Image)
        Me.SSRibbon_Right_2.FlatAppearance.BorderSize = 0
        resources.ApplyResources(Me.SSRibbon_Right_2, "SSRibbon_Right_2")
        Me.SSRibbon_Right_2.HoverImage = CType(resources.GetObject("SSRibbon_Right_2.HoverImage"), System.Drawing.Image)
        Me.SSRibbon_Right_2.Name = "SSRibbon_Right_2"
        Me.SSRibbon_Right_2.NormalImage = CType(resources.GetObject("SSRibbon_Right_2.NormalImage"), System.Drawing.Image)
        Me.SSRibbon_Right_2.PressedImage = CType(resources.GetObject("SSRibbon_Right_2.PressedImage"), System.Drawing.Image)
        Me.SSRibbon_Right_2.TabStop = False
        Me.SSRibbon_Right_2.UseVisualStyleBackColor = True
        '
        'SSRibbon_Right_1
        '
        Me.SSRibbon_Right_1.ActiveImage = CType(resources.GetObject("SSRibbon_Right_1.ActiveImage"), System.Drawing.Image)
        Me.SSRibbon_Right_1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.SSRibbon_Right_1.DefaultImage = CType(resources.GetObject("SSRibbon_Right_1.DefaultImage"), System.Drawing.Image)
        Me.SSRibbon_Right_1.FlatAppearance.BorderSize = 0
        resources.ApplyResources(Me.SSRibbon_Right_1, "SSRibbon_Right_1")
        Me.SSRibbon_Right_1.HoverImage = CType(resources.GetObject("SSRibbon_Right_1.HoverImage"), System.Drawing.Image)
        Me.SSRibbon_Right_1.Name = "SSRibbon_Right_1"
        Me.SSRibbon_Right_1.NormalImage = CType(resources.GetObject("SSRibbon_Right_1.NormalImage"), System.Drawing.Image)
        Me.SSRibbon_Right_1.PressedImage = CType(resources.GetObject("SSRibbon_Right_1.PressedImage"), System.Drawing.Image)
        Me.SSRibbon_Right_1.TabStop = False
        Me.SSRibbon_Right_1.UseVisualStyleBackColor = True
        '
        'VSDraw1
        '
        Me.VSDraw1.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.VSDraw1, "VSDraw1")
        Me.VSDraw1.Name = "VSDraw1"
        Me.VSDraw1.TabStop = False
        '
        'VSDraw2
        '
        Me.VSDraw2.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.VSDraw2, "VSDraw2")
        Me.VSDraw2.Name = "VSDraw2"
        Me.VSDraw2.TabStop = False
        '
        'Form_Ryusen
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        resources.ApplyResources(Me, "$this")
        Me.BackColor = System.Drawing.Color.White
        Me.ControlBox = False
        Me.Controls.Add(Me.SSPanel1)
        Me.Controls.Add(Me.SSPanel6)
        Me.Controls.Add(Me.SSPanel4)
        Me.Controls.Add(Me.SSPanel5)
        Me.Controls.Add(Me.SSPanel3)
        Me.Controls.Add(Me.SSPanel2)
        Me.Controls.Add(Me.VSDraw1)
        Me.Controls.Add(Me.Label_Title)
        Me.Controls.Add(Me.VSDraw2)
        Me.Controls.Add(Me.vaSpread2)
        Me.DoubleBuffered = True
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Form_Ryusen"
        Me.SSPanel2.ResumeLayout(False)
        CType(Me.vaSpread1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.vaSpread1_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SSPanel3.ResumeLayout(False)
        CType(Me.vaSpread2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.vaSpread2_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SSPanel5.ResumeLayout(False)
        CType(Me.Text_Max, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text_Min, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text_Memori, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SSPanel4.ResumeLayout(False)
        Me.SSPanel6.ResumeLayout(False)
        CType(Me.Text_Sample, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SSPanel1.ResumeLayout(False)
        CType(Me.VSDraw1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.VSDraw2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Label_Title As System.Windows.Forms.Label
    Friend WithEvents VSDraw1 As System.Windows.Forms.PictureBox
    Friend WithEvents SSPanel2 As System.Windows.Forms.Panel
    Friend WithEvents Label_Dan As System.Windows.Forms.Label
    Friend WithEvents vaSpread1 As FarPoint.Win.Spread.FpSpread
    Friend WithEvents VSDraw2 As System.Windows.Forms.PictureBox
    Friend WithEvents SSPanel3 As System.Windows.Forms.Panel
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label_Bunrui_0 As System.Windows.Forms.Label
    Friend WithEvents vaSpread1_Sheet1 As FarPoint.Win.Spread.SheetView
    Friend WithEvents vaSpread2 As FarPoint.Win.Spread.FpSpread
    Friend WithEvents vaSpread2_Sheet1 As FarPoint.Win.Spread.SheetView
    Friend WithEvents Label_Bunrui_3 As System.Windows.Forms.Label
    Friend WithEvents Label_Bunrui_2 As System.Windows.Forms.Label
    Friend WithEvents Label_Bunrui_1 As System.Windows.Forms.Label
    Friend WithEvents Shape_Bunrui_0 As System.Windows.Forms.Label
    Friend WithEvents Shape_Bunrui_3 As System.Windows.Forms.Label
    Friend WithEvents Shape_Bunrui_2 As System.Windows.Forms.Label
    Friend WithEvents Shape_Bunrui_1 As System.Windows.Forms.Label
    Friend WithEvents SSPanel5 As System.Windows.Forms.Panel
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Text_Memori As GrapeCity.Win.Editors.GcTextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Text_Max As GrapeCity.Win.Editors.GcTextBox
    Friend WithEvents Text_Min As GrapeCity.Win.Editors.GcTextBox
    Friend WithEvents SSPanel4 As System.Windows.Forms.Panel
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Combo_AmiShita As System.Windows.Forms.ComboBox
    Friend WithEvents Line_AmiShita As System.Windows.Forms.Label
    Friend WithEvents Label_AmiShita As System.Windows.Forms.Label
    Friend WithEvents Combo_AmiUe As System.Windows.Forms.ComboBox
    Friend WithEvents Line1 As System.Windows.Forms.Label
    Friend WithEvents SSPanel6 As System.Windows.Forms.Panel
    Friend WithEvents Text_Sample As GrapeCity.Win.Editors.GcTextBox
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents SSPanel1 As System.Windows.Forms.Panel
    Friend WithEvents SSRibbon_Right_3 As GrapeCity.Win.Buttons.GcShapeButton
    Friend WithEvents SSRibbon_Right_2 As GrapeCity.Win.Buttons.GcShapeButton
    Friend WithEvents SSRibbon_Right_1 As GrapeCity.Win.Buttons.GcShapeButton
    Friend WithEvents pdc1 As System.Drawing.Printing.PrintDocument
End Class
