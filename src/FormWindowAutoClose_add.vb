''' <summary>
''' Edits one row of the windowAutoClose table, which holds a window name to block, a reason and a
''' user-group index. The caller sets new_rec, and for an existing row calls loaddata with the row
''' id before the form opens. loaddata fills the fields and keeps the id that Button1_Click later
''' puts into its UPDATE. Saving builds an INSERT when new_rec is nonzero and an UPDATE otherwise,
''' binds the two text fields as positional parameters, and writes the group index, current time and
''' uid into the SQL text. Activated relabels the form in the current language.
''' </summary>
Public Class FormWindowAutoClose_add
    ''' <summary>
    ''' Any nonzero value makes the save an INSERT; zero makes it an UPDATE of the row in rid.
    ''' </summary>
    Public new_rec As Byte
    ''' <summary>
    ''' Set only by loaddata, so it stays 0 for a new record and whenever loaddata was never called.
    ''' </summary>
    Dim rid As Long

    ''' <summary>
    ''' Reads the three columns by position in the order the SELECT lists them and copies them into
    ''' the controls; when no row matches, the controls keep their current contents.
    ''' </summary>
    Sub loaddata(ByVal id As Long)
        rid = id

        com.CommandText = "SELECT block_window, block_reason, usergroup FROM windowAutoClose WHERE id = " & rid
        Dim reader As Odbc.OdbcDataReader
        ' Runs the query once; an error is shown and the fields are left as they are.
        While True
            Try
                reader = com.ExecuteReader()
            Catch ex As Exception
                MsgBox(ex.Message, MsgBoxStyle.Critical)
                Exit Sub
            End Try
            Exit While
        End While

        ' Only the first row is used, since id selects at most one record in normal use.
        If reader.Read Then
            TextBox3.Text = reader.GetString(0)
            TextBox1.Text = reader.GetString(1)

            ' The stored small integer is used directly as the list position, so a usergroup of 2
            ' selects the third entry in ComboBox2.
            ComboBox2.SelectedIndex = reader.GetInt16(2)
        End If

        reader.Close()
    End Sub

    Private Sub FormWindowAutoClose_add_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' When loaddata already set a group before the form loaded, that choice is kept; otherwise
        ' the first group is chosen, so a save never writes -1.
        If ComboBox2.SelectedIndex = -1 Then ComboBox2.SelectedIndex = 0
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' The four language branches differ only in the message text: each requires a non-blank
    ''' trimmed window name, then picks INSERT or UPDATE from new_rec.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        If language = Mylang.Eng Then
            If new_rec Then
                If TextBox3.Text.Trim = "" Then
                    MsgBox("Pleas Window Application Name to be Blocked!", vbOKOnly + vbExclamation, "Window Application Required")
                    Exit Sub
                End If

                ' The two ? placeholders are positional, so the parameters added below must stay
                ' in the order block_window, then block_reason; Now() is evaluated by the
                ' database.
                com.CommandText = "INSERT INTO windowAutoClose(block_window, block_reason, usergroup, last_modified, last_user) VALUES(?,?," & ComboBox2.SelectedIndex & ",Now()," & uid & ")"
            Else
                If TextBox3.Text.Trim = "" Then
                    MsgBox("Pleas Window Application Name to be Blocked!", vbOKOnly + vbExclamation, "Window Application Required")
                    Exit Sub
                End If


                com.CommandText = "UPDATE windowAutoClose SET block_window=?, block_reason=?, usergroup=" & ComboBox2.SelectedIndex & ", last_modified=Now(), last_user=" & uid & " WHERE id = " & rid
            End If
        ElseIf language = Mylang.Arabic Then
            If new_rec Then
                If TextBox3.Text.Trim = "" Then
                    MsgBox("!الرجاء قم بادخال أسم اطار التطبيق لكي يتم حظره", vbOKOnly + vbExclamation, "أسم اطار التطبيق مطلوب")
                    Exit Sub
                End If

                com.CommandText = "INSERT INTO windowAutoClose(block_window, block_reason, usergroup, last_modified, last_user) VALUES(?,?," & ComboBox2.SelectedIndex & ",Now()," & uid & ")"
            Else
                If TextBox3.Text.Trim = "" Then
                    MsgBox("!الرجاء قم بادخال أسم اطار التطبيق لكي يتم حظره", vbOKOnly + vbExclamation, "أسم اطار التطبيق مطلوب")
                    Exit Sub
                End If


                com.CommandText = "UPDATE windowAutoClose SET block_window=?, block_reason=?, usergroup=" & ComboBox2.SelectedIndex & ", last_modified=Now(), last_user=" & uid & " WHERE id = " & rid
            End If
        ElseIf language = Mylang.Chinese Then
            If new_rec Then
                If TextBox3.Text.Trim = "" Then
                    MsgBox("请提供阻挡视窗应用程序名称!", vbOKOnly + vbExclamation, "视窗应用程序名称")
                    Exit Sub
                End If

                com.CommandText = "INSERT INTO windowAutoClose(block_window, block_reason, usergroup, last_modified, last_user) VALUES(?,?," & ComboBox2.SelectedIndex & ",Now()," & uid & ")"
            Else
                If TextBox3.Text.Trim = "" Then
                    MsgBox("请提供阻挡视窗应用程序名称!", vbOKOnly + vbExclamation, "视窗应用程序名称")
                    Exit Sub
                End If


                com.CommandText = "UPDATE windowAutoClose SET block_window=?, block_reason=?, usergroup=" & ComboBox2.SelectedIndex & ", last_modified=Now(), last_user=" & uid & " WHERE id = " & rid
            End If
        ElseIf language = Mylang.Malay Then
            If new_rec Then
                If TextBox3.Text.Trim = "" Then
                    MsgBox("Sila Sediakan Nama Aplikasi Window Yang Akan Disekat!", vbOKOnly + vbExclamation, "Nama Aplikasi Window diperlukan")
                    Exit Sub
                End If

                com.CommandText = "INSERT INTO windowAutoClose(block_window, block_reason, usergroup, last_modified, last_user) VALUES(?,?," & ComboBox2.SelectedIndex & ",Now()," & uid & ")"
            Else
                If TextBox3.Text.Trim = "" Then
                    MsgBox("Sila Sediakan Nama Aplikasi Window Yang Akan Disekat!", vbOKOnly + vbExclamation, "Nama Aplikasi Window diperlukan")
                    Exit Sub
                End If


                com.CommandText = "UPDATE windowAutoClose SET block_window=?, block_reason=?, usergroup=" & ComboBox2.SelectedIndex & ", last_modified=Now(), last_user=" & uid & " WHERE id = " & rid
            End If
        End If

        ' The command object is shared, so leftover parameters from an earlier use would otherwise
        ' shift the positional binding.
        com.Parameters.Clear()
        com.Parameters.AddWithValue("@block_window", TextBox3.Text.Trim)
        ' The reason may be empty; both values are trimmed, so "  notepad " is saved as "notepad".
        com.Parameters.AddWithValue("@block_reason", TextBox1.Text.Trim)

        ' The save runs once; an error is shown and the form stays open.
        While True
            Try
                com.ExecuteNonQuery()
            Catch ex As Exception
                MsgBox(ex.Message, MsgBoxStyle.Critical)
                ' Clearing here keeps these values from being bound into the next statement run on
                ' the shared command.
                com.Parameters.Clear()
                Exit Sub
            End Try
            Exit While
        End While

        com.Parameters.Clear()

        ' The form closes only after the statement succeeds; a failure returns earlier and leaves
        ' the entered text in place for another try.
        Me.Close()
    End Sub

    ''' <summary>
    ''' Runs on every activation, not just once, so the labels follow a language change made while
    ''' another window had focus; an unmatched language leaves the designer text.
    ''' </summary>
    Private Sub FormWindowAutoClose_add_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        If language = Mylang.Eng Then
            Me.Text = "Window Application Blocker Editor"
            Label2.Text = "Windows Application Name to be Blocked"
            Label3.Text = "Blocked Reason"
            Label6.Text = "User Group"
            Button1.Text = "Save"
            Button2.Text = "Cancel"
        ElseIf language = Mylang.Arabic Then
            Me.Text = "محرر غلق اطارات التطبيقات"
            Label2.Text = "أسم اطار التطبيق لكي يتم حظره"
            Label3.Text = "سبب الحظر"
            Label6.Text = "مجموعة المستخدم"
            Button1.Text = "حفظ"
            Button2.Text = "الغاء"
        ElseIf language = Mylang.Chinese Then
            Me.Text = "阻挡视窗应用"
            Label2.Text = "阻挡视窗应用程序名单"
            Label3.Text = "阻挡原因"
            Label6.Text = "用户群"
            Button1.Text = "保存"
            Button2.Text = "取消"
        ElseIf language = Mylang.Malay Then
            Me.Text = "Alat Sekat Aplikasi Window"
            Label2.Text = "Nama Aplikasi Window Yang Akan Disekat"
            Label3.Text = "Alasan Penutupan"
            Label6.Text = "Kumpulan Pengguna"
            Button1.Text = "Simpan"
            Button2.Text = "Batal"
        End If

    End Sub
End Class
