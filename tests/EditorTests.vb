''' <summary>
''' Each editor reached from the main window's menus as a user does: a row added through Add and
''' Save is read back from the database, then edited from its own menu item.
''' </summary>
Public Class EditorTests

    ''' <summary>
    ''' Add items carry no Tag, so Editor_Click sets new_rec and fills TextBox1 from the selected
    ''' tab's text, which addTab set to the address. Each saved row's own menu item carries its id.
    ''' </summary>
    <Fact>
    Sub ABookmarkIsAddedWithTheTabsAddressAndEdited()
        Ui.Run(Sub()
                   Dim name = "b" & Stamp()
                   Dim shown As String = Nothing
                   Browser.addTab("http://example.org/page", 0, 0)
                   ' OnActive only arms a timer, so it is set before the click; the menu click
                   ' runs ShowDialog and does not return until the editor has closed.
                   OnActive(Of FormBookmark_add)(Sub(f)
                                                     shown = f.TextBox1.Text
                                                     f.TextBox2.Text = "News"
                                                     f.TextBox3.Text = name
                                                     f.Button1.PerformClick()
                                                 End Sub)
                   Browser.AddBookmarkMenu.PerformClick()
                   Assert.Equal("http://example.org/page", shown)
                   Dim added = Row("SELECT id, bookfolder, bookmark_url, last_user FROM Bookmark WHERE bookmark_name = ?", name)
                   ' Skip(1) drops the id, leaving folder, address and last_user; last_user is 1
                   ' because uid starts at 1 and nothing shown changes it.
                   Assert.Equal({"News", "http://example.org/page", 1}, added.Skip(1))

                   OnActive(Of FormBookmark_add)(Sub(f)
                                                     shown = f.TextBox2.Text
                                                     f.TextBox1.Text = "http://example.org/other"
                                                     f.Button1.PerformClick()
                                                 End Sub)
                   ' Opening BookmarksMenu makes List_DropDownOpening re-read the rows, and the
                   ' stamped name picks this run's bookmark.
                   Choose(Browser.BookmarksMenu, name)
                   Assert.Equal("News", shown)
                   ' added(0) is the id read before the edit, so this shows the same row was
                   ' updated rather than a second one added.
                   Assert.Equal("http://example.org/other", Row("SELECT bookmark_url FROM Bookmark WHERE id = ?", added(0))(0))
               End Sub)
    End Sub

    ''' <summary>
    ''' A virtual-library address shows as the placeholder, is saved as it is even after the form
    ''' is activated again, and Open URL opens it rather than the placeholder.
    ''' </summary>
    <Fact>
    Sub AVirtualLibraryBookmarkKeepsItsRealAddress()
        Ui.Run(Sub()
                   Dim name = "v" & Stamp()
                   ' The stamped name is appended to a library path so each run bookmarks an
                   ' address of its own.
                   Dim library = "http://example.org/98JHUHST66YHBDLANSN2U/virtual_library/" & name
                   Dim shown As String = Nothing
                   Browser.addTab(library, 0, 0)
                   OnActive(Of FormBookmark_add)(Sub(f)
                                                     shown = f.TextBox1.Text & If(f.TextBox1.Enabled, "", " disabled")
                                                     f.TextBox3.Text = name
                                                     f.Button3.PerformClick()
                                                     SwitchAwayAndBack(f)
                                                     f.Button1.PerformClick()
                                                 End Sub)
                   Browser.AddBookmarkMenu.PerformClick()
                   Assert.Equal("- VIRTUAL LIBRARY - disabled", shown)
                   Assert.Equal(library, Browser.TabControl1.SelectedTab.Text)
                   ' addTab made one tab with this address and Open URL a second, so exactly 2
                   ' carry it.
                   Assert.Equal(2, Browser.TabControl1.TabPages.Cast(Of TabPage).Count(Function(p) p.Text = library))
                   Assert.Equal(library, Row("SELECT bookmark_url FROM Bookmark WHERE bookmark_name = ?", name)(0))
               End Sub)
    End Sub

    ''' <summary>
    ''' A new user starts in group 3, which gives the Kids and Pre-School libraries only. A group
    ''' chosen in the editor stays when the form is activated again.
    ''' </summary>
    <Fact>
    Sub AUserIsAddedInTheKidsGroupAndEdited()
        Ui.Run(Sub()
                   Dim name = "u" & Stamp()
                   OnActive(Of FormUser_add)(Sub(f)
                                                 f.TextBox1.Text = name
                                                 f.TextBox2.Text = "pw"
                                                 f.Button1.PerformClick()
                                             End Sub)
                   Browser.AddUserMenu.PerformClick()
                   Dim added = Row("SELECT id, password, usergroup, cansurf, umi_par, umi_sec, umi_pri, umi_pre, umi_google, umi_email FROM User WHERE username = ?", name)
                   ' After the id the values come in column order: password, group 3, then the six
                   ' Y/N flags. Plain makes the usergroup an Integer so it equals 3 whatever
                   ' numeric type the driver returns.
                   Assert.Equal({"pw", 3, "N", "N", "N", "Y", "Y", "N", "N"}, Plain(added.Skip(1)))

                   ' -1 can never be a combo index, so the assertion fails if the callback never
                   ' ran.
                   Dim group = -1
                   OnActive(Of FormUser_add)(Sub(f)
                                                 group = f.ComboBox2.SelectedIndex
                                                 f.ComboBox2.SelectedIndex = 2
                                                 SwitchAwayAndBack(f)
                                                 f.Button1.PerformClick()
                                             End Sub)
                   Choose(Browser.UsersMenu, name)
                   Assert.Equal(3, group)
                   Dim edited = Row("SELECT usergroup, umi_par, umi_sec, umi_google, umi_email FROM User WHERE id = ?", added(0))
                   ' Moving to group 2 also rewrites the flags: umi_sec and umi_google become Y
                   ' while umi_par and umi_email stay N.
                   Assert.Equal({2, "N", "Y", "Y", "N"}, Plain(edited))
               End Sub)
    End Sub

    ''' <summary>
    ''' ADMIN keeps its name and group but may change its password; GENERAL keeps its name, group
    ''' and password but may change whether it surfs outside the library.
    ''' </summary>
    <Fact>
    Sub TheDefaultAccountsLockTheirFields()
        Ui.Run(Sub()
                   Dim locked As New List(Of String)
                   For Each account In {"ADMIN", "GENERAL"}
                       OnActive(Of FormUser_add)(Sub(f)
                                                     ' Joins the Enabled state of TextBox1, TextBox2,
                                                     ' ComboBox2 and CheckBox1, in that order, so one
                                                     ' assertion covers both accounts.
                                                     locked.Add(f.TextBox1.Enabled & " " & f.TextBox2.Enabled & " " & f.ComboBox2.Enabled & " " & f.CheckBox1.Enabled)
                                                     f.Button2.PerformClick()
                                                 End Sub)
                       Choose(Browser.UsersMenu, account)
                   Next
                   ' ADMIN enables only TextBox2, and GENERAL only CheckBox1.
                   Assert.Equal({"False True False False", "False False False True"}, locked)
               End Sub)
    End Sub

    <Fact>
    Sub AUserWithoutAPasswordIsNotSaved()
        Ui.Run(Sub()
                   Dim name = "n" & Stamp()
                   Dim warned = False
                   OnActive(Of FormUser_add)(Sub(f)
                                                 f.TextBox1.Text = name
                                                 ' This inner timer is armed before Button1, so it
                                                 ' ticks inside the message box's own modal loop and
                                                 ' finds the box by its title.
                                                 OnActive(Of Form)(Sub(box)
                                                                       warned = True
                                                                       box.Close()
                                                                   End Sub, "Name/Password Required")
                                                 f.Button1.PerformClick()
                                                 ' The refused save leaves the editor open, so
                                                 ' Button2 is what ends the dialog and lets the menu
                                                 ' click return.
                                                 f.Button2.PerformClick()
                                             End Sub)
                   Browser.AddUserMenu.PerformClick()
                   Assert.True(warned)
                   ' Row returns a one-element array holding Nothing when no row matches, so a
                   ' null first field means nothing was saved.
                   Assert.Null(Row("SELECT id FROM User WHERE username = ?", name)(0))
               End Sub)
    End Sub

    ''' <summary>
    ''' With the database connection lost, each editor's save and load tell the user and return
    ''' instead of retrying for ever, and the editor stays open with what was typed.
    ''' </summary>
    <Fact>
    Sub EachEditorSaysSoWhenTheDatabaseIsLost()
        Ui.Run(Sub()
                   Dim said = 0
                   Dim answer As Action(Of Form) = Sub(box)
                                                        said += 1
                                                        box.Close()
                                                    End Sub
                   Dim open As New List(Of Boolean)
                   ' All forms and Row share com, so closing its connection makes every query
                   ' fail. The Finally reopens it so later tests still have a database.
                   com.Connection.Close()
                   Try
                       ' Add items open each editor for a new record, so these five clicks
                       ' exercise save only.
                       For Each item In {Browser.AddBookmarkMenu, Browser.AddUserMenu, Browser.AddWebsiteBlockerMenu, Browser.AddProgramBlockerMenu, Browser.AddWindowAutoCloseMenu}
                           OnActive(Of Form)(Sub(f)
                                                 ' Find with searchAll reaches boxes inside
                                                 ' containers and returns nothing for a missing name,
                                                 ' so one filler suits all five editors.
                                                 For Each box In {"TextBox1", "TextBox2", "TextBox3"}
                                                     For Each c In f.Controls.Find(box, True)
                                                         c.Text = "x"
                                                     Next
                                                 Next
                                                 OnActive(answer, "CalbeNex")
                                                 CType(f.Controls.Find("Button1", True)(0), Button).PerformClick()
                                                 ' Visible is read after the failed save but before
                                                 ' Close, to record that the editor stayed open.
                                                 open.Add(f.Visible)
                                                 f.Close()
                                             End Sub)
                           item.PerformClick()
                       Next
                       ' The bookmark editor is left out here, so four loads plus the five saves
                       ' make 9 messages.
                       For Each editor As Object In {New FormUser_add, New FormWebsiteBlocker_add, New FormProgramBlocker_add, New FormWindowAutoClose_add}
                           OnActive(answer, "CalbeNex")
                           editor.loaddata(1)
                       Next
                   Finally
                       com.Connection.Open()
                   End Try
                   Assert.Equal({True, True, True, True, True}, open)
                   Assert.Equal(9, said)
               End Sub)
    End Sub

    ''' <summary>
    ''' The three rule tests share one script and differ only in the table and in the column that
    ''' holds the rule.
    ''' </summary>
    <Fact>
    Sub AWebsiteRuleIsAddedAndEdited()
        AddAndEdit(Of FormWebsiteBlocker_add)(Browser.WebsiteBlockerMenu, "WebsiteBlocker", "block_url")
    End Sub

    <Fact>
    Sub AProgramRuleIsAddedAndEdited()
        AddAndEdit(Of FormProgramBlocker_add)(Browser.ProgramBlockerMenu, "ProgramBlocker", "block_exe")
    End Sub

    <Fact>
    Sub AWindowRuleIsAddedAndEdited()
        AddAndEdit(Of FormWindowAutoClose_add)(Browser.WindowAutoCloseMenu, "windowAutoClose", "block_window")
    End Sub

    ''' <summary>
    ''' The three rule editors share their controls' names: TextBox3 the rule, TextBox1 the reason,
    ''' ComboBox2 the group and Button1 Save. A rule added for group 2 keeps its group when it is
    ''' opened again, and its edit is saved. A reason with backslashes is kept as typed.
    ''' </summary>
    Private Sub AddAndEdit(Of T As Form)(ByVal menu As ToolStripMenuItem, ByVal table As String, ByVal column As String)
        Ui.Run(Sub()
                   Dim rule = "r" & Stamp()
                   Dim group = -1
                   OnActive(Of T)(Sub(f)
                                      ' The group is read before it is changed, so the assertion
                                      ' below shows a new rule starts at index 0.
                                      group = Combo(f).SelectedIndex
                                      f.Controls("TextBox3").Text = rule
                                      f.Controls("TextBox1").Text = "C:\new\tools"
                                      Combo(f).SelectedIndex = 2
                                      CType(f.Controls("Button1"), Button).PerformClick()
                                  End Sub)
                   ' Index 0 is the Add item, which List_DropDownOpening keeps while it clears the
                   ' rows after it.
                   menu.DropDownItems(0).PerformClick()
                   Assert.Equal(0, group)
                   ' Table and column names cannot be ODBC parameters, so they are joined into the
                   ' text, while the rule value goes in as the ? parameter.
                   Dim added = Row("SELECT id, block_reason, usergroup, last_user FROM " & table & " WHERE " & column & " = ?", rule)
                   ' Without the id: the reason, group 2 and last_user 1 taken from uid.
                   Assert.Equal({"C:\new\tools", 2, 1}, Plain(added.Skip(1)))

                   OnActive(Of T)(Sub(f)
                                      group = Combo(f).SelectedIndex
                                      f.Controls("TextBox1").Text = "changed"
                                      CType(f.Controls("Button1"), Button).PerformClick()
                                  End Sub)
                   Choose(menu, rule)
                   ' Reading 2 here shows loaddata put the saved group back into the combo.
                   Assert.Equal(2, group)
                   Dim edited = Row("SELECT block_reason, usergroup FROM " & table & " WHERE id = ?", added(0))
                   Assert.Equal({"changed", 2}, Plain(edited))
               End Sub)
    End Sub

    ''' <summary>
    ''' A row's values with its numbers as Integer, whatever their column type.
    ''' </summary>
    Private Function Plain(ByVal fields As IEnumerable(Of Object)) As IEnumerable(Of Object)
        ' Only String passes through unchanged. Every other value goes through CInt, so a DBNull
        ' field would throw.
        Return fields.Select(Function(v) If(TypeOf v Is String, v, CInt(v)))
    End Function

    ''' <summary>
    ''' Controls(name) searches only direct children, so ComboBox2 must sit directly on the form.
    ''' </summary>
    Private Function Combo(ByVal f As Form) As ComboBox
        Return f.Controls("ComboBox2")
    End Function

End Class
