' The forms and results are the program's shared default instances and module fields: one test at a time.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

Module Harness

    Friend ReadOnly Property Forms As Global.MUST.My.MyProject.MyForms
        Get
            Return Global.MUST.My.MyProject.Forms
        End Get
    End Property

    ''' <summary>Shows a new MainForm on the given database, or the model database in the test's output folder.</summary>
    Friend Function OpenMainForm(Optional database As String = Nothing) As MainForm
        Forms.ResultForm = Nothing
        Forms.MainForm = Nothing
        SourcePath = If(database, IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Data", "StockPoll.sqlite"))
        Forms.MainForm.Show()
        Return Forms.MainForm
    End Function

    ''' <summary>Types the emission rows (time, then the six compartments in kg/a) into the Emission grid.</summary>
    Friend Function OpenWithEmissions(ParamArray rows As Double()()) As MainForm
        Dim main As MainForm = OpenMainForm()
        For Each row As Double() In rows
            main.EmissionDataGridView.Rows.Add(row.Cast(Of Object).ToArray())
        Next
        Return main
    End Function

    Friend ReadOnly TwoRows As Double()() = {New Double() {0, 1000, 2000, 500, 0, 0, 0}, New Double() {2, 1000, 4000, 500, 0, 0, 0}}

    ''' <summary>The lines of one table of the report, from its heading to the next blank line after its rows.</summary>
    Friend Function ReportTable(report As String, heading As String) As String()
        Dim lines As String() = report.Split({vbCrLf, vbLf}, StringSplitOptions.None)
        Dim start As Integer = Array.IndexOf(lines, heading) + 3
        Return lines.Skip(start).TakeWhile(Function(l) l <> "").ToArray()
    End Function

End Module
