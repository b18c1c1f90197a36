<Collection("station")>
Public Class ViewCsvTests
    Private ReadOnly station As StationFixture

    Public Sub New(station As StationFixture)
        Me.station = station
    End Sub

    <Fact>
    Public Sub EachLineOfTheCsvBecomesARowInColumnOrder()
        File.WriteAllLines(Path.Combine(station.Folder, "zallatec.csv"),
                           {"2026-12-15 10:00:00;40;30;20;0.024;2.5;4.8;a;b;c;d;e;f;g;1;1;1;2.5",
                            "2026-12-15 10:01:00;10;10;10;0.001;1;0.2;;;;;;;;2;1;1;0.5"})
        Dim rows = station.OnUi(Function()
                                    Using view As New BraleTix.View_CSV()
                                        view.Show()
                                        Return view.DataGridView1.Rows.Cast(Of DataGridViewRow)().
                                            Select(Function(r) String.Join(";", r.Cells.Cast(Of DataGridViewCell)().Select(Function(c) c.Value))).ToList()
                                    End Using
                                End Function)
        Assert.Equal(2, rows.Count)
        Assert.Equal("2026-12-15 10:00:00;40;30;20;0.024;2.5;4.8;a;b;c;d;e;f;g;1;1;1;2.5", rows(0))
        Assert.StartsWith("2026-12-15 10:01:00;10;10;10", rows(1))
    End Sub
End Class
