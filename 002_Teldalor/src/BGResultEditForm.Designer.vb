<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class BGResultEditForm
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents TB_BGEditValue As System.Windows.Forms.TextBox
    Friend WithEvents DTP_BGEditDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents DTP_BGEditTime As System.Windows.Forms.DateTimePicker
    Friend WithEvents TB_Note As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents SlotComboBox1 As Teldalor.SlotComboBox
    Friend WithEvents PB_Cancel As System.Windows.Forms.PictureBox
    Friend WithEvents TT_BGResultEditForm As System.Windows.Forms.ToolTip
    Friend WithEvents PB_Save As System.Windows.Forms.PictureBox

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.TB_BGEditValue = New System.Windows.Forms.TextBox
        Me.DTP_BGEditDate = New System.Windows.Forms.DateTimePicker
        Me.DTP_BGEditTime = New System.Windows.Forms.DateTimePicker
        Me.TB_Note = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.SlotComboBox1 = New Teldalor.SlotComboBox
        Me.PB_Cancel = New System.Windows.Forms.PictureBox
        Me.TT_BGResultEditForm = New System.Windows.Forms.ToolTip(Me.components)
        Me.PB_Save = New System.Windows.Forms.PictureBox
        CType(Me.PB_Cancel, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PB_Save, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TB_BGEditValue
        '
        Me.TB_BGEditValue.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TB_BGEditValue.Location = New System.Drawing.Point(213, 198)
        Me.TB_BGEditValue.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TB_BGEditValue.Name = "TB_BGEditValue"
        Me.TB_BGEditValue.ReadOnly = True
        Me.TB_BGEditValue.Size = New System.Drawing.Size(125, 21)
        Me.TB_BGEditValue.TabIndex = 5
        Me.TB_BGEditValue.Text = "0"
        '
        'DTP_BGEditDate
        '
        Me.DTP_BGEditDate.Enabled = False
        Me.DTP_BGEditDate.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DTP_BGEditDate.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.DTP_BGEditDate.Location = New System.Drawing.Point(213, 130)
        Me.DTP_BGEditDate.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.DTP_BGEditDate.Name = "DTP_BGEditDate"
        Me.DTP_BGEditDate.Size = New System.Drawing.Size(234, 21)
        Me.DTP_BGEditDate.TabIndex = 2
        '
        'DTP_BGEditTime
        '
        Me.DTP_BGEditTime.CustomFormat = "tt hh:mm"
        Me.DTP_BGEditTime.Enabled = False
        Me.DTP_BGEditTime.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DTP_BGEditTime.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.DTP_BGEditTime.Location = New System.Drawing.Point(213, 163)
        Me.DTP_BGEditTime.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.DTP_BGEditTime.Name = "DTP_BGEditTime"
        Me.DTP_BGEditTime.ShowUpDown = True
        Me.DTP_BGEditTime.Size = New System.Drawing.Size(234, 21)
        Me.DTP_BGEditTime.TabIndex = 3
        '
        'TB_Note
        '
        Me.TB_Note.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TB_Note.Location = New System.Drawing.Point(57, 268)
        Me.TB_Note.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TB_Note.Multiline = True
        Me.TB_Note.Name = "TB_Note"
        Me.TB_Note.Size = New System.Drawing.Size(422, 57)
        Me.TB_Note.TabIndex = 0
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(54, 133)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(45, 15)
        Me.Label1.TabIndex = 16
        Me.Label1.Text = "Label1"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(54, 166)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(45, 15)
        Me.Label2.TabIndex = 17
        Me.Label2.Text = "Label2"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(54, 201)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(45, 15)
        Me.Label3.TabIndex = 18
        Me.Label3.Text = "Label3"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(54, 235)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(45, 15)
        Me.Label4.TabIndex = 19
        Me.Label4.Text = "Label4"
        '
        'SlotComboBox1
        '
        Me.SlotComboBox1.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SlotComboBox1.Location = New System.Drawing.Point(213, 232)
        Me.SlotComboBox1.Name = "SlotComboBox1"
        Me.SlotComboBox1.Size = New System.Drawing.Size(234, 21)
        Me.SlotComboBox1.TabIndex = 6
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(344, 201)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(45, 15)
        Me.Label5.TabIndex = 20
        Me.Label5.Text = "Label5"
        '
        'PB_Cancel
        '
        Me.PB_Cancel.BackColor = System.Drawing.Color.Transparent
        Me.PB_Cancel.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PB_Cancel.Image = Global.Teldalor.My.Resources.Resources.Button_Cancel_W
        Me.PB_Cancel.Location = New System.Drawing.Point(402, 345)
        Me.PB_Cancel.Name = "PB_Cancel"
        Me.PB_Cancel.Size = New System.Drawing.Size(77, 40)
        Me.PB_Cancel.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PB_Cancel.TabIndex = 21
        Me.PB_Cancel.TabStop = False
        '
        'PB_Save
        '
        Me.PB_Save.BackColor = System.Drawing.Color.Transparent
        Me.PB_Save.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PB_Save.Image = Global.Teldalor.My.Resources.Resources.Button_Save_W
        Me.PB_Save.Location = New System.Drawing.Point(319, 345)
        Me.PB_Save.Name = "PB_Save"
        Me.PB_Save.Size = New System.Drawing.Size(77, 40)
        Me.PB_Save.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PB_Save.TabIndex = 22
        Me.PB_Save.TabStop = False
        '
        'BGResultEditForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackgroundImage = Global.Teldalor.My.Resources.Resources.pop_window
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ClientSize = New System.Drawing.Size(533, 410)
        Me.Controls.Add(Me.PB_Save)
        Me.Controls.Add(Me.PB_Cancel)
        Me.Controls.Add(Me.SlotComboBox1)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.TB_Note)
        Me.Controls.Add(Me.DTP_BGEditTime)
        Me.Controls.Add(Me.DTP_BGEditDate)
        Me.Controls.Add(Me.TB_BGEditValue)
        Me.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Icon = Global.Teldalor.My.Resources.Resources.Teldalor_Desktop_
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Name = "BGResultEditForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.ShowInTaskbar = False
        Me.TransparencyKey = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer), CType(CType(0, Byte), Integer))
        CType(Me.PB_Cancel, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PB_Save, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
