<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DownLoadData
    Inherits System.Windows.Forms.UserControl

    'UserControl 覆寫 Dispose 以清除元件清單。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.PB_Next = New System.Windows.Forms.PictureBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.CheckBox1 = New System.Windows.Forms.CheckBox()
        Me.Lab_Meter = New System.Windows.Forms.Label()
        Me.TB_Com = New System.Windows.Forms.TextBox()
        Me.Lab_Comport = New System.Windows.Forms.Label()
        Me.CB_Meter = New System.Windows.Forms.ComboBox()
        Me.Lab_Step2 = New System.Windows.Forms.Label()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.Lab_Step1 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.PB_Back2 = New System.Windows.Forms.PictureBox()
        Me.PB_Next2 = New System.Windows.Forms.PictureBox()
        Me.Lab_Step3 = New System.Windows.Forms.Label()
        Me.Lab_Step3Title = New System.Windows.Forms.Label()
        Me.TT_DownLoad = New System.Windows.Forms.ToolTip(Me.components)
        Me.Panel1.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.Transparent
        Me.Panel1.Controls.Add(Me.PB_Next)
        Me.Panel1.Controls.Add(Me.GroupBox1)
        Me.Panel1.Controls.Add(Me.Lab_Step2)
        Me.Panel1.Controls.Add(Me.PictureBox1)
        Me.Panel1.Controls.Add(Me.Lab_Step1)
        Me.Panel1.Controls.Add(Me.Label12)
        Me.Panel1.Controls.Add(Me.Label13)
        Me.Panel1.Location = New System.Drawing.Point(14, 12)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(688, 520)
        Me.Panel1.TabIndex = 0
        '
        'PB_Next
        '
        Me.PB_Next.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PB_Next.Image = Global.Teldalor.My.Resources.Resources.Button_Next_Gif2
        Me.PB_Next.Location = New System.Drawing.Point(580, 456)
        Me.PB_Next.Name = "PB_Next"
        Me.PB_Next.Size = New System.Drawing.Size(102, 56)
        Me.PB_Next.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PB_Next.TabIndex = 9
        Me.PB_Next.TabStop = False
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.CheckBox1)
        Me.GroupBox1.Controls.Add(Me.Lab_Meter)
        Me.GroupBox1.Controls.Add(Me.TB_Com)
        Me.GroupBox1.Controls.Add(Me.Lab_Comport)
        Me.GroupBox1.Controls.Add(Me.CB_Meter)
        Me.GroupBox1.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.GroupBox1.Location = New System.Drawing.Point(335, 160)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(352, 119)
        Me.GroupBox1.TabIndex = 8
        Me.GroupBox1.TabStop = False
        '
        'CheckBox1
        '
        Me.CheckBox1.AutoSize = True
        Me.CheckBox1.ForeColor = System.Drawing.Color.Navy
        Me.CheckBox1.Location = New System.Drawing.Point(127, 82)
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.TabIndex = 4
        Me.CheckBox1.UseVisualStyleBackColor = True
        '
        'Lab_Meter
        '
        Me.Lab_Meter.ForeColor = System.Drawing.Color.Navy
        Me.Lab_Meter.Location = New System.Drawing.Point(4, 14)
        Me.Lab_Meter.Name = "Lab_Meter"
        Me.Lab_Meter.Size = New System.Drawing.Size(115, 34)
        Me.Lab_Meter.TabIndex = 0
        Me.Lab_Meter.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TB_Com
        '
        Me.TB_Com.Location = New System.Drawing.Point(127, 52)
        Me.TB_Com.MaxLength = 2
        Me.TB_Com.Name = "TB_Com"
        Me.TB_Com.Size = New System.Drawing.Size(54, 22)
        Me.TB_Com.TabIndex = 3
        '
        'Lab_Comport
        '
        Me.Lab_Comport.ForeColor = System.Drawing.Color.Navy
        Me.Lab_Comport.Location = New System.Drawing.Point(4, 48)
        Me.Lab_Comport.Name = "Lab_Comport"
        Me.Lab_Comport.Size = New System.Drawing.Size(120, 35)
        Me.Lab_Comport.TabIndex = 2
        Me.Lab_Comport.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'CB_Meter
        '
        Me.CB_Meter.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CB_Meter.FormattingEnabled = True
        Me.CB_Meter.Location = New System.Drawing.Point(127, 20)
        Me.CB_Meter.Name = "CB_Meter"
        Me.CB_Meter.Size = New System.Drawing.Size(220, 24)
        Me.CB_Meter.TabIndex = 1
        '
        'Lab_Step2
        '
        Me.Lab_Step2.ForeColor = System.Drawing.Color.Navy
        Me.Lab_Step2.Location = New System.Drawing.Point(349, 88)
        Me.Lab_Step2.Name = "Lab_Step2"
        Me.Lab_Step2.Size = New System.Drawing.Size(316, 68)
        Me.Lab_Step2.TabIndex = 6
        '
        'PictureBox1
        '
        Me.PictureBox1.BackColor = System.Drawing.Color.White
        Me.PictureBox1.Location = New System.Drawing.Point(325, 16)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(5, 490)
        Me.PictureBox1.TabIndex = 5
        Me.PictureBox1.TabStop = False
        '
        'Lab_Step1
        '
        Me.Lab_Step1.ForeColor = System.Drawing.Color.Navy
        Me.Lab_Step1.Location = New System.Drawing.Point(21, 88)
        Me.Lab_Step1.Name = "Lab_Step1"
        Me.Lab_Step1.Size = New System.Drawing.Size(292, 262)
        Me.Lab_Step1.TabIndex = 4
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Font = New System.Drawing.Font("Arial", 24.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.ForeColor = System.Drawing.Color.FromArgb(128, 128, 255)
        Me.Label12.Location = New System.Drawing.Point(351, 30)
        Me.Label12.Name = "Label12"
        Me.Label12.Text = "Step 2"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("Arial", 24.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.ForeColor = System.Drawing.Color.FromArgb(128, 128, 255)
        Me.Label13.Location = New System.Drawing.Point(17, 30)
        Me.Label13.Name = "Label13"
        Me.Label13.Text = "Step 1"
        '
        'Panel3
        '
        Me.Panel3.BackColor = System.Drawing.Color.Transparent
        Me.Panel3.Controls.Add(Me.PB_Back2)
        Me.Panel3.Controls.Add(Me.PB_Next2)
        Me.Panel3.Controls.Add(Me.Lab_Step3)
        Me.Panel3.Controls.Add(Me.Lab_Step3Title)
        Me.Panel3.Location = New System.Drawing.Point(14, 12)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(688, 516)
        Me.Panel3.TabIndex = 1
        Me.Panel3.Visible = False
        '
        'PB_Back2
        '
        Me.PB_Back2.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PB_Back2.Image = Global.Teldalor.My.Resources.Resources.Button_Back_Gif2
        Me.PB_Back2.Location = New System.Drawing.Point(484, 456)
        Me.PB_Back2.Name = "PB_Back2"
        Me.PB_Back2.Size = New System.Drawing.Size(102, 56)
        Me.PB_Back2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PB_Back2.TabIndex = 11
        Me.PB_Back2.TabStop = False
        '
        'PB_Next2
        '
        Me.PB_Next2.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PB_Next2.Image = Global.Teldalor.My.Resources.Resources.Button_Next_Gif2
        Me.PB_Next2.Location = New System.Drawing.Point(580, 456)
        Me.PB_Next2.Name = "PB_Next2"
        Me.PB_Next2.Size = New System.Drawing.Size(102, 56)
        Me.PB_Next2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PB_Next2.TabIndex = 10
        Me.PB_Next2.TabStop = False
        '
        'Lab_Step3
        '
        Me.Lab_Step3.ForeColor = System.Drawing.Color.Navy
        Me.Lab_Step3.Location = New System.Drawing.Point(21, 88)
        Me.Lab_Step3.Name = "Lab_Step3"
        Me.Lab_Step3.Size = New System.Drawing.Size(638, 111)
        Me.Lab_Step3.TabIndex = 6
        '
        'Lab_Step3Title
        '
        Me.Lab_Step3Title.AutoSize = True
        Me.Lab_Step3Title.Font = New System.Drawing.Font("Arial", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lab_Step3Title.ForeColor = System.Drawing.Color.FromArgb(128, 128, 255)
        Me.Lab_Step3Title.Location = New System.Drawing.Point(17, 30)
        Me.Lab_Step3Title.Name = "Lab_Step3Title"
        Me.Lab_Step3Title.Text = "Step 3"
        '
        'DownLoadData
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.Panel3)
        Me.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "DownLoadData"
        Me.Size = New System.Drawing.Size(718, 555)
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents PB_Next As System.Windows.Forms.PictureBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents CheckBox1 As System.Windows.Forms.CheckBox
    Friend WithEvents Lab_Meter As System.Windows.Forms.Label
    Friend WithEvents TB_Com As System.Windows.Forms.TextBox
    Friend WithEvents Lab_Comport As System.Windows.Forms.Label
    Friend WithEvents CB_Meter As System.Windows.Forms.ComboBox
    Friend WithEvents Lab_Step2 As System.Windows.Forms.Label
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents Lab_Step1 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents PB_Back2 As System.Windows.Forms.PictureBox
    Friend WithEvents PB_Next2 As System.Windows.Forms.PictureBox
    Friend WithEvents Lab_Step3 As System.Windows.Forms.Label
    Friend WithEvents Lab_Step3Title As System.Windows.Forms.Label
    Friend WithEvents TT_DownLoad As System.Windows.Forms.ToolTip
End Class
