' Estimates the measurement accuracy for a chosen instrument model, parameter, frequency, level,
' range, speed, cable, DC bias and temperature, and shows the tolerance of an entered measured
' value as percentages and sub-parameter bounds. On load, InitSetting sets defaults, UpdateSetting
' enables and resets controls for the model or parameter, and UpdateLabel retitles the input and
' result fields; the three combo-box handlers repeat the last two. On Calc, CheckSetting validates
' the inputs and GetSetting copies them into the g_ fields. The entered value is converted to
' impedance and phase, widened by the accuracy, and converted back at four corner combinations.
' Model index 6 gets its accuracy from a separate object; the other models multiply a table-based
' basic accuracy by level, speed, cable, DC-bias and temperature factors that read the g_ fields.
Option Strict On
Option Infer Off

''' <summary>
''' Most calculation helpers read the g_ fields, but GetA, GetB, GetRangeIndex and GetTempAdjCoef
''' also read combo boxes directly, so all of them give consistent results only right after
''' GetSetting has copied the controls.
''' </summary>
Public Class Form_Accur

#Region "Definitions"

    'Cable定数
    Private Enum ACCUR__CABLE As Integer
        ''' <summary>
        ''' The values are the Cbx_Cable indices 0 to 3 that GetCableCoef and CheckSettingRange
        ''' compare against; the fourth option is named C_4 but has the value 3.
        ''' </summary>
        C_0 = 0
        C_1 = 1
        C_2 = 2
        C_4 = 3
    End Enum

    Private Enum UPDATE_MODE As Integer         'Subroutine Updata_Setting内のUpdateMode
        ''' <summary>
        ''' Selects which part of UpdateSetting runs: ALL is passed only from the Load handler, and
        ''' MODEL, PARA and TEMPADJ come from the matching combo handlers. ALL and MODEL share the
        ''' rebuild branch, but only MODEL, PARA and TEMPADJ reach the final temperature-group
        ''' block.
        ''' </summary>
        ALL = 0
        MODEL = 1
        PARA = 2
        TEMPADJ = 3
    End Enum

#End Region

#Region "Variables"

    ''' <summary>
    ''' Third index into the accuracy tables: _A selects the first number of each pair (read by
    ''' GetA) and _B the second (read by GetB).
    ''' </summary>
    Const _A As Integer = 0
    Const _B As Integer = 1

    'Default
    Const INIT_FREQ As Double = 1000.0#
    ''' <summary>
    ''' INIT_FREQ is referenced in UpdateSetting and GetCableCoef, INIT_TEMP in GetTempCoef, and
    ''' INIT_TEMP_BASE as a divisor in GetCableCoef. The load and update code writes equal values as
    ''' literals instead of using these constants, so changing a constant does not change those
    ''' defaults.
    ''' </summary>
    Const INIT_FREQ_IM7580 As Double = 1.0#
    Const INIT_LEV As Double = 1.0#
    Const INIT_LEV_DC As Double = 2.0#
    Const INIT_LEV_DC_IM3536 As Double = 1.0#
    Const INIT_LEV_IM7580 As Double = 0.0#
    Const INIT_TEMP As Double = 23.0#
    Const INIT_TEMP_BASE As Double = 20.0#
    Const INIT_TEMP_COEF As Double = 3930.0#

    'IM Range for Rdc
    Private RangeVal_IM3570() As Double = {0.1, 1.0, 10.0, 300.0, _
                                           1000.0, 3000.0, 10000.0, 30000.0, _
                                           100000.0, 1000000.0, 10 ^ 7, 10 ^ 8}
    ''' <summary>
    ''' Range boundaries indexed by Cbx_Range.SelectedIndex: the array above is for model 0 and this
    ''' one for every other model. CalcRangeIndex picks the first boundary above |Z|, and
    ''' GetBasicAccuracy divides by the selected boundary or into it. The order must therefore stay
    ''' ascending, and each range combo index needs an entry here and in the matching RangeIndex
    ''' array.
    ''' </summary>
    Private RangeVal_IM3523S() As Double = {0.1, 1.0, 10.0, 100.0, _
                                            1000.0, 10000.0, 100000.0, 1000000.0, _
                                            10 ^ 7, 10 ^ 8}
    'IM Range Index for Rdc
    Private RangeIndex_IM3570() As Integer = {11, 10, 9, 8, 7, 6, 5, 4, 3, 2, 1, 0}
    ''' <summary>
    ''' These map a range combo index to an accuracy-table row in reverse, so combo index 0 (the
    ''' smallest boundary) reads the last row; for example, model 0 range 4 reads row 7. The model-0
    ''' tables have 12 rows and all others have 10, matching these lengths.
    ''' </summary>
    Private RangeIndex_IM3523S() As Integer = {9, 8, 7, 6, 5, 4, 3, 2, 1, 0}

    '
    Private MainParaStr() As String = {"Z", "Cs", "Cp", "Ls", "Lp", "Rdc"}
    ''' <summary>
    ''' Parallel arrays indexed by Cbx_Para.SelectedIndex, each six entries long: main names, sub
    ''' names, then main and sub units in Japanese and English. The code treats index 5 as Rdc, 1
    ''' and 2 as D, and 3 and 4 as Q, so inserting or reordering an entry shifts all of those
    ''' checks.
    ''' </summary>
    Private SubParaStr() As String = {"PH", "D", "D", "Q", "Q", "T"}
    Private MainUnitStr_JP() As String = {"Ω", "F", "F", "H", "H", "Ω"}
    Private MainUnitStr_US() As String = {"ohm", "F", "F", "H", "H", "ohm"}
    Private SubUnitStr_JP() As String = {"°", "", "", "", "", "℃"}
    Private SubUnitStr_US() As String = {"deg", "", "", "", "", "deg C"}

    '3rd Float Accuracy Z, vs Range/Freq
    Private TblZ_IM3570(,,) As Double = {{{4.0, 6.0}, {6.0, 5.0}, {3.0, 2.0}, {3.0, 2.0}, {8.0, 4.0}, {-1.0, -1.0}, {-1.0, -1.0}}, _
                                    {{0.5, 0.3}, {0.8, 1.0}, {0.5, 0.3}, {0.5, 0.3}, {1.0, 0.7}, {3.0, 2.0}, {-1.0, -1.0}}, _
                                    {{0.2, 0.1}, {0.4, 0.08}, {0.3, 0.05}, {0.3, 0.05}, {0.3, 0.08}, {1.0, 0.5}, {2.0, 1.0}}, _
                                    {{0.1, 0.01}, {0.3, 0.01}, {0.2, 0.01}, {0.15, 0.01}, {0.25, 0.04}, {0.4, 0.3}, {2.0, 0.5}}, _
                                    {{0.1, 0.01}, {0.3, 0.01}, {0.2, 0.005}, {0.12, 0.005}, {0.25, 0.01}, {0.4, 0.05}, {2.0, 0.1}}, _
                                    {{0.1, 0.01}, {0.3, 0.01}, {0.2, 0.01}, {0.12, 0.005}, {0.2, 0.02}, {0.3, 0.03}, {1.5, 0.2}}, _
                                    {{0.1, 0.01}, {0.3, 0.02}, {0.2, 0.005}, {0.12, 0.005}, {0.2, 0.005}, {0.3, 0.01}, {1.5, 0.02}}, _
                                    {{0.1, 0.01}, {0.3, 0.02}, {0.2, 0.01}, {0.1, 0.005}, {0.2, 0.01}, {0.3, 0.01}, {1.5, 0.01}}, _
                                    {{0.1, 0.02}, {0.4, 0.02}, {0.3, 0.02}, {0.08, 0.02}, {0.2, 0.02}, {0.3, 0.03}, {1.5, 0.05}}, _
                                    {{0.2, 0.15}, {0.5, 0.2}, {0.4, 0.05}, {0.3, 0.05}, {0.3, 0.05}, {0.4, 0.2}, {2.0, 1.5}}, _
                                    {{0.3, 0.3}, {2.0, 1.0}, {0.6, 0.3}, {0.4, 0.3}, {0.4, 0.3}, {1.0, 1.0}, {3.0, 3.0}}, _
                                    {{3.0, 2.0}, {10.0, 10.0}, {3.0, 3.0}, {3.0, 2.0}, {2.0, 2.0}, {4.0, 3.0}, {-1.0, -1.0}}}
    '3rd Fixed Accuracy Z, vs Range/Freq
    Private TblPH_IM3570(,,) As Double = {{{0.0, 0.0}, {5.0, 3.0}, {2.0, 2.0}, {2.0, 2.0}, {3.0, 2.0}, {-1.0, -1.0}, {-1.0, -1.0}}, _
                                    {{0.0, 0.0}, {0.8, 0.5}, {0.4, 0.2}, {0.4, 0.2}, {1.0, 0.2}, {3.0, 1.0}, {-1.0, -1.0}}, _
                                    {{0.0, 0.0}, {0.3, 0.08}, {0.2, 0.02}, {0.2, 0.02}, {0.3, 0.08}, {1.0, 0.5}, {2.0, 1.0}}, _
                                    {{0.0, 0.0}, {0.3, 0.01}, {0.1, 0.01}, {0.1, 0.01}, {0.2, 0.02}, {0.3, 0.3}, {2.0, 0.3}}, _
                                    {{0.0, 0.0}, {0.3, 0.01}, {0.1, 0.003}, {0.08, 0.003}, {0.15, 0.005}, {0.3, 0.03}, {2.0, 0.1}}, _
                                    {{0.0, 0.0}, {0.3, 0.01}, {0.1, 0.005}, {0.08, 0.002}, {0.08, 0.02}, {0.2, 0.05}, {1.0, 0.2}}, _
                                    {{0.0, 0.0}, {0.2, 0.01}, {0.1, 0.002}, {0.08, 0.002}, {0.08, 0.005}, {0.15, 0.01}, {1.0, 0.03}}, _
                                    {{0.0, 0.0}, {0.2, 0.01}, {0.1, 0.005}, {0.08, 0.002}, {0.08, 0.01}, {0.15, 0.01}, {1.0, 0.01}}, _
                                    {{0.0, 0.0}, {0.2, 0.01}, {0.15, 0.01}, {0.05, 0.01}, {0.08, 0.02}, {0.15, 0.02}, {1.0, 0.05}}, _
                                    {{0.0, 0.0}, {0.3, 0.1}, {0.3, 0.03}, {0.15, 0.03}, {0.15, 0.03}, {0.3, 0.1}, {2.0, 1.0}}, _
                                    {{0.0, 0.0}, {1.0, 0.6}, {0.5, 0.2}, {0.25, 0.2}, {0.25, 0.2}, {0.7, 0.5}, {3.0, 2.0}}, _
                                    {{0.0, 0.0}, {6.0, 6.0}, {2.0, 2.0}, {2.0, 1.5}, {2.0, 1.5}, {3.0, 4.0}, {-1.0, -1.0}}}

    ''' <summary>
    ''' Each table is indexed (row from GetRangeIndex, frequency column from GetFreqIndex, _A or
    ''' _B). A -1 pair marks a combination with no figure, which GetBasicAccuracy turns into an
    ''' error message and -1. The pair above (seven columns) serves model 0, this pair (six columns)
    ''' serves every model except 0 and 4, and the eight-column pair below serves model 4. Each Z
    ''' table and its PH partner must keep the same shape, because one index triple reads both.
    ''' </summary>
    Private TblZ_IM3523S(,,) As Double = {{{1.0, 1.0}, {6.0, 5.0}, {3.0, 2.0}, {3.0, 2.0}, {-1.0, -1.0}, {-1.0, -1.0}}, _
                                    {{0.5, 0.3}, {0.8, 1.0}, {0.5, 0.3}, {0.5, 0.3}, {3.0, 2.0}, {-1.0, -1.0}}, _
                                    {{0.2, 0.1}, {0.4, 0.08}, {0.3, 0.05}, {0.3, 0.05}, {0.7, 0.08}, {1.0, 0.5}}, _
                                    {{0.1, 0.01}, {0.3, 0.03}, {0.2, 0.03}, {0.15, 0.02}, {0.25, 0.04}, {0.4, 0.3}}, _
                                    {{0.1, 0.01}, {0.3, 0.025}, {0.2, 0.025}, {0.05, 0.02}, {0.2, 0.025}, {0.3, 0.03}}, _
                                    {{0.1, 0.01}, {0.3, 0.02}, {0.2, 0.02}, {0.15, 0.02}, {0.2, 0.02}, {0.3, 0.02}}, _
                                    {{0.1, 0.02}, {0.4, 0.02}, {0.3, 0.02}, {0.15, 0.02}, {0.2, 0.02}, {0.3, 0.03}}, _
                                    {{0.2, 0.15}, {0.5, 0.2}, {0.4, 0.05}, {0.3, 0.05}, {0.3, 0.05}, {0.4, 0.2}}, _
                                    {{0.3, 0.3}, {2.0, 1.0}, {0.6, 0.3}, {0.4, 0.3}, {0.4, 0.3}, {1.0, 1.0}}, _
                                    {{3.0, 3.0}, {10.0, 10.0}, {3.0, 3.0}, {3.0, 2.0}, {2.0, 2.0}, {4.0, 3.0}}}
    Private TblPH_IM3523S(,,) As Double = {{{0.0, 0.0}, {5.0, 3.0}, {2.0, 2.0}, {2.0, 2.0}, {-1.0, -1.0}, {-1.0, -1.0}}, _
                                    {{0.0, 0.0}, {0.8, 0.5}, {0.4, 0.2}, {0.4, 0.2}, {2.0, 2.0}, {-1.0, -1.0}}, _
                                    {{0.0, 0.0}, {0.3, 0.08}, {0.2, 0.02}, {0.2, 0.02}, {1.5, 0.08}, {3.0, 0.5}}, _
                                    {{0.0, 0.0}, {0.3, 0.02}, {0.1, 0.02}, {0.1, 0.015}, {0.4, 0.02}, {1.2, 0.3}}, _
                                    {{0.0, 0.0}, {0.3, 0.02}, {0.1, 0.02}, {0.03, 0.02}, {0.4, 0.02}, {0.6, 0.05}}, _
                                    {{0.0, 0.0}, {0.2, 0.02}, {0.1, 0.02}, {0.08, 0.02}, {0.4, 0.02}, {0.6, 0.02}}, _
                                    {{0.0, 0.0}, {0.2, 0.01}, {0.15, 0.01}, {0.1, 0.01}, {0.4, 0.02}, {0.6, 0.02}}, _
                                    {{0.0, 0.0}, {0.3, 0.1}, {0.3, 0.03}, {0.15, 0.03}, {0.75, 0.05}, {1.5, 0.1}}, _
                                    {{0.0, 0.0}, {1.0, 0.6}, {0.5, 0.2}, {0.25, 0.2}, {1.0, 0.2}, {2.0, 0.5}}, _
                                    {{0.0, 0.0}, {6.0, 6.0}, {2.0, 2.0}, {2.0, 1.5}, {2.0, 1.5}, {3.0, 4.0}}}
    ''' <summary>
    ''' The model-4 rows are reached through the ten-entry RangeIndex array for non-zero models,
    ''' because GetRangeIndex uses that map for every model except 0.
    ''' </summary>
    Private TblZ_IM3536(,,) As Double = {{{1.0, 1.0}, {6.0, 5.0}, {3.0, 2.0}, {3.0, 2.0}, {-1.0, -1.0}, {-1.0, -1.0}, {-1.0, -1.0}, {-1.0, -1.0}}, _
                              {{0.5, 0.3}, {0.8, 1.0}, {0.5, 0.3}, {0.5, 0.3}, {2.0, 1.0}, {-1.0, -1.0}, {-1.0, -1.0}, {-1.0, -1.0}}, _
                              {{0.2, 0.1}, {0.4, 0.08}, {0.3, 0.05}, {0.3, 0.05}, {0.5, 0.1}, {3.0, 0.5}, {-1.0, -1.0}, {-1.0, -1.0}}, _
                              {{0.1, 0.01}, {0.3, 0.03}, {0.2, 0.03}, {0.2, 0.03}, {0.25, 0.04}, {1.0, 0.3}, {2.0, 0.5}, {2.0, 0.5}}, _
                              {{0.1, 0.01}, {0.3, 0.03}, {0.2, 0.02}, {0.05, 0.02}, {0.3, 0.02}, {0.5, 0.05}, {2.0, 0.5}, {2.0, 0.5}}, _
                              {{0.1, 0.01}, {0.3, 0.02}, {0.2, 0.02}, {0.2, 0.02}, {0.2, 0.02}, {0.4, 0.02}, {1.5, 0.2}, {1.5, 0.2}}, _
                              {{0.1, 0.02}, {0.3, 0.02}, {0.2, 0.02}, {0.2, 0.02}, {0.2, 0.02}, {0.5, 0.03}, {1.5, 0.2}, {1.5, 0.2}}, _
                              {{0.2, 0.15}, {0.5, 0.1}, {0.4, 0.05}, {0.4, 0.05}, {0.4, 0.05}, {0.8, 0.1}, {2.0, 1.5}, {2.0, 1.5}}, _
                              {{0.3, 0.3}, {1.5, 1.0}, {1.0, 0.3}, {1.0, 0.3}, {1.0, 0.3}, {1.5, 1.0}, {3.0, 3.0}, {3.0, 3.0}}, _
                              {{1.0, 1.0}, {8.0, 8.0}, {5.0, 4.0}, {3.0, 2.0}, {2.0, 2.0}, {4.0, 3.0}, {-1.0, -1.0}, {-1.0, -1.0}}}
    Private TblPH_IM3536(,,) As Double = {{{0.0, 0.0}, {5.0, 3.0}, {2.0, 2.0}, {2.0, 2.0}, {-1.0, -1.0}, {-1.0, -1.0}, {-1.0, -1.0}, {-1.0, -1.0}}, _
                              {{0.0, 0.0}, {0.8, 0.5}, {0.4, 0.2}, {0.4, 0.2}, {2.0, 1.0}, {-1.0, -1.0}, {-1.0, -1.0}, {-1.0, -1.0}}, _
                              {{0.0, 0.0}, {0.3, 0.08}, {0.2, 0.02}, {0.2, 0.02}, {0.6, 0.1}, {3.0, 0.5}, {-1.0, -1.0}, {-1.0, -1.0}}, _
                              {{0.0, 0.0}, {0.2, 0.02}, {0.1, 0.02}, {0.1, 0.02}, {0.2, 0.02}, {1.0, 0.3}, {2.0, 0.3}, {2.0, 0.3}}, _
                              {{0.0, 0.0}, {0.2, 0.02}, {0.1, 0.02}, {0.03, 0.02}, {0.2, 0.02}, {0.5, 0.05}, {1.5, 0.3}, {1.5, 0.3}}, _
                              {{0.0, 0.0}, {0.2, 0.01}, {0.1, 0.02}, {0.1, 0.02}, {0.15, 0.02}, {0.4, 0.02}, {1.5, 0.2}, {1.5, 0.2}}, _
                              {{0.0, 0.0}, {0.2, 0.01}, {0.15, 0.01}, {0.1, 0.01}, {0.15, 0.02}, {0.5, 0.03}, {1.5, 0.2}, {1.5, 0.2}}, _
                              {{0.0, 0.0}, {0.3, 0.1}, {0.3, 0.03}, {0.3, 0.03}, {0.3, 0.03}, {0.5, 0.05}, {2.0, 1.0}, {2.0, 1.0}}, _
                              {{0.0, 0.0}, {0.8, 0.5}, {0.5, 0.2}, {0.5, 0.2}, {0.5, 0.2}, {0.7, 0.5}, {3.0, 2.0}, {3.0, 2.0}}, _
                              {{0.0, 0.0}, {5.0, 4.0}, {3.0, 2.0}, {2.0, 1.5}, {2.0, 1.5}, {3.0, 4.0}, {-1.0, -1.0}, {-1.0, -1.0}}}

    '
    Private g_Model As Integer                          'change triger for all process
    ''' <summary>
    ''' Together with g_Model above, these fields are snapshots of the controls taken by GetSetting
    ''' at the start of each calculation. The coefficient functions read them rather than the
    ''' controls, so they must not be called before GetSetting has run for the current inputs.
    ''' </summary>
    Private g_Para As Integer                           'change triger for all process
    Private g_Freq As Double
    Private g_Lev As Double                             'change triger for all process
    Private g_Range As Integer                          'change trget for part of process
    Private g_Speed As Integer
    Private g_Cable As Integer
    Private g_DcBias As Integer
    Private g_Temp As Integer
    Private g_TempAdj As Integer
    Private g_TempBase As Double
    Private g_TempCoef As Integer
    '
    Private g_MeasMain As Double
    ''' <summary>
    ''' These hold the entered main and sub values parsed from Tbx_ParaMain and Tbx_ParaSub. In Rdc
    ''' mode g_MeasSub is the value GetTempAdjCoef feeds into its temperature-adjust formula.
    ''' </summary>
    Private g_MeasSub As Double
    '
    Private g_Z As Double = 0.0#
    ''' <summary>
    ''' g_Z and g_PH are the first two arguments passed to ConvToZPH. The four bounds are filled by
    ''' GetMaxMinValue, or from the model-6 accuracy object, and ConvToPara then reads them in pairs
    ''' as the four corners.
    ''' </summary>
    Private g_PH As Double = 0.0#
    Private g_Zmin As Double = 0.0#
    Private g_Zmax As Double = 0.0#
    Private g_PHmin As Double = 0.0#
    Private g_PHmax As Double = 0.0#

#End Region

#Region "Form Event"

    ''' <summary>
    ''' Order matters here. InitSetting sets the control defaults first, UpdateSetting(ALL) then
    ''' rebuilds the model-dependent lists and enables from them, and UpdateLabel reads the final
    ''' parameter index last. The combo handlers act only when CanFocus is True, which it is not
    ''' before the window is shown, so the index changes made during load do not run them.
    ''' </summary>
    Private Sub Form_Main_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        '
        Me.Icon = My.Resources.LCR

        'Init Value on field
        Call InitSetting()
        'Update form 
        Call UpdateSetting(UPDATE_MODE.ALL)
        'Update label
        Call UpdateLabel()
    End Sub

    'Set default value to field
    Private Sub InitSetting()

        'Default Model
        Variable.Model = 6

        'Set
        Cbx_Para.SelectedIndex = 0
        ' Model index 6 is the default; Variable.Model was just given the same value, keeping it
        ' equal to the model combo as the model handler also does.
        Cbx_Model.SelectedIndex = 6
        Tbx_Level.Text = ValueToString(1.0#, "F3")
        Cbx_Speed.SelectedIndex = 1
        Cbx_Cable.SelectedIndex = 0
        Cbx_DcBias.SelectedIndex = 0
        ' These literals equal INIT_TEMP, INIT_TEMP_BASE and INIT_TEMP_COEF but do not reference
        ' them, so a default changed in one place must also be changed in the other.
        UD_Temp.Value = CDec(23)
        Cbx_TempAdj.SelectedIndex = 0
        UD_TempBase.Value = CDec(20)
        UD_TempCoef.Value = CDec(3930)
        Tbx_ParaMain.Text = ValueToString(1000.0#, "F4")
        Tbx_ParaSub.Text = ValueToString(0.0#, "F3")

    End Sub


#End Region

#Region "Subroutines called by form event"

    'Update form 
    Private Sub UpdateSetting(ByVal UpdateMode As Integer)

        '
        Dim strFrmText As String = ""

        'All or MODEL
        If UpdateMode = UPDATE_MODE.ALL Or UpdateMode = UPDATE_MODE.MODEL Then
            'Prameter
            Cbx_Para.Items.Clear()
            ' This rebuilds the six parameter entries from the name arrays. Only the Rdc entry
            ' (index 5) varies: for models 0, 1, 4 and 6 it is shown without its T suffix.
            For ii As Integer = 0 To MainParaStr.Length - 1

                'Rdc formt change
                If ii = 5 Then
                    Select Case Cbx_Model.SelectedIndex
                        Case 0, 1, 4, 6
                            strFrmText = MainParaStr(ii)
                        Case Else
                            strFrmText = MainParaStr(ii) & " - " & SubParaStr(ii)
                    End Select
                Else
                    strFrmText = MainParaStr(ii) & " - " & SubParaStr(ii)
                End If

                Cbx_Para.Items.Add(strFrmText)
            Next
            ' After a model change the parameter restarts at index 0, so the level, cable and bias
            ' states set below are the non-Rdc ones.
            Cbx_Para.SelectedIndex = 0

            'LCR/DCR
            Select Case Cbx_Model.SelectedIndex
                ' Model 6 takes its frequency in MHz and its level in dBm, and its labels and
                ' defaults are set to match. CheckSetting and GetSetting multiply its frequency by
                ' 1,000,000 to get Hz, so an entered 1.0000 becomes 1,000,000.
                Case 6                  'IM7580
                    'Freq
                    Label4.Text = "FREQ (MHz)"
                    Tbx_Freq.Text = ValueToString(1.0#, "F4")
                Case Else               'Default
                    'Freq
                    Label4.Text = "FREQ (Hz)"
                    Tbx_Freq.Text = ValueToString(INIT_FREQ, "F3")
            End Select

            '
            Select Case Cbx_Model.SelectedIndex

                Case 0  'IM3570
                    'Range
                    Cbx_Range.Items.Clear()
                    ' GetAllRangeStr2 receives 0 for models 0 and 6 and 1 for the rest. The range
                    ' defaults to index 4, except on model 6, which fixes it at 0 and disables
                    ' both the range choice and the Auto button.
                    Cbx_Range.Items.AddRange(GetAllRangeStr2(0))
                    'current index
                    Cbx_Range.SelectedIndex = 4
                    'Enable
                    Cbx_Range.Enabled = True
                    Btn_Range_Auto.Enabled = True

                Case 6  'IM7580
                    'Range
                    Cbx_Range.Items.Clear()
                    Cbx_Range.Items.AddRange(GetAllRangeStr2(0))
                    'current index
                    Cbx_Range.SelectedIndex = 0
                    'Disable
                    Cbx_Range.Enabled = False
                    Btn_Range_Auto.Enabled = False

                Case Else

                    'Range
                    Cbx_Range.Items.Clear()
                    Cbx_Range.Items.AddRange(GetAllRangeStr2(1))
                    'current index
                    Cbx_Range.SelectedIndex = 4
                    'Enable
                    Cbx_Range.Enabled = True
                    Btn_Range_Auto.Enabled = True

            End Select

            'LEVEL
            Select Case Cbx_Model.SelectedIndex
                Case 6  'IM7580
                    'Level
                    Label5.Text = "LEVEL (dBm)"
                    Tbx_Level.Text = ValueToString(0.0#, "F1")
                Case Else                   'Default
                    'Level
                    Label5.Text = "LEVEL (V)"
                    Tbx_Level.Text = ValueToString(1.0#, "F3")
            End Select
            'Enable
            Tbx_Level.Enabled = True

            'Cable
            Select Case Cbx_Model.SelectedIndex
                ' Cable choice is disabled for model 6, whose accuracy object is constructed from
                ' frequency, level and speed only.
                Case 6              'IM7580
                    ' Disable
                    Cbx_Cable.Enabled = False
                Case Else
                    'Enable
                    Cbx_Cable.Enabled = True
            End Select

            'DC Bias
            Select Case Cbx_Model.SelectedIndex
                ' DC bias is forced to index 0 and locked for models 1 and 6; GetDCBiasCoef also
                ' returns 1 for model 1 whatever the bias setting.
                Case 1, 6           'IM3533, IM7580
                    ' Disable
                    Cbx_DcBias.SelectedIndex = 0
                    Cbx_DcBias.Enabled = False
                Case Else
                    'Enable
                    Cbx_DcBias.Enabled = True
            End Select

            'Temp
            Select Case Cbx_Model.SelectedIndex
                ' Ambient temperature entry is likewise disabled for model 6, because its accuracy
                ' object is built without g_Temp.
                Case 6              'IM7580
                    ' Disable
                    UD_Temp.Enabled = False
                Case Else
                    'Enable
                    UD_Temp.Enabled = True
            End Select


            'Temp adjust
            Gbx_Temp.Enabled = False

            'Para
        ElseIf UpdateMode = UPDATE_MODE.PARA Then

            'Main format
            If Cbx_Para.SelectedIndex = 5 Then
                ' Rdc (parameter 5) has no frequency input, and GetSetting sets g_Freq to 0 for
                ' it.
                Tbx_Freq.Enabled = False
            Else
                Tbx_Freq.Enabled = True
            End If

            'LEVEL
            If Cbx_Para.SelectedIndex = 5 Then
                ' In Rdc mode the level default depends on the model: model 0 keeps an editable
                ' 1.000, model 6 a locked 0.0, model 4 a locked 1.000 and the rest a locked 2.000.
                ' This matches CheckLev, which range-tests the Rdc level only for model 0.
                Select Case Cbx_Model.SelectedIndex
                    Case 0 'IM3570
                        Tbx_Level.Text = ValueToString(1.0#, "F3")
                        Tbx_Level.Enabled = True
                    Case 6  'IM7580
                        Tbx_Level.Text = ValueToString(0.0#, "F1")
                        Tbx_Level.Enabled = False
                    Case 4  'IM3536
                        Tbx_Level.Text = ValueToString(1.0#, "F3")
                        Tbx_Level.Enabled = False
                    Case Else
                        Tbx_Level.Text = ValueToString(2.0#, "F3")
                        Tbx_Level.Enabled = False
                End Select
            Else
                Select Case Cbx_Model.SelectedIndex
                    Case 6  'IM7580
                        Tbx_Level.Text = ValueToString(0.0#, "F1")
                        Tbx_Level.Enabled = True
                    Case Else                   'Default
                        Tbx_Level.Text = ValueToString(1.0#, "F3")
                        Tbx_Level.Enabled = True
                End Select
            End If

            '
            If Cbx_Para.SelectedIndex = 5 Then
                ' Speed is locked only for Rdc on model 6; every other combination leaves it
                ' selectable.
                Select Case Cbx_Model.SelectedIndex
                    Case 6                  'IM7580
                        Cbx_Speed.Enabled = False
                    Case Else
                        Cbx_Speed.Enabled = True
                End Select
            Else
                Cbx_Speed.Enabled = True
            End If

            'RDC
            Select Case Cbx_Model.SelectedIndex
                ' Models 1 and 6 are skipped because the MODEL branch already locked their bias;
                ' the others lock bias at index 0 while Rdc is selected and unlock it otherwise.
                Case 1, 6           'IM3533, IM7580
                    '
                Case Else
                    'Default
                    If Cbx_Para.SelectedIndex = 5 Then
                        ' Disable
                        Cbx_DcBias.SelectedIndex = 0
                        Cbx_DcBias.Enabled = False
                    Else
                        'Enable
                        Cbx_DcBias.Enabled = True
                    End If

            End Select

        End If

        '
        If UpdateMode = UPDATE_MODE.MODEL Or UpdateMode = UPDATE_MODE.PARA Or UpdateMode = UPDATE_MODE.TEMPADJ Then
            ' UpdateSetting leaves the temperature-adjust group disabled for models 0, 1 and 6.
            ' For the other models the group is enabled only in Rdc mode, and its base-temperature
            ' and coefficient boxes open only when the adjust option is not index 0. These are the
            ' same conditions GetTempAdjCoef tests before returning a non-zero term.
            Select Case Cbx_Model.SelectedIndex
                Case 0, 1, 6 'IM3570, IM3533, IM7580
                    Gbx_Temp.Enabled = False
                Case Else
                    '
                    If Cbx_Para.SelectedIndex = 5 Then
                        'Enable
                        Gbx_Temp.Enabled = True
                        If Cbx_TempAdj.SelectedIndex = 0 Then
                            'Base temp.
                            UD_TempBase.Enabled = False
                            'Temp Coeff.
                            UD_TempCoef.Enabled = False
                        Else
                            'Base temp.
                            UD_TempBase.Enabled = True
                            'Temp Coeff.
                            UD_TempCoef.Enabled = True
                        End If
                    Else
                        Gbx_Temp.Enabled = False
                    End If
            End Select
        End If


    End Sub

    ''' <summary>
    ''' Relabels the input and result rows for the current parameter. It indexes the string arrays
    ''' with Cbx_Para.SelectedIndex directly, so it must run only while a parameter 0 to 5 is
    ''' selected. The main result is shown in percent and the sub result in the sub unit.
    ''' </summary>
    Private Sub UpdateLabel()

        '
        Dim iPara As Integer = Cbx_Para.SelectedIndex

        'Label
        Lbl_ParaMain.Text = MainParaStr(iPara) & " ="
        Lbl_MainUnit.Text = GetUnitStr(True, iPara)
        Lbl_ParaSub.Text = SubParaStr(iPara) & " ="
        Lbl_SubUnit.Text = GetUnitStr(False, iPara)
        '
        Lbl_ParaMain2.Text = MainParaStr(iPara) & " ="
        Lbl_MainUnit2.Text = "%"

        Lbl_MainUnit3.Text = "%"


        Lbl_ParaSub2.Text = SubParaStr(iPara) & " ="
        Lbl_SubUnit2.Text = GetUnitStr(False, iPara)
        Lbl_SubUnit3.Text = GetUnitStr(False, iPara)


        ' For the Q parameters (3 and 4) the sub bounds are captioned OVER and UNDER; these boxes
        ' are filled from the phase limits by CalcMaxMin_Q.
        If Cbx_Para.SelectedIndex = 3 Or Cbx_Para.SelectedIndex = 4 Then
            Lbl_MINSub.Text = "OVER"
            Lbl_MAXSub.Text = "UNDER"
        Else
            Lbl_MINSub.Text = "MIN"
            Lbl_MAXSub.Text = "MAX"
        End If


        ' Rdc has no sub result, so every sub result control is hidden. The sub input stays
        ' visible only for models other than 0, 1 and 6, and is editable only when an adjust
        ' option other than index 0 is chosen, because GetTempAdjCoef then reads it as g_MeasSub.
        If Cbx_Para.SelectedIndex = 5 Then
            Select Case Cbx_Model.SelectedIndex
                Case 0, 1, 6
                    Lbl_ParaSub.Visible = False
                    Tbx_ParaSub.Visible = False
                    Lbl_SubUnit.Visible = False
                Case Else
                    Lbl_ParaSub.Visible = True
                    Tbx_ParaSub.Visible = True
                    Lbl_SubUnit.Visible = True

                    If Cbx_TempAdj.SelectedIndex = 0 Then
                        Tbx_ParaSub.Enabled = False
                    Else
                        Tbx_ParaSub.Enabled = True
                    End If

            End Select

            '
            Lbl_ParaSub2.Visible = False
            Lbl_MINSub.Visible = False
            Lbl_MAXSub.Visible = False
            Txt_SubValMin.Visible = False
            Txt_SubValMax.Visible = False
            Lbl_SubUnit2.Visible = False
            Lbl_SubUnit3.Visible = False

        Else
            Lbl_ParaSub.Visible = True
            Tbx_ParaSub.Visible = True
            Lbl_SubUnit.Visible = True

            Tbx_ParaSub.Enabled = True

            Lbl_ParaSub2.Visible = True
            Lbl_MINSub.Visible = True
            Lbl_MAXSub.Visible = True
            Txt_SubValMin.Visible = True
            Txt_SubValMax.Visible = True
            Lbl_SubUnit2.Visible = True
            Lbl_SubUnit3.Visible = True

        End If

    End Sub


#End Region

#Region "Subroutines called by drop down triggers"

    'Trigger for model
    Private Sub Cbx_Model_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cbx_Model.SelectedIndexChanged

        'Prevent duplex trigger
        If Me.CanFocus = True Then
            'Update
            Variable.Model = Cbx_Model.SelectedIndex
            ' UpdateSetting(MODEL) must run before UpdateLabel, because it rebuilds and reselects
            ' the parameter list that UpdateLabel reads.
            Call UpdateSetting(UPDATE_MODE.MODEL)
            Call UpdateLabel()
            Me.Refresh()
        End If
    End Sub


    'Trigger for para
    Private Sub Cbx_Para_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cbx_Para.SelectedIndexChanged

        'Prevent duplex trigger
        If Me.CanFocus = True Then
            'Update
            Call UpdateSetting(UPDATE_MODE.PARA)
            Call UpdateLabel()
            Me.Refresh()
        End If

    End Sub

    'Trigger for Temp Adjust
    Private Sub Cbx_TempAdj_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cbx_TempAdj.SelectedIndexChanged

        'Prevent duplex trigger
        If Me.CanFocus = True Then
            'Update
            Call UpdateSetting(UPDATE_MODE.TEMPADJ)
            Call UpdateLabel()
            Me.Refresh()
        End If

    End Sub
#End Region

    ''' <summary>
    ''' Runs every check even after one has failed, showing one message box per failure, and returns
    ''' False if any check failed.
    ''' </summary>
    Private Function CheckSetting() As Boolean
        ' Setting confirm
        CheckSetting = True

        Dim bRes As Boolean

        'Freq
        Dim dFreq As Double = StringToDouble(Tbx_Freq.Text, bRes)
        ' A model-6 frequency is typed in MHz and is scaled to Hz here before CheckFreq, so 3
        ' becomes 3,000,000.
        If Cbx_Model.SelectedIndex = 6 Then
            dFreq = dFreq * 1000000.0#
        End If

        If CheckFreq(dFreq, Cbx_Model.SelectedIndex) = False Then
            MessageBox.Show(My.Resources.ErrFreq, "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Information)
            CheckSetting = False
        End If

        'Lev
        If CheckLev(StringToDouble(Tbx_Level.Text, bRes)) = False Then
            ' A model-6 level is in dBm, so a failed check gets a different message from the
            ' volt-based models.
            If Cbx_Model.SelectedIndex = 6 Then
                MessageBox.Show(My.Resources.ErrdBm, "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else
                MessageBox.Show(My.Resources.ErrV, "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
            CheckSetting = False
        End If

        'Measurement parameter and frequency parameter cnheck
        Select Case Cbx_Para.SelectedIndex
            ' The D and Q checks reuse dFreq to hold the parsed sub value. It is read again from
            ' the frequency box before the range check below, which receives the frequency as
            ' typed without the MHz scaling.
            Case 1, 2                       'D
                'Positive D only
                dFreq = StringToDouble(Tbx_ParaSub.Text, bRes)
                If dFreq < 0 Then
                    MessageBox.Show(My.Resources.ErrNegativeD, "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    CheckSetting = False
                End If
            Case 3, 4                       'Q
                'Positive Q only
                dFreq = StringToDouble(Tbx_ParaSub.Text, bRes)
                If dFreq < 0 Then
                    MessageBox.Show(My.Resources.ErrNegativeQ, "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    CheckSetting = False
                End If
            Case Else
        End Select

        'Range & Accuracy
        dFreq = StringToDouble(Tbx_Freq.Text, bRes)
        ' CheckSettingRange applies frequency limits by cable and range only for model 4; it
        ' accepts every other model.
        If CheckSettingRange(Cbx_Model.SelectedIndex, Cbx_Cable.SelectedIndex, _
                             Cbx_Range.SelectedIndex, Cbx_DcBias.SelectedIndex, _
                             dFreq) = False Then
            MessageBox.Show(My.Resources.ErrFreqOrRange, "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Information)
            CheckSetting = False
        End If


    End Function

    ''' <summary>
    ''' Accepted levels, bounds inclusive: Rdc on any model but 0 passes unchecked, Rdc on model 0
    ''' needs 0.1 to 2.5, model 6 needs -40 to 7, model 4 needs 0.01 to 5, and every other case
    ''' needs 0.005 to 5. The Rdc tests come first, so model-6 Rdc also passes unchecked. These
    ''' lower bounds keep g_Lev positive wherever GetLevelCoef and GetDCBiasCoef divide by it.
    ''' </summary>
    Private Function CheckLev(ByVal lev As Double) As Boolean

        '
        If Cbx_Para.SelectedIndex = 5 And Cbx_Model.SelectedIndex <> 0 Then
            CheckLev = True
            Return CheckLev
        ElseIf Cbx_Para.SelectedIndex = 5 And Cbx_Model.SelectedIndex = 0 Then
            If lev < 0.1 Or 2.5 < lev Then
                CheckLev = False
            Else
                CheckLev = True
            End If
            Return CheckLev
        End If

        '
        If Cbx_Model.SelectedIndex = 6 Then 'IM7580
            If lev < -40.0# Or 7.0# < lev Then
                CheckLev = False
            Else
                CheckLev = True
            End If
            Return CheckLev
        End If

        '
        If Cbx_Model.SelectedIndex = 4 Then 'IM3536
            If lev < 0.01 Or 5.0# < lev Then
                CheckLev = False
            Else
                CheckLev = True
            End If
            Return CheckLev
        End If

        '
        If lev < 0.005 Or 5.0# < lev Then
            CheckLev = False
        Else
            CheckLev = True
        End If

    End Function

    ''' <summary>
    ''' Copies the validated controls into the g_ fields that the coefficient functions read;
    ''' Btn_Calc_Click calls it only after CheckSetting has passed.
    ''' </summary>
    Private Sub GetSetting()

        '
        g_Model = Cbx_Model.SelectedIndex
        g_Para = Cbx_Para.SelectedIndex
        '
        Dim bRes As Boolean

        'Freq
        If g_Para = 5 Then
            ' With g_Freq at 0, the frequency-dependent cable terms reduce to their constant part;
            ' for example, model 0 with cable C_2 gives exactly 2.0.
            g_Freq = 0
        Else
            g_Freq = StringToDouble(Tbx_Freq.Text, bRes)
            ' Converts MHz to Hz, the same unit CheckFreq was given; the model-6 object later
            ' receives the value divided back to MHz.
            If g_Model = 6 Then
                g_Freq *= 1000000.0#
            End If
        End If
        g_Lev = StringToDouble(Tbx_Level.Text, bRes)
        g_Range = Cbx_Range.SelectedIndex
        g_Speed = Cbx_Speed.SelectedIndex
        g_Cable = Cbx_Cable.SelectedIndex
        g_DcBias = Cbx_DcBias.SelectedIndex
        ' Temperature and coefficient are rounded half away from zero (22.5 becomes 23). The base
        ' temperature goes through ToHalfAdjust with argument 1. All three are written back, so
        ' the boxes show the values actually used.
        g_Temp = Convert.ToInt32(Math.Round(UD_Temp.Value, MidpointRounding.AwayFromZero))
        UD_Temp.Value = g_Temp
        g_TempAdj = Cbx_TempAdj.SelectedIndex
        're-conv
        g_TempBase = ToHalfAdjust(CDbl(UD_TempBase.Value), 1)
        g_TempCoef = Convert.ToInt32(Math.Round(UD_TempCoef.Value, MidpointRounding.AwayFromZero))
        '
        UD_TempBase.Value = CDec(g_TempBase)
        UD_TempCoef.Value = g_TempCoef
        '
        g_MeasMain = StringToDouble(Tbx_ParaMain.Text, bRes)
        g_MeasSub = StringToDouble(Tbx_ParaSub.Text, bRes)

    End Sub

    ''' <summary>
    ''' The button is disabled while the calculation runs and re-enabled at the end; the one early
    ''' Exit Sub, on a model-6 accuracy failure, re-enables it first. Other failed checks or
    ''' conversions just fall through, leaving the previous results in the boxes unless the called
    ''' routine shows its own message.
    ''' </summary>
    Private Sub Btn_Calc_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Calc.Click

        '
        Dim dAccZ As Double = 0.0#
        Dim dAccPH As Double = 0.0#
        ' Four corner results: index 0 from (Zmin, PHmin), 1 from (Zmin, PHmax), 2 from (Zmax,
        ' PHmin) and 3 from (Zmax, PHmax). dTmpVal receives the main parameter and dTmpPara the
        ' sub parameter of each corner.
        Dim dTmpVal(3) As Double
        Dim dTmpPara(3) As Double
        Dim dSubAccMin As Double = 0.0
        Dim dSubAccMax As Double = 0.0
        Dim dTmpValf1m As Double = 0.0#

        '
        Btn_Calc.Enabled = False

        'Check setting value
        If CheckSetting() = True Then

            'Device setting retrieve
            Call GetSetting()

            '
            If ConvToZPH(g_Z, g_PH, g_MeasMain, g_MeasSub, g_Para, g_Freq) = True Then

                '
                If g_Model = 6 Then 'IM7580
                    ' For model 6 outside Rdc, the accuracy object is given the frequency in MHz,
                    ' so g_Freq in Hz is divided back by 1,000,000.
                    If g_Para <> 5 Then 'Not Rdc

                        '
                        dTmpValf1m = g_Freq / 1000000.0#

                        '
                        Dim oAccIM7580 As New Accuracy_IM7580(dTmpValf1m, g_Lev, g_Speed)
                        'Accuracy calc
                        If oAccIM7580.CalcAccurZPh(g_Z) = False Then
                            MessageBox.Show(My.Resources.ErrConvToZPH & ControlChars.NewLine & oAccIM7580.ErrorMessage, "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            'Error
                            Btn_Calc.Enabled = True
                            Exit Sub
                        End If

                        'Get result
                        dAccZ = oAccIM7580.AccurZ
                        ' A Z or phase accuracy that is zero or negative ends this branch without
                        ' a message and without touching the result boxes.
                        If Not (dAccZ <= 0.0#) Then

                            '
                            dAccPH = oAccIM7580.AccurPh
                            If Not (dAccPH <= 0.0#) Then

                                '
                                oAccIM7580.CalcMinMaxZPh(g_Z, g_PH)
                                ' The object supplies the Z and phase bounds itself, taking the
                                ' place of GetMaxMinValue for this model.
                                g_Zmin = oAccIM7580.MinZ
                                g_Zmax = oAccIM7580.MaxZ
                                g_PHmin = oAccIM7580.MinPh
                                g_PHmax = oAccIM7580.MaxPh

                                '
                                If ConvToPara(g_Zmin, g_PHmin, dTmpVal(0), dTmpPara(0), g_Para, g_Freq) AndAlso _
                                   ConvToPara(g_Zmin, g_PHmax, dTmpVal(1), dTmpPara(1), g_Para, g_Freq) AndAlso _
                                   ConvToPara(g_Zmax, g_PHmin, dTmpVal(2), dTmpPara(2), g_Para, g_Freq) AndAlso _
                                   ConvToPara(g_Zmax, g_PHmax, dTmpVal(3), dTmpPara(3), g_Para, g_Freq) Then

                                    '
                                    Array.Sort(dTmpVal)

                                    '
                                    Dim dAccPer As Double = Math.Abs((dTmpVal(0) - Math.Abs(g_MeasMain)) / Math.Abs(g_MeasMain) * 100.0#)
                                    ' Gives the percent deviation of the smallest and largest
                                    ' sorted corner from |measured|. For example, measured 100
                                    ' with corners 99.6 to 100.4 shows -0.40000 and +0.40000; the
                                    ' three-part format prints an explicit sign.
                                    Txt_MainPerMin.Text = ValueToString(-dAccPer, "+0.00000;-0.00000;0.00000")
                                    '
                                    dAccPer = Math.Abs((dTmpVal(3) - Math.Abs(g_MeasMain)) / Math.Abs(g_MeasMain) * 100.0#)
                                    Txt_MainPerMax.Text = ValueToString(dAccPer, "+0.00000;-0.00000;0.00000")

                                    '
                                    Select Case g_Para
                                        ' For D the bounds start at corners 0 and 3, then
                                        ' CalcMaxMin_D may replace them with infinities; for Q,
                                        ' CalcMaxMin_Q rebuilds all four sub values from the phase
                                        ' limits alone.
                                        Case 1, 2                       'D
                                            dSubAccMin = dTmpPara(0)
                                            dSubAccMax = dTmpPara(3)
                                            CalcMaxMin_D(g_PHmin, g_PHmax, dSubAccMin, dSubAccMax)
                                        Case 3, 4                       'Q
                                            CalcMaxMin_Q(dTmpPara)
                                            dSubAccMin = dTmpPara(0)
                                            dSubAccMax = dTmpPara(3)
                                        Case Else
                                            dSubAccMin = dTmpPara(0)
                                            dSubAccMax = dTmpPara(3)
                                    End Select
                                    '
                                    If Double.IsNegativeInfinity(dSubAccMin) = True Then
                                        ' Only CalcMaxMin_D produces infinities here, and they are
                                        ' printed as the signed Infinity resource text instead of
                                        ' a number.
                                        Txt_SubValMin.Text = "-" & My.Resources.Infinity
                                    Else
                                        Txt_SubValMin.Text = ValueToString(dSubAccMin, "F5")
                                    End If
                                    If Double.IsPositiveInfinity(dSubAccMax) = True Then
                                        Txt_SubValMax.Text = "+" & My.Resources.Infinity
                                    Else
                                        Txt_SubValMax.Text = ValueToString(dSubAccMax, "F5")
                                    End If
                                    '
                                    Tbx_DebugMain.Text = "Z : " & ValueToString(dAccZ, "F5") & " % = " & ValueToString(oAccIM7580.Ea, "F5") & " + " & ValueToString(oAccIM7580.Eb, "F5")
                                    ' The phase debug line prints the constant 0.58 next to the
                                    ' object's Ea and Eb as text only; dAccPH is not recomputed
                                    ' from it.
                                    Tbx_DebugSub.Text = "PH : " & ValueToString(dAccPH, "F5") & GetUnitStr(False, 0) & " = " _
                                        & ValueToString(0.58, "F5") & " * (" & ValueToString(oAccIM7580.Ea, "F5") & " + " & ValueToString(oAccIM7580.Eb, "F5") & ")"

                                End If
                            End If
                        End If

                    Else    'Rdc

                        '
                        Dim oAccIM7580 As New Accuracy_IM7580()
                        'Accuracy calc(Rdc)
                        oAccIM7580.CalcAccurRDC(g_MeasMain)

                        '
                        Txt_MainPerMin.Text = ValueToString(-oAccIM7580.AccurRDC, "+0.00000;-0.00000;0.00000")
                        ' Rdc on model 6 reports a symmetric plus-and-minus percentage, taken from
                        ' the object's AccurRDC for the entered value.
                        Txt_MainPerMax.Text = ValueToString(oAccIM7580.AccurRDC, "+0.00000;-0.00000;0.00000")

                        '
                        Tbx_DebugMain.Text = "Z : " & ValueToString(oAccIM7580.AccurRDC, "F5") & " % = " _
                              & "1 + (0.05 / " & ValueToString(g_MeasMain, "F5") & " + " & ValueToString(g_MeasMain, "F5") & " / 10000.0) * 100.0"
                        ' Rdc has no phase term, so the sub debug line is cleared.
                        Tbx_DebugSub.Text = ""

                    End If
                Else    'Not IM7580

                    '
                    dAccZ = GetMeasAccuracy(True)
                    'Message for accuracy 
                    If Not (dAccZ <= 0.0#) Then
                        '
                        If g_Para <> 5 Then 'Not Rdc
                            ' For Rdc no phase accuracy is computed, so dAccPH stays 0 and
                            ' GetMaxMinValue(0, False) collapses both phase bounds to g_PH; the
                            ' four corners then differ only in Z.
                            dAccPH = GetMeasAccuracy(False)
                        End If
                        'Message for accuracy (Not accept)
                        If g_Para = 5 OrElse Not (dAccPH <= 0.0#) Then

                            '
                            GetMaxMinValue(dAccZ, True)
                            GetMaxMinValue(dAccPH, False)

                            '
                            If ConvToPara(g_Zmin, g_PHmin, dTmpVal(0), dTmpPara(0), g_Para, g_Freq) AndAlso _
                               ConvToPara(g_Zmin, g_PHmax, dTmpVal(1), dTmpPara(1), g_Para, g_Freq) AndAlso _
                               ConvToPara(g_Zmax, g_PHmin, dTmpVal(2), dTmpPara(2), g_Para, g_Freq) AndAlso _
                               ConvToPara(g_Zmax, g_PHmax, dTmpVal(3), dTmpPara(3), g_Para, g_Freq) Then

                                '
                                Array.Sort(dTmpVal)
                                ' The percentages come from the sorted extremes with the sign
                                ' prefixed by hand. For example, measured 100 with a low corner of
                                ' 99.5 gives |100 - 99.5| / 100 * 100, shown as -0.50000.
                                Txt_MainPerMin.Text = "-" & ValueToString(Math.Abs(Math.Abs(g_MeasMain) - dTmpVal(0)) / Math.Abs(g_MeasMain) * 100.0#, "F5")
                                Txt_MainPerMax.Text = "+" & ValueToString(Math.Abs(Math.Abs(g_MeasMain) - dTmpVal(3)) / Math.Abs(g_MeasMain) * 100.0#, "F5")


                                '
                                Select Case g_Para
                                    Case 1, 2                       'D
                                        dSubAccMin = dTmpPara(0)
                                        dSubAccMax = dTmpPara(3)
                                        CalcMaxMin_D(g_PHmin, g_PHmax, dSubAccMin, dSubAccMax)
                                    Case 3, 4                       'Q
                                        CalcMaxMin_Q(dTmpPara)
                                        dSubAccMin = dTmpPara(0)
                                        dSubAccMax = dTmpPara(3)
                                    Case Else
                                        ' The remaining parameters (Z with phase, and Rdc) sort
                                        ' the four sub values and take the smallest and the
                                        ' largest.
                                        Array.Sort(dTmpPara)
                                        dSubAccMin = dTmpPara(0)
                                        dSubAccMax = dTmpPara(3)
                                End Select
                                '
                                If Double.IsNegativeInfinity(dSubAccMin) = True Then
                                    Txt_SubValMin.Text = "-" & My.Resources.Infinity
                                Else
                                    Txt_SubValMin.Text = ValueToString(dSubAccMin, "F5")
                                End If
                                If Double.IsPositiveInfinity(dSubAccMax) = True Then
                                    Txt_SubValMax.Text = "+" & My.Resources.Infinity
                                Else
                                    Txt_SubValMax.Text = ValueToString(dSubAccMax, "F5")
                                End If

                                '
                                ShowFormula(dAccZ, dAccPH)

                            End If
                        End If
                    End If

                End If
            End If
        End If

        '
        Btn_Calc.Enabled = True

    End Sub

    ''' <summary>
    ''' Combines the basic accuracy with the correction factors. A negative basic value, meaning an
    ''' unsupported table cell, returns -1, which Btn_Calc_Click treats as no result. Model 1 omits
    ''' the DC-bias and temperature-adjust terms, model 4 omits only the temperature-adjust term,
    ''' and every other model adds GetTempAdjCoef before multiplying. For example, basic 0.14 with
    ''' level 1.2, speed 4 and the other factors at 1 gives 0.672. ShowFormula repeats this
    ''' grouping.
    ''' </summary>
    Private Function GetMeasAccuracy(ByVal bZ As Boolean) As Double

        '
        Dim dBasicAccur As Double

        '
        dBasicAccur = GetBasicAccuracy(bZ)
        'Message for accuracy (Not accept)
        If dBasicAccur < 0 Then
            Return -1
        End If

        '
        Select Case g_Model
            Case 1 '3533
                GetMeasAccuracy = Math.Abs(dBasicAccur * GetLevelCoef() * _
                                           GetSpeedCoef() * GetCableCoef() * GetTempCoef())

            Case 4 '3536

                GetMeasAccuracy = Math.Abs(dBasicAccur * GetLevelCoef() * _
                                           GetSpeedCoef() * GetCableCoef() * GetDCBiasCoef() * GetTempCoef())
            Case Else
                GetMeasAccuracy = Math.Abs((dBasicAccur + GetTempAdjCoef(bZ)) * GetLevelCoef() * _
                                           GetSpeedCoef() * GetCableCoef() * GetDCBiasCoef() * GetTempCoef())
        End Select

    End Function

    ''' <summary>
    ''' Computes A + B times |k|, where k depends on the range index. From index 4 upward k = 10 * Z
    ''' / boundary - 1, and below it k = boundary / Z - 1. For example, model 0 at range 4 (boundary
    ''' 1000) with Z = 500 gives k = 4, so a cell of 0.1 and 0.01 gives 0.1 + 0.01 * 4 = 0.14. A -1
    ''' in either table value shows the range error and returns -1.
    ''' </summary>
    Private Function GetBasicAccuracy(ByVal bZ As Boolean) As Double

        '
        Dim dA As Double = GetA(bZ)
        Dim dB As Double = GetB(bZ)
        Dim dBasicAccuracy As Double = 0.0#

        '
        If dA < 0 Or dB < 0 Then
            MessageBox.Show(My.Resources.ErrFreqOrRange, "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Information)
            'Message for accuracy (Not accept)
            Return -1
        End If

        '
        Select Case g_Model
            Case 0 'IM3570 only
                If g_Range >= 4 Then
                    dBasicAccuracy = dA + dB * Math.Abs(10.0F * g_Z / RangeVal_IM3570(g_Range) - 1)
                Else
                    dBasicAccuracy = dA + dB * Math.Abs(RangeVal_IM3570(g_Range) / g_Z - 1)
                End If

                ' Above 1 MHz the model-0 result is scaled by (f / 1 MHz + 3) / 4, so 2 MHz
                ' multiplies it by 1.25.
                If g_Freq > 1000.0# ^ 2 Then
                    dBasicAccuracy *= (g_Freq / (1000.0# ^ 2) + 3) / 4
                End If

            Case 4 'IM3536
                If g_Range >= 4 Then
                    dBasicAccuracy = dA + dB * Math.Abs(10.0F * g_Z / RangeVal_IM3523S(g_Range) - 1)
                Else
                    dBasicAccuracy = dA + dB * Math.Abs(RangeVal_IM3523S(g_Range) / g_Z - 1)
                End If

                ' Model 4 is scaled by (f / 1 MHz + 3) / 4 above 1 MHz up to 5 MHz, so 4 MHz gives
                ' 1.75. Above 5 MHz up to 8 MHz it is scaled by f / 1 MHz / 2, so 6 MHz gives 3.
                If g_Freq > 1000.0# ^ 2 And g_Freq <= 5000000.0# Then
                    dBasicAccuracy *= (g_Freq / (1000.0# ^ 2) + 3) / 4
                ElseIf g_Freq > 5000000.0# And g_Freq <= 8000000.0# Then
                    dBasicAccuracy *= g_Freq / (1000.0# ^ 2) / 2
                End If



            ' The remaining models use the same boundary rule with the second boundary array and
            ' no frequency scaling.
            Case Else '3523, '3532, '3533
                If g_Range >= 4 Then
                    dBasicAccuracy = dA + dB * Math.Abs(10.0F * g_Z / RangeVal_IM3523S(g_Range) - 1)
                Else
                    dBasicAccuracy = dA + dB * Math.Abs(RangeVal_IM3523S(g_Range) / g_Z - 1)
                End If
        End Select
        GetBasicAccuracy = dBasicAccuracy

    End Function

    ''' <summary>
    ''' Reads the first number of the table pair for the current model; bZ selects the impedance
    ''' table (True) or the phase table (False). The frequency and range indices come from the model
    ''' combo rather than from g_Model, and the two agree right after GetSetting.
    ''' </summary>
    Private Function GetA(ByVal bZ As Boolean) As Double
        Dim iFreqIndex As Integer = GetFreqIndex(g_Freq, Cbx_Model.SelectedIndex)
        Dim iRangeIndex As Integer = GetRangeIndex()
        '
        If bZ = True Then
            Select Case g_Model
                Case 0 'IM3570
                    GetA = TblZ_IM3570(iRangeIndex, iFreqIndex, _A)
                Case 4 'IM3536
                    GetA = TblZ_IM3536(iRangeIndex, iFreqIndex, _A)
                Case Else '3523, 3532, 3533
                    GetA = TblZ_IM3523S(iRangeIndex, iFreqIndex, _A)
            End Select
        Else
            Select Case g_Model
                Case 0 'IM3570
                    GetA = TblPH_IM3570(iRangeIndex, iFreqIndex, _A)
                Case 4 'IM3536
                    GetA = TblPH_IM3536(iRangeIndex, iFreqIndex, _A)
                Case Else '3523, 3532, 3533
                    GetA = TblPH_IM3523S(iRangeIndex, iFreqIndex, _A)
            End Select
        End If

    End Function

    ''' <summary>
    ''' Performs the same lookup as GetA for the second number of the pair. The two must stay in
    ''' step, because GetBasicAccuracy combines both values from one cell.
    ''' </summary>
    Private Function GetB(ByVal bZ As Boolean) As Double
        Dim iFreqIndex As Integer = GetFreqIndex(g_Freq, Cbx_Model.SelectedIndex)
        Dim iRangeIndex As Integer = GetRangeIndex()

        If bZ = True Then
            Select Case g_Model
                Case 0 'IM3570
                    GetB = TblZ_IM3570(iRangeIndex, iFreqIndex, _B)
                Case 4 'IM3536
                    GetB = TblZ_IM3536(iRangeIndex, iFreqIndex, _B)
                Case Else '3523, 3532, 3533
                    GetB = TblZ_IM3523S(iRangeIndex, iFreqIndex, _B)
            End Select
        Else
            Select Case g_Model
                Case 0 'IM3570
                    GetB = TblPH_IM3570(iRangeIndex, iFreqIndex, _B)
                Case 4 'IM3536
                    GetB = TblPH_IM3536(iRangeIndex, iFreqIndex, _B)
                Case Else '3523, 3532, 3533
                    GetB = TblPH_IM3523S(iRangeIndex, iFreqIndex, _B)
            End Select
        End If

    End Function

    ''' <summary>
    ''' Translates g_Range into a table row through the model's RangeIndex array; for example, model
    ''' 2 range 0 becomes row 9 and range 9 becomes row 0.
    ''' </summary>
    Private Function GetRangeIndex() As Integer
        Select Case Cbx_Model.SelectedIndex
            Case 0
                GetRangeIndex = RangeIndex_IM3570(g_Range)
            Case Else
                GetRangeIndex = RangeIndex_IM3523S(g_Range)
        End Select

    End Function


    ''' <summary>
    ''' Gives an extra Z term, added to the basic accuracy, only for Rdc with adjustment on and a
    ''' model other than 0 or 1; phase and every other case get 0. The coefficient is scaled by
    ''' 10^-6, and dValT is 1 plus 0.5% of the entered value, plus 0.02 per degree that g_Temp lies
    ''' outside 18 to 28. For example, coefficient 3930, sub value 25, ambient 23 and base 20 give
    ''' dValT = 1.125, so the result is 100 * 0.00393 * 1.125 / (1 + 0.00393 * 6.125), about 0.4317.
    ''' </summary>
    Private Function GetTempAdjCoef(ByVal bZ As Boolean) As Double
        '
        Dim dTempCoefF As Double = g_TempCoef * (10 ^ -6)
        '
        If bZ = False Then
            GetTempAdjCoef = 0.0#
        ElseIf Cbx_Model.SelectedIndex = 0 Or Cbx_Model.SelectedIndex = 1 Or _
               Cbx_Para.SelectedIndex <> 5 Or _
               Cbx_TempAdj.SelectedIndex = 0 Then
            GetTempAdjCoef = 0.0#
        Else
            '
            Dim dValT As Double

            '
            dValT = Math.Abs((g_MeasSub * 0.005)) + 1.0#

            ' g_Temp is an Integer, so the comparisons are in whole degrees; at exactly 18 or 28
            ' nothing extra is added.
            If (g_Temp > 28.0#) Then
                dValT += 0.02 * (g_Temp - 28.0#)
            ElseIf (g_Temp < 18.0#) Then
                dValT += 0.02 * (18.0# - g_Temp)
            End If

            '
            GetTempAdjCoef = Math.Abs(-100.0 * dTempCoefF * dValT / (1 + dTempCoefF * (g_MeasSub + dValT - g_TempBase)))
        End If

    End Function

    ''' <summary>
    ''' For model 0, a level below 1 gives 1 + 0.1 / level for range index 7 or below outside Rdc,
    ''' otherwise 1 + 0.3 / level (0.5 gives 1.2 or 1.6); a level of 1 or more gives 1. For other
    ''' models outside Rdc, a level below 1 gives 1 + 0.2 / level, exactly 1 gives 1, and above 1
    ''' gives 1 + 2 / level (0.5 gives 1.4, 2 gives 2.0). Rdc on those models gives 1.
    ''' </summary>
    Private Function GetLevelCoef() As Double

        Select Case g_Model
            Case 0 'IM3570
                If g_Lev < 1.0# Then
                    If g_Range <= 7 And Not g_Para = 5 Then
                        GetLevelCoef = 1 + 0.1 / g_Lev
                    Else
                        GetLevelCoef = 1 + 0.3 / g_Lev
                    End If
                Else
                    GetLevelCoef = 1.0#
                End If

            Case Else
                If g_Para <> 5 Then
                    If g_Lev < 1.0# Then
                        GetLevelCoef = 1 + 0.2 / g_Lev
                    ElseIf g_Lev = 1.0# Then
                        GetLevelCoef = 1.0
                    Else
                        GetLevelCoef = 1 + 2.0 / g_Lev
                    End If
                Else
                    'For RDC
                    GetLevelCoef = 1.0
                End If
        End Select


    End Function

    ''' <summary>
    ''' g_Speed picks from the base arrays: the Z array gives 8, 4, 2 or 1 and the Rdc array gives
    ''' 4, 3, 2 or 1. Model 0 uses the Z array even for Rdc, and model 4 switches arrays by
    ''' parameter. The other models also return 1 below 1 Hz outside Rdc. The speed index must stay
    ''' within 0 to 3.
    ''' </summary>
    Private Function GetSpeedCoef() As Double

        '
        Dim dBase_Z As Double() = {8.0#, 4.0#, 2.0#, 1.0#}
        Dim dBase_Rdc As Double() = {4.0#, 3.0#, 2.0#, 1.0#}

        '
        Select Case g_Model
            Case 0 'IM3570

                'select base array by para
                GetSpeedCoef = dBase_Z(g_Speed)

            Case 4 'IM3536

                'select base array by para
                If g_Para <> 5 Then
                    GetSpeedCoef = dBase_Z(g_Speed)
                Else
                    GetSpeedCoef = dBase_Rdc(g_Speed)
                End If

            Case Else '3523, 3532, 3533

                'select base array by para
                If g_Para <> 5 Then
                    If g_Freq < 1 Then
                        GetSpeedCoef = 1.0#
                    Else
                        GetSpeedCoef = dBase_Z(g_Speed)
                    End If
                Else
                    GetSpeedCoef = dBase_Rdc(g_Speed)
                End If

        End Select

    End Function

    ''' <summary>
    ''' Returns the factor for the cable option. Model 0 gives 1 and 1.5, then 2 and 4 times (1 + f
    ''' / 100 kHz), so C_2 at 100 kHz gives 4. Models 3 and 5 give 1, 1.2, 1.5 and 2. Models 1 and 2
    ''' give 1 and 1.2, then frequency terms whose slope grows above range index 5. Model 4 gives 1,
    ''' 1.5, 2 and 3, and any other model gets 0.
    ''' </summary>
    Private Function GetCableCoef() As Double

        Select Case g_Model
            Case 0 'IM3570
                Select Case g_Cable

                    Case ACCUR__CABLE.C_0
                        GetCableCoef = 1.0#

                    Case ACCUR__CABLE.C_1
                        GetCableCoef = 1.5

                    Case ACCUR__CABLE.C_2
                        '#2
                        GetCableCoef = 2.0 * (1 + (g_Freq) / INIT_FREQ / 100.0#)

                    Case ACCUR__CABLE.C_4
                        '#2
                        GetCableCoef = 4.0 * (1 + (g_Freq) / INIT_FREQ / 100.0#)

                End Select

            Case 3, 5
                Select Case g_Cable

                    Case ACCUR__CABLE.C_0
                        GetCableCoef = 1.0#

                    Case ACCUR__CABLE.C_1
                        GetCableCoef = 1.2

                    Case ACCUR__CABLE.C_2
                        '#3
                        GetCableCoef = 1.5

                    Case ACCUR__CABLE.C_4
                        '#3
                        GetCableCoef = 2.0

                End Select

            Case 1, 2 'IM3533, 3532
                Select Case g_Cable

                    Case ACCUR__CABLE.C_0
                        GetCableCoef = 1.0#

                    Case ACCUR__CABLE.C_1
                        GetCableCoef = 1.2

                    Case ACCUR__CABLE.C_2
                        ' At 10 kHz, C_2 gives 1.5 + 10 / 100 = 1.6 up to range 5 and 1.5 + 10 /
                        ' 20 = 2.0 above it; C_4 gives 2 + 10 / 50 = 2.2 or 2 + 10 / 10 = 3.
                        If g_Range <= 5 Then
                            GetCableCoef = 1.5 + (g_Freq) / INIT_FREQ / 100.0#
                        Else
                            GetCableCoef = 1.5 + (g_Freq) / INIT_FREQ / INIT_TEMP_BASE
                        End If

                    Case ACCUR__CABLE.C_4
                        If g_Range <= 5 Then
                            GetCableCoef = 2.0 + (g_Freq) / INIT_FREQ / 50.0#
                        Else
                            GetCableCoef = 2.0 + (g_Freq) / INIT_FREQ / 10.0#
                        End If

                End Select

            Case 4 'IM3536

                Select Case g_Cable
                    Case ACCUR__CABLE.C_0
                        GetCableCoef = 1.0#
                    Case ACCUR__CABLE.C_1
                        GetCableCoef = 1.5
                    Case ACCUR__CABLE.C_2
                        GetCableCoef = 2.0
                    Case ACCUR__CABLE.C_4
                        GetCableCoef = 3.0
                End Select

            Case Else 'N/A
                GetCableCoef = 0.0#

        End Select

    End Function

    ''' <summary>
    ''' Returns 1 when bias is off (index 0), for model 1, and for Rdc. With bias on, model 0 gives
    ''' 2 * (1 + 0.1 / level), doubled again for range index 2 or below above 100 kHz, and every
    ''' other model gives 2. For example, model 0 with level 1, range 1 and 200 kHz gives 2 * 1.1 *
    ''' 2 = 4.4.
    ''' </summary>
    Private Function GetDCBiasCoef() As Double

        '
        Dim dRangeCoeff As Double = 1.0#

        If g_DcBias = 0 Or g_Model = 1 Or g_Para = 5 Then
            GetDCBiasCoef = 1.0#
            Exit Function
        Else
            Select Case g_Model
                Case 0 'IM3570
                    'range coeff
                    If g_Range <= 2 And g_Freq > 100000 Then
                        dRangeCoeff = 2.0
                    End If
                    'base coeff
                    GetDCBiasCoef = (2.0# * (1 + 0.1 / g_Lev)) * dRangeCoeff
                Case Else
                    'N/A
                    GetDCBiasCoef = 2.0#
            End Select
        End If

    End Function

    ''' <summary>
    ''' Outside 18 to 28 the factor grows by 0.1 per degree of distance from INIT_TEMP, so 30 gives
    ''' 1.7 and 15 gives 1.8; inside the band it is 1.
    ''' </summary>
    Private Function GetTempCoef() As Double
        '
        If g_Temp < 18.0# Or 28.0# < g_Temp Then
            GetTempCoef = (1.0 + 0.1 * Math.Abs(g_Temp - INIT_TEMP))
        Else
            GetTempCoef = 1.0#
        End If
    End Function

    'Get min max
    Private Function GetMaxMinValue(ByVal dAccur As Double, ByVal bZ As Boolean) As Boolean

        '
        '
        If bZ Then
            ' The Z bounds are relative because the accuracy is a percentage, while the phase
            ' bounds are absolute offsets. For example, Z 100 with 0.5 gives 99.5 and 100.5, and
            ' phase 45 with 0.3 gives 44.7 and 45.3; the function returns True in every case.
            g_Zmin = g_Z * (1.0# - dAccur / 100.0#)
            g_Zmax = g_Z * (1.0# + dAccur / 100.0#)
        Else
            g_PHmin = g_PH - dAccur
            g_PHmax = g_PH + dAccur
        End If

        '
        Return True

    End Function

    ''' <summary>
    ''' Fills all four entries of val from the phase bounds alone; |sin| / cos is |tan| carrying the
    ''' sign of cos. The bound with the smaller magnitude supplies entries 0 and 1 and the other
    ''' bound entries 2 and 3, so phases 88 and 89 give about 28.64 and 57.29. dTan holds an angle
    ''' in radians, not a tangent.
    ''' </summary>
    Private Sub CalcMaxMin_Q(ByRef val As Double())

        Dim dTan As Double

        'posi-nega
        If Math.Abs(g_PHmax) >= Math.Abs(g_PHmin) Then
            'PH min
            dTan = g_PHmin * (Math.PI / 180.0#)
            val(0) = Math.Abs(Math.Sin(dTan)) / Math.Cos(dTan)
            val(1) = val(0)
            'PH Max
            dTan = g_PHmax * (Math.PI / 180.0#)
            val(2) = Math.Abs(Math.Sin(dTan)) / Math.Cos(dTan)
            val(3) = val(2)
        Else
            'PH max
            dTan = g_PHmax * (Math.PI / 180.0#)
            val(0) = Math.Abs(Math.Sin(dTan)) / Math.Cos(dTan)
            val(1) = val(0)
            'PH min
            dTan = g_PHmin * (Math.PI / 180.0#)
            val(2) = Math.Abs(Math.Sin(dTan)) / Math.Cos(dTan)
            val(3) = val(2)
        End If

        '0→90
        If g_PHmin < 0.0 And g_PHmax >= 0.0 Or _
            g_PHmin >= 0.0 And g_PHmax < 0.0 Then
            ' If the phase range crosses 0 the lower value becomes 0. VB's And binds tighter than
            ' Or, so each line of the condition is one complete sign-change test.
            val(0) = 0.0
            val(1) = val(0)
        End If

        '90→180
        If g_PHmin < 180.0 And g_PHmax > 180.0 Or _
           g_PHmin < -180.0 And g_PHmax > -180.0 Then
            ' If the phase range crosses +180 or -180 the upper value becomes 0.
            val(2) = 0.0
            val(3) = val(2)
        End If

    End Sub

    ''' <summary>
    ''' Leaves the corner-based D bounds as they are unless the phase range crosses 0, which sets
    ''' valmax to +Infinity, or crosses +180 or -180, which sets valmin to -Infinity; Btn_Calc_Click
    ''' prints these as the Infinity text.
    ''' </summary>
    Private Sub CalcMaxMin_D(ByVal phmin As Double, ByVal phmax As Double, _
                             ByRef valmin As Double, ByRef valmax As Double)

        'Trancate 0
        If phmin < 0 And phmax > 0 Then valmax = Double.PositiveInfinity
        'Trancate 180
        If phmin < 180.0 And phmax > 180.0 Or _
           phmin < -180.0 And phmax > -180.0 Then valmin = Double.NegativeInfinity
    End Sub

    ''' <summary>
    ''' Writes the accuracy into the debug boxes as an expression of its factors, calling the same
    ''' coefficient functions that GetMeasAccuracy multiplies and grouping them the same way per
    ''' model. Any change to the factors in GetMeasAccuracy needs the same change here for the text
    ''' to stay consistent. The phase line of the last branch omits the temperature-adjust term,
    ''' because GetTempAdjCoef(False) is 0.
    ''' </summary>
    Private Sub ShowFormula(ByVal accur_z As Double, ByVal accur_ph As Double)
        '
        Select Case g_Model
            Case 1   '3533

                Tbx_DebugMain.Text = "Z : " & ValueToString(accur_z, "F5") & " % = " & _
                                       ValueToString(GetBasicAccuracy(True), "F5") & " * " & _
                                       ValueToString(GetLevelCoef(), "0.#####") & " * " & _
                                       ValueToString(GetSpeedCoef(), "0.#####") & " * " & _
                                       ValueToString(GetCableCoef(), "0.#####") & " * " & _
                                       ValueToString(GetTempCoef(), "0.#####")

                '
                'Sub
                '
                If g_Para <> 5 Then
                    Tbx_DebugSub.Text = "PH : " & ValueToString(accur_ph, "F5") & GetUnitStr(False, 0) & " = " & _
                                        ValueToString(GetBasicAccuracy(False), "F5") & " * " & _
                                        ValueToString(GetLevelCoef(), "0.#####") & " * " & _
                                        ValueToString(GetSpeedCoef(), "0.#####") & " * " & _
                                        ValueToString(GetCableCoef(), "0.#####") & " * " & _
                                        ValueToString(GetTempCoef(), "0.#####")
                Else
                    Tbx_DebugSub.Text = ""
                End If

            Case 4   '3536

                Tbx_DebugMain.Text = "Z : " & ValueToString(accur_z, "F5") & " % = " & _
                                       ValueToString(GetBasicAccuracy(True), "F5") & " * " & _
                                       ValueToString(GetLevelCoef(), "0.#####") & " * " & _
                                       ValueToString(GetSpeedCoef(), "0.#####") & " * " & _
                                       ValueToString(GetCableCoef(), "0.#####") & " * " & _
                                       ValueToString(GetDCBiasCoef(), "0.#####") & " * " & _
                                       ValueToString(GetTempCoef(), "0.#####")

                '
                'Sub
                '
                If g_Para <> 5 Then
                    Tbx_DebugSub.Text = "PH : " & ValueToString(accur_ph, "F5") & GetUnitStr(False, 0) & " = " & _
                                        ValueToString(GetBasicAccuracy(False), "F5") & " * " & _
                                        ValueToString(GetLevelCoef(), "0.#####") & " * " & _
                                        ValueToString(GetSpeedCoef(), "0.#####") & " * " & _
                                        ValueToString(GetCableCoef(), "0.#####") & " * " & _
                                        ValueToString(GetDCBiasCoef(), "0.#####") & " * " & _
                                        ValueToString(GetTempCoef(), "0.#####")
                Else
                    Tbx_DebugSub.Text = ""
                End If

            Case Else
                'Project
                Tbx_DebugMain.Text = "Z : " & ValueToString(accur_z, "F5") & " % = " & _
                                       "(" & ValueToString(GetBasicAccuracy(True), "F5") & "+" & _
                                           "(" & ValueToString(GetTempAdjCoef(True), "F5") & ")) * " & _
                                       ValueToString(GetLevelCoef(), "0.#####") & " * " & _
                                       ValueToString(GetSpeedCoef(), "0.#####") & " * " & _
                                       ValueToString(GetCableCoef(), "0.#####") & " * " & _
                                       ValueToString(GetDCBiasCoef(), "0.#####") & " * " & _
                                       ValueToString(GetTempCoef(), "0.#####")
                'Sub
                '
                If g_Para <> 5 Then
                    Tbx_DebugSub.Text = "PH : " & ValueToString(accur_ph, "F5") & GetUnitStr(False, 0) & " = " & _
                                        ValueToString(GetBasicAccuracy(False), "F5") & " * " & _
                                        ValueToString(GetLevelCoef(), "0.#####") & " * " & _
                                        ValueToString(GetSpeedCoef(), "0.#####") & " * " & _
                                        ValueToString(GetCableCoef(), "0.#####") & " * " & _
                                        ValueToString(GetDCBiasCoef(), "0.#####") & " * " & _
                                        ValueToString(GetTempCoef(), "0.#####")
                Else
                    Tbx_DebugSub.Text = ""
                End If

        End Select


    End Sub

    ''' <summary>
    ''' A linear scan for the smallest and largest element; the array must hold at least one
    ''' element, because val(0) seeds both results.
    ''' </summary>
    Private Sub GetMaxMinVal(ByVal val As Double(), ByRef min As Double, ByRef max As Double)

        '
        max = val(0)
        min = val(0)
        '
        For ii As Integer = 1 To val.Length - 1
            If max < val(ii) Then
                max = val(ii)
            End If
            '
            If min > val(ii) Then
                min = val(ii)
            End If
        Next
    End Sub

    ''' <summary>
    ''' The Japanese unit strings are used only when aplilang is ja-JP; en-US and any other value
    ''' get the English ones. index is a parameter index from 0 to 5, and callers pass 0 to get the
    ''' phase unit.
    ''' </summary>
    Private Function GetUnitStr(ByVal bMain As Boolean, ByVal index As Integer) As String

        '
        Select Case aplilang
            Case "ja-JP"
                If bMain = True Then
                    GetUnitStr = MainUnitStr_JP(index)
                Else
                    GetUnitStr = SubUnitStr_JP(index)
                End If
            Case "en-US"
                If bMain = True Then
                    GetUnitStr = MainUnitStr_US(index)
                Else
                    GetUnitStr = SubUnitStr_US(index)
                End If
            Case Else
                If bMain = True Then
                    GetUnitStr = MainUnitStr_US(index)
                Else
                    GetUnitStr = SubUnitStr_US(index)
                End If
        End Select

    End Function

    ''' <summary>
    ''' Suggests a range from the entered value: ConvToZPH2 turns the main value, parameter and
    ''' frequency into Z, and CalcRangeIndex picks the range for |Z|. The frequency is passed as
    ''' typed, and this button is disabled for model 6, whose frequency is in MHz.
    ''' </summary>
    Private Sub Btn_Range_Auto_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Range_Auto.Click

        Dim dMainZ As Double = 0.0#
        Dim dMainPH As Double = 0.0#
        Dim bRes As Boolean

        ' Both boxes must look numeric before they are parsed; otherwise the click does nothing.
        If (IsNumeric(Tbx_ParaMain.Text) = True) AndAlso (IsNumeric(Tbx_Freq.Text) = True) Then
            If ConvToZPH2(dMainZ, dMainPH, StringToDouble(Tbx_ParaMain.Text, bRes), Cbx_Para.SelectedIndex, StringToDouble(Tbx_Freq.Text, bRes)) = True Then
                Cbx_Range.SelectedIndex = CalcRangeIndex(Math.Abs(dMainZ))
            End If
        End If

    End Sub

    'calc range
    Private Function CalcRangeIndex(ByVal z As Double) As Integer

        ' Returns the first index whose boundary exceeds z; for example, model 0 with z = 500
        ' stops at 1000, index 4. When z is at or above the last boundary, the loop ends with ii
        ' equal to the array length, and the clamp returns the last index, 11 for model 0.
        Dim ii As Integer

        ' get base z
        Select Case Cbx_Model.SelectedIndex
            Case 0
                For ii = 0 To RangeVal_IM3570.Length - 1
                    If z < RangeVal_IM3570(ii) Then
                        Exit For
                    End If
                Next
                If ii > RangeVal_IM3570.Length - 1 Then
                    ii = RangeVal_IM3570.Length - 1
                End If
                CalcRangeIndex = ii
            Case Else
                For ii = 0 To RangeVal_IM3523S.Length - 1
                    If z < RangeVal_IM3523S(ii) Then
                        Exit For
                    End If
                Next
                If ii > RangeVal_IM3523S.Length - 1 Then
                    ii = RangeVal_IM3523S.Length - 1
                End If
                CalcRangeIndex = ii
        End Select

    End Function

    Private Sub Btn_Accur_Exit_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Btn_Accur_Exit.Click
        Me.Close()
    End Sub

#Region "Check Setting"

    ''' <summary>
    ''' Sets upper frequency limits in Hz for model 4 by cable option and range index; any other
    ''' model, and any range not listed under a cable, passes. Bias index 1 tightens range 0, and
    ''' also range 1 under C_0. For example, C_0 with range 8 at 200 kHz exceeds the 100 kHz limit
    ''' and returns False.
    ''' </summary>
    Private Function CheckSettingRange(ByVal Model As Integer, _
                                       ByVal Cable As Integer, ByVal Range As Integer, _
                                       ByVal DcBias As Integer, ByVal Freq As Double) As Boolean

        CheckSettingRange = True
        Dim fErrFreq As Boolean = False

        'Message for over freq
        If Model = 4 Then 'IM3536
            Select Case Cable
                Case ACCUR__CABLE.C_0
                    Select Case Range
                        Case 0
                            If DcBias = 1 Then
                                If Freq > 100000 Then
                                    fErrFreq = True
                                End If
                            Else
                                If Freq > 1000000 Then
                                    fErrFreq = True
                                End If
                            End If
                        Case 1
                            If DcBias = 1 Then
                                If Freq > 1000000 Then
                                    fErrFreq = True
                                End If
                            End If
                        Case 6
                            If Freq > 5000000 Then
                                fErrFreq = True
                            End If
                        Case 7
                            If Freq > 1000000 Then
                                fErrFreq = True
                            End If
                        Case 8
                            If Freq > 100000 Then
                                fErrFreq = True
                            End If
                        Case 9
                            If Freq > 10000 Then
                                fErrFreq = True
                            End If
                        Case Else

                    End Select

                Case ACCUR__CABLE.C_1
                    Select Case Range
                        Case 0
                            If DcBias = 1 Then
                                If Freq > 100000 Then
                                    fErrFreq = True
                                End If
                            Else
                                If Freq > 1000000 Then
                                    fErrFreq = True
                                End If
                            End If
                        Case 1
                            If Freq > 1000000 Then
                                fErrFreq = True
                            End If
                        Case 6
                            If Freq > 5000000 Then
                                fErrFreq = True
                            End If
                        Case 7
                            If Freq > 1000000 Then
                                fErrFreq = True
                            End If
                        Case 8
                            If Freq > 100000 Then
                                fErrFreq = True
                            End If
                        Case 9
                            If Freq > 10000 Then
                                fErrFreq = True
                            End If
                        Case Else

                    End Select

                ' C_2 and C_4 also limit ranges 2 to 5, which C_0 and C_1 leave unrestricted; C_2
                ' allows up to 2 MHz for ranges 2 to 6.
                Case ACCUR__CABLE.C_2
                    Select Case Range
                        Case 0
                            If DcBias = 1 Then
                                If Freq > 100000 Then
                                    fErrFreq = True
                                End If
                            Else
                                If Freq > 1000000 Then
                                    fErrFreq = True
                                End If
                            End If
                        Case 1
                            If Freq > 1000000 Then
                                fErrFreq = True
                            End If
                        Case 2
                            If Freq > 2000000 Then
                                fErrFreq = True
                            End If
                        Case 3
                            If Freq > 2000000 Then
                                fErrFreq = True
                            End If
                        Case 4
                            If Freq > 2000000 Then
                                fErrFreq = True
                            End If
                        Case 5
                            If Freq > 2000000 Then
                                fErrFreq = True
                            End If
                        Case 6
                            If Freq > 2000000 Then
                                fErrFreq = True
                            End If
                        Case 7
                            If Freq > 1000000 Then
                                fErrFreq = True
                            End If
                        Case 8
                            If Freq > 100000 Then
                                fErrFreq = True
                            End If
                        Case 9
                            If Freq > 10000 Then
                                fErrFreq = True
                            End If
                        Case Else

                    End Select

                ' C_4 allows 1 MHz for ranges 1 to 6, 100 kHz for ranges 0 and 7, and 10 kHz for
                ' ranges 8 and 9.
                Case ACCUR__CABLE.C_4
                    Select Case Range
                        Case 0
                            If Freq > 100000 Then
                                fErrFreq = True
                            End If
                        Case 1
                            If Freq > 1000000 Then
                                fErrFreq = True
                            End If
                        Case 2
                            If Freq > 1000000 Then
                                fErrFreq = True
                            End If
                        Case 3
                            If Freq > 1000000 Then
                                fErrFreq = True
                            End If
                        Case 4
                            If Freq > 1000000 Then
                                fErrFreq = True
                            End If
                        Case 5
                            If Freq > 1000000 Then
                                fErrFreq = True
                            End If
                        Case 6
                            If Freq > 1000000 Then
                                fErrFreq = True
                            End If
                        Case 7
                            If Freq > 100000 Then
                                fErrFreq = True
                            End If
                        Case 8
                            If Freq > 10000 Then
                                fErrFreq = True
                            End If
                        Case 9
                            If Freq > 10000 Then
                                fErrFreq = True
                            End If
                        Case Else

                    End Select
            End Select

        End If

        ' Only a frequency error changes the result; otherwise the True set at the start is
        ' returned.
        If fErrFreq = True Then
            Return False
        End If

    End Function


#End Region

End Class
