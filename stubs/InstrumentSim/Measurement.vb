' STAND-IN for the LCR meter (see Instrument.vb): the simulated component under test, the
' measurement under the instrument's settings, and the :MEAS? / :MONI? replies built from it.
'
' Component: an RC network, a 1 uF capacitor shunted by 200 Ohm, in series with 10 Ohm and 10 nH
' (leads): Rdc = 210 Ohm, |Z| = 129 Ohm at -49 deg at 1 kHz and 1 V, resonance near 1.6 MHz (so
' at the defaults both auto ranges sit where the program assumes them after *RST). The
' capacitance falls with DC bias (C0 / (1 + (Vdc / 2 V)^2)) and rises slightly with the AC voltage
' across it (+5 % per volt), so level and bias sweeps show a change too. The temperature probe
' reads 23.5 C.
' Transformer (TRANSFORMER mode): primary 24 mH / 3 Ohm, secondary 6 mH / 1 Ohm, coupling 0.98.
' For N and L, *TRG 1 measures the primary and *TRG 2 the secondary; for M, *TRG 1 measures both
' windings in series aiding and *TRG 2 in series opposing, and M = (L1 - L2) / 4.
Imports System.Globalization
Imports System.Numerics

''' <summary>One reading: the conditions it was taken under and what was measured.</summary>
Friend Class Reading
    Public Freq As Double
    Public Z As Complex
    Public Vac, Iac, Vdc, Idc, Rdc, Temp, Point As Double
    Public AcStatus As String = "0"
    Public DcStatus As String = "0"
End Class

Partial Class Instrument

    Private Const DutRs As Double = 10
    Private Const DutL As Double = 0.00000001
    Private Const DutC As Double = 0.000001
    Private Const DutRp As Double = 200
    Private Const DutTemp As Double = 23.5
    ''' <summary>Electrode gap over area (1 mm / 1 cm2) for conductivity S and permittivity E.</summary>
    Private Const GeomK As Double = 10
    Private Const TrL1 As Double = 0.024, TrR1 As Double = 3, TrL2 As Double = 0.006, TrR2 As Double = 1, TrK As Double = 0.98
    Private Const Unmeasured As String = "9.99999E+33"

    Private Shared Function DutZ(ByVal f As Double, ByVal vCap As Double, ByVal vDc As Double, ByRef zCap As Complex) As Complex
        Dim w As Double = 2 * Math.PI * f
        Dim c As Double = DutC * (1 + 0.05 * vCap) / (1 + (vDc / 2) ^ 2)
        zCap = DutRp / New Complex(1, w * DutRp * c)
        Return New Complex(DutRs, w * DutL) + zCap
    End Function

    ''' <summary>Impedance the transformer fixture shows to trigger 1 or 2 (see the file header).</summary>
    Private Function FixtureZ(ByVal trig As Integer, ByVal f As Double) As Complex
        Dim w As Double = 2 * Math.PI * f
        If Vals("TRANS:PAR") = "M" Then
            Dim m As Double = TrK * Math.Sqrt(TrL1 * TrL2)
            Return New Complex(TrR1 + TrR2, w * (TrL1 + TrL2 + If(trig = 1, 2, -2) * m))
        End If
        Return If(trig = 1, New Complex(TrR1, w * TrL1), New Complex(TrR2, w * TrL2))
    End Function

    ''' <summary>
    ''' Measures under the current settings. src/x override one condition for a sweep point
    ''' (source index of SWE:MAIN:SOUR and its value); fixture 1 or 2 measures the transformer.
    ''' Signal: V = source behind 100 Ohm (10 Ohm with LOWZ; 50 Ohm on IM7580, whose P level is the
    ''' power into a matched load), CV = voltage across the part, CC = current through it.
    ''' </summary>
    Private Function Measure(Optional ByVal src As Integer = -1, Optional ByVal x As Double = 0, Optional ByVal fixture As Integer = 0) As Reading
        Dim r As New Reading With {.Freq = Num("FREQ"), .Temp = DutTemp, .Rdc = DutRs + DutRp}
        Dim kind As String = If(Model = 7, "V", Vals("LEV"))
        Dim lev As Double
        Select Case kind
            Case "P" : lev = Num("LEV:POW")
            Case "V" : lev = Num(If(Model = 7, "LEV", "LEV:VOLT"))
            Case "CV" : lev = Num("LEV:CVOLT")
            Case Else : lev = Num(If(Model = 6, "LEV:CURR", "LEV:CCURR")) : kind = "CC"
        End Select
        Dim bias As Double = If(Has("DCB") AndAlso Vals("DCB") = "ON", Num("DCB:LEV"), 0)
        Select Case If(src < 0, -1, If(Model = 6, 10, 0) + src)
            Case 0, 10 : r.Freq = x
            Case 1, 12 : kind = "V" : lev = x
            Case 2 : kind = "CV" : lev = x
            Case 3, 13 : kind = "CC" : lev = x
            Case 4 : bias = x
            Case 11 : kind = "P" : lev = x
        End Select
        Dim ro As Double = If(Model = 6, 50, If(Has("RANG:LOWZ") AndAlso Vals("RANG:LOWZ") = "ON", 10, 100))
        Dim vs As Double = If(kind = "P", 2 * Math.Sqrt(10 ^ (lev / 10) / 1000 * 50), lev)
        Dim zc As Complex = Complex.Zero
        Dim vcap As Double = 0
        For i As Integer = 1 To 4
            r.Z = If(fixture > 0, FixtureZ(fixture, r.Freq), DutZ(r.Freq, vcap, bias, zc))
            Select Case kind
                Case "CV" : r.Iac = lev / r.Z.Magnitude
                Case "CC" : r.Iac = lev
                Case Else : r.Iac = vs / (ro + r.Z).Magnitude
            End Select
            r.Vac = r.Iac * r.Z.Magnitude
            vcap = r.Iac * zc.Magnitude
        Next

        If bias <> 0 Then
            r.Vdc = bias
            r.Idc = bias / r.Rdc
        ElseIf Mode <> "ANALYZER" AndAlso fixture = 0 AndAlso LcrSlots(r).Contains("RDC") Then
            Dim dk As String = If(Has("DCR:LEV"), Vals("DCR:LEV"), "V")
            Dim dv As Double = If(Has("DCR:LEV"), Num(If(dk = "V", "DCR:LEV:VOLT", If(dk = "CV", "DCR:LEV:CVOLT", "DCR:LEV:CCURR"))), 1)
            Dim dro As Double = If(Has("DCR:RANG:LOWZ") AndAlso Vals("DCR:RANG:LOWZ") = "ON", 10, 100)
            r.Idc = If(dk = "CC", dv, If(dk = "CV", dv / r.Rdc, dv / (dro + r.Rdc)))
            r.Vdc = r.Idc * r.Rdc
            If Has("DCR:LIM") AndAlso Vals("DCR:LIM") = "ON" AndAlso If(dk = "CC", r.Vdc > Num("DCR:LIM:VOLT"), r.Idc > Num("DCR:LIM:CURR")) Then r.DcStatus = "4"
        End If

        If Model <> 6 Then r.AcStatus = RangeStatus("RANG", r.Z.Magnitude)
        If r.AcStatus = "0" AndAlso Has("LIM") AndAlso Vals("LIM") = "ON" AndAlso If(kind = "CC", r.Vac > Num("LIM:VOLT"), r.Iac > Num("LIM:CURR")) Then r.AcStatus = "4"
        If Has("DCR:RANG") AndAlso r.DcStatus = "0" Then r.DcStatus = RangeStatus("DCR:RANG", r.Rdc)
        Return r
    End Function

    Private Function Current() As Reading
        Return Measure(fixture:=If(Mode = "TRANSFORMER", 1, 0))
    End Function

    '------------------------------------------------------------------------------------------
    '   Ranges: range k (1-based on the wire) is named by its nominal. Auto picks the range whose
    '   nominal is nearest to |Z| on a log scale (LCR3511: the smallest nominal not below |Z|, its
    '   ranges being named by full scale). A held range reads from nominal/10 to 10 x nominal,
    '   else OVERFLOW (7) / UNDERFLOW (-7); the lowest and highest ranges have no lower / upper end.
    '------------------------------------------------------------------------------------------
    Private Function Nominal() As Double()
        Select Case Model
            Case 0 : Return {0.1, 1, 10, 300, 1000.0, 3000.0, 10000.0, 30000.0, 100000.0, 1000000.0, 10000000.0, 100000000.0}
            Case 7 : Return {0.1, 1, 10, 100, 1000.0, 10000.0, 100000.0, 1000000.0, 10000000.0, 200000000.0}
            Case Else : Return {0.1, 1, 10, 100, 1000.0, 10000.0, 100000.0, 1000000.0, 10000000.0, 100000000.0}
        End Select
    End Function

    Private Function RangeIndex(ByVal h As String, ByVal r As Reading) As Integer
        Return RangeOf(h, If(h = "RANG", r.Z.Magnitude, r.Rdc))
    End Function

    Private Function RangeOf(ByVal h As String, ByVal mag As Double) As Integer
        If Vals(h & ":AUTO") = "OFF" Then Return CInt(Vals(h)) - 1
        Dim nom() As Double = Nominal()
        If Model = 7 Then Return If(mag > nom.Last(), nom.Length - 1, Array.FindIndex(nom, Function(v) v >= mag))
        Dim best As Integer = 0
        For k As Integer = 1 To nom.Length - 1
            If Math.Abs(Math.Log(mag / nom(k))) < Math.Abs(Math.Log(mag / nom(best))) Then best = k
        Next
        Return best
    End Function

    Private Function RangeStatus(ByVal h As String, ByVal mag As Double) As String
        Dim nom() As Double = Nominal()
        Dim k As Integer = RangeOf(h, mag)
        If k < nom.Length - 1 AndAlso mag > 10 * nom(k) Then Return "7"
        If k > 0 AndAlso mag < nom(k) / 10 Then Return "-7"
        Return "0"
    End Function

    ''' <summary>LCR3511 equivalent circuit: auto takes series below 1 kOhm, parallel above.</summary>
    Private Function Circuit(ByVal r As Reading) As String
        If Vals("CIRC:AUTO") = "OFF" Then Return Vals("CIRC")
        Return If(r.Z.Magnitude < 1000, "SER", "PAR")
    End Function

    '------------------------------------------------------------------------------------------
    '   Parameters
    '------------------------------------------------------------------------------------------
    ''' <summary>The parameters shown on the LCR screen, in slot order, OFF slots left out.</summary>
    Private Function LcrSlots(ByVal r As Reading) As List(Of String)
        If Model = 7 Then
            Dim ser As Boolean = Circuit(r) = "SER"
            Dim c As String = If(ser, "CS", "CP"), l As String = If(ser, "LS", "LP")
            Return {({"Z", "PHASE"}), ({c, "D"}), ({l, "D"}), ({l, "Q"}), ({If(ser, "RS", "RP")})}(CInt(Vals("PAR")) - 1).ToList()
        End If
        Return Enumerable.Range(1, If(Model = 1, 2, 4)).Select(Function(i) Vals("PAR" & i)).Where(Function(w) w <> "OFF").ToList()
    End Function

    ''' <summary>The parameters in an analyzer point: slots 1 and 3 (IM7580: all four), OFF left out.</summary>
    Private Function AnaSlots() As List(Of String)
        Dim slots() As Integer = If(Model = 6, {1, 2, 3, 4}, {1, 3})
        Return slots.Select(Function(i) Vals("ANA:PAR" & i)).Where(Function(w) w <> "OFF").ToList()
    End Function

    Private Shared Function Quantity(ByVal word As String, ByVal r As Reading) As Double
        Dim w As Double = 2 * Math.PI * r.Freq
        Dim z As Complex = r.Z
        Dim y As Complex = Complex.Reciprocal(z)
        Select Case word
            Case "Z" : Return z.Magnitude
            Case "Y" : Return y.Magnitude
            Case "PHASE" : Return z.Phase * 180 / Math.PI
            Case "RS" : Return z.Real
            Case "RP" : Return 1 / y.Real
            Case "CS" : Return -1 / (w * z.Imaginary)
            Case "CP" : Return y.Imaginary / w
            Case "D" : Return Math.Abs(z.Real / z.Imaginary)
            Case "G" : Return y.Real
            Case "X" : Return z.Imaginary
            Case "LS" : Return z.Imaginary / w
            Case "LP" : Return -1 / (w * y.Imaginary)
            Case "Q" : Return Math.Abs(z.Imaginary / z.Real)
            Case "B" : Return y.Imaginary
            Case "RDC" : Return r.Rdc
            Case "T" : Return r.Temp
            Case "S" : Return y.Real * GeomK
            Case "E" : Return y.Imaginary / w * GeomK
            Case "V" : Return r.Vac
            Case Else : Return r.Iac
        End Select
    End Function

    ''' <summary>A value as sent; out of range gives the error value (LCR3511: its overflow texts).</summary>
    Private Function ValueText(ByVal word As String, ByVal r As Reading) As String
        Dim st As String = If(word = "RDC", r.DcStatus, r.AcStatus)
        If word <> "T" AndAlso (st = "7" OrElse st = "-7") Then
            If Model <> 7 Then Return Unmeasured
            Return If(word = "PHASE", "99.99", If(word = "D", "999999", If(word = "Q", "9999", "99999E+99")))
        End If
        Return Eng(Quantity(word, r), word = "PHASE")
    End Function

    ''' <summary>
    ''' Engineering notation as the program's ConvertExp needs it: exponent a multiple of 3 from
    ''' E-18 to E+15, sign and two digits; 5 decimals (9 with :FORM:LONG ON). Angles stay in E+00.
    ''' </summary>
    Private Function Eng(ByVal v As Double, Optional ByVal unitExponent As Boolean = False) As String
        Dim dec As Integer = If(Has("FORM:LONG") AndAlso Vals("FORM:LONG") = "ON", 9, 5)
        If Double.IsNaN(v) OrElse Double.IsInfinity(v) Then v = 0
        Dim e As Integer = 0
        If v <> 0 AndAlso Not unitExponent Then e = Math.Max(-18, Math.Min(15, CInt(Math.Floor(Math.Log10(Math.Abs(v)) / 3)) * 3))
        Dim m As Double = Math.Round(v / 10 ^ e, dec)
        If Math.Abs(m) >= 1000 AndAlso e < 15 Then
            e += 3
            m = Math.Round(v / 10 ^ e, dec)
        End If
        Return m.ToString("F" & dec, CultureInfo.InvariantCulture) & "E" & If(e < 0, "-", "+") & Math.Abs(e).ToString("00")
    End Function

    '------------------------------------------------------------------------------------------
    '   Trigger and replies
    '------------------------------------------------------------------------------------------
    ''' <summary>*TRG: a reading (LCR), a sweep or one step of it (ANALYZER), L1 / L2 (TRANSFORMER).</summary>
    Private Sub Trigger(ByVal arg As String)
        If arg <> "" AndAlso arg <> "1" AndAlso arg <> "2" Then
            Fail(EXE)
            Return
        End If
        Select Case Mode
            Case "TRANSFORMER"
                If arg <> "2" Then TransL(0) = Measure(fixture:=1)
                If arg <> "1" Then TransL(1) = Measure(fixture:=2)
            Case "ANALYZER"
                If Vals("SWE:TRIG") = "STEP" Then
                    If SweepData Is Nothing OrElse SweepData.Count >= CInt(Vals("LIST:POIN")) Then SweepData = New List(Of Reading)
                    SweepData.Add(SweepPoint(SweepData.Count))
                Else
                    SweepData = Enumerable.Range(0, CInt(Vals("LIST:POIN"))).Select(AddressOf SweepPoint).ToList()
                End If
            Case Else
                Last = Measure()
        End Select
    End Sub

    Private Function SweepPoint(ByVal k As Integer) As Reading
        Dim n As Integer = CInt(Vals("LIST:POIN"))
        Dim st As Double = Num("LIST:STAR"), sp As Double = Num("LIST:STOP")
        Dim x As Double = If(Vals("LIST:SCAL") = "LOG", st * (sp / st) ^ (k / (n - 1)), st + (sp - st) * k / (n - 1))
        If Vals("LIST:MODE") = "3" Then x = Num("LIST:INTP")
        Dim r As Reading = Measure(SourceIndex(), x)
        r.Point = If(Vals("LIST:MODE") = "3", k * Num("LIST:INTI"), x)
        Return r
    End Function

    ''' <summary>
    ''' :MEAS? in the layout the program parses. :MEAS:VAL bits choose the fields: 16 status, 4
    ''' sweep point, 2 values. External trigger answers the latest reading, internal a fresh one.
    ''' </summary>
    Private Function MeasureReply() As String
        Dim bits As Integer = If(Has("MEAS:VAL"), CInt(Vals("MEAS:VAL")), 2)
        If (bits And 22) = 0 Then bits = bits Or 2
        Dim f As New List(Of String)
        Select Case Mode
            Case "ANALYZER"
                If SweepData Is Nothing OrElse (Vals("TRIG") = "INTERNAL" AndAlso Vals("SWE:TRIG") = "REPEAT") Then Trigger("")
                For Each r As Reading In SweepData
                    If (bits And 4) <> 0 Then f.Add(Eng(r.Point))
                    If (bits And 16) <> 0 Then f.Add(r.AcStatus)
                    If (bits And 2) <> 0 Then f.AddRange(AnaSlots().Select(Function(w) ValueText(w, r)))
                Next
            Case "TRANSFORMER"
                Dim l(1) As Double
                Dim txt(2) As String
                For i As Integer = 0 To 1
                    If TransL(i) IsNot Nothing Then l(i) = Quantity(Vals("TRANS:PAR:MEAS"), TransL(i))
                    txt(i) = If(TransL(i) Is Nothing, Unmeasured, Eng(l(i)))
                Next
                Dim both As Boolean = TransL(0) IsNot Nothing AndAlso TransL(1) IsNot Nothing
                Select Case Vals("TRANS:PAR")
                    Case "N" : txt(2) = Eng(Math.Sqrt(l(0) / l(1)))
                    Case "M" : txt(2) = Eng((l(0) - l(1)) / 4)
                    Case Else : txt(2) = Eng(l(0) - l(1))
                End Select
                If Not both Then txt(2) = Unmeasured
                If (bits And 16) <> 0 Then f.Add(If(both, "0", "3"))
                If (bits And 2) <> 0 Then f.AddRange(txt)
            Case Else
                If Last Is Nothing OrElse Vals("TRIG") = "INTERNAL" Then Last = Measure()
                Dim slots As List(Of String) = LcrSlots(Last)
                If (bits And 16) <> 0 AndAlso Model <> 7 Then
                    Dim dc As Boolean = Model <> 6 AndAlso slots.Contains("RDC")
                    If Not dc OrElse slots.Any(Function(w) w <> "RDC") Then f.Add(Last.AcStatus)
                    If dc Then f.Add(Last.DcStatus)
                End If
                If (bits And 2) <> 0 Then f.AddRange(slots.Select(Function(w) ValueText(w, Last)))
        End Select
        If f.Count = 0 Then f.Add("0")
        Return String.Join(",", f)
    End Function

    ''' <summary>:MONI? = AC V, AC I, DC V, DC I at the part (IM7580: AC only), of the latest reading.</summary>
    Private Function MonitorReply() As String
        Dim r As Reading = If(Mode = "LCR" AndAlso Last IsNot Nothing AndAlso Vals("TRIG") = "EXTERNAL", Last, Current())
        Dim v As New List(Of Double) From {r.Vac, r.Iac}
        If Model <> 6 Then v.AddRange({r.Vdc, r.Idc})
        Return String.Join(",", v.Select(Function(x) Eng(x)))
    End Function

End Class
