Imports System.Text.RegularExpressions
Public Class Form_Comm

    ''' <summary>
    ''' Load event of Form_Comm.
    ''' </summary>
    Private Sub Form_Comm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Icon = My.Resources.LCR

        Cbx_COMM.Items.Clear()
        Tbx_Data.Clear()
    End Sub

    ''' <summary>
    ''' Click event of Btn_Send.
    ''' </summary>
    Private Sub Btn_Send_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Send.Click
        SendAndReceiveCommand()
    End Sub

    ''' <summary>
    ''' Key press event of Cbx_COMM.
    ''' </summary>
    Private Sub Cbx_COMM_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Cbx_COMM.KeyPress
        ' When [Enter] key is pressed.
        If e.KeyChar = Microsoft.VisualBasic.ChrW(Keys.Return) Then
            'The [Enter] key does not requires a sound.
            e.Handled = True
            SendAndReceiveCommand()
            ' Focus returns to the dropdown so the next command can be typed at once.
            Cbx_COMM.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Text change event of Tbx_Data.
    ''' </summary>
    Private Sub Tbx_Data_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Tbx_Data.TextChanged
        ' Moving the caret to the end before scrolling keeps the newest reply in view.
        Tbx_Data.SelectionStart = Tbx_Data.TextLength
        Tbx_Data.ScrollToCaret()
    End Sub

    ''' <summary>
    ''' Click event of Btn_Clear.
    ''' </summary>
    Private Sub Btn_Clear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Clear.Click
        Tbx_Data.Clear()
    End Sub

    ''' <summary>
    ''' Click event of Btn_EXIT.
    ''' </summary>
    Private Sub Btn_EXIT_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_EXIT.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Send and receive command from/to LCR Meter.
    ''' </summary>
    Private Sub SendAndReceiveCommand()
        ' Any "?" anywhere in the text makes it a query that waits for a reply.
        Dim RegEx As New Regex("[?]")

        ' Trimming keeps stray spaces from defeating the exact comparisons below.
        Dim strCommand As String = Cbx_COMM.Text.Trim
        Dim strResp As String = ""

        ' Change the cursor to the WaitCursor because the command may take a finite time to perform.
        Dim oldCursor As Cursor = Me.Cursor
        Me.Cursor = Cursors.WaitCursor

        ' Check whether the received command included "?". When received query command (e.g.: *IDN?), Write command and check the response.
        If RegEx.IsMatch(strCommand) = True Then
            ' "?" query command (e.g.: *IDN?) case.
            Dim timeout As Long = TimeoutDefault  ' Set the command timeout to 5000ms.
            ' The match is case-insensitive but exact, so ":meas?" gets the long timeout while a
            ' compound string such as ":MEAS?;*IDN?" keeps 5000 ms.
            If (String.Compare(strCommand, ":MEASURE?", True) = 0) Or (String.Compare(strCommand, ":MEAS?", True) = 0) Or (String.Compare(strCommand, "*TST?", True) = 0) Then
                ' These commands take 3 minutes to complete a measurement. Thus, the timeout is set to 180 seconds.
                timeout = TimeoutLonger
            End If
            ' Display the response message.
            InterfaceLib.WriteReadData(strCommand, strResp, timeout, True)
            ' Each reply ends with CRLF so the next one starts on its own line.
            Me.Tbx_Data.Text &= strResp & vbCrLf
        Else
            ' No "?" command (e.g.: :AUTO 1) case.
            InterfaceLib.WriteData(strCommand)
        End If

        ' Every send is added, so repeated and empty commands appear more than once in the
        ' dropdown.
        Cbx_COMM.Items.Add(strCommand)

        ' Restore the cursor.
        Me.Cursor = oldCursor
    End Sub
End Class
