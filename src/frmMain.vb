' Plays videos in a frameless Windows Media Player window that is reparented under the desktop
' icon layer. Videos come from one of two sources: an XML list file read by clsXML.ReadXML into
' MvStList, or a player playlist. PlayMode, MvStList, MovieIndex and ListPath are shared by every
' playback path. In XML mode the form advances MovieIndex itself and loads each URL. In playlist
' mode the player moves through the list and CurrentItemChange copies the position back through
' GetMovieIndex. Startup runs SetWindowToBottom, InitPlayer, ApplySettings and RedrawWindow in
' that order, and Closing stores the window and list state back into My.Settings.
Imports System.IO
Imports System.Threading
Imports AxWMPLib
Imports MovieSticker2.XmlIO
Imports WMPLib

Public Class frmMain

    'C_AuthorWeb :作者ホームページURL
    Const C_AuthorWeb = "http://www.author.example"

    'Sizexxx : ウィンドウ複数サイズ用定数
    ' :最大16:9アスペクト比 4の倍数
    ' The presets are 16:9 player-area sizes, not window sizes, so 480p gives 852x480.
    Dim Size240p As New Size(426, 240)
    Dim Size360p As New Size(640, 360)
    Dim Size480p As New Size(852, 480)
    Dim Size720p As New Size(1280, 720)
    ''' <summary>
    ''' mniSizesP_Click adds the form's own overhead around the player to these presets, so the
    ''' window ends up somewhat larger than the preset.
    ''' </summary>
    Dim Size1080p As New Size(1920, 1080)

    'PlayMode : 再生リスト種類
    Friend PlayMode As ListType = ListType.None

    '再生リスト種類
    Friend Enum ListType As Integer
        ''' <summary>
        ''' None means no list has been opened in this session, and Closing then leaves the stored
        ''' ListType as it was.
        ''' </summary>
        None = 0
        XMLFile = 1
        WMPPlayList = 2
    End Enum

    '色
    Dim WndColor As Color = Color.Gray
    ''' <summary>
    ''' WndColor fills the window background and the title strip, and TitleColor is used for the
    ''' title text; ApplySettings replaces both from My.Settings.
    ''' </summary>
    Dim TitleColor As Color = Color.White

    'タイトル、リストパス
    Dim TitleStr As String = String.Empty
    ''' <summary>
    ''' In XML mode this holds a file path, but OpenWMPList stores the playlist name here, and
    ''' ApplySettings looks that name up with getByName.
    ''' </summary>
    Dim ListPath As String = String.Empty

    ''' <summary>
    ''' In XML mode this indexes MvStList. In playlist mode it is the position in currentPlaylist,
    ''' refreshed by GetMovieIndex, and it is saved as MvIndex on closing.
    ''' </summary>
    Dim MovieIndex As Integer = 0         'ムービー番号

    ''' <summary>
    ''' Stays empty until a list is loaded; UBound then returns -1.
    ''' </summary>
    Dim MvStList As String() = {}      'ムービーリスト

    'SizingWindow :ウィンドウサイジング中フラグ
    'MovingWindow :ウィンドウ移動中フラグ
    Dim SizingWindow As Boolean = False
    ''' <summary>
    ''' Both flags are set on MouseDown and cleared on MouseUp, and the MouseMove handlers only move
    ''' or resize the window while their flag is set.
    ''' </summary>
    Dim MovingWindow As Boolean = False

    'ResizeStart :ウィンドウリサイズ開始時の
    'マウスカーソルの座標
    'RsBaseSize,RsBaseLoc :ウィンドウリサイズ開始時の
    'ウィンドウサイズ,ウィンドウ位置
    Dim ResizeStart As Point
    Dim RsBaseSize As Size
    ''' <summary>
    ''' Resizing works from these starting values rather than step by step, so every move event
    ''' computes the full offset from the drag start.
    ''' </summary>
    Dim RsBaseLoc As Point

    'MoveStart :ウィンドウ移動開始時の
    'マウスカーソルの座標
    'MvBaseLoc :ウィンドウ移動開始時の
    'ウィンドウ位置
    Dim MoveStart As Point
    Dim MvBaseLoc As Point

    'MessageON : メッセージ表示中フラグ
    'MessageStr : 表示中のメッセージ
    Dim MessageON As Boolean = False
    ''' <summary>
    ''' Kept so that ShowMessage with no argument can repaint the same text after RedrawWindow has
    ''' rebuilt the panel.
    ''' </summary>
    Dim MessageStr As String = String.Empty

    ''' <summary>
    ''' With hParent zero this searches top-level windows, and hChildAfter continues the search
    ''' after a given window; vbNullString as the window name matches any title.
    ''' </summary>
    Private Declare Auto Function FindWindowEx Lib "USER32.DLL" _
    (ByVal hParent As IntPtr, _
    ByVal hChildAfter As IntPtr, _
    <Runtime.InteropServices.MarshalAs(Runtime.InteropServices.UnmanagedType.LPTStr)> ByVal lpClassName As String, _
    <Runtime.InteropServices.MarshalAs(Runtime.InteropServices.UnmanagedType.LPTStr)> ByVal lpWindowName As String) As IntPtr
    ''' <summary>
    ''' Makes the form a child of the given desktop window, so it sits in the desktop layer instead
    ''' of among normal top-level windows.
    ''' </summary>
    Private Declare Auto Function SetParent Lib "USER32.DLL" _
        (ByVal hWndChild As IntPtr, ByVal hWndNewParent As IntPtr) As IntPtr

#Region "イベント"

#Region "一般"

    '起動中イベント
    Private Sub frmMain_Shown(sender As Object, e As EventArgs) _
        Handles MyBase.Shown

        '起動後初期処理
        spcMain.SplitterDistance = 16

        '最下面動作セット
        SetWindowToBottom()

        '初期化
        InitPlayer()

        '設定の反映
        ApplySettings()

        'タイトル表示のリドロー
        RedrawWindow()
    End Sub

    '終了確認済イベント
    Private Sub frmMain_Closing(sender As Object, e As ComponentModel.CancelEventArgs) _
        Handles MyBase.Closing

        '終了時に規定設定値に書き込み
        My.Settings.Size = Me.Size
        ' Size, location, list type, path and current index are stored on closing, the list type only
        ' when a list was opened. The colours and the title flag were already stored when they changed.
        My.Settings.Location = Me.Location

        If PlayMode <> ListType.None Then My.Settings.ListType = PlayMode
        My.Settings.ListPath = ListPath
        My.Settings.MvIndex = MovieIndex

    End Sub

#End Region

#Region "ウィンドウ移動"

    '移動モード
    Private Sub lblTitle_MouseDown(sender As Object, e As MouseEventArgs) _
        Handles lblTitle.MouseDown

        ' Both values are in screen coordinates, and MouseMove offsets the window location by how
        ' far the cursor has moved since this point.
        MoveStart = MousePosition
        MvBaseLoc = Me.Location
        MovingWindow = True
    End Sub

    '移動解除
    Private Sub lblTitle_MouseUp(sender As Object, e As MouseEventArgs) _
        Handles lblTitle.MouseUp

        MovingWindow = False
    End Sub

    '移動中
    Private Sub lblTitle_MouseMove(sender As Object, e As MouseEventArgs) _
        Handles lblTitle.MouseMove

        '移動中カーソル表示
        lblTitle.Cursor = Cursors.SizeAll

        ' Example: the drag starts at cursor (500,300) with the window at (100,100); with the
        ' cursor now at (520,290), Left becomes 120 and Top becomes 90.
        If MovingWindow Then
            '移動中の場合
            Me.Left = MvBaseLoc.X _
                    + (MousePosition.X - MoveStart.X)
            Me.Top = MvBaseLoc.Y _
                   + (MousePosition.Y - MoveStart.Y)
        End If
    End Sub

#End Region

#Region "ウィンドウサイジング"

    'サイジングモード
    Private Enum ResizeDirection
        ''' <summary>
        ''' None stands for the centre area, where dragging does not resize the window.
        ''' </summary>
        None
        LeftUp
        Up
        RightUp
        Left
        Right
        LeftDown
        Down
        RightDown
    End Enum

    'サイジングモード
    Private Sub picMain_MouseDown(sender As Object, e As MouseEventArgs) _
        Handles picMain.MouseDown
        ' Same pattern as the title drag: the cursor and the window's size and location at the
        ' start are the fixed base for the whole resize.
        ResizeStart = MousePosition
        RsBaseSize = Me.Size
        RsBaseLoc = Me.Location
        SizingWindow = True
    End Sub

    'サイジング解除
    Private Sub picMain_MouseUp(sender As Object, e As MouseEventArgs) _
        Handles picMain.MouseUp
        SizingWindow = False
    End Sub

    'サイジング中
    Private Sub picMain_MouseMove(sender As Object, e As EventArgs) _
        Handles picMain.MouseMove

        'サイジング方向一度クリア
        Dim Direct As ResizeDirection = ResizeDirection.None


        ' Each edge has a 10 pixel band, and the corners are tested first, so a point near two
        ' edges picks the diagonal. Example: with Location.X 100 and Width 400, X below 110 is the
        ' left band and X above 490 is the right band.
        If MousePosition.X < Location.X + 10 _
            AndAlso MousePosition.Y < Location.Y + 10 Then
            '左上範囲
            'リサイズ方向を左上に
            Direct = ResizeDirection.LeftUp
            'その方向のカーソルに変更
            picMain.Cursor = Cursors.SizeNWSE
        ElseIf MousePosition.X > Location.X + Me.Width - 10 _
            AndAlso MousePosition.Y > Location.Y + Me.Height - 10 Then
            '右下範囲
            'リサイズ方向を右下に
            Direct = ResizeDirection.RightDown
            'その方向のカーソルに変更
            picMain.Cursor = Cursors.SizeNWSE
        ElseIf MousePosition.X > Location.X + Me.Width - 10 _
            AndAlso MousePosition.Y < Location.Y + 10 Then
            '右上範囲
            'リサイズ方向を右上に
            Direct = ResizeDirection.RightUp
            'その方向のカーソルに変更
            picMain.Cursor = Cursors.SizeNESW
        ElseIf MousePosition.X < Location.X + 10 _
            AndAlso MousePosition.Y > Location.Y + Me.Height - 10 Then
            '左下範囲
            'リサイズ方向を左下に
            Direct = ResizeDirection.LeftDown
            'その方向のカーソルに変更
            picMain.Cursor = Cursors.SizeNESW
        ElseIf MousePosition.Y < Location.Y + 10 Then
            '上範囲
            'リサイズ方向を上に
            Direct = ResizeDirection.Up
            'その方向のカーソルに変更
            picMain.Cursor = Cursors.SizeNS
        ElseIf MousePosition.Y > Location.Y + Me.Height - 10 Then
            '下範囲
            'リサイズ方向を下に
            Direct = ResizeDirection.Down
            'その方向のカーソルに変更
            picMain.Cursor = Cursors.SizeNS
        ElseIf MousePosition.X < Location.X + 10 Then
            '左範囲
            'リサイズ方向を左に
            Direct = ResizeDirection.Left
            'その方向のカーソルに変更
            picMain.Cursor = Cursors.SizeWE
        ElseIf MousePosition.X > Location.X + Me.Width - 10 Then
            '右範囲
            'リサイズ方向を右に
            Direct = ResizeDirection.Right
            'その方向のカーソルに変更
            picMain.Cursor = Cursors.SizeWE
        Else
            '中央範囲
            'サイジングカーソルに戻す
            picMain.Cursor = Cursors.Default
        End If

        ' Direct comes from the cursor position on this move event, not from where the drag
        ' started.
        If SizingWindow Then
            'サイジング動作中の場合
            Select Case Direct
                ' For left-side edges the left border follows the cursor while the width shrinks
                ' by the same amount, so the right border stays put. Example: base X 100 and width
                ' 400, dragged 30 px left, gives Left 70 and Width 430.
                Case ResizeDirection.LeftUp,
                    ResizeDirection.Left,
                    ResizeDirection.LeftDown
                    ''サイジング開始位置からの左右増減分で変更
                    Me.Left = RsBaseLoc.X _
                        + (MousePosition.X - ResizeStart.X)
                    Me.Width = RsBaseSize.Width _
                     - (MousePosition.X - ResizeStart.X)
                ' Right-side edges keep Left unchanged and only widen or narrow the window by the
                ' horizontal offset.
                Case ResizeDirection.RightDown,
                ResizeDirection.Right,
                ResizeDirection.RightUp
                    ''サイジング開始位置からの左右増減分で変更
                    Me.Width = RsBaseSize.Width _
                        + (MousePosition.X - ResizeStart.X)
            End Select

            ' Vertical changes are handled in a second Select, so diagonal directions apply both
            ' the horizontal and the vertical change.
            Select Case Direct
                Case ResizeDirection.LeftUp,
                    ResizeDirection.Up,
                    ResizeDirection.RightUp
                    ''サイジング開始位置からの上下増減分で変更
                    Me.Top = RsBaseLoc.Y _
                        + (MousePosition.Y - ResizeStart.Y)
                    Me.Height = RsBaseSize.Height _
                        - (MousePosition.Y - ResizeStart.Y)
                Case ResizeDirection.LeftDown,
                     ResizeDirection.Down,
                     ResizeDirection.RightDown
                    Me.Height = RsBaseSize.Height _
                        + (MousePosition.Y - ResizeStart.Y)
            End Select

        End If

        'タイトル表示のリドロー
        RedrawWindow()
    End Sub

#End Region

#Region "WMP処理"

    '再生曲変更時処理
    Private Sub wmpMain_CurrentItemChange(sender As Object, e As _WMPOCXEvents_CurrentItemChangeEvent) _
        Handles wmpMain.CurrentItemChange

        ' In playlist mode the player changes items by itself, so MovieIndex is resynchronised
        ' here; in XML mode the code that set the URL has already set it.
        Dim SourcePath As String

        '再生曲をリストに合わせる
        If PlayMode = ListType.WMPPlayList Then _
            MovieIndex = GetMovieIndex()

        '動画URLでタイトル取得
        SourcePath = wmpMain.currentMedia.getItemInfo("SourceURL")

        'タイトル表示
        TitleStr = GetFileProperty(SourcePath, "タイトル")
        ' GetFileProperty returns an empty string when the folder, the file or the column is
        ' missing, so the name column is the fallback. Both names are matched against shell column
        ' headings.
        If TitleStr.Equals(String.Empty) Then _
            TitleStr = GetFileProperty(SourcePath, "名前")

        'タイトル表示を更新
        PrintTitle()

        ' BalloonTimeOut is in seconds and is converted to milliseconds, so 5 becomes 5000.
        If My.Settings.ShowBalloon Then
            ' Display balloon for the amount of time specified by the my.settings file
            Dim amountOfTime As Integer
            amountOfTime = My.Settings.BalloonTimeOut * 1000
            ntfMain.ShowBalloonTip(amountOfTime, "MovieSticker2 再生中", _
                                         TitleStr, ToolTipIcon.Info)
        End If

    End Sub

    'プレイヤーステータス変更時処理
    Private Sub wmpMain_PlayStateChange(sender As Object, e As _WMPOCXEvents_PlayStateChangeEvent) _
        Handles wmpMain.PlayStateChange

        'メッセージ表示
        Select Case e.newState
            ' The idle states bring the message panel over the player, showing the last stored
            ' message; any other state, such as playing, sends the panel back.
            Case WMPPlayState.wmppsUndefined,
                 WMPPlayState.wmppsStopped,
                 WMPPlayState.wmppsMediaEnded,
                 WMPPlayState.wmppsReady
                ShowMessage()
            Case Else
                ClearMessage()
        End Select

        If e.newState = WMPPlayState.wmppsMediaEnded Then
            ' Only XML mode advances by itself; playlist mode relies on the player's own list and
            ' Loop setting. The next URL is loaded by tmrNext after this handler returns, not from
            ' inside it.
            If PlayMode = ListType.XMLFile Then
                '再生が終わったら次の動画へ
                If MovieIndex = UBound(MvStList) Then
                    '終端だった場合
                    If My.Settings.AutoRepeat Then
                        '連続再生ならリスト先頭に
                        MovieIndex = 0
                    Else
                        '単発なら終了
                        Exit Sub
                    End If
                Else
                    ' Example: with five entries (UBound 4), index 2 becomes 3; at index 4 it
                    ' wraps to 0 only when AutoRepeat is on.
                    MovieIndex += 1
                End If

                ''次の動画を再生
                tmrNext.Enabled = True
            End If
        End If

    End Sub

    'メディアエラー時処理
    Private Sub wmpMain_MediaError(sender As Object, e As _WMPOCXEvents_MediaErrorEvent) _
        Handles wmpMain.MediaError

        'メッセージ表示
        ShowMessage("動画を開くときメディアエラーが発生しました" & vbCrLf &
                    "「" & wmpMain.currentMedia.name & "」")

        '5秒待つ
        For i = 0 To 100
            ' The loop runs 101 times 50 ms, about five seconds, and DoEvents keeps the window
            ' responsive while it waits.
            Thread.Sleep(50)
            Application.DoEvents()
            '待つ間に終了したら次の動画へ進まない。この DoEvents が受けてしまった終了の知らせは、
            '閉じたメインフォームをアプリケーションから外して出し直す
            If IsDisposed Then
                My.Application.ApplicationContext.MainForm = Nothing
                Application.ExitThread()
                Exit Sub
            End If
        Next

        '次の動画を開く
        NextMovie()
    End Sub

    'ムービー変更処理
    Private Sub tmrNext_Tick(sender As Object, e As EventArgs) _
        Handles tmrNext.Tick

        ' The timer is disabled first, so each end of media loads exactly one next item.
        tmrNext.Enabled = False

        '次の動画を開く
        wmpMain.URL = MvStList(MovieIndex)
        wmpMain.Ctlcontrols.play()

    End Sub

#End Region

#Region "メニュー"

    'メニューにカーソルが来たとき処理
    Private Sub cmsMain_Opening(sender As Object, e As ComponentModel.CancelEventArgs) _
        Handles cmsMain.Opening

        '再生用メニューの可不可設定
        mnhPlay.Enabled = Not wmpMain.currentMedia Is Nothing
    End Sub

    'サイズ複数用メニューにカーソルが来たとき処理
    Private Sub mnhWndSize_DropDownOpening(sender As Object, e As EventArgs) _
        Handles mnhWndSize.DropDownOpening

        ' Percentage sizes need the source video's pixel size, so they are disabled when no media
        ' is loaded.
        Dim IsEnabled As Boolean = Not wmpMain.currentMedia Is Nothing

        'パーセンテージサイズメニューの可不可設定
        mni50pc.Enabled = IsEnabled
        mni100pc.Enabled = IsEnabled
        mni150pc.Enabled = IsEnabled
        mni200pc.Enabled = IsEnabled
    End Sub

    'タイトル表示切り替え処理
    Private Sub mniTitle_Click(sender As Object, e As EventArgs) _
        Handles mniTitle.Click

        'タイトルの表示非表示
        spcMain.Panel1Collapsed = Not mniTitle.Checked

        'メニューの反転
        My.Settings.ShowTitle = mniTitle.Checked

    End Sub

    'ウィンドウパーセンテージサイズ表示切り替え処理
    Private Sub mniSizesPc_Click(sender As Object, e As EventArgs) _
        Handles mni50pc.Click,
                mni100pc.Click,
                mni150pc.Click,
                mni200pc.Click

        '動画がないときは中止
        If wmpMain.currentMedia Is Nothing Then Exit Sub

        '動画の実際のサイズ
        Dim MvWidth As Integer =
            wmpMain.currentMedia.imageSourceWidth
        Dim MvHeight As Integer = _
            wmpMain.currentMedia.imageSourceHeight

        '現在のWMPサイズ
        Dim CrWidth As Integer = wmpMain.Width
        Dim CrHeight As Integer = wmpMain.Height

        '哀しみの計算(余分)
        Dim sWidth As Integer = Me.Width - wmpMain.Width
        ' The gap between the window and the player, made up of the title strip and the borders,
        ' stays fixed. Example: a 660x400 window around a 640x360 player gives 20x40, so 100% of a
        ' 1280x720 video sets the window to 1300x760.
        Dim sHeight As Integer = Me.Height - wmpMain.Height

        ' The sender is compared with each menu item, and a sender that matches none leaves the
        ' current player size unchanged.
        If sender.Equals(mni50pc) Then
            CrWidth = CInt(MvWidth * 0.5)
            CrHeight = CInt(MvHeight * 0.5)
        ElseIf sender.Equals(mni100pc) Then
            CrWidth = MvWidth
            CrHeight = MvHeight
        ElseIf sender.Equals(mni150pc) Then
            CrWidth = CInt(MvWidth * 1.5)
            CrHeight = CInt(MvHeight * 1.5)
        ElseIf sender.Equals(mni200pc) Then
            CrWidth = CInt(MvWidth * 2.0)
            CrHeight = CInt(MvHeight * 2.0)
        End If

        'サイズ設定
        Me.Width = CrWidth + sWidth
        Me.Height = CrHeight + sHeight


        'タイトル表示のリドロー
        RedrawWindow()
    End Sub


    'ウィンドウサイズ表示変更処理
    Private Sub mniSizesP_Click(sender As Object, e As EventArgs) _
        Handles mni240p.Click,
                mni360p.Click,
                mni480p.Click,
                mni720p.Click,
                mni1080p.Click

        'WMPの大きさを取得(元)
        Dim CrWidth As Integer = wmpMain.Width
        Dim CrHeight As Integer = wmpMain.Height

        '余分な大きさを取得
        Dim sWidth As Integer = Me.Width - wmpMain.Width
        ' Same overhead as in the percentage sizes. Example: with 20x40 overhead, 480p sets the
        ' window to 872x520.
        Dim sHeight As Integer = Me.Height - wmpMain.Height

        '12画面サイズよりそれぞれ大きさを取得
        If sender.Equals(mni240p) Then
            CrWidth = Size240p.Width
            CrHeight = Size240p.Height
        ElseIf sender.Equals(mni360p) Then
            CrWidth = Size360p.Width
            CrHeight = Size360p.Height
        ElseIf sender.Equals(mni480p) Then
            CrWidth = Size480p.Width
            CrHeight = Size480p.Height
        ElseIf sender.Equals(mni720p) Then
            CrWidth = Size720p.Width
            CrHeight = Size720p.Height
        ElseIf sender.Equals(mni1080p) Then
            CrWidth = Size1080p.Width
            CrHeight = Size1080p.Height
        End If

        '大きさ設定
        Me.Width = CrWidth + sWidth
        Me.Height = CrHeight + sHeight

        'タイトル表示のリドロー
        RedrawWindow()
    End Sub

    'ウィンドウ背景色選択処理
    Private Sub mniWndColor_Click(sender As Object, e As EventArgs) _
        Handles mniWndColor.Click

        'ダイアログで色設定を呼び出し
        cldMain.Color = My.Settings.WindowColor
        ' The dialog opens on the stored colour. On Cancel nothing is stored, and the window is
        ' still redrawn in the current colour.
        If cldMain.ShowDialog(Me) = DialogResult.OK Then
            ' The colour is stored at once, so Closing does not need to write it.
            My.Settings.WindowColor = cldMain.Color
            WndColor = cldMain.Color
        End If

        'タイトル表示のリドロー
        RedrawWindow()
    End Sub

    'タイトル色選択処理
    Private Sub mniTitleColor_Click(sender As Object, e As EventArgs) _
        Handles mniTitleColor.Click

        'ダイアログで色設定を呼び出し
        cldMain.Color = My.Settings.TitleColor
        If cldMain.ShowDialog(Me) = DialogResult.OK Then
            My.Settings.TitleColor = cldMain.Color
            TitleColor = cldMain.Color
        End If

        'タイトル表示のリドロー
        RedrawWindow()
    End Sub


    'オプション画面呼び出し処理
    Private Sub mniOption_Click(sender As Object, e As EventArgs) _
        Handles mniOption.Click

        ' Loop is turned on only for playlists, because in XML mode PlayStateChange handles
        ' AutoRepeat itself; the player's Loop would otherwise replay the single URL.
        If frmOption.ShowDialog(Me) = DialogResult.OK Then

            'ループオプションWMPの反映
            If PlayMode = ListType.WMPPlayList Then
                wmpMain.settings.setMode("Loop",
                                         My.Settings.AutoRepeat)
            Else
                wmpMain.settings.setMode("Loop", False)
            End If

        End If

    End Sub

    'リスト編集処理
    Private Sub mniEditList_Click(sender As Object, e As EventArgs) _
        Handles mniEditList.Click

        frmListEdit.ShowDialog(Me)
    End Sub

    'リスト選択処理
    Private Sub mniSelList_Click(sender As Object, e As EventArgs) _
        Handles mniSelList.Click

        '設定に応じてMvStLstファイル選択画面
        'または、PlayList選択画面の表示

        If ofdList.ShowDialog(Me) = DialogResult.OK Then
            'OKだった場合

            'XMLリスト読み込み
            OpenList(ofdList.FileName)
        End If
    End Sub

    'WMPリスト選択処理
    Private Sub mniImport_Click(sender As Object, e As EventArgs) _
        Handles mniImport.Click

        'PlayList選択画面を呼び出し
        If frmImport.ShowDialog(Me) = DialogResult.OK Then

            'WMPリストを読み込み
            OpenWMPList(frmImport.ListItem)

            'リストを解放
            frmImport.Dispose()
        End If

    End Sub

    '動画の先頭へ
    Private Sub mniRewind_Click(sender As Object, e As EventArgs) _
        Handles mniRewind.Click

        wmpMain.Ctlcontrols.currentPosition = 0
    End Sub

    '前の動画処理
    Private Sub mniPrev_Click(sender As Object, e As EventArgs) _
        Handles mniPrev.Click

        Select Case PlayMode
            Case ListType.XMLFile
                ' Going back from the first entry wraps to the last one. Example: with five
                ' entries, index 0 becomes -1 and then 4, whatever AutoRepeat says.
                MovieIndex -= 1
                If MovieIndex < 0 Then
                    '最初の曲の場合リストの最後に
                    MovieIndex = UBound(MvStList)
                End If

                'リストの前動画に変更
                wmpMain.URL = MvStList(MovieIndex)
                wmpMain.Ctlcontrols.play()
            Case ListType.WMPPlayList
                ' The player moves back in its own playlist, and CurrentItemChange then updates
                ' MovieIndex.
                wmpMain.Ctlcontrols.previous()
        End Select

    End Sub

    '次の動画
    Private Sub mniNext_Click(sender As Object, e As EventArgs) _
        Handles mniNext.Click

        NextMovie()

    End Sub

    ''' <summary>
    ''' Shared by the Next menu item and the media-error handler. Unlike the end-of-media path, it
    ''' always wraps from the last entry to the first, regardless of AutoRepeat.
    ''' </summary>
    Private Sub NextMovie()
        Select Case PlayMode
            Case ListType.XMLFile
                MovieIndex += 1
                If MovieIndex > UBound(MvStList) Then
                    '最後の曲の場合リストの最初に
                    MovieIndex = 0
                End If

                'リストの次動画に変更
                wmpMain.URL = MvStList(MovieIndex)
                wmpMain.Ctlcontrols.play()
            Case ListType.WMPPlayList
                wmpMain.Ctlcontrols.next()
        End Select
    End Sub
    '一時停止
    Private Sub mniPause_Click(sender As Object, e As EventArgs) _
        Handles mniPause.Click

        ' The item's Checked state decides between pausing and resuming playback.
        If mniPause.Checked Then
            wmpMain.Ctlcontrols.pause()
        Else
            wmpMain.Ctlcontrols.play()
        End If

    End Sub

    '音量変更処理
    Private Sub mniVolume_Click(sender As Object, e As EventArgs) _
        Handles mniVolume.Click

        'ボリュームダイアログを呼び出し
        frmVolume.ShowDialog(Me)
    End Sub

    'ヘルプ表示
    Private Sub mniHelp_Click(sender As Object, e As EventArgs) _
        Handles mniHelp.Click
        ' The help file is looked for in the application's startup folder.
        OpenByDesktop(
            Application.StartupPath & "\MovieSticker2.chm")
    End Sub

    'Web表示
    Private Sub mniWeb_Click(sender As Object, e As EventArgs) _
        Handles mniWeb.Click
        OpenByDesktop(C_AuthorWeb)
    End Sub

    'バージョン表示
    Private Sub mniVer_Click(sender As Object, e As EventArgs) _
        Handles mniVer.Click
        frmVer.ShowDialog(Me)
    End Sub

    '終了
    Private Sub mniQuit_Click(sender As Object, e As EventArgs) _
        Handles mniQuit.Click
        ' Closing the form raises Closing, where the window and list state are stored.
        Me.Close()
    End Sub


#End Region

#End Region

#Region "関数"

    '最下面にウィンドウを配置
    Private Sub SetWindowToBottom()
        'デスクトップアイコンを表示しているはずの
        '「SHELLDLL_DefView」ウィンドウを探す
        Dim hWorkerW As IntPtr = _
            FindWindowEx(IntPtr.Zero, IntPtr.Zero, "WorkerW", vbNullString)
        ' Walks the top-level WorkerW windows in order, and the first one that has a
        ' SHELLDLL_DefView child becomes the form's parent.
        Do While Not hWorkerW.Equals(IntPtr.Zero)
            Dim hShellDll As IntPtr = _
                FindWindowEx(hWorkerW, IntPtr.Zero, _
                        "SHELLDLL_DefView", vbNullString)
            If Not hShellDll.Equals(IntPtr.Zero) Then
                'Me.Hideなどで非表示にする
                'SetParentでWorkerWを親に設定する
                SetParent(Me.Handle, hWorkerW)
                Exit Sub
            End If

            ' Continues the search after the WorkerW just checked; the result is zero once there
            ' are no more.
            hWorkerW = FindWindowEx(IntPtr.Zero,
                                    hWorkerW, "WorkerW", vbNullString)
        Loop

        ' Only reached when no WorkerW has the icon view; Progman windows are searched the same
        ' way.
        Dim hProgman As IntPtr = FindWindowEx(IntPtr.Zero,
                                              IntPtr.Zero, "Progman", vbNullString)

        Do While Not hProgman.Equals(IntPtr.Zero)
            Dim hShellDll As IntPtr = _
                FindWindowEx(hProgman, IntPtr.Zero, _
                        "SHELLDLL_DefView", vbNullString)
            If Not hShellDll.Equals(IntPtr.Zero) Then
                'Me.Hideなどで非表示にする
                'SetParentでProgmanを親に設定する
                SetParent(Me.Handle, hProgman)
                Exit Do
            End If
            hProgman = FindWindowEx(IntPtr.Zero,
                                    hProgman, "Progman", vbNullString)
        Loop
    End Sub

    '設定反映処理
    Private Sub ApplySettings()

        'ウィンドウ設定
        Me.Location = My.Settings.Location
        ' The window must be placed before the list is opened; RedrawWindow, run after this, sizes
        ' its bitmaps from the result.
        Me.Size = My.Settings.Size

        'ウィンドウ背景色、タイトル色と
        'タイトル表示を適用
        WndColor = My.Settings.WindowColor
        TitleColor = My.Settings.TitleColor
        spcMain.Panel1Collapsed = Not My.Settings.ShowTitle
        mniTitle.Checked = My.Settings.ShowTitle


        '前回終了時のプレイモードに従った処理
        Select Case My.Settings.ListType
            Case ListType.XMLFile
                'XMLの場合

                'OS既定のリピート解除
                wmpMain.settings.setMode("Loop", False)

            ' For playlists the player's Loop follows AutoRepeat; for XML lists repeating is
            ' handled in PlayStateChange.
            Case ListType.WMPPlayList
                'WMPリストの場合

                'OS既定に従いリピート
                wmpMain.settings.setMode("Loop", My.Settings.AutoRepeat)

        End Select

        '音量
        wmpMain.settings.volume = My.Settings.Volume


        '開く予定リストの有無と、
        If My.Application.CommandLineArgs.Count = 1 Then
            ' A single argument naming an existing file with the .mvst2lst extension (compared in
            ' lower case) takes priority over the stored list and always starts at its first
            ' entry.
            Dim OpFilePath As String = My.Application.CommandLineArgs(0)
            If File.Exists(OpFilePath) AndAlso
                Path.GetExtension(OpFilePath).ToLower.Equals(".mvst2lst") Then
                '存在するXMLリストファイルだったとき

                'リスト読み込み
                MvStList = clsXML.ReadXML(OpFilePath)
                ListPath = OpFilePath
                MovieIndex = 0
                wmpMain.URL = MvStList(MovieIndex)
                PlayMode = ListType.XMLFile

                'オートスタートの場合
                wmpMain.Ctlcontrols.play()

                '処理を終える
                Exit Sub
            End If
        End If


        '前回終了時の設定をロード
        ListPath = My.Settings.ListPath
        ' These are loaded even without AutoStart, so the next Closing writes the same path and
        ' index back.
        MovieIndex = My.Settings.MvIndex


        'オートスタートの場合
        If My.Settings.AutoStart Then
            ' Any failure here, such as a missing list file, an unknown playlist name or a bad
            ' index, ends up in the Catch, and playback then does not start.
            Try
                Select Case My.Settings.ListType
                    Case ListType.XMLFile
                        'XMLの場合

                        'リスト読み込み
                        MvStList = clsXML.ReadXML(My.Settings.ListPath)

                        '前回の続きから再生するなら対象動画を設定
                        If My.Settings.ResumeItem Then
                            ' With ResumeItem on, an index past the end falls back to 0. Example:
                            ' a list cut from 10 to 5 entries with saved index 7 starts at 0.
                            If MovieIndex > UBound(MvStList) Then
                                MovieIndex = 0
                            End If
                        Else
                            MovieIndex = 0
                        End If

                        wmpMain.URL = MvStList(MovieIndex)
                        PlayMode = ListType.XMLFile
                    Case ListType.WMPPlayList
                        'WMPリストの場合

                        'リスト読み込み
                        wmpMain.currentPlaylist =
                            wmpMain.playlistCollection.getByName(ListPath).Item(0)

                        '前回の続きから再生するなら対象動画を設定
                        If My.Settings.ResumeItem Then
                            wmpMain.Ctlcontrols.currentItem =
                                wmpMain.currentPlaylist.Item(My.Settings.MvIndex)
                        End If

                        ' PlayMode is set only after the list has been assigned, so a failure
                        ' above leaves it at None.
                        PlayMode = ListType.WMPPlayList
                End Select

                '再生処理
                wmpMain.Ctlcontrols.play()

            Catch ex As Exception
                'エラー時
                'メッセージ表示
                ShowMessage("前回の再生を再開できません" + vbCrLf +
                            "(" + ex.Message + ")")
            End Try
        End If
    End Sub

    '描画処理
    Private Sub RedrawWindow()

        'メイン画面背景をフラッシュ
        Dim WBitmap As New Bitmap(Me.Width, Me.Height)
        ' The new bitmap is assigned before the old one is disposed, so the control never holds a
        ' disposed image.
        Dim OldImage As Image = picMain.Image
        picMain.Image = WBitmap
        If OldImage IsNot Nothing Then OldImage.Dispose()
        Using WGraph As Graphics = Graphics.FromImage(picMain.Image), WBrush As New SolidBrush(WndColor)
            WGraph.FillRectangle(WBrush,
                                 New Rectangle(New Point(0, 0), Me.Size))
        End Using

        'タイトル画面背景をフラッシュ
        Dim MvBitmap As New Bitmap(spcMain.Panel2.Width, spcMain.Panel2.Height)
        ' The bitmap is sized to Panel2 while the fill uses the whole form size; drawing outside
        ' the bitmap is clipped.
        OldImage = spcMain.Panel2.BackgroundImage
        spcMain.Panel2.BackgroundImage = MvBitmap
        If OldImage IsNot Nothing Then OldImage.Dispose()
        Using MvGraph As Graphics = Graphics.FromImage(spcMain.Panel2.BackgroundImage)
            MvGraph.FillRectangle(Brushes.Black,
                                 New Rectangle(New Point(0, 0), Me.Size))

        End Using

        'タイトル表示を更新
        PrintTitle()
        ' Repaints the stored message at the current panel size.
        If MessageON Then
            ShowMessage("")
        End If

    End Sub

    'タイトル表示処理
    Private Sub PrintTitle()

        'タイトルパネルをフラッシュ
        Dim bm As New Bitmap(lblTitle.Width, lblTitle.Height)
        ' The title strip is redrawn from scratch at its current size, using the same
        ' swap-then-dispose order as RedrawWindow.
        Dim OldImage As Image = lblTitle.Image
        lblTitle.Image = bm
        If OldImage IsNot Nothing Then OldImage.Dispose()
        Using g As Graphics = Graphics.FromImage(lblTitle.Image),
              WBrush As New SolidBrush(WndColor), TBrush As New SolidBrush(TitleColor)
            g.FillRectangle(WBrush,
                            New Rectangle(New Point(0, 0), lblTitle.Size))
            'タイトル表示
            g.DrawString(TitleStr, lblTitle.Font,
                         TBrush, New Point(0, 0))
        End Using

        '右クリックメニューテキストの書き換え
        If TitleStr.Equals(String.Empty) Then
            ' With no title, the tray tooltip shows the plain application text.
            ntfMain.Text = "MovieSticker2"
        Else
            ' NotifyIcon.Text accepts at most 63 characters in this framework, so the title is cut
            ' to the 44 that leave room for the suffix.
            ntfMain.Text = Strings.Left(TitleStr, 44) & vbCrLf & " -- MovieSticker2"
        End If

    End Sub

    '起動初期化処理
    Private Sub InitPlayer()
        ' Hides the player's own controls and context menu, so the form's menus and mouse handling
        ' are the only way to control it.
        wmpMain.uiMode = "none"
        wmpMain.enableContextMenu = False
        ' With autoStart off, setting URL only loads the media, which is why every load path calls
        ' play() itself.
        wmpMain.settings.autoStart = False

        'ボリュームの設定を読み込み
        wmpMain.settings.volume = My.Settings.Volume

        ' MessageStr is still empty here, so this brings up a blank black panel that covers the
        ' player until playback starts.
        ShowMessage()

    End Sub

    'メッセージ表示
    Private Sub ShowMessage(Optional Message As String = "")

        ' Passing no text or an empty string repaints the stored message, so ClearMessage is the
        ' only way to clear it.
        If Message.Equals("") Then
            'メッセージ指定なし
            'メッセージ内容を復帰
            Message = MessageStr
        Else
            'メッセージ指定ありの設定
            MessageStr = Message
        End If

        'メッセージパネルをフラッシュ
        Dim PMessage As New Bitmap(picMessage.Width, picMessage.Height)
        ' Same swap-then-dispose order as the other bitmaps.
        Dim OldImage As Image = picMessage.Image
        picMessage.Image = PMessage
        If OldImage IsNot Nothing Then OldImage.Dispose()

        Using g As Graphics = Graphics.FromImage(picMessage.Image)
            g.FillRectangle(Brushes.Black, _
                            New Rectangle(New Point(0, 0), picMessage.Size))

            'フォント設定(9pt)
            Dim TmpFont As New Font("メイリオ", 9)

            'メッセージサイズ取得
            Dim msgSize As Size = g.MeasureString(Message, TmpFont).ToSize

            'メッセージ開始位置計算
            Dim msgX As Integer = _
                (picMessage.Width - msgSize.Width) \ 2
            ' Centres the text. Example: a 300x100 panel and 120x20 text give (90,40); text wider
            ' than the panel gives a negative X.
            Dim msgY As Integer = _
                (picMessage.Height - msgSize.Height) \ 2

            'メッセージ表示
            g.DrawString(Message, TmpFont, _
                         Brushes.White, _
                         New Point(msgX, msgY))
            ' The font is created for each call and disposed before the Graphics is released.
            TmpFont.Dispose()
        End Using

        'メッセージパネルを最前面に持ってくる
        picMessage.BringToFront()

        '表示中フラグをセット
        MessageON = True

    End Sub

    'メッセージ消去処理
    Private Sub ClearMessage()

        'メッセージ内容消去
        MessageStr = String.Empty

        'メッセージパネルをバックへ
        picMessage.SendToBack()

        '表示中フラグをクリア
        MessageON = False

    End Sub

    'リスト読み込み
    Private Sub OpenList(ListFilePath As String)
        ' The list is read first, so if ReadXML throws, PlayMode, ListPath and MovieIndex keep
        ' their previous values.
        MvStList = clsXML.ReadXML(ListFilePath)
        PlayMode = ListType.XMLFile
        ListPath = ListFilePath
        MovieIndex = 0
        ' Starts at the first entry.
        wmpMain.URL = MvStList(MovieIndex)
        wmpMain.Ctlcontrols.play()
    End Sub

    'WMPリスト読み込み
    Private Sub OpenWMPList(ListItem As IWMPPlaylist)
        'リストアイテムを再生
        wmpMain.currentPlaylist = ListItem
        ' CurrentItemChange, fired by the new item, resynchronises MovieIndex through
        ' GetMovieIndex.
        wmpMain.Ctlcontrols.play()
        PlayMode = ListType.WMPPlayList
        ListPath = ListItem.name
        MovieIndex = 0
    End Sub

    '動画プロパティ取得
    Private Function GetFileProperty(Path As String, PropName As String) As String

        'Shellクラス
        Dim objShell As New Shell32.Shell()
        'プロパティのあるフォルダを取得
        Dim objFolder As Shell32.Folder = _
            objShell.NameSpace(IO.Path.GetDirectoryName(Path))
        'フォルダやファイルがない(ネットワークの動画、消えたファイル)ときは空文字
        If objFolder Is Nothing Then Return String.Empty
        'プロパティを取得したいファイルを取得
        Dim objFolderItem As Shell32.FolderItem = _
            objFolder.ParseName(IO.Path.GetFileName(Path))
        ' Returns an empty string when the file is not found in its folder.
        If objFolderItem Is Nothing Then Return String.Empty
        Dim id As Integer = -1
        Dim i As Integer

        ' Scans column indices 0 to 200 for a heading equal to PropName; the first match is used.
        For i = 0 To 200
            If objFolder.GetDetailsOf(Nothing, i).Equals(PropName) Then
                id = i
                Exit For
            End If
        Next
        If id < 0 Then
            Return String.Empty
        Else
            ' Reads the value of that column for this file; the result can also be an empty
            ' string.
            Return objFolder.GetDetailsOf(objFolderItem, id)
        End If

    End Function

    'デスクトップの既定のアプリで開く
    'Mono のシェル実行は xdg-open に渡さないので、Windows 以外では直接渡す
    '(パスの区切り "\" はその OS の区切りに直す)
    Private Sub OpenByDesktop(Target As String)
        ' On Unix the backslashes are turned into the platform separator and the target is passed
        ' in quotes to xdg-open.
        If Environment.OSVersion.Platform = PlatformID.Unix Then
            Target = Target.Replace("\"c, IO.Path.DirectorySeparatorChar)
            System.Diagnostics.Process.Start("xdg-open", """" & Target & """")
        Else
            ' Elsewhere the shell opens the path or URL with its associated program.
            System.Diagnostics.Process.Start(Target)
        End If
    End Sub

    'ムービー番号取得
    Private Function GetMovieIndex() As Integer

        Dim i As Integer

        For i = 0 To wmpMain.currentPlaylist.count - 1
            ' isIdentical compares media objects instead of their names.
            If wmpMain.currentPlaylist.Item(i).isIdentical _
                (wmpMain.currentMedia) Then
                Return i
            End If
        Next

        ' Returns 0 when the current media is not in the playlist or the playlist is empty.
        Return 0
    End Function

#End Region

End Class
