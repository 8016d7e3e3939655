<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmS0032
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

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmS0032))
        Me.SSPanel8_0 = New System.Windows.Forms.Panel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2_0 = New System.Windows.Forms.Label()
        Me.SSPanel8_1 = New System.Windows.Forms.Panel()
        Me.SSRibbon2 = New GrapeCity.Win.Buttons.GcShapeButton()
        Me.Text1 = New GrapeCity.Win.Editors.GcTextBox(Me.components)
        Me.Label2_1 = New System.Windows.Forms.Label()
        Me.GcShortcut1 = New GrapeCity.Win.Editors.GcShortcut(Me.components)
        Me.Text2 = New GrapeCity.Win.Editors.GcTextBox(Me.components)
        Me.Label3 = New System.Windows.Forms.Label()
        Me.SSPanel1 = New System.Windows.Forms.Panel()
        Me.SSRibbon1_5 = New GrapeCity.Win.Buttons.GcShapeButton()
        Me.SSRibbon1_2 = New GrapeCity.Win.Buttons.GcShapeButton()
        Me.SSRibbon1_0 = New GrapeCity.Win.Buttons.GcShapeButton()
        Me.SSRibbon1_1 = New GrapeCity.Win.Buttons.GcShapeButton()
        Me.SSRibbon1_4 = New GrapeCity.Win.Buttons.GcShapeButton()
        Me.SSRibbon1_3 = New GrapeCity.Win.Buttons.GcShapeButton()
        Me.SSCommand1 = New GrapeCity.Win.Buttons.GcShapeButton()
        Me.SSCommand3 = New GrapeCity.Win.Buttons.GcShapeButton()
        Me.SSCommand4 = New GrapeCity.Win.Buttons.GcShapeButton()
        Me.SSCommand6 = New GrapeCity.Win.Buttons.GcShapeButton()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.SSCommand8 = New GrapeCity.Win.Buttons.GcShapeButton()
        Me.SSCommand7 = New GrapeCity.Win.Buttons.GcShapeButton()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.SSPanel8_0.SuspendLayout()
        Me.SSPanel8_1.SuspendLayout()
        CType(Me.Text1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SSPanel1.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'SSPanel8_0
        '
        Me.SSPanel8_0.BackColor = System.Drawing.Color.White
        Me.SSPanel8_0.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.SSPanel8_0.Controls.Add(Me.Label1)
        Me.SSPanel8_0.Controls.Add(Me.Label2_0)
        resources.ApplyResources(Me.SSPanel8_0, "SSPanel8_0")
        Me.SSPanel8_0.Name = "SSPanel8_0"
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        '
        'Label2_0
        '
        resources.ApplyResources(Me.Label2_0, "Label2_0")
        Me.Label2_0.Name = "Label2_0"
        '
        'SSPanel8_1
        '
        Me.SSPanel8_1.BackColor = System.Drawing.Color.White
        Me.SSPanel8_1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.SSPanel8_1.Controls.Add(Me.SSRibbon2)
        Me.SSPanel8_1.Controls.Add(Me.Text1)
        Me.SSPanel8_1.Controls.Add(Me.Label2_1)
        resources.ApplyResources(Me.SSPanel8_1, "SSPanel8_1")
        Me.SSPanel8_1.Name = "SSPanel8_1"
        '
        'SSRibbon2
        '
        Me.SSRibbon2.ActiveImage = CType(resources.GetObject("SSRibbon2.ActiveImage"), System.Drawing.Image)
        Me.SSRibbon2.Cursor = System.Windows.Forms.Cursors.Hand
        Me.SSRibbon2.DefaultImage = CType(resources.GetObject("SSRibbon2.DefaultImage"), System.Drawing.Image)
        Me.SSRibbon2.FlatAppearance.BorderSize = 0
        resources.ApplyResources(Me.SSRibbon2, "SSRibbon2")
        Me.SSRibbon2.HoverImage = CType(resources.GetObject("SSRibbon2.HoverImage"), System.Drawing.Image)
        Me.SSRibbon2.Name = "SSRibbon2"
        Me.SSRibbon2.NormalImage = CType(resources.GetObject("SSRibbon2.NormalImage"), System.Drawing.Image)
        Me.SSRibbon2.PressedImage = CType(resources.GetObject("SSRibbon2.PressedImage"), System.Drawing.Image)
        Me.SSRibbon2.TabStop = False
        Me.SSRibbon2.UseVisualStyleBackColor = True
        '
        'Text1
        '
        resources.ApplyResources(Me.Text1, "Text1")
        Me.Text1.Name = "Text1"
        Me.GcShortcut1.SetShortcuts(Me.Text1, New GrapeCity.Win.Editors.ShortcutCollection(New System.Windows.Forms.Keys() {System.Windows.Forms.Keys.F2}, New Object() {Me.Text1}, New String() {"ShortcutClear"}))
        '
        'Label2_1
        '
        resources.ApplyResources(Me.Label2_1, "Label2_1")
        Me.Label2_1.Name = "Label2_1"
        '
        'Text2
        '
        resources.ApplyResources(Me.Text2, "Text2")
        Me.Text2.Name = "Text2"
        Me.GcShortcut1.SetShortcuts(Me.Text2, New GrapeCity.Win.Editors.ShortcutCollection(New System.Windows.Forms.Keys() {System.Windows.Forms.Keys.F2}, New Object() {Me.Text2}, New String() {"ShortcutClear"}))
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.Name = "Label3"
        '
        'SSPanel1
        '
        resources.ApplyResources(Me.SSPanel1, "SSPanel1")
        Me.SSPanel1.Controls.Add(Me.SSRibbon1_5)
        Me.SSPanel1.Controls.Add(Me.SSRibbon1_2)
        Me.SSPanel1.Controls.Add(Me.SSRibbon1_0)
        Me.SSPanel1.Controls.Add(Me.SSRibbon1_1)
        Me.SSPanel1.Controls.Add(Me.SSRibbon1_4)
        Me.SSPanel1.Controls.Add(Me.SSRibbon1_3)
        Me.SSPanel1.Name = "SSPanel1"
        '
        'SSRibbon1_5
        '
        Me.SSRibbon1_5.ActiveImage = CType(resources.GetObject("SSRibbon1_5.ActiveImage"), System.Drawing.Image)
        Me.SSRibbon1_5.BackColor = System.Drawing.Color.White
        Me.SSRibbon1_5.Cursor = System.Windows.Forms.Cursors.Hand
        Me.SSRibbon1_5.DefaultImage = CType(resources.GetObject("SSRibbon1_5.DefaultImage"), System.Drawing.Image)
        Me.SSRibbon1_5.FlatAppearance.BorderSize = 0
        resources.ApplyResources(Me.SSRibbon1_5, "SSRibbon1_5")
        Me.SSRibbon1_5.HoverImage = CType(resources.GetObject("SSRibbon1_5.HoverImage"), System.Drawing.Image)
        Me.SSRibbon1_5.Name = "SSRibbon1_5"
        Me.SSRibbon1_5.NormalImage = CType(resources.GetObject("SSRibbon1_5.NormalImage"), System.Drawing.Image)
        Me.SSRibbon1_5.PressedImage = CType(resources.GetObject("SSRibbon1_5.PressedImage"), System.Drawing.Image)
        Me.SSRibbon1_5.TabStop = False
        Me.SSRibbon1_5.Tag = "0"
        Me.SSRibbon1_5.UseVisualStyleBackColor = False
        '
        'SSRibbon1_2
        '
        Me.SSRibbon1_2.ActiveImage = CType(resources.GetObject("SSRibbon1_2.ActiveImage"), System.Drawing.Image)
        Me.SSRibbon1_2.BackColor = System.Drawing.Color.White
        Me.SSRibbon1_2.Cursor = System.Windows.Forms.Cursors.Hand
        Me.SSRibbon1_2.DefaultImage = CType(resources.GetObject("SSRibbon1_2.DefaultImage"), System.Drawing.Image)
        Me.SSRibbon1_2.FlatAppearance.BorderSize = 0
        resources.ApplyResources(Me.SSRibbon1_2, "SSRibbon1_2")
        Me.SSRibbon1_2.HoverImage = CType(resources.GetObject("SSRibbon1_2.HoverImage"), System.Drawing.Image)
        Me.SSRibbon1_2.Name = "SSRibbon1_2"
        Me.SSRibbon1_2.NormalImage = CType(resources.GetObject("SSRibbon1_2.NormalImage"), System.Drawing.Image)
        Me.SSRibbon1_2.PressedImage = CType(resources.GetObject("SSRibbon1_2.PressedImage"), System.Drawing.Image)
        Me.SSRibbon1_2.TabStop = False
        Me.SSRibbon1_2.Tag = "0"
        Me.SSRibbon1_2.UseVisualStyleBackColor = False
        '
        'SSRibbon1_0
        '
        Me.SSRibbon1_0.ActiveImage = CType(resources.GetObject("SSRibbon1_0.ActiveImage"), System.Drawing.Image)
        Me.SSRibbon1_0.BackColor = System.Drawing.Color.White
        Me.SSRibbon1_0.Cursor = System.Windows.Forms.Cursors.Hand
        Me.SSRibbon1_0.DefaultImage = CType(resources.GetObject("SSRibbon1_0.DefaultImage"), System.Drawing.Image)
        Me.SSRibbon1_0.FlatAppearance.BorderSize = 0
        resources.ApplyResources(Me.SSRibbon1_0, "SSRibbon1_0")
        Me.SSRibbon1_0.HoverImage = CType(resources.GetObject("SSRibbon1_0.HoverImage"), System.Drawing.Image)
        Me.SSRibbon1_0.Name = "SSRibbon1_0"
        Me.SSRibbon1_0.NormalImage = CType(resources.GetObject("SSRibbon1_0.NormalImage"), System.Drawing.Image)
        Me.SSRibbon1_0.PressedImage = CType(resources.GetObject("SSRibbon1_0.PressedImage"), System.Drawing.Image)
        Me.SSRibbon1_0.TabStop = False
        Me.SSRibbon1_0.Tag = "0"
        Me.SSRibbon1_0.UseVisualStyleBackColor = False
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
        Me.SSRibbon1_1.Tag = "0"
        Me.SSRibbon1_1.UseVisualStyleBackColor = False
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
        Me.SSRibbon1_4.Tag = "0"
        Me.SSRibbon1_4.UseVisualStyleBackColor = False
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
        Me.SSRibbon1_3.Tag = "0"
        Me.SSRibbon1_3.UseVisualStyleBackColor = False
        '
        'SSCommand1
        '
        Me.SSCommand1.ActiveImage = CType(resources.GetObject("SSCommand1.ActiveImage"), System.Drawing.Image)
        Me.SSCommand1.DefaultImage = CType(resources.GetObject("SSCommand1.DefaultImage"), System.Drawing.Image)
        Me.SSCommand1.FlatAppearance.BorderSize = 0
        resources.ApplyResources(Me.SSCommand1, "SSCommand1")
        Me.SSCommand1.HoverImage = CType(resources.GetObject("SSCommand1.HoverImage"), System.Drawing.Image)
        Me.SSCommand1.Name = "SSCommand1"
        Me.SSCommand1.NormalImage = CType(resources.GetObject("SSCommand1.NormalImage"), System.Drawing.Image)
        Me.SSCommand1.PressedImage = CType(resources.GetObject("SSCommand1.PressedImage"), System.Drawing.Image)
        Me.SSCommand1.UseVisualStyleBackColor = True
        '
        'SSCommand3
        '
        Me.SSCommand3.ActiveImage = CType(resources.GetObject("SSCommand3.ActiveImage"), System.Drawing.Image)
        Me.SSCommand3.DefaultImage = CType(resources.GetObject("SSCommand3.DefaultImage"), System.Drawing.Image)
        Me.SSCommand3.FlatAppearance.BorderSize = 0
        resources.ApplyResources(Me.SSCommand3, "SSCommand3")
        Me.SSCommand3.HoverImage = CType(resources.GetObject("SSCommand3.HoverImage"), System.Drawing.Image)
        Me.SSCommand3.Name = "SSCommand3"
        Me.SSCommand3.NormalImage = CType(resources.GetObject("SSCommand3.NormalImage"), System.Drawing.Image)
        Me.SSCommand3.PressedImage = CType(resources.GetObject("SSCommand3.PressedImage"), System.Drawing.Image)
        Me.SSCommand3.UseVisualStyleBackColor = True
        '
        'SSCommand4
        '
        Me.SSCommand4.ActiveImage = CType(resources.GetObject("SSCommand4.ActiveImage"), System.Drawing.Image)
        Me.SSCommand4.DefaultImage = CType(resources.GetObject("SSCommand4.DefaultImage"), System.Drawing.Image)
        Me.SSCommand4.FlatAppearance.BorderSize = 0
        resources.ApplyResources(Me.SSCommand4, "SSCommand4")
        Me.SSCommand4.HoverImage = CType(resources.GetObject("SSCommand4.HoverImage"), System.Drawing.Image)
        Me.SSCommand4.Name = "SSCommand4"
        Me.SSCommand4.NormalImage = CType(resources.GetObject("SSCommand4.NormalImage"), System.Drawing.Image)
        Me.SSCommand4.PressedImage = CType(resources.GetObject("SSCommand4.PressedImage"), System.Drawing.Image)
        Me.SSCommand4.UseVisualStyleBackColor = True
        '
        'SSCommand6
        '
        Me.SSCommand6.ActiveImage = CType(resources.GetObject("SSCommand6.ActiveImage"), System.Drawing.Image)
        Me.SSCommand6.Cursor = System.Windows.Forms.Cursors.Hand
        Me.SSCommand6.DefaultImage = CType(resources.GetObject("SSCommand6.DefaultImage"), System.Drawing.Image)
        Me.SSCommand6.FlatAppearance.BorderSize = 0
        resources.ApplyResources(Me.SSCommand6, "SSCommand6")
        Me.SSCommand6.HoverImage = CType(resources.GetObject("SSCommand6.HoverImage"), System.Drawing.Image)
        Me.SSCommand6.Name = "SSCommand6"
        Me.SSCommand6.NormalImage = CType(resources.GetObject("SSCommand6.NormalImage"), System.Drawing.Image)
        Me.SSCommand6.PressedImage = CType(resources.GetObject("SSCommand6.PressedImage"), System.Drawing.Image)
        Me.SSCommand6.TabStop = False
        Me.SSCommand6.UseVisualStyleBackColor = True
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.SSCommand8)
        Me.Panel1.Controls.Add(Me.SSCommand7)
        Me.Panel1.Controls.Add(Me.Text2)
        Me.Panel1.Controls.Add(Me.Label2)
        resources.ApplyResources(Me.Panel1, "Panel1")
        Me.Panel1.Name = "Panel1"
        '
        'SSCommand8
        '
        Me.SSCommand8.ActiveImage = CType(resources.GetObject("SSCommand8.ActiveImage"), System.Drawing.Image)
        Me.SSCommand8.DefaultImage = CType(resources.GetObject("SSCommand8.DefaultImage"), System.Drawing.Image)
        Me.SSCommand8.FlatAppearance.BorderSize = 0
        resources.ApplyResources(Me.SSCommand8, "SSCommand8")
        Me.SSCommand8.HoverImage = CType(resources.GetObject("SSCommand8.HoverImage"), System.Drawing.Image)
        Me.SSCommand8.Name = "SSCommand8"
        Me.SSCommand8.NormalImage = CType(resources.GetObject("SSCommand8.NormalImage"), System.Drawing.Image)
        Me.SSCommand8.PressedImage = CType(resources.GetObject("SSCommand8.PressedImage"), System.Drawing.Image)
        Me.SSCommand8.UseVisualStyleBackColor = True
        '
        'SSCommand7
        '
        Me.SSCommand7.ActiveImage = CType(resources.GetObject("SSCommand7.ActiveImage"), System.Drawing.Image)
        Me.SSCommand7.Cursor = System.Windows.Forms.Cursors.Hand
        Me.SSCommand7.DefaultImage = CType(resources.GetObject("SSCommand7.DefaultImage"), System.Drawing.Image)
        Me.SSCommand7.FlatAppearance.BorderSize = 0
        resources.ApplyResources(Me.SSCommand7, "SSCommand7")
        Me.SSCommand7.HoverImage = CType(resources.GetObject("SSCommand7.HoverImage"), System.Drawing.Image)
        Me.SSCommand7.Name = "SSCommand7"
        Me.SSCommand7.NormalImage = CType(resources.GetObject("SSCommand7.NormalImage"), System.Drawing.Image)
        Me.SSCommand7.PressedImage = CType(resources.GetObject("SSCommand7.PressedImage"), System.Drawing.Image)
        Me.SSCommand7.TabStop = False
        Me.SSCommand7.UseVisualStyleBackColor = True
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.Name = "Label2"
        '
        'frmS0032
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        resources.ApplyResources(Me, "$this")
        Me.BackColor = System.Drawing.Color.White
        Me.ControlBox = False
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.SSPanel1)
        Me.Controls.Add(Me.SSPanel8_1)
        Me.Controls.Add(Me.SSPanel8_0)
        Me.Controls.Add(Me.SSCommand6)
        Me.Controls.Add(Me.SSCommand1)
        Me.Controls.Add(Me.SSCommand4)
        Me.Controls.Add(Me.SSCommand3)
        Me.Controls.Add(Me.Label3)
        Me.DoubleBuffered = True
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.Name = "frmS0032"
        Me.SSPanel8_0.ResumeLayout(False)
        Me.SSPanel8_1.ResumeLayout(False)
        CType(Me.Text1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SSPanel1.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents SSPanel8_0 As System.Windows.Forms.Panel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2_0 As System.Windows.Forms.Label
    Friend WithEvents SSPanel8_1 As System.Windows.Forms.Panel
    Friend WithEvents Label2_1 As System.Windows.Forms.Label
    Friend WithEvents Text1 As GrapeCity.Win.Editors.GcTextBox
    Friend WithEvents GcShortcut1 As GrapeCity.Win.Editors.GcShortcut
    Friend WithEvents SSRibbon2 As GrapeCity.Win.Buttons.GcShapeButton
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents SSCommand1 As GrapeCity.Win.Buttons.GcShapeButton
    Friend WithEvents SSCommand3 As GrapeCity.Win.Buttons.GcShapeButton
    Friend WithEvents SSCommand4 As GrapeCity.Win.Buttons.GcShapeButton
    Friend WithEvents SSCommand6 As GrapeCity.Win.Buttons.GcShapeButton
    Friend WithEvents SSPanel1 As System.Windows.Forms.Panel
    Friend WithEvents SSRibbon1_3 As GrapeCity.Win.Buttons.GcShapeButton
    Friend WithEvents SSRibbon1_4 As GrapeCity.Win.Buttons.GcShapeButton
    Friend WithEvents SSRibbon1_1 As GrapeCity.Win.Buttons.GcShapeButton
    Friend WithEvents SSRibbon1_2 As GrapeCity.Win.Buttons.GcShapeButton
    Friend WithEvents SSRibbon1_0 As GrapeCity.Win.Buttons.GcShapeButton
    Friend WithEvents SSRibbon1_5 As GrapeCity.Win.Buttons.GcShapeButton
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents SSCommand8 As GrapeCity.Win.Buttons.GcShapeButton
    Friend WithEvents SSCommand7 As GrapeCity.Win.Buttons.GcShapeButton
    Friend WithEvents Text2 As GrapeCity.Win.Editors.GcTextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
End Class
