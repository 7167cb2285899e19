<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form1
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form1))
        Me.Label2 = New System.Windows.Forms.Label()
        Me.tbRAM = New System.Windows.Forms.TrackBar()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.dgvFolders = New System.Windows.Forms.DataGridView()
        Me.cHostFolder = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.cSandBoxFolder = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.cReadOnly = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.btnFolderAdd = New System.Windows.Forms.ToolStripButton()
        Me.btnFolderDelete = New System.Windows.Forms.ToolStripButton()
        Me.btnFolderEdit = New System.Windows.Forms.ToolStripButton()
        Me.cbVideo = New System.Windows.Forms.CheckBox()
        Me.cbAudio = New System.Windows.Forms.CheckBox()
        Me.cbProtectClient = New System.Windows.Forms.CheckBox()
        Me.cbPrinters = New System.Windows.Forms.CheckBox()
        Me.cbClipboard = New System.Windows.Forms.CheckBox()
        Me.cbNetwork = New System.Windows.Forms.CheckBox()
        Me.cbvGPU = New System.Windows.Forms.CheckBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.LoginCommand = New System.Windows.Forms.TextBox()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.cbAddTOMenu = New System.Windows.Forms.CheckBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.ToolTip2 = New System.Windows.Forms.ToolTip(Me.components)
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Timer2 = New System.Windows.Forms.Timer(Me.components)
        CType(Me.tbRAM, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        CType(Me.dgvFolders, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ToolStrip1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.Panel1.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox3.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.White
        Me.Label2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Label2.Location = New System.Drawing.Point(5, 48)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(412, 28)
        Me.Label2.TabIndex = 21
        Me.Label2.Text = "0.00 GB"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip2.SetToolTip(Me.Label2, "The amount of RAM memory, to assign to the sandbox.")
        '
        'tbRAM
        '
        Me.tbRAM.AutoSize = False
        Me.tbRAM.BackColor = System.Drawing.Color.White
        Me.tbRAM.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tbRAM.LargeChange = 1000
        Me.tbRAM.Location = New System.Drawing.Point(5, 16)
        Me.tbRAM.Maximum = 32000
        Me.tbRAM.Name = "tbRAM"
        Me.tbRAM.Size = New System.Drawing.Size(412, 32)
        Me.tbRAM.SmallChange = 500
        Me.tbRAM.TabIndex = 0
        Me.tbRAM.TabStop = False
        Me.tbRAM.TickFrequency = 1000
        Me.tbRAM.TickStyle = System.Windows.Forms.TickStyle.TopLeft
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.GroupBox1.Controls.Add(Me.dgvFolders)
        Me.GroupBox1.Controls.Add(Me.ToolStrip1)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 261)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Padding = New System.Windows.Forms.Padding(5, 3, 5, 5)
        Me.GroupBox1.Size = New System.Drawing.Size(422, 177)
        Me.GroupBox1.TabIndex = 16
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Mapped Folders"
        Me.ToolTip2.SetToolTip(Me.GroupBox1, "Share folders from the host with read or write permissions. Exposing host directo" &
        "ries may allow malicious software to affect the system or steal data.")
        '
        'dgvFolders
        '
        Me.dgvFolders.AllowUserToAddRows = False
        Me.dgvFolders.AllowUserToDeleteRows = False
        Me.dgvFolders.AllowUserToResizeColumns = False
        Me.dgvFolders.AllowUserToResizeRows = False
        Me.dgvFolders.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.dgvFolders.BackgroundColor = System.Drawing.Color.White
        Me.dgvFolders.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.dgvFolders.ClipboardCopyMode = System.Windows.Forms.DataGridViewClipboardCopyMode.Disable
        Me.dgvFolders.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.dgvFolders.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.cHostFolder, Me.cSandBoxFolder, Me.cReadOnly})
        Me.dgvFolders.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvFolders.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        Me.dgvFolders.Location = New System.Drawing.Point(5, 41)
        Me.dgvFolders.MultiSelect = False
        Me.dgvFolders.Name = "dgvFolders"
        Me.dgvFolders.ReadOnly = True
        Me.dgvFolders.RowHeadersVisible = False
        Me.dgvFolders.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.dgvFolders.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.dgvFolders.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvFolders.ShowCellErrors = False
        Me.dgvFolders.ShowEditingIcon = False
        Me.dgvFolders.ShowRowErrors = False
        Me.dgvFolders.Size = New System.Drawing.Size(412, 131)
        Me.dgvFolders.TabIndex = 1
        Me.dgvFolders.TabStop = False
        '
        'cHostFolder
        '
        Me.cHostFolder.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.cHostFolder.Frozen = True
        Me.cHostFolder.HeaderText = "Host Folder"
        Me.cHostFolder.Name = "cHostFolder"
        Me.cHostFolder.ReadOnly = True
        Me.cHostFolder.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.cHostFolder.Width = 176
        '
        'cSandBoxFolder
        '
        Me.cSandBoxFolder.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.cSandBoxFolder.Frozen = True
        Me.cSandBoxFolder.HeaderText = "SandBox Folder"
        Me.cSandBoxFolder.Name = "cSandBoxFolder"
        Me.cSandBoxFolder.ReadOnly = True
        Me.cSandBoxFolder.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.cSandBoxFolder.Width = 176
        '
        'cReadOnly
        '
        Me.cReadOnly.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.cReadOnly.HeaderText = "Read Only"
        Me.cReadOnly.Name = "cReadOnly"
        Me.cReadOnly.ReadOnly = True
        Me.cReadOnly.Width = 63
        '
        'ToolStrip1
        '
        Me.ToolStrip1.BackColor = System.Drawing.Color.Transparent
        Me.ToolStrip1.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnFolderAdd, Me.btnFolderDelete, Me.btnFolderEdit})
        Me.ToolStrip1.Location = New System.Drawing.Point(5, 16)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(412, 25)
        Me.ToolStrip1.TabIndex = 0
        Me.ToolStrip1.Text = "ToolStrip1"
        Me.ToolTip2.SetToolTip(Me.ToolStrip1, "Share folders from the host with read or write permissions. Exposing host directo" &
        "ries may allow malicious software to affect the system or steal data.")
        '
        'btnFolderAdd
        '
        Me.btnFolderAdd.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnFolderAdd.Image = CType(resources.GetObject("btnFolderAdd.Image"), System.Drawing.Image)
        Me.btnFolderAdd.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnFolderAdd.Name = "btnFolderAdd"
        Me.btnFolderAdd.Size = New System.Drawing.Size(23, 22)
        Me.btnFolderAdd.Text = "Add"
        '
        'btnFolderDelete
        '
        Me.btnFolderDelete.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnFolderDelete.Image = CType(resources.GetObject("btnFolderDelete.Image"), System.Drawing.Image)
        Me.btnFolderDelete.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnFolderDelete.Name = "btnFolderDelete"
        Me.btnFolderDelete.Size = New System.Drawing.Size(23, 22)
        Me.btnFolderDelete.Text = "Delete"
        '
        'btnFolderEdit
        '
        Me.btnFolderEdit.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnFolderEdit.Image = CType(resources.GetObject("btnFolderEdit.Image"), System.Drawing.Image)
        Me.btnFolderEdit.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnFolderEdit.Name = "btnFolderEdit"
        Me.btnFolderEdit.Size = New System.Drawing.Size(23, 22)
        Me.btnFolderEdit.Text = "Edit"
        '
        'cbVideo
        '
        Me.cbVideo.AutoSize = True
        Me.cbVideo.BackColor = System.Drawing.Color.Transparent
        Me.cbVideo.ForeColor = System.Drawing.Color.Black
        Me.cbVideo.Location = New System.Drawing.Point(186, 150)
        Me.cbVideo.Name = "cbVideo"
        Me.cbVideo.Size = New System.Drawing.Size(80, 17)
        Me.cbVideo.TabIndex = 7
        Me.cbVideo.TabStop = False
        Me.cbVideo.Text = "Video Input"
        Me.ToolTip2.SetToolTip(Me.cbVideo, "Shares the host's webcam input into the sandbox.")
        Me.cbVideo.UseVisualStyleBackColor = False
        '
        'cbAudio
        '
        Me.cbAudio.AutoSize = True
        Me.cbAudio.BackColor = System.Drawing.Color.Transparent
        Me.cbAudio.Checked = True
        Me.cbAudio.CheckState = System.Windows.Forms.CheckState.Checked
        Me.cbAudio.ForeColor = System.Drawing.Color.Black
        Me.cbAudio.Location = New System.Drawing.Point(186, 127)
        Me.cbAudio.Name = "cbAudio"
        Me.cbAudio.Size = New System.Drawing.Size(80, 17)
        Me.cbAudio.TabIndex = 6
        Me.cbAudio.TabStop = False
        Me.cbAudio.Text = "Audio Input"
        Me.ToolTip2.SetToolTip(Me.cbAudio, "Shares the host's microphone input into the sandbox.")
        Me.cbAudio.UseVisualStyleBackColor = False
        '
        'cbProtectClient
        '
        Me.cbProtectClient.AutoSize = True
        Me.cbProtectClient.BackColor = System.Drawing.Color.Transparent
        Me.cbProtectClient.ForeColor = System.Drawing.Color.Black
        Me.cbProtectClient.Location = New System.Drawing.Point(186, 104)
        Me.cbProtectClient.Name = "cbProtectClient"
        Me.cbProtectClient.Size = New System.Drawing.Size(101, 17)
        Me.cbProtectClient.TabIndex = 5
        Me.cbProtectClient.TabStop = False
        Me.cbProtectClient.Text = "Protected Client"
        Me.ToolTip2.SetToolTip(Me.cbProtectClient, "Places increased security settings on the RDP session to the sandbox.")
        Me.cbProtectClient.UseVisualStyleBackColor = False
        '
        'cbPrinters
        '
        Me.cbPrinters.AutoSize = True
        Me.cbPrinters.BackColor = System.Drawing.Color.Transparent
        Me.cbPrinters.ForeColor = System.Drawing.Color.Black
        Me.cbPrinters.Location = New System.Drawing.Point(186, 81)
        Me.cbPrinters.Name = "cbPrinters"
        Me.cbPrinters.Size = New System.Drawing.Size(118, 17)
        Me.cbPrinters.TabIndex = 4
        Me.cbPrinters.TabStop = False
        Me.cbPrinters.Text = "Printers Redirection"
        Me.ToolTip2.SetToolTip(Me.cbPrinters, "Shares printers from the host into the sandbox.")
        Me.cbPrinters.UseVisualStyleBackColor = False
        '
        'cbClipboard
        '
        Me.cbClipboard.AutoSize = True
        Me.cbClipboard.BackColor = System.Drawing.Color.Transparent
        Me.cbClipboard.Checked = True
        Me.cbClipboard.CheckState = System.Windows.Forms.CheckState.Checked
        Me.cbClipboard.ForeColor = System.Drawing.Color.Black
        Me.cbClipboard.Location = New System.Drawing.Point(186, 58)
        Me.cbClipboard.Name = "cbClipboard"
        Me.cbClipboard.Size = New System.Drawing.Size(127, 17)
        Me.cbClipboard.TabIndex = 3
        Me.cbClipboard.TabStop = False
        Me.cbClipboard.Text = "Clipboard Redirection"
        Me.ToolTip2.SetToolTip(Me.cbClipboard, "Shares the host clipboard with the sandbox so that text and files can be pasted b" &
        "ack and forth.")
        Me.cbClipboard.UseVisualStyleBackColor = False
        '
        'cbNetwork
        '
        Me.cbNetwork.AutoSize = True
        Me.cbNetwork.BackColor = System.Drawing.Color.Transparent
        Me.cbNetwork.Checked = True
        Me.cbNetwork.CheckState = System.Windows.Forms.CheckState.Checked
        Me.cbNetwork.ForeColor = System.Drawing.Color.Black
        Me.cbNetwork.Location = New System.Drawing.Point(186, 35)
        Me.cbNetwork.Name = "cbNetwork"
        Me.cbNetwork.Size = New System.Drawing.Size(66, 17)
        Me.cbNetwork.TabIndex = 2
        Me.cbNetwork.TabStop = False
        Me.cbNetwork.Text = "Network"
        Me.ToolTip2.SetToolTip(Me.cbNetwork, "Enable or disable network access within the sandbox.")
        Me.cbNetwork.UseVisualStyleBackColor = False
        '
        'cbvGPU
        '
        Me.cbvGPU.AutoSize = True
        Me.cbvGPU.BackColor = System.Drawing.Color.Transparent
        Me.cbvGPU.ForeColor = System.Drawing.Color.Black
        Me.cbvGPU.Location = New System.Drawing.Point(186, 12)
        Me.cbvGPU.Name = "cbvGPU"
        Me.cbvGPU.Size = New System.Drawing.Size(55, 17)
        Me.cbvGPU.TabIndex = 1
        Me.cbvGPU.TabStop = False
        Me.cbvGPU.Text = "vGPU"
        Me.ToolTip2.SetToolTip(Me.cbvGPU, "Enable or disable the virtualized GPU. If vGPU is disabled, the sandbox will use " &
        "Windows Advanced Rasterization Platform (WARP).")
        Me.cbvGPU.UseVisualStyleBackColor = False
        '
        'GroupBox2
        '
        Me.GroupBox2.BackColor = System.Drawing.Color.FromArgb(CType(CType(201, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(191, Byte), Integer))
        Me.GroupBox2.Controls.Add(Me.LoginCommand)
        Me.GroupBox2.Location = New System.Drawing.Point(12, 444)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Padding = New System.Windows.Forms.Padding(5, 3, 5, 5)
        Me.GroupBox2.Size = New System.Drawing.Size(422, 43)
        Me.GroupBox2.TabIndex = 17
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Login Command Line"
        Me.ToolTip2.SetToolTip(Me.GroupBox2, "A command that's executed when Windows Sandbox starts.")
        '
        'LoginCommand
        '
        Me.LoginCommand.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LoginCommand.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.LoginCommand.Location = New System.Drawing.Point(5, 16)
        Me.LoginCommand.Name = "LoginCommand"
        Me.LoginCommand.Size = New System.Drawing.Size(412, 23)
        Me.LoginCommand.TabIndex = 0
        Me.LoginCommand.TabStop = False
        Me.ToolTip2.SetToolTip(Me.LoginCommand, "A command that's executed when Windows Sandbox starts.")
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.Transparent
        Me.Panel1.Controls.Add(Me.cbAddTOMenu)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.Label5)
        Me.Panel1.Controls.Add(Me.Label4)
        Me.Panel1.Controls.Add(Me.Button1)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel1.Location = New System.Drawing.Point(0, 493)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(446, 68)
        Me.Panel1.TabIndex = 20
        '
        'cbAddTOMenu
        '
        Me.cbAddTOMenu.AutoSize = True
        Me.cbAddTOMenu.ForeColor = System.Drawing.Color.Black
        Me.cbAddTOMenu.Location = New System.Drawing.Point(12, 45)
        Me.cbAddTOMenu.Name = "cbAddTOMenu"
        Me.cbAddTOMenu.Size = New System.Drawing.Size(154, 17)
        Me.cbAddTOMenu.TabIndex = 0
        Me.cbAddTOMenu.TabStop = False
        Me.cbAddTOMenu.Text = "Enable Shell Context Menu"
        Me.ToolTip2.SetToolTip(Me.cbAddTOMenu, "Add context menu item in Windows Explorer menu, available via right click on any " &
        "file.")
        Me.cbAddTOMenu.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.ForeColor = System.Drawing.Color.Gray
        Me.Label1.Location = New System.Drawing.Point(186, 46)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(127, 13)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Version: #.#.#"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label5
        '
        Me.Label5.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label5.AutoSize = True
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.ForeColor = System.Drawing.Color.Gray
        Me.Label5.Location = New System.Drawing.Point(226, 8)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(87, 13)
        Me.Label5.TabIndex = 1
        Me.Label5.Text = "http://devsite.example"
        '
        'Label4
        '
        Me.Label4.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label4.AutoSize = True
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.ForeColor = System.Drawing.Color.Gray
        Me.Label4.Location = New System.Drawing.Point(208, 27)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(105, 13)
        Me.Label4.TabIndex = 1
        Me.Label4.Text = "Made by Alex Writer"
        '
        'Button1
        '
        Me.Button1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button1.BackColor = System.Drawing.Color.Green
        Me.Button1.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Button1.Font = New System.Drawing.Font("Copperplate Gothic Light", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button1.ForeColor = System.Drawing.Color.White
        Me.Button1.Location = New System.Drawing.Point(320, 8)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(114, 52)
        Me.Button1.TabIndex = 1
        Me.Button1.TabStop = False
        Me.Button1.Tag = ""
        Me.Button1.Text = "START"
        Me.Button1.UseVisualStyleBackColor = False
        '
        'PictureBox1
        '
        Me.PictureBox1.BackColor = System.Drawing.Color.Transparent
        Me.PictureBox1.Image = Global.WindowsSandBoxLauncher.My.Resources.Resources.Disabled
        Me.PictureBox1.Location = New System.Drawing.Point(12, 12)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(155, 155)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox1.TabIndex = 22
        Me.PictureBox1.TabStop = False
        Me.ToolTip1.SetToolTip(Me.PictureBox1, resources.GetString("PictureBox1.ToolTip"))
        '
        'GroupBox3
        '
        Me.GroupBox3.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.GroupBox3.Controls.Add(Me.tbRAM)
        Me.GroupBox3.Controls.Add(Me.Label2)
        Me.GroupBox3.Location = New System.Drawing.Point(12, 174)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Padding = New System.Windows.Forms.Padding(5, 3, 5, 5)
        Me.GroupBox3.Size = New System.Drawing.Size(422, 81)
        Me.GroupBox3.TabIndex = 23
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "RAM Memory"
        '
        'Timer1
        '
        Me.Timer1.Enabled = True
        '
        'ToolTip1
        '
        Me.ToolTip1.AutoPopDelay = 5500
        Me.ToolTip1.InitialDelay = 550
        Me.ToolTip1.IsBalloon = True
        Me.ToolTip1.ReshowDelay = 110
        Me.ToolTip1.ToolTipIcon = System.Windows.Forms.ToolTipIcon.Info
        Me.ToolTip1.ToolTipTitle = "System Requirements"
        '
        'Button2
        '
        Me.Button2.BackColor = System.Drawing.Color.Transparent
        Me.Button2.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Button2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Button2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Button2.Location = New System.Drawing.Point(320, 12)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(114, 30)
        Me.Button2.TabIndex = 0
        Me.Button2.TabStop = False
        Me.Button2.Text = "Reset to Defaults"
        Me.Button2.UseVisualStyleBackColor = False
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.Color.Maroon
        Me.Label3.ForeColor = System.Drawing.Color.White
        Me.Label3.Location = New System.Drawing.Point(17, 150)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(94, 13)
        Me.Label3.TabIndex = 25
        Me.Label3.Text = "SandBox Disabled"
        '
        'Timer2
        '
        Me.Timer2.Interval = 50
        '
        'Form1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(446, 561)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.cbVideo)
        Me.Controls.Add(Me.cbAudio)
        Me.Controls.Add(Me.cbProtectClient)
        Me.Controls.Add(Me.cbPrinters)
        Me.Controls.Add(Me.cbClipboard)
        Me.Controls.Add(Me.cbNetwork)
        Me.Controls.Add(Me.cbvGPU)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.Panel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "Form1"
        Me.Opacity = 0R
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Windows SandBox Launcher"
        CType(Me.tbRAM, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.dgvFolders, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox3.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label2 As Label
    Friend WithEvents tbRAM As TrackBar
    Friend WithEvents GroupBox1 As GroupBox
    Friend WithEvents cbVideo As CheckBox
    Friend WithEvents cbAudio As CheckBox
    Friend WithEvents cbProtectClient As CheckBox
    Friend WithEvents cbPrinters As CheckBox
    Friend WithEvents cbClipboard As CheckBox
    Friend WithEvents cbNetwork As CheckBox
    Friend WithEvents cbvGPU As CheckBox
    Friend WithEvents GroupBox2 As GroupBox
    Friend WithEvents Panel1 As Panel
    Friend WithEvents Button1 As Button
    Friend WithEvents PictureBox1 As PictureBox
    Friend WithEvents GroupBox3 As GroupBox
    Friend WithEvents Label4 As Label
    Friend WithEvents dgvFolders As DataGridView
    Friend WithEvents ToolStrip1 As ToolStrip
    Friend WithEvents btnFolderAdd As ToolStripButton
    Friend WithEvents btnFolderDelete As ToolStripButton
    Friend WithEvents btnFolderEdit As ToolStripButton
    Friend WithEvents Timer1 As Timer
    Friend WithEvents cHostFolder As DataGridViewTextBoxColumn
    Friend WithEvents cSandBoxFolder As DataGridViewTextBoxColumn
    Friend WithEvents cReadOnly As DataGridViewCheckBoxColumn
    Friend WithEvents ToolTip1 As ToolTip
    Friend WithEvents ToolTip2 As ToolTip
    Friend WithEvents LoginCommand As TextBox
    Friend WithEvents Button2 As Button
    Friend WithEvents Label1 As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents Timer2 As Timer
    Friend WithEvents cbAddTOMenu As CheckBox
    Friend WithEvents Label5 As Label
End Class
