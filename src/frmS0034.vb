<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmS0034
    Inherits System.Windows.Forms.Form

#Region "Windows フォーム デザイナで生成されたコード "

	''' <summary>
	''' Called with disposing True from Dispose() and False from the finalizer; managed components
	''' are released only in the first case.
	''' </summary>
	<System.Diagnostics.DebuggerNonUserCode()> Protected Overrides Sub Dispose(ByVal disposing As Boolean)
		' Only in this branch may other managed objects be touched, because from the finalizer
		' they may already have been collected.
		If disposing Then
			' components stays Nothing when the designer has added no component that needs
			' disposal, so this check avoids a null reference.
			If Not components Is Nothing Then
				' Disposing the container also disposes each component registered in it.
				components.Dispose()
			End If
		End If
		' Runs whatever disposing is, so the base Form cleanup always takes place.
		MyBase.Dispose(disposing)
	End Sub

	'大部分の環境でオブジェクト コンポーネントを再作成するにはリフレクションが必要です[属性]
	Private components As System.ComponentModel.IContainer

	'*** メモ: このプロシージャは、Windows フォーム デザイナで必要です
	'*** 変更するには、Windows フォーム デザイナを使用します
	'*** コード エディタを使わないでください。
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmS0034))
        Me.SSFrame1 = New System.Windows.Forms.GroupBox()
        Me.Option1_1 = New GrapeCity.Win.Buttons.GcRadioButton()
        Me.Option1_0 = New GrapeCity.Win.Buttons.GcRadioButton()
        Me.SSFrame2 = New System.Windows.Forms.GroupBox()
        Me.Option2_3 = New GrapeCity.Win.Buttons.GcRadioButton()
        Me.Option2_2 = New GrapeCity.Win.Buttons.GcRadioButton()
        Me.Option2_1 = New GrapeCity.Win.Buttons.GcRadioButton()
        Me.Option2_0 = New GrapeCity.Win.Buttons.GcRadioButton()
        Me.SSFrame3 = New System.Windows.Forms.GroupBox()
        Me.Option3_2 = New GrapeCity.Win.Buttons.GcRadioButton()
        Me.Option3_1 = New GrapeCity.Win.Buttons.GcRadioButton()
        Me.Option3_0 = New GrapeCity.Win.Buttons.GcRadioButton()
        Me.Check1 = New GrapeCity.Win.Buttons.GcCheckBox()
        Me.label1 = New System.Windows.Forms.Label()
        Me.SSPanel1 = New System.Windows.Forms.Panel()
        Me.SSRibbon1_4 = New GrapeCity.Win.Buttons.GcShapeButton()
        Me.SSRibbon1_1 = New GrapeCity.Win.Buttons.GcShapeButton()
        Me.SSRibbon1_3 = New GrapeCity.Win.Buttons.GcShapeButton()
        Me.pdc1 = New System.Drawing.Printing.PrintDocument()
        Me.SSFrame4 = New System.Windows.Forms.GroupBox()
        Me.Option4_1 = New GrapeCity.Win.Buttons.GcRadioButton()
        Me.Option4_0 = New GrapeCity.Win.Buttons.GcRadioButton()
        Me.SSFrame1.SuspendLayout()
        Me.SSFrame2.SuspendLayout()
        Me.SSFrame3.SuspendLayout()
        Me.SSPanel1.SuspendLayout()
        Me.SSFrame4.SuspendLayout()
        Me.SuspendLayout()
        '
        'SSFrame1
        '
        Me.SSFrame1.BackColor = System.Drawing.Color.Transparent
        Me.SSFrame1.Controls.Add(Me.Option1_1)
        Me.SSFrame1.Controls.Add(Me.Option1_0)
        resources.ApplyResources(Me.SSFrame1, "SSFrame1")
        Me.SSFrame1.Name = "SSFrame1"
        Me.SSFrame1.TabStop = False
        '
        'Option1_1
        '
        resources.ApplyResources(Me.Option1_1, "Option1_1")
        Me.Option1_1.Name = "Option1_1"
        Me.Option1_1.TabStop = True
        Me.Option1_1.UseVisualStyleBackColor = True
        '
        'Option1_0
        '
        resources.ApplyResources(Me.Option1_0, "Option1_0")
        Me.Option1_0.Name = "Option1_0"
        Me.Option1_0.TabStop = True
        Me.Option1_0.UseVisualStyleBackColor = True
        '
        'SSFrame2
        '
        Me.SSFrame2.BackColor = System.Drawing.Color.Transparent
        Me.SSFrame2.Controls.Add(Me.Option2_3)
        Me.SSFrame2.Controls.Add(Me.Option2_2)
        Me.SSFrame2.Controls.Add(Me.Option2_1)
        Me.SSFrame2.Controls.Add(Me.Option2_0)
        resources.ApplyResources(Me.SSFrame2, "SSFrame2")
        Me.SSFrame2.Name = "SSFrame2"
        Me.SSFrame2.TabStop = False
        '
        'Option2_3
        '
        resources.ApplyResources(Me.Option2_3, "Option2_3")
        Me.Option2_3.Name = "Option2_3"
        Me.Option2_3.UseVisualStyleBackColor = True
        '
        'Option2_2
        '
        resources.ApplyResources(Me.Option2_2, "Option2_2")
        Me.Option2_2.Name = "Option2_2"
        Me.Option2_2.UseVisualStyleBackColor = True
        '
        'Option2_1
        '
        resources.ApplyResources(Me.Option2_1, "Option2_1")
        Me.Option2_1.Name = "Option2_1"
        Me.Option2_1.UseVisualStyleBackColor = True
        '
        'Option2_0
        '
        Me.Option2_0.Checked = True
        resources.ApplyResources(Me.Option2_0, "Option2_0")
        Me.Option2_0.Name = "Option2_0"
        Me.Option2_0.TabStop = True
        Me.Option2_0.UseVisualStyleBackColor = True
        '
        'SSFrame3
        '
        Me.SSFrame3.BackColor = System.Drawing.Color.Transparent
        Me.SSFrame3.Controls.Add(Me.Option3_2)
        Me.SSFrame3.Controls.Add(Me.Option3_1)
        Me.SSFrame3.Controls.Add(Me.Option3_0)
        resources.ApplyResources(Me.SSFrame3, "SSFrame3")
        Me.SSFrame3.Name = "SSFrame3"
        Me.SSFrame3.TabStop = False
        '
        'Option3_2
        '
        resources.ApplyResources(Me.Option3_2, "Option3_2")
        Me.Option3_2.Name = "Option3_2"
        Me.Option3_2.UseVisualStyleBackColor = True
        '
        'Option3_1
        '
        resources.ApplyResources(Me.Option3_1, "Option3_1")
        Me.Option3_1.Name = "Option3_1"
        Me.Option3_1.UseVisualStyleBackColor = True
        '
        'Option3_0
        '
        Me.Option3_0.Checked = True
        resources.ApplyResources(Me.Option3_0, "Option3_0")
        Me.Option3_0.Name = "Option3_0"
        Me.Option3_0.TabStop = True
        Me.Option3_0.UseVisualStyleBackColor = True
        '
        'Check1
        '
        Me.Check1.BackColor = System.Drawing.Color.Transparent
        Me.Check1.Checked = True
        Me.Check1.CheckState = System.Windows.Forms.CheckState.Checked
        resources.ApplyResources(Me.Check1, "Check1")
        Me.Check1.Name = "Check1"
        Me.Check1.UseVisualStyleBackColor = False
        '
        'label1
        '
        Me.label1.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.label1, "label1")
        Me.label1.Name = "label1"
        '
        'SSPanel1
        '
        resources.ApplyResources(Me.SSPanel1, "SSPanel1")
        Me.SSPanel1.Controls.Add(Me.SSRibbon1_4)
        Me.SSPanel1.Controls.Add(Me.SSRibbon1_1)
        Me.SSPanel1.Controls.Add(Me.SSRibbon1_3)
        Me.SSPanel1.Name = "SSPanel1"
        '
        'SSRibbon1_4
        '
        Me.SSRibbon1_4.ActiveImage = CType(resources.GetObject("SSRibbon1_4.ActiveImage"), System.Drawing.Image)
        Me.SSRibbon1_4.BackColor = System.Drawing.Color.White
        Me.SSRibbon1_4.Cursor = System.Windows.Forms.Cursors.Hand
        Me.SSRibbon1_4.DefaultImage = CType(resources.GetObject("SSRibbon1_4.DefaultImage"), System.Drawing.Image)
        Me.SSRibbon1_4.FlatAppearance.BorderSize = 0
        resources.ApplyResources(Me.SSRibbon1_4, "SSRibbon1_4")
        Me.SSRibbon1_4.HoverImage = CType(resources.GetObject("SSRibbon1_4.HoverImage"), System.Drawing.Image)
        Me.SSRibbon1_4.Name = "SSRibbon1_4"
        Me.SSRibbon1_4.NormalImage = CType(resources.GetObject("SSRibbon1_4.NormalImage"), System.Drawing.Image)
        Me.SSRibbon1_4.PressedImage = CType(resources.GetObject("SSRibbon1_4.PressedImage"), System.Drawing.Image)
        Me.SSRibbon1_4.TabStop = False
        Me.SSRibbon1_4.UseVisualStyleBackColor = False
        '
        'SSRibbon1_1
        '
        Me.SSRibbon1_1.ActiveImage = CType(resources.GetObject("SSRibbon1_1.ActiveImage"), System.Drawing.Image)
        Me.SSRibbon1_1.BackColor = System.Drawing.Color.White
        Me.SSRibbon1_1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.SSRibbon1_1.DefaultImage = CType(resources.GetObject("SSRibbon1_1.DefaultImage"), System.Drawing.Image)
        Me.SSRibbon1_1.FlatAppearance.BorderSize = 0
        resources.ApplyResources(Me.SSRibbon1_1, "SSRibbon1_1")
        Me.SSRibbon1_1.HoverImage = CType(resources.GetObject("SSRibbon1_1.HoverImage"), System.Drawing.Image)
        Me.SSRibbon1_1.Name = "SSRibbon1_1"
        Me.SSRibbon1_1.NormalImage = CType(resources.GetObject("SSRibbon1_1.NormalImage"), System.Drawing.Image)
        Me.SSRibbon1_1.PressedImage = CType(resources.GetObject("SSRibbon1_1.PressedImage"), System.Drawing.Image)
        Me.SSRibbon1_1.TabStop = False
        Me.SSRibbon1_1.UseVisualStyleBackColor = False
        '
        'SSRibbon1_3
        '
        Me.SSRibbon1_3.ActiveImage = CType(resources.GetObject("SSRibbon1_3.ActiveImage"), System.Drawing.Image)
        Me.SSRibbon1_3.BackColor = System.Drawing.Color.White
        Me.SSRibbon1_3.Cursor = System.Windows.Forms.Cursors.Hand
        Me.SSRibbon1_3.DefaultImage = CType(resources.GetObject("SSRibbon1_3.DefaultImage"), System.Drawing.Image)
        Me.SSRibbon1_3.FlatAppearance.BorderSize = 0
        resources.ApplyResources(Me.SSRibbon1_3, "SSRibbon1_3")
        Me.SSRibbon1_3.HoverImage = CType(resources.GetObject("SSRibbon1_3.HoverImage"), System.Drawing.Image)
        Me.SSRibbon1_3.Name = "SSRibbon1_3"
        Me.SSRibbon1_3.NormalImage = CType(resources.GetObject("SSRibbon1_3.NormalImage"), System.Drawing.Image)
        Me.SSRibbon1_3.PressedImage = CType(resources.GetObject("SSRibbon1_3.PressedImage"), System.Drawing.Image)
        Me.SSRibbon1_3.TabStop = False
        Me.SSRibbon1_3.UseVisualStyleBackColor = False
        '
        'pdc1
        '
        Me.pdc1.DocumentName = "測定結果印刷"
        '
        'SSFrame4
        '
        Me.SSFrame4.BackColor = System.Drawing.Color.Transparent
        Me.SSFrame4.Controls.Add(Me.Option4_1)
        Me.SSFrame4.Controls.Add(Me.Option4_0)
        resources.ApplyResources(Me.SSFrame4, "SSFrame4")
        Me.SSFrame4.Name = "SSFrame4"
        Me.SSFrame4.TabStop = False
        '
        'Option4_1
        '
        Me.Option4_1.Checked = True
        resources.ApplyResources(Me.Option4_1, "Option4_1")
        Me.Option4_1.Name = "Option4_1"
        Me.Option4_1.TabStop = True
        Me.Option4_1.UseVisualStyleBackColor = True
        '
        'Option4_0
        '
        resources.ApplyResources(Me.Option4_0, "Option4_0")
        Me.Option4_0.Name = "Option4_0"
        Me.Option4_0.UseVisualStyleBackColor = True
        '
        'frmS0034
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        resources.ApplyResources(Me, "$this")
        Me.BackColor = System.Drawing.Color.White
        Me.ControlBox = False
        Me.Controls.Add(Me.SSFrame4)
        Me.Controls.Add(Me.SSPanel1)
        Me.Controls.Add(Me.label1)
        Me.Controls.Add(Me.Check1)
        Me.Controls.Add(Me.SSFrame3)
        Me.Controls.Add(Me.SSFrame2)
        Me.Controls.Add(Me.SSFrame1)
        Me.DoubleBuffered = True
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.Name = "frmS0034"
        Me.SSFrame1.ResumeLayout(False)
        Me.SSFrame2.ResumeLayout(False)
        Me.SSFrame3.ResumeLayout(False)
        Me.SSPanel1.ResumeLayout(False)
        Me.SSFrame4.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    ''' <summary>
    ''' Declared WithEvents so Handles clauses can bind to these controls; renaming a field breaks
    ''' those bindings as well as the designer code above.
    ''' </summary>
    Friend WithEvents SSRibbon1_3 As GrapeCity.Win.Buttons.GcShapeButton
    ''' <summary>
    ''' Each ribbon button loads its normal, hover, pressed, active and default images from the
    ''' form's resources, and TabStop False keeps the Tab key from ever focusing it.
    ''' </summary>
    Friend WithEvents SSRibbon1_1 As GrapeCity.Win.Buttons.GcShapeButton
    Friend WithEvents SSRibbon1_4 As GrapeCity.Win.Buttons.GcShapeButton
    Friend WithEvents SSPanel1 As System.Windows.Forms.Panel
    Friend WithEvents label1 As System.Windows.Forms.Label
    ''' <summary>
    ''' InitializeComponent sets both Checked and CheckState, so the box starts ticked.
    ''' </summary>
    Friend WithEvents Check1 As GrapeCity.Win.Buttons.GcCheckBox
	''' <summary>
	''' InitializeComponent assigns Checked True here, which makes this the starting choice of the
	''' three options in SSFrame3.
	''' </summary>
	Friend WithEvents Option3_0 As GrapeCity.Win.Buttons.GcRadioButton
	Friend WithEvents Option3_1 As GrapeCity.Win.Buttons.GcRadioButton
	Friend WithEvents Option3_2 As GrapeCity.Win.Buttons.GcRadioButton
	Friend WithEvents SSFrame3 As System.Windows.Forms.GroupBox
	''' <summary>
	''' This is the starting choice of the four options in SSFrame2 and the only one there given
	''' TabStop True.
	''' </summary>
	Friend WithEvents Option2_0 As GrapeCity.Win.Buttons.GcRadioButton
	Friend WithEvents Option2_1 As GrapeCity.Win.Buttons.GcRadioButton
	Friend WithEvents Option2_2 As GrapeCity.Win.Buttons.GcRadioButton
	Friend WithEvents SSFrame2 As System.Windows.Forms.GroupBox
	''' <summary>
	''' InitializeComponent assigns Checked to neither option in SSFrame1, though both get TabStop
	''' True.
	''' </summary>
	Friend WithEvents Option1_0 As GrapeCity.Win.Buttons.GcRadioButton
	Friend WithEvents Option1_1 As GrapeCity.Win.Buttons.GcRadioButton
	Friend WithEvents SSFrame1 As System.Windows.Forms.GroupBox
	''' <summary>
	''' The DocumentName set above is the job name shown in the Windows print queue for every job
	''' this document sends.
	''' </summary>
	Friend WithEvents pdc1 As System.Drawing.Printing.PrintDocument
	Friend WithEvents Option2_3 As GrapeCity.Win.Buttons.GcRadioButton
    Friend WithEvents SSFrame4 As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' Here the second option, not the first, is assigned Checked, so SSFrame4 starts on Option4_1.
    ''' </summary>
    Friend WithEvents Option4_1 As GrapeCity.Win.Buttons.GcRadioButton
    Friend WithEvents Option4_0 As GrapeCity.Win.Buttons.GcRadioButton
#End Region

    'スプール印刷用

    Private Declare Function GlobalFree Lib "kernel32.dll" (ByVal hMem As IntPtr) As IntPtr

    '抽出条件（開始・終了）変数 - ｼｽﾃﾑｺｰﾄﾞ(品種,品名規格) ｼｽﾃﾑｺｰﾄﾞ(品名分類,品名,規格)

    Dim b1, b2, b3, b4, c1, c2, c3, c4 As String

    'レコード数格納用
    Dim Count1 As Long      'SQL条件に合ったレコード数
    Dim Count2 As Long      'FMC1,FMC2,FMC3レコード数（規格No）

    ''' <summary>
    ''' Class-level fields such as this start at their type defaults, which are False, 0 or Nothing,
    ''' until code assigns them.
    ''' </summary>
    Dim Nintei As Boolean  '計測データあり
    'カウント用変数
    Dim SqlLoop As Long

    ' 体裁区分
    Dim GraphGazo As Integer
    '行数
    Dim JiyuKomoku1, JiyuKomoku2, JiyuKomoku3, JiyuKomoku4 As String

    '品名分類・品名規格コード
    Dim HiniCode1, HinsyuCode1 As String

    'レコードセット

    '処理区分印刷用
    Dim intInsatuSyori As Integer

    '品種明細
    Dim Hinsyu() As String      '品名分類
    ''' <summary>
    ''' These arrays have no bounds in their declarations, so they stay Nothing until a ReDim sizes
    ''' them.
    ''' </summary>
    Dim HinsyuCo() As Integer   '個数
    Dim HinsyuCnt As Long       '明細数
    '品名規格明細
    Dim Hini() As String        '品名分類
    Dim HiniCo() As Integer     '個数
    Dim HiniCnt As Integer      '明細数
    '自由項目明細1
    Dim Jiyuko() As String      '文字
    Dim JiyukoCo() As Long      '個数
    Dim JiyukoCnt As Integer    '明細数
    '自由項目明細2
    Dim Jiyuko2() As String      '文字
    Dim JiyukoCo2() As Long      '個数
    Dim JiyukoCnt2 As Long    '明細数
    '自由項目明細3
    Dim Jiyuko3() As String      '文字
    Dim JiyukoCo3() As Long      '個数
    Dim JiyukoCnt3 As Long    '明細数
    '自由項目明細4
    Dim Jiyuko4() As String      '文字
    Dim JiyukoCo4() As String      '個数
    Dim JiyukoCnt4 As Long    '明細数

    'プレビューフォーム

    Dim PrPage As Long
    Dim blnBtnInsatu As Boolean

    '無印字判定用の変数
    Dim intNoPrintCount As Integer
    'しぼり込み検索用の変数
    Dim intSiboriCount As Integer
    'しぼり込み検索用文字列配列
    Dim Sibori1() As String
    ''' <summary>
    ''' Like Sibori1, this array is declared without bounds and remains Nothing until it is sized.
    ''' </summary>
    Dim Sibori2() As String

    'SQL文オープン用 FLG
    Dim blnOpenSql As Boolean

    ''' <summary>
    ''' Font wraps a GDI font handle and is disposable, and this field is Nothing until a font is
    ''' assigned to it.
    ''' </summary>
    Dim fontSet As Font

    Dim flgGraph As Boolean

    '1ページ目の 最大,最小,中央値

End Class
