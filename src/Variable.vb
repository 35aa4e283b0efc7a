''' <summary>
''' Holds the program-wide state and lookup tables for driving several impedance-meter models over a
''' remote interface. Enums supply integer positions that index parallel string arrays of labels,
''' units and command words, while the current settings live in public fields and the IM3523 tables
''' hold rows of a set prefix, to which a value is appended, beside the matching query. The
''' functions at the end turn a raw reply into display text: ConvertMeasureValue picks a branch by
''' the global Model, hands LCR3511 readings to CheckStatusForLCR3511 and formats numbers through
''' ConvertExp with expStr and isoStr. IsACDC classifies the para selection, and CheckCommandErr
''' reads the event status register. Model should hold a modelpar value before ConvertMeasureValue
''' or IsACDC runs, since both branch on it and its default of 0 selects IM3570.
''' </summary>
Module Variable

    ''' <summary>
    ''' Values run 0 to 8 in declaration order, so IM3570 is 0 and UnknownModel is 8; the Integer
    ''' field Model is compared against them.
    ''' </summary>
    Enum modelpar
        IM3570
        IM3523
        IM3533
        IM3533_01
        IM3536
        IM3590
        IM7580
        LCR3511
        UnknownModel
    End Enum

    ''' <summary>
    ''' A modetype value indexes modeStr, giving 0 LCR, 1 ANALYZER and 2 TRANSFORMER;
    ''' ConvertMeasureValue tests the global mode against Trans.
    ''' </summary>
    Enum modetype
        Meas
        Ana
        Trans
    End Enum

    ''' <summary>
    ''' Rows of the TRANSFORMER parameter dialog (GetParaStr).
    ''' </summary>
    Enum summarybtntype
        Trans_ZG
        Trans_A
    End Enum

    ''' <summary>
    ''' Its single member carries the same number as modelpar.IM3523, which is 1, so the two compare
    ''' equal once both are converted to Integer.
    ''' </summary>
    Enum ModelIMSelect
        _IM3523 = modelpar.IM3523
    End Enum

    ''' <summary>
    ''' OFF to DIF run 0 to 21 and index paralabel_All, paracmd and the unitStr arrays; for example
    ''' CS is 6, which gives the label "Cs", the command "CS" and the unit "F".
    ''' </summary>
    Enum PARAMETER
        OFF = 0
        Z   'Impedance
        Y   'Admittance
        PH
        RS  'Series Resistance
        RP  'Parallel Resistance
        CS  'Series Capacitance
        CP  'Parallel Capacitance
        D   'Dissipation factor
        G   'Conductance
        X   'Reactance
        LS  'Series Inductance
        LP  'Parallel Inductance
        Q   'Quality factor
        B   'Susceptance
        DC  'DC
        ''' <summary>
        ''' T is 16, the slot where unitStr_JP has ℃ and unitStr_US has "deg C"; PARAMETER_IM3536
        ''' uses 16 for S, so ConvertMeasureValue's T test leaves IM3536 out.
        ''' </summary>
        T
        S   'Conductivity
        E   'Dielectric constant
        ''' <summary>
        ''' N, M and DIF are 19 to 21, where paralabel_All and paracmd hold "N", "M" and "L", the
        ''' same three labels as paralabel_Trans.
        ''' </summary>
        N
        M
        DIF
        ' Accuracy and range calculators (ConvToZPH, ConvToPara): the order of their Select Case.
        ZTD = 0
        CPD = 1
        CSD = 2
        LPD = 3
        LSD = 4
        R = 5
    End Enum

    Enum PARAMETER_IM7580
        OFF = 0
        Z   'Impedance
        Y   'Admittance
        PH
        RS  'Series Resistance
        RP  'Parallel Resistance
        CS  'Series Capacitance
        CP  'Parallel Capacitance
        D   'Dissipation factor
        G   'Conductance
        X   'Reactance
        LS  'Series Inductance
        LP  'Parallel Inductance
        Q   'Quality factor
        B   'Susceptance
        V
        I
    End Enum

    ''' <summary>
    ''' A separate numbering, 0 to 7, which indexes paralabel_LCR3511 and the unitStr_LCR3511
    ''' arrays; CheckStatusForLCR3511 switches on these values.
    ''' </summary>
    Enum PARAMETER_LCR3511
        OFF = 0
        Z
        PH
        C
        D
        L
        Q
        R
    End Enum

    ''' <summary>
    ''' Matches PARAMETER through DC at 15, then puts S at 16 and E at 17 where PARAMETER has T and
    ''' S; paracmd_IM3536 and the unitStr_IM3536 arrays follow this numbering.
    ''' </summary>
    Enum PARAMETER_IM3536
        OFF = 0
        Z   'Impedance
        Y   'Admittance
        PH
        RS  'Series Resistance
        RP  'Parallel Resistance
        CS  'Series Capacitance
        CP  'Parallel Capacitance
        D   'Dissipation factor
        G   'Conductance
        X   'Reactance
        LS  'Series Inductance
        LP  'Parallel Inductance
        Q   'Quality factor
        B   'Susceptance
        DC  'DC
        S   'Conductivity
        E   'Dielectric constant
    End Enum

    ''' <summary>
    ''' PARA1 to PARA4 are 0 to 3, the same span as the para array, while POINT is -1 and so lies
    ''' outside that span.
    ''' </summary>
    Enum _SWEEPPARA
        PARA1
        PARA2
        PARA3
        PARA4
        POINT = -1
    End Enum

    ''' <summary>
    ''' The four numbered field pairs match by name the first four _SWEEPNOMMODE members
    ''' (start/stop, center/span, start/step, point/interval); sweep_set_mode is declared Integer,
    ''' not as that enum.
    ''' </summary>
    Public Structure STRUCTURE_SWEEP
        Dim main_source As Integer
        Dim trig As Integer
        Dim draw As Integer
        Dim delay_time As Single
        Dim sub_source As Integer
        Dim sweep_set_mode As Integer
        Dim sweep_num As Integer
        Dim sweep1_start As Double
        Dim sweep1_stop As Double
        Dim sweep1_scale As Integer
        Dim sweep2_center As Double
        Dim sweep2_span As Double
        Dim sweep3_start As Double
        Dim sweep3_step As Double
        Dim sweep4_point As Double
        Dim sweep4_interval As Double
    End Structure

    ''' <summary>
    ''' One row of sweep results: the sweep point plus one value per measured parameter; SweepMeas
    ''' holds 801 of these rows.
    ''' </summary>
    Public Structure STRUCTURE_SWEEPMEAS
        Dim point As Double
        Dim para1 As Double
        Dim para2 As Double
        Dim para3 As Double
        Dim para4 As Double
    End Structure

    ''' <summary>
    ''' FREQ to CC have the same numbers, 0 to 3, as in _SWEEP_MAIN, and V, CV and CC sit one above
    ''' their _LEVEL values.
    ''' </summary>
    Enum LCR_SWEEP_MODE
        FREQ
        V
        CV
        CC
    End Enum

    Enum LCR_SWEEP_MODE_IM7580
        FREQ
        P
        V
        I
    End Enum

    ''' <summary>
    ''' Bound 3 gives four elements, 0 to 3, and each holds its own copy of the fields because
    ''' STRUCTURE_SWEEP is a value type.
    ''' </summary>
    Public Sweep_IM7580(3) As STRUCTURE_SWEEP

    ''' <summary>
    ''' Each of the first four members lines up with the same-numbered field pair of
    ''' STRUCTURE_SWEEP; CUSTOM has no field pair.
    ''' </summary>
    Enum _SWEEPNOMMODE
        START_STOP
        CENTER_SPAN
        START_STEP
        INTERVAL
        CUSTOM
    End Enum

    ''' <summary>
    ''' The order matches segmentsweepStr, so a _SEGMENT_SWEEP value such as the one in segmentsweep
    ''' indexes its display word.
    ''' </summary>
    Enum _SEGMENT_SWEEP
        _OFF
        _ON
        _INTERVAL
    End Enum

    '---------------------------------------------------------------------------------
    '   For Hardcopy
    '---------------------------------------------------------------------------------
    Enum FILETYPE
        BMP
        JPEG
        GIF
        PNG
    End Enum

    '---------------------------------------------------------------------------------
    '   For Measure
    '---------------------------------------------------------------------------------
    Enum AC_DC
        ''' <summary>
        ''' The result of IsACDC. OFF is 3, not 0, so a variable of this type that has never been
        ''' set reads as AC.
        ''' </summary>
        AC
        DC
        ACDC
        OFF
    End Enum

    Enum ACCUR_PARAMETER
        Z_PH
        CS_D
        CP_D
        LS_Q
        LP_Q
        RDC
    End Enum

    ''' <summary>
    ''' The order matches ifStr, so a value indexes the interface name, from 0 for RS-232C to 3 for
    ''' LAN.
    ''' </summary>
    Enum _IF
        RS232C
        GPIB
        USB
        LAN
    End Enum

    ''' <summary>
    ''' trigStr gives INTERNAL and EXTERNAL at the same positions.
    ''' </summary>
    Enum _TRIG
        INT
        EXT
    End Enum

    Enum _TRIG_NO
        TRIG_1
        TRIG_2
    End Enum

    ''' <summary>
    ''' Indexes levelStr, levelunitStr and limitunitStr.
    ''' </summary>
    Enum _LEVEL
        V
        CV
        CC
    End Enum

    Enum _LEVEL_IM7580
        P
        V
        I
    End Enum

    ''' <summary>
    ''' Indexes range_autoStr; circuit_autoStr holds the same two words for _CIRCUIT_AUTO.
    ''' </summary>
    Enum _RANGE
        HOLD
        AUTO
    End Enum

    ''' <summary>
    ''' Positions 0 to 11 index rangeStr_JP_IM3570, rangeStr_US_IM3570 and rangecmd. This list has
    ''' 300 ohm at 3 where _RANGE_R_IM3523S has 100 ohm, so positions from 3 on don't match between
    ''' the two models.
    ''' </summary>
    Enum _RANGE_R_IM3570
        R_DP1
        R_1
        R_10
        R_300
        R_1K
        R_3K
        R_10K
        R_30K
        R_100K
        R_1M
        R_10M
        R_100M
    End Enum

    ''' <summary>
    ''' Ten ranges, 0 to 9, for which rangecmd gives "1" to "10".
    ''' </summary>
    Enum _RANGE_R_IM3523S
        R_DP1
        R_1
        R_10
        R_100
        R_1K
        R_10K
        R_100K
        R_1M
        R_10M
        R_100M
    End Enum

    ''' <summary>
    ''' Ten positions shared by the LCR3511 resistance, capacitance and inductance range tables;
    ''' position 9 is the 200M step.
    ''' </summary>
    Enum _RANGE_R_LCR3511
        R_DP1
        R_1
        R_10
        R_100
        R_1K
        R_10K
        R_100K
        R_1M
        R_10M
        R_200M
    End Enum

    ''' <summary>
    ''' Indexes speedStr. The LCR3511 has its own three-step _SPEED_LCR3511 and speedStr_LCR3511.
    ''' </summary>
    Enum _SPEED
        FAST
        MED
        SLOW
        SLOW2
    End Enum

    ''' <summary>
    ''' Adds CUSTOM at 4 to the four _SPEED steps, and speedStr_IM7580 carries the matching word.
    ''' </summary>
    Enum _SPEED_IM7580
        FAST
        MED
        SLOW
        SLOW2
        CUSTOM
    End Enum

    Enum _CIRCUIT_AUTO
        HOLD
        AUTO
    End Enum

    ''' <summary>
    ''' circuitStr gives "SER" and "PAR" at these positions.
    ''' </summary>
    Enum _CIRCUIT
        SERIAL
        PARALLEL
    End Enum

    ''' <summary>
    ''' Indexes LineFreqStr for display and LineFreqCmdStr for the number that is sent.
    ''' </summary>
    Enum _LINE_FREQ
        HZ_50
        HZ_60
    End Enum

    ''' <summary>
    ''' paneltypeStr gives the words at the same positions.
    ''' </summary>
    Enum _PANELTYPE
        OFF
        ALL
        HARDWARE
        ADJUST
    End Enum

    '----------------------------------------------------------------------------------------
    '   For Direct command
    '----------------------------------------------------------------------------------------
    Enum _TERM
        CRLF
        CR
        LF
        ANY
    End Enum

    ''' <summary>
    ''' log_linStr gives "LOG" and "LINEAR" at these positions.
    ''' </summary>
    Enum LOG_LIN
        LOG
        LINEAR
    End Enum

    Enum OUTPUT_MODE
        EXCEL_new
        EXCEL
        CSV
    End Enum

    '----------------------------------------------------------------------------------------
    '   ESR
    '----------------------------------------------------------------------------------------
    Enum ESR
        ''' <summary>
        ''' Bit weights of the IEEE 488.2 standard event status register returned by *ESR?. A reply
        ''' is a sum of them, so one bit is tested with And; CheckCommandErr masks CME, EXE and DDE,
        ''' which together make 56.
        ''' </summary>
        PON = 128
        URQ = 64
        CME = 32
        EXE = 16
        DDE = 8
        QYE = 4
        RQC = 2
        OPC = 1
    End Enum


    '------------------------------------------------------------------------------------
    '   Define Constants
    '------------------------------------------------------------------------------------
    '   Response data constants
    Public Const NI_NI4882 As String = "C:\Program Files\National Instruments\NI-488.2"
    ''' <summary>
    ''' Status codes arrive as text and ConvertMeasureValue compares them as strings, so a code
    ''' written "07" or " 7" would not equal OFLERR. OFLERR is also the overflow result of
    ''' CheckStatusForLCR3511.
    ''' </summary>
    Public Const NOMEAS As String = "1"
    Public Const NO_ERR As String = "0"
    Public Const REFERR As String = "2"
    Public Const TPCERR As String = "18"
    Public Const DSPOUT As String = "3"
    Public Const LEVERR As String = "4"                 'level error
    Public Const HIZERR As String = "5"
    Public Const OFLERR As String = "7"
    Public Const UFLERR As String = "-7"
    Public Const HBCERR As String = "12"                'contact error
    Public Const LBCERR As String = "13"                'contact error
    Public Const BBCERR As String = "14"                'contact error
    Public Const HACERR As String = "15"                'contact error
    Public Const LACERR As String = "16"                'contact error
    Public Const BACERR As String = "17"                'contact error
    Public Const CURERR As String = "19"                'over current error
    Public Const SPLERR As String = "9"                 'sample error
    ''' <summary>
    ''' The IM7580 codes use a numbering of their own: "9" means display-out here but SPLERR for the
    ''' other models, and "5" is a contact error here but HIZERR elsewhere, so the model has to be
    ''' known before a code is read.
    ''' </summary>
    Public Const IM7580_NOMEAS As String = "1"
    Public Const IM7580_NO_ERR As String = "0"
    Public Const IM7580_REFERR As String = "10"
    Public Const IM7580_DSPOUT As String = "9"
    Public Const IM7580_HIZERR As String = "8"
    Public Const IM7580_CNTERR As String = "5"
    Public Const IM7580_LEVERR As String = "4"
    Public Const IM7580_UNCERR As String = "3"
    Public Const IM7580_MEAERR As String = "2"

    ''' <summary>
    ''' Pi over 180, written as a mantissa times a power of ten; multiplying degrees by it gives
    ''' radians.
    ''' </summary>
    Public Const DEG2RAD As Double = 1.7453292519943295 * 10 ^ (-2)
    ''' <summary>
    ''' 180 over pi, the inverse of DEG2RAD, which turns radians into degrees.
    ''' </summary>
    Public Const RAD2DEG As Double = 5.7295779513082323 * 10 ^ 1
    ''' <summary>
    ''' Integer forms of off and on, which also index onoffStr ("OFF" and "ON").
    ''' </summary>
    Public Const _OFF As Integer = 0
    Public Const _ON As Integer = 1
    ''' <summary>
    ''' Timeouts passed to the interface calls, as CheckCommandErr does with TimeoutDefault;
    ''' TimeoutLonger is 36 times the default.
    ''' </summary>
    Public Const TimeoutDefault As Long = 5000
    Public Const TimeoutForever As Long = 999999999
    Public Const TimeoutLonger As Long = 180000

    ''' <summary>
    ''' Indexes dataformatStr, which holds "ASCII" and "REAL".
    ''' </summary>
    Enum _DATAFORMAT
        ASCII
        REAL
    End Enum

    Enum _DECIMAL_SYMBOL
        PERIOD
        COMMA
    End Enum

    '----------------------------------------------------------------------------------------
    '   Global variable
    '----------------------------------------------------------------------------------------
    '   Measure
    Public para_LCR3511 As Integer
    Public defaultlang As String
    Public aplilang As String

    ''' <summary>
    ''' Holds a modelpar value that ConvertMeasureValue and IsACDC branch on; its default of 0
    ''' equals modelpar.IM3570.
    ''' </summary>
    Public Model As Integer
    Public check_if As Integer
    ''' <summary>
    ''' Holds a modetype value; ConvertMeasureValue reads it only when the status is display-out.
    ''' </summary>
    Public mode As Integer
    Public freq As Double
    Public level As Integer
    Public level_v As Single
    Public level_cv As Single
    Public level_cc As Single
    Public level_p As Single
    Public level_i As Single
    Public limit As Integer
    Public limit_v As Single
    Public limit_i As Single
    Public range_auto As Integer
    Public range As Integer
    Public lo0 As Integer
    Public trig As Integer
    Public speed As Integer
    Public wave As Integer
    Public ave_num As Integer
    Public trig_delay_time As Single
    Public dc_bias As Integer
    Public dc_bias_level As Single
    Public trig_sync As Integer
    Public trig_sync_time As Single
    Public circuit_auto As Integer
    Public circuit As Integer

    ''' <summary>
    ''' The _dc fields repeat the level, limit, range, speed and averaging settings under separate
    ''' names, so changing a DC value leaves the matching field above as it was.
    ''' </summary>
    Public level_dc As Integer
    Public level_v_dc As Single
    Public level_cv_dc As Single
    Public level_cc_dc As Single
    Public limit_dc As Integer
    Public limit_v_dc As Single
    Public limit_i_dc As Single
    Public range_auto_dc As Integer
    Public range_dc As Integer
    Public lo0_dc As Integer
    Public speed_dc As Integer
    Public ave_num_dc As Integer
    Public trig_delay_time_dc As Single
    Public meas_offset_dc As Integer
    Public dc_delay_time_dc As Single
    Public adj_delay_time_dc As Single
    Public line_freq_dc As Integer
    Public temp_dc As Integer
    Public temp_base_dc As Single
    Public temp_coe_dc As Integer

    '---------------------------------------------------------------------------------------------
    '   Sweep
    '---------------------------------------------------------------------------------------------
    Public Sweep As STRUCTURE_SWEEP
    Public sweepcount As Integer
    Public para1_min As Double
    Public para1_max As Double
    Public para2_min As Double
    Public para2_max As Double
    Public para3_min As Double
    Public para3_max As Double
    Public para4_min As Double
    Public para4_max As Double

    ''' <summary>
    ''' Holds a _SEGMENT_SWEEP value, which also indexes segmentsweepStr.
    ''' </summary>
    Public segmentsweep As Integer

    Public MeasureValid As String
    Public Comp As String
    Public Bin As String

    '----------------------------------------------------------------------------------------------
    '   GLOBAL ARRAY
    '----------------------------------------------------------------------------------------------
    '   Measure
    Public dataformatStr() As String = _
        {"ASCII", "REAL"}

    ''' <summary>
    ''' Display names indexed by a modetype value.
    ''' </summary>
    Public modeStr() As String = _
        {"LCR", "ANALYZER", "TRANSFORMER"}

    ''' <summary>
    ''' Units by PARAMETER value, 0 to 21, where an empty string marks the unitless OFF, D, Q and N.
    ''' The _JP and _US arrays differ only in how symbols are written, and the unitStr2 arrays wrap
    ''' each unit in parentheses.
    ''' </summary>
    Public unitStr_JP() As String = _
        {"", "Ω", "S", "°", "Ω", "Ω", "F", "F", "", "S", "Ω", "H", "H", "", "S", "Ω", "℃", "S/m", "F/m", "", "H", "H"}
    Public unitStr_US() As String = _
        {"", "ohm", "S", "deg", "ohm", "ohm", "F", "F", "", "S", "ohm", "H", "H", "", "S", "ohm", "deg C", "S/m", "F/m", "", "H", "H"}
    Public unitStr2_JP() As String = _
        {"", "(Ω)", "(S)", "(°)", "(Ω)", "(Ω)", "(F)", "(F)", "", "(S)", "(Ω)", "(H)", "(H)", "", "(S)", "(Ω)", "(℃)", "(S/m)", "(F/m)", "", "(H)", "(H)"}
    Public unitStr2_US() As String = _
        {"", "(ohm)", "(S)", "(deg)", "(ohm)", "(ohm)", "(F)", "(F)", "", "(S)", "(ohm)", "(H)", "(H)", "", "(S)", "(ohm)", "(deg C)", "(S/m)", "(F/m)", "", "(H)", "(H)"}

    ''' <summary>
    ''' These follow PARAMETER_IM3536, so index 16 here is S/m where unitStr_JP has ℃.
    ''' </summary>
    Public unitStr_IM3536_JP() As String = _
        {"", "Ω", "S", "°", "Ω", "Ω", "F", "F", "", "S", "Ω", "H", "H", "", "S", "Ω", "S/m", "F/m"}

    Public unitStr_IM3536_US() As String = _
        {"", "ohm", "S", "deg", "ohm", "ohm", "F", "F", "", "S", "ohm", "H", "H", "", "S", "ohm", "S/m", "F/m"}

    Public unitStr2_IM3536_JP() As String = _
        {"", "(Ω)", "(S)", "(°)", "(Ω)", "(Ω)", "(F)", "(F)", "", "(S)", "(Ω)", "(H)", "(H)", "", "(S)", "(Ω)", "(S/m)", "(F/m)"}

    Public unitStr2_IM3536_US() As String = _
        {"", "(ohm)", "(S)", "(deg)", "(ohm)", "(ohm)", "(F)", "(F)", "", "(S)", "(ohm)", "(H)", "(H)", "", "(S)", "(ohm)", "(S/m)", "(F/m)"}

    ''' <summary>
    ''' Index 15 is V and index 16 is A, following PARAMETER_IM7580.
    ''' </summary>
    Public unitStr_IM7580_JP() As String = _
    {"", "Ω", "S", "°", "Ω", "Ω", "F", "F", "", "S", "Ω", "H", "H", "", "S", "V", "A"}
    Public unitStr_IM7580_US() As String = _
        {"", "ohm", "S", "deg", "ohm", "ohm", "F", "F", "", "S", "ohm", "H", "H", "", "S", "V", "A"}
    Public unitStr2_IM7580_JP() As String = _
        {"", "(Ω)", "(S)", "(°)", "(Ω)", "(Ω)", "(F)", "(F)", "", "(S)", "(Ω)", "(H)", "(H)", "", "(S)", "(V)", "(A)"}
    Public unitStr2_IM7580_US() As String = _
        {"", "(ohm)", "(S)", "(deg)", "(ohm)", "(ohm)", "(F)", "(F)", "", "(S)", "(ohm)", "(H)", "(H)", "", "(S)", "(V)", "(A)"}

    ''' <summary>
    ''' Eight entries by PARAMETER_LCR3511 value, with D and Q unitless.
    ''' </summary>
    Public unitStr_LCR3511_JP() As String = _
      {"", "Ω", "°", "F", "", "H", "", "Ω"}

    Public unitStr_LCR3511_US() As String = _
      {"", "ohm", "deg", "F", "", "H", "", "ohm"}

    Public unitStr2_LCR3511_JP() As String = _
       {"", "(Ω)", "(°)", "(F)", "", "(H)", "", "(Ω)"}

    Public unitStr2_LCR3511_US() As String = _
       {"", "(ohm)", "(deg)", "(F)", "", "(H)", "", "(ohm)"}

    ''' <summary>
    ''' isoStr and expStr run in parallel: the prefix at index k stands for the exponent at the same
    ''' index, from E-18 to E+15 in steps of three. So ConvertExp turns E-06 at index 4 into "u" and
    ''' E+00 at index 6 into nothing.
    ''' </summary>
    Public isoStr() As String = _
        {"a", "f", "p", "n", "u", "m", "", "k", "M", "G", "T", "P"}
    Public expStr() As String = _
        {"E-18", "E-15", "E-12", "E-09", "E-06", "E-03", "E+00", "E+03", "E+06", "E+09", "E+12", "E+15"}
    ''' <summary>
    ''' Labels by PARAMETER value. Each per-model list below is a leading part of this one, except
    ''' IM3536, whose entries 16 and 17 are S and E.
    ''' </summary>
    Public paralabel_All() As String = _
        {"OFF", "Z", "Y", "PH", "Rs", "Rp", "Cs", "Cp", "D", "G", "X", "Ls", "Lp", "Q", "B", "Rdc", "T", "S", "E", "N", "M", "L"}
    Public paralabel_IM3570() As String = _
        {"OFF", "Z", "Y", "PH", "Rs", "Rp", "Cs", "Cp", "D", "G", "X", "Ls", "Lp", "Q", "B", "Rdc"}
    Public paralabel_IM3523() As String = _
        {"OFF", "Z", "Y", "PH", "Rs", "Rp", "Cs", "Cp", "D", "G", "X", "Ls", "Lp", "Q", "B", "Rdc"}
    Public paralabel_IM3533() As String = _
        {"OFF", "Z", "Y", "PH", "Rs", "Rp", "Cs", "Cp", "D", "G", "X", "Ls", "Lp", "Q", "B", "Rdc", "T"}
    Public paralabel_IM3536() As String = _
        {"OFF", "Z", "Y", "PH", "Rs", "Rp", "Cs", "Cp", "D", "G", "X", "Ls", "Lp", "Q", "B", "Rdc", "S", "E"}
    Public paralabel_IM353301() As String = _
        {"OFF", "Z", "Y", "PH", "Rs", "Rp", "Cs", "Cp", "D", "G", "X", "Ls", "Lp", "Q", "B", "Rdc", "T"}
    Public paralabel_IM3590() As String = _
        {"OFF", "Z", "Y", "PH", "Rs", "Rp", "Cs", "Cp", "D", "G", "X", "Ls", "Lp", "Q", "B", "Rdc", "T", "S", "E"}
    Public paralabel_IM7580() As String = _
        {"OFF", "Z", "Y", "PH", "Rs", "Rp", "Cs", "Cp", "D", "G", "X", "Ls", "Lp", "Q", "B"}
    ''' <summary>
    ''' LCR3511 labels by PARAMETER_LCR3511 value, with plain C, L and R in place of the series and
    ''' parallel forms.
    ''' </summary>
    Public paralabel_LCR3511() As String = _
        {"OFF", "Z", "PH", "C", "D", "L", "Q", "R"}
    Public paralabel_LCR3511_2() As String = _
        {"Z-PH", "C-D", "L-D", "L-Q", "R"}
    Public paralabel_TransL() As String = _
        {"Ls", "Lp"}
    Public paralabel_Trans() As String = _
        {"N", "M", "L"}
    ''' <summary>
    ''' The analyzer lists stop at B, except the IM3533S list, which puts T at 15 where
    ''' paralabel_All has Rdc; paracmdana is laid out the same way.
    ''' </summary>
    Public paralabel_Ana_IM3570() As String = _
        {"OFF", "Z", "Y", "PH", "Rs", "Rp", "Cs", "Cp", "D", "G", "X", "Ls", "Lp", "Q", "B"}
    Public paralabel_Ana_IM3533S() As String = _
        {"OFF", "Z", "Y", "PH", "Rs", "Rp", "Cs", "Cp", "D", "G", "X", "Ls", "Lp", "Q", "B", "T"}
    Public paralabel_Ana_IM7580() As String = _
        {"OFF", "Z", "Y", "PH", "Rs", "Rp", "Cs", "Cp", "D", "G", "X", "Ls", "Lp", "Q", "B", "V", "I"}

    ''' <summary>
    ''' Command words by PARAMETER value. PHASE and RDC differ from their labels PH and Rdc, so a
    ''' label array can't be sent in place of this one.
    ''' </summary>
    Public paracmd() As String = _
        {"OFF", "Z", "Y", "PHASE", "RS", "RP", "CS", "CP", "D", "G", "X", "LS", "LP", "Q", "B", "RDC", "T", "S", "E", "N", "M", "L"}
    Public paracmd_IM3536() As String = _
        {"OFF", "Z", "Y", "PHASE", "RS", "RP", "CS", "CP", "D", "G", "X", "LS", "LP", "Q", "B", "RDC", "S", "E"}
    Public paracmd_IM7580() As String = _
        {"OFF", "Z", "Y", "PHASE", "RS", "RP", "CS", "CP", "D", "G", "X", "LS", "LP", "Q", "B", "V", "I"}
    ''' <summary>
    ''' The same as paracmd up to B, then T at 15. The array has 16 entries, so PARAMETER.T, which
    ''' is 16, falls outside it.
    ''' </summary>
    Public paracmdana() As String = _
        {"OFF", "Z", "Y", "PHASE", "RS", "RP", "CS", "CP", "D", "G", "X", "LS", "LP", "Q", "B", "T"}

    ''' <summary>
    ''' Display text and the number to send, both indexed by _FREQ_LCR3511: FREQ1000 is 1, which
    ''' shows "1k" and sends "1000".
    ''' </summary>
    Public freqStr_LCR3511() As String = _
        {"120", "1k"}
    Public freqcmd_LCR3511() As String = _
        {"120", "1000"}

    Public onoffStr() As String = _
        {"OFF", "ON"}

    Public levelStr() As String = _
        {"V", "CV", "CC"}
    Public levelStr_IM7580() As String = {"P", "V", "I"}
    ''' <summary>
    ''' Indexed by _LEVEL_LCR3511: LEVEL500m is 1, which is shown as "500m" and sent as "0.5".
    ''' </summary>
    Public levelStr_LCR3511() As String = _
        {"1", "500m", "50m"}
    Public levelcmd_LCR3511() As String = _
        {"1", "0.5", "0.05"}

    ''' <summary>
    ''' Both are indexed by _LEVEL: a constant-current level (CC, 2) is set in A and limited in V,
    ''' while V and CV are set in V and limited in A.
    ''' </summary>
    Public levelunitStr() As String = _
        {"V", "V", "A"}
    Public levelunitStr_IM7580() As String = {"dBm", "mV", "mA"}
    Public limitunitStr() As String = _
        {"A", "A", "V"}

    ''' <summary>
    ''' Display range names, indexed by the position of the matching _RANGE_R enum.
    ''' </summary>
    Public rangeStr_JP_IM3570() As String = _
        {"100mΩ", "1Ω", "10Ω", "300Ω", "1kΩ", "3kΩ", "10kΩ", "30kΩ", "100kΩ", "1MΩ", "10MΩ", "100MΩ"}
    Public rangeStr_JP_IM3523S() As String = _
        {"100mΩ", "1Ω", "10Ω", "100Ω", "1kΩ", "10kΩ", "100kΩ", "1MΩ", "10MΩ", "100MΩ"}
    Public rangeStr_JP_LCR3511() As String = _
       {"100mΩ", "1Ω", "10Ω", "100Ω", "1kΩ", "10kΩ", "100kΩ", "1MΩ", "10MΩ", "200MΩ"}
    ''' <summary>
    ''' These four tables share the ten positions of _RANGE_R_LCR3511, one table per quantity and
    ''' test frequency; at position 4 the tables read 1kΩ, 1.45uF, 170nF, 1.3H and 155mH.
    ''' </summary>
    Public rangeStr_JP_LCR3511_C_120Hz() As String = _
       {"145pF", "1.45nF", "14.5nF", "145nF", "1.45uF", "14.5uF", "145uF", "1.45mF", "14.5mF", "1F"}
    Public rangeStr_JP_LCR3511_C_1kHz() As String = _
        {"17pF", "170pF", "1.7nF", "17nF", "170nF", "1.7uF", "17uF", "170uF", "1.7mF", "100mF"}
    Public rangeStr_JP_LCR3511_L_120Hz() As String = _
        {"130uH", "1.3mH", "13mH", "130mH", "1.3H", "13H", "130H", "1.3kH", "13kH", "200kH"}
    Public rangeStr_JP_LCR3511_L_1kHz() As String = _
        {"15.5uH", "155uH", "1.55mH", "15.5mH", "155mH", "1.55H", "15.5H", "155H", "1.55kH", "20kH"}

    Public rangeStr_US_IM3570() As String = _
        {"100mohm", "1ohm", "10ohm", "300ohm", "1kohm", "3kohm", "10kohm", "30kohm", "100kohm", "1Mohm", "10Mohm", "100Mohm"}
    Public rangeStr_US_IM3523S() As String = _
        {"100mohm", "1ohm", "10ohm", "100ohm", "1kohm", "10kohm", "100kohm", "1Mohm", "10Mohm", "100Mohm"}
    Public rangeStr_US_LCR3511() As String = _
        {"100mohm", "1ohm", "10ohm", "100ohm", "1kohm", "10kohm", "100kohm", "1Mohm", "10Mohm", "200Mohm"}
    ''' <summary>
    ''' Each line assigns the reference of the JP array, so the US name and the JP name point at one
    ''' array. Module fields initialise in declaration order, and moving these lines above the JP
    ''' declarations would leave them Nothing.
    ''' </summary>
    Public rangeStr_US_LCR3511_C_120Hz() As String = rangeStr_JP_LCR3511_C_120Hz
    Public rangeStr_US_LCR3511_C_1kHz() As String = rangeStr_JP_LCR3511_C_1kHz
    Public rangeStr_US_LCR3511_L_120Hz() As String = rangeStr_JP_LCR3511_L_120Hz
    Public rangeStr_US_LCR3511_L_1kHz() As String = rangeStr_JP_LCR3511_L_1kHz

    ''' <summary>
    ''' The range number sent is the position plus one: _RANGE_R_IM3570.R_1K is 4, so rangecmd(4)
    ''' gives "5".
    ''' </summary>
    Public rangecmd() As String = _
        {"1", "2", "3", "4", "5", "6", "7", "8", "9", "10", "11", "12"}

    Public range_autoStr() As String = _
        {"HOLD", "AUTO"}
    Public trigStr() As String = _
        {"INTERNAL", "EXTERNAL"}
    Public trigNoStr() As String = _
        {"1", "2"}

    Public speedStr() As String = _
        {"FAST", "MEDIUM", "SLOW", "SLOW2"}
    Public speedStr_IM7580() As String = _
        {"FAST", "MEDIUM", "SLOW", "SLOW2", "CUSTOM"}
    Public speedStr_LCR3511() As String = _
        {"FAST", "NORMAL", "SLOW"}

    Public circuit_autoStr() As String = _
        {"HOLD", "AUTO"}
    Public circuitStr() As String = _
        {"SER", "PAR"}

    Public LineFreqStr() As String = _
        {"50Hz", "60Hz"}
    Public LineFreqCmdStr() As String = _
        {"50", "60"}

    ''' <summary>
    ''' Bound 3 gives four measured-parameter slots, 0 to 3. IsACDC loops up to GetMaxParameter, so
    ''' that value has to stay at 3 or below.
    ''' </summary>
    Public para(3) As Integer
    Public flag_measure As Boolean = False

    Public log_linStr() As String = _
        {"LOG", "LINEAR"}
    ''' <summary>
    ''' Main sweep source names by _SWEEP_MAIN, and sweepmainunitStr gives the unit at the same
    ''' index; the IM3570 list leaves out DCBIAS at 4.
    ''' </summary>
    Public sweepmainStr() As String = _
        {"FREQUENCY", "V", "CV", "CC", "DCBIAS"}
    Public sweepmainStr_IM3570() As String = _
      {"FREQUENCY", "V", "CV", "CC"}
    ''' <summary>
    ''' Indexed by _SWEEP_MAIN_IM7580, with frequency shown in MHz rather than Hz.
    ''' </summary>
    Public sweepmainStr_IM7580() As String = _
        {"FREQUENCY", "POWER", "V", "I"}
    Public sweepmainunitStr() As String = _
        {"Hz", "V", "V", "A", "V"}
    Public sweepmainunitStr_IM7580() As String = _
        {"MHz", "dBm", "mV", "mA"}
    ''' <summary>
    ''' Indexed by _SWEEPTRIG and _SWEEPDRAW; the member SSTEP is shown as "STEP".
    ''' </summary>
    Public sweeptrigStr() As String = _
        {"SEQUENTIAL", "REPEAT", "STEP"}
    Public sweepdrawStr() As String = _
        {"REAL", "AFTER"}

    Public Enum _SWEEP_MAIN
        FREQ
        V
        CV
        CC
        DCBIAS
    End Enum

    Public Enum _SWEEP_MAIN_IM7580
        FREQ
        P
        V
        I
    End Enum

    '----------------------------------------------------------------------------------------
    '   Definition Mode For LCR3511 SWEEP MEAS
    '----------------------------------------------------------------------------------------
    Enum _FREQ_LCR3511
        FREQ120
        FREQ1000
    End Enum

    Enum _LEVEL_LCR3511
        LEVEL1
        LEVEL500m
        LEVEL50m
    End Enum

    Enum _SPEED_LCR3511
        FAST
        NORMAL
        SLOW
    End Enum

    '-----------------
    '   For Screen
    '-----------------
    Public segmentsweepStr() As String = _
        {"OFF", "ON", "INTERVAL"}
    Public paneltypeStr() As String = _
        {"OFF", "ALL", "HARDWARE", "ADJUST"}

    '-----------------
    '   For Direct Command
    '-----------------
    Enum _SEPARATOR
        COMMA
        SEMICOLON
    End Enum

    Public ifStr() As String = _
        {"RS-232C", "GPIB", "USB", "LAN"}

    '******************************************************************************************************************
    '   For IM3523
    '
    '   Direct Command
    '******************************************************************************************************************
    '--------------------for Basic Setup_IM3523 panel
    Public BasicSetup_IM3523(,) As String = { _
        {":TRIG ", ":TRIG?"}, _
        {":PAR1 ", ":PAR1?"}, _
        {":PAR2 ", ":PAR2?"}, _
        {":FREQ ", ":FREQ?"}, _
        {":LEV ", ":LEV?"}, _
        {":LEV:VOLT ", ":LEV:VOLT?"}, _
        {":LEV:CVOLT ", ":LEV:CVOLT?"}, _
        {":LEV:CCURR ", ":LEV:CCURR?"}, _
        {":LIM ", ":LIM?"}, _
        {":LIM:CURR ", ":LIM:CURR?"}, _
        {":LIM:VOLT ", ":LIM:VOLT?"}, _
        {":RANG ", ":RANG?"}, _
        {":RANG:AUTO ", ":RANG:AUTO?"}, _
        {":RANG:AUTO:LIM ", ":RANG:AUTO:LIM?"}, _
        {":RANG:JSYN ", ":RANG:JSYN?"}}

    '--------------------for dcr setup_IM3523 panel
    Public DcrSetup_IM3523(,) As String = { _
        {":DCR:RANG ", ":DCR:RANG?"}, _
        {":DCR:RANG:AUTO ", ":DCR:RANG:AUTO?"}, _
        {":DCR:RANG:AUTO:LIM ", ":DCR:RANG:AUTO:LIM?"}, _
        {":DCR:DCD ", ":DCR:DCD?"}, _
        {":DCR:ADJD ", ":DCR:ADJD?"}, _
        {":DCR:LFR ", ":DCR:LFR?"}, _
        {":DCR:RANG:JSYN ", ":DCR:RANG:JSYN?"}}

    '-------------------for range sync_IM3523 panel
    Public RangeSync_IM3523(,) As String = { _
        {":RANG:SYNC:SPEE 1,", ":RANG:SYNC:SPEE? 1"}, _
        {":RANG:SYNC:SPEE 2,", ":RANG:SYNC:SPEE? 2"}, _
        {":RANG:SYNC:SPEE 3,", ":RANG:SYNC:SPEE? 3"}, _
        {":RANG:SYNC:SPEE 4,", ":RANG:SYNC:SPEE? 4"}, _
        {":RANG:SYNC:SPEE 5,", ":RANG:SYNC:SPEE? 5"}, _
        {":RANG:SYNC:SPEE 6,", ":RANG:SYNC:SPEE? 6"}, _
        {":RANG:SYNC:SPEE 7,", ":RANG:SYNC:SPEE? 7"}, _
        {":RANG:SYNC:SPEE 8,", ":RANG:SYNC:SPEE? 8"}, _
        {":RANG:SYNC:SPEE 9,", ":RANG:SYNC:SPEE? 9"}, _
        {":RANG:SYNC:SPEE 10,", ":RANG:SYNC:SPEE? 10"}, _
        {":DCR:RANG:SYNC:SPEE 1,", ":DCR:RANG:SYNC:SPEE? 1"}, _
        {":DCR:RANG:SYNC:SPEE 2,", ":DCR:RANG:SYNC:SPEE? 2"}, _
        {":DCR:RANG:SYNC:SPEE 3,", ":DCR:RANG:SYNC:SPEE? 3"}, _
        {":DCR:RANG:SYNC:SPEE 4,", ":DCR:RANG:SYNC:SPEE? 4"}, _
        {":DCR:RANG:SYNC:SPEE 5,", ":DCR:RANG:SYNC:SPEE? 5"}, _
        {":DCR:RANG:SYNC:SPEE 6,", ":DCR:RANG:SYNC:SPEE? 6"}, _
        {":DCR:RANG:SYNC:SPEE 7,", ":DCR:RANG:SYNC:SPEE? 7"}, _
        {":DCR:RANG:SYNC:SPEE 8,", ":DCR:RANG:SYNC:SPEE? 8"}, _
        {":DCR:RANG:SYNC:SPEE 9,", ":DCR:RANG:SYNC:SPEE? 9"}, _
        {":DCR:RANG:SYNC:SPEE 10,", ":DCR:RANG:SYNC:SPEE? 10"}, _
        {":RANG:SYNC:AVER 1,", ":RANG:SYNC:AVER? 1"}, _
        {":RANG:SYNC:AVER 2,", ":RANG:SYNC:AVER? 2"}, _
        {":RANG:SYNC:AVER 3,", ":RANG:SYNC:AVER? 3"}, _
        {":RANG:SYNC:AVER 4,", ":RANG:SYNC:AVER? 4"}, _
        {":RANG:SYNC:AVER 5,", ":RANG:SYNC:AVER? 5"}, _
        {":RANG:SYNC:AVER 6,", ":RANG:SYNC:AVER? 6"}, _
        {":RANG:SYNC:AVER 7,", ":RANG:SYNC:AVER? 7"}, _
        {":RANG:SYNC:AVER 8,", ":RANG:SYNC:AVER? 8"}, _
        {":RANG:SYNC:AVER 9,", ":RANG:SYNC:AVER? 9"}, _
        {":RANG:SYNC:AVER 10,", ":RANG:SYNC:AVER? 10"}, _
        {":DCR:RANG:SYNC:AVER 1,", ":DCR:RANG:SYNC:AVER? 1"}, _
        {":DCR:RANG:SYNC:AVER 2,", ":DCR:RANG:SYNC:AVER? 2"}, _
        {":DCR:RANG:SYNC:AVER 3,", ":DCR:RANG:SYNC:AVER? 3"}, _
        {":DCR:RANG:SYNC:AVER 4,", ":DCR:RANG:SYNC:AVER? 4"}, _
        {":DCR:RANG:SYNC:AVER 5,", ":DCR:RANG:SYNC:AVER? 5"}, _
        {":DCR:RANG:SYNC:AVER 6,", ":DCR:RANG:SYNC:AVER? 6"}, _
        {":DCR:RANG:SYNC:AVER 7,", ":DCR:RANG:SYNC:AVER? 7"}, _
        {":DCR:RANG:SYNC:AVER 8,", ":DCR:RANG:SYNC:AVER? 8"}, _
        {":DCR:RANG:SYNC:AVER 9,", ":DCR:RANG:SYNC:AVER? 9"}, _
        {":DCR:RANG:SYNC:AVER 10,", ":DCR:RANG:SYNC:AVER? 10"}, _
        {":RANG:SYNC:TRIG:DEL 1,", ":RANG:SYNC:TRIG:DEL? 1"}, _
        {":RANG:SYNC:TRIG:DEL 2,", ":RANG:SYNC:TRIG:DEL? 2"}, _
        {":RANG:SYNC:TRIG:DEL 3,", ":RANG:SYNC:TRIG:DEL? 3"}, _
        {":RANG:SYNC:TRIG:DEL 4,", ":RANG:SYNC:TRIG:DEL? 4"}, _
        {":RANG:SYNC:TRIG:DEL 5,", ":RANG:SYNC:TRIG:DEL? 5"}, _
        {":RANG:SYNC:TRIG:DEL 6,", ":RANG:SYNC:TRIG:DEL? 6"}, _
        {":RANG:SYNC:TRIG:DEL 7,", ":RANG:SYNC:TRIG:DEL? 7"}, _
        {":RANG:SYNC:TRIG:DEL 8,", ":RANG:SYNC:TRIG:DEL? 8"}, _
        {":RANG:SYNC:TRIG:DEL 9,", ":RANG:SYNC:TRIG:DEL? 9"}, _
        {":RANG:SYNC:TRIG:DEL 10,", ":RANG:SYNC:TRIG:DEL? 10"}, _
        {":RANG:SYNC:SSO 1,", ":RANG:SYNC:SSO? 1"}, _
        {":RANG:SYNC:SSO 2,", ":RANG:SYNC:SSO? 2"}, _
        {":RANG:SYNC:SSO 3,", ":RANG:SYNC:SSO? 3"}, _
        {":RANG:SYNC:SSO 4,", ":RANG:SYNC:SSO? 4"}, _
        {":RANG:SYNC:SSO 5,", ":RANG:SYNC:SSO? 5"}, _
        {":RANG:SYNC:SSO 6,", ":RANG:SYNC:SSO? 6"}, _
        {":RANG:SYNC:SSO 7,", ":RANG:SYNC:SSO? 7"}, _
        {":RANG:SYNC:SSO 8,", ":RANG:SYNC:SSO? 8"}, _
        {":RANG:SYNC:SSO 9,", ":RANG:SYNC:SSO? 9"}, _
        {":RANG:SYNC:SSO 10,", ":RANG:SYNC:SSO? 10"}, _
        {":RANG:SYNC:SSO:WAIT 1,", ":RANG:SYNC:SSO:WAIT? 1"}, _
        {":RANG:SYNC:SSO:WAIT 2,", ":RANG:SYNC:SSO:WAIT? 2"}, _
        {":RANG:SYNC:SSO:WAIT 3,", ":RANG:SYNC:SSO:WAIT? 3"}, _
        {":RANG:SYNC:SSO:WAIT 4,", ":RANG:SYNC:SSO:WAIT? 4"}, _
        {":RANG:SYNC:SSO:WAIT 5,", ":RANG:SYNC:SSO:WAIT? 5"}, _
        {":RANG:SYNC:SSO:WAIT 6,", ":RANG:SYNC:SSO:WAIT? 6"}, _
        {":RANG:SYNC:SSO:WAIT 7,", ":RANG:SYNC:SSO:WAIT? 7"}, _
        {":RANG:SYNC:SSO:WAIT 8,", ":RANG:SYNC:SSO:WAIT? 8"}, _
        {":RANG:SYNC:SSO:WAIT 9,", ":RANG:SYNC:SSO:WAIT? 9"}, _
        {":RANG:SYNC:SSO:WAIT 10,", ":RANG:SYNC:SSO:WAIT? 10"}}

    '--------------------for Application page_IM3523 panel
    Public ApplSetup_IM3523(,) As String = { _
        {":JUDG ", ":JUDG?"}, _
        {":WAVE ", ":WAVE?"}, _
        {":WAVE:NUM 1,", ":WAVE:NUM? 1"}, _
        {":WAVE:NUM 5,", ":WAVE:NUM? 5"}, _
        {":WAVE:NUM 6,", ":WAVE:NUM? 6"}, _
        {":WAVE:NUM 7,", ":WAVE:NUM? 7"}, _
        {":WAVE:NUM 8,", ":WAVE:NUM? 8"}, _
        {":WAVE:NUM 9,", ":WAVE:NUM? 9"}, _
        {":WAVE:NUM 10,", ":WAVE:NUM? 10"}, _
        {":WAVE:NUM 11,", ":WAVE:NUM? 11"}, _
        {":WAVE:NUM 12,", ":WAVE:NUM? 12"}, _
        {":WAVE:NUM 13,", ":WAVE:NUM? 13"}, _
        {":WAVE:NUM 14,", ":WAVE:NUM? 14"}, _
        {":WAVE:NUM 15,", ":WAVE:NUM? 15"}, _
        {":WAVE:NUM 16,", ":WAVE:NUM? 16"}, _
        {":WAVE:NUM 17,", ":WAVE:NUM? 17"}, _
        {":BEEP:JUDG ", ":BEEP:JUDG?"}, _
        {":PAR1:DIG ", ":PAR1:DIG?"}, _
        {":PAR2:DIG ", ":PAR2:DIG?"}, _
        {":MEM:POIN ", ":MEM:POIN?"}, _
        {":MEM:CONT ", ":MEM:CONT?"}, _
        {":MEAS:ITEM ", ":MEAS:ITEM?"}, _
        {":MEAS:VAL ", ":MEAS:VAL?"}, _
        {":HIZ ", ":HIZ?"}, _
        {":HIZ:LIM ", ":HIZ:LIM?"}, _
        {":CCH:VER ", ":CCH:VER?"}, _
        {":CCH:SENS ", ":CCH:SENS?"}}

    '--------------------for Comparator page_IM3523 panel
    Public Comp_IM3523(,) As String = { _
        {":COMP:FLIM:MODE ", ":COMP:FLIM:MODE?"}, _
        {":COMP:SLIM:MODE ", ":COMP:SLIM:MODE?"}, _
        {":COMP:FLIM:ABS ", ":COMP:FLIM:ABS?"}, _
        {":COMP:SLIM:ABS ", ":COMP:SLIM:ABS?"}, _
        {":COMP:FLIM:PER ", ":COMP:FLIM:PER?"}, _
        {":COMP:SLIM:PER ", ":COMP:SLIM:PER?"}, _
        {":COMP:FLIM:DEV ", ":COMP:FLIM:DEV?"}, _
        {":COMP:SLIM:DEV ", ":COMP:SLIM:DEV?"}}

    '--------------------for Binning page_IM3523 panel
    Public Bin_IM3523(,) As String = { _
        {":BIN:FLIM:MODE ", ":BIN:FLIM:MODE?"}, _
        {":BIN:SLIM:MODE ", ":BIN:SLIM:MODE?"}, _
        {":BIN:FLIM:REF ", ":BIN:FLIM:REF?"}, _
        {":BIN:SLIM:REF ", ":BIN:SLIM:REF?"}, _
        {":BIN:FLIM:ABS 1,", ":BIN:FLIM:ABS? 1"}, _
        {":BIN:FLIM:ABS 2,", ":BIN:FLIM:ABS? 2"}, _
        {":BIN:FLIM:ABS 3,", ":BIN:FLIM:ABS? 3"}, _
        {":BIN:FLIM:ABS 4,", ":BIN:FLIM:ABS? 4"}, _
        {":BIN:FLIM:ABS 5,", ":BIN:FLIM:ABS? 5"}, _
        {":BIN:FLIM:ABS 6,", ":BIN:FLIM:ABS? 6"}, _
        {":BIN:FLIM:ABS 7,", ":BIN:FLIM:ABS? 7"}, _
        {":BIN:FLIM:ABS 8,", ":BIN:FLIM:ABS? 8"}, _
        {":BIN:FLIM:ABS 9,", ":BIN:FLIM:ABS? 9"}, _
        {":BIN:FLIM:ABS 10,", ":BIN:FLIM:ABS? 10"}, _
        {":BIN:SLIM:ABS 1,", ":BIN:SLIM:ABS? 1"}, _
        {":BIN:FLIM:PER 1,", ":BIN:FLIM:PER? 1"}, _
        {":BIN:FLIM:PER 2,", ":BIN:FLIM:PER? 2"}, _
        {":BIN:FLIM:PER 3,", ":BIN:FLIM:PER? 3"}, _
        {":BIN:FLIM:PER 4,", ":BIN:FLIM:PER? 4"}, _
        {":BIN:FLIM:PER 5,", ":BIN:FLIM:PER? 5"}, _
        {":BIN:FLIM:PER 6,", ":BIN:FLIM:PER? 6"}, _
        {":BIN:FLIM:PER 7,", ":BIN:FLIM:PER? 7"}, _
        {":BIN:FLIM:PER 8,", ":BIN:FLIM:PER? 8"}, _
        {":BIN:FLIM:PER 9,", ":BIN:FLIM:PER? 9"}, _
        {":BIN:FLIM:PER 10,", ":BIN:FLIM:PER? 10"}, _
        {":BIN:SLIM:PER 1,", ":BIN:SLIM:PER? 1"}, _
        {":BIN:FLIM:DEV 1,", ":BIN:FLIM:DEV? 1"}, _
        {":BIN:FLIM:DEV 2,", ":BIN:FLIM:DEV? 2"}, _
        {":BIN:FLIM:DEV 3,", ":BIN:FLIM:DEV? 3"}, _
        {":BIN:FLIM:DEV 4,", ":BIN:FLIM:DEV? 4"}, _
        {":BIN:FLIM:DEV 5,", ":BIN:FLIM:DEV? 5"}, _
        {":BIN:FLIM:DEV 6,", ":BIN:FLIM:DEV? 6"}, _
        {":BIN:FLIM:DEV 7,", ":BIN:FLIM:DEV? 7"}, _
        {":BIN:FLIM:DEV 8,", ":BIN:FLIM:DEV? 8"}, _
        {":BIN:FLIM:DEV 9,", ":BIN:FLIM:DEV? 9"}, _
        {":BIN:FLIM:DEV 10,", ":BIN:FLIM:DEV? 10"}, _
        {":BIN:SLIM:DEV 1,", ":BIN:SLIM:DEV? 1"}}

    '-------------------for Subsystem setup_IM3523 page
    Public SubSetup_IM3523(,) As String = { _
        {":SAVE:TYPE ", ":SAVE:TYPE?"}, _
        {":IO:OUTP:DEL ", ":IO:OUTP:DEL?"}, _
        {":IO:RES:RES ", ":IO:RES:RES?"}, _
        {":IO:TRIG:ENAB ", ":IO:TRIG:ENAB?"}, _
        {":IO:EOM:MODE ", ":IO:EOM:MODE?"}, _
        {":IO:EOM:PULS ", ":IO:EOM:PULS?"}, _
        {":IO:TRIG:EDG ", ":IO:TRIG:EDG?"}, _
        {":BEEP:KEY ", ":BEEP:KEY?"}, _
        {":BEEP:TONE ", ":BEEP:TONE?"}, _
        {":DISP:CONT ", ":DISP:CONT?"}, _
        {":FORM:DATA ", ":FORM:DATA?"}, _
        {":FORM:LONG ", ":FORM:LONG?"}, _
        {":DISP ", ":DISP?"}, _
        {":MEAS:OUTP:AUTO ", ":MEAS:OUTP:AUTO?"}}

    '-----------------for adjust page_IM3523
    Public Adjust_IM3523(,) As String = { _
        {":CORR:CABL ", ":CORR:CABL?"}, _
        {":CORR:OPEN:FREQ 1,", ":CORR:OPEN:FREQ? 1"}, _
        {":CORR:OPEN:FREQ 2,", ":CORR:OPEN:FREQ? 2"}, _
        {":CORR:OPEN:FREQ 3,", ":CORR:OPEN:FREQ? 3"}, _
        {":CORR:OPEN:FREQ 4,", ":CORR:OPEN:FREQ? 4"}, _
        {":CORR:OPEN:FREQ 5,", ":CORR:OPEN:FREQ? 5"}, _
        {":CORR:OPEN:RET ", ":CORR:OPEN:RET?"}, _
        {":CORR:SHOR:FREQ 1,", ":CORR:SHOR:FREQ? 1"}, _
        {":CORR:SHOR:FREQ 2,", ":CORR:SHOR:FREQ? 2"}, _
        {":CORR:SHOR:FREQ 3,", ":CORR:SHOR:FREQ? 3"}, _
        {":CORR:SHOR:FREQ 4,", ":CORR:SHOR:FREQ? 4"}, _
        {":CORR:SHOR:FREQ 5,", ":CORR:SHOR:FREQ? 5"}, _
        {":CORR:SHOR:RET ", ":CORR:SHOR:RET?"}, _
        {":CORR:LIM:DC ", ":CORR:LIM:DC?"}, _
        {":CORR:LIM:POIN ", ":CORR:LIM:POIN?"}}

    '---------------for adjust_load page_IM3523
    Public AdjustLoad_IM3523(,) As String = { _
        {":CORR:LOAD:COND 1,", ":CORR:LOAD:COND? 1"}, _
        {":CORR:LOAD:REF 1,", ":CORR:LOAD:REF? 1"}, _
        {":CORR:LOAD:DCR:COND 1,", ":CORR:LOAD:DCR:COND? 1"}, _
        {":CORR:LOAD:DCR:REF 1,", ":CORR:LOAD:DCR:REF? 1"}, _
        {":CORR:LOAD:COND 2,", ":CORR:LOAD:COND? 2"}, _
        {":CORR:LOAD:REF 2,", ":CORR:LOAD:REF? 2"}, _
        {":CORR:LOAD:DCR:COND 2,", ":CORR:LOAD:DCR:COND? 2"}, _
        {":CORR:LOAD:DCR:REF 2,", ":CORR:LOAD:DCR:REF? 2"}, _
        {":CORR:LOAD:COND 3,", ":CORR:LOAD:COND? 3"}, _
        {":CORR:LOAD:REF 3,", ":CORR:LOAD:REF? 3"}, _
        {":CORR:LOAD:DCR:COND 3,", ":CORR:LOAD:DCR:COND? 3"}, _
        {":CORR:LOAD:DCR:REF 3,", ":CORR:LOAD:DCR:REF? 3"}, _
        {":CORR:LOAD:COND 4,", ":CORR:LOAD:COND? 4"}, _
        {":CORR:LOAD:REF 4,", ":CORR:LOAD:REF? 4"}, _
        {":CORR:LOAD:DCR:COND 4,", ":CORR:LOAD:DCR:COND? 4"}, _
        {":CORR:LOAD:DCR:REF 4,", ":CORR:LOAD:DCR:REF? 4"}, _
        {":CORR:LOAD:COND 5,", ":CORR:LOAD:COND? 5"}, _
        {":CORR:LOAD:REF 5,", ":CORR:LOAD:REF? 5"}, _
        {":CORR:LOAD:DCR:COND 5,", ":CORR:LOAD:DCR:COND? 5"}, _
        {":CORR:LOAD:DCR:REF 5,", ":CORR:LOAD:DCR:REF? 5"}}
    ''' <summary>
    ''' Unlike the two-dimensional tables above, which pair a set prefix ending in a space or comma
    ''' with its query in each row, this is a single pair: index 0 sets and index 1 queries.
    ''' </summary>
    Public AdjustLoadRet_IM3523() As String = _
        {":CORR:LOAD:RET ", ":CORR:LOAD:RET?"}
    ''' <summary>
    ''' Complete commands for load numbers 1 to 5 at indices 0 to 4, which take no appended value.
    ''' </summary>
    Public AdjustLoadReset_IM3523() As String = _
        {":CORR:LOAD:RES 1", ":CORR:LOAD:RES 2", ":CORR:LOAD:RES 3", ":CORR:LOAD:RES 4", ":CORR:LOAD:RES 5"}

    '--------------------for scale data_IM3523
    Public ScaleData_IM3523(,) As String = { _
        {":CORR:SCAL ", ":CORR:SCAL?"}, _
        {":CORR:SCAL:DATA 1,", ":CORR:SCAL:DATA? 1"}, _
        {":CORR:SCAL:DATA 2,", ":CORR:SCAL:DATA? 2"}}

    '---------------------for open data_IM3523
    Public OpenData_IM3523(,) As String = { _
        {":CORR:OPEN:DATA:ALL ", ":CORR:OPEN:DATA:ALL?"}, _
        {":CORR:OPEN:DATA:SPOT 1,", ":CORR:OPEN:DATA:SPOT? 1"}, _
        {":CORR:OPEN:DATA:SPOT 2,", ":CORR:OPEN:DATA:SPOT? 2"}, _
        {":CORR:OPEN:DATA:SPOT 3,", ":CORR:OPEN:DATA:SPOT? 3"}, _
        {":CORR:OPEN:DATA:SPOT 4,", ":CORR:OPEN:DATA:SPOT? 4"}, _
        {":CORR:OPEN:DATA:SPOT 5,", ":CORR:OPEN:DATA:SPOT? 5"}}

    '---------------------for short data_IM3523
    Public ShortData_IM3523(,) As String = { _
        {":CORR:SHOR:DATA:ALL ", ":CORR:SHOR:DATA:ALL?"}, _
        {":CORR:SHOR:DATA:SPOT 1,", ":CORR:SHOR:DATA:SPOT? 1"}, _
        {":CORR:SHOR:DATA:SPOT 2,", ":CORR:SHOR:DATA:SPOT? 2"}, _
        {":CORR:SHOR:DATA:SPOT 3,", ":CORR:SHOR:DATA:SPOT? 3"}, _
        {":CORR:SHOR:DATA:SPOT 4,", ":CORR:SHOR:DATA:SPOT? 4"}, _
        {":CORR:SHOR:DATA:SPOT 5,", ":CORR:SHOR:DATA:SPOT? 5"}}

    '---------------------for load data_IM3523
    Public LoadData_IM3523(,) As String = { _
        {":CORR:LOAD:DATA 1,", ":CORR:LOAD:DATA? 1"}, _
        {":CORR:LOAD:DATA 2,", ":CORR:LOAD:DATA? 2"}, _
        {":CORR:LOAD:DATA 3,", ":CORR:LOAD:DATA? 3"}, _
        {":CORR:LOAD:DATA 4,", ":CORR:LOAD:DATA? 4"}, _
        {":CORR:LOAD:DATA 5,", ":CORR:LOAD:DATA? 5"}}

    '--------------------for cont meas_IM3523
    Public ContMeas_IM3523(,) As String = { _
        {":CONT:EXEC ", ":CONT:EXEC?"}, _
        {":CONT:EXEC ", ":CONT:EXEC?"}, _
        {":CONT:DRAW ", ":CONT:DRAW?"}}

#Region "Control for IM3523"
    ''' <summary>
    ''' Turns one reply field into display text. status is the code as text, value the reading and
    ''' para the parameter number in the current model's numbering. display comes back False when
    ''' the result is a message rather than a number. The global Model picks the code set: IM7580
    ''' and the other models read status against their own codes, while LCR3511 ignores status and
    ''' looks at the reading itself. An unmatched status gives an empty string and leaves display
    ''' True.
    ''' </summary>
    Public Function ConvertMeasureValue(ByVal status As String, ByVal value As String, ByVal para As Integer, ByRef display As Boolean) As String
        ' Starts True; only the message cases below turn it off.
        display = True
        Select Case Model
            Case modelpar.IM7580
                Select Case status
                    ' The literals "0" and "1" equal IM7580_NO_ERR and IM7580_NOMEAS.
                    Case "0"
                        value = ConvertExp(value)
                    Case "1"
                        value = ""
                        display = False
                    ' Reference, high-Z, level and uncal statuses still show the number; only
                    ' display-out, contact, no-measurement and measurement errors replace it with
                    ' text.
                    Case IM7580_REFERR
                        value = ConvertExp(value)
                    Case IM7580_DSPOUT
                        value = "DISP OUT"
                        display = False
                    Case IM7580_HIZERR
                        value = ConvertExp(value)
                    Case IM7580_CNTERR
                        value = "HI / LO"
                        display = False
                    Case IM7580_LEVERR    ' Level Error
                        value = ConvertExp(value)
                    Case IM7580_UNCERR   ' UNCAL ERROR
                        value = ConvertExp(value)
                    Case IM7580_MEAERR
                        value = "MEAS ERR"
                        display = False
                    Case Else
                        value = ""
                End Select
            Case modelpar.LCR3511
                ' For LCR3511 the overflow mark is sentinel text in value itself; for example para
                ' Q with "9999" gives OFLERR, and any other text is formatted as a number.
                If CheckStatusForLCR3511(value, para) = OFLERR Then
                    value = "O.F/U.F"
                    display = False
                Else
                    value = ConvertExp(value)
                End If
            Case Else
                ' PARAMETER.T is 16, which PARAMETER_IM3536 uses for S, so IM3536 is kept out. For
                ' T on the other models the status is skipped and only the reading decides, and
                ' the return comes before the status switch.
                If Model <> modelpar.IM3536 And para = PARAMETER.T Then
                    Dim valid As Boolean
                    ' The parsed reading is compared exactly with the display-out value;
                    ' ConvertExp would leave its E+33 exponent unchanged, so it is replaced by
                    ' text here.
                    If StringToDouble(value, valid) = 9.99999E+33 Then           'DISP OUT
                        value = "DISP OUT"
                        display = False
                    Else
                        value = ConvertExp(value)
                    End If
                    Return value
                End If
                ' This is a plain string comparison: a status with padding or leading zeros misses
                ' every case and ends as an empty string.
                Select Case status
                    Case "0"
                        value = ConvertExp(value)
                    Case "1"
                        value = ""
                        display = False
                    Case REFERR
                        value = ConvertExp(value)
                    Case TPCERR
                        value = ConvertExp(value)
                    Case DSPOUT
                        ' Only transformer mode turns a display-out reading of 9.99999E+33 into "
                        ' --- ". In the other modes the number goes through ConvertExp, which
                        ' keeps the E+33 as it is because expStr stops at E+15.
                        Select Case mode
                            Case modetype.Trans
                                Dim valid As Boolean
                                If StringToDouble(value, valid) = 9.99999E+33 Then
                                    value = " --- "
                                    display = False
                                Else
                                    value = ConvertExp(value)
                                End If
                            Case Else
                                value = ConvertExp(value)
                        End Select
                    Case LEVERR    ' Level Error
                        value = ConvertExp(value)
                    Case HIZERR   ' HI-Z ERROR
                        value = ConvertExp(value)
                    Case OFLERR
                        value = "OVERFLOW"
                        display = False
                    Case UFLERR
                        value = "UNDERFLOW"
                        display = False
                    ' The six contact statuses differ only in label: IM3570 names the side (H, L
                    ' or HL), while the other models add a B or A group letter.
                    Case HBCERR
                        Select Case Model
                            Case modelpar.IM3570
                                value = "H NO CNTCT"
                            Case Else
                                value = "NC B H"
                        End Select
                        display = False
                    Case LBCERR
                        Select Case Model
                            Case modelpar.IM3570
                                value = "L NO CNTCT"
                            Case Else
                                value = "NC B L"
                        End Select
                        display = False
                    Case BBCERR
                        Select Case Model
                            Case modelpar.IM3570
                                value = "HL NO CNTCT"
                            Case Else
                                value = "NC B HL"
                        End Select
                        display = False
                    Case HACERR
                        Select Case Model
                            Case modelpar.IM3570
                                value = "H NO CNTCT"
                            Case Else
                                value = "NC A H"
                        End Select
                        display = False
                    Case LACERR
                        Select Case Model
                            Case modelpar.IM3570
                                value = "L NO CNTCT"
                            Case Else
                                value = "NC A L"
                        End Select
                        display = False
                    Case BACERR
                        Select Case Model
                            Case modelpar.IM3570
                                value = "HL NO CNTCT"
                            Case Else
                                value = "NC A HL"
                        End Select
                        display = False
                    Case CURERR
                        value = "OVER CUR"
                        display = False
                    Case SPLERR
                        value = "SAMPLE ERR"
                        display = False
                    Case Else
                        value = ""
                End Select
        End Select

        Return value
    End Function
#End Region

    ''' <summary>
    ''' Returns True when value is none of the listed sentinels and False when it is one of them.
    ''' The test is exact Double equality, so a reading has to parse to one of these numbers
    ''' exactly; 9.99999E+33 and its negative are the display-out value that ConvertMeasureValue
    ''' checks for.
    ''' </summary>
    Public Function CheckMeasError(ByVal value As Double) As Boolean
        Dim normal As Boolean = False
        If value = 888.8888 Or value = 8.888888 Or value = 88888.88 Or value = 8.888888E+34 Or _
           value = 999.9999 Or value = 9.999999 Or value = 99999.99 Or value = 9.999999E+34 Or _
           value = -999.9999 Or value = -9.999999 Or value = -99999.99 Or value = -9.999999E+34 Or _
           value = 555.5555 Or value = 5.555555 Or value = 55555.55 Or value = 5.555555E+34 Or _
           value = 444.4444 Or value = 4.444444 Or value = 44444.44 Or value = 4.444444E+34 Or _
           value = 9.99999E+33 Or value = -9.99999E+33 Then
            normal = False
        Else
            normal = True
        End If
        Return normal
    End Function

    ''' <summary>
    ''' Returns OFLERR when meas is the overflow text for the kind of para, and otherwise "0", which
    ''' equals NO_ERR. Z, C, L and R share one sentinel, while PH, D and Q each have their own; OFF
    ''' and any other value give "0".
    ''' </summary>
    Public Function CheckStatusForLCR3511(ByVal meas As String, ByVal para As Integer) As String
        Dim value As String = "0"
        Select Case para
            Case PARAMETER_LCR3511.Z, PARAMETER_LCR3511.C, PARAMETER_LCR3511.L, PARAMETER_LCR3511.R
                ' The match is on exact text, so a differently written or padded form of the same
                ' number is not treated as overflow.
                If meas = "99999E+99" Then
                    value = OFLERR
                End If
            Case PARAMETER_LCR3511.PH
                If meas = "99.99" Then
                    value = OFLERR
                End If
            Case PARAMETER_LCR3511.D
                If meas = "999999" Then
                    value = OFLERR
                End If
            Case PARAMETER_LCR3511.Q
                If meas = "9999" Then
                    value = OFLERR
                End If
        End Select

        Return value
    End Function

    ''' <summary>
    ''' Turns a trailing four-character exponent into an SI prefix. It looks the exponent up in
    ''' expStr and takes the isoStr entry at the same index, so "1.2345E-03" becomes "1.2345m" and
    ''' "12.34E+00" becomes "12.34". Only an uppercase E starts the lookup; any other text comes
    ''' back unchanged. An exponent that isn't in expStr, such as "E-21", a three-digit one or the
    ''' E+33 of a display-out value, leaves the text unchanged too. A value of Nothing throws at
    ''' IndexOf.
    ''' </summary>
    Public Function ConvertExp(ByVal value As String) As String
        Dim str As String = ""
        Dim num As Integer

        If value.IndexOf("E") >= 0 Then
            ' Right takes the last four characters, so the exponent has to end the string. A text
            ' of four characters or fewer comes back whole and is converted only if it is exactly
            ' an exponent such as "E+03".
            str = Right(value, 4)
            num = Array.IndexOf(expStr, str)
            ' Replace swaps every occurrence of the exponent text, not only the trailing one; for
            ' a mantissa with no E in it the result is the same.
            If num >= 0 Then value = value.Replace(str, isoStr(num))
        End If
        Return value
    End Function

    ''' <summary>
    ''' Classifies the slots para(0) to para(maxpara): a DC slot marks DC, and any other non-OFF
    ''' slot marks AC. For example {Z, DC, OFF, OFF} gives ACDC, and all OFF gives OFF.
    ''' </summary>
    Public Function IsACDC() As Integer
        Dim ac As Boolean = False
        Dim dc As Boolean = False
        Dim acdc As Integer = AC_DC.OFF
        Dim i As Integer
        ' GetMaxParameter sets the last slot examined; para has four slots, so a result above 3
        ' would make para(i) throw.
        Dim maxpara As Integer = Variable_lib.GetMaxParameter()

        Select Case Model
            Case modelpar.IM3536
                For i = 0 To maxpara
                    ' Not applies to the whole comparison because = binds tighter in Visual Basic,
                    ' so the test reads as para(i) being neither DC nor OFF.
                    If Not para(i) = PARAMETER.DC And para(i) <> PARAMETER.OFF Then
                        ac = True
                    End If
                    If para(i) = PARAMETER.DC Then
                        dc = True
                    End If
                Next
            ' IM7580 counts every non-OFF slot as AC, because PARAMETER.DC is 15, which is V in
            ' PARAMETER_IM7580.
            Case modelpar.IM7580
                For i = 0 To maxpara
                    If para(i) <> PARAMETER.OFF Then
                        ac = True
                    End If
                Next
            ' LCR3511 reports AC whatever para holds.
            Case modelpar.LCR3511
                ac = True
                dc = False
            Case Else
                For i = 0 To maxpara
                    If Not para(i) = PARAMETER.DC And para(i) <> PARAMETER.OFF Then
                        ac = True
                    End If
                    If para(i) = PARAMETER.DC Then
                        dc = True
                    End If
                Next
        End Select

        ' The four branches cover every pairing of ac and dc, so exactly one of them sets the
        ' result.
        If ac And dc Then
            acdc = AC_DC.ACDC
        ElseIf ac And Not dc Then
            acdc = AC_DC.AC
        ElseIf Not ac And dc Then
            acdc = AC_DC.DC
        ElseIf Not ac And Not dc Then
            acdc = AC_DC.OFF
        End If
        Return acdc
    End Function

    ''' <summary>
    ''' Sends *ESR? and returns True only when the exchange succeeds and the reply has none of the
    ''' CME, EXE or DDE bits set (mask 56). A reply of 1 (OPC only) gives True, and 32 or 48 gives
    ''' False. Under IEEE 488.2, reading the register clears it, so each call sees only events since
    ''' the last read.
    ''' </summary>
    Public Function CheckCommandErr() As Boolean
        Dim normal As Boolean = False
        Dim rcvstr As String = ""
        Dim ret As Boolean = InterfaceLib.WriteReadData("*ESR?", rcvstr, TimeoutDefault, True)
        ' AndAlso skips the parse when the exchange failed, so a failed read returns False without
        ' looking at rcvstr.
        If ret AndAlso (StringToInteger(rcvstr, ret) And (ESR.CME Or ESR.EXE Or ESR.DDE)) = 0 Then
            normal = True
        End If
        Return normal
    End Function

    ''' <summary>
    ''' Rounds to iDigits decimal places with halves moving away from zero: 1.25 with 1 digit
    ''' becomes 12.5 + 0.5 = 13 and then 1.3, and -1.25 becomes Ceiling(-13) / 10 = -1.3. Zero takes
    ''' the second branch and stays zero, and a negative iDigits rounds to tens, hundreds and so on.
    ''' </summary>
    Public Function ToHalfAdjust(ByVal dValue As Double, ByVal iDigits As Integer) As Double
        Dim dCoef As Double = Math.Pow(10, iDigits)
        If dValue > 0 Then
            Return Math.Floor(dValue * dCoef + 0.5) / dCoef
        Else
            ' Ceiling on the lowered negative product mirrors Floor on the positive side, which
            ' keeps the rounding symmetric about zero.
            Return Math.Ceiling(dValue * dCoef - 0.5) / dCoef
        End If
    End Function

    ''' <summary>
    ''' Rounds away from zero to iDigits decimal places: 1.21 with 1 digit gives Ceiling(12.1) = 13,
    ''' so 1.3, and -1.21 gives Floor(-12.1) = -13, so -1.3.
    ''' </summary>
    Public Function ToRoundUp(ByVal dValue As Double, ByVal iDigits As Integer) As Double
        Dim dCoef As Double = Math.Pow(10, iDigits)
        If dValue > 0 Then
            Return Math.Ceiling(dValue * dCoef) / dCoef
        Else
            Return Math.Floor(dValue * dCoef) / dCoef
        End If
    End Function

#Region " Sweep Measure Mode"

    ''' <summary>
    ''' The order matches sweeptrigStr, which shows SSTEP as "STEP".
    ''' </summary>
    Enum _SWEEPTRIG
        SEQUENTIAL
        REPEAT
        SSTEP
    End Enum

    ''' <summary>
    ''' sweepdrawStr gives "REAL" and "AFTER" at these positions.
    ''' </summary>
    Enum _SWEEPDRAW
        REAL
        AFTER
    End Enum

    ''' <summary>
    ''' Bound 800 gives 801 result rows, indices 0 to 800.
    ''' </summary>
    Public SweepMeas(800) As STRUCTURE_SWEEPMEAS
    ''' <summary>
    ''' Four entries, 0 to 3, the same count as para.
    ''' </summary>
    Public graphcolor(3) As Short

#End Region


End Module
