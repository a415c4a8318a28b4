''' <summary>
''' Wizard that adds a user: first the profile (UserProfile AddNew, saved by its own button), then
''' the software settings (SoftwareSet AddNew, whose values this form saves). The new user becomes
''' the current one.
''' </summary>
Public Class AddNewUser
    Private WType As FType
    Private Profile As UserProfile
    Private SystemSet As SoftwareSet
    Private UserID As String

    ''' <summary>
    ''' InitialApp is the first start, or the last user deleted: there is no user to go back to, so
    ''' no cancel is offered.
    ''' </summary>
    Public Enum FType
        InitialApp
        AddNew
    End Enum

    Public Sub New(ByVal WT As FType)
        InitializeComponent()
        WType = WT
    End Sub

    Private Sub AddNewUser_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Text = MainForm.rm.GetString("FormTitle")
        B_Next.Text = MainForm.rm.GetString("Button_Next")
        B_Cancel.Text = MainForm.rm.GetString("Button_Cancel")
        B_Cancel.Visible = (WType = FType.AddNew)
        ' The profile's ID box is hidden, so the new user's ID is made here.
        UserID = Guid.NewGuid().ToString("N")
        Profile = New UserProfile(UserID, UserProfile.UserProfileType.AddNew)
        Profile.TB_UserID.Text = UserID
        P_Step.Controls.Add(Profile)
    End Sub

    Private Sub B_Next_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles B_Next.Click
        Dim G As New GetData
        If SystemSet Is Nothing Then
            If Not G.ifUserIDExist(UserID) Then
                MsgBox(MainForm.rm.GetString("AddNewUser_SaveFirst"), MsgBoxStyle.OkOnly, MainForm.rm.GetString("FormTitle"))
                Exit Sub
            End If
            SystemSet = New SoftwareSet(UserID, SoftwareSet.SoftwareSetType.AddNew)
            P_Step.Controls.Clear()
            P_Step.Controls.Add(SystemSet)
            B_Next.Text = MainForm.rm.GetString("Button_OK")
        ElseIf G.AddUserSystemSet(SystemSet.getParameters()) > 0 Then
            My.Settings.SUserID = UserID
            My.Settings.SUserName = Profile.TB_UserName.Text.Trim
            My.Settings.Save()
            MainForm.setMySetting()
            MainForm.setLocalResource(getGroupContext("en", "Language", My.Settings.SLang))
            MainForm.RefreshCombo()
            MainForm.OpenPanel(MainForm.FormPanel.Login)
            Me.DialogResult = DialogResult.OK
            Me.Close()
        Else
            MsgBox(MainForm.rm.GetString("SoftwareSet_SaveFail"), MsgBoxStyle.OkOnly, MainForm.rm.GetString("FormTitle"))
        End If
    End Sub

    ''' <summary>
    ''' A wizard left before its OK (Cancel, or the window closed) removes the profile it saved, so
    ''' no user is left without software settings.
    ''' </summary>
    Private Sub AddNewUser_FormClosed(ByVal sender As Object, ByVal e As FormClosedEventArgs) Handles Me.FormClosed
        If Me.DialogResult <> DialogResult.OK Then
            Dim OdC As New OleDb.OleDbCommand()
            OdC.Parameters.AddWithValue("UP_UserID", UserID)
            Call New DBAccess_OleDB("TeldalorData\Result.teldalor").ExecuteCmd("Delete from UserProfile where UP_UserID = ?", OdC.Parameters)
        End If
    End Sub
End Class
