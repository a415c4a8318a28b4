<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class BPResultEditForm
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(BPResultEditForm))
        Me.DTP_BPEditTime = New System.Windows.Forms.DateTimePicker()
        Me.DTP_BPEditDate = New System.Windows.Forms.DateTimePicker()
        Me.TB_Value1 = New System.Windows.Forms.TextBox()
        Me.TB_Value2 = New System.Windows.Forms.TextBox()
        Me.TB_Value3 = New System.Windows.Forms.TextBox()
        Me.TB_Note = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.PB_Cancel = New System.Windows.Forms.PictureBox()
        Me.TT_BPResultEditForm = New System.Windows.Forms.ToolTip(Me.components)
        Me.PB_Save = New System.Windows.Forms.PictureBox()
        CType(Me.PB_Cancel, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PB_Save, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'DTP_BPEditTime
        '
        Me.DTP_BPEditTime.CustomFormat = "tt hh:mm"
        Me.DTP_BPEditTime.Enabled = False
        Me.DTP_BPEditTime.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DTP_BPEditTime.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.DTP_BPEditTime.Location = New System.Drawing.Point(224, 172)
        Me.DTP_BPEditTime.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.DTP_BPEditTime.Name = "DTP_BPEditTime"
        Me.DTP_BPEditTime.ShowUpDown = True
        Me.DTP_BPEditTime.Size = New System.Drawing.Size(257, 21)
        Me.DTP_BPEditTime.TabIndex = 2
        '
        'DTP_BPEditDate
        '
        Me.DTP_BPEditDate.Enabled = False
        Me.DTP_BPEditDate.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DTP_BPEditDate.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.DTP_BPEditDate.Location = New System.Drawing.Point(224, 138)
        Me.DTP_BPEditDate.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.DTP_BPEditDate.Name = "DTP_BPEditDate"
        Me.DTP_BPEditDate.Size = New System.Drawing.Size(257, 21)
        Me.DTP_BPEditDate.TabIndex = 1
        '
        'TB_Value1
        '
        Me.TB_Value1.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TB_Value1.Location = New System.Drawing.Point(224, 206)
        Me.TB_Value1.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TB_Value1.Name = "TB_Value1"
        Me.TB_Value1.ReadOnly = True
        Me.TB_Value1.Size = New System.Drawing.Size(115, 21)
        Me.TB_Value1.TabIndex = 3
        '
        'TB_Value2
        '
        Me.TB_Value2.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TB_Value2.Location = New System.Drawing.Point(224, 240)
        Me.TB_Value2.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TB_Value2.Name = "TB_Value2"
        Me.TB_Value2.ReadOnly = True
        Me.TB_Value2.Size = New System.Drawing.Size(115, 21)
        Me.TB_Value2.TabIndex = 4
        '
        'TB_Value3
        '
        Me.TB_Value3.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TB_Value3.Location = New System.Drawing.Point(224, 274)
        Me.TB_Value3.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TB_Value3.Name = "TB_Value3"
        Me.TB_Value3.ReadOnly = True
        Me.TB_Value3.Size = New System.Drawing.Size(115, 21)
        Me.TB_Value3.TabIndex = 5
        '
        'TB_Note
        '
        Me.TB_Note.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TB_Note.Location = New System.Drawing.Point(50, 303)
        Me.TB_Note.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TB_Note.Multiline = True
        Me.TB_Note.Name = "TB_Note"
        Me.TB_Note.Size = New System.Drawing.Size(493, 52)
        Me.TB_Note.TabIndex = 0
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(53, 277)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(45, 15)
        Me.Label5.TabIndex = 24
        Me.Label5.Text = "Label5"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(53, 209)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(45, 15)
        Me.Label3.TabIndex = 23
        Me.Label3.Text = "Label3"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(53, 175)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(45, 15)
        Me.Label2.TabIndex = 22
        Me.Label2.Text = "Label2"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(53, 141)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(45, 15)
        Me.Label1.TabIndex = 21
        Me.Label1.Text = "Label1"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(53, 243)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(45, 15)
        Me.Label4.TabIndex = 25
        Me.Label4.Text = "Label4"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(348, 209)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(45, 15)
        Me.Label6.TabIndex = 26
        Me.Label6.Text = "Label6"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.BackColor = System.Drawing.Color.Transparent
        Me.Label7.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(348, 243)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(45, 15)
        Me.Label7.TabIndex = 27
        Me.Label7.Text = "Label7"
        '
        'PB_Cancel
        '
        Me.PB_Cancel.BackColor = System.Drawing.Color.Transparent
        Me.PB_Cancel.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PB_Cancel.Image = Global.Teldalor.My.Resources.Resources.Button_Cancel_W
        Me.PB_Cancel.Location = New System.Drawing.Point(458, 361)
        Me.PB_Cancel.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.PB_Cancel.Name = "PB_Cancel"
        Me.PB_Cancel.Size = New System.Drawing.Size(85, 44)
        Me.PB_Cancel.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PB_Cancel.TabIndex = 28
        Me.PB_Cancel.TabStop = False
        '
        'PB_Save
        '
        Me.PB_Save.BackColor = System.Drawing.Color.Transparent
        Me.PB_Save.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PB_Save.Image = Global.Teldalor.My.Resources.Resources.Button_Save_W
        Me.PB_Save.Location = New System.Drawing.Point(367, 361)
        Me.PB_Save.Name = "PB_Save"
        Me.PB_Save.Size = New System.Drawing.Size(85, 44)
        Me.PB_Save.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PB_Save.TabIndex = 29
        Me.PB_Save.TabStop = False
        '
        'BPResultEditForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackgroundImage = Global.Teldalor.My.Resources.Resources.pop_window
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ClientSize = New System.Drawing.Size(586, 440)
        Me.Controls.Add(Me.PB_Save)
        Me.Controls.Add(Me.PB_Cancel)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.TB_Note)
        Me.Controls.Add(Me.TB_Value3)
        Me.Controls.Add(Me.TB_Value2)
        Me.Controls.Add(Me.DTP_BPEditTime)
        Me.Controls.Add(Me.DTP_BPEditDate)
        Me.Controls.Add(Me.TB_Value1)
        Me.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Name = "BPResultEditForm"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Northbrook Diabetes Management System"
        Me.TransparencyKey = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer), CType(CType(0, Byte), Integer))
        CType(Me.PB_Cancel, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PB_Save, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents DTP_BPEditTime As System.Windows.Forms.DateTimePicker
    Friend WithEvents DTP_BPEditDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents TB_Value1 As System.Windows.Forms.TextBox
    Friend WithEvents TB_Value2 As System.Windows.Forms.TextBox
    Friend WithEvents TB_Value3 As System.Windows.Forms.TextBox
    Friend WithEvents TB_Note As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents PB_Cancel As System.Windows.Forms.PictureBox
    Friend WithEvents TT_BPResultEditForm As System.Windows.Forms.ToolTip
    Friend WithEvents PB_Save As System.Windows.Forms.PictureBox
End Class
