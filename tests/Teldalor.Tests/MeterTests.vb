''' <summary>
''' Download, clear and clock through the program's meter classes against the meter
''' stand-ins, each reading the meter file named by TELDALOR_METER.
''' </summary>
Public Class MeterTests
    Implements IDisposable

    Private ReadOnly MeterFile As String = Path.GetTempFileName()
    Private ReadOnly UserID As String = "mt" & Guid.NewGuid.ToString("N").Substring(0, 8)
    Private SerialName As String
    Private SerialID As String

    Public Sub New()
        FreshDatabase()
        Environment.SetEnvironmentVariable("TELDALOR_METER", MeterFile)
        Dim data As New GetData
        ' A single-user serial meter of the seed that takes its own ID as model (not TD4225/TD3215).
        For Each row As DataRow In data.getMeterInfo.Rows
            Dim order As Integer = Convert.ToInt32(row("OrderNo"))
            If Not data.getMeterType(order) AndAlso data.getMeterUserNo(order) <= 1 AndAlso Not {"TD4225", "TD3215"}.Contains(row("MeterID").ToString) AndAlso SerialName Is Nothing Then
                SerialName = row("MeterName").ToString
                SerialID = row("MeterID").ToString
            End If
        Next
        ' A user whose slot times end at 06:00, 08:00, 11:00, 13:00, 17:00, 19:00 and 22:00.
        AddTestUser(UserID, UserID, #6:00:00 AM#, #8:00:00 AM#, #11:00:00 AM#, #1:00:00 PM#, #5:00:00 PM#, #7:00:00 PM#, #10:00:00 PM#)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Environment.SetEnvironmentVariable("TELDALOR_METER", Nothing)
        File.Delete(MeterFile)
    End Sub

    Private Sub WriteMeter(ByVal ParamArray lines() As String)
        File.WriteAllLines(MeterFile, lines)
    End Sub

    Private Function Said(ByVal key As String) As String
        Return MainForm.rm.GetString("FormTitle") & ": " & MainForm.rm.GetString(key)
    End Function

    Private Function Linked() As DownLoadDataClass
        Dim dl As New DownLoadDataClass(SerialName, 3)
        Assert.True(dl.OpenComPort)
        Return dl
    End Function

    <Fact>
    Public Sub DownloadStoresNewReadingsOnce()
        WriteMeter(SerialID, "2026/12/01,07:30,1,126,AC", "2026/12/01,08:00,2,128,84,70", "2026/12/02,21:10,60,36.6,25.0")
        Dim dl As DownLoadDataClass = Linked()
        Dim panel As New DownLoadData(UserID)
        Assert.Equal(3, panel.SaveReadings(dl.getLastNRecord(100)))
        Assert.Equal(0, panel.SaveReadings(dl.getLastNRecord(100)))
        Dim bp As DataRow = New GetData(UserID).getBPData(Nothing, Nothing, Nothing, Nothing, True, True).Rows(0)
        Assert.Equal({128.0F, 84.0F, 70.0F}, {CSng(bp("MR_Value1")), CSng(bp("MR_Value2")), CSng(bp("MR_Value3"))})
    End Sub

    ''' <summary>
    ''' Between the first and third slot times the meal flag picks the slot (AC the first of the
    ''' pair, PC the second); without one the time does. Temperatures are kept in tenths.
    ''' </summary>
    <Fact>
    Public Sub DownloadSlotsAndThermometerTenths()
        WriteMeter(SerialID, "2026/12/01,07:30,1,101,AC", "2026/12/02,07:30,1,102,PC", "2026/12/03,09:00,1,103,Gen", "2026/12/04,05:00,1,104,Gen", "2026/12/05,21:10,60,36.6,25.0")
        Dim panel As New DownLoadData(UserID)
        Assert.Equal(5, panel.SaveReadings(Linked().getLastNRecord(100)))
        Dim data As New GetData(UserID)
        Dim slots = data.getBGData(Nothing, Nothing, 0, "en", True).Rows.Cast(Of DataRow).OrderBy(Function(r) CSng(r("MR_Value1"))).Select(Function(r) Convert.ToInt32(r("MR_Slot")))
        Assert.Equal({2, 3, 3, 1}, slots.ToArray)
        Assert.Equal(366.0F, CSng(data.getThermoData(Nothing, Nothing, Nothing, Nothing, True, True).Rows(0)("MR_Value1")))
    End Sub

    ''' <summary>
    ''' A HID meter through the library: the same readings in the same form, temperatures in
    ''' tenths too.
    ''' </summary>
    <Fact>
    Public Sub HidDownload()
        WriteMeter("TD4243", "2026/12/01,07:30,1,126,AC", "2026/12/01,08:00,2,128,84,70", "2026/12/02,21:10,60,36.6,25.0")
        Dim hid As New DownLoadPCLinkLib("TD-4243")
        Assert.True(hid.ComWithMeter)
        Dim panel As New DownLoadData(UserID)
        Assert.Equal(3, panel.SaveReadings(hid.getLastNRecord(100)))
        Assert.Equal(0, panel.SaveReadings(hid.getLastNRecord(100)))
        hid.disConnect()
        Assert.Equal(366.0F, CSng(New GetData(UserID).getThermoData(Nothing, Nothing, Nothing, Nothing, True, True).Rows(0)("MR_Value1")))
    End Sub

    ''' <summary>
    ''' A TD4255 tells the index of its last reading, 65535 when it holds none.
    ''' </summary>
    <Fact>
    Public Sub EmptyMeterCounts()
        WriteMeter("TD4255", "2026/12/01,07:30,1,126,AC", "2026/12/01,09:30,1,127,PC")
        Dim hid As New DownLoadPCLinkLib("TD-4255")
        Assert.True(hid.ComWithMeter)
        Assert.Equal(2, hid.getLastNRecord(100).Rows.Count)
        Assert.True(hid.clearMemory(0))
        Dim shown As List(Of String) = CloseDialogs(Sub() Assert.Null(hid.getLastNRecord(100)))
        hid.disConnect()
        Assert.Equal({Said("Msg_NoDataInMeter")}, shown)
    End Sub

    <Fact>
    Public Sub ClearEmptiesTheMeter()
        WriteMeter(SerialID, "2026/12/01,07:30,1,126,AC")
        Dim dl As DownLoadDataClass = Linked()
        Assert.True(dl.ClearMemory())
        Assert.Equal({SerialID}, File.ReadAllLines(MeterFile))
        Dim shown As List(Of String) = CloseDialogs(Sub() Assert.Null(dl.getLastNRecord(100)))
        Assert.Equal({Said("Msg_NoDataInMeter")}, shown)
    End Sub

    ''' <summary>
    ''' The meter panel's clear tab clears the serial meter it linked to (TD-4225), though the clock
    ''' tab has picked a HID meter since.
    ''' </summary>
    <Fact>
    Public Sub MeterSetClearsTheMeterItLinked()
        WriteMeter("TD4225A", "2026/12/01,07:30,1,126,AC")
        Using host As New Form
            Dim ms As New MeterSet(UserID)
            host.Controls.Add(ms)
            host.Show()
            ms.CB_Meter.SelectedIndex = ms.CB_Meter.FindStringExact("TD-4225")
            ms.CheckBox1.Checked = False
            ms.TB_Com.Text = "3"
            Assert.Equal({Said("Msg_ComOK")}, CloseDialogs(Sub() Raise(ms, "PB_Next_Click")))
            ms.TCB_Meter.SelectedIndex = ms.TCB_Meter.FindStringExact("TD-4255")
            CloseDialogs(Sub() Raise(ms, "PB_Next2_Click"), Sub(f) f.DialogResult = DialogResult.Yes)
        End Using
        Assert.Equal({"TD4225A"}, File.ReadAllLines(MeterFile))
    End Sub

    <Fact>
    Public Sub ClockIsKeptAndEchoed()
        WriteMeter(SerialID)
        Dim dl As DownLoadDataClass = Linked()
        Assert.True(dl.setMeterDateTime(2027, 3, 4, 5, 6))
        Assert.Equal({SerialID & ",2027/03/04 05:06"}, File.ReadAllLines(MeterFile))
        ' A meter that stops answering echoes nothing, which fails the check.
        File.Delete(MeterFile)
        Dim shown As List(Of String) = CloseDialogs(Sub() Assert.False(dl.setMeterDateTime(2027, 3, 4, 5, 6)))
        Assert.Equal({Said("Msg_SetMeterDate")}, shown)
        Assert.False(New DownLoadDataClass(SerialName, 3).OpenComPort)
    End Sub

End Class
