' STAND-IN for Marshal.ReleaseComObject as OutputData calls it. Under Mono it throws ArgumentException
' ("Value must be a Com object") for a managed object, and the objects OutputData releases are those
' of the Excel stand-in (stubs/Excel.vb), which CreateObject makes as managed classes. This module in
' the program's root namespace is found before OutputData's Imports System.Runtime.InteropServices:
' a real COM object goes on to the framework; any other object counts as released.
Module Marshal

    Public Function ReleaseComObject(ByVal o As Object) As Integer
        If Runtime.InteropServices.Marshal.IsComObject(o) Then Return Runtime.InteropServices.Marshal.ReleaseComObject(o)
        Return 0
    End Function

End Module
