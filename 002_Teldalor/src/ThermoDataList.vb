''' <summary>
''' Shows one user's temperature readings in a grid, filtered by date and time conditions, and
''' exports them to a text file. The constructor creates the GetData source for the user and reads
''' the user's name. The Load handler fills the condition combo boxes and then calls Apply_Data.
''' Apply_Data queries the rows, formats and converts the grid, and stores the localized header
''' strings in the h* fields. The export handler reuses those fields and the grid rows, so
''' Apply_Data must run before an export is built, which the export handler does itself.
''' Double-clicking a row opens an edit dialog and then reloads the grid.
''' </summary>
Public Class ThermoDataList
    Private UserID As String
    Private ThermoDataTable As GetData
    Private Lang As String = "en"

    ''' <summary>
    ''' The export file path chosen in the Export dialog; it is overwritten on every export.
    ''' </summary>
    Private sExFName As String = ""
    ''' <summary>
    ''' The field separator for the export, reset on each export to a comma or a tab depending on
    ''' the chosen file name.
    ''' </summary>
    Private sDelimiter As String = vbTab
    Private UserName As String = ""
    ''' <summary>
    ''' These are the header texts filled by Apply_Data and reused by the export as its first line;
    ''' hUserName appears only in the export, not in the grid.
    ''' </summary>
    Private hUserName, hDate, hTime, hThermo, hNote As String

    Public Sub New(ByVal user As String)
        InitializeComponent()
        UserID = user
        ThermoDataTable = New GetData(UserID)
        ' The name is taken from the first row of the user table, so the constructor throws if the
        ' user has no row there.
        UserName = ThermoDataTable.getUserDataTable(UserID).Rows(0).Item("UP_Name").ToString
    End Sub


    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Apply_Data(True)
    End Sub

    Private Sub BPDataList_Load(ByVal sender As Object, ByVal e As System.EventArgs)
        BpDataCondition1.addComboBoxData()
        Apply_Data(True)
        l_ExportStatus.Visible = False

        setToolTip()
    End Sub

    Private Sub setToolTip()
        TT_BPDataList.SetToolTip(PB_OK, MainForm.rm.GetString("Button_Query"))
        TT_BPDataList.SetToolTip(PB_Export, MainForm.rm.GetString("Button_Export"))
    End Sub

    ''' <summary>
    ''' Reloads the grid from the current filter conditions. bShow is False during export, which
    ''' hides the grid while it is rebuilt; it stays hidden until Apply_Data(True) runs again.
    ''' </summary>
    Private Sub Apply_Data(ByVal bShow As Boolean)
        Me.Cursor = Cursors.WaitCursor
        BPDataGridView1.Visible = bShow
        Dim ifAllDate As Boolean
        ' ifAllDate is True only when RadioButton1 is checked and ComboBox1's value equals 5; in
        ' every other case the date pickers bound the query.
        If BpDataCondition1.RadioButton1.Checked = True AndAlso Convert.ToInt32(BpDataCondition1.ComboBox1.SelectedValue) = 5 Then
            ifAllDate = True
        Else
            ifAllDate = False
        End If

        Dim StartDate As DateTime = BpDataCondition1.DTP_BGFrom.Value.Date
        Dim EndDate As DateTime = BpDataCondition1.DTP_BGTo.Value.Date
        Dim ifAllTime As Boolean
        ' Likewise, ifAllTime is True only when RadioButton3 is checked and ComboBox2's value is
        ' 0; otherwise the time pickers bound the query.
        If BpDataCondition1.RadioButton3.Checked = True AndAlso Convert.ToInt32(BpDataCondition1.ComboBox2.SelectedValue) = 0 Then
            ifAllTime = True
        Else
            ifAllTime = False
        End If

        Dim StartTime As DateTime = BpDataCondition1.DateTimePicker1.Value
        Dim EndTime As DateTime = BpDataCondition1.DateTimePicker2.Value

        BPDataGridView1.DataSource = ThermoDataTable.getThermoData(StartDate, EndDate, StartTime, EndTime, ifAllDate, ifAllTime)

        ' The ID columns are hidden, not removed, because the delete handler reads MR_AutoID from
        ' the selected row.
        BPDataGridView1.Columns("MR_AutoID").Visible = False
        BPDataGridView1.Columns("MR_UserID").Visible = False
        ' "d" and "t" give the current culture's short date and short time, and "0.0" keeps one
        ' decimal, so 36.55 is shown as 36.6 (rounding half away from zero).
        BPDataGridView1.Columns("MR_Date").DefaultCellStyle.Format = "d"
        BPDataGridView1.Columns("MR_Time").DefaultCellStyle.Format = "t"
        BPDataGridView1.Columns("MR_Value1").DefaultCellStyle.Format = "0.0"

        hUserName = MainForm.rm.GetString("BGDataList_UserName")
        hDate = MainForm.rm.GetString("BGDataList_DataGridView_Date")
        hTime = MainForm.rm.GetString("BGDataList_DataGridView_Time")
        ' The unit label is looked up in the "en" group context for the unit stored in
        ' My.Settings.SThermoUnit, regardless of Lang.
        hThermo = MainForm.rm.GetString("Thermo") & " (" & PublicFunction.getGroupContext("en", "ThermoUnit", My.Settings.SThermoUnit) & ")"
        hNote = MainForm.rm.GetString("Note")

        BPDataGridView1.Columns("MR_Date").HeaderText = hDate
        BPDataGridView1.Columns("MR_Time").HeaderText = hTime
        BPDataGridView1.Columns("MR_Value1").HeaderText = hThermo
        BPDataGridView1.Columns("MR_Note").HeaderText = hNote

        Dim i As Int16
        ' Each stored value is passed through chFormValue_Thermo and written back into the grid,
        ' so the grid and the export hold the converted value, not the raw one from the query.
        For i = 0 To BPDataGridView1.RowCount - 1
            BPDataGridView1.Rows(i).Cells("MR_Value1").Value = PublicFunction.chFormValue_Thermo(Convert.ToSingle(BPDataGridView1.Rows(i).Cells("MR_Value1").Value))
        Next

        Me.Cursor = Cursors.Default
    End Sub

    Private Sub BPDataGridView1_CellDoubleClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles BPDataGridView1.CellDoubleClick
        ' A header double-click has RowIndex -1 and opens no dialog, but the grid is still
        ' reloaded below.
        If e.RowIndex >= 0 Then 'avoid double click on the header
            Dim oEditForm As ThermoResultEditForm1 = New ThermoResultEditForm1(Me.BPDataGridView1.Rows(e.RowIndex))
            oEditForm.ShowDialog()
            oEditForm.Dispose()
        End If
        ' The reload picks up any change saved in the dialog and repeats the unit conversion on
        ' the fresh rows.
        Me.Apply_Data(True)
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim oBPEditForm As BPResultEditForm = New BPResultEditForm(Me.UserID)
        oBPEditForm.ShowDialog()
        Me.Apply_Data(True)
    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If BPDataGridView1.SelectedRows.Count > 0 Then
            Dim oEditForm As ThermoResultEditForm1 = New ThermoResultEditForm1(Me.BPDataGridView1.SelectedRows(0))
            oEditForm.ShowDialog()
        End If
        Me.Apply_Data(True)
    End Sub

    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Only the first selected row is deleted. A result above zero from delBGData is treated as
        ' success.
        If Me.BPDataGridView1.SelectedRows.Count = 0 Then Exit Sub
        Dim retSuccess As Integer = ThermoDataTable.delBGData(Convert.ToInt32(Me.BPDataGridView1.SelectedRows(0).Cells("MR_AutoID").Value))
        If retSuccess > 0 Then
            MsgBox("OK!", MsgBoxStyle.OkOnly, MainForm.rm.GetString("FormTitle"))
        Else
            MsgBox("Something Error!", MsgBoxStyle.OkOnly, MainForm.rm.GetString("FormTitle"))
        End If
        Me.Apply_Data(True)
    End Sub

    Private Sub PB_OK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PB_OK.Click
        BpDataCondition1.Label4.Focus()
        l_ExportStatus.Visible = False

        Apply_Data(True)

        PB_OK.Focus()
    End Sub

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

    Private Sub PB_Export_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PB_Export.Click
        BpDataCondition1.Label4.Focus()

        Dim sData1 As String = String.Empty
        Dim sData As String = String.Empty

        Try
            ' Re-runs the query so that the export reflects the current conditions and the
            ' converted values.
            Apply_Data(False)
            Dim iRow As Int16, iRow2 As Int16
            Dim dExportTime As DateTime
            Dim bCSV As Boolean

            Dim oEx As Export = New Export()
            oEx.ShowDialog()
            ' An empty path, for example when the dialog is closed without one, leads to the
            ' Export_Fail branch below.
            sExFName = oEx.tb_Path.Text
            ' The test is a plain substring match, so any path containing ".csv" anywhere selects
            ' the tab-delimited branch.
            bCSV = sExFName.Contains(".csv")

            If sExFName <> String.Empty Then
                If bCSV = False Then
                    ' In this branch the fields are comma separated, and the user name and note go
                    ' through CsvField.
                    sDelimiter = ","
                    sData = hUserName & sDelimiter & hDate & sDelimiter & hTime & sDelimiter & hThermo & sDelimiter & hNote
                    sData1 = sData1 + sData + System.Environment.NewLine

                    For iRow = 0 To (BPDataGridView1.RowCount - 1)
                        sData = String.Empty
                        ' User Name
                        sData = sData & PublicFunction.CsvField(UserName) & sDelimiter

                        dExportTime = Convert.ToDateTime(BPDataGridView1.Rows.Item(iRow).Cells("MR_Date").Value)
                        ' Zero-padded fields give a fixed layout: year 7, month 3, day 5 becomes
                        ' "0007/03/05", and hour 7, minute 4 becomes "07:04".
                        sData = sData & dExportTime.Year.ToString("D4") & "/" & dExportTime.Month.ToString("D2") & "/" & dExportTime.Day.ToString("D2") & sDelimiter
                        dExportTime = Convert.ToDateTime(BPDataGridView1.Rows.Item(iRow).Cells("MR_Time").Value)
                        sData = sData & dExportTime.Hour.ToString("D2") & ":" & dExportTime.Minute.ToString("D2") & sDelimiter
                        ' The value written is myRound applied to the already converted grid
                        ' value, not to the raw stored reading.
                        sData = sData & PublicFunction.myRound(Convert.ToSingle(BPDataGridView1.Rows.Item(iRow).Cells("MR_Value1").Value)).ToString() & sDelimiter
                        ' Trim removes spaces around the note. A null note cell would throw here
                        ' and be caught by the outer Catch.
                        sData = sData & PublicFunction.CsvField(BPDataGridView1.Rows.Item(iRow).Cells("MR_Note").Value.ToString.Trim)

                        sData1 = sData1 + sData + System.Environment.NewLine
                    Next
                Else
                    ' In this branch the fields are tab separated, and each one is wrapped as
                    ' ="..." with no escaping, so a note "abc" is written as ="abc".
                    sDelimiter = vbTab
                    sData = hUserName & sDelimiter & hDate & sDelimiter & hTime & sDelimiter & hThermo & sDelimiter & hNote
                    sData1 = sData1 + sData + System.Environment.NewLine

                    ' Each field is written as ="..." so a spreadsheet keeps it as literal text.
                    For iRow2 = 0 To (BPDataGridView1.RowCount - 1)
                        sData = String.Empty
                        ' User Name
                        sData = sData & "=" & Chr(34) & UserName & Chr(34) & sDelimiter

                        dExportTime = Convert.ToDateTime(BPDataGridView1.Rows.Item(iRow2).Cells("MR_Date").Value)
                        sData = sData & "=" & Chr(34) & dExportTime.Year.ToString("D4") & "/" & dExportTime.Month.ToString("D2") & "/" & dExportTime.Day.ToString("D2") & Chr(34) & sDelimiter
                        dExportTime = Convert.ToDateTime(BPDataGridView1.Rows.Item(iRow2).Cells("MR_Time").Value)
                        sData = sData & "=" & Chr(34) & dExportTime.Hour.ToString("D2") & ":" & dExportTime.Minute.ToString("D2") & Chr(34) & sDelimiter
                        sData = sData & "=" & Chr(34) & PublicFunction.myRound(Convert.ToSingle(BPDataGridView1.Rows.Item(iRow2).Cells("MR_Value1").Value)).ToString() & Chr(34) & sDelimiter
                        sData = sData & "=" & Chr(34) & BPDataGridView1.Rows.Item(iRow2).Cells("MR_Note").Value.ToString.Trim & Chr(34)

                        sData1 = sData1 + sData + System.Environment.NewLine
                    Next
                End If

                Try
                    ' The whole file text is built in memory first. The file is then overwritten
                    ' (append is False) and written as UTF-16 with a byte order mark, using a
                    ' 512-character buffer.
                    Using sWriter As New System.IO.StreamWriter(sExFName, False, System.Text.Encoding.Unicode, 512)
                        sWriter.Write(sData1)
                    End Using
                    l_ExportStatus.Visible = True
                    l_ExportStatus.Text = MainForm.rm.GetString("Export_OK")
                Catch ex As Exception
                    l_ExportStatus.Visible = True
                    l_ExportStatus.Text = MainForm.rm.GetString("Export_Fail") & "( " & MainForm.rm.GetString("Export_ErrMsg") & " )"
                End Try
            Else
                l_ExportStatus.Visible = True
                l_ExportStatus.Text = MainForm.rm.GetString("Export_Fail")
            End If
        Catch
            l_ExportStatus.Visible = True
            l_ExportStatus.Text = MainForm.rm.GetString("Export_Fail")
        End Try

        PB_Export.Focus()
    End Sub

    Private Sub PB_Export_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PB_Export.MouseDown
        ' PB_Export uses the AddNew image set: the pressed image while the mouse is down, the
        ' hover image on enter and on release, and the normal image on leave.
        PB_Export.Image = My.Resources.Button_AddNew_Enter
    End Sub

    Private Sub PB_Export_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles PB_Export.MouseEnter
        PB_Export.Image = My.Resources.Button_AddNew_Move
    End Sub

    Private Sub PB_Export_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles PB_Export.MouseLeave
        PB_Export.Image = My.Resources.Button_AddNew
    End Sub

    Private Sub PB_Export_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PB_Export.MouseUp
        PB_Export.Image = My.Resources.Button_AddNew_Move
    End Sub

    ''' <summary>
    ''' This is the Load handler wired to the form. Combo box data must be filled before Apply_Data
    ''' reads the selected values.
    ''' </summary>
    Private Sub ThermoDataList_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        BpDataCondition1.addComboBoxData()
        Apply_Data(True)
        l_ExportStatus.Visible = False

        setToolTip()
    End Sub
End Class
