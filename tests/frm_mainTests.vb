''' <summary>
''' Checks that one normal start adds exactly one to RunCounter, even with a database checked in the
''' same start; sharing this collection keeps it from running alongside the other class that
''' rewrites Settings.ini.
''' </summary>
<Collection("Settings.ini")>
Public Class frm_mainTests

    <Fact>
    Public Sub EachStartCountsOnceTowardsTheAboutBox()
        Dim strSettings As String = AppPath() & "Settings.ini"
        File.Delete(strSettings)
        SetupDefaultSettingsINIfile()
        Dim objSettings As New IniFiles.IniFile(strSettings)
        objSettings.WriteInteger("Settings", "RunCounter", 19)

        m_blnCommandLine = False
        Using frmMain As New frm_main
            frmMain.Show()
            ' Checking a file in the same start counts nothing more. Each dialog is closed unanswered.
            frmMain.txt_databasePath.Text = Path.Combine(Path.GetDirectoryName(GetType(frm_mainTests).Assembly.Location), "node-adodb.mdb")
            Using tmrClose As New Windows.Forms.Timer With {.Interval = 500, .Enabled = True}
                ' Every half second the timer closes each open form but the main one, so any
                ' dialog the click shows returns and PerformClick can finish.
                AddHandler tmrClose.Tick, Sub() Array.ForEach(Windows.Forms.Application.OpenForms.Cast(Of Windows.Forms.Form).Where(Function(frmOpen) frmOpen IsNot frmMain).ToArray(), Sub(frmOpen) frmOpen.Close())
                frmMain.cmd_CheckVersion.PerformClick()
            End Using
        End Using

        Assert.Equal(20, objSettings.GetInteger("Settings", "RunCounter", 0))
    End Sub

End Class
