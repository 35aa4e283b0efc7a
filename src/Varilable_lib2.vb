' 変数
Module Varilable_lib2
#Region "Public Constant (Public 定数)"
    ''' <summary>
    ''' Phase angles in degrees for a pure resistance, inductance and capacitance; they bound the
    ''' phase range clamp in ConvToPara and are the fixed phases in ConvToZPH2.
    ''' </summary>
    Public Const PHASE_R As Double = 0
    Public Const PHASE_L As Double = 90
    Public Const PHASE_C As Double = -90
#End Region
#Region "Public Function (Public 関数)"
    '--------------------------------------------------------------------------------
    '機能:選択した周波数に該当する配列番号を求める関数
    '
    'パラメータ: freq ： 周波数
    '            model   ： 機種ID
    '
    '返り値:配列番号
    '--------------------------------------------------------------------------------
    Public Function GetFreqIndex(ByVal freq As Double, ByVal model As Integer) As Integer
        ' Frequencies beyond the top band of a model fall back to 0, the same index as freq 0.
        Dim ret As Integer
        ret = 0
        Select Case (model)
            Case 0
                ' Lower bands use strict < and upper bands <=, so 100 Hz gives 2, 1000 Hz gives 3
                ' and 10000 Hz also gives 3; a negative frequency gives 1.
                If (freq = 0) Then
                    ret = 0
                ElseIf (freq < 100.0#) Then
                    ret = 1
                ElseIf (freq < 1000.0#) Then
                    ret = 2
                ElseIf (freq <= 10000.0#) Then
                    ret = 3
                ElseIf (freq <= 100000.0#) Then
                    ret = 4
                ElseIf (freq <= 1000000.0#) Then
                    ret = 5
                ElseIf (freq <= 5000000.0#) Then
                    ret = 6
                End If
            ' Model 4 adds band 7 up to 8 MHz on top of the model 0 bands.
            Case 4
                If (freq = 0) Then
                    ret = 0
                ElseIf (freq < 100.0#) Then
                    ret = 1
                ElseIf (freq < 1000.0#) Then
                    ret = 2
                ElseIf (freq <= 10000.0#) Then
                    ret = 3
                ElseIf (freq <= 100000.0#) Then
                    ret = 4
                ElseIf (freq <= 1000000.0#) Then
                    ret = 5
                ElseIf (freq <= 5000000.0#) Then
                    ret = 6
                ElseIf (freq <= 8000000.0#) Then
                    ret = 7
                End If
            ' All other models stop at band 5, which covers up to 200 kHz.
            Case Else
                If (freq = 0) Then
                    ret = 0
                ElseIf (freq < 100.0#) Then
                    ret = 1
                ElseIf (freq < 1000.0#) Then
                    ret = 2
                ElseIf (freq <= 10000.0#) Then
                    ret = 3
                ElseIf (freq <= 100000.0#) Then
                    ret = 4
                ElseIf (freq <= 200000.0#) Then
                    ret = 5
                End If
        End Select
        Return ret
    End Function

    '-------------------------------------------------------------
    '機能:誘導成分を%値から各成分に変換する関数
    '
    'パラメータ:z  ： インピーダンス
    '           ph      ： 位相
    '           val_main ： 主測定値
    '           val_sub  ： 副測定値
    '           para  ： パラメータ
    '           freq  ： 周波数
    '         
    '返り値:True（成功）/False（失敗)
    '-------------------------------------------------------------
    Public Function ConvToZPH(ByRef z As Double, ByRef ph As Double, ByVal val_main As Double, ByVal val_sub As Double, ByVal para As Integer, ByVal freq As Double) As Boolean
        Dim ret As Boolean
        Dim omega As Double
        ret = False
        ' With freq 0, omega is 0 and the divisions below give infinity in Double rather than
        ' throwing, so the catch is not reached.
        omega = 2 * Math.PI * freq
        Try
            Select Case (para)
                Case PARAMETER.ZTD
                    z = Math.Abs(val_main)
                    ph = val_sub

                ' Phase is atan(1/val_sub) forced non-positive; with val_sub 0, 1/0 is infinity,
                ' the phase becomes -90 and the sine is 1, so at 1 kHz a val_main of 1e-6 gives z
                ' ≈ 159.15.
                Case PARAMETER.CPD
                    z = Math.Abs(-1 / ((omega * val_main) * Math.Sin(Math.Atan(1 / val_sub))))
                    ph = Math.Atan(1 / val_sub) * (180 / Math.PI)
                    If (ph > 0) Then
                        ph = ph * -1
                    End If
                Case PARAMETER.CSD
                    ' Here the sine factor multiplies the magnitude, whereas CPD divides by it;
                    ' the two agree only when the sine is ±1.
                    z = Math.Abs((Math.Sin(-1 * Math.Atan(1 / val_sub)) / (omega * val_main)))
                    ph = Math.Atan(1 / val_sub) * (180 / Math.PI)
                    If (ph > 0) Then
                        ph = ph * -1
                    End If
                ' Uses atan(val_sub) instead of atan(1/val_sub), and the phase is made
                ' non-negative; with val_sub 0 the sine is 0, so z becomes infinity.
                Case PARAMETER.LPD
                    z = Math.Abs((omega * val_main) / Math.Sin(Math.Atan(val_sub)))
                    ph = Math.Atan(val_sub) * (180 / Math.PI)
                    ph = Math.Abs(ph)
                Case PARAMETER.LSD
                    z = Math.Abs(-1 * omega * val_main * Math.Sin(-1 * Math.Atan(val_sub)))
                    ph = Math.Atan(val_sub) * (180 / Math.PI)
                    ph = Math.Abs(ph)
                Case PARAMETER.R
                    z = Math.Abs(val_main)
                    ' A para value with no case leaves z and ph unchanged and still returns True.
                    ph = 0.0#
            End Select
            ret = True
        Catch ex As Exception
            MessageBox.Show(My.Resources.ErrConvToZPH & vbCrLf & ex.Message, "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Information)
            ret = False
        End Try
        Return ret
    End Function

    '-------------------------------------------------------------
    '機能:Z, Ph から測定項目の値に計算する関数
    '
    'パラメータ:z  ： インピーダンス
    '           ph      ： 位相
    '           val_main ： 主測定値
    '           para  ： パラメータ
    '           freq  ： 周波数
    '         
    '返り値:True（成功）/False（失敗)
    '-------------------------------------------------------------
    Public Function ConvToZPH2(ByRef z As Double, ByRef ph As Double, ByVal val_main As Double, ByVal para As Integer, ByVal freq As Double) As Boolean
        Dim ret As Boolean
        Dim omega As Double
        ret = False
        omega = 2 * Math.PI * freq
        Try
            ' Unlike ConvToZPH, there is no sub value here, so each parameter gets the ideal phase
            ' and ZTD gets phase 0.
            Select Case (para)
                Case PARAMETER.ZTD
                    z = Math.Abs(val_main)
                    ph = 0.0#
                Case PARAMETER.CPD
                    ' sin(-90°) is -1, so this reduces to 1/(omega·val_main); at 1 kHz and 1e-6 it
                    ' gives about 159.15.
                    z = Math.Abs(-1 / (omega * val_main * Math.Sin(-90.0# * (Math.PI / 180))))
                    ph = PHASE_C
                Case PARAMETER.CSD
                    z = Math.Abs(Math.Sin(-90.0# * (Math.PI / 180)) / (omega * val_main))
                    ph = PHASE_C
                Case PARAMETER.LPD
                    ' Reduces to omega·val_main; at 1 kHz a val_main of 1 gives about 6283.19.
                    z = Math.Abs((omega * val_main) / Math.Sin(90.0# * (Math.PI / 180)))
                    ph = PHASE_L
                Case PARAMETER.LSD
                    z = Math.Abs(-1 * omega * val_main * Math.Sin(-90.0# * (Math.PI / 180)))
                    ph = PHASE_L
                Case PARAMETER.R
                    z = Math.Abs(val_main)
                    ph = 0.0#
            End Select
            ret = True
        Catch ex As Exception
            MessageBox.Show(My.Resources.ErrConvToZPH & vbCrLf & ex.Message, "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Information)
            ret = False
        End Try
        Return ret
    End Function

    '-------------------------------------------------------------
    '機能: 測定項目の値を %値から各成分に変換する関数(CP/PH_CP/DF-CP)
    '
    'パラメータ: z   ： インピーダンス/主測定/位相（外部から設定）
    '           ph       ： 位相/副測定/Dissipation（外部から設定）
    '           val_main ： 位相/Quality/インピーダンス（外部に設定)
    '           val_sub  ： デフォルト位相(外部に設定)
    '           para  ： パラメータ
    '           freq ： 周波数（Hz単位）
    '
    '返り値:True(成功)／False(失敗)
    '-------------------------------------------------------------
    Public Function ConvToPara(ByVal z As Double, ByVal ph As Double, ByRef val_main As Double, ByRef val_sub As Double, ByVal para As Integer, ByVal freq As Double) As Boolean
        Dim ret As Boolean
        Dim omega As Double
        Dim phd As Double
        Dim rd As Double
        Dim phr As Double
        Dim prd As Double
        ret = False
        omega = 2 * Math.PI * freq
        ' phd keeps the raw phase for the sub values, while phr uses the phase clamped to [-90,
        ' 90] for the main values; an input of -120 gives phr = -90° but phd = -120°.
        phd = ph * (Math.PI / 180)
        If (ph < PHASE_C) Then
            prd = PHASE_C
        ElseIf (ph > PHASE_L) Then
            prd = PHASE_L
        Else
            prd = ph
        End If
        phr = prd * (Math.PI / 180)
        Try
            Select Case (para)
                Case PARAMETER.ZTD
                    val_main = z
                    val_sub = ph
                Case PARAMETER.R
                    val_main = z
                    val_sub = 0.0#
                Case PARAMETER.CPD
                    ' Inverse of the CPD case in ConvToZPH2: z 159.15 at -90° and 1 kHz gives
                    ' 1e-6, and the sub value is cos/|sin|, close to 0 at ±90°. A phase of 0 makes
                    ' the sine 0 and the main value infinite.
                    val_main = -1 / (omega * Math.Abs(z) * Math.Sin(phr))
                    val_sub = Math.Cos(phd) / Math.Abs(Math.Sin(phd))
                Case PARAMETER.CSD
                    val_main = Math.Sin(-1 * phr) / Math.Abs(z) / omega
                    val_sub = Math.Cos(phd) / Math.Abs(Math.Sin(phd))
                Case PARAMETER.LPD
                    ' At 90° and 1 kHz, z 6283.19 gives 1.0; the sub value is |sin|/cos, which
                    ' grows without bound as the phase nears ±90°.
                    val_main = (Math.Abs(z) * Math.Sin(phr)) / omega
                    val_sub = Math.Abs(Math.Sin(phd)) / Math.Cos(phd)
                Case PARAMETER.LSD
                    ' This is algebraically |Z|/(omega·sin(phr)), the parallel inductance. It equals
                    ' the series value of LPD above only at ±90°.
                    val_main = -1 / (omega * (Math.Sin(-1 * phr) / Math.Abs(z)))
                    val_sub = Math.Abs(Math.Sin(phd)) / Math.Cos(phd)
            End Select
            ' Unmatched para values leave val_main and val_sub unchanged but still return True.
            ret = True
        Catch ex As Exception
            MessageBox.Show(My.Resources.ErrConvToPara & vbCrLf & ex.Message, "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Information)
            ret = False
        End Try
        Return ret
    End Function
#End Region
End Module
