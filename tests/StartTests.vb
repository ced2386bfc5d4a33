Imports MovieSticker2

''' <summary>
''' Checks what the main form shows when it starts. Settings are written before Run, and an optional
''' list path is passed as the start argument. Each test then asserts the window's layout, or which
''' list and item the player opened and in which play mode.
''' </summary>
Public Class StartTests
    Inherits PlayerTest

    'ジョブ1: 保存された大きさ・位置・色・タイトル設定で枠なしウィンドウが開き、トレイアイコンとメニューがあり、黒いメッセージパネルが前に出る
    <Fact>
    Public Sub StartsAtSavedSizePlaceAndTitleSetting()
        ' These values must be set before Run, because the form reads them as it opens.
        Settings.Size = New Size(400, 250)
        Settings.Location = New Point(30, 40)
        Settings.ShowTitle = False
        Settings.WindowColor = Color.Red
        Run(Sub(f)
                Assert.True(f.Visible)
                Assert.Equal(FormBorderStyle.None, f.FormBorderStyle)
                Assert.Equal(New Size(400, 250), f.Size)
                Assert.Equal(New Point(30, 40), f.Location)
                Assert.True(f.spcMain.Panel1Collapsed)
                Assert.False(f.mniTitle.Checked)
                ' The frame image is painted in the window colour, so a pixel near its corner must
                ' be red.
                Assert.Equal(Color.Red.ToArgb(), CType(f.picMain.Image, Bitmap).GetPixel(1, 1).ToArgb())
                Assert.NotNull(f.ntfMain.Icon)
                Assert.Same(f.cmsMain, f.ntfMain.ContextMenuStrip)
                ' Index 0 of the panel's controls is the front of the z-order, so this puts the
                ' message picture in front.
                Assert.Same(f.picMessage, f.spcMain.Panel2.Controls(0))
            End Sub)
    End Sub

    'ジョブ2: リストファイルを1つ引数に起動すると、保存したリストより優先してその先頭から再生する
    <Fact>
    Public Sub ListArgumentPlaysFromFirstItem()
        Settings.AutoStart = True
        ' Saved list type 1 is the XML list file kind, as the play modes asserted in these tests
        ' show.
        Settings.ListType = 1
        Settings.ListPath = WriteList("saved.MvSt2Lst", MovieB)
        ' The argument's extension is lower case and must still be taken as a list file, and this
        ' list wins over the saved list that holds only B.
        Dim Arg As String = WriteList("arg.mvst2lst", MovieA, MovieB)
        Run(Sub(f)
                Assert.Equal(frmMain.ListType.XMLFile, f.PlayMode)
                Assert.Equal(MovieA, f.wmpMain.URL)
                WaitUntil(Function() Title(f) = "Clip A")
            End Sub, Arg)
    End Sub

    'ジョブ3: 自動再生は保存したリストを保存した項目から再開する
    <Fact>
    Public Sub AutoStartResumesSavedListAtSavedItem()
        Settings.AutoStart = True
        Settings.ResumeItem = True
        Settings.ListType = 1
        Settings.ListPath = WriteList("l.MvSt2Lst", MovieA, MovieB)
        ' The saved index counts from 0, so 1 resumes at B.
        Settings.MvIndex = 1
        Run(Sub(f)
                Assert.Equal(frmMain.ListType.XMLFile, f.PlayMode)
                Assert.Equal(MovieB, f.wmpMain.URL)
            End Sub)
    End Sub

    '保存した番号が短くなったリストの外なら先頭から、「先頭から再生」なら番号によらず先頭から
    <Theory>
    <InlineData(5, True)>
    <InlineData(1, False)>
    Public Sub AutoStartStartsAtHeadWhenIndexIsPastEndOrResumeIsOff(ByVal Index As Integer, ByVal ResumeItem As Boolean)
        ' In the first case, index 5 lies past the end of the two-item list. In the second, item
        ' resume is off and list resume is on. Both must start at A.
        Settings.AutoStart = True
        Settings.ResumeItem = ResumeItem
        Settings.ResumeList = Not ResumeItem
        Settings.ListType = 1
        Settings.ListPath = WriteList("l.MvSt2Lst", MovieA, MovieB)
        Settings.MvIndex = Index
        Run(Sub(f) Assert.Equal(MovieA, f.wmpMain.URL))
    End Sub

    '自動再生はプレイヤーの再生リストも保存した項目から再開する
    <Fact>
    Public Sub AutoStartResumesPlayerPlaylist()
        Settings.AutoStart = True
        Settings.ResumeItem = True
        ' Type 2 is the player's own playlist, which must be restored with both of its items.
        Settings.ListType = 2
        Settings.ListPath = WriteWpl(MovieA, MovieB)
        Settings.MvIndex = 1
        Run(Sub(f)
                Assert.Equal(frmMain.ListType.WMPPlayList, f.PlayMode)
                Assert.Equal(MovieB, f.wmpMain.URL)
                Assert.Equal(2, f.wmpMain.currentPlaylist.count)
            End Sub)
    End Sub

    '開けないリストはメッセージを出し、起動は続く
    <Fact>
    Public Sub AutoStartWithMissingListShowsMessage()
        Settings.AutoStart = True
        Settings.ListType = 1
        Settings.ListPath = Path.Combine(Temp, "none.MvSt2Lst")
        Run(Sub(f)
                ' The message says the previous playback cannot be resumed, and the mode stays
                ' None.
                Assert.StartsWith("前回の再生を再開できません", Message(f))
                Assert.Equal(frmMain.ListType.None, f.PlayMode)
            End Sub)
    End Sub

End Class
