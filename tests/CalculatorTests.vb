''' <summary>Accuracy and measurement-range calculators, opened from the main window's Tool menu.</summary>
Public Class CalculatorTests

    ''' <summary>Opens a calculator from the Tool menu, works in it, and leaves it with its EXIT button.</summary>
    Private Shared Sub WithCalculator(Of T As Form)(ByVal menu As Func(Of Form_Main, ToolStripMenuItem), ByVal exitButton As Func(Of T, Button), ByVal body As Action(Of T))
        Program.Start(Sub(main)
                          ' The handler for the calculator form is registered before the menu item
                          ' is clicked, so it is already waiting when the click opens the window.
                          Ui.WhenShown(Of T)(Sub(f)
                                                 Try
                                                     body(f)
                                                 Finally
                                                     ' Clicking EXIT in Finally closes the calculator
                                                     ' even when an assertion in body throws, so a
                                                     ' failing check still ends the window and the
                                                     ' program run started above.
                                                     exitButton(f).PerformClick()
                                                 End Try
                                             End Sub)
                          menu(main).PerformClick()
                      End Sub)
    End Sub

    ''' <summary>
    ''' Binds the accuracy calculator's menu item and exit button, so each test body receives the
    ''' shown Form_Accur.
    ''' </summary>
    Private Shared Sub WithAccuracy(ByVal body As Action(Of Form_Accur))
        WithCalculator(Function(m) m.CalcAccuracyToolStripMenuItem, Function(f) f.Btn_Accur_Exit, body)
    End Sub

    ''' <summary>Model and parameter first (they reset the others), then the rest; AUTO picks the range.</summary>
    Private Shared Sub Enter(ByVal f As Form_Accur, ByVal model As Integer, ByVal para As Integer, ByVal freq As String, ByVal level As String,
                             ByVal speed As Integer, ByVal main As String, ByVal subValue As String)
        f.Cbx_Model.SelectedIndex = model
        f.Cbx_Para.SelectedIndex = para
        f.Tbx_Freq.Text = freq
        f.Tbx_Level.Text = level
        f.Cbx_Speed.SelectedIndex = speed
        f.Tbx_ParaMain.Text = main
        f.Tbx_ParaSub.Text = subValue
        ' AUTO is clicked last so the range is picked from all the values set above; fields
        ' changed after Enter returns, such as cable or bias, were set only after this click.
        f.Btn_Range_Auto.PerformClick()
    End Sub

    ''' <summary>
    ''' Positions are fixed as main lower, main upper, sub lower and sub upper, and the tests
    ''' compare whole arrays in this order.
    ''' </summary>
    Private Shared Function Results(ByVal f As Form_Accur) As String()
        Return {f.Txt_MainPerMin.Text, f.Txt_MainPerMax.Text, f.Txt_SubValMin.Text, f.Txt_SubValMax.Text}
    End Function

    <Fact>
    Public Sub AccuracyOfSeriesCapacitanceWithAllFactors()
        WithAccuracy(Sub(f)
                         ' IM3570, Cs-D 1 µF D 0.1 at 1 kHz 0.5 V, SLOW, 1 m, DC bias, 30 °C: the series circuit gives |Z| 159.95 ohm.
                         Enter(f, 0, 1, "1000", "0.5", 2, "1e-6", "0.1")
                         f.Cbx_Cable.SelectedIndex = 1
                         f.Cbx_DcBias.SelectedIndex = 1
                         f.UD_Temp.Value = 30
                         ' Checked before Calc: index 3 is the range that the AUTO click inside
                         ' Enter left selected.
                         Assert.Equal(3, f.Cbx_Range.SelectedIndex)
                         f.Btn_Calc.PerformClick()
                         Assert.Equal({"-1.54915", "+1.61765", "0.08481", "0.11524"}, Results(f))
                         ' The factors multiply to 1.2 × 2 × 1.5 × 2.4 × 1.7 = 14.688, and 0.09751
                         ' × 14.688 ≈ 1.4322, which matches 1.43226 within the rounding of the
                         ' shown base term.
                         Assert.Equal("Z : 1.43226 % = (0.09751+(0.00000)) * 1.2 * 2 * 1.5 * 2.4 * 1.7", f.Tbx_DebugMain.Text)
                     End Sub)
    End Sub

    <Fact>
    Public Sub AccuracyPerModelTableAndCircuit()
        WithAccuracy(Sub(f)
                         ' IM3536 Lp-Q: parallel circuit, |Z| 6161.17 ohm, range 10 kohm, FAST, 2 m cable.
                         Enter(f, 4, 4, "100000", "1", 0, "0.01", "5")
                         f.Cbx_Cable.SelectedIndex = 2
                         Assert.Equal(5, f.Cbx_Range.SelectedIndex)
                         f.Btn_Calc.PerformClick()
                         Assert.Equal({"-7.68236", "+8.67926", "3.45067", "8.83397"}, Results(f))
                         ' OVER is checked on the label beside the sub lower limit, apart from the
                         ' 3.45067 that its text box holds.
                         Assert.Equal("OVER", f.Lbl_MINSub.Text)
                         ' IM7580 Ls-Q at 10 MHz, -10 dBm, SLOW: its own accuracy formula (frequency in MHz).
                         Enter(f, 6, 3, "10", "-10", 2, "1e-7", "50")
                         f.Btn_Calc.PerformClick()
                         Assert.Equal({"-1.15543", "+1.14294", "31.83638", "116.35220"}, Results(f))
                         ' 0.56125 plus 0.56520 is exactly 1.12645, so for this model the debug
                         ' line shows the accuracy as a sum of two terms rather than a product of
                         ' factors.
                         Assert.Equal("Z : 1.12645 % = 0.56125 + 0.56520", f.Tbx_DebugMain.Text)
                         ' IM3533 Rdc with temperature adjustment: "Rdc - T" and the temperature term.
                         Enter(f, 2, 5, "1000", "1", 1, "100", "23")
                         f.Cbx_Cable.SelectedIndex = 0
                         f.Cbx_TempAdj.SelectedIndex = 1
                         f.UD_TempBase.Value = 20
                         f.UD_TempCoef.Value = 3930
                         f.UD_Temp.Value = 23
                         f.Btn_Calc.PerformClick()
                         ' Item 5 of the parameter list is read after the calculation to confirm
                         ' that index 5 is the temperature-adjusted entry; only the main pair is
                         ' compared, and it is symmetric at ±1.59366.
                         Assert.Equal("Rdc - T", f.Cbx_Para.Items(5))
                         Assert.Equal({"-1.59366", "+1.59366"}, Results(f).Take(2))
                     End Sub)
    End Sub

    <Fact>
    Public Sub AccuracyRefusesBadInputWithItsMessage()
        Dim texts As New List(Of String)
        WithAccuracy(Sub(f)
                         ' A Q of -5 (parameter index 3, sub value) is refused with the first
                         ' message; each answer is queued just before the click that raises its
                         ' box, one answer per expected message.
                         Enter(f, 0, 3, "1000", "1", 1, "1e-3", "-5")
                         Ui.Answer("OK", texts)
                         f.Btn_Calc.PerformClick()
                         Enter(f, 0, 0, "2000000", "1", 1, "0.05", "10")
                         ' Range index 0 is forced after Enter's AUTO click, so 2 MHz is
                         ' calculated against a range for which no accuracy is defined.
                         f.Cbx_Range.SelectedIndex = 0
                         Ui.Answer("OK", texts)
                         f.Btn_Calc.PerformClick()
                     End Sub)
        ' Checked after WithAccuracy returns, once the window is closed; the list holds both
        ' refusals in click order.
        Assert.Equal({"Q must be 0 or more.", "No accuracy is defined for this frequency and range."}, texts)
    End Sub

    Private Shared Sub WithRange(ByVal body As Action(Of Form_MeasRange))
        ' Uses the same pattern as the accuracy calculator, with the measurement-range menu item
        ' and its own exit button.
        WithCalculator(Function(m) m.CalcMeasureRangeToolStripMenuItem, Function(f) f.Btn_MR_Exit, body)
    End Sub

    Private Shared Function Calc(ByVal f As Form_MeasRange, ByVal model As Integer, ByVal dc As Integer, ByVal range As Integer, ByVal freq As String, ByVal level As String) As String()
        f.Cbx_Model.SelectedIndex = model
        f.Cbx_Dc.SelectedIndex = dc
        f.Cbx_Range.SelectedIndex = range
        ' Nothing leaves a box as the previous call left it, so the second case reuses 1000 Hz and
        ' the third reuses 1 V.
        If freq IsNot Nothing Then f.Tbx_Freq.Text = freq
        If level IsNot Nothing Then f.Tbx_Level.Text = level
        f.Btn_Calc.PerformClick()
        ' Returns the Z, Ls and Cs ranges in that order; Ls and Cs come back empty when they are
        ' not calculated.
        Return {f.Tbx_Z1.Text, f.Tbx_Ls1.Text, f.Tbx_Cs1.Text}
    End Function

    <Fact>
    Public Sub MeasurementRangeOfZLAndC()
        WithRange(Sub(f)
                      ' At 1 kHz, Ls = Z / (2π·1000), so 240 ohm gives 3.81972E-02 H and 10 kohm
                      ' gives 1.59155 H; Cs = 1 / (2π·1000·Z), so 10 kohm gives 1.59155E-08 F and
                      ' 240 ohm gives 6.63146E-07 F.
                      Assert.Equal({"2.40000E+02 ~ 1.00000E+04", "3.81972E-02 ~ 1.59155E+00", "1.59155E-08 ~ 6.63146E-07"}, Calc(f, 0, 0, 4, "1000", "1"))
                      ' Cbx_Dc index 1 keeps the Z range but leaves Ls and Cs blank.
                      Assert.Equal({"2.40000E+02 ~ 1.00000E+04", "", ""}, Calc(f, 0, 1, 4, Nothing, "1"))
                      ' With model index 6 a frequency of 1 works out as 1 MHz: 0.1 / (2π·1e6) =
                      ' 1.59155E-08 H and 1 / (2π·1e6·5000) = 3.18310E-11 F match the ends shown.
                      Assert.Equal({"1.00000E-01 ~ 5.00000E+03", "1.59155E-08 ~ 7.95775E-04", "3.18310E-11 ~ 1.59155E-06"}, Calc(f, 6, 0, 0, "1", Nothing))
                  End Sub)
    End Sub

    <Fact>
    Public Sub MeasurementRangeWideLevelWindowAndRefusals()
        Dim texts As New List(Of String)
        WithRange(Sub(f)
                      ' IM3536 at 1 MHz: 1 V lies in the wide level window, 0.1 V does not.
                      Assert.Equal("8.00000E+03 ~ 1.00000E+06", Calc(f, 4, 0, 6, "1000000", "1")(0))
                      ' Dropping to 0.1 V keeps the lower end at 8E+03 but cuts the upper end from
                      ' 1E+06 to 1E+05.
                      Assert.Equal("8.00000E+03 ~ 1.00000E+05", Calc(f, 4, 0, 6, "1000000", "0.1")(0))
                      Ui.Answer("OK", texts)
                      ' 0.05 V is below the 0.101~5 window, so the calculation is refused and the
                      ' window is reported after a line break in the message.
                      Calc(f, 0, 0, 0, "1000", "0.05")
                      Ui.Answer("OK", texts)
                      ' 2 MHz at range index 0 is refused with a message of its own; the two texts
                      ' are kept in the order of these calls.
                      Calc(f, 0, 0, 0, "2000000", "1")
                  End Sub)
        Assert.Equal({"The level is outside the measurable window for this range and frequency." & vbCrLf & "LEVEL[V]:0.101~5",
                      "This range cannot be used at this frequency."}, texts)
    End Sub

End Class
