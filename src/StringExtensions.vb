Imports System.Globalization
Imports System.Text

''' <summary>
''' Parsing and formatting here use the invariant culture, so '.' is always the decimal point and
''' results are the same on every Windows locale. The Object overloads are the exception.
''' </summary>
Module StringExtensions
    ''' <summary>
    ''' Convert String type Value to Short type Value.
    ''' </summary>
    ''' <param name="StringValue">String Value</param>
    ''' <param name="Result">Parse Result</param>
    ''' <returns>Short Type Value</returns>
    ''' <remarks></remarks>
    <Runtime.CompilerServices.Extension()> _
    Public Function StringToShort(ByVal StringValue As String, _
        Optional ByRef Result As Boolean = False) As Short
        Dim TargetShort As Short = 0

        ' NumberStyles.Any also accepts surrounding whitespace, thousands commas, parentheses,
        ' exponents and the '¤' currency symbol. For example, "1,234" gives 1234, "(5)" gives -5
        ' and "1e2" gives 100. On failure the return is 0 and Result is False, so a caller that
        ' omits Result cannot tell a failure from a real 0.
        Result = Short.TryParse(StringValue, NumberStyles.Any, CultureInfo.InvariantCulture, TargetShort)
        Return (TargetShort)
    End Function

    ''' <summary>
    ''' Convert String type Value to Integer type Value.
    ''' </summary>
    ''' <param name="StringValue">String Value</param>
    ''' <param name="Result">Parse Result</param>
    ''' <returns>Integer Type Value</returns>
    ''' <remarks></remarks>
    <Runtime.CompilerServices.Extension()> _
    Public Function StringToInteger(ByVal StringValue As String, _
        Optional ByRef Result As Boolean = False) As Integer
        Dim TargetInteger As Integer = 0

        ' AllowDecimalPoint is part of Any, so "12.0" parses to 12. "12.5" fails because it has a
        ' non-zero fraction.
        Result = Integer.TryParse(StringValue, NumberStyles.Any, CultureInfo.InvariantCulture, TargetInteger)
        Return (TargetInteger)
    End Function

    ''' <summary>
    ''' Convert String type Value to Long type Value.
    ''' </summary>
    ''' <param name="StringValue">String Value</param>
    ''' <param name="Result">Parse Result</param>
    ''' <returns>Long Type Value</returns>
    ''' <remarks></remarks>
    <Runtime.CompilerServices.Extension()> _
    Public Function StringToLong(ByVal StringValue As String, _
        Optional ByRef Result As Boolean = False) As Long
        Dim TargetLong As Long = 0

        ' Out-of-range text fails rather than wrapping: "9223372036854775808" returns 0 with
        ' Result False.
        Result = Long.TryParse(StringValue, NumberStyles.Any, CultureInfo.InvariantCulture, TargetLong)
        Return (TargetLong)
    End Function

    ''' <summary>
    ''' Convert String type Value to Single type Value.
    ''' </summary>
    ''' <param name="StringValue">String Value</param>
    ''' <param name="Result">Parse Result</param>
    ''' <returns>Single Type Value</returns>
    ''' <remarks></remarks>
    <Runtime.CompilerServices.Extension()> _
    Public Function StringToSingle(ByVal StringValue As String, _
        Optional ByRef Result As Boolean = False) As Single
        Dim TargetSingle As Single = 0

        Result = Single.TryParse(StringValue, NumberStyles.Any, CultureInfo.InvariantCulture, TargetSingle)
        Return (TargetSingle)
    End Function

    ''' <summary>
    ''' Convert String type Value to Double type Value.
    ''' </summary>
    ''' <param name="StringValue">String Value</param>
    ''' <param name="Result">Parse Result</param>
    ''' <returns>Double Type Value</returns>
    ''' <remarks></remarks>
    <Runtime.CompilerServices.Extension()> _
    Public Function StringToDouble(ByVal StringValue As String, _
        Optional ByRef Result As Boolean = False) As Double
        Dim TargetDouble As Double = 0

        ' Exponent forms such as "1.5E-12" and "-3.2e+05" parse here as well.
        Result = Double.TryParse(StringValue, NumberStyles.Any, CultureInfo.InvariantCulture, TargetDouble)
        Return (TargetDouble)
    End Function

    ''' <summary>
    ''' Convert String type Value to Decimal type Value.
    ''' </summary>
    ''' <param name="StringValue">String Value</param>
    ''' <param name="Result">Parse Result</param>
    ''' <returns>Decimal Type Value</returns>
    ''' <remarks></remarks>
    <Runtime.CompilerServices.Extension()> _
    Public Function StringToDecimal(ByVal StringValue As String, _
        Optional ByRef Result As Boolean = False) As Decimal
        Dim TargetDecimal As Decimal = 0

        ' Decimal keeps the scale of the text: "1.50" parses to 1.50, which formats back as
        ' "1.50".
        Result = Decimal.TryParse(StringValue, NumberStyles.Any, CultureInfo.InvariantCulture, TargetDecimal)
        Return (TargetDecimal)
    End Function

    ''' <summary>
    ''' Convert Byte type Value to String type Value.
    ''' </summary>
    ''' <param name="ByteValue">Byte Value</param>
    ''' <returns>String Type Value</returns>
    ''' <remarks></remarks>
    <Runtime.CompilerServices.Extension()>
    Public Function ValueCStr(ByVal ByteValue As Byte) As String
        Return (ByteValue.ToString(CultureInfo.InvariantCulture))
    End Function

    ''' <summary>
    ''' Convert Short type Value to String type Value.
    ''' </summary>
    ''' <param name="ShortValue">Short Value</param>
    ''' <returns>String Type Value</returns>
    ''' <remarks></remarks>
    <Runtime.CompilerServices.Extension()>
    Public Function ValueCStr(ByVal ShortValue As Short) As String
        Return (ShortValue.ToString(CultureInfo.InvariantCulture))
    End Function

    ''' <summary>
    ''' Convert Integer type Value to String type Value.
    ''' </summary>
    ''' <param name="IntegerValue">Integer Value</param>
    ''' <returns>String Type Value</returns>
    ''' <remarks></remarks>
    <Runtime.CompilerServices.Extension()> _
    Public Function ValueCStr(ByVal IntegerValue As Integer) As String
        Return (IntegerValue.ToString(CultureInfo.InvariantCulture))
    End Function

    ''' <summary>
    ''' Convert Long type Value to String type Value.
    ''' </summary>
    ''' <param name="LongValue">Long Value</param>
    ''' <returns>String Type Value</returns>
    ''' <remarks></remarks>
    <Runtime.CompilerServices.Extension()> _
    Public Function ValueCStr(ByVal LongValue As Long) As String
        Return (LongValue.ToString(CultureInfo.InvariantCulture))
    End Function

    ''' <summary>
    ''' Convert Single type Value to String type Value.
    ''' </summary>
    ''' <param name="SingleValue">Single Value</param>
    ''' <returns>String Type Value</returns>
    ''' <remarks></remarks>
    <Runtime.CompilerServices.Extension()> _
    Public Function ValueCStr(ByVal SingleValue As Single) As String
        ' Without a format string, .NET Framework gives up to 7 significant digits for Single,
        ' e.g. 1F/3F becomes "0.3333333".
        Return (SingleValue.ToString(CultureInfo.InvariantCulture))
    End Function

    ''' <summary>
    ''' Convert Double type Value to String type Value.
    ''' </summary>
    ''' <param name="DoubleValue">Double Value</param>
    ''' <returns>String Type Value</returns>
    ''' <remarks></remarks>
    <Runtime.CompilerServices.Extension()> _
    Public Function ValueCStr(ByVal DoubleValue As Double) As String
        ' Without a format string, .NET Framework gives up to 15 significant digits for Double, so
        ' 0.1 + 0.2 becomes "0.3".
        Return (DoubleValue.ToString(CultureInfo.InvariantCulture))
    End Function

    ''' <summary>
    ''' Convert Decimal type Value to String type Value.
    ''' </summary>
    ''' <param name="DecimalValue">Decimal Value</param>
    ''' <returns>String Type Value</returns>
    ''' <remarks></remarks>
    <Runtime.CompilerServices.Extension()> _
    Public Function ValueCStr(ByVal DecimalValue As Decimal) As String
        Return (DecimalValue.ToString(CultureInfo.InvariantCulture))
    End Function

    ''' <summary>
    ''' Convert Object type Value to String type Value.
    ''' </summary>
    ''' <param name="ObjectValue">Object Value</param>
    ''' <returns>String Type Value</returns>
    ''' <remarks></remarks>
    <Runtime.CompilerServices.Extension()>
    Public Function ValueCStr(ByVal ObjectValue As Object) As String
        ' Overload resolution picks this only when the static type is Object or another type
        ' without its own overload. The value's own ToString then uses the current culture, so a
        ' boxed 1.5 may become "1,5". A Nothing argument throws NullReferenceException.
        Return (ObjectValue.ToString())
    End Function

    ''' <summary>
    ''' Convert Byte type Value to String type Value.
    ''' </summary>
    ''' <param name="ByteValue">Byte Value</param>
    ''' <param name="Format">Format String ("0" By Default)</param>
    ''' <returns>String Type Value</returns>
    ''' <remarks></remarks>
    <Runtime.CompilerServices.Extension()> _
    Public Function ValueToString(ByVal ByteValue As Byte,
                                  Optional ByVal Format As String = "0") As String
        ' The format "0" prints plain digits with no separators. A format such as "000" pads, e.g.
        ' 7 becomes "007".
        Return (ByteValue.ToString(Format, CultureInfo.InvariantCulture))
    End Function

    ''' <summary>
    ''' Convert Short type Value to String type Value.
    ''' </summary>
    ''' <param name="ShortValue">Short Value</param>
    ''' <param name="Format">Format String ("0" By Default)</param>
    ''' <returns>String Type Value</returns>
    ''' <remarks></remarks>
    <Runtime.CompilerServices.Extension()> _
    Public Function ValueToString(ByVal ShortValue As Short,
                                  Optional ByVal Format As String = "0") As String
        Return (ShortValue.ToString(Format, CultureInfo.InvariantCulture))
    End Function

    ''' <summary>
    ''' Convert Integer type Value to String type Value.
    ''' </summary>
    ''' <param name="IntegerValue">Integer Value</param>
    ''' <param name="Format">Format String ("0" By Default)</param>
    ''' <returns>String Type Value</returns>
    ''' <remarks></remarks>
    <Runtime.CompilerServices.Extension()> _
    Public Function ValueToString(ByVal IntegerValue As Integer,
                                  Optional ByVal Format As String = "0") As String
        Return (IntegerValue.ToString(Format, CultureInfo.InvariantCulture))
    End Function

    ''' <summary>
    ''' Convert Long type Value to String type Value.
    ''' </summary>
    ''' <param name="LongValue">Long Value</param>
    ''' <param name="Format">Format String ("0" By Default)</param>
    ''' <returns>String Type Value</returns>
    ''' <remarks></remarks>
    <Runtime.CompilerServices.Extension()> _
    Public Function ValueToString(ByVal LongValue As Long,
                                  Optional ByVal Format As String = "0") As String
        Return (LongValue.ToString(Format, CultureInfo.InvariantCulture))
    End Function

    ''' <summary>
    ''' Convert Single type Value to String type Value.
    ''' </summary>
    ''' <param name="SingleValue">Single Value</param>
    ''' <param name="Format">Format String ("0" By Default)</param>
    ''' <returns>String Type Value</returns>
    ''' <remarks></remarks>
    <Runtime.CompilerServices.Extension()> _
    Public Function ValueToString(ByVal SingleValue As Single,
                                  Optional ByVal Format As String = "0") As String
        ' The default "0" rounds away the fraction, e.g. 2.6F becomes "3" and 0.4F becomes "0".
        Return (SingleValue.ToString(Format, CultureInfo.InvariantCulture))
    End Function

    ''' <summary>
    ''' Convert Double type Value to String type Value.
    ''' </summary>
    ''' <param name="DoubleValue">Double Value</param>
    ''' <param name="Format">Format String ("G" By Default)</param>
    ''' <returns>String Type Value</returns>
    ''' <remarks></remarks>
    <Runtime.CompilerServices.Extension()> _
    Public Function ValueToString(ByVal DoubleValue As Double,
                                  Optional ByVal Format As String = "G") As String
        ' "G" gives up to 15 significant digits, so 1E-20 prints as "1E-20" rather than as zeros.
        Return (DoubleValue.ToString(Format, CultureInfo.InvariantCulture))
    End Function

    ''' <summary>
    ''' Convert DateTime type Value to String type Value.
    ''' </summary>
    ''' <param name="DateTimeValue">DateTime Value</param>
    ''' <param name="Format">Format String ("G" By Default)</param>
    ''' <returns>String Type Value</returns>
    ''' <remarks></remarks>
    <Runtime.CompilerServices.Extension()> _
    Public Function ValueToString(ByVal DateTimeValue As Date,
                                  Optional ByVal Format As String = "G") As String
        Return (DateTimeValue.ToString(Format, CultureInfo.InvariantCulture))
    End Function

    ''' <summary>
    ''' Convert Decimal type Value to String type Value.
    ''' </summary>
    ''' <param name="DecimalValue">Decimal Value</param>
    ''' <param name="Format">Format String ("G" By Default)</param>
    ''' <returns>String Type Value</returns>
    ''' <remarks></remarks>
    <Runtime.CompilerServices.Extension()> _
    Public Function ValueToString(ByVal DecimalValue As Decimal,
                                  Optional ByVal Format As String = "G") As String
        ' "G" keeps the stored scale, so 1.50D prints as "1.50", not "1.5".
        Return (DecimalValue.ToString(Format, CultureInfo.InvariantCulture))
    End Function

    ''' <summary>
    ''' Convert StringBuilder type Value to String type Value.
    ''' </summary>
    ''' <param name="DecimalValue">StringBuilder Value</param>
    ''' <returns>String Type Value</returns>
    ''' <remarks></remarks>
    <Runtime.CompilerServices.Extension()> _
    Public Function ValueToString(ByVal DecimalValue As StringBuilder) As String
        ' Same as calling ToString directly. A Nothing argument throws.
        Return (DecimalValue.ToString())
    End Function

    ''' <summary>
    ''' Convert Object type Value to String type Value.
    ''' </summary>
    ''' <param name="ObjectValue">Object Value</param>
    ''' <returns>String Type Value</returns>
    ''' <remarks></remarks>
    Public Function ValueToString(ByVal ObjectValue As Object) As String
        ' As with ValueCStr(Object), this uses the current culture and throws on Nothing.
        Return (ObjectValue.ToString())
    End Function

End Module
