Imports System.Collections.Concurrent
Imports System.Runtime.ExceptionServices
Imports System.Threading
Imports MovieSticker2

''' <summary>
''' 本体をプログラムと同じく My.Application.Run で起動し、メインフォームの Shown で
''' 手順を実行してから終了する。すべて1本の UI スレッドで動かす。
''' </summary>
Public MustInherit Class PlayerTest
    Implements IDisposable

    ''' <summary>
    ''' Actions are run one at a time, in arrival order, by the single UI thread, and all test steps
    ''' go through it.
    ''' </summary>
    Private Shared ReadOnly Work As New BlockingCollection(Of Action)()
    ''' <summary>
    ''' The thread is started when the class is first used and is kept for the whole test run.
    ''' </summary>
    Private Shared ReadOnly UIThread As Thread = StartUIThread()

    Protected Shared ReadOnly DataDir As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "data")
    Protected Shared ReadOnly MovieA As String = Path.Combine(DataDir, "a.mp4")
    Protected Shared ReadOnly MovieB As String = Path.Combine(DataDir, "b.mp4")
    Protected ReadOnly Temp As String = Path.Combine(Path.GetTempPath(), "mvst2-" & Guid.NewGuid().ToString("N"))

    Friend Shared ReadOnly Property Settings As MovieSticker2.My.MySettings
        Get
            Return MovieSticker2.My.MySettings.Default
        End Get
    End Property

    Friend Shared ReadOnly Property Forms As MovieSticker2.My.MyProject.MyForms
        Get
            Return MovieSticker2.My.MyProject.Forms
        End Get
    End Property

    'プレイヤーの再生リストの置き場所
    Protected Shared ReadOnly PlaylistDir As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.MyMusic), "Playlists")
    ''' <summary>
    ''' These playlist files are kept outside Temp, so Dispose deletes them one by one.
    ''' </summary>
    Private ReadOnly Written As New List(Of String)()

    Protected Sub New()
        Directory.CreateDirectory(Temp)
        '設定を既定値に戻す (Mono の Reset は保存済みの値を残す)
        OnUI(Sub()
                 For Each P As Configuration.SettingsProperty In Settings.Properties
                     ' Defaults are stored as text, so each one is parsed to its property type
                     ' with the type converter, using invariant culture.
                     Settings(P.Name) = ComponentModel.TypeDescriptor.GetConverter(P.PropertyType).ConvertFromInvariantString(CStr(P.DefaultValue))
                 Next
             End Sub)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Directory.Delete(Temp, True)
        Written.ForEach(AddressOf File.Delete)
    End Sub

    'プレイヤーの再生リストを置き、その名前を返す
    Protected Function WritePlaylist(ByVal Ext As String, ByVal Content As String) As String
        Directory.CreateDirectory(PlaylistDir)
        Dim Name As String = "mvst2-test-" & Guid.NewGuid().ToString("N")
        Dim P As String = Path.Combine(PlaylistDir, Name & "." & Ext)
        ' Replacing {title} with the generated name makes the .wpl title equal the returned name,
        ' which is what getByName matches.
        File.WriteAllText(P, Content.Replace("{title}", Name))
        Written.Add(P)
        Return Name
    End Function

    '動画を並べた .wpl
    Protected Function WriteWpl(ParamArray Items As String()) As String
        Return WritePlaylist("wpl", "<?wpl version=""1.0""?><smil><head><title>{title}</title></head><body><seq>" &
                             String.Concat(Items.Select(Function(i) "<media src=""" & i & """/>")) & "</seq></body></smil>")
    End Function

    Private Shared Function StartUIThread() As Thread
        Dim T As New Thread(Sub()
                                'メッセージループの中の例外はダイアログにせず、テストの失敗にする
                                AddHandler Application.ThreadException, Sub(s, e) DialogError = ExceptionDispatchInfo.Capture(e.Exception)
                                ' GetConsumingEnumerable blocks while the queue is empty, so the
                                ' thread idles between OnUI calls.
                                For Each A In Work.GetConsumingEnumerable()
                                    A()
                                Next
                            End Sub)
        ' The thread is a background thread, so its endless loop does not keep the process alive;
        ' WinForms needs the STA apartment, which must be set before Start.
        T.IsBackground = True
        T.SetApartmentState(ApartmentState.STA)
        T.Start()
        Return T
    End Function

    '手順を UI スレッドで実行し、例外はテストへ返す
    Protected Shared Sub OnUI(ByVal Body As Action)
        Dim Err As ExceptionDispatchInfo = Nothing
        Dim Done As New ManualResetEventSlim()
        ' Done is set in Finally, so the caller is released whether Body succeeds or throws.
        Work.Add(Sub()
                     Try
                         Body()
                     Catch ex As Exception
                         Err = ExceptionDispatchInfo.Capture(ex)
                     Finally
                         Done.Set()
                     End Try
                 End Sub)
        ' Waits at most two minutes; Err.Throw keeps the stack trace from the UI thread.
        If Not Done.Wait(120000) Then Throw New TimeoutException()
        If Err IsNot Nothing Then Err.Throw()
    End Sub

    '引数 Args で起動し、表示後に Script を実行して終了する
    Friend Shared Sub Run(ByVal Script As Action(Of frmMain), ParamArray Args As String())
        ' Application.Run blocks until the main form closes, so the whole run happens inside this
        ' one queued action.
        OnUI(Sub()
                 Dim F As frmMain = Forms.frmMain
                 Dim Err As ExceptionDispatchInfo = Nothing
                 DialogError = Nothing
                 '本体の Shown の後、プレイヤーのイベントが届く前に始める (イベントの処理は手順の待ちの中で動く)
                 AddHandler F.Shown, Sub()
                                         ' Script runs inside the Shown handler, so its own waits
                                         ' must pump messages, as WaitUntil does; its exception is
                                         ' held so that the form still closes.
                                         Try
                                             Script(F)
                                         Catch ex As Exception
                                             Err = ExceptionDispatchInfo.Capture(ex)
                                         End Try
                                         If Not F.IsDisposed Then F.Close()
                                     End Sub
                 MovieSticker2.My.MyProject.Application.Run(Args)
                 ' These are dropped so that the next Run gets fresh dialog instances.
                 Forms.frmListEdit = Nothing
                 Forms.frmOption = Nothing
                 Forms.frmVolume = Nothing
                 ' If both are set, the dialog's failure is thrown and the script's error is
                 ' dropped.
                 If DialogError IsNot Nothing Then DialogError.Throw()
                 If Err IsNot Nothing Then Err.Throw()
             End Sub)
    End Sub

    'ダイアログの中で失敗したテストの例外
    Private Shared DialogError As ExceptionDispatchInfo

    '次に開くモーダルダイアログを Answer で処理する。失敗したらダイアログを閉じ、Run がその例外を投げる
    '(Ready が真になるまで待つ。ダイアログの Shown の中でメッセージが処理されるときに使う)
    Protected Shared Sub OnDialog(ByVal Answer As Action(Of Form), Optional ByVal Ready As Func(Of Form, Boolean) = Nothing)
        ' Remembering the forms already open lets the timer pick only a new modal form. Polling is
        ' needed because ShowDialog blocks the caller, and the 50 ms timer ticks inside the
        ' dialog's own message loop.
        Dim Before As Form() = Application.OpenForms.Cast(Of Form)().ToArray()
        Dim Tmr As New System.Windows.Forms.Timer() With {.Interval = 50}
        AddHandler Tmr.Tick, Sub()
                                 Dim Dlg As Form = Application.OpenForms.Cast(Of Form)().
                                     LastOrDefault(Function(f) f.Modal AndAlso f.Visible AndAlso Not Before.Contains(f))
                                 If Dlg Is Nothing OrElse (Ready IsNot Nothing AndAlso Not Ready(Dlg)) Then Exit Sub
                                 ' The timer is stopped before Answer runs, so each call handles
                                 ' one dialog even if Answer opens another.
                                 Tmr.Dispose()
                                 Try
                                     Answer(Dlg)
                                 Catch ex As Exception
                                     DialogError = ExceptionDispatchInfo.Capture(ex)
                                     ' Cancel closes the dialog so that ShowDialog returns and Run
                                     ' can rethrow DialogError instead of hanging.
                                     Dlg.DialogResult = DialogResult.Cancel
                                 End Try
                             End Sub
        Tmr.Start()
    End Sub

    '次のダイアログを Result で閉じる。Before は閉じる前に呼ぶ (次のダイアログの用意など)
    Protected Shared Sub Answer(ByVal Result As DialogResult, Optional ByVal Before As Action = Nothing)
        OnDialog(Sub(d)
                     ' Before runs while this dialog is still open, so it can arm the handler for
                     ' the next dialog. For example, Answer(Yes, Sub() AnswerFile(List)) confirms
                     ' a prompt and then fills the file dialog that follows it.
                     If Before IsNot Nothing Then Before()
                     d.DialogResult = Result
                 End Sub)
    End Sub

    '次のファイル選択ダイアログでファイル名 FilePath を選ぶ
    Protected Shared Sub AnswerFile(ByVal FilePath As String)
        OnDialog(Sub(d)
                     ' Takes the dialog's second ComboBox as the file name box, then confirms with
                     ' the accept button.
                     Controls(Of ComboBox)(d)(1).Text = FilePath
                     CType(d.AcceptButton, Button).PerformClick()
                 End Sub)
    End Sub

    ''' <summary>
    ''' Searches depth first, so each match comes before the matches nested inside it.
    ''' </summary>
    Protected Shared Function Controls(Of T As Control)(ByVal Parent As Control) As List(Of T)
        Dim Found As New List(Of T)()
        For Each c As Control In Parent.Controls
            If TypeOf c Is T Then Found.Add(CType(c, T))
            Found.AddRange(Controls(Of T)(c))
        Next
        Return Found
    End Function

    Protected Shared Sub ClickButton(ByVal Parent As Control, ByVal Text As String)
        Controls(Of Button)(Parent).First(Function(b) b.Text = Text).PerformClick()
    End Sub

    'カーソルを Pos に動かしてマウスイベント (MouseDown, MouseMove, MouseUp) を起こす
    Protected Shared Sub Mouse(ByVal Target As Control, ByVal EventName As String, ByVal Pos As Point)
        ' Waits until the cursor is really at Pos, then calls the protected On<EventName> by
        ' reflection; the arguments always carry 0,0, so only the cursor holds Pos.
        Cursor.Position = Pos
        WaitUntil(Function() Control.MousePosition = Pos)
        GetType(Control).GetMethod("On" & EventName, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).
            Invoke(Target, {New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0)})
    End Sub

    Protected Shared Function Field(ByVal Target As Object, ByVal Name As String) As Object
        ' GetField gives Nothing for an unknown name, and GetValue then throws
        ' NullReferenceException.
        Return Target.GetType().GetField(Name, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(Target)
    End Function

    '再生状態の変化を記録する
    Protected Shared Function States(ByVal F As frmMain) As List(Of Integer)
        Dim Seen As New List(Of Integer)()
        ' The list is filled only as events arrive during WaitUntil or Pump, so attach it before
        ' the changes of interest.
        AddHandler F.wmpMain.PlayStateChange, Sub(s, e) Seen.Add(e.newState)
        Return Seen
    End Function

    Protected Shared Function Title(ByVal F As frmMain) As String
        Return CStr(Field(F, "TitleStr"))
    End Function

    Protected Shared Function Message(ByVal F As frmMain) As String
        Return CStr(Field(F, "MessageStr"))
    End Function

    'Until が真になるまでメッセージを処理する
    Protected Shared Sub WaitUntil(ByVal Until As Func(Of Boolean), Optional ByVal Seconds As Double = 10)
        Dim Limit As Date = Now.AddSeconds(Seconds)
        ' A condition that is already true returns at once; each round runs DoEvents so that
        ' timers and player events fire, then sleeps 10 ms.
        Do Until Until()
            If Now > Limit Then Throw New TimeoutException("条件が満たされませんでした")
            Application.DoEvents()
            Thread.Sleep(10)
        Loop
    End Sub

    Protected Shared Sub Pump(ByVal Milliseconds As Integer)
        ' For example, Pump(300) gives the player's 50 ms timer about six ticks.
        Dim Limit As Date = Now.AddMilliseconds(Milliseconds)
        WaitUntil(Function() Now > Limit)
    End Sub

    Protected Function WriteList(ByVal Name As String, ParamArray Items As String()) As String
        ' The file is written into Temp, so Dispose removes it.
        Dim P As String = Path.Combine(Temp, Name)
        MovieSticker2.XmlIO.clsXML.WriteXML(P, Items)
        Return P
    End Function

End Class
