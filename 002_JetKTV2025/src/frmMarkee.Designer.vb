<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMarkee
    Inherits System.Windows.Forms.Form

    'Form 覆寫 Dispose 以清除元件清單。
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

    '為 Windows Form 設計工具的必要項
    Private components As System.ComponentModel.IContainer

    '注意: 以下為 Windows Form 設計工具所需的程序
    '可以使用 Windows Form 設計工具進行修改。
    '請不要使用程式碼編輯器進行修改。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMarkee))
        Me.labMarkee = New System.Windows.Forms.Label()
        Me.timerMarkee = New System.Windows.Forms.Timer(Me.components)
        Me.SuspendLayout()
        '
        'labMarkee
        '
        Me.labMarkee.AutoSize = True
        Me.labMarkee.BackColor = System.Drawing.Color.Transparent
        Me.labMarkee.Font = New System.Drawing.Font("微軟正黑體", 40.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.labMarkee.ForeColor = System.Drawing.Color.Navy
        Me.labMarkee.Location = New System.Drawing.Point(118, 9)
        Me.labMarkee.Name = "labMarkee"
        Me.labMarkee.Size = New System.Drawing.Size(1415, 68)
        Me.labMarkee.TabIndex = 7
        Me.labMarkee.Text = "歡迎使用JetKTV 2025 卡拉OK系統，與你共度美好時光。"
        Me.labMarkee.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'timerMarkee
        '
        Me.timerMarkee.Enabled = True
        Me.timerMarkee.Interval = 40
        '
        'frmMarkee
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CausesValidation = False
        Me.ClientSize = New System.Drawing.Size(1363, 79)
        Me.ControlBox = False
        Me.Controls.Add(Me.labMarkee)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "frmMarkee"
        Me.Opacity = 0.8R
        Me.ShowInTaskbar = False
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.Text = "frmMarkee"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents labMarkee As Label
    Friend WithEvents timerMarkee As Timer
End Class
