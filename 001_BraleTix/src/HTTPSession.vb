Imports System.Net.Sockets
Imports System.Text

''' <summary>
''' The web API that WebServerAPI.Main starts: every HTTP request is answered with the values the
''' main window shows, as length;width;height;weight;volume;vol. weight in text/plain.
''' </summary>
Public Class HTTPSession
    Private ReadOnly listener As TcpListener
    ' Taken on the UI thread that makes the session; the server thread reads through it.
    Private ReadOnly window As Form1

    Public Sub New(listener As TcpListener)
        Me.listener = listener
        window = Form1
    End Sub

    Public Sub ProcessThread()
        ' The server must not keep the program alive once the main window has closed.
        Threading.Thread.CurrentThread.IsBackground = True
        While True
            Using client As TcpClient = listener.AcceptTcpClient()
                Try
                    Dim stream As NetworkStream = client.GetStream()
                    Dim reader As New IO.StreamReader(stream, Encoding.ASCII)
                    Dim line As String = reader.ReadLine()
                    While Not String.IsNullOrEmpty(line)
                        line = reader.ReadLine()
                    End While
                    Dim body As Byte() = Encoding.UTF8.GetBytes(CStr(window.Invoke(New Func(Of String)(AddressOf ReadValues))))
                    Dim head As Byte() = Encoding.ASCII.GetBytes("HTTP/1.1 200 OK" & vbCrLf & "Content-Type: text/plain; charset=utf-8" & vbCrLf &
                                                                "Content-Length: " & body.Length & vbCrLf & "Connection: close" & vbCrLf & vbCrLf)
                    stream.Write(head, 0, head.Length)
                    stream.Write(body, 0, body.Length)
                Catch ex As IO.IOException
                    ' The client went away; wait for the next one.
                End Try
            End Using
        End While
    End Sub

    Private Function ReadValues() As String
        Return String.Join(";", window.x_textbox.Text, window.y_TextBox.Text, window.z_TextBox.Text,
                           window.w_TextBox.Text, window.vol_textbox.Text, window.vw_txtbox.Text)
    End Function
End Class
