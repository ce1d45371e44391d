Namespace My

    'The program's user settings: Form1_Load reads them into the boxes and Form1_Closing stores
    'them; MyApplication saves them at shutdown (SaveMySettingsOnExit).
    Partial Friend NotInheritable Class MySettings
        Inherits Global.System.Configuration.ApplicationSettingsBase

        Private Shared defaultInstance As MySettings = CType(Global.System.Configuration.ApplicationSettingsBase.Synchronized(New MySettings()), MySettings)

        Private Shared addedHandler As Boolean

        Private Shared addedHandlerLockObject As New Object

        Private Shared Sub AutoSaveSettings(sender As Global.System.Object, e As Global.System.EventArgs)
            If My.Application.SaveMySettingsOnExit Then
                My.Settings.Save()
            End If
        End Sub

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

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("1")> _
        Public Property UserNoiseGenTemp() As String
            Get
                Return CType(Me("UserNoiseGenTemp"), String)
            End Get
            Set(value As String)
                Me("UserNoiseGenTemp") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("3")> _
        Public Property UserSplitterInsertionLoss() As String
            Get
                Return CType(Me("UserSplitterInsertionLoss"), String)
            End Get
            Set(value As String)
                Me("UserSplitterInsertionLoss") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("1")> _
        Public Property UserNoiseFigure() As String
            Get
                Return CType(Me("UserNoiseFigure"), String)
            End Get
            Set(value As String)
                Me("UserNoiseFigure") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("0.5")> _
        Public Property UserFeedLoss() As String
            Get
                Return CType(Me("UserFeedLoss"), String)
            End Get
            Set(value As String)
                Me("UserFeedLoss") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("0.5")> _
        Public Property UserStepAttInsLoss() As String
            Get
                Return CType(Me("UserStepAttInsLoss"), String)
            End Get
            Set(value As String)
                Me("UserStepAttInsLoss") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("10")> _
        Public Property UserStepDwell() As String
            Get
                Return CType(Me("UserStepDwell"), String)
            End Get
            Set(value As String)
                Me("UserStepDwell") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("10")> _
        Public Property UserDwellTime() As String
            Get
                Return CType(Me("UserDwellTime"), String)
            End Get
            Set(value As String)
                Me("UserDwellTime") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("x")> _
        Public Property UserLogFilePath() As String
            Get
                Return CType(Me("UserLogFilePath"), String)
            End Get
            Set(value As String)
                Me("UserLogFilePath") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("COM1")> _
        Public Property UserComPortName() As String
            Get
                Return CType(Me("UserComPortName"), String)
            End Get
            Set(value As String)
                Me("UserComPortName") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("")> _
        Public Property UserTransitsFilePath() As String
            Get
                Return CType(Me("UserTransitsFilePath"), String)
            End Get
            Set(value As String)
                Me("UserTransitsFilePath") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("24")> _
        Public Property UserRepeatHours() As String
            Get
                Return CType(Me("UserRepeatHours"), String)
            End Get
            Set(value As String)
                Me("UserRepeatHours") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("0000")> _
        Public Property UserCalTime() As String
            Get
                Return CType(Me("UserCalTime"), String)
            End Get
            Set(value As String)
                Me("UserCalTime") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("2")> _
        Public Property UserTransitHours() As String
            Get
                Return CType(Me("UserTransitHours"), String)
            End Get
            Set(value As String)
                Me("UserTransitHours") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("True")> _
        Public Property UserUseSplitter() As Boolean
            Get
                Return CType(Me("UserUseSplitter"), Boolean)
            End Get
            Set(value As Boolean)
                Me("UserUseSplitter") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("False")> _
        Public Property UserUseLogFile() As Boolean
            Get
                Return CType(Me("UserUseLogFile"), Boolean)
            End Get
            Set(value As Boolean)
                Me("UserUseLogFile") = value
            End Set
        End Property
    End Class

    <Global.Microsoft.VisualBasic.HideModuleNameAttribute()> _
    Friend Module MySettingsProperty

        Friend ReadOnly Property Settings() As Global.Calibrator_Controller.My.MySettings
            Get
                Return Global.Calibrator_Controller.My.MySettings.Default
            End Get
        End Property

    End Module

End Namespace
