' Works out which Access release created an .mdb file and can then launch the file in that
' release's executable. main first creates Settings.ini with default version names if it is
' missing. It then either opens the path given as the first command-line argument directly or
' shows the main window. OpenMDBFile takes a code from GetCreatedVersion, looks up its display
' name under the IDCode{n} section, and finds the executable through GetOfficeInstallLocation,
' which falls back to a file dialog and saves the choice. Module-level fields carry the file name,
' version code, version name and run counter between these calls, so m_versionnumber must be set
' before any executable lookup.
Option Strict Off
Option Explicit On
Imports Microsoft.VisualBasic.Compatibility

Module modCommandLine
	
    Public m_strApplicationName As String = "MDB Version Checker"
    ''' <summary>
    ''' Module fields are initialised in declaration order, so this copy only gets the application
    ''' name because it is declared after m_strApplicationName.
    ''' </summary>
    Public m_strMsgBoxTitle As String = m_strApplicationName
	''' <summary>
	''' Used as the starting folder of the executable picker.
	''' </summary>
	Public m_strProgramFiles As String = System.Environment.GetFolderPath(System.Environment.SpecialFolder.ProgramFiles) 
	Public m_blnCommandLine As Boolean
	''' <summary>
	''' Holds the code from GetCreatedVersion and is the {n} in the Settings.ini keys IDCode{n} and
	''' Version{n}; it is reset to 0 when no name is found for the code.
	''' </summary>
	Public m_versionnumber As Long
	Public m_strVersion As String
	
	Public m_MDBFileName As String
	Public m_intRunCounter As Integer
	
	Function AppPath() As String
		AppPath = System.Windows.Forms.Application.StartupPath & "\"
	End Function
	
	''' <summary>
	''' Repeatedly cuts everything up to the first backslash, e.g. "C:\data\x.mdb" (13 chars, "\" at
	''' 3) becomes "data\x.mdb", then ("\" at 5) "x.mdb", which has no backslash and is returned.
	''' </summary>
	Function GetFileName(ByVal strFullPath As String) As String
		
		'This function returns the filename, less the directory name
		
		Dim blnDone As Boolean
		Dim tempstring As String
		Dim lngPosition As Long
		
		blnDone = False
		
		tempstring = strFullPath
		
		Do While Not blnDone
			
			lngPosition = InStr(tempstring, "\", CompareMethod.Text)
			
			If lngPosition > 0 Then
				tempstring = Right(tempstring, Len(tempstring) - lngPosition)
			Else
				GetFileName = tempstring
				blnDone = True
				Exit Function
			End If
			
		Loop 
		
		GetFileName = "UNKNOWN"
		
	End Function
	
	''' <summary>
	''' Windows Forms dialogs and the common file dialog need a single-threaded apartment.
	''' </summary>
	<STAThread()> _
	Public Sub main(ByVal cmdargs() As String)
		On Error GoTo ErrorHandler
        Dim strMDBPath As String
		
		' Creating the defaults here means every later read of Settings.ini finds the IDCode names
		' and the run counter.
		If Not System.IO.File.Exists(AppPath & "Settings.ini") Then
			SetupDefaultSettingsINIfile()
		End If
		
		'Check if the program has been started with a command line parameter
		If UBound(cmdargs) >= 0 Then
			
			' Only the first argument is used; any others are ignored.
			strMDBPath = cmdargs(0)
			
	
			m_blnCommandLine = True
			m_MDBFileName = GetFileName(strMDBPath)
			OpenMDBFile(strMDBPath)
		Else
			
			'If it has not, just start the main form
			
			m_blnCommandLine = False
			OpenMainForm()
		End If
		
		
ExitHere:
		Exit Sub
		
ErrorHandler: 
		MsgBox(Err.Description, MsgBoxStyle.Exclamation, Err.Number)
		Resume ExitHere
		
	End Sub
	
	Public Function OpenMainForm()
		On Error GoTo ErrorHandler
		
		'open the main form if no database has been passed to the app as a command line parameter
		
		Dim frmMain As New frm_main
		' The shown window is the default instance, so the file dialogs take it as their owner.
		frm_main.DefInstance = frmMain
		frmMain.txt_databasePath.Text = ""
		frmMain.ShowDialog()
ExitHere:
		Exit Function
		
ErrorHandler: 
		MsgBox(Err.Description, MsgBoxStyle.Exclamation, Err.Number)
		Resume ExitHere
	End Function
	
	Public Function OpenMDBFile(ByVal strMDBPath As String)
		On Error GoTo ErrorHandler
		
		Dim intdbversion As Integer
		Dim taskPID As Long
		Dim objsettings As IniFiles.IniFile
		Dim strLocationofOfficeApp As String
		
		strLocationofOfficeApp = ""
		
		' Codes from GetCreatedVersion: 99 for an empty path, 0 or -1 when no version could be
		' read, otherwise the IDCode number.
		intdbversion = GetCreatedVersion(strMDBPath)
		
		
		If Not System.IO.File.Exists(strMDBPath) Then
			MsgBox("The file '" & strMDBPath & "' does not exist!" & vbCrLf & "Please select a valid file and try again", MsgBoxStyle.Information, "Database does not exist!")
			Exit Function
		End If
		
		m_MDBFileName = GetFileName(strMDBPath)
		
		If intdbversion = 99 Then
			MsgBox("You have not selected a database file!", MsgBoxStyle.Exclamation, m_strMsgBoxTitle)
			Exit Function
		End If
		
		
		m_versionnumber = intdbversion
		
		objsettings = New IniFiles.IniFile(AppPath & "Settings.ini")
		
		'Get the database version name
		
		m_strVersion = objsettings.GetString("IDCode" & CStr(intdbversion), "Name", "")
		' The main window's Load has already counted this start, so only a command-line run reads
		' the counter here.
		If m_blnCommandLine Then m_intRunCounter = objsettings.GetInteger("Settings", "RunCounter", 20)
		
		' The defaults store 20, so the first open shows the about box; the counter then restarts
		' at 1 and is saved.
		If m_intRunCounter >= 20 Then
			Dim dlgAbout As New frm_about
			dlgAbout.ShowDialog()
			m_intRunCounter = 1
			objsettings.WriteInteger("Settings", "RunCounter", m_intRunCounter)
		End If
		
		' Codes 0 and -1 take this path when their IDCode section holds no name, since only the
		' sections written by SetupDefaultSettingsINIfile have one.
		If m_strVersion = "" Then
			m_versionnumber = 0
			MsgBox("File '" & m_MDBFileName & "' does not appear to be a valid Access database file.", MsgBoxStyle.Information, m_strMsgBoxTitle)
		End If
		
		'Check if the user requires the .MDB file to be opened in the relevant office application
		
		taskPID = 0
		' The interactive path asks before launching, while command-line mode launches without a
		' prompt.
		If Not m_blnCommandLine Then
			If MsgBox(m_strVersion & " was used to create '" & m_MDBFileName & "'. " & vbCrLf & vbCrLf & "Would you like to open this database in the above version of Access?" & vbCrLf & "(Assuming you have it installed!)", MsgBoxStyle.YesNo + MsgBoxStyle.Question, m_strMsgBoxTitle) = MsgBoxResult.Yes Then
				
				'Check for the existence of Access and if it exists, open the selected
				'database in that application
				
				strLocationofOfficeApp = GetOfficeInstallLocation
				
				If strLocationofOfficeApp <> "" Then
					'Open the mdb file with out using a .SEC file
					If Not System.IO.File.Exists(Replace(strMDBPath, ".mdb", ".sec", Compare:=CompareMethod.Text)) Then
						taskPID = Shell("""" & strLocationofOfficeApp & """ """ & strMDBPath & """", AppWinStyle.NormalFocus)
					Else
						taskPID = Shell("""" & strLocationofOfficeApp & """ """ & strMDBPath & """ /WRKGRP """ & Replace(strMDBPath, ".mdb", ".sec", Compare:=CompareMethod.Text) & """", AppWinStyle.NormalFocus)
					End If
				Else
					MsgBox(m_strVersion & " was used to create '" & m_MDBFileName & "'. " & vbCrLf & vbCrLf & "You do not appear to have this version of Access installed.", MsgBoxStyle.Information, m_strMsgBoxTitle)
				End If
			End If
		Else
			'in command line mode, just check if the locating exists and just open the database
			strLocationofOfficeApp = GetOfficeInstallLocation
			
			If strLocationofOfficeApp <> "" Then
				'Open the mdb file with out using a .SEC file
				If Not System.IO.File.Exists(Replace(strMDBPath, ".mdb", ".sec", Compare:=CompareMethod.Text)) Then
					taskPID = Shell("""" & strLocationofOfficeApp & """ """ & strMDBPath & """", AppWinStyle.NormalFocus)
				Else
					taskPID = Shell("""" & strLocationofOfficeApp & """ """ & strMDBPath & """ /WRKGRP """ & Replace(strMDBPath, ".mdb", ".sec", Compare:=CompareMethod.Text) & """", AppWinStyle.NormalFocus)
				End If
				
			End If
		End If
		
		' Shell returns the started process ID, so a positive value means a launch happened and
		' this program closes.
		If taskPID > 0 Then
			System.Windows.Forms.Application.Exit()
		End If
		
ExitHere:
		Exit Function
		
ErrorHandler: 
		MsgBox(Err.Description, MsgBoxStyle.Exclamation, Err.Number)
		Resume ExitHere
	End Function
	
	''' <summary>
	''' Returns the saved executable path for the current m_versionnumber, or asks the user for one
	''' when none is stored.
	''' </summary>
	Function GetOfficeInstallLocation() As String
		On Error GoTo ErrorHandler
		
		Dim strSearchString As String
        Dim objSettings As IniFiles.IniFile

		strSearchString = ""
		
		If System.IO.File.Exists(AppPath & "Settings.ini") Then
			objSettings = New IniFiles.IniFile(AppPath & "Settings.ini")
			strSearchString = objSettings.GetString("Settings", "Version" & CStr(m_versionnumber), "")
			If strSearchString <> "" Then
				GetOfficeInstallLocation = strSearchString
			Else
				' An empty return from the prompt (cancelled dialog) fails the callers' <> ""
				' test, so nothing is launched.
				GetOfficeInstallLocation = PromptForAccessLocation()
			End If
		Else
			SetupDefaultSettingsINIfile()
			GetOfficeInstallLocation = PromptForAccessLocation()
		End If
		
ExitHere:
		Exit Function
		
ErrorHandler: 
		MsgBox(Err.Description, MsgBoxStyle.Exclamation, "Error: " & CStr(Err.Number))
		Resume ExitHere
	End Function
	
	''' <summary>
	''' Errors are ignored, so a failed write leaves whatever sections were already written.
	''' </summary>
	Function SetupDefaultSettingsINIfile() As Object
		On Error Resume Next
		
		Dim objsettings As IniFiles.IniFile
		objsettings = New IniFiles.IniFile(AppPath & "Settings.ini")
		
		objsettings.WriteString("IDCode0", "Name", "Jet 3.0 Database or Invalid database file")
		objsettings.WriteString("IDCode2", "Name", "Microsoft Access 2.0")
		objsettings.WriteString("IDCode7", "Name", "Microsoft Access 95")
		objsettings.WriteString("IDCode8", "Name", "Microsoft Access 97")
		objsettings.WriteString("IDCode9", "Name", "Microsoft Access 2000 (or 2003 in 2k compatability mode)")
		objsettings.WriteString("IDCode10", "Name", "Microsoft Access 2003")
		' Starting at 20 makes the first file opened trigger the about box in OpenMDBFile.
		objsettings.WriteInteger("Settings", "RunCounter", 20)
		
		
	End Function
	
	Private Function PromptForAccessLocation() As String
		On Error GoTo ErrorHandler
		
		Dim OP As OPENFILENAME
		OP.lStructSize = Len(OP)
		OP.hwndOwner = frm_main.DefInstance.Handle.ToInt32
		OP.hInstance = VB6.GetHInstance.ToInt32
		' Filter pairs are a display name and a pattern, each ending in Chr(0), as the common
		' dialog expects.
		OP.lpstrFilter = "Microsoft Access " & Chr(0) & "MSACCESS.exe" & Chr(0)
		OP.lpstrFile = Space(254)
		OP.nMaxFile = 255
		OP.lpstrFileTitle = Space(254)
		OP.nMaxFileTitle = 255
		OP.lpstrInitialDir = m_strProgramFiles
		OP.lpstrTitle = "Select the " & m_strVersion & " application."
		OP.flags = 0
		
		MsgBox("Cannot find " & m_strVersion & ". Please select the MSACCESS.EXE application file at the following prompt." & vbCrLf & "(This will be saved in your settings.ini file ready for the next time MDBVersionChecker is used)", MsgBoxStyle.Information, m_strMsgBoxTitle)
		
		Dim lRet As Integer = GetOpenFileName(OP)
		If lRet <> 0 Then
			Dim strAccessLocation As String
			Dim objsettings As IniFiles.IniFile
			strAccessLocation = Trim(OP.lpstrFile)
			
			PromptForAccessLocation = strAccessLocation
			
			objsettings = New IniFiles.IniFile(AppPath & "Settings.ini")
			' Saved under Version{n} so GetOfficeInstallLocation finds it next time without
			' prompting.
			objsettings.WriteString("Settings", "Version" & CStr(m_versionnumber), strAccessLocation)
		Else
			Exit Function
		End If
		
		
		
		Exit Function
ErrorHandler: 
		MsgBox(Err.Description, MsgBoxStyle.Critical, "Error: " & CStr(Err.Number))
		Resume Next
	End Function
	
	''' <summary>
	''' The Short result keeps its default of 0 on any early exit that does not assign it, such as a
	''' missing file.
	''' </summary>
	Function GetCreatedVersion(ByRef argmdbFileName As String) As Short

		'Function to return the version of access which was used to
		'create the database.
		
		Dim strBuffer As String
		Dim accver As String
		
		Dim strSummaryInfo As String
		Dim dbs As DAO.Database
		
		Dim prop As DAO.Property
		Dim blnRowLimitExists As Boolean
		
		If argmdbFileName = "" Then
			GetCreatedVersion = 99
			Exit Function
		End If
		
		' Dir returns an empty string when the file does not exist.
		strBuffer = Dir(argmdbFileName)
		
		If Len(strBuffer) = 0 Then
			Exit Function
		End If
		
		On Error GoTo Errsub
		
		dbs = DAODBEngine_definst.OpenDatabase(argmdbFileName)
		' Only the first two characters of the AccessVersion property pick the case below.
		accver = Left(dbs.Properties("AccessVersion").Value, 2)
		
		Select Case accver
			
			Case "3.0"
				GetCreatedVersion = 1
			Case "02"
				GetCreatedVersion = 2
			Case "06"
				GetCreatedVersion = 7
			Case "07"
				GetCreatedVersion = 8
			Case "08"
				' For "08", a database with a "Row Limit" property is reported as 10, otherwise as
				' 9.
				For Each prop In dbs.Properties
					If prop.Name = "Row Limit" Then
						blnRowLimitExists = True
						Exit For
					End If
				Next prop
				GetCreatedVersion = CShort(IIf(blnRowLimitExists = True, 10, 9))
			Case "09"
				GetCreatedVersion = 10
			Case Else
				' Any other two-character value is used as the code itself, e.g. "11" gives 11; a
				' non-numeric value raises an error and ends in the Case Else handler with 0.
				GetCreatedVersion = CShort(accver)
		End Select
		
		dbs.Close()
		dbs = Nothing
		
		Exit Function
		
Errsub: 
		
		Select Case Err.Number
			
			' Shows the engine's message and reports the file as unreadable with 0.
			Case 3045
				MsgBox(Err.Description, MsgBoxStyle.Exclamation, m_strMsgBoxTitle) 
				GetCreatedVersion = 0
				Exit Function
				
			Case 3343
				
				Dim intFileNumber As Short
				
				intFileNumber = FreeFile ' Open the file to Read.
				FileOpen(intFileNumber, argmdbFileName, OpenMode.Input, OpenAccess.Read, OpenShare.Default)
				
				' Files shorter than 20 bytes cannot hold the 15-character header text read below,
				' so they return 0.
				If LOF(intFileNumber) < 20 Then
					GetCreatedVersion = 0
				Else
					' Reads bytes 5 to 19; a match returns -1, anything else 0.
					Seek(intFileNumber, 5) 'Move to the file info that indicates if this is an access 2.0 db or not
					strSummaryInfo = InputString(intFileNumber, 15)
					If strSummaryInfo = "Standard Jet DB" Then
						GetCreatedVersion = -1
					Else
						GetCreatedVersion = 0
					End If
				End If
				
				FileClose(intFileNumber)
				
				Exit Function
				
			' When AccessVersion is missing, the Version property is used instead and execution
			' resumes after the failing statement, so the Select Case runs on that value.
			Case 3270
				accver = CStr(dbs.Properties.Item("Version").Value)
				Err.Clear()
				Resume Next
				
			Case Else
				
				' Closes the database only if OpenDatabase had succeeded before the error.
				GetCreatedVersion = 0
				If Not dbs Is Nothing Then
					dbs.Close()
					dbs = Nothing
				End If
				Exit Function
				
		End Select
		
	End Function
    ''' <summary>
    ''' One shared engine object serves every OpenDatabase call.
    ''' </summary>
    Friend DAODBEngine_definst As DAO.DBEngine = New DAO.DBEngineClass()
	
	Public Declare Function GetOpenFileName Lib "comdlg32.dll" Alias "GetOpenFileNameA" (ByRef pOpenfilename As OPENFILENAME) As Integer
	''' <summary>
	''' Passed by reference to the ANSI entry point, so field order and sizes must follow the native
	''' structure; lStructSize is filled from Len of this layout.
	''' </summary>
	Public Structure OPENFILENAME
		Dim lStructSize As Integer
        Dim hwndOwner As Integer
        Dim hInstance As Integer
        Dim lpstrFilter As String
        Dim lpstrCustomFilter As String
        Dim nMaxCustFilter As Integer
        Dim nFilterIndex As Integer
        Dim lpstrFile As String
        Dim nMaxFile As Integer
        Dim lpstrFileTitle As String
        Dim nMaxFileTitle As Integer
        Dim lpstrInitialDir As String
        Dim lpstrTitle As String
        Dim flags As Integer
        Dim nFileOffset As Short
        Dim nFileExtension As Short
        Dim lpstrDefExt As String
        Dim lCustData As Integer
        Dim lpfnHook As Integer
        Dim lpTemplateName As String
	End Structure

End Module
