' Provides a borderless dialog that adds a new reading or edits an existing one, with a date, a
' time, a value and a note. The constructor that is called picks the mode: a user id starts an
' empty add, and a grid row starts an edit seeded from that row's cells. Load copies the seeded or
' default values into the controls. Save collects the date, time and note into OleDb parameters
' and hands them to a GetData add or edit call, reports the outcome and closes the form.
Imports System.ComponentModel
Imports System.Data.OleDb


Public Partial Class ThermoResultEditForm1

    Private MR_AutoID As Integer
    Private MR_UserID As String
    Private MR_Date As Date
    Private MR_Time As Date
    Private MR_Slot As Integer
    Private MR_Value1 As Single
    Private MR_Note As String
    ''' <summary>
    ''' Fixed by whichever constructor runs; both Load and the Save click branch on it.
    ''' </summary>
    Private WorkType As FormType
    Private ThermoData As GetData
    Private Lang As String = getGroupContext("en", "Language", My.Settings.SLang)


    Public Enum FormType
        Edit
        AddNew
    End Enum

    Public Sub New(ByVal userid As String)


        '-----------------------------------------------------------------------
        ' 此為設計工具所需的呼叫。
        InitializeComponent()

        '-----------------------------------------------------------------------
        ' 加入任何初始設定在 InitializeComponent() 呼叫之後。
        MR_UserID = userid

        WorkType = FormType.AddNew
    End Sub

    ''' <summary>
    ''' The row must contain cells with these column names. Convert throws if a date or number cell
    ''' holds an unconvertible value, while a missing note becomes an empty string.
    ''' </summary>
    Public Sub New(ByVal GridData As DataGridViewRow)

        '-----------------------------------------------------------------------
        ' 此為設計工具所需的呼叫。
        InitializeComponent()

        '-----------------------------------------------------------------------
        ' 加入任何初始設定在 InitializeComponent() 呼叫之後。


        MR_AutoID = Convert.ToInt32(GridData.Cells("MR_AutoID").Value)
        MR_Date = Convert.ToDateTime(GridData.Cells("MR_Date").Value)
        MR_Time = Convert.ToDateTime(GridData.Cells("MR_Time").Value)
        MR_Value1 = Convert.ToSingle(GridData.Cells("MR_Value1").Value)
        MR_Note = Convert.ToString(If(GridData.Cells("MR_Note").Value Is Nothing, "", GridData.Cells("MR_Note").Value))

        WorkType = FormType.Edit
        TB_Note.Focus()
    End Sub

    Private Sub ThermoResultEditForm1_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Me.Label1.Text = MainForm.rm.GetString("BGDataList_DataGridView_Date")

        Me.Label2.Text = MainForm.rm.GetString("BGDataList_DataGridView_Time")
        Me.Label3.Text = MainForm.rm.GetString("ThermoDataList_DataGridView_Value1")
        Me.Label5.Text = getGroupContext("en", "ThermoUnit", My.Settings.SThermoUnit)

        ' In add mode, date and time default to the current moment, and the value and note boxes
        ' keep their designer contents.
        Select Case WorkType
            Case FormType.Edit
                DTP_BGEditDate.Value = MR_Date
                DTP_BGEditTime.Value = MR_Time
                TB_BGEditValue.Text = MR_Value1.ToString
                TB_Note.Text = MR_Note
            Case FormType.AddNew
                DTP_BGEditDate.Value = Today
                DTP_BGEditTime.Value = Date.Now
        End Select
        setToolTip()
    End Sub

    Private Sub setToolTip()
        TT_BGResultEditForm.SetToolTip(PB_Cancel, MainForm.rm.GetString("Button_Cancel"))
        TT_BGResultEditForm.SetToolTip(PB_Save, MainForm.rm.GetString("Button_Save"))
    End Sub

    Private Function getParameters() As OleDbParameterCollection

        Dim oleDbcomm As New OleDbCommand
        Dim readingTime As Date
        ' Rebuilds the reading time from the date picker's short date plus the time picker's hour
        ' and minute, so seconds are dropped: a time of 14:05:37 yields "14:5", which parses as
        ' 14:05:00. This relies on the current culture parsing back its own short date format.
        readingTime = Convert.ToDateTime(DTP_BGEditDate.Value.Date.ToShortDateString & " " & DTP_BGEditTime.Value.Hour.ToString & ":" & DTP_BGEditTime.Value.Minute.ToString)
        ' Only the date part is passed, so this value always sits at midnight.
        oleDbcomm.Parameters.AddWithValue("MR_Date", DTP_BGEditDate.Value.Date)
        oleDbcomm.Parameters.AddWithValue("MR_Time", readingTime)

        Dim noteText As String = TB_Note.Text
        Dim actualSize As Integer = noteText.Length
        ' Notes are capped at 255 characters. A 300-character note is saved as its first 255, and
        ' an empty note passes an empty string.
        If actualSize > 255 Then actualSize = 255
        oleDbcomm.Parameters.AddWithValue("MR_Note", noteText.Substring(0, actualSize))

        ' OleDb binds parameters by position, so the order added here (date, time, note) is the
        ' order the receiving command consumes them.
        Return oleDbcomm.Parameters
    End Function

    Private Sub BGResultFormCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.Close()
    End Sub


    Private Sub TB_BGEditValue_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TB_BGEditValue.TextChanged

    End Sub


    ''' <summary>
    ''' Swallows every key except the digits and Backspace, so a decimal separator or minus sign
    ''' cannot be typed.
    ''' </summary>
    Private Sub TB_BGEditValue_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TB_BGEditValue.KeyPress

        If e.KeyChar < "0"c OrElse e.KeyChar > "9"c Then
            If e.KeyChar <> ControlChars.Back Then
                e.Handled = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' A blank or whitespace-only value cancels validation, which keeps focus in the box until
    ''' something is entered.
    ''' </summary>
    Private Sub TB_BGEditValue_Validating(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles TB_BGEditValue.Validating
        If TB_BGEditValue.Text.Trim = "" Then
            e.Cancel = True
            MsgBox(MainForm.rm.GetString("Msg_NotEmpty"), MsgBoxStyle.OkOnly, MainForm.rm.GetString("FormTitle"))
        End If

    End Sub

    Private Sub PB_Cancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PB_Cancel.Click
        Me.Close()
    End Sub


    ''' <summary>
    ''' The cancel and save buttons swap images on four events: hover on enter, pressed on mouse
    ''' down, back to hover on mouse up, and normal on leave.
    ''' </summary>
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
    ''' Stores the negated click point in client coordinates, so the drag keeps that point under the
    ''' cursor.
    ''' </summary>
    Private Sub ThermoResultEditForm1_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseDown
        mouse_offset = New Point(-e.X, -e.Y)
    End Sub

    ''' <summary>
    ''' With the left button held, the form moves to the cursor's screen position plus the offset.
    ''' For a click at (30,10) and a cursor at (500,300), the form goes to (470,290).
    ''' </summary>
    Private Sub ThermoResultEditForm1_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseMove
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

    ''' <summary>
    ''' A new GetData is built on each click. Add mode passes the user id and edit mode passes the
    ''' record's AutoID. Only a positive result counts as success, and the form closes whether or
    ''' not the save succeeded.
    ''' </summary>
    Private Sub PB_Save_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PB_Save.Click
        ThermoData = New GetData(MR_UserID)
        Dim result As Integer = 0
        Select Case WorkType
            Case FormType.AddNew
                result = ThermoData.AddBGData(MR_UserID, getParameters)
            Case FormType.Edit
                result = ThermoData.EditThermoData(MR_AutoID, getParameters)
        End Select
        If result > 0 Then
            MsgBox("OK!", MsgBoxStyle.OkOnly, MainForm.rm.GetString("FormTitle"))
        Else
            MsgBox("Something Error!", MsgBoxStyle.OkOnly, MainForm.rm.GetString("FormTitle"))
        End If
        Me.Close()
    End Sub
End Class
