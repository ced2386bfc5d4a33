<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmListEdit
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmListEdit))
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.btnNew = New System.Windows.Forms.ToolStripButton()
        Me.btnOpen = New System.Windows.Forms.ToolStripButton()
        Me.btnSave = New System.Windows.Forms.ToolStripButton()
        Me.btnImport = New System.Windows.Forms.ToolStripButton()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lsbMovies = New System.Windows.Forms.ListBox()
        Me.btnAddFile = New System.Windows.Forms.Button()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.btnAddFolder = New System.Windows.Forms.Button()
        Me.btnClearList = New System.Windows.Forms.Button()
        Me.btnDeleteItem = New System.Windows.Forms.Button()
        Me.btnOrderUp = New System.Windows.Forms.Button()
        Me.btnOrderDown = New System.Windows.Forms.Button()
        Me.cmsFolder = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mniIncludeSub = New System.Windows.Forms.ToolStripMenuItem()
        Me.mniNotIncludeSub = New System.Windows.Forms.ToolStripMenuItem()
        Me.FlowLayoutPanel1 = New System.Windows.Forms.FlowLayoutPanel()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.ofdList = New System.Windows.Forms.OpenFileDialog()
        Me.sfdList = New System.Windows.Forms.SaveFileDialog()
        Me.fbdAdd = New System.Windows.Forms.FolderBrowserDialog()
        Me.ofdMovie = New System.Windows.Forms.OpenFileDialog()
        Me.ToolStrip1.SuspendLayout()
        Me.cmsFolder.SuspendLayout()
        Me.FlowLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnNew, Me.btnOpen, Me.btnSave, Me.btnImport})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(396, 25)
        Me.ToolStrip1.TabIndex = 0
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'btnNew
        '
        Me.btnNew.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnNew.Image = CType(resources.GetObject("btnNew.Image"), System.Drawing.Image)
        Me.btnNew.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnNew.Name = "btnNew"
        Me.btnNew.Size = New System.Drawing.Size(23, 22)
        Me.btnNew.Text = "新規リスト"
        '
        'btnOpen
        '
        Me.btnOpen.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnOpen.Image = CType(resources.GetObject("btnOpen.Image"), System.Drawing.Image)
        Me.btnOpen.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnOpen.Name = "btnOpen"
        Me.btnOpen.Size = New System.Drawing.Size(23, 22)
        Me.btnOpen.Text = "開く"
        '
        'btnSave
        '
        Me.btnSave.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnSave.Image = CType(resources.GetObject("btnSave.Image"), System.Drawing.Image)
        Me.btnSave.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(23, 22)
        Me.btnSave.Text = "保存"
        '
        'btnImport
        '
        Me.btnImport.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnImport.Image = CType(resources.GetObject("btnImport.Image"), System.Drawing.Image)
        Me.btnImport.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnImport.Name = "btnImport"
        Me.btnImport.Size = New System.Drawing.Size(23, 22)
        Me.btnImport.Text = "再生中の再生リストから作成する"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(13, 29)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(80, 18)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "動画リスト："
        '
        'lsbMovies
        '
        Me.lsbMovies.AllowDrop = True
        Me.lsbMovies.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lsbMovies.DisplayMember = "Value"
        Me.lsbMovies.FormattingEnabled = True
        Me.lsbMovies.HorizontalScrollbar = True
        Me.lsbMovies.ItemHeight = 18
        Me.lsbMovies.Location = New System.Drawing.Point(12, 50)
        Me.lsbMovies.Name = "lsbMovies"
        Me.lsbMovies.Size = New System.Drawing.Size(372, 202)
        Me.lsbMovies.TabIndex = 2
        Me.lsbMovies.ValueMember = "Key"
        '
        'btnAddFile
        '
        Me.btnAddFile.Image = CType(resources.GetObject("btnAddFile.Image"), System.Drawing.Image)
        Me.btnAddFile.Location = New System.Drawing.Point(3, 3)
        Me.btnAddFile.Name = "btnAddFile"
        Me.btnAddFile.Size = New System.Drawing.Size(51, 33)
        Me.btnAddFile.TabIndex = 3
        Me.ToolTip1.SetToolTip(Me.btnAddFile, "ファイル追加")
        Me.btnAddFile.UseVisualStyleBackColor = True
        '
        'btnAddFolder
        '
        Me.btnAddFolder.Image = CType(resources.GetObject("btnAddFolder.Image"), System.Drawing.Image)
        Me.btnAddFolder.Location = New System.Drawing.Point(60, 3)
        Me.btnAddFolder.Name = "btnAddFolder"
        Me.btnAddFolder.Size = New System.Drawing.Size(51, 33)
        Me.btnAddFolder.TabIndex = 4
        Me.ToolTip1.SetToolTip(Me.btnAddFolder, "フォルダ追加")
        Me.btnAddFolder.UseVisualStyleBackColor = True
        '
        'btnClearList
        '
        Me.btnClearList.Image = CType(resources.GetObject("btnClearList.Image"), System.Drawing.Image)
        Me.btnClearList.Location = New System.Drawing.Point(117, 3)
        Me.btnClearList.Name = "btnClearList"
        Me.btnClearList.Size = New System.Drawing.Size(51, 33)
        Me.btnClearList.TabIndex = 5
        Me.ToolTip1.SetToolTip(Me.btnClearList, "リストのクリア")
        Me.btnClearList.UseVisualStyleBackColor = True
        '
        'btnDeleteItem
        '
        Me.btnDeleteItem.Enabled = False
        Me.btnDeleteItem.Image = CType(resources.GetObject("btnDeleteItem.Image"), System.Drawing.Image)
        Me.btnDeleteItem.Location = New System.Drawing.Point(174, 3)
        Me.btnDeleteItem.Name = "btnDeleteItem"
        Me.btnDeleteItem.Size = New System.Drawing.Size(51, 33)
        Me.btnDeleteItem.TabIndex = 6
        Me.ToolTip1.SetToolTip(Me.btnDeleteItem, "1件削除")
        Me.btnDeleteItem.UseVisualStyleBackColor = True
        '
        'btnOrderUp
        '
        Me.btnOrderUp.Enabled = False
        Me.btnOrderUp.Image = CType(resources.GetObject("btnOrderUp.Image"), System.Drawing.Image)
        Me.btnOrderUp.Location = New System.Drawing.Point(231, 3)
        Me.btnOrderUp.Name = "btnOrderUp"
        Me.btnOrderUp.Size = New System.Drawing.Size(51, 33)
        Me.btnOrderUp.TabIndex = 7
        Me.ToolTip1.SetToolTip(Me.btnOrderUp, "1つ上に移動")
        Me.btnOrderUp.UseVisualStyleBackColor = True
        '
        'btnOrderDown
        '
        Me.btnOrderDown.Enabled = False
        Me.btnOrderDown.Image = CType(resources.GetObject("btnOrderDown.Image"), System.Drawing.Image)
        Me.btnOrderDown.Location = New System.Drawing.Point(288, 3)
        Me.btnOrderDown.Name = "btnOrderDown"
        Me.btnOrderDown.Size = New System.Drawing.Size(51, 33)
        Me.btnOrderDown.TabIndex = 8
        Me.ToolTip1.SetToolTip(Me.btnOrderDown, "1つ下に移動")
        Me.btnOrderDown.UseVisualStyleBackColor = True
        '
        'cmsFolder
        '
        Me.cmsFolder.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mniIncludeSub, Me.mniNotIncludeSub})
        Me.cmsFolder.Name = "cmsFolder"
        Me.cmsFolder.Size = New System.Drawing.Size(233, 48)
        '
        'mniIncludeSub
        '
        Me.mniIncludeSub.Name = "mniIncludeSub"
        Me.mniIncludeSub.Size = New System.Drawing.Size(232, 22)
        Me.mniIncludeSub.Text = "サブフォルダ以下も含む"
        '
        'mniNotIncludeSub
        '
        Me.mniNotIncludeSub.Name = "mniNotIncludeSub"
        Me.mniNotIncludeSub.Size = New System.Drawing.Size(232, 22)
        Me.mniNotIncludeSub.Text = "サブフォルダ以下は含まない"
        '
        'FlowLayoutPanel1
        '
        Me.FlowLayoutPanel1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.FlowLayoutPanel1.AutoSize = True
        Me.FlowLayoutPanel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.FlowLayoutPanel1.Controls.Add(Me.btnAddFile)
        Me.FlowLayoutPanel1.Controls.Add(Me.btnAddFolder)
        Me.FlowLayoutPanel1.Controls.Add(Me.btnClearList)
        Me.FlowLayoutPanel1.Controls.Add(Me.btnDeleteItem)
        Me.FlowLayoutPanel1.Controls.Add(Me.btnOrderUp)
        Me.FlowLayoutPanel1.Controls.Add(Me.btnOrderDown)
        Me.FlowLayoutPanel1.Location = New System.Drawing.Point(12, 258)
        Me.FlowLayoutPanel1.Name = "FlowLayoutPanel1"
        Me.FlowLayoutPanel1.Size = New System.Drawing.Size(372, 42)
        Me.FlowLayoutPanel1.TabIndex = 9
        '
        'btnClose
        '
        Me.btnClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnClose.Location = New System.Drawing.Point(282, 316)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(102, 29)
        Me.btnClose.TabIndex = 10
        Me.btnClose.Text = "閉じる"
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'ofdList
        '
        Me.ofdList.Filter = "MovieSticker2動画リストファイル|*.MvSt2Lst"
        Me.ofdList.Multiselect = True
        '
        'sfdList
        '
        Me.sfdList.DefaultExt = "MvSt2Lst"
        Me.sfdList.Filter = "MovieSticker2動画リストファイル|*.MvSt2Lst"
        '
        'fbdAdd
        '
        Me.fbdAdd.Description = "フォルダの選択"
        '
        'ofdMovie
        '
        Me.ofdMovie.Filter = "動画ファイル|*.avi;*.mpg;*.mpeg;*.mp4;*.flv;*.wmv;*.mov;*.vob|すべてのファイル|*.*"
        Me.ofdMovie.Multiselect = True
        '
        'frmListEdit
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(396, 357)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.FlowLayoutPanel1)
        Me.Controls.Add(Me.lsbMovies)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(250, 200)
        Me.Name = "frmListEdit"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "リスト編集"
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.cmsFolder.ResumeLayout(False)
        Me.FlowLayoutPanel1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents btnNew As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnOpen As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnSave As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnImport As System.Windows.Forms.ToolStripButton
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lsbMovies As System.Windows.Forms.ListBox
    Friend WithEvents btnAddFile As System.Windows.Forms.Button
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents btnAddFolder As System.Windows.Forms.Button
    Friend WithEvents cmsFolder As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mniIncludeSub As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mniNotIncludeSub As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnClearList As System.Windows.Forms.Button
    Friend WithEvents btnDeleteItem As System.Windows.Forms.Button
    Friend WithEvents btnOrderUp As System.Windows.Forms.Button
    Friend WithEvents btnOrderDown As System.Windows.Forms.Button
    Friend WithEvents FlowLayoutPanel1 As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents ofdList As System.Windows.Forms.OpenFileDialog
    Friend WithEvents sfdList As System.Windows.Forms.SaveFileDialog
    Friend WithEvents fbdAdd As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents ofdMovie As System.Windows.Forms.OpenFileDialog
End Class
