<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormUser_add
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

    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents ComboBox2 As System.Windows.Forms.ComboBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents CheckBox1 As System.Windows.Forms.CheckBox
    Friend WithEvents chk_umi_par As System.Windows.Forms.CheckBox
    Friend WithEvents chk_umi_google As System.Windows.Forms.CheckBox
    Friend WithEvents chk_umi_pre As System.Windows.Forms.CheckBox
    Friend WithEvents chk_umi_sec As System.Windows.Forms.CheckBox
    Friend WithEvents chk_umi_email As System.Windows.Forms.CheckBox
    Friend WithEvents chk_umi_pri As System.Windows.Forms.CheckBox
    Friend WithEvents TextBox2 As System.Windows.Forms.TextBox
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormUser_add))
        Me.Button2 = New System.Windows.Forms.Button
        Me.Button1 = New System.Windows.Forms.Button
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.ComboBox2 = New System.Windows.Forms.ComboBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.TextBox1 = New System.Windows.Forms.TextBox
        Me.TextBox2 = New System.Windows.Forms.TextBox
        Me.CheckBox1 = New System.Windows.Forms.CheckBox
        Me.chk_umi_par = New System.Windows.Forms.CheckBox
        Me.chk_umi_google = New System.Windows.Forms.CheckBox
        Me.chk_umi_pre = New System.Windows.Forms.CheckBox
        Me.chk_umi_sec = New System.Windows.Forms.CheckBox
        Me.chk_umi_email = New System.Windows.Forms.CheckBox
        Me.chk_umi_pri = New System.Windows.Forms.CheckBox
        Me.SuspendLayout()
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(226, 183)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(54, 21)
        Me.Button2.TabIndex = 14
        Me.Button2.Text = "Cancel"
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(172, 183)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(54, 21)
        Me.Button1.TabIndex = 13
        Me.Button1.Text = "Save"
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(9, 33)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(99, 15)
        Me.Label2.TabIndex = 16
        Me.Label2.Text = "Password"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(9, 9)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(99, 15)
        Me.Label1.TabIndex = 15
        Me.Label1.Text = "Username"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'ComboBox2
        '
        Me.ComboBox2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox2.Items.AddRange(New Object() {"0 - All", "1 - Adults", "2 - Teens", "3 - Kids", "4 - Young Kids"})
        Me.ComboBox2.Location = New System.Drawing.Point(108, 54)
        Me.ComboBox2.Name = "ComboBox2"
        Me.ComboBox2.Size = New System.Drawing.Size(177, 21)
        Me.ComboBox2.TabIndex = 32
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(9, 57)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(99, 33)
        Me.Label6.TabIndex = 33
        Me.Label6.Text = "User Group"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'TextBox1
        '
        Me.TextBox1.Location = New System.Drawing.Point(108, 6)
        Me.TextBox1.MaxLength = 10
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(174, 20)
        Me.TextBox1.TabIndex = 34
        '
        'TextBox2
        '
        Me.TextBox2.Location = New System.Drawing.Point(108, 30)
        Me.TextBox2.MaxLength = 10
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox2.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.TextBox2.Size = New System.Drawing.Size(174, 20)
        Me.TextBox2.TabIndex = 35
        '
        'CheckBox1
        '
        Me.CheckBox1.CheckAlign = System.Drawing.ContentAlignment.TopLeft
        Me.CheckBox1.Location = New System.Drawing.Point(172, 93)
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.Size = New System.Drawing.Size(128, 36)
        Me.CheckBox1.TabIndex = 36
        Me.CheckBox1.Text = "Surf outside Library"
        Me.CheckBox1.TextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.CheckBox1.UseVisualStyleBackColor = True
        '
        'chk_umi_par
        '
        Me.chk_umi_par.AutoSize = True
        Me.chk_umi_par.Location = New System.Drawing.Point(12, 93)
        Me.chk_umi_par.Name = "chk_umi_par"
        Me.chk_umi_par.Size = New System.Drawing.Size(84, 17)
        Me.chk_umi_par.TabIndex = 37
        Me.chk_umi_par.Text = "Adult Library"
        Me.chk_umi_par.UseVisualStyleBackColor = True
        '
        'chk_umi_google
        '
        Me.chk_umi_google.AutoSize = True
        Me.chk_umi_google.Location = New System.Drawing.Point(172, 134)
        Me.chk_umi_google.Name = "chk_umi_google"
        Me.chk_umi_google.Size = New System.Drawing.Size(94, 17)
        Me.chk_umi_google.TabIndex = 38
        Me.chk_umi_google.Text = "Google Seach"
        Me.chk_umi_google.UseVisualStyleBackColor = True
        '
        'chk_umi_pre
        '
        Me.chk_umi_pre.AutoSize = True
        Me.chk_umi_pre.Location = New System.Drawing.Point(12, 162)
        Me.chk_umi_pre.Name = "chk_umi_pre"
        Me.chk_umi_pre.Size = New System.Drawing.Size(112, 17)
        Me.chk_umi_pre.TabIndex = 39
        Me.chk_umi_pre.Text = "Pre-School Library"
        Me.chk_umi_pre.UseVisualStyleBackColor = True
        '
        'chk_umi_sec
        '
        Me.chk_umi_sec.AutoSize = True
        Me.chk_umi_sec.Location = New System.Drawing.Point(12, 116)
        Me.chk_umi_sec.Name = "chk_umi_sec"
        Me.chk_umi_sec.Size = New System.Drawing.Size(106, 17)
        Me.chk_umi_sec.TabIndex = 40
        Me.chk_umi_sec.Text = "Teenager Library"
        Me.chk_umi_sec.UseVisualStyleBackColor = True
        '
        'chk_umi_email
        '
        Me.chk_umi_email.AutoSize = True
        Me.chk_umi_email.Location = New System.Drawing.Point(172, 158)
        Me.chk_umi_email.Name = "chk_umi_email"
        Me.chk_umi_email.Size = New System.Drawing.Size(89, 17)
        Me.chk_umi_email.TabIndex = 41
        Me.chk_umi_email.Text = "Email Access"
        Me.chk_umi_email.UseVisualStyleBackColor = True
        '
        'chk_umi_pri
        '
        Me.chk_umi_pri.AutoSize = True
        Me.chk_umi_pri.Location = New System.Drawing.Point(12, 139)
        Me.chk_umi_pri.Name = "chk_umi_pri"
        Me.chk_umi_pri.Size = New System.Drawing.Size(80, 17)
        Me.chk_umi_pri.TabIndex = 43
        Me.chk_umi_pri.Text = "Kids Library"
        Me.chk_umi_pri.UseVisualStyleBackColor = True
        '
        'FormUser_add
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(382, 244)
        Me.ControlBox = False
        Me.Controls.Add(Me.chk_umi_pri)
        Me.Controls.Add(Me.chk_umi_email)
        Me.Controls.Add(Me.chk_umi_sec)
        Me.Controls.Add(Me.chk_umi_pre)
        Me.Controls.Add(Me.chk_umi_google)
        Me.Controls.Add(Me.chk_umi_par)
        Me.Controls.Add(Me.CheckBox1)
        Me.Controls.Add(Me.TextBox2)
        Me.Controls.Add(Me.TextBox1)
        Me.Controls.Add(Me.ComboBox2)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.Button1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "FormUser_add"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Add User"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
