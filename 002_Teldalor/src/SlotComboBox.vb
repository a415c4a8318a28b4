''' <summary>
''' Drop-down of the glucose time slots in the saved language. Query lists code 0 ("all slots")
''' first; Edit leaves it out, so a reading always gets a real slot.
''' </summary>
Public Class SlotComboBox
    Private Lang As String
    Private SlotData As GetData

    Public Enum ComboBoxType
        Query = 1
        Edit = 2
    End Enum

    Private Sub SlotComboBox_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.ComboBox1.Top = 0
        Me.ComboBox1.Left = 0
        Me.ComboBox1.Width = Me.Width
        Me.ComboBox1.Height = Me.Height
    End Sub

    ''' <summary>
    ''' The list stays empty until this is called. LI_Cde becomes SelectedValue.
    ''' </summary>
    Public Sub addSlotData(ByVal CBType As ComboBoxType)
        Lang = PublicFunction.getGroupContext("en", "Language", My.Settings.SLang)
        SlotData = New GetData()

        ComboBox1.DataSource = SlotData.getSlotItem(Lang, CBType)
        ComboBox1.DisplayMember = "LI_Context"
        ComboBox1.ValueMember = "LI_Cde"
    End Sub
End Class
