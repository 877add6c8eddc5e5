<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class osdLogo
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(osdLogo))
        Me.logoJetKTV = New System.Windows.Forms.PictureBox()
        CType(Me.logoJetKTV, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'logoJetKTV
        '
        Me.logoJetKTV.BackColor = System.Drawing.Color.LightGray
        Me.logoJetKTV.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.logoJetKTV.Image = CType(resources.GetObject("logoJetKTV.Image"), System.Drawing.Image)
        Me.logoJetKTV.Location = New System.Drawing.Point(12, 12)
        Me.logoJetKTV.Name = "logoJetKTV"
        Me.logoJetKTV.Size = New System.Drawing.Size(189, 188)
        Me.logoJetKTV.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.logoJetKTV.TabIndex = 2
        Me.logoJetKTV.TabStop = False
        '
        'osdLogo
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.LightGray
        Me.ClientSize = New System.Drawing.Size(841, 387)
        Me.ControlBox = False
        Me.Controls.Add(Me.logoJetKTV)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "osdLogo"
        Me.Opacity = 0.5R
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.Text = "osdLogo"
        Me.TransparencyKey = System.Drawing.Color.LightGray
        CType(Me.logoJetKTV, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents logoJetKTV As PictureBox
End Class
