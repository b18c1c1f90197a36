<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class configuration
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.cam_CheckBox = New System.Windows.Forms.CheckBox()
        Me.SuspendLayout()
        '
        'cam_CheckBox
        '
        Me.cam_CheckBox.AutoSize = True
        Me.cam_CheckBox.Location = New System.Drawing.Point(12, 12)
        Me.cam_CheckBox.Name = "cam_CheckBox"
        Me.cam_CheckBox.Size = New System.Drawing.Size(62, 17)
        Me.cam_CheckBox.TabIndex = 0
        Me.cam_CheckBox.Text = "Camera"
        Me.cam_CheckBox.UseVisualStyleBackColor = True
        '
        'configuration
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(220, 45)
        Me.Controls.Add(Me.cam_CheckBox)
        Me.Name = "configuration"
        Me.Text = "Configuration"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents cam_CheckBox As System.Windows.Forms.CheckBox
End Class
