' Shows a dialog for adding or editing one row of the Bookmark table, holding a folder, a name and
' a URL. The public fields new_rec and frm are never set here, so the opener supplies them. When
' editing, the opener also calls loaddata, which fills the three boxes through the shared command
' com. Each activation sets the captions for the current language and hides an address containing
' a marker behind a placeholder, keeping its real value in lib_url. Save checks the input, runs an
' INSERT or an UPDATE with the folder, name and URL bound as positional parameters, and closes;
' Open URL passes the address to frm.addTab.
Option Strict Off
Option Explicit On
Public Class FormBookmark_add
  Inherits System.Windows.Forms.Form
  ''' <summary>
  ''' A value of 1 makes Save insert a new row; any other value, including the default 0, makes Save
  ''' update the row whose id is in rid.
  ''' </summary>
  Public new_rec As Byte
  ''' <summary>
  ''' Id of the row being edited, set only by loaddata and concatenated into the SELECT and every
  ''' UPDATE, so without a loaddata call an update targets id 0.
  ''' </summary>
  Dim rid As Long
  ''' <summary>
  ''' Real address kept aside while the box shows the placeholder; it stays empty until Activated
  ''' finds the marker, and Save and Open URL use it whenever TextBox1 is disabled.
  ''' </summary>
  Dim lib_url As String
  ''' <summary>
  ''' Browser form that Open URL sends the address to; it must be assigned before Button3 is
  ''' clicked.
  ''' </summary>
  Public frm As FormBrowser

  Public Sub loaddata(ByVal id As Long)
    'load data for editing
    Dim dr As Odbc.OdbcDataReader

    rid = id

    ' The column order here fixes the GetString indexes below: 0 is the folder for TextBox2, 1 the
    ' name for TextBox3 and 2 the URL for TextBox1.
    com.CommandText = "SELECT bookfolder, bookmark_name, bookmark_url FROM Bookmark " & _
    "WHERE id = " & rid
    dr = com.ExecuteReader

    ' If no row has this id, the boxes keep whatever they held and rid still names the missing id.
    If dr.Read Then
      TextBox2.Text = dr.GetString(0)
      TextBox3.Text = dr.GetString(1)
      TextBox1.Text = dr.GetString(2)
    End If
    ' The reader is closed before returning because com is shared, and a reader left open would
    ' block the next command on its connection.
    dr.Close()

  End Sub

  ''' <summary>
  ''' ODBC binds each ? by position, not by the names given here, so folder, name and URL must be
  ''' added in the order of the three ? in the INSERT and UPDATE texts. Clearing first keeps stale
  ''' parameters on the shared command from shifting them; for example, one stale parameter ahead
  ''' would push the folder text into bookmark_name.
  ''' </summary>
  Private Sub AddBookmarkParameters(ByVal url As String)
    'folder, name and URL are passed as parameters
    com.Parameters.Clear()
    com.Parameters.AddWithValue("bookfolder", TextBox2.Text.Trim)
    com.Parameters.AddWithValue("bookmark_name", TextBox3.Text.Trim)
    ' Only the URL argument varies, since callers pass either lib_url or the box text; all three
    ' values are trimmed, so surrounding spaces are not stored.
    com.Parameters.AddWithValue("bookmark_url", url.Trim)
  End Sub

  Private Sub FormBookmark_add_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

  End Sub

  Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
    ' Closes without writing anything; the database changes only when Save succeeds.
    Me.Close()
  End Sub

  ''' <summary>
  ''' The four language branches differ only in message texts. Each checks the name and then the
  ''' URL, stopping at the first empty one, and only then sets the command text and parameters for
  ''' the shared execute below.
  ''' </summary>
  Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click

    If language = Mylang.Eng Then
      If new_rec = 1 Then
        'new record insert

        If TextBox3.Text = "" Then
          MsgBox("Please provide Bookmark Name!", MsgBoxStyle.Exclamation, "Bookmark Name Required")
          Exit Sub
        End If

        ' When the address is hidden, this box holds the placeholder, so the check passes and the
        ' stored value comes from lib_url instead.
        If TextBox1.Text = "" Then
          MsgBox("Please provide URL!", MsgBoxStyle.Exclamation, "URL Required")
          Exit Sub
        End If

        ' A disabled box means Activated swapped the address for the placeholder, so lib_url is
        ' saved; otherwise the typed text is saved.
        If Not TextBox1.Enabled Then

          ' Folder, name and URL are bound as parameters, the timestamp comes from Now() evaluated
          ' by the database, and the value of uid is written into the text as last_user.
          com.CommandText = "INSERT INTO Bookmark(bookfolder, bookmark_name, bookmark_url, last_modified, last_user) " & _
          "VALUES(?,?,?,Now()," & uid & ")"
          AddBookmarkParameters(lib_url)

        Else

          com.CommandText = "INSERT INTO Bookmark(bookfolder, bookmark_name, bookmark_url, last_modified, last_user) " & _
          "VALUES(?,?,?,Now()," & uid & ")"
          AddBookmarkParameters(TextBox1.Text)

        End If

      Else
        'update

        If TextBox3.Text = "" Then
          MsgBox("Please provide Bookmark Name!", MsgBoxStyle.Exclamation, "Bookmark Name Required")
          Exit Sub
        End If

        If TextBox1.Text = "" Then
          MsgBox("Please provide URL!", MsgBoxStyle.Exclamation, "URL Required")
          Exit Sub
        End If

        If Not TextBox1.Enabled Then

          ' The row is picked by the rid that loaddata stored, and the three ? take the same
          ' positions as in the insert.
          com.CommandText = "UPDATE Bookmark SET bookfolder=?, " & _
          "bookmark_name=?, bookmark_url=?, last_modified=Now(), last_user=" & uid & _
          " WHERE id = " & rid
          AddBookmarkParameters(lib_url)

        Else

          com.CommandText = "UPDATE Bookmark SET bookfolder=?, " & _
          "bookmark_name=?, bookmark_url=?, last_modified=Now(), last_user=" & uid & _
          " WHERE id = " & rid
          AddBookmarkParameters(TextBox1.Text)

        End If

      End If
    ElseIf language = Mylang.Arabic Then
      'Arabic
      If new_rec = 1 Then
        'new record insert

        If TextBox3.Text = "" Then
          MsgBox("!الرجاء قم بادخال اسم الاشارة المرجعية", MsgBoxStyle.Exclamation, "أسم الاشارة المرجعية مفقود")
          Exit Sub
        End If

        If TextBox1.Text = "" Then
          MsgBox("الرجاء قم بادخال موقع الويب الالكتروني", MsgBoxStyle.Exclamation, "موقع الويب الالكتروني مفقود")
          Exit Sub
        End If

        If Not TextBox1.Enabled Then

          com.CommandText = "INSERT INTO Bookmark(bookfolder, bookmark_name, bookmark_url, last_modified, last_user) " & _
          "VALUES(?,?,?,Now()," & uid & ")"
          AddBookmarkParameters(lib_url)

        Else

          com.CommandText = "INSERT INTO Bookmark(bookfolder, bookmark_name, bookmark_url, last_modified, last_user) " & _
          "VALUES(?,?,?,Now()," & uid & ")"
          AddBookmarkParameters(TextBox1.Text)

        End If

      Else
        'Arabic
        'update

        If TextBox3.Text = "" Then
          MsgBox("!الرجاء قم بادخال اسم الاشارة المرجعية", MsgBoxStyle.Exclamation, "أسم الاشارة المرجعية مفقود")
          Exit Sub
        End If

        If TextBox1.Text = "" Then
          MsgBox("!الرجاء قم بادخال موقع الويب الالكتروني", MsgBoxStyle.Exclamation, "موقع الويب الالكتروني مفقود")
          Exit Sub
        End If

        If Not TextBox1.Enabled Then

          com.CommandText = "UPDATE Bookmark SET bookfolder=?, " & _
          "bookmark_name=?, bookmark_url=?, last_modified=Now(), last_user=" & uid & _
          " WHERE id = " & rid
          AddBookmarkParameters(lib_url)

        Else

          com.CommandText = "UPDATE Bookmark SET bookfolder=?, " & _
          "bookmark_name=?, bookmark_url=?, last_modified=Now(), last_user=" & uid & _
          " WHERE id = " & rid
          AddBookmarkParameters(TextBox1.Text)

        End If

      End If

    ElseIf language = Mylang.Chinese Then
      'Chinese
      If new_rec = 1 Then
        'new record insert

        If TextBox3.Text = "" Then
          MsgBox("请提供书签名字!", MsgBoxStyle.Exclamation, "书签名字")
          Exit Sub
        End If

        If TextBox1.Text = "" Then
          MsgBox("请提供网站地址!", MsgBoxStyle.Exclamation, "网站地址")
          Exit Sub
        End If

        If Not TextBox1.Enabled Then

          com.CommandText = "INSERT INTO Bookmark(bookfolder, bookmark_name, bookmark_url, last_modified, last_user) " & _
          "VALUES(?,?,?,Now()," & uid & ")"
          AddBookmarkParameters(lib_url)

        Else

          com.CommandText = "INSERT INTO Bookmark(bookfolder, bookmark_name, bookmark_url, last_modified, last_user) " & _
          "VALUES(?,?,?,Now()," & uid & ")"
          AddBookmarkParameters(TextBox1.Text)

        End If

      Else
        'update

        If TextBox3.Text = "" Then
          MsgBox("请提供书签名字!", MsgBoxStyle.Exclamation, "书签名字")
          Exit Sub
        End If

        If TextBox1.Text = "" Then
          MsgBox("请提供网站地址!", MsgBoxStyle.Exclamation, "网站地址")
          Exit Sub
        End If

        If Not TextBox1.Enabled Then

          com.CommandText = "UPDATE Bookmark SET bookfolder=?, " & _
          "bookmark_name=?, bookmark_url=?, last_modified=Now(), last_user=" & uid & _
          " WHERE id = " & rid
          AddBookmarkParameters(lib_url)

        Else

          com.CommandText = "UPDATE Bookmark SET bookfolder=?, " & _
          "bookmark_name=?, bookmark_url=?, last_modified=Now(), last_user=" & uid & _
          " WHERE id = " & rid
          AddBookmarkParameters(TextBox1.Text)

        End If

      End If
    ElseIf language = Mylang.Malay Then
      'Malay
      If new_rec = 1 Then
        'new record insert

        If TextBox3.Text = "" Then
          MsgBox("Sila sediakan Nama penyimpanan!", MsgBoxStyle.Exclamation, "Nama penyimpanan diperlukan")
          Exit Sub
        End If

        If TextBox1.Text = "" Then
          MsgBox("Sila sediakan Nama URL!", MsgBoxStyle.Exclamation, "URL diperlukan")
          Exit Sub
        End If

        If Not TextBox1.Enabled Then

          com.CommandText = "INSERT INTO Bookmark(bookfolder, bookmark_name, bookmark_url, last_modified, last_user) " & _
          "VALUES(?,?,?,Now()," & uid & ")"
          AddBookmarkParameters(lib_url)

        Else

          com.CommandText = "INSERT INTO Bookmark(bookfolder, bookmark_name, bookmark_url, last_modified, last_user) " & _
          "VALUES(?,?,?,Now()," & uid & ")"
          AddBookmarkParameters(TextBox1.Text)

        End If

      Else
        'update

        If TextBox3.Text = "" Then
          MsgBox("Sila sediakan Nama Penyimpanan!", MsgBoxStyle.Exclamation, "Nama penyimpanan diperlukan")
          Exit Sub
        End If

        If TextBox1.Text = "" Then
          MsgBox("Sila sediakan Nama URL!", MsgBoxStyle.Exclamation, "URL diperlukan")
          Exit Sub
        End If

        If Not TextBox1.Enabled Then

          com.CommandText = "UPDATE Bookmark SET bookfolder=?, " & _
          "bookmark_name=?, bookmark_url=?, last_modified=Now(), last_user=" & uid & _
          " WHERE id = " & rid
          AddBookmarkParameters(lib_url)

        Else

          com.CommandText = "UPDATE Bookmark SET bookfolder=?, " & _
          "bookmark_name=?, bookmark_url=?, last_modified=Now(), last_user=" & uid & _
          " WHERE id = " & rid
          AddBookmarkParameters(TextBox1.Text)

        End If

      End If
    End If

    ' On failure the error message is shown and the form stays open with its input so the user can
    ' retry. Parameters are cleared on both paths, so the next command on the shared com starts
    ' with none.
    Try
      com.ExecuteNonQuery()
    Catch ex As Exception
      MsgBox(ex.Message, MsgBoxStyle.Critical)
      com.Parameters.Clear()
      Exit Sub
    End Try

    com.Parameters.Clear()

    Me.Close()

  End Sub

  ''' <summary>
  ''' Opens a new tab in frm with lib_url when the box shows the placeholder, otherwise with the box
  ''' text; the two zero arguments are passed as they stand.
  ''' </summary>
  Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
    'open the URL
    frm.addTab(IIf(TextBox1.Enabled, TextBox1.Text, lib_url), 0, 0)

  End Sub

  ''' <summary>
  ''' Runs on every activation, not only the first, so the captions follow a language change made
  ''' while the form is open and the address check repeats.
  ''' </summary>
  Private Sub FormBookmark_add_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
    'translation

    If language = Mylang.Eng Then
      ' Each branch sets the same seven captions; any other language value leaves the captions as
      ' they were.
      Me.Text = "Bookmark"
      Label1.Text = "Folder"
      Label2.Text = "Bookmark Name"
      Label3.Text = "URL"
      Button3.Text = "Open URL"
      Button1.Text = "Save"
      Button2.Text = "Cancel"
    ElseIf language = Mylang.Arabic Then
      'arabic
      Me.Text = "الاشارة المرجعية"
      Label1.Text = "المجلد"
      Label2.Text = "أسم الاشارة المرجعية"
      Label3.Text = "الموقع الالكتروني"
      Button3.Text = "تصفح الموقع الالكتروني"
      Button1.Text = "حفظ"
      Button2.Text = "الغاء"
    ElseIf language = Mylang.Chinese Then
      'chinese
      Me.Text = "书签"
      Label1.Text = "文件夹"
      Label2.Text = "书签名称"
      Label3.Text = "网址"
      Button3.Text = "打开网址"
      Button1.Text = "保存"
      Button2.Text = "取消"
    ElseIf language = Mylang.Malay Then
      'Malay
      Me.Text = "Kegemaran"
      Label1.Text = "Folder"
      Label2.Text = "Nama Kegemaran"
      Label3.Text = "URL"
      Button3.Text = "Buka URL"
      Button1.Text = "Simpan"
      Button2.Text = "Batal"
    End If

    ' The address is hidden only when it contains this marker. The real value goes into lib_url
    ' and the box is disabled, so the disabled state is what tells Save to store lib_url rather
    ' than the placeholder text. This runs on activation, so loaddata must already have filled
    ' TextBox1. Once hidden, the box stays disabled on later activations.
    If TextBox1.Text.IndexOf("98JHUHST66YHBDLANSN2U") >= 0 Then
      TextBox1.Enabled = False
      lib_url = TextBox1.Text
      TextBox1.Text = "- VIRTUAL LIBRARY -"
    ElseIf lib_url = "" Then
      ' Enabling here keeps an ordinary address editable, so Save and Open URL use the box text
      ' rather than lib_url.
      TextBox1.Enabled = True
    End If

  End Sub

End Class
