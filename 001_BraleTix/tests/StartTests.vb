Imports System.Net.Http

<Collection("station")>
Public Class StartTests
    Private ReadOnly station As StationFixture

    Public Sub New(station As StationFixture)
        Me.station = station
    End Sub

    <Fact>
    Public Sub MainWindowStartsAndWebApiAnswersWithItsValues()
        Dim w = station.Window
        Assert.True(station.OnUi(Function() w.Visible))
        ' The status bar shows the address and the port the fixture chose for the web API.
        Assert.Equal("127.0.0.1", station.OnUi(Function() w.ip_statuslable.Text))
        Assert.Equal(station.Port.ToString(), station.OnUi(Function() w.port_statuslabel.Text))
        station.OnUi(Sub()
                         w.x_textbox.Text = "40"
                         w.y_TextBox.Text = "30"
                         w.z_TextBox.Text = "20"
                         w.w_TextBox.Text = "2.5"
                     End Sub)
        ' Volume and volumetric weight are taken from the window, since the API is expected to
        ' send them exactly as shown.
        Dim expected = station.OnUi(Function() String.Join(";", "40", "30", "20", "2.5", w.vol_textbox.Text, w.vw_txtbox.Text))
        Using client As New HttpClient()
            ' One GET on the root path; HTTPSession reads the request's header lines and answers
            ' any request the same way.
            Dim answer = client.GetAsync("http://127.0.0.1:" & station.Port & "/").Result
            Assert.True(answer.IsSuccessStatusCode)
            Assert.Equal("text/plain", answer.Content.Headers.ContentType.MediaType)
            Assert.Equal(expected, answer.Content.ReadAsStringAsync().Result)
        End Using
    End Sub
End Class
