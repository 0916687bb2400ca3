' What the tests share: the stand-ins' state under $HOME/.jvrsvc (the test command points HOME at a
' temporary folder), a fresh install, and answers to the program's message boxes.
Imports System.Reflection

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

Module Ui
    Public ReadOnly State As String = Path.Combine(Environment.GetEnvironmentVariable("HOME"), ".jvrsvc")
    Public ReadOnly Area As String = Path.Combine(State, "rdf")

    ' A new machine: no saved settings or data, the service installed by jvrsvc.exe -install (stopped).
    Public Sub Install()
        If Directory.Exists(State) Then Directory.Delete(State, True)
        Run("jvrsvc.exe", "-install").WaitForExit()
        Directory.CreateDirectory(Area)
    End Sub

    Public Function Run(ByVal exe As String, ByVal args As String) As Process
        Return Process.Start(New ProcessStartInfo(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, exe), args) With {.UseShellExecute = False})
    End Function

    Public Function ShowForm() As Form1
        Dim form As New Form1()
        form.Show()
        Application.DoEvents()
        Return form
    End Function

    ' Answers the message boxes that show while the program runs, one button text each, in turn;
    ' their texts are added to the list returned.
    Public Function Answer(ParamArray buttons As String()) As List(Of String)
        Dim texts As New List(Of String)
        Dim timer As New Timer() With {.Interval = 100}
        AddHandler timer.Tick,
            Sub()
                For Each box As Form In Application.OpenForms.Cast(Of Form).ToArray()
                    If box.GetType().Name <> "MessageBoxForm" OrElse texts.Count >= buttons.Length Then Continue For
                    texts.Add(CStr(box.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(box)))
                    box.Controls.OfType(Of Button).Single(Function(b) b.Text = buttons(texts.Count - 1)).PerformClick()
                Next
                If texts.Count = buttons.Length Then timer.Dispose()
            End Sub
        timer.Start()
        Return texts
    End Function

    ' Raises a control's event as Windows Forms does, through its protected On… method.
    Public Sub Raise(ByVal target As Object, ByVal name As String, ByVal e As EventArgs)
        target.GetType().GetMethod("On" & name, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(target, {e})
    End Sub
End Module
