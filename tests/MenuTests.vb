Imports MovieSticker2

Public Class MenuTests
    Inherits PlayerTest

    'ジョブ9: オプションを保存し、繰り返しをプレイヤーの再生リストのループに反映する
    <Fact>
    Public Sub OptionsAreSavedAndRepeatSetsPlayerLoop()
        ' Auto-starts a one-movie player playlist, so the movie plays and ends during the test.
        Settings.AutoStart = True
        Settings.ListType = 2
        Settings.ListPath = WriteWpl(MovieA)
        Run(Sub(f)
                ' The handler is attached at the start of Shown, before the player's first events
                ' are delivered.
                Dim Seen As List(Of Integer) = States(f)
                OnDialog(Sub(d)
                             Dim o As frmOption = DirectCast(d, frmOption)
                             o.rdoResumeList.Checked = True
                             o.chkRepeat.Checked = False
                             o.chkShowBalloon.Checked = True
                             o.nudTimeOut.Value = 15
                             o.btnOK.PerformClick()
                         End Sub)
                ' Blocks until the options dialog closes, so the settings are saved by the time
                ' the asserts run.
                f.mniOption.PerformClick()
                Assert.True(Settings.ResumeList)
                Assert.False(Settings.ResumeItem)
                Assert.False(Settings.AutoRepeat)
                Assert.True(Settings.ShowBalloon)
                Assert.Equal(15, Settings.BalloonTimeOut)
                ' Trace with repeat off: at the end the stub raises MediaEnded (8). Index 0 is the
                ' last of one item and loop is off, so Stopped (1) follows. Pump(300) lets any
                ' later state arrive; with loop still on, the run would end with Ready (10) and
                ' Playing (3).
                WaitUntil(Function() Seen.Contains(8))
                Pump(300)
                Assert.Equal(1, Seen.Last())
            End Sub)
    End Sub

    '再開方法は自動再生のときだけ選べ (未選択なら続きから)、秒数は通知のときだけ選べる。自動再生を外すと再開方法は消える
    <Fact>
    Public Sub OptionControlsFollowTheirCheckBoxes()
        ' With ResumeItem saved, the dialog shows it checked but disabled, and the seconds box
        ' disabled.
        Settings.ResumeItem = True
        Run(Sub(f)
                OnDialog(Sub(d)
                             Dim o As frmOption = DirectCast(d, frmOption)
                             ' Waits until the saved choice appears in the dialog before checking
                             ' it.
                             WaitUntil(Function() o.rdoResumeItem.Checked)
                             Assert.False(o.rdoResumeItem.Enabled)
                             Assert.False(o.nudTimeOut.Enabled)
                             ' With no resume choice, turning AutoStart on selects resume-item
                             ' again, the default.
                             o.rdoResumeItem.Checked = False
                             o.chkAutoStart.Checked = True
                             Assert.True(o.rdoResumeList.Enabled)
                             Assert.True(o.rdoResumeItem.Checked)
                             o.chkShowBalloon.Checked = True
                             Assert.True(o.nudTimeOut.Enabled)
                             ' Turning AutoStart off before OK clears the resume choice, so
                             ' ResumeItem is saved as false.
                             o.chkAutoStart.Checked = False
                             o.btnOK.PerformClick()
                         End Sub)
                f.mniOption.PerformClick()
                Assert.False(Settings.ResumeItem)
            End Sub)
    End Sub

    'ジョブ16: 音量ダイアログは保存した音量で開き、OK で設定とプレイヤーに入れ、キャンセルでは変えない
    <Fact>
    Public Sub VolumeDialogSetsAndRemembersVolume()
        Settings.Volume = 30
        Run(Sub(f)
                ' The saved volume reaches the player at startup.
                Assert.Equal(30, f.wmpMain.settings.volume)
                OnDialog(Sub(d)
                             Dim v As frmVolume = DirectCast(d, frmVolume)
                             ' Waits for the dialog to load the saved volume before moving the
                             ' slider.
                             WaitUntil(Function() v.trbVolume.Value = 30)
                             v.trbVolume.Value = 80
                             v.btnOK.PerformClick()
                         End Sub)
                f.mniVolume.PerformClick()
                Assert.Equal(80, Settings.Volume)
                Assert.Equal(80, f.wmpMain.settings.volume)
                OnDialog(Sub(d)
                             Dim v As frmVolume = DirectCast(d, frmVolume)
                             WaitUntil(Function() v.trbVolume.Value = 80)
                             v.trbVolume.Value = 10
                             ' Cancel leaves both the setting and the player at 80.
                             v.btnCancel.PerformClick()
                         End Sub)
                f.mniVolume.PerformClick()
                Assert.Equal(80, Settings.Volume)
                Assert.Equal(80, f.wmpMain.settings.volume)
            End Sub)
    End Sub

    'ジョブ20: ヘルプは exe の隣にあるヘルプファイルのパスを、Web は作者の URL をデスクトップの opener (xdg-open) に渡す
    <Fact>
    Public Sub HelpAndWebGoToTheDesktopOpener()
        Dim Bin As String = Path.Combine(Temp, "bin")
        Dim Log As String = Path.Combine(Temp, "opened.txt")
        Directory.CreateDirectory(Bin)
        ' A fake xdg-open that appends its first argument to Log; placed first on PATH, it stands
        ' in for the desktop opener.
        File.WriteAllText(Path.Combine(Bin, "xdg-open"), "#!/bin/sh" & vbLf & "echo ""$1"" >> '" & Log & "'" & vbLf)
        ' Marks the script executable and waits, so it is ready before the run starts.
        Process.Start("chmod", "+x " & Path.Combine(Bin, "xdg-open")).WaitForExit()
        Dim OldPath As String = Environment.GetEnvironmentVariable("PATH")
        Environment.SetEnvironmentVariable("PATH", Bin & ":" & OldPath)
        Try
            Run(Sub(f)
                    f.mniHelp.PerformClick()
                    f.mniWeb.PerformClick()
                    ' Two lines mean both menu entries reached the opener; the opener runs as a
                    ' separate process, so its output is polled.
                    WaitUntil(Function() File.Exists(Log) AndAlso File.ReadAllLines(Log).Length = 2)
                End Sub)
        Finally
            ' PATH is restored in Finally, even if the run fails.
            Environment.SetEnvironmentVariable("PATH", OldPath)
        End Try
        Dim Opened As String() = File.ReadAllLines(Log)
        'テストでは StartupPath はテストホストのフォルダなので、同じ名前のファイルが exe の隣にあることを見る
        Assert.Contains(Path.Combine(Application.StartupPath, "MovieSticker2.chm"), Opened)
        Assert.True(File.Exists(Path.Combine(Path.GetDirectoryName(GetType(frmMain).Assembly.Location), "MovieSticker2.chm")))
        ' Checked with Contains rather than by order, since the two processes may finish in either
        ' order.
        Assert.Contains("http://www.author.example", Opened)
    End Sub

    'ジョブ21: バージョン情報は起動したプログラムの名前とバージョンを出し、OK で閉じる
    <Fact>
    Public Sub VersionDialogShowsProgramNameAndVersion()
        Run(Sub(f)
                OnDialog(Sub(d)
                             Dim v As frmVer = DirectCast(d, frmVer)
                             ' The labels are filled when the dialog is shown, so wait for the
                             ' name first.
                             WaitUntil(Function() v.lblName.Text <> String.Empty)
                             Assert.Equal("MovieSticker2", v.lblName.Text)
                             Assert.Contains(GetType(frmMain).Assembly.GetName().Version.ToString(), v.lblVersion.Text)
                             v.btnOK.PerformClick()
                         End Sub)
                f.mniVer.PerformClick()
                Assert.False(Forms.frmVer.Visible)
            End Sub)
    End Sub

    'ジョブ22: 終了で大きさ・位置・リストの種類・パス・番号を保存し、次の起動で戻る
    <Fact>
    Public Sub QuitSavesWindowAndListWhichNextStartRestores()
        ' The list file is passed as the program's argument, so the run starts on it.
        Dim List As String = WriteList("q.MvSt2Lst", MovieA, MovieB)
        Run(Sub(f)
                f.Bounds = New Rectangle(60, 70, 500, 320)
                ' Next moves to the second movie, index 1, which Quit then saves.
                f.mniNext.PerformClick()
                f.mniQuit.PerformClick()
                Assert.True(f.IsDisposed)
            End Sub, List)
        ' Reload reads the saved values back, on the UI thread like all other settings access.
        OnUI(Sub() Settings.Reload())
        Assert.Equal(New Size(500, 320), Settings.Size)
        Assert.Equal(New Point(60, 70), Settings.Location)
        ' List type 1 means a list file, as opposed to the player playlist type 2.
        Assert.Equal(1, Settings.ListType)
        Assert.Equal(List, Settings.ListPath)
        Assert.Equal(1, Settings.MvIndex)
        ' With AutoStart and ResumeItem set, the second run resumes at the saved index 1, MovieB,
        ' in the saved bounds.
        Settings.AutoStart = True
        Settings.ResumeItem = True
        Run(Sub(f)
                Assert.Equal(New Rectangle(60, 70, 500, 320), f.Bounds)
                Assert.Equal(MovieB, f.wmpMain.URL)
            End Sub)
    End Sub

End Class
