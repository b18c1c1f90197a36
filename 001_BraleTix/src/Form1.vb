' Turns serial readings of length, width, height and weight into the net dimensions, volume,
' volumetric weight and piece count shown on this form, and appends them to a semicolon-separated
' log. Timer1 and WeightTimer poll the two ports through CompleteLines. A reading is written into
' serial_data_TextBox, whose TextChanged parses it into xyzw_split and raw_weight. Setting the
' dimension and weight boxes then fires the handlers that compute derived values. Zero offsets and
' tare are subtracted before display, and unit conversion happens only when text is shown, so the
' stored raw values stay in cm and kg. The log button is enabled only once all four measurements
' are positive, and Enter triggers it through kbdTimer.
Imports System.IO
Imports System.IO.Ports
Imports System.Drawing.Printing
Imports System.Security.Cryptography
Imports System.ComponentModel
Imports System.Threading


Imports AForge.Video
Imports AForge.Video.DirectShow

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Fixed at load from csv_directory, so a later change to that setting does not move the log
    ''' until the form loads again.
    ''' </summary>
    Dim FILE_NAME As String
    Dim serial_data As String
    Dim xyzw_split() As String
    Dim w_per_ten As Double 'weight per 10mm
    ''' <summary>
    ''' Stays 0 until set_ten_btn is pressed, and w_TextBox_TextChanged skips the piece count while
    ''' it is 0.
    ''' </summary>
    Dim w_per_pcs As Double
    Dim Count As Integer
    Dim x1, y1, x2, y2 As Integer
    Dim img As String
    Dim vw As Double ' volumetric weight
    Dim VideoCaptureSource As VideoCaptureDevice
    Dim VideoDevices As FilterInfoCollection
    ''' <summary>
    ''' Calibration values are kept as strings, so each numeric use must parse them; Val takes
    ''' malformed text as 0.
    ''' </summary>
    Private xcalib As Dictionary(Of String, String)
    Private ycalib As Dictionary(Of String, String)
    Private zcalib As Dictionary(Of String, String)
    ''' <summary>
    ''' Untyped and initially Nothing, which the Enter check treats as False, so the first press
    ''' counts as a new press.
    ''' </summary>
    Dim buttonPressed ' object to check if mouse button is pressed
    Public Declare Function GetAsyncKeyState Lib "user32" (ByVal vKey As Keys) As Integer
    ''' <summary>
    ''' Starts at DateTime.MinValue, so the watcher's first complete line always passes the
    ''' one-second check.
    ''' </summary>
    Public LastTimeFileWatcherEventRaised As System.DateTime

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents kbdTimer As System.Windows.Forms.Timer
    Friend WithEvents z_TextBox As System.Windows.Forms.TextBox
    Friend WithEvents y_TextBox As System.Windows.Forms.TextBox
    Friend WithEvents x_textbox As System.Windows.Forms.TextBox
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents PictureBox3 As System.Windows.Forms.PictureBox
    Friend WithEvents SerialPort2 As System.IO.Ports.SerialPort
    Friend WithEvents AdminLoginToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AutoCalibrateDimensionsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents UnitsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents DimWeiLoginToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents serial_data_TextBox As System.Windows.Forms.TextBox
    Friend WithEvents register_Timer As System.Windows.Forms.Timer
    Friend WithEvents oemurlToolStripStatusLabel As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents VideoSourcePlayer1 As AForge.Controls.VideoSourcePlayer
    Friend WithEvents FileSystemWatcher1 As System.IO.FileSystemWatcher
    Friend WithEvents WeightTimer As System.Windows.Forms.Timer

    Private WithEvents bntStop As System.Windows.Forms.Button
    Private WithEvents bntStart As System.Windows.Forms.Button
    Private WithEvents bntSave As System.Windows.Forms.Button

    ''' <summary>
    ''' The log path and the three zero offsets are read from settings before any reading arrives,
    ''' because ShowReading looks up the "cm" key in each dictionary.
    ''' </summary>
    Private Sub Form1_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        WebServerAPI.Main()
        FILE_NAME = My.Settings.csv_directory & "\zallatec.csv"
        saved_tare_lbl.Text = ShowMass(My.Settings.saved_tare)
        xcalib = New Dictionary(Of String, String) From {{"cm", My.Settings.xcalib}}
        ycalib = New Dictionary(Of String, String) From {{"cm", My.Settings.ycalib}}
        zcalib = New Dictionary(Of String, String) From {{"cm", My.Settings.zcalib}}
        ' The camera buttons and the file watcher are turned on only when both settings are true;
        ' otherwise dimensions come only from the serial device.
        If My.Settings.adminwebcam And My.Settings.camera Then
            bntStart.Visible = True
            bntStop.Visible = True
            bntSave.Visible = True
            FileSystemWatcher1.Path = My.Settings.csv_directory
            FileSystemWatcher1.EnableRaisingEvents = True
        End If
    End Sub

    ' What the devices sent after their last complete line.
    Private device_received As String = ""
    Private scale_received As String = ""
    ' The weight as the device or the scale gives it, in kg, before the saved zero and the tare.
    Private raw_weight As Double
    ''' <summary>
    ''' Session tare in kg, kept apart from the saved zero; it is not persisted, so it is lost when
    ''' the program closes.
    ''' </summary>
    Private tare As Double
    ' True while the units menu shows in, lb and ft3.
    Private imperial_units As Boolean

    ''' <summary>
    ''' Port 1 is required and a failure to open it stops the start here. Port 2 is optional, and
    ''' its polling timer starts only after it opens.
    ''' </summary>
    Private Sub RunToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles RunToolStripMenuItem.Click
        Try
            SerialPort1.Open()
        Catch ex As Exception
            MsgBox("Can't open " & SerialPort1.PortName & ": " & ex.Message)
            Return
        End Try
        com_StatusLabel.Text = "Com Port: " & SerialPort1.PortName
        Timer1.Start()
        Try
            SerialPort2.Open()
            com_StatusLabel.Text &= ", " & SerialPort2.PortName
            WeightTimer.Start()
        Catch ex As IOException
            ' No scale on this station: the weight comes with the device's readings.
        End Try
        PauseSerialToolStripMenuItem.Enabled = True
    End Sub

    Private Sub PauseSerialToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles PauseSerialToolStripMenuItem.Click
        PauseSerialToolStripMenuItem.Checked = Not PauseSerialToolStripMenuItem.Checked
        Timer1.Enabled = Not PauseSerialToolStripMenuItem.Checked
        ' Not binds before And here, so WeightTimer resumes only if the menu is unchecked and the
        ' scale port is open.
        WeightTimer.Enabled = Not PauseSerialToolStripMenuItem.Checked And SerialPort2.IsOpen
    End Sub

    ''' <summary>Splits what has arrived into complete lines; the rest waits in received.</summary>
    Private Shared Function CompleteLines(ByRef received As String, port As SerialPort) As String()
        ' Only what has arrived: with nothing there, Mono's ReadExisting waits for data.
        If port.BytesToRead > 0 Then received &= port.ReadExisting()
        ' Example: received "1,2,3,4\r\n5,6" splits into "1,2,3,4\r" and "5,6". The first comes
        ' back trimmed, and "5,6" stays in received for the next tick. With no Lf at all, nothing
        ' is returned and everything waits.
        Dim lines = received.Split(ControlChars.Lf)
        received = lines(lines.Length - 1)
        Return lines.Take(lines.Length - 1).Select(Function(l) l.TrimEnd(ControlChars.Cr)).ToArray()
    End Function

    ''' <summary>
    ''' Each complete line is written to the text box in turn, so only the last line of a tick
    ''' remains shown, though each write goes through the parsing in TextChanged.
    ''' </summary>
    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
        ' Raw lines are copied only while an Admin form is open and its logging box is checked.
        Dim rawLog = Application.OpenForms.OfType(Of Admin)().FirstOrDefault()
        For Each line In CompleteLines(device_received, SerialPort1)
            serial_data = line
            serial_data_TextBox.Text = serial_data
            If rawLog IsNot Nothing AndAlso rawLog.startrawdatalog_CheckBox.Checked Then
                rawLog.raw_TextBox.AppendText(serial_data & vbCrLf)
            End If
        Next
    End Sub

    Private Sub WeightTimer_Tick(sender As Object, e As EventArgs) Handles WeightTimer.Tick
        Dim lines = CompleteLines(scale_received, SerialPort2)
        If lines.Length = 0 Then Return
        ' Only the newest scale line counts; older lines from the same tick are dropped. Val reads
        ' the leading number and gives 0 for text without one.
        raw_weight = Val(lines(lines.Length - 1))
        ShowWeight()
    End Sub

    ''' <summary>
    ''' A line with fewer than four comma fields leaves the previous reading in place. Fields beyond
    ''' the fourth are ignored. The device's weight field overwrites raw_weight just as the scale
    ''' does, so whichever arrives last is shown.
    ''' </summary>
    Private Sub serial_data_TextBox_TextChanged(sender As Object, e As EventArgs) Handles serial_data_TextBox.TextChanged
        Dim pieces = serial_data_TextBox.Text.Split(","c)
        If pieces.Length < 4 Then Return
        xyzw_split = pieces
        raw_weight = Val(xyzw_split(3))
        ShowReading()
    End Sub

    ''' <summary>Shows the last reading less the zero offsets, in the chosen units.</summary>
    Private Sub ShowReading()
        If xyzw_split IsNot Nothing Then
            ' Offset and reading are both raw device text, subtracted before conversion. Example:
            ' 52.3 less an offset of 2.3 gives 50 cm, shown as 19.685 in imperial.
            x_textbox.Text = ShowLength(Val(xyzw_split(0)) - Val(xcalib("cm")))
            y_TextBox.Text = ShowLength(Val(xyzw_split(1)) - Val(ycalib("cm")))
            z_TextBox.Text = ShowLength(Val(xyzw_split(2)) - Val(zcalib("cm")))
        End If
        ShowWeight()
    End Sub

    Private Sub ShowWeight()
        ' Example: raw 12.5 kg, saved zero 0.5, tare 2 gives 10 kg, shown as 22.046 lb in
        ' imperial.
        w_TextBox.Text = ShowMass(raw_weight - My.Settings.saved_tare - tare)
    End Sub

    ''' <summary>
    ''' Rounds first, then formats with a dot and no trailing zeros, so 12.34567 becomes "12.346"
    ''' and 5.0 becomes "5". Val reads this format back the same way whatever the culture.
    ''' </summary>
    Private Shared Function ShowNumber(value As Double, Optional decimals As Integer = 3) As String
        Return Math.Round(value, decimals).ToString("0.######", Globalization.CultureInfo.InvariantCulture)
    End Function

    Private Function ShowLength(cm As Double) As String
        Return ShowNumber(If(imperial_units, cm / 2.54, cm))
    End Function

    Private Function ShowMass(kg As Double) As String
        Return ShowNumber(If(imperial_units, kg * 2.20462, kg))
    End Function

    ''' <summary>
    ''' Fires once for each of the three boxes, so the derived values pass through mixed states
    ''' until the last box is set. The box texts are already in the shown units, which is why the
    ''' divisors depend on imperial_units.
    ''' </summary>
    Private Sub dimensions_TextChanged(sender As Object, e As EventArgs) Handles x_textbox.TextChanged, y_TextBox.TextChanged, z_TextBox.TextChanged
        Dim length = Val(x_textbox.Text), width = Val(y_TextBox.Text), height = Val(z_TextBox.Text)
        Dim cube = length * width * height
        ' cm3 to m3 and L x W x H / 5000 in kg; in3 to ft3 and L x W x H / 166 in lb.
        vol_textbox.Text = ShowNumber(If(imperial_units, cube / 1728, cube / 1000000), 6)
        ' Example metric: 50 x 40 x 30 cm is 60000 cm3, giving 0.06 m3 and 12 kg. Example
        ' imperial: 20 x 16 x 12 in is 3840 in3, giving 2.222222 ft3 and 23.133 lb.
        vw = If(imperial_units, cube / 166, cube / 5000)
        vw_txtbox.Text = ShowNumber(vw)
        ' Each shown dimension is divided by its isl, isw or isz value, in the same units as the
        ' box.
        isl_txtbox.Text = ShowNumber(length / isl.Value)
        isw_txtbox.Text = ShowNumber(width / isw.Value)
        isz_txtbox.Text = ShowNumber(height / isz.Value)
    End Sub

    ' The weight shown, in kg whatever the units show.
    Private Function ShownKg() As Double
        ' Reads back the rounded display text, so values derived from it carry the three-decimal
        ' rounding.
        Return If(imperial_units, Val(w_TextBox.Text) / 2.20462, Val(w_TextBox.Text))
    End Function

    Private Sub w_TextBox_TextChanged(sender As Object, e As EventArgs) Handles w_TextBox.TextChanged
        Dim weight = Val(w_TextBox.Text)
        wpi_txtbox.Text = ShowNumber(weight / (isl.Value * isw.Value * isz.Value))
        ' Example: ten pieces weighing 2.5 kg give 0.25 kg each. A weight of 7.4 kg is 29.6
        ' pieces, which rounds to 30.
        If w_per_pcs > 0 Then
            Count = CInt(Math.Round(ShownKg() / w_per_pcs))
            nr_textbox.Text = Count.ToString()
        End If
    End Sub

    Private Sub set_ten_btn_Click(sender As Object, e As EventArgs) Handles set_ten_btn.Click
        w_per_ten = ShownKg()
        w_per_pcs = w_per_ten / 10
    End Sub

    ''' <summary>
    ''' Makes the current net weight the tare, so the display drops to 0 until the load changes.
    ''' </summary>
    Private Sub tare_btn_Click(sender As Object, e As EventArgs) Handles tare_btn.Click
        tare = raw_weight - My.Settings.saved_tare
        tare_StatusLabel.Text = ShowMass(tare)
        ShowWeight()
    End Sub

    ''' <summary>
    ''' Stores the whole raw weight as the persisted zero. Afterwards the display shows 0 less any
    ''' session tare, for example -2 with a 2 kg tare.
    ''' </summary>
    Private Sub AutoCalibrationToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AutoCalibrationToolStripMenuItem.Click
        My.Settings.saved_tare = raw_weight
        My.Settings.Save()
        saved_tare_lbl.Text = ShowMass(My.Settings.saved_tare)
        ShowWeight()
    End Sub

    ''' <summary>
    ''' Needs a reading first. The raw x, y, z text becomes the persisted offset, so the current
    ''' object reads 0, 0, 0.
    ''' </summary>
    Private Sub AutoCalibrateDimensionsToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AutoCalibrateDimensionsToolStripMenuItem.Click
        If xyzw_split Is Nothing Then Return
        xcalib("cm") = xyzw_split(0)
        ycalib("cm") = xyzw_split(1)
        zcalib("cm") = xyzw_split(2)
        My.Settings.xcalib = xcalib("cm")
        My.Settings.ycalib = ycalib("cm")
        My.Settings.zcalib = zcalib("cm")
        My.Settings.Save()
        ShowReading()
    End Sub

    ''' <summary>
    ''' Only the display changes; raw_weight, tare and the offsets stay in cm and kg and are
    ''' reformatted from there.
    ''' </summary>
    Private Sub UnitsToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles UnitsToolStripMenuItem.Click
        imperial_units = Not imperial_units
        UnitsToolStripMenuItem.Text = If(imperial_units, "in, lb, ft3", "cm, kg, m3")
        vol_label.Text = If(imperial_units, "ft3", "m3")
        tare_StatusLabel.Text = ShowMass(tare)
        saved_tare_lbl.Text = ShowMass(My.Settings.saved_tare)
        ShowReading()
    End Sub

    Private Sub DimWeiLoginToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles DimWeiLoginToolStripMenuItem.Click
        ConfigurationToolStripMenuItem.Enabled = True
        AutoCalibrationToolStripMenuItem.Enabled = True
        AutoCalibrateDimensionsToolStripMenuItem.Enabled = True
        UnitsToolStripMenuItem.Enabled = True
    End Sub

    ''' <summary>
    ''' 18 fields in a fixed order: time, three dimensions, volume, weight, volumetric weight, seven
    ''' user values, the three divisors, and wpi. They are written as shown, in the current units,
    ''' with no unit column.
    ''' </summary>
    Private Sub log_btn_Click(sender As Object, e As EventArgs) Handles log_btn.Click
        Dim line = String.Join(";", Date.Now.ToString("yyyy-MM-dd HH:mm:ss"), x_textbox.Text, y_TextBox.Text, z_TextBox.Text,
                               vol_textbox.Text, w_TextBox.Text, vw_txtbox.Text,
                               user_value1_txtbox.Text, user_value2_txtbox.Text, user_value3_txtbox.Text, user_value4_txtbox.Text,
                               user_value5_txtbox.Text, user_value6_txtbox.Text, user_value7_txtbox.Text,
                               isl.Value, isw.Value, isz.Value, wpi_txtbox.Text)
        ' Creates the folder if it is not there, so the append does not fail on a new install. The
        ' append then creates the file on first use.
        Directory.CreateDirectory(My.Settings.csv_directory)
        File.AppendAllText(FILE_NAME, line & vbCrLf)
    End Sub

    ''' <summary>
    ''' Parses with the same invariant format ShowNumber writes. Empty text, a lone "-", zero and
    ''' negatives all give False.
    ''' </summary>
    Private Shared Function AboveZero(text As String) As Boolean
        Dim value As Double
        Return Double.TryParse(text, Globalization.NumberStyles.Float, Globalization.CultureInfo.InvariantCulture, value) AndAlso value > 0
    End Function

    ''' <summary>
    ''' Polled rather than tied to text changes, so the button follows every way the boxes can
    ''' change, including the camera file.
    ''' </summary>
    Private Sub register_Timer_Tick(sender As Object, e As EventArgs) Handles register_Timer.Tick
        log_btn.Enabled = AboveZero(x_textbox.Text) And AboveZero(y_TextBox.Text) And AboveZero(z_TextBox.Text) And AboveZero(w_TextBox.Text)
    End Sub

    Private Sub kbdTimer_Tick(sender As Object, e As EventArgs) Handles kbdTimer.Tick
        ' The high bit reports that Enter is down at poll time. Comparing with the previous poll
        ' means a held key logs once, on the press.
        Dim enterDown = (GetAsyncKeyState(Keys.Enter) And &H8000) <> 0
        If enterDown AndAlso Not buttonPressed AndAlso log_btn.Enabled Then log_btn.PerformClick()
        buttonPressed = enterDown
    End Sub

    ' Enter registers through kbdTimer alone: the focused button or box doesn't take it as well.
    Protected Overrides Function ProcessCmdKey(ByRef msg As Message, keyData As Keys) As Boolean
        ' Returning True consumes plain Enter. Enter with a modifier key has a different keyData
        ' value and goes to the base handler.
        Return keyData = Keys.Enter OrElse MyBase.ProcessCmdKey(msg, keyData)
    End Function

    Private Sub ViewCSVToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ViewCSVToolStripMenuItem.Click
        View_CSV.Show()
    End Sub

    Private Sub AdminLoginToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AdminLoginToolStripMenuItem.Click
        Admin.Show()
    End Sub

    Private Sub ConfigurationToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ConfigurationToolStripMenuItem.Click
        configuration.Show()
    End Sub

    Private Sub oemurlToolStripStatusLabel_Click(sender As Object, e As EventArgs) Handles oemurlToolStripStatusLabel.Click
        Try
            Process.Start(oemurlToolStripStatusLabel.Text)
        Catch ex As Exception
            MsgBox("Can't open " & oemurlToolStripStatusLabel.Text & ": " & ex.Message)
        End Try
    End Sub

    Private Sub bntStart_Click(sender As Object, e As EventArgs) Handles bntStart.Click
        VideoDevices = New FilterInfoCollection(FilterCategory.VideoInputDevice)
        ' Always the first video input device found.
        VideoCaptureSource = New VideoCaptureDevice(VideoDevices(0).MonikerString)
        VideoSourcePlayer1.VideoSource = VideoCaptureSource
        VideoSourcePlayer1.Start()
    End Sub

    Private Sub bntStop_Click(sender As Object, e As EventArgs) Handles bntStop.Click
        VideoSourcePlayer1.Stop()
    End Sub

    Private Sub bntSave_Click(sender As Object, e As EventArgs) Handles bntSave.Click
        Using frame = VideoSourcePlayer1.GetCurrentVideoFrame()
            If frame Is Nothing Then Return
            ' Named to the second, so two saves within one second write the same file.
            img = Date.Now.ToString("yyyyMMdd_HHmmss")
            frame.Save(Path.Combine(My.Settings.csv_directory, "camera", img & ".jpg"), Imaging.ImageFormat.Jpeg)
        End Using
    End Sub

    ''' <summary>The 3D camera program writes L,W,H,name (mm) to lwh after each result.</summary>
    Private Sub FileSystemWatcher1_Changed(sender As Object, e As FileSystemEventArgs) Handles FileSystemWatcher1.Changed
        ' One write can raise several Changed events; after a complete line is read, further
        ' events are skipped for a second.
        If Date.Now.Subtract(LastTimeFileWatcherEventRaised).TotalSeconds < 1 Then Return
        Dim lwh = File.ReadAllText(e.FullPath).Trim().Split(","c)
        ' The writer may not be done yet; its next change brings the whole line.
        If lwh.Length < 4 Then Return
        ' The timestamp is set only after a complete line, so a partial read does not block the
        ' complete one that follows.
        LastTimeFileWatcherEventRaised = Date.Now
        ' The file gives millimetres, so dividing by 10 gives cm before unit conversion; for
        ' example, 500 mm becomes 50 cm. The fourth field only has to be present.
        x_textbox.Text = ShowLength(Val(lwh(0)) / 10)
        y_TextBox.Text = ShowLength(Val(lwh(1)) / 10)
        z_TextBox.Text = ShowLength(Val(lwh(2)) / 10)
    End Sub

End Class
