<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmOption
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmOption))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.nudTimeOut = New System.Windows.Forms.NumericUpDown()
        Me.chkShowBalloon = New System.Windows.Forms.CheckBox()
        Me.rdoResumeList = New System.Windows.Forms.RadioButton()
        Me.rdoResumeItem = New System.Windows.Forms.RadioButton()
        Me.chkRepeat = New System.Windows.Forms.CheckBox()
        Me.chkAutoStart = New System.Windows.Forms.CheckBox()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.GroupBox1.SuspendLayout()
        CType(Me.nudTimeOut, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.nudTimeOut)
        Me.GroupBox1.Controls.Add(Me.chkShowBalloon)
        Me.GroupBox1.Controls.Add(Me.rdoResumeList)
        Me.GroupBox1.Controls.Add(Me.rdoResumeItem)
        Me.GroupBox1.Controls.Add(Me.chkRepeat)
        Me.GroupBox1.Controls.Add(Me.chkAutoStart)
        Me.GroupBox1.Location = New System.Drawing.Point(13, 13)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(303, 202)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "再生オプション："
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(90, 166)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(80, 18)
        Me.Label1.TabIndex = 9
        Me.Label1.Text = "秒間表示する"
        '
        'nudTimeOut
        '
        Me.nudTimeOut.Enabled = False
        Me.nudTimeOut.Location = New System.Drawing.Point(34, 164)
        Me.nudTimeOut.Maximum = New Decimal(New Integer() {30, 0, 0, 0})
        Me.nudTimeOut.Minimum = New Decimal(New Integer() {10, 0, 0, 0})
        Me.nudTimeOut.Name = "nudTimeOut"
        Me.nudTimeOut.Size = New System.Drawing.Size(50, 25)
        Me.nudTimeOut.TabIndex = 8
        Me.nudTimeOut.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.nudTimeOut.Value = New Decimal(New Integer() {20, 0, 0, 0})
        '
        'chkShowBalloon
        '
        Me.chkShowBalloon.AutoSize = True
        Me.chkShowBalloon.Location = New System.Drawing.Point(6, 136)
        Me.chkShowBalloon.Name = "chkShowBalloon"
        Me.chkShowBalloon.Size = New System.Drawing.Size(267, 22)
        Me.chkShowBalloon.TabIndex = 6
        Me.chkShowBalloon.Text = "新しい動画の再生を開始したときに通知する"
        Me.chkShowBalloon.UseVisualStyleBackColor = True
        '
        'rdoResumeList
        '
        Me.rdoResumeList.AutoSize = True
        Me.rdoResumeList.Enabled = False
        Me.rdoResumeList.Location = New System.Drawing.Point(34, 80)
        Me.rdoResumeList.Name = "rdoResumeList"
        Me.rdoResumeList.Size = New System.Drawing.Size(242, 22)
        Me.rdoResumeList.TabIndex = 5
        Me.rdoResumeList.Text = "前回再生したリストの先頭から再生する"
        Me.rdoResumeList.UseVisualStyleBackColor = True
        '
        'rdoResumeItem
        '
        Me.rdoResumeItem.AutoSize = True
        Me.rdoResumeItem.Enabled = False
        Me.rdoResumeItem.Location = New System.Drawing.Point(34, 52)
        Me.rdoResumeItem.Name = "rdoResumeItem"
        Me.rdoResumeItem.Size = New System.Drawing.Size(158, 22)
        Me.rdoResumeItem.TabIndex = 4
        Me.rdoResumeItem.Text = "前回の続きから再生する"
        Me.rdoResumeItem.UseVisualStyleBackColor = True
        '
        'chkRepeat
        '
        Me.chkRepeat.AutoSize = True
        Me.chkRepeat.Checked = True
        Me.chkRepeat.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkRepeat.Location = New System.Drawing.Point(6, 108)
        Me.chkRepeat.Name = "chkRepeat"
        Me.chkRepeat.Size = New System.Drawing.Size(291, 22)
        Me.chkRepeat.TabIndex = 3
        Me.chkRepeat.Text = "繰り返し再生（最後まで再生したら先頭に戻る）"
        Me.chkRepeat.UseVisualStyleBackColor = True
        '
        'chkAutoStart
        '
        Me.chkAutoStart.AutoSize = True
        Me.chkAutoStart.Location = New System.Drawing.Point(6, 24)
        Me.chkAutoStart.Name = "chkAutoStart"
        Me.chkAutoStart.Size = New System.Drawing.Size(171, 22)
        Me.chkAutoStart.TabIndex = 0
        Me.chkAutoStart.Text = "起動時に自動で再生を開始"
        Me.chkAutoStart.UseVisualStyleBackColor = True
        '
        'btnOK
        '
        Me.btnOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOK.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.btnOK.Location = New System.Drawing.Point(118, 221)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(96, 31)
        Me.btnOK.TabIndex = 1
        Me.btnOK.Text = "OK"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(220, 221)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(96, 31)
        Me.btnCancel.TabIndex = 2
        Me.btnCancel.Text = "キャンセル"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'frmOption
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(328, 257)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.GroupBox1)
        Me.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmOption"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "オプション"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.nudTimeOut, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents chkAutoStart As System.Windows.Forms.CheckBox
    Friend WithEvents chkRepeat As System.Windows.Forms.CheckBox
    Friend WithEvents rdoResumeList As System.Windows.Forms.RadioButton
    Friend WithEvents rdoResumeItem As System.Windows.Forms.RadioButton
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents chkShowBalloon As System.Windows.Forms.CheckBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents nudTimeOut As System.Windows.Forms.NumericUpDown
End Class
