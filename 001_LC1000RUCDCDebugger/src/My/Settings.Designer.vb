Option Strict On
Option Explicit On


Namespace My
    
    <Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.VisualStudio.Editors.SettingsDesigner.SettingsSingleFileGenerator", "10.0.0.0"),  _
     Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
    Partial Friend NotInheritable Class MySettings
        Inherits Global.System.Configuration.ApplicationSettingsBase
        
        Private Shared defaultInstance As MySettings = CType(Global.System.Configuration.ApplicationSettingsBase.Synchronized(New MySettings()),MySettings)
        
#Region "My.Settings Auto-Save Functionality"
#If _MyType = "WindowsForms" Then
    Private Shared addedHandler As Boolean

    Private Shared addedHandlerLockObject As New Object

    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
    Private Shared Sub AutoSaveSettings(ByVal sender As Global.System.Object, ByVal e As Global.System.EventArgs)
        If My.Application.SaveMySettingsOnExit Then
            My.Settings.Save()
        End If
    End Sub
#End If
#End Region
        
        Public Shared ReadOnly Property [Default]() As MySettings
            Get
                
#If _MyType = "WindowsForms" Then
               If Not addedHandler Then
                    SyncLock addedHandlerLockObject
                        If Not addedHandler Then
                            AddHandler My.Application.Shutdown, AddressOf AutoSaveSettings
                            addedHandler = True
                        End If
                    End SyncLock
                End If
#End If
                Return defaultInstance
            End Get
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property CHK_UARTRATE() As Boolean
            Get
                Return CType(Me("CHK_UARTRATE"),Boolean)
            End Get
            Set
                Me("CHK_UARTRATE") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property CHK_SLEEPTIME() As Boolean
            Get
                Return CType(Me("CHK_SLEEPTIME"),Boolean)
            End Get
            Set
                Me("CHK_SLEEPTIME") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property CHK_TXADDR() As Boolean
            Get
                Return CType(Me("CHK_TXADDR"),Boolean)
            End Get
            Set
                Me("CHK_TXADDR") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property CHK_WORKMODE() As Boolean
            Get
                Return CType(Me("CHK_WORKMODE"),Boolean)
            End Get
            Set
                Me("CHK_WORKMODE") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property CHK_RFPOWER() As Boolean
            Get
                Return CType(Me("CHK_RFPOWER"),Boolean)
            End Get
            Set
                Me("CHK_RFPOWER") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property CHK_SAVECFG() As Boolean
            Get
                Return CType(Me("CHK_SAVECFG"),Boolean)
            End Get
            Set
                Me("CHK_SAVECFG") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property TXT_UARTRATE() As String
            Get
                Return CType(Me("TXT_UARTRATE"),String)
            End Get
            Set
                Me("TXT_UARTRATE") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property TXT_SLEEPTIME() As String
            Get
                Return CType(Me("TXT_SLEEPTIME"),String)
            End Get
            Set
                Me("TXT_SLEEPTIME") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property TXT_TXADDR() As String
            Get
                Return CType(Me("TXT_TXADDR"),String)
            End Get
            Set
                Me("TXT_TXADDR") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property TXT_WORKMODE() As String
            Get
                Return CType(Me("TXT_WORKMODE"),String)
            End Get
            Set
                Me("TXT_WORKMODE") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property TXT_RFPOWER() As String
            Get
                Return CType(Me("TXT_RFPOWER"),String)
            End Get
            Set
                Me("TXT_RFPOWER") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property CHK_TXADDRB() As Boolean
            Get
                Return CType(Me("CHK_TXADDRB"),Boolean)
            End Get
            Set
                Me("CHK_TXADDRB") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property TXT_TXADDRB() As String
            Get
                Return CType(Me("TXT_TXADDRB"),String)
            End Get
            Set
                Me("TXT_TXADDRB") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property CHK_MODE1() As Boolean
            Get
                Return CType(Me("CHK_MODE1"),Boolean)
            End Get
            Set
                Me("CHK_MODE1") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property CHK_MODE2() As Boolean
            Get
                Return CType(Me("CHK_MODE2"),Boolean)
            End Get
            Set
                Me("CHK_MODE2") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property CHK_MODE3() As Boolean
            Get
                Return CType(Me("CHK_MODE3"),Boolean)
            End Get
            Set
                Me("CHK_MODE3") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property CHK_MODE4() As Boolean
            Get
                Return CType(Me("CHK_MODE4"),Boolean)
            End Get
            Set
                Me("CHK_MODE4") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property TXT_INTERVAL() As String
            Get
                Return CType(Me("TXT_INTERVAL"),String)
            End Get
            Set
                Me("TXT_INTERVAL") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property TXT_DATA_LENGTH() As String
            Get
                Return CType(Me("TXT_DATA_LENGTH"),String)
            End Get
            Set
                Me("TXT_DATA_LENGTH") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property PORTNAME_A() As String
            Get
                Return CType(Me("PORTNAME_A"),String)
            End Get
            Set
                Me("PORTNAME_A") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property PORTNAME_B() As String
            Get
                Return CType(Me("PORTNAME_B"),String)
            End Get
            Set
                Me("PORTNAME_B") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property CHK_MODE5() As Boolean
            Get
                Return CType(Me("CHK_MODE5"),Boolean)
            End Get
            Set
                Me("CHK_MODE5") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0")>  _
        Public Property CHK_MODE() As Integer
            Get
                Return CType(Me("CHK_MODE"),Integer)
            End Get
            Set
                Me("CHK_MODE") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property CFG_RATE_A() As String
            Get
                Return CType(Me("CFG_RATE_A"),String)
            End Get
            Set
                Me("CFG_RATE_A") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property CFG_RATE_B() As String
            Get
                Return CType(Me("CFG_RATE_B"),String)
            End Get
            Set
                Me("CFG_RATE_B") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property CHK_LOCALADDR() As Boolean
            Get
                Return CType(Me("CHK_LOCALADDR"),Boolean)
            End Get
            Set
                Me("CHK_LOCALADDR") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property TXT_LOCALADDR() As String
            Get
                Return CType(Me("TXT_LOCALADDR"),String)
            End Get
            Set
                Me("TXT_LOCALADDR") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0")>  _
        Public Property FLOW_TEST_MODE() As Integer
            Get
                Return CType(Me("FLOW_TEST_MODE"),Integer)
            End Get
            Set
                Me("FLOW_TEST_MODE") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("10000")>  _
        Public Property VAL_TOTAL_LEN() As Decimal
            Get
                Return CType(Me("VAL_TOTAL_LEN"),Decimal)
            End Get
            Set
                Me("VAL_TOTAL_LEN") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("100")>  _
        Public Property VAL_PACKET_LEN() As Decimal
            Get
                Return CType(Me("VAL_PACKET_LEN"),Decimal)
            End Get
            Set
                Me("VAL_PACKET_LEN") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property TXT_WAKEUPTIME() As String
            Get
                Return CType(Me("TXT_WAKEUPTIME"),String)
            End Get
            Set
                Me("TXT_WAKEUPTIME") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property CHK_WAKEUPTIME() As Boolean
            Get
                Return CType(Me("CHK_WAKEUPTIME"),Boolean)
            End Get
            Set
                Me("CHK_WAKEUPTIME") = value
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
        Friend ReadOnly Property Settings() As Global.LC_1000RU_CDC_Debugger.My.MySettings
            Get
                Return Global.LC_1000RU_CDC_Debugger.My.MySettings.Default
            End Get
        End Property
    End Module
End Namespace
