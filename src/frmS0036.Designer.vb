<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmS0036
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmS0036))
        Me.SSPanel1 = New System.Windows.Forms.Panel
        Me.SSPanel2 = New System.Windows.Forms.Panel
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.SSRibbon1_0 = New GrapeCity.Win.Buttons.GcShapeButton
        Me.SSPanel3 = New System.Windows.Forms.Panel
        Me.SSCommand1 = New GrapeCity.Win.Buttons.GcShapeButton
        Me.SSPanel8_1 = New System.Windows.Forms.Panel
        Me.SSCheck2 = New GrapeCity.Win.Buttons.GcCheckBox
        Me.SSCheck1 = New GrapeCity.Win.Buttons.GcCheckBox
        Me.Text1 = New GrapeCity.Win.Editors.GcTextBox(Me.components)
        Me.Label2_1 = New System.Windows.Forms.Label
        Me.SSRibbon2 = New GrapeCity.Win.Buttons.GcShapeButton
        Me.SSRibbon3 = New GrapeCity.Win.Buttons.GcShapeButton
        Me.Label4 = New System.Windows.Forms.Label
        Me.SSCheck3 = New GrapeCity.Win.Buttons.GcCheckBox
        Me.SSPanel1.SuspendLayout()
        Me.SSPanel2.SuspendLayout()
        Me.SSPanel3.SuspendLayout()
        Me.SSPanel8_1.SuspendLayout()
        CType(Me.Text1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'SSPanel1
        '
        resources.ApplyResources(Me.SSPanel1, "SSPanel1")
        Me.SSPanel1.Controls.Add(Me.SSPanel2)
        Me.SSPanel1.Controls.Add(Me.SSRibbon1_0)
        Me.SSPanel1.Name = "SSPanel1"
        '
        'SSPanel2
        '
        Me.SSPanel2.BackColor = System.Drawing.Color.Transparent
        Me.SSPanel2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.SSPanel2.Controls.Add(Me.Label1)
        Me.SSPanel2.Controls.Add(Me.Label3)
        resources.ApplyResources(Me.SSPanel2, "SSPanel2")
        Me.SSPanel2.Name = "SSPanel2"
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        '
        'Label3
        '
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.Name = "Label3"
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
        Me.SSRibbon1_0.UseVisualStyleBackColor = False
        '
        'SSPanel3
        '
        Me.SSPanel3.BackColor = System.Drawing.Color.White
        Me.SSPanel3.Controls.Add(Me.SSCommand1)
        resources.ApplyResources(Me.SSPanel3, "SSPanel3")
        Me.SSPanel3.Name = "SSPanel3"
        '
        'SSCommand1
        '
        Me.SSCommand1.ActiveImage = CType(resources.GetObject("SSCommand1.ActiveImage"), System.Drawing.Image)
        Me.SSCommand1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.SSCommand1.DefaultImage = CType(resources.GetObject("SSCommand1.DefaultImage"), System.Drawing.Image)
        Me.SSCommand1.DisableImage = CType(resources.GetObject("SSCommand1.DisableImage"), System.Drawing.Image)
        Me.SSCommand1.FlatAppearance.BorderSize = 0
        resources.ApplyResources(Me.SSCommand1, "SSCommand1")
        Me.SSCommand1.HoverImage = CType(resources.GetObject("SSCommand1.HoverImage"), System.Drawing.Image)
        Me.SSCommand1.Name = "SSCommand1"
        Me.SSCommand1.NormalImage = CType(resources.GetObject("SSCommand1.NormalImage"), System.Drawing.Image)
        Me.SSCommand1.PressedImage = CType(resources.GetObject("SSCommand1.PressedImage"), System.Drawing.Image)
        Me.SSCommand1.TabStop = False
        Me.SSCommand1.UseVisualStyleBackColor = True
        '
        'SSPanel8_1
        '
        Me.SSPanel8_1.BackColor = System.Drawing.Color.White
        Me.SSPanel8_1.Controls.Add(Me.SSCheck3)
        Me.SSPanel8_1.Controls.Add(Me.SSCheck2)
        Me.SSPanel8_1.Controls.Add(Me.SSCheck1)
        Me.SSPanel8_1.Controls.Add(Me.Text1)
        Me.SSPanel8_1.Controls.Add(Me.Label2_1)
        Me.SSPanel8_1.Controls.Add(Me.SSRibbon2)
        Me.SSPanel8_1.Controls.Add(Me.SSRibbon3)
        resources.ApplyResources(Me.SSPanel8_1, "SSPanel8_1")
        Me.SSPanel8_1.Name = "SSPanel8_1"
        '
        'SSCheck2
        '
        Me.SSCheck2.BackColor = System.Drawing.Color.Transparent
        Me.SSCheck2.Checked = True
        Me.SSCheck2.CheckState = System.Windows.Forms.CheckState.Checked
        resources.ApplyResources(Me.SSCheck2, "SSCheck2")
        Me.SSCheck2.Name = "SSCheck2"
        Me.SSCheck2.UseVisualStyleBackColor = False
        '
        'SSCheck1
        '
        Me.SSCheck1.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.SSCheck1, "SSCheck1")
        Me.SSCheck1.Name = "SSCheck1"
        Me.SSCheck1.UseVisualStyleBackColor = False
        '
        'Text1
        '
        Me.Text1.ContentAlignment = System.Drawing.ContentAlignment.MiddleLeft
        resources.ApplyResources(Me.Text1, "Text1")
        Me.Text1.Name = "Text1"
        '
        'Label2_1
        '
        resources.ApplyResources(Me.Label2_1, "Label2_1")
        Me.Label2_1.Name = "Label2_1"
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
        Me.SSRibbon2.UseVisualStyleBackColor = True
        '
        'SSRibbon3
        '
        Me.SSRibbon3.ActiveImage = CType(resources.GetObject("SSRibbon3.ActiveImage"), System.Drawing.Image)
        Me.SSRibbon3.Cursor = System.Windows.Forms.Cursors.Hand
        Me.SSRibbon3.DefaultImage = CType(resources.GetObject("SSRibbon3.DefaultImage"), System.Drawing.Image)
        Me.SSRibbon3.DisableImage = CType(resources.GetObject("SSRibbon3.DisableImage"), System.Drawing.Image)
        Me.SSRibbon3.FlatAppearance.BorderSize = 0
        Me.SSRibbon3.HoverImage = CType(resources.GetObject("SSRibbon3.HoverImage"), System.Drawing.Image)
        resources.ApplyResources(Me.SSRibbon3, "SSRibbon3")
        Me.SSRibbon3.Name = "SSRibbon3"
        Me.SSRibbon3.NormalImage = CType(resources.GetObject("SSRibbon3.NormalImage"), System.Drawing.Image)
        Me.SSRibbon3.PressedImage = CType(resources.GetObject("SSRibbon3.PressedImage"), System.Drawing.Image)
        Me.SSRibbon3.TabStop = False
        Me.SSRibbon3.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.Name = "Label4"
        '
        'SSCheck3
        '
        Me.SSCheck3.BackColor = System.Drawing.Color.Transparent
        Me.SSCheck3.Checked = True
        Me.SSCheck3.CheckState = System.Windows.Forms.CheckState.Checked
        resources.ApplyResources(Me.SSCheck3, "SSCheck3")
        Me.SSCheck3.Name = "SSCheck3"
        Me.SSCheck3.UseVisualStyleBackColor = False
        '
        'frmS0036
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        resources.ApplyResources(Me, "$this")
        Me.BackColor = System.Drawing.Color.White
        Me.ControlBox = False
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.SSPanel1)
        Me.Controls.Add(Me.SSPanel3)
        Me.Controls.Add(Me.SSPanel8_1)
        Me.DoubleBuffered = True
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.Name = "frmS0036"
        Me.SSPanel1.ResumeLayout(False)
        Me.SSPanel2.ResumeLayout(False)
        Me.SSPanel3.ResumeLayout(False)
        Me.SSPanel8_1.ResumeLayout(False)
        CType(Me.Text1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents SSPanel1 As System.Windows.Forms.Panel
    Private WithEvents SSPanel2 As System.Windows.Forms.Panel
    Private WithEvents Label1 As System.Windows.Forms.Label
    Private WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents SSRibbon1_0 As GrapeCity.Win.Buttons.GcShapeButton
    Private WithEvents SSPanel3 As System.Windows.Forms.Panel
    Friend WithEvents SSCommand1 As GrapeCity.Win.Buttons.GcShapeButton
    Private WithEvents SSPanel8_1 As System.Windows.Forms.Panel
    Friend WithEvents SSCheck1 As GrapeCity.Win.Buttons.GcCheckBox
    Friend WithEvents Text1 As GrapeCity.Win.Editors.GcTextBox
    Private WithEvents Label2_1 As System.Windows.Forms.Label
    Friend WithEvents SSRibbon2 As GrapeCity.Win.Buttons.GcShapeButton
    Friend WithEvents SSRibbon3 As GrapeCity.Win.Buttons.GcShapeButton
    Friend WithEvents SSCheck2 As GrapeCity.Win.Buttons.GcCheckBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents SSCheck3 As GrapeCity.Win.Buttons.GcCheckBox
End Class
