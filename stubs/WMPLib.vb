' Windows Media Player コントロール (WMPLib) のスタンドイン。
' 本物の ActiveX コントロールはここでは使えないので、呼ばれるメンバーだけを持つ。
' 動画は表示せず、ファイルの長さ・サイズ・タイトルは TagLibSharp で読む。
Imports System.Xml.Linq

Namespace WMPLib

    '再生状態 (コントロールと同じ番号)
    Public Enum WMPPlayState
        wmppsUndefined = 0
        wmppsStopped = 1
        wmppsPaused = 2
        wmppsPlaying = 3
        wmppsMediaEnded = 8
        wmppsReady = 10
    End Enum

    '動画ファイル1つ
    Public Class IWMPMedia

        Public ReadOnly Property sourceURL As String
        Public ReadOnly Property imageSourceWidth As Integer
        Public ReadOnly Property imageSourceHeight As Integer
        '長さ(秒)、読めないファイルは Readable が False
        Friend ReadOnly Property Duration As Double
        Friend ReadOnly Property Readable As Boolean

        Friend Sub New(ByVal Path As String)
            sourceURL = Path
            Try
                Using f As TagLib.File = TagLib.File.Create(Path)
                    Duration = f.Properties.Duration.TotalSeconds
                    imageSourceWidth = f.Properties.VideoWidth
                    imageSourceHeight = f.Properties.VideoHeight
                End Using
                Readable = True
            Catch ex As Exception
                Readable = False
            End Try
        End Sub

        Public ReadOnly Property name As String
            Get
                Return IO.Path.GetFileNameWithoutExtension(sourceURL)
            End Get
        End Property

        Public Function getItemInfo(ByVal Attribute As String) As String
            ' Only SourceURL is answered here, and any other attribute gives an empty string,
            ' while the real media object also reports attributes such as Title and Duration.
            Return If(Attribute = "SourceURL", sourceURL, String.Empty)
        End Function

        Public Function isIdentical(ByVal Media As IWMPMedia) As Boolean
            Return Media Is Me
        End Function

    End Class

    '再生リスト
    Public Class IWMPPlaylist

        Public ReadOnly Property name As String
        Private ReadOnly ListType As String
        Private ReadOnly Items As List(Of IWMPMedia)

        Friend Sub New(ByVal Name As String, ByVal ListType As String, ByVal Paths As IEnumerable(Of String))
            Me.name = Name
            Me.ListType = ListType
            Items = Paths.Select(Function(p) New IWMPMedia(p)).ToList()
        End Sub

        '.wpl の <media src> か .m3u のコメント以外の行を、ファイルのフォルダからのパスとして読む
        Friend Shared Function Load(ByVal FilePath As String) As IWMPPlaylist
            Dim Dir As String = Path.GetDirectoryName(FilePath)
            Dim Ext As String = Path.GetExtension(FilePath).TrimStart("."c)
            Dim Title As String = Path.GetFileNameWithoutExtension(FilePath)
            Dim Sources As IEnumerable(Of String)
            If Ext.ToLower() = "wpl" Then
                Dim Doc As XDocument = XDocument.Load(FilePath)
                Dim TitleElm As XElement = Doc.Descendants("title").FirstOrDefault()
                If TitleElm IsNot Nothing AndAlso TitleElm.Value <> String.Empty Then Title = TitleElm.Value
                Sources = Doc.Descendants("media").Select(Function(m) CStr(m.Attribute("src")))
            Else
                Sources = File.ReadAllLines(FilePath).Select(Function(l) l.Trim()).
                    Where(Function(l) l <> String.Empty AndAlso Not l.StartsWith("#"))
            End If
            Return New IWMPPlaylist(Title, Ext, Sources.Select(Function(s) Path.Combine(Dir, s)))
        End Function

        Public ReadOnly Property count As Integer
            Get
                Return Items.Count
            End Get
        End Property

        Public ReadOnly Property Item(ByVal Index As Integer) As IWMPMedia
            Get
                Return Items(Index)
            End Get
        End Property

        Friend Function IndexOf(ByVal Media As IWMPMedia) As Integer
            Return Items.IndexOf(Media)
        End Function

        Public Function getItemInfo(ByVal Attribute As String) As String
            ' Only PlayListType is answered here; the real playlist reports other attributes too,
            ' which give an empty string in this stub.
            Return If(Attribute = "PlayListType", ListType, String.Empty)
        End Function

    End Class

    '再生リストの配列
    Public Class IWMPPlaylistArray

        Private ReadOnly Lists As List(Of IWMPPlaylist)

        Friend Sub New(ByVal Lists As IEnumerable(Of IWMPPlaylist))
            Me.Lists = Lists.ToList()
        End Sub

        Public ReadOnly Property count As Integer
            Get
                Return Lists.Count
            End Get
        End Property

        Public ReadOnly Property Item(ByVal Index As Integer) As IWMPPlaylist
            Get
                Return Lists(Index)
            End Get
        End Property

    End Class

    'プレイヤーの再生リスト: ミュージックフォルダの Playlists にある再生リストファイル
    Public Class IWMPPlaylistCollection

        Public Function getAll() As IWMPPlaylistArray
            Return New IWMPPlaylistArray(LoadAll())
        End Function

        Public Function getByName(ByVal Name As String) As IWMPPlaylistArray
            Return New IWMPPlaylistArray(LoadAll().Where(Function(p) p.name = Name))
        End Function

        Private Shared Function LoadAll() As IEnumerable(Of IWMPPlaylist)
            Dim Dir As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.MyMusic), "Playlists")
            Dim Files As String() = If(Directory.Exists(Dir), Directory.GetFiles(Dir), New String() {})
            Array.Sort(Files)
            Return Files.Select(AddressOf IWMPPlaylist.Load)
        End Function

    End Class

    'プレイヤーの設定
    Public Class IWMPSettings

        Public Property autoStart As Boolean = True
        Public Property volume As Integer = 50
        Friend LoopMode As Boolean = False

        Public Sub setMode(ByVal Mode As String, ByVal Value As Boolean)
            ' Only loop is kept; other modes such as shuffle are ignored here, while the real
            ' settings object applies them.
            If Mode.ToLower() = "loop" Then LoopMode = Value
        End Sub

    End Class

    '再生操作
    Public Class IWMPControls

        Private ReadOnly Player As AxWMPLib.AxWindowsMediaPlayer

        Friend Sub New(ByVal Player As AxWMPLib.AxWindowsMediaPlayer)
            Me.Player = Player
        End Sub

        Public Sub play()
            Player.Play()
        End Sub

        Public Sub pause()
            Player.Pause()
        End Sub

        Public Sub [next]()
            Player.MoveBy(1)
        End Sub

        Public Sub previous()
            Player.MoveBy(-1)
        End Sub

        Public Property currentPosition As Double
            Get
                Return Player.Position
            End Get
            Set(ByVal value As Double)
                Player.Position = value
            End Set
        End Property

        Public Property currentItem As IWMPMedia
            Get
                Return Player.currentMedia
            End Get
            Set(ByVal value As IWMPMedia)
                Player.SetCurrent(value)
            End Set
        End Property

    End Class

End Namespace
