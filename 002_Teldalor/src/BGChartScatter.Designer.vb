<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class BGChartScatter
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

    '注意: 以下為 Windows Form 設計工具所需的程序
    '可以使用 Windows Form 設計工具進行修改。
    '請不要使用程式碼編輯器進行修改。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.BG_ScatterAVGChart1 = New ChartBox.BG_ScatterAVGChart
        Me.PB_OK = New System.Windows.Forms.PictureBox
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.GroupBG_SelUnit = New System.Windows.Forms.GroupBox
        Me.RadioButton_BG_Unit_2 = New System.Windows.Forms.RadioButton
        Me.RadioButton_BG_Unit_1 = New System.Windows.Forms.RadioButton
        Me.BgDataCondition1 = New Teldalor.BGDataCondition
        Me.TT_BGChartScatter = New System.Windows.Forms.ToolTip(Me.components)
        CType(Me.PB_OK, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBG_SelUnit.SuspendLayout()
        Me.SuspendLayout()
        '
        'BG_ScatterAVGChart1
        '
        Me.BG_ScatterAVGChart1.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.BG_ScatterAVGChart1.Location = New System.Drawing.Point(15, 164)
        Me.BG_ScatterAVGChart1.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.BG_ScatterAVGChart1.Name = "BG_ScatterAVGChart1"
        Me.BG_ScatterAVGChart1.Size = New System.Drawing.Size(690, 404)
        Me.BG_ScatterAVGChart1.TabIndex = 1
        '
        'PB_OK
        '
        Me.PB_OK.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.PB_OK.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PB_OK.Image = Global.Teldalor.My.Resources.Resources.Button_OK
        Me.PB_OK.Location = New System.Drawing.Point(577, 80)
        Me.PB_OK.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.PB_OK.Name = "PB_OK"
        Me.PB_OK.Size = New System.Drawing.Size(107, 64)
        Me.PB_OK.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PB_OK.TabIndex = 7
        Me.PB_OK.TabStop = False
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.GroupBG_SelUnit)
        Me.GroupBox2.Controls.Add(Me.PB_OK)
        Me.GroupBox2.Controls.Add(Me.BgDataCondition1)
        Me.GroupBox2.Location = New System.Drawing.Point(15, 4)
        Me.GroupBox2.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Padding = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.GroupBox2.Size = New System.Drawing.Size(690, 151)
        Me.GroupBox2.TabIndex = 3
        Me.GroupBox2.TabStop = False
        '
        'GroupBG_SelUnit
        '
        Me.GroupBG_SelUnit.Controls.Add(Me.RadioButton_BG_Unit_2)
        Me.GroupBG_SelUnit.Controls.Add(Me.RadioButton_BG_Unit_1)
        Me.GroupBG_SelUnit.Location = New System.Drawing.Point(466, 21)
        Me.GroupBG_SelUnit.Name = "GroupBG_SelUnit"
        Me.GroupBG_SelUnit.Size = New System.Drawing.Size(96, 65)
        Me.GroupBG_SelUnit.TabIndex = 8
        Me.GroupBG_SelUnit.TabStop = False
        Me.GroupBG_SelUnit.Visible = False
        '
        'RadioButton_BG_Unit_2
        '
        Me.RadioButton_BG_Unit_2.AutoSize = True
        Me.RadioButton_BG_Unit_2.Location = New System.Drawing.Point(18, 40)
        Me.RadioButton_BG_Unit_2.Name = "RadioButton_BG_Unit_2"
        Me.RadioButton_BG_Unit_2.Size = New System.Drawing.Size(160, 19)
        Me.RadioButton_BG_Unit_2.TabIndex = 1
        Me.RadioButton_BG_Unit_2.TabStop = True
        Me.RadioButton_BG_Unit_2.Text = "RadioButton_BG_Unit_2"
        Me.RadioButton_BG_Unit_2.UseVisualStyleBackColor = True
        '
        'RadioButton_BG_Unit_1
        '
        Me.RadioButton_BG_Unit_1.AutoSize = True
        Me.RadioButton_BG_Unit_1.Location = New System.Drawing.Point(18, 20)
        Me.RadioButton_BG_Unit_1.Name = "RadioButton_BG_Unit_1"
        Me.RadioButton_BG_Unit_1.Size = New System.Drawing.Size(160, 19)
        Me.RadioButton_BG_Unit_1.TabIndex = 0
        Me.RadioButton_BG_Unit_1.TabStop = True
        Me.RadioButton_BG_Unit_1.Text = "RadioButton_BG_Unit_1"
        Me.RadioButton_BG_Unit_1.UseVisualStyleBackColor = True
        '
        'BgDataCondition1
        '
        Me.BgDataCondition1.ConditionType = Teldalor.BGDataCondition.DataConditionType.Chart
        Me.BgDataCondition1.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BgDataCondition1.Location = New System.Drawing.Point(6, 14)
        Me.BgDataCondition1.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.BgDataCondition1.Name = "BgDataCondition1"
        Me.BgDataCondition1.Size = New System.Drawing.Size(565, 130)
        Me.BgDataCondition1.TabIndex = 0
        '
        'BGChartScatter
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoScroll = True
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.BG_ScatterAVGChart1)
        Me.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Name = "BGChartScatter"
        Me.Size = New System.Drawing.Size(718, 584)
        CType(Me.PB_OK, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBG_SelUnit.ResumeLayout(False)
        Me.GroupBG_SelUnit.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents BG_ScatterAVGChart1 As ChartBox.BG_ScatterAVGChart
    Friend WithEvents PB_OK As System.Windows.Forms.PictureBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents BgDataCondition1 As Teldalor.BGDataCondition
    Friend WithEvents TT_BGChartScatter As System.Windows.Forms.ToolTip
    Friend WithEvents GroupBG_SelUnit As System.Windows.Forms.GroupBox
    Friend WithEvents RadioButton_BG_Unit_2 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton_BG_Unit_1 As System.Windows.Forms.RadioButton

End Class
