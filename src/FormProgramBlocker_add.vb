' Edits one ProgramBlocker row: an executable name, a reason, and a user group stored as the index
' of ComboBox2. loaddata reads an existing row and remembers its id, and Button1 then writes an
' UPDATE against that id. When new_rec is nonzero it writes an INSERT instead, so the caller sets
' new_rec or calls loaddata before showing the form. Button3 fills the name from a file picker,
' and Activated relabels the controls in the current language. Statements go through com, whose
' parameters are cleared after each save so none carry over.
Option Strict Off
Option Explicit On
Imports System.Data.Odbc
Public Class FormProgramBlocker_add
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' A nonzero value selects the INSERT path in Button1. With Option Strict Off the Byte is read
    ''' as a Boolean, so 0 means "save the row loaded by loaddata".
    ''' </summary>
    Public new_rec As Byte
    ''' <summary>
    ''' Id of the row read by loaddata. It forms the WHERE clause of the UPDATE and stays 0 if
    ''' loaddata was never called.
    ''' </summary>
    Dim rid As Long

    Sub loaddata(ByVal id As Long)
        ' The id is kept before the query runs, so a later save targets this row even if reading
        ' fails.
        rid = id
        com.CommandText = "SELECT block_exe, block_reason, usergroup FROM ProgramBlocker WHERE id = " & rid
        Dim reader As OdbcDataReader
        ' Opens the reader once; an error is shown and the fields are left as they are.
        Do While True
            Try
                reader = com.ExecuteReader
                Exit Do
            Catch ex As Exception
                MsgBox(ex.Message, MsgBoxStyle.Critical)
                Exit Sub
            End Try
        Loop
        ' With no matching row the controls keep their current contents. The stored usergroup is
        ' read as a 16-bit integer and used directly as a ComboBox2 index, so 2 selects the third
        ' entry.
        If reader.Read = True Then
            TextBox3.Text = reader.GetString(0)
            TextBox1.Text = reader.GetString(1)
            ComboBox2.SelectedIndex = reader.GetInt16(2)
        End If
        reader.Close()

    End Sub
    Private Sub FormProgramBlocker_add_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' This only applies a default when nothing is selected, so a group set by loaddata before
        ' the form loads is kept. A new record starts at index 0.
        If ComboBox2.SelectedIndex = -1 Then ComboBox2.SelectedIndex = 0

    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Me.Close()

    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' The four language branches build the same SQL and differ only in the warning text, so a
        ' change to a statement must be repeated in all eight places.
        If language = Mylang.Eng Then
            If new_rec Then
                If Me.TextBox3.Text.Trim = "" Then
                    MsgBox("Please provide Application Name!", MsgBoxStyle.Exclamation, "Application Name Required")
                    Exit Sub
                End If
                ' The name and reason are parameters, added below; Now() is evaluated by the
                ' database.
                com.CommandText = "INSERT INTO ProgramBlocker(block_exe, block_reason, usergroup, last_modified, last_user) VALUES(?,?," & ComboBox2.SelectedIndex & ",Now()," & uid & ")"

            Else
                If Me.TextBox3.Text.Trim = "" Then
                    MsgBox("Please provide Application Name!", MsgBoxStyle.Exclamation, "Application Name Required")
                    Exit Sub
                End If
                ' Unlike the INSERT, this depends on rid from loaddata to pick the row it changes.
                com.CommandText = "UPDATE ProgramBlocker SET block_exe=?, block_reason=?, usergroup=" & ComboBox2.SelectedIndex & ", last_modified=Now(), last_user=" & uid & " WHERE id = " & rid
            End If
        ElseIf language = Mylang.Arabic Then
            If new_rec Then
                If Me.TextBox3.Text.Trim = "" Then
                    MsgBox("!الرجاء قم بادخال أسم التطبيق", MsgBoxStyle.Exclamation, "أسم التطبيق مطلوب")
                    Exit Sub
                End If
                com.CommandText = "INSERT INTO ProgramBlocker(block_exe, block_reason, usergroup, last_modified, last_user) VALUES(?,?," & ComboBox2.SelectedIndex & ",Now()," & uid & ")"

            Else
                If Me.TextBox3.Text.Trim = "" Then
                    MsgBox("!الرجاء قم بادخال أسم التطبيق", MsgBoxStyle.Exclamation, "أسم التطبيق مطلوب")
                    Exit Sub
                End If
                com.CommandText = "UPDATE ProgramBlocker SET block_exe=?, block_reason=?, usergroup=" & ComboBox2.SelectedIndex & ", last_modified=Now(), last_user=" & uid & " WHERE id = " & rid
            End If
        ElseIf language = Mylang.Chinese Then
            If new_rec Then
                If Me.TextBox3.Text.Trim = "" Then
                    MsgBox("请提供应用程序名称!", MsgBoxStyle.Exclamation, "程序名称")
                    Exit Sub
                End If
                com.CommandText = "INSERT INTO ProgramBlocker(block_exe, block_reason, usergroup, last_modified, last_user) VALUES(?,?," & ComboBox2.SelectedIndex & ",Now()," & uid & ")"

            Else
                If Me.TextBox3.Text.Trim = "" Then
                    MsgBox("请提供应用程序名称!", MsgBoxStyle.Exclamation, "程序名称")
                    Exit Sub
                End If
                com.CommandText = "UPDATE ProgramBlocker SET block_exe=?, block_reason=?, usergroup=" & ComboBox2.SelectedIndex & ", last_modified=Now(), last_user=" & uid & " WHERE id = " & rid
            End If
        ElseIf language = Mylang.Malay Then
            If new_rec Then
                If Me.TextBox3.Text.Trim = "" Then
                    MsgBox("Sila Sediakn Name Aplikasi!", MsgBoxStyle.Exclamation, "Nama Aplikasi diperlukan")
                    Exit Sub
                End If
                com.CommandText = "INSERT INTO ProgramBlocker(block_exe, block_reason, usergroup, last_modified, last_user) VALUES(?,?," & ComboBox2.SelectedIndex & ",Now()," & uid & ")"

            Else
                If Me.TextBox3.Text.Trim = "" Then
                    MsgBox("Sila Sediakn Name Aplikasi!", MsgBoxStyle.Exclamation, "Nama Aplikasi diperlukan")
                    Exit Sub
                End If
                com.CommandText = "UPDATE ProgramBlocker SET block_exe=?, block_reason=?, usergroup=" & ComboBox2.SelectedIndex & ", last_modified=Now(), last_user=" & uid & " WHERE id = " & rid
            End If
        End If
        ' ODBC binds the ? markers by position: block_exe, then block_reason.
        com.Parameters.Clear()
        ' Trimmed values are stored, so " notepad.exe " is saved as "notepad.exe".
        com.Parameters.AddWithValue("block_exe", Me.TextBox3.Text.Trim)
        com.Parameters.AddWithValue("block_reason", Me.TextBox1.Text.Trim)
        ' The statement runs once; an error is shown and the dialog stays open.
        Do While True
            Try
                com.ExecuteNonQuery()

                Exit Do
            Catch ex As Exception
                MsgBox(ex.Message, MsgBoxStyle.Critical)
                ' Cleared here as well, so the next statement run through com starts without these
                ' two values.
                com.Parameters.Clear()
                Exit Sub
            End Try
        Loop
        com.Parameters.Clear()
        ' This is reached only after a successful write. The form closes without setting a dialog
        ' result.
        Me.Close()

    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        OpenFileDialog1.CheckFileExists = True
        OpenFileDialog1.CheckPathExists = True
        OpenFileDialog1.Filter = "Executable (*.exe)|*.exe"
        OpenFileDialog1.FilterIndex = 0
        OpenFileDialog1.Multiselect = False
        ' Only the file name is kept, not its folder. For "C:\Tools\app.exe", LastIndexOf gives 8,
        ' so Substring(9, 16 - 8 - 1) yields "app.exe". With no backslash, LastIndexOf is -1 and
        ' the whole name is kept.
        If OpenFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            Try
                Me.TextBox3.Text = OpenFileDialog1.FileName.Substring(OpenFileDialog1.FileName.LastIndexOf("\") + 1, OpenFileDialog1.FileName.Length - OpenFileDialog1.FileName.LastIndexOf("\") - 1)
            Catch ex As Exception
                ' If splitting the name fails, the full path is stored instead.
                Me.TextBox3.Text = OpenFileDialog1.FileName
            End Try
        End If
    End Sub

    Private Sub FormProgramBlocker_add_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        ' This runs on every activation, so the texts follow the current language each time the
        ' form regains focus. An unmatched language leaves the existing texts.
        If language = Mylang.Eng Then
            Me.Text = "Program Blocker Editor"
            Label2.Text = "Block Executable (*.exe)"
            Label3.Text = "Block Reason"
            Label6.Text = "User Group"
            Button1.Text = "Save"
            Button2.Text = "Cancel"
        ElseIf language = Mylang.Arabic Then
            Me.Text = "محرر حظر البرامج"
            Label2.Text = "(*.exe)حظر البرامج القابلة للتنفيذ"
            Label3.Text = "سبب الحظر"
            Label6.Text = "مجموعة المستخدم"
            Button1.Text = "حفظ"
            Button2.Text = "الغاء"
        ElseIf language = Mylang.Chinese Then
            Me.Text = "程式阻挡"
            Label2.Text = "阻挡程式 (*.exe)"
            Label3.Text = "阻挡理由"
            Label6.Text = "用户群"
            Button1.Text = "保存"
            Button2.Text = "取消"
        ElseIf language = Mylang.Malay Then
            Me.Text = "Alat Sekat Program"
            Label2.Text = "Sekat Program (*.exe)"
            Label3.Text = "Sebab Sekat"
            Label6.Text = "Kumpulan Pengguna"
            Button1.Text = "Simpan"
            Button2.Text = "Batal"
        End If
    End Sub
End Class
