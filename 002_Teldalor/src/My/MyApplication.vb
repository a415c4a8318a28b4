Namespace My
''' <summary>
''' Extends MyApplication class provided by My namespace.
''' </summary>
Partial Friend Class MyApplication

    ''' <summary>
    ''' Does nothing at startup, since OnCreateMainForm creates the main form.
    ''' </summary>
    Private Sub MyApplication_Startup(ByVal sender As Object, ByVal e As Global.Microsoft.VisualBasic.ApplicationServices.StartupEventArgs)

    End Sub
End Class
End Namespace
