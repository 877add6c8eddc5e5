<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class Form1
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
        Me.txtSearch = New System.Windows.Forms.TextBox()
        Me.lstMenu = New System.Windows.Forms.ListBox()
        Me.lstFilename = New System.Windows.Forms.ListView()
        Me.SuspendLayout()
        '
        'txtSearch
        '
        Me.txtSearch.Font = New System.Drawing.Font("微軟正黑體", 16.0!)
        Me.txtSearch.Location = New System.Drawing.Point(12, 12)
        Me.txtSearch.Name = "txtSearch"
        Me.txtSearch.Size = New System.Drawing.Size(560, 35)
        Me.txtSearch.TabIndex = 1
        '
        'lstMenu
        '
        Me.lstMenu.Font = New System.Drawing.Font("微軟正黑體", 16.0!)
        Me.lstMenu.Location = New System.Drawing.Point(12, 56)
        Me.lstMenu.Name = "lstMenu"
        Me.lstMenu.Size = New System.Drawing.Size(560, 484)
        Me.lstMenu.TabIndex = 0
        '
        'lstFilename
        '
        Me.lstFilename.Font = New System.Drawing.Font("微軟正黑體", 12.0!)
        Me.lstFilename.Location = New System.Drawing.Point(584, 12)
        Me.lstFilename.Name = "lstFilename"
        Me.lstFilename.Size = New System.Drawing.Size(300, 528)
        Me.lstFilename.TabIndex = 2
        Me.lstFilename.View = System.Windows.Forms.View.List
        '
        'Form1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(896, 552)
        Me.Controls.Add(Me.lstFilename)
        Me.Controls.Add(Me.lstMenu)
        Me.Controls.Add(Me.txtSearch)
        Me.Name = "Form1"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "JetKTV 2025 點歌視窗"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents txtSearch As TextBox
    Friend WithEvents lstMenu As ListBox
    Friend WithEvents lstFilename As ListView
End Class
