''' <summary>
''' Drives the main window's register button, which appends a line of 18 semicolon-separated fields
''' to zallatec.csv in the fixture's folder, and checks the menu items and status link around it.
''' The four measurement boxes are set directly on the UI thread, and the tests wait for the button
''' to turn on before pressing it, because its state follows the boxes only after a delay. Key
''' presses go through xdotool to the real display, so a held Enter is sent as a keyboard would send
''' it.
''' </summary>
<Collection("station")>
Public Class RegisterTests
    Private ReadOnly station As StationFixture
    Private ReadOnly w As BraleTix.Form1
    Private ReadOnly csv As String

    Public Sub New(station As StationFixture)
        Me.station = station
        w = station.Window
        csv = Path.Combine(station.Folder, "zallatec.csv")
    End Sub

    Private Sub Values(length As String, width As String, height As String, weight As String)
        station.OnUi(Sub()
                         w.x_textbox.Text = length
                         w.y_TextBox.Text = width
                         w.z_TextBox.Text = height
                         w.w_TextBox.Text = weight
                     End Sub)
    End Sub

    ''' <summary>
    ''' An empty array while the file does not exist yet, so line counts start at zero.
    ''' </summary>
    Private Function Lines() As String()
        Return If(File.Exists(csv), File.ReadAllLines(csv), New String() {})
    End Function

    <Fact>
    Public Sub RegisterAppendsALineThatViewCsvShows()
        Values("40", "30", "20", "2.5")
        station.OnUi(Sub() w.user_value1_txtbox.Text = "order 17")
        Assert.True(station.WaitFor(Function() w.log_btn.Enabled))
        Dim before = Lines().Length
        station.OnUi(Sub() w.log_btn.PerformClick())
        Dim fields = Lines().Last().Split(";"c)
        Assert.Equal(before + 1, Lines().Length)
        Assert.Equal(18, fields.Length)
        ' Field 0 is the date; then 40, 30, 20, the volume 40 x 30 x 20 = 24000 cm3 = 0.024 m3,
        ' the weight 2.5, volumetric weight 24000 / 5000 = 4.8, and the user value.
        Assert.Equal({"40", "30", "20", "0.024", "2.5", "4.8", "order 17"}, fields.Skip(1).Take(7))
        ' The last four are counts of 1 and the weight over them, 2.5 / (1 x 1 x 1) = 2.5.
        Assert.Equal({"1", "1", "1", "2.5"}, fields.Skip(14))

        Dim shown = station.OnUi(Function()
                                     w.ViewCSVToolStripMenuItem.PerformClick()
                                     Dim view = BraleTix.My.MyProject.Forms.View_CSV
                                     Dim last = view.DataGridView1.Rows(view.DataGridView1.Rows.Count - 1)
                                     Dim cells = String.Join(";", last.Cells.Cast(Of DataGridViewCell)().Select(Function(c) c.Value))
                                     view.Close()
                                     Return cells
                                 End Function)
        ' The grid's last row, joined with semicolons, must equal the file's last line, so View
        ' CSV shows every field in order.
        Assert.Equal(Lines().Last(), shown)
    End Sub

    <Fact>
    Public Sub RegisterStaysOffUntilAllFourHoldNumbersAboveZero()
        Values("40", "30", "20", "0")
        ' The sleep gives the button time to turn on if it were going to; a zero weight must keep
        ' it off.
        Threading.Thread.Sleep(300)
        Assert.False(station.OnUi(Function() w.log_btn.Enabled))
        Values("40", "abc", "20", "2")
        Threading.Thread.Sleep(300)
        Assert.False(station.OnUi(Function() w.log_btn.Enabled))
        Values("40", "30", "20", "2")
        Assert.True(station.WaitFor(Function() w.log_btn.Enabled))
    End Sub

    <Fact>
    Public Sub OneEnterPressRegistersOnceWhateverHasTheFocus()
        Values("10", "10", "10", "1")
        Assert.True(station.WaitFor(Function() w.log_btn.Enabled))
        ' Focus goes to the button itself, to another button and to a text box, with both the main
        ' Enter key and the keypad one.
        For Each press In {(w.log_btn, "Return"), (w.tare_btn, "KP_Enter"), (w.user_value1_txtbox, "Return")}
            station.OnUi(Sub()
                             w.Activate()
                             press.Item1.Focus()
                         End Sub)
            Dim before = Lines().Length
            ' The key is held for 400 ms before release, yet each press must add exactly one line.
            Process.Start("xdotool", "keydown " & press.Item2).WaitForExit()
            Threading.Thread.Sleep(400)
            Process.Start("xdotool", "keyup " & press.Item2).WaitForExit()
            Threading.Thread.Sleep(500)
            Assert.Equal(before + 1, Lines().Length)
            Assert.StartsWith(Date.Now.ToString("yyyy-MM-dd"), Lines().Last())
            ' Enter on the tare button registers without taring: the weight stays 1.
            Assert.Equal("1", station.OnUi(Function() w.w_TextBox.Text))
        Next
    End Sub

    <Fact>
    Public Sub AdminLoginOpensAdmin()
        Assert.True(station.OnUi(Function()
                                     w.AdminLoginToolStripMenuItem.PerformClick()
                                     Dim open = Application.OpenForms.OfType(Of BraleTix.Admin)().Any(Function(f) f.Visible)
                                     BraleTix.My.MyProject.Forms.Admin.Close()
                                     Return open
                                 End Function))
    End Sub

    <Fact>
    Public Sub DimWeiLoginUnlocksItsItemsAndConfigurationOpens()
        station.OnUi(Sub() w.DimWeiLoginToolStripMenuItem.PerformClick())
        Assert.True(station.OnUi(Function() w.ConfigurationToolStripMenuItem.Enabled And w.AutoCalibrationToolStripMenuItem.Enabled And
                                            w.AutoCalibrateDimensionsToolStripMenuItem.Enabled And w.UnitsToolStripMenuItem.Enabled))
        Assert.True(station.OnUi(Function()
                                     w.ConfigurationToolStripMenuItem.PerformClick()
                                     Dim config = BraleTix.My.MyProject.Forms.configuration
                                     Dim open = config.Visible
                                     config.Close()
                                     Return open
                                 End Function))
    End Sub

    <Fact>
    Public Sub OemAddressWithNoBrowserIsToldInAMessageBox()
        ' Posted with BeginInvoke because the message box the click opens would block an Invoke
        ' until it was closed.
        w.BeginInvoke(New Action(Sub() w.StatusStrip.Items("oemurlToolStripStatusLabel").PerformClick()))
        Assert.Contains("www.vendor.example", station.CloseMessageBox())
    End Sub
End Class
