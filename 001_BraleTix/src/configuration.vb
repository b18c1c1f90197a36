Public Class configuration
    Private Sub configuration_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        cam_CheckBox.Checked = My.Settings.camera
        ' The camera can only be turned on here while Admin has the webcam enabled.
        cam_CheckBox.Enabled = My.Settings.adminwebcam
    End Sub

    Private Sub cam_CheckBox_CheckedChanged(sender As Object, e As EventArgs) Handles cam_CheckBox.CheckedChanged
        My.Settings.camera = cam_CheckBox.Checked
        My.Settings.Save()
    End Sub
End Class
