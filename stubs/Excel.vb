' STAND-IN for Microsoft Excel, a host program that can't be had here and is not rebuilt. There is
' no COM: CreateObject("Excel.Application") makes the class whose ProgId is "Excel.Application",
' so OutputData's late-bound calls reach this one. Only the members OutputData uses. Each workbook
' keeps what is written, cell by cell, and saves each sheet as a comma-separated text file
' "<workbook>_<sheet>.csv" (e.g. Book1_Sheet1.csv) in the folder ExcelStandIn under the system temp
' folder, rewritten whenever a cell is set.
Imports System.Globalization
Imports System.IO
Imports System.Runtime.InteropServices

Namespace Excel

    <ProgId("Excel.Application")>
    Public Class Application
        Public Property Visible As Boolean
        Public ReadOnly Property Version As String = "16.0"
        Public ReadOnly Property Workbooks As New Workbooks()
        Public ReadOnly Property ActiveWindow As New Window()

        Public ReadOnly Property ActiveWorkbook As Workbook
            Get
                Return Workbooks.Active
            End Get
        End Property

        Public ReadOnly Property ActiveCell As Range
            Get
                Return ActiveWorkbook.ActiveSheet.ActiveCell
            End Get
        End Property
    End Class

    Public Class Workbooks
        ''' <summary>Highest workbook number handed out by this program.</summary>
        Private Shared LastNumber As Integer
        Friend Active As Workbook

        ''' <summary>A new workbook with one sheet, named BookN after the last one whose files are in the folder.</summary>
        Public Function Add() As Workbook
            Directory.CreateDirectory(Worksheet.Folder)
            Do
                LastNumber += 1
            Loop While Directory.GetFiles(Worksheet.Folder, "Book" & LastNumber & "_*.csv").Length > 0
            Active = New Workbook("Book" & LastNumber)
            Return Active
        End Function
    End Class

    Public Class Workbook
        Public ReadOnly Property Worksheets As Worksheets
        Public Property ActiveSheet As Worksheet
        Public ReadOnly Property Excel8CompatibilityMode As Boolean = False

        Friend Sub New(ByVal name As String)
            Worksheets = New Worksheets(Me, name)
            Worksheets.Add()
        End Sub
    End Class

    Public Class Worksheets
        Private ReadOnly Book As Workbook
        Private ReadOnly BookName As String
        Private Count As Integer

        Friend Sub New(ByVal book As Workbook, ByVal bookName As String)
            Me.Book = book
            Me.BookName = bookName
        End Sub

        ''' <summary>A new sheet, which becomes the active one.</summary>
        Public Function Add() As Worksheet
            Count += 1
            Book.ActiveSheet = New Worksheet(Path.Combine(Worksheet.Folder, BookName & "_Sheet" & Count & ".csv"))
            Return Book.ActiveSheet
        End Function
    End Class

    Public Class Worksheet
        Friend Shared ReadOnly Folder As String = Path.Combine(Path.GetTempPath(), "ExcelStandIn")
        Private ReadOnly File As String
        Private ReadOnly Values As New Dictionary(Of Integer, SortedDictionary(Of Integer, String))
        Friend ActiveCell As Range

        Friend Sub New(ByVal file As String)
            Me.File = file
            ActiveCell = New Range(Me, 1, 1)
        End Sub

        Public ReadOnly Property Cells(ByVal row As Integer, ByVal column As Integer) As Range
            Get
                Return New Range(Me, row, column)
            End Get
        End Property

        Friend Function GetValue(ByVal row As Integer, ByVal column As Integer) As String
            Dim line As SortedDictionary(Of Integer, String) = Nothing
            Dim text As String = Nothing
            If Values.TryGetValue(row, line) Then line.TryGetValue(column, text)
            Return text
        End Function

        ''' <summary>Keeps the value and rewrites the sheet's file: rows 1 to the last one written, empty cells empty.</summary>
        Friend Sub SetValue(ByVal row As Integer, ByVal column As Integer, ByVal value As Object)
            If Not Values.ContainsKey(row) Then Values(row) = New SortedDictionary(Of Integer, String)
            Values(row)(column) = Convert.ToString(value, CultureInfo.InvariantCulture)
            Dim lastRow As Integer = Values.Keys.Max()
            Dim lastColumn As Integer = Values.Values.Max(Function(l) l.Keys.Last())
            Dim lines = From r In Enumerable.Range(1, lastRow)
                        Select String.Join(",", From c In Enumerable.Range(1, lastColumn) Select Quote(GetValue(r, c)))
            IO.File.WriteAllLines(File, lines)
        End Sub

        Private Shared Function Quote(ByVal text As String) As String
            If text Is Nothing OrElse text.IndexOfAny({","c, """"c, ControlChars.Cr, ControlChars.Lf}) < 0 Then Return text
            Return """" & text.Replace("""", """""") & """"
        End Function
    End Class

    ''' <summary>A cell, or (as a window's visible range) Count rows from Row down.</summary>
    Public Class Range
        Private ReadOnly Sheet As Worksheet
        Public ReadOnly Property Row As Integer
        Public ReadOnly Property Column As Integer
        Public ReadOnly Property Count As Integer

        Friend Sub New(ByVal sheet As Worksheet, ByVal row As Integer, ByVal column As Integer, Optional ByVal count As Integer = 1)
            Me.Sheet = sheet
            Me.Row = row
            Me.Column = column
            Me.Count = count
        End Sub

        Public ReadOnly Property Rows As Range
            Get
                Return Me
            End Get
        End Property

        Public Property Value As Object
            Get
                Return Sheet.GetValue(Row, Column)
            End Get
            Set(ByVal value As Object)
                Sheet.SetValue(Row, Column, value)
            End Set
        End Property

        Public Sub Activate()
            Sheet.ActiveCell = Me
        End Sub
    End Class

    Public Class Window
        ''' <summary>Rows the window shows.</summary>
        Private Const RowsShown As Integer = 30
        Public Property ScrollRow As Integer = 1

        Public ReadOnly Property VisibleRange As Range
            Get
                Return New Range(Nothing, ScrollRow, 1, RowsShown)
            End Get
        End Property

        Public Sub SmallScroll(Optional ByVal Down As Integer = 0)
            ScrollRow += Down
        End Sub
    End Class

End Namespace
