Namespace My

    Partial Friend NotInheritable Class MySettings

        ''' <summary>
        ''' Mono writes a setting that was never assigned as an empty value, which would replace its
        ''' default at the next start, so each one is assigned its own value before saving.
        ''' </summary>
        Public Overrides Sub Save()
            For Each Impostazione As System.Configuration.SettingsProperty In Me.Properties
                Me(Impostazione.Name) = Me(Impostazione.Name)
            Next
            MyBase.Save()
        End Sub

    End Class

End Namespace
