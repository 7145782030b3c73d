Imports System.Reflection

''' <summary>
''' Test access to the main window's private state, for setups that begin behind the licence or
''' login check, and a message pump for the window's Invoke calls.
''' </summary>
Friend Module Reach
    Private Const Flags As BindingFlags = BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public

    ''' <summary>
    ''' A field by name; a WithEvents field is kept by the compiler as _name.
    ''' </summary>
    Private Function FieldOf(target As Object, name As String) As FieldInfo
        Return If(target.GetType().GetField(name, Flags), target.GetType().GetField("_" & name, Flags))
    End Function

    Function GetField(Of T)(target As Object, name As String) As T
        Return CType(FieldOf(target, name).GetValue(target), T)
    End Function

    Sub SetField(target As Object, name As String, value As Object)
        FieldOf(target, name).SetValue(target, value)
    End Sub

    Sub CallPrivate(target As Object, name As String, ParamArray args As Object())
        target.GetType().GetMethod(name, Flags).Invoke(target, args)
    End Sub

    ''' <summary>
    ''' Processes window messages until the condition holds; fails after the timeout.
    ''' </summary>
    Sub PumpUntil(condition As Func(Of Boolean), Optional timeoutMs As Integer = 5000)
        Dim watch = Stopwatch.StartNew()
        Do Until condition()
            Assert.True(watch.ElapsedMilliseconds < timeoutMs, "timed out")
            Application.DoEvents()
            Dim context = TryCast(Threading.SynchronizationContext.Current, PumpContext)
            Dim posted As Action = Nothing
            While context IsNot Nothing AndAlso context.Posted.TryDequeue(posted)
                posted()
            End While
            Threading.Thread.Sleep(10)
        Loop
    End Sub

    ''' <summary>
    ''' Plays the part of the UI thread's synchronization context: what is posted to it runs on the
    ''' test's thread while PumpUntil pumps. (Mono's Windows Forms context sends everything to the
    ''' thread that used it first, which in a test run is not always the test's.)
    ''' </summary>
    Private Class PumpContext
        Inherits Threading.SynchronizationContext
        Public ReadOnly Posted As New Concurrent.ConcurrentQueue(Of Action)
        Public Overrides Sub Post(d As Threading.SendOrPostCallback, state As Object)
            Posted.Enqueue(Sub() d(state))
        End Sub
    End Class

    ''' <summary>
    ''' Runs act on the first open form of type TForm once it shows (for modal dialogs).
    ''' </summary>
    Sub WhenShown(Of TForm As Form)(act As Action(Of TForm))
        Dim timer As New Timer With {.Interval = 50}
        AddHandler timer.Tick, Sub()
                                   Dim dialog = Application.OpenForms.OfType(Of TForm)().FirstOrDefault(Function(f) f.Visible)
                                   If dialog IsNot Nothing Then
                                       timer.Stop()
                                       act(dialog)
                                   End If
                               End Sub
        timer.Start()
    End Sub

    ''' <summary>
    ''' Runs act as on the program's UI thread: awaits and BackgroundWorker completions come back to
    ''' this thread while PumpUntil pumps.
    ''' </summary>
    Sub OnUiContext(act As Action)
        Dim previous = Threading.SynchronizationContext.Current
        Threading.SynchronizationContext.SetSynchronizationContext(New PumpContext())
        Try
            act()
        Finally
            Threading.SynchronizationContext.SetSynchronizationContext(previous)
        End Try
    End Sub

    ''' <summary>
    ''' Clicks the button with this text on the next dialog that shows one (Mono shows message boxes
    ''' and file dialogs as forms), then runs andThen.
    ''' </summary>
    Sub ClickWhenShown(buttonText As String, Optional andThen As Action = Nothing)
        Dim timer As New Timer With {.Interval = 50}
        AddHandler timer.Tick, Sub()
                                   For Each dialog In Application.OpenForms.Cast(Of Form)().Where(Function(f) f.Visible AndAlso TypeOf f IsNot EDriveStudio.MainWindow).ToList()
                                       Dim button = ButtonsOf(dialog).FirstOrDefault(Function(b) b.Text = buttonText)
                                       If button IsNot Nothing Then
                                           timer.Stop()
                                           button.PerformClick()
                                           andThen?.Invoke()
                                           Return
                                       End If
                                   Next
                               End Sub
        timer.Start()
    End Sub

    Private Function ButtonsOf(parent As Control) As IEnumerable(Of Button)
        Return parent.Controls.OfType(Of Button)().Concat(parent.Controls.Cast(Of Control)().SelectMany(AddressOf ButtonsOf))
    End Function
End Module
