<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form_Discharge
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
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.SSRibbon_Start = New GrapeCity.Win.Buttons.GcShapeButton()
        Me.SSRibbon_Stop = New GrapeCity.Win.Buttons.GcShapeButton()
        Me.SSRibbon_Close = New GrapeCity.Win.Buttons.GcShapeButton()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("MS UI Gothic", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label1.Location = New System.Drawing.Point(12, 12)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(336, 40)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "穀粒判別器の放出"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'SSRibbon_Start
        '
        Me.SSRibbon_Start.Location = New System.Drawing.Point(12, 64)
        Me.SSRibbon_Start.Name = "SSRibbon_Start"
        Me.SSRibbon_Start.Size = New System.Drawing.Size(104, 40)
        Me.SSRibbon_Start.TabIndex = 1
        Me.SSRibbon_Start.Text = "放出開始"
        '
        'SSRibbon_Stop
        '
        Me.SSRibbon_Stop.Enabled = False
        Me.SSRibbon_Stop.Location = New System.Drawing.Point(128, 64)
        Me.SSRibbon_Stop.Name = "SSRibbon_Stop"
        Me.SSRibbon_Stop.Size = New System.Drawing.Size(104, 40)
        Me.SSRibbon_Stop.TabIndex = 2
        Me.SSRibbon_Stop.Text = "放出停止"
        '
        'SSRibbon_Close
        '
        Me.SSRibbon_Close.Location = New System.Drawing.Point(244, 64)
        Me.SSRibbon_Close.Name = "SSRibbon_Close"
        Me.SSRibbon_Close.Size = New System.Drawing.Size(104, 40)
        Me.SSRibbon_Close.TabIndex = 3
        Me.SSRibbon_Close.Text = "閉じる"
        '
        'Form_Discharge
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(360, 116)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.SSRibbon_Start)
        Me.Controls.Add(Me.SSRibbon_Stop)
        Me.Controls.Add(Me.SSRibbon_Close)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Form_Discharge"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "放出"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents SSRibbon_Start As GrapeCity.Win.Buttons.GcShapeButton
    Friend WithEvents SSRibbon_Stop As GrapeCity.Win.Buttons.GcShapeButton
    Friend WithEvents SSRibbon_Close As GrapeCity.Win.Buttons.GcShapeButton
End Class
