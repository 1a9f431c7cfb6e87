''' <summary>
''' Shows an expiry notice with three choices; each choice sets boolExpired, opens a page in a new
''' FormBrowser tab and then closes the dialog. Closing is intercepted and turned into a hide, so
''' the same instance survives and its fields, including boolExpired, can still be read after it
''' disappears. Load localizes the message and disables Button3 when getCDKey returns an empty
''' string. The TextChanged handlers swap each button caption for the current language's wording.
''' registerNow picks its host from getServer and passes the key and its hash in the query string.
''' </summary>
Public Class DialogExpired

    ''' <summary>
    ''' Every button handler here sets this to True, including Cancel_Button, and nothing in this
    ''' class resets it to False.
    ''' </summary>
    Public boolExpired As Boolean = False

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        boolExpired = True
        buyNow()
        Me.Close()
    End Sub

    ''' <summary>
    ''' Public, so other code can open the purchase tab without a button click on this dialog.
    ''' </summary>
    Public Sub buyNow()
        FormBrowser.addTab("http://www.vendor-site.example/company/purchase/wheretobuy/default.asp", 0, 0)
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        boolExpired = True
        registerNow()
        Me.Close()
    End Sub

    Public Sub registerNow()
        ' getServer returns a Byte, and the values 1, 2 and 3 each pick a different host for the
        ' same renewal path. Any other value opens no tab, but Button2 still closes the dialog.
        Dim server As Byte = getServer()

        If server = 1 Then
            'do b4 asp
            FormBrowser.addTab("http://www.vendor-site.example/98JHUHST66YHBDLANSN2U/virtual_library/z_renewal.asp?cdkey=" & getCDKey() & "&hashcode=" & getCDHash(), 0, 0)
        ElseIf server = 2 Then
            'do b4 IP
            FormBrowser.addTab("http://203.0.113.10/98JHUHST66YHBDLANSN2U/virtual_library/z_renewal.asp?cdkey=" & getCDKey() & "&hashcode=" & getCDHash(), 0, 0)
        ElseIf server = 3 Then
            ' For example, server = 3 builds the partner host URL with getCDKey() after cdkey= and
            ' getCDHash() after hashcode=.
            FormBrowser.addTab("http://www.partner-site.example/98JHUHST66YHBDLANSN2U/virtual_library/z_renewal.asp?cdkey=" & getCDKey() & "&hashcode=" & getCDHash(), 0, 0)
        End If

    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        boolExpired = True
        FormBrowser.addTab("http://www.vendor-site.example/company/purchase/renew/default.asp", 0, 0)
        Me.Close()
    End Sub

    Private Sub DialogExpired_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Every close request is cancelled, whatever its reason, and the form is hidden instead,
        ' so Me.Close() in the button handlers only hides it. Because the form is not disposed,
        ' Load does not run again on a later Show, and the label and Button3 keep the state set at
        ' first load.
        e.Cancel = True
        Me.Hide()
    End Sub

    ''' <summary>
    ''' If language matches none of the four values, Label1 keeps its designer text. Button3 is
    ''' disabled only for an empty key; Buy and Register stay usable.
    ''' </summary>
    Private Sub DialogExpired_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load

        'checking
        If language = Mylang.Eng Then
            Me.Label1.Text = "CalbeNex membership is expired. Please click relevant buttons below to proceed."
        ElseIf language = Mylang.Arabic Then
            Me.Label1.Text = "انتهت مدة صلاحية المتصفح، الرجاء انقر فوق أحد الازرار أدناه للمتابعة"
        ElseIf language = Mylang.Chinese Then
            Me.Label1.Text = "CalbeNex 会员已过期。请点击下面相关的按钮进行。"
        ElseIf language = Mylang.Malay Then
            Me.Label1.Text = "Keahlian CalbeNex Telah berakhir. Sila tekan butang yang berkenaan dibawa untuk maju."
        End If

        'checking
        If getCDKey() = "" Then
            'false it
            Me.Button3.Enabled = False
        End If

    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        ' Unlike the other buttons, this handler neither opens a tab nor calls Close.
        boolExpired = True
    End Sub

    ''' <summary>
    ''' Assigning the designer's initial caption raises this event, and the handler replaces the
    ''' caption with the current language's wording. That assignment raises TextChanged once more,
    ''' which sets the same string again and ends the chain. If the language is unmatched, the
    ''' designer caption stays.
    ''' </summary>
    Private Sub Button1_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.TextChanged
        If language = Mylang.Eng Then
            Me.Button1.Text = "Buy Now"
        ElseIf language = Mylang.Arabic Then
            Me.Button1.Text = "قم بالشراء الان"
        ElseIf language = Mylang.Chinese Then
            Me.Button1.Text = "即刻订购"
        ElseIf language = Mylang.Malay Then
            Me.Button1.Text = "Beli Sekarang"
        End If
    End Sub

    Private Sub Button2_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.TextChanged
        If language = Mylang.Eng Then
            Me.Button2.Text = "Register Now"
        ElseIf language = Mylang.Arabic Then
            Me.Button2.Text = "قم بالتسجيل الان"
        ElseIf language = Mylang.Chinese Then
            Me.Button2.Text = "即刻注册"
        ElseIf language = Mylang.Malay Then
            Me.Button2.Text = "Daftar Sekarang"
        End If
    End Sub

    Private Sub Button3_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.TextChanged
        If language = Mylang.Eng Then
            Me.Button3.Text = "Renew Now"
        ElseIf language = Mylang.Arabic Then
            Me.Button3.Text = "قم بالتجديد الان"
        ElseIf language = Mylang.Chinese Then
            Me.Button3.Text = "即刻更新"
        ElseIf language = Mylang.Malay Then
            Me.Button3.Text = "Membahrui Sekarang"
        End If
    End Sub

    ''' <summary>
    ''' Same localization pattern as Button1_TextChanged, and this button is labelled as a plain
    ''' continue action.
    ''' </summary>
    Private Sub Cancel_Button_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.TextChanged
        If language = Mylang.Eng Then
            Me.Cancel_Button.Text = "Continue"
        ElseIf language = Mylang.Arabic Then
            Me.Cancel_Button.Text = "أستمرار"
        ElseIf language = Mylang.Chinese Then
            Me.Cancel_Button.Text = "继续"
        ElseIf language = Mylang.Malay Then
            Me.Cancel_Button.Text = "Teruskan"
        End If
    End Sub

End Class
