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

        ' Mono's settings provider saves the settings that still hold their default as empty values,
        ' so each one is set to itself before a save and keeps its value.
        Protected Overrides Sub OnSettingsSaving(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs)
            For Each propiedad As SettingsProperty In Me.Properties
                Me(propiedad.Name) = Me(propiedad.Name)
            Next
            MyBase.OnSettingsSaving(sender, e)
        End Sub

    End Class

End Namespace
