Imports System.Resources

''' <summary>
''' The main window. The login panel lists the users; once one is chosen, the menu of MenuItem
''' controls opens one panel at a time in the content area, each made for that user.
''' </summary>
Public Class MainForm

    ''' <summary>
    ''' Strings of the current language, one resource per language (Lang_en, Lang_zh-TW). It is
    ''' shared, so panels made before the window loads read English.
    ''' </summary>
    Public Shared rm As ResourceManager = New ResourceManager("Teldalor.Lang_en", GetType(MainForm).Assembly)
    Public P_Panel As FormPanel = FormPanel.Login
    Private MenuItems As New List(Of MenuItem)

    ''' <summary>
    ''' The members are the ones MenuItem passes to OpenPanel.
    ''' </summary>
    Public Enum FormPanel
        Login = 0
        DownLoadData = 1
        BGDataList = 2
        BGChartScatter = 3
        BGPrintReport = 4
        BPDataList = 5
        BPChartScatter = 6
        BPPrintReport = 7
        MeterSet = 8
        SoftwareSet = 9
        UserProfile = 10
        ThermoDataList = 11
        ThermoChartScatter = 12
        ThermoPrintReport = 13
    End Enum

    ''' <summary>
    ''' The window the application runs (My.Forms.MainForm), for callers outside this assembly.
    ''' </summary>
    Public Shared ReadOnly Property [Default]() As MainForm
        Get
            Return My.Forms.MainForm
        End Get
    End Property

    Public Sub New()
        InitializeComponent()
        For Each t As MenuItem.MenuItemType In [Enum].GetValues(GetType(MenuItem.MenuItemType))
            Dim item As New MenuItem
            item.MenuItem = t
            item.Size = New Size(150, 38)
            MenuItems.Add(item)
            P_Menu.Controls.Add(item)
        Next
    End Sub

    Private Sub MainForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        setLocalResource(getGroupContext("en", "Language", My.Settings.SLang))
        ' The first start has no user yet, so it opens the wizard before the user list.
        If New GetData().ifFirstLogin Then
            Dim NewUser As New AddNewUser(AddNewUser.FType.InitialApp)
            NewUser.ShowDialog()
        End If
        RefreshCombo()
        OpenPanel(P_Panel)
    End Sub

    ''' <summary>
    ''' Switches the strings to the language named by lang ("en", "zh-TW") and relabels the window.
    ''' </summary>
    Public Sub setLocalResource(ByVal lang As String)
        rm = New ResourceManager("Teldalor.Lang_" & lang, GetType(MainForm).Assembly)
        Me.Text = rm.GetString("ProducName")
        L_User.Text = rm.GetString("User")
        B_Login.Text = rm.GetString("Button_OK")
        B_AddNew.Text = rm.GetString("Button_AddNew")
        B_Delete.Text = rm.GetString("Button_Delete")
        B_About.Text = rm.GetString("Button_About")
        B_Logout.Text = rm.GetString("Button_Back")
        For Each item As MenuItem In MenuItems
            item.LabelStr = rm.GetString("Menu_" & item.MenuItem.ToString)
            item.ClearImage()
        Next
    End Sub

    ''' <summary>
    ''' Lists the users by name and selects the current one. New users are offered while
    ''' PublicFunction.canAddNew allows.
    ''' </summary>
    Public Sub RefreshCombo()
        Dim dt As DataTable = New GetData().getUserName()
        CB_User.DataSource = dt
        CB_User.DisplayMember = "UP_Name"
        CB_User.ValueMember = "UP_Name"
        If dt IsNot Nothing AndAlso dt.Select("UP_Name = '" & My.Settings.SUserName.Replace("'", "''") & "'").Length > 0 Then
            CB_User.SelectedValue = My.Settings.SUserName
        End If
        B_Login.Enabled = CB_User.Items.Count > 0
        B_Delete.Enabled = CB_User.Items.Count > 0
        B_AddNew.Enabled = canAddNew()
    End Sub

    ''' <summary>
    ''' Loads the current user's software settings (UserSystemSet) into My.Settings.
    ''' </summary>
    Public Sub setMySetting()
        Dim dt As DataTable = New GetData().getUserSystemSetTable(My.Settings.SUserID)
        If dt Is Nothing OrElse dt.Rows.Count = 0 Then Exit Sub
        My.Settings.SLang = Convert.ToInt32(dt.Rows(0).Item("US_Lang"))
        My.Settings.SBGUnit = Convert.ToInt32(dt.Rows(0).Item("US_BGUnit"))
        My.Settings.SBPUnit = Convert.ToInt32(dt.Rows(0).Item("US_BPUnit"))
        My.Settings.SThermoUnit = Convert.ToInt32(dt.Rows(0).Item("US_ThermoUnit"))
        My.Settings.SHeightUnit = Convert.ToInt32(dt.Rows(0).Item("US_HeightUnit"))
        My.Settings.SWeightUnit = Convert.ToInt32(dt.Rows(0).Item("US_WeightUnit"))
        My.Settings.SMeter = Convert.ToInt32(dt.Rows(0).Item("US_Meter"))
        My.Settings.SUserNo = Convert.ToInt32(dt.Rows(0).Item("US_UserNo"))
        My.Settings.SCom = Convert.ToInt32(dt.Rows(0).Item("US_COM"))
        My.Settings.Save()
    End Sub

    ''' <summary>
    ''' Shows the current user's name again, after the profile may have renamed it.
    ''' </summary>
    Public Sub RefreshUserName()
        Dim dt As DataTable = New GetData().getUserDataTable(My.Settings.SUserID)
        If dt IsNot Nothing AndAlso dt.Rows.Count > 0 Then
            My.Settings.SUserName = Convert.ToString(dt.Rows(0).Item("UP_Name"))
            My.Settings.Save()
        End If
        L_UserName.Text = My.Settings.SUserName
    End Sub

    ''' <summary>
    ''' Shows only the menu items of the meter types that getShowType names, one under another.
    ''' </summary>
    Public Sub AdjustObj()
        Dim ShowType As String = New GetData().getShowType()
        Dim top As Integer = 10
        For Each item As MenuItem In MenuItems
            Dim name As String = item.MenuItem.ToString
            item.Visible = Not ((ShowType = "BG" AndAlso name.StartsWith("BP")) OrElse _
                (ShowType = "BP" AndAlso name.StartsWith("BG")) OrElse _
                ((ShowType = "BG" OrElse ShowType = "BP" OrElse ShowType = "2in1") AndAlso name.StartsWith("Thermo")))
            If item.Visible Then
                item.Location = New Point(5, top)
                top += item.Height + 4
            End If
        Next
    End Sub

    ''' <summary>
    ''' Replaces the content area with the panel numbered p, made for the current user. Login
    ''' shows the user list instead of the menu.
    ''' </summary>
    Public Sub OpenPanel(ByVal p As FormPanel)
        P_Panel = p
        Dim uid As String = My.Settings.SUserID
        Dim panel As Control = Nothing
        Select Case p
            Case FormPanel.DownLoadData
                panel = New DownLoadData(uid)
            Case FormPanel.BGDataList
                panel = New BGDataList(uid)
            Case FormPanel.BGChartScatter
                panel = New BGChartScatter(uid)
            Case FormPanel.BGPrintReport
                panel = New BGPrintReport(uid)
            Case FormPanel.BPDataList
                panel = New BPDataList(uid)
            Case FormPanel.BPChartScatter
                panel = New BPChartScatter(uid)
            Case FormPanel.BPPrintReport
                panel = New BPPrintReport(uid)
            Case FormPanel.MeterSet
                panel = New MeterSet(uid)
            Case FormPanel.SoftwareSet
                panel = New SoftwareSet(uid, SoftwareSet.SoftwareSetType.Edit)
            Case FormPanel.UserProfile
                panel = New UserProfile(uid, UserProfile.UserProfileType.Edit)
            Case FormPanel.ThermoDataList
                panel = New ThermoDataList(uid)
            Case FormPanel.ThermoChartScatter
                panel = New ThermoChartScatter(uid)
            Case FormPanel.ThermoPrintReport
                panel = New ThermoPrintReport(uid)
        End Select
        For Each old As Control In P_Content.Controls.Cast(Of Control).ToList
            old.Dispose()
        Next
        P_Login.Visible = (p = FormPanel.Login)
        P_Header.Visible = Not P_Login.Visible
        P_Menu.Visible = Not P_Login.Visible
        P_Content.Visible = Not P_Login.Visible
        If panel IsNot Nothing Then P_Content.Controls.Add(panel)
    End Sub

    Private Sub B_Login_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles B_Login.Click
        My.Settings.SUserID = New GetData().getUserID(CB_User.Text)
        My.Settings.Save()
        setMySetting()
        setLocalResource(getGroupContext("en", "Language", My.Settings.SLang))
        RefreshUserName()
        OpenPanel(FormPanel.DownLoadData)
        ' Laid out once the menu shows; a hidden menu loses the item positions.
        AdjustObj()
    End Sub

    Private Sub B_Logout_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles B_Logout.Click
        RefreshCombo()
        OpenPanel(FormPanel.Login)
    End Sub

    Private Sub B_AddNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles B_AddNew.Click
        Dim NewUser As New AddNewUser(AddNewUser.FType.AddNew)
        NewUser.ShowDialog()
    End Sub

    Private Sub B_Delete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles B_Delete.Click
        Dim DelUser As New DeleteUser(My.Settings.SUserID)
        DelUser.ShowDialog()
    End Sub

    Private Sub B_About_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles B_About.Click
        ' Shown without a modal loop, which its close button (Hide) would not end under Mono; the
        ' same form is shown again next time.
        AboutBox1.Show()
    End Sub
End Class
