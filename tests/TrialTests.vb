''' <summary>
''' Runs checkTrial on the shared main window after setting FirstRun and the key settings. OnActive
''' timers answer whichever dialog appears. The test then reads what the check left: the trial
''' label, the stored start date or the selected tab's address. The DialogExpired default instance
''' is cleared before a run so a new one is built and an earlier answer cannot end the loop.
''' </summary>
Public Class TrialTests

    Private Const RenewalPage = "http://www.vendor-site.example/98JHUHST66YHBDLANSN2U/virtual_library/z_renewal.asp?cdkey=KEY-1&hashcode=HASH-1"

    Private ReadOnly Property Settings As CalbeNex.My.MySettings
        Get
            Return CalbeNex.My.MySettings.Default
        End Get
    End Property

    Private Function DaysAgo(ByVal days As Integer) As String
        ' Uses the pattern and invariant culture that checkTrial passes to ParseExact.
        Return Today.AddDays(-days).ToString("yyyy-MM-dd", Globalization.CultureInfo.InvariantCulture)
    End Function

    ''' <summary>
    ''' Runs the start's check with the trial begun that many days ago and returns what the trial
    ''' dialog said, answered with Continue; Nothing when the membership dialog showed instead.
    ''' </summary>
    Private Function Check(ByVal firstRun As String) As String
        Dim said As String = Nothing
        Settings.FirstRun = firstRun
        CalbeNex.My.MyProject.Forms.DialogExpired = Nothing
        OnActive(Of DialogTrialOver)(Sub(f)
                                         said = f.Label1.Text
                                         f.Button3.PerformClick()
                                     End Sub)
        ' Both dialogs are armed because the date decides which one appears.
        OnActive(Of DialogExpired)(Sub(f) f.Cancel_Button.PerformClick())
        Browser.checkTrial()
        Return said
    End Function

    <Fact>
    Sub TheTrialLastsThirtyDaysFromTheFirstStart()
        Ui.Run(Sub()
                   ' A blank FirstRun becomes today, giving 30 - 0 = 30. Starting 29 days ago
                   ' gives 1. At 30 days daysLeft is 0, which is not above 0, so the membership
                   ' dialog shows.
                   Assert.Equal("The trial will over in 30 days!", Check(""))
                   Assert.Equal(DaysAgo(0), Settings.FirstRun)
                   Assert.Equal("The trial will over in 1 days!", Check(DaysAgo(29)))
                   Assert.Null(Check(DaysAgo(30)))
               End Sub)
    End Sub

    <Fact>
    Sub BuyNowAndActivateNowOpenTheirPagesInATab()
        Ui.Run(Sub()
                   ' Three days in leaves 27, so the trial dialog appears.
                   Settings.FirstRun = DaysAgo(3)
                   Settings.CDKey = "KEY-1"
                   Settings.CDHash = "HASH-1"
                   ' Both flags are cleared before each pass so the previous choice cannot open
                   ' its page again.
                   For Each button In {"Button1", "Button2"}
                       trialTobuy = False
                       trialTonew = False
                       OnActive(Of DialogTrialOver)(Sub(f) CType(f.Controls.Find(button, True)(0), Button).PerformClick())
                       Browser.checkTrial()
                       Dim opened = Browser.TabControl1.SelectedTab.Text
                       Assert.Equal(If(button = "Button1", "http://www.vendor-site.example/company/purchase/wheretobuy/default.asp", RenewalPage), opened)
                   Next
                   Settings.CDKey = ""
                   Settings.CDHash = ""
               End Sub)
    End Sub

    ''' <summary>
    ''' Without a key Renew is off. Closing the dialog shows it again; Register Now answers it,
    ''' opens server 1's renewal page with the key and hash, and gives back the main window.
    ''' </summary>
    <Fact>
    Sub AfterTheTrialTheMembershipDialogStaysUntilAButtonAnswersIt()
        Ui.Run(Sub()
                   Settings.FirstRun = DaysAgo(31)
                   CalbeNex.My.MyProject.Forms.DialogExpired = Nothing
                   Dim renewEnabled As Boolean = True
                   Dim shown = 0
                   OnActive(Of DialogExpired)(Sub(f)
                                                  shown += 1
                                                  renewEnabled = f.Button3.Enabled
                                                  ' The key is set only after Renew was read, so it
                                                  ' was read while no key existed, and the renewal
                                                  ' page then gets these values.
                                                  Settings.CDKey = "KEY-1"
                                                  Settings.CDHash = "HASH-1"
                                                  ' Armed before Close. Closing does not answer the
                                                  ' dialog, so the loop shows it again and this timer
                                                  ' presses Register Now.
                                                  OnActive(Of DialogExpired)(Sub(again)
                                                                                 shown += 1
                                                                                 again.Button2.PerformClick()
                                                                             End Sub)
                                                  f.Close()
                                              End Sub)
                   Browser.checkTrial()
                   Settings.CDKey = ""
                   Settings.CDHash = ""
                   Assert.False(renewEnabled)
                   Assert.Equal(2, shown)
                   Assert.Equal(RenewalPage, Browser.TabControl1.SelectedTab.Text)
                   ' The dialog hides rather than closes, so this checks that checkTrial
                   ' re-enabled the window itself.
                   Assert.True(Browser.Enabled)
               End Sub)
    End Sub

End Class
