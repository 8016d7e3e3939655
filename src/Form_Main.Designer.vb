<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form_Main
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form_Main))
        Me.Image1 = New System.Windows.Forms.PictureBox
        Me.Image2 = New System.Windows.Forms.PictureBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.SSRibbon_Menu_0 = New GrapeCity.Win.Buttons.GcShapeButton
        Me.SSRibbon_Menu_1 = New GrapeCity.Win.Buttons.GcShapeButton
        Me.SSRibbon_Menu_2 = New GrapeCity.Win.Buttons.GcShapeButton
        Me.SSRibbon_Menu_3 = New GrapeCity.Win.Buttons.GcShapeButton
        Me.SSRibbon_Menu_4 = New GrapeCity.Win.Buttons.GcShapeButton
        Me.SSRibbon_Menu_5 = New GrapeCity.Win.Buttons.GcShapeButton
        Me.SSRibbon_Menu_6 = New GrapeCity.Win.Buttons.GcShapeButton
        Me.SSRibbon_Menu_7 = New GrapeCity.Win.Buttons.GcShapeButton
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        CType(Me.Image1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Image2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Image1
        '
        resources.ApplyResources(Me.Image1, "Image1")
        Me.Image1.Name = "Image1"
        Me.Image1.TabStop = False
        '
        'Image2
        '
        Me.Image2.Image = CType(resources.GetObject("Image2.Image"), System.Drawing.Image)
        resources.ApplyResources(Me.Image2, "Image2")
        Me.Image2.Name = "Image2"
        Me.Image2.TabStop = False
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(253, Byte), Integer), CType(CType(115, Byte), Integer), CType(CType(115, Byte), Integer))
        Me.Label1.Name = "Label1"
        '
        'SSRibbon_Menu_0
        '
        Me.SSRibbon_Menu_0.ActiveImage = CType(resources.GetObject("SSRibbon_Menu_0.ActiveImage"), System.Drawing.Image)
        Me.SSRibbon_Menu_0.Cursor = System.Windows.Forms.Cursors.Hand
        Me.SSRibbon_Menu_0.DefaultImage = CType(resources.GetObject("SSRibbon_Menu_0.DefaultImage"), System.Drawing.Image)
        Me.SSRibbon_Menu_0.FlatAppearance.BorderSize = 0
        resources.ApplyResources(Me.SSRibbon_Menu_0, "SSRibbon_Menu_0")
        Me.SSRibbon_Menu_0.HoverImage = CType(resources.GetObject("SSRibbon_Menu_0.HoverImage"), System.Drawing.Image)
        Me.SSRibbon_Menu_0.Name = "SSRibbon_Menu_0"
        Me.SSRibbon_Menu_0.NormalImage = CType(resources.GetObject("SSRibbon_Menu_0.NormalImage"), System.Drawing.Image)
        Me.SSRibbon_Menu_0.PressedImage = CType(resources.GetObject("SSRibbon_Menu_0.PressedImage"), System.Drawing.Image)
        Me.SSRibbon_Menu_0.TabStop = False
        Me.SSRibbon_Menu_0.UseVisualStyleBackColor = True
        '
        'SSRibbon_Menu_1
        '
        Me.SSRibbon_Menu_1.ActiveImage = CType(resources.GetObject("SSRibbon_Menu_1.ActiveImage"), System.Drawing.Image)
        Me.SSRibbon_Menu_1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.SSRibbon_Menu_1.DefaultImage = CType(resources.GetObject("SSRibbon_Menu_1.DefaultImage"), System.Drawing.Image)
        Me.SSRibbon_Menu_1.FlatAppearance.BorderSize = 0
        resources.ApplyResources(Me.SSRibbon_Menu_1, "SSRibbon_Menu_1")
        Me.SSRibbon_Menu_1.HoverImage = CType(resources.GetObject("SSRibbon_Menu_1.HoverImage"), System.Drawing.Image)
        Me.SSRibbon_Menu_1.Name = "SSRibbon_Menu_1"
        Me.SSRibbon_Menu_1.NormalImage = CType(resources.GetObject("SSRibbon_Menu_1.NormalImage"), System.Drawing.Image)
        Me.SSRibbon_Menu_1.PressedImage = CType(resources.GetObject("SSRibbon_Menu_1.PressedImage"), System.Drawing.Image)
        Me.SSRibbon_Menu_1.TabStop = False
        Me.SSRibbon_Menu_1.UseVisualStyleBackColor = True
        '
        'SSRibbon_Menu_2
        '
        Me.SSRibbon_Menu_2.ActiveImage = CType(resources.GetObject("SSRibbon_Menu_2.ActiveImage"), System.Drawing.Image)
        Me.SSRibbon_Menu_2.Cursor = System.Windows.Forms.Cursors.Hand
        Me.SSRibbon_Menu_2.DefaultImage = CType(resources.GetObject("SSRibbon_Menu_2.DefaultImage"), System.Drawing.Image)
        Me.SSRibbon_Menu_2.FlatAppearance.BorderSize = 0
        resources.ApplyResources(Me.SSRibbon_Menu_2, "SSRibbon_Menu_2")
        Me.SSRibbon_Menu_2.HoverImage = CType(resources.GetObject("SSRibbon_Menu_2.HoverImage"), System.Drawing.Image)
        Me.SSRibbon_Menu_2.Name = "SSRibbon_Menu_2"
        Me.SSRibbon_Menu_2.NormalImage = CType(resources.GetObject("SSRibbon_Menu_2.NormalImage"), System.Drawing.Image)
        Me.SSRibbon_Menu_2.PressedImage = CType(resources.GetObject("SSRibbon_Menu_2.PressedImage"), System.Drawing.Image)
        Me.SSRibbon_Menu_2.TabStop = False
        Me.SSRibbon_Menu_2.UseVisualStyleBackColor = True
        '
        'SSRibbon_Menu_3
        '
        Me.SSRibbon_Menu_3.ActiveImage = CType(resources.GetObject("SSRibbon_Menu_3.ActiveImage"), System.Drawing.Image)
        Me.SSRibbon_Menu_3.Cursor = System.Windows.Forms.Cursors.Hand
        Me.SSRibbon_Menu_3.DefaultImage = CType(resources.GetObject("SSRibbon_Menu_3.DefaultImage"), System.Drawing.Image)
        Me.SSRibbon_Menu_3.FlatAppearance.BorderSize = 0
        resources.ApplyResources(Me.SSRibbon_Menu_3, "SSRibbon_Menu_3")
        Me.SSRibbon_Menu_3.HoverImage = CType(resources.GetObject("SSRibbon_Menu_3.HoverImage"), System.Drawing.Image)
        Me.SSRibbon_Menu_3.Name = "SSRibbon_Menu_3"
        Me.SSRibbon_Menu_3.NormalImage = CType(resources.GetObject("SSRibbon_Menu_3.NormalImage"), System.Drawing.Image)
        Me.SSRibbon_Menu_3.PressedImage = CType(resources.GetObject("SSRibbon_Menu_3.PressedImage"), System.Drawing.Image)
        Me.SSRibbon_Menu_3.TabStop = False
        Me.SSRibbon_Menu_3.UseVisualStyleBackColor = True
        '
        'SSRibbon_Menu_4
        '
        Me.SSRibbon_Menu_4.ActiveImage = CType(resources.GetObject("SSRibbon_Menu_4.ActiveImage"), System.Drawing.Image)
        Me.SSRibbon_Menu_4.Cursor = System.Windows.Forms.Cursors.Hand
        Me.SSRibbon_Menu_4.DefaultImage = CType(resources.GetObject("SSRibbon_Menu_4.DefaultImage"), System.Drawing.Image)
        Me.SSRibbon_Menu_4.FlatAppearance.BorderSize = 0
        resources.ApplyResources(Me.SSRibbon_Menu_4, "SSRibbon_Menu_4")
        Me.SSRibbon_Menu_4.HoverImage = CType(resources.GetObject("SSRibbon_Menu_4.HoverImage"), System.Drawing.Image)
        Me.SSRibbon_Menu_4.Name = "SSRibbon_Menu_4"
        Me.SSRibbon_Menu_4.NormalImage = CType(resources.GetObject("SSRibbon_Menu_4.NormalImage"), System.Drawing.Image)
        Me.SSRibbon_Menu_4.PressedImage = CType(resources.GetObject("SSRibbon_Menu_4.PressedImage"), System.Drawing.Image)
        Me.SSRibbon_Menu_4.TabStop = False
        Me.SSRibbon_Menu_4.UseVisualStyleBackColor = True
        '
        'SSRibbon_Menu_5
        '
        Me.SSRibbon_Menu_5.Cursor = System.Windows.Forms.Cursors.Hand
        Me.SSRibbon_Menu_5.DefaultImage = CType(resources.GetObject("SSRibbon_Menu_5.DefaultImage"), System.Drawing.Image)
        Me.SSRibbon_Menu_5.FlatAppearance.BorderSize = 0
        resources.ApplyResources(Me.SSRibbon_Menu_5, "SSRibbon_Menu_5")
        Me.SSRibbon_Menu_5.Name = "SSRibbon_Menu_5"
        Me.SSRibbon_Menu_5.TabStop = False
        Me.SSRibbon_Menu_5.UseVisualStyleBackColor = True
        '
        'SSRibbon_Menu_6
        '
        Me.SSRibbon_Menu_6.Cursor = System.Windows.Forms.Cursors.Hand
        Me.SSRibbon_Menu_6.DefaultImage = CType(resources.GetObject("SSRibbon_Menu_6.DefaultImage"), System.Drawing.Image)
        Me.SSRibbon_Menu_6.FlatAppearance.BorderSize = 0
        resources.ApplyResources(Me.SSRibbon_Menu_6, "SSRibbon_Menu_6")
        Me.SSRibbon_Menu_6.Name = "SSRibbon_Menu_6"
        Me.SSRibbon_Menu_6.TabStop = False
        Me.SSRibbon_Menu_6.UseVisualStyleBackColor = True
        '
        'SSRibbon_Menu_7
        '
        Me.SSRibbon_Menu_7.Cursor = System.Windows.Forms.Cursors.Hand
        Me.SSRibbon_Menu_7.DefaultImage = CType(resources.GetObject("SSRibbon_Menu_7.DefaultImage"), System.Drawing.Image)
        Me.SSRibbon_Menu_7.FlatAppearance.BorderSize = 0
        resources.ApplyResources(Me.SSRibbon_Menu_7, "SSRibbon_Menu_7")
        Me.SSRibbon_Menu_7.Name = "SSRibbon_Menu_7"
        Me.SSRibbon_Menu_7.TabStop = False
        Me.SSRibbon_Menu_7.UseVisualStyleBackColor = True
        '
        'Label3
        '
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.Name = "Label3"
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.Name = "Label2"
        '
        'Form_Main
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        resources.ApplyResources(Me, "$this")
        Me.BackColor = System.Drawing.Color.White
        Me.ControlBox = False
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.SSRibbon_Menu_7)
        Me.Controls.Add(Me.SSRibbon_Menu_6)
        Me.Controls.Add(Me.SSRibbon_Menu_5)
        Me.Controls.Add(Me.Image1)
        Me.Controls.Add(Me.Image2)
        Me.Controls.Add(Me.SSRibbon_Menu_0)
        Me.Controls.Add(Me.SSRibbon_Menu_4)
        Me.Controls.Add(Me.SSRibbon_Menu_3)
        Me.Controls.Add(Me.SSRibbon_Menu_2)
        Me.Controls.Add(Me.SSRibbon_Menu_1)
        Me.Controls.Add(Me.Label1)
        Me.DoubleBuffered = True
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.Name = "Form_Main"
        CType(Me.Image1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Image2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Image1 As System.Windows.Forms.PictureBox
    Friend WithEvents Image2 As System.Windows.Forms.PictureBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Private WithEvents SSRibbon_Menu_0 As GrapeCity.Win.Buttons.GcShapeButton
    Private WithEvents SSRibbon_Menu_1 As GrapeCity.Win.Buttons.GcShapeButton
    Private WithEvents SSRibbon_Menu_2 As GrapeCity.Win.Buttons.GcShapeButton
    Private WithEvents SSRibbon_Menu_3 As GrapeCity.Win.Buttons.GcShapeButton
    Private WithEvents SSRibbon_Menu_4 As GrapeCity.Win.Buttons.GcShapeButton
    Private WithEvents SSRibbon_Menu_5 As GrapeCity.Win.Buttons.GcShapeButton
    Private WithEvents SSRibbon_Menu_6 As GrapeCity.Win.Buttons.GcShapeButton
    Private WithEvents SSRibbon_Menu_7 As GrapeCity.Win.Buttons.GcShapeButton
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
End Class
