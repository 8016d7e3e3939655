<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmS0012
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

    'メモ: 次のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmS0012))
        Me.SSPanel1 = New System.Windows.Forms.Panel()
        Me.SSRibbon1_1 = New GrapeCity.Win.Buttons.GcShapeButton()
        Me.SSRibbon1_0 = New GrapeCity.Win.Buttons.GcShapeButton()
        Me.Frame1 = New System.Windows.Forms.GroupBox()
        Me.Text1 = New GrapeCity.Win.Editors.GcTextBox(Me.components)
        Me.SSRibbon2 = New GrapeCity.Win.Buttons.GcShapeButton()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.SSOption1_1 = New GrapeCity.Win.Buttons.GcRadioButton()
        Me.SSOption1_0 = New GrapeCity.Win.Buttons.GcRadioButton()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.SSPanel1.SuspendLayout()
        Me.Frame1.SuspendLayout()
        CType(Me.Text1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'SSPanel1
        '
        Me.SSPanel1.BackColor = System.Drawing.Color.White
        Me.SSPanel1.Controls.Add(Me.SSRibbon1_1)
        Me.SSPanel1.Controls.Add(Me.SSRibbon1_0)
        Me.SSPanel1.Controls.Add(Me.Frame1)
        Me.SSPanel1.Controls.Add(Me.SSOption1_1)
        Me.SSPanel1.Controls.Add(Me.SSOption1_0)
        Me.SSPanel1.Controls.Add(Me.Label1)
        resources.ApplyResources(Me.SSPanel1, "SSPanel1")
        Me.SSPanel1.Name = "SSPanel1"
        '
        'SSRibbon1_1
        '
        resources.ApplyResources(Me.SSRibbon1_1, "SSRibbon1_1")
        Me.SSRibbon1_1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.SSRibbon1_1.DefaultImage = CType(resources.GetObject("SSRibbon1_1.DefaultImage"), System.Drawing.Image)
        Me.SSRibbon1_1.FlatAppearance.BorderSize = 0
        Me.SSRibbon1_1.HoverImage = CType(resources.GetObject("SSRibbon1_1.HoverImage"), System.Drawing.Image)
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
        Me.SSRibbon1_0.FlatAppearance.BorderSize = 0
        Me.SSRibbon1_0.HoverImage = CType(resources.GetObject("SSRibbon1_0.HoverImage"), System.Drawing.Image)
        Me.SSRibbon1_0.Name = "SSRibbon1_0"
        Me.SSRibbon1_0.NormalImage = CType(resources.GetObject("SSRibbon1_0.NormalImage"), System.Drawing.Image)
        Me.SSRibbon1_0.PressedImage = CType(resources.GetObject("SSRibbon1_0.PressedImage"), System.Drawing.Image)
        Me.SSRibbon1_0.TabStop = False
        Me.SSRibbon1_0.UseVisualStyleBackColor = True
        '
        'Frame1
        '
        Me.Frame1.Controls.Add(Me.Text1)
        Me.Frame1.Controls.Add(Me.SSRibbon2)
        Me.Frame1.Controls.Add(Me.Label2)
        resources.ApplyResources(Me.Frame1, "Frame1")
        Me.Frame1.Name = "Frame1"
        Me.Frame1.TabStop = False
        '
        'Text1
        '
        resources.ApplyResources(Me.Text1, "Text1")
        Me.Text1.Name = "Text1"
        '
        'SSRibbon2
        '
        Me.SSRibbon2.ActiveImage = CType(resources.GetObject("SSRibbon2.ActiveImage"), System.Drawing.Image)
        resources.ApplyResources(Me.SSRibbon2, "SSRibbon2")
        Me.SSRibbon2.Cursor = System.Windows.Forms.Cursors.Hand
        Me.SSRibbon2.DefaultImage = CType(resources.GetObject("SSRibbon2.DefaultImage"), System.Drawing.Image)
        Me.SSRibbon2.FlatAppearance.BorderSize = 0
        Me.SSRibbon2.HoverImage = CType(resources.GetObject("SSRibbon2.HoverImage"), System.Drawing.Image)
        Me.SSRibbon2.Name = "SSRibbon2"
        Me.SSRibbon2.NormalImage = CType(resources.GetObject("SSRibbon2.NormalImage"), System.Drawing.Image)
        Me.SSRibbon2.PressedImage = CType(resources.GetObject("SSRibbon2.PressedImage"), System.Drawing.Image)
        Me.SSRibbon2.TabStop = False
        Me.SSRibbon2.UseVisualStyleBackColor = True
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.Name = "Label2"
        '
        'SSOption1_1
        '
        resources.ApplyResources(Me.SSOption1_1, "SSOption1_1")
        Me.SSOption1_1.Name = "SSOption1_1"
        Me.SSOption1_1.TabStop = True
        Me.SSOption1_1.UseVisualStyleBackColor = True
        '
        'SSOption1_0
        '
        resources.ApplyResources(Me.SSOption1_0, "SSOption1_0")
        Me.SSOption1_0.Name = "SSOption1_0"
        Me.SSOption1_0.TabStop = True
        Me.SSOption1_0.UseVisualStyleBackColor = True
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        '
        'frmS0012
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me, "$this")
        Me.ControlBox = False
        Me.Controls.Add(Me.SSPanel1)
        Me.DoubleBuffered = True
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.Name = "frmS0012"
        Me.SSPanel1.ResumeLayout(False)
        Me.SSPanel1.PerformLayout()
        Me.Frame1.ResumeLayout(False)
        Me.Frame1.PerformLayout()
        CType(Me.Text1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Private Sub GroupBox1_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub
    Friend WithEvents SSPanel1 As System.Windows.Forms.Panel
    Friend WithEvents SSOption1_1 As GrapeCity.Win.Buttons.GcRadioButton
    Friend WithEvents SSOption1_0 As GrapeCity.Win.Buttons.GcRadioButton
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Frame1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents SSRibbon2 As GrapeCity.Win.Buttons.GcShapeButton
    Friend WithEvents Text1 As GrapeCity.Win.Editors.GcTextBox
    Friend WithEvents SSRibbon1_1 As GrapeCity.Win.Buttons.GcShapeButton
    Friend WithEvents SSRibbon1_0 As GrapeCity.Win.Buttons.GcShapeButton
End Class
