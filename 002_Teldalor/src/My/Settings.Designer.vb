Option Strict On
Option Explicit On


Namespace My
    
    Partial Friend NotInheritable Class MySettings
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("guest")>  _
        Public Property SUserID() As String
            Get
                Return CType(Me("SUserID"),String)
            End Get
            Set
                Me("SUserID") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("1")>  _
        Public Property SBGUnit() As Integer
            Get
                Return CType(Me("SBGUnit"),Integer)
            End Get
            Set
                Me("SBGUnit") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("1")>  _
        Public Property SMeter() As Integer
            Get
                Return CType(Me("SMeter"),Integer)
            End Get
            Set
                Me("SMeter") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("6")>  _
        Public Property SCom() As Integer
            Get
                Return CType(Me("SCom"),Integer)
            End Get
            Set
                Me("SCom") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("1")>  _
        Public Property SBPUnit() As Integer
            Get
                Return CType(Me("SBPUnit"),Integer)
            End Get
            Set
                Me("SBPUnit") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("1")>  _
        Public Property SHeightUnit() As Integer
            Get
                Return CType(Me("SHeightUnit"),Integer)
            End Get
            Set
                Me("SHeightUnit") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("1")>  _
        Public Property SWeightUnit() As Integer
            Get
                Return CType(Me("SWeightUnit"),Integer)
            End Get
            Set
                Me("SWeightUnit") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("1")>  _
        Public Property SLang() As Integer
            Get
                Return CType(Me("SLang"),Integer)
            End Get
            Set
                Me("SLang") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("guest")>  _
        Public Property SUserName() As String
            Get
                Return CType(Me("SUserName"),String)
            End Get
            Set
                Me("SUserName") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("1")>  _
        Public Property SUserNo() As Integer
            Get
                Return CType(Me("SUserNo"),Integer)
            End Get
            Set
                Me("SUserNo") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("1")>  _
        Public Property SThermoUnit() As Integer
            Get
                Return CType(Me("SThermoUnit"),Integer)
            End Get
            Set
                Me("SThermoUnit") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property IsHid() As Boolean
            Get
                Return CType(Me("IsHid"),Boolean)
            End Get
            Set
                Me("IsHid") = value
            End Set
        End Property
    End Class
End Namespace
