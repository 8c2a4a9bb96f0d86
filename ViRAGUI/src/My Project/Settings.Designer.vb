Option Strict On
Option Explicit On

Namespace My

    'The program's settings: user scope for what FormMain_Load and FormMain_FormClosing read
    'and write, application scope (app.config) for the update server and the website.
    Partial Friend NotInheritable Class MySettings
        Inherits Global.System.Configuration.ApplicationSettingsBase

        Private Shared defaultInstance As MySettings = CType(Global.System.Configuration.ApplicationSettingsBase.Synchronized(New MySettings()), MySettings)

        Public Shared ReadOnly Property [Default]() As MySettings
            Get
                Return defaultInstance
            End Get
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("")> _
        Public Property strSnapshotDirectory() As String
            Get
                Return CType(Me("strSnapshotDirectory"), String)
            End Get
            Set
                Me("strSnapshotDirectory") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("")> _
        Public Property strSnapshotSession() As String
            Get
                Return CType(Me("strSnapshotSession"), String)
            End Get
            Set
                Me("strSnapshotSession") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("")> _
        Public Property strSnapshotVariant() As String
            Get
                Return CType(Me("strSnapshotVariant"), String)
            End Get
            Set
                Me("strSnapshotVariant") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("")> _
        Public Property strCOMPort() As String
            Get
                Return CType(Me("strCOMPort"), String)
            End Get
            Set
                Me("strCOMPort") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("Hz")> _
        Public Property cbUnit() As String
            Get
                Return CType(Me("cbUnit"), String)
            End Get
            Set
                Me("cbUnit") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("1000")> _
        Public Property maxFrequency() As Integer
            Get
                Return CType(Me("maxFrequency"), Integer)
            End Get
            Set
                Me("maxFrequency") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("0")> _
        Public Property minFrequency() As Integer
            Get
                Return CType(Me("minFrequency"), Integer)
            End Get
            Set
                Me("minFrequency") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("30")> _
        Public Property NUM_GRID_X() As Integer
            Get
                Return CType(Me("NUM_GRID_X"), Integer)
            End Get
            Set
                Me("NUM_GRID_X") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("5")> _
        Public Property NUM_GRID_Y() As Integer
            Get
                Return CType(Me("NUM_GRID_Y"), Integer)
            End Get
            Set
                Me("NUM_GRID_Y") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("5")> _
        Public Property SNAP_RADIUS() As Integer
            Get
                Return CType(Me("SNAP_RADIUS"), Integer)
            End Get
            Set
                Me("SNAP_RADIUS") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("True")> _
        Public Property bolShowHz() As Boolean
            Get
                Return CType(Me("bolShowHz"), Boolean)
            End Get
            Set
                Me("bolShowHz") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("True")> _
        Public Property bolShowRPM() As Boolean
            Get
                Return CType(Me("bolShowRPM"), Boolean)
            End Get
            Set
                Me("bolShowRPM") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("False")> _
        Public Property bolShowViRAStyleMags() As Boolean
            Get
                Return CType(Me("bolShowViRAStyleMags"), Boolean)
            End Get
            Set
                Me("bolShowViRAStyleMags") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("False")> _
        Public Property bolTakeScreenshot() As Boolean
            Get
                Return CType(Me("bolTakeScreenshot"), Boolean)
            End Get
            Set
                Me("bolTakeScreenshot") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("False")> _
        Public Property bolSnapshotDetailAsLegend() As Boolean
            Get
                Return CType(Me("bolSnapshotDetailAsLegend"), Boolean)
            End Get
            Set
                Me("bolSnapshotDetailAsLegend") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("True")> _
        Public Property boluseDotLine() As Boolean
            Get
                Return CType(Me("boluseDotLine"), Boolean)
            End Get
            Set
                Me("boluseDotLine") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("True")> _
        Public Property bolUseHighQual() As Boolean
            Get
                Return CType(Me("bolUseHighQual"), Boolean)
            End Get
            Set
                Me("bolUseHighQual") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("False")> _
        Public Property bolShowComponentName() As Boolean
            Get
                Return CType(Me("bolShowComponentName"), Boolean)
            End Get
            Set
                Me("bolShowComponentName") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("True")> _
        Public Property bolShowComponentMain() As Boolean
            Get
                Return CType(Me("bolShowComponentMain"), Boolean)
            End Get
            Set
                Me("bolShowComponentMain") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("True")> _
        Public Property bolShowComponentTail() As Boolean
            Get
                Return CType(Me("bolShowComponentTail"), Boolean)
            End Get
            Set
                Me("bolShowComponentTail") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("True")> _
        Public Property bolShowComponentEngine() As Boolean
            Get
                Return CType(Me("bolShowComponentEngine"), Boolean)
            End Get
            Set
                Me("bolShowComponentEngine") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("True")> _
        Public Property bolShowComponentMisc() As Boolean
            Get
                Return CType(Me("bolShowComponentMisc"), Boolean)
            End Get
            Set
                Me("bolShowComponentMisc") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("False")> _
        Public Property bolShowMeas() As Boolean
            Get
                Return CType(Me("bolShowMeas"), Boolean)
            End Get
            Set
                Me("bolShowMeas") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("Lime")> _
        Public Property colLive() As Global.System.Drawing.Color
            Get
                Return CType(Me("colLive"), Global.System.Drawing.Color)
            End Get
            Set
                Me("colLive") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("Yellow")> _
        Public Property colChannel1() As Global.System.Drawing.Color
            Get
                Return CType(Me("colChannel1"), Global.System.Drawing.Color)
            End Get
            Set
                Me("colChannel1") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("Cyan")> _
        Public Property colChannel2() As Global.System.Drawing.Color
            Get
                Return CType(Me("colChannel2"), Global.System.Drawing.Color)
            End Get
            Set
                Me("colChannel2") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("Magenta")> _
        Public Property colChannel3() As Global.System.Drawing.Color
            Get
                Return CType(Me("colChannel3"), Global.System.Drawing.Color)
            End Get
            Set
                Me("colChannel3") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("Orange")> _
        Public Property colChannel4() As Global.System.Drawing.Color
            Get
                Return CType(Me("colChannel4"), Global.System.Drawing.Color)
            End Get
            Set
                Me("colChannel4") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("2")> _
        Public Property SelectedIntegrator() As Integer
            Get
                Return CType(Me("SelectedIntegrator"), Integer)
            End Get
            Set
                Me("SelectedIntegrator") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("True")> _
        Public Property bolFirstStart() As Boolean
            Get
                Return CType(Me("bolFirstStart"), Boolean)
            End Get
            Set
                Me("bolFirstStart") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("False")> _
        Public Property bolAutoCheckUpateOnStart() As Boolean
            Get
                Return CType(Me("bolAutoCheckUpateOnStart"), Boolean)
            End Get
            Set
                Me("bolAutoCheckUpateOnStart") = value
            End Set
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("https://www.example.com/vira/update/")> _
        Public ReadOnly Property UpdateServerURL() As String
            Get
                Return CType(Me("UpdateServerURL"), String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("https://www.example.com/")> _
        Public ReadOnly Property WebsiteURL() As String
            Get
                Return CType(Me("WebsiteURL"), String)
            End Get
        End Property
    End Class

    <Global.Microsoft.VisualBasic.HideModuleNameAttribute()> _
    Friend Module MySettingsProperty

        Friend ReadOnly Property Settings() As Global.ViRAGUI.My.MySettings
            Get
                Return Global.ViRAGUI.My.MySettings.Default
            End Get
        End Property
    End Module
End Namespace
