Partial Class AboutBox1
    Inherits System.Windows.Forms.Form

    'Form 覆寫 Dispose 以清除元件清單。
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
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.label1 = New System.Windows.Forms.Label
        Me.label2 = New System.Windows.Forms.Label
        Me.label3 = New System.Windows.Forms.Label
        Me.AboutLink = New System.Windows.Forms.LinkLabel
        Me.PBHelp = New System.Windows.Forms.PictureBox
        Me.PBLiveUpdate = New System.Windows.Forms.PictureBox
        Me.PBConnectTest = New System.Windows.Forms.PictureBox
        Me.PBClose = New System.Windows.Forms.PictureBox
        Me.TT_AboutMe = New System.Windows.Forms.ToolTip(Me.components)
        Me.PB1 = New System.Windows.Forms.PictureBox
        Me.bgWork = New System.ComponentModel.BackgroundWorker
        Me.bgWork1 = New System.ComponentModel.BackgroundWorker
        CType(Me.PBHelp, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PBLiveUpdate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PBConnectTest, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PBClose, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PB1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'label1
        '
        Me.label1.AutoSize = True
        Me.label1.BackColor = System.Drawing.Color.Transparent
        Me.label1.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.label1.Location = New System.Drawing.Point(22, 142)
        Me.label1.Name = "label1"
        Me.label1.Size = New System.Drawing.Size(357, 17)
        Me.label1.TabIndex = 4
        Me.label1.Text = "BrireDex Diabetes Management System"
        '
        'label2
        '
        Me.label2.AutoSize = True
        Me.label2.BackColor = System.Drawing.Color.Transparent
        Me.label2.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.label2.Location = New System.Drawing.Point(22, 174)
        Me.label2.Name = "label2"
        Me.label2.Size = New System.Drawing.Size(93, 17)
        Me.label2.TabIndex = 5
        Me.label2.Text = "Version 3.0.0"
        '
        'label3
        '
        Me.label3.AutoSize = True
        Me.label3.BackColor = System.Drawing.Color.Transparent
        Me.label3.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.label3.Location = New System.Drawing.Point(22, 204)
        Me.label3.Name = "label3"
        Me.label3.Size = New System.Drawing.Size(375, 17)
        Me.label3.TabIndex = 6
        Me.label3.Text = "© 2006 All Copyright reserved by TeldaLor Tech. Co.,LTD."
        '
        'AboutLink
        '
        Me.AboutLink.AutoSize = True
        Me.AboutLink.BackColor = System.Drawing.Color.White
        Me.AboutLink.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.AboutLink.Location = New System.Drawing.Point(22, 239)
        Me.AboutLink.Name = "AboutLink"
        Me.AboutLink.Size = New System.Drawing.Size(117, 17)
        Me.AboutLink.TabIndex = 2
        Me.AboutLink.TabStop = True
        Me.AboutLink.Text = "www.teldalor.example"
        '
        'PBHelp
        '
        Me.PBHelp.BackColor = System.Drawing.Color.Transparent
        Me.PBHelp.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.PBHelp.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PBHelp.Image = Global.Teldalor.My.Resources.Resources.Button_Help
        Me.PBHelp.Location = New System.Drawing.Point(383, 293)
        Me.PBHelp.Name = "PBHelp"
        Me.PBHelp.Size = New System.Drawing.Size(71, 42)
        Me.PBHelp.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PBHelp.TabIndex = 10
        Me.PBHelp.TabStop = False
        '
        'PBLiveUpdate
        '
        Me.PBLiveUpdate.BackColor = System.Drawing.Color.Transparent
        Me.PBLiveUpdate.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.PBLiveUpdate.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PBLiveUpdate.Image = Global.Teldalor.My.Resources.Resources.Button_Update
        Me.PBLiveUpdate.Location = New System.Drawing.Point(306, 293)
        Me.PBLiveUpdate.Name = "PBLiveUpdate"
        Me.PBLiveUpdate.Size = New System.Drawing.Size(71, 42)
        Me.PBLiveUpdate.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PBLiveUpdate.TabIndex = 11
        Me.PBLiveUpdate.TabStop = False
        '
        'PBConnectTest
        '
        Me.PBConnectTest.BackColor = System.Drawing.Color.Transparent
        Me.PBConnectTest.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.PBConnectTest.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PBConnectTest.Image = Global.Teldalor.My.Resources.Resources.Button_Connect
        Me.PBConnectTest.Location = New System.Drawing.Point(461, 293)
        Me.PBConnectTest.Name = "PBConnectTest"
        Me.PBConnectTest.Size = New System.Drawing.Size(71, 42)
        Me.PBConnectTest.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PBConnectTest.TabIndex = 12
        Me.PBConnectTest.TabStop = False
        '
        'PBClose
        '
        Me.PBClose.BackColor = System.Drawing.Color.Transparent
        Me.PBClose.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.PBClose.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PBClose.Image = Global.Teldalor.My.Resources.Resources.Button_Close1
        Me.PBClose.Location = New System.Drawing.Point(493, 11)
        Me.PBClose.Name = "PBClose"
        Me.PBClose.Size = New System.Drawing.Size(39, 38)
        Me.PBClose.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PBClose.TabIndex = 13
        Me.PBClose.TabStop = False
        '
        'PB1
        '
        Me.PB1.BackColor = System.Drawing.Color.Transparent
        Me.PB1.Image = Global.Teldalor.My.Resources.Resources.Connecting
        Me.PB1.Location = New System.Drawing.Point(165, 239)
        Me.PB1.Name = "PB1"
        Me.PB1.Size = New System.Drawing.Size(89, 69)
        Me.PB1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PB1.TabIndex = 14
        Me.PB1.TabStop = False
        Me.PB1.Visible = False
        '
        'bgWork
        '
        AddHandler Me.bgWork.DoWork, AddressOf Me.bgWork_DoWork
        AddHandler Me.bgWork.RunWorkerCompleted, AddressOf Me.bgWork_RunWorkerCompleted
        '
        'bgWork1
        '
        AddHandler Me.bgWork1.DoWork, AddressOf Me.bgWork1_DoWork
        AddHandler Me.bgWork1.RunWorkerCompleted, AddressOf Me.bgWork1_RunWorkerCompleted
        '
        'AboutBox1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackgroundImage = Global.Teldalor.My.Resources.Resources.about
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ClientSize = New System.Drawing.Size(550, 380)
        Me.Controls.Add(Me.PB1)
        Me.Controls.Add(Me.PBClose)
        Me.Controls.Add(Me.PBConnectTest)
        Me.Controls.Add(Me.PBLiveUpdate)
        Me.Controls.Add(Me.PBHelp)
        Me.Controls.Add(Me.label3)
        Me.Controls.Add(Me.label2)
        Me.Controls.Add(Me.label1)
        Me.Controls.Add(Me.AboutLink)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "AboutBox1"
        Me.Padding = New System.Windows.Forms.Padding(9, 8, 9, 8)
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "AboutBox1"
        Me.TransparencyKey = System.Drawing.Color.FromArgb(CType(CType(146, Byte), Integer), CType(CType(146, Byte), Integer), CType(CType(0, Byte), Integer))
        CType(Me.PBHelp, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PBLiveUpdate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PBConnectTest, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PBClose, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PB1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Private label1 As System.Windows.Forms.Label
    Private label2 As System.Windows.Forms.Label
    Private label3 As System.Windows.Forms.Label
    Private WithEvents AboutLink As System.Windows.Forms.LinkLabel
    Friend WithEvents PBHelp As System.Windows.Forms.PictureBox
    Friend WithEvents PBLiveUpdate As System.Windows.Forms.PictureBox
    Friend WithEvents PBConnectTest As System.Windows.Forms.PictureBox
    Friend WithEvents PBClose As System.Windows.Forms.PictureBox
    Private TT_AboutMe As System.Windows.Forms.ToolTip
    Private PB1 As System.Windows.Forms.PictureBox
    Private bgWork As System.ComponentModel.BackgroundWorker
    Private bgWork1 As System.ComponentModel.BackgroundWorker
End Class
