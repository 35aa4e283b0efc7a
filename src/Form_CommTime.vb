Imports System.Text.RegularExpressions

Public Class Form_CommTime
    Dim sw As New System.Diagnostics.Stopwatch     'Stopwatch
    Dim avemin As Integer = 1                      'Minimum number of averaging times
    Dim avemax As Integer = 1000                   'Maximum number of averaging times
    Dim flg_cancel As Boolean = False              'Process cancellation flag

    '********************************************************************************************************
    'After displaying the form
    '********************************************************************************************************
    Private Sub Form_CommTimm_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        'Displays interface information
        Me.Tbx_IF.Text = Variable.ifStr(Variable.check_if)

        'Initializes text boxes and combo boxes
        Me.Cbx_command.Items.Clear()
        Me.Cbx_query.Items.Clear()
        Me.Tbx_Data.Clear()
        Me.Tbx_commtime.Clear()
        Variable.CheckCommandErr()

        ' Models 0 to 6 are set to ASCII data and short format before testing; other models keep
        ' their current format.
        If Variable.Model = 0 Or Variable.Model = 1 Or Variable.Model = 2 Or Variable.Model = 3 Or Variable.Model = 4 Or Variable.Model = 5 Or Variable.Model = 6 Then
            Call SetDataFormat(0)     'ASCII FORM
            Call SetLongFormat(0)     'SHORT
        End If

        ' For model 7 only queries and the fixed buttons can be used, because command sending is
        ' turned off.
        If Variable.Model = 7 Then
            Cbx_command.Enabled = False   'disable CbxCommand
            Btn_command.Enabled = False   'disable Button send
        Else
            Cbx_command.Enabled = True    'enable CbxCommand
            Btn_command.Enabled = True    'enable Button send
        End If
    End Sub


    '****************************************************************************
    'Sends and/or receives data (ASCII strings)
    '****************************************************************************
    Private Sub send(ByRef text As String, Optional ByVal Timeout As Long = TimeoutDefault)

        Dim Read_Text As String = ""            'String to receive data
        Dim time_ave As Double                  'Response time
        Dim ave As Integer = 1                  'Average counter
        Dim aveCheck As Boolean
        Dim aveCount As Integer
        ' Only values from avemin to avemax (1 to 1000) are accepted by the check below.
        aveCount = Tbx_avecount.Text.StringToInteger(aveCheck)   'Number of averaging times

        ' This matches a '?' anywhere in the text, so "*TRG;:MEASure?" and "command;*OPC?" both
        ' count as inquiries.
        Dim reg As Regex = New Regex("[?]")     'Inquiry

        'Change the mouse cursor to the hourglass type
        Dim Cpreserv As Cursor = Me.Cursor
        ' The previous cursor is kept so that every exit path can restore it.
        Me.Cursor = Cursors.WaitCursor

        'Initializes the cancel flag
        flg_cancel = False

        'Sends the focus to the cancel button
        Btn_cancel.Focus()

        'Checks if an inquiry
        'Sends the message (determined whether it's valid as the inquiry or not)
        If reg.IsMatch(text) = False Then
            MsgBox(My.Resources.ErrQuery)
            Me.Cursor = Cpreserv
            Exit Sub

            'Checks the number of averaging times
        ElseIf aveCount < avemin Or avemax < aveCount Then
            MsgBox(My.Resources.ErrAverage)
            Me.Cursor = Cpreserv
            Exit Sub

        End If

        ' Only the time box is cleared; replies keep adding to the log until Clear is pressed.
        Me.Tbx_commtime.Clear()

        'Starts time measurement
        'Executes for the designated number of times.
        For ave = 1 To aveCount
            ' Start and Stop add to the same running total, so only the exchange itself is timed;
            ' the log update and the 10 ms wait are left out.
            sw.Start()                                                                      'Starts stopwatch
            Call WriteReadData(text, Read_Text, Timeout, True)                                   'Sends and/or receives data (ASCII strings)
            sw.Stop()                                                                       'Stops stopwatch
            Me.Tbx_Data.Text += Read_Text + vbCrLf
            Threading.Thread.Sleep(10)   'wait 10 msec after inquiry

            'Cancels averaging
            If flg_cancel = True Then
                ' The flag is checked only after a full exchange, so the current request always
                ' completes; clearing it keeps the next run from stopping at once.
                flg_cancel = False
                aveCount = ave      'exchanges done
                Exit For
            End If
        Next

        ' Average time in ms is total ticks / Frequency * 1000 / aveCount; for example, 2,500,000
        ' ticks at 10,000,000 per second over 5 runs gives 250 ms / 5 = 50 ms.
        time_ave = CDbl(sw.ElapsedTicks) / CDbl(System.Diagnostics.Stopwatch.Frequency) * 1000 / aveCount   'ms
        Me.Tbx_commtime.Text = time_ave.ValueToString("0.##")

        ' Without this reset the next run would add its ticks to this run's total.
        sw.Reset()    'Resets stopwatch

        'Returns the mouse cursor to the original shape
        Me.Cursor = Cpreserv

    End Sub


    '*****************************************************************************
    'The send button is clicked.
    '*****************************************************************************
    Private Sub Btn_command_Click(sender As Object, e As EventArgs) Handles Btn_command.Click
        SendCommand()
    End Sub


    '*****************************************************************************
    'Press any key while the focus on the combo box
    '*****************************************************************************
    Private Sub Cbx_command_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Cbx_command.KeyPress

        ' Only Enter sends; other keys go on to normal text entry.
        If e.KeyChar <> ControlChars.Cr Then
            Exit Sub
        End If

        e.Handled = True    'Disables ding sound
        'sends command
        SendCommand()
        'Send the focus to Combo box
        Me.Cbx_command.Focus()

    End Sub


    '*****************************************************************************
    'The inquiry send button is clicked.
    '*****************************************************************************
    Private Sub Btn_query_Click(sender As Object, e As EventArgs) Handles Btn_query.Click
        SendAndReceiveQuery()
    End Sub


    '*****************************************************************************
    'Press any key while the focus on the combo box
    '*****************************************************************************
    Private Sub Cbx_query_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Cbx_query.KeyPress

        If e.KeyChar <> ControlChars.Cr Then
            Exit Sub
        End If

        e.Handled = True    'Disables ding sound
        'sends command
        SendAndReceiveQuery()
        'Send the focus to Combo box
        Me.Cbx_query.Focus()

    End Sub


    '*****************************************************************************
    'The operation cancel button is clicked
    '*****************************************************************************
    Private Sub Btn_cancel_Click(sender As Object, e As EventArgs) Handles Btn_cancel.Click
        flg_cancel = True
    End Sub


    '*****************************************************************************
    'The *IDN? button is clicked
    '*****************************************************************************
    Private Sub Btn_idn_Click(sender As Object, e As EventArgs) Handles Btn_idn.Click
        Dim text As String = ("*IDN?")
        send(text)
    End Sub


    '*****************************************************************************
    'The :MEASure? button is clicked
    '*****************************************************************************
    Private Sub Btn_meas_Click(sender As Object, e As EventArgs) Handles Btn_meas.Click
        Dim text As String = ":MEASure?"
        send(text, TimeoutLonger)
    End Sub


    '*****************************************************************************
    'The *TRG?;:MEAS? button is clicked
    '*****************************************************************************
    Private Sub Btn_trgmeas_Click(sender As Object, e As EventArgs) Handles Btn_trgmeas.Click
        Dim commnds As String = "*TRG;:MEASure?"
        send(commnds, TimeoutLonger)
    End Sub


    '*****************************************************************************
    'The text made by the display common time is changed.
    '*****************************************************************************
    Private Sub Tbx_Data_TextChanged(sender As Object, e As EventArgs) Handles Tbx_Data.TextChanged
        ' Moving the caret to the end keeps the newest reply in view.
        Me.Tbx_Data.SelectionStart = Me.Tbx_Data.TextLength
        Me.Tbx_Data.ScrollToCaret()
    End Sub


    '*****************************************************************************
    'The clear button is clicked.
    '*****************************************************************************
    Private Sub Btn_clear_Click(sender As Object, e As EventArgs) Handles Btn_clear.Click
        Me.Tbx_Data.Clear()
    End Sub


    '*****************************************************************************
    'The end button is clicked.
    '*****************************************************************************
    Private Sub Btn_CommTimecancel_Click(sender As Object, e As EventArgs) Handles Btn_CommTimecancel.Click
        Me.Close()
    End Sub


    '****************************************************************************
    'Sends the command
    '****************************************************************************
    Private Sub SendCommand()
        Dim commands As String
        commands = Me.Cbx_command.Text.Trim
        ' Appending ";*OPC?" makes a setting command return a reply that can be read and timed,
        ' and lets it pass the '?' check in send.
        Dim commandstmp As String = commands & ";*OPC?"
        send(commandstmp)

        'add command to Combo box
        Me.Cbx_command.Items.Add(commands)
    End Sub


    '****************************************************************************
    'Sends an inquiry and receives the string
    '****************************************************************************
    Private Sub SendAndReceiveQuery()
        Dim query As String = Me.Cbx_query.Text.Trim
        Dim alternativeTimeout As Long = TimeoutDefault
        ' The comparison ignores case, and only these exact spellings get TimeoutLonger; any other
        ' query uses TimeoutDefault.
        If 0 = String.Compare(query, ":MEASURE?", True) Or 0 = String.Compare(query, ":MEAS?", True) Or 0 = String.Compare(query, "*TST?", True) Then
            alternativeTimeout = TimeoutLonger
        End If

        send(query, alternativeTimeout)

        'add query to Combo box
        Me.Cbx_query.Items.Add(query)
    End Sub

End Class
