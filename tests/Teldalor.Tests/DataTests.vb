''' <summary>
''' The data layer through the Jet stand-in: GetData's queries and DBobj's slots on a fresh copy of
''' the shipped database (TeldalorData/Result.teldalor beside the tests), made the current
''' directory's TeldalorData as the program expects.
''' </summary>
Public Class DataTests

    Public Sub New()
        FreshDatabase()
    End Sub

    <Fact>
    Public Sub ReadingQueriesCarryTheirJetSql()
        Dim gd As New GetData("u1")
        AddReading("u1", #3/1/2026 7:30:00 AM#, 2, 1, 100, 0, bgType:=1)
        AddReading("u1", #3/2/2026 12:00:00 PM#, 4, 1, 140, 0)
        AddReading("u1", #3/3/2026 6:00:00 PM#, 6, 1, 180, 0)
        AddReading("u1", #3/3/2026 6:05:00 PM#, 6, 1, 50, 0, bgType:=3)
        AddReading("u1", #3/4/2026 8:00:00 AM#, 2, 1, 300, 0)
        AddReading("u1", #3/1/2026 8:15:00 AM#, 0, 2, 130, 85)
        AddReading("u1", #3/1/2026 8:45:00 PM#, 0, 2, 150, 95)
        ' A repeat is found by an open reader, and a write still goes through beside it.
        Assert.True(gd.ifExist(1, Params("MR_UserID", "u1", "MR_Date", #3/2/2026#, "MR_Time", #3/2/2026 12:00:00 PM#, "MR_Value1", 140)))
        Assert.False(gd.ifExist(1, Params("MR_UserID", "u1", "MR_Date", #3/2/2026#, "MR_Time", #3/2/2026 12:00:00 PM#, "MR_Value1", 141)))
        AddReading("u1", #3/5/2026 8:00:00 AM#, 2, 1, 90, 0)

        ' #y/m/d# bounds take the whole last day; the control reading (MR_BGType 3) stays out.
        Dim bg As DataTable = gd.getBGData(#3/1/2026#, #3/3/2026 11:00:00 PM#, 0, "en", False)
        Assert.Equal(New Single() {180, 140, 100}, bg.Rows.Cast(Of DataRow).Select(Function(r) CSng(r("MR_Value1"))).ToArray())
        Assert.Equal("Before dinner", bg.Rows(0)("LI_Context"))
        Assert.Equal(1, gd.getBGData(#3/1/2026#, #3/3/2026#, 4, "en", False).Rows.Count)
        ' Hour filters, both ends inclusive.
        Assert.Equal(130, CInt(gd.getBPData(Nothing, Nothing, #8:30:00 AM#, #8:59:00 AM#, True, False).Rows(0)("MR_Value1")))
        Assert.Equal(150, CInt(gd.getBPData(Nothing, Nothing, #8:00:00 PM#, #11:00:00 PM#, True, False).Rows(0)("MR_Value1")))
        ' WeekDay counts Sunday as 1; Hour groups by hour of day.
        Dim week As DataTable = gd.getBGChartScatterAVGData1(GetData.ChartGroup.MWeek, #3/1/2026#, #3/3/2026#, "en", 0, False)
        Assert.Equal({"Sunday", "Monday", "Tuesday"}, week.Rows.Cast(Of DataRow).Select(Function(r) CStr(r("XAis"))).ToArray())
        Assert.Equal({7, 12, 18}, gd.getBGChartScatterAVGData1(GetData.ChartGroup.MTime, #3/1/2026#, #3/3/2026#, "en", 0, False).Rows.Cast(Of DataRow).Select(Function(r) CInt(r("XAis"))).ToArray())
        ' Statistics: StDev is the sample deviation; IIF/IsNull give 0 for one reading or none.
        Dim st As DataRow = gd.getBGReportSTData(#3/1/2026#, #3/3/2026#, 0, False, 0, 0).Rows(0)
        Assert.Equal({3.0, 140, 180, 100, 40}, {CDbl(st("VCOU")), CDbl(st("VAVG")), CDbl(st("VMAX")), CDbl(st("VMIN")), Math.Round(CDbl(st("VSD")), 6)})
        st = gd.getBGReportSTData(#3/1/2026#, #3/3/2026#, 0, False, 150, 0).Rows(0)
        Assert.Equal({1.0, 180, 0}, {CDbl(st("VCOU")), CDbl(st("VAVG")), CDbl(st("VSD"))})
        st = gd.getBGReportSTData(#1/1/2020#, #1/2/2020#, 0, False, 0, 0).Rows(0)
        Assert.Equal({0.0, 0, 0, 0, 0}, {CDbl(st("VCOU")), CDbl(st("VAVG")), CDbl(st("VMAX")), CDbl(st("VMIN")), CDbl(st("VSD"))})
    End Sub

    <Fact>
    Public Sub UserIsAddedReadBackSlottedAndDeleted()
        Dim gd As New GetData
        Assert.True(gd.ifFirstLogin())
        ' AddUser's order: the thermo targets last.
        Assert.Equal(1, gd.AddUser(Params("UP_UserID", "ann", "UP_Name", "Ann", "UP_Birthdat", #5/6/1970#, "UP_Sex", 1,
            "UP_Height", 160.0F, "UP_Height1", 0, "UP_Height2", 0, "UP_Weight", 55.0F,
            "UP_TargetU", 180.0F, "UP_TargetU1", 10.0F, "UP_TargetL", 70.0F, "UP_TargetL1", 3.9F,
            "UP_Time1", #6:00:00 AM#, "UP_Time2", #8:00:00 AM#, "UP_Time3", #10:00:00 AM#, "UP_Time4", #12:00:00 PM#, "UP_Time5", #2:00:00 PM#, "UP_Time6", #6:00:00 PM#, "UP_Time7", #8:00:00 PM#,
            "UP_Sys_TargetU", 140.0F, "UP_Sys_TargetL", 90.0F, "UP_Dia_TargetU", 90.0F, "UP_Dia_TargetL", 60.0F, "UP_ThermoTargetU", 375.0F, "UP_ThermoTargetL", 360.0F)))
        Assert.False(gd.ifFirstLogin())
        Dim u As DataRow = gd.getUserDataTable("ann").Rows(0)
        Assert.Equal(#5/6/1970#, u("UP_Birthdat"))
        Assert.Equal({375.0, 6, 60}, {CDbl(u("UP_ThermoTargetU")), CDate(u("UP_Time1")).Hour, CDbl(u("UP_Dia_TargetL"))})
        Assert.Equal("ann", gd.getUserID("Ann"))

        ' Slot n runs after boundary n-1 up to boundary n; the meal flag picks before/after.
        Dim db As New DBobj
        Assert.Equal({1S, 2S, 8S, 3S, 2S}, {db.getUserSlot("ann", #6:00:00 AM#), db.getUserSlot("ann", #6:01:00 AM#), db.getUserSlot("ann", #11:30:00 PM#),
                                           db.getUserSlot("ann", #7:00:00 AM#, "2"), db.getUserSlot("ann", #9:00:00 AM#, "1")})

        gd.DeleteUsers("Ann")
        Assert.Equal(0S, gd.getUserNum())
    End Sub

End Class
