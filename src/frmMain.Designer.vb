<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMain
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
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMain))
        Me.ntfMain = New System.Windows.Forms.NotifyIcon(Me.components)
        Me.cmsMain = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnhView = New System.Windows.Forms.ToolStripMenuItem()
        Me.mniTitle = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnhWndSize = New System.Windows.Forms.ToolStripMenuItem()
        Me.mni50pc = New System.Windows.Forms.ToolStripMenuItem()
        Me.mni100pc = New System.Windows.Forms.ToolStripMenuItem()
        Me.mni150pc = New System.Windows.Forms.ToolStripMenuItem()
        Me.mni200pc = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem5 = New System.Windows.Forms.ToolStripSeparator()
        Me.mni240p = New System.Windows.Forms.ToolStripMenuItem()
        Me.mni360p = New System.Windows.Forms.ToolStripMenuItem()
        Me.mni480p = New System.Windows.Forms.ToolStripMenuItem()
        Me.mni720p = New System.Windows.Forms.ToolStripMenuItem()
        Me.mni1080p = New System.Windows.Forms.ToolStripMenuItem()
        Me.mniWndColor = New System.Windows.Forms.ToolStripMenuItem()
        Me.mniTitleColor = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnhConfig = New System.Windows.Forms.ToolStripMenuItem()
        Me.mniOption = New System.Windows.Forms.ToolStripMenuItem()
        Me.mniEditList = New System.Windows.Forms.ToolStripMenuItem()
        Me.mniSelList = New System.Windows.Forms.ToolStripMenuItem()
        Me.mniImport = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnhPlay = New System.Windows.Forms.ToolStripMenuItem()
        Me.mniRewind = New System.Windows.Forms.ToolStripMenuItem()
        Me.mniPrev = New System.Windows.Forms.ToolStripMenuItem()
        Me.mniNext = New System.Windows.Forms.ToolStripMenuItem()
        Me.mniPause = New System.Windows.Forms.ToolStripMenuItem()
        Me.mniVolume = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem3 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnhHelp = New System.Windows.Forms.ToolStripMenuItem()
        Me.mniHelp = New System.Windows.Forms.ToolStripMenuItem()
        Me.mniWeb = New System.Windows.Forms.ToolStripMenuItem()
        Me.mniVer = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem4 = New System.Windows.Forms.ToolStripSeparator()
        Me.mniQuit = New System.Windows.Forms.ToolStripMenuItem()
        Me.picMain = New System.Windows.Forms.PictureBox()
        Me.spcMain = New System.Windows.Forms.SplitContainer()
        Me.lblTitle = New System.Windows.Forms.Label()
        Me.picMessage = New System.Windows.Forms.PictureBox()
        Me.wmpMain = New AxWMPLib.AxWindowsMediaPlayer()
        Me.cldMain = New System.Windows.Forms.ColorDialog()
        Me.ofdList = New System.Windows.Forms.OpenFileDialog()
        Me.tmrNext = New System.Windows.Forms.Timer(Me.components)
        Me.cmsMain.SuspendLayout()
        CType(Me.picMain, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.spcMain, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.spcMain.Panel1.SuspendLayout()
        Me.spcMain.Panel2.SuspendLayout()
        Me.spcMain.SuspendLayout()
        CType(Me.picMessage, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.wmpMain, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ntfMain
        '
        Me.ntfMain.ContextMenuStrip = Me.cmsMain
        Me.ntfMain.Icon = CType(resources.GetObject("ntfMain.Icon"), System.Drawing.Icon)
        Me.ntfMain.Text = "MovieSticker2"
        Me.ntfMain.Visible = True
        '
        'cmsMain
        '
        Me.cmsMain.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnhView, Me.ToolStripMenuItem2, Me.mnhConfig, Me.ToolStripMenuItem1, Me.mnhPlay, Me.ToolStripMenuItem3, Me.mnhHelp, Me.ToolStripMenuItem4, Me.mniQuit})
        Me.cmsMain.Name = "cmsMain"
        Me.cmsMain.Size = New System.Drawing.Size(132, 138)
        '
        'mnhView
        '
        Me.mnhView.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mniTitle, Me.mnhWndSize, Me.mniWndColor, Me.mniTitleColor})
        Me.mnhView.Name = "mnhView"
        Me.mnhView.Size = New System.Drawing.Size(131, 22)
        Me.mnhView.Text = "表示(&V)"
        '
        'mniTitle
        '
        Me.mniTitle.Checked = True
        Me.mniTitle.CheckOnClick = True
        Me.mniTitle.CheckState = System.Windows.Forms.CheckState.Checked
        Me.mniTitle.Name = "mniTitle"
        Me.mniTitle.Size = New System.Drawing.Size(202, 22)
        Me.mniTitle.Text = "タイトル(&T)"
        '
        'mnhWndSize
        '
        Me.mnhWndSize.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mni50pc, Me.mni100pc, Me.mni150pc, Me.mni200pc, Me.ToolStripMenuItem5, Me.mni240p, Me.mni360p, Me.mni480p, Me.mni720p, Me.mni1080p})
        Me.mnhWndSize.Image = CType(resources.GetObject("mnhWndSize.Image"), System.Drawing.Image)
        Me.mnhWndSize.Name = "mnhWndSize"
        Me.mnhWndSize.Size = New System.Drawing.Size(202, 22)
        Me.mnhWndSize.Text = "ウィンドウサイズ(&W)"
        '
        'mni50pc
        '
        Me.mni50pc.Name = "mni50pc"
        Me.mni50pc.Size = New System.Drawing.Size(111, 22)
        Me.mni50pc.Text = "50%"
        '
        'mni100pc
        '
        Me.mni100pc.Name = "mni100pc"
        Me.mni100pc.Size = New System.Drawing.Size(111, 22)
        Me.mni100pc.Text = "100%"
        '
        'mni150pc
        '
        Me.mni150pc.Name = "mni150pc"
        Me.mni150pc.Size = New System.Drawing.Size(111, 22)
        Me.mni150pc.Text = "150%"
        '
        'mni200pc
        '
        Me.mni200pc.Name = "mni200pc"
        Me.mni200pc.Size = New System.Drawing.Size(111, 22)
        Me.mni200pc.Text = "200%"
        '
        'ToolStripMenuItem5
        '
        Me.ToolStripMenuItem5.Name = "ToolStripMenuItem5"
        Me.ToolStripMenuItem5.Size = New System.Drawing.Size(108, 6)
        '
        'mni240p
        '
        Me.mni240p.Name = "mni240p"
        Me.mni240p.Size = New System.Drawing.Size(111, 22)
        Me.mni240p.Text = "240p"
        '
        'mni360p
        '
        Me.mni360p.Name = "mni360p"
        Me.mni360p.Size = New System.Drawing.Size(111, 22)
        Me.mni360p.Text = "360p"
        '
        'mni480p
        '
        Me.mni480p.Name = "mni480p"
        Me.mni480p.Size = New System.Drawing.Size(111, 22)
        Me.mni480p.Text = "480p"
        '
        'mni720p
        '
        Me.mni720p.Name = "mni720p"
        Me.mni720p.Size = New System.Drawing.Size(111, 22)
        Me.mni720p.Text = "720p"
        '
        'mni1080p
        '
        Me.mni1080p.Name = "mni1080p"
        Me.mni1080p.Size = New System.Drawing.Size(111, 22)
        Me.mni1080p.Text = "1080p"
        '
        'mniWndColor
        '
        Me.mniWndColor.Image = CType(resources.GetObject("mniWndColor.Image"), System.Drawing.Image)
        Me.mniWndColor.Name = "mniWndColor"
        Me.mniWndColor.Size = New System.Drawing.Size(202, 22)
        Me.mniWndColor.Text = "ウィンドウ背景色(&C)..."
        '
        'mniTitleColor
        '
        Me.mniTitleColor.Name = "mniTitleColor"
        Me.mniTitleColor.Size = New System.Drawing.Size(202, 22)
        Me.mniTitleColor.Text = "タイトル色(&T)..."
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        Me.ToolStripMenuItem2.Size = New System.Drawing.Size(128, 6)
        '
        'mnhConfig
        '
        Me.mnhConfig.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mniOption, Me.mniEditList, Me.mniSelList, Me.mniImport})
        Me.mnhConfig.Name = "mnhConfig"
        Me.mnhConfig.Size = New System.Drawing.Size(131, 22)
        Me.mnhConfig.Text = "設定(&C)"
        '
        'mniOption
        '
        Me.mniOption.Image = CType(resources.GetObject("mniOption.Image"), System.Drawing.Image)
        Me.mniOption.Name = "mniOption"
        Me.mniOption.Size = New System.Drawing.Size(167, 22)
        Me.mniOption.Text = "オプション(&O)..."
        '
        'mniEditList
        '
        Me.mniEditList.Image = CType(resources.GetObject("mniEditList.Image"), System.Drawing.Image)
        Me.mniEditList.Name = "mniEditList"
        Me.mniEditList.Size = New System.Drawing.Size(167, 22)
        Me.mniEditList.Text = "リスト編集(&E)..."
        '
        'mniSelList
        '
        Me.mniSelList.Name = "mniSelList"
        Me.mniSelList.Size = New System.Drawing.Size(167, 22)
        Me.mniSelList.Text = "リスト選択(&S)..."
        '
        'mniImport
        '
        Me.mniImport.Image = CType(resources.GetObject("mniImport.Image"), System.Drawing.Image)
        Me.mniImport.Name = "mniImport"
        Me.mniImport.Size = New System.Drawing.Size(167, 22)
        Me.mniImport.Text = "インポート(&I)..."
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(128, 6)
        '
        'mnhPlay
        '
        Me.mnhPlay.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mniRewind, Me.mniPrev, Me.mniNext, Me.mniPause, Me.mniVolume})
        Me.mnhPlay.Name = "mnhPlay"
        Me.mnhPlay.Size = New System.Drawing.Size(131, 22)
        Me.mnhPlay.Text = "再生(&P)"
        '
        'mniRewind
        '
        Me.mniRewind.Image = CType(resources.GetObject("mniRewind.Image"), System.Drawing.Image)
        Me.mniRewind.Name = "mniRewind"
        Me.mniRewind.Size = New System.Drawing.Size(155, 22)
        Me.mniRewind.Text = "動画の先頭(&H)"
        '
        'mniPrev
        '
        Me.mniPrev.Image = CType(resources.GetObject("mniPrev.Image"), System.Drawing.Image)
        Me.mniPrev.Name = "mniPrev"
        Me.mniPrev.Size = New System.Drawing.Size(155, 22)
        Me.mniPrev.Text = "前の動画"
        '
        'mniNext
        '
        Me.mniNext.Image = CType(resources.GetObject("mniNext.Image"), System.Drawing.Image)
        Me.mniNext.Name = "mniNext"
        Me.mniNext.Size = New System.Drawing.Size(155, 22)
        Me.mniNext.Text = "次の動画"
        '
        'mniPause
        '
        Me.mniPause.CheckOnClick = True
        Me.mniPause.Image = CType(resources.GetObject("mniPause.Image"), System.Drawing.Image)
        Me.mniPause.Name = "mniPause"
        Me.mniPause.Size = New System.Drawing.Size(155, 22)
        Me.mniPause.Text = "一時停止(&P)"
        '
        'mniVolume
        '
        Me.mniVolume.Image = CType(resources.GetObject("mniVolume.Image"), System.Drawing.Image)
        Me.mniVolume.Name = "mniVolume"
        Me.mniVolume.Size = New System.Drawing.Size(155, 22)
        Me.mniVolume.Text = "音量(&M)..."
        '
        'ToolStripMenuItem3
        '
        Me.ToolStripMenuItem3.Name = "ToolStripMenuItem3"
        Me.ToolStripMenuItem3.Size = New System.Drawing.Size(128, 6)
        '
        'mnhHelp
        '
        Me.mnhHelp.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mniHelp, Me.mniWeb, Me.mniVer})
        Me.mnhHelp.Name = "mnhHelp"
        Me.mnhHelp.Size = New System.Drawing.Size(131, 22)
        Me.mnhHelp.Text = "ヘルプ(&H)"
        '
        'mniHelp
        '
        Me.mniHelp.Image = CType(resources.GetObject("mniHelp.Image"), System.Drawing.Image)
        Me.mniHelp.Name = "mniHelp"
        Me.mniHelp.Size = New System.Drawing.Size(190, 22)
        Me.mniHelp.Text = "ヘルプ(&H)..."
        '
        'mniWeb
        '
        Me.mniWeb.Image = CType(resources.GetObject("mniWeb.Image"), System.Drawing.Image)
        Me.mniWeb.Name = "mniWeb"
        Me.mniWeb.Size = New System.Drawing.Size(190, 22)
        Me.mniWeb.Text = "作者Web(&W)..."
        '
        'mniVer
        '
        Me.mniVer.Image = CType(resources.GetObject("mniVer.Image"), System.Drawing.Image)
        Me.mniVer.Name = "mniVer"
        Me.mniVer.Size = New System.Drawing.Size(190, 22)
        Me.mniVer.Text = "バージョン情報(&V)..."
        '
        'ToolStripMenuItem4
        '
        Me.ToolStripMenuItem4.Name = "ToolStripMenuItem4"
        Me.ToolStripMenuItem4.Size = New System.Drawing.Size(128, 6)
        '
        'mniQuit
        '
        Me.mniQuit.Image = CType(resources.GetObject("mniQuit.Image"), System.Drawing.Image)
        Me.mniQuit.Name = "mniQuit"
        Me.mniQuit.Size = New System.Drawing.Size(131, 22)
        Me.mniQuit.Text = "終了(&Q)"
        '
        'picMain
        '
        Me.picMain.BackColor = System.Drawing.Color.Black
        Me.picMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.picMain.Location = New System.Drawing.Point(0, 0)
        Me.picMain.Margin = New System.Windows.Forms.Padding(0)
        Me.picMain.Name = "picMain"
        Me.picMain.Size = New System.Drawing.Size(490, 306)
        Me.picMain.TabIndex = 2
        Me.picMain.TabStop = False
        '
        'spcMain
        '
        Me.spcMain.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.spcMain.BackColor = System.Drawing.Color.Black
        Me.spcMain.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.spcMain.IsSplitterFixed = True
        Me.spcMain.Location = New System.Drawing.Point(5, 5)
        Me.spcMain.Margin = New System.Windows.Forms.Padding(0)
        Me.spcMain.Name = "spcMain"
        Me.spcMain.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'spcMain.Panel1
        '
        Me.spcMain.Panel1.Controls.Add(Me.lblTitle)
        Me.spcMain.Panel1MinSize = 16
        '
        'spcMain.Panel2
        '
        Me.spcMain.Panel2.BackColor = System.Drawing.Color.Black
        Me.spcMain.Panel2.Controls.Add(Me.picMessage)
        Me.spcMain.Panel2.Controls.Add(Me.wmpMain)
        Me.spcMain.Panel2MinSize = 80
        Me.spcMain.Size = New System.Drawing.Size(480, 296)
        Me.spcMain.SplitterDistance = 25
        Me.spcMain.SplitterWidth = 1
        Me.spcMain.TabIndex = 3
        Me.spcMain.TabStop = False
        '
        'lblTitle
        '
        Me.lblTitle.BackColor = System.Drawing.Color.Black
        Me.lblTitle.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblTitle.Font = New System.Drawing.Font("メイリオ", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblTitle.Location = New System.Drawing.Point(0, 0)
        Me.lblTitle.Margin = New System.Windows.Forms.Padding(0)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(480, 25)
        Me.lblTitle.TabIndex = 0
        Me.lblTitle.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'picMessage
        '
        Me.picMessage.Dock = System.Windows.Forms.DockStyle.Fill
        Me.picMessage.Location = New System.Drawing.Point(0, 0)
        Me.picMessage.Margin = New System.Windows.Forms.Padding(0)
        Me.picMessage.Name = "picMessage"
        Me.picMessage.Size = New System.Drawing.Size(480, 270)
        Me.picMessage.TabIndex = 3
        Me.picMessage.TabStop = False
        '
        'wmpMain
        '
        Me.wmpMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.wmpMain.Enabled = True
        Me.wmpMain.Location = New System.Drawing.Point(0, 0)
        Me.wmpMain.Margin = New System.Windows.Forms.Padding(0)
        Me.wmpMain.Name = "wmpMain"
        Me.wmpMain.OcxState = CType(resources.GetObject("wmpMain.OcxState"), System.Windows.Forms.AxHost.State)
        Me.wmpMain.Size = New System.Drawing.Size(480, 270)
        Me.wmpMain.TabIndex = 1
        '
        'cldMain
        '
        Me.cldMain.AnyColor = True
        '
        'ofdList
        '
        Me.ofdList.DefaultExt = "MvSt2Lst"
        Me.ofdList.Filter = "MovieSticker2動画リストファイル(*.MvSt2Lst)|*.MvSt2Lst"
        Me.ofdList.SupportMultiDottedExtensions = True
        Me.ofdList.Title = "動画リストの選択"
        '
        'tmrNext
        '
        Me.tmrNext.Interval = 10
        '
        'frmMain
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.Black
        Me.ClientSize = New System.Drawing.Size(490, 306)
        Me.ControlBox = False
        Me.Controls.Add(Me.spcMain)
        Me.Controls.Add(Me.picMain)
        Me.Font = New System.Drawing.Font("メイリオ", 7.2!)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(160, 90)
        Me.Name = "frmMain"
        Me.ShowInTaskbar = False
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.Text = "MovieSticker2"
        Me.cmsMain.ResumeLayout(False)
        CType(Me.picMain, System.ComponentModel.ISupportInitialize).EndInit()
        Me.spcMain.Panel1.ResumeLayout(False)
        Me.spcMain.Panel2.ResumeLayout(False)
        CType(Me.spcMain, System.ComponentModel.ISupportInitialize).EndInit()
        Me.spcMain.ResumeLayout(False)
        CType(Me.picMessage, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.wmpMain, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ntfMain As System.Windows.Forms.NotifyIcon
    Friend WithEvents cmsMain As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents picMain As System.Windows.Forms.PictureBox
    Friend WithEvents spcMain As System.Windows.Forms.SplitContainer
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents wmpMain As AxWMPLib.AxWindowsMediaPlayer
    Friend WithEvents picMessage As System.Windows.Forms.PictureBox
    Friend WithEvents mnhView As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mniTitle As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnhConfig As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnhPlay As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnhHelp As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mniQuit As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnhWndSize As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mni50pc As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mni100pc As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mni150pc As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mni200pc As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mni240p As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mni360p As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mni480p As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mni720p As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mni1080p As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mniEditList As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mniSelList As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mniImport As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mniHelp As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mniVer As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mniRewind As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mniPrev As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mniNext As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mniPause As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mniVolume As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cldMain As System.Windows.Forms.ColorDialog
    Friend WithEvents mniWndColor As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mniTitleColor As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mniWeb As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ofdList As System.Windows.Forms.OpenFileDialog
    Friend WithEvents mniOption As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tmrNext As System.Windows.Forms.Timer

End Class
