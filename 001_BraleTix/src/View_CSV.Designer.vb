<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class View_CSV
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
        Me.DataGridView1 = New System.Windows.Forms.DataGridView()
        Me.DateTime = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.x = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.y = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.z = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.volume = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.w = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.vw = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.user_value1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.user_Value2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.user_value3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.user_value4 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.user_value5 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.user_value6 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.user_value7 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.isl = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.isw = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.isz = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.wpi = New System.Windows.Forms.DataGridViewTextBoxColumn()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'DataGridView1
        '
        Me.DataGridView1.AllowUserToAddRows = False
        Me.DataGridView1.AllowUserToDeleteRows = False
        Me.DataGridView1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView1.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DateTime, Me.x, Me.y, Me.z, Me.volume, Me.w, Me.vw, Me.user_value1, Me.user_Value2, Me.user_value3, Me.user_value4, Me.user_value5, Me.user_value6, Me.user_value7, Me.isl, Me.isw, Me.isz, Me.wpi})
        Me.DataGridView1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridView1.Location = New System.Drawing.Point(0, 0)
        Me.DataGridView1.Margin = New System.Windows.Forms.Padding(2)
        Me.DataGridView1.Name = "DataGridView1"
        Me.DataGridView1.ReadOnly = True
        Me.DataGridView1.RowTemplate.Height = 24
        Me.DataGridView1.Size = New System.Drawing.Size(1274, 409)
        Me.DataGridView1.TabIndex = 0
        '
        'DateTime
        '
        Me.DateTime.HeaderText = "Date:time"
        Me.DateTime.Name = "DateTime"
        Me.DateTime.ReadOnly = True
        Me.DateTime.Width = 150
        '
        'x
        '
        Me.x.HeaderText = "Length"
        Me.x.Name = "x"
        Me.x.ReadOnly = True
        Me.x.Width = 60
        '
        'y
        '
        Me.y.HeaderText = "Width"
        Me.y.Name = "y"
        Me.y.ReadOnly = True
        Me.y.Width = 60
        '
        'z
        '
        Me.z.HeaderText = "Height"
        Me.z.Name = "z"
        Me.z.ReadOnly = True
        Me.z.Width = 60
        '
        'volume
        '
        Me.volume.HeaderText = "Volume"
        Me.volume.Name = "volume"
        Me.volume.ReadOnly = True
        Me.volume.Width = 60
        '
        'w
        '
        Me.w.HeaderText = "Weight"
        Me.w.Name = "w"
        Me.w.ReadOnly = True
        Me.w.Width = 60
        '
        'vw
        '
        Me.vw.HeaderText = "Vol. Weight"
        Me.vw.Name = "vw"
        Me.vw.ReadOnly = True
        Me.vw.Width = 110
        '
        'user_value1
        '
        Me.user_value1.HeaderText = "User Value1"
        Me.user_value1.Name = "user_value1"
        Me.user_value1.ReadOnly = True
        Me.user_value1.Width = 150
        '
        'user_Value2
        '
        Me.user_Value2.HeaderText = "User Value2"
        Me.user_Value2.Name = "user_Value2"
        Me.user_Value2.ReadOnly = True
        Me.user_Value2.Width = 150
        '
        'user_value3
        '
        Me.user_value3.HeaderText = "User Value3"
        Me.user_value3.Name = "user_value3"
        Me.user_value3.ReadOnly = True
        Me.user_value3.Width = 150
        '
        'user_value4
        '
        Me.user_value4.HeaderText = "User Value4"
        Me.user_value4.Name = "user_value4"
        Me.user_value4.ReadOnly = True
        Me.user_value4.Width = 150
        '
        'user_value5
        '
        Me.user_value5.HeaderText = "User Value5"
        Me.user_value5.Name = "user_value5"
        Me.user_value5.ReadOnly = True
        Me.user_value5.Width = 150
        '
        'user_value6
        '
        Me.user_value6.HeaderText = "User Value6"
        Me.user_value6.Name = "user_value6"
        Me.user_value6.ReadOnly = True
        Me.user_value6.Width = 150
        '
        'user_value7
        '
        Me.user_value7.HeaderText = "User Value7"
        Me.user_value7.Name = "user_value7"
        Me.user_value7.ReadOnly = True
        Me.user_value7.Width = 150
        '
        'isl
        '
        Me.isl.HeaderText = "isl"
        Me.isl.Name = "isl"
        Me.isl.ReadOnly = True
        Me.isl.Width = 50
        '
        'isw
        '
        Me.isw.HeaderText = "isw"
        Me.isw.Name = "isw"
        Me.isw.ReadOnly = True
        Me.isw.Width = 50
        '
        'isz
        '
        Me.isz.HeaderText = "isz"
        Me.isz.Name = "isz"
        Me.isz.ReadOnly = True
        Me.isz.Width = 50
        '
        'wpi
        '
        Me.wpi.HeaderText = "wpi"
        Me.wpi.Name = "wpi"
        Me.wpi.ReadOnly = True
        Me.wpi.Width = 50
        '
        'View_CSV
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1274, 409)
        Me.Controls.Add(Me.DataGridView1)
        Me.Margin = New System.Windows.Forms.Padding(2)
        Me.Name = "View_CSV"
        Me.Text = "View CSV"
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents DataGridView1 As System.Windows.Forms.DataGridView
    Friend WithEvents DateTime As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents x As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents y As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents z As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents volume As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents w As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents vw As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents user_value1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents user_Value2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents user_value3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents user_value4 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents user_value5 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents user_value6 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents user_value7 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents isl As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents isw As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents isz As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents wpi As System.Windows.Forms.DataGridViewTextBoxColumn
End Class
