' Builds a printable blood pressure report for one user, with a chart image, a table of readings,
' target values and summary statistics, and shows it in a modal viewer. On load, the form fills
' its condition controls and a localized list of report names. Clicking the OK picture box runs
' getChart to render a scatter-and-average chart to bytes. It then fills a two-table DataSet, sets
' the report parameters, and opens ReportViewForm. getChart and PB_OK_Click each read the same
' date and time filter from BpDataCondition1 on their own, so the two copies of that logic must be
' changed together. The user ID given to the constructor scopes every data and target lookup.
Imports ChartBox
Imports Teldalor.Report
Public Class BPPrintReport
    ''' <summary>
    ''' Set once in the constructor. It is passed to each GetData instance and to every getUserData,
    ''' getUserTarget and getUserTargetFloat call, so all report content belongs to this one user.
    ''' </summary>
    Private UserID As String
    ''' <summary>
    ''' Resolved once, when the form object is created, from the English "Language" group using the
    ''' saved language code. Later changes to My.Settings.SLang do not reach an open form. The value
    ''' drives the localized report names, axis group labels, week day names and weight unit.
    ''' </summary>
    Private Lang As String = getGroupContext("en", "Language", My.Settings.SLang)
    ''' <summary>
    ''' The caller must pass the user whose data is reported. The value is stored as given, with no
    ''' check for an empty ID.
    ''' </summary>
    Sub New(ByVal user As String)

        ' 此為設計工具所需的呼叫。
        InitializeComponent()

        ' 在 InitializeComponent() 呼叫之後加入任何初始設定。
        UserID = user
    End Sub

    ''' <summary>
    ''' Fills the filter and chart-group combo boxes first, then binds the report-name list. The
    ''' selected item's text later becomes both the chart title and the ReportTitle parameter.
    ''' </summary>
    Private Sub BPPrintReport_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        BpDataCondition1.addComboBoxData()
        BpChartGroupComboBox1.addBPChartGroupData()
        Dim gt As New GetData
        ' The report-name rows come from the language item table in the current Lang. Each row
        ' shows LI_Context and carries LI_Cde as its value.
        ComboBox1.DataSource = gt.getLanguageItem("BPReportName", Lang) '報表名稱

        Me.ComboBox1.DisplayMember = "LI_Context"
        Me.ComboBox1.ValueMember = "LI_Cde"

        setToolTip() '給程式tooltip
        ' Captions come from the shared resource manager on MainForm, so they follow whatever
        ' culture that manager resolves.
        Me.Label1.Text = MainForm.rm.GetString("Report_Name")
        Me.Label2.Text = MainForm.rm.GetString("Condition_CharGroup")
    End Sub


    ''' <summary>
    ''' Only the OK picture box gets a tooltip, which reuses the localized "Button_Query" text.
    ''' </summary>
    Private Sub setToolTip()
        TT_BPPrintReport.SetToolTip(PB_OK, MainForm.rm.GetString("Button_Query"))
    End Sub

    ''' <summary>
    ''' Renders the chart into a byte array. It configures a BP_ScatterAVGChart, adds one scatter
    ''' point per reading and one average point per category, filling gaps between categories, then
    ''' sets the axis and target bands and saves the drawing. Any exception is shown in a message
    ''' box and the function returns Nothing. PB_OK_Click still stores that Nothing in the image row
    ''' and goes on to build the report.
    ''' </summary>
    Private Function getChart() As Byte()
        Try
            Dim ifAllDate As Boolean
            ' The date range is ignored only when RadioButton1 is checked and ComboBox1 holds 5.
            ' For example, RadioButton1 checked with value 3 gives False, so the two date pickers
            ' still filter the data.
            If BpDataCondition1.RadioButton1.Checked = True AndAlso Convert.ToInt32(BpDataCondition1.ComboBox1.SelectedValue) = 5 Then
                ifAllDate = True
            Else
                ifAllDate = False
            End If
            ' The date pickers are cut to their date part. The time pickers keep their full
            ' DateTime value.
            Dim setDateFrom_Dt As Date = BpDataCondition1.DTP_BGFrom.Value.Date
            Dim setDateTo_Dt As Date = BpDataCondition1.DTP_BGTo.Value.Date
            Dim ifAllTime As Boolean
            ' The time window is ignored only when RadioButton3 is checked and ComboBox2 holds 0.
            ' Any other combination passes the two time pickers on as limits.
            If BpDataCondition1.RadioButton3.Checked = True AndAlso Convert.ToInt32(BpDataCondition1.ComboBox2.SelectedValue) = 0 Then
                ifAllTime = True
            Else
                ifAllTime = False
            End If
            Dim setTimeFrom_Dt As DateTime = BpDataCondition1.DateTimePicker1.Value
            Dim setTimeTo_Dt As DateTime = BpDataCondition1.DateTimePicker2.Value
            ' The size is fixed at 690 by 480 before any drawing, so the image placed in the
            ' report always has these pixel dimensions.
            Dim chart As New BP_ScatterAVGChart
            chart.Width = 690
            chart.Height = 480
            ' The unit text is looked up in the English group rather than in Lang, so the axis
            ' unit reads the same in every interface language.
            chart.YLabel = MainForm.rm.GetString("BP") & " (" & getGroupContext("en", "BPUnit", My.Settings.SBPUnit) & ")"
            chart.PicColor = Color.LightBlue
            chart.Dia_TargetColor = Color.LightGray
            chart.Sys_TargetColor = Color.PeachPuff
            chart.Over_TargetColor = Color.PaleGoldenrod
            chart.SysLegend = MainForm.rm.GetString("DataGridView_Sys")
            chart.DiaLegend = MainForm.rm.GetString("DataGridView_Dia")
            chart.SysAVGLegend = MainForm.rm.GetString("RAVG") & "(" & MainForm.rm.GetString("DataGridView_Sys") & ")"
            chart.DiaAVGLegend = MainForm.rm.GetString("RAVG") & "(" & MainForm.rm.GetString("DataGridView_Dia") & ")"
            chart.initializeGraphSheet()
            chart.ShowLegend = True
            chart.ShowTitle = True
            chart.TitleHeight = 28
            chart.TitleBackColor = Color.Black
            chart.TitleFontColor = Color.White
            chart.TitleFontSize = 14
            ' The chart title and the ReportTitle parameter both use the selected report
            ' name text.
            chart.Title = ComboBox1.Text
            chart.PicColor = Color.White
            chart.ChartColor = Color.MintCream
            Dim gd As New GetData(UserID)
            ' Each branch fetches scatter rows and average rows for one grouping and adds both in
            ' step. A selected value that matches none of MWeek, MTime or MDate adds no points,
            ' and the chart is drawn with only its axes and target bands.
            Select Case System.Convert.ToInt32(BpChartGroupComboBox1.ComboBox1.SelectedValue)
                Case GetData.ChartGroup.MWeek
                    'x軸用星期幾來當標籤
                    chart.XLabel = getGroupContext(Lang, "BPChartGroup", GetData.ChartGroup.MWeek)
                    ' The gap filling below assumes the rows arrive ordered by week day. Example:
                    ' the previous row is day code 2 and this row is code 5. The difference is 3,
                    ' so j runs 1 to 2 and empty categories for codes 3 and 4 are inserted. Rows
                    ' on the same day (difference 0) add no filler and share one category.
                    Dim dt As DataTable = gd.getBPChartScatterData1(GetData.ChartGroup.MWeek, Lang, setDateFrom_Dt, setDateTo_Dt, setTimeFrom_Dt, setTimeTo_Dt, ifAllDate, ifAllTime)
                    For i = 0 To dt.Rows.Count - 1
                        If i > 0 Then
                            ' Week day names are turned back into numeric codes through the
                            ' WeekDayName group in Lang. The names in XAis must therefore match
                            ' that group's text exactly, or the code lookup fails.
                            If getGroupCde(Lang, "WeekDayName", dt.Rows(i).Item("XAis").ToString) - getGroupCde(Lang, "WeekDayName", dt.Rows(i - 1).Item("XAis").ToString) > 1 Then
                                For j = 1 To getGroupCde(Lang, "WeekDayName", dt.Rows(i).Item("XAis").ToString) - getGroupCde(Lang, "WeekDayName", dt.Rows(i - 1).Item("XAis").ToString) - 1
                                    Dim fillerLabel As String = ""
                                    Dim fillerXValue As String = getGroupContext(Lang, "WeekDayName", getGroupCde(Lang, "WeekDayName", dt.Rows(i - 1).Item("XAis").ToString) + j)
                                    ' Filler points carry an empty label and zero for both values,
                                    ' so the category shows on the axis without a visible reading.
                                    chart.AddPoint(fillerXValue, fillerLabel, 0, 0)
                                Next
                            End If
                        End If
                        ' The hover label joins the reading's short date ("d") and short time
                        ' ("t"), both formatted with the current culture.
                        Dim pointLabel As String = Format(dt.Rows(i).Item("MR_Date"), "d") _
                                    & " " & Format(dt.Rows(i).Item("MR_Time"), "t")
                        ' Scatter values are converted and rounded with Round4To5. The average
                        ' points are only converted, not rounded.
                        chart.AddPoint(dt.Rows(i).Item("XAis").ToString, pointLabel, Round4To5(chFormValue_BP(Convert.ToSingle(dt.Rows(i).Item("MR_Value1")))), Round4To5(chFormValue_BP(Convert.ToSingle(dt.Rows(i).Item("MR_Value2")))))

                    Next

                    ' AddAVGPoint takes no x value, so each average lands on a category purely by
                    ' call order. The zero fillers here must match, one for one, the empty
                    ' categories inserted in the scatter pass.
                    Dim dt2 As DataTable = gd.getBPChartScatterAVGData1(GetData.ChartGroup.MWeek, Lang, setDateFrom_Dt, setDateTo_Dt, setTimeFrom_Dt, setTimeTo_Dt, ifAllDate, ifAllTime)
                    For i = 0 To dt2.Rows.Count - 1
                        If i > 0 Then
                            If getGroupCde(Lang, "WeekDayName", dt2.Rows(i).Item("XAis").ToString) - getGroupCde(Lang, "WeekDayName", dt2.Rows(i - 1).Item("XAis").ToString) > 1 Then
                                For j = 1 To getGroupCde(Lang, "WeekDayName", dt2.Rows(i).Item("XAis").ToString) - getGroupCde(Lang, "WeekDayName", dt2.Rows(i - 1).Item("XAis").ToString) - 1
                                    chart.AddAVGPoint(0, 0)
                                Next
                            End If
                        End If
                        chart.AddAVGPoint(chFormValue_BP(Convert.ToSingle(dt2.Rows(i).Item("MR_Avg"))), chFormValue_BP(Convert.ToSingle(dt2.Rows(i).Item("MR_Avg2"))))
                    Next
                Case GetData.ChartGroup.MTime
                    chart.XLabel = getGroupContext(Lang, "BPChartGroup", GetData.ChartGroup.MTime)
                    Dim dt As DataTable = gd.getBPChartScatterData1(GetData.ChartGroup.MTime, Lang, setDateFrom_Dt, setDateTo_Dt, setTimeFrom_Dt, setTimeTo_Dt, ifAllDate, ifAllTime)
                    ' Here XAis is an integer category. Example: the previous row is 8 and this
                    ' row is 11. The difference is 3, so fillers "9" and "10" are added before 11.
                    Dim xi = 0
                    While xi <= dt.Rows.Count - 1
                        If xi > 0 Then
                            If Convert.ToInt32(dt.Rows(xi).Item("XAis")) - Convert.ToInt32(dt.Rows(xi - 1).Item("XAis")) > 1 Then
                                For j = 1 To Convert.ToInt32(dt.Rows(xi).Item("XAis")) - Convert.ToInt32(dt.Rows(xi - 1).Item("XAis")) - 1
                                    Dim fillerLabel As String = ""
                                    ' The filler label is the previous integer plus j, turned back
                                    ' into text so it matches the text form of the real XAis
                                    ' values.
                                    chart.AddPoint(Convert.ToString(Convert.ToInt32(dt.Rows(xi - 1).Item("XAis")) + j), fillerLabel, 0, 0)
                                Next
                            End If
                        End If
                        Dim pointLabel As String = Format(dt.Rows(xi).Item("MR_Date"), "d") _
                        & " " & Format(dt.Rows(xi).Item("MR_Time"), "t")
                        chart.AddPoint(dt.Rows(xi).Item("XAis").ToString, pointLabel, Round4To5(chFormValue_BP(Convert.ToSingle(dt.Rows(xi).Item("MR_Value1")))), Round4To5(chFormValue_BP(Convert.ToSingle(dt.Rows(xi).Item("MR_Value2")))))

                        xi += 1
                    End While

                    Dim dt2 As DataTable = gd.getBPChartScatterAVGData1(GetData.ChartGroup.MTime, Lang, setDateFrom_Dt, setDateTo_Dt, setTimeFrom_Dt, setTimeTo_Dt, ifAllDate, ifAllTime)
                    ' The same index variable is reset and reused for the average pass.
                    xi = 0
                    While xi <= dt2.Rows.Count - 1
                        If xi > 0 Then
                            ' This mirrors the integer gap filling above, so each average stays
                            ' aligned with its scatter category.
                            If Convert.ToInt32(dt2.Rows(xi).Item("XAis")) - Convert.ToInt32(dt2.Rows(xi - 1).Item("XAis")) > 1 Then
                                For j = 1 To Convert.ToInt32(dt2.Rows(xi).Item("XAis")) - Convert.ToInt32(dt2.Rows(xi - 1).Item("XAis")) - 1
                                    chart.AddAVGPoint(0, 0)
                                Next
                            End If
                        End If
                        chart.AddAVGPoint(chFormValue_BP(Convert.ToSingle(dt2.Rows(xi).Item("MR_Avg"))), chFormValue_BP(Convert.ToSingle(dt2.Rows(xi).Item("MR_Avg2"))))
                        xi += 1
                    End While

                Case GetData.ChartGroup.MDate
                    chart.XLabel = getGroupContext(Lang, "BPChartGroup", GetData.ChartGroup.MDate)
                    Dim dt As DataTable = gd.getBPChartScatterData1(GetData.ChartGroup.MDate, Lang, setDateFrom_Dt, setDateTo_Dt, setTimeFrom_Dt, setTimeTo_Dt, ifAllDate, ifAllTime)
                    For i = 0 To dt.Rows.Count - 1
                        If i > 0 Then
                            ' Gaps are counted in days between consecutive XAis dates. Example:
                            ' from 1 March to 4 March the difference is 3, so filler categories
                            ' for 2 March and 3 March are added.
                            If DateDiff(DateInterval.Day, Convert.ToDateTime(dt.Rows(i - 1).Item("XAis")), Convert.ToDateTime(dt.Rows(i).Item("XAis"))) > 1 Then
                                For j = 1 To DateDiff(DateInterval.Day, Convert.ToDateTime(dt.Rows(i - 1).Item("XAis")), Convert.ToDateTime(dt.Rows(i).Item("XAis"))) - 1
                                    Dim fillerLabel As String = ""
                                    ' The placeholder label takes the short date form of the real points.
                                    Dim fillerXValue As String = DateAdd(DateInterval.Day, j, Convert.ToDateTime(dt.Rows(i - 1).Item("XAis"))).ToString("d")
                                    chart.AddPoint(fillerXValue, fillerLabel, 0, 0)
                                Next
                            End If
                        End If
                        Dim pointLabel As String = Format(dt.Rows(i).Item("MR_Date"), "d") _
                        & " " & Format(dt.Rows(i).Item("MR_Time"), "t")
                        ' XAis is formatted with "d", the same short date pattern used for the
                        ' fillers, so real and empty categories read alike on the axis.
                        chart.AddPoint(Format(dt.Rows(i).Item("XAis"), "d"), pointLabel, Round4To5(chFormValue_BP(Convert.ToSingle(dt.Rows(i).Item("MR_Value1")))), Round4To5(chFormValue_BP(Convert.ToSingle(dt.Rows(i).Item("MR_Value2")))))
                    Next
                    Dim dt2 As DataTable = gd.getBPChartScatterAVGData1(GetData.ChartGroup.MDate, Lang, setDateFrom_Dt, setDateTo_Dt, setTimeFrom_Dt, setTimeTo_Dt, ifAllDate, ifAllTime)
                    For i = 0 To dt2.Rows.Count - 1
                        If i > 0 Then
                            ' This mirrors the day-gap filling above, so each average stays
                            ' aligned with its scatter category.
                            If DateDiff(DateInterval.Day, Convert.ToDateTime(dt2.Rows(i - 1).Item("XAis")), Convert.ToDateTime(dt2.Rows(i).Item("XAis"))) > 1 Then
                                For j = 1 To DateDiff(DateInterval.Day, Convert.ToDateTime(dt2.Rows(i - 1).Item("XAis")), Convert.ToDateTime(dt2.Rows(i).Item("XAis"))) - 1
                                    chart.AddAVGPoint(0, 0)
                                Next
                            End If
                        End If
                        chart.AddAVGPoint(chFormValue_BP(Convert.ToSingle(dt2.Rows(i).Item("MR_Avg"))), chFormValue_BP(Convert.ToSingle(dt2.Rows(i).Item("MR_Avg2"))))
                    Next
            End Select
            ' Only unit codes 1 and 2 set the Y axis scaling. The two differ only in
            ' MaxyDivInteger. Any other code leaves the chart's own defaults.
            If My.Settings.SBPUnit = 1 Then '單位為mmHg
                chart.YUnitLabel = 20
                chart.MaxyDivInteger = 1
            ElseIf My.Settings.SBPUnit = 2 Then  '單位為kPa
                chart.YUnitLabel = 20
                chart.MaxyDivInteger = 7.5
            End If
            ' Each target is fetched as stored and passed through chFormValue_BP. This runs before
            ' DrawGraph so the bands are drawn at the right heights.
            chart.Sys_UTarget = chFormValue_BP(getUserTarget(UserID, TargetType.UpperSysTarget))
            chart.Sys_LTarget = chFormValue_BP(getUserTarget(UserID, TargetType.LowerSysTarget))
            chart.Dia_UTarget = chFormValue_BP(getUserTarget(UserID, TargetType.UpperDiaTarget))
            chart.Dia_LTarget = chFormValue_BP(getUserTarget(UserID, TargetType.LowerDiaTarget))
            chart.DrawGraph()
            ' The rendered image is taken as bytes and the chart reference dropped. Only the byte
            ' array leaves this function.
            Dim img As Byte() = chart.saveGraph
            chart = Nothing

            Return img
        Catch ex As Exception
            MessageBox.Show(ex.Message)
            Return Nothing
        End Try


    End Function

    ''' <summary>
    ''' Builds the whole report. The steps are: chart image into table 0, readings into table 1,
    ''' user profile and target parameters, count/average/max/min/SD statistics for several ranges,
    ''' and localized captions. It then shows the report modally and disposes both the viewer and
    ''' the report afterwards.
    ''' </summary>
    Private Sub PB_OK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PB_OK.Click
        BpDataCondition1.Label4.Focus()
        ' The wait cursor stays through every query below and is reset just before the viewer
        ' opens.
        Me.Cursor = Cursors.WaitCursor
        ' The report reads table 0 ("Images") as a single row holding the chart bytes. Table 1
        ' ("DataResult") holds the readings.
        Dim ds As New DataSet
        ds.Tables.Add("Images")
        ds.Tables(0).Columns.Add("img", Type.GetType("System.Byte[]"))
        Dim dr As DataRow = ds.Tables(0).NewRow
        dr(0) = getChart()
        ds.Tables(0).Rows.Add(dr)

        ds.Tables.Add("DataResult")
        ' These six columns are filled by position from getBPReportData. That query must return
        ' its columns in this same order and no more than six of them.
        ds.Tables(1).Columns.Add("MR_Date", Type.GetType("System.DateTime"))
        ds.Tables(1).Columns.Add("MR_Time", Type.GetType("System.DateTime"))
        ds.Tables(1).Columns.Add("MR_Value1", Type.GetType("System.String"))
        ds.Tables(1).Columns.Add("MR_Value2", Type.GetType("System.String"))
        ds.Tables(1).Columns.Add("MR_Value3", Type.GetType("System.Int32"))
        ds.Tables(1).Columns.Add("MR_Note", Type.GetType("System.String"))


        Dim gd As New GetData(UserID)
        Dim ifAllDate As Boolean
        If BpDataCondition1.RadioButton1.Checked = True AndAlso Convert.ToInt32(BpDataCondition1.ComboBox1.SelectedValue) = 5 Then
            ifAllDate = True
        Else
            ifAllDate = False
        End If
        Dim setDateFrom_Dt As Date = BpDataCondition1.DTP_BGFrom.Value.Date
        Dim setDateTo_Dt As Date = BpDataCondition1.DTP_BGTo.Value.Date
        Dim ifAllTime As Boolean
        If BpDataCondition1.RadioButton3.Checked = True AndAlso Convert.ToInt32(BpDataCondition1.ComboBox2.SelectedValue) = 0 Then
            ifAllTime = True
        Else
            ifAllTime = False
        End If
        Dim setTimeFrom_Dt As DateTime = BpDataCondition1.DateTimePicker1.Value
        Dim setTimeTo_Dt As DateTime = BpDataCondition1.DateTimePicker2.Value
        Dim dt As DataTable = gd.getBPReportData(setDateFrom_Dt, setDateTo_Dt, setTimeFrom_Dt, setTimeTo_Dt, ifAllDate, ifAllTime)
        For i = 0 To dt.Rows.Count - 1
            Dim dr_T1 As DataRow = ds.Tables(1).NewRow
            ' Values are copied by column index, not by name. A reordered query would silently put
            ' values under the wrong headings.
            For j = 0 To dt.Columns.Count - 1
                dr_T1(j) = dt.Rows(i).Item(j)
            Next
            ' MR_Value1 and MR_Value2 are passed through chFormValue_BP and stored back into
            ' String columns. MR_Value3 keeps its raw integer value.
            dr_T1(2) = chFormValue_BP(Convert.ToSingle(dr_T1(2)))
            dr_T1(3) = chFormValue_BP(Convert.ToSingle(dr_T1(3)))
            ds.Tables(1).Rows.Add(dr_T1)
        Next

        ' The data source is attached before any parameters are set. Every parameter name used
        ' below must exist in the BPReport definition, including the "Traget" spelling.
        Dim BPRpt As New BPReport
        BPRpt.SetDataSource(ds)
        BPRpt.SetParameterValue("ReportTitle", ComboBox1.Text)
        BPRpt.SetParameterValue("UserName", getUserData(UserID, UserDataType.Name))
        ' The stored birthday must convert to a DateTime, or the conversion throws and the report
        ' is never shown.
        BPRpt.SetParameterValue("Birthday", Convert.ToDateTime(getUserData(UserID, UserDataType.Birthdat)))
        BPRpt.SetParameterValue("Sex", getUserData(UserID, UserDataType.Sex))
        ' Unit 1 gives one rounded height plus the English unit name. Unit 2 joins two rounded
        ' parts with localized suffixes and no spaces, for example 5 then the feet text then 7
        ' then the inch text. Any other unit code leaves Height unset.
        If My.Settings.SHeightUnit = 1 Then
            BPRpt.SetParameterValue("Height", Round4To5(Convert.ToSingle(getUserData(UserID, UserDataType.Height))).ToString & " " & getGroupContext("en", "HeightUnit", My.Settings.SHeightUnit))
        ElseIf My.Settings.SHeightUnit = 2 Then
            BPRpt.SetParameterValue("Height", Round4To5(Convert.ToSingle(getUserData(UserID, UserDataType.Height1))).ToString & MainForm.rm.GetString("UserProfile_feet") & Round4To5(Convert.ToSingle(getUserData(UserID, UserDataType.Height2))).ToString & MainForm.rm.GetString("UserProfile_inch"))
        End If
        ' Weight is converted, then rounded, and its unit name comes from Lang. The height unit
        ' name above comes from the English group instead.
        BPRpt.SetParameterValue("Weight", Round4To5(chFormValue_Weight(Convert.ToSingle(getUserData(UserID, UserDataType.Weight)))).ToString & " " & getGroupContext(Lang, "WeightUnit", My.Settings.SWeightUnit))
        ' Unit 1 reads targets through getUserTarget. Every other unit reads them through
        ' getUserTargetFloat. Both pass through chFormValue_BP and are sent as text.
        If My.Settings.SBPUnit = 1 Then '單位為mmHg
            BPRpt.SetParameterValue("Sys_LTraget", chFormValue_BP(getUserTarget(UserID, TargetType.LowerSysTarget)).ToString)
            BPRpt.SetParameterValue("Sys_UTraget", chFormValue_BP(getUserTarget(UserID, TargetType.UpperSysTarget)).ToString)
            BPRpt.SetParameterValue("Dia_LTraget", chFormValue_BP(getUserTarget(UserID, TargetType.LowerDiaTarget)).ToString)
            BPRpt.SetParameterValue("Dia_UTraget", chFormValue_BP(getUserTarget(UserID, TargetType.UpperDiaTarget)).ToString)
        Else
            BPRpt.SetParameterValue("Sys_LTraget", chFormValue_BP(getUserTargetFloat(UserID, TargetType.LowerSysTarget)).ToString)
            BPRpt.SetParameterValue("Sys_UTraget", chFormValue_BP(getUserTargetFloat(UserID, TargetType.UpperSysTarget)).ToString)
            BPRpt.SetParameterValue("Dia_LTraget", chFormValue_BP(getUserTargetFloat(UserID, TargetType.LowerDiaTarget)).ToString)
            BPRpt.SetParameterValue("Dia_UTraget", chFormValue_BP(getUserTargetFloat(UserID, TargetType.UpperDiaTarget)).ToString)
        End If
        BPRpt.SetParameterValue("BP_Unit", getGroupContext("en", "BPUnit", My.Settings.SBPUnit))
        ' The raw unit code is passed on so the report itself can switch its layout or format by
        ' unit.
        BPRpt.SetParameterValue("BP_UnitType", My.Settings.SBPUnit)
        Dim dt_S As DataTable
        Dim Sys_U As Integer
        Dim Sys_L As Integer
        ' These bounds always come from getUserTarget, whatever the unit setting, and are passed
        ' as integer limits to the statistics query.
        Sys_U = getUserTarget(UserID, TargetType.UpperSysTarget)
        Sys_L = getUserTarget(UserID, TargetType.LowerSysTarget)
        ' Each group of four queries varies only the two bound arguments: (0,0), (upper,0),
        ' (upper,lower), then (0,lower). The results fill the parameters with suffixes 1 to 4 in
        ' that order. The last argument selects the series: 1 for S_, 2 for D_, 3 for H_.
        dt_S = gd.getBPReportSTData(setDateFrom_Dt, setDateTo_Dt, setTimeFrom_Dt, setTimeTo_Dt, ifAllDate, ifAllTime, 0, 0, 1)
        ' Only the first result row is read, so the query must always return one row. DBNull
        ' becomes 0, for example when no reading falls in the range. Max and min are converted and
        ' rounded, like the chart points. Average and SD are converted only. The count is passed
        ' unchanged.
        BPRpt.SetParameterValue("S_N1", If(IsDBNull(dt_S.Rows(0).Item("VCOU")), 0, dt_S.Rows(0).Item("VCOU")))
        BPRpt.SetParameterValue("S_AVG1", If(IsDBNull(dt_S.Rows(0).Item("VAVG")), 0, chFormValue_BP(Convert.ToSingle(dt_S.Rows(0).Item("VAVG")))))
        BPRpt.SetParameterValue("S_Max1", If(IsDBNull(dt_S.Rows(0).Item("VMAX")), 0, Round4To5(chFormValue_BP(Convert.ToSingle(dt_S.Rows(0).Item("VMAX"))))))
        BPRpt.SetParameterValue("S_Min1", If(IsDBNull(dt_S.Rows(0).Item("VMIN")), 0, Round4To5(chFormValue_BP(Convert.ToSingle(dt_S.Rows(0).Item("VMIN"))))))
        BPRpt.SetParameterValue("S_SD1", If(IsDBNull(dt_S.Rows(0).Item("VSD")), 0, chFormValue_BP(Convert.ToSingle(dt_S.Rows(0).Item("VSD")))))
        dt_S = gd.getBPReportSTData(setDateFrom_Dt, setDateTo_Dt, setTimeFrom_Dt, setTimeTo_Dt, ifAllDate, ifAllTime, Sys_U, 0, 1)
        BPRpt.SetParameterValue("S_N2", If(IsDBNull(dt_S.Rows(0).Item("VCOU")), 0, dt_S.Rows(0).Item("VCOU")))
        BPRpt.SetParameterValue("S_AVG2", If(IsDBNull(dt_S.Rows(0).Item("VAVG")), 0, chFormValue_BP(Convert.ToSingle(dt_S.Rows(0).Item("VAVG")))))
        BPRpt.SetParameterValue("S_Max2", If(IsDBNull(dt_S.Rows(0).Item("VMAX")), 0, Round4To5(chFormValue_BP(Convert.ToSingle(dt_S.Rows(0).Item("VMAX"))))))
        BPRpt.SetParameterValue("S_Min2", If(IsDBNull(dt_S.Rows(0).Item("VMIN")), 0, Round4To5(chFormValue_BP(Convert.ToSingle(dt_S.Rows(0).Item("VMIN"))))))
        BPRpt.SetParameterValue("S_SD2", If(IsDBNull(dt_S.Rows(0).Item("VSD")), 0, chFormValue_BP(Convert.ToSingle(dt_S.Rows(0).Item("VSD")))))
        dt_S = gd.getBPReportSTData(setDateFrom_Dt, setDateTo_Dt, setTimeFrom_Dt, setTimeTo_Dt, ifAllDate, ifAllTime, Sys_U, Sys_L, 1)
        BPRpt.SetParameterValue("S_N3", If(IsDBNull(dt_S.Rows(0).Item("VCOU")), 0, dt_S.Rows(0).Item("VCOU")))
        BPRpt.SetParameterValue("S_AVG3", If(IsDBNull(dt_S.Rows(0).Item("VAVG")), 0, chFormValue_BP(Convert.ToSingle(dt_S.Rows(0).Item("VAVG")))))
        BPRpt.SetParameterValue("S_Max3", If(IsDBNull(dt_S.Rows(0).Item("VMAX")), 0, Round4To5(chFormValue_BP(Convert.ToSingle(dt_S.Rows(0).Item("VMAX"))))))
        BPRpt.SetParameterValue("S_Min3", If(IsDBNull(dt_S.Rows(0).Item("VMIN")), 0, Round4To5(chFormValue_BP(Convert.ToSingle(dt_S.Rows(0).Item("VMIN"))))))
        BPRpt.SetParameterValue("S_SD3", If(IsDBNull(dt_S.Rows(0).Item("VSD")), 0, chFormValue_BP(Convert.ToSingle(dt_S.Rows(0).Item("VSD")))))
        dt_S = gd.getBPReportSTData(setDateFrom_Dt, setDateTo_Dt, setTimeFrom_Dt, setTimeTo_Dt, ifAllDate, ifAllTime, 0, Sys_L, 1)
        BPRpt.SetParameterValue("S_N4", If(IsDBNull(dt_S.Rows(0).Item("VCOU")), 0, dt_S.Rows(0).Item("VCOU")))
        BPRpt.SetParameterValue("S_AVG4", If(IsDBNull(dt_S.Rows(0).Item("VAVG")), 0, chFormValue_BP(Convert.ToSingle(dt_S.Rows(0).Item("VAVG")))))
        BPRpt.SetParameterValue("S_Max4", If(IsDBNull(dt_S.Rows(0).Item("VMAX")), 0, Round4To5(chFormValue_BP(Convert.ToSingle(dt_S.Rows(0).Item("VMAX"))))))
        BPRpt.SetParameterValue("S_Min4", If(IsDBNull(dt_S.Rows(0).Item("VMIN")), 0, Round4To5(chFormValue_BP(Convert.ToSingle(dt_S.Rows(0).Item("VMIN"))))))
        BPRpt.SetParameterValue("S_SD4", If(IsDBNull(dt_S.Rows(0).Item("VSD")), 0, chFormValue_BP(Convert.ToSingle(dt_S.Rows(0).Item("VSD")))))

        Dim Dia_U As Integer
        Dim Dia_L As Integer
        Dia_U = getUserTarget(UserID, TargetType.UpperDiaTarget)
        Dia_L = getUserTarget(UserID, TargetType.LowerDiaTarget)
        dt_S = gd.getBPReportSTData(setDateFrom_Dt, setDateTo_Dt, setTimeFrom_Dt, setTimeTo_Dt, ifAllDate, ifAllTime, 0, 0, 2)
        BPRpt.SetParameterValue("D_N1", If(IsDBNull(dt_S.Rows(0).Item("VCOU")), 0, dt_S.Rows(0).Item("VCOU")))
        BPRpt.SetParameterValue("D_AVG1", If(IsDBNull(dt_S.Rows(0).Item("VAVG")), 0, chFormValue_BP(Convert.ToSingle(dt_S.Rows(0).Item("VAVG")))))
        BPRpt.SetParameterValue("D_Max1", If(IsDBNull(dt_S.Rows(0).Item("VMAX")), 0, Round4To5(chFormValue_BP(Convert.ToSingle(dt_S.Rows(0).Item("VMAX"))))))
        BPRpt.SetParameterValue("D_Min1", If(IsDBNull(dt_S.Rows(0).Item("VMIN")), 0, Round4To5(chFormValue_BP(Convert.ToSingle(dt_S.Rows(0).Item("VMIN"))))))
        BPRpt.SetParameterValue("D_SD1", If(IsDBNull(dt_S.Rows(0).Item("VSD")), 0, chFormValue_BP(Convert.ToSingle(dt_S.Rows(0).Item("VSD")))))
        dt_S = gd.getBPReportSTData(setDateFrom_Dt, setDateTo_Dt, setTimeFrom_Dt, setTimeTo_Dt, ifAllDate, ifAllTime, Dia_U, 0, 2)
        BPRpt.SetParameterValue("D_N2", If(IsDBNull(dt_S.Rows(0).Item("VCOU")), 0, dt_S.Rows(0).Item("VCOU")))
        BPRpt.SetParameterValue("D_AVG2", If(IsDBNull(dt_S.Rows(0).Item("VAVG")), 0, chFormValue_BP(Convert.ToSingle(dt_S.Rows(0).Item("VAVG")))))
        BPRpt.SetParameterValue("D_Max2", If(IsDBNull(dt_S.Rows(0).Item("VMAX")), 0, Round4To5(chFormValue_BP(Convert.ToSingle(dt_S.Rows(0).Item("VMAX"))))))
        BPRpt.SetParameterValue("D_Min2", If(IsDBNull(dt_S.Rows(0).Item("VMIN")), 0, Round4To5(chFormValue_BP(Convert.ToSingle(dt_S.Rows(0).Item("VMIN"))))))
        BPRpt.SetParameterValue("D_SD2", If(IsDBNull(dt_S.Rows(0).Item("VSD")), 0, chFormValue_BP(Convert.ToSingle(dt_S.Rows(0).Item("VSD")))))
        dt_S = gd.getBPReportSTData(setDateFrom_Dt, setDateTo_Dt, setTimeFrom_Dt, setTimeTo_Dt, ifAllDate, ifAllTime, Dia_U, Dia_L, 2)
        BPRpt.SetParameterValue("D_N3", If(IsDBNull(dt_S.Rows(0).Item("VCOU")), 0, dt_S.Rows(0).Item("VCOU")))
        BPRpt.SetParameterValue("D_AVG3", If(IsDBNull(dt_S.Rows(0).Item("VAVG")), 0, chFormValue_BP(Convert.ToSingle(dt_S.Rows(0).Item("VAVG")))))
        BPRpt.SetParameterValue("D_Max3", If(IsDBNull(dt_S.Rows(0).Item("VMAX")), 0, Round4To5(chFormValue_BP(Convert.ToSingle(dt_S.Rows(0).Item("VMAX"))))))
        BPRpt.SetParameterValue("D_Min3", If(IsDBNull(dt_S.Rows(0).Item("VMIN")), 0, Round4To5(chFormValue_BP(Convert.ToSingle(dt_S.Rows(0).Item("VMIN"))))))
        BPRpt.SetParameterValue("D_SD3", If(IsDBNull(dt_S.Rows(0).Item("VSD")), 0, chFormValue_BP(Convert.ToSingle(dt_S.Rows(0).Item("VSD")))))
        dt_S = gd.getBPReportSTData(setDateFrom_Dt, setDateTo_Dt, setTimeFrom_Dt, setTimeTo_Dt, ifAllDate, ifAllTime, 0, Dia_L, 2)
        BPRpt.SetParameterValue("D_N4", If(IsDBNull(dt_S.Rows(0).Item("VCOU")), 0, dt_S.Rows(0).Item("VCOU")))
        BPRpt.SetParameterValue("D_AVG4", If(IsDBNull(dt_S.Rows(0).Item("VAVG")), 0, chFormValue_BP(Convert.ToSingle(dt_S.Rows(0).Item("VAVG")))))
        BPRpt.SetParameterValue("D_Max4", If(IsDBNull(dt_S.Rows(0).Item("VMAX")), 0, Round4To5(chFormValue_BP(Convert.ToSingle(dt_S.Rows(0).Item("VMAX"))))))
        BPRpt.SetParameterValue("D_Min4", If(IsDBNull(dt_S.Rows(0).Item("VMIN")), 0, Round4To5(chFormValue_BP(Convert.ToSingle(dt_S.Rows(0).Item("VMIN"))))))
        BPRpt.SetParameterValue("D_SD4", If(IsDBNull(dt_S.Rows(0).Item("VSD")), 0, chFormValue_BP(Convert.ToSingle(dt_S.Rows(0).Item("VSD")))))
        ' The H_ statistics skip chFormValue_BP and rounding entirely, and only DBNull values are
        ' replaced with 0.
        dt_S = gd.getBPReportSTData(setDateFrom_Dt, setDateTo_Dt, setTimeFrom_Dt, setTimeTo_Dt, ifAllDate, ifAllTime, 0, 0, 3)
        BPRpt.SetParameterValue("H_N", If(IsDBNull(dt_S.Rows(0).Item("VCOU")), 0, dt_S.Rows(0).Item("VCOU")))
        BPRpt.SetParameterValue("H_AVG", If(IsDBNull(dt_S.Rows(0).Item("VAVG")), 0, dt_S.Rows(0).Item("VAVG")))
        BPRpt.SetParameterValue("H_Max", If(IsDBNull(dt_S.Rows(0).Item("VMAX")), 0, dt_S.Rows(0).Item("VMAX")))
        BPRpt.SetParameterValue("H_Min", If(IsDBNull(dt_S.Rows(0).Item("VMIN")), 0, dt_S.Rows(0).Item("VMIN")))
        BPRpt.SetParameterValue("H_SD", If(IsDBNull(dt_S.Rows(0).Item("VSD")), 0, dt_S.Rows(0).Item("VSD")))
        ' The captions below are resource strings from MainForm, so the static text in the report
        ' follows the interface culture.
        BPRpt.SetParameterValue("TName", MainForm.rm.GetString("UserProfile_Name"))
        BPRpt.SetParameterValue("TBirthday", MainForm.rm.GetString("UserProfile_Birthday"))
        BPRpt.SetParameterValue("TSex", MainForm.rm.GetString("UserProfile_Sex"))
        BPRpt.SetParameterValue("THeight", MainForm.rm.GetString("UserProfile_Height"))
        BPRpt.SetParameterValue("TWeight", MainForm.rm.GetString("UserProfile_Weight"))
        BPRpt.SetParameterValue("TSysTarget", MainForm.rm.GetString("UserProfile_BP_Sys_Target"))
        BPRpt.SetParameterValue("TDiaTarget", MainForm.rm.GetString("UserProfile_BP_Dia_Target"))
        BPRpt.SetParameterValue("TRange", MainForm.rm.GetString("RRange"))
        BPRpt.SetParameterValue("TNumber", MainForm.rm.GetString("RNumber"))
        BPRpt.SetParameterValue("TPercent", MainForm.rm.GetString("RPercent"))
        BPRpt.SetParameterValue("TMax", MainForm.rm.GetString("RMax"))
        BPRpt.SetParameterValue("TMin", MainForm.rm.GetString("RMin"))
        BPRpt.SetParameterValue("TAverage", MainForm.rm.GetString("RAVG"))
        BPRpt.SetParameterValue("TSD", MainForm.rm.GetString("RSD"))
        BPRpt.SetParameterValue("TAll", MainForm.rm.GetString("RAll"))
        BPRpt.SetParameterValue("TAbove", MainForm.rm.GetString("RAbove"))
        BPRpt.SetParameterValue("TWithin", MainForm.rm.GetString("RWithin"))
        BPRpt.SetParameterValue("TBelow", MainForm.rm.GetString("RBelow"))
        BPRpt.SetParameterValue("TDate", MainForm.rm.GetString("BGDataList_DataGridView_Date"))
        BPRpt.SetParameterValue("TTime", MainForm.rm.GetString("BGDataList_DataGridView_Time"))
        BPRpt.SetParameterValue("TSys", MainForm.rm.GetString("DataGridView_Sys"))
        BPRpt.SetParameterValue("TDia", MainForm.rm.GetString("DataGridView_Dia"))
        BPRpt.SetParameterValue("TPulse", MainForm.rm.GetString("DataGridView_Pulse"))
        BPRpt.SetParameterValue("TNote", MainForm.rm.GetString("Note"))


        ' The cursor is restored before ShowDialog, because the modal viewer blocks until the user
        ' closes it.
        Me.Cursor = Cursors.Default
        ' The viewer runs modally, and the viewer and report are both disposed as soon as it
        ' closes. Focus then returns to the OK picture box.
        Dim form As New ReportViewForm(BPRpt)
        form.ShowDialog()
        form.Dispose()
        BPRpt.Dispose()
        PB_OK.Focus()
    End Sub


    ''' <summary>
    ''' Together, these four handlers make the picture box behave like a button: hover and release
    ''' show the Move image, press shows the Enter image, and leaving restores the plain image.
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

    Private Sub GroupBox1_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub BPPrintReport_Load_1(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub
End Class
