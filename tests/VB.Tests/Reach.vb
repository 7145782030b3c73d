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
            Threading.Thread.Sleep(10)
        Loop
    End Sub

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
End Module
