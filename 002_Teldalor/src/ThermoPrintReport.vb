''' <summary>
''' Builds a printable thermometer report for one user from the conditions chosen on the form. On
''' load it fills the condition controls and the report-name list. Clicking the OK picture box calls
''' getChart, which draws a scatter chart with an average series and target lines and returns it as
''' bytes; those bytes go into a DataSet alongside the measurement rows. The click handler reads the
''' same date and time conditions again to query those rows and four summary statistics. These are
''' passed to the report with profile values and localized captions, and the report is shown modally
''' in ReportViewForm and disposed afterwards.
''' </summary>
Public Class ThermoPrintReport
    ''' <summary>
    ''' Last chart image produced by getChart, kept alongside the return value; a call that fails
    ''' leaves the previous bytes in place.
    ''' </summary>
    Public ttByte() As Byte
    ''' <summary>
    ''' Set only by the constructor; every data, target and profile lookup on this form passes it.
    ''' </summary>
    Private UserID As String
    ''' <summary>
    ''' Evaluated once when the form is constructed, so a later change to My.Settings.SLang does not
    ''' reach an open form. It selects the language for report names, axis labels, weekday names and
    ''' the weight unit, while the thermometer unit name is always looked up in "en".
    ''' </summary>
    Private Lang As String = getGroupContext("en", "Language", My.Settings.SLang)

    ''' <summary>
    ''' Takes the user whose readings and profile the report covers; designer setup runs first so
    ''' the controls exist before UserID is stored.
    ''' </summary>
    Public Sub New(ByVal user As String)

        ' 此為設計工具所需的呼叫。
        InitializeComponent()

        ' 在 InitializeComponent() 呼叫之後加入任何初始設定。
        UserID = user
    End Sub

    Private Sub ConfigureCrystalReports()

    End Sub

    ''' <summary>
    ''' Prepares the condition controls and binds ComboBox1 to the localized report names. The text
    ''' shown there later becomes both the chart title and the ReportTitle parameter.
    ''' </summary>
    Private Sub ThermoPrintReport_Load(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ThermoDataCondition1.addComboBoxData()
        ChartGroupComboBox1.addBPChartGroupData()

        Dim getData1 As New GetData()
        ComboBox1.DataSource = getData1.getLanguageItem("ThermoReportName", Lang)
        ComboBox1.DisplayMember = "LI_Context"
        ComboBox1.ValueMember = "LI_Cde"

        setToolTip()

        Label1.Text = MainForm.rm.GetString("Report_Name")
        Label2.Text = MainForm.rm.GetString("Condition_CharGroup")
    End Sub

    Private Sub setToolTip()
        TT_BGPrintReport.SetToolTip(PB_OK, MainForm.rm.GetString("Button_Query"))
    End Sub

    ''' <summary>
    ''' Reads the date and hour conditions, builds a 690 by 450 chart and fills it according to the
    ''' grouping chosen in ChartGroupComboBox1. It then adds the user's targets, draws the chart and
    ''' returns the saved image bytes. Any exception is shown in a message box and Nothing is
    ''' returned instead of the exception reaching the caller.
    ''' </summary>
    Public Function getChart() As Byte()
        Try

            Dim ifAllDate As Boolean
            ' All dates (no date filter) only when RadioButton1 is set and the range combo is 5.
            ' Either alone keeps the date filter.
            If ThermoDataCondition1.RadioButton1.Checked = True And Convert.ToInt32(ThermoDataCondition1.ComboBox1.SelectedValue) = 5 Then
                ifAllDate = True
            Else
                ifAllDate = False
            End If
            ' Only the date parts are kept; FromDate and ToDate are passed to the queries even
            ' when ifAllDate is set.
            Dim FromDate As DateTime = ThermoDataCondition1.DTP_BGFrom.Value.Date
            Dim ToDate As DateTime = ThermoDataCondition1.DTP_BGTo.Value.Date
            Dim ifAllTime As Boolean
            ' All hours (no hour filter) only when RadioButton3 is set and the time combo is 0.
            ' FromTime and ToTime are read in either case.
            If ThermoDataCondition1.RadioButton3.Checked = True And Convert.ToInt32(ThermoDataCondition1.ComboBox2.SelectedValue) = 0 Then
                ifAllTime = True
            Else
                ifAllTime = False
            End If
            Dim FromTime As Date = ThermoDataCondition1.DateTimePicker1.Value
            Dim ToTime As Date = ThermoDataCondition1.DateTimePicker2.Value

            Dim Chart1 As New ChartBox.Thermo_ScatterAVGChart
            Chart1.Width = 690
            Chart1.Height = 450

            Chart1.YLabel = MainForm.rm.GetString("Thermo") & " (" & getGroupContext("en", "ThermoUnit", My.Settings.SThermoUnit) & ")"
            Chart1.PicColor = Color.LightBlue
            Chart1.TargetColor = Color.LightGray
            Chart1.BGLegend = MainForm.rm.GetString("Thermo")
            Chart1.BGAVGLegend = MainForm.rm.GetString("RAVG") & "(" & MainForm.rm.GetString("Thermo") & ")"

            Chart1.initializeGraphSheet()
            Chart1.ShowLegend = True
            ' The Celsius scale runs to 50 with a label every 10; any other unit setting gets a
            ' scale up to 130 with a label every 20.
            If My.Settings.SThermoUnit = ThermoUnit.Celsius Then
                Chart1.YUnitLabel = 10
                Chart1.YAixsMax = 50
            Else
                Chart1.YUnitLabel = 20
                Chart1.YAixsMax = 130
            End If

            Chart1.ShowTitle = True
            Chart1.TitleHeight = 28
            Chart1.TitleBackColor = Color.Black
            Chart1.TitleFontColor = Color.White
            Chart1.TitleFontSize = 14
            Chart1.Title = ComboBox1.Text

            Chart1.PicColor = Color.White
            Chart1.ChartColor = Color.MintCream
            Chart1.TargetColor = Color.Moccasin


            ' This GetData carries UserID, unlike the one built in the Load handler.
            Dim getData1 As New GetData(UserID)

            Dim thermoData As DataTable
            Dim thermoAVGData As DataTable

            ' Only the MWeek, MTime and MDate groupings add points or set an X label; any other
            ' selection skips to the targets, and the chart is still drawn and saved without
            ' points.
            Select Case Convert.ToInt32(ChartGroupComboBox1.ComboBox1.SelectedValue)

                Case GetData.ChartGroup.MWeek

                    Chart1.XLabel = getGroupContext(Lang, "BPChartGroup", GetData.ChartGroup.MWeek)

                    thermoData = getData1.getThermoChartScatterData1(GetData.ChartGroup.MWeek, Lang, FromDate, ToDate, FromTime, ToTime, ifAllDate, ifAllTime)

                    ' xLabel is the per-point label passed to AddPoint: empty for filler points,
                    ' and the short date plus short time of the reading for real ones.
                    Dim xLabel As String = ""
                    For i = 0 To thermoData.Rows.Count - 1
                        ' Fills gaps between consecutive rows: when the weekday codes of rows i-1
                        ' and i differ by more than one, a zero-valued point is added for each
                        ' skipped code. E.g. codes 2 then 5 add fillers for codes 3 and 4, named
                        ' with their weekday names. Nothing is filled before the first row or
                        ' after the last, and rows on the same weekday differ by 0 and add
                        ' nothing.
                        If i > 0 AndAlso
                            getGroupCde(Lang, "WeekDayName", thermoData.Rows(i)("XAis").ToString) - getGroupCde(Lang, "WeekDayName", thermoData.Rows(i - 1)("XAis").ToString) > 1 Then
                            For j = 1 To getGroupCde(Lang, "WeekDayName", thermoData.Rows(i)("XAis").ToString) - getGroupCde(Lang, "WeekDayName", thermoData.Rows(i - 1)("XAis").ToString) - 1
                                xLabel = ""
                                Dim weekdayName As String = getGroupContext(Lang, "WeekDayName", getGroupCde(Lang, "WeekDayName", thermoData.Rows(i - 1)("XAis").ToString) + j)
                                Chart1.AddPoint(weekdayName, xLabel, 0)
                            Next
                        End If

                        ' Format "d" and "t" give the short date and short time of the current
                        ' culture.
                        xLabel = Format(thermoData.Rows(i)("MR_Date"), "d") & " " & Format(thermoData.Rows(i)("MR_Time"), "t")

                        ' The reading is converted to the display unit by chFormValue_Thermo
                        ' before it is plotted.
                        Chart1.AddPoint(thermoData.Rows(i)("XAis").ToString, xLabel, chFormValue_Thermo(Convert.ToSingle(thermoData.Rows(i)("MR_Value1"))))
                    Next

                    thermoAVGData = getData1.getThermoChartScatterAVGData1(GetData.ChartGroup.MWeek, Lang, FromDate, ToDate, FromTime, ToTime, ifAllDate, ifAllTime)

                    ' Repeats the same gap test on the average rows, adding a 0 average for every
                    ' skipped weekday so the average series also gets an entry for each filler
                    ' category.
                    For i = 0 To thermoAVGData.Rows.Count - 1
                        If i > 0 AndAlso
                                getGroupCde(Lang, "WeekDayName", thermoAVGData.Rows(i)("XAis").ToString) - getGroupCde(Lang, "WeekDayName", thermoAVGData.Rows(i - 1)("XAis").ToString) > 1 Then
                            For j = 1 To getGroupCde(Lang, "WeekDayName", thermoAVGData.Rows(i)("XAis").ToString) - getGroupCde(Lang, "WeekDayName", thermoAVGData.Rows(i - 1)("XAis").ToString) - 1
                                Chart1.AddAVGPoint(0)
                            Next
                        End If

                        Chart1.AddAVGPoint(chFormValue_Thermo(Convert.ToSingle(thermoAVGData.Rows(i)("MR_Avg"))))
                    Next

                Case GetData.ChartGroup.MTime

                    Chart1.XLabel = getGroupContext(Lang, "BPChartGroup", GetData.ChartGroup.MTime)

                    thermoData = getData1.getThermoChartScatterData1(GetData.ChartGroup.MTime, Lang, FromDate, ToDate, FromTime, ToTime, ifAllDate, ifAllTime)

                    Dim xLabel As String = ""
                    For i = 0 To thermoData.Rows.Count - 1
                        ' XAis is an integer slot here, so gaps are plain differences: slots 8
                        ' then 11 add filler points named "9" and "10".
                        If i > 0 AndAlso
                            Convert.ToInt32(thermoData.Rows(i)("XAis")) - Convert.ToInt32(thermoData.Rows(i - 1)("XAis")) > 1 Then
                            For j = 1 To Convert.ToInt32(thermoData.Rows(i)("XAis")) - Convert.ToInt32(thermoData.Rows(i - 1)("XAis")) - 1
                                xLabel = ""
                                Chart1.AddPoint(Convert.ToString(Convert.ToInt32(thermoData.Rows(i - 1)("XAis")) + j), xLabel, 0)
                            Next
                        End If

                        xLabel = Format(thermoData.Rows(i)("MR_Date"), "d") & " " & Format(thermoData.Rows(i)("MR_Time"), "t")

                        Chart1.AddPoint(thermoData.Rows(i)("XAis").ToString, xLabel, chFormValue_Thermo(Convert.ToSingle(thermoData.Rows(i)("MR_Value1"))))
                    Next

                    thermoAVGData = getData1.getThermoChartScatterAVGData1(GetData.ChartGroup.MTime, Lang, FromDate, ToDate, FromTime, ToTime, ifAllDate, ifAllTime)

                    ' Same integer gap filling for the average series, with a 0 for each skipped
                    ' slot.
                    For i = 0 To thermoAVGData.Rows.Count - 1
                        If i > 0 AndAlso
                            Convert.ToInt32(thermoAVGData.Rows(i)("XAis")) - Convert.ToInt32(thermoAVGData.Rows(i - 1)("XAis")) > 1 Then
                            For j = 1 To Convert.ToInt32(thermoAVGData.Rows(i)("XAis")) - Convert.ToInt32(thermoAVGData.Rows(i - 1)("XAis")) - 1
                                Chart1.AddAVGPoint(0)
                            Next
                        End If

                        Chart1.AddAVGPoint(chFormValue_Thermo(Convert.ToSingle(thermoAVGData.Rows(i)("MR_Avg"))))
                    Next

                Case GetData.ChartGroup.MDate

                    Chart1.XLabel = getGroupContext(Lang, "BPChartGroup", GetData.ChartGroup.MDate)

                    thermoData = getData1.getThermoChartScatterData1(GetData.ChartGroup.MDate, Lang, FromDate, ToDate, FromTime, ToTime, ifAllDate, ifAllTime)

                    Dim xLabel As String = ""
                    For i = 0 To thermoData.Rows.Count - 1
                        ' XAis holds a date here, and DateDiff in days finds the gaps: rows on the
                        ' 3rd and the 6th add fillers for the 4th and the 5th, each named with its
                        ' short date.
                        If i > 0 AndAlso
                           DateDiff(DateInterval.Day, Convert.ToDateTime(thermoData.Rows(i - 1)("XAis")), Convert.ToDateTime(thermoData.Rows(i)("XAis"))) > 1 Then
                            For j = 1 To DateDiff(DateInterval.Day, Convert.ToDateTime(thermoData.Rows(i - 1)("XAis")), Convert.ToDateTime(thermoData.Rows(i)("XAis"))) - 1
                                xLabel = ""
                                Chart1.AddPoint(DateAdd(DateInterval.Day, j, Convert.ToDateTime(thermoData.Rows(i - 1)("XAis"))).ToString("d"), xLabel, 0)
                            Next
                        End If

                        xLabel = Format(thermoData.Rows(i)("MR_Date"), "d") & " " & Format(thermoData.Rows(i)("MR_Time"), "t")

                        ' The real point's category uses the same short date format as the filler
                        ' names built above.
                        Chart1.AddPoint(Format(thermoData.Rows(i)("XAis"), "d"), xLabel, chFormValue_Thermo(Convert.ToSingle(thermoData.Rows(i)("MR_Value1"))))
                    Next

                    thermoAVGData = getData1.getThermoChartScatterAVGData1(GetData.ChartGroup.MDate, Lang, FromDate, ToDate, FromTime, ToTime, ifAllDate, ifAllTime)

                    ' Day gaps in the average rows get one 0 average per missing day, mirroring
                    ' the scatter loop.
                    For i = 0 To thermoAVGData.Rows.Count - 1
                        If i > 0 AndAlso
                           DateDiff(DateInterval.Day, Convert.ToDateTime(thermoAVGData.Rows(i - 1)("XAis")), Convert.ToDateTime(thermoAVGData.Rows(i)("XAis"))) > 1 Then
                            For j = 1 To DateDiff(DateInterval.Day, Convert.ToDateTime(thermoAVGData.Rows(i - 1)("XAis")), Convert.ToDateTime(thermoAVGData.Rows(i)("XAis"))) - 1
                                Chart1.AddAVGPoint(0)
                            Next
                        End If

                        Chart1.AddAVGPoint(chFormValue_Thermo(Convert.ToSingle(thermoAVGData.Rows(i)("MR_Avg"))))
                    Next
            End Select

            ' getUserTargetFloat values are treated as Celsius, and the other branch converts them
            ' with changeThermoCtoF. Fix drops the fraction before CUShort, so 37.8 becomes 37; a
            ' negative target makes CUShort throw and ends in the Catch below.
            If My.Settings.SThermoUnit = ThermoUnit.Celsius Then
                Chart1.UTarget = CUShort(Fix(getUserTargetFloat(UserID, TargetType.UpperThermoTarget)))
                Chart1.FTarget = CUShort(Fix(getUserTargetFloat(UserID, TargetType.LowerThermoTarget)))
            Else
                Chart1.UTarget = CUShort(Fix(changeThermoCtoF(getUserTargetFloat(UserID, TargetType.UpperThermoTarget))))
                Chart1.FTarget = CUShort(Fix(changeThermoCtoF(getUserTargetFloat(UserID, TargetType.LowerThermoTarget))))
            End If

            ' Must follow all AddPoint, AddAVGPoint and target assignments so the saved image
            ' includes them.
            Chart1.DrawGraph()

            ttByte = Chart1.saveGraph()

            Chart1 = Nothing
            Return ttByte

        Catch ex As Exception
            MessageBox.Show(ex.Message)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Builds the report data and parameters, then shows the report modally. The chart comes from
    ''' getChart, and the list and summaries are queried with the same conditions. No Try surrounds
    ''' this handler, so a failing query or conversion here is not caught locally.
    ''' </summary>
    Private Sub PB_OK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ThermoDataCondition1.Label4.Focus()
        Me.Cursor = Cursors.WaitCursor
        Dim Ds As New DataSet()

        ' Table 0 holds a single row whose only column is the chart image bytes.
        Ds.Tables.Add("Images")
        Ds.Tables(0).Columns.Add("img", System.Type.GetType("System.Byte[]"))
        Dim imRow As DataRow = Ds.Tables(0).NewRow()
        imRow(0) = getChart()
        Ds.Tables(0).Rows.Add(imRow)

        Ds.Tables.Add("DataResult")
        ' This column order is the order into which thermoTable's columns are copied by index
        ' below.
        Ds.Tables(1).Columns.Add("MR_Date", System.Type.GetType("System.DateTime"))
        Ds.Tables(1).Columns.Add("MR_Time", System.Type.GetType("System.DateTime"))
        Ds.Tables(1).Columns.Add("MR_Value1", System.Type.GetType("System.String"))
        Ds.Tables(1).Columns.Add("MR_Note", System.Type.GetType("System.String"))


        Dim getdata1 As New GetData(UserID)

        ' The same date and hour conditions as in getChart are read again from
        ' ThermoDataCondition1, so the list and summaries use the chart's filter.
        Dim ifAllDate As Boolean
        If ThermoDataCondition1.RadioButton1.Checked = True And Convert.ToInt32(ThermoDataCondition1.ComboBox1.SelectedValue) = 5 Then
            ifAllDate = True
        Else
            ifAllDate = False
        End If
        Dim FromDate As DateTime = ThermoDataCondition1.DTP_BGFrom.Value.Date
        Dim ToDate As DateTime = ThermoDataCondition1.DTP_BGTo.Value.Date
        Dim ifAllTime As Boolean
        If ThermoDataCondition1.RadioButton3.Checked = True And Convert.ToInt32(ThermoDataCondition1.ComboBox2.SelectedValue) = 0 Then
            ifAllTime = True
        Else
            ifAllTime = False
        End If
        Dim FromTime As Date = ThermoDataCondition1.DateTimePicker1.Value
        Dim ToTime As Date = ThermoDataCondition1.DateTimePicker2.Value

        Dim thermoTable As System.Data.DataTable
        thermoTable = getdata1.getThermoReportData(FromDate, ToDate, FromTime, ToTime, ifAllDate, ifAllTime)

        Dim getUSSMeterName1 As New GetData

        getUSSMeterName1.getUSSMeterID(UserID)
        ' Copies each row by column index, so thermoTable must have at most four columns in the
        ' order date, time, value, note; a fifth column would make newRow(k) throw.
        For i = 0 To thermoTable.Rows.Count - 1
            Dim newRow As DataRow = Ds.Tables(1).NewRow()
            For k = 0 To thermoTable.Columns.Count - 1
                newRow(k) = thermoTable.Rows(i)(k)
            Next
            ' Column 2 is a string column, so the unit-converted reading is stored as its text.
            newRow(2) = chFormValue_Thermo(Convert.ToSingle(newRow(2)))
            Ds.Tables(1).Rows.Add(newRow)
        Next

        Dim ThermoReport1 As New Report.ThermoReport()
        ThermoReport1.SetDataSource(Ds)

        ThermoReport1.SetParameterValue("ReportTitle", ComboBox1.Text)
        ThermoReport1.SetParameterValue("UserName", getUserData(UserID, UserDataType.Name))
        ' The Birthday value must convert to a DateTime; a value that is not a date throws here.
        ThermoReport1.SetParameterValue("Birthday", Convert.ToDateTime(getUserData(UserID, UserDataType.Birthdat)))
        ThermoReport1.SetParameterValue("Sex", getUserData(UserID, UserDataType.Sex))
        ' SHeightUnit 1 gives one number with the unit name. A value of 2 gives separate feet and
        ' inch numbers with localized captions, and any other value leaves Height unset.
        If My.Settings.SHeightUnit = 1 Then
            ThermoReport1.SetParameterValue("Height", Round4To5(Convert.ToSingle(getUserData(UserID, UserDataType.Height))).ToString & " " & getGroupContext("en", "HeightUnit", My.Settings.SHeightUnit))
        ElseIf My.Settings.SHeightUnit = 2 Then
            ThermoReport1.SetParameterValue("Height", Round4To5(Convert.ToSingle(getUserData(UserID, UserDataType.Height1))).ToString & MainForm.rm.GetString("UserProfile_feet") & Round4To5(Convert.ToSingle(getUserData(UserID, UserDataType.Height2))).ToString & MainForm.rm.GetString("UserProfile_inch"))
        End If

        ' Weight passes through chFormValue_Weight and Round4To5, with the unit name looked up in
        ' Lang.
        ThermoReport1.SetParameterValue("Weight", Round4To5(chFormValue_Weight(Convert.ToSingle(getUserData(UserID, UserDataType.Weight)))).ToString & " " & getGroupContext(Lang, "WeightUnit", My.Settings.SWeightUnit))

        ' Report targets keep their fractions, unlike the truncated chart lines; a unit that is
        ' neither Celsius nor Fahrenheit leaves UTraget and LTraget unset.
        If My.Settings.SThermoUnit = ThermoUnit.Celsius Then
            ThermoReport1.SetParameterValue("UTraget", getUserTargetFloat(UserID, TargetType.UpperThermoTarget).ToString)
            ThermoReport1.SetParameterValue("LTraget", getUserTargetFloat(UserID, TargetType.LowerThermoTarget).ToString)
        ElseIf My.Settings.SThermoUnit = ThermoUnit.Fahrenheit Then
            ThermoReport1.SetParameterValue("UTraget", changeThermoCtoF(getUserTargetFloat(UserID, TargetType.UpperThermoTarget)).ToString)
            ThermoReport1.SetParameterValue("LTraget", changeThermoCtoF(getUserTargetFloat(UserID, TargetType.LowerThermoTarget)).ToString)
        End If

        ThermoReport1.SetParameterValue("BG_Unit", getGroupContext("en", "ThermoUnit", My.Settings.SThermoUnit))
        ' BG_UnitType passes the raw unit setting alongside the unit's English name in BG_Unit.
        ThermoReport1.SetParameterValue("BG_UnitType", My.Settings.SThermoUnit)

        ' Targets are multiplied by 10, the same factor chFormSpread_Thermo divides out of stored
        ' values; e.g. an upper target of 37.5 is sent as 375.
        Dim upperTarget As Single = getUserTargetFloat(UserID, TargetType.UpperThermoTarget) * 10
        Dim lowerTarget As Single = getUserTargetFloat(UserID, TargetType.LowerThermoTarget) * 10

        Dim thermoSummary As DataTable
        ' Four summary queries differ only in their last two arguments: (0, 0), (upper, 0),
        ' (upper, lower) and (0, lower), filling parameters with suffixes 1 to 4. Each expects at
        ' least one row, and a null field, as for a range with no readings, becomes 0. Averages
        ' and extremes go through chFormValue_Thermo, and the SD goes through chFormSpread_Thermo.
        thermoSummary = getdata1.getThermoReportSTData(FromDate, ToDate, FromTime, ToTime, ifAllDate, ifAllTime, 0, 0)
        ThermoReport1.SetParameterValue("N1", If(IsDBNull(thermoSummary.Rows(0)("VCOU")), 0, thermoSummary.Rows(0)("VCOU")))
        ThermoReport1.SetParameterValue("AVG1", If(IsDBNull(thermoSummary.Rows(0)("VAVG")), 0, chFormValue_Thermo(Convert.ToSingle(thermoSummary.Rows(0)("VAVG")))))
        ThermoReport1.SetParameterValue("Max1", If(IsDBNull(thermoSummary.Rows(0)("VMAX")), 0, chFormValue_Thermo(Convert.ToSingle(thermoSummary.Rows(0)("VMAX")))))
        ThermoReport1.SetParameterValue("Min1", If(IsDBNull(thermoSummary.Rows(0)("VMIN")), 0, chFormValue_Thermo(Convert.ToSingle(thermoSummary.Rows(0)("VMIN")))))
        ThermoReport1.SetParameterValue("SD1", If(IsDBNull(thermoSummary.Rows(0)("VSD")), 0, chFormSpread_Thermo(Convert.ToSingle(thermoSummary.Rows(0)("VSD")))))

        ' Suffix 2 passes only the scaled upper target.
        thermoSummary = getdata1.getThermoReportSTData(FromDate, ToDate, FromTime, ToTime, ifAllDate, ifAllTime, upperTarget, 0)
        ThermoReport1.SetParameterValue("N2", If(IsDBNull(thermoSummary.Rows(0)("VCOU")), 0, thermoSummary.Rows(0)("VCOU")))
        ThermoReport1.SetParameterValue("AVG2", If(IsDBNull(thermoSummary.Rows(0)("VAVG")), 0, chFormValue_Thermo(Convert.ToSingle(thermoSummary.Rows(0)("VAVG")))))
        ThermoReport1.SetParameterValue("Max2", If(IsDBNull(thermoSummary.Rows(0)("VMAX")), 0, chFormValue_Thermo(Convert.ToSingle(thermoSummary.Rows(0)("VMAX")))))
        ThermoReport1.SetParameterValue("Min2", If(IsDBNull(thermoSummary.Rows(0)("VMIN")), 0, chFormValue_Thermo(Convert.ToSingle(thermoSummary.Rows(0)("VMIN")))))
        ThermoReport1.SetParameterValue("SD2", If(IsDBNull(thermoSummary.Rows(0)("VSD")), 0, chFormSpread_Thermo(Convert.ToSingle(thermoSummary.Rows(0)("VSD")))))

        ' Suffix 3 passes both scaled targets.
        thermoSummary = getdata1.getThermoReportSTData(FromDate, ToDate, FromTime, ToTime, ifAllDate, ifAllTime, upperTarget, lowerTarget)
        ThermoReport1.SetParameterValue("N3", If(IsDBNull(thermoSummary.Rows(0)("VCOU")), 0, thermoSummary.Rows(0)("VCOU")))
        ThermoReport1.SetParameterValue("AVG3", If(IsDBNull(thermoSummary.Rows(0)("VAVG")), 0, chFormValue_Thermo(Convert.ToSingle(thermoSummary.Rows(0)("VAVG")))))
        ThermoReport1.SetParameterValue("Max3", If(IsDBNull(thermoSummary.Rows(0)("VMAX")), 0, chFormValue_Thermo(Convert.ToSingle(thermoSummary.Rows(0)("VMAX")))))
        ThermoReport1.SetParameterValue("Min3", If(IsDBNull(thermoSummary.Rows(0)("VMIN")), 0, chFormValue_Thermo(Convert.ToSingle(thermoSummary.Rows(0)("VMIN")))))
        ThermoReport1.SetParameterValue("SD3", If(IsDBNull(thermoSummary.Rows(0)("VSD")), 0, chFormSpread_Thermo(Convert.ToSingle(thermoSummary.Rows(0)("VSD")))))

        ' Suffix 4 passes only the scaled lower target.
        thermoSummary = getdata1.getThermoReportSTData(FromDate, ToDate, FromTime, ToTime, ifAllDate, ifAllTime, 0, lowerTarget)
        ThermoReport1.SetParameterValue("N4", If(IsDBNull(thermoSummary.Rows(0)("VCOU")), 0, thermoSummary.Rows(0)("VCOU")))
        ThermoReport1.SetParameterValue("AVG4", If(IsDBNull(thermoSummary.Rows(0)("VAVG")), 0, chFormValue_Thermo(Convert.ToSingle(thermoSummary.Rows(0)("VAVG")))))
        ThermoReport1.SetParameterValue("Max4", If(IsDBNull(thermoSummary.Rows(0)("VMAX")), 0, chFormValue_Thermo(Convert.ToSingle(thermoSummary.Rows(0)("VMAX")))))
        ThermoReport1.SetParameterValue("Min4", If(IsDBNull(thermoSummary.Rows(0)("VMIN")), 0, chFormValue_Thermo(Convert.ToSingle(thermoSummary.Rows(0)("VMIN")))))
        ThermoReport1.SetParameterValue("SD4", If(IsDBNull(thermoSummary.Rows(0)("VSD")), 0, chFormSpread_Thermo(Convert.ToSingle(thermoSummary.Rows(0)("VSD")))))

        ' Captions for the report's fixed labels all come from MainForm.rm, so they follow the
        ' application language.
        ThermoReport1.SetParameterValue("TName", MainForm.rm.GetString("UserProfile_Name"))
        ThermoReport1.SetParameterValue("TBirthday", MainForm.rm.GetString("UserProfile_Birthday"))
        ThermoReport1.SetParameterValue("TSex", MainForm.rm.GetString("UserProfile_Sex"))
        ThermoReport1.SetParameterValue("THeight", MainForm.rm.GetString("UserProfile_Height"))
        ThermoReport1.SetParameterValue("TWeight", MainForm.rm.GetString("UserProfile_Weight"))

        ThermoReport1.SetParameterValue("TTarget", MainForm.rm.GetString("UserProfile_Thermo_Target"))
        ThermoReport1.SetParameterValue("TRange", MainForm.rm.GetString("RRange"))
        ThermoReport1.SetParameterValue("TNumber", MainForm.rm.GetString("RNumber"))
        ThermoReport1.SetParameterValue("TPercent", MainForm.rm.GetString("RPercent"))
        ThermoReport1.SetParameterValue("TMax", MainForm.rm.GetString("RMax"))
        ThermoReport1.SetParameterValue("TMin", MainForm.rm.GetString("RMin"))
        ThermoReport1.SetParameterValue("TAverage", MainForm.rm.GetString("RAVG"))
        ThermoReport1.SetParameterValue("TSD", MainForm.rm.GetString("RSD"))
        ThermoReport1.SetParameterValue("TAll", MainForm.rm.GetString("RAll"))
        ThermoReport1.SetParameterValue("TAboveTarget", MainForm.rm.GetString("RAbove"))
        ThermoReport1.SetParameterValue("TWithinTarget", MainForm.rm.GetString("RWithin"))
        ThermoReport1.SetParameterValue("TBelowTarget", MainForm.rm.GetString("RBelow"))

        ThermoReport1.SetParameterValue("TDate", MainForm.rm.GetString("BGDataList_DataGridView_Date"))
        ThermoReport1.SetParameterValue("TTime", MainForm.rm.GetString("BGDataList_DataGridView_Time"))
        ThermoReport1.SetParameterValue("TSlot", MainForm.rm.GetString("BGDataList_DataGridView_Slot"))
        ' The value column caption carries the unit name, built the same way as the chart's Y
        ' label.
        ThermoReport1.SetParameterValue("TValue", MainForm.rm.GetString("Thermo") & " (" & getGroupContext("en", "ThermoUnit", My.Settings.SThermoUnit) & ")")
        ThermoReport1.SetParameterValue("TNote", MainForm.rm.GetString("Note"))

        ' The cursor is reset before ShowDialog, which blocks until the viewer closes; the form
        ' and the report are disposed right after.
        Me.Cursor = Cursors.Default
        Dim fReportView As New ReportViewForm(ThermoReport1)
        fReportView.ShowDialog()
        fReportView.Dispose()
        ThermoReport1.Dispose()

        PB_OK.Focus()
    End Sub

    ''' <summary>
    ''' The OK picture box swaps images: Move while the pointer is over it or just released, Enter
    ''' while held down, and the plain image when the pointer leaves.
    ''' </summary>
    Private Sub PB_OK_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs)
        PB_OK.Image = My.Resources.Button_OK_Move
    End Sub

    Private Sub PB_OK_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        PB_OK.Image = My.Resources.Button_OK_Enter
    End Sub

    Private Sub PB_OK_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        PB_OK.Image = My.Resources.Button_OK_Move
    End Sub

    Private Sub PB_OK_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs)
        PB_OK.Image = My.Resources.Button_OK
    End Sub

    Private Sub GroupBox1_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub GroupBox2_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub BgDataCondition1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    ''' <summary>
    ''' A spread (SD) in the unit shown: in Fahrenheit it takes the 9/5 scale but not the 32 degree
    ''' offset of chFormValue_Thermo.
    ''' </summary>
    Private Shared Function chFormSpread_Thermo(ByVal IValue As Single) As Single
        ' E.g. an SD stored as 5 gives 5 / 10 * 9 / 5 = 0.9 before Round4To5.
        If My.Settings.SThermoUnit = ThermoUnit.Fahrenheit Then Return Round4To5(IValue / 10 * 9 / 5)
        ' Any unit other than Fahrenheit uses the same conversion as a single reading.
        Return chFormValue_Thermo(IValue)
    End Function
End Class
