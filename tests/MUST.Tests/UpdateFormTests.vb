''' <summary>
''' Points the shared update address at a temporary file and checks the update form's message for a
''' newer version, the current version and an unreadable file.
''' </summary>
Public Class UpdateFormTests

    Private Function Check(address As String) As String
        UpdateAddress = address
        ' Clearing the default instance makes Show build a fresh form that reads the address.
        Forms.UpdateForm = Nothing
        Forms.UpdateForm.Show()
        Return Forms.UpdateForm.UpdateLabel.Text
    End Function

    <Fact>
    Public Sub SaysWhetherANewerVersionIsAvailable()
        Dim file As String = IO.Path.GetTempFileName()

        IO.File.WriteAllText(file, "Version 9.9" & vbLf & "notes" & vbLf)
        Assert.Contains("newer version is available: Version 9.9", Check(file))
        IO.File.WriteAllText(file, Forms.StartForm.VersionLabel.Text & vbLf)
        Assert.Contains("newest version", Check(file))
        IO.File.Delete(file)
        Assert.Contains("could not be read", Check(file))
    End Sub

End Class
