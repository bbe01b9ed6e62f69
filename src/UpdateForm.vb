''' <summary>
''' On load, downloads the text at UpdateAddress, takes its first line as the newest version and
''' compares it with StartForm's VersionLabel text. It writes the result into UpdateLabel, or shows
''' the download error instead. OK closes the form.
''' </summary>
Public Class UpdateForm

    Private Sub UpdateForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim NewestVersion As String

        ' The first line of the text at the update address names the newest released version.
        Try
            Using client As New System.Net.WebClient
                ' Splitting on CR and LF separately handles both line-ending styles. Item 0 is the
                ' text before the first break, trimmed.
                NewestVersion = client.DownloadString(UpdateAddress).Split({vbCr, vbLf}, StringSplitOptions.None)(0).Trim
            End Using
        Catch ex As Exception
            UpdateLabel.Text = "The update address " & UpdateAddress & " could not be read:" & vbNewLine & ex.Message
            Return
        End Try

        If NewestVersion = StartForm.VersionLabel.Text Then
            UpdateLabel.Text = "You are using the newest version (" & NewestVersion & ")."
        Else
            UpdateLabel.Text = "A newer version is available: " & NewestVersion & " (you are using " & StartForm.VersionLabel.Text & ")."
        End If
    End Sub

    Private Sub OKButton_Click(sender As Object, e As EventArgs) Handles OKButton.Click
        Me.Close()
    End Sub
End Class
