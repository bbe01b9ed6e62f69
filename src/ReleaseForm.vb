''' <summary>
''' Fills an about/release dialog by copying author, title and subtitle from StartForm's labels,
''' writing a contact block whose first line is coloured, and building a change log from every row
''' of the SQLite Version table. The version label ends up showing the last row read, or keeps its
''' fixed text if no rows come back. Clicking either picture box opens a web page, and Button1
''' closes the form.
''' </summary>
Public Class ReleaseForm

    Private Sub ReleaseForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Copyright.Text = StartForm.AuthorLabel.Text
        ApplicationTitle.Text = StartForm.ApplicationTitle.Text
        SubTitleLabel.Text = StartForm.SubTitleLabel.Text

        PictureBox1.Cursor = Cursors.Hand
        PictureBox2.Cursor = Cursors.Hand
        Label2.Cursor = Cursors.Hand

        Version.Text = "Version 1.0 (18.02.2019)"

        ContactRichTextBox.BackColor = Color.White
        ContactRichTextBox.Text = "Dr. Jane Doe" + vbNewLine
        ' At this point the box holds only the first line, so selecting all colours just that
        ' line.
        ContactRichTextBox.SelectAll()
        ContactRichTextBox.SelectionColor = Color.FromArgb(57, 142, 196)
        ContactRichTextBox.DeselectAll()
        ' A zero-length selection at the end with SelectionColor reset makes every appended line
        ' use the normal fore colour.
        ContactRichTextBox.Select(ContactRichTextBox.TextLength, 0)
        ContactRichTextBox.SelectionColor = ContactRichTextBox.ForeColor
        ContactRichTextBox.AppendText("Example Research Centre" + vbNewLine)
        ContactRichTextBox.AppendText("Example Street 1" + vbNewLine)
        ContactRichTextBox.AppendText("12345 Example City, Germany" + vbNewLine)
        ContactRichTextBox.AppendText("Phone +49 0000 000-000" + vbNewLine)
        ContactRichTextBox.AppendText("jane.doe@research.example")

        ReleaseRichTextBox.BackColor = Color.White


        'Получаем список изменений
        Dim dbConnection As New SQLite.SQLiteConnection("Data Source=" + dbsource)
        Dim dbcmd As New SQLite.SQLiteCommand
        Dim DT As New DataTable

        Try
            Dim dbDatadapter As New SQLite.SQLiteDataAdapter
            DT.Clear()
            dbConnection.Open()

            dbcmd = New SQLite.SQLiteCommand("SELECT Date, Version, Note FROM Version", dbConnection)
            dbDatadapter.SelectCommand = dbcmd
            dbDatadapter.Fill(DT)
        Catch ex As Exception
            MsgBox(ex.ToString)
        Finally
            ' dbcmd was created at its declaration, so Dispose here never runs on Nothing.
            dbcmd.Dispose()
            dbConnection.Close()
            dbConnection.Dispose()
        End Try

        ' Each row appends a separator, a "version (date)" line and its note; Version.Text is
        ' overwritten on every pass, so the last row wins.
        For Each Row As Object In DT.Rows
            ReleaseRichTextBox.Text += "________________________________" + vbNewLine
            ReleaseRichTextBox.Text += Row.Item("Version") + " (" + Row.Item("Date") + ")" + vbNewLine
            ReleaseRichTextBox.Text += Row.Item("Note") + vbNewLine

            Version.Text = Row.Item("Version") + " (" + Row.Item("Date") + ")"
        Next

        ReleaseRichTextBox.DeselectAll()
        ' Putting the caret at the end before ScrollToCaret scrolls the log to its final entry.
        ReleaseRichTextBox.Select(ReleaseRichTextBox.Text.Length, 1)
        ReleaseRichTextBox.ScrollToCaret()
        ReleaseRichTextBox.Update()
        OKButton.Select()

    End Sub
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Me.Close()
    End Sub
    Private Sub PictureBox1_Click(sender As Object, e As EventArgs) Handles PictureBox1.Click
        System.Diagnostics.Process.Start("https://www.research.example/")
    End Sub

    Private Sub PictureBox2_Click(sender As Object, e As EventArgs) Handles PictureBox2.Click
        System.Diagnostics.Process.Start("https://www.partner.example/en/")
    End Sub
End Class
