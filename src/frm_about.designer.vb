<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm_about
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents RichTextBox1 As System.Windows.Forms.RichTextBox
    Friend WithEvents btn_close As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents btn_Donate As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents Label3 As System.Windows.Forms.Label

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.RichTextBox1 = New System.Windows.Forms.RichTextBox
        Me.btn_close = New System.Windows.Forms.Button
        Me.Label1 = New System.Windows.Forms.Label
        Me.btn_Donate = New System.Windows.Forms.Button
        Me.Label2 = New System.Windows.Forms.Label
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.Label3 = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'RichTextBox1
        '
        Me.RichTextBox1.Location = New System.Drawing.Point(8, 32)
        Me.RichTextBox1.Name = "RichTextBox1"
        Me.RichTextBox1.ReadOnly = True
        Me.RichTextBox1.Size = New System.Drawing.Size(600, 288)
        Me.RichTextBox1.TabIndex = 0
        Me.RichTextBox1.Text = "Important Notes:" & Global.Microsoft.VisualBasic.ChrW(10) & "1. Please note this s" & _
            "oftware is currently Beta software - please post any comments, or errors on our " & _
            "forums (see below)." & Global.Microsoft.VisualBasic.ChrW(10) & "2. TelneTo.example do not ac" & _
            "cept any responsibility for any damage caused by using this BETA software. " & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(10) & "MDB Version Check" & _
            "er v1.2 is Donate-Ware (ie Shareware). If you like this application and use it r" & _
            "egularly, please make a contribution to telneto.example using the butt" & _
            "on at the bottom of this window." & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(10) & "This utility detects which version of Microsoft A" & _
            "ccess was used to create a database file and will open the file in the correct v" & _
            "ersion of Access." & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(10) & "There are 3 different ways to use this application:" & _
            "-" & Global.Microsoft.VisualBasic.ChrW(10) & "1. Windows Instructions:-" & Global.Microsoft.VisualBasic.ChrW(10) & "a. Load" & Global.Microsoft.VisualBasic.ChrW(10) & "b. Select database file (.mdb " & _
            "file) by either typing the full path, or by selecting the database using the ""...""" & _
            " button" & Global.Microsoft.VisualBasic.ChrW(10) & "c. Click ""Check Version"" to find out which version of Access was used." & _
            Global.Microsoft.VisualBasic.ChrW(10) & "d. If you have the relevant version of Access installed you" & _
            " can then load the database with the correct version." & Global.Microsoft.VisualBasic.ChrW(10) & "(you may be" & _
            " prompted to select the MSACCESS.EXE that relates to a specific version of acces" & _
            "s)" & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(10) & "2. Command line Instructions:-" & Global.Microsoft.VisualBasic.ChrW(10) & "a. From command line ty" & _
            "pe the name of this executable, followed by the full path and name of the databa" & _
            "se file you wish to OPEN." & Global.Microsoft.VisualBasic.ChrW(10) & "(each bit surrounded by quotes)" & Global.Microsoft.VisualBasic.ChrW(10) & "eg:-" & Global.Microsoft.VisualBasic.ChrW(10) & """Mdb" & _
            " Version Checker.exe"" ""C:\DatabasePath\Subfolder\databasename.mdb""" & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(10) & "3" & _
            ". File Associated Instructions:-" & Global.Microsoft.VisualBasic.ChrW(10) & "(Based in XP, but other versions" & _
            " of windows are similar)" & Global.Microsoft.VisualBasic.ChrW(10) & "a. Right click on your START button and select" & _
            " EXPLORE" & Global.Microsoft.VisualBasic.ChrW(10) & "b. In the window that opens, select the ""TOOLS"" menu, then " & _
            """Folder Options""" & Global.Microsoft.VisualBasic.ChrW(10) & "c. Select ""File Types"" tab" & Global.Microsoft.VisualBasic.ChrW(10) & "d. Find the ""MDB"" file type a" & _
            "nd select it" & Global.Microsoft.VisualBasic.ChrW(10) & "e. Click ""CHANGE""" & Global.Microsoft.VisualBasic.ChrW(10) & "f. Browse for the ""MDB Versio" & _
            "n Checker.exe"" file (this app!) and select it, click ""Always use the selected" & _
            " program to open this type of file"" option." & Global.Microsoft.VisualBasic.ChrW(10) & "g. Click ""OK""" & Global.Microsoft.VisualBasic.ChrW(10) & "h." & _
            " Click ""OK"" again" & Global.Microsoft.VisualBasic.ChrW(10) & "Now, when ever you open a .MDB database file" & _
            ", this application will check which version of access was used to create it, and" & _
            " will open the database with it." & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(10) & "Software written by: " & _
            Global.Microsoft.VisualBasic.ChrW(10) & "TelneTo.example" & Global.Microsoft.VisualBasic.ChrW(10) & "Home Page: http://www.telneto" & _
            ".example" & Global.Microsoft.VisualBasic.ChrW(10) & "Forums: http://forums.telneto.example" & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(10) & "Change " & _
            "Log:-" & Global.Microsoft.VisualBasic.ChrW(10) & "Version 1.2(b)" & Global.Microsoft.VisualBasic.ChrW(10) & "* Improved error handling" & Global.Microsoft.VisualBasic.ChrW(10) & "* Adde" & _
            "d About dialog with instructions" & Global.Microsoft.VisualBasic.ChrW(10) & "* Improved settings" & Global.Microsoft.VisualBasic.ChrW(10) & "* Added extra validat" & _
            "ion" & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(10) & "Version 1.1(a)" & Global.Microsoft.VisualBasic.ChrW(10) & "* Improved version detection" & Global.Microsoft.VisualBasic.ChrW(10) & "* Added " & _
            "command line parameter processing" & Global.Microsoft.VisualBasic.ChrW(10) & "* Added File Associated usage" & Global.Microsoft.VisualBasic.ChrW(10) & "* Improved funct" & _
            "ionality" & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(10) & "Version 1.0(a)" & Global.Microsoft.VisualBasic.ChrW(10) & "* Initial Version"
        '
        'btn_close
        '
        Me.btn_close.Location = New System.Drawing.Point(504, 368)
        Me.btn_close.Name = "btn_close"
        Me.btn_close.Size = New System.Drawing.Size(104, 24)
        Me.btn_close.TabIndex = 1
        Me.btn_close.Text = "Close"
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.Label1.Location = New System.Drawing.Point(10, 8)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(254, 24)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = ".MDB Version Checker v1.2b"
        '
        'btn_Donate
        '
        Me.btn_Donate.Location = New System.Drawing.Point(504, 344)
        Me.btn_Donate.Name = "btn_Donate"
        Me.btn_Donate.Size = New System.Drawing.Size(104, 24)
        Me.btn_Donate.TabIndex = 3
        Me.btn_Donate.Text = "Make a Donation"
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.Label2.Location = New System.Drawing.Point(304, 8)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(304, 24)
        Me.Label2.TabIndex = 4
        Me.Label2.Text = "By www.TelneTo.example"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Timer1
        '
        Me.Timer1.Interval = 2000
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.Red
        Me.Label3.Location = New System.Drawing.Point(8, 328)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(496, 64)
        Me.Label3.TabIndex = 5
        '
        'frm_about
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(616, 398)
        Me.ControlBox = False
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.btn_Donate)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.btn_close)
        Me.Controls.Add(Me.RichTextBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.Name = "frm_about"
        Me.Text = "About .mdb Version Checker from TelneTo.example"
        Me.ResumeLayout(False)

    End Sub

End Class
