Imports System.Globalization
Imports System.Reflection

''' <summary>
''' The three chart panels on a fresh database: readings stored for a user, the panel shown
''' and its OK pressed for a grouping, then the chart control's points and averages as the panel's
''' gap filling, the chart queries' grouping and averages and the unit conversion made them.
''' 1 Mar 2026 is a Sunday.
''' </summary>
Public Class ChartTests
    Implements IDisposable

    Private ReadOnly host As New Form

    Public Sub New()
        FreshDatabase()
        AddTestUser("ann", "Ann", #6:00:00 AM#, #8:00:00 AM#, #10:00:00 AM#, #12:00:00 PM#, #2:00:00 PM#, #6:00:00 PM#, #8:00:00 PM#)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        host.Dispose()
    End Sub

    ''' <summary>Shows the panel (its Load draws the first chart) with the date range set to 1-31 March 2026.</summary>
    Private Sub Open(ByVal panel As Control, ByVal dateFrom As DateTimePicker, ByVal dateTo As DateTimePicker)
        host.Controls.Add(panel)
        Assert.Empty(CloseDialogs(Sub() host.Show()))
        dateFrom.Value = #3/1/2026#
        dateTo.Value = #3/31/2026#
    End Sub

    ''' <summary>Picks grouping code g, presses OK; gives the points as "x=values" and the averages.</summary>
    Private Shared Function Run(ByVal panel As Control, ByVal groups As ComboBox, ByVal g As Integer, ByVal chart As ChartBox.ScatterAVGChart) As String()
        groups.SelectedIndex = g - 1
        Assert.Empty(CloseDialogs(Sub() Raise(panel, "PB_OK_Click")))
        Dim text As Func(Of Single(), String) = Function(v) String.Join("/", v.Select(Function(x) x.ToString(CultureInfo.InvariantCulture)))
        Return {String.Join(" ", chart.Points.Select(Function(p) p.XValue & "=" & text(p.Values))), String.Join(" ", chart.AVGPoints.Select(text))}
    End Function

    <Fact>
    Public Sub GlucoseChartFillsMissingDaysHoursWeekdaysAndSlotsInMmolPerLitre()
        AddReading("ann", #3/1/2026 7:30:00 AM#, 2, 1, 100)
        AddReading("ann", #3/1/2026 10:15:00 AM#, 4, 1, 140)
        AddReading("ann", #3/3/2026 7:10:00 AM#, 2, 1, 200)
        Settings.SBGUnit = 2
        Dim p As New BGChartScatter("ann")
        Open(p, p.BgDataCondition1.DTP_BGFrom, p.BgDataCondition1.DTP_BGTo)
        Dim c As ChartBox.BG_ScatterAVGChart = p.BG_ScatterAVGChart1
        Dim groups As ComboBox = p.BgDataCondition1.ChartGroupComboBox1.ComboBox1
        Dim d As Func(Of Date, String) = Function(x) Format(x, "d")

        Assert.Equal({d(#3/1/2026#) & "=5.6 " & d(#3/1/2026#) & "=7.8 " & d(#3/2/2026#) & "=0 " & d(#3/3/2026#) & "=11.1", "6.7 0 11.1"}, Run(p, groups, 1, c))
        Assert.Equal({"7=5.6 7=11.1 8=0 9=0 10=7.8", "8.3 0 0 7.8"}, Run(p, groups, 2, c))
        Assert.Equal({"Sunday=5.6 Sunday=7.8 Monday=0 Tuesday=11.1", "6.7 0 11.1"}, Run(p, groups, 3, c))
        Assert.Equal({"Before breakfast=5.6 Before breakfast=11.1 After breakfast=0 Before lunch=7.8", "8.3 0 7.8"}, Run(p, groups, 4, c))
        ' The axis and the targets in the same unit.
        Assert.Equal({1.0F, 18, 10, 3.9F}, {c.YUnitLabel, c.MaxyDivInteger, c.UTarget, c.FTarget})
        Assert.Equal("Blood Glucose ( mmol/L )", c.YLabel)
    End Sub

    <Fact>
    Public Sub PressureChartAveragesBothSeriesByWeekdayAndSavesItsPicture()
        AddReading("ann", #3/1/2026 8:00:00 AM#, 0, 2, 130, 85)
        AddReading("ann", #3/1/2026 8:00:00 PM#, 0, 2, 150, 95)
        AddReading("ann", #3/4/2026 8:30:00 AM#, 0, 2, 120, 80)
        Dim p As New BPChartScatter("ann")
        Open(p, p.BpDataCondition1.DTP_BGFrom, p.BpDataCondition1.DTP_BGTo)
        Dim c As ChartBox.BP_ScatterAVGChart = p.BP_ScatterAVGChart1

        Assert.Equal({"Sunday=130/85 Sunday=150/95 Monday=0/0 Tuesday=0/0 Wednesday=120/80", "140/90 0/0 0/0 120/80"}, Run(p, p.BpDataCondition1.BpChartGroupComboBox1.ComboBox1, 3, c))
        Assert.Equal({140.0F, 90, 90, 60}, {c.Sys_UTarget, c.Sys_LTarget, c.Dia_UTarget, c.Dia_LTarget})
        Using img As Image = Image.FromStream(New MemoryStream(c.saveGraph()))
            Assert.Equal(c.Size, img.Size)
        End Using
    End Sub

    <Fact>
    Public Sub TemperatureChartInFahrenheitByHourAndEmptyForARangeWithoutReadings()
        AddReading("ann", #3/1/2026 7:00:00 AM#, 0, 60, 365)
        AddReading("ann", #3/2/2026 9:00:00 AM#, 0, 60, 380)
        Settings.SThermoUnit = PublicFunction.ThermoUnit.Fahrenheit
        Dim p As New ThermoChartScatter("ann")
        Dim cond As BPDataCondition = p.ThermoDataCondition1
        Open(p, cond.DTP_BGFrom, cond.DTP_BGTo)
        Dim c As ChartBox.Thermo_ScatterAVGChart = p.GetType.GetProperty("thermo_ScatterAVGChart1", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(p, Nothing)

        Assert.Equal({"7=97.7 8=0 9=100.4", "97.7 0 100.4"}, Run(p, cond.BpChartGroupComboBox1.ComboBox1, 2, c))
        Assert.Equal({20.0F, 130, 99, 96}, {c.YUnitLabel, c.YAixsMax, c.UTarget, c.FTarget})

        cond.DTP_BGFrom.Value = #1/1/2020#
        cond.DTP_BGTo.Value = #1/31/2020#
        Assert.Equal({"", ""}, Run(p, cond.BpChartGroupComboBox1.ComboBox1, 1, c))
    End Sub

End Class
