Option Strict Off
Option Explicit On
Imports System.Data.Odbc
Public Class FormUser_add
    ''' <summary>
    ''' Any nonzero value makes Button1 insert a new row and require a password, while zero makes it
    ''' update row rid; Activated picks the default group only when the value is exactly 1.
    ''' </summary>
    Public new_rec As Byte

    ''' <summary>
    ''' Row id being edited, set by loaddata and used in the UPDATE's WHERE clause; it stays 0 if
    ''' loaddata is never called.
    ''' </summary>
    Private rid As Long
    ''' <summary>
    ''' Group read from the row, held here and applied to ComboBox2 on first activation instead of
    ''' in loaddata, so the group's defaults don't overwrite the stored flags read just after it.
    ''' </summary>
    Private comindex As Byte
    ''' <summary>
    ''' Fills the controls from one User row by reading columns by position, so the ordinals below
    ''' must follow the SELECT list order; call it before the form is shown, because Activated
    ''' relies on the username text and comindex it leaves behind.
    ''' </summary>
    Public Sub loaddata(ByVal id As Long)
        rid = id
        ' The id is a Long, so it is appended as a plain number; the shared command is reused
        ' later by Button1, which replaces this text.
        com.CommandText = "SELECT username, password, usergroup, cansurf, umi_par, umi_sec, umi_pri, umi_pre, umi_google, umi_email FROM User WHERE id = " & rid
        Dim dr As OdbcDataReader
        Try
            ' On failure the message is shown and every control keeps its designer value, though
            ' rid has already been set.
            dr = com.ExecuteReader
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical)
            Exit Sub
        End Try

        ' When no row matches, nothing is filled in and comindex stays 0, so a later activation
        ' selects group 0.
        If dr.Read Then
            TextBox1.Text = dr.GetString(0)
            ' GetString throws on a NULL column, so only the password column is guarded; username
            ' and the flag columns must hold values.
            If dr.IsDBNull(1) Then
                TextBox2.Text = ""
            Else
                TextBox2.Text = dr.GetString(1)
            End If
            comindex = dr.GetByte(2)
            ' Only an exact "Y" checks the box; "N", "y" or any other text leaves it unchecked.
            CheckBox1.Checked = IIf(dr.GetString(3) = "Y", True, False)
            chk_umi_par.Checked = IIf(dr.GetString(4) = "Y", True, False)
            chk_umi_sec.Checked = IIf(dr.GetString(5) = "Y", True, False)
            chk_umi_pri.Checked = IIf(dr.GetString(6) = "Y", True, False)
            chk_umi_pre.Checked = IIf(dr.GetString(7) = "Y", True, False)
            chk_umi_google.Checked = IIf(dr.GetString(8) = "Y", True, False)
            chk_umi_email.Checked = IIf(dr.GetString(9) = "Y", True, False)
        End If
        ' The reader is closed here so the shared command can run again when Save is pressed.
        dr.Close()

        ' Activated runs after this and sets TextBox1.Enabled again from the username text, so
        ' this setting only lasts when that text is ADMIN, GENERAL or SUPER.
        If id = 1 Or id = 2 Then 'Cannot modify username for default account
            TextBox1.Enabled = False
        Else
            TextBox1.Enabled = True
        End If
    End Sub

    Private Sub FormUser_add_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub

    ''' <summary>
    ''' Turns a checkbox state into the single-character 'Y'/'N' value the flag columns hold; the
    ''' result is spliced between quotes in the SQL built by Button1.
    ''' </summary>
    Private Function yesno(ByVal b As Boolean)
        Return IIf(b, "Y", "N")
    End Function

    ''' <summary>
    ''' ODBC matches parameters to the ? marks by position, not by name, so username must be added
    ''' before password to fill the first two ? in both the INSERT and the UPDATE; clearing first
    ''' drops any parameters left on the shared command.
    ''' </summary>
    Private Sub bindaccount()
        com.Parameters.Clear()
        com.Parameters.AddWithValue("@username", TextBox1.Text.Trim())
        com.Parameters.AddWithValue("@password", TextBox2.Text.Trim())
    End Sub

    ''' <summary>
    ''' The four language branches build the same SQL and differ only in message text; a new record
    ''' needs both username and password, while an edit needs only a username, so a blank password
    ''' is saved on update.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        If language = Mylang.Eng Then
            If new_rec Then
                ' The check uses the untrimmed text but bindaccount trims it, so a username of "
                ' " passes here and is stored as an empty string.
                If TextBox1.Text = "" Or TextBox2.Text = "" Then
                    MsgBox("Username/Password is required!", MsgBoxStyle.Exclamation, "Name/Password Required")
                    Exit Sub
                End If

                ' Group index, surf flag, current time, uid as last_user and six flags are written
                ' into the SQL; for example, the default group 3 with untouched boxes gives
                ' usergroup 3 and flags N,N,Y,Y,N,N for par, sec, pri, pre, google and email.
                com.CommandText = "INSERT INTO User(username, password, usergroup, cansurf, last_modified, last_user, umi_par, umi_sec, umi_pri, umi_pre, umi_google, umi_email) VALUES(?,?," & ComboBox2.SelectedIndex & ",'" & yesno(CheckBox1.Checked) & "',now()," & uid & ",'" & yesno(chk_umi_par.Checked) & "','" & yesno(chk_umi_sec.Checked) & "','" & yesno(chk_umi_pri.Checked) & "','" & yesno(chk_umi_pre.Checked) & "','" & yesno(chk_umi_google.Checked) & "','" & yesno(chk_umi_email.Checked) & "')"
            Else
                If TextBox1.Text = "" Then
                    MsgBox("Username/Password is required!", MsgBoxStyle.Exclamation, "Name/Password Required")
                    Exit Sub
                End If

                ' Writes every column, including the password, back to the row selected by rid.
                com.CommandText = "UPDATE User SET username=?, password=?, usergroup=" & ComboBox2.SelectedIndex & ", last_modified=now(), last_user=" & uid & ", cansurf='" & yesno(CheckBox1.Checked) & "', umi_par='" & yesno(chk_umi_par.Checked) & "', umi_sec='" & yesno(chk_umi_sec.Checked) & "', umi_pri='" & yesno(chk_umi_pri.Checked) & "', umi_pre='" & yesno(chk_umi_pre.Checked) & "', umi_google='" & yesno(chk_umi_google.Checked) & "', umi_email='" & yesno(chk_umi_email.Checked) & "' WHERE id = " & rid
            End If

        ElseIf language = Mylang.Arabic Then
            If new_rec Then
                If TextBox1.Text = "" Or TextBox2.Text = "" Then
                    MsgBox("!الرجاء قم بادخال أسم المستخدم و كلمة المرور", MsgBoxStyle.Exclamation, "الاسم وكلمة المرور مطلوبة")
                    Exit Sub
                End If

                com.CommandText = "INSERT INTO User(username, password, usergroup, cansurf, last_modified, last_user, umi_par, umi_sec, umi_pri, umi_pre, umi_google, umi_email) VALUES(?,?," & ComboBox2.SelectedIndex & ",'" & yesno(CheckBox1.Checked) & "',now()," & uid & ",'" & yesno(chk_umi_par.Checked) & "','" & yesno(chk_umi_sec.Checked) & "','" & yesno(chk_umi_pri.Checked) & "','" & yesno(chk_umi_pre.Checked) & "','" & yesno(chk_umi_google.Checked) & "','" & yesno(chk_umi_email.Checked) & "')"
            Else

                If TextBox1.Text = "" Then
                    MsgBox("!الرجاء قم بادخال أسم المستخدم و كلمة المرور", MsgBoxStyle.Exclamation, "الاسم وكلمة المرور مطلوبة")
                    Exit Sub
                End If

                com.CommandText = "UPDATE User SET username=?, password=?, usergroup=" & ComboBox2.SelectedIndex & ", last_modified=now(), last_user=" & uid & ", cansurf='" & yesno(CheckBox1.Checked) & "', umi_par='" & yesno(chk_umi_par.Checked) & "', umi_sec='" & yesno(chk_umi_sec.Checked) & "', umi_pri='" & yesno(chk_umi_pri.Checked) & "', umi_pre='" & yesno(chk_umi_pre.Checked) & "', umi_google='" & yesno(chk_umi_google.Checked) & "', umi_email='" & yesno(chk_umi_email.Checked) & "' WHERE id = " & rid
            End If

        ElseIf language = Mylang.Chinese Then
            If new_rec Then
                If TextBox1.Text = "" Or TextBox2.Text = "" Then
                    MsgBox("请输入用户名或密码!", MsgBoxStyle.Exclamation, "警告")
                    Exit Sub
                End If

                com.CommandText = "INSERT INTO User(username, password, usergroup, cansurf, last_modified, last_user, umi_par, umi_sec, umi_pri, umi_pre, umi_google, umi_email) VALUES(?,?," & ComboBox2.SelectedIndex & ",'" & yesno(CheckBox1.Checked) & "',now()," & uid & ",'" & yesno(chk_umi_par.Checked) & "','" & yesno(chk_umi_sec.Checked) & "','" & yesno(chk_umi_pri.Checked) & "','" & yesno(chk_umi_pre.Checked) & "','" & yesno(chk_umi_google.Checked) & "','" & yesno(chk_umi_email.Checked) & "')"
            Else
                If TextBox1.Text = "" Then
                    MsgBox("请输入用户名或密码!", MsgBoxStyle.Exclamation, "警告")
                    Exit Sub
                End If

                com.CommandText = "UPDATE User SET username=?, password=?, usergroup=" & ComboBox2.SelectedIndex & ", last_modified=now(), last_user=" & uid & ", cansurf='" & yesno(CheckBox1.Checked) & "', umi_par='" & yesno(chk_umi_par.Checked) & "', umi_sec='" & yesno(chk_umi_sec.Checked) & "', umi_pri='" & yesno(chk_umi_pri.Checked) & "', umi_pre='" & yesno(chk_umi_pre.Checked) & "', umi_google='" & yesno(chk_umi_google.Checked) & "', umi_email='" & yesno(chk_umi_email.Checked) & "' WHERE id = " & rid
            End If
        ElseIf language = Mylang.Malay Then
            If new_rec Then
                If TextBox1.Text = "" Or TextBox2.Text = "" Then
                    MsgBox("Sila sediakan Nama/Kata laluan Pengguna!", MsgBoxStyle.Exclamation, "Nama/Kata laluan diperlukan")
                    Exit Sub
                End If

                com.CommandText = "INSERT INTO User(username, password, usergroup, cansurf, last_modified, last_user, umi_par, umi_sec, umi_pri, umi_pre, umi_google, umi_email) VALUES(?,?," & ComboBox2.SelectedIndex & ",'" & yesno(CheckBox1.Checked) & "',now()," & uid & ",'" & yesno(chk_umi_par.Checked) & "','" & yesno(chk_umi_sec.Checked) & "','" & yesno(chk_umi_pri.Checked) & "','" & yesno(chk_umi_pre.Checked) & "','" & yesno(chk_umi_google.Checked) & "','" & yesno(chk_umi_email.Checked) & "')"
            Else
                If TextBox1.Text = "" Then
                    MsgBox("Sila sediakan Nama/Kata laluan Pengguna!", MsgBoxStyle.Exclamation, "Nama/Kata laluan diperlukan")
                    Exit Sub
                End If

                com.CommandText = "UPDATE User SET username=?, password=?, usergroup=" & ComboBox2.SelectedIndex & ", last_modified=now(), last_user=" & uid & ", cansurf='" & yesno(CheckBox1.Checked) & "', umi_par='" & yesno(chk_umi_par.Checked) & "', umi_sec='" & yesno(chk_umi_sec.Checked) & "', umi_pri='" & yesno(chk_umi_pri.Checked) & "', umi_pre='" & yesno(chk_umi_pre.Checked) & "', umi_google='" & yesno(chk_umi_google.Checked) & "', umi_email='" & yesno(chk_umi_email.Checked) & "' WHERE id = " & rid
            End If
        End If

        ' Parameters are bound only after the SQL text is settled, since the same two values serve
        ' either statement.
        bindaccount()
        ' The loop body runs once: success leaves through Exit While and failure through Exit Sub,
        ' so nothing is retried.
        While True
            Try
                com.ExecuteNonQuery()
            Catch ex As Exception
                ' The form stays open with the entered values so the user can correct them and
                ' press Save again; parameters are cleared so they don't ride along with the next
                ' command on the shared object.
                MsgBox(ex.Message, MsgBoxStyle.Critical)
                com.Parameters.Clear()
                Exit Sub
            End Try

            Exit While
        End While
        com.Parameters.Clear()

        ' Reached only after the write succeeds.
        Me.Close()
    End Sub

    ''' <summary>
    ''' Closes without touching the database.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Runs each time the form gains focus, not just once; it relabels every control for the
    ''' current language and then re-derives which controls can be edited from the username text.
    ''' </summary>
    Private Sub FormUser_add_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        If language = Mylang.Eng Then
            Me.Text = "Add User"
            Label1.Text = "Username"
            Label2.Text = "Password"
            Label6.Text = "User Group"

            Button1.Text = "Save"
            Button2.Text = "Cancel"

            CheckBox1.Text = "Surf Outside Library"

            chk_umi_par.Text = "Adult Library"
            chk_umi_sec.Text = "Teen Library"
            chk_umi_pri.Text = "Kids Library"
            chk_umi_pre.Text = "Pre-School Library"

            chk_umi_google.Text = "Google Search"
            chk_umi_email.Text = "Email Access"
        ElseIf language = Mylang.Arabic Then
            Me.Text = "أضافة مستخدم"
            Label1.Text = "اسم المستخدم"
            Label2.Text = "كلمة المرور"
            Label6.Text = "مجموعة المستخدم"

            Button1.Text = "حفظ"
            Button2.Text = "الغاء"

            CheckBox1.Text = "التصفح خارج المكتبة الافتراضية"

            chk_umi_par.Text = "المكتبة الافتراضية للبالغين"
            chk_umi_sec.Text = "المكتبة الافتراضية لليافعين"
            chk_umi_pri.Text = "المكتبة الافتراضية للاطفال"
            chk_umi_pre.Text = "المكتبة الافتراضية لاطفال الروضة"

            chk_umi_google.Text = "Google محرك البحث"
            chk_umi_email.Text = "الوصول الى البريد الالكتروني"
        ElseIf language = Mylang.Chinese Then
            Me.Text = "添加用户"
            Label1.Text = "用户名称"
            Label2.Text = "密码"
            Label6.Text = "用户群"

            Button1.Text = "保存"
            Button2.Text = "取消"

            CheckBox1.Text = "浏览图书馆圈外"

            chk_umi_par.Text = "成年人图书馆"
            chk_umi_sec.Text = "青少年图书馆"
            chk_umi_pri.Text = "小孩图书馆"
            chk_umi_pre.Text = "幼儿图书馆"

            chk_umi_google.Text = "允许应用谷歌搜索"
            chk_umi_email.Text = "允许应用电子邮件"
        ElseIf language = Mylang.Malay Then
            Me.Text = "Tambah Pengguna"
            Label1.Text = "Nama Pengguna"
            Label2.Text = "Kata Laluan"
            Label6.Text = "Kumpulan Pengguna"

            Button1.Text = "Simpan"
            Button2.Text = "Batal"

            CheckBox1.Text = "Belayar Luar Kawasan Pustaka"

            chk_umi_par.Text = "Pustaka Dewasa"
            chk_umi_sec.Text = "Pustaka Remaja"
            chk_umi_pri.Text = "Pustaka Kanak-Kanak"
            chk_umi_pre.Text = "Pustaka Tadika"

            chk_umi_google.Text = "Google Search"
            chk_umi_email.Text = "Akses Emel"
        End If

        ' The match ignores case and reads whatever is in the box now; ADMIN can change only the
        ' password among these four, GENERAL only the surf box, and SUPER also locks all six flag
        ' boxes.
        If TextBox1.Text.ToUpper.Equals("ADMIN") Then
            TextBox1.Enabled = False
            TextBox2.Enabled = True
            ComboBox2.Enabled = False
            CheckBox1.Enabled = False
        ElseIf TextBox1.Text.ToUpper.Equals("GENERAL") Then
            TextBox1.Enabled = False
            TextBox2.Enabled = False
            ComboBox2.Enabled = False
            CheckBox1.Enabled = True
        ElseIf TextBox1.Text.ToUpper.Equals("SUPER") Then
            TextBox1.Enabled = False
            TextBox2.Enabled = False
            ComboBox2.Enabled = False
            CheckBox1.Enabled = False
            chk_umi_par.Enabled = False
            chk_umi_sec.Enabled = False
            chk_umi_pri.Enabled = False
            chk_umi_pre.Enabled = False
            chk_umi_google.Enabled = False
            chk_umi_email.Enabled = False
        Else
            ' This branch re-enables the four main controls but not the six flag boxes, so boxes
            ' disabled for SUPER on an earlier activation stay disabled.
            TextBox1.Enabled = True
            TextBox2.Enabled = True
            ComboBox2.Enabled = True
            CheckBox1.Enabled = True
        End If

        ' The group is set when the form first comes forward; later activations keep the user's
        ' choice.
        If ComboBox2.SelectedIndex <> -1 Then Exit Sub
        ' A new user starts in group 3, which through SelectedIndexChanged checks only pri and
        ' pre.
        If new_rec = 1 Then
            ComboBox2.SelectedIndex = 3
        Else
            ' Setting SelectedIndex below fires SelectedIndexChanged and TextChanged, which
            ' overwrite all six boxes with the group defaults, so the values loaded from the row
            ' are saved here and put back afterwards.
            Dim par As Boolean = chk_umi_par.Checked
            Dim sec As Boolean = chk_umi_sec.Checked
            Dim pri As Boolean = chk_umi_pri.Checked
            Dim pre As Boolean = chk_umi_pre.Checked
            Dim google As Boolean = chk_umi_google.Checked
            Dim email As Boolean = chk_umi_email.Checked

            ' comindex must be a valid item index for ComboBox2, or the assignment throws.
            ComboBox2.SelectedIndex = comindex

            ' Stored flags win over group defaults; for example, a row in group 3 with umi_google
            ' 'Y' would otherwise lose Google after the handler clears it.
            chk_umi_par.Checked = par
            chk_umi_sec.Checked = sec
            chk_umi_pri.Checked = pri
            chk_umi_pre.Checked = pre
            chk_umi_google.Checked = google
            chk_umi_email.Checked = email

        End If
    End Sub

    Private Sub ComboBox2_StyleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBox2.StyleChanged

    End Sub

    ''' <summary>
    ''' Holds the same group-to-flags table as SelectedIndexChanged, so if both fire for one change
    ''' the boxes end up the same.
    ''' </summary>
    Private Sub ComboBox2_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBox2.TextChanged
        If ComboBox2.SelectedIndex = 0 Then
            chk_umi_par.Checked = True
            chk_umi_sec.Checked = True
            chk_umi_pri.Checked = True
            chk_umi_pre.Checked = True
            chk_umi_google.Checked = True
            chk_umi_email.Checked = True
        ElseIf ComboBox2.SelectedIndex = 1 Then
            chk_umi_par.Checked = True
            chk_umi_sec.Checked = True
            chk_umi_pri.Checked = True
            chk_umi_pre.Checked = True
            chk_umi_google.Checked = True
            chk_umi_email.Checked = True
        ElseIf ComboBox2.SelectedIndex = 2 Then

            chk_umi_par.Checked = False
            chk_umi_sec.Checked = True
            chk_umi_pri.Checked = True
            chk_umi_pre.Checked = True
            chk_umi_google.Checked = True
            chk_umi_email.Checked = False
        ElseIf ComboBox2.SelectedIndex = 3 Then

            chk_umi_par.Checked = False
            chk_umi_sec.Checked = False
            chk_umi_pri.Checked = True
            chk_umi_pre.Checked = True
            chk_umi_google.Checked = False
            chk_umi_email.Checked = False
        ElseIf ComboBox2.SelectedIndex = 4 Then

            chk_umi_par.Checked = False
            chk_umi_sec.Checked = False
            chk_umi_pri.Checked = False
            chk_umi_pre.Checked = True
            chk_umi_google.Checked = False
            chk_umi_email.Checked = False
        End If
    End Sub

    Private Sub CheckBox1_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBox1.CheckedChanged

    End Sub

    ''' <summary>
    ''' Group 0 or 1 checks all six boxes, 2 all but par and email, 3 only pri and pre, 4 only pre;
    ''' an index of -1 or above 4 leaves them alone, and boxes edited by hand are kept until the
    ''' group changes again.
    ''' </summary>
    Private Sub ComboBox2_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBox2.SelectedIndexChanged
        If ComboBox2.SelectedIndex = 0 Then
            chk_umi_par.Checked = True
            chk_umi_sec.Checked = True
            chk_umi_pri.Checked = True
            chk_umi_pre.Checked = True
            chk_umi_google.Checked = True
            chk_umi_email.Checked = True
        ElseIf ComboBox2.SelectedIndex = 1 Then
            chk_umi_par.Checked = True
            chk_umi_sec.Checked = True
            chk_umi_pri.Checked = True
            chk_umi_pre.Checked = True
            chk_umi_google.Checked = True
            chk_umi_email.Checked = True
        ElseIf ComboBox2.SelectedIndex = 2 Then

            chk_umi_par.Checked = False
            chk_umi_sec.Checked = True
            chk_umi_pri.Checked = True
            chk_umi_pre.Checked = True
            chk_umi_google.Checked = True
            chk_umi_email.Checked = False
        ElseIf ComboBox2.SelectedIndex = 3 Then

            chk_umi_par.Checked = False
            chk_umi_sec.Checked = False
            chk_umi_pri.Checked = True
            chk_umi_pre.Checked = True
            chk_umi_google.Checked = False
            chk_umi_email.Checked = False
        ElseIf ComboBox2.SelectedIndex = 4 Then

            chk_umi_par.Checked = False
            chk_umi_sec.Checked = False
            chk_umi_pri.Checked = False
            chk_umi_pre.Checked = True
            chk_umi_google.Checked = False
            chk_umi_email.Checked = False
        End If
    End Sub
End Class
