''' <summary>Start of the program: its main window and what Load fills in.</summary>
Public Class MainFormTests

    <Fact>
    Public Sub StartShowsMainWindowWithInterfaceChoicesAndPorts()
        ' Each value is copied out inside the callback, so the asserts can run after Program.Start
        ' returns.
        Dim gpib As New List(Of String), speeds As New List(Of String)
        Dim title As String = Nothing, lanReady As Boolean, errors As New List(Of String)
        Program.Start(Sub(f)
                          title = f.Text
                          gpib.AddRange(f.Cbx_GPIB_address.Items.Cast(Of String)())
                          ' The selected text goes first, so gpib(0) is the default address and
                          ' gpib.Skip(1) holds the items. Those items must be 0 to 30, from
                          ' Enumerable.Range(0, 31).
                          gpib.Insert(0, f.Cbx_GPIB_address.Text)
                          speeds.AddRange(f.Cbx_RS_speed.Items.Cast(Of String)())
                          lanReady = f.Rbtn_LAN.Enabled AndAlso f.Tbx_LAN_address.Text <> ""
                          ' Every open form whose type is named MessageBoxForm is collected with
                          ' its text. A message shown during startup then fails Assert.Empty and
                          ' shows its wording.
                          errors.AddRange(Application.OpenForms.Cast(Of Form)().Where(Function(x) x.GetType().Name = "MessageBoxForm").Select(Function(x) Ui.MessageText(x)))
                      End Sub)
        Assert.Equal("LCR Meter Sample Application", title)
        Assert.Equal("1", gpib(0))
        Assert.Equal(Enumerable.Range(0, 31).Select(Function(i) i.ToString()), gpib.Skip(1))
        Assert.Equal({"9600", "19200", "38400", "57600"}, speeds)
        Assert.True(lanReady)
        Assert.Empty(errors)
        ' "AUTO" language: the startup event took the OS language.
        Assert.Contains(Variable.aplilang, {"en-US", "ja-JP", "zh-Hans"})
    End Sub

End Class
