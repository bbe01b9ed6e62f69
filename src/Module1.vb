' Holds program-wide state (the database paths, compartment names, the study object and fixed-size
' result tables) and turns it, together with the contents of MainForm and StartForm, into a
' tab-separated text report. WriteReport reads the form controls, uses DGVtoString for the
' environment and substance grids, and uses AUC with Trapezoid for the area table. The result
' tables and SteadyState must hold their values before WriteReport is called, because it prints
' them as they stand up to NewStudy.EntriesResult rows. The remaining functions are small helpers
' for interpolation, string trimming, name lookup and column maxima.
Imports System.IO
Imports System.Text

Module Module1
    ''' <summary>
    ''' Both paths end in Data\StockPoll.sqlite. GetDirectoryName drops the last folder of the
    ''' per-user application data path, while the second path sits beside the executable.
    ''' </summary>
    Public dbsource As String = System.IO.Path.GetDirectoryName(Application.UserAppDataPath) & "\Data\StockPoll.sqlite"
    Public SourcePath As String = System.IO.Path.GetDirectoryName(Application.ExecutablePath) & "\Data\StockPoll.sqlite"
    ''' <summary>
    ''' The address that UpdateForm reads the newest released version from (appSettings in App.config).
    ''' </summary>
    Public UpdateAddress As String = System.Configuration.ConfigurationManager.AppSettings("UpdateAddress")

    ''' <summary>
    ''' Nine names, indices 0 to 8. In the result tables column n belongs to CompartmentNames(n -
    ''' 1), because column 0 there holds the time.
    ''' </summary>
    Public CompartmentNames() As String = {"Air", "Water", "Soil", "Sediment", "Susp. sediment", "Biota", "Ext. air", "Ext. water", "Ext. sediment"}
    Public VersionDateID As Integer

    Public NewStudy As New Study("New Study") 'LevelIII
    ''' <summary>
    ''' Each result table has rows 0 to 10000 and columns 0 to 9. Column 0 is the time axis: AUC
    ''' uses it as x and the mass balance prints it under "Time (a)". Only rows below
    ''' NewStudy.EntriesResult are reported.
    ''' </summary>
    Public Result_Mass(10000, 9) As Double
    Public Result_Concentration(10000, 9) As Double
    Public Result_Emission(10000, 9) As Double
    Public Result_Disappearance(10000, 9) As Double
    Public Result_Degradation(10000, 9) As Double
    Public Result_Export(10000, 9) As Double
    ''' <summary>
    ''' Row i lines up with emission row i of the substance data, and columns 1 to C are printed as
    ''' percentages.
    ''' </summary>
    Public SteadyState(1000, 9) As Double
    ''' <summary>
    ''' Prints up to six decimals and drops trailing zeros, so 1.5 gives "1.5" and 0.1234567 gives
    ''' "0.123457".
    ''' </summary>
    Private Const Format As String = "0.######"

    ''' <summary>
    ''' Sets the font only on the columns that exist at call time, so columns added later keep their
    ''' own style.
    ''' </summary>
    Public Sub DesignDataGridView(ByVal DGV As DataGridView)

        With DGV

            .ColumnHeadersDefaultCellStyle.Font = New Font("Arial", 10, FontStyle.Regular)

            For i As Integer = 0 To .ColumnCount - 1
                .Columns(i).DefaultCellStyle.Font = New Font("Arial", 10, FontStyle.Regular)
            Next

        End With

    End Sub

    ''' <summary>
    ''' Builds tab-separated text from visible columns only. Each cell is followed by a tab, and
    ''' each line, the header included, ends with a carriage return alone rather than CR LF.
    ''' </summary>
    Public Function DGVtoString(ByVal DGV As DataGridView) As String

        Dim result As String = ""

        With DGV

            For i As Integer = 0 To .ColumnCount - 1

                If .Columns(i).Visible Then
                    result &= .Columns(i).HeaderText + vbTab
                End If


            Next
            result &= vbCr

            For j As Integer = 0 To .Rows.Count - 1

                For k = 0 To .ColumnCount - 1
                    If .Columns(k).Visible Then
                        ' An empty cell adds just its tab, so the later values keep their columns.
                        If .Item(k, j).Value Is Nothing Then 'Empty Cell
                            result &= vbTab
                        Else
                            result &= .Item(k, j).Value.ToString + vbTab
                        End If
                    End If
                Next
                result &= vbCr

            Next

        End With
        Return result
    End Function

    ''' <summary>
    ''' C is the number of compartments shown in the volume, steady state and Level IV tables. The
    ''' emission tables always use the first six compartments.
    ''' </summary>
    Public Function WriteReport() As StringBuilder


        ' With 6, the tables stop at Biota. The test check box widens them to all nine names,
        ' including the three external compartments.
        Dim C As Integer = 6

        If MainForm.TestCheckBox.Checked Then
            C = 9
        End If


        Dim FileString As New StringBuilder()

        FileString.AppendLine()
        FileString.AppendLine(StartForm.ApplicationTitle.Text)
        FileString.AppendLine(StartForm.SubTitleLabel.Text)
        FileString.AppendLine()
        FileString.AppendLine()
        FileString.AppendLine("Version:" & vbTab & StartForm.VersionLabel.Text)
        ' The date uses a fixed day/month/year pattern, while the time follows the current
        ' culture's short time format.
        FileString.AppendLine("Date of this report:" & vbTab & Date.Today.ToString("dd/MM/yyyy") & " " & Now.ToShortTimeString)
        FileString.AppendLine()
        FileString.AppendLine("Name of Study:")
        FileString.AppendLine()
        FileString.AppendLine()

        FileString.AppendLine("Environment")
        FileString.AppendLine("Scenario:" & vbTab + MainForm.LocationComboBox.SelectedItem)
        FileString.AppendLine()
        FileString.AppendLine(DGVtoString(MainForm.EnvDataGridView))

        FileString.AppendLine()
        FileString.AppendLine()
        FileString.AppendLine()

        FileString.AppendLine(MainForm.SubstanceLabel.Text & vbTab + MainForm.SubstanceComboBox.SelectedItem)
        FileString.AppendLine()
        FileString.AppendLine()
        FileString.AppendLine(DGVtoString(MainForm.SubDataGridView))

        FileString.AppendLine()
        FileString.AppendLine()

        FileString.AppendLine()
        FileString.AppendLine()

        FileString.AppendLine("Emission (kg)")
        FileString.AppendLine()
        FileString.Append("Time (a)" & vbTab)
        For i As Integer = 0 To 5
            FileString.Append(CompartmentNames(i) & vbTab)
        Next
        FileString.AppendLine()
        ' Grid columns 0 to 6 are the time and six compartments. Rows 0 to NumEmissionData - 1 of
        ' EmissionDataGridView must exist and hold values, since Value.ToString is called on each
        ' cell.
        For i As Integer = 0 To NewStudy.SubstanceData.NumEmissionData - 1
            For j As Integer = 0 To 6
                FileString.Append(MainForm.EmissionDataGridView.Item(j, i).Value.ToString & vbTab)
            Next
            FileString.AppendLine()
        Next

        FileString.AppendLine()
        FileString.AppendLine()
        FileString.AppendLine()

        ' With UseSPT the relative emissions are listed to three decimals in the same seven-column
        ' layout; otherwise only an explanatory sentence is written.
        If NewStudy.SubstanceData.UseSPT Then

            FileString.AppendLine("By user entered emission data of water and soil is modified to consider the effect of a sewage water treatment plant (SPT).")
            FileString.AppendLine()
            FileString.AppendLine("rel. Emission after SPT (%)")
            FileString.AppendLine()
            FileString.Append("Time (a)" & vbTab)
            For i As Integer = 0 To 5
                FileString.Append(CompartmentNames(i) & vbTab)
            Next
            FileString.AppendLine()
            For i As Integer = 0 To NewStudy.SubstanceData.NumEmissionData - 1
                For j As Integer = 0 To 6
                    FileString.Append(NewStudy.SubstanceData.relEmission(i, j).ToString("0.000") & vbTab)
                Next
                FileString.AppendLine()
            Next

        Else

            FileString.AppendLine("By user entered emission data is used. The effect of a sewage water treatment plant (SPT) on the emission of water and soil is not considered.")

        End If


        FileString.AppendLine()
        FileString.AppendLine()

        FileString.AppendLine("Volume of Compartments")
        FileString.AppendLine()

        ' The leading tab leaves the first column empty, so the names line up over the values
        ' below them.
        For i As Integer = 0 To C - 1
            FileString.Append(vbTab & CompartmentNames(i))
        Next
        FileString.AppendLine()
        ' NewStudy.V is read from index 1, so V(1) sits under CompartmentNames(0).
        For i As Integer = 1 To C
            FileString.Append(vbTab & NewStudy.V(i).ToString)
        Next

        FileString.AppendLine()
        FileString.AppendLine()
        FileString.AppendLine()
        FileString.AppendLine()
        FileString.AppendLine("Results")

        FileString.AppendLine()
        FileString.AppendLine("Level III steady state distributions (%)")
        FileString.AppendLine()
        FileString.Append("Time (a)" & vbTab)
        For i As Integer = 0 To C - 1
            FileString.Append(CompartmentNames(i) & vbTab)
        Next
        FileString.AppendLine()
        Dim codeName As String = MainForm.LocationComboBox.SelectedItem
        codeName = codeName.Split(" ".ToCharArray)(1)

        FileString.AppendLine()
        For i As Integer = 0 To NewStudy.SubstanceData.NumEmissionData - 1
            ' Only emission rows with a positive GlobalDT50 are listed, and the row's time comes
            ' from column 0 of Emission. The half-life table below uses the same filter, so both
            ' tables have the same rows.
            If NewStudy.GlobalDT50(i) > 0 Then
                FileString.Append(NewStudy.SubstanceData.Emission(i, 0).ToString & vbTab)

                For n = 1 To C
                    FileString.Append(SteadyState(i, n).ToString("0.000") & vbTab)

                Next
                FileString.AppendLine()
            End If
        Next

        FileString.AppendLine()
        FileString.Append("Time (a)" & vbTab)
        FileString.Append("half life (a) " & vbTab)
        FileString.Append("Persistency (a) ")
        FileString.AppendLine()
        For i As Integer = 0 To NewStudy.SubstanceData.NumEmissionData - 1
            If NewStudy.GlobalDT50(i) > 0 Then
                FileString.Append(NewStudy.SubstanceData.Emission(i, 0).ToString & vbTab)
                FileString.Append(NewStudy.GlobalDT50(i).ToString("0.00") & vbTab)

                FileString.Append(NewStudy.GlobalDT50_noTransport(i).ToString("0.00"))
                FileString.AppendLine()
            End If
        Next

        FileString.AppendLine()
        FileString.AppendLine()
        FileString.AppendLine()

        FileString.AppendLine("Level IV area under the curve (trapezoidal rule) (kg a)")
        FileString.AppendLine()
        For i As Integer = 0 To C - 1
            FileString.Append(vbTab & CompartmentNames(i))
        Next
        FileString.AppendLine()
        For i As Integer = 0 To C - 1
            ' AUC returns the areas with compartments starting at index 1, hence i + 1. The whole
            ' array is recomputed for every column. For example, times 0, 1, 2 with masses 0, 2, 2
            ' give 1 + 2 = 3 kg a.
            FileString.Append(vbTab & AUC(Result_Mass, 0, NewStudy.EntriesResult - 1, C)(i + 1).ToString("0.000"))
        Next

        FileString.AppendLine()
        FileString.AppendLine()
        FileString.AppendLine("Level IV change of mass in time (kg)")
        FileString.AppendLine()
        FileString.Append("Time (a)" & vbTab)

        For i As Integer = 0 To C - 1
            FileString.Append(CompartmentNames(i) & vbTab)
        Next
        FileString.AppendLine()
        ' j runs from 0 to C, so each row prints the time and C compartment values, matching the
        ' header "Time (a)" plus C names. The next four tables follow the same layout.
        For i = 0 To NewStudy.EntriesResult - 1
            For j = 0 To C
                FileString.Append(Result_Mass(i, j).ToString(Format) & vbTab)
            Next
            FileString.AppendLine()
        Next

        FileString.AppendLine()
        FileString.AppendLine()

        FileString.AppendLine("Level IV change of concentration in time (kg/m³)")
        FileString.AppendLine()
        FileString.Append("Time (a)" & vbTab)

        For i As Integer = 0 To C - 1
            FileString.Append(CompartmentNames(i) & vbTab)
        Next
        FileString.AppendLine()
        For i = 0 To NewStudy.EntriesResult - 1
            For j = 0 To C
                FileString.Append(Result_Concentration(i, j).ToString(Format) & vbTab)
            Next
            FileString.AppendLine()
        Next

        FileString.AppendLine()
        FileString.AppendLine()

        FileString.AppendLine("Level IV change of disappearance in time (kg)")
        FileString.AppendLine()
        FileString.Append("Time (a)" & vbTab)

        For i As Integer = 0 To C - 1
            FileString.Append(CompartmentNames(i) & vbTab)
        Next
        FileString.AppendLine()
        For i = 0 To NewStudy.EntriesResult - 1
            For j = 0 To C
                FileString.Append(Result_Disappearance(i, j).ToString(Format) & vbTab)
            Next
            FileString.AppendLine()
        Next

        FileString.AppendLine()
        FileString.AppendLine()

        FileString.AppendLine("Level IV change of degradation in time (kg)")
        FileString.AppendLine()
        FileString.Append("Time (a)" & vbTab)

        For i As Integer = 0 To C - 1
            FileString.Append(CompartmentNames(i) & vbTab)
        Next
        FileString.AppendLine()
        For i = 0 To NewStudy.EntriesResult - 1
            For j = 0 To C
                FileString.Append(Result_Degradation(i, j).ToString(Format) & vbTab)
            Next
            FileString.AppendLine()
        Next

        FileString.AppendLine()
        FileString.AppendLine()

        FileString.AppendLine("Level IV change of export in time (kg)")
        FileString.AppendLine()
        FileString.Append("Time (a)" & vbTab)

        For i As Integer = 0 To C - 1
            FileString.Append(CompartmentNames(i) & vbTab)
        Next
        FileString.AppendLine()
        For i = 0 To NewStudy.EntriesResult - 1
            For j = 0 To C
                FileString.Append(Result_Export(i, j).ToString(Format) & vbTab)
            Next
            FileString.AppendLine()
        Next

        FileString.AppendLine()
        FileString.AppendLine()

        FileString.AppendLine("Level IV change of emission in time (kg)")
        FileString.AppendLine()
        FileString.Append("Time (a)" & vbTab)

        For i As Integer = 0 To C - 1
            FileString.Append(CompartmentNames(i) & vbTab)
        Next
        FileString.AppendLine()
        For i = 0 To NewStudy.EntriesResult - 1
            For j = 0 To C
                FileString.Append(Result_Emission(i, j).ToString(Format) & vbTab)
            Next
            FileString.AppendLine()
        Next

        FileString.AppendLine()
        FileString.AppendLine()

        FileString.AppendLine("Checking mass balance (kg)")
        FileString.AppendLine()
        FileString.Append("Time (a)" & vbTab & "Entry " & vbTab & "Mass" & vbTab & "Disappearance" & vbTab & "Mass balance")
        FileString.AppendLine()

        ' EmissionSum is set to zero only here, so it adds up emissions over all rows so far.
        ' MassSum and DisappSum are cleared per row, so the balance is cumulative emission minus
        ' this row's mass and disappearance.
        Dim EmissionSum As Double = 0.0
        Dim MassSum As Double = 0.0
        Dim DisappSum As Double = 0.0

        For i = 0 To NewStudy.EntriesResult - 1
            FileString.Append(Result_Emission(i, 0).ToString(Format) & vbTab)
            MassSum = 0.0
            DisappSum = 0.0
            For j = 1 To C
                EmissionSum += Result_Emission(i, j)
                MassSum += Result_Mass(i, j)
                DisappSum += Result_Disappearance(i, j)
            Next
            FileString.Append(EmissionSum.ToString(Format) & vbTab & MassSum.ToString(Format) & vbTab & DisappSum.ToString("0.00000") & vbTab & (EmissionSum - MassSum - DisappSum).ToString("0.000000000"))
            FileString.AppendLine()
        Next

        FileString.AppendLine()

        Return FileString

    End Function

    ''' <summary>
    ''' Evaluates the straight line through (X(0), Y(0)) and (X(1), Y(1)) at xWert, extrapolating
    ''' outside that span. For X = {0, 10}, Y = {2, 4} and xWert = 5, the slope is 0.2 and the
    ''' result is 0.2 * 5 + 2 - 0 = 3. Equal X values make the Double division yield infinity or
    ''' NaN.
    ''' </summary>
    Public Function LINT(ByVal X As Array, ByVal Y As Array, ByVal xWert As Double) As Double
        LINT = ((Y(1) - Y(0)) / (X(1) - X(0)) * xWert) + Y(0) - ((Y(1) - Y(0)) / (X(1) - X(0)) * X(0))
    End Function

    Public Function ReplaceSpaces(ByVal a As String) As String
        Return a.Replace(" ", "")
    End Function

    Public Function ReplaceDots(ByVal a As String) As String
        Return a.Replace(".", "")
    End Function

    ''' <summary>
    ''' Scans Names(0) to Names(NumParam) inclusive, so NumParam must not exceed the array's upper
    ''' bound. No match returns 0, the same as a match at index 0.
    ''' </summary>
    Public Function FindIndex(ByVal Name As String, ByVal Names() As String, ByVal NumParam As Integer) As Integer
        Dim n As Integer = 0

        For i As Integer = 0 To NumParam
            If Names(i) = Name Then
                n = i
                ' Setting i to NumParam makes Next step past the limit, so the first match is
                ' kept.
                i = NumParam
            End If
        Next

        FindIndex = n
    End Function

    ''' <summary>
    ''' Sums the trapezoids between rows Startindex and Endindex with column 0 as x. areas(0) stays
    ''' zero. When Startindex equals Endindex, all areas are zero.
    ''' </summary>
    Public Function AUC(ByVal Data(,) As Double, ByVal Startindex As Integer, ByVal Endindex As Integer, ByVal Colindex As Integer) As Double()

        Dim areas(Colindex) As Double

        For colN As Integer = 1 To Colindex
            For j As Integer = Startindex To Endindex - 1
                areas(colN) += Trapezoid(Data(j, 0), Data(j + 1, 0), Data(j, colN), Data(j + 1, colN))
            Next
        Next

        Return areas
    End Function

    Public Function Trapezoid(ByVal a As Double, ByVal b As Double, ByVal fa As Double, ByVal fb As Double) As Double
        ' Area of a trapezoid with parallel sides fa and fb over the width b - a. For a = 0, b =
        ' 2, fa = 1, fb = 3, the area is 0.5 * 2 * 4 = 4. The sign follows b - a.
        Trapezoid = 0.5 * (b - a) * (fa + fb)
    End Function

    ''' <summary>
    ''' Returns the row index (as a Double) and the value of the largest entry in column Colindex
    ''' over rows Startindex to Endindex inclusive. The strict comparison keeps the first row on
    ''' ties.
    ''' </summary>
    Public Function Maximum(ByVal Data(,) As Double, ByVal Startindex As Integer, ByVal Endindex As Integer, ByVal Colindex As Integer) As Double()
        Dim n(1) As Double
        Dim cellValue As Double = Data(Startindex, Colindex)
        Dim cellIndex As Integer = Startindex

        For i As Integer = Startindex To Endindex
            If Data(i, Colindex) > cellValue Then
                cellIndex = i
                cellValue = Data(i, Colindex)
            End If
        Next

        n(0) = cellIndex
        n(1) = cellValue

        Return n
    End Function

End Module
