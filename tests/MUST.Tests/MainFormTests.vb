''' <summary>
''' Tests the main form on the model database opened by Harness. They cover the title and list
''' contents on load, and the environment and substance grids after choosing entries. They also
''' cover substance lookup when rowids do not start at 1, pasting into a selected block, and the
''' release list with its version line.
''' </summary>
Public Class MainFormTests

    <Fact>
    Public Sub LoadsWithTheTitleScenariosAndSubstances()
        Dim main As MainForm = OpenMainForm()

        Assert.Equal(Forms.StartForm.ApplicationTitle.Text, main.Text)
        Assert.Equal({"EU regional", "Germany regional"}, main.LocationComboBox.Items.Cast(Of String))
        Assert.Equal({"Lindane", "Benzo[a]pyrene", "PCB-153"}, main.SubstanceComboBox.Items.Cast(Of String))
    End Sub

    <Fact>
    Public Sub ChoosingAScenarioAndASubstanceShowsTheirData()
        Dim main As MainForm = OpenMainForm()
        main.LocationComboBox.SelectedIndex = 1
        main.SubstanceComboBox.SelectedIndex = 1

        ' Values are read from the Val column by row index, so a change in row order breaks these
        ' checks.
        Assert.Equal(16, main.EnvDataGridView.RowCount)
        Assert.Equal(357000.0, CDbl(main.EnvDataGridView.Item("Val", 1).Value))
        Assert.Equal(283.0, CDbl(main.EnvDataGridView.Item("Val", 12).Value))
        Assert.Equal(252.3, CDbl(main.SubDataGridView.Item("Val", 0).Value))
        Assert.Equal(550000.0, CDbl(main.SubDataGridView.Item("Val", 4).Value))

        ' With the first substance deleted, the rowids start at 2.
        Dim database As String = IO.Path.GetTempFileName()
        IO.File.Copy(SourcePath, database, True)
        ' Runs the sqlite3 command-line tool, which must be found on the path. WaitForExit makes
        ' sure the row is gone before the form opens the copy.
        Process.Start("sqlite3", database & " ""DELETE FROM Substances WHERE rowid = 1""").WaitForExit()
        main = OpenMainForm(database)
        ' The substance stored with rowid 2 must now come first and show the same 252.3 as before.
        ' So the data must follow the rowid, not the list position.
        Assert.Equal("Benzo[a]pyrene", main.SubstanceComboBox.SelectedItem)
        Assert.Equal(252.3, CDbl(main.SubDataGridView.Item("Val", 0).Value))
        IO.File.Delete(database)
    End Sub

    <Fact>
    Public Sub PasteFillsTheSelectedBlockFromItsTopLeftCell()
        Dim main As MainForm = OpenWithEmissions(TwoRows)
        Dim grid As DataGridView = main.EmissionDataGridView
        grid.CurrentCell = grid.Item(1, 0)
        grid.Item(2, 1).Selected = True
        Clipboard.SetText("7" & vbTab & "8" & vbCrLf)
        main.PasteToolStripMenuItem.PerformClick()

        ' The clipboard holds one row of two values, but the block is two by two. Row 0 becomes 7
        ' and 8, and row 1 keeps 1000 and 4000.
        Assert.Equal({7.0, 8.0, 1000.0, 4000.0}, {grid.Item(1, 0).Value, grid.Item(2, 0).Value, grid.Item(1, 1).Value, grid.Item(2, 1).Value}.Select(Function(v) CDbl(v)))
    End Sub

    <Fact>
    Public Sub AboutListsTheReleasesAndShowsTheLastAsTheVersion()
        OpenMainForm()
        Forms.ReleaseForm = Nothing
        Forms.ReleaseForm.Show()

        Assert.Contains("Version 0.9 (01.10.2018)", Forms.ReleaseForm.ReleaseRichTextBox.Text)
        Assert.Contains("Version 1.0 (18.02.2019)", Forms.ReleaseForm.ReleaseRichTextBox.Text)
        Assert.Equal(Forms.StartForm.VersionLabel.Text & " (18.02.2019)", Forms.ReleaseForm.Version.Text)
    End Sub

End Class
