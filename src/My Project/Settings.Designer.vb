Option Strict On
Option Explicit On

Namespace My

    <Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute()> _
    Partial Friend NotInheritable Class MySettings
        Inherits Global.System.Configuration.ApplicationSettingsBase

        Private Shared defaultInstance As MySettings = CType(Global.System.Configuration.ApplicationSettingsBase.Synchronized(New MySettings()), MySettings)

#Region "My.Settings 自動保存機能"
        Private Shared addedHandler As Boolean

        Private Shared addedHandlerLockObject As New Object

        Private Shared Sub AutoSaveSettings(sender As Global.System.Object, e As Global.System.EventArgs)
            If My.Application.SaveMySettingsOnExit Then
                My.Settings.Save()
            End If
        End Sub
#End Region

        Public Shared ReadOnly Property [Default]() As MySettings
            Get
                If Not addedHandler Then
                    SyncLock addedHandlerLockObject
                        If Not addedHandler Then
                            AddHandler My.Application.Shutdown, AddressOf AutoSaveSettings
                            addedHandler = True
                        End If
                    End SyncLock
                End If
                Return defaultInstance
            End Get
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("False")> _
        Public Property AutoStart() As Boolean
            Get
                Return CType(Me("AutoStart"), Boolean)
            End Get
            Set(value As Boolean)
                Me("AutoStart") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("False")> _
        Public Property ResumeItem() As Boolean
            Get
                Return CType(Me("ResumeItem"), Boolean)
            End Get
            Set(value As Boolean)
                Me("ResumeItem") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("False")> _
        Public Property ResumeList() As Boolean
            Get
                Return CType(Me("ResumeList"), Boolean)
            End Get
            Set(value As Boolean)
                Me("ResumeList") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("True")> _
        Public Property AutoRepeat() As Boolean
            Get
                Return CType(Me("AutoRepeat"), Boolean)
            End Get
            Set(value As Boolean)
                Me("AutoRepeat") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("False")> _
        Public Property ShowBalloon() As Boolean
            Get
                Return CType(Me("ShowBalloon"), Boolean)
            End Get
            Set(value As Boolean)
                Me("ShowBalloon") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("20")> _
        Public Property BalloonTimeOut() As Integer
            Get
                Return CType(Me("BalloonTimeOut"), Integer)
            End Get
            Set(value As Integer)
                Me("BalloonTimeOut") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("490, 306")> _
        Public Property Size() As Global.System.Drawing.Size
            Get
                Return CType(Me("Size"), Global.System.Drawing.Size)
            End Get
            Set(value As Global.System.Drawing.Size)
                Me("Size") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("0, 0")> _
        Public Property Location() As Global.System.Drawing.Point
            Get
                Return CType(Me("Location"), Global.System.Drawing.Point)
            End Get
            Set(value As Global.System.Drawing.Point)
                Me("Location") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("0")> _
        Public Property ListType() As Integer
            Get
                Return CType(Me("ListType"), Integer)
            End Get
            Set(value As Integer)
                Me("ListType") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("")> _
        Public Property ListPath() As String
            Get
                Return CType(Me("ListPath"), String)
            End Get
            Set(value As String)
                Me("ListPath") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("0")> _
        Public Property MvIndex() As Integer
            Get
                Return CType(Me("MvIndex"), Integer)
            End Get
            Set(value As Integer)
                Me("MvIndex") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("True")> _
        Public Property ShowTitle() As Boolean
            Get
                Return CType(Me("ShowTitle"), Boolean)
            End Get
            Set(value As Boolean)
                Me("ShowTitle") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("Gray")> _
        Public Property WindowColor() As Global.System.Drawing.Color
            Get
                Return CType(Me("WindowColor"), Global.System.Drawing.Color)
            End Get
            Set(value As Global.System.Drawing.Color)
                Me("WindowColor") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("White")> _
        Public Property TitleColor() As Global.System.Drawing.Color
            Get
                Return CType(Me("TitleColor"), Global.System.Drawing.Color)
            End Get
            Set(value As Global.System.Drawing.Color)
                Me("TitleColor") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("50")> _
        Public Property Volume() As Integer
            Get
                Return CType(Me("Volume"), Integer)
            End Get
            Set(value As Integer)
                Me("Volume") = value
            End Set
        End Property

        'Mono: 読んだだけの設定は空の値で保存され、Color は Color.Empty で戻ってくるので、保存前に各値を代入し直す
        Protected Overrides Sub OnSettingsSaving(sender As Object, e As Global.System.ComponentModel.CancelEventArgs)
            For Each p As Global.System.Configuration.SettingsProperty In Me.Properties
                Me(p.Name) = Me(p.Name)
            Next
            MyBase.OnSettingsSaving(sender, e)
        End Sub

    End Class

End Namespace

Namespace My

    <Global.Microsoft.VisualBasic.HideModuleNameAttribute(), _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute()> _
    Friend Module MySettingsProperty

        <Global.System.ComponentModel.Design.HelpKeywordAttribute("My.Settings")> _
        Friend ReadOnly Property Settings() As Global.MovieSticker2.My.MySettings
            Get
                Return Global.MovieSticker2.My.MySettings.Default
            End Get
        End Property

    End Module

End Namespace
