<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MainForm
    Inherits System.Windows.Forms.Form

    'Form 覆寫 Dispose 以清除元件清單。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    '為 Windows Form 設計工具的必要項
    Private components As System.ComponentModel.IContainer

    '注意: 以下為 Windows Form 設計工具所需的程序
    '可以使用 Windows Form 設計工具進行修改。
    '請不要使用程式碼編輯器進行修改。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.P_Menu = New System.Windows.Forms.Panel
        Me.P_Header = New System.Windows.Forms.Panel
        Me.L_UserName = New System.Windows.Forms.Label
        Me.B_Logout = New System.Windows.Forms.Button
        Me.P_Content = New System.Windows.Forms.Panel
        Me.P_Login = New System.Windows.Forms.Panel
        Me.L_User = New System.Windows.Forms.Label
        Me.CB_User = New System.Windows.Forms.ComboBox
        Me.B_Login = New System.Windows.Forms.Button
        Me.B_AddNew = New System.Windows.Forms.Button
        Me.B_Delete = New System.Windows.Forms.Button
        Me.B_About = New System.Windows.Forms.Button
        Me.P_Header.SuspendLayout()
        Me.P_Login.SuspendLayout()
        Me.SuspendLayout()
        '
        'P_Menu
        '
        Me.P_Menu.BackColor = System.Drawing.Color.LightSteelBlue
        Me.P_Menu.Dock = System.Windows.Forms.DockStyle.Left
        Me.P_Menu.Location = New System.Drawing.Point(0, 40)
        Me.P_Menu.Name = "P_Menu"
        Me.P_Menu.Size = New System.Drawing.Size(160, 640)
        Me.P_Menu.TabIndex = 0
        '
        'P_Header
        '
        Me.P_Header.BackColor = System.Drawing.Color.SteelBlue
        Me.P_Header.Controls.Add(Me.L_UserName)
        Me.P_Header.Controls.Add(Me.B_Logout)
        Me.P_Header.Dock = System.Windows.Forms.DockStyle.Top
        Me.P_Header.Location = New System.Drawing.Point(0, 0)
        Me.P_Header.Name = "P_Header"
        Me.P_Header.Size = New System.Drawing.Size(1000, 40)
        Me.P_Header.TabIndex = 1
        '
        'L_UserName
        '
        Me.L_UserName.AutoSize = True
        Me.L_UserName.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold)
        Me.L_UserName.ForeColor = System.Drawing.Color.White
        Me.L_UserName.Location = New System.Drawing.Point(12, 10)
        Me.L_UserName.Name = "L_UserName"
        Me.L_UserName.Size = New System.Drawing.Size(0, 19)
        Me.L_UserName.TabIndex = 0
        '
        'B_Logout
        '
        Me.B_Logout.Location = New System.Drawing.Point(880, 8)
        Me.B_Logout.Name = "B_Logout"
        Me.B_Logout.Size = New System.Drawing.Size(100, 25)
        Me.B_Logout.TabIndex = 1
        Me.B_Logout.UseVisualStyleBackColor = True
        '
        'P_Content
        '
        Me.P_Content.AutoScroll = True
        Me.P_Content.Dock = System.Windows.Forms.DockStyle.Fill
        Me.P_Content.Location = New System.Drawing.Point(160, 40)
        Me.P_Content.Name = "P_Content"
        Me.P_Content.Size = New System.Drawing.Size(840, 640)
        Me.P_Content.TabIndex = 2
        '
        'P_Login
        '
        Me.P_Login.BackColor = System.Drawing.Color.LightSteelBlue
        Me.P_Login.Controls.Add(Me.L_User)
        Me.P_Login.Controls.Add(Me.CB_User)
        Me.P_Login.Controls.Add(Me.B_Login)
        Me.P_Login.Controls.Add(Me.B_AddNew)
        Me.P_Login.Controls.Add(Me.B_Delete)
        Me.P_Login.Controls.Add(Me.B_About)
        Me.P_Login.Dock = System.Windows.Forms.DockStyle.Fill
        Me.P_Login.Location = New System.Drawing.Point(0, 0)
        Me.P_Login.Name = "P_Login"
        Me.P_Login.Size = New System.Drawing.Size(1000, 680)
        Me.P_Login.TabIndex = 3
        '
        'L_User
        '
        Me.L_User.AutoSize = True
        Me.L_User.Font = New System.Drawing.Font("Arial", 12.0!)
        Me.L_User.Location = New System.Drawing.Point(360, 240)
        Me.L_User.Name = "L_User"
        Me.L_User.Size = New System.Drawing.Size(0, 18)
        Me.L_User.TabIndex = 0
        '
        'CB_User
        '
        Me.CB_User.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CB_User.Font = New System.Drawing.Font("Arial", 12.0!)
        Me.CB_User.Location = New System.Drawing.Point(360, 270)
        Me.CB_User.Name = "CB_User"
        Me.CB_User.Size = New System.Drawing.Size(280, 26)
        Me.CB_User.TabIndex = 1
        '
        'B_Login
        '
        Me.B_Login.Location = New System.Drawing.Point(360, 310)
        Me.B_Login.Name = "B_Login"
        Me.B_Login.Size = New System.Drawing.Size(130, 30)
        Me.B_Login.TabIndex = 2
        Me.B_Login.UseVisualStyleBackColor = True
        '
        'B_AddNew
        '
        Me.B_AddNew.Location = New System.Drawing.Point(510, 310)
        Me.B_AddNew.Name = "B_AddNew"
        Me.B_AddNew.Size = New System.Drawing.Size(130, 30)
        Me.B_AddNew.TabIndex = 3
        Me.B_AddNew.UseVisualStyleBackColor = True
        '
        'B_Delete
        '
        Me.B_Delete.Location = New System.Drawing.Point(360, 350)
        Me.B_Delete.Name = "B_Delete"
        Me.B_Delete.Size = New System.Drawing.Size(130, 30)
        Me.B_Delete.TabIndex = 4
        Me.B_Delete.UseVisualStyleBackColor = True
        '
        'B_About
        '
        Me.B_About.Location = New System.Drawing.Point(510, 350)
        Me.B_About.Name = "B_About"
        Me.B_About.Size = New System.Drawing.Size(130, 30)
        Me.B_About.TabIndex = 5
        Me.B_About.UseVisualStyleBackColor = True
        '
        'MainForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1000, 680)
        Me.Controls.Add(Me.P_Content)
        Me.Controls.Add(Me.P_Menu)
        Me.Controls.Add(Me.P_Header)
        Me.Controls.Add(Me.P_Login)
        Me.Icon = Global.Teldalor.My.Resources.Resources.Teldalor_Desktop_
        Me.Name = "MainForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.P_Header.ResumeLayout(False)
        Me.P_Header.PerformLayout()
        Me.P_Login.ResumeLayout(False)
        Me.P_Login.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents P_Menu As System.Windows.Forms.Panel
    Friend WithEvents P_Header As System.Windows.Forms.Panel
    Friend WithEvents L_UserName As System.Windows.Forms.Label
    Friend WithEvents B_Logout As System.Windows.Forms.Button
    Friend WithEvents P_Content As System.Windows.Forms.Panel
    Friend WithEvents P_Login As System.Windows.Forms.Panel
    Friend WithEvents L_User As System.Windows.Forms.Label
    Friend WithEvents CB_User As System.Windows.Forms.ComboBox
    Friend WithEvents B_Login As System.Windows.Forms.Button
    Friend WithEvents B_AddNew As System.Windows.Forms.Button
    Friend WithEvents B_Delete As System.Windows.Forms.Button
    Friend WithEvents B_About As System.Windows.Forms.Button
End Class
