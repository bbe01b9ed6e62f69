''' <summary>
''' Holds one environment's physical parameters as plain Double properties, each backed by its own
''' private field that stays 0 until it is set. The constructor records only the name, so every
''' other value has to be assigned through its property afterwards. No property reads or depends on
''' another, so they can be set in any order. Setters store the value as given, with no range or
''' consistency checks, so fractions are not tied to each other or held to 0–1 here.
''' </summary>
Public Class Environment

#Region "EnvStateVariables"
    ''' <summary>
    ''' Set only by New and exposed by no property, so only code inside this class can read it.
    ''' </summary>
    Private EnvironmentNameValue As String
    ''' <summary>
    ''' One backing field per public property below, from HeightValue to ConnectionFractionValue.
    ''' Each is read and written only through that property.
    ''' </summary>
    Private HeightValue As Double
    Private AreaValue As Double
    Private WaterFractionValue As Double
    Private WaterDepthValue As Double
    Private SoilDepthValue As Double
    Private SedDepthValue As Double
    Private SuspFractionValue As Double
    Private BiotaFractionValue As Double
    Private SoilDensityValue As Double
    Private SoilOCValue As Double
    Private SedOCValue As Double
    Private SuspOCValue As Double
    Private TemperatureValue As Double
    Private AirResidTimeValue As Double
    Private WaterResidTimeValue As Double
    Private ConnectionFractionValue As Double
#End Region

#Region "Getter/Setter"
    ''' <summary>
    ''' Declared without an access modifier, so, like every property in this class, it is Public by
    ''' the Visual Basic default.
    ''' </summary>
    Property Height() As Double
        Get
            Return HeightValue
        End Get
        Set(value As Double)
            HeightValue = value
        End Set
    End Property

    Property Area() As Double
        Get
            Return AreaValue
        End Get
        Set(value As Double)
            AreaValue = value
        End Set
    End Property

    ''' <summary>
    ''' Neither this setter nor SuspFraction, BiotaFraction or ConnectionFraction keeps its value in
    ''' 0–1 or makes the fractions agree with each other.
    ''' </summary>
    Property WaterFraction() As Double
        Get
            Return WaterFractionValue
        End Get
        Set(value As Double)
            WaterFractionValue = value
        End Set
    End Property

    Property WaterDepth() As Double
        Get
            Return WaterDepthValue
        End Get
        Set(value As Double)
            WaterDepthValue = value
        End Set
    End Property

    Property SoilDepth() As Double
        Get
            Return SoilDepthValue
        End Get
        Set(value As Double)
            SoilDepthValue = value
        End Set
    End Property

    Property SedDepth() As Double
        Get
            Return SedDepthValue
        End Get
        Set(value As Double)
            SedDepthValue = value
        End Set
    End Property

    Property SuspFraction() As Double
        Get
            Return SuspFractionValue
        End Get
        Set(value As Double)
            SuspFractionValue = value
        End Set
    End Property

    Property BiotaFraction() As Double
        Get
            Return BiotaFractionValue
        End Get
        Set(value As Double)
            BiotaFractionValue = value
        End Set
    End Property

    Property SoilDensity() As Double
        Get
            Return SoilDensityValue
        End Get
        Set(value As Double)
            SoilDensityValue = value
        End Set
    End Property

    Property SoilOC() As Double
        Get
            Return SoilOCValue
        End Get
        Set(value As Double)
            SoilOCValue = value
        End Set
    End Property

    Property SedOC() As Double
        Get
            Return SedOCValue
        End Get
        Set(value As Double)
            SedOCValue = value
        End Set
    End Property

    Property SuspOC() As Double
        Get
            Return SuspOCValue
        End Get
        Set(value As Double)
            SuspOCValue = value
        End Set
    End Property

    Property Temperature() As Double
        Get
            Return TemperatureValue
        End Get
        Set(value As Double)
            TemperatureValue = value
        End Set
    End Property

    Property AirResidTime() As Double
        Get
            Return AirResidTimeValue
        End Get
        Set(value As Double)
            AirResidTimeValue = value
        End Set
    End Property

    Property WaterResidTime() As Double
        Get
            Return WaterResidTimeValue
        End Get
        Set(value As Double)
            WaterResidTimeValue = value
        End Set
    End Property

    Property ConnectionFraction() As Double
        Get
            Return ConnectionFractionValue
        End Get
        Set(value As Double)
            ConnectionFractionValue = value
        End Set
    End Property
#End Region

#Region "Public Functions"
    ''' <summary>
    ''' Takes only the name. A caller that reads Height, Temperature or any other property before
    ''' setting it gets 0.
    ''' </summary>
    Public Sub New(ByVal Name As String)
        EnvironmentNameValue = Name
    End Sub

#End Region

End Class
