''' <summary>
''' Shows one user's blood glucose records in a grid, with query, add, edit, delete and export
''' actions. The constructor binds a GetData to the user and reads the user's name once. Apply_Data
''' is the single refresh path: it reads the filter from BgDataCondition1, rebinds the grid, styles
''' and relabels the columns, then converts each glucose value in place. Every add, edit, delete and
''' query handler calls Apply_Data afterwards so the grid matches the stored data. Export calls
''' Apply_Data first because it needs the header fields that Apply_Data fills. Mouse handlers only
''' swap button images.
''' </summary>
Public Class BGDataList
    Private UserID As String
    Private BGDataTable As GetData
    ''' <summary>
    ''' Resolved once when the form is created and passed to getBGData on every query, so a language
    ''' change takes effect only in a new instance.
    ''' </summary>
    Private Lang As String = PublicFunction.getGroupContext("en", "Language", My.Settings.SLang)
    ''' <summary>
    ''' Localized captions that Apply_Data fills from the resource manager. Export writes them as
    ''' its header row, so they are empty until Apply_Data has run at least once.
    ''' </summary>
    Private hUserName, hDate, hTime, hGlucose, hTimeInterval, hNote As String
    ''' <summary>
    ''' Holds the last path chosen in the export dialog. Each export branch sets sDelimiter before
    ''' using it, so its initial tab is not relied on.
    ''' </summary>
    Private sExFName As String = ""
    Private sDelimiter As String = vbTab
    ''' <summary>
    ''' Cached once from the user table and written as the first column of every exported row.
    ''' </summary>
    Private UserName As String = ""

    Public Sub New(ByVal user As String)

        ' 設計工具需要此呼叫。
        InitializeComponent()
        ' 在 InitializeComponent() 呼叫之後加入任何初始設定。
        UserID = user
        BGDataTable = New GetData(UserID)
        ' Only the first row of the user table is read. A user ID with no row makes Rows(0) throw
        ' here, before the form loads.
        UserName = BGDataTable.getUserDataTable(UserID).Rows(0).Item("UP_Name").ToString
    End Sub

    Private Sub BGDataList_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The condition combo boxes must be filled before Apply_Data reads their SelectedValue, so
        ' this must run first.
        BgDataCondition1.addComboBoxData()

        ' The first query runs with the grid shown, and the export status label starts hidden.
        Apply_Data(True)
        l_ExportStatus.Visible = False
        setToolTip()
    End Sub

    Private Sub setToolTip()
        TT_BGDataList.SetToolTip(pictureBox1, MainForm.rm.GetString("Button_AddNew"))
        TT_BGDataList.SetToolTip(PB_Del, MainForm.rm.GetString("Button_Delete"))
        TT_BGDataList.SetToolTip(PB_Edit, MainForm.rm.GetString("Button_Edit"))
        TT_BGDataList.SetToolTip(PB_OK, MainForm.rm.GetString("Button_Query"))
        TT_BGDataList.SetToolTip(PB_Export, MainForm.rm.GetString("Button_Export"))
    End Sub


    ''' <summary>
    ''' Re-queries the grid from the condition control. Export passes False so the rows and header
    ''' fields are refreshed while the grid stays hidden.
    ''' </summary>
    Private Sub Apply_Data(ByVal bShow As Boolean)
        Me.Cursor = Cursors.WaitCursor

        Dim meterLookup As New GetData
        Dim dDataStartdate, dDataEnddate As Date
        Dim iDataSlot As Integer
        Dim ifAll As Boolean

        BGDataGridView1.Visible = bShow

        ' A Nothing SelectedValue converts to 0, so ifAll is True only when the combo value is
        ' exactly 5.
        If BgDataCondition1.RadioButton1.Checked = True AndAlso CType(BgDataCondition1.ComboBox1.SelectedValue, Integer) = 5 Then
            ifAll = True
        Else
            ifAll = False
        End If

        ' .Date drops the time of day, so both ends of the range are whole days.
        dDataStartdate = BgDataCondition1.DTP_BGFrom.Value.Date
        dDataEnddate = BgDataCondition1.DTP_BGTo.Value.Date
        ' The slot value is read as an Integer and narrowed to Int16 for getBGData.
        iDataSlot = CType(BgDataCondition1.SlotComboBox1.ComboBox1.SelectedValue, Integer)

        ' The columns below are looked up by name after each rebind, so the query must return
        ' MR_AutoID, MR_Slot, MR_Date, MR_Time, MR_Value1, LI_Context and MR_Note. A missing name
        ' throws.
        BGDataGridView1.DataSource = BGDataTable.getBGData(dDataStartdate, dDataEnddate, CType(iDataSlot, Int16), Lang, ifAll)
        ' MR_AutoID is hidden rather than removed because PB_Del_Click reads it from the selected
        ' row to delete the record.
        BGDataGridView1.Columns("MR_AutoID").Visible = False
        BGDataGridView1.Columns("MR_Slot").Visible = False


        ' "d" and "t" are the current culture's short date and short time patterns.
        BGDataGridView1.Columns("MR_Date").DefaultCellStyle.Format = "d"
        BGDataGridView1.Columns("MR_Time").DefaultCellStyle.Format = "t"

        ' Unit 1 shows whole numbers and unit 2 one decimal place. Any other setting keeps the
        ' default format.
        If My.Settings.SBGUnit = 1 Then 'mg/dl
            BGDataGridView1.Columns("MR_Value1").DefaultCellStyle.Format = "0"

        ElseIf My.Settings.SBGUnit = 2 Then 'mmol/l
            BGDataGridView1.Columns("MR_Value1").DefaultCellStyle.Format = "0.0"
        End If


        ' hUserName is not a grid column. It is used only as the first caption of the export
        ' header.
        hUserName = MainForm.rm.GetString("BGDataList_UserName")

        hDate = MainForm.rm.GetString("BGDataList_DataGridView_Date")
        hTime = MainForm.rm.GetString("BGDataList_DataGridView_Time")
        hGlucose = MainForm.rm.GetString("BGDataList_DataGridView_Value")
        hTimeInterval = MainForm.rm.GetString("BGDataList_DataGridView_Slot")
        hNote = MainForm.rm.GetString("Note")

        BGDataGridView1.Columns("MR_Date").HeaderText = hDate
        BGDataGridView1.Columns("MR_Time").HeaderText = hTime
        BGDataGridView1.Columns("MR_Value1").HeaderText = hGlucose
        BGDataGridView1.Columns("LI_Context").HeaderText = hTimeInterval
        BGDataGridView1.Columns("MR_Note").HeaderText = hNote

        meterLookup.getUSSMeterID(UserID)

        ' The same flag is passed to every conversion. The conversion rules themselves are in
        ' PublicFunction.BGValueTransfer.
        Dim bIsBGDiag As Boolean = True
        Dim i As Int16
        ' Converted values are written back into the bound cells, so both the display and the
        ' export see them. Each call re-queries first, so a value is not converted twice. With
        ' zero rows, the range 0 To -1 never runs. The Int16 index overflows beyond 32767 rows.
        For i = 0 To BGDataGridView1.RowCount - 1
            BGDataGridView1.Rows(i).Cells("MR_Value1").Value = _
           PublicFunction.BGValueTransfer(CSng(BGDataGridView1.Rows(i).Cells("MR_Value1").Value), bIsBGDiag)
        Next

        Me.Cursor = Cursors.Default
    End Sub

    Private Sub BGDataGridView1_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles BGDataGridView1.CellDoubleClick
        ' A double-click on the header row (RowIndex -1) opens no form, but the grid is still
        ' refreshed.
        If e.RowIndex >= 0 Then
            ' The form gets the clicked row itself; PB_AddNew_Click passes the user ID instead.
            Dim BGForm As New BGResultEditForm(BGDataGridView1.Rows(e.RowIndex))
            BGForm.ShowDialog()
            BGForm.Dispose()
        End If
        Apply_Data(True)
    End Sub


    ''' <summary>
    ''' All four buttons use the same scheme: the Move image on hover and after release, Enter while
    ''' pressed, and the plain image on leave.
    ''' </summary>
    Private Sub PB_AddNew_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles pictureBox1.MouseEnter
        pictureBox1.Image = My.Resources.Button_AddNew_Move()
    End Sub

    Private Sub PB_AddNew_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles pictureBox1.MouseDown
        pictureBox1.Image = My.Resources.Button_AddNew_Enter()
    End Sub

    Private Sub PB_AddNew_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles pictureBox1.MouseUp
        pictureBox1.Image = My.Resources.Button_AddNew_Move()
    End Sub

    Private Sub PB_AddNew_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pictureBox1.MouseLeave
        pictureBox1.Image = My.Resources.Button_AddNew()
    End Sub

    Private Sub PB_AddNew_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pictureBox1.Click

        Dim BGForm As New BGResultEditForm(UserID)
        BGForm.ShowDialog()
        Apply_Data(True)

    End Sub

    Private Sub PB_Edit_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles PB_Edit.MouseEnter
        PB_Edit.Image = My.Resources.Button_Edit_Move()
    End Sub

    Private Sub PB_Edit_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PB_Edit.MouseDown
        PB_Edit.Image = My.Resources.Button_Edit_Enter()
    End Sub

    Private Sub PB_Edit_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PB_Edit.MouseUp
        PB_Edit.Image = My.Resources.Button_Edit_Move()
    End Sub

    Private Sub PB_Edit_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles PB_Edit.MouseLeave
        PB_Edit.Image = My.Resources.Button_Edit()
    End Sub

    Private Sub PB_Edit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PB_Edit.Click
        ' Edit acts only when a row is selected. The refresh below runs either way.
        If BGDataGridView1.SelectedRows.Count > 0 Then
            Dim BGForm As New BGResultEditForm(BGDataGridView1.SelectedRows(0))
            BGForm.ShowDialog()
        End If
        Apply_Data(True)
    End Sub

    Private Sub PB_Del_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles PB_Del.MouseEnter
        PB_Del.Image = My.Resources.Button_Del_Move()
    End Sub

    Private Sub PB_Del_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PB_Del.MouseDown
        PB_Del.Image = My.Resources.Button_Del_Enter()
    End Sub

    Private Sub PB_Del_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PB_Del.MouseUp
        PB_Del.Image = My.Resources.Button_Del_Move()
    End Sub

    Private Sub PB_Del_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles PB_Del.MouseLeave
        PB_Del.Image = My.Resources.Button_Del()
    End Sub

    Private Sub PB_Del_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PB_Del.Click

        Dim iresult As Integer
        ' Does nothing without a selected row, and only the first is used. The grid allows one
        ' (MultiSelect is False).
        If BGDataGridView1.SelectedRows.Count = 0 Then Exit Sub
        ' The hidden MR_AutoID of the selected row identifies the record. A result above zero is
        ' reported as success, and anything else as an error.
        iresult = BGDataTable.delBGData(CInt(BGDataGridView1.SelectedRows.Item(0).Cells("MR_AutoID").Value))
        If iresult > 0 Then
            MsgBox("OK!", vbOKOnly, MainForm.rm.GetString("FormTitle"))
        Else
            MsgBox("Something Error!", vbOKOnly, MainForm.rm.GetString("FormTitle"))
        End If
        Apply_Data(True)
    End Sub

    Private Sub PB_OK_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles PB_OK.MouseEnter
        PB_OK.Image = My.Resources.Button_OK_Move()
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

    Private Sub PB_OK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PB_OK.Click
        BgDataCondition1.Label3.Focus()
        ' Clears the message from any earlier export before the new query.
        l_ExportStatus.Visible = False
        Apply_Data(True)
        PB_OK.Focus()
    End Sub

    Private Sub BGDataGridView1_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles BGDataGridView1.CellContentClick

    End Sub

    Private Sub PB_Export_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PB_Export.Click
        BgDataCondition1.Label3.Focus()

        Dim sExData As String = String.Empty
        Dim sExCSV As String = String.Empty
        Dim dt As Date

        Try
            ' Refreshes the rows with the current filter and fills the header fields, so the
            ' export matches the conditions even if Query was never pressed.
            Apply_Data(False)
            Dim EF As New Export
            Dim bIsCSV As Boolean
            If EF.ShowDialog = Windows.Forms.DialogResult.OK Then
                sExFName = EF.tb_Path.Text
                ' This tests for ".csv" anywhere in the path, while the check below tests only the
                ' last four characters. For example, "a.csv.txt" passes that check and takes the
                ' tab branch.
                bIsCSV = sExFName.Contains(".csv")
                ' Only paths ending in ".csv" or ".txt" are written. A path shorter than four
                ' characters makes Substring throw, which the outer Catch reports as Export_Fail.
                If (sExFName <> String.Empty AndAlso sExFName.Substring(sExFName.Length - 4, 4) = ".csv") OrElse _
                    (sExFName <> String.Empty AndAlso sExFName.Substring(sExFName.Length - 4, 4) = ".txt") Then

                    ' In this branch the path has no ".csv". Fields are comma-separated, and the
                    ' free-text fields go through CsvField. Dates and times use a fixed yyyy/MM/dd
                    ' and HH:mm form regardless of culture: month 3 becomes "03" and minute 7
                    ' becomes "07".
                    If bIsCSV = False Then
                        sDelimiter = ","
                        sExCSV = hUserName & sDelimiter & hDate & sDelimiter & hTime & sDelimiter & hGlucose & sDelimiter _
                        & hTimeInterval & sDelimiter & hNote
                        sExData += sExCSV + System.Environment.NewLine

                        For i As Int16 = 0 To Me.BGDataGridView1.RowCount - 1
                            sExCSV = String.Empty
                            sExCSV += (PublicFunction.CsvField(UserName) & sDelimiter)

                            dt = CDate(Me.BGDataGridView1.Rows(i).Cells("MR_Date").Value)
                            sExCSV += (dt.Year.ToString("D4") & "/") & (dt.Month.ToString("D2") & "/") & _
                            (dt.Day.ToString("D2") & sDelimiter)

                            dt = CDate(Me.BGDataGridView1.Rows(i).Cells("MR_Time").Value)
                            sExCSV += (dt.Hour.ToString("D2") & ":") & (dt.Minute.ToString("D2") & sDelimiter)

                            ' The cell already holds the value converted by Apply_Data. Its text
                            ' is parsed back to Single and passed through Round4To5 before
                            ' writing.
                            sExCSV += (PublicFunction.Round4To5(CType(Me.BGDataGridView1.Rows(i).Cells("MR_Value1").Value.ToString.Trim, Single)) & sDelimiter)

                            sExCSV += (PublicFunction.CsvField(Me.BGDataGridView1.Rows(i).Cells("LI_Context").Value.ToString.Trim) & sDelimiter)
                            sExCSV += (PublicFunction.CsvField(Me.BGDataGridView1.Rows(i).Cells("MR_Note").Value.ToString.Trim))

                            sExData += sExCSV + System.Environment.NewLine

                        Next
                    Else
                        ' Tab-separated form. Each field except glucose is wrapped instead of
                        ' passed through CsvField.
                        sDelimiter = vbTab
                        sExCSV = hUserName & sDelimiter & hDate & sDelimiter & hTime & sDelimiter & hGlucose & sDelimiter _
                                            & hTimeInterval & sDelimiter & hNote
                        sExData += sExCSV + System.Environment.NewLine

                        For i As Int16 = 0 To Me.BGDataGridView1.RowCount - 1
                            sExCSV = String.Empty
                            ' Wrapping a field as ="text" makes a spreadsheet keep it as literal
                            ' text, so dates, times and notes are not re-parsed or reformatted on
                            ' open. The glucose value is left unwrapped and stays numeric.
                            sExCSV += ("=""" & UserName & """" & sDelimiter)

                            dt = CDate(Me.BGDataGridView1.Rows(i).Cells("MR_Date").Value)
                            sExCSV += ("=""" & dt.Year.ToString("D4") & "/" & dt.Month.ToString("D2") & "/" & dt.Day.ToString("D2") & """" & sDelimiter)
                            dt = CDate(Me.BGDataGridView1.Rows(i).Cells("MR_Time").Value)
                            sExCSV += ("=""" & dt.Hour.ToString("D2") & ":" & dt.Minute.ToString("D2") & """" & sDelimiter)
                            sExCSV += (PublicFunction.Round4To5(CType(Me.BGDataGridView1.Rows(i).Cells("MR_Value1").Value.ToString.Trim, Single)) & sDelimiter)
                            sExCSV += ("=""" & Me.BGDataGridView1.Rows(i).Cells("LI_Context").Value.ToString.Trim & """" & sDelimiter)
                            sExCSV += ("=""" & Me.BGDataGridView1.Rows(i).Cells("MR_Note").Value.ToString.Trim & """")

                            sExData += sExCSV + System.Environment.NewLine
                        Next
                    End If


                    Try
                        ' Overwrites any existing file and writes UTF-16 text. The whole export is
                        ' built in memory first and written in one call. An I/O failure shows
                        ' Export_Fail with the extra Export_ErrMsg text.
                        Using sfile As IO.StreamWriter = New IO.StreamWriter(sExFName, False, System.Text.Encoding.Unicode, 512)
                            sfile.Write(sExData)
                        End Using

                        l_ExportStatus.Visible = True
                        l_ExportStatus.Text = MainForm.rm.GetString("Export_OK")
                    Catch
                        l_ExportStatus.Visible = True
                        l_ExportStatus.Text = MainForm.rm.GetString("Export_Fail") & "( " & _
                            MainForm.rm.GetString("Export_ErrMsg") & " )"
                    End Try
                Else
                    ' Reached when the chosen path ends in neither ".csv" nor ".txt".
                    l_ExportStatus.Visible = True
                    l_ExportStatus.Text = MainForm.rm.GetString("Export_Fail")
                End If
            Else
                ' A cancelled export dialog is also reported as Export_Fail.
                l_ExportStatus.Visible = True
                l_ExportStatus.Text = MainForm.rm.GetString("Export_Fail")
            End If
        Catch
            ' Catches anything else thrown during the refresh or while building rows, such as an
            ' empty date cell failing CDate.
            l_ExportStatus.Visible = True
            l_ExportStatus.Text = MainForm.rm.GetString("Export_Fail")
        End Try
        PB_Export.Focus()
    End Sub


    ''' <summary>
    ''' The export button reuses the AddNew images for its hover and press states.
    ''' </summary>
    Private Sub PB_Export_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PB_Export.MouseDown
        PB_Export.Image = My.Resources.Button_AddNew_Enter()
    End Sub

    Private Sub PB_Export_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PB_Export.MouseEnter
        PB_Export.Image = My.Resources.Button_AddNew_Move()
    End Sub

    Private Sub PB_Export_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PB_Export.MouseLeave
        PB_Export.Image = My.Resources.Button_AddNew()
    End Sub

    Private Sub PB_Export_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PB_Export.MouseUp
        PB_Export.Image = My.Resources.Button_AddNew_Move()

    End Sub

End Class
