' The user settings this form reads and writes through My.Settings: the balance-hint modes
' (YETSJ, YETSD), the window's place and size, and where each of the toolbars GJ1 to GJ4 is docked.
Option Strict On
Option Explicit On

Namespace My

    Partial Friend NotInheritable Class MySettings
        Inherits Global.System.Configuration.ApplicationSettingsBase

        Private Shared defaultInstance As MySettings = CType(Global.System.Configuration.ApplicationSettingsBase.Synchronized(New MySettings), MySettings)

        Public Shared ReadOnly Property [Default]() As MySettings
            Get
                Return defaultInstance
            End Get
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("JE")>
        Public Property YETSJ() As String
            Get
                Return CType(Me("YETSJ"), String)
            End Get
            Set(ByVal value As String)
                Me("YETSJ") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("JE")>
        Public Property YETSD() As String
            Get
                Return CType(Me("YETSD"), String)
            End Get
            Set(ByVal value As String)
                Me("YETSD") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("5, 5")>
        Public Property FormLocation() As Global.System.Drawing.Point
            Get
                Return CType(Me("FormLocation"), Global.System.Drawing.Point)
            End Get
            Set(ByVal value As Global.System.Drawing.Point)
                Me("FormLocation") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("940, 740")>
        Public Property FormSize() As Global.System.Drawing.Size
            Get
                Return CType(Me("FormSize"), Global.System.Drawing.Size)
            End Get
            Set(ByVal value As Global.System.Drawing.Size)
                Me("FormSize") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("Top")>
        Public Property GJ1P() As String
            Get
                Return CType(Me("GJ1P"), String)
            End Get
            Set(ByVal value As String)
                Me("GJ1P") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("Right")>
        Public Property GJ2P() As String
            Get
                Return CType(Me("GJ2P"), String)
            End Get
            Set(ByVal value As String)
                Me("GJ2P") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("Bottom")>
        Public Property GJ3P() As String
            Get
                Return CType(Me("GJ3P"), String)
            End Get
            Set(ByVal value As String)
                Me("GJ3P") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("Bottom")>
        Public Property GJ4P() As String
            Get
                Return CType(Me("GJ4P"), String)
            End Get
            Set(ByVal value As String)
                Me("GJ4P") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("3, 0")>
        Public Property GJ1() As Global.System.Drawing.Point
            Get
                Return CType(Me("GJ1"), Global.System.Drawing.Point)
            End Get
            Set(ByVal value As Global.System.Drawing.Point)
                Me("GJ1") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("0, 3")>
        Public Property GJ2() As Global.System.Drawing.Point
            Get
                Return CType(Me("GJ2"), Global.System.Drawing.Point)
            End Get
            Set(ByVal value As Global.System.Drawing.Point)
                Me("GJ2") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("3, 0")>
        Public Property GJ3() As Global.System.Drawing.Point
            Get
                Return CType(Me("GJ3"), Global.System.Drawing.Point)
            End Get
            Set(ByVal value As Global.System.Drawing.Point)
                Me("GJ3") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("171, 0")>
        Public Property GJ4() As Global.System.Drawing.Point
            Get
                Return CType(Me("GJ4"), Global.System.Drawing.Point)
            End Get
            Set(ByVal value As Global.System.Drawing.Point)
                Me("GJ4") = value
            End Set
        End Property
    End Class
End Namespace

Namespace My

    <Global.Microsoft.VisualBasic.HideModuleNameAttribute()>
    Friend Module MySettingsProperty

        <Global.System.ComponentModel.Design.HelpKeywordAttribute("My.Settings")>
        Friend ReadOnly Property Settings() As Global.LANNEREN.My.MySettings
            Get
                Return Global.LANNEREN.My.MySettings.Default
            End Get
        End Property
    End Module
End Namespace
