' Edits or adds one blood-pressure record for a user in a small borderless dialog. One constructor
' starts an empty add; the other copies a grid row's values into private fields for an edit. Load
' moves those fields into the date, time and text controls. Save rebuilds OleDb parameters from
' the controls and passes them to GetData's add or edit call, then reports the outcome and closes.
' The user can drag the form by its background, and the picture-box buttons swap images on hover
' and press.
Imports System.Data.OleDb

Public Class BPResultEditForm
    Private MR_AutoID As Integer
    Private MR_UserID As String
    Private MR_Date As Date
    Private MR_Time As DateTime
    Private MR_Value1 As Single
    Private MR_Value2 As Single
    Private MR_Value3 As Integer
    Private MR_Note As String

    Private WorkType As FormType
    Private BPDataTable As GetData

    Private mouse_offset As Point

    Public Sub New(ByVal userid As String)
        Me.InitializeComponent()
        Me.MR_UserID = userid
        Me.WorkType = FormType.AddNew
    End Sub

    ''' <summary>
    ''' Every cell read without a DBNull check must hold a value, because the Convert calls cannot
    ''' turn DBNull into a number or date; only MR_Note may be null, and it becomes an empty string.
    ''' </summary>
    Public Sub New(ByVal GridData As DataGridViewRow)
        Me.InitializeComponent()

        Me.MR_AutoID = Convert.ToInt32(GridData.Cells("MR_AutoID").Value)
        Me.MR_UserID = Convert.ToString(GridData.Cells("MR_UserID").Value)
        Me.MR_Date = Convert.ToDateTime(GridData.Cells("MR_Date").Value)
        Me.MR_Time = Convert.ToDateTime(GridData.Cells("MR_Time").Value)
        Me.MR_Value1 = Convert.ToSingle(GridData.Cells("MR_Value1").Value)
        Me.MR_Value2 = Convert.ToSingle(GridData.Cells("MR_Value2").Value)
        Me.MR_Value3 = Convert.ToInt32(GridData.Cells("MR_Value3").Value)

        If IsDBNull(GridData.Cells("MR_Note").Value) = True Then
            Me.MR_Note = ""
        Else
            Me.MR_Note = Convert.ToString(GridData.Cells("MR_Note").Value)
        End If

        Me.WorkType = FormType.Edit
    End Sub

    Public Enum FormType
        Edit = 0
        AddNew = 1
    End Enum

    ''' <summary>
    ''' Edit mode fills the controls from the values copied in the constructor, while add mode
    ''' starts at today's date and the current time; the other fields stay empty.
    ''' </summary>
    Private Sub BPResultEditForm_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        Me.Label1.Text = MainForm.rm.GetString("BGDataList_DataGridView_Date")
        Me.Label2.Text = MainForm.rm.GetString("BGDataList_DataGridView_Time")
        Me.Label3.Text = MainForm.rm.GetString("DataGridView_Sys")
        Me.Label4.Text = MainForm.rm.GetString("DataGridView_Dia")
        Me.Label5.Text = MainForm.rm.GetString("DataGridView_Pulse")
        Me.Label6.Text = PublicFunction.getGroupContext("en", "BPUnit", My.Settings.SBPUnit)
        Me.Label7.Text = PublicFunction.getGroupContext("en", "BPUnit", My.Settings.SBPUnit)

        If Me.WorkType = FormType.Edit Then
            Me.DTP_BPEditDate.Value = Me.MR_Date
            Me.DTP_BPEditTime.Value = Me.MR_Time
            Me.TB_Value1.Text = Me.MR_Value1.ToString
            Me.TB_Value2.Text = Me.MR_Value2.ToString
            Me.TB_Value3.Text = Me.MR_Value3.ToString
            Me.TB_Note.Text = Me.MR_Note
        ElseIf Me.WorkType = FormType.AddNew Then
            Me.DTP_BPEditDate.Value = Today
            Me.DTP_BPEditTime.Value = Date.Now
        End If

        Me.TB_Note.Focus()
        setToolTip()
    End Sub

    Private Sub setToolTip()
        Me.TT_BPResultEditForm.SetToolTip(Me.PB_Cancel, MainForm.rm.GetString("Button_Cancel"))
        Me.TT_BPResultEditForm.SetToolTip(Me.PB_Save, MainForm.rm.GetString("Button_Save"))
    End Sub

    ''' <summary>
    ''' Builds parameters in a fixed order, since OleDb binds them by position rather than by name;
    ''' MR_AutoID is added last and only in edit mode.
    ''' </summary>
    Private Function getParameters() As OleDbParameterCollection
        Dim cmd As New OleDbCommand

        ' Joins the picked date with only the hour and minute of the picked time, dropping
        ' seconds: hour 9 and minute 5 give "9:5", which parses as 09:05:00 on that date.
        Dim MR_TimeDT As DateTime = Convert.ToDateTime(Me.DTP_BPEditDate.Value.Date.ToShortDateString() + " " + Me.DTP_BPEditTime.Value.Hour.ToString() + ":" + Me.DTP_BPEditTime.Value.Minute.ToString())

        cmd.Parameters.AddWithValue("MR_UserID", Me.MR_UserID)
        cmd.Parameters.AddWithValue("MR_Date", Me.DTP_BPEditDate.Value.Date)
        cmd.Parameters.AddWithValue("MR_Time", MR_TimeDT)

        Dim note As String = Me.TB_Note.Text
        Dim noteLength As Integer = note.Length
        ' Caps the note at 255 characters, so 300 typed characters are stored as the first 255; an
        ' empty note gives an empty string.
        If noteLength > 255 Then
            noteLength = 255
        End If
        cmd.Parameters.AddWithValue("MR_Note", note.Substring(0, noteLength))
        If Me.WorkType = FormType.Edit Then
            cmd.Parameters.AddWithValue("MR_AutoID", Me.MR_AutoID)
        End If

        Return cmd.Parameters
    End Function

    Private Sub PB_Cancel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles PB_Cancel.Click
        Me.Close()
    End Sub

    Private Sub PB_Cancel_MouseEnter(ByVal sender As Object, ByVal e As EventArgs) Handles PB_Cancel.MouseEnter
        Me.PB_Cancel.Image = My.Resources.Button_Cancel_Move_W
    End Sub

    Private Sub PB_Cancel_MouseDown(ByVal sender As Object, ByVal e As MouseEventArgs) Handles PB_Cancel.MouseDown
        Me.PB_Cancel.Image = My.Resources.Button_Cancel_Enter_W
    End Sub

    Private Sub PB_Cancel_MouseUp(ByVal sender As Object, ByVal e As MouseEventArgs) Handles PB_Cancel.MouseUp
        Me.PB_Cancel.Image = My.Resources.Button_Cancel_Move_W
    End Sub

    Private Sub PB_Cancel_MouseLeave(ByVal sender As Object, ByVal e As EventArgs) Handles PB_Cancel.MouseLeave
        Me.PB_Cancel.Image = My.Resources.Button_Cancel_W
    End Sub

    ''' <summary>
    ''' Stores the negated click point in form coordinates so that MouseMove can keep the form's
    ''' corner at the same distance from the cursor.
    ''' </summary>
    Private Sub BPResultEditForm_MouseDown(ByVal sender As Object, ByVal e As MouseEventArgs) Handles MyBase.MouseDown
        Me.mouse_offset = New Point(-e.X, -e.Y)
    End Sub

    ''' <summary>
    ''' With the left button held, the form's new corner is the screen cursor plus the stored
    ''' offset: a grab at (30,10) with the cursor at (500,300) places the form at (470,290).
    ''' </summary>
    Private Sub BPResultEditForm_MouseMove(ByVal sender As Object, ByVal e As MouseEventArgs) Handles MyBase.MouseMove
        If e.Button = MouseButtons.Left Then
            Dim mousePos As Point = MousePosition
            mousePos.Offset(Me.mouse_offset.X, Me.mouse_offset.Y)
            Me.Location = mousePos
        End If
    End Sub

    ''' <summary>
    ''' A fresh GetData is created for the user on each save, and the form closes whether or not a
    ''' row was saved.
    ''' </summary>
    Private Sub PB_Save_Click(ByVal sender As Object, ByVal e As EventArgs) Handles PB_Save.Click
        Me.BPDataTable = New GetData(Me.MR_UserID)
        Dim Result As Integer = 0
        If Me.WorkType = FormType.AddNew Then
            Result = Me.BPDataTable.AddBPData(getParameters())
        ElseIf Me.WorkType = FormType.Edit Then
            Result = Me.BPDataTable.EditBPData(getParameters())
        End If

        ' A result above zero counts as success, so zero or a negative value from GetData shows
        ' the error message.
        If Result > 0 Then
            MsgBox("OK!", MsgBoxStyle.OkOnly, MainForm.rm.GetString("FormTitle"))
        Else
            MsgBox("Something Error!", MsgBoxStyle.OkOnly, MainForm.rm.GetString("FormTitle"))
        End If

        Me.Close()
    End Sub

    ''' <summary>
    ''' The Save image shows the pressed state on press, the hover state on enter and release, and
    ''' the plain image on leave.
    ''' </summary>
    Private Sub PB_Save_MouseDown(ByVal sender As Object, ByVal e As MouseEventArgs) Handles PB_Save.MouseDown
        Me.PB_Save.Image = My.Resources.Button_Save_Enter_W
    End Sub

    Private Sub PB_Save_MouseEnter(ByVal sender As Object, ByVal e As EventArgs) Handles PB_Save.MouseEnter
        Me.PB_Save.Image = My.Resources.Button_Save_Move_W
    End Sub

    Private Sub PB_Save_MouseUp(ByVal sender As Object, ByVal e As MouseEventArgs) Handles PB_Save.MouseUp
        Me.PB_Save.Image = My.Resources.Button_Save_Move_W
    End Sub

    Private Sub PB_Save_MouseLeave(ByVal sender As Object, ByVal e As EventArgs) Handles PB_Save.MouseLeave
        Me.PB_Save.Image = My.Resources.Button_Save_W
    End Sub

End Class
