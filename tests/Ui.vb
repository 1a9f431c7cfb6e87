<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Runs each test body on one thread that owns every form, as the program's main thread does:
''' the program's own start code opens the database, and the main window is shown and its trial
''' dialog answered before any test begins.
''' </summary>
Module Ui

    Private host As Control

    Sub Run(ByVal body As Action)
        If host Is Nothing Then
            Dim ready As New Threading.ManualResetEvent(False)
            Dim thread As New Threading.Thread(
                Sub()
                    Application.SetUnhandledExceptionMode(UnhandledExceptionMode.ThrowException)
                    host = New Control
                    host.CreateControl()
                    init()
                    OnActive(Of DialogTrialOver)(Sub(f) f.Button3.PerformClick())
                    Browser.Show()
                    WaitFor(Function() trialToClose = 2)
                    ready.Set()
                    Application.Run()
                End Sub)
            thread.SetApartmentState(Threading.ApartmentState.STA)
            thread.IsBackground = True
            thread.Start()
            Assert.True(ready.WaitOne(60000), "the main window did not come up")
        End If
        Dim failure As Exception = Nothing
        Dim done = host.BeginInvoke(Sub()
                                        Try
                                            body()
                                        Catch ex As Exception
                                            failure = ex
                                        End Try
                                    End Sub)
        Assert.True(done.AsyncWaitHandle.WaitOne(60000), "the test did not finish")
        If failure IsNot Nothing Then Throw New Exception(failure.Message, failure)
    End Sub

    ''' <summary>
    ''' The main window, the program's default instance on the UI thread.
    ''' </summary>
    ReadOnly Property Browser As FormBrowser
        Get
            Return CalbeNex.My.MyProject.Forms.FormBrowser
        End Get
    End Property

    ''' <summary>
    ''' Once a form of type T (with this title, if given) other than the main window is shown and
    ''' active, acts on it as a user would. A form that the window manager leaves without focus, as
    ''' it does one shown again, is acted on after a second. The timer ticks inside the modal loop
    ''' that shows the form.
    ''' </summary>
    Sub OnActive(Of T As Form)(ByVal act As Action(Of T), Optional ByVal title As String = Nothing)
        Dim timer As New Timer With {.Interval = 100}
        Dim ticks = 0
        AddHandler timer.Tick, Sub()
                                   For Each f In Application.OpenForms.OfType(Of T).ToList
                                       If f IsNot Browser AndAlso f.Visible AndAlso (title Is Nothing OrElse f.Text = title) Then
                                           ticks += 1
                                           If Form.ActiveForm Is f OrElse ticks > 10 Then
                                               timer.Stop()
                                               act(f)
                                           End If
                                           Exit For
                                       End If
                                   Next
                               End Sub
        timer.Start()
    End Sub

    ''' <summary>
    ''' Lets the window manager and the forms' timers work until a condition holds.
    ''' </summary>
    Sub WaitFor(ByVal condition As Func(Of Boolean))
        Dim until = Now.AddSeconds(10)
        Do Until condition() OrElse Now > until
            Application.DoEvents()
            Threading.Thread.Sleep(10)
        Loop
    End Sub

    ''' <summary>
    ''' Moves to another window and back to f, as a user switching windows does, so f is activated
    ''' again.
    ''' </summary>
    Sub SwitchAwayAndBack(ByVal f As Form)
        Dim back = False
        Dim activated As EventHandler = Sub() back = True
        AddHandler f.Activated, activated
        Dim other As New Form
        other.Show()
        WaitFor(Function() Form.ActiveForm Is other)
        other.Close()
        f.Activate()
        WaitFor(Function() back)
        RemoveHandler f.Activated, activated
    End Sub

    ''' <summary>
    ''' Opens a menu as a user does, so its list is read, then clicks the last item with this text.
    ''' </summary>
    Sub Choose(ByVal menu As ToolStripMenuItem, ByVal text As String)
        menu.ShowDropDown()
        Dim item = menu.DropDownItems.Cast(Of ToolStripItem).Last(Function(i) i.Text = text)
        menu.HideDropDown()
        item.PerformClick()
    End Sub

    ''' <summary>
    ''' A text new on each run, short enough for a username.
    ''' </summary>
    Function Stamp() As String
        Return Now.ToString("HHmmssfff")
    End Function

    ''' <summary>
    ''' The first row of a query, run through the program's own command.
    ''' </summary>
    Function Row(ByVal sql As String, ByVal ParamArray values() As Object) As Object()
        com.CommandText = sql
        com.Parameters.Clear()
        For Each value In values
            com.Parameters.AddWithValue("", value)
        Next
        Dim dr = com.ExecuteReader
        Dim fields(0) As Object
        If dr.Read Then
            ReDim fields(dr.FieldCount - 1)
            dr.GetValues(fields)
        End If
        dr.Close()
        com.Parameters.Clear()
        Return fields
    End Function

End Module
