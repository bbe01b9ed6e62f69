' Loads the model inputs from the SQLite database at dbsource into combo boxes and grids, lets the
' user pick a location and a substance and enter emission data, then turns all three grids into a
' Study run. MainForm_Load fills the location and substance lists, the property grids and the SPT
' arrays, and only then sets both combo boxes to index 0, which fires the selection handlers that
' load the chosen location column and substance row. The name arrays EnvDataParamNames and
' SubDataParamNames share row numbering with their grids, and CreateStudy relies on that to map
' grid values to Environment and Substance properties through FindIndex. CalButton runs
' CheckInput, then CreateStudy, then opens ResultForm and disables this form. Clipboard copy and
' paste for the emission grid and a tab-separated text reader that accepts comma decimals are also
' kept here.
Option Infer On

Imports System.Data.SQLite
Imports System.IO
Public Class MainForm

    ''' <summary>
    ''' Entry i is the ParamName of row i in EnvDataGridView, so a grid row number can be used as an
    ''' index here; slots run from 0 to 100, and a location with more than 101 parameters would
    ''' throw.
    ''' </summary>
    Dim EnvDataParamNames(100) As String 'array with names of environmental parameters (data from table Environment)
    ''' <summary>
    ''' Reset and counted in ReadSubstanceData, and passed to FindIndex in CreateStudy as the number
    ''' of valid names in SubDataParamNames.
    ''' </summary>
    Dim NumSubParam As Integer = 0 'number of different substance parameters (data from table Substance_Properties)
    Dim SubDataParamNames(100) As String 'array with names of substance parameters (data from table Substance_Properties)
    ''' <summary>
    ''' Number of valid entries in EnvDataParamNames; it is reset on every location change, so it
    ''' always matches the current row count of EnvDataGridView.
    ''' </summary>
    Dim NumEnvParam As Integer = 0
    ''' <summary>
    ''' Filled in the same loop that adds LocationComboBox items, so LocationCol(i) belongs to combo
    ''' item i; at most 11 locations fit.
    ''' </summary>
    Dim LocationCol(10) As String 'array with names of collumns for different locations in table Environment

    ''' <summary>
    ''' One LogHenry value per SPT table row, in the order the rows are read; 9 slots (0 to 8).
    ''' </summary>
    Dim ScaleLogHenry(8) As Double
    ''' <summary>
    ''' SPTvalues(r, j) holds column LogKow_j of SPT row r, for up to 9 rows and j from 0 to 7; the
    ''' whole array goes to the Substance constructor.
    ''' </summary>
    Dim SPTvalues(8, 7) As Double 'array with data of sewage treatment plant 
    ''' <summary>
    ''' Path of the last text file opened through txtDateiInput.
    ''' </summary>
    Private dateiname As String
    ''' <summary>
    ''' time and values hold one pair per text-file line, index 0 to 1000; NumValues is how many of
    ''' them were read.
    ''' </summary>
    Private time(1000) As Double
    Private NumValues As Integer
    Private values(1000) As Double

    ''' <summary>
    ''' Order matters: the Design calls add the three grid columns that the Read calls fill with
    ''' Rows.Add, and ReadEnvData and ReadSubstanceData must fill the combo boxes before
    ''' SelectedIndex = 0, because that assignment fires the selection handlers and throws if a list
    ''' is empty.
    ''' </summary>
    Private Sub MainForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Every query in the form opens its own connection to dbsource, so it has to be set before
        ' any Read call.
        dbsource = SourcePath 'determine path to model database
        Me.Text = StartForm.ApplicationTitle.Text 'set title bar name
        DesignEnvDataGrid()
        DesignSubstanceDataProperties()
        ReadSPTData()
        ReadEnvData()
        ReadSubstanceData()
        ' Fires LocationComboBox_SelectedIndexChanged, which fills EnvDataGridView and
        ' EnvDataParamNames for the first location.
        LocationComboBox.SelectedIndex = 0
        ' Fires SubstanceComboBox_SelectedIndexChanged, which overwrites the Value column loaded
        ' from Substance_Properties with the first substance's own values.
        SubstanceComboBox.SelectedIndex = 0


        DesignDataGridView(EnvDataGridView)
        DesignDataGridView(SubDataGridView)
        CreateEmissionDataGrid()

        ' The substance label, combo box and grid are moved onto the same spot as their
        ' environment counterparts, so the two sets share one position on the form.
        SubstanceLabel.Location = ScenLabel.Location
        SubstanceComboBox.Location = LocationComboBox.Location
        SubDataGridView.Location = EnvDataGridView.Location


    End Sub

    ''' <summary>
    ''' RowCount includes the empty new-row line at the bottom when the grid allows adding rows, so
    ''' more than one row means at least one entered row; CreateStudy counts on the same extra row.
    ''' On failure it switches to the third tab, index 2.
    ''' </summary>
    Function CheckInput() As Boolean
        CheckInput = False
        If Not EmissionDataGridView.RowCount > 1 Then
            SettingsTabControl.SelectedIndex = 2
            MsgBox("Please enter experimental data.", MsgBoxStyle.Question)
            Return False
        Else
            Return True
        End If

    End Function

    ''' <summary>
    ''' Builds seven columns: column 0 for time, then columns 1 to 6 for emissions named Emission1
    ''' to Emission6, one per CompartmentNames entry 0 to 5, so CompartmentNames needs at least six
    ''' entries.
    ''' </summary>
    Sub CreateEmissionDataGrid()
        With EmissionDataGridView
            'Function to create Datagridview for model input
            'Might need a user input for different amount of rows

            'Setting for all datagridveiws
            'Parameters
            .Columns.Add("spTime", "Time (a)")

            For i As Integer = 0 To 5
                .Columns.Add("Emission" & (i + 1).ToString, CompartmentNames(i) & " (kg)")
                ' At pass i the time column plus i+1 emission columns exist, so the font goes to
                ' column i, one behind the newest; that is why column 6 gets its font after the
                ' loop.
                .Columns(i).DefaultCellStyle.Font = New Font("Arial", 10, FontStyle.Regular)
            Next
            .Columns(6).DefaultCellStyle.Font = New Font("Arial", 10, FontStyle.Regular)

            'Header Style
            .ColumnHeadersDefaultCellStyle.BackColor = Color.White
            .ColumnHeadersDefaultCellStyle.Font = New Font("Arial", 10, FontStyle.Regular)

            'Colorcode 
            For i As Integer = 1 To 6
                ' Column i gets the same colour that ColorTabpage gives tab page i-1, so each
                ' compartment has one colour across the form.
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


            .RowHeadersVisible = False
        End With

    End Sub

    ''' <summary>
    ''' Adds one tab page per compartment, each with a two-column grid named after the compartment;
    ''' TabPages(i) is only the page just added if TabCon starts with no pages.
    ''' </summary>
    Sub InitializeEmissionTabControl(ByVal TabCon As TabControl)
        Dim NewDataGridView As DataGridView
        Dim TabPageString As String = ""
        For i As Integer = 0 To 5
            TabCon.TabPages.Add(CompartmentNames(i))
            TabPageString = CompartmentNames(i)
            NewDataGridView = New DataGridView
            NewDataGridView.Name = TabPageString
            TabCon.TabPages(i).Controls.Add(NewDataGridView)
            DesignEmissionDataGrid(NewDataGridView)
            ' Must come before the next line, which copies the page colour set here into the grid
            ' background.
            ColorTabpage(TabCon, i)
            NewDataGridView.BackgroundColor = TabCon.TabPages(i).BackColor
            NewDataGridView.SendToBack()
        Next
    End Sub
    ''' <summary>
    ''' Indexes 0 to 5 follow the compartment order in CompartmentNames; any other index leaves the
    ''' page colour as it is.
    ''' </summary>
    Sub ColorTabpage(ByVal TabCon As TabControl, ByVal Index As Integer)

        Select Case Index
            Case 0
                TabCon.TabPages(Index).BackColor = Color.LightBlue
            Case 1
                TabCon.TabPages(Index).BackColor = Color.Blue
            Case 2
                TabCon.TabPages(Index).BackColor = Color.Brown
            Case 3
                TabCon.TabPages(Index).BackColor = Color.SaddleBrown
            Case 4
                TabCon.TabPages(Index).BackColor = Color.DarkGray
            Case 5
                TabCon.TabPages(Index).BackColor = Color.ForestGreen

        End Select
    End Sub

    ''' <summary>
    ''' Gives a compartment grid a time column and a value column; headers cannot sort them, so rows
    ''' keep the order they were entered in, and StandardTab makes Tab leave the grid instead of
    ''' moving between its cells.
    ''' </summary>
    Sub DesignEmissionDataGrid(ByVal DGV As DataGridView)
        'Parameters
        DGV.Columns.Add("spTime", "Time (a)")
        DGV.Columns.Add("spValue", "Value")
        DGV.Visible = True

        For Each col As DataGridViewColumn In DGV.Columns
            col.SortMode = DataGridViewColumnSortMode.NotSortable
        Next

        DGV.AllowUserToOrderColumns = False
        DGV.AllowUserToResizeColumns = False
        DGV.AllowUserToResizeRows = False
        DGV.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill
        DGV.BorderStyle = BorderStyle.None
        DGV.ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DGV.ColumnHeadersBorderStyle = DataGridViewHeaderBorderStyle.Single
        DGV.RowHeadersBorderStyle = DataGridViewHeaderBorderStyle.None

        DGV.RowHeadersVisible = False
        DGV.CellBorderStyle = DataGridViewCellBorderStyle.Single

        DGV.GridColor = SystemColors.Control
        ' Copied text holds only cell values, which suits pasting back into a grid.
        DGV.ClipboardCopyMode = DataGridViewClipboardCopyMode.EnableWithoutHeaderText
        DGV.StandardTab = True
    End Sub
    ''' <summary>
    ''' Reads the SPT table into ScaleLogHenry and SPTvalues; the loop below builds ", LogKow_0,
    ''' LogKow_1, ..., LogKow_7", so the query becomes "SELECT LogHenry, LogKow_0, ... LogKow_7 FROM
    ''' SPT".
    ''' </summary>
    Sub ReadSPTData()
        Dim dbcon As SQLiteConnection
        ' Created up front so the Finally block can dispose dbcmd even when the error comes before
        ' the real command is built.
        Dim dbcmd As New SQLiteCommand
        Dim MyAdapter As SQLiteDataAdapter
        Dim tmpDataTable As DataTable
        Dim strSQL As String = ""
        Dim strMoleculeString As String = ""
        Dim counter As Integer

        For i As Integer = 0 To 7
            strMoleculeString = strMoleculeString & ", LogKow_" & i.ToString
        Next

        dbcon = New SQLiteConnection("Data Source=" & dbsource)
        tmpDataTable = New DataTable

        Try
            MyAdapter = New SQLiteDataAdapter
            tmpDataTable.Clear()
            dbcon.Open()
            strSQL = "SELECT LogHenry" & strMoleculeString & " FROM SPT"
            dbcmd = New SQLiteCommand(strSQL, dbcon)
            MyAdapter.SelectCommand = dbcmd
            MyAdapter.Fill(tmpDataTable)
        Catch ex As Exception
            MsgBox(ex.ToString)
        Finally
            dbcmd.Dispose()
            dbcon.Close()
            dbcon.Dispose()
        End Try

        'Fill the arry in right order
        counter = 0
        ' With Option Infer, row is typed Object here, so row.Item is late-bound; a tenth SPT row
        ' would run past both arrays and throw.
        For Each row In tmpDataTable.Rows
            ' The Object from the table is converted to Double; a NULL field arrives as DBNull,
            ' and that conversion fails.
            ScaleLogHenry(counter) = (row.Item("LogHenry"))
            For j As Integer = 0 To 7
                SPTvalues(counter, j) = (row.Item("LogKow_" & j.ToString))
            Next
            counter += 1
        Next

    End Sub

    Sub InitializeEmissions()
    End Sub

    ''' <summary>
    ''' Fills LocationComboBox with the display names and LocationCol with the matching column names
    ''' of the Environment table, in one loop, so a combo index also indexes LocationCol.
    ''' </summary>
    Sub ReadEnvData()
        Dim dbcon As SQLiteConnection
        Dim dbcmd As New SQLiteCommand
        Dim MyAdapter As SQLiteDataAdapter
        Dim tmpDataTable As DataTable
        Dim dataString As String
        Dim Counter As Integer

        dbcon = New SQLiteConnection("Data Source=" & dbsource)
        tmpDataTable = New DataTable

        Try
            MyAdapter = New SQLiteDataAdapter
            tmpDataTable.Clear()
            dbcon.Open()
            dataString = "SELECT Name, ColName FROM Environment_Locations"
            dbcmd = New SQLiteCommand(dataString, dbcon)
            MyAdapter.SelectCommand = dbcmd
            MyAdapter.Fill(tmpDataTable)
        Catch ex As Exception
            MsgBox(ex.ToString)
        Finally
            dbcmd.Dispose()
            dbcon.Close()
            dbcon.Dispose()
        End Try

        Counter = 0
        With LocationComboBox
            For Each row In tmpDataTable.Rows
                .Items.Add(row.Item("Name"))
                LocationCol(Counter) = CType(row.Item("ColName"), String)
                Counter += 1
            Next
        End With
    End Sub

    ''' <summary>
    ''' Runs two queries on two separate connections: substance names for SubstanceComboBox, then
    ''' the rows of Substance_Properties for SubDataGridView together with their ParamName in
    ''' SubDataParamNames.
    ''' </summary>
    Sub ReadSubstanceData()
        'Update Substance ComboBox
        Dim dbcon As SQLiteConnection
        Dim dbcmd As New SQLiteCommand
        Dim MyAdapter As SQLiteDataAdapter
        Dim tmpDataTable As DataTable
        Dim dataString As String

        dbcon = New SQLiteConnection("Data Source=" & dbsource)
        tmpDataTable = New DataTable

        Try
            MyAdapter = New SQLiteDataAdapter
            tmpDataTable.Clear()
            dbcon.Open()
            dataString = "SELECT Name FROM Substances"
            dbcmd = New SQLiteCommand(dataString, dbcon)
            MyAdapter.SelectCommand = dbcmd
            MyAdapter.Fill(tmpDataTable)
        Catch ex As Exception
            MsgBox(ex.ToString)
        Finally
            dbcmd.Dispose()
            dbcon.Close()
            dbcon.Dispose()
        End Try

        With SubstanceComboBox
            For Each row In tmpDataTable.Rows
                .Items.Add(row.Item("Name"))
            Next
        End With

        'Update substance properties DataGrid
        dbcon = New SQLiteConnection("Data Source=" & dbsource)
        ' A fresh command is needed because the Finally block of the first query disposed the old
        ' one, and the second Finally disposes dbcmd again.
        dbcmd = New SQLiteCommand
        tmpDataTable = New DataTable

        Try
            MyAdapter = New SQLiteDataAdapter
            tmpDataTable.Clear()
            dbcon.Open()
            dataString = "SELECT Parameter, Unit, Value, ParamName FROM Substance_Properties"
            dbcmd = New SQLiteCommand(dataString, dbcon)
            MyAdapter.SelectCommand = dbcmd
            MyAdapter.Fill(tmpDataTable)
        Catch ex As Exception
            MsgBox(ex.ToString)
        Finally
            dbcmd.Dispose()
            dbcon.Close()
            dbcon.Dispose()
        End Try

        ' SubDataParamNames and the grid rows are filled in one loop, so name n and row n always
        ' describe the same parameter.
        NumSubParam = 0
        With SubDataGridView
            For Each row In tmpDataTable.Rows
                SubDataParamNames(NumSubParam) = CType(row.Item("ParamName"), String)
                ' Three values match the three columns added by DesignSubstanceDataProperties,
                ' which must have run first.
                .Rows.Add(row.Item("Parameter"), row.Item("Unit"), row.Item("Value"))
                NumSubParam += 1
            Next
        End With

    End Sub

    ''' <summary>
    ''' Reloads EnvDataGridView with the values of the chosen location, stored in its own column of
    ''' the Environment table; a cleared selection (index -1) throws at the LocationCol lookup.
    ''' </summary>
    Private Sub LocationComboBox_SelectedIndexChanged(sender As Object, e As EventArgs) Handles LocationComboBox.SelectedIndexChanged
        Dim Location As String = LocationCol(LocationComboBox.SelectedIndex)
        Dim dbcon As SQLiteConnection
        Dim dbcmd As New SQLiteCommand
        Dim MyAdapter As SQLiteDataAdapter
        Dim tmpDataTable As DataTable
        dbcon = New SQLiteConnection("Data Source=" & dbsource)
        tmpDataTable = New DataTable

        Try
            MyAdapter = New SQLiteDataAdapter
            tmpDataTable.Clear()
            dbcon.Open()
            ' The column name is put in double quotes with inner quotes doubled, so it stays one
            ' identifier: a name a"b becomes "a""b".
            dbcmd = New SQLiteCommand("SELECT ParamName, Property, Unit, """ & Location.Replace("""", """""") & """ FROM Environment", dbcon)
            MyAdapter.SelectCommand = dbcmd
            MyAdapter.Fill(tmpDataTable)
        Catch ex As Exception
            MsgBox(ex.ToString)
        Finally
            dbcmd.Dispose()
            dbcon.Close()
            dbcon.Dispose()
        End Try

        ' Names restart at 0 along with the cleared grid, so old entries past the new count are
        ' ignored through NumEnvParam.
        NumEnvParam = 0

        With EnvDataGridView
            .Rows.Clear()
            For Each row In tmpDataTable.Rows
                EnvDataParamNames(NumEnvParam) = CType(row.Item("ParamName"), String)
                ' The location column is read back by its plain name and lands in the Value
                ' column.
                .Rows.Add(row.Item("Property"), row.Item("Unit"), row.Item(Location))
                NumEnvParam += 1
            Next
        End With

        tmpDataTable.Dispose()

    End Sub
    ''' <summary>
    ''' Sets up Parameter, Unit and Value columns; CreateStudy reads the Value column by its name
    ''' "Val", and since users cannot add rows the row count equals the number of parameters.
    ''' </summary>
    Sub DesignEnvDataGrid()
        With EnvDataGridView

            'Parameters
            .Columns.Add("Param", "Parameter")
            .Columns.Add("Unit", "Unit")
            .Columns.Add("Val", "Value")
            .Columns(0).MinimumWidth = 300
            For i As Integer = 1 To .Columns.Count - 1
                .Columns(i).MinimumWidth = 50
            Next
            .AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill

            'Alignment and Order
            For i As Integer = 0 To .Columns.Count - 1
                .Columns(i).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                .Columns(i).HeaderCell.Style.Alignment = .Columns(i).DefaultCellStyle.Alignment
                .Columns(i).SortMode = DataGridViewColumnSortMode.NotSortable
            Next
            .AllowUserToOrderColumns = False
            .AllowUserToAddRows = False

        End With
    End Sub
    ''' <summary>
    ''' Same layout as the environment grid, with a narrower minimum width of 150 for the parameter
    ''' column; CreateStudy also reads this grid's "Val" column by name.
    ''' </summary>
    Sub DesignSubstanceDataProperties()
        With SubDataGridView

            'Parameters
            .Columns.Add("Param", "Parameter")
            .Columns.Add("Unit", "Unit")
            .Columns.Add("Val", "Value")
            .Columns(0).MinimumWidth = 150
            For i As Integer = 1 To .Columns.Count - 1
                .Columns(i).MinimumWidth = 50
            Next
            .AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill

            'Alignment and Order
            For i As Integer = 0 To .Columns.Count - 1
                .Columns(i).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                .Columns(i).HeaderCell.Style.Alignment = .Columns(i).DefaultCellStyle.Alignment
                .Columns(i).SortMode = DataGridViewColumnSortMode.NotSortable
            Next
            .AllowUserToOrderColumns = False
            .AllowUserToAddRows = False

        End With
    End Sub

    Private Sub SubDataGridView_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles SubDataGridView.CellContentClick

    End Sub

    ''' <summary>
    ''' Ends the application, closing every open form, not just this one.
    ''' </summary>
    Private Sub ExitButton_Click(sender As Object, e As EventArgs) Handles ExitButton.Click
        Application.Exit()
    End Sub

    ''' <summary>
    ''' Replaces only the Value column of the substance grid with the chosen substance's row; the
    ''' Parameter and Unit columns from Substance_Properties stay as loaded.
    ''' </summary>
    Private Sub SubstanceComboBox_SelectedIndexChanged(sender As Object, e As EventArgs) Handles SubstanceComboBox.SelectedIndexChanged
        Dim Substance As String = CType(SubstanceComboBox.SelectedItem, String)

        Dim dbcon As SQLiteConnection
        Dim dbcmd As New SQLiteCommand
        Dim MyAdapter As SQLiteDataAdapter
        Dim tmpDataTable As DataTable


        dbcon = New SQLiteConnection("Data Source=" & dbsource)
        tmpDataTable = New DataTable

        Try
            MyAdapter = New SQLiteDataAdapter
            tmpDataTable.Clear()
            dbcon.Open()
            ' The row is found by the name of the chosen combo item.
            dbcmd = New SQLiteCommand("SELECT Molar_mass, LogKow, LogKaw, Henry, KOC, BCF, DT50_air , DT50_water , DT50_soil , DT50_sed , DT50_susp , DT50_biota FROM Substances " &
                                      "WHERE " & "Name = @Name", dbcon)
            ' The name is bound as a parameter, so quotes in a substance name cannot change the
            ' SQL text.
            dbcmd.Parameters.AddWithValue("@Name", Substance)

            MyAdapter.SelectCommand = dbcmd
            MyAdapter.Fill(tmpDataTable)
        Catch ex As Exception
            MsgBox(ex.ToString)
        Finally
            dbcmd.Dispose()
            dbcon.Close()
            dbcon.Dispose()
        End Try

        With SubDataGridView
            For i As Integer = 0 To .RowCount - 1
                ' Grid row i takes column i of the SELECT above, so the row order of
                ' Substance_Properties must match that column order (Molar_mass first, DT50_biota
                ' last), and the grid may hold at most 12 rows. With no matching name the table
                ' is empty and Rows(0) throws.
                .Item(2, i).Value = tmpDataTable.Rows(0)(i)
            Next
        End With
        tmpDataTable.Dispose()

    End Sub


    ''' <summary>
    ''' Runs the model only when CheckInput passes; this form then stays disabled while ResultForm
    ''' is open, until other code enables it again.
    ''' </summary>
    Private Sub CalButton_Click(sender As Object, e As EventArgs) Handles CalButton.Click
        If CheckInput() Then
            CreateStudy()

            ResultForm.Show()
            Me.Enabled = False
        End If

    End Sub

    ''' <summary>
    ''' Collects the three grids into a Study: emission rows go to ValueData, environment values go
    ''' through EnvData to ScenData, and substance values go through the same EnvData to
    ''' substanceData, each picked by the parameter name FindIndex finds in the matching name array.
    ''' The distribution runs before returning.
    ''' </summary>
    Sub CreateStudy()
        NewStudy = New Study(CStr(SubstanceComboBox.SelectedItem))
        'Substance Data generation
        Dim substanceData As Substance
        Dim ScenData As Environment = New Environment(CStr(LocationComboBox.SelectedItem))
        'Emission
        Dim ValueData(EmissionDataGridView.Rows.Count - 1, 9) As Double

        With EmissionDataGridView
            For i As Integer = 0 To .Columns.Count - 1
                For j As Integer = 0 To .Rows.Count - 1
                    If (.Item(i, j).Value Is Nothing) Then
                        Continue For
                    End If

                    ' CDbl converts with the current culture, and text that is not a number throws
                    ' InvalidCastException; empty cells were skipped above and remain 0.
                    ValueData(j, i) = CDbl(.Item(i, j).Value)

                Next
            Next
        End With

        ' The Substance gets the emission matrix and the SPT table read at start-up.
        substanceData = New Substance(CStr(SubstanceComboBox.SelectedItem), ValueData, SPTvalues) 'Passing Emissions and sptValues
        substanceData.UseSPT = SPTCheckBox.Checked

        ' Slot i holds the value of grid row i, the same numbering as EnvDataParamNames, so the
        ' index FindIndex gives for a name selects that parameter's value.
        Dim EnvData(100) As Double
        With EnvDataGridView
            For i As Integer = 0 To .Rows.Count - 1
                If (.Item("Val", i).Value Is Nothing) Then
                    Continue For
                End If

                EnvData(i) = CDbl(.Item("Val", i).Value)
            Next
        End With

        With ScenData
            .Height = EnvData(FindIndex("Height", EnvDataParamNames, NumEnvParam))
            .Area = EnvData((FindIndex("Area", EnvDataParamNames, NumEnvParam)))
            .WaterFraction = EnvData((FindIndex("WaterFraction", EnvDataParamNames, NumEnvParam)))
            .WaterDepth = EnvData((FindIndex("WaterDepth", EnvDataParamNames, NumEnvParam)))
            .SoilDepth = EnvData((FindIndex("SoilDepth", EnvDataParamNames, NumEnvParam)))
            .SedDepth = EnvData((FindIndex("SedDepth", EnvDataParamNames, NumEnvParam)))
            .SuspFraction = EnvData((FindIndex("SuspFraction", EnvDataParamNames, NumEnvParam)))
            .BiotaFraction = EnvData((FindIndex("BiotaFraction", EnvDataParamNames, NumEnvParam)))
            .SoilDensity = EnvData((FindIndex("SoilDensity", EnvDataParamNames, NumEnvParam)))
            .SoilOC = EnvData((FindIndex("SoilOC", EnvDataParamNames, NumEnvParam)))
            .SedOC = EnvData((FindIndex("SedOC", EnvDataParamNames, NumEnvParam)))
            .SuspOC = EnvData((FindIndex("SuspOC", EnvDataParamNames, NumEnvParam)))
            .Temperature = EnvData((FindIndex("Temperature", EnvDataParamNames, NumEnvParam)))
            .AirResidTime = EnvData((FindIndex("AirResidTime", EnvDataParamNames, NumEnvParam)))
            .WaterResidTime = EnvData((FindIndex("WaterResidTime", EnvDataParamNames, NumEnvParam)))
            .ConnectionFraction = EnvData((FindIndex("ConnectionFraction", EnvDataParamNames, NumEnvParam)))
        End With

        ' EnvData is reused for the substance values after ScenData has been filled: slots 0 to
        ' n-1 are overwritten, but an empty substance cell leaves the environment value that was
        ' at that index.
        With SubDataGridView
            For i As Integer = 0 To .Rows.Count - 1
                If (.Item("Val", i).Value Is Nothing) Then
                    Continue For
                End If

                EnvData(i) = CDbl(.Item("Val", i).Value)
            Next
        End With


        With substanceData
            .MolarMass = EnvData((FindIndex("MolarMass", SubDataParamNames, NumSubParam)))
            .LogKow = EnvData((FindIndex("LogKow", SubDataParamNames, NumSubParam)))
            .LogKaw = EnvData((FindIndex("LogKaw", SubDataParamNames, NumSubParam)))
            .Henry = EnvData((FindIndex("Henry", SubDataParamNames, NumSubParam)))
            .KOC = EnvData((FindIndex("KOC", SubDataParamNames, NumSubParam)))
            .BCF = EnvData((FindIndex("BCF", SubDataParamNames, NumSubParam)))
            .DT50air = EnvData((FindIndex("DT50air", SubDataParamNames, NumSubParam)))
            .DT50water = EnvData((FindIndex("DT50water", SubDataParamNames, NumSubParam)))
            .DT50sed = EnvData((FindIndex("DT50sed", SubDataParamNames, NumSubParam)))
            .DT50susp = EnvData((FindIndex("DT50susp", SubDataParamNames, NumSubParam)))
            .DT50soil = EnvData((FindIndex("DT50soil", SubDataParamNames, NumSubParam)))
            .DT50biota = EnvData((FindIndex("DT50biota", SubDataParamNames, NumSubParam)))
            ' Subtracting one leaves out the empty new row; with 3 entered rows this is 3.
            .NumEmissionData = EmissionDataGridView.RowCount - 1
            ' With 3 entered rows RowCount is 4, so this reads ValueData(2, 0), the time in the
            ' last entered row.
            .ObsTime = ValueData(EmissionDataGridView.RowCount - 2, 0) 'Set observation time at max time of trend

        End With

        NewStudy.SubstanceData = substanceData
        NewStudy.EnvironmentalData = ScenData


        ' TestCheckBox chooses between CalculateFullDistribution and CalculateDistribution on the
        ' study just filled.
        If TestCheckBox.Checked Then
            NewStudy.CalculateFullDistribution()
        Else
            NewStudy.CalculateDistribution()
        End If
    End Sub

    ''' <summary>
    ''' Goes through ExitButton so the menu and the button share one exit path.
    ''' </summary>
    Private Sub ExitToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ExitToolStripMenuItem.Click
        ExitButton.PerformClick()
    End Sub

    Private Sub AboutToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AboutToolStripMenuItem.Click


        ReleaseForm.Show()

    End Sub

    ''' <summary>
    ''' Reads a text file of lines with time, a tab, then a value, into time and values through
    ''' zahl; "1,5" then a tab then "20" gives time 1.5 and value 20. A line without a tab makes Mid
    ''' get length -1 and throw, and more than 1001 lines overrun the arrays.
    ''' </summary>
    Function txtDateiInput() As Boolean
        Dim txtDatei As New OpenFileDialog 'definiert Variable txtDatei als Typ OpenFileDialog
        'Filter der ans OpenFileDialog ueberreicht wird
        txtDatei.Filter = "txt-files (*.txt)| *.txt"
        'Soll als vorausgewaehlte Datei die zweite Datei angezeigt werden - Index 1 (muss bei Excel immer zahlenmaeßig vor xml sein)
        txtDatei.FilterIndex = 2
        ' Soll das OpenFileDialog gestartet werden
        If txtDatei.ShowDialog(Me) = System.Windows.Forms.DialogResult.OK Then
            dateiname = txtDatei.FileName
            ' FileMode.Open throws if the file is gone; the StreamReader in the Using block closes
            ' this stream when it is disposed.
            Dim filestream As New FileStream(dateiname, FileMode.Open)
            Using streamreader As New StreamReader(filestream)
                Dim Zeile As String
                Dim pos As Integer = -1
                While Not streamreader.Peek = -1   'Loop bis Ende der Textdatei
                    Zeile = streamreader.ReadLine        'READ Zeile
                    pos += 1                            'Erhöht Position um 1
                    time(pos) = zahl(Trim(Mid(Zeile, 1, InStr(1, Zeile, vbTab) - 1)))
                    ' Keeps up to 1000 characters after the first tab as the value text.
                    Zeile = Mid(Zeile, InStr(1, Zeile, vbTab) + 1, 1000)
                    values(pos) = zahl(Zeile)
                End While                                                       'Schleifenende
                ' An empty file gives NumValues 0.
                NumValues = pos + 1
                ' Entries of time past the new count are cleared so data from a longer earlier
                ' file does not linger; values is not reset.
                For i = NumValues To 1000
                    time(i) = 0
                Next
            End Using
            MsgBox(dateiname + " was read.")
            Return True
        Else : Return False
        End If
    End Function


    ''' <summary>
    ''' Turns every comma into a dot and lets Val parse the result, since Val always expects a dot
    ''' and ignores the culture. "3,25" becomes "3.25" and 3.25; "1.000,5" becomes "1.000.5", and
    ''' Val stops at the second dot and returns 1. Text with no leading number gives 0.
    ''' </summary>
    Function zahl(s As String) As Double   'wandelt deutsche in amerikanische Dezimalen um und liefert Val
        Dim tmp As String
        Dim pos As Integer
        tmp = s
        Do While InStr(tmp, ",") > 0
            pos = InStr(tmp, ",")
            tmp = Mid(tmp, 1, pos - 1) + "." + Mid(tmp, pos + 1, 1000)
        Loop
        zahl = Val(tmp)
    End Function


    Private Sub CopyToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CopyToolStripMenuItem.Click
        With EmissionDataGridView

            ' Sets multi-selection and header copying on the grid, and both stay set after the
            ' copy.
            .MultiSelect = True
            .SelectAll()
            .ClipboardCopyMode = DataGridViewClipboardCopyMode.EnableAlwaysIncludeHeaderText
            ' The second argument keeps the copied data on the clipboard after the application
            ' exits.
            Clipboard.SetDataObject(.GetClipboardContent(), True)

            ' c is typed Object here, so Selected is set late-bound on each cell to clear the
            ' selection again.
            For Each c In .SelectedCells
                c.selected = False
            Next

        End With


    End Sub


    ''' <summary>
    ''' Pastes tab-separated clipboard text into EmissionDataGridView starting at the top-left
    ''' selected cell, one text line per grid row and one field per column; fields that would fall
    ''' below the last row or right of the last column are dropped.
    ''' </summary>
    Private Sub PasteToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles PasteToolStripMenuItem.Click
        ' Paste content of clipboard to datagridview

        Dim grid = EmissionDataGridView

        ' Only if clipboard contains text and one cell within grid is selected
        If (Not IsNothing(grid)) AndAlso Clipboard.ContainsText() Then

            If (grid.SelectedCells.Count > 0) Then
                Dim crlf = New String() {vbCr + vbLf}
                Dim tab = New Char() {vbTab}
                Dim topLeftCell = GetTopLeftSelectedCell(grid.SelectedCells)
                Dim lines As String()

                If (Not IsNothing(topLeftCell)) Then
                    ' Select text in clipboard and store lines in array
                    Dim text As String = Clipboard.GetText(TextDataFormat.Text)

                    ' Position selected cell
                    Dim columnIndex As Integer = topLeftCell.ColumnIndex
                    Dim rowIndex As Integer = topLeftCell.RowIndex

                    ' Prepare
                    Dim columnCount As Integer = grid.Columns.Count

                    ' Loop lines
                    lines = text.Split(crlf, StringSplitOptions.None)
                    ' Stopping at Length-2 skips the piece after the last CRLF, which is empty
                    ' when the text ends with a line break, as spreadsheet copies do; a final line
                    ' without a CRLF is not pasted.
                    For iLine = 0 To lines.Length - 2
                        ' Fill fields of line
                        Dim fields As String() = lines(iLine).Split(tab)

                        ' Loop fields
                        Dim rowCount As Integer = grid.Rows.Count
                        For iField = 0 To fields.Length - 1
                            If (rowIndex + iLine <= rowCount - 1) Then
                                ' With the start in column 5 of the seven-column grid, fields 0
                                ' and 1 land in columns 5 and 6, and field 2 needs 5+2+1 = 8 > 7,
                                ' so it is dropped.
                                If (columnIndex + iField + 1 <= columnCount) Then
                                    ' The test reads grid.CurrentCell, which is put back on
                                    ' topLeftCell after each pasted field, not the target cell c.
                                    If (grid.CurrentCell.ReadOnly = False And Not grid.CurrentCell.ValueType.IsValueType) Then
                                        Dim c = grid.Rows(rowIndex + iLine).Cells(columnIndex + iField)

                                        grid.CurrentCell = c
                                        grid.BeginEdit(False)
                                        ' Each field is typed into the editing control and then
                                        ' committed as if entered by hand, so the grid's normal
                                        ' editing events run.
                                        grid.EditingControl.Text = fields(iField)

                                        ' If validation fails, the paste stops there and fields
                                        ' already written stay in the grid.
                                        If (Me.Validate) Then
                                            grid.CurrentCell = topLeftCell
                                            grid.EndEdit()
                                        Else
                                            Return
                                        End If
                                    End If
                                End If
                            End If
                        Next
                    Next
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Sorts by row and then by column and returns the first cell, which is the leftmost cell of
    ''' the topmost selected row; for a selection of (row 1, col 3) and (row 2, col 1) it returns
    ''' (row 1, col 3).
    ''' </summary>
    Function GetTopLeftSelectedCell(ByVal cells As DataGridViewSelectedCellCollection) As DataGridViewCell
        'shifting to top left selected cell value
        ' Returns nothing if there are no selected cells
        If IsNothing(cells) OrElse cells.Count = 0 Then
            Return Nothing
        End If

        ' Sort items by index must start beginning from left top corner
        Dim sorted = From c As DataGridViewCell In cells
                     Order By c.RowIndex, c.ColumnIndex
                     Select c

        Dim cellarray = sorted.ToList()

        ' The first cell is the top left corner of selected cells
        Return cellarray(0)
    End Function

    Private Sub CheckBox1_CheckedChanged(sender As Object, e As EventArgs)

    End Sub

    ''' <summary>
    ''' Opens the update window without disabling this form.
    ''' </summary>
    Private Sub CheckUpdatesToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CheckUpdatesToolStripMenuItem.Click
        UpdateForm.Show()
    End Sub

End Class
