Imports Microsoft.VisualBasic
Imports System.Data.OleDb
Imports System.Windows.Forms
Public Class DeleteUser
    ''' <summary>
    ''' Result table shared by every query on this form. Each query clears it before filling it.
    ''' After PB_Delete_Click calls ShowUserID, it holds the remaining UserProfile rows that the
    ''' grid is bound to.
    ''' </summary>
    Dim DT As New DataTable
    Dim i As Integer
    Private myGetData As New GetData
    Private UserID As String
    Private connStr As String
    ''' <summary>
    ''' True only during the first ShowUserID call from the Load handler. This makes the check-box
    ''' column get inserted once and not again when the list is reloaded after a delete.
    ''' </summary>
    Private FirstTime As Boolean
    ''' <summary>
    ''' Maps each listed UP_UserID to whether its row is checked. PB_Delete_Click reads this
    ''' dictionary, not the grid, to decide which users to delete.
    ''' </summary>
    Private myCheck As Dictionary(Of String, Boolean)

    Public Sub New(ByVal uid As String)
        InitializeComponent()

        UserID = uid
        FirstTime = True
        myCheck = New Dictionary(Of String, Boolean)
        myCheck.Clear()
    End Sub



    Private Sub DeleteUser_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load


        Me.label1.Text = MainForm.rm.GetString("Delete_MSG")
        connStr = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=TeldalorData\Result.teldalor;Persist Security Info=True;Jet OLEDB:Database Password=YOUR_DB_PASSWORD"
        ' ShowUserID must run before FirstTime is cleared, because that flag is what makes it add
        ' the check-box column.
        ShowUserID()
        FirstTime = False
        setToolTip()

    End Sub

    ''' <summary>
    ''' Reloads users from the database and binds them to the grid. It keeps the check-box column at
    ''' index 0 as the only editable column and resets every listed user's entry in myCheck to
    ''' unchecked.
    ''' </summary>
    Private Sub ShowUserID()
        GetUserInfo()
        gvUserID.DataSource = DT
        gvUserID.AutoGenerateColumns = False

        Dim uid As String


        If FirstTime Then

            Dim newCol As New DataGridViewCheckBoxColumn
            newCol.HeaderText = MainForm.rm.GetString("Delete_Choice")
            newCol.Name = "Choose"
            newCol.MinimumWidth = 50
            newCol.AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
            newCol.CellTemplate = New DataGridViewCheckBoxCell
            newCol.FlatStyle = Windows.Forms.FlatStyle.Standard
            newCol.Frozen = True
            newCol.DividerWidth = 1

            gvUserID.Columns.Insert(0, newCol)
        End If

        ' UP_UserID stays in the grid, hidden, so each row can still be mapped back to its user
        ' ID.
        gvUserID.Columns.Item("UP_Name").Visible = True
        gvUserID.Columns.Item("UP_UserID").Visible = False
        gvUserID.Columns.Item("UP_Name").HeaderText = MainForm.rm.GetString("Delete_UserName")
        gvUserID.Columns.Item("UP_Name").Width = 100
        gvUserID.Columns.Item("Choose").Width = 50

        For Each col As DataGridViewColumn In gvUserID.Columns
            If col.Index <> 0 Then
                col.ReadOnly = True
            End If
        Next

        ' Each row is unchecked both in its cell and in myCheck. An existing key is overwritten
        ' rather than added because Add would throw on a duplicate user ID.
        For Each row As DataGridViewRow In gvUserID.Rows
            Try
                Dim chkCell As DataGridViewCheckBoxCell = row.Cells(0)
                uid = row.Cells("UP_UserID").Value.ToString
                If Not myCheck.ContainsKey(uid) Then
                    myCheck.Add(uid, False)
                Else
                    myCheck(uid) = False
                End If

                chkCell.Value = False
            Catch ex As Exception
                MessageBox.Show(ex.Message)
            End Try
        Next
        gvUserID.Invalidate()
    End Sub

    ''' <summary>
    ''' Counts UserProfile rows. Returns True only when the count is zero, and False when users
    ''' remain or the query fails, so a database error never leads to the new-user dialog.
    ''' </summary>
    Private Function IsNoUser() As Boolean
        Try
            Dim myConn As OleDbConnection = New OleDbConnection(connStr)
            Dim strSQL As String = "Select Count(*) as CountUser  From UserProfile "
            Dim myDa As OleDbDataAdapter = New OleDbDataAdapter(strSQL, myConn)

            DT.Clear()
            myDa.Fill(DT)
            myConn.Close()
            myConn.Dispose()

            If Convert.ToInt32(DT.Rows(0)("CountUser")) > 0 Then
                Return False
            End If
            Return True
        Catch ex As System.Exception
            MsgBox("Error Message:" + ex.Message, MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, MainForm.rm.GetString("FormTitle"))
            Return False
        End Try
    End Function

    Private Sub GetUserInfo()
        Try
            Dim myConn As OleDbConnection = New OleDbConnection(connStr)
            ' Ordered by UP_Name, so the first row after a delete is the alphabetically first
            ' remaining user, which PB_Delete_Click then selects.
            Dim strSQL As String = "select UP_UserID,UP_Name from UserProfile order by UP_Name"
            Dim myDa As OleDbDataAdapter = New OleDbDataAdapter(strSQL, myConn)
            DT.Clear()
            myDa.Fill(DT)
            myConn.Close()
            myConn.Dispose()

        Catch ex As System.Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Deletes one user's rows from UserSystemSet and MResult, then from UserProfile, each time
    ''' passing the ID as a positional parameter. Returns False after showing a message if any
    ''' statement throws, otherwise True.
    ''' </summary>
    Private Function DB_DeleteUser(ByVal UserID As String) As Boolean
        Try
            Dim myConn As OleDbConnection = New OleDbConnection(connStr)
            Dim strSQL As String
            Dim myDa As OleDbDataAdapter
            ' With an empty ID the two dependent-table deletes are skipped, but the UserProfile
            ' delete below still runs.
            If UserID <> "" Then

                strSQL = "Delete from UserSystemSet where US_UserID = ?"
                Dim myDa1 As OleDbDataAdapter = New OleDbDataAdapter(strSQL, myConn)
                myDa1.SelectCommand.Parameters.AddWithValue("@UserID", UserID)
                DT.Clear()
                ' Fill executes the DELETE held in the adapter's select command. DT is cleared
                ' first, as with every query on this form.
                myDa1.Fill(DT)

                strSQL = "Delete from MResult where MR_UserID = ?"
                Dim myDa2 As OleDbDataAdapter = New OleDbDataAdapter(strSQL, myConn)
                myDa2.SelectCommand.Parameters.AddWithValue("@UserID", UserID)
                DT.Clear()
                myDa2.Fill(DT)

            End If

            strSQL = "Delete from UserProfile where UP_UserID = ?"
            myDa = New OleDbDataAdapter(strSQL, myConn)
            myDa.SelectCommand.Parameters.AddWithValue("@UserID", UserID)
            DT.Clear()
            myDa.Fill(DT)

            myConn.Close()
            myConn.Dispose()
            Return True
        Catch ex As System.Exception
            MsgBox("Error Message:" + ex.Message, MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, MainForm.rm.GetString("FormTitle"))
            Return False
        End Try

    End Function

    Private Sub PB_Cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PB_Cancel.Click
        ' Refreshes the main form's user list before closing, since deletes made earlier in this
        ' dialog may have changed it.
        My.Forms.MainForm.RefreshCombo()
        Me.Close()

    End Sub

    Private Sub PB_Cancel_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PB_Cancel.MouseEnter
        PB_Cancel.Image = My.Resources.Button_Cancel_Move_W

    End Sub

    Private Sub PB_Cancel_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PB_Cancel.MouseDown
        PB_Cancel.Image = My.Resources.Button_Cancel_Enter_W

    End Sub

    Private Sub PB_Cancel_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PB_Cancel.MouseUp
        ' Goes back to the hover image because the pointer is still over the button when it is
        ' released; only MouseLeave restores the plain image.
        PB_Cancel.Image = My.Resources.Button_Cancel_Move_W

    End Sub

    Private Sub PB_Cancel_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PB_Cancel.MouseLeave
        PB_Cancel.Image = My.Resources.Button_Cancel_W

    End Sub

    ''' <summary>
    ''' Deletes every user whose myCheck entry is True, ignoring each DB_DeleteUser result, then
    ''' reloads the list. If users remain, the first by name becomes the saved current user (e.g.
    ''' with Amy and Bob left, Amy), and the main form reloads its settings and opens the login
    ''' panel.
    ''' </summary>
    Private Sub PB_Delete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PB_Delete.Click

        For Each item As KeyValuePair(Of String, Boolean) In myCheck
            If item.Value = True Then
                DB_DeleteUser(item.Key)
            End If
        Next
        ShowUserID()
        If DT.Rows.Count > 0 Then
            My.Settings.SUserID = Convert.ToString(DT.Rows(0)("UP_UserID"))
            My.Settings.SUserName = Convert.ToString(DT.Rows(0)("UP_Name"))
            My.Settings.Save()
            My.Forms.MainForm.setMySetting()
            My.Forms.MainForm.setLocalResource(PublicFunction.getGroupContext("en", "Language", My.Settings.SLang))
            My.Forms.MainForm.RefreshCombo()
            My.Forms.MainForm.P_Panel = MainForm.FormPanel.Login
            My.Forms.MainForm.OpenPanel(My.Forms.MainForm.P_Panel)
        Else
            ' With no users left, the initial-setup new-user dialog is shown modally, and this
            ' form closes only after that dialog returns. If the count query fails, IsNoUser
            ' returns False and this form stays open.
            If IsNoUser() Then
                Dim NewUser = New AddNewUser(AddNewUser.FType.InitialApp)
                NewUser.ShowDialog()
                Me.Close()
            End If
        End If


    End Sub

    Private Sub PB_Delete_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PB_Delete.MouseEnter
        PB_Delete.Image = My.Resources.Button_Del_Enter

    End Sub

    Private Sub PB_Delete_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PB_Delete.MouseDown
        PB_Delete.Image = My.Resources.Button_Del_Move

    End Sub

    Private Sub PB_Delete_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PB_Delete.MouseUp
        ' Pressing and releasing both show the same image, unlike the cancel button.
        PB_Delete.Image = My.Resources.Button_Del_Move

    End Sub

    Private Sub PB_Delete_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PB_Delete.MouseLeave
        PB_Delete.Image = My.Resources.Button_Del

    End Sub

    Private Sub setToolTip()
        TT_DeleteUser.SetToolTip(PB_Cancel, MainForm.rm.GetString("Button_Cancel"))
        TT_DeleteUser.SetToolTip(PB_Delete, MainForm.rm.GetString("Button_Delete"))

    End Sub

    Private Sub GB1_Enter(ByVal sender As Object, ByVal e As System.EventArgs)

    End Sub

    ''' <summary>
    ''' Acts only on clicks in the check-box column; the header row has index -1 and is excluded.
    ''' The new state is the inverse of the cell's EditedFormattedValue; it is written back to the
    ''' cell and mirrored into myCheck under the row's hidden UP_UserID.
    ''' </summary>
    Private Sub gvUserID_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles gvUserID.CellContentClick
        If e.ColumnIndex = 0 AndAlso e.RowIndex >= 0 Then
            gvUserID.CommitEdit(DataGridViewDataErrorContexts.Commit)
            Dim chkCell As DataGridViewCheckBoxCell = gvUserID.Rows(e.RowIndex).Cells(0)
            Dim bchk As Boolean = Not CBool(chkCell.EditedFormattedValue)
            gvUserID.Rows(e.RowIndex).Cells(0).Value = bchk
            Dim uid As String = gvUserID.Rows(e.RowIndex).Cells("UP_UserID").Value.ToString()
            gvUserID.Invalidate()
            If bchk = True Then
                ' Assigning through the indexer adds the key if the user is not yet in myCheck, so
                ' a missing ID does not throw here.
                myCheck(uid) = True
            Else
                myCheck(uid) = False
            End If

        End If

    End Sub

    Private Sub gvUserID_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles gvUserID.KeyDown


    End Sub

    ''' <summary>
    ''' Commits a check-box edit as soon as the cell becomes dirty, so the cell's value updates
    ''' without the user leaving the cell.
    ''' </summary>
    Private Sub gvUserID_CurrentCellDirtyStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles gvUserID.CurrentCellDirtyStateChanged
        If gvUserID.IsCurrentCellDirty Then
            gvUserID.CommitEdit(DataGridViewDataErrorContexts.Commit)
        End If
    End Sub


End Class
