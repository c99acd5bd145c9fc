<Collection("Settings.ini")>
Public Class frm_mainTests

    <Fact>
    Public Sub EachStartCountsTowardsTheAboutBox()
        Dim strSettings As String = AppPath() & "Settings.ini"
        File.Delete(strSettings)
        SetupDefaultSettingsINIfile()
        Dim objSettings As New Class1.IniFile(strSettings)
        objSettings.WriteInteger("Settings", "RunCounter", 19)

        Using frmMain As New frm_main
            frmMain.Show()
        End Using

        Assert.Equal(20, objSettings.GetInteger("Settings", "RunCounter", 0))
    End Sub

End Class
