''' <summary>
''' Base of the tests: a stand-in controller started for the test on 127.0.0.1, a folder of its own,
''' and a timer that closes each message box as it opens and keeps its text in Messages.
''' </summary>
Public MustInherit Class Harness
    Implements IDisposable

    Protected ReadOnly Folder As String = Path.Combine(Path.GetTempPath(), "rmc-tests-" & Guid.NewGuid().ToString("N"))
    Protected ReadOnly Messages As New List(Of String)
    Private ReadOnly closer As New Timer With {.Interval = 100}
    Private controller As Process

    Protected Sub New()
        Directory.CreateDirectory(Folder)
        ' Mono's Reset keeps what was saved, so the settings the tests rely on are set here.
        WindowsApplication1.My.MySettings.Default.PlotDataItems = Nothing
        WindowsApplication1.My.MySettings.Default.FileType = "RMC Plot"
        AddHandler closer.Tick, Sub()
                                    For Each box In Application.OpenForms.Cast(Of Form)().Where(Function(f) f.GetType().Name = "MessageBoxForm").ToList()
                                        Messages.Add(box.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(box))
                                        box.Close()
                                    Next
                                End Sub
        closer.Start()
    End Sub

    ''' <summary>
    ''' Starts the stand-in controller with these arguments and waits until it listens.
    ''' </summary>
    Protected Sub StartController(ParamArray arguments As String())
        Dim program = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Controller.exe")
        controller = Process.Start(New ProcessStartInfo("mono", """" & program & """ " & String.Join(" ", arguments)) With {
            .UseShellExecute = False, .RedirectStandardOutput = True})
        Assert.StartsWith("Listening", controller.StandardOutput.ReadLine())
    End Sub

    Protected Sub StopController()
        controller.Kill()
        controller.WaitForExit()
        controller = Nothing
    End Sub

    ''' <summary>
    ''' A plot file of items columns and samples rows: item i at sample j holds first + i * 1000 + j.
    ''' </summary>
    Protected Function PlotFile(items As Integer, samples As Integer, Optional first As Integer = 0) As String
        Return WriteFile(Enumerable.Range(0, items).Select(Function(i) CStr(8195 + i)),
            Enumerable.Range(0, samples).Select(Function(j) Enumerable.Range(0, items).Select(Function(i) CStr(first + i * 1000 + j))))
    End Function

    Protected Function WriteFile(header As IEnumerable(Of String), rows As IEnumerable(Of IEnumerable(Of String))) As String
        Dim name = Path.Combine(Folder, Guid.NewGuid().ToString("N") & ".csv")
        File.WriteAllLines(name, {String.Join(",", header)}.Concat(rows.Select(Function(row) String.Join(",", row))))
        Return name
    End Function

    ''' <summary>
    ''' Lets the window run until condition holds, for five seconds at the most.
    ''' </summary>
    Protected Shared Function WaitFor(condition As Func(Of Boolean)) As Boolean
        Dim clock = Stopwatch.StartNew()
        Do Until condition() OrElse clock.ElapsedMilliseconds > 5000
            Application.DoEvents()
            Threading.Thread.Sleep(20)
        Loop
        Return condition()
    End Function

    ''' <summary>
    ''' A private member of a window, such as a control the designer declares Private.
    ''' </summary>
    Protected Shared Function Member(owner As Object, name As String) As Object
        Dim flags = Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance
        Dim withEventsMember = owner.GetType().GetProperty(name, flags)
        Return If(withEventsMember IsNot Nothing, withEventsMember.GetValue(owner), owner.GetType().GetField(name, flags).GetValue(owner))
    End Function

    Public Overridable Sub Dispose() Implements IDisposable.Dispose
        For Each window In Application.OpenForms.Cast(Of Form)().ToList()
            window.Close()
        Next
        closer.Dispose()
        If controller IsNot Nothing Then StopController()
        Directory.Delete(Folder, True)
    End Sub

End Class
