' A modal dialog that asks where to write an export file; the path defaults to ExportFile.csv in
' the startup folder. Clicking the path box opens a save dialog configured for csv or txt. Next
' closes the dialog with OK and leaves the chosen path in tb_Path, while Cancel clears the path
' first. The picture buttons swap images for hover and press states, and the constructor
' normalizes the saved language setting before setting the caption.
Imports Teldalor.PublicFunction

Public Class Export
    Dim Lang As String
    Sub New()
        ' 此設計工具需要此呼叫。
        InitializeComponent()

        ' 在 InitializeComponent() 呼叫之後加入任何初始設定。

        Lang = getGroupContext("en", "Language", My.Settings.SLang)
        ' Converting the resolved name back to its code and saving it means the setting always
        ' holds the code matching the language in use.
        My.Settings.SLang = getGroupCde("en", "Language", Lang)
        My.Settings.Save()

        Me.l_Path.Text = MainForm.rm.GetString("Export_FileName")

    End Sub

    Private Sub Export_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Call setToolTip()
        ' Load overwrites the path every time the form loads, so a path from an earlier showing is
        ' not kept.
        Me.tb_Path.Text = Application.StartupPath & "\ExportFile.csv"

    End Sub

    Private Sub setToolTip()

        Me.tt_Export.SetToolTip(Me.PB_Next, MainForm.rm.GetString("Button_OK"))
        Me.tt_Export.SetToolTip(Me.PB_Cancel, MainForm.rm.GetString("Button_Cancel")) '"取消"
    End Sub

    Private Sub PB_Cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PB_Cancel.Click
        ' The path is cleared so that a caller reading tb_Path after Cancel finds it empty.
        tb_Path.Text = String.Empty
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub

    Private Sub PB_Next_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PB_Next.MouseDown
        ' The pressed image shows while the button is held; MouseUp below restores the hover image
        ' because the pointer is still over the button.
        Me.PB_Next.Image = My.Resources.Button_Next_Enter_W
    End Sub

    Private Sub PB_Next_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles PB_Next.MouseEnter
        Me.PB_Next.Image = My.Resources.Button_Next_Move_W
    End Sub

    Private Sub PB_Next_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles PB_Next.MouseLeave
        Me.PB_Next.Image = My.Resources.Button_Next_W
    End Sub

    Private Sub PB_Next_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PB_Next.MouseUp
        Me.PB_Next.Image = My.Resources.Button_Next_Move_W
    End Sub

    Private Sub PB_Cancel_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PB_Cancel.MouseDown
        Me.PB_Cancel.Image = My.Resources.Button_Cancel_Enter_W
    End Sub

    Private Sub PB_Cancel_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles PB_Cancel.MouseEnter
        Me.PB_Cancel.Image = My.Resources.Button_Cancel_Move_W
    End Sub

    Private Sub PB_Cancel_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles PB_Cancel.MouseLeave
        Me.PB_Cancel.Image = My.Resources.Button_Cancel_W
    End Sub

    Private Sub PB_Cancel_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PB_Cancel.MouseUp
        Me.PB_Cancel.Image = My.Resources.Button_Cancel_Move_W
    End Sub

    Private Sub tb_Path_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tb_Path.Click
        Me.sfd_FileName.Filter = "text file (*.txt)|*.txt|csv file (*.csv)|*.csv"
        ' FilterIndex is 1-based, so 2 selects the csv filter.
        Me.sfd_FileName.FilterIndex = 2
        Me.sfd_FileName.InitialDirectory = Application.StartupPath
        Me.sfd_FileName.DefaultExt = "csv"
        ' With AddExtension on, a name typed without an extension gets the extension of the
        ' selected filter, or csv by default.
        Me.sfd_FileName.AddExtension = True
        Me.sfd_FileName.RestoreDirectory = True
        Me.sfd_FileName.FileName = "ExportFile"
        Me.sfd_FileName.SupportMultiDottedExtensions = False

        Dim result As DialogResult
        result = sfd_FileName.ShowDialog()
        ' Cancelling the save dialog keeps the previous path.
        If result = Windows.Forms.DialogResult.OK Then
            Me.tb_Path.Text = Me.sfd_FileName.FileName
        End If

    End Sub

    Private Sub PB_Next_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PB_Next.Click
        ' Setting DialogResult on a modal form closes it and returns OK to ShowDialog.
        Me.DialogResult = Windows.Forms.DialogResult.OK
    End Sub

End Class
