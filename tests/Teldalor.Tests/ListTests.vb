Imports System.Reflection

''' <summary>
''' The glucose, blood pressure and temperature lists (J9-J11), driven through their own controls,
''' with the message boxes and the export dialog answered as a user would.
''' </summary>
<Collection("Database")>
Public Class ListTests
    Private Const Uid As String = "listtest"
    Private ReadOnly Said As New List(Of String)
    Private ExportFile As String = Path.Combine(Path.GetTempPath(), "listtest.csv")

    Public Sub New()
        FreshDatabase()
        Call New DBAccess_OleDB("TeldalorData\Result.teldalor").ExecuteCmd("insert into UserProfile (UP_UserID, UP_Name) values ('listtest', 'List Test')")
    End Sub

    ''' <summary>
    ''' Clicks a shown button while a timer answers what opens: the message boxes (their texts
    ''' are kept in Said), the export dialog (given ExportFile) and other dialogs (closed, their
    ''' class names kept in Said).
    ''' </summary>
    Private Sub Click(ByVal button As Control)
        Assert.True(button.Visible, button.Name & " is hidden")
        Dim answer As New Timer With {.Interval = 50}
        AddHandler answer.Tick, Sub()
                                    For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
                                        If TypeOf f Is Export Then
                                            CType(f, Export).tb_Path.Text = ExportFile
                                            f.DialogResult = DialogResult.OK
                                        ElseIf f.GetType().Name = "MessageBoxForm" Then
                                            Said.Add(CStr(f.GetType().GetField("msgbox_text", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(f)))
                                            f.Close()
                                        ElseIf f.Modal Then
                                            Said.Add(f.GetType().Name)
                                            f.Close()
                                        End If
                                    Next
                                End Sub
        answer.Start()
        GetType(Control).GetMethod("OnClick", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(button, {EventArgs.Empty})
        answer.Stop()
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
    ''' Fills an edit form's date, time and value boxes (in name order) and saves it; returns the
    ''' form, which stays open when refused.
    ''' </summary>
    Private Function SaveNew(Of T As Form)(ByVal form As T, ByVal at As Date, ByVal ParamArray values() As String) As T
        If Not form.Visible Then form.Show()
        Dim all As Control() = form.Controls.Cast(Of Control).ToArray()
        CType(all.Single(Function(c) c.Name.EndsWith("EditDate")), DateTimePicker).Value = at.Date
        CType(all.Single(Function(c) c.Name.EndsWith("EditTime")), DateTimePicker).Value = at
        Dim boxes As Control() = all.Where(Function(c) c.Name.Contains("Value")).OrderBy(Function(c) c.Name).ToArray()
        For i As Integer = 0 To values.Length - 1
            boxes(i).Text = values(i)
        Next
        Click(form.Controls("PB_Save"))
        Return form
    End Function

    Private Function Exported() As String()
        Return File.ReadAllLines(ExportFile, Text.Encoding.Unicode).Skip(1).ToArray()
    End Function

    ''' <summary>
    ''' Fills a glucose form and saves it; returns the form, which stays open when refused.
    ''' </summary>
    Private Function SaveGlucose(ByVal form As BGResultEditForm, ByVal at As Date, ByVal value As String, ByVal slot As Integer, ByVal note As String) As BGResultEditForm
        If Not form.Visible Then form.Show()
        form.SlotComboBox1.ComboBox1.SelectedValue = slot
        form.TB_Note.Text = note
        Return SaveNew(form, at, value)
    End Function

    <Fact>
    Public Sub GlucoseList_AddEditDeleteFilterExport()
        Dim list As BGDataList = Shown(New BGDataList(Uid))
        SaveGlucose(New BGResultEditForm(Uid), Today.AddDays(-2).AddHours(7.5), "126", 1, "fasting")
        Dim refused As BGResultEditForm = SaveGlucose(New BGResultEditForm(Uid), Today.AddDays(-1).AddHours(21), "140.5", 7, "")
        Assert.Equal(MainForm.rm.GetString("MSG_Integer"), Said.Last())
        Assert.False(refused.IsDisposed)
        SaveGlucose(refused, Today.AddDays(-1).AddHours(21), "140", 7, "")
        Assert.True(refused.IsDisposed)
        SaveGlucose(New BGResultEditForm(Uid), Today.AddMonths(-3), "99", 2, "old")
        Click(list.PB_OK)
        Dim rows As DataGridView = list.BGDataGridView1
        ' The default range is the last month, newest first.
        Assert.Equal({140.0F, 126.0F}, Values(rows, "MR_Value1"))

        ' An edit changes the slot and the note of the chosen reading.
        Dim edit As New BGResultEditForm(rows.Rows(1))
        edit.Show()
        edit.SlotComboBox1.ComboBox1.SelectedValue = 3
        edit.TB_Note.Text = "after a walk"
        Click(edit.PB_Save)
        Click(list.PB_OK)
        Assert.Equal("after a walk", rows.Rows(1).Cells("MR_Note").Value.ToString())
        Assert.Equal(3, CInt(rows.Rows(1).Cells("MR_Slot").Value))

        ' Slot filter, then a date range that holds only the old reading.
        Dim condition As BGDataCondition = list.BgDataCondition1
        condition.SlotComboBox1.ComboBox1.SelectedValue = 7
        Click(list.PB_OK)
        Assert.Equal({140.0F}, Values(rows, "MR_Value1"))
        condition.SlotComboBox1.ComboBox1.SelectedValue = 0
        condition.RadioButton2.Checked = True
        condition.DTP_BGFrom.Value = Today.AddMonths(-4)
        condition.DTP_BGTo.Value = Today.AddMonths(-2)
        Click(list.PB_OK)
        Assert.Equal({99.0F}, Values(rows, "MR_Value1"))

        ' The export writes the listed readings.
        Click(list.PB_Export)
        Assert.Equal({"=""List Test""", "=""" & Today.AddMonths(-3).ToString("yyyy/MM/dd") & """", "=""00:00""", "99", "=""" & rows.Rows(0).Cells("LI_Context").Value.ToString() & """", "=""old""", ""}, Exported().Single().Split(ControlChars.Tab))

        rows.Rows(0).Selected = True
        Click(list.PB_Del)
        Assert.Equal("OK!", Said.Last())
        Assert.Equal(0, rows.RowCount)
    End Sub

    <Fact>
    Public Sub GlucoseRules_ValueChecksAndUnitShown()
        Settings.SBGUnit = 2
        Dim form As BGResultEditForm = SaveGlucose(New BGResultEditForm(Uid), Today.AddHours(8), "", 1, "")
        Assert.Equal(MainForm.rm.GetString("Msg_NotEmpty"), Said.Last())
        SaveGlucose(form, Today.AddHours(8), "x", 1, "")
        Assert.Equal(MainForm.rm.GetString("MSG_Numeric"), Said.Last())
        SaveGlucose(form, Today.AddHours(8), "1000", 1, "")
        Assert.Equal(MainForm.rm.GetString("MSG_Value_0To999"), Said.Last())
        ' 7 mmol/L is stored as 126 mg/dL, and the list shows it in mmol/L again.
        SaveGlucose(form, Today.AddHours(8), "7", 1, "")
        Assert.Equal(126.0F, CSng(New GetData(Uid).getBGData(Today, Today, 0, "en", False).Rows(0)("MR_Value1")))
        Assert.Equal({7.0F}, Values(Shown(New BGDataList(Uid)).BGDataGridView1, "MR_Value1"))
    End Sub

    <Fact>
    Public Sub PressureList_AddUnitHourFilterEditDeleteExport()
        Dim refused As BPResultEditForm = SaveNew(New BPResultEditForm(Uid), Today.AddDays(-1).AddHours(8), "120", "x", "70")
        Assert.Equal(MainForm.rm.GetString("MSG_Numeric"), Said.Last())
        SaveNew(refused, Today.AddDays(-1).AddHours(8), "120", "80", "70")
        Assert.True(refused.IsDisposed)
        SaveNew(New BPResultEditForm(Uid), Today.AddDays(-1).AddHours(20), "150", "90", "75")
        SaveNew(New BPResultEditForm(Uid), Today.AddMonths(-2), "135", "85", "72")
        Settings.SBPUnit = 2
        Dim list As BPDataList = Shown(New BPDataList(Uid))
        Dim rows As DataGridView = list.BPDataGridView1
        ' The last month only, in kPa (mmHg / 7.5).
        Assert.Equal({20.0F, 16.0F}, Values(rows, "MR_Value1"))
        Assert.Equal({12.0F, 10.7F}, Values(rows, "MR_Value2"))

        ' Afternoon readings only (TimeRange 2).
        list.BpDataCondition1.ComboBox2.SelectedIndex = 2
        Click(list.PB_OK)
        Assert.Equal({75.0F}, Values(rows, "MR_Value3"))

        Dim edit As New BPResultEditForm(rows.Rows(0))
        edit.Show()
        edit.TB_Note.Text = "late"
        Click(edit.PB_Save)
        Click(list.PB_OK)
        Assert.Equal("late", rows.Rows(0).Cells("MR_Note").Value.ToString())

        Click(list.PB_Export)
        Assert.Equal({"=""20""", "=""12""", "=""75""", "=""late"""}, Exported().Single().Split(ControlChars.Tab).Skip(3).Take(4))

        rows.Rows(0).Selected = True
        Click(list.Button4)
        Assert.Equal("OK!", Said.Last())
        Assert.Equal(0, rows.RowCount)
    End Sub

    <Fact>
    Public Sub TemperatureList_AddUnitHourRangeEditDeleteExport()
        Dim refused As ThermoResultEditForm1 = SaveNew(New ThermoResultEditForm1(Uid), Today.AddDays(-1).AddHours(7), "")
        Assert.Equal(MainForm.rm.GetString("Msg_NotEmpty"), Said.Last())
        SaveNew(refused, Today.AddDays(-1).AddHours(7), "36")
        Assert.True(refused.IsDisposed)
        SaveNew(New ThermoResultEditForm1(Uid), Today.AddDays(-1).AddHours(22), "38")
        SaveNew(New ThermoResultEditForm1(Uid), Today.AddYears(-2).AddHours(8), "37")
        Settings.SThermoUnit = 2
        Dim list As ThermoDataList = Shown(New ThermoDataList(Uid))
        Dim rows As DataGridView = list.BPDataGridView1
        ' Typed in Celsius, stored in tenths of a degree, shown in Fahrenheit.
        Assert.Equal({100.4F, 96.8F}, Values(rows, "MR_Value1"))
        Click(list.Button2)
        Assert.Equal("ThermoResultEditForm1", Said.Last())

        ' 06:00 to 09:59 over all dates ("All" is DataRange 5).
        Dim condition As BPDataCondition = list.BpDataCondition1
        condition.ComboBox1.SelectedValue = 5
        condition.RadioButton4.Checked = True
        condition.DateTimePicker1.Value = Today.AddHours(6)
        condition.DateTimePicker2.Value = Today.AddHours(9)
        Click(list.PB_OK)
        Assert.Equal({96.8F, 98.6F}, Values(rows, "MR_Value1"))

        Dim edit As New ThermoResultEditForm1(rows.Rows(1))
        edit.Show()
        edit.TB_Note.Text = "fever?"
        Click(edit.PB_Save)
        Click(list.PB_OK)
        Assert.Equal("fever?", rows.Rows(1).Cells("MR_Note").Value.ToString())

        ExportFile = Path.ChangeExtension(ExportFile, ".txt")
        Click(list.PB_Export)
        Assert.Equal({"List Test," & Today.AddDays(-1).ToString("yyyy/MM/dd") & ",07:00,96.8,", "List Test," & Today.AddYears(-2).ToString("yyyy/MM/dd") & ",08:00,98.6,fever?"}, Exported())

        rows.Rows(0).Selected = True
        Click(list.Button4)
        Assert.Equal("OK!", Said.Last())
        Assert.Equal({98.6F}, Values(rows, "MR_Value1"))
    End Sub
End Class
