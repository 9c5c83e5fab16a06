Option Strict On
Option Explicit On


Namespace AppSettings

    ''' <summary>
    ''' The library's own settings class, reached through SettingsAccessor.Settings.
    ''' </summary>
    Friend NotInheritable Class SettingsStore
        Inherits Global.System.Configuration.ApplicationSettingsBase

        Private Shared defaultInstance As SettingsStore = CType(Global.System.Configuration.ApplicationSettingsBase.Synchronized(New SettingsStore()), SettingsStore)

        Public Shared ReadOnly Property [Default]() As SettingsStore
            Get
                Return defaultInstance
            End Get
        End Property
    End Class
End Namespace
