Namespace My

    Partial Friend NotInheritable Class MySettings

        ' A collection setting that still holds its default is written only once it is assigned,
        ' so the lists changed in place are assigned back before each save.
        Private Sub MySettings_SettingsSaving(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles Me.SettingsSaving
            AppGroups = AppGroups
            SettingGroups = SettingGroups
            AccountNames = AccountNames
            AccountNameCon = AccountNameCon
        End Sub

    End Class

End Namespace
