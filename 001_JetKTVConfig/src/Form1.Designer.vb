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

    '注意:  以下為 Windows Form 設計工具所需的程序
    '可以使用 Windows Form 設計工具進行修改。
    '請不要使用程式碼編輯器進行修改。
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form1))
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.tabConfig = New System.Windows.Forms.TabPage()
        Me.btnUpdate = New System.Windows.Forms.Button()
        Me.GroupBox6 = New System.Windows.Forms.GroupBox()
        Me.chkRemoter = New System.Windows.Forms.CheckBox()
        Me.chkDeInterlace = New System.Windows.Forms.CheckBox()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.Label36 = New System.Windows.Forms.Label()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.txtZoomAdjValue = New System.Windows.Forms.TextBox()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.cmbLogo = New System.Windows.Forms.ComboBox()
        Me.cmbSoundVolume = New System.Windows.Forms.ComboBox()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.cmbVideoRander = New System.Windows.Forms.ComboBox()
        Me.txtZoomRatio = New System.Windows.Forms.TextBox()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.chkFixSinger = New System.Windows.Forms.CheckBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.chkMixMode = New System.Windows.Forms.CheckBox()
        Me.cmbMixRatio = New System.Windows.Forms.ComboBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cmbMainScreen = New System.Windows.Forms.ComboBox()
        Me.cmbPlayScreen = New System.Windows.Forms.ComboBox()
        Me.cmbZoomMode = New System.Windows.Forms.ComboBox()
        Me.chkTopMost = New System.Windows.Forms.CheckBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.btnRecordFolder = New System.Windows.Forms.Button()
        Me.chkRecordRestart = New System.Windows.Forms.CheckBox()
        Me.txtRecordPath = New System.Windows.Forms.TextBox()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.cmbRecordType = New System.Windows.Forms.ComboBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.cmbDriveList = New System.Windows.Forms.ComboBox()
        Me.labCheckSongDB = New System.Windows.Forms.Label()
        Me.btnSameFolder = New System.Windows.Forms.Button()
        Me.btnSongDBFolder = New System.Windows.Forms.Button()
        Me.txtSongDB = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.tabSound = New System.Windows.Forms.TabPage()
        Me.Label37 = New System.Windows.Forms.Label()
        Me.tabSongEdit = New System.Windows.Forms.TabPage()
        Me.groupSongAdd = New System.Windows.Forms.GroupBox()
        Me.Label42 = New System.Windows.Forms.Label()
        Me.Label38 = New System.Windows.Forms.Label()
        Me.dragArea = New System.Windows.Forms.Label()
        Me.cmbDefaultChannel = New System.Windows.Forms.ComboBox()
        Me.cmbB4 = New System.Windows.Forms.ComboBox()
        Me.cmbB3 = New System.Windows.Forms.ComboBox()
        Me.cmbB2 = New System.Windows.Forms.ComboBox()
        Me.cmbB1 = New System.Windows.Forms.ComboBox()
        Me.Label41 = New System.Windows.Forms.Label()
        Me.Label40 = New System.Windows.Forms.Label()
        Me.btnAddtoDB = New System.Windows.Forms.Button()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.cmbTop = New System.Windows.Forms.ComboBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.btnBrower = New System.Windows.Forms.Button()
        Me.labCheckFile = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.cmbChannel = New System.Windows.Forms.ComboBox()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.btnWordCalc = New System.Windows.Forms.Button()
        Me.txtWord = New System.Windows.Forms.TextBox()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.cmbSex = New System.Windows.Forms.ComboBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.txtFilename = New System.Windows.Forms.TextBox()
        Me.txtPath = New System.Windows.Forms.TextBox()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.txtTitle = New System.Windows.Forms.TextBox()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.btnDelete = New System.Windows.Forms.Button()
        Me.btnSave = New System.Windows.Forms.Button()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.txtID = New System.Windows.Forms.TextBox()
        Me.labNewID = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.txtSingerList = New System.Windows.Forms.TextBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.cmbType = New System.Windows.Forms.ComboBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.cmbWordSQL = New System.Windows.Forms.ComboBox()
        Me.txtSearch = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.cmbSexSQL = New System.Windows.Forms.ComboBox()
        Me.cmbTypeSQL = New System.Windows.Forms.ComboBox()
        Me.labShow = New System.Windows.Forms.Label()
        Me.dbView = New System.Windows.Forms.ListView()
        Me.btnNewSong = New System.Windows.Forms.Button()
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.labStatus = New System.Windows.Forms.ToolStripStatusLabel()
        Me.folder = New System.Windows.Forms.FolderBrowserDialog()
        Me.fileDialog = New System.Windows.Forms.OpenFileDialog()
        Me.TabControl1.SuspendLayout()
        Me.tabConfig.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.tabSound.SuspendLayout()
        Me.tabSongEdit.SuspendLayout()
        Me.groupSongAdd.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.StatusStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.tabConfig)
        Me.TabControl1.Controls.Add(Me.tabSound)
        Me.TabControl1.Controls.Add(Me.tabSongEdit)
        Me.TabControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl1.Font = New System.Drawing.Font("Microsoft JhengHei UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.TabControl1.Location = New System.Drawing.Point(0, 0)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(960, 578)
        Me.TabControl1.TabIndex = 0
        '
        'tabConfig
        '
        Me.tabConfig.Controls.Add(Me.btnUpdate)
        Me.tabConfig.Controls.Add(Me.GroupBox6)
        Me.tabConfig.Controls.Add(Me.GroupBox5)
        Me.tabConfig.Controls.Add(Me.GroupBox4)
        Me.tabConfig.Controls.Add(Me.GroupBox3)
        Me.tabConfig.Controls.Add(Me.GroupBox1)
        Me.tabConfig.Location = New System.Drawing.Point(4, 28)
        Me.tabConfig.Name = "tabConfig"
        Me.tabConfig.Padding = New System.Windows.Forms.Padding(3)
        Me.tabConfig.Size = New System.Drawing.Size(952, 546)
        Me.tabConfig.TabIndex = 0
        Me.tabConfig.Text = "JetKTV系統設定"
        Me.tabConfig.UseVisualStyleBackColor = True
        '
        'btnUpdate
        '
        Me.btnUpdate.Enabled = False
        Me.btnUpdate.Location = New System.Drawing.Point(799, 473)
        Me.btnUpdate.Name = "btnUpdate"
        Me.btnUpdate.Size = New System.Drawing.Size(130, 39)
        Me.btnUpdate.TabIndex = 16
        Me.btnUpdate.Text = "更新"
        Me.btnUpdate.UseVisualStyleBackColor = True
        '
        'GroupBox6
        '
        Me.GroupBox6.Controls.Add(Me.chkRemoter)
        Me.GroupBox6.Controls.Add(Me.chkDeInterlace)
        Me.GroupBox6.Controls.Add(Me.Label34)
        Me.GroupBox6.Controls.Add(Me.Label36)
        Me.GroupBox6.Controls.Add(Me.Label35)
        Me.GroupBox6.Controls.Add(Me.Label30)
        Me.GroupBox6.Controls.Add(Me.Label29)
        Me.GroupBox6.Controls.Add(Me.txtZoomAdjValue)
        Me.GroupBox6.Controls.Add(Me.Label33)
        Me.GroupBox6.Controls.Add(Me.Label32)
        Me.GroupBox6.Controls.Add(Me.Label31)
        Me.GroupBox6.Controls.Add(Me.cmbLogo)
        Me.GroupBox6.Controls.Add(Me.cmbSoundVolume)
        Me.GroupBox6.Controls.Add(Me.Label28)
        Me.GroupBox6.Controls.Add(Me.cmbVideoRander)
        Me.GroupBox6.Controls.Add(Me.txtZoomRatio)
        Me.GroupBox6.Controls.Add(Me.Label27)
        Me.GroupBox6.ForeColor = System.Drawing.Color.Red
        Me.GroupBox6.Location = New System.Drawing.Point(497, 195)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(432, 272)
        Me.GroupBox6.TabIndex = 15
        Me.GroupBox6.TabStop = False
        Me.GroupBox6.Text = "進階設定(不清楚請勿調整)"
        '
        'chkRemoter
        '
        Me.chkRemoter.AutoSize = True
        Me.chkRemoter.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkRemoter.Location = New System.Drawing.Point(35, 217)
        Me.chkRemoter.Name = "chkRemoter"
        Me.chkRemoter.Size = New System.Drawing.Size(135, 23)
        Me.chkRemoter.TabIndex = 15
        Me.chkRemoter.Text = "支援2.4G遙控器"
        Me.chkRemoter.UseVisualStyleBackColor = True
        '
        'chkDeInterlace
        '
        Me.chkDeInterlace.AutoSize = True
        Me.chkDeInterlace.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkDeInterlace.Location = New System.Drawing.Point(36, 123)
        Me.chkDeInterlace.Name = "chkDeInterlace"
        Me.chkDeInterlace.Size = New System.Drawing.Size(133, 23)
        Me.chkDeInterlace.TabIndex = 15
        Me.chkDeInterlace.Text = "影片去交錯模式"
        Me.chkDeInterlace.UseVisualStyleBackColor = True
        '
        'Label34
        '
        Me.Label34.AutoSize = True
        Me.Label34.ForeColor = System.Drawing.Color.Firebrick
        Me.Label34.Location = New System.Drawing.Point(275, 90)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(99, 19)
        Me.Label34.TabIndex = 14
        Me.Label34.Text = "(預設值: gpu)"
        Me.Label34.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label36
        '
        Me.Label36.ForeColor = System.Drawing.Color.Firebrick
        Me.Label36.Location = New System.Drawing.Point(167, 218)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(259, 39)
        Me.Label36.TabIndex = 6
        Me.Label36.Text = "(設定後, 在使用JetKTV時, 其它程式無法使用鍵盤)" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        Me.Label36.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label35
        '
        Me.Label35.AutoSize = True
        Me.Label35.ForeColor = System.Drawing.Color.Firebrick
        Me.Label35.Location = New System.Drawing.Point(168, 124)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(259, 19)
        Me.Label35.TabIndex = 6
        Me.Label35.Text = "(適用在畫面移動時有交錯狀態的影片)" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        Me.Label35.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.ForeColor = System.Drawing.Color.Firebrick
        Me.Label30.Location = New System.Drawing.Point(268, 56)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(116, 19)
        Me.Label30.TabIndex = 14
        Me.Label30.Text = "(預設值: -0.028)"
        Me.Label30.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.ForeColor = System.Drawing.Color.Firebrick
        Me.Label29.Location = New System.Drawing.Point(268, 23)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(101, 19)
        Me.Label29.TabIndex = 14
        Me.Label29.Text = "(預設值: 0.35)"
        Me.Label29.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtZoomAdjValue
        '
        Me.txtZoomAdjValue.Location = New System.Drawing.Point(194, 56)
        Me.txtZoomAdjValue.Name = "txtZoomAdjValue"
        Me.txtZoomAdjValue.Size = New System.Drawing.Size(68, 27)
        Me.txtZoomAdjValue.TabIndex = 13
        '
        'Label33
        '
        Me.Label33.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label33.Location = New System.Drawing.Point(17, 189)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(171, 19)
        Me.Label33.TabIndex = 10
        Me.Label33.Text = "播放時Logo 顯示在"
        Me.Label33.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label32
        '
        Me.Label32.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label32.Location = New System.Drawing.Point(17, 156)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(171, 19)
        Me.Label32.TabIndex = 10
        Me.Label32.Text = "特殊音效音量調整"
        Me.Label32.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label31
        '
        Me.Label31.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label31.Location = New System.Drawing.Point(17, 92)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(171, 19)
        Me.Label31.TabIndex = 10
        Me.Label31.Text = "視訊渲染方式"
        Me.Label31.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cmbLogo
        '
        Me.cmbLogo.FormattingEnabled = True
        Me.cmbLogo.Items.AddRange(New Object() {"右上方", "左上方"})
        Me.cmbLogo.Location = New System.Drawing.Point(194, 185)
        Me.cmbLogo.Name = "cmbLogo"
        Me.cmbLogo.Size = New System.Drawing.Size(81, 27)
        Me.cmbLogo.TabIndex = 7
        '
        'cmbSoundVolume
        '
        Me.cmbSoundVolume.FormattingEnabled = True
        Me.cmbSoundVolume.Items.AddRange(New Object() {"0.1", "0.2", "0.3", "0.4", "0.5", "0.6", "0.7", "0.8", "0.9"})
        Me.cmbSoundVolume.Location = New System.Drawing.Point(194, 152)
        Me.cmbSoundVolume.Name = "cmbSoundVolume"
        Me.cmbSoundVolume.Size = New System.Drawing.Size(61, 27)
        Me.cmbSoundVolume.TabIndex = 7
        '
        'Label28
        '
        Me.Label28.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label28.Location = New System.Drawing.Point(17, 61)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(171, 19)
        Me.Label28.TabIndex = 10
        Me.Label28.Text = "智慧放大垂直位置微調"
        Me.Label28.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cmbVideoRander
        '
        Me.cmbVideoRander.FormattingEnabled = True
        Me.cmbVideoRander.Items.AddRange(New Object() {"gpu", "direct3d", "opengl", "angle"})
        Me.cmbVideoRander.Location = New System.Drawing.Point(194, 88)
        Me.cmbVideoRander.Name = "cmbVideoRander"
        Me.cmbVideoRander.Size = New System.Drawing.Size(77, 27)
        Me.cmbVideoRander.TabIndex = 7
        '
        'txtZoomRatio
        '
        Me.txtZoomRatio.Location = New System.Drawing.Point(194, 23)
        Me.txtZoomRatio.Name = "txtZoomRatio"
        Me.txtZoomRatio.Size = New System.Drawing.Size(68, 27)
        Me.txtZoomRatio.TabIndex = 13
        '
        'Label27
        '
        Me.Label27.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label27.Location = New System.Drawing.Point(17, 28)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(171, 19)
        Me.Label27.TabIndex = 10
        Me.Label27.Text = "影片智慧放大比例"
        Me.Label27.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.chkFixSinger)
        Me.GroupBox5.Controls.Add(Me.Label3)
        Me.GroupBox5.Controls.Add(Me.Label5)
        Me.GroupBox5.Controls.Add(Me.chkMixMode)
        Me.GroupBox5.Controls.Add(Me.cmbMixRatio)
        Me.GroupBox5.Controls.Add(Me.Label4)
        Me.GroupBox5.Location = New System.Drawing.Point(18, 195)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(454, 136)
        Me.GroupBox5.TabIndex = 14
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "伴唱相關設定"
        '
        'chkFixSinger
        '
        Me.chkFixSinger.AutoSize = True
        Me.chkFixSinger.Location = New System.Drawing.Point(18, 30)
        Me.chkFixSinger.Name = "chkFixSinger"
        Me.chkFixSinger.Size = New System.Drawing.Size(208, 23)
        Me.chkFixSinger.TabIndex = 10
        Me.chkFixSinger.Text = "非立體聲歌曲預設導唱模式"
        Me.chkFixSinger.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.ForeColor = System.Drawing.Color.Firebrick
        Me.Label3.Location = New System.Drawing.Point(102, 60)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(236, 19)
        Me.Label3.TabIndex = 6
        Me.Label3.Text = "(當使用伴唱模式時, 是否混入導唱)" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.ForeColor = System.Drawing.Color.Firebrick
        Me.Label5.Location = New System.Drawing.Point(154, 89)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(221, 19)
        Me.Label5.TabIndex = 6
        Me.Label5.Text = "(混音模式開啟時, 設定混合比例)" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'chkMixMode
        '
        Me.chkMixMode.AutoSize = True
        Me.chkMixMode.Location = New System.Drawing.Point(18, 59)
        Me.chkMixMode.Name = "chkMixMode"
        Me.chkMixMode.Size = New System.Drawing.Size(88, 23)
        Me.chkMixMode.TabIndex = 11
        Me.chkMixMode.Text = "混音模式"
        Me.chkMixMode.UseVisualStyleBackColor = True
        '
        'cmbMixRatio
        '
        Me.cmbMixRatio.FormattingEnabled = True
        Me.cmbMixRatio.Items.AddRange(New Object() {"0.1", "0.2", "0.3", "0.4", "0.5", "0.6", "0.7", "0.8", "0.9"})
        Me.cmbMixRatio.Location = New System.Drawing.Point(87, 86)
        Me.cmbMixRatio.Name = "cmbMixRatio"
        Me.cmbMixRatio.Size = New System.Drawing.Size(61, 27)
        Me.cmbMixRatio.TabIndex = 7
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(12, 89)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(69, 19)
        Me.Label4.TabIndex = 8
        Me.Label4.Text = "混合比例"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.Label1)
        Me.GroupBox4.Controls.Add(Me.cmbMainScreen)
        Me.GroupBox4.Controls.Add(Me.cmbPlayScreen)
        Me.GroupBox4.Controls.Add(Me.cmbZoomMode)
        Me.GroupBox4.Controls.Add(Me.chkTopMost)
        Me.GroupBox4.Controls.Add(Me.Label2)
        Me.GroupBox4.Controls.Add(Me.Label25)
        Me.GroupBox4.Controls.Add(Me.Label26)
        Me.GroupBox4.Location = New System.Drawing.Point(18, 16)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(454, 173)
        Me.GroupBox4.TabIndex = 13
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "播放相關設定"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(20, 33)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(129, 19)
        Me.Label1.TabIndex = 6
        Me.Label1.Text = "點歌視窗螢幕編號"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cmbMainScreen
        '
        Me.cmbMainScreen.FormattingEnabled = True
        Me.cmbMainScreen.Location = New System.Drawing.Point(155, 29)
        Me.cmbMainScreen.Name = "cmbMainScreen"
        Me.cmbMainScreen.Size = New System.Drawing.Size(228, 27)
        Me.cmbMainScreen.TabIndex = 5
        '
        'cmbPlayScreen
        '
        Me.cmbPlayScreen.FormattingEnabled = True
        Me.cmbPlayScreen.Location = New System.Drawing.Point(155, 59)
        Me.cmbPlayScreen.Name = "cmbPlayScreen"
        Me.cmbPlayScreen.Size = New System.Drawing.Size(228, 27)
        Me.cmbPlayScreen.TabIndex = 7
        '
        'cmbZoomMode
        '
        Me.cmbZoomMode.FormattingEnabled = True
        Me.cmbZoomMode.Items.AddRange(New Object() {"1. 原始比例", "2. 滿版放大", "3. 維持比例放大"})
        Me.cmbZoomMode.Location = New System.Drawing.Point(87, 119)
        Me.cmbZoomMode.Name = "cmbZoomMode"
        Me.cmbZoomMode.Size = New System.Drawing.Size(140, 27)
        Me.cmbZoomMode.TabIndex = 7
        '
        'chkTopMost
        '
        Me.chkTopMost.AutoSize = True
        Me.chkTopMost.Location = New System.Drawing.Point(20, 92)
        Me.chkTopMost.Name = "chkTopMost"
        Me.chkTopMost.Size = New System.Drawing.Size(163, 23)
        Me.chkTopMost.TabIndex = 9
        Me.chkTopMost.Text = "點歌視窗最上層顯示"
        Me.chkTopMost.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(20, 63)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(129, 19)
        Me.Label2.TabIndex = 8
        Me.Label2.Text = "歌曲播放螢幕編號"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.ForeColor = System.Drawing.Color.Firebrick
        Me.Label25.Location = New System.Drawing.Point(233, 122)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(220, 19)
        Me.Label25.TabIndex = 6
        Me.Label25.Text = "(播放比例只會套用在4:3的影片)"
        Me.Label25.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Location = New System.Drawing.Point(12, 122)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(69, 19)
        Me.Label26.TabIndex = 8
        Me.Label26.Text = "播放比例"
        Me.Label26.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.btnRecordFolder)
        Me.GroupBox3.Controls.Add(Me.chkRecordRestart)
        Me.GroupBox3.Controls.Add(Me.txtRecordPath)
        Me.GroupBox3.Controls.Add(Me.Label24)
        Me.GroupBox3.Controls.Add(Me.Label23)
        Me.GroupBox3.Controls.Add(Me.cmbRecordType)
        Me.GroupBox3.Location = New System.Drawing.Point(18, 337)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(453, 131)
        Me.GroupBox3.TabIndex = 12
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "錄音相關設定"
        '
        'btnRecordFolder
        '
        Me.btnRecordFolder.Location = New System.Drawing.Point(375, 26)
        Me.btnRecordFolder.Name = "btnRecordFolder"
        Me.btnRecordFolder.Size = New System.Drawing.Size(28, 29)
        Me.btnRecordFolder.TabIndex = 15
        Me.btnRecordFolder.Text = "..."
        Me.btnRecordFolder.UseVisualStyleBackColor = True
        '
        'chkRecordRestart
        '
        Me.chkRecordRestart.AutoSize = True
        Me.chkRecordRestart.Location = New System.Drawing.Point(20, 92)
        Me.chkRecordRestart.Name = "chkRecordRestart"
        Me.chkRecordRestart.Size = New System.Drawing.Size(245, 23)
        Me.chkRecordRestart.TabIndex = 14
        Me.chkRecordRestart.Text = "按下錄音鈕時, 歌曲是否重頭開始"
        Me.chkRecordRestart.UseVisualStyleBackColor = True
        '
        'txtRecordPath
        '
        Me.txtRecordPath.Location = New System.Drawing.Point(125, 26)
        Me.txtRecordPath.Name = "txtRecordPath"
        Me.txtRecordPath.Size = New System.Drawing.Size(250, 27)
        Me.txtRecordPath.TabIndex = 13
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Location = New System.Drawing.Point(20, 62)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(84, 19)
        Me.Label24.TabIndex = 10
        Me.Label24.Text = "錄音檔格式"
        Me.Label24.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Location = New System.Drawing.Point(20, 29)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(99, 19)
        Me.Label23.TabIndex = 10
        Me.Label23.Text = "錄音檔資料夾"
        Me.Label23.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cmbRecordType
        '
        Me.cmbRecordType.FormattingEnabled = True
        Me.cmbRecordType.Items.AddRange(New Object() {"mp3", "wav"})
        Me.cmbRecordType.Location = New System.Drawing.Point(125, 59)
        Me.cmbRecordType.Name = "cmbRecordType"
        Me.cmbRecordType.Size = New System.Drawing.Size(61, 27)
        Me.cmbRecordType.TabIndex = 9
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label12)
        Me.GroupBox1.Controls.Add(Me.cmbDriveList)
        Me.GroupBox1.Controls.Add(Me.labCheckSongDB)
        Me.GroupBox1.Controls.Add(Me.btnSameFolder)
        Me.GroupBox1.Controls.Add(Me.btnSongDBFolder)
        Me.GroupBox1.Controls.Add(Me.txtSongDB)
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Location = New System.Drawing.Point(498, 16)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(431, 173)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "歌曲資料庫相關"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(6, 117)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(159, 19)
        Me.Label12.TabIndex = 12
        Me.Label12.Text = "修正歌曲路徑磁碟名稱"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cmbDriveList
        '
        Me.cmbDriveList.FormattingEnabled = True
        Me.cmbDriveList.Items.AddRange(New Object() {"0.1", "0.2", "0.3", "0.4", "0.5", "0.6", "0.7", "0.8", "0.9"})
        Me.cmbDriveList.Location = New System.Drawing.Point(171, 114)
        Me.cmbDriveList.Name = "cmbDriveList"
        Me.cmbDriveList.Size = New System.Drawing.Size(99, 27)
        Me.cmbDriveList.TabIndex = 11
        '
        'labCheckSongDB
        '
        Me.labCheckSongDB.Font = New System.Drawing.Font("Microsoft JhengHei UI", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.labCheckSongDB.ForeColor = System.Drawing.Color.Firebrick
        Me.labCheckSongDB.Location = New System.Drawing.Point(46, 77)
        Me.labCheckSongDB.Name = "labCheckSongDB"
        Me.labCheckSongDB.Size = New System.Drawing.Size(309, 19)
        Me.labCheckSongDB.TabIndex = 10
        Me.labCheckSongDB.Text = "已確認歌曲資料檔存在"
        Me.labCheckSongDB.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnSameFolder
        '
        Me.btnSameFolder.Location = New System.Drawing.Point(280, 44)
        Me.btnSameFolder.Name = "btnSameFolder"
        Me.btnSameFolder.Size = New System.Drawing.Size(106, 29)
        Me.btnSameFolder.TabIndex = 9
        Me.btnSameFolder.Text = "與程式相同"
        Me.btnSameFolder.UseVisualStyleBackColor = True
        '
        'btnSongDBFolder
        '
        Me.btnSongDBFolder.Location = New System.Drawing.Point(246, 44)
        Me.btnSongDBFolder.Name = "btnSongDBFolder"
        Me.btnSongDBFolder.Size = New System.Drawing.Size(28, 29)
        Me.btnSongDBFolder.TabIndex = 9
        Me.btnSongDBFolder.Text = "..."
        Me.btnSongDBFolder.UseVisualStyleBackColor = True
        '
        'txtSongDB
        '
        Me.txtSongDB.Location = New System.Drawing.Point(46, 44)
        Me.txtSongDB.Name = "txtSongDB"
        Me.txtSongDB.Size = New System.Drawing.Size(200, 27)
        Me.txtSongDB.TabIndex = 8
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(6, 23)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(240, 19)
        Me.Label6.TabIndex = 7
        Me.Label6.Text = "歌曲資料庫(song.mdb)所在資料夾"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'tabSound
        '
        Me.tabSound.Controls.Add(Me.Label37)
        Me.tabSound.Location = New System.Drawing.Point(4, 28)
        Me.tabSound.Name = "tabSound"
        Me.tabSound.Size = New System.Drawing.Size(952, 546)
        Me.tabSound.TabIndex = 3
        Me.tabSound.Text = "音效設定區"
        Me.tabSound.UseVisualStyleBackColor = True
        '
        'Label37
        '
        Me.Label37.AutoSize = True
        Me.Label37.Font = New System.Drawing.Font("Microsoft JhengHei UI", 48.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.Label37.Location = New System.Drawing.Point(285, 190)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(291, 81)
        Me.Label37.TabIndex = 0
        Me.Label37.Text = "尚未開放"
        '
        'tabSongEdit
        '
        Me.tabSongEdit.Controls.Add(Me.groupSongAdd)
        Me.tabSongEdit.Controls.Add(Me.Label10)
        Me.tabSongEdit.Controls.Add(Me.Label9)
        Me.tabSongEdit.Controls.Add(Me.cmbTop)
        Me.tabSongEdit.Controls.Add(Me.GroupBox2)
        Me.tabSongEdit.Controls.Add(Me.cmbWordSQL)
        Me.tabSongEdit.Controls.Add(Me.txtSearch)
        Me.tabSongEdit.Controls.Add(Me.Label8)
        Me.tabSongEdit.Controls.Add(Me.cmbSexSQL)
        Me.tabSongEdit.Controls.Add(Me.cmbTypeSQL)
        Me.tabSongEdit.Controls.Add(Me.labShow)
        Me.tabSongEdit.Controls.Add(Me.dbView)
        Me.tabSongEdit.Controls.Add(Me.btnNewSong)
        Me.tabSongEdit.Location = New System.Drawing.Point(4, 28)
        Me.tabSongEdit.Name = "tabSongEdit"
        Me.tabSongEdit.Padding = New System.Windows.Forms.Padding(3)
        Me.tabSongEdit.Size = New System.Drawing.Size(952, 546)
        Me.tabSongEdit.TabIndex = 1
        Me.tabSongEdit.Text = "歌曲資料編修"
        Me.tabSongEdit.UseVisualStyleBackColor = True
        '
        'groupSongAdd
        '
        Me.groupSongAdd.Controls.Add(Me.Label42)
        Me.groupSongAdd.Controls.Add(Me.Label38)
        Me.groupSongAdd.Controls.Add(Me.dragArea)
        Me.groupSongAdd.Controls.Add(Me.cmbDefaultChannel)
        Me.groupSongAdd.Controls.Add(Me.cmbB4)
        Me.groupSongAdd.Controls.Add(Me.cmbB3)
        Me.groupSongAdd.Controls.Add(Me.cmbB2)
        Me.groupSongAdd.Controls.Add(Me.cmbB1)
        Me.groupSongAdd.Controls.Add(Me.Label41)
        Me.groupSongAdd.Controls.Add(Me.Label40)
        Me.groupSongAdd.Controls.Add(Me.btnAddtoDB)
        Me.groupSongAdd.Location = New System.Drawing.Point(3, 435)
        Me.groupSongAdd.Name = "groupSongAdd"
        Me.groupSongAdd.Size = New System.Drawing.Size(939, 88)
        Me.groupSongAdd.TabIndex = 18
        Me.groupSongAdd.TabStop = False
        Me.groupSongAdd.Text = "簡易加歌區"
        '
        'Label42
        '
        Me.Label42.Font = New System.Drawing.Font("Microsoft JhengHei UI", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.Label42.ForeColor = System.Drawing.Color.Firebrick
        Me.Label42.Location = New System.Drawing.Point(351, 59)
        Me.Label42.Name = "Label42"
        Me.Label42.Size = New System.Drawing.Size(301, 19)
        Me.Label42.TabIndex = 30
        Me.Label42.Text = "多音軌歌曲不用設定, 有MV字樣自動立體聲"
        Me.Label42.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label42.UseMnemonic = False
        '
        'Label38
        '
        Me.Label38.Font = New System.Drawing.Font("Microsoft JhengHei UI", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.Label38.ForeColor = System.Drawing.Color.Firebrick
        Me.Label38.Location = New System.Drawing.Point(44, 59)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(301, 19)
        Me.Label38.TabIndex = 30
        Me.Label38.Text = "分隔字元可為底線(_), 連字號(-), 及句號(.) "
        Me.Label38.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label38.UseMnemonic = False
        '
        'dragArea
        '
        Me.dragArea.AllowDrop = True
        Me.dragArea.BackColor = System.Drawing.Color.Green
        Me.dragArea.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.dragArea.Font = New System.Drawing.Font("Microsoft JhengHei UI", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.dragArea.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.dragArea.Location = New System.Drawing.Point(788, 14)
        Me.dragArea.Name = "dragArea"
        Me.dragArea.Size = New System.Drawing.Size(143, 71)
        Me.dragArea.TabIndex = 0
        Me.dragArea.Text = "把新歌或資料夾拉到這裡"
        Me.dragArea.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cmbDefaultChannel
        '
        Me.cmbDefaultChannel.FormattingEnabled = True
        Me.cmbDefaultChannel.Items.AddRange(New Object() {"左伴右唱", "右伴左唱", "立體聲"})
        Me.cmbDefaultChannel.Location = New System.Drawing.Point(466, 26)
        Me.cmbDefaultChannel.Name = "cmbDefaultChannel"
        Me.cmbDefaultChannel.Size = New System.Drawing.Size(89, 27)
        Me.cmbDefaultChannel.TabIndex = 10
        Me.cmbDefaultChannel.Text = "左伴右唱"
        '
        'cmbB4
        '
        Me.cmbB4.FormattingEnabled = True
        Me.cmbB4.Items.AddRange(New Object() {"語系", "歌手", "性別", "曲名", "(忽略)"})
        Me.cmbB4.Location = New System.Drawing.Point(306, 26)
        Me.cmbB4.Name = "cmbB4"
        Me.cmbB4.Size = New System.Drawing.Size(64, 27)
        Me.cmbB4.TabIndex = 10
        Me.cmbB4.Text = "曲名"
        '
        'cmbB3
        '
        Me.cmbB3.FormattingEnabled = True
        Me.cmbB3.Items.AddRange(New Object() {"語系", "歌手", "性別", "曲名", "(忽略)"})
        Me.cmbB3.Location = New System.Drawing.Point(231, 26)
        Me.cmbB3.Name = "cmbB3"
        Me.cmbB3.Size = New System.Drawing.Size(64, 27)
        Me.cmbB3.TabIndex = 10
        Me.cmbB3.Text = "歌手"
        '
        'cmbB2
        '
        Me.cmbB2.FormattingEnabled = True
        Me.cmbB2.Items.AddRange(New Object() {"語系", "歌手", "性別", "曲名", "(忽略)"})
        Me.cmbB2.Location = New System.Drawing.Point(156, 26)
        Me.cmbB2.Name = "cmbB2"
        Me.cmbB2.Size = New System.Drawing.Size(64, 27)
        Me.cmbB2.TabIndex = 10
        Me.cmbB2.Text = "性別"
        '
        'cmbB1
        '
        Me.cmbB1.FormattingEnabled = True
        Me.cmbB1.Items.AddRange(New Object() {"語系", "歌手", "性別", "曲名", "(忽略)"})
        Me.cmbB1.Location = New System.Drawing.Point(81, 26)
        Me.cmbB1.Name = "cmbB1"
        Me.cmbB1.Size = New System.Drawing.Size(64, 27)
        Me.cmbB1.TabIndex = 10
        Me.cmbB1.Text = "語系"
        '
        'Label41
        '
        Me.Label41.Location = New System.Drawing.Point(391, 29)
        Me.Label41.Name = "Label41"
        Me.Label41.Size = New System.Drawing.Size(69, 19)
        Me.Label41.TabIndex = 15
        Me.Label41.Text = "預設音軌"
        Me.Label41.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label40
        '
        Me.Label40.Location = New System.Drawing.Point(6, 29)
        Me.Label40.Name = "Label40"
        Me.Label40.Size = New System.Drawing.Size(69, 19)
        Me.Label40.TabIndex = 15
        Me.Label40.Text = "檔名規則"
        Me.Label40.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'btnAddtoDB
        '
        Me.btnAddtoDB.Enabled = False
        Me.btnAddtoDB.Font = New System.Drawing.Font("Microsoft JhengHei UI", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.btnAddtoDB.Location = New System.Drawing.Point(658, 17)
        Me.btnAddtoDB.Name = "btnAddtoDB"
        Me.btnAddtoDB.Size = New System.Drawing.Size(124, 65)
        Me.btnAddtoDB.TabIndex = 1
        Me.btnAddtoDB.Text = "加入歌庫"
        Me.btnAddtoDB.UseVisualStyleBackColor = True
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(495, 10)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(54, 19)
        Me.Label10.TabIndex = 17
        Me.Label10.Text = "首歌曲"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(348, 10)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(69, 19)
        Me.Label9.TabIndex = 16
        Me.Label9.Text = "最多顯示"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cmbTop
        '
        Me.cmbTop.FormattingEnabled = True
        Me.cmbTop.Items.AddRange(New Object() {"500", "400", "300", "200", "100"})
        Me.cmbTop.Location = New System.Drawing.Point(423, 5)
        Me.cmbTop.Name = "cmbTop"
        Me.cmbTop.Size = New System.Drawing.Size(68, 27)
        Me.cmbTop.TabIndex = 15
        Me.cmbTop.Text = "300"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Label22)
        Me.GroupBox2.Controls.Add(Me.btnBrower)
        Me.GroupBox2.Controls.Add(Me.labCheckFile)
        Me.GroupBox2.Controls.Add(Me.Label19)
        Me.GroupBox2.Controls.Add(Me.cmbChannel)
        Me.GroupBox2.Controls.Add(Me.Label18)
        Me.GroupBox2.Controls.Add(Me.btnWordCalc)
        Me.GroupBox2.Controls.Add(Me.txtWord)
        Me.GroupBox2.Controls.Add(Me.Label17)
        Me.GroupBox2.Controls.Add(Me.cmbSex)
        Me.GroupBox2.Controls.Add(Me.Label15)
        Me.GroupBox2.Controls.Add(Me.Label14)
        Me.GroupBox2.Controls.Add(Me.txtFilename)
        Me.GroupBox2.Controls.Add(Me.txtPath)
        Me.GroupBox2.Controls.Add(Me.Label21)
        Me.GroupBox2.Controls.Add(Me.txtTitle)
        Me.GroupBox2.Controls.Add(Me.Label20)
        Me.GroupBox2.Controls.Add(Me.btnDelete)
        Me.GroupBox2.Controls.Add(Me.btnSave)
        Me.GroupBox2.Controls.Add(Me.Label16)
        Me.GroupBox2.Controls.Add(Me.txtID)
        Me.GroupBox2.Controls.Add(Me.labNewID)
        Me.GroupBox2.Controls.Add(Me.Label7)
        Me.GroupBox2.Controls.Add(Me.txtSingerList)
        Me.GroupBox2.Controls.Add(Me.Label13)
        Me.GroupBox2.Controls.Add(Me.cmbType)
        Me.GroupBox2.Controls.Add(Me.Label11)
        Me.GroupBox2.Location = New System.Drawing.Point(556, 22)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(386, 411)
        Me.GroupBox2.TabIndex = 14
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "編修區"
        '
        'Label22
        '
        Me.Label22.Font = New System.Drawing.Font("Microsoft JhengHei UI", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.Label22.ForeColor = System.Drawing.Color.Firebrick
        Me.Label22.Location = New System.Drawing.Point(165, 29)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(195, 19)
        Me.Label22.TabIndex = 30
        Me.Label22.Text = "曲號為唯讀, 無法修改"
        Me.Label22.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label22.UseMnemonic = False
        '
        'btnBrower
        '
        Me.btnBrower.Location = New System.Drawing.Point(282, 323)
        Me.btnBrower.Name = "btnBrower"
        Me.btnBrower.Size = New System.Drawing.Size(96, 27)
        Me.btnBrower.TabIndex = 29
        Me.btnBrower.Text = "檔案搜尋..."
        Me.btnBrower.UseVisualStyleBackColor = True
        '
        'labCheckFile
        '
        Me.labCheckFile.Font = New System.Drawing.Font("Microsoft JhengHei UI", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.labCheckFile.ForeColor = System.Drawing.Color.Red
        Me.labCheckFile.Location = New System.Drawing.Point(41, 327)
        Me.labCheckFile.Name = "labCheckFile"
        Me.labCheckFile.Size = New System.Drawing.Size(235, 19)
        Me.labCheckFile.TabIndex = 28
        Me.labCheckFile.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.labCheckFile.UseMnemonic = False
        '
        'Label19
        '
        Me.Label19.Font = New System.Drawing.Font("Microsoft JhengHei UI", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.Label19.ForeColor = System.Drawing.Color.Firebrick
        Me.Label19.Location = New System.Drawing.Point(182, 164)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(198, 19)
        Me.Label19.TabIndex = 27
        Me.Label19.Text = "多音軌歌曲設定立體聲即可"
        Me.Label19.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label19.UseMnemonic = False
        '
        'cmbChannel
        '
        Me.cmbChannel.FormattingEnabled = True
        Me.cmbChannel.Items.AddRange(New Object() {"左伴右唱", "右伴左唱", "立體聲"})
        Me.cmbChannel.Location = New System.Drawing.Point(81, 158)
        Me.cmbChannel.Name = "cmbChannel"
        Me.cmbChannel.Size = New System.Drawing.Size(95, 27)
        Me.cmbChannel.TabIndex = 25
        '
        'Label18
        '
        Me.Label18.Location = New System.Drawing.Point(6, 161)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(69, 19)
        Me.Label18.TabIndex = 26
        Me.Label18.Text = "伴唱音軌"
        Me.Label18.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'btnWordCalc
        '
        Me.btnWordCalc.Location = New System.Drawing.Point(165, 125)
        Me.btnWordCalc.Name = "btnWordCalc"
        Me.btnWordCalc.Size = New System.Drawing.Size(65, 27)
        Me.btnWordCalc.TabIndex = 24
        Me.btnWordCalc.Text = "計算"
        Me.btnWordCalc.UseVisualStyleBackColor = True
        '
        'txtWord
        '
        Me.txtWord.Location = New System.Drawing.Point(81, 125)
        Me.txtWord.Name = "txtWord"
        Me.txtWord.Size = New System.Drawing.Size(78, 27)
        Me.txtWord.TabIndex = 23
        '
        'Label17
        '
        Me.Label17.Location = New System.Drawing.Point(6, 128)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(69, 19)
        Me.Label17.TabIndex = 22
        Me.Label17.Text = "字部"
        Me.Label17.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cmbSex
        '
        Me.cmbSex.FormattingEnabled = True
        Me.cmbSex.Items.AddRange(New Object() {"女性", "男性", "團體"})
        Me.cmbSex.Location = New System.Drawing.Point(80, 224)
        Me.cmbSex.Name = "cmbSex"
        Me.cmbSex.Size = New System.Drawing.Size(78, 27)
        Me.cmbSex.TabIndex = 20
        '
        'Label15
        '
        Me.Label15.Location = New System.Drawing.Point(5, 227)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(69, 19)
        Me.Label15.TabIndex = 21
        Me.Label15.Text = "性別"
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label14
        '
        Me.Label14.Font = New System.Drawing.Font("Microsoft JhengHei UI", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.Label14.ForeColor = System.Drawing.Color.Firebrick
        Me.Label14.Location = New System.Drawing.Point(218, 221)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(142, 19)
        Me.Label14.TabIndex = 19
        Me.Label14.Text = "2人以上請用&分格"
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label14.UseMnemonic = False
        '
        'txtFilename
        '
        Me.txtFilename.Location = New System.Drawing.Point(80, 290)
        Me.txtFilename.Name = "txtFilename"
        Me.txtFilename.ReadOnly = True
        Me.txtFilename.Size = New System.Drawing.Size(298, 27)
        Me.txtFilename.TabIndex = 18
        '
        'txtPath
        '
        Me.txtPath.Location = New System.Drawing.Point(80, 257)
        Me.txtPath.Name = "txtPath"
        Me.txtPath.ReadOnly = True
        Me.txtPath.Size = New System.Drawing.Size(298, 27)
        Me.txtPath.TabIndex = 18
        '
        'Label21
        '
        Me.Label21.Location = New System.Drawing.Point(5, 293)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(69, 19)
        Me.Label21.TabIndex = 15
        Me.Label21.Text = "檔名"
        Me.Label21.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtTitle
        '
        Me.txtTitle.Location = New System.Drawing.Point(81, 92)
        Me.txtTitle.Name = "txtTitle"
        Me.txtTitle.Size = New System.Drawing.Size(279, 27)
        Me.txtTitle.TabIndex = 18
        '
        'Label20
        '
        Me.Label20.Location = New System.Drawing.Point(5, 260)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(69, 19)
        Me.Label20.TabIndex = 15
        Me.Label20.Text = "路徑"
        Me.Label20.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'btnDelete
        '
        Me.btnDelete.Enabled = False
        Me.btnDelete.Location = New System.Drawing.Point(9, 369)
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.Size = New System.Drawing.Size(87, 36)
        Me.btnDelete.TabIndex = 1
        Me.btnDelete.Text = "刪除"
        Me.btnDelete.UseVisualStyleBackColor = True
        '
        'btnSave
        '
        Me.btnSave.Enabled = False
        Me.btnSave.Location = New System.Drawing.Point(291, 369)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(87, 36)
        Me.btnSave.TabIndex = 1
        Me.btnSave.Text = "更新"
        Me.btnSave.UseVisualStyleBackColor = True
        '
        'Label16
        '
        Me.Label16.Location = New System.Drawing.Point(6, 95)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(69, 19)
        Me.Label16.TabIndex = 15
        Me.Label16.Text = "曲名"
        Me.Label16.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtID
        '
        Me.txtID.Location = New System.Drawing.Point(82, 26)
        Me.txtID.Name = "txtID"
        Me.txtID.ReadOnly = True
        Me.txtID.Size = New System.Drawing.Size(78, 27)
        Me.txtID.TabIndex = 18
        '
        'labNewID
        '
        Me.labNewID.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.labNewID.Location = New System.Drawing.Point(291, 59)
        Me.labNewID.Name = "labNewID"
        Me.labNewID.Size = New System.Drawing.Size(69, 19)
        Me.labNewID.TabIndex = 15
        Me.labNewID.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.labNewID.Visible = False
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(7, 29)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(69, 19)
        Me.Label7.TabIndex = 15
        Me.Label7.Text = "曲號"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtSingerList
        '
        Me.txtSingerList.Location = New System.Drawing.Point(80, 191)
        Me.txtSingerList.Name = "txtSingerList"
        Me.txtSingerList.Size = New System.Drawing.Size(226, 27)
        Me.txtSingerList.TabIndex = 18
        '
        'Label13
        '
        Me.Label13.Location = New System.Drawing.Point(5, 194)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(69, 19)
        Me.Label13.TabIndex = 15
        Me.Label13.Text = "歌手"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cmbType
        '
        Me.cmbType.FormattingEnabled = True
        Me.cmbType.Items.AddRange(New Object() {"國語", "台語", "粵語", "客語", "英語", "日語"})
        Me.cmbType.Location = New System.Drawing.Point(82, 59)
        Me.cmbType.Name = "cmbType"
        Me.cmbType.Size = New System.Drawing.Size(78, 27)
        Me.cmbType.TabIndex = 10
        '
        'Label11
        '
        Me.Label11.Location = New System.Drawing.Point(7, 62)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(69, 19)
        Me.Label11.TabIndex = 11
        Me.Label11.Text = "語系"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cmbWordSQL
        '
        Me.cmbWordSQL.FormattingEnabled = True
        Me.cmbWordSQL.Items.AddRange(New Object() {"全部", "1-2字部", "3字部", "4字部", "5字部", "6字部", "7字部", "8字部", "9字部以上"})
        Me.cmbWordSQL.Location = New System.Drawing.Point(230, 403)
        Me.cmbWordSQL.Name = "cmbWordSQL"
        Me.cmbWordSQL.Size = New System.Drawing.Size(94, 27)
        Me.cmbWordSQL.TabIndex = 13
        '
        'txtSearch
        '
        Me.txtSearch.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.txtSearch.Location = New System.Drawing.Point(330, 403)
        Me.txtSearch.Name = "txtSearch"
        Me.txtSearch.Size = New System.Drawing.Size(127, 27)
        Me.txtSearch.TabIndex = 12
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(8, 406)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(69, 19)
        Me.Label8.TabIndex = 11
        Me.Label8.Text = "顯示條件"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cmbSexSQL
        '
        Me.cmbSexSQL.FormattingEnabled = True
        Me.cmbSexSQL.Items.AddRange(New Object() {"全部", "女", "男", "團體"})
        Me.cmbSexSQL.Location = New System.Drawing.Point(156, 403)
        Me.cmbSexSQL.Name = "cmbSexSQL"
        Me.cmbSexSQL.Size = New System.Drawing.Size(68, 27)
        Me.cmbSexSQL.TabIndex = 10
        '
        'cmbTypeSQL
        '
        Me.cmbTypeSQL.FormattingEnabled = True
        Me.cmbTypeSQL.Items.AddRange(New Object() {"全部", "國語", "台語", "粵語", "客語", "英語", "日語"})
        Me.cmbTypeSQL.Location = New System.Drawing.Point(83, 403)
        Me.cmbTypeSQL.Name = "cmbTypeSQL"
        Me.cmbTypeSQL.Size = New System.Drawing.Size(67, 27)
        Me.cmbTypeSQL.TabIndex = 10
        '
        'labShow
        '
        Me.labShow.Location = New System.Drawing.Point(6, 10)
        Me.labShow.Name = "labShow"
        Me.labShow.Size = New System.Drawing.Size(318, 19)
        Me.labShow.TabIndex = 7
        Me.labShow.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'dbView
        '
        Me.dbView.Location = New System.Drawing.Point(3, 34)
        Me.dbView.Name = "dbView"
        Me.dbView.Size = New System.Drawing.Size(547, 357)
        Me.dbView.TabIndex = 2
        Me.dbView.UseCompatibleStateImageBehavior = False
        '
        'btnNewSong
        '
        Me.btnNewSong.Location = New System.Drawing.Point(463, 397)
        Me.btnNewSong.Name = "btnNewSong"
        Me.btnNewSong.Size = New System.Drawing.Size(87, 36)
        Me.btnNewSong.TabIndex = 1
        Me.btnNewSong.Text = "顯示歌曲"
        Me.btnNewSong.UseVisualStyleBackColor = True
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Font = New System.Drawing.Font("Microsoft JhengHei UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.labStatus})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 554)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(960, 24)
        Me.StatusStrip1.SizingGrip = False
        Me.StatusStrip1.TabIndex = 1
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'labStatus
        '
        Me.labStatus.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.labStatus.Name = "labStatus"
        Me.labStatus.Size = New System.Drawing.Size(53, 19)
        Me.labStatus.Text = "Ready"
        '
        'fileDialog
        '
        Me.fileDialog.FileName = "OpenFileDialog1"
        '
        'Form1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(960, 578)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Controls.Add(Me.TabControl1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "Form1"
        Me.Text = "JetKTV 2025 設定"
        Me.TabControl1.ResumeLayout(False)
        Me.tabConfig.ResumeLayout(False)
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox6.PerformLayout()
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.tabSound.ResumeLayout(False)
        Me.tabSound.PerformLayout()
        Me.tabSongEdit.ResumeLayout(False)
        Me.tabSongEdit.PerformLayout()
        Me.groupSongAdd.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents TabControl1 As TabControl
    Friend WithEvents tabConfig As TabPage
    Friend WithEvents tabSongEdit As TabPage
    Friend WithEvents StatusStrip1 As StatusStrip
    Friend WithEvents labStatus As ToolStripStatusLabel
    Friend WithEvents GroupBox1 As GroupBox
    Friend WithEvents chkMixMode As CheckBox
    Friend WithEvents chkFixSinger As CheckBox
    Friend WithEvents chkTopMost As CheckBox
    Friend WithEvents Label2 As Label
    Friend WithEvents cmbPlayScreen As ComboBox
    Friend WithEvents Label3 As Label
    Friend WithEvents Label1 As Label
    Friend WithEvents cmbMainScreen As ComboBox
    Friend WithEvents Label4 As Label
    Friend WithEvents cmbMixRatio As ComboBox
    Friend WithEvents Label5 As Label
    Friend WithEvents btnSongDBFolder As Button
    Friend WithEvents txtSongDB As TextBox
    Friend WithEvents Label6 As Label
    Friend WithEvents folder As FolderBrowserDialog
    Friend WithEvents btnNewSong As Button
    Friend WithEvents dbView As ListView
    Friend WithEvents labShow As Label
    Friend WithEvents txtSearch As TextBox
    Friend WithEvents Label8 As Label
    Friend WithEvents cmbSexSQL As ComboBox
    Friend WithEvents cmbTypeSQL As ComboBox
    Friend WithEvents cmbWordSQL As ComboBox
    Friend WithEvents GroupBox2 As GroupBox
    Friend WithEvents labCheckSongDB As Label
    Friend WithEvents Label10 As Label
    Friend WithEvents Label9 As Label
    Friend WithEvents cmbTop As ComboBox
    Friend WithEvents txtWord As TextBox
    Friend WithEvents Label17 As Label
    Friend WithEvents cmbSex As ComboBox
    Friend WithEvents Label15 As Label
    Friend WithEvents Label14 As Label
    Friend WithEvents txtTitle As TextBox
    Friend WithEvents Label16 As Label
    Friend WithEvents txtSingerList As TextBox
    Friend WithEvents Label13 As Label
    Friend WithEvents cmbType As ComboBox
    Friend WithEvents Label11 As Label
    Friend WithEvents Label19 As Label
    Friend WithEvents cmbChannel As ComboBox
    Friend WithEvents Label18 As Label
    Friend WithEvents btnWordCalc As Button
    Friend WithEvents txtID As TextBox
    Friend WithEvents Label7 As Label
    Friend WithEvents labCheckFile As Label
    Friend WithEvents btnSave As Button
    Friend WithEvents btnBrower As Button
    Friend WithEvents txtFilename As TextBox
    Friend WithEvents txtPath As TextBox
    Friend WithEvents Label21 As Label
    Friend WithEvents Label20 As Label
    Friend WithEvents fileDialog As OpenFileDialog
    Friend WithEvents Label22 As Label
    Friend WithEvents Label12 As Label
    Friend WithEvents cmbDriveList As ComboBox
    Friend WithEvents btnSameFolder As Button
    Friend WithEvents GroupBox3 As GroupBox
    Friend WithEvents Label23 As Label
    Friend WithEvents cmbRecordType As ComboBox
    Friend WithEvents chkRecordRestart As CheckBox
    Friend WithEvents txtRecordPath As TextBox
    Friend WithEvents Label24 As Label
    Friend WithEvents Label26 As Label
    Friend WithEvents cmbZoomMode As ComboBox
    Friend WithEvents GroupBox5 As GroupBox
    Friend WithEvents GroupBox4 As GroupBox
    Friend WithEvents GroupBox6 As GroupBox
    Friend WithEvents tabSound As TabPage
    Friend WithEvents txtZoomRatio As TextBox
    Friend WithEvents Label27 As Label
    Friend WithEvents Label30 As Label
    Friend WithEvents Label29 As Label
    Friend WithEvents txtZoomAdjValue As TextBox
    Friend WithEvents Label28 As Label
    Friend WithEvents Label25 As Label
    Friend WithEvents Label32 As Label
    Friend WithEvents Label31 As Label
    Friend WithEvents cmbSoundVolume As ComboBox
    Friend WithEvents cmbVideoRander As ComboBox
    Friend WithEvents btnUpdate As Button
    Friend WithEvents Label33 As Label
    Friend WithEvents cmbLogo As ComboBox
    Friend WithEvents btnRecordFolder As Button
    Friend WithEvents Label34 As Label
    Friend WithEvents chkDeInterlace As CheckBox
    Friend WithEvents Label35 As Label
    Friend WithEvents chkRemoter As CheckBox
    Friend WithEvents Label36 As Label
    Friend WithEvents Label37 As Label
    Friend WithEvents groupSongAdd As GroupBox
    Friend WithEvents dragArea As Label
    Friend WithEvents cmbB1 As ComboBox
    Friend WithEvents cmbB4 As ComboBox
    Friend WithEvents cmbB3 As ComboBox
    Friend WithEvents cmbB2 As ComboBox
    Friend WithEvents Label40 As Label
    Friend WithEvents Label38 As Label
    Friend WithEvents Label41 As Label
    Friend WithEvents Label42 As Label
    Friend WithEvents cmbDefaultChannel As ComboBox
    Friend WithEvents btnDelete As Button
    Friend WithEvents btnAddtoDB As Button
    Friend WithEvents labNewID As Label
End Class
