' STAND-IN for WMI (System.Management), whose ManagementClass throws NotImplementedException under
' Mono. Only the members Functions.vb calls, answering Win32_PNPEntity with this machine's real
' serial devices read from /sys/class/tty: each port gets the ClassGuid of the Ports class, a
' DeviceID (USB\VID_vvvv&PID_pppp\... where the device hangs on USB) and a Caption "name (COMn)",
' numbered in the order of the device names.
Imports System.IO

Namespace Global.System.Management

    Public Class ManagementClass
        Private ReadOnly ClassName As String

        Public Sub New(ByVal path As String)
            ClassName = path
        End Sub

        Public Function GetInstances() As ManagementObjectCollection
            Dim items As New List(Of ManagementObject)
            ' Any class name other than Win32_PNPEntity, or a machine without /sys/class/tty,
            ' gives an empty collection here, whereas WMI returns the instances of whatever class
            ' is asked for.
            If String.Equals(ClassName, "Win32_PNPEntity", StringComparison.OrdinalIgnoreCase) AndAlso Directory.Exists("/sys/class/tty") Then
                Dim ports = From d In Directory.GetDirectories("/sys/class/tty")
                            Where IsSerialDevice(d) Order By Path.GetFileName(d)
                For Each port As String In ports
                    items.Add(PortEntity(port, items.Count + 1))
                Next
            End If
            Return New ManagementObjectCollection(items)
        End Function

        ''' <summary>A UART that is present (type not 0), or a USB/ACM serial device.</summary>
        Private Shared Function IsSerialDevice(ByVal dir As String) As Boolean
            Dim name As String = Path.GetFileName(dir)
            If Not Directory.Exists(Path.Combine(dir, "device")) Then Return False
            If name.StartsWith("ttyUSB") OrElse name.StartsWith("ttyACM") Then Return True
            Dim typeFile As String = Path.Combine(dir, "type")
            Return name.StartsWith("ttyS") AndAlso File.Exists(typeFile) AndAlso File.ReadAllText(typeFile).Trim() <> "0"
        End Function

        Private Shared Function PortEntity(ByVal dir As String, ByVal number As Integer) As ManagementObject
            Dim name As String = Path.GetFileName(dir)
            Dim deviceId As String = "ACPI\PNP0501\" & name.ToUpperInvariant()
            Dim caption As String = "Communications Port"
            ' Walk up from the tty's device to the USB device that carries idVendor/idProduct.
            Dim node As String = RealPath(Path.Combine(dir, "device"))
            Do While Not String.IsNullOrEmpty(node) AndAlso node.StartsWith("/sys/devices")
                If File.Exists(Path.Combine(node, "idVendor")) Then
                    Dim vendor As String = File.ReadAllText(Path.Combine(node, "idVendor")).Trim().ToUpperInvariant()
                    Dim product As String = File.ReadAllText(Path.Combine(node, "idProduct")).Trim().ToUpperInvariant()
                    deviceId = "USB\VID_" & vendor & "&PID_" & product & "\" & name.ToUpperInvariant()
                    Dim productFile As String = Path.Combine(node, "product")
                    Dim maker As String = Path.Combine(node, "manufacturer")
                    caption = If(File.Exists(maker), File.ReadAllText(maker).Trim() & " ", "") &
                              If(File.Exists(productFile), File.ReadAllText(productFile).Trim(), "USB Serial Device")
                    Exit Do
                End If
                node = Path.GetDirectoryName(node)
            Loop
            Dim props As New Dictionary(Of String, Object) From {
                {"ClassGuid", "{4D36E978-E325-11CE-BFC1-08002BE10318}"},
                {"DeviceID", deviceId},
                {"Caption", caption & " (COM" & number & ")"}}
            Return New ManagementObject(props)
        End Function

        Private Shared Function RealPath(ByVal linkPath As String) As String
            Dim p As IntPtr = LibcRealPath(linkPath, IntPtr.Zero)
            If p = IntPtr.Zero Then Return Nothing
            Dim result As String = Runtime.InteropServices.Marshal.PtrToStringAnsi(p)
            LibcFree(p)
            Return result
        End Function

        <Runtime.InteropServices.DllImport("libc", EntryPoint:="realpath")>
        Private Shared Function LibcRealPath(ByVal path As String, ByVal resolved As IntPtr) As IntPtr
        End Function

        <Runtime.InteropServices.DllImport("libc", EntryPoint:="free")>
        Private Shared Sub LibcFree(ByVal p As IntPtr)
        End Sub
    End Class

    Public Class ManagementObject
        Private ReadOnly Properties As Dictionary(Of String, Object)

        Friend Sub New(ByVal props As Dictionary(Of String, Object))
            Properties = props
        End Sub

        Public Function GetPropertyValue(ByVal propertyName As String) As Object
            ' A property name that is not in the dictionary throws KeyNotFoundException here,
            ' whereas System.Management throws a ManagementException for an unknown property.
            Return Properties(propertyName)
        End Function
    End Class

    Public Class ManagementObjectCollection
        Private ReadOnly Items As List(Of ManagementObject)

        Friend Sub New(ByVal list As List(Of ManagementObject))
            Items = list
        End Sub

        Public Function GetEnumerator() As ManagementObjectEnumerator
            Return New ManagementObjectEnumerator(Items)
        End Function

        Public Class ManagementObjectEnumerator
            Implements IDisposable
            Private ReadOnly Items As List(Of ManagementObject)
            Private Index As Integer = -1

            Friend Sub New(ByVal list As List(Of ManagementObject))
                Items = list
            End Sub

            Public ReadOnly Property Current As ManagementObject
                Get
                    Return Items(Index)
                End Get
            End Property

            Public Function MoveNext() As Boolean
                Index += 1
                Return Index < Items.Count
            End Function

            Public Sub Dispose() Implements IDisposable.Dispose
            End Sub
        End Class
    End Class

End Namespace
