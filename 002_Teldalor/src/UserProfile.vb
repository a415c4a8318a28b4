' Shows a two-tab form for creating or editing one user's profile: personal data, measurement
' targets, and eight daily time slots. On load, AdjustObj hides or moves the target fields for the
' mode that GetData.getShowType returns. Labels are then filled from MainForm.rm, and in edit mode
' every field is read from the row that GetData.getUserDataTable returns for the given user ID,
' converted to the units chosen in My.Settings. The slot pickers form a chain in which each slot's
' start is one minute after the previous slot's end, kept in step by the Validating handler and by
' DTP_Time1_checking. Saving runs every field check in turn, then getParameters converts the
' entered values back to stored units and hands them, in a fixed order, to GetData.EditUser or
' AddUser.
Imports System.Globalization

''' <summary>
''' State shared by load and save: the mode and key chosen by the caller, plus the row number read
''' in edit mode.
''' </summary>
Public Class UserProfile
    ''' <summary>
    ''' Key passed by the caller and read only by the edit-mode load. Saving and RefTimeList use the
    ''' text in TB_UserID instead.
    ''' </summary>
    Private UserID As String
    ''' <summary>
    ''' Set once in the constructor. It selects the load branch, the GetData method used to save,
    ''' and where the thermo targets and UP_AutoID go in the parameter list.
    ''' </summary>
    Private WType As UserProfileType
    ''' <summary>
    ''' Initialized when the form object is created, before the constructor body runs. Lang is never
    ''' reassigned, so every unit-label lookup that passes it uses the language resolved from SLang
    ''' at that moment.
    ''' </summary>
    Private Lang As String = getGroupContext("en", "Language", My.Settings.SLang)
    ''' <summary>
    ''' Row number from UP_AutoID, set only in edit mode and sent as the final parameter to
    ''' EditUser. It stays 0 in add mode, where it is not sent.
    ''' </summary>
    Private AutoID As Integer
    Private ShowType As String

    ''' <summary>
    ''' Edit fills the form from an existing row and saves through EditUser. AddNew starts from
    ''' default slots with an editable user ID and saves through AddUser.
    ''' </summary>
    Public Enum UserProfileType
        Edit = 0
        AddNew = 1
    End Enum

    ''' <summary>
    ''' Only stores the arguments; all reading from storage waits for the Load event.
    ''' </summary>
    Public Sub New(ByVal uid As String, ByVal WT As UserProfileType)

        ' 此為設計工具所需的呼叫。
        InitializeComponent()

        ' 在 InitializeComponent() 呼叫之後加入任何初始設定。
        UserID = uid
        WType = WT

    End Sub

    ''' <summary>
    ''' AdjustObj runs first, so visibility and layout for the device mode are settled before labels
    ''' and values are filled; tooltips are set last.
    ''' </summary>
    Private Sub UserProfile_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Call AdjustObj()
        ' Every caption comes from MainForm.rm. ResourceManager.GetString returns Nothing for a
        ' missing key, which leaves that label empty.
        Label1.Text = MainForm.rm.GetString("UserProfile_UserID")
        Label2.Text = MainForm.rm.GetString("UserProfile_Name")
        Label3.Text = MainForm.rm.GetString("UserProfile_Birthday")
        Label4.Text = MainForm.rm.GetString("UserProfile_Sex")
        Label5.Text = MainForm.rm.GetString("UserProfile_Height")
        Label6.Text = MainForm.rm.GetString("UserProfile_Weight")
        Label7.Text = MainForm.rm.GetString("UserProfile_BG_Target")
        Label8.Text = MainForm.rm.GetString("UserProfile_BP_Sys_Target")
        Label20.Text = MainForm.rm.GetString("UserProfile_BP_Dia_Target")
        label29.Text = MainForm.rm.GetString("UserProfile_Thermo_Target")
        Label9.Text = MainForm.rm.GetString("UserProfile_Time1")
        Label10.Text = MainForm.rm.GetString("UserProfile_Time2")
        Label11.Text = MainForm.rm.GetString("UserProfile_Time3")
        Label12.Text = MainForm.rm.GetString("UserProfile_Time4")
        Label13.Text = MainForm.rm.GetString("UserProfile_Time5")
        Label14.Text = MainForm.rm.GetString("UserProfile_Time6")
        Label15.Text = MainForm.rm.GetString("UserProfile_Time7")
        Label16.Text = MainForm.rm.GetString("UserProfile_Time8")
        RB_Male.Text = MainForm.rm.GetString("Sex_M")
        RB_Female.Text = MainForm.rm.GetString("Sex_F")
        TabPage1.Text = MainForm.rm.GetString("UserData")
        TabPage2.Text = MainForm.rm.GetString("Slot")
        ' Unit 1 shows a single height box. Unit 2 shows a second box and captions the pair as
        ' feet and inches. Any other value leaves both controls as the designer set them.
        If My.Settings.SHeightUnit = 1 Then
            TB_Height1.Visible = False
            Label22.Visible = False
            Label21.Text = getGroupContext(Lang, "HeightUnit", My.Settings.SHeightUnit)
        ElseIf My.Settings.SHeightUnit = 2 Then
            TB_Height1.Visible = True
            Label22.Visible = True
            Label21.Text = MainForm.rm.GetString("UserProfile_feet")
            Label22.Text = MainForm.rm.GetString("UserProfile_inch")
        End If
        ' Unit labels are looked up by the current setting value, so a unit setting changes only
        ' this text; the numbers themselves are converted in the edit branch below and in
        ' getParameters.
        Label23.Text = getGroupContext(Lang, "WeightUnit", My.Settings.SWeightUnit)
        Label24.Text = getGroupContext(Lang, "BGUnit", My.Settings.SBGUnit)
        Label25.Text = getGroupContext(Lang, "BPUnit", My.Settings.SBPUnit)
        Label26.Text = getGroupContext(Lang, "BPUnit", My.Settings.SBPUnit)
        ' The thermometer unit label is looked up in the "en" group rather than Lang, so it reads
        ' the same whatever the language setting.
        label27.Text = getGroupContext("en", "ThermoUnit", My.Settings.SThermoUnit)

        Select Case WType
            Case UserProfileType.Edit
                Dim G As New GetData
                ' Expects at least one row for UserID; an empty table throws on Rows(0).
                Dim NDT As DataTable = G.getUserDataTable(UserID)
                AutoID = Convert.ToInt32(NDT.Rows(0).Item("UP_AutoID"))
                TB_UserID.Text = NDT.Rows(0).Item("UP_UserID").ToString
                TB_UserName.Text = NDT.Rows(0).Item("UP_Name").ToString
                ' UP_Birthdat is assigned without conversion, so the column must hold a value the
                ' picker accepts as a date.
                DTP_Birthday.Value = NDT.Rows(0).Item("UP_Birthdat")
                ' 0 checks male and 1 checks female. Any other stored value leaves both buttons as
                ' they were, while saving writes 0 when male is checked and 1 otherwise.
                If Convert.ToInt32(NDT.Rows(0).Item("UP_Sex")) = 0 Then
                    RB_Male.Checked = True
                    RB_Female.Checked = False
                ElseIf Convert.ToInt32(NDT.Rows(0).Item("UP_Sex")) = 1 Then
                    RB_Male.Checked = False
                    RB_Female.Checked = True
                End If
                ' Must mirror getParameters: unit 1 reads UP_Height alone, and unit 2 reads the
                ' feet and inch pair UP_Height1 and UP_Height2.
                If My.Settings.SHeightUnit = 1 Then
                    TB_Height.Text = Convert.ToString(Convert.ToSingle(NDT.Rows(0).Item("UP_Height")))
                    TB_Height1.Text = "0"
                ElseIf My.Settings.SHeightUnit = 2 Then
                    TB_Height.Text = Convert.ToString(NDT.Rows(0).Item("UP_Height1"))
                    TB_Height1.Text = Convert.ToString(NDT.Rows(0).Item("UP_Height2"))
                End If
                ' Stored weight goes through chFormValue_Weight for display and comes back through
                ' chDBValue_Weight in getParameters.
                TB_Weight.Text = chFormValue_Weight(Convert.ToSingle(NDT.Rows(0).Item("UP_Weight"))).ToString
                ' getParameters always writes both glucose column pairs. Unit 1 shows
                ' UP_TargetU/UP_TargetL and any other unit shows the UP_TargetU1/UP_TargetL1
                ' copies, so no conversion is needed here.
                If My.Settings.SBGUnit = 1 Then
                    TB_TargetU.Text = Convert.ToString(NDT.Rows(0).Item("UP_TargetU"))
                    TB_TargetL.Text = Convert.ToString(NDT.Rows(0).Item("UP_TargetL"))
                Else
                    TB_TargetU.Text = Convert.ToString(NDT.Rows(0).Item("UP_TargetU1"))
                    TB_TargetL.Text = Convert.ToString(NDT.Rows(0).Item("UP_TargetL1"))
                End If
                ' In unit 1 the stored value passes through Convert.ToInt32 before display; a
                ' floating value is rounded there, halves to even, so 120.5 shows as 120. This
                ' matches the whole-number rule the save checks enforce for that unit, while other
                ' units keep the fraction as Single.
                If My.Settings.SBPUnit = 1 Then
                    TB_Sys_TragetL.Text = chFormValue_BP(Convert.ToInt32(NDT.Rows(0).Item("UP_Sys_TargetL"))).ToString
                    TB_Sys_TragetU.Text = chFormValue_BP(Convert.ToInt32(NDT.Rows(0).Item("UP_Sys_TargetU"))).ToString
                    TB_Dia_TragetL.Text = chFormValue_BP(Convert.ToInt32(NDT.Rows(0).Item("UP_Dia_TargetL"))).ToString
                    TB_Dia_TragetU.Text = chFormValue_BP(Convert.ToInt32(NDT.Rows(0).Item("UP_Dia_TargetU"))).ToString
                Else
                    TB_Sys_TragetL.Text = chFormValue_BP(Convert.ToSingle(NDT.Rows(0).Item("UP_Sys_TargetL"))).ToString
                    TB_Sys_TragetU.Text = chFormValue_BP(Convert.ToSingle(NDT.Rows(0).Item("UP_Sys_TargetU"))).ToString
                    TB_Dia_TragetL.Text = chFormValue_BP(Convert.ToSingle(NDT.Rows(0).Item("UP_Dia_TargetL"))).ToString
                    TB_Dia_TragetU.Text = chFormValue_BP(Convert.ToSingle(NDT.Rows(0).Item("UP_Dia_TargetU"))).ToString
                End If
                Dim up_t_up As Single
                Dim up_t_low As Single
                ' Celsius shows the stored targets unchanged. Otherwise the stored value,
                ' multiplied by 10, goes through chFormValue_Thermo, while saving on the same path
                ' uses changeThermoFtoC.
                If My.Settings.SThermoUnit = ThermoUnit.Celsius Then
                    up_t_up = Convert.ToSingle(NDT.Rows(0).Item("UP_ThermoTargetU"))
                    up_t_low = Convert.ToSingle(NDT.Rows(0).Item("UP_ThermoTargetL"))
                Else
                    up_t_up = chFormValue_Thermo(Convert.ToSingle(NDT.Rows(0).Item("UP_ThermoTargetU")) * 10)
                    up_t_low = chFormValue_Thermo(Convert.ToSingle(NDT.Rows(0).Item("UP_ThermoTargetL")) * 10)
                End If
                TB_Thermo_TargetU.Text = up_t_up.ToString
                TB_Thermo_TargetL.Text = up_t_low.ToString
                ' Slot n runs from DTP_TimeN_B to DTP_TimeN. Only the seven ends UP_Time1 to
                ' UP_Time7 are stored. Slot 1 starts at 00:00, slot 8 ends at 23:59, and each
                ' other start is the previous end plus one minute; a stored UP_Time3 of 10:00
                ' gives DTP_Time4_B 10:01.
                DTP_Time1_B.Value = Convert.ToDateTime("2006/10/20 00:00")
                DTP_Time1.Value = NDT.Rows(0).Item("UP_Time1")
                DTP_Time2_B.Value = DateAdd(DateInterval.Minute, 1, Convert.ToDateTime(NDT.Rows(0).Item("UP_Time1")))
                DTP_Time2.Value = NDT.Rows(0).Item("UP_Time2")
                DTP_Time3_B.Value = DateAdd(DateInterval.Minute, 1, Convert.ToDateTime(NDT.Rows(0).Item("UP_Time2")))
                DTP_Time3.Value = NDT.Rows(0).Item("UP_Time3")
                DTP_Time4_B.Value = DateAdd(DateInterval.Minute, 1, Convert.ToDateTime(NDT.Rows(0).Item("UP_Time3")))
                DTP_Time4.Value = NDT.Rows(0).Item("UP_Time4")
                DTP_Time5_B.Value = DateAdd(DateInterval.Minute, 1, Convert.ToDateTime(NDT.Rows(0).Item("UP_Time4")))
                DTP_Time5.Value = NDT.Rows(0).Item("UP_Time5")
                DTP_Time6_B.Value = DateAdd(DateInterval.Minute, 1, Convert.ToDateTime(NDT.Rows(0).Item("UP_Time5")))
                DTP_Time6.Value = NDT.Rows(0).Item("UP_Time6")
                DTP_Time7_B.Value = DateAdd(DateInterval.Minute, 1, Convert.ToDateTime(NDT.Rows(0).Item("UP_Time6")))
                DTP_Time7.Value = NDT.Rows(0).Item("UP_Time7")
                DTP_Time8_B.Value = DateAdd(DateInterval.Minute, 1, Convert.ToDateTime(NDT.Rows(0).Item("UP_Time7")))
                DTP_Time8.Value = Convert.ToDateTime("2006/10/20 23:59")
            ' Add mode loads no row and sets the same slot boundaries as PB_Default_Click, with
            ' ends at 06:00, 08:00, 10:00, 12:00, 14:00, 18:00 and 20:00.
            Case UserProfileType.AddNew
                ' Only add mode unlocks the ID box. Its trimmed text becomes UP_UserID and is also
                ' the key RefTimeList reloads by after a save.
                TB_UserID.ReadOnly = False
                DTP_Time1_B.Value = Convert.ToDateTime("2006/10/20 00:00")
                DTP_Time1.Value = Convert.ToDateTime("2006/10/20 06:00")
                DTP_Time2_B.Value = Convert.ToDateTime("2006/10/20 06:01")
                DTP_Time2.Value = Convert.ToDateTime("2006/10/20 08:00")
                DTP_Time3_B.Value = Convert.ToDateTime("2006/10/20 08:01")
                DTP_Time3.Value = Convert.ToDateTime("2006/10/20 10:00")
                DTP_Time4_B.Value = Convert.ToDateTime("2006/10/20 10:01")
                DTP_Time4.Value = Convert.ToDateTime("2006/10/20 12:00")
                DTP_Time5_B.Value = Convert.ToDateTime("2006/10/20 12:01")
                DTP_Time5.Value = Convert.ToDateTime("2006/10/20 14:00")
                DTP_Time6_B.Value = Convert.ToDateTime("2006/10/20 14:01")
                DTP_Time6.Value = Convert.ToDateTime("2006/10/20 18:00")
                DTP_Time7_B.Value = Convert.ToDateTime("2006/10/20 18:01")
                DTP_Time7.Value = Convert.ToDateTime("2006/10/20 20:00")
                DTP_Time8_B.Value = Convert.ToDateTime("2006/10/20 20:01")
                DTP_Time8.Value = Convert.ToDateTime("2006/10/20 23:59")
        End Select
        Call setToolTip()
    End Sub

    ''' <summary>
    ''' Tooltips for the two image buttons, which carry no caption of their own.
    ''' </summary>
    Private Sub setToolTip()
        TT_UserProfile.SetToolTip(PB_Save, MainForm.rm.GetString("Button_Save"))
        TT_UserProfile.SetToolTip(PB_Default, MainForm.rm.GetString("Button_Default"))
    End Sub

    ''' <summary>
    ''' Hides controls for measurements the current mode does not use. "BG" hides the blood pressure
    ''' and thermometer fields; "BP" hides the glucose and thermometer fields and moves the pressure
    ''' rows to fixed pixel positions; "2in1" hides only the thermometer fields. Any other string
    ''' changes nothing. Hidden fields are still validated by PB_Save_Click, so they must keep valid
    ''' numbers.
    ''' </summary>
    Private Sub AdjustObj()
        Dim G As New GetData
        Dim nShowType As String = G.getShowType()
        ShowType = nShowType
        Select Case nShowType
            Case "BG" ' 只有血糖
                Label8.Visible = False
                Label20.Visible = False
                Label25.Visible = False
                Label26.Visible = False
                Label18.Visible = False
                Label19.Visible = False
                label29.Visible = False
                TB_Sys_TragetL.Visible = False
                TB_Sys_TragetU.Visible = False
                TB_Dia_TragetL.Visible = False
                TB_Dia_TragetU.Visible = False
                TB_Thermo_TargetL.Visible = False
                TB_Thermo_TargetU.Visible = False
                label27.Visible = False
                label28.Visible = False
            Case "BP" ' 只有血壓
                Label7.Visible = False
                Label24.Visible = False
                Label17.Visible = False
                label29.Visible = False
                TB_TargetL.Visible = False
                TB_TargetU.Visible = False
                ' Fixed coordinates replace the designer positions, so a layout change in the
                ' designer must be mirrored here to keep the pressure rows aligned.
                Label8.Location = New System.Drawing.Point(17, 201)
                Label20.Location = New System.Drawing.Point(17, 231)
                Label25.Location = New System.Drawing.Point(519, 198)
                Label26.Location = New System.Drawing.Point(519, 231)
                Label18.Location = New System.Drawing.Point(404, 201)
                Label19.Location = New System.Drawing.Point(404, 231)
                TB_Sys_TragetL.Location = New System.Drawing.Point(312, 198)
                TB_Sys_TragetU.Location = New System.Drawing.Point(437, 198)
                TB_Dia_TragetL.Location = New System.Drawing.Point(312, 228)
                TB_Dia_TragetU.Location = New System.Drawing.Point(437, 228)
                TB_Thermo_TargetL.Visible = False
                TB_Thermo_TargetU.Visible = False
                label27.Visible = False
                label28.Visible = False
            Case "2in1"
                label27.Visible = False
                label29.Visible = False
                label28.Visible = False
                TB_Thermo_TargetL.Visible = False
                TB_Thermo_TargetU.Visible = False
        End Select
    End Sub

    ''' <summary>
    ''' Handles DTP_Time1 to DTP_Time7; slot 8's end is fixed. The neighbours come from the picker's
    ''' name: for "DTP_Time3", Substring(0, 9) gives the start picker DTP_Time3_B, and digit 3 + 1
    ''' gives DTP_Time4 as the next end. This relies on slot numbers staying single digits. Setting
    ''' e.Cancel keeps focus in the failing picker.
    ''' </summary>
    Private Sub DTP_Time1_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles DTP_Time2.Validating, DTP_Time3.Validating, DTP_Time1.Validating, DTP_Time4.Validating, DTP_Time5.Validating, DTP_Time6.Validating, DTP_Time7.Validating
        Dim ObjName As String = CType(sender, DateTimePicker).Name
        ' GetFormControlByName searches TableLayoutPanel2, so every slot picker must stay in that
        ' panel under its DTP_TimeN or DTP_TimeN_B name.
        Dim B_Picker As DateTimePicker = GetFormControlByName(Me.TableLayoutPanel2, ObjName.Substring(0, 9) & "_B")
        Dim L_Picker As DateTimePicker = GetFormControlByName(Me.TableLayoutPanel2, ObjName.Substring(0, 8) & Convert.ToString(Convert.ToInt32(ObjName.Substring(8, 1)) + 1))
        ' An end must be strictly after its own start and strictly before the next end minus one
        ' minute. With DTP_Time4 at 12:00, DTP_Time3 may be at most 11:58; 11:59 fails because it
        ' is not before 11:59.
        If formatTime(CType(sender, DateTimePicker).Value) <= formatTime(B_Picker.Value) OrElse formatTime(CType(sender, DateTimePicker).Value) >= formatTime(DateAdd(DateInterval.Minute, -1, L_Picker.Value)) Then
            MsgBox(MainForm.rm.GetString("Msg_SetSlotErr"), 0, MainForm.rm.GetString("FormTitle"))
            e.Cancel = True
            Exit Sub
        Else
            Dim uPicker As DateTimePicker = GetFormControlByName(Me.TableLayoutPanel2, ObjName.Substring(0, 8) & Convert.ToString(Convert.ToInt32(ObjName.Substring(8, 1)) + 1) & "_B")
            ' Pushing the next start forward keeps the chain continuous; an end of 09:30 here
            ' makes DTP_Time4_B 09:31, which stays before DTP_Time4 because of the two-minute
            ' margin checked above.
            uPicker.Value = DateAdd(DateInterval.Minute, 1, CType(sender, DateTimePicker).Value)
        End If
    End Sub

    ''' <summary>
    ''' Re-runs the per-picker check for slots 1 to 7, because Validating fires only when focus
    ''' leaves a picker. A failure clears the result but the loop continues, so valid slots still
    ''' update their next start. One message is shown at the end, and the result is True only when
    ''' all seven pass.
    ''' </summary>
    Private Function DTP_Time1_checking() As Boolean
        DTP_Time1_checking = True
        For index As Integer = 1 To 7
            Dim ObjName As String = "DTP_Time" & index.ToString
            Dim SenderObj As DateTimePicker = GetFormControlByName(Me.TableLayoutPanel2, ObjName)
            Dim B_Picker As DateTimePicker = GetFormControlByName(Me.TableLayoutPanel2, ObjName.Substring(0, 9) & "_B")
            Dim L_Picker As DateTimePicker = GetFormControlByName(Me.TableLayoutPanel2, ObjName.Substring(0, 8) & Convert.ToString(Convert.ToInt32(ObjName.Substring(8, 1)) + 1))
            ' Slots are checked upward, so a start moved in one pass is already in place when the
            ' next slot is compared against it.
            If formatTime(SenderObj.Value) <= formatTime(B_Picker.Value) OrElse formatTime(SenderObj.Value) >= formatTime(DateAdd(DateInterval.Minute, -1, L_Picker.Value)) Then
                DTP_Time1_checking = False
            Else
                Dim uPicker As DateTimePicker = GetFormControlByName(Me.TableLayoutPanel2, ObjName.Substring(0, 8) & Convert.ToString(Convert.ToInt32(ObjName.Substring(8, 1)) + 1) & "_B")
                uPicker.Value = DateAdd(DateInterval.Minute, 1, SenderObj.Value)
            End If
        Next
        If Not DTP_Time1_checking Then MsgBox(MainForm.rm.GetString("Msg_SetSlotErr"), 0, MainForm.rm.GetString("FormTitle"))
    End Function

    ''' <summary>
    ''' Builds the values for EditUser or AddUser on a throwaway OleDbCommand and returns its
    ''' parameter collection. Entered text is parsed with Convert.ToSingle, so this must run only
    ''' after the checks in PB_Save_Click have accepted every box. The order of AddWithValue calls
    ''' is the order the values are handed over.
    ''' </summary>
    Private Function getParameters() As System.Data.OleDb.OleDbParameterCollection
        Dim OdC As New OleDb.OleDbCommand()
        ' Trimmed the same way RefTimeList trims its lookup key, so the reload after saving finds
        ' this row.
        OdC.Parameters.AddWithValue("UP_UserID", TB_UserID.Text.Trim)
        OdC.Parameters.AddWithValue("UP_Name", TB_UserName.Text.Trim)
        OdC.Parameters.AddWithValue("UP_Birthdat", DTP_Birthday.Value.Date)
        ' Male maps to 0. Anything else, including neither button checked, maps to 1.
        OdC.Parameters.AddWithValue("UP_Sex", If(RB_Male.Checked, 0, 1))
        ' Unit 1 stores a single height and zeroes the pair. Any other unit setting zeroes
        ' UP_Height and stores the two boxes separately, the reverse of the edit-mode load.
        If My.Settings.SHeightUnit = 1 Then
            OdC.Parameters.AddWithValue("UP_Height", Convert.ToSingle(TB_Height.Text))
            OdC.Parameters.AddWithValue("UP_Height1", 0)
            OdC.Parameters.AddWithValue("UP_Height2", 0)
        Else
            OdC.Parameters.AddWithValue("UP_Height", 0)
            OdC.Parameters.AddWithValue("UP_Height1", Convert.ToSingle(TB_Height.Text))
            OdC.Parameters.AddWithValue("UP_Height2", Convert.ToSingle(TB_Height1.Text))
        End If
        OdC.Parameters.AddWithValue("UP_Weight", chDBValue_Weight(Convert.ToSingle(TB_Weight.Text)))
        ' Both columns of each glucose pair are written. The entered value goes to the column for
        ' the current unit, and BGValue1 or BGValue2 fills the other, so the load can read
        ' whichever column matches the unit at that time.
        If My.Settings.SBGUnit = 1 Then
            OdC.Parameters.AddWithValue("UP_TargetU", Convert.ToSingle(TB_TargetU.Text))
            OdC.Parameters.AddWithValue("UP_TargetU1", BGValue1(Convert.ToSingle(TB_TargetU.Text)))
            OdC.Parameters.AddWithValue("UP_TargetL", Convert.ToSingle(TB_TargetL.Text))
            OdC.Parameters.AddWithValue("UP_TargetL1", BGValue1(Convert.ToSingle(TB_TargetL.Text)))
        Else
            OdC.Parameters.AddWithValue("UP_TargetU", Convert.ToSingle(BGValue2(Convert.ToSingle(TB_TargetU.Text))))
            OdC.Parameters.AddWithValue("UP_TargetU1", Convert.ToSingle(TB_TargetU.Text))
            OdC.Parameters.AddWithValue("UP_TargetL", Convert.ToSingle(BGValue2(Convert.ToSingle(TB_TargetL.Text))))
            OdC.Parameters.AddWithValue("UP_TargetL1", Convert.ToSingle(TB_TargetL.Text))
        End If
        ' Computed once here and added at the position the mode requires further down. Celsius
        ' values are only rounded with myRound; other units pass through changeThermoFtoC.
        Dim ThermoU, ThermoL As Single
        If My.Settings.SThermoUnit = ThermoUnit.Celsius Then
            ThermoU = myRound(Convert.ToSingle(TB_Thermo_TargetU.Text))
            ThermoL = myRound(Convert.ToSingle(TB_Thermo_TargetL.Text))
        Else
            ThermoU = changeThermoFtoC(Convert.ToSingle(TB_Thermo_TargetU.Text))
            ThermoL = changeThermoFtoC(Convert.ToSingle(TB_Thermo_TargetL.Text))
        End If
        ' EditUser takes the thermo targets right after UP_TargetL1, AddUser after UP_Dia_TargetL.
        If WType = UserProfileType.Edit Then
            OdC.Parameters.AddWithValue("UP_ThermoTargetU", ThermoU)
            OdC.Parameters.AddWithValue("UP_ThermoTargetL", ThermoL)
        End If
        ' Only the seven slot ends are saved. Starts are rebuilt from them on reload, and slot 8's
        ' end is fixed.
        OdC.Parameters.AddWithValue("UP_Time1", formatTime(DTP_Time1.Value))
        OdC.Parameters.AddWithValue("UP_Time2", formatTime(DTP_Time2.Value))
        OdC.Parameters.AddWithValue("UP_Time3", formatTime(DTP_Time3.Value))
        OdC.Parameters.AddWithValue("UP_Time4", formatTime(DTP_Time4.Value))
        OdC.Parameters.AddWithValue("UP_Time5", formatTime(DTP_Time5.Value))
        OdC.Parameters.AddWithValue("UP_Time6", formatTime(DTP_Time6.Value))
        OdC.Parameters.AddWithValue("UP_Time7", formatTime(DTP_Time7.Value))
        ' Upper pressure targets come before lower ones here, unlike the check order in
        ' PB_Save_Click. Keep this order, since values are taken in the order they are added.
        OdC.Parameters.AddWithValue("UP_Sys_TargetU", chDBValue_BP(Convert.ToSingle(TB_Sys_TragetU.Text)))
        OdC.Parameters.AddWithValue("UP_Sys_TargetL", chDBValue_BP(Convert.ToSingle(TB_Sys_TragetL.Text)))
        OdC.Parameters.AddWithValue("UP_Dia_TargetU", chDBValue_BP(Convert.ToSingle(TB_Dia_TragetU.Text)))
        OdC.Parameters.AddWithValue("UP_Dia_TargetL", chDBValue_BP(Convert.ToSingle(TB_Dia_TragetL.Text)))
        If WType = UserProfileType.AddNew Then
            OdC.Parameters.AddWithValue("UP_ThermoTargetU", ThermoU)
            OdC.Parameters.AddWithValue("UP_ThermoTargetL", ThermoL)
        End If
        ' UP_AutoID goes last and only in edit mode, identifying the row EditUser changes.
        If WType = UserProfileType.Edit Then
            OdC.Parameters.AddWithValue("UP_AutoID", AutoID)
        End If
        Return OdC.Parameters
    End Function


    Private Sub TabPage1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TabPage1.Click

    End Sub

    ''' <summary>
    ''' Hover, press, release and leave swap the images so the picture box behaves like a button.
    ''' </summary>
    Private Sub PB_Save_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles PB_Save.MouseEnter
        PB_Save.Image = My.Resources.Button_Save_Move
    End Sub

    Private Sub PB_Save_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PB_Save.MouseDown
        PB_Save.Image = My.Resources.Button_Save_Enter
    End Sub

    Private Sub PB_Save_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PB_Save.MouseUp
        PB_Save.Image = My.Resources.Button_Save_Move
    End Sub

    Private Sub PB_Save_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles PB_Save.MouseLeave
        PB_Save.Image = My.Resources.Button_Save
    End Sub

    ''' <summary>
    ''' Validates in a fixed order and stops at the first failure, moving focus to the failing box.
    ''' The order is slots, name, height (and inches for unit 2), weight, glucose, systolic,
    ''' thermometer, then diastolic. Each pair is also checked low against high with Compare2Num.
    ''' All checks run whatever mode AdjustObj set.
    ''' </summary>
    Private Sub PB_Save_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PB_Save.Click
        If Not DTP_Time1_checking() Then Exit Sub
        If TB_UserName.Text.Trim = "" Then
            MsgBox(MainForm.rm.GetString("Msg_NotEmpty"), 0, MainForm.rm.GetString("FormTitle"))
            Exit Sub
        End If
        If Not Check_Height() Then
            TB_Height.Focus()
            Exit Sub
        End If
        If My.Settings.SHeightUnit = 2 Then
            If Not Check_Inch() Then
                TB_Height1.Focus()
                Exit Sub
            End If
        End If
        If Not Check_Weight() Then
            TB_Weight.Focus()
            Exit Sub
        End If
        If Not Check_Glucose_Low() Then
            TB_TargetL.Focus()
            Exit Sub
        End If
        If Not Check_Glucose_High() Then
            TB_TargetU.Focus()
            Exit Sub
        End If
        Dim Msg As String
        ' Runs only after both boxes passed their checks, which rewrote their text as numbers, so
        ' Convert.ToSingle in Compare2Num receives parsed values.
        Msg = Compare2Num(TB_TargetL.Text, TB_TargetU.Text)
        If Not Msg = "" Then
            MsgBox(Msg, MsgBoxStyle.OkOnly, MainForm.rm.GetString("FormTitle"))
            TB_TargetL.Focus()
            Exit Sub
        End If
        If Not Check_SysBlood_Low() Then
            TB_Sys_TragetL.Focus()
            Exit Sub
        End If
        If Not Check_SysBlood_High() Then
            TB_Sys_TragetU.Focus()
            Exit Sub
        End If
        Msg = Compare2Num(TB_Sys_TragetL.Text, TB_Sys_TragetU.Text)
        If Not Msg = "" Then
            MsgBox(Msg, MsgBoxStyle.OkOnly, MainForm.rm.GetString("FormTitle"))
            TB_Sys_TragetL.Focus()
            Exit Sub
        End If
        If Not Check_Thermo_Low() Then
            TB_Thermo_TargetL.Focus()
            Exit Sub
        End If
        If Not Check_Thermo_High() Then
            TB_Thermo_TargetU.Focus()
            Exit Sub
        End If
        Msg = Compare2Num(TB_Thermo_TargetL.Text, TB_Thermo_TargetU.Text)
        If Not Msg = "" Then
            MsgBox(Msg, MsgBoxStyle.OkOnly, MainForm.rm.GetString("FormTitle"))
            TB_Thermo_TargetL.Focus()
            Exit Sub
        End If
        If Not Check_DiaBlood_Low() Then
            TB_Dia_TragetL.Focus()
            Exit Sub
        End If
        If Not Check_DiaBlood_High() Then
            TB_Dia_TragetU.Focus()
            Exit Sub
        End If
        Msg = Compare2Num(TB_Dia_TragetL.Text, TB_Dia_TragetU.Text)
        If Not Msg = "" Then
            MsgBox(Msg, MsgBoxStyle.OkOnly, MainForm.rm.GetString("FormTitle"))
            TB_Dia_TragetL.Focus()
            Exit Sub
        End If

        Dim OBJ As New GetData
        ' The GetData result is converted to Int16 and counted as success when it is above zero.
        Dim r As Int16 = 0
        If WType = UserProfileType.Edit Then
            ' getParameters is called inside each branch because its parameter order depends on
            ' WType.
            r = Convert.ToInt16(OBJ.EditUser(getParameters()))
        ElseIf WType = UserProfileType.AddNew Then
            r = Convert.ToInt16(OBJ.AddUser(getParameters()))
        End If
        If r > 0 Then
            MsgBox(MainForm.rm.GetString("SoftwareSet_SaveOK"), MsgBoxStyle.OkOnly, MainForm.rm.GetString("FormTitle"))
            ' Reloads the slot pickers from the stored row, so the screen shows what was actually
            ' written.
            Call RefTimeList()
            MainForm.RefreshUserName()
        Else
            ' A result of zero or less shows the failure message and leaves the pickers as the
            ' user set them.
            MsgBox(MainForm.rm.GetString("SoftwareSet_SaveFail"), MsgBoxStyle.OkOnly, MainForm.rm.GetString("FormTitle"))
        End If
    End Sub

    ''' <summary>
    ''' Same chain rebuild as the edit branch of UserProfile_Load, but keyed by the ID box text, so
    ''' it also finds a row just added. Expects that row to exist; Rows(0) throws otherwise.
    ''' </summary>
    Private Sub RefTimeList()
        Dim G As New GetData
        Dim NDT As DataTable = G.getUserDataTable(TB_UserID.Text.Trim)
        DTP_Time1_B.Value = Convert.ToDateTime("2006/10/20 00:00")
        DTP_Time1.Value = NDT.Rows(0).Item("UP_Time1")
        DTP_Time2_B.Value = DateAdd(DateInterval.Minute, 1, Convert.ToDateTime(NDT.Rows(0).Item("UP_Time1")))
        DTP_Time2.Value = NDT.Rows(0).Item("UP_Time2")
        DTP_Time3_B.Value = DateAdd(DateInterval.Minute, 1, Convert.ToDateTime(NDT.Rows(0).Item("UP_Time2")))
        DTP_Time3.Value = NDT.Rows(0).Item("UP_Time3")
        DTP_Time4_B.Value = DateAdd(DateInterval.Minute, 1, Convert.ToDateTime(NDT.Rows(0).Item("UP_Time3")))
        DTP_Time4.Value = NDT.Rows(0).Item("UP_Time4")
        DTP_Time5_B.Value = DateAdd(DateInterval.Minute, 1, Convert.ToDateTime(NDT.Rows(0).Item("UP_Time4")))
        DTP_Time5.Value = NDT.Rows(0).Item("UP_Time5")
        DTP_Time6_B.Value = DateAdd(DateInterval.Minute, 1, Convert.ToDateTime(NDT.Rows(0).Item("UP_Time5")))
        DTP_Time6.Value = NDT.Rows(0).Item("UP_Time6")
        DTP_Time7_B.Value = DateAdd(DateInterval.Minute, 1, Convert.ToDateTime(NDT.Rows(0).Item("UP_Time6")))
        DTP_Time7.Value = NDT.Rows(0).Item("UP_Time7")
        DTP_Time8_B.Value = DateAdd(DateInterval.Minute, 1, Convert.ToDateTime(NDT.Rows(0).Item("UP_Time7")))
        DTP_Time8.Value = Convert.ToDateTime("2006/10/20 23:59")
    End Sub

    ''' <summary>
    ''' The gradient spans e.ClipRectangle, so a partial repaint fills only the invalidated area
    ''' with a full white-to-steel-blue blend. Painting this tab also hides PB_Default.
    ''' </summary>
    Private Sub TabPage1_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles TabPage1.Paint
        Dim brush As New System.Drawing.Drawing2D.LinearGradientBrush(e.ClipRectangle, Color.White, Color.SteelBlue, Drawing2D.LinearGradientMode.Vertical)
        e.Graphics.FillRectangle(brush, e.ClipRectangle)
        brush.Dispose()
        PB_Default.Visible = False
    End Sub

    ''' <summary>
    ''' Same fill as TabPage1_Paint. Showing PB_Default here is what makes the defaults button
    ''' appear while the slot tab is drawn.
    ''' </summary>
    Private Sub TabPage2_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles TabPage2.Paint
        Dim brush As New System.Drawing.Drawing2D.LinearGradientBrush(e.ClipRectangle, Color.White, Color.SteelBlue, Drawing2D.LinearGradientMode.Vertical)
        e.Graphics.FillRectangle(brush, e.ClipRectangle)
        brush.Dispose()
        PB_Default.Visible = True
    End Sub

    ''' <summary>
    ''' Returns the localized MSG_Upper_Lower text when low is greater than high, and an empty
    ''' string otherwise. Equal values pass, so 100 and 100 give "". Both strings must parse as
    ''' numbers in the current culture, or Convert.ToSingle throws.
    ''' </summary>
    Private Function Compare2Num(ByVal low As String, ByVal high As String) As String
        If Convert.ToSingle(low) > Convert.ToSingle(high) Then
            Compare2Num = MainForm.rm.GetString("MSG_Upper_Lower")
        Else
            Compare2Num = ""
        End If
    End Function

    ''' <summary>
    ''' Trims the box, checks IsNumeric, rewrites the text through Round4To5, reparses the new text
    ''' with the invariant culture, then requires CheckTypeAndRange2 to accept it for 0 to 999. The
    ''' box keeps its rewritten text even when a later step fails, and each failure shows its own
    ''' message and returns False.
    ''' </summary>
    Private Function Check_Height() As Boolean
        TB_Height.Text = TB_Height.Text.Trim
        If IsNumeric(TB_Height.Text) Then
            TB_Height.Text = Convert.ToString(Round4To5(Convert.ToSingle(TB_Height.Text)))
            Dim x As Double
            If Double.TryParse(TB_Height.Text, NumberStyles.Any, System.Globalization.NumberFormatInfo.InvariantInfo, x) Then
                If Not CheckTypeAndRange2(TB_Height.Text, 0, 999) Then
                    MsgBox(MainForm.rm.GetString("MSG_Value_0To999"), MsgBoxStyle.OkOnly, MainForm.rm.GetString("FormTitle"))
                    Return False
                Else
                    Return True
                End If
            Else
                MsgBox(MainForm.rm.GetString("MSG_Numeric"), MsgBoxStyle.OkOnly, MainForm.rm.GetString("FormTitle"))
                Return False
            End If
        Else
            MsgBox(MainForm.rm.GetString("MSG_Numeric"), MsgBoxStyle.OkOnly, MainForm.rm.GetString("FormTitle"))
            Return False
        End If
    End Function

    ''' <summary>
    ''' Same steps as Check_Height for the inch box; PB_Save_Click calls it only when the height
    ''' unit is 2.
    ''' </summary>
    Private Function Check_Inch() As Boolean
        TB_Height1.Text = TB_Height1.Text.Trim
        If IsNumeric(TB_Height1.Text) Then
            TB_Height1.Text = Convert.ToString(Round4To5(Convert.ToSingle(TB_Height1.Text)))
            Dim x As Double
            If Double.TryParse(TB_Height1.Text, NumberStyles.Any, System.Globalization.NumberFormatInfo.InvariantInfo, x) Then
                If Not CheckTypeAndRange2(TB_Height1.Text, 0, 999) Then
                    MsgBox(MainForm.rm.GetString("MSG_Value_0To999"), MsgBoxStyle.OkOnly, MainForm.rm.GetString("FormTitle"))
                    Return False
                Else
                    Return True
                End If
            Else
                MsgBox(MainForm.rm.GetString("MSG_Numeric"), MsgBoxStyle.OkOnly, MainForm.rm.GetString("FormTitle"))
                Return False
            End If
        Else
            MsgBox(MainForm.rm.GetString("MSG_Numeric"), MsgBoxStyle.OkOnly, MainForm.rm.GetString("FormTitle"))
            Return False
        End If
    End Function

    ''' <summary>
    ''' Same steps as Check_Height, applied to the weight as displayed, before chDBValue_Weight
    ''' converts it for storage.
    ''' </summary>
    Private Function Check_Weight() As Boolean
        TB_Weight.Text = TB_Weight.Text.Trim
        If IsNumeric(TB_Weight.Text) Then
            TB_Weight.Text = Convert.ToString(Round4To5(Convert.ToSingle(TB_Weight.Text)))
            Dim x As Double
            If Double.TryParse(TB_Weight.Text, NumberStyles.Any, System.Globalization.NumberFormatInfo.InvariantInfo, x) Then
                If Not CheckTypeAndRange2(TB_Weight.Text, 0, 999) Then
                    MsgBox(MainForm.rm.GetString("MSG_Value_0To999"), MsgBoxStyle.OkOnly, MainForm.rm.GetString("FormTitle"))
                    Return False
                Else
                    Return True
                End If
            Else
                MsgBox(MainForm.rm.GetString("MSG_Numeric"), MsgBoxStyle.OkOnly, MainForm.rm.GetString("FormTitle"))
                Return False
            End If
        Else
            MsgBox(MainForm.rm.GetString("MSG_Numeric"), MsgBoxStyle.OkOnly, MainForm.rm.GetString("FormTitle"))
            Return False
        End If
    End Function

    ''' <summary>
    ''' Like Check_Height but without the invariant reparse. With glucose unit 1 the rounded text
    ''' must also pass IsWholeNumber, and both non-number and fraction errors show the MSG_Integer
    ''' text instead of MSG_Numeric.
    ''' </summary>
    Private Function Check_Glucose_Low() As Boolean
        TB_TargetL.Text = TB_TargetL.Text.Trim
        Dim MSG_ID As String = "MSG_Numeric"
        If My.Settings.SBGUnit = 1 Then
            MSG_ID = "MSG_Integer"
        End If
        If IsNumeric(TB_TargetL.Text) Then
            TB_TargetL.Text = Convert.ToString(Round4To5(Convert.ToSingle(TB_TargetL.Text)))
            If My.Settings.SBGUnit = 1 Then
                If Not IsWholeNumber(TB_TargetL.Text) Then
                    MsgBox(MainForm.rm.GetString(MSG_ID), MsgBoxStyle.OkOnly, MainForm.rm.GetString("FormTitle"))
                    Return False
                End If
            End If
            If Not CheckTypeAndRange2(TB_TargetL.Text, 0, 999) Then
                MsgBox(MainForm.rm.GetString("MSG_Value_0To999"), MsgBoxStyle.OkOnly, MainForm.rm.GetString("FormTitle"))
                Return False
            Else
                Return True
            End If
        Else
            MsgBox(MainForm.rm.GetString(MSG_ID), MsgBoxStyle.OkOnly, MainForm.rm.GetString("FormTitle"))
            Return False
        End If
    End Function

    ''' <summary>
    ''' Same rules as Check_Glucose_Low, applied to the upper glucose target.
    ''' </summary>
    Private Function Check_Glucose_High() As Boolean
        TB_TargetU.Text = TB_TargetU.Text.Trim
        Dim MSG_ID As String = "MSG_Numeric"
        If My.Settings.SBGUnit = 1 Then
            MSG_ID = "MSG_Integer"
        End If
        If IsNumeric(TB_TargetU.Text) Then
            TB_TargetU.Text = Convert.ToString(Round4To5(Convert.ToSingle(TB_TargetU.Text)))
            If My.Settings.SBGUnit = 1 Then
                If Not IsWholeNumber(TB_TargetU.Text) Then
                    MsgBox(MainForm.rm.GetString(MSG_ID), MsgBoxStyle.OkOnly, MainForm.rm.GetString("FormTitle"))
                    Return False
                End If
            End If
            If Not CheckTypeAndRange2(TB_TargetU.Text, 0, 999) Then
                MsgBox(MainForm.rm.GetString("MSG_Value_0To999"), MsgBoxStyle.OkOnly, MainForm.rm.GetString("FormTitle"))
                Return False
            Else
                Return True
            End If
        Else
            MsgBox(MainForm.rm.GetString(MSG_ID), MsgBoxStyle.OkOnly, MainForm.rm.GetString("FormTitle"))
            Return False
        End If
    End Function

    ''' <summary>
    ''' Same shape as the glucose checks, keyed on the blood pressure unit. Unit 1 requires whole
    ''' numbers, matching the Integer conversion used when loading that unit.
    ''' </summary>
    Private Function Check_SysBlood_Low() As Boolean
        TB_Sys_TragetL.Text = TB_Sys_TragetL.Text.Trim
        Dim MSG_ID As String = "MSG_Numeric"
        If My.Settings.SBPUnit = 1 Then
            MSG_ID = "MSG_Integer"
        End If
        If IsNumeric(TB_Sys_TragetL.Text) Then
            TB_Sys_TragetL.Text = Convert.ToString(Round4To5(Convert.ToSingle(TB_Sys_TragetL.Text)))
            If My.Settings.SBPUnit = 1 Then
                If Not IsWholeNumber(TB_Sys_TragetL.Text) Then
                    MsgBox(MainForm.rm.GetString(MSG_ID), MsgBoxStyle.OkOnly, MainForm.rm.GetString("FormTitle"))
                    Return False
                End If
            End If
            If Not CheckTypeAndRange2(TB_Sys_TragetL.Text, 0, 999) Then
                MsgBox(MainForm.rm.GetString("MSG_Value_0To999"), MsgBoxStyle.OkOnly, MainForm.rm.GetString("FormTitle"))
                Return False
            Else
                Return True
            End If
        Else
            MsgBox(MainForm.rm.GetString(MSG_ID), MsgBoxStyle.OkOnly, MainForm.rm.GetString("FormTitle"))
            Return False
        End If
    End Function

    ''' <summary>
    ''' Same rules as Check_SysBlood_Low, applied to the upper systolic target.
    ''' </summary>
    Private Function Check_SysBlood_High() As Boolean
        TB_Sys_TragetU.Text = TB_Sys_TragetU.Text.Trim
        Dim MSG_ID As String = "MSG_Numeric"
        If My.Settings.SBPUnit = 1 Then
            MSG_ID = "MSG_Integer"
        End If
        If IsNumeric(TB_Sys_TragetU.Text) Then
            TB_Sys_TragetU.Text = Convert.ToString(Round4To5(Convert.ToSingle(TB_Sys_TragetU.Text.Trim)))
            If My.Settings.SBPUnit = 1 Then
                If Not IsWholeNumber(TB_Sys_TragetU.Text) Then
                    MsgBox(MainForm.rm.GetString(MSG_ID), MsgBoxStyle.OkOnly, MainForm.rm.GetString("FormTitle"))
                    Return False
                End If
            End If
            If Not CheckTypeAndRange2(TB_Sys_TragetU.Text, 0, 999) Then
                MsgBox(MainForm.rm.GetString("MSG_Value_0To999"), MsgBoxStyle.OkOnly, MainForm.rm.GetString("FormTitle"))
                Return False
            Else
                Return True
            End If
        Else
            MsgBox(MainForm.rm.GetString(MSG_ID), MsgBoxStyle.OkOnly, MainForm.rm.GetString("FormTitle"))
            Return False
        End If
    End Function

    ''' <summary>
    ''' Same rules as Check_SysBlood_Low, applied to the lower diastolic target.
    ''' </summary>
    Private Function Check_DiaBlood_Low() As Boolean
        TB_Dia_TragetL.Text = TB_Dia_TragetL.Text.Trim
        Dim MSG_ID As String = "MSG_Numeric"
        If My.Settings.SBPUnit = 1 Then
            MSG_ID = "MSG_Integer"
        End If
        If IsNumeric(TB_Dia_TragetL.Text) Then
            TB_Dia_TragetL.Text = Convert.ToString(Round4To5(Convert.ToSingle(TB_Dia_TragetL.Text.Trim)))
            If My.Settings.SBPUnit = 1 Then
                If Not IsWholeNumber(TB_Dia_TragetL.Text) Then
                    MsgBox(MainForm.rm.GetString(MSG_ID), MsgBoxStyle.OkOnly, MainForm.rm.GetString("FormTitle"))
                    Return False
                End If
            End If
            If Not CheckTypeAndRange2(TB_Dia_TragetL.Text, 0, 999) Then
                MsgBox(MainForm.rm.GetString("MSG_Value_0To999"), MsgBoxStyle.OkOnly, MainForm.rm.GetString("FormTitle"))
                Return False
            Else
                Return True
            End If
        Else
            MsgBox(MainForm.rm.GetString(MSG_ID), MsgBoxStyle.OkOnly, MainForm.rm.GetString("FormTitle"))
            Return False
        End If
    End Function

    ''' <summary>
    ''' Same rules as Check_SysBlood_Low, applied to the upper diastolic target.
    ''' </summary>
    Private Function Check_DiaBlood_High() As Boolean
        TB_Dia_TragetU.Text = TB_Dia_TragetU.Text.Trim
        Dim MSG_ID As String = "MSG_Numeric"
        If My.Settings.SBPUnit = 1 Then
            MSG_ID = "MSG_Integer"
        End If
        If IsNumeric(TB_Dia_TragetU.Text) Then
            TB_Dia_TragetU.Text = Convert.ToString(Round4To5(Convert.ToSingle(TB_Dia_TragetU.Text)))
            If My.Settings.SBPUnit = 1 Then
                If Not IsWholeNumber(TB_Dia_TragetU.Text) Then
                    MsgBox(MainForm.rm.GetString(MSG_ID), MsgBoxStyle.OkOnly, MainForm.rm.GetString("FormTitle"))
                    Return False
                End If
            End If
            If Not CheckTypeAndRange2(TB_Dia_TragetU.Text, 0, 999) Then
                MsgBox(MainForm.rm.GetString("MSG_Value_0To999"), MsgBoxStyle.OkOnly, MainForm.rm.GetString("FormTitle"))
                Return False
            Else
                Return True
            End If
        Else
            MsgBox(MainForm.rm.GetString(MSG_ID), MsgBoxStyle.OkOnly, MainForm.rm.GetString("FormTitle"))
            Return False
        End If
    End Function

    ''' <summary>
    ''' Thermometer targets follow the Check_Height steps, with no whole-number rule in any unit.
    ''' </summary>
    Private Function Check_Thermo_Low() As Boolean
        TB_Thermo_TargetL.Text = TB_Thermo_TargetL.Text.Trim
        If IsNumeric(TB_Thermo_TargetL.Text) Then
            TB_Thermo_TargetL.Text = Convert.ToString(Round4To5(Convert.ToSingle(TB_Thermo_TargetL.Text)))
            Dim x As Double
            If Double.TryParse(TB_Thermo_TargetL.Text, NumberStyles.Any, System.Globalization.NumberFormatInfo.InvariantInfo, x) Then
                If Not CheckTypeAndRange2(TB_Thermo_TargetL.Text, 0, 999) Then
                    MsgBox(MainForm.rm.GetString("MSG_Value_0To999"), MsgBoxStyle.OkOnly, MainForm.rm.GetString("FormTitle"))
                    Return False
                Else
                    Return True
                End If
            Else
                MsgBox(MainForm.rm.GetString("MSG_Numeric"), MsgBoxStyle.OkOnly, MainForm.rm.GetString("FormTitle"))
                Return False
            End If
        Else
            MsgBox(MainForm.rm.GetString("MSG_Numeric"), MsgBoxStyle.OkOnly, MainForm.rm.GetString("FormTitle"))
            Return False
        End If
    End Function

    ''' <summary>
    ''' Same steps as Check_Thermo_Low for the upper thermometer target.
    ''' </summary>
    Private Function Check_Thermo_High() As Boolean
        TB_Thermo_TargetU.Text = TB_Thermo_TargetU.Text.Trim
        If IsNumeric(TB_Thermo_TargetU.Text) Then
            TB_Thermo_TargetU.Text = Convert.ToString(Round4To5(Convert.ToSingle(TB_Thermo_TargetU.Text)))
            Dim x As Double
            If Double.TryParse(TB_Thermo_TargetU.Text, NumberStyles.Any, System.Globalization.NumberFormatInfo.InvariantInfo, x) Then
                If Not CheckTypeAndRange2(TB_Thermo_TargetU.Text, 0, 999) Then
                    MsgBox(MainForm.rm.GetString("MSG_Value_0To999"), MsgBoxStyle.OkOnly, MainForm.rm.GetString("FormTitle"))
                    Return False
                Else
                    Return True
                End If
            Else
                MsgBox(MainForm.rm.GetString("MSG_Numeric"), MsgBoxStyle.OkOnly, MainForm.rm.GetString("FormTitle"))
                Return False
            End If
        Else
            MsgBox(MainForm.rm.GetString("MSG_Numeric"), MsgBoxStyle.OkOnly, MainForm.rm.GetString("FormTitle"))
            Return False
        End If
    End Function

    ''' <summary>
    ''' Validated runs after focus has already left, so this can only warn. PB_Save_Click checks the
    ''' empty-name rule again and blocks the save.
    ''' </summary>
    Private Sub TB_UserName_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles TB_UserName.Validated
        If TB_UserName.Text.Trim = "" Then
            MsgBox(MainForm.rm.GetString("Msg_NotEmpty"), MsgBoxStyle.OkOnly, MainForm.rm.GetString("FormTitle"))
        End If
    End Sub

    ''' <summary>
    ''' Swaps the defaults button's images through hover, press, release and leave, like the save
    ''' button's handlers.
    ''' </summary>
    Private Sub PB_Default_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles PB_Default.MouseEnter
        PB_Default.Image = My.Resources.Button_AddNew_Move
    End Sub

    Private Sub PB_Default_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PB_Default.MouseDown
        PB_Default.Image = My.Resources.Button_AddNew_Enter
    End Sub

    Private Sub PB_Default_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles PB_Default.MouseLeave
        PB_Default.Image = My.Resources.Button_AddNew
    End Sub

    Private Sub PB_Default_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PB_Default.MouseUp
        PB_Default.Image = My.Resources.Button_AddNew_Move
    End Sub

    ''' <summary>
    ''' Restores the add-mode slot defaults without saving anything. The middle values are time-only
    ''' strings, which Convert.ToDateTime places on the current day, while slot 1's start and slot
    ''' 8's end keep the fixed day. Comparisons between slots go through formatTime.
    ''' </summary>
    Private Sub PB_Default_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PB_Default.Click
        DTP_Time1_B.Value = Convert.ToDateTime("2006/10/20 00:00")
        DTP_Time1.Value = Convert.ToDateTime("06:00")
        DTP_Time2_B.Value = Convert.ToDateTime("06:01")
        DTP_Time2.Value = Convert.ToDateTime("08:00")
        DTP_Time3_B.Value = Convert.ToDateTime("08:01")
        DTP_Time3.Value = Convert.ToDateTime("10:00")
        DTP_Time4_B.Value = Convert.ToDateTime("10:01")
        DTP_Time4.Value = Convert.ToDateTime("12:00")
        DTP_Time5_B.Value = Convert.ToDateTime("12:01")
        DTP_Time5.Value = Convert.ToDateTime("14:00")
        DTP_Time6_B.Value = Convert.ToDateTime("14:01")
        DTP_Time6.Value = Convert.ToDateTime("18:00")
        DTP_Time7_B.Value = Convert.ToDateTime("18:01")
        DTP_Time7.Value = Convert.ToDateTime("20:00")
        DTP_Time8_B.Value = Convert.ToDateTime("20:01")
        DTP_Time8.Value = Convert.ToDateTime("2006/10/20 23:59")
    End Sub

End Class
