''' <summary>
''' Holds the data for one substance: a name, partition coefficients in log and linear form, a
''' degradation half-life for each medium, a two-dimensional emission table, a relative emission
''' table and an SPT table. Every property only stores or returns its backing field, with no checks
''' or conversions between values. The constructor keeps references to the caller's emission and SPT
''' arrays, so changes made through the indexed properties show up in the caller's arrays, and
''' changes made to those arrays show up here. Emission is the default property, so an instance can
''' be indexed directly as s(i, j).
''' </summary>
Public Class Substance

#Region "EnvStateVariables"
    Private SubstanceNameValue As String
    Private MolarMassValue As Double
    Private LogKowValue As Double
    Private LogKawValue As Double
    Private HenryValue As Double
    Private KOCValue As Double
    Private BCFValue As Double
    Private DT50airValue As Double
    Private DT50waterValue As Double
    Private DT50sedValue As Double
    Private DT50suspValue As Double
    Private DT50soilValue As Double
    Private DT50biotaValue As Double
#End Region

#Region "Emission"
    Private EmissionValue(,) As Double
    ''' <summary>
    ''' Set on its own and never compared with the bounds of EmissionValue, so callers must keep it
    ''' within the table's row count.
    ''' </summary>
    Private NumEmissionDataValue As Integer
    Private EmissionTimeValue As Double
    Private ObsTimeValue As Double
#End Region

#Region "Conversion"
    ''' <summary>
    ''' Kow and Kaw are not derived from LogKow and LogKaw. For example, setting LogKow to 3 leaves
    ''' Kow at 0 until 1000 is assigned separately.
    ''' </summary>
    Private KowValue As Double
    Private KawValue As Double
#End Region

#Region "SPT"
    Private SPTValues(,) As Double
    ''' <summary>
    ''' Stored only; nothing in this class reads this flag.
    ''' </summary>
    Private UseSPTValue As Boolean


#End Region

#Region "Getter/Setter"
    Property NumEmissionData() As Integer
        Get
            Return NumEmissionDataValue
        End Get
        Set(value As Integer)
            NumEmissionDataValue = value
        End Set
    End Property

    Property UseSPT() As Boolean
        Get
            Return UseSPTValue
        End Get
        Set(value As Boolean)
            UseSPTValue = value
        End Set
    End Property

    Property ObsTime() As Double
        Get
            Return ObsTimeValue
        End Get
        Set(value As Double)
            ObsTimeValue = value
        End Set
    End Property


    Property EmissionTime() As Double
        Get
            Return EmissionTimeValue
        End Get
        Set(value As Double)
            EmissionTimeValue = value
        End Set
    End Property

    ''' <summary>
    ''' Reads and writes go straight to the array passed to the constructor. An index outside its
    ''' bounds throws IndexOutOfRangeException.
    ''' </summary>
    Default Property Emission(Index1 As Integer, Index2 As Integer) As Double
        Get
            Return EmissionValue(Index1, Index2)
        End Get
        Set(value As Double)
            EmissionValue(Index1, Index2) = value
        End Set
    End Property

    ''' <summary>
    ''' Visual Basic array bounds are upper limits, so this table has 1001 rows (0 to 1000) and 7
    ''' columns (0 to 6). Each instance allocates it on its own, whatever the size of the emission
    ''' table.
    ''' </summary>
    Private relEmissionValue(1000, 6) As Double
    Property relEmission(Index1 As Integer, Index2 As Integer) As Double
        Get
            Return relEmissionValue(Index1, Index2)
        End Get
        Set(value As Double)
            relEmissionValue(Index1, Index2) = value
        End Set
    End Property

    Property DT50biota() As Double
        Get
            Return DT50biotaValue
        End Get
        Set(value As Double)
            DT50biotaValue = value
        End Set
    End Property

    Property DT50soil() As Double
        Get
            Return DT50soilValue
        End Get
        Set(value As Double)
            DT50soilValue = value
        End Set
    End Property

    Property DT50susp() As Double
        Get
            Return DT50suspValue
        End Get
        Set(value As Double)
            DT50suspValue = value
        End Set
    End Property

    Property DT50sed() As Double
        Get
            Return DT50sedValue
        End Get
        Set(value As Double)
            DT50sedValue = value
        End Set
    End Property

    Property DT50water() As Double
        Get
            Return DT50waterValue
        End Get
        Set(value As Double)
            DT50waterValue = value
        End Set
    End Property

    Property DT50air() As Double
        Get
            Return DT50airValue
        End Get
        Set(value As Double)
            DT50airValue = value
        End Set
    End Property

    Property BCF() As Double
        Get
            Return BCFValue
        End Get
        Set(value As Double)
            BCFValue = value
        End Set
    End Property

    Property KOC() As Double
        Get
            Return KOCValue
        End Get
        Set(value As Double)
            KOCValue = value
        End Set
    End Property

    Property Henry() As Double
        Get
            Return HenryValue
        End Get
        Set(value As Double)
            HenryValue = value
        End Set
    End Property

    Property LogKaw() As Double
        Get
            Return LogKawValue
        End Get
        Set(value As Double)
            LogKawValue = value
        End Set
    End Property

    Property LogKow() As Double
        Get
            Return LogKowValue
        End Get
        Set(value As Double)
            LogKowValue = value
        End Set
    End Property

    Property MolarMass() As Double
        Get
            Return MolarMassValue
        End Get
        Set(value As Double)
            MolarMassValue = value
        End Set
    End Property

    Property SubstanceName() As String
        Get
            Return SubstanceNameValue
        End Get
        Set(ByVal value As String)
            SubstanceNameValue = value
        End Set
    End Property

    Property Kaw() As Double
        Get
            Return KawValue
        End Get
        Set(value As Double)
            KawValue = value
        End Set
    End Property

    Property Kow() As Double
        Get
            Return KowValue
        End Get
        Set(value As Double)
            KowValue = value
        End Set
    End Property

    ''' <summary>
    ''' Shares the caller's array, as Emission does. If the constructor received Nothing for SPT,
    ''' any access throws NullReferenceException.
    ''' </summary>
    Property SPT(Index1 As Integer, Index2 As Integer) As Double
        Get
            Return SPTValues(Index1, Index2)
        End Get
        Set(value As Double)
            SPTValues(Index1, Index2) = value
        End Set
    End Property

#End Region

#Region "Public Functions"
    ''' <summary>
    ''' Inside this Sub the parameters Emission and SPT hide the properties of the same names, so
    ''' the backing fields are assigned directly. Every other numeric field starts at 0, and UseSPT
    ''' starts at False.
    ''' </summary>
    Public Sub New(ByVal Name As String, ByVal Emission As Double(,), ByVal SPT As Double(,))
        SubstanceName = Name
        EmissionValue = Emission
        SPTValues = SPT
    End Sub

#End Region

End Class
