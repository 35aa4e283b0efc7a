Imports System.Reflection

Public Class Form_Version

    Private Sub Form_Version_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim Version As Version = System.Reflection.Assembly.GetExecutingAssembly.GetName().Version

        'アイコン
        Me.Icon = My.Resources.LCR

        'バージョン
        Lbl_Ver.Text = "Version " + Version.ToString()

    End Sub

    ''' <summary>
    ''' The OK button only closes this form.
    ''' </summary>
    Private Sub Btn_OK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_OK.Click
        Me.Close()
    End Sub
End Class
