''' <summary>
''' Reads a semicolon-separated file from the configured CSV folder into the grid when the form
''' loads, one row per line.
''' </summary>
Public Class View_CSV
    Private Sub View_CSV_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        Dim reader As New System.IO.StreamReader(My.Settings.csv_directory & "\zallatec.csv")

        Dim lines As String = ""
        While reader.Peek <> -1

            lines = reader.ReadLine

            ' The header line is split and added as an ordinary row too.
            Dim heading As String() = Split(lines, ";")

            DataGridView1.Rows.Add(heading)

        End While

        reader.Close()
        reader = Nothing
    End Sub
End Class
