' Stand-in for a webcam and the AForge library that reads it: one video input device whose
' frames are generated pictures with the time drawn on them. Only the members BraleTix calls.

Namespace AForge.Video

    Public Class NewFrameEventArgs
        Inherits EventArgs

        Public ReadOnly Property Frame As Bitmap

        Public Sub New(frame As Bitmap)
            Me.Frame = frame
        End Sub
    End Class

    Public Delegate Sub NewFrameEventHandler(sender As Object, eventArgs As NewFrameEventArgs)

    Public Interface IVideoSource
        Event NewFrame As NewFrameEventHandler
        Sub Start()
        Sub [Stop]()
    End Interface

End Namespace

Namespace AForge.Video.DirectShow

    Public Class FilterCategory
        Public Shared ReadOnly VideoInputDevice As Guid = New Guid("860BB310-5D01-11D0-BD3B-00A0C911CE86")
    End Class

    Public Class FilterInfo
        Public ReadOnly Property MonikerString As String

        Public Sub New(monikerString As String)
            Me.MonikerString = monikerString
        End Sub
    End Class

    ''' <summary>The devices of a category: the stand-in webcam is the one video input device.</summary>
    Public Class FilterInfoCollection
        Inherits System.Collections.ObjectModel.ReadOnlyCollection(Of FilterInfo)

        Public Sub New(category As Guid)
            ' Only the video input category gives a device here, always the same single fixed one,
            ' unlike AForge, which lists the devices DirectShow finds.
            MyBase.New(If(category = FilterCategory.VideoInputDevice,
                          {New FilterInfo("standin:webcam:0")}, New FilterInfo() {}))
        End Sub
    End Class

    ''' <summary>While running, raises NewFrame on its own thread about ten times a second.</summary>
    Public Class VideoCaptureDevice
        Implements AForge.Video.IVideoSource

        Private ReadOnly source As String
        Private thread As System.Threading.Thread
        Private running As Boolean

        Public Event NewFrame As AForge.Video.NewFrameEventHandler Implements AForge.Video.IVideoSource.NewFrame

        Public Sub New(deviceMoniker As String)
            source = deviceMoniker
        End Sub

        Public Sub Start() Implements AForge.Video.IVideoSource.Start
            If running Then Return
            running = True
            thread = New System.Threading.Thread(AddressOf Capture) With {.IsBackground = True}
            thread.Start()
        End Sub

        Public Sub [Stop]() Implements AForge.Video.IVideoSource.Stop
            running = False
            If thread IsNot Nothing AndAlso thread IsNot System.Threading.Thread.CurrentThread Then thread.Join()
            thread = Nothing
        End Sub

        Private Sub Capture()
            While running
                ' Frames are drawn at 320 by 240 with the current time and the moniker, and no
                ' camera is opened, unlike AForge, whose frames come from the device.
                Using frame As New Bitmap(320, 240)
                    Using g As Graphics = Graphics.FromImage(frame)
                        g.Clear(Color.DarkSlateGray)
                        g.DrawString(Date.Now.ToString("HH:mm:ss.fff"), New Font(FontFamily.GenericSansSerif, 20), Brushes.White, 20, 100)
                        g.DrawString(source, New Font(FontFamily.GenericSansSerif, 9), Brushes.LightGray, 20, 200)
                    End Using
                    RaiseEvent NewFrame(Me, New AForge.Video.NewFrameEventArgs(frame))
                End Using
                System.Threading.Thread.Sleep(100)
            End While
        End Sub
    End Class

End Namespace

Namespace AForge.Controls

    ''' <summary>Shows the frames of its video source.</summary>
    Public Class VideoSourcePlayer
        Inherits Control

        Private ReadOnly frameLock As New Object
        Private currentFrame As Bitmap
        Private sourceValue As AForge.Video.IVideoSource

        Public Sub New()
            DoubleBuffered = True
            BackColor = Color.Black
        End Sub

        Public Property VideoSource As AForge.Video.IVideoSource
            Get
                Return sourceValue
            End Get
            Set(value As AForge.Video.IVideoSource)
                If sourceValue IsNot Nothing Then RemoveHandler sourceValue.NewFrame, AddressOf OnNewFrame
                sourceValue = value
                If sourceValue IsNot Nothing Then AddHandler sourceValue.NewFrame, AddressOf OnNewFrame
            End Set
        End Property

        Public Sub Start()
            If sourceValue IsNot Nothing Then sourceValue.Start()
        End Sub

        Public Sub [Stop]()
            If sourceValue IsNot Nothing Then sourceValue.Stop()
        End Sub

        ''' <summary>A copy of the frame shown now, or Nothing before the first frame.</summary>
        Public Function GetCurrentVideoFrame() As Bitmap
            SyncLock frameLock
                Return If(currentFrame Is Nothing, Nothing, CType(currentFrame.Clone(), Bitmap))
            End SyncLock
        End Function

        Private Sub OnNewFrame(sender As Object, eventArgs As AForge.Video.NewFrameEventArgs)
            SyncLock frameLock
                If currentFrame IsNot Nothing Then currentFrame.Dispose()
                currentFrame = CType(eventArgs.Frame.Clone(), Bitmap)
            End SyncLock
            If IsHandleCreated Then BeginInvoke(New MethodInvoker(AddressOf Invalidate))
        End Sub

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            MyBase.OnPaint(e)
            SyncLock frameLock
                If currentFrame IsNot Nothing Then e.Graphics.DrawImage(currentFrame, ClientRectangle)
            End SyncLock
        End Sub
    End Class

End Namespace
