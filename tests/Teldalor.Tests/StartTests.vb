''' <summary>
''' The start, users and settings through MainForm, the wizard and the panels it opens.
''' </summary>
Public Class StartTests
    Implements IDisposable

    ''' <summary>
    ''' xUnit builds a new instance of this class for each test, so every test starts from its own
    ''' copy of the shipped database, default settings and the English resources, and users added in
    ''' one test are never seen by another.
    ''' </summary>
    Public Sub New()
        FreshDatabase()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' The forms are disposed inside CloseDialogs, so a modal window that opens while they go
        ' away is closed instead of blocking teardown.
        CloseDialogs(Sub()
                         ' ToList copies the open forms first, because disposing a form takes it
                         ' out of Application.OpenForms, which would otherwise change under the
                         ' loop.
                         For Each f As Form In Application.OpenForms.Cast(Of Form).ToList
                             f.Dispose()
                         Next
                     End Sub)
    End Sub

    ''' <summary>
    ''' Fills a profile's fields and saves it with its own button.
    ''' </summary>
    Private Shared Sub SaveProfile(ByVal up As UserProfile, ByVal name As String)
        ' Each lower target sits below its upper one (70/180, 90/140, 60/90, 36/37.5); the wizard
        ' test reads 37.5, 36 and 60 back from their columns.
        up.TB_UserName.Text = name
        up.TB_Height.Text = "170"
        up.TB_Weight.Text = "60"
        up.TB_TargetL.Text = "70"
        up.TB_TargetU.Text = "180"
        up.TB_Sys_TragetL.Text = "90"
        up.TB_Sys_TragetU.Text = "140"
        up.TB_Dia_TragetL.Text = "60"
        up.TB_Dia_TragetU.Text = "90"
        up.TB_Thermo_TargetL.Text = "36"
        up.TB_Thermo_TargetU.Text = "37.5"
        ' The private save handler is invoked directly, so a message box it shows must be answered
        ' by an enclosing CloseDialogs.
        Raise(up, "PB_Save_Click")
    End Sub

    ''' <summary>
    ''' Adds a user through the wizard that the login panel's Add New opens: Next before the
    ''' profile is saved, the profile, then software settings with the given height unit and OK;
    ''' or Cancel once the profile is saved. Returns what the program said.
    ''' </summary>
    Private Shared Function AddThroughWizard(ByVal name As String, ByVal heightUnit As Integer, Optional ByVal cancel As Boolean = False) As List(Of String)
        ' Add New opens the wizard modally, so this call blocks until the wizard closes; the
        ' callback drives it from the message loop while CloseDialogs records every window's text
        ' in order.
        Return CloseDialogs(Sub() Raise(MainForm.Default, "B_AddNew_Click"),
                            Sub(f)
                                ' The callback runs for every modal window, message boxes
                                ' included; any window that is not the wizard is simply left for
                                ' CloseDialogs to close.
                                Dim wizard As AddNewUser = TryCast(f, AddNewUser)
                                If wizard Is Nothing Then Return
                                ' Next before the profile is saved is refused, which gives the
                                ' second expected text, "Please save the user profile first."; the
                                ' step stays on the profile page.
                                wizard.B_Next.PerformClick()
                                ' The current step page is always the first child of P_Step, here
                                ' the profile.
                                SaveProfile(CType(wizard.P_Step.Controls(0), UserProfile), name)
                                If cancel Then
                                    ' Cancelling after the profile is saved must still leave no
                                    ' user, as TheWizardLeftBeforeOkLeavesNoUser checks.
                                    wizard.B_Cancel.PerformClick()
                                    Return
                                End If
                                wizard.B_Next.PerformClick()
                                ' Only the height unit is chosen; the weight and temperature lists
                                ' keep their first items, stored as 2.
                                CType(wizard.P_Step.Controls(0), SoftwareSet).CB_HeightUnit.SelectedValue = heightUnit
                                ' This last Next is the OK that finishes the wizard, after which
                                ' the new user is in settings and in the login list.
                                wizard.B_Next.PerformClick()
                            End Sub)
    End Function

    ''' <summary>
    ''' Tests compare this ID with Settings.SUserID, so names must be unique within a test.
    ''' </summary>
    Private Shared Function IdOf(ByVal name As String) As String
        Return New GetData().getUserID(name)
    End Function

    <Fact>
    Public Sub FirstStartOpensTheWizardAndTheLoginListsTheUsers()
        ' With no user in the database, showing MainForm opens the wizard; closing it unanswered
        ' leaves the login panel showing and empty, and the wizard's title is the first text
        ' recorded.
        Dim said As List(Of String) = CloseDialogs(Sub() MainForm.Default.Show())
        Assert.Equal("Teldalor", said(0))
        Assert.True(MainForm.Default.P_Login.Visible)
        Assert.Equal(0, MainForm.Default.CB_User.Items.Count)

        AddThroughWizard("Ann", 1)
        AddThroughWizard("Bob", 1)
        Assert.Equal({"Ann", "Bob"}, MainForm.Default.CB_User.Items.Cast(Of DataRowView).Select(Function(r) CStr(r("UP_Name"))).ToArray())

        ' Index 1 is Bob; logging in stores his ID, hides the login panel and shows his name.
        MainForm.Default.CB_User.SelectedIndex = 1
        MainForm.Default.B_Login.PerformClick()
        Assert.Equal(IdOf("Bob"), Settings.SUserID)
        Assert.False(MainForm.Default.P_Login.Visible)
        Assert.Equal("Bob", MainForm.Default.L_UserName.Text)
    End Sub

    <Fact>
    Public Sub TheWizardStoresTheProfileAndTheSettingsInTheirColumns()
        ' The texts are the wizard's title, the refusal of the early Next, and Saved from the
        ' profile page.
        Dim said As List(Of String) = AddThroughWizard("Ann", 1)
        Assert.Equal({"Teldalor", "Teldalor: Please save the user profile first.", "Teldalor: Saved."}, said)
        Dim up As DataRow = New GetData().getUserDataTable(IdOf("Ann")).Rows(0)
        Assert.Equal({37.5, 36.0, 60.0}, {CDbl(up("UP_ThermoTargetU")), CDbl(up("UP_ThermoTargetL")), CDbl(up("UP_Dia_TargetL"))})
        Dim us As DataRow = New GetData().getUserSystemSetTable(IdOf("Ann")).Rows(0)
        ' Height is chosen; weight and temperature keep their first items (lb, Fahrenheit).
        Assert.Equal({1, 2, 2}, {CInt(us("US_HeightUnit")), CInt(us("US_WeightUnit")), CInt(us("US_ThermoUnit"))})
        Assert.Equal(IdOf("Ann"), Settings.SUserID)
        Assert.Equal(2, Settings.SThermoUnit)
        ' The limit: no more users are offered once MaxUsers exist.
        For i As Integer = 2 To PublicFunction.MaxUsers
            AddThroughWizard("User" & i, 1)
        Next
        Assert.False(MainForm.Default.B_AddNew.Enabled)
    End Sub

    <Fact>
    Public Sub TheWizardLeftBeforeOkLeavesNoUser()
        AddThroughWizard("Ann", 1)
        AddThroughWizard("Bob", 1, cancel:=True)
        Assert.Equal({"Ann"}, New GetData().getUserName().Rows.Cast(Of DataRow).Select(Function(r) CStr(r("UP_Name"))).ToArray())
    End Sub

    <Fact>
    Public Sub ProfileEditRefusesAnEmptyNameAndRenamesTheUser()
        AddThroughWizard("Ann", 1)
        Dim id As String = IdOf("Ann")
        ' UserProfile is a control, so it is hosted in a plain form and shown; Edit mode fills its
        ' fields from the stored profile.
        Dim host As New Form
        Dim up As New UserProfile(id, UserProfile.UserProfileType.Edit)
        host.Controls.Add(up)
        host.Show()
        Assert.Equal("Ann", up.TB_UserName.Text)
        ' A name of one space counts as empty, and the stored name stays Ann.
        up.TB_UserName.Text = " "
        Assert.Equal({"Teldalor: This field cannot be empty."}, CloseDialogs(Sub() Raise(up, "PB_Save_Click")))
        Assert.Equal("Ann", New GetData().getUserDataTable(id).Rows(0)("UP_Name"))
        up.TB_UserName.Text = "Anna"
        ' 1000 is one past the accepted 0 to 999; the name and weight are only seen stored once 61
        ' passes.
        up.TB_Weight.Text = "1000"
        Assert.Equal({"Teldalor: Please enter a value from 0 to 999."}, CloseDialogs(Sub() Raise(up, "PB_Save_Click")))
        up.TB_Weight.Text = "61"
        Assert.Equal({"Teldalor: Saved."}, CloseDialogs(Sub() Raise(up, "PB_Save_Click")))
        Assert.Equal("Anna", New GetData().getUserDataTable(id).Rows(0)("UP_Name"))
        Assert.Equal("Anna", Settings.SUserName)
    End Sub

    <Fact>
    Public Sub DeletingUsersAndTheLastOneOpensTheWizard()
        AddThroughWizard("Ann", 1)
        AddThroughWizard("Bob", 1)
        ' Row 0 of the grid is selected by the cell click before each delete;
        ' DataGridViewCellEventArgs(0, 0) is column 0, row 0.
        Dim del As New DeleteUser(IdOf("Ann"))
        del.Show()
        Raise(del, "gvUserID_CellContentClick", New DataGridViewCellEventArgs(0, 0))
        Raise(del, "PB_Delete_Click")
        Assert.Equal({"Bob"}, MainForm.Default.CB_User.Items.Cast(Of DataRowView).Select(Function(r) CStr(r("UP_Name"))).ToArray())
        ' With Ann gone, settings move to Bob, the only user left.
        Assert.Equal(IdOf("Bob"), Settings.SUserID)
        Raise(del, "gvUserID_CellContentClick", New DataGridViewCellEventArgs(0, 0))
        ' Deleting the last user opens the wizard again, whose title is the first text, and the
        ' database is back to first login.
        Assert.Equal("Teldalor", CloseDialogs(Sub() Raise(del, "PB_Delete_Click"))(0))
        Assert.True(New GetData().ifFirstLogin)
    End Sub

    <Fact>
    Public Sub SoftwareSettingsChangeUnitsAndLanguage()
        AddThroughWizard("Ann", 1)
        Dim host As New Form
        Dim ss As New SoftwareSet(IdOf("Ann"), SoftwareSet.SoftwareSetType.Edit)
        host.Controls.Add(ss)
        host.Show()
        ' A meter with two users (TD-3261) offers both, with its picture or without; the one chosen
        ' is saved.
        Dim picture As String = Path.Combine(Application.StartupPath, "image", "TD-3261.jpg")
        ' The picture is moved away while the meter is chosen and put back in Finally, even if the
        ' choice throws, since other tests open it.
        File.Move(picture, picture & ".away")
        Try
            ' Choosing meter 12 fills cb_UserNo with one entry per user of that meter.
            ss.CB_Meter.SelectedValue = 12
        Finally
            File.Move(picture & ".away", picture)
        End Try
        Assert.Equal({"User 1", "User 2"}, ss.cb_UserNo.Items.Cast(Of String).ToArray())
        ss.cb_UserNo.SelectedIndex = 1
        ss.CB_BGUnit.SelectedValue = 2
        ss.CB_Language.SelectedValue = 2
        ss.CB_Auto.Checked = False
        ' "100" is above 99 and "3x" is not a number; both give the same refusal.
        For Each port As String In {"100", "3x"}
            ss.TB_COM.Text = port
            Assert.Equal({"Teldalor: The port must be from 1 to 99."}, CloseDialogs(Sub() Raise(ss, "PB_Save_Click")))
        Next
        ss.TB_COM.Text = "3"
        CloseDialogs(Sub() Raise(ss, "PB_Save_Click"))
        Assert.Equal(2, Settings.SBGUnit)
        Assert.Equal(3, Settings.SCom)
        ' The label text comes from language 2 straight after the save.
        Assert.Equal("語言", ss.Label1.Text)
        Dim us As DataRow = New GetData().getUserSystemSetTable(IdOf("Ann")).Rows(0)
        ' Index 1 of cb_UserNo is stored as user number 2, beside BG unit 2, language 2, port 3
        ' and meter 12.
        Assert.Equal({2, 2, 3, 12, 2}, {CInt(us("US_BGUnit")), CInt(us("US_Lang")), CInt(us("US_COM")), CInt(us("US_Meter")), CInt(us("US_UserNo"))})
        Assert.Equal(2, Settings.SUserNo)
        ' Logging in again reads the stored settings back.
        ResetSettings()
        Settings.SUserID = IdOf("Ann")
        MainForm.Default.setMySetting()
        Assert.Equal(2, Settings.SBGUnit)
    End Sub
End Class
