Imports System.IO
Imports Settings = LCRMeterSampleApplication.My.MySettings

''' <summary>Communication time test, hard copy, options and version, opened from the main window's menus.</summary>
Public Class ToolsTests

    ''' <summary>Opens the communication time test on the stand-in over LAN and acts on it, then leaves it.</summary>
    Private Shared Sub WithCommTime(ByVal sim As SimulatedInstrument, ByVal body As Action(Of Form_CommTime))
        ' The connection is made before the menu click because the form talks to the instrument as
        ' it opens.
        Program.Start(Sub(main)
                          sim.UseLan(main)
                          Ui.WhenShown(Of Form_CommTime)(Sub(f)
                                                             Try
                                                                 body(f)
                                                             Finally
                                                                 ' Cancel runs even if the body throws, so the form
                                                                 ' closes and Program.Start can go on to close the
                                                                 ' main window.
                                                                 f.Btn_CommTimecancel.PerformClick()
                                                             End Try
                                                         End Sub)
                          main.CommunicationTimeTestToolStripMenuItem.PerformClick()
                      End Sub)
    End Sub

    ''' <summary>Holds every reply of the stand-in back by 20 ms (its log is written before it answers).</summary>
    Private Class SlowReplies
        Inherits StringWriter
        ''' <summary>
        ''' Only WriteLine is overridden, and it writes nothing, so the log text is dropped and only
        ''' the delay remains.
        ''' </summary>
        Public Overrides Sub WriteLine(ByVal value As String)
            Threading.Thread.Sleep(20)
        End Sub
    End Class

    <Fact>
    Public Sub CommunicationTimeRepeatsExchangesAndShowsMeanTime()
        ' Results are kept in locals and asserted after the UI run ends, so that a failed
        ' assertion does not leave forms open.
        Dim start As String = "", idn As New List(Of String), idnMean As Double, replies As String() = Nothing, meas As String = "", canceled As Integer, canceledMean As Double
        Using sim As New SimulatedInstrument("IM3570")
            ' With this log in place, every exchange takes at least 20 ms, which gives the timing
            ' checks a known lower bound.
            sim.Server.Log = New SlowReplies()
            WithCommTime(sim, Sub(f)
                                  ' The interface and repeat count are read before anything is
                                  ' changed; they are expected to be "LAN 1".
                                  start = f.Tbx_IF.Text & " " & f.Tbx_avecount.Text
                                  f.Tbx_avecount.Text = "20"
                                  ' Twenty repetitions of the identification query give twenty
                                  ' lines plus the empty line after the last line break.
                                  f.Btn_idn.PerformClick()
                                  idn.AddRange(f.Tbx_Data.Lines)
                                  idnMean = CDbl(f.Tbx_commtime.Text)
                                  ' Clearing the data box makes the next lines come only from the
                                  ' following buttons.
                                  f.Btn_clear.PerformClick()
                                  f.Tbx_avecount.Text = "1"
                                  f.Cbx_command.Text = ":FREQ 5000"
                                  f.Btn_command.PerformClick()
                                  f.Cbx_query.Text = ":FREQ?"
                                  f.Btn_query.PerformClick()
                                  f.Btn_trgmeas.PerformClick()
                                  replies = f.Tbx_Data.Lines
                                  ' The reply to :MEAS?, queried directly after the trigger, is
                                  ' what the form's third line is compared with.
                                  meas = sim.Query(":MEAS?")
                                  ' Cancel pressed once the third reply is shown: the run stops after it.
                                  f.Btn_clear.PerformClick()
                                  ' The handler runs on every text change. Four lines means three
                                  ' replies plus the trailing empty line, so Cancel is pressed
                                  ' right after the third reply.
                                  AddHandler f.Tbx_Data.TextChanged, Sub() If f.Tbx_Data.Lines.Length = 4 Then f.Btn_cancel.PerformClick()
                                  ' 1000 is the largest accepted count, so stopping after three
                                  ' replies can only come from Cancel.
                                  f.Tbx_avecount.Text = "1000"
                                  f.Btn_meas.PerformClick()
                                  ' The trailing empty line is subtracted: 4 - 1 = 3 replies.
                                  canceled = f.Tbx_Data.Lines.Length - 1
                                  canceledMean = CDbl(f.Tbx_commtime.Text)
                              End Sub)
            ' :FREQ? now answering 5000 shows the command button really sent :FREQ 5000.
            Assert.Equal("5000", sim.Query(":FREQ?"))
        End Using
        Assert.Equal("LAN 1", start)
        ' Twenty identical identification replies, then the empty line after the final line break.
        Assert.Equal(Enumerable.Repeat("BRILAVEL,IM3570,230011,V1.00", 20).Concat({""}), idn)
        ' Each exchange takes at least the stand-in's 20 ms; the mean is per exchange, not the total.
        Assert.InRange(idnMean, 20, 20 * 20 - 1)
        ' Command, query and trigger each added one line in order, and the empty line comes last.
        Assert.Equal({"1", "5000", meas, ""}, replies)
        Assert.Equal(3, canceled)
        ' The mean of a cancelled run is still taken per exchange, so it stays at least 20 ms.
        Assert.True(canceledMean >= 20, canceledMean & " ms")
    End Sub

    <Fact>
    Public Sub CommunicationTimeRefusesBadInputAndLcr3511Commands()
        ' lcr3511 starts True, so the final check only passes if the handler ran and found both
        ' controls disabled.
        Dim texts As New List(Of String), sent As New List(Of String), lcr3511 As Boolean = True
        Using sim As New SimulatedInstrument("IM3570")
            WithCommTime(sim, Sub(f)
                                  ' A query without '?' is refused before any count check.
                                  f.Cbx_query.Text = ":FREQ"
                                  Ui.Answer("OK", texts)
                                  f.Btn_query.PerformClick()
                                  f.Cbx_query.Text = ":FREQ?"
                                  ' 0 and 1001 fall outside 1 to 1000, and "abc" is not a number.
                                  ' Each one gets the same refusal.
                                  For Each count As String In {"0", "1001", "abc"}
                                      f.Tbx_avecount.Text = count
                                      Ui.Answer("OK", texts)
                                      f.Btn_query.PerformClick()
                                  Next
                                  ' An empty data box shows that none of the refused queries ran.
                                  texts.Add(f.Tbx_Data.Text)
                              End Sub)
            ' Every message the instrument got is checked afterwards: none may start with :FREQ.
            sent.AddRange(sim.Received())
        End Using
        Using sim As New SimulatedInstrument("LCR3511")
            ' On the LCR3511, both the command box and its button must be disabled.
            WithCommTime(sim, Sub(f) lcr3511 = f.Cbx_command.Enabled OrElse f.Btn_command.Enabled)
        End Using
        Assert.Equal({"Enter a query (a text containing '?').", "Enter a repeat count from 1 to 1000.", "Enter a repeat count from 1 to 1000.",
                      "Enter a repeat count from 1 to 1000.", ""}, texts)
        Assert.DoesNotContain(sent, Function(m) m.StartsWith(":FREQ"))
        Assert.False(lcr3511)
    End Sub

    ''' <summary>This machine has no USB serial device of the instrument's maker (no 108F in a device id).</summary>
    <Fact>
    Public Sub HardCopyWithoutUsbDeviceOffersNothingToFetch()
        Dim state As String = ""
        Program.Start(Sub(main)
                          Ui.WhenShown(Of Form_HardCopy)(Sub(f)
                                                             state = String.Join(" ", f.Cbx_comport.Items.Count, f.Cbx_comport.Enabled, f.Btn_get.Enabled, f.TabControl1.SelectedIndex)
                                                             f.Btn_HardCopy_Exit.PerformClick()
                                                         End Sub)
                          main.HardCopyToolStripMenuItem.PerformClick()
                      End Sub)
        ' No ports, a disabled list and Get button, and tab index 1 selected.
        Assert.Equal("0 False False 1", state)
    End Sub

    <Fact>
    Public Sub OptionsAreSavedAndCsvOutputFollowsThem()
        ' The user settings are kept so the Finally block can put them back, because Save persists
        ' them beyond this test.
        Dim saved() As Object = {Settings.Default.Language, Settings.Default.DecimalSymbol, Settings.Default.Separator}
        Dim csv As String = Path.Combine(Path.GetTempPath(), "toolstest_option.csv")
        Dim texts As New List(Of String), shown As String = ""
        File.Delete(csv)
        Try
            ' Known starting values make the form show English, period and comma checked.
            Settings.Default.Language = "en-US"
            Settings.Default.DecimalSymbol = 0
            Settings.Default.Separator = 0
            Program.Start(Sub(main)
                              Ui.WhenShown(Of Form_Option)(Sub(f)
                                                               shown = String.Join(" ", f.Rbtn_Lang_en.Checked, f.Rbtn_DSPeriod.Checked, f.Rbtn_SComma.Checked)
                                                               f.Rbtn_Lang_auto.Checked = True
                                                               f.Rbtn_DSComma.Checked = True
                                                               f.Rbtn_SSemicolon.Checked = True
                                                               Ui.Answer("OK", texts)
                                                               f.Btn_Option_OK.PerformClick()
                                                           End Sub)
                              main.OptionToolStripMenuItem.PerformClick()
                              ' The file dialog that OpenStream opens is answered with the temp
                              ' CSV path.
                              Ui.ChooseFile(csv)
                              OutputData.OpenStream(2)
                              ' The line is passed with commas and periods. With a semicolon
                              ' separator and a comma as decimal symbol, it is written as
                              ' "No.;1,5;2,25".
                              OutputData.OutputStreamLine("No.,1.5,2.25")
                              OutputData.CloseStream()
                          End Sub)
            ' The new choices are stored as "AUTO" and the index 1 for both the decimal symbol and
            ' the separator.
            Assert.Equal({"AUTO", "1", "1"}, {Settings.Default.Language, Settings.Default.DecimalSymbol.ToString(), Settings.Default.Separator.ToString()})
        Finally
            Settings.Default.Language = CStr(saved(0))
            Settings.Default.DecimalSymbol = CInt(saved(1))
            Settings.Default.Separator = CInt(saved(2))
            ' Saving the restored values undoes what the OK button persisted.
            Settings.Default.Save()
        End Try
        Assert.Equal("True True True", shown)
        Assert.Equal({"The language change applies to windows opened from now on. Restart the application to apply it everywhere."}, texts)
        Assert.Equal("No.;1,5;2,25" & vbCrLf, File.ReadAllText(csv))
        File.Delete(csv)
    End Sub

    <Fact>
    Public Sub VersionShowsTheProgramVersionAndLogo()
        Dim shown As String = ""
        Program.Start(Sub(main)
                          Ui.WhenShown(Of Form_Version)(Sub(f)
                                                            shown = f.Lbl_Ver.Text & " " & (f.PictureBox1.Image IsNot Nothing)
                                                            f.Btn_OK.PerformClick()
                                                        End Sub)
                          main.VersionToolStripMenuItem.PerformClick()
                      End Sub)
        ' The label shows the program's version number, and the picture box has a logo image.
        Assert.Equal("Version 1.0.0.0 True", shown)
    End Sub

End Class
