Imports System.IO

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>What the tests share: the stand-ins of stubs/ on PATH with their state in a folder of
''' the test run's own, the window as the program opens it, and answers to the dialogs it shows.</summary>
Friend Module Desktop
    Friend ReadOnly StubDir As String = Path.Combine(Path.GetTempPath(), "wsb-tests-" & Process.GetCurrentProcess().Id)

    ''' <summary>Puts stubs/ first on PATH and sets the Dism stand-in's feature state; clears what
    ''' the explorer and ShutDown stand-ins kept.</summary>
    Friend Sub UseStandIns(featureState As String)
        If Environment.GetEnvironmentVariable("WSB_STUB_DIR") <> StubDir Then
            Dim dir As New DirectoryInfo(AppContext.BaseDirectory)
            Do Until Directory.Exists(Path.Combine(dir.FullName, "stubs"))
                dir = dir.Parent
            Loop
            Environment.SetEnvironmentVariable("PATH", Path.Combine(dir.FullName, "stubs") & ":" & Environment.GetEnvironmentVariable("PATH"))
            Environment.SetEnvironmentVariable("WSB_STUB_DIR", StubDir)
            Directory.CreateDirectory(StubDir)
        End If
        File.WriteAllText(Path.Combine(StubDir, "feature"), featureState)
        File.Delete(Path.Combine(StubDir, "last.wsb"))
        File.Delete(Path.Combine(StubDir, "shutdown.log"))
    End Sub

    ''' <summary>Opens Form1 as the program does with no file argument (the test host's own
    ''' arguments are not the program's).</summary>
    Friend Function OpenWindow(featureState As String) As Form1
        UseStandIns(featureState)
        GetType(ApplicationServices.ConsoleApplicationBase).GetProperty("InternalCommandLine", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).
            SetValue(Global.WindowsSandBoxLauncher.My.MyProject.Application, New ObjectModel.ReadOnlyCollection(Of String)({}))
        Dim window As New Form1
        window.Show()
        Return window
    End Function

    ''' <summary>Runs answer on the next modal form (a message box or the folder dialog) once it shows.</summary>
    Friend Sub OnNextDialog(answer As Action(Of Form))
        Dim poll As New Timer With {.Interval = 100}
        AddHandler poll.Tick, Sub()
                                  Dim dialog As Form = Application.OpenForms.Cast(Of Form).FirstOrDefault(Function(f) f.Modal AndAlso f.Visible)
                                  If dialog Is Nothing Then Exit Sub
                                  poll.Dispose()
                                  answer(dialog)
                              End Sub
        poll.Start()
    End Sub

    ''' <summary>Clicks the button that reads text on a message box.</summary>
    Friend Sub Click(dialog As Form, text As String)
        dialog.Controls.OfType(Of Button).First(Function(b) b.Text.Replace("&", "") = text).PerformClick()
    End Sub
End Module
