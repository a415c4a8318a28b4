''' <summary>
''' Wraps one combo box that fills this control and lists chart group items in the current language.
''' Callers run addBPChartGroupData to bind the items, and the Lang and ChartGroupData fields keep
''' the language and data source from the latest call.
''' </summary>
Public Class BPChartGroupComboBox
    Private Lang As String
    Private ChartGroupData As GetData

    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub BPChartGroupComboBox_Invalidated(ByVal sender As Object, ByVal e As System.Windows.Forms.InvalidateEventArgs)
        ComboBox1.Top = 0
        ComboBox1.Left = 0
        ComboBox1.Width = Me.Width
        ComboBox1.Height = Me.Height
    End Sub

    ''' <summary>
    ''' Stretches the combo box to fill this control.
    ''' </summary>
    Private Sub BPChartGroupComboBox_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ComboBox1.Top = 0
        ComboBox1.Left = 0
        ComboBox1.Width = Me.Width
        ComboBox1.Height = Me.Height
    End Sub
    ''' <summary>
    ''' LI_Cde becomes SelectedValue. BPChartScatter converts it with CInt and expects 1, 2 or 3.
    ''' </summary>
    Public Sub addBPChartGroupData()
        Lang = PublicFunction.getGroupContext("en", "Language", My.Settings.SLang)
        ' Each call replaces the earlier GetData and rebinds the list from scratch.
        ChartGroupData = New GetData
        Me.ComboBox1.DataSource = Me.ChartGroupData.getLanguageItem("BPChartGroup", Lang)
        ' The item list is bound before ValueMember is set, so until then SelectedValue returns
        ' the whole item rather than LI_Cde.
        Me.ComboBox1.DisplayMember = "LI_Context"
        Me.ComboBox1.ValueMember = "LI_Cde"

    End Sub


    Private Sub ComboBox1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox1.SelectedIndexChanged

    End Sub

    Friend Sub addChartGroupData()
        Throw New Exception("The method or operation is not implemented.")
    End Sub
End Class
