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

    Dim FILE_NAME As String
    Dim serial_data As String
    ''' <summary>
    ''' Holds the pieces of one split serial line. A short or partial line yields fewer elements,
    ''' and indexing past the end throws.
    ''' </summary>
    Dim xyzw_split() As String
    Dim w_per_ten As Double 'weight per 10mm
    Dim w_per_pcs As Double
    Dim Count As Integer
    Dim x1, y1, x2, y2 As Integer
    Dim img As String
    Dim vw As Double ' volumetric weight
    ''' <summary>
    ''' VideoCaptureDevice captures on its own thread and raises NewFrame there, not on the UI
    ''' thread.
    ''' </summary>
    Dim VideoCaptureSource As VideoCaptureDevice
    Dim VideoDevices As FilterInfoCollection
    ''' <summary>
    ''' Calibration values are kept as strings, so each numeric use must parse them and can fail on
    ''' malformed text.
    ''' </summary>
    Private xcalib As Dictionary(Of String, String)
    Private ycalib As Dictionary(Of String, String)
    Private zcalib As Dictionary(Of String, String)
    ''' <summary>
    ''' With no As clause this field is Object, so whatever is stored is boxed and every use of it
    ''' is late-bound.
    ''' </summary>
    Dim buttonPressed ' object to check if mouse button is pressed
    ''' <summary>
    ''' GetAsyncKeyState reads the key's physical state at the moment of the call, not from the
    ''' message queue. It therefore works from a timer even when the form lacks focus. The high bit
    ''' of the result means the key is down now.
    ''' </summary>
    Public Declare Function GetAsyncKeyState Lib "user32" (ByVal vKey As Keys) As Integer
    ''' <summary>
    ''' FileSystemWatcher can raise several Changed events for one write. Comparing against this
    ''' time lets repeats within a short window be ignored.
    ''' </summary>
    Public LastTimeFileWatcherEventRaised As System.DateTime

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Windows Forms timers tick on the UI thread, so Tick handlers may use controls directly but
    ''' block the form while they run.
    ''' </summary>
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
    ''' <summary>
    ''' Without a SynchronizingObject, this watcher raises its events on a thread-pool thread as
    ''' well.
    ''' </summary>
    Friend WithEvents FileSystemWatcher1 As System.IO.FileSystemWatcher
    Friend WithEvents WeightTimer As System.Windows.Forms.Timer

    Private WithEvents bntStop As System.Windows.Forms.Button
    Private WithEvents bntStart As System.Windows.Forms.Button
    Private WithEvents bntSave As System.Windows.Forms.Button

    Private Sub Form1_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        WebServerAPI.Main()
        FILE_NAME = My.Settings.csv_directory & "\zallatec.csv"
        If My.Settings.adminwebcam And My.Settings.camera Then
            bntStart.Visible = True
            bntStop.Visible = True
            bntSave.Visible = True
            FileSystemWatcher1.Path = My.Settings.csv_directory
            FileSystemWatcher1.EnableRaisingEvents = True
        End If
    End Sub

End Class
