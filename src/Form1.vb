' Runs a form that checks whether the Windows Sandbox feature is enabled, lets the user set
' sandbox options, and launches a sandbox from a generated .wsb file. Form1_Load asks Dism for the
' feature state through IsSandBoxActive, and that call also writes the status into Label3. It then
' either loads saved options or locks the form and turns Button1 into an "Enable" button. When a
' file path is passed on the command line, the form skips its normal display, maps that file's
' folder and opens the sandbox straight away. Option changes are saved one control at a time
' through SaveSettings, and the isLoading flag keeps these saves from firing while the form is
' being filled in.
Imports System.ComponentModel
Imports Microsoft.Win32

Public Class Form1
    ''' <summary>
    ''' Stays True for all of Form1_Load. Every change handler checks it, so control changes made
    ''' while loading, including those from LoadSettings, are not written back to the stored
    ''' settings.
    ''' </summary>
    Dim isLoading As Boolean = False

    ''' <summary> Check for admin rights.</summary>
    ''' <returns>Return "True" if user is admin.</returns>
    Public Function IsAdministrator() As Boolean
        ' Checks the token of the current process, so it reports whether this run is elevated.
        Dim identity As System.Security.Principal.WindowsIdentity = System.Security.Principal.WindowsIdentity.GetCurrent()
        Dim principal As System.Security.Principal.WindowsPrincipal = New System.Security.Principal.WindowsPrincipal(identity)
        Return principal.IsInRole(System.Security.Principal.WindowsBuiltInRole.Administrator)
    End Function

    ''' <summary> Startup route. Check for admin rights and asks to reload program in admin mode.</summary>
    ''' <param name="sender">Form</param>
    ''' <param name="e">Form</param>
    Private Sub Form1_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Set before any control is touched, so the Checked and Value changes below do not start
        ' SaveSettings.
        isLoading = True
        Me.Text = Application.ProductName
        Label1.Text = "Version: " & Application.ProductVersion

        ' Without elevation Dism can fail the feature query, so the user is offered an elevated
        ' restart before the status check runs.
        If Not IsAdministrator() Then
            If MsgBox(Application.ProductName & " require admin rights to check sandbox status." & vbNewLine & vbNewLine &
                      "Restart application with admin rights?",
                      MsgBoxStyle.YesNo Or MsgBoxStyle.Exclamation, Nothing) = MsgBoxResult.Yes Then
                Try
                    ' The runas verb only elevates through the shell, so UseShellExecute must be
                    ' True. The first argument goes on in quotes so a file launch survives the restart.
                    RunAsAdmin(Application.ExecutablePath, If(GetFirstStartArg = "", "", """" & GetFirstStartArg & """"), ProcessWindowStyle.Normal, True)
                    End
                Catch ex As Win32Exception
                    ' Elevation was cancelled, continue without admin rights.
                End Try
            End If
        End If

        ' IsSandBoxActive writes Label3.Text as a side effect, and the Else branch reads it to
        ' tell "unavailable" apart from "disabled".
        If IsSandBoxActive() Then
            PictureBox1.Image = My.Resources.Enabled
            Label3.BackColor = Color.Green
            Button1.Visible = True
            LoadSettings()
        Else
            ' On a machine where the feature is unavailable, IsSandBoxActive has already shown its
            ' message, and the process ends here.
            If Label3.Text = "SandBox Unavailable" Then
                Button1.Tag = "DISABLED"
                End
            End If
            PictureBox1.Image = My.Resources.Disabled
            Label3.BackColor = Color.Maroon
            ' Only top-level controls are visited. Labels and panels stay enabled and everything
            ' else is disabled, and PictureBox1 is then switched back on.
            For Each User_Controls As Control In Me.Controls
                If User_Controls.GetType Is GetType(System.Windows.Forms.Label) Or User_Controls.GetType Is GetType(System.Windows.Forms.Panel) Then
                Else
                    User_Controls.Enabled = False
                End If
            Next
            PictureBox1.Enabled = True
            cbAddTOMenu.Enabled = False
            Button1.Text = "Enable"
            ' The "DISABLED" tag tells Button1_Click to run feature activation instead of
            ' launching a sandbox. The command-line branch below also checks this tag.
            Button1.Tag = "DISABLED"
        End If

        ' A non-zero argument count counts as True. This is the path used by the shell
        ' context-menu entry, which passes the clicked file as the first argument.
        If My.Application.CommandLineArgs.Count Then
            ' With the feature off, a command-line launch quits silently instead of showing the
            ' form.
            If Button1.Tag = "DISABLED" Then End
            ' Drops the folders restored by LoadSettings, so only the launched file's folder is
            ' mapped, read-only. These rows are never saved, because isLoading is still True.
            dgvFolders.Rows.Clear()
            dgvFolders.Rows.Add({IO.Path.GetDirectoryName(GetFirstStartArg), "C:\StartUpRunInSandbox", True})
            ' For example, the argument D:\Docs\a.pdf maps D:\Docs to C:\StartUpRunInSandbox, and
            ' the logon command becomes explorer.exe "C:\StartUpRunInSandbox\a.pdf".
            LoginCommand.Text = "explorer.exe " & """C:\StartUpRunInSandbox\" & IO.Path.GetFileName(GetFirstStartArg) & """"
            If RunSandBox(GetWSBConfiguration()) Then
                ' Waits before the process ends, giving the launched sandbox time to start from
                ' the temporary .wsb file.
                Threading.Thread.Sleep(5000)
                End
            End If
        Else
            ' The fade-in runs only for the interactive form, not for a command-line launch.
            Timer2.Start()
        End If

        ' All done.
        isLoading = False
    End Sub

    ''' <summary>Returns Name or empty string.</summary>
    ''' <returns>String. Name or empty string, if no args.</returns>
    Public Function GetFirstStartArg() As String
        ' Index 0 is the first user argument; the executable path is not in this list. Load and
        ' its elevated restart both depend on this.
        If My.Application.CommandLineArgs.Count Then Return My.Application.CommandLineArgs.Item(0)
        Return ""
    End Function

    ''' <summary>Update RAM Value Label.</summary>
    ''' <param name="sender">Form</param>
    ''' <param name="e">Form</param>
    Private Sub tbRAM_Scroll(sender As Object, e As EventArgs) Handles tbRAM.Scroll, tbRAM.ValueChanged
        ' The trackbar value is the memory size in MB, shown as decimal GB. For example, 4096
        ' becomes 4.096 and is shown as "4.10 GB".
        Label2.Text = (tbRAM.Value / 1000).ToString("0.00") & " GB"
        If Not isLoading Then SaveSettings(sender)
    End Sub

    ''' <summary>Update delete/edit buttons when select another DataGridView row</summary>
    ''' <param name="sender">Form</param>
    ''' <param name="e">Form</param>
    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
        ' Timer1 polls the selection instead of handling a selection event, so both buttons are
        ' enabled only while at least one row is selected.
        btnFolderDelete.Enabled = (dgvFolders.SelectedRows.Count <> 0)
        btnFolderEdit.Enabled = (dgvFolders.SelectedRows.Count <> 0)
    End Sub

    ''' <summary>Add new MappedFolder row</summary>
    ''' <param name="sender">Form</param>
    ''' <param name="e">Form</param>
    Private Sub btnFolderAdd_Click(sender As Object, e As EventArgs) Handles btnFolderAdd.Click
        ' The add dialog's TextBox1 gives the host folder, TextBox2 the sandbox folder and
        ' CheckBox1 the read-only flag, in the same column order the grid uses.
        Using frmAddFolder As New frmAddFolder
            If frmAddFolder.ShowDialog(Me) = DialogResult.OK Then
                If dgvFolders.Rows.Count <> 0 Then
                    For Each Row As DataGridViewRow In dgvFolders.Rows
                        ' Compares the trimmed host folder with column 0 of every existing row,
                        ' and refuses to add a host folder that is already listed.
                        If Row.Cells(0).Value = frmAddFolder.TextBox1.Text.Trim Then
                            MsgBox("This Host Folder already added before.", MsgBoxStyle.Exclamation, Nothing)
                            Exit Sub
                        End If
                    Next
                End If
                dgvFolders.Rows.Add({frmAddFolder.TextBox1.Text.Trim, frmAddFolder.TextBox2.Text.Trim, frmAddFolder.CheckBox1.Checked})
                ' Clearing the selection makes Timer1 disable Delete and Edit until the user picks
                ' a row again.
                dgvFolders.ClearSelection()
                If Not isLoading Then SaveSettings(dgvFolders)
            End If
        End Using
    End Sub

    ''' <summary>Delete MappedFolder row</summary>
    ''' <param name="sender">Form</param>
    ''' <param name="e">Form</param>
    Private Sub btnFolderDelete_Click(sender As Object, e As EventArgs) Handles btnFolderDelete.Click
        ' Acts on CurrentRow, the row that has the focus cell, rather than on the SelectedRows
        ' collection that Timer1 checks.
        If dgvFolders.CurrentRow IsNot Nothing Then
            If MsgBox("Do you want to delete selected folder?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                dgvFolders.Rows.Remove(dgvFolders.CurrentRow)
                dgvFolders.ClearSelection()
                If Not isLoading Then SaveSettings(dgvFolders)
            End If
        Else
            MsgBox("You must select folder to delete.")
        End If
    End Sub

    ''' <summary>Edit MappedFolder row</summary>
    ''' <param name="sender">Form</param>
    ''' <param name="e">Form</param>
    Private Sub btnFolderEdit_Click(sender As Object, e As EventArgs) Handles btnFolderEdit.Click
        Using frmAddFolder As New frmAddFolder
            With frmAddFolder
                .TextBox1.Text = dgvFolders.CurrentRow.Cells(0).Value
                ' The dialog's TextBox2 is filled, and CheckBox2 cleared, only when the row has a
                ' sandbox folder. An empty column 1 leaves the dialog in its default state.
                If dgvFolders.CurrentRow.Cells(1).Value <> "" Then
                    .CheckBox2.Checked = False
                    .TextBox2.ReadOnly = False
                    .TextBox2.Text = dgvFolders.CurrentRow.Cells(1).Value
                End If
                .CheckBox1.Checked = dgvFolders.CurrentRow.Cells(2).Value
                .OK_Button.Text = "Apply"
                If frmAddFolder.ShowDialog(Me) = DialogResult.OK Then
                    ' Writes the values back into the same row, so the row's position in the grid,
                    ' and in the saved list, stays the same.
                    dgvFolders.CurrentRow.Cells(0).Value = frmAddFolder.TextBox1.Text
                    dgvFolders.CurrentRow.Cells(1).Value = frmAddFolder.TextBox2.Text
                    dgvFolders.CurrentRow.Cells(2).Value = frmAddFolder.CheckBox1.Checked
                    dgvFolders.CurrentRow.Selected = True
                    If Not isLoading Then SaveSettings(dgvFolders)
                End If
            End With
        End Using
    End Sub

    ''' <summary>Visual effect for links.</summary>
    Private Sub Links_MouseEnter(sender As Object, e As EventArgs) Handles Label1.MouseEnter, Label4.MouseEnter, Label5.MouseEnter
        ' sender is late-bound, so these handlers work for any control that has Name and
        ' ForeColor. Label5 gets blue and the other labels black while the mouse is over them.
        If sender.name = Label5.Name Then
            sender.ForeColor = Color.Blue
        Else
            sender.ForeColor = Color.Black
        End If
    End Sub

    ''' <summary>Visual effect for links.</summary>
    Private Sub Links_MouseLeave(sender As Object, e As EventArgs) Handles Label1.MouseLeave, Label4.MouseLeave, Label5.MouseLeave
        ' Every label listed returns to gray, whatever color it was given on enter.
        sender.ForeColor = Color.Gray
    End Sub

    ''' <summary>Self explanatory.</summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        ' The tag is set to "DISABLED" in Form1_Load when the feature is off, and then this button
        ' activates the feature instead of launching a sandbox.
        If Button1.Tag = "DISABLED" Then
            Me.Hide()
            If MsgBox("I will try to activate Windows Sandbox." & vbNewLine &
                            "Please wait until completion." & vbNewLine &
                            "Upon request to restart the system, pless 'Y'" & vbNewLine &
                            "System restart may be required." &
                            vbNewLine & vbNewLine & "Activate?", MsgBoxStyle.YesNo Or MsgBoxStyle.Question, Nothing) = MsgBoxResult.Yes Then
                ' Activation may need a reboot, so the program ends after the attempt instead of
                ' returning to the form.
                Activate_SandBox_InSystem(True)
                End
            Else
                Me.Show()
            End If
            Exit Sub
        End If

        ' On a successful launch, every option is saved once more through the no-argument
        ' SaveSettings, and the program then exits.
        If RunSandBox(GetWSBConfiguration) Then
            Me.Hide()
            SaveSettings()
            End
        End If
    End Sub

    ''' <summary>Enable feature in system. Require admin rights.</summary>
    Public Sub Activate_SandBox_InSystem(Optional ShowOutput As Boolean = False)
        Dim Output As String = ""
        ' Dism runs hidden with its output redirected. /English keeps the output in English, so
        ' the text check below works on any system language.
        With New Process
            With .StartInfo
                .FileName = "Dism"
                .Verb = "runas"
                .Arguments = "/English /NoRestart /online /Enable-Feature /FeatureName:""Containers-DisposableClientVM"" -All"
                .UseShellExecute = False
                .RedirectStandardError = True
                .RedirectStandardOutput = True
                .CreateNoWindow = True
            End With
            ' ReadToEnd blocks until Dism closes its output, so the UI thread waits for the whole
            ' feature installation.
            .Start() : Output = .StandardOutput.ReadToEnd()
            ' Success is judged only by this phrase appearing in the output. Any other output,
            ' including a failed start, goes to the Else message.
            If Output.Contains("The operation completed successfully") Then
                Beep()
                If MsgBox("Windows Sandbox successfully enabled." & vbNewLine & vbNewLine &
                          "RESTART THE SYSTEM NOW.?", MsgBoxStyle.YesNo Or MsgBoxStyle.Information, Nothing) = MsgBoxResult.Yes Then
                    ' Forces applications to close and restarts the machine at once, with no
                    ' delay.
                    Process.Start("ShutDown", "/f /r /t 0")
                End If
            Else : MsgBox("Something went wrong. Please enable Windows Sandbox manually via system applet.", MsgBoxStyle.Critical, Nothing)
            End If
        End With
    End Sub

    ''' <summary>Run SandBox with chosen config.</summary>
    ''' <param name="WSBList">List of WSB params.</param>
    ''' <returns>Returns "True" if no error on start sandbox.</returns>
    Public Function RunSandBox(WSBList As List(Of String)) As Boolean
        Try
            ' GetTempFileName creates an empty file, for example tmp1A2.tmp, and the config is
            ' written to a second file with ".wsb" appended, for example tmp1A2.tmp.wsb.
            Dim WSBFile As String = IO.Path.GetTempFileName() & ".wsb"
            IO.File.WriteAllLines(WSBFile, WSBList, System.Text.Encoding.UTF8)
            ' Opening the file through explorer lets the system's .wsb file association start the
            ' sandbox.
            Process.Start("explorer", WSBFile)
            ' Waits three seconds before deleting, so the sandbox has time to read the config.
            Threading.Thread.Sleep(3000)
            IO.File.Delete(WSBFile)
            ' The empty file GetTempFileName made, the name without ".wsb".
            IO.File.Delete(IO.Path.ChangeExtension(WSBFile, Nothing))
            Return True
        Catch ex As Exception
            ' Any error from writing, starting or deleting is shown in full and reported to the
            ' caller as False, so neither caller exits the program.
            MsgBox(ex.ToString)
            Return False
        End Try
    End Function

    ''' <summary>Generating SandBox params from GUI settings.</summary>
    ''' <returns>Returns list of SandBox params</returns>
    Public Function GetWSBConfiguration() As List(Of String)
        ' Builds the config text line by line. Callers write these lines to disk as UTF-8.
        Dim WSBList As New List(Of String)
        With WSBList
            .Add("<Configuration>")
            ' String.Format writes a Boolean as "True" or "False", so each option element gets one
            ' of those two words.
            .Add(String.Format("  <VGpu>{0}</VGpu>", cbvGPU.Checked))
            .Add(String.Format("  <Networking>{0}</Networking>", cbNetwork.Checked))
            .Add(String.Format("  <ClipboardRedirection>{0}</ClipboardRedirection>", cbClipboard.Checked))
            .Add(String.Format("  <PrinterRedirection>{0}</PrinterRedirection>", cbPrinters.Checked))
            .Add(String.Format("  <ProtectedClient>{0}</ProtectedClient>", cbProtectClient.Checked))
            .Add(String.Format("  <AudioInput>{0}</AudioInput>", cbAudio.Checked))
            .Add(String.Format("  <VideoInput>{0}</VideoInput>", cbVideo.Checked))
            ' The trackbar's value goes in as is, so the default of 0 is written as
            ' <MemoryInMB>0</MemoryInMB>.
            .Add(String.Format("  <MemoryInMB>{0}</MemoryInMB>", tbRAM.Value))

            ' The MappedFolders block is left out entirely when the grid is empty.
            If dgvFolders.Rows.Count <> 0 Then
                .Add("<MappedFolders>")
                For Each Row As DataGridViewRow In dgvFolders.Rows
                    .Add("  <MappedFolder>")
                    ' Escape turns XML-special characters such as & and < into entities, so a path
                    ' containing them still gives a well-formed file.
                    .Add(String.Format("    <HostFolder>{0}</HostFolder>", System.Security.SecurityElement.Escape(CStr(Row.Cells(0).Value))))
                    .Add(String.Format("    <SandboxFolder>{0}</SandboxFolder>", System.Security.SecurityElement.Escape(CStr(Row.Cells(1).Value))))
                    ' The read-only cell is formatted as is. Rows added by code hold a Boolean, so
                    ' this gives True or False.
                    .Add(String.Format("    <ReadOnly>{0}</ReadOnly>", Row.Cells(2).Value))
                    .Add("  </MappedFolder>")
                Next
                .Add("</MappedFolders>")
            End If

            ' A non-zero length counts as True, so an empty command adds no LogonCommand block.
            If LoginCommand.Text.Length Then
                .Add("<LogonCommand>")
                .Add(String.Format("  <Command>{0}</Command>", System.Security.SecurityElement.Escape(LoginCommand.Text)))
                .Add("</LogonCommand>")
            End If

            .Add("</Configuration>")
        End With
        Return WSBList
    End Function

    ''' <summary>Save GUI settings.</summary>
    ''' <param name="NeededUserControl">Control for which params need to be saved</param>
    Public Sub SaveSettings(Optional NeededUserControl As Control = Nothing)
        ' With an argument, only that control's value is stored. Without one, the loop at the end
        ' calls this method once for each option control.
        If NeededUserControl IsNot Nothing Then
            Select Case NeededUserControl.Name
                ' A control with an empty name matches no option, and this case keeps it from
                ' being compared against the others.
                Case ""
                ' SaveSetting stores each value as a string under the current user's Visual Basic
                ' program-settings registry key. LoadSettings reads these values back under the
                ' same names.
                Case cbvGPU.Name : SaveSetting("Windows SandBox Launcher", "Settings", "vGPU", cbvGPU.Checked)
                Case cbNetwork.Name : SaveSetting("Windows SandBox Launcher", "Settings", "Network", cbNetwork.Checked)
                Case cbClipboard.Name : SaveSetting("Windows SandBox Launcher", "Settings", "Clipboard", cbClipboard.Checked)
                Case cbPrinters.Name : SaveSetting("Windows SandBox Launcher", "Settings", "Printers", cbPrinters.Checked)
                Case cbProtectClient.Name : SaveSetting("Windows SandBox Launcher", "Settings", "ProtectedClient", cbProtectClient.Checked)
                Case cbAudio.Name : SaveSetting("Windows SandBox Launcher", "Settings", "Audio", cbAudio.Checked)
                Case cbVideo.Name : SaveSetting("Windows SandBox Launcher", "Settings", "Video", cbVideo.Checked)
                Case tbRAM.Name : SaveSetting("Windows SandBox Launcher", "Settings", "RAM", tbRAM.Value)
                Case dgvFolders.Name
                    If dgvFolders.Rows.Count <> 0 Then
                        Dim FoldersList As New List(Of String)
                        For Each Row As DataGridViewRow In dgvFolders.Rows
                            ' Each row is stored as host|sandbox|readonly, for example
                            ' "D:\Docs|C:\Docs|True", and the rows are joined with newlines.
                            ' LoadSettings splits on these same separators.
                            FoldersList.Add(String.Format("{0}|{1}|{2}", Row.Cells(0).Value, Row.Cells(1).Value, Row.Cells(2).Value))
                        Next
                        SaveSetting("Windows SandBox Launcher", "Settings", "Folders", Join(FoldersList.ToArray, vbNewLine))
                    Else : SaveSetting("Windows SandBox Launcher", "Settings", "Folders", "")
                    End If
                Case LoginCommand.Name
                    If LoginCommand.Text.Length Then
                        SaveSetting("Windows SandBox Launcher", "Settings", "Commands", LoginCommand.Text.Trim)
                    Else : SaveSetting("Windows SandBox Launcher", "Settings", "Commands", "")
                    End If
                Case cbAddTOMenu.Name
                    ' This checkbox is stored as the shell context-menu entry itself rather than
                    ' as a setting, and is checked again for isLoading because Load sets it.
                    If Not isLoading Then
                        If cbAddTOMenu.Checked Then
                            If Not IsContextMenuExist() Then
                                With My.Computer.Registry.ClassesRoot
                                    ' The command value passes the clicked file as "%1", which
                                    ' comes back to Form1_Load as the first command-line argument.
                                    ' Writing under ClassesRoot needs admin rights.
                                    .CreateSubKey("*\Shell\Run_In_SandBox\command").SetValue("", String.Format("""{0}"" ""%1""", Application.ExecutablePath), RegistryValueKind.String)
                                    .CreateSubKey("*\Shell\Run_In_SandBox").SetValue("MUIVerb", "Open in Windows SandBox", RegistryValueKind.String)
                                    .CreateSubKey("*\Shell\Run_In_SandBox").SetValue("Icon", String.Format("""{0}""", Application.ExecutablePath), RegistryValueKind.String)
                                    .CreateSubKey("*\Shell\Run_In_SandBox").SetValue("Position", "Top", RegistryValueKind.String)
                                    .CreateSubKey("*\Shell\Run_In_SandBox").SetValue("SeparatorBefore", "", RegistryValueKind.String)
                                    .CreateSubKey("*\Shell\Run_In_SandBox").SetValue("SeparatorAfter", "", RegistryValueKind.String)
                                End With
                            End If
                        Else
                            ' Deletes the whole Run_In_SandBox key, including its command subkey,
                            ' but only if IsContextMenuExist finds it.
                            If IsContextMenuExist() Then My.Computer.Registry.ClassesRoot.OpenSubKey("*\shell", RegistryKeyPermissionCheck.ReadWriteSubTree).DeleteSubKeyTree("Run_In_SandBox")
                        End If
                    End If
            End Select
            ' Returns here so that the single-control path never reaches the save-all loop below.
            Exit Sub
        End If

        ' cbAddTOMenu is left out, so saving everything never adds or removes the context-menu
        ' entry.
        Dim CustomControlsList() As Control = {cbvGPU, cbNetwork, cbClipboard,
        cbPrinters, cbProtectClient, cbAudio, cbVideo, tbRAM, dgvFolders, LoginCommand}
        For Each Control As Control In CustomControlsList
            SaveSettings(Control)
        Next
    End Sub

    ''' <summary>Load GUI settings.</summary>
    Public Sub LoadSettings()
        ' GetSetting returns a string, and assigning "True" or "False" to Checked relies on VB's
        ' implicit string-to-Boolean conversion. The defaults here match the ones Button2
        ' restores.
        cbvGPU.Checked = GetSetting("Windows SandBox Launcher", "Settings", "vGPU", "False")
        cbNetwork.Checked = GetSetting("Windows SandBox Launcher", "Settings", "Network", "True")
        cbClipboard.Checked = GetSetting("Windows SandBox Launcher", "Settings", "Clipboard", "True")
        cbPrinters.Checked = GetSetting("Windows SandBox Launcher", "Settings", "Printers", "False")
        cbProtectClient.Checked = GetSetting("Windows SandBox Launcher", "Settings", "ProtectedClient", "False")
        cbAudio.Checked = GetSetting("Windows SandBox Launcher", "Settings", "Audio", "True")
        cbVideo.Checked = GetSetting("Windows SandBox Launcher", "Settings", "Video", "False")
        ' A stored value outside the trackbar's range would be rejected by the control when Value
        ' is set.
        tbRAM.Value = CInt(GetSetting("Windows SandBox Launcher", "Settings", "RAM", "0"))

        Dim FolderList As String = GetSetting("Windows SandBox Launcher", "Settings", "Folders", "")
        If FolderList <> "" Then
            ' Splits on the same newline separator SaveSettings uses. Each entry must then hold
            ' three "|"-separated parts, and the third must convert with CBool.
            Dim Folders As String() = FolderList.Split({vbNewLine}, StringSplitOptions.None)
            If Folders.Count Then
                For Each Folder As String In Folders
                    dgvFolders.Rows.Add(Folder.Split("|")(0), Folder.Split("|")(1), CBool(Folder.Split("|")(2)))
                Next
            End If
        End If

        LoginCommand.Text = GetSetting("Windows SandBox Launcher", "Settings", "Commands", "")


        ' The checkbox mirrors whether the registry entry exists, not any saved setting.
        If Not IsContextMenuExist() Then cbAddTOMenu.Checked = False Else cbAddTOMenu.Checked = True

        ' Coloring enabled CheckBoxes
        For Each CheckBoxes As CheckBox In Me.Controls.OfType(Of CheckBox)()
            ' Checkboxes are colored here directly because isLoading is True during this load.
            ' Only top-level checkboxes are visited.
            If CheckBoxes.Checked Then CheckBoxes.ForeColor = Color.Blue
        Next
    End Sub

    ''' <summary>Check if app in Shell Context Menu.</summary>
    ''' <returns>Returns True if context menu exist.</returns>
    Public Function IsContextMenuExist() As Boolean
        ' Opens the key read-only just to test that it exists, and closes it when found so the
        ' handle is not left open.
        Dim MenuKey As RegistryKey = My.Computer.Registry.ClassesRoot.OpenSubKey("*\shell\Run_In_Sandbox")
        If IsNothing(MenuKey) Then
            Return False
        End If
        MenuKey.Close()
        Return True
    End Function

    ''' <summary>Set all options to default state.</summary>
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        ' Each assignment fires its change handler, and isLoading is False by now, so every reset
        ' value is saved at once. Folders and the logon command are left as they are.
        cbvGPU.Checked = False
        cbNetwork.Checked = True
        cbClipboard.Checked = True
        cbPrinters.Checked = False
        cbProtectClient.Checked = False
        cbAudio.Checked = True
        cbVideo.Checked = False
        tbRAM.Value = 0
    End Sub

    ''' <summary>Checking global system status.</summary>
    ''' <returns>Return "True" if SandBox feature enabled.</returns>
    Public Function IsSandBoxActive(Optional ShowOutput As Boolean = False) As Boolean
        Dim Output As String
        Using DSMProcess As New Process
            With DSMProcess.StartInfo
                .FileName = "Dism"
                .Verb = "runas"
                ' Reads the feature state. /English keeps the "State : Enabled" text that the
                ' check below looks for in English.
                .Arguments = "/English /online /Get-featureinfo /featurename:""Containers-DisposableClientVM"""
                .UseShellExecute = False
                .RedirectStandardError = True
                .RedirectStandardOutput = True
                .CreateNoWindow = True
            End With
            DSMProcess.Start()
            ' Reads the whole output before the process is closed. The Using block then releases
            ' it.
            Output = DSMProcess.StandardOutput.ReadToEnd
            DSMProcess.Close()
        End Using
        If ShowOutput Then MsgBox(Output)
        ' Output is lower-cased for every check. The code treats "error: 740" as needing admin
        ' rights, and this case is checked first.
        If Output.ToLower.Contains("error: 740") Then
            MsgBox("Sandbox status check failed." & vbNewLine & vbNewLine &
                   "To check if the SandBox is installed on the system, you need to run the software as an administrator.", MsgBoxStyle.Exclamation, Nothing)
            Label3.Text = "SandBox Check Failed"
            Return False
        End If
        ' "error: 87" sets the label text that Form1_Load checks to end the program.
        If Output.ToLower.Contains("error: 87") Then
            MsgBox("The Sandbox feature is unavailable on this machine." & vbNewLine & vbNewLine &
                   "This application will be terminaled.", MsgBoxStyle.Exclamation, Nothing)
            Label3.Text = "SandBox Unavailable"
            Return False
        End If
        ' Matches Dism's "State : Enabled" line. Any other state falls through to "SandBox
        ' Disabled".
        If Output.ToLower.Contains("state : enabled") Then
            Label3.Text = "SandBox Enabled"
            Return True
        End If
        Label3.Text = "SandBox Disabled"
        Return False
    End Function

    ''' <summary>Run application with specified params</summary>
    ''' <param name="ExecutableFileName">Executable File to run. Full path need for more health.</param>
    ''' <param name="Args">The params supplied when calling a executable file.</param>
    ''' <param name="WindowStyle">The state of the window created for the new process.</param>
    ''' <param name="UseShellExecute">Indicates whether the shell should be used when starting the process.</param>
    Public Sub RunAsAdmin(ExecutableFileName As String, Optional Args As String = "",
                          Optional WindowStyle As ProcessWindowStyle = ProcessWindowStyle.Normal,
                          Optional UseShellExecute As Boolean = False)
        With New Process
            .StartInfo.FileName = ExecutableFileName
            .StartInfo.WindowStyle = WindowStyle
            .StartInfo.UseShellExecute = UseShellExecute
            .StartInfo.Arguments = Args
            ' The runas verb is set only when the OS major version is 6 or above; otherwise the
            ' verb is empty.
            .StartInfo.Verb = If(Environment.OSVersion.Version.Major >= 6, "runas", "")
            ' Throws Win32Exception when the user cancels the elevation prompt. Form1_Load catches
            ' this and carries on without elevation.
            .Start()
        End With
    End Sub

    ''' <summary>Visual effect while form is show.</summary>
    Private Sub Timer2_Tick(sender As Object, e As EventArgs) Handles Timer2.Tick
        ' Raises opacity by 0.1 per tick until it reaches 1, then stops the timer.
        If Me.Opacity < 1 Then Me.Opacity += 0.1 Else Timer2.Stop()
    End Sub

    ''' <summary>Visual effect for checkboxes.</summary>
    Private Sub Controls_CheckedChanged(sender As Object, e As EventArgs) Handles cbClipboard.CheckedChanged, cbNetwork.CheckedChanged, cbPrinters.CheckedChanged, cbProtectClient.CheckedChanged, cbAudio.CheckedChanged, cbVideo.CheckedChanged, cbAddTOMenu.CheckedChanged
        ' cbAddTOMenu is handled here too, so toggling it adds or removes the context-menu entry
        ' through SaveSettings.
        sender.ForeColor = If(sender.Checked, Color.Blue, Color.Black)
        If Not isLoading Then SaveSettings(sender)
    End Sub

    ''' <summary>Save parameter value on TextChanged event.</summary>
    Private Sub LoginCommand_TextChanged(sender As Object, e As EventArgs) Handles LoginCommand.TextChanged
        ' Saves on every keystroke. SaveSettings stores the trimmed text, or an empty string when
        ' the box is cleared.
        If Not isLoading Then SaveSettings(sender)
    End Sub

    ''' <summary>Visual effect for vGPU checkbox.</summary>
    Private Sub cbvGPU_CheckedChanged(sender As Object, e As EventArgs) Handles cbvGPU.CheckedChanged
        ' cbvGPU has its own handler, which does the same coloring and saving as
        ' Controls_CheckedChanged.
        cbvGPU.ForeColor = If(cbvGPU.Checked, Color.Blue, Color.Black)
        If Not isLoading Then SaveSettings(cbvGPU)
    End Sub
End Class
