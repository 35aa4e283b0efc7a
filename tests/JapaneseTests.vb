Imports System.Globalization
Imports System.Threading

''' <summary>Japanese texts: the ja satellite resources when the Option language is Japanese.</summary>
Public Class JapaneseTests

    <Fact>
    Public Sub JapaneseOptionShowsMainWindowAndMessagesInJapanese()
        Dim settings As LCRMeterSampleApplication.My.MySettings = LCRMeterSampleApplication.My.MySettings.Default
        Dim saved As String = settings.Language
        Dim culture As CultureInfo = Nothing, uiCulture As CultureInfo = Nothing
        Ui.Run(Sub()
                   culture = Thread.CurrentThread.CurrentCulture
                   uiCulture = Thread.CurrentThread.CurrentUICulture
               End Sub)
        Dim title As String = Nothing, group As String = Nothing, texts As New List(Of String)
        settings.Language = "ja-JP"
        Try
            Program.Start(Sub(main)
                              title = main.Text
                              group = main.Gbx_Interface.Text
                              ' A host name is no IP address: two messages, then no connection.
                              main.Rbtn_LAN.Checked = True
                              main.Tbx_LAN_address.Text = "instrument"
                              Ui.Answer("OK", texts)
                              Ui.Answer("OK", texts)
                              main.Btn_LCR.PerformClick()
                          End Sub)
        Finally
            ' The program saved the setting on exit, and its thread kept the Japanese culture.
            settings.Language = saved
            settings.Save()
            Ui.Run(Sub()
                       Thread.CurrentThread.CurrentCulture = culture
                       Thread.CurrentThread.CurrentUICulture = uiCulture
                   End Sub)
        End Try
        Assert.Equal("LCRメータ サンプルアプリケーション", title)
        Assert.Equal("インターフェース", group)
        Assert.Equal("IPアドレスが不正です。", texts(0))
        Assert.StartsWith("測定器に接続できませんでした。" & vbCrLf & "次の項目を確認してください。", texts(1))
    End Sub

End Class
