''' <summary>
''' Drives the Admin form's save button on the shared running program and checks what the save
''' leaves behind: the settings read back from disk, the camera folder in csv_directory, and whether
''' the configuration form lets the camera be turned on. Each save is expected to end in a message
''' box, which CloseMessageBox waits for and shuts before Admin is closed again.
''' </summary>
<Collection("station")>
Public Class AdminTests
    Private ReadOnly station As StationFixture

    Public Sub New(station As StationFixture)
        Me.station = station
    End Sub

    Private Sub SaveAdmin(webcam As Boolean)
        station.OnUi(Sub()
                         Dim admin = BraleTix.My.MyProject.Forms.Admin
                         admin.Show()
                         admin.adminWebCam_CheckBox.Checked = webcam
                         admin.polishCheckBox.Checked = True
                         ' The click is posted, not run inside this Invoke, because the save opens
                         ' a message box that would hold the Invoke, and so the test thread, until
                         ' it was closed.
                         admin.BeginInvoke(New Action(AddressOf admin.adminsave_Button.PerformClick))
                     End Sub)
        Assert.Contains("Settings saved", station.CloseMessageBox())
        station.OnUi(Sub() BraleTix.My.MyProject.Forms.Admin.Close())
    End Sub

    <Fact>
    Public Sub SavingWithTheWebcamOnKeepsTheSettingsAndMakesTheCameraFolder()
        Dim camera = Path.Combine(station.Folder, "camera")
        ' Removed first, so that only the save can have made it.
        If Directory.Exists(camera) Then Directory.Delete(camera)
        SaveAdmin(True)
        Dim settings = BraleTix.My.MySettings.Default
        ' Reload reads the saved file again, so the asserts see what was written and not the
        ' values still in memory.
        settings.Reload()
        Assert.True(settings.adminwebcam)
        Assert.True(settings.polish)
        ' What the save didn't set is kept as it was.
        Assert.Equal("127.0.0.1", settings.ipaddress)
        Assert.Equal(station.Folder, settings.csv_directory)
        Assert.True(Directory.Exists(camera))
        Assert.True(station.OnUi(Function()
                                     Dim config = BraleTix.My.MyProject.Forms.configuration
                                     config.Show()
                                     Dim enabled = config.cam_CheckBox.Enabled
                                     config.Close()
                                     Return enabled
                                 End Function))
    End Sub

    <Fact>
    Public Sub SavingWithTheWebcamOffTurnsTheCameraOffAndLocksItsBox()
        ' Turned on before the save, so that the save can be seen to turn it off.
        station.OnUi(Sub() BraleTix.My.MySettings.Default.camera = True)
        SaveAdmin(False)
        Dim settings = BraleTix.My.MySettings.Default
        settings.Reload()
        Assert.False(settings.adminwebcam)
        Assert.False(settings.camera)
        Assert.False(station.OnUi(Function() BraleTix.My.MyProject.Forms.configuration.cam_CheckBox.Enabled))
    End Sub
End Class
