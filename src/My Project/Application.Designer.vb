Option Strict On
Option Explicit On

Namespace My

    Partial Friend Class MyApplication

        <Global.System.Diagnostics.DebuggerStepThroughAttribute()> _
        Public Sub New()
            MyBase.New(Global.Microsoft.VisualBasic.ApplicationServices.AuthenticationMode.Windows)
            Me.IsSingleInstance = False
            Me.EnableVisualStyles = True
            Me.SaveMySettingsOnExit = True
            Me.ShutdownStyle = Global.Microsoft.VisualBasic.ApplicationServices.ShutdownMode.AfterMainFormCloses
        End Sub

        <Global.System.Diagnostics.DebuggerStepThroughAttribute()> _
        Protected Overrides Sub OnCreateMainForm()
            Me.MainForm = Global.MovieSticker2.frmMain
            'Mono: 終了時に NotifyIcon のファイナライザーがプロセスを落とすので、メインフォームと一緒に破棄する
            AddHandler Global.MovieSticker2.frmMain.FormClosed, Sub() Global.MovieSticker2.frmMain.ntfMain.Dispose()
        End Sub

    End Class

End Namespace
