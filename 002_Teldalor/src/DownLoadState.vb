''' <summary>
''' Non-activating progress window: each setContent call shows the text, advances the bar one step
''' (throws past Maximum), and pumps messages so it repaints during UI-thread work.
''' </summary>
Public Class DownLoadState

    Public Sub New()
        MyBase.New()

        '此為設計工具所需的呼叫。
        InitializeComponent()

        '在 InitializeComponent() 呼叫之後加入任何初始設定。

    End Sub

    Private Sub DownLoadState_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load


    End Sub

    Protected Overrides ReadOnly Property ShowWithoutActivation() As Boolean
        Get
            Return True
        End Get
    End Property

    Public Sub setContent(ByVal text As String)
        Me.Label1.Text = text
        Me.ProgressBar1.Value = Me.ProgressBar1.Value + 1
        Application.DoEvents()
    End Sub

End Class
