Public Class Dialog6

    ''' <summary>
    ''' Opens the download page named on the first line of UPD.txt, the way the Donate item opens
    ''' its page. A failure to start it is ignored.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Try
            Process.Start(System.IO.File.ReadAllLines(My.Application.Info.DirectoryPath & "\UPD.txt")(0))
        Catch ex As Exception
        End Try
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Me.Close()
    End Sub

End Class
