<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmPlayer
    Inherits System.Windows.Forms.Form

    'Form 覆寫 Dispose 以清除元件清單。
    <System.Diagnostics.DebuggerNonUserCode()>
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
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPlayer))
        Me.playPanel = New System.Windows.Forms.Panel()
        Me.timerMarkee = New System.Windows.Forms.Timer(Me.components)
        Me.SuspendLayout()
        '
        'playPanel
        '
        Me.playPanel.BackColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.playPanel.BackgroundImage = CType(resources.GetObject("playPanel.BackgroundImage"), System.Drawing.Image)
        Me.playPanel.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.playPanel.Location = New System.Drawing.Point(56, 125)
        Me.playPanel.Name = "playPanel"
        Me.playPanel.Size = New System.Drawing.Size(1055, 301)
        Me.playPanel.TabIndex = 0
        '
        'timerMarkee
        '
        Me.timerMarkee.Interval = 40
        '
        'frmPlayer
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1229, 607)
        Me.Controls.Add(Me.playPanel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Name = "frmPlayer"
        Me.Opacity = 0.0R
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "frmPlayer"
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents playPanel As Panel
    Friend WithEvents timerMarkee As Timer
End Class
