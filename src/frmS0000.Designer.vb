<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmS0000
    Inherits System.Windows.Forms.Form

    'Form はコンポーネント一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmS0000))
        Me.Image_Seimai = New System.Windows.Forms.PictureBox
        Me.Image_Genmai = New System.Windows.Forms.PictureBox
        Me.lblKeikoku = New System.Windows.Forms.Label
        Me.SSRibbon1_0 = New GrapeCity.Win.Buttons.GcShapeButton
        Me.cmdCancel = New GrapeCity.Win.Buttons.GcShapeButton
        Me.Image_JyozoGenmai = New System.Windows.Forms.PictureBox
        Me.Image_Sonohoka = New System.Windows.Forms.PictureBox
        CType(Me.Image_Seimai, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Image_Genmai, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Image_JyozoGenmai, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Image_Sonohoka, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Image_Seimai
        '
        resources.ApplyResources(Me.Image_Seimai, "Image_Seimai")
        Me.Image_Seimai.Name = "Image_Seimai"
        Me.Image_Seimai.TabStop = False
        '
        'Image_Genmai
        '
        resources.ApplyResources(Me.Image_Genmai, "Image_Genmai")
        Me.Image_Genmai.Name = "Image_Genmai"
        Me.Image_Genmai.TabStop = False
        '
        'lblKeikoku
        '
        resources.ApplyResources(Me.lblKeikoku, "lblKeikoku")
        Me.lblKeikoku.Name = "lblKeikoku"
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
        'cmdCancel
        '
        Me.cmdCancel.ActiveImage = CType(resources.GetObject("cmdCancel.ActiveImage"), System.Drawing.Image)
        resources.ApplyResources(Me.cmdCancel, "cmdCancel")
        Me.cmdCancel.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cmdCancel.DefaultImage = CType(resources.GetObject("cmdCancel.DefaultImage"), System.Drawing.Image)
        Me.cmdCancel.DisableImage = CType(resources.GetObject("cmdCancel.DisableImage"), System.Drawing.Image)
        Me.cmdCancel.HoverImage = CType(resources.GetObject("cmdCancel.HoverImage"), System.Drawing.Image)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.NormalImage = CType(resources.GetObject("cmdCancel.NormalImage"), System.Drawing.Image)
        Me.cmdCancel.PressedImage = CType(resources.GetObject("cmdCancel.PressedImage"), System.Drawing.Image)
        Me.cmdCancel.TabStop = False
        Me.cmdCancel.UseVisualStyleBackColor = True
        '
        'Image_JyozoGenmai
        '
        resources.ApplyResources(Me.Image_JyozoGenmai, "Image_JyozoGenmai")
        Me.Image_JyozoGenmai.Name = "Image_JyozoGenmai"
        Me.Image_JyozoGenmai.TabStop = False
        '
        'Image_Sonohoka
        '
        resources.ApplyResources(Me.Image_Sonohoka, "Image_Sonohoka")
        Me.Image_Sonohoka.Name = "Image_Sonohoka"
        Me.Image_Sonohoka.TabStop = False
        '
        'frmS0000
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me, "$this")
        Me.ControlBox = False
        Me.Controls.Add(Me.Image_JyozoGenmai)
        Me.Controls.Add(Me.Image_Sonohoka)
        Me.Controls.Add(Me.Image_Seimai)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.SSRibbon1_0)
        Me.Controls.Add(Me.lblKeikoku)
        Me.Controls.Add(Me.Image_Genmai)
        Me.DoubleBuffered = True
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.Name = "frmS0000"
        CType(Me.Image_Seimai, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Image_Genmai, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Image_JyozoGenmai, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Image_Sonohoka, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Image_Seimai As System.Windows.Forms.PictureBox
    Friend WithEvents Image_Genmai As System.Windows.Forms.PictureBox
    Friend WithEvents lblKeikoku As System.Windows.Forms.Label
    Friend WithEvents SSRibbon1_0 As GrapeCity.Win.Buttons.GcShapeButton
    Friend WithEvents cmdCancel As GrapeCity.Win.Buttons.GcShapeButton
    Friend WithEvents Image_JyozoGenmai As System.Windows.Forms.PictureBox
    Friend WithEvents Image_Sonohoka As System.Windows.Forms.PictureBox
End Class
