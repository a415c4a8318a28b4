' Shows and saves one user's software preferences: language, measurement units, meter model, meter
' user slot and serial port. The constructor fixes the work mode. On Load, AdjustObj hides
' controls for the current show type and getComboData binds every combo to lookup tables; in Edit
' mode the stored row is then copied into the controls. On save, getParameters turns the controls
' back into an ordered OleDb parameter set for GetData's add or edit call, and after a successful
' save the choices are also written to My.Settings and the labels are reloaded in the new
' language.
Imports System.Data.OleDb
Public Class SoftwareSet
    Private UserID As String
    ''' <summary>
    ''' Language name looked up from the stored numeric language code; it picks which localized
    ''' lookup rows fill the combos, and it is refreshed after a save that changes the language.
    ''' </summary>
    Private Lang As String = PublicFunction.getGroupContext("en", "Language", My.Settings.SLang)
    ''' <summary>
    ''' Decides which Load branch runs, whether the save picture-button shows, and the order of the
    ''' saved parameters.
    ''' </summary>
    Private WType As SoftwareSetType
    ''' <summary>
    ''' Key of the stored settings row, read only in Edit mode and sent last with the edit
    ''' parameters.
    ''' </summary>
    Private AutoID As Integer
    Private ShowType As String
    ''' <summary>
    ''' True only when the selected meter has more than one user slot; getParameters uses it to
    ''' choose between the chosen slot and 0.
    ''' </summary>
    Private bMultiUser As Boolean

    Public Enum SoftwareSetType
        Edit
        AddNew
    End Enum

    Public Sub New(ByVal Uid As String, ByVal WorkType As SoftwareSetType)
        MyBase.New()
        InitializeComponent()
        UserID = Uid
        WType = WorkType
    End Sub
    ''' <summary>
    ''' Leaves UserID unset; only the Edit branch of Load reads a stored row by it.
    ''' </summary>
    Public Sub New(ByVal WorkType As SoftwareSetType)
        MyBase.New()
        InitializeComponent()
        WType = WorkType
    End Sub

    Private Sub SoftwareSet_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Label1.Text = MainForm.rm.GetString("SoftwareSet_Lang")
        Label2.Text = MainForm.rm.GetString("BGUnit")
        Label7.Text = MainForm.rm.GetString("BPUnit")
        Label5.Text = MainForm.rm.GetString("HeightUnit")
        Label6.Text = MainForm.rm.GetString("WeightUnit")
        label8.Text = MainForm.rm.GetString("ThermoUnit")
        Label3.Text = MainForm.rm.GetString("DownLoad_Step2_Meter")
        Label4.Text = MainForm.rm.GetString("DownLoad_Step2_Comport")
        l_UserNo.Text = MainForm.rm.GetString("UserNo")

        CB_Auto.Text = MainForm.rm.GetString("DownLoad_Step2_AutoLink")

        ' These two must run before the mode branch, because that branch sets SelectedValue on
        ' combos that need their data source bound first.
        AdjustObj()
        getComboData()
        Dim getData As New GetData
        Dim dt As DataTable
        Select Case WType
            Case SoftwareSetType.AddNew '新增
                PB_Save.Visible = False
                ' Maps the language name back to its code so the combo shows the current language.
                CB_Language.SelectedValue = PublicFunction.getGroupCde("en", "Language", Lang)
                Try
                    ' The picture path is the image folder plus the meter name plus ".jpg",
                    ' relative to the working directory; a missing file or failed lookup lands in
                    ' Catch and leaves a plain coloured box.
                    PB_MeterPicture.Image = Image.FromFile("image\" & getData.getMeterName(Convert.ToInt32(CB_Meter.SelectedValue)) & ".jpg")
                Catch
                    PB_MeterPicture.Image = Nothing
                    PB_MeterPicture.BackColor = Color.LightSteelBlue
                End Try
            Case SoftwareSetType.Edit
                dt = getData.getUserSystemSetTable(UserID)
                ' Assumes the table holds at least one row; row 0 supplies every field.
                AutoID = Convert.ToInt32(dt.Rows(0).Item("US_AutoID"))
                CB_Language.SelectedValue = dt.Rows(0).Item("US_Lang")
                CB_BGUnit.SelectedValue = dt.Rows(0).Item("US_BGUnit")
                CB_EARUnit.SelectedValue = dt.Rows(0).Item("US_ThermoUnit")
                ' Changing the selected meter can raise SelectedIndexChanged, which rebuilds the
                ' user list with slot 1 chosen; the list is rebuilt again below so the stored slot
                ' wins.
                CB_Meter.SelectedValue = dt.Rows(0).Item("US_Meter")
                Dim meterusrno As Integer
                ' The meter is looked up here by its OrderNo value, while the SelectedIndexChanged
                ' handler uses list position + 1; both point to the same meter only while OrderNo
                ' equals position + 1.
                meterusrno = getData.getMeterUserNo(Convert.ToInt32(CB_Meter.SelectedValue))
                cb_UserNo.Items.Clear()
                If meterusrno > 1 Then
                    cb_UserNo.Enabled = True
                    Dim i As Integer
                    For i = 1 To meterusrno
                        cb_UserNo.Items.Add(MainForm.rm.GetString("User") & " " & Convert.ToString(i))
                    Next
                    ' US_UserNo is 1-based: a stored 2 selects index 1, shown as "User 2".
                    cb_UserNo.SelectedIndex = Convert.ToInt32(dt.Rows(0).Item("US_UserNo")) - 1
                    bMultiUser = True
                Else
                    cb_UserNo.Enabled = False
                    bMultiUser = False
                End If
                CB_BPUnit.SelectedValue = dt.Rows(0).Item("US_BPUnit")
                CB_HeightUnit.SelectedValue = dt.Rows(0).Item("US_HeightUnit")
                CB_WeightUnit.SelectedValue = dt.Rows(0).Item("US_WeightUnit")
                ' Height and weight units cannot be changed once a row exists.
                CB_HeightUnit.Enabled = False
                CB_WeightUnit.Enabled = False
                Try
                    PB_MeterPicture.Image = Image.FromFile("image\" & getData.getMeterName(Convert.ToInt32(CB_Meter.SelectedValue)) & ".jpg")
                Catch
                    PB_MeterPicture.Image = Nothing
                    PB_MeterPicture.BackColor = Color.LightSteelBlue
                End Try

                PB_MeterPicture.BackgroundImageLayout = ImageLayout.Stretch

                ' A stored port of 0 means auto-link. Changing CB_Auto fires CheckedChanged, which
                ' writes "0" or "1" into TB_COM, so the stored value is written back after it.
                If Convert.ToInt32(dt.Rows(0).Item("US_COM")) = 0 Then
                    CB_Auto.Checked = True
                    TB_COM.Enabled = False
                    TB_COM.Text = dt.Rows(0).Item("US_COM").ToString
                Else
                    CB_Auto.Checked = False
                    TB_COM.Enabled = True
                    TB_COM.Text = dt.Rows(0).Item("US_COM").ToString
                End If
        End Select

        setToolTip()
    End Sub

    Private Sub AdjustObj()
        Dim getData As New GetData
        ' Only "BG", "BP" and "2in1" change the layout; any other value leaves every control
        ' visible. The thermometer unit is hidden in all three.
        ShowType = getData.getShowType
        Select Case ShowType
            Case "BG"
                Label7.Visible = False
                CB_BPUnit.Visible = False
                label8.Visible = False
                Me.CB_EARUnit.Visible = False
            Case "BP"
                Label2.Visible = False
                Me.CB_BGUnit.Visible = False
                ' With the glucose controls hidden, the blood pressure label and combo are moved
                ' to fixed coordinates.
                Label7.Location = New Point(361, 18)
                CB_BPUnit.Location = New Point(508, 16)
                label8.Visible = False
                Me.CB_EARUnit.Visible = False
            Case "2in1"
                label8.Visible = False
                Me.CB_EARUnit.Visible = False
        End Select
    End Sub
#Region "設定hint 顯示文字  combo 選項來至資料庫"
    Private Sub setToolTip()
        TT_SoftwareSet.SetToolTip(PB_Save, MainForm.rm.GetString("Button_Save"))
    End Sub

    Private Sub getComboData()
        Dim getData As New GetData
        ' LI_Cde is the numeric code that matches US_Lang and My.Settings.SLang.
        CB_Language.DataSource = getData.getLanguageInfo("LanguageName", Lang)
        CB_Language.DisplayMember = "LanguageName"
        CB_Language.ValueMember = "LI_Cde"
        CB_BGUnit.DataSource = getData.getLanguageItem("BGUnit", Lang)
        CB_BGUnit.DisplayMember = "LI_Context"
        CB_BGUnit.ValueMember = "LI_Cde"
        CB_Meter.DataSource = getData.getMeterInfo
        CB_Meter.DisplayMember = "MeterName"
        CB_Meter.ValueMember = "OrderNo"
        ' Preselects the meter from settings; Edit mode overrides it with the stored meter.
        CB_Meter.SelectedValue = My.Settings.SMeter
        CB_BPUnit.DataSource = getData.getLanguageItem("BPUnit", Lang)
        CB_BPUnit.DisplayMember = "LI_Context"
        CB_BPUnit.ValueMember = "LI_Cde"
        ' Thermometer units are always fetched in English, whatever Lang is.
        CB_EARUnit.DataSource = getData.getLanguageItem("ThermoUnit", "en")
        CB_EARUnit.DisplayMember = "LI_Context"
        CB_EARUnit.ValueMember = "LI_Cde"
        CB_HeightUnit.DataSource = getData.getLanguageItem("HeightUnit", Lang)
        CB_HeightUnit.DisplayMember = "LI_Context"
        CB_HeightUnit.ValueMember = "LI_Cde"
        CB_WeightUnit.DataSource = getData.getLanguageItem("WeightUnit", Lang)
        CB_WeightUnit.DisplayMember = "LI_Context"
        CB_WeightUnit.ValueMember = "LI_Cde"
    End Sub


#End Region

    Private Sub CB_Meter_DropDownClosed(ByVal sender As Object, ByVal e As System.EventArgs) Handles CB_Meter.DropDownClosed

    End Sub

    ''' <summary>
    ''' Checking auto puts the auto-link marker 0 in the port box; unchecking offers port 1 as a
    ''' starting value.
    ''' </summary>
    Private Sub CB_Auto_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CB_Auto.CheckedChanged
        If CB_Auto.Checked = True Then
            TB_COM.Enabled = False
            TB_COM.Text = "0"
        Else
            TB_COM.Enabled = True
            TB_COM.Text = "1"
        End If
    End Sub

#Region "若為新增 則傳起始頁 其他則傳編輯頁所需資料"

    ''' <summary>
    ''' A throwaway OleDbCommand only supplies a collection. OleDb binds parameters by position, not
    ''' by name, so the add order is what counts: US_EARUnit sits in a different place for each
    ''' mode, and US_AutoID comes last in Edit.
    ''' </summary>
    Public Function getParameters() As OleDbParameterCollection
        Dim oleDbcomm As New OleDbCommand
        oleDbcomm.Parameters.AddWithValue("US_UserID", UserID)

        oleDbcomm.Parameters.AddWithValue("US_Lang", CB_Language.SelectedValue)
        oleDbcomm.Parameters.AddWithValue("US_BGUnit", CB_BGUnit.SelectedValue)
        oleDbcomm.Parameters.AddWithValue("US_Meter", CB_Meter.SelectedValue)
        If bMultiUser = True Then
            ' Sends the 1-based slot, or 0 for a single-user meter.
            oleDbcomm.Parameters.AddWithValue("US_UserNo", cb_UserNo.SelectedIndex + 1)
        Else
            oleDbcomm.Parameters.AddWithValue("US_UserNo", 0)
        End If
        If CB_Auto.Checked = True Then
            oleDbcomm.Parameters.AddWithValue("US_COM", 0)
        Else
            ' Only parses; the save click has already checked that the text is an integer from 1
            ' to 99.
            oleDbcomm.Parameters.AddWithValue("US_COM", Convert.ToInt32(TB_COM.Text))
        End If

        oleDbcomm.Parameters.AddWithValue("US_BPUnit", CB_BPUnit.SelectedValue)
        If WType = SoftwareSetType.Edit Then oleDbcomm.Parameters.AddWithValue("US_EARUnit", CB_EARUnit.SelectedValue)
        oleDbcomm.Parameters.AddWithValue("US_HeightUnit", CB_HeightUnit.SelectedValue)
        oleDbcomm.Parameters.AddWithValue("US_WeightUnit", CB_WeightUnit.SelectedValue)
        If WType = SoftwareSetType.AddNew Then oleDbcomm.Parameters.AddWithValue("US_EARUnit", CB_EARUnit.SelectedValue)
        If WType = SoftwareSetType.Edit Then
            oleDbcomm.Parameters.AddWithValue("US_AutoID", AutoID)
        End If
        Return oleDbcomm.Parameters
    End Function
#End Region
#Region "VB無法設定圖片於動態效果 所以自行實作滑鼠動作   放開左鍵 進入 離開 顯示三種不同的按鈕"
    ''' <summary>
    ''' Hover, pressed and normal images swap on enter, down, up and leave, so the picture box acts
    ''' like a button.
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

#End Region

    ''' <summary>
    ''' An empty port box is always rejected. A manual port must parse and lie in 1..99: "0" or
    ''' "120" is refused, "3" is accepted. Auto mode skips the range check because the box holds
    ''' "0".
    ''' </summary>
    Private Sub PB_Save_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PB_Save.Click
        Dim iCom As Integer
        If TB_COM.Text.Trim = "" Then
            MsgBox(MainForm.rm.GetString("Msg_NotEmpty"), MsgBoxStyle.OkOnly, MainForm.rm.GetString("FormTitle"))
        ElseIf CB_Auto.Checked = False AndAlso (Not Integer.TryParse(TB_COM.Text, iCom) OrElse (iCom <= 0) OrElse (iCom > 99)) Then
            MsgBox(MainForm.rm.GetString("Msg_ComportNum"), MsgBoxStyle.OkOnly, MainForm.rm.GetString("FormTitle"))
        Else
            Dim getData As New GetData
            ' Only a positive row count from GetData counts as success; anything else shows the
            ' failure message.
            Dim rowsAffected As Int16 = 0
            If WType = SoftwareSetType.AddNew Then
                rowsAffected = Convert.ToInt16(getData.AddUserSystemSet(getParameters))
            ElseIf WType = SoftwareSetType.Edit Then
                rowsAffected = Convert.ToInt16(getData.EditUserSystemSet(getParameters))
            End If
            If rowsAffected > 0 Then
                MsgBox(MainForm.rm.GetString("SoftwareSet_SaveOK"), MsgBoxStyle.OkOnly, MainForm.rm.GetString("FormTitle"))
                My.Settings.SLang = Convert.ToInt32(CB_Language.SelectedValue)
                My.Settings.SBGUnit = Convert.ToInt32(CB_BGUnit.SelectedValue)
                My.Settings.SBPUnit = Convert.ToInt32(CB_BPUnit.SelectedValue)
                My.Settings.SThermoUnit = Convert.ToInt32(CB_EARUnit.SelectedValue)
                My.Settings.SHeightUnit = Convert.ToInt32(CB_HeightUnit.SelectedValue)
                My.Settings.SWeightUnit = Convert.ToInt32(CB_WeightUnit.SelectedValue)
                My.Settings.SMeter = Convert.ToInt32(CB_Meter.SelectedValue)
                ' With a single-user meter the list is empty, so SelectedIndex is -1 and 0 is
                ' saved, matching the US_UserNo of 0 sent to the database.
                My.Settings.SUserNo = cb_UserNo.SelectedIndex + 1
                My.Settings.SCom = Convert.ToInt32(TB_COM.Text)
                My.Settings.Save()

                Dim getdata2 As New GetData
                ' Lang is refreshed from the new code and the language combo is rebound so its
                ' names show in the new language. MainForm then switches its resources before the
                ' labels are read again.
                Lang = PublicFunction.getGroupContext("en", "Language", My.Settings.SLang)
                CB_Language.DataSource = getdata2.getLanguageInfo("LanguageName", Lang)
                CB_Language.DisplayMember = "LanguageName"
                CB_Language.ValueMember = "LI_Cde"
                CB_Language.SelectedValue = My.Settings.SLang
                PublicFunction.getGroupContext("en", "Language", My.Settings.SLang)
                MainForm.setLocalResource(PublicFunction.getGroupContext("en", "Language", My.Settings.SLang))


                Label1.Text = MainForm.rm.GetString("SoftwareSet_Lang")
                Label2.Text = MainForm.rm.GetString("BGUnit")
                Label7.Text = MainForm.rm.GetString("BPUnit")
                Label5.Text = MainForm.rm.GetString("HeightUnit")
                Label6.Text = MainForm.rm.GetString("WeightUnit")
                label8.Text = MainForm.rm.GetString("ThermoUnit")
                Label3.Text = MainForm.rm.GetString("DownLoad_Step2_Meter")
                l_UserNo.Text = MainForm.rm.GetString("UserNo")
                Label4.Text = MainForm.rm.GetString("DownLoad_Step2_Comport")
                CB_Auto.Text = MainForm.rm.GetString("DownLoad_Step2_AutoLink")
            Else
                MsgBox(MainForm.rm.GetString("SoftwareSet_SaveFail"), MsgBoxStyle.OkOnly, MainForm.rm.GetString("FormTitle"))
            End If
        End If
        ' Runs after every click, including ones that fail validation.
        MainForm.AdjustObj()
    End Sub
#Region "port number必須0~9  退格可以成功  其他字元都直接過濾 忽略"

    Private Sub TB_COM_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TB_COM.KeyPress
        ' Lets only digits and backspace through. Pasted text skips KeyPress, which is why the
        ' save click also parses the text.
        If e.KeyChar < "0"c OrElse "9"c < e.KeyChar Then
            If e.KeyChar <> ControlChars.Back Then
                e.Handled = True
            End If
        End If
    End Sub

#Region "選擇儀器後 取得總人數 並設定預設選項為顯示user設定"

    Private Sub CB_Meter_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles CB_Meter.SelectionChangeCommitted
    End Sub

    ''' <summary>
    ''' The meter is identified by list position + 1 for its type, user count and picture. A true
    ''' type hides the port controls, and each new meter resets the user list to slot 1.
    ''' </summary>
    Private Sub CB_Meter_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CB_Meter.SelectedIndexChanged
        Dim getData As New GetData
        Dim meterType As Boolean = False
        meterType = getData.getMeterType(CB_Meter.SelectedIndex + 1)
        TB_COM.Visible = Not meterType
        CB_Auto.Visible = Not meterType
        Label4.Visible = Not meterType
        Try
            cb_UserNo.Items.Clear()
            Dim meterusrno As Integer
            meterusrno = getData.getMeterUserNo(CB_Meter.SelectedIndex + 1)
            If meterusrno > 1 Then
                cb_UserNo.Enabled = True
                Dim i As Integer
                For i = 1 To meterusrno
                    cb_UserNo.Items.Add(MainForm.rm.GetString("User") & " " & Convert.ToString(i))
                Next
                cb_UserNo.SelectedIndex = 0
                bMultiUser = True
            Else
                cb_UserNo.Enabled = False
                bMultiUser = False
            End If
            ' The picture is loaded last, so a missing file leaves the user list set up. The
            ' previous picture is let go, which unlocks its file.
            If PB_MeterPicture.Image IsNot Nothing Then PB_MeterPicture.Image.Dispose()
            ' The meter name becomes the picture file name, as in Load; any failure above falls to
            ' the same plain-box fallback.
            PB_MeterPicture.Image = Image.FromFile("image\" & getData.getMeterName(CB_Meter.SelectedIndex + 1) & ".jpg")
        Catch
            PB_MeterPicture.Image = Nothing
            PB_MeterPicture.BackColor = Color.LightSteelBlue
        End Try

    End Sub

#End Region

#End Region

End Class
