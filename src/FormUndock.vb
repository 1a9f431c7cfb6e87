''' <summary>
''' Shows a JMWebBrowser from FormBrowser in a separate window filling Panel1, and returns it
''' through frm.dockTab. Closing the window passes 1, while a Timer1 tick hides the window, passes
''' 0, then closes it.
''' </summary>
Public Class FormUndock
    Public browser As JMWebBrowser
    Public frm As FormBrowser

    Private Sub FormUndock_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Timer1.Enabled = False
        frm.dockTab(browser.Tag, Me, 1)
    End Sub

    Private Sub FormUndock_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        Panel1.Controls.Add(browser)
        browser.Dock = DockStyle.Fill
    End Sub

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        If browser Is Nothing Then Exit Sub
        Me.Hide()
        frm.dockTab(browser.Tag, Me, 0)
        Timer1.Enabled = False
        Me.Close()
    End Sub
End Class
