Option Strict On
Option Explicit On

Namespace My

    <Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute(), _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.VisualStudio.Editors.SettingsDesigner.SettingsSingleFileGenerator", "16.0.0.0")> _
    Partial Friend NotInheritable Class MySettings
        Inherits Global.System.Configuration.ApplicationSettingsBase

        Private Shared defaultInstance As MySettings = CType(Global.System.Configuration.ApplicationSettingsBase.Synchronized(New MySettings()), MySettings)

        Public Shared ReadOnly Property [Default]() As MySettings
            Get
                Return defaultInstance
            End Get
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("")> _
        Public Property Usr() As String
            Get
                Return CType(Me("Usr"), String)
            End Get
            Set(ByVal value As String)
                Me("Usr") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("")> _
        Public Property NomUsr() As String
            Get
                Return CType(Me("NomUsr"), String)
            End Get
            Set(ByVal value As String)
                Me("NomUsr") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("")> _
        Public Property Psw() As String
            Get
                Return CType(Me("Psw"), String)
            End Get
            Set(ByVal value As String)
                Me("Psw") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("False")> _
        Public Property IndCltNum() As Boolean
            Get
                Return CType(Me("IndCltNum"), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me("IndCltNum") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("False")> _
        Public Property IndPvdNum() As Boolean
            Get
                Return CType(Me("IndPvdNum"), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me("IndPvdNum") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("False")> _
        Public Property IndPrdNum() As Boolean
            Get
                Return CType(Me("IndPrdNum"), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me("IndPrdNum") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("")> _
        Public Property LngClt() As String
            Get
                Return CType(Me("LngClt"), String)
            End Get
            Set(ByVal value As String)
                Me("LngClt") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("")> _
        Public Property LngNumDoc() As String
            Get
                Return CType(Me("LngNumDoc"), String)
            End Get
            Set(ByVal value As String)
                Me("LngNumDoc") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("")> _
        Public Property LngPlu() As String
            Get
                Return CType(Me("LngPlu"), String)
            End Get
            Set(ByVal value As String)
                Me("LngPlu") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("")> _
        Public Property LngPrd() As String
            Get
                Return CType(Me("LngPrd"), String)
            End Get
            Set(ByVal value As String)
                Me("LngPrd") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("")> _
        Public Property LngPvd() As String
            Get
                Return CType(Me("LngPvd"), String)
            End Get
            Set(ByVal value As String)
                Me("LngPvd") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("")> _
        Public Property MonRef() As String
            Get
                Return CType(Me("MonRef"), String)
            End Get
            Set(ByVal value As String)
                Me("MonRef") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("")> _
        Public Property MonSis() As String
            Get
                Return CType(Me("MonSis"), String)
            End Get
            Set(ByVal value As String)
                Me("MonSis") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("")> _
        Public Property TipTsaClt() As String
            Get
                Return CType(Me("TipTsaClt"), String)
            End Get
            Set(ByVal value As String)
                Me("TipTsaClt") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("")> _
        Public Property TipTsaPvd() As String
            Get
                Return CType(Me("TipTsaPvd"), String)
            End Get
            Set(ByVal value As String)
                Me("TipTsaPvd") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("")> _
        Public Property Cia() As String
            Get
                Return CType(Me("Cia"), String)
            End Get
            Set(ByVal value As String)
                Me("Cia") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("")> _
        Public Property NomCia() As String
            Get
                Return CType(Me("NomCia"), String)
            End Get
            Set(ByVal value As String)
                Me("NomCia") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("")> _
        Public Property RznSoc() As String
            Get
                Return CType(Me("RznSoc"), String)
            End Get
            Set(ByVal value As String)
                Me("RznSoc") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("")> _
        Public Property Suc() As String
            Get
                Return CType(Me("Suc"), String)
            End Get
            Set(ByVal value As String)
                Me("Suc") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("")> _
        Public Property NomSuc() As String
            Get
                Return CType(Me("NomSuc"), String)
            End Get
            Set(ByVal value As String)
                Me("NomSuc") = value
            End Set
        End Property
    End Class
End Namespace

Namespace My

    <Global.Microsoft.VisualBasic.HideModuleNameAttribute(), _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute()> _
    Friend Module MySettingsProperty

        <Global.System.ComponentModel.Design.HelpKeywordAttribute("My.Settings")> _
        Friend ReadOnly Property Settings() As Global.CfgSrv.My.MySettings
            Get
                Return Global.CfgSrv.My.MySettings.Default
            End Get
        End Property
    End Module
End Namespace
