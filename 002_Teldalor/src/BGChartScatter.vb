''' <summary>
''' Draws a scatter chart of BG readings for one user, plus a per-category average series, from
''' filters chosen on the embedded condition control. Form load and the OK button both run
''' ApplyChart. ApplyChart clears the chart, asks GetData for two tables with the same arguments,
''' one of individual readings and one of averages, and pads gaps between categories with zero
''' points so both series stay in step. It then sets the Y scale and target lines and draws. The
''' selected unit is kept in My.Settings: AdjustObj copies it into the radio buttons on load, and
''' ApplyChart writes the radio state back on every run.
''' </summary>
Public Class BGChartScatter

    ''' <summary>
    ''' Identifies whose readings are charted; it is passed to GetData and used for the upper and
    ''' lower target lookups.
    ''' </summary>
    Private UserID As String
    ''' <summary>
    ''' Data source built once per form in the constructor; each ApplyChart run queries it twice.
    ''' </summary>
    Private BGChartTable As GetData
    ''' <summary>
    ''' Language key worked out once, before InitializeComponent, from the saved language setting
    ''' via the "en" Language group; every label, slot and weekday lookup below uses it.
    ''' </summary>
    Private Lang As String

    Public Sub New(ByVal user As String)
        Lang = PublicFunction.getGroupContext("en", "Language", My.Settings.SLang)
        ' 設計工具需要此呼叫。
        InitializeComponent()

        ' 在 InitializeComponent() 呼叫之後加入任何初始設定。
        UserID = user
        ' Created only after UserID is assigned because it receives the user, and it must exist
        ' before the Load event runs ApplyChart.
        BGChartTable = New GetData(UserID)
    End Sub

    ''' <summary>
    ''' Rebuilds the chart from the current filters. Order matters: clearData and
    ''' initializeGraphSheet come before any AddPoint, the reading series is filled before the
    ''' average series, and targets and scale are set before DrawGraph. Each branch pads gaps
    ''' identically in both series, adding one zero point per missing category.
    ''' </summary>
    Private Sub ApplyChart()
        Dim StartDate As DateTime
        Dim EndDate As DateTime
        Dim SlotCondition As Integer
        Dim ifAll As Boolean

        Me.Cursor = Cursors.WaitCursor

        ' ifAll is true only when ComboBox1 holds 5 and RadioButton1 is checked; any other
        ' selection clears it.
        If Convert.ToInt32(BgDataCondition1.ComboBox1.SelectedValue) = 5 Then
            If BgDataCondition1.RadioButton1.Checked = True Then
                ifAll = True
            Else
                ifAll = False
            End If
        Else
            ifAll = False
        End If

        ' Time of day is dropped, so both bounds passed to GetData fall at midnight of the picked
        ' days.
        StartDate = BgDataCondition1.DTP_BGFrom.Value.Date
        EndDate = BgDataCondition1.DTP_BGTo.Value.Date
        ' Kept as Integer here but narrowed with Convert.ToInt16 for every query call.
        SlotCondition = Convert.ToInt32(BgDataCondition1.SlotComboBox1.ComboBox1.SelectedValue)
        ' Without clearing, each OK click would append a second copy of every point to the
        ' previous run's data.
        BG_ScatterAVGChart1.clearData()

        ' The unit is saved before the Y label lookup, which reads the setting, and before the Y
        ' scale choice near the end, so both follow the current radio button.
        If RadioButton_BG_Unit_1.Checked = True Then
            My.Settings.SBGUnit = 1
        Else
            My.Settings.SBGUnit = 2
        End If

        ' Reads as the localized BG text followed by the unit text, looked up in the BGUnit group
        ' by code 1 or 2, in parentheses.
        BG_ScatterAVGChart1.YLabel = MainForm.rm.GetString("BG") & " ( " & PublicFunction.getGroupContext(Lang, "BGUnit", My.Settings.SBGUnit) & " )"
        BG_ScatterAVGChart1.PicColor = Color.LightBlue
        BG_ScatterAVGChart1.TargetColor = Color.LightGray
        BG_ScatterAVGChart1.initializeGraphSheet()

        'Chart Group的type
        Select Case Convert.ToInt32(Convert.ToString(BgDataCondition1.ChartGroupComboBox1.ComboBox1.SelectedValue))
            ' Slot names in XAis are turned into numeric codes with getGroupCde so that gaps
            ' between consecutive rows can be measured.
            Case GetData.ChartGroup.MSlot
                Dim slotTable As DataTable
                BG_ScatterAVGChart1.XLabel = PublicFunction.getGroupContext(Lang, "chartgroup", GetData.ChartGroup.MSlot)
                slotTable = BGChartTable.getBGChartScatterData1(GetData.ChartGroup.MSlot, StartDate, EndDate, Lang, Convert.ToInt16(SlotCondition), ifAll)
                Dim i As Integer
                For i = 0 To slotTable.Rows.Count - 1
                    Dim XLabel, XValue As String
                    If i > 0 Then
                        ' Example: previous slot code 2, current 5, difference 3, so j runs 1 to 2
                        ' and filler points for codes 3 and 4 are added first, each named through
                        ' getGroupContext.
                        If PublicFunction.getGroupCde(Lang, "slot", slotTable.Rows(i).Item("XAis").ToString) - PublicFunction.getGroupCde(Lang, "slot", slotTable.Rows(i - 1).Item("XAis").ToString) > 1 Then
                            Dim j As Integer
                            For j = 1 To PublicFunction.getGroupCde(Lang, "slot", slotTable.Rows(i).Item("XAis").ToString) - PublicFunction.getGroupCde(Lang, "slot", slotTable.Rows(i - 1).Item("XAis").ToString) - 1
                                XLabel = ""
                                XValue = PublicFunction.getGroupContext(Lang, "slot", PublicFunction.getGroupCde(Lang, "slot", slotTable.Rows(i - 1).Item("XAis").ToString) + j)
                                ' A filler has an empty hover label and value 0, so every category
                                ' between the first and last row keeps a place on the X axis.
                                BG_ScatterAVGChart1.AddPoint(XValue, XLabel, 0)
                            Next
                        End If
                    End If
                    ' Hover label is the reading's date in short "d" form and its time in short
                    ' "t" form, both in the current culture.
                    XLabel = Format(slotTable.Rows(i).Item("MR_Date"), "d") & " " & Format(slotTable.Rows(i).Item("MR_Time"), "t")
                    XValue = slotTable.Rows(i).Item("XAis").ToString
                    ' Readings pass through chFormValue_BG and then Round4To5; the average values
                    ' at the end of each branch are converted but not rounded.
                    BG_ScatterAVGChart1.AddPoint(XValue, XLabel, PublicFunction.Round4To5(PublicFunction.chFormValue_BG(Convert.ToSingle(slotTable.Rows(i).Item("MR_Value1")))))
                Next

                ' The same query arguments go to the average query, and its rows are padded by the
                ' same rule so the average positions match the categories added above.
                slotTable = BGChartTable.getBGChartScatterAVGData1(GetData.ChartGroup.MSlot, StartDate, EndDate, Lang, Convert.ToInt16(SlotCondition), ifAll)
                For i = 0 To slotTable.Rows.Count - 1
                    If i > 0 Then
                        If PublicFunction.getGroupCde(Lang, "slot", slotTable.Rows(i).Item("XAis").ToString) - PublicFunction.getGroupCde(Lang, "slot", slotTable.Rows(i - 1).Item("XAis").ToString) > 1 Then
                            Dim j As Integer
                            For j = 1 To PublicFunction.getGroupCde(Lang, "slot", slotTable.Rows(i).Item("XAis").ToString) - PublicFunction.getGroupCde(Lang, "slot", slotTable.Rows(i - 1).Item("XAis").ToString) - 1
                                ' AddAVGPoint takes only a value, so one zero per missing category
                                ' keeps the count of average points in step with the X categories.
                                BG_ScatterAVGChart1.AddAVGPoint(0)
                            Next
                        End If
                    End If
                    BG_ScatterAVGChart1.AddAVGPoint(PublicFunction.chFormValue_BG(Convert.ToSingle(slotTable.Rows(i).Item("MR_Avg"))))
                Next

            ' Same procedure as the slot case, but gaps are measured with codes from the
            ' WeekDayName group.
            Case GetData.ChartGroup.MWeek
                Dim weekTable As DataTable
                BG_ScatterAVGChart1.XLabel = PublicFunction.getGroupContext(Lang, "chartgroup", GetData.ChartGroup.MWeek)
                weekTable = BGChartTable.getBGChartScatterData1(GetData.ChartGroup.MWeek, StartDate, EndDate, Lang, Convert.ToInt16(SlotCondition), ifAll)
                Dim i As Integer
                For i = 0 To weekTable.Rows.Count - 1
                    Dim XLabel, XValue As String
                    If i > 0 Then
                        If PublicFunction.getGroupCde(Lang, "WeekDayName", weekTable.Rows(i).Item("XAis").ToString) - PublicFunction.getGroupCde(Lang, "WeekDayName", weekTable.Rows(i - 1).Item("XAis").ToString) > 1 Then
                            Dim j As Integer
                            For j = 1 To PublicFunction.getGroupCde(Lang, "WeekDayName", weekTable.Rows(i).Item("XAis").ToString) - PublicFunction.getGroupCde(Lang, "WeekDayName", weekTable.Rows(i - 1).Item("XAis").ToString) - 1
                                XLabel = ""
                                XValue = PublicFunction.getGroupContext(Lang, "WeekDayName", PublicFunction.getGroupCde(Lang, "WeekDayName", weekTable.Rows(i - 1).Item("XAis").ToString) + j)
                                BG_ScatterAVGChart1.AddPoint(XValue, XLabel, 0)
                            Next
                        End If
                    End If
                    XLabel = Format(weekTable.Rows(i).Item("MR_Date"), "d") & " " & Format(weekTable.Rows(i).Item("MR_Time"), "t")
                    XValue = weekTable.Rows(i).Item("XAis").ToString
                    BG_ScatterAVGChart1.AddPoint(XValue, XLabel, PublicFunction.Round4To5(PublicFunction.chFormValue_BG(Convert.ToSingle(weekTable.Rows(i).Item("MR_Value1")))))
                Next

                weekTable = BGChartTable.getBGChartScatterAVGData1(GetData.ChartGroup.MWeek, StartDate, EndDate, Lang, Convert.ToInt16(SlotCondition), ifAll)
                For i = 0 To weekTable.Rows.Count - 1
                    If i > 0 Then
                        If PublicFunction.getGroupCde(Lang, "WeekDayName", weekTable.Rows(i).Item("XAis").ToString) - PublicFunction.getGroupCde(Lang, "WeekDayName", weekTable.Rows(i - 1).Item("XAis").ToString) > 1 Then
                            Dim j As Integer
                            For j = 1 To PublicFunction.getGroupCde(Lang, "WeekDayName", weekTable.Rows(i).Item("XAis").ToString) - PublicFunction.getGroupCde(Lang, "WeekDayName", weekTable.Rows(i - 1).Item("XAis").ToString) - 1
                                BG_ScatterAVGChart1.AddAVGPoint(0)
                            Next
                        End If
                    End If
                    BG_ScatterAVGChart1.AddAVGPoint(PublicFunction.chFormValue_BG(Convert.ToSingle(weekTable.Rows(i).Item("MR_Avg"))))
                Next

            ' Here XAis is already numeric, so gaps are measured directly; for example 8 then 11
            ' adds fillers 9 and 10.
            Case GetData.ChartGroup.MTime
                Dim timeTable As DataTable
                BG_ScatterAVGChart1.XLabel = PublicFunction.getGroupContext(Lang, "chartgroup", GetData.ChartGroup.MTime)
                timeTable = BGChartTable.getBGChartScatterData1(GetData.ChartGroup.MTime, StartDate, EndDate, Lang, Convert.ToInt16(SlotCondition), ifAll)
                Dim i As Integer
                For i = 0 To timeTable.Rows.Count - 1
                    Dim XLabel, XValue As String
                    If i > 0 Then
                        If Convert.ToInt32(timeTable.Rows(i).Item("XAis")) - Convert.ToInt32(timeTable.Rows(i - 1).Item("XAis")) > 1 Then
                            Dim j As Integer
                            For j = 1 To Convert.ToInt32(timeTable.Rows(i).Item("XAis")) - Convert.ToInt32(timeTable.Rows(i - 1).Item("XAis")) - 1
                                XLabel = ""
                                ' The Integer sum is stored into a String through implicit
                                ' conversion, which works because this file does not turn Option
                                ' Strict on.
                                XValue = Convert.ToInt32(timeTable.Rows(i - 1).Item("XAis")) + j
                                BG_ScatterAVGChart1.AddPoint(XValue, XLabel, 0)
                            Next
                        End If
                    End If
                    XLabel = Format(timeTable.Rows(i).Item("MR_Date"), "d") & " " & Format(timeTable.Rows(i).Item("MR_Time"), "t")
                    XValue = timeTable.Rows(i).Item("XAis").ToString
                    BG_ScatterAVGChart1.AddPoint(XValue, XLabel, PublicFunction.Round4To5(PublicFunction.chFormValue_BG(Convert.ToSingle(timeTable.Rows(i).Item("MR_Value1")))))
                Next

                timeTable = BGChartTable.getBGChartScatterAVGData1(GetData.ChartGroup.MTime, StartDate, EndDate, Lang, Convert.ToInt16(SlotCondition), ifAll)
                For i = 0 To timeTable.Rows.Count - 1
                    If i > 0 Then
                        If Convert.ToInt32(timeTable.Rows(i).Item("XAis")) - Convert.ToInt32(timeTable.Rows(i - 1).Item("XAis")) > 1 Then
                            Dim j As Integer
                            For j = 1 To Convert.ToInt32(timeTable.Rows(i).Item("XAis")) - Convert.ToInt32(timeTable.Rows(i - 1).Item("XAis")) - 1
                                BG_ScatterAVGChart1.AddAVGPoint(0)
                            Next
                        End If
                    End If
                    BG_ScatterAVGChart1.AddAVGPoint(PublicFunction.chFormValue_BG(Convert.ToSingle(timeTable.Rows(i).Item("MR_Avg"))))
                Next

            ' X values are dates; gaps are counted in whole days with DateDiff, and each filler is
            ' named with its own short date.
            Case GetData.ChartGroup.MDate
                Dim DateTable As DataTable

                BG_ScatterAVGChart1.XLabel = PublicFunction.getGroupContext(Lang, "chartgroup", GetData.ChartGroup.MDate)
                DateTable = BGChartTable.getBGChartScatterData1(GetData.ChartGroup.MDate, StartDate, EndDate, Lang, Convert.ToInt16(SlotCondition), ifAll)
                Dim i As Integer

                For i = 0 To DateTable.Rows.Count - 1
                    Dim XLabel, XValue As String
                    If i > 0 Then
                        ' Example: previous row on the 1st and current row on the 4th give a
                        ' difference of 3, so fillers for the 2nd and 3rd are added.
                        If DateDiff(DateInterval.Day, Convert.ToDateTime(DateTable.Rows(i - 1).Item("XAis")), Convert.ToDateTime(DateTable.Rows(i).Item("XAis"))) > 1 Then
                            Dim j As Integer
                            For j = 1 To DateDiff(DateInterval.Day, Convert.ToDateTime(DateTable.Rows(i - 1).Item("XAis")), Convert.ToDateTime(DateTable.Rows(i).Item("XAis"))) - 1
                                XLabel = ""
                                XValue = DateAdd(DateInterval.Day, j, Convert.ToDateTime(DateTable.Rows(i - 1).Item("XAis"))).ToString("d")
                                BG_ScatterAVGChart1.AddPoint(XValue, XLabel, 0)
                            Next
                        End If
                    End If
                    XLabel = Format(DateTable.Rows(i).Item("MR_Date"), "d") & " " & Format(DateTable.Rows(i).Item("MR_Time"), "t")
                    ' Real points are formatted with the same "d" short date as the fillers, so
                    ' both use one naming scheme on the axis.
                    XValue = Format(DateTable.Rows(i).Item("XAis"), "d")
                    BG_ScatterAVGChart1.AddPoint(XValue, XLabel, PublicFunction.Round4To5(PublicFunction.chFormValue_BG(Convert.ToSingle(DateTable.Rows(i).Item("MR_Value1")))))
                Next

                DateTable = BGChartTable.getBGChartScatterAVGData1(GetData.ChartGroup.MDate, StartDate, EndDate, Lang, Convert.ToInt16(SlotCondition), ifAll)

                For i = 0 To DateTable.Rows.Count - 1
                    If i > 0 Then
                        If DateDiff(DateInterval.Day, Convert.ToDateTime(DateTable.Rows(i - 1).Item("XAis")), Convert.ToDateTime(DateTable.Rows(i).Item("XAis"))) > 1 Then
                            Dim j As Integer
                            For j = 1 To DateDiff(DateInterval.Day, Convert.ToDateTime(DateTable.Rows(i - 1).Item("XAis")), Convert.ToDateTime(DateTable.Rows(i).Item("XAis"))) - 1
                                BG_ScatterAVGChart1.AddAVGPoint(0)
                            Next
                        End If
                    End If
                    BG_ScatterAVGChart1.AddAVGPoint(PublicFunction.chFormValue_BG(Convert.ToSingle(DateTable.Rows(i).Item("MR_Avg"))))
                Next

            ' Any other group value, including an empty selection that converts to 0, falls back
            ' to the date grouping with the date axis title.
            Case Else

                Dim DateTable As DataTable

                BG_ScatterAVGChart1.XLabel = PublicFunction.getGroupContext(Lang, "chartgroup", GetData.ChartGroup.MDate)
                DateTable = BGChartTable.getBGChartScatterData1(GetData.ChartGroup.MDate, StartDate, EndDate, Lang, Convert.ToInt16(SlotCondition), ifAll)
                Dim i As Integer
                For i = 0 To DateTable.Rows.Count - 1
                    Dim XLabel, XValue As String
                    If i > 0 Then
                        If DateDiff(DateInterval.Day, Convert.ToDateTime(DateTable.Rows(i - 1).Item("XAis")), Convert.ToDateTime(DateTable.Rows(i).Item("XAis"))) > 1 Then
                            Dim j As Integer
                            For j = 1 To DateDiff(DateInterval.Day, Convert.ToDateTime(DateTable.Rows(i - 1).Item("XAis")), Convert.ToDateTime(DateTable.Rows(i).Item("XAis"))) - 1
                                XLabel = ""
                                XValue = DateAdd(DateInterval.Day, j, Convert.ToDateTime(DateTable.Rows(i - 1).Item("XAis"))).ToString("d")
                                BG_ScatterAVGChart1.AddPoint(XValue, XLabel, 0)
                            Next
                        End If
                    End If
                    XLabel = Format(DateTable.Rows(i).Item("MR_Date"), "d") & " " & Format(DateTable.Rows(i).Item("MR_Time"), "t")
                    XValue = Format(DateTable.Rows(i).Item("XAis"), "d")
                    BG_ScatterAVGChart1.AddPoint(XValue, XLabel, PublicFunction.Round4To5(PublicFunction.chFormValue_BG(Convert.ToSingle(DateTable.Rows(i).Item("MR_Value1")))))
                Next

                DateTable = BGChartTable.getBGChartScatterAVGData1(GetData.ChartGroup.MDate, StartDate, EndDate, Lang, Convert.ToInt16(SlotCondition), ifAll)

                For i = 0 To DateTable.Rows.Count - 1
                    If i > 0 Then
                        If DateDiff(DateInterval.Day, Convert.ToDateTime(DateTable.Rows(i - 1).Item("XAis")), Convert.ToDateTime(DateTable.Rows(i).Item("XAis"))) > 1 Then
                            Dim j As Integer
                            For j = 1 To DateDiff(DateInterval.Day, Convert.ToDateTime(DateTable.Rows(i - 1).Item("XAis")), Convert.ToDateTime(DateTable.Rows(i).Item("XAis"))) - 1
                                BG_ScatterAVGChart1.AddAVGPoint(0)
                            Next
                        End If
                    End If
                    BG_ScatterAVGChart1.AddAVGPoint(PublicFunction.chFormValue_BG(Convert.ToSingle(DateTable.Rows(i).Item("MR_Avg"))))
                Next
        End Select

        ' Y scale depends on the saved unit: unit 1 uses MaxyDivInteger 1 and YUnitLabel 20, and
        ' unit 2 uses 18 and 1. Any other value leaves whatever the chart already held.
        If My.Settings.SBGUnit = 1 Then
            BG_ScatterAVGChart1.MaxyDivInteger = 1
            BG_ScatterAVGChart1.YUnitLabel = 20
        ElseIf My.Settings.SBGUnit = 2 Then
            BG_ScatterAVGChart1.YUnitLabel = 1
            BG_ScatterAVGChart1.MaxyDivInteger = 18
        End If

        ' Targets go through the same chFormValue_BG conversion as the plotted values, so they are
        ' drawn on the same Y scale.
        BG_ScatterAVGChart1.UTarget = PublicFunction.chFormValue_BG(PublicFunction.getUserTarget(UserID, PublicFunction.TargetType.UpperTarget))
        BG_ScatterAVGChart1.FTarget = PublicFunction.chFormValue_BG(PublicFunction.getUserTarget(UserID, PublicFunction.TargetType.LowerTarget))

        ' Drawn only after every point, label, scale value and target is set; the wait cursor set
        ' at the start is then restored.
        BG_ScatterAVGChart1.DrawGraph()
        Me.Cursor = Cursors.Default

    End Sub

    ''' <summary>
    ''' The combo data must be filled before ApplyChart reads SelectedValue. AdjustObj must run
    ''' before ApplyChart, because ApplyChart saves the unit from the radio buttons and would
    ''' otherwise overwrite the saved unit with the designer default.
    ''' </summary>
    Private Sub BGChart_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        BgDataCondition1.addComboBoxData()
        AdjustObj()
        BG_ScatterAVGChart1.initializeGraphSheet()
        ApplyChart()
        setToolTip()
    End Sub

    Private Sub setToolTip()
        TT_BGChartScatter.SetToolTip(PB_OK, MainForm.rm.GetString("Button_Query"))
    End Sub

    ''' <summary>
    ''' Only codes 1 and 2 are mapped; any other saved value leaves the radio buttons as the
    ''' designer set them.
    ''' </summary>
    Private Sub AdjustObj()
        Select Case My.Settings.SBGUnit
            Case 1
                RadioButton_BG_Unit_1.Checked = True
            Case 2
                RadioButton_BG_Unit_2.Checked = True
        End Select
    End Sub

    ''' <summary>
    ''' Focus moves to a label on the condition control before the redraw and returns to the button
    ''' afterwards.
    ''' </summary>
    Private Sub PB_OK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PB_OK.Click
        BgDataCondition1.Label3.Focus()
        ApplyChart()
        PB_OK.Focus()
    End Sub

    ''' <summary>
    ''' The four mouse handlers swap button images: hover image on enter and on release, pressed
    ''' image on mouse down, plain image on leave.
    ''' </summary>
    Private Sub PB_OK_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PB_OK.MouseEnter
        PB_OK.Image = My.Resources.Button_OK_Move
    End Sub

    Private Sub PB_OK_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PB_OK.MouseDown
        PB_OK.Image = My.Resources.Button_OK_Enter
    End Sub

    Private Sub PB_OK_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PB_OK.MouseUp
        PB_OK.Image = My.Resources.Button_OK_Move
    End Sub

    Private Sub PB_OK_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PB_OK.MouseLeave
        PB_OK.Image = My.Resources.Button_OK
    End Sub

    Private Sub GroupBox2_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GroupBox2.Enter

    End Sub

    Private Sub BG_ScatterAVGChart1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BG_ScatterAVGChart1.Load

    End Sub

    Private Sub BgDataCondition1_Load(sender As System.Object, e As System.EventArgs) Handles BgDataCondition1.Load

    End Sub
End Class
