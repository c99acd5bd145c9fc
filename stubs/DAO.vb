' Stand-in for the Microsoft DAO 3.6 object library (a COM library, not to be had here). It holds
' only the members that the program calls, and reads the database through mdbtools: mdb-ver for
' the Jet version and mdb-prop for the database's own properties. Errors carry DAO's numbers.
Namespace Global.DAO

    Public Interface DBEngine
        Function OpenDatabase(ByVal Name As String) As Database
    End Interface

    Public Class DBEngineClass
        Implements DBEngine

        Public Function OpenDatabase(ByVal Name As String) As Database Implements DBEngine.OpenDatabase
            Dim strOutput As String = ""
            Dim strJetVersion As String = ""
            RunMdbTool(strJetVersion, "mdb-ver", Name)
            strJetVersion = strJetVersion.Trim()
            If (strJetVersion <> "JET3" And strJetVersion <> "JET4") OrElse Not RunMdbTool(strOutput, "mdb-prop", Name, "MSysDb") Then
                Err.Raise(3343, "DAO.DBEngine", "Unrecognized database format '" & Name & "'.")
            End If

            Dim dbs As New Database
            dbs.Properties.Add(New [Property]("Version", IIf(strJetVersion = "JET3", "3.0", "4.0")))
            ' mdb-prop prints one property a line, as a tab, the name, ": " and the value.
            For Each strLine As String In strOutput.Split(ControlChars.Lf)
                Dim intColon As Integer = strLine.IndexOf(": ")
                If strLine.StartsWith(ControlChars.Tab) AndAlso intColon > 0 Then
                    dbs.Properties.Add(New [Property](strLine.Substring(1, intColon - 1), strLine.Substring(intColon + 2)))
                End If
            Next
            Return dbs
        End Function

        ' Runs an mdbtools command on the quoted arguments; True when it succeeds.
        Private Function RunMdbTool(ByRef strOutput As String, ByVal strCommand As String, ByVal ParamArray strArguments() As String) As Boolean
            Dim objStartInfo As New ProcessStartInfo(strCommand, """" & String.Join(""" """, strArguments) & """")
            objStartInfo.UseShellExecute = False
            objStartInfo.RedirectStandardOutput = True
            objStartInfo.RedirectStandardError = True
            Using objProcess As Process = Process.Start(objStartInfo)
                strOutput = objProcess.StandardOutput.ReadToEnd()
                objProcess.StandardError.ReadToEnd()
                objProcess.WaitForExit()
                Return objProcess.ExitCode = 0
            End Using
        End Function
    End Class

    Public Class Database
        Public ReadOnly Properties As New Properties

        Public Sub Close()
        End Sub
    End Class

    Public Class Properties
        Inherits List(Of [Property])

        Default Public Overloads ReadOnly Property Item(ByVal Name As String) As [Property]
            Get
                For Each prop As [Property] In Me
                    If String.Equals(prop.Name, Name, StringComparison.OrdinalIgnoreCase) Then Return prop
                Next
                Err.Raise(3270, "DAO.Properties", "Property not found.")
                Return Nothing
            End Get
        End Property
    End Class

    Public Class [Property]
        Public ReadOnly Name As String
        Public ReadOnly Value As Object

        Public Sub New(ByVal strName As String, ByVal objValue As Object)
            Name = strName
            Value = objValue
        End Sub
    End Class

End Namespace
