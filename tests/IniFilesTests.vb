''' <summary>
''' Edits a temporary INI file through IniFile, checks the exact lines written, then checks the
''' defaults that reads give back.
''' </summary>
Public Class IniFilesTests

    <Fact>
    Public Sub WriteReplacesKeysInPlaceAndReadsGiveDefaults()
        Dim strPath As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
        File.WriteAllLines(strPath, {"[One]", "Key=old", "Other=1", "", "[Two]", "Count=x"})
        Dim objIni As New IniFiles.IniFile(strPath)

        objIni.WriteString("one", "KEY", "new")
        objIni.WriteInteger("One", "Added", 5)
        objIni.WriteString("Three", "Key", "value")

        ' "KEY" matches "Key" regardless of case and takes the new spelling; "Added" lands after
        ' "Other=1", ahead of the blank line, since blank lines never extend a section.
        Assert.Equal({"[One]", "KEY=new", "Other=1", "Added=5", "", "[Two]", "Count=x", "[Three]", "Key=value"}, File.ReadAllLines(strPath))
        Assert.Equal("default", objIni.GetString("Missing", "Key", "default"))
        Assert.Equal("default", objIni.GetString("Two", "Missing", "default"))
        Assert.Equal(7, objIni.GetInteger("Two", "Count", 7))
        File.Delete(strPath)
    End Sub

End Class
