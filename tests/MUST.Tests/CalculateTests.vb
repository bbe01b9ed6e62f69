''' <summary>
''' xUnit tests that run CreateStudy on emissions typed in through Harness and read the outcome from
''' the shared NewStudy and result arrays. They check per-row steady-state shares and half-lives,
''' and the mass balance and trapezoidal areas printed in the report. They also check that the
''' treatment plant option shifts emission from water to soil, and that the extension test fills
''' compartments 7 to 9.
''' </summary>
Public Class CalculateTests

    <Fact>
    Public Sub EachEmissionRowGetsSteadyStateSharesAndAHalfLife()
        OpenWithEmissions(TwoRows).CreateStudy()

        For Each row As Integer In {0, 1}
            ' The six compartment values of a row are percentages, so they must sum to 100 to six
            ' decimal places.
            Assert.Equal(100, Enumerable.Range(1, 6).Sum(Function(m) SteadyState(row, m)), 6)
            Assert.True(NewStudy.GlobalDT50(row) > 0)
        Next
    End Sub

    <Fact>
    Public Sub ReportBalancesTheMassAndPrintsItsOwnTables()
        OpenWithEmissions(TwoRows).CreateStudy()
        Dim report As String = WriteReport().ToString()

        Dim balance As String() = ReportTable(report, "Checking mass balance (kg)")
        Assert.Equal(NewStudy.EntriesResult, balance.Length)
        For Each row As String In balance
            Dim fields As String() = row.Split(vbTab)
            ' Field 4 is taken as the residual and field 1 as its scale. The row passes when the
            ' absolute residual is below 1e-6 × field 1 + 1e-6, so an all-zero row also passes.
            Assert.True(Math.Abs(CDbl(fields(4))) < 0.000001 * CDbl(fields(1)) + 0.000001, row)
        Next

        ' The area under the curve is the trapezoid sum over the printed mass table.
        Dim mass As Double()() = ReportTable(report, "Level IV change of mass in time (kg)").Select(Function(r) r.TrimEnd(vbTab).Split(vbTab).Select(Function(v) CDbl(v)).ToArray()).ToArray()
        Dim areas As String() = ReportTable(report, "Level IV area under the curve (trapezoidal rule) (kg a)")(0).Split(vbTab)
        For m As Integer = 1 To 6
            Dim area As Double = 0
            For j As Integer = 1 To mass.Length - 1
                ' Column 0 is time. With times 0 and 2 and masses 10 and 30 in column m, this step
                ' adds 0.5 × 2 × 40 = 40.
                area += 0.5 * (mass(j)(0) - mass(j - 1)(0)) * (mass(j)(m) + mass(j - 1)(m))
            Next
            Assert.Equal(area, CDbl(areas(m)), 0.01 + area * 0.000001)
        Next

        Dim concentration As String() = ReportTable(report, "Level IV change of concentration in time (kg/m³)")
        ' The last concentration row must differ from the last mass row, so the two tables are not
        ' printed from the same data. Its field 1 must equal Result_Concentration for compartment
        ' 1, formatted to at most six decimals.
        Assert.NotEqual(String.Join("", mass.Last), concentration.Last.Replace(vbTab, ""))
        Assert.Equal(Result_Concentration(NewStudy.EntriesResult - 1, 1).ToString("0.######"), concentration.Last.Split(vbTab)(1))
    End Sub

    <Fact>
    Public Sub TreatmentPlantMovesPartOfTheWaterEmissionToSoil()
        Dim main As MainForm = OpenWithEmissions(TwoRows)
        main.SPTCheckBox.Checked = False
        main.CreateStudy()
        Dim water As Double = NewStudy.SubstanceData.relEmission(0, 2), soil As Double = NewStudy.SubstanceData.relEmission(0, 3)

        main.SPTCheckBox.Checked = True
        main.CreateStudy()

        Assert.True(NewStudy.SubstanceData.relEmission(0, 2) < water)
        ' The plant only moves emission between index 2 (water) and index 3 (soil), so their sum
        ' stays the same to 9 digits.
        Assert.Equal(water + soil, NewStudy.SubstanceData.relEmission(0, 2) + NewStudy.SubstanceData.relEmission(0, 3), 9)
    End Sub

    <Fact>
    Public Sub ExtensionTestFillsTheRingCompartments()
        Dim main As MainForm = OpenWithEmissions(TwoRows)
        main.TestCheckBox.Checked = True
        main.CreateStudy()

        For m As Integer = 7 To 9
            Assert.True(Result_Mass(NewStudy.EntriesResult - 1, m) > 0)
        Next
        ' Emitted in kg: the trapezoid over the two rows' yearly emissions.
        Dim emitted As Double = Enumerable.Range(1, 6).Sum(Function(m) 0.5 * (TwoRows(1)(0) - TwoRows(0)(0)) * (TwoRows(0)(m) + TwoRows(1)(m)))
        ' With TwoRows this is 0.5 × 2 × (2000 + 6000 + 1000) = 9000 kg. The nine compartments
        ' together must hold less than that at the last time point.
        Assert.True(Enumerable.Range(1, 9).Sum(Function(m) Result_Mass(NewStudy.EntriesResult - 1, m)) < emitted)
    End Sub

End Class
