Namespace My
    ''' <summary>
    ''' User settings kept from one start to the next: the port, the half-duplex choice, the firmware
    ''' file and the ten free commands. The dialogs bind to them; MyApplication saves them on exit.
    ''' </summary>
    Partial Friend NotInheritable Class MySettings
        Inherits Global.System.Configuration.ApplicationSettingsBase

        Public Shared ReadOnly Property [Default] As MySettings = CType(Synchronized(New MySettings()), MySettings)

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("")>
        Public Property ComPort() As String
            Get
                Return CType(Me("ComPort"), String)
            End Get
            Set(value As String)
                Me("ComPort") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("False")>
        Public Property LoopBackON() As Boolean
            Get
                Return CType(Me("LoopBackON"), Boolean)
            End Get
            Set(value As Boolean)
                Me("LoopBackON") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("")>
        Public Property MotFileName() As String
            Get
                Return CType(Me("MotFileName"), String)
            End Get
            Set(value As String)
                Me("MotFileName") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("")>
        Public Property CmdScript1() As String
            Get
                Return CType(Me("CmdScript1"), String)
            End Get
            Set(value As String)
                Me("CmdScript1") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("")>
        Public Property CmdScript2() As String
            Get
                Return CType(Me("CmdScript2"), String)
            End Get
            Set(value As String)
                Me("CmdScript2") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("")>
        Public Property CmdScript3() As String
            Get
                Return CType(Me("CmdScript3"), String)
            End Get
            Set(value As String)
                Me("CmdScript3") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("")>
        Public Property CmdScript4() As String
            Get
                Return CType(Me("CmdScript4"), String)
            End Get
            Set(value As String)
                Me("CmdScript4") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("")>
        Public Property CmdScript5() As String
            Get
                Return CType(Me("CmdScript5"), String)
            End Get
            Set(value As String)
                Me("CmdScript5") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("")>
        Public Property CmdScript6() As String
            Get
                Return CType(Me("CmdScript6"), String)
            End Get
            Set(value As String)
                Me("CmdScript6") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("")>
        Public Property CmdScript7() As String
            Get
                Return CType(Me("CmdScript7"), String)
            End Get
            Set(value As String)
                Me("CmdScript7") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("")>
        Public Property CmdScript8() As String
            Get
                Return CType(Me("CmdScript8"), String)
            End Get
            Set(value As String)
                Me("CmdScript8") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("")>
        Public Property CmdScript9() As String
            Get
                Return CType(Me("CmdScript9"), String)
            End Get
            Set(value As String)
                Me("CmdScript9") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("")>
        Public Property CmdScript10() As String
            Get
                Return CType(Me("CmdScript10"), String)
            End Get
            Set(value As String)
                Me("CmdScript10") = value
            End Set
        End Property
    End Class
End Namespace
