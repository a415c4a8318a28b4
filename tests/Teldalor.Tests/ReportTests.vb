Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Windows.Forms

''' <summary>
''' The glucose, pressure and temperature reports: each panel builds its report for a user
''' with readings on both sides of the targets, from 2026/12/01 to 2026/12/03, and hands it to the
''' viewer.
''' </summary>
Public Class ReportTests
    Private Const UserID As String = "rpt"

    ''' <summary>Targets: glucose 70-180, systolic 90-140, diastolic 60-90, temperature 36.0-37.5.</summary>
    Public Sub New()
        ' A fresh database per test keeps readings added by other tests out of the report ranges
        ' and counts.
        FreshDatabase()
        AddTestUser(UserID, "Report Tester", #7:00:00 AM#, #9:00:00 AM#, #11:00:00 AM#, #1:00:00 PM#, #5:00:00 PM#, #7:00:00 PM#, #10:00:00 PM#)
        ' type, day, hour, values; the 2026/11/19 readings lie outside the range the tests ask for
        Dim readings As Object(,) = {{1, 1, 7, 60, 0, 0}, {1, 1, 12, 70, 0, 0}, {1, 2, 7, 100, 0, 0}, {1, 2, 12, 180, 0, 0},
                                     {1, 3, 7, 200, 0, 0}, {1, -11, 7, 300, 0, 0},
                                     {2, 1, 8, 150, 95, 80}, {2, 2, 8, 120, 80, 70}, {2, 3, 8, 85, 55, 61}, {2, -11, 8, 200, 120, 90},
                                     {60, 1, 21, 355, 0, 0}, {60, 2, 21, 366, 0, 0}, {60, 3, 21, 380, 0, 0}, {60, -11, 21, 400, 0, 0}}
        ' Each row is type, day, hour, then up to three values; every reading is stored with 1 as
        ' AddReading's third argument.
        For i As Integer = 0 To readings.GetLength(0) - 1
            ' The day column is an offset from 2026/12/01: day 2 gives 12/02, and -11 gives
            ' AddDays(-12), which is 2026/11/19.
            Dim day As Date = #12/1/2026#.AddDays(CInt(readings(i, 1)) - 1)
            AddReading(UserID, day.AddHours(CInt(readings(i, 2))), 1, CInt(readings(i, 0)), CSng(readings(i, 3)), CSng(readings(i, 4)), CSng(readings(i, 5)))
        Next
    End Sub

    ''' <summary>
    ''' Searches the whole control tree and takes the first match; a missing name throws an index
    ''' error, so a renamed control fails the test here.
    ''' </summary>
    Private Shared Function Find(Of T As Control)(ByVal parent As Control, ByVal name As String) As T
        Return CType(parent.Controls.Find(name, True)(0), T)
    End Function

    ''' <summary>
    ''' Shows the panel, sets the date range (all hours), presses OK and returns the report the viewer
    ''' was given.
    ''' </summary>
    Private Shared Function MakeReport(ByVal panel As UserControl, ByVal condition As String, Optional ByVal dateFrom As Date = #12/1/2026#, Optional ByVal dateTo As Date = #12/3/2026#) As ReportDocument
        ' The panel is hosted in a form for the duration of one report; disposing the form at the
        ' end of the Using block takes the panel with it.
        Using host As New Form()
            host.Controls.Add(panel)
            host.Show()
            Dim cond As Control = Find(Of Control)(panel, condition)
            Find(Of RadioButton)(cond, "RadioButton2").Checked = True
            Find(Of DateTimePicker)(cond, "DTP_BGFrom").Value = dateFrom
            Find(Of DateTimePicker)(cond, "DTP_BGTo").Value = dateTo
            ' Only conditions that have an hour filter have RadioButton4; it is turned on with
            ' 00:00 to 23:59 (1439 minutes), so no reading is left out by its hour.
            If cond.Controls.Find("RadioButton4", True).Length > 0 Then
                Find(Of RadioButton)(cond, "RadioButton4").Checked = True
                Find(Of DateTimePicker)(cond, "DateTimePicker1").Value = Date.Today
                Find(Of DateTimePicker)(cond, "DateTimePicker2").Value = Date.Today.AddMinutes(1439)
            End If
            Dim report As ReportDocument = Nothing
            ' While the handler runs, the callback catches the viewer form and keeps its report
            ' source before the form is closed.
            CloseDialogs(Sub() Raise(panel, "PB_OK_Click"),
                         Sub(viewer) If TypeOf viewer Is ReportViewForm Then report = CType(Find(Of CrystalReportViewer)(viewer, "CrystalReportViewer1").ReportSource, ReportDocument))
            Assert.NotNull(report)
            Return report
        End Using
    End Function

    ''' <summary>
    ''' Values come back as strings in the bound table's row order, so an assertion on this column
    ''' checks both formatting and ordering.
    ''' </summary>
    Private Shared Function Column(ByVal report As ReportDocument, ByVal name As String) As String()
        Return report.DataSource.Tables("DataResult").Rows.Cast(Of DataRow)().Select(Function(r) Convert.ToString(r(name))).ToArray()
    End Function

    ''' <summary>
    ''' Checks count, average, max, min and SD (prefix N set, prefix AVG set, ...) of the sets first,
    ''' first + 1, ... against the rows; set 0 has no number.
    ''' </summary>
    Private Shared Sub AssertStats(ByVal report As ReportDocument, ByVal prefix As String, ByVal first As Integer, ByVal rows As Double(,))
        Dim names As String() = {"N", "AVG", "Max", "Min", "SD"}
        For r As Integer = 0 To rows.GetLength(0) - 1
            For i As Integer = 0 To 4
                ' With first 1 and prefix "S_", row 0 reads S_N1, S_AVG1 and so on, and row 1
                ' reads S_N2. With first 0 the names carry no number, so only one row is
                ' meaningful.
                Dim name As String = prefix & names(i) & If(first = 0, "", CStr(first + r))
                ' The last argument rounds both values to one decimal place before comparing them.
                Assert.Equal(rows(r, i), Convert.ToDouble(report.GetParameterValue(name)), 1)
            Next
        Next
    End Sub

    <Fact>
    Public Sub GlucoseReportHoldsReadingsProfileAndStatistics()
        Dim report As ReportDocument = MakeReport(New BGPrintReport(UserID), "BgDataCondition1")
        ' Rows run newest first, and the 300 from 11/19 is outside the range. The five values sum
        ' to 610, so the average is 122.
        Assert.Equal({"200", "180", "100", "70", "60"}, Column(report, "MR_Value1"))
        Assert.NotNull(report.DataSource.Tables("Images").Rows(0)("img"))
        Assert.Equal("Report Tester", report.GetParameterValue("UserName"))
        Assert.Equal(180.0, Convert.ToDouble(report.GetParameterValue("UTraget")))
        ' These targets split the statistics. Set 2 is above 180 (only 200), set 3 is 70 to 180
        ' inclusive (70, 100 and 180, average 116.67) and set 4 is below 70 (only 60).
        Assert.Equal(70.0, Convert.ToDouble(report.GetParameterValue("LTraget")))
        ' the targets themselves count as within
        AssertStats(report, "", 1, {{5, 122, 200, 60, 64.19}, {1, 200, 200, 200, 0}, {3, 116.67, 180, 70, 56.86}, {1, 60, 60, 60, 0}})
    End Sub

    <Fact>
    Public Sub PressureReportHoldsReadingsProfileAndStatistics()
        Dim report As ReportDocument = MakeReport(New BPPrintReport(UserID), "BpDataCondition1")
        Assert.Equal({"85", "120", "150"}, Column(report, "MR_Value1"))
        Assert.Equal({"55", "80", "95"}, Column(report, "MR_Value2"))
        Assert.Equal({"61", "70", "80"}, Column(report, "MR_Value3"))
        ' Systolic values are split at 90 and 140: 150 is above, 120 is within and 85 is below.
        ' Diastolic values are split at 60 and 90 the same way.
        AssertStats(report, "S_", 1, {{3, 118.33, 150, 85, 32.53}, {1, 150, 150, 150, 0}, {1, 120, 120, 120, 0}, {1, 85, 85, 85, 0}})
        AssertStats(report, "D_", 1, {{3, 76.67, 95, 55, 20.21}, {1, 95, 95, 95, 0}, {1, 80, 80, 80, 0}, {1, 55, 55, 55, 0}})
        ' Pulse has a single unnumbered set with no targets: (80+70+61)/3 = 70.33.
        AssertStats(report, "H_", 0, {{3, 70.33, 80, 61, 9.5}})
        Assert.Equal({"90", "140", "60", "90"}, {"Sys_LTraget", "Sys_UTraget", "Dia_LTraget", "Dia_UTraget"}.Select(Function(n) CStr(report.GetParameterValue(n))))
    End Sub

    <Fact>
    Public Sub TemperatureReportHoldsReadingsProfileAndStatistics()
        Dim report As ReportDocument = MakeReport(New ThermoPrintReport(UserID), "ThermoDataCondition1")
        ' Stored tenths 380, 366 and 355 are shown as degrees.
        Assert.Equal({"38", "36.6", "35.5"}, Column(report, "MR_Value1"))
        Assert.Equal("37.5", report.GetParameterValue("UTraget"))
        AssertStats(report, "", 1, {{3, 36.7, 38, 35.5, 1.253}, {1, 38, 38, 38, 0}, {1, 36.6, 36.6, 36.6, 0}, {1, 35.5, 35.5, 35.5, 0}})
        ' A threshold in tenths with a fraction (37.55 degrees) where the decimal separator is a comma.
        Dim culture As Globalization.CultureInfo = Threading.Thread.CurrentThread.CurrentCulture
        Dim above As DataTable = Nothing
        ' With a German culture the decimal separator is a comma, so the 375.5 threshold must
        ' survive formatting. Only the 380 reading lies above it, which gives VCOU 1.
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("de-DE")
        Try
            CloseDialogs(Sub() above = New GetData(UserID).getThermoReportSTData(#12/1/2026#, #12/3/2026#, Nothing, Nothing, False, True, 375.5F, 0))
        Finally
            ' Restoring the culture in Finally keeps later tests on the original culture even when
            ' the call throws.
            Threading.Thread.CurrentThread.CurrentCulture = culture
        End Try
        Assert.Equal(1, Convert.ToInt32(above.Rows(0)("VCOU")))
    End Sub

    <Fact>
    Public Sub RangeWithoutReadingsGivesZeros()
        For Each report As ReportDocument In {MakeReport(New BGPrintReport(UserID), "BgDataCondition1", #1/1/2027#, #1/31/2027#),
                                              MakeReport(New ThermoPrintReport(UserID), "ThermoDataCondition1", #1/1/2027#, #1/31/2027#)}
            Assert.Empty(Column(report, "MR_Value1"))
            ' New Double(3, 4) {} is a 4 by 5 array of zeros, one row for each numbered set.
            AssertStats(report, "", 1, New Double(3, 4) {})
        Next
        Dim bp As ReportDocument = MakeReport(New BPPrintReport(UserID), "BpDataCondition1", #1/1/2027#, #1/31/2027#)
        AssertStats(bp, "S_", 1, New Double(3, 4) {})
        ' Pulse has a single unnumbered set of statistics, so one row of zeros is checked.
        AssertStats(bp, "H_", 0, New Double(0, 4) {})
    End Sub

    <Fact>
    Public Sub ValuesAndTargetsFollowTheUnitSettings()
        ' mmol/L, kPa and degrees Fahrenheit; the statistics are still picked by the stored targets
        Settings.SBGUnit = 2 : Settings.SBPUnit = 2 : Settings.SThermoUnit = 2
        Dim bg As ReportDocument = MakeReport(New BGPrintReport(UserID), "BgDataCondition1")
        ' Dividing by 18 gives the mmol/L values: 200 becomes 11.1, 100 becomes 5.6 and 60 becomes
        ' 3.3.
        Assert.Equal({"11.1", "10", "5.6", "3.9", "3.3"}, Column(bg, "MR_Value1"))
        Assert.Equal(10.0, Convert.ToDouble(bg.GetParameterValue("UTraget")), 1)
        Assert.Equal(3.9, Convert.ToDouble(bg.GetParameterValue("LTraget")), 1)
        ' Set 3, within the stored 70 to 180 targets, holds 10, 5.6 and 3.9, which average 6.5.
        AssertStats(bg, "", 3, {{3, 6.5, 10, 3.9, 3.2}})

        Dim bp As ReportDocument = MakeReport(New BPPrintReport(UserID), "BpDataCondition1")
        ' Dividing by 7.5 gives kPa: 85 becomes 11.3, 120 becomes 16 and 150 becomes 20. Only 20
        ' comes from a reading above the stored 140 target.
        Assert.Equal({"11.3", "16", "20"}, Column(bp, "MR_Value1"))
        AssertStats(bp, "S_", 2, {{1, 20, 20, 20, 0}})

        Dim thermo As ReportDocument = MakeReport(New ThermoPrintReport(UserID), "ThermoDataCondition1")
        ' Converting 36.6 degrees Celsius gives 97.88, shown as 97.9. The 37.5 target becomes
        ' 99.5.
        Assert.Equal({"100.4", "97.9", "95.9"}, Column(thermo, "MR_Value1"))
        Assert.Equal(99.5, Convert.ToDouble(thermo.GetParameterValue("UTraget")), 1)
        AssertStats(thermo, "", 1, {{3, 98.1, 100.4, 95.9, 2.3}})
    End Sub
End Class
