''' <summary>
''' The glucose, blood pressure and temperature lists: readings stored as the download
''' stores them, then each list's query and filters, the edit by a double-clicked row and the
''' export, with the dialogs answered as a user would.
''' </summary>
Public Class ListTests
    Private Const Uid As String = "listtest"
    Private ReadOnly Said As New List(Of String)
    Private ExportFile As String = Path.Combine(Path.GetTempPath(), "listtest.csv")

    Public Sub New()
        FreshDatabase()
        AddTestUser(Uid, "List Test", #6:00:00 AM#, #8:00:00 AM#, #10:00:00 AM#, #12:00:00 PM#, #2:00:00 PM#, #6:00:00 PM#, #8:00:00 PM#)
    End Sub

    Private Shared Function Shown(Of T As Control)(ByVal panel As T) As T
        Dim host As New Form With {.Size = New Size(760, 640)}
        host.Controls.Add(panel)
        host.Show()
        Application.DoEvents()
        Return panel
    End Function

    Private Shared Function Values(ByVal grid As DataGridView, ByVal column As String) As IEnumerable(Of Single)
        Return grid.Rows.Cast(Of DataGridViewRow).Select(Function(r) CSng(r.Cells(column).Value)).ToArray()
    End Function

    ''' <summary>
    ''' Calls a list's handler while the dialogs it opens are answered: the export dialog is given
    ''' ExportFile, an edit form is changed by edit and saved, message boxes are closed.
    ''' </summary>
    Private Sub Press(ByVal list As Control, ByVal handler As String, Optional ByVal e As EventArgs = Nothing, Optional ByVal edit As Action(Of Form) = Nothing)
        Said.AddRange(CloseDialogs(Sub() Raise(list, handler, e),
                                   Sub(f)
                                       If TypeOf f Is Export Then
                                           CType(f, Export).tb_Path.Text = ExportFile
                                           Raise(f, "PB_Next_Click")
                                       ElseIf f.GetType.Name.Contains("ResultEditForm") Then
                                           edit(f)
                                           Raise(f, "PB_Save_Click")
                                       End If
                                   End Sub))
    End Sub

    ''' <summary>
    ''' Double-clicks a row; its edit form is changed by edit and saved, and the list disposes it
    ''' (left to the finalizer, that fails under Mono and ends the program).
    ''' </summary>
    Private Sub EditRow(ByVal list As Control, ByVal handler As String, ByVal row As Integer, ByVal edit As Action(Of Form))
        Dim form As Form = Nothing
        Press(list, handler, New DataGridViewCellEventArgs(0, row), Sub(f)
                                                                        edit(f)
                                                                        form = f
                                                                    End Sub)
        Assert.True(form.IsDisposed)
        Assert.Equal("Teldalor: OK!", Said.Last())
    End Sub

    Private Function Exported() As String()
        Return File.ReadAllLines(ExportFile, Text.Encoding.Unicode).Skip(1).ToArray()
    End Function

    <Fact>
    Public Sub GlucoseList_FilterEditExport()
        AddReading(Uid, Today.AddDays(-2).AddHours(7.5), 1, 1, 126)
        AddReading(Uid, Today.AddDays(-1).AddHours(21), 7, 1, 140)
        AddReading(Uid, Today.AddMonths(-3), 2, 1, 99, note:="old")
        Settings.SBGUnit = 2
        Dim list As BGDataList = Shown(New BGDataList(Uid))
        Dim rows As DataGridView = list.BGDataGridView1
        ' The default range is the last month, newest first, in mmol/L.
        Assert.Equal({7.8F, 7.0F}, Values(rows, "MR_Value1"))
        ' Delete does nothing while no row is selected.
        rows.ClearSelection()
        Press(list, "PB_Del_Click")
        Assert.Equal({7.8F, 7.0F}, Values(rows, "MR_Value1"))

        ' An edit changes the slot and the note of the chosen reading.
        EditRow(list, "BGDataGridView1_CellDoubleClick", 1, Sub(f)
                                                                 CType(f, BGResultEditForm).SlotComboBox1.ComboBox1.SelectedValue = 3
                                                                 CType(f, BGResultEditForm).TB_Note.Text = "after a walk"
                                                             End Sub)
        Assert.Equal("after a walk", rows.Rows(1).Cells("MR_Note").Value.ToString())
        Assert.Equal(3, CInt(rows.Rows(1).Cells("MR_Slot").Value))
        Assert.Equal({7.8F, 7.0F}, Values(rows, "MR_Value1"))

        ' Slot filter, then a date range that holds only the old reading.
        Dim condition As BGDataCondition = list.BgDataCondition1
        condition.SlotComboBox1.ComboBox1.SelectedValue = 7
        Press(list, "PB_OK_Click")
        Assert.Equal({7.8F}, Values(rows, "MR_Value1"))
        condition.SlotComboBox1.ComboBox1.SelectedValue = 0
        condition.RadioButton2.Checked = True
        condition.DTP_BGFrom.Value = Today.AddMonths(-4)
        condition.DTP_BGTo.Value = Today.AddMonths(-2)
        Press(list, "PB_OK_Click")
        Assert.Equal({5.5F}, Values(rows, "MR_Value1"))

        ' The export writes the listed readings.
        Press(list, "PB_Export_Click")
        Assert.Equal({"=""List Test""", "=""" & Today.AddMonths(-3).ToString("yyyy/MM/dd") & """", "=""00:00""", "5.5", "=""" & rows.Rows(0).Cells("LI_Context").Value.ToString() & """", "=""old"""}, Exported().Single().Split(ControlChars.Tab))
    End Sub

    <Fact>
    Public Sub PressureList_UnitHourFilterEditExport()
        AddReading(Uid, Today.AddDays(-1).AddHours(8), 0, 2, 120, 80, 70)
        AddReading(Uid, Today.AddDays(-1).AddHours(20), 0, 2, 150, 90, 75)
        AddReading(Uid, Today.AddMonths(-2), 0, 2, 135, 85, 72)
        Settings.SBPUnit = 2
        Dim list As BPDataList = Shown(New BPDataList(Uid))
        Dim rows As DataGridView = list.BPDataGridView1
        ' The last month only, in kPa (mmHg / 7.5).
        Assert.Equal({20.0F, 16.0F}, Values(rows, "MR_Value1"))
        Assert.Equal({12.0F, 10.7F}, Values(rows, "MR_Value2"))

        ' Afternoon readings only (TimeRange 2).
        list.BpDataCondition1.ComboBox2.SelectedIndex = 2
        Press(list, "PB_OK_Click")
        Assert.Equal({75.0F}, Values(rows, "MR_Value3"))

        EditRow(list, "BPDataGridView1_CellDoubleClick", 0, Sub(f) CType(f, BPResultEditForm).TB_Note.Text = "late")
        Assert.Equal("late", rows.Rows(0).Cells("MR_Note").Value.ToString())

        Press(list, "PB_Export_Click")
        Assert.Equal({"=""20""", "=""12""", "=""75""", "=""late"""}, Exported().Single().Split(ControlChars.Tab).Skip(3).Take(4))
    End Sub

    <Fact>
    Public Sub TemperatureList_UnitHourRangeEditExport()
        AddReading(Uid, Today.AddDays(-1).AddHours(7), 0, 60, 360, 250)
        AddReading(Uid, Today.AddDays(-1).AddHours(22), 0, 60, 380, 250)
        AddReading(Uid, Today.AddYears(-2).AddHours(8), 0, 60, 370, 250)
        Settings.SThermoUnit = 2
        Dim list As ThermoDataList = Shown(New ThermoDataList(Uid))
        Dim rows As DataGridView = list.BPDataGridView1
        ' Stored in tenths of a degree Celsius, shown in Fahrenheit.
        Assert.Equal({100.4F, 96.8F}, Values(rows, "MR_Value1"))

        ' 06:00 to 09:59 over all dates ("All" is DataRange 5).
        Dim condition As BPDataCondition = list.BpDataCondition1
        condition.ComboBox1.SelectedValue = 5
        condition.RadioButton4.Checked = True
        condition.DateTimePicker1.Value = Today.AddHours(6)
        condition.DateTimePicker2.Value = Today.AddHours(9)
        Press(list, "PB_OK_Click")
        Assert.Equal({96.8F, 98.6F}, Values(rows, "MR_Value1"))

        EditRow(list, "BPDataGridView1_CellDoubleClick", 1, Sub(f) CType(f, ThermoResultEditForm1).TB_Note.Text = "fever, chills")
        Assert.Equal("fever, chills", rows.Rows(1).Cells("MR_Note").Value.ToString())

        ExportFile = Path.ChangeExtension(ExportFile, ".txt")
        Press(list, "PB_Export_Click")
        Assert.Equal({"List Test," & Today.AddDays(-1).ToString("yyyy/MM/dd") & ",07:00,96.8,", "List Test," & Today.AddYears(-2).ToString("yyyy/MM/dd") & ",08:00,98.6,""fever, chills"""}, Exported())
    End Sub
End Class
