''' <summary>
''' Lets the user filter blood-pressure readings and shows them as a scatter chart with an average
''' series, plus the user's systolic and diastolic target bands. On load the filter combo boxes are
''' filled, the unit radio buttons are set from My.Settings.SBPUnit, and the chart is drawn once;
''' each click on PB_OK redraws it with the current filters. ApplyChart reads the filter controls,
''' saves the chosen unit back to My.Settings.SBPUnit, asks GetData for point rows and average rows
''' grouped by the selected X grouping, and feeds both to BP_ScatterAVGChart1. Gaps in the X
''' sequence are filled with zero-valued placeholder points so the average series stays in step with
''' the X categories.
''' </summary>
Public Class BPChartScatter
    Private UserID As String
    ''' <summary>
    ''' Built once in the constructor for the given user and reused by every redraw.
    ''' </summary>
    Private BPChartTable As GetData
    Private Lang As String
    ''' <summary>
    ''' Lang is looked up from the saved language setting before InitializeComponent runs, so it is
    ''' already set when the designer-created controls exist.
    ''' </summary>
    Public Sub New(ByVal user As String)
        Lang = PublicFunction.getGroupContext("en", "Language", My.Settings.SLang)
        InitializeComponent()
        UserID = user
        BPChartTable = New GetData(UserID)
    End Sub
    ''' <summary>
    ''' Rebuilds the whole chart from the current filter state: styling, then the grouped points and
    ''' averages, then axis scale and targets, then DrawGraph.
    ''' </summary>
    Private Sub ApplyChart()
        Me.Cursor = Cursors.WaitCursor
        Dim ifAllDate As Boolean
        ' The all-dates flag is set only when RadioButton1 is checked and ComboBox1 holds 5; the
        ' picker dates are passed to GetData in either case.
        If BpDataCondition1.RadioButton1.Checked AndAlso CInt(BpDataCondition1.ComboBox1.SelectedValue) = 5 Then
            ifAllDate = True
        Else
            ifAllDate = False
        End If
        ' .Date drops the time part so the range is passed as whole days.
        Dim dateFrom As Date = BpDataCondition1.DTP_BGFrom.Value.Date
        Dim dateTo As Date = BpDataCondition1.DTP_BGTo.Value.Date
        Dim ifAllTime As Boolean
        ' The all-times flag is set only when RadioButton3 is checked and ComboBox2 holds 0.
        If BpDataCondition1.RadioButton3.Checked AndAlso CInt(BpDataCondition1.ComboBox2.SelectedValue) = 0 Then
            ifAllTime = True
        Else
            ifAllTime = False
        End If
        Dim timeFrom As Date = BpDataCondition1.DateTimePicker1.Value
        Dim timeTo As Date = BpDataCondition1.DateTimePicker2.Value

        ' The unit is saved before the Y label and the Y scale block below read
        ' My.Settings.SBPUnit back, so both match the radio button just chosen.
        If Me.RadioButton_BP_Unit_1.Checked Then
            My.Settings.SBPUnit = 1
        Else
            My.Settings.SBPUnit = 2
        End If
        ' Clears the earlier query's points before the new ones are added.
        BP_ScatterAVGChart1.clearData()
        BP_ScatterAVGChart1.YLabel = MainForm.rm.GetString("BP") & " (" & PublicFunction.getGroupContext("en", "BPUnit", My.Settings.SBPUnit) & ")"
        BP_ScatterAVGChart1.PicColor = Color.LightBlue
        BP_ScatterAVGChart1.Dia_TargetColor = Color.LightGray
        BP_ScatterAVGChart1.Sys_TargetColor = Color.PeachPuff
        BP_ScatterAVGChart1.Over_TargetColor = Color.PaleGoldenrod
        BP_ScatterAVGChart1.PointSize = 2
        BP_ScatterAVGChart1.PointSize2 = 3

        ' Called after the styling properties are set and before any point is added.
        BP_ScatterAVGChart1.initializeGraphSheet()
        ' Only MWeek, MTime and MDate add points; any other value still sets the targets and draws
        ' an empty chart.
        Select Case CInt(BpDataCondition1.BpChartGroupComboBox1.ComboBox1.SelectedValue)
            Case GetData.ChartGroup.MWeek
                BP_ScatterAVGChart1.XLabel = PublicFunction.getGroupContext(Lang, "BPChartGroup", GetData.ChartGroup.MWeek)
                Dim aScatterData1 As DataTable = BPChartTable.getBPChartScatterData1(GetData.ChartGroup.MWeek, Lang, dateFrom, dateTo, timeFrom, timeTo, ifAllDate, ifAllTime)
                Dim pointLabel As String = ""
                For i As Integer = 0 To aScatterData1.Rows.Count - 1
                    If i > 0 Then
                        ' The XAis text is turned back into a weekday code to find gaps. With
                        ' codes 2 and 5 on adjacent rows, j runs 1 to 2 and adds empty-labelled
                        ' 0,0 points for codes 3 and 4. The rows must come in ascending order,
                        ' since a negative difference adds nothing.
                        If PublicFunction.getGroupCde(Lang, "WeekDayName", aScatterData1.Rows(i).Item("XAis").ToString) - PublicFunction.getGroupCde(Lang, "WeekDayName", aScatterData1.Rows(i - 1).Item("XAis").ToString) > 1 Then
                            For j As Integer = 1 To (PublicFunction.getGroupCde(Lang, "WeekDayName", aScatterData1.Rows(i).Item("XAis").ToString) - PublicFunction.getGroupCde(Lang, "WeekDayName", aScatterData1.Rows(i - 1).Item("XAis").ToString) - 1)
                                pointLabel = ""
                                Dim zXAis As String = PublicFunction.getGroupContext(Lang, "WeekDayName", PublicFunction.getGroupCde(Lang, "WeekDayName", aScatterData1.Rows(i - 1).Item("XAis").ToString) + j)
                                BP_ScatterAVGChart1.AddPoint(zXAis, pointLabel, 0, 0)
                            Next
                        End If
                    End If
                    ' The hover label joins the short date ("d") and the short time ("t") of the
                    ' reading.
                    pointLabel = Format(aScatterData1.Rows(i).Item("MR_Date"), "d") & " " & Format(aScatterData1.Rows(i).Item("MR_Time"), "t")
                    ' Both values go through chFormValue_BP and then Round4To5. The average values
                    ' below skip the rounding step.
                    BP_ScatterAVGChart1.AddPoint(aScatterData1.Rows(i).Item("XAis").ToString, pointLabel, PublicFunction.Round4To5(PublicFunction.chFormValue_BP(CSng(aScatterData1.Rows(i).Item("MR_Value1")))), PublicFunction.Round4To5(PublicFunction.chFormValue_BP(CSng(aScatterData1.Rows(i).Item("MR_Value2")))))
                Next
                ' AddAVGPoint takes no X value, so each average is placed only by its order. The
                ' same gap padding keeps it lined up with the X categories of the point series.
                Dim aScatterAverage As DataTable = BPChartTable.getBPChartScatterAVGData1(GetData.ChartGroup.MWeek, Lang, dateFrom, dateTo, timeFrom, timeTo, ifAllDate, ifAllTime)
                For i As Integer = 0 To aScatterAverage.Rows.Count - 1
                    If i > 0 Then
                        If PublicFunction.getGroupCde(Lang, "WeekDayName", aScatterAverage.Rows(i).Item("XAis").ToString) - PublicFunction.getGroupCde(Lang, "WeekDayName", aScatterAverage.Rows(i - 1).Item("XAis").ToString) > 1 Then
                            For j As Integer = 1 To (PublicFunction.getGroupCde(Lang, "WeekDayName", aScatterAverage.Rows(i).Item("XAis").ToString) - PublicFunction.getGroupCde(Lang, "WeekDayName", aScatterAverage.Rows(i - 1).Item("XAis").ToString) - 1)
                                BP_ScatterAVGChart1.AddAVGPoint(0, 0)
                            Next
                        End If
                    End If
                    BP_ScatterAVGChart1.AddAVGPoint(PublicFunction.chFormValue_BP(CSng(aScatterAverage.Rows(i).Item("MR_Avg"))), PublicFunction.chFormValue_BP(CSng(aScatterAverage.Rows(i).Item("MR_Avg2"))))
                Next
            Case GetData.ChartGroup.MTime
                BP_ScatterAVGChart1.XLabel = PublicFunction.getGroupContext(Lang, "BPChartGroup", GetData.ChartGroup.MTime)
                Dim aScatterData1 As DataTable = BPChartTable.getBPChartScatterData1(GetData.ChartGroup.MTime, Lang, dateFrom, dateTo, timeFrom, timeTo, ifAllDate, ifAllTime)
                Dim pointLabel As String = ""
                For i As Integer = 0 To aScatterData1.Rows.Count - 1
                    If i > 0 Then
                        ' Here XAis is an integer. With 7 then 10, the loop adds placeholders
                        ' labelled "8" and "9".
                        If CInt(aScatterData1.Rows(i).Item("XAis")) - CInt(aScatterData1.Rows(i - 1).Item("XAis")) > 1 Then
                            For j As Integer = 1 To (CInt(aScatterData1.Rows(i).Item("XAis")) - CInt(aScatterData1.Rows(i - 1).Item("XAis")) - 1)
                                pointLabel = ""
                                BP_ScatterAVGChart1.AddPoint(CStr(CInt(aScatterData1.Rows(i - 1).Item("XAis")) + j), pointLabel, 0, 0)
                            Next
                        End If
                    End If
                    pointLabel = Format(aScatterData1.Rows(i).Item("MR_Date"), "d") & " " & Format(aScatterData1.Rows(i).Item("MR_Time"), "t")
                    BP_ScatterAVGChart1.AddPoint(aScatterData1.Rows(i).Item("XAis").ToString, pointLabel, PublicFunction.Round4To5(PublicFunction.chFormValue_BP(CSng(aScatterData1.Rows(i).Item("MR_Value1")))), PublicFunction.Round4To5(PublicFunction.chFormValue_BP(CSng(aScatterData1.Rows(i).Item("MR_Value2")))))
                Next
                Dim aScatterAverage As DataTable = BPChartTable.getBPChartScatterAVGData1(GetData.ChartGroup.MTime, Lang, dateFrom, dateTo, timeFrom, timeTo, ifAllDate, ifAllTime)
                For i As Integer = 0 To aScatterAverage.Rows.Count - 1
                    If i > 0 Then
                        If CInt(aScatterAverage.Rows(i).Item("XAis")) - CInt(aScatterAverage.Rows(i - 1).Item("XAis")) > 1 Then
                            For j As Integer = 1 To (CInt(aScatterAverage.Rows(i).Item("XAis")) - CInt(aScatterAverage.Rows(i - 1).Item("XAis")) - 1)
                                BP_ScatterAVGChart1.AddAVGPoint(0, 0)
                            Next
                        End If
                    End If
                    BP_ScatterAVGChart1.AddAVGPoint(PublicFunction.chFormValue_BP(CSng(aScatterAverage.Rows(i).Item("MR_Avg"))), PublicFunction.chFormValue_BP(CSng(aScatterAverage.Rows(i).Item("MR_Avg2"))))
                Next
            Case GetData.ChartGroup.MDate
                BP_ScatterAVGChart1.XLabel = PublicFunction.getGroupContext(Lang, "BPChartGroup", GetData.ChartGroup.MDate)
                Dim aScatterData1 As DataTable = BPChartTable.getBPChartScatterData1(GetData.ChartGroup.MDate, Lang, dateFrom, dateTo, timeFrom, timeTo, ifAllDate, ifAllTime)
                Dim pointLabel As String = ""
                For i As Integer = 0 To aScatterData1.Rows.Count - 1
                    If i > 0 Then
                        ' Gaps are counted in days. With the 1st and then the 4th, DateDiff gives
                        ' 3, and the loop adds the 2nd and the 3rd as 0,0 points.
                        If DateDiff(DateInterval.Day, CDate(aScatterData1.Rows(i - 1).Item("XAis")), CDate(aScatterData1.Rows(i).Item("XAis"))) > 1 Then
                            For j As Integer = 1 To (DateDiff(DateInterval.Day, CDate(aScatterData1.Rows(i - 1).Item("XAis")), CDate(aScatterData1.Rows(i).Item("XAis"))) - 1)
                                pointLabel = ""
                                BP_ScatterAVGChart1.AddPoint(DateAdd(DateInterval.Day, j, CDate(aScatterData1.Rows(i - 1).Item("XAis"))).ToString("d"), pointLabel, 0, 0)
                            Next
                        End If
                    End If
                    pointLabel = Format(aScatterData1.Rows(i).Item("MR_Date"), "d") & " " & Format(aScatterData1.Rows(i).Item("MR_Time"), "t")
                    ' Real points and placeholders both use the short date format "d", so their X
                    ' labels look alike.
                    BP_ScatterAVGChart1.AddPoint(Format(aScatterData1.Rows(i).Item("XAis"), "d"), pointLabel, PublicFunction.Round4To5(PublicFunction.chFormValue_BP(CSng(aScatterData1.Rows(i).Item("MR_Value1")))), PublicFunction.Round4To5(PublicFunction.chFormValue_BP(CSng(aScatterData1.Rows(i).Item("MR_Value2")))))
                Next
                Dim aScatterAverage As DataTable = BPChartTable.getBPChartScatterAVGData1(GetData.ChartGroup.MDate, Lang, dateFrom, dateTo, timeFrom, timeTo, ifAllDate, ifAllTime)
                For i As Integer = 0 To aScatterAverage.Rows.Count - 1
                    If i > 0 Then
                        If DateDiff(DateInterval.Day, CDate(aScatterAverage.Rows(i - 1).Item("XAis")), CDate(aScatterAverage.Rows(i).Item("XAis"))) > 1 Then
                            For j As Integer = 1 To (DateDiff(DateInterval.Day, CDate(aScatterAverage.Rows(i - 1).Item("XAis")), CDate(aScatterAverage.Rows(i).Item("XAis"))) - 1)
                                BP_ScatterAVGChart1.AddAVGPoint(0, 0)
                            Next
                        End If
                    End If
                    BP_ScatterAVGChart1.AddAVGPoint(PublicFunction.chFormValue_BP(CSng(aScatterAverage.Rows(i).Item("MR_Avg"))), PublicFunction.chFormValue_BP(CSng(aScatterAverage.Rows(i).Item("MR_Avg2"))))
                Next
        End Select
        ' Both units keep a label step of 20 and differ only in MaxyDivInteger, which is 1 for
        ' unit 1 and 7.5 for unit 2.
        If My.Settings.SBPUnit = 1 Then
            BP_ScatterAVGChart1.YUnitLabel = 20
            BP_ScatterAVGChart1.MaxyDivInteger = 1
        ElseIf My.Settings.SBPUnit = 2 Then
            BP_ScatterAVGChart1.YUnitLabel = 20
            BP_ScatterAVGChart1.MaxyDivInteger = 7.5
        End If
        ' Each target is converted with chFormValue_BP, then cut toward zero by Fix. CUShort
        ' throws OverflowException if the result is negative or above 65535.
        BP_ScatterAVGChart1.Sys_UTarget = CUShort(Fix(PublicFunction.chFormValue_BP(PublicFunction.getUserTarget(UserID, PublicFunction.TargetType.UpperSysTarget))))
        BP_ScatterAVGChart1.Sys_LTarget = CUShort(Fix(PublicFunction.chFormValue_BP(PublicFunction.getUserTarget(UserID, PublicFunction.TargetType.LowerSysTarget))))
        BP_ScatterAVGChart1.Dia_UTarget = CUShort(Fix(PublicFunction.chFormValue_BP(PublicFunction.getUserTarget(UserID, PublicFunction.TargetType.UpperDiaTarget))))
        BP_ScatterAVGChart1.Dia_LTarget = CUShort(Fix(PublicFunction.chFormValue_BP(PublicFunction.getUserTarget(UserID, PublicFunction.TargetType.LowerDiaTarget))))

        ' Drawn only after all data, scale and targets are in place.
        BP_ScatterAVGChart1.DrawGraph()
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' The order matters. The combo boxes are filled first because ApplyChart reads their
    ''' SelectedValue. AdjustObj then sets the radio buttons, so that ApplyChart writes back the
    ''' stored unit rather than a default.
    ''' </summary>
    Private Sub BPChartScatter_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        BpDataCondition1.addComboBoxData()
        AdjustObj()
        BP_ScatterAVGChart1.initializeGraphSheet()
        ApplyChart()
        setToolTip()
    End Sub
    Private Sub setToolTip()
        Me.TT_BPChartScatter.SetToolTip(PB_OK, MainForm.rm.GetString("Button_Query"))
    End Sub
    Private Sub AdjustObj()
        ' A stored value other than 1 or 2 leaves both buttons unchecked, and ApplyChart then
        ' saves 2 through its Else branch.
        Select Case My.Settings.SBPUnit
            Case 1
                RadioButton_BP_Unit_1.Checked = True
            Case 2
                RadioButton_BP_Unit_2.Checked = True
        End Select
    End Sub


    ''' <summary>
    ''' Focus is moved to a label before the chart is rebuilt, so that the filter control being
    ''' edited loses focus before its value is read. Afterwards focus returns to the button.
    ''' </summary>
    Private Sub PB_OK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PB_OK.Click
        BpDataCondition1.Label4.Focus()
        ApplyChart()
        PB_OK.Focus()
    End Sub

    ''' <summary>
    ''' The hover image is shown on enter and again on mouse-up. Mouse-down shows the pressed image,
    ''' and leaving restores the normal one.
    ''' </summary>
    Private Sub PB_OK_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles PB_OK.MouseEnter
        PB_OK.Image = My.Resources.Button_OK_Move
    End Sub

    Private Sub PB_OK_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PB_OK.MouseDown
        PB_OK.Image = My.Resources.Button_OK_Enter
    End Sub

    Private Sub PB_OK_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PB_OK.MouseUp
        PB_OK.Image = My.Resources.Button_OK_Move
    End Sub

    Private Sub PB_OK_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles PB_OK.MouseLeave
        PB_OK.Image = My.Resources.Button_OK
    End Sub

    Private Sub BP_ScatterAVGChart1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BP_ScatterAVGChart1.Load

    End Sub

    Private Sub BpDataCondition1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BpDataCondition1.Load

    End Sub
End Class
