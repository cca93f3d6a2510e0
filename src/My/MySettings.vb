Namespace My

    Partial Friend NotInheritable Class MySettings

        ''' <summary>
        ''' Mono's settings provider writes a user setting that was not assigned in this session as a blank value,
        ''' so each user setting is assigned its current value before the settings are saved.
        ''' </summary>
        Public Overrides Sub Save()
            For Each setting As Global.System.Configuration.SettingsProperty In Me.Properties
                If setting.Attributes.Contains(GetType(Global.System.Configuration.UserScopedSettingAttribute)) Then
                    Me(setting.Name) = Me(setting.Name)
                End If
            Next
            MyBase.Save()
        End Sub

    End Class

End Namespace
