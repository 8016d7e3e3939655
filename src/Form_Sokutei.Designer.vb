<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form_Sokutei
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

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form_Sokutei))
        Me.Label1 = New System.Windows.Forms.Label
        Me.PicResult = New System.Windows.Forms.PictureBox
        Me.PictureDest = New System.Windows.Forms.PictureBox
        Me.SSRibbon_Cancel = New GrapeCity.Win.Buttons.GcShapeButton
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.Timer2 = New System.Windows.Forms.Timer(Me.components)
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        CType(Me.PicResult, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureDest, System.ComponentModel.ISupportInitialize).BeginInit()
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
        'PicResult
        '
        Me.PicResult.BackColor = System.Drawing.Color.Black
        resources.ApplyResources(Me.PicResult, "PicResult")
        Me.PicResult.Name = "PicResult"
        Me.PicResult.TabStop = False
        '
        'PictureDest
        '
        Me.PictureDest.BackColor = System.Drawing.Color.Black
        resources.ApplyResources(Me.PictureDest, "PictureDest")
        Me.PictureDest.Name = "PictureDest"
        Me.PictureDest.TabStop = False
        '
        'SSRibbon_Cancel
        '
        Me.SSRibbon_Cancel.ActiveImage = CType(resources.GetObject("SSRibbon_Cancel.ActiveImage"), System.Drawing.Image)
        Me.SSRibbon_Cancel.Cursor = System.Windows.Forms.Cursors.Hand
        Me.SSRibbon_Cancel.DefaultImage = CType(resources.GetObject("SSRibbon_Cancel.DefaultImage"), System.Drawing.Image)
        resources.ApplyResources(Me.SSRibbon_Cancel, "SSRibbon_Cancel")
        Me.SSRibbon_Cancel.FlatAppearance.BorderSize = 0
        Me.SSRibbon_Cancel.HoverImage = CType(resources.GetObject("SSRibbon_Cancel.HoverImage"), System.Drawing.Image)
        Me.SSRibbon_Cancel.Name = "SSRibbon_Cancel"
        Me.SSRibbon_Cancel.NormalImage = CType(resources.GetObject("SSRibbon_Cancel.NormalImage"), System.Drawing.Image)
        Me.SSRibbon_Cancel.PressedImage = CType(resources.GetObject("SSRibbon_Cancel.PressedImage"), System.Drawing.Image)
        Me.SSRibbon_Cancel.UseVisualStyleBackColor = True
        '
        'Timer1
        '
        '
        'Timer2
        '
        Me.Timer2.Enabled = True
        Me.Timer2.Interval = 60
        '
        'PictureBox1
        '
        Me.PictureBox1.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.PictureBox1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PictureBox1.Image = My.Resources.kokuryu1
        resources.ApplyResources(Me.PictureBox1, "PictureBox1")
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.TabStop = False
        '
        'Form_Sokutei
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me, "$this")
        Me.ControlBox = False
        Me.Controls.Add(Me.SSRibbon_Cancel)
        Me.Controls.Add(Me.PictureDest)
        Me.Controls.Add(Me.PicResult)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.PictureBox1)
        Me.DoubleBuffered = True
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Form_Sokutei"
        CType(Me.PicResult, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureDest, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents SSRibbon_Cancel As GrapeCity.Win.Buttons.GcShapeButton
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Public WithEvents PicResult As System.Windows.Forms.PictureBox
    Public WithEvents PictureDest As System.Windows.Forms.PictureBox
    Friend WithEvents Timer2 As System.Windows.Forms.Timer
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
End Class
