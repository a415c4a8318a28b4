<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class BPChartScatter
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

    Friend WithEvents BP_ScatterAVGChart1 As ChartBox.BP_ScatterAVGChart
    Friend WithEvents BpDataCondition1 As Teldalor.BPDataCondition
    Friend WithEvents PB_OK As System.Windows.Forms.PictureBox
    Friend WithEvents TT_BPChartScatter As System.Windows.Forms.ToolTip
    Friend WithEvents GroupBG_SelUnit As System.Windows.Forms.GroupBox
    Friend WithEvents RadioButton_BP_Unit_2 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton_BP_Unit_1 As System.Windows.Forms.RadioButton
    '注意: 以下為 Windows Form 設計工具所需的程序
    '可以使用 Windows Form 設計工具進行修改。
    '請不要使用程式碼編輯器進行修改。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.BP_ScatterAVGChart1 = New ChartBox.BP_ScatterAVGChart
        Me.PB_OK = New System.Windows.Forms.PictureBox
        Me.TT_BPChartScatter = New System.Windows.Forms.ToolTip(Me.components)
        Me.GroupBG_SelUnit = New System.Windows.Forms.GroupBox
        Me.RadioButton_BP_Unit_2 = New System.Windows.Forms.RadioButton
        Me.RadioButton_BP_Unit_1 = New System.Windows.Forms.RadioButton
        Me.BpDataCondition1 = New Teldalor.BPDataCondition
        CType(Me.PB_OK, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBG_SelUnit.SuspendLayout()
        Me.SuspendLayout()
        '
        'BP_ScatterAVGChart1
        '
        Me.BP_ScatterAVGChart1.Location = New System.Drawing.Point(29, 242)
        Me.BP_ScatterAVGChart1.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.BP_ScatterAVGChart1.Name = "BP_ScatterAVGChart1"
        Me.BP_ScatterAVGChart1.Size = New System.Drawing.Size(635, 295)
        Me.BP_ScatterAVGChart1.TabIndex = 2
        '
        'PB_OK
        '
        Me.PB_OK.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.PB_OK.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PB_OK.Image = Global.Teldalor.My.Resources.Resources.Button_OK
        Me.PB_OK.Location = New System.Drawing.Point(599, 160)
        Me.PB_OK.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.PB_OK.Name = "PB_OK"
        Me.PB_OK.Size = New System.Drawing.Size(107, 64)
        Me.PB_OK.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PB_OK.TabIndex = 8
        Me.PB_OK.TabStop = False
        '
        'GroupBG_SelUnit
        '
        Me.GroupBG_SelUnit.Controls.Add(Me.RadioButton_BP_Unit_2)
        Me.GroupBG_SelUnit.Controls.Add(Me.RadioButton_BP_Unit_1)
        Me.GroupBG_SelUnit.Location = New System.Drawing.Point(363, 153)
        Me.GroupBG_SelUnit.Name = "GroupBG_SelUnit"
        Me.GroupBG_SelUnit.Size = New System.Drawing.Size(82, 46)
        Me.GroupBG_SelUnit.TabIndex = 9
        Me.GroupBG_SelUnit.TabStop = False
        Me.GroupBG_SelUnit.Visible = False
        '
        'RadioButton_BP_Unit_2
        '
        Me.RadioButton_BP_Unit_2.AutoSize = True
        Me.RadioButton_BP_Unit_2.Location = New System.Drawing.Point(18, 27)
        Me.RadioButton_BP_Unit_2.Name = "RadioButton_BP_Unit_2"
        Me.RadioButton_BP_Unit_2.Size = New System.Drawing.Size(159, 19)
        Me.RadioButton_BP_Unit_2.TabIndex = 1
        Me.RadioButton_BP_Unit_2.TabStop = True
        Me.RadioButton_BP_Unit_2.Text = "RadioButton_BP_Unit_2"
        Me.RadioButton_BP_Unit_2.UseVisualStyleBackColor = True
        '
        'RadioButton_BP_Unit_1
        '
        Me.RadioButton_BP_Unit_1.AutoSize = True
        Me.RadioButton_BP_Unit_1.Location = New System.Drawing.Point(18, 9)
        Me.RadioButton_BP_Unit_1.Name = "RadioButton_BP_Unit_1"
        Me.RadioButton_BP_Unit_1.Size = New System.Drawing.Size(159, 19)
        Me.RadioButton_BP_Unit_1.TabIndex = 0
        Me.RadioButton_BP_Unit_1.TabStop = True
        Me.RadioButton_BP_Unit_1.Text = "RadioButton_BP_Unit_1"
        Me.RadioButton_BP_Unit_1.UseVisualStyleBackColor = True
        '
        'BpDataCondition1
        '
        Me.BpDataCondition1.BackColor = System.Drawing.Color.Transparent
        Me.BpDataCondition1.ConditionType = Teldalor.BPDataCondition.DataConditionType.Chart
        Me.BpDataCondition1.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BpDataCondition1.Location = New System.Drawing.Point(3, 5)
        Me.BpDataCondition1.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.BpDataCondition1.Name = "BpDataCondition1"
        Me.BpDataCondition1.Size = New System.Drawing.Size(712, 180)
        Me.BpDataCondition1.TabIndex = 3
        '
        'BPChartScatter
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Transparent
        Me.Controls.Add(Me.GroupBG_SelUnit)
        Me.Controls.Add(Me.PB_OK)
        Me.Controls.Add(Me.BpDataCondition1)
        Me.Controls.Add(Me.BP_ScatterAVGChart1)
        Me.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Name = "BPChartScatter"
        Me.Size = New System.Drawing.Size(718, 584)
        CType(Me.PB_OK, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBG_SelUnit.ResumeLayout(False)
        Me.GroupBG_SelUnit.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

End Class
