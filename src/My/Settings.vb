Imports System.Configuration

Namespace My

    Partial Friend NotInheritable Class MySettings

        ' Mono's settings provider leaves out the user settings written in the program's .config
        ' file, so the service address set there is read here while no saved value replaces it.
        Protected Overrides Sub OnSettingsLoaded(ByVal sender As Object, ByVal e As SettingsLoadedEventArgs)
            MyBase.OnSettingsLoaded(sender, e)
            Dim seccion As ClientSettingsSection = TryCast(ConfigurationManager.GetSection("userSettings/GarroVan.My.MySettings"), ClientSettingsSection)
            If Me.UrlServicio = "" AndAlso seccion IsNot Nothing AndAlso seccion.Settings.Get("UrlServicio") IsNot Nothing Then
                Me.UrlServicio = seccion.Settings.Get("UrlServicio").Value.ValueXml.InnerText
            End If
        End Sub

    End Class

End Namespace
