' Builds a printable report of BG readings for the user passed to the constructor, and shows it in
' a viewer. On load the form fills the condition, chart-group and report-name selectors. Clicking
' PB_OK first calls getChart, which renders a scatter chart with an average series into image
' bytes. It then copies the matching readings and four sets of summary statistics into a DataSet
' and the parameters of a BGReport, and opens that report modally in a ReportViewForm. getChart
' and the click handler each read the same date range, slot and ifAll rule from BgDataCondition1,
' so the chart and the table describe the same readings.
Imports Teldalor.Report
Public Class BGPrintReport
    ''' <summary>
    ''' Holds the bytes of the last chart that getChart saved. A render that fails before saveGraph
    ''' returns Nothing and leaves this field unchanged, so it can still hold an earlier chart.
    ''' </summary>
    Public ttByte() As Byte
    ''' <summary>
    ''' Set only in the constructor. It is passed to GetData, the target lookups and getUserData, so
    ''' the readings, targets and profile values on the report all come from this one user.
    ''' </summary>
    Private UserID As String
    ''' <summary>
    ''' Evaluated once, when the form is constructed, by looking up the SLang setting in the
    ''' Language group. A later change to My.Settings.SLang does not reach a form that is already
    ''' open.
    ''' </summary>
    Private Lang As String = getGroupContext("en", "Language", My.Settings.SLang)

    ''' <summary>
    ''' InitializeComponent has to run before anything touches the designer controls. UserID is
    ''' stored here but is only read later, by getChart and the click handler.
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
    ''' Fills the selection controls before any query can run. ComboBox1 lists report names from
    ''' getLanguageItem in the current Lang, showing LI_Context and using LI_Cde as its value. Its
    ''' displayed text later becomes both the chart title and the report title.
    ''' </summary>
    Private Sub BGPrintReport_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        BgDataCondition1.addComboBoxData()
        ChartGroupComboBox1.addChartGroupData()

        Dim gsql As New GetData
        ComboBox1.DataSource = gsql.getLanguageItem("BGReportName", Lang)
        ComboBox1.DisplayMember = "LI_Context"
        ComboBox1.ValueMember = "LI_Cde"

        setToolTip()

        Label1.Text = MainForm.rm.GetString("Report_Name")
        Label2.Text = MainForm.rm.GetString("Condition_CharGroup")
    End Sub

    ''' <summary>
    ''' Only PB_OK receives a tooltip, and it uses the Button_Query text.
    ''' </summary>
    Private Sub setToolTip()
        TT_BGPrintReport.SetToolTip(PB_OK, MainForm.rm.GetString("Button_Query"))
    End Sub


    ''' <summary>
    ''' Renders the selected chart grouping for the current filter and returns the saved image
    ''' bytes, also storing them in ttByte. An exception from a query, from a row value that does
    ''' not cast, or from a target outside the UShort range is shown in a message box. In that case
    ''' the function yields Nothing, and PB_OK_Click still puts that value into the image table.
    ''' </summary>
    Public Function getChart() As Byte()
        Try
            ' ifAll is True only when the condition combo's value is 5 and RadioButton1 is
            ' checked; an empty selection converts to 0 and leaves it False. PB_OK_Click repeats
            ' this exact test, and the two must stay identical or the chart and the table would
            ' cover different readings.
            Dim ifAll As Boolean
            If CInt(BgDataCondition1.ComboBox1.SelectedValue) = 5 AndAlso BgDataCondition1.RadioButton1.Checked = True Then
                ifAll = True
            Else : ifAll = False
            End If

            ' .Date drops the time of day, so both ends of the range are midnight of the chosen
            ' days.
            Dim datefrom As Date = BgDataCondition1.DTP_BGFrom.Value.Date()
            Dim dateto As Date = BgDataCondition1.DTP_BGTo.Value.Date()
            ' An empty slot selection converts to 0 and is passed on as an Int16 to every query in
            ' this method.
            Dim slot As Integer = CInt(BgDataCondition1.SlotComboBox1.ComboBox1.SelectedValue)

            ' The size and legend texts are set before initializeGraphSheet, and the title and
            ' colours after it. The PicColor and TargetColor assigned after that call replace the
            ' ones assigned before it.
            Dim graph As New ChartBox.BG_ScatterAVGChart
            graph.Width = 690
            graph.Height = 450
            ' The y axis label joins the BG text with the unit name that SBGUnit selects from the
            ' BGUnit group, for example "BG (unit)".
            graph.YLabel = MainForm.rm.GetString("BG") & " (" & getGroupContext(Lang, "BGUnit", My.Settings.SBGUnit) & ")"
            graph.PicColor = Color.LightBlue
            graph.TargetColor = Color.LightGray
            graph.BGLegend = MainForm.rm.GetString("BG")
            graph.BGAVGLegend = MainForm.rm.GetString("RAVG") & "(" & MainForm.rm.GetString("BG") & ")"
            graph.initializeGraphSheet()

            graph.ShowLegend = True
            graph.ShowTitle = True
            graph.TitleHeight = 28
            graph.TitleBackColor = Color.Black
            graph.TitleFontColor = Color.White
            graph.TitleFontSize = 14
            graph.Title = ComboBox1.Text

            graph.PicColor = Color.White
            graph.ChartColor = Color.MintCream
            graph.TargetColor = Color.Moccasin

            ' A single GetData bound to this user serves both the scatter query and the average
            ' query of whichever grouping is chosen.
            Dim gsql As New GetData(UserID)

            ' A missing selection converts to 0 and falls to Case Else, which draws the same date
            ' grouping as the MDate case.
            Select Case CType(ChartGroupComboBox1.ComboBox1.SelectedValue, Int16)
                ' Every grouping runs the same two passes. Scatter rows become points through
                ' AddPoint, and average rows through AddAVGPoint. Both passes insert placeholders
                ' for x values that are missing between consecutive rows, which relies on each
                ' table being sorted ascending by XAis. A difference of 0 (several readings on one
                ' x) or a negative difference inserts nothing. The grouping only decides how the
                ' distance between two rows is measured and how the padding is labelled.
                Case GetData.ChartGroup.MSlot
                    graph.XLabel = getGroupContext(Lang, "chartgroup", GetData.ChartGroup.MSlot)

                    ' Slot names in XAis are turned into numeric codes with getGroupCde in the
                    ' slot group, so gaps are measured in codes. The padding labels are turned
                    ' back into slot text with getGroupContext.
                    Dim scatterTable As DataTable = gsql.getBGChartScatterData1(GetData.ChartGroup.MSlot, datefrom, dateto, Lang, CType(slot, Int16), ifAll)
                    Dim i As Integer = 0
                    While i <= scatterTable.Rows.Count - 1
                        'xais is normal,gap =1
                        If i > 0 AndAlso getGroupCde(Lang, "slot", scatterTable.Rows(i).Item("XAis").ToString) - getGroupCde(Lang, "slot", scatterTable.Rows(i - 1).Item("XAis").ToString) > 1 Then
                            ' Example: previous slot code 2, current code 5, so j runs 1 to 2 and
                            ' the loop inserts slots 3 and 4.
                            For j As Integer = 1 To getGroupCde(Lang, "slot", scatterTable.Rows(i).Item("XAis").ToString) - getGroupCde(Lang, "slot", scatterTable.Rows(i - 1).Item("XAis").ToString) - 1
                                Dim sourcename As String = ""
                                Dim xname As String = getGroupContext(Lang, "slot", getGroupCde(Lang, "slot", scatterTable.Rows(i - 1).Item("XAis").ToString) + j)
                                ' A padding point has an empty source name and the value 0, so it
                                ' reserves a place on the x axis for a slot that has no readings.
                                graph.AddPoint(xname, sourcename, 0)
                            Next
                        End If
                        ' The point's source name is the reading's date in short date format and
                        ' its time in short time format, separated by a space.
                        Dim bgname As String = Format(scatterTable.Rows(i).Item("MR_Date"), "d") & " " & Format(scatterTable.Rows(i).Item("MR_Time"), "t")
                        ' Scatter values are converted with chFormValue_BG and then passed through
                        ' Round4To5. The average series below uses chFormValue_BG alone, without
                        ' Round4To5.
                        graph.AddPoint(scatterTable.Rows(i).Item("XAis").ToString, bgname, Round4To5(chFormValue_BG(CType(scatterTable.Rows(i).Item("MR_Value1"), Single))))
                        i = i + 1
                    End While
                    ' The average table is padded separately with AddAVGPoint(0), so the average
                    ' series skips the same missing slot codes as the scatter pass, provided both
                    ' tables hold the same slots.
                    Dim avgTable As DataTable = gsql.getBGChartScatterAVGData1(GetData.ChartGroup.MSlot, datefrom, dateto, Lang, CType(slot, Int16), ifAll)
                    Dim avgIndex As Integer = 0
                    While avgIndex <= avgTable.Rows.Count - 1
                        'xais is normal,gap =1
                        If avgIndex > 0 AndAlso getGroupCde(Lang, "slot", avgTable.Rows(avgIndex).Item("XAis").ToString) - getGroupCde(Lang, "slot", avgTable.Rows(avgIndex - 1).Item("XAis").ToString) > 1 Then
                            For j As Integer = 1 To getGroupCde(Lang, "slot", avgTable.Rows(avgIndex).Item("XAis").ToString) - getGroupCde(Lang, "slot", avgTable.Rows(avgIndex - 1).Item("XAis").ToString) - 1
                                graph.AddAVGPoint(0)
                            Next
                        End If
                        graph.AddAVGPoint(chFormValue_BG(CType(avgTable.Rows(avgIndex).Item("MR_Avg"), Single)))
                        avgIndex = avgIndex + 1
                    End While
                ' Same two passes as the slot case, but the x values are coded through the
                ' WeekDayName group. Padding only runs forward, so a step from a higher day code
                ' back to a lower one adds no points.
                Case GetData.ChartGroup.MWeek
                    graph.XLabel = getGroupContext(Lang, "chartgroup", GetData.ChartGroup.MWeek)
                    Dim scatterTable As DataTable = gsql.getBGChartScatterData1(GetData.ChartGroup.MWeek, datefrom, dateto, Lang, CType(slot, Int16), ifAll)
                    Dim i As Integer = 0
                    While i <= scatterTable.Rows.Count - 1
                        If i > 0 AndAlso getGroupCde(Lang, "WeekDayName", scatterTable.Rows(i).Item("XAis").ToString) - getGroupCde(Lang, "WeekDayName", scatterTable.Rows(i - 1).Item("XAis").ToString) > 1 Then
                            For j As Integer = 1 To getGroupCde(Lang, "WeekDayName", scatterTable.Rows(i).Item("XAis").ToString) - getGroupCde(Lang, "WeekDayName", scatterTable.Rows(i - 1).Item("XAis").ToString) - 1
                                Dim sourcename As String = ""
                                Dim xname As String = getGroupContext(Lang, "WeekDayName", getGroupCde(Lang, "WeekDayName", scatterTable.Rows(i - 1).Item("XAis").ToString) + j)
                                graph.AddPoint(xname, sourcename, 0)
                            Next
                        End If
                        Dim bgname As String = Format(scatterTable.Rows(i).Item("MR_Date"), "d") & " " & Format(scatterTable.Rows(i).Item("MR_Time"), "t")
                        graph.AddPoint(scatterTable.Rows(i).Item("XAis").ToString, bgname, Round4To5(chFormValue_BG(CType(scatterTable.Rows(i).Item("MR_Value1"), Single))))
                        i = i + 1
                    End While

                    Dim avgTable As DataTable = gsql.getBGChartScatterAVGData1(GetData.ChartGroup.MWeek, datefrom, dateto, Lang, CType(slot, Int16), ifAll)
                    Dim avgIndex As Integer = 0
                    While avgIndex <= avgTable.Rows.Count - 1
                        'xais is normal,gap =1
                        If avgIndex > 0 AndAlso getGroupCde(Lang, "WeekDayName", avgTable.Rows(avgIndex).Item("XAis").ToString) - getGroupCde(Lang, "WeekDayName", avgTable.Rows(avgIndex - 1).Item("XAis").ToString) > 1 Then
                            For j As Integer = 1 To getGroupCde(Lang, "WeekDayName", avgTable.Rows(avgIndex).Item("XAis").ToString) - getGroupCde(Lang, "WeekDayName", avgTable.Rows(avgIndex - 1).Item("XAis").ToString) - 1
                                graph.AddAVGPoint(0)
                            Next
                        End If
                        graph.AddAVGPoint(chFormValue_BG(CType(avgTable.Rows(avgIndex).Item("MR_Avg"), Single)))
                        avgIndex = avgIndex + 1
                    End While
                ' Here XAis is already an integer, so gaps are measured by plain subtraction and
                ' each padding label is the number itself converted with CStr.
                Case GetData.ChartGroup.MTime
                    graph.XLabel = getGroupContext(Lang, "chartgroup", GetData.ChartGroup.MTime)
                    Dim scatterTable As DataTable = gsql.getBGChartScatterData1(GetData.ChartGroup.MTime, datefrom, dateto, Lang, CType(slot, Int16), ifAll)
                    Dim i As Integer = 0
                    While i <= scatterTable.Rows.Count - 1
                        If i > 0 AndAlso CType(scatterTable.Rows(i).Item("XAis"), Integer) - CType(scatterTable.Rows(i - 1).Item("XAis"), Integer) > 1 Then
                            ' Example: rows with XAis 7 and then 10 give j from 1 to 2, which adds
                            ' padding points labelled 8 and 9.
                            For j As Integer = 1 To CType(scatterTable.Rows(i).Item("XAis"), Integer) - CType(scatterTable.Rows(i - 1).Item("XAis"), Integer) - 1
                                Dim sourcename As String = ""
                                graph.AddPoint(CStr(CType(scatterTable.Rows(i - 1).Item("XAis"), Integer) + j), sourcename, 0)
                            Next
                        End If
                        Dim bgname As String = Format(scatterTable.Rows(i).Item("MR_Date"), "d") & " " & Format(scatterTable.Rows(i).Item("MR_Time"), "t")
                        graph.AddPoint(scatterTable.Rows(i).Item("XAis").ToString, bgname, Round4To5(chFormValue_BG(CType(scatterTable.Rows(i).Item("MR_Value1"), Single))))
                        i = i + 1
                    End While

                    Dim avgTable As DataTable = gsql.getBGChartScatterAVGData1(GetData.ChartGroup.MTime, datefrom, dateto, Lang, CType(slot, Int16), ifAll)
                    Dim avgIndex As Integer = 0
                    While avgIndex <= avgTable.Rows.Count - 1
                        'xais is normal,gap =1
                        If avgIndex > 0 AndAlso CType(avgTable.Rows(avgIndex).Item("XAis"), Integer) - CType(avgTable.Rows(avgIndex - 1).Item("XAis"), Integer) > 1 Then
                            For j As Integer = 1 To CType(avgTable.Rows(avgIndex).Item("XAis"), Integer) - CType(avgTable.Rows(avgIndex - 1).Item("XAis"), Integer) - 1
                                graph.AddAVGPoint(0)
                            Next
                        End If
                        graph.AddAVGPoint(chFormValue_BG(CType(avgTable.Rows(avgIndex).Item("MR_Avg"), Single)))
                        avgIndex = avgIndex + 1
                    End While
                ' Here XAis holds a date. DateDiff counts whole days between consecutive rows, and
                ' each missing day is added with value 0.
                Case GetData.ChartGroup.MDate
                    graph.XLabel = getGroupContext(Lang, "chartgroup", GetData.ChartGroup.MDate)

                    Dim scatterTable As DataTable = gsql.getBGChartScatterData1(GetData.ChartGroup.MDate, datefrom, dateto, Lang, CType(slot, Int16), ifAll)
                    Dim i As Integer = 0
                    While i <= scatterTable.Rows.Count - 1
                        If i > 0 AndAlso DateDiff(DateInterval.Day, CType(scatterTable.Rows(i - 1).Item("XAis"), Date), CType(scatterTable.Rows(i).Item("XAis"), Date)) > 1 Then
                            ' Example: two rows three days apart give DateDiff 3, so j runs 1 to 2
                            ' and the two days in between are added, each labelled with its short
                            ' date.
                            For j As Integer = 1 To DateDiff(DateInterval.Day, CType(scatterTable.Rows(i - 1).Item("XAis"), Date), CType(scatterTable.Rows(i).Item("XAis"), Date)) - 1
                                Dim bgname As String = ""
                                graph.AddPoint(DateAdd(DateInterval.Day, j, CType(scatterTable.Rows(i - 1).Item("XAis"), Date)).ToString("d"), bgname, 0)
                            Next
                        End If
                        Dim bgname1 As String = Format(scatterTable.Rows(i).Item("MR_Date"), "d") & " " & Format(scatterTable.Rows(i).Item("MR_Time"), "t")
                        ' The x label is XAis formatted with "d", the same short date format the
                        ' padding labels use, so real days and padded days share one label style.
                        graph.AddPoint(Format(scatterTable.Rows(i).Item("XAis"), "d"), bgname1, Round4To5(chFormValue_BG(CType(scatterTable.Rows(i).Item("MR_Value1"), Single))))
                        i = i + 1
                    End While

                    Dim avgTable As DataTable = gsql.getBGChartScatterAVGData1(GetData.ChartGroup.MDate, datefrom, dateto, Lang, CType(slot, Int16), ifAll)
                    Dim avgIndex As Integer = 0
                    While avgIndex <= avgTable.Rows.Count - 1
                        'xais is normal,gap<>1
                        If avgIndex > 0 AndAlso DateDiff(DateInterval.Day, CType(avgTable.Rows(avgIndex - 1).Item("XAis"), Date), CType(avgTable.Rows(avgIndex).Item("XAis"), Date)) > 1 Then
                            ' Average padding counts missing days exactly as the scatter pass
                            ' does, adding one zero average per day skipped.
                            For j As Integer = 1 To DateDiff(DateInterval.Day, CType(avgTable.Rows(avgIndex - 1).Item("XAis"), Date), CType(avgTable.Rows(avgIndex).Item("XAis"), Date)) - 1
                                graph.AddAVGPoint(0)
                            Next
                        End If
                        graph.AddAVGPoint(chFormValue_BG(CType(avgTable.Rows(avgIndex).Item("MR_Avg"), Single)))
                        avgIndex = avgIndex + 1
                    End While

                Case Else
                    graph.XLabel = getGroupContext(Lang, "chartgroup", GetData.ChartGroup.MDate)

                    Dim scatterTable As DataTable = gsql.getBGChartScatterData1(GetData.ChartGroup.MDate, datefrom, dateto, Lang, CType(slot, Int16), ifAll)
                    Dim bg As String = ""
                    Dim i As Integer = 0
                    While i <= scatterTable.Rows.Count - 1
                        If i > 0 AndAlso DateDiff(DateInterval.Day, CType(scatterTable.Rows(i - 1).Item("XAis"), Date), CType(scatterTable.Rows(i).Item("XAis"), Date)) > 1 Then
                            For j As Integer = 1 To DateDiff(DateInterval.Day, CType(scatterTable.Rows(i - 1).Item("XAis"), Date), CType(scatterTable.Rows(i).Item("XAis"), Date)) - 1
                                ' bg is shared by padding points and real points, so it is cleared
                                ' before each padding point to keep the previous reading's date
                                ' and time off it.
                                bg = ""
                                graph.AddPoint(DateAdd(DateInterval.Day, j, CType(scatterTable.Rows(i - 1).Item("XAis"), Date)).ToString("d"), bg, 0)
                            Next
                        End If
                        bg = Format(scatterTable.Rows(i).Item("MR_Date"), "d") & " " & Format(scatterTable.Rows(i).Item("MR_Time"), "t")
                        graph.AddPoint(Format(scatterTable.Rows(i).Item("XAis"), "d"), bg, Round4To5(chFormValue_BG(CType(scatterTable.Rows(i).Item("MR_Value1"), Single))))
                        i = i + 1
                    End While

                    Dim avgTable As DataTable = gsql.getBGChartScatterAVGData1(GetData.ChartGroup.MDate, datefrom, dateto, Lang, CType(slot, Int16), ifAll)
                    Dim avgIndex As Integer = 0
                    While avgIndex <= avgTable.Rows.Count - 1
                        'xais is normal,gap<>1
                        If avgIndex > 0 AndAlso DateDiff(DateInterval.Day, CType(avgTable.Rows(avgIndex - 1).Item("XAis"), Date), CType(avgTable.Rows(avgIndex).Item("XAis"), Date)) > 1 Then
                            For j As Integer = 1 To DateDiff(DateInterval.Day, CType(avgTable.Rows(avgIndex - 1).Item("XAis"), Date), CType(avgTable.Rows(avgIndex).Item("XAis"), Date)) - 1
                                graph.AddAVGPoint(0)
                            Next
                        End If
                        graph.AddAVGPoint(chFormValue_BG(CType(avgTable.Rows(avgIndex).Item("MR_Avg"), Single)))
                        avgIndex = avgIndex + 1
                    End While
            End Select

            ' SBGUnit selects the y axis step settings. Any value other than 1 or 2 leaves
            ' YUnitLabel and MaxyDivInteger as the chart holds them after initializeGraphSheet.
            If My.Settings.SBGUnit = 1 Then
                graph.YUnitLabel = 20
                graph.MaxyDivInteger = 1
            ElseIf My.Settings.SBGUnit = 2 Then
                graph.YUnitLabel = 1
                graph.MaxyDivInteger = 18
            End If

            ' The targets are converted to the display unit, then Fix drops the fraction before
            ' CUShort, so 7.8 becomes 7 instead of rounding to 8. A negative result, or one above
            ' 65535, throws and ends in the Catch.
            graph.UTarget = CUShort(Fix(chFormValue_BG(getUserTarget(UserID, TargetType.UpperTarget))))
            graph.FTarget = CUShort(Fix(chFormValue_BG(getUserTarget(UserID, TargetType.LowerTarget))))

            ' DrawGraph must follow all points, targets and axis settings, and saveGraph is read
            ' only after DrawGraph has run. Setting graph to Nothing afterwards leaves ttByte as
            ' the only reference this form keeps.
            graph.DrawGraph()
            ttByte = graph.saveGraph
            graph = Nothing
            Return ttByte
        Catch ex As Exception
            MessageBox.Show(ex.Message)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Builds the DataSet that the BGReport binds to: table Images holds one row with the chart
    ''' bytes, and table DataResult holds the readings. It then fills the report parameters from the
    ''' profile, targets and statistics, and shows the report modally. Nothing here is inside a Try,
    ''' so a failing query or cast ends the handler with the wait cursor still set.
    ''' </summary>
    Private Sub PB_OK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PB_OK.Click
        BgDataCondition1.Label3.Focus()
        ' The wait cursor covers the chart render and all queries, and it is reset just before the
        ' viewer opens.
        Me.Cursor = Cursors.WaitCursor
        Dim ds As New DataSet()
        ' Table order matters, because later code addresses Images as Tables(0) and DataResult as
        ' Tables(1).
        ds.Tables.Add("Images")
        ds.Tables(0).Columns.Add("img", Type.GetType("System.Byte[]"))
        Dim r As DataRow = ds.Tables(0).NewRow
        ' getChart can return Nothing after showing its error; the row is still added with that
        ' value.
        Dim bytes() As Byte = getChart()
        r.Item(0) = bytes
        ds.Tables(0).Rows.Add(r)

        ds.Tables.Add("DataResult")
        ' Rows are copied into this table by position, so RData's columns must come in this same
        ' order and must not number more than these six.
        ds.Tables(1).Columns.Add("MR_Date", Type.GetType("System.DateTime"))
        ds.Tables(1).Columns.Add("MR_Time", Type.GetType("System.DateTime"))
        ds.Tables(1).Columns.Add("MR_Slot", Type.GetType("System.Int32"))
        ds.Tables(1).Columns.Add("MR_Value1", Type.GetType("System.String"))
        ds.Tables(1).Columns.Add("LI_Context", Type.GetType("System.String"))
        ds.Tables(1).Columns.Add("MR_Note", Type.GetType("System.String"))

        Dim gd As New GetData(UserID)

        Dim ifAll As Boolean
        ' Same ifAll rule as in getChart; change both together.
        If CInt(BgDataCondition1.ComboBox1.SelectedValue) = 5 AndAlso BgDataCondition1.RadioButton1.Checked = True Then
            ifAll = True
        Else : ifAll = False
        End If

        Dim DateFrom As Date = BgDataCondition1.DTP_BGFrom.Value.Date
        Dim DateTo As Date = BgDataCondition1.DTP_BGTo.Value.Date()
        Dim Slot As Integer = CInt(BgDataCondition1.SlotComboBox1.ComboBox1.SelectedValue)

        ' Uses the same date range, slot and ifAll as the chart, but in a different argument
        ' order: Lang comes before ifAll here.
        Dim RData As DataTable = gd.getBGReportData(DateFrom, DateTo, CType(Slot, Int16), Lang, ifAll)
        Dim meterLookup As New GetData
        meterLookup.getUSSMeterID(UserID)
        Dim roundStatus As Boolean = True

        ' Each reading is copied field by field. Column 3, MR_Value1, is then read back as a
        ' Single and replaced by BGValueTransfer's result with roundStatus True. A value that does
        ' not convert to Single throws here.
        For x As Integer = 0 To RData.Rows.Count - 1
            Dim dr As DataRow = ds.Tables(1).NewRow
            For ycou As Integer = 0 To RData.Columns.Count - 1
                dr.Item(ycou) = RData.Rows(x).Item(ycou)
            Next
            dr.Item(3) = BGValueTransfer(CType(dr.Item(3), Single), roundStatus)
            ds.Tables(1).Rows.Add(dr)
        Next
        Dim report As New BGReport()
        ' The data source is attached before any parameter is set.
        report.SetDataSource(ds)

        report.SetParameterValue("ReportTitle", ComboBox1.Text)

        'get userdata
        report.SetParameterValue("UserName", getUserData(UserID, UserDataType.Name))
        ' The birthday value from getUserData must convert to Date, or this line throws.
        report.SetParameterValue("Birthday", CType(getUserData(UserID, UserDataType.Birthdat), Date))
        report.SetParameterValue("Sex", getUserData(UserID, UserDataType.Sex))
        ' With SHeightUnit 1 the report shows Height followed by a space and its unit name. With 2
        ' it joins Height1 and Height2 with the feet and inch texts and no spaces. Any other value
        ' leaves Height unset.
        If My.Settings.SHeightUnit = 1 Then
            report.SetParameterValue("Height", Round4To5(CType(getUserData(UserID, UserDataType.Height), Single)).ToString & " " & getGroupContext(Lang, "HeightUnit", My.Settings.SHeightUnit))
        ElseIf My.Settings.SHeightUnit = 2 Then
            report.SetParameterValue("Height", Round4To5(CType(getUserData(UserID, UserDataType.Height1), Single)).ToString & MainForm.rm.GetString("UserProfile_feet") & Round4To5(CType(getUserData(UserID, UserDataType.Height2), Single)).ToString & MainForm.rm.GetString("UserProfile_inch"))
        End If

        ' Weight goes through chFormValue_Weight and Round4To5, and the unit name that follows it
        ' comes from SWeightUnit.
        report.SetParameterValue("Weight", Round4To5(chFormValue_Weight(CType(getUserData(UserID, UserDataType.Weight), Single))).ToString & " " & getGroupContext(Lang, "WeightUnit", My.Settings.SWeightUnit))

        ' With SBGUnit 1 the targets pass through chFormValue_BG; with 2 they come from
        ' getUserTargetF without that conversion. Any other value leaves UTraget and LTraget
        ' unset.
        If My.Settings.SBGUnit = 1 Then
            report.SetParameterValue("UTraget", chFormValue_BG(getUserTarget(UserID, TargetType.UpperTarget)))
            report.SetParameterValue("LTraget", chFormValue_BG(getUserTarget(UserID, TargetType.LowerTarget)))
        ElseIf My.Settings.SBGUnit = 2 Then
            report.SetParameterValue("UTraget", getUserTargetF(UserID, TargetType.UpperTarget))
            report.SetParameterValue("LTraget", getUserTargetF(UserID, TargetType.LowerTarget))
        End If
        report.SetParameterValue("BG_Unit", getGroupContext(Lang, "BGUnit", My.Settings.SBGUnit))
        ' BG_UnitType receives the raw setting number, while BG_Unit receives its display name.
        report.SetParameterValue("BG_UnitType", My.Settings.SBGUnit)

        ' UT and LT come from getUserTarget without the chFormValue_BG step used for display, and
        ' are then narrowed to Integer.
        Dim UT As Integer = getUserTarget(UserID, TargetType.UpperTarget)
        Dim LT As Integer = getUserTarget(UserID, TargetType.LowerTarget)
        ' The four getBGReportSTData calls differ only in their last two arguments: (0,0), (UT,0),
        ' (UT,LT) and (0,LT). Their results fill the parameters ending in 1, 2, 3 and 4. Each call
        ' reads only Rows(0), so each query must return at least one row.
        Dim stdata As DataTable = gd.getBGReportSTData(DateFrom, DateTo, CType(Slot, Int16), ifAll, 0, 0)

        ' A DBNull aggregate is reported as 0 instead of failing the cast. VCOU is passed as
        ' returned, AVG and SD are converted only, and Max and Min are converted and then rounded
        ' with Round4To5.
        report.SetParameterValue("N1", If(IsDBNull(stdata.Rows(0).Item("VCOU")), 0, stdata.Rows(0).Item("VCOU")))
        report.SetParameterValue("AVG1", If(IsDBNull(stdata.Rows(0).Item("VAVG")), 0, chFormValue_BG(CType(stdata.Rows(0).Item("VAVG"), Single))))
        report.SetParameterValue("Max1", If(IsDBNull(stdata.Rows(0).Item("VMAX")), 0, Round4To5(chFormValue_BG(CType(stdata.Rows(0).Item("VMAX"), Single)))))
        report.SetParameterValue("Min1", If(IsDBNull(stdata.Rows(0).Item("VMIN")), 0, Round4To5(chFormValue_BG(CType(stdata.Rows(0).Item("VMIN"), Single)))))
        report.SetParameterValue("SD1", If(IsDBNull(stdata.Rows(0).Item("VSD")), 0, chFormValue_BG(CType(stdata.Rows(0).Item("VSD"), Single))))

        stdata = gd.getBGReportSTData(DateFrom, DateTo, CType(Slot, Int16), ifAll, UT, 0)
        report.SetParameterValue("N2", If(IsDBNull(stdata.Rows(0).Item("VCOU")), 0, stdata.Rows(0).Item("VCOU")))
        report.SetParameterValue("AVG2", If(IsDBNull(stdata.Rows(0).Item("VAVG")), 0, chFormValue_BG(CType(stdata.Rows(0).Item("VAVG"), Single))))
        report.SetParameterValue("Max2", If(IsDBNull(stdata.Rows(0).Item("VMAX")), 0, Round4To5(chFormValue_BG(CType(stdata.Rows(0).Item("VMAX"), Single)))))
        report.SetParameterValue("Min2", If(IsDBNull(stdata.Rows(0).Item("VMIN")), 0, Round4To5(chFormValue_BG(CType(stdata.Rows(0).Item("VMIN"), Single)))))
        report.SetParameterValue("SD2", If(IsDBNull(stdata.Rows(0).Item("VSD")), 0, chFormValue_BG(CType(stdata.Rows(0).Item("VSD"), Single))))

        stdata = gd.getBGReportSTData(DateFrom, DateTo, CType(Slot, Int16), ifAll, UT, LT)
        report.SetParameterValue("N3", If(IsDBNull(stdata.Rows(0).Item("VCOU")), 0, stdata.Rows(0).Item("VCOU")))
        report.SetParameterValue("AVG3", If(IsDBNull(stdata.Rows(0).Item("VAVG")), 0, chFormValue_BG(CType(stdata.Rows(0).Item("VAVG"), Single))))
        report.SetParameterValue("Max3", If(IsDBNull(stdata.Rows(0).Item("VMAX")), 0, Round4To5(chFormValue_BG(CType(stdata.Rows(0).Item("VMAX"), Single)))))
        report.SetParameterValue("Min3", If(IsDBNull(stdata.Rows(0).Item("VMIN")), 0, Round4To5(chFormValue_BG(CType(stdata.Rows(0).Item("VMIN"), Single)))))
        report.SetParameterValue("SD3", If(IsDBNull(stdata.Rows(0).Item("VSD")), 0, chFormValue_BG(CType(stdata.Rows(0).Item("VSD"), Single))))

        stdata = gd.getBGReportSTData(DateFrom, DateTo, CType(Slot, Int16), ifAll, 0, LT)
        report.SetParameterValue("N4", If(IsDBNull(stdata.Rows(0).Item("VCOU")), 0, stdata.Rows(0).Item("VCOU")))
        report.SetParameterValue("AVG4", If(IsDBNull(stdata.Rows(0).Item("VAVG")), 0, chFormValue_BG(CType(stdata.Rows(0).Item("VAVG"), Single))))
        report.SetParameterValue("Max4", If(IsDBNull(stdata.Rows(0).Item("VMAX")), 0, Round4To5(chFormValue_BG(CType(stdata.Rows(0).Item("VMAX"), Single)))))
        report.SetParameterValue("Min4", If(IsDBNull(stdata.Rows(0).Item("VMIN")), 0, Round4To5(chFormValue_BG(CType(stdata.Rows(0).Item("VMIN"), Single)))))
        report.SetParameterValue("SD4", If(IsDBNull(stdata.Rows(0).Item("VSD")), 0, chFormValue_BG(CType(stdata.Rows(0).Item("VSD"), Single))))

        ' The caption parameters come from MainForm.rm by key, so the report's fixed texts match
        ' the rest of the interface.
        report.SetParameterValue("TName", MainForm.rm.GetString("UserProfile_Name"))
        report.SetParameterValue("TBirthday", MainForm.rm.GetString("UserProfile_Birthday"))
        report.SetParameterValue("TSex", MainForm.rm.GetString("UserProfile_Sex"))
        report.SetParameterValue("THeight", MainForm.rm.GetString("UserProfile_Height"))
        report.SetParameterValue("TWeight", MainForm.rm.GetString("UserProfile_Weight"))
        report.SetParameterValue("TTarget", MainForm.rm.GetString("UserProfile_BG_Target"))

        report.SetParameterValue("TRange", MainForm.rm.GetString("RRange"))
        report.SetParameterValue("TNumber", MainForm.rm.GetString("RNumber"))
        report.SetParameterValue("TPercent", MainForm.rm.GetString("RPercent"))
        report.SetParameterValue("TMax", MainForm.rm.GetString("RMax"))
        report.SetParameterValue("TMin", MainForm.rm.GetString("RMin"))
        report.SetParameterValue("TAverage", MainForm.rm.GetString("RAVG"))
        report.SetParameterValue("TSD", MainForm.rm.GetString("RSD"))
        report.SetParameterValue("TAll", MainForm.rm.GetString("RAll"))
        report.SetParameterValue("TAboveTarget", MainForm.rm.GetString("RAbove"))
        report.SetParameterValue("TWithinTarget", MainForm.rm.GetString("RWithin"))
        report.SetParameterValue("TBelowTarget", MainForm.rm.GetString("RBelow"))

        report.SetParameterValue("TDate", MainForm.rm.GetString("BGDataList_DataGridView_Date"))
        report.SetParameterValue("TTime", MainForm.rm.GetString("BGDataList_DataGridView_Time"))
        report.SetParameterValue("TSlot", MainForm.rm.GetString("BGDataList_DataGridView_Slot"))
        report.SetParameterValue("TValue", MainForm.rm.GetString("BGDataList_DataGridView_Value"))
        report.SetParameterValue("TNote", MainForm.rm.GetString("Note"))

        ' The cursor is reset before ShowDialog, which blocks until the viewer closes.
        Me.Cursor = Cursors.Default

        ' The report is disposed only after the modal viewer that was given it has closed and been
        ' disposed.
        Dim frp As New ReportViewForm(report)
        frp.ShowDialog()
        frp.Dispose()
        report.Dispose()
        ' Focus returns to PB_OK once the viewer is gone.
        PB_OK.Focus()
    End Sub

    ''' <summary>
    ''' The four mouse handlers swap PB_OK's image by state: hovering and releasing show
    ''' Button_OK_Move, pressing shows Button_OK_Enter, and leaving restores Button_OK.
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

    Private Sub GroupBox1_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GroupBox1.Enter

    End Sub

    Private Sub GroupBox2_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GroupBox2.Enter

    End Sub

    Private Sub BgDataCondition1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BgDataCondition1.Load

    End Sub
End Class
