''' <summary>
''' Small window shown while DownLoadDataClass.OpenComPort looks for the meter's port; the caller
''' sets the text in TextBox1 and closes it when the connect attempt ends.
''' </summary>
Public Class DetectComport

    Protected Overrides ReadOnly Property ShowWithoutActivation() As Boolean
        Get
            Return True
        End Get
    End Property

    Private Sub DetectComport_Shown(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Shown
        ' The connect attempt runs on the UI thread right after Show, so paint the text first.
        Me.Refresh()
    End Sub

End Class
