' Reads and writes typed settings in an INI-style file through the private-profile functions,
' always against the file name held by the instance, so the constructor or SetParameter must set
' it before any Get or Set call. Values are stored as text: Booleans as 1 or 0, Single and Double
' through Convert.ToString, and dates in the fixed yyyy-MM-dd HH:mm:ss pattern. Each typed reader
' passes the caller's default down as text and also returns that default when the stored text does
' not parse.
Imports System.Runtime.InteropServices
Imports System.Text
Imports System.Globalization

Public Class InitialFile
    Private FileName As String = ""

    Public Sub New()
        FileName = ""
    End Sub

    Public Sub New(FileName As String)
        Me.FileName = FileName
    End Sub

    Public Sub SetParameter(FileName As String)
        Me.FileName = FileName
    End Sub

    Public Function GetBool(SectionName As String, KeyName As String, DefaultValue As Boolean) As Boolean
        ' CInt(True) is -1, so multiplying by -1 passes 1 for True and 0 for False; any non-zero
        ' stored integer then reads back as True.
        Return (GetPrivateProfileInt(SectionName, KeyName, CInt(DefaultValue) * -1, FileName) <> 0)
    End Function

    Public Function GetInteger(SectionName As String, KeyName As String, DefaultValue As Integer) As Integer
        Return (GetPrivateProfileInt(SectionName, KeyName, DefaultValue, FileName))
    End Function

    Public Function GetString(SectionName As String, KeyName As String, DefaultValue As String) As String
        Dim Buffer As New StringBuilder
        ' The builder's capacity is also passed as the buffer size, so the call cannot write past
        ' it.
        Buffer.Capacity = ProfileStringMaxBufferSize
        GetPrivateProfileString(SectionName, KeyName, DefaultValue, Buffer, Buffer.Capacity, FileName)
        Return (Buffer.ToString())
    End Function

    Public Function GetSingle(SectionName As String, KeyName As String, DefaultValue As Single) As Single
        Dim Buffer As New StringBuilder
        Buffer.Capacity = ProfileStringMaxBufferSize
        GetPrivateProfileString(SectionName, KeyName, Convert.ToString(DefaultValue), Buffer, Buffer.Capacity, FileName)
        Dim ValueSingle As Single
        ' Single.TryParse uses the current culture, the same culture Convert.ToString used for the
        ' default and SetSingle uses when writing, so a value round-trips under one culture.
        If (Single.TryParse(Buffer.ToString(), ValueSingle)) Then
            Return (ValueSingle)
        Else
            Return (DefaultValue)
        End If
    End Function

    Public Function GetDouble(SectionName As String, KeyName As String, DefaultValue As Double) As Double
        Dim Buffer As New StringBuilder
        Buffer.Capacity = ProfileStringMaxBufferSize
        GetPrivateProfileString(SectionName, KeyName, Convert.ToString(DefaultValue), Buffer, Buffer.Capacity, FileName)
        Dim ValueDouble As Double
        If (Double.TryParse(Buffer.ToString(), ValueDouble)) Then
            Return (ValueDouble)
        Else
            Return (DefaultValue)
        End If
    End Function

    Public Function GetDateTime(SectionName As String, KeyName As String, DefaultValue As DateTime) As DateTime
        Dim Buffer As New StringBuilder
        Buffer.Capacity = ProfileStringMaxBufferSize
        ' When the key is missing, the default comes back in Convert.ToString's general format
        ' rather than the exact pattern; the parse then fails and the caller's DefaultValue is
        ' returned, which is the same outcome.
        GetPrivateProfileString(SectionName, KeyName, Convert.ToString(DefaultValue), Buffer, Buffer.Capacity, FileName)
        Dim CultureInfo As New CultureInfo("en")
        ' The ':' placeholders in DefaultDateTimeFormat take the TimeSeparator set on this
        ' culture.
        CultureInfo.DateTimeFormat.DateSeparator = DefaultDateSeparator
        CultureInfo.DateTimeFormat.TimeSeparator = DefaultTimeSeparator
        Dim ValueDateTime As DateTime
        If (DateTime.TryParseExact(Buffer.ToString(), DefaultDateTimeFormat, CultureInfo, DateTimeStyles.AllowInnerWhite, ValueDateTime)) Then
            Return (ValueDateTime)
        Else
            Return (DefaultValue)
        End If
    End Function

    Public Function GetSection(SectionName As String) As List(Of KeyValuePair(Of String, String))
        Dim ValueString As String = "".PadRight(ProfileSectionMaxBufferSize, ChrW(0))
        Dim listSection As List(Of KeyValuePair(Of String, String)) = New List(Of KeyValuePair(Of String, String))()
        GetPrivateProfileSection(SectionName, ValueString, ValueString.Length, FileName)
        ' The buffer is read as entries separated by NUL characters; trailing NULs from the
        ' padding are trimmed first so no empty entries follow the last one.
        Dim ValueStringArray() As String = ValueString.TrimEnd(ChrW(0)).Split(ChrW(0))

        For Each Value As String In ValueStringArray
            ' Only the text before the first '=' becomes the key and only the piece between the
            ' first and second '=' becomes the value, so "A=1=2" yields key "A" and value "1";
            ' entries with no '=' are dropped.
            Dim KeyValue() As String = Value.Split("="c)
            If (KeyValue.Length >= 2) Then
                listSection.Add(New KeyValuePair(Of String, String)(KeyValue(0), KeyValue(1)))
            End If
        Next

        Return (listSection)
    End Function

    Public Function GetSectionNames() As List(Of String)
        Dim ValueString As String = "".PadRight(ProfileSectionMaxBufferSize, ChrW(0))
        Dim listSection As List(Of String) = New List(Of String)()
        GetPrivateProfileSectionNames(ValueString, ValueString.Length, FileName)
        ' For a file with no sections, the trimmed string is empty and Split returns one empty
        ' string, so the list holds a single "" rather than being empty.
        Dim ValueStringArray() As String = ValueString.TrimEnd(ChrW(0)).Split(ChrW(0))

        For Each Value As String In ValueStringArray
            listSection.Add(Value)
        Next

        Return (listSection)
    End Function

    Public Sub SetBool(SectionName As String, KeyName As String, Value As Boolean)
        WritePrivateProfileString(SectionName, KeyName, (CInt(Value) * -1).ToString(), FileName)
    End Sub

    Public Sub SetInteger(SectionName As String, KeyName As String, Value As Integer)
        WritePrivateProfileString(SectionName, KeyName, Value.ToString(), FileName)
    End Sub

    Public Sub SetString(SectionName As String, KeyName As String, Value As String)
        WritePrivateProfileString(SectionName, KeyName, Value, FileName)
    End Sub

    Public Sub SetSingle(SectionName As String, KeyName As String, Value As Single)
        WritePrivateProfileString(SectionName, KeyName, Convert.ToString(Value), FileName)
    End Sub

    Public Sub SetDouble(SectionName As String, KeyName As String, Value As Double)
        WritePrivateProfileString(SectionName, KeyName, Convert.ToString(Value), FileName)
    End Sub

    Public Sub SetDateTime(SectionName As String, KeyName As String, Value As DateTime)
        WritePrivateProfileString(SectionName, KeyName, Value.ToString(DefaultDateTimeFormat), FileName)
    End Sub

    Public Sub SetSection(SectionName As String, Value As List(Of KeyValuePair(Of String, String)))
        Dim ValueString As String = ""

        For Each valuepairs As KeyValuePair(Of String, String) In Value
            ' Each pair is written as key=value followed by NUL, and the extra NUL added after the
            ' loop ends the block; an empty list sends a single NUL.
            ValueString &= valuepairs.Key & "=" & valuepairs.Value & ChrW(0)
        Next

        ValueString &= ChrW(0)
        WritePrivateProfileSection(SectionName, ValueString, FileName)
    End Sub

    ''' <summary>
    ''' Used as the StringBuilder capacity and buffer size for single values in the typed getters.
    ''' </summary>
    Private Const ProfileStringMaxBufferSize As Integer = 4096
    ''' <summary>
    ''' Sizes the NUL-padded string used for whole-section and section-name reads.
    ''' </summary>
    Private Const ProfileSectionMaxBufferSize As Integer = (64 * 1024)
    Private Const DefaultDateTimeFormat As String = "yyyy-MM-dd HH:mm:ss"
    Private Const DefaultDateSeparator As String = "/"
    Private Const DefaultTimeSeparator As String = ":"

    ' The six KERNEL32 private-profile functions are the managed ones of Kernel32Ini (stubs/).

End Class
