''' <summary>
''' About dialog that can hold back its Close button for a countdown and opens a PayPal donation
''' page in the default browser. On load, when m_intRunCounter is 20 or more, Close is disabled and
''' m_lngTimer set to 5. Each Timer1 tick lowers the count and re-enables Close at zero.
''' </summary>
Public Class frm_about
    Dim m_lngTimer As Long

    Private Sub btn_close_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_close.Click
        Me.Close()
    End Sub

    Private Sub btn_Donate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Donate.Click
        On Error GoTo ErrHandler

        Dim strProgramVersion As String
        Dim strURL As String

        strProgramVersion = Strings.Left(Application.ProductVersion, 3)

        strURL = "https://www.paypal.com/cgi-bin/webscr?cmd=_xclick&business=donate%40telneto%2eexample&item_name=Donation%20for%20%22MDB%20Version%20Checker%20v" & strProgramVersion & "%22&no_shipping=1&cn=Comments%2fFeedback&tax=0&currency_code=GBP&bn=PP%2dDonationsBF&charset=UTF%2d8"
        ' Any failure to start the browser jumps to ErrHandler, which names the donation account
        ' instead.
        Call Process.Start(strURL)
ExitHere:
        Exit Sub

ErrHandler:
        MsgBox("An error occurred trying to open an internet browser session." & vbNewLine & vbNewLine & "Donations can be made using PayPal (www.Paypal.com) to donate@telneto.example", MsgBoxStyle.Critical, "Cannot open Internet browser")
        ' Resume clears the error before leaving through ExitHere.
        Resume ExitHere
    End Sub

    Private Sub frm_about_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Errors are skipped, so the form still opens if a step fails.
        On Error Resume Next
        If m_intRunCounter >= 20 Then
            Label3.Text = "If this is the first time you have used the software, please review the instuctions above." & vbNewLine & vbNewLine & "If you use this regularly, please consider making a donation." & vbNewLine & "(This delay occurs every 20th time the application is used.)"
            btn_close.Enabled = False
            m_lngTimer = 5
            btn_close.Text = "Wait (" & m_lngTimer & ")"
            Timer1.Enabled = True
        End If
    End Sub

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        On Error Resume Next
        m_lngTimer = m_lngTimer - 1
        btn_close.Text = "Wait (" & m_lngTimer & ")"
        ' From 5, five ticks show Wait (4) down to Wait (0), then Close. Stopping the timer here
        ' keeps the count from going negative.
        If m_lngTimer = 0 Then
            Timer1.Enabled = False
            btn_close.Enabled = True
            btn_close.Text = "Close"
        End If
    End Sub

End Class
