Namespace My

    Partial Friend Class MyApplication

        ''' <summary>
        ''' Runs before the main form is built, so the forms find the language and the database.
        ''' </summary>
        Private Sub MyApplication_Startup(ByVal sender As Object, ByVal e As Microsoft.VisualBasic.ApplicationServices.StartupEventArgs) Handles Me.Startup
            init()
        End Sub

    End Class

End Namespace
