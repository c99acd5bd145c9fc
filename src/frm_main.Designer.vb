Option Strict Off
Option Explicit On
Partial Class frm_main
#Region "Windows Form Designer generated code "
	'Form overrides dispose to clean up the component list.
	Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		If Disposing Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(Disposing)
	End Sub
	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer
	Public ToolTip1 As System.Windows.Forms.ToolTip
	Public WithEvents cmd_Browse As System.Windows.Forms.Button
    Public WithEvents cmd_CheckVersion As System.Windows.Forms.Button
    Public WithEvents txt_databasePath As System.Windows.Forms.TextBox
    Public WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents RichTextBox1 As System.Windows.Forms.RichTextBox
    Friend WithEvents MainMenu1 As System.Windows.Forms.MainMenu
    Friend WithEvents mnuFile As System.Windows.Forms.MenuItem
    Friend WithEvents mnuFileExit As System.Windows.Forms.MenuItem
    Friend WithEvents mnuHelp As System.Windows.Forms.MenuItem
    Friend WithEvents mnuHelpAbout As System.Windows.Forms.MenuItem
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frm_main))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.cmd_Browse = New System.Windows.Forms.Button
        Me.cmd_CheckVersion = New System.Windows.Forms.Button
        Me.txt_databasePath = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.RichTextBox1 = New System.Windows.Forms.RichTextBox
        Me.MainMenu1 = New System.Windows.Forms.MainMenu
        Me.mnuFile = New System.Windows.Forms.MenuItem
        Me.mnuFileExit = New System.Windows.Forms.MenuItem
        Me.mnuHelp = New System.Windows.Forms.MenuItem
        Me.mnuHelpAbout = New System.Windows.Forms.MenuItem
        Me.SuspendLayout()
        '
        'cmd_Browse
        '
        Me.cmd_Browse.BackColor = System.Drawing.SystemColors.Control
        Me.cmd_Browse.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmd_Browse.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmd_Browse.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmd_Browse.Location = New System.Drawing.Point(448, 5)
        Me.cmd_Browse.Name = "cmd_Browse"
        Me.cmd_Browse.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmd_Browse.Size = New System.Drawing.Size(24, 19)
        Me.cmd_Browse.TabIndex = 3
        Me.cmd_Browse.Text = "..."
        '
        'cmd_CheckVersion
        '
        Me.cmd_CheckVersion.BackColor = System.Drawing.SystemColors.Control
        Me.cmd_CheckVersion.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmd_CheckVersion.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmd_CheckVersion.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmd_CheckVersion.Location = New System.Drawing.Point(368, 48)
        Me.cmd_CheckVersion.Name = "cmd_CheckVersion"
        Me.cmd_CheckVersion.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmd_CheckVersion.Size = New System.Drawing.Size(107, 24)
        Me.cmd_CheckVersion.TabIndex = 2
        Me.cmd_CheckVersion.Text = "Check Version"
        '
        'txt_databasePath
        '
        Me.txt_databasePath.AcceptsReturn = True
        Me.txt_databasePath.AutoSize = False
        Me.txt_databasePath.BackColor = System.Drawing.SystemColors.Window
        Me.txt_databasePath.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txt_databasePath.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_databasePath.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txt_databasePath.Location = New System.Drawing.Point(92, 4)
        Me.txt_databasePath.MaxLength = 0
        Me.txt_databasePath.Name = "txt_databasePath"
        Me.txt_databasePath.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txt_databasePath.Size = New System.Drawing.Size(356, 20)
        Me.txt_databasePath.TabIndex = 0
        Me.txt_databasePath.Text = ""
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.SystemColors.Control
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(5, 5)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(88, 20)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Database Path:"
        '
        'RichTextBox1
        '
        Me.RichTextBox1.BackColor = System.Drawing.SystemColors.Window
        Me.RichTextBox1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.RichTextBox1.Cursor = System.Windows.Forms.Cursors.Default
        Me.RichTextBox1.ForeColor = System.Drawing.SystemColors.Desktop
        Me.RichTextBox1.Location = New System.Drawing.Point(8, 40)
        Me.RichTextBox1.Name = "RichTextBox1"
        Me.RichTextBox1.ReadOnly = True
        Me.RichTextBox1.ScrollBars = System.Windows.Forms.RichTextBoxScrollBars.None
        Me.RichTextBox1.Size = New System.Drawing.Size(248, 32)
        Me.RichTextBox1.TabIndex = 4
        Me.RichTextBox1.Text = "Command Line Parameters:" & Global.Microsoft.VisualBasic.ChrW(10) & """MDB Version Checker.exe"" ""<PathTo.mdbFile>"""
        '
        'MainMenu1
        '
        Me.MainMenu1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuFile, Me.mnuHelp})
        '
        'mnuFile
        '
        Me.mnuFile.Index = 0
        Me.mnuFile.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuFileExit})
        Me.mnuFile.Text = "File"
        '
        'mnuFileExit
        '
        Me.mnuFileExit.Index = 0
        Me.mnuFileExit.Text = "Exit"
        '
        'mnuHelp
        '
        Me.mnuHelp.Index = 1
        Me.mnuHelp.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuHelpAbout})
        Me.mnuHelp.Text = "Help"
        '
        'mnuHelpAbout
        '
        Me.mnuHelpAbout.Index = 0
        Me.mnuHelpAbout.Text = "About"
        '
        'frm_main
        '
        Me.AcceptButton = Me.cmd_CheckVersion
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(480, 80)
        Me.Controls.Add(Me.RichTextBox1)
        Me.Controls.Add(Me.cmd_Browse)
        Me.Controls.Add(Me.cmd_CheckVersion)
        Me.Controls.Add(Me.txt_databasePath)
        Me.Controls.Add(Me.Label1)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(4, 30)
        Me.Menu = Me.MainMenu1
        Me.Name = "frm_main"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Text = "MDB Version Checker"
        Me.ResumeLayout(False)

    End Sub
#End Region
End Class
