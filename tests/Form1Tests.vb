Imports System.IO

''' <summary>
''' Tests share the saved settings under Settings and the files in StubDir, so each asserts only on
''' values it set itself.
''' </summary>
Public Class Form1Tests
    ''' <summary>
    ''' Name under which the program keeps its options; GetSetting reads them back as strings.
    ''' </summary>
    Private Const Settings As String = "Windows SandBox Launcher"
    ''' <summary>The built program beside the tests (not the test runner's shadow copy).</summary>
    Private Shared ReadOnly ProgramPath As String = Path.Combine(AppContext.BaseDirectory, "WindowsSandBoxLauncher.exe")

    <Fact>
    Public Sub WindowOpensAndFadesIn()
        Using window = OpenWindow("Enabled")
            Assert.Equal("Windows SandBox Launcher", window.Text)
            Assert.Equal("Version: 1.0.0", window.Label1.Text)
            Assert.NotNull(window.Icon)
            Assert.NotNull(window.btnFolderAdd.Image)
            Assert.StartsWith("Windows 10", window.ToolTip1.GetToolTip(window.PictureBox1))
            ' Pumping messages for two seconds gives the fade time to finish before full opacity
            ' is expected.
            Pump(2000)
            Assert.Equal(1.0, window.Opacity)
        End Using
    End Sub

    <Fact>
    Public Sub RunAsAdminStartsTheProgramAgainWithTheFirstArgument()
        Dim document = Path.Combine(StubDir, "a.txt")
        Using window As New Form1
            ' UseStandIns creates StubDir on first use, so it must run before the document is
            ' written there.
            UseStandIns("Enabled")
            File.WriteAllText(document, "")
            ' The relaunched program's configuration should open the file by name inside the
            ' sandbox, with quotes escaped as &quot;, and up to a minute is allowed for it.
            window.RunAsAdmin(ProgramPath, document, ProcessWindowStyle.Normal, True)
            Assert.Contains("<Command>explorer.exe &quot;C:\StartUpRunInSandbox\a.txt&quot;</Command>", WaitForStandInFile("last.wsb", 60))
        End Using
    End Sub

    <Fact>
    Public Sub YesAtThePromptRestartsWithTheWholePath()
        ' Spaces in both the folder and the file name show whether the path survives the restart
        ' as one argument.
        Dim document = Path.Combine(StubDir, "my docs", "a b.txt")
        UseStandIns("Enabled")
        ' The user nobody is no admin; it reaches this run's display through a readable copy of its key.
        Dim start As New ProcessStartInfo("setpriv", String.Format("--reuid=nobody --regid=nogroup --clear-groups mono ""{0}"" ""{1}""", ProgramPath, document)) With {.UseShellExecute = False}
        start.EnvironmentVariables("XAUTHORITY") = Path.Combine(StubDir, "Xauthority")
        ' XAUTHORITY must be set for the test process itself, since its file is read here.
        File.WriteAllBytes(start.EnvironmentVariables("XAUTHORITY"), File.ReadAllBytes(Environment.GetEnvironmentVariable("XAUTHORITY")))
        Dim first = Process.Start(start)
        ' xdotool waits up to 30 seconds for a visible window titled exactly Yes, then clicks nine
        ' pixels into it.
        Process.Start("xdotool", "search --sync --onlyvisible --name ^Yes$ mousemove --window %1 9 9 click 1").WaitForExit(30000)
        Dim deadline = Date.Now.AddSeconds(30)
        Dim restarted As String() = Nothing
        ' Looks through /proc for a process other than the first whose arguments include one under
        ' StubDir/my, and appends its /proc path so it can be killed; if none shows within 30
        ' seconds, restarted stays Nothing and the next line throws.
        Do While restarted Is Nothing AndAlso Date.Now < deadline
            restarted = Directory.GetDirectories("/proc").Where(Function(pid) pid <> "/proc/" & first.Id AndAlso File.Exists(pid & "/cmdline")).
                Select(Function(pid) File.ReadAllText(pid & "/cmdline").Split(ChrW(0)).Concat({pid}).ToArray).FirstOrDefault(Function(args) args.Any(Function(arg) arg.StartsWith(Path.Combine(StubDir, "my"))))
        Loop
        ' "/proc/1234" minus its six-character prefix gives pid 1234.
        Process.GetProcessById(CInt(restarted.Last.Substring(6))).Kill()
        ' The argument after the program path must be the whole document path, not a piece split
        ' at a space.
        Assert.Equal(document, restarted(Array.IndexOf(restarted, ProgramPath) + 1))
    End Sub

    <Fact>
    Public Sub StatusFollowsDism()
        Using window As New Form1
            UseStandIns("Enabled")
            ' Each call asks the Dism stub again, so Label3 follows the state switched between
            ' calls.
            Assert.True(window.IsSandBoxActive())
            Assert.Equal("SandBox Enabled", window.Label3.Text)
            UseStandIns("Disabled")
            Assert.False(window.IsSandBoxActive())
            Assert.Equal("SandBox Disabled", window.Label3.Text)
        End Using
    End Sub

    <Fact>
    Public Sub DisabledFeatureLocksTheOptions()
        ' A disabled feature leaves only Button1 usable, offering Enable.
        Using window = OpenWindow("Disabled")
            Assert.Equal("Enable", window.Button1.Text)
            Assert.Equal(Color.Maroon, window.Label3.BackColor)
            Assert.False(window.cbvGPU.Enabled)
            Assert.False(window.GroupBox1.Enabled)
            Assert.True(window.Button1.Enabled)
        End Using
    End Sub

    <Fact>
    Public Sub AbsentFeatureIsReportedUnavailable()
        Using window As New Form1
            UseStandIns("Absent")
            Dim shown As Boolean
            ' The answer is registered before the blocking call: the message box runs its own
            ' message loop, which still fires the polling timer that clicks OK.
            OnNextDialog(Sub(box)
                             shown = True
                             Click(box, "OK")
                         End Sub)
            Assert.False(window.IsSandBoxActive())
            Assert.True(shown)
            Assert.Equal("SandBox Unavailable", window.Label3.Text)
        End Using
    End Sub

    <Fact>
    Public Sub EnableRunsDismThenRestart()
        Using window As New Form1
            UseStandIns("Disabled")
            OnNextDialog(Sub(box) Click(box, "Yes"))
            ' The Dism stub records Enabled, and Yes to the restart question makes the program
            ' call ShutDown, whose stub logs the command.
            window.Activate_SandBox_InSystem(True)
            Assert.Equal("Enabled", File.ReadAllText(Path.Combine(StubDir, "feature")).Trim)
            Assert.Equal("ShutDown /f /r /t 0", WaitForStandInFile("shutdown.log", 5).Trim)
        End Using
    End Sub

    <Fact>
    Public Sub FailedEnableAsksForNoRestart()
        Using window As New Form1
            UseStandIns("Absent")
            Dim shown As Boolean
            OnNextDialog(Sub(box)
                             shown = True
                             Click(box, "OK")
                         End Sub)
            window.Activate_SandBox_InSystem(True)
            Assert.True(shown)
            ' Failure ends at the message box; UseStandIns removed any earlier shutdown log, so a
            ' missing log means no restart was asked for.
            Assert.False(File.Exists(Path.Combine(StubDir, "shutdown.log")))
        End Using
    End Sub

    <Fact>
    Public Sub OptionsAreSavedAndRestored()
        Using window As New Form1
            ' Ticking saves at once, with no save call, and the stored value reads back as "True".
            window.cbvGPU.Checked = True
            window.cbNetwork.Checked = False
            Assert.Equal("True", GetSetting(Settings, "Settings", "vGPU"))
        End Using
        Using window As New Form1
            window.LoadSettings()
            Assert.True(window.cbvGPU.Checked)
            ' A restored ticked option is also drawn in blue.
            Assert.Equal(Color.Blue, window.cbvGPU.ForeColor)
            Assert.False(window.cbNetwork.Checked)
        End Using
    End Sub

    <Fact>
    Public Sub RamIsShownInGbSavedAndRestored()
        Using window As New Form1
            window.tbRAM.Value = 4500
            ' Megabytes are divided by 1000 and shown with two decimals: 4500 gives 4.5, shown as
            ' "4.50 GB".
            Assert.Equal("4.50 GB", window.Label2.Text)
        End Using
        Using window As New Form1
            window.LoadSettings()
            Assert.Equal(4500, window.tbRAM.Value)
        End Using
    End Sub

    <Fact>
    Public Sub LogonCommandIsSavedAndRestored()
        Using window As New Form1
            window.LoginCommand.Text = "cmd /c start notepad"
        End Using
        Using window As New Form1
            window.LoadSettings()
            Assert.Equal("cmd /c start notepad", window.LoginCommand.Text)
        End Using
    End Sub

    <Fact>
    Public Sub ResetRestoresDefaultsButKeepsTheCommand()
        Using window = OpenWindow("Enabled")
            window.cbvGPU.Checked = True
            window.cbAudio.Checked = False
            window.tbRAM.Value = 8000
            window.LoginCommand.Text = "notepad"
            ' Button2 restores the defaults (vGPU off, audio on, RAM 0), saves RAM as "0", and
            ' leaves the logon command alone.
            window.Button2.PerformClick()
            Assert.False(window.cbvGPU.Checked)
            Assert.True(window.cbAudio.Checked)
            Assert.Equal(0, window.tbRAM.Value)
            Assert.Equal("0", GetSetting(Settings, "Settings", "RAM"))
            Assert.Equal("notepad", window.LoginCommand.Text)
        End Using
    End Sub

    <Fact>
    Public Sub ContextMenuKeysFollowTheCheckBox()
        Using window As New Form1
            window.cbAddTOMenu.Checked = True
            Dim command = Microsoft.Win32.Registry.ClassesRoot.OpenSubKey("*\Shell\Run_In_SandBox\command")
            ' The command ends in a quoted %1 so a clicked file's path reaches the program as one
            ' argument.
            Assert.EndsWith(" ""%1""", CStr(command.GetValue("")))
            Assert.True(window.IsContextMenuExist())
            window.cbAddTOMenu.Checked = False
            ' Unticking removes the whole Run_In_SandBox key, not only its command subkey.
            Assert.Null(Microsoft.Win32.Registry.ClassesRoot.OpenSubKey("*\Shell\Run_In_SandBox"))
        End Using
    End Sub

    <Fact>
    Public Sub AddMapsAFolderAndKeepsIt()
        Using window = OpenWindow("Enabled")
            ' Rows restored from earlier tests are cleared so the added folder lands at index 0.
            window.dgvFolders.Rows.Clear()
            OnNextDialog(Sub(dialog) Fill(dialog, "/srv/in", "C:\in", True))
            window.btnFolderAdd.PerformClick()
            Assert.Equal({"/srv/in", "C:\in", "True"}, Cells(window, 0))
        End Using
        Using window As New Form1
            window.LoadSettings()
            Assert.Equal({"/srv/in", "C:\in", "True"}, Cells(window, 0))
            ' The read-only cell comes back as a Boolean value, not a string.
            Assert.IsType(Of Boolean)(window.dgvFolders.Rows(0).Cells(2).Value)
        End Using
    End Sub

    <Fact>
    Public Sub AddRefusesAHostFolderAlreadyListed()
        Using window = WindowWithOneFolder("", False)
            Dim refused As Boolean
            OnNextDialog(Sub(dialog)
                             ' Padding spaces do not get past the duplicate check.
                             Fill(dialog, " /srv/in ", "", True)
                             ' The refusal box shows while the dialog's OK is handled, so its
                             ' answer is registered inside the first answer, before Fill clicks
                             ' OK.
                             OnNextDialog(Sub(box)
                                              refused = True
                                              Click(box, "OK")
                                          End Sub)
                         End Sub)
            window.btnFolderAdd.PerformClick()
            Assert.True(refused)
            Assert.Equal(1, window.dgvFolders.Rows.Count)
        End Using
    End Sub

    <Fact>
    Public Sub EditFillsTheDialogAndChangesTheRow()
        Using window = WindowWithOneFolder("C:\in", True)
            Dim shown As String = ""
            OnNextDialog(Sub(dialog)
                             With DirectCast(dialog, frmAddFolder)
                                 ' The dialog is read before Fill changes it: edit mode labels OK
                                 ' as Apply, and a non-empty sandbox folder leaves TextBox2
                                 ' editable.
                                 shown = String.Join("|", .OK_Button.Text, .TextBox1.Text, .TextBox2.Text, .TextBox2.ReadOnly, .CheckBox1.Checked)
                             End With
                             Fill(dialog, "/srv/out", "", False)
                         End Sub)
            window.btnFolderEdit.PerformClick()
            Assert.Equal("Apply|/srv/in|C:\in|False|True", shown)
            Assert.Equal({"/srv/out", "", "False"}, Cells(window, 0))
            ' Host, sandbox folder and flag are joined with "|", so /srv/out, "" and False give
            ' "/srv/out||False".
            Assert.StartsWith("/srv/out||False", GetSetting(Settings, "Settings", "Folders"))
        End Using
    End Sub

    <Fact>
    Public Sub DeleteAsksAndRemovesTheSelectedRow()
        Using window = WindowWithOneFolder("", False)
            ' Pumping lets the form react to the current cell set earlier before the button states
            ' are checked.
            Pump(300)
            Assert.True(window.btnFolderDelete.Enabled)
            OnNextDialog(Sub(box) Click(box, "Yes"))
            window.btnFolderDelete.PerformClick()
            Assert.Equal(0, window.dgvFolders.Rows.Count)
            ' With no rows left, Folders is saved as an empty string.
            Assert.Equal("", GetSetting(Settings, "Settings", "Folders"))
            Pump(300)
            Assert.False(window.btnFolderDelete.Enabled)
            Assert.False(window.btnFolderEdit.Enabled)
        End Using
    End Sub

    <Fact>
    Public Sub StartWritesTheWindowAsWsbForExplorer()
        Using window As New Form1
            UseStandIns("Enabled")
            window.cbvGPU.Checked = True
            window.tbRAM.Value = 2000
            ' The host path and the command hold &, quotes and angle brackets, which must appear
            ' escaped in the file.
            window.dgvFolders.Rows.Add("/srv/a&b", "", True)
            window.LoginCommand.Text = "cmd /c ""<x>"""
            ' The explorer stub keeps the file it was handed as last.wsb.
            Assert.True(window.RunSandBox(window.GetWSBConfiguration()))
            ' The expected lines also fix element order and indentation: options sit two spaces
            ' in, while MappedFolders and LogonCommand start at the margin.
            Assert.Equal({"<Configuration>", "  <VGpu>True</VGpu>", "  <Networking>True</Networking>",
                          "  <ClipboardRedirection>True</ClipboardRedirection>", "  <PrinterRedirection>False</PrinterRedirection>",
                          "  <ProtectedClient>False</ProtectedClient>", "  <AudioInput>True</AudioInput>",
                          "  <VideoInput>False</VideoInput>", "  <MemoryInMB>2000</MemoryInMB>",
                          "<MappedFolders>", "  <MappedFolder>", "    <HostFolder>/srv/a&amp;b</HostFolder>",
                          "    <SandboxFolder></SandboxFolder>", "    <ReadOnly>True</ReadOnly>", "  </MappedFolder>",
                          "</MappedFolders>", "<LogonCommand>", "  <Command>cmd /c &quot;&lt;x&gt;&quot;</Command>",
                          "</LogonCommand>", "</Configuration>"}, File.ReadAllLines(Path.Combine(StubDir, "last.wsb")))
        End Using
    End Sub

    <Fact>
    Public Sub NoFoldersOrCommandLeaveOutTheirBlocks()
        Using window As New Form1
            ' With no folder rows and no logon command, both optional blocks are left out.
            Dim wsb = window.GetWSBConfiguration()
            Assert.DoesNotContain("<MappedFolders>", wsb)
            Assert.DoesNotContain("<LogonCommand>", wsb)
            Assert.Equal("</Configuration>", wsb.Last)
        End Using
    End Sub

    <Fact>
    Public Sub FileArgumentOpensItsFolderInTheSandbox()
        Dim folder = Path.Combine(StubDir, "docs")
        Dim document = Path.Combine(folder, "a b.txt")
        UseStandIns("Disabled")
        Directory.CreateDirectory(folder)
        File.WriteAllText(document, "")
        ' With the feature disabled the program must end within ten seconds and start no sandbox.
        Assert.True(RunProgram(document, 10))
        Assert.False(File.Exists(Path.Combine(StubDir, "last.wsb")))
        UseStandIns("Enabled")
        ' Once enabled, the file's folder is mapped read-only as C:\StartUpRunInSandbox and
        ' explorer opens the file there by name.
        Assert.True(RunProgram(document, 60))
        Dim wsb = File.ReadAllText(Path.Combine(StubDir, "last.wsb"))
        Assert.Contains("<HostFolder>" & folder & "</HostFolder>", wsb)
        Assert.Contains("<SandboxFolder>C:\StartUpRunInSandbox</SandboxFolder>", wsb)
        Assert.Contains("<ReadOnly>True</ReadOnly>", wsb)
        Assert.Contains("<Command>explorer.exe &quot;C:\StartUpRunInSandbox\a b.txt&quot;</Command>", wsb)
    End Sub

    ''' <summary>Starts the built program with a file argument; True when it ended within seconds.</summary>
    Private Shared Function RunProgram(argument As String, seconds As Integer) As Boolean
        Using program = Process.Start(New ProcessStartInfo("mono", String.Format("""{0}"" ""{1}""", ProgramPath, argument)) With {.UseShellExecute = False})
            ' On timeout this returns False and leaves the program running; leaving Using only
            ' releases the handle.
            Return program.WaitForExit(seconds * 1000)
        End Using
    End Function

    ''' <summary>What a stand-in wrote to its folder, once it has.</summary>
    Private Shared Function WaitForStandInFile(name As String, seconds As Integer) As String
        Dim deadline = Date.Now.AddSeconds(seconds)
        ' Polls every 100 ms until the file exists or the deadline passes; if it never appears,
        ' ReadAllText throws and the test fails.
        Do Until File.Exists(Path.Combine(StubDir, name)) OrElse Date.Now > deadline
            Threading.Thread.Sleep(100)
        Loop
        ' The extra pause gives the writer time to finish.
        Threading.Thread.Sleep(100)
        Return File.ReadAllText(Path.Combine(StubDir, name))
    End Function

    ''' <summary>The window with /srv/in alone in the grid, selected.</summary>
    Private Shared Function WindowWithOneFolder(sandbox As String, isReadOnly As Boolean) As Form1
        Dim window = OpenWindow("Enabled")
        window.dgvFolders.Rows.Clear()
        window.dgvFolders.Rows.Add("/srv/in", sandbox, isReadOnly)
        ' Setting the current cell selects the only row, which edit and delete act on.
        window.dgvFolders.CurrentCell = window.dgvFolders.Rows(0).Cells(0)
        Return window
    End Function

    Private Shared Sub Fill(dialog As Form, host As String, sandbox As String, isReadOnly As Boolean)
        With DirectCast(dialog, frmAddFolder)
            .TextBox1.Text = host
            ' CheckBox2 goes before TextBox2 because ticking it clears TextBox2.
            .CheckBox2.Checked = (sandbox = "")
            .TextBox2.Text = sandbox
            .CheckBox1.Checked = isReadOnly
            ' OK sets DialogResult.OK and closes, returning control to the form that opened the
            ' dialog.
            .OK_Button.PerformClick()
        End With
    End Sub

    Private Shared Function Cells(window As Form1, row As Integer) As String()
        Return window.dgvFolders.Rows(row).Cells.Cast(Of DataGridViewCell).Select(Function(c) CStr(c.Value)).ToArray
    End Function

    Private Shared Sub Pump(milliseconds As Integer)
        ' DoEvents in a busy loop runs window messages, including the timers OnNextDialog starts,
        ' until the deadline.
        Dim deadline = Date.Now.AddMilliseconds(milliseconds)
        Do While Date.Now < deadline
            Application.DoEvents()
        Loop
    End Sub
End Class
