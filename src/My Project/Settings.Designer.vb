Namespace My
    ' The program's settings, kept in AutoUpdate.exe.config (app.config) so they can be changed there.
    Partial Friend NotInheritable Class MySettings
        Inherits Global.System.Configuration.ApplicationSettingsBase

        Public Shared ReadOnly Property [Default] As MySettings = CType(Synchronized(New MySettings()), MySettings)

        ''' <summary>The address of the control web service (wsControle.Service1).</summary>
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),
         Global.System.Configuration.DefaultSettingValueAttribute("http://ws.updates.example/wsControle/Service1.asmx")>
        Public ReadOnly Property AutoUpdate_wsControle_Service1 As String
            Get
                Return CType(Me("AutoUpdate_wsControle_Service1"), String)
            End Get
        End Property
    End Class
End Namespace
