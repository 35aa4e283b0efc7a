Imports System.Collections.Generic
Imports System.IO
Imports System.Management
Imports System.Text.RegularExpressions
Imports System.Windows.Forms.DataVisualization.Charting

''' <summary>
''' Holds only Shared helpers; the private constructor stops instances. GraphColorNoRGBColorList has
''' 26 entries, so valid colour numbers are 0 to 25.
''' </summary>
Public Class Functions
    ''' <summary>
    ''' List of GraphColorNo to RGB Color
    ''' </summary>
    ''' <remarks></remarks>
    Private Shared GraphColorNoRGBColorList As New List(Of Color) From _
           {Color.FromArgb(&H0, &H0, &H0), Color.FromArgb(&H84, &H0, &H0), Color.FromArgb(&H0, &H82, &H0), Color.FromArgb(&H0, &H0, &HFF), _
            Color.FromArgb(&HCE, &H65, &H52), Color.FromArgb(&H84, &H0, &H84), Color.FromArgb(&H84, &H82, &H0), Color.FromArgb(&HFE, &H28, &H0), _
            Color.FromArgb(&H0, &HFF, &H0), Color.FromArgb(&H0, &HFF, &HFF), Color.FromArgb(&HFF, &H7D, &H21), Color.FromArgb(&HFA, &H0, &HFF), _
            Color.FromArgb(&HFF, &HF7, &H0), Color.FromArgb(&HFF, &H7D, &H7B), Color.FromArgb(&H31, &HA2, &H6B), Color.FromArgb(&H7B, &H7D, &HFF), _
            Color.FromArgb(&HFF, &H9A, &H7B), Color.FromArgb(&H84, &H41, &H84), Color.FromArgb(&HFF, &HFF, &H7B), Color.FromArgb(&HFF, &HAA, &HA5), _
            Color.FromArgb(&HA5, &HFF, &HA5), Color.FromArgb(&HA5, &HAA, &HFF), Color.FromArgb(&HFF, &HCB, &HA5), Color.FromArgb(&H84, &H65, &H84), _
            Color.FromArgb(&HFF, &HFF, &HA5), Color.FromArgb(&HFF, &HFF, &HFF)}

    ''' <summary>
    ''' Private Constructor
    ''' </summary>
    ''' <remarks>
    ''' This class is used as Module.
    ''' </remarks>
    Private Sub New()
    End Sub

    ''' <summary>
    ''' Enumerate the Serial Ports which are currently connected 
    ''' </summary>
    ''' <param name="SerialPortsDictionary">Found Device List</param>
    ''' <returns>Found Device Count</returns>
    ''' <remarks></remarks>
    Public Shared Function EnumSerialPorts(ByRef SerialPortsDictionary As Dictionary(Of String, String)) As Integer
        ' The caller's dictionary is emptied before the query, so old entries never survive a
        ' call. It must not be Nothing.
        SerialPortsDictionary.Clear()

        Dim regexVID As New Regex("108F")
        Dim regexCOMPort As New Regex("COM\d+", RegexOptions.Singleline Or RegexOptions.IgnoreCase)

        Dim MS_Management_ManagementClass As New ManagementClass("Win32_PNPEntity")
        Dim enumMS_Management_ManagementObject As ManagementObjectCollection.ManagementObjectEnumerator = Nothing

        Try
            'Get the enumerator
            enumMS_Management_ManagementObject = MS_Management_ManagementClass.GetInstances.GetEnumerator()

            Do While enumMS_Management_ManagementObject.MoveNext()
                'Get Object
                Dim MS_Management_ManagementObject = DirectCast(enumMS_Management_ManagementObject.Current, ManagementObject)
                ' Keeps only devices whose ClassGuid equals this GUID (compared without case) and
                ' whose DeviceID does not contain "108F". EnumUSBDevices applies the opposite
                ' DeviceID test, so the two lists never share a device.
                If ((String.Compare(DirectCast(MS_Management_ManagementObject.GetPropertyValue("ClassGuid"), String), "{4D36E978-E325-11CE-BFC1-08002BE10318}", True) <> 0) Or regexVID.IsMatch(DirectCast(MS_Management_ManagementObject.GetPropertyValue("DeviceID"), String))) Then
                    Continue Do
                End If

                ' The key is the first "COMn" found in the caption, e.g. "COM3" from a caption
                ' ending "(COM3)". A device without one is skipped. If two devices report the same
                ' port, only the first is kept.
                Dim Match As Match = regexCOMPort.Match(DirectCast(MS_Management_ManagementObject.GetPropertyValue("Caption"), String))
                If (Match.Success AndAlso Not SerialPortsDictionary.ContainsKey(Match.Value)) Then
                    SerialPortsDictionary.Add(Match.Value, DirectCast(MS_Management_ManagementObject.GetPropertyValue("DeviceID"), String))
                End If
            Loop
        Finally
            ' The enumerator holds WMI resources, so it is released even when the loop throws.
            If (enumMS_Management_ManagementObject IsNot Nothing) Then
                enumMS_Management_ManagementObject.Dispose()
            End If
        End Try

        Return (SerialPortsDictionary.Count)
    End Function

    ''' <summary>
    ''' Enumerate the USB Devices which are currently connected with LCR Meter
    ''' </summary>
    ''' <param name="USBDevicesDictionary"></param>
    ''' <returns>Found Device Count</returns>
    ''' <remarks></remarks>
    Public Shared Function EnumUSBDevices(ByRef USBDevicesDictionary As Dictionary(Of String, String)) As Integer
        USBDevicesDictionary.Clear()

        Dim MS_Management_ManagementClass As New ManagementClass("Win32_PNPEntity")
        Dim regexVID As New Regex("108F")
        Dim enumMS_Management_ManagementObject As ManagementObjectCollection.ManagementObjectEnumerator = Nothing

        Try
            'Get the enumerator
            enumMS_Management_ManagementObject = MS_Management_ManagementClass.GetInstances.GetEnumerator()

            Do While enumMS_Management_ManagementObject.MoveNext()
                'Get Object
                Dim MS_Management_ManagementObject = DirectCast(enumMS_Management_ManagementObject.Current, ManagementObject)
                ' Same ClassGuid test as EnumSerialPorts, but here "108F" must be present in the
                ' DeviceID.
                If ((String.Compare(DirectCast(MS_Management_ManagementObject.GetPropertyValue("ClassGuid"), String), "{4D36E978-E325-11CE-BFC1-08002BE10318}", True) <> 0) Or Not regexVID.IsMatch(DirectCast(MS_Management_ManagementObject.GetPropertyValue("DeviceID"), String))) Then
                    Continue Do
                End If
                ' Keyed by DeviceID, with the caption as the value. A repeated DeviceID would make
                ' Add throw.
                USBDevicesDictionary.Add(DirectCast(MS_Management_ManagementObject.GetPropertyValue("DeviceID"), String), DirectCast(MS_Management_ManagementObject.GetPropertyValue("Caption"), String))
            Loop
        Finally
            If (enumMS_Management_ManagementObject IsNot Nothing) Then
                enumMS_Management_ManagementObject.Dispose()
            End If
        End Try

        Return (USBDevicesDictionary.Count)
    End Function

    ''' <summary>
    ''' Whether the Value is inside the Range or not
    ''' </summary>
    ''' <param name="Value">Value</param>
    ''' <param name="Minimum">Minimum</param>
    ''' <param name="Maximum">Maximum</param>
    ''' <returns>If the Value is inside the Range, return true; otherwise, return false.</returns>
    ''' <remarks></remarks>
    Public Shared Function IsInsideRange(ByVal Value As Double, ByVal Minimum As Double, ByVal Maximum As Double) As Boolean
        ' A value within 1e-16 outside a limit still counts as inside. For magnitudes around 1 and
        ' above, this margin is smaller than the spacing between Double values. There the test
        ' acts as Minimum <= Value <= Maximum. If Minimum is greater than Maximum, no value is
        ' inside.
        Return (If(((Value + 1.0E-16 < Minimum) Or (Value - 1.0E-16 > Maximum)), False, True))
    End Function

    ''' <summary>
    ''' Whether the Value is inside the Range or not
    ''' </summary>
    ''' <param name="Value">Value</param>
    ''' <param name="Minimum">Minimum</param>
    ''' <param name="Maximum">Maximum</param>
    ''' <returns>If the Value is inside the Range, return true; otherwise, return false.</returns>
    ''' <remarks></remarks>
    Public Shared Function IsInsideRange(ByVal Value As Single, ByVal Minimum As Single, ByVal Maximum As Single) As Boolean
        ' The Single margin 1e-16F only changes the result for values very close to zero.
        Return (If(((Value + 1.0E-16F < Minimum) Or (Value - 1.0E-16F > Maximum)), False, True))
    End Function

    ''' <summary>
    ''' Get Executing Application Path
    ''' </summary>
    ''' <returns>Application Path</returns>
    ''' <remarks></remarks>
    Public Shared Function GetAppPath() As String
        ' Directory of this assembly's file, independent of the current working directory.
        Return (Path.GetDirectoryName(System.Reflection.Assembly.GetExecutingAssembly.Location))
    End Function

    ''' <summary>
    ''' Search Nearly DataPoint from DataPointList
    ''' </summary>
    ''' <param name="DataPointList">Data Point List</param>
    ''' <param name="XPosition">Xmouse Position</param>
    ''' <returns>Nearly Data Point</returns>
    ''' <remarks></remarks>
    Public Shared Function SearchNearlyDataPoint(ByRef DataPointList As DataPointCollection, ByVal XPosition As Double) As DataPoint
        Dim MinimumDiff As Double = Double.MaxValue
        Dim Diff As Double
        Dim NearlyDataPoint As DataPoint = Nothing

        ' Linear scan over every point. The strict < keeps the first of equally near points, and
        ' an empty collection returns Nothing. Example: X 2.4 over points at 1, 2 and 3 returns
        ' the point at 2 (distance 0.4).
        For Each DataPoint As DataPoint In DataPointList
            Diff = Math.Abs(XPosition - DataPoint.XValue)
            If (Diff < MinimumDiff) Then
                NearlyDataPoint = DataPoint
                MinimumDiff = Diff
            End If
        Next

        Return (NearlyDataPoint)
    End Function

    ''' <summary>
    ''' Get Color from GraphColorNo
    ''' </summary>
    ''' <param name="GraphColorNo">GraphColorNo</param>
    ''' <returns>Color</returns>
    ''' <remarks></remarks>
    Public Shared Function GraphColorToColor(ByVal GraphColorNo As Integer) As Color
        Dim TargetColor As Color
        ' Any number outside 0..25 falls back to entry 0 rather than throwing.
        If ((GraphColorNo >= 0) And (GraphColorNo < GraphColorNoRGBColorList.Count)) Then
            TargetColor = GraphColorNoRGBColorList.Item(GraphColorNo)
        Else
            TargetColor = GraphColorNoRGBColorList.Item(0)
        End If

        Return (TargetColor)
    End Function

    ''' <summary>
    ''' Delete File
    ''' </summary>
    ''' <param name="FileName">File Name</param>
    ''' <returns>'True' is Success, 'False' is Failure</returns>
    ''' <remarks></remarks>
    Public Shared Function DeleteFile(FileName As String) As Boolean
        Dim TargetFile As New FileInfo(FileName)
        Dim bSuccess As Boolean = True

        Try
            ' A file that does not exist counts as success.
            If (TargetFile.Exists) Then
                ' FileInfo.Delete refuses a read-only file, so the attribute is cleared first.
                If ((TargetFile.Attributes And FileAttributes.ReadOnly) = FileAttributes.ReadOnly) Then
                    TargetFile.Attributes = FileAttributes.Normal
                End If
                TargetFile.Delete()
            End If
        Catch ex As Exception
            ' Only errors from the attribute change or the delete become False. An invalid
            ' FileName throws from the FileInfo constructor, which is outside the Try.
            bSuccess = False
        End Try

        Return (bSuccess)
    End Function
End Class
