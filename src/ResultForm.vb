' Shows the results of a finished simulation in one form: line charts of compartment mass or
' concentration over time, a pie chart of the steady-state split at a chosen time point, a stacked
' emission chart, a loss chart and a text report. On load it first turns the shared absolute
' result tables into percentage tables, then draws every chart, then sets the combo boxes. Setting
' the combo boxes fires the change handlers, which refill the chart series, so the charts must
' exist before any selection is made. Toolbar handlers save, print or copy whatever the selected
' tab shows; they pick the chart by tab index: 0 emission, 1 pie, 2 result, 3 loss and 4 report.
Imports System.Windows.Forms
Public Class ResultForm

    ''' <summary>
    ''' Folder of the last save, kept so the "save all" folder dialog opens there next time; it
    ''' starts empty until a save succeeds.
    ''' </summary>
    Dim RememberMyLastPath As String
    ''' <summary>
    ''' Label of each emission time point, indexed like the emission rows. The pie chart handler
    ''' searches it to turn the selected combo text back into a row index.
    ''' </summary>
    Dim TimePointNames(1000) As String
    ''' <summary>
    ''' These percentage tables start at 10001 × 7, but CalculateRelResult replaces each one with
    ''' the array that CalculateRelativeData returns.
    ''' </summary>
    Dim relResult_Mass(10000, 6) As Double
    Dim relResult_Concentration(10000, 6) As Double
    Dim relResult_Degradation(10000, 6) As Double
    Dim relResult_Export(10000, 6) As Double
    Dim relResult_Disappearance(10000, 6) As Double
    ''' <summary>
    ''' The size is read from NumEmissionData when the form instance is built, so that count must
    ''' already be set by then. The array has NumEmissionData + 1 rows, because Visual Basic bounds
    ''' are inclusive.
    ''' </summary>
    Dim EmissionData(NewStudy.SubstanceData.NumEmissionData, 6) As Double
    Dim rel_EmissionData(NewStudy.SubstanceData.NumEmissionData, 6) As Double

    ''' <summary>
    ''' Re-enables and focuses MainForm however this form is closed, whether by the window's close
    ''' box or by CancButton.
    ''' </summary>
    Private Sub ResultForm_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        MainForm.Enabled = True
        MainForm.Focus()
    End Sub

    ''' <summary>
    ''' Fills the five percentage tables and the two emission tables that the charts and the
    ''' check-list handlers read. It must run before any Draw method or combo handler touches them.
    ''' </summary>
    Sub CalculateRelResult()
        ' Each call reads the same number of rows, EntriesResult, so all percentage tables line up
        ' row for row with the absolute ones.
        relResult_Mass = CalculateRelativeData(Result_Mass, NewStudy.EntriesResult)
        relResult_Concentration = CalculateRelativeData(Result_Concentration, NewStudy.EntriesResult)
        relResult_Degradation = CalculateRelativeData(Result_Degradation, NewStudy.EntriesResult)
        relResult_Disappearance = CalculateRelativeData(Result_Disappearance, NewStudy.EntriesResult)
        relResult_Export = CalculateRelativeData(Result_Export, NewStudy.EntriesResult)

        For i As Integer = 0 To NewStudy.SubstanceData.NumEmissionData - 1
            ' Column 0 holds the time of the emission row and is copied as is. Only columns 1 to 6
            ' are scaled.
            EmissionData(i, 0) = NewStudy.SubstanceData(i, 0)
            rel_EmissionData(i, 0) = NewStudy.SubstanceData.relEmission(i, 0)
            For j As Integer = 1 To 6
                ' Scales each rate by MolarMass / 1000 and by 24 × 365 = 8760. For example, 2 with
                ' MolarMass 100 gives 2 × 0.1 × 8760 = 1752.
                EmissionData(i, j) = NewStudy.SubstanceData(i, j) * (NewStudy.SubstanceData.MolarMass / 1000) * 24 * 365
                rel_EmissionData(i, j) = NewStudy.SubstanceData.relEmission(i, j)
            Next
        Next

    End Sub

    ''' <summary>
    ''' Turns each row of a table (column 0 = time, columns 1–6 = compartments) into compartment
    ''' percentages of that row's total. Column 0 is carried over unchanged, and rows from NumData
    ''' onward are left at zero.
    ''' </summary>
    Function CalculateRelativeData(ByVal Data(,) As Double, ByVal NumData As Integer) As Double(,)
        ' One running sum per row. The loop adds columns 1 to 6 by offsetting j, which runs from 0
        ' to 5, by one.
        Dim SumData(NumData) As Double
        For i = 0 To NumData - 1
            For j = 0 To 5
                SumData(i) += Data(i, j + 1)
            Next
        Next

        ' The returned array has NumData + 1 rows and 7 columns, so its shape matches what the
        ' chart loops index.
        Dim RelData(NumData, 6) As Double
        For i = 0 To NumData - 1
            RelData(i, 0) = Data(i, 0)
            For j = 0 To 5
                ' Example: a row of 2, 3, 5, 0, 0, 0 sums to 10 and becomes 20, 30, 50, 0, 0, 0. A
                ' row whose six values sum to zero gives NaN, because 0/0 in Double arithmetic is
                ' NaN.
                RelData(i, j + 1) = 100 * (Data(i, j + 1) / SumData(i))
            Next
        Next
        Return RelData
    End Function

    ''' <summary>
    ''' The order here matters. Data comes first, then ResultChart, whose series colors the pie and
    ''' emission charts copy, then the other charts, then the report, and last the combo selections,
    ''' whose handlers index chart series that must already exist.
    ''' </summary>
    Private Sub ResultForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        TabPage1.Text = "Steady State Chart"
        TabPage2.Text = "Result Chart"
        TabPage3.Text = "Report"
        TabPage5.Text = "Disappearance Chart"
        TabPage4.Text = "Emission Chart"
        OutputComboBox.Items.Add("Absolute")
        OutputComboBox.Items.Add("Relative")
        EmissionComboBox.Items.Add("Absolute")
        EmissionComboBox.Items.Add("Relative")
        DegComboBox.Items.Add("Absolute")
        DegComboBox.Items.Add("Relative")
        LossComboBox.Items.Add("Degradation")
        LossComboBox.Items.Add("Disappearance")
        LossComboBox.Items.Add("Export")
        ResultComboBox.Items.Add("Concentration")
        ResultComboBox.Items.Add("Mass")

        ' All six compartments start checked in each list, so every series begins visible.
        For i = 0 To 5
            CompartmentsCheckedListBox.Items.Add(CompartmentNames(i))
            CompartmentsCheckedListBox.SetItemChecked(i, True)
            EmissionCheckedListBox.Items.Add(CompartmentNames(i))
            EmissionCheckedListBox.SetItemChecked(i, True)
            DegCheckedListBox.Items.Add(CompartmentNames(i))
            DegCheckedListBox.SetItemChecked(i, True)
        Next
        ' Puts the emission check list at the same point as the compartments check list.
        EmissionCheckedListBox.Location = CompartmentsCheckedListBox.Location


        ' Every emission row gets a label in TimePointNames. Only rows for which NewStudy(i) is
        ' above zero are offered in TimePointComboBox, which is the same filter the data grid uses
        ' for its rows.
        For i = 0 To NewStudy.SubstanceData.NumEmissionData - 1
            TimePointNames(i) = NewStudy.SubstanceData.relEmission(i, 0).ToString
            If NewStudy(i) > 0 Then
                TimePointComboBox.Items.Add(NewStudy.SubstanceData.relEmission(i, 0).ToString)
                ' For an offered row, the label is overwritten with the exact text the combo box
                ' holds, so the pie handler's later lookup by SelectedItem compares like with
                ' like.
                TimePointNames(i) = TimePointComboBox.Items(TimePointComboBox.Items.Count - 1).ToString
            End If
        Next

        ' CalculateRelResult has to come first, because DrawEmissionChart plots EmissionData,
        ' which only exists after this call.
        CalculateRelResult()
        ' This must be drawn before DrawPieChart and DrawEmissionChart, because both copy
        ' ResultChart.Series(i).Color and would fail without those series.
        DrawMackayIVChart()
        DrawPieChart()
        DrawDegChart()
        DrawEmissionChart()


        ' The report text comes from WriteReport. Tab stops are then set region by region: first
        ' the whole text, then the span found from "Substance", then from "Checking mass balance"
        ' to the end. Each later setting overrides the earlier one where they overlap.
        With ReportRichTextBox
            .Text = ""
            .Text = WriteReport.ToString
            .SelectAll()
            .SelectionTabs = New Integer() {300, 400, 450}
            .Select()
            .Select(.Find("Substance"), .Find("Checking mass balance"))
            .SelectionTabs = New Integer() {100, 200, 300, 400, 500, 650, 700, 850, 1000}
            .Select(.Find("Checking mass balance"), .Text.Length)
            .SelectionTabs = New Integer() {100, 250, 400, 550}

            .SelectAll()

            ' The same fixed-width Courier New font goes on the whole report. The print handler
            ' later reuses the box's Font for every printed line.
            .SelectionFont = New Font("Courier New", 9, FontStyle.Regular)
        End With

        ' The handler fires while ResultComboBox still has index -1, so it first draws the
        ' concentration series. The ResultComboBox line below fires the same shared handler again
        ' and switches the chart to mass.
        OutputComboBox.SelectedIndex = 0 'Absolut
        EmissionComboBox.SelectedIndex = 0 'Absolut
        ' TimePointComboBox needs at least one item here, because index 0 on an empty list throws.
        ' Setting it fires the pie handler, which replaces the pie's first-drawn values.
        TimePointComboBox.SelectedIndex = 0
        DegComboBox.SelectedIndex = 0 'Absolut
        ' Index 1 is "Mass" in the order the items were added in this method.
        ResultComboBox.SelectedIndex = 1 'Mass 
        ' The DegComboBox line above fired the shared loss handler while LossComboBox was still
        ' -1, which refilled no series. This line fires it again and draws absolute disappearance.
        LossComboBox.SelectedIndex = 1 'Disappearance

        ' The grid is built after the combo boxes are set. It reads only SteadyState and
        ' CompartmentNames, not the charts.
        CreateMackayIIIDataGrid()

        If NewStudy.SubstanceData.UseSPT = True Then

            EmissionTextBox.Text = "By user entered emission data of water and soil is modified to consider the effect of a sewage water treatment plant (SPT)."
        Else
            EmissionTextBox.Text = "By user entered emission data is used. The effect of a sewage water treatment plant (SPT) on the emission of water and soil is not considered."
        End If

    End Sub

    ''' <summary>
    ''' Builds a read-only table with one row per offered time point. Column 0 holds the time, and
    ''' columns 1–6 hold the SteadyState values with three decimals. Each compartment column is
    ''' colored like its ResultChart series.
    ''' </summary>
    Sub CreateMackayIIIDataGrid()
        With MackayIIIDataGridView
            ' Column 0 is the time column, so compartment i lands in column i + 1.
            .Columns.Add("spTime", "Time (a)")
            For i As Integer = 0 To 5
                .Columns.Add("Compartment" & (i + 1).ToString, CompartmentNames(i) & " (%)")
                .Columns(i).DefaultCellStyle.Font = New Font("Arial", 10, FontStyle.Regular)
            Next
            ' The loop above set the font only on columns 0 to 5 while adding them, so column 6
            ' needs its own line.
            .Columns(6).DefaultCellStyle.Font = New Font("Arial", 10, FontStyle.Regular)

            .ColumnHeadersDefaultCellStyle.BackColor = Color.White
            .ColumnHeadersDefaultCellStyle.Font = New Font("Arial", 10, FontStyle.Regular)

            ' Colors for columns 1 to 6 follow the same order as the ResultChart series colors:
            ' LightBlue, Blue, Brown, SaddleBrown, DarkGray and ForestGreen.
            For i = 1 To 6
                Select Case i
                    Case 1
                        .Columns(i).DefaultCellStyle.BackColor = Color.LightBlue
                    Case 2
                        .Columns(i).DefaultCellStyle.BackColor = Color.Blue
                        .Columns(i).DefaultCellStyle.ForeColor = Color.White
                    Case 3
                        .Columns(i).DefaultCellStyle.BackColor = Color.Brown
                        .Columns(i).DefaultCellStyle.ForeColor = Color.White
                    Case 4
                        .Columns(i).DefaultCellStyle.BackColor = Color.SaddleBrown
                        .Columns(i).DefaultCellStyle.ForeColor = Color.White
                    Case 5
                        .Columns(i).DefaultCellStyle.BackColor = Color.DarkGray
                        .Columns(i).DefaultCellStyle.ForeColor = Color.White
                    Case 6
                        .Columns(i).DefaultCellStyle.BackColor = Color.ForestGreen
                        .Columns(i).DefaultCellStyle.ForeColor = Color.White
                End Select
            Next

            For i = 0 To NewStudy.SubstanceData.NumEmissionData - 1
                ' Same filter as TimePointComboBox, so the grid rows and the pie chart choices
                ' cover the same time points.
                If NewStudy(i) > 0 Then
                    Dim row As Integer = .Rows.Add()
                    .Item(0, row).Value = NewStudy.SubstanceData(i, 0).ToString

                    For j As Integer = 1 To 6
                        ' The format "0.000" always shows three decimals. For example, 12.34567 is
                        ' shown as 12.346.
                        .Item(j, row).Value = SteadyState(i, j).ToString("0.000")
                    Next

                End If

            Next

            .AllowUserToOrderColumns = False
            .AllowUserToResizeColumns = True
            .AllowUserToResizeRows = True
            .BorderStyle = BorderStyle.None
            .ColumnHeadersBorderStyle = DataGridViewHeaderBorderStyle.Single
            .RowHeadersBorderStyle = DataGridViewHeaderBorderStyle.None
            .RowHeadersVisible = False
            .AllowUserToAddRows = False
            .AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill
            ' Starts at 1, so the time column keeps its default minimum width while the Fill mode
            ' shares out the rest.
            For i As Integer = 1 To .Columns.Count - 1
                .Columns(i).MinimumWidth = 10
            Next
            .ReadOnly = True
        End With
    End Sub

    ''' <summary>
    ''' Draws the emissions per compartment as stacked areas over the time span from 0 to ObsTime.
    ''' It copies colors and size from ResultChart, so DrawMackayIVChart must have run first.
    ''' </summary>
    Sub DrawEmissionChart()
        With EmissionChart
            .ChartAreas.Clear()
            .ChartAreas.Add("0")
            .Series.Clear()
            .Titles.Clear()

            .ChartAreas(0).AxisX.Minimum = 0
            .ChartAreas(0).AxisX.Maximum = NewStudy.SubstanceData.ObsTime
            .ChartAreas(0).AxisY.Minimum = 0
            .ChartAreas(0).AxisX.Title = "Time (a)"
            .ChartAreas(0).AxisY.Title = "Emission (kg)"

            Dim font As Font = New Font("Arial", 16)
            .ChartAreas(0).AxisX.TitleFont = font
            .ChartAreas(0).AxisY.TitleFont = font

            .ChartAreas(0).AxisX.LabelStyle.Font = New Font("Tahoma", 12, FontStyle.Regular)
            .ChartAreas(0).AxisY.LabelStyle.Font = New Font("Tahoma", 12, FontStyle.Regular)

            For i As Integer = 0 To 5
                .Series.Add(New System.Windows.Forms.DataVisualization.Charting.Series(CompartmentNames(i)))
                ' In a stacked area the series are drawn on top of each other, so the top edge
                ' shows the total emission over all six compartments.
                .Series(i).ChartType = DataVisualization.Charting.SeriesChartType.StackedArea
                .Series(i).BorderWidth = 3
                .Series(i).IsVisibleInLegend = True
                .Series(i).Color = ResultChart.Series(i).Color

                .Series(i).LabelToolTip = True
            Next

            For j As Integer = 0 To NewStudy.SubstanceData.NumEmissionData - 1
                For i As Integer = 0 To 5
                    ' One point per emission row for each compartment: x is the row time in column
                    ' 0, and y is the scaled value in column i + 1.
                    .Series(i).Points.AddXY(EmissionData(j, 0), EmissionData(j, i + 1))
                Next
            Next


            ' Gives the emission chart the same size as the result chart, so both tabs look alike.
            .Size = ResultChart.Size
        End With
    End Sub
    ''' <summary>
    ''' Draws a single pie with one slice per compartment. The first values come from row 1 of
    ''' SteadyState, and the TimePointComboBox handler later replaces them with the selected row.
    ''' </summary>
    Sub DrawPieChart()

        With ResultPieChart
            If .Series.Count > 0 Then
                .Series.Clear()
            End If
            If .Titles.Count > 0 Then
                .Titles.Clear()
            End If

            .ChartAreas.Clear()

            .ChartAreas.Add("0")
            .Series.Add(1)

            .Series(0).ChartType = DataVisualization.Charting.SeriesChartType.Pie

            For i As Integer = 1 To 6
                ' Slice i − 1 takes its color from the matching ResultChart series, so ResultChart
                ' must already hold six series.
                .Series(0).Points.AddXY(CompartmentNames(i - 1), SteadyState(1, i))
                .Series(0).Points(i - 1).Color = ResultChart.Series(i - 1).Color
            Next
            ' "PieLabelStyle" is a chart custom property. Setting it to "Disabled" hides the text
            ' on the slices.
            .Series(0)("PieLabelStyle") = "Disabled"
        End With

    End Sub

    ''' <summary>
    ''' Draws six line series, one per compartment, for the absolute mass over time. The colors set
    ''' here are the reference that the grid, the pie and the emission chart copy.
    ''' </summary>
    Sub DrawMackayIVChart()

        With ResultChart
            .ChartAreas.Clear()
            .ChartAreas.Add("0")
            .Series.Clear()
            .Titles.Clear()

            .ChartAreas(0).AxisX.Minimum = 0
            .ChartAreas(0).AxisX.Maximum = NewStudy.SubstanceData.ObsTime
            .ChartAreas(0).AxisY.Minimum = 0
            .ChartAreas(0).AxisX.Title = "Time (a)"
            .ChartAreas(0).AxisY.Title = "Mass (kg)"

            Dim font As Font = New Font("Arial", 16)
            .ChartAreas(0).AxisX.TitleFont = font
            .ChartAreas(0).AxisY.TitleFont = font

            .ChartAreas(0).AxisX.LabelStyle.Font = New Font("Tahoma", 12, FontStyle.Regular)
            .ChartAreas(0).AxisY.LabelStyle.Font = New Font("Tahoma", 12, FontStyle.Regular)

            ' Series are added in compartment order, so series index i and the name
            ' CompartmentNames(i) point to the same series. The check-list handlers rely on this
            ' when they look a series up by name.
            For i As Integer = 0 To 5
                .Series.Add(New System.Windows.Forms.DataVisualization.Charting.Series(CompartmentNames(i)))
                .Series(i).ChartType = DataVisualization.Charting.SeriesChartType.Line
                .Series(i).BorderWidth = 3
                .Series(i).IsVisibleInLegend = True

            Next
            .Series(0).Color = Color.LightBlue
            .Series(1).Color = Color.Blue
            .Series(2).Color = Color.Brown
            .Series(3).Color = Color.SaddleBrown
            .Series(4).Color = Color.DarkGray
            .Series(5).Color = Color.ForestGreen

            ' EntriesResult sets how many rows of Result_Mass are plotted. Column 0 is the x value
            ' (time) and columns 1–6 are the y values.
            For j As Integer = 0 To NewStudy.EntriesResult - 1
                For i As Integer = 0 To 5
                    .Series(i).Points.AddXY(Result_Mass(j, 0), Result_Mass(j, i + 1))
                Next
            Next
        End With

    End Sub

    ''' <summary>
    ''' Builds the loss chart the same way as the result chart and first fills it with absolute
    ''' disappearance. That matches LossComboBox index 1, which the load handler selects later.
    ''' </summary>
    Sub DrawDegChart()


        With DegChart
            .ChartAreas.Clear()
            .ChartAreas.Add("0")
            .Series.Clear()
            .Titles.Clear()

            .ChartAreas(0).AxisX.Minimum = 0
            .ChartAreas(0).AxisX.Maximum = NewStudy.SubstanceData.ObsTime
            .ChartAreas(0).AxisY.Minimum = 0
            .ChartAreas(0).AxisX.Title = "Time (a)"
            .ChartAreas(0).AxisY.Title = "Degradation (kg)"

            Dim font As Font = New Font("Arial", 16)
            .ChartAreas(0).AxisX.TitleFont = font
            .ChartAreas(0).AxisY.TitleFont = font

            .ChartAreas(0).AxisX.LabelStyle.Font = New Font("Tahoma", 12, FontStyle.Regular)
            .ChartAreas(0).AxisY.LabelStyle.Font = New Font("Tahoma", 12, FontStyle.Regular)

            For i As Integer = 0 To 5
                .Series.Add(New System.Windows.Forms.DataVisualization.Charting.Series(CompartmentNames(i)))
                .Series(i).ChartType = DataVisualization.Charting.SeriesChartType.Line
                .Series(i).BorderWidth = 3
                .Series(i).IsVisibleInLegend = True

            Next
            .Series(0).Color = Color.LightBlue
            .Series(1).Color = Color.Blue
            .Series(2).Color = Color.Brown
            .Series(3).Color = Color.SaddleBrown
            .Series(4).Color = Color.DarkGray
            .Series(5).Color = Color.ForestGreen

            ' Plots Result_Disappearance at first. The shared loss handler refills these series
            ' when LossComboBox or DegComboBox changes.
            For j As Integer = 0 To NewStudy.EntriesResult - 1
                For i As Integer = 0 To 5
                    .Series(i).Points.AddXY(Result_Disappearance(j, 0), Result_Disappearance(j, i + 1))
                Next
            Next
        End With

    End Sub

    ''' <summary>
    ''' Re-enables and shows MainForm before closing. The closing handler then runs as well.
    ''' </summary>
    Private Sub CancButton_Click(sender As System.Object, e As System.EventArgs) Handles CancButton.Click
        MainForm.Enabled = True
        MainForm.Show()
        Me.Close()
    End Sub

    ''' <summary>
    ''' Shared by both combo boxes. OutputComboBox picks absolute (0) or percent (1), and
    ''' ResultComboBox picks mass (1) or concentration (any other index, including -1). The handler
    ''' clears and refills all six ResultChart series.
    ''' </summary>
    Private Sub OutputComboBox_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles OutputComboBox.SelectedIndexChanged, ResultComboBox.SelectedIndexChanged
        '0 = Absolut 1= relativ
        With ResultChart
            ' Skips the redraw while no output mode is selected, for example before the load
            ' handler sets the index.
            If OutputComboBox.SelectedIndex >= 0 Then
                If OutputComboBox.SelectedIndex = 0 Then 'If Absolute
                    If ResultComboBox.SelectedIndex = 1 Then
                        .ChartAreas(0).AxisY.Title = "Mass (kg)"
                        For i As Integer = 0 To 5
                            .Series(i).Points.Clear()
                            For j As Integer = 0 To NewStudy.EntriesResult - 1
                                .Series(i).Points.AddXY(Result_Mass(j, 0), Result_Mass(j, i + 1))
                            Next
                        Next
                    Else
                        .ChartAreas(0).AxisY.Title = "Concentration (kg/m³)"
                        For i As Integer = 0 To 5
                            .Series(i).Points.Clear()
                            For j As Integer = 0 To NewStudy.EntriesResult - 1
                                .Series(i).Points.AddXY(Result_Concentration(j, 0), Result_Concentration(j, i + 1))
                            Next
                        Next
                    End If
                    ' After the data changes, the axes are recomputed. Setting Maximum to NaN
                    ' hands the Y limit back to automatic scaling, which undoes a fixed 100 or a
                    ' limit set by the check-list handler.
                    .ChartAreas(0).RecalculateAxesScale()
                    .ChartAreas(0).AxisY.Maximum = Double.NaN
                Else 'If Relative
                    ' Each row of the percentage tables sums to 100, so 100 is a fixed top for the
                    ' Y axis in this mode.
                    .ChartAreas(0).AxisY.Maximum = 100
                    If ResultComboBox.SelectedIndex = 1 Then
                        .ChartAreas(0).AxisY.Title = "Mass (%)"
                        For i As Integer = 0 To 5
                            .Series(i).Points.Clear()
                            For j As Integer = 0 To NewStudy.EntriesResult - 1
                                .Series(i).Points.AddXY(relResult_Mass(j, 0), relResult_Mass(j, i + 1))
                            Next
                        Next
                    Else
                        .ChartAreas(0).AxisY.Title = "Concentration (%)"
                        For i As Integer = 0 To 5
                            .Series(i).Points.Clear()
                            For j As Integer = 0 To NewStudy.EntriesResult - 1
                                .Series(i).Points.AddXY(relResult_Concentration(j, 0), relResult_Concentration(j, i + 1))
                            Next
                        Next
                    End If
                End If
            End If
        End With
    End Sub

    ''' <summary>
    ''' Saves the selected tab. Tab 4 saves the report as plain text, and any other tab saves its
    ''' chart as a JPEG. The suggested file name is built from MainForm's location, today's date,
    ''' the substance and the current combo choices.
    ''' </summary>
    Private Sub SpeichernToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SpeichernToolStripButton.Click

        Dim saveFileDialog1 As New System.Windows.Forms.SaveFileDialog
        ' Date.Today formatted as "yyyyMMdd" gives eight digits, so files saved on different days
        ' sort by name.
        Dim FilenameText As String = MainForm.LocationComboBox.SelectedItem + "_" + Date.Today.ToString("yyyyMMdd") + "_" + MainForm.SubstanceComboBox.SelectedItem
        If ResultTabControl.SelectedIndex = 4 Then
            With saveFileDialog1
                .Filter = "txt files (*.txt)|*.txt"
                .FilterIndex = 2
                .FileName = ReplaceSpaces(FilenameText) & "_Report"
                If .ShowDialog = Windows.Forms.DialogResult.OK Then

                    ' PlainText saves only the characters, so the tab stops and fonts set on load
                    ' are not written to the file.
                    ReportRichTextBox.SaveFile(.FileName, RichTextBoxStreamType.PlainText)
                    RememberMyLastPath = System.IO.Path.GetDirectoryName(.FileName)

                End If
            End With
        Else
            With saveFileDialog1
                .Filter = "jpeg files (*.jpeg)|*.jpeg"
                .FilterIndex = 2
                ' The tab's caption is appended, and the Select Case below then adds the combo
                ' choices that shape that chart.
                FilenameText += ResultTabControl.TabPages.Item(ResultTabControl.SelectedIndex).Text
                Select Case ResultTabControl.SelectedIndex
                    Case 0
                        FilenameText += "_" + EmissionComboBox.SelectedItem

                    Case 1
                        FilenameText += "_" + TimePointComboBox.SelectedItem
                    Case 2
                        FilenameText += "_" + ResultComboBox.SelectedItem + "_" + OutputComboBox.SelectedItem
                    Case 3
                        FilenameText += "_" + LossComboBox.SelectedItem + "_" + DegComboBox.SelectedItem

                End Select
                .FileName = ReplaceSpaces(FilenameText)

                If .ShowDialog = Windows.Forms.DialogResult.OK Then
                    ' The chart renders into memory, and a Bitmap is made from that stream. The
                    ' nested Using blocks keep the stream open for the Bitmap's whole life, as
                    ' GDI+ requires, and dispose the Bitmap first.
                    Using stream = New System.IO.MemoryStream()
                        Select Case ResultTabControl.SelectedIndex
                            Case 0
                                EmissionChart.SaveImage(stream, DataVisualization.Charting.ChartImageFormat.Jpeg)
                            Case 1
                                ResultPieChart.SaveImage(stream, DataVisualization.Charting.ChartImageFormat.Jpeg)
                            Case 2
                                ResultChart.SaveImage(stream, DataVisualization.Charting.ChartImageFormat.Jpeg)
                            Case 3
                                DegChart.SaveImage(stream, DataVisualization.Charting.ChartImageFormat.Jpeg)
                        End Select

                        Using bm As New System.Drawing.Bitmap(stream)

                            bm.Save(.FileName)
                        End Using
                    End Using
                    RememberMyLastPath = System.IO.Path.GetDirectoryName(.FileName)

                End If
            End With
        End If
    End Sub

    ''' <summary>
    ''' Refills the emission chart from EmissionData (absolute) or rel_EmissionData (percent). Both
    ''' have NumEmissionData rows, with time in column 0.
    ''' </summary>
    Private Sub EmissionComboBox_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles EmissionComboBox.SelectedIndexChanged
        With EmissionChart
            If EmissionComboBox.SelectedIndex >= 0 Then
                If EmissionComboBox.SelectedIndex = 0 Then 'If Absolute
                    .ChartAreas(0).AxisY.Title = "Emission (kg)"
                    For i As Integer = 0 To 5
                        .Series(i).Points.Clear()
                        For j As Integer = 0 To NewStudy.SubstanceData.NumEmissionData - 1
                            .Series(i).Points.AddXY(EmissionData(j, 0), EmissionData(j, i + 1))
                        Next
                    Next
                    ' Same pattern as the result chart: the axes are recomputed, then the Y
                    ' maximum goes back to automatic after absolute data is drawn.
                    .ChartAreas(0).RecalculateAxesScale()
                    .ChartAreas(0).AxisY.Maximum = Double.NaN
                Else 'If Relative
                    .ChartAreas(0).AxisY.Title = "Emission (%)"
                    ' The percent series are drawn as stacked areas, so their total is at most 100
                    ' and the axis is fixed there.
                    .ChartAreas(0).AxisY.Maximum = 100
                    For i As Integer = 0 To 5
                        .Series(i).Points.Clear()
                        For j As Integer = 0 To NewStudy.SubstanceData.NumEmissionData - 1
                            .Series(i).Points.AddXY(rel_EmissionData(j, 0), rel_EmissionData(j, i + 1))
                        Next
                    Next
                End If
            End If
        End With
    End Sub

    ''' <summary>
    ''' Redraws the pie for the chosen time point. FindIndex gets the selected text, the
    ''' TimePointNames array and the last emission index, and its result picks the SteadyState row
    ''' whose columns 1 to 6 become the slices.
    ''' </summary>
    Private Sub TimePointComboBox_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles TimePointComboBox.SelectedIndexChanged
        With ResultPieChart
            If TimePointComboBox.SelectedIndex >= 0 Then
                .Series(0).Points.Clear()
                For i As Integer = 1 To 6
                    .Series(0).Points.AddXY(CompartmentNames(i - 1), SteadyState(FindIndex(TimePointComboBox.SelectedItem, TimePointNames, NewStudy.SubstanceData.NumEmissionData - 1), i))
                    ' The slices are rebuilt after Points.Clear, so each slice's color has to be
                    ' copied from ResultChart again.
                    .Series(0).Points(i - 1).Color = ResultChart.Series(i - 1).Color
                Next
            End If
        End With
    End Sub

    ''' <summary>
    ''' Writes every chart in every combo variant, plus the report, into one chosen folder. Each
    ''' variant is made by setting the combo's SelectedIndex, which fires its handler and redraws
    ''' the chart before SaveImage. Every original selection is restored afterwards.
    ''' </summary>
    Private Sub SaveAllToolStripButton1_Click(sender As System.Object, e As System.EventArgs) Handles SaveAllToolStripButton1.Click
        Dim dialog As New System.Windows.Forms.FolderBrowserDialog
        Dim filepath As String = ""
        ' Opens the folder dialog in the folder of the last save. This is empty until a save has
        ' set it.
        dialog.SelectedPath = RememberMyLastPath

        Dim FilenameText As String = MainForm.LocationComboBox.SelectedItem + "_" + MainForm.SubstanceComboBox.SelectedItem + "_" + Date.Today.ToString("yyyyMMdd") + "_"

        Dim SelectedIndex As Integer = 0
        Dim SelectedIndex2 As Integer = 0
        If dialog.ShowDialog() = Windows.Forms.DialogResult.OK Then
            With EmissionComboBox
                SelectedIndex = .SelectedIndex
                ' With "Absolute" and "Relative" this writes two emission images, named from the
                ' file stem, the "Emission Chart" caption and the item text.
                For i As Integer = 0 To .Items.Count - 1
                    .SelectedIndex = i
                    filepath = System.IO.Path.Combine(dialog.SelectedPath, ReplaceSpaces(FilenameText & TabPage4.Text) + "_" + .SelectedItem + ".jpeg")
                    Using stream = New System.IO.MemoryStream()
                        EmissionChart.SaveImage(stream, DataVisualization.Charting.ChartImageFormat.Jpeg)
                        Using bm As New System.Drawing.Bitmap(stream)
                            bm.Save(filepath)
                        End Using
                    End Using
                Next
                ' Setting the saved index back fires the handler once more, so the chart on screen
                ' shows the user's own choice again.
                .SelectedIndex = SelectedIndex
            End With

            With TimePointComboBox
                SelectedIndex = .SelectedIndex

                For i As Integer = 0 To .Items.Count - 1
                    .SelectedIndex = i
                    filepath = System.IO.Path.Combine(dialog.SelectedPath, ReplaceSpaces(FilenameText & TabPage1.Text) + "_" + .SelectedItem + ".jpeg")
                    Using stream = New System.IO.MemoryStream()
                        ResultPieChart.SaveImage(stream, DataVisualization.Charting.ChartImageFormat.Jpeg)

                        Using bm As New System.Drawing.Bitmap(stream)
                            bm.Save(filepath)
                        End Using
                    End Using

                Next
                .SelectedIndex = SelectedIndex
            End With

            ' Both indexes are stored before the loop, because every assignment inside it fires
            ' the shared handler and changes what the chart shows.
            SelectedIndex = OutputComboBox.SelectedIndex
            SelectedIndex2 = ResultComboBox.SelectedIndex

            ' Two result kinds times two output modes gives four result-chart images.
            For i As Integer = 0 To ResultComboBox.Items.Count - 1
                ResultComboBox.SelectedIndex = i
                For j As Integer = 0 To OutputComboBox.Items.Count - 1
                    OutputComboBox.SelectedIndex = j
                    filepath = System.IO.Path.Combine(dialog.SelectedPath, ReplaceSpaces(FilenameText & TabPage2.Text) + "_" + ResultComboBox.SelectedItem + "_" + OutputComboBox.SelectedItem + ".jpeg")
                    Using stream = New System.IO.MemoryStream()
                        ResultChart.SaveImage(stream, DataVisualization.Charting.ChartImageFormat.Jpeg)

                        Using bm As New System.Drawing.Bitmap(stream)
                            bm.Save(filepath)
                        End Using
                    End Using
                Next
            Next
            OutputComboBox.SelectedIndex = SelectedIndex
            ResultComboBox.SelectedIndex = SelectedIndex2

            ' Three loss kinds times two modes gives six loss-chart images, named with the
            ' "Disappearance Chart" caption.
            SelectedIndex2 = LossComboBox.SelectedIndex
            SelectedIndex = DegComboBox.SelectedIndex


            For i As Integer = 0 To LossComboBox.Items.Count - 1
                LossComboBox.SelectedIndex = i
                For j As Integer = 0 To DegComboBox.Items.Count - 1
                    DegComboBox.SelectedIndex = j
                    filepath = System.IO.Path.Combine(dialog.SelectedPath, ReplaceSpaces(FilenameText & TabPage5.Text) + "_" + LossComboBox.SelectedItem + "_" + DegComboBox.SelectedItem + ".jpeg")
                    Using stream = New System.IO.MemoryStream()
                        DegChart.SaveImage(stream, DataVisualization.Charting.ChartImageFormat.Jpeg)

                        Using bm As New System.Drawing.Bitmap(stream)
                            bm.Save(filepath)
                        End Using
                    End Using
                Next
            Next
            DegComboBox.SelectedIndex = SelectedIndex
            LossComboBox.SelectedIndex = SelectedIndex2

            ' The report goes into the same folder, saved as plain text like the single-file save.
            filepath = System.IO.Path.Combine(dialog.SelectedPath, ReplaceSpaces(FilenameText) & "Report.txt")
            ReportRichTextBox.SaveFile(filepath, RichTextBoxStreamType.PlainText)
            RememberMyLastPath = dialog.SelectedPath
        End If

    End Sub

    ''' <summary>
    ''' Printing runs in steps: Print raises BeginPrint once, then PrintPage again and again for as
    ''' long as the handler sets HasMorePages.
    ''' </summary>
    Private Sub DruckenToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DruckenToolStripButton.Click
        ' Landscape is set on the document's default page settings before the dialog is shown, so
        ' every page starts in landscape.
        PrintDocument1.DefaultPageSettings.Landscape = True
        PrintDialog1.Document = PrintDocument1

        If PrintDialog1.ShowDialog = System.Windows.Forms.DialogResult.OK Then
            PrintDocument1.Print()
        End If

    End Sub

    ''' <summary>
    ''' Runs once at the start of each print job. It resets the counters so a second print starts
    ''' from the first line again.
    ''' </summary>
    Private Sub PrintDocument1_BeginPrint(ByVal sender As Object, _
             ByVal e As System.Drawing.Printing.PrintEventArgs) _
             Handles PrintDocument1.BeginPrint
        ' Initialise values used in printing.
        ' Transfer the lines to sData() and return the array size.
        'Print result report
        iArraySize = 0
        iOffset = 0
        iPageNum = 0


        ' Copies the report lines into sData, which has room for 10001 lines (indexes 0 to 10000).
        For Each s As String In ReportRichTextBox.Lines
            sData(iArraySize) = s
            iArraySize += 1
        Next
    End Sub

    ' To store the lines to be printed.
    Dim sData(10000) As String
    ''' <summary>
    ''' Counts the pages printed in the current job.
    ''' </summary>
    Dim iPageNum As Integer
    ''' <summary>
    ''' Index of the next report line to print; it is carried over from one PrintPage call to the
    ''' next.
    ''' </summary>
    Dim iOffset As Integer
    ''' <summary>
    ''' Number of report lines copied into sData by BeginPrint.
    ''' </summary>
    Dim iArraySize As Integer


    ''' <summary>
    ''' Prints one page per call. On the report tab it draws lines from iOffset until the next line
    ''' would reach the bottom margin. On any other tab it draws the selected chart.
    ''' </summary>
    Private Sub PrintDocument1_PrintPage(ByVal sender As Object, _
            ByVal e As System.Drawing.Printing.PrintPageEventArgs) _
            Handles PrintDocument1.PrintPage

        If ResultTabControl.SelectedIndex = 4 Then

            Dim iTopMargin As Single
            Dim iLeftMargin As Single
            Dim iYPos As Single

            Dim fntPrintFont As Font
            Dim brPrintBrush As Brush
            Dim iHeight As Single

            iTopMargin = e.MarginBounds.Top
            iLeftMargin = e.MarginBounds.Left
            ' Uses the report box's font. The load handler set it to Courier New 9.
            fntPrintFont = ReportRichTextBox.Font
            brPrintBrush = New SolidBrush(ReportRichTextBox.ForeColor)
            ' Line spacing is the font's height on this printer's Graphics. The loop moves down by
            ' exactly this step each line.
            iHeight = fntPrintFont.GetHeight(e.Graphics)

            iPageNum += 1

            iYPos = iTopMargin
            ' Example: a top margin of 100, a bottom of 1100 and a height of 15 give lines at y =
            ' 100, 115, … 1075, which is 66 lines, because the next step, 1090 + 15, is not below
            ' 1100.
            Do While iYPos + iHeight < e.MarginBounds.Bottom And iOffset < iArraySize
                e.Graphics.DrawString(sData(iOffset), fntPrintFont, _
                        brPrintBrush, iLeftMargin, iYPos)
                iOffset += 1
                iYPos += iHeight
            Loop
            brPrintBrush.Dispose()

            ' Lines are left over, so the print system calls PrintPage again, and it goes on from
            ' iOffset on a new page.
            If iOffset < iArraySize Then
                e.HasMorePages = True
            End If
        Else
            ' The chart branch prints a single page. The chart's image is drawn at the page origin
            ' at its own size.
            Using stream = New System.IO.MemoryStream()
                ' The same tab-to-chart mapping as in save and copy. A report tab never gets here,
                ' because index 4 took the branch above.
                Select Case ResultTabControl.SelectedIndex
                    Case 0
                        EmissionChart.SaveImage(stream, DataVisualization.Charting.ChartImageFormat.Jpeg)
                    Case 1
                        ResultPieChart.SaveImage(stream, DataVisualization.Charting.ChartImageFormat.Jpeg)
                    Case 2
                        ResultChart.SaveImage(stream, DataVisualization.Charting.ChartImageFormat.Jpeg)
                    Case 3
                        DegChart.SaveImage(stream, DataVisualization.Charting.ChartImageFormat.Jpeg)
                End Select

                Using bm As New System.Drawing.Bitmap(stream)
                    e.Graphics.DrawImage(bm, 0, 0)
                End Using
            End Using
        End If

    End Sub

    ''' <summary>
    ''' Copies the selected tab to the clipboard: tab 4 as plain text, and any other tab as an image
    ''' made from a JPEG rendering of its chart.
    ''' </summary>
    Private Sub KopierenToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles KopierenToolStripButton.Click
        If ResultTabControl.SelectedIndex = 4 Then
            System.Windows.Forms.Clipboard.SetText(ReportRichTextBox.Text, System.Windows.Forms.TextDataFormat.Text)
        Else
            Using stream = New System.IO.MemoryStream()
                Select Case ResultTabControl.SelectedIndex
                    Case 0
                        EmissionChart.SaveImage(stream, DataVisualization.Charting.ChartImageFormat.Jpeg)
                    Case 1
                        ResultPieChart.SaveImage(stream, DataVisualization.Charting.ChartImageFormat.Jpeg)
                    Case 2
                        ResultChart.SaveImage(stream, DataVisualization.Charting.ChartImageFormat.Jpeg)
                    Case 3
                        DegChart.SaveImage(stream, DataVisualization.Charting.ChartImageFormat.Jpeg)
                End Select

                Using bm As New System.Drawing.Bitmap(stream)
                    System.Windows.Forms.Clipboard.SetImage(bm)
                End Using
            End Using
        End If
    End Sub

    ''' <summary>
    ''' Runs when the selection in the list changes. It reads the check state of all six items,
    ''' shows or hides the matching ResultChart series and sets the Y maximum from the visible ones.
    ''' </summary>
    Private Sub CompartmentsCheckedListBox_SelectedIndexChanged(sender As Object, e As System.EventArgs) Handles CompartmentsCheckedListBox.SelectedIndexChanged
        Dim max As Double = 0
        Dim max2 As Double = 0
        With CompartmentsCheckedListBox
            For i As Integer = 0 To .Items.Count - 1
                ' Looks the series up by compartment name, which works because the series were
                ' created with those names in the same order as the list items.
                ResultChart.Series(CompartmentNames(i)).Enabled = .GetItemChecked(i)
                If ResultChart.Series(CompartmentNames(i)).Enabled = True Then
                    ' The same mode choice as the result chart: absolute or percent, then mass (1)
                    ' or concentration (anything else). This decides which table the peak is taken
                    ' from.
                    If OutputComboBox.SelectedIndex = 0 Then
                        If ResultComboBox.SelectedIndex = 1 Then
                            max2 = Maximum(Result_Mass, 0, NewStudy.EntriesResult - 1, i + 1)(1)
                        Else
                            max2 = Maximum(Result_Concentration, 0, NewStudy.EntriesResult - 1, i + 1)(1)
                        End If

                        If max < max2 Then
                            ' The value at index 1 of Maximum's result is used as this
                            ' compartment's peak. The axis takes the largest such peak among the
                            ' visible series, rounded by CInt(max2 + 0.5); for example 12.3
                            ' becomes 13. If no series is visible, the axis is left as it was.
                            ResultChart.ChartAreas(0).AxisY.Maximum = CInt(max2 + 0.5)
                            max = max2
                        End If
                    Else
                        If ResultComboBox.SelectedIndex = 1 Then
                            max2 = Maximum(relResult_Mass, 0, NewStudy.EntriesResult - 1, i + 1)(1)
                        Else
                            max2 = Maximum(relResult_Concentration, 0, NewStudy.EntriesResult - 1, i + 1)(1)
                        End If

                        If max < max2 Then
                            ResultChart.ChartAreas(0).AxisY.Maximum = CInt(max2 + 0.5)
                            max = max2
                        End If
                    End If
                End If
            Next
        End With
    End Sub

    ''' <summary>
    ''' Same pattern as the compartments list, but for the emission chart. The peak comes from
    ''' EmissionData or rel_EmissionData, depending on EmissionComboBox.
    ''' </summary>
    Private Sub EmissionCheckedListBox_SelectedIndexChanged(sender As Object, e As System.EventArgs) Handles EmissionCheckedListBox.SelectedIndexChanged
        Dim max As Double = 0
        Dim max2 As Double = 0
        With EmissionCheckedListBox
            For i As Integer = 0 To .Items.Count - 1
                ' Series names come from CompartmentNames in DrawEmissionChart, so each name
                ' lookup finds its own series.
                EmissionChart.Series(CompartmentNames(i)).Enabled = .GetItemChecked(i)
                If EmissionChart.Series(CompartmentNames(i)).Enabled = True Then
                    If EmissionComboBox.SelectedIndex = 0 Then

                        ' Passes the range from row 0 to the last emission row and column i + 1 of
                        ' the compartment. Index 1 of the result is used as the peak.
                        max2 = Maximum(EmissionData, 0, NewStudy.SubstanceData.NumEmissionData - 1, i + 1)(1)
                        If max < max2 Then
                            EmissionChart.ChartAreas(0).AxisY.Maximum = CInt(max2 + 0.5)
                            max = max2
                        End If

                    Else

                        max2 = Maximum(rel_EmissionData, 0, NewStudy.SubstanceData.NumEmissionData - 1, i + 1)(1)
                        If max < max2 Then
                            EmissionChart.ChartAreas(0).AxisY.Maximum = CInt(max2 + 0.5)
                            max = max2

                        End If
                    End If

                End If
            Next
        End With
    End Sub

    ''' <summary>
    ''' Shared by LossComboBox and DegComboBox. DegComboBox picks absolute (0) or percent (1), and
    ''' LossComboBox picks degradation (0), disappearance (1) or export (2). The matching series are
    ''' refilled and InfoLossTextBox is set to describe the loss.
    ''' </summary>
    Private Sub DegComboBox_SelectedIndexChanged(sender As Object, e As EventArgs) Handles LossComboBox.SelectedIndexChanged, DegComboBox.SelectedIndexChanged
        With DegChart
            ' No redraw happens while the mode has no selection, which is the case when
            ' LossComboBox changes first during load.
            If DegComboBox.SelectedIndex >= 0 Then

                If DegComboBox.SelectedIndex = 0 Then 'If Absolute
                    ' The three Ifs test LossComboBox separately. With index -1 none of them
                    ' matches, so the series keep their old points and only the axis is
                    ' recomputed.
                    If LossComboBox.SelectedIndex = 0 Then
                        .ChartAreas(0).AxisY.Title = "Degradation (kg)"
                        InfoLossTextBox.Text = "Loss due to degradation"

                        For i As Integer = 0 To 5
                            .Series(i).Points.Clear()
                            For j As Integer = 0 To NewStudy.EntriesResult - 1
                                .Series(i).Points.AddXY(Result_Degradation(j, 0), Result_Degradation(j, i + 1))
                            Next
                        Next
                    End If
                    If LossComboBox.SelectedIndex = 1 Then
                        .ChartAreas(0).AxisY.Title = "Disappearance (kg)"
                        InfoLossTextBox.Text = "Loss due to degradation and export"
                        For i As Integer = 0 To 5
                            .Series(i).Points.Clear()
                            For j As Integer = 0 To NewStudy.EntriesResult - 1
                                .Series(i).Points.AddXY(Result_Disappearance(j, 0), Result_Disappearance(j, i + 1))
                            Next
                        Next
                    End If
                    If LossComboBox.SelectedIndex = 2 Then
                        .ChartAreas(0).AxisY.Title = "Export (kg)"
                        InfoLossTextBox.Text = "Loss due to export out of the system"

                        For i As Integer = 0 To 5
                            .Series(i).Points.Clear()
                            For j As Integer = 0 To NewStudy.EntriesResult - 1
                                .Series(i).Points.AddXY(Result_Export(j, 0), Result_Export(j, i + 1))
                            Next
                        Next
                    End If
                    ' Hands the Y limit back to automatic scaling after absolute data, so a fixed
                    ' 100 or a limit set by the check list does not cut off the larger kg values.
                    .ChartAreas(0).RecalculateAxesScale()
                    .ChartAreas(0).AxisY.Maximum = Double.NaN
                Else 'If Relative
                    ' Rows of the percentage tables sum to 100, so the axis is fixed at 100 in
                    ' this mode.
                    .ChartAreas(0).AxisY.Maximum = 100
                    If LossComboBox.SelectedIndex = 0 Then
                        .ChartAreas(0).AxisY.Title = "Degradation (%)"
                        InfoLossTextBox.Text = "Loss due to degradation"

                        For i As Integer = 0 To 5

                            .Series(i).Points.Clear()
                            For j As Integer = 0 To NewStudy.EntriesResult - 1
                                .Series(i).Points.AddXY(relResult_Degradation(j, 0), relResult_Degradation(j, i + 1))
                            Next
                        Next
                    End If
                    If LossComboBox.SelectedIndex = 1 Then
                        .ChartAreas(0).AxisY.Title = "Disappearance (%)"
                        InfoLossTextBox.Text = "Loss due to degradation and export"
                        For i As Integer = 0 To 5


                            .Series(i).Points.Clear()
                            For j As Integer = 0 To NewStudy.EntriesResult - 1
                                .Series(i).Points.AddXY(relResult_Disappearance(j, 0), relResult_Disappearance(j, i + 1))
                            Next
                        Next
                    End If
                    If LossComboBox.SelectedIndex = 2 Then
                        .ChartAreas(0).AxisY.Title = "Export (%)"
                        InfoLossTextBox.Text = "Loss due to export out of the system"

                        For i As Integer = 0 To 5
                            .Series(i).Points.Clear()
                            For j As Integer = 0 To NewStudy.EntriesResult - 1
                                .Series(i).Points.AddXY(relResult_Export(j, 0), relResult_Export(j, i + 1))
                            Next
                        Next
                    End If
                End If
            End If
        End With

    End Sub

    ''' <summary>
    ''' Same pattern as the other check lists, but for the loss chart. The peak's table depends on
    ''' both DegComboBox (absolute or percent) and LossComboBox (degradation, disappearance or
    ''' export).
    ''' </summary>
    Private Sub DegCheckedListBox_SelectedIndexChanged(sender As Object, e As EventArgs) Handles DegCheckedListBox.SelectedIndexChanged
        Dim max As Double = 0
        Dim max2 As Double = 0
        With DegCheckedListBox
            For i As Integer = 0 To .Items.Count - 1
                ' Finds each loss-chart series by compartment name, as created in DrawDegChart.
                DegChart.Series(CompartmentNames(i)).Enabled = .GetItemChecked(i)
                If DegChart.Series(CompartmentNames(i)).Enabled = True Then
                    ' If LossComboBox has no selection, max2 keeps its last value, which is 0 for
                    ' the first compartment, so the axis limit stays as it was.
                    If DegComboBox.SelectedIndex = 0 Then
                        If LossComboBox.SelectedIndex = 0 Then
                            max2 = Maximum(Result_Degradation, 0, NewStudy.EntriesResult - 1, i + 1)(1)
                        End If
                        If LossComboBox.SelectedIndex = 1 Then
                            max2 = Maximum(Result_Disappearance, 0, NewStudy.EntriesResult - 1, i + 1)(1)
                        End If
                        If LossComboBox.SelectedIndex = 2 Then
                            max2 = Maximum(Result_Export, 0, NewStudy.EntriesResult - 1, i + 1)(1)
                        End If
                        ' The Y maximum only rises to a higher visible peak, rounded by CInt(max2
                        ' + 0.5); for example 7.2 becomes 8.
                        If max < max2 Then
                            DegChart.ChartAreas(0).AxisY.Maximum = CInt(max2 + 0.5)
                            max = max2
                        End If
                    Else
                        If LossComboBox.SelectedIndex = 0 Then
                            max2 = Maximum(relResult_Degradation, 0, NewStudy.EntriesResult - 1, i + 1)(1)
                        End If
                        If LossComboBox.SelectedIndex = 1 Then
                            max2 = Maximum(relResult_Disappearance, 0, NewStudy.EntriesResult - 1, i + 1)(1)
                        End If
                        If LossComboBox.SelectedIndex = 2 Then
                            max2 = Maximum(relResult_Export, 0, NewStudy.EntriesResult - 1, i + 1)(1)
                        End If

                        If max < max2 Then
                            DegChart.ChartAreas(0).AxisY.Maximum = CInt(max2 + 0.5)
                            max = max2
                        End If
                    End If
                End If
            Next
        End With
    End Sub
End Class
