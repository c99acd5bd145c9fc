''' <summary>
''' Tests the command-line start against copies of the sample database: default settings, what
''' GetCreatedVersion reports for edited or broken copies, and main launching the program saved for
''' that version. Each test gets its own temporary folder, removed in Dispose; the shared collection
''' keeps these tests apart from frm_mainTests, which rewrites the same Settings.ini.
''' </summary>
<Collection("Settings.ini")>
Public Class modCommandLineTests
    Implements IDisposable

    ' The files that a test makes, other than Settings.ini beside the program.
    Private ReadOnly m_strFolder As String = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())).FullName
    Private ReadOnly m_strSettings As String = AppPath() & "Settings.ini"
    ''' <summary>
    ''' Copies are edited only in memory, so the sample beside the tests stays as it is.
    ''' </summary>
    Private ReadOnly m_bytSample() As Byte = File.ReadAllBytes(Path.Combine(Path.GetDirectoryName(GetType(modCommandLineTests).Assembly.Location), "node-adodb.mdb"))

    Public Sub Dispose() Implements IDisposable.Dispose
        Directory.Delete(m_strFolder, True)
    End Sub

    Private Function WriteFile(ByVal strName As String, ByVal bytData() As Byte) As String
        WriteFile = Path.Combine(m_strFolder, strName)
        File.WriteAllBytes(WriteFile, bytData)
    End Function

    ' The sample with a text stored as UTF-16LE replaced by another of the same length.
    Private Function SampleWith(ByVal strOld As String, ByVal strNew As String) As Byte()
        ' Code page 28591 turns each byte into one character and back unchanged, so Replace edits
        ' raw bytes; the texts are first turned into their UTF-16LE bytes to match as stored, and
        ' equal lengths keep every other byte at its offset.
        Dim objBytes As Text.Encoding = Text.Encoding.GetEncoding(28591)
        Dim strOldBytes As String = objBytes.GetString(Text.Encoding.Unicode.GetBytes(strOld))
        Dim strNewBytes As String = objBytes.GetString(Text.Encoding.Unicode.GetBytes(strNew))
        Return objBytes.GetBytes(objBytes.GetString(m_bytSample).Replace(strOldBytes, strNewBytes))
    End Function

    <Fact>
    Public Sub DefaultSettingsNameTheVersionsAndShowTheAboutBoxFirst()
        File.Delete(m_strSettings)
        SetupDefaultSettingsINIfile()

        Dim objSettings As New IniFiles.IniFile(m_strSettings)
        Assert.Equal("Microsoft Access 97", objSettings.GetString("IDCode8", "Name", ""))
        Assert.Equal(20, objSettings.GetInteger("Settings", "RunCounter", 0))
    End Sub

    <Fact>
    Public Sub GetCreatedVersionTellsEachKindOfFile()
        Assert.Equal(10S, GetCreatedVersion(WriteFile("2000.mdb", m_bytSample)))
        Assert.Equal(9S, GetCreatedVersion(WriteFile("97.mdb", SampleWith("09.50", "08.50"))))
        Assert.Equal(8S, GetCreatedVersion(WriteFile("95.mdb", SampleWith("09.50", "07.53"))))
        ' Changing one letter leaves no property named AccessVersion for a lookup to find.
        Assert.Equal(4S, GetCreatedVersion(WriteFile("noversion.mdb", SampleWith("AccessVersion", "AccessVersiom"))))
        Assert.Equal(-1S, GetCreatedVersion(WriteFile("cut.mdb", m_bytSample.Take(8192).ToArray())))
        Assert.Equal(0S, GetCreatedVersion(WriteFile("text.mdb", Text.Encoding.ASCII.GetBytes("This is a text file, not a database."))))
        Assert.Equal(99S, GetCreatedVersion(""))
    End Sub

    <Fact>
    Public Sub CommandLineOpensTheDatabaseInTheSavedAccess()
        Dim strDatabase As String = WriteFile("db.mdb", m_bytSample)
        Dim strRecord As String = Path.Combine(m_strFolder, "record.txt")
        ' The script appends its arguments as one line to record.txt, so each launch records the
        ' command line main passed.
        Dim strAccess As String = WriteFile("access.sh", Text.Encoding.ASCII.GetBytes("#!/bin/sh" & vbLf & "echo ""$@"" >> '" & strRecord & "'" & vbLf))
        Process.Start("chmod", "+x " & strAccess).WaitForExit()
        File.Delete(m_strSettings)
        SetupDefaultSettingsINIfile()
        Dim objSettings As New IniFiles.IniFile(m_strSettings)
        objSettings.WriteInteger("Settings", "RunCounter", 1)
        objSettings.WriteString("Settings", "Version10", strAccess)

        ' The sample reports version 10, so main starts the program saved under Version10; a
        ' db.sec beside the database then adds /WRKGRP with that file's path.
        main({strDatabase})
        WaitForLines(strRecord, 1)
        File.WriteAllText(Path.Combine(m_strFolder, "db.sec"), "")
        main({strDatabase})
        WaitForLines(strRecord, 2)

        Assert.Equal({strDatabase, strDatabase & " /WRKGRP " & Path.Combine(m_strFolder, "db.sec")}, File.ReadAllLines(strRecord))
    End Sub

    ' Access is started without waiting for it: wait up to ten seconds for its record.
    Private Sub WaitForLines(ByVal strPath As String, ByVal intCount As Integer)
        ' 100 tries of 100 ms; if the lines never come it returns anyway, and the assert that
        ' follows fails.
        For intTry As Integer = 1 To 100
            If File.Exists(strPath) AndAlso File.ReadAllLines(strPath).Length >= intCount Then Exit Sub
            Threading.Thread.Sleep(100)
        Next
    End Sub

End Class
