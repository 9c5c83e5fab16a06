Option Strict On
Option Explicit On


Namespace AppSettings

    <Global.Microsoft.VisualBasic.HideModuleNameAttribute(), _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Friend Module SettingsAccessor

        <Global.System.ComponentModel.Design.HelpKeywordAttribute("My.Settings")> _
        Friend ReadOnly Property Settings() As SettingsStore
            Get
                Return SettingsStore.[Default]
            End Get
        End Property
    End Module
End Namespace
