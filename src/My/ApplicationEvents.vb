Imports Microsoft.VisualBasic.ApplicationServices

Namespace My

    ' The following events are available for MyApplication:
    ' Startup: Raised when the application starts, before the startup form is created.
    Partial Friend Class MyApplication

        ''' <summary>
        ''' Takes the OS language before Form_Main's LanguageSet changes the thread culture: the
        ''' "AUTO" language follows it among Japanese, Chinese and English.
        ''' </summary>
        Private Sub MyApplication_Startup(ByVal sender As Object, ByVal e As StartupEventArgs) Handles Me.Startup
            Select Case Globalization.CultureInfo.CurrentUICulture.TwoLetterISOLanguageName
                Case "ja"
                    defaultlang = "ja-JP"
                Case "zh"
                    defaultlang = "zh-Hans"
                Case Else
                    defaultlang = "en-US"
            End Select
            ' Form_Main reads its resources while it is built, before its Load runs LanguageSet:
            ' the chosen language must already be the UI culture then.
            Threading.Thread.CurrentThread.CurrentUICulture = Globalization.CultureInfo.CreateSpecificCulture(If(My.Settings.Language = "AUTO", defaultlang, My.Settings.Language))
            ' Mono saves a setting that was never assigned during the run as an empty value, so
            ' each keeps its own value by being assigned it.
            For Each setting As Configuration.SettingsProperty In My.Settings.Properties
                My.Settings(setting.Name) = My.Settings(setting.Name)
            Next
        End Sub

    End Class

End Namespace
