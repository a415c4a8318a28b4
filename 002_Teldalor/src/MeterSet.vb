''' <summary>
''' Runs two small wizards against a meter, one on each tab: the first erases the meter's stored
''' readings, the second sets the meter's clock. On each tab the user picks a meter and a serial
''' port, or automatic port search, and Next tries a link. It uses HID when GetData.getMeterType
''' marks the meter that way, and a serial port otherwise, then on success swaps to the action
''' panel. The action button reuses the DLHID or DLObj object built by that Next click, so the
''' connect step must succeed before the action step can run. Meter lists, user counts and meter
''' type come from GetData, texts from MainForm.rm, and the last meter and port from My.Settings.
''' </summary>
Public Class MeterSet

    ''' <summary>
    ''' DLObj serves the serial path and DLHID the HID path. isHID picks which one the clear tab's
    ''' later steps use, TisHID the same for the clock tab.
    ''' </summary>
    Private DLObj As DownLoadDataClass
    ''' <summary>
    ''' Port number typed or found by the scan; 0 means search every port. Shared by both tabs'
    ''' connect steps.
    ''' </summary>
    Private ComNo As Int16
    ''' <summary>
    ''' Text of whichever combo the last Next click read; passed to both link constructors.
    ''' </summary>
    Private MeterName As String
    Private Lang As String = "en"
    ''' <summary>
    ''' True when the clear tab's meter has more than one user per getMeterUserNo. PB_Next2_Click
    ''' then passes a user number to the clear call instead of clearing as a single user.
    ''' </summary>
    Private bMultiUser As Boolean
    ''' <summary>
    ''' Kept for PB_Next2_Click, which looks up this user's meter row to decide which user slot to
    ''' clear.
    ''' </summary>
    Private UserID As String
    Private DLHID As DownLoadPCLinkLib
    Private isHID As Boolean
    Private TisHID As Boolean

    ''' <summary>
    ''' Stores the user whose record drives the multi-user clear, then builds the designer controls.
    ''' </summary>
    Public Sub New(ByVal user As String)
        ' 此為設計工具所需的呼叫。
        UserID = user
        InitializeComponent()


    End Sub
    Private Sub TabPage1_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles TabPage1.Paint
        ' The gradient is sized to the clip rectangle, so a partial repaint draws a full
        ' white-to-blue fade inside just the repainted strip.
        Dim brush As New System.Drawing.Drawing2D.LinearGradientBrush(e.ClipRectangle, Color.White, Color.SteelBlue, Drawing2D.LinearGradientMode.Vertical)
        e.Graphics.FillRectangle(brush, e.ClipRectangle)
        ' Disposed on every paint, since a new brush is made per Paint event.
        brush.Dispose()

    End Sub

    Private Sub getComboboxData()
        Dim getdata As New GetData
        ' Each combo is bound from its own getMeterInfo call. OrderNo becomes SelectedValue, which
        ' MeterSet_Load matches against the saved meter.
        CB_Meter.DataSource = getdata.getMeterInfo
        CB_Meter.DisplayMember = "MeterName"
        CB_Meter.ValueMember = "OrderNo"

        TCB_Meter.DataSource = getdata.getMeterInfo
        TCB_Meter.DisplayMember = "MeterName"
        TCB_Meter.ValueMember = "OrderNo"

    End Sub


    Private Sub MeterSet_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        '呼叫步驟文字
        Lab_Step1.Text = MainForm.rm.GetString("DownLoad_Step1_Text")
        Lab_Step2.Text = MainForm.rm.GetString("DownLoad_Step2_Text")
        Lab_Meter.Text = MainForm.rm.GetString("DownLoad_Step2_Meter")
        Lab_Comport.Text = MainForm.rm.GetString("DownLoad_Step2_Comport")
        CheckBox1.Text = MainForm.rm.GetString("DownLoad_Step2_AutoLink")
        Lab_Step3.Text = MainForm.rm.GetString("ClearData_Step3")

        TLab_Step1.Text = MainForm.rm.GetString("DownLoad_Step1_Text")
        TLab_Step2.Text = MainForm.rm.GetString("DownLoad_Step2_Text")
        TLab_Meter.Text = MainForm.rm.GetString("DownLoad_Step2_Meter")
        TLab_Comport.Text = MainForm.rm.GetString("DownLoad_Step2_Comport")
        CheckBox2.Text = MainForm.rm.GetString("DownLoad_Step2_AutoLink")
        TLab_Step3.Text = MainForm.rm.GetString("UpdateMeterTime_Setting")
        RB_SysTime.Text = MainForm.rm.GetString("UpdateMeterTime_SystemTime")
        RB_SetTime.Text = MainForm.rm.GetString("UpdateMeterTime_MySetting")
        Label3.Text = MainForm.rm.GetString("BGDataList_DataGridView_Date")
        Label4.Text = MainForm.rm.GetString("BGDataList_DataGridView_Time")

        TabPage1.Text = MainForm.rm.GetString("MeterSet_ClearData")
        TabPage2.Text = MainForm.rm.GetString("MeterSet_SetTime")
        '呼叫下拉式選單資料
        '呼叫上次選項的設定
        Call getComboboxData()


        ' Both tabs start from the same saved meter and port, so they show the same choice until
        ' the user changes one.
        Me.CB_Meter.SelectedValue = My.Settings.SMeter
        ' A saved port of 0 means automatic search. Checking the box runs
        ' CheckBox1_CheckedChanged, which also disables TB_Com and writes "0" into it.
        If My.Settings.SCom = 0 Then
            CheckBox1.Checked = True
            TB_Com.Enabled = False
        Else
            TB_Com.Enabled = True
            TB_Com.Text = Convert.ToString(My.Settings.SCom)
        End If

        'get Meter Info
        Me.TCB_Meter.SelectedValue = My.Settings.SMeter
        ' Same restore for the clock tab's controls.
        If My.Settings.SCom = 0 Then
            CheckBox2.Checked = True
            TTB_Com.Enabled = False
        Else
            TTB_Com.Enabled = True
            TTB_Com.Text = Convert.ToString(My.Settings.SCom)
        End If

        Dim getdata As New GetData
        ' Both tabs' checks below use the clock combo's meter, since both combos were just set to
        ' the same saved value. If nothing matched, SelectedValue is Nothing and Convert.ToInt32
        ' gives 0.
        Dim MeterID As String = getdata.getMeterID(Convert.ToInt32(TCB_Meter.SelectedValue))
        ' A user count of 0 or 1 counts as single-user; only 2 or more switches the clear call to
        ' a user slot.
        If getdata.getMeterUserNo(MeterID) > 1 Then
            bMultiUser = True
        Else
            bMultiUser = False
        End If


        ' When the meter is not offered for a time update, the Next button is hidden and Label1
        ' shows the UpdateMeterTime text, so the clock wizard cannot start.
        If IfOfferUpdateTime(MeterID) Then
            Label1.Text = ""
            Label1.Visible = False
            TPB_Next.Visible = True

        Else
            Label1.Text = MainForm.rm.GetString("UpdateMeterTime")
            Label1.Visible = True
            TPB_Next.Visible = False

        End If


        ' The same gate for clearing, with label8 showing the same UpdateMeterTime resource text
        ' when PB_Next is hidden.
        If IfOfferClearData(MeterID) Then
            label8.Text = ""
            label8.Visible = False
            PB_Next.Visible = True

        Else
            label8.Text = MainForm.rm.GetString("UpdateMeterTime")
            label8.Visible = True
            PB_Next.Visible = False

        End If

        '設定ToolTips
        Call setToolTip()
    End Sub
    ''' <summary>
    ''' Tooltips for the Back and Next picture boxes on both tabs.
    ''' </summary>
    Private Sub setToolTip()
        TT_MeterSet.SetToolTip(PB_Back2, MainForm.rm.GetString("Button_Back"))
        TT_MeterSet.SetToolTip(PB_Next, MainForm.rm.GetString("Button_Next"))
        TT_MeterSet.SetToolTip(PB_Next2, MainForm.rm.GetString("Button_Next"))

        TT_MeterSet.SetToolTip(TPB_Back, MainForm.rm.GetString("Button_Back"))
        TT_MeterSet.SetToolTip(TPB_Next, MainForm.rm.GetString("Button_Next"))
        TT_MeterSet.SetToolTip(TPB_Next2, MainForm.rm.GetString("Button_Next"))

    End Sub

    ''' <summary>
    ''' Checked writes "0" so PB_Next_Click scans all ports. Unchecked writes "1" so the box starts
    ''' from a value inside the accepted 1 to 99 range.
    ''' </summary>
    Private Sub CheckBox1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox1.CheckedChanged
        If CheckBox1.Checked = True Then
            TB_Com.Enabled = False
            TB_Com.Text = "0"
        Else
            TB_Com.Enabled = True
            TB_Com.Text = "1"
        End If

    End Sub

    ''' <summary>
    ''' Connect step of the clear tab. It tries HID when isHID is set, otherwise the serial port
    ''' from TB_Com, and on success swaps Panel1 for Panel3.
    ''' </summary>
    Private Sub PB_Next_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PB_Next.Click
        'Set DownloadData object, and Try to link to meter
        MeterName = CB_Meter.Text
        If isHID = True Then
            ' A new link object per click replaces any earlier DLHID.
            DLHID = New DownLoadPCLinkLib(MeterName)
            Try
                ' ComWithMeter serves only as a probe here. The link is closed again right after,
                ' and PB_Next2_Click reconnects with ComWithMeter before clearing.
                If DLHID.ComWithMeter = True Then
                    DLHID.disConnect()
                    MsgBox(MainForm.rm.GetString("Msg_ComOK"), MsgBoxStyle.OkOnly, MainForm.rm.GetString("FormTitle"))

                    Panel1.Visible = False
                    Panel3.Visible = True

                Else
                    '查看是否非HID儀器
                    isHID = False

                    ' A refused HID link marks the meter as non-HID for the fallback below.
                    DLHID.disConnect()
                End If
            Catch ex As Exception
                '查看是否非HID儀器
                isHID = False

                ' A thrown error during the probe is treated like a refusal, so the fallback still
                ' runs.
                DLHID.disConnect()
            End Try

            ' With isHID now False, the recursive call takes the serial branch with the same form
            ' state. It cannot recurse again, because the serial branch never sets isHID.
            If isHID = False Then
                '查看是否非HID儀器
                isHID = False

                '重新判斷是否非HID儀器
                PB_Next_Click(Me, Nothing)

                Exit Sub
            End If

        Else

            ' Serial path: an empty box is rejected before any port is touched.
            If TB_Com.Text.Trim() = "" Then
                MsgBox(MainForm.rm.GetString("Msg_NotEmpty"), MsgBoxStyle.OkOnly, MainForm.rm.GetString("FormTitle"))
                Exit Sub
            Else
                ' With automatic search the box holds "0" and skips the range check; a typed port
                ' must parse to 1 through 99.
                If CheckBox1.Checked = False Then
                    If Not Int16.TryParse(TB_Com.Text, ComNo) OrElse ComNo <= 0 OrElse ComNo > 99 Then
                        MsgBox(MainForm.rm.GetString("Msg_ComportNum"), MsgBoxStyle.OkOnly, MainForm.rm.GetString("FormTitle"))
                        Exit Sub
                    End If

                End If
            End If
            ' The text is parsed again, because the range check is skipped in automatic mode; "05"
            ' gives 5, and "0" selects the scan.
            ComNo = Convert.ToInt16(TB_Com.Text)

            ' The wait cursor is set only after all early exits, so the reset further down always
            ' runs.
            Me.Cursor = Cursors.WaitCursor

            If ComNo = 0 Then
                'Try to all ports
                Dim ComList As String() = IO.Ports.SerialPort.GetPortNames
                Dim myList As New List(Of Int16)
                Dim bLinked As Boolean = False

                myList.Clear()
                For iCount As Integer = 0 To ComList.Length - 1
                    Dim result As Double
                    ' Everything after the first three characters must parse as an integer. For
                    ' example, "COM12" gives 12, and a name whose tail does not parse is skipped.
                    If Double.TryParse(ComList(iCount).Trim.Substring(3, ComList(iCount).Length - 3), Globalization.NumberStyles.Integer, Globalization.NumberFormatInfo.InvariantInfo, result) = True Then
                        ComNo = Convert.ToInt16(ComList(iCount).Substring(3, ComList(iCount).Length - 3))
                        myList.Add(ComNo)
                        System.Diagnostics.Debug.Write(ComNo)

                    End If
                Next

                ' Sorted ascending so the lowest port is tried first: COM12 and COM3 are tried as
                ' 3, then 12.
                myList.Sort()

                For i As Integer = 0 To myList.Count - 1

                    ' DLObj keeps the last port tried. On success that is the open port that
                    ' PB_Next2_Click clears through.
                    DLObj = New DownLoadDataClass(MeterName, myList(i))
                    If DLObj.OpenComPort = True Then
                        bLinked = True
                        Exit For
                    End If
                Next

                ' With no port found or none opening, including an empty port list, an error is
                ' shown and Panel1 stays.
                If bLinked = True Then
                    MsgBox(MainForm.rm.GetString("Msg_ComOK"), MsgBoxStyle.OkOnly, MainForm.rm.GetString("FormTitle"))
                    Panel3.Visible = True
                    Panel1.Visible = False
                Else
                    MsgBox(MainForm.rm.GetString("Msg_ComError"), MsgBoxStyle.OkOnly, MainForm.rm.GetString("FormTitle"))
                End If

            Else
                ' A typed port is tried once, with no scan.
                DLObj = New DownLoadDataClass(MeterName, ComNo)
                If DLObj.OpenComPort = True Then
                    MsgBox(MainForm.rm.GetString("Msg_ComOK"), MsgBoxStyle.OkOnly, MainForm.rm.GetString("FormTitle"))
                    Panel3.Visible = True
                    Panel1.Visible = False
                Else
                    MsgBox(MainForm.rm.GetString("Msg_ComError"), MsgBoxStyle.OkOnly, MainForm.rm.GetString("FormTitle"))
                End If
            End If

            Me.Cursor = Cursors.Default
        End If

    End Sub

    Private Sub TabPage2_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles TabPage2.Paint
        Dim brush As New System.Drawing.Drawing2D.LinearGradientBrush(e.ClipRectangle, Color.White, Color.SteelBlue, Drawing2D.LinearGradientMode.Vertical)
        e.Graphics.FillRectangle(brush, e.ClipRectangle)
        brush.Dispose()

    End Sub

    ''' <summary>
    ''' Action step of the clear tab. After confirmation it clears through the link chosen by
    ''' PB_Next_Click, by user slot when bMultiUser is set. On success it ends the wizard by hiding
    ''' both buttons.
    ''' </summary>
    Private Sub PB_Next2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PB_Next2.Click
        Dim bResult As Boolean = False

        ' Answering No changes nothing on the meter; only the button image is reset.
        If MsgBox(MainForm.rm.GetString("ClearData_Comfirm"), MsgBoxStyle.YesNo Or MsgBoxStyle.Question, MainForm.rm.GetString("FormTitle")) = MsgBoxResult.Yes Then


            If bMultiUser = True Then
                Dim getdata As New GetData
                Dim dtMeter As DataTable = getdata.GetUserNo(UserID)
                ' The user's registered meter comes from the first row of their record.
                Dim iMeterNo As Integer = Convert.ToInt32(dtMeter.Rows(0).Item("US_Meter").ToString())

                ' Clearing a meter other than the user's registered one resets and saves the user
                ' number as 1, so that slot is the one cleared.
                If iMeterNo <> Convert.ToInt32(CB_Meter.SelectedValue.ToString()) Then
                    My.Settings.SUserNo = 1
                    My.Settings.Save()
                End If

                ' HID reconnects here, since the connect step closed its probe link. The
                ' disconnect runs whether or not the link or the clear succeeded.
                If isHID = True Then
                    If DLHID.ComWithMeter = True Then
                        bResult = DLHID.clearMemory(Convert.ToByte(My.Settings.SUserNo))
                    End If

                    DLHID.disConnect()
                Else
                    ' Serial clear goes through the port left open by PB_Next_Click.
                    bResult = DLObj.ClearMemory(My.Settings.SUserNo)
                End If
            Else
                If isHID = True Then
                    If DLHID.ComWithMeter = True Then
                        ' Single-user HID meters are cleared with user number 0.
                        bResult = DLHID.clearMemory(0)
                    End If

                    DLHID.disConnect()
                Else
                    bResult = DLObj.ClearMemory()
                End If

            End If

            ' On failure the panel and buttons stay, so the user can try again or go back.
            If bResult = True Then
                Lab_Step3Title.Text = MainForm.rm.GetString("ClearData_Finish_Title")
                Lab_Step3.Text = ""
                PB_Next2.Visible = False
                PB_Back2.Visible = False
            End If

            ' Both outcomes restore the idle image the MouseDown and MouseUp handlers replaced.
            Me.PB_Next2.Image = My.Resources.Button_Next_Gif2
        Else
            Me.PB_Next2.Image = My.Resources.Button_Next_Gif2
        End If
    End Sub

    Private Sub PB_Back2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PB_Back2.Click
        Dim getdata As New GetData
        ' isHID is read again because a failed HID attempt set it False. getMeterType is keyed by
        ' the 1-based list position of CB_Meter.
        isHID = getdata.getMeterType(CB_Meter.SelectedIndex + 1)
        ' Back returns to the connect panel; a new Next click builds a fresh link.
        Panel1.Visible = True
        Panel3.Visible = False
    End Sub

    Private Sub PB_Next_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PB_Next.MouseEnter
        ' The picture-box buttons swap images: Move on hover and after release, Enter while
        ' pressed, Gif2 when idle. The Next2 and Back handlers below follow the same pattern.
        Me.PB_Next.Image = My.Resources.Button_Next_Move_Gif
    End Sub

    Private Sub PB_Next_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PB_Next.MouseLeave
        Me.PB_Next.Image = My.Resources.Button_Next_Gif2
    End Sub

    Private Sub CheckBox2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox2.CheckedChanged
        ' Same automatic/manual toggle as CheckBox1, for the clock tab's port box.
        If CheckBox2.Checked = True Then
            TTB_Com.Enabled = False
            TTB_Com.Text = "0"
        Else
            TTB_Com.Enabled = True
            TTB_Com.Text = "1"
        End If

    End Sub

    ''' <summary>
    ''' Refreshes the clock tab from its meter. The clear tab's multi-user flag and Next button follow
    ''' the clear tab's own meter.
    ''' </summary>
    Private Sub TCB_Meter_DropDownClosed(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TCB_Meter.DropDownClosed

        Dim getdata As New GetData
        ' Here the meter ID is looked up by display text, while MeterSet_Load looks it up by the
        ' OrderNo value.
        Dim MeterID As String = getdata.getMeterID(TCB_Meter.Text)
        Dim ClearMeterID As String = getdata.getMeterID(CB_Meter.Text)
        ' bMultiUser always follows the clear combo, whichever combo was closed, because only the
        ' clear step reads it.
        If getdata.getMeterUserNo(ClearMeterID) > 1 Then
            bMultiUser = True
        Else
            bMultiUser = False
        End If


        ' Gates the clock tab on its own meter.
        If IfOfferUpdateTime(MeterID) Then
            Label1.Text = ""
            Label1.Visible = False
            TPB_Next.Visible = True

        Else
            Label1.Text = MainForm.rm.GetString("UpdateMeterTime")
            Label1.Visible = True
            TPB_Next.Visible = False

        End If


        ' Gates the clear tab on the clear combo's meter, matching CB_Meter_DropDownClosed.
        If IfOfferClearData(ClearMeterID) Then
            label8.Text = ""
            label8.Visible = False
            PB_Next.Visible = True

        Else
            label8.Text = MainForm.rm.GetString("UpdateMeterTime")
            label8.Visible = True
            PB_Next.Visible = False

        End If
    End Sub

    Private Sub RB_SetTime_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RB_SetTime.CheckedChanged
        ' The pickers are read only when RB_SetTime is checked, so they are editable only then.
        DTP_Date.Enabled = True
        DTP_Time.Enabled = True
    End Sub

    Private Sub RB_SysTime_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RB_SysTime.CheckedChanged
        DTP_Date.Enabled = False
        DTP_Time.Enabled = False
    End Sub

    Private Sub TPB_Back_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TPB_Back.Click
        Dim getdata As New GetData
        ' TisHID is read again after a failed HID attempt, keyed by the 1-based list position.
        TisHID = getdata.getMeterType(TCB_Meter.SelectedIndex + 1)
        ' Back returns to the clock tab's connect panel.
        Panel2.Visible = True
        Panel6.Visible = False
    End Sub

    ''' <summary>
    ''' Builds the target time twice: as Int16 parts for the serial setMeterDateTime, which has
    ''' minute resolution, and as a DateTime for the HID setTime. It then sends it through the link
    ''' chosen by TPB_Next_Click_1.
    ''' </summary>
    Private Sub TPB_Next2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TPB_Next2.Click
        Dim iYear As Int16
        Dim iMonth As Int16
        Dim iDay As Int16
        Dim iHour As Int16
        Dim iMinute As Int16
        Dim newDateTime As DateTime


        ' System time: the date comes from Today and the hour and minute from DateTime.Now, read
        ' separately.
        If RB_SysTime.Checked = True Then
            iYear = Convert.ToInt16(Today.Year)
            iMonth = Convert.ToInt16(Today.Month)
            iDay = Convert.ToInt16(Today.Day)
            iHour = Convert.ToInt16(DateTime.Now.Hour)
            iMinute = Convert.ToInt16(DateTime.Now.Minute)
            ' The HID path gets the full current time, seconds included.
            newDateTime = DateTime.Now
        Else
            iYear = Convert.ToInt16(DTP_Date.Value.Year)
            iMonth = Convert.ToInt16(DTP_Date.Value.Month)
            iDay = Convert.ToInt16(DTP_Date.Value.Day)
            iHour = Convert.ToInt16(DTP_Time.Value.Hour)
            iMinute = Convert.ToInt16(DTP_Time.Value.Minute)

            ' The date picker's date and the time picker's time are joined with slashes and
            ' colons, with no zero padding, and parsed by Convert.ToDateTime under the current
            ' culture.
            newDateTime = Convert.ToDateTime((DTP_Date.Value.Year.ToString() & "/" & DTP_Date.Value.Month.ToString() & "/" & DTP_Date.Value.Day.ToString() & " " & DTP_Time.Value.Hour.ToString() & ":" & DTP_Time.Value.Minute.ToString() & ":" & DTP_Time.Value.Second.ToString()))

        End If

        If TisHID = True Then
            ' HID reconnects, since the connect step closed its probe. The link is closed after
            ' either outcome.
            If DLHID.ComWithMeter = True Then

                ' A false result shows no message and leaves Panel6 up.
                If DLHID.setTime(newDateTime) = True Then
                    Label7.Text = MainForm.rm.GetString("UpdateMeterTime_Finish")
                    Panel4.Visible = True
                    Panel6.Visible = False
                End If
                DLHID.disConnect()
                Exit Sub
            Else
                ' If the meter cannot be reached again, an error is shown and the panel stays.
                MsgBox(MainForm.rm.GetString("Msg_ComError"), MsgBoxStyle.OkOnly, MainForm.rm.GetString("FormTitle"))
                DLHID.disConnect()
                Exit Sub
            End If

        Else

            ' Serial time goes through the port TPB_Next_Click_1 opened. A false result shows no
            ' message and leaves Panel6 showing.
            If DLObj.setMeterDateTime(iYear, iMonth, iDay, iHour, iMinute) = True Then
                Label7.Text = MainForm.rm.GetString("UpdateMeterTime_Finish")
                Panel4.Visible = True
                Panel6.Visible = False
            End If

        End If
    End Sub

    Private Sub PB_Next_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PB_Next.MouseDown
        Me.PB_Next.Image = My.Resources.Button_Next_Enter_Gif
    End Sub

    Private Sub PB_Next_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PB_Next.MouseUp
        Me.PB_Next.Image = My.Resources.Button_Next_Move_Gif
    End Sub

    Private Sub PB_Next2_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles PB_Next2.MouseEnter
        Me.PB_Next2.Image = My.Resources.Button_Next_Move_Gif
    End Sub

    Private Sub PB_Next2_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PB_Next2.MouseDown
        Me.PB_Next2.Image = My.Resources.Button_Next_Enter_Gif
    End Sub

    Private Sub PB_Next2_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PB_Next2.MouseUp
        Me.PB_Next2.Image = My.Resources.Button_Next_Move_Gif
    End Sub

    Private Sub PB_Next2_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles PB_Next2.MouseLeave
        Me.PB_Next2.Image = My.Resources.Button_Next_Gif2
    End Sub

    Private Sub TPB_Next2_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles TPB_Next2.MouseEnter
        Me.TPB_Next2.Image = My.Resources.Button_Next_Move_Gif
    End Sub

    Private Sub TPB_Next2_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles TPB_Next2.MouseDown
        Me.TPB_Next2.Image = My.Resources.Button_Next_Enter_Gif
    End Sub

    Private Sub TPB_Next2_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles TPB_Next2.MouseUp
        Me.TPB_Next2.Image = My.Resources.Button_Next_Move_Gif
    End Sub

    Private Sub TPB_Next_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles TPB_Next.MouseEnter
        Me.TPB_Next.Image = My.Resources.Button_Next_Move_Gif
    End Sub

    Private Sub TPB_Next_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles TPB_Next.MouseDown
        Me.TPB_Next.Image = My.Resources.Button_Next_Enter_Gif
    End Sub

    Private Sub TPB_Next_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles TPB_Next.MouseUp
        Me.TPB_Next.Image = My.Resources.Button_Next_Move_Gif
    End Sub

    Private Sub TPB_Next_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles TPB_Next.MouseLeave
        Me.TPB_Next.Image = My.Resources.Button_Next_Gif2
    End Sub

    Private Sub TPB_Next2_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles TPB_Next2.MouseLeave
        Me.TPB_Next2.Image = My.Resources.Button_Next_Gif2
    End Sub

    Private Sub PB_Back2_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles PB_Back2.MouseEnter
        Me.PB_Back2.Image = My.Resources.Button_Back_Move_Gif
    End Sub

    Private Sub PB_Back2_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PB_Back2.MouseDown
        Me.PB_Back2.Image = My.Resources.Button_Back_Enter_Gif
    End Sub

    Private Sub PB_Back2_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PB_Back2.MouseUp
        Me.PB_Back2.Image = My.Resources.Button_Back_Move_Gif
    End Sub

    Private Sub PB_Back2_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles PB_Back2.MouseLeave
        Me.PB_Back2.Image = My.Resources.Button_Back_Gif2
    End Sub

    Private Sub TPB_Back_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles TPB_Back.MouseEnter
        Me.TPB_Back.Image = My.Resources.Button_Back_Move_Gif

    End Sub

    Private Sub TPB_Back_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles TPB_Back.MouseDown
        Me.TPB_Back.Image = My.Resources.Button_Back_Enter_Gif
    End Sub

    Private Sub TPB_Back_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles TPB_Back.MouseUp
        Me.TPB_Back.Image = My.Resources.Button_Back_Move_Gif
    End Sub

    Private Sub TPB_Back_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles TPB_Back.MouseLeave
        Me.TPB_Back.Image = My.Resources.Button_Back_Gif2
    End Sub

    Private Sub TTB_Com_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TB_Com.KeyPress, TTB_Com.KeyPress
        ' Shared by both port boxes. Only digits and Backspace are accepted; e.Handled drops every
        ' other key.
        If e.KeyChar < "0"c OrElse e.KeyChar > "9"c Then
            If e.KeyChar <> Convert.ToChar(vbBack) Then
                e.Handled = True
            End If

        End If
    End Sub

    ''' <summary>
    ''' Connect step of the clock tab. It follows the same HID probe, serial fallback and port scan
    ''' as PB_Next_Click, but uses TTB_Com, CheckBox2 and TisHID, and swaps Panel2 for Panel6.
    ''' </summary>
    Private Sub TPB_Next_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TPB_Next.Click

        MeterName = TCB_Meter.Text
        If TisHID = True Then
            DLHID = New DownLoadPCLinkLib(MeterName)
            Try
                If DLHID.ComWithMeter = True Then
                    DLHID.disConnect()
                    MsgBox(MainForm.rm.GetString("Msg_ComOK"), MsgBoxStyle.OkOnly, MainForm.rm.GetString("FormTitle"))
                    Panel6.Visible = True
                    Panel2.Visible = False

                Else
                    '查看是否非HID儀器
                    TisHID = False

                    DLHID.disConnect()
                End If
            Catch ex As Exception
                '查看是否非HID儀器
                TisHID = False

                DLHID.disConnect()
            End Try

            ' With TisHID now False, the recursive call runs the serial branch once; that branch
            ' never sets TisHID again.
            If TisHID = False Then
                '查看是否非HID儀器
                TisHID = False

                '重新判斷是否非HID儀器
                TPB_Next_Click_1(Me, Nothing)

                Exit Sub
            End If
        Else

            If Me.TTB_Com.Text.Trim() = "" Then
                MsgBox(MainForm.rm.GetString("Msg_NotEmpty"), MsgBoxStyle.OkOnly, MainForm.rm.GetString("FormTitle"))
                Exit Sub
            Else
                If CheckBox2.Checked = False Then
                    If Not Int16.TryParse(Me.TTB_Com.Text, ComNo) OrElse ComNo <= 0 OrElse ComNo > 99 Then
                        MsgBox(MainForm.rm.GetString("Msg_ComportNum"), MsgBoxStyle.OkOnly, MainForm.rm.GetString("FormTitle"))
                        Exit Sub
                    End If

                End If
            End If
            ' Parsed again for the automatic case; "0" selects the scan below.
            ComNo = Convert.ToInt16(Me.TTB_Com.Text)

            Me.Cursor = Cursors.WaitCursor

            If ComNo = 0 Then
                'Try to all ports
                Dim ComList As String() = IO.Ports.SerialPort.GetPortNames
                Dim myList As New List(Of Int16)
                Dim bLinked As Boolean = False

                myList.Clear()
                ' As in PB_Next_Click: "COM12" gives 12, and names whose tail does not parse are
                ' skipped.
                For iCount As Integer = 0 To ComList.Length - 1
                    Dim result As Double
                    If Double.TryParse(ComList(iCount).Trim.Substring(3, ComList(iCount).Length - 3), Globalization.NumberStyles.Integer, Globalization.NumberFormatInfo.InvariantInfo, result) = True Then
                        ComNo = Convert.ToInt16(ComList(iCount).Substring(3, ComList(iCount).Length - 3))
                        myList.Add(ComNo)
                        System.Diagnostics.Debug.Write(ComNo)

                    End If
                Next

                ' The lowest-numbered port is tried first, and the first that opens is kept in
                ' DLObj.
                myList.Sort()

                For i As Integer = 0 To myList.Count - 1

                    DLObj = New DownLoadDataClass(MeterName, myList(i))
                    If DLObj.OpenComPort = True Then
                        bLinked = True
                        Exit For
                    End If

                Next

                If bLinked = True Then
                    MsgBox(MainForm.rm.GetString("Msg_ComOK"), MsgBoxStyle.OkOnly, MainForm.rm.GetString("FormTitle"))
                    Panel6.Visible = True
                    Panel2.Visible = False
                Else
                    MsgBox(MainForm.rm.GetString("Msg_ComError"), MsgBoxStyle.OkOnly, MainForm.rm.GetString("FormTitle"))
                End If

            Else
                ' A typed port is tried once.
                DLObj = New DownLoadDataClass(MeterName, ComNo)
                If DLObj.OpenComPort = True Then
                    MsgBox(MainForm.rm.GetString("Msg_ComOK"), MsgBoxStyle.OkOnly, MainForm.rm.GetString("FormTitle"))
                    Panel6.Visible = True
                    Panel2.Visible = False
                Else
                    MsgBox(MainForm.rm.GetString("Msg_ComError"), MsgBoxStyle.OkOnly, MainForm.rm.GetString("FormTitle"))
                End If

            End If

            Me.Cursor = Cursors.Default
        End If

    End Sub

    Private Sub Lab_Step1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Lab_Step1.Click

    End Sub

    ''' <summary>
    ''' Recomputes the multi-user flag and the clear gate for the clear combo's meter; the clock tab
    ''' is left as it was.
    ''' </summary>
    Private Sub CB_Meter_DropDownClosed(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CB_Meter.DropDownClosed
        Dim getdata As New GetData()
        Dim MeterID As String = getdata.getMeterID(CB_Meter.Text)
        If getdata.getMeterUserNo(MeterID) > 1 Then
            bMultiUser = True
        Else
            bMultiUser = False
        End If

        If IfOfferClearData(MeterID) Then
            label8.Text = ""
            label8.Visible = False
            PB_Next.Visible = True

        Else
            label8.Text = MainForm.rm.GetString("UpdateMeterTime")
            label8.Visible = True
            PB_Next.Visible = False

        End If
    End Sub

    ''' <summary>
    ''' Each combo sets the link kind of its own tab (isHID, TisHID). It also runs while the list is
    ''' bound and SelectedValue is set in MeterSet_Load.
    ''' </summary>
    Private Sub CB_Meter_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CB_Meter.SelectedIndexChanged
        Dim getdata As New GetData
        ' The type lookup is keyed by list position plus one: the first item gives 1, and no
        ' selection, index -1, gives 0.
        isHID = getdata.getMeterType(CB_Meter.SelectedIndex + 1)
    End Sub

    Private Sub TCB_Meter_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TCB_Meter.SelectedIndexChanged
        Dim getdata As New GetData
        ' Same lookup for the clock tab, stored in TisHID so each tab keeps its own link kind.
        TisHID = getdata.getMeterType(TCB_Meter.SelectedIndex + 1)
    End Sub
End Class
