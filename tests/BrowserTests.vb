''' <summary>
''' Drives the main window's tabs on the UI thread that Ui.Run owns. A new tab is checked for its
''' page, its browser's Tag link back to that page and its fill docking. Then the tab's browser goes
''' out to a FormUndock sub-window and comes back, once each way.
''' </summary>
Public Class BrowserTests

    <Fact>
    Sub AddTabOpensTheAddressInANewSelectedTab()
        Ui.Run(Sub()
                   Dim before = Browser.TabControl1.TabPages.Count
                   Browser.addTab("http://example.org/", 0, 0)
                   Dim page = Browser.TabControl1.SelectedTab
                   Assert.Equal(before + 1, Browser.TabControl1.TabPages.Count)
                   Assert.Equal("http://example.org/", page.Text)
                   Dim web As JMWebBrowser = page.Controls(0)
                   Assert.Same(page, web.Tag)
                   Assert.Equal(DockStyle.Fill, web.Dock)
               End Sub)
    End Sub

    <Fact>
    Sub UndockMovesTheTabOutAndItDocksBackByUndockAndByClosing()
        Ui.Run(Sub()
                   Browser.addTab("http://example.org/out", 0, 0)
                   Dim page = Browser.TabControl1.SelectedTab
                   Dim web As Control = page.Controls(0)
                   ' The same tab is undocked twice, so the second pass also shows that a browser
                   ' which came back can be undocked again.
                   For Each byClosing In {False, True}
                       Browser.UndockMenu.PerformClick()
                       Dim window As FormUndock = page.Tag
                       WaitFor(Function() web.Parent Is window.Panel1)
                       Assert.Same(window.Panel1, web.Parent)
                       If byClosing Then
                           window.Close()
                       Else
                           Browser.UndockMenu.PerformClick()
                           ' A second Undock click only enables the sub-window's timer, so docking
                           ' back happens on a later tick and has to be waited for.
                           WaitFor(Function() window.IsDisposed)
                       End If
                       Assert.True(window.IsDisposed)
                       Assert.Same(page, web.Parent)
                       Assert.Equal(DockStyle.Fill, web.Dock)
                   Next
               End Sub)
    End Sub

End Class
