' Edits one row of the WebsiteBlocker table. loaddata copies the row with a given id into the text
' boxes and the group combo box and stores that id. The save button then inserts a new row or
' updates the stored id, depending on new_rec. For an edit, callers set new_rec to zero and call
' loaddata first, because the UPDATE's WHERE clause uses the id that loaddata stores. Both paths
' run through the shared command com, and the save path clears its parameters before and after it
' runs.
Imports System.Data.Odbc

Public Class FormWebsiteBlocker_add
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Tested as a Boolean in Button1_Click: any nonzero value makes Save insert a new row, and
    ''' zero makes Save update the row whose id is in rid.
    ''' </summary>
    Public new_rec As Byte
    ''' <summary>
    ''' Set only by loaddata. If loaddata was never called, it stays 0 and an update targets id 0.
    ''' </summary>
    Dim rid As Long

    Sub loaddata(ByVal id As Long)
        rid = id

        ' The id is appended as a number, so id 42 gives "... WHERE id = 42".
        com.CommandText = "SELECT block_url, block_reason, usergroup FROM WebsiteBlocker WHERE id = " & rid

        Dim myReader As OdbcDataReader

        ' Runs the query once; an error is shown and the fields are left as they are.
        Do
            Try
                myReader = com.ExecuteReader
            Catch ex As Exception
                MsgBox(ex.Message, MsgBoxStyle.Critical)
                Exit Sub
            End Try
            Exit Do
        Loop

        ' When no row matches, Read returns False and the fields keep whatever they already held.
        ' Ordinals 0 to 2 follow the column order of the SELECT.
        If myReader.Read Then
            TextBox3.Text = myReader.GetString(0)
            TextBox1.Text = myReader.GetString(1)
            ' The usergroup column holds the combo box's index, not its text, so stored values
            ' line up with the order of ComboBox2's items.
            ComboBox2.SelectedIndex = myReader.GetInt16(2)
        End If

        myReader.Close()
    End Sub

    Private Sub FormWebsiteBlocker_add_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Picks the first group only when nothing is selected yet, so a selection that loaddata
        ' has already made is kept.
        If ComboBox2.SelectedIndex = -1 Then ComboBox2.SelectedIndex = 0

    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Me.Close()
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' All four language branches build the same SQL and differ only in the message shown when
        ' the URL is blank. The URL is required, but the reason may be empty.
        If language = Mylang.Eng Then
            If new_rec Then
                If TextBox3.Text.Trim = "" Then
                    MsgBox("Pleas URL Name to be Blocked!", MsgBoxStyle.Exclamation, "Block URL Name Required")
                    Exit Sub
                End If

                ' The two ? markers are positional, so they take the URL and then the reason in
                ' the order the parameters are added below. The group index and uid are written
                ' straight into the text. For example, index 2 and uid 7 give
                ' "VALUES(?,?,2,now(),7)".
                com.CommandText = "INSERT INTO WebsiteBlocker(block_url, block_reason, usergroup, last_modified, last_user) VALUES(?,?," & ComboBox2.SelectedIndex & ",now()," & uid & ")"
            Else
                If TextBox3.Text.Trim = "" Then
                    MsgBox("Pleas URL Name to be Blocked!", MsgBoxStyle.Exclamation, "Block URL Name Required")
                    Exit Sub
                End If

                ' Also stamps last_modified and last_user, and changes only the row whose id was
                ' stored by loaddata.
                com.CommandText = "UPDATE WebsiteBlocker SET block_url=?, block_reason=?, usergroup=" & ComboBox2.SelectedIndex & ", last_modified=now(), last_user=" & uid & " WHERE id = " & rid
            End If
        ElseIf language = Mylang.Arabic Then
            If new_rec Then
                If TextBox3.Text.Trim = "" Then
                    MsgBox("!الرجاء قم بادخال موقع الويب الالكتروني لكي يتم حظره", MsgBoxStyle.Exclamation, "أسم موقع الويب الالكتروني مطلوب")
                    Exit Sub
                End If

                com.CommandText = "INSERT INTO WebsiteBlocker(block_url, block_reason, usergroup, last_modified, last_user) VALUES(?,?," & ComboBox2.SelectedIndex & ",now()," & uid & ")"
            Else
                If TextBox3.Text.Trim = "" Then
                    MsgBox("!الرجاء قم بادخال موقع الويب الالكتروني لكي يتم حظره", MsgBoxStyle.Exclamation, "أسم موقع الويب الالكتروني مطلوب")
                    Exit Sub
                End If

                com.CommandText = "UPDATE WebsiteBlocker SET block_url=?, block_reason=?, usergroup=" & ComboBox2.SelectedIndex & ", last_modified=now(), last_user=" & uid & " WHERE id = " & rid
            End If
        ElseIf language = Mylang.Chinese Then
            If new_rec Then
                If TextBox3.Text.Trim = "" Then
                    MsgBox("请提供部分阻挡网站网址!", MsgBoxStyle.Exclamation, "网站网址")
                    Exit Sub
                End If

                com.CommandText = "INSERT INTO WebsiteBlocker(block_url, block_reason, usergroup, last_modified, last_user) VALUES(?,?," & ComboBox2.SelectedIndex & ",now()," & uid & ")"
            Else
                If TextBox3.Text.Trim = "" Then
                    MsgBox("请提供部分阻挡网站网址!", MsgBoxStyle.Exclamation, "网站网址")
                    Exit Sub
                End If

                com.CommandText = "UPDATE WebsiteBlocker SET block_url=?, block_reason=?, usergroup=" & ComboBox2.SelectedIndex & ", last_modified=now(), last_user=" & uid & " WHERE id = " & rid
            End If
        ElseIf language = Mylang.Malay Then
            If new_rec Then
                If TextBox3.Text.Trim = "" Then
                    MsgBox("Sila Sediakan Sebahagian Nama URL!", MsgBoxStyle.Exclamation, "Nama URL diperlukan")
                    Exit Sub
                End If

                com.CommandText = "INSERT INTO WebsiteBlocker(block_url, block_reason, usergroup, last_modified, last_user) VALUES(?,?," & ComboBox2.SelectedIndex & ",now()," & uid & ")"
            Else
                If TextBox3.Text.Trim = "" Then
                    MsgBox("Sila Sediakan Sebahagian Nama URL!", MsgBoxStyle.Exclamation, "Nama URL diperlukan")
                    Exit Sub
                End If

                com.CommandText = "UPDATE WebsiteBlocker SET block_url=?, block_reason=?, usergroup=" & ComboBox2.SelectedIndex & ", last_modified=now(), last_user=" & uid & " WHERE id = " & rid
            End If
        End If

        ' Removes parameters left on the shared command by earlier queries. ODBC binds ? markers
        ' by position, so the order of the two adds matters and their names do not.
        com.Parameters.Clear()
        com.Parameters.AddWithValue("block_url", TextBox3.Text.Trim)
        com.Parameters.AddWithValue("block_reason", TextBox1.Text.Trim)

        ' Runs the save once; an error is shown and the form stays open.
        Do
            Try
                com.ExecuteNonQuery()
            Catch ex As Exception
                MsgBox(ex.Message, MsgBoxStyle.Critical)
                ' Clears the parameters on failure as well, so no stale values reach the next
                ' query that uses com.
                com.Parameters.Clear()
                Exit Sub
            End Try
            Exit Do
        Loop

        com.Parameters.Clear()

        ' Reached only after a successful save. Cancel closes the form without touching the table.
        Me.Close()
    End Sub

    ''' <summary>
    ''' Activated fires each time the form regains focus, so the captions are set again for the
    ''' current language. If the language matches none of the four branches, the captions keep their
    ''' designer text.
    ''' </summary>
    Private Sub FormWebsiteBlocker_add_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        If language = Mylang.Eng Then
            Me.Text = "Website Blocker Editor"
            Label2.Text = "Partial URL"
            Label3.Text = "Block Reason"
            Label6.Text = "User Group"
            Button1.Text = "Save"
            Button2.Text = "Cancel"
        ElseIf language = Mylang.Arabic Then
            Me.Text = "محرر حظر مواقع الويب"
            Label2.Text = "موقع الويب"
            Label3.Text = "سبب الحظر"
            Label6.Text = "مجموعة المستخدم"
            Button1.Text = "حفظ"
            Button2.Text = "الغاء"
        ElseIf language = Mylang.Chinese Then
            Me.Text = "网站阻挡"
            Label2.Text = "部分网址"
            Label3.Text = "阻挡理由"
            Label6.Text = "用户群"
            Button1.Text = "保存"
            Button2.Text = "取消"
        ElseIf language = Mylang.Malay Then
            Me.Text = "Alat Sekat Laman Web"
            Label2.Text = "Sebahagian URL"
            Label3.Text = "Sebab Sekat"
            Label6.Text = "Kumpulan Pengguna"
            Button1.Text = "Simpan"
            Button2.Text = "Batal"
        End If
    End Sub
End Class
