Imports System.Configuration

Namespace My

    ' The events of the settings class (My.Settings), beside its generated part Settings.Designer.vb.
    Partial Friend NotInheritable Class MySettings

        ''' <summary>
        ''' The values that the program's config gives (app.config: applicationSettings and userSettings)
        ''' are the settings' defaults, as .NET reads them. Mono's provider hands on the config's
        ''' userSettings to the user's level without their values, so that a user setting not yet saved
        ''' by the user (Reports) read the compiled default instead. The config file is opened here
        ''' itself: once a SOAP client has run, System.Web's configuration answers GetSection.
        ''' </summary>
        Public Sub New()
            Dim config As Configuration = ConfigurationManager.OpenMappedExeConfiguration(New ExeConfigurationFileMap With {.ExeConfigFilename = AppDomain.CurrentDomain.SetupInformation.ConfigurationFile}, ConfigurationUserLevel.None)
            For Each grupo As String In {"applicationSettings", "userSettings"}
                Dim seccao = TryCast(config.GetSection(grupo & "/" & GetType(MySettings).FullName), ClientSettingsSection)
                If seccao Is Nothing Then Continue For
                For Each definicao As SettingElement In seccao.Settings
                    If Properties(definicao.Name) IsNot Nothing Then Properties(definicao.Name).DefaultValue = definicao.Value.ValueXml.InnerText
                Next
            Next
        End Sub

        ''' <summary>
        ''' Mono's Save writes a setting that still holds its default (one that the program has not read
        ''' yet, or not changed) as an empty value: each one is given its own value again first.
        ''' </summary>
        Private Sub MySettings_SettingsSaving(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.SettingsSaving
            For Each valor As SettingsPropertyValue In PropertyValues
                valor.PropertyValue = valor.PropertyValue
            Next
        End Sub

    End Class

End Namespace
