Imports System.Collections.Concurrent
Imports System.Reflection
Imports System.Runtime.ExceptionServices
Imports System.Threading

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Runs test bodies on one long-lived UI thread (the program's default form instances are kept per
''' thread, and Mono's WinForms wants a single UI thread), and answers the modal windows the program
''' opens on the way, in the order they are expected.
''' </summary>
Public Module Ui
    Private ReadOnly Work As New BlockingCollection(Of Action)
    Private ReadOnly Expected As New Queue(Of Tuple(Of Func(Of Form, Boolean), Action(Of Form)))
    Private WithEvents Poll As Windows.Forms.Timer
    Private UiThread As Thread
    Private Failure As Exception

    ''' <summary>Runs body on the UI thread and waits for it; exceptions come back to the caller.</summary>
    Public Sub Run(ByVal body As Action)
        If UiThread Is Nothing Then
            UiThread = New Thread(Sub()
                                      For Each item As Action In Work.GetConsumingEnumerable()
                                          item()
                                      Next
                                  End Sub) With {.IsBackground = True}
            UiThread.SetApartmentState(ApartmentState.STA)
            UiThread.Start()
        End If
        Using done As New ManualResetEventSlim()
            Work.Add(Sub()
                         Try
                             Expected.Clear()
                             Failure = Nothing
                             If Poll Is Nothing Then Poll = New Windows.Forms.Timer With {.Interval = 50}
                             Poll.Start()
                             body()
                         Catch ex As Exception
                             If Failure Is Nothing Then Failure = ex
                         Finally
                             Poll.Stop()
                             done.Set()
                         End Try
                     End Sub)
            If Not done.Wait(TimeSpan.FromMinutes(5)) Then Throw New TimeoutException("UI test body did not finish")
        End Using
        If Failure IsNot Nothing Then ExceptionDispatchInfo.Capture(Failure).Throw()
    End Sub

    ''' <summary>
    ''' When a form of type T has been shown (modal or not), act on it once. Under Mono a form is
    ''' visible while its Load still runs (and talks to the instrument), so this waits for Shown.
    ''' </summary>
    Public Sub WhenShown(Of T As Form)(ByVal act As Action(Of T))
        Dim shown As FieldInfo = GetType(Form).GetField("shown_raised", BindingFlags.Instance Or BindingFlags.NonPublic)
        Expect(Function(f) TypeOf f Is T AndAlso CBool(shown.GetValue(f)), Sub(f) act(DirectCast(f, T)))
    End Sub

    ''' <summary>When a message box opens, record its text and press the button with this caption.</summary>
    Public Sub Answer(ByVal button As String, Optional ByVal texts As List(Of String) = Nothing)
        Expect(Function(f) f.GetType().Name = "MessageBoxForm",
               Sub(f)
                   If texts IsNot Nothing Then texts.Add(MessageText(f))
                   Dim target As Button = AllControls(f).OfType(Of Button)().First(Function(b) b.Text.Replace("&", "") = button)
                   target.PerformClick()
               End Sub)
    End Sub

    ''' <summary>When a file dialog opens, type this full path as the file name and press Save/Open.</summary>
    Public Sub ChooseFile(ByVal path As String)
        Expect(Function(f) f.GetType().Name = "DialogForm",
               Sub(f)
                   Dim flags As BindingFlags = BindingFlags.Instance Or BindingFlags.NonPublic
                   Dim dialog As Object = f.GetType().GetField("owner", flags).GetValue(f)
                   DirectCast(GetType(FileDialog).GetField("fileNameComboBox", flags).GetValue(dialog), ComboBox).Text = path
                   DirectCast(GetType(FileDialog).GetField("openSaveButton", flags).GetValue(dialog), Button).PerformClick()
               End Sub)
    End Sub

    Public Sub Expect(ByVal match As Func(Of Form, Boolean), ByVal act As Action(Of Form))
        Expected.Enqueue(Tuple.Create(match, act))
    End Sub

    ''' <summary>True when every expected window has been met.</summary>
    Public ReadOnly Property AllAnswered As Boolean
        Get
            Return Expected.Count = 0
        End Get
    End Property

    Private Sub Poll_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles Poll.Tick
        Dim top As Form = Application.OpenForms.Cast(Of Form)().LastOrDefault(Function(f) f.Visible)
        If top Is Nothing Then Return
        If top.GetType().Name = "MessageBoxForm" AndAlso (Expected.Count = 0 OrElse Not Expected.Peek().Item1(top)) Then
            ' A message nobody expected fails the test instead of blocking it.
            If Failure Is Nothing Then Failure = New Xunit.Sdk.XunitException("Unexpected message: " & MessageText(top))
            AllControls(top).OfType(Of Button)().First().PerformClick()
            Return
        End If
        If Expected.Count > 0 AndAlso Expected.Peek().Item1(top) Then
            Dim handler = Expected.Dequeue()
            ' Posted, not run inside the tick: Mono holds a timer back while its tick is busy, and
            ' the handler may open nested modal windows that need further answers.
            top.BeginInvoke(New Action(Sub()
                                           Try
                                               handler.Item2.Invoke(top)
                                           Catch ex As Exception
                                               Abort(ex)
                                           End Try
                                       End Sub))
        End If
    End Sub

    ''' <summary>Keeps the first failure of a handler and closes every window so the body returns.</summary>
    Private Sub Abort(ByVal ex As Exception)
        If Failure Is Nothing Then Failure = ex
        Expected.Clear()
        For Each f As Form In Application.OpenForms.Cast(Of Form)().Reverse().Where(Function(x) x.Visible).ToList()
            f.Close()
        Next
    End Sub

    ''' <summary>The text of Mono's message box window (kept in a private field).</summary>
    Public Function MessageText(ByVal box As Form) As String
        Dim field As FieldInfo = box.GetType().GetField("msgbox_text", BindingFlags.Instance Or BindingFlags.NonPublic)
        Return CStr(field.GetValue(box))
    End Function

    Public Function AllControls(ByVal parent As Control) As IEnumerable(Of Control)
        Return parent.Controls.Cast(Of Control)().SelectMany(Function(c) {c}.Concat(AllControls(c)))
    End Function

    ''' <summary>Calls a private method of the program (an event handler, an Init routine).</summary>
    Public Function Invoke(ByVal target As Object, ByVal name As String, ParamArray args As Object()) As Object
        Dim t As Type = If(TypeOf target Is Type, DirectCast(target, Type), target.GetType())
        Dim m As MethodInfo = t.GetMethods(BindingFlags.Instance Or BindingFlags.Static Or BindingFlags.Public Or BindingFlags.NonPublic).
            First(Function(x) x.Name = name AndAlso x.GetParameters().Length = args.Length)
        Try
            Return m.Invoke(If(TypeOf target Is Type, Nothing, target), args)
        Catch ex As TargetInvocationException
            ExceptionDispatchInfo.Capture(ex.InnerException).Throw()
            Return Nothing
        End Try
    End Function
End Module
