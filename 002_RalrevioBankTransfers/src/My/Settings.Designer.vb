Option Strict On
Option Explicit On


Namespace My

    ''' <summary>
    ''' The part's settings (My.Settings), from Settings.settings. SLSPServerAddress is the address of
    ''' the bank's databanking server that SLSPInternet calls; a program points it elsewhere in the
    ''' userSettings section of its .config file.
    ''' </summary>
    <Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute(),
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.VisualStudio.Editors.SettingsDesigner.SettingsSingleFileGenerator", "17.0.0.0"),
     Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>
    Partial Friend NotInheritable Class MySettings
        Inherits Global.System.Configuration.ApplicationSettingsBase

        Private Shared defaultInstance As MySettings = CType(Global.System.Configuration.ApplicationSettingsBase.Synchronized(New MySettings()), MySettings)

        Public Shared ReadOnly Property [Default]() As MySettings
            Get
                Return defaultInstance
            End Get
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("https://ib.slsp.sk")>
        Public Property SLSPServerAddress() As String
            Get
                Return CType(Me("SLSPServerAddress"), String)
            End Get
            Set(value As String)
                Me("SLSPServerAddress") = value
            End Set
        End Property
    End Class

    <Global.Microsoft.VisualBasic.HideModuleNameAttribute(),
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
     Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute()>
    Friend Module MySettingsProperty

        <Global.System.ComponentModel.Design.HelpKeywordAttribute("My.Settings")>
        Friend ReadOnly Property Settings() As Global.Ralrevio.BankTransfers.My.MySettings
            Get
                Return Global.Ralrevio.BankTransfers.My.MySettings.Default
            End Get
        End Property
    End Module
End Namespace
