' Draws one user's temperature readings as a scatter chart with an average series, grouped by
' weekday, by integer slot or by date, as chosen in the condition control. On load and on each
' query click, ApplyChart reads the date range, hour range and the two "all" flags from the
' condition control. It then asks the GetData instance built in the constructor for the individual
' readings and the averages, and feeds both into the chart. Where consecutive X values skip slots,
' zero-valued points are inserted for the skipped slots. The Y scale and target lines follow the
' temperature unit setting.
Option Explicit On

Public Class ThermoChartScatter
    Private UserID As String
    Private ThermoChartTable As GetData
    ''' <summary>
    ''' Resolved once when the form is created, from the language setting through the "Language"
    ''' group in "en". It is then passed to every data query and group lookup in ApplyChart.
    ''' </summary>
    Private Lang As String = PublicFunction.getGroupContext("en", "Language", My.Settings.SLang)

    Public Sub New(ByVal user As String)

        ' 此為設計工具所需的呼叫。
        InitializeComponent()

        ' 在 InitializeComponent() 呼叫之後加入任何初始設定。
        Me.UserID = user
        ' Created once per form and reused by every ApplyChart call, whether from Load or from the
        ' query button.
        ThermoChartTable = New GetData(Me.UserID)
    End Sub

    ''' <summary>
    ''' Rebuilds the whole chart from the current conditions: reset and configure the chart, add
    ''' points for the selected grouping, set the targets, then draw. The wait cursor covers the
    ''' data queries and drawing.
    ''' </summary>
    Private Sub ApplyChart()
        '初始化
        Me.Cursor = System.Windows.Forms.Cursors.WaitCursor


        Dim ifAllDate As Boolean


        '參數設定
        If (Me.ThermoDataCondition1.RadioButton1.Checked AndAlso CInt(Me.ThermoDataCondition1.ComboBox1.SelectedValue) = 5) Then
            ifAllDate = True
        Else
            ifAllDate = False
        End If


        Dim ifAllTime As Boolean
        Dim qTimeFrom As Date = Me.ThermoDataCondition1.DTP_BGFrom.Value.Date
        Dim qTimeTo As Date = Me.ThermoDataCondition1.DTP_BGTo.Value.Date

        If (Me.ThermoDataCondition1.RadioButton3.Checked AndAlso CInt(Me.ThermoDataCondition1.ComboBox2.SelectedValue) = 0) Then
            ifAllTime = True
        Else
            ifAllTime = False
        End If

        Dim qHourFrom As Date = Me.ThermoDataCondition1.DateTimePicker1.Value
        Dim qHourTo As Date = Me.ThermoDataCondition1.DateTimePicker2.Value


        '----------各別回顧圖形----------
        Me.thermo_ScatterAVGChart1.clearData()
        Me.thermo_ScatterAVGChart1.Yscale_Min = 0

        Me.thermo_ScatterAVGChart1.Width = 635
        Me.thermo_ScatterAVGChart1.Height = 295

        ' Initial Y axis: step 10 up to 50 for Celsius, and step 20 up to 130 for any other unit.
        If My.Settings.SThermoUnit = PublicFunction.ThermoUnit.Celsius Then
            Me.thermo_ScatterAVGChart1.YUnitLabel = 10
            Me.thermo_ScatterAVGChart1.YAixsMax = 50
        Else
            Me.thermo_ScatterAVGChart1.YUnitLabel = 20
            Me.thermo_ScatterAVGChart1.YAixsMax = 130
        End If

        '圖表屬性設定
        Me.thermo_ScatterAVGChart1.YLabel = MainForm.rm.GetString("Thermo") & " (" & PublicFunction.getGroupContext("en", "ThermoUnit", My.Settings.SThermoUnit) & ")"
        Me.thermo_ScatterAVGChart1.PicColor = Color.LightBlue
        Me.thermo_ScatterAVGChart1.TargetColor = Color.LightGray
        ' Called after colours and labels are set; Load also calls it once before the first
        ' ApplyChart.
        Me.thermo_ScatterAVGChart1.initializeGraphSheet()

        '1--------畫出每週散佈圖-------------
        Select Case CInt(Me.ThermoDataCondition1.BpChartGroupComboBox1.ComboBox1.SelectedValue)
            '    '---按星期份類---
            Case GetData.ChartGroup.MWeek
                Me.thermo_ScatterAVGChart1.XLabel = PublicFunction.getGroupContext(Lang, "BPChartGroup", GetData.ChartGroup.MWeek)
                Dim dt As DataTable
                dt = Me.ThermoChartTable.getThermoChartScatterData1(GetData.ChartGroup.MWeek, Lang, qTimeFrom, qTimeTo, qHourFrom, qHourTo, ifAllDate, ifAllTime)
                Dim xLabel As String = ""
                ' Weekday names are turned into numeric codes with getGroupCde so gaps can be
                ' measured. For example, previous code 2 and current code 5 differ by 3, so m runs
                ' 1..2 and adds codes 3 and 4 with value 0 and an empty hover label. A difference
                ' of 1 or less, including a repeated or lower code, adds nothing.
                For i As Integer = 0 To dt.Rows.Count - 1
                    '空白資料補0
                    If i > 0 Then
                        If (PublicFunction.getGroupCde(Lang, "WeekDayName", dt.Rows(i).Item("XAis").ToString) - _
                        PublicFunction.getGroupCde(Lang, "WeekDayName", dt.Rows(i - 1).Item("XAis").ToString) > 1) Then
                            For m As Integer = 1 To PublicFunction.getGroupCde(Lang, "WeekDayName", dt.Rows(i).Item("XAis").ToString) - _
                                PublicFunction.getGroupCde(Lang, "WeekDayName", dt.Rows(i - 1).Item("XAis").ToString) - 1
                                xLabel = ""
                                ' The name for a filled slot is looked up back from its code, so
                                ' it matches the names the data rows use.
                                Dim weekdayName As String = PublicFunction.getGroupContext(Lang, "WeekDayName", PublicFunction.getGroupCde(Lang, "WeekDayName", dt.Rows(i - 1).Item("XAis").ToString) + m)
                                Me.thermo_ScatterAVGChart1.AddPoint(weekdayName, xLabel, 0)
                            Next
                        End If
                    End If
                    ' The hover label is the reading's short date ("d") and short time ("t").
                    ' Filled points get an empty label instead.
                    xLabel = Format(dt.Rows(i).Item("MR_Date"), "d") & " " & Format(dt.Rows(i).Item("MR_Time"), "t")
                    Me.thermo_ScatterAVGChart1.AddPoint(dt.Rows(i).Item("XAis").ToString, xLabel, PublicFunction.chFormValue_Thermo(CSng(dt.Rows(i).Item("MR_Value1"))))
                Next

                Dim avgDT As DataTable
                ' The averages come from a separate query and get the same gap rule, but only
                ' values are added: AddAVGPoint(0) for each skipped code, then the row's MR_Avg.
                avgDT = Me.ThermoChartTable.getThermoChartScatterAVGData1(GetData.ChartGroup.MWeek, Lang, qTimeFrom, qTimeTo, qHourFrom, qHourTo, ifAllDate, ifAllTime)
                For i As Integer = 0 To avgDT.Rows.Count - 1
                    '空白資料補0
                    If i > 0 Then
                        If (PublicFunction.getGroupCde(Lang, "WeekDayName", avgDT.Rows(i).Item("XAis").ToString) - _
                        PublicFunction.getGroupCde(Lang, "WeekDayName", avgDT.Rows(i - 1).Item("XAis").ToString) > 1) Then
                            For m As Integer = 1 To PublicFunction.getGroupCde(Lang, "WeekDayName", avgDT.Rows(i).Item("XAis").ToString) - _
                                PublicFunction.getGroupCde(Lang, "WeekDayName", avgDT.Rows(i - 1).Item("XAis").ToString) - 1
                                Me.thermo_ScatterAVGChart1.AddAVGPoint(0)
                            Next
                        End If
                    End If
                    Me.thermo_ScatterAVGChart1.AddAVGPoint(PublicFunction.chFormValue_Thermo(CSng(avgDT.Rows(i).Item("MR_Avg"))))
                Next
                '2--------畫出每日散佈圖-------------
            Case GetData.ChartGroup.MTime
                Me.thermo_ScatterAVGChart1.XLabel = PublicFunction.getGroupContext(Lang, "BPChartGroup", GetData.ChartGroup.MTime)
                Dim dt As DataTable
                dt = Me.ThermoChartTable.getThermoChartScatterData1(GetData.ChartGroup.MTime, Lang, qTimeFrom, qTimeTo, qHourFrom, qHourTo, ifAllDate, ifAllTime)
                Dim xLabel As String = ""
                For i As Integer = 0 To dt.Rows.Count - 1
                    '空白資料補0
                    If i > 0 Then
                        ' Here XAis is read as an integer. For example, previous 7 and current 10
                        ' insert points labelled "8" and "9" with value 0.
                        If (CInt(dt.Rows(i).Item("XAis")) - CInt(dt.Rows(i - 1).Item("XAis")) > 1) Then
                            For m As Integer = 1 To CInt(dt.Rows(i).Item("XAis")) - CInt(dt.Rows(i - 1).Item("XAis")) - 1
                                xLabel = ""
                                Me.thermo_ScatterAVGChart1.AddPoint(CStr(CInt(dt.Rows(i - 1).Item("XAis")) + m), xLabel, 0)
                            Next
                        End If
                    End If
                    xLabel = Format(dt.Rows(i).Item("MR_Date"), "d") & " " & Format(dt.Rows(i).Item("MR_Time"), "t")
                    Me.thermo_ScatterAVGChart1.AddPoint(dt.Rows(i).Item("XAis").ToString, xLabel, PublicFunction.chFormValue_Thermo(CSng(dt.Rows(i).Item("MR_Value1"))))
                Next

                Dim avgDT As DataTable
                avgDT = Me.ThermoChartTable.getThermoChartScatterAVGData1(GetData.ChartGroup.MTime, Lang, qTimeFrom, qTimeTo, qHourFrom, qHourTo, ifAllDate, ifAllTime)
                ' Same integer gap rule as the readings above, applied to the average rows.
                For i As Integer = 0 To avgDT.Rows.Count - 1
                    '空白資料補0
                    If i > 0 Then
                        If (CInt(avgDT.Rows(i).Item("XAis")) - CInt(avgDT.Rows(i - 1).Item("XAis")) > 1) Then
                            For m As Integer = 1 To CInt(avgDT.Rows(i).Item("XAis")) - CInt(avgDT.Rows(i - 1).Item("XAis")) - 1
                                Me.thermo_ScatterAVGChart1.AddAVGPoint(0)
                            Next
                        End If
                    End If
                    Me.thermo_ScatterAVGChart1.AddAVGPoint(PublicFunction.chFormValue_Thermo(CSng(avgDT.Rows(i).Item("MR_Avg"))))
                Next

                '3--------畫出每日散佈圖-------------
            Case GetData.ChartGroup.MDate
                Me.thermo_ScatterAVGChart1.XLabel = PublicFunction.getGroupContext(Lang, "BPChartGroup", GetData.ChartGroup.MDate)
                Dim dt As DataTable
                dt = Me.ThermoChartTable.getThermoChartScatterData1(GetData.ChartGroup.MDate, Lang, qTimeFrom, qTimeTo, qHourFrom, qHourTo, ifAllDate, ifAllTime)
                Dim xLabel As String = ""
                For i As Integer = 0 To dt.Rows.Count - 1
                    '空白資料補0
                    If i > 0 Then
                        ' Gaps are measured in whole days with DateDiff. Rows 3 days apart give m
                        ' = 1 and 2, adding the two days in between, formatted "d", with value 0.
                        If (DateDiff(DateInterval.Day, CDate(dt.Rows(i - 1).Item("XAis")), CDate(dt.Rows(i).Item("XAis"))) > 1) Then
                            For m As Integer = 1 To DateDiff(DateInterval.Day, CDate(dt.Rows(i - 1).Item("XAis")), CDate(dt.Rows(i).Item("XAis"))) - 1
                                xLabel = ""
                                Me.thermo_ScatterAVGChart1.AddPoint(Format(DateAdd(DateInterval.Day, m, CDate(dt.Rows(i - 1).Item("XAis"))), "d"), xLabel, 0)
                            Next
                        End If
                    End If
                    xLabel = Format(dt.Rows(i).Item("MR_Date"), "d") & " " & Format(dt.Rows(i).Item("MR_Time"), "t")
                    Me.thermo_ScatterAVGChart1.AddPoint(Format(dt.Rows(i).Item("XAis"), "d"), xLabel, PublicFunction.chFormValue_Thermo(CSng(dt.Rows(i).Item("MR_Value1"))))
                Next

                Dim avgDT As DataTable
                avgDT = Me.ThermoChartTable.getThermoChartScatterAVGData1(GetData.ChartGroup.MDate, Lang, qTimeFrom, qTimeTo, qHourFrom, qHourTo, ifAllDate, ifAllTime)
                ' Average rows use the same day-gap rule, adding AddAVGPoint(0) for each missing
                ' day.
                For i As Integer = 0 To avgDT.Rows.Count - 1
                    '空白資料補0
                    If i > 0 Then
                        If (DateDiff(DateInterval.Day, CDate(avgDT.Rows(i - 1).Item("XAis")), CDate(avgDT.Rows(i).Item("XAis"))) > 1) Then
                            For m As Integer = 1 To DateDiff(DateInterval.Day, CDate(avgDT.Rows(i - 1).Item("XAis")), CDate(avgDT.Rows(i).Item("XAis"))) - 1
                                Me.thermo_ScatterAVGChart1.AddAVGPoint(0)
                            Next
                        End If
                    End If
                    Me.thermo_ScatterAVGChart1.AddAVGPoint(PublicFunction.chFormValue_Thermo(CSng(avgDT.Rows(i).Item("MR_Avg"))))
                Next

        End Select



        '圖表設定
        If My.Settings.SThermoUnit = PublicFunction.ThermoUnit.Celsius Then
            Me.thermo_ScatterAVGChart1.MaxyDivInteger = 1
            Me.thermo_ScatterAVGChart1.YUnitLabel = 10
        ElseIf My.Settings.SThermoUnit = PublicFunction.ThermoUnit.Fahrenheit Then
            Me.thermo_ScatterAVGChart1.MaxyDivInteger = 1
            Me.thermo_ScatterAVGChart1.YUnitLabel = 20
        End If

        '標靶設定
        If My.Settings.SThermoUnit = PublicFunction.ThermoUnit.Celsius Then
            Me.thermo_ScatterAVGChart1.UTarget = CUShort(Fix(PublicFunction.getUserTargetFloat(Me.UserID, PublicFunction.TargetType.UpperThermoTarget)))
            Me.thermo_ScatterAVGChart1.FTarget = CUShort(Fix(PublicFunction.getUserTargetFloat(Me.UserID, PublicFunction.TargetType.LowerThermoTarget)))
        Else
            Me.thermo_ScatterAVGChart1.UTarget = CUShort(Fix(PublicFunction.changeThermoCtoF(PublicFunction.getUserTargetFloat(Me.UserID, PublicFunction.TargetType.UpperThermoTarget))))
            Me.thermo_ScatterAVGChart1.FTarget = CUShort(Fix(PublicFunction.changeThermoCtoF(PublicFunction.getUserTargetFloat(Me.UserID, PublicFunction.TargetType.LowerThermoTarget))))
        End If

        ' Drawing happens last, once data, scale and targets are all set; then the normal cursor
        ' is restored.
        Me.thermo_ScatterAVGChart1.DrawGraph()

        Me.Cursor = System.Windows.Forms.Cursors.Default
    End Sub

    ''' <summary>
    ''' addComboBoxData runs first because ApplyChart reads the condition control's SelectedValue
    ''' properties. The tooltip is set after the first chart is drawn.
    ''' </summary>
    Private Sub ThermoChartScatter_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.ThermoDataCondition1.addComboBoxData()
        Me.thermo_ScatterAVGChart1.initializeGraphSheet()

        Call ApplyChart()
        Call setToolTip()

    End Sub

    ''' <summary>
    ''' The tooltip text comes from the main form's resource manager under "Button_Query".
    ''' </summary>
    Private Sub setToolTip()
        Me.TT_BGChartScatter.SetToolTip(Me.PB_OK, MainForm.rm.GetString("Button_Query"))

    End Sub

    ''' <summary>
    ''' Focus is moved to a label inside the condition control before the chart is rebuilt, then
    ''' returned to the button.
    ''' </summary>
    Private Sub PB_OK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PB_OK.Click
        Me.ThermoDataCondition1.Label4.Focus()
        Call ApplyChart()
        Me.PB_OK.Focus()
    End Sub

    ''' <summary>
    ''' The button picture tracks the mouse: Move on enter and release, Enter while pressed, and the
    ''' plain image on leave.
    ''' </summary>
    Private Sub PB_OK_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles PB_OK.MouseEnter
        Me.PB_OK.Image = My.Resources.Button_OK_Move
    End Sub

    Private Sub PB_OK_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PB_OK.MouseDown
        Me.PB_OK.Image = My.Resources.Button_OK_Enter
    End Sub

    Private Sub PB_OK_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PB_OK.MouseUp
        Me.PB_OK.Image = My.Resources.Button_OK_Move
    End Sub

    Private Sub PB_OK_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles PB_OK.MouseLeave
        Me.PB_OK.Image = My.Resources.Button_OK
    End Sub

    Private Sub GroupBox2_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub BG_ScatterAVGChart1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub ThermoDataCondition1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub
End Class
