Imports System.Net
Imports System.Threading

''' <summary>
''' Starts BraleTix once, as its own start does (My.Application with Form1 as the main form), on a
''' thread of its own, with csv_directory in a fresh folder and the web API on a free port.
''' </summary>
Public Class StationFixture
    Implements IDisposable

    Public ReadOnly Folder As String = Path.Combine(Path.GetTempPath(), "braletix-" & Guid.NewGuid().ToString("N"))
    Public ReadOnly Port As Integer
    Public Window As BraleTix.Form1
    Private ReadOnly started As New ManualResetEvent(False)
    Private ReadOnly ui As New Thread(AddressOf RunProgram)

    Public Sub New()
        Directory.CreateDirectory(Folder)
        Dim probe As New Sockets.TcpListener(IPAddress.Loopback, 0)
        probe.Start()
        Port = CType(probe.LocalEndpoint, IPEndPoint).Port
        probe.Stop()
        ui.SetApartmentState(ApartmentState.STA)
        ui.IsBackground = True
        ui.Start()
        If Not started.WaitOne(60000) Then Throw New TimeoutException("BraleTix did not start")
    End Sub

    Private Sub RunProgram()
        Dim settings = BraleTix.My.MySettings.Default
        settings.adminwebcam = True
        settings.camera = True
        settings.csv_directory = Folder
        settings.saved_tare = 0
        settings.xcalib = "0"
        settings.ycalib = "0"
        settings.zcalib = "0"
        settings.Save()
        ' The device stand-ins make their ports here, where the program opens COM3 and COM4.
        Environment.CurrentDirectory = Folder
        settings.port = Port.ToString()
        AddHandler Application.Idle, AddressOf FirstIdle
        BraleTix.My.MyProject.Application.Run(New String() {})
    End Sub

    ''' <summary>Ends the devices and the program, and removes the folder.</summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        For Each stand_in In devices.Values
            stand_in.StandardInput.Close()
            stand_in.WaitForExit(10000)
        Next
        OnUi(Sub() Window.Close())
        ui.Join(10000)
        Directory.Delete(Folder, True)
    End Sub

    Private Sub FirstIdle(sender As Object, e As EventArgs)
        RemoveHandler Application.Idle, AddressOf FirstIdle
        Window = BraleTix.My.MyProject.Forms.Form1
        started.Set()
    End Sub

    Private ReadOnly devices As New Dictionary(Of String, Process)

    ''' <summary>
    ''' The stand-in device on a port (stubs/serial/device.sh): what is written here reaches the
    ''' program through the port.
    ''' </summary>
    Public Function Device(port As String) As StreamWriter
        If Not devices.ContainsKey(port) Then
            Dim script = Path.Combine(RepoRoot(), "stubs", "serial", "device.sh")
            Dim start As New ProcessStartInfo("bash", script & " " & port) With {
                .UseShellExecute = False, .RedirectStandardInput = True, .WorkingDirectory = Folder}
            devices(port) = Process.Start(start)
            devices(port).StandardInput.AutoFlush = True
            Dim deadline = Date.Now.AddSeconds(10)
            While Not File.Exists(Path.Combine(Folder, port)) AndAlso Date.Now < deadline
                Thread.Sleep(50)
            End While
        End If
        Return devices(port).StandardInput
    End Function

    Public Shared Function RepoRoot() As String
        Dim dir As New DirectoryInfo(AppDomain.CurrentDomain.BaseDirectory)
        While Not Directory.Exists(Path.Combine(dir.FullName, "stubs"))
            dir = dir.Parent
        End While
        Return dir.FullName
    End Function

    ''' <summary>Runs f on the program's UI thread and returns what it gives.</summary>
    Public Function OnUi(Of T)(f As Func(Of T)) As T
        Return CType(Window.Invoke(f), T)
    End Function

    Public Sub OnUi(a As Action)
        Window.Invoke(a)
    End Sub

    ''' <summary>Waits for a message box to open, closes it and gives its text.</summary>
    Public Function CloseMessageBox() As String
        Dim deadline = Date.Now.AddSeconds(20)
        While Date.Now < deadline
            Dim text = OnUi(Function()
                                For Each f As Form In Application.OpenForms
                                    If f.GetType().Name = "MessageBoxForm" Then
                                        Dim shown = String.Join(" ", f.Controls.Cast(Of Control)().Select(Function(c) c.Text)) & " " & GetMessage(f)
                                        f.Close()
                                        Return shown
                                    End If
                                Next
                                Return Nothing
                            End Function)
            If text IsNot Nothing Then Return text
            Thread.Sleep(50)
        End While
        Throw New TimeoutException("no message box")
    End Function

    Private Shared Function GetMessage(f As Form) As String
        Dim field = f.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
        Return If(field Is Nothing, "", CStr(field.GetValue(f)))
    End Function

    ''' <summary>
    ''' Loads a second main window, as a restart would, from the settings now saved. Its web API
    ''' can't take the port the running one holds, and says so in a message box.
    ''' </summary>
    Public Function LoadAnotherWindow() As BraleTix.Form1
        BraleTix.My.MySettings.Default.Reload()
        Dim again = OnUi(Function() New BraleTix.Form1())
        ' Added after Form1's own handler, this one tells that Form1_Load has ended.
        Dim loaded As New ManualResetEvent(False)
        AddHandler again.Load, Sub() loaded.Set()
        Window.BeginInvoke(New Action(AddressOf again.Show))
        CloseMessageBox()
        loaded.WaitOne(10000)
        Return again
    End Function

    ''' <summary>Waits until the condition, read on the UI thread, holds.</summary>
    Public Function WaitFor(condition As Func(Of Boolean), Optional seconds As Integer = 10) As Boolean
        Dim deadline = Date.Now.AddSeconds(seconds)
        While Date.Now < deadline
            If OnUi(condition) Then Return True
            Thread.Sleep(50)
        End While
        Return False
    End Function
End Class

<CollectionDefinition("station")>
Public Class StationCollection
    Implements ICollectionFixture(Of StationFixture)
End Class
