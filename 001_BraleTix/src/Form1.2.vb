Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    Private WithEvents bntStop As System.Windows.Forms.Button
    Private WithEvents bntStart As System.Windows.Forms.Button
    Private WithEvents bntSave As System.Windows.Forms.Button
End Class
