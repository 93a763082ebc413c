Option Strict On
Option Explicit On


<Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
Friend NotInheritable Class Settings
    Inherits Global.System.Configuration.ApplicationSettingsBase

    Private Shared defaultInstance As Settings = New Settings

    Public Shared ReadOnly Property [Default]() As Settings
        Get
            Return defaultInstance
        End Get
    End Property

    <Global.System.Configuration.ApplicationScopedSettingAttribute(), _
     Global.System.Configuration.DefaultSettingValueAttribute("Host=localhost;Username=samplebrowse;Password=samplebrowse;Database=postgres")> _
    Public ReadOnly Property ConnectionString() As String
        Get
            Return CType(Me("ConnectionString"), String)
        End Get
    End Property
End Class

Namespace My
    
<Global.Microsoft.VisualBasic.HideModuleNameAttribute(),  _
 Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
Friend Module MySettingsProperty
    
    <Global.System.ComponentModel.Design.HelpKeywordAttribute("My.Settings")>  _
    Friend ReadOnly Property Settings() As Global.SampleBrowse.Settings
        Get
            Return Global.SampleBrowse.Settings.Default
        End Get
    End Property
End Module
End Namespace
