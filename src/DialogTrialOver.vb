''' <summary>
''' Load reads daysLeft, so setDaysLeft must be called before the first show.
''' </summary>
Public Class DialogTrialOver

    ''' <summary>
    ''' Holds zero until setDaysLeft is called, and only Load reads it, embedding it in Label1.
    ''' </summary>
    Dim daysLeft As Integer = 0

    Private Sub DialogTrialOver_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load

        ' The message is built from daysLeft only when Load runs, so calling setDaysLeft after the
        ' form has loaded does not change the text already shown.
        If language = Mylang.Eng Then
            ' For example, daysLeft = 5 gives "The trial will over in 5 days!".
            Me.Label1.Text = "The trial will over in " & daysLeft & " days!"
            ' Load sets trialToClose to 1 for English, Chinese and Malay, and each button handler
            ' later sets it to 2.
            trialToClose = 1
        ElseIf language = Mylang.Arabic Then
            Me.Label1.Text = "المدة التجريبية للمتصفح سوف تنتهي خلال" & daysLeft & " يوما"
        ElseIf language = Mylang.Chinese Then
            Me.Label1.Text = "试用版本将会在" & daysLeft & " 天后中止!"
            trialToClose = 1
        ElseIf language = Mylang.Malay Then
            Me.Label1.Text = "Percubaan CalbeNex akan berakhir dalam masa " & daysLeft & " hari!"
            trialToClose = 1
        End If

    End Sub

    ''' <summary>
    ''' Accepts any integer without checking, so zero or negative values appear as they are; for
    ''' example, -1 gives "in -1 days!".
    ''' </summary>
    Public Sub setDaysLeft(ByVal days As Integer)
        daysLeft = days
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        'button1 = buy
        trialTobuy = True
        ' Buy sets trialTobuy and Activate sets trialTonew, while Continue Free Trial sets
        ' neither. All three set trialToClose to 2 before closing, so code reading these globals
        ' can tell which choice was made.
        trialToClose = 2
        Me.Close()
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        trialTonew = True
        trialToClose = 2
        Me.Close()
    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        ' Only the close marker is set, and trialTobuy and trialTonew are left as they were;
        ' neither flag is reset to False anywhere in this class.
        trialToClose = 2
        Me.Close()
    End Sub

    ''' <summary>
    ''' Localizes captions the same way as DialogExpired, but here Button2 is worded as activation
    ''' and Button3 as continuing the trial.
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
            Me.Button2.Text = "Activate Now"
        ElseIf language = Mylang.Arabic Then
            Me.Button2.Text = "قم بالتفعيل الان"
        ElseIf language = Mylang.Chinese Then
            Me.Button2.Text = "即刻启动"
        ElseIf language = Mylang.Malay Then
            Me.Button2.Text = "Aktifkan Sekarang"
        End If
    End Sub

    Private Sub Button3_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.TextChanged
        If language = Mylang.Eng Then
            Me.Button3.Text = "Continue Free Trial"
        ElseIf language = Mylang.Arabic Then
            Me.Button3.Text = "ألاستمرار بأستخدام النسخة التجريبية"
        ElseIf language = Mylang.Chinese Then
            Me.Button3.Text = "继续试用版本"
        ElseIf language = Mylang.Malay Then
            Me.Button3.Text = "Teruskan Bercuba"
        End If
    End Sub

End Class
