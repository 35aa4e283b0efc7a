' STAND-IN for the LCR meter that LCRMeterSampleApplication drives; the instrument itself cannot be
' had on this machine. One object plays one model (IM3570, IM3523, IM3533, IM3533-01, IM3536,
' IM3590, IM7580 or LCR3511): it takes the program's SCPI messages (Execute) and keeps the
' instrument state (settings, mode, panels, last readings) for as long as it lives, across
' connections. This file holds the command layer; Measurement.vb holds the simulated component.
Imports System.Globalization

Public Class Instrument

    ''' <summary>Model names in the program's numbering (src/Variable.vb modelpar).</summary>
    Public Shared ReadOnly ModelNames() As String = {"IM3570", "IM3523", "IM3533", "IM3533-01", "IM3536", "IM3590", "IM7580", "LCR3511"}

    Private Shared ReadOnly Inv As CultureInfo = CultureInfo.InvariantCulture
    Private Const CME As Integer = 32
    Private Const EXE As Integer = 16
    Private Const BASEPAR As String = "OFF Z Y PHASE RS RP CS CP D G X LS LP Q B"

    ''' <summary>
    ''' Every header the instrument knows: header | models (digits of the model numbers) | kind |
    ''' spec | default after *RST | flags. Kinds: W word list, N number "min max", I integer "min
    ''' max", E one of the listed numbers, A any text (stored as sent), L list of spec integers,
    ''' R range number 1..spec, T base,coefficient pair, X handled in Special. Flags: C and S keep
    ''' the value through *RST and out of panels (communication / system settings), K the first
    ''' argument is a key (Kn: 1..n, or ALL for all n), P the first two arguments are the key, O "OFF" means 1.
    ''' A header missing for the model answers CME.
    ''' </summary>
    Private Shared ReadOnly Table() As String = {
        "FORM:DATA|0123456|W|ASCII REAL|ASCII|C", "FORM:LONG|0123456|W|OFF ON|OFF|C",
        "HEAD|01234567|W|OFF ON|OFF|C",
        "MODE|0123456|X", "MEAS|01234567|X", "MONI|0123456|X",
        "MEAS:ITEM|01236|L|2|0,0|", "MEAS:ITEM|45|L|3|0,0,0|", "MEAS:VAL|0123456|I|1 255|18|",
        "COMP|01234567|W|OFF ON|OFF|", "BIN|0123456|W|OFF ON|OFF|",
        "PAR|7|X", "PAR1|0123456|X", "PAR2|0123456|X", "PAR3|023456|X", "PAR4|023456|X",
        "TRANS:PAR:MEAS|23|W|LS LP|LS|", "TRANS:PAR|23|W|N M L|N|",
        "TRIG|01234567|W|INTERNAL EXTERNAL|INTERNAL|",
        "FREQ|0|N|4 5E6|1000|", "FREQ|1|N|40 2E5|1000|", "FREQ|235|N|0.001 2E5|1000|",
        "FREQ|4|N|4 8E6|1000|", "FREQ|6|N|1E6 3E8|1E6|", "FREQ|7|E|120 1000|1000|",
        "LEV|012345|W|V CV CC|V|", "LEV|6|W|P V I|P|", "LEV|7|E|1 0.5 0.05|1|",
        "LEV:VOLT|01235|N|0.005 5|1|", "LEV:VOLT|4|N|0.01 5|1|", "LEV:VOLT|6|N|0.004 1.001|1|",
        "LEV:CVOLT|01235|N|0.005 5|1|", "LEV:CVOLT|4|N|0.01 5|1|",
        "LEV:CCURR|01235|N|1E-5 0.1|0.01|", "LEV:CCURR|4|N|1E-5 0.05|0.01|",
        "LEV:POW|6|N|-40 7|0|", "LEV:CURR|6|N|9E-5 0.02002|0.01|",
        "LIM|012345|W|OFF ON|OFF|", "LIM:CURR|012345|N|1E-5 0.1|0.1|", "LIM:VOLT|012345|N|0.005 5|5|",
        "RANG:AUTO|0123457|W|OFF ON|ON|", "RANG|0|R|12|4|", "RANG|12345|R|10|4|", "RANG|7|R|10|5|",
        "RANG:LOWZ|02345|W|OFF ON|OFF|",
        "SPEE|02345|W|FAST MEDIUM SLOW SLOW2|MEDIUM|", "SPEE|6|W|FAST MEDIUM SLOW SLOW2 CUSTOM|MEDIUM|",
        "SPEE|7|W|FAST NORMAL SLOW|NORMAL|", "SPEE:WAVE|6|I|1 255|8|",
        "AVER|023456|I|1 256|1|O", "TRIG:DEL|023456|N|0 9.999|0|",
        "SSO|23456|W|OFF ON|OFF|", "SSO:WAIT|23456|N|0.0001 1|0.001|",
        "DCB|02345|W|OFF ON|OFF|", "DCB:LEV|02345|N|-5 5|0|",
        "CIRC:AUTO|7|W|OFF ON|ON|", "CIRC|7|W|SER PAR|SER|",
        "DCR:LEV|0|W|V CV CC|V|", "DCR:LEV:VOLT|0|N|0.1 2.5|1|", "DCR:LEV:CVOLT|0|N|0.1 2.5|1|",
        "DCR:LEV:CCURR|0|N|1E-5 0.1|0.01|", "DCR:LIM|0|W|OFF ON|OFF|",
        "DCR:LIM:CURR|0|N|1E-5 0.1|0.1|", "DCR:LIM:VOLT|0|N|0.1 2.5|2.5|",
        "DCR:RANG:AUTO|012345|W|OFF ON|ON|", "DCR:RANG|0|R|12|4|", "DCR:RANG|12345|R|10|4|",
        "DCR:RANG:LOWZ|02345|W|OFF ON|OFF|", "DCR:SPEE|02345|W|FAST MEDIUM SLOW SLOW2|MEDIUM|",
        "DCR:AVER|02345|I|1 256|1|O", "DCR:DEL|0|N|0 9.999|0.0003|", "DCR:ADJ|04|W|OFF ON|OFF|",
        "DCR:DCD|12345|N|0 9.999|0|", "DCR:ADJD|12345|N|0 9.999|0.003|", "DCR:LFR|12345|W|50 60|60|",
        "DCR:TCOR|235|W|OFF ON|OFF|", "DCR:TCOR:PAR|235|T||20.0,3930|",
        "SWE:MAIN:SOUR|0|W|FREQUENCY V CV CC|FREQUENCY|", "SWE:MAIN:SOUR|5|W|FREQUENCY V CV CC DCBIAS|FREQUENCY|",
        "SWE:MAIN:SOUR|6|W|FREQUENCY POWER V I|FREQUENCY|", "SWE:DRAW|035|W|REAL AFTER|REAL|",
        "SWE:PDEL|0356|N|0 9.999|0|", "SWE:TRIG|0356|W|SEQUENTIAL REPEAT STEP|REPEAT|",
        "LIST:STAR:STOP|0356|X", "LIST:CENT|056|X", "LIST:STAR:STEP|056|X", "LIST:INT|056|X",
        "SEGM|6|W|OFF ON INTERVAL|OFF|", "GRAP:COL|6|A||OFF|P", "GRAP:SCAL|6|X", "GRAP:AUTO|056|X",
        "RANG:SYNC:SPEE|1|W|FAST MEDIUM SLOW SLOW2|MEDIUM|K10", "RANG:SYNC:AVER|1|I|1 256|1|K10O",
        "RANG:SYNC:TRIG:DEL|1|N|0 9.999|0|K10", "RANG:SYNC:SSO|1|W|OFF ON|OFF|K10",
        "RANG:SYNC:SSO:WAIT|1|N|0.0001 1|0.001|K10", "DCR:RANG:SYNC:SPEE|1|W|FAST MEDIUM SLOW SLOW2|MEDIUM|K10",
        "DCR:RANG:SYNC:AVER|1|I|1 256|1|K10O",
        "RANG:AUTO:LIM|1|A||1,10|", "RANG:JSYN|1|A||OFF|", "DCR:RANG:AUTO:LIM|1|A||1,10|", "DCR:RANG:JSYN|1|A||OFF|",
        "JUDG|1|A||OFF|", "WAVE|1|A||OFF|", "WAVE:NUM|1|A||1|K17", "BEEP:JUDG|1|A||OFF|",
        "PAR1:DIG|1|A||6|", "PAR2:DIG|1|A||6|", "MEM:POIN|1|A||1000|", "MEM:CONT|1|A||OFF|",
        "HIZ|1|A||OFF|", "HIZ:LIM|1|A||1000|", "CCH:VER|1|A||OFF|", "CCH:SENS|1|A||OFF|",
        "COMP:FLIM:MODE|1|A||ABS|", "COMP:SLIM:MODE|1|A||ABS|", "COMP:FLIM:ABS|1|A||OFF,OFF|",
        "COMP:SLIM:ABS|1|A||OFF,OFF|", "COMP:FLIM:PER|1|A||0,OFF,OFF|", "COMP:SLIM:PER|1|A||0,OFF,OFF|",
        "COMP:FLIM:DEV|1|A||0,OFF,OFF|", "COMP:SLIM:DEV|1|A||0,OFF,OFF|",
        "BIN:FLIM:MODE|1|A||ABS|", "BIN:SLIM:MODE|1|A||ABS|", "BIN:FLIM:REF|1|A||0|", "BIN:SLIM:REF|1|A||0|",
        "BIN:FLIM:ABS|1|A||OFF,OFF|K10", "BIN:SLIM:ABS|1|A||OFF,OFF|K10", "BIN:FLIM:PER|1|A||OFF,OFF|K10",
        "BIN:SLIM:PER|1|A||OFF,OFF|K10", "BIN:FLIM:DEV|1|A||OFF,OFF|K10", "BIN:SLIM:DEV|1|A||OFF,OFF|K10",
        "CORR:CABL|1|A||0|", "CORR:OPEN:FREQ|1|A||OFF|K5", "CORR:OPEN:RET|1|A||OFF|",
        "CORR:SHOR:FREQ|1|A||OFF|K5", "CORR:SHOR:RET|1|A||OFF|", "CORR:LIM:DC|1|A||OFF|", "CORR:LIM:POIN|1|A||OFF|",
        "CORR:LOAD:COND|1|A||OFF|K5", "CORR:LOAD:REF|1|A||0,0|K5", "CORR:LOAD:DCR:COND|1|A||OFF|K5",
        "CORR:LOAD:DCR:REF|1|A||0|K5", "CORR:LOAD:RET|1|A||OFF|", "CORR:SCAL|1|A||OFF|", "CORR:SCAL:DATA|1|A||1,0|K2",
        "CORR:OPEN:DATA:ALL|1|A||0,0|", "CORR:OPEN:DATA:SPOT|1|A||0,0|K5", "CORR:SHOR:DATA:ALL|1|A||0,0|",
        "CORR:SHOR:DATA:SPOT|1|A||0,0|K5", "CORR:LOAD:DATA|1|A||0,0|K5",
        "SAVE:TYPE|1|W|OFF ALL HARDWARE ADJUST|ALL|S", "IO:OUTP:DEL|1|A||0|S", "IO:RES:RES|1|A||OFF|S",
        "IO:TRIG:ENAB|1|A||ON|S", "IO:EOM:MODE|1|A||HOLD|S", "IO:EOM:PULS|1|A||0.005|S", "IO:TRIG:EDG|1|A||DOWN|S",
        "BEEP:KEY|1|A||ON|S", "BEEP:TONE|1|A||A|S", "DISP:CONT|1|A||12|S", "DISP|1|A||ON|S",
        "MEAS:OUTP:AUTO|1|A||OFF|S", "CONT:DRAW|1|A||ON|S", "KEYL|1|A||OFF|S", "KEYL:PASS|1|A|||S",
        "SAVE|1|X", "SAVE:NAME|1|X", "LOAD|1|X", "PRES|1|X", "CONT:EXEC|1|X", "CONT:COUN|1|X"}

    ''' <summary>SCPI long forms; the upper-case part is the short form.</summary>
    Private Shared ReadOnly LongForms() As String = ("MEASure VALid FREQuency LEVel VOLTage CVOLTage CCURRent CURRent POWer " &
        "LIMit RANGe SPEEd AVERage TRIGger DELay DCBias DCResistance ADJust DCDelay ADJDelay LFRequency TCORrect " &
        "PARameter CIRCuit FORMat HEADer COMParator SWEep SOURce PDELay STARt CENTer INTerval SEGMent GRAPh " &
        "COLor SCALe MONItor TRANSformer KEYLock PASScode PRESet CONTinuous EXECute COUNt JUDGe NUMber DIGit " &
        "MEMory POINt CCHeck VERify SENSitivity FLIMit SLIMit ABSolute PERcent DEViation REFerence CORRection " &
        "CABLe SHORt RETurn CONDition OUTPut RESet ENABle PULSe EDGe DISPlay CONTrast JSYNc").Split(" "c)
    Private Shared ReadOnly ShortOf As New Dictionary(Of String, String)

    Private Class Setting
        Public Header, Kind, Def, Flags As String
        Public Spec() As String
        Public Function Has(flag As String) As Boolean
            Return Flags.Contains(flag)
        End Function
    End Class

    Public ReadOnly Model As Integer
    Private ReadOnly Settings As New Dictionary(Of String, Setting)
    ''' <summary>Current setup: header (+ "|" key) → reply text. Internal keys: PARn, ANA:PARn, LIST:*.</summary>
    Private ReadOnly Vals As New Dictionary(Of String, String)
    Private Esr As Integer
    Private Mode As String = "LCR"
    Private ReadOnly Panels(128) As Dictionary(Of String, String)
    Private ReadOnly PanelNames(128) As String
    Private ReadOnly ContExec As New List(Of Integer)
    Private Last As Reading
    Private SweepData As List(Of Reading)
    Private ReadOnly TransL(1) As Reading

    Shared Sub New()
        For Each w As String In LongForms
            Dim s As String = New String(w.TakeWhile(Function(c) Char.IsUpper(c)).ToArray())
            ShortOf(w.ToUpperInvariant()) = s
        Next
    End Sub

    ''' <summary>Plays the named model (case-insensitive); an unknown name throws ArgumentException.</summary>
    Public Sub New(ByVal modelName As String)
        Model = Array.FindIndex(ModelNames, Function(n) String.Equals(n, modelName, StringComparison.OrdinalIgnoreCase))
        If Model < 0 Then Throw New ArgumentException("Unknown model " & modelName & "; expected one of " & String.Join(", ", ModelNames))
        For Each row As String In Table
            Dim f() As String = (row & "|||").Split("|"c)
            If f(1).Contains(Model.ToString()) AndAlso Not Settings.ContainsKey(f(0)) Then
                Settings(f(0)) = New Setting With {.Header = f(0), .Kind = f(2), .Spec = f(3).Split(" "c), .Def = If(f(2) = "N", Fmt(ToNum(f(4))), f(4)), .Flags = f(5)}
            End If
        Next
        ResetGroups("C S HARD ADJ")
    End Sub

    Public ReadOnly Property ModelName As String
        Get
            Return ModelNames(Model)
        End Get
    End Property

    '------------------------------------------------------------------------------------------
    '   Message level
    '------------------------------------------------------------------------------------------
    ''' <summary>
    ''' Runs one program message (units joined by ';') and returns its reply line without the
    ''' terminator, or Nothing when no unit was a query that could be answered.
    ''' </summary>
    Public Function Execute(ByVal message As String) As String
        Dim replies As New List(Of String)
        For Each unit As String In SplitOutsideQuotes(message, ";"c)
            If unit.Trim() = "" Then Continue For
            Dim r As String = ExecuteUnit(unit.Trim())
            If r IsNot Nothing Then replies.Add(If(r = "", """""", r))
        Next
        Return If(replies.Count = 0, Nothing, String.Join(";", replies))
    End Function

    Private Function ExecuteUnit(ByVal unit As String) As String
        Dim cut As Integer = unit.IndexOfAny({" "c, vbTab(0)})
        Dim head As String = If(cut < 0, unit, unit.Substring(0, cut))
        Dim a As List(Of String) = If(cut < 0, New List(Of String), SplitOutsideQuotes(unit.Substring(cut + 1), ","c).Select(Function(t) t.Trim()).ToList())
        Dim q As Boolean = head.EndsWith("?")
        Dim h As String = NormalizeHeader(head.TrimEnd("?"c))

        If h.StartsWith("*") Then Return Common(h & If(q, "?", ""), a)

        Dim s As Setting = Nothing
        If Not Settings.TryGetValue(h, s) Then Return Fail(CME)
        Dim reply As String = If(s.Kind = "X", Special(h, q, a), TableCommand(s, q, a))
        If reply IsNot Nothing AndAlso Vals("HEAD") = "ON" Then reply = ":" & h & " " & reply
        Return reply
    End Function

    Private Shared Function NormalizeHeader(ByVal head As String) As String
        If head.StartsWith("*") Then Return head.ToUpperInvariant()
        Dim parts As New List(Of String)
        For Each k As String In head.TrimStart(":"c).ToUpperInvariant().Split(":"c)
            Dim stem As String = k.TrimEnd("0123456789".ToCharArray())
            Dim s As String = Nothing
            parts.Add(If(ShortOf.TryGetValue(stem, s), s, stem) & k.Substring(stem.Length))
        Next
        Return String.Join(":", parts)
    End Function

    ''' <summary>
    ''' Only double quotes protect a separator here, so a ';' or ',' inside a single-quoted string
    ''' is still split, although IEEE 488.2 string data may be enclosed in single quotes as well as
    ''' double quotes.
    ''' </summary>
    Private Shared Function SplitOutsideQuotes(ByVal text As String, ByVal sep As Char) As List(Of String)
        Dim res As New List(Of String)
        Dim cur As New Text.StringBuilder
        Dim quoted As Boolean = False
        For Each c As Char In text
            If c = """"c Then quoted = Not quoted
            If c = sep AndAlso Not quoted Then
                res.Add(cur.ToString())
                cur.Clear()
            Else
                cur.Append(c)
            End If
        Next
        res.Add(cur.ToString())
        Return res
    End Function

    ''' <summary>Sets an event bit of *ESR? and gives no reply.</summary>
    Private Function Fail(ByVal bit As Integer) As String
        Esr = Esr Or bit
        Return Nothing
    End Function

    '------------------------------------------------------------------------------------------
    '   IEEE 488.2 common commands
    '------------------------------------------------------------------------------------------
    Private Function Common(ByVal h As String, ByVal a As List(Of String)) As String
        Select Case h
            Case "*IDN?"
                Return "BRILAVEL," & ModelName & "," & If(Model = 7, "50", (230011 + Model * 100).ToString()) & ",V1.00"
            Case "*CLS"
                Esr = 0
            Case "*ESR?"
                Dim v As Integer = Esr
                Esr = 0
                Return v.ToString()
            Case "*RST"
                ResetGroups("HARD ADJ")
                SetMode("LCR")
            ' *TST? answers 0 (no fault found) at once without running any self-test, whereas an
            ' IEEE 488.2 device runs its self-test before it reports the result.
            Case "*OPC?", "*TST?"
                Return If(h = "*OPC?", "1", "0")
            Case "*TRG"
                Trigger(If(a.Count = 0, "", a(0)))
            Case Else
                Return Fail(CME)
        End Select
        Return Nothing
    End Function

    '------------------------------------------------------------------------------------------
    '   Settings from the table
    '------------------------------------------------------------------------------------------
    Private Function TableCommand(ByVal s As Setting, ByVal q As Boolean, ByVal a As List(Of String)) As String
        Dim nKey As Integer = If(s.Has("P"), 2, If(s.Has("K"), 1, 0))
        If a.Count < nKey Then Return Fail(EXE)
        Dim key As String = String.Join(",", a.Take(nKey))
        Dim args As List(Of String) = a.Skip(nKey).ToList()
        Dim nMax As Integer = If(nKey = 1, CInt(New String(s.Flags.Where(AddressOf Char.IsDigit).ToArray())), 0)
        If nKey = 1 AndAlso key.ToUpperInvariant() <> "ALL" AndAlso Not IsInt(key, 1, nMax) Then Return Fail(EXE)

        If q Then
            If args.Count > 0 OrElse key.ToUpperInvariant() = "ALL" Then Return Fail(EXE)
            Select Case s.Header
                Case "RANG", "DCR:RANG"
                    Return (RangeIndex(s.Header, Current()) + 1).ToString()
                Case "CIRC"
                    Return Circuit(Current())
            End Select
            Dim v As String = Nothing
            Return If(Vals.TryGetValue(s.Header & If(nKey > 0, "|" & key, ""), v), v, s.Def)
        End If

        Dim value As String = Canonical(s, args)
        If value Is Nothing Then Return Fail(EXE)
        Dim keys As IEnumerable(Of String) = If(nKey = 0, {""}, If(key.ToUpperInvariant() = "ALL", Enumerable.Range(1, nMax).Select(Function(i) "|" & i), {"|" & key}))
        Dim old As String = Nothing
        Vals.TryGetValue(s.Header, old)
        For Each k As String In keys
            Vals(s.Header & k) = value
        Next
        ' Side effects a real instrument shows.
        Select Case s.Header
            Case "RANG", "DCR:RANG"
                Vals(s.Header & ":AUTO") = "OFF"
            Case "COMP", "BIN"
                If value = "ON" Then Vals(If(s.Header = "COMP", "BIN", "COMP")) = "OFF"
            Case "SWE:MAIN:SOUR"
                If value <> old Then SweepDefaults()
            Case "TRANS:PAR", "TRANS:PAR:MEAS"
                If value <> old Then Array.Clear(TransL, 0, 2)
        End Select
        Return Nothing
    End Function

    ''' <summary>The stored (and answered) form of a set value, or Nothing when it is not valid.</summary>
    Private Function Canonical(ByVal s As Setting, ByVal args As List(Of String)) As String
        If s.Kind = "A" Then Return String.Join(",", args)
        If s.Kind = "L" Then
            If args.Count <> CInt(s.Spec(0)) OrElse Not args.All(Function(t) IsInt(t, 0, 255)) Then Return Nothing
            Return String.Join(",", args.Select(Function(t) CInt(ToNum(t)).ToString()))
        End If
        If s.Kind = "T" Then
            If args.Count <> 2 OrElse Not IsNum(args(0), -10, 99.9) OrElse Not IsInt(args(1), -99999, 99999) Then Return Nothing
            Return ToNum(args(0)).ToString("0.0", Inv) & "," & CInt(ToNum(args(1))).ToString()
        End If
        If args.Count <> 1 Then Return Nothing
        Dim x As String = args(0).ToUpperInvariant()
        Select Case s.Kind
            Case "W"
                Return If(s.Spec.Contains(x), x, Nothing)
            Case "N"
                Return If(IsNum(x, ToNum(s.Spec(0)), ToNum(s.Spec(1))), Fmt(ToNum(x)), Nothing)
            Case "I", "R"
                If x = "OFF" AndAlso s.Has("O") Then Return "1"
                Dim lo As Integer = If(s.Kind = "R", 1, CInt(s.Spec(0)))
                Dim hi As Integer = CInt(s.Spec(If(s.Kind = "R", 0, 1)))
                Return If(IsInt(x, lo, hi), CInt(ToNum(x)).ToString(), Nothing)
            Case "E"
                Return s.Spec.FirstOrDefault(Function(e) IsNum(x, ToNum(e), ToNum(e)))
        End Select
        Return Nothing
    End Function

    ''' <summary>Brings the settings of the named groups (C, S, HARD, ADJ) back to their defaults.</summary>
    Private Sub ResetGroups(ByVal groups As String)
        For Each k As String In Vals.Keys.ToList()
            If groups.Contains(GroupOf(k)) Then Vals.Remove(k)
        Next
        For Each s As Setting In Settings.Values
            If s.Kind <> "X" AndAlso Not s.Has("K") AndAlso Not s.Has("P") AndAlso groups.Contains(GroupOf(s.Header)) Then Vals(s.Header) = s.Def
        Next
        If groups.Contains("HARD") Then
            Dim lcr() As String = If(Model = 1, {"Z", "PHASE", "OFF", "OFF"}, {"Z", "OFF", "PHASE", "OFF"})
            For i As Integer = 1 To 4
                Vals("PAR" & i) = lcr(i - 1)
                Vals("ANA:PAR" & i) = If(i = 1, "Z", If(i = 3, "PHASE", "OFF"))
            Next
            Vals("PAR") = "1"
            SweepDefaults()
        End If
    End Sub

    Private Function GroupOf(ByVal key As String) As String
        Dim s As Setting = Nothing
        If Not Settings.TryGetValue(key.Split("|"c)(0), s) Then Return "HARD"
        If s.Has("C") Then Return "C"
        If s.Has("S") Then Return "S"
        Return If(s.Header.StartsWith("CORR:"), "ADJ", "HARD")
    End Function

    Private Function Has(ByVal header As String) As Boolean
        Return Settings.ContainsKey(header)
    End Function

    Private Function Num(ByVal key As String) As Double
        Return ToNum(Vals(key))
    End Function

    Private Shared Function ToNum(ByVal text As String) As Double
        Dim v As Double
        If Double.TryParse(text, NumberStyles.Float, Inv, v) Then Return v
        Return Double.NaN
    End Function

    Private Shared Function IsNum(ByVal text As String, ByVal lo As Double, ByVal hi As Double) As Boolean
        Dim v As Double = ToNum(text)
        Return v >= lo - Math.Abs(lo) * 0.000000001 - 1.0E-16 AndAlso v <= hi + Math.Abs(hi) * 0.000000001 + 1.0E-16
    End Function

    Private Shared Function IsInt(ByVal text As String, ByVal lo As Integer, ByVal hi As Integer) As Boolean
        Dim v As Double = ToNum(text)
        Return v = Math.Round(v) AndAlso v >= lo AndAlso v <= hi
    End Function

    ''' <summary>Setting numbers are answered plainly, with enough digits to give back what was set.</summary>
    Private Shared Function Fmt(ByVal v As Double) As String
        Return v.ToString("G10", Inv)
    End Function

    '------------------------------------------------------------------------------------------
    '   Special commands (kind X)
    '------------------------------------------------------------------------------------------
    Private Function Special(ByVal h As String, ByVal q As Boolean, ByVal a As List(Of String)) As String
        Dim setOnly As Boolean = (h = "GRAP:AUTO" OrElse h = "LOAD" OrElse h = "PRES")
        Dim queryOnly As Boolean = (h = "MEAS" OrElse h = "MONI" OrElse h = "SAVE:NAME" OrElse h = "CONT:COUN")
        If (q AndAlso setOnly) OrElse (Not q AndAlso queryOnly) Then Return Fail(CME)
        Dim n As Integer = If(a.Count > 0 AndAlso IsInt(a(0), 1, 128), CInt(ToNum(a(0))), 0)
        Select Case h
            Case "MEAS"
                Return MeasureReply()
            Case "MONI"
                Return MonitorReply()
            Case "MODE"
                If q Then Return Mode
                Dim m As String = If(a.Count = 1, a(0).ToUpperInvariant(), "")
                Dim ok As Boolean = m = "LCR" OrElse (m = "ANALYZER" AndAlso "0356".Contains(Model.ToString())) OrElse
                    (m = "TRANSFORMER" AndAlso "23".Contains(Model.ToString())) OrElse (m = "CONT" AndAlso Model = 1)
                If Not ok Then Return Fail(EXE)
                If m <> Mode Then SetMode(m)
            Case "PAR", "PAR1", "PAR2", "PAR3", "PAR4"
                Return Parameter(h, q, a)
            Case "LIST:STAR:STOP", "LIST:CENT", "LIST:STAR:STEP", "LIST:INT"
                Return SweepList(h, q, a)
            Case "GRAP:SCAL"
                If q Then Return Vals("LIST:SCAL")
                If a.Count <> 1 OrElse Not {"LOG", "LINEAR"}.Contains(a(0).ToUpperInvariant()) Then Return Fail(EXE)
                If a(0).ToUpperInvariant() = "LOG" AndAlso (Num("LIST:STAR") <= 0 OrElse Num("LIST:STOP") <= 0) Then Return Fail(EXE)
                Vals("LIST:SCAL") = a(0).ToUpperInvariant()
            Case "GRAP:AUTO"
            Case "PRES"
                ResetGroups("HARD ADJ")
            Case "SAVE"
                If n = 0 Then Return Fail(EXE)
                If q Then Return If(Panels(n) Is Nothing, "0", "1")
                Dim type As String = Vals("SAVE:TYPE")
                If type = "OFF" Then Return Fail(EXE)
                Panels(n) = Vals.Where(Function(kv) PanelGroups(type).Contains(GroupOf(kv.Key))).ToDictionary(Function(kv) kv.Key, Function(kv) kv.Value)
                Panels(n)("SAVE:TYPE") = type
                PanelNames(n) = If(a.Count > 1, String.Join(",", a.Skip(1)).Trim(""""c), "")
            Case "SAVE:NAME"
                If n = 0 Then Return Fail(EXE)
                Return """" & If(Panels(n) Is Nothing, "", PanelNames(n)) & """"
            Case "LOAD"
                If n = 0 OrElse Panels(n) Is Nothing Then Return Fail(EXE)
                ResetGroups(PanelGroups(Panels(n)("SAVE:TYPE")))
                For Each kv As KeyValuePair(Of String, String) In Panels(n)
                    If kv.Key <> "SAVE:TYPE" Then Vals(kv.Key) = kv.Value
                Next
            Case "CONT:EXEC"
                If n = 0 Then Return Fail(EXE)
                If q Then Return If(ContExec.Contains(n), "ON", "OFF")
                Dim w As String = If(a.Count = 2, a(1).ToUpperInvariant(), "")
                If w = "OFF" Then
                    ContExec.Remove(n)
                ElseIf w = "ON" AndAlso Panels(n) IsNot Nothing AndAlso (ContExec.Contains(n) OrElse ContExec.Count < 2) Then
                    If Not ContExec.Contains(n) Then ContExec.Add(n)
                Else
                    Return Fail(EXE)
                End If
            Case "CONT:COUN"
                Return ContExec.Count.ToString()
        End Select
        Return Nothing
    End Function

    Private Shared Function PanelGroups(ByVal type As String) As String
        Return If(type = "ALL", "HARD ADJ", If(type = "HARDWARE", "HARD", "ADJ"))
    End Function

    Private Sub SetMode(ByVal m As String)
        Mode = m
        Last = Nothing
        SweepData = Nothing
        Array.Clear(TransL, 0, 2)
    End Sub

    ''' <summary>
    ''' PARn words per model and mode (the program's paracmd tables and label lists). Each mode has
    ''' its own four slots; in ANALYZER models 0, 3 and 5 use slots 1 and 3 only (2 and 4 stay OFF).
    ''' </summary>
    Private Function ParWords() As String()
        Dim extra As String
        If Mode = "ANALYZER" Then
            extra = If(Model = 6, "V I", If(Model = 0, "", "T"))
        Else
            extra = {"RDC", "RDC", "RDC T", "RDC T", "RDC S E", "RDC T S E", "V I", ""}(Model)
        End If
        Return (BASEPAR & " " & extra).Trim().Split(" "c)
    End Function

    Private Function Parameter(ByVal h As String, ByVal q As Boolean, ByVal a As List(Of String)) As String
        If Model = 7 Then
            If q Then Return Vals("PAR")
            If a.Count <> 1 OrElse Not IsInt(a(0), 1, 5) Then Return Fail(EXE)
            Vals("PAR") = CInt(ToNum(a(0))).ToString()
            Return Nothing
        End If
        If Mode = "TRANSFORMER" Then Return Fail(CME)
        Dim slot As Integer = CInt(h.Substring(3))
        Dim key As String = If(Mode = "ANALYZER", "ANA:", "") & h
        Dim fixedOff As Boolean = Mode = "ANALYZER" AndAlso Model <> 6 AndAlso slot Mod 2 = 0
        If q Then Return Vals(key)
        Dim w As String = If(a.Count = 1, a(0).ToUpperInvariant(), "")
        If Not ParWords().Contains(w) OrElse (fixedOff AndAlso w <> "OFF") Then Return Fail(EXE)
        Vals(key) = w
        Return Nothing
    End Function

    '------------------------------------------------------------------------------------------
    '   Sweep list (ANALYZER): start, stop, count and scale are kept; the other forms derive from them
    '------------------------------------------------------------------------------------------
    Private Function SourceIndex() As Integer
        Return If(Has("SWE:MAIN:SOUR"), Array.IndexOf(Settings("SWE:MAIN:SOUR").Spec, Vals("SWE:MAIN:SOUR")), 0)
    End Function

    ''' <summary>The setting whose limits bound the sweep values of the current source.</summary>
    Private Function SourceSetting() As Setting
        Dim src() As String = If(Model = 6, {"FREQ", "LEV:POW", "LEV:VOLT", "LEV:CURR"}, {"FREQ", "LEV:VOLT", "LEV:CVOLT", "LEV:CCURR", "DCB:LEV"})
        Return Settings(src(SourceIndex()))
    End Function

    ''' <summary>The sweep list of a newly chosen source (the program's InitSweepPoint values).</summary>
    Private Sub SweepDefaults()
        Dim d() As String
        Select Case If(Model = 6, 10, 0) + SourceIndex()
            Case 0 : d = If(Model = 0, {"1000", "1000000", "201", "LOG"}, {"1000", "100000", "201", "LOG"})
            Case 1, 2 : d = {"0.05", "1", "50", "LINEAR"}
            Case 3 : d = {"0.0005", "0.01", "50", "LINEAR"}
            Case 4 : d = {"0", "1", "51", "LINEAR"}
            Case 10 : d = {"1000000", "300000000", "201", "LOG"}
            Case 11 : d = {"-1", "1", "50", "LINEAR"}
            Case 12 : d = {"0.399", "0.502", "50", "LINEAR"}
            Case Else : d = {"0.00797", "0.01004", "50", "LINEAR"}
        End Select
        Vals("LIST:MODE") = "0"
        Vals("LIST:STAR") = d(0)
        Vals("LIST:STOP") = d(1)
        Vals("LIST:POIN") = d(2)
        Vals("LIST:SCAL") = d(3)
        Vals("LIST:INTP") = d(0)
        Vals("LIST:INTI") = "0.1"
        SweepData = Nothing
    End Sub

    Private Function SweepList(ByVal h As String, ByVal q As Boolean, ByVal a As List(Of String)) As String
        If Model = 6 AndAlso (h = "LIST:CENT" OrElse h = "LIST:STAR:STEP") AndAlso SourceIndex() > 1 Then Return Fail(EXE)
        Dim st As Double = Num("LIST:STAR"), sp As Double = Num("LIST:STOP")
        Dim n As String = Vals("LIST:POIN")
        If q Then
            Select Case h
                Case "LIST:STAR:STOP" : Return Fmt(st) & "," & Fmt(sp) & "," & n & If(Model = 6, "", "," & Vals("LIST:SCAL"))
                Case "LIST:CENT" : Return Fmt((st + sp) / 2) & "," & Fmt(sp - st) & "," & n
                Case "LIST:STAR:STEP" : Return Fmt(st) & "," & Fmt((sp - st) / (CInt(n) - 1)) & "," & n
                Case Else : Return Vals("LIST:INTP") & "," & Vals("LIST:INTI") & "," & n
            End Select
        End If
        If a.Count < 3 OrElse a.Count > If(h = "LIST:STAR:STOP", 4, 3) OrElse Not IsInt(a(2), 2, 801) Then Return Fail(EXE)
        Dim v1 As Double = ToNum(a(0)), v2 As Double = ToNum(a(1))
        Dim cnt As Integer = CInt(ToNum(a(2)))
        Dim scale As String = If(a.Count = 4, a(3).ToUpperInvariant(), If(h = "LIST:CENT" OrElse h = "LIST:STAR:STEP", "LINEAR", Vals("LIST:SCAL")))
        Dim lim As Setting = SourceSetting()
        Dim inside = Function(v As Double) IsNum(Fmt(v), ToNum(lim.Spec(0)), ToNum(lim.Spec(1)))
        Select Case h
            Case "LIST:STAR:STOP" : st = v1 : sp = v2
            Case "LIST:CENT" : st = v1 - v2 / 2 : sp = v1 + v2 / 2
            Case "LIST:STAR:STEP" : st = v1 : sp = v1 + v2 * (cnt - 1)
            Case Else
                If Not inside(v1) OrElse Not (v2 >= 0 AndAlso v2 <= 3600) Then Return Fail(EXE)
                Vals("LIST:INTP") = Fmt(v1)
                Vals("LIST:INTI") = Fmt(v2)
        End Select
        If Not inside(st) OrElse Not inside(sp) OrElse Not {"LOG", "LINEAR"}.Contains(scale) OrElse (scale = "LOG" AndAlso (st <= 0 OrElse sp <= 0)) Then Return Fail(EXE)
        Vals("LIST:MODE") = Array.IndexOf({"LIST:STAR:STOP", "LIST:CENT", "LIST:STAR:STEP", "LIST:INT"}, h).ToString()
        Vals("LIST:STAR") = Fmt(st)
        Vals("LIST:STOP") = Fmt(sp)
        Vals("LIST:POIN") = cnt.ToString()
        Vals("LIST:SCAL") = scale
        SweepData = Nothing
        Return Nothing
    End Function

End Class
