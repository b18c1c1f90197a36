''' <summary>The dimensioning device on COM3 and the scale on COM4, through their stand-ins.</summary>
<Collection("station")>
Public Class DeviceTests
    Private ReadOnly station As StationFixture
    Private ReadOnly w As BraleTix.Form1

    ''' <summary>
    ''' xUnit makes a new instance for each test, so each test starts with both device processes up,
    ''' the ports opened through Run if they are closed, and reading resumed if an earlier test left
    ''' it paused.
    ''' </summary>
    Public Sub New(station As StationFixture)
        Me.station = station
        w = station.Window
        station.Device("COM3")
        station.Device("COM4")
        station.OnUi(Sub()
                         If Not w.SerialPort1.IsOpen Then w.RunToolStripMenuItem.PerformClick()
                         If w.PauseSerialToolStripMenuItem.Checked Then w.PauseSerialToolStripMenuItem.PerformClick()
                     End Sub)
    End Sub

    Private Function Boxes() As String
        Return station.OnUi(Function() String.Join(" ", w.x_textbox.Text, w.y_TextBox.Text, w.z_TextBox.Text, w.w_TextBox.Text))
    End Function

    ''' <summary>
    ''' Sends one line from the COM3 device and polls the four boxes until they read expected; gives
    ''' False once WaitFor's ten-second default runs out.
    ''' </summary>
    Private Function Reading(line As String, expected As String) As Boolean
        station.Device("COM3").WriteLine(line)
        Return station.WaitFor(Function() Boxes() = expected)
    End Function

    <Fact>
    Public Sub RunOpensThePortsAndALineReachesTheBoxesAndTheRawLog()
        Assert.Contains("COM3", station.OnUi(Function() w.com_StatusLabel.Text))
        Assert.Contains("COM4", station.OnUi(Function() w.com_StatusLabel.Text))
        ' The raw log box is ticked before the line is sent, so the line is expected to appear in
        ' it.
        Dim admin As BraleTix.Admin = station.OnUi(Function()
                                                       Dim a As New BraleTix.Admin()
                                                       a.Show()
                                                       a.startrawdatalog_CheckBox.Checked = True
                                                       Return a
                                                   End Function)
        Assert.True(Reading("41.5,31,21,3.25", "41.5 31 21 3.25"), Boxes())
        Assert.Contains("41.5,31,21,3.25", station.OnUi(Function() admin.raw_TextBox.Text))
        station.OnUi(Sub() admin.Close())
    End Sub

    <Fact>
    Public Sub PauseStopsTheReadingUntilItIsResumed()
        Assert.True(Reading("10,10,10,1", "10 10 10 1"))
        station.OnUi(Sub() w.PauseSerialToolStripMenuItem.PerformClick())
        Assert.True(station.OnUi(Function() w.PauseSerialToolStripMenuItem.Checked))
        station.Device("COM3").WriteLine("12,12,12,1")
        ' 1.5 s is long enough for a line to show if reading were still on.
        Threading.Thread.Sleep(1500)
        Assert.Equal("10 10 10 1", Boxes())
        station.OnUi(Sub() w.PauseSerialToolStripMenuItem.PerformClick())
        ' The line sent while paused still arrives after resuming, so the pause does not lose it.
        Assert.True(station.WaitFor(Function() Boxes() = "12 12 12 1"))
    End Sub

    <Fact>
    Public Sub ALineOfFewerThanFourPiecesIsSkipped()
        Assert.True(Reading("20,20,20,2", "20 20 20 2"))
        station.Device("COM3").WriteLine("25,25,25")
        ' The short line sits between two full ones; the full line after it still comes through to
        ' the boxes and the raw data box.
        Assert.True(Reading("30,30,30,3", "30 30 30 3"))
        Assert.Equal("30,30,30,3", station.OnUi(Function() w.serial_data_TextBox.Text))
    End Sub

    <Fact>
    Public Sub VolumeVolumetricWeightAndStackingFollowTheBoxes()
        ' With isl 2, isz 3 and isw at its 1, for 50 x 40 x 30 cm and 6 kg: 60000 cm3 is 0.06 m3,
        ' volumetric weight 60000 / 5000 = 12, stacking sizes 50/2 = 25, 40/1 = 40, 30/3 = 10, and
        ' weight per item 6 / (2 x 1 x 3) = 1.
        station.OnUi(Sub()
                         w.isl.Value = 2
                         w.isz.Value = 3
                     End Sub)
        Assert.True(Reading("50,40,30,6", "50 40 30 6"))
        Assert.Equal("0.06", station.OnUi(Function() w.vol_textbox.Text))
        Assert.Equal("12", station.OnUi(Function() w.vw_txtbox.Text))
        Assert.Equal("25", station.OnUi(Function() w.isl_txtbox.Text))
        Assert.Equal("40", station.OnUi(Function() w.isw_txtbox.Text))
        Assert.Equal("10", station.OnUi(Function() w.isz_txtbox.Text))
        Assert.Equal("1", station.OnUi(Function() w.wpi_txtbox.Text))
        ' Back to 1 for the tests that follow in the same window.
        station.OnUi(Sub()
                         w.isl.Value = 1
                         w.isz.Value = 1
                     End Sub)
        ' Small parcels keep their volume: six decimals.
        Assert.True(Reading("10,5,2,1", "10 5 2 1"))
        ' 10 x 5 x 2 = 100 cm3, which is 0.0001 m3.
        Assert.Equal("0.0001", station.OnUi(Function() w.vol_textbox.Text))
    End Sub

    <Fact>
    Public Sub TareIsTakenOffTheScaleAndTenPiecesSetTheCount()
        ' Gross 1.5 kg; tare takes it as the tare and shows 0 net.
        station.Device("COM4").WriteLine("1.5")
        Assert.True(station.WaitFor(Function() w.w_TextBox.Text = "1.5"))
        station.OnUi(Sub() w.tare_btn.PerformClick())
        Assert.Equal("1.5", station.OnUi(Function() w.tare_StatusLabel.Text))
        Assert.Equal("0", station.OnUi(Function() w.w_TextBox.Text))
        ' 2.5 gross less the 1.5 tare gives 1 net.
        station.Device("COM4").WriteLine("2.5")
        Assert.True(station.WaitFor(Function() w.w_TextBox.Text = "1"))
        ' Ten pieces set at 1 kg net make each piece 0.1 kg, so 4.5 gross gives 3 net and 3 / 0.1
        ' = 30 pieces.
        station.OnUi(Sub() w.set_ten_btn.PerformClick())
        station.Device("COM4").WriteLine("4.5")
        Assert.True(station.WaitFor(Function() w.w_TextBox.Text = "3"))
        Assert.Equal("30", station.OnUi(Function() w.nr_textbox.Text))
        ' The count stays when the units show lb.
        station.OnUi(Sub()
                         ' The login unlocks Units; in lb the 3 kg net reads 3 x 2.20462 = 6.614.
                         w.DimWeiLoginToolStripMenuItem.PerformClick()
                         w.UnitsToolStripMenuItem.PerformClick()
                     End Sub)
        Assert.Equal("6.614", station.OnUi(Function() w.w_TextBox.Text))
        Assert.Equal("30", station.OnUi(Function() w.nr_textbox.Text))
        station.OnUi(Sub() w.UnitsToolStripMenuItem.PerformClick())
        ' A 0 reading with the 1.5 tare still set shows -1.5; taring there brings the weight back
        ' to 0.
        station.Device("COM4").WriteLine("0")
        Assert.True(station.WaitFor(Function() w.w_TextBox.Text = "-1.5"))
        station.OnUi(Sub() w.tare_btn.PerformClick())
        Assert.Equal("0", station.OnUi(Function() w.w_TextBox.Text))
    End Sub

    <Fact>
    Public Sub AutoCalibrationTakesItsZeroOffAndSurvivesARestart()
        ' Calibration needs the DimWei login, which unlocks its menu items.
        station.OnUi(Sub() w.DimWeiLoginToolStripMenuItem.PerformClick())
        Assert.True(Reading("2,1.5,0.5,0.25", "2 1.5 0.5 0.25"))
        station.OnUi(Sub()
                         ' Both calibrations are taken on the reading 2, 1.5, 0.5, 0.25, which
                         ' becomes the zero; its weight shows as the saved tare.
                         w.AutoCalibrateDimensionsToolStripMenuItem.PerformClick()
                         w.AutoCalibrationToolStripMenuItem.PerformClick()
                     End Sub)
        Assert.Equal("0.25", station.OnUi(Function() w.saved_tare_lbl.Text))
        ' 42 - 2, 31.5 - 1.5, 20.5 - 0.5 and 5.25 - 0.25 give 40 30 20 5.
        Assert.True(Reading("42,31.5,20.5,5.25", "40 30 20 5"))
        station.OnUi(Sub() w.UnitsToolStripMenuItem.PerformClick())
        ' In lb the saved tare reads 0.25 x 2.20462 = 0.551.
        Assert.Equal("0.551", station.OnUi(Function() w.saved_tare_lbl.Text))
        station.OnUi(Sub() w.UnitsToolStripMenuItem.PerformClick())

        ' A restart: a new main window loads the saved settings.
        Dim again = station.LoadAnotherWindow()
        ' Setting the raw data box is enough to make the new window work out its boxes, with no
        ' device line needed.
        station.OnUi(Sub() again.serial_data_TextBox.Text = "42,31.5,20.5,5.25")
        Assert.Equal("40 30 20 5", station.OnUi(Function() String.Join(" ", again.x_textbox.Text, again.y_TextBox.Text, again.z_TextBox.Text, again.w_TextBox.Text)))
        Assert.Equal("0.25", station.OnUi(Function() again.saved_tare_lbl.Text))
        station.OnUi(Sub() again.Close())

        ' An all-zero line shows the offsets negated; calibration is taken again on it before the
        ' test ends, since the tests that follow expect readings to pass through unchanged.
        Assert.True(Reading("0,0,0,0", "-2 -1.5 -0.5 -0.25"))
        station.OnUi(Sub()
                         w.AutoCalibrateDimensionsToolStripMenuItem.PerformClick()
                         w.AutoCalibrationToolStripMenuItem.PerformClick()
                     End Sub)
    End Sub

    <Fact>
    Public Sub AutoCalibrateDimensionsTakesABadPieceAsZeroAndGoesOn()
        station.OnUi(Sub() w.DimWeiLoginToolStripMenuItem.PerformClick())
        ' The piece abc is shown as 0; calibrating on this line makes 0, 5, 2 and 0 the offsets.
        Assert.True(Reading("abc,5,2,0", "0 5 2 0"))
        station.OnUi(Sub() w.AutoCalibrateDimensionsToolStripMenuItem.PerformClick())
        ' 10 - 0, 10 - 5, 10 - 2 and 1 - 0.
        Assert.True(Reading("10,10,10,1", "10 5 8 1"), Boxes())
        Assert.True(Reading("0,0,0,0", "0 -5 -2 0"))
        station.OnUi(Sub() w.AutoCalibrateDimensionsToolStripMenuItem.PerformClick())
    End Sub

    <Fact>
    Public Sub UnitsSwitchTheValuesShownAndBack()
        station.OnUi(Sub() w.DimWeiLoginToolStripMenuItem.PerformClick())
        ' 25.4, 12.7 and 2.54 cm are 10, 5 and 1 in, and 1 kg is 2.205 lb; the volume 50 in3 /
        ' 1728 = 0.028935 ft3, and 0.301 matches 50 / 166.
        Assert.True(Reading("25.4,12.7,2.54,1", "25.4 12.7 2.54 1"))
        station.OnUi(Sub() w.UnitsToolStripMenuItem.PerformClick())
        Assert.Equal("10 5 1 2.205", Boxes())
        Assert.Equal("ft3", station.OnUi(Function() w.vol_label.Text))
        Assert.Equal("0.028935", station.OnUi(Function() w.vol_textbox.Text))
        Assert.Equal("0.301", station.OnUi(Function() w.vw_txtbox.Text))
        ' Switching back gives the first values again, not ones rounded by the trip through
        ' inches.
        station.OnUi(Sub() w.UnitsToolStripMenuItem.PerformClick())
        Assert.Equal("25.4 12.7 2.54 1", Boxes())
        Assert.Equal("m3", station.OnUi(Function() w.vol_label.Text))
    End Sub
End Class
