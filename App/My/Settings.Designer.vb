Option Strict On
Option Explicit On

Namespace My

    ''' <summary>
    ''' The program's settings: one switch a program that the main window lists, and the address of
    ''' the update server.
    ''' </summary>
    Partial Friend NotInheritable Class MySettings
        Inherits Global.System.Configuration.ApplicationSettingsBase

        Private Shared defaultInstance As MySettings = CType(Global.System.Configuration.ApplicationSettingsBase.Synchronized(New MySettings()), MySettings)

        Public Shared ReadOnly Property [Default]() As MySettings
            Get
                Return defaultInstance
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("http://127.0.0.1:8765/")> _
        Public ReadOnly Property UpdateServer() As String
            Get
                Return CType(Me("UpdateServer"), String)
            End Get
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("True")> _
        Public Property ComodoDragon() As Boolean
            Get
                Return CType(Me("ComodoDragon"), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me("ComodoDragon") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("True")> _
        Public Property Filezilla() As Boolean
            Get
                Return CType(Me("Filezilla"), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me("Filezilla") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("True")> _
        Public Property GoogleChrome() As Boolean
            Get
                Return CType(Me("GoogleChrome"), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me("GoogleChrome") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("True")> _
        Public Property MozillaFirefox() As Boolean
            Get
                Return CType(Me("MozillaFirefox"), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me("MozillaFirefox") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("True")> _
        Public Property MozillaSeaMonkey() As Boolean
            Get
                Return CType(Me("MozillaSeaMonkey"), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me("MozillaSeaMonkey") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("True")> _
        Public Property MozillaSunbird() As Boolean
            Get
                Return CType(Me("MozillaSunbird"), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me("MozillaSunbird") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("True")> _
        Public Property MozillaThunderbird() As Boolean
            Get
                Return CType(Me("MozillaThunderbird"), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me("MozillaThunderbird") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("True")> _
        Public Property PaleMoon() As Boolean
            Get
                Return CType(Me("PaleMoon"), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me("PaleMoon") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("True")> _
        Public Property Rockmelt() As Boolean
            Get
                Return CType(Me("Rockmelt"), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me("Rockmelt") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("True")> _
        Public Property SRWareIron() As Boolean
            Get
                Return CType(Me("SRWareIron"), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me("SRWareIron") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("True")> _
        Public Property Skype() As Boolean
            Get
                Return CType(Me("Skype"), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me("Skype") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("True")> _
        Public Property Safari() As Boolean
            Get
                Return CType(Me("Safari"), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me("Safari") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("True")> _
        Public Property Maxthon() As Boolean
            Get
                Return CType(Me("Maxthon"), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me("Maxthon") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("True")> _
        Public Property AvantBrowser() As Boolean
            Get
                Return CType(Me("AvantBrowser"), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me("AvantBrowser") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("True")> _
        Public Property ComodoIcedragon() As Boolean
            Get
                Return CType(Me("ComodoIcedragon"), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me("ComodoIcedragon") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("True")> _
        Public Property Opera() As Boolean
            Get
                Return CType(Me("Opera"), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me("Opera") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("True")> _
        Public Property InternetExplorer() As Boolean
            Get
                Return CType(Me("InternetExplorer"), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me("InternetExplorer") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("True")> _
        Public Property Waterfox() As Boolean
            Get
                Return CType(Me("Waterfox"), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me("Waterfox") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("True")> _
        Public Property Midori() As Boolean
            Get
                Return CType(Me("Midori"), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me("Midori") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("True")> _
        Public Property SlimBoat() As Boolean
            Get
                Return CType(Me("SlimBoat"), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me("SlimBoat") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("True")> _
        Public Property Yandex() As Boolean
            Get
                Return CType(Me("Yandex"), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me("Yandex") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("True")> _
        Public Property Lunascape() As Boolean
            Get
                Return CType(Me("Lunascape"), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me("Lunascape") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("True")> _
        Public Property uTorrent() As Boolean
            Get
                Return CType(Me("uTorrent"), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me("uTorrent") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("True")> _
        Public Property Wyzo() As Boolean
            Get
                Return CType(Me("Wyzo"), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me("Wyzo") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("True")> _
        Public Property FossaMail() As Boolean
            Get
                Return CType(Me("FossaMail"), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me("FossaMail") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("True")> _
        Public Property Citrio() As Boolean
            Get
                Return CType(Me("Citrio"), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me("Citrio") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("True")> _
        Public Property GoogleChromeCanary() As Boolean
            Get
                Return CType(Me("GoogleChromeCanary"), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me("GoogleChromeCanary") = value
            End Set
        End Property
    End Class
End Namespace
