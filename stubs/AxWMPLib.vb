' Windows Media Player コントロール (AxWMPLib) のスタンドイン。
' 黒いコントロールを描くだけで動画は表示しない。再生状態を持ち、動画の長さが過ぎると
' 終わったものとしてイベントを上げる。イベントは本物と同じく、起こした呼び出しが戻った後に
' メッセージループから届く。
Imports System.ComponentModel
Imports System.Drawing
Imports WMPLib

Namespace AxWMPLib

    Public Class _WMPOCXEvents_CurrentItemChangeEvent
        Public pdispMedia As Object
        Public Sub New(ByVal pdispMedia As Object)
            Me.pdispMedia = pdispMedia
        End Sub
    End Class

    Public Class _WMPOCXEvents_PlayStateChangeEvent
        Public newState As Integer
        Public Sub New(ByVal newState As Integer)
            Me.newState = newState
        End Sub
    End Class

    Public Class _WMPOCXEvents_MediaErrorEvent
        Public pMediaObject As Object
        Public Sub New(ByVal pMediaObject As Object)
            Me.pMediaObject = pMediaObject
        End Sub
    End Class

    Public Class AxWindowsMediaPlayer
        Inherits Control
        Implements ISupportInitialize

        Public Event CurrentItemChange(ByVal sender As Object, ByVal e As _WMPOCXEvents_CurrentItemChangeEvent)
        Public Event PlayStateChange(ByVal sender As Object, ByVal e As _WMPOCXEvents_PlayStateChangeEvent)
        Public Event MediaError(ByVal sender As Object, ByVal e As _WMPOCXEvents_MediaErrorEvent)

        Public Property OcxState As AxHost.State
        Public Property uiMode As String = "full"
        Public Property enableContextMenu As Boolean = True
        Public ReadOnly Property settings As New IWMPSettings()
        Public ReadOnly Property playlistCollection As New IWMPPlaylistCollection()
        Public ReadOnly Property Ctlcontrols As IWMPControls
        Public ReadOnly Property currentMedia As IWMPMedia

        Private Playlist As IWMPPlaylist
        Private State As WMPPlayState = WMPPlayState.wmppsUndefined
        '再生位置 = Offset + Clock の経過秒
        Private ReadOnly Clock As New Stopwatch()
        Private Offset As Double
        'まだ届けていないイベント
        Private ReadOnly Pending As New Queue(Of Action)()
        Private WithEvents Pump As New Timer() With {.Interval = 50, .Enabled = True}

        Public Sub New()
            BackColor = Color.Black
            Ctlcontrols = New IWMPControls(Me)
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub

        '動画1つの新しい再生リストを作る
        Public Property URL As String
            Get
                Return If(currentMedia Is Nothing, String.Empty, currentMedia.sourceURL)
            End Get
            Set(ByVal value As String)
                ' Setting URL leaves the player Ready until play() is called, whatever
                ' settings.autoStart holds; the real control begins playing a new URL by itself
                ' when autoStart is true.
                currentPlaylist = New IWMPPlaylist(IO.Path.GetFileNameWithoutExtension(value), String.Empty, {value})
            End Set
        End Property

        Public Property currentPlaylist As IWMPPlaylist
            Get
                Return Playlist
            End Get
            Set(ByVal value As IWMPPlaylist)
                Playlist = value
                SetCurrent(If(value.count > 0, value.Item(0), Nothing))
            End Set
        End Property

        Friend Property Position As Double
            Get
                Return Offset + Clock.Elapsed.TotalSeconds
            End Get
            Set(ByVal value As Double)
                Offset = value
                If Clock.IsRunning Then Clock.Restart() Else Clock.Reset()
            End Set
        End Property

        '現在の動画を替え、再生は play() を待つ
        Friend Sub SetCurrent(ByVal Media As IWMPMedia)
            _currentMedia = Media
            Clock.Reset()
            Offset = 0
            SetState(WMPPlayState.wmppsReady)
            Post(Sub() RaiseEvent CurrentItemChange(Me, New _WMPOCXEvents_CurrentItemChangeEvent(Media)))
        End Sub

        Friend Sub Play()
            If currentMedia Is Nothing Then Exit Sub
            If State = WMPPlayState.wmppsPaused Then
                Clock.Start()
                SetState(WMPPlayState.wmppsPlaying)
            ElseIf State <> WMPPlayState.wmppsPlaying Then
                Start()
            End If
        End Sub

        Friend Sub Pause()
            If State = WMPPlayState.wmppsPlaying Then
                Clock.Stop()
                SetState(WMPPlayState.wmppsPaused)
            End If
        End Sub

        '再生リストの中を前後に移動する(両端で折り返す)
        Friend Sub MoveBy(ByVal Stp As Integer)
            If Playlist Is Nothing OrElse Playlist.count = 0 Then Exit Sub
            Dim Playing As Boolean = (State = WMPPlayState.wmppsPlaying)
            Dim i As Integer = (Playlist.IndexOf(currentMedia) + Stp + Playlist.count) Mod Playlist.count
            SetCurrent(Playlist.Item(i))
            If Playing Then Start()
        End Sub

        Private Sub Start()
            If currentMedia.Readable Then
                Clock.Restart()
                SetState(WMPPlayState.wmppsPlaying)
            Else
                Dim Media As IWMPMedia = currentMedia
                Post(Sub() RaiseEvent MediaError(Me, New _WMPOCXEvents_MediaErrorEvent(Media)))
            End If
        End Sub

        Private Sub SetState(ByVal NewState As WMPPlayState)
            State = NewState
            Post(Sub() RaiseEvent PlayStateChange(Me, New _WMPOCXEvents_PlayStateChangeEvent(NewState)))
        End Sub

        Private Sub Post(ByVal Ev As Action)
            Pending.Enqueue(Ev)
        End Sub

        'イベントを届け、動画の長さが過ぎたら次へ進む
        Private Sub Pump_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles Pump.Tick
            Do While Pending.Count > 0
                Pending.Dequeue()()
            Loop
            If State <> WMPPlayState.wmppsPlaying OrElse Position < currentMedia.Duration Then Exit Sub

            Clock.Stop()
            SetState(WMPPlayState.wmppsMediaEnded)
            Dim i As Integer = Playlist.IndexOf(currentMedia)
            If i < Playlist.count - 1 OrElse settings.LoopMode Then
                SetCurrent(Playlist.Item((i + 1) Mod Playlist.count))
                Start()
            Else
                SetState(WMPPlayState.wmppsStopped)
            End If
        End Sub

        Protected Overrides Sub Dispose(ByVal disposing As Boolean)
            If disposing Then Pump.Dispose()
            MyBase.Dispose(disposing)
        End Sub

    End Class

End Namespace
