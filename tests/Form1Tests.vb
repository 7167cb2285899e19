Imports System.IO

Public Class Form1Tests
    Private Const Settings As String = "Windows SandBox Launcher"

    <Fact>
    Public Sub Job01_WindowOpensAndFadesIn()
        Using window = OpenWindow("Enabled")
            Assert.Equal("Windows SandBox Launcher", window.Text)
            Assert.Equal("Version: 1.0.0", window.Label1.Text)
            Assert.NotNull(window.Icon)
            Assert.NotNull(window.btnFolderAdd.Image)
            Assert.StartsWith("Windows 10", window.ToolTip1.GetToolTip(window.PictureBox1))
            Dim deadline = Date.Now.AddSeconds(5)
            Do While window.Opacity < 1 AndAlso Date.Now < deadline
                Application.DoEvents()
            Loop
            Assert.Equal(1.0, window.Opacity)
        End Using
    End Sub

    <Fact>
    Public Sub Job03_StatusFollowsDism()
        Using window As New Form1
            UseStandIns("Enabled")
            Assert.True(window.IsSandBoxActive())
            Assert.Equal("SandBox Enabled", window.Label3.Text)
            UseStandIns("Disabled")
            Assert.False(window.IsSandBoxActive())
            Assert.Equal("SandBox Disabled", window.Label3.Text)
        End Using
    End Sub

    <Fact>
    Public Sub Job03_DisabledFeatureLocksTheOptions()
        Using window = OpenWindow("Disabled")
            Assert.Equal("Enable", window.Button1.Text)
            Assert.Equal(Color.Maroon, window.Label3.BackColor)
            Assert.False(window.cbvGPU.Enabled)
            Assert.False(window.GroupBox1.Enabled)
            Assert.True(window.Button1.Enabled)
        End Using
    End Sub

    <Fact>
    Public Sub Job03_AbsentFeatureIsReportedUnavailable()
        Using window As New Form1
            UseStandIns("Absent")
            Dim shown As Boolean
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
    Public Sub Job04_EnableRunsDismThenRestart()
        Using window As New Form1
            UseStandIns("Disabled")
            OnNextDialog(Sub(box) Click(box, "Yes"))
            window.Activate_SandBox_InSystem(True)
            Assert.Equal("Enabled", File.ReadAllText(Path.Combine(StubDir, "feature")).Trim)
            Dim deadline = Date.Now.AddSeconds(5)
            Do Until File.Exists(Path.Combine(StubDir, "shutdown.log")) OrElse Date.Now > deadline
                Threading.Thread.Sleep(100)
            Loop
            Assert.Equal("ShutDown /f /r /t 0", File.ReadAllText(Path.Combine(StubDir, "shutdown.log")).Trim)
        End Using
    End Sub

    <Fact>
    Public Sub Job04_FailedEnableAsksForNoRestart()
        Using window As New Form1
            UseStandIns("Absent")
            Dim shown As Boolean
            OnNextDialog(Sub(box)
                             shown = True
                             Click(box, "OK")
                         End Sub)
            window.Activate_SandBox_InSystem(True)
            Assert.True(shown)
            Assert.False(File.Exists(Path.Combine(StubDir, "shutdown.log")))
        End Using
    End Sub

    <Fact>
    Public Sub Job05_OptionsAreSavedAndRestored()
        Using window As New Form1
            window.cbvGPU.Checked = True
            window.cbNetwork.Checked = False
            Assert.Equal("True", GetSetting(Settings, "Settings", "vGPU"))
        End Using
        Using window As New Form1
            window.LoadSettings()
            Assert.True(window.cbvGPU.Checked)
            Assert.Equal(Color.Blue, window.cbvGPU.ForeColor)
            Assert.False(window.cbNetwork.Checked)
        End Using
    End Sub

    <Fact>
    Public Sub Job06_RamIsShownInGbSavedAndRestored()
        Using window As New Form1
            window.tbRAM.Value = 4500
            Assert.Equal("4.50 GB", window.Label2.Text)
        End Using
        Using window As New Form1
            window.LoadSettings()
            Assert.Equal(4500, window.tbRAM.Value)
        End Using
    End Sub

    <Fact>
    Public Sub Job08_LogonCommandIsSavedAndRestored()
        Using window As New Form1
            window.LoginCommand.Text = "cmd /c start notepad"
        End Using
        Using window As New Form1
            window.LoadSettings()
            Assert.Equal("cmd /c start notepad", window.LoginCommand.Text)
        End Using
    End Sub

    <Fact>
    Public Sub Job09_ResetRestoresDefaultsButKeepsTheCommand()
        Using window = OpenWindow("Enabled")
            window.cbvGPU.Checked = True
            window.cbAudio.Checked = False
            window.tbRAM.Value = 8000
            window.LoginCommand.Text = "notepad"
            window.Button2.PerformClick()
            Assert.False(window.cbvGPU.Checked)
            Assert.True(window.cbAudio.Checked)
            Assert.Equal(0, window.tbRAM.Value)
            Assert.Equal("0", GetSetting(Settings, "Settings", "RAM"))
            Assert.Equal("notepad", window.LoginCommand.Text)
        End Using
    End Sub

    <Fact>
    Public Sub Job11_ContextMenuKeysFollowTheCheckBox()
        Using window As New Form1
            window.cbAddTOMenu.Checked = True
            Dim command = Microsoft.Win32.Registry.ClassesRoot.OpenSubKey("*\Shell\Run_In_SandBox\command")
            Assert.EndsWith(" ""%1""", CStr(command.GetValue("")))
            Assert.True(window.IsContextMenuExist())
            window.cbAddTOMenu.Checked = False
            Assert.Null(Microsoft.Win32.Registry.ClassesRoot.OpenSubKey("*\Shell\Run_In_SandBox"))
        End Using
    End Sub
End Class
