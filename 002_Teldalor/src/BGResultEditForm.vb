Imports System.Data.OleDb

''' <summary>
''' Adds a glucose reading for a user, or changes the slot and note of a listed one.
''' </summary>
Public Class BGResultEditForm

    Private MR_AutoID As Integer
    Private MR_UserID As String
    Private MR_Date As Date
    Private MR_Time As Date
    Private MR_Slot As Integer
    Private MR_BG As Single
    Private MR_Note As String
    Private WorkType As FormType
    Private BGDataTable As GetData

    Public Enum FormType
        Edit
        AddNew
    End Enum

    Public Sub New(ByVal userid As String)
        InitializeComponent()
        MR_UserID = userid
        WorkType = FormType.AddNew
    End Sub

    ''' <summary>
    ''' The row comes from BGDataList, so MR_Value1 is already in the unit the list shows.
    ''' </summary>
    Public Sub New(ByVal GridData As DataGridViewRow)
        InitializeComponent()

        MR_AutoID = Convert.ToInt32(GridData.Cells("MR_AutoID").Value)
        MR_Date = Convert.ToDateTime(GridData.Cells("MR_Date").Value)
        MR_Time = Convert.ToDateTime(GridData.Cells("MR_Time").Value)
        MR_Slot = Convert.ToInt32(GridData.Cells("MR_Slot").Value)
        MR_BG = Convert.ToSingle(GridData.Cells("MR_Value1").Value)
        MR_Note = Convert.ToString(GridData.Cells("MR_Note").Value)

        WorkType = FormType.Edit
    End Sub

    Private Sub BGResultEditForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Label1.Text = MainForm.rm.GetString("BGDataList_DataGridView_Date")
        Me.Label2.Text = MainForm.rm.GetString("BGDataList_DataGridView_Time")
        Me.Label3.Text = MainForm.rm.GetString("BGDataList_DataGridView_Value")
        Me.Label4.Text = MainForm.rm.GetString("BGDataList_DataGridView_Slot")
        Me.Label5.Text = getGroupContext("en", "BGUnit", My.Settings.SBGUnit)

        ' The edit list leaves out code 0, the "all slots" entry of the query list.
        SlotComboBox1.addSlotData(SlotComboBox.ComboBoxType.Edit)

        Select Case WorkType
            Case FormType.Edit
                DTP_BGEditDate.Value = MR_Date
                DTP_BGEditTime.Value = MR_Time
                TB_BGEditValue.Text = MR_BG.ToString
                SlotComboBox1.ComboBox1.SelectedValue = MR_Slot
                TB_Note.Text = MR_Note
            Case FormType.AddNew
                ' A new reading takes its date, time and value from the user.
                DTP_BGEditDate.Value = Today
                DTP_BGEditTime.Value = Date.Now
                DTP_BGEditDate.Enabled = True
                DTP_BGEditTime.Enabled = True
                TB_BGEditValue.ReadOnly = False
                TB_BGEditValue.Text = ""
        End Select
        TB_Note.Focus()
        setToolTip()
    End Sub

    Private Sub setToolTip()
        TT_BGResultEditForm.SetToolTip(PB_Cancel, MainForm.rm.GetString("Button_Cancel"))
        TT_BGResultEditForm.SetToolTip(PB_Save, MainForm.rm.GetString("Button_Save"))
    End Sub

    ''' <summary>
    ''' Date, time, slot, (value, for a new reading), note: the order of the placeholders of
    ''' AddBGData and EditBGData.
    ''' </summary>
    Private Function getParameters() As OleDbParameterCollection
        Dim cmd As New OleDbCommand
        ' Seconds are dropped: the date picker's day with the time picker's hour and minute.
        Dim BG_Time As Date = Convert.ToDateTime(DTP_BGEditDate.Value.Date.ToShortDateString & " " & DTP_BGEditTime.Value.Hour.ToString & ":" & DTP_BGEditTime.Value.Minute.ToString)
        cmd.Parameters.AddWithValue("MR_Date", DTP_BGEditDate.Value.Date)
        cmd.Parameters.AddWithValue("MR_Time", BG_Time)
        cmd.Parameters.AddWithValue("MR_Slot", Convert.ToInt32(SlotComboBox1.ComboBox1.SelectedValue))
        If WorkType = FormType.AddNew Then
            ' Typed in the unit the lists show; stored in the database unit.
            cmd.Parameters.AddWithValue("MR_Value1", chDBValue_BG(Convert.ToSingle(TB_BGEditValue.Text)))
        End If

        Dim note As String = TB_Note.Text
        Dim actualSize As Integer = note.Length
        If actualSize > 255 Then actualSize = 255
        cmd.Parameters.AddWithValue("MR_Note", note.Substring(0, actualSize))

        Return cmd.Parameters
    End Function

    ''' <summary>
    ''' The rules of the glucose targets in UserProfile: not empty, a number (a whole one for
    ''' unit 1), from 0 to 999.
    ''' </summary>
    Private Function CheckValue() As Boolean
        TB_BGEditValue.Text = TB_BGEditValue.Text.Trim
        Dim MSG_ID As String = "MSG_Numeric"
        If My.Settings.SBGUnit = 1 Then MSG_ID = "MSG_Integer"
        If TB_BGEditValue.Text = "" Then
            MSG_ID = "Msg_NotEmpty"
        ElseIf PublicFunction.IsNumeric(TB_BGEditValue.Text) AndAlso (My.Settings.SBGUnit <> 1 OrElse IsWholeNumber(TB_BGEditValue.Text)) Then
            If CheckTypeAndRange2(TB_BGEditValue.Text, 0, 999) Then Return True
            MSG_ID = "MSG_Value_0To999"
        End If
        MsgBox(MainForm.rm.GetString(MSG_ID), MsgBoxStyle.OkOnly, MainForm.rm.GetString("FormTitle"))
        TB_BGEditValue.Focus()
        Return False
    End Function

    Private Sub PB_Cancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PB_Cancel.Click
        Me.Close()
    End Sub

    Private Sub PB_Cancel_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles PB_Cancel.MouseEnter
        PB_Cancel.Image = My.Resources.Button_Cancel_Move_W
    End Sub

    Private Sub PB_Cancel_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PB_Cancel.MouseDown
        PB_Cancel.Image = My.Resources.Button_Cancel_Enter_W
    End Sub

    Private Sub PB_Cancel_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PB_Cancel.MouseUp
        PB_Cancel.Image = My.Resources.Button_Cancel_Move_W
    End Sub

    Private Sub PB_Cancel_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles PB_Cancel.MouseLeave
        PB_Cancel.Image = My.Resources.Button_Cancel_W
    End Sub

    Private mouse_offset As Point
    ''' <summary>
    ''' The form has no border, so the click point is also its offset from the top-left corner.
    ''' </summary>
    Private Sub BGResultEditForm_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseDown
        mouse_offset = New Point(-e.X, -e.Y)
    End Sub

    Private Sub BGResultEditForm_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseMove
        If e.Button = Windows.Forms.MouseButtons.Left Then
            Dim mousePos As Point = Control.MousePosition
            mousePos.Offset(mouse_offset.X, mouse_offset.Y)
            Me.Location = mousePos
        End If
    End Sub

    Private Sub PB_Save_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles PB_Save.MouseEnter
        PB_Save.Image = My.Resources.Button_Save_Move_W
    End Sub

    Private Sub PB_Save_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PB_Save.MouseDown
        PB_Save.Image = My.Resources.Button_Save_Enter_W
    End Sub

    Private Sub PB_Save_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PB_Save.MouseUp
        PB_Save.Image = My.Resources.Button_Save_Move_W
    End Sub

    Private Sub PB_Save_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles PB_Save.MouseLeave
        PB_Save.Image = My.Resources.Button_Save_W
    End Sub

    Private Sub PB_Save_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PB_Save.Click
        ' A refused value keeps the form open for a correction.
        If WorkType = FormType.AddNew AndAlso Not CheckValue() Then Return
        BGDataTable = New GetData(MR_UserID)
        Dim result As Integer = 0
        Select Case WorkType
            Case FormType.AddNew
                result = BGDataTable.AddBGData(MR_UserID, getParameters)
            Case FormType.Edit
                result = BGDataTable.EditBGData(MR_AutoID, getParameters)
        End Select
        ' Only a positive count shows success. The form closes whether saving succeeded or not.
        If result > 0 Then
            MsgBox("OK!", MsgBoxStyle.OkOnly, MainForm.rm.GetString("FormTitle"))
        Else
            MsgBox("Something Error!", MsgBoxStyle.OkOnly, MainForm.rm.GetString("FormTitle"))
        End If
        Me.Close()
    End Sub
End Class
