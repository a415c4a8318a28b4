''' <summary>
''' A Windows Forms form that lists one user's stored readings (systolic, diastolic, pulse and note
''' columns) and lets the user filter, add, edit, delete and export them. The constructor binds the
''' form to a user ID through a GetData instance, and that instance serves every query and delete.
''' Apply_Data is the central refresh: it reads the filter from the embedded BpDataCondition1
''' control, rebinds the grid, re-styles its columns and fills the localized header strings. Every
''' edit, delete and query handler calls it afterwards, and export calls it first, because export
''' reads both the grid rows and those header strings.
''' </summary>
Public Class BPDataList

    ''' <summary>
    ''' Set once by the constructor; used to build the GetData source and passed to the editor when
    ''' creating a new record.
    ''' </summary>
    Dim UserID As String
    Dim BPDataTable As GetData
    ''' <summary>
    ''' Filled from the resource manager on every Apply_Data call; the export header row
    ''' concatenates them, so they stay Nothing until Apply_Data has run at least once.
    ''' </summary>
    Dim hUserName, hDate, hTime, hSys, hDia, hPulse, hNote As String
    Dim Lang As String = "en"
    Dim sExFName As String = "" 'Export File Name
    ''' <summary>
    ''' Each export branch assigns this before building any line, so its initial value is never the
    ''' one written.
    ''' </summary>
    Dim sDelimiter As String = vbTab 'delimiter
    Dim UserName As String = "" 'user Name
    ''' <summary>
    ''' The user-table lookup must return at least one row, because only the UP_Name of the first
    ''' row is read and kept for the export's name column.
    ''' </summary>
    Public Sub New(ByVal user As String)

        InitializeComponent()
        Me.UserID = user
        BPDataTable = New GetData(UserID)
        Me.UserName = BPDataTable.getUserDataTable(UserID).Rows(0)("UP_Name").ToString
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Apply_Data(True)
    End Sub

    ''' <summary>
    ''' Combo boxes are filled before the first query because Apply_Data reads ComboBox1 and
    ''' ComboBox2 SelectedValue to decide its filter flags.
    ''' </summary>
    Private Sub BPDataList_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.BpDataCondition1.addComboBoxData()
        Apply_Data(True)
        Me.l_ExportStatus.Visible = False

        setToolTip()

    End Sub

    Private Sub setToolTip()
        Me.TT_BPDataList.SetToolTip(Me.PB_OK, MainForm.rm.GetString("Button_Query"))
        Me.TT_BPDataList.SetToolTip(Me.PB_Export, MainForm.rm.GetString("Button_Export"))
    End Sub

    ''' <summary>
    ''' bShow only sets the grid's visibility; the query, formatting and header work run either way,
    ''' which is what export relies on when it passes False.
    ''' </summary>
    Private Sub Apply_Data(ByVal bShow As Boolean)
        Me.Cursor = Cursors.WaitCursor
        BPDataGridView1.Visible = bShow

        '依篩選方式的不同, 取得資料
        Dim ifAllDate As Boolean
        ' The whole date range is used only when RadioButton1 is checked and ComboBox1's value
        ' converts to 5; any other value, such as 3, leaves ifAllDate False so dFrom and dTo bound
        ' the query.
        If (Me.BpDataCondition1.RadioButton1.Checked = True AndAlso Convert.ToInt32(Me.BpDataCondition1.ComboBox1.SelectedValue) = 5) Then
            ifAllDate = True
        Else
            ifAllDate = False
        End If

        Dim dFrom, dTo As Date
        ' .Date drops the time part, so both bounds are whole days whatever time the pickers hold.
        dFrom = Me.BpDataCondition1.DTP_BGFrom.Value.Date
        dTo = Me.BpDataCondition1.DTP_BGTo.Value.Date

        Dim ifAllTime As Boolean
        ' Same pattern for times: ifAllTime is True only with RadioButton3 checked and ComboBox2's
        ' value equal to 0.
        If (Me.BpDataCondition1.RadioButton3.Checked = True AndAlso Convert.ToInt32(Me.BpDataCondition1.ComboBox2.SelectedValue) = 0) Then
            ifAllTime = True
        Else
            ifAllTime = False
        End If
        Dim tFromTime As Date = Me.BpDataCondition1.DateTimePicker1.Value
        Dim tToTime As Date = Me.BpDataCondition1.DateTimePicker2.Value


        ' Assigning a new DataSource rebuilds the columns, so the hiding, formats and headers
        ' below must be applied after every bind.
        BPDataGridView1.DataSource = BPDataTable.getBPData(dFrom, dTo, tFromTime, tToTime, ifAllDate, ifAllTime)

        'key不予顯示
        BPDataGridView1.Columns("MR_AutoID").Visible = False
        BPDataGridView1.Columns("MR_UserID").Visible = False

        '設定欄位顯示的格式
        BPDataGridView1.Columns("MR_Date").DefaultCellStyle.Format = "d"
        BPDataGridView1.Columns("MR_Time").DefaultCellStyle.Format = "t"
        ' A setting of 1 shows both pressure columns as whole numbers and 2 shows one decimal, so
        ' 120.46 displays as 120 or 120.5; any other value leaves the format unchanged.
        If My.Settings.SBPUnit = 1 Then
            BPDataGridView1.Columns("MR_Value1").DefaultCellStyle.Format = "0"
            BPDataGridView1.Columns("MR_Value2").DefaultCellStyle.Format = "0"
        ElseIf My.Settings.SBPUnit = 2 Then
            BPDataGridView1.Columns("MR_Value1").DefaultCellStyle.Format = "0.0"
            BPDataGridView1.Columns("MR_Value2").DefaultCellStyle.Format = "0.0"
        End If


        hUserName = MainForm.rm.GetString("BGDataList_UserName")
        hDate = MainForm.rm.GetString("BGDataList_DataGridView_Date")
        hTime = MainForm.rm.GetString("BGDataList_DataGridView_Time")
        hSys = MainForm.rm.GetString("DataGridView_Sys")
        hDia = MainForm.rm.GetString("DataGridView_Dia")
        hPulse = MainForm.rm.GetString("DataGridView_Pulse")
        hNote = MainForm.rm.GetString("Note")

        BPDataGridView1.Columns("MR_Date").HeaderText = hDate
        BPDataGridView1.Columns("MR_Time").HeaderText = hTime
        BPDataGridView1.Columns("MR_Value1").HeaderText = hSys
        BPDataGridView1.Columns("MR_Value2").HeaderText = hDia
        BPDataGridView1.Columns("MR_Value3").HeaderText = hPulse
        BPDataGridView1.Columns("MR_Note").HeaderText = hNote

        ' The pressure cells are overwritten in place with chFormValue_BP of their Single value,
        ' so later readers of the grid, including export, see converted values; the Int16 counter
        ' limits this loop to 32767 rows.
        Dim i As Int16
        For i = 0 To BPDataGridView1.RowCount - 1
            BPDataGridView1.Rows(i).Cells("MR_Value1").Value = chFormValue_BP(Convert.ToSingle(BPDataGridView1.Rows(i).Cells("MR_Value1").Value))
            BPDataGridView1.Rows(i).Cells("MR_Value2").Value = chFormValue_BP(Convert.ToSingle(BPDataGridView1.Rows(i).Cells("MR_Value2").Value))
        Next

        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' A double-click on the header row has RowIndex -1 and opens no editor, but the grid is still
    ''' refreshed.
    ''' </summary>
    Private Sub BPDataGridView1_CellDoubleClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles BPDataGridView1.CellDoubleClick
        If (e.RowIndex >= 0) Then
            Dim editForm As New BPResultEditForm(BPDataGridView1.Rows(e.RowIndex))
            editForm.ShowDialog()
            editForm.Dispose()
        End If
        Apply_Data(True)
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Dim editForm As New BPResultEditForm(UserID)
        editForm.ShowDialog()


        Apply_Data(True)
    End Sub

    ''' <summary>
    ''' Only the first selected row is edited, even when several are selected.
    ''' </summary>
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        If (Me.BPDataGridView1.SelectedRows.Count > 0) Then

            Dim editForm As New BPResultEditForm(BPDataGridView1.SelectedRows(0))
            editForm.ShowDialog()
        End If
        Me.Apply_Data(True)
    End Sub

    ''' <summary>
    ''' Deletes by the hidden MR_AutoID key of the first selected row; a returned count above zero
    ''' is treated as success.
    ''' </summary>
    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        If Me.BPDataGridView1.SelectedRows.Count = 0 Then Exit Sub
        Dim iResultTmp As Int32 = Me.BPDataTable.delBGData(Convert.ToInt32(Me.BPDataGridView1.SelectedRows(0).Cells("MR_AutoID").Value))
        If (iResultTmp > 0) Then
            MsgBox("OK!", , MainForm.rm.GetString("FormTitle"))
        Else
            MsgBox("Something Error!", , MainForm.rm.GetString("FormTitle"))
        End If
        Apply_Data(True)

    End Sub

    Private Sub PB_OK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PB_OK.Click
        Me.BpDataCondition1.Label4.Focus() '先移走焦點
        ' Hides the previous export result so it doesn't appear to belong to the new query.
        Me.l_ExportStatus.Visible = False
        Apply_Data(True)
        PB_OK.Focus()
    End Sub

    ''' <summary>
    ''' The OK button swaps images for hover, press, release and leave, with release returning to
    ''' the hover image.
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


    ''' <summary>
    ''' Export first refreshes through Apply_Data(False) so the rows and header strings match the
    ''' current filter, then writes every grid row to the chosen file.
    ''' </summary>
    Private Sub PB_Export_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PB_Export.Click
        Me.BpDataCondition1.Label4.Focus() '先移走焦點

        Dim contents As String = String.Empty
        Dim FirstLine As String = String.Empty

        Try
            Apply_Data(False)

            Dim dtValue As DateTime
            Dim Export As New Export

            If Export.ShowDialog() = DialogResult.OK Then

                sExFName = Export.tb_Path.Text

                ' This tests for ".csv" anywhere in the path, while the check below tests only the
                ' last four characters; for "a.csv.txt" both pass and the tab branch is taken.
                Dim bExportCSV As Boolean = sExFName.Contains(".csv") 'save as .csv or txt file, use "," or "tab" as delimiter
                ' A non-empty path shorter than four characters makes Substring throw, which the
                ' outer Catch reports as Export_Fail.
                If (sExFName <> String.Empty AndAlso sExFName.Substring(sExFName.Length - 4, 4) = ".csv") OrElse (sExFName <> String.Empty AndAlso sExFName.Substring(sExFName.Length - 4, 4) = ".txt") Then


                    'check the save format
                    If (bExportCSV = False) Then
                        'Button1 - txt
                        sDelimiter = ","

                        'First Line
                        FirstLine = hUserName + sDelimiter + hDate + sDelimiter + hTime + sDelimiter + hSys + sDelimiter + hDia + sDelimiter + hPulse + sDelimiter + hNote

                        ' In this branch (.txt) fields are comma-separated; only the user name and
                        ' note pass through PublicFunction.CsvField, and the numeric fields are
                        ' written bare.
                        contents = contents + FirstLine & (Environment.NewLine)

                        Dim j As Int16
                        For j = 0 To (Me.BPDataGridView1.RowCount - 1)

                            'User Name
                            FirstLine = String.Empty
                            FirstLine = FirstLine + PublicFunction.CsvField(UserName) + sDelimiter

                            dtValue = Convert.ToDateTime(BPDataGridView1.Rows(j).Cells("MR_Date").Value)
                            ' Dates are written with fixed widths as year/month/day regardless of
                            ' the grid's "d" format, so month 3 becomes 03.
                            FirstLine = FirstLine + dtValue.Year.ToString("D4") + "/" + dtValue.Month.ToString("D2") + "/" + dtValue.Day.ToString("D2") + sDelimiter

                            dtValue = Convert.ToDateTime(BPDataGridView1.Rows(j).Cells("MR_Time").Value)
                            ' Times are written as 24-hour hours and minutes; seconds are dropped.
                            FirstLine = FirstLine + dtValue.Hour.ToString("D2") + ":" + dtValue.Minute.ToString("D2") + sDelimiter


                            ' The pressure values read here are the already converted grid values,
                            ' passed again through Round4To5; the pulse value below is written as
                            ' its trimmed text.
                            FirstLine = FirstLine & Round4To5(System.Convert.ToSingle(Me.BPDataGridView1.Rows(j).Cells("MR_Value1").Value.ToString.Trim)) & sDelimiter
                            FirstLine = FirstLine & Round4To5(System.Convert.ToSingle(Me.BPDataGridView1.Rows(j).Cells("MR_Value2").Value.ToString.Trim)) & sDelimiter
                            FirstLine = FirstLine + Me.BPDataGridView1.Rows(j).Cells("MR_Value3").Value.ToString.Trim + sDelimiter
                            FirstLine = FirstLine + PublicFunction.CsvField(Me.BPDataGridView1.Rows(j).Cells("MR_Note").Value.ToString.Trim)

                            contents = contents + FirstLine & (Environment.NewLine)
                        Next

                    Else
                        'Button2 - CSV
                        sDelimiter = vbTab

                        'First Line
                        FirstLine = hUserName + sDelimiter + hDate + sDelimiter + hTime + sDelimiter + hSys + sDelimiter + hDia + sDelimiter + hPulse + sDelimiter + hNote

                        contents = contents + FirstLine & (Environment.NewLine)

                        Dim k As Int16
                        For k = 0 To (Me.BPDataGridView1.RowCount - 1)
                            'User Name
                            FirstLine = String.Empty

                            ' In the tab-delimited branch every field is wrapped as ="value" so a
                            ' spreadsheet opening the file shows the literal text, such as a
                            ' zero-padded date, instead of reinterpreting it.
                            FirstLine = FirstLine + "=""" + UserName + """" + sDelimiter

                            dtValue = Convert.ToDateTime(BPDataGridView1.Rows(k).Cells("MR_Date").Value)
                            FirstLine = FirstLine + "=""" + dtValue.Year.ToString("D4") + "/" + dtValue.Month.ToString("D2") + "/" + dtValue.Day.ToString("D2") + """" + sDelimiter

                            dtValue = Convert.ToDateTime(BPDataGridView1.Rows(k).Cells("MR_Time").Value)
                            FirstLine = FirstLine + "=""" + dtValue.Hour.ToString("D2") + ":" + dtValue.Minute.ToString("D2") + """" + sDelimiter


                            FirstLine = FirstLine & "=""" & Round4To5(System.Convert.ToSingle(Me.BPDataGridView1.Rows(k).Cells("MR_Value1").Value.ToString.Trim)) & """" & sDelimiter
                            FirstLine = FirstLine & "=""" & Round4To5(System.Convert.ToSingle(Me.BPDataGridView1.Rows(k).Cells("MR_Value2").Value.ToString.Trim)) & """" & sDelimiter

                            FirstLine = FirstLine + "=""" + Me.BPDataGridView1.Rows(k).Cells("MR_Value3").Value.ToString.Trim + """" + sDelimiter
                            FirstLine = FirstLine + "=""" + Me.BPDataGridView1.Rows(k).Cells("MR_Note").Value.ToString.Trim + """"
                            contents = contents + FirstLine & (Environment.NewLine)
                        Next

                    End If


                    ' The whole text is written at once; False overwrites an existing file, and
                    ' Encoding.Unicode writes UTF-16 with a byte-order mark.
                    Try
                        'use Buffer size = 512 Bytes > 256 the unicode char 
                        Using output As New System.IO.StreamWriter(sExFName, False, System.Text.Encoding.Unicode, 512)
                            output.Write(contents)
                        End Using

                        Me.l_ExportStatus.Visible = True
                        Me.l_ExportStatus.Text = MainForm.rm.GetString("Export_OK")
                    Catch ex As Exception
                        ' Any write failure shows the fail text plus a fixed message resource, not
                        ' the exception's text.
                        Me.l_ExportStatus.Visible = True
                        Me.l_ExportStatus.Text = MainForm.rm.GetString("Export_Fail") & "( " & MainForm.rm.GetString("Export_ErrMsg") & " )"
                    End Try

                Else
                    ' Reached when the path is empty or ends in neither .csv nor .txt.
                    Me.l_ExportStatus.Visible = True
                    Me.l_ExportStatus.Text = MainForm.rm.GetString("Export_Fail")
                End If

            Else
                ' Cancelling the Export dialog is reported the same way as a failed export.
                Me.l_ExportStatus.Visible = True
                Me.l_ExportStatus.Text = MainForm.rm.GetString("Export_Fail")
            End If


        Catch
            ' Catches failures from the refresh, path checks or value conversions, so no exception
            ' leaves the handler.
            Me.l_ExportStatus.Visible = True
            Me.l_ExportStatus.Text = MainForm.rm.GetString("Export_Fail")
        End Try

        Me.PB_Export.Focus()
    End Sub
    ''' <summary>
    ''' The export button uses the AddNew image set with the same state pattern as the OK button.
    ''' </summary>
    Private Sub PB_Export_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PB_Export.MouseDown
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

    Private Sub BpDataCondition1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BpDataCondition1.Load

    End Sub
End Class
