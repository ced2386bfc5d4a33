Imports MovieSticker2

''' <summary>
''' Drives the main form through playback scenarios. Each test writes list or playlist files and
''' changes settings before Run, so the form starts with them, and may pass a list path as Run's
''' last argument. The tests then click menu items or set the player URL, and wait for the player's
''' URL, the title, the play states or the on-screen message to change. Timers sample the message
''' while the form keeps running.
''' </summary>
Public Class PlaybackTests
    Inherits PlayerTest

    'ジョブ13: リスト選択で選んだリストファイルを先頭から再生する
    <Fact>
    Public Sub SelectListPlaysChosenListFromFirstItem()
        ' The list holds B before A, so playing from its first item means B, whose title falls
        ' back to its file name.
        Dim List As String = WriteList("s.MvSt2Lst", MovieB, MovieA)
        Run(Sub(f)
                AnswerFile(List)
                f.mniSelList.PerformClick()
                Assert.Equal(frmMain.ListType.XMLFile, f.PlayMode)
                Assert.Equal(MovieB, f.wmpMain.URL)
                WaitUntil(Function() Title(f) = "b.mp4")
            End Sub)
    End Sub

    'ジョブ14: インポートはプレイヤーの wpl の再生リストだけを並べ、選んだリストを再生し、次へはその項目をたどる
    <Fact>
    Public Sub ImportListsWplPlaylistsAndPlaysChosenOne()
        Dim Wpl As String = WriteWpl(MovieA, MovieB)
        ' An m3u playlist is written next to the wpl one so that the import list can be shown to
        ' leave it out.
        Dim M3u As String = WritePlaylist("m3u", "#EXTM3U" & vbLf & MovieA & vbLf)
        Run(Sub(f)
                OnDialog(Sub(d)
                             Dim i As frmImport = DirectCast(d, frmImport)
                             Assert.DoesNotContain(M3u, i.lsbPlayLists.Items.Cast(Of String)())
                             i.lsbPlayLists.SelectedItem = Wpl
                             i.btnOK.PerformClick()
                         End Sub, Function(d) DirectCast(d, frmImport).lsbPlayLists.Items.Contains(Wpl))
                f.mniImport.PerformClick()
                Assert.Equal(frmMain.ListType.WMPPlayList, f.PlayMode)
                Assert.Equal(MovieA, f.wmpMain.URL)
                ' Next must follow the imported playlist's order, from A to B.
                f.mniNext.PerformClick()
                Assert.Equal(MovieB, f.wmpMain.URL)
            End Sub)
    End Sub

    'ジョブ15: 次へ・前へはリストの両端で折り返し、一時停止と再開、先頭へ戻る
    <Fact>
    Public Sub PlayMenuMovesWrapsPausesAndRewinds()
        Run(Sub(f)
                Dim Urls As New List(Of String)()
                ' Starting on A in a two-item list, Next gives B, Next wraps to A, Prev wraps back
                ' to B and Prev gives A.
                For Each Item In {f.mniNext, f.mniNext, f.mniPrev, f.mniPrev}
                    Item.PerformClick()
                    Urls.Add(f.wmpMain.URL)
                Next
                Assert.Equal({MovieB, MovieA, MovieB, MovieA}, Urls)
                ' The recorded values are Windows Media Player play-state codes: 2 is paused and 3
                ' is playing.
                Dim Seen As List(Of Integer) = States(f)
                f.mniPause.PerformClick()
                WaitUntil(Function() Seen.Contains(2))
                Dim Paused As Double = f.wmpMain.Ctlcontrols.currentPosition
                ' While paused, the position must stay unchanged after 200 ms.
                Pump(200)
                Assert.Equal(Paused, f.wmpMain.Ctlcontrols.currentPosition)
                f.mniPause.PerformClick()
                ' Resuming counts only when the latest recorded state is playing again.
                WaitUntil(Function() Seen.Last() = 3)
                f.mniRewind.PerformClick()
                ' Rewind returns to the start, with a tenth of a second of slack.
                Assert.True(f.wmpMain.Ctlcontrols.currentPosition < 0.1)
            End Sub, WriteList("p.MvSt2Lst", MovieA, MovieB))
    End Sub

    'ジョブ17: 動画が終わると次へ進み、繰り返しなら最後の後で先頭に戻る
    <Fact>
    Public Sub EndOfMovieAdvancesAndRepeatWraps()
        Run(Sub(f)
                ' Reaching A again after B shows that the end of the last movie wrapped round to
                ' the first.
                WaitUntil(Function() f.wmpMain.URL = MovieB)
                WaitUntil(Function() f.wmpMain.URL = MovieA)
                Assert.Equal(frmMain.ListType.XMLFile, f.PlayMode)
            End Sub, WriteList("r.MvSt2Lst", MovieA, MovieB))
    End Sub

    '繰り返しでなければ最後の動画の後で止まる
    <Fact>
    Public Sub WithoutRepeatPlaybackStopsAfterLastMovie()
        ' Repeat is turned off before Run so that the form starts without it.
        Settings.AutoRepeat = False
        Run(Sub(f)
                Dim Seen As List(Of Integer) = States(f)
                ' State 8 is media-ended. Half a second later the URL must still be A and the last
                ' state must be 1, stopped, so no new item was started.
                WaitUntil(Function() Seen.Contains(8))
                Pump(500)
                Assert.Equal(MovieA, f.wmpMain.URL)
                Assert.Equal(1, Seen.Last())
            End Sub, WriteList("n.MvSt2Lst", MovieA))
    End Sub

    'ジョブ18: 開けない動画は名前入りのメッセージを約5秒出してから次へ進む。その間に終了すると次へ進まずに終わる
    <Fact>
    Public Sub MediaErrorShowsNameForFiveSecondsThenMovesOn()
        ' The missing file comes first in the list, so the error path runs before movie A.
        Dim Missing As String = Path.Combine(Temp, "missing.mp4")
        Dim List As String = WriteList("e.MvSt2Lst", Missing, MovieA)
        Run(Sub(f)
                Dim Shown As New List(Of Date)()
                Dim Tmr As New System.Windows.Forms.Timer() With {.Interval = 100, .Enabled = True}
                ' Every 100 ms the message is sampled and a time is recorded whenever it names the
                ' missing file, so the first and last times span how long it was shown.
                AddHandler Tmr.Tick, Sub() If Message(f).Contains("「missing」") Then Shown.Add(Now)
                WaitUntil(Function() f.wmpMain.URL = MovieA)
                Tmr.Dispose()
                ' A message shown for about five seconds gives a sampled span between 4 and 6
                ' seconds.
                Assert.InRange((Shown.Last() - Shown.First()).TotalSeconds, 4, 6)
            End Sub, List)
        ' The second run quits while the error message is shown, and the URL must still be the
        ' missing file, so the form did not move on.
        Run(Sub(f)
                Dim Tmr As New System.Windows.Forms.Timer() With {.Interval = 100, .Enabled = True}
                AddHandler Tmr.Tick, Sub()
                                         If Not Message(f).Contains("「missing」") Then Exit Sub
                                         ' The timer is disposed before quitting so that the quit
                                         ' is issued only once.
                                         Tmr.Dispose()
                                         f.mniQuit.PerformClick()
                                     End Sub
                WaitUntil(Function() f.IsDisposed)
                Assert.Equal(Missing, f.wmpMain.URL)
                'この待ちの DoEvents も終了の知らせを受けてしまうので、本体と同じく出し直す
                Application.ExitThread()
            End Sub, List)
    End Sub

    'ジョブ19: 再生中の動画のタイトル (ファイルのタイトル) をタイトルバーとトレイのヒントに出す。通知がオンなら吹き出しも
    <Fact>
    Public Sub NowPlayingShowsFileTitle()
        ' Balloon notices are turned on so that path runs while the title is checked.
        Settings.ShowBalloon = True
        Run(Sub(f)
                WaitUntil(Function() Title(f) = "Clip A")
                ' The tray hint is the title, a line break and the suffix.
                Assert.Equal("Clip A" & vbCrLf & " -- MovieSticker2", f.ntfMain.Text)
            End Sub, WriteList("t.MvSt2Lst", MovieA))
    End Sub

    'タイトルのないファイルはファイル名を出す。トレイのヒントは63文字まで。ないフォルダやファイルでは空
    <Fact>
    Public Sub NowPlayingFallsBackToFileName()
        ' A 54-character file name makes the hint longer than its 63-character limit.
        Dim LongName As String = Path.Combine(Temp, New String("x"c, 50) & ".mp4")
        File.Copy(MovieB, LongName)
        Run(Sub(f)
                WaitUntil(Function() Title(f) = "b.mp4")
                Assert.Equal("b.mp4" & vbCrLf & " -- MovieSticker2", f.ntfMain.Text)
                ' Each pass first shows the long name, so that waiting for an empty title proves a
                ' change: once for a missing folder and once for a missing file.
                For Each Missing In {Path.Combine(Temp, "gone", "c.mp4"), Path.Combine(Temp, "c.mp4")}
                    f.wmpMain.URL = LongName
                    WaitUntil(Function() Title(f) = Path.GetFileName(LongName))
                    ' 44 x characters, the two-character line break and the 17-character suffix
                    ' add up to 63.
                    Assert.Equal(New String("x"c, 44) & vbCrLf & " -- MovieSticker2", f.ntfMain.Text)
                    f.wmpMain.URL = Missing
                    WaitUntil(Function() Title(f) = "")
                Next
            End Sub, WriteList("t.MvSt2Lst", MovieB))
    End Sub

End Class
