Imports System.Net
Imports System.Net.Sockets

Public Class WebServerAPI


    Shared Sub Main()


        Try
            ' A bad address or port, or a port in use, throws before the labels change, and the
            ' message is shown with the stack trace.
            Dim ipadd As IPAddress = System.Net.IPAddress.Parse(My.Settings.ipaddress)
            Dim portnumber As String = My.Settings.port

            'Start internal webserver
            Dim listener As New TcpListener(ipadd, Int32.Parse(portnumber))
            listener.Start()
            Form1.ip_statuslable.Text = My.Settings.ipaddress
            Form1.port_statuslabel.Text = My.Settings.port

            Dim webs As New HTTPSession(listener)

            ' ProcessThread runs on its own thread, so Main returns at once.
            Dim serverThread As New System.Threading.Thread(AddressOf webs.ProcessThread)
            serverThread.Start()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

End Class
