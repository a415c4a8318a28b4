''' <summary>
''' A user control whose one ComboBox lists chart group choices in the language chosen in settings.
''' On Load the combo box is placed at 0,0 and sized to fill the control. It shows no items until
''' the host calls addChartGroupData.
''' </summary>
Public Class ChartGroupComboBox
    Private Lang As String
    Private ChartGroupData As GetData

#Region "Event"

#End Region

#Region "EventFunction"

    Private Sub ChartGroupComboBox_Invalidated(ByVal sender As Object, ByVal e As System.Windows.Forms.InvalidateEventArgs)
        Me.ComboBox1.Top = 0
        Me.ComboBox1.Left = 0
        Me.ComboBox1.Width = Me.Width
        Me.ComboBox1.Height = Me.Height
    End Sub

    Private Sub ChartGroupComboBox_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.ComboBox1.Top = 0
        Me.ComboBox1.Left = 0
        Me.ComboBox1.Width = Me.Width
        Me.ComboBox1.Height = Me.Height
    End Sub

#End Region

    Public Sub addChartGroupData()

        Lang = PublicFunction.getGroupContext("en", "Language", My.Settings.SLang)
        ChartGroupData = New GetData()

        ' Each item shows its LI_Context text, and SelectedValue returns its LI_Cde; a new GetData
        ' is created on every call, so calling again reloads the list.
        ComboBox1.DataSource = ChartGroupData.getLanguageItem("chartgroup", Lang)
        ComboBox1.DisplayMember = "LI_Context"
        ComboBox1.ValueMember = "LI_Cde"
    End Sub
    Private Sub ComboBox1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox1.SelectedIndexChanged

    End Sub
End Class
