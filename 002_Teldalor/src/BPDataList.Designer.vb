<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class BPDataList
    Inherits System.Windows.Forms.UserControl

    'UserControl 覆寫 Dispose 以清除元件清單。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    '為 Windows Form 設計工具的必要項
    Private components As System.ComponentModel.IContainer

    Friend WithEvents BpDataCondition1 As Teldalor.BPDataCondition
    Friend WithEvents BPDataGridView1 As System.Windows.Forms.DataGridView
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents TT_BPDataList As System.Windows.Forms.ToolTip

    '注意: 以下為 Windows Form 設計工具所需的程序
    '可以使用 Windows Form 設計工具進行修改。
    '請勿利用程式碼編輯器進行修改。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Me.BPDataGridView1 = New System.Windows.Forms.DataGridView
        Me.Button2 = New System.Windows.Forms.Button
        Me.Button3 = New System.Windows.Forms.Button
        Me.Button4 = New System.Windows.Forms.Button
        Me.TT_BPDataList = New System.Windows.Forms.ToolTip(Me.components)
        Me.l_ExportStatus = New System.Windows.Forms.Label
        Me.PB_Export = New System.Windows.Forms.PictureBox
        Me.BpDataCondition1 = New Teldalor.BPDataCondition
        Me.PB_OK = New System.Windows.Forms.PictureBox
        CType(Me.BPDataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PB_Export, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PB_OK, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'BPDataGridView1
        '
        Me.BPDataGridView1.AllowUserToAddRows = False
        Me.BPDataGridView1.AllowUserToDeleteRows = False
        Me.BPDataGridView1.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.BPDataGridView1.BackgroundColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.BPDataGridView1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.BPDataGridView1.CellBorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.SingleVertical
        Me.BPDataGridView1.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.Sunken
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.BPDataGridView1.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.BPDataGridView1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.BPDataGridView1.Location = New System.Drawing.Point(17, 220)
        Me.BPDataGridView1.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.BPDataGridView1.MultiSelect = False
        Me.BPDataGridView1.Name = "BPDataGridView1"
        Me.BPDataGridView1.ReadOnly = True
        Me.BPDataGridView1.RowHeadersVisible = False
        Me.BPDataGridView1.RowTemplate.Height = 24
        Me.BPDataGridView1.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.BPDataGridView1.Size = New System.Drawing.Size(686, 339)
        Me.BPDataGridView1.TabIndex = 2
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(3, 544)
        Me.Button2.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(98, 36)
        Me.Button2.TabIndex = 3
        Me.Button2.Text = "Button2"
        Me.Button2.UseVisualStyleBackColor = True
        Me.Button2.Visible = False
        '
        'Button3
        '
        Me.Button3.Location = New System.Drawing.Point(119, 546)
        Me.Button3.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(80, 34)
        Me.Button3.TabIndex = 4
        Me.Button3.Text = "Button3"
        Me.Button3.UseVisualStyleBackColor = True
        Me.Button3.Visible = False
        '
        'Button4
        '
        Me.Button4.Location = New System.Drawing.Point(205, 550)
        Me.Button4.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(80, 30)
        Me.Button4.TabIndex = 5
        Me.Button4.Text = "Button4"
        Me.Button4.UseVisualStyleBackColor = True
        Me.Button4.Visible = False
        '
        'l_ExportStatus
        '
        Me.l_ExportStatus.AutoSize = True
        Me.l_ExportStatus.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.l_ExportStatus.ForeColor = System.Drawing.Color.White
        Me.l_ExportStatus.Location = New System.Drawing.Point(22, 220)
        Me.l_ExportStatus.Name = "l_ExportStatus"
        Me.l_ExportStatus.Size = New System.Drawing.Size(54, 19)
        Me.l_ExportStatus.TabIndex = 11
        Me.l_ExportStatus.Text = "label1"
        '
        'PB_Export
        '
        Me.PB_Export.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.PB_Export.Image = Global.Teldalor.My.Resources.Resources.Button_AddNew
        Me.PB_Export.Location = New System.Drawing.Point(590, 160)
        Me.PB_Export.Name = "PB_Export"
        Me.PB_Export.Size = New System.Drawing.Size(103, 60)
        Me.PB_Export.TabIndex = 9
        Me.PB_Export.TabStop = False
        '
        'BpDataCondition1
        '
        Me.BpDataCondition1.ConditionType = Teldalor.BPDataCondition.DataConditionType.DataList
        Me.BpDataCondition1.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BpDataCondition1.Location = New System.Drawing.Point(14, 5)
        Me.BpDataCondition1.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.BpDataCondition1.Name = "BpDataCondition1"
        Me.BpDataCondition1.Size = New System.Drawing.Size(689, 156)
        Me.BpDataCondition1.TabIndex = 0
        '
        'PB_OK
        '
        Me.PB_OK.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.PB_OK.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PB_OK.Image = Global.Teldalor.My.Resources.Resources.Button_OK
        Me.PB_OK.Location = New System.Drawing.Point(481, 154)
        Me.PB_OK.Name = "PB_OK"
        Me.PB_OK.Size = New System.Drawing.Size(103, 60)
        Me.PB_OK.TabIndex = 18
        Me.PB_OK.TabStop = False
        '
        'BPDataList
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.PB_OK)
        Me.Controls.Add(Me.l_ExportStatus)
        Me.Controls.Add(Me.PB_Export)
        Me.Controls.Add(Me.Button4)
        Me.Controls.Add(Me.Button3)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.BPDataGridView1)
        Me.Controls.Add(Me.BpDataCondition1)
        Me.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Name = "BPDataList"
        Me.Size = New System.Drawing.Size(718, 584)
        CType(Me.BPDataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PB_Export, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PB_OK, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents PB_Export As System.Windows.Forms.PictureBox
    Private WithEvents l_ExportStatus As System.Windows.Forms.Label
    Friend WithEvents PB_OK As System.Windows.Forms.PictureBox

End Class
