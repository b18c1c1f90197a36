Imports System.Drawing

''' <summary>The webcam (through its stand-in) and the 3D camera's results in lwh.</summary>
<Collection("station")>
Public Class CameraTests
    Private ReadOnly station As StationFixture
    Private ReadOnly w As BraleTix.Form1

    Public Sub New(station As StationFixture)
        Me.station = station
        w = station.Window
    End Sub

    ''' <summary>
    ''' Finds the button by name through all nested controls; Single fails the test if the name is
    ''' missing or found more than once.
    ''' </summary>
    Private Sub Click(window As Form, button As String)
        station.OnUi(Sub() CType(window.Controls.Find(button, True).Single(), Button).PerformClick())
    End Sub

    ''' <summary>
    ''' Encodes the shown frame as PNG in Base64 so that two frames compare by their pixels; gives
    ''' Nothing before the first frame has arrived.
    ''' </summary>
    Private Function Frame() As String
        Return station.OnUi(Function()
                                Using shown = w.VideoSourcePlayer1.GetCurrentVideoFrame(), bytes As New MemoryStream()
                                    If shown Is Nothing Then Return Nothing
                                    shown.Save(bytes, Imaging.ImageFormat.Png)
                                    Return Convert.ToBase64String(bytes.ToArray())
                                End Using
                            End Function)
    End Function

    <Fact>
    Public Sub StartShowsFramesSaveImageWritesAJpgAndStopStopsThem()
        Dim camera = Path.Combine(station.Folder, "camera")
        Directory.CreateDirectory(camera)
        Click(w, "bntStart")
        ' Frames arrive from the capture thread after the click, so the first one is waited for.
        Assert.True(station.WaitFor(Function() w.VideoSourcePlayer1.GetCurrentVideoFrame() IsNot Nothing))
        Dim first = Frame()
        ' The stub camera draws the time to the millisecond on each frame about ten times a
        ' second, so 400 ms later the picture has changed.
        Threading.Thread.Sleep(400)
        Assert.NotEqual(first, Frame())

        Click(w, "bntSave")
        ' Single also checks that the click wrote exactly one picture; it is deleted afterwards so
        ' the folder holds none again.
        Dim saved = Directory.GetFiles(camera, "*.jpg").Single()
        Using picture = Image.FromFile(saved)
            ' 320 is the width of the stub camera's frames.
            Assert.Equal(320, picture.Width)
        End Using
        File.Delete(saved)

        Click(w, "bntStop")
        Dim stopped = Frame()
        Threading.Thread.Sleep(400)
        ' With no new frames after Stop, the picture stays the same over the wait.
        Assert.Equal(stopped, Frame())
    End Sub

    Private Function Boxes() As String
        Return station.OnUi(Function() String.Join(" ", w.x_textbox.Text, w.y_TextBox.Text, w.z_TextBox.Text))
    End Function

    <Fact>
    Public Sub ANewResultFillsTheBoxesInCmAndARepeatWithinASecondIsIgnored()
        Dim lwh = Path.Combine(station.Folder, "lwh")
        ' Waits out the one-second window of any result an earlier test wrote, so this first one
        ' counts as new.
        Threading.Thread.Sleep(1100)
        File.WriteAllText(lwh, "455,300,125,box1" & vbLf)
        ' The file holds millimetres: 455,300,125 shows as 45.5, 30 and 12.5 cm.
        Assert.True(station.WaitFor(Function() Boxes() = "45.5 30 12.5"), Boxes())
        File.WriteAllText(lwh, "500,500,500,box2" & vbLf)
        ' Written 0.6 s after the first, the second result falls within a second of it and must
        ' leave the boxes as they were.
        Threading.Thread.Sleep(600)
        Assert.Equal("45.5 30 12.5", Boxes())
    End Sub

    ''' <summary>
    ''' Show runs the form's Load; setting the box then saves camera through its CheckedChanged
    ''' handler, so the setting is already saved when the form closes.
    ''' </summary>
    Private Sub TickCamera(camera As Boolean)
        station.OnUi(Sub()
                         Dim config = BraleTix.My.MyProject.Forms.configuration
                         config.Show()
                         config.cam_CheckBox.Checked = camera
                         config.Close()
                     End Sub)
    End Sub

    <Fact>
    Public Sub WithConfigurationsCameraOffItsButtonsStayHidden()
        Assert.True(station.OnUi(Function() w.Controls.Find("bntStart", True).Single().Visible))
        Dim settings = BraleTix.My.MySettings.Default
        TickCamera(True)
        settings.Reload()
        Assert.True(settings.camera)
        TickCamera(False)
        ' The check is made on a newly loaded window, which starts from the settings saved with
        ' camera off.
        Dim again = station.LoadAnotherWindow()
        Dim shown = station.OnUi(Function() {"bntStart", "bntStop", "bntSave"}.Any(Function(b) again.Controls.Find(b, True).Single().Visible))
        station.OnUi(Sub() again.Close())
        Assert.False(shown)
    End Sub
End Class
