''' <summary>
''' Options dialog that mirrors three stored settings (language, decimal symbol, list separator)
''' into radio buttons on load and writes the checked buttons back to My.Settings when OK is
''' pressed. Radio changes touch nothing until OK reads them, so closing via Cancel keeps the stored
''' settings as they were.
''' </summary>
Public Class Form_Option
    Private Sub Form_Option_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        'アイコン
        Me.Icon = My.Resources.LCR
        ' An unrecognised language value falls back to checking the AUTO button.
        If My.Settings.Language = "AUTO" Then
            Rbtn_Lang_auto.Checked = True
        ElseIf My.Settings.Language = "ja-JP" Then
            Rbtn_Lang_ja.Checked = True
        ElseIf My.Settings.Language = "en-US" Then
            Rbtn_Lang_en.Checked = True
        Else
            Rbtn_Lang_auto.Checked = True
        End If

        ' Any nonzero value checks the comma button, so only 0 means period.
        If My.Settings.DecimalSymbol = 0 Then
            Rbtn_DSPeriod.Checked = True
        Else
            Rbtn_DSComma.Checked = True
        End If

        If My.Settings.Separator = 0 Then
            Rbtn_SComma.Checked = True
        Else
            Rbtn_SSemicolon.Checked = True
        End If

    End Sub

    Private Sub Btn_Option_OK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Option_OK.Click
        Dim Ret As String

        If Rbtn_Lang_auto.Checked = True Then
            Ret = "AUTO"
        ElseIf Rbtn_Lang_ja.Checked = True Then
            Ret = "ja-JP"
        ElseIf Rbtn_Lang_en.Checked = True Then
            Ret = "en-US"
        Else
            Ret = "AUTO"
        End If

        ' The message appears only when the choice differs from the stored value.
        If Ret <> My.Settings.Language Then
            MsgBox(My.Resources.LangChange)
            My.Settings.Language = Ret
        End If

        If Rbtn_DSPeriod.Checked = True Then
            My.Settings.DecimalSymbol = 0
        Else
            My.Settings.DecimalSymbol = 1
        End If

        If Rbtn_SComma.Checked = True Then
            My.Settings.Separator = 0
        Else
            My.Settings.Separator = 1
        End If

        ' Persists all three settings at once for later sessions.
        My.Settings.Save()

        Me.Close()
    End Sub

    Private Sub Btn_Option_Cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Option_Cancel.Click
        Me.Close()
    End Sub
End Class
