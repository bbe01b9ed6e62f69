''' <summary>
''' Holds one substance and environment pairing and runs a multi-compartment mass-balance model on
''' it. SubstanceData and EnvironmentalData must be assigned before SludgeFraction or either
''' calculation is called. Each calculation derives missing substance properties, builds
''' per-compartment capacities (Z), volumes (V) and link transfer rates, solves a steady state for
''' every emission row with GaussJordan, and then steps an hourly balance through the observation
''' time. Results land in the indexed arrays behind the properties and in the SteadyState and
''' Result_ tables. The substance's emission rows are rewritten in place, so each run changes the
''' input that a later run will see.
''' </summary>
Public Class Study
    Dim NameValue As String
    Dim StudyDate As String
    Dim EntriesResultValue As Integer
    ''' <summary>
    ''' Filled at the emission row index rc by both calculations. A row whose emission shares do not
    ''' sum above zero keeps its old entry, and an index above 1000 cannot be stored.
    ''' </summary>
    Dim GlobalDT50Value(0 To 1000) As Double
    Dim GlobalDT50Value_noTransport(0 To 1000) As Double
    Dim PlateauFactorValue(0 To 1000) As Double
    ''' <summary>
    ''' Zvalue and Vvalue are written by the calculations at indices 1 to 6, or 1 to 9 in the full
    ''' model; index 0 is not set by them.
    ''' </summary>
    Dim Zvalue(0 To 10) As Double
    Dim Vvalue(0 To 10) As Double
    Dim fvalue(0 To 10) As Double

    ''' <summary>
    ''' SludgeFraction and both calculations use these without checking them, so both must be
    ''' assigned first.
    ''' </summary>
    Dim SubstVal As Substance
    Dim EnvVal As Environment

    ''' <summary>
    ''' StudyDate uses a fixed day/month/year pattern here, but the named constructor uses the
    ''' culture's default date format.
    ''' </summary>
    Public Sub New()
        Me.Name = "Study"
        StudyDate = Date.Today.ToString("dd/MM/yyyy")
    End Sub
    Public Sub New(ByVal Name As String)
        Me.Name = Name
        StudyDate = Date.Today.ToString()
    End Sub
    Public Property Name As String
        Get
            Return NameValue
        End Get
        Set(ByVal value As String)
            NameValue = value
        End Set
    End Property
    Public Property SubstanceData() As Substance
        Get
            Return SubstVal
        End Get
        Set(ByVal value As Substance)
            SubstVal = value
        End Set
    End Property
    Public Property EnvironmentalData() As Environment
        Get
            Return EnvVal
        End Get
        Set(ByVal value As Environment)
            EnvVal = value
        End Set
    End Property
    ''' <summary>
    ''' Default property, so study(rc) returns the half-life in years that the steady state for
    ''' emission row rc yields from all its loss terms.
    ''' </summary>
    Default Public Property GlobalDT50(ByVal Index As Integer) As Double
        Get
            Return GlobalDT50Value(Index)
        End Get
        Set(ByVal dat As Double)
            GlobalDT50Value(Index) = dat
        End Set
    End Property
    ''' <summary>
    ''' Filled alongside GlobalDT50, but from the degradation losses alone.
    ''' </summary>
    Public Property GlobalDT50_noTransport(ByVal Index As Integer) As Double
        Get
            Return GlobalDT50Value_noTransport(Index)
        End Get
        Set(ByVal dat As Double)
            GlobalDT50Value_noTransport(Index) = dat
        End Set
    End Property
    ''' <summary>
    ''' Holds 1 / (1 − q) for each emission row, where q is the fraction left after one year at the
    ''' global loss rate.
    ''' </summary>
    Public Property PlateauFactor(ByVal Index As Integer) As Double
        Get
            Return PlateauFactorValue(Index)
        End Get
        Set(ByVal dat As Double)
            PlateauFactorValue(Index) = dat
        End Set
    End Property
    Public Property f(ByVal Index As Integer) As Double
        Get
            Return fvalue(Index)
        End Get
        Set(ByVal dat As Double)
            fvalue(Index) = dat
        End Set
    End Property
    Public Property Z(ByVal Index As Integer) As Double
        Get
            Return Zvalue(Index)
        End Get
        Set(ByVal dat As Double)
            Zvalue(Index) = dat
        End Set
    End Property
    Public Property V(ByVal Index As Integer) As Double
        Get
            Return Vvalue(Index)
        End Get
        Set(ByVal dat As Double)
            Vvalue(Index) = dat
        End Set
    End Property
    ''' <summary>
    ''' Both calculations update this on every step, so after a run it holds the number of result
    ''' rows written.
    ''' </summary>
    Public Property EntriesResult As Integer
        Get
            Return EntriesResultValue
        End Get
        Set(ByVal Entries As Integer)
            EntriesResultValue = Entries
        End Set
    End Property
    ''' <summary>
    ''' Bilinear interpolation in SubstVal.SPT, with rows indexed by the floor of log10(Henry) + 4
    ''' and columns by the floor of log10(KOC). Example: Henry = 10^−2.5 and KOC = 10^3.25 read rows
    ''' 1 and 2 and columns 3 and 4. The result uses the KOC weight 0.25 within each row and then
    ''' the Henry weight 0.5 between the two rows.
    ''' </summary>
    Public Function SludgeFraction() As Double
        Dim Result As Double = 0
        Dim F_logK, F_logH, Sludge10, Sludge11, Sludge00, Sludge01 As Double
        Dim Sludge00_next, Sludge10_next As Double
        With SubstVal
            ' Clamping keeps the table indices in range: rows run from 0 to 8 after the +4 offset
            ' and columns from 0 to 7. A zero Henry or KOC gives −Infinity and clamps to the lower
            ' bound.
            F_logH = Math.Min(Math.Max(Math.Log10(.Henry), -4), 4)
            F_logK = Math.Min(Math.Max(Math.Log10(.KOC), 0), 7)
        End With
        ' Int rounds toward negative infinity, so logH = −2.5 gives −3 and therefore row 1, not
        ' row 2.
        Sludge00 = SubstVal.SPT(CInt(Int(F_logH)) + 4, CInt(Int(F_logK)))
        ' At logK = 7 there is no next column, so the edge value is used without interpolation.
        If F_logK = 7 Then
            Sludge01 = Sludge00
        Else
            Sludge00_next = SubstVal.SPT(CInt(Int(F_logH)) + 4, CInt(Int(F_logK)) + 1)
            Sludge01 = Sludge00 + (Sludge00_next - Sludge00) * (F_logK - Int(F_logK))
        End If
        ' At logH = 4 there is no next row, so the KOC-interpolated value of the last row is the
        ' result.
        If F_logH = 4 Then
            Result = Sludge01
        Else
            Sludge10 = SubstVal.SPT(CInt(Int(F_logH)) + 5, CInt(Int(F_logK)))
            If F_logK = 7 Then
                Sludge11 = Sludge10
            Else
                Sludge10_next = SubstVal.SPT(CInt(Int(F_logH)) + 5, CInt(Int(F_logK)) + 1)
                Sludge11 = Sludge10 + (Sludge10_next - Sludge10) * (F_logK - Int(F_logK))
            End If
            ' The final step blends the two KOC-interpolated values by the fractional part of
            ' logH.
            Result = Sludge01 + (Sludge11 - Sludge01) * (F_logH - Int(F_logH))
        End If
        Return Result
    End Function

    ''' <summary>
    ''' Runs the six-compartment model. It prepares rates, converts and interpolates the emissions,
    ''' and optionally moves part of the water emission to soil. It then solves one steady state per
    ''' emission row to fill SteadyState and the half-life and plateau arrays. Last, it integrates
    ''' the hourly balance from an empty start and records time series every tenth of a year.
    ''' </summary>
    Public Sub CalculateDistribution()
        Dim LinkCompartments(6, 6) As Double
        Dim DeltaZ(2) As Double
        Dim DeltaZ_Vi_fi(2, 6) As Double
        Dim GlobalLossRate As Double
        Dim RT(3) As Double
        Dim TransferCoefficients(6, 6) As Double
        Dim Matrix(6, 7) As Double
        Dim UnsolvedMatrix(6, 6) As Double
        Dim TotalLoss As Double
        Dim Delta_P_mal_fi(6) As Double
        Dim DegradationLoss As Double
        Dim k_a(6) As Double
        Dim D(6) As Double

        Dim j, m, k, rc, ff As Integer
        Dim Comp_from, Comp_to As Byte
        Dim Resistance As Double
        Dim Step_ As Integer
        Dim NumberOfSteps As Integer
        Dim TransferOut As Double
        Dim TimeFactor As Double
        Dim HourlyEmission(,) As Double
        Dim Sludge As Double
        Dim Back_up_PC(), Back_up_PC_loss(), Back_up_PC_loss_sum(), Back_up_PC_degr(), Back_up_PC_degr_sum(), Back_up_PC_transport(), Back_up_PC_transport_sum() As Double

        ' Each row holds a (from, to) compartment pair, following the compartment order of
        ' CompartmentDT50 below: 1 air, 2 water, 3 soil, 4 sediment, 5 suspended matter, 6 biota.
        LinkCompartments(1, 1) = 1 : LinkCompartments(1, 2) = 2
        LinkCompartments(2, 1) = 1 : LinkCompartments(2, 2) = 3
        LinkCompartments(3, 1) = 2 : LinkCompartments(3, 2) = 4
        LinkCompartments(4, 1) = 2 : LinkCompartments(4, 2) = 5
        LinkCompartments(5, 1) = 2 : LinkCompartments(5, 2) = 6
        ' Each link has one fixed coefficient per side of its interface; the two are combined in
        ' series further down.
        TransferCoefficients(1, 1) = 10 : TransferCoefficients(1, 2) = 0.05
        TransferCoefficients(2, 1) = 2 : TransferCoefficients(2, 2) = 0.01
        TransferCoefficients(3, 1) = 1 * 10 ^ -3 : TransferCoefficients(3, 2) = 1 * 10 ^ -4
        TransferCoefficients(4, 1) = 1 * 10 ^ -3 : TransferCoefficients(4, 2) = 1 * 10 ^ -4
        TransferCoefficients(5, 1) = 1 * 10 ^ -3 : TransferCoefficients(5, 2) = 1 * 10 ^ -4
        '-----------------------------------------------------------------------
        For j = 1 To 6
            k_a(j) = 0
        Next
        ' Inverting a residence time and dividing by 24 gives an outflow rate on the hourly basis
        ' of the time loop. A zero residence time leaves no advective loss. Suspended matter (5)
        ' leaves at the water's rate.
        k_a(1) = EnvVal.AirResidTime
        If k_a(1) > 0 Then k_a(1) = 1 / (k_a(1)) / 24
        k_a(2) = EnvVal.WaterResidTime
        If k_a(2) > 0 Then k_a(2) = 1 / (k_a(2)) / 24
        k_a(5) = k_a(2)

        '-----------------------------------------------------------------------
        '--- Calculation of global distribution looking at plateau concentration

        Dim MatrixDiagonal(6), K1(6), K2(6), CompartmentDT50(6), Transport(6), DegradationRate(6), Q_0(6), Concentration(6) As Double

        Dim R As Double = 8.314
        Dim u_weight As Double = 1.0
        Dim EmissionShareSum As Double = 0.0

        With SubstVal
            ' The leading 0 keeps the array 1-based, so index n matches compartment n.
            CompartmentDT50 = New Double() {0, .DT50air,
                .DT50water, .DT50soil, .DT50sed, .DT50susp, .DT50biota}
            ' −99 marks a missing value, and each derived value is written back into the
            ' substance. Kow and Kaw are set first because Henry, KOC and BCF are derived from
            ' them.
            If .LogKow <> -99 Then .Kow = 10 ^ (.LogKow)
            If .LogKaw <> -99 Then .Kaw = 10 ^ (.LogKaw)
            If .Henry = -99 Then .Henry = .Kaw * R * EnvVal.Temperature
            If .KOC = -99 Then .KOC = 0.411 * .Kow ' van Leeuwen
            If .BCF = -99 Then .BCF = 0.048 * .Kow
        End With

        ' Q·Z gives the concentration used below. The solid phases scale the water value by KOC,
        ' the organic-carbon percentage and SoilDensity, and biota scales it by BCF.
        Z(1) = 1 / (R * EnvVal.Temperature) ' molar
        Z(2) = 1 / (SubstVal.Henry)
        Z(3) = Z(2) * SubstVal.KOC * (EnvVal.SoilOC / 100) * EnvVal.SoilDensity
        Z(4) = Z(2) * SubstVal.KOC * (EnvVal.SedOC / 100) * EnvVal.SoilDensity
        Z(5) = Z(2) * SubstVal.KOC * (EnvVal.SuspOC / 100) * EnvVal.SoilDensity
        Z(6) = Z(2) * SubstVal.BCF * u_weight


        ' Water and sediment take the water-covered share of the area and soil takes the rest.
        ' Suspended matter and biota are parts per million of the water volume.
        V(1) = EnvVal.Area * 1000000 * EnvVal.Height * 1000
        V(2) = EnvVal.Area * 1000000 * EnvVal.WaterDepth * (EnvVal.WaterFraction / 100)
        V(3) = EnvVal.Area * 1000000 * (EnvVal.SoilDepth / 100) * (100 - EnvVal.WaterFraction) / 100
        V(4) = EnvVal.Area * 1000000 * (EnvVal.SedDepth / 100) * (EnvVal.WaterFraction / 100)
        V(5) = V(2) * EnvVal.SuspFraction / 1000000
        V(6) = V(2) * EnvVal.BiotaFraction / 1000000

        ' D(n) is the exchange area of link n in LinkCompartments: air–water, air–soil,
        ' water–sediment, water–suspended matter, water–biota.
        D(1) = EnvVal.Area * 1000000 * EnvVal.WaterFraction / 100
        D(2) = EnvVal.Area * 1000000 * (100 - EnvVal.WaterFraction) / 100
        D(3) = EnvVal.Area * 1000000 * EnvVal.WaterFraction / 100
        ' These two exchange areas are derived from the suspended-matter and biota volumes rather
        ' than from the region's area.
        D(4) = V(5) / 1.6666666666666667E-05
        D(5) = V(6) / 0.0016666666666666668
        '--- Process steady state value
        TimeFactor = 1
        ' One step per hour: ObsTime times 24·365, so 10 years gives 87,600 steps. HourlyEmission
        ' gets one row per step plus row 0.
        NumberOfSteps = CInt(SubstVal.ObsTime * 24 * 365)
        Dim ResultRow As Integer = 0
        Dim EmissionRow As Integer = 0
        ReDim HourlyEmission(NumberOfSteps, 6)

        For ff = 0 To SubstVal.NumEmissionData - 1
            For m = 1 To 6
                ' Each compartment column is divided by 8760 hours and by MolarMass/1000 in place,
                ' so a second call divides the already converted rows again.
                SubstVal(ff, m) = SubstVal(ff, m) / 24 / 365 / (SubstVal.MolarMass / 1000)
            Next
        Next
        ' Column 0 holds the year of each emission row and must ascend; the row pointer moves at
        ' most one row per step. Row 0 of HourlyEmission is never filled, so the time loop sees no
        ' emission at step 0.
        For Step_ = 1 To NumberOfSteps Step TimeFactor
            ' Emission times are in years, and the row pointer advances when the current time
            ' passes the next row's year. Example: step 8761 is about 1.0001 years, so with rows
            ' at years 0 and 1 it moves to row 1.
            If Step_ / 24 / 365 > SubstVal(EmissionRow + 1, 0) Then EmissionRow = EmissionRow + 1
            For m = 1 To 6
                ' LINT receives the two bracketing years, the two emission values of column m and
                ' the current time in years.
                HourlyEmission(Step_, m) = LINT(New Double(1) {SubstVal(EmissionRow, 0), SubstVal(EmissionRow + 1, 0)}, New Double(1) {SubstVal(EmissionRow, m), SubstVal(EmissionRow + 1, m)}, Step_ / 24 / 365)
            Next
        Next
        Dim EmissionSumint(SubstVal.NumEmissionData - 1) As Double
        For ff = 0 To SubstVal.NumEmissionData - 1
            ' relEmission copies the year column, then stores each compartment's share of the row
            ' total in percent. A row whose total is not positive keeps its raw values.
            SubstVal.relEmission(ff, 0) = SubstVal(ff, 0)
            For m = 1 To 6
                EmissionSumint(ff) += SubstVal(ff, m)
            Next
        Next
        For ff = 0 To SubstVal.NumEmissionData - 1
            For m = 1 To 6
                If EmissionSumint(ff) > 0 Then
                    SubstVal.relEmission(ff, m) = 100 * (SubstVal(ff, m) / EmissionSumint(ff))
                Else : SubstVal.relEmission(ff, m) = SubstVal(ff, m)
                End If
            Next
        Next

        ' Sludge is used as a percentage. With ConnectionFraction 80 and Sludge 50, 0.8 × 0.5 =
        ' 40% of the water emission moves to soil and water keeps 60%. The soil line must run
        ' first because it reads the water value before that value is reduced.
        Sludge = SludgeFraction()
        If SubstVal.UseSPT = True Then
            For k = 1 To NumberOfSteps
                HourlyEmission(k, 3) = HourlyEmission(k, 3) + HourlyEmission(k, 2) * EnvVal.ConnectionFraction / 100 * Sludge / 100
                HourlyEmission(k, 2) = HourlyEmission(k, 2) - HourlyEmission(k, 2) * EnvVal.ConnectionFraction / 100 * Sludge / 100
            Next
            ' The same shift is applied to the percentage shares and to the raw rows, so the
            ' steady-state right-hand side matches the hourly series.
            For k = 0 To SubstVal.NumEmissionData - 1
                SubstVal.relEmission(k, 3) = SubstVal.relEmission(k, 3) + SubstVal.relEmission(k, 2) * EnvVal.ConnectionFraction / 100 * Sludge / 100
                SubstVal.relEmission(k, 2) = SubstVal.relEmission(k, 2) - SubstVal.relEmission(k, 2) * EnvVal.ConnectionFraction / 100 * Sludge / 100

                SubstVal(k, 3) = SubstVal(k, 3) + SubstVal(k, 2) * EnvVal.ConnectionFraction / 100 * Sludge / 100
                SubstVal(k, 2) = SubstVal(k, 2) - SubstVal(k, 2) * EnvVal.ConnectionFraction / 100 * Sludge / 100
            Next
        End If
        For Step_ = 1 To 5 '---substance- transfer- coefficients 1/Time
            Comp_from = CByte(LinkCompartments(Step_, 1)) : Comp_to = CByte(LinkCompartments(Step_, 2))
            ' This adds two resistances in series, one on each side of the interface. Example:
            ' k1·Z_from = k2·Z_to = 4 gives Resistance = 0.5 and a transfer of 2·D.
            Resistance = 1 / (TransferCoefficients(Step_, 1) * Z(Comp_from)) + 1 / (TransferCoefficients(Step_, 2) * Z(Comp_to))
            ' Transport is indexed by link, not by compartment.
            Transport(Step_) = D(Step_) / Resistance
        Next
        Transport(6) = 0
        '--- Degradaion
        For Step_ = 1 To 6
            If CompartmentDT50(Step_) <> 0 Then
                ' ln 2 / DT50 / 24 turns a half-life into a first-order rate on the same hourly
                ' basis as the residence times. A zero DT50 means no degradation and avoids a
                ' division by zero.
                DegradationRate(Step_) = (Math.Log(2)) / (CompartmentDT50(Step_)) / 24
            Else
                DegradationRate(Step_) = 0
            End If
        Next
        For Step_ = 1 To 6
            Q_0(Step_) = 0
        Next
        '--- Matrix and Vector Values
        'Steady-state
        For Step_ = 1 To 6
            MatrixDiagonal(Step_) = 0
            For j = 1 To 7
                Matrix(Step_, j) = 0
            Next
        Next
        For Step_ = 1 To 5
            Comp_from = CByte(LinkCompartments(Step_, 1))
            Comp_to = CByte(LinkCompartments(Step_, 2))
            ' Transfer is symmetric, so both off-diagonal entries get −D/Resistance. Each diagonal
            ' entry is the sum of all transfers out plus V·Z·(degradation + advection), so each row
            ' balances emission against losses.
            Matrix(Comp_from, Comp_to) = -Transport(Step_)
            Matrix(Comp_to, Comp_from) = -Transport(Step_)
        Next
        For k = 1 To 6
            For m = 1 To 6
                ' Subtracting the negative off-diagonal entries adds up every transfer rate of
                ' compartment k. Matrix(k, k) is still 0 here, so it contributes nothing.
                MatrixDiagonal(k) = MatrixDiagonal(k) - Matrix(k, m)
            Next
            '----------- Achtung !!!
            MatrixDiagonal(k) = MatrixDiagonal(k) + V(k) * Z(k) * (DegradationRate(k) + k_a(k))
            Matrix(k, k) = MatrixDiagonal(k)
        Next
        ' UnsolvedMatrix keeps the coefficients for two uses: restoring Matrix before each solve
        ' and supplying the transfer terms of the time loop.
        For k = 1 To 6
            For m = 1 To 6
                UnsolvedMatrix(k, m) = Matrix(k, m)
            Next
        Next
        ' One steady state is solved per emission row, driven by that row's percentage shares.
        ' Rows whose shares do not sum above zero are skipped.
        For rc = 0 To SubstVal.NumEmissionData - 1
            EmissionShareSum = 0
            For Step_ = 1 To 6
                EmissionShareSum += SubstVal.relEmission(rc, Step_)
            Next
            '----
            If EmissionShareSum > 0 Then
                ' GaussJordan overwrites its argument, so the unsolved matrix is copied back from
                ' UnsolvedMatrix for every emission row.
                For k = 1 To 6
                    For m = 1 To 6
                        Matrix(k, m) = UnsolvedMatrix(k, m)
                    Next
                Next
                For m = 1 To 6
                    ' Column 7 is the right-hand side, and after GaussJordan it holds the
                    ' solution.
                    Matrix(m, 7) = SubstVal.relEmission(rc, m) '--- reaction-files (7) modified by emissing compounds
                Next
                Matrix = GaussJordan(Matrix, 6)
                For m = 1 To 6 '--- get the solution of the equation
                    Q_0(m) = Matrix(m, 7)
                Next
                For m = 1 To 6
                    Concentration(m) = Q_0(m) * (Z(m)) '--- Steady State --- Q_i per Zi
                Next
                DeltaZ(2) = 0
                For m = 1 To 6
                    DeltaZ_Vi_fi(2, m) = Concentration(m) * (V(m)) ' --- steady-state in every comp.
                    DeltaZ(2) = DeltaZ(2) + DeltaZ_Vi_fi(2, m)
                Next
                TotalLoss = 0
                DegradationLoss = 0
                For m = 1 To 6
                    ' K1 is V·C·(degradation + advection) for each compartment and K2 is
                    ' V·C·degradation only; their sums are the two loss totals.
                    K1(m) = (V(m) * Concentration(m) * (DegradationRate(m) + k_a(m))) ' --- Transport in all comp.
                    TotalLoss = TotalLoss + K1(m)
                    K2(m) = (V(m) * Concentration(m) * (DegradationRate(m)))
                    DegradationLoss = DegradationLoss + K2(m)
                Next
                ' Total loss divided by the total amount is a per-hour rate, and ln 2 / rate /
                ' 8760 turns it into years. Example: a rate of 1e−4 per hour gives 6931 hours,
                ' about 0.79 years. With a zero rate, RT(3) keeps its value from an earlier row,
                ' or 0 on the first row.
                GlobalLossRate = TotalLoss / DeltaZ(2)
                If GlobalLossRate <> 0 Then RT(3) = (Math.Log(2)) / (GlobalLossRate) / 8760
                ' This equals 1 / (1 − q) with q = e^(−k·8760), the sum 1 + q + q² + … of a yearly
                ' repeated input. Example: q = 0.5 gives 2.
                PlateauFactorValue(rc) = 1 + Math.Exp(-GlobalLossRate * 8760) / (1 - Math.Exp(-GlobalLossRate * 8760))
                GlobalDT50Value(rc) = RT(3)
                ' DegradationLoss holds degradation only, so this half-life leaves out advective outflow.
                GlobalLossRate = DegradationLoss / DeltaZ(2)
                If GlobalLossRate <> 0 Then GlobalDT50Value_noTransport(rc) = (Math.Log(2)) / (GlobalLossRate) / 8760

                For m = 1 To 6
                    ' Both values become percentages: K1 of the total loss, and DeltaZ_Vi_fi of
                    ' the total steady-state amount, which is what SteadyState receives.
                    K1(m) = K1(m) * 100 / TotalLoss
                    DeltaZ_Vi_fi(2, m) = DeltaZ_Vi_fi(2, m) * 100 / DeltaZ(2)
                Next
                For m = 1 To 6
                    SteadyState(rc, m) = DeltaZ_Vi_fi(2, m)
                Next
                TotalLoss = 0
                For m = 1 To 6
                    K1(m) = (V(m) * Concentration(m) * (DegradationRate(m) + k_a(m))) '--- Transport in all comp.
                    TotalLoss = TotalLoss + K1(m)
                Next
            End If
        Next
        ' The dynamic run starts from an empty system, independent of the steady-state solutions.
        For m = 1 To 6 ' Startwerte frisieren fuer die Schleife
            Q_0(m) = 0 ' --- Set Q_0 equal to 0 for calc. step_ = 0
        Next
        ReDim Back_up_PC(6), Back_up_PC_loss(6), Back_up_PC_loss_sum(6), Back_up_PC_degr(6), Back_up_PC_degr_sum(6), Back_up_PC_transport(6), Back_up_PC_transport_sum(6)
        ' Explicit one-hour step: each compartment changes by dt/(V·Z) times (emission − loss −
        ' net transfer). Every change is computed from the start-of-step state before any Q_0 is
        ' advanced, so compartment order does not matter.
        For Step_ = 0 To NumberOfSteps Step TimeFactor
            For k = 1 To 6 '--- Loop to make Subsystem
                TransferOut = 0
                ' TransferOut is the net transfer out of compartment k. The j = k term is always
                ' zero, so the diagonal of UnsolvedMatrix plays no part here.
                For j = 1 To 6
                    ' Example: with Transport 3 between k and j, Q_0(k) = 2 and Q_0(j) = 1, the
                    ' term −(−3)·(2 − 1) = 3 leaves k.
                    TransferOut -= UnsolvedMatrix(k, j) * (Q_0(k) - Q_0(j))
                Next
                Delta_P_mal_fi(k) = TimeFactor / (V(k) * (Z(k))) * (HourlyEmission(Step_, k) - (V(k) * Z(k) * Q_0(k) * (DegradationRate(k) + k_a(k))) - TransferOut)
            Next
            '--- Building new state after time-step
            For m = 1 To 6
                ' The loss, degradation and export totals accumulate from step 0 and use Q_0
                ' before this loop advances it. Back_up_PC is zeroed at each record, so it holds
                ' only the emission since the last row.
                Back_up_PC_loss(m) = Back_up_PC_loss_sum(m) + V(m) * Z(m) * Q_0(m) * (DegradationRate(m) + k_a(m))
                Back_up_PC_loss_sum(m) = Back_up_PC_loss(m)
                Back_up_PC_degr(m) = Back_up_PC_degr_sum(m) + V(m) * Z(m) * Q_0(m) * DegradationRate(m)
                Back_up_PC_degr_sum(m) = Back_up_PC_degr(m)
                Back_up_PC_transport(m) = Back_up_PC_transport_sum(m) + V(m) * Z(m) * Q_0(m) * k_a(m)
                Back_up_PC_transport_sum(m) = Back_up_PC_transport(m)
                Q_0(m) = Q_0(m) + Delta_P_mal_fi(m)
            Next
            For m = 1 To 6
                Back_up_PC(m) = Back_up_PC(m) + HourlyEmission(Step_, m)
            Next
            ' 876 steps are a tenth of 8760 hours, so rows are written at step 0 and then every
            ' 0.1 years; 10 years give 101 rows. Masses are Q·Z·V and concentrations are Q·Z, both
            ' converted back with MolarMass/1000.
            If Step_ Mod 876 = 0 Then
                Result_Mass(ResultRow, 0) = Step_ / 24 / 365
                Result_Concentration(ResultRow, 0) = Result_Mass(ResultRow, 0)
                Result_Emission(ResultRow, 0) = Result_Mass(ResultRow, 0)
                Result_Disappearance(ResultRow, 0) = Result_Mass(ResultRow, 0)
                Result_Degradation(ResultRow, 0) = Result_Mass(ResultRow, 0)
                Result_Export(ResultRow, 0) = Result_Mass(ResultRow, 0)
                For m = 1 To 6
                    Result_Emission(ResultRow, m) = Back_up_PC(m) * (SubstVal.MolarMass / 1000)
                    Result_Mass(ResultRow, m) = Q_0(m) * (Z(m)) * (V(m)) * (SubstVal.MolarMass / 1000)
                    Result_Concentration(ResultRow, m) = (Q_0(m)) * (Z(m)) * (SubstVal.MolarMass / 1000)
                    Result_Disappearance(ResultRow, m) = Back_up_PC_loss(m) * (SubstVal.MolarMass / 1000)
                    Result_Degradation(ResultRow, m) = Back_up_PC_degr(m) * (SubstVal.MolarMass / 1000)
                    Result_Export(ResultRow, m) = Back_up_PC_transport(m) * (SubstVal.MolarMass / 1000)
                    Back_up_PC(m) = 0
                Next
                ResultRow = ResultRow + 1
            End If
            ' Set on every step, so after the loop it equals the number of rows filled.
            EntriesResult = ResultRow
        Next
    End Sub

    ''' <summary>
    ''' Solves an n-by-n system stored 1-based in a, with the right-hand side in column n + 1; row 0
    ''' and column 0 are ignored. Example: rows [2, 0 | 4] and [0, 1 | 3] end as [1, 0 | 2] and [0,
    ''' 1 | 3], so x1 = 2 and x2 = 3.
    ''' </summary>
    Public Function GaussJordan(ByVal a As Double(,), ByVal n As Integer) As Double(,)
        Dim i, k As Integer
        Dim c As Byte
        Dim j As Integer
        Dim h As Double
        For i = 1 To n
            c = 0
            k = i
            'Finde Zeile mit groesstem Element in Spalte i
            Do While k <= n
                ' The first row at or below i with a nonzero entry in column i becomes the pivot
                ' row. Magnitudes are not compared, and when k = i the swap leaves the row
                ' unchanged.
                If a(k, i) <> 0 Then
                    For j = 1 To n + 1
                        h = a(i, j)
                        a(i, j) = a(k, j)
                        a(k, j) = h
                    Next j
                    c = 1 : Exit Do
                Else : k = k + 1
                End If
            Loop
            ' No nonzero entry remains in column i from row i down. That column is skipped and its
            ' unknown is left unsolved.
            If c = 0 Then 'System Singulaer
                Continue For
            Else
                ' Scaling the pivot row to a leading 1 makes the elimination factor for every
                ' other row simply −a(k, i).
                h = 1 / a(i, i)
                For j = 1 To n + 1
                    a(i, j) = h * a(i, j)
                Next
                'Elimination von Variable x_i aus allen Gleichungen ausser der
                'Gleichung, in der x_i pivot ist
                For k = 1 To n
                    If k <> i Then
                        h = -a(k, i)
                        For j = 1 To n + 1
                            a(k, j) = a(k, j) + h * a(i, j)
                        Next
                    End If
                Next
            End If
        Next i
        ' Arrays are reference types, so the returned array is the same object that was passed in,
        ' changed in place.
        GaussJordan = a
    End Function

    ''' <summary>
    ''' Runs the nine-compartment variant: the six regional compartments plus a ring of air, water
    ''' and sediment around the region. The preparation and steady-state steps follow
    ''' CalculateDistribution. The dynamic run records only masses, every 240 hours.
    ''' </summary>
    Public Sub CalculateFullDistribution()
        ' ********************************************************************************************************
        ' Purpose : Calculation of the distribution of a pollutant into all compartments of a regional scale model
        '           system with special regard to soils and the food chain
        ' ********************************************************************************************************
        Dim CompartmentCountMax As Integer = 9
        ' Compartments 7, 8 and 9 reuse the air, water and sediment capacities and half-lives for
        ' the ring. Nine links join all compartments.
        Dim LinkCountMax As Integer = 9

        '****Local variables
        Dim LinkCompartments(LinkCountMax, 2) As Double
        Dim DeltaZ(2) As Double
        Dim DeltaZ_Vi_fi(2, CompartmentCountMax) As Double
        Dim GlobalLossRate As Double
        Dim RT(3) As Double
        Dim TransferCoefficients(LinkCountMax, 2) As Double
        Dim Matrix(CompartmentCountMax, 10) As Double
        Dim UnsolvedMatrix(CompartmentCountMax, CompartmentCountMax) As Double
        Dim TotalLoss As Double
        Dim Delta_P_mal_fi(CompartmentCountMax) As Double
        Dim DegradationLoss As Double
        Dim k_a(CompartmentCountMax) As Double
        Dim D(CompartmentCountMax) As Double
        Dim Comp_from, Comp_to As Byte
        Dim Resistance As Double
        Dim Step_, NumberOfSteps As Integer
        Dim TransferOut, TimeFactor As Double
        Dim randkreis, gesamtkreis As Double
        Dim HourlyEmission(,) As Double
        Dim Sludge As Double
        Dim I, k, m, rc, i1, i7, j As Integer
        '-----------------------------------------------------------------------
        For I = 1 To CompartmentCountMax
            k_a(I) = 0
        Next

        Dim MatrixDiagonal(CompartmentCountMax), K1(CompartmentCountMax), K2(CompartmentCountMax), CompartmentDT50(CompartmentCountMax), Transport(CompartmentCountMax), DegradationRate(CompartmentCountMax), Q_0(CompartmentCountMax), Concentration(CompartmentCountMax) As Double

        '****Constants
        Dim R As Double = 8.314
        Dim u_weight As Double = 1.0
        Dim EmissionShareSum As Double = 0.0

        '** Read DatabaseData of Substance
        With SubstVal
            CompartmentDT50 = New Double() {0, .DT50air, .DT50water, .DT50soil, .DT50sed,
                .DT50susp, .DT50biota, .DT50air, .DT50water, .DT50sed}
            If .LogKow <> -99 Then .Kow = 10 ^ (.LogKow)
            If .LogKaw <> -99 Then .Kaw = 10 ^ (.LogKaw)
            If .Henry = -99 Then .Henry = .Kaw * R * EnvVal.Temperature
            If .KOC = -99 Then .KOC = 0.411 * .Kow ' van Leeuwen
            If .BCF = -99 Then .BCF = 0.048 * .Kow
        End With

        Z(1) = 1 / (R * EnvVal.Temperature) ' molar
        Z(2) = 1 / (SubstVal.Henry)
        Z(3) = Z(2) * SubstVal.KOC * (EnvVal.SoilOC / 100) * EnvVal.SoilDensity
        Z(4) = Z(2) * SubstVal.KOC * (EnvVal.SedOC / 100) * EnvVal.SoilDensity
        Z(5) = Z(2) * SubstVal.KOC * (EnvVal.SuspOC / 100) * EnvVal.SoilDensity
        Z(6) = Z(2) * SubstVal.BCF * u_weight
        Z(7) = Z(1)
        Z(8) = Z(2)
        Z(9) = Z(4)
        '-----------------------------------------------------------------------
        '--- Calculation of the Volumes of the compartments Vi
        randkreis = Math.Sqrt(1 / Math.PI * EnvVal.Area)
        gesamtkreis = Math.Sqrt(1 / Math.PI * EnvVal.Area) + 1000

        V(1) = EnvVal.Area * 1000000 * EnvVal.Height * 1000
        V(2) = EnvVal.Area * 1000000 * EnvVal.WaterDepth * (EnvVal.WaterFraction / 100)
        V(3) = EnvVal.Area * 1000000 * (EnvVal.SoilDepth / 100) * (100 - EnvVal.WaterFraction) / 100
        V(4) = EnvVal.Area * 1000000 * (EnvVal.SedDepth / 100) * (EnvVal.WaterFraction / 100)
        V(5) = V(2) * EnvVal.SuspFraction / 1000000
        V(6) = V(2) * EnvVal.BiotaFraction / 1000000
        ' The ring volumes use the whole ring area with the air height, water depth and sediment
        ' depth, without splitting by WaterFraction.
        V(7) = (Math.PI * (gesamtkreis ^ 2) - EnvVal.Area) * 1000000 * EnvVal.Height * 1000
        V(8) = (Math.PI * (gesamtkreis ^ 2) - EnvVal.Area) * 1000000 * EnvVal.WaterDepth
        V(9) = (Math.PI * (gesamtkreis ^ 2) - EnvVal.Area) * 1000000 * (EnvVal.SedDepth / 100)

        D(1) = EnvVal.Area * 1000000 * EnvVal.WaterFraction / 100
        D(2) = EnvVal.Area * 1000000 * (100 - EnvVal.WaterFraction) / 100
        D(3) = EnvVal.Area * 1000000 * EnvVal.WaterFraction / 100
        D(4) = V(5) / 1.6666666666666667E-05
        D(5) = V(6) / 0.0016666666666666668

        ' Links 6 and 7 (ring air–water and ring water–sediment) use the ring area. Links 8 and 9
        ' (region air and water to the ring) use the side of the cylinder around the region:
        ' circumference times height or depth.
        D(6) = (Math.PI * (gesamtkreis ^ 2) - EnvVal.Area) * 1000000
        D(7) = D(6)
        D(8) = 2 * Math.PI * randkreis * EnvVal.Height * 1000000
        D(9) = 2 * Math.PI * randkreis * 1000 * EnvVal.WaterDepth
        k_a(1) = EnvVal.AirResidTime
        If k_a(1) > 0 Then k_a(1) = 1 / (k_a(1)) / 24
        k_a(2) = EnvVal.WaterResidTime
        If k_a(2) > 0 Then k_a(2) = 1 / (k_a(2)) / 24
        k_a(5) = k_a(2)

        '-----------------------------------------------------------------------
        '--- Transportpath-Rates kij (Time-1)
        '--- Transportdeltas
        LinkCompartments(1, 1) = 1 : LinkCompartments(1, 2) = 2 ' kij
        LinkCompartments(2, 1) = 1 : LinkCompartments(2, 2) = 3 ' kij
        LinkCompartments(3, 1) = 2 : LinkCompartments(3, 2) = 4 ' kij
        LinkCompartments(4, 1) = 2 : LinkCompartments(4, 2) = 5 ' kij
        LinkCompartments(5, 1) = 2 : LinkCompartments(5, 2) = 6 ' kij
        LinkCompartments(6, 1) = 7 : LinkCompartments(6, 2) = 8 ' kij
        LinkCompartments(7, 1) = 8 : LinkCompartments(7, 2) = 9 ' kij
        LinkCompartments(8, 1) = 1 : LinkCompartments(8, 2) = 7 ' kij
        LinkCompartments(9, 1) = 2 : LinkCompartments(9, 2) = 8 ' kij
        '--- Deltas-Transport-Rates
        TransferCoefficients(1, 1) = 10 : TransferCoefficients(1, 2) = 0.05
        TransferCoefficients(2, 1) = 2 : TransferCoefficients(2, 2) = 0.01
        TransferCoefficients(3, 1) = 1 * 10 ^ -3 : TransferCoefficients(3, 2) = 1 * 10 ^ -4
        TransferCoefficients(4, 1) = 1 * 10 ^ -3 : TransferCoefficients(4, 2) = 1 * 10 ^ -4
        TransferCoefficients(5, 1) = 1 * 10 ^ -3 : TransferCoefficients(5, 2) = 1 * 10 ^ -4
        TransferCoefficients(6, 1) = 10 : TransferCoefficients(6, 2) = 0.05
        TransferCoefficients(7, 1) = 1 * 10 ^ -3 : TransferCoefficients(7, 2) = 1 * 10 ^ -4

        ' The ring-side coefficient is scaled by V1/V7 (V2/V8). A zero residence time makes
        ' Resistance infinite and the transfer 0.
        TransferCoefficients(8, 1) = k_a(1)
        TransferCoefficients(8, 2) = k_a(1) * V(1) / V(7)
        TransferCoefficients(9, 1) = k_a(2)
        TransferCoefficients(9, 2) = k_a(2) * V(2) / V(8)
        '-----------------------------------------------------------------------

        TimeFactor = 1
        NumberOfSteps = CInt(SubstVal.ObsTime * 24 * 365)
        Dim ResultRow As Integer = 0
        Dim EmissionRow As Integer = 0
        ' The array has nine columns, but only columns 1 to 6 are filled, so the ring compartments
        ' receive no direct emission.
        ReDim HourlyEmission(NumberOfSteps, CompartmentCountMax)
        For i1 = 0 To SubstVal.NumEmissionData - 1
            For i7 = 1 To 6
                ' Converts to moles per hour in place, so a second call divides again.
                SubstVal(i1, i7) = SubstVal(i1, i7) / 24 / 365 / (SubstVal.MolarMass / 1000)
            Next
        Next
        For Step_ = 1 To NumberOfSteps Step TimeFactor
            If Step_ / 24 / 365 > SubstVal(EmissionRow + 1, 0) Then EmissionRow = EmissionRow + 1
            For i1 = 1 To 6
                ' Linear interpolation between the emission data columns
                HourlyEmission(Step_, i1) = LINT(New Double(1) {SubstVal(EmissionRow, 0), SubstVal(EmissionRow + 1, 0)}, New Double(1) {SubstVal(EmissionRow, i1), SubstVal(EmissionRow + 1, i1)}, Step_ / 24 / 365)
            Next
        Next
        '------------------------------------------------------------
        Dim EmissionSumint(SubstVal.NumEmissionData - 1) As Double
        For i1 = 0 To SubstVal.NumEmissionData - 1
            SubstVal.relEmission(i1, 0) = SubstVal(i1, 0)
            For i7 = 1 To 6
                EmissionSumint(i1) += SubstVal(i1, i7)
            Next
        Next
        For i1 = 0 To SubstVal.NumEmissionData - 1
            For i7 = 1 To 6
                If EmissionSumint(i1) > 0 Then
                    SubstVal.relEmission(i1, i7) = 100 * (SubstVal(i1, i7) / EmissionSumint(i1))
                Else : SubstVal.relEmission(i1, i7) = SubstVal(i1, i7)
                End If
            Next
        Next
        '-----------------------------------------------------------------------
        Sludge = SludgeFraction()
        ' Same water-to-soil shift as in CalculateDistribution.
        If SubstVal.UseSPT = True Then
            For k = 1 To NumberOfSteps
                HourlyEmission(k, 3) = HourlyEmission(k, 3) + HourlyEmission(k, 2) * EnvVal.ConnectionFraction / 100 * Sludge / 100
                HourlyEmission(k, 2) = HourlyEmission(k, 2) - HourlyEmission(k, 2) * EnvVal.ConnectionFraction / 100 * Sludge / 100
            Next
            For k = 0 To SubstVal.NumEmissionData - 1
                SubstVal.relEmission(k, 3) = SubstVal.relEmission(k, 3) + SubstVal.relEmission(k, 2) * EnvVal.ConnectionFraction / 100 * Sludge / 100
                SubstVal.relEmission(k, 2) = SubstVal.relEmission(k, 2) - SubstVal.relEmission(k, 2) * EnvVal.ConnectionFraction / 100 * Sludge / 100

                SubstVal(k, 3) = SubstVal(k, 3) + SubstVal(k, 2) * EnvVal.ConnectionFraction / 100 * Sludge / 100
                SubstVal(k, 2) = SubstVal(k, 2) - SubstVal(k, 2) * EnvVal.ConnectionFraction / 100 * Sludge / 100
            Next
        End If
        For Step_ = 1 To LinkCountMax '---substance- transfer- coefficients 1/Time
            Comp_from = CByte(LinkCompartments(Step_, 1)) : Comp_to = CByte(LinkCompartments(Step_, 2))
            Resistance = 1 / (TransferCoefficients(Step_, 1) * Z(Comp_from)) + 1 / (TransferCoefficients(Step_, 2) * Z(Comp_to))
            Transport(Step_) = D(Step_) / Resistance
        Next
        '--- Degradaion
        For Step_ = 1 To CompartmentCountMax
            If CompartmentDT50(Step_) <> 0 Then
                DegradationRate(Step_) = (Math.Log(2)) / (CompartmentDT50(Step_)) / 24
            Else
                DegradationRate(Step_) = 0
            End If
        Next
        For Step_ = 1 To CompartmentCountMax
            Q_0(Step_) = 0
        Next
        '--- Building of Matrix and Order- Vectors
        '--- steady-state
        For Step_ = 1 To CompartmentCountMax
            MatrixDiagonal(Step_) = 0
            For k = 1 To CompartmentCountMax + 1
                Matrix(Step_, k) = 0
            Next
        Next
        For Step_ = 1 To LinkCountMax
            Comp_from = CByte(LinkCompartments(Step_, 1)) : Comp_to = CByte(LinkCompartments(Step_, 2))
            Matrix(Comp_from, Comp_to) = -Transport(Step_)
            Matrix(Comp_to, Comp_from) = -Transport(Step_)
        Next
        For k = 1 To CompartmentCountMax
            ' LinkCountMax equals CompartmentCountMax, so m covers every column of row k.
            For m = 1 To LinkCountMax
                MatrixDiagonal(k) = MatrixDiagonal(k) - Matrix(k, m)
            Next
            '----------- Achtung !!!
            MatrixDiagonal(k) = MatrixDiagonal(k) + V(k) * Z(k) * DegradationRate(k)
            Matrix(k, k) = MatrixDiagonal(k)
        Next
        For k = 1 To CompartmentCountMax
            For m = 1 To CompartmentCountMax
                UnsolvedMatrix(k, m) = Matrix(k, m)
            Next
        Next
        '---------------------------------------------------------------------------------
        For rc = 0 To SubstVal.NumEmissionData - 1
            EmissionShareSum = 0
            For m = 1 To 6
                EmissionShareSum += SubstVal.relEmission(rc, m)
            Next
            If EmissionShareSum > 0 Then
                For k = 1 To CompartmentCountMax
                    For m = 1 To CompartmentCountMax
                        Matrix(k, m) = UnsolvedMatrix(k, m)
                    Next
                Next
                For m = 1 To 6
                    ' Only rows 1 to 6 of column 10 are set from the emission shares.
                    Matrix(m, 10) = SubstVal.relEmission(rc, m) '--- modified by emissing compounds
                Next
                ' Column 10, that is CompartmentCountMax + 1, is the right-hand side and, after
                ' the solve, the solution.
                Matrix = GaussJordan(Matrix, CompartmentCountMax)
                '--- get the solution of the equation
                For m = 1 To CompartmentCountMax
                    Q_0(m) = Matrix(m, CompartmentCountMax + 1)
                Next
                For m = 1 To CompartmentCountMax
                    ' Steady state - Q_i per Zi
                    Concentration(m) = Q_0(m) * (Z(m))
                Next
                DeltaZ(2) = 0
                For m = 1 To CompartmentCountMax
                    DeltaZ_Vi_fi(2, m) = Concentration(m) * (V(m))
                    ' steady-state in every comp.
                    DeltaZ(2) = DeltaZ(2) + DeltaZ_Vi_fi(2, m)
                Next
                TotalLoss = 0
                DegradationLoss = 0
                For m = 1 To CompartmentCountMax
                    K1(m) = (V(m) * Concentration(m) * (DegradationRate(m)))
                    TotalLoss = TotalLoss + K1(m)
                    K2(m) = (V(m) * Concentration(m) * (DegradationRate(m)))
                    DegradationLoss = DegradationLoss + K2(m)
                Next
                '------ Calculation of Dt50_global and internal relations
                GlobalLossRate = TotalLoss / DeltaZ(2)
                If GlobalLossRate <> 0 Then RT(3) = (Math.Log(2)) / (GlobalLossRate) / 8760
                PlateauFactorValue(rc) = 1 + Math.Exp(-GlobalLossRate * 8760) / (1 - Math.Exp(-GlobalLossRate * 8760))
                GlobalDT50Value(rc) = RT(3)
                '--- no transport
                GlobalLossRate = DegradationLoss / DeltaZ(2)
                If GlobalLossRate <> 0 Then GlobalDT50Value_noTransport(rc) = (Math.Log(2)) / (GlobalLossRate) / 8760
                '--- Percentage calculation into all compartments
                For m = 1 To CompartmentCountMax
                    K1(m) = K1(m) * 100 / TotalLoss
                    DeltaZ_Vi_fi(2, m) = DeltaZ_Vi_fi(2, m) * 100 / DeltaZ(2)
                Next
                '--- write back the values
                For m = 1 To CompartmentCountMax
                    ' Save Steady-State-Values
                    SteadyState(rc, m) = DeltaZ_Vi_fi(2, m)
                Next
                '----------------------------------------------------------------------------------
                TotalLoss = 0
                For m = 1 To CompartmentCountMax
                    K1(m) = (V(m) * Concentration(m) * (DegradationRate(m)))
                    TotalLoss = TotalLoss + K1(m)
                Next
            End If
        Next
        '--- Result- memory
        For m = 1 To CompartmentCountMax
            ' Startwerte frisieren fuer die Schleife
            Q_0(m) = 0
        Next
        '-------------------------------------------------------------------------------
        For Step_ = 1 To NumberOfSteps Step TimeFactor
            For k = 1 To CompartmentCountMax '--- Loop to make Subsystem
                TransferOut = 0
                For j = 1 To CompartmentCountMax
                    TransferOut -= UnsolvedMatrix(k, j) * (Q_0(k) - Q_0(j))
                Next
                ' Same explicit step as in CalculateDistribution, with degradation as the only
                ' loss term.
                Delta_P_mal_fi(k) = TimeFactor / (V(k) * (Z(k))) * (HourlyEmission(Step_, k) - (V(k) * Z(k) * Q_0(k) * DegradationRate(k)) - TransferOut)
            Next
            '--- Building new state after time-step
            For m = 1 To CompartmentCountMax
                Q_0(m) = Q_0(m) + Delta_P_mal_fi(m)
            Next
            If Step_ Mod 240 = 0 Then
                Result_Mass(ResultRow, 0) = Step_ / 24 / 365
                For m = 1 To CompartmentCountMax
                    Result_Mass(ResultRow, m) = Q_0(m) * (Z(m)) * (V(m)) * (SubstVal.MolarMass / 1000)
                Next
                ResultRow = ResultRow + 1
            End If

            EntriesResult = ResultRow
        Next
    End Sub

End Class
