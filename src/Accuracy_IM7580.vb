''' <summary>
''' Holds one accuracy calculation. Inputs are Freq in MHz, Power in dBm and Rate (0=FAST to
''' 3=SLOW2). Results stay as last computed until a Calc method runs again.
''' </summary>
Public Class Accuracy_IM7580
  ''' <summary>
  ''' Inputs read only by CalcEa, CalcZs and CalcYo; their setters perform no range checks.
  ''' </summary>
  Private _Freq As Double
  Private _Power As Double
  Private _Rate As Integer
  ''' <summary>
  ''' Intermediate terms: Ea comes from CalcEa, Zs from CalcZs and Yo from CalcYo. Eb comes from
  ''' CalcEb, which combines Zs and Yo with a given impedance.
  ''' </summary>
  Private _Ea As Double
  Private _Zs As Double
  Private _Yo As Double
  Private _Eb As Double
  ''' <summary>
  ''' Results. AccurZ and AccurPh are built from Ea plus Eb. AccurRDC is computed on its own from a
  ''' DC resistance.
  ''' </summary>
  Private _AccurZ As Double
  Private _AccurPh As Double
  Private _AccurRDC As Double
  ''' <summary>
  ''' Bounds filled by CalcMinMaxZPh from the stored AccurZ and AccurPh.
  ''' </summary>
  Private _MinZ As Double
  Private _MaxZ As Double
  Private _MinPh As Double
  Private _MaxPh As Double
  ''' <summary>
  ''' Set only when a Calc function catches an exception and never cleared on success, so the
  ''' Boolean return, not this text, tells whether the last call worked.
  ''' </summary>
  Private _ErrorMessage As String


  ''' <summary>
  ''' Freq is in MHz. CalcEa switches tables above 100, while CalcZs and CalcYo add a term that
  ''' grows linearly with it.
  ''' </summary>
  Public Property Freq() As Double
    Get
      Return _Freq
    End Get
    Set(ByVal value As Double)
      _Freq = value
    End Set
  End Property

  ''' <summary>
  ''' Compared with -7 in CalcEa, CalcZs and CalcYo. Exactly -7 takes the fixed-table branch.
  ''' </summary>
  Public Property Power() As Double
    Get
      Return _Power
    End Get
    Set(ByVal value As Double)
      _Power = value
    End Set
  End Property

  ''' <summary>
  ''' Any integer is accepted. A value outside 0 to 3 matches no listed case in the Calc methods, so
  ''' its table term stays 0.
  ''' </summary>
  Public Property Rate() As Integer
    Get
      Return _Rate
    End Get
    Set(ByVal value As Integer)
      _Rate = value
    End Set
  End Property

  Public Property Ea() As Double
    Get
      Return _Ea
    End Get
    Set(ByVal value As Double)
      _Ea = value
    End Set
  End Property

  Public Property Zs() As Double
    Get
      Return _Zs
    End Get
    Set(ByVal value As Double)
      _Zs = value
    End Set
  End Property

  Public Property Yo() As Double
    Get
      Return _Yo
    End Get
    Set(ByVal value As Double)
      _Yo = value
    End Set
  End Property

  Public Property Eb() As Double
    Get
      Return _Eb
    End Get
    Set(ByVal value As Double)
      _Eb = value
    End Set
  End Property

  Public Property AccurZ() As Double
    Get
      Return _AccurZ
    End Get
    Set(ByVal value As Double)
      _AccurZ = value
    End Set
  End Property

  Public Property AccurPh() As Double
    Get
      Return _AccurPh
    End Get
    Set(ByVal value As Double)
      _AccurPh = value
    End Set
  End Property

  Public Property AccurRDC() As Double
    Get
      Return _AccurRDC
    End Get
    Set(ByVal value As Double)
      _AccurRDC = value
    End Set
  End Property

  Public Property MinZ() As Double
    Get
      Return _MinZ
    End Get
    Set(ByVal value As Double)
      _MinZ = value
    End Set
  End Property

  Public Property MaxZ() As Double
    Get
      Return _MaxZ
    End Get
    Set(ByVal value As Double)
      _MaxZ = value
    End Set
  End Property

  Public Property MinPh() As Double
    Get
      Return _MinPh
    End Get
    Set(ByVal value As Double)
      _MinPh = value
    End Set
  End Property

  Public Property MaxPh() As Double
    Get
      Return _MaxPh
    End Get
    Set(ByVal value As Double)
      _MaxPh = value
    End Set
  End Property

  Public Property ErrorMessage() As String
    Get
      Return _ErrorMessage
    End Get
    Set(ByVal value As String)
      _ErrorMessage = value
    End Set
  End Property


  ''' <summary>
  ''' Leaves every number at 0 and ErrorMessage empty. A Calc call made before setting inputs
  ''' therefore computes for 0 MHz, 0 dBm and Rate 0 (FAST).
  ''' </summary>
  Public Sub New()
    _Freq = 0.0
    _Power = 0.0
    _Rate = 0
    _Ea = 0.0
    _Zs = 0.0
    _Yo = 0.0
    _Eb = 0.0
    _AccurZ = 0.0
    _AccurPh = 0.0
    _AccurRDC = 0.0
    _MinZ = 0.0
    _MaxZ = 0.0
    _MinPh = 0.0
    _MaxPh = 0.0
    _ErrorMessage = ""

    Freq = 0.0
    Power = 0.0
    Rate = 0
    Ea = 0.0
    Zs = 0.0
    Yo = 0.0
    Eb = 0.0
    AccurZ = 0.0
    AccurPh = 0.0
    AccurRDC = 0.0
    MinZ = 0.0
    MaxZ = 0.0
    MinPh = 0.0
    MaxPh = 0.0
    ErrorMessage = ""
  End Sub

  '----------------------------------------------------------------------
  'Description:
  '              コンストラクタ
  'Arguments:
  '           Freq  - Frequency(MHz)
  '           Power - Meas Signal level(dBm)
  '           Rate  - Measuration Rate
  '------------------------------------------------------------------------
  Public Sub New(ByVal Freq As Double, ByVal Power As Double, ByVal Rate As Integer)
    ' Clears all state first, then the last three lines store the arguments. The results stay 0
    ' until a Calc method runs.
    Me.Freq = 0.0
    Me.Power = 0.0
    Me.Rate = 0
    _Ea = 0.0
    _Zs = 0.0
    _Yo = 0.0
    _Eb = 0.0
    _AccurZ = 0.0
    _AccurPh = 0.0
    _AccurRDC = 0.0
    _MinZ = 0.0
    _MaxZ = 0.0
    _MinPh = 0.0
    _MaxPh = 0.0
    _ErrorMessage = ""

    Me.Freq = Freq
    Me.Power = Power
    Me.Rate = Rate
  End Sub

  '----------------------------------------------------------------------
  'Description:
  '              パラメータの設定
  '             パラメータを変更した時に使用する
  'Arguments:
  '           Freq  - Frequency(MHz)
  '           Power - Meas Signal level(dBm)
  '           Rate  - Measuration Rate
  '------------------------------------------------------------------------
  Public Sub SetParameter(ByVal Freq As Double, ByVal Power As Double, ByVal Rate As Integer)
    ' Changes only the inputs. Stored results keep their old values until CalcAccurZPh or the
    ' single Calc methods run again.
    Me.Freq = Freq
    Me.Power = Power
    Me.Rate = Rate
  End Sub

  '---------------------------------------------------------------------
  'Description:
  '              基本確度Eaの計算
  'Arguments:
  'Return:
  ' True - successed
  ' False  - error
  '-----------------------------------------------------------------------
  Public Function CalcEa() As Boolean
    ' Ret stays True unless the Try block throws.
    Dim Ret As Boolean = True

    ' bTmp is the exponent offset, used only below -7 dBm. ETmp is the level-dependent term added
    ' to the fixed 0.5.
    Dim bTmp As Double = 0.0
    Dim ETmp As Double = 0.0

    Try
      ' At -7 dBm and above the table gives a fixed term. Below it the term grows as power falls.
      ' Exactly 100 MHz counts as the low-frequency case.
      If Me.Power >= -7 Then
        If Me.Freq <= 100 Then
          ' Example: Power 0, Freq 100, Rate 1 gives ETmp 0.06 and Ea 0.56. A Rate outside 0 to 3
          ' leaves ETmp at 0, so Ea is 0.5.
          Select Case Me.Rate
            Case 0      '0=FAST
              ETmp = 0.09
            Case 1      '1=MED
              ETmp = 0.06
            Case 2      '2=SLOW
              ETmp = 0.036
            Case 3      '3=SLOW2
              ETmp = 0.03
            Case Else

          End Select
        Else
          Select Case Me.Rate
            Case 0      '0=FAST
              ETmp = 0.108
            Case 1      '1=MED
              ETmp = 0.078
            Case 2      '2=SLOW
              ETmp = 0.039
            Case 3      '3=SLOW2
              ETmp = 0.036
            Case Else

          End Select
        End If
      Else
        ' Example: Power -17, Freq 50, Rate 0 gives 3 × 10^(0.782 − 1.8) ≈ 0.288, so Ea ≈ 0.788.
        ' An unlisted Rate leaves bTmp at 0.
        If Me.Freq <= 100 Then
          Select Case Me.Rate
            Case 0      '0=FAST
              bTmp = -1.8
            Case 1      '1=MED
              bTmp = -2.0
            Case 2      '2=SLOW
              bTmp = -2.15
            Case 3      '3=SLOW2
              bTmp = -2.3
          End Select
          ETmp = 3.0 * (10 ^ ((-0.046 * Me.Power) + bTmp))
        Else
          ' Above 100 MHz the slope is -0.048 instead of -0.046, and the offsets differ.
          Select Case Me.Rate
            Case 0      '0=FAST
              bTmp = -1.75
            Case 1      '1=MED
              bTmp = -1.9
            Case 2      '2=SLOW
              bTmp = -2.1
            Case 3      '3=SLOW2
              bTmp = -2.25
          End Select
          ETmp = 3.0 * (10 ^ ((-0.048 * Me.Power) + bTmp))
        End If
      End If

      ' Written through the property, so the value stays for CalcAccurZ and CalcAccurPh to read.
      Ea = 0.5 + ETmp

    Catch ex As Exception
      ' The exception text is kept here. Ea keeps its earlier value because the assignment is the
      ' last step of the Try block.
      ErrorMessage = ex.Message
      Ret = False
    End Try

    Return Ret
  End Function

  '---------------------------------------------------------------------
  'Description:
  '              直列分布定数Zsの計算
  'Arguments:
  'Return:
  ' True - successed
  ' False  - error
  '-----------------------------------------------------------------------
  Public Function CalcZs() As Boolean
    Dim Ret As Boolean = True

    Dim bTmp As Double = 0.0
    Dim ETmp As Double = 0.0

    Try
      ' Unlike CalcEa, this table does not depend on frequency. Frequency enters only through the
      ' 0.5 × Freq term below.
      If Me.Power >= -7 Then
        Select Case Me.Rate
          Case 0      '0=FAST
            ETmp = 13.5
          Case 1      '1=MED
            ETmp = 9.0
          Case 2      '2=SLOW
            ETmp = 5.1
          Case 3      '3=SLOW2
            ETmp = 3.9
          Case Else

        End Select
      Else
        ' Example: Power -10, Rate 2 gives 3 × 10^(0.48 + 0) ≈ 9.06. An unlisted Rate leaves bTmp
        ' at 0, the same offset as SLOW.
        Select Case Me.Rate
          Case 0      '0=FAST
            bTmp = 0.35
          Case 1      '1=MED
            bTmp = 0.2
          Case 2      '2=SLOW
            bTmp = 0.0
          Case 3      '3=SLOW2
            bTmp = -0.15
        End Select
        ETmp = 3.0 * (10 ^ ((-0.048 * Me.Power) + bTmp))
      End If

      ' Example: Power 0, Rate 1, Freq 100: (20 + 9 + 50) / 1000 = 0.079.
      Zs = (20.0 + ETmp + 0.5 * Me.Freq) / 1000.0
    Catch ex As Exception
      ErrorMessage = ex.Message
      Ret = False
    End Try

    Return Ret
  End Function

  '---------------------------------------------------------------------
  'Description:
  '              並列分布定数Yoの計算
  'Arguments:
  'Return:
  ' True - successed
  ' False  - error
  '-----------------------------------------------------------------------
  Public Function CalcYo() As Boolean
    Dim Ret As Boolean = True

    Dim bTmp As Double = 0.0
    Dim ETmp As Double = 0.0

    Try
      ' Same two-branch shape as CalcZs, but with the -0.046 slope and its own table. Frequency
      ' enters through the 0.15 × Freq term.
      If Me.Power >= -7 Then
        Select Case Me.Rate
          Case 0      '0=FAST
            ETmp = 7.5
          Case 1      '1=MED
            ETmp = 5.7
          Case 2      '2=SLOW
            ETmp = 3.3
          Case 3      '3=SLOW2
            ETmp = 2.4
          Case Else

        End Select
      Else
        ' Example: Power -10, Rate 1 gives 3 × 10^0.46 ≈ 8.65, so with Freq 0, Yo ≈ 3.87E-5.
        Select Case Me.Rate
          Case 0      '0=FAST
            bTmp = 0.1
          Case 1      '1=MED
            bTmp = 0.0
          Case 2      '2=SLOW
            bTmp = -0.2
          Case 3      '3=SLOW2
            bTmp = -0.4
        End Select
        ETmp = 3.0 * (10 ^ ((-0.046 * Me.Power) + bTmp))
      End If

      ' Example: Power 0, Rate 2, Freq 100: (30 + 3.3 + 15) / 1000000 ≈ 4.83E-5.
      Yo = (30.0 + ETmp + 0.15 * Me.Freq) / 1000000.0
    Catch ex As Exception
      ErrorMessage = ex.Message
      Ret = False
    End Try

    Return Ret
  End Function

  '---------------------------------------------------------------------
  'Description:
  '              Test確度Ebの計算
  'Arguments:
  '            Z  Impedance
  'Return:
  ' True - successed
  ' False  - error
  '-----------------------------------------------------------------------
  Public Function CalcEb(ByVal Z As Double) As Boolean
    ' The Zs term dominates for small |Z| and the Yo term for large |Z|. A negative Z gives the
    ' same result as its magnitude. Multiplying by 100 gives a percentage, which CalcMinMaxZPh
    ' later divides back by 100.
    Dim Ret As Boolean = True
    Try
      ' Reads Zs and Yo, so CalcZs and CalcYo must run first. Example: Zs 0.079, Yo 4.83E-5, Z
      ' 50: (0.00158 + 0.002415) * 100 ≈ 0.40. Z = 0 gives an infinite result rather than False,
      ' since Double division does not throw.
      Eb = (Zs / Math.Abs(Z) + Yo * Math.Abs(Z)) * 100.0

    Catch ex As Exception
      ErrorMessage = ex.Message
      Ret = False
    End Try

    Return Ret
  End Function

  '---------------------------------------------------------------------
  'Description:
  '              レファレンス確度の計算
  'Arguments:
  'Return:
  ' True - successed
  ' False  - error
  '-----------------------------------------------------------------------
  Public Function CalcAccurZ() As Boolean
    Dim Ret As Boolean = True
    Try
      ' Uses whatever Ea and Eb hold now; called alone, it does not recompute them. Example: Ea
      ' 0.56 and Eb 0.40 give 0.96, which CalcMinMaxZPh reads as a percentage.
      AccurZ = Ea + Eb
    Catch ex As Exception
      ErrorMessage = ex.Message
      Ret = False
    End Try

    Return Ret
  End Function

  '---------------------------------------------------------------------
  'Description:
  '              Phaseレファレンス確度の計算
  'Arguments:
  'Return:
  ' True - successed
  ' False  - error
  '-----------------------------------------------------------------------
  Public Function CalcAccurPh() As Boolean
    Dim Ret As Boolean = True
    Try
      ' Example: Ea + Eb = 0.96 gives about 0.557. CalcMinMaxZPh adds this to and subtracts it
      ' from the phase directly, so it shares the phase's units.
      AccurPh = 0.58 * (Ea + Eb)
    Catch ex As Exception
      ErrorMessage = ex.Message
      Ret = False
    End Try

    Return Ret
  End Function

  '---------------------------------------------------------------------
  'Description:
  '              ｲﾝﾋﾟｰﾀﾞﾝｽ, Theta精度の計算
  'Arguments:
  '            Z  Impedance
  'Return:
  ' True - successed
  ' False  - error
  '-----------------------------------------------------------------------
  Public Function CalcAccurZPh(ByVal Z As Double) As Boolean
    Dim Ret As Boolean = True

    ' Runs the steps in dependency order. Ea, Zs and Yo are independent, Eb needs Zs and Yo, and
    ' both accuracies need Ea and Eb. The first False stops the chain and later results keep their
    ' previous values, so read them only when this returns True.
    Ret = CalcEa()
    If Ret = True Then
      Ret = CalcZs()
      If Ret = True Then
        Ret = CalcYo()
        If Ret = True Then
          Ret = CalcEb(Z)
          If Ret = True Then
            Ret = CalcAccurZ()
            If Ret = True Then
              Ret = CalcAccurPh()
            End If
          End If
        End If
      End If
    End If

    Return Ret
  End Function

  '---------------------------------------------------------------------
  'Description:
  '              Z,Ph Min/Maxｲﾝﾋﾟｰﾀﾞﾝｽの計算
  'Arguments:
  '            Z   Impedance
  '            Ph  Phase
  '-----------------------------------------------------------------------
  Public Sub CalcMinMaxZPh(ByVal Z As Double, ByVal Ph As Double)
    ' Reads the stored AccurZ and AccurPh without recomputing them, so call it after CalcAccurZPh
    ' with the same Z. Example: Z 50 and AccurZ 0.96 give 49.52 and 50.48. A negative Z makes MinZ
    ' larger than MaxZ. There is no Try here, so ErrorMessage is never set.
    MinZ = Z * (1.0 - AccurZ / 100.0)
    MaxZ = Z * (1.0 + AccurZ / 100.0)
    MinPh = Ph - AccurPh
    MaxPh = Ph + AccurPh
  End Sub

  '---------------------------------------------------------------------
  'Description:
  '              RDCｲﾝﾋﾟｰﾀﾞﾝｽの計算
  'Arguments:
  '            DCR  DC Resist Value
  '-----------------------------------------------------------------------
  Public Sub CalcAccurRDC(ByVal DCR As Double)
    ' Independent of every other field and input. Example: DCR 10 gives 1 + (0.005 + 0.001) × 100
    ' = 1.6, and DCR 1 gives 6.01. DCR 0 yields infinity, and with no Try, ErrorMessage is not
    ' touched.
    AccurRDC = 1.0 + (0.05 / DCR + DCR / 10000.0) * 100.0
  End Sub
End Class
