Option Strict On
Option Explicit On

Namespace My

    ''' <summary>
    ''' The program's settings (app.config). AutoETagLite_BelleRio_Process is the payment service's
    ''' address, read by BelleRio.Process.
    ''' </summary>
    Partial Friend NotInheritable Class MySettings
        Inherits Global.System.Configuration.ApplicationSettingsBase

        Private Shared defaultInstance As MySettings = CType(Global.System.Configuration.ApplicationSettingsBase.Synchronized(New MySettings()), MySettings)

        Public Shared ReadOnly Property [Default]() As MySettings
            Get
                Return defaultInstance
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),
         Global.System.Configuration.DefaultSettingValueAttribute("http://127.0.0.1:8731/Process.asmx")>
        Public ReadOnly Property AutoETagLite_BelleRio_Process() As String
            Get
                Return CType(Me("AutoETagLite_BelleRio_Process"), String)
            End Get
        End Property
    End Class

End Namespace
