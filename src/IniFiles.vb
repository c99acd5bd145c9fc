Public Class IniFiles

    ''' <summary>
    ''' An INI file (such as Settings.ini): "key=value" lines under "[section]" headers. Section and
    ''' key names match without regard to case, as in Windows INI files.
    ''' </summary>
    Public Class IniFile
        Private m_strPath As String

        Public Sub New(ByVal strPath As String)
            m_strPath = strPath
        End Sub

        ' Returns the value under [strSection] as strKey, or strDefault when the file, section or key is missing.
        Public Function GetString(ByVal strSection As String, ByVal strKey As String, ByVal strDefault As String) As String
            Dim colLines As List(Of String) = ReadLines()
            Dim intLine As Integer = FindKey(colLines, strSection, strKey, 0)
            If intLine < 0 Then Return strDefault
            Return colLines(intLine).Substring(colLines(intLine).IndexOf("="c) + 1).Trim()
        End Function

        ' As GetString, also giving the default when the value is not a whole number.
        Public Function GetInteger(ByVal strSection As String, ByVal strKey As String, ByVal intDefault As Integer) As Integer
            Dim intValue As Integer
            If Integer.TryParse(GetString(strSection, strKey, ""), intValue) Then Return intValue
            Return intDefault
        End Function

        ' Replaces the key's line where it stands, else adds the key to its section, else adds the section.
        Public Sub WriteString(ByVal strSection As String, ByVal strKey As String, ByVal strValue As String)
            Dim colLines As List(Of String) = ReadLines()
            Dim intSectionEnd As Integer
            Dim intLine As Integer = FindKey(colLines, strSection, strKey, intSectionEnd)
            If intLine >= 0 Then
                colLines(intLine) = strKey & "=" & strValue
            ElseIf intSectionEnd >= 0 Then
                colLines.Insert(intSectionEnd, strKey & "=" & strValue)
            Else
                colLines.Add("[" & strSection & "]")
                colLines.Add(strKey & "=" & strValue)
            End If
            System.IO.File.WriteAllLines(m_strPath, colLines.ToArray())
        End Sub

        Public Sub WriteInteger(ByVal strSection As String, ByVal strKey As String, ByVal intValue As Integer)
            WriteString(strSection, strKey, CStr(intValue))
        End Sub

        Private Function ReadLines() As List(Of String)
            If Not System.IO.File.Exists(m_strPath) Then Return New List(Of String)
            Return New List(Of String)(System.IO.File.ReadAllLines(m_strPath))
        End Function

        ' Returns the index of the key's line, or -1. intSectionEnd is set to the index after the
        ' section's last entry, or -1 when the section is missing.
        Private Function FindKey(ByVal colLines As List(Of String), ByVal strSection As String, ByVal strKey As String, ByRef intSectionEnd As Integer) As Integer
            Dim blnInSection As Boolean = False
            intSectionEnd = -1
            For intIndex As Integer = 0 To colLines.Count - 1
                Dim strLine As String = colLines(intIndex).Trim()
                If strLine.StartsWith("[") AndAlso strLine.EndsWith("]") Then
                    blnInSection = String.Equals(strLine.Substring(1, strLine.Length - 2).Trim(), strSection, StringComparison.OrdinalIgnoreCase)
                    If blnInSection Then intSectionEnd = intIndex + 1
                ElseIf blnInSection AndAlso strLine <> "" Then
                    intSectionEnd = intIndex + 1
                    Dim intEquals As Integer = strLine.IndexOf("="c)
                    If intEquals > 0 AndAlso String.Equals(strLine.Substring(0, intEquals).Trim(), strKey, StringComparison.OrdinalIgnoreCase) Then Return intIndex
                End If
            Next
            Return -1
        End Function
    End Class

End Class
