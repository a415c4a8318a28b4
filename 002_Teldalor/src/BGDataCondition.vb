' Provides a date-range condition panel where the user either picks a preset period from a combo
' box or types explicit from/to dates into two date pickers. Set ConditionType before calling
' addComboBoxData. That call loads the localized captions and the period list, shows the slot and
' chart-group selectors that fit the type, and then realigns the input column. The Load handler
' and the radio-button handlers share one rule: the date pickers are editable only in
' explicit-value mode. The combo handler rewrites both pickers whenever the preset changes.
Imports Teldalor.PublicFunction

Public Class BGDataCondition
    Private Lang As String

    Enum DataConditionType
        DataList = 0
        Chart = 1
        Report = 2
    End Enum

    Private DCType As DataConditionType
    ''' <summary>
    ''' The DefaultValue string is designer metadata only; the DCType field starts as DataList
    ''' because that is the enum's zero value.
    ''' </summary>
    <System.ComponentModel.DefaultValue("DataConditionType.DataList"), System.ComponentModel.Category("外觀")> _
    Public Property ConditionType() As DataConditionType
        Get
            ConditionType = DCType
        End Get
        Set(ByVal value As DataConditionType)
            DCType = value
        End Set
    End Property

    Private Sub BGDataCondition_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' 共通設定
        Me.RadioButton1.Checked = True
        Me.RadioButton2.Checked = False
        Me.ComboBox1.SelectedValue = 1

        ' In range mode the pickers only display the dates the combo computes, so they stay
        ' disabled until RadioButton2 is chosen.
        Me.DTP_BGFrom.Enabled = Not Me.RadioButton1.Checked
        Me.DTP_BGTo.Enabled = Not Me.RadioButton1.Checked

        ' DateAdd clamps to the month's end, so a 31st in March becomes the last day of February.
        Me.DTP_BGFrom.Value = DateAdd(DateInterval.Month, -1, Today)
        Me.DTP_BGTo.Value = Today

    End Sub

    Public Sub addComboBoxData()

        ' The resolved language name filters the DataRange rows loaded below.
        Lang = getGroupContext("en", "Language", My.Settings.SLang)

        Me.RadioButton1.Text = MainForm.rm.GetString("Condition_Range")
        Me.RadioButton2.Text = MainForm.rm.GetString("Condition_Value")
        Me.Label1.Text = MainForm.rm.GetString("Condition_Slot")
        Me.Label2.Text = MainForm.rm.GetString("Condition_CharGroup")

        Dim db As New GetData()
        ' The items come from the DataRange language rows: LI_Context is shown and LI_Cde is the
        ' value that SelectedValue = 1 looks up.
        Me.ComboBox1.DataSource = db.getLanguageItem("DataRange", Lang)
        Me.ComboBox1.DisplayMember = "LI_Context"
        Me.ComboBox1.ValueMember = "LI_Cde"

        ' DataList shows only the slot selector, Chart also shows the chart-group selector and its
        ' label, and Report matches neither branch, so the designer's visibility stays.
        If Me.DCType = DataConditionType.DataList Then
            Me.SlotComboBox1.addSlotData(SlotComboBox.ComboBoxType.Query)
            Me.SlotComboBox1.Visible = True
            Me.Label2.Visible = False
            Me.ChartGroupComboBox1.Visible = False

        ElseIf Me.DCType = DataConditionType.Chart Then
            Me.SlotComboBox1.addSlotData(SlotComboBox.ComboBoxType.Query)
            Me.SlotComboBox1.Visible = True
            Me.ChartGroupComboBox1.addChartGroupData()
            Me.ChartGroupComboBox1.Visible = True
            Me.Label2.Visible = True
        End If

        ' Must run after the captions are set, because the column position comes from the caption
        ' widths.
        AdjustObject()
    End Sub

    Private Sub RadioButton1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton1.CheckedChanged
        If RadioButton1.Checked Then
            Me.ComboBox1.Enabled = True
            ' Changing the selection raises SelectedIndexChanged, which also recomputes the dates.
            Me.ComboBox1.SelectedValue = 1
            Me.DTP_BGFrom.Enabled = Not Me.RadioButton1.Checked
            Me.DTP_BGTo.Enabled = Not Me.RadioButton1.Checked

            ' The dates are reset even if the selection did not change, so any manually typed
            ' values are discarded.
            Me.DTP_BGFrom.Value = DateAdd(DateInterval.Month, -1, Today)
            Me.DTP_BGTo.Value = Today
        End If

    End Sub

    Private Sub RadioButton2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton2.CheckedChanged
        If RadioButton2.Checked Then
            ' Switching to value mode keeps whatever dates the pickers already hold as the
            ' starting point.
            Me.ComboBox1.Enabled = False
            Me.DTP_BGFrom.Enabled = True
            Me.DTP_BGTo.Enabled = True
        End If
    End Sub

    Private Sub ComboBox1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox1.SelectedIndexChanged
        ' The case is chosen by list position, not by LI_Cde, so the DataRange rows must come in
        ' this order; an index of -1 or above 3 leaves the dates untouched.
        Select Case ComboBox1.SelectedIndex
            Case 0 '1 Months
                Me.DTP_BGFrom.Value = DateAdd(DateInterval.Month, -1, Today)
                Me.DTP_BGTo.Value = Today
            Case 1 ' 2 Months
                Me.DTP_BGFrom.Value = DateAdd(DateInterval.Month, -2, Today)
                Me.DTP_BGTo.Value = Today
            Case 2 ' 6 Months
                Me.DTP_BGFrom.Value = DateAdd(DateInterval.Month, -6, Today)
                Me.DTP_BGTo.Value = Today
            Case 3 '1 Year
                Me.DTP_BGFrom.Value = DateAdd(DateInterval.Year, -1, Today)
                Me.DTP_BGTo.Value = Today

        End Select
    End Sub

    Private Sub ChartGroupComboBox1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChartGroupComboBox1.Load

    End Sub

    Protected Sub AdjustObject()
        ' Example: a widest caption of 150 gives 155 < 194, so the column sits at 194; a width of
        ' 200 gives 205, so it sits at 215.
        Dim maxX As Integer = 0
        maxX = selectLabelObjectMaxX()
        If (maxX + 5) < 194 Then
            maxX = 194
        Else
            maxX = maxX + 5 + 10
        End If

        Me.ComboBox1.Location = New Point(maxX, Me.ComboBox1.Location.Y)
        Me.DTP_BGFrom.Location = New Point(maxX, Me.DTP_BGFrom.Location.Y)
        ' Each position is chained to the control placed before it, with a 10-pixel gap, so the
        ' from picker must be moved first.
        Me.Label3.Location = New Point(Me.DTP_BGFrom.Location.X + Me.DTP_BGFrom.Size.Width + 10, Me.Label3.Location.Y)
        Me.DTP_BGTo.Location = New Point(Me.Label3.Location.X + Me.Label3.Size.Width + 10, Me.DTP_BGTo.Location.Y)
        Me.SlotComboBox1.Location = New Point(maxX, Me.SlotComboBox1.Location.Y)
        Me.ChartGroupComboBox1.Location = New Point(maxX, Me.ChartGroupComboBox1.Location.Y)
    End Sub

    Private Function selectLabelObjectMaxX() As Integer
        Dim MaxX As Integer = 0

        Dim ResultList As List(Of Integer)
        ResultList = New List(Of Integer)

        ResultList.Add(Me.RadioButton1.Size.Width)
        ResultList.Add(Me.RadioButton2.Size.Width)
        ResultList.Add(Me.Label1.Size.Width)
        ResultList.Add(Me.Label2.Size.Width)
        ' Sorting puts the largest width last; Label2 is measured even when it is hidden.
        ResultList.Sort()
        MaxX = ResultList(ResultList.Count - 1)
        Return MaxX
    End Function

    Private Sub Label2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label2.Click

    End Sub
End Class
