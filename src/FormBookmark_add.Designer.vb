<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormBookmark_add
  Inherits System.Windows.Forms.Form

  'Form overrides dispose to clean up the component list.
  <System.Diagnostics.DebuggerNonUserCode()> _
  Protected Overrides Sub Dispose(ByVal disposing As Boolean)
    If disposing Then
      If Not (components Is Nothing) Then
        components.Dispose()
      End If
    End If
    MyBase.Dispose(disposing)
  End Sub

  'Required by the Windows Form Designer
  Private components As System.ComponentModel.IContainer

  Friend WithEvents Button3 As System.Windows.Forms.Button
  Friend WithEvents Button2 As System.Windows.Forms.Button
  Friend WithEvents Button1 As System.Windows.Forms.Button
  Friend WithEvents Label3 As System.Windows.Forms.Label
  Friend WithEvents Label2 As System.Windows.Forms.Label
  Friend WithEvents Label1 As System.Windows.Forms.Label
  Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
  Friend WithEvents TextBox2 As System.Windows.Forms.TextBox
  Friend WithEvents TextBox3 As System.Windows.Forms.TextBox
  'NOTE: The following procedure is required by the Windows Form Designer
  'It can be modified using the Windows Form Designer.  
  'Do not modify it using the code editor.
  <System.Diagnostics.DebuggerStepThrough()> _
  Private Sub InitializeComponent()
    Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormBookmark_add))
    Me.Button3 = New System.Windows.Forms.Button
    Me.Button2 = New System.Windows.Forms.Button
    Me.Button1 = New System.Windows.Forms.Button
    Me.Label3 = New System.Windows.Forms.Label
    Me.Label2 = New System.Windows.Forms.Label
    Me.Label1 = New System.Windows.Forms.Label
    Me.TextBox1 = New System.Windows.Forms.TextBox
    Me.TextBox2 = New System.Windows.Forms.TextBox
    Me.TextBox3 = New System.Windows.Forms.TextBox
    Me.SuspendLayout()
    '
    'Button3
    '
    Me.Button3.Location = New System.Drawing.Point(11, 170)
    Me.Button3.Name = "Button3"
    Me.Button3.Size = New System.Drawing.Size(90, 24)
    Me.Button3.TabIndex = 4
    Me.Button3.Text = "Open URL"
    '
    'Button2
    '
    Me.Button2.Location = New System.Drawing.Point(277, 170)
    Me.Button2.Name = "Button2"
    Me.Button2.Size = New System.Drawing.Size(65, 24)
    Me.Button2.TabIndex = 6
    Me.Button2.Text = "Cancel"
    '
    'Button1
    '
    Me.Button1.Location = New System.Drawing.Point(212, 170)
    Me.Button1.Name = "Button1"
    Me.Button1.Size = New System.Drawing.Size(65, 24)
    Me.Button1.TabIndex = 5
    Me.Button1.Text = "Save"
    '
    'Label3
    '
    Me.Label3.Location = New System.Drawing.Point(11, 93)
    Me.Label3.Name = "Label3"
    Me.Label3.Size = New System.Drawing.Size(119, 66)
    Me.Label3.TabIndex = 23
    Me.Label3.Text = "URL"
    Me.Label3.TextAlign = System.Drawing.ContentAlignment.TopRight
    '
    'Label2
    '
    Me.Label2.Location = New System.Drawing.Point(11, 42)
    Me.Label2.Name = "Label2"
    Me.Label2.Size = New System.Drawing.Size(119, 41)
    Me.Label2.TabIndex = 22
    Me.Label2.Text = "Bookmark Name"
    Me.Label2.TextAlign = System.Drawing.ContentAlignment.TopRight
    '
    'Label1
    '
    Me.Label1.Location = New System.Drawing.Point(11, 14)
    Me.Label1.Name = "Label1"
    Me.Label1.Size = New System.Drawing.Size(119, 17)
    Me.Label1.TabIndex = 21
    Me.Label1.Text = "Folder"
    Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopRight
    '
    'TextBox1
    '
    Me.TextBox1.Location = New System.Drawing.Point(130, 87)
    Me.TextBox1.MaxLength = 255
    Me.TextBox1.Multiline = True
    Me.TextBox1.Name = "TextBox1"
    Me.TextBox1.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
    Me.TextBox1.Size = New System.Drawing.Size(212, 72)
    Me.TextBox1.TabIndex = 3
    '
    'TextBox2
    '
    Me.TextBox2.Location = New System.Drawing.Point(130, 10)
    Me.TextBox2.MaxLength = 50
    Me.TextBox2.Name = "TextBox2"
    Me.TextBox2.Size = New System.Drawing.Size(212, 22)
    Me.TextBox2.TabIndex = 1
    '
    'TextBox3
    '
    Me.TextBox3.Location = New System.Drawing.Point(130, 38)
    Me.TextBox3.MaxLength = 255
    Me.TextBox3.Multiline = True
    Me.TextBox3.Name = "TextBox3"
    Me.TextBox3.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
    Me.TextBox3.Size = New System.Drawing.Size(212, 45)
    Me.TextBox3.TabIndex = 2
    '
    'FormBookmark_add
    '
    Me.AutoScaleBaseSize = New System.Drawing.Size(6, 15)
    Me.ClientSize = New System.Drawing.Size(367, 207)
    Me.ControlBox = False
    Me.Controls.Add(Me.TextBox3)
    Me.Controls.Add(Me.TextBox2)
    Me.Controls.Add(Me.TextBox1)
    Me.Controls.Add(Me.Label3)
    Me.Controls.Add(Me.Label2)
    Me.Controls.Add(Me.Label1)
    Me.Controls.Add(Me.Button3)
    Me.Controls.Add(Me.Button2)
    Me.Controls.Add(Me.Button1)
    Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
    Me.Name = "FormBookmark_add"
    Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
    Me.Text = "Save Bookmark"
    Me.ResumeLayout(False)
    Me.PerformLayout()

  End Sub

End Class
