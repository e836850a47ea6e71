Imports System.Configuration
Imports System.Security.Cryptography

Namespace My

    <SettingsProvider(GetType(ProveedorProtegido))>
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

    ''' <summary>
    ''' Writes the database and service passwords, and the connection string that holds one, to the
    ''' settings file encrypted for this user (DPAPI). A value saved before in plain text is read as
    ''' it is.
    ''' </summary>
    Friend Class ProveedorProtegido
        Inherits LocalFileSettingsProvider

        Private Shared ReadOnly Protegidos As String() = {"Contrasena", "PassQS", "CadenaConexion"}

        Public Overrides Function GetPropertyValues(ByVal context As SettingsContext, ByVal propiedades As SettingsPropertyCollection) As SettingsPropertyValueCollection
            Dim valores As SettingsPropertyValueCollection = MyBase.GetPropertyValues(context, propiedades)
            For Each nombre As String In Protegidos
                Dim valor As SettingsPropertyValue = valores(nombre)
                If valor IsNot Nothing AndAlso CStr(valor.PropertyValue) <> "" Then
                    Try
                        valor.PropertyValue = Text.Encoding.UTF8.GetString(ProtectedData.Unprotect(Convert.FromBase64String(CStr(valor.PropertyValue)), Nothing, DataProtectionScope.CurrentUser))
                    Catch ex As FormatException
                    Catch ex As CryptographicException
                    End Try
                End If
            Next
            Return valores
        End Function

        Public Overrides Sub SetPropertyValues(ByVal context As SettingsContext, ByVal valores As SettingsPropertyValueCollection)
            Dim guardados As New SettingsPropertyValueCollection
            For Each valor As SettingsPropertyValue In valores
                If Protegidos.Contains(valor.Name) AndAlso CStr(valor.PropertyValue) <> "" Then
                    Dim protegido As New SettingsPropertyValue(valor.Property)
                    protegido.PropertyValue = Convert.ToBase64String(ProtectedData.Protect(Text.Encoding.UTF8.GetBytes(CStr(valor.PropertyValue)), Nothing, DataProtectionScope.CurrentUser))
                    guardados.Add(protegido)
                Else
                    guardados.Add(valor)
                End If
            Next
            MyBase.SetPropertyValues(context, guardados)
        End Sub

    End Class

End Namespace
