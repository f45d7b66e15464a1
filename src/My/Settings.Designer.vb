Namespace My

    ''' <summary>
    ''' The settings that Form1 and MyApplication keep per user, written as Visual Basic's settings
    ''' designer writes them.
    ''' </summary>
    Partial Friend NotInheritable Class MySettings
        Inherits Global.System.Configuration.ApplicationSettingsBase

        Private Shared defaultInstance As MySettings = CType(Synchronized(New MySettings()), MySettings)
        Private Shared addedHandler As Boolean

        Public Shared ReadOnly Property [Default]() As MySettings
            Get
                If Not addedHandler Then
                    AddHandler My.Application.Shutdown, AddressOf AutoSaveSettings
                    addedHandler = True
                End If
                Return defaultInstance
            End Get
        End Property

        Private Shared Sub AutoSaveSettings(sender As Object, e As EventArgs)
            If My.Application.SaveMySettingsOnExit Then
                My.Settings.Save()
            End If
        End Sub

        Public Overrides Sub Save()
            ' Mono saves a setting that has not been read since it was loaded as an empty value, so
            ' each one is first given its own value.
            For Each p As Global.System.Configuration.SettingsProperty In Properties
                Me(p.Name) = Me(p.Name)
            Next
            MyBase.Save()
        End Sub

        <Global.System.Configuration.UserScopedSetting(), Global.System.Configuration.DefaultSettingValue("192.168.1.1")> _
        Public Property pingあて先() As String
            Get
                Return CType(Me("pingあて先"), String)
            End Get
            Set(value As String)
                Me("pingあて先") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSetting(), Global.System.Configuration.DefaultSettingValue("60")> _
        Public Property 確認間隔() As String
            Get
                Return CType(Me("確認間隔"), String)
            End Get
            Set(value As String)
                Me("確認間隔") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSetting(), Global.System.Configuration.DefaultSettingValue("C:\!!20151116test")> _
        Public Property 確認結果保存フォルダパス() As String
            Get
                Return CType(Me("確認結果保存フォルダパス"), String)
            End Get
            Set(value As String)
                Me("確認結果保存フォルダパス") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSetting(), Global.System.Configuration.DefaultSettingValue("True")> _
        Public Property 初回起動() As Boolean
            Get
                Return CType(Me("初回起動"), Boolean)
            End Get
            Set(value As Boolean)
                Me("初回起動") = value
            End Set
        End Property
    End Class

    <HideModuleName()> _
    Friend Module MySettingsProperty

        Friend ReadOnly Property Settings() As MySettings
            Get
                Return MySettings.Default
            End Get
        End Property
    End Module
End Namespace
