' Sends measurement rows either to a Shift_JIS text file chosen in a save dialog or into cells of
' a live Excel workbook driven through late-bound COM. OpenStream must be called first: it stores
' the mode in module state (2 means file, any other value means Excel) and opens the matching
' target. OutputStreamLine then writes one comma-separated row per call, either reformatting it
' for the file or spreading its items across cells while row_offset walks down the sheet.
' CloseStream ends the session by closing the writer or releasing the COM references the module
' still holds.
Imports System.Runtime.InteropServices
Imports System.IO
Imports System.Text
Module OutputData
#Region "Private variable (Private 変数)"
    '出力モード
    Private outputmode As Integer
    '出力先エクセル関連変数
    Private app As Object = Nothing
    Private books As Object = Nothing
    Private book As Object = Nothing
    Private sheets As Object = Nothing
    Private sheet As Object = Nothing
    Private cell As Object = Nothing
    Private range As Object = Nothing
    ''' <summary>
    ''' Anchor cell taken from Excel's active cell when the sheet is opened; rows are written at row
    ''' + row_offset, starting at column col.
    ''' </summary>
    Private col As Integer
    Private row As Integer
    Private row_offset As Integer
    ''' <summary>
    ''' Sheet size limits chosen in OpenExcel from the Excel version and compatibility mode;
    ''' OutputExcel clamps columns and stops advancing rows at these.
    ''' </summary>
    Private max_column As Integer
    Private max_row As Integer
    ''' <summary>
    ''' Used only in file mode (mode 2); fp stays open across OutputStreamLine calls until
    ''' CloseStream.
    ''' </summary>
    Private sfd As SaveFileDialog
    Private fp As StreamWriter
#End Region
#Region "Private Function (Private 関数)"
    '--------------------------------------------------------------------------------
    '機能：ファイルをオープンする関数
    '
    'パラメータ：なし
    '
    '返り値：True（成功）/ False（失敗)
    '
    '--------------------------------------------------------------------------------
    Public Function OpenFile() As Boolean
        Dim ret As Boolean
        Dim outputfile As String
        Dim def_outputfile As String
        ret = False
        outputfile = ""
        ' The default file name is the current local time, so each session proposes a new name.
        def_outputfile = ValueToString(DateTime.Now, "yyyy-MM-dd_HH-mm-ss")
        sfd = New SaveFileDialog()

        sfd.Filter = "CSV (*.csv)|*.csv|Text (*.txt)|*.txt"
        sfd.Title = My.Resources.Saveas
        sfd.FileName = def_outputfile

        ' On cancel the function returns False and fp is left as it was.
        If (sfd.ShowDialog() = DialogResult.OK) Then
            outputfile = sfd.FileName
            ' False means an existing file is overwritten rather than appended to.
            fp = New StreamWriter(outputfile, False, Encoding.GetEncoding("shift_jis"))
            ret = True
        End If
        Return ret
    End Function

#End Region

#Region "Public Function (Public 関数)"
    '--------------------------------------------------------------------------------
    '機能：エクセルシートをオープンする関数
    '
    'パラメータ：なし
    '
    '返り値：True（成功）/ False（失敗)
    '
    '--------------------------------------------------------------------------------
    Public Function OpenExcel() As Boolean
        Dim ret As Boolean
        Dim active_flag As Boolean
        Dim excel_version As Decimal
        Dim version_flag As Boolean
        Dim ex As Exception
        ret = False
        active_flag = True

        ' GetObject with no path attaches to an already running Excel; it throws when none is
        ' running, which selects the CreateObject branch below.
        Try
            app = GetObject(, "Excel.Application")
        Catch ex
            active_flag = False
        End Try

        Try
            If (active_flag = False) Then
                app = CreateObject("Excel.Application")
                app.Visible = True
                books = app.Workbooks
                books.Add()
                ' Only the collection reference is released here; the new workbook is picked up
                ' again through ActiveWorkbook.
                Marshal.ReleaseComObject(books)
                books = Nothing
                book = app.ActiveWorkbook
            Else
                app.Visible = True
                If (app.ActiveWorkbook Is Nothing) Then
                    books = app.Workbooks
                    books.Add()
                    Marshal.ReleaseComObject(books)
                    books = Nothing
                    book = app.ActiveWorkbook
                Else
                    book = app.ActiveWorkbook
                    ' Mode 0 adds a fresh worksheet, which Excel makes active, so the later
                    ' ActiveSheet read targets it; other modes write into whatever sheet is
                    ' already active.
                    If (outputmode = 0) Then
                        sheets = book.Worksheets
                        sheet = sheets.Add()
                        Marshal.ReleaseComObject(sheet)
                        sheet = Nothing
                        Marshal.ReleaseComObject(sheets)
                        sheets = Nothing
                    End If
                End If
            End If
            ' Set before positioning the cursor; any failure in the steps below is caught and
            ' turns this back to False.
            ret = True

            sheet = book.ActiveSheet
            cell = app.ActiveCell
            row = cell.Row
            col = cell.Column
            Marshal.ReleaseComObject(cell)
            cell = Nothing

            row_offset = 0
            range = sheet.Cells(row, col)
            range.Activate()
            Marshal.ReleaseComObject(range)
            range = Nothing

            ' Scrolls so the anchor row is at the top of the window.
            app.ActiveWindow.ScrollRow = row

            ' If the version string cannot be parsed, version 0 is used, which selects the smaller
            ' limits.
            excel_version = StringToDecimal(app.Version.ToString, version_flag)
            If (version_flag = False) Then
                excel_version = 0
            End If

            ' Versions below 12 and workbooks in compatibility mode get the 256 × 65536 grid;
            ' others get 16384 × 1048576.
            If (excel_version < 12) Then
                max_column = 256
                max_row = 65536
            Else

                If (app.ActiveWorkbook.Excel8CompatibilityMode = True) Then
                    max_column = 256
                    max_row = 65536

                Else
                    max_column = 16384
                    max_row = 1048576
                End If
            End If

        Catch ex
            MsgBox(My.Resources.ErrExcel, MsgBoxStyle.MsgBoxSetForeground)
            MsgBox(My.Resources.AbortMeas, MsgBoxStyle.MsgBoxSetForeground)
            ret = False
        End Try
        Return ret
    End Function

    '--------------------------------------------------------------------------------
    '機能：エクセルシートに出力する関数
    '
    'パラメータ：outpudata  ：出力データ(String型)
    '
    '返り値：True（成功）/ False（失敗)
    '
    '--------------------------------------------------------------------------------
    Public Function OutputExcel(ByVal outpudata As String) As Boolean
        Dim ret As Boolean
        Dim outputdata As String()
        Dim i As Integer
        Dim output_col As Integer
        ret = False
        Try
            ' For example, with row 5, col 2 and row_offset 3, "a,b,c" goes into cells (8,2),
            ' (8,3) and (8,4).
            outputdata = outpudata.Split(","c)
            For i = 0 To outputdata.Length - 1
                output_col = col + i
                ' Items beyond the last column are all written into that last column, each
                ' replacing the one before.
                If (output_col > max_column) Then
                    output_col = max_column
                End If
                'セル内容作成

                Do
                    ' The write is retried on the same cell for as long as the single COM error
                    ' code checked below keeps occurring.
                    Try
                        range = sheet.Cells(row + row_offset, output_col)
                        range.Value = outputdata(i)
                        Marshal.ReleaseComObject(range)
                        range = Nothing
                        Exit Do
                    Catch ex As COMException
                        'RPCコマンド使用不可エラーは無視する
                        If (ex.ErrorCode = &H800AC472) Then
                            If (Not (IsNothing(range))) Then
                                Marshal.ReleaseComObject(range)
                                range = Nothing
                            End If
                            Continue Do
                        End If
                        ' Any other COM error ends the loop and reaches the outer handler, which
                        ' reports it and returns False.
                        Throw
                    End Try
                Loop
            Next
            '画面スクロール判定
            Do
                Try
                    ' Once more rows have been written than half the visible rows, each line
                    ' scrolls one row, keeping the newest output in view; with 40 visible rows,
                    ' scrolling starts after offset 20.
                    If (row_offset > (app.ActiveWindow.VisibleRange.Rows.Count / 2)) Then
                        app.ActiveWindow.SmallScroll(Down:=1)
                    End If
                    Exit Do
                Catch ex As COMException
                    'RPCコマンド使用不可エラーは無視する
                    If (ex.ErrorCode = &H800AC472) Then
                        Continue Do
                    End If
                    ' Unlike cell writes, other scroll errors are ignored and output continues.
                    Exit Do
                End Try
            Loop
            '次の出力行があるかどうか判定
            If ((row + row_offset) < max_row) Then
                row_offset = row_offset + 1
                ret = True
            Else
                ret = False
            End If
        Catch ex As Exception
            MsgBox(My.Resources.ErrExcel)
            ret = False
        End Try
        Return ret
    End Function

    '--------------------------------------------------------------------------------
    '機能：出力項目にあったファイルやシートをオープンする関数
    '
    'パラメータ：mode：出力モード
    '
    '返り値：True（成功）/ False（失敗)
    '
    '--------------------------------------------------------------------------------
    Public Function OpenStream(ByVal mode As Integer) As Boolean
        Dim ret As Boolean
        ret = False
        ' The mode is kept so OutputStreamLine and CloseStream route to the same target.
        outputmode = mode
        If (outputmode = 2) Then
            ret = OpenFile()
        Else
            ret = OpenExcel()
        End If
        Return ret
    End Function

    '--------------------------------------------------------------------------------
    '機能：1行分のデータを出力する関数
    '
    'パラメータ：outdata：1行分の出力データ
    '                     (複数項目の場合「,」で区切った文字列）
    '
    '返り値：True（成功）/ False（失敗)
    '
    '--------------------------------------------------------------------------------
    Public Function OutputStreamLine(ByVal outdata As String) As Boolean
        Dim ret As Boolean
        ret = False
        If (outputmode = 2) Then
            Try
                'CSV設定が区切り文字の場合の変換
                If (My.Settings.Separator = 1) Then
                    outdata = outdata.Replace(",", ";")
                End If
                '小数点設定がカンマの場合の変換
                If (My.Settings.DecimalSymbol = 1) Then
                    outdata = outdata.Replace(".", ",")
                    ' Restores the "No." and "Serial NO." labels that the previous Replace altered.
                    outdata = outdata.Replace("No,", "No.").Replace("NO,", "NO.")
                End If
                'データ出力
                fp.Write(outdata)
                ' Line endings are written explicitly as CRLF, not taken from the writer's NewLine
                ' setting.
                fp.Write(vbCrLf)
                ret = True
            Catch ex As Exception
                ' File errors return False without a message box, unlike the Excel path.
                ret = False
            End Try

        Else
            ' Excel mode passes the row unchanged; no separator or decimal conversion is applied
            ' to cells.
            ret = OutputExcel(outdata)
        End If
        Return ret
    End Function

    '--------------------------------------------------------------------------------
    '機能：出力ファイルやシートをクローズする関数
    '
    'パラメータ：なし
    '
    '返り値：なし
    '
    '--------------------------------------------------------------------------------
    Public Sub CloseStream()
        ' Closing the writer flushes buffered text to disk.
        If (outputmode = 2) Then
            '出力モード：ファイルクローズ
            fp.Close()
        Else
            ' Each COM reference still held is released, including a range left over from a failed
            ' write; Quit is never called, so Excel and the workbook stay open for the user.
            If (range IsNot Nothing) Then
                Marshal.ReleaseComObject(range)
                range = Nothing
            End If
            If (cell IsNot Nothing) Then
                Marshal.ReleaseComObject(cell)
                cell = Nothing
            End If
            If (sheets IsNot Nothing) Then
                Marshal.ReleaseComObject(sheets)
                sheets = Nothing
            End If
            If (sheet IsNot Nothing) Then
                Marshal.ReleaseComObject(sheet)
                sheet = Nothing
            End If
            If (book IsNot Nothing) Then
                Marshal.ReleaseComObject(book)
                book = Nothing
            End If
            If (books IsNot Nothing) Then
                Marshal.ReleaseComObject(books)
                books = Nothing
            End If
            If (app IsNot Nothing) Then
                Marshal.ReleaseComObject(app)
                app = Nothing
            End If
        End If

    End Sub

#End Region
End Module
