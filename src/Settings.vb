Namespace My

    Partial Friend NotInheritable Class MySettings
        ' Mono's settings provider writes a setting that was not changed in this session as empty, so
        ' a default such as firmaDPI would be lost: every value is set again before saving.
        Public Overrides Sub Save()
            For Each setting As System.Configuration.SettingsProperty In Me.Properties
                Me(setting.Name) = Me(setting.Name)
            Next
            MyBase.Save()
        End Sub
    End Class
End Namespace
