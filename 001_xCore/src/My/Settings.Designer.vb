Option Strict On
Option Explicit On

' Host addresses of the gateway, report, API and CDN servers (modGateway.URL). They all point at
' 127.0.0.1 here; a caller may set other addresses at run time through MySettings.Default.

Namespace My

    <Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.VisualStudio.Editors.SettingsDesigner.SettingsSingleFileGenerator", "16.0.0.0"),  _
     Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
    Public NotInheritable Partial Class MySettings
        Inherits Global.System.Configuration.ApplicationSettingsBase

        Private Shared defaultInstance As MySettings = CType(Global.System.Configuration.ApplicationSettingsBase.Synchronized(New MySettings()),MySettings)

        Public Shared ReadOnly Property [Default]() As MySettings
            Get
                Return defaultInstance
            End Get
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("http://127.0.0.1:59080/x1/")>  _
        Public Property xGatewayURL_X1() As String
            Get
                Return CType(Me("xGatewayURL_X1"),String)
            End Get
            Set
                Me("xGatewayURL_X1") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("http://127.0.0.1:59080/x2/")>  _
        Public Property xGatewayURL_X2() As String
            Get
                Return CType(Me("xGatewayURL_X2"),String)
            End Get
            Set
                Me("xGatewayURL_X2") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("http://127.0.0.1:59080/b1/")>  _
        Public Property xGatewayURL_B1() As String
            Get
                Return CType(Me("xGatewayURL_B1"),String)
            End Get
            Set
                Me("xGatewayURL_B1") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("http://127.0.0.1:59080/w8/")>  _
        Public Property xGatewayURL_W8() As String
            Get
                Return CType(Me("xGatewayURL_W8"),String)
            End Get
            Set
                Me("xGatewayURL_W8") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("http://127.0.0.1:59080/lb1/")>  _
        Public Property xGatewayURL_LB1() As String
            Get
                Return CType(Me("xGatewayURL_LB1"),String)
            End Get
            Set
                Me("xGatewayURL_LB1") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("http://127.0.0.1:59080/stg1/")>  _
        Public Property xGatewayURL_STG1() As String
            Get
                Return CType(Me("xGatewayURL_STG1"),String)
            End Get
            Set
                Me("xGatewayURL_STG1") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("http://127.0.0.1:59080/e2/")>  _
        Public Property xGatewayURL_E2() As String
            Get
                Return CType(Me("xGatewayURL_E2"),String)
            End Get
            Set
                Me("xGatewayURL_E2") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("http://127.0.0.1:59080/w2/")>  _
        Public Property xGatewayURL_W2() As String
            Get
                Return CType(Me("xGatewayURL_W2"),String)
            End Get
            Set
                Me("xGatewayURL_W2") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("http://127.0.0.1:59080/w2s/")>  _
        Public Property xGatewayURL_W2S() As String
            Get
                Return CType(Me("xGatewayURL_W2S"),String)
            End Get
            Set
                Me("xGatewayURL_W2S") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("http://127.0.0.1:59080/api/")>  _
        Public Property xGatewayURL_API() As String
            Get
                Return CType(Me("xGatewayURL_API"),String)
            End Get
            Set
                Me("xGatewayURL_API") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("http://127.0.0.1:59080/devapi/")>  _
        Public Property xGatewayURL_DEV_API() As String
            Get
                Return CType(Me("xGatewayURL_DEV_API"),String)
            End Get
            Set
                Me("xGatewayURL_DEV_API") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("http://127.0.0.1:59080/tstapi/")>  _
        Public Property xGatewayURL_TST_API() As String
            Get
                Return CType(Me("xGatewayURL_TST_API"),String)
            End Get
            Set
                Me("xGatewayURL_TST_API") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("http://127.0.0.1:59080/cdn/")>  _
        Public Property xGatewayURL_CDN() As String
            Get
                Return CType(Me("xGatewayURL_CDN"),String)
            End Get
            Set
                Me("xGatewayURL_CDN") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("http://127.0.0.1:59080/devcdn/")>  _
        Public Property xGatewayURL_DEV_CDN() As String
            Get
                Return CType(Me("xGatewayURL_DEV_CDN"),String)
            End Get
            Set
                Me("xGatewayURL_DEV_CDN") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("http://127.0.0.1:59080/tstcdn/")>  _
        Public Property xGatewayURL_TST_CDN() As String
            Get
                Return CType(Me("xGatewayURL_TST_CDN"),String)
            End Get
            Set
                Me("xGatewayURL_TST_CDN") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("http://127.0.0.1:59080/ob-cdn/")>  _
        Public Property xGatewayURL_OB_CDN() As String
            Get
                Return CType(Me("xGatewayURL_OB_CDN"),String)
            End Get
            Set
                Me("xGatewayURL_OB_CDN") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("http://127.0.0.1:59080/ob1/")>  _
        Public Property xGatewayURL_OB1_59433() As String
            Get
                Return CType(Me("xGatewayURL_OB1_59433"),String)
            End Get
            Set
                Me("xGatewayURL_OB1_59433") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("http://127.0.0.1:59080/ob2/")>  _
        Public Property xGatewayURL_OB2_59433() As String
            Get
                Return CType(Me("xGatewayURL_OB2_59433"),String)
            End Get
            Set
                Me("xGatewayURL_OB2_59433") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("http://127.0.0.1:59080/x1-standby/")>  _
        Public Property xGatewayURL_X1_60443() As String
            Get
                Return CType(Me("xGatewayURL_X1_60443"),String)
            End Get
            Set
                Me("xGatewayURL_X1_60443") = value
            End Set
        End Property
    End Class
End Namespace

Namespace My

    <Global.Microsoft.VisualBasic.HideModuleNameAttribute(),  _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute()>  _
    Friend Module MySettingsProperty

        <Global.System.ComponentModel.Design.HelpKeywordAttribute("My.Settings")>  _
        Friend ReadOnly Property Settings() As Global.xCore.My.MySettings
            Get
                Return Global.xCore.My.MySettings.Default
            End Get
        End Property
    End Module
End Namespace
