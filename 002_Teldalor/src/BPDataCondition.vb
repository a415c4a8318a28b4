''' <summary>
''' Lets the user pick a date window and a time-of-day window as filter conditions, each taken
''' either from a preset list or from two pickers. Each window has a pair of radio buttons. The
''' first button enables the preset combo box and locks the pickers, and the second does the
''' reverse. Choosing a preset rewrites the pickers. addComboBoxData must be called to load the
''' localized captions and combo items, and it ends with AdjustObject, which lines the inputs up to
''' the right of the widest radio button. ConditionType decides whether the chart-group selector is
''' shown and filled.
''' </summary>
Public Class BPDataCondition
    
    ''' <summary>
    ''' Language code that addComboBoxData looks up from the saved setting and passes to
    ''' getLanguageItem, so that the right localized rows fill both combo boxes.
    ''' </summary>
    Private Lang As String
#Region "矽?閮剖?"
    Public Enum DataConditionType
        DataList = 0    ' 鞈?皜
        Chart = 1       ' ?
        Report = 2      ' 蝣箸?
    End Enum
    ''' <summary>
    ''' Backing field for ConditionType. Load and addComboBoxData both read it to decide whether the
    ''' chart-group label and combo box are shown and filled, so it has to be set before either of
    ''' them runs.
    ''' </summary>
    Private DCType As DataConditionType
    <System.ComponentModel.DefaultValue("DataConditionType.DataList"), System.ComponentModel.Category("憭" & ChrW(&HE87F) & "?")> Public Property ConditionType() As DataConditionType
        Get
            Return DCType
        End Get
        Set(ByVal value As DataConditionType)
            DCType = value
        End Set
    End Property
#End Region
    Private Sub BPDataCondition_Invalidated(ByVal sender As Object, ByVal e As System.Windows.Forms.InvalidateEventArgs)
        ' 閮剖?憭批??冽?蝵桀????撘瑕瘣擃??憭批???亦??撩?西?
        GroupBox1.Width = Me.Width - 10
        GroupBox2.Width = Me.Width - 10
    End Sub
    Private Sub BPDataCondition_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Both group boxes are kept 10 px narrower than the control so they fit inside it; a 400
        ' px wide control gives 390 px boxes.
        GroupBox1.Width = Me.Width - 10
        GroupBox2.Width = Me.Width - 10
        

        '??亥??閮剖?
        RadioButton1.Checked = True
        RadioButton2.Checked = False
        ComboBox1.SelectedValue = 1

        DTP_BGFrom.Enabled = False
        DTP_BGTo.Enabled = False
        DTP_BGFrom.Value = DateAdd(DateInterval.Month, -1, Today)
        DTP_BGTo.Value = Today

        ' The time window likewise starts on its preset list with both time pickers locked.
        RadioButton3.Checked = True
        RadioButton4.Checked = False
        ComboBox2.SelectedValue = 1

        DateTimePicker1.Enabled = False
        DateTimePicker2.Enabled = False

        ' ?”??蝞∠?亦身摰?
        If DCType = DataConditionType.Chart Then    '???
            Label2.Visible = True
            BpChartGroupComboBox1.Visible = True
        End If
    End Sub

    Public Sub addComboBoxData()
        ' The language code is resolved first because both getLanguageItem calls below depend on
        ' it.
        Lang = PublicFunction.getGroupContext("en", "Language", My.Settings.SLang)

        ' Captions come from the main form's resource manager, so they follow the current UI
        ' culture.
        RadioButton1.Text = MainForm.rm.GetString("Condition_Range")
        RadioButton2.Text = MainForm.rm.GetString("Condition_Value")
        RadioButton3.Text = MainForm.rm.GetString("Condition_Range_Time")
        RadioButton4.Text = MainForm.rm.GetString("Condition_Value_Time")
        Label2.Text = MainForm.rm.GetString("Condition_CharGroup")

        Dim db As New GetData
        ' Each combo box displays LI_Context and reports LI_Cde as its SelectedValue, which is
        ' what the SelectedValue assignments in Load and in the radio handlers are matched
        ' against.
        ComboBox1.DataSource = db.getLanguageItem("DataRange", Lang)
        ComboBox1.DisplayMember = "LI_Context"
        ComboBox1.ValueMember = "LI_Cde"

        ComboBox2.DataSource = db.getLanguageItem("TimeRange", Lang)
        ComboBox2.DisplayMember = "LI_Context"
        ComboBox2.ValueMember = "LI_Cde"

        ' Chart-group items are loaded only in chart mode, which matches the visibility rule in
        ' Load.
        If DCType = DataConditionType.Chart Then
            BpChartGroupComboBox1.addBPChartGroupData()
        End If

        ' Called last so that the input column is computed from the radio buttons' widths after
        ' their captions have been replaced.
        AdjustObject()
    End Sub

    Private Sub RadioButton1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton1.CheckedChanged
        ' Switching to presets re-selects the item with code 1 and resets the locked pickers to
        ' one month back through today.
        If RadioButton1.Checked = True Then
            ComboBox1.Enabled = True
            ComboBox1.SelectedValue = 1

            DTP_BGFrom.Enabled = False
            DTP_BGTo.Enabled = False
            DTP_BGFrom.Value = DateAdd(DateInterval.Month, -1, Today)
            DTP_BGTo.Value = Today
        End If
    End Sub

    Private Sub RadioButton2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton2.CheckedChanged
        ' Manual mode unlocks the pickers and keeps whatever dates they already hold.
        If RadioButton2.Checked = True Then
            ComboBox1.Enabled = False
            DTP_BGFrom.Enabled = True
            DTP_BGTo.Enabled = True
        End If
    End Sub

    Private Sub ComboBox1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox1.SelectedIndexChanged
        ' The preset position maps to a look-back from today: 0 is one month, 1 is two months, 2
        ' is six months and 3 is one year. Any other index leaves the pickers unchanged. DateAdd
        ' clamps to the end of the month, so a one-month look-back from day 31 into a 30-day month
        ' lands on day 30.
        Select Case ComboBox1.SelectedIndex
            Case 0
                DTP_BGFrom.Value = DateAdd(DateInterval.Month, -1, Today)
                DTP_BGTo.Value = Today
            Case 1
                DTP_BGFrom.Value = DateAdd(DateInterval.Month, -2, Today)
                DTP_BGTo.Value = Today
            Case 2
                DTP_BGFrom.Value = DateAdd(DateInterval.Month, -6, Today)
                DTP_BGTo.Value = Today
            Case 3
                DTP_BGFrom.Value = DateAdd(DateInterval.Year, -1, Today)
                DTP_BGTo.Value = Today

        End Select
    End Sub

    Private Sub RadioButton3_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton3.CheckedChanged
        ' Unlike RadioButton1, which selects code 1, the time presets are reset to the item whose
        ' code is 0.
        If RadioButton3.Checked = True Then
            ComboBox2.Enabled = True
            ComboBox2.SelectedValue = 0
            DateTimePicker1.Enabled = False
            DateTimePicker2.Enabled = False

        End If
    End Sub

    Private Sub RadioButton4_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton4.CheckedChanged
        If RadioButton4.Checked = True Then
            ComboBox2.Enabled = False
            DateTimePicker1.Enabled = True
            DateTimePicker2.Enabled = True

        End If
    End Sub

    Private Sub ComboBox2_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox2.SelectedIndexChanged
        ' Position 1 fills the first half of the day (00:00 to 11:59) and position 2 fills the
        ' second half (12:00 to 23:59), both on the same fixed calendar day. Position 0 and any
        ' other index leave the pickers as they are.
        Select Case ComboBox2.SelectedIndex
            Case 1
                DateTimePicker1.Value = Convert.ToDateTime("2006/10/20 00:00")
                DateTimePicker2.Value = Convert.ToDateTime("2006/10/20 11:59")
            Case 2
                DateTimePicker1.Value = Convert.ToDateTime("2006/10/20 12:00")
                DateTimePicker2.Value = Convert.ToDateTime("2006/10/20 23:59")
    
        End Select
    End Sub

    Private Sub GroupBox2_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles GroupBox2.Enter

    End Sub

    Private Sub Label3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub
    ''' <summary>
    ''' Returns the width of the widest of the four radio buttons by sorting the widths and taking
    ''' the last one. The list always has four entries, so it is never empty.
    ''' </summary>
    Private Function selectLabelObjectMaxX() As Integer
        Dim ResultMaxX As Integer = 0
        Dim tList As New List(Of Integer)

        tList.Add(RadioButton1.Size.Width)
        tList.Add(RadioButton2.Size.Width)
        tList.Add(RadioButton3.Size.Width)
        tList.Add(RadioButton4.Size.Width)
        tList.Sort()
        ResultMaxX = tList.Item(tList.Count - 1)

        Return ResultMaxX
    End Function
    ''' <summary>
    ''' The input column starts at 194 while the widest radio button plus 5 px stays left of it, and
    ''' at the widest button plus 15 px otherwise. A widest button of 170 gives 194, and one of 200
    ''' gives 215.
    ''' </summary>
    Protected Sub AdjustObject()
        Dim ResultMaxX As Integer = 0
        ResultMaxX = selectLabelObjectMaxX()

        '憪?label敺蛛蝮賣?撣來???撩?蛛?

        If ResultMaxX + 5 < 194 Then
            ResultMaxX = 194
        Else
            ResultMaxX = ResultMaxX + 5 + 10
        End If

        ' ComboBox1 and the start picker share the computed column. Label4 and the end picker are
        ' then chained 14 px apart, so the start picker must be moved before Label4 is placed.
        ComboBox1.Location = New Point(ResultMaxX, ComboBox1.Location.Y)
        DTP_BGFrom.Location = New Point(ResultMaxX, DTP_BGFrom.Location.Y)
        Label4.Location = New Point(DTP_BGFrom.Location.X + DTP_BGFrom.Size.Width + 14, Label4.Location.Y)
        DTP_BGTo.Location = New Point(Label4.Location.X + Label4.Size.Width + 14, DTP_BGTo.Location.Y)

        ComboBox2.Location = New Point(ResultMaxX, ComboBox1.Location.Y)
        ' The time row repeats the same chaining: the start picker sits at the column, Label3 goes
        ' 14 px after it, and the end picker goes 14 px after Label3.
        DateTimePicker1.Location = New Point(ResultMaxX, DateTimePicker1.Location.Y)
        Label3.Location = New Point(DateTimePicker1.Location.X + DateTimePicker1.Size.Width + 14, Label3.Location.Y)
        DateTimePicker2.Location = New Point(Label3.Location.X + Label3.Size.Width + 14, DateTimePicker2.Location.Y)

        ' The chart-group combo box sits 14 px to the right of its label on the label's row,
        ' independent of the computed column.
        BpChartGroupComboBox1.Location = New Point(Label2.Location.X + Label2.Size.Width + 14, Label2.Location.Y)

    End Sub

End Class
