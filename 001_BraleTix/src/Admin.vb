''' <summary>
''' Admin form that shows a raw data log and edits admin options held in My.Settings. Load copies
''' the webcam and language settings into the checkboxes, and save writes them back. Turning the
''' webcam option off also clears and locks the camera checkbox on the configuration form.
''' </summary>
Public Class Admin
    Private Sub clear_Button_Click(sender As Object, e As EventArgs) Handles clear_Button.Click
        raw_TextBox.Clear()
    End Sub

    Private Sub Admin_Close(sender As Object, e As EventArgs) Handles Me.FormClosing
        raw_TextBox.Clear()
        startrawdatalog_CheckBox.Checked = False
    End Sub

    Private Sub raw_TextBox_TextChanged(sender As Object, e As EventArgs) Handles raw_TextBox.TextChanged
        ' Moving the caret to the end before scrolling keeps the newest text in view after each
        ' change.
        raw_TextBox.SelectionStart = raw_TextBox.TextLength
        raw_TextBox.ScrollToCaret()
    End Sub

    Private Sub Admin_Load(sender As Object, e As EventArgs) Handles Me.Load
        adminWebCam_CheckBox.Checked = My.Settings.adminwebcam
        mandarin_CheckBox.Checked = My.Settings.mandarin
        polishCheckBox.Checked = My.Settings.polish
        germanCheckBox.Checked = My.Settings.german
    End Sub

    Private Sub adminsave_Button_Click(sender As Object, e As EventArgs) Handles adminsave_Button.Click
        My.Settings.adminwebcam = adminWebCam_CheckBox.Checked
        If (adminWebCam_CheckBox.Checked = True) Then
            ' Enabling the webcam makes sure a camera subfolder exists under the CSV directory.
            If System.IO.Directory.Exists(My.Settings.csv_directory + "\camera") = False Then
                System.IO.Directory.CreateDirectory(My.Settings.csv_directory + "\camera")
            End If
        Else
            ' With the webcam off, the camera setting is forced off and its checkbox is disabled
            ' so it cannot be switched back on.
            My.Settings.camera = False
            configuration.cam_CheckBox.Checked = False
            configuration.cam_CheckBox.Enabled = False
        End If
        My.Settings.mandarin = mandarin_CheckBox.Checked
        My.Settings.polish = polishCheckBox.Checked
        My.Settings.german = germanCheckBox.Checked
        My.Settings.Save()
        MsgBox("Settings saved")
    End Sub
End Class
