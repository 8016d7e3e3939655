<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form_SokuteiS
    Inherits System.Windows.Forms.Form

    'Form はコンポーネント一覧をクリーンアップするために dispose をオーバーライドします。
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
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form_SokuteiS))
        Me.Label1 = New System.Windows.Forms.Label
        Me.SSRibbon_Cancel = New GrapeCity.Win.Buttons.GcShapeButton
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.Timer2 = New System.Windows.Forms.Timer(Me.components)
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.ForeColor = System.Drawing.Color.Black
        Me.Label1.Name = "Label1"
        '
        'SSRibbon_Cancel
        '
        Me.SSRibbon_Cancel.ActiveImage = CType(resources.GetObject("SSRibbon_Cancel.ActiveImage"), System.Drawing.Image)
        Me.SSRibbon_Cancel.Cursor = System.Windows.Forms.Cursors.Hand
        Me.SSRibbon_Cancel.DefaultImage = CType(resources.GetObject("SSRibbon_Cancel.DefaultImage"), System.Drawing.Image)
        Me.SSRibbon_Cancel.FlatAppearance.BorderSize = 0
        resources.ApplyResources(Me.SSRibbon_Cancel, "SSRibbon_Cancel")
        Me.SSRibbon_Cancel.HoverImage = CType(resources.GetObject("SSRibbon_Cancel.HoverImage"), System.Drawing.Image)
        Me.SSRibbon_Cancel.Name = "SSRibbon_Cancel"
        Me.SSRibbon_Cancel.NormalImage = CType(resources.GetObject("SSRibbon_Cancel.NormalImage"), System.Drawing.Image)
        Me.SSRibbon_Cancel.PressedImage = CType(resources.GetObject("SSRibbon_Cancel.PressedImage"), System.Drawing.Image)
        Me.SSRibbon_Cancel.UseVisualStyleBackColor = True
        '
        'Timer1
        '
        '
        'PictureBox1
        '
        Me.PictureBox1.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.PictureBox1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PictureBox1.Image = My.Resources.Resources.shokumi1
        resources.ApplyResources(Me.PictureBox1, "PictureBox1")
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.TabStop = False
        '
        'Timer2
        '
        Me.Timer2.Enabled = True
        Me.Timer2.Interval = 60
        '
        'Form_SokuteiS
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me, "$this")
        Me.ControlBox = False
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.SSRibbon_Cancel)
        Me.Controls.Add(Me.Label1)
        Me.DoubleBuffered = True
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Form_SokuteiS"
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents SSRibbon_Cancel As GrapeCity.Win.Buttons.GcShapeButton
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents Timer2 As System.Windows.Forms.Timer
End Class
