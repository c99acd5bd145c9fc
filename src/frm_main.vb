' Lets the user pick an .mdb file through the Win32 open-file dialog, confirm it exists, and pass
' its path to modCommandLine.OpenMDBFile. On load it makes sure Settings.ini exists, reads a run
' counter from it, and either shows the about dialog or increments the counter. DefInstance holds
' one shared form, created lazily and recreated once disposed, and the browse dialog uses its
' handle as the owner window. Each handler reports errors in a message box and then exits.
Option Strict Off
Option Explicit On
Friend Class frm_main
    Inherits System.Windows.Forms.Form
	Public Sub New()
		MyBase.New()
		' The constructor adopts itself as the default instance only when none exists and either
		' the DefInstance getter is creating it or this form is the program's start-up type;
		' reflection errors are ignored.
		If m_vb6FormDefInstance Is Nothing Then
			If m_InitializingDefInstance Then
				m_vb6FormDefInstance = Me
			Else
				Try
					'For the start-up form, the first instance created is the default instance.
					If System.Reflection.Assembly.GetExecutingAssembly.EntryPoint.DeclaringType Is Me.GetType Then
						m_vb6FormDefInstance = Me
					End If
				Catch
				End Try
			End If
		End If
		'This call is required by the Windows Form Designer.
		InitializeComponent()
	End Sub
	Private Shared m_vb6FormDefInstance As frm_main
	Private Shared m_InitializingDefInstance As Boolean
	Public Shared Property DefInstance() As frm_main
		Get
			' Recreating a disposed form means callers, such as the browse handler, never receive
			' a closed window.
			If m_vb6FormDefInstance Is Nothing OrElse m_vb6FormDefInstance.IsDisposed Then
				m_InitializingDefInstance = True
				m_vb6FormDefInstance = New frm_main
				m_InitializingDefInstance = False
			End If
			DefInstance = m_vb6FormDefInstance
		End Get
		Set(ByVal Value As frm_main)
			m_vb6FormDefInstance = Value
		End Set
	End Property

	Private Sub cmd_Browse_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmd_Browse.Click
		Dim OP As modCommandLine.OPENFILENAME
		Dim lRet As Integer
		
		On Error GoTo ErrHandler
		
		With OP
			.lStructSize = Len(OP)
			.hwndOwner = DefInstance.Handle.ToInt32
			.hInstance = Microsoft.VisualBasic.Compatibility.VB6.GetHInstance.ToInt32
			' The filter is a null-separated pair of display text and pattern.
			.lpstrFilter = "Database File (*.mdb)" & Chr(0) & "*.mdb" & Chr(0)
			' The dialog writes the chosen path into these preallocated space buffers, and
			' nMaxFile and nMaxFileTitle give their capacities.
			.lpstrFile = Space(254)
			.nMaxFile = 255
			.lpstrFileTitle = Space(254)
			.nMaxFileTitle = 255
			.lpstrInitialDir = CurDir()
			.lpstrTitle = "Select a Database File"
			.flags = &H0
		End With
		
		lRet = modCommandLine.GetOpenFileName(OP)
		
		' A zero return, from cancel or failure, leaves the textbox unchanged.
		If lRet <> 0 Then
			txt_databasePath.Text = Trim(OP.lpstrFile)
		End If
		
ExitHere: 
		Exit Sub
		
ErrHandler: 
		MsgBox(Err.Description, MsgBoxStyle.Exclamation, Err.Number)
		Resume ExitHere
	End Sub
	
	Private Sub cmd_CheckVersion_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmd_CheckVersion.Click
		On Error GoTo ErrHandler
		' An empty or missing path only shows a message, and OpenMDBFile is never called.
		If txt_databasePath.Text = "" Then
			MsgBox("You have not selected a database file!" & vbNewLine & "Please select a file and try again.", MsgBoxStyle.Information, "No database selected")
			Exit Sub
		Else
			If System.IO.File.Exists(txt_databasePath.Text) Then
				modCommandLine.OpenMDBFile(txt_databasePath.Text)
				
			Else
				MsgBox("The file '" & txt_databasePath.Text & "' does not exist!" & vbNewLine & "Please select a valid file and try again", MsgBoxStyle.Information, "Database does not exist!")
			End If
		End If
		
ExitHere: 
		Exit Sub
		
ErrHandler: 
		MsgBox(Err.Description, MsgBoxStyle.Exclamation, Err.Number)
		Resume ExitHere
	End Sub
	
    Private Sub frm_main_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        On Error GoTo ErrorHandler
        Me.Text = ".mdb Version Checker (v" & Strings.Left(Application.ProductVersion, 3) & ")"

        ' Create a Settings.ini if it does not exists
        If Not System.IO.File.Exists(modCommandLine.AppPath & "Settings.ini") Then
            modCommandLine.SetupDefaultSettingsINIfile()
        End If

        Dim MyIniFile As New IniFiles.IniFile(modCommandLine.AppPath & "Settings.ini")
        ' The default of 20 applies when the key is absent, which shows the about dialog on that
        ' run.
        modCommandLine.m_intRunCounter = MyIniFile.GetInteger("Settings", "RunCounter", 20)

        If modCommandLine.m_intRunCounter >= 20 Then
            ' Only show splash screen every 20th time
            Dim dlgAbout As New frm_about
            dlgAbout.ShowDialog()
            modCommandLine.m_intRunCounter = 1
            MyIniFile.WriteString("Settings", "RunCounter", modCommandLine.m_intRunCounter)
        Else
            ' For example, a stored 7 becomes 8; at 20 or more the dialog appears and 1 is stored.
            MyIniFile.WriteString("Settings", "RunCounter", modCommandLine.m_intRunCounter + 1)
        End If

ExitHere:
        Exit Sub

ErrorHandler:
        MsgBox(Err.Description, MsgBoxStyle.OkOnly + MsgBoxStyle.Critical, "Error: " & CStr(Err.Number))
        Resume ExitHere
    End Sub

    Private Sub mnuFileExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFileExit.Click
        Application.Exit()
    End Sub

    ' Showing the ABOUT form
    Private Sub mnuHelpAbout_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuHelpAbout.Click
        Dim frmAbout As New frm_about()
        ' Show is non-modal, unlike the ShowDialog used at load.
        frmAbout.Show()
    End Sub
End Class
