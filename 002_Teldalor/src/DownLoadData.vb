Imports System.Data.OleDb
''' <summary>
''' Download wizard, MeterSet's sibling. Steps 1 and 2 choose the meter and the port (or auto link)
''' and test the link; step 3 reads the meter's readings and stores the ones the user's data does
''' not hold yet.
''' </summary>
Public Class DownLoadData

    ''' <summary>
    ''' DLObj serves the serial path and DLHID the HID path. isHID picks which one later steps use.
    ''' </summary>
    Private DLObj As DownLoadDataClass
    Private DLHID As DownLoadPCLinkLib
    Private isHID As Boolean
    Private MeterName As String
    Private bMultiUser As Boolean
    Private UserID As String

    Public Sub New(ByVal user As String)
        UserID = user
        InitializeComponent()
    End Sub

    Private Sub DownLoadData_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles MyBase.Paint
        ' The gradient spans the whole panel, so a repainted part (or a see-through label) matches it.
        Dim brush As New System.Drawing.Drawing2D.LinearGradientBrush(Me.ClientRectangle, Color.White, Color.SteelBlue, Drawing2D.LinearGradientMode.Vertical)
        e.Graphics.FillRectangle(brush, e.ClipRectangle)
    End Sub

    Private Sub DownLoadData_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Lab_Step1.Text = MainForm.rm.GetString("DownLoad_Step1_Text")
        Lab_Step2.Text = MainForm.rm.GetString("DownLoad_Step2_Text")
        Lab_Meter.Text = MainForm.rm.GetString("DownLoad_Step2_Meter")
        Lab_Comport.Text = MainForm.rm.GetString("DownLoad_Step2_Comport")
        CheckBox1.Text = MainForm.rm.GetString("DownLoad_Step2_AutoLink")
        Lab_Step3.Text = MainForm.rm.GetString("DownLoad_Step3_Text")
        TT_DownLoad.SetToolTip(PB_Next, MainForm.rm.GetString("Button_Next"))
        TT_DownLoad.SetToolTip(PB_Next2, MainForm.rm.GetString("Button_Next"))
        TT_DownLoad.SetToolTip(PB_Back2, MainForm.rm.GetString("Button_Back"))

        Dim getdata As New GetData
        CB_Meter.DataSource = getdata.getMeterInfo
        CB_Meter.DisplayMember = "MeterName"
        CB_Meter.ValueMember = "OrderNo"
        CB_Meter.SelectedValue = My.Settings.SMeter

        ' The saved port 0 means auto link: the box is checked and the port field is disabled.
        If My.Settings.SCom = 0 Then
            CheckBox1.Checked = True
            TB_Com.Enabled = False
            TB_Com.Text = "0"
        Else
            TB_Com.Text = Convert.ToString(My.Settings.SCom)
        End If
    End Sub

    Private Sub CB_Meter_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CB_Meter.SelectedIndexChanged
        Dim getdata As New GetData
        isHID = getdata.getMeterType(CB_Meter.SelectedIndex + 1)
        bMultiUser = getdata.getMeterUserNo(CB_Meter.SelectedIndex + 1) > 1
    End Sub

    Private Sub CheckBox1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox1.CheckedChanged
        TB_Com.Enabled = Not CheckBox1.Checked
        If CheckBox1.Checked Then TB_Com.Text = "0" Else TB_Com.Text = "1"
    End Sub

    Private Sub TB_Com_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TB_Com.KeyPress
        If (e.KeyChar < "0"c OrElse e.KeyChar > "9"c) AndAlso e.KeyChar <> Convert.ToChar(vbBack) Then e.Handled = True
    End Sub

    ''' <summary>
    ''' Tests the HID link first where the meter is HID, then the serial one. Auto link hands port 0
    ''' to DownLoadDataClass, which shows DetectComport while the port is found.
    ''' </summary>
    Private Sub PB_Next_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PB_Next.Click
        MeterName = CB_Meter.Text
        If isHID = True Then
            DLHID = New DownLoadPCLinkLib(MeterName)
            Try
                isHID = DLHID.ComWithMeter
            Catch ex As Exception
                isHID = False
            End Try
            DLHID.disConnect()
        End If

        If isHID = False Then
            If TB_Com.Text.Trim() = "" Then
                MsgBox(MainForm.rm.GetString("Msg_NotEmpty"), MsgBoxStyle.OkOnly, MainForm.rm.GetString("FormTitle"))
                Exit Sub
            End If
            If CheckBox1.Checked = False AndAlso (Convert.ToInt32(TB_Com.Text) <= 0 OrElse Convert.ToInt32(TB_Com.Text) > 99) Then
                MsgBox(MainForm.rm.GetString("Msg_ComportNum"), MsgBoxStyle.OkOnly, MainForm.rm.GetString("FormTitle"))
                Exit Sub
            End If
            Me.Cursor = Cursors.WaitCursor
            DLObj = New DownLoadDataClass(MeterName, Convert.ToInt16(TB_Com.Text))
            Dim bLinked As Boolean = DLObj.OpenComPort
            Me.Cursor = Cursors.Default
            If bLinked = False Then
                MsgBox(MainForm.rm.GetString("Msg_ComError"), MsgBoxStyle.OkOnly, MainForm.rm.GetString("FormTitle"))
                Exit Sub
            End If
        End If

        MsgBox(MainForm.rm.GetString("Msg_ComOK"), MsgBoxStyle.OkOnly, MainForm.rm.GetString("FormTitle"))
        Lab_Step3Title.Text = "Step 3"
        PB_Next2.Visible = True
        Panel3.Visible = True
        Panel1.Visible = False
    End Sub

    Private Sub PB_Back2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PB_Back2.Click
        If DLObj IsNot Nothing Then DLObj.CloseCOMPort()
        Dim getdata As New GetData
        ' A failed HID attempt set isHID False, so it is read again.
        isHID = getdata.getMeterType(CB_Meter.SelectedIndex + 1)
        Panel1.Visible = True
        Panel3.Visible = False
    End Sub

    ''' <summary>
    ''' Reads every reading (the user's slot My.Settings.SUserNo on a multi-user meter), stores the
    ''' new ones and tells how many were stored. When the meter holds nothing the reading class has
    ''' already said so.
    ''' </summary>
    Private Sub PB_Next2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PB_Next2.Click
        Dim dTable As DataTable = Nothing
        Dim N As Int16 = Int16.MaxValue

        If bMultiUser = True Then
            ' As in MeterSet: when the user's stored meter is not the selected one, slot 1 is used.
            Dim dtMeter As DataTable = New GetData().GetUserNo(UserID)
            If dtMeter.Rows.Count = 0 OrElse Convert.ToInt32(dtMeter.Rows(0).Item("US_Meter")) <> Convert.ToInt32(CB_Meter.SelectedValue) Then
                My.Settings.SUserNo = 1
                My.Settings.Save()
            End If
        End If

        Me.Cursor = Cursors.WaitCursor
        If isHID = True Then
            If DLHID.ComWithMeter = True Then
                If bMultiUser Then dTable = DLHID.getLastNRecord(N, Convert.ToInt16(My.Settings.SUserNo)) Else dTable = DLHID.getLastNRecord(N)
            Else
                MsgBox(MainForm.rm.GetString("Msg_ComError"), MsgBoxStyle.OkOnly, MainForm.rm.GetString("FormTitle"))
            End If
            DLHID.disConnect()
        Else
            If bMultiUser Then dTable = DLObj.getLastNRecord(N, My.Settings.SUserNo) Else dTable = DLObj.getLastNRecord(N)
            DLObj.CloseCOMPort()
        End If
        Me.Cursor = Cursors.Default

        If dTable IsNot Nothing Then
            Lab_Step3Title.Text = MainForm.rm.GetString("DownLoad_Finish_Title")
            Lab_Step3.Text = String.Format(MainForm.rm.GetString("DownLoad_Finish_Text"), SaveReadings(dTable))
            PB_Next2.Visible = False
        End If
        Me.PB_Next2.Image = My.Resources.Button_Next_Gif2
    End Sub

    ''' <summary>
    ''' Stores each reading of a table from getLastNRecord that ifExist does not find for the user
    ''' (glucose is matched on one value, temperature on two, pressure on three). A glucose reading
    ''' gets its slot from the user's slot times and its meal flag. Rows without a type are left
    ''' out. Returns how many readings were stored.
    ''' </summary>
    Public Function SaveReadings(ByVal dTable As DataTable) As Integer
        Dim getdata As New GetData
        Dim dbobj As New DBobj
        Dim iCount As Integer = 0

        For Each drow As DataRow In dTable.Rows
            If IsDBNull(drow("MType")) Then Continue For
            Dim MType As Integer = Convert.ToInt32(drow("MType"))
            Dim MTime As DateTime = Convert.ToDateTime(drow("MDate").ToString & " " & drow("MTime").ToString)
            Dim BGType As Integer = Convert.ToInt32(Val(drow("MBGType").ToString))
            Dim ValCount As Integer = 2
            If MType = 1 Then ValCount = 1
            If MType = 2 Then ValCount = 3

            Dim Para As New OleDbCommand
            Para.Parameters.AddWithValue("MR_UserID", UserID)
            Para.Parameters.AddWithValue("MR_Date", MTime.Date)
            Para.Parameters.AddWithValue("MR_Time", MTime)
            For i As Integer = 1 To ValCount
                Para.Parameters.AddWithValue("MR_Value" & i, Convert.ToSingle(drow("MValue" & i)))
            Next
            If getdata.ifExist(ValCount, Para.Parameters) Then Continue For

            Dim Slot As Int16 = 0
            If MType = 1 Then Slot = dbobj.getUserSlot(UserID, MTime, BGType.ToString)
            Para.Parameters.Clear()
            Para.Parameters.AddWithValue("MR_UserID", UserID)
            Para.Parameters.AddWithValue("MR_Date", MTime.Date)
            Para.Parameters.AddWithValue("MR_Time", MTime)
            Para.Parameters.AddWithValue("MR_Slot", Slot)
            Para.Parameters.AddWithValue("MR_Type", MType)
            Para.Parameters.AddWithValue("MR_Value1", Convert.ToSingle(drow("MValue1")))
            Para.Parameters.AddWithValue("MR_Value2", Convert.ToSingle(drow("MValue2")))
            Para.Parameters.AddWithValue("MR_Value3", Convert.ToSingle(drow("MValue3")))
            Para.Parameters.AddWithValue("MR_BGType", BGType)
            Para.Parameters.AddWithValue("MR_Note", drow("MNote").ToString)
            Para.Parameters.AddWithValue("MR_Now", Date.Now)
            iCount += getdata.AddResult(Para.Parameters)
        Next
        Return iCount
    End Function

    Private Sub PB_Next_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles PB_Next.MouseEnter, PB_Next.MouseUp, PB_Next2.MouseEnter, PB_Next2.MouseUp
        CType(sender, PictureBox).Image = My.Resources.Button_Next_Move_Gif
    End Sub

    Private Sub PB_Next_MouseDown(ByVal sender As Object, ByVal e As System.EventArgs) Handles PB_Next.MouseDown, PB_Next2.MouseDown
        CType(sender, PictureBox).Image = My.Resources.Button_Next_Enter_Gif
    End Sub

    Private Sub PB_Next_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles PB_Next.MouseLeave, PB_Next2.MouseLeave
        CType(sender, PictureBox).Image = My.Resources.Button_Next_Gif2
    End Sub

    Private Sub PB_Back2_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles PB_Back2.MouseEnter, PB_Back2.MouseUp
        PB_Back2.Image = My.Resources.Button_Back_Move_Gif
    End Sub

    Private Sub PB_Back2_MouseDown(ByVal sender As Object, ByVal e As System.EventArgs) Handles PB_Back2.MouseDown
        PB_Back2.Image = My.Resources.Button_Back_Enter_Gif
    End Sub

    Private Sub PB_Back2_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles PB_Back2.MouseLeave
        PB_Back2.Image = My.Resources.Button_Back_Gif2
    End Sub

End Class
