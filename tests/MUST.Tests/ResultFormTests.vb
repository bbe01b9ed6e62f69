''' <summary>
''' Tests ResultForm as opened by CalButton on the Harness emissions. They check chart series and
''' point counts, the pie labels, the Level III table and report headings, and that MainForm is
''' disabled until Cancel. They also cover leaving out emission-free rows, the relative views
''' summing to 100, copying the report, and hiding a series by unchecking its compartment.
''' </summary>
Public Class ResultFormTests

    ''' <summary>
    ''' Harness clears the default ResultForm when it opens the main form, so the instance read
    ''' after this click is the one the click filled.
    ''' </summary>
    Private Function Calculate() As ResultForm
        OpenWithEmissions(TwoRows).CalButton.PerformClick()
        Return Forms.ResultForm
    End Function

    <Fact>
    Public Sub CalculateShowsChartsTableAndReportUntilCancel()
        Dim result As ResultForm = Calculate()
        Assert.False(Forms.MainForm.Enabled)

        For Each chart In {result.ResultChart, result.DegChart}
            Assert.Equal(6, chart.Series.Count)
            Assert.All(chart.Series, Sub(s) Assert.Equal(NewStudy.EntriesResult, s.Points.Count))
        Next
        Assert.Equal(6, result.EmissionChart.Series.Count)
        Assert.All(result.EmissionChart.Series, Sub(s) Assert.Equal(2, s.Points.Count))
        Assert.Equal(CompartmentNames.Take(6), result.ResultPieChart.Series(0).Points.Select(Function(p) p.AxisLabel))
        Assert.Equal(2, result.MackayIIIDataGridView.RowCount)
        Assert.Contains("Level III steady state distributions (%)", result.ReportRichTextBox.Text)
        Assert.Contains("Checking mass balance (kg)", result.ReportRichTextBox.Text)

        result.CancButton.PerformClick()
        Assert.True(Forms.MainForm.Enabled)
    End Sub

    <Fact>
    Public Sub RowsWithoutEmissionAreLeftOutOfTheTimePointsAndTable()
        ' The first row has no emission in any compartment, so only time 2 should reach the
        ' time-point list, the table and the pie.
        OpenWithEmissions(New Double() {0, 0, 0, 0, 0, 0, 0}, TwoRows(1)).CalButton.PerformClick()
        Dim result As ResultForm = Forms.ResultForm

        Assert.Equal({"2"}, result.TimePointComboBox.Items.Cast(Of String))
        Assert.Equal(1, result.MackayIIIDataGridView.RowCount)
        Assert.Equal("2", result.MackayIIIDataGridView.Item(0, 0).Value)
        ' The pie shows study row 1, the row at time 2, with compartment 3 at point index 2.
        Assert.Equal(SteadyState(1, 3), result.ResultPieChart.Series(0).Points(2).YValues(0))
    End Sub

    <Fact>
    Public Sub RelativeViewsPlotSharesUpTo100()
        Dim result As ResultForm = Calculate()
        result.OutputComboBox.SelectedIndex = 1
        result.EmissionComboBox.SelectedIndex = 1
        result.DegComboBox.SelectedIndex = 1

        For Each chart In {result.ResultChart, result.EmissionChart, result.DegChart}
            ' In the relative views the Y maximum is fixed at 100, and the six series' values at
            ' the last point sum to 100.
            Assert.Equal(100, chart.ChartAreas(0).AxisY.Maximum)
            Dim last As Integer = chart.Series(0).Points.Count - 1
            Assert.Equal(100, chart.Series.Sum(Function(s) s.Points(last).YValues(0)), 6)
        Next
    End Sub

    <Fact>
    Public Sub CopyOnTheReportTabPutsTheReportOnTheClipboard()
        Dim result As ResultForm = Calculate()
        ' Tab 4 is the report, and copying acts on the selected tab.
        result.ResultTabControl.SelectedIndex = 4
        result.KopierenToolStripButton.PerformClick()

        Assert.Equal(result.ReportRichTextBox.Text, Clipboard.GetText())
    End Sub

    <Fact>
    Public Sub UncheckingACompartmentHidesItsSeries()
        Dim result As ResultForm = Calculate()
        result.CompartmentsCheckedListBox.SetItemChecked(1, False)
        ' Index 1 is Water. Only that series is disabled, and Air stays visible.
        result.CompartmentsCheckedListBox.SelectedIndex = 1

        Assert.False(result.ResultChart.Series("Water").Enabled)
        Assert.True(result.ResultChart.Series("Air").Enabled)
    End Sub

End Class
