<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Admin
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

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Admin))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.startrawdatalog_CheckBox = New System.Windows.Forms.CheckBox()
        Me.clear_Button = New System.Windows.Forms.Button()
        Me.raw_TextBox = New System.Windows.Forms.TextBox()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.adminWebCam_CheckBox = New System.Windows.Forms.CheckBox()
        Me.adminsave_Button = New System.Windows.Forms.Button()
        Me.mandarin_CheckBox = New System.Windows.Forms.CheckBox()
        Me.polishCheckBox = New System.Windows.Forms.CheckBox()
        Me.germanCheckBox = New System.Windows.Forms.CheckBox()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.startrawdatalog_CheckBox)
        Me.GroupBox1.Controls.Add(Me.clear_Button)
        Me.GroupBox1.Controls.Add(Me.raw_TextBox)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 12)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(281, 252)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Raw serial data"
        '
        'startrawdatalog_CheckBox
        '
        Me.startrawdatalog_CheckBox.AutoSize = True
        Me.startrawdatalog_CheckBox.Location = New System.Drawing.Point(144, 227)
        Me.startrawdatalog_CheckBox.Name = "startrawdatalog_CheckBox"
        Me.startrawdatalog_CheckBox.Size = New System.Drawing.Size(85, 17)
        Me.startrawdatalog_CheckBox.TabIndex = 2
        Me.startrawdatalog_CheckBox.Text = "Start logging"
        Me.startrawdatalog_CheckBox.UseVisualStyleBackColor = True
        '
        'clear_Button
        '
        Me.clear_Button.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.clear_Button.ForeColor = System.Drawing.Color.Black
        Me.clear_Button.Location = New System.Drawing.Point(6, 223)
        Me.clear_Button.Name = "clear_Button"
        Me.clear_Button.Size = New System.Drawing.Size(75, 23)
        Me.clear_Button.TabIndex = 1
        Me.clear_Button.Text = "Clear"
        Me.clear_Button.UseVisualStyleBackColor = True
        '
        'raw_TextBox
        '
        Me.raw_TextBox.Location = New System.Drawing.Point(6, 19)
        Me.raw_TextBox.Multiline = True
        Me.raw_TextBox.Name = "raw_TextBox"
        Me.raw_TextBox.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.raw_TextBox.Size = New System.Drawing.Size(269, 203)
        Me.raw_TextBox.TabIndex = 0
        '
        'TextBox1
        '
        Me.TextBox1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox1.Enabled = False
        Me.TextBox1.Location = New System.Drawing.Point(308, 12)
        Me.TextBox1.Multiline = True
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(195, 185)
        Me.TextBox1.TabIndex = 23
        Me.TextBox1.Text = resources.GetString("TextBox1.Text")
        '
        'adminWebCam_CheckBox
        '
        Me.adminWebCam_CheckBox.AutoSize = True
        Me.adminWebCam_CheckBox.Location = New System.Drawing.Point(308, 203)
        Me.adminWebCam_CheckBox.Name = "adminWebCam_CheckBox"
        Me.adminWebCam_CheckBox.Size = New System.Drawing.Size(106, 17)
        Me.adminWebCam_CheckBox.TabIndex = 24
        Me.adminWebCam_CheckBox.Text = "Enable WebCam"
        Me.adminWebCam_CheckBox.UseVisualStyleBackColor = True
        '
        'adminsave_Button
        '
        Me.adminsave_Button.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.adminsave_Button.ForeColor = System.Drawing.Color.Black
        Me.adminsave_Button.Location = New System.Drawing.Point(428, 297)
        Me.adminsave_Button.Name = "adminsave_Button"
        Me.adminsave_Button.Size = New System.Drawing.Size(75, 23)
        Me.adminsave_Button.TabIndex = 3
        Me.adminsave_Button.Text = "Save"
        Me.adminsave_Button.UseVisualStyleBackColor = True
        '
        'mandarin_CheckBox
        '
        Me.mandarin_CheckBox.AutoSize = True
        Me.mandarin_CheckBox.Location = New System.Drawing.Point(12, 303)
        Me.mandarin_CheckBox.Name = "mandarin_CheckBox"
        Me.mandarin_CheckBox.Size = New System.Drawing.Size(70, 17)
        Me.mandarin_CheckBox.TabIndex = 25
        Me.mandarin_CheckBox.Text = "Mandarin"
        Me.mandarin_CheckBox.UseVisualStyleBackColor = True
        '
        'polishCheckBox
        '
        Me.polishCheckBox.AutoSize = True
        Me.polishCheckBox.Location = New System.Drawing.Point(88, 303)
        Me.polishCheckBox.Name = "polishCheckBox"
        Me.polishCheckBox.Size = New System.Drawing.Size(54, 17)
        Me.polishCheckBox.TabIndex = 27
        Me.polishCheckBox.Text = "Polish"
        Me.polishCheckBox.UseVisualStyleBackColor = True
        '
        'germanCheckBox
        '
        Me.germanCheckBox.AutoSize = True
        Me.germanCheckBox.Location = New System.Drawing.Point(148, 303)
        Me.germanCheckBox.Name = "germanCheckBox"
        Me.germanCheckBox.Size = New System.Drawing.Size(63, 17)
        Me.germanCheckBox.TabIndex = 28
        Me.germanCheckBox.Text = "German"
        Me.germanCheckBox.UseVisualStyleBackColor = True
        '
        'Admin
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(515, 332)
        Me.Controls.Add(Me.germanCheckBox)
        Me.Controls.Add(Me.polishCheckBox)
        Me.Controls.Add(Me.mandarin_CheckBox)
        Me.Controls.Add(Me.adminsave_Button)
        Me.Controls.Add(Me.adminWebCam_CheckBox)
        Me.Controls.Add(Me.TextBox1)
        Me.Controls.Add(Me.GroupBox1)
        Me.Name = "Admin"
        Me.Text = "Admin"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents clear_Button As System.Windows.Forms.Button
    Friend WithEvents raw_TextBox As System.Windows.Forms.TextBox
    Friend WithEvents startrawdatalog_CheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents adminWebCam_CheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents adminsave_Button As System.Windows.Forms.Button
    Friend WithEvents mandarin_CheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents polishCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents germanCheckBox As System.Windows.Forms.CheckBox
End Class
