<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class AddNewUser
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
        Me.P_Step = New System.Windows.Forms.Panel
        Me.B_Next = New System.Windows.Forms.Button
        Me.B_Cancel = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'P_Step
        '
        Me.P_Step.AutoScroll = True
        Me.P_Step.Location = New System.Drawing.Point(0, 0)
        Me.P_Step.Name = "P_Step"
        Me.P_Step.Size = New System.Drawing.Size(840, 560)
        Me.P_Step.TabIndex = 0
        '
        'B_Next
        '
        Me.B_Next.Location = New System.Drawing.Point(600, 570)
        Me.B_Next.Name = "B_Next"
        Me.B_Next.Size = New System.Drawing.Size(110, 30)
        Me.B_Next.TabIndex = 1
        Me.B_Next.UseVisualStyleBackColor = True
        '
        'B_Cancel
        '
        Me.B_Cancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.B_Cancel.Location = New System.Drawing.Point(720, 570)
        Me.B_Cancel.Name = "B_Cancel"
        Me.B_Cancel.Size = New System.Drawing.Size(110, 30)
        Me.B_Cancel.TabIndex = 2
        Me.B_Cancel.UseVisualStyleBackColor = True
        '
        'AddNewUser
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.B_Cancel
        Me.ClientSize = New System.Drawing.Size(840, 610)
        Me.Controls.Add(Me.P_Step)
        Me.Controls.Add(Me.B_Next)
        Me.Controls.Add(Me.B_Cancel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = Global.Teldalor.My.Resources.Resources.Teldalor_Desktop_
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "AddNewUser"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents P_Step As System.Windows.Forms.Panel
    Friend WithEvents B_Next As System.Windows.Forms.Button
    Friend WithEvents B_Cancel As System.Windows.Forms.Button
End Class
