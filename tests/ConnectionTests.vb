''' <summary>Connecting to the instrument from the main window, over LAN and over GPIB.</summary>
Public Class ConnectionTests

    <Fact>
    Public Sub ConnectsRecognisesTheModelAndSetsTheFrequencyOnTheInstrument()
        ' Each tuple holds the model name, True for LAN or False for GPIB, and the value
        ' Variable.Model should take, so one model is tried over each interface.
        For Each c In {Tuple.Create("IM3570", True, CInt(Variable.modelpar.IM3570)), Tuple.Create("IM3536", False, CInt(Variable.modelpar.IM3536))}
            Using sim As New SimulatedInstrument(c.Item1)
                Program.Start(Sub(main)
                                  If c.Item2 Then sim.UseLan(main) Else sim.UseGpib(main)
                                  Assert.True(CBool(Ui.Invoke(main, "PortOpen")))
                                  Assert.Equal(c.Item3, Variable.Model)
                                  Assert.True(SetFreq(10000))
                                  Ui.Invoke(main, "PortClose")
                              End Sub)
                Assert.Equal({"*CLS", ":HEAD OFF", "*IDN?"}, sim.Received().Take(3))
                ' Reading :FREQ? straight from the simulated instrument after the window has
                ' closed shows that SetFreq's 10000 Hz reached it, and not only that SetFreq
                ' returned True.
                Assert.Equal(10000.0, Double.Parse(sim.Query(":FREQ?"), Globalization.CultureInfo.InvariantCulture))
            End Using
        Next
    End Sub

End Class
