''' <summary>
''' The main window: a tab for each page, and the menus that reach every editor.
''' </summary>
Public Class FormBrowser

    ''' <summary>
    ''' Opens url in a new tab and selects it. The browser's Tag is its tab page. n1 and n2 are
    ''' taken as every caller passes them, 0.
    ''' </summary>
    Public Sub addTab(ByVal url As String, ByVal n1 As Integer, ByVal n2 As Integer)
        Dim page As New TabPage(url)
        Dim browser As New JMWebBrowser
        browser.Tag = page
        browser.Dock = DockStyle.Fill
        page.Controls.Add(browser)
        TabControl1.TabPages.Add(page)
        TabControl1.SelectedTab = page
        browser.Navigate(url)
    End Sub

    ''' <summary>
    ''' Puts the browser of a sub-window back into its tab page. FormUndock calls this with mode 0
    ''' from its timer and 1 as it closes; both dock it the same way, and a browser that is
    ''' already back stays as it is.
    ''' </summary>
    Public Sub dockTab(ByVal tag As TabPage, ByVal form As FormUndock, ByVal mode As Integer)
        tag.Controls.Add(form.browser)
        form.browser.Dock = DockStyle.Fill
    End Sub

    ''' <summary>
    ''' Moves the selected tab's browser out into a sub-window. When it is already out, the
    ''' sub-window kept in the tab's Tag is told to dock it back.
    ''' </summary>
    Private Sub UndockMenu_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles UndockMenu.Click
        Dim page As TabPage = TabControl1.SelectedTab
        If page Is Nothing Then Exit Sub
        If page.Controls.Count > 0 Then
            Dim window As New FormUndock
            window.browser = page.Controls(0)
            window.frm = Me
            page.Tag = window
            window.Show()
        Else
            CType(page.Tag, FormUndock).Timer1.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Lists the rows of the menu's table below its Add item, read each time the menu opens so a
    ''' saved row shows at once. The menu's Tag holds the query: id first, then the text shown.
    ''' </summary>
    Private Sub List_DropDownOpening(ByVal sender As Object, ByVal e As System.EventArgs) Handles BookmarksMenu.DropDownOpening, UsersMenu.DropDownOpening, WebsiteBlockerMenu.DropDownOpening, ProgramBlockerMenu.DropDownOpening, WindowAutoCloseMenu.DropDownOpening
        Dim menu As ToolStripMenuItem = sender
        While menu.DropDownItems.Count > 1
            menu.DropDownItems.RemoveAt(1)
        End While
        com.CommandText = menu.Tag
        Dim dr As Odbc.OdbcDataReader = com.ExecuteReader
        While dr.Read
            menu.DropDownItems.Add(dr.GetString(1), Nothing, AddressOf Editor_Click).Tag = dr.GetInt32(0)
        End While
        dr.Close()
    End Sub

    ''' <summary>
    ''' Opens the editor of the item's menu over this window: for a new row from the Add item, or
    ''' for the row whose id the item carries. A new bookmark starts with the selected tab's
    ''' address.
    ''' </summary>
    Private Sub Editor_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles AddBookmarkMenu.Click, AddUserMenu.Click, AddWebsiteBlockerMenu.Click, AddProgramBlockerMenu.Click, AddWindowAutoCloseMenu.Click
        Dim item As ToolStripItem = sender
        Dim editor As Object
        If item.OwnerItem Is BookmarksMenu Then
            Dim bookmark As New FormBookmark_add
            bookmark.frm = Me
            If TabControl1.SelectedTab IsNot Nothing Then bookmark.TextBox1.Text = TabControl1.SelectedTab.Text
            editor = bookmark
        ElseIf item.OwnerItem Is UsersMenu Then
            editor = New FormUser_add
        ElseIf item.OwnerItem Is WebsiteBlockerMenu Then
            editor = New FormWebsiteBlocker_add
        ElseIf item.OwnerItem Is ProgramBlockerMenu Then
            editor = New FormProgramBlocker_add
        Else
            editor = New FormWindowAutoClose_add
        End If
        If item.Tag Is Nothing Then
            editor.new_rec = 1
        Else
            editor.loaddata(item.Tag)
        End If
        editor.ShowDialog(Me)
    End Sub

    Private Sub FormBrowser_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        checkTrial()
    End Sub

    ''' <summary>
    ''' The trial lasts 30 days from the first start. While days are left the trial dialog shows,
    ''' and its Buy Now and Activate Now open the pages of the membership dialog's Buy Now and
    ''' Register Now. After that the membership dialog shows until one of its buttons answers it.
    ''' </summary>
    Friend Sub checkTrial()
        If My.Settings.FirstRun = "" Then My.Settings.FirstRun = Today.ToString("yyyy-MM-dd", Globalization.CultureInfo.InvariantCulture)
        Dim daysLeft As Integer = 30 - (Today - Date.ParseExact(My.Settings.FirstRun, "yyyy-MM-dd", Globalization.CultureInfo.InvariantCulture)).Days
        If daysLeft > 0 Then
            Dim trial As New DialogTrialOver
            trial.setDaysLeft(daysLeft)
            trial.ShowDialog(Me)
            If trialTobuy Then DialogExpired.buyNow()
            If trialTonew Then DialogExpired.registerNow()
        Else
            Do Until DialogExpired.boolExpired
                DialogExpired.ShowDialog(Me)
            Loop
            ' Mono gives back the windows a modal dialog disabled only when it closes, and
            ' DialogExpired hides instead.
            Me.Enabled = True
        End If
    End Sub

End Class
