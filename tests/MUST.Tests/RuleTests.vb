''' <summary>
''' Checks calculation helpers against hand-worked values, including a zero pivot, table clamping,
''' signed areas, missing names and ties.
''' </summary>
Public Class RuleTests

    <Fact>
    Public Sub GaussJordanSwapsAZeroPivotAndSolves()
        ' y = 3, x + y = 4 gives x = 1, y = 3; rows and columns start at 1, the right side is column 3.
        Dim a(2, 3) As Double
        ' a(1, 1) stays zero, so the first pivot is zero and rows must be swapped.
        a(1, 2) = 1 : a(1, 3) = 3
        a(2, 1) = 1 : a(2, 2) = 1 : a(2, 3) = 4

        Dim solved As Double(,) = New Study().GaussJordan(a, 2)

        Assert.Equal(1, solved(1, 3), 12)
        Assert.Equal(3, solved(2, 3), 12)
    End Sub

    <Fact>
    Public Sub SludgeFractionInterpolatesBetweenTablePointsAndClamps()
        Dim spt(8, 7) As Double
        For row As Integer = 0 To 8
            For col As Integer = 0 To 7
                spt(row, col) = 10 * row + col
            Next
        Next
        Dim study As New Study With {.SubstanceData = New Substance("test", Nothing, spt)}

        study.SubstanceData.Henry = 10 ^ -1.3 : study.SubstanceData.KOC = 10 ^ 2.4
        Assert.Equal(29.4, study.SludgeFraction(), 9)
        study.SubstanceData.Henry = 1000000.0 : study.SubstanceData.KOC = 1000000000.0
        ' Values past the table clamp to the last entry, 10 * 8 + 7 = 87.
        Assert.Equal(87, study.SludgeFraction(), 9)
        study.SubstanceData.Henry = 0 : study.SubstanceData.KOC = 0.5
        ' Low values clamp to the first entry, spt(0, 0) = 0.
        Assert.Equal(0, study.SludgeFraction(), 9)
    End Sub

    <Fact>
    Public Sub IntegralsAndInterpolation()
        Dim data(,) As Double = {{0, 1}, {2, 3}, {4, 3}}
        ' Two trapezoids: (1 + 3) / 2 * 2 + (3 + 3) / 2 * 2 = 10.
        Assert.Equal(10, AUC(data, 0, 2, 1)(1))
        ' Reversed limits give a signed area: (1 + 3) / 2 * (0 - 2) = -4.
        Assert.Equal(-4, Trapezoid(2, 0, 1, 3))
        Assert.Equal(3, LINT(New Double() {0, 2}, New Double() {1, 5}, 1))
    End Sub

    <Fact>
    Public Sub LookupsOnMissingNamesAndTies()
        Dim names As String() = {"Height", "Area", "Temperature"}
        Assert.Equal(2, FindIndex("Temperature", names, 2))
        Assert.Equal(0, FindIndex("Depth", names, 2))

        Dim data(,) As Double = {{0, 5}, {1, 7}, {2, 7}}
        ' A tie at 7 returns the first row holding it.
        Assert.Equal({1.0, 7.0}, Maximum(data, 0, 2, 1))
    End Sub

End Class
